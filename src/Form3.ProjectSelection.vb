' Drives the project list and its detail pane. Filter check boxes and status radio buttons clear
' the detail controls, rebuild the list through UpdateTree and reselect a row in DataGridView1,
' which sets the shared PCurrent index through FindNumDG. Listbox1_Update then reloads that
' project, either over TCP from a status-folder file or from a cached array, before calling
' UpdateProject and Button13_Click and setting admin button visibility. OkToUpdate gates that
' reload: while it is False, Listbox1_Update only reschedules Timer6. UpdateList and
' UpdateOverviewDetails fill combo boxes from backslash-delimited lists, FixText and FixText2 turn
' tag pairs in a RichTextBox into fonts, and DaysMonthsYears formats a day count.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fonts applied by FixText and FixText2: myFont for H1 tags, myFont2 for II and myFont3 for
    ''' BB.
    ''' </summary>
    Friend myFont, myFont2, myFont3 As Font

    ''' <summary>
    ''' Opening and closing tag strings, rebuilt by FixText and FixText2 on every call.
    ''' </summary>
    Friend txt2Srch, txt2Srch2 As String
    ''' <summary>
    ''' 1-based InStr positions of the opening and closing tag from the latest search; 0 means not
    ''' found.
    ''' </summary>
    Friend loc, loc2 As Integer

    ''' <summary>
    ''' Counts failed attempts to select GoToProject. It goes up on the first four failures and the
    ''' message appears on the fifth, when the count exceeds 3; then both it and GoToProject reset
    ''' to 0.
    ''' </summary>
    Friend RetryProjectGotoCount As Integer
    ''' <summary>
    ''' OkToUpdate is set True by UpdateList and by the empty-list branch of the radio handler.
    ''' DoneFixing is set True by FixText once no opening tag remains. InUpdateLoop is cleared in
    ''' the empty-list branch.
    ''' </summary>
    Friend OkToUpdate, DoneFixing, InUpdateLoop As Boolean
    ''' <summary>
    ''' Target width for AddToListbox's left padding.
    ''' </summary>
    Friend Spaces As Integer
    ''' <summary>
    ''' While True, the check box handler does nothing and the radio handler skips row selection.
    ''' </summary>
    Friend NewLoad As Boolean
    Friend AssignedChanged As Boolean
    ''' <summary>
    ''' Together with IEditMode and LoadByIP or LoadBySSL, makes Listbox1_Update fetch the project
    ''' over TCP instead of from the cache.
    ''' </summary>
    Friend PreviewMode As Boolean

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button39 As System.Windows.Forms.Button
    Friend WithEvents Timer6 As System.Windows.Forms.Timer
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents ComboBox24 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView6 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button40 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox109 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox108 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox37 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox36 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox35 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox34 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox33 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox32 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox31 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox30 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox22 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox21 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox20 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox19 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox18 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox17 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox16 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' True when UName equals any of the 26 Assigned fields of Project(PrjNo). The
    ''' non-short-circuiting Or reads every field even after a match, and PrjNo must be a valid
    ''' index into Project.
    ''' </summary>
    Private Shared Function InProject(ByVal PrjNo As Integer, ByVal UName As String) As Boolean
        If (Project(PrjNo).AssignedBizDev = UName) Or (Project(PrjNo).AssignedBizTech = UName) Or (Project(PrjNo).AssignedChannel = UName) _
            Or (Project(PrjNo).AssignedCS = UName) Or (Project(PrjNo).AssignedEngineer = UName) Or (Project(PrjNo).AssignedEngineer2 = UName) Or (Project(PrjNo).AssignedEurope = UName) _
            Or (Project(PrjNo).AssignedFinance = UName) Or (Project(PrjNo).AssignedMarketing = UName) Or (Project(PrjNo).AssignedMfgEngineer = UName) Or (Project(PrjNo).AssignedMolding = UName) _
            Or (Project(PrjNo).AssignedOther = UName) Or (Project(PrjNo).AssignedOther2 = UName) Or (Project(PrjNo).AssignedOther3 = UName) Or (Project(PrjNo).AssignedOther4 = UName) _
            Or (Project(PrjNo).AssignedProduction = UName) Or (Project(PrjNo).AssignedProgramManager = UName) Or (Project(PrjNo).AssignedProjectManager = UName) Or (Project(PrjNo).AssignedPurchasing = UName) _
            Or (Project(PrjNo).AssignedQuality = UName) Or (Project(PrjNo).AssignedSales = UName) Or (Project(PrjNo).AssignedSales2 = UName) Or (Project(PrjNo).AssignedSalesAdmin = UName) _
            Or (Project(PrjNo).AssignedTraining = UName) Or (Project(PrjNo).AssignedValidation = UName) Or (Project(PrjNo).AssignedRMA = UName) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Passes num through CCInt and back to text, then left-pads it with spaces to Spaces
    ''' characters. For example, with Spaces = 5, "42" becomes "   42", and a value already that
    ''' long is returned unpadded. If the CCInt line raises an error, Resume Next skips the
    ''' assignment, so the original text is padded.
    ''' </summary>
    Private Function AddToListbox(ByVal num As String) As String
        On Error Resume Next
        num = CCInt(num).ToString
        While num.Length < Spaces
            num = " " + num
        End While
        Return num
    End Function
    Private Sub CheckBoxA_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged, CheckBox2.CheckedChanged, CheckBox1.CheckedChanged
        On Error Resume Next
        ' Ignored while the form is loading.
        If Me.NewLoad Then Exit Sub
        ' When Button20's text starts with "E", Form4's text-changed handler runs before the
        ' selection is discarded.
        If Me.Button20.Text.StartsWith("E") Then Form4.wpfRTFbox_TextChanged(Form4.Button2, Nothing)
        Application.DoEvents()
        ' The long 50000 ms interval keeps Timer6 from firing while UpdateTree(1) rebuilds the
        ' list. It is cut to 200 ms once a row is known.
        PCurrent = -1
        Me.Timer6.Interval = 50000
        UpdateTree(1)
        Application.DoEvents()


        If Me.DataGridView1.RowCount > 0 Then
            Application.DoEvents()
            ' PCurrent comes from the first cell of the first selected row, looked up by
            ' FindNumDG.
            If Me.DataGridView1.SelectedRows.Count > 0 Then PCurrent = FindNumDG(Me.DataGridView1.SelectedRows(0).Cells(0).Value.ToString)
            ' A short interval plus enabling makes the timer fire soon after the list settles.
            Me.Timer6.Interval = 200
            Me.Timer6.Enabled = True
        Else
            PCurrent = -1
            Me.TabControl1.SelectedIndex = 0
            Me.Label1.Text = "(No project selected)"
            Me.DataGridView2.Rows.Clear()
            Me.TreeView1.Nodes.Clear()
            Me.ProgressBar1.Value = 0
            Me.RichTextBox1.Text = ""

            Me.ComboBox1.Text = ""
            Me.ComboBox2.Text = ""
            Me.ComboBox3.Text = ""
            Me.ComboBox4.Text = ""
            Me.ComboBox5.Text = ""
            Me.ComboBox6.Text = ""
            Me.ComboBox9.Text = ""
            Me.ComboBox12.Text = ""
            Me.ComboBox13.Text = ""
            Me.ComboBox10.Text = ""
            Me.ComboBox16.Text = ""
            Me.ComboBox17.Text = ""
            Me.ComboBox18.Text = ""
            Me.ComboBox19.Text = ""
            Me.ComboBox20.Text = ""
            Me.ComboBox21.Text = ""
            Me.ComboBox22.Text = ""
            Me.ComboBox30.Text = ""
            Me.ComboBox31.Text = ""
            Me.ComboBox32.Text = ""
            Me.ComboBox33.Text = ""
            Me.ComboBox34.Text = ""
            Me.ComboBox35.Text = ""
            Me.ComboBox36.Text = ""
            Me.ComboBox37.Text = ""
            Me.ComboBox38.Text = ""
            Me.ComboBox40.Text = ""
            Me.TextBox1.Text = ""
            Me.TextBox5.Text = ""
            Me.TextBox6.Text = ""

            Me.DataGridView6.Rows.Clear()
            Me.TextBox108.Text = ""
            Me.TextBox109.Text = ""
            Me.ListBox3.Items.Clear()
            Me.Editor1.BodyHtml = ""
        End If
    End Sub
    ''' <summary>
    ''' Wired to Click rather than CheckedChanged, so it runs on each click, including on an
    ''' already-checked button. The details are blanked first, then UpdateTree(2) rebuilds the list
    ''' and CheckBox9 and CheckBox10 are set checked.
    ''' </summary>
    Friend Sub RadioButtonA_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton5.Click, RadioButton4.Click, RadioButton3.Click, RadioButton2.Click, RadioButton1.Click
        On Error Resume Next
        If Me.Button20.Text.StartsWith("E") Then Form4.wpfRTFbox_TextChanged(Form4.Button2, Nothing)
        Application.DoEvents()
        PCurrent = -1
        Me.TabControl1.SelectedIndex = 0
        Me.Label1.Text = "(No project selected)"
        Me.DataGridView2.Rows.Clear()
        Me.TreeView1.Nodes.Clear()
        Me.ProgressBar1.Value = 0
        Me.RichTextBox1.Text = ""

        Me.ComboBox1.Text = ""
        Me.ComboBox2.Text = ""
        Me.ComboBox3.Text = ""
        Me.ComboBox4.Text = ""
        Me.ComboBox5.Text = ""
        Me.ComboBox6.Text = ""
        Me.ComboBox9.Text = ""
        Me.ComboBox12.Text = ""
        Me.ComboBox13.Text = ""
        Me.ComboBox10.Text = ""
        Me.ComboBox16.Text = ""
        Me.ComboBox17.Text = ""
        Me.ComboBox18.Text = ""
        Me.ComboBox19.Text = ""
        Me.ComboBox20.Text = ""
        Me.ComboBox21.Text = ""
        Me.ComboBox22.Text = ""
        Me.ComboBox30.Text = ""
        Me.ComboBox31.Text = ""
        Me.ComboBox32.Text = ""
        Me.ComboBox33.Text = ""
        Me.ComboBox34.Text = ""
        Me.ComboBox35.Text = ""
        Me.ComboBox36.Text = ""
        Me.ComboBox37.Text = ""
        Me.ComboBox38.Text = ""
        Me.ComboBox40.Text = ""
        Me.DataGridView6.Rows.Clear()
        Me.TextBox108.Text = ""
        Me.TextBox109.Text = ""
        Me.ListBox3.Items.Clear()
        Me.Editor1.BodyHtml = ""
        Me.TextBox1.Text = ""
        UpdateTree(2)
        Me.CheckBox9.Checked = True 'These are what are in question
        Me.CheckBox10.Checked = True

        ' Selection happens only when rows exist and the form is not loading.
        If Me.DataGridView1.Rows.Count > 0 And Me.NewLoad = False Then
            Dim kFound As Boolean = False
            Application.DoEvents()
            ' A pending GoToProject is matched against the first cell's text, and the first
            ' matching row becomes both the selection and the current cell.
            If GoToProject > 0 Then
                Dim sGoToProject As String = GoToProject.ToString
                For x As Integer = 0 To Me.DataGridView1.Rows.Count - 1
                    If Me.DataGridView1.Rows(x).Cells(0).Value.ToString = sGoToProject Then
                        Me.DataGridView1.ClearSelection()
                        Me.DataGridView1.Rows(x).Selected = True
                        Me.DataGridView1.CurrentCell = Me.DataGridView1.Rows(x).Cells(0)
                        kFound = True
                        Exit For
                    End If
                Next
                If kFound = False Then
                    Dim Ntxt As String = "Unable to go to Project " + CStr(GoToProject) + "." + CrLf
                    ' When Button27 and Button20 share a back color, a hint about filters is added
                    ' to the message.
                    If Me.Button27.BackColor = Me.Button20.BackColor Then
                        Ntxt += "Filters may be preventing this project from displaying."
                    End If
                    ' Failures are retried silently until the count passes 3, giving later calls
                    ' the chance to find the row.
                    If RetryProjectGotoCount > 3 Then
                        MsgBox(Ntxt)
                        GoToProject = 0
                        RetryProjectGotoCount = 0
                    Else
                        RetryProjectGotoCount += 1
                    End If
                End If
            Else
                ' With no pending GoToProject, the first row is selected, but CurrentCell is left
                ' unchanged.
                Me.DataGridView1.Rows(0).Selected = True
            End If
            If Me.DataGridView1.SelectedRows IsNot Nothing Then PCurrent = FindNumDG(Me.DataGridView1.SelectedRows(0).Cells(0).Value.ToString)
        Else
            ' With no rows, or while loading, there is nothing to select. The pending GoToProject
            ' is handled the same way as in the not-found branch, and OkToUpdate is set True so a
            ' later Listbox1_Update can proceed.
            PCurrent = -1
            If GoToProject > 0 Then
                Dim Ntxt As String = "Unable to go to Project " + CStr(GoToProject) + "." + CrLf
                If Me.Button27.BackColor = Me.Button20.BackColor Then
                    Ntxt += "Filters may be preventing this project from displaying."
                End If
                If RetryProjectGotoCount > 3 Then
                    MsgBox(Ntxt)
                    GoToProject = 0
                    RetryProjectGotoCount = 0
                Else
                    RetryProjectGotoCount += 1
                End If
            End If
            OkToUpdate = True
            InUpdateLoop = False
        End If
        ' Under RadioButton3 or RadioButton4, Button1 is enabled only for IsQuality users. Under
        ' every other status it is always enabled.
        If Me.RadioButton3.Checked Or Me.RadioButton4.Checked Then
            If IsQuality Then
                Me.Button1.Enabled = True
            Else
                Me.Button1.Enabled = False
            End If
        Else
            Me.Button1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the assignment combo boxes from backslash-delimited user lists, skipping blank
    ''' entries. Each list can feed several boxes; Engineer, for example, fills ComboBox1, 10, 37
    ''' and 38. Items are appended without clearing, so each call adds the entries again.
    ''' </summary>
    Private Sub UpdateList()
        On Error Resume Next
        Form1.Enabled = True

        For Each u In Users.Engineer.Split("\"c)
            If String.IsNullOrWhiteSpace(u) = False Then
                Me.ComboBox1.Items.Add(u)
                Me.ComboBox10.Items.Add(u)
                Me.ComboBox37.Items.Add(u)
                Me.ComboBox38.Items.Add(u)
            End If
        Next
        For Each u In Users.Marketing.Split("\"c)
            If String.IsNullOrWhiteSpace(u) = False Then
                Me.ComboBox2.Items.Add(u)
                Me.ComboBox40.Items.Add(u)
            End If
        Next
        For Each u In Users.Purchasing.Split("\"c)
            If String.IsNullOrWhiteSpace(u) = False Then
                Me.ComboBox3.Items.Add(u)
            End If
        Next
        For Each u In Users.Production.Split("\"c)
            If String.IsNullOrWhiteSpace(u) = False Then
                Me.ComboBox4.Items.Add(u)
                Me.ComboBox18.Items.Add(u)
                Me.ComboBox35.Items.Add(u)
            End If
        Next
        For Each u In Users.Sales.Split("\"c)
            If String.IsNullOrWhiteSpace(u) = False Then
                Me.ComboBox5.Items.Add(u)
                Me.ComboBox19.Items.Add(u)
                Me.ComboBox22.Items.Add(u)
                Me.ComboBox30.Items.Add(u)
                Me.ComboBox36.Items.Add(u)
            End If
        Next
        For Each u In Users.Quality.Split("\"c)
            If String.IsNullOrWhiteSpace(u) = False Then
                Me.ComboBox20.Items.Add(u)
            End If
        Next
        For Each u In Users.BizDev.Split("\"c)
            If String.IsNullOrWhiteSpace(u) = False Then
                Me.ComboBox31.Items.Add(u)
                Me.ComboBox32.Items.Add(u)
                Me.ComboBox33.Items.Add(u)
            End If
        Next
        For Each u In Users.Finance.Split("\"c)
            If String.IsNullOrWhiteSpace(u) = False Then
                Me.ComboBox34.Items.Add(u)
            End If
        Next
        For Each u In Users.All.Split("\"c)
            If String.IsNullOrWhiteSpace(u) = False Then
                Me.ComboBox6.Items.Add(u)
                Me.ComboBox9.Items.Add(u)
                Me.ComboBox12.Items.Add(u)
                Me.ComboBox13.Items.Add(u)
                Me.ComboBox16.Items.Add(u)
                Me.ComboBox17.Items.Add(u)
                Me.ComboBox21.Items.Add(u)
                Me.ComboBox24.Items.Add(u)
            End If
        Next
        ' "TEAM" is appended after all user names in ComboBox24.
        Me.ComboBox24.Items.Add("TEAM")
        For Each r In Rooms.Split("\"c)
            If String.IsNullOrWhiteSpace(r) = False Then
                Me.ComboBox7.Items.Add(r)
            End If
        Next
        For Each r In DevLoc.Split("\"c)
            If String.IsNullOrWhiteSpace(r) = False Then
                Me.ComboBox8.Items.Add(r)
            End If
        Next
        ' An empty entry is appended to ComboBox8 after the DevLoc entries.
        Me.ComboBox8.Items.Add("")
        Me.ComboBox11.Items.Add("Customer Approval")
        Me.ComboBox11.Items.Add("Group Review")
        Me.ComboBox11.Items.Add("Validation Plan")
        Me.ComboBox11.Items.Add("Other")
        ' Setting OkToUpdate lets Listbox1_Update stop rescheduling and load the project.
        OkToUpdate = True
        AssignedChanged = False
    End Sub

    ''' <summary>
    ''' Has no Handles clause. After the same Form4 call as the other handlers, it only re-enables
    ''' Timer6.
    ''' </summary>
    Friend Sub ListBox1_Click(sender As Object, e As EventArgs)
        On Error Resume Next
        If Me.Button20.Text.StartsWith("E") Then Form4.wpfRTFbox_TextChanged(Form4.Button2, Nothing)
        Application.DoEvents()
        Me.Timer6.Enabled = True
    End Sub

    Friend Sub Listbox1_Update()
        On Error Resume Next
        PCurrent = -1
        ' Until OkToUpdate is True, the call turns Timer6 off and on again with a 1000 ms
        ' interval, restarting the countdown, and returns without loading anything.
        If OkToUpdate = False Then
            Me.Timer6.Enabled = False
            Me.Timer6.Interval = 1000
            Me.Timer6.Enabled = True
            Exit Sub
        Else
            Me.RichTextBox1.Text = ""
            Dim RefreshThis As Boolean = False
            If Me.DataGridView1.Rows.Count > 0 Then
                ' With rows present but none selected, the method returns with PCurrent left at
                ' -1.
                If Me.DataGridView1.SelectedRows.Count = 0 Then Exit Sub
                PCurrent = FindNumDG(Me.DataGridView1.SelectedRows(0).Cells(0).Value.ToString)
            Else
                PCurrent = -1
            End If

            ' The checked status radio button picks the subfolder under PMPath. For example,
            ' Number "1234" under Active requests PMPath\Active\P1234.DAT. If no radio button is
            ' checked, nothing is reloaded.
            If (PreviewMode Or IEditMode) And (LoadByIP Or LoadBySSL) Then
                Dim sPath As String
                If RadioButton1.Checked Then
                    sPath = PMPath + "\Active"
                ElseIf RadioButton2.Checked Then
                    sPath = PMPath + "\Pending"
                ElseIf RadioButton3.Checked Then
                    sPath = PMPath + "\Rejected"
                ElseIf RadioButton4.Checked Then
                    sPath = PMPath + "\Completed"
                ElseIf RadioButton5.Checked Then
                    sPath = PMPath + "\Hold"
                Else
                    Exit Sub
                End If

                Dim P2GetPath As String = sPath + "\P" + Project(PCurrent).Number + ".DAT"

                Dim FetchedProject As ProjectType = RequestProjectByTCP(P2GetPath, True)
                ' The fetched record replaces Project(PCurrent) only when it carries a non-empty
                ' Number.
                If String.IsNullOrEmpty(FetchedProject.Number) = False Then Project(PCurrent) = FetchedProject
            Else
                ' CachedPointer = 1 selects CachedActive1; any other value selects CachedActive2.
                ' The first entry with the same Number replaces Project(PCurrent), and with no
                ' match the existing entry is kept.
                Dim Pj = If(CachedPointer = 1, CachedActive1, CachedActive2)
                For x As Integer = 0 To Pj.Length - 1
                    If Project(PCurrent).Number = Pj(x).Number Then
                        Project(PCurrent) = Pj(x)
                        Exit For
                    End If
                Next
            End If
            ' UpdateProject and then Button13_Click run on the refreshed entry.
            UpdateProject(PCurrent, False, False)
            Button13_Click(Button13, Nothing)
            If Not InMeeting Then
                If IsReserveAdmin Or ("\" + Users.LimitedAdmin + "\").Contains("\" + UserName + "|" + Project(PCurrent).ProductFamily + "\") Then
                    Me.Button39.Visible = True
                ElseIf IsReserveAdmin = False And IsSysAdmin = False And IsECOAdmin = False Then
                    Me.Button39.Visible = False
                    IsAdmin = False
                    Me.Button20.Visible = False
                    Me.Button40.Visible = False
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Formats only the first tag pair TT. InStr is 1-based, so loc - 1 gives the 0-based start for
    ''' Select, and the length loc2 - loc covers the opening tag plus the enclosed text. The fixed
    ''' lengths 5 and 4 assume a two-character tag. The closing tag is removed before the opening
    ''' tag so that loc stays valid. For example, "x&lt;H1&gt;Hi&lt;/H1&gt;" gives loc 2 and loc2 8,
    ''' and ends as "xHi" with "Hi" in myFont.
    ''' </summary>
    Private Sub FixText(ByVal TT As String, ByVal RTB As RichTextBox)
        txt2Srch = "<" + TT + ">"
        txt2Srch2 = "</" + TT + ">"
        On Error Resume Next
        loc = InStr(1, RTB.Text, txt2Srch, CompareMethod.Text)
        loc2 = InStr(1, RTB.Text, txt2Srch2, CompareMethod.Text)
        If loc > 0 Then
            RTB.Select(loc - 1, loc2 - loc)
            If TT = "H1" Then RTB.SelectionFont = myFont
            If TT = "II" Then RTB.SelectionFont = myFont2
            If TT = "BB" Then RTB.SelectionFont = myFont3
            RTB.Select(loc2 - 1, 5)
            RTB.SelectedText = ""
            RTB.Select(loc - 1, 4)
            RTB.SelectedText = ""
        Else
            ' When no opening tag remains, the box is locked and DoneFixing reports completion.
            RTB.ReadOnly = True
            DoneFixing = True
        End If
    End Sub
    ''' <summary>
    ''' Formats every tag pair TT, not just the first. The search starts at JPos, and tags other
    ''' than H1, II and BB are stripped without a font change. The box is writable only while the
    ''' edits are made.
    ''' </summary>
    Private Sub FixText2(ByVal TT As String, ByVal RTB As RichTextBox)
        txt2Srch = "<" + TT + ">"
        txt2Srch2 = "</" + TT + ">"
        RTB.ReadOnly = False
        Dim JPos As Integer = 1
        Do While JPos > 0
            loc = InStr(JPos, RTB.Text, txt2Srch, CompareMethod.Text)
            loc2 = InStr(JPos, RTB.Text, txt2Srch2, CompareMethod.Text)
            ' Stops when there is no opening tag or when the closing tag does not follow it.
            If loc > 0 And loc2 > loc Then
                RTB.Select(loc - 1, loc2 - loc)
                Select Case TT
                    Case "H1"
                        RTB.SelectionFont = myFont
                    Case "II"
                        RTB.SelectionFont = myFont2
                    Case "BB"
                        RTB.SelectionFont = myFont3
                End Select
                RTB.Select(loc2 - 1, 5)
                RTB.SelectedText = ""
                RTB.Select(loc - 1, 4)
                RTB.SelectedText = ""
                ' Removing the tags shifts the remaining text left, so the next search resumes at
                ' the old opening position.
                JPos = loc
            Else
                Exit Do
            End If
        Loop
        RTB.ReadOnly = True
    End Sub

    ''' <summary>
    ''' Refills the product family, program type, initiative and priority lists. Unlike UpdateList,
    ''' each box is cleared first, so repeated calls do not duplicate entries.
    ''' </summary>
    Private Sub UpdateOverviewDetails()
        Dim sTemp As String

        Me.ComboBox26.Items.Clear()
        For Each tmpStr In ProductFamilies.Split(CChar("\"))
            If String.IsNullOrWhiteSpace(tmpStr) = False Then Me.ComboBox26.Items.Add(tmpStr)
        Next

        Me.ComboBox27.Items.Clear()
        For Each tmpStr In ProgramTypes.Split(CChar("\"))
            If String.IsNullOrWhiteSpace(tmpStr) = False Then Me.ComboBox27.Items.Add(tmpStr)
        Next

        Me.ComboBox28.Items.Clear()
        For Each tmpStr In Initiatives.Split(CChar("\"))
            If String.IsNullOrWhiteSpace(tmpStr) = False Then Me.ComboBox28.Items.Add(tmpStr)
        Next

        sTemp = "Critical\Important\Normal\Low"
        Me.ComboBox39.Items.Clear()
        For Each tmpStr In sTemp.Split(CChar("\"))
            If String.IsNullOrWhiteSpace(tmpStr) = False Then Me.ComboBox39.Items.Add(tmpStr)
        Next
    End Sub


    ''' <summary>
    ''' Uses 30-day months and 365-day years. For example, 1 gives "1 day", 0 gives "0 days", 45
    ''' gives "1 month 15 days", 60 gives "2 months", and 364 gives "12 months 4 days".
    ''' </summary>
    Private Shared Function DaysMonthsYears(ByVal InDays As Integer) As String
        If InDays = 1 Then
            DaysMonthsYears = "1 day"
        ElseIf InDays < 31 Then
            DaysMonthsYears = InDays.ToString + " days"
        ElseIf InDays < 365 Then
            Dim Temp As Integer = CInt(InDays \ 30)
            DaysMonthsYears = Temp.ToString + " month"
            If Temp <> 1 Then DaysMonthsYears += "s"
            Temp = InDays - (Temp * 30)
            If Temp <> 0 Then DaysMonthsYears += " " + Temp.ToString + " day"
            If Temp > 1 Then DaysMonthsYears += "s"
        Else
            ' The month part is always written here, even when zero: 365 gives "1 year 0 months",
            ' and 400 gives "1 year 1 month 5 days". Days are added only when non-zero, singular
            ' for 1.
            Dim Years As Integer = InDays \ 365
            DaysMonthsYears = Years.ToString + " year"
            If Years <> 1 Then DaysMonthsYears += "s"
            Dim Temp As Integer = (InDays - (365 * Years)) \ 30
            DaysMonthsYears += " " + Temp.ToString + " month"
            If Temp <> 1 Then DaysMonthsYears += "s"
            Temp = InDays - (365 * Years) - (Temp * 30)
            If Temp <> 0 Then DaysMonthsYears += " " + Temp.ToString + " day"
            If Temp > 1 Then DaysMonthsYears += "s"
        End If
    End Function

End Class
