' Tests for Form3, the View/Edit workspace, and the forms and dialogs it opens, run against the
' single program and server that the "Program" collection shares. Each test submits its own
' projects, opens the workspace and drives controls inside UI.Run. OnDialog handlers are armed
' before the click that raises a dialog, and Act is given the message-box answers the work will
' need. Results are read back from the server's stored projects, the written mail and appointment
' files, and UI.Messages. Each Finally closes the workspace and restores any shared flag, setting
' or user name it changed, because later tests run in the same program.
Imports System.Drawing
Imports System.IO
Imports PrivoLia.My

Namespace Workspace
''' <summary>Form3 (View/Edit) and what it opens: Form4, Form8, Form11, Form12, Dialog1/2/4/5/6/7/8/10.</summary>
<Collection("Program")>
Public Class ProjectWorkspaceTests
    ''' <summary>
    ''' The fixture is kept for its Temp folder, where tests write the source files they attach or
    ''' pick as a scope of work.
    ''' </summary>
    Private ReadOnly Program As ProgramFixture

    ''' <summary>
    ''' xUnit passes in the collection's single fixture. The constructor copies its data folder into
    ''' the shared Data value, so paths the tests build point at the running server's folder.
    ''' </summary>
    Public Sub New(Program As ProgramFixture)
        Me.Program = Program
        Data = Program.Data
    End Sub

    ''' <summary>Writes the notes and clicks, answering the confirmation Yes (and Dialog5 with Recipient).</summary>
    Private Shared Sub Decide(B As Func(Of Button), Notes As String, Optional Recipient As String = Nothing)
        ' The recipient is registered before Act starts, because the click inside Act is what
        ' opens the recipient dialog.
        If Recipient IsNot Nothing Then AddRecipient(Recipient)
        ' "Yes" is the single answer, given to the confirmation that the status button raises once
        ' the notes are filled in.
        Act("Yes", Sub()
                       F3.TextBox1.Text = Notes
                       Click(B())
                   End Sub)
    End Sub

    ''' <summary>
    ''' Builds month/day/year without zero padding, to match the stored reminder dates and log text.
    ''' For example, month 7 and day 4 give "7/4/" followed by the four-digit year.
    ''' </summary>
    Private Shared Function MDY(Day As Date) As String
        Return Day.Month & "/" & Day.Day & "/" & Day.Year
    End Function

    ' Lists and tiers choose what is listed; a selected row loads, its summary styled; go to a project by number (TextBox125 and
    ' Go or Enter), one no list holds refused; window size kept.
    <Fact>
    Public Sub ListsTiersSelectionGoToAndWindowSize()
        ' P is tier 1 and Q is tier 3, so the tier checkbox can be shown to split them. Width is
        ' filled on the UI thread and compared after Form3 closes and reopens.
        Dim P As String = SubmitProject("Lists pump", 1), Q As String = SubmitProject("Lists gauge", 3), Width As Integer
        OpenWorkspace()
        Try
            ' List 2 is the Pending list, where both submitted projects wait.
            ShowProject(2, P)
            UI.Run(Sub()
                       ' With CheckBox3 cleared, the tier 3 project must drop out of the list
                       ' while P stays. Checking it again brings Q back, so it can be selected.
                       F3.CheckBox3.Checked = False
                       Assert.True(Listed.Contains(P) And Not Listed.Contains(Q))
                       F3.CheckBox3.Checked = True
                       ' Setting CurrentCell is how a row is chosen here. Listed.IndexOf is used
                       ' as the grid row index, so Listed must hold the grid's rows in their shown
                       ' order.
                       F3.DataGridView1.CurrentCell = F3.DataGridView1.Rows(Listed.IndexOf(Q)).Cells(0)
                   End Sub)
            WaitShown(Q)
            UI.Run(Sub()
                       Assert.Equal("Project " & Q & " - Tier 3", F3.Label1.Text)
                       Assert.Contains("Lists gauge", F3.RichTextBox1.Text)
                       ' The summary is stored with H1, BB and II tags. These must become fonts
                       ' and not stay as text, and the loop below checks each heading's style and
                       ' size against Form3's fonts.
                       Assert.DoesNotMatch("</?(H1|BB|II)>", F3.RichTextBox1.Text)
                       For Each Span In {("Summary of Project " & Q, F3.myFont), ("Project Overview Section:", F3.myFont3), ("Description of Lists gauge", F3.myFont2)}
                           F3.RichTextBox1.Select(F3.RichTextBox1.Text.IndexOf(Span.Item1), Span.Item1.Length)
                           Assert.Equal(Span.Item2.Style & " " & Span.Item2.Size, F3.RichTextBox1.SelectionFont.Style & " " & F3.RichTextBox1.SelectionFont.Size)
                       Next
                       Assert.Equal("Description of Lists gauge", F3.Editor1.BodyText)
                       Assert.Contains("ROOT submitted this project", F3.TextBox6.Text)
                       F3.RadioButton1.PerformClick()
                       F3.TextBox125.Text = P
                       Click(F3.Button2)
                   End Sub)
            WaitShown(P)
            UI.Run(Sub()
                       Assert.True(F3.RadioButton2.Checked)
                       ' No list holds project 99999. A carriage-return KeyPress stands in for
                       ' Enter and must give the refusal message instead of a load.
                       F3.TextBox125.Text = "99999"
                       Raise(F3.TextBox125, "OnKeyPress", New KeyPressEventArgs(ControlChars.Cr))
                   End Sub)
            ' The refusal can be shown after UI.Run returns, so the test waits for it instead of
            ' reading the last message at once.
            Assert.True(UI.WaitFor(Function() UI.Messages.Any(Function(T) T.Contains("Unable to go to Project 99999."))))
            UI.Run(Sub()
                       ' Growing by 37 pixels makes the width differ from the form's default, so a
                       ' width restored on reopen must come from the saved Width3 setting.
                       F3.Width += 37
                       Width = F3.Width
                   End Sub)
        Finally
            ' Closing in Finally keeps a failed assertion from leaving Form3 open for the next
            ' test in the shared program. The close is also what writes Width3, checked just
            ' after.
            CloseWorkspace()
        End Try
        Assert.Equal(CStr(Width), GetSetting("PrivoLia", "Default Settings", "Width3", ""))
        OpenWorkspace()
        UI.Run(Sub() Assert.Equal(Width, F3.Width))
        CloseWorkspace()
    End Sub

    ' Form8's Apply filters the list, Save Permanent also saves it locally, Cancel keeps it, Clear empties it.
    <Fact>
    Public Sub FilterAppliesSavesCancelsAndClears()
        Dim R As String = SubmitProject("Filter zinc", 1), S As String = SubmitProject("Filter tin", 1)
        ' Filter arms a Form8 handler and then clicks Button27, which opens Form8. A Title of
        ' Nothing presses Button4 to clear the criteria instead of typing a title, and B picks the
        ' closing button.
        Dim Filter = Sub(Title As String, B As Func(Of Form8, Button))
                         OnDialog(Sub(F)
                                      If Title Is Nothing Then DirectCast(F, Form8).Button4.PerformClick() Else DirectCast(F, Form8).TextBox1.Text = Title
                                      B(F).PerformClick()
                                  End Sub)
                         UI.Run(Sub() Click(F3.Button27))
                     End Sub
        OpenWorkspace()
        Try
            ShowProject(2, R)
            ' Button2 applies the filter for this session only. While a filter is applied,
            ' Button27 takes the same back colour as Button20.
            Filter("zinc", Function(F) F.Button2)
            UI.Run(Sub() Assert.True(Listed.Contains(R) And Not Listed.Contains(S) And F3.Button27.BackColor = F3.Button20.BackColor))
            ' Button1 is Save Permanent, so the title also lands in the local FilterTitle setting.
            Filter("tin", Function(F) F.Button1)
            Assert.Equal("tin", GetSetting("PrivoLia", "Default Settings", "FilterTitle", ""))
            ' Button3 cancels, so the typed "zinc" is dropped and the list stays filtered on
            ' "tin".
            Filter("zinc", Function(F) F.Button3)
            UI.Run(Sub() Assert.True(Module1.Filter.Title = "tin" And Listed.Contains(S) And Not Listed.Contains(R)))
        Finally
            Filter(Nothing, Function(F) F.Button1)
            UI.Run(Sub() Assert.True(Listed.Contains(R) And Listed.Contains(S)))
            CloseWorkspace()
        End Try
        Assert.Equal("False", GetSetting("PrivoLia", "Default Settings", "FilterByTitle", ""))
    End Sub

    ' Approve (tier 3 with no attachments yet: its scope of work added in Dialog7), hold (Dialog2), change the
    ' reminder, resume, complete, reactivate, return to Pending, reject.
    <Fact>
    Public Sub StatusWorkflowMovesTheProjectAndMailsTheTeam()
        ' A is tier 3 and needs the scope-of-work step on approval; B is tier 2 and is only
        ' rejected at the end. User holds the name restored in Finally.
        Dim A As String = SubmitProject("Workflow pump", 3), B As String = SubmitProject("Workflow valve", 2), User As String = UserName
        Dim Scope As String = Path.Combine(Program.Temp, "scope.txt"), Listed As Integer = -1
        File.WriteAllText(Scope, "scope of the pump")
        Dim Day1 As Date = Today.AddDays(20), Day2 As Date = Today.AddDays(27)
        ' Reminder answers Dialog2: it checks the date picker, sets the reminder day, presses OK
        ' and then queues a recipient for the mail that follows.
        Dim Reminder = Sub(Day As Date)
                           OnDialog(Sub(F)
                                        Dim D As Dialog2 = F
                                        D.DateTimePicker1.Checked = True
                                        D.DateTimePicker1.Value = Day
                                        D.Button1.PerformClick()
                                        AddRecipient("KIM")
                                    End Sub)
                       End Sub
        UI.Run(Sub() UserName = "DEVUSER") ' the only user shown Button122/123
        Try
            OpenWorkspace()
            ShowProject(2, A)
            ' Approval needs a saved validation plan. Button51 opens it for editing, TextBox108
            ' holds it and Button52 saves it, with one Yes answered.
            Act("Yes", Sub()
                           Click(F3.Button51)
                           F3.TextBox108.Text = "Customer approves the samples"
                           Click(F3.Button52)
                       End Sub)
            ' During approval of this tier 3 project with no attachments, Dialog7 opens with an
            ' empty ListBox3. The handler records that count, adds the scope file under a new
            ' folder through Button5, names a reviewer with Button3 and confirms with Button4.
            OnDialog(Sub(F)
                         Dim D As Dialog7 = F
                         Listed = D.ListBox3.Items.Count
                         ' This inner handler must be armed before Button5 is pressed, so that it
                         ' catches the folder-name box that Button5 opens, and not Dialog7 itself.
                         OnDialog(Sub(Box) ' Button5's folder name
                                      PickFile(Scope)
                                      Box.Controls.OfType(Of TextBox).Single.Text = "Statement of Work"
                                      Box.Controls.OfType(Of Button).First(Function(C) C.Text = "OK").PerformClick()
                                  End Sub)
                         D.Button5.PerformClick()
                         D.TextBox2.Text = "KIM"
                         D.Button3.PerformClick()
                         AddRecipient("JANE")
                         D.Button4.PerformClick()
                     End Sub)
            ' The two Yes answers cover the confirmations raised by Button3, the approve button.
            Act("Yes,Yes", Sub()
                               F3.TextBox1.Text = "Go ahead"
                               Click(F3.Button3)
                           End Sub)
            Assert.Equal(0, Listed)
            ' Approval moves the project's file out of the Pending store, and the asserts below
            ' read it from Active.
            Assert.False(File.Exists(ServerFile("Pending", A)))
            With Saved("Active", A)
                ' Only the file name of the scope document is stored, not its folder or path.
                Assert.Equal({"DEVUSER", "scope.txt", "KIM"}, {.ApprovedToProceedBy, .ExternalScopeOfWorkDocument, .ExternalScopeOfWorkReviewers})
            End With
            Assert.Contains("To: JANE@", Mail("Notice of Project " & A & " Approval"))
            ReloadLists()
            ShowProject(1, A)
            ' The reminder handler is armed first because the hold button opens Dialog2. Decide
            ' then types the notes that become the hold reason.
            Reminder(Day1)
            Decide(Function() F3.Button7, "Budget freeze")
            Assert.Equal({"Budget freeze", MDY(Day1)}, {Saved("Hold", A).HoldReason, Saved("Hold", A).HoldReminderDate})
            Assert.Contains("placed on hold by DEVUSER on " & MDY(Today) & " for reason Budget freeze", Saved("Hold", A).Log)
            Assert.Contains("To: KIM@", Mail("Notice of Project " & A & " Hold"))
            Assert.Contains("placed on hold by DEVUSER on " & MDY(Today) & " with notes", Mail("Notice of Project " & A & " Hold"))
            ReloadLists()
            ShowProject(5, A)
            Reminder(Day2)
            UI.Run(Sub() Click(F3.Button7))
            Assert.Equal(MDY(Day2), Saved("Hold", A).HoldReminderDate)
            ' Button8 resumes the project; the cleared HoldDate shows it has left the hold state.
            Decide(Function() F3.Button8, "Funds back", "LEE")
            Assert.Equal("", Saved("Active", A).HoldDate)
            Assert.Contains("Release From Hold", Mail("To: LEE@"))
            ' Completing needs the validation results saved and marked complete (Button50, 48, 49).
            ReloadLists()
            ShowProject(1, A)
            ' Completion needs validation results. Button50 opens them for editing, Button48 saves
            ' and Button49 marks them complete, with two Yes answers.
            Act("Yes,Yes", Sub()
                               Click(F3.Button50)
                               F3.TextBox109.Text = "Samples approved"
                               Click(F3.Button48)
                               Click(F3.Button49)
                           End Sub)
            ' Button9 completes the project and records the user as FinishBy.
            Decide(Function() F3.Button9, "All done", "MAX")
            Assert.Equal("DEVUSER", Saved("Completed", A).FinishBy)
            Assert.Contains("Completion/Closure", Mail("To: MAX@"))
            ReloadLists()
            ' List 4 is Completed. Button123, shown only to the special user set above,
            ' reactivates the project and clears its Finish date.
            ShowProject(4, A)
            Act("Yes", Sub() Click(F3.Button123))
            Assert.Equal("", Saved("Active", A).Finish)
            ReloadLists()
            ShowProject(1, A)
            ' Button122 returns the active project to the Pending store.
            Act("Yes", Sub() Click(F3.Button122))
            Assert.True(File.Exists(ServerFile("Pending", A)))
            ShowProject(2, B)
            ' Button4 rejects the tier 2 project, and the notes typed by Decide become its
            ' rejection reason.
            Decide(Function() F3.Button4, "Not feasible", "ZOE")
            Assert.Equal("Not feasible", Saved("Rejected", B).RejectedReason)
            Assert.Contains("Rejection/Cancellation", Mail("To: ZOE@"))
        Finally
            CloseWorkspace()
            UI.Run(Sub() UserName = User)
        End Try
    End Sub

    ' Meetings held (Button21/23), cancelled (108), edited (33); invitations to the team member clicked (ListBox4) sent (22) after
    ' free/busy (61, Dialog1, Dialog10) or straight away, kept as scheduled meetings that 33 starts; the panel's buttons in reach at any size.
    <Fact>
    Public Sub ProjectMeetingsAreHeldEditedAndScheduled()
        ' Meetings are set three days ahead, so the scheduled times are in the future whenever the
        ' test runs.
        Dim M As String = SubmitProject("Meeting press", 1), Day As Date = Today.AddDays(3)
        ' The fixture points PRIVOLIA_OUTBOX at an "outlook" folder beside the data folder, so the
        ' parent of Data leads to the same place.
        Dim Outlook As String = Path.Combine(Path.GetDirectoryName(Data), "outlook")
        ' Appointments from every test share the folder. Filtering on this meeting's subject keeps
        ' only the ones this test sent.
        Dim Invites = Function() Directory.GetFiles(Outlook, "Appointment-*.txt").Select(AddressOf File.ReadAllText).Where(Function(T) T.Contains("Subject: Review " & M)).ToList
        ' Schedule fills the meeting fields, clicks the first ListBox4 member twice, checks that
        ' the name is in TextBox9 once, then asks free/busy with Button61 (answered by Answer in
        ' Dialog10) and sends with Button22.
        Dim Schedule = Sub(Answer As Action(Of Dialog10))
                           OnDialog(Sub(F) Answer(F))
                           UI.Run(Sub()
                                      F3.TextBox10.Text = "Review " & M
                                      F3.TextBox9.Text = ""
                                      F3.ListBox4.SelectedIndex = 0
                                      Raise(F3.ListBox4, "OnClick", EventArgs.Empty)
                                      Raise(F3.ListBox4, "OnClick", EventArgs.Empty)
                                      Assert.Equal("JANE" & M, F3.TextBox9.Text)
                                      F3.ComboBox7.Text = "Room 1"
                                      F3.DateTimePicker1.Value = Day
                                      F3.DateTimePicker2.Value = Day.AddHours(10)
                                      F3.DateTimePicker3.Value = Day.AddHours(11)
                                      Click(F3.Button61)
                                      Click(F3.Button22)
                                  End Sub)
                       End Sub
        ' Walks each button up to TabPage5, checking that it lies inside its parent's client area
        ' and that the parent's child at the button's centre is the button itself, so no sibling
        ' covers it.
        Dim InReach = Sub() ' each button inside its parents and in front at its centre
                          For Each B As Button In {F3.Button21, F3.Button33, F3.Button23, F3.Button108, F3.Button61, F3.Button22}
                              Dim C As Control = B
                              Assert.True(Shown(B), B.Name & " is not shown")
                              Do Until C Is F3.TabPage5
                                  Assert.True(C.Parent.ClientRectangle.Contains(C.Bounds) AndAlso C.Parent.GetChildAtPoint(C.Location + New Size(C.Width \ 2, C.Height \ 2)) Is C, B.Name & " is hidden")
                                  C = C.Parent
                              Loop
                          Next
                      End Sub
        ' Clearing Width3 stops a width saved by another test from changing the layout under
        ' check.
        UI.Run(Sub() SaveSetting("PrivoLia", "Default Settings", "Width3", "")) ' Form3 opens at its default size
        OpenWorkspace()
        Try
            ShowProject(2, M)
            ' The panel is checked at the default size and again after growing by 200 by 150. The
            ' second UI.Run shrinks the form back afterwards.
            UI.Run(Sub()
                       InReach()
                       F3.Width += 200
                       F3.Height += 150
                   End Sub)
            UI.Run(Sub()
                       InReach()
                       F3.Width -= 200
                       F3.Height -= 150
                   End Sub)
            ' Assigning this test's member as engineer makes the name appear first in ListBox4,
            ' which Schedule relies on.
            Act("OK", Sub()
                          F3.ComboBox1.Text = "JANE" & M
                          Click(F3.Button12)
                      End Sub)
            ' Button21 starts a meeting entry and Button23 saves it, storing it as meeting 1 with
            ' its subject, attendees and notes.
            Act("Yes,Yes", Sub()
                               Click(F3.Button21)
                               F3.TextBox10.Text = "Kickoff"
                               F3.TextBox13.Text = "JANE"
                               F3.TextBox12.Text = "Agreed scope"
                               Click(F3.Button23)
                           End Sub)
            WaitShown(M)
            With Saved("Pending", M)
                Assert.Equal({"1", "Kickoff", "JANE", "Agreed scope"}, {CStr(.MeetingTotal), .MeetingSubjects(0), .MeetingAttendees(0), .MeetingNotes(0)})
            End With
            Act("Yes,Yes", Sub()
                               Click(F3.Button21)
                               F3.TextBox12.Text = "Dropped"
                               Click(F3.Button108)
                               Assert.True(Not F3.EditMeeting And F3.Button21.Enabled)
                               F3.ListBox3.SelectedIndex = 0
                               Click(F3.Button33)
                               Assert.Equal("Agreed scope", F3.TextBox12.Text)
                               F3.TextBox12.Text = "Agreed dates"
                           End Sub)
            Act("Yes", Sub() Click(F3.Button23))
            WaitShown(M)
            Assert.Equal({"1", "Agreed dates"}, {CStr(Saved("Pending", M).MeetingTotal), Saved("Pending", M).MeetingNotes(0)})

            ' Dialog1 is shown while free/busy is looked up. Its text is captured in the Shown
            ' handler, because the dialog is gone by the time Schedule returns.
            Dim Wait As String = "", Invitee As Object = Nothing, Slot As Color
            UI.Run(Sub() AddHandler MyProject.Forms.Dialog1.Shown, Sub(S, E) Wait = DirectCast(S, Dialog1).TextBox1.Text)
            ' The first invitee listed in Dialog10 must be the clicked member. Button2 goes on to
            ' send, and the send is kept as meeting 2 with the planned day and empty notes.
            Schedule(Sub(D)
                         Invitee = D.DataGridView1.Rows(0).Cells(0).Value
                         D.Button2.PerformClick()
                     End Sub)
            Assert.Contains("availability information", Wait)
            Assert.Equal("JANE" & M, Invitee)
            Assert.Contains("Start: " & Day.AddHours(10).ToString("yyyy-MM-dd'T'HH:mm"), Invites().Single)
            Assert.Contains("Meeting successfully scheduled.", UI.Messages.Last)
            With Saved("Pending", M)
                Assert.Equal({"2", MDY(Day), "Review " & M, "JANE" & M, ""}, {CStr(.MeetingTotal), .MeetingDates(1), .MeetingSubjects(1), .MeetingAttendees(1), .MeetingNotes(1)})
            End With
            Act("Yes,Yes", Sub()
                               Assert.EndsWith("(scheduled)", CStr(F3.ListBox3.Items(1)))
                               F3.ListBox3.SelectedIndex = 1
                               Click(F3.Button33)
                               Assert.Equal("JANE" & M, F3.TextBox13.Text)
                               F3.TextBox12.Text = "Dates agreed"
                               Click(F3.Button23)
                           End Sub)
            WaitShown(M)
            Assert.Equal({"2", MDY(Today), "Dates agreed"}, {CStr(Saved("Pending", M).MeetingTotal), Saved("Pending", M).MeetingDates(1), Saved("Pending", M).MeetingNotes(1)})
            ' Scheduling the same 10 to 11 slot again shows the S20 cell in red. The send is
            ' refused, so only the first appointment file exists.
            Schedule(Sub(D)
                         Slot = D.DataGridView1.Rows(0).Cells(D.DataGridView1.Columns("S20").Index).Style.BackColor
                         D.Button2.PerformClick()
                     End Sub)
            Assert.Equal(Color.Red, Slot)
            Assert.Contains("Appointment could not be sent", UI.Messages.Last)
            Assert.Single(Invites())
            ' An end before the start is refused with a message. The second attempt, for 14 to 15,
            ' goes out to two comma-separated attendees, and the appointment joins them with "; ".
            UI.Run(Sub()
                       F3.DateTimePicker2.Value = Day.AddHours(15)
                       F3.DateTimePicker3.Value = Day.AddHours(14)
                       Click(F3.Button22)
                       Assert.Contains("The meeting cannot end before it begins.", UI.Messages.Last)
                       F3.DateTimePicker2.Value = Day.AddHours(14)
                       F3.DateTimePicker3.Value = Day.AddHours(15)
                       F3.TextBox9.Text = "JANE" & M & ",KIM"
                       Click(F3.Button22)
                   End Sub)
            Assert.Equal(2, Invites().Count)
            Assert.Equal(3, Saved("Pending", M).MeetingTotal)
            Assert.Contains(Invites(), Function(T) T.Contains("Start: " & Day.AddHours(14).ToString("yyyy-MM-dd'T'HH:mm")) AndAlso T.Contains("To: JANE" & M & "; KIM" & vbCrLf))
        Finally
            CloseWorkspace()
        End Try
    End Sub

    ' The list kept in Form11 (Dialog6), notes and attendees in Form4, minutes logged, saved and mailed
    ' (the mail's HTML closes its headings and escapes the notes);
    ' the minutes of another meeting ended in the same minute (the clock held there) stay beside them.
    <Fact>
    Public Sub RecurringMeetingUsesTheListKeepsNotesAndSavesMinutes()
        ' Both projects are tier 2; K is approved below so that one project is Active and one
        ' Pending.
        Dim K As String = SubmitProject("Meeting crane", 2), L As String = SubmitProject("Meeting hoist", 2)
        ' Meeting optionally arms a Dialog6 choice, then clicks Button20, the start and end
        ' meeting button. Passing Nothing arms no dialog, so the message answers must already be
        ' queued.
        Dim Meeting = Sub(Choice As Func(Of Dialog6, Button))
                          If Choice IsNot Nothing Then OnDialog(Sub(F) Choice(F).PerformClick())
                          UI.Run(Sub() Click(F3.Button20))
                      End Sub
        OpenWorkspace()
        Try
            ApproveProject(K)
            ShowProject(2, L)
            ' Button3 of Dialog6 opens Form11's checked list. L, checked at first, is unchecked
            ' and saved with Button1, after which the second line of MeetingPlan.dat contains L
            ' between backslashes.
            Meeting(Function(D) D.Button3)
            UI.Run(Sub()
                       Dim Choices As CLB2 = MyProject.Forms.Form11.Controls.OfType(Of CLB2).Single
                       Dim Index As Integer = Enumerable.Range(0, Choices.Items.Count).Single(Function(i) Choices.Items(i).ToString Like "P*" & L & " - Meeting hoist")
                       Assert.True(Choices.GetItemChecked(Index))
                       Choices.SetItemChecked(Index, False)
                       MyProject.Forms.Form11.Button1.PerformClick()
                   End Sub)
            Assert.Contains("\" & L & "\", File.ReadAllLines(Path.Combine(Data, "MeetingPlan.dat"))(1))
            ' Button1 of Dialog6 starts the meeting. While it runs, the Pending list leaves out L,
            ' the project taken off the meeting list.
            Meeting(Function(D) D.Button1)
            UI.Run(Sub()
                       Assert.True(InMeeting And F3.Button20.Text.StartsWith("End ") And MyProject.Forms.Form4.Label5.Text = "P" & TotalP)
                       F3.RadioButton2.PerformClick()
                       Assert.DoesNotContain(L, Listed)
                   End Sub)
            ShowProject(1, K)
            ' Form4 follows the project shown in Form3, so selecting K must retitle its notes.
            Assert.True(UI.WaitFor(Function() MyProject.Forms.Form4.Label1.Text.StartsWith("Notes for Project " & K)))
            UI.Run(Sub()
                       With MyProject.Forms.Form4
                           .wpfRTFbox.Text = "Crane frame ordered <2 wk & paid"
                           .TextBox1.Text = "JANE"
                           ' Enter in TextBox1 moves the typed attendee into ListBox2.
                           Raise(.TextBox1, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                           Assert.Equal({"JANE"}, .ListBox2.Items.Cast(Of String))
                       End With
                   End Sub)
            Dim Earlier As String = ""
            UI.Run(Sub()
                       ' Stopping Form1's Timer1 holds the program clock in the current minute. A
                       ' minutes file with the same minute name is then written first, to check
                       ' that ending the meeting does not overwrite it.
                       MyProject.Forms.Form1.Timer1.Enabled = False
                       Earlier = Path.Combine(Data, "Meetings", "Weekly Meeting " & NewNow.ToString("yyyy-MM-dd HHmm") & ".RTF")
                   End Sub)
            File.WriteAllText(Earlier, "{\rtf1 Earlier minutes\par}")
            ' No OnDialog is armed for the end of the meeting, so both message answers are queued
            ' here in the order they will be asked.
            UI.Answers.Enqueue("No")  ' no more recipients
            UI.Answers.Enqueue("Yes") ' end the meeting
            Meeting(Nothing)
            UI.Run(Sub() Assert.True(Not InMeeting And F3.Button20.Text.StartsWith("Start ")))
            ' The new minutes are found by their content, because the earlier file has the same
            ' name pattern and must still exist unchanged.
            Dim Minutes As String = Directory.GetFiles(Path.Combine(Data, "Meetings"), "Weekly Meeting *.RTF").Select(AddressOf File.ReadAllText).Single(Function(T) T.Contains("Crane frame ordered"))
            Assert.Contains("Attended by:  JANE", Minutes)
            Assert.Equal("{\rtf1 Earlier minutes\par}", File.ReadAllText(Earlier))
            Assert.Contains("Crane frame ordered", Saved("Active", K).Log)
            Assert.Contains("To: JANE@", Mail("Subject: Weekly Meeting "))
            ' The mail must carry "<" as &lt; and "&" as &amp;. The closing bold tag checked next
            ' shows the headings are closed.
            Assert.Contains("ordered &lt;2 wk &amp; paid", Mail("Subject: Weekly Meeting "))
            Assert.Contains("</b>", Mail("Subject: Weekly Meeting "))
            Assert.Contains("Meeting notes successfully emailed.", UI.Messages.Last)
        Finally
            UI.Run(Sub() MyProject.Forms.Form1.Timer1.Enabled = True)
            CloseWorkspace()
        End Try
    End Sub

    ' Folder and file added (Button86/17, Dialog4), list rebuilt (47; not while its folder cannot be read), scope of work named (57, Dialog7).
    <Fact>
    Public Sub AttachmentsAreAddedRebuiltAndNamedScopeOfWork()
        Dim A As String = SubmitProject("Attached bracket", 1), Progress As String = ""
        ' Share is the project's attachment folder inside the server data. Source is a file
        ' outside it that gets copied in.
        Dim Share As String = Path.Combine(Data, "Attachments", "P" & A), Source As String = Path.Combine(Program.Temp, "bracket.txt")
        File.WriteAllText(Source, "bracket drawing")
        OpenWorkspace()
        Try
            ShowProject(2, A)
            ' Button86 asks for a folder name through an input box. The stored Attachments then
            ' holds the name, a ChrW(2) separator and an empty file list.
            OnDialog(Sub(F) ' InputBox
                         F.Controls.OfType(Of TextBox).Single.Text = "Drawings"
                         F.Controls.OfType(Of Button).First(Function(B) B.Text = "OK").PerformClick()
                     End Sub)
            UI.Run(Sub() Click(F3.Button86))
            Assert.Equal("Drawings" & ChrW(2), Saved("Pending", A).Attachments)
            PickFile(Source)
            UI.Run(Sub()
                       ' Label2 is read in FormClosing, while Dialog4 still exists, to see the
                       ' copy's final progress text.
                       AddHandler MyProject.Forms.Dialog4.FormClosing, Sub(S, E) Progress = DirectCast(S, Dialog4).Label2.Text
                       Click(F3.Button17)
                   End Sub)
            Assert.Equal("Done!", Progress)
            Assert.Equal("bracket drawing", File.ReadAllText(Path.Combine(Share, "bracket.txt")))
            Assert.Equal("Drawings" & ChrW(2) & "bracket.txt", Saved("Pending", A).Attachments)
            ' A file placed straight on the share is not in the stored list until Button47
            ' rebuilds it. Files are then joined with "/" after the separator.
            File.WriteAllText(Path.Combine(Share, "notes.txt"), "found on the share")
            Act("Yes", Sub() Click(F3.Button47))
            Assert.Contains("added to the attachment list:" & vbCrLf & vbCrLf & "notes.txt", UI.Messages.Last)
            Assert.Equal("Drawings" & ChrW(2) & "bracket.txt/notes.txt", Saved("Pending", A).Attachments)
            ' The folder is moved back before the asserts run, so it is in place for the later
            ' steps even if an assert fails. The stored list must be unchanged by the failed
            ' rebuild.
            Directory.Move(Share, Share & "-away")
            Act("Yes", Sub() Click(F3.Button47))
            Directory.Move(Share & "-away", Share)
            Assert.Contains("Unable to read the attachment folder", UI.Messages.Last)
            Assert.Equal("Drawings" & ChrW(2) & "bracket.txt/notes.txt", Saved("Pending", A).Attachments)
            ' Button57 opens Dialog7 to pick the scope-of-work document from the attachments and
            ' name a reviewer. This sets ExternalScopeOfWork to True.
            OnDialog(Sub(F)
                         Dim D As Dialog7 = F
                         D.ListBox3.SelectedItem = "bracket.txt"
                         D.TextBox2.Text = "JANE"
                         D.Button3.PerformClick()
                         D.Button4.PerformClick()
                     End Sub)
            Act("Yes", Sub() Click(F3.Button57))
            With Saved("Pending", A)
                Assert.Equal({"True", "bracket.txt", "JANE"}, {CStr(.ExternalScopeOfWork), .ExternalScopeOfWorkDocument, .ExternalScopeOfWorkReviewers})
            End With
        Finally
            CloseWorkspace()
        End Try
    End Sub

    ' Note to the team (Button34), sample/prototype/feedback requests (58/59/60), approve (5), reject (15), orders;
    ' none of them is offered once the project is on hold.
    <Fact>
    Public Sub NotesRequestsApprovalsAndPrototypeOrders()
        ' The appended tab-separated line is a prototype order for N. Once N is shown,
        ' RichTextBox2 must show it, along with a work order built from two of its fields joined
        ' by "/".
        Dim N As String = SubmitProject("Requests winch", 1, Deliveries:=True)
        File.AppendAllLines(Path.Combine(Data, "ProtoOrders.txt"), {String.Join(vbTab, {"R", N, "PO77", "1/5/2027", "", "1", "PN-5", "3", "Frame", "W9", "2", "", "", "1/6/2027", "", "R", "125.5", "", ""})})
        OpenWorkspace()
        Try
            ShowProject(2, N)
            ' The engineering, purchasing, production and sales assignees are set here. Later
            ' checks rely on them: CLB1 lists them with role prefixes, and each request mails its
            ' matching role.
            Act("OK", Sub()
                          F3.ComboBox1.Text = "ERIN"
                          F3.ComboBox3.Text = "PAM"
                          F3.ComboBox4.Text = "PETE"
                          F3.ComboBox5.Text = "SAL"
                          Click(F3.Button12)
                      End Sub)
            ApproveProject(N)
            ShowProject(1, N)
            Assert.True(UI.WaitFor(Function() F3.RichTextBox2.Text.Contains("Prototype Order PO77")))
            UI.Run(Sub() Assert.Contains("Work Order W9/2", F3.RichTextBox2.Text))
            ' Dialog5, raised by the note button, is closed with its Button4.
            OnDialog(Sub(F) DirectCast(F, Dialog5).Button4.PerformClick())
            UI.Run(Sub()
                       Assert.Equal({"Eng:  ERIN", "Purch:  PAM", "Prod:  PETE", "Sales:  SAL"}, F3.CLB1.Items.Cast(Of String).Take(4))
                       For i As Integer = 1 To F3.CLB1.Items.Count - 1
                           F3.CLB1.SetItemChecked(i, False)
                       Next
                       F3.TextBox1.Text = "Drawings are out"
                       Click(F3.Button34)
                   End Sub)
            Assert.Contains("ERIN have been notified", UI.Messages.Last)
            Assert.Contains("To: ERIN@" & vbCrLf & "Subject: Project " & N & " Notice", Mail("Drawings are out"))
            Assert.Contains("Drawings are out", Saved("Active", N).Log)
            ' Samples, prototypes and feedback are requested in turn. Each request records the
            ' requesting user and mails the purchasing, production or sales assignee, as the loop
            ' below checks.
            Decide(Function() F3.Button58, "Buy two")
            Decide(Function() F3.Button59, "Build three")
            Decide(Function() F3.Button60, "Ask the customer")
            With Saved("Active", N)
                Assert.Equal({"ROOT", "ROOT", "ROOT"}, {.SamplesRequestedBy, .PrototypesRequestedBy, .FeedbackRequestedBy})
            End With
            For Each Sent In {("PAM", "Sample"), ("PETE", "Prototype"), ("SAL", "Feedback")}
                Assert.Contains("To: " & Sent.Item1 & "@", Mail("Project " & N & " " & Sent.Item2 & " Request Notice"))
            Next
            ' Button5 approves the samples, filling SampleApproval and the actual date. Button15
            ' rejects the prototypes, leaving PrototypeActualDate empty and logging the rejection.
            Decide(Function() F3.Button5, "Samples are fine")
            Decide(Function() F3.Button15, "Prototype cracked")
            With Saved("Active", N)
                Assert.True(.SampleApproval = "ROOT" And .SampleActualDate <> "" And .PrototypeActualDate = "" And .Log.Contains("rejected the prototypes"))
            End With
            Assert.Contains("To: PETE@", Mail("Project " & N & " Prototypes Notice"))
            ' The hold's Dialog2 is answered with a reminder date and an empty recipient.
            OnDialog(Sub(F)
                         Dim D As Dialog2 = F
                         D.DateTimePicker1.Checked = True
                         D.DateTimePicker1.Value = Today.AddDays(20)
                         D.Button1.PerformClick()
                         AddRecipient("")
                     End Sub)
            Decide(Function() F3.Button7, "Waiting on parts")
            ReloadLists()
            ShowProject(5, N)
            ' Once the project is held, none of the approve, reject or order buttons may be
            ' enabled.
            UI.Run(Sub() Assert.False(F3.Button5.Enabled Or F3.Button14.Enabled Or F3.Button15.Enabled Or F3.Button25.Enabled))
        Finally
            CloseWorkspace()
        End Try
    End Sub

    ' Assignments (12/13), description (87/109), type and priority (104/105), requested date (79, Dialog8), validation (what the server refuses stays unsaved).
    <Fact>
    Public Sub DefinitionAssignmentsDateAndValidationAreEdited()
        Dim D As String = SubmitProject("Definition lever", 1), NewDate As Date = Today.AddDays(90)
        OpenWorkspace()
        Try
            ShowProject(2, D)
            Act("OK", Sub()
                          F3.ComboBox1.Text = "ERIN"
                          F3.ComboBox3.Text = "pam"
                          Click(F3.Button12)
                      End Sub)
            Assert.Equal({"ERIN", "PAM"}, {Saved("Pending", D).AssignedEngineer, Saved("Pending", D).AssignedPurchasing})
            Assert.Contains("To: ERIN@, PAM@", Mail("Notice of Project " & D & " Assignment Update"))
            UI.Run(Sub()
                       ' Changing an assignee sets AssignedChanged. Button13 cancels it back to
                       ' the saved name and clears the flag.
                       F3.ComboBox3.Text = "PAUL"
                       Assert.True(F3.AssignedChanged)
                       Click(F3.Button13)
                       Assert.True(F3.ComboBox3.Text = "PAM" And Not F3.AssignedChanged)
                       F3.Editor1.BodyText = "Lever with a longer arm"
                   End Sub)
            ' Button87 is enabled only some time after the editor's text changes, so the test
            ' waits before pressing it.
            Assert.True(UI.WaitFor(Function() F3.Button87.Enabled))
            UI.Run(Sub() Click(F3.Button87))
            Assert.Equal("Lever with a longer arm", Saved("Pending", D).Description)
            UI.Run(Sub() F3.Editor1.BodyText = "Scrap this")
            Assert.True(UI.WaitFor(Function() F3.Button109.Enabled))
            ' Button109 restores the saved description. Button104 saves the type and priority; the
            ' type is then changed and Button105 cancels it back to the saved value.
            Act("Yes", Sub()
                           Click(F3.Button109)
                           Assert.Equal("Lever with a longer arm", F3.Editor1.BodyText)
                           F3.ComboBox26.Text = "Gadgets"
                           F3.ComboBox39.Text = "High"
                           Click(F3.Button104)
                           F3.ComboBox26.Text = "Other"
                           Click(F3.Button105)
                           Assert.Equal("Gadgets", F3.ComboBox26.Text)
                       End Sub)
            Assert.Equal({"Gadgets", "High"}, {Saved("Pending", D).ProductFamily, Saved("Pending", D).Priority})
            ' Dialog8 takes the reason, its notes and the new requested date, then a recipient who
            ' is added to the assignees in the mail.
            OnDialog(Sub(F)
                         Dim Change As Dialog8 = F
                         Change.ComboBox1.SelectedIndex = 0
                         Change.TextBox1.Text = "Supplier delay"
                         Change.DateTimePicker1.Value = NewDate
                         Change.Button1.PerformClick()
                         AddRecipient("KIM")
                     End Sub)
            Assert.True(UI.WaitFor(Function() Not F3.Label218.Visible)) ' Timer11 has seen the edits end
            UI.Run(Sub()
                       F3.DataGridView6.ClearSelection()
                       ' The ">End" row is selected so that Button79 changes the requested
                       ' completion date.
                       F3.DataGridView6.Rows.Cast(Of DataGridViewRow).Single(Function(R) CStr(R.Cells(0).Value) = ">End").Selected = True
                       Click(F3.Button79)
                   End Sub)
            Assert.Equal(MDY(NewDate), Saved("Pending", D).RequestedDate)
            Assert.Contains("Supplier delay", Saved("Pending", D).FinishDateChange)
            Assert.Contains("To: ERIN@, PAM@, KIM@", Mail("Project " & D & " Requested Completion Date Change"))
            ' Pressing Button50 again with unsaved results discards them, leaving the box empty,
            ' read-only and ValidationUpdate at zero. Button49 is then refused until results are
            ' saved.
            Act("Yes,Yes", Sub()
                               Click(F3.Button51)
                               F3.TextBox108.Text = "Bench test"
                               Click(F3.Button52)
                               Click(F3.Button50)
                               F3.TextBox109.Text = "Passed"
                               Click(F3.Button50)
                               Assert.True(F3.TextBox109.Text = "" And F3.TextBox109.ReadOnly And F3.ValidationUpdate = 0)
                               Click(F3.Button49)
                               Assert.Contains("save the validation results", UI.Messages.Last)
                           End Sub)
            Assert.Equal("Bench test", Saved("Pending", D).ValidationPlan)
            Dim Away As String = ServerFile("Pending", D) & ".away" ' the server refuses to change a project it does not hold
            ' Each server refusal shows an OK message. While the file is away, saving keeps the
            ' box editable and the local ValidationResult empty, and completing leaves the
            ' completion date empty. Each step succeeds once the file is back.
            Act("Yes,OK,Yes,Yes,OK,Yes", Sub()
                                             Click(F3.Button50)
                                             F3.TextBox109.Text = "Passed"
                                             File.Move(ServerFile("Pending", D), Away)
                                             Click(F3.Button48)
                                             Assert.Contains("Unable to update the project", UI.Messages.Last)
                                             Assert.True(Not F3.TextBox109.ReadOnly And StringSafe(Project(PCurrent).ValidationResult) = "")
                                             File.Move(Away, ServerFile("Pending", D))
                                             Click(F3.Button48)
                                             Assert.True(F3.TextBox109.ReadOnly And F3.ValidationUpdate = 0)
                                             File.Move(ServerFile("Pending", D), Away)
                                             Click(F3.Button49)
                                             Assert.Equal("", StringSafe(Project(PCurrent).ValidationCompletionDate))
                                             File.Move(Away, ServerFile("Pending", D))
                                             Click(F3.Button49)
                                         End Sub)
            ' Only the date part before the first space is compared, so the time of the completion
            ' does not matter.
            Assert.Equal({"Passed", DateToString(Now).Split(" "c)(0)}, {Saved("Pending", D).ValidationResult, Saved("Pending", D).ValidationCompletionDate.Split(" "c)(0)})
        Finally
            CloseWorkspace()
        End Try
    End Sub

    ' Every journal and memo saved by its button, a memo edit cancelled, pricing saved and cancelled, page click.
    <Fact>
    Public Sub JournalsMemosAndPricingAreSavedAndCancelled()
        Dim J As String = SubmitProject("Journal hinge", 1)
        Dim Fields() As String = {"EngineeringJournal", "PurchasingJournal", "ProductionJournal", "MarketingJournal", "SalesJournal",
            "AdministrativeJournal", "QualityJournal", "AffectedParts", "ProductJournal", "ScopeMemo", "ProductManagementMemo"}
        ' SetPermissions in Finally resets IsPricing along with the other permission flags.
        UI.Run(Sub() IsPricing = True) ' a pricing user may edit the pricing page
        OpenWorkspace()
        Try
            ShowProject(2, J)
            UI.Run(Sub()
                       Dim Boxes() As TextBox = {F3.TextBox7, F3.TextBox14, F3.TextBox15, F3.TextBox16, F3.TextBox17, F3.TextBox18, F3.TextBox111, F3.TextBox4, F3.TextBox129, F3.TextBox130, F3.TextBox131}
                       Dim Saves() As Button = {F3.Button88, F3.Button89, F3.Button90, F3.Button91, F3.Button92, F3.Button93, F3.Button94, F3.Button106, F3.Button116, F3.Button118, F3.Button120}
                       For i As Integer = 0 To Boxes.Length - 1
                           Boxes(i).Text = "Entry " & Fields(i)
                           Click(Saves(i))
                       Next
                       ' After every save, no edit may remain flagged and every save button must
                       ' be disabled again.
                       Assert.False(F3.SomethingChanged Or Saves.Any(Function(B) B.Enabled))
                   End Sub)
            ' Reads each named field from the saved project by reflection and compares it, in
            ' order, with the text typed into its box.
            Assert.Equal(Fields.Select(Function(F) "Entry " & F), Fields.Select(Function(F) CStr(GetType(ProjectType).GetField(F).GetValue(Saved("Pending", J)))))
            Act("Yes", Sub()
                           ' Button119 cancels the memo edit back to the saved text and clears
                           ' MemoScopeChanged.
                           F3.TextBox130.Text = "Entry ScopeMemo, then more"
                           Click(F3.Button119)
                           Assert.True(F3.TextBox130.Text = "Entry ScopeMemo" And Not F3.MemoScopeChanged)
                           F3.TextBox82.Text = "PN-1"
                           F3.TextBox78.Text = "12.5"
                           F3.TextBox79.Text = "20"
                           F3.TextBox81.Text = "Market rate"
                           Click(F3.Button102)
                       End Sub)
            With Saved("Pending", J)
                Assert.Equal({"PN-1", "12.5", "20", "Market rate"}, {.PricingProduct, CStr(.ProductCost), CStr(.ProductPrice), .PricingReasoning})
                Assert.Matches("^Entry ProductJournal.*Market rate", .ProductJournal.Replace(vbCrLf, " "))
            End With
            Act("Yes", Sub()
                           ' Button103 restores the saved price and disables the pricing save
                           ' button.
                           F3.TextBox79.Text = "99"
                           Click(F3.Button103)
                           Assert.True(F3.TextBox79.Text = "20" And Not F3.Button102.Enabled)
                           F3.TabControl2.SelectedTab = F3.TabPage10
                           F3.TextBox7.Select(0, 0)
                           ' A click on the journal page moves TextBox7's caret from the start to
                           ' the end of its text.
                           Raise(F3.TabPage10, "OnClick", EventArgs.Empty)
                           Assert.Equal(F3.TextBox7.TextLength, F3.TextBox7.SelectionStart)
                       End Sub)
        Finally
            CloseWorkspace()
            UI.Run(Sub() SetPermissions())
        End Try
    End Sub

    ' Form12 reserves a type's list, saves a dragged order (used by Form3's sort), cancels, ranks a project the
    ' saved list leaves out after it, refuses a list in use.
    <Fact>
    Public Sub PriorityListIsReservedReorderedSavedAndCancelled()
        ' The CRANES type is added for this test only and removed in Finally.
        ProjectType("CRANES", True)
        Dim E1 As String = SubmitProject("Priority jib", 1, "CRANES"), E2 As String = SubmitProject("Priority gantry", 1, "CRANES")
        Dim Store As String = Path.Combine(Data, "PriorityList-CRANES.txt"), Listing As New List(Of String)
        ' Prioritize reserves CRANES in Form12 with Button3. With no Last button it stops there,
        ' since the reservation is expected to be refused. Otherwise it records the list and drops
        ' the second entry at the first item's screen point, 2 pixels in, before pressing Last.
        Dim Prioritize = Sub(Last As Func(Of Form12, Button)) ' CRANES listed, the second project dragged to the top
                             Listing.Clear()
                             OnDialog(Sub(F)
                                          Dim Form As Form12 = F
                                          Form.ComboBox1.SelectedItem = "CRANES"
                                          Form.Button3.PerformClick()
                                          If Last Is Nothing Then Exit Sub
                                          Listing.AddRange(Form.ListBox1.Items.Cast(Of String))
                                          Dim Drop As Point = Form.ListBox1.PointToScreen(Form.ListBox1.GetItemRectangle(0).Location + New Size(2, 2))
                                          Raise(Form.ListBox1, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.StringFormat, Listing(1)), 0, Drop.X, Drop.Y, DragDropEffects.Move, DragDropEffects.Move))
                                          Last(Form).PerformClick()
                                      End Sub)
                             Act("Yes", Sub() Click(F3.Button70))
                         End Sub
        OpenWorkspace()
        Try
            ApproveProject(E1)
            ApproveProject(E2)
            ' Listing is captured before the drag, so it shows the submission order. Button1 saves
            ' the dragged order, which the file stores as the second project, "/", then the first.
            Prioritize(Function(F) F.Button1)
            Assert.Equal({"1.  " & E1 & ":  Priority jib", "2.  " & E2 & ":  Priority gantry"}, Listing)
            Assert.Equal(E2 & "/" & E1, File.ReadAllText(Store).Trim)
            ' Form8 selects the CRANES type and sorts by priority, so the refreshed list follows
            ' the saved order.
            OnDialog(Sub(F)
                         Dim Criteria As Form8 = F
                         Criteria.CheckedListBox1.SetItemChecked(Criteria.CheckedListBox1.Items.IndexOf("CRANES"), True)
                         Criteria.CheckBox9.Checked = True ' sort by priority
                         Criteria.Button2.PerformClick()
                     End Sub)
            UI.Run(Sub()
                       F3.RadioButton1.PerformClick()
                       Click(F3.Button27)
                       Assert.Equal({E2, E1}, Listed)
                   End Sub)
            ' Button2 cancels the drag, so the file keeps the saved order, which is also the order
            ' shown on loading.
            Prioritize(Function(F) F.Button2)
            Assert.Equal({"1.  " & E2 & ":  Priority gantry", "2.  " & E1 & ":  Priority jib"}, Listing)
            Assert.Equal(E2 & "/" & E1, File.ReadAllText(Store).Trim)
            ' With E2 missing from the saved list, loading ranks it after the projects the list
            ' names.
            File.WriteAllText(Store, E1) ' a saved list without E2 ranks E2 after it
            Prioritize(Function(F) F.Button2)
            Assert.Equal({"1.  " & E1 & ":  Priority jib", "2.  " & E2 & ":  Priority gantry"}, Listing)
            ' Reserving the list as another desk makes Form12 refuse the reservation. Finally
            ' releases it and clears the filter set above.
            UI.Run(Sub() GetDataGeneral("START_EDIT_PRIORITY CRANES" & ChrW(2) & "OTHER@DESK", 30))
            Prioritize(Nothing)
            Assert.Contains("being edited by OTHER@DESK", UI.Messages.Last)
        Finally
            UI.Run(Sub()
                       GetDataGeneral("FINISH_EDIT_PRIORITY CRANES" & ChrW(2), 30)
                       Module1.Filter = Nothing
                   End Sub)
            CloseWorkspace()
            ProjectType("CRANES", False)
        End Try
    End Sub

    ' Rule (Form3.ApproveProject/RejectAndHold/CompleteAndResume): who may approve, hold, reject or resume each tier; approval needs a validation plan and notes.
    <Fact>
    Public Sub StatusButtonsFollowTheTierRules()
        ' One project per tier, so Numbers(Tier - 1) finds the project for each case.
        Dim Numbers() As String = {SubmitProject("Rule tier one", 1), SubmitProject("Rule tier two", 2), SubmitProject("Rule tier three", 3)}
        Const Plan As String = "No validation plan", Eng As String = "requires Engineering or Administrative", Sales As String = "requires Sales or Administrative"
        ' Each case gives the tier, the role (blank, E for engineering, S for sales), the button
        ' (3 approve, 7 hold, 4 reject), the notes and the messages expected, in order.
        Dim Cases As (Tier As Integer, Role As String, Button As Integer, Notes As String, Shown As String())() = {
            (1, "", 3, "x", {"Tier 1 project, and it " & Eng & " approval to proceed", Plan}), (1, "E", 3, "x", {Plan}),
            (1, "E", 7, "", {"You must enter a place on hold reason"}), (1, "S", 4, "x", {"Tier 1 project, and it " & Eng & " approval to cancel"}),
            (2, "E", 3, "x", {"Tier 2 project, and it " & Sales & " approval to proceed", Plan}), (2, "S", 3, "x", {Plan}),
            (2, "E", 7, "x", {"Tier 2 project, and it requires Administrative approval to place on hold"}),
            (2, "E", 4, "x", {"Tier 2 project, and it " & Sales & " approval to cancel"}),
            (3, "E", 3, "x", {"Tier 3 project, and it " & Sales & " approval to proceed", Plan, "Most Tier 3 projects"}),
            (3, "S", 3, "", {Plan, "You must enter notes", "Most Tier 3 projects"}), (3, "S", 4, "", {"You must enter a rejection reason"})}
        OpenWorkspace()
        Try
            Dim Loaded As Integer
            ' Cases are sorted by tier, so each project is loaded once. Loaded starts at zero, so
            ' the first case always loads.
            For Each C In Cases
                If C.Tier <> Loaded Then ShowProject(2, Numbers(C.Tier - 1))
                Loaded = C.Tier
                Dim Before As Integer = UI.Messages.Count
                Act(String.Join(",", C.Shown.Select(Function(T) If(T.StartsWith("Most"), "No", "OK"))),
                    Sub()
                        ' The role flags are set just before the click, and SetPermissions
                        ' restores them in the same UI call.
                        IsAdmin = False
                        IsEng = C.Role = "E"
                        IsSales = C.Role = "S"
                        F3.TextBox1.Text = C.Notes
                        Click({F3.Button3, F3.Button7, F3.Button4}(Array.IndexOf({3, 7, 4}, C.Button)))
                        SetPermissions()
                    End Sub)
                Assert.Equal(C.Shown.Length, UI.Messages.Count - Before)
                For i As Integer = 0 To C.Shown.Length - 1
                    Assert.Contains(C.Shown(i), UI.Messages(Before + i))
                Next
            Next
            ' Every case was refused, so all three projects must still be in the Pending store.
            Assert.All(Numbers, Sub(N) Assert.True(File.Exists(ServerFile("Pending", N))))
            ' A held project whose tier is kept as proposed (Tier 1 as 4) is resumed under Tier 1's rule.
            Dim Held As ProjectType = Requests.RequestTestBase.NewProject("Rule held", 30)
            Held.Tier = 4
            Held.HoldBy = "ANN"
            Dim H As String = CStr(Requests.RequestTestBase.Store("Hold", Held))
            ReloadLists()
            ShowProject(5, H)
            UI.Run(Sub()
                       IsAdmin = False
                       IsEng = False
                       F3.TextBox1.Text = "x"
                       Click(F3.Button8)
                       SetPermissions()
                   End Sub)
            Assert.Contains("Tier 1 project, and it " & Eng & " approval to resume", UI.Messages.Last)
        Finally
            UI.Run(Sub() SetPermissions())
            CloseWorkspace()
        End Try
    End Sub

    ' Rule (Form3.SaveHandlers/GanttMilestones): money and hours boxes take digits, Backspace and one '.'; TextBox125 digits only.
    <Fact>
    Public Sub NumberBoxesTakeOnlyWhatValReads()
        Dim P As String = SubmitProject("Rule keys", 1)
        OpenWorkspace()
        Try
            ShowProject(2, P)
            UI.Run(Sub()
                       ' Each case starts from the given text, raises one KeyPress and expects
                       ' Handled to be False only when the key is taken. For example, "1.5"
                       ' refuses a second "." while "12" takes one.
                       Dim Cases As (Box As TextBox, Text As String, Key As Char, Taken As Boolean)() = {
                           (F3.TextBox94, "", "5"c, True), (F3.TextBox94, "12", "."c, True), (F3.TextBox94, "1.5", "."c, False),
                           (F3.TextBox94, "1", ControlChars.Back, True), (F3.TextBox94, "", "a"c, False), (F3.TextBox94, "", "$"c, False),
                           (F3.TextBox107, "1", ","c, False), (F3.TextBox107, "", "-"c, False), (F3.TextBox128, "2", "."c, True),
                           (F3.TextBox128, "", " "c, False), (F3.TextBox125, "", "7"c, True), (F3.TextBox125, "", "."c, False),
                           (F3.TextBox125, "3", ControlChars.Back, True)}
                       For Each C In Cases
                           C.Box.Text = C.Text
                           Dim Key As New KeyPressEventArgs(C.Key)
                           Raise(C.Box, "OnKeyPress", Key)
                           Assert.True(C.Taken = Not Key.Handled, C.Box.Name & " '" & C.Key & "'")
                       Next
                       ' Text set directly, not typed, is also filtered to digits: "1a2.5" keeps
                       ' 1, 2 and 5.
                       F3.TextBox125.Text = "1a2.5"
                       Assert.Equal("125", F3.TextBox125.Text)
                   End Sub)
        Finally
            CloseWorkspace() ' its question on discarding the edits is answered Yes
        End Try
    End Sub

    ' Rule (Form3.JournalsAndExport/Helpers/SaveHandlers): a journal cancel restores its box from the snapshot a save renews; pending edits block.
    <Fact>
    Public Sub JournalEditsFollowTheSnapshot()
        Dim P As String = SubmitProject("Rule journals", 1)
        OpenWorkspace()
        Try
            ShowProject(2, P)
            ' Answering "No" to the cancel question keeps the engineering draft and its changed
            ' flag.
            Act("No", Sub()
                          Assert.False(F3.SomethingChanged)
                          F3.TextBox7.Text = "Eng draft"
                          F3.TextBox14.Text = "Purch draft"
                          Click(F3.Button95)
                          Assert.True(F3.TextBox7.Text = "Eng draft" And F3.JournalEngChanged)
                      End Sub)
            ' Label218 shows while edits are pending, and it appears some time after the typing.
            Assert.True(UI.WaitFor(Function() F3.Label218.Visible))
            ' With Yes, Button95 puts the engineering box back to its empty snapshot, while the
            ' purchasing draft stays pending. Approval is refused until Button89 saves that draft,
            ' which renews its snapshot.
            Act("Yes,OK", Sub()
                              Click(F3.Button95)
                              Assert.True(F3.TextBox7.Text = "" And Not F3.JournalEngChanged And Not F3.Button88.Enabled)
                              Assert.True(F3.TextBox14.Text = "Purch draft" And F3.JournalPurchChanged And F3.Button89.Enabled)
                              F3.TextBox1.Text = "Go"
                              Click(F3.Button3)
                              Assert.Contains("Please finish or cancel edits", UI.Messages.Last)
                              Click(F3.Button89)
                          End Sub)
            ' Cancelling now restores the renewed "Purch draft". Button107 clears both
            ' affected-parts boxes. SkipNext lets one loaded text change pass without flagging an
            ' edit and then turns itself off.
            Act("Yes,Yes,Yes", Sub()
                                   F3.TextBox14.Text = "Purch draft, more"
                                   Click(F3.Button96)
                                   Assert.Equal("Purch draft", F3.TextBox14.Text)
                                   F3.TextBox4.Text = "P-100"
                                   F3.TextBox124.Text = "P-200"
                                   Click(F3.Button107)
                                   Assert.True(F3.TextBox4.Text = "" And F3.TextBox124.Text = "" And Not F3.JournalAffectedChanged)
                                   F3.SkipNext = True
                                   F3.TextBox16.Text = "Loaded text"
                                   Assert.False(F3.JournalMktgChanged Or F3.SkipNext)
                                   F3.TextBox16.Text = "Typed text"
                                   Assert.True(F3.JournalMktgChanged)
                                   Click(F3.Button98)
                               End Sub)
            ' The test waits for Label218 to hide and the change flag to clear, since both follow
            ' the cancels some time later.
            Assert.True(UI.WaitFor(Function() Not F3.Label218.Visible AndAlso Not F3.SomethingChanged))
            Assert.Equal("Purch draft", Saved("Pending", P).PurchasingJournal)
        Finally
            CloseWorkspace()
        End Try
    End Sub

    ' Rule (Form3.vb/3.3/3.5): what an administrator and an engineer may see and change, on his request and once active.
    <Fact>
    Public Sub Form3EnablesControlsByRole()
        Dim P As String = SubmitProject("Rule access", 1), H As String = SubmitProject("Rule access active", 1)
        OpenWorkspace()
        Try
            ApproveProject(H)
            ShowProject(2, P)
            UI.Run(Sub()
                       ' As administrator, the meeting, priority and assignment controls are
                       ' offered. The cost box shows its text but is read-only.
                       Assert.True(F3.Button20.Visible And F3.Button70.Visible And Shown(F3.Button12) And F3.ComboBox26.Enabled)
                       Assert.False(Shown(F3.Button64) Or Shown(F3.Button122) Or Shown(F3.Button123)) ' DEVUSER only
                       Assert.True(F3.TextBox78.PasswordChar = ChrW(0) And F3.TextBox78.ReadOnly)
                       Assert.False(F3.TextBox7.ReadOnly Or F3.TextBox14.ReadOnly Or F3.TextBox18.ReadOnly Or F3.Editor1.ReadOnly)
                   End Sub)
            CloseWorkspace()
            UI.Run(Sub()
                       ' Only the engineering flag stays set. Form3 is closed and reopened so it
                       ' applies the new permissions on load; SetPermissions in Finally restores
                       ' them.
                       IsAdmin = False : IsReserveAdmin = False : IsSysAdmin = False : IsECOAdmin = False : IsPricing = False
                       IsEng = True
                   End Sub)
            OpenWorkspace()
            ShowProject(2, P)
            UI.Run(Sub()
                       Assert.False(F3.Button20.Visible Or F3.Button70.Visible Or Shown(F3.Button12) Or F3.ComboBox26.Enabled)
                       ' For an engineer, a space PasswordChar hides the cost; only the
                       ' engineering journal stays editable.
                       Assert.Equal(" "c, F3.TextBox78.PasswordChar)
                       Assert.False(F3.TextBox7.ReadOnly Or F3.LimitedPermissions)
                       Assert.True(F3.TextBox14.ReadOnly And F3.TextBox18.ReadOnly And F3.Editor1.ReadOnly)
                   End Sub)
            ShowProject(1, H)
            UI.Run(Sub()
                       ' On an active project the engineer has limited permissions, so starting a
                       ' meeting is refused.
                       Assert.True(F3.LimitedPermissions)
                       Click(F3.Button21)
                       Assert.Contains("not permitted at your permissions level", UI.Messages.Last)
                   End Sub)
        Finally
            CloseWorkspace()
            UI.Run(Sub() SetPermissions())
        End Try
    End Sub

    ' Rule (Module1.Messaging SendEmail): the addresses sent to the server (EmailDomain, '|', Chr(3)), or the names to Outlook.
    <Fact>
    Public Sub SendEmailBuildsTheRecipientAddresses()
        Dim Before As (Outlook As Boolean, Domain As String, Server As String)
        Dim Outbox As String = Path.Combine(Data, "Outbox"), Outlook As String = Path.Combine(Path.GetDirectoryName(Data), "outlook")
        ' Each case pairs the recipients given with the To line expected. The EmailDomain is added
        ' to bare names, full addresses are kept, a leading comma is dropped, text after '|' is
        ' dropped, and Chr(3) separates names like a comma.
        Dim Cases As (Recipients As String, SentTo As String)() = {
            ("JANE", "JANE@example.com"), ("JANE, bob@other.org", "JANE@example.com, bob@other.org"),
            (", KIM|Kim Smith", "KIM@example.com"), ("AL" & ChrW(3) & "BO", "AL@example.com, BO@example.com")}
        UI.Run(Sub()
                   Before = (DoNotUseOutlook, EmailDomain, MailServer)
                   DoNotUseOutlook = True : EmailDomain = "example.com" : MailServer = "mail.example.com"
               End Sub)
        Try
            For i As Integer = 0 To Cases.Length - 1
                Dim C = Cases(i), Subject As String = "Rule mail " & i
                UI.Run(Sub() SendEmail(Subject, "Body", "Sent " & i, C.Recipients, "HTML", False))
                Dim Sent As String = Mail("Subject: " & Subject)
                Assert.StartsWith("From: " & UserName & "@example.com" & vbCrLf & "To: " & C.SentTo & vbCrLf, Sent)
                Assert.Contains("Type: HTML" & vbCrLf & "Mail server: mail.example.com", Sent)
                Assert.Equal("Sent " & i, UI.Messages.Last.Trim)
            Next
            ' The server outbox is counted before the Outlook send; an unchanged count shows that
            ' this send went to the outlook folder with names joined by "; " and spaces trimmed.
            Dim Relayed As Integer = Directory.GetFiles(Outbox).Length
            UI.Run(Sub()
                       DoNotUseOutlook = False
                       SendEmail("Rule mail Outlook", "Body", "", "JANE,KIM, AL", "", False)
                   End Sub)
            Assert.Equal(Relayed, Directory.GetFiles(Outbox).Length)
            Assert.Contains(Directory.GetFiles(Outlook, "Mail-*.txt").Select(AddressOf File.ReadAllText), Function(T) T.Contains("Subject: Rule mail Outlook" & vbCrLf & "To: JANE; KIM; AL"))
        Finally
            ' The three mail settings are restored so later tests send mail as the program was
            ' started.
            UI.Run(Sub()
                       DoNotUseOutlook = Before.Outlook : EmailDomain = Before.Domain : MailServer = Before.Server
                   End Sub)
        End Try
    End Sub
End Class
End Namespace
