' Lets the user pick, per project status, which projects are left out of a meeting list, and keeps
' three such lists in MeetingPlan.dat under PMPath, one per line. Load reads the file and fills
' CLB1 through PopulateList, unchecking projects whose numbers appear in the list for the status
' chosen on Form3. A timer polls Form3's radio buttons, and on a status change StoreListContents
' saves the unchecked numbers into the old status's list before PopulateList rebuilds for the new
' one. On close the lists are stored and rewritten unless DumpOut was set.
Imports System.IO

Public Class Form11
    Friend ActiveList As String
    Friend HoldList As String
    Friend PendingList As String
    Friend CurrentList As String
    Friend CurrentStatus As String
    Friend NewStatus As String
    ''' <summary>
    ''' Set when the file is busy or unreadable, so closing writes nothing back over it.
    ''' </summary>
    Friend DumpOut As Boolean
    ReadOnly CLB1 As New CLB2
    ReadOnly myFontDefault2 As New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
    ''' <summary>
    ''' Left open from LoadList until FormClosing closes it.
    ''' </summary>
    Dim R2 As StreamReader

    Private Sub Form11_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        If Not DumpOut Then
            Call StoreListContents()
            ' R2 must be closed before SaveList reopens the same file for writing. When no file
            ' existed R2 is Nothing, and On Error Resume Next skips that failure.
            R2.Close()
            Call SaveList()
        End If
        MeetingDialogOptions = 0
    End Sub

    Private Sub Form11_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        CheckedListBox1.Font = myFontDefault2

        Dim FontHeightAtSystemScale As Single = Me.Font.Height / DPIScale
        Dim BaseFont As New Font(Me.Font.Name, FontHeightAtSystemScale, FontStyle.Regular) ' Creates another font with same characteristics but at the original system scale.
        If DPIScale <> 1 Then
            Me.Font = BaseFont    ' Sets the window to use the new font, thereby correcting the scaling problem.
        Else
            BaseFont.Dispose()
        End If

        Me.Controls.Add(CLB1)
        CLB1.Left = CheckedListBox1.Left
        CLB1.Top = CheckedListBox1.Top
        CLB1.Font = CheckedListBox1.Font
        CLB1.Width = CheckedListBox1.Width
        CLB1.Height = CheckedListBox1.Height
        CLB1.ItemHeight = CInt(CLB1.ItemHeight * DPIScale)
        CheckedListBox1.Visible = False
        CLB1.Visible = True
        DumpOut = False

        Me.Left = Form3.Right
        Me.Top = Form3.Top
        ' Keeps the form on screen when Form3 sits near the right or bottom edge.
        If Me.Left > Screen.PrimaryScreen.Bounds.Width - 50 Then Me.Left = Screen.PrimaryScreen.Bounds.Width - Me.Width
        If Me.Top > Screen.PrimaryScreen.Bounds.Height - 100 Then Me.Top = 0

        ' Sets NewStatus from Form3 first. Because CurrentStatus is still unset, this also runs
        ' StoreListContents and PopulateList once on empty lists. LoadList and PopulateList then
        ' run again with the file's contents.
        Call Timer1_Tick(Nothing, Nothing)
        Form3.Enabled = False
        Call LoadList()
        Call PopulateList()
        Form3.Enabled = True
        Me.Timer1.Interval = 100
        Me.Timer1.Enabled = True
        Me.TopMost = False
    End Sub

    Sub PopulateList()
        On Error Resume Next
        CLB1.Items.Clear()
        If NewStatus = "A" Then
            CurrentList = ActiveList
            CurrentStatus = "A"
        Else
            If NewStatus = "P" Then
                CurrentList = PendingList
                CurrentStatus = "P"
            Else
                If NewStatus = "H" Then
                    CurrentList = HoldList
                    CurrentStatus = "H"
                Else
                    ' Any other status leaves CLB1 empty, and StoreListContents then updates no
                    ' list.
                    CurrentList = "X"
                    CurrentStatus = "X"
                End If
            End If
        End If
        If CurrentStatus <> "X" Then
            Dim TempText As String
            Dim A5 As String
            Dim MaxProjectNumber As Integer = 0
            Dim MinProjectNumber As Integer = 0
            Dim j As Integer
            For j = 0 To Project.Length - 1
                If CCInt(Project(j).Number) <> 0 Then
                    If CCInt(Project(j).Number) > MaxProjectNumber Then MaxProjectNumber = CCInt(Project(j).Number)
                    If CCInt(Project(j).Number) < MinProjectNumber Then MinProjectNumber = CCInt(Project(j).Number)
                End If
            Next j

            ' Digits of the largest number set the padding so numbers line up. With a maximum of
            ' 1234, project 7 becomes "P    7 - Title" (4 + 1 - 1 = 4 spaces).
            Dim MaxLength As Integer = CStr(MaxProjectNumber).Length
            For j = 0 To Project.Length - 1
                ' Only positive numbers are listed, and only when ProductFamily is blank or not
                ' among the backslash-separated names in LAPRList, compared case-insensitively.
                If CCInt(Project(j).Number) > 0 And (Project(j).ProductFamily = "" OrElse InStr("\" & UCase(LAPRList) & "\", "\" & UCase(Project(j).ProductFamily) & "\") < 1) Then
                    TempText = "P" & Space(MaxLength + 1 - CStr(CCInt(Project(j).Number)).Length) & CStr(CCInt(Project(j).Number)) & " - " & Project(j).Title.ToString
                    CLB1.Items.Add(TempText)
                End If
            Next j

            If CLB1.Items.Count > 0 Then
                For j = 0 To CLB1.Items.Count - 1
                    ' The number lies between index 2 and the first "-". InStr is 1-based, so the
                    ' length is InStr - 3. For "P    7 - T", "-" is at 8, Substring(2, 5) gives "
                    ' 7 ", and Trim gives "7".
                    A5 = Trim(CLB1.Items(j).ToString.Substring(2, InStr(CLB1.Items(j).ToString, "-") - 3))
                    ' Lists hold excluded numbers as "\7\12\". Wrapping the number in backslashes
                    ' stops 1 from matching 12. The extra leading "\" lets a first entry match
                    ' even without one. Listed numbers are shown unchecked.
                    If InStr("\" & CurrentList, "\" & A5 & "\") > 0 Then
                        CLB1.SetItemChecked(j, False)

                    Else
                        CLB1.SetItemChecked(j, True)
                    End If
                Next j
            End If
        End If
    End Sub

    Sub LoadList()
        R2 = Nothing

        Dim InUse As Boolean
        Try
            ' With no file the lists stay Nothing, so every item is checked, and SaveList creates
            ' the file on close.
            If File.Exists(PMPath & "\MeetingPlan.dat") Then
                Try
                    InUse = FileInUse(PMPath & "\MeetingPlan.dat")
                Catch ex As Exception
                    MsgBox("Error -91208:  File In Use Error" & CrLf & ex.Message)
                End Try
                If Not InUse Then
                    R2 = New StreamReader(PMPath & "\MeetingPlan.dat")
                    ActiveList = R2.ReadLine
                    PendingList = R2.ReadLine
                    HoldList = R2.ReadLine
                Else
                    ' Closing during Load with DumpOut set leaves the other user's file untouched.
                    MsgBox("Unable to edit meeting list - it is already being edited by another user.")
                    DumpOut = True
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            Try
                R2.Close()
            Catch ex2 As Exception

            End Try
            ' R2 is closed here so a partly read file is not left open.
            MsgBox("Error -99292:  Unable to read meeting list." & CrLf & ex.Message)
            DumpOut = True
            Me.Close()
        End Try
    End Sub

    Sub SaveList()
        Dim W1 As StreamWriter = Nothing
        Try
            ' Overwrites the whole file, writing the lists in the same order LoadList reads them.
            W1 = New StreamWriter(PMPath & "\MeetingPlan.dat")
            W1.WriteLine(ActiveList)
            W1.WriteLine(PendingList)
            W1.WriteLine(HoldList)
            W1.Close()
        Catch ex As Exception
            Try
                W1.Close()
            Catch ex2 As Exception

            End Try
            MsgBox("Error -99290:  Unable to save meeting list" & CrLf & ex.Message)
        End Try
    End Sub

    Sub StoreListContents()
        On Error Resume Next
        ' Rebuilt from the unchecked items, for example "\7\12\". If every item is checked, the
        ' result is just "\".
        CurrentList = "\"
        If CLB1.Items.Count > 0 Then
            Dim TempCode As String
            For j = 0 To CLB1.Items.Count - 1
                TempCode = Trim(CLB1.Items(j).ToString.Substring(2, InStr(CLB1.Items(j).ToString, "-") - 3))
                If Not CLB1.GetItemChecked(j) Then
                    CurrentList = CurrentList & TempCode & "\"
                End If
            Next
        End If
        ' The list is stored under CurrentStatus, the status it was built for, not NewStatus.
        If CurrentStatus = "A" Then
            ActiveList = CurrentList
        Else
            If CurrentStatus = "P" Then
                PendingList = CurrentList
            Else
                If CurrentStatus = "H" Then
                    HoldList = CurrentList
                Else
                End If
            End If
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next
        If Form3.RadioButton1.Checked Then
            NewStatus = "A"
        Else
            If Form3.RadioButton2.Checked Then
                NewStatus = "P"
            Else
                If Form3.RadioButton5.Checked Then
                    NewStatus = "H"
                Else
                    NewStatus = "X"
                End If
            End If
        End If

        ' Storing before repopulating keeps the edits made under the previous status.
        If NewStatus <> CurrentStatus Then
            Form3.Enabled = False
            Call StoreListContents()
            Call PopulateList()
            Form3.Enabled = True
        End If
        If CLB1.Height <> Me.Height - 120 Then
            CLB1.Height = Me.Height - 130
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        On Error Resume Next
        If CLB1.Items.Count > 0 Then
            For j = 0 To CLB1.Items.Count - 1
                ' Checking every item leaves the current list empty once stored.
                CLB1.SetItemChecked(j, True)
            Next
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        On Error Resume Next
        If CLB1.Items.Count > 0 Then
            For j = 0 To CLB1.Items.Count - 1
                ' Unchecking every item puts every listed project into the current list.
                CLB1.SetItemChecked(j, False)
            Next
        End If
    End Sub
End Class
