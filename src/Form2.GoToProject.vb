' Reads a project reference from a text box and stores it in shared variables before closing, or
' refuses while a meeting or edit is active. Radio button changes swap which labels are visible. A
' Win32 helper turns a screen point into a character index within a text box.
Option Explicit On
Imports System.Net.Mail
Imports System.Security
Imports System.Runtime.Remoting
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim InMTG As Boolean = False
        Try
            ' Reading Form3's label can throw; any error leaves InMTG False.
            If InMyForm Then InMTG = Form3.Label218.Visible
        Catch ex As Exception

        End Try
        If InMeeting Or Editing Or InMTG Then
            MsgBox("Unable to go to project.  Please finish any meeting or editing before using this function.")
            Exit Sub
        Else
            InMyForm = False
            If Not InEditForm Then Form3.Show() Else BumpEditForm = True
            Application.DoEvents()

            ' "2:45" gives location "2" and project CCInt("45"); text without a colon is all
            ' project, with location "1".
            If TextBox16.Text.Contains(":") Then
                OutLocation = TextBox16.Text.Split(":")(0)
                GoToProject = CCInt(TextBox16.Text.Split(":")(1))
            Else
                GoToProject = CCInt(TextBox16.Text)
                OutLocation = "1"
            End If
            Close()

        End If
    End Sub

    Private Sub RadioButton123_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
     RadioButton3.CheckedChanged, RadioButton2.CheckedChanged, _
     RadioButton1.CheckedChanged
        ' Label48 shows exactly when Label6 and Label17 are hidden, so one of the two sets is
        ' always visible.
        Label48.Visible = Not (RadioButton1.Checked And IsEng)
        Label6.Visible = RadioButton1.Checked And IsEng
        Label17.Visible = RadioButton1.Checked And IsEng
    End Sub

End Class

Class NativeMethods
    <StructLayout(LayoutKind.Sequential)>
    Private Structure POINTAPI
        Public X As Integer
        Public Y As Integer
    End Structure

    <DllImport("user32", EntryPoint:="SendMessageA", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)>
    Private Shared Function SendMessageLong(ByVal hWnd As IntPtr, ByVal wMsg As Integer,
     ByVal wParam As Integer, ByVal lParam As Integer) As Long
    End Function

    Private Const EM_CHARFROMPOS As Integer = &HD7

    Friend Function TextBoxCursorPos(ByVal txt As TextBox, ByVal X As Single, ByVal Y As Single) As Long
        ' X and Y are taken as screen coordinates.
        Dim LocalPos As Point = txt.PointToClient(New Point(CInt(X), CInt(Y)))
        ' The client X goes in the low word and Y in the high word, so the point (10,2) sends 10 +
        ' 2*65536 = 131082; the low word of the reply is the character index.
        Return SendMessageLong(
        txt.Handle, EM_CHARFROMPOS, 0, CInt((LocalPos.X + LocalPos.Y * &H10000&))) And &HFFFFL
    End Function

End Class
