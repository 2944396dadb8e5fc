' Two button handlers run the form's meeting workflow. Button21_Click moves the current project
' into meeting-note entry and starts a log header in SavedMeetingLog. Button20_Click starts or
' ends a project meeting, and its own caption decides which. Starting shows Dialog6, reads
' MeetingPlan.dat into MeetingFilterList and opens Form4 as the meeting companion. It then scans
' the held, proposed and active project lists for the highest and lowest project numbers and picks
' the first category that has matching projects. Ending checks Form4's attendee and recipient
' lists, closes Form4 and restores the form.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Log header built by Button21_Click; it ends with CrLf so later text can be appended on new
    ''' lines.
    ''' </summary>
    Friend SavedMeetingLog As String
    ''' <summary>
    ''' True from when the start branch hides the form's controls until they are shown again, and
    ''' cleared once more at the end of Button20_Click.
    ''' </summary>
    Friend LoadingMeeting As Boolean
    ''' <summary>
    ''' Holds the first three lines of MeetingPlan.dat, each followed by "\". For example, lines a,
    ''' b and c give "a\b\c\". If the file is missing, the previous value is kept.
    ''' </summary>
    Friend MeetingFilterList As String
    ''' <summary>
    ''' True only while the start branch loads each category with all three tier boxes checked. It
    ''' is set back to False before the meeting plan's tier choices are applied.
    ''' </summary>
    Friend OverrideFilters As Boolean

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Button42 As System.Windows.Forms.Button
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents Button70 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Button61 As System.Windows.Forms.Button
    Friend WithEvents Button33 As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Button43 As System.Windows.Forms.Button

    ''' <summary>
    ''' Opens meeting-note entry for the selected project after several guards and a confirmation.
    ''' It then unlocks the note boxes and locks the project's own editors.
    ''' </summary>
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click

        ' A negative PCurrent means no project is selected, so nothing happens.
        If PCurrent < 0 Then Exit Sub

        ' RadioButton3 and RadioButton4 are treated here as the closed-project views.
        If RadioButton3.Checked = True Or RadioButton4.Checked = True Then
            MsgBox("This funciton is not permitted on closed projects.")
            Exit Sub
        End If

        If LimitedPermissions = True Then
            MsgBox("This function is not permitted at your permissions level.")
            Exit Sub
        End If

        If InMeeting = True Then
            MsgBox("You cannot edit meeting notes while a meeting is in progress.")
            Exit Sub
        End If

        Try
            If MsgBoxResult.No = MsgBox("This will start a project meeting right now.  If all attendees are ready, then please proceed.  Do you wish to proceed and start the meeting now?", MsgBoxStyle.YesNo, "Start Meeting") Then
                Exit Sub
            End If

            ' TimeNow's 12-hour time with a colon: 13:07 becomes "1:07 PM", 12:30 "12:30 PM" and 0:05 "12:05 AM".
            Dim ThisTime As String = TimeNow().Replace("_", ":")

            ' Month, day and year are written without zero padding and month first, for example
            ' month 3 and day 5 give "3/5/" followed by the year.
            SavedMeetingLog = UserName & " Started a project meeting on " & CStr(NewNow.Month) & "/" & CStr(NewNow.Day) & "/" & CStr(NewNow.Year) & " at " & ThisTime & "." & CrLf

            ' GroupBox2 and the two note boxes become editable, and the date pickers, combo box
            ' and list used to edit the project itself are disabled.
            GroupBox2.Enabled = True
            TextBox12.ReadOnly = False
            TextBox13.ReadOnly = False
            Button23.Enabled = True
            Button108.Enabled = True
            TextBox9.Enabled = False
            DateTimePicker1.Enabled = False
            DateTimePicker2.Enabled = False
            DateTimePicker3.Enabled = False
            ComboBox7.Enabled = False
            Button22.Enabled = False
            Button61.Enabled = False
            TextBox11.Enabled = False
            ListBox3.Enabled = False
            ' Notes start empty and no ListBox3 item stays selected, so the entry begins clean in
            ' TextBox10.
            TextBox12.Text = ""
            TextBox13.Text = ""
            TextBox10.Text = ""
            ListBox3.SelectedIndex = -1
            TextBox10.Focus()
            ' Button21 disables itself, so a repeat click cannot rebuild SavedMeetingLog while
            ' notes are open.
            Button21.Enabled = False
            Button33.Enabled = False
            EditMeeting = True

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Caption-driven toggle. A caption starting with "Start" runs the start branch, and any other
    ''' caption runs the end branch. Each branch rewrites the caption for the next click.
    ''' </summary>
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click

        ' A value of 1 means Form11's meeting selection list is still being edited from an earlier
        ' click.
        If MeetingDialogOptions = 1 Then
            MsgBox("Please finish editing the meeting selection list.")
            Exit Sub
        End If

        If Editing = True Then
            MsgBox("Please finish editing this project before starting or finishing a " & LCase(MeetingSpec.Interval) & " meeting.")
            Exit Sub
        End If

        If LoadBySSL = True Then
            MsgBox("This function is not available while remote.")
            Exit Sub
        End If

        ' From here on any runtime error is skipped and execution continues with the next
        ' statement.
        On Error Resume Next

        ' Only the first five characters are compared, case-insensitively. "End Weekly Meeting
        ' Now" gives "END W" and goes to the end branch.
        If UCase(Button20.Text.Substring(0, 5)) = "START" Then

            ' Dialog6 writes its choice to MeetingDialogOptions. 0 means cancel, 1 opens the
            ' selection-list editor and any other value continues. 3 is handled below.
            MeetingDialogOptions = 0
            Dialog6.ShowDialog()
            If MeetingDialogOptions = 0 Then Exit Sub
            If MeetingDialogOptions = 1 Then
                Form11.Show()
                Exit Sub
            End If

            ' Three ReadLine calls follow. If the file has fewer lines, the missing ones add only
            ' "\".
            If System.IO.File.Exists(PMPath & "\MeetingPlan.dat") Then
                Using objReader As New System.IO.StreamReader(PMPath & "\MeetingPlan.dat")
                    MeetingFilterList = objReader.ReadLine() & "\"
                    MeetingFilterList += objReader.ReadLine() & "\"
                    MeetingFilterList += objReader.ReadLine() & "\"
                End Using
            End If

            ' Cleared on each start; the end branch sets AllowedToEndMeeting True only after the
            ' user confirms.
            ShowHiddenProjectsInMeeting = False
            AllowedToEndMeeting = False

            Dim TempHalt As Integer
            Dim MeetingPrompt As String
            Me.Cursor = Cursors.WaitCursor
            ' The long Timer6 interval is used only while loading. It returns to 200 once the
            ' controls are shown again.
            Timer6.Interval = 50000
            ' Saved size is restored in the end branch, but only when the stored values are
            ' positive.
            OldWidth = Me.Width
            OldHeight = Me.Height
            RadioButton3.Enabled = False
            RadioButton4.Enabled = False
            Label62.Visible = True
            DataGridView1.Visible = False

            DataGridView1.Visible = False
            Label218.Visible = False
            TabControl1.Visible = False
            Label1.Visible = False
            Label3.Visible = False
            Button43.Visible = False
            CheckBox1.Visible = False
            CheckBox2.Visible = False
            CheckBox3.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton3.Visible = False
            RadioButton4.Visible = False
            RadioButton5.Visible = False
            Button27.Visible = False
            CheckBox7.Visible = False
            Label104.Visible = False
            Label105.Visible = False
            Button20.Visible = False
            Button42.Visible = False
            Button70.Visible = False
            Button1.Visible = False
            Label4.Visible = False
            Label2.Visible = False
            CheckBox6.Visible = False
            ' Button39's current visibility is kept so it can be restored exactly, rather than
            ' always shown.
            Dim NoEmail As Boolean = Button39.Visible
            Button39.Visible = False
            LoadingMeeting = True
            ' DoEvents repaints the form with only Label62 showing before the slow loading below.
            Application.DoEvents()

            InMeeting = True
            System.Threading.Thread.Sleep(800)
            ' Sentinel start values: any positive project number replaces them. If no positive
            ' number exists, LowestPN stays 999999999 and HighestPN stays 0.
            HighestPN = 0
            LowestPN = 999999999
            Form4.Show()

            ' After this caption change, the next click no longer starts with "START" and takes
            ' the end branch.
            Button20.Text = "End " & MeetingSpec.Interval & " Meeting Now"

            ' With RadioButton5 and all tiers checked, RadioButtonA_CheckedChanged loads the held
            ' list. Its count TotalH is shown on Form4 as "H" plus the count.
            OverrideFilters = True
            CheckBox1.Checked = True
            CheckBox2.Checked = True
            CheckBox3.Checked = True
            RadioButton5.Checked = True
            RadioButtonA_CheckedChanged(sender, e)

            Form4.Label6.Text = "H" & CStr(TotalH)
            If DataGridView1.Rows.Count > 0 Then
                ' The loop runs from 0 to TotalH inclusive. Numbers 105, 0 and 230 give HighestPN
                ' 230 and LowestPN 105, and 0 is skipped by the greater-than-zero test.
                For TempHalt = 0 To TotalH
                    Dim ThisPN As Integer

                    ThisPN = CCInt(Project(TempHalt).Number)

                    If ThisPN > HighestPN And ThisPN > 0 Then HighestPN = ThisPN
                    If ThisPN < LowestPN And ThisPN > 0 Then LowestPN = ThisPN

                Next TempHalt
            End If


            ' The same scan is run for proposed (RadioButton2, "P") and then active (RadioButton1,
            ' "A"). The active list is loaded last and stays in place for the filtering below.
            RadioButton2.Checked = True
            RadioButtonA_CheckedChanged(sender, e)
            Form4.Label5.Text = "P" & CStr(TotalP)
            If DataGridView1.Rows.Count > 0 Then
                For TempHalt = 0 To TotalP
                    Dim ThisPN As Integer

                    ThisPN = CCInt(Project(TempHalt).Number)

                    If ThisPN > HighestPN And ThisPN > 0 Then HighestPN = ThisPN
                    If ThisPN < LowestPN And ThisPN > 0 Then LowestPN = ThisPN

                Next TempHalt
            End If


            RadioButton1.Checked = True
            RadioButtonA_CheckedChanged(sender, e)
            Form4.Label4.Text = "A" & CStr(TotalA)
            If DataGridView1.Rows.Count > 0 Then
                For TempHalt = 0 To TotalA
                    Dim ThisPN As Integer

                    ThisPN = CCInt(Project(TempHalt).Number)

                    If ThisPN > HighestPN And ThisPN > 0 Then HighestPN = ThisPN
                    If ThisPN < LowestPN And ThisPN > 0 Then LowestPN = ThisPN

                Next TempHalt
            End If


            OverrideFilters = False
            Dim WillBeShowing As String = ""
            ' Only option 3 applies the plan's active-tier flags AT1 to AT3. Any other option
            ' checks all three tiers.
            If MeetingDialogOptions = 3 Then ' Fresh meeting with "All" selected
                If MeetingSpec.AT1 = True Then
                    CheckBox1.Checked = True
                    WillBeShowing = "1 "
                Else
                    CheckBox1.Checked = False
                End If
                If MeetingSpec.AT2 = True Then
                    CheckBox2.Checked = True
                    ' Each checked tier overwrites WillBeShowing instead of adding to it. With AT1
                    ' and AT3 set, the prompt names only tier 3.
                    WillBeShowing = "2 "
                Else
                    CheckBox2.Checked = False
                End If
                If MeetingSpec.AT3 = True Then
                    CheckBox3.Checked = True
                    WillBeShowing = "3 "
                Else
                    CheckBox3.Checked = False
                End If
            Else
                CheckBox1.Checked = True
                CheckBox2.Checked = True
                CheckBox3.Checked = True
                WillBeShowing = "3 "
            End If
            ' Re-applies the tier boxes to the loaded category. The grid then shows only matching
            ' projects, and PCurrent is echoed on Form4.
            CheckBoxA_CheckedChanged(sender, e)
            Form4.Label7.Text = PCurrent.ToString

            ' If active projects remain, the first row is selected and the prompt names
            ' Project(PCurrent). Otherwise the code falls back to proposed projects and then to
            ' held ones.
            If DataGridView1.Rows.Count > 0 Then
                DataGridView1.Rows(0).Selected = True
                MeetingPrompt = "The meeting will start with Active Tier " & WillBeShowing & "Projects, with Project " & Project(PCurrent).Number & " first."
            Else
                If Not String.IsNullOrEmpty(WillBeShowing) Then
                    WillBeShowing = "There are no active Tier " & WillBeShowing & "projects.  "
                Else
                    WillBeShowing = "Active projects are not selected for this meeting.  "
                End If

                ' The proposed and held fallbacks always use the plan's PT and HT flags, whatever
                ' option Dialog6 returned.
                RadioButton2.Checked = True

                Dim ThisMeetingTier2 As String = ""
                If MeetingSpec.PT1 = True Then
                    CheckBox1.Checked = True
                    ThisMeetingTier2 = "1 "
                Else
                    CheckBox1.Checked = False
                End If
                If MeetingSpec.PT2 = True Then
                    CheckBox2.Checked = True
                    ThisMeetingTier2 = "2 "
                Else
                    CheckBox2.Checked = False
                End If
                If MeetingSpec.PT3 = True Then
                    CheckBox3.Checked = True
                    ThisMeetingTier2 = "3 "
                Else
                    CheckBox3.Checked = False
                End If
                CheckBoxA_CheckedChanged(sender, e)
                Form4.Label7.Text = PCurrent.ToString

                If DataGridView1.Rows.Count > 0 Then
                    DataGridView1.Rows(0).Selected = True
                    MeetingPrompt = WillBeShowing & "The meeting will start with Proposed Tier " & ThisMeetingTier2 & "Projects, with Project " & Project(PCurrent).Number & " first."
                Else
                    If Not String.IsNullOrEmpty(ThisMeetingTier2) Then
                        ThisMeetingTier2 = "There are no proposed Tier " & ThisMeetingTier2 & "projects.  "
                    Else
                        ThisMeetingTier2 = "Proposed projects are not selected for this meeting.  "
                    End If
                    RadioButton5.Checked = True

                    Dim ThisMeetingTier3 As String = ""
                    If MeetingSpec.HT1 = True Then
                        CheckBox1.Checked = True
                        ThisMeetingTier3 = "1 "
                    Else
                        CheckBox1.Checked = False
                    End If
                    If MeetingSpec.HT2 = True Then
                        CheckBox2.Checked = True
                        ThisMeetingTier3 = "2 "
                    Else
                        CheckBox2.Checked = False
                    End If
                    If MeetingSpec.HT3 = True Then
                        CheckBox3.Checked = True
                        ThisMeetingTier3 = "3 "
                    Else
                        CheckBox3.Checked = False
                    End If
                    CheckBoxA_CheckedChanged(sender, e)
                    Form4.Label7.Text = PCurrent.ToString

                    If DataGridView1.Rows.Count > 0 Then
                        DataGridView1.Rows(0).Selected = True
                        MeetingPrompt = WillBeShowing & "The meeting will start with Held Tier " & ThisMeetingTier3 & "Projects, with Project " & Project(PCurrent).Number & " first."
                    Else
                        If Not String.IsNullOrEmpty(ThisMeetingTier3) Then
                            ThisMeetingTier3 = "There are no held Tier " & ThisMeetingTier3 & "projects.  "
                        Else
                            ThisMeetingTier3 = "Held projects are not selected for this meeting.  "
                        End If
                        ' All three categories are empty here, so the prompt joins the three
                        ' reasons and asks for a manual choice.
                        MeetingPrompt = WillBeShowing & ThisMeetingTier2 & ThisMeetingTier3 & "Please manually select the projects you wish to discuss."
                    End If
                End If
            End If


            ' Loading is finished, so Timer6 returns to its short interval and the hidden controls
            ' are shown again.
            Timer6.Interval = 200
            Label62.Visible = False

            DataGridView1.Visible = True

            TabControl1.Visible = True
            Label1.Visible = True
            Label2.Visible = True
            Label3.Visible = True
            Label4.Visible = True
            CheckBox1.Visible = True
            CheckBox2.Visible = True
            CheckBox3.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
            RadioButton3.Visible = True
            RadioButton4.Visible = True
            RadioButton5.Visible = True
            Button27.Visible = True
            CheckBox7.Visible = True
            Label104.Visible = True
            Label105.Visible = True
            Button20.Visible = True
            Button42.Visible = True
            Button70.Visible = True
            Button1.Visible = True
            Label4.Visible = True
            Label2.Visible = True
            CheckBox6.Visible = True
            Button39.Visible = NoEmail
            RichTextBox1.Visible = True
            Button43.Visible = True
            Me.Cursor = Cursors.Default
            LoadingMeeting = False
            Form4.Label7.Text = "OK"
            ' Form4.Timer4 is enabled only after the user dismisses the prompt.
            MsgBox(MeetingPrompt)
            Form4.Timer4.Enabled = True

        Else
            'End Meeting
            If Form4.CheckBox1.Checked = False Then
                ' When email is off in Form4, the user must confirm. If action items are assigned,
                ' notes are still sent to all recipients.
                If MsgBox("Emailing notes is disabled.  If action items are assigned, then this setting will be overridden and notes will be sent out to all recipients.  Do you wish to continue?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            End If

            ' Ending needs at least one attendee in Form4.ListBox2. Otherwise Form4's Button3 and
            ' Button5 are clicked according to their captions, and focus moves to Form4.ListBox1
            ' for entry.
            If Form4.ListBox2.Items.Count < 1 Then
                MsgBox("You have not yet entered any attendees for this meeting.  Please enter the USERID or email address of each attendee before ending the meeting.")
                If Form4.Button3.Text = "Attendees" Then
                    Form4.Button3_Click(sender, e)
                End If
                If Form4.Button3.Text = "Attendees <<<" Then
                    Form4.Button3_Click(sender, e)
                End If
                If Form4.Button5.Text = "Notified   >>>" Then
                    Form4.Button5_Click(sender, e)
                End If
                Form4.ListBox1.Focus()
                Exit Sub
            End If

            ' The extra-recipient check runs only when email is on. Answering No here lets the
            ' meeting end with no extra recipients.
            If Form4.ListBox3.Items.Count < 1 And Form4.CheckBox1.Checked = True Then
                If MsgBoxResult.Yes = MsgBox("You have not entered any additional meeting notes recipients.  Do you wish to add recipients now?", MsgBoxStyle.YesNo, "Send Meeting Notes") Then
                    If Form4.Button3.Text = "Attendees" Then
                        Form4.Button3_Click(sender, e)
                    End If
                    If Form4.Button3.Text = "Attendees <<<" Then
                        Form4.Button3_Click(sender, e)
                    End If
                    If Form4.Button5.Text = "Attendees <<<" Then
                        Form4.Button5_Click(sender, e)
                    End If
                    Form4.ListBox1.Focus()
                    Exit Sub
                End If
            End If

            If MsgBoxResult.No = MsgBox("This will end the meeting and log all notes.  Do you wish to end the meeting now?", MsgBoxStyle.YesNo, "End Meeting") Then
                Exit Sub
            End If

            ' Set before Form4.Close(), after every check and the final confirmation have passed.
            AllowedToEndMeeting = True
            Timer6.Interval = 200
            Me.Cursor = Cursors.WaitCursor
            InMeeting = False
            RadioButton3.Enabled = True
            RadioButton4.Enabled = True
            ' Restoring the "Start" caption sends the next click back to the start branch.
            Button20.Text = "Start " & MeetingSpec.Interval & " Meeting Now"
            Form4.Close()
            MeetingDialogOptions = 0
            Application.DoEvents()

            If OldWidth > 0 Then Me.Width = OldWidth
            If OldHeight > 0 Then Me.Height = OldHeight
            Application.DoEvents()
            RadioButton1.Checked = True

            ' Waits, while still processing messages, until Form4 is actually hidden before the
            ' form reloads its project list.
            Do Until Form4.Visible = False
                System.Threading.Thread.Sleep(1)
                Application.DoEvents()
            Loop

            ' A further pause of about one second, 100 steps of 10 ms, with messages processed at
            ' each step.
            For X As Integer = 1 To 100
                System.Threading.Thread.Sleep(10)
                Application.DoEvents()
            Next X

            Me.Cursor = Cursors.Default
            ' With RadioButton1 checked above, this reloads the active-project view after the
            ' meeting.
            RadioButtonA_CheckedChanged(sender, e)
            Application.DoEvents()

        End If

        ' Reached by both branches when they finish without exiting early. The end branch relies
        ' on it, since only the start branch clears LoadingMeeting earlier.
        LoadingMeeting = False

    End Sub

End Class
