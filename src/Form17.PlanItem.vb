Partial Class Form17
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the plan item in the form. When the button text is not Save, it first assigns the item
    ''' as a new task. Order: dependency check, field checks, completion handling, optional task
    ''' assignment, timeline add or edit, then close.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click

        Dim CloseAfterSave As Boolean = False

        ' CloseAfterSave marks the assign-task path. It is cleared again if the user confirms
        ' completing the item.
        If sender Is Button16 And Button16.Text <> "Save" Then CloseAfterSave = True

        Dim ErrorString, StartDate, FinishDate, GetDataString As String

        ' VerifyDependencies rewrites TextBox9 with only the accepted ids and returns True if any
        ' id would form a loop. In that case nothing is saved and the user sees the trimmed list.
        If VerifyDependencies(TextBox9) Then Exit Sub

        'Check for missing items or bad date ranges
        ErrorString = ""
        If String.IsNullOrWhiteSpace(TextBox5.Text) Then _
            ErrorString += "The Item Description cannot be blank." & CrLf
        If String.IsNullOrWhiteSpace(ComboBox2.Text) Then _
            ErrorString += "The Item Category must be selected." & CrLf
        ' DateTimePicker2 is checked as the start and DateTimePicker3 as the end. Times of day are
        ' dropped, so two dates on the same day pass.
        If (DateTimePicker3.Value.Date - DateTimePicker2.Value.Date).TotalDays < 0 Then _
            ErrorString += "The end date can't be before the start date." & CrLf

        ' On the assign path errors are not shown yet; they are collected further and reported
        ' together before assigning.
        If Not CloseAfterSave And Not String.IsNullOrWhiteSpace(ErrorString) Then
            MsgBox("The following errors must be corrected before proceeding:" & CrLf & CrLf & ErrorString)
            Exit Sub
        End If

        'Auto completion handler
        StartDate = DateIze(DateTimePicker3.Value)
        ' StartDate takes the DateTimePicker3 value and FinishDate the DateTimePicker2 value. The
        ' rest of this method, including fields 3 and 4 of the row, uses the variables in that
        ' sense.
        FinishDate = DateIze(DateTimePicker2.Value)
        ' Only a change into a COMPLETE status triggers this, so an item already saved as complete
        ' is not prompted again.
        If ComboBox1.Text.ToUpper.StartsWith("COMPLETE") AndAlso Not SavedStatus.ToUpper.StartsWith("COMPLETE") Then
            Dim TestString As String
            TestString = "You are changing the status of this item to complete.  The End Date will be changed to today (" & Now.Month & "/" & Now.Day & "/" & Now.Year & ") and the timeline will be updated accordingly."
            If CloseAfterSave Then TestString = "You selected Assign Task, but also changed the status to complete.  If you proceed, the task will not be assigned.  Instead, the end date will be changed to today (" & Now.Month & "/" & Now.Day & "/" & Now.Year & ") and the timeline will be updated accordingly."
            If ComboBox2.Text.ToUpper = "PHASE" Then TestString += CrLf & CrLf & "Note:  Phases with associated tasks will have dates and status overridden by the associated tasks."
            If vbNo = MsgBox(TestString & CrLf & CrLf & "Do you wish to proceed?", MsgBoxStyle.YesNo) Then
                Exit Sub
            Else
                ' Confirming completion cancels the assignment, so the pending errors must be
                ' checked here instead of on the assign path.
                CloseAfterSave = False 'Since the user just said not to assign
                If Not String.IsNullOrWhiteSpace(ErrorString) Then MsgBox("The following errors must be corrected before proceeding:" & CrLf & CrLf & ErrorString) : Exit Sub
                ' Completion sets StartDate, the DateTimePicker3 slot, to today as M/D/YYYY.
                StartDate = "" & Now.Month & "/" & Now.Day & "/" & Now.Year
                ' If today is before FinishDate, that date moves back TextBox7 days from today.
                ' Example: today 3/10, FinishDate 3/20 and TextBox7 of 5 give 3/5. Otherwise
                ' FinishDate is kept.
                If CCDate(StartDate) < CCDate(FinishDate) Then FinishDate = DateIze(CCDate(StartDate).AddDays(-1 * CCInt(TextBox7.Text)))
            End If
        ElseIf ComboBox2.Text.ToUpper = "PHASE" Then 'Provide prompt for phase status changes
            ' This is only a notice: a phase status change still proceeds to the save.
            If ComboBox1.Text.ToUpper <> SavedStatus.ToUpper Then
                MsgBox("You are attempting to change the status of a phase.  Note that phases with associated tasks will have dates and status overridden by the associated tasks.")
            End If
        End If

        'Task assignment handler
        Dim Held As String
        ' Held starts as the saved task reference and is replaced by the server's id when a task
        ' is created. It decides field 0 of a task row.
        Held = SavedTaskPhase
        Dim TaskAddedToProject As Boolean = False
        If CloseAfterSave Then

            'Check for error
            If String.IsNullOrWhiteSpace(ComboBox4.Text) Then _
                ErrorString += "The task must have a resource assigned." & CrLf
            ' The end date must be at least 0.01 day, about 14 minutes, after NewNow.
            If DateTimePicker3.Value.Subtract(NewNow).TotalDays < 0.01 Then _
                ErrorString += "The task finish date must be in the future." & CrLf

            If Not String.IsNullOrWhiteSpace(ErrorString) Then
                MsgBox("The following errors must be corrected before proceeding:" & CrLf & CrLf & ErrorString)
                Exit Sub
            End If

            If vbNo = MsgBox("Are you ready to assign this task?", MsgBoxStyle.YesNo) Then Exit Sub

            'Create the GetData message
            Dim TaskDescription As String
            Dim ArrayRow As Integer
            TaskDescription = CleanInput(TextBox5.Text.Trim)
            GetDataString = "UPDATE_TASK " & Project(PCurrent).Number & Chr(3) & Form3.GetUpdateType & Chr(3)

            'Get ready to add the task
            Project(PCurrent).TaskTotal += 1
            ' TaskTotal was raised first, so SizeTaskArrays runs before the new last row,
            ' TaskTotal - 1, is filled. A failed send undoes both steps below.
            SizeTaskArrays()
            ArrayRow = Project(PCurrent).TaskTotal - 1
            Project(PCurrent).TaskAssignedOn(ArrayRow) = DateIze(NewNow)
            ' A new GUID links the server task with the reminder created by SetTask.
            TaskID = Guid.NewGuid.ToString
            Dim LogEnter, LogEnterPart1 As String
            LogEnter = UserName & " Assigned Task #" & (ArrayRow + 1) & " on " & NewNow & "." & CrLf
            ' Assignees are built as the main resource, Chr(3), then the ListBox1 entries joined
            ' by Chr(2). For example, R1 with extras A and B gives R1 Chr(3) A Chr(2) B. The
            ' EndsWith test keeps a Chr(2) from going before the first extra.
            LogEnterPart1 = Stringize(ComboBox4.SelectedItem) & Chr(3)
            If ListBox1.Items.Count > 0 Then
                For Each x As String In ListBox1.Items
                    If LogEnterPart1.EndsWith(Chr(3)) Then
                        LogEnterPart1 += x
                    Else : LogEnterPart1 += Chr(2) & x
                    End If
                Next
            End If
            GetDataString += "TASK" & Chr(3) & "NEW" & Chr(3) & TaskDescription.Replace(vbCr, "").Replace(vbLf, Chr(4)) & Chr(3) & Chr(3)
            GetDataString += Project(PCurrent).TaskAssignedOn(ArrayRow) & Chr(3) & StartDate & Chr(3)
            ' Inside the message the Chr(3) in the assignee string becomes Chr(6), so it can't be
            ' read as a field separator. The local copy keeps Chr(3).
            GetDataString += Chr(3) & "0" & Chr(3) & Phase & Chr(3) & LogEnterPart1.Replace(Chr(3), Chr(6)) & Chr(3) & UserName & Chr(3) & TaskID & Chr(3)
            GetDataString += LogEnter.Replace(vbCr, "").Replace(vbLf, Chr(4))
            Dim MQueryResult As String
            MQueryResult = ""
            ' If GetDataGeneral throws, the error is shown and MQueryResult stays empty. The
            ' failure branch below then also runs and removes the added row.
            Try
                MQueryResult = GetDataGeneral(GetDataString, 30)
            Catch ex As Exception
                MsgBox("Error -86924:  Unable to assign task." & CrLf & ex.Message)
            End Try
            If MQueryResult.StartsWith("OK") Then
                Dim Temp As String = ""
                Temp = "Project " & Project(PCurrent).Number & ":  " & Project(PCurrent).Title & CrLf & CrLf
                SetTask(StartDate, "Project " & Project(PCurrent).Number & " Task #" & Project(PCurrent).TaskTotal + 1,
                        Temp & TaskDescription & CrLf & CrLf & "*** Please only update tasks using Project Tracker ***" & CrLf,
                        "24", Stringize(ComboBox4.SelectedItem), TaskID)
                ' The task row is filled locally only after an OK reply. StartDate, the
                ' DateTimePicker3 value, becomes the requested finish.
                Project(PCurrent).TaskRequestFinish(ArrayRow) = StartDate
                Project(PCurrent).TaskAssignedTo(ArrayRow) = LogEnterPart1
                Project(PCurrent).TaskAssignedBy(ArrayRow) = UserName
                Project(PCurrent).TaskDescription(ArrayRow) = TaskDescription
                Project(PCurrent).TaskTimePhase(ArrayRow) = Phase
                Project(PCurrent).TaskID(ArrayRow) = TaskID
                Project(PCurrent).Log &= LogEnter
                ' A reply such as OK>42 carries the new task's id between the first and second >.
                ' It becomes Held, and through TaskAddedToProject it becomes field 0 of the row as
                ' >42.
                If MQueryResult.Contains(">") Then
                    Held = MQueryResult.Split(">")(1)
                    TaskAddedToProject = True
                End If
            Else
                MsgBox("Unable to assign task.  Please try again later." & CrLf & MQueryResult)
                Project(PCurrent).TaskTotal -= 1
                SizeTaskArrays()
                Exit Sub
            End If

        End If

        'Connecter handler
        ListBox5_6_MouseDoubleClick(ListBox5, Nothing)
        Dependency = TextBox9.Text
        Dim NewLine() As String
        ' NewLine(12) gives 13 fields. Fields 11 and 12 stay Nothing, which String.Join writes as
        ' empty. Field 7 holds dependencies and field 8 the row id, the positions
        ' VerifyDependencies reads.
        ReDim NewLine(12)
        If ComboBox2.Text.ToUpper <> "TASK" Then
            NewLine(0) = Label13.Text
        Else
            ' Task rows point at their task as > plus the id. Without a created task, a Held value
            ' that is neither 0 nor has a nonzero CCInt makes the row read New Task.
            If TaskAddedToProject OrElse Held = "0" OrElse CCInt(Held) <> 0 Then
                NewLine(0) = ">" & Held
            Else : NewLine(0) = "New Task"
            End If
        End If
        NewLine(1) = TextBox5.Text.Trim
        NewLine(2) = ComboBox2.Text
        NewLine(3) = FinishDate
        NewLine(4) = StartDate
        NewLine(5) = CCInt(TextBox7.Text).ToString
        NewLine(6) = ComboBox4.Text.Trim.ToUpper
        NewLine(7) = Dependency
        NewLine(8) = RowID
        NewLine(9) = CCInt(TextBox8.Text).ToString
        NewLine(10) = ComboBox1.Text

        ' The Automatic status is stored as an empty field.
        If NewLine(10) = "Automatic" Then NewLine(10) = ""

        GetDataString = "UPDATE_TIMELINE " & Project(PCurrent).Number & Chr(3) & Form3.GetUpdateType & Chr(3)
        Dim OutMessage As String = String.Join(Chr(2), NewLine)

        ' An UpdateValue of -1 means a new row; any other value is the index of the row being
        ' edited.
        If UpdateValue = -1 Then 'Adding a new entry
            Dim ArrayRow As Integer
            ArrayRow = 0
            Try
                ' ArrayRow becomes the current timeline length, or 1 when there is none or reading
                ' it fails.
                If Not Project(PCurrent).Timeline Is Nothing Then ArrayRow = Project(PCurrent).Timeline.Length
            Catch ex As Exception
                ArrayRow = 1
            End Try
            If ArrayRow = 0 Then ArrayRow = 1
            Dim TimelineLog As String = UserName & " added new timeline item " & NewLine(2) & " " & NewLine(1) & " on " & NewNow & "." & CrLf
            ' The server is contacted only in IEditMode. Otherwise only the local timeline
            ' changes.
            If IEditMode Then
                GetDataString += "ADD" & Chr(3) & OutMessage.Replace(vbCr, "").Replace(Chr(10), " ") & Chr(3) &
                                    TimelineLog.Replace(vbCr, "").Replace(vbLf, Chr(4))
                Dim EditTalk As String = GetDataGeneral(GetDataString, 30)
                If Not EditTalk.StartsWith("OK") Then
                    MsgBox("Unable to add row:  " & EditTalk)
                    Exit Sub
                ElseIf EditTalk.Contains(Chr(5)) Then
                    ' Text after a Chr(5) in the reply, when present, replaces the row with the
                    ' server's version.
                    If Not String.IsNullOrEmpty(EditTalk.Split(Chr(5))(1)) Then OutMessage = EditTalk.Split(Chr(5))(1)
                End If
            End If
            ' ReDim Preserve keeps the existing rows and sets the upper bound to ArrayRow. The new
            ' row is then written at ArrayRow - 1, with line feeds as Chr(4).
            ReDim Preserve Project(PCurrent).Timeline(ArrayRow)
            Project(PCurrent).Timeline(ArrayRow - 1) = OutMessage.Replace(vbCr, "").Replace(vbLf, Chr(4))
            Project(PCurrent).Log &= TimelineLog
        Else 'Editing an existing entry
            Dim TimelineLog As String = UserName & " edited existing timeline " & NewLine(2) & " " & NewLine(1).Replace(vbCr, "").Replace(vbLf, " ") & " on " & NewNow & "." & CrLf
            If IEditMode Then
                ' The edit message carries the index, the old row, the new row, the log line and
                ' RowID, with line feeds turned into Chr(4).
                GetDataString += "EDIT" & Chr(3) & UpdateValue & Chr(3) & Project(PCurrent).Timeline(UpdateValue).Replace(vbCr, "").Replace(vbLf, Chr(4)) & Chr(3) & OutMessage.Replace(vbCr, "").Replace(vbLf, Chr(4)) & Chr(3) & TimelineLog.Replace(vbCr, "").Replace(vbLf, Chr(4)) & Chr(3) & RowID
                Dim EditTalk As String = GetDataGeneral(GetDataString, 30)
                If Not EditTalk.StartsWith("OK") Then
                    MsgBox("Unable to edit row:  " & EditTalk)
                    Exit Sub
                ElseIf EditTalk.Contains(Chr(5)) Then
                    If Not String.IsNullOrEmpty(EditTalk.Split(Chr(5))(1)) Then OutMessage = EditTalk.Split(Chr(5))(1)
                End If
            End If
            ' Edited rows are stored locally with line feeds turned into spaces, unlike added
            ' rows, which use Chr(4).
            Project(PCurrent).Timeline(UpdateValue) = OutMessage.Replace(vbCr, "").Replace(vbLf, " ")
            Project(PCurrent).Log &= TimelineLog
        End If

        ' The two picker dates are joined as short dates with Chr(2) and compared with
        ' TrackWhatChangedTLItem. If they differ, it becomes row id, FinishDate and StartDate
        ' joined by Chr(2); otherwise it is cleared.
        If DateTimePicker2.Value.ToShortDateString & Chr(2) & DateTimePicker3.Value.ToShortDateString <> TrackWhatChangedTLItem Then
            TrackWhatChangedTLItem = NewLine(8) & Chr(2) & FinishDate & Chr(2) & StartDate
        Else
            TrackWhatChangedTLItem = ""
        End If
        ForceExit = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Moves the selected resource from ListBox4 into ListBox1, whose entries become extra
    ''' assignees when a task is assigned. Button19 moves one back.
    ''' </summary>
    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        If ListBox4.SelectedItem Is Nothing Then Exit Sub
        ListBox1.Items.Add(ListBox4.SelectedItem)
        ListBox4.Items.Remove(ListBox4.SelectedItem)
    End Sub

    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        If ListBox1.SelectedItem Is Nothing Then Exit Sub
        ListBox4.Items.Add(ListBox1.SelectedItem)
        ListBox1.Items.Remove(ListBox1.SelectedItem)
    End Sub

    Private Sub ListBox4_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListBox4.MouseDoubleClick
        Button20_Click(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Works on a copy of the timeline, so a trial dependency never changes project data. Each row
    ''' is a Chr(2)-separated string whose field 8 is the row id and field 7 the dependency.
    ''' </summary>
    Friend Function VerifyDependencies(ByRef InTextBox As TextBox) As Boolean
        'Connecter function
        'Returns true if a circular dependency was found
        VerifyDependencies = False

        Dim TimelineArray() As String = Nothing, TimelineLoaded As Boolean = False

        If UserName = "DEVTESTER" Then WriteLog(NewNow & " Form 17 VerifyDependencies Stage 1", False)
        If Not Project(PCurrent).Timeline Is Nothing AndAlso Project(PCurrent).Timeline.Length > 0 Then
            ReDim TimelineArray(Project(PCurrent).Timeline.Length - 1)
            Array.Copy(Project(PCurrent).Timeline, TimelineArray, Project(PCurrent).Timeline.Length)
            TimelineLoaded = True
        End If
        If UserName = "DEVTESTER" Then WriteLog(NewNow & " Form 17 VerifyDependencies Stage 2", False)

        Dim TimelineSelectedRow As Integer = -1
        Dim CurrTL As String() = Nothing
        Dim CurrTLA As String()

        ' With no timeline rows there is nothing to depend on, so the box is cleared and False is
        ' returned.
        If TimelineArray Is Nothing OrElse TimelineArray.Length = 0 Then
            'Exit if there are no pre-existing timeline entries
            If Not String.IsNullOrWhiteSpace(InTextBox.Text) Then _
                MsgBox("Dependencies can't be added, because there are no other items in the project plan.")
            InTextBox.Text = ""
            Exit Function
        End If
        If UserName = "DEVTESTER" Then WriteLog(NewNow & " Form 17 VerifyDependencies Stage 3", False)

        'Find the timeline array row that contains this entry
        'This let's us know if it is a new entry or an updated entry
        'It also lets us check for circular dependencies!
        If TimelineArray IsNot Nothing AndAlso TimelineArray.Length > 0 Then
            ' Finds the row being edited by its id. TimelineSelectedRow stays -1 for a new item.
            For a = 0 To TimelineArray.Length - 1
                If Not String.IsNullOrEmpty(TimelineArray(a)) AndAlso TimelineArray(a).Contains(Chr(2)) Then
                    CurrTL = (TimelineArray(a) & "").Split(Chr(2))
                    If CurrTL(8) = RowID Then
                        TimelineSelectedRow = a
                        Exit For
                    End If
                End If
            Next
        End If
        If UserName = "DEVTESTER" Then WriteLog(NewNow & " Form 17 VerifyDependencies Stage 4", False)

        Dim Entry, Delimit, OutValue, BadAttempt As String
        ' The added comma and the Trim let 4, 7 split into 4, 7 and a trailing blank, which is
        ' skipped.
        Entry = InTextBox.Text & ","
        ' Delimit holds accepted ids wrapped in Chr(2), and the Contains test reads it to skip an
        ' id already accepted.
        Delimit = Chr(2)
        OutValue = ""
        BadAttempt = ""
        VerifyDependencies = False

        For Each x As String In Entry.Split(",")
            x = x.Trim
            If Not String.IsNullOrEmpty(x) AndAlso Not Delimit.Contains(Chr(2) & x & Chr(2)) Then
                'One last check for validity
                Dim IsGood As Boolean = False
                ' An id matching no row's field 8 is dropped without a message. For example, 4, 99
                ' with no row 99 leaves 4.
                For a = 0 To TimelineArray.Length - 1
                    If Not String.IsNullOrEmpty(TimelineArray(a)) AndAlso TimelineArray(a).Contains(Chr(2)) Then
                        CurrTLA = TimelineArray(a).Split(Chr(2))
                        If CurrTLA(8) = x Then
                            IsGood = True
                            Exit For
                        End If

                    End If
                Next
                If IsGood Then
                    ' Each id is tried alone: field 7 of the edited row is set to that single id
                    ' and written into the copy. TestCircularDependency then runs from RowID, but
                    ' only for a nonzero RowID and a loaded timeline.
                    CurrTL(7) = x.Trim
                    If TimelineSelectedRow > -1 Then
                        TimelineArray(TimelineSelectedRow) = String.Join(Chr(2), CurrTL)
                        If CCInt(RowID) <> 0 AndAlso TimelineLoaded AndAlso TestCircularDependency(TimelineArray, RowID) Then
                            If String.IsNullOrEmpty(BadAttempt) Then
                                BadAttempt = x
                            Else : BadAttempt += ", " & x
                            End If
                            ' A looping id is left out of the box and collected for the message.
                            ' Returning True makes Button16_Click stop.
                            VerifyDependencies = True
                        Else
                            Delimit += x & Chr(2)
                            If String.IsNullOrEmpty(OutValue) Then
                                OutValue = x
                            Else : OutValue += ", " & x
                            End If
                        End If
                    Else
                        ' No row in the copy has this item's id, so no loop test is made and the
                        ' id is accepted as given.
                        If String.IsNullOrEmpty(OutValue) Then
                            OutValue = x
                        Else : OutValue += ", " & x
                        End If
                    End If
                End If
            End If
        Next
        If UserName = "DEVTESTER" Then WriteLog(NewNow & " Form 17 VerifyDependencies Stage 5", False)

        ' The box is replaced by the accepted ids joined with a comma and space, even when some
        ' ids were rejected.
        InTextBox.Text = OutValue
        If Not String.IsNullOrEmpty(BadAttempt) Then
            If BadAttempt.Contains(",") Then
                MsgBox("The following dependencies could not be added, as they would cause circular loops:  " & BadAttempt)
            Else : MsgBox("The following dependency could not be added, as it would cause a circular loop:  " & BadAttempt)
            End If
        End If

    End Function

    ''' <summary>
    ''' Double-clicking an item in ListBox5 or ListBox6 adds its id, the text before the first
    ''' period (12. Design gives 12), to TextBox9 or TextBox10. Any exception is ignored, and the
    ''' box is left as it was at that point.
    ''' </summary>
    Private Sub ListBox5_6_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListBox5.MouseDoubleClick, ListBox6.MouseDoubleClick
        'Connector
        Try
            Dim SendingListBox As ListBox = sender
            Dim TextBoxToModify As TextBox
            TextBoxToModify = TextBox9
            If sender Is ListBox6 Then TextBoxToModify = TextBox10
            Dim InValue As String
            If e Is Nothing Then
                InValue = ""
            Else
                InValue = Stringize(SendingListBox.SelectedItem)
                If String.IsNullOrEmpty(InValue) Then Exit Sub
                If InValue.Contains(".") Then InValue = InValue.Split(".")(0).Trim
            End If
            If String.IsNullOrWhiteSpace(TextBoxToModify.Text) Then
                If Not String.IsNullOrEmpty(InValue) Then TextBoxToModify.Text = InValue
            ElseIf Not TextBoxToModify.Text.Contains(",") Then
                If TextBoxToModify.Text.Trim <> InValue AndAlso Not String.IsNullOrEmpty(InValue) Then _
                    TextBoxToModify.Text = TextBoxToModify.Text.Trim & ", " & InValue
            Else
                Dim AddedText As String = ""
                Dim ListChecker As String = "/"
                Dim ValueAdded As Boolean = False
                ' A comma list is rebuilt keeping each id with a positive CCInt once, with
                ' ListChecker holding the ids seen so far between slashes. The clicked id is added
                ' only if absent, so 3, 5 plus 7 gives 3, 5, 7.
                For Each x As String In TextBoxToModify.Text.Trim.Split(",")
                    x = x.Trim
                    If Not String.IsNullOrEmpty(x) AndAlso CCInt(x) > 0 AndAlso Not ListChecker.Contains("/" & x & "/") Then
                        ListChecker += x & "/"
                        If x = InValue Then ValueAdded = True
                        If String.IsNullOrEmpty(AddedText) Then
                            AddedText = x
                        Else
                            AddedText += ", " & x
                        End If
                    End If
                Next

                If Not ValueAdded And Not String.IsNullOrEmpty(InValue) Then
                    If String.IsNullOrEmpty(AddedText) Then
                        AddedText = InValue
                    Else
                        AddedText += ", " & InValue
                    End If
                End If
                TextBoxToModify.Text = AddedText
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' DateTimePicker1 is kept at DateTimePicker4 plus TextBox11 business days. The changed picker
    ''' is snapped by FixBusinessDate, and the other is derived from it with ComboBox3's text passed
    ''' along. LostFocus and Enter run this too.
    ''' </summary>
    Private Sub DateTimePicker1_4_CloseUp(sender As Object, e As EventArgs) Handles DateTimePicker1.CloseUp, DateTimePicker4.CloseUp
        If Startup Then Return
        If sender Is DateTimePicker1 Then

            DateTimePicker1.Value = FixBusinessDate(DateTimePicker1.Value, False)
            DateTimePicker4.Value = AddBusinessDaysToDate(DateTimePicker1.Value, -1 * CCInt(TextBox11.Text), Nothing, StringSafe(ComboBox3.Text))
        Else : DateTimePicker4.Value = FixBusinessDate(DateTimePicker4.Value, False)
            DateTimePicker1.Value = AddBusinessDaysToDate(DateTimePicker4.Value, CCInt(TextBox11.Text), Nothing, StringSafe(ComboBox3.Text))
        End If
    End Sub

    Private Sub DateTimePicker1_4_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged, DateTimePicker4.ValueChanged

    End Sub

    Private Sub DateTimePicker1_4_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker1.LostFocus, DateTimePicker4.LostFocus
        DateTimePicker1_4_CloseUp(sender, Nothing)
    End Sub

    Private Sub DateTimePicker1_4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker1.KeyPress, DateTimePicker4.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then DateTimePicker1_4_CloseUp(sender, Nothing)

    End Sub

    ''' <summary>
    ''' A new duration keeps whichever picker is anchored and moves the other: DateTimePicker4 is
    ''' the anchor when visible, otherwise DateTimePicker1.
    ''' </summary>
    Private Sub TextBox11_TextChanged(sender As Object, e As EventArgs) Handles TextBox11.TextChanged
        If Startup Then Return
        If DateTimePicker4.Visible Then
            DateTimePicker4.Value = FixBusinessDate(DateTimePicker4.Value, False)
            DateTimePicker1.Value = AddBusinessDaysToDate(DateTimePicker4.Value, CCInt(TextBox11.Text), Nothing, StringSafe(ComboBox3.Text))
        Else : DateTimePicker1.Value = FixBusinessDate(DateTimePicker1.Value, False)
            DateTimePicker4.Value = AddBusinessDaysToDate(DateTimePicker1.Value, -1 * CCInt(TextBox11.Text), Nothing, StringSafe(ComboBox3.Text))
        End If

    End Sub

    ''' <summary>
    ''' Same rule for DateTimePicker3 = DateTimePicker2 plus TextBox8 business days, with
    ''' ComboBox4's text passed along. The picker the user changed is snapped first and the other
    ''' follows it.
    ''' </summary>
    Private Sub DateTimePicker2_3_CloseUp(sender As Object, e As EventArgs) Handles DateTimePicker2.CloseUp, DateTimePicker3.CloseUp

        If Startup Then Return
        If sender Is DateTimePicker2 Then
            DateTimePicker2.Value = FixBusinessDate(DateTimePicker2.Value, False)
            DateTimePicker3.Value = AddBusinessDaysToDate(DateTimePicker2.Value, CCInt(TextBox8.Text), Nothing, StringSafe(ComboBox4.Text))
        Else : DateTimePicker3.Value = FixBusinessDate(DateTimePicker3.Value, False)
            DateTimePicker2.Value = AddBusinessDaysToDate(DateTimePicker3.Value, -1 * CCInt(TextBox8.Text), Nothing, StringSafe(ComboBox4.Text))
        End If
    End Sub

    ''' <summary>
    ''' Enter, and LostFocus below, replay the close-up logic, so typed dates are snapped and the
    ''' other picker is updated.
    ''' </summary>
    Private Sub DateTimePicker2_3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker2.KeyPress, DateTimePicker3.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then DateTimePicker2_3_CloseUp(sender, Nothing)
    End Sub

    Private Sub DateTimePicker2_3_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker2.LostFocus, DateTimePicker3.LostFocus
        DateTimePicker2_3_CloseUp(sender, Nothing)
    End Sub

    Private Sub DateTimePicker2_3_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged, DateTimePicker3.ValueChanged

    End Sub
End Class
