' Drives the running program's forms through the PlanSteps helpers to check the project plan, its
' Gantt views, templates and the master calendar end to end, and checks the scheduling rules
' directly. Each PlanTests case opens an active project and changes it through the forms inside
' UI.Run or Act. It then reads back the stored project, the grid and the files the program writes
' under PMPath and the temp folders, and ends with CloseForm3. PlanRuleTests calls the
' business-day, date-text, loop and re-dating functions without forms, swapping in a test calendar
' only while each check runs. Both classes join the "Program" collection, so they share one
' ProgramFixture and session state such as UserName, IsAdmin and CalendarListMaster.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms.Calendar
Imports PrivoLia.My

' The project plan in Form3 and Form17, its Gantt views
' (Form3, Form14, Form15), templates (Form19) and the master calendar (Form18, Form20).
<Collection("Program")>
Public Class PlanTests
    Inherits PlanSteps
    ''' <summary>
    ''' Held only for its Temp folder, where the chart images are written.
    ''' </summary>
    Private ReadOnly Program As ProgramFixture

    Public Sub New(Program As ProgramFixture)
        Me.Program = Program
    End Sub

    ' Plan rows added in Form17 (business-day dates; a dependent row starts the
    ' business day after its predecessor ends), edited (the dependent row follows) and deleted
    ' with Form17's Delete (Form3's Timer13 and Delete button); a task marked complete
    ' instead of assigned still needs its description.
    <Fact>
    Public Sub PlanRowsAreAddedEditedAndDeleted()
        Dim Num As String = ActiveProject()
        Open(Num)
        ' AddRow returns the new row's ID. With no days off, 4 business days from Monday end that
        ' Friday, Monday+4; the dependent Prototype row starts the next business day, Monday+7,
        ' and its 3 days end on Thursday, Monday+10.
        Dim Phase As String = AddRow("Design", "Phase", Monday, 4)
        Dim Part As String = AddRow("Prototype", "Milestone", Monday, 3, Phase)
        ' Stored fields: 0 colour, 1 description, 2 kind, 3 start, 4 finish, 7 predecessors, 8 ID,
        ' the order PlanRow in PlanRuleTests also builds.
        Assert.Equal({"Black", "Design", "Phase", DateIze(Monday), DateIze(Monday.AddDays(4))}, Row(Num, Phase).Take(5))
        Assert.Equal({Phase, DateIze(Monday.AddDays(7)), DateIze(Monday.AddDays(10))}, {Row(Num, Part)(7), Row(Num, Part)(3), Row(Num, Part)(4)})
        UI.Run(Sub()
            SelectRows(Phase)
            Press(F3.Button79)
            F17.TextBox5.Text = "Design review"
            ' Five business days from Monday end on the following Monday, Monday+7, which pushes
            ' the dependent row one day later, to Monday+8 through Monday+11.
            F17.TextBox8.Text = "5"
            Press(F17.Button16)
        End Sub)
        Assert.Equal({"Design review", DateIze(Monday.AddDays(7))}, {Row(Num, Phase)(1), Row(Num, Phase)(4)})
        Assert.Equal({DateIze(Monday.AddDays(8)), DateIze(Monday.AddDays(11))}, {Row(Num, Part)(3), Row(Num, Part)(4)})
        UI.Run(Sub()
            SelectRows(Part)
            Press(F3.Button79)
            Press(F17.Button12)
        End Sub)
        ' Polled with Wait rather than asserted at once; the phase itself must survive the
        ' deletion of its dependent row.
        Wait(Function() Row(Num, Part) Is Nothing)
        Assert.NotNull(Row(Num, Phase))
        ' The count taken here lets the rejected Complete task be checked by the number of rows
        ' alone.
        Dim Count As Integer = Rows(Num).Length
        UI.Run(Sub()
            Press(F3.Button78)
            F17.ComboBox2.Text = "Task"
            F17.ComboBox1.Text = "Complete"
            UI.Answers.Enqueue("Yes")
            Press(F17.Button16)
            Assert.Contains("The Item Description cannot be blank.", UI.Messages.Last)
            F17.Close()
        End Sub)
        Assert.Equal(Count, Rows(Num).Length)
        CloseForm3()
    End Sub

    ' Rows moved up, copied and pasted at the end, cut and pasted at the top, and
    ' several rows edited at once (only the field the user changed is marked); an assigned task
    ' is left out of a multi-edit.
    <Fact>
    Public Sub PlanRowsAreMovedCopiedAndMultiEdited()
        Dim Num As String = ActiveProject()
        Open(Num)
        Dim First As String = AddRow("Order parts", "Milestone", Monday, 1)
        Dim Second As String = AddRow("Assemble", "Milestone", Monday, 2)
        ' Button81 on the later row moves it up one place, so afterwards it sits directly before
        ' First in stored order.
        UI.Run(Sub()
            SelectRows(Second)
            Press(F3.Button81)
        End Sub)
        Dim IDs As List(Of String) = Rows(Num).Select(Function(R) R(8)).ToList
        Assert.Equal(IDs.IndexOf(First) - 1, IDs.IndexOf(Second))
        ' PasteAt selects a single grid row (the last one when given a negative index) and pastes
        ' there through the context menu item.
        Dim PasteAt = Sub(Grid As Integer)
            F3.DataGridView6.ClearSelection()
            F3.DataGridView6.Rows(If(Grid < 0, F3.DataGridView6.Rows.Count - 1, Grid)).Selected = True
            F3.PasteSelectionAtCurrentLocationToolStripMenuItem.PerformClick()
        End Sub
        UI.Run(Sub()
            SelectRows(First)
            F3.ToolStripMenuItem4.PerformClick()
            PasteAt(-1)
        End Sub)
        ' A pasted copy keeps the description but loses its predecessors in field 7 and gets a new
        ' ID in field 8.
        Dim Copy() As String = Rows(Num).Last
        Assert.Equal({"Order parts", ""}, {Copy(1), Copy(7)})
        Assert.NotEqual(First, Copy(8))
        UI.Run(Sub()
            SelectRows(Copy(8))
            F3.ToolStripMenuItem5.PerformClick()
            UI.Answers.Enqueue("Yes")
            PasteAt(0)
        End Sub)
        ' Cut and paste moves rather than duplicates: the copy's ID appears exactly once, in the
        ' top row.
        Assert.Equal({Copy(8), "Order parts"}, {Rows(Num)(0)(8), Rows(Num)(0)(1)})
        Assert.Equal(1, Rows(Num).Count(Function(R) R(8) = Copy(8)))
        UI.Run(Sub()
            ' With two rows selected, Button79 opens a multi-edit with no field marked. Typing
            ' into TextBox12 marks CheckBox7, and only marked fields are written, so both rows get
            ' 7 in field 5 while the unselected copy keeps 0.
            SelectRows(First, Second)
            Press(F3.Button79)
            Assert.False(F17.CheckBox3.Checked Or F17.CheckBox4.Checked Or F17.CheckBox7.Checked)
            F17.TextBox12.Text = "7"
            Assert.True(F17.CheckBox7.Checked)
            Press(F17.Button5)
        End Sub)
        Assert.Equal({"7", "7", "0"}, {Row(Num, First)(5), Row(Num, Second)(5), Row(Num, Copy(8))(5)})
        UI.Run(Sub()
            Press(F3.Button78)
            F17.ComboBox2.Text = "Task"
            F17.TextBox5.Text = "Pack"
            F17.ComboBox4.SelectedItem = "ENG2"
            F17.DateTimePicker2.Value = Monday
            F17.TextBox8.Text = "2"
            UI.Answers.Enqueue("Yes")
            Press(F17.Button16)
        End Sub)
        ' A Task row with an assignee is stored with field 0 starting with ">", and it is this row
        ' that the next multi-edit leaves out.
        Dim Packed() As String = Rows(Num).Last
        Assert.StartsWith(">", Packed(0))
        UI.Run(Sub()
            SelectRows(First, Packed(8))
            UI.Answers.Enqueue("No")
            Press(F3.Button79)
            ' After No is given to the prompt, the message names the left-out row's ID followed by
            ' ":  Assigned task".
            Assert.Contains(Packed(8) & ":  Assigned task", UI.Messages.Last)
        End Sub)
        CloseForm3()
    End Sub

    ' The Gantt view - tooltip and double-click on a bar, zoom, save as image.
    <Fact>
    Public Sub GanttViewShowsEditsZoomsAndSavesTheChart()
        Dim Num As String = ActiveProject()
        Open(Num)
        ' Nine business days from Monday, counted past one weekend, end on Friday, Monday+11, the
        ' range the bar's tooltip shows.
        Dim Phase As String = AddRow("Tooling", "Phase", Monday, 9)
        Dim Image As String = Path.Combine(Program.Temp, "plan-gantt.jpg")
        Act(Sub()
            Press(F3.Button115)
            ' The point of the found bar is reused for the double-click, which opens the row in
            ' F17's editor.
            Dim At As Point = FindBar(F3.GanttChart1, "Phase:  (" & Phase & ")  Tooling")
            Assert.Equal({"[b]Date:", Monday.ToShortDateString & " - " & Monday.AddDays(11).ToShortDateString}, F3.GanttChart1.ToolTipText)
            Raise(F3.GanttChart1, "MouseDoubleClick", Mouse(At, 2))
            Assert.Equal({"Tooling", "ID #" & Phase}, {F17.TextBox5.Text, F17.Label29.Text})
            Press(F17.Button17)
            Dim Width As Integer = F3.GanttChart1.Width
            ' Button80 must widen the chart and Button81 must bring it back to exactly the
            ' starting width.
            Press(F3.Button80)
            Assert.True(F3.GanttChart1.Width > Width)
            Press(F3.Button81)
            Assert.Equal(Width, F3.GanttChart1.Width)
            ' AnswerDialog is set up before Button114 so the save dialog that Button114 opens
            ' receives the image path.
            AnswerDialog(Image)
            Press(F3.Button114)
            Press(F3.Button115)
        End Sub)
        Assert.True(IsJpeg(Image))
        ' Toggling the chart off with Button115 must leave no timeline edit open.
        Assert.False(InTimelineEdit)
        CloseForm3()
    End Sub

    ' Completed rows hidden on request; the plan exported to Excel.
    <Fact>
    Public Sub CompletedRowsHideAndThePlanGoesToExcel()
        Dim Num As String = ActiveProject()
        Open(Num)
        ' A row added as Complete takes today as its finish date instead of the Monday+1 it was
        ' given.
        Dim Done As String = AddRow("Kickoff", "Milestone", Monday, 1, "", "Complete")
        Assert.Equal({"Complete", DateIze(Date.Today)}, {Row(Num, Done)(10), Row(Num, Done)(4)})
        ' One second earlier, so a workbook written during this second still counts while older
        ' Workbook files in the shared temp folder are ignored.
        Dim Since As Date = Now.AddSeconds(-1)
        ' In the grid the row ID is read from column 10, whereas in the stored row field 10 holds
        ' the status.
        Dim Shown = Function() F3.DataGridView6.Rows.Cast(Of DataGridViewRow).First(Function(R) Stringize(R.Cells(10).Value) = Done).Visible
        UI.Run(Sub() F3.CheckBox12.Checked = True)
        Wait(Function() Not Shown())
        UI.Run(Sub() F3.CheckBox12.Checked = False)
        Wait(Shown)
        UI.Run(Sub() Press(F3.Button114))
        ' The export is read back as text and searched for the row description and the "Row ID"
        ' column text, each between markup tags.
        Assert.Contains(Directory.GetFiles(Path.GetTempPath, "Workbook*.xls").Where(Function(F) File.GetLastWriteTime(F) >= Since).Select(AddressOf File.ReadAllText),
                        Function(Book) Book.Contains(">Kickoff<") AndAlso Book.Contains(">Row ID<"))
        CloseForm3()
    End Sub

    ' A task added to a phase from the plan's menu is assigned (UPDATE_TASK, and
    ' SEND_TASK to the server's Outbox); its assignee completes it and the task list shows it
    ' completed; it is reopened.
    <Fact>
    Public Sub TasksAreAssignedCompletedAndReopened()
        Dim Num As String = ActiveProject()
        Open(Num)
        Dim Phase As String = AddRow("Testing", "Phase", Monday, 5)
        Dim Outbox As String = Path.Combine(PMPath, "Outbox")
        ' Counting task notices first lets the test prove that the assignment writes exactly one
        ' more.
        Dim Sent As Integer = Directory.GetFiles(Outbox, "*-task.txt").Length
        Dim Index As Integer = -1, Admin As String = UserName
        UI.Run(Sub()
            SelectRows(Phase)
            F3.AddTaskToolStripMenuItem.PerformClick()
            F17.ComboBox3.SelectedItem = "ENG2"
            F17.TextBox6.Text = "Run the drop test"
            F17.TextBox14.Text = "6"
            F17.DateTimePicker1.Value = Monday.AddDays(3)
            Press(F17.Button3)
            ' Read inside UI.Run right after the task is appended; messages and the grid number
            ' this task Index + 1.
            Index = Project(PCurrent).TaskTotal - 1
        End Sub)
        Dim Saved As ProjectType = PlanSteps.Saved(Num)
        ' TaskAssignedTo holds the name followed by Chr(3), and TaskTimePhase ties the task to the
        ' phase's description.
        Assert.Equal({"Run the drop test", "Testing", "ENG2" & Chr(3), DateIze(Monday.AddDays(3))},
                     {Saved.TaskDescription(Index), Saved.TaskTimePhase(Index), Saved.TaskAssignedTo(Index), Saved.TaskRequestFinish(Index)})
        Assert.Equal(Sent + 1, Directory.GetFiles(Outbox, "*-task.txt").Length)
        ' The newest notice is taken as the path that sorts last.
        Dim Notice As String = File.ReadAllText(Directory.GetFiles(Outbox, "*-task.txt").Max)
        Assert.Contains("To: ENG2@", Notice)
        Assert.Contains("Task #" & Index + 1, Notice)
        Dim OpenTask = Sub()
            F3.DataGridView6.ClearSelection()
            ' Task rows are found in grid column 8 by ">" followed by the task number.
            F3.DataGridView6.Rows.Cast(Of DataGridViewRow).First(Function(R) Stringize(R.Cells(8).Value) = ">" & Index + 1).Selected = True
            Press(F3.Button79)
        End Sub
        UI.Run(Sub()
            F3.CheckBox13.Checked = True
            ' The session becomes the assignee so Button8 is offered. Finally restores the
            ' administrator even if an assertion fails, because the later tests in the collection
            ' run as that user.
            UserName = "ENG2" : IsAdmin = False
            Try
                OpenTask()
                Assert.True(F17.Button8.Enabled)
                F17.TextBox3.Text = "Dropped ten times, no cracks."
                F17.TextBox4.Text = "5"
                UI.Answers.Enqueue("Yes")
                Press(F17.Button8)
            Finally
                UserName = Admin : IsAdmin = True
            End Try
        End Sub)
        ' Listed counts task-list lines for this task, assignee and assigner that show Completed;
        ' clearing CheckBox10 must hide them, and it is set again for the tests that follow.
        Dim Listed = Function() F3.ListBox6.Items.Cast(Of String).Count(Function(L) L.StartsWith("#" & Index + 1 & " for ENG2 from " & Admin) AndAlso L.Contains("Completed"))
        UI.Run(Sub()
            Assert.Equal(1, Listed())
            F3.CheckBox10.Checked = False
            Assert.Equal(0, Listed())
            F3.CheckBox10.Checked = True
        End Sub)
        Saved = PlanSteps.Saved(Num)
        ' Completion is stamped with NewNow's date, and the hours are stored as a number in
        ' TaskHours, so 5 prints as "5".
        Assert.Equal({DateIze(NewNow), "Dropped ten times, no cracks.", "5"}, {Saved.TaskActualFinish(Index), Saved.TaskNote(Index), Saved.TaskHours(Index).ToString})
        UI.Run(Sub()
            ' Opened again by the administrator, the completed task no longer enables Button8;
            ' Button21 reopens it, which clears TaskActualFinish.
            OpenTask()
            Assert.False(F17.Button8.Enabled)
            Press(F17.Button21)
            F3.CheckBox13.Checked = False
        End Sub)
        Assert.Equal("", PlanSteps.Saved(Num).TaskActualFinish(Index))
        CloseForm3()
    End Sub

    ' An in-grid rename of a plan row (Timer14 saves it) with the "save or cancel" overlay
    ' over the project list (Timer11); a second edit cancelled with a double-click on the overlay.
    <Fact>
    Public Sub InGridEditsSaveOrCancelBehindTheOverlay()
        Dim Num As String = ActiveProject()
        Open(Num)
        Dim Phase As String = AddRow("Packaging", "Phase", Monday, 2)
        Dim Overlay = Function() F3.Label218.Visible
        ' Edit starts an in-grid edit of the phase's description cell and types into the editing
        ' control without committing, then waits for the overlay label.
        Dim Edit = Sub(Text As String)
            UI.Run(Sub()
                With F3.DataGridView6
                    .CurrentCell = .Rows.Cast(Of DataGridViewRow).First(Function(R) Stringize(R.Cells(10).Value) = Phase).Cells(1)
                    .BeginEdit(True)
                    .EditingControl.Text = Text
                End With
            End Sub)
            Wait(Overlay)
        End Sub
        Edit("Packaging design")
        ' Only the committed edit is saved; the test waits for the overlay to hide and the edit
        ' flag to clear before reading the stored row.
        UI.Run(Sub() F3.DataGridView6.EndEdit())
        Wait(Function() Not Overlay() AndAlso Not InTimeLineEditText)
        Assert.Equal("Packaging design", Row(Num, Phase)(1))
        Edit("Never saved")
        ' Double-clicking the overlay abandons the uncommitted text, so the stored description
        ' keeps the first rename.
        UI.Run(Sub() Raise(F3.Label218, "MouseDoubleClick", Mouse(New Point(5, 5), 2)))
        Wait(Function() Not Overlay() AndAlso Not InTimeLineEditText)
        Assert.Equal("Packaging design", Row(Num, Phase)(1))
        CloseForm3()
    End Sub

    ' Timer4 answers "are you there" (removes the AYT marker) and hands the open project
    ' back to an administrator (saves it, removes the OPEN lock).
    <Fact>
    Public Sub OpenProjectIsHandedBackToAnAdministrator()
        Dim Num As String = ActiveProject()
        Open(Num)
        ' File names are P plus the project number with -AYT.AYT or -OPEN.LCK, in the Active
        ' folder that F3.Directory is pointed at below.
        Dim Marker As String = Path.Combine(PMPath, "Active", "P" & Num & "-AYT.AYT"), Lock As String = Path.Combine(PMPath, "Active", "P" & Num & "-OPEN.LCK")
        UI.Run(Sub()
            F3.Directory = PMPath & "\Active"
            ' The log line and Editing = True give the form unsaved work; finding that line at the
            ' end of the saved log shows the hand-back saved it.
            Project(PCurrent).Log &= "Held by the plan tests." & vbCrLf
            Editing = True
        End Sub)
        Try
            File.WriteAllText(Marker, "")
            ' The AYT marker is answered first. Only then is the lock written, and the wait lasts
            ' until the lock is gone, the form is enabled and Skip is back to 0.
            Wait(Function() Not File.Exists(Marker))
            File.WriteAllText(Lock, "")
            Wait(Function() Not File.Exists(Lock) AndAlso F3.Enabled AndAlso F3.Skip = 0)
        Finally
            ' Reset in Finally so that a timed-out wait does not leave later tests in edit mode.
            UI.Run(Sub() Editing = False)
        End Try
        Assert.EndsWith("Held by the plan tests." & vbCrLf, Saved(Num).Log)
        CloseForm3()
    End Sub

    ' The plan saved as a template (Form19), edited (rows added, deleted and
    ' moved, a circular dependency found, reverted, renumbered, guidance) and saved again, then
    ' deleted.
    <Fact>
    Public Sub TemplatesAreSavedEditedAndDeleted()
        Dim Num As String = ActiveProject()
        Open(Num)
        ' The inner AddRow's returned ID makes Report depend on Survey.
        AddRow("Report", "Milestone", Monday, 1, AddRow("Survey", "Phase", Monday, 2))
        Dim Store As String = Path.Combine(PMPath, "TimelineTemplates.dat")
        Act(Sub()
            ' The handler is registered before the menu click so it is in place when the template
            ' dialog opens.
            OnDialog(Sub(F)
                CType(F, Form19).TextBox1.Text = "Plan A"
                Press(CType(F, Form19).Button3)
            End Sub)
            F3.ToolStripMenuItem2.PerformClick()
        End Sub)
        ' In the store each template's name is followed by Chr(5), and its rows come after that
        ' mark.
        Assert.Contains("Plan A" & Chr(5), File.ReadAllText(Store))
        Assert.Contains("Survey", File.ReadAllText(Store))
        Dim Counts As New List(Of Integer), Messages As Integer = UI.Messages.Count
        Act(Sub()
            OnDialog(Sub(F)
                With CType(F, Form19)
                    Dim Grid As DataGridView = .DataGridView1
                    Dim Last = Function() Grid.Rows(Grid.Rows.Count - 1)
                    ' Counts records the row count at the start, after Button6 adds a row and
                    ' after Button1 reverts, so the expected values are n, n+1 and n.
                    Counts.Add(Grid.Rows.Count)
                    Press(.Button6)
                    Counts.Add(Grid.Rows.Count)
                    ' Linking row 0 and the last row to each other, column 6 taking the other
                    ' row's column 7, forms a two-row loop for Button5 to report.
                    Grid.Rows(0).Cells(6).Value = Last().Cells(7).Value
                    Last().Cells(6).Value = Grid.Rows(0).Cells(7).Value
                    Press(.Button5)
                    Press(.Button1)
                    Counts.Add(Grid.Rows.Count)
                    Press(.Button6)
                    Dim Added As DataGridViewRow = Last()
                    Added.Cells(1).Value = "Sign-off"
                    Added.Cells(6).Value = Grid.Rows(0).Cells(7).Value
                    ' A second row is added and then removed with Button7. Sign-off is expected to
                    ' end second-last, so Button8 moves it up one place; Button4 renumbers and
                    ' Button11 shows the guidance.
                    Press(.Button6)
                    Grid.CurrentCell = Last().Cells(1)
                    Press(.Button7)
                    Grid.CurrentCell = Added.Cells(1)
                    Press(.Button8)
                    Press(.Button4)
                    Press(.Button11)
                    Press(.Button3)
                End With
            End Sub)
            F3.ComboBox23.Text = "Plan A"
            Press(F3.Button111)
        End Sub)
        Dim Shown As String = String.Join("|", UI.Messages.Skip(Messages))
        Assert.Contains("Circular loop found at row", Shown)
        Assert.Contains("General guidance", Shown)
        Assert.Equal({Counts(0), Counts(0) + 1, Counts(0)}, Counts)
        ' Templates are split on Chr(6), a name from its rows on Chr(5), rows on Chr(3) with empty
        ' pieces dropped, and fields on Chr(2).
        Dim Saved() As String = File.ReadAllText(Store).Split(Chr(6)).First(Function(T) T.StartsWith("Plan A" & Chr(5))).Split(Chr(5))(1).Split({Chr(3)}, StringSplitOptions.RemoveEmptyEntries)
        Dim SignOff() As String = Saved(Saved.Length - 2).Split(Chr(2))
        ' After renumbering, Sign-off depends on row 1 and its ID equals its 1-based position, and
        ' the IDs of all rows run from 1 to n+1 in order.
        Assert.Equal({"Sign-off", "1", CStr(Saved.Length - 1)}, {SignOff(1), SignOff(7), SignOff(8)})
        Assert.Equal(Enumerable.Range(1, Counts(0) + 1).Select(Function(I) CStr(I)), Saved.Select(Function(R) R.Split(Chr(2))(8)))
        UI.Run(Sub()
            F3.ComboBox23.Text = "Plan A"
            Press(F3.Button112)
        End Sub)
        Assert.DoesNotContain("Plan A" & Chr(5), File.ReadAllText(Store))
        CloseForm3()
    End Sub

    ' The master calendar in month and week views, moving between them; an entry added on
    ' a day with Form20 (MANAGE_CALENDAR ADD), edited (EDIT) and deleted (DELETE).
    <Fact>
    Public Sub MasterCalendarEntriesAreAddedEditedAndDeleted()
        Dim Num As String = ActiveProject()
        Open(Num)
        Dim Store As String = Path.Combine(PMPath, "Calendar-MASTER.txt")
        ' The 15th of NewNow's month always lies inside the month that Button5 returns to.
        Dim Day As New Date(NewNow.Year, NewNow.Month, 15), DayAt As Point
        Dim Cal = Function() MyProject.Forms.Form18.Calendar1
        UI.Run(Sub()
            Press(F3.Button113)
            With MyProject.Forms.Form18
                Press(.Button2)
                ' Button2 gives a week view running Sunday to Saturday, and Button4 steps it
                ' forward seven days.
                Assert.Equal({DayOfWeek.Sunday, DayOfWeek.Saturday}, {Cal().ViewStart.DayOfWeek, Cal().ViewEnd.DayOfWeek})
                Dim Week As Date = Cal().ViewStart
                Press(.Button4)
                Assert.Equal(Week.AddDays(7), Cal().ViewStart)
                Press(.Button1)
                Press(.Button3)
                ' Back in month view, Button3 goes one month back from the month of the week
                ' shown, and Button5 returns to NewNow's month and year.
                Assert.Equal(Form18.Monthize(Week.AddDays(7).AddMonths(-1).Month), .Label1.Text.Split(" "c)(0))
                Press(.Button5)
                Assert.Equal(Form18.Monthize(NewNow.Month) & " " & NewNow.Year, .Label1.Text)
            End With
        End Sub)
        ' ItemAt walks down from DayAt in 2-pixel steps, up to 80 pixels, raising MouseDown until
        ' the calendar reports a selected item, and fails the test if none is hit.
        Dim ItemAt = Function() As Point
            For Y As Integer = DayAt.Y To DayAt.Y + 80 Step 2
                Raise(Cal(), "MouseDown", Mouse(New Point(DayAt.X, Y)))
                If Cal().GetSelectedItems.Count > 0 Then Return New Point(DayAt.X, Y)
            Next
            Throw New Xunit.Sdk.XunitException("No calendar item")
        End Function
        ' Entry registers a handler for the next Form20 dialog. The handler sets the text, picks
        ' the first item type when none is chosen and presses Button1.
        Dim Entry = Sub(Text As String) OnDialog(Sub(F)
            With CType(F, Form20)
                .TextBox1.Text = Text
                If .ComboBox1.SelectedIndex < 0 Then .ComboBox1.SelectedIndex = 0
                Press(.Button1)
            End With
        End Sub)
        Act(Sub()
            Dim Hits As New List(Of Point)
            ' The 4-pixel scan collects every point whose hit-test element is the chosen day. The
            ' average X and the topmost Y plus 4 give a point near the top centre of that cell,
            ' e.g. hits at x 100 to 196 starting at y 240 give (148, 244).
            For Y As Integer = 0 To Cal().Height Step 4
                For X As Integer = 0 To Cal().Width Step 4
                    Dim E As ICalendarSelectableElement = Cal().HitTest(New Point(X, Y))
                    If E IsNot Nothing AndAlso E.Date = Day Then Hits.Add(New Point(X, Y))
                Next
            Next
            DayAt = New Point(CInt(Hits.Average(Function(H) H.X)), Hits.Min(Function(H) H.Y) + 4)
            Cursor.Position = Cal().PointToScreen(DayAt)
            Entry("Plant shutdown")
            Raise(Cal(), "MouseDoubleClick", Mouse(DayAt, 2))
        End Sub)
        Assert.Contains(vbTab & "Plant shutdown", File.ReadAllText(Store))
        ' The entry must start on the clicked day, which confirms that the hit test found the
        ' right cell.
        Assert.Equal(Day, CalendarListMaster.Single(Function(C) C.Description = "Plant shutdown").StartDate)
        Act(Sub()
            Dim At As Point = ItemAt()
            ' Double-clicking an existing item edits it in place: the store shows the new text and
            ' no longer the old.
            Entry("Plant closed")
            Raise(Cal(), "MouseDoubleClick", Mouse(At, 2))
        End Sub)
        Assert.Contains(vbTab & "Plant closed", File.ReadAllText(Store))
        Assert.DoesNotContain("Plant shutdown", File.ReadAllText(Store))
        UI.Run(Sub()
            ItemAt()
            ' ItemAt's MouseDown leaves the item selected, so the Delete key removes that item.
            Raise(Cal(), "KeyDown", New KeyEventArgs(Keys.Delete))
            MyProject.Forms.Form18.Close()
        End Sub)
        Assert.DoesNotContain("Plant closed", File.ReadAllText(Store))
        Assert.DoesNotContain(CalendarListMaster, Function(C) C.Description = "Plant closed")
        CloseForm3()
    End Sub

    ' Form14, opened with My Items' Gantt button, charts the active projects;
    ' tooltip, zoom, legend, image.
    <Fact>
    Public Sub ActiveProjectsGanttChartZoomsAndSaves()
        Dim Num As String = ActiveProject()
        Dim Image As String = Path.Combine(Program.Temp, "all-gantt.jpg")
        Dim Messages As Integer = UI.Messages.Count
        Act(Sub()
            ' The pointer rests mid-screen under Xvfb; a chart not yet dated fails under it.
            Cursor.Position = New Point(0, 0)
            MyProject.Forms.Form1.Button3.PerformClick()
            Press(MyProject.Forms.Form5.Button12)
            MyProject.Forms.Form5.Close()
            With MyProject.Forms.Form14
                FindBar(.GanttChart1, "P" & Num)
                ' The active project's bar tooltip is titled with P and the number, and its second
                ' line starts with "From ".
                Assert.Equal({"P" & Num, "From "}, {.GanttChart1.ToolTipTextTitle, .GanttChart1.ToolTipText(1)})
                Dim Width As Integer = .GanttChart1.Width
                Press(.Button1)
                Assert.True(.GanttChart1.Width > Width)
                Press(.Button2)
                Assert.Equal(Width, .GanttChart1.Width)
                Press(.Button6)
                ' AnswerDialog comes after Button6's legend message and before Button3, so the
                ' save dialog opened by Button3 gets the path.
                AnswerDialog(Image)
                Press(.Button3)
                .Close()
            End With
        End Sub)
        ' Only messages shown during this test are searched, skipping the count taken at its
        ' start.
        Assert.Contains("Bar Colors", String.Join("|", UI.Messages.Skip(Messages)))
        Assert.True(IsJpeg(Image))
    End Sub

    ' Form15 (from the dashboard) lists Form3's projects and charts them; font size,
    ' zoom and image. (It lists nothing while the list holds a single project.)
    <Fact>
    Public Sub ProjectViewListsChartsAndSaves()
        Dim Num As String = ActiveProject()
        ' AProject must hold at least two numbered projects before the view is opened.
        If AProject.Count(Function(P) Not String.IsNullOrEmpty(P.Number)) < 2 Then NewProject("Second widget")
        Open(Num)
        Dim Image As String = Path.Combine(Program.Temp, "view-gantt.jpg")
        Act(Sub()
            MyProject.Forms.Form1.DashboardToolStripMenuItem.PerformClick()
            Press(MyProject.Forms.Form16.Button2)
            With MyProject.Forms.Form15
                Assert.Contains(.DataGridView1.Rows.Cast(Of DataGridViewRow), Function(R) Stringize(R.Cells(1).Value) = Num AndAlso Stringize(R.Cells(2).Value) = "Plan test widget")
                Press(.Button1)
                ' Button1 gives a 14-point grid font, and two presses of Button2 bring it to 10, 2
                ' points per press.
                Assert.Equal(14, .DataGridView1.Font.Size)
                Press(.Button2)
                Press(.Button2)
                Assert.Equal(10, .DataGridView1.Font.Size)
                FindBar(.GanttChart1, "P" & Num)
                Dim Width As Integer = .GanttChart1.Width
                Press(.Button5)
                Assert.True(.GanttChart1.Width > Width)
                AnswerDialog(Image)
                Press(.Button3)
                .Close()
            End With
            MyProject.Forms.Form16.Close()
        End Sub)
        Assert.True(IsJpeg(Image))
        CloseForm3()
    End Sub
End Class

' The rules the plan rests on: business-day arithmetic with the calendar (Module1, Module1.Scheduling),
' date text (Module1.Setup), dependency loops (Module1) and re-dating (Module1.Scheduling).
<Collection("Program")>
Public Class PlanRuleTests
    ''' <summary>
    ''' The fixture is taken only so the class can join the Program collection and is not stored.
    ''' </summary>
    Public Sub New(Program As ProgramFixture)
    End Sub

    ''' <summary>
    ''' Item builds a calendar entry ending Days after Start, so 0 is a single day; Who goes into
    ''' Description, which names the person for resource-specific entries, and Blocks sets NoUserID.
    ''' </summary>
    Private Shared Function Item(Kind As Integer, Start As Date, Days As Integer, Optional Who As String = "", Optional Users As String = "", Optional Blocks As Boolean = False) As CalendarItemStructure
        Return New CalendarItemStructure With {.ItemType = Kind, .StartDate = Start, .EndDate = Start.AddDays(Days), .Description = Who, .UserID = Users, .NoUserID = Blocks}
    End Function

    ''' <summary>
    ''' CalendarListMaster is replaced while Work runs and put back in Finally, so one test's
    ''' calendar is not left behind for another.
    ''' </summary>
    Private Shared Sub WithCalendar(Items As CalendarItemStructure(), Work As Action)
        UI.Run(Sub()
            Dim Kept As List(Of CalendarItemStructure) = CalendarListMaster
            CalendarListMaster = Items.ToList
            Try
                Work()
            Finally
                CalendarListMaster = Kept
            End Try
        End Sub)
    End Sub

    ' March 2030: the 4th, 11th, 18th and 25th are Mondays. Saturday the 9th is a company working
    ' day (a One-Time Work Day for everyone, as Form20 saves it), BOB is off on Tuesday the 12th
    ' and ANN on Thursday the 14th, Wednesday the 20th is a day off for everyone (a blockout), and
    ' BOB works Saturday the 9th.
    <Fact>
    Public Sub BusinessDaysFollowWeekendsAndTheCalendar()
        Dim M As Func(Of Integer, Date) = Function(D) New Date(2030, 3, D)
        WithCalendar({Item(3, M(9), 0, "Saturday shift", "", True), Item(CalendarItemType.ResourceSpecific, M(12), 0, "BOB"),
                      Item(CalendarItemType.ResourceSpecific, M(14), 0, "ANN"), Item(1, M(20), 1, "Shutdown", "", True), Item(3, M(9), 1, "", "BOB")},
            Sub()
                ' Added wraps AddBusinessDaysToDate either for everyone (empty Who) or for one
                ' person.
                Dim Added = Function(From As Date, Days As Integer, Who As String) AddBusinessDaysToDate(From, Days, Nothing, Who)
                ' From Friday the 8th, one day lands on the working Saturday the 9th. BOB skips
                ' his day off, going from the 11th to the 13th, while ANN gets the 12th. Eight
                ' days back from the 18th for ANN count the 15th, 13th, 12th, 11th, 9th, 8th, 7th
                ' and 6th, skipping her 14th and the Sunday.
                Assert.Equal({M(4), M(5), M(1), M(4), M(9), M(13), M(12), M(6)},
                             {Added(M(4), 0, ""), Added(M(4), 1, ""), Added(M(4), -1, ""), Added(M(1), 1, ""), Added(M(8), 1, ""),
                              Added(M(11), 1, "BOB"), Added(M(11), 1, "ANN"), Added(M(18), -8, "ANN")})
                ' Sunday the 3rd moves back to Friday the 1st, or with True forward to Monday the
                ' 4th; the working Saturday stays as it is; the blocked 20th moves to the 19th, or
                ' with True to the 21st.
                Assert.Equal({M(6), M(1), M(4), M(9), M(19), M(21)},
                             {FixBusinessDate(M(6)), FixBusinessDate(M(3)), FixBusinessDate(M(3), True), FixBusinessDate(M(9)), FixBusinessDate(M(20)), FixBusinessDate(M(20), True)})
                ' The count covers the days after the earlier date up to the later one, in either
                ' argument order. The 25th to April 1st counts the 26th to the 29th and April 1st,
                ' 5 days; the 18th to the 25th skips the blocked 20th, giving 4; the 25th to
                ' Saturday the 30th gives 4.
                Assert.Equal({5, 5, 4, 4, 6, 5, 19},
                             {BusinessDaysBetweenDates(M(25), New Date(2030, 4, 1), "ANN"), BusinessDaysBetweenDates(New Date(2030, 4, 1), M(25), "ANN"),
                              BusinessDaysBetweenDates(M(18), M(25), "ANN"), BusinessDaysBetweenDates(M(25), M(30), "ANN"),
                              BusinessDaysBetweenDates(M(4), M(11), "BOB"), BusinessDaysBetweenDates(M(4), M(11), "ANN"), BusinessDaysBetweenDates(M(1), M(29), "ANN")})
                ' The blocked 20th is no business day for ANN, while BOB's own Saturday the 9th
                ' counts and Sunday the 10th does not.
                Assert.Equal({True, False, True, False}, {IsTodayABusinessDay(M(21), "ANN"), IsTodayABusinessDay(M(20), "ANN"), IsTodayABusinessDay(M(9), "BOB"), IsTodayABusinessDay(M(10), "BOB")})
            End Sub)
        ' A holiday on Sunday the 24th is kept on Monday from 8 o'clock; a closure runs from the 12th into the 14th.
        WithCalendar({Item(20, M(24), 0, "Holiday"), Item(1, M(12), 2, "Closure")},
            Sub() Assert.Equal({M(22), M(11)}, {FixBusinessDate(M(25)), FixBusinessDate(M(13))}))
    End Sub

    ' Module1.Setup: CCDate reads M/d/yyyy (a time part is dropped; empty or other text gives NewNow);
    ' DateToString writes a 12-hour time with zero-padded minutes and seconds.
    <Fact>
    Public Sub DatesAreReadAndWrittenAsTheServerKeepsThem()
        UI.Run(Sub()
            ' Only M/d/yyyy text is read; year-first and day-first text fall back to NewNow, as
            ' empty text and Nothing do.
            Assert.Equal({New Date(2030, 3, 7), New Date(2030, 12, 31), NewNow, NewNow, NewNow, NewNow},
                         {CCDate("3/7/2030"), CCDate("12/31/2030 11:59:59 PM"), CCDate(""), CCDate(Nothing), CCDate("2030-03-07"), CCDate("31/12/2030")})
            ' Hour 0 is written as 12 AM and hour 12 as 12 PM, and hours before 10 are not
            ' zero-padded.
            Assert.Equal({"3/7/2030 12:05:09 AM", "3/7/2030 12:00:00 PM", "3/7/2030 1:45:07 PM", "3/7/2030 9:03:00 AM"},
                         {New Date(2030, 3, 7, 0, 5, 9), New Date(2030, 3, 7, 12, 0, 0), New Date(2030, 3, 7, 13, 45, 7), New Date(2030, 3, 7, 9, 3, 0)}.Select(AddressOf DateToString))
        End Sub)
    End Sub

    ''' <summary>
    ''' Fields are joined with Chr(2): colour, description, kind, start, finish, two further fields,
    ''' comma-separated predecessors, ID, length in business days and status.
    ''' </summary>
    Private Shared Function PlanRow(ID As String, Depends As String, Optional Start As String = "3/4/2030", Optional Finish As String = "3/4/2030", Optional Days As String = "0", Optional Status As String = "") As String
        Return String.Join(Chr(2), {"Black", "Step " & ID, "Milestone", Start, Finish, "0", "", Depends, ID, Days, Status})
    End Function

    ' Module1: a row's dependencies followed back to the row itself are a loop (directly,
    ' indirectly or on itself); a loop further down the chain counts too; none without one.
    <Fact>
    Public Sub CircularDependenciesAreFound()
        ' A Nothing timeline and empty entries give False, and "1, 2" names two predecessors. The
        ' last case starts from row 1, outside the loop between rows 2 and 3, and still finds that
        ' loop.
        Assert.Equal({False, False, False, True, True, True, True},
                     {TestCircularDependency(Nothing, "1"), TestCircularDependency({PlanRow("1", ""), "", PlanRow("2", "1"), PlanRow("3", "1, 2")}, "3"),
                      TestCircularDependency({PlanRow("1", ""), PlanRow("2", "1")}, "1"), TestCircularDependency({PlanRow("1", "2"), PlanRow("2", "1")}, "1"),
                      TestCircularDependency({PlanRow("1", "3"), PlanRow("2", "1"), PlanRow("3", "2")}, "2"), TestCircularDependency({PlanRow("1", "1")}, "1"),
                      TestCircularDependency({PlanRow("1", "2"), PlanRow("2", "3"), PlanRow("3", "2")}, "1")})
    End Sub

    ' Module1.Scheduling: re-dating moves each dependent row to the business day after its latest
    ' predecessor ends and keeps its length in business days; completed rows stay; a loop is
    ' reported, and so is a re-date the server refuses; a moved task's assignee is told.
    <Fact>
    Public Sub RedatingMovesDependentRowsAfterTheirPredecessors()
        ' An empty calendar leaves only weekends as days off.
        WithCalendar({}, Sub()
            Dim Plan() As String = {PlanRow("1", "", "3/4/2030", "3/8/2030", "4"), PlanRow("2", "1", Days:="2"), PlanRow("3", "2", Days:="1"),
                                    PlanRow("4", "1, 3"), PlanRow("5", "1", Status:="Complete")}
            ' Report is passed in non-empty; after the looped plan it holds the loop message.
            Dim Report As String = "Check"
            ' Row 1 ends Friday 3/8. Row 2 starts Monday 3/11 and its 2 days end on 3/13; row 3
            ' follows on 3/14 and ends on 3/15. Row 4 waits for the later of rows 1 and 3 and
            ' starts and ends on Monday 3/18, and the completed row 5 keeps 3/4.
            Dim Result() As String = RedateTimeline(Plan, Report, New ProjectType With {.Number = "1", .Timeline = Plan})
            Assert.Equal({"3/4/2030-3/8/2030", "3/11/2030-3/13/2030", "3/14/2030-3/15/2030", "3/18/2030-3/18/2030", "3/4/2030-3/4/2030"},
                         Result.Take(5).Select(Function(R) R.Split(Chr(2))(3) & "-" & R.Split(Chr(2))(4)))
            Dim Looped() As String = {PlanRow("1", "2", Days:="1"), PlanRow("2", "1", Days:="1")}
            RedateTimeline(Looped, Report, New ProjectType With {.Number = "1", .Timeline = Looped})
            Assert.Equal("There is a circular loop in dependencies.", Report)
            ' Here the refused save is checked through the message shown, not through Report.
            RedateTimeline(Plan, "", New ProjectType With {.Number = "999999", .Timeline = Plan})
            Assert.Contains("Unable to save the timeline re-date", UI.Messages.Last)
            ' A row linked to an open task (">1") sends the task's new due date to its assignee.
            Dim Linked() As String = {Plan(0), PlanRow("2", "1", Days:="2").Replace("Black", ">1")}
            ' The due date expected in the notice is row 2's re-dated finish, 3/13/2030.
            RedateTimeline(Linked, "", New ProjectType With {.Number = "1", .Timeline = Linked, .TaskRequestFinish = {"", ""}, .TaskActualFinish = {"", ""},
                           .TaskDescription = {"", "Drop test"}, .TaskAssignedTo = {"", "ENG2"}, .TaskID = {"", "T7"}, .TaskAssignedBy = {"", "ANN"}})
            Dim Notice As String = File.ReadAllText(Directory.GetFiles(Path.Combine(PMPath, "Outbox"), "*-task.txt").Max)
            Assert.Contains("To: ENG2@", Notice)
            Assert.Contains("Due: 3/13/2030", Notice)
        End Sub)
    End Sub
End Class
