Imports System.IO
Imports PrivoLia.My

Namespace Requests

' The new project request and the project definition (Form2).
<Collection("Program")>
Public Class RequestTests
    Inherits RequestTestBase

    Public Sub New(Program As ProgramFixture)
        MyBase.New(Program)
    End Sub

    ' A filled-in request goes to Pending on the server with its fields, its other requestor
    ' is mailed, and the reloaded lists hold it.
    <Fact>
    Public Sub NewRequestIsSubmittedToPending()
        ' Mail(Since) later reads only the mail written after this moment, so mail from earlier
        ' tests cannot satisfy the checks below.
        Dim Since As Date = Now
        Recipient("CAROL")
        ' The title carries a Chr(2) separator in the middle; the stored Title asserted below is
        ' "Bracket redesign", so the separator is stripped on the way to the server while the
        ' spaces around it stay.
        Dim Number As Integer = Submit("Bracket" & Chr(2) & " redesign", Sub(F)
                                                                            F.ComboBox1.Text = "BOB"
                                                                            F.Button4.PerformClick()
                                                                            ' "1,500" is typed with a thousands separator and
                                                                            ' comes back as the number 1500; "12.5" comes back
                                                                            ' as 12.5.
                                                                            F.TextBox17.Text = "1,500"
                                                                            F.TextBox34.Text = "12.5"
                                                                            F.CheckBox1.Checked = True
                                                                            ' The picked date is stored as text and is asserted
                                                                            ' below as "3/7/2031".
                                                                            F.DateTimePicker2.Value = New Date(2031, 3, 7)
                                                                            F.CLB1.SetItemChecked(1, True)
                                                                        End Sub)
        ' The request is stored as a file named P<number>.DAT in the Pending folder of the
        ' program's data, so project 7 would be Pending\P7.DAT.
        Assert.True(File.Exists(Path.Combine(Program.Data, "Pending", "P" & Number & ".DAT")))
        Dim P As ProjectType = Fetch("Pending", Number)
        ' EnteredBy is the current UserName, not the requestor chosen in ComboBox1. Status is the
        ' literal "PENDING". TargetMarkets is compared with the whole slash-delimited string the
        ' form stores after item 1 of CLB1 is checked.
        Assert.Equal({"Bracket redesign", "PENDING", "BOB", UserName, "3/7/2031", "/USA/Canada/"}, {P.Title, P.Status, P.Requestor, P.EnteredBy, P.PrototypeDate, P.TargetMarkets})
        Assert.Equal(2, P.Tier)
        Assert.Equal(1500, P.FirstSOCommitment)
        Assert.Equal(12.5, P.CustomerWillingPay)
        Assert.True(P.PrototypeNeeded)
        Dim Sent As String = Mail(Since)
        Assert.Contains("Project " & Number & " Submitted", Sent)
        ' The pattern's "@?" lets the requestor's address appear with or without a trailing @. The
        ' recipient set up through Recipient at the start of the test follows it.
        Assert.Matches("To: BOB@?, CAROL", Sent)
        ReloadLists()
        ' The lists are reloaded first, and the lookup in PProject runs inside UI.Run, as every
        ' access to the program's forms and lists does in these tests.
        UI.Run(Sub() Assert.Contains(PProject, Function(Q) Q.Number = CStr(Number) And Q.Title = "Bracket redesign"))
    End Sub

    ' The definition opened from Form3 (Button16) is changed and sent (UPDATE_PRJDEF).
    <Fact>
    Public Sub DefinitionChangeFromForm3ReachesTheServer()
        Dim Item As ProjectType = NewProject("Hinge cover", 40)
        Item.Customer = "Acme"
        Item.DescriptionFormatted = Chr(2)
        ' Store writes the item under Pending and returns its number. ReloadLists lets the program
        ' see the item before Form3 is asked to show it.
        Dim Number As Integer = Store("Pending", Item)
        ReloadLists()
        OpenInForm3(2, Number)
        ' The handler is registered before Button16 is pressed because the definition opens as a
        ' dialog during that press. It changes the customer, the DH field and the customer name,
        ' picks RadioButton3 (asserted below as Tier 3), and sends with Button2.
        OnDialog(Of Form2)(Sub(D)
                               D.TextBox2.Text = "Acme West"
                               D.TextBox5.Text = "DH-7"
                               D.TextBox18.Text = "Jo Acme"
                               D.RadioButton3.Checked = True
                               D.Button2.PerformClick()
                           End Sub)
        Try
            UI.Run(Sub() Press(MyProject.Forms.Form3.Button16))
            Dim P As ProjectType = Fetch("Pending", Number)
            ' Title is still "Hinge cover": only the fields the dialog edited differ from what
            ' Store wrote.
            Assert.Equal({"Acme West", "Hinge cover", "DH-7", "Jo Acme"}, {P.Customer, P.Title, P.dh, P.CustomerName})
            Assert.Equal(3, P.Tier)
            ' The log entry names both the old and the new customer, with two spaces after each
            ' colon.
            Assert.Contains("Old Customer:  Acme  New Customer:  Acme West", P.Log)
            ' Project(PCurrent) is the program's loaded copy, so this checks that the change
            ' reached the in-memory list as well as the server file.
            UI.Run(Sub() Assert.Equal("Acme West", Project(PCurrent).Customer))
        Finally
            ' Form3 is closed even when an assertion fails, so later tests in the collection do
            ' not start with it open.
            UI.Run(Sub() MyProject.Forms.Form3.Close())
        End Try
    End Sub

    ' A draft is saved on the server, offered and loaded when the form opens again, and
    ' deleted from Setup (DELETE_DRAFT).
    <Fact>
    Public Sub DraftIsSavedReloadedAndDeleted()
        ' There is one draft per user, stored under Drafts as <UserName>-Draft.DAT.
        Dim Draft As String = Path.Combine(Program.Data, "Drafts", UserName & "-Draft.DAT")
        OpenNewRequest()
        UI.Run(Sub()
                   MyProject.Forms.Form2.TextBox1.Text = "Gear train draft"
                   MyProject.Forms.Form2.TextBox2.Text = "Initech"
                   MyProject.Forms.Form2.Button1.PerformClick()
               End Sub)
        Assert.True(File.Exists(Draft))
        ' The answer is queued before the form opens again, because opening it asks whether to
        ' load the saved draft; "Yes" loads it.
        UI.Answers.Enqueue("Yes")
        OpenNewRequest()
        UI.Run(Sub()
                   Assert.Equal({"Gear train draft", "Initech"}, {MyProject.Forms.Form2.TextBox1.Text, MyProject.Forms.Form2.TextBox2.Text})
                   ' This second "Yes" answers the question Button3 asks before the form closes.
                   ' WaitFor then waits until the program has left the new request form.
                   UI.Answers.Enqueue("Yes")
                   MyProject.Forms.Form2.Button3.PerformClick()
               End Sub)
        Assert.True(UI.WaitFor(Function() Not InNewForm))
        ' The Form6 handler is registered before Form1.Button4 is pressed, since that press opens
        ' Setup as a dialog. Button19 deletes the draft, and closing the dialog lets the press
        ' return.
        OnDialog(Of Form6)(Sub(D)
                               Press(D.Button19)
                               D.Close()
                           End Sub)
        UI.Run(Sub() Press(MyProject.Forms.Form1.Button4))
        Assert.False(File.Exists(Draft))
        ' After the delete the draft file is gone, and the program has reported the deletion in a
        ' message.
        Assert.Contains(UI.Messages, Function(M) M.Contains("Your saved draft has been deleted."))
    End Sub

    ' Additional requestors are removed one by one or all at once; the number boxes take
    ' digits and one point, drop the separators while edited and show them again after.
    <Fact>
    Public Sub RequestorListAndNumberBoxes()
        ' Everything below runs in one UI.Run, on the form's own thread. Application.DoEvents
        ' there lets the focus events fire before each check.
        OpenNewRequest()
        UI.Run(Sub()
                   With MyProject.Forms.Form2
                       ' Dialog5 adds each name with its Button3 and closes with its Button4.
                       ' Form2's Button4 opens Dialog5, so this handler must be set before
                       ' .Button4 is clicked.
                       OnDialog(Of Dialog5)(Sub(D)
                                                For Each Name As String In {"DAN", "EVE", "FAY"}
                                                    D.TextBox1.Text = Name
                                                    D.Button3.PerformClick()
                                                Next
                                                D.Button4.PerformClick()
                                            End Sub)
                       .Button4.PerformClick()
                       Assert.Equal({"DAN", "EVE", "FAY"}, .ListBox1.Items.Cast(Of String))
                       ' Selecting index 1 and pressing Button5 removes only that middle name.
                       ' Button6 then clears all the names that are left.
                       .ListBox1.SelectedIndex = 1
                       .Button5.PerformClick()
                       Assert.Equal({"DAN", "FAY"}, .ListBox1.Items.Cast(Of String))
                       .Button6.PerformClick()
                       Assert.Empty(.ListBox1.Items)
                       ' The same three rules are checked for each of the six number boxes in
                       ' turn.
                       For Each Box As TextBox In { .TextBox17, .TextBox20, .TextBox30, .TextBox32, .TextBox33, .TextBox34}
                           Box.Text = "12,345.5"
                           ' Focus enters the box, and DoEvents lets its focus handling run, which
                           ' removes the separators: "12,345.5" becomes "12345.5".
                           Shown(Box).Focus()
                           Application.DoEvents()
                           Assert.Equal("12345.5", Box.Text)
                           Box.Text = ""
                           ' Typed key by key, "7a.-5." keeps 7, drops a, keeps the first point,
                           ' drops -, keeps 5 and drops the second point, which leaves "7.5".
                           Type(Box, "7a.-5.")
                           Assert.Equal("7.5", Box.Text)
                           Box.Text = "2500"
                           ' Moving focus to TextBox1 makes the number box show its separators
                           ' again: "2500" becomes "2,500".
                           Shown(.TextBox1).Focus()
                           Application.DoEvents()
                           Assert.Equal("2,500", Box.Text)
                       Next
                       ' This "Yes" answers the question Button3 asks before the form closes.
                       UI.Answers.Enqueue("Yes")
                       .Button3.PerformClick()
                   End With
               End Sub)
        Assert.True(UI.WaitFor(Function() Not InNewForm))
    End Sub
