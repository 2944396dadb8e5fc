' Handles events for a form that manages group names in list boxes. One button removes the
' selected group after a Yes answer and rebuilds the backslash-delimited OutsideGroupList from the
' remaining items. Tab changes are forced back to LockTab while it is set. Hovering over several
' list boxes shows an item's full text as a tooltip when it is too wide to fit.
Partial Public Class Form6
	Inherits System.Windows.Forms.Form

	Friend WithEvents TabControl1 As TabControl
	Friend WithEvents ListBox6 As ListBox
	Friend WithEvents ListBox9 As ListBox
	Friend WithEvents ToolTip1 As ToolTip

	Dim SaveMe As Boolean
	Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
		If ListBox9.SelectedIndex < 0 Then
			MsgBox("Please select a group name before continuing.")
			Exit Sub
		End If
		If vbNo = MsgBox("Do you really want to group " & Stringize(ListBox9.SelectedItem) & "?  This will affect any user or project where this group name is used, so it is recommended to not remove a group name that has already beeen used.", vbYesNo, "Delete Group Name") Then
			Exit Sub
		End If
		ListBox9.Items.Remove(ListBox9.SelectedItem)
		' The list is rebuilt from scratch with a leading backslash, so an empty list leaves just
		' "\".
		OutsideGroupList = "\"
		For Each Address As String In ListBox9.Items
			' Each entry ends with a backslash, so entries "a" and "b" give "\a\b\".
			OutsideGroupList = OutsideGroupList & Address & "\"
		Next
		UpdateComboBox1()
		SaveMe = True
	End Sub


	Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
		' A value of -1 or below leaves the tabs free; any other value snaps the selection back to
		' that tab.
		If LockTab > -1 Then TabControl1.SelectedIndex = LockTab
	End Sub

	Private Sub ListBox_MouseMove(sender As Object, e As MouseEventArgs) Handles ListBox10.MouseMove, ListBox11.MouseMove, ListBox12.MouseMove, ListBox13.MouseMove, ListBox14.MouseMove, ListBox16.MouseMove, ListBox15.MouseMove, ListBox18.MouseMove, ListBox17.MouseMove, ListBox19.MouseMove
		Dim Box As ListBox = sender
		Dim Loc As Point = Box.PointToClient(MousePosition)
		Try
			Dim ActiveBox As Integer = Box.IndexFromPoint(Loc)
			If ActiveBox > -1 Then

				Dim thetext As String = Box.Items(ActiveBox).ToString
				Dim g As Graphics = Box.CreateGraphics
				If g.MeasureString(thetext, Box.Font).Width > Box.ClientRectangle.Width Then

					' The tooltip is reset only when the hovered text differs from the last one
					' shown.
					If OldToolTip1 <> thetext Then
						ToolTip1.SetToolTip(Box, thetext)
						OldToolTip1 = thetext
					End If
				Else
					ToolTip1.SetToolTip(Box, "")
					OldToolTip1 = ""
				End If

				g.Dispose()
			End If
		Catch ex As Exception

		End Try
	End Sub

End Class
