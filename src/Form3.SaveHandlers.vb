Imports System.Globalization

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

#Region "Timers and window"
    ''' <summary>
    ''' Loads the project selected in DataGridView1 once the selection has settled (Timer6), and the
    ''' first project after Form3_Load has selected row 0 (Timer8). Listbox1_Update re-arms Timer6
    ''' itself while updates are blocked.
    ''' </summary>
    Private Sub Timer6_8_Tick(sender As Object, e As EventArgs) Handles Timer6.Tick, Timer8.Tick
        DirectCast(sender, Timer).Enabled = False
        Listbox1_Update()
    End Sub

    ''' <summary>
    ''' Started when UpdateProject has shown a project: fetches its prototype order and work-order
    ''' report. The plain text goes to RichTextBox2, the tagged text under "Prototype Status Report"
    ''' at the end of the summary (written only with CheckBox14).
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        Timer3.Enabled = False
        If PCurrent < 0 Then Exit Sub
        UpdateProtoReport()
        RichTextBox2.Text = If(String.IsNullOrEmpty(ProtoReportOutput2), ProtoReportOutput, ProtoReportOutput2)
        If CheckBox14.Checked Then
            Dim Start As Integer = RichTextBox1.TextLength
            RichTextBox1.AppendText(ProtoReportOutput)
            RichTextBox1.Select(Start, RichTextBox1.TextLength - Start)
            RichTextBox1.SelectionFont = myFontDefault
            FixText2("H1", RichTextBox1)
            FixText2("BB", RichTextBox1)
            RichTextBox1.Select(0, 0)
            RichTextBox1.ScrollToCaret()
        End If
    End Sub

    ''' <summary>
    ''' While any edit waits to be saved or cancelled, Label218 ("Save or Cancel ...") covers the
    ''' project list so no other project can be selected; a double-click on it cancels all edits.
    ''' </summary>
    Private Sub Timer11_Tick(sender As Object, e As EventArgs) Handles Timer11.Tick
        Dim Pending As Boolean = PCurrent >= 0 AndAlso DataGridView1.Visible AndAlso SomethingChanged()
        If Pending AndAlso Label218.Bounds <> DataGridView1.Bounds Then Label218.Bounds = DataGridView1.Bounds
        If Label218.Visible <> Pending Then
            Label218.Visible = Pending
            If Pending Then Label218.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' A meeting must be ended first, and pending edits are discarded only when confirmed. The
    ''' window position is remembered, and Form3 can be opened again (InEditForm).
    ''' </summary>
    Private Sub Form3_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not ForceEditFormClosed AndAlso e.CloseReason = CloseReason.UserClosing Then
            If InMeeting Then
                MsgBox("Please end the meeting before closing this window.")
                e.Cancel = True
                Exit Sub
            End If
            If SomethingChanged() AndAlso MsgBoxResult.No = MsgBox("Do you want to close this window and discard all in-process edits?", MsgBoxStyle.YesNo) Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        CloseOK = True
        If WindowState = FormWindowState.Normal Then SaveScreenPosition()
        InEditForm = False
    End Sub
#End Region


#Region "Journals, memos and project type"
    ''' <summary>
    ''' Sends one change of the current project: Command, the number, the list, Item, Value and the
    ''' log, Chr(3)-separated, line breaks as Chr(4) (e.g. UPDATE_PARAM FIELDS with pairs "Field" Chr(2)
    ''' "value" joined by Chr(2)). Outside IEditMode nothing is sent. Returns False (after telling the
    ''' user) when the server refused.
    ''' </summary>
    Private Function SendProjectUpdate(ByVal Command As String, ByVal Item As String, ByVal Value As String, ByVal LogString As String) As Boolean
        If Not IEditMode Then Return True
        Dim REt As String
        Try
            REt = GetDataGeneral(Command & " " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & Item & Chr(3) & (Value & Chr(3) & LogString).Replace(Chr(13), "").Replace(Chr(10), Chr(4)), 30)
        Catch ex As Exception
            REt = ex.Message
        End Try
        If REt.StartsWith("OK") Then Return True
        MsgBox("Error -S44436:  Unable to update the project." & CrLf & REt)
        Return False
    End Function

    ''' <summary>
    ''' Saves one journal or memo box (the affected parts save both TextBox4 and TextBox124). The
    ''' saved text becomes the new snapshot that cancelling returns to.
    ''' </summary>
    Private Sub Button88_94_Click(sender As Object, e As EventArgs) Handles Button88.Click, Button89.Click, Button90.Click, Button91.Click, Button92.Click, Button93.Click, Button94.Click, Button106.Click, Button116.Click, Button118.Click, Button120.Click
        If PCurrent < 0 Then Exit Sub
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub
        Dim Saves() As Button = {Button88, Button89, Button90, Button91, Button92, Button93, Button94, Button106, Button116, Button118, Button120}
        Dim Cancels() As Button = {Button95, Button96, Button97, Button98, Button99, Button100, Button101, Button107, Button117, Button119, Button121}
        Dim Boxes() As TextBox = {TextBox7, TextBox14, TextBox15, TextBox16, TextBox17, TextBox18, TextBox111, TextBox4, TextBox129, TextBox130, TextBox131}
        Dim Fields() As String = {"EngineeringJournal", "PurchasingJournal", "ProductionJournal", "MarketingJournal", "SalesJournal", "AdministrativeJournal",
            "QualityJournal", "AffectedParts", "ProductJournal", "ScopeMemo", "ProductManagementMemo"}
        Dim Titles() As String = {"engineering journal", "purchasing journal", "production journal", "marketing journal", "sales journal", "administrative journal",
            "quality journal", "affected parts", "product journal", "scope memo", "product management memo"}
        Dim i As Integer = Array.IndexOf(Saves, sender)
        Dim NewText As String = CleanInput(Boxes(i).Text)
        Dim HoldParts As String = CleanInput(TextBox124.Text)
        Dim Pairs As String = Fields(i) & Chr(2) & NewText
        If i = 7 Then Pairs &= Chr(2) & "EngHoldParts" & Chr(2) & HoldParts
        Dim LogString As String = UserName & " updated the " & Titles(i) & " on " & NewNow & "." & CrLf
        If Not SendProjectUpdate("UPDATE_PARAM", "FIELDS", Pairs, LogString) Then Exit Sub
        Select Case i
            Case 0 : Project(PCurrent).EngineeringJournal = NewText : JournalEngOld = NewText : JournalEngChanged = False
            Case 1 : Project(PCurrent).PurchasingJournal = NewText : JournalPurchOld = NewText : JournalPurchChanged = False
            Case 2 : Project(PCurrent).ProductionJournal = NewText : JournalProdOld = NewText : JournalProdChanged = False
            Case 3 : Project(PCurrent).MarketingJournal = NewText : JournalMktgOld = NewText : JournalMktgChanged = False
            Case 4 : Project(PCurrent).SalesJournal = NewText : JournalSalesOld = NewText : JournalSalesChanged = False
            Case 5 : Project(PCurrent).AdministrativeJournal = NewText : JournalAdminOld = NewText : JournalAdminChanged = False
            Case 6 : Project(PCurrent).QualityJournal = NewText : JournalQualityOld = NewText : JournalQualityChanged = False
            Case 7
                Project(PCurrent).AffectedParts = NewText : JournalAffectedOld = NewText : JournalAffectedChanged = False
                Project(PCurrent).EngHoldParts = HoldParts : OldProject.EngHoldParts = HoldParts
            Case 8 : Project(PCurrent).ProductJournal = NewText : JournalProductOld = NewText : JournalProductChanged = False
            Case 9 : Project(PCurrent).ScopeMemo = NewText : MemoScopeOld = NewText : MemoScopeChanged = False
            Case 10 : Project(PCurrent).ProductManagementMemo = NewText : MemoProductManagementOld = NewText : MemoProductManagementChanged = False
        End Select
        Project(PCurrent).Log &= LogString
        Saves(i).Enabled = False
        Cancels(i).Enabled = False
    End Sub

    ''' <summary>
    ''' Saves the project type, program type, initiative and priority (GroupBox7). The history lines
    ''' UpdateProjectDefinitionDetails writes to the log are also the server's log text.
    ''' </summary>
    Private Sub Button104_Click(sender As Object, e As EventArgs) Handles Button104.Click
        If PCurrent < 0 Then Exit Sub
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub
        Dim Before As ProjectType = Project(PCurrent)
        Dim LogString As String = UpdateProjectDefinitionDetails()
        If String.IsNullOrEmpty(LogString) Then MsgBox("Nothing has been changed, so nothing can be updated.") : Exit Sub
        Dim P As ProjectType = Project(PCurrent)
        Dim Pairs As String = "ProductFamily" & Chr(2) & P.ProductFamily & Chr(2) & "ProgramType" & Chr(2) & P.ProgramType & Chr(2) &
            "Initiative" & Chr(2) & P.Initiative & Chr(2) & "Priority" & Chr(2) & P.Priority
        ' UpdateProjectDefinitionDetails has already changed the project; a refused save undoes that.
        If Not SendProjectUpdate("UPDATE_PARAM", "FIELDS", Pairs, LogString) Then Project(PCurrent) = Before
    End Sub

    Private Sub Button105_Click(sender As Object, e As EventArgs) Handles Button105.Click
        If PCurrent < 0 Then Exit Sub
        For Each Box As ComboBox In {ComboBox26, ComboBox27, ComboBox28, ComboBox39}
            Box.SelectedIndex = -1
        Next
        ComboBox26.Text = Project(PCurrent).ProductFamily
        ComboBox27.Text = Project(PCurrent).ProgramType
        ComboBox28.Text = Project(PCurrent).Initiative
        ComboBox39.Text = Project(PCurrent).Priority
    End Sub
#End Region


#Region "Pricing"
    ''' <summary>
    ''' The pricing boxes and the project fields they show: per product (1 to 9) its ID, cost,
    ''' price (MSRP) and family, then the formula, the rationale and the total prototype cost (the
    ''' mapping UpdatePricingLog compares).
    ''' </summary>
    Private Function PricingBoxes() As KeyValuePair(Of TextBox, String)()
        Dim Boxes() As TextBox = {TextBox82, TextBox78, TextBox79, TextBox113, TextBox83, TextBox84, TextBox85, TextBox114, TextBox86, TextBox87, TextBox88, TextBox115,
            TextBox89, TextBox90, TextBox91, TextBox116, TextBox92, TextBox93, TextBox94, TextBox117, TextBox95, TextBox96, TextBox97, TextBox118,
            TextBox98, TextBox99, TextBox100, TextBox119, TextBox101, TextBox102, TextBox103, TextBox120, TextBox104, TextBox105, TextBox106, TextBox121,
            TextBox80, TextBox81, TextBox107}
        Dim Fields As New List(Of String)
        For n As Integer = 1 To 9
            For Each Name As String In {"PricingProduct", "ProductCost", "ProductPrice", "PricingProductFamily"}
                Fields.Add(Name & If(n = 1, "", n.ToString))
            Next
        Next
        Fields.AddRange({"PricingFormula", "PricingReasoning", "TotalProtoCost"})
        Return Boxes.Select(Function(B, k) New KeyValuePair(Of TextBox, String)(B, Fields(k))).ToArray
    End Function

    ''' <summary>
    ''' Saves the pricing boxes. UpdatePricingLog copies the changed values into the project and
    ''' returns the full change log for the project log; what the user added to the pricing
    ''' rationale (ExtractChangedText) is posted as a pricing entry in the product journal.
    ''' </summary>
    Private Sub Button102_Click(sender As Object, e As EventArgs) Handles Button102.Click
        If PCurrent < 0 Then Exit Sub
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub
        Dim Before As ProjectType = Project(PCurrent)
        Dim Changes As String = UpdatePricingLog().Split(ChrW(2))(0)
        If Not String.IsNullOrEmpty(Changes) Then
            Dim LogString As String = UserName & " updated the pricing on " & NewNow & ":" & CrLf & Changes
            Dim OldReasoning As String = Before.PricingReasoning, NewReasoning As String = Project(PCurrent).PricingReasoning
            Dim Entry As String = ExtractChangedText(OldReasoning, NewReasoning)
            If Not String.IsNullOrEmpty(Entry) Then Entry = UserName & " updated the pricing on " & NewNow & ":" & CrLf & Entry & CrLf
            Dim Pairs As New List(Of String)
            For Each Name As String In PricingBoxes.Select(Function(P) P.Value).Concat({"SellingCost"})
                Dim Value As Object = GetType(ProjectType).GetField(Name).GetValue(Project(PCurrent))
                Pairs.Add(Name & Chr(2) & If(TypeOf Value Is Double, CDbl(Value).ToString(CultureInfo.InvariantCulture), CleanInput(StringSafe(CStr(Value)))))
            Next
            If Entry <> "" Then Pairs.Add("ProductJournal" & Chr(2) & CleanInput(StringSafe(Project(PCurrent).ProductJournal) & Entry))
            If Not SendProjectUpdate("UPDATE_PARAM", "FIELDS", String.Join(Chr(2), Pairs), LogString) Then
                Project(PCurrent) = Before
                Exit Sub
            End If
            Project(PCurrent).Log &= LogString
            If Entry <> "" Then
                ' The entry also goes into the product journal box and its snapshot, so an edit in
                ' progress there keeps it whether it is saved or cancelled.
                Project(PCurrent).ProductJournal = StringSafe(Project(PCurrent).ProductJournal) & Entry
                JournalProductOld = StringSafe(JournalProductOld) & Entry
                Dim WasUpdating As Boolean = InProjectUpdate
                InProjectUpdate = True
                TextBox129.AppendText(Entry)
                InProjectUpdate = WasUpdating
            End If
        End If
        JournalPricingChanged = False
        Button102.Enabled = False
        Button103.Enabled = False
    End Sub

    ''' <summary>
    ''' Cancels pricing edits: the boxes show the project's values again (an amount of 0 as an
    ''' empty box). Called with Nothing it asks nothing, so it also serves to show a project's pricing.
    ''' </summary>
    Private Sub Button103_Click(sender As Object, e As EventArgs) Handles Button103.Click
        If PCurrent < 0 Then Exit Sub
        If sender IsNot Nothing AndAlso MsgBoxResult.No = MsgBox("Do you want to cancel your pricing edits and lose the changes?", MsgBoxStyle.YesNo) Then Exit Sub
        For Each P As KeyValuePair(Of TextBox, String) In PricingBoxes()
            Dim Value As Object = GetType(ProjectType).GetField(P.Value).GetValue(Project(PCurrent))
            If TypeOf Value Is Double Then
                P.Key.Text = If(CDbl(Value) = 0, "", CDbl(Value).ToString(CultureInfo.InvariantCulture))
            Else
                P.Key.Text = StringSafe(CStr(Value))
            End If
        Next
        JournalPricingChanged = False
        Button102.Enabled = False
        Button103.Enabled = False
    End Sub
#End Region


#Region "Samples, prototypes and feedback"
    ''' <summary>
    ''' Final approval (Button5/14/24) of delivered samples, prototypes or feedback by engineering,
    ''' or, when the caption reads "Show ... as Delivered", the department marking them delivered;
    ''' rejection (Button6/15/25) clears delivery and approval so they must be provided again. The
    ''' notes box goes into the log and the email. Sent as UPDATE_PROTO_SAMPLE_FEEDBACK with the
    ''' request, delivered, approved date and approved by fields.
    ''' </summary>
    Private Sub ApproveOrReject(sender As Object, e As EventArgs) Handles Button5.Click, Button14.Click, Button24.Click, Button6.Click, Button15.Click, Button25.Click
        Dim Source As Button = sender
        Dim Index As Integer = Array.IndexOf({Button5, Button14, Button24, Button6, Button15, Button25}, Source)
        Dim Approve As Boolean = Index < 3
        If PCurrent < 0 Then Exit Sub
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub
        TextBox1.Text = CleanInput(TextBox1.Text)
        If IEditMode = False And Editing = False Then Exit Sub
        If LimitedPermissions Then MsgBox("This function is not permitted at your permissions level.") : Exit Sub
        If Approve And RadioButton1.Checked = False Then MsgBox("Project must be active in order to execute this function.") : Exit Sub
        If Not Approve And String.IsNullOrWhiteSpace(TextBox1.Text) Then MsgBox("Please enter the reason for the rejection in the notes box before proceeding.") : TextBox1.Focus() : Exit Sub
        Dim Kind As Integer = Index Mod 3
        Dim Noun As String = {"samples", "prototypes", "feedback"}(Kind)
        Dim Delivering As Boolean = Approve AndAlso Source.Text.StartsWith("Show")
        Dim Req, ReqBy, Delivered, Approved, ApprovedBy, Department As String
        With Project(PCurrent)
            Select Case Kind
                Case 0 : Req = .SamplesRequestedDate : ReqBy = .SamplesRequestedBy : Delivered = .SampleDelieveredDate : Approved = .SampleActualDate : ApprovedBy = .SampleApproval : Department = .AssignedPurchasing
                Case 1 : Req = .PrototypesRequestedDate : ReqBy = .PrototypesRequestedBy : Delivered = .PrototypeDeliveredDate : Approved = .PrototypeActualDate : ApprovedBy = .PrototypeApproval : Department = .AssignedProduction
                Case Else : Req = .FeedbackRequestedDate : ReqBy = .FeedbackRequestedBy : Delivered = .FeedbackDeliveredDate : Approved = .FeedbackActualDate : ApprovedBy = .FeedbackApproval : Department = .AssignedSales
            End Select
        End With
        Dim Dated As String = DateIze(NewNow)
        Dim Action As String, sTo As String = Department
        If Delivering Then
            If MsgBoxResult.No = MsgBox("Do you want to show the " & Noun & " as delivered?", MsgBoxStyle.YesNo, "Show as Delivered") Then Exit Sub
            Delivered = Dated
            Action = "marked the " & Noun & " as delivered"
            sTo = Project(PCurrent).AssignedEngineer
        ElseIf Approve Then
            If MsgBoxResult.No = MsgBox("Are you ready to give final approval of the " & Noun & "?", MsgBoxStyle.YesNo, "Final Approval") Then Exit Sub
            If String.IsNullOrEmpty(Delivered) Then Delivered = Dated
            Approved = Dated
            ApprovedBy = UserName
            Action = "gave final approval of the " & Noun
        Else
            If MsgBoxResult.No = MsgBox("Are you sure you want to reject the " & Noun & "?", MsgBoxStyle.YesNo, "Reject") Then Exit Sub
            Delivered = "" : Approved = "" : ApprovedBy = ""
            Action = "rejected the " & Noun
        End If
        Dim LogEntry As String = UserName & " " & Action & " on " & NewNow & "." & CrLf
        If Not String.IsNullOrWhiteSpace(TextBox1.Text) Then LogEntry &= "Notes:  " & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf
        Dim Subj As String = "Project " & Project(PCurrent).Number & " " & StrConv(Noun, VbStrConv.ProperCase) & " Notice"
        Dim Body As String = "Automated Message:  " & LogEntry
        SendEmail(Subj, Body, "The " & Noun & " update has been logged and " & sTo & " has been notified by email.", sTo, "", False)
        With Project(PCurrent)
            Select Case Kind
                Case 0 : .SampleDelieveredDate = Delivered : .SampleActualDate = Approved : .SampleApproval = ApprovedBy
                Case 1 : .PrototypeDeliveredDate = Delivered : .PrototypeActualDate = Approved : .PrototypeApproval = ApprovedBy
                Case Else : .FeedbackDeliveredDate = Delivered : .FeedbackActualDate = Approved : .FeedbackApproval = ApprovedBy
            End Select
        End With
        If IEditMode Then
            Dim S As String = "UPDATE_PROTO_SAMPLE_FEEDBACK " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & {"SAMPLE", "PROTO", "FEEDBACK"}(Kind) & Chr(3)
            S &= Req & Chr(3) & ReqBy & Chr(3) & Delivered & Chr(3) & Approved & Chr(3) & ApprovedBy & Chr(3) & LogEntry.Replace(vbCr, "").Replace(vbLf, Chr(4))
            Dim Results As String = ""
            Try
                Results = GetDataGeneral(S, 30)
            Catch ex As Exception
                MsgBox("Error -12944:  Unable to update the " & Noun & "." & CrLf & ex.Message)
            End Try
            If Not Results.StartsWith("OK") Then MsgBox("Error -S12945:  Unable to update the " & Noun & "." & CrLf & Results)
        End If
        Project(PCurrent).Log &= LogEntry
        Source.Enabled = False
        UpdateProject(PCurrent, True, True)
        TextBox1.Text = ""
    End Sub
