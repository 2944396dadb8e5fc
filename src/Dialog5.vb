''' <summary>
''' Email recipient picker. The title is EmailRecipientSubject and the list starts from
''' SelectedEmailRecipientList ("A, B"). OK writes the chosen list back in the same form; any
''' other way out leaves it empty, which the callers read as a cancel.
''' </summary>
Public Class Dialog5

    Private Sub Dialog5_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Text = EmailRecipientSubject
        ListBox1.Items.AddRange(Form1.SplitList(Users.All))
        For Each Recipient As String In StringSafe(SelectedEmailRecipientList).Split(","c)
            If Not String.IsNullOrWhiteSpace(Recipient) AndAlso Not ListBox2.Items.Contains(Recipient.Trim) Then ListBox2.Items.Add(Recipient.Trim)
        Next
        SelectedEmailRecipientList = ""

    End Sub

    Private Sub AddRecipient(sender As Object, e As EventArgs) Handles Button1.Click, ListBox1.DoubleClick, Button3.Click

        ' Button3 adds the typed user or address; the others add the selected user.
        Dim Recipient As String = If(sender Is Button3, TextBox1.Text.Trim, Stringize(ListBox1.SelectedItem))
        If Not String.IsNullOrEmpty(Recipient) AndAlso Not ListBox2.Items.Contains(Recipient) Then ListBox2.Items.Add(Recipient)
        If sender Is Button3 Then TextBox1.Text = ""

    End Sub

    Private Sub RemoveRecipient(sender As Object, e As EventArgs) Handles Button2.Click, ListBox2.DoubleClick

        If ListBox2.SelectedIndex >= 0 Then ListBox2.Items.RemoveAt(ListBox2.SelectedIndex)

    End Sub

    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            AddRecipient(Button3, e)
        End If

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        SelectedEmailRecipientList = String.Join(", ", ListBox2.Items.Cast(Of String))
        Close()

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        Close()

    End Sub

    ' Each showing starts from the caller's list: disposed once ShowDialog has returned (under
    ' Mono, a modal dialog disposed while it closes, inside a DoEvents wait, leaves ShowDialog
    ' waiting for good).
    Public Shadows Function ShowDialog() As DialogResult
        ShowDialog = MyBase.ShowDialog() : Dispose()
    End Function
End Class
