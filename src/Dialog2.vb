''' <summary>
''' Hold reminder date for Project(PCurrent). OK writes HoldReminderDate ("M/d/yyyy", or "" when
''' the box is unticked); Cancel leaves it unchanged, which the callers read as no change.
''' </summary>
Public Class Dialog2

    Private Sub Dialog2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        DateTimePicker1.Value = CCDate(Project(PCurrent).HoldReminderDate)
        DateTimePicker1.Checked = Not String.IsNullOrEmpty(Project(PCurrent).HoldReminderDate)

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If DateTimePicker1.Checked Then
            Project(PCurrent).HoldReminderDate = DateIze(DateTimePicker1.Value)
        Else
            Project(PCurrent).HoldReminderDate = ""
        End If
        Close()

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Close()

    End Sub

    ' Each showing starts from the project's current date: disposed once ShowDialog has returned
    ' (under Mono, a modal dialog disposed while it closes, inside a DoEvents wait, leaves
    ' ShowDialog waiting for good).
    Public Shadows Function ShowDialog() As DialogResult
        ShowDialog = MyBase.ShowDialog() : Dispose()
    End Function
End Class
