' Records a user's result for one project task and pushes it to the server. Button8_Click checks
' the note and hours, asks whether to close the task, and sends an UPDATE_TASK message. Only on an
' OK reply does it update the shared Project and AProject arrays: the log, hours, finish date,
' note and the matching timeline row, which it also sends as UPDATE_TIMELINE. It then emails the
' assigner and assignees, refreshes Form5 and Form16, and closes. Key filters keep several text
' boxes numeric, and ComboBox2 switches the controls between task assignment and colour selection.
Partial Public Class Form17
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button14 As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents Button18 As Button
    Friend WithEvents Button17 As Button
    Friend WithEvents Button16 As Button
    Friend WithEvents Button19 As Button
    Friend WithEvents Button20 As Button
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents Label23 As Label
    Friend WithEvents Label38 As Label

    ''' <summary>
    ''' Every early Exit Sub comes before the server message is built, so a rejected note, missing
    ''' hours or Cancel sends nothing and changes no shared data.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If DoNotSave Then
            MsgBox("Project Tracker must be updated.")
            Exit Sub
        End If
        Dim TaskLog As String = CleanInput(TextBox3.Text.Trim)
        ' CrLf pairs are removed before the length check, so blank lines do not count toward the
        ' four-character minimum: "fix" plus a line break gives length 3 and is rejected, while
        ' "done" passes.
        If TaskLog.Replace(CrLf, "").Length < 4 Then
            MsgBox("Please enter the task result before continuing.")
            Exit Sub
        End If
        Dim DateFinished As String = ""
        Dim NOW1 As String = ""
        ' Hours must be non-zero only when closing; an update that leaves the task open is sent
        ' with whatever CCDbl returns, including 0.
        Dim Hrs As Double = CCDbl(TextBox4.Text)
        Dim Finished As Boolean = False
        Select Case MsgBox("Do you want to close this task?  If you select no, then the task will be updated but remain open.", MsgBoxStyle.YesNoCancel)
            Case MsgBoxResult.Yes
                ' DateFinished stays empty on the No path. The timeline edit below still writes it
                ' into field 4, so an open update leaves that field blank.
                DateFinished = DateIze(NewNow)
                If Hrs = 0 Then
                    MsgBox("You must enter the hours required to complete the task before closing it.")
                    Exit Sub
                End If
                ' UpdateValue is zero-based and the text shows it plus one, so UpdateValue 2 logs
                ' "Task #3".
                NOW1 = UserName & " Completed Task #" & CStr(UpdateValue + 1) & " on " & NewNow & ", with notes:" & CrLf & TaskLog & CrLf
                Finished = True
            Case MsgBoxResult.No
                NOW1 = UserName & " Updated Task #" & CStr(UpdateValue + 1) & " on " & NewNow & ", with notes:" & CrLf & TaskLog & CrLf
            Case MsgBoxResult.Cancel
                Exit Sub
        End Select
        ' Modifier stays "ACTIVE" unless RowValue is non-empty and InEditForm is set. Any
        ' exception from Form3.GetUpdateType also leaves it "ACTIVE".
        Dim Modifier As String = "ACTIVE"
        Try
            If Not String.IsNullOrEmpty(RowValue) AndAlso InEditForm Then
                Modifier = Form3.GetUpdateType()
            End If
        Catch ex As Exception
            'DoNothing
        End Try
        ' The message is the command, a space and the project number, then Chr(3)-separated
        ' fields. Empty fields between back-to-back Chr(3) keep later values in their positions.
        ' CR is dropped and LF becomes Chr(4), so a note "a" CrLf "b" is sent as "a", Chr(4), "b"
        ' without a raw line break.
        Dim MsgToServer As String = "UPDATE_TASK" & " " & PrjNo & Chr(3) & Modifier & Chr(3)
        MsgToServer = MsgToServer & "TASK" & Chr(3) & UpdateValue & Chr(3) & Chr(3) & TaskLog.Replace(vbCr, "").Replace(ControlChars.Lf, Chr(4)) & Chr(3) & Chr(3) & Chr(3)
        MsgToServer = MsgToServer & DateFinished & Chr(3) & Hrs & Chr(3) & Chr(3) & Chr(3) & Chr(3) & Chr(3)
        MsgToServer = MsgToServer & NOW1.Replace(vbCr, "").Replace(ControlChars.Lf, Chr(4))

        ' If GetDataGeneral throws, RVal stays empty and fails the OK test, so the user sees both
        ' the exception box and the error box at the end.
        Dim RVal As String = ""
        Try
            RVal = GetDataGeneral(MsgToServer, 30)
        Catch ex As Exception
            MsgBox("Error -96934:  Unable to update task." & CrLf & ex.Message)
        End Try

        ' i records how far the local update got and is shown as ELoc if anything below throws: 1
        ' to 6 for the Project pass, 7 to 14 for the AProject pass.
        Dim i As Integer = 0
        If RVal.StartsWith("OK") Then
            Dim FinSetTimeline As Boolean = False
            Try
                ' Only the first Project entry whose Number equals PrjNo is changed; Exit For
                ' stops the search there.
                If Project IsNot Nothing = True AndAlso Project.Length > 0 Then
                    i = 1
                    For Srh As Integer = 0 To Project.Length - 1
                        If Not String.IsNullOrEmpty(Project(Srh).Number) AndAlso Project(Srh).Number = PrjNo.ToString Then
                            i = 2
                            Project(Srh).Log = Project(Srh).Log & NOW1
                            Try
                                ' ReDim Preserve sizes TaskHours to TaskTotal + 1 slots while
                                ' keeping existing values. A failure is ignored, and an
                                ' out-of-range UpdateValue then throws on the next line into the
                                ' outer handler.
                                ReDim Preserve Project(Srh).TaskHours(0 To (Project(Srh).TaskTotal))
                            Catch ex As Exception
                                'ignore
                            End Try
                            Project(Srh).TaskHours(UpdateValue) = Hrs
                            If Not String.IsNullOrEmpty(DateFinished) Then
                                Project(Srh).TaskActualFinish(UpdateValue) = DateFinished
                            End If
                            Project(Srh).TaskNote(UpdateValue) = TaskLog
                            ' The timeline is scanned only when it has at least two entries.
                            If Project(Srh).Timeline IsNot Nothing = True AndAlso Project(Srh).Timeline.Length > 1 Then
                                i = 3
                                For Lupe As Integer = 0 To Project(Srh).Timeline.Length - 1
                                    ' Timeline rows are Chr(2)-separated fields. The row for this
                                    ' task has first field ">" plus UpdateValue, for example ">2"
                                    ' for UpdateValue 2.
                                    If Not String.IsNullOrEmpty(Project(Srh).Timeline(Lupe)) AndAlso Project(Srh).Timeline(Lupe).Contains(Chr(2)) Then
                                        i = 4
                                        Dim Array() As String = Project(Srh).Timeline(Lupe).Split(Chr(2))
                                        If Array(0) = ">" & CStr(UpdateValue) Then
                                            i = 5
                                            Array(4) = DateFinished
                                            ' The rebuilt row always ends in Chr(2). A row that
                                            ' already ended with one splits into a trailing empty
                                            ' field that Join restores; otherwise one is appended,
                                            ' so "a" Chr(2) "b" becomes "a" Chr(2) "b" Chr(2).
                                            Dim TimeLine As String = String.Join(Chr(2), Array) & If(Project(Srh).Timeline(Lupe).EndsWith(Chr(2), StringComparison.Ordinal), "", Chr(2))
                                            ' The message carries the row index, the old row, the
                                            ' new row, the log line and field 8. A row with fewer
                                            ' than nine fields throws here, and the outer handler
                                            ' reports ELoc 5.
                                            Dim MsgToServer2 As String = "UPDATE_TIMELINE" & " " & PrjNo & Chr(3) & Form3.GetUpdateType & Chr(3) & "EDIT" & Chr(3)
                                            MsgToServer2 = MsgToServer2 & CStr(Lupe) & Chr(3) & Project(Srh).Timeline(Lupe).Replace(vbCr, "").Replace(ControlChars.Lf, Chr(4)) & Chr(3) & TimeLine.Replace(vbCr, "").Replace(ControlChars.Lf, Chr(4)) & Chr(3) & NOW1.Replace(vbCr, "").Replace(ControlChars.Lf, Chr(4)) & Chr(3) & Array(8)

                                            ' The local row is replaced before the server call, so
                                            ' it keeps the new date even if the call fails.
                                            Project(Srh).Timeline(Lupe) = TimeLine
                                            Try
                                                RVal = GetDataGeneral(MsgToServer2, 30)
                                                ' FinSetTimeline becomes True only if the server
                                                ' replies OK and the redate succeeds. It stops the
                                                ' AProject pass from sending the same timeline
                                                ' update again.
                                                Project(Srh).Timeline = RedateTimeline(Project(Srh).Timeline, "", Project(Srh))
                                                If RVal.StartsWith("OK") Then FinSetTimeline = True
                                            Catch ex As Exception
                                                MsgBox("Error -12003:  Unable to update timeline data.  The timeline may not redate correctly." & CrLf & ex.Message)
                                            End Try
                                            i = 6
                                            Exit For 'We found the item-no more looking required
                                        End If
                                    End If
                                Next
                            End If
                            Exit For
                        End If
                    Next
                End If
                i = 7
                ' The same project may also sit in AProject, which gets the same log, hours, date,
                ' note and timeline changes.
                If AProject IsNot Nothing = True AndAlso AProject.Length > 0 Then
                    i = 8
                    For Srh As Integer = 0 To AProject.Length - 1
                        If Not String.IsNullOrEmpty(AProject(Srh).Number) AndAlso AProject(Srh).Number = PrjNo.ToString Then
                            i = 9
                            AProject(Srh).Log = AProject(Srh).Log & NOW1
                            Try
                                ReDim Preserve AProject(Srh).TaskHours(0 To (AProject(Srh).TaskTotal))
                            Catch ex As Exception
                                'ignore
                            End Try
                            AProject(Srh).TaskHours(UpdateValue) = Hrs
                            If Not String.IsNullOrEmpty(DateFinished) Then
                                AProject(Srh).TaskActualFinish(UpdateValue) = DateFinished
                            End If
                            AProject(Srh).TaskNote(UpdateValue) = TaskLog
                            i = 10
                            If AProject(Srh).Timeline IsNot Nothing = True AndAlso AProject(Srh).Timeline.Length > 1 Then
                                i = 11
                                For Lupe As Integer = 0 To AProject(Srh).Timeline.Length - 1
                                    If Not String.IsNullOrEmpty(AProject(Srh).Timeline(Lupe)) AndAlso AProject(Srh).Timeline(Lupe).Contains(Chr(2)) Then
                                        i = 12
                                        Dim Array() As String = AProject(Srh).Timeline(Lupe).Split(Chr(2))
                                        If Array(0) = ">" & CStr(UpdateValue) Then
                                            Array(4) = DateFinished
                                            Dim TimeLine As String = String.Join(Chr(2), Array) & If(AProject(Srh).Timeline(Lupe).EndsWith(Chr(2), StringComparison.Ordinal), "", Chr(2))
                                            ' Unlike the Project pass, this message always uses
                                            ' "ACTIVE" as the update type.
                                            Dim MsgToServer2 As String = "UPDATE_TIMELINE" & " " & PrjNo & Chr(3) & "ACTIVE" & Chr(3) & "EDIT" & Chr(3)
                                            MsgToServer2 = MsgToServer2 & CStr(Lupe) & Chr(3) & AProject(Srh).Timeline(Lupe).Replace(vbCr, "").Replace(ControlChars.Lf, Chr(4)) & Chr(3) & TimeLine.Replace(vbCr, "").Replace(ControlChars.Lf, Chr(4)) & Chr(3) & NOW1.Replace(vbCr, "").Replace(ControlChars.Lf, Chr(4)) & Chr(3) & Array(8)

                                            AProject(Srh).Timeline(Lupe) = TimeLine
                                            Try
                                                ' When the Project pass already got an OK for the
                                                ' timeline, the send and redate are skipped; the
                                                ' local row was still replaced just above.
                                                If Not FinSetTimeline Then
                                                    RVal = GetDataGeneral(MsgToServer2, 30)
                                                    AProject(Srh).Timeline = RedateTimeline(AProject(Srh).Timeline, "", AProject(Srh))
                                                End If
                                            Catch ex As Exception
                                                MsgBox("Error -12000:  Unable to update timeline data.  The timeline may not redate correctly." & CrLf & ex.Message)
                                            End Try
                                            i = 13
                                            Exit For 'We found the item-no more looking required
                                        End If
                                    End If
                                Next
                            End If
                            Exit For
                        End If
                    Next
                End If
                i = 14
            Catch ex As Exception
                ' The ELoc value is the i reached before the failure.
                MsgBox("Update error -21828:  " & ex.Message & CrLf & "Paramater ELoc=" & CStr(i))
            End Try


            '--send email messages-----------------------------------------------------------------------------------------------------------
            Dim Users As String = AssignedBy
            ' Recipients start with AssignedBy, then each Chr(2)-separated name from the second
            ' Chr(3) field of AssignedTo. For example, "x" Chr(3) "ann" Chr(2) "bob" adds ", ann,
            ' bob". With no Chr(3), only AssignedBy is notified.
            Try
                If AssignedTo.Contains(Chr(3)) = True Then
                    Dim BB() As String = AssignedTo.Split(Chr(3))(1).Split(Chr(2))
                    For Each B As String In BB
                        Users = Users & ", " & B
                    Next
                End If
            Catch ex As Exception
                MsgBox("Unable to identify notify recipients.")
            End Try

            ' Closing a task also calls CloseOLTask before the completion email. Both branches
            ' send the note and the request text from TextBox2 to the same recipients.
            If Finished Then
                CloseOLTask("Project " & PrjNo & " Task #" & CStr(UpdateValue + 1), SavedRequestedDate, "This task has been completed.  You can remove from your calendar.", TaskID, AssignedTo)
                SendEmail("Project " & PrjNo & " Task #" & CStr(UpdateValue + 1) & " Completion  (" & SavedTitle & ")", UserName & " Completed this task on " & NewNow & " with notes:" & CrLf & CrLf & TaskLog & CrLf & CrLf & "Details of the Requested Task:" & CrLf & TextBox2.Text & CrLf & CrLf & "*** Please only update tasks using Project Tracker ***" & CrLf, "", Users, "", False)
            Else
                SendEmail("Project " & PrjNo & " Task #" & CStr(UpdateValue + 1) & " Update  (" & SavedTitle & ")", UserName & " Updated this task on " & NewNow & " with notes:" & CrLf & CrLf & TaskLog & CrLf & CrLf & "Details of the Requested Task:" & CrLf & TextBox2.Text & CrLf & CrLf & "*** Please only update tasks using Project Tracker ***" & CrLf, "", Users, "", False)
            End If
            ' Other forms are refreshed before this window closes, and ForceExit is set before
            ' Close here as in Button12_Click.
            Form5.UpdateTasks()
            Form16.DisplayTasks() 'update list
            ForceExit = True
            Me.Close() 'close this window
        Else
            ' The server's reply text is shown so the user sees why the update was refused; no
            ' local data has been changed.
            MsgBox("Error -S96935:  Unable to update task." & CrLf & RVal)
        End If
    End Sub
    ''' <summary>
    ''' TextBox4 and TextBox14 share one filter; a True result from TrapKey marks the key as
    ''' handled, so it is not typed.
    ''' </summary>
    Private Sub TextBox4_7_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress, TextBox14.KeyPress
        e.Handled = TrapKey(Asc(e.KeyChar), CType(sender, TextBox).Text)
    End Sub
    ''' <summary>
    ''' Digits (48 to 57), backspace (8) and a period (46) pass, the period only if the box has none
    ''' yet. With "1.5", InStr finds "." at 2, so a second period is blocked.
    ''' </summary>
    Private Function TrapKey(ByVal KCode As Integer, ByVal OldText As String) As Boolean
        If (KCode >= 48 And KCode <= 57) Or KCode = 8 Or (KCode = 46 And InStr(OldText, ".") < 1) Then Return (False)
        Return (True)
    End Function
    Private Sub TextBox8_11_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox8.KeyPress, TextBox11.KeyPress
        e.Handled = TrapKey2(Asc(e.KeyChar))
    End Sub
    ''' <summary>
    ''' TextBox8 and TextBox11 accept only digits and backspace.
    ''' </summary>
    Private Function TrapKey2(ByVal KCode As Integer) As Boolean
        If (KCode >= 48 And KCode <= 57) Or KCode = 8 Then Return (False)
        Return (True)
    End Function

    Private Sub TextBox9_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox9.KeyPress, TextBox10.KeyPress
        e.Handled = TrapKey3(Asc(e.KeyChar))
    End Sub
    ''' <summary>
    ''' Adds comma (44) and space (32) to digits and backspace, so entries like "1, 2" can be typed.
    ''' </summary>
    Private Function TrapKey3(ByVal KCode As Integer) As Boolean
        If (KCode >= 48 And KCode <= 57) Or KCode = 8 Or KCode = 44 Or KCode = 32 Then Return (False)
        Return (True)
    End Function
    ''' <summary>
    ''' The timer fires once, disabling itself first; it then puts the caret at the end of TextBox3
    ''' and focuses it. Button11 starts it after switching tabs, so the focus lands after the tab
    ''' change.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        TextBox3.SelectionStart = TextBox3.Text.Length
        TextBox3.Focus()
    End Sub
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        TabControl1.SelectedIndex = 0
    End Sub
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        TabControl1.SelectedIndex = 2
        Timer1.Enabled = True
    End Sub
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        ' Form3.Timer13 is started before this window closes.
        Form3.Timer13.Enabled = True
        ForceExit = True
        Me.Close()
    End Sub
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Me.Close() 'close this window
    End Sub
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' While Startup is set, calls with a real sender are ignored; calling with Nothing as
        ' sender still refreshes the layout.
        If Startup And sender IsNot Nothing Then Exit Sub
        Windows.Forms.Application.DoEvents()
        Dim DoTask As Boolean = False
        ' "Task" shows the assignment controls and three buttons; any other type hides them and
        ' shows the colour picker. Label38 appears only for "Phase". The doubled ampersand
        ' displays one "&" in button text.
        If ComboBox2.Text = "Task" Then
            DoTask = True
            Button16.Text = "Save && Assign Task"
            Button17.Text = "Save && Don't Assign"
            Button18.Text = "Cancel"
            TextBox5.Multiline = True
            Button18.Visible = True
            Label38.Visible = False
        Else
            Button16.Text = "Save"
            Button17.Text = "Cancel"
            Button18.Visible = False
            TextBox5.Multiline = False
            If ComboBox2.Text = "Phase" Then
                Label38.Visible = True
            Else
                Label38.Visible = False
            End If
        End If
        Label21.Visible = DoTask
        Label22.Visible = DoTask
        Label23.Visible = DoTask
        Button19.Visible = DoTask
        Button20.Visible = DoTask
        ListBox1.Visible = DoTask
        ListBox4.Visible = DoTask
        Button14.Visible = Not DoTask
        Label13.Visible = Not DoTask
        Label12.Visible = Not DoTask
    End Sub
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        Dim MyDialog As New ColorDialog
        ' The dialog offers only solid preset colours and opens on the colour named in Label13.
        ' The chosen colour's name is written back through GetColorNameFromCode.
        MyDialog.AnyColor = False
        MyDialog.AllowFullOpen = False
        MyDialog.SolidColorOnly = True
        MyDialog.Color = GetColorByName(Label13.Text)
        ' The dialog is created and set up before Using, which disposes it after ShowDialog
        ' returns.
        Using MyDialog
            If MyDialog.ShowDialog() = DialogResult.OK Then
                Label13.Text = GetColorNameFromCode(MyDialog.Color.Name)
            End If
        End Using
    End Sub
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Me.Close() 'close this window
    End Sub
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        ' Button17's role follows the text ComboBox2 gave it: "Cancel" closes the window, and
        ' "Save && Don't Assign" runs Button16_Click.
        If Button17.Text = "Cancel" Then
            Button18_Click(sender, e)
        Else
            Button16_Click(sender, e)
        End If
    End Sub

End Class
