''' <summary>
''' Dashboard: the open tasks of the active projects. An employee's tasks and hours open in
''' Form23 (Button1 or a double-click on a row); Button2 opens the project view (Form15).
''' </summary>
Public Class Form16

    Private Sub Form16_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        InDashboardForm = True
        DisplayTasks()
        ' The timer checks BumpDashboardForm every 100 ms.
        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Rebuilds the task list from AProject. Form17 calls it after a task changes.
    ''' </summary>
    Friend Sub DisplayTasks()

        Dim Tasks As New DataTable
        For Each Column As String In {"Project #", "Title", "Task #", "Task", "Assigned To", "Due", "Hours"}
            Tasks.Columns.Add(Column)
        Next
        If AProject IsNot Nothing Then
            For Each P As ProjectType In AProject
                For T As Integer = 0 To P.TaskTotal - 1
                    If String.IsNullOrEmpty(P.TaskActualFinish(T)) Then
                        ' The owner is the text before any Chr(3); the rest is the notify list.
                        Tasks.Rows.Add(P.Number, P.Title, T + 1, P.TaskDescription(T), StringSafe(P.TaskAssignedTo(T)).Split(Chr(3))(0), P.TaskRequestFinish(T),
                                       If(P.TaskHours IsNot Nothing AndAlso T < P.TaskHours.Length, P.TaskHours(T), 0))
                    End If
                Next
            Next
        End If
        DataGridView1.DataSource = Tasks
        DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click, DataGridView1.CellDoubleClick

        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        ' Form23 reads employee, Chr(5), then number, title, task and hours (Chr(2)) per task,
        ' each task ending with Chr(3).
        Dim Employee As String = Stringize(DataGridView1.CurrentRow.Cells(4).Value)
        PassTaskHoursDetails = Employee & Chr(5)
        For Each Row As DataGridViewRow In DataGridView1.Rows
            If Stringize(Row.Cells(4).Value) = Employee Then PassTaskHoursDetails &= Row.Cells(0).Value & Chr(2) & Row.Cells(1).Value & Chr(2) & Row.Cells(3).Value & Chr(2) & Row.Cells(6).Value & Chr(3)
        Next
        Dim Details As New Form23
        Details.Show(Me)

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Form15.Show()

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        If BumpDashboardForm Then
            BumpDashboardForm = False
            ' TopMost on and off brings the window to the front without keeping it on top.
            TopMost = True
            Application.DoEvents()
            TopMost = False
        End If

    End Sub

    Private Sub Form16_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        InDashboardForm = False

    End Sub
End Class
