Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Deployment.Application
Imports System.IO
Imports System.Net.Sockets
Imports System.Timers
Imports LiveSwitch.TextControl
Imports System.ComponentModel

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the form as the user's single draft: StoreProjectData first copies the controls into
    ''' TProject, which is then binary-serialized. Outside project tracker mode it is written
    ''' straight under PMPath. In project tracker mode it is written to PTTempDir and then sent to
    ''' the same server path. Only a completed save sets OKToExit and closes the form. Every failure
    ''' path exits with the form still open.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        Dim FileName As String
        Dim ResponseStr As String

        ' ModDraft is set when the user loaded their draft in Form2_Load, so a second save would
        ' overwrite the same file; answering anything but Yes aborts before any data is stored.
        If ModDraft = True Then
            If MsgBox("You can only have one saved draft at a time.  Do you want to save over your old draft?", MsgBoxStyle.YesNo, "Save Over Old Draft") <> MsgBoxResult.Yes Then
                Exit Sub
            End If

        End If
        ' Must run before serializing. Form2_Load leaves TProject as Nothing for new projects,
        ' even after a draft is loaded, so the draft's data exists only in the controls until this
        ' rebuilds TProject.
        StoreProjectData()

        ' Relative name with a leading backslash, appended to PMPath below; Form2_Load looks for
        ' exactly this path, so both must change together.
        FileName = "\Drafts\" & UserName & "-Draft" & ".DAT"
        If IEditMode = False Then
            ' FileMode.Create truncates any existing draft, so the previous draft is replaced, not
            ' appended to.
            Using fstream As FileStream = New FileStream(PMPath & FileName, FileMode.Create)
                Dim bFormatter As New BinaryFormatter
                'setup item for serialization
                'create two-way binary serialization of the data, and write the actual file
                TProject.DataVersion = 27
                ' DataVersion is stamped on TProject just before serializing, so the stored object
                ' always carries the version this form writes.
                bFormatter.Serialize(fstream, TProject)
                fstream.Flush()
            End Using
        Else
            '*************************************************
            'PROJECT TRACKER
            'Edit mode via project tracker
            '*************************************************

            'Serialize TProject and write it to the draft.dat file.
            Try
                ' The draft is built in a local temp file first because the server copy is
                ' produced by sending a file, not by writing to PMPath directly.
                Using fstream As FileStream = New FileStream(PTTempDir & "\Draft.DAT", FileMode.Create)
                    Dim bFormatter As New BinaryFormatter
                    'setup item for serialization
                    'create two-way binary serialization of the data, and write the actual file
                    TProject.DataVersion = 27
                    bFormatter.Serialize(fstream, TProject)
                    ' Flush(True) forces the bytes to disk before the file is reopened for sending
                    ' below.
                    fstream.Flush(True)

                End Using
            Catch ex As Exception
                ' If the local file cannot be written, nothing is sent and the form stays open.
                MsgBox("Error -30081:  Unable to save draft.")
                Exit Sub
            End Try

            Try
                ' Extra local copy; any error is swallowed so it can never stop the save.
                File.Copy(PTTempDir & "\Draft.DAT", "C:\temp\Draft.DAT", True)
            Catch ex As Exception

            End Try
            Try
                ' LoadBySSL picks the SSL or plain transport; both take the local temp file and
                ' the destination path under PMPath.
                If LoadBySSL = True Then
                    ResponseStr = SendFileByIPSSL(PTTempDir & "\Draft.DAT", PMPath & FileName, False).ToString
                Else
                    ResponseStr = SendFileByIP(PTTempDir & "\Draft.DAT", PMPath & FileName, False).ToString
                End If
            Catch ex As Exception
                ' Only an exception counts as failure; the returned value is converted to a string
                ' but not examined.
                ResponseStr = ex.Message
                MsgBox("Error -30082:  Unable to save draft." & CrLf & ResponseStr)
                Exit Sub
            End Try
        End If

        MsgBox("Draft Saved.")
        ' Set before Close so Form2_FormClosing skips the "lose all changes" prompt.
        OKToExit = True
        Me.Close()

    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ' Marks the update as cancelled. Close still runs the closing logic, which may ask for
        ' confirmation because OKToExit is not set here.
        CancelUpdate = True
        Me.Close()
    End Sub

    Private Sub Form2_Click(sender As System.Object, e As System.EventArgs) Handles Me.Click
        ' When any of these text boxes has grown to 138 pixels or more, a click on the form
        ' background sends a Tab keystroke to move focus on.
        If TextBox4.Height >= 138 Or TextBox6.Height >= 138 Or TextBox7.Height >= 138 Or TextBox11.Height >= 138 Or TextBox14.Height >= 138 Then SendKeys.Send("{TAB}")

    End Sub

    Private Sub Form2_Disposed(sender As System.Object, e As System.EventArgs) Handles Me.Disposed
        ' Clears the flag so other code no longer sees a new-project form as open once this
        ' instance is gone.
        InNewForm = False
    End Sub

    ''' <summary>
    ''' Decides whether the form may close. OKToExit skips all questions. Otherwise a confirmation
    ''' is asked only in the two matching Editing/UpdateForm states. A confirmed or unprompted close
    ''' resets shared flags and, for a modeless form, disposes it. A declined prompt cancels the
    ''' close.
    ''' </summary>
    Private Sub Form2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'We need to determine if user has entered edit data or submit data.  It is possible that either cannot be completed.

        Dim ProceedEvenWithoutResp As Boolean
        Dim SubmitOrCancelUpdate As String

        'OKToExit = True allows updates and submissions to process without going through closing logic.  Force a close immediately
        If OKToExit = False Then
            ' VB evaluates And before Or, so this reads (Editing And UpdateForm) Or (Not Editing
            ' And Not UpdateForm): the prompt appears only when Editing equals UpdateForm. For
            ' example, Editing=False with UpdateForm=True skips to the Else branch.
            If Editing = True And UpdateForm = True Or Editing = False And UpdateForm = False Then
                SubmitOrCancelUpdate = "submission"
                ' Wording follows the form type: "update" for an update form, otherwise
                ' "submission".
                If UpdateForm = True Then SubmitOrCancelUpdate = "update"
                If MsgBox("Do you really want to cancel this " & SubmitOrCancelUpdate & " and lose all changes?", MsgBoxStyle.YesNo, "Cancel " & SubmitOrCancelUpdate) = MsgBoxResult.Yes Then
                    ' A pending submit trigger is resolved as failed ("-1") and cleared, so code
                    ' waiting on it does not keep waiting after the cancel.
                    If Not String.IsNullOrEmpty(SubmitProjectTrigger) Then
                        GetProjectResult = "-1"
                        SubmitProjectTrigger = ""
                    End If
                    ProceedEvenWithoutResp = True
                    CancelUpdate = True
                End If
            Else
                ' In the mixed Editing/UpdateForm states there is nothing the user could lose, so
                ' the form closes without asking.
                ProceedEvenWithoutResp = True
            End If

        Else
            ProceedEvenWithoutResp = True
        End If

        If ProceedEvenWithoutResp = True Then

            'Not sure if this does any good
            'This way we do not have to wait for server responsew
            'If cancel update is pressed during a submit update sequence
            'we are just going to assume the @ command responses 
            'do not get to the server.
            GetProjectResult = "-1"
            e.Cancel = False
            InNewForm = False
            OKToExit = True
            If Not Modal Then MyBase.Dispose() ' a dialog (read-only view, update) is disposed by its caller; Mono never ends a dialog disposed while closing

        Else
            ' User declined the prompt; cancelling the close keeps the form and all entered data.
            e.Cancel = True
        End If

        ' Reached only when the close goes ahead. New-project forms set BumpMainForm, while update
        ' forms do not.
        If (e.Cancel = False) Then
            'form first load after a cancel and submit do not process this block
            If Not UpdateForm Then
                BumpMainForm = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the form in a fixed order. It forces the en-US culture and styles the controls, then
    ''' rescales fonts for DPIScale and swaps in CLB1. Next it fills the combo boxes and offers a
    ''' saved draft to new projects. Update forms get TProject's data and permission-based locks.
    ''' Tool tips come last.
    ''' </summary>
    Private Sub Form2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim nfi As System.Globalization.CultureInfo
        Try
            ' Pins number and date formatting to en-US for this thread so parsing does not depend
            ' on the machine's locale; failures are ignored.
            nfi = New System.Globalization.CultureInfo("en-US")
            System.Threading.Thread.CurrentThread.CurrentCulture = nfi
            System.Threading.Thread.CurrentThread.CurrentUICulture = nfi
        Catch ex As Exception
        End Try

        Me.BackColor = Color.WhiteSmoke

        ' Runs before the DPI block, so Editor1 takes TextBox1's design-time font, not the
        ' rescaled one assigned later.
        Editor1.Font = TextBox1.Font

        ' Collects controls three levels deep for styling: the form's own controls, the tab
        ' control's pages, each page's controls, and controls inside group boxes on those pages.
        ' Controls nested deeper, or inside group boxes placed directly on the form, are not
        ' collected.
        Dim TotalControls As New Microsoft.VisualBasic.Collection
        Dim ctlTest As Control
        For Each ctlTest In Me.Controls
            TotalControls.Add(ctlTest)
        Next
        Dim ctlTC As Control
        For Each ctlTC In TabControl1.Controls
            TotalControls.Add(ctlTC)
            If ctlTC.GetType Is (GetType(TabPage)) Then

                Dim ctlTCC As Control
                For Each ctlTCC In ctlTC.Controls
                    TotalControls.Add(ctlTCC)

                    If ctlTCC.GetType Is GetType(GroupBox) Then

                        Dim ctlTCCC As Control
                        For Each ctlTCCC In ctlTCC.Controls
                            TotalControls.Add(ctlTCCC)
                        Next
                    End If
                Next
            End If
        Next
        Dim myControl As Control
        For Each myControl In TotalControls
            With myControl
                ' GetType Is matches the exact class only, so subclasses of Button, TextBox and so
                ' on are left unstyled. Only buttons that are still transparent are recoloured.
                If myControl.GetType Is GetType(Button) And myControl.BackColor = Color.Transparent Then
                    myControl.BackColor = Color.LightBlue
                    myControl.ForeColor = Color.Black
                End If
                If myControl.GetType Is GetType(Label) Or myControl.GetType Is GetType(CheckBox) Or myControl.GetType Is GetType(RadioButton) Then
                    myControl.ForeColor = Color.MidnightBlue
                End If
                If myControl.GetType Is GetType(TextBox) Then
                    myControl.BackColor = Color.White
                End If
                If myControl.GetType Is GetType(ComboBox) Or myControl.GetType Is GetType(ListBox) Then
                    myControl.BackColor = Color.White
                End If
                If myControl.GetType Is GetType(GroupBox) Then
                    myControl.ForeColor = Color.MidnightBlue
                End If
            End With
        Next

        Dim T As TabPage
        Dim DraftHeaders As System.Runtime.Remoting.Messaging.HeaderHandler = Nothing

        NewLoad = True

        'Code will always force a New Project form
        InNewForm = True
        OKToExit = False

        Dim ThisDraft As ProjectType

        'Define controls already created but needed for DPI scaling 
        Dim ListFontHeight As Single
        ' The list font's pixel line height is reused as the point size of sf, the font given to
        ' the inputs below when scaling is active.
        ListFontHeight = ListBox1.Font.Height

        Dim sf As New Font(ListBox1.Font.Name, ListFontHeight, FontStyle.Regular)
        ' Set before CLB1 copies this control's font below, so CLB1 ends up with myFontDefault2.
        CheckedListBox1.Font = myFontDefault2
        ' Form font size is divided by DPIScale and rounded by CInt: a 16-pixel font at DPIScale
        ' 1.25 gives 12.8, so 13.
        Dim CLBHeight As Single = CInt(Me.Font.Height / DPIScale)
        Dim objFont As New Font(Me.Font.Name, CLBHeight, FontStyle.Regular)
        ' Fonts are replaced only when scaling is not 1; at 1 the designer fonts stay. Tab page
        ' fonts below are set either way.
        If DPIScale <> 1 Then
            Me.Font = objFont
            ListBox1.Font = sf
            TextBox1.Font = sf
            TextBox2.Font = sf
            TextBox3.Font = sf
            TextBox4.Font = sf
            TextBox5.Font = sf
            TextBox6.Font = sf
            TextBox7.Font = sf
            TextBox8.Font = sf
            TextBox9.Font = sf
            TextBox10.Font = sf
            TextBox11.Font = sf
            TextBox12.Font = sf
            TextBox13.Font = sf
            TextBox14.Font = sf
            TextBox15.Font = sf
            TextBox16.Font = sf
            TextBox17.Font = sf
            TextBox18.Font = sf
            TextBox19.Font = sf
            TextBox20.Font = sf
            TextBox21.Font = sf
            TextBox22.Font = sf
            TextBox23.Font = sf
            TextBox24.Font = sf
            TextBox25.Font = sf
            TextBox26.Font = sf
            TextBox27.Font = sf
            TextBox28.Font = sf
            TextBox29.Font = sf
            TextBox30.Font = sf
            TextBox31.Font = sf
            TextBox32.Font = sf
            TextBox33.Font = sf
            TextBox34.Font = sf

            ComboBox1.Font = sf
            ComboBox2.Font = sf
            ComboBox3.Font = sf
            ComboBox4.Font = sf

            DateTimePicker1.Font = sf
            DateTimePicker2.Font = sf
            DateTimePicker3.Font = sf
            DateTimePicker4.Font = sf
            DateTimePicker5.Font = sf
            DateTimePicker6.Font = sf
            DateTimePicker7.Font = sf

            TabControl1.Font = sf

        End If
        For Each T In TabControl1.TabPages
            T.Font = myFontDefault2
        Next


        ' Any failure while building CLB1 is swallowed, so the form still opens. The market list
        ' may then be missing or only partly filled.
        Try
            'CheckBoxList begins as CheckedListBox1.  Its font is only set as myFontDefault2 or any size type when the checkedlistbox is created, so 
            'this action, if set incorrectly, will change fonts and adjust DPI on the fly.
            GroupBox5.Controls.Add(CLB1)

            'CheckListBox has been established.  Now we will copy over the critical control properties such as Font.  Then we will hide CheckListBox1.  Then we will show CheckListBox2
            'This is the important code that does the swap forcing the new font size.
            CLB1.Left = CheckedListBox1.Left
            ' CLB1 takes CheckedListBox1's exact position, size, font and anchor so it sits in its
            ' place when the original is hidden.
            CLB1.Top = CheckedListBox1.Top
            CLB1.Font = CheckedListBox1.Font
            CLB1.Width = CheckedListBox1.Width
            CLB1.Height = CheckedListBox1.Height

            'Scale the ItemHeight by the DPI Scale
            CLB1.ItemHeight = CLB1.ItemHeight * DPIScale

            'CheckBoxList will be always be swapped with ListBox of the same name since there is no listbox with CheckBoxes
            CheckedListBox1.Visible = False
            CLB1.Anchor = CheckedListBox1.Anchor

            ' The market names are fixed here. The default check and the TargetMarkets matching
            ' later in this method rely on these exact spellings.
            CLB1.Visible = True

            'Add all target markets
            CLB1.Items.Add("USA")
            CLB1.Items.Add("Canada")
            CLB1.Items.Add("Mexico")
            CLB1.Items.Add("South America")
            CLB1.Items.Add("Europe")
            CLB1.Items.Add("Asia")
            CLB1.Items.Add("Australia")

        Catch ex5 As Exception

        End Try


        EnableBoxes()

        '**************************************************************
        Dim strRemains As String
        Dim strProduct As String
        Dim intPos As Integer
        Dim LAButton As Boolean

        ' LAPR entries wrap product names in " \\ " and user names in " \ ". LAPRList wraps
        ' restricted products in " \ ".
        Const LAPRSeparator As String = " \ "
        Const ProductSeparator As String = " \\ "
        'LoadAccess begins
        strRemains = ProductFamilies
        strProduct = ""
        ' Starting at 1 lets the loop run its first pass; after that intPos holds the 1-based
        ' position of the next backslash.
        intPos = 1
        LAButton = False

        ' Walks the backslash-terminated list: "A\B\" yields "A" (intPos 2, remainder "B\"), then
        ' "B" (remainder ""). If no backslash remains, intPos becomes 0 and the loop stops after
        ' this pass; text after the last backslash is never taken as its own token.
        Do While Not String.IsNullOrEmpty(strRemains) And intPos > 0
            LAButton = False
            intPos = InStr(strRemains, "\")  'Index of last character in current token
            If intPos > 0 Then
                strProduct = strRemains.Substring(0, intPos - 1)  'Up to but not including trailing \ 
            End If
            If Not String.IsNullOrWhiteSpace(strProduct) Then
                If LAPR.Length > 0 Then
                    ' Finds the first LAPR entry that names this product and records whether the
                    ' current user is listed in it; later entries are not examined.
                    For i = 0 To LAPR.Length - 1
                        If Not String.IsNullOrEmpty(LAPR(i)) Then
                            If LAPR(i).Contains(ProductSeparator & strProduct & ProductSeparator) Then
                                If LAPR(i).Contains(LAPRSeparator & UserName & LAPRSeparator) Then LAButton = True
                                Exit For
                            End If
                        End If
                    Next
                End If
                ' A product is offered when the user is an admin or reserve admin, or equals
                ' IsLimitedAdmin (trimmed, case-insensitive), or is not restricted in LAPRList, or
                ' is restricted but the user was found in its LAPR entry.
                If (IsAdmin = True Or IsReserveAdmin) Or (strProduct.Trim.ToUpper() = IsLimitedAdmin.Trim.ToUpper) Or ((LAPRList.Contains(LAPRSeparator & strProduct & LAPRSeparator)) And LAButton = True) Or (Not LAPRList.Contains(LAPRSeparator & strProduct & LAPRSeparator)) Then
                    ComboBox2.Items.Add(strProduct)
                End If
            End If

            ' Drops the token and its backslash; when intPos is 0 this keeps the whole string, and
            ' the loop ends on the intPos test.
            strRemains = strRemains.Substring(intPos, strRemains.Length - intPos)
        Loop
        'LoadAccess ends

        ComboBox5.Items.Clear()
        Dim vpvalue As String
        ' Same backslash-separated format as ProductFamilies; empty and whitespace pieces are
        ' skipped, so "A\B\" adds A and B.
        Dim vp() As String = ProgramTypes.Split("\"c)
        For Each vpvalue In vp
            If Not String.IsNullOrWhiteSpace(vpvalue) Then
                ComboBox5.Items.Add(vpvalue)
            End If
        Next

        ComboBox6.Items.Clear()
        Dim v As String
        Dim var() As String = Initiatives.Split("\"c)
        For Each v In var
            If Not String.IsNullOrWhiteSpace(v) Then
                ComboBox6.Items.Add(v)
            End If
        Next

        ' A new project starts from ThisDraft, with the current user filled in as requestor.
        If UpdateForm = False Then
            TProject = ThisDraft
            TextBox3.Text = UserName
        End If

        AddRequestorList()

        If UpdateForm = False Then
            ' Exit For runs on the first pass, so only item 0 is checked against "USA"; since
            ' "USA" is added first, it becomes the default market.
            If CLB1.Items.Count > 0 Then
                For i = 0 To CLB1.Items.Count - 1
                    If CLB1.Items.Item(i).ToString = "USA" Then
                        CLB1.SetItemChecked(i, True)
                    End If
                    Exit For
                Next
            End If
        Else
            Try
                Dim vpvalue1 As String
                ' TargetMarkets is "/"-separated, e.g. "USA/Europe". Each piece ticks the matching
                ' market, compared trimmed and case-insensitively; unknown names are ignored.
                Dim vp1() As String = StringSafe(TProject.TargetMarkets).Split("/"c)
                For Each vpvalue1 In vp1
                    'SubmitFormData() assembles the list as "/" deliminated and sets the topic as "TargetMarkets"
                    'LoadProjectData reconstructs the list as a "/" deliminated string and calls it "TargetMarkets"

                    'NEW - Set all checkboxix checked on the word USA,Canada, etc.
                    For j = 0 To CLB1.Items.Count - 1
                        If UCase(Trim(CLB1.Items.Item(j).ToString)) = UCase(Trim(vpvalue1)) Then
                            CLB1.SetItemChecked(j, True)
                            Exit For
                        End If
                    Next

                Next
            Catch ex7 As Exception

            End Try
        End If

        If IsEng = False Then
        Else
            ' And binds tighter than Or: ((Editing Or IEditMode) And UpdateForm) Or (not Editing,
            ' not IEditMode and not UpdateForm), i.e. an editable update or a brand-new project.
            If (Editing = True Or IEditMode = True) And UpdateForm = True Or Editing = False And IEditMode = False And UpdateForm = False Then
                Me.Text = Me.Text & " - Engineering Permissions Enabled"
            End If
        End If

        Timer1.Interval = 100
        Timer1.Enabled = True

        If UpdateForm = False Then
            If IEditMode = False Then

                ' A local draft is offered only on a new, non-tracker form with no pending submit
                ' trigger. SubmitProjectTrigger is read here before it is cleared below.
                If System.IO.File.Exists(PMPath & "\Drafts\" & UserName & "-Draft" & ".DAT") = True And UpdateForm = False And String.IsNullOrEmpty(SubmitProjectTrigger) Then

                    If vbYes = MsgBox("Do you want to load your saved draft?", MsgBoxStyle.YesNo, "Load Saved Draft") Then
                        ModDraft = True

                        ' Opened read-only with FileShare.ReadWrite so the draft can be read even
                        ' if another handle has it open.
                        Using fstream As FileStream = New FileStream(PMPath & "\Drafts\" & UserName & "-Draft" & ".DAT", FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                            Dim bFormatter As New BinaryFormatter With {.Binder = New BinderUniversal}
                            Dim theObj As Object
                            ' DraftHeaders is Nothing, so no header handler runs during
                            ' deserialization; the result must be a ProjectType or the cast fails.
                            theObj = bFormatter.Deserialize(fstream, DraftHeaders)
                            TProject = CType(theObj, ProjectType)

                        End Using
                        ' Fills the controls from the loaded draft; TProject itself is cleared
                        ' again near the end of this method for new projects.
                        LoadProjectData()
                    Else
                        ' Declining behaves like having no draft: Timer2 is started exactly as in
                        ' the no-draft branch.
                        Timer2.Interval = 100
                        Timer2.Enabled = True
                    End If
                Else
                    ModDraft = False
                    TProject = Nothing
                    If UpdateForm = False Then
                        Timer2.Interval = 100
                        Timer2.Enabled = True
                    End If
                End If
            Else

                'A save must be completed first...up to 30 seconds before the project will exist on the server

                Dim TargetDraftWSS As String = PMPath & "\Drafts\" & UserName & "-Draft" & ".DAT"
                ' The server is asked whether the draft exists, with 30 as the wait argument; only
                ' a non-empty reply starting with "T" counts as present.
                Dim fileexists As String = GetDataGeneral("VERIFY_FILE_EXISTS " & TargetDraftWSS, 30)
                If Not String.IsNullOrEmpty(fileexists) AndAlso fileexists.StartsWith("T") AndAlso UpdateForm = False AndAlso String.IsNullOrEmpty(SubmitProjectTrigger) Then
                    If vbYes = MsgBox("Do you want to load your saved draft?", MsgBoxStyle.YesNo, "Load Saved Draft") Then
                        ModDraft = True
                        ' In tracker mode the draft is fetched over TCP from the server path
                        ' rather than read from disk.
                        TProject = RequestProjectByTCP(TargetDraftWSS, True)
                        LoadProjectData()
                    Else
                        Timer2.Interval = 100
                        Timer2.Enabled = True
                    End If
                Else
                    ModDraft = False
                    TProject = Nothing
                    If UpdateForm = False Then
                        Timer2.Interval = 100
                        Timer2.Enabled = True
                    End If
                End If
            End If
        End If

        ' Reset only after the draft checks above, which depend on the old SubmitProjectTrigger
        ' value.
        GetProjectResult = "W"
        SubmitProjectTrigger = ""

        If UpdateForm = True Then
            LoadProjectData()

            Me.Text = "Update Project"

            ' Reads as (not Editing and not IEditMode) Or ViewOnlyForm: every input is locked for
            ' viewers and for view-only forms.
            If Editing = False And IEditMode = False Or ViewOnlyForm Then
                Me.Text = Me.Text & " - Read-Only Permissions Enabled"

                If String.IsNullOrEmpty(TextBox16.Text) = False Then
                    Button7.Visible = True
                End If

                Button2.Enabled = False
                TextBox1.ReadOnly = True
                TextBox2.ReadOnly = True
                TextBox3.ReadOnly = True
                TextBox4.ReadOnly = True
                TextBox5.ReadOnly = True
                TextBox6.ReadOnly = True
                TextBox7.ReadOnly = True
                TextBox8.ReadOnly = True
                TextBox9.ReadOnly = True
                TextBox10.ReadOnly = True
                TextBox11.ReadOnly = True
                TextBox12.ReadOnly = True
                TextBox13.ReadOnly = True
                TextBox14.ReadOnly = True
                TextBox15.ReadOnly = True
                TextBox34.ReadOnly = True
                Editor1.ReadOnly = True

                DateTimePicker1.Enabled = False
                DateTimePicker2.Enabled = False
                DateTimePicker3.Enabled = False
                DateTimePicker4.Enabled = False
                DateTimePicker5.Enabled = False

                ComboBox1.Enabled = False
                ComboBox2.Enabled = False

                Button4.Enabled = False
                Button5.Enabled = False
                Button6.Enabled = False

                RadioButton1.Enabled = False
                RadioButton2.Enabled = False
                RadioButton3.Enabled = False

                CheckBox1.Enabled = False
                CheckBox2.Enabled = False
                CheckBox3.Enabled = False
                CheckBox4.Enabled = False
                CheckBox5.Enabled = False
                CheckBox6.Enabled = False
                CheckBox7.Enabled = False

            End If

            ' In every update, regardless of permissions, the requestor list and its buttons are
            ' disabled or hidden, and draft saving (Button1) is disabled.
            TextBox3.Enabled = False
            ListBox1.Enabled = False
            Button1.Enabled = False

            Button4.Visible = False
            Button5.Visible = False
            Button6.Visible = False
            Label4.Visible = False
            ListBox1.Visible = False

            ' And binds tighter than Or: Editing Or (IEditMode And Not ViewOnlyForm).
            If Editing = True Or IEditMode = True And ViewOnlyForm = False Then
                ' Users who are neither admin nor the person in TextBox2 or TextBox3 (compared
                ' case-insensitively) lose the core project fields; engineers keep the description
                ' and may still change the tier.
                If IsAdmin = False And UCase(UserName) <> Trim(UCase(TextBox2.Text)) And UCase(UserName) <> Trim(UCase(TextBox3.Text)) Then

                    If IsEng = False Then
                        TextBox1.Enabled = False
                        Editor1.Enabled = False

                    End If
                    TextBox2.Enabled = False
                    TextBox3.Enabled = False
                    TextBox5.Enabled = False

                    DateTimePicker1.Enabled = False

                    RadioButton1.Enabled = False
                    RadioButton2.Enabled = False
                    RadioButton3.Enabled = False

                    ComboBox1.Enabled = False
                    ComboBox2.Enabled = False

                    If IsEng = True And RadioButton2.Checked = True Then
                        RadioButton2.Enabled = True
                        RadioButton3.Enabled = True
                    End If
                    If IsEng = True And RadioButton1.Checked = True Then
                        RadioButton1.Enabled = True
                        RadioButton2.Enabled = True
                        RadioButton3.Enabled = True
                    End If
                End If
                ' Everything departmental is locked first, then the role blocks below reopen only
                ' their own milestones. Roles add up, so a user with several roles gets the union.
                If IsEng = False And IsAdmin = False And TextBox3.Text <> UserName Then

                    CheckBox1.Enabled = False
                    CheckBox2.Enabled = False
                    CheckBox3.Enabled = False
                    CheckBox4.Enabled = False
                    CheckBox5.Enabled = False

                    TextBox4.ReadOnly = True
                    TextBox12.ReadOnly = True
                    DateTimePicker2.Enabled = False

                    TextBox6.ReadOnly = True
                    TextBox13.ReadOnly = True
                    DateTimePicker3.Enabled = False

                    TextBox7.ReadOnly = True
                    DateTimePicker4.Enabled = False

                    TextBox11.ReadOnly = True
                    TextBox8.ReadOnly = True

                    TextBox14.ReadOnly = True
                    CheckBox6.Enabled = False
                    CheckBox7.Enabled = False
                    DateTimePicker5.Enabled = False


                    TextBox9.ReadOnly = True
                    TextBox10.ReadOnly = True
                    TextBox15.ReadOnly = True
                    TextBox34.ReadOnly = True

                    If IsProd = True Then
                        CheckBox1.Enabled = True
                        CheckBox4.Enabled = True
                        TextBox4.ReadOnly = False
                        TextBox12.ReadOnly = False
                        If CheckBox1.Checked = True Then DateTimePicker2.Enabled = True

                        TextBox11.ReadOnly = False
                        TextBox8.ReadOnly = False
                    End If
                    If IsPurch = True Then
                        CheckBox1.Enabled = True
                        CheckBox2.Enabled = True
                        TextBox4.ReadOnly = False
                        TextBox12.ReadOnly = False
                        If CheckBox1.Checked = True Then DateTimePicker2.Enabled = True

                        TextBox6.ReadOnly = False
                        TextBox13.ReadOnly = False
                        If CheckBox2.Checked = True Then DateTimePicker3.Enabled = True
                    End If
                    If IsSales = True Then
                        CheckBox3.Enabled = True
                        CheckBox5.Enabled = True
                        TextBox7.ReadOnly = False
                        If CheckBox3.Checked = True Then DateTimePicker4.Enabled = True

                        TextBox14.ReadOnly = False
                        If CheckBox5.Checked = True Then
                            DateTimePicker5.Enabled = True
                            CheckBox6.Enabled = True
                            CheckBox7.Enabled = True
                        End If
                        TextBox9.ReadOnly = False
                        TextBox10.ReadOnly = False
                        TextBox15.ReadOnly = False
                        TextBox34.ReadOnly = False
                    End If
                    If IsMktg = True Then

                        CheckBox5.Enabled = True
                        TextBox14.ReadOnly = False
                        If CheckBox5.Checked = True Then
                            DateTimePicker5.Enabled = True
                            CheckBox6.Enabled = True
                            CheckBox7.Enabled = True
                        End If
                    End If
                    ' Runs after the role grants, so a milestone box that is already ticked stays
                    ' locked even for a role that just enabled it; non-admins can add milestones
                    ' but not remove them.
                    If IsAdmin = False Then
                        If CheckBox1.Checked = True Then
                            CheckBox1.Enabled = False
                        End If
                        If CheckBox2.Checked = True Then
                            CheckBox2.Enabled = False
                        End If
                        If CheckBox3.Checked = True Then
                            CheckBox3.Enabled = False
                        End If
                        If CheckBox4.Checked = True Then
                            CheckBox4.Enabled = False
                        End If
                        If CheckBox5.Checked = True Then
                            CheckBox5.Enabled = False
                        End If
                        If CheckBox6.Checked = True Then
                            CheckBox6.Enabled = False
                        End If
                        If CheckBox7.Checked = True Then
                            CheckBox7.Enabled = False
                        End If

                    End If

                End If
            End If

        Else
            ' For new projects TProject is cleared even after a draft load; the draft's values now
            ' live only in the controls until Button1_Click or a submit rebuilds TProject.
            TProject = Nothing
        End If

        'Add tool tips to descriptions previously covered in instructions.
        ToolTip1.SetToolTip(RadioButton1, "Tier 1:  Simple revisions that are not generally visible to the customer.")
        ToolTip1.SetToolTip(RadioButton2, "Tier 2:  Moderate revisions, product line extensions, and changes visible to the customer.")
        ToolTip1.SetToolTip(RadioButton3, "Tier 3:  Major new products and product families executed as long-term projects.")
        ToolTip1.SetToolTip(ComboBox1, "Username of the employee requesting the project.")
        ToolTip1.SetToolTip(Label22, "Username of the employee requesting the project.")
        ToolTip1.SetToolTip(TextBox2, "Name of the customer requesting the project.")
        ToolTip1.SetToolTip(Label1, "Name of the customer requesting the project.")

        ToolTip1.SetToolTip(CheckBox1, "Prototypes are manufactured internally, and this generates a milestone assigned to Production.")
        ToolTip1.SetToolTip(CheckBox2, "Samples are purchased externally, and this generates a milestone assigned to Purchasing.")
        ToolTip1.SetToolTip(CheckBox3, "Customer feedback is provided through Sales, and this generates a milestone assigned to Sales.")
        ToolTip1.SetToolTip(CheckBox4, "Transition plans are executed in manufacturing, and this generates a milestone assigned to Production.")
        ToolTip1.SetToolTip(CheckBox5, "Marketing requirements generate a milestone assigned to Marketing.")

        ToolTip1.SetToolTip(Label9, "Estimated piece cost for each finished product in whole dollars.  Ranges are not allowed.")
        ToolTip1.SetToolTip(TextBox9, "Estimated piece cost for each finished product in whole dollars.  Ranges are not allowed.")
        ToolTip1.SetToolTip(Label18, "Estimated total tooling cost for the entire project in whole dollars.  Ranges are not allowed.")
        ToolTip1.SetToolTip(TextBox15, "Estimated total tooling cost for the entire project in whole dollars.  Ranges are not allowed.")
        ToolTip1.SetToolTip(Label10, "Estimated quantity of each finished product that will be sold each year.  Ranges are not allowed.")
        ToolTip1.SetToolTip(TextBox10, "Estimated quantity of each finished product that will be sold each year.  Ranges are not allowed.")
        ToolTip1.SetToolTip(Label44, "Estimated dollar amount the customer is willing to pay per unit.  Ranges are not allowed.")
        ToolTip1.SetToolTip(TextBox34, "Estimated dollar amount the customer is willing to pay per unit.  Ranges are not allowed.")

        ToolTip1.Active = True

        '********************************

        Me.Size = MaximumSize

    End Sub

    ''' <summary>
    ''' Clicking any tier radio button clears the other two, so at most one tier is selected.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As System.EventArgs) Handles RadioButton1.Click
        RadioButton2.Checked = False
        RadioButton3.Checked = False
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As System.EventArgs) Handles RadioButton2.Click
        RadioButton1.Checked = False
        RadioButton3.Checked = False
    End Sub

    Private Sub RadioButton3_Click(sender As Object, e As System.EventArgs) Handles RadioButton3.Click
        RadioButton1.Checked = False
        RadioButton2.Checked = False
    End Sub
End Class
