Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Target markets; Form2_Load puts it in place of CheckedListBox1 and fills it.
    ''' </summary>
    Friend CLB1 As New CLB2
    ''' <summary>
    ''' True when the saved draft was loaded, so saving again overwrites it.
    ''' </summary>
    Private ModDraft As Boolean
    ''' <summary>
    ''' Set only in code outside this file; nothing here reads or writes it.
    ''' </summary>
    Private NewLoad As Boolean
    Private ReadOnly myFontDefault2 As New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular)

    ''' <summary>
    ''' Every input starts enabled; Form2_Load then locks what the user may not change.
    ''' </summary>
    Private Sub EnableBoxes()
        ' Only the controls listed here are re-enabled. The customer-information inputs (TextBox16
        ' to TextBox33, ComboBox3, ComboBox4, DateTimePicker6, DateTimePicker7, CheckBox8 and
        ' CheckBox12 to CheckBox14) are not touched, so they keep whatever Enabled state they
        ' already had.
        For Each Box As Control In New Control() {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10, TextBox11, TextBox12, TextBox13, TextBox14, TextBox15, TextBox34, Editor1,
            DateTimePicker1, DateTimePicker2, DateTimePicker3, DateTimePicker4, DateTimePicker5, ComboBox1, ComboBox2, ComboBox5, ComboBox6,
            CheckBox1, CheckBox2, CheckBox3, CheckBox4, CheckBox5, CheckBox6, CheckBox7, RadioButton1, RadioButton2, RadioButton3, CLB1}
            Box.Enabled = True
        Next
    End Sub

    ''' <summary>
    ''' The requestor list holds every user; a new request defaults to the user.
    ''' </summary>
    Private Sub AddRequestorList()
        ' Clearing first keeps repeated calls from adding every user a second time.
        ComboBox1.Items.Clear()
        ComboBox1.Items.AddRange(Form1.SplitList(Users.All))
        ' On an update the requestor box is left alone, so LoadProjectData can fill it with the
        ' stored requestor.
        If Not UpdateForm Then ComboBox1.Text = UserName
    End Sub

    ''' <summary>
    ''' Fills the form from TProject (a loaded draft or the project being viewed or updated).
    ''' Target markets come back as "/USA/Canada/".
    ''' </summary>
    Private Sub LoadProjectData()
        ' A blank or whitespace date leaves the picker at its current value instead of failing a
        ' conversion or overwriting it.
        Dim SetDate = Sub(Picker As DateTimePicker, Value As String)
                          If Not String.IsNullOrWhiteSpace(Value) Then Picker.Value = CCDate(Value)
                      End Sub
        ' Zero shows as an empty box, and other values get thousands separators and at most two
        ' decimals, e.g. 1234.5 shows as "1,234.5" and 2 as "2".
        Dim NumberText = Function(Value As Double) If(Value = 0, "", Format(Value, "#,##0.##"))
        With TProject
            ' The number box is only overwritten when TProject has a number, so a draft without
            ' one keeps whatever TextBox16 already shows.
            If Not String.IsNullOrEmpty(.Number) Then TextBox16.Text = .Number
            ' Tiers 4 to 6 map back onto buttons 1 to 3, e.g. 5 checks RadioButton2. A tier of 0
            ' or above 6 checks no button. StoreProjectData re-adds the offset of 3.
            Dim Tier As Integer = If(.Tier > 3, .Tier - 3, .Tier)
            RadioButton1.Checked = Tier = 1
            RadioButton2.Checked = Tier = 2
            RadioButton3.Checked = Tier = 3
            ComboBox1.Text = .Requestor
            TextBox2.Text = .Customer
            If Not String.IsNullOrEmpty(.EnteredBy) Then TextBox3.Text = .EnteredBy
            TextBox1.Text = .Title
            ' An empty formatted description, or one holding only Chr(2), falls back to the plain
            ' Description. CRs are dropped and LFs become <br>, so "a" & CrLf & "b" becomes
            ' "a<br>b".
            If String.IsNullOrEmpty(.DescriptionFormatted) OrElse .DescriptionFormatted = Chr(2) Then
                Editor1.BodyHtml = "<html><body>" & StringSafe(.Description).Replace(vbCr, "").Replace(vbLf, "<br>") & "</body></html>"
            Else
                Editor1.BodyHtml = .DescriptionFormatted
            End If
            SetDate(DateTimePicker1, .RequestedDate)
            CheckBox1.Checked = .PrototypeNeeded
            TextBox4.Text = .PrototypeDescription
            TextBox12.Text = NumberText(.PrototypeQuantity)
            SetDate(DateTimePicker2, .PrototypeDate)
            CheckBox2.Checked = .SampleNeeded
            TextBox6.Text = .SampleDescription
            TextBox13.Text = NumberText(.SampleQuantity)
            SetDate(DateTimePicker3, .SampleDate)
            CheckBox3.Checked = .FeedbackNeeded
            TextBox7.Text = .FeedbackDescription
            SetDate(DateTimePicker4, .FeedbackDate)
            CheckBox4.Checked = .ReplacesNeeded
            TextBox8.Text = .ReplacesPart
            TextBox11.Text = .TransitionPlan
            ' MarketingRequired is kept as text ("True"/"False" from StoreProjectData), so it goes
            ' through CCBool, unlike the Boolean flags around it.
            CheckBox5.Checked = CCBool(.MarketingRequired)
            TextBox14.Text = .MarketingDescription
            SetDate(DateTimePicker5, .MarketingDate)
            CheckBox6.Checked = .CatalogNeeded
            CheckBox7.Checked = .PhotoNeeded
            TextBox9.Text = NumberText(.CostGoal)
            TextBox10.Text = NumberText(.QtyGoal)
            TextBox15.Text = NumberText(.ToolingBudget)
            TextBox34.Text = NumberText(.CustomerWillingPay)
            ComboBox2.Text = .ProductFamily
            ComboBox5.Text = .ProgramType
            ComboBox6.Text = .Initiative
            TextBox5.Text = .dh
            ComboBox3.Text = .DevLocation
            TextBox17.Text = NumberText(.FirstSOCommitment)
            TextBox20.Text = NumberText(.ProjectLifetime)
            SetDate(DateTimePicker6, .EdrawingNeededDate)
            TextBox18.Text = .CustomerName
            TextBox19.Text = .CustomerPhone
            TextBox21.Text = .CustomerExt
            TextBox22.Text = .DecisionMakerName
            TextBox24.Text = .DecisionMakerTitle
            TextBox25.Text = .DecisionMakerPhone
            TextBox26.Text = .DecisionMakerExt
            TextBox27.Text = .DecisionMakerFax
            TextBox28.Text = .DecisionMakerEmail
            TextBox31.Text = .MarketSize
            SetDate(DateTimePicker7, .WorstCasePurchaseDate)
            CheckBox14.Checked = .OpportunityInSalesForce
            TextBox23.Text = .OpportunityName
            ComboBox4.Text = .SalesPipelineStage
            TextBox29.Text = .OpportunityOtherParts
            TextBox32.Text = NumberText(.ExpectedBudget)
            CheckBox12.Checked = .Funded
            CheckBox13.Checked = .CustomerPaysDevCosts
            CheckBox8.Checked = .CustomerPurchaseProto
            TextBox30.Text = NumberText(.DevelopmentCost)
            TextBox33.Text = NumberText(.SellingCost)
            For j As Integer = 0 To CLB1.Items.Count - 1
                ' Both the stored list and each item are wrapped in slashes and upper-cased, so
                ' the match ignores case and a name cannot match part of a longer one. For
                ' example, "/USA/Canada/" becomes "//USA/CANADA//", which contains "/CANADA/".
                ' Items are trimmed first.
                CLB1.SetItemChecked(j, ("/" & UCase(StringSafe(.TargetMarkets)) & "/").Contains("/" & UCase(Trim(CLB1.Items(j).ToString)) & "/"))
            Next
        End With
    End Sub

    ''' <summary>
    ''' Copies the form into TProject. Dates are M/d/yyyy; a date whose box is unchecked is
    ''' cleared. A project moved up by 3 tiers (4 to 6) keeps that offset.
    ''' </summary>
    Private Sub StoreProjectData()
        ' Commas and dollar signs are stripped before CCDbl, so "$1,234.50" reaches CCDbl as
        ' "1234.50".
        Dim Num = Function(Box As TextBox) CCDbl(Box.Text.Replace(",", "").Replace("$", ""))
        With TProject
            ' The chosen button gives 1 to 3, or 0 if none is checked. An existing tier above 3
            ' adds 3 back, e.g. an old tier of 5 with RadioButton3 checked stores 6. Button2
            ' refuses to save when no tier button is checked.
            .Tier = If(RadioButton1.Checked, 1, If(RadioButton2.Checked, 2, If(RadioButton3.Checked, 3, 0))) + If(.Tier > 3, 3, 0)
            .Requestor = CleanInput(ComboBox1.Text).Trim
            .Customer = CleanInput(TextBox2.Text)
            .EnteredBy = CleanInput(TextBox3.Text).Trim
            .Title = CleanInput(TextBox1.Text)
            ' Both the plain text and the HTML are kept. LoadProjectData prefers the HTML and
            ' rebuilds from the plain text only when the HTML is missing.
            .Description = CleanInput(Editor1.BodyText)
            .DescriptionFormatted = CleanInput(Editor1.BodyHtml)
            .RequestedDate = DateIze(DateTimePicker1.Value)
            .PrototypeNeeded = CheckBox1.Checked
            .PrototypeDescription = CleanInput(TextBox4.Text)
            ' CInt rounds to the nearest even integer on a .5 tie, so a typed 2.5 stores 2 and 3.5
            ' stores 4. A value too large for Integer throws.
            .PrototypeQuantity = CInt(Num(TextBox12))
            ' Each optional date is cleared when its checkbox is off. RequestedDate,
            ' EdrawingNeededDate and WorstCasePurchaseDate are always stored from their pickers.
            .PrototypeDate = If(CheckBox1.Checked, DateIze(DateTimePicker2.Value), "")
            .SampleNeeded = CheckBox2.Checked
            .SampleDescription = CleanInput(TextBox6.Text)
            .SampleQuantity = CInt(Num(TextBox13))
            .SampleDate = If(CheckBox2.Checked, DateIze(DateTimePicker3.Value), "")
            .FeedbackNeeded = CheckBox3.Checked
            .FeedbackDescription = CleanInput(TextBox7.Text)
            .FeedbackDate = If(CheckBox3.Checked, DateIze(DateTimePicker4.Value), "")
            .ReplacesNeeded = CheckBox4.Checked
            .ReplacesPart = CleanInput(TextBox8.Text)
            .TransitionPlan = CleanInput(TextBox11.Text)
            ' Stored as the text "True" or "False", which LoadProjectData turns back with CCBool.
            .MarketingRequired = CheckBox5.Checked.ToString
            .MarketingDescription = CleanInput(TextBox14.Text)
            .MarketingDate = If(CheckBox5.Checked, DateIze(DateTimePicker5.Value), "")
            .CatalogNeeded = CheckBox6.Checked
            .PhotoNeeded = CheckBox7.Checked
            .CostGoal = Num(TextBox9)
            .QtyGoal = CInt(Num(TextBox10))
            .ToolingBudget = Num(TextBox15)
            .CustomerWillingPay = Num(TextBox34)
            .ProductFamily = ComboBox2.Text
            .ProgramType = ComboBox5.Text
            .Initiative = ComboBox6.Text
            .dh = CleanInput(TextBox5.Text).Trim
            .DevLocation = CleanInput(ComboBox3.Text).Trim
            .FirstSOCommitment = CInt(Num(TextBox17))
            .ProjectLifetime = Num(TextBox20)
            .EdrawingNeededDate = DateIze(DateTimePicker6.Value)
            .CustomerName = CleanInput(TextBox18.Text)
            .CustomerPhone = CleanInput(TextBox19.Text)
            .CustomerExt = CleanInput(TextBox21.Text)
            .DecisionMakerName = CleanInput(TextBox22.Text)
            .DecisionMakerTitle = CleanInput(TextBox24.Text)
            .DecisionMakerPhone = CleanInput(TextBox25.Text)
            .DecisionMakerExt = CleanInput(TextBox26.Text)
            .DecisionMakerFax = CleanInput(TextBox27.Text)
            .DecisionMakerEmail = CleanInput(TextBox28.Text)
            .MarketSize = CleanInput(TextBox31.Text)
            .WorstCasePurchaseDate = DateIze(DateTimePicker7.Value)
            .OpportunityInSalesForce = CheckBox14.Checked
            .OpportunityName = CleanInput(TextBox23.Text)
            .SalesPipelineStage = CleanInput(ComboBox4.Text)
            .OpportunityOtherParts = CleanInput(TextBox29.Text)
            .ExpectedBudget = CInt(Num(TextBox32))
            .Funded = CheckBox12.Checked
            .CustomerPaysDevCosts = CheckBox13.Checked
            .CustomerPurchaseProto = CheckBox8.Checked
            .DevelopmentCost = CInt(Num(TextBox30))
            .SellingCost = Num(TextBox33)
            ' The list always begins and ends with "/": no checked markets give "/", two give
            ' "/USA/Canada/". This slash form is what LoadProjectData's match expects.
            .TargetMarkets = "/"
            For Each Market As Object In CLB1.CheckedItems
                .TargetMarkets &= Market.ToString & "/"
            Next
        End With
    End Sub

    ''' <summary>
    ''' Submits a new request as Pending\P&lt;n&gt;.DAT (n = one past the highest known number
    ''' that is free), or sends the changed definition fields of an existing project
    ''' (UPDATE_PRJDEF: F2..F37 in the order of Fields below, Chr(2) = unchanged; F36 holds the
    ''' customer information joined by Chr(5)).
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' This is checked before any validation or StoreProjectData, so a blocked save changes
        ' nothing on the form or in TProject.
        If DoNotSave Then
            MsgBox("Project Tracker must be updated.")
            Exit Sub
        End If
        Dim Errors As String = ""
        ' All problems are collected and shown in one message rather than stopping at the first.
        If String.IsNullOrWhiteSpace(TextBox1.Text) Then Errors &= "The primary part affected/project title is required." & CrLf
        If Not (RadioButton1.Checked Or RadioButton2.Checked Or RadioButton3.Checked) Then Errors &= "A project tier must be selected." & CrLf
        If String.IsNullOrWhiteSpace(ComboBox1.Text) Then Errors &= "The requestor is required." & CrLf
        If String.IsNullOrWhiteSpace(ComboBox2.Text) Then Errors &= "A project type must be selected." & CrLf
        If String.IsNullOrWhiteSpace(Editor1.BodyText) Then Errors &= "A description of the project is required." & CrLf
        ' A future date is demanded only for new requests; an update may keep a requested date
        ' that has already passed.
        If Not UpdateForm And DateTimePicker1.Value.Date <= NewNow.Date Then Errors &= "The requested completion date must be in the future." & CrLf
        If Not String.IsNullOrEmpty(Errors) Then
            MsgBox("The following errors must be corrected before proceeding:" & CrLf & CrLf & Errors)
            Exit Sub
        End If

        ' Old must hold the values from before StoreProjectData overwrites TProject, because the
        ' field comparison and the change log are built from the difference.
        Dim Old As ProjectType = TProject
        StoreProjectData()

        If UpdateForm Then
            ' Names and Fields are parallel, 36 entries each. Index i of one labels index i of the
            ' other, so an entry added to one must go at the same place in the other.
            Dim Names() As String = {"Tier", "Requestor", "Customer", "Title", "Description", "Formatted Description", "Prototypes Needed", "Prototype Date", "Prototype Description", "Prototype Quantity",
                "Samples Needed", "Sample Date", "Sample Description", "Sample Quantity", "Feedback Needed", "Feedback Date", "Feedback Description", "Transition Needed", "Part Replaced",
                "Transition Plan", "Marketing Required", "Marketing Date", "Marketing Description", "Collateral Needed", "Photo Needed", "Unit Cost Goal", "Tooling Budget",
                "Annual Quantity", "Customer Price", "Project Type", "Program Type", "Initiative", "Target Markets", "Design Harmony #", "Customer Information", "Development Location"}
            ' Customer Information (index 34) packs 24 values joined by Chr(5), so a change to any
            ' one of them resends the whole joined string. RequestedDate is not in this list; it
            ' is handled through DateRecord.
            Dim Fields = Function(P As ProjectType) New String() {CStr(P.Tier), P.Requestor, P.Customer, P.Title, P.Description, P.DescriptionFormatted, CStr(P.PrototypeNeeded), P.PrototypeDate, P.PrototypeDescription, CStr(P.PrototypeQuantity),
                CStr(P.SampleNeeded), P.SampleDate, P.SampleDescription, CStr(P.SampleQuantity), CStr(P.FeedbackNeeded), P.FeedbackDate, P.FeedbackDescription, CStr(P.ReplacesNeeded), P.ReplacesPart,
                P.TransitionPlan, CStr(CCBool(P.MarketingRequired)), P.MarketingDate, P.MarketingDescription, CStr(P.CatalogNeeded), CStr(P.PhotoNeeded), CStr(P.CostGoal), CStr(P.ToolingBudget),
                CStr(P.QtyGoal), CStr(P.CustomerWillingPay), P.ProductFamily, P.ProgramType, P.Initiative, P.TargetMarkets, P.dh,
                String.Join(Chr(5), New String() {P.CustomerName, P.CustomerPhone, P.CustomerExt, P.DecisionMakerName, P.DecisionMakerTitle, P.DecisionMakerPhone, P.DecisionMakerExt, P.DecisionMakerFax,
                    P.DecisionMakerEmail, P.MarketSize, P.WorstCasePurchaseDate, CStr(P.OpportunityInSalesForce), P.OpportunityName, P.SalesPipelineStage, P.OpportunityOtherParts, CStr(P.ExpectedBudget),
                    CStr(P.Funded), CStr(P.CustomerPaysDevCosts), CStr(P.CustomerPurchaseProto), CStr(P.DevelopmentCost), CStr(P.SellingCost), CStr(P.FirstSOCommitment), CStr(P.ProjectLifetime), P.EdrawingNeededDate}),
                P.DevLocation}
            Dim OldValues() As String = Fields(Old)
            Dim NewValues() As String = Fields(TProject)
            Dim LogText As String = UserName & " Changed the project definition as follows:" & CrLf
            Dim DateRecord As String = ""
            ' A changed requested date is logged and recorded as old date, new date, user, today
            ' and reason, separated by Chr(2) and ended by Chr(3). The record is later appended to
            ' FinishDateChange.
            If StringSafe(Old.RequestedDate) <> TProject.RequestedDate Then
                LogText &= "** Old Requested Completion:  " & Old.RequestedDate & "  New Requested Completion:  " & TProject.RequestedDate & CrLf
                DateRecord = Old.RequestedDate & Chr(2) & TProject.RequestedDate & Chr(2) & UserName & Chr(2) & DateIze(NewNow) & Chr(2) & "Project definition update" & Chr(2) & Chr(3)
            End If
            Dim Slots As String = ""
            For i As Integer = 0 To Names.Length - 1
                ' An unchanged field sends the Chr(2) marker. A changed one sends its new value
                ' with CRs dropped and LFs turned to Chr(4), e.g. if only the title changed, slot
                ' 4 holds it and the other 35 slots are Chr(2) & Chr(3).
                If StringSafe(OldValues(i)) = StringSafe(NewValues(i)) Then
                    Slots &= Chr(2) & Chr(3)
                Else
                    Slots &= StringSafe(NewValues(i)).Replace(vbCr, "").Replace(vbLf, Chr(4)) & Chr(3)
                    ' The two descriptions and the packed customer information are logged only as
                    ' "changed", without their old and new values.
                    If i = 4 Or i = 5 Or i = 34 Then
                        LogText &= "** " & Names(i) & " changed" & CrLf
                    Else
                        LogText &= "** Old " & Names(i) & ":  " & OldValues(i) & "  New " & Names(i) & ":  " & NewValues(i) & CrLf
                    End If
                End If
            Next
            ' Removing every Chr(2) & Chr(3) pair leaves text only if some field changed. A field
            ' cleared to "" still leaves its lone Chr(3), so clearing counts as a change.
            If String.IsNullOrEmpty(DateRecord) And Slots.Replace(Chr(2) & Chr(3), "").Length = 0 Then
                MsgBox("Nothing has been changed, so nothing can be updated.")
                Exit Sub
            End If
            ' The server is sent the update only in this mode. Otherwise the changes go only to
            ' the local copy below.
            If IEditMode Then
                ' The update type is followed directly, with no separator, by the new requested
                ' date (only when it changed), then Chr(1) and the date record. Chr(3) in the
                ' record becomes Chr(5) so it cannot split the message's fields.
                Dim GetString As String = "UPDATE_PRJDEF " & TProject.Number & Chr(3) & Form3.GetUpdateType() & If(DateRecord = "", "", TProject.RequestedDate) & Chr(1) & DateRecord.Replace(Chr(3), Chr(5)) & Chr(3) & Slots
                ' With 36 names this adds three unchanged markers (i = 37 to 39) after the
                ' compared fields.
                For i As Integer = Names.Length + 1 To 39
                    GetString &= Chr(2) & Chr(3)
                Next
                ' The log text goes last, using the same CR/LF encoding, followed by Chr(3) and a
                ' closing Chr(2).
                GetString &= LogText.Replace(vbCr, "").Replace(vbLf, Chr(4)) & Chr(3) & Chr(2)
                Dim Response As String
                Try
                    Response = GetDataGeneral(GetString, 30)
                Catch ex As Exception
                    ' A thrown call becomes message text that does not start with "OK", so it is
                    ' shown below and the form stays open.
                    Response = "Error:  Unable to update the project definition." & CrLf & ex.Message
                End Try
                If Not StringSafe(Response).StartsWith("OK") Then
                    MsgBox(Response)
                    Exit Sub
                End If
            End If
            ' The log and date history are appended locally only after the server answered OK, or
            ' when no server update was made.
            TProject.Log &= LogText
            TProject.FinishDateChange &= DateRecord
            ' The shared Project array is replaced only when PCurrent points at the project with
            ' this same number.
            If PCurrent >= 0 AndAlso Project(PCurrent).Number = TProject.Number Then
                Project(PCurrent) = TProject
                If InEditForm Then Form3.UpdateProject(PCurrent, False, False)
            End If
            ' OKToExit is set before closing; Timer2_Tick also reads it to know the submission
            ' finished.
            OKToExit = True
            Close()
            Exit Sub
        End If

        ' New request
        Dim Number As Integer = 0
        ' The next number is one past the highest across all five project lists. Lists that are
        ' Nothing are skipped, and with no projects at all the first candidate is P1.
        For Each List As ProjectType() In New ProjectType()() {AProject, PProject, HProject, FProject, RProject}
            If List IsNot Nothing Then
                For Each P As ProjectType In List
                    Number = Math.Max(Number, CCInt(P.Number))
                Next
            End If
        Next
        Dim Target As String
        Dim Taken As Boolean
        ' Numbers are tried upward until a free file is found, e.g. highest 41 with P42.DAT
        ' present gives P43. In edit mode the server is asked, and a reply starting with "T" means
        ' the file is taken.
        Do
            Number += 1
            Target = PMPath & "\Pending\P" & Number & ".DAT"
            If IEditMode Then
                Taken = StringSafe(GetDataGeneral("VERIFY_FILE_EXISTS " & Target, 30)).StartsWith("T")
            Else
                Taken = File.Exists(Target)
            End If
        Loop While Taken
        With TProject
            .Number = CStr(Number)
            .Status = "Pending"
            .EnteredDate = DateIze(NewNow)
            .DataVersion = 27
            .Log = UserName & " submitted this project on " & NewNow & "." & CrLf
        End With
        Try
            ' In edit mode the project is serialized to the temp folder and then sent to the
            ' server path, over SSL when LoadBySSL is set. Otherwise it is written straight to the
            ' Pending path. FileMode.Create overwrites a file of the same name.
            Dim FileName As String = If(IEditMode, PTTempDir & "\P" & Number & ".DAT", Target)
            Using fstream As New FileStream(FileName, FileMode.Create)
                Dim bFormatter As New BinaryFormatter
                bFormatter.Serialize(fstream, TProject)
            End Using
            If IEditMode Then
                ' A failed send is turned into an exception so it reaches the same error message
                ' and stops the submission before any email.
                If Not If(LoadBySSL, SendFileByIPSSL(FileName, Target, False), SendFileByIP(FileName, Target, False)) Then Throw New Exception("The project file could not be sent to the server.")
            End If
        Catch ex As Exception
            MsgBox("Error:  Unable to submit the project." & CrLf & ex.Message)
            Exit Sub
        End Try

        ' The requestor (when not the user) and the additional requestors are told by email.
        Dim Recipients As String = ""
        ' The requestor is left out when it matches the user, ignoring case. Names are joined with
        ' ", ", e.g. requestor "A" and list entry "B" give "A, B".
        If UCase(TProject.Requestor) <> UCase(UserName) Then Recipients = TProject.Requestor
        For Each Item As Object In ListBox1.Items
            Recipients &= If(Recipients = "", "", ", ") & Item.ToString
        Next
        ' No email is sent when nobody but the user is involved.
        If Recipients <> "" Then SendEmail("Project " & Number & " Submitted  (" & TProject.Title & ")", UserName & " submitted Project " & Number & " on " & NewNow & " for requestor " & TProject.Requestor & "." & CrLf & CrLf & TProject.Title & CrLf & CrLf & TProject.Description & CrLf, "", Recipients, "", False)

        ' Stored as text so Timer2_Tick can compare it with TProject.Number.
        GetProjectResult = CStr(Number)
        MsgBox("Project " & Number & " has been submitted and is waiting for approval to proceed.")
        OKToExit = True
        ' A blank request (Timer2 running) may have been opened by an interactive submission, so
        ' the result is held for the listener before the form closes.
        If Timer2.Enabled Then Hide() Else Close()
    End Sub

    ''' <summary>
    ''' Brings the form to the front when ShowNewForm is asked for it again.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' BumpNewForm is a one-shot request and is cleared before the window is restored.
        If BumpNewForm Then
            BumpNewForm = False
            If WindowState = FormWindowState.Minimized Then WindowState = FormWindowState.Normal
            ' DoEvents lets the restore finish before the window is raised.
            Application.DoEvents()
            ' Setting TopMost on and straight off brings the window to the front without leaving
            ' it always on top.
            TopMost = True
            TopMost = False
        End If
    End Sub

    ''' <summary>
    ''' Runs for a blank new request. After Button2 submits it, GetProjectResult holds the new
    ''' number until the listener hands it out (GET_PROJECT_RESULT resets it) or about 15 s pass;
    ''' then the form closes, which sets it to "-1".
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Nothing happens until a submission sets OKToExit.
        If Not OKToExit Then Exit Sub
        ' Timer2.Tag counts ticks. An unset Tag gives CInt 0, so the first counted tick stores 1.
        Timer2.Tag = CInt(Timer2.Tag) + 1
        ' The form closes once GetProjectResult no longer equals the new number (it was handed
        ' out) or after 150 ticks.
        If GetProjectResult <> TProject.Number Or CInt(Timer2.Tag) >= 150 Then
            Timer2.Enabled = False
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Additional requestors: chosen with Dialog5 (the list goes in and comes back as "A, B"; an
    ''' empty answer keeps the list), removed one at a time, or cleared.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        EmailRecipientSubject = "Additional requestors to notify of this project request"
        ' The current entries go to Dialog5 as one ", "-joined string.
        SelectedEmailRecipientList = String.Join(", ", ListBox1.Items.Cast(Of Object).Select(Function(Item) Item.ToString))
        Dialog5.ShowDialog()
        If String.IsNullOrEmpty(SelectedEmailRecipientList) Then Exit Sub
        ListBox1.Items.Clear()
        ' The reply is split on commas. Names are trimmed, and blanks and exact duplicates
        ' (compared with case) are skipped.
        For Each Name As String In SelectedEmailRecipientList.Split(","c)
            If Not String.IsNullOrWhiteSpace(Name) AndAlso Not ListBox1.Items.Contains(Name.Trim) Then ListBox1.Items.Add(Name.Trim)
        Next
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' With nothing selected the index is -1 and nothing is removed.
        If ListBox1.SelectedIndex >= 0 Then ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ListBox1.Items.Clear()
    End Sub

    ''' <summary>
    ''' Number boxes show "1,234.5" and are edited without the separators.
    ''' </summary>
    Private Sub Number_GotFocus(sender As Object, e As EventArgs) Handles TextBox17.GotFocus, TextBox20.GotFocus, TextBox30.GotFocus, TextBox32.GotFocus, TextBox33.GotFocus, TextBox34.GotFocus
        Dim Box As TextBox = CType(sender, TextBox)
        ' "1,234.5" becomes "1234.5" for editing, and SelectAll lets typing replace the whole
        ' value.
        Box.Text = Box.Text.Replace(",", "").Trim
        Box.SelectAll()
    End Sub

    Private Sub Number_LostFocus(sender As Object, e As EventArgs) Handles TextBox17.LostFocus, TextBox20.LostFocus, TextBox30.LostFocus, TextBox32.LostFocus, TextBox33.LostFocus, TextBox34.LostFocus
        Dim Box As TextBox = CType(sender, TextBox)
        ' An empty box stays empty. Otherwise the value is reformatted and rounded to two
        ' decimals, e.g. "1234.567" shows "1,234.57".
        If Not String.IsNullOrWhiteSpace(Box.Text) Then Box.Text = Format(CCDbl(Box.Text.Replace(",", "")), "#,##0.##")
    End Sub

    ''' <summary>
    ''' Digits, backspace and one '.'.
    ''' </summary>
    Private Sub Number_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox17.KeyPress, TextBox20.KeyPress, TextBox30.KeyPress, TextBox32.KeyPress, TextBox33.KeyPress, TextBox34.KeyPress
        Dim Box As TextBox = CType(sender, TextBox)
        ' Any other key is dropped, including "-", so a negative value cannot be typed. A second
        ' "." is refused while the text already has one.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back Or (e.KeyChar = "."c And Not Box.Text.Contains(".")))
    End Sub

End Class
