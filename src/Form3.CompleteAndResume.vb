' Completes or resumes the selected project, runs a periodic timer that keeps status labels and
' pending view switches in step, and saves and restores the window geometry. Both project handlers
' first check shared form state (PCurrent, IEditMode, Editing, meeting and permission flags). In
' IEditMode they send Chr(3)-separated UPDATE_APPROVAL and MOVE_PROJECT requests through
' GetDataGeneral; otherwise they set MoveTo and call Button1_Click to move the project. Both paths
' then append to the project log, email the team and any extra recipients, call InvalidateProject
' and reload through RadioButtonA_CheckedChanged. Timer1_Tick acts on OutLocation only on the
' second qualifying tick in a row. InitialResizeWindow reads the settings that SaveScreenPosition
' writes, and CCint2 marks a missing value as -11111.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Linq
Imports System.Threading
Imports GanttChart
Imports System.Runtime.CompilerServices

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set elsewhere. When True, completion is refused outright, while OpenMilestones only brings
    ''' up a warning the user can override.
    ''' </summary>
    Friend OpenTasks As Boolean
    Friend OpenMilestones As Boolean
    ''' <summary>
    ''' Counts consecutive timer ticks on which a view switch is waiting in OutLocation. Reset to 0
    ''' after acting or when the wait ends.
    ''' </summary>
    Friend CNT As Integer
    ''' <summary>
    ''' When True, Timer1_Tick returns before the OutLocation handling, the NewLoad refresh, the
    ''' Form3X/Form3Y update and the server label update.
    ''' </summary>
    Friend CloseOK As Boolean

    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents Label161 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' The early checks exit at once. The approval checks only clear Permit, so a non-admin can see
    ''' several messages in a row before nothing happens.
    ''' </summary>
    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click      'Complete Project Button
        Dim ReplyError As String
        Dim SendError As String

        ' A negative PCurrent would fail when Project(PCurrent) is indexed below.
        If PCurrent < 0 Then Exit Sub

        If DoNotSave Then
            MsgBox("Project Tracker must be updated.")
            Exit Sub
        End If

        ' The handler does nothing unless the form is in edit mode or in the Editing state.
        If IEditMode = False And Editing = False Then Exit Sub

        ' The notes are cleaned here, so the log entry and the email below both use the cleaned
        ' text.
        TextBox1.Text = CleanInput(TextBox1.Text)

        If IEditMode = True And SomethingChanged() Then
            MsgBox("Please finish or cancel edits before proceeding.")
            Exit Sub
        End If

        If LimitedPermissions Then
            MsgBox("This function is not permitted at your permissions level.")
            Exit Sub
        End If

        If RadioButton1.Checked = False Then
            MsgBox("Project must be active in order to execute this function.")
            Exit Sub
        End If

        If InMeeting Or EditMeeting Then
            MsgBox("Please finish the meeting before proceeding.")
            Exit Sub
        End If

        ' Permit starts from IsAdmin and can only be cleared by the checks that follow. Only the
        ' open-task check and a No to the milestone prompt stop the handler directly.
        Dim Permit As Boolean

        If IsAdmin Then
            Permit = True
        Else
            MsgBox("Projects require Administrative approval to complete.  Please contact an administrator for assistance.")
            Permit = False
        End If

        If String.IsNullOrEmpty(Project(PCurrent).ApprovedToProceedBy) Then
            MsgBox("Projects cannot be completed before being approved to proceed.")
            Permit = False
        End If

        If OpenTasks Then
            MsgBox("This project has open tasks.  All tasks must be updated and closed before the project can be completed and closed.")
            Exit Sub
        End If

        ' The validation date is not required when ProductFamily equals IsLimitedAdmin.
        If String.IsNullOrEmpty(Project(PCurrent).ValidationCompletionDate) AndAlso Project(PCurrent).ProductFamily <> IsLimitedAdmin Then
            MsgBox("The validation plan has not yet been completed.  The validation plan must be completed before the project can be completed and closed.")
            Permit = False
        End If

        If OpenMilestones = True Then
            If MsgBoxResult.No = MsgBox("This project has major milestones still not finished.  All milestones should be finished before the project is closed.  Do you really wish to close this project, even though milestones are still open?  This is NOT recommended.", vbYesNo, "Close Project Before Milestones Finished?") Then
                Exit Sub
            End If
        End If

        If Permit Then
            If MsgBoxResult.Yes = MsgBox("This will move the project to Completed, which CANNOT BE UNDONE.  This should only be done once all work on a project is finished.  Do you wish to proceed and complete the project now?", vbYesNo, "Complete Project") Then

                ' Tiers 4 to 6 fold back to 1 to 3. For example, Tier 5 becomes 2 before the
                ' project is closed.
                If Project(PCurrent).Tier > 3 Then Project(PCurrent).Tier -= 3

                Cursor = Cursors.WaitCursor
                ' The em dash and Chr(150) are replaced with a plain hyphen before the text goes
                ' into the log and the email.
                Dim NewNotes0 As String = TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-")
                ' The date is built as month/day/year with no zero padding. The same format is
                ' reused for Finish and for the server request.
                Dim NewNotes As String = "This project was completed and closed by " & UserName & " on " & NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year & " with notes:  " & NewNotes0 & CrLf
                Dim MSubject As String
                Dim MBody As String
                Dim MRecipients As String
                Dim MFrom As String = ""

                ' In edit mode the closure is logged on the server. Fields are separated by
                ' Chr(3): number, update type, CLOSE, user, date and notes.
                If IEditMode Then
                    Dim ServerRequest As String
                    ServerRequest = "UPDATE_APPROVAL " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & "CLOSE" & Chr(3)
                    ServerRequest &= UserName & Chr(3) & NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year & Chr(3)
                    ' CR is removed and LF becomes Chr(4), so multi-line notes stay in one field.
                    ' For example, "a" & CrLf & "b" is sent as "a" & Chr(4) & "b".
                    ServerRequest &= NewNotes.Replace(vbCr, "").Replace(ControlChars.Lf, Chr(4))

                    Dim ServerReply As String = ""
                    ' If GetDataGeneral throws, ServerReply stays "". The StartsWith check then
                    ' fails as well, so the user sees two messages, and the handler carries on
                    ' either way.
                    Try
                        ServerReply = GetDataGeneral(ServerRequest, 30)
                    Catch ex As Exception
                        SendError = "Error -00446:  Unable to log project completion." & CrLf & ex.Message
                        MsgBox(SendError)
                    End Try

                    If Not ServerReply.StartsWith("OK") Then
                        ReplyError = "Error -S00447:  Unable to log project completion." & CrLf & ServerReply
                        MsgBox(ReplyError)
                    End If
                End If

                ' The local record is updated whatever the server replied.
                Project(PCurrent).FinishBy = UserName
                Project(PCurrent).Finish = NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year
                Project(PCurrent).Log += NewNotes

                MSubject = "Notice of Project " & Project(PCurrent).Number & " Completion/Closure"
                MBody = "Project " & Project(PCurrent).Number & ":  " & Project(PCurrent).Title & CrLf & CrLf
                MBody &= "This project has been completed/closed by " & UserName & " on " & Project(PCurrent).Finish & " with notes:" & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf & CrLf
                ' The project team comes from CreateRecipients. SelectedEmailRecipientList is
                ' cleared before Dialog5 opens, so a choice from an earlier dialog cannot carry
                ' over.
                MRecipients = CreateRecipients()
                Dim RR As String
                EmailRecipientSubject = "Additional people to notify (Project team is automatically included)"
                SelectedEmailRecipientList = ""
                Dialog5.ShowDialog()
                RR = SelectedEmailRecipientList
                If Not String.IsNullOrEmpty(RR) Then
                    MRecipients &= ", " & RR
                End If
                If True Then
                    ' ECOAdmin is a backslash-separated list, and blank entries are skipped. For
                    ' example, "a\\b\" adds ", a, b".
                    Dim AdminArray() As String = Users.ECOAdmin.Split("\"c)
                    For Each Item As String In AdminArray
                        If Not String.IsNullOrWhiteSpace(Item) Then
                            MRecipients &= ", " & Trim(Item)
                        End If
                    Next
                End If
                SendEmail(MSubject, MBody, "", MRecipients, MFrom, False)

                ' Without edit mode, the move goes through Button1_Click using the folder in
                ' MoveTo. In edit mode, MOVE_PROJECT asks the server to move the project to
                ' COMPLETED.
                If IEditMode = False Then
                    MoveTo = "\Completed\"
                    Button1_Click(sender, e)
                Else
                    Dim ServerRequest As String
                    ServerRequest = "MOVE_PROJECT " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & "COMPLETED" & Chr(3)

                    Dim ServerReply As String = ""
                    Try
                        ServerReply = GetDataGeneral(ServerRequest, 30)
                    Catch ex As Exception
                        SendError = "Error -00444:  Unable to execute project closure." & CrLf & ex.Message
                        MsgBox(SendError)
                    End Try

                    If Not ServerReply.StartsWith("OK") Then
                        ReplyError = "Error -S00445:  Unable to execute project closure." & CrLf & ServerReply
                        MsgBox(ReplyError)
                    End If
                End If

                ' The cached project is invalidated before the reload, so
                ' RadioButtonA_CheckedChanged (allowed to run by OkToUpdate) lists the moved
                ' project from fresh data.
                InvalidateProject(Project(PCurrent).Number, GetUpdateType())

                OkToUpdate = True
                RadioButtonA_CheckedChanged(sender, e)

                TextBox1.Text = ""

                ' Restored only on the confirmed path. Every earlier exit happens before
                ' WaitCursor is set.
                Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resumes a held project, either to Active when permitted or to Pending for an admin when the
    ''' project was never approved to proceed. newstatus records which move was confirmed.
    ''' </summary>
    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click      'Resume Project Button 8
        Dim ReplyError As String
        Dim SendError As String

        If DoNotSave Then
            MsgBox("Project Tracker must be updated.")
            Exit Sub
        End If

        TextBox1.Text = CleanInput(TextBox1.Text)

        If IEditMode = False And Editing = False Then Exit Sub

        If IEditMode = True And SomethingChanged() Then
            MsgBox("Please finish or cancel edits before proceeding.")
            Exit Sub
        End If

        If LimitedPermissions Then
            MsgBox("This function is not permitted at your permissions level.")
            Exit Sub
        End If

        If InMeeting Or EditMeeting Then
            MsgBox("Please finish the meeting before proceeding.")
            Exit Sub
        End If

        ' Each tier pair shares one rule: 1 or 4 needs Engineering or Admin, while 2, 3, 5 or 6
        ' need Admin. Any other tier leaves Permit False.
        Dim Permit As Boolean = False
        Dim ReturnToPending As Boolean = False
        If Project(PCurrent).Tier = 1 Or Project(PCurrent).Tier = 4 Then
            If IsEng Or IsAdmin Then
                Permit = True
            Else
                MsgBox("This is a Tier 1 project, and it requires Engineering or Administrative approval to resume.  Please contact an administrator for assistance.")
                Permit = False
            End If
        End If

        If Project(PCurrent).Tier = 2 Or Project(PCurrent).Tier = 5 Then
            If IsAdmin Then
                Permit = True
            Else
                MsgBox("This is a Tier 2 project, and it requires Administrative approval to resume.  Please contact an administrator for assistance.")
                Permit = False
            End If
        End If

        If Project(PCurrent).Tier = 3 Or Project(PCurrent).Tier = 6 Then
            If IsAdmin Then
                Permit = True
            Else
                MsgBox("This is a Tier 3 project, and it requires Administrative approval to resume.  Please contact an administrator for assistance.")
                Permit = False
            End If
        End If

        ' Approval status overrides the tier checks. If the project is unapproved, Permit is
        ' cleared and only admins are offered Pending. If it is approved, an admin is always
        ' permitted. For example, an unapproved Tier 1 project for an engineer ends with neither
        ' path and no message.
        If String.IsNullOrEmpty(Project(PCurrent).ApprovedToProceedBy) Then
            Permit = False
            If IsAdmin Then
                ReturnToPending = True
            Else
                ReturnToPending = False
            End If
        Else
            If IsAdmin Then
                Permit = True
            End If
        End If
        ' newstatus stays empty unless a confirmation prompt is accepted, and the check after both
        ' paths exits in that case.
        Dim newstatus As String = ""

        If Permit Then
            If MsgBoxResult.Yes = MsgBox("This will move the project to Active, which will allow work to continue.  You will need to reload this in the Active Projects view to continue editing.  All dates should be reviewed to ensure they are still applicable.  Do you wish to proceed and resume the project now?", vbYesNo, "Resume Project") Then

                ' The tier is folded here before being sent in the request below. The Pending path
                ' does not fold it.
                If Project(PCurrent).Tier > 3 Then Project(PCurrent).Tier -= 3

                ' NewNow.ToString uses the current culture's date format, unlike the
                ' month/day/year text in the completion handler.
                Dim datetext As String = NewNow.ToString()

                Dim LogEntry As String = "This project was resumed by " & UserName & " on " & datetext & " with notes:  " & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf
                Dim MSubject As String
                Dim MBody As String
                Dim MRecipients As String
                Dim MFrom As String = ""

                If IEditMode Then
                    Dim ServerRequest As String
                    ' Fields are number, update type, HOLD, an empty field, tier and log entry,
                    ' separated by Chr(3), with newlines encoded as Chr(4).
                    ServerRequest = "UPDATE_APPROVAL " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & "HOLD" & Chr(3)
                    ServerRequest &= ""
                    ServerRequest &= Chr(3) & Project(PCurrent).Tier & Chr(3) & LogEntry.Replace(vbCr, "").Replace(ControlChars.Lf, Chr(4))
                    Dim ServerReply As String = ""
                    Try
                        ServerReply = GetDataGeneral(ServerRequest, 30)
                    Catch ex As Exception
                        SendError = "Error -81444:  Unable to log project resumption." & CrLf & ex.Message
                        MsgBox(SendError)
                    End Try

                    If Not ServerReply.StartsWith("OK") Then
                        ReplyError = "Error -S81445:  Unable to log project resumption." & CrLf & ServerReply
                        MsgBox(ReplyError)
                    End If
                End If

                ' Clearing the hold fields locally marks the project as no longer on hold in the
                ' loaded record.
                Project(PCurrent).HoldBy = ""
                Project(PCurrent).HoldDate = ""
                Project(PCurrent).HoldReminderDate = ""
                Project(PCurrent).Log += LogEntry

                MSubject = "Notice of Project " & Project(PCurrent).Number & " Release From Hold"
                MBody = "Project " & Project(PCurrent).Number & ":  " & Project(PCurrent).Title & CrLf & CrLf
                MBody &= "This project has been released from hold and made active again by " & UserName & " on " & datetext & " with notes:" & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf & CrLf
                MRecipients = CreateRecipients()
                Dim RR As String
                EmailRecipientSubject = "Additional people to notify (Project team is automatically included)"
                SelectedEmailRecipientList = ""
                Dialog5.ShowDialog()
                RR = SelectedEmailRecipientList
                If Not String.IsNullOrEmpty(RR) Then
                    MRecipients &= ", " & RR
                End If
                ' Only the Active path adds the ECOAdmin recipients. The Pending path emails the
                ' team and the dialog selections only.
                If True Then
                    Dim AdminArray() As String = Users.ECOAdmin.Split("\"c)
                    For Each Item As String In AdminArray
                        If Not String.IsNullOrWhiteSpace(Item) Then
                            MRecipients &= ", " & Trim(Item)
                        End If
                    Next
                End If
                SendEmail(MSubject, MBody, "", MRecipients, MFrom, False)
                newstatus = "Active"
            End If
        Else
            ' Reached only when Permit is False. ReturnToPending is set only for an admin on an
            ' unapproved project.
            If ReturnToPending Then
                If MsgBoxResult.Yes = MsgBox("This will move the project to Pending, which will allow it to be considered for approval.  You will need to reload this in the Pending Projects view to continue editing.  All dates should be reviewed to ensure they are still applicable.  Do you wish to proceed and send the project to Pending now?", vbYesNo, "Return Project to Pending") Then
                    Dim datetext As String = NewNow.ToString
                    Dim LogEntry As String = "This project was returned to Pending by " & UserName & " on " & datetext & " with notes:  " & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf
                    Dim MSubject As String
                    Dim MBody As String
                    Dim MRecipients As String
                    Dim MFrom As String = ""

                    If IEditMode Then
                        Dim ServerRequest As String
                        ServerRequest = "UPDATE_APPROVAL " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & "HOLD" & Chr(3)
                        ServerRequest &= ""
                        ServerRequest &= Chr(3) & Project(PCurrent).Tier & Chr(3) & LogEntry.Replace(vbCr, "").Replace(ControlChars.Lf, Chr(4))
                        Dim ServerReply As String = ""
                        Try
                            ServerReply = GetDataGeneral(ServerRequest, 30)
                        Catch ex As Exception
                            SendError = "Error -91444:  Unable to log project resumption." & CrLf & ex.Message
                            MsgBox(SendError)
                        End Try

                        If Not ServerReply.StartsWith("OK") Then
                            ReplyError = "Error -S91445:  Unable to log project resumption." & CrLf & ServerReply
                            MsgBox(ReplyError)
                        End If
                    End If

                    Project(PCurrent).HoldBy = ""
                    Project(PCurrent).HoldDate = ""
                    Project(PCurrent).HoldReminderDate = ""
                    Project(PCurrent).Log += LogEntry

                    MSubject = "Notice of Project " & Project(PCurrent).Number & " Release From Hold"
                    MBody = "Project " & Project(PCurrent).Number & ":  " & Project(PCurrent).Title & CrLf & CrLf
                    MBody &= "This project has been released from hold and returned to Pending by " & UserName & " on " & datetext & " with notes:" & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf & CrLf
                    MRecipients = CreateRecipients()
                    Dim RR As String
                    EmailRecipientSubject = "Additional people to notify (Project team is automatically included)"
                    SelectedEmailRecipientList = ""
                    Dialog5.ShowDialog()
                    RR = SelectedEmailRecipientList
                    If Not String.IsNullOrEmpty(RR) Then
                        MRecipients &= ", " & RR
                    End If
                    SendEmail(MSubject, MBody, "", MRecipients, MFrom, False)
                    newstatus = "Pending"
                End If
            End If
        End If

        ' Exits when neither path was confirmed, so no move, invalidation or reload happens.
        If String.IsNullOrEmpty(newstatus) Then Exit Sub

        If IEditMode = False Then
            ' newstatus is used both as a folder name and as an upper-case server keyword. For
            ' example, "Pending" becomes "\Pending\" or PENDING.
            MoveTo = "\" & newstatus & "\"
            Button1_Click(sender, e)
        Else
            Dim ServerRequest As String
            ServerRequest = "MOVE_PROJECT " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & newstatus.ToUpper & Chr(3)

            Dim ServerReply As String = ""
            Try
                ServerReply = GetDataGeneral(ServerRequest, 30)
            Catch ex As Exception
                SendError = "Error -01444:  Unable to execute project release." & CrLf & ex.Message
                MsgBox(SendError)
            End Try

            If Not ServerReply.StartsWith("OK") Then
                ReplyError = "Error -S01445:  Unable to execute project release." & CrLf & ServerReply
                MsgBox(ReplyError)
            End If
        End If

        InvalidateProject(Project(PCurrent).Number, GetUpdateType())

        OkToUpdate = True
        RadioButtonA_CheckedChanged(sender, e)

        TextBox1.Text = ""

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Any conversion failure, including an empty string, returns -11111, which callers treat as
    ''' "no value". CInt also rounds decimal text, so "2.5" becomes 2.
    ''' </summary>
    Private Shared Function CCint2(ByVal InData As String) As Integer
        Try
            CCint2 = CInt(InData)
        Catch ex As Exception
            CCint2 = -11111
        End Try
    End Function

    ''' <summary>
    ''' Runs every tick in a fixed order: forced close, network and preview labels, bring-to-front,
    ''' a pending view switch, a one-time load, recording the position and showing the server.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        If ForceEditFormClosed Then
            Me.Close()
            Exit Sub
        End If

        ' The warning shows only while IsOutside is empty.
        If NetworkIssues And String.IsNullOrEmpty(IsOutside) Then
            Label153.Text = "Network issues have been detected.  You may experience issues loading projects."
            Label153.Visible = True
        Else
            Label153.Visible = False
        End If
        ' Preview mode is forced off when neither IP nor SSL loading is used. Otherwise it is
        ' turned on if requested, and this branch never turns it off.
        If LoadByIP = False And LoadBySSL = False Then
            PreviewMode = False
        Else
            If PreviewModeRequested Then
                PreviewMode = True
            End If
        End If
        If PreviewModeRequested Then
            Label161.Visible = True
            If PreviewMode Then
                Label161.Text = "Preview OK"
            Else
                Label161.Text = "Preview Error"
            End If
        Else
            Label161.Visible = False
        End If
        If BumpEditForm = True Then
            BumpEditForm = False
            If WindowState = FormWindowState.Minimized Then WindowState = FormWindowState.Normal
            Application.DoEvents()
            ' Setting TopMost to True and then False brings the window to the front without
            ' leaving it on top.
            TopMost = True
            TopMost = False
        End If
        If CloseOK Then Exit Sub
        Try
            ' All four conditions must hold. If any fails, the else branch resets CNT, so a switch
            ' needs two qualifying ticks in a row.
            If NewLoad = False AndAlso Not String.IsNullOrEmpty(OutLocation) And InUpdateLoop = False And Label218.Visible = False Then

                CNT += 1

                If CNT > 1 Then

                    ' OutLocation is cleared as soon as it is read. A request that arrives during
                    ' a meeting or an edit is therefore dropped, not retried.
                    Dim TMP As Integer = CCInt(OutLocation)
                    OutLocation = ""

                    ' Codes 1, 2 and 5 select the matching radio button, and codes 6 to 9 and 0
                    ' are mapped below. Each switch forces CheckBox1 to CheckBox3 on and reloads
                    ' the list.
                    If TMP = 2 And Not InMeeting And Not Editing And Not EditMeeting Then
                        RadioButton2.Checked = True
                        OkToUpdate = True
                        If CheckBox1.Checked = False Then CheckBox1.Checked = True
                        If CheckBox2.Checked = False Then CheckBox2.Checked = True
                        If CheckBox3.Checked = False Then CheckBox3.Checked = True
                        RadioButtonA_CheckedChanged(sender, e)
                    End If
                    If TMP = 5 And Not InMeeting And Not Editing And Not EditMeeting Then
                        RadioButton5.Checked = True
                        OkToUpdate = True
                        If CheckBox1.Checked = False Then CheckBox1.Checked = True
                        If CheckBox2.Checked = False Then CheckBox2.Checked = True
                        If CheckBox3.Checked = False Then CheckBox3.Checked = True
                        RadioButtonA_CheckedChanged(sender, e)
                    End If
                    If TMP = 1 And Not InMeeting And Not Editing And Not EditMeeting Then
                        RadioButton1.Checked = True
                        OkToUpdate = True
                        If CheckBox1.Checked = False Then CheckBox1.Checked = True
                        If CheckBox2.Checked = False Then CheckBox2.Checked = True
                        If CheckBox3.Checked = False Then CheckBox3.Checked = True
                        RadioButtonA_CheckedChanged(sender, e)
                    End If
                    ' For example, TMP 8 selects RadioButton3. A TMP of 10 or more matches no case
                    ' but still forces the checkboxes on and reloads. TMP 3, 4 or a negative value
                    ' does nothing.
                    If TMP >= 6 Or TMP = 0 Then

                        If Not InMeeting And Not Editing And Not EditMeeting Then
                            Select Case TMP
                                Case 6
                                    RadioButton1.Checked = True
                                Case 7
                                    RadioButton2.Checked = True
                                Case 8
                                    RadioButton3.Checked = True
                                Case 9
                                    RadioButton4.Checked = True
                                Case 0
                                    RadioButton5.Checked = True
                            End Select

                            OkToUpdate = True
                            If CheckBox1.Checked = False Then CheckBox1.Checked = True
                            If CheckBox2.Checked = False Then CheckBox2.Checked = True
                            If CheckBox3.Checked = False Then CheckBox3.Checked = True
                            RadioButtonA_CheckedChanged(sender, e)
                        End If
                    End If
                    CNT = 0
                End If

            Else
                ' An exception in the try block is swallowed and leaves CNT unchanged.
                CNT = 0

            End If
        Catch ex As Exception

        End Try

        ' Runs once after a new load. DoEvents lets pending UI messages run before the list and
        ' tree are rebuilt and the first row is selected.
        If NewLoad Then
            NewLoad = False
            Application.DoEvents()

            UpdateList()
            UpdateTree(3)

            If DataGridView1.Rows.Count > 0 Then
                DataGridView1.Rows(0).Selected = True
            End If
        End If

        ' Form3X and Form3Y are refreshed every tick from the window's left edge and bottom edge.
        Form3X = Me.Left : Form3Y = Me.Bottom

        ' With no usable ActiveServer or no IP loading, the label shows the saved SSL address or
        ' its failover, or "None/File" if SSL is off. Otherwise SSL still takes precedence over
        ' ActiveServer.
        If Trim(ActiveServer) = CrLf Or String.IsNullOrWhiteSpace(ActiveServer) Or LoadByIP = False Then
            If LoadBySSL = False Then
                Label104.Text = "None/File"
            Else
                If RemoteIPFailure = False Then
                    Label104.Text = SavedRemoteIP
                Else
                    Label104.Text = SavedRemoteIPFailover
                End If
                CheckBox6.Enabled = False
            End If
        Else
            If LoadBySSL Then
                If RemoteIPFailure = False Then
                    Label104.Text = SavedRemoteIP
                Else
                    Label104.Text = SavedRemoteIPFailover
                End If
                CheckBox6.Enabled = False
            Else
                Label104.Text = ActiveServer
            End If
        End If
        ' CheckBox6 ends every tick disabled, whichever branch ran.
        CheckBox6.Enabled = False

        ' A caption starting with SAVE re-enables Button1 on every tick.
        If Button1.Text.ToUpper.StartsWith("SAVE") Then
            If Button1.Enabled = False Then Button1.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Restores the size and splitter position from the settings store. If any of the five saved
    ''' values is missing or not numeric, a default width based on the primary screen is used.
    ''' </summary>
    Private Sub InitialResizeWindow()
        Dim L1 As Integer = -11111
        Dim T1 As Integer = -11111
        Dim W1 As Integer = -11111
        Dim H1 As Integer = -11111
        Dim S1 As Integer = -11111

        ' CCint2 already catches conversion errors, so a failed read leaves the value at -11111.
        Try
            L1 = CCint2(GetSetting("PrivoLia", "Default Settings", "LPos3", ""))
            T1 = CCint2(GetSetting("PrivoLia", "Default Settings", "TPos3", ""))
            W1 = CCint2(GetSetting("PrivoLia", "Default Settings", "Width3", ""))
            H1 = CCint2(GetSetting("PrivoLia", "Default Settings", "Height3", ""))
            S1 = CCint2(GetSetting("PrivoLia", "Default Settings", "SPos3", ""))
        Catch ex As Exception

        End Try

        Try
            Dim ScrWidthX As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
            Dim ScrHeightX As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height

            If L1 = -11111 Or T1 = -11111 Or W1 = -11111 Or H1 = -11111 Or S1 = -11111 Then

                ' GAP is the free screen width, clamped to 0 to 105. For example, a 1920 screen
                ' and a 1000 form give a GAP of 105, a width of 1029 and a splitter of 305. A 900
                ' screen gives a GAP of 0, a width of 924 and a splitter of 200.
                Dim GAP As Integer = ScrWidthX - Me.Width
                If GAP > 105 Then
                    GAP = 105
                End If

                If GAP < 0 Then
                    GAP = 0
                End If

                Me.Width = 924 + GAP
                SplitContainer2.SplitterDistance = 200 + GAP
            Else

                ' The test uses the form's current size, not the saved one. A form already as wide
                ' or tall as the screen is maximized, and the saved values are skipped.
                If Me.Width >= ScrWidthX Or Me.Height >= ScrHeightX Then

                    Me.WindowState = FormWindowState.Maximized
                Else
                    Me.Width = W1
                    Me.Height = H1
                    SplitContainer2.SplitterDistance = S1
                End If

            End If
            Dim USEF As Boolean = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the same five keys that InitialResizeWindow reads. On Error Resume Next lets later
    ''' writes go ahead if one of them fails.
    ''' </summary>
    Private Sub SaveScreenPosition()
        On Error Resume Next
        SaveSetting("PrivoLia", "Default Settings", "LPos3", Me.Left.ToString)
        SaveSetting("PrivoLia", "Default Settings", "TPos3", Me.Top.ToString)
        SaveSetting("PrivoLia", "Default Settings", "Width3", Me.Width.ToString)
        SaveSetting("PrivoLia", "Default Settings", "Height3", Me.Height.ToString)
        SaveSetting("PrivoLia", "Default Settings", "SPos3", SplitContainer2.SplitterDistance.ToString)
    End Sub

End Class