#End Region


#Region "Definition, meetings, priorities and tasks"
    ''' <summary>
    ''' Opens the project definition (Form2) in update mode. Form2 decides what this user may
    ''' change; saving there updates the project and reloads this window.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        If PCurrent < 0 Then Exit Sub
        Using P As New Form2
            TProject = Project(PCurrent)
            UpdateForm = True
            ViewOnlyForm = LimitedPermissions
            P.TextBox16.Text = Project(PCurrent).Number
            P.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Admins set the priority order of the projects of a project type (Form12).
    ''' </summary>
    Private Sub Button70_Click(sender As Object, e As EventArgs) Handles Button70.Click
        If Not IsAdmin And Not IsReserveAdmin Then Exit Sub
        Using F As New Form12
            F.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Ends the project meeting started with Button21 (a new meeting) or Button33 (the meeting
    ''' selected in ListBox3) and saves subject, attendees and notes (UPDATE_MEETING). A meeting
    ''' held now gets today's date; an already-held meeting keeps its date.
    ''' </summary>
    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        If PCurrent < 0 Or Not EditMeeting Then Exit Sub
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub
        TextBox10.Text = CleanInput(TextBox10.Text)
        TextBox12.Text = CleanInput(TextBox12.Text)
        TextBox13.Text = CleanInput(TextBox13.Text)
        If String.IsNullOrWhiteSpace(TextBox12.Text) Then MsgBox("Please enter the meeting notes before saving.") : TextBox12.Focus() : Exit Sub
        If MsgBoxResult.No = MsgBox("This will end the meeting and save the notes.  Do you wish to proceed?", MsgBoxStyle.YesNo, "End Meeting") Then Exit Sub
        Dim Index As Integer = ListBox3.SelectedIndex
        If Index < 0 Then Index = Project(PCurrent).MeetingTotal
        Dim MeetingDate As String = DateIze(NewNow)
        If Index < Project(PCurrent).MeetingTotal AndAlso Not String.IsNullOrEmpty(Project(PCurrent).MeetingNotes(Index)) Then MeetingDate = Project(PCurrent).MeetingDates(Index)
        Dim LogString As String = SavedMeetingLog & UserName & " ended the meeting and saved the notes of meeting #" & Index + 1 & " on " & NewNow & "." & CrLf
        If Not SaveMeeting(Index, MeetingDate, TextBox10.Text, TextBox13.Text, TextBox12.Text, LogString) Then Exit Sub
        ' Ends the meeting edit as its cancel does, now that the notes are stored.
        Button108_Click(Nothing, Nothing)
        UpdateProject(PCurrent, True, True)
    End Sub

    ''' <summary>
    ''' Stores meeting Index of the current project (MeetingTotal for a new one) with UPDATE_MEETING;
    ''' a scheduled meeting has empty notes. False when the server refused it.
    ''' </summary>
    Private Function SaveMeeting(Index As Integer, MeetingDate As String, Subject As String, Attendees As String, Notes As String, LogString As String) As Boolean
        If Not SendProjectUpdate("UPDATE_MEETING", Index & Chr(3) & MeetingDate, Subject & Chr(3) & Attendees & Chr(3) & Notes, LogString) Then Return False
        With Project(PCurrent)
            If Index = .MeetingTotal Then
                .MeetingTotal += 1
                ReDim Preserve .MeetingDates(.MeetingTotal - 1), .MeetingSubjects(.MeetingTotal - 1), .MeetingAttendees(.MeetingTotal - 1), .MeetingNotes(.MeetingTotal - 1)
            End If
            .MeetingDates(Index) = MeetingDate
            .MeetingSubjects(Index) = Subject
            .MeetingAttendees(Index) = Attendees
            .MeetingNotes(Index) = Notes
            .Log &= LogString
        End With
        Return True
    End Function

    ''' <summary>
    ''' Plan context menu: Form17 assigns a new task in the phase of the selected plan row.
    ''' </summary>
    Private Sub AddTaskToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddTaskToolStripMenuItem.Click
        If PCurrent < 0 Then Exit Sub
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub
        If IEditMode = False And Editing = False Then Exit Sub
        If LimitedPermissions Then MsgBox("This function is not permitted at your permissions level.") : Exit Sub
        Dim Phase As String = ""
        If DataGridView6.SelectedRows.Count > 0 Then
            Phase = Stringize(DataGridView6.SelectedRows(0).Cells(1).Value)
            EditCurrentIndex = DataGridView6.SelectedRows(0).Index
            EditTopRow = DataGridView6.FirstDisplayedScrollingRowIndex
        End If
        If Form17.Visible Then
            ForceCancelWindow17 = True
            Form17.Close()
            Try
                Form17.Dispose()
            Catch ex As Exception
            End Try
        End If
        PassTaskManagementDetails = "NEW" & Chr(3) & Phase
        InTimelineEdit = True
        CallingWindow17 = "FORM3"
        Form17.Show()
    End Sub

    ''' <summary>
    ''' Money and number fields take digits and one '.' (read with Val, which stops at any other
    ''' character); control keys such as Backspace pass.
    ''' </summary>
    Private Sub Number_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox94.KeyPress, TextBox96.KeyPress, TextBox97.KeyPress, TextBox99.KeyPress, TextBox100.KeyPress, TextBox102.KeyPress, TextBox103.KeyPress, TextBox105.KeyPress, TextBox106.KeyPress, TextBox107.KeyPress, TextBox128.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = "."c And Not CType(sender, TextBox).Text.Contains(".")))
    End Sub

    ''' <summary>
    ''' A click on the page itself, outside its controls, puts the caret at the end of the page's
    ''' journal (pricing: first product ID; validation: the plan).
    ''' </summary>
    Private Sub TabPage_Click(sender As Object, e As EventArgs) Handles TabPage10.Click, TabPage11.Click, TabPage12.Click, TabPage13.Click, TabPage14.Click, TabPage15.Click, TabPage17.Click, TabPage3.Click
        Dim Box As TextBox = {TextBox7, TextBox14, TextBox15, TextBox16, TextBox17, TextBox18, TextBox82, TextBox108}(Array.IndexOf({TabPage10, TabPage11, TabPage12, TabPage13, TabPage14, TabPage15, TabPage17, TabPage3}, sender))
        Box.Focus()
        Box.Select(Box.TextLength, 0)
        Box.ScrollToCaret()
    End Sub
