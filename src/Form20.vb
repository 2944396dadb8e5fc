Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Master calendar entry editor for Form18. PassCalendarItem is "N" &amp; ChrW(2) &amp; date for a
''' new entry, or the entry's index in CalendarListMaster. A save goes to the server
''' (MANAGE_CALENDAR MASTER ADD or EDIT with the entry serialized as Base64, as REQUEST returns
''' them), then to CalendarListMaster, and sets PassCalendarItem to "R" so Form18 reloads.
''' </summary>
Public Class Form20

    ' ComboBox1 lists the entry types in this order (the ItemType values Form18 draws).
    ReadOnly ItemTypes() As Integer = {1, 3, 20, 21, 22}
    Dim Item As CalendarItemStructure
    Dim ItemIndex As Integer

    Private Sub Form20_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim Parts() As String = PassCalendarItem.Split(ChrW(2))
        ItemIndex = If(Parts(0) = "N", -1, CCInt(Parts(0)))
        If ItemIndex >= 0 Then
            Item = CalendarListMaster(ItemIndex)
        Else
            Item.StartDate = If(Parts.Length > 1, CDate(Parts(1)), NewNow).Date
            Item.EndDate = Item.StartDate
            Item.ItemType = 1
        End If
        TextBox1.Text = Item.Description
        ComboBox1.SelectedIndex = Array.IndexOf(ItemTypes, Item.ItemType)
        DateTimePicker1.Value = Item.StartDate
        DateTimePicker2.Value = Item.EndDate
        TextBox2.Text = Item.Rule
        TextBox3.Text = Item.UserID

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If String.IsNullOrWhiteSpace(TextBox1.Text) Or ComboBox1.SelectedIndex < 0 Or DateTimePicker2.Value.Date < DateTimePicker1.Value.Date Then
            MsgBox("Please enter a description, a type, and an end date no earlier than the start date.")
            Exit Sub
        End If
        Item.Description = CleanInput(TextBox1.Text).Trim
        Item.ItemType = ItemTypes(ComboBox1.SelectedIndex)
        Item.StartDate = DateTimePicker1.Value.Date
        Item.EndDate = DateTimePicker2.Value.Date
        Item.Rule = TextBox2.Text.Trim
        ' Users are comma-separated; an entry without users applies to everyone.
        Item.UserID = TextBox3.Text.Replace(" ", "")
        Item.NoUserID = String.IsNullOrEmpty(Item.UserID)
        If ItemIndex < 0 Then Item.ID = UserName & NewNow.ToString("yyyyMMddHHmmssfff")

        Dim Result As String
        Try
            Using ItemStream As New IO.MemoryStream
                Dim Formatter As New BinaryFormatter
                Formatter.Serialize(ItemStream, Item)
                Result = StringSafe(GetDataGeneral("MANAGE_CALENDAR MASTER" & ChrW(3) & If(ItemIndex < 0, "ADD", "EDIT") & ChrW(3) & Convert.ToBase64String(ItemStream.ToArray), 30))
            End Using
        Catch ex As Exception
            Result = "Error -20205:  Unable to save calendar item." & CrLf & ex.Message
        End Try
        ' As with deleting in Form18, only a reply starting with "OK" counts as saved.
        If Not Result.StartsWith("OK") Then
            MsgBox(Result)
            Exit Sub
        End If
        If ItemIndex < 0 Then
            CalendarListMaster.Add(Item)
        Else
            CalendarListMaster(ItemIndex) = Item
        End If
        PassCalendarItem = "R"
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
