' Sets the form up, keeps it alive on close, and tears it down. Form5_Load recolours controls
' found by walking the control tree, hides the form and then calls Form5LoadNew within the same
' Load event. Form5LoadNew resets the flags and counters, rescales fonts, swaps in the CLB lists
' and copies the user's search list into a temp RTF. It waits on the UI thread, pumping messages,
' first until AProject has text and then until Update0 is True, before refreshing tables, tasks,
' meetings and projects and starting Timer1 and Timer3. FormClosing always runs Button4_Click and
' cancels the close unless Shutdown is set.
Imports System.Threading
Imports GanttChart
Imports System.ComponentModel
Imports System.IO
Imports System.IO.Compression
Imports System.Media
Imports System.Net.Mail
Imports System.Drawing.Printing

Partial Public Class Form5
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents ListBox2 As ListBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents ListBox3 As ListBox
    Friend WithEvents ListBox4 As ListBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents ListBox5 As ListBox
    Friend WithEvents ListBox6 As ListBox
    Friend WithEvents Label22 As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents DateTimePicker3 As DateTimePicker
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents DataGridView3 As DataGridView
    Friend WithEvents DateTimePicker9 As DateTimePicker
    Friend WithEvents DateTimePicker8 As DateTimePicker
    Friend WithEvents DateTimePicker7 As DateTimePicker
    Friend WithEvents DateTimePicker6 As DateTimePicker
    Friend WithEvents DateTimePicker5 As DateTimePicker
    Friend WithEvents DateTimePicker4 As DateTimePicker
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents CheckedListBox1 As CheckedListBox
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents CheckedListBox2 As CheckedListBox
    Friend WithEvents TabControl3 As TabControl
    Friend WithEvents RichTextBox2 As RichTextBox
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents CheckedListBox3 As CheckedListBox
    Friend WithEvents TextBox13 As TextBox
    Friend WithEvents DataGridView4 As DataGridView
    Friend WithEvents DateTimePicker10 As DateTimePicker
    Friend WithEvents DateTimePicker11 As DateTimePicker
    Friend WithEvents CheckedListBox5 As CheckedListBox
    Friend WithEvents CheckedListBox4 As CheckedListBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Button43 As Button
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents Button45 As Button
    Friend WithEvents Button44 As Button
    Friend WithEvents Label35 As Label
    Friend WithEvents ListBox7 As ListBox
    Friend WithEvents Button48 As Button
    Friend WithEvents TextBox15 As TextBox
    Friend WithEvents Label42 As Label

    ''' <summary>
    ''' Set to True only at the end of Form5_Load, just before Form5LoadNew runs.
    ''' </summary>
    Private FirstTimeShown As Boolean
    Private PTU As String
    ''' <summary>
    ''' StartUp and NewLoad are both set to True partway through Form5LoadNew, after the grids are
    ''' double-buffered.
    ''' </summary>
    Private StartUp As Boolean
    Private NewLoad As Boolean
    Private FirstTimeLoad As Boolean
    ''' <summary>
    ''' Both counters are reset to zero each time Form5LoadNew runs.
    ''' </summary>
    Private BMCount, LMCount As Integer
    ''' <summary>
    ''' All seven are reset to False at the start of Form5LoadNew, but only Update0 is waited on
    ''' there, so that reset is what makes the second wait loop block until Update0 is set again.
    ''' </summary>
    Private Update0, Update1, Update2, Update3, Update4, Update5, Update6 As Boolean

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure MyBase.Dispose still runs if any of the Dispose calls below
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            ' Unlike components, these fonts, lists and timers are disposed whether disposing is
            ' True or False.
            myFontDefault2.Dispose()
            CLB1.Dispose()
            CLB12.Dispose()
            CLB13.Dispose()
            CLB14.Dispose()
            CLB15.Dispose()

            LoadTimer.Dispose()
            Timeout.Dispose()
            TimerUpdate.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub Form5_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Button4_Click runs on every close attempt, including the ones that are then cancelled.
        Call Button4_Click(sender, e)
        If Shutdown = False Then
            ' Without Shutdown the close is cancelled and the form object stays alive, and the two
            ' flags are updated in place of closing.
            e.Cancel = True
            InMyForm = False
            BumpMainForm = True
        End If
    End Sub

    Private Sub Form5LoadNew()
        ' Turned off first because the DoEvents loops below process pending timer messages, so a
        ' still-enabled timer could tick while this routine runs.
        LoadTimer.Enabled = False
        PTU = PMPath & "\Active"

        Label22.Text = ""
        ' From here on any statement that raises an error is skipped and execution carries on with
        ' the next one, so a failed copy, load or reflection call simply leaves that step undone.
        On Error Resume Next
        Update0 = False
        Update1 = False
        Update2 = False
        Update3 = False
        Update4 = False
        Update5 = False
        Update6 = False
        BMCount = 0
        LMCount = 0
        ' Font.Height is the line spacing in pixels, and the Font constructor reads its size
        ' argument as points, so a 15-pixel height becomes a 15-point font. myFont3 is applied
        ' only when DPIScale is above 1.
        Dim myFontDefault = ListBox1.Font.Height()
        Dim myFont3 = New Font(ListBox1.Font.Name, myFontDefault, FontStyle.Regular)
        ' The designer lists get myFontDefault2 at every DPI setting, and the CLB copies below
        ' take their Font from them.
        CheckedListBox1.Font = myFontDefault2
        CheckedListBox2.Font = myFontDefault2
        CheckedListBox3.Font = myFontDefault2
        CheckedListBox4.Font = myFontDefault2
        CheckedListBox5.Font = myFontDefault2
        ' The form font height is divided by DPIScale and then rounded by CInt. For example, a
        ' 20-pixel height at a DPIScale of 1.25 gives 16, so the form gets a 16-point font.
        Dim myFontDefault6 = Me.Font.Height() / DPIScale
        Dim MyFont7 = New Font(Me.Font.Name, CInt(myFontDefault6), FontStyle.Regular)
        If DPIScale > 1 Then
            Me.Font = MyFont7
            ListBox1.Font = myFont3
            ListBox2.Font = myFont3
            ListBox3.Font = myFont3
            ListBox4.Font = myFont3
            ListBox5.Font = myFont3
            ListBox6.Font = myFont3
            TextBox1.Font = myFont3
            TextBox2.Font = myFont3
            TextBox3.Font = myFont3
            TextBox4.Font = myFont3
            TextBox5.Font = myFont3
            TextBox6.Font = myFont3
            TextBox8.Font = myFont3
            TextBox9.Font = myFont3
            TextBox10.Font = myFont3
            TextBox11.Font = myFont3
            TextBox13.Font = myFont3
            DateTimePicker2.Font = myFont3
            DateTimePicker3.Font = myFont3
            DateTimePicker4.Font = myFont3
            DateTimePicker5.Font = myFont3
            DateTimePicker6.Font = myFont3
            DateTimePicker7.Font = myFont3
            DateTimePicker8.Font = myFont3
            DateTimePicker9.Font = myFont3
            DateTimePicker10.Font = myFont3
            DateTimePicker11.Font = myFont3
            TabControl1.Font = myFont3

        End If
        ' Every tab page of the three tab controls gets myFontDefault2 explicitly, so a page does
        ' not inherit the myFont3 just set on TabControl1.
        For Each objfont As TabPage In TabControl1.TabPages
            objfont.Font = myFontDefault2
        Next
        For Each objfont As TabPage In TabControl2.TabPages
            objfont.Font = myFontDefault2
        Next
        For Each objfont As TabPage In TabControl3.TabPages
            objfont.Font = myFontDefault2
        Next

        ' Each CLB list is added to the same group box as its designer counterpart and copies its
        ' position, size, font and anchor. The designer list is then hidden so only the copy
        ' shows.
        GroupBox7.Controls.Add(CLB1)
        CLB1.Left = CheckedListBox1.Left
        CLB1.Top = CheckedListBox1.Top
        CLB1.Font = CheckedListBox1.Font
        CLB1.Width = CheckedListBox1.Width
        CLB1.Height = CheckedListBox1.Height
        CLB1.Anchor = CheckedListBox1.Anchor
        ' ItemHeight is scaled by DPIScale and rounded back to an Integer. For example, 16 at a
        ' scale of 1.5 becomes 24, and at a scale of 1 it is unchanged.
        CLB1.ItemHeight = CLB1.ItemHeight * DPIScale
        CheckedListBox1.Visible = False
        CLB1.Visible = True
        GroupBox7.Controls.Add(CLB12)
        CLB12.Left = CheckedListBox2.Left
        CLB12.Top = CheckedListBox2.Top
        CLB12.Font = CheckedListBox2.Font
        CLB12.Width = CheckedListBox2.Width
        CLB12.Height = CheckedListBox2.Height
        CLB12.Anchor = CheckedListBox2.Anchor
        CLB12.ItemHeight = CLB12.ItemHeight * DPIScale
        CheckedListBox2.Visible = False
        CLB12.Visible = True

        GroupBox7.Controls.Add(CLB14)
        CLB14.Left = CheckedListBox4.Left
        CLB14.Top = CheckedListBox4.Top
        CLB14.Font = CheckedListBox4.Font
        CLB14.Width = CheckedListBox4.Width
        CLB14.Height = CheckedListBox4.Height
        CLB14.Anchor = CheckedListBox4.Anchor
        CLB14.ItemHeight = CLB14.ItemHeight * DPIScale
        CheckedListBox4.Visible = False
        CLB14.Visible = True
        GroupBox7.Controls.Add(CLB15)
        CLB15.Left = CheckedListBox5.Left
        CLB15.Top = CheckedListBox5.Top
        CLB15.Font = CheckedListBox5.Font
        CLB15.Width = CheckedListBox5.Width
        CLB15.Height = CheckedListBox5.Height
        CLB15.Anchor = CheckedListBox5.Anchor
        CLB15.ItemHeight = CLB15.ItemHeight * DPIScale
        CheckedListBox5.Visible = False
        CLB15.Visible = True

        ' This one lives in GroupBox9 alongside CheckedListBox3, unlike the other four, which are
        ' in GroupBox7.
        GroupBox9.Controls.Add(CLB13)
        CLB13.Left = CheckedListBox3.Left
        CLB13.Top = CheckedListBox3.Top
        CLB13.Font = CheckedListBox3.Font
        CLB13.Width = CheckedListBox3.Width
        CLB13.Height = CheckedListBox3.Height
        CLB13.Anchor = CheckedListBox3.Anchor
        CLB13.ItemHeight = CLB13.ItemHeight * DPIScale
        CheckedListBox3.Visible = False
        CLB13.Visible = True
        ' Called only once all five CLB lists have been placed and made visible.
        FillReportCriteria()


        ' DoubleBuffered is a protected property, so it is reached by reflection with the
        ' NonPublic and Instance flags and switched on for each grid to cut redraw flicker.
        Dim dgvType As Type = GetType(DataGridView)
        Dim pi As Reflection.PropertyInfo = dgvType.GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        pi.SetValue(Me.DataGridView1, True, Nothing)
        pi.SetValue(Me.DataGridView2, True, Nothing)
        pi.SetValue(Me.DataGridView3, True, Nothing)
        pi.SetValue(Me.DataGridView4, True, Nothing)
        pi.SetValue(Me.DataGridView5, True, Nothing)

        StartUp = True
        NewLoad = True

        ' The non-short-circuit And is harmless here because both operands are plain Booleans.
        If IsAdmin = False And IsReserveAdmin = False Then GroupBox3.Enabled = False

        ' Busy-waits on the UI thread until AProject is set and non-empty. DoEvents keeps messages
        ' flowing and Sleep(1) stops the loop from spinning at full CPU. There is no timeout, so
        ' the method goes no further until that holds.
        Do Until AProject IsNot Nothing AndAlso AProject.Length >= 1
            Threading.Thread.Sleep(1)
            Application.DoEvents()
        Loop

        ' The SSL path has no fallback. The IP path falls back to a direct file copy when
        ' GetFileByIP returns False, and the plain path copies directly. Each copy overwrites
        ' PTtempSearch.RTF.
        If LoadBySSL = True Then
            GetFileByIPSSL(PMPath & "\SearchLists\" & UserName & ".RTF", PTTempDir & "\PTtempSearch.RTF", True)

        Else
            If LoadByIP = True Then
                If GetFileByIP(PMPath & "\SearchLists\" & UserName & ".RTF", PTTempDir & "\PTtempSearch.RTF", True) = False Then
                    If File.Exists(PMPath & "\SearchLists\" & UserName & ".RTF") Then
                        File.Copy(PMPath & "\SearchLists\" & UserName & ".RTF", PTTempDir & "\PTtempSearch.RTF", True)
                    End If
                End If
            Else
                If File.Exists(PMPath & "\SearchLists\" & UserName & ".RTF") Then
                    File.Copy(PMPath & "\SearchLists\" & UserName & ".RTF", PTTempDir & "\PTtempSearch.RTF", True)
                End If
            End If
        End If
        ' The temp file name is fixed, so if no copy happened this run, a PTtempSearch.RTF already
        ' in PTTempDir is still loaded.
        If File.Exists(PTTempDir & "\PTtempSearch.RTF") Then RichTextBox2.LoadFile(PTTempDir & "\PTtempSearch.RTF")
        ' FirstTimeLoad is set before LoadProjects runs, not after it.
        FirstTimeLoad = True
        LoadProjects()

        ' Update0 was reset to False above, so this loop continues only once it has been set to
        ' True again, either during LoadProjects or by handlers run through DoEvents. Like the
        ' earlier wait, it has no timeout.
        Do Until Update0 = True
            Application.DoEvents()
            Threading.Thread.Sleep(1)
        Loop

        ' UpdateTable runs before UpdateTasks, with a 1 ms sleep after each.
        Call UpdateTable()
        Threading.Thread.Sleep(1)
        Call UpdateTasks()
        Threading.Thread.Sleep(1)
        TextBox1.Text = UserName
        RadioButton1.Checked = True
        RichTextBox1.Text = ""
        ' The form stays hidden through the rest of setup.
        Me.Visible = False
        Timer1.Interval = 100
        Timer1.Enabled = True
        PopulateMeetingList()
        Threading.Thread.Sleep(1)
        UpdateAllProjects()
        Threading.Thread.Sleep(1)
        Application.DoEvents()
        ' Timer3 starts last, at a one-second interval, only after meetings and all projects have
        ' been refreshed.
        Timer3.Interval = 1000
        Timer3.Enabled = True
    End Sub

    Private Sub Form5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = Color.WhiteSmoke
        RichTextBox1.BackColor = Color.White
        RichTextBox2.BackColor = Color.White
        ' A VB Collection gathers the controls to recolour: the form's direct children, the
        ' children of each tab control, the controls on each tab page and the controls inside
        ' group boxes on those pages. Anything nested deeper, or inside other container types, is
        ' not reached.
        Dim allLabels As New Collection
        For Each Control As Control In Me.Controls
            allLabels.Add(Control)
        Next
        For Each Control As Control In Me.TabControl1.Controls
            allLabels.Add(Control)
            If Control.GetType() Is GetType(TabPage) Then
                For Each ScndControl As Control In Control.Controls
                    allLabels.Add(ScndControl)
                    If ScndControl.GetType() Is GetType(GroupBox) Then
                        For Each thrdcontrol As Control In ScndControl.Controls
                            allLabels.Add(thrdcontrol)
                        Next
                    End If
                Next
            End If
        Next
        For Each Control As Control In Me.TabControl2.Controls
            allLabels.Add(Control)
            If Control.GetType() Is GetType(TabPage) Then
                For Each ScndControl As Control In Control.Controls
                    allLabels.Add(ScndControl)
                    If ScndControl.GetType() Is GetType(GroupBox) Then
                        For Each thrdcontrol As Control In ScndControl.Controls
                            allLabels.Add(thrdcontrol)
                        Next
                    End If
                Next
            End If
        Next
        For Each Control As Control In Me.TabControl3.Controls
            allLabels.Add(Control)
            If Control.GetType() Is GetType(TabPage) Then
                For Each ScndControl As Control In Control.Controls
                    allLabels.Add(ScndControl)
                    If ScndControl.GetType() Is GetType(GroupBox) Then
                        For Each thrdcontrol As Control In ScndControl.Controls
                            allLabels.Add(thrdcontrol)
                        Next
                    End If
                Next
            End If
        Next
        ' In TableLayoutPanel1 the second level is entered only for children of exact type Panel,
        ' and the third level only for group boxes inside them.
        For Each Control As Control In Me.TableLayoutPanel1.Controls
            allLabels.Add(Control)
            If Control.GetType() Is GetType(Panel) Then
                For Each ScndControl As Control In Control.Controls
                    allLabels.Add(ScndControl)
                    If ScndControl.GetType() Is GetType(GroupBox) Then
                        For Each thrdcontrol As Control In ScndControl.Controls
                            allLabels.Add(thrdcontrol)
                        Next
                    End If
                Next
            End If
        Next

        ' Types are matched exactly with GetType and Is, so derived controls are not matched. For
        ' example, a CheckedListBox fails the ListBox test and keeps its colour.
        For Each Control As Control In allLabels
            ' Only buttons whose BackColor is Transparent are repainted light blue with black
            ' text; any other button colour is left alone.
            If Control.GetType() Is GetType(Button) And Control.BackColor = Color.Transparent Then
                Control.BackColor = Color.LightBlue
                Control.ForeColor = Color.Black
            End If
            If Control.GetType() Is GetType(Label) Or Control.GetType() Is GetType(CheckBox) Or Control.GetType() Is GetType(RadioButton) Then
                Control.ForeColor = Color.MidnightBlue
            End If

            If Control.GetType() Is GetType(TextBox) Then
                Control.BackColor = Color.White
            End If

            If Control.GetType() Is GetType(ComboBox) Or Control.GetType() Is GetType(ListBox) Then
                Control.BackColor = Color.White
            End If

            If Control.GetType() Is GetType(GroupBox) Then
                Control.ForeColor = Color.MidnightBlue
            End If
        Next
        Me.Visible = False
        FirstTimeShown = True
        ' Form5LoadNew runs inside the Load event, so Load does not return until both of its wait
        ' loops have finished.
        Call Form5LoadNew()
    End Sub

End Class