End Class

' My Items (Form5), kept alive hidden after the start, and the dashboard.
<Collection("Program")>
Public Class MyItemsTests
    Inherits RequestTestBase

    ' The projects all these tests look at: A1 is the user's (engineer, an overdue task, parts,
    ' a date change, due in 11 years), A2 is QUINN's (overdue task, sales, journal note), P1 pending.
    Private Shared A1, A2, P1 As Integer

    Public Sub New(Program As ProgramFixture)
        MyBase.New(Program)
        ' The project numbers are Shared, so they outlive each test's instance. Prepare therefore
        ' runs only while A1 is still 0, that is once for all tests of this class in a run.
        If A1 = 0 Then Prepare()
        ' Form1.Button3 is pressed before every test of this class.
        UI.Run(Sub() Press(MyProject.Forms.Form1.Button3))
    End Sub

    Private Sub Prepare()
        ' The two project types Cogs and Sprockets are added here; the search criteria list later
        ' offers them.
        Settings("DEVELOPMENT_LOCATION ADD Plant A", "PROJECT_TYPE ADD Cogs", "PROJECT_TYPE ADD Sprockets", "PROGRAM_TYPE ADD Custom", "INITIATIVE ADD Growth")
        ' 4000 days ahead is the roughly 11 years given for A1 in the field comment: 4000 / 365 ≈
        ' 11.
        Dim Item As ProjectType = NewProject("Pulley housing", 4000)
        Item.Requestor = "ZED"
        Item.AssignedEngineer = UserName
        Item.ProductFamily = "Cogs"
        Item.AffectedParts = "PN-100" & vbCrLf & "PN-200" & vbCrLf
        ' This is a single date-change record. Its fields (an earlier date, the new date 4000 days
        ' out, a name, a date and the reason "Tooling late") are split by Chr(2), and the record
        ' ends with Chr(3). The change report later shows its count 1 and the reason.
        Item.FinishDateChange = "1/15/2030" & Chr(2) & DateIze(Today.AddDays(4000)) & Chr(2) & "ANN" & Chr(2) & "2/1/2029" & Chr(2) & "Tooling late" & Chr(2) & Chr(3)
        ' The third argument counts days from today, so -5 makes the task overdue. The 2.5 is the
        ' task's hours, which the task view and the dashboard later show.
        AddTask(Item, UserName, -5, 2.5)
        A1 = Store("Active", Item)
        Item = NewProject("Cam follower", -10)
        Item.Tier = 3
        Item.ProductFamily = "Sprockets"
        Item.AssignedSales = "QUINN"
        Item.EngineeringJournal = "Torque issue found in testing"
        ' QUINN's task is 3 days late, which the overdue list reads as "Overdue by 3 days". The
        ' user's own task on A2 is due in 3 days.
        AddTask(Item, "QUINN", -3)
        AddTask(Item, UserName, 3)
        A2 = Store("Active", Item)
        Item = NewProject("Spring clip", 60)
        Item.Tier = 2
        Item.Requestor = "ZED"
        P1 = Store("Pending", Item)
        ' The meeting list shows this file by its name without the extension, "Design review
        ' 2030".
        File.WriteAllText(Path.Combine(Program.Data, "Meetings", "Design review 2030.RTF"), "{\rtf1\ansi Minutes of the {\b design} review\par}")
        ReloadLists()
        ' Hidden, My Items refreshes itself every two minutes (Timer3), the meeting list every 20th
        ' time; here every 0.2 s until it shows the new projects and meeting. Its report criteria come from the settings at the program's start,
        ' which had none: they are filled as that start fills them.
        UI.Run(Sub()
                   ' Close leaves Form5 alive but hidden. The private FillReportCriteria is called
                   ' through reflection only when the type list does not yet hold "Cogs", so the
                   ' criteria are never filled twice.
                   F.Close()
                   If Not F.GroupBox7.Controls.OfType(Of CLB2).Any(Function(L) L.Items.Contains("Cogs")) Then F.GetType.GetMethod("FillReportCriteria", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(F, Nothing)
               End Sub)
        ' Fast() lowers Timer3 to 0.2 s on every poll. The wait ends once a refresh shows A1 in
        ' the project grid, the meeting in ListBox2, QUINN in the overdue list and the user's
        ' Engineering row in the workload grid.
        Assert.True(UI.WaitFor(Function() Fast() AndAlso Rows(F.DataGridView1).Any(Function(R) R.StartsWith(A1 & "|")) AndAlso F.ListBox2.Items.Contains("Design review 2030") AndAlso
                                   F.ListBox4.Items.Cast(Of String).Any(Function(L) L.EndsWith(":  QUINN")) AndAlso Rows(F.DataGridView5).Any(Function(R) R.StartsWith(UserName & "|Engineering|"))))
        ' Timer3 goes back to two minutes (120000 ms) so the refresh stops running underneath the
        ' tests.
        UI.Run(Sub() F.Timer3.Interval = 120000)
        Assert.DoesNotContain(UI.Messages, Function(M) M.Contains("Unable to update users")) ' Error -01291 while the user list fills
    End Sub

    ''' <summary>
    ''' This always returns True so it can lead an AndAlso chain inside WaitFor. It only ever lowers
    ''' the interval, so the caller must set it back afterwards.
    ''' </summary>
    Private Shared Function Fast() As Boolean
        If F.Timer3.Interval > 200 Then F.Timer3.Interval = 200
        Return True
    End Function

    ''' <summary>
    ''' This is a shorthand for the program's single Form5, which every test of this class shares.
    ''' </summary>
    Private Shared ReadOnly Property F As Form5
        Get
            Return MyProject.Forms.Form5
        End Get
    End Property

    ' The user's projects with the next step, the open tasks (overdue in red), a refresh that
    ' picks up a new task, and going to a project from the project list (ListBox3).
    <Fact>
    Public Sub MyProjectsTasksRefreshAndGoTo()
        UI.Run(Sub()
                   ' Rows joins each row's cells with "|". A1's row shows its one assigned task,
                   ' still open, and the next step that follows from that.
                   Assert.Contains(Rows(F.DataGridView1), Function(R) R.StartsWith(A1 & "|Pulley housing|1|Eng - Required|Not Started||1 Asgn. / 1 Open|Accept/Start Work|"))
                   ' Single holds because A1 has exactly one task. Its due date 5 days back makes
                   ' it "Overdue", and that status draws the row in DarkRed.
                   Dim Task As DataGridViewRow = F.DataGridView2.Rows.Cast(Of DataGridViewRow).Single(Function(R) CStr(R.Cells(0).Value) = CStr(A1))
                   Assert.Equal({"1", "Check the drawing", "ANN", "Overdue"}, {CStr(Task.Cells(1).Value), CStr(Task.Cells(2).Value), CStr(Task.Cells(3).Value), CStr(Task.Cells(6).Value)})
                   Assert.Equal(Drawing.Color.DarkRed, Task.DefaultCellStyle.ForeColor)
               End Sub)
        ' A3 is stored after the task view was filled, so it can only appear there through a
        ' refresh.
        Dim Item As ProjectType = NewProject("Idler arm", 30)
        AddTask(Item, UserName, 7)
        Dim A3 As Integer = Store("Active", Item)
        ReloadLists()
        Assert.True(UI.WaitFor(Function()
                                   ' Button29 is pressed on every poll until the refreshed task
                                   ' grid holds A3's task with the status Open.
                                   Press(F.Button29)
                                   Return Rows(F.DataGridView2).Any(Function(R) R.StartsWith(A3 & "|1|Check the drawing|ANN|") And R.EndsWith("|Open"))
                               End Function))
        UI.Run(Sub()
                   ' Spaces are removed before matching, so a list line with spaces around the
                   ' number still matches the prefix P<A1>:.
                   Shown(F.ListBox3).SelectedItem = F.ListBox3.Items.Cast(Of String).Single(Function(L) L.Replace(" ", "").StartsWith("P" & A1 & ":"))
                   ' Raise calls the protected OnDoubleClick, just as a double click on the list
                   ' would.
                   Raise(F.ListBox3, "OnDoubleClick", EventArgs.Empty)
               End Sub)
        Assert.True(UI.WaitFor(Function() ShownInForm3(A1)))
        UI.Run(Sub() MyProject.Forms.Form3.Close())
    End Sub

    ' A task's project opens read-only in Form2 (the one of the task chosen), whose
    ' Button7 goes to it in Form3; clicking a task shows its hours.
    <Fact>
    Public Sub TaskOpensReadOnlyAndGoesToProject()
        ' Seen is overwritten on each pass, and A1 comes last, so after the loop it holds what
        ' A1's dialog showed.
        Dim Seen As String = ""
        For Each Number As Integer In {A2, A1}
            ' The handler is set before F.Button7 opens the task's project. For A2 the dialog is
            ' just closed; for A1 its own Button7 goes on to the project in Form3.
            OnDialog(Of Form2)(Sub(D)
                                   Seen = D.Text & "|" & D.TextBox1.Text & "|" & D.Button2.Enabled & "|" & D.TextBox1.ReadOnly
                                   If Number = A1 Then D.Button7.PerformClick() Else D.Close()
                               End Sub)
            UI.Run(Sub()
                       Dim Task As DataGridViewRow = F.DataGridView2.Rows.Cast(Of DataGridViewRow).First(Function(R) CStr(R.Cells(0).Value) = CStr(Number))
                       ' Making the task the current cell and raising the cell click selects it.
                       ' The click also shows its hours, which are read after the loop from
                       ' TextBox15.
                       Shown(F.DataGridView2).CurrentCell = Task.Cells(0)
                       Raise(F.DataGridView2, "OnCellClick", New DataGridViewCellEventArgs(0, Task.Index))
                       Press(F.Button7)
                   End Sub)
        Next
        ' Read-only shows three ways: in the dialog's title, in a disabled Button2 and in TextBox1
        ' that cannot be edited.
        Assert.Equal("Update Project - Read-Only Permissions Enabled|Pulley housing|False|True", Seen)
        ' 2.5 is the hours given to A1's task in Prepare.
        UI.Run(Sub() Assert.Equal("2.5", F.TextBox15.Text))
        Assert.True(UI.WaitFor(Function() ShownInForm3(A1)))
        UI.Run(Sub() MyProject.Forms.Form3.Close())
    End Sub

    ' A person's overdue items are listed and mailed to them with the administrator's note;
    ' the workload counts each person's projects by tier.
    <Fact>
    Public Sub OverdueItemsAreMailedAndWorkloadCounted()
        Dim Since As Date = Now
        ' The note prompt is a plain Form with a text box and an OK button. The handler types the
        ' note and confirms it, and it is registered before the button that opens the prompt is
        ' pressed.
        OnDialog(Of Form)(Sub(D)
                              D.Controls.OfType(Of TextBox).First.Text = "Please update these"
                              D.Controls.OfType(Of Button).First(Function(B) B.Text = "OK").PerformClick()
                          End Sub)
        UI.Run(Sub()
                   ' Person lines end with ":  QUINN", with two spaces. Selecting the line fills
                   ' TextBox5 with the overdue items and TextBox6 with that person's projects.
                   Shown(F.ListBox4).SelectedItem = F.ListBox4.Items.Cast(Of String).First(Function(L) L.EndsWith(":  QUINN"))
                   Assert.Contains("Project " & A2 & ":  Task #1 Overdue by 3 days.", F.TextBox5.Text)
                   Assert.Contains("Project " & A2 & ":  Cam follower", F.TextBox6.Text)
                   Press(F.Button10)
                   ' QUINN is the sales person only on A2, so among the counts after the name and
                   ' role exactly one is 1.
                   Assert.Contains(Rows(F.DataGridView5), Function(R) R.StartsWith("QUINN|Sales|0|0|1|0|"))
                   Assert.Contains(Rows(F.DataGridView5), Function(R) R.StartsWith(UserName & "|Engineering|"))
               End Sub)
        ' The mailed text must carry the notification subject, the recipient, the administrator's
        ' note and the overdue item itself.
        Dim Sent As String = Mail(Since)
        Assert.Contains("Project Tracker Notification of Overdue Items", Sent)
        Assert.Contains("To: QUINN", Sent)
        Assert.Contains("Please update these", Sent)
        Assert.Contains("Task #1 Overdue by 3 days.", Sent)
    End Sub

    ' The project search report lists what matches and draws its Gantt chart.
    <Fact>
    Public Sub SearchReportWithGantt()
        UI.Run(Sub()
                   ' The search term "pulley" is matched regardless of case, and only A1's title
                   ' contains it.
                   For Each Box As CheckBox In {F.CheckBox3, F.CheckBox8, F.CheckBox9, F.CheckBox10, F.CheckBox11, F.CheckBox12, F.CheckBox40}
                       Box.Checked = True
                   Next
                   F.TextBox9.Text = "pulley"
                   Press(F.Button18)
                   ' Only the first five fields of each row are compared: number, title, tier,
                   ' status and product type.
                   Assert.Equal({A1 & "|Pulley housing|1|Active|Cogs"}, Rows(F.DataGridView3).Select(Function(R) String.Join("|", R.Split("|"c).Take(5))))
                   Dim Entered As Date = Today.AddDays(-30)
                   ' The chart starts on the first day of the month in which A1 was entered, taken
                   ' here as 30 days ago; an entry on the 20th, for example, gives a start on the
                   ' 1st of that month. The chart ends after A1's due date 4000 days out.
                   Assert.Equal(New Date(Entered.Year, Entered.Month, 1), F.GanttChart1.FromDate)
                   Assert.True(F.GanttChart1.ToDate > Today.AddDays(4000))
                   ' The term is cleared because Form5, and with it this box, is shared by the
                   ' other tests.
                   F.TextBox9.Text = ""
               End Sub)
    End Sub

    ' The requested-date change report and its Excel export (the workbook file).
    <Fact>
    Public Sub DateChangeReportGoesToExcel()
        Dim Since As Date = Now
        UI.Run(Sub()
                   F.CheckBox29.Checked = True
                   F.CheckBox34.Checked = True
                   F.RadioButton4.Checked = True
                   Press(F.Button27)
                   ' A1's row shows its single date change: a 2030 date, the count 1 and the
                   ' reason.
                   Assert.Contains(Rows(F.DataGridView4), Function(R) R.StartsWith(A1 & "|1|ACTIVE|Pulley housing|") And R.Contains("/2030") And R.EndsWith("|1|Tooling late"))
                   Press(F.Button28)
               End Sub)
        ' Single fails unless exactly one workbook was written to the temp folder since the test
        ' began.
        Dim Book As String = Directory.GetFiles(Path.GetTempPath, "Workbook*.xls").Where(Function(B) File.GetLastWriteTime(B) >= Since).Single
        Dim Text As String = File.ReadAllText(Book)
        For Each Value As String In {"# Changes", "Reason 1", "Pulley housing", "Tooling late"}
            ' Each value must appear as the whole content between markup brackets, as a cell of
            ' the export.
            Assert.Contains(">" & Value & "<", Text)
        Next
    End Sub

    ' The affected parts of the active projects, saved as a file and mailed.
    <Fact>
    Public Sub AffectedPartsAreListedSavedAndMailed()
        Dim Since As Date = Now, Saved As String = Path.Combine(Program.Temp, "parts.rtf")
        ' SaveAs is set up before the save button is pressed, with the file whose text is read
        ' back below.
        SaveAs(Saved)
        UI.Run(Sub()
                   F.CheckBox28.Checked = True
                   Press(F.Button21)
                   ' A1's two parts appear in the order they were stored, one line each. Carriage
                   ' returns are dropped so that only line feeds separate the lines.
                   Assert.Contains("PN-100 -- from Project " & A1 & vbLf & "PN-200 -- from Project " & A1, F.RichTextBox4.Text.Replace(vbCr, ""))
                   Press(F.Button22)
               End Sub)
        Assert.Contains("PN-200 -- from Project " & A1, File.ReadAllText(Saved))
        ' The recipient is set before Button23 sends the mail.
        Recipient("QUINN")
        UI.Run(Sub() Press(F.Button23))
        Dim Sent As String = Mail(Since)
        Assert.Contains("List of Affect Parts from Active Project Tracker Projects", Sent)
        Assert.Contains("PN-100 -- from Project " & A1, Sent)
    End Sub

    ' Meeting minutes from the server's Meetings folder are shown, saved and mailed as HTML.
    <Fact>
    Public Sub MeetingMinutesAreShownSavedAndMailed()
        Dim Since As Date = Now, Saved As String = Path.Combine(Program.Temp, "minutes.rtf")
        SaveAs(Saved)
        UI.Run(Sub()
                   ' Selecting the name loads that RTF file, shown as plain text in RichTextBox3.
                   Shown(F.ListBox2).SelectedItem = "Design review 2030"
                   Assert.Contains("Minutes of the design review", F.RichTextBox3.Text)
                   Press(F.Button6)
               End Sub)
        Assert.Contains("Minutes of the", File.ReadAllText(Saved))
        Recipient("QUINN")
        UI.Run(Sub() Press(F.Button8))
        Dim Sent As String = Mail(Since)
        Assert.Contains("Subject: Design review 2030", Sent)
        ' The pattern allows markup around "design", which is set in bold in the minutes.
        Assert.Matches("Minutes of the .*design.* review", Sent)
    End Sub

    ' News items are added, edited and deleted on the server (ADD_NEWS) and listed.
    <Fact>
    Public Sub NewsIsAddedEditedAndDeleted()
        Dim News As String = Path.Combine(Program.Data, "News.txt")
        ' Listed gives the index of the item whose message starts with the title and a colon, or
        ' -1 when there is none.
        Dim Listed = Function(Title As String) F.ListBox7.Items.Cast(Of MyListBoxItem).ToList.FindIndex(Function(I) I.Message.StartsWith(Title & ":"))
        ' Stored reads the lines of News.txt that hold "Plant shutdown"; when the file is missing
        ' it gives an empty array.
        Dim Stored = Function() If(File.Exists(News), File.ReadAllLines(News).Where(Function(L) L.Contains("Plant shutdown")).ToArray, {})
        UI.Run(Sub()
                   Press(F.Button48)
                   F.TextBox7.Text = "Plant shutdown notice"
                   F.TextBox12.Text = "The plant closes for two days."
                   F.DateTimePicker1.Value = Today
                   F.DateTimePicker12.Value = Today.AddDays(5)
                   Press(F.Button46)
                   Assert.True(Listed("Plant shutdown notice") >= 0)
               End Sub)
        ' Exactly one stored line is expected. Its fields are split by Chr(5): field 0, then
        ' title, text, start date, end date and author.
        Dim Fields() As String = Stored().Single.Split(Chr(5))
        Assert.Equal({"Plant shutdown notice", "The plant closes for two days.", DateIze(Today), DateIze(Today.AddDays(5)), UserName}, Fields.Skip(1).Take(5))
        UI.Run(Sub()
                   F.ListBox7.SelectedIndex = Listed("Plant shutdown notice")
                   Press(F.Button43)
                   F.TextBox7.Text = "Plant shutdown moved"
                   Press(F.Button46)
                   Assert.True(Listed("Plant shutdown moved") >= 0)
               End Sub)
        ' After the edit the single line keeps its field 0 and carries the new title, so an edit
        ' replaces the item rather than adding one.
        Assert.Equal(Fields(0) & Chr(5) & "Plant shutdown moved", String.Join(Chr(5), Stored().Single.Split(Chr(5)).Take(2)))
        UI.Run(Sub()
                   F.ListBox7.SelectedIndex = Listed("Plant shutdown moved")
                   Press(F.Button44)
                   Assert.Equal(-1, Listed("Plant shutdown moved"))
               End Sub)
        ' The delete removes the item both from the list and from News.txt.
        Assert.Empty(Stored())
    End Sub

    ' Who is logged on, and the submission statistics of one requestor (headings styled).
    <Fact>
    Public Sub LoggedOnUsersAndSubmissionStatistics()
        UI.Run(Sub()
                   Press(F.Button11)
                   ' Each logged-on entry starts with a user name followed by " on computer ".
                   Assert.Contains(F.ListBox5.Items.Cast(Of String), Function(U) U.StartsWith(UserName & " on computer "))
                   F.RadioButton1.Checked = True
                   F.TextBox1.Text = "ZED"
                   Press(F.Button1)
                   Dim Report As String = F.RichTextBox1.Text.Replace(vbCr, "")
                   ' No "<" is left, so every tag in the report text was styled and removed.
                   Assert.DoesNotContain("<", Report)
                   Assert.Contains("Proposed projects:" & vbLf & "P" & P1 & " (Tier 2):  Spring clip", Report)
                   Assert.Contains("Active projects:" & vbLf & "P" & A1 & " (Tier 1):  Pulley housing", Report)
                   ' A1 and P1 have ZED as their requestor and A2 does not, which gives the count
                   ' of 2.
                   Assert.Matches("Total:  2 projects found for this search out of \d+ total submissions", Report)
                   ' Three characters of "Summary:" are selected so that their font can be read;
                   ' it must be bold.
                   F.RichTextBox1.Select(F.RichTextBox1.Text.IndexOf("Summary:"), 3)
                   Assert.True(F.RichTextBox1.SelectionFont.Bold)
               End Sub)
    End Sub

    ' The part watch list is saved when My Items closes and loads back line by line (as a
    ' restart loads it), and parts found in active projects are listed at the next refresh.
    <Fact>
    Public Sub PartWatchListIsSavedAndSearched()
        UI.Run(Sub()
                   Shown(F.RichTextBox2).Text = "pn-200" & vbLf & "XX-999" & vbLf & "pn-100"
                   ' The box is marked modified so that closing My Items saves it.
                   F.RichTextBox2.Modified = True
                   F.Close()
                   ' The box is cleared and the saved file loaded back, as a restart loads it, so
                   ' the search runs on what was saved.
                   F.RichTextBox2.Clear()
                   F.RichTextBox2.LoadFile(Path.Combine(Program.Data, "SearchLists", UserName & ".RTF"))
               End Sub)
        ' Found parts are listed upper-cased, even though they were entered in lower case.
        Assert.True(UI.WaitFor(Function() Fast() AndAlso F.ListBox6.Items.Contains("PN-200:  found in P" & A1) AndAlso F.ListBox6.Items.Contains("PN-100:  found in P" & A1)))
        UI.Run(Sub()
                   F.Timer3.Interval = 120000
                   ' XX-999, which no project holds, still gets a line in the list.
                   Assert.Contains("XX-999", F.ListBox6.Items.Cast(Of String))
               End Sub)
    End Sub

    ' An administrator locks everyone else out with a message (AdminLockout.txt and
    ' AdminMessage.txt on the server) and lifts it again.
    <Fact>
    Public Sub AdminLockoutAndMessage()
        Dim Lock As String = Path.Combine(Program.Data, "AdminLockout.txt"), Message As String = Path.Combine(Program.Data, "AdminMessage.txt")
        Try
            UI.Run(Sub()
                       F.CheckBox1.Checked = False
                       F.CheckBox2.Checked = True
                       F.DateTimePicker3.Value = Today.AddDays(2)
                       F.TextBox8.Text = "Servers move tonight."
                       Press(F.Button16)
                       ' GlobalLockout and BMessage are the program's in-memory state, set by the
                       ' same press that writes the two files.
                       Assert.True(GlobalLockout)
                       Assert.Equal("Disable Lockout", F.Button16.Text)
                       Assert.Contains("Servers move tonight.", BMessage)
                   End Sub)
            Dim Lines() As String = File.ReadAllLines(Lock)
            ' The first line names who set the lockout. The next lines are the start date, today,
            ' and the end date two days later.
            Assert.StartsWith("Lockout set by " & UserName & " on ", Lines(0))
            Assert.Equal({DateIze(Today), DateIze(Today.AddDays(2))}, Lines.Skip(1))
            Assert.Equal({"NOTICE:  Message from the Project Tracker administrator", "Servers move tonight."}, File.ReadAllLines(Message))
        Finally
            ' Button16 toggles the lockout. Pressing it again here lifts the lockout even when an
            ' assertion failed, so later tests are not locked out.
            UI.Run(Sub() Press(F.Button16))
        End Try
        ' Lifting the lockout removes both files.
        Assert.False(File.Exists(Lock) Or File.Exists(Message))
        UI.Run(Sub()
                   Assert.False(GlobalLockout)
                   Assert.Equal("Enable Lockout", F.Button16.Text)
               End Sub)
    End Sub

    ' The dashboard lists the open tasks; an employee's tasks and hours open in Form23.
    <Fact>
    Public Sub DashboardShowsAnEmployeesTasks()
        ' The dashboard opens from the Form1 menu in its own UI.Run; the next UI.Run then finds
        ' Form16 filled.
        UI.Run(Sub() MyProject.Forms.Form1.DashboardToolStripMenuItem.PerformClick())
        UI.Run(Sub()
                   With MyProject.Forms.Form16
                       ' Column 4 holds the person, so Mine is the list of the user's task rows.
                       Dim Mine As List(Of DataGridViewRow) = .DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(R) CStr(R.Cells(4).Value) = UserName).ToList
                       .DataGridView1.CurrentCell = Mine.First(Function(R) CStr(R.Cells(0).Value) = CStr(A1)).Cells(0)
                       .Button1.PerformClick()
                       ' Button1 opens the employee's details as a Form23 owned by Form16. Its
                       ' rows must match Mine one to one.
                       Dim Details As Form23 = .OwnedForms.OfType(Of Form23).Single
                       Assert.Equal(UserName, Details.Label1.Text)
                       Assert.Equal(Mine.Count, Details.DataGridView1.Rows.Count)
                       ' The 2.5 at the end of the row is A1's task hours.
                       Assert.Contains(Rows(Details.DataGridView1), Function(R) R.StartsWith(A1 & "|Pulley housing|Check the drawing") And R.EndsWith("|2.5"))
                       Details.Button1.PerformClick()
                       .Close()
                   End With
               End Sub)
    End Sub

    ' Rules: each criterion of the search report narrows it as its label says; a search
    ' without a project type, or with journal areas but no term, is refused.
    <Fact>
    Public Sub SearchCriteriaNarrowTheReport()
        ' Labelled finds a checkbox by its text among the controls that share Button18's parent.
        Dim Labelled = Function(Text As String) F.Button18.Parent.Controls.OfType(Of CheckBox).Single(Function(C) C.Text = Text)
        Dim Found = Function(Setup As Action) As String
                        Dim Result As String = ""
                        UI.Run(Sub()
                                   For Each Box As CheckBox In {F.CheckBox3, F.CheckBox4, F.CheckBox5, F.CheckBox6, F.CheckBox7, F.CheckBox8, F.CheckBox9, F.CheckBox10, F.CheckBox11, F.CheckBox12, F.CheckBox40}
                                       ' "CheckBox" is 8 characters, so Substring(8) is the number
                                       ' in the name: CheckBox10 gives 10, which is at least 8, so
                                       ' it is checked; CheckBox5 gives 5, so it is not. CheckBox3
                                       ' is on and CheckBox40 is off.
                                       Box.Checked = Box Is F.CheckBox3 Or (Box IsNot F.CheckBox40 And CInt(Box.Name.Substring(8)) >= 8)
                                   Next
                                   For Each Box As TextBox In {F.TextBox9, F.TextBox10, F.TextBox11, F.TextBox13}
                                       Box.Text = ""
                                   Next
                                   For Each Button As Button In {F.Button31, F.Button33, F.Button35, F.Button37, F.Button26}
                                       Press(Button)
                                   Next
                                   Setup()
                                   Press(F.Button18)
                                   ' Only A1 and A2 are kept, sorted and joined by commas, so
                                   ' projects from other tests cannot change the result. An empty
                                   ' result gives "".
                                   Result = String.Join(",", Rows(F.DataGridView3).Select(Function(R) CInt(R.Split("|"c)(0))).Where(Function(N) N = A1 Or N = A2).OrderBy(Function(N) N))
                               End Sub)
                        Return Result
                    End Function
        Dim Types As CLB2 = Nothing, Areas As CLB2 = Nothing
        UI.Run(Sub()
                   ' The type list is the list in GroupBox7 that holds "Cogs". GroupBox9 holds the
                   ' single journal-area list.
                   Types = F.GroupBox7.Controls.OfType(Of CLB2).First(Function(L) L.Items.Contains("Cogs"))
                   Areas = F.GroupBox9.Controls.OfType(Of CLB2).Single
               End Sub)
        Assert.Equal(A1 & "," & A2, Found(Sub() Return))
        Assert.Equal(CStr(A1), Found(Sub() F.CheckBox10.Checked = False))
        ' A1, due far ahead, is on time and A2 is overdue, so unchecking either box leaves only
        ' the other project.
        Assert.Equal(CStr(A2), Found(Sub() Labelled("On time").Checked = False))
        Assert.Equal(CStr(A1), Found(Sub() Labelled("Overdue").Checked = False))
        ' The name search matches QUINN, A2's sales person, regardless of case.
        Assert.Equal(CStr(A2), Found(Sub() F.TextBox11.Text = "quinn"))
        Assert.Equal("", Found(Sub() F.TextBox10.Text = "no such words"))
        ' Only A1 has Cogs as its product family. Button34 is pressed before that item is checked.
        Assert.Equal(CStr(A1), Found(Sub()
                                         Press(F.Button34)
                                         Types.SetItemChecked(Types.Items.IndexOf("Cogs"), True)
                                     End Sub))
        ' "torque" appears in A2's engineering journal, which is searched under the Engineering
        ' area.
        Assert.Equal(CStr(A2), Found(Sub()
                                         F.TextBox13.Text = "torque"
                                         Areas.SetItemChecked(Areas.Items.IndexOf("Engineering"), True)
                                     End Sub))
        ' The messages are cleared so the checks below see only the refusals that follow.
        UI.Messages.Clear()
        ' With no term the search is refused with a message. The grid keeps the previous result,
        ' A2, which is why A2 is expected here.
        Assert.Equal(CStr(A2), Found(Sub() Areas.SetItemChecked(0, True)))
        Assert.Contains(UI.Messages, Function(M) M.Contains("have not specified a search term"))
        ' This search is refused too, so the grid again still shows A2.
        Assert.Equal(CStr(A2), Found(Sub() F.CheckBox3.Checked = False))
        Assert.Contains(UI.Messages, Function(M) M.Contains("At least one project type must be selected"))
    End Sub
End Class

' Rules the requests rest on: the serialization binder, input cleaning, the CRC, report text styling.
<Collection("Program")>
Public Class RequestRuleTests
    Inherits RequestTestBase

    Public Sub New(Program As ProgramFixture)
        MyBase.New(Program)
    End Sub

    ' A type name from another program version or from the server maps onto the program's own
    ' type, anything else to the name in this assembly; the training and maintenance types of other
    ' programs, and any type outside this assembly, are refused (so is data holding one).
    <Fact>
    Public Sub BinderMapsTypeNamesOntoTheProgramsTypes()
        Dim Binder As New BinderUniversal
        Dim Cases As New Dictionary(Of String, Type) From {
            {"PrivoLiaServer.ProjectType", GetType(ProjectType)}, {"Tracker.Module1+Users_Type", GetType(Users_Type)},
            {"Tracker.Module1+ProtoStatusStructure", GetType(ProtoStatusStructure)}, {"Old.MEETING_TYPE", GetType(Meeting_Type)},
            {"PrivoLiaServer.SecureProjectStructure", GetType(SecureProjectStructure)}, {"X.SOT+SendObjectType", GetType(SOT.SendObjectType)},
            {"X.TransitionStructure", GetType(TransitionStructure)}, {"PrivoLiaServer.CalendarItemStructure", GetType(CalendarItemStructure)},
            {"PrivoLia.Form2", GetType(Form2)}}
        For Each Item In Cases
            ' Whatever assembly and namespace the name gives, each case maps to the program's type
            ' of the same name, including nested names after "+".
            Assert.Equal(Item.Value, Binder.BindToType("Other, Version=1.0.0.0", Item.Key))
        Next
        For Each Refused As String In {"Safety.TrainingRecordType", "Safety.MsdsRecordType", "Plant.MaintenanceRequestStructure", "System.String"}
            ' Each refused name throws SerializationException rather than binding to any type.
            Assert.Throws(Of Runtime.Serialization.SerializationException)(Function() Binder.BindToType("Other, Version=1.0.0.0", Refused))
        Next
        Dim Original As ProjectType = NewProject("Round trip", 5)
        AddTask(Original, "ANN", 2, 1.5)
        Using Stream As New MemoryStream
            Dim Formatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
            Formatter.Serialize(Stream, Original)
            Stream.Position = 0
            ' The binder is set only for reading, so only deserialization passes through
            ' BinderUniversal.
            Formatter.Binder = New BinderUniversal
            Dim Copy As ProjectType = Formatter.Deserialize(Stream)
            ' The title, the requested date, and the first task's person and hours survive the
            ' round trip.
            Assert.Equal({Original.Title, Original.RequestedDate, "ANN"}, {Copy.Title, Copy.RequestedDate, Copy.TaskAssignedTo(0)})
            Assert.Equal(1.5, Copy.TaskHours(0))
            ' SetLength(0) empties the stream so that it can hold the second payload.
            Stream.SetLength(0)
            Formatter.Serialize(Stream, New List(Of String) From {"Round trip"})
            Stream.Position = 0
            ' A List(Of String) is a type outside this assembly, so reading it back is refused.
            Assert.Throws(Of Runtime.Serialization.SerializationException)(Function() Formatter.Deserialize(Stream))
        End Using
    End Sub

    ' StringSafe and Stringize turn nothing, blanks and failures into ""; CleanInput strips the
    ' characters 0 to 8 the protocol uses as separators (CleanInputAll the tab too).
    <Fact>
    Public Sub InputIsCleaned()
        ' Text made only of blanks becomes "", but text with content keeps its spaces.
        Assert.Equal({"", "", " a "}, {StringSafe(Nothing), StringSafe(" " & vbTab & vbCrLf), StringSafe(" a ")})
        Assert.Equal({"", "", "", "12", "x"}, {Stringize(Nothing), Stringize(DBNull.Value), Stringize(New Object), Stringize(12), Stringize("x")})
        ' Separators holds the nine characters Chr(0) to Chr(8).
        Dim Separators As String = String.Concat(Enumerable.Range(0, 9).Select(Function(C) Chr(C)))
        ' Tab is Chr(9) and the line break is Chr(13) and Chr(10), so CleanInput keeps them and
        ' drops only Chr(0) to Chr(8).
        Assert.Equal("ab" & vbTab & "c" & vbCrLf, CleanInput("a" & Separators & "b" & vbTab & "c" & vbCrLf))
        ' CleanInputAll drops the tab as well but keeps the line break.
        Assert.Equal("abc" & vbCrLf, CleanInputAll("a" & Separators & "b" & vbTab & "c" & vbCrLf))
        Assert.Equal({"", "", " x "}, {CleanInput(Nothing), CleanInput("  "), CleanInput(" x ")})
    End Sub

    ' GetCRC32 is the standard CRC-32 of the rest of the stream, in upper-case hex without leading
    ' zeros ("0" for nothing left), across reads of more than one buffer.
    <Fact>
    Public Sub CrcIsTheStandardCrc32()
        ' Crc starts the stream at Skip, so only the bytes after that position are summed.
        Dim Crc = Function(Data As Byte(), Skip As Integer) As String
                      Using Stream As New MemoryStream(Data)
                          Stream.Position = Skip
                          Return GetCRC32(Stream)
                      End Using
                  End Function
        ' Ascii turns each character into one byte.
        Dim Ascii = Function(Text As String) Text.Select(Function(C) CByte(AscW(C))).ToArray
        ' "123456789" gives CBF43926, the usual CRC-32 check value.
        Assert.Equal("CBF43926", Crc(Ascii("123456789"), 0))
        Assert.Equal("E8B7BE43", Crc(Ascii("a"), 0))
        ' The expected value has six hex digits, not eight, so leading zeros are left out.
        Assert.Equal("1685F0", Crc(Ascii("x31"), 0))
        ' Skipping the two underscores gives the same CRC as the bare digits.
        Assert.Equal("CBF43926", Crc(Ascii("__123456789"), 2))
        Assert.Equal("0", Crc(Ascii("abc"), 3))
        ' The 5120 bytes cycle through 0 to 255, enough to need more than one read.
        Assert.Equal("670222CB", Crc(Enumerable.Range(0, 5120).Select(Function(I) CByte(I Mod 256)).ToArray, 0))
    End Sub

    ' FixText styles and untags one <Tag>...</Tag> span per call, whatever the case of the tag, and
    ' reports that it is done when no complete span is left.
    <Fact>
    Public Sub ReportTextTagsAreStyled()
        UI.Run(Sub()
                   Dim F As Form5 = MyProject.Forms.Form5
                   Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
                   ' Fix calls the private FixText and Done reads the private DoneFixing, both
                   ' through reflection.
                   Dim Fix = Sub(Tag As String) F.GetType.GetMethod("FixText", Flags).Invoke(F, {Tag})
                   Dim Done = Function() CBool(F.GetType.GetField("DoneFixing", Flags).GetValue(F))
                   ' DoneFixing is reset first, so only the calls below can set it.
                   F.GetType.GetField("DoneFixing", Flags).SetValue(F, False)
                   F.RichTextBox1.Text = "b<h1>Head</H1>c<II>item</ii>"
                   ' The tag case is ignored: "H1" matches both "<h1>" and "</H1>". After the tags
                   ' are removed, "Head" stands at index 1 with length 4 and is bold.
                   Fix("H1")
                   Assert.False(Done())
                   Assert.Equal("bHeadc<II>item</ii>", F.RichTextBox1.Text)
                   F.RichTextBox1.Select(1, 4)
                   Assert.True(F.RichTextBox1.SelectionFont.Bold)
                   Fix("II")
                   Assert.Equal("bHeadcitem", F.RichTextBox1.Text)
                   ' "bHeadc" is 6 characters long, so "item" starts at index 6.
                   F.RichTextBox1.Select(6, 4)
                   Assert.True(F.RichTextBox1.SelectionFont.Italic)
                   ' No H1 span is left, so this call sets DoneFixing to True.
                   Fix("H1")
                   Assert.True(Done())
                   F.GetType.GetField("DoneFixing", Flags).SetValue(F, False)
                   F.RichTextBox1.Text = "a</H1>b<H1>c"
                   ' A closing tag that comes before its opening tag is no complete span, so the
                   ' text stays as it was and DoneFixing is True.
                   Fix("H1")
                   Assert.True(Done())
                   Assert.Equal("a</H1>b<H1>c", F.RichTextBox1.Text)
               End Sub)
    End Sub
End Class
End Namespace
