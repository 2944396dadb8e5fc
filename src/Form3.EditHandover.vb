' Runs the periodic server handshake for the open project and handles several project-form
' actions: starting or editing meetings, tooltips for list items, selection-driven refreshes and
' emailed notes to the team. While editing, Timer4_Tick first removes an "-AYT.AYT" file. It then
' checks for an "-OPEN.LCK" file. When the lock is found, it saves the current project to its
' ".DAT" file, removes the lock, and keeps the form disabled behind Dialog1 until the next tick.
' Server work goes through SSL on port 7779 when LoadBySSL is set, and through plain commands on
' port 7778 when LoadByIP is set; otherwise the file system is used directly. Skip carries state
' between ticks, and the Project(PCurrent) entry is the shared data that every handler reads or
' writes.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Threading

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Folder combined with "P" and the project number to build the ".AYT", ".LCK" and ".DAT" paths
    ''' in Timer4_Tick.
    ''' </summary>
    Friend Directory As String
    ''' <summary>
    ''' Set to True by every Timer5 tick; nothing shown here sets it back to False.
    ''' </summary>
    Friend GMOH2 As Boolean
    ''' <summary>
    ''' Last text given to ToolTip1 by ListBox_MouseMove, or "" after it was cleared, so the same
    ''' tooltip is not reassigned on every mouse move.
    ''' </summary>
    Friend OldToolTip1 As String
    ''' <summary>
    ''' Two-tick state for Timer4_Tick: 1 means the wait dialog was shown and the form disabled on
    ''' an earlier tick. The next editing tick closes the dialog and resets it to 0. Only the value
    ''' 0 runs the lock check, and it is also reset to 0 whenever Editing is off.
    ''' </summary>
    Friend Skip As Integer

    ''' <summary>
    ''' One tooltip shared by all four list boxes handled in ListBox_MouseMove.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Private Sub Timer4_Tick(sender As System.Object, e As System.EventArgs) Handles Timer4.Tick
        Try
            ' When not editing, only the Else branch at the bottom runs: Skip is reset, and the
            ' form is re-enabled only while ConvertHTMLCount is zero.
            If Editing Then
                ' True means the file must be handled on the local file system. It is set for
                ' plain-IP failures and when neither remote mode is on; SSL failures show a
                ' message instead.
                Dim DelError As Boolean = False
                ' For example, Directory "C:\PT" and project number 12 give "C:\PT\P12-AYT.AYT".
                Dim FName1 As String = (Directory & "\" & "P" & Project(PCurrent).Number & "-AYT.AYT")
                If LoadBySSL Or LoadByIP Then
                    Try
                        Dim TempResp As String = "ERROR"
                        If LoadBySSL Then
                            Try
                                ' The SSL call passes only port 7779 and no server names. An
                                ' exception's message becomes the response, so it lands in the
                                ' error branch below.
                                TempResp = SendCommandSSL("VERIFY_FILE " & FName1, True, 30, 7779, "").ToString
                            Catch ex As Exception
                                TempResp = ex.Message
                            End Try
                        Else
                            Dim Server1 As String = ""
                            Dim Server2 As String = ""
                            ' Servers are separated by backslashes, and empty entries are dropped.
                            ' The first two become the primary and the fallback: "A\\B\C" gives
                            ' Server1 "A" and Server2 "B", and "C" is ignored. With one entry,
                            ' Server2 stays "".
                            Dim Servers() As String = PrimaryPTServerList.Split(New Char() {"\"c}, StringSplitOptions.RemoveEmptyEntries)
                            For Each Server As String In Servers
                                If String.IsNullOrEmpty(Server1) Then
                                    Server1 = Server
                                ElseIf String.IsNullOrEmpty(Server2) Then
                                    Server2 = Server
                                Else
                                    Exit For
                                End If
                            Next
                            Try
                                TempResp = SendCommand("VERIFY_FILE " & FName1, 30, Server1, 7778, Server2)
                            Catch ex As Exception
                                TempResp = ex.Message
                            End Try
                        End If
                        ' "FALSE" means the file is absent, so nothing is done. "TRUE" leads to a
                        ' delete. Any other text, including exception messages, is treated as an
                        ' error.
                        If TempResp = "FALSE" Then
                        ElseIf TempResp = "TRUE" Then
                            ' Reset so that a failed delete call can never leave the earlier
                            ' "TRUE" in place.
                            TempResp = "ERROR"
                            If LoadBySSL Then
                                Try
                                    TempResp = SendCommandSSL("DELETE_FILE " & FName1, True, 30, 7779, "").ToString
                                Catch ex As Exception
                                    TempResp = ex.Message
                                End Try
                            Else
                                Dim Server1 As String = ""
                                Dim Server2 As String = ""
                                Dim Servers() As String = PrimaryPTServerList.Split(New Char() {"\"c}, StringSplitOptions.RemoveEmptyEntries)
                                For Each Server As String In Servers
                                    If String.IsNullOrEmpty(Server1) Then
                                        Server1 = Server
                                    ElseIf String.IsNullOrEmpty(Server2) Then
                                        Server2 = Server
                                    Else
                                        Exit For
                                    End If
                                Next
                                Try
                                    TempResp = SendCommand("DELETE_FILE " & FName1, 30, Server1, 7778, Server2)
                                Catch ex As Exception
                                    TempResp = ex.Message
                                End Try
                            End If
                            ' Only the exact text "OK" counts as a successful delete.
                            If TempResp = "OK" Then
                            Else
                                If LoadBySSL Then
                                    MsgBox("Error -12075:  " & TempResp)
                                Else
                                    ' In plain-IP mode, a failed delete falls back to deleting the
                                    ' file locally below.
                                    DelError = True
                                End If
                            End If
                        Else
                            If LoadBySSL Then
                                MsgBox("Error -12076:  " & TempResp)
                            Else
                                DelError = True
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox("Error -12077:  " & ex.Message)
                    End Try
                Else
                    ' With neither remote mode on, the file is deleted straight from the file
                    ' system.
                    DelError = True
                End If
                If DelError Then
                    ' Local deletion runs only if the file exists. A failure shows the raw
                    ' message, and the tick then continues to the Skip check.
                    If File.Exists(FName1) Then
                        Try
                            File.Delete(FName1)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    End If
                End If

                ' The wait started on an earlier tick ends here: the dialog closes, the form is
                ' re-enabled, and the lock check is skipped for this tick.
                If Skip = 1 Then
                    Dialog1.Close()
                    Skip = 0
                    Enabled = True
                    Exit Sub
                ElseIf Skip = 0 Then
                    ' DelError is reused for the lock file, and FName1 now points to
                    ' "P<number>-OPEN.LCK" in the same folder.
                    DelError = False
                    FName1 = (Directory & "\" & "P" & Project(PCurrent).Number & "-OPEN.LCK")
                    If LoadByIP Or LoadBySSL Then
                        Try
                            Dim TempResp As String = "ERROR"
                            If LoadBySSL Then
                                Try
                                    TempResp = SendCommandSSL("VERIFY_FILE " & FName1, True, 30, 7779, "").ToString
                                Catch ex As Exception
                                    TempResp = ex.Message
                                End Try
                            Else
                                Dim Server1 As String = ""
                                Dim Server2 As String = ""
                                Dim Servers() As String = PrimaryPTServerList.Split(New Char() {"\"c}, StringSplitOptions.RemoveEmptyEntries)
                                For Each Server As String In Servers
                                    If String.IsNullOrEmpty(Server1) Then
                                        Server1 = Server
                                    ElseIf String.IsNullOrEmpty(Server2) Then
                                        Server2 = Server
                                    Else
                                        Exit For
                                    End If
                                Next
                                Try
                                    TempResp = SendCommand("VERIFY_FILE " & FName1, 30, Server1, 7778, Server2)
                                Catch ex As Exception
                                    TempResp = ex.Message
                                End Try
                            End If
                            ' "FALSE" means no lock exists. "TRUE" means the lock exists on the
                            ' server and the project must be saved there.
                            If TempResp = "FALSE" Then
                            ElseIf TempResp = "TRUE" Then
                                ' Skip is set before any saving, so the next tick closes the
                                ' dialog and re-enables the form even if the steps below fail.
                                Skip = 1
                                Dialog1.Show()
                                Dialog1.TextBox1.Text = "Please wait while this project is being updated by an administrator.  This should only take a few seconds..."
                                Enabled = False
                                Try
                                    ' FName is the destination in Directory, and FName2 is a local
                                    ' copy in PTTempDir. The project is serialized to the copy
                                    ' first and then sent to FName.
                                    Dim FName As String = Directory & "\" & "P" & Project(PCurrent).Number & ".DAT"
                                    Dim FName2 As String = PTTempDir & "\" & "P" & Project(PCurrent).Number & ".DAT"
                                    Using Stream As FileStream = New FileStream(FName2, FileMode.Create)
                                        Dim BF As New BinaryFormatter
                                        ' Every save in this method stamps DataVersion 27 onto the
                                        ' project before it is serialized.
                                        Project(PCurrent).DataVersion = 27
                                        BF.Serialize(Stream, Project(PCurrent))
                                    End Using
                                    ' One hundred 1 ms sleeps with DoEvents let the form process
                                    ' pending messages, such as painting Dialog1, for at least
                                    ' about 100 ms before the upload.
                                    For I As Integer = 1 To 100
                                        Thread.Sleep(1)
                                        Application.DoEvents()
                                    Next
                                    Try
                                        If LoadByIP Then
                                            ' LoadByIP selects the plain upload; otherwise the SSL
                                            ' upload is used. Only the text "TRUE" counts as
                                            ' success.
                                            TempResp = SendFileByIP(FName2, FName, True).ToString
                                        Else
                                            TempResp = SendFileByIPSSL(FName2, FName, True).ToString
                                        End If
                                        If TempResp = "TRUE" Then
                                            Try
                                                ' The lock is removed only after a successful
                                                ' upload, so a failed upload leaves the lock file in
                                                ' place.
                                                TempResp = "ERROR"
                                                If LoadBySSL Then
                                                    Try
                                                        TempResp = SendCommandSSL("DELETE_FILE " & FName1, True, 30, 7779, "").ToString
                                                    Catch ex As Exception
                                                        TempResp = ex.Message
                                                    End Try
                                                Else
                                                    Dim Server1 As String = ""
                                                    Dim Server2 As String = ""
                                                    Dim Servers() As String = PrimaryPTServerList.Split(New Char() {"\"c}, StringSplitOptions.RemoveEmptyEntries)
                                                    For Each Server As String In Servers
                                                        If String.IsNullOrEmpty(Server1) Then
                                                            Server1 = Server
                                                        ElseIf String.IsNullOrEmpty(Server2) Then
                                                            Server2 = Server
                                                        Else
                                                            Exit For
                                                        End If
                                                    Next
                                                    Try
                                                        TempResp = SendCommand("DELETE_FILE " & FName1, 30, Server1, 7778, Server2)
                                                    Catch ex As Exception
                                                        TempResp = ex.Message
                                                    End Try
                                                End If
                                                If TempResp = "OK" Then
                                                Else
                                                    ' A non-"OK" response is thrown so that the catch
                                                    ' below handles it like a transport error.
                                                    Throw New Exception(TempResp)
                                                End If
                                            Catch ex As Exception
                                                ' In plain-IP mode, the lock is deleted directly
                                                ' through the file system; in SSL mode, the error is
                                                ' only reported.
                                                If LoadByIP Then
                                                    Try
                                                        File.Delete(Directory & "\" & "P" & Project(PCurrent).Number & "-OPEN.LCK")
                                                    Catch ex2 As Exception
                                                        MsgBox("Error -12072:  " & ex2.Message)
                                                    End Try
                                                Else
                                                    MsgBox("Error -12071:  " & ex.Message)
                                                End If
                                            End Try
                                        Else
                                            ' A failed upload goes to the outer catch. In plain-IP
                                            ' mode, that sets DelError so the local save below
                                            ' runs; in SSL mode, a message is shown.
                                            Throw New Exception(TempResp)
                                        End If
                                    Catch ex As Exception
                                        If LoadByIP Then
                                            DelError = True
                                        Else
                                            MsgBox("Error -12070:  " & TempResp)
                                        End If
                                    End Try
                                Catch ex As Exception
                                    MsgBox("Error -12069:  " & ex.Message)
                                End Try

                            Else
                                ' Any reply other than "TRUE" or "FALSE" is an error: in SSL mode
                                ' it is reported, and in plain-IP mode it triggers the local
                                ' fallback.
                                If LoadBySSL Then
                                    MsgBox("Error -12073:  " & TempResp)
                                Else
                                    DelError = True
                                End If
                            End If
                        Catch ex As Exception
                            If LoadBySSL Then
                                MsgBox("Error -12074:  " & ex.Message)
                            Else
                                DelError = True
                            End If
                        End Try
                    Else
                        DelError = True
                    End If
                    ' The local fallback acts only if the lock file exists on disk. It shows the
                    ' same wait dialog and sets Skip the same way as the server path.
                    If DelError Then
                        If File.Exists(FName1) Then
                            Skip = 1
                            Dialog1.Show()
                            Dialog1.TextBox1.Text = "Please wait while this project is being updated by an administrator.  This should only take a few seconds..."
                            Enabled = False
                            Try
                                ' Unlike the server path, this writes the ".DAT" file directly in
                                ' Directory with no temporary copy, then deletes the lock.
                                Using Stream As FileStream = New FileStream(Directory & "\" & "P" & Project(PCurrent).Number & ".DAT", FileMode.Create)
                                    Dim BF As New BinaryFormatter
                                    Project(PCurrent).DataVersion = 27
                                    BF.Serialize(Stream, Project(PCurrent))
                                End Using
                                File.Delete(Directory & "\" & "P" & Project(PCurrent).Number & "-OPEN.LCK")
                            Catch ex As Exception
                                MsgBox("Error -12068:  " & ex.Message)
                            End Try
                        End If
                    End If
                End If
            Else
                Skip = 0
                If ConvertHTMLCount = 0 Then Enabled = True
            End If
        Catch ex As Exception
            MsgBox("Error -33871:  Unknown error." & CrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the meeting selected in ListBox3, or lets an administrator edit one already held. A
    ''' meeting counts as held when its MeetingNotes entry is non-empty. On success, it loads the
    ''' meeting into the editing boxes, locks the scheduling controls and sets EditMeeting.
    ''' </summary>
    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button33.Click
        ' A negative PCurrent means no project is selected.
        If PCurrent < 0 Then Exit Sub
        If InMeeting Then
            MsgBox("You cannot edit meeting notes while a meeting is in progress.")
            Exit Sub
        End If
        Dim EMCheck As Boolean = False
        ' Per the message shown, RadioButton3 or RadioButton4 being checked marks a closed
        ' project.
        If RadioButton3.Checked Or RadioButton4.Checked Then
            MsgBox("This funciton is not permitted on closed projects.")
        Else
            If LimitedPermissions = True Then
                If Not IsReserveAdmin Then
                    If IsAdmin = False Then
                        If RadioButton3.Checked Or RadioButton4.Checked Then
                            MsgBox("This function is not permitted at your permissions level.")
                            Exit Sub
                        End If
                    End If
                End If
            End If
            If ListBox3.SelectedIndex < 0 Then
                MsgBox("Please select a meeting before continuing.")
            Else
                ' For a held meeting, only IsAdmin or IsReserveAdmin may continue, and only after
                ' answering Yes. EMCheck then marks the edit case.
                If Not String.IsNullOrEmpty(Project(PCurrent).MeetingNotes(ListBox3.SelectedIndex)) Then
                    If IsAdmin Or IsReserveAdmin Then
                        If MsgBoxResult.No = MsgBox("Do you wish to edit the notes from this already-held meeting?", MsgBoxStyle.YesNo, "Edit Meeting") Then
                            Exit Sub
                        Else
                            EMCheck = True
                        End If
                    Else
                        MsgBox("You do not have permission to edit an already-held meeting.  Please contact an administrator for assistance.")
                        Exit Sub
                    End If
                Else
                    ' For a meeting not yet held, an admin, a reserve admin, the engineer whose
                    ' name matches UserName, or a user for whom AssignedToProject returns True may
                    ' start it.
                    If Not IsAdmin And Not IsReserveAdmin And Project(PCurrent).AssignedEngineer <> UserName And Not AssignedToProject(Project(PCurrent), True) Then
                        MsgBox("You are not assigned to this project, and do not have permission to hold a meeting for it.  Please contact an administrator for assistance.")
                        Exit Sub
                    End If
                End If
                ' The start confirmation is asked only for a new meeting; the edit case was
                ' already confirmed above.
                If Not EMCheck Then If MsgBoxResult.No = MsgBox("This will start this scheduled project meeting right now.  If all attendees are ready, then please proceed.  Do you wish to proceed and start the meeting now?", MsgBoxStyle.YesNo, "Start Meeting") Then Exit Sub
                ' TimeNow's 12-hour time with a colon. For example, 14:07 gives "2:07 PM".
                Dim StartTime As String = TimeNow().Replace("_", ":")
                ' The log line goes only into SavedMeetingLog here, not into
                ' Project(PCurrent).Log. The date is month/day/year without padding, and the
                ' meeting number is one-based: index 2 is written as "#3".
                Dim TempDataLog2 As String = ""
                If Not EMCheck Then
                    TempDataLog2 &= UserName & " Started a scheduled project meeting on " & NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year & " at " & StartTime & "." & CrLf
                Else
                    TempDataLog2 &= UserName & " Started editing notes from existing meeting (#" & ListBox3.SelectedIndex + 1 & ") on " & NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year & " at " & StartTime & "." & CrLf
                End If
                SavedMeetingLog = TempDataLog2
                ' The notes controls are unlocked and the scheduling controls and ListBox3 are
                ' disabled. Disabling ListBox3 keeps SelectedIndex fixed while the text boxes are
                ' edited.
                GroupBox2.Enabled = True
                TextBox12.ReadOnly = False
                TextBox13.ReadOnly = False
                Button23.Enabled = True
                Button108.Enabled = True
                TextBox9.Enabled = False
                DateTimePicker1.Enabled = False
                DateTimePicker2.Enabled = False
                DateTimePicker3.Enabled = False
                ComboBox7.Enabled = False
                Button22.Enabled = False
                Button61.Enabled = False
                TextBox11.Enabled = False
                ListBox3.Enabled = False
                ' Subjects, attendees and notes are parallel arrays indexed by the list position
                ' of the selected meeting.
                TextBox10.Text = Project(PCurrent).MeetingSubjects(ListBox3.SelectedIndex)
                TextBox13.Text = Project(PCurrent).MeetingAttendees(ListBox3.SelectedIndex)
                TextBox12.Text = Project(PCurrent).MeetingNotes(ListBox3.SelectedIndex)
                TextBox10.Focus()
                Button21.Enabled = False
                Button33.Enabled = False
                EditMeeting = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the shared tooltip to an item's full text only when that text is wider than the list
    ''' box's client area; otherwise it clears the tooltip.
    ''' </summary>
    Private Sub ListBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox3.MouseMove, ListBox4.MouseMove, ListBox6.MouseMove, ListBox5.MouseMove
        Dim TheListBox As ListBox = CType(sender, ListBox)
        Try
            ' Pending messages are processed before the cursor position is hit-tested.
            Application.DoEvents()
            Dim p As Point = TheListBox.PointToClient(MousePosition)
            Dim index As Integer = TheListBox.IndexFromPoint(p)
            ' IndexFromPoint returns ListBox.NoMatches (65535) when no item is under the cursor,
            ' so both bounds exclude the no-item case.
            If index > -1 And index < 65535 Then
                Dim ListBoxString As String = TheListBox.Items.Item(index).ToString
                Dim g As Graphics = TheListBox.CreateGraphics
                If g.MeasureString(ListBoxString, TheListBox.Font).Width > TheListBox.ClientRectangle.Width Then
                    ' The tooltip is set only when the text changes, so it is not reset on every
                    ' mouse move over the same item.
                    If Not OldToolTip1 = ListBoxString Then
                        ToolTip1.SetToolTip(TheListBox, ListBoxString)
                        OldToolTip1 = ListBoxString
                    End If
                Else
                    ' A fitting item clears the tooltip, and OldToolTip1 is reset so that a later
                    ' wide item is shown again.
                    ToolTip1.SetToolTip(TheListBox, "")
                    OldToolTip1 = ""
                End If
                g.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless Editing is on; otherwise it only shows a message.
    ''' </summary>
    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        If Editing = False Then Exit Sub
        MsgBox("Not implemented yet")
    End Sub

    Private Sub ListBox1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        ' Marking every key press as handled stops the list box from acting on typed characters,
        ' such as jumping to a matching item.
        e.Handled = True
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' OkToUpdate is set, and the follow-up work is left to Timer6, started with a 200 ms
        ' interval.
        OkToUpdate = True
        Timer6.Interval = 200
        Timer6.Enabled = True
    End Sub

    Private Sub DataGridView1_SelectionChanged(sender As Object, e As System.EventArgs) Handles DataGridView1.SelectionChanged
        ' Grid selection changes use the same deferred Timer6 update as ListBox1.
        OkToUpdate = True
        Timer6.Interval = 200
        Timer6.Enabled = True
    End Sub

    ''' <summary>
    ''' Emails a note from TextBox1 to the checked team members and adds it to the project log. In
    ''' IEditMode, the log line is also sent to the server.
    ''' </summary>
    Private Sub Button34_Click(sender As System.Object, e As System.EventArgs) Handles Button34.Click
        If PCurrent < 0 Then Exit Sub
        ' While DoNotSave is set, no note can be sent.
        If DoNotSave Then
            MsgBox("Project Tracker must be updated.")
            Exit Sub
        End If
        If Not IEditMode AndAlso Not Editing Then Exit Sub
        ' The cleaned text is written back, so the empty check and both messages use it.
        TextBox1.Text = CleanInput(TextBox1.Text)
        If RadioButton3.Checked Or RadioButton4.Checked Then
            MsgBox("This funciton is not permitted on closed projects.")
        Else
            If String.IsNullOrWhiteSpace(TextBox1.Text) Then
                MsgBox("You must enter a note to the team before proceeding.")
                TextBox1.Focus()
                Exit Sub
            End If
            Dim EmailSubject As String = "Project " & Project(PCurrent).Number & " Notice"
            Dim EmailText As String = "Automated Message:  A notice regarding Project " & Project(PCurrent).Number & " (" & Project(PCurrent).Title & ") was entered by " & UserName & " on " & NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year & ".  " & CrLf & CrLf
            ' Em dashes and Chr(&H96) are replaced by "-" in both the email and the log text.
            EmailText &= "Note entered:  " & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(&H96), "-") & CrLf & CrLf
            EmailText &= "*** Please reply to this note (if needed) within Project Tracker for traceability. ***" & CrLf
            Dim Recipients As String = ""
            ' Each checked item contributes its text after the first space, trimmed, and the
            ' results are joined with ", ". InStr's one-based position used as a zero-based
            ' Substring start begins just past the space: "7 Team Lead" gives "Team Lead". With no
            ' space, InStr returns 0 and the whole text is kept.
            If CLB1.CheckedItems.Count > 0 Then
                For I As Integer = 0 To CLB1.CheckedItems.Count - 1
                    Dim TempString As String = CLB1.CheckedItems(I).ToString
                    Dim Pos As Integer = InStr(TempString, " ")
                    If String.IsNullOrEmpty(Recipients) Then
                        Recipients = Trim(TempString.Substring(Pos, TempString.Length - Pos))
                    Else
                        Recipients &= ", " & Trim(TempString.Substring(Pos, TempString.Length - Pos))
                    End If
                Next
            Else
                MsgBox("Please select one or more recipients before submitting a note.")
                Exit Sub
            End If
            ' Dialog5 receives the proposed list through SelectedEmailRecipientList and may change
            ' it. An empty result cancels the note.
            EmailRecipientSubject = "Recipients for Note to Team"
            SelectedEmailRecipientList = Recipients
            Dialog5.ShowDialog()
            Recipients = SelectedEmailRecipientList
            If String.IsNullOrEmpty(Recipients) Then
                MsgBox("No recipients are selected, so it is not possible to send a note.")
                Exit Sub
            End If
            Dim SendString As String = "Your note has been entered and " & Recipients & " have been notified by email."
            Dim TextString As String = UserName & " Issued a note to team members " & Recipients & " on " & NewNow & " with text: " & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(&H96), "-") & CrLf

            ' The email is sent before any logging. The server command joins its fields with ETX,
            ' removes carriage returns and turns line feeds into Chr(4), so the log text carries
            ' no line breaks.
            SendEmail(EmailSubject, EmailText, SendString, Recipients, "", False)
            If IEditMode Then
                Dim TempCommand As String = "UPDATE_LOG " & Project(PCurrent).Number & ETX & GetUpdateType() & ETX
                TempCommand &= "UPDATE_LOG" & ETX & TextString.Replace(Chr(13), "").Replace(Chr(10), Chr(4))
                Dim TempResponse As String = ""
                Try
                    TempResponse = GetDataGeneral(TempCommand, 30)
                Catch ex As Exception
                    MsgBox("Error -15934:  Unable to update meeting." & CrLf & ex.Message)
                End Try
                ' Only responses starting with "OK" count as success. A failure is reported, but
                ' the note is still added to the local log below.
                If TempResponse.StartsWith("OK") Then
                Else
                    MsgBox("Error -S15935:  Unable to update meeting." & CrLf & TempResponse)
                End If
            End If

            ' The note is appended to the in-memory log and the input box is cleared, whatever the
            ' server replied.
            Project(PCurrent).Log &= TextString
            TextBox1.Text = ""
        End If
    End Sub

    Private Sub Timer5_Tick(sender As System.Object, e As System.EventArgs) Handles Timer5.Tick
        ' Each tick only sets the GMOH2 flag.
        GMOH2 = True
    End Sub

End Class