#End Region


#Region "Gantt chart"
    ''' <summary>
    ''' The row key, the dates and the row ID of the bar under the mouse, joined by Chr(2); near one
    ''' of the bar's milestone stars, those of that milestone (FindApplicableMilestone).
    ''' </summary>
    Private Function GanttBarUnderMouse() As String()
        Dim RowText As String = GanttChart1.MouseOverRowText
        Dim Bar As GanttChart.BarInformation = CType(GanttChart1.MouseOverRowValue, GanttChart.BarInformation)
        Dim Found() As String = FindApplicableMilestone(RowText, GanttChart1.MouseOverColumnDate, Bar).Split(Chr(2))
        If Found.Length < 3 OrElse Found(2) = "" Then
            ' Not near a milestone: the bar itself, its ID taken from "Type:  (ID)  text".
            Found = {RowText, Bar.FromTime.ToShortDateString & " - " & Bar.ToTime.ToShortDateString,
                RowText.Split({":  ("}, StringSplitOptions.None)(1).Split({")  "}, StringSplitOptions.None)(0)}
        End If
        Return Found
    End Function

    Private Sub GanttChart1_MouseMove(sender As Object, e As MouseEventArgs) Handles GanttChart1.MouseMove
        Try
            With GanttChart1
                Dim TT As New List(Of String)
                Dim Title As String = ""
                ' Off a bar the tooltip gets an empty title and one empty line.
                If .MouseOverRowText.Length > 0 Then
                    Dim Found() As String = GanttBarUnderMouse()
                    Title = Found(0)
                    TT.Add("[b]Date:")
                    TT.Add(Found(1))
                Else
                    TT.Add("")
                End If
                .ToolTipTextTitle = Title
                .ToolTipText = TT
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the plan row of the bar (or milestone) under the mouse for editing, as a double-click
    ''' on the table row does.
    ''' </summary>
    Private Sub GanttChart1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles GanttChart1.MouseDoubleClick
        If InTimeLineEditText Or GanttChart1.MouseOverRowText.Length = 0 Then Exit Sub
        Try
            Dim RowID As String = GanttBarUnderMouse()(2)
            For Each Row As DataGridViewRow In DataGridView6.Rows
                If Stringize(Row.Cells(10).Value) = RowID Then
                    DataGridView6.ClearSelection()
                    Row.Selected = True
                    Button79_Click(Nothing, Nothing)
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region


