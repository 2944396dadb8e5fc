' Saves the task edited on this form for the current project, and can also save an edited timeline
' row first. Each save builds a command string whose fields are joined by control-character
' separators and sends it through GetDataGeneral. An "OK" reply copies the changes into
' Project(PCurrent)'s parallel task arrays and log, schedules a calendar task through SetTask and
' closes the form. Form fields set elsewhere (UpdateValue, UpdateDefinitionFlag, AssignedTo,
' SavedTaskDefinition, SavedRequestedDate, Phase, TaskID) choose and feed each path.
' SizeTaskArrays must run after every TaskTotal change, before a new index is written.
Partial Public Class Form17
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Timeline editing runs first and can end the method. UpdateDefinitionFlag then chooses
    ''' between rewriting the task at index UpdateValue and appending a new task. Multi-line text
    ''' has CR dropped and LF turned into Chr(4) before it is sent.
    ''' </summary>
    Private Sub AssignTaskTab1()
        ' Stops before any data is read or sent, so no save happens at all.
        If DoNotSave Then
            MsgBox("Project Tracker must be updated.")
            Exit Sub
        End If
        If UpdateDefinitionFlag = True Then
            If MsgBoxResult.No = MsgBox("Are you ready to update this task?", MsgBoxStyle.YesNo) Then
                Exit Sub
            End If
        End If
        ' Definition is cleaned once here and reused by both the timeline row and the task record.
        Dim Definition As String = CleanInput(TextBox6.Text.Trim)
        If DateTimePicker4.Visible = True Then
            ' Need to edit timeline #  - UpdateValue will give value
            ListBox5_6_MouseDoubleClick(ListBox6, Nothing)
            ' Read only after the handler call above, so the saved dependency is whatever
            ' TextBox10 holds once that handler has run.
            Dependency = TextBox10.Text
            ' TrackWhatChangedTLItem keeps UpdateValue plus both dates only when the dates differ
            ' from its current value, and is cleared when they match.
            If DateTimePicker1.Value.ToShortDateString & Chr(&H2) & DateTimePicker4.Value.ToShortDateString <> TrackWhatChangedTLItem Then
                TrackWhatChangedTLItem = UpdateValue & Chr(&H2) & DateTimePicker1.Value.ToShortDateString & Chr(&H2) & DateTimePicker4.Value.ToShortDateString
            Else
                TrackWhatChangedTLItem = ""
            End If
            ' Builds a ten-field Chr(2) record: ">" with UpdateValue, the single-line definition,
            ' "Task", DateTimePicker4 date, DateTimePicker1 date, the TextBox14 number, the
            ' assignee text, Dependency, RowID and the TextBox11 integer.
            Dim TLItem As String = ">" & UpdateValue & Chr(&H2) & Definition.Replace(vbCr, "").Replace(vbLf, " ") & Chr(&H2) & "Task" & Chr(&H2)
            TLItem = TLItem & DateIze(DateTimePicker4.Value) & Chr(&H2) & DateIze(DateTimePicker1.Value) & Chr(&H2) & CCDbl(TextBox14.Text) & Chr(&H2)
            TLItem = TLItem & ComboBox3.Text & Chr(&H2) & Dependency & Chr(&H2) & RowID & Chr(&H2) & CCInt(TextBox11.Text)
            Try
                Dim Target2 As String = "UPDATE_TIMELINE " & Project(PCurrent).Number & Chr(&H3) & Form3.GetUpdateType() & Chr(&H3)
                Dim DescShort As String = Definition.Replace(vbCr, "").Replace(vbLf, " ")
                ' The summary is capped at 50 characters. A 60-character description becomes its
                ' first 47 characters plus "...", which is 50.
                If DescShort.Length > 50 Then DescShort = DescShort.Substring(0, 47) & "..."
                Dim RecentActivity As String = UserName & " edited existing timeline Task " & DescShort & " on " & NewNow & "." & CrLf
                ' Outside IEditMode the row is built but nothing is sent and nothing changes
                ' locally.
                If IEditMode = True Then
                    Dim GDResult As String = ""
                    ' The EDIT command carries the row index, the row text currently stored
                    ' locally, the new row, the activity line and RowID. The server therefore
                    ' receives both the old and the new text.
                    Target2 = Target2 & "EDIT" & Chr(&H3) & RowValue & Chr(&H3) & Project(PCurrent).Timeline(CCInt(RowValue)) & Chr(&H3) & TLItem.Replace(vbCr, "").Replace(vbLf, Chr(&H4)) & Chr(&H3) & RecentActivity.Replace(vbCr, "").Replace(vbLf, Chr(&H4)) & Chr(&H3) & RowID
                    GDResult = GetDataGeneral(Target2, 30)
                    If GDResult.StartsWith("OK") = False Then
                        MsgBox("Unable to edit row:  " & GDResult)
                        Exit Sub
                    Else
                        ' A reply containing ":" with a non-empty second Chr(5) field supplies the
                        ' row text that gets stored, in place of the locally built one.
                        If GDResult.Contains(":") = True AndAlso String.IsNullOrEmpty(GDResult.Split(Chr(&H5))(1)) = False Then
                            TLItem = GDResult.Split(Chr(&H5))(1)
                        End If
                        Project(PCurrent).Timeline(CCInt(RowValue)) = TLItem.Replace(vbCr, "").Replace(vbLf, " ")
                        Project(PCurrent).Log &= RecentActivity
                    End If
                End If
            Catch ex As Exception
                ' Any exception here ends the whole save, so the task update below is not
                ' attempted.
                MsgBox("Unable to edit row:  " & ex.Message)
                Exit Sub
            End Try
        Else
            TrackWhatChangedTLItem = ""
        End If
        If UpdateDefinitionFlag = True Then
            Dim Target2 As String = "UPDATE_TASK " & Project(PCurrent).Number & Chr(&H3) & Form3.GetUpdateType() & Chr(&H3)
            ' UpdateValue is zero-based and the shown number adds one, so index 2 reads "Task #3".
            ' The + binds tighter than &, so this is a numeric addition.
            Dim RecentActivity As String = UserName & " Updated Task #" & UpdateValue + 1 & " definition on " & NewNow & "." & CrLf
            Dim MadeAChangeFlag As Boolean = False
            ' MadeAChangeFlag collects whether the definition, assignee, notify list or requested
            ' date differs from the saved values.
            If SavedTaskDefinition <> Definition Then
                RecentActivity &= " > The old task defnintion was:  " & SavedTaskDefinition & CrLf
                MadeAChangeFlag = True
            End If
            ' AssigneeAndNotifyList holds the assignee, then Chr(3), then the notify list joined by Chr(2). Example:
            ' "X" & Chr(3) & "Y" & Chr(2) & "Z".
            Dim AssigneeAndNotifyList As String = Stringize(ComboBox3.SelectedItem) & Chr(&H3)
            If ListBox3.Items.Count > 0 Then
                For Each item As String In ListBox3.Items
                    If AssigneeAndNotifyList.EndsWith(Chr(&H3)) Then
                        AssigneeAndNotifyList &= item
                    Else
                        AssigneeAndNotifyList &= Chr(&H2) & item
                    End If
                Next
            End If
            ' Appending Chr(3) before splitting makes index 1 always exist. AssignedTo "X" splits
            ' into "X" and "", so a stored value with no separator compares as an empty notify
            ' list.
            If (AssignedTo & Chr(&H3)).Split(Chr(&H3))(0) <> Stringize(ComboBox3.SelectedItem) Then
                RecentActivity &= " > The assignee was changed from " & (AssignedTo & Chr(&H3)).Split(Chr(&H3))(0) & " to " & Stringize(ComboBox3.SelectedItem) & "." & CrLf
                ' Reassignment closes the previous assignee's calendar task, keyed by the old
                ' requested date and the unchanged TaskID.
                CloseOLTask("Project " & Project(PCurrent).Number & " Task #" & UpdateValue + 1, SavedRequestedDate, "This task has been reassigned.  You can remove from your calendar.", TaskID, (AssignedTo & Chr(&H3)).Split(Chr(&H3))(0))
                MadeAChangeFlag = True
            End If
            If (AssignedTo & Chr(&H3)).Split(Chr(&H3))(1) <> AssigneeAndNotifyList.Split(Chr(&H3))(1) Then
                RecentActivity &= " > Changed the list of people to be notified upon task completion." & CrLf
                MadeAChangeFlag = True
            End If
            If SavedRequestedDate <> DateIze(DateTimePicker1.Value) Then
                RecentActivity &= " > The requested completion date was changed from " & SavedRequestedDate & " to " & DateIze(DateTimePicker1.Value) & "." & CrLf
                MadeAChangeFlag = True
            End If
            ' With nothing changed and no timeline edit, the form stays open. If the timeline path
            ' ran, its result stands and the form closes without a task update.
            If MadeAChangeFlag = False AndAlso DateTimePicker4.Visible = False Then
                MsgBox("No changed made; nothing to save.")
                Exit Sub
            ElseIf MadeAChangeFlag = False Then
                ForceExit = True
                Close()
                Exit Sub
            End If
            ' UPDATE_TASK fields in order: TASK, index, definition, empty, assigned-on, requested
            ' date, empty, empty, Phase, assignee list, user, TaskID, activity. The new-task path
            ' uses the same order with "NEW" as the index and "0" in the second empty slot.
            Target2 &= "TASK" & Chr(&H3) & UpdateValue & Chr(&H3) & Definition.Replace(vbCr, "").Replace(vbLf, Chr(&H4)) & Chr(&H3)
            Target2 &= Chr(&H3)
            ' Sends the assigned-on date already stored for the task. The local copy is reset to
            ' the current time only after success.
            Target2 &= Project(PCurrent).TaskAssignedOn(UpdateValue) & Chr(&H3) & DateIze(DateTimePicker1.Value) & Chr(&H3)
            Target2 &= Chr(&H3) & Chr(&H3) & Phase & Chr(&H3)
            ' Chr(3) inside AssigneeAndNotifyList becomes Chr(6), so the list travels as one field.
            Target2 &= AssigneeAndNotifyList.Replace(Chr(&H3), Chr(&H6)) & Chr(&H3) & UserName & Chr(&H3) & TaskID & Chr(&H3)
            Target2 &= RecentActivity.Replace(vbCr, "").Replace(vbLf, Chr(&H4))
            Dim GDResult As String = ""
            Try
                GDResult = GetDataGeneral(Target2, 30)
            Catch ex As Exception
                MsgBox("Error -88934:  Unable to update task definition." & CrLf & ex.Message)
            End Try
            ' If GetDataGeneral threw, GDResult is still empty, so the Else branch reports the
            ' failure as well.
            If GDResult.StartsWith("OK") Then
                Dim Preamble As String = "Project " & Project(PCurrent).Number & ":  " & Project(PCurrent).Title & CrLf & CrLf
                ' The calendar task reuses TaskID and goes to the newly selected assignee, with a
                ' preamble holding the project number and title.
                SetTask(DateIze(DateTimePicker1.Value), "Project " & Project(PCurrent).Number & " Task #" & UpdateValue + 1, Preamble & Definition & CrLf & CrLf & "*** Please only update tasks using Project Tracker ***" & CrLf, "24", Stringize(ComboBox3.SelectedItem), TaskID)
                Project(PCurrent).TaskAssignedTo(UpdateValue) = AssigneeAndNotifyList
                Project(PCurrent).TaskAssignedBy(UpdateValue) = UserName
                Project(PCurrent).TaskDescription(UpdateValue) = Definition
                ' If TaskTimePhase is too short for UpdateValue, it is grown to TaskTotal and the
                ' write is retried. A second failure is ignored.
                Try
                    Project(PCurrent).TaskTimePhase(UpdateValue) = Phase
                Catch exx As Exception
                    Try
                        ReDim Preserve Project(PCurrent).TaskTimePhase(Project(PCurrent).TaskTotal)
                        Project(PCurrent).TaskTimePhase(UpdateValue) = Phase
                    Catch
                    End Try
                End Try
                Project(PCurrent).TaskRequestFinish(UpdateValue) = DateIze(DateTimePicker1.Value)
                Try
                    ' Same grow-and-retry handling as the phase array above, applied to TaskID.
                    Project(PCurrent).TaskID(UpdateValue) = TaskID
                Catch exx As Exception
                    ReDim Preserve Project(PCurrent).TaskID(Project(PCurrent).TaskTotal)
                    Try
                        Project(PCurrent).TaskID(UpdateValue) = TaskID
                    Catch
                    End Try
                End Try
                ' A successful update stamps the task as assigned at the current time.
                Project(PCurrent).TaskAssignedOn(UpdateValue) = DateIze(NewNow)
                Project(PCurrent).Log &= RecentActivity
                ForceExit = True
                Close()
            Else
                MsgBox("Error -S88935:  Unable to update task definition." & CrLf & GDResult)
            End If
        Else
            If MsgBoxResult.No = MsgBox("Are you ready to assign this task?", MsgBoxStyle.YesNo) Then
                Exit Sub
            End If
            Dim Target2 As String = "UPDATE_TASK " & Project(PCurrent).Number & Chr(&H3) & Form3.GetUpdateType() & Chr(&H3)
            ' TaskTotal is raised before the arrays are resized. PT2 is the last zero-based task
            ' index: with four existing tasks, TaskTotal becomes 5, PT2 is 4, and the task is
            ' shown as "Task #5".
            Project(PCurrent).TaskTotal += 1
            SizeTaskArrays()
            Dim PT2 As Integer = Project(PCurrent).TaskTotal - 1
            ' Built by hand as month/day/year, not through DateIze.
            Dim AssignedOn As String = NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year
            ' A fresh GUID links the server record, the local arrays and the calendar task.
            TaskID = Guid.NewGuid.ToString
            Dim RecentActivity As String = UserName & " Assigned Task #" & PT2 + 1 & " on " & NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year & "." & CrLf
            Dim AssigneeAndNotifyList As String = Stringize(ComboBox3.SelectedItem) & Chr(&H3)
            If ListBox3.Items.Count > 0 Then
                For Each item As String In ListBox3.Items
                    If AssigneeAndNotifyList.EndsWith(Chr(&H3)) Then
                        AssigneeAndNotifyList &= item
                    Else
                        AssigneeAndNotifyList &= Chr(&H2) & item
                    End If
                Next
            End If
            Target2 &= "TASK" & Chr(&H3) & "NEW" & Chr(&H3) & Definition.Replace(vbCr, "").Replace(vbLf, Chr(&H4)) & Chr(&H3)
            Target2 &= Chr(&H3)
            Target2 &= AssignedOn & Chr(&H3) & DateIze(DateTimePicker1.Value) & Chr(&H3) & Chr(&H3) & "0" & Chr(&H3)
            Target2 &= Phase & Chr(&H3) & AssigneeAndNotifyList.Replace(Chr(&H3), Chr(&H6)) & Chr(&H3) & UserName & Chr(&H3) & TaskID & Chr(&H3)
            Target2 &= RecentActivity.Replace(vbCr, "").Replace(vbLf, Chr(&H4))
            Dim GDResult As String = ""
            Try
                GDResult = GetDataGeneral(Target2, 30)
            Catch ex As Exception
                MsgBox("Error -86934:  Unable to assign task." & CrLf & ex.Message)
            End Try
            If GDResult.StartsWith("OK") Then
                Dim Preamble As String = "Project " & Project(PCurrent).Number & ":  " & Project(PCurrent).Title & CrLf & CrLf
                SetTask(DateIze(DateTimePicker1.Value), "Project " & Project(PCurrent).Number & " Task #" & PT2 + 1, Preamble & Definition & CrLf & CrLf & "*** Please only update tasks using Project Tracker ***" & CrLf, "24", Stringize(ComboBox3.SelectedItem), TaskID)
                Project(PCurrent).TaskAssignedTo(PT2) = AssigneeAndNotifyList
                Project(PCurrent).TaskAssignedOn(PT2) = AssignedOn
                Project(PCurrent).TaskAssignedBy(PT2) = UserName
                Project(PCurrent).TaskDescription(PT2) = Definition
                Project(PCurrent).TaskTimePhase(PT2) = Phase
                Project(PCurrent).TaskID(PT2) = TaskID
                Project(PCurrent).Log &= RecentActivity
                ForceExit = True
                Close()
            Else
                MsgBox("Error -S86935:  Unable to assign task." & CrLf & GDResult)
                ' Failure rolls the count back and shrinks the arrays, dropping the slot reserved
                ' above.
                Project(PCurrent).TaskTotal -= 1
                SizeTaskArrays()
            End If
        End If
    End Sub

    ''' <summary>Sizes the current project's task arrays to TaskTotal as their upper bound, keeping their values.</summary>
    Private Sub SizeTaskArrays()
        ' ReDim Preserve uses TaskTotal as the upper bound, so each array holds TaskTotal + 1
        ' elements. A smaller TaskTotal discards the trailing entries.
        ReDim Preserve Project(PCurrent).TaskRequestFinish(Project(PCurrent).TaskTotal)
        ReDim Preserve Project(PCurrent).TaskNote(Project(PCurrent).TaskTotal)
        ReDim Preserve Project(PCurrent).TaskAssignedOn(Project(PCurrent).TaskTotal)
        ReDim Preserve Project(PCurrent).TaskDescription(Project(PCurrent).TaskTotal)
        ReDim Preserve Project(PCurrent).TaskAssignedTo(Project(PCurrent).TaskTotal)
        ReDim Preserve Project(PCurrent).TaskAssignedBy(Project(PCurrent).TaskTotal)
        ReDim Preserve Project(PCurrent).TaskActualFinish(Project(PCurrent).TaskTotal)
        ReDim Preserve Project(PCurrent).TaskTimePhase(Project(PCurrent).TaskTotal)
        ReDim Preserve Project(PCurrent).TaskHours(Project(PCurrent).TaskTotal)
        ReDim Preserve Project(PCurrent).TaskID(Project(PCurrent).TaskTotal)
    End Sub

    Private Sub TabControl1_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.GotFocus
        ' Passes focus on to the selected page. A SelectedIndex of -1, meaning no page is
        ' selected, skips this.
        If TabControl1.SelectedIndex > -1 Then TabControl1.TabPages(TabControl1.SelectedIndex).Focus()
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' Closes without setting ForceExit, unlike the save paths.
        Close()
    End Sub
End Class
