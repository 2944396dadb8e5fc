' Opens Form17 to add a new timeline once project, save-state, edit-mode and admin checks pass,
' first closing any Form17 already shown; also lets the user pick a solid colour kept by name in
' Label195.
Imports LiveSwitch.TextControl

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label195 As Label

    Private Sub Button78_Click(sender As Object, e As EventArgs) Handles Button78.Click
        If PCurrent < 0 Then Exit Sub
        If DoNotSave = True Then
            MsgBox("Project Tracker must be updated.")
        Else
            ' Exits when both edit flags are false, or when neither admin flag is true.
            If (IEditMode = False And Editing = False) OrElse (IsAdmin = False And IsReserveAdmin = False) Then Exit Sub
            If Form17.Visible = True Then
                ' The flag is set before Close, and a Dispose failure is ignored so a new Form17
                ' can still be shown.
                ForceCancelWindow17 = True
                Form17.Close()
                Try
                    Form17.Dispose()
                Catch ex As Exception

                End Try
            End If
            PassTaskManagementDetails = "NEW_TIMELINE"
            InTimelineEdit = True
            CallingWindow17 = "FORM3"
            Form17.Show()
        End If
    End Sub

    Private Sub Button83_Click(sender As Object, e As EventArgs) Handles Button83.Click
        Dim Dlg As ColorDialog = New ColorDialog
        Dlg.AnyColor = False
        Dlg.AllowFullOpen = False
        Dlg.SolidColorOnly = True
        ' The label's colour name seeds the dialog and receives the chosen colour's name on OK;
        ' Cancel leaves it unchanged.
        Dlg.Color = GetColorByName(Me.Label195.Text)
        Using Dlg
            If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.Label195.Text = GetColorNameFromCode(Dlg.Color.Name)
            End If
        End Using
    End Sub

End Class
