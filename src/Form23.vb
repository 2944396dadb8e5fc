''' <summary>
''' Shows the task hours for one employee in a grid on a small form that the user can drag by its
''' body. The string PassTaskHoursDetails is split on Chr(5) into an employee name for Label1 and a
''' task list. The task list is split on Chr(3) into records and each record on Chr(2) into four
''' string columns of a DataTable bound to DataGridView1. The form height is then fitted to the
''' rows, capped at 300 pixels, or the grid is hidden and Label2 shown when there are no rows.
''' WndProc turns clicks on the bare client area into title-bar clicks, which makes the form
''' draggable, and closing the form disposes it.
''' </summary>
Public Class Form23

    Private Sub Form23_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dtDetail As New DataTable
        dtDetail.Columns.Add(New DataColumn("Project #", GetType(String)))
        dtDetail.Columns.Add(New DataColumn("Title", GetType(String)))
        dtDetail.Columns.Add(New DataColumn("Task", GetType(String)))
        dtDetail.Columns.Add(New DataColumn("Hours", GetType(String)))
        ' Expected form: employee, Chr(5), task list. Without a Chr(5), DetailParts(1) throws.
        Dim DetailParts() As String = PassTaskHoursDetails.Split(Chr(5))
        Dim strEmp As String = DetailParts(0)
        Label1.Text = strEmp
        Dim strTasks As String = DetailParts(1)

        ' Records are parsed only when at least one Chr(3) is present, so a single record with no
        ' trailing Chr(3) is dropped and the empty-table branch below runs.
        If strTasks.Contains(Chr(3)) Then
            Dim arrTasks() As String = strTasks.Split(New Char() {Chr(3)}, StringSplitOptions.RemoveEmptyEntries)
            For Each strTask As String In arrTasks
                '"ProjNumber" + chr(2) + "Title" + chr(2) + "Task" + chr(2) + "Hrs" + chr(3)
                Dim dr1 As DataRow = dtDetail.NewRow
                ' Each record needs at least four Chr(2)-separated fields, or strarr(3) throws;
                ' any fields past the fourth are ignored.
                Dim strarr() As String = strTask.Split(Chr(2))
                dr1.Item(0) = strarr(0)
                dr1.Item(1) = strarr(1)
                dr1.Item(2) = strarr(2)
                dr1.Item(3) = strarr(3)
                dtDetail.Rows.Add(dr1)
            Next

        End If
        DataGridView1.DataSource = dtDetail
        'reset the widths
        DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridView1.AutoSize = True
        For i As Integer = 0 To DataGridView1.Columns.Count - 1
            DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        Dim intDesiredHeight As Integer
        Dim intTempHeight As Integer
        If DataGridView1.Rows.Count > 0 Then
            '  Set Initial Height: DataGridView + Column Header + Tab to Unscaled DataGridView top + Border
            intDesiredHeight = 300
            ' The height estimate allows 2 extra pixels per row; for example, 5 rows of height 22,
            ' a 23-pixel header and a grid top of 40 give 5*24+23+40+1 = 184.
            intTempHeight = (DataGridView1.Rows.Count * (DataGridView1.Rows(0).Height + 2)) + DataGridView1.ColumnHeadersHeight + DataGridView1.Top + 1
            '  If the columns are wider than the form, add the horizontal scroll bar height
            If DataGridView1.Columns.GetColumnsWidth(DataGridViewElementStates.Visible) > (Me.Width - 2) Then
                For Each hsb As HScrollBar In DataGridView1.Controls.OfType(Of HScrollBar)()
                    intTempHeight += hsb.Height
                Next
            End If
            '  If tmpHgt exceeds intDesiredHeight, limit it to intDesiredHeight
            If intTempHeight > intDesiredHeight Then intTempHeight = intDesiredHeight
            Me.Height = intTempHeight
            DataGridView1.Visible = True
            DataGridView1.Height += 1
            Label2.Visible = False
        Else
            ' With no rows, the form shrinks to the grid top plus three label heights, which
            ' leaves room for the Label2 message.
            Me.Height = DataGridView1.Top + (3 * Label2.Height)
            DataGridView1.Visible = False
            Label2.Visible = True
        End If

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Form23_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub

    Const WM_NCHITTEST As Int32 = &H84
    Const HTCLIENT As Int32 = &H1
    Const HTCAPTION As Int32 = &H2

    Protected Overrides Sub WndProc(ByRef m As Message)

        Select Case m.Msg
            Case WM_NCHITTEST

                MyBase.WndProc(m)


                ' The default handler runs first; a plain HTCLIENT result is then reported as
                ' HTCAPTION, so pressing the form surface drags the window, while child controls
                ' still get their own clicks.
                If m.Result = New IntPtr(HTCLIENT) Then

                    m.Result = New IntPtr(HTCAPTION)
                End If

            Case Else

                MyBase.WndProc(m)
        End Select
    End Sub
End Class
