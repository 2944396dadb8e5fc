' Edits a project task or timeline row in a dialog whose tab headers are hidden, so the page is
' picked in code. On load the form reads the shared PassTaskManagementDetails string, whose tag is
' followed by Chr(3)-separated fields. The tag picks one of five pages, fills the controls from
' the fields and keeps the original values in the Saved* fields for later comparison.
' ListDependencies fills two dependency lists from the current project's Chr(2)-separated timeline
' rows, leaving out this form's own RowID, so RowID must be set before it is called. On closing,
' the window position is stored; when ForceExit is set, the timeline is re-dated and checked
' against the dates recorded at load, and otherwise the user is asked to confirm the cancel.
Imports System.ComponentModel

Partial Public Class Form17
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set from field 1 of a NEW payload or field 5 of an UPDATE payload.
    ''' </summary>
    Private Phase As String
    ''' <summary>
    ''' In the UPDATE branch this is one less than payload field 1 (for example "5" gives 4),
    ''' NEW_TIMELINE sets it to -1, and UPDATE_TIMELINE keeps field 1 unchanged.
    ''' </summary>
    Private UpdateValue As Integer
    ''' <summary>
    ''' Closing compares PrjNo.ToString with each AProject Number to find which project to re-date
    ''' when the form is not in edit mode.
    ''' </summary>
    Private PrjNo As Integer
    Private ForceExit As Boolean
    ''' <summary>
    ''' Set only for UPDATE_NOEDIT, so the read-only view closes without the cancel confirmation.
    ''' </summary>
    Private FreeExit As Boolean
    ''' <summary>
    ''' Holds the primary recipient, then Chr(3), then extra users joined by Chr(2), after tabs in
    ''' the payload are turned into Chr(3).
    ''' </summary>
    Private AssignedTo As String
    ''' <summary>
    ''' Removed from the available-user list on load, so the assigner cannot also be added as an
    ''' extra user.
    ''' </summary>
    Private AssignedBy As String
    Private UpdateDefinitionFlag As Boolean 'is task reassigned? Then tell about definition change
    Private SavedTaskDefinition As String 'used to determine if the task definition changed
    Private SavedRequestedDate As String
    Private TaskID As String
    ''' <summary>
    ''' Stays True for the whole of Load and is cleared only on its last line.
    ''' </summary>
    Private Startup As Boolean = True
    Private Dependency As String
    ''' <summary>
    ''' Timeline row identifier; ListDependencies skips the row whose field 8 equals it, so a row is
    ''' never offered as its own dependency.
    ''' </summary>
    Private RowID As String
    Private SavedStartDate As String
    ''' <summary>
    ''' Raw hours from payload field 6; it is also the fallback shown as the estimate when no
    ''' estimate was passed.
    ''' </summary>
    Private SavedHours As String
    Private RowValue As String
    Private SavedTaskPhase As String
    ''' <summary>
    ''' Payload status "Automatic" is stored as an empty string, so both status combo boxes show a
    ''' blank value for it.
    ''' </summary>
    Private SavedStatus As String = ""
    Private SavedTitle As String
    ''' <summary>
    ''' Multi-edit row list, with its first and last characters dropped and "/" used as the
    ''' separator, so "/3/7/" is shown in Label41 as "3, 7".
    ''' </summary>
    Private SavedRowList As String
    ''' <summary>
    ''' Comes from payload field 18, or "0" when the payload has fewer fields and indexing it
    ''' throws.
    ''' </summary>
    Private SavedHoursEst As String

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ListBox4 As System.Windows.Forms.ListBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker4 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox5 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents ListBox6 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents DateTimePicker6 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker5 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox

    Private Sub Form17_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Cleared first, so Closing checks for overridden dates only when one of the update
        ' branches records the loaded dates.
        TrackWhatChangedTLItem = ""
        RowValue = ""
        Try
            ' -1 means no position was saved yet; Closing writes Top and Left back for the next
            ' opening.
            If Form17Top <> -1 Then Top = Form17Top
            If Form17Left <> -1 Then Left = Form17Left
        Catch ex As Exception
            MsgBox("Form location drawing error:  T=" & Form17Top & " L=" & Form17Left & CrLf & ex.Message)
        End Try

        Try
            ' An item height of 1 with fixed sizing hides the tab headers, so users cannot switch
            ' pages and only SelectedIndex does.
            TabControl1.ItemSize = New Size(0, 1)
            TabControl1.SizeMode = TabSizeMode.Fixed
        Catch ex As Exception
            MsgBox("TabControl Sizing Error" & CrLf & ex.Message)
        End Try

        'ADD USERS TO DROPDOWN BOXES
        Try
            ' Users.All is backslash-separated; empty pieces from leading, trailing or doubled
            ' separators are skipped, and the current user is left out of ListBox4 only.
            For Each User As String In Users.All.Split("\"c)
                If Not String.IsNullOrWhiteSpace(User) Then
                    ComboBox3.Items.Add(User)
                    ComboBox4.Items.Add(User)
                    ComboBox7.Items.Add(User)
                    If User <> UserName Then ListBox4.Items.Add(User)
                    ListBox2.Items.Add(User)
                End If
            Next
        Catch ex As Exception
            MsgBox("Error adding users:  L=" & StringSafe(Users.All).Length & CrLf & ex.Message)
        End Try
        '************************************
        'WHICH TAB TO DISPLAY?
        '************************************
        'NEW TIMELINE ROW ASSIGNEMNT
        If PassTaskManagementDetails.StartsWith("NEW" & Chr(3)) Then
            ' Tab 0 is the new-assignment page; field 1 of the payload is the phase.
            Try
                TabControl1.SelectedIndex = 0
                Phase = PassTaskManagementDetails.Split(Chr(3))(1)
            Catch ex As Exception
                MsgBox("Error setting tab:  P=" & PassTaskManagementDetails & CrLf & ex.Message)
            End Try
            'Task Assignment/Update (Module 1)
        ElseIf PassTaskManagementDetails.StartsWith("UPDATE" & Chr(3)) Or PassTaskManagementDetails.StartsWith("TBD") Or PassTaskManagementDetails.StartsWith("UPDATE_NOEDIT") Then
            ' "UPDATE" and "UPDATE_NOEDIT" both start with "UPDATE" and go to tab 2; only a "TBD"
            ' payload goes to tab 3 and sets UpdateDefinitionFlag. "UPDATE_TIMELINE" matches none
            ' of these tests and falls through to its own branch.
            Dim TaskHR() As String = PassTaskManagementDetails.Split(Chr(3))
            If PassTaskManagementDetails.StartsWith("UPDATE") Then
                TabControl1.SelectedIndex = 2
            Else
                TabControl1.SelectedIndex = 3
                UpdateDefinitionFlag = True
            End If

            ' Read-only view: the text fields are locked, the update button is disabled and
            ' FreeExit skips the close prompt.
            If PassTaskManagementDetails.StartsWith("UPDATE_NOEDIT") Then
                Label27.Visible = True
                TextBox2.ReadOnly = True
                TextBox3.ReadOnly = True
                TextBox4.ReadOnly = True
                Button8.Enabled = False
                Button21.Visible = True
                FreeExit = True
            End If

            UpdateValue = CCInt(TaskHR(1)) - 1
            PrjNo = CCInt(TaskHR(2))
            TextBox2.Text = TaskHR(3) 'TITLE
            TextBox3.Text = TaskHR(4) 'DESCRIPTION
            Phase = TaskHR(5) 'PHASE
            TextBox4.Text = TaskHR(6) 'HOURS
            SavedHours = TaskHR(6)
            ' Chr(3) is the outer field separator, so a nested primary/extra split arrives with a
            ' tab and is converted back here.
            AssignedBy = TaskHR(7).Replace(Chr(9), Chr(3))
            Label42.Text &= AssignedBy
            ListBox2.Items.Remove(AssignedBy)
            AssignedTo = TaskHR(8).Replace(Chr(9), Chr(3))
            ' For example "A" + Chr(3) + "B" + Chr(2) + "C" puts A in ComboBox3 and moves B and C
            ' from ListBox2 to ListBox3; with no Chr(2), one extra name is moved alone.
            If AssignedTo.Contains(Chr(3)) Then
                ComboBox3.Text = AssignedTo.Split(Chr(3))(0)
                Dim temp2 As String = AssignedTo.Split(Chr(3))(1)
                If temp2.Contains(Chr(2)) Then 'assigned users
                    Dim Users() As String = temp2.Split(New String() {Chr(2)}, StringSplitOptions.RemoveEmptyEntries)
                    For Each User In Users
                        ListBox3.Items.Add(User)
                        ListBox2.Items.Remove(User)
                    Next
                ElseIf Not String.IsNullOrEmpty(temp2) Then
                    ListBox3.Items.Add(temp2)
                    ListBox2.Items.Remove(temp2)
                End If
            Else
                ComboBox3.Text = AssignedTo
            End If
            ' The definition box starts with the title, and SavedTaskDefinition keeps that text so
            ' a later edit can be detected.
            TextBox6.Text = TaskHR(3) 'TASK DEFINITION
            SavedTaskDefinition = TaskHR(3)
            Button5.Text = "Update Task"
            SavedRequestedDate = TaskHR(9)
            ' An empty date leaves the picker at its default value instead of passing an empty
            ' string to CCDate.
            If Not String.IsNullOrEmpty(SavedRequestedDate) Then DateTimePicker1.Value = CCDate(SavedRequestedDate)
            TaskID = TaskHR(10) 'TASK ID
            RowID = TaskHR(11)
            SavedStartDate = TaskHR(12)
            If Not String.IsNullOrEmpty(SavedStartDate) Then DateTimePicker4.Value = CCDate(SavedStartDate)
            RowValue = TaskHR(13) 'ROW VALUE
            ' Without a RowID the task is not linked to a timeline row, so the dependency and
            ' duration controls are hidden.
            If Not String.IsNullOrEmpty(RowID) Then
                DateTimePicker4.Visible = True
                Label24.Visible = True
            Else
                Label35.Visible = False
                TextBox10.Visible = False
                Label30.Visible = False
                Label33.Visible = False
                Label37.Visible = False
                ListBox6.Visible = False
                Label9.Visible = False
                TextBox11.Visible = False
            End If
            Label29.Text = "ID #" & RowID
            Label31.Text = "ID #" & RowID
            TextBox11.Text = CCInt(TaskHR(14)).ToString
            ' A duration of 0 is replaced by the day gap between the finish and start pickers; Abs
            ' makes dates 10 days apart give 10 in either order.
            If TextBox11.Text = "0" Then TextBox11.Text = Math.Abs(DateTimePicker1.Value.Subtract(DateTimePicker4.Value).Days).ToString
            Dependency = TaskHR(15)
            TextBox10.Text = Dependency
            ' Called after RowID is assigned above, so this task's own row is excluded from the
            ' list.
            ListDependencies()
            SavedStatus = TaskHR(16)
            If SavedStatus = "Automatic" Then SavedStatus = ""
            ComboBox1.Text = SavedStatus
            ComboBox5.Text = SavedStatus
            SavedTitle = TaskHR(17)
            'CHECK if there is an hour estimation
            Try
                SavedHoursEst = TaskHR(18)
            Catch ex As Exception
                SavedHoursEst = "0"
            End Try
            ' With no estimate but 6 recorded hours, the estimate box shows 6; otherwise the
            ' estimate itself is shown, even when it is 0.
            If CCDbl(SavedHoursEst) = 0 AndAlso CCDbl(SavedHours) > 0 Then
                TextBox14.Text = CCDbl(SavedHours).ToString
            Else
                TextBox14.Text = CCDbl(SavedHoursEst).ToString
            End If

            Timer1.Enabled = True
            ' Records the finish and start dates as displayed at load, joined by Chr(2), for the
            ' override check in Closing.
            TrackWhatChangedTLItem = DateTimePicker1.Value.ToShortDateString & Chr(2) & DateTimePicker4.Value.ToShortDateString
            'NEW TIMELINE ROW ASSIGNEMNT
        ElseIf PassTaskManagementDetails.StartsWith("NEW_TIMELINE") Then
            TabControl1.SelectedIndex = 4
            Dependency = ""
            ' A new row's ID is the user name followed by the seconds elapsed since the fixed
            ' reference date, which can include a fractional part.
            RowID = UserName & (NewNow - #01/01/2019#).TotalSeconds
            ComboBox2.Text = "Phase"
            Label13.Text = "Black"
            UpdateValue = -1
            ' Runs the row-type selection handler directly, so whatever it does for "Phase"
            ' applies before the user touches the combo box.
            ComboBox2_SelectedIndexChanged(Nothing, Nothing)
            ListDependencies()
            'UPDATE NEW TIMELINE ROW 
        ElseIf PassTaskManagementDetails.StartsWith("UPDATE_TIMELINE") Then
            TabControl1.SelectedIndex = 4
            Dim TimelineTemp() As String = PassTaskManagementDetails.Split(Chr(3))
            UpdateValue = CCInt(TimelineTemp(1))
            PrjNo = CCInt(TimelineTemp(2))
            Label13.Text = "Black"
            SavedTaskPhase = TimelineTemp(3)
            TextBox5.Text = TimelineTemp(4)
            ComboBox2.Text = TimelineTemp(5)
            DateTimePicker2.Value = CCDate(TimelineTemp(6))
            DateTimePicker3.Value = CCDate(TimelineTemp(7))
            TextBox7.Text = (CCDbl(TimelineTemp(8))).ToString
            ' Parentheses around the assignee are stripped so the text can match a plain user
            ' name.
            ComboBox4.Text = TimelineTemp(9).Replace("(", "").Replace(")", "")
            Dependency = TimelineTemp(10)
            RowID = TimelineTemp(11)
            ' Rows that arrive without an ID get a freshly generated one, the same way as for
            ' NEW_TIMELINE.
            If String.IsNullOrEmpty(RowID) Then RowID = UserName & (NewNow - #01/01/2019#).TotalSeconds
            TextBox8.Text = CCInt(TimelineTemp(12)).ToString
            ' Same duration fallback as the task branch, using the start and finish pickers of tab
            ' 4.
            If TextBox8.Text = "0" Then TextBox8.Text = Math.Abs(DateTimePicker2.Value.Subtract(DateTimePicker3.Value).Days).ToString
            TextBox9.Text = Dependency
            Label29.Text = "ID #" & RowID
            Label31.Text = "ID #" & RowID
            SavedStatus = TimelineTemp(13)
            ComboBox1.Text = SavedStatus
            ComboBox2_SelectedIndexChanged(Nothing, Nothing)
            ListDependencies()
            TrackWhatChangedTLItem = DateTimePicker2.Value.ToShortDateString & Chr(2) & DateTimePicker3.Value.ToShortDateString
            'MULTI EDIT PROJECT ITEMS
        ElseIf PassTaskManagementDetails.StartsWith("MULTI-EDIT" & Chr(3)) Then
            ' Multi-edit fields 3 to 9 are applied only when they are neither empty nor "/", and
            ' otherwise the control keeps its default.
            TabControl1.SelectedIndex = 1
            Dim T() As String = PassTaskManagementDetails.Split(Chr(3))
            SavedRowList = T(1) 'rowlist w/in this project
            ' Substring needs a row list of at least two characters; a shorter value throws here,
            ' outside any Try.
            Label41.Text = T(1).Substring(1, T(1).Length - 2).Replace("/", ", ")
            PrjNo = CCInt(T(2))
            If Not String.IsNullOrEmpty(T(3)) And T(3) <> "/" Then
                ComboBox6.Text = T(3)
            End If
            If Not String.IsNullOrEmpty(T(4)) And T(4) <> "/" Then
                DateTimePicker5.Value = CCDate(T(4))
            End If
            If Not String.IsNullOrEmpty(T(5)) And T(5) <> "/" Then
                DateTimePicker6.Value = CCDate(T(5))
            End If
            If Not String.IsNullOrEmpty(T(6)) And T(6) <> "/" Then
                TextBox1.Text = T(6)
            End If
            If Not String.IsNullOrEmpty(T(7)) And T(7) <> "/" Then
                TextBox12.Text = T(7)
            End If
            If Not String.IsNullOrEmpty(T(8)) And T(8) <> "/" Then
                ComboBox7.Text = T(8).Replace("(", "").Replace(")", "")
            End If
            If Not String.IsNullOrEmpty(T(9)) And T(9) <> "/" Then
                TextBox13.Text = T(9)
            End If
        End If
        Startup = False
    End Sub

    Friend Sub ListDependencies()
        ' Both lists are cleared first, so an early exit below leaves them empty and no stale
        ' entries remain.
        ListBox5.Items.Clear()
        ListBox6.Items.Clear()
        'if editing the timeline
        If Not InEditForm Then Exit Sub
        'if there IS a project selected
        If Project(PCurrent).Timeline Is Nothing OrElse Project(PCurrent).Timeline.Length < 1 Then Exit Sub
        ' Only rows containing Chr(2) are parsed, and rows whose field 8 converts to 0 through
        ' CCInt are skipped. Each entry reads "ID.  field2:  field1".
        For mp = 0 To Project(PCurrent).Timeline.Length - 1
            If Not String.IsNullOrEmpty(Project(PCurrent).Timeline(mp)) Then
                If Project(PCurrent).Timeline(mp).Contains(Chr(2)) Then
                    Dim TimelineHR() As String = (Project(PCurrent).Timeline(mp) & "").Split(Chr(2))
                    If RowID <> TimelineHR(8) Then
                        If CCInt(TimelineHR(8)) <> 0 Then
                            ' ListBox5 and ListBox6 receive the same entries; they sit on the
                            ' timeline page and the task page respectively.
                            ListBox5.Items.Add(TimelineHR(8) & ".  " & TimelineHR(2) & ":  " & TimelineHR(1))
                            ListBox6.Items.Add(TimelineHR(8) & ".  " & TimelineHR(2) & ":  " & TimelineHR(1))
                        End If
                    End If
                End If
            End If
        Next
    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' With nothing selected, nothing moves; otherwise the selected user moves from available
        ' to assigned.
        If ListBox2.SelectedItem Is Nothing Then Exit Sub
        ListBox3.Items.Add(ListBox2.SelectedItem)
        ListBox2.Items.Remove(ListBox2.SelectedItem)
    End Sub

    ''' <summary>
    ''' Moves the selected assigned user back to the available list, the reverse of Button1.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If ListBox3.SelectedItem Is Nothing Then Exit Sub
        ListBox2.Items.Add(ListBox3.SelectedItem)
        ListBox3.Items.Remove(ListBox3.SelectedItem)
    End Sub

    Private Sub ListBox2_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListBox2.MouseDoubleClick
        ' A double-click reuses Button1's logic with the item just selected.
        Button1_Click(Nothing, Nothing)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Close()
    End Sub

    'ASSIGN THE TASK TAB 1
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If ComboBox3.SelectedItem Is Nothing Then
            MsgBox("Please select a task recipient before continuing.")
            Exit Sub
        End If
        ' VerifyDependencies returning True aborts the assignment.
        If VerifyDependencies(TextBox10) Then Exit Sub 'verify that the dependency vals are transformed into dates if any, otherwise the due date will not be checked for validity
        '**************************************************
        'ERROR HANDLER FOR FORMS IF DATES ARE UNPOPULATED
        '**************************************************
        Dim DaysFromNow As Double = 0
        Try
            ' Any failure leaves DaysFromNow at 0, which then counts as a date not in the future.
            DaysFromNow = CDbl(DateTimePicker1.Value.Subtract(NewNow).TotalDays)
        Catch ex As Exception
            ''do nothing
        End Try
        Dim ErrorMessage As String = ""
        Dim ConfirmMessage As String = ""
        ' Less than 0.01 of a day (about 14 minutes) ahead counts as past. With dependencies
        ' entered, this is only a confirmation, since re-dating will move the date anyway.
        If DaysFromNow < 0.01 Then
            If String.IsNullOrWhiteSpace(TextBox10.Text) Then
                ErrorMessage &= "The task completion date must be in the future." & CrLf
            Else
                ConfirmMessage &= "The task completion date is in the past.  The date will automatically change due to auto re-dating.  Do you want to change the date before proceeding?" & CrLf
            End If
        End If
        If CCDbl(TextBox14.Text) <= 0 Then ErrorMessage &= "Estimated hours required for the task was not entered." & CrLf
        If DateTimePicker4.Visible AndAlso DateTimePicker1.Value.Date.Subtract(DateTimePicker4.Value.Date).TotalDays < 0 Then ErrorMessage &= "The start date cannot be after the finish date." & CrLf
        ' Line breaks are removed before counting, so "ab", a line break and "cd" counts as 4
        ' characters and fails.
        If TextBox6.Text.Trim.Replace(CrLf, "").Length < 5 Then ErrorMessage &= "The task request must be at least 5 characters long." & CrLf
        ' All errors are collected and shown together, and nothing is assigned until every one is
        ' fixed.
        If Not String.IsNullOrEmpty(ErrorMessage) Then
            MsgBox("The following errors must be corrected before proceeding:" & CrLf & CrLf & ErrorMessage)
        Else
            If Not String.IsNullOrEmpty(ConfirmMessage) Then
                ' Answering Yes means the user wants to change the date first, so the assignment
                ' is skipped.
                If MsgBoxResult.Yes = MsgBox(ConfirmMessage, MsgBoxStyle.YesNo) Then Exit Sub
            End If
            AssignTaskTab1()
        End If

    End Sub

    Private Sub Form17_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Saved on every close, whether or not the close is then cancelled, and read back by the
        ' next Load.
        Form17Top = Top
        Form17Left = Left
        If ForceExit Then
            ' "UPDATE" is left in the shared string for the code that opened the form; the
            ' non-forced path clears it instead.
            PassTaskManagementDetails = "UPDATE"

            'SAVE CHANGES IF NOT AAP
            Dim tempPRJ As New ProjectType

            ' In edit mode the current project's timeline is re-dated and the editor grid is
            ' refreshed; otherwise the loaded project with a matching number is re-dated.
            If InEditForm Then
                Project(PCurrent).Timeline = RedateTimeline(Project(PCurrent).Timeline, "", Nothing)
                tempPRJ = Project(PCurrent)
                Form3.EditTimelineCleanup()
                Form3.CheckBox9_10_CheckedChanged(Nothing, Nothing) 'to re-activate the gridview
            Else
                'fetch the project by number
                If AProject IsNot Nothing AndAlso AProject.Length > 0 Then
                    For mp = 0 To AProject.Length - 1
                        If Not String.IsNullOrEmpty(AProject(mp).Number) Then
                            If AProject(mp).Number = PrjNo.ToString Then 'this is the right project
                                AProject(mp).Timeline = RedateTimeline(AProject(mp).Timeline, "", AProject(mp))
                                tempPRJ = AProject(mp)
                                Exit For
                            End If
                        End If
                    Next
                End If
            End If
            'process the changes and reset values
            'message if tempPrj.timeline value not changed
            If Not String.IsNullOrEmpty(TrackWhatChangedTLItem) Then
                ' If no project matched, tempPRJ stays a new ProjectType with no timeline, and the
                ' check below is skipped.
                If tempPRJ.Timeline IsNot Nothing AndAlso tempPRJ.Timeline.Length > 0 Then
                    Dim temp() As String = TrackWhatChangedTLItem.Split(Chr(2))
                    For mp = 0 To tempPRJ.Timeline.Length - 1
                        If Not String.IsNullOrEmpty(tempPRJ.Timeline(mp)) Then
                            If tempPRJ.Timeline(mp).Contains(Chr(2)) Then
                                Dim temp2() As String = tempPRJ.Timeline(mp).Split(Chr(2))
                                ' The row whose field 8 equals the first recorded part is compared
                                ' on fields 3 and 4; any difference means re-dating moved the
                                ' dates, and the user is told.
                                If temp2(8) = temp(0) Then
                                    If temp2(3) <> temp(1) Or temp2(4) <> temp(2) Then MsgBox("The start/end dates of this item could not be changed as entered due to a dependency overriding your request.")
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        Else
            PassTaskManagementDetails = ""
        End If
        ' Forced exits, tab 3 and the read-only view close without the confirmation prompt.
        If ForceExit Or TabControl1.SelectedIndex = 3 Or FreeExit Then Exit Sub
        ' ForceCancelWindow17 skips the prompt once and is then reset, so the next close prompts
        ' again.
        If ForceCancelWindow17 Then
            ForceCancelWindow17 = False
        Else
            ' Answering No cancels the close, and the form stays open with its edits.
            If MsgBoxResult.No = MsgBox("Are you sure you wish to cancel?", MsgBoxStyle.YesNo) Then e.Cancel = True
        End If
    End Sub

    Private Sub Form17_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' Runs only after a close that was not cancelled, clearing the shared timeline-edit flag
        ' before the form is disposed.
        InTimelineEdit = False
        Dispose()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Close()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' Returns to the new-assignment page, tab 0, which the hidden tab headers otherwise make
        ' unreachable.
        TabControl1.SelectedIndex = 0
    End Sub

End Class
