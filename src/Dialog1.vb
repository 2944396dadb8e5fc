''' <summary>
''' Modeless "please wait" notice. Callers Show it, set TextBox1.Text and Close it when done.
''' </summary>
Public Class Dialog1

End Class
