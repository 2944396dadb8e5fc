Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row index of DataGridView6's first selected row, stored just before Form17 is shown from
    ''' Button79_Click; it is -1 only if nothing was selected, which the handler rejects before
    ''' opening anything.
    ''' </summary>
    Friend EditCurrentIndex As Integer
    ''' <summary>
    ''' Grid scroll position, taken from FirstDisplayedScrollingRowIndex, saved next to
    ''' EditCurrentIndex each time Form17 is opened from this form.
    ''' </summary>
    Friend EditTopRow As Integer
    Friend WithEvents Button83 As System.Windows.Forms.Button

    ''' <summary>
    ''' Chooses one of three edit paths from the grid selection: a change of the project's requested
    ''' completion date (the "&gt;End" row), a task or timeline row edit in Form17, or a multi-row
    ''' edit in Form17. It also calls itself when a multi-selection is reduced to one row.
    ''' </summary>
    Private Sub Button79_Click(sender As System.Object, e As System.EventArgs) Handles Button79.Click
        If InTimeLineEditText Then Exit Sub
        Dim projecttitle As String = ""

        If DoNotSave Then
            MsgBox("Project Tracker must be updated.")
            Exit Sub
        End If

        ' SelectedRows(0) throws when no row is selected, so currentIndex stays -1 and the check
        ' below reports it. The mode check comes first, so outside edit mode the handler exits
        ' silently even without a selection.
        Dim currentIndex As Integer = -1
        Try
            currentIndex = DataGridView6.SelectedRows(0).Index
        Catch ex As Exception

        End Try

        ' VB's And does not short-circuit, but both operands are plain flags here; the handler
        ' exits only when both IEditMode and Editing are false.
        If Not IEditMode And Not Editing Then Exit Sub

        If currentIndex < 0 Then
            MsgBox("Please select a row before pressing Edit, or double-click on a row to edit that row.")
            Exit Sub
        End If
        Dim topRow As Integer = DataGridView6.FirstDisplayedScrollingRowIndex

        If DataGridView6.SelectedRows.Count = 1 Then
            ' The ">End" marker row does not open Form17; it runs the whole completion-date change
            ' here, including the email and the server update.
            If DataGridView6.SelectedRows(0).Cells(0).Value.ToString = ">End" Then
                If Label218.Visible Then
                    MsgBox("All other edits must be completed before changing the project requested completion date.")
                    Exit Sub
                End If
                'No rows are being edited.  Changing the end date has been requested
                Dim subject As String = "Notice of Project " & Project(PCurrent).Number & " Requested Completion Date Change"
                Dim message As String = "Project " & Project(PCurrent).Number & ":  " & Project(PCurrent).Title & CrLf & CrLf
                message = message & "The requested completion date for this project has been changed by " & UserName & " on " & NewNow & "." & CrLf & CrLf
                Dim recipients As String = CreateRecipients()
                ' Dialog8 receives the current requested date followed by Chr(5), and is expected
                ' to return text in PassMessage split by Chr(2) as explanation, reason category,
                ' new date.
                PassMessage = Project(PCurrent).RequestedDate & Chr(5)
                Dialog8.ShowDialog()
                Dim newDate As String
                ' If the returned text has fewer than three Chr(2) fields, indexing raises an
                ' exception and the handler exits before any email or update.
                Try
                    message = message & "Reason category:" & CrLf & PassMessage.Split(Chr(2))(1) & CrLf & CrLf
                    message = message & "Explanation provided:" & CrLf & PassMessage.Split(Chr(2))(0) & CrLf & CrLf
                    newDate = PassMessage.Split(Chr(2))(2)
                Catch ex As Exception
                    Exit Sub
                End Try
                message = message & "Old date:  " & Project(PCurrent).RequestedDate & CrLf & "New date:  " & newDate & CrLf & CrLf
                EmailRecipientSubject = "Additional people to notify (Project team is automatically included)"
                SelectedEmailRecipientList = ""
                ' Dialog5 returns its picks through SelectedEmailRecipientList, which is cleared
                ' first so an earlier selection cannot carry over.
                Dialog5.ShowDialog()
                Dim additionalRecipients As String = SelectedEmailRecipientList
                If Not String.IsNullOrEmpty(additionalRecipients) Then recipients = recipients & ", " & additionalRecipients
                ' The whole list, project team plus additional names, is uppercased before sending
                ' and before it is written into the log line below.
                recipients = UCase(recipients)
                ' The email goes out before the server request, so it is sent whatever the
                ' update's outcome.
                SendEmail(subject, message, "", recipients, "", False)
                ' Human-readable log entry; it is stored locally in Project.Log and also sent to
                ' the server with line breaks encoded.
                Dim FinishDateLine As String = UserName & " Changed the project definition as follows:" & CrLf
                FinishDateLine = FinishDateLine & "** Old Requested Completion:  " & Project(PCurrent).RequestedDate & "  New Requested Completion:  " & newDate & CrLf
                FinishDateLine = FinishDateLine & "  > Date change notice was sent to " & recipients & CrLf
                FinishDateLine = FinishDateLine & "  > Explanation provided:" & CrLf & PassMessage.Replace(Chr(2), " - ") & CrLf
                ' Record of the change: old date, new date, user, date as month/day/year without
                ' zero padding, reason category, explanation, ended by Chr(3). It is appended to
                ' FinishDateChange only after a successful update.
                Dim FinishDateText As String = Project(PCurrent).RequestedDate & Chr(2) & newDate & Chr(2) & UserName & Chr(2) & NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year & Chr(2) & PassMessage.Split(Chr(2))(1) & Chr(2) & PassMessage.Split(Chr(2))(0) & Chr(3)
                ' Chr(3) separates the request's fields. Inside the first field, Chr(1) splits the
                ' new date from FinishDateText, whose Chr(3) terminator becomes Chr(5) so it is
                ' not read as a field break.
                Dim getString As String = "UPDATE_PRJDEF " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & ""
                getString = getString & newDate & Chr(1) & FinishDateText.Replace(Chr(3), Chr(5)) & Chr(3)
                ' Adds 39 pairs of Chr(2) and Chr(3) between the date field and the log field;
                ' changing the count shifts the position at which the log text lands.
                For i As Integer = 1 To 39
                    getString = getString & Chr(2) & Chr(3)
                Next
                ' CR is removed and LF becomes Chr(4), so the multi-line log fits in one field.
                ' FindTimelineRow's caller reverses the Chr(4) encoding for headings.
                getString = getString & FinishDateLine.Replace(vbCr, "").Replace(vbLf, Chr(4)) & Chr(3) & Chr(2)
                Dim response As String
                Try
                    ' An exception is turned into an error string, so the single StartsWith("OK")
                    ' check covers both server replies and failures.
                    response = GetDataGeneral(getString, 30)
                Catch ex As Exception
                    response = "Error -12100:  Unable to update finish date." & CrLf & ex.Message
                End Try
                ' Only a reply starting with "OK" changes the local project. Otherwise the message
                ' is shown and RequestedDate, Log and FinishDateChange stay as they were.
                If Not response.StartsWith("OK") Then
                    MsgBox(response)
                Else
                    Project(PCurrent).RequestedDate = newDate
                    Project(PCurrent).Log &= FinishDateLine
                    Project(PCurrent).FinishDateChange &= FinishDateText
                    UpdateProject(PCurrent, False, False)
                End If
                Exit Sub
            End If
            ' A Task row whose column 8 begins with ">" refers to a task of the current project.
            ' The number after ">" is 1-based, so ">3" reads task arrays at index 2.
            If DataGridView6.SelectedRows(0).Cells(3).Value.ToString = "Task" Then
                Dim value As String = Stringize(DataGridView6.SelectedRows(0).Cells(8).Value)
                If value.StartsWith(">") Then
                    Dim tasknumber As Integer = CCInt(value.Replace(">", "").Trim())
                    Dim requestcompletion As String
                    Dim taskid As String = ""
                    Dim completetime As String = ""
                    Dim tasktitle As String = Stringize(DataGridView6.SelectedRows(0).Cells(6).Value)
                    Dim description As String = ""
                    Dim client As String = ""
                    Dim projectNumber As String = ""
                    Dim taskNumberText As String = ""

                    ' Each lookup has its own Try, so one missing value leaves only that field at
                    ' its default. requestcompletion alone falls back to "0".
                    Try
                        completetime = StringSafe(Project(PCurrent).TaskTimePhase(tasknumber - 1))
                    Catch ex As Exception

                    End Try
                    Try
                        taskid = Project(PCurrent).TaskID(tasknumber - 1)
                    Catch ex As Exception

                    End Try
                    Try
                        requestcompletion = Project(PCurrent).TaskHours(tasknumber - 1).ToString
                    Catch ex As Exception
                        requestcompletion = "0"
                    End Try
                    Try
                        client = Stringize(DataGridView6.SelectedRows(0).Cells(10).Value)
                    Catch ex As Exception

                    End Try
                    Try
                        projectNumber = Stringize(DataGridView6.SelectedRows(0).Cells(4).Value)
                    Catch ex As Exception

                    End Try
                    Try
                        Dim tasknum As Integer = CCInt(Stringize(DataGridView6.SelectedRows(0).Cells(11).Value))
                        taskNumberText = tasknum.ToString
                    Catch ex As Exception

                    End Try
                    Try
                        description = Stringize(DataGridView6.SelectedRows(0).Cells(9).Value)
                    Catch ex As Exception

                    End Try
                    Try
                        projecttitle = Stringize(DataGridView6.SelectedRows(0).Cells(12).Value)
                    Catch ex As Exception

                    End Try
                    Dim lockInProgress As String = ""
                    ' A task with an actual finish gets "_NOEDIT" added to the mode. That also
                    ' forces the UPDATE branch below, whatever the user's admin rights.
                    If Not String.IsNullOrEmpty(StringSafe(Project(PCurrent).TaskActualFinish(tasknumber - 1))) Then
                        lockInProgress = "_NOEDIT"
                    End If
                    ' Chr(3)-separated payload read by Form17; order matters. AssignedBy and
                    ' AssignedTo may hold Chr(3)-separated name lists, so their Chr(3) becomes
                    ' Chr(9) to keep each list in a single field.
                    Dim taskbase As String = Chr(3) & tasknumber.ToString & Chr(3) & Project(PCurrent).Number & Chr(3) & StringSafe(Project(PCurrent).TaskDescription(tasknumber - 1)) & Chr(3) & StringSafe(Project(PCurrent).TaskNote(tasknumber - 1)) & Chr(3) & completetime & Chr(3) & requestcompletion & Chr(3) & StringSafe(Project(PCurrent).TaskAssignedBy(tasknumber - 1)).Replace(Chr(3), Chr(9)) & Chr(3) & StringSafe(Project(PCurrent).TaskAssignedTo(tasknumber - 1)).Replace(Chr(3), Chr(9)) & Chr(3) & Project(PCurrent).TaskRequestFinish(tasknumber - 1) & Chr(3) & taskid & Chr(3) & client & Chr(3) & projectNumber & Chr(3) & currentIndex & Chr(3) & taskNumberText & Chr(3) & description & Chr(3) & projecttitle & Chr(3) & Project(PCurrent).Title & Chr(3) & tasktitle
                    ' And binds tighter than Or, so this reads (user is assignee, by equality or
                    ' as the first Chr(3)-separated name, and not the assigner, and not admin) Or
                    ' locked. A non-admin user who both assigned and holds a task falls through to
                    ' the refusal.
                    If ((UserName = Project(PCurrent).TaskAssignedTo(tasknumber - 1) Or Project(PCurrent).TaskAssignedTo(tasknumber - 1).StartsWith(UserName & Chr(3))) And Project(PCurrent).TaskAssignedBy(tasknumber - 1) <> UserName) And Not (IsAdmin Or IsReserveAdmin) Or Not String.IsNullOrEmpty(lockInProgress) Then
                        PassTaskManagementDetails = "UPDATE" & lockInProgress & taskbase
                    ElseIf IsAdmin Or IsReserveAdmin Then
                        PassTaskManagementDetails = "TBD" & taskbase
                    Else
                        MsgBox("You are not assigned to Task " & tasknumber & " and do not have administrative permissions, so you cannot update this task.")
                        Exit Sub
                    End If
                    ' An already open Form17 is closed with ForceCancelWindow17 set and then
                    ' disposed, so the next Show starts from the new PassTaskManagementDetails.
                    If Form17.Visible Then
                        ForceCancelWindow17 = True
                        Form17.Close()
                        Try
                            Form17.Dispose()
                        Catch ex As Exception

                        End Try
                    End If

                    ' InTimelineEdit, the saved grid position and CallingWindow17 are all set
                    ' before Show so Form17 can see them when it opens.
                    InTimelineEdit = True

                    EditCurrentIndex = currentIndex
                    EditTopRow = topRow
                    CallingWindow17 = "FORM3"
                    Form17.Show()
                    Exit Sub
                Else
                    ' A Task row without the ">" prefix disables Button83. Non-task rows enable it
                    ' below, before the timeline edit path.
                    Button83.Enabled = False
                End If
            Else
                Button83.Enabled = True
            End If
            ' By default the heading comes from column 0 and the identifier from column 1. Task
            ' rows take column 8 as heading and column 2 as identifier.
            Dim headeriden As String = Stringize(DataGridView6.SelectedRows(0).Cells(1).Value)
            Dim heading As String = Stringize(DataGridView6.SelectedRows(0).Cells(0).Value)
            Dim rowTaskNumber As String = CCInt(Stringize(DataGridView6.SelectedRows(0).Cells(11).Value)).ToString
            If Stringize(DataGridView6.SelectedRows(0).Cells(3).Value).ToUpper = "TASK" Then
                headeriden = Stringize(DataGridView6.SelectedRows(0).Cells(2).Value)
                heading = Stringize(DataGridView6.SelectedRows(0).Cells(8).Value)
            End If
            projecttitle = Stringize(DataGridView6.SelectedRows(0).Cells(12).Value)
            ' If column 10 matches a stored timeline entry, that entry's field 1 replaces the
            ' identifier, with Chr(4) turned back into line breaks.
            Dim sq As String() = FindTimelineRow(Stringize(DataGridView6.SelectedRows(0).Cells(10).Value))
            If Not sq Is Nothing Then headeriden = sq(1).Replace(ChrW(4), CrLf)
            If Form17.Visible Then
                ForceCancelWindow17 = True
                Form17.Close()
                Try
                    Form17.Dispose()
                Catch ex As Exception

                End Try
            End If
            ' Timeline payload for Form17: columns 4 and 5 pass through CCDate and column 6
            ' through CCInt before being joined with Chr(3).
            PassTaskManagementDetails = "UPDATE_TIMELINE" & Chr(3) & currentIndex & Chr(3) & Project(PCurrent).Number & Chr(3) & heading & Chr(3) & headeriden & Chr(3) & Stringize(DataGridView6.SelectedRows(0).Cells(3).Value) & Chr(3) & CCDate(Stringize(DataGridView6.SelectedRows(0).Cells(4).Value)) & Chr(3) & CCDate(Stringize(DataGridView6.SelectedRows(0).Cells(5).Value)) & Chr(3) & CCInt(Stringize(DataGridView6.SelectedRows(0).Cells(6).Value)).ToString & Chr(3) & Stringize(DataGridView6.SelectedRows(0).Cells(7).Value) & Chr(3) & Stringize(DataGridView6.SelectedRows(0).Cells(9).Value) & Chr(3) & Stringize(DataGridView6.SelectedRows(0).Cells(10).Value) & Chr(3) & rowTaskNumber & Chr(3) & projecttitle
            EditCurrentIndex = currentIndex
            EditTopRow = topRow
            InTimelineEdit = True
            CallingWindow17 = "FORM3"
            Form17.Show()
        Else
            ' A multi-selection is refused while CheckBox12 is checked. A single selection never
            ' reaches this branch.
            If DataGridView6.SelectedRows.Count > 1 And CheckBox12.Checked Then
                MsgBox("To prevent unexpected results, you must turn off the 'Hide Completed Items' function before multi-editing rows.")
            Else
                ' Need to check all selected rows.  If a row is disqualified from MultiEdit, it is de-selected.  After all checks are complete,
                ' if at least one row is in range, ask the user if they wish to de-select and proceed with other rows.  
                ' If yes, do so and call multiedit.  If no, abort.
                ' If there are no rows left to edit, advise the user of this and exit
                Dim disqualifyList As String = ""
                ' Lists are kept as "/a/b/" so Contains("/" & i & "/") matches whole indexes:
                ' "/12/" does not match a search for "/1/".
                Dim taskId As String = "/"
                Dim disqualify As String = "/"
                Dim qualify As String = "/"
                ' Shared-value fields start at "/" (unset). The first row sets the value, any
                ' differing row empties it, and an empty value stays empty. For example, column 3
                ' values Task, Task, Phase end as "".
                Dim phaseTotal As String = "/"
                Dim taskTotal As String = "/"
                Dim requestCompletion As String = "/"
                Dim multiTitle As String = "/"
                Dim client As String = "/"
                Dim projId As String = "/"
                Dim multiHeading As String = "/"
                For Each cA As DataGridViewRow In DataGridView6.SelectedRows
                    Dim row0 As String = Stringize(cA.Cells(0).Value)
                    Dim row10 As String = Stringize(cA.Cells(10).Value)
                    ' Each rule adds a row at most once, checked through disqualify.
                    ' disqualifyList gets one line per disqualified row, naming the first rule
                    ' that caught it.
                    If row0.StartsWith(">End") Then
                        If Not disqualify.Contains("/" & cA.Index & "/") Then
                            disqualify = disqualify & cA.Index & "/"
                            disqualifyList = disqualifyList & ">End:  End Of Project Marker" & CrLf
                        End If
                    End If
                    If String.IsNullOrEmpty(row0) And Stringize(cA.Cells(1).Value) = "Other" Then
                        'disqualify. other task
                        If Not disqualify.Contains("/" & cA.Index & "/") Then
                            disqualify = disqualify & cA.Index & "/"
                            disqualifyList = disqualifyList & "(" & Stringize(cA.Cells(8).Value).Replace(">", "").Trim & "):  Non-associated task" & CrLf
                        End If
                    End If
                    ' A Task row whose column 7 has no "(" counts as an assigned task and is
                    ' excluded.
                    If Stringize(cA.Cells(3).Value) = "Task" And Not Stringize(cA.Cells(7).Value).Contains("(") Then
                        'disqualify. assigned task.
                        If Not disqualify.Contains("/" & cA.Index & "/") Then
                            disqualify = disqualify & cA.Index & "/"
                            disqualifyList = disqualifyList & row10 & ":  Assigned task" & CrLf
                        End If
                    End If
                    If Stringize(cA.Cells(12).Value) = "Complete" Then
                        'disqualify. task already complete.
                        If Not disqualify.Contains("/" & cA.Index & "/") Then
                            disqualify = disqualify & cA.Index & "/"
                            disqualifyList = disqualifyList & row10 & ":  Completed" & CrLf
                        End If
                    End If
                    ' Every selected row is added to qualify and to the shared values,
                    ' disqualified or not. Disqualified rows are filtered out later by the
                    ' disqualify check, but their values still take part in the shared-value
                    ' comparison.
                    qualify = qualify & cA.Index & "/"
                    taskId = taskId & row10 & "/"
                    If phaseTotal = "/" Then
                        phaseTotal = Stringize(cA.Cells(3).Value)
                    ElseIf Not String.IsNullOrEmpty(phaseTotal) Then
                        If phaseTotal <> Stringize(cA.Cells(3).Value) Then phaseTotal = ""
                    End If
                    If taskTotal = "/" Then
                        taskTotal = Stringize(cA.Cells(4).Value)
                    ElseIf Not String.IsNullOrEmpty(taskTotal) Then
                        If taskTotal <> Stringize(cA.Cells(4).Value) Then taskTotal = ""
                    End If
                    If requestCompletion = "/" Then
                        requestCompletion = Stringize(cA.Cells(5).Value)
                    ElseIf Not String.IsNullOrEmpty(requestCompletion) Then
                        If requestCompletion <> Stringize(cA.Cells(5).Value) Then requestCompletion = ""
                    End If
                    If client = "/" Then
                        client = Stringize(cA.Cells(6).Value)
                    ElseIf Not String.IsNullOrEmpty(client) Then
                        If client <> Stringize(cA.Cells(6).Value) Then client = ""
                    End If
                    If projId = "/" Then
                        projId = Stringize(cA.Cells(7).Value)
                    ElseIf Not String.IsNullOrEmpty(projId) Then
                        If projId <> Stringize(cA.Cells(7).Value) Then projId = ""
                    End If
                    ' Phase rows compare column 1 and other rows compare column 2. Without an
                    ' empty check, a "" result simply stays "".
                    If Stringize(cA.Cells(3).Value) = "Phase" Then
                        If multiHeading = "/" Then
                            multiHeading = Stringize(cA.Cells(1).Value)
                        ElseIf multiHeading <> Stringize(cA.Cells(1).Value) Then
                            multiHeading = ""
                        End If
                    Else
                        If multiHeading = "/" Then
                            multiHeading = Stringize(cA.Cells(2).Value)
                        ElseIf multiHeading <> Stringize(cA.Cells(2).Value) Then
                            multiHeading = ""
                        End If
                    End If
                    If multiTitle = "/" Then
                        multiTitle = Stringize(cA.Cells(11).Value)
                    ElseIf Not String.IsNullOrEmpty(multiTitle) Then
                        If multiTitle <> Stringize(cA.Cells(11).Value) Then multiTitle = ""
                    End If
                Next
                If Not String.IsNullOrEmpty(disqualifyList) Then
                    ' Answering No leaves the selection untouched. With no disqualified rows, the
                    ' selection is not cleared, and the loop below re-selects the same rows.
                    If MsgBoxResult.No = MsgBox("The following rows cannot be included in a multi-edit.  Do you wish to remove those rows from your selection and proceed with multi-edit?" & CrLf & CrLf & disqualifyList, MsgBoxStyle.YesNo) Then Exit Sub
                    DataGridView6.ClearSelection()
                End If
                ' taskId is rebuilt from the rows that remain, in grid order rather than selection
                ' order.
                taskId = "/"
                For Each gridRow As DataGridViewRow In DataGridView6.Rows
                    If Not disqualify.Contains("/" & gridRow.Index & "/") Then
                        If qualify.Contains("/" & gridRow.Index & "/") Then
                            gridRow.Selected = True
                            taskId = taskId & Stringize(gridRow.Cells(10).Value) & "/"
                        End If
                    End If
                Next
                If taskId = "/" Then
                    MsgBox("No rows available to multi-edit.")
                Else
                    ' When exactly one row remains, the handler runs again as a single-row edit,
                    ' repeating all its guards for that row.
                    If DataGridView6.SelectedRows.Count = 1 Then
                        Button79_Click(Nothing, Nothing)
                    Else
                        ' Multi-edit payload: the "/"-delimited task ids, the project number, then
                        ' the shared values, where "" means the selected rows differ, followed by
                        ' a trailing Chr(3).
                        PassTaskManagementDetails = "MULTI-EDIT" & Chr(3) & taskId & Chr(3) & Project(PCurrent).Number & Chr(3) & phaseTotal & Chr(3) & taskTotal & Chr(3) & requestCompletion & Chr(3) & multiTitle & Chr(3) & client & Chr(3) & projId & Chr(3) & multiHeading & Chr(3)
                        ' currentIndex is the first selected row from before any de-selection, so
                        ' it may be a row that was then removed.
                        EditCurrentIndex = currentIndex
                        EditTopRow = topRow
                        InTimelineEdit = True
                        CallingWindow17 = "FORM3"
                        Form17.Show()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks up the current project's timeline entries, each split on Chr(2), and returns the
    ''' fields of the first entry whose field 8 equals RowID. Empty entries and entries without
    ''' Chr(2) are skipped. Returns Nothing when Timeline is Nothing, empty, or has no match. A
    ''' non-empty entry with Chr(2) is expected to hold at least nine fields; fewer raises an
    ''' exception from this function.
    ''' </summary>
    Private Function FindTimelineRow(ByVal RowID As String) As String()
        If Not Project(PCurrent).Timeline Is Nothing Then
            If Project(PCurrent).Timeline.Length > 0 Then
                For k = 0 To Project(PCurrent).Timeline.Length - 1
                    If Not String.IsNullOrEmpty(Project(PCurrent).Timeline(k)) Then
                        If Project(PCurrent).Timeline(k).Contains(Chr(2)) Then
                            Dim qu = (Project(PCurrent).Timeline(k) & "").Split(Chr(2))
                            If qu(8) = RowID Then Return qu
                        End If
                    End If
                Next
            End If
        End If
        Return Nothing
    End Function

End Class
