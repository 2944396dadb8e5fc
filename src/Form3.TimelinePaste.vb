Imports System.Security.AccessControl
Imports System.Math

Partial Public Class Form3
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Timer7 is a one-shot timer: its Tick handler turns it off and then sets Form3Ready.
    ''' </summary>
    Friend WithEvents Timer7 As System.Windows.Forms.Timer
    ''' <summary>
    ''' Button62's text is "+" or "-" and shows whether TreeView1 is expanded. UpdateProject reads
    ''' that text to collapse the tree.
    ''' </summary>
    Friend WithEvents Button62 As System.Windows.Forms.Button
    Friend WithEvents ListBox4 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' ListBox6 holds one line per task. CheckBox9_10_CheckedChanged and UpdateProject both fill
    ''' it, with the same line format.
    ''' </summary>
    Friend WithEvents ListBox6 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox


#Region "Copyable Timeline"


    ''' <summary>
    ''' Pastes the rows held in CopyTLData into the timeline on the server. The paste is treated as
    ''' a cut when any grid row is light gray, and as a copy otherwise. The insertion point is the
    ''' key in column 10 of the selected row. On an "OK" reply, the returned timeline replaces the
    ''' project's local copy and the grid is rebuilt.
    ''' </summary>
    Private Sub PasteSelectionAtCurrentLocationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteSelectionAtCurrentLocationToolStripMenuItem.Click
        'Paste from clipboard
        'Ensure something has been copied
        If CopyTLData Is Nothing OrElse CopyTLData.Length < 1 Then MsgBox("No data has been copied, so none can be pasted.") : Exit Sub
        ' The paste is refused while CheckBox12 is checked.
        If CheckBox12.Checked Then MsgBox("To prevent unexpected results, you must turn off the 'Hide Completed Items' function before pasting rows.") : Exit Sub
        'Make sure location selected is a point
        If DataGridView6.SelectedRows.Count = 0 Or DataGridView6.SelectedRows.Count > 1 Then MsgBox("You must select exactly one row to designate the point of insertion.") : Exit Sub
        ' This is the insertion point sent to the server. An empty value means above the top row,
        ' "+" means append at the end, and any other value is the column 10 key of the row to
        ' insert after.
        Dim InsAfterLine As String
        InsAfterLine = ""

        ' Light gray is how a cut row is marked, so a cut row cannot be the insertion point.
        If DataGridView6.SelectedRows(0).DefaultCellStyle.BackColor = Color.LightGray Then MsgBox("You cannot paste rows into the same location where they are cut from.") : Exit Sub

        'If any data is cut, set state to "cut-paste". If data is copied only, set to "copy-paste"
        Dim FlagCutPaste As Boolean = False
        Dim dgrow As DataGridViewRow
        ' Finding one light gray row is enough to make the whole paste a cut. The loop stops at
        ' the first one it finds.
        For Each dgrow In DataGridView6.Rows
            If dgrow.DefaultCellStyle.BackColor = Color.LightGray Then
                'It's a cut row
                FlagCutPaste = True
                Exit For
            End If
        Next

        Dim CopyState As String
        CopyState = "copied"
        If FlagCutPaste Then CopyState = "cut"

        'Check whether the first line or last line of the timeline is selected

        Dim NewLine As String
        ' The top row is found by comparing the column 10 keys of row 0 and the selected row. Yes
        ' inserts above it, No inserts after it, and Cancel stops.
        If Stringize(DataGridView6.Rows(0).Cells(10).Value) = Stringize(DataGridView6.SelectedRows(0).Cells(10).Value) Then 'First Line Selected
            Select Case MsgBox("You have selected the top row.  Do you wish to insert " & CopyState & " rows above the top row?  If you select no, then data will be inserted below the top row.", MsgBoxStyle.YesNoCancel)
                Case MsgBoxResult.Yes
                    InsAfterLine = ""
                Case MsgBoxResult.No
                    InsAfterLine = Stringize(DataGridView6.SelectedRows(0).Cells(10).Value)
                Case MsgBoxResult.Cancel
                    Exit Sub
            End Select
        Else
            ' A row with an empty key is taken to be the last line, so the rows are appended with
            ' "+".
            If String.IsNullOrEmpty(Stringize(DataGridView6.SelectedRows(0).Cells(10).Value)) Then 'Last Line Selected
                'Append to end
                InsAfterLine = "+"
                If MsgBoxResult.No = MsgBox("Are you ready to append " & CopyState & " rows to the end of the project plan?", MsgBoxStyle.YesNo) Then Exit Sub
            Else
                'Insert below the selected row
                InsAfterLine = Stringize(DataGridView6.SelectedRows(0).Cells(10).Value)
                If MsgBoxResult.No = MsgBox("Are you ready to insert " & CopyState & " rows below the selected row?", MsgBoxStyle.YesNo) Then Exit Sub
            End If
        End If

        Dim tmp() As String
        NewLine = ""
        Dim CountLines As Integer = 0

        ' Each entry is a record whose fields are separated by Chr(2). Entries without Chr(2) are
        ' skipped and do not count toward CountLines.
        For Each Line In CopyTLData
            If StringSafe(Line).Contains(Chr(2)) Then
                'convert line to proper format
                tmp = (Line & "").Split(Chr(2))

                'remove predecessor if FlagCutPaste is not set
                If Not FlagCutPaste Then
                    ' On a copy, field 0 is cleared only for rows whose field 2 is "Task", while
                    ' fields 7 and 8 are cleared for every row. Each record therefore needs at
                    ' least nine fields.
                    If tmp(2) = "Task" Then tmp(0) = ""
                    tmp(8) = ""
                    tmp(7) = ""  '% complete=0
                End If

                ' Records are joined with Chr(8) between them. Each one gets a trailing Chr(8),
                ' and the last of these is removed below.
                NewLine += String.Join(Chr(2), tmp) & Chr(8)
                CountLines += 1
            End If
        Next

        ' After the trailing Chr(8) is removed, carriage returns are dropped and line feeds become
        ' Chr(4). For example, "a" CrLf "b" is sent as "a" Chr(4) "b", so no line break reaches
        ' the Chr(3)-delimited message.
        NewLine = NewLine.Substring(0, NewLine.Length - 1).Replace(vbCr, "").Replace(vbLf, Chr(4))

        Dim LogEntry As String
        LogEntry = UserName & " pasted " & CountLines & " " & CopyState & " rows into the timeline on " & NewNow & "." & CrLf
        Dim PasteType As String
        ' With RENUMBER the server gives the pasted rows new numbers. With MOVE (a cut) the rows
        ' keep their numbers.
        PasteType = "RENUMBER"  'Copy-Paste renumbers rows
        If FlagCutPaste Then PasteType = "MOVE"   'While Cut-Paste does not renumber rows

        Dim SendString As String
        ' The message is the command and project number, followed by Chr(3)-separated fields in
        ' this order: update type, INSERT, paste type, insertion point, records, log entry.
        SendString = "UPDATE_TIMELINE " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & _
         "INSERT" & Chr(3) & PasteType & Chr(3)
        SendString &= InsAfterLine & Chr(3) & NewLine & Chr(3) & LogEntry.Replace(vbCr, "").Replace(vbLf, Chr(4))
        Dim ResponseG As String
        Try
            ' If the call throws, the exception text is used as the reply, so it normally fails
            ' the "OK" check below.
            ResponseG = GetDataGeneral(SendString, 30)
        Catch ex As Exception
            ResponseG = ex.Message
        End Try

        If Not ResponseG.StartsWith("OK") Then
            MsgBox("Error -00002:  Unable to paste into timeline" & CrLf & ResponseG)
            Exit Sub
        Else
            'Refresh Grid 
            EditCurrentIndex = DataGridView6.SelectedRows(0).Index
            EditTopRow = DataGridView6.FirstDisplayedScrollingRowIndex

            Project(PCurrent).Log &= LogEntry
            ' The reply's first two characters ("OK") are dropped. The rest holds timeline rows
            ' separated by Chr(3), and Chr(4) is turned back into CrLf.
            Project(PCurrent).Timeline = ResponseG.Substring(2).Replace(Chr(4), CrLf).Split(Chr(3))
            PassTaskManagementDetails = "AAAAA" 'Invalidate Cached data

            EditTimelineCleanup()
        End If

    End Sub

#End Region

    ''' <summary>
    ''' This only arms Timer16, and Timer16_Tick does the rebuild. Setting Enabled to True on a
    ''' timer that is already running does not restart it, so several toggles before the tick cause
    ''' a single rebuild.
    ''' </summary>
    Private Sub CheckBox12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckedChanged
        Timer16.Enabled = True
    End Sub

    Private Sub Timer16_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer16.Tick
        ' The timer is disabled first, so each arming gives one SetupTimeline call.
        Timer16.Enabled = False
        SetupTimeline(True, True)
    End Sub

    ''' <summary>
    ''' Admin and engineering users send a feedback request to the assigned salesperson. Sales users
    ''' reject a pending request and notify the engineer and the requester. In edit mode the change
    ''' is also sent to the server. After that, the button is disabled and the project view is
    ''' rebuilt.
    ''' </summary>
    Private Sub Button60_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button60.Click
        'Feedback Request Buttons
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub
        ' Nothing happens unless the form is in IEditMode or Editing.
        If Not IEditMode And Not Editing Then Exit Sub

        TextBox1.Text = CleanInput(TextBox1.Text)

        Dim txt As String
        txt = ""

        If LimitedPermissions Then MsgBox("This function is not permitted at your permissions level.") : Exit Sub
        If Not RadioButton1.Checked Then MsgBox("Project must be active in order to execute this function.") : Exit Sub

        If String.IsNullOrWhiteSpace(TextBox1.Text) Then MsgBox("Please enter comments regarding the feedback request in the notes box before proceeding.") : TextBox1.Focus() : Exit Sub

        ' Admin and engineering are checked before sales, so a user who holds both roles sends a
        ' request and does not reject.
        If IsAdmin Or IsEng Then
            If MsgBoxResult.No = MsgBox("Are you ready to send the feedback request to sales, indicating that all engineering steps are completed and customer/sales feedback can be obtained immediately?", MsgBoxStyle.YesNo, "Submit Feedback Request") Then Exit Sub   'User Cancelled
            ' The date is stored as month/day/year with no leading zeros.
            Project(PCurrent).FeedbackRequestedDate = NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year
            Project(PCurrent).FeedbackRequestedBy = UserName
            ' Em dashes and Chr(150) are turned into plain hyphens before the notes go into the
            ' log and the email.
            txt = UserName & " Submitted a Feedback request as of " & NewNow & " With Notes: " & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf
            Dim sub1 As String = "Project " & Project(PCurrent).Number & " Feedback Request Notice"
            Dim body1 As String = "Automated Message:  Engineering requests that customer/sales feedback be obtained now and provided for Project " & Project(PCurrent).Number & CrLf & CrLf
            body1 &= UserName & " states that all engineering steps have been completed as of " & Project(PCurrent).PrototypesRequestedDate & " and provided to sales.  "
            body1 &= "If additional information is required in order to fulfill this request which cannot be obtained quickly, you may reject the feedback request under the Approvals tab of the project."
            body1 &= CrLf & CrLf & "Notes entered:  " & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf
            Dim recipient As String = Project(PCurrent).AssignedSales
            Dim succ As String = "Feedback has been requested and " & recipient & " has been notified by email."
            SendEmail(sub1, body1, succ, recipient, "", False)

        ElseIf IsSales Then
            If MsgBoxResult.No = MsgBox("Are you sure you want to reject the feedback request?", MsgBoxStyle.YesNo, "Reject Feedback Request") Then Exit Sub
            txt = UserName & " has as of " & NewNow & " rejected the feedback request originally submitted by " & Project(PCurrent).FeedbackRequestedBy & _
                " on " & Project(PCurrent).FeedbackRequestedDate & " with notes:" & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-")
            Dim sub1 As String = "Project " & Project(PCurrent).Number & " Feedback Request Rejection Notice"
            Dim body1 As String = "Automated Message:  " & UserName & " has rejected the feedback request for Project " & Project(PCurrent).Number & " as of " & NewNow & "."
            body1 &= CrLf & CrLf & "Notes entered:  " & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf

            Dim recipient As String = Project(PCurrent).AssignedEngineer
            Dim msg As String = " has"
            ' The requester is added only when they are not the assigned engineer. The success
            ' text then turns ", " into " and " and uses "have" instead of "has".
            If recipient <> Project(PCurrent).FeedbackRequestedBy Then recipient &= ", " & Project(PCurrent).FeedbackRequestedBy : msg = " have"
            Dim succ As String = "Rejection of Feedback Request has been logged and " & recipient.Replace(", ", " and ") & msg & " been notified by email."
            SendEmail(sub1, body1, succ, recipient, "", False)
            ' The request fields are cleared after the rejection email is built. The server update
            ' below therefore sends empty date and requester fields.
            Project(PCurrent).FeedbackRequestedDate = ""
            Project(PCurrent).FeedbackRequestedBy = ""
        End If

        If IEditMode Then
            Dim response As String
            Dim SendString As String
            ' The field order is FEEDBACK, date, requester, three empty fields, then the log text.
            ' Line feeds in the log text become Chr(4).
            SendString = "UPDATE_PROTO_SAMPLE_FEEDBACK " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & "FEEDBACK" & Chr(3)
            SendString &= Project(PCurrent).FeedbackRequestedDate & Chr(3) & Project(PCurrent).FeedbackRequestedBy & Chr(3)
            SendString &= "" & Chr(3) & "" & Chr(3) & "" & Chr(3)
            SendString &= txt.Replace(vbCr, "").Replace(vbLf, Chr(4))

            response = ""
            Try
                response = GetDataGeneral(SendString, 30)
            Catch ex As Exception
                MsgBox("Error -12844:  Unable to update samples." & CrLf & ex.Message)
            End Try
            ' If the call threw, response is still empty, so the second error box also appears.
            If response.StartsWith("OK") Then
                'OK
                If ResourceUpdate Then
                    ' ResourceUpdate is cleared after the email, so the email goes out once for
                    ' each time the flag is set.
                    SendResourceUpdateEmail()
                    ResourceUpdate = False
                End If

            Else
                'Error
                MsgBox("Error -S12845:  Unable to update samples." & CrLf & response)
            End If
        End If

        ' The button is disabled before UpdateProject runs. UpdateProject re-enables Button60 by
        ' role and request state.
        CType(sender, Button).Enabled = False
        UpdateProject(PCurrent, True, True)
        TextBox1.Text = ""

    End Sub

    Private Sub Timer7_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer7.Tick
        Timer7.Enabled = False
        Form3Ready = True

    End Sub

    ''' <summary>
    ''' This is a one-shot timer that runs the CheckBoxA handler once.
    ''' </summary>
    Private Sub Timer17_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer17.Tick
        Timer17.Enabled = False
        CheckBoxA_CheckedChanged(sender, e)

    End Sub


    ''' <summary>
    ''' UpdateProject reads CheckBox14 to decide whether to include the meeting, task and journal
    ''' sections. No rebuild happens while Label218 is visible.
    ''' </summary>
    Private Sub CheckBox14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox14.CheckedChanged
        If Not Label218.Visible Then
            Application.DoEvents()
            UpdateProject(PCurrent, False, False)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds ListBox6 from the current project's tasks using the same line format as
    ''' UpdateProject. Cancelled tasks, whose note contains Chr(8), are listed under CheckBox10, the
    ''' same box that controls completed tasks. TextBox2, TextBox3 and TextBox128 are reset
    ''' afterward.
    ''' </summary>
    Friend Sub CheckBox9_10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged, CheckBox10.CheckedChanged
        ListBox6.Items.Clear()
        ListBox2.Items.Clear()

        Dim ShowActive As Boolean = CheckBox9.Checked
        Dim ShowCompleted As Boolean = CheckBox10.Checked

        ' With no project loaded, or a project number of zero or less, the detail boxes are
        ' cleared and the list stays empty.
        If Project Is Nothing OrElse PCurrent < 0 OrElse CCInt(Project(PCurrent).Number) <= 0 Then
            TextBox3.Text = ""
            TextBox2.Text = ""
            TextBox128.Text = "0"
            Exit Sub
        End If

        Dim line As String, user As String
        For h1 = 0 To Project(PCurrent).TaskTotal - 1
            user = Project(PCurrent).TaskAssignedTo(h1)
            ' Only the text before the first Chr(3) in the assignee field is shown.
            If user.Contains(Chr(3)) Then user = user.Split(Chr(3))(0)
            line = "#" & h1 + 1 & " for " & user & " from " & Project(PCurrent).TaskAssignedBy(h1) & " due " & Project(PCurrent).TaskRequestFinish(h1) & ", Created " & Project(PCurrent).TaskAssignedOn(h1) & ", "
            If StringSafe(Project(PCurrent).TaskNote(h1)).Contains(Chr(8)) Then
                'Cancelled
                line &= "Cancelled " & Project(PCurrent).TaskActualFinish(h1)
                If CheckBox10.Checked Then ListBox6.Items.Add(line)
            Else
                If String.IsNullOrEmpty(Project(PCurrent).TaskActualFinish(h1)) Then
                    'Active
                    If ShowActive Then ListBox6.Items.Add(line)
                Else
                    'Completed
                    line &= "Completed " & Project(PCurrent).TaskActualFinish(h1)
                    If ShowCompleted Then ListBox6.Items.Add(line)
                End If
            End If
        Next

        TextBox3.Text = ""
        TextBox2.Text = ""
        TextBox128.Text = "0"
    End Sub

    ''' <summary>
    ''' Returns a project to Pending with two server calls: first the log entry (UPDATE_APPROVAL
    ''' with PEND), then MOVE_PROJECT. If logging fails, the method stops before the move. If the
    ''' move fails, the project is still invalidated and the view is refreshed.
    ''' </summary>
    Private Sub Button122_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button122.Click
        If Not IsAdmin Then MsgBox("Insufficient permissions.") : Exit Sub
        If GetUpdateType() = "PENDING" Then MsgBox("The project already is in Pending status.") : Exit Sub
        ' For HOLD the message is shown, but the method does not exit and goes on to the
        ' confirmation.
        If GetUpdateType() = "HOLD" Then MsgBox("Please use the Resume Project button to return the project to its former status.")
        ' DefaultButton2 makes No the default answer.
        If MsgBoxResult.No = MsgBox("WARNING!!!  This may be a bad idea.  Do not proceed unless you ABSOLUTELY know what you're doing." & CrLf & CrLf & "This will return a project back to Pending, which is generally not recommended.  Are you SURE you want to proceed?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) Then Exit Sub

        Dim cmt As String, response As String, SendString As String = ""
        cmt = UserName & " returned this project to Pending on " & NewNow & "." & CrLf

        'Log
        'MSG TO DB
        SendString = "UPDATE_APPROVAL " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & "PEND" & Chr(3)
        SendString &= cmt.Replace(vbCr, "").Replace(vbLf, Chr(4))

        response = ""
        Try
            response = GetDataGeneral(SendString, 30)
        Catch ex As Exception
            MsgBox("Error -91404:  Unable to log project re-pending." & CrLf & ex.Message)
        End Try

        If Not response.StartsWith("OK") Then
            MsgBox("Error -S91405:  Unable to log project re-pending." & CrLf & response)
            Exit Sub
        End If

        'MSG TO DB
        SendString = "MOVE_PROJECT " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & "PENDING" & Chr(3)

        response = ""
        Try
            response = GetDataGeneral(SendString, 30)
        Catch ex As Exception
            MsgBox("Error -31484:  Unable to execute project approval." & CrLf & ex.Message)
        End Try

        If Not response.StartsWith("OK") Then
            MsgBox("Error -S31485:  Unable to execute project approval." & CrLf & response)
        End If

        ' OkToUpdate is set to True so that the next UpdateProject call builds right away instead
        ' of arming Timer6.
        InvalidateProject(Project(PCurrent).Number, GetUpdateType())
        OkToUpdate = True
        RadioButtonA_CheckedChanged(sender, e)


    End Sub

    ''' <summary>
    ''' Makes a closed project Active again. It uses the same log-then-move sequence as Button122,
    ''' and it refuses projects that are on hold, active or pending.
    ''' </summary>
    Private Sub Button123_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button123.Click
        If Not IsAdmin Then MsgBox("Insufficient permissions.") : Exit Sub
        If GetUpdateType() = "HOLD" Then MsgBox("This command is only for making closed projects Active again.  Please use the Resume Project button to reactivate this project.") : Exit Sub
        If GetUpdateType() = "ACTIVE" Then MsgBox("This project is already Active.") : Exit Sub
        If GetUpdateType() = "PENDING" Then MsgBox("This command is only for making closed projects Active again.  Please use the Approve Project button to make this project Active.") : Exit Sub
        If MsgBoxResult.No = MsgBox("WARNING!!!  This may be a bad idea.  Do not proceed unless you ABSOLUTELY know what you're doing." & CrLf & CrLf & "This will turn any closed project back to Active, which is generally not recommended.  Are you SURE you want to proceed?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) Then Exit Sub

        Dim cmt As String, response As String, SendString As String
        cmt = UserName & " returned this project to Active on " & NewNow & "." & CrLf

        'Log
        'MSG TO DB
        SendString = "UPDATE_APPROVAL " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3)
        ' For a rejected project, "RR" is sent in the flag field. For any other closed project the
        ' field is empty.
        If GetUpdateType() = "REJECTED" Then
            SendString &= "RR" & Chr(3)
        Else
            SendString &= "" & Chr(3)
        End If

        SendString &= cmt.Replace(vbCr, "").Replace(vbLf, Chr(4))

        response = ""
        Try
            response = GetDataGeneral(SendString, 30)
        Catch ex As Exception
            MsgBox("Error -91414:  Unable to log project re-active." & CrLf & ex.Message)
        End Try

        If Not response.StartsWith("OK") Then
            MsgBox("Error -S91415:  Unable to log project re-active." & CrLf & response)
            Exit Sub

        End If

        'MSG TO DB
        SendString = "MOVE_PROJECT " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & "ACTIVE" & Chr(3)

        response = ""
        Try
            response = GetDataGeneral(SendString, 30)
        Catch ex As Exception
            MsgBox("Error -31744:  Unable to execute project approval." & CrLf & ex.Message)
        End Try

        If Not response.StartsWith("OK") Then
            MsgBox("Error -S31745:  Unable to execute project approval." & CrLf & response)
        End If

        InvalidateProject(Project(PCurrent).Number, GetUpdateType())
        OkToUpdate = True
        RadioButtonA_CheckedChanged(sender, e)

    End Sub

    ''' <summary>
    ''' Button61 and Button22 share this handler. The date comes from DateTimePicker1, the start
    ''' time from DateTimePicker3 and the end time from DateTimePicker2, and each is joined into a
    ''' month/day/year hour:minute:00 string.
    ''' </summary>
    Private Sub Button61_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button61.Click, Button22.Click
        Dim m1, m3 As Integer, t1, t2, start_time, end_time As String
        m1 = DateTimePicker3.Value.Minute

        ' Minutes are padded to two digits, for example 5 becomes "05".
        If m1 < 10 Then
            t1 = "0" & CStr(m1)
        Else
            t1 = CStr(m1)
        End If


        m3 = DateTimePicker2.Value.Minute

        If m3 < 10 Then
            t2 = "0" & CStr(m3)
        Else
            t2 = CStr(m3)
        End If

        start_time = DateTimePicker1.Value.Month & "/" & DateTimePicker1.Value.Day & "/" & DateTimePicker1.Value.Year & " "
        end_time = start_time & DateTimePicker2.Value.Hour & ":" & t2 & ":00"
        start_time &= DateTimePicker3.Value.Hour & ":" & t1 & ":00"

        ' The result is in minutes even though the variable is named diff_sec. Assigning
        ' TotalMinutes to an Integer rounds it, so a start less than half a minute in the past
        ' rounds to zero and is accepted.
        Dim ts2 As TimeSpan = CDate(start_time) - NewNow
        Dim diff_sec As Integer = ts2.TotalMinutes

        If diff_sec < 0 Then
            MsgBox("The meeting cannot be scheduled in the past.  Please fix the date and time before proceeding.")
            DateTimePicker1.Focus()
            Exit Sub
        End If

        ts2 = DateTimePicker3.Value - DateTimePicker2.Value
        diff_sec = ts2.TotalMinutes

        If diff_sec < 0 Then
            MsgBox("The meeting cannot end before it begins.  Please fix the times before proceeding.")
            DateTimePicker3.Focus()
            Exit Sub
        End If

        If String.IsNullOrWhiteSpace(TextBox9.Text) Then MsgBox("Please select at least one recipient before proceeding.") : ListBox4.Focus() : Exit Sub
        If String.IsNullOrWhiteSpace(ComboBox7.Text) Then MsgBox("Please select a meeting location before proceeding.") : ComboBox7.Focus() : Exit Sub

        ' DoEvents is called around Show so the wait dialog can paint before SetMeeting blocks.
        Dialog1.TextBox1.Text = "Please wait while availability information is obtained from Outlook.  If this fails, please ensure Outlook is loaded before starting Project Tracker."
        Application.DoEvents()
        Dialog1.Show()
        Application.DoEvents()
        System.Threading.Thread.Sleep(2)
        Application.DoEvents()

        Dim s As String
        ' The last argument is True for Button61 and False for Button22.
        s = SetMeeting(Trim(TextBox10.Text), TextBox11.Text, ComboBox7.Text, end_time, start_time, TextBox9.Text, sender IsNot Button22) ' Button22 sends the invitation, Button61 checks availability first

        ' Any reply other than "OK" closes the wait dialog. "OK" opens Dialog10 instead.
        If s <> "OK" Then
            Dialog1.Close()
            ' A sent invitation (Button22, "") becomes the project's next meeting, scheduled: no notes yet.
            If s = "" AndAlso PCurrent >= 0 AndAlso SaveMeeting(Project(PCurrent).MeetingTotal, DateIze(DateTimePicker1.Value), CleanInput(Trim(TextBox10.Text)), CleanInput(TextBox9.Text), "",
                UserName & " sent the invitation to a meeting on " & DateIze(DateTimePicker1.Value) & " on " & NewNow & "." & CrLf) Then UpdateProject(PCurrent, True, True)
            Exit Sub
        Else

            Dialog1.Close()
            Dialog10.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Switches TreeView1 between heights of 260 and 130. When expanded, the tree is brought to the
    ''' front so it can overlap nearby controls.
    ''' </summary>
    Private Sub Button62_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button62.Click
        If Button62.Text = "+" Then
            Button62.Text = "-"
            TreeView1.Height = 260
            TreeView1.BringToFront()
        Else
            Button62.Text = "+"
            TreeView1.Height = 130
        End If

    End Sub


End Class
