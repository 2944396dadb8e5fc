Imports System.IO

Partial Public Class Form5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Milestone dates and colours of the Gantt row being built (D/C), and those carried by the
    ''' current phase bar (DL/CL), in AddItemToGanttChart.
    ''' </summary>
    Private C1, C2, C3, C4, C5, CL1, CL2, CL3, CL4, CL5 As Color
    Private D1, D2, D3, D4, D5, DL1, DL2, DL3, DL4, DL5 As Date
    Private StartFromDate, StartToDate, CurrentFromDate, CurrentToDate As Date
    Private T As TimeSpan
    ''' <summary>
    ''' The project list searched by one pass of the search report, and its status word.
    ''' </summary>
    Private PReport() As ProjectType
    Private ReportProjectType As String

    ''' <summary>
    ''' Hides the form again once it has been closed (InMyForm cleared), and brings it to the front
    ''' when ShowMyItemsForm asks for it while it is already open.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If Not InMyForm And Visible Then Visible = False
        If BumpMyForm Then
            BumpMyForm = False
            If WindowState = FormWindowState.Minimized Then WindowState = FormWindowState.Normal
            Application.DoEvents()
            TopMost = True
            TopMost = False
        End If
    End Sub

    ''' <summary>
    ''' Started while ReloadProject waits for a project file that is in use. SKF skips reading the
    ''' file, and GMOH ends the wait either way.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Timer2.Enabled = False
        SKF = MsgBoxResult.No = MsgBox("The project file " & TempFile & " has been in use for an unusually long period of time.  Do you wish to read it anyway?", MsgBoxStyle.YesNo, "File In Use")
        GMOH = True
    End Sub

    ''' <summary>
    ''' Ends one of Timer3's waits for a refresh step; the step is then reported as timed out.
    ''' </summary>
    Private Sub Timer4_Tick(sender As Object, e As EventArgs) Handles Timer4.Tick
        Timer4.Enabled = False
        GetOutOfLoop = True
    End Sub

    ''' <summary>
    ''' Sets the global lockout (AdminLockout.txt: who and when, start date, end date or "Forever")
    ''' with the message in TextBox8 (AdminMessage.txt: title line, then the text), or removes both.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        Dim Names() As String = {"AdminLockout.txt", "AdminMessage.txt"}
        Dim Texts(1) As String
        If Not String.IsNullOrEmpty(LockoutStart) Then
            If MsgBoxResult.No = MsgBox("Do you wish to remove the Project Tracker lockout and the administrative message?", MsgBoxStyle.YesNo, "Disable Lockout") Then Exit Sub
            ' A text left Nothing deletes its file; the message file only if there is one.
            If String.IsNullOrEmpty(BMessage) Then Names(1) = ""
        Else
            Dim StartDate As Date = If(CheckBox1.Checked, DateTimePicker2.Value, NewNow)
            Dim StartText As String = DateIze(StartDate)
            Dim EndText As String = "Forever"
            If CheckBox2.Checked Then
                If DateTimePicker3.Value.Date <= StartDate.Date Then
                    MsgBox("The lockout must end after the day it starts.")
                    Exit Sub
                End If
                EndText = DateIze(DateTimePicker3.Value)
            End If
            If MsgBoxResult.No = MsgBox("All users except administrators will be locked out of Project Tracker from " & StartText & " until " & EndText & ".  Do you wish to proceed?", MsgBoxStyle.YesNo, "Enable Lockout") Then Exit Sub
            Texts(0) = "Lockout set by " & UserName & " on " & NewNow & CrLf & StartText & CrLf & EndText & CrLf
            If String.IsNullOrWhiteSpace(TextBox8.Text) Then
                If String.IsNullOrEmpty(BMessage) Then Names(1) = ""
            Else
                Texts(1) = "NOTICE:  Message from the Project Tracker administrator" & CrLf & TextBox8.Text.Trim & CrLf
            End If
        End If

        For i As Integer = 0 To 1
            If String.IsNullOrEmpty(Names(i)) Then Continue For
            Dim Target As String = PMPath & "\" & Names(i)
            Try
                ' GetAdminLockout and GetAdminMessage read the local copy, so a removed file goes too.
                If Texts(i) Is Nothing Then File.Delete(PTTempDir & "\" & Names(i))
                If LoadByIP Or LoadBySSL Then
                    If Texts(i) Is Nothing Then
                        Dim Response As String = GetDataGeneral("DELETE_FILE " & Target, 30)
                        If Not StringSafe(Response).StartsWith("OK") Then Throw New Exception(Response)
                    Else
                        File.WriteAllText(PTTempDir & "\" & Names(i), Texts(i))
                        If LoadBySSL Then
                            If Not SendFileByIPSSL(PTTempDir & "\" & Names(i), Target, True) Then Throw New Exception("Transfer failed.")
                        ElseIf Not SendFileByIP(PTTempDir & "\" & Names(i), Target, True) Then
                            Throw New Exception("Transfer failed.")
                        End If
                    End If
                ElseIf Texts(i) Is Nothing Then
                    File.Delete(Target)
                Else
                    File.WriteAllText(Target, Texts(i))
                End If
            Catch ex As Exception
                MsgBox("Error:  Unable to update " & Names(i) & "." & CrLf & ex.Message)
            End Try
        Next

        GetAdminLockout()
        GetAdminMessage()
        If String.IsNullOrEmpty(LockoutStart) Then
            Button16.Text = "Enable Lockout"
            CheckBox1.Checked = False
            CheckBox2.Checked = False
        Else
            Button16.Text = "Disable Lockout"
        End If
    End Sub

    ''' <summary>
    ''' Saves the part watch list to SearchLists\USER.RTF when it was edited. It runs on every
    ''' close of the form.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs)
        If Not RichTextBox2.Modified Then Exit Sub
        Dim Temp As String = PTTempDir & "\PTtempSearch.RTF"
        Dim Target As String = PMPath & "\SearchLists\" & UserName & ".RTF"
        Try
            RichTextBox2.SaveFile(Temp, RichTextBoxStreamType.RichText)
            If LoadBySSL Then
                If Not SendFileByIPSSL(Temp, Target, True) Then Throw New Exception("Transfer failed.")
            ElseIf Not LoadByIP OrElse Not SendFileByIP(Temp, Target, True) Then
                File.Copy(Temp, Target, True)
            End If
            RichTextBox2.Modified = False
        Catch ex As Exception
            MsgBox("Error:  Unable to save the part watch list." & CrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Lists every part of the watch list (one per line of RichTextBox2) once in ListBox6.
    ''' </summary>
    Private Sub AddSearch()
        ListBox6.Items.Clear()
        For Each Part As String In RichTextBox2.Lines
            Part = CleanInput(Part).Trim.ToUpper
            If Part.Length > 0 AndAlso Not ListBox6.Items.Contains(Part) Then ListBox6.Items.Add(Part)
        Next
    End Sub

    ''' <summary>
    ''' Looks for each listed part in the affected parts of the active projects, adds the projects
    ''' found to its line, and returns how many parts were found.
    ''' </summary>
    Private Function RunSearch() As Integer
        Dim Found As Integer = 0
        For i As Integer = 0 To ListBox6.Items.Count - 1
            Dim Part As String = ListBox6.Items(i).ToString
            Dim Hits As String = ""
            For P As Integer = 0 To PTotal - 1
                If Not String.IsNullOrEmpty(AProject(P).Number) AndAlso UCase(StringSafe(AProject(P).AffectedParts)).Contains(Part) Then Hits &= ", P" & AProject(P).Number
            Next
            If Hits.Length > 0 Then
                ListBox6.Items(i) = Part & ":  found in " & Hits.Substring(2)
                Found += 1
            End If
        Next
        Return Found
    End Function

    Private Sub ListAllUsers()
        ListBox1.Items.Clear()
        ListBox1.Items.AddRange(Form1.SplitList(Users.All))
    End Sub

    ''' <summary>
    ''' Styles the first &lt;Tag&gt;...&lt;/Tag&gt; span in RichTextBox1 (H1 headings, II project
    ''' lines) and removes its tags; DoneFixing is set once no span is left.
    ''' </summary>
    Private Sub FixText(ByVal Tag As String)
        Dim Loc As Integer = InStr(1, RichTextBox1.Text, "<" & Tag & ">", CompareMethod.Text)
        Dim Loc2 As Integer = InStr(1, RichTextBox1.Text, "</" & Tag & ">", CompareMethod.Text)
        If Loc > 0 And Loc2 > Loc Then
            RichTextBox1.Select(Loc - 1, Loc2 - Loc)
            If Tag = "H1" Then
                RichTextBox1.SelectionFont = New Font(RichTextBox1.Font.FontFamily, RichTextBox1.Font.Size + 4, FontStyle.Bold)
            Else
                RichTextBox1.SelectionFont = New Font(RichTextBox1.Font, FontStyle.Italic)
            End If
            RichTextBox1.Select(Loc2 - 1, 5)
            RichTextBox1.SelectedText = ""
            RichTextBox1.Select(Loc - 1, 4)
            RichTextBox1.SelectedText = ""
        Else
            DoneFixing = True
        End If
    End Sub

    ''' <summary>
    ''' Submission statistics: counts the projects of one list by tier (1, 2, 3; tiers 4 to 6 count
    ''' as 1 to 3) and lists them in RichTextBox1. Blank criteria match all: requestor (TextBox1),
    ''' entered from/to (TextBox2/TextBox3, M/d/yyyy), project type (TextBox4). Submitted counts
    ''' every project of the list.
    ''' </summary>
    Private Sub ScanProjects(ByVal Status As String, ByRef Count1 As Integer, ByRef Count2 As Integer, ByRef Count3 As Integer, ByRef Submitted As Integer)
        Dim List() As ProjectType = Nothing
        Select Case Status
            Case "Pending"
                List = PProject
            Case "Active"
                List = AProject
            Case "Hold"
                List = HProject
            Case "Completed"
                List = FProject
            Case "Rejected"
                List = RProject
        End Select
        If List Is Nothing Then Exit Sub
        Dim Who As String = If(RadioButton1.Checked, UCase(Trim(TextBox1.Text)), "")
        Dim Family As String = UCase(Trim(TextBox4.Text))
        For Each Prj As ProjectType In List
            If String.IsNullOrEmpty(Prj.Number) Then Continue For
            Submitted += 1
            If Who.Length > 0 And UCase(Trim(Prj.Requestor)) <> Who Then Continue For
            If Family.Length > 0 And UCase(Trim(Prj.ProductFamily)) <> Family Then Continue For
            If Not String.IsNullOrWhiteSpace(TextBox2.Text) AndAlso CCDate(Prj.EnteredDate) < CCDate(TextBox2.Text.Trim) Then Continue For
            If Not String.IsNullOrWhiteSpace(TextBox3.Text) AndAlso CCDate(Prj.EnteredDate) > CCDate(TextBox3.Text.Trim) Then Continue For
            Dim Tier As Integer = If(Prj.Tier > 3, Prj.Tier - 3, Prj.Tier)
            Select Case Tier
                Case 1
                    Count1 += 1
                Case 2
                    Count2 += 1
                Case 3
                    Count3 += 1
                Case Else
                    Continue For
            End Select
            RichTextBox1.Text &= "<II>P" & Prj.Number & " (Tier " & Tier & "):  " & StringSafe(Prj.Title).Replace(vbCr, "").Replace(vbLf, " ") & "</II>" & CrLf
        Next
    End Sub

    ''' <summary>
    ''' Lists the open tasks of the user (owner = TaskAssignedTo before Chr(3)) in DataGridView2:
    ''' project, task number, first line of the request, assigned by and on, due date, status.
    ''' Overdue rows are red. Sets TaskTot, TaskOD and Update2 for Timer3.
    ''' </summary>
    Friend Sub UpdateTasks()
        On Error Resume Next
        Dim Overdue As Boolean
        Dim Row As Integer
        DataGridView2.Rows.Clear()
        TaskTot = 0
        TaskOD = 0
        For I As Integer = 0 To PTotal - 1
            For J As Integer = 0 To AProject(I).TaskTotal - 1
                If UCase(Trim((AProject(I).TaskAssignedTo(J) & Chr(3)).Split(Chr(3))(0))) = UCase(UserName) And String.IsNullOrEmpty(AProject(I).TaskActualFinish(J)) Then
                    TaskTot += 1
                    Overdue = NewNow.Date.Subtract(CCDate(AProject(I).TaskRequestFinish(J))).Days > 0
                    If Overdue Then TaskOD += 1
                    Row = DataGridView2.Rows.Add(CCInt(AProject(I).Number), J + 1, StringSafe(AProject(I).TaskDescription(J)).Replace(vbCr, "").Split(vbLf)(0), AProject(I).TaskAssignedBy(J), CCDate(AProject(I).TaskAssignedOn(J)), CCDate(AProject(I).TaskRequestFinish(J)), If(Overdue, "Overdue", "Open"))
                    If Overdue Then DataGridView2.Rows(Row).DefaultCellStyle.ForeColor = Color.DarkRed
                End If
            Next
        Next
        Update2 = True
    End Sub

    ''' <summary>
    ''' Shows the estimated hours of the task in the clicked row in TextBox15.
    ''' </summary>
    Private Sub DataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        TextBox15.Text = ""
        If e.RowIndex < 0 Then Exit Sub
        Dim Number As String = Stringize(DataGridView2.Rows(e.RowIndex).Cells(0).Value)
        Dim Task As Integer = CCInt(Stringize(DataGridView2.Rows(e.RowIndex).Cells(1).Value)) - 1
        For I As Integer = 0 To PTotal - 1
            If AProject(I).Number = Number AndAlso Task >= 0 AndAlso Task < AProject(I).TaskTotal Then
                If AProject(I).TaskHours IsNot Nothing AndAlso Task < AProject(I).TaskHours.Length Then TextBox15.Text = CStr(AProject(I).TaskHours(Task))
                Exit For
            End If
        Next
    End Sub

    ' The search report's criteria (Button18_Click): development locations, product types, program
    ' types and initiatives from the shared settings, all checked, and the journal areas it searches
    ' by their first three letters.
    Private Sub FillReportCriteria()
        For Each Pair As Object() In {New Object() {CLB1, DevLoc}, New Object() {CLB12, ProductFamilies}, New Object() {CLB14, ProgramTypes}, New Object() {CLB15, Initiatives}}
            For Each Item As String In Form1.SplitList(Pair(1))
                DirectCast(Pair(0), CLB2).Items.Add(Item, True)
            Next
        Next
        CLB13.Items.AddRange({"Engineering", "Purchasing", "Production", "Marketing", "Quality", "Sales", "Events Log", "Parts Affected", "Administrative"})
    End Sub

End Class
