''' <summary>
''' Console of the recurring multi-project meeting run from Form3 (Button20). It keeps notes per
''' project while Form3 steps through them, and the attendee and notified lists. When Form3 ends
''' the meeting (AllowedToEndMeeting) the close logs each project's notes, saves the minutes to
''' PMPath\Meetings and, with CheckBox1, emails them to the attendees and notified.
''' </summary>
Public Class Form4

    ' Project number -> {update type, title, notes RTF, notes text}.
    ReadOnly ProjectNotes As New Dictionary(Of String, String())
    ' The project the notes box shows; empty while none is, or while the box is refilled.
    Dim NotesNumber As String = "", NotesType As String, NotesTitle As String

    Private Sub Form4_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ListBox1.Items.AddRange(Form1.SplitList(Users.All))
        ' Form3 gets back OldWidth/OldHeight when the meeting ends; the console takes the right
        ' of Form3's screen.
        Dim Area As Rectangle = Screen.FromControl(Form3).WorkingArea
        Form3.WindowState = FormWindowState.Normal
        Form3.Width = Math.Max(400, Area.Right - Width - Form3.Left)
        SetBounds(Form3.Right, Form3.Top, Width, Form3.Height)

    End Sub

    ''' <summary>
    ''' Stores the notes box under the project it shows. Form3 calls it (sender Button2) before it
    ''' changes project; it also runs on every edit and on Button2 (Save Notes).
    ''' </summary>
    Friend Sub wpfRTFbox_TextChanged(sender As Object, e As EventArgs) Handles wpfRTFbox.TextChanged, Button2.Click

        If String.IsNullOrEmpty(NotesNumber) Then Exit Sub
        If String.IsNullOrWhiteSpace(wpfRTFbox.Text) Then
            ProjectNotes.Remove(NotesNumber)
        Else
            ProjectNotes(NotesNumber) = {NotesType, NotesTitle, wpfRTFbox.Rtf, wpfRTFbox.Text}
        End If

    End Sub

    Private Sub Timer4_Tick(sender As Object, e As EventArgs) Handles Timer4.Tick

        ' Follows the project selected in Form3 and shows its notes.
        Dim Number As String = ""
        If Project IsNot Nothing AndAlso PCurrent >= 0 AndAlso PCurrent < Project.Length Then Number = StringSafe(Project(PCurrent).Number)
        If Number = NotesNumber Then Exit Sub
        NotesNumber = ""
        If ProjectNotes.ContainsKey(Number) Then wpfRTFbox.Rtf = ProjectNotes(Number)(2) Else wpfRTFbox.Clear()
        wpfRTFbox.ReadOnly = String.IsNullOrEmpty(Number)
        If String.IsNullOrEmpty(Number) Then
            Label1.Text = "(No project selected)"
        Else
            NotesType = Form3.GetUpdateType()
            NotesTitle = Project(PCurrent).Title
            Label1.Text = "Notes for Project " & Number & ":  " & NotesTitle
        End If
        NotesNumber = Number

    End Sub

    ''' <summary>
    ''' Shows or hides the attendee panel. Its caption reads "Attendees" while the panel is open.
    ''' </summary>
    Friend Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        Panel1.Visible = Not Panel1.Visible
        Button3.Text = If(Panel1.Visible, "Attendees", "Attendees <<<")

    End Sub

    ''' <summary>
    ''' Switches the panel between the attendees (ListBox2) and the notified (ListBox3). The
    ''' caption names the list shown.
    ''' </summary>
    Friend Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        Dim ShowNotified As Boolean = Button5.Text = "Attendees <<<"
        ListBox3.Visible = ShowNotified
        ListBox2.Visible = Not ShowNotified
        Button5.Text = If(ShowNotified, "Notified   >>>", "Attendees <<<")

    End Sub

    Private Sub AddPerson(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick

        ' TextBox1 adds a typed user ID or email address, ListBox1 the user double-clicked.
        Dim Person As String = If(sender Is TextBox1, TextBox1.Text.Trim, Stringize(ListBox1.SelectedItem))
        Dim Target As ListBox = If(Button5.Text = "Attendees <<<", ListBox2, ListBox3)
        If Not String.IsNullOrEmpty(Person) AndAlso Not Target.Items.Contains(Person) Then Target.Items.Add(Person)
        If sender Is TextBox1 Then TextBox1.Text = ""

    End Sub

    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            AddPerson(TextBox1, e)
        End If

    End Sub

    Private Sub RemovePerson(sender As Object, e As EventArgs) Handles ListBox2.DoubleClick, ListBox3.DoubleClick

        Dim Source As ListBox = CType(sender, ListBox)
        If Source.SelectedIndex >= 0 Then Source.Items.RemoveAt(Source.SelectedIndex)

    End Sub

    Private Sub Form4_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        If Not AllowedToEndMeeting Then
            If e.CloseReason = CloseReason.UserClosing Then
                MsgBox("Please end the meeting from the View/Edit window.")
                e.Cancel = True
            End If
            Exit Sub
        End If
        Timer4.Enabled = False
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub

        Dim Stamp As String = MeetingSpec.Interval & " Meeting " & NewNow.ToString("yyyy-MM-dd HHmm"), MeetingTitle As String = Stamp, Count As Integer = 1
        ' The minutes of a meeting ended in the same minute stay: these take the next free number.
        Do While If(LoadByIP, StringSafe(GetDataGeneral("VERIFY_FILE_EXISTS " & PMPath & "\Meetings\" & MeetingTitle & ".RTF", 30)).StartsWith("T"), IO.File.Exists(PMPath & "\Meetings\" & MeetingTitle & ".RTF"))
            Count += 1
            MeetingTitle = Stamp & " (" & Count & ")"
        Loop
        Dim Attendees As String = String.Join(", ", ListBox2.Items.Cast(Of String))
        Using Minutes As New RichTextBox
            AppendHeading(Minutes, MeetingTitle)
            Minutes.AppendText("Attended by:  " & Attendees & CrLf & "Notified:  " & String.Join(", ", ListBox3.Items.Cast(Of String)) & CrLf & CrLf)
            For Each Entry As KeyValuePair(Of String, String()) In ProjectNotes
                ' Each project's log gets its notes, as a note to the team does (UPDATE_LOG).
                If IEditMode Then
                    Dim LogText As String = UserName & " logged notes from the " & MeetingSpec.Interval & " meeting on " & NewNow & ", attended by " & Attendees & ":" & CrLf & Entry.Value(3) & CrLf
                    Dim Response As String = StringSafe(GetDataGeneral("UPDATE_LOG " & Entry.Key & Chr(3) & Entry.Value(0) & Chr(3) & "UPDATE_LOG" & Chr(3) & LogText.Replace(Chr(13), "").Replace(Chr(10), Chr(4)), 30))
                    If Not Response.StartsWith("OK") Then MsgBox("Error -S40501:  Unable to log the meeting notes of project " & Entry.Key & "." & CrLf & Response)
                End If
                AppendHeading(Minutes, "Project " & Entry.Key & ":  " & Entry.Value(1))
                Minutes.SelectedRtf = Entry.Value(2)
                Minutes.AppendText(CrLf)
            Next

            ' The minutes are listed by name in My Items (Form5) from PMPath\Meetings.
            Try
                Minutes.SaveFile(PTTempDir & "\" & MeetingTitle & ".RTF", RichTextBoxStreamType.RichText)
                If LoadByIP Then
                    If Not SendFileByIP(PTTempDir & "\" & MeetingTitle & ".RTF", PMPath & "\Meetings\" & MeetingTitle & ".RTF") Then MsgBox("Error -40502:  Unable to save the meeting minutes.")
                Else
                    IO.File.Copy(PTTempDir & "\" & MeetingTitle & ".RTF", PMPath & "\Meetings\" & MeetingTitle & ".RTF", True)
                End If
            Catch ex As Exception
                MsgBox("Error -40503:  Unable to save the meeting minutes." & CrLf & ex.Message)
            End Try

            If CheckBox1.Checked Then
                SendEmail(MeetingTitle, ConvertToHTML(Minutes), "Meeting notes successfully emailed.", String.Join(", ", ListBox2.Items.Cast(Of String).Concat(ListBox3.Items.Cast(Of String))), "HTML", False)
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Adds a bold line at the end of the minutes and leaves the caret after it.
    ''' </summary>
    Private Shared Sub AppendHeading(Box As RichTextBox, Heading As String)

        Dim Start As Integer = Box.TextLength
        Box.AppendText(Heading & CrLf)
        Box.Select(Start, Heading.Length)
        Box.SelectionFont = New Font(Box.Font, FontStyle.Bold)
        Box.Select(Box.TextLength, 0)

    End Sub
End Class
