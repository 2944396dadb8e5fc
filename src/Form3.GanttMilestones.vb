' Decides which milestone a date on a Gantt bar belongs to and builds that bar's row text,
' alongside handlers for the project form's Gantt tab. FindApplicableMilestone tests the bar's
' five star times in order with VerifyDateBetween. On the first star near the date, it has
' FindMilestone look up the milestone in the current project's timeline. The go-to box takes
' digits only and passes Enter to Go. Other handlers cancel all edits, scroll the chart, paint
' custom visuals and colour grid rows by the code in column 3.
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Drawing.Drawing2D
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports System.Deployment.Application

Partial Public Class Form3

    Inherits System.Windows.Forms.Form

    Friend EditTimeline As Boolean
    ''' <summary>
    ''' While True, the cancel-all double-click does nothing.
    ''' </summary>
    Friend AddingAttachments As Boolean
    Friend EditMode As Integer

    Friend WithEvents TextBox125 As System.Windows.Forms.TextBox
    Friend WithEvents Button32 As System.Windows.Forms.Button

    Private Function FindApplicableMilestone(ByVal OldRowText As String, ByVal RefDate As Date, ByVal Bar1 As GanttChart.BarInformation) As String
        'This function calculates whether the current date or list of journals actually belong to a milestone event
        'It will calculate the new text for the row if it changes groups
        'Verifies if the value is within range, currently 10% of timeline date window, min 1 day, max 5 days at start and end dates

        Dim DayWindow As Integer
        ' Days is whole days, and the product is rounded when stored in the Integer: a 30-day bar
        ' gives 3, a 4-day bar gives 0 and is raised to 1, and an 80-day bar gives 8 and is capped
        ' at 5.
        DayWindow = (Bar1.ToTime - Bar1.FromTime).Days * 0.1
        If DayWindow < 1 Then DayWindow = 1
        If DayWindow > 5 Then DayWindow = 5

        ' Stars are tested from 1 to 5 and the first one inside the window wins, so a date near
        ' both star 2 and star 3 maps to milestone 2; a star left at Nothing is skipped.
        If Bar1.Star1Time <> Nothing Then
            If VerifyDateBetween(Bar1.Star1Time, RefDate, DayWindow) Then
                ' The text between ":  (" and the next ")  " is the key FindMilestone compares
                ' with field 8 of each timeline entry, matching the row layout FindMilestone
                ' builds.
                FindApplicableMilestone = FindMilestone(Bar1.RowText.Split({":  ("}, StringSplitOptions.None)(1).Split({")  "}, StringSplitOptions.None)(0), 1)
                Exit Function
            End If
        End If
        If Bar1.Star2Time <> Nothing Then
            If VerifyDateBetween(Bar1.Star2Time, RefDate, DayWindow) Then
                FindApplicableMilestone = FindMilestone(Bar1.RowText.Split({":  ("}, StringSplitOptions.None)(1).Split({")  "}, StringSplitOptions.None)(0), 2)
                Exit Function
            End If
        End If
        If Bar1.Star3Time <> Nothing Then
            If VerifyDateBetween(Bar1.Star3Time, RefDate, DayWindow) Then
                FindApplicableMilestone = FindMilestone(Bar1.RowText.Split({":  ("}, StringSplitOptions.None)(1).Split({")  "}, StringSplitOptions.None)(0), 3)
                Exit Function
            End If
        End If
        If Bar1.Star4Time <> Nothing Then
            If VerifyDateBetween(Bar1.Star4Time, RefDate, DayWindow) Then
                FindApplicableMilestone = FindMilestone(Bar1.RowText.Split({":  ("}, StringSplitOptions.None)(1).Split({")  "}, StringSplitOptions.None)(0), 4)
                Exit Function
            End If
        End If
        If Bar1.Star5Time <> Nothing Then
            If VerifyDateBetween(Bar1.Star5Time, RefDate, DayWindow) Then
                FindApplicableMilestone = FindMilestone(Bar1.RowText.Split({":  ("}, StringSplitOptions.None)(1).Split({")  "}, StringSplitOptions.None)(0), 5)
                Exit Function
            End If
        End If

        ' With no star near the date, the old text is kept and the bar's from and to dates follow
        ' it after a Chr(2).
        FindApplicableMilestone = OldRowText & Chr(2) & Bar1.FromTime.ToShortDateString & " - " & Bar1.ToTime.ToShortDateString

    End Function

    'Verifies if Date is within n# of days
    Private Shared Function VerifyDateBetween(ByVal CompareDate As Date, ByVal TargetDate As Date, ByVal Allowance As Integer) As Boolean

        Dim StartDateAllowance As Date
        Dim EndDateAllowance As Date
        ' The window is inclusive and keeps the target's time of day: a target on day 10 with
        ' allowance 3 accepts compare dates from day 7 to day 13, each bound at the target's time
        ' of day.
        StartDateAllowance = TargetDate.AddDays(-1 * Allowance)
        EndDateAllowance = TargetDate.AddDays(Allowance)

        If CompareDate >= StartDateAllowance And CompareDate <= EndDateAllowance Then
            Return True
        Else
            Return False
        End If

    End Function

    'Return newstartmilestone text and from/to dates
    Private Shared Function FindMilestone(ByVal StartRow As String, ByVal IndexNo As Integer) As String

        Dim TestString() As String
        Dim Count As Integer = -1

        For i As Integer = 0 To Project(PCurrent).Timeline.Length - 1
            If Not String.IsNullOrEmpty(Project(PCurrent).Timeline(i)) Then
                If Project(PCurrent).Timeline(i).Contains(Chr(2)) Then
                    TestString = Project(PCurrent).Timeline(i).Split(Chr(2))
                    ' Every entry holding Chr(2) needs at least nine fields. A field 8 equal to
                    ' StartRow sets Count to 0, and a later match restarts the count.
                    If TestString(8) = StartRow Then
                        Count = 0
                    ElseIf Count > -1 And TestString(2) = "Milestone" Then
                        Count += 1
                        If Count = IndexNo Then
                            ' The result has three Chr(2)-separated fields: the row label built
                            ' from fields 8 and 1, the range "field3 - field4", and the key.
                            Return TestString(2) & ":  (" & TestString(8) & ")  " & TestString(1) & Chr(2) & TestString(3) & " - " & TestString(4) & Chr(2) & TestString(8)
                        End If
                    End If
                End If
            End If
        Next i

        ' When no such milestone exists, the result is three empty fields rather than Nothing.
        Return Chr(2) & Chr(2)

    End Function

    Private Sub DataGridView6_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        If e.RowIndex = -1 Then Exit Sub
        If InTimeLineEditText Then Exit Sub
        Try
            ' The last entry of SelectedRows becomes the only selected row before Button79_Click
            ' runs; with nothing selected, the index is -1 and the empty Catch swallows the
            ' exception.
            Dim idx As Integer = DataGridView6.SelectedRows(DataGridView6.SelectedRows.Count - 1).Index
            DataGridView6.ClearSelection()
            DataGridView6.Rows(idx).Selected = True
            Button79_Click(Nothing, Nothing)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TextBox125_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox125.KeyPress
        ' Enter goes to the project, as Go does.
        If e.KeyChar = ControlChars.Cr Then Button2_Click(Button2, e)
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then

            ' Handle the keystroke event.
            e.Handled = True

        End If

    End Sub
    Private Sub TextBox125_TextChanged(sender As Object, e As EventArgs) Handles TextBox125.TextChanged

        ' Also covers pasted text: "12a3" becomes "123".
        Dim regex As New Regex("[^\d]")
        TextBox125.Text = regex.Replace(TextBox125.Text, "")

    End Sub

    ''' <summary>
    ''' Go: goes to the typed project in the list that holds it, as a go-to from another window does
    ''' (GoToProject, OutLocation "6" to "9" and "0" for RadioButton1 to 5). A number no list holds is
    ''' looked for in the list shown, which answers "Unable to go to Project"; a typed number is tried
    ''' once, not five times.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If CCInt(TextBox125.Text) <= 0 Then Exit Sub
        If InMeeting Or Editing Then MsgBox("Unable to go to project.  Please finish any meeting or editing before using this function.") : Exit Sub
        GoToProject = CCInt(TextBox125.Text)
        ' Lists are tried in the order AProject, PProject, RProject, FProject, HProject, and any
        ' that is Nothing is skipped; a project found first in PProject gives index 1 and
        ' OutLocation "7".
        Dim i As Integer = Array.FindIndex({AProject, PProject, RProject, FProject, HProject}, Function(L) L IsNot Nothing AndAlso L.Any(Function(P) CCInt(P.Number) = GoToProject))
        If i < 0 Then i = Array.FindIndex({RadioButton1, RadioButton2, RadioButton3, RadioButton4, RadioButton5}, Function(R) R.Checked)
        RetryProjectGotoCount = 4
        OutLocation = "67890".Substring(i, 1)
    End Sub

    'Cancel All edits
    Private Sub Label218_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Label218.MouseDoubleClick
        If AddingAttachments = True Then
            Exit Sub
        End If
        Dim response As Microsoft.VisualBasic.MsgBoxResult = MsgBox("Do you want to cancel and discard all in-process edits?", MsgBoxStyle.YesNo)
        If response = vbNo Then
            Exit Sub
        End If

        ' The flags are cleared before the cancel handlers below run, so any of those handlers
        ' that read them find no pending change.
        JournalAdminChanged = False
        JournalAffectedChanged = False
        JournalEngChanged = False
        JournalMktgChanged = False
        JournalPricingChanged = False
        JournalProdChanged = False
        JournalPurchChanged = False
        JournalSalesChanged = False
        JournalQualityChanged = False
        JournalProductChanged = False
        MemoScopeChanged = False
        MemoProductManagementChanged = False
        AssignedChanged = False
        EditMeeting = False
        EditTimeline = False

        ' Button77_Click always runs. The others run only when their button shows an active edit:
        ' Button32 visible, Button108 enabled, or a "Cancel Edit" caption in any letter case.
        Button77_Click(Nothing, Nothing)
        If Button32.Visible = True Then
            Button32_Click(Nothing, Nothing)
        End If
        If Button108.Enabled Then
            Button108_Click(Nothing, Nothing)
        End If
        If UCase(Button51.Text) = "CANCEL EDIT" Then
            Button51_Click(Nothing, Nothing)
        End If
        If UCase(Button50.Text) = "CANCEL EDIT" Then
            Button50_Click(Nothing, Nothing)
        End If
        ValidationUpdate = 0
        EditMode = 0
        DescriptionChanged = False
        InTimeLineEditText = False
        ' ForceCancelWindow17 is set before Close, so it is already in place while Form17 closes.
        If Form17.Visible And InTimelineEdit Then
            ForceCancelWindow17 = True
            Form17.Close()
            InTimelineEdit = False
            Form17.Dispose()
        End If
        UpdateProject(PCurrent, False, False)

    End Sub

    Private Sub TextBox19_TextChanged(sender As Object, e As EventArgs) Handles TextBox19.TextChanged

    End Sub

    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll

        Dim LeftTemp As Integer = 0
        Try

            LeftTemp = GanttChart1.Left
            ' r1 is the overflow width scaled by Value/91. With an overflow of 910 and Value 45,
            ' r1 is 450 and Left becomes -430; Value 0 gives Left 20. At Value 91 the scaled width
            ' equals the overflow, so the other branch sets Left to -930.
            If GanttChart1.Width > Panel4.Width Then
                Dim r1 As Integer = 0
                Dim r2 As Integer = 0
                r1 = GanttChart1.Width - Panel4.Width
                r2 = r1
                r1 = r1 * HScrollBar1.Value / 91
                If r2 = r1 Then
                    GanttChart1.Left = (0 - r1) - 20
                Else
                    GanttChart1.Left = (0 - r1) + 20

                End If

            End If
            GanttChart1.Refresh()
        Catch ex As Exception
            ' Any failure restores the Left the chart held before this scroll event.
            GanttChart1.Left = LeftTemp
        End Try
    End Sub

    Private Sub Button110_Paint(sender As Object, e As PaintEventArgs) Handles Button110.Paint

        ' Draw a down arrow on the button
        Dim x As Integer = Button110.Width - 14
        ' The 7 by 4 px triangle sits 14 px from the right edge. On a 23 px button, 23/2-1 is
        ' 10.5, which is stored as 10 because the Integer conversion rounds halves to even.
        Dim y As Integer = Button110.Height / 2 - 1
        Dim b As Brush = If(Button110.Enabled, SystemBrushes.ControlText, SystemBrushes.ControlDark)
        Dim points As Point() = New Point() {New Point(x, y), New Point(x + 7, y), New Point(x + 3, y + 4)}
        e.Graphics.FillPolygon(b, points)

    End Sub

    Private Sub Label218_Paint(sender As Object, e As PaintEventArgs) Handles Label218.Paint

        'Draw the text with a shadow
        With e.Graphics
            ' The grey copy is drawn first, offset 2 px, so the red text drawn after it covers it
            ' except for the shadow edge.
            .DrawString(Label218.Text, Label218.Font, System.Drawing.Brushes.DarkGray, 2, 2)
            .DrawString(Label218.Text, Label218.Font, System.Drawing.Brushes.Red, 0, 0)

        End With

    End Sub

    Private Sub HighlightRows()
        If DataGridView1.RowCount > 0 Then
            Dim gc As String
            For i As Integer = 0 To DataGridView1.RowCount - 1

                gc = DataGridView1.Rows(i).Cells(3).Value.ToString
                ' Codes are matched by substring, so a code holding both letters gets red text and
                ' a light-blue background; colours are only set here, never reset.
                If gc.Contains("R") Then
                    DataGridView1.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                End If
                If gc.Contains("M") Then
                    DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.LightBlue
                End If

            Next i
        End If

    End Sub

    Private Sub DataGridView1_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs)

        Dim ms As String
        Try

            ' Only the row at e.RowIndex is styled, even when several rows are added together;
            ' errors such as an empty cell are ignored.
            ms = DataGridView1.Rows(e.RowIndex).Cells(3).Value.ToString

            ' Unlike HighlightRows, codes must equal "R" or "M" exactly, "M" gives green text, and
            ' any other code resets the text to black.
            Select Case ms

                Case "R"
                    DataGridView1.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red

                Case "M"
                    DataGridView1.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Green
                Case Else

                    DataGridView1.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Black
            End Select

        Catch ex As Exception

        End Try

    End Sub

    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick

        HighlightRows()

    End Sub
End Class
