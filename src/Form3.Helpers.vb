Imports System.IO

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    Friend myFontDefault As New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular)
    Friend myFontDefault2 As New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
    Friend AllAssigned As Boolean
    Friend CanSeePricing As Boolean
    Friend CostChanged As Boolean
    Friend GMOH As Boolean
    Friend InGFT As Boolean
    Friend OpenItems As Boolean
    Friend Ref As Boolean
    Friend SKF As Boolean
    Friend Silentize As Boolean
    Friend StartupComplete As Boolean
    Friend TabFlip As Boolean
    Friend DefaultEditText As String
    Friend GFTInput As String = ""
    Friend GFTResult As String = ""
    Friend NotCompleted As String
    Friend NotStarted As String
    Friend ReadOnly ETX As String = Chr(3)
    Friend InitialMinWidth As Integer
    Friend TabSubtractor As Integer
    Friend LastPriorityUpdate As Date
    Friend NodeToDelete As TreeNode
    Friend OldProject As ProjectType
    Friend JournalAdminOld, JournalAffectedOld, JournalEngOld, JournalMktgOld, JournalProdOld, JournalProductOld As String
    Friend JournalPurchOld, JournalQualityOld, JournalSalesOld, MemoProductManagementOld, MemoScopeOld As String

    ''' <summary>
    ''' The list the current project is in, as the server names it: ACTIVE, PENDING, REJECTED,
    ''' COMPLETED or HOLD (from the checked radio button; "" when none is checked).
    ''' </summary>
    Friend Function GetUpdateType() As String
        If RadioButton1.Checked Then Return "ACTIVE"
        If RadioButton2.Checked Then Return "PENDING"
        If RadioButton3.Checked Then Return "REJECTED"
        If RadioButton4.Checked Then Return "COMPLETED"
        If RadioButton5.Checked Then Return "HOLD"
        Return ""
    End Function

    ''' <summary>
    ''' Copies GFTInput to GFTResult (by SSL, by IP, else straight from the share) and then clears
    ''' InGFT. Silentize hides the progress for one fetch.
    ''' </summary>
    Private Sub GetFileThread()
        Dim UseDefault As Boolean = False
        Dim Silent As Boolean = Silentize
        Try
            If LoadBySSL Then
                GetFileByIPSSL(GFTInput, GFTResult, Silent)
            ElseIf LoadByIP Then
                If Not GetFileByIP(GFTInput, GFTResult, Silent) Then UseDefault = True
            Else
                UseDefault = True
            End If
            If UseDefault Then
                Try
                    If Not Silent Then
                        Try
                            Dialog4.Show()
                            Dialog4.Label2.Text = "(Unable to show progress)"
                            Application.DoEvents()
                        Catch ex As Exception
                        End Try
                    End If
                    File.Copy(GFTInput, GFTResult, True)
                    If Not Silent Then
                        Try
                            Application.DoEvents()
                            Dialog4.Close()
                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
        Silentize = False
        InGFT = False
    End Sub

    ''' <summary>
    ''' True while any edit on the form is still to be saved or cancelled.
    ''' </summary>
    Friend Function SomethingChanged() As Boolean
        Return JournalAffectedChanged Or JournalEngChanged Or JournalPurchChanged Or JournalProdChanged Or JournalMktgChanged Or
            JournalSalesChanged Or JournalAdminChanged Or JournalQualityChanged Or JournalProductChanged Or JournalPricingChanged Or
            MemoScopeChanged Or MemoProductManagementChanged Or AssignedChanged Or DescriptionChanged Or CostChanged Or
            EditMeeting Or EditTimeline Or InTimeLineEditText Or ValidationUpdate <> 0
    End Function

    ''' <summary>
    ''' Cancels a journal edit (departments, affected parts, product journal, memos): the box gets its
    ''' saved text back. Called with Nothing
    ''' (EnableAccess), it reloads every journal and memo box from the snapshot.
    ''' </summary>
    Private Sub Button95_101_Click(sender As Object, e As EventArgs) Handles Button95.Click, Button96.Click, Button97.Click, Button98.Click, Button99.Click, Button100.Click, Button101.Click,
            Button107.Click, Button117.Click, Button119.Click, Button121.Click
        If sender IsNot Nothing AndAlso MsgBoxResult.No = MsgBox("Do you want to cancel your journal edit and lose the changes?", MsgBoxStyle.YesNo) Then Exit Sub
        Dim Boxes() As TextBox = {TextBox7, TextBox14, TextBox15, TextBox16, TextBox17, TextBox18, TextBox111, TextBox4, TextBox124, TextBox129, TextBox130, TextBox131}
        Dim Olds() As String = {JournalEngOld, JournalPurchOld, JournalProdOld, JournalMktgOld, JournalSalesOld, JournalAdminOld, JournalQualityOld,
            JournalAffectedOld, OldProject.EngHoldParts, JournalProductOld, MemoScopeOld, MemoProductManagementOld}
        Dim Saves() As Button = {Button88, Button89, Button90, Button91, Button92, Button93, Button94, Button106, Button106, Button116, Button118, Button120}
        Dim Cancels() As Button = {Button95, Button96, Button97, Button98, Button99, Button100, Button101, Button107, Button107, Button117, Button119, Button121}
        Dim WasUpdating As Boolean = InProjectUpdate
        InProjectUpdate = True ' the TextChanged handlers must not take the restored text for an edit
        For i As Integer = 0 To Boxes.Length - 1
            If sender Is Nothing OrElse sender Is Cancels(i) Then
                Boxes(i).Text = StringSafe(Olds(i))
                Saves(i).Enabled = False
                Cancels(i).Enabled = False
            End If
        Next
        InProjectUpdate = WasUpdating
        If sender Is Nothing OrElse sender Is Button107 Then JournalAffectedChanged = False
        If sender Is Nothing OrElse sender Is Button117 Then JournalProductChanged = False
        If sender Is Nothing OrElse sender Is Button119 Then MemoScopeChanged = False
        If sender Is Nothing OrElse sender Is Button121 Then MemoProductManagementChanged = False
        If sender Is Nothing OrElse sender Is Button95 Then JournalEngChanged = False
        If sender Is Nothing OrElse sender Is Button96 Then JournalPurchChanged = False
        If sender Is Nothing OrElse sender Is Button97 Then JournalProdChanged = False
        If sender Is Nothing OrElse sender Is Button98 Then JournalMktgChanged = False
        If sender Is Nothing OrElse sender Is Button99 Then JournalSalesChanged = False
        If sender Is Nothing OrElse sender Is Button100 Then JournalAdminChanged = False
        If sender Is Nothing OrElse sender Is Button101 Then JournalQualityChanged = False
    End Sub

    ''' <summary>
    ''' Unlocks or locks the assignment boxes (the 27 roles, development location, outside group).
    ''' </summary>
    Private Sub EnableResourcesTab(ByVal Enable As Boolean)
        For Each Box As ComboBox In {ComboBox1, ComboBox2, ComboBox3, ComboBox4, ComboBox5, ComboBox6, ComboBox9, ComboBox10, ComboBox12, ComboBox13,
                ComboBox16, ComboBox17, ComboBox18, ComboBox19, ComboBox20, ComboBox21, ComboBox22, ComboBox30, ComboBox31, ComboBox32, ComboBox33,
                ComboBox34, ComboBox35, ComboBox36, ComboBox37, ComboBox38, ComboBox40, ComboBox8, ComboBox14}
            Box.Enabled = Enable
        Next
        ' Save and revert wait for a change (ComboBox_SelectedIndexChanged).
        Button12.Enabled = False
        Button13.Enabled = False
    End Sub

    ''' <summary>
    ''' The project team (everyone holding a role on the current project) as "NAME, NAME, ...".
    ''' </summary>
    Private Function CreateRecipients() As String
        Dim Team As New List(Of String)
        For Each Assignee As String In RoleHolders(Project(PCurrent))
            If Not String.IsNullOrWhiteSpace(Assignee) AndAlso Not Team.Contains(UCase(Trim(Assignee))) Then Team.Add(UCase(Trim(Assignee)))
        Next
        Return String.Join(", ", Team)
    End Function

    ''' <summary>
    ''' Tells the project team that the assignments changed, listing who now holds each role.
    ''' </summary>
    Private Sub SendResourceUpdateEmail()
        Dim Titles() As String = {"Engineer (lead)", "Engineer (secondary)", "Marketeer", "Buyer", "Production Person", "Sales Person (primary)", "Sales Person (secondary)",
            "Other Person", "Other Person", "Other Person", "Other Person", "Program Manager", "Project Manager", "Manufacturing Engineer", "Quality Person",
            "Training/Documentation Person", "Customer Service Person", "Business Development", "Business Tech", "Channel Management", "Europe", "Finance",
            "Molding", "Sales Admin", "Validation", "RMA", "Event Coordinator"}
        Dim Body As String = "Project " & Project(PCurrent).Number & ":  " & Project(PCurrent).Title & CrLf & CrLf
        Body &= "The project assignments were updated by " & UserName & " on " & NewNow & ".  The project team is now:" & CrLf & CrLf
        Dim Names() As String = RoleHolders(Project(PCurrent))
        For i As Integer = 0 To Names.Length - 1
            If Not String.IsNullOrWhiteSpace(Names(i)) Then Body &= Titles(i) & ":  " & Names(i) & CrLf
        Next
        SendEmail("Notice of Project " & Project(PCurrent).Number & " Assignment Update", Body, "", CreateRecipients(), "", False)
    End Sub

    ''' <summary>
    ''' Shows the share of finished tasks (0 to 1) in ProgressBar1.
    ''' </summary>
    Private Sub UpdateProgress(ByVal Fraction As Double)
        Dim Value As Integer = ProgressBar1.Minimum + CInt(Fraction * (ProgressBar1.Maximum - ProgressBar1.Minimum))
        ProgressBar1.Value = Math.Max(ProgressBar1.Minimum, Math.Min(ProgressBar1.Maximum, Value))
    End Sub

    ''' <summary>
    ''' Edit Validation Results / Cancel Edit, the counterpart of Button51 for TextBox109.
    ''' ValidationUpdate 2 marks the results as being edited.
    ''' </summary>
    Private Sub Button50_Click(sender As Object, e As EventArgs) Handles Button50.Click
        If PCurrent < 0 Then Exit Sub
        Try
            If RadioButton3.Checked Or RadioButton4.Checked Then
                MsgBox("This funciton is not permitted on closed projects.")
                Exit Sub
            End If
            If ValidationUpdate = 1 Then
                MsgBox("The validation results cannot be updated while editing the validation plan.  Please finish updating the validation plan first.")
                Exit Sub
            End If
            If UCase(Button50.Text) = "CANCEL EDIT" Then
                If sender Is Nothing OrElse MsgBoxResult.Yes = MsgBox("Do you really wish to cancel your edit and lose all changes?", MsgBoxStyle.YesNo, "Cancel Validation Results Edit") Then
                    Button51.Visible = True
                    ComboBox11.Visible = True
                    TextBox109.ReadOnly = True
                    TextBox110.Text = ""
                    TextBox109.Text = Project(PCurrent).ValidationResult
                    ValidationUpdate = 0
                    Button50.Text = "Edit Validation Results"
                End If
            Else
                If LimitedPermissions Then
                    MsgBox("This function is not permitted at your permissions level.")
                    Exit Sub
                End If
                TextBox109.ReadOnly = False
                Button51.Visible = False
                ComboBox11.Visible = False
                Button50.Text = "Cancel Edit"
                TextBox110.Text = "Enter the validation results above, measured against the validation plan, and save them when finished."
                ValidationUpdate = 2
                TextBox109.Focus()
            End If
        Catch ex As Exception
            MsgBox("Error -00805:  Error editing validation results." & CrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Save Results: stores the validation results being edited (Button50), as Button52 stores the plan.
    ''' </summary>
    Private Sub Button48_Click(sender As Object, e As EventArgs) Handles Button48.Click
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub
        If ValidationUpdate <> 2 Then Exit Sub
        If String.IsNullOrWhiteSpace(TextBox109.Text) Then MsgBox("The validation results cannot be empty.  Please enter the validation results before saving.") : Exit Sub
        If MsgBoxResult.Yes <> MsgBox("Are you finished entering the validation results and ready to save?", MsgBoxStyle.YesNo, "Save Validation Results") Then Exit Sub
        TextBox109.Text = CleanInput(TextBox109.Text)
        Dim LogString As String = UserName & " updated the validation results on " & NewNow & " as follows:" & CrLf & Trim(TextBox109.Text) & CrLf
        If Not SendProjectUpdate("UPDATE_VALIDATION", "RESULT", TextBox109.Text.Trim, LogString) Then Exit Sub
        Project(PCurrent).Log &= LogString
        Project(PCurrent).ValidationResult = TextBox109.Text
        Button50_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Mark Complete: dates the validation as completed, which Complete (Button9) requires.
    ''' </summary>
    Private Sub Button49_Click(sender As Object, e As EventArgs) Handles Button49.Click
        If PCurrent < 0 Then Exit Sub
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub
        If RadioButton3.Checked Or RadioButton4.Checked Then MsgBox("This funciton is not permitted on closed projects.") : Exit Sub
        If LimitedPermissions Then MsgBox("This function is not permitted at your permissions level.") : Exit Sub
        If ValidationUpdate <> 0 Then MsgBox("Please finish updating the validation plan or results first.") : Exit Sub
        If Not String.IsNullOrEmpty(Project(PCurrent).ValidationCompletionDate) Then MsgBox("Validation was completed on " & Project(PCurrent).ValidationCompletionDate & ".") : Exit Sub
        If String.IsNullOrWhiteSpace(Project(PCurrent).ValidationResult) Then MsgBox("Please enter and save the validation results before marking the validation complete.") : Exit Sub
        If MsgBoxResult.Yes <> MsgBox("Mark the validation of this project as completed?", MsgBoxStyle.YesNo, "Validation Complete") Then Exit Sub
        Dim Completed As String = DateToString(NewNow)
        Dim LogString As String = UserName & " marked the validation completed on " & NewNow & "." & CrLf
        If Not SendProjectUpdate("UPDATE_VALIDATION", "COMPLETE", Completed, LogString) Then Exit Sub
        Project(PCurrent).Log &= LogString
        Project(PCurrent).ValidationCompletionDate = Completed
    End Sub

    ''' <summary>
    ''' Cancels a project meeting being held or edited (Button21/Button33): the notes are dropped
    ''' and the scheduling controls come back.
    ''' </summary>
    Private Sub Button108_Click(sender As Object, e As EventArgs) Handles Button108.Click
        If sender IsNot Nothing AndAlso MsgBoxResult.No = MsgBox("Do you want to cancel this meeting and discard its notes?", MsgBoxStyle.YesNo, "Cancel Meeting") Then Exit Sub
        TextBox12.ReadOnly = True
        TextBox13.ReadOnly = True
        Button23.Enabled = False
        Button108.Enabled = False
        For Each C As Control In New Control() {TextBox9, DateTimePicker1, DateTimePicker2, DateTimePicker3, ComboBox7, Button22, Button61, TextBox11, ListBox3, Button21, Button33}
            C.Enabled = True
        Next
        SavedMeetingLog = ""
        EditMeeting = False
        Dim Index As Integer = ListBox3.SelectedIndex
        If Index >= 0 Then
            TextBox10.Text = Project(PCurrent).MeetingSubjects(Index)
            TextBox13.Text = Project(PCurrent).MeetingAttendees(Index)
            TextBox12.Text = Project(PCurrent).MeetingNotes(Index)
        Else
            TextBox10.Text = ""
            TextBox13.Text = ""
            TextBox12.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Basic meeting information of the current project: ListBox3 lists its meetings (item i =
    ''' meeting i, "(scheduled)" while it has no notes) and ListBox4 its team, to invite from.
    ''' </summary>
    Private Sub PBasicMInfo()
        ' A meeting being held or edited keeps its list position and notes.
        If Not EditMeeting Then
            ListBox3.Items.Clear()
            TextBox10.Text = ""
            TextBox12.Text = ""
            TextBox13.Text = ""
            With Project(PCurrent)
                For i As Integer = 0 To .MeetingTotal - 1
                    Dim Held As Boolean = .MeetingNotes IsNot Nothing AndAlso i < .MeetingNotes.Length AndAlso Not String.IsNullOrEmpty(.MeetingNotes(i))
                    ListBox3.Items.Add(StringSafe(.MeetingDates(i)) & "  " & StringSafe(.MeetingSubjects(i)) & If(Held, "", "  (scheduled)"))
                Next
            End With
        End If
        ListBox4.Items.Clear()
        For Each Member As String In CreateRecipients().Split(New String() {", "}, StringSplitOptions.RemoveEmptyEntries)
            ListBox4.Items.Add(Member)
        Next
    End Sub

    ''' <summary>
    ''' A click on a team member in ListBox4 adds him to the invitees (TextBox9, comma-separated as
    ''' SetMeeting reads them) unless he is there already.
    ''' </summary>
    Private Sub ListBox4_Click(sender As Object, e As EventArgs) Handles ListBox4.Click
        Dim Member As String = Stringize(ListBox4.SelectedItem)
        If Member = "" OrElse TextBox9.Text.Split(","c).Any(Function(N) N.Trim.ToUpper = Member) Then Exit Sub
        TextBox9.Text = If(TextBox9.Text.Trim = "", Member, TextBox9.Text.Trim.TrimEnd(","c) & ", " & Member)
    End Sub

    ''' <summary>
    ''' Keeps the plan view in step with the window: the Gantt panel lies over the plan table and
    ''' the window is not let narrower than the plan buttons need (InitialMinWidth).
    ''' </summary>
    Private Sub Form3_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        If Not StartupComplete OrElse WindowState = FormWindowState.Minimized Then Exit Sub
        If WindowState = FormWindowState.Normal AndAlso TabControl1.DisplayRectangle.Width < InitialMinWidth Then
            Width += InitialMinWidth - TabControl1.DisplayRectangle.Width
        End If
        DataGridView6.Height = Panel3.Height
        Panel4.Bounds = DataGridView6.Bounds
        GanttChart1.SetBounds(0, 0, Panel4.Width, Panel4.Height - HScrollBar1.Height)
        HScrollBar1.SetBounds(GanttChart1.Left, Panel4.Height - HScrollBar1.Height, GanttChart1.Width, HScrollBar1.Height)
    End Sub

    ''' <summary>
    ''' Workload of the current project's team in DataGridView2: per person the active projects
    ''' they hold a role on, by tier, and their open tasks in them.
    ''' </summary>
    Private Sub UpdateWorkload()
        Dim Headers() As String = {"Name", "Tier 1", "Tier 2", "Tier 3", "Open Tasks"}
        For c As Integer = DataGridView2.ColumnCount To Headers.Length - 1
            DataGridView2.Columns.Add("WL" & c, Headers(c))
        Next
        DataGridView2.AllowUserToAddRows = False
        DataGridView2.Rows.Clear()
        If PCurrent < 0 Or AProject Is Nothing Then Exit Sub
        For Each Member As String In CreateRecipients().Split(New String() {", "}, StringSplitOptions.RemoveEmptyEntries)
            Dim Tiers(3) As Integer, Tasks As Integer = 0
            For Each P As ProjectType In AProject
                If String.IsNullOrEmpty(P.Number) Then Continue For
                With P
                    If RoleHolders(P).Any(Function(A) UCase(Trim(StringSafe(A))) = Member) Then
                        ' Tiers 4 to 6 are requested tiers 1 to 3.
                        Dim Tier As Integer = If(.Tier > 3, .Tier - 3, .Tier)
                        If Tier >= 1 And Tier <= 3 Then Tiers(Tier) += 1
                    End If
                    For t As Integer = 0 To .TaskTotal - 1
                        If UCase(Trim((StringSafe(.TaskAssignedTo(t)) & Chr(3)).Split(Chr(3))(0))) = Member AndAlso String.IsNullOrEmpty(.TaskActualFinish(t)) Then Tasks += 1
                    Next
                End With
            Next
            DataGridView2.Rows.Add(Member, Tiers(1), Tiers(2), Tiers(3), Tasks)
        Next
    End Sub

    ''' <summary>
    ''' Lists the project's attachments in TreeView1. Attachments holds "/"-separated entries, each
    ''' "file" or "folder" & Chr(2) & "file" ("folder" & Chr(2) alone is an empty folder). Folder
    ''' nodes have image 0, files image 1; the files themselves all lie in Attachments\P<n>.
    ''' A Filter lists only the files whose name contains it.
    ''' </summary>
    Private Sub AddAttachments(ByVal PrjIndex As Integer, ByVal Filter As String)
        TreeView1.BeginUpdate()
        TreeView1.Nodes.Clear()
        For Each Entry As String In StringSafe(Project(PrjIndex).Attachments).Split("/"c)
            If String.IsNullOrWhiteSpace(Entry) Then Continue For
            Dim FileName As String = Entry.Substring(InStr(Entry, Chr(2)))
            If Not String.IsNullOrEmpty(Filter) AndAlso Not FileName.ToUpper.Contains(Filter.ToUpper) Then Continue For
            Dim Nodes As TreeNodeCollection = TreeView1.Nodes
            If Entry.Contains(Chr(2)) Then
                Dim FolderName As String = Entry.Split(Chr(2))(0)
                Dim Folder As TreeNode = Nothing
                For Each N As TreeNode In TreeView1.Nodes
                    If N.ImageIndex <> 1 AndAlso N.Text = FolderName Then Folder = N
                Next
                If Folder Is Nothing Then
                    Folder = TreeView1.Nodes.Add(FolderName)
                    Folder.ImageIndex = 0
                    Folder.SelectedImageIndex = 0
                End If
                Nodes = Folder.Nodes
            End If
            If FileName <> "" Then
                Dim Item As TreeNode = Nodes.Add(FileName)
                Item.ImageIndex = 1
                Item.SelectedImageIndex = 1
            End If
        Next
        TreeView1.EndUpdate()
    End Sub

    ''' <summary>
    ''' Writes the tree back into Project.Attachments and, when that changed, sends it to the
    ''' server (UPDATE_PARAM ATTACH) and logs it. Refresh lists the tree again from the result.
    ''' </summary>
    Private Sub RebuildAttachmentList(ByVal Refresh As Boolean)
        Dim Entries As New List(Of String)
        For Each N As TreeNode In TreeView1.Nodes
            If N.ImageIndex = 1 Then
                Entries.Add(N.Text)
            ElseIf N.Nodes.Count = 0 Then
                Entries.Add(N.Text & Chr(2))
            Else
                For Each F As TreeNode In N.Nodes
                    Entries.Add(N.Text & Chr(2) & F.Text)
                Next
            End If
        Next
        Dim NewList As String = String.Join("/", Entries)
        If NewList <> StringSafe(Project(PCurrent).Attachments) Then
            Dim LogText As String = UserName & " updated the attachment list on " & NewNow & "." & CrLf
            If Not SendProjectUpdate("UPDATE_PARAM", "ATTACH", NewList, LogText) Then Exit Sub
            Project(PCurrent).Attachments = NewList
            Project(PCurrent).Log &= LogText
        End If
        If Refresh Then AddAttachments(PCurrent, "")
    End Sub

    ''' <summary>
    ''' Selects the top-level attachment folder of that name (any case), if there is one.
    ''' </summary>
    Friend Sub FindFolder(ByVal FolderName As String)
        For Each N As TreeNode In TreeView1.Nodes
            If N.ImageIndex <> 1 AndAlso N.Text.ToUpper = FolderName.ToUpper Then
                TreeView1.SelectedNode = N
                N.Expand()
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Add Folder: a new top-level attachment folder. Called from Dialog7 (scope of work), it
    ''' makes the "Statement of Work" folder unless that exists already.
    ''' </summary>
    Friend Sub Button86_Click(sender As Object, e As EventArgs) Handles Button86.Click
        If PCurrent < 0 Then Exit Sub
        If Not IEditMode And Not Editing Then Exit Sub
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub
        Dim FolderName As String = "Statement of Work"
        If sender Is Button86 Then FolderName = InputBox("Name of the new attachment folder:", "Add Folder")
        FolderName = CleanInput(FolderName).Replace("/", "").Trim
        If FolderName = "" Then Exit Sub
        TreeView1.SelectedNode = Nothing
        FindFolder(FolderName)
        If TreeView1.SelectedNode IsNot Nothing Then
            If sender Is Button86 Then MsgBox("A folder named " & FolderName & " already exists.")
            Exit Sub
        End If
        Dim Folder As TreeNode = TreeView1.Nodes.Add(FolderName)
        Folder.ImageIndex = 0
        Folder.SelectedImageIndex = 0
        RebuildAttachmentList(False)
        TreeView1.SelectedNode = Folder
    End Sub

    ''' <summary>
    ''' Add File: uploads the chosen files to Attachments\P<n> (SUBMIT_ATTACHMENT by SSL or IP,
    ''' else a copy on the share) and lists them in the selected folder (or at the top level).
    ''' </summary>
    Friend Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        If PCurrent < 0 Then Exit Sub
        If Not IEditMode And Not Editing Then Exit Sub
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub
        Dim Folder As TreeNode = TreeView1.SelectedNode
        If Folder IsNot Nothing AndAlso Folder.ImageIndex = 1 Then Folder = Folder.Parent
        Dim Files() As String
        Using Pick As New OpenFileDialog With {.Multiselect = True, .Title = "Add Attachment" & If(Folder Is Nothing, "", " to " & Folder.Text)}
            If Pick.ShowDialog() <> DialogResult.OK Then Exit Sub
            Files = Pick.FileNames
        End Using
        Dim TargetDir As String = PMPath & "\Attachments\P" & Project(PCurrent).Number
        AddingAttachments = True
        For Each Source As String In Files
            Dim Name As String = Path.GetFileName(Source)
            Dim Listed() As TreeNode = AllNodes(TreeView1.Nodes).Where(Function(N) N.ImageIndex = 1 AndAlso N.Text.ToUpper = Name.ToUpper).ToArray
            If Listed.Length > 0 AndAlso MsgBoxResult.No = MsgBox("An attachment named " & Name & " already exists.  Do you want to replace it?", MsgBoxStyle.YesNo) Then Continue For
            Try
                If LoadBySSL Then
                    If Not SendFileByIPSSL(Source, TargetDir & "\" & Name, False) Then Throw New Exception("Transfer failed.")
                ElseIf Not LoadByIP OrElse Not SendFileByIP(Source, TargetDir & "\" & Name, False) Then
                    IO.Directory.CreateDirectory(TargetDir)
                    File.Copy(Source, TargetDir & "\" & Name, True)
                End If
            Catch ex As Exception
                MsgBox("Error -14456:  Unable to add attachment " & Name & "." & CrLf & ex.Message)
                Continue For
            End Try
            If Listed.Length = 0 Then
                Dim Item As TreeNode = If(Folder Is Nothing, TreeView1.Nodes, Folder.Nodes).Add(Name)
                Item.ImageIndex = 1
                Item.SelectedImageIndex = 1
            End If
        Next
        AddingAttachments = False
        RebuildAttachmentList(True)
    End Sub

    ''' <summary>
    ''' Form3_Load always removes the costing page (TabPage16, with the cost table DataGridView3 and
    ''' the transition plan DataGridView4), so of the costing calls (Form3.UpdateProject.vb) only this one has
    ''' work left: the pricing tab shows the project's prices. The others have no table to fill.
    ''' </summary>
    Private Sub DisplayCosting(ByVal PrjIndex As Integer, ByVal Editable As Boolean)
        If PrjIndex = PCurrent Then Button103_Click(Nothing, Nothing)
    End Sub

    Private Sub SetUpCosting()
        CostChanged = False
    End Sub

    Private Sub CalcCosts()
    End Sub

    Private Sub BuildTransitionTable(ByVal Refresh As Boolean)
    End Sub

    ''' <summary>
    ''' Fills the project list (DataGridView1: number, title, tier, flag "R" past its requested
    ''' date and/or "M" mine) from the list the radio buttons choose, which becomes Project. Shown
    ''' are the projects of the ticked tiers that the user may see (Restricted families, outside
    ''' groups), that pass the Form8 filter (unless OverrideFilters) and, during a multi-project
    ''' meeting, are on the meeting list. Active projects of one type can follow its priority list.
    ''' Mode: 1 tiers or filter changed (the list keeps its scroll position), 2 another list,
    ''' 3 first load (Active when no list is chosen yet).
    ''' </summary>
    Private Sub UpdateTree(ByVal Mode As Integer)
        If Mode = 3 AndAlso GetUpdateType() = "" Then RadioButton1.Checked = True
        Dim Status As String = GetUpdateType()
        Select Case Status
            Case "ACTIVE" : Project = AProject
            Case "PENDING" : Project = PProject
            Case "REJECTED" : Project = RProject
            Case "COMPLETED" : Project = FProject
            Case "HOLD" : Project = HProject
        End Select
        Dim TopRow As Integer = If(Mode = 1, Math.Max(0, DataGridView1.FirstDisplayedScrollingRowIndex), 0)
        DataGridView1.Rows.Clear()
        If Project Is Nothing OrElse Status = "" Then Exit Sub
        Dim Closed As Boolean = Status = "REJECTED" Or Status = "COMPLETED"
        ' The meeting list holds the numbers left out, "\12\305\" per line (Active, Pending, Hold, an
        ' unedited line empty); a number is one project's, so the lines need not be told apart.
        Dim MeetingLeftOut As String = ""
        If InMeeting AndAlso Not ShowHiddenProjectsInMeeting Then MeetingLeftOut = StringSafe(MeetingFilterList)
        Dim Passes = Function(P As ProjectType) As Boolean
                         With P
                             If Filter.ByTitle AndAlso InStr("\" & UCase(.Title), UCase(Filter.Title)) = 0 Then Return False
                             If Filter.ByDescription AndAlso InStr("\" & UCase(.Description), UCase(Filter.Description)) = 0 Then Return False
                             If Filter.ByAssigned AndAlso InStr(UCase("\\" & String.Join("\", {.AssignedEngineer, .AssignedMarketing, .AssignedOther2, .AssignedOther3, .AssignedOther4, .AssignedOther, .AssignedProduction, .AssignedPurchasing, .AssignedSales}) & "\"), "\" & UCase(Filter.Assigned) & "\") = 0 Then Return False
                             If Filter.ByLocation AndAlso Not String.IsNullOrEmpty(.DevLocation) AndAlso UCase(.DevLocation) <> UCase(Filter.Location) Then Return False
                             If Filter.ByProjectType AndAlso Not String.IsNullOrEmpty(.ProductFamily) AndAlso Not UCase(Filter.ProjectType).Contains(UCase(.ProductFamily)) Then Return False
                             If Filter.ByProgramType AndAlso Not String.IsNullOrEmpty(.ProgramType) AndAlso Not UCase(Filter.ProgramType).Contains(UCase(.ProgramType)) Then Return False
                             If Filter.ByInitiative AndAlso Not String.IsNullOrEmpty(.Initiative) AndAlso Not UCase(Filter.Initiative).Contains(UCase(.Initiative)) Then Return False
                             If Filter.ByApprovedDate Then
                                 Dim DefDate As String = .ApprovedToProceedDate
                                 If Not StringSafe(Filter.ApprovedMoved).StartsWith("A") Then DefDate = Choose(InStr("APHRC", Status.Substring(0, 1)), .ApprovedToProceedDate, .EnteredDate, .HoldDate, .RejectedDate, .Finish)
                                 DefDate = Trim(StringSafe(DefDate))
                                 If DefDate = "" OrElse CCDate(DefDate).Subtract(CCDate(Filter.ByApprovedDateStart)).Days < 0 OrElse CCDate(DefDate).Subtract(CCDate(Filter.ByApprovedDateEnd)).Days > 0 Then Return False
                             End If
                             If Filter.ByOverdueItem Then
                                 Dim Milestone As String = If(String.IsNullOrEmpty(.Finish), .RequestedDate, .Finish)
                                 Select Case UCase(Filter.OverdueItem)
                                     Case "SAMPLES" : Milestone = If(.SampleNeeded And String.IsNullOrEmpty(.SampleActualDate), .SampleDate, "")
                                     Case "PROTOTYPES" : Milestone = If(.PrototypeNeeded And String.IsNullOrEmpty(.PrototypeActualDate), .PrototypeDate, "")
                                     Case "MARKETING" : Milestone = If(CCBool(.MarketingRequired) And String.IsNullOrEmpty(.MarketingActualDate), .MarketingDate, "")
                                     Case "CUSTOMER FEEDBACK" : Milestone = If(.FeedbackNeeded And String.IsNullOrEmpty(.FeedbackActualDate), .FeedbackDate, "")
                                     Case "ENGINEERING" : Milestone = If(String.IsNullOrEmpty(.EngineeringFinish), .RequestedDate, .EngineeringFinish)
                                 End Select
                                 If String.IsNullOrEmpty(Milestone) OrElse NewNow.Subtract(CCDate(Milestone)).Days <= 0 Then Return False
                             End If
                             If Filter.ByActiveDepartment Then
                                 ' Departments the project waits on: E engineering, P purchasing (samples), S sales (feedback), R production (prototypes).
                                 Dim Dept As String = ""
                                 For Each M In {({.SampleNeeded, .SamplesRequestedDate, .SampleActualDate, .SampleDelieveredDate, "P"}), ({.FeedbackNeeded, .FeedbackRequestedDate, .FeedbackActualDate, .FeedbackDeliveredDate, "S"}), ({.PrototypeNeeded, .PrototypesRequestedDate, .PrototypeActualDate, .PrototypeDeliveredDate, "R"})}
                                     If Not CBool(M(0)) OrElse Not String.IsNullOrEmpty(M(2)) Then Continue For
                                     Dept &= If(String.IsNullOrEmpty(M(1)) OrElse Not String.IsNullOrEmpty(M(3)), "E", CStr(M(4)))
                                 Next
                                 Select Case UCase(Filter.ActiveDepartment)
                                     Case "WAITING TO CLOSE" : If Dept <> "" Then Return False
                                     Case "ENGINEERING" : If Not Dept.Contains("E") Then Return False
                                     Case "PURCHASING" : If Not Dept.Contains("P") Then Return False
                                     Case "SALES" : If Not Dept.Contains("S") Then Return False
                                     Case "PRODUCTION" : If Not Dept.Contains("R") And Not .ReplacesNeeded Then Return False
                                 End Select
                             End If
                         End With
                         Return True
                     End Function
        Dim Shown As New List(Of Integer)
        For X As Integer = 0 To Project.Length - 1
            Dim P As ProjectType = Project(X)
            If String.IsNullOrEmpty(P.Number) Then Continue For
            Dim Tier As Integer = If(P.Tier > 3, P.Tier - 3, P.Tier)
            If Not OverrideFilters AndAlso Not ({CheckBox1.Checked, CheckBox2.Checked, CheckBox3.Checked}.ElementAtOrDefault(Tier - 1)) Then Continue For
            If Not String.IsNullOrEmpty(P.ProductFamily) AndAlso InStr(StringSafe(Restricted), "\" & P.ProductFamily & "\") > 0 Then Continue For
            If Not String.IsNullOrEmpty(IsOutside) AndAlso Not IsOutside.Split("\"c).Any(Function(G) G <> "" AndAlso StringSafe(P.AccessGroup).Contains("\" & G & "\")) Then Continue For
            If MeetingLeftOut.Contains("\" & P.Number & "\") Then Continue For
            If Not OverrideFilters AndAlso Not Passes(P) Then Continue For
            Shown.Add(X)
        Next
        ' "Sort Active projects by priority (only when ONE project type is selected)" (Form8).
        If Status = "ACTIVE" AndAlso Filter.ByPriority AndAlso Filter.ByProjectType AndAlso Not OverrideFilters AndAlso StringSafe(Filter.ProjectType).Trim("/"c) <> "" AndAlso Not Filter.ProjectType.Trim("/"c).Contains("/") Then
            PriorityList = ""
            GetPriorityList(Filter.ProjectType.Trim("/"c))
            Dim Order As List(Of String) = StringSafe(PriorityList).Split("/"c).ToList
            Shown = Shown.OrderBy(Function(X) If(Order.Contains(Project(X).Number), Order.IndexOf(Project(X).Number), Integer.MaxValue)).ToList
        End If
        For Each X As Integer In Shown
            Dim Flag As String = ""
            If Not Closed AndAlso Not String.IsNullOrEmpty(Project(X).RequestedDate) AndAlso NewNow.Subtract(CCDate(Project(X).RequestedDate)).Days > 0 Then Flag = "R"
            If InProject(X, UserName) Then Flag &= "M"
            DataGridView1.Rows.Add(Project(X).Number, Project(X).Title, If(Project(X).Tier > 3, Project(X).Tier - 3, Project(X).Tier), Flag)
        Next
        Select Case Status
            Case "ACTIVE" : TotalA = Shown.Count
            Case "PENDING" : TotalP = Shown.Count
            Case "HOLD" : TotalH = Shown.Count
        End Select
        HighlightRows()
        If TopRow > 0 AndAlso TopRow < DataGridView1.Rows.Count Then DataGridView1.FirstDisplayedScrollingRowIndex = TopRow
    End Sub

    ''' <summary>Every node of the tree, each level before its children (Nodes.Find does not take an empty key).</summary>
    Private Function AllNodes(Nodes As TreeNodeCollection) As TreeNode()
        Return Nodes.Cast(Of TreeNode).Concat(Nodes.Cast(Of TreeNode).SelectMany(Function(N) AllNodes(N.Nodes))).ToArray
    End Function

    ''' <summary>
    ''' Shows the project plan. FillTable rebuilds DataGridView6: grid row i is Timeline(i) (rows
    ''' that are not plan rows, and completed ones under "Hide Completed Items", stay hidden so the
    ''' index holds), then with "Show Other Tasks" the tasks no plan row points to, then the
    ''' ">End" row with the requested completion date. FillGantt draws the phases (and with
    ''' "Show Tasks" the tasks) as bars in GanttChart1. A planned resource is shown in parentheses, an
    ''' assigned task's (a row linked to a task, or another task) without.
    ''' </summary>
    Private Sub SetupTimeline(ByVal FillTable As Boolean, ByVal FillGantt As Boolean)
        If PCurrent < 0 Then Exit Sub
        Dim Lines() As String = If(Project(PCurrent).Timeline, New String() {})
        Dim Rows As New List(Of String())
        For Each Line As String In Lines
            Rows.Add((StringSafe(Line) & New String(Chr(2), 11)).Split(Chr(2)))
        Next
        Dim Shows = Function(i As Integer) StringSafe(Lines(i)).Contains(Chr(2)) AndAlso Not (CheckBox12.Checked AndAlso Rows(i)(10) = "Complete")
        If FillTable Then
            DataGridView6.Rows.Clear()
            Dim Phase As String = "", Hidden As New List(Of Integer), Linked As New List(Of String)
            For i As Integer = 0 To Rows.Count - 1
                Dim f() As String = Rows(i)
                If f(2) = "Phase" Then Phase = f(1)
                Dim TaskNo As String = ""
                If f(0).StartsWith(">") Then
                    TaskNo = ">" & (CCInt(f(0).Substring(1)) + 1)
                    Linked.Add(f(0))
                End If
                DataGridView6.Rows.Add(f(0), If(f(2) = "Phase", f(1), Phase), If(f(2) = "Phase", "", f(1)), f(2), f(3), f(4), f(5), If(f(6) = "" OrElse f(0).StartsWith(">"), f(6), "(" & f(6) & ")"), TaskNo, f(7), f(8), f(9), f(10))
                If Not f(0).StartsWith(">") AndAlso f(0) <> "" Then DataGridView6.Rows(i).Cells(0).Style.BackColor = GetColorByName(f(0))
                If Not Shows(i) Then Hidden.Add(i)
            Next
            If CheckBox13.Checked Then
                With Project(PCurrent)
                    For t As Integer = 0 To .TaskTotal - 1
                        If Linked.Contains(">" & t) OrElse StringSafe(.TaskNote(t)).Contains(Chr(8)) Then Continue For
                        Dim Owner As String = (StringSafe(.TaskAssignedTo(t)) & Chr(3)).Split(Chr(3))(0)
                        DataGridView6.Rows.Add("", "Other", StringSafe(.TaskDescription(t)).Split(ChrW(10))(0).Trim, "Task", .TaskAssignedOn(t), .TaskRequestFinish(t),
                            If(.TaskHours Is Nothing OrElse t >= .TaskHours.Length, "", .TaskHours(t).ToString), Owner, ">" & (t + 1), "", "", "",
                            If(String.IsNullOrEmpty(.TaskActualFinish(t)), "", "Complete"))
                    Next
                End With
            End If
            DataGridView6.Rows.Add(">End", "End of Project", "", "Milestone", Project(PCurrent).RequestedDate, Project(PCurrent).RequestedDate, "", "", "", "", "", "", "")
            ' The current row cannot be hidden.
            DataGridView6.CurrentCell = Nothing
            For Each i As Integer In Hidden
                DataGridView6.Rows(i).Visible = False
            Next
            LockDataGridView6Columns()
        End If
        If FillGantt Then
            ' A bar's RowText is "Type:  (row ID)  text"; the milestones after it (up to the next
            ' phase) are its stars 1 to 5 (FindApplicableMilestone / FindMilestone count them so).
            GanttChart1.RemoveBars()
            Dim First As Date = CCDate(Project(PCurrent).RequestedDate), Last As Date = First, Index As Integer = 0
            For i As Integer = 0 To Rows.Count - 1
                Dim f() As String = Rows(i)
                If Not Shows(i) OrElse Not (f(2) = "Phase" OrElse (f(2) = "Task" AndAlso CheckBox11.Checked)) Then Continue For
                Dim FromTime As Date = CCDate(f(3)), ToTime As Date = CCDate(f(4))
                If ToTime < FromTime Then ToTime = FromTime
                Dim Stars As New List(Of String())
                For j As Integer = i + 1 To Rows.Count - 1
                    If Rows(j)(2) = "Phase" OrElse Stars.Count = 5 Then Exit For
                    If Rows(j)(2) = "Milestone" Then Stars.Add(Rows(j))
                Next
                Dim StarTime(4) As Date, StarColor(4) As Color
                For k As Integer = 0 To Stars.Count - 1
                    StarTime(k) = CCDate(Stars(k)(3))
                    StarColor(k) = GetColorByName(Stars(k)(0))
                Next
                Dim Bar As New GanttChart.BarInformation(f(2) & ":  (" & f(8) & ")  " & f(1), FromTime, ToTime,
                    If(f(0).StartsWith(">") OrElse f(0) = "", Color.SteelBlue, GetColorByName(f(0))), Color.Khaki, Index, f(7),
                    StarTime(0), StarTime(1), StarTime(2), StarTime(3), StarTime(4), StarColor(0), StarColor(1), StarColor(2), StarColor(3), StarColor(4))
                GanttChart1.AddChartBar(Bar.RowText, Bar, Bar.FromTime, Bar.ToTime, Bar.Color, Bar.HoverColor, Bar.Index, Bar.Dependency, Bar.Star1Time, Bar.Star2Time,
                    Bar.Star3Time, Bar.Star4Time, Bar.Star5Time, Bar.Star1Color, Bar.Star2Color, Bar.Star3Color, Bar.Star4Color, Bar.Star5Color)
                If FromTime < First Then First = FromTime
                For Each T As Date In {ToTime, StarTime.Max}
                    If T > Last Then Last = T
                Next
                Index += 1
            Next
            GanttChart1.FromDate = New Date(First.Year, First.Month, 1)
            GanttChart1.ToDate = New Date(Last.Year, Last.Month, 1).AddMonths(1)
        End If
    End Sub

    ''' <summary>
    ''' After the plan changed (Form17, paste, delete, in-place edit): shows it again and goes back
    ''' to the row and scroll position kept in EditCurrentIndex and EditTopRow.
    ''' </summary>
    Friend Sub EditTimelineCleanup()
        Button32.Visible = False
        EditTimeline = False
        SetupTimeline(True, True)
        Try
            If EditCurrentIndex >= 0 AndAlso EditCurrentIndex < DataGridView6.Rows.Count AndAlso DataGridView6.Rows(EditCurrentIndex).Visible Then
                DataGridView6.ClearSelection()
                DataGridView6.Rows(EditCurrentIndex).Selected = True
            End If
            If EditTopRow >= 0 AndAlso EditTopRow < DataGridView6.Rows.Count AndAlso DataGridView6.Rows(EditTopRow).Visible Then DataGridView6.FirstDisplayedScrollingRowIndex = EditTopRow
        Catch ex As Exception
        End Try
        SetTimelineButtons(True)
    End Sub

    ''' <summary>
    ''' Enables or disables the plan tab's buttons and options (not its two Cancel buttons).
    ''' </summary>
    Private Sub SetTimelineButtons(ByVal Enable As Boolean)
        For Each C As Control In New Control() {Button78, Button79, Button80, Button81, Button82, Button83, Button110, Button111, Button112, Button113,
                Button114, Button115, CheckBox11, CheckBox12, CheckBox13, ComboBox23}
            C.Enabled = Enable
        Next
    End Sub

    ''' <summary>
    ''' Keeps DataGridView6 unsorted (row i must stay Timeline(i)) and read-only, except the Phase
    ''' and Item text for admins editing an open project.
    ''' </summary>
    Private Sub LockDataGridView6Columns()
        Dim CanEdit As Boolean = (IEditMode Or Editing) And (IsAdmin Or IsReserveAdmin) And Not (RadioButton3.Checked Or RadioButton4.Checked)
        DataGridView6.ReadOnly = Not CanEdit
        For Each Column As DataGridViewColumn In DataGridView6.Columns
            Column.SortMode = DataGridViewColumnSortMode.NotSortable
            Column.ReadOnly = Not CanEdit OrElse (Column.Index <> 1 AndAlso Column.Index <> 2)
        Next
    End Sub

    ''' <summary>
    ''' Starts editing a plan row's text in place (column 1 of a phase, column 2 of another plan
    ''' row); any other cell is refused. While the edit runs, double-clicks and further edits are
    ''' off (Timer15 turns them on again), Button32 cancels it and Timer14 saves it when it ends.
    ''' </summary>
    Private Sub DataGridView6_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)
        Dim Row As DataGridViewRow = DataGridView6.Rows(e.RowIndex)
        Dim IsPlanRow As Boolean = Project(PCurrent).Timeline IsNot Nothing AndAlso e.RowIndex < Project(PCurrent).Timeline.Length AndAlso Stringize(Row.Cells(10).Value) <> ""
        If Not IsPlanRow OrElse e.ColumnIndex <> If(Stringize(Row.Cells(3).Value) = "Phase", 1, 2) OrElse InTimeLineEditText OrElse InTimelineEdit OrElse DoNotSave Then
            e.Cancel = True
            Exit Sub
        End If
        RemoveHandler DataGridView6.CellBeginEdit, AddressOf DataGridView6_CellBeginEdit
        RemoveHandler DataGridView6.CellDoubleClick, AddressOf DataGridView6_CellDoubleClick
        InTimeLineEditText = True
        EditTimeline = True
        EditCurrentIndex = e.RowIndex
        EditTopRow = DataGridView6.FirstDisplayedScrollingRowIndex
        SetTimelineButtons(False)
        Button32.Visible = True
        Timer14.Enabled = True
    End Sub

    ''' <summary>
    ''' Cancels the in-place edit of a plan row's text: the cell is left unchanged and the grid is
    ''' restored (Timer15).
    ''' </summary>
    Private Sub Button32_Click(sender As Object, e As EventArgs) Handles Button32.Click
        Timer14.Enabled = False
        DataGridView6.CancelEdit()
        DataGridView6.EndEdit()
        Button32.Visible = False
        Timer15.Enabled = True
    End Sub

    ''' <summary>
    ''' Cancels the plan edits in progress: an in-place edit, rows marked for cut and paste, and
    ''' shows the plan as stored.
    ''' </summary>
    Private Sub Button77_Click(sender As Object, e As EventArgs) Handles Button77.Click
        If PCurrent < 0 Then Exit Sub
        If sender IsNot Nothing AndAlso MsgBoxResult.No = MsgBox("Do you want to cancel the plan edits in progress?", MsgBoxStyle.YesNo) Then Exit Sub
        If InTimeLineEditText Then
            Button32_Click(Nothing, Nothing)
        Else
            EditCurrentIndex = If(DataGridView6.SelectedRows.Count > 0, DataGridView6.SelectedRows(0).Index, -1)
            EditTopRow = DataGridView6.FirstDisplayedScrollingRowIndex
            EditTimelineCleanup()
        End If
        CopyTLData = Nothing
    End Sub

    ''' <summary>
    ''' In the Gantt view, Zoom In; in the table, and from Form17 (Timer13, sender Nothing) in either view,
    ''' Delete: removes the selected plan rows (not tasks or the ">End" row) after a confirmation (UPDATE_TIMELINE DELETE).
    ''' </summary>
    Private Sub Button80_Click(sender As Object, e As EventArgs) Handles Button80.Click
        If PCurrent < 0 Then Exit Sub
        If Panel4.Visible AndAlso sender IsNot Nothing Then
            GanttChart1.Width = CInt(GanttChart1.Width * 1.1)
            HScrollBar1_Scroll(Nothing, Nothing)
            Exit Sub
        End If
        If InTimeLineEditText Then Exit Sub
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub
        If Not IEditMode And Not Editing Then Exit Sub
        If Not IsAdmin And Not IsReserveAdmin Then MsgBox("Only an administrator can delete rows from the project plan.") : Exit Sub
        Dim Ids As String = "/", Count As Integer = 0
        For Each Row As DataGridViewRow In DataGridView6.SelectedRows
            Dim RowID As String = Stringize(Row.Cells(10).Value)
            If RowID <> "" AndAlso Row.Index < Project(PCurrent).Timeline.Length Then Ids &= RowID & "/" : Count += 1
        Next
        If Count = 0 Then MsgBox("Please select the plan rows to delete.  Tasks and the end of project marker cannot be deleted here.") : Exit Sub
        If MsgBoxResult.No = MsgBox("Are you sure you want to delete " & Count & " row(s) from the project plan?  This cannot be undone.", MsgBoxStyle.YesNo) Then Exit Sub
        Dim LogEntry As String = UserName & " deleted timeline rows " & Ids.Trim("/"c).Replace("/", ", ") & " on " & NewNow & "." & CrLf
        EditCurrentIndex = DataGridView6.SelectedRows(DataGridView6.SelectedRows.Count - 1).Index
        EditTopRow = DataGridView6.FirstDisplayedScrollingRowIndex
        If IEditMode Then
            Dim Response As String
            Try
                Response = GetDataGeneral("UPDATE_TIMELINE " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & "DELETE" & Chr(3) & Ids & Chr(3) & LogEntry.Replace(vbCr, "").Replace(vbLf, Chr(4)), 30)
            Catch ex As Exception
                Response = ex.Message
            End Try
            If Not Response.StartsWith("OK") Then MsgBox("Error -00003:  Unable to delete timeline rows" & CrLf & Response) : Exit Sub
            Project(PCurrent).Timeline = Response.Substring(2).Replace(Chr(4), CrLf).Split(Chr(3))
        Else
            Project(PCurrent).Timeline = Project(PCurrent).Timeline.Where(Function(L) Not StringSafe(L).Contains(Chr(2)) OrElse Not Ids.Contains("/" & L.Split(Chr(2))(8) & "/")).ToArray
        End If
        Project(PCurrent).Log &= LogEntry
        PassTaskManagementDetails = "AAAAA"
        EditTimelineCleanup()
    End Sub

End Class
