''' <summary>
''' Start options for the recurring meeting. Each button's Tag is the MeetingDialogOptions value
''' Form3 acts on: 1 edit the meeting list (Form11), 2 use the saved list, 3 fresh meeting with
''' the set tiers, 0 cancel (also when closed without choosing).
''' </summary>
Public Class Dialog6

    Private Sub Dialog6_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Text = "Start " & MeetingSpec.Interval & " Meeting"

    End Sub

    Private Sub Option_Click(sender As Object, e As EventArgs) Handles Button1.Click, Button2.Click, Button3.Click, Button4.Click

        MeetingDialogOptions = CInt(CType(sender, Button).Tag)
        Close()

    End Sub

    ' Disposed once ShowDialog has returned (under Mono, a modal dialog disposed
    ' while it closes, inside a DoEvents wait, leaves ShowDialog waiting for good).
    Public Shadows Function ShowDialog() As DialogResult
        ShowDialog = MyBase.ShowDialog() : Dispose()
    End Function
End Class
