' Sets up the editing form at load time and fetches priority lists from a shared folder. Load
' chooses what is visible and editable from the role flags (IsAdmin, IsReserveAdmin, IsPricing,
' IsQuality, IEditMode). It restyles controls collected from the form and its two tab controls,
' and applies larger fonts when DPIScale exceeds 1. It then lays out overlay panels, resets the
' shared edit and meeting flags, and starts the timers last. The two fetch methods pass their
' paths to GetFileThread through the shared GFTInput, GFTResult and InGFT fields. Each pumps
' messages until InGFT turns False, then reads the first line of the copied file into
' PriorityList.
Option Explicit On
Imports LiveSwitch.TextControl
Imports System.Windows.Forms
Imports System
Imports System.IO
Imports System.Drawing
Imports System.ComponentModel
Imports System.Net.Sockets
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Threading
Imports System.Reflection

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If (0 And (UserName = "DEVUSER")) Then
            Dim NewDPI As String
            NewDPI = InputBox("Enter new DPI scale:")
            If (CCDbl(NewDPI) > 0) Then
                DPIScale = CCDbl(NewDPI)
            End If
        End If

        ' Stores the right edge of CheckBox12 in form pixels as of load time. For example, Left
        ' 600 and Width 90 give 690.
        InitialMinWidth = CheckBox12.Left + CheckBox12.Width

        ' The handlers are attached at run time rather than through Handles clauses, so a grid
        ' edit or double-click reaches these two methods only after this line.
        AddHandler DataGridView6.CellBeginEdit, AddressOf DataGridView6_CellBeginEdit
        AddHandler DataGridView6.CellDoubleClick, AddressOf DataGridView6_CellDoubleClick

        ' The prompt is five short lines joined with CrLf so it fits a narrow label. Label218
        ' holds it but stays hidden until something shows it.
        DefaultEditText = "Save or Cancel" + CrLf + "Changes to" & CrLf & "Select a" & CrLf & "Different" & CrLf & "Project"
        Label218.Text = DefaultEditText
        Label218.Visible = False

        DataGridView6.Height = Panel3.Height

        SetupDefaultTypes()
        ' Editor1 can be edited only by users with IsAdmin or IsReserveAdmin. Everyone else gets
        ' it read-only.
        If (Not IsAdmin) And (Not IsReserveAdmin) Then
            Editor1.ReadOnly = True
        Else
            Editor1.ReadOnly = False
        End If
        Me.BackColor = Color.WhiteSmoke
        RichTextBox1.BackColor = Color.White
        RichTextBox2.BackColor = Color.White
        ' Outside IEditMode the twenty buttons Button88 to Button107 are hidden. In IEditMode
        ' those buttons keep their designer visibility, while ComboBox11 and Label159 are shown
        ' and Button1 becomes an orange Help button.
        If Not IEditMode Then

            Button88.Visible = False
            Button89.Visible = False
            Button90.Visible = False
            Button91.Visible = False
            Button92.Visible = False
            Button93.Visible = False
            Button94.Visible = False
            Button95.Visible = False
            Button96.Visible = False
            Button97.Visible = False
            Button98.Visible = False
            Button99.Visible = False
            Button100.Visible = False
            Button101.Visible = False
            Button102.Visible = False
            Button103.Visible = False
            Button104.Visible = False
            Button105.Visible = False
            Button106.Visible = False
            Button107.Visible = False
        Else

            ComboBox11.Visible = True
            Label159.Visible = True
            Button1.Text = "Help"
            Button1.BackColor = Color.Orange

        End If

        ' Builds one flat list of controls for restyling: the form's direct children, each tab
        ' page of TabControl1 and TabControl2 with its children, and the children of GroupBoxes
        ' placed directly on a page. Controls nested deeper, such as a GroupBox inside a GroupBox,
        ' are not collected. A control gathered twice only gets the same colours again.
        Dim AllAC As Control
        Dim AllControls As New Collection
        For Each AllAC In Me.Controls
            AllControls.Add(AllAC)
        Next

        Dim TC As Control
        For Each TC In TabControl1.Controls
            AllControls.Add(TC)
            ' The type tests use "Is GetType(...)", which matches the exact type only. A class
            ' derived from TabPage, GroupBox, Button and so on is skipped by this check and by the
            ' styling below.
            If TC.GetType Is GetType(TabPage) Then
                Dim TCC As Control
                For Each TCC In TC.Controls
                    AllControls.Add(TCC)
                    If TCC.GetType Is GetType(GroupBox) Then
                        Dim TCCC As Control
                        For Each TCCC In TCC.Controls
                            AllControls.Add(TCCC)
                        Next
                    End If
                Next
            End If
        Next

        Dim TC2 As Control
        For Each TC2 In TabControl2.Controls
            AllControls.Add(TC2)
            If TC2.GetType Is GetType(TabPage) Then
                Dim TC2C As Control
                For Each TC2C In TC2.Controls
                    AllControls.Add(TC2C)
                    If TC2C.GetType Is GetType(GroupBox) Then
                        Dim TC2CC As Control
                        For Each TC2CC In TC2C.Controls
                            AllControls.Add(TC2CC)
                        Next
                    End If
                Next
            End If
        Next

        Dim AC As Control
        For Each AC In AllControls
            If AC.GetType Is GetType(Button) Then
                ' Only buttons still on a Transparent background get the light blue scheme, and
                ' the listed buttons are excluded. A button given any other colour in the designer
                ' keeps it.
                If (AC IsNot Button20) And (AC IsNot Button27) And (AC IsNot Button43) And (AC IsNot Button62) And (AC IsNot Button42) And
                            (AC IsNot Button45) And (AC IsNot Button46) And (AC IsNot Button47) And (AC IsNot Button27) And (AC.BackColor = Color.Transparent) Then
                    AC.BackColor = Color.LightBlue
                    AC.ForeColor = Color.Black
                End If
            End If
            If AC.GetType Is GetType(Label) Or AC.GetType Is GetType(CheckBox) Or AC.GetType Is GetType(RadioButton) Then
                ' Labels, check boxes and radio buttons turn MidnightBlue, except the control
                ' named Label226, which keeps its own colour.
                If Not (AC.Name = "Label226") Then AC.ForeColor = Color.MidnightBlue
            End If
            ' A TextBox whose background is Gainsboro keeps it. Every other exact TextBox is made
            ' white.
            If (AC.GetType Is GetType(TextBox)) And (AC.BackColor <> Color.Gainsboro) Then AC.BackColor = Color.White
            If (AC.GetType Is GetType(ComboBox)) Or (AC.GetType Is GetType(ListBox)) Then AC.BackColor = Color.White
            If AC.GetType Is GetType(GroupBox) Then AC.ForeColor = Color.MidnightBlue
            If AC.GetType Is GetType(TabControl) Then
            End If
        Next

        Try
            ' An error from UpdateOverviewDetails is reported in a message box, and loading
            ' continues with the rest of the setup.
            UpdateOverviewDetails()
        Catch ex As Exception
            MsgBox("Error:  UpdateOverviewDetails" & CrLf & ex.Message)

        End Try

        Dim MyFontNT As String = TabControl1.Font.Name
        Dim MyFontS As Integer = (8.25) * DPIScale
        Dim MyFontNB As String = ListBox1A.Font.Name
        ' Assigning to an Integer rounds the scaled size, with halves going to the even number.
        ' DPIScale 1.5 gives 15, and 1.25 gives 12.5, which becomes 12.
        Dim MyFontSB As Integer = (10) * DPIScale

        Using myFontB As New Drawing.Font(MyFontNB, MyFontSB, FontStyle.Regular)

            Dim MyFontSize As Single = CInt((8) / DPIScale)
            Dim MyFontSTD As Single = 8
            ' This local myFont is an 8 pt font in ListBox1A's family and sets the form and the
            ' many controls below. It is separate from the field Me.myFont, which is built from
            ' myFontDefault on the next line.
            Dim myFont As New Font(ListBox1A.Font.Name, MyFontSTD, FontStyle.Regular)
            ' The summary's heading, italic and bold spans (FixText2), from its font myFontDefault.
            Me.myFont = New Font(myFontDefault.FontFamily, myFontDefault.Size + 4, FontStyle.Bold)
            myFont2 = New Font(myFontDefault, FontStyle.Italic)
            myFont3 = New Font(myFontDefault, FontStyle.Bold)
            Dim myFontNS As Single = 9
            Using myFontN As New Font(Label1.Font.Name, myFontNS, FontStyle.Regular)
                Using myFontNB2 As New Font(Label1.Font.Name, myFontNS, FontStyle.Bold)

                    Timer9.Interval = 5
                    ' Me.Font uses the local 8 pt font whatever the scale, so child controls that
                    ' inherit the form font start from it.
                    Me.Font = myFont
                    ' CheckedListBox1 takes myFontDefault2 here. CLB1 later copies this font, so
                    ' this line must stay ahead of the CLB1 setup.
                    CheckedListBox1.Font = myFontDefault2

                    ' Fonts are replaced only when DPIScale is greater than 1. At 1 or below, the
                    ' designer fonts stay except for the form font and CheckedListBox1.
                    If (DPIScale > 1) Then
                        ' myFontB, myFontN and myFontNB2 are disposed when their Using blocks end.
                        ' The controls therefore get clones, which stay valid after that. The
                        ' local myFont is not in a Using block, so it is assigned directly and
                        ' shared.
                        ListBox1A.Font = CType(myFontB.Clone(), Font)
                        ' At high scale ListBox1A goes back to normal drawing and CheckBox7 is
                        ' disabled.
                        ListBox1A.DrawMode = DrawMode.Normal
                        CheckBox7.Enabled = False
                        Label2.Font = CType(myFontN.Clone(), Font)
                        Label4.Font = CType(myFontN.Clone(), Font)
                        Label1.Font = CType(myFontNB2.Clone(), Font)
                        Label3.Font = CType(myFontNB2.Clone(), Font)
                        ListBox2.Font = myFont
                        ListBox3.Font = myFont
                        ListBox4.Font = myFont
                        ListBox5.Font = myFont
                        TextBox1.Font = myFont
                        TextBox2.Font = myFont
                        TextBox3.Font = myFont
                        TextBox4.Font = myFont
                        TextBox5.Font = myFont
                        TextBox6.Font = myFont
                        TextBox7.Font = myFont
                        TextBox8.Font = myFont
                        TextBox9.Font = myFont
                        TextBox10.Font = myFont
                        TextBox11.Font = myFont
                        TextBox12.Font = myFont
                        TextBox13.Font = myFont
                        TextBox14.Font = myFont
                        TextBox15.Font = myFont
                        TextBox16.Font = myFont
                        TextBox17.Font = myFont
                        TextBox18.Font = myFont
                        TextBox19.Font = myFont
                        TextBox20.Font = myFont
                        TextBox21.Font = myFont
                        TextBox22.Font = myFont
                        TextBox23.Font = myFont
                        TextBox24.Font = myFont
                        TextBox25.Font = myFont
                        TextBox26.Font = myFont
                        TextBox27.Font = myFont
                        TextBox28.Font = myFont
                        TextBox29.Font = myFont
                        TextBox30.Font = myFont
                        TextBox31.Font = myFont
                        TextBox32.Font = myFont
                        TextBox33.Font = myFont
                        TextBox34.Font = myFont
                        TextBox35.Font = myFont
                        TextBox36.Font = myFont
                        TextBox37.Font = myFont
                        TextBox38.Font = myFont
                        TextBox39.Font = myFont
                        TextBox40.Font = myFont
                        TextBox41.Font = myFont
                        TextBox42.Font = myFont
                        TextBox43.Font = myFont
                        TextBox44.Font = myFont
                        TextBox45.Font = myFont
                        TextBox46.Font = myFont
                        TextBox47.Font = myFont
                        TextBox48.Font = myFont
                        TextBox49.Font = myFont
                        TextBox50.Font = myFont
                        TextBox51.Font = myFont
                        TextBox52.Font = myFont
                        TextBox53.Font = myFont
                        TextBox54.Font = myFont
                        TextBox55.Font = myFont
                        TextBox56.Font = myFont
                        TextBox57.Font = myFont
                        TextBox58.Font = myFont
                        TextBox59.Font = myFont
                        TextBox60.Font = myFont
                        TextBox61.Font = myFont
                        TextBox62.Font = myFont
                        TextBox63.Font = myFont
                        TextBox64.Font = myFont
                        TextBox65.Font = myFont
                        TextBox66.Font = myFont
                        TextBox67.Font = myFont
                        TextBox68.Font = myFont
                        TextBox69.Font = myFont
                        TextBox70.Font = myFont
                        TextBox71.Font = myFont
                        TextBox72.Font = myFont
                        TextBox73.Font = myFont
                        TextBox74.Font = myFont
                        TextBox75.Font = myFont
                        TextBox76.Font = myFont
                        TextBox77.Font = myFont
                        TextBox78.Font = myFont
                        TextBox79.Font = myFont
                        TextBox80.Font = myFont
                        TextBox81.Font = myFont
                        TextBox82.Font = myFont
                        TextBox83.Font = myFont
                        TextBox84.Font = myFont
                        TextBox85.Font = myFont
                        TextBox86.Font = myFont
                        TextBox87.Font = myFont
                        TextBox88.Font = myFont
                        TextBox89.Font = myFont
                        TextBox90.Font = myFont
                        TextBox91.Font = myFont
                        TextBox92.Font = myFont
                        TextBox93.Font = myFont
                        TextBox94.Font = myFont
                        TextBox95.Font = myFont
                        TextBox96.Font = myFont
                        TextBox97.Font = myFont
                        TextBox98.Font = myFont
                        TextBox99.Font = myFont
                        TextBox101.Font = myFont
                        TextBox102.Font = myFont
                        TextBox103.Font = myFont
                        TextBox104.Font = myFont
                        TextBox105.Font = myFont
                        TextBox106.Font = myFont
                        TextBox107.Font = myFont
                        TextBox108.Font = myFont
                        TextBox109.Font = myFont
                        TextBox110.Font = myFont
                        TextBox111.Font = myFont
                        TextBox112.Font = myFont
                        TextBox113.Font = myFont
                        TextBox114.Font = myFont
                        TextBox115.Font = myFont
                        TextBox116.Font = myFont
                        TextBox117.Font = myFont
                        TextBox118.Font = myFont
                        TextBox119.Font = myFont
                        TextBox120.Font = myFont
                        TextBox121.Font = myFont
                        TextBox122.Font = myFont
                        TextBox123.Font = myFont
                        TextBox124.Font = myFont
                        TextBox125.Font = myFont
                        TreeView1.Font = myFont
                        ComboBox1.Font = myFont
                        ComboBox2.Font = myFont
                        ComboBox3.Font = myFont
                        ComboBox4.Font = myFont
                        ComboBox5.Font = myFont
                        ComboBox6.Font = myFont
                        ComboBox7.Font = myFont
                        ComboBox8.Font = myFont
                        ComboBox9.Font = myFont
                        ComboBox10.Font = myFont
                        ComboBox11.Font = myFont
                        ComboBox12.Font = myFont
                        ComboBox13.Font = myFont
                        ComboBox14.Font = myFont
                        ComboBox15.Font = myFont
                        ComboBox16.Font = myFont
                        ComboBox17.Font = myFont
                        ComboBox18.Font = myFont
                        ComboBox19.Font = myFont
                        ComboBox20.Font = myFont
                        ComboBox21.Font = myFont
                        ComboBox22.Font = myFont
                        ComboBox23.Font = myFont
                        ComboBox24.Font = myFont
                        ComboBox25.Font = myFont
                        ComboBox26.Font = myFont
                        ComboBox27.Font = myFont
                        ComboBox28.Font = myFont
                        ComboBox29.Font = myFont
                        ComboBox30.Font = myFont
                        ComboBox31.Font = myFont
                        ComboBox32.Font = myFont
                        ComboBox33.Font = myFont
                        ComboBox34.Font = myFont
                        ComboBox35.Font = myFont
                        ComboBox36.Font = myFont
                        ComboBox37.Font = myFont
                        ComboBox38.Font = myFont
                        ComboBox40.Font = myFont
                        ListBox2.Font = myFont
                        ListBox3.Font = myFont
                        ListBox4.Font = myFont
                        ListBox5.Font = myFont
                        ListBox6.Font = myFont
                        ListBox7.Font = myFont
                        DateTimePicker1.Font = myFont
                        DateTimePicker2.Font = myFont
                        DateTimePicker3.Font = myFont
                        DateTimePicker4.Font = myFont
                        DateTimePicker5.Font = myFont
                        DateTimePicker6.Font = myFont
                        TabControl1.Font = myFont
                        TabControl2.Font = myFont
                    End If

                End Using
            End Using
        End Using

        ' Panel4 is sized and placed to cover DataGridView6 exactly. The Gantt chart fills it
        ' except for a bottom strip kept for HScrollBar1. With a panel height of 400 and a
        ' scrollbar height of 17, the chart is 383 high and the scrollbar top is 383.
        Panel4.Top = DataGridView6.Top
        Panel4.Left = DataGridView6.Left
        Panel4.Width = DataGridView6.Width
        Panel4.Height = DataGridView6.Height
        GanttChart1.Top = 0
        GanttChart1.Left = 0
        GanttChart1.Width = Panel4.Width
        GanttChart1.Height = Panel4.Height - HScrollBar1.Height
        HScrollBar1.Top = Panel4.Height - HScrollBar1.Height
        HScrollBar1.Left = GanttChart1.Left
        HScrollBar1.Width = GanttChart1.Width
        ' The chart panel starts hidden, so the grid is what shows first.
        Panel4.Visible = False
        ' CheckBox11 is stacked on CheckBox13's position, so the two share one spot on screen.
        CheckBox11.Top = CheckBox13.Top
        CheckBox11.Left = CheckBox13.Left

        Try
            ' CLB1 replaces CheckedListBox1 on TabPage4 and copies its position, size, font and
            ' anchor. Its item height is scaled by DPIScale, so 16 at a scale of 1.5 becomes 24.
            TabPage4.Controls.Add(CLB1)
            CLB1.Left = CheckedListBox1.Left
            CLB1.Top = CheckedListBox1.Top
            CLB1.Font = CheckedListBox1.Font
            CLB1.Width = CheckedListBox1.Width
            CLB1.Height = CheckedListBox1.Height
            CLB1.Anchor = CheckedListBox1.Anchor
            CLB1.ItemHeight = CLB1.ItemHeight * DPIScale
            ' CheckedListBox1 is hidden only after every copy step succeeds. If an earlier step
            ' throws, the error is swallowed, CheckedListBox1 stays visible, and CLB1 may already
            ' sit on the page.
            CheckedListBox1.Visible = False
            CLB1.Visible = True
        Catch ex As Exception

        End Try

        Timer9.Interval = 5

        ' Timer12 starts here, before the DoEvents calls further down. Its ticks can therefore run
        ' while Load is still finishing.
        Timer12.Interval = 500
        Timer12.Enabled = True
        ' Buttons 64, 122 and 123 stay visible only when UserName equals the name compared here.
        If UserName <> "DEVUSER" Then
            Button64.Visible = False
            Button122.Visible = False
            Button123.Visible = False
        End If

        ' Button70 needs IsAdmin or IsReserveAdmin.
        If (Not IsAdmin AndAlso Not IsReserveAdmin) Then Button70.Visible = False

        Try
        Catch ex As Exception

        End Try

        SetButtonColor()

        ' Preview mode is switched on only when it was requested and the data is being loaded by
        ' IP or by SSL. A request without either source is ignored.
        If (PreviewModeRequested) Then
            If (LoadByIP Or LoadBySSL) Then
                PreviewMode = True
            End If
        End If

        ' Under SSL, Label104 shows the saved remote address, or the failover address after a
        ' remote failure, and CheckBox6 is locked. Otherwise it shows ActiveServer and CheckBox6
        ' can be toggled.
        CheckBox6.Checked = LoadByIP
        If (LoadBySSL) Then
            If (Not RemoteIPFailure) Then
                Label104.Text = SavedRemoteIP
            Else
                Label104.Text = SavedRemoteIPFailover
            End If
            CheckBox6.Enabled = False
        Else
            Label104.Text = ActiveServer
            CheckBox6.Enabled = True
        End If

        OkToUpdate = False
        ' Form1 is disabled while this form runs its setup. Clicks on it are ignored from here on.
        Form1.Enabled = False
        StartupComplete = True
        NewLoad = True
        CostChanged = False
        AssignedChanged = False
        OverrideFilters = False
        If (1 Or (Not IsAdmin And Not IsReserveAdmin)) Then
            TabSubtractor = -1
            ' Disposing TabPage16 removes it from its tab control. TabSubtractor is set to -1 in
            ' the same step.
            TabPage16.Dispose()
        End If

        ComboBox14.Items.Clear()
        Try
            ' Group names are split on backslashes and empty pieces are dropped, so "A\\B\" yields
            ' A and B. If OutsideGroupList is Nothing, the exception is reported and the list
            ' stays empty. The blank entry below is still added last as an empty choice in both
            ' cases.
            For Each itm As String In OutsideGroupList.Split(New Char() {"\"c}, StringSplitOptions.RemoveEmptyEntries)
                ComboBox14.Items.Add(itm)
            Next
        Catch ex As Exception
            MsgBox("Error -31120:  ComboBox14.Items.Add / OutsideGroupList" & CrLf & ex.Message)
        End Try
        ComboBox14.Items.Add("")

        ' Editing controls start locked until a project is chosen for editing. TextBox12 and
        ' TextBox13 are read-only, and the groups and buttons are disabled.
        Button23.Enabled = False
        Button108.Enabled = False
        TextBox12.ReadOnly = True
        TextBox13.ReadOnly = True
        GroupBox3.Enabled = False
        GroupBox4.Enabled = False
        GroupBox5.Enabled = False
        Button36.Enabled = False
        Button37.Enabled = False
        Button38.Enabled = False
        TextBox75.Enabled = False
        TextBox76.Enabled = False
        ComboBox14.Enabled = False
        If IsReserveAdmin Then
            Button39.Visible = True
        End If

        Try
            If (DPIScale > 1) Then
            End If
        Catch ex As Exception
            MsgBox("Error -31121:  DPI" + CrLf & ex.Message)
        End Try


        Try
            ' DoubleBuffered is a non-public property, so it is set through reflection on every
            ' grid and combo box. GetProperty returns Nothing if the property cannot be found, and
            ' SetValue then throws. Because the grids and combo boxes share one Try, a failure on
            ' a grid leaves every combo box unbuffered and shows a message.
            Dim AddressDGV As PropertyInfo = GetType(DataGridView).GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic)
            AddressDGV.SetValue(DataGridView1, True, Nothing)
            AddressDGV.SetValue(DataGridView2, True, Nothing)
            AddressDGV.SetValue(DataGridView3, True, Nothing)
            AddressDGV.SetValue(DataGridView4, True, Nothing)
            AddressDGV.SetValue(DataGridView5, True, Nothing)
            AddressDGV.SetValue(DataGridView6, True, Nothing)

            Dim AddressCBX As PropertyInfo = GetType(ComboBox).GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic)
            AddressCBX.SetValue(ComboBox1, True, Nothing)
            AddressCBX.SetValue(ComboBox2, True, Nothing)
            AddressCBX.SetValue(ComboBox3, True, Nothing)
            AddressCBX.SetValue(ComboBox4, True, Nothing)
            AddressCBX.SetValue(ComboBox5, True, Nothing)
            AddressCBX.SetValue(ComboBox6, True, Nothing)
            AddressCBX.SetValue(ComboBox7, True, Nothing)
            AddressCBX.SetValue(ComboBox8, True, Nothing)
            AddressCBX.SetValue(ComboBox9, True, Nothing)
            AddressCBX.SetValue(ComboBox10, True, Nothing)
            AddressCBX.SetValue(ComboBox11, True, Nothing)
            AddressCBX.SetValue(ComboBox12, True, Nothing)
            AddressCBX.SetValue(ComboBox13, True, Nothing)
            AddressCBX.SetValue(ComboBox14, True, Nothing)
            AddressCBX.SetValue(ComboBox15, True, Nothing)
            AddressCBX.SetValue(ComboBox16, True, Nothing)
            AddressCBX.SetValue(ComboBox17, True, Nothing)
            AddressCBX.SetValue(ComboBox18, True, Nothing)
            AddressCBX.SetValue(ComboBox19, True, Nothing)
            AddressCBX.SetValue(ComboBox20, True, Nothing)
            AddressCBX.SetValue(ComboBox21, True, Nothing)
            AddressCBX.SetValue(ComboBox22, True, Nothing)
            AddressCBX.SetValue(ComboBox23, True, Nothing)
            AddressCBX.SetValue(ComboBox24, True, Nothing)
            AddressCBX.SetValue(ComboBox25, True, Nothing)
            AddressCBX.SetValue(ComboBox26, True, Nothing)
            AddressCBX.SetValue(ComboBox27, True, Nothing)
            AddressCBX.SetValue(ComboBox28, True, Nothing)
            AddressCBX.SetValue(ComboBox29, True, Nothing)
            AddressCBX.SetValue(ComboBox30, True, Nothing)
            AddressCBX.SetValue(ComboBox31, True, Nothing)
            AddressCBX.SetValue(ComboBox32, True, Nothing)
            AddressCBX.SetValue(ComboBox33, True, Nothing)
            AddressCBX.SetValue(ComboBox34, True, Nothing)
            AddressCBX.SetValue(ComboBox35, True, Nothing)
            AddressCBX.SetValue(ComboBox36, True, Nothing)
            AddressCBX.SetValue(ComboBox37, True, Nothing)
            AddressCBX.SetValue(ComboBox38, True, Nothing)
            AddressCBX.SetValue(ComboBox40, True, Nothing)

        Catch ex As Exception
            MsgBox("Error -31122:  DPI" + CrLf & ex.Message)
        End Try
        Try
            ' Failures for the split containers are ignored without a message.
            Dim AddressSPLC As PropertyInfo = GetType(SplitContainer).GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic)
            AddressSPLC.SetValue(SplitContainer1, True, Nothing)
            AddressSPLC.SetValue(SplitContainer2, True, Nothing)
        Catch ex As Exception

        End Try

        ' Layout of DataGridView6 is held off while InitialResizeWindow resizes things, so the
        ' grid lays itself out once on ResumeLayout. The DoEvents calls let pending paint and
        ' resize messages run at each point.
        DataGridView6.SuspendLayout()
        InitialResizeWindow()
        Application.DoEvents()
        DataGridView6.ResumeLayout()
        Application.DoEvents()

        ' The button text includes MeetingSpec.Interval, for example "Start Weekly Meeting Now"
        ' when the interval is "Weekly".
        Button20.Text = "Start " & MeetingSpec.Interval & " Meeting Now"
        ' These lines reset the shared edit and meeting flags, so a fresh load starts out of edit
        ' and meeting mode whatever an earlier session left.
        InEditForm = True
        Editing = False
        InMeeting = False
        Ref = False
        GMOH = False
        SKF = False
        EditMeeting = False
        Button17.Enabled = False
        Button18.Enabled = False
        Button41.Enabled = False
        EnableResourcesTab(False)
        TextBox1.ReadOnly = True
        Button21.Enabled = False
        Button30.Enabled = False
        Button31.Enabled = False
        Button11.Enabled = False
        TextBox5.Enabled = False
        InUpdateLoop = False

        Timer1.Interval = 100
        If (IsAdmin) Then
            Button20.Visible = True
        Else
            Button20.Visible = False
        End If
        Application.DoEvents()
        Try
            ' When the project grid has rows, the first row is selected and PCurrent comes from
            ' its first cell through FindNumDG. An empty grid leaves PCurrent and Button1
            ' unchanged and does not start Timer8. A first cell whose Value is Nothing throws
            ' here, and the error is reported.
            If DataGridView1.Rows.Count > 0 Then
                DataGridView1.Rows.Item(0).Selected = True
                If Not (DataGridView1.SelectedRows Is Nothing) Then
                    PCurrent = FindNumDG(DataGridView1.SelectedRows.Item(0).Cells(0).Value.ToString)
                End If
                Timer8.Interval = 5
                Timer8.Enabled = True
                ' In the modes of RadioButton3 and RadioButton4, Button1 is enabled only for
                ' IsQuality users. In any other mode it is always enabled.
                If RadioButton3.Checked Or RadioButton4.Checked Then
                    If (IsQuality) Then
                        Button1.Enabled = True
                    Else
                        Button1.Enabled = False
                    End If
                Else
                    Button1.Enabled = True
                End If
            End If
        Catch ex As Exception
            MsgBox("Error -31121:  Button1.Enabled = True" & CrLf & ex.Message)
        End Try
        EditMode = 0
        If IsAdmin Then
            Button33.Visible = True
            Button40.Visible = True
        End If

        ' Pricing can be seen by admin, reserve admin, pricing and system admin users. For anyone
        ' else, the ten price text boxes show each character as a space, so the values are blanked
        ' on screen while their Text stays the same.
        If IsAdmin Or IsReserveAdmin Or IsPricing Or IsSysAdmin Then
            CanSeePricing = True
        Else
            Dim asterisk As Char = " "c
            CanSeePricing = False
            TextBox78.PasswordChar = asterisk
            TextBox84.PasswordChar = asterisk
            TextBox87.PasswordChar = asterisk
            TextBox90.PasswordChar = asterisk
            TextBox93.PasswordChar = asterisk
            TextBox96.PasswordChar = asterisk
            TextBox99.PasswordChar = asterisk
            TextBox102.PasswordChar = asterisk
            TextBox105.PasswordChar = asterisk
            TextBox80.PasswordChar = asterisk
        End If
        ' Timer1 and Timer11 are enabled last, after all state above is set, since Load has no
        ' more DoEvents calls to tick them early.
        Timer1.Interval = 100
        Timer1.Enabled = True
        Timer11.Interval = 20
        Timer11.Enabled = True

    End Sub

    ''' <summary>
    ''' Fetches the whole-site PriorityList.txt from PMPath into PTTempDir through GetFileThread. It
    ''' then stores the file's first line in PriorityList and stamps LastPriorityUpdate. Any
    ''' exception is swallowed, so on failure PriorityList keeps its old value.
    ''' </summary>
    Private Sub GetNewPriorityDataOLD()

        Dim PathSource As String = PMPath + "\" & "PriorityList.txt"
        Dim PathDest As String = PTTempDir + "\PriorityList.txt"

        Try

            ' GetFileThread receives its source and destination only through these shared fields,
            ' so they must be set before the thread starts.
            GFTInput = PathSource
            GFTResult = PathDest

            ' InGFT must be True before Start. Otherwise the wait loop below could see False and
            ' exit before the copy begins.
            InGFT = True
            Dim FetchThread As New Thread(AddressOf GetFileThread) With {
                .IsBackground = True
                        }

            FetchThread.Start()

            ' Spins on the UI thread until InGFT becomes False, calling DoEvents so the window
            ' keeps painting. Other event handlers, including timers, can run during this wait and
            ' see the shared GFT fields mid-fetch.
            Do While InGFT
                Application.DoEvents()
            Loop

            If File.Exists(PathDest) Then
                Using srNum As StreamReader = New StreamReader(PathDest)
                    ' Only the first line is kept. An empty file gives Nothing.
                    PriorityList = srNum.ReadLine
                End Using
            End If

            ' The update time is stamped even when no file arrived.
            LastPriorityUpdate = NewNow

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the priority list for one named list. For ListName "Main" the source is
    ''' PMPath\PriorityList-Main.txt. The first line of the copied file goes into PriorityList.
    ''' LastPriorityUpdate is not touched here.
    ''' </summary>
    Private Sub GetPriorityList(ByVal ListName As String)

        Dim PathSource As String = PMPath + "\" & "PriorityList-" & ListName & ".txt"
        ' The destination name does not depend on ListName and matches GetNewPriorityDataOLD's. A
        ' copy left by an earlier fetch is removed before this fetch starts.
        Dim PathDest As String = PTTempDir + "\PriorityList.txt"

        Try

            GFTInput = PathSource
            GFTResult = PathDest

            ' Deleting the old copy first means that a failed fetch leaves no file. PriorityList
            ' then keeps its previous value instead of taking a stale list.
            If File.Exists(PathDest) Then File.Delete(PathDest)
            InGFT = True
            ' Silentize is set to True before the thread starts.
            Silentize = True
            Dim FetchThread As New Thread(AddressOf GetFileThread) With {
                .IsBackground = True
                        }

            FetchThread.Start()

            ' Same message-pumping wait as in GetNewPriorityDataOLD. Starting another fetch from
            ' an event handler during this loop would overwrite the shared GFTInput and GFTResult.
            Do While InGFT
                Application.DoEvents()
            Loop

            If File.Exists(PathDest) Then
                Using srNum As StreamReader = New StreamReader(PathDest)
                    ' Only the first line of the file is read. An empty file sets PriorityList to
                    ' Nothing.
                    PriorityList = srNum.ReadLine
                End Using
            End If

        Catch ex As Exception
        End Try
    End Sub

End Class
