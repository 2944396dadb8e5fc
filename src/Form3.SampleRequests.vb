' Submits or rejects sample and prototype requests for the current project, and copies, cuts or
' templates rows of its timeline. Each request handler checks permissions and notes, then branches
' on the user's role. Engineering/admin users stamp the request date and requester; the purchasing
' or production role clears those fields after a rejection. Each then emails the assigned people,
' sends a Chr(3)-delimited update to the server when IEditMode is on, appends the log entry and
' saves through UpdateProject. The timeline menu items filter DataGridView6's selection through
' GetValidSelectedRowsAsData and pass the matching Project(PCurrent).Timeline lines, joined with
' Chr(3), either to Form19 via PassTemplate or into CopyTLData.
Imports System.Math
Imports System.Net.Mail.MailMessage
Imports System.Windows.Forms.ListViewItem
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Windows
Imports System.Security.Permissions
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports Microsoft.Win32
Imports System.Drawing.Color
Imports System.Drawing
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checked and cleared by Timer15_Tick, so when it is set the next tick re-dates the current
    ''' timeline exactly once.
    ''' </summary>
    Friend RedateNext As Boolean

#Region "Samples and Prototypes"
    ''' <summary>
    ''' A user who is admin or engineering submits the sample request, while a purchasing user
    ''' rejects it. A user in none of these roles skips both branches, leaving LogEntry empty, but
    ''' still reaches the server update, log append and button disable below.
    ''' </summary>
    Private Sub Button58_Click(sender As Object, e As EventArgs) Handles Button58.Click
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub
        TextBox1.Text = CleanInput(TextBox1.Text)
        ' Returns without any message when neither edit mode is active.
        If IEditMode = False And Editing = False Then Exit Sub
        Dim LogEntry As String = ""
        If LimitedPermissions Then MsgBox("This function is not permitted at your permissions level.") : Exit Sub
        If RadioButton1.Checked = False Then MsgBox("Project must be active in order to execute this function.") : Exit Sub

        If String.IsNullOrWhiteSpace(TextBox1.Text) Then MsgBox("Please enter comments regarding the sample request in the notes box before proceeding.") : TextBox1.Focus() : Exit Sub

        If IsAdmin Or IsEng Then
            If MsgBoxResult.No = MsgBox("Are you ready to send the sample request to purchasing, indicating that all engineering steps are completed and samples can be purched immediately?", MsgBoxStyle.YesNo, "Submit Sample Request") Then Exit Sub

            ' The date is built unpadded, so month 3 and day 5 give "3/5/" followed by the year.
            ' The server update and the email body both use this text.
            Project(PCurrent).SamplesRequestedDate = NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year
            Project(PCurrent).SamplesRequestedBy = UserName

            ' The em dash and the Chr(150) character are turned into plain hyphens in both the log
            ' and the email body.
            LogEntry = UserName & " Submitted a Sample request as of " & NewNow & " With Notes: " & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf
            Dim Subj As String = "Project " & Project(PCurrent).Number & " Sample Request Notice"
            Dim Body As String = "Automated Message:  Engineering requests that samples be purchased now for Project " & Project(PCurrent).Number & CrLf & CrLf
            Body = Body & UserName & " states that all engineering steps have been completed as of " & Project(PCurrent).SamplesRequestedDate & " and provided to purchasing.  "
            Body = Body & "If additional information is required which cannot be obtained quickly, you may reject the sample request under the Approvals tab of the project."
            Body = Body & CrLf & CrLf & "Notes entered:  " & CrLf & StringSafe(TextBox1.Text).Replace("—", "-").Replace(Chr(150), "-") & CrLf
            Dim sTo As String = Project(PCurrent).AssignedPurchasing
            Dim sStatus As String = "Samples have been requested and " & sTo & " has been notified by email."
            SendEmail(Subj, Body, sStatus, sTo, "", False)
        ElseIf IsPurch Then
            If MsgBoxResult.No = MsgBox("Are you sure you want to reject the sample request?", MsgBoxStyle.YesNo, "Reject Sample Request") Then Exit Sub
            ' The log entry is built before the request fields are cleared further down, so it can
            ' still name the original requester and date.
            LogEntry = UserName & " has as of " & NewNow & " rejected the sample request originally submitted by " & Project(PCurrent).SamplesRequestedBy & " on " & Project(PCurrent).SamplesRequestedDate & " with notes:" & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-")
            Dim Subj As String = "Project " & Project(PCurrent).Number & " Sample Request Rejection Notice"
            Dim Body As String = "Automated Message:  " & UserName & " has rejected the sample request for Project " & Project(PCurrent).Number & " as of " & NewNow & "."
            Body = Body & CrLf & CrLf & "Notes entered:  " & CrLf & StringSafe(TextBox1.Text).Replace("—", "-").Replace(Chr(150), "-") & CrLf

            Dim sTo As String = Project(PCurrent).AssignedEngineer
            Dim HasHave As String = " has"
            ' Mails the requester too when they are not the assigned engineer, and makes the verb
            ' plural. For engineer A and requester B, sTo becomes "A, B" and the status reads "A
            ' and B have been notified".
            If sTo <> Project(PCurrent).SamplesRequestedBy Then sTo = sTo & ", " & Project(PCurrent).SamplesRequestedBy : HasHave = " have"
            Dim sStatus As String = "Rejection of Sample Request has been logged and " & sTo.Replace(", ", " and ") & HasHave & " been notified by email."
            SendEmail(Subj, Body, sStatus, sTo, "", False)
            ' Clearing happens after the email, and the server message below then sends empty date
            ' and requester fields, which records the reset.
            Project(PCurrent).SamplesRequestedDate = ""
            Project(PCurrent).SamplesRequestedBy = ""
        End If
        If IEditMode Then
            ' The payload is the command, a space and the project number, then Chr(3)-separated
            ' fields: update type, the "SAMPLE" tag, date, requester, and the log entry. Carriage
            ' returns are removed and line feeds become Chr(4), so the payload carries no raw line
            ' breaks.
            Dim S As String = "UPDATE_PROTO_SAMPLE_FEEDBACK " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & "SAMPLE" & Chr(3)
            S = S & Project(PCurrent).SamplesRequestedDate & Chr(3) & Project(PCurrent).SamplesRequestedBy & Chr(3)
            S = S & ""
            S = S & LogEntry.Replace(vbCr, "").Replace(vbLf, Chr(4))
            Dim Results As String = ""
            Try
                ' The second argument, 30, is passed to GetDataGeneral unchanged.
                Results = GetDataGeneral(S, 30)
            Catch ex As Exception
                MsgBox("Error -12444:  Unable to update samples." & CrLf & ex.Message)
            End Try

            If Results.StartsWith("OK") Then
                ' A pending resource update email is sent only after the server answers OK. The
                ' flag is then cleared so that email goes out once.
                If ResourceUpdate Then
                    SendResourceUpdateEmail()
                    ResourceUpdate = False
                End If
            Else
                MsgBox("Error -S12445:  Unable to update samples." & CrLf & Results)
            End If
        End If
        ' The log entry is appended and the project saved whatever the server replied. The clicked
        ' button is disabled after one use.
        Project(PCurrent).Log += LogEntry
        DirectCast(sender, System.Windows.Forms.Button).Enabled = False
        UpdateProject(PCurrent, True, True)
        TextBox1.Text = ""
    End Sub
    ''' <summary>
    ''' Disables itself first, so each enable gives exactly one tick. It then re-dates the timeline
    ''' if RedateNext asked for it, runs the edit cleanup, and re-attaches DataGridView6's edit and
    ''' double-click handlers before relocking its columns.
    ''' </summary>
    Private Sub Timer15_Tick(sender As Object, e As EventArgs) Handles Timer15.Tick
        Timer15.Enabled = False
        If RedateNext Then RedateNext = False : Project(PCurrent).Timeline = RedateTimeline(Project(PCurrent).Timeline, "", Nothing)
        PassTaskManagementDetails = "AAA"
        EditTimelineCleanup()
        InTimeLineEditText = False
        AddHandler DataGridView6.CellBeginEdit, AddressOf DataGridView6_CellBeginEdit
        AddHandler DataGridView6.CellDoubleClick, AddressOf DataGridView6_CellDoubleClick
        LockDataGridView6Columns()
    End Sub
    ''' <summary>
    ''' Prototype counterpart of Button58_Click. Admin or engineering users submit to
    ''' AssignedProduction, a production user rejects, and the server payload carries the "PROTO"
    ''' tag with the prototype date and requester fields.
    ''' </summary>
    Private Sub Button59_Click(sender As Object, e As EventArgs) Handles Button59.Click
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub
        If IEditMode = False And Editing = False Then Exit Sub
        TextBox1.Text = CleanInput(TextBox1.Text)
        Dim LogEntry As String = ""
        If LimitedPermissions Then MsgBox("This function is not permitted at your permissions level.") : Exit Sub
        If RadioButton1.Checked = False Then MsgBox("Project must be active in order to execute this function.") : Exit Sub
        If String.IsNullOrWhiteSpace(TextBox1.Text) Then MsgBox("Please enter comments regarding the prototype request in the notes box before proceeding.") : TextBox1.Focus() : Exit Sub

        If IsAdmin Or IsEng Then
            If MsgBoxResult.No = MsgBox("Are you ready to send the prototype request to production, indicating that all engineering steps are completed and prototypes can be made immediately?", MsgBoxStyle.YesNo, "Submit Prototype Request") Then Exit Sub

            Project(PCurrent).PrototypesRequestedDate = NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year
            Project(PCurrent).PrototypesRequestedBy = UserName
            LogEntry = UserName & " Submitted a Prototype request as of " & NewNow & " With Notes: " & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf
            Dim Subj As String = "Project " & Project(PCurrent).Number & " Prototype Request Notice"
            Dim Body As String = "Automated Message:  Engineering requests that prototypes be made now for Project " & Project(PCurrent).Number & CrLf & CrLf
            Body = Body & UserName & " states that all engineering steps have been completed as of " & Project(PCurrent).PrototypesRequestedDate & " and provided to production.  "
            Body = Body & "If additional information is required which cannot be obtained quickly, you may reject the prototype request under the Approvals tab of the project."
            Body = Body & CrLf & CrLf & "Notes entered:  " & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf

            Dim sTo As String = Project(PCurrent).AssignedProduction
            Dim sStatus As String = "Prototypes have been requested and " & sTo & " has been notified by email."
            SendEmail(Subj, Body, sStatus, sTo, "", False)
        ElseIf IsProd Then
            If MsgBoxResult.No = MsgBox("Are you sure you want to reject the prototype request?", MsgBoxStyle.YesNo, "Reject Prototype Request") Then Exit Sub
            LogEntry = UserName & " has as of " & NewNow & " rejected the prototype request originally submitted by " & Project(PCurrent).PrototypesRequestedBy & " on " & Project(PCurrent).PrototypesRequestedDate & " with notes:" & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-")
            Dim Subj As String = "Project " & Project(PCurrent).Number & " Prototype Request Rejection Notice"
            Dim Body As String = "Automated Message:  " & UserName & " has rejected the prototype request for Project " & Project(PCurrent).Number & " as of " & NewNow & "."
            Body = Body & CrLf & CrLf & "Notes entered:  " & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf

            Dim sTo As String = Project(PCurrent).AssignedEngineer
            Dim HasHave As String = " has"
            ' Same recipient merging and plural verb as the sample rejection.
            If sTo <> Project(PCurrent).PrototypesRequestedBy Then sTo = sTo & ", " & Project(PCurrent).PrototypesRequestedBy : HasHave = " have"
            Dim sStatus As String = "Rejection of Prototype Request has been logged and " & sTo.Replace(", ", " and ") & HasHave & " been notified by email."
            SendEmail(Subj, Body, sStatus, sTo, "", False)
            ' Cleared only after the rejection log and email have used the original values.
            Project(PCurrent).PrototypesRequestedDate = ""
            Project(PCurrent).PrototypesRequestedBy = ""
        End If
        If IEditMode Then
            ' Same field layout as the sample update, so the server tells the two apart by the
            ' "PROTO" tag.
            Dim S As String = "UPDATE_PROTO_SAMPLE_FEEDBACK " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & "PROTO" & Chr(3)
            S = S & Project(PCurrent).PrototypesRequestedDate & Chr(3) & Project(PCurrent).PrototypesRequestedBy & Chr(3)
            S = S & ""
            S = S & LogEntry.Replace(vbCr, "").Replace(vbLf, Chr(4))
            Dim Results As String = ""
            Try
                Results = GetDataGeneral(S, 30)
            Catch ex As Exception
                MsgBox("Error -12644:  Unable to update samples." & CrLf & ex.Message)
            End Try
            If Results.StartsWith("OK") Then
                If ResourceUpdate Then
                    SendResourceUpdateEmail()
                    ResourceUpdate = False
                End If
            Else
                MsgBox("Error -S12645:  Unable to update samples." & CrLf & Results)
            End If
        End If
        Project(PCurrent).Log += LogEntry
        DirectCast(sender, System.Windows.Forms.Button).Enabled = False
        UpdateProject(PCurrent, True, True)
        TextBox1.Text = ""
    End Sub
#End Region

#Region "Timeline Editing"

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Opens Form19 with an empty template.
        PassTemplate = "" : Form19.ShowDialog()
    End Sub

    ''' <summary>
    ''' With a real sender, the whole timeline is used. With sender Nothing, as ToolStripMenuItem3
    ''' calls it, only the valid selected rows are used, including completed ones.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        If CheckBox12.Checked Then MsgBox("To prevent unexpected results, you must turn off the 'Hide Completed Items' function before copying rows.") : Exit Sub
        Try
            ' VB sizes the array by upper bound, so it holds one more slot than the timeline.
            ' After CopyTo, that extra slot stays Nothing, and the blank checks below skip it.
            Dim CopyRows() As String = New String(Project(PCurrent).Timeline.Length) {}
            If sender Is Nothing Then
                CopyRows = GetValidSelectedRowsAsData(False, False)
            Else
                Project(PCurrent).Timeline.CopyTo(CopyRows, 0)
            End If
            ' GetValidSelectedRowsAsData returns Nothing when every selected row is invalid. In
            ' that case no dialog is shown.
            If CopyRows Is Nothing OrElse CopyRows.Length < 1 Then Exit Sub

            Dim FoundFirst As Boolean = False
            For I As Integer = 0 To CopyRows.Length - 1
                If Not String.IsNullOrWhiteSpace(CopyRows(I)) AndAlso CopyRows(I).Contains(Chr(2)) Then
                    Dim parts() As String = CopyRows(I).Split(Chr(2))
                    ' The first usable row, and every row whose field 7 is blank, gets field 3
                    ' replaced by the "<@TODAY>" placeholder.
                    If Not FoundFirst OrElse String.IsNullOrWhiteSpace(parts(7)) Then
                        parts(3) = "<@TODAY>"
                        Try
                            ' Field 4 also becomes "<@TODAY>" when field 8 converts to 0 or fails
                            ' to convert at all.
                            If CCInt(parts(8)) = 0 Then parts(4) = "<@TODAY>"
                        Catch ex As Exception
                            parts(4) = "<@TODAY>"
                        End Try
                        FoundFirst = True
                    End If
                    ' Field 6 is cleared on every copied row, and the row is rejoined with Chr(2)
                    ' plus one trailing Chr(2).
                    parts(6) = ""
                    CopyRows(I) = String.Join(Chr(2), parts) & Chr(2)
                End If
            Next
            PassTemplate = ""
            ' Each kept row is followed by Chr(3), which is the separator
            ' GetValidSelectedRowsAsData also uses. Rows with fewer than nine fields throw above,
            ' and the catch then leaves an empty template, though Form19 still opens.
            For I As Integer = 0 To CopyRows.Length - 1
                If Not String.IsNullOrWhiteSpace(CopyRows(I)) AndAlso CopyRows(I).Contains(Chr(2)) Then PassTemplate &= CopyRows(I) & Chr(3)
            Next
        Catch ex As Exception
            PassTemplate = ""
        End Try
        Form19.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        If CheckBox12.Checked Then MsgBox("To prevent unexpected results, you must turn off the 'Hide Completed Items' function before copying rows.") : Exit Sub
        ' Passes Nothing as sender so the template is built from the selection rather than the
        ' full timeline.
        ToolStripMenuItem2_Click(Nothing, Nothing)
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        If CheckBox12.Checked Then MsgBox("To prevent unexpected results, you must turn off the 'Hide Completed Items' function before copying rows.") : Exit Sub
        ' Copies the selected rows, keeping completed ones and without highlighting.
        CopyTLData = GetValidSelectedRowsAsData(False, False)
        If Not CopyTLData Is Nothing AndAlso CopyTLData.Length > 0 Then MsgBox("Copied.")
    End Sub

    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        If CheckBox12.Checked Then MsgBox("To prevent unexpected results, you must turn off the 'Hide Completed Items' function before cutting rows.") : Exit Sub
        ' For a cut, valid rows are shaded light gray and completed rows are rejected.
        CopyTLData = GetValidSelectedRowsAsData(True, True)
        If Not CopyTLData Is Nothing AndAlso CopyTLData.Length > 0 Then MsgBox("Done.  Paste into this project for the original rows to be cut.  If you switch projects, then this will become an ordinary copy-paste.")
    End Sub

    ''' <summary>
    ''' First resets every row to white, then tests each selected row. Invalid rows are deselected
    ''' and counted once per RowID, taken from column 10. The result is the timeline lines whose
    ''' field 8 matches a valid RowID, returned in timeline order and split on Chr(3). Because each
    ''' line gets a trailing Chr(3), the array always ends with an empty element.
    ''' </summary>
    Private Function GetValidSelectedRowsAsData(Optional Highlight As Boolean = False, Optional ExcludeComplete As Boolean = True) As String()
        ' The lists are slash-delimited, so Contains("/" & id & "/") matches whole IDs only. For
        ' example, "/12/" is not found when searching for "/2/".
        Dim BadList As String = "/"
        Dim GoodList As String = "/"
        Dim IsInvalid As Boolean
        Dim InvalidCount As Integer = 0
        Dim Result As String
        Dim Parts() As String
        For Each Row As DataGridViewRow In DataGridView6.Rows
            Row.DefaultCellStyle.BackColor = Color.White
        Next
        For Each Row As DataGridViewRow In DataGridView6.SelectedRows
            Dim FirstCell As String = Stringize(Row.Cells(0).Value)
            Dim RowID As String = Stringize(Row.Cells(10).Value)
            IsInvalid = False
            ' There are four rejection rules: a first cell starting with ">End", a blank first
            ' cell of type "Other", a "Task" whose column 6 has no "(", and, when ExcludeComplete
            ' is set, a status of "Complete".
            If FirstCell.StartsWith(">End") Then
                If Not BadList.Contains("/" & RowID & "/") Then BadList = BadList & RowID & "/" : InvalidCount += 1
                IsInvalid = True
            End If
            If String.IsNullOrEmpty(FirstCell) And Stringize(Row.Cells(1).Value) = "Other" Then
                If Not BadList.Contains("/" & RowID & "/") Then BadList = BadList & RowID & "/" : InvalidCount += 1
                IsInvalid = True
            End If
            If Stringize(Row.Cells(2).Value) = "Task" And Not Stringize(Row.Cells(6).Value).Contains("(") Then
                If Not BadList.Contains("/" & RowID & "/") Then BadList = BadList & RowID & "/" : InvalidCount += 1
                IsInvalid = True
            End If
            If Stringize(Row.Cells(12).Value) = "Complete" And ExcludeComplete Then
                If Not BadList.Contains("/" & RowID & "/") Then BadList = BadList & RowID & "/" : InvalidCount += 1
                IsInvalid = True
            End If
            If Not IsInvalid Then
                GoodList = GoodList & RowID & "/"
                If Highlight Then Row.DefaultCellStyle.BackColor = Color.LightGray
            Else
                Row.Selected = False
            End If
        Next
        ' Returns Nothing only when there are no valid rows and at least one invalid one. With
        ' nothing selected, the Else branch runs and the result is a single empty string.
        If GoodList = "/" And InvalidCount > 0 Then
            MsgBox("All of the rows selected are invalid (e.g. already completed items, end of project marker, or unassociated tasks) so nothing can be done.")
            Return Nothing
        Else
            If GoodList <> "/" And InvalidCount > 0 Then MsgBox("Some of the rows selected are invalid (e.g. already completed items, end of project marker, or unassociated tasks) and will be ignored.")
            Result = ""
            For Each Line As String In Project(PCurrent).Timeline
                If StringSafe(Line).Contains(Chr(2)) Then
                    Parts = (Line & "").Split(Chr(2))
                    ' A line is kept when its field 8 is in GoodList. Lines without Chr(2) are
                    ' skipped.
                    If GoodList.Contains("/" & Parts(8) & "/") Then Result = Result & Line & Chr(3)
                End If
            Next
            Return Result.Split(Chr(3))
        End If
    End Function

#End Region

End Class
