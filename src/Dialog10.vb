''' <summary>
''' Free/busy of the invitees of the meeting set up in Form3 (PassRecipList, filled by
''' SetMeeting with RecipCheckOnly), in half-hour columns; Form3's Button22 then sends the invitation.
''' </summary>
Public Class Dialog10

    Private Sub Dialog10_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Form3 takes the day from DateTimePicker1, the start from DateTimePicker2 and the end from
        ' DateTimePicker3.
        Dim MeetingStart As Date = Form3.DateTimePicker1.Value.Date.Add(Form3.DateTimePicker2.Value.TimeOfDay)
        Dim MeetingEnd As Date = Form3.DateTimePicker1.Value.Date.Add(Form3.DateTimePicker3.Value.TimeOfDay)
        ' Half-hour slots, at least 7:00 to 19:00, widened to take in the meeting.
        Dim FirstSlot As Integer = Math.Min(14, MeetingStart.Hour * 2)
        Dim LastSlot As Integer = Math.Min(47, Math.Max(37, MeetingEnd.Hour * 2 + 1))
        DataGridView1.Columns.Add("Attendee", "Attendee")
        For Slot As Integer = FirstSlot To LastSlot
            DataGridView1.Columns.Add("S" & Slot, (Slot \ 2) & ":" & If(Slot Mod 2 = 0, "00", "30"))
            DataGridView1.Columns(DataGridView1.Columns.Count - 1).Width = 38
        Next
        ' Each entry is "Name:" and one mark per 5 minutes from midnight (0 free, 1 busy, / no
        ' data), so a half hour is six marks.
        For Each Recipient As String In StringSafe(PassRecipList).Split(New Char() {Chr(2)}, StringSplitOptions.RemoveEmptyEntries)
            Dim Pos As Integer = Recipient.LastIndexOf(":")
            Dim Row As DataGridViewRow = DataGridView1.Rows(DataGridView1.Rows.Add(Recipient.Substring(0, Pos)))
            For Slot As Integer = FirstSlot To LastSlot
                Dim Marks As String = Mid(Recipient.Substring(Pos + 1), Slot * 6 + 1, 6)
                Dim SlotStart As Date = MeetingStart.Date.AddMinutes(Slot * 30)
                Dim InWindow As Boolean = SlotStart < MeetingEnd AndAlso SlotStart.AddMinutes(30) > MeetingStart
                If Marks.Contains("1") Then
                    Row.Cells(Slot - FirstSlot + 1).Style.BackColor = If(InWindow, Color.Red, Color.Salmon)
                ElseIf Marks.Trim("/"c) = "" Then
                    Row.Cells(Slot - FirstSlot + 1).Style.BackColor = Color.LightGray
                ElseIf InWindow Then
                    Row.Cells(Slot - FirstSlot + 1).Style.BackColor = Color.PaleGreen
                End If
            Next
        Next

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