#Region "Project plan rows"
    ''' <summary>
    ''' Table view: moves the selected plan rows one row up (Button81) or down (Button82), sent as a
    ''' cut-and-paste (UPDATE_TIMELINE INSERT MOVE) before the row above or after the row below.
    ''' Gantt view: Button81 zooms out, back to the panel width at most.
    ''' </summary>
    Private Sub Button81_82_Click(sender As Object, e As EventArgs) Handles Button81.Click, Button82.Click
        If PCurrent < 0 Then Exit Sub
        If Panel4.Visible Then
            If sender Is Button81 Then
                GanttChart1.Width = CInt(GanttChart1.Width / 1.1)
                If GanttChart1.Width <= Panel4.Width Then
                    GanttChart1.Width = Panel4.Width
                    GanttChart1.Left = 0
                End If
                HScrollBar1_Scroll(Nothing, Nothing)
            End If
            Exit Sub
        End If
        If InTimeLineEditText Then Exit Sub
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub
        If (IEditMode = False And Editing = False) OrElse (IsAdmin = False And IsReserveAdmin = False) Then Exit Sub
        If CheckBox12.Checked Then MsgBox("To prevent unexpected results, you must turn off the 'Hide Completed Items' function before moving rows.") : Exit Sub
        Dim Moving() As String = GetValidSelectedRowsAsData(False, False)
        If Moving Is Nothing OrElse Moving.Length < 2 Then Exit Sub
        ' Row IDs of the whole plan and of the rows that stay, in plan order.
        Dim MovingIDs As New List(Of String), IDs As New List(Of String), Staying As New List(Of String)
        For Each Line As String In Moving
            If Line.Contains(Chr(2)) Then MovingIDs.Add(Line.Split(Chr(2))(8))
        Next
        For Each Line As String In Project(PCurrent).Timeline
            If StringSafe(Line).Contains(Chr(2)) Then
                IDs.Add(Line.Split(Chr(2))(8))
                If Not MovingIDs.Contains(IDs.Last) Then Staying.Add(IDs.Last)
            End If
        Next
        Dim InsAfterLine As String, Direction As String
        If sender Is Button81 Then
            Dim First As Integer = IDs.IndexOf(MovingIDs.First)
            If First <= 0 Then Exit Sub
            Dim Above As Integer = Staying.IndexOf(IDs(First - 1))
            InsAfterLine = If(Above = 0, "", Staying(Above - 1))
            Direction = "up"
        Else
            Dim Last As Integer = IDs.IndexOf(MovingIDs.Last)
            If Last < 0 Or Last >= IDs.Count - 1 Then Exit Sub
            InsAfterLine = IDs(Last + 1)
            Direction = "down"
        End If
        Dim LogEntry As String = UserName & " moved " & MovingIDs.Count & " timeline rows " & Direction & " on " & NewNow & "." & CrLf
        Dim SendString As String = "UPDATE_TIMELINE " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & "INSERT" & Chr(3) & "MOVE" & Chr(3) & InsAfterLine & Chr(3)
        SendString &= String.Join(Chr(8), Moving.Where(Function(L) L.Contains(Chr(2)))).Replace(vbCr, "").Replace(vbLf, Chr(4)) & Chr(3) & LogEntry.Replace(vbCr, "").Replace(vbLf, Chr(4))
        Dim ResponseG As String
        Try
            ResponseG = GetDataGeneral(SendString, 30)
        Catch ex As Exception
            ResponseG = ex.Message
        End Try
        If Not ResponseG.StartsWith("OK") Then MsgBox("Error -00004:  Unable to move the timeline rows" & CrLf & ResponseG) : Exit Sub
        EditCurrentIndex = Math.Max(0, DataGridView6.SelectedRows(0).Index + If(Direction = "up", -1, 1))
        EditTopRow = DataGridView6.FirstDisplayedScrollingRowIndex
        Project(PCurrent).Log &= LogEntry
        Project(PCurrent).Timeline = ResponseG.Substring(2).Replace(Chr(4), CrLf).Split(Chr(3))
        PassTaskManagementDetails = "AAAAA" 'Invalidate Cached data
        EditTimelineCleanup()
    End Sub
    ''' <summary>
    ''' Watches the in-place edit of a plan row's text that DataGridView6_CellBeginEdit started.
    ''' When the cell leaves edit mode, a changed text is saved (UPDATE_TIMELINE EDIT) and Timer15
    ''' restores the grid.
    ''' </summary>
    Private Sub Timer14_Tick(sender As Object, e As EventArgs) Handles Timer14.Tick
        If DataGridView6.IsCurrentCellInEditMode Then Exit Sub
        Timer14.Enabled = False
        Try
            Dim Index As Integer = EditCurrentIndex
            Dim OldRow As String = Project(PCurrent).Timeline(Index)
            Dim Parts() As String = OldRow.Split(Chr(2))
            Dim NewText As String = CleanInput(Stringize(DataGridView6.Rows(Index).Cells(If(Parts(2) = "Phase", 1, 2)).Value)).Trim
            If NewText <> "" AndAlso NewText <> StringSafe(Parts(1)).Trim Then
                Dim LogEntry As String = UserName & " renamed timeline " & Parts(2) & " " & Parts(1) & " to " & NewText & " on " & NewNow & "." & CrLf
                Parts(1) = NewText
                Dim NewRow As String = String.Join(Chr(2), Parts)
                If IEditMode Then
                    Dim Response As String = GetDataGeneral("UPDATE_TIMELINE " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3) & "EDIT" & Chr(3) & Index & Chr(3) &
                        (OldRow & Chr(3) & NewRow & Chr(3) & LogEntry).Replace(vbCr, "").Replace(vbLf, Chr(4)) & Chr(3) & Parts(8), 30)
                    If Not Response.StartsWith("OK") Then
                        MsgBox("Unable to edit row:  " & Response)
                        NewRow = ""
                    ElseIf Response.Contains(Chr(5)) AndAlso Response.Split(Chr(5))(1) <> "" Then
                        NewRow = Response.Split(Chr(5))(1)
                    End If
                End If
                If NewRow <> "" Then
                    Project(PCurrent).Timeline(Index) = NewRow
                    Project(PCurrent).Log &= LogEntry
                End If
            End If
        Catch ex As Exception
            MsgBox("Error -00005:  Unable to edit the timeline row." & CrLf & ex.Message)
        End Try
        Timer15.Enabled = True
    End Sub
#End Region

End Class
