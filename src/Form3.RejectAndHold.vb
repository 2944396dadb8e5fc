Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Deployment
Imports System.IO
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports LiveSwitch.TextControl

Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Ink
Imports System.Windows.Input


Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cancels and rejects the current project. It checks the editing state, permissions and
    ''' meeting state, then the tier-based rights, then requires a reason and confirmation. It then
    ''' records the rejection on the server and locally, emails the team, moves the project to
    ''' Rejected and refreshes the view.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        If PCurrent < 0 Then Exit Sub

        If DoNotSave = True Then
            MsgBox("Project Tracker must be updated.")
            Exit Sub
        End If

        ' The notes are cleaned before any check, so the blank-reason test below sees the cleaned
        ' text.
        TextBox1.Text = CleanInput(TextBox1.Text)

        ' Requires IEditMode or Editing. In IEditMode, unsaved changes must be finished or
        ' cancelled first.
        If IEditMode = False And Editing = False Then Exit Sub
        If IEditMode = True And SomethingChanged() = True Then
            MsgBox("Please finish or cancel edits before proceeding.")
            Exit Sub
        End If

        If LimitedPermissions = True Then
            MsgBox("This function is not permitted at your permissions level.")
            Exit Sub
        End If

        If InMeeting Or EditMeeting = True Then
            MsgBox("Please finish the meeting before proceeding.")
            Exit Sub
        End If

        Dim okChanged As Boolean = False

        'check to see if user is allowed to cancel this project
        If IsLimitedAdmin.Trim.ToUpper = Project(PCurrent).ProductFamily.Trim.ToUpper Then
            ' A user whose IsLimitedAdmin value matches the project's product family, trimmed and
            ' ignoring case, may cancel without the tier checks. Otherwise tiers 1 and 4 need
            ' Engineering or Admin, tiers 2 and 3 need Sales or Admin, and tiers above 4 need
            ' Admin. A tier below 1 matches no rule, so okChanged stays False and no message is
            ' shown.
            okChanged = True
        Else
            If Project(PCurrent).Tier = 1 Then
                If IsEng Or IsAdmin Then
                    okChanged = True
                Else
                    MsgBox("This is a Tier 1 project, and it requires Engineering or Administrative approval to cancel.  Please contact an administrator for assistance.")
                    okChanged = False
                End If
            End If
            If Project(PCurrent).Tier = 2 Then
                If IsAdmin Or IsSales Then
                    okChanged = True
                Else
                    MsgBox("This is a Tier 2 project, and it requires Sales or Administrative approval to cancel.  Please contact an administrator for assistance.")
                    okChanged = False
                End If
            End If
            If Project(PCurrent).Tier = 3 Then
                If IsSales Or IsAdmin Then
                    okChanged = True
                Else
                    MsgBox("This is a Tier 3 project, and it requires Sales or Administrative approval to cancel.  Please contact an administrator for assistance.")
                    okChanged = False
                End If
            End If
            If Project(PCurrent).Tier = 4 Then
                If IsAdmin Or IsEng Then
                    okChanged = True
                Else
                    MsgBox("Proposed Tier 1 projects require Engineering or Administrative approval to cancel.  Please contact an administrator for assistance.")
                    okChanged = False
                End If
            End If
            If Project(PCurrent).Tier > 4 Then
                If IsAdmin Then
                    okChanged = True
                Else
                    MsgBox("Proposed Tier 2 and Tier 3 projects require Administrative approval to cancel.  Please contact an administrator for assistance.")
                    okChanged = False
                End If
            End If
        End If

        If okChanged = True Then

            ' A rejection reason in TextBox1 is required, and whitespace alone does not count.
            If String.IsNullOrWhiteSpace(TextBox1.Text) Then
                MsgBox("You must enter a rejection reason in the Notes box before proceeding.")
                Exit Sub
            End If

            If MsgBoxResult.Yes = MsgBox("This will move the project to Cancelled, and STOP ALL WORK PERMANENTLY.  You will NOT be able to resume this project EVER AGAIN.  If you wish to resume this project, please place this project ON HOLD instead.  Do you REALLY wish to proceed and cancel the project now?", MsgBoxStyle.YesNo, "Cancel Project") Then

                ' Tiers 4 to 6 (the proposed forms of tiers 1 to 3, according to the messages
                ' above) are reduced by 3 before the rejection is recorded. For example, tier 5
                ' becomes 2.
                If Project(PCurrent).Tier > 3 Then Project(PCurrent).Tier -= 3

                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

                ' The date is written as month/day/year without zero padding, for example
                ' 3/7/2024. The em dash and Chr(150) in the notes are replaced with a plain
                ' hyphen.
                Dim sLog As String = "This project was Cancelled and Rejected by " & UserName & " on " & NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year & " for reason " & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf

                Dim sRejectedReason As String = TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-")

                'update the database
                If IEditMode = True Then

                    ' Field order: number, update type, REJECT, user, date, reason, log, all
                    ' separated by Chr(3). Carriage returns are removed and line feeds become
                    ' Chr(4), so no field contains a line break or the Chr(3) separator.
                    Dim ServerRequest As String = "UPDATE_APPROVAL " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & "REJECT" & Chr(3)
                    ServerRequest = ServerRequest & UserName & Chr(3) & NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year & Chr(3) & sRejectedReason.Replace(vbCr, "").Replace(ControlChars.Lf, Chr(4)) & Chr(3)

                    ServerRequest = ServerRequest & sLog.Replace(vbCr, "").Replace(ControlChars.Lf, Chr(4))

                    ' ServerReply starts empty, so a call that throws also shows the second error
                    ' box.
                    Dim ServerReply As String = ""
                    Try
                        ServerReply = GetDataGeneral(ServerRequest, 30)
                    Catch ex As Exception
                        MsgBox("Error -41444:  Unable to log project rejection." & CrLf & ex.Message)
                    End Try
                    If ServerReply.StartsWith("OK") = False Then
                        MsgBox("Error -S41445:  Unable to log project rejection." & CrLf & ServerReply)
                    End If
                End If

                ' The local rejection fields and log are set regardless of the server reply.
                Project(PCurrent).RejectedBy = UserName
                Project(PCurrent).RejectedDate = NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year
                Project(PCurrent).RejectedReason = sRejectedReason
                Project(PCurrent).Log += sLog

                Dim AS_Subject As String = "Notice of Project " & Project(PCurrent).Number & " Rejection/Cancellation"

                Dim AS_Body As String = "Project " & Project(PCurrent).Number & ":  " & Project(PCurrent).Title & CrLf & CrLf
                AS_Body += "This project has been cancelled/rejected by " & UserName & " on " & Project(PCurrent).RejectedDate & " with notes:" & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf & CrLf

                ' Recipients are the list from CreateRecipients, any extra people picked in
                ' Dialog5, and each non-blank backslash-separated entry of Users.ECOAdmin, all
                ' joined with ", ".
                Dim AS_To As String = CreateRecipients()

                EmailRecipientSubject = "Additional people to notify (Project team is automatically included)"
                ' The selection is cleared before the dialog so that an earlier pick is not
                ' appended when nothing is chosen now.
                SelectedEmailRecipientList = ""
                Dialog5.ShowDialog()

                Dim AS_OtherTo As String = SelectedEmailRecipientList
                If String.IsNullOrEmpty(AS_OtherTo) = False Then
                    AS_To = AS_To & ", " & AS_OtherTo
                End If

                For Each sLimitedAdmin As String In Users.ECOAdmin.Split("\"c)
                    If String.IsNullOrWhiteSpace(sLimitedAdmin) = False Then
                        AS_To = AS_To & ", " & Trim(sLimitedAdmin)
                    End If
                Next
                SendEmail(AS_Subject, AS_Body, "", AS_To, "", False)


                ' Without IEditMode, the move is done by setting MoveTo and running Button1_Click.
                ' In IEditMode, the server is asked to move the project with MOVE_PROJECT and
                ' REJECTED.
                If Not IEditMode Then

                    'move project directories - rejected or cancelled tier is always rejected
                    MoveTo = "\Rejected\"
                    Button1_Click(sender, e) 'update project function also does the background writing

                Else

                    'IMPORTANT:
                    '1. Begin moving the project directory 
                    '2. Do a directory sweep after moving the PROJECT directory in the calling function MoveTo and UpdateProject using BeginExecute...

                    'update the database
                    Dim ServerRequest As String = "MOVE_PROJECT " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & "REJECTED" & Chr(3)
                    Dim ServerReply As String = ""
                    Try
                        ServerReply = GetDataGeneral(ServerRequest, 30)
                    Catch ex As Exception
                        MsgBox("Error -51444:  Unable to execute project approval." & CrLf & ex.Message)
                    End Try
                    If ServerReply.StartsWith("OK") = False Then
                        MsgBox("Error -S51445:  Unable to execute project approval." & CrLf & ServerReply)
                    End If

                End If

                ' Both paths then invalidate the project entry and re-run the status radio handler
                ' with OkToUpdate set, which refreshes the display. The notes box is cleared and
                ' the wait cursor set at the start of the confirmed path is restored.
                InvalidateProject(Project(PCurrent).Number, GetUpdateType())
                OkToUpdate = True
                RadioButtonA_CheckedChanged(sender, e)
                TextBox1.Text = ""

                Me.Cursor = System.Windows.Forms.Cursors.Default
            End If
        End If

    End Sub

    ''' <summary>
    ''' Has two roles. If the project already has a hold date, it only edits the hold reminder date
    ''' through Dialog2. Otherwise it places an Active or Pending project on hold, following the
    ''' same permission, reason, confirmation, server, email and move steps as cancellation.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        If PCurrent < 0 Then Exit Sub

        If DoNotSave = True Then
            MsgBox("Project Tracker must be updated.")
            Exit Sub
        End If

        TextBox1.Text = CleanInput(TextBox1.Text)

        If IEditMode = False And Editing = False Then Exit Sub
        If IEditMode = True And SomethingChanged() = True Then
            MsgBox("Please finish or cancel edits before proceeding.")
            Exit Sub
        End If

        If LimitedPermissions = True Then
            MsgBox("This function is not permitted at your permissions level.")
            Exit Sub
        End If

        If String.IsNullOrEmpty(Project(PCurrent).HoldDate) = False Then

            ' The old reminder date is kept so that a change made in Dialog2 can be detected.
            ' Three log wordings cover the cases: added (it was empty before), removed (it is
            ' empty now) and changed (both are set).
            Dim sStartDate As String = Project(PCurrent).HoldReminderDate
            Dialog2.ShowDialog()
            If sStartDate <> Project(PCurrent).HoldReminderDate Then

                Dim sLog As String = ""
                If String.IsNullOrEmpty(sStartDate) Then
                    sLog = UserName & " added a hold reminder date of " & Project(PCurrent).HoldReminderDate & " on " & CStr(NewNow) & CrLf
                ElseIf String.IsNullOrEmpty(Project(PCurrent).HoldReminderDate) Then
                    sLog = UserName & " removed the hold reminder date on " & CStr(NewNow) & CrLf
                Else
                    sLog = UserName & " changed the hold reminder date to " & Project(PCurrent).HoldReminderDate & " on " & CStr(NewNow) & CrLf
                End If

                If IEditMode = True Then

                    ' Unlike the hold request below, the fields after HOLD are separated by Tab:
                    ' an empty field, the new reminder date, and then the log.
                    Dim ServerRequest As String = "UPDATE_APPROVAL " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & "HOLD" & Chr(3)

                    ServerRequest = ServerRequest & "" & ControlChars.Tab
                    ServerRequest = ServerRequest & Project(PCurrent).HoldReminderDate & "" & ControlChars.Tab & sLog.Replace(vbCr, "").Replace(ControlChars.Lf, Chr(4))

                    Dim ServerReply As String = ""
                    Try
                        ServerReply = GetDataGeneral(ServerRequest, 30)
                    Catch ex As Exception
                        MsgBox("Error -61444:  Unable to log project hold." & CrLf & ex.Message)
                    End Try
                    If ServerReply.StartsWith("OK") = False Then
                        MsgBox("Error -S61445:  Unable to log project hold." & CrLf & ServerReply)
                    End If
                End If

            End If


        Else

            ' According to the message, RadioButton1 and RadioButton2 select the Active and
            ' Pending views. A project shown in neither is refused.
            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                MsgBox("This project must be Active or Pending in order to execute this function.")
                Exit Sub
            End If

            If InMeeting Or EditMeeting = True Then
                MsgBox("Please finish the meeting before proceeding.")
                Exit Sub
            End If

            Dim okChanged As Boolean = False

            'check to see if user is allowed to place this project on hold
            If Project(PCurrent).Tier = 1 Or Project(PCurrent).Tier = 4 Then
                If IsEng Or IsAdmin Then
                    okChanged = True
                Else
                    MsgBox("This is a Tier 1 project, and it requires Engineering or Administrative approval to place on hold.  Please contact an administrator for assistance.")
                    okChanged = False
                End If
            End If
            If Project(PCurrent).Tier = 2 Or Project(PCurrent).Tier = 5 Then
                If IsAdmin Then
                    okChanged = True
                Else
                    MsgBox("This is a Tier 2 project, and it requires Administrative approval to place on hold.  Please contact an administrator for assistance.")
                    okChanged = False
                End If
            End If
            If Project(PCurrent).Tier = 3 Or Project(PCurrent).Tier = 6 Then
                If IsAdmin Then
                    okChanged = True
                Else
                    MsgBox("This is a Tier 3 project, and it requires Administrative approval to place on hold.  Please contact an administrator for assistance.")
                    okChanged = False
                End If
            End If

            Dim sHoldTitle As String
            ' The prompt is chosen from the tier before it is reduced. Tiers above 3 return to
            ' Pending after the hold, and the others return to Active.
            If Project(PCurrent).Tier > 3 Then
                sHoldTitle = "This will move the project to On Hold, where it will be in limbo.  This project will need to be moved back to Pending before it may be considered for approval.  Do you wish to place the project on hold now?"
            Else
                sHoldTitle = "This will move the project to On Hold, and STOP ALL WORK temporarily.  This project will need to be moved back to Active before work can resume.  Do you wish to proceed and place the project on hold now?"
            End If

            If okChanged = True Then

                If String.IsNullOrWhiteSpace(TextBox1.Text) Then
                    MsgBox("You must enter a place on hold reason in the Notes box before proceeding.")
                    Exit Sub
                End If

                If MsgBoxResult.Yes = MsgBox(sHoldTitle, MsgBoxStyle.YesNo, "Place Project On Hold") Then

                    ' Dialog2 is shown after confirmation so a reminder date can be set. The log
                    ' and the request read HoldReminderDate only after it closes.
                    Dialog2.ShowDialog()

                    ' The tier is reduced before the request is built, so the server receives the
                    ' reduced value. For example, 6 is sent as 3.
                    If Project(PCurrent).Tier > 3 Then Project(PCurrent).Tier -= 3
                    ' Setting HoldDate means the next click on this button takes the
                    ' reminder-editing branch above.
                    Project(PCurrent).HoldDate = NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year

                    Dim sLog As String = "This project was placed on hold by " & UserName & " on " & Project(PCurrent).HoldDate & " for reason " & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf
                    If String.IsNullOrEmpty(Project(PCurrent).HoldReminderDate) = False Then sLog = sLog & UserName & " set a reminder date of " & Project(PCurrent).HoldReminderDate & " for reviewing this project's hold status." & CrLf
                    Dim sHoldReason As String = TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-")

                    'update the database
                    If IEditMode = True Then

                        ' Field order: number, update type, HOLD, user, date, reason, reminder
                        ' date, tier, log, separated by Chr(3). Line feeds become Chr(4) and
                        ' carriage returns are removed.
                        Dim ServerRequest As String = "UPDATE_APPROVAL " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & "HOLD" & Chr(3)
                        ServerRequest += UserName & Chr(3) & NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year & Chr(3) & sHoldReason.Replace(vbCr, "").Replace(ControlChars.Lf, Chr(4)) & Chr(3)

                        ServerRequest = ServerRequest & Project(PCurrent).HoldReminderDate & Chr(3) & Project(PCurrent).Tier & Chr(3) & sLog.Replace(vbCr, "").Replace(ControlChars.Lf, Chr(4))

                        Dim ServerReply As String = ""
                        Try
                            ServerReply = GetDataGeneral(ServerRequest, 30)
                        Catch ex As Exception
                            MsgBox("Error -51444:  Unable to log project hold." & CrLf & ex.Message)
                        End Try
                        If ServerReply.StartsWith("OK") = False Then
                            MsgBox("Error -S51445:  Unable to log project hold." & CrLf & ServerReply)
                        End If
                    End If

                    ' The local hold fields and log are set regardless of the server reply.
                    ' HoldDate was already set above.
                    Project(PCurrent).HoldBy = UserName
                    Project(PCurrent).HoldReason = sHoldReason
                    Project(PCurrent).Log += sLog

                    Dim AS_Subject As String = "Notice of Project " & Project(PCurrent).Number & " Hold"

                    Dim AS_Body As String = "Project " & Project(PCurrent).Number & ":  " & Project(PCurrent).Title & CrLf & CrLf
                    AS_Body += "This project has been placed on hold by " & UserName & " on " & Project(PCurrent).HoldDate & " with notes:" & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf & CrLf

                    ' Recipients are the list from CreateRecipients plus the people picked in
                    ' Dialog5. Unlike cancellation, the ECOAdmin entries are not added.
                    Dim AS_To As String = CreateRecipients()

                    EmailRecipientSubject = "Additional people to notify (Project team is automatically included)"
                    SelectedEmailRecipientList = ""
                    Dialog5.ShowDialog()

                    Dim AS_OtherTo As String = SelectedEmailRecipientList
                    If String.IsNullOrEmpty(AS_OtherTo) = False Then
                        AS_To = AS_To & ", " & AS_OtherTo
                    End If

                    SendEmail(AS_Subject, AS_Body, "", AS_To, "", False)

                    ' Without IEditMode, the move goes through MoveTo "\Hold\" and Button1_Click.
                    ' In IEditMode, MOVE_PROJECT is sent with HOLD.
                    If Not IEditMode Then

                        MoveTo = "\Hold\"
                        Button1_Click(sender, e) 'update project function also does the background writing

                    Else

                        'IMPORTANT:
                        '1. Begin moving the project directory 
                        '2. Do a directory sweep after moving the PROJECT directory in the calling function MoveTo and UpdateProject using BeginExecute...

                        'update the database
                        Dim ServerRequest As String = "MOVE_PROJECT " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & "HOLD" & Chr(3)
                        Dim ServerReply As String = ""
                        Try
                            ServerReply = GetDataGeneral(ServerRequest, 30)
                        Catch ex As Exception
                            MsgBox("Error -71444:  Unable to execute project approval." & CrLf & ex.Message)
                        End Try
                        If ServerReply.StartsWith("OK") = False Then
                            MsgBox("Error -S71445:  Unable to execute project approval." & CrLf & ServerReply)
                        End If

                    End If

                    ' As with cancellation, the project entry is invalidated, the view is
                    ' refreshed through the radio handler and the notes are cleared.
                    InvalidateProject(Project(PCurrent).Number, GetUpdateType())
                    OkToUpdate = True
                    RadioButtonA_CheckedChanged(sender, e)
                    TextBox1.Text = ""

                    Me.Cursor = System.Windows.Forms.Cursors.Default
                End If
            End If

        End If


    End Sub

End Class
