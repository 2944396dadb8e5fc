Partial Public Class Form17
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CheckBox3 to CheckBox9 mark which multi-edit fields are sent. CheckAppropriateBoxes ticks
    ''' them and Button5_Click reads them.
    ''' </summary>
    Friend WithEvents CheckBox8 As Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As Windows.Forms.CheckBox

    ''' <summary>
    ''' Keeps DateTimePicker3 at TextBox8 business days after DateTimePicker2, the same rule as
    ''' DateTimePicker2_3_CloseUp. The Startup flag stops it from running while the form is being
    ''' filled.
    ''' </summary>
    Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8.TextChanged
        If Startup Then Return
        DateTimePicker2.Value = FixBusinessDate(DateTimePicker2.Value, False)
        DateTimePicker3.Value = AddBusinessDaysToDate(DateTimePicker2.Value, CCInt(TextBox8.Text), Nothing, StringSafe(ComboBox4.Text))
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Exit Sub
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        If MsgBoxResult.No = MsgBox("Are you sure you want to reopen this task?", MsgBoxStyle.YesNo) Then Exit Sub
        ' Fields are separated by Chr(3). The note has carriage returns and tabs removed and line
        ' feeds turned into Chr(4), so nothing inside it can split the message.
        Dim Data As String = "UPDATE_TASK " & Project(PCurrent).Number & Chr(3) & Form3.GetUpdateType & Chr(3) & "TASK" & Chr(3) & UpdateValue & Chr(3)
        Data &= Chr(3) & StringSafe(Project(PCurrent).TaskNote(UpdateValue)).Replace(vbCr, "").Replace(Chr(10), Chr(4)).Replace(vbTab, "") & Chr(3) & Chr(3)
        Data &= Chr(3)
        Data &= ""
        ' UpdateValue is a zero-based task index, so index 2 is logged as Task #3.
        Data &= UserName & " Reopened Task #" & UpdateValue + 1 & " on " & NewNowString & "." & Chr(4)
        Dim Results As String = GetDataGeneral(Data, 30)
        ' Local data changes only after a reply beginning with OK. Any other reply is shown and
        ' nothing is altered.
        If Not Results.StartsWith("OK") Then
            MsgBox("Unable to reopen task:  " & Results)
        Else
            ' Mirrors the tab removal done on the sent note and clears the actual finish date,
            ' which marks the task as open again locally.
            Project(PCurrent).TaskNote(UpdateValue) = Project(PCurrent).TaskNote(UpdateValue).Replace(vbTab, "")
            Project(PCurrent).TaskActualFinish(UpdateValue) = ""
            Project(PCurrent).Log &= UserName & " Reopened Task #" & UpdateValue + 1 & " on " & NewNowString & "." & CrLf
            Dim MessageText As String = "Project " & Project(PCurrent).Number & ":  " & Project(PCurrent).Title & CrLf & CrLf
            Dim HoldName As String = Project(PCurrent).TaskAssignedTo(UpdateValue)
            ' TaskAssignedTo holds the main resource before a Chr(3) and the extra assignees after
            ' it, so only the first part is passed to SetTask.
            If HoldName.Contains(Chr(3)) Then HoldName = HoldName.Split(Chr(3))(0)
            SetTask(Project(PCurrent).TaskRequestFinish(UpdateValue), "Project " & Project(PCurrent).Number & " Task #" & Project(PCurrent).TaskTotal + 1, MessageText & Project(PCurrent).TaskDescription(UpdateValue) & CrLf & CrLf & "*** Please only update tasks using Project Tracker ***" & CrLf, "24", HoldName, TaskID)
            Try
                ' AProject holds a second copy of the projects. The matching one gets the same
                ' cleared finish date, then the task views are redrawn (Form16 only in dashboard
                ' mode). Exceptions are ignored because the server update has already succeeded.
                For x As Integer = 0 To AProject.Length - 1
                    If AProject(x).Number = Project(PCurrent).Number Then
                        AProject(x).TaskActualFinish(UpdateValue) = ""
                        If InDashboardForm Then Form16.DisplayTasks()
                        Form5.UpdateTasks()
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
            ForceExit = True
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Editing a field ticks its check box so Button5_Click includes it. The Startup guard keeps
    ''' values loaded when the form opens from ticking boxes.
    ''' </summary>
    Private Sub CheckAppropriateBoxes(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        ComboBox6.SelectedIndexChanged, DateTimePicker5.ValueChanged, DateTimePicker6.ValueChanged, _
        TextBox1.TextChanged, TextBox12.TextChanged, TextBox13.TextChanged, ComboBox7.SelectedIndexChanged
        If Startup Then Exit Sub
        If sender Is ComboBox6 Then
            CheckBox3.Checked = True
        ElseIf sender Is DateTimePicker5 Then
            CheckBox4.Checked = True
        ElseIf sender Is DateTimePicker6 Then
            CheckBox5.Checked = True
        ElseIf sender Is TextBox1 Then
            CheckBox6.Checked = True
        ElseIf sender Is TextBox12 Then
            CheckBox7.Checked = True
        ElseIf sender Is ComboBox7 Then
            CheckBox8.Checked = True
        ElseIf sender Is TextBox13 Then
            CheckBox9.Checked = True
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Refuses to send when no box is ticked, since every field slot would then be empty.
        If Not CheckBox3.Checked And Not CheckBox4.Checked And Not CheckBox5.Checked And Not CheckBox6.Checked And Not CheckBox7.Checked And Not CheckBox8.Checked And Not CheckBox9.Checked Then
            MsgBox("Nothing has been marked as changed, so nothing can be updated.")
            Exit Sub
        End If
        If MsgBoxResult.No = MsgBox("Are you ready to save?", MsgBoxStyle.YesNo) Then Exit Sub
        ' The message keeps a fixed slot order: row list, ComboBox6, two dates, two numbers,
        ' ComboBox7, TextBox13, then the note. An unticked field leaves its slot empty, so the
        ' server can tell what changed by position. For example, only CheckBox4 ticked gives an
        ' empty slot, a date, then five empty slots.
        Dim Data As String = "UPDATE_TIMELINE " & Project(PCurrent).Number & Chr(3) & Form3.GetUpdateType & Chr(3) & "MULTI_UPDATE" & Chr(3)
        Data &= SavedRowList & Chr(3)
        If CheckBox3.Checked Then Data &= ComboBox6.Text
        Data &= Chr(3)
        If CheckBox4.Checked Then Data &= DateTimePicker5.Value.ToShortDateString
        Data &= Chr(3)
        If CheckBox5.Checked Then Data &= DateTimePicker6.Value.ToShortDateString
        Data &= Chr(3)
        If CheckBox6.Checked Then Data &= CCDbl(TextBox1.Text.Trim)
        Data &= Chr(3)
        If CheckBox7.Checked Then Data &= CCDbl(TextBox12.Text.Trim)
        Data &= Chr(3)
        If CheckBox8.Checked Then Data &= ComboBox7.Text
        Data &= Chr(3)
        If CheckBox9.Checked Then Data &= TextBox13.Text.Trim
        Data &= Chr(3)
        Dim NoteTitle As String = UserName & " performed a multi-update edit on for timeline items " & Label41.Text & " on " & NewNow & "." & CrLf
        ' Line feeds become Chr(4) so the note stays a single field.
        Data &= NoteTitle.Replace(vbCr, "").Replace(Chr(10), Chr(4))
        Dim Results As String
        ' An exception from GetDataGeneral becomes its message, so it is reported by the same OK
        ' check below.
        Try
            Results = GetDataGeneral(Data, 30)
        Catch ex As Exception
            Results = ex.Message
        End Try
        If Not Results.StartsWith("OK") Then
            MsgBox("Error -00001:  Unable to save multi-edit" & CrLf & Results)
            Exit Sub
        End If
        ' The reply is OK followed by the whole updated timeline. Substring(2) drops the OK,
        ' Chr(4) becomes CrLf again, and Chr(3) splits the rest into one row per element, which
        ' replaces the local timeline.
        Project(PCurrent).Timeline = Results.Substring(2).Replace(Chr(4), CrLf).Split(Chr(3))
        ForceExit = True
        Close()
    End Sub

End Class
