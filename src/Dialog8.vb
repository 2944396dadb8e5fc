''' <summary>
''' Requested completion date change. PassMessage comes in as the current date followed by
''' Chr(5); OK returns explanation, Chr(2), reason category, Chr(2), new date ("M/d/yyyy"). Any
''' other way out leaves PassMessage without Chr(2), which the caller reads as a cancel.
''' </summary>
Public Class Dialog8

    Private Sub Dialog8_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim OldDate As String = StringSafe(PassMessage).Split(Chr(5))(0)
        Label1.Text &= OldDate
        DateTimePicker1.Value = CCDate(OldDate)
        PassMessage = ""

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If ComboBox1.SelectedIndex < 0 Or String.IsNullOrWhiteSpace(TextBox1.Text) Then
            MsgBox("Please select a reason category and enter an explanation before continuing.")
            Exit Sub
        End If
        PassMessage = CleanInput(TextBox1.Text).Trim & Chr(2) & ComboBox1.Text & Chr(2) & DateIze(DateTimePicker1.Value)
        Close()

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Close()

    End Sub

    ' Disposed once ShowDialog has returned (under Mono, a modal dialog disposed
    ' while it closes, inside a DoEvents wait, leaves ShowDialog waiting for good).
    Public Shadows Function ShowDialog() As DialogResult
        ShowDialog = MyBase.ShowDialog() : Dispose()
    End Function
End Class
