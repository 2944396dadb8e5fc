' Implements the administrator setup form, which picks the shared data folder, manages user,
' meeting-room and project-type lists, and records meeting and access settings into shared
' variables. Entries enter the lists through AddUser, whose Indicator argument picks the target
' list box, and removals go through confirm-then-delete handlers. Every edit sets SaveMe to mark
' the form as changed. Button3 switches the form into a project-type member editing mode and
' Button15 leaves it, writing the members into LAPR or AltApp depending on Label13's caption.
' Key-press filters keep the backslash, which several stored strings use as a separator, out of
' typed names.
Imports System.IO

Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a user to ListBox2 from TextBox2 or, when that box is blank, from the ListBox1
    ''' selection; with neither, it warns and returns before SaveMe is touched.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If String.IsNullOrWhiteSpace(TextBox2.Text) Then
            If ListBox1.SelectedIndex >= 0 Then
                ComboBox1.Text = ""
                ' Picking from ListBox1 also clears ComboBox1's text; the selected item is added
                ' as it stands, without the trim and upper-casing applied to typed names.
                AddUser(Stringize(ListBox1.SelectedItem), 0)
            Else
                MsgBox("Please select or type a username to add before continuing.")
                Exit Sub
            End If
        Else
            ' Typed names are trimmed and upper-cased, so " bob " and "BOB" both become the entry
            ' "BOB".
            AddUser(UCase(Trim(TextBox2.Text)), 0)
            TextBox2.Text = ""
        End If
        SaveMe = True
        ' Runs the ListBox2 click handler again so the controls tied to the selected user reflect
        ' the entry just added.
        ListBox2_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Adds UserName to the list box chosen by Indicator: 0 ListBox2 (users), 1 ListBox4 (meeting
    ''' rooms), 2 ListBox5 (project types), 3 ListBox6 (project type members), 4 ListBox7, 5
    ''' ListBox8, 6 ListBox9; any other value changes nothing.
    ''' </summary>
    Friend Sub AddUser(ByVal UserName As String, ByVal Indicator As Integer)
        Dim AlreadyThere As Boolean = False, i As Integer

        ' Each branch follows the same steps: scan for an item whose ToString equals the name, add
        ' it only if absent, then select it, so a duplicate never appears and the existing entry
        ' is highlighted instead.
        If Indicator = 0 Then
            For i = 0 To ListBox2.Items.Count - 1
                If ListBox2.Items.Item(i).ToString = UserName Then
                    AlreadyThere = True
                    Exit For
                End If
            Next
            If Not AlreadyThere Then
                ListBox2.Items.Add(UserName)
            End If
            ' Selecting the item by value works whether it was just added or already present.
            ListBox2.SelectedItem = UserName

            ' Only the user branch refreshes through ListBox2_Click, passing the form's
            ' AcceptButton as sender and Nothing as the event arguments.
            ListBox2_Click(AcceptButton, Nothing)
        ElseIf Indicator = 1 Then 'Add meeting room
            For i = 0 To ListBox4.Items.Count - 1
                If ListBox4.Items.Item(i).ToString = UserName Then
                    AlreadyThere = True
                    Exit For
                End If
            Next
            If Not AlreadyThere Then
                ListBox4.Items.Add(UserName)
            End If
            ListBox4.SelectedItem = UserName
        ElseIf Indicator = 2 Then 'Add project type
            For i = 0 To ListBox5.Items.Count - 1
                If ListBox5.Items.Item(i).ToString = UserName Then
                    AlreadyThere = True
                    Exit For
                End If
            Next
            If Not AlreadyThere Then
                ListBox5.Items.Add(UserName)
            End If
            ListBox5.SelectedItem = UserName
        ElseIf Indicator = 3 Then 'Add project type member
            For i = 0 To ListBox6.Items.Count - 1
                If ListBox6.Items.Item(i).ToString = UserName Then
                    AlreadyThere = True
                    Exit For
                End If
            Next
            If Not AlreadyThere Then
                ListBox6.Items.Add(UserName)
            End If
            ListBox6.SelectedItem = UserName
        ElseIf Indicator = 4 Then
            For i = 0 To ListBox7.Items.Count - 1
                If ListBox7.Items.Item(i).ToString = UserName Then
                    AlreadyThere = True
                    Exit For
                End If
            Next
            If Not AlreadyThere Then
                ListBox7.Items.Add(UserName)
            End If
            ListBox7.SelectedItem = UserName
        ElseIf Indicator = 5 Then
            For i = 0 To ListBox8.Items.Count - 1
                If ListBox8.Items.Item(i).ToString = UserName Then
                    AlreadyThere = True
                    Exit For
                End If
            Next
            If Not AlreadyThere Then
                ListBox8.Items.Add(UserName)
            End If
            ListBox8.SelectedItem = UserName
        ElseIf Indicator = 6 Then
            For i = 0 To ListBox9.Items.Count - 1
                If ListBox9.Items.Item(i).ToString = UserName Then
                    AlreadyThere = True
                    Exit For
                End If
            Next
            If Not AlreadyThere Then
                ListBox9.Items.Add(UserName)
            End If
            ListBox9.SelectedItem = UserName
        End If

    End Sub

    ''' <summary>
    ''' Lets the administrator browse to the shared data folder and either attach to an existing
    ''' database or create a default one there.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' With On Error Resume Next, a statement that fails in this handler is skipped and the
        ' remaining steps still run.
        On Error Resume Next

        Using FBD As New FolderBrowserDialog
            With FBD
                ' Starts browsing from the current path in TextBox1, or from the desktop when the
                ' box is blank.
                If Not String.IsNullOrWhiteSpace(TextBox1.Text) Then
                    .SelectedPath = TextBox1.Text
                Else
                    .SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                End If
                .Description = "Select Project Tracker data directory"

                ' Cancelling the dialog leaves every setting untouched.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    TextBox1.Text = .SelectedPath
                    ' A database is recognised by MasterSettings.dat, first directly in the chosen
                    ' folder and then in a ProjectTracker subfolder of it.
                    If File.Exists(TextBox1.Text & "\MasterSettings.dat") Then
                        MsgBox("A valid database has been found.  You may enter setup again at any time in order to change other configuration options.")
                        ScrewedUpSettings = False
                        ' PMPath is assigned before SetUpDPI and SaveLocalSettings run.
                        PMPath = TextBox1.Text
                        LoadByIP = False
                        DFWM = True
                        SetUpDPI()
                        SaveLocalSettings()
                        ListBox8.Items.Clear()
                        ListBox7.Items.Clear()
                        ListBox6.Items.Clear()
                        ListBox5.Items.Clear()
                        ListBox4.Items.Clear()
                        ListBox3.Items.Clear()
                        ListBox2.Items.Clear()
                        ListBox1.Items.Clear()
                        ' The lists are emptied and CachedPointer reset with ReCache set before
                        ' SetUpProject and Form1.LoadSettings run, so the form is reloaded against
                        ' the newly chosen folder.
                        CachedPointer = 0
                        ReCache = True
                        SetUpProject()
                        Form1.LoadSettings()
                        SetPermissions()
                        NotSetup = False
                        Me.Close()
                    ElseIf File.Exists(TextBox1.Text & "\ProjectTracker\MasterSettings.dat") Then
                        TextBox1.Text = TextBox1.Text & "\ProjectTracker"
                        MsgBox("A valid database has been found.  You may enter setup again at any time in order to change other configuration options.")
                        ScrewedUpSettings = False
                        PMPath = TextBox1.Text
                        LoadByIP = False
                        DFWM = True
                        SetUpDPI()
                        SaveLocalSettings()
                        ListBox8.Items.Clear()
                        ListBox7.Items.Clear()
                        ListBox6.Items.Clear()
                        ListBox5.Items.Clear()
                        ListBox4.Items.Clear()
                        ListBox3.Items.Clear()
                        ListBox2.Items.Clear()
                        ListBox1.Items.Clear()
                        CachedPointer = 0
                        ReCache = True
                        SetUpProject()
                        Form1.LoadSettings()
                        SetPermissions()
                        NotSetup = False
                        Me.Close()
                    Else
                        ' Answering No leaves the new path in TextBox1 but changes nothing else.
                        If MsgBoxResult.Yes = MsgBox("No Project Tracker data was found at " & TextBox1.Text & ".  Do you wish to create a new database at this location?", MsgBoxStyle.YesNo, "Create New Database") Then
                            Dim Pos As Integer = InStrRev(TextBox1.Text, "\")
                            ' Normalises the path to end in a ProjectTracker folder, for example
                            ' "C:\Data\": the trailing backslash is dropped to give "C:\Data",
                            ' InStrRev finds the last backslash at 3, Substring(3, 4) yields
                            ' "Data", and since that is not "ProjectTracker" the path becomes
                            ' "C:\Data\ProjectTracker".
                            If TextBox1.Text.EndsWith("\") Then TextBox1.Text = TextBox1.Text.Substring(0, TextBox1.Text.Length - 1)
                            Pos = InStrRev(TextBox1.Text, "\")
                            If TextBox1.Text.Substring(Pos, TextBox1.Text.Length - Pos) <> "ProjectTracker" Then TextBox1.Text = TextBox1.Text & "\ProjectTracker"
                            ScrewedUpSettings = False
                            LoadByIP = False
                            DFWM = True
                            ' The folder is created before PMPath is set and before the two
                            ' StreamWriters open files inside it.
                            CreateFolder(TextBox1.Text)
                            PMPath = TextBox1.Text
                            SetUpDPI()
                            SaveLocalSettings()
                            ' Writes the default master settings: the current user as ADMN, PRJN
                            ' 0, the default MTGS meeting code, and empty ROOM and PRJC lists
                            ' written as "\\".
                            Dim SettingsFile As New StreamWriter(PMPath & "\MasterSettings.dat")
                            SettingsFile.WriteLine("ADMN " & UserName)
                            SettingsFile.WriteLine("PRJN 0")
                            SettingsFile.WriteLine("MTGS W A010 P111 H111")
                            SettingsFile.WriteLine("ROOM \\")
                            SettingsFile.WriteLine("PRJC \\")
                            SettingsFile.Close()
                            ' The second settings file starts with only a PRJN 0 line.
                            Dim file2 As New StreamWriter(PMPath & "\MasterSettings2.dat")
                            file2.WriteLine("PRJN 0")
                            file2.Close()

                            ListBox8.Items.Clear()
                            ListBox7.Items.Clear()
                            ListBox6.Items.Clear()
                            ListBox5.Items.Clear()
                            ListBox4.Items.Clear()
                            ListBox3.Items.Clear()
                            ListBox2.Items.Clear()
                            ListBox1.Items.Clear()
                            CachedPointer = 0
                            ' Unlike the attach branches, the new-database path also zeroes
                            ' CachedActiveQty1 and CachedActiveQty2.
                            CachedActiveQty1 = 0
                            CachedActiveQty2 = 0
                            ReCache = True
                            SetUpProject()
                            Form1.LoadSettings()
                            SetPermissions()

                            ' These in-memory values match what was just written: the same meeting
                            ' code as the MTGS line and "\\" for rooms and project families, as on
                            ' the ROOM and PRJC lines.
                            SetMeetingProperties("W A010 P111 H111")
                            Rooms = "\\"
                            ProductFamilies = "\\"

                            NotSetup = False
                            MsgBox("A default database has been created with you (" & UserName & ") as the administrator.  You may enter setup again at any time to add or change other configuration options.")
                            ' SaveMe is cleared just before closing, whereas the two attach
                            ' branches leave it as it was.
                            SaveMe = False
                            Me.Close()
                        End If
                    End If
                End If
            End With
        End Using

    End Sub

    ''' <summary>
    ''' Resolves a settings lock held too long, reading the lock owner's name from the first line of
    ''' MasterSettings.lck.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim File As String, Owner As String
        ' The timer is disabled first, so each enabling produces a single check.
        Timer1.Enabled = False
        File = PMPath & "\MasterSettings.lck"
        Try
            ' Only FileNotFoundException is caught; any other read error propagates from the
            ' handler.
            Using SR = New StreamReader(File)
                Owner = SR.ReadLine
            End Using
        Catch ex As FileNotFoundException
            ' The lock was already released, so nothing is left to ask about.
            Owner = UserName
        End Try
        ' A lock owned by the current user sets GQuit False without asking; GMOH is set True on
        ' every path.
        If Owner = UserName Then
            GQuit = False
            GMOH = True
        Else
            ' For another owner the user decides: Yes sets GQuit False, No sets GQuit True.
            If MsgBoxResult.Yes = MsgBox("The settings file has been locked by " & Owner & " for an unusually long period of time.  This usually indicates " & Owner & "'s program has hung and will never respond again.  Do you wish to remove the lock (recommended)?", MsgBoxStyle.YesNo, "Remove Lock") Then
                GQuit = False
            Else
                GQuit = True
            End If
            GMOH = True
        End If

    End Sub

    ''' <summary>
    ''' Guards the permission check boxes so one cannot be changed while no user is selected in
    ''' ListBox2.
    ''' </summary>
    Private Sub CheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox21.CheckedChanged, CheckBox16.CheckedChanged, CheckBox12.CheckedChanged, CheckBox8.CheckedChanged, CheckBox7.CheckedChanged, CheckBox6.CheckedChanged, CheckBox5.CheckedChanged, CheckBox4.CheckedChanged, CheckBox3.CheckedChanged, CheckBox2.CheckedChanged, CheckBox1.CheckedChanged
        ' While RemoveUser is non-empty, as during Button9's delete, changes pass without the
        ' prompt.
        If ListBox2.SelectedIndex < 0 And Not InCheckLoop And String.IsNullOrEmpty(RemoveUser) Then
            ' Unchecking the box raises CheckedChanged again; InCheckLoop makes that nested call
            ' skip both the warning and the SaveMe flag.
            InCheckLoop = True
            CType(sender, CheckBox).Checked = False
            MsgBox("You must select a user before you can set permissions.")
            InCheckLoop = False
        Else
            If Not InCheckLoop Then SaveMe = True
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected user after confirmation; the removal itself is carried out through
    ''' ListBox2_Click.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        If ListBox2.SelectedIndex < 0 Then
            MsgBox("Please select a user before continuing.")
        Else
            If MsgBoxResult.No = MsgBox("Do you really want to delete user " & Stringize(ListBox2.SelectedItem) & "?  This will impact any project this user is assigned to.", MsgBoxStyle.YesNo, "Delete User") Then Exit Sub
            ' RemoveUser must be set before ListBox2_Click runs and cleared afterwards, so only
            ' this one click sees the name being removed.
            RemoveUser = Stringize(ListBox2.SelectedItem)
            SaveMe = True
            ListBox2_Click(sender, e)
            ComboBox1.Text = ""
            RemoveUser = ""

        End If
    End Sub

    ''' <summary>
    ''' Builds the meeting code from the form and applies it through SetMeetingProperties before
    ''' returning it.
    ''' </summary>
    Friend Function BuildMtgCode() As String
        Dim Mystr As String = ""
        ' The frequency letter comes from whichever of the three radio buttons is checked; if none
        ' is, the string starts directly with the first digit.
        If RadioButton1.Checked Then Mystr = "D A"
        If RadioButton2.Checked Then Mystr = "W A"
        If RadioButton3.Checked Then Mystr = "M A"
        ' Three groups of three check boxes each add one digit, 1 for checked and 0 for unchecked,
        ' after the A, P and H markers. For example, RadioButton2 with only CheckBox10 in the
        ' first group and all six others checked gives "W A010 P111 H111", the default code
        ' written for a new database.
        If CheckBox9.Checked Then
            Mystr &= "1"
        Else
            Mystr &= "0"
        End If
        If CheckBox10.Checked Then
            Mystr &= "1"
        Else
            Mystr &= "0"
        End If
        If CheckBox11.Checked Then
            Mystr &= "1"
        Else
            Mystr &= "0"
        End If
        Mystr &= " P"
        If CheckBox13.Checked Then
            Mystr &= "1"
        Else
            Mystr &= "0"
        End If
        If CheckBox14.Checked Then
            Mystr &= "1"
        Else
            Mystr &= "0"
        End If
        If CheckBox15.Checked Then
            Mystr &= "1"
        Else
            Mystr &= "0"
        End If
        Mystr &= " H"
        If CheckBox17.Checked Then
            Mystr &= "1"
        Else
            Mystr &= "0"
        End If
        If CheckBox18.Checked Then
            Mystr &= "1"
        Else
            Mystr &= "0"
        End If
        If CheckBox19.Checked Then
            Mystr &= "1"
        Else
            Mystr &= "0"
        End If
        SetMeetingProperties(Mystr)
        Return Mystr
    End Function

    ''' <summary>
    ''' Any change to the meeting frequency radio buttons or meeting check boxes only marks the form
    ''' as changed; BuildMtgCode reads their states later.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged, RadioButton2.CheckedChanged, RadioButton1.CheckedChanged
        SaveMe = True
    End Sub
    Private Sub CheckBoxA_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox19.CheckedChanged, CheckBox18.CheckedChanged, CheckBox17.CheckedChanged, CheckBox15.CheckedChanged, CheckBox14.CheckedChanged, CheckBox13.CheckedChanged, CheckBox11.CheckedChanged, CheckBox10.CheckedChanged, CheckBox9.CheckedChanged, CheckBox20.CheckedChanged
        SaveMe = True
    End Sub

    ''' <summary>
    ''' Runs once per enabling and would clamp the form to the primary screen's width and to 96% of
    ''' its height.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Dim DoMinimize As Boolean = False

        Timer2.Enabled = False
        ' The resize block is entered only when both NewLoad and DoMinimize are True.
        If NewLoad And DoMinimize Then
            NewLoad = False
            If Screen.PrimaryScreen.Bounds.Width < Me.Width Then
                Me.Width = Screen.PrimaryScreen.Bounds.Width
                Me.Left = 0
            End If
            If CInt(Screen.PrimaryScreen.Bounds.Height * 0.96) < Me.Height Then
                Me.Height = CInt(Screen.PrimaryScreen.Bounds.Height * 0.96)
                Me.Top = 0
            End If
        End If
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Button8_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Adds a meeting room from TextBox4 or, if that is blank, from the ListBox3 selection; SaveMe
    ''' is set even when neither supplies a name.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        If String.IsNullOrWhiteSpace(TextBox4.Text) Then
            If ListBox3.SelectedIndex >= 0 Then
                AddUser(Stringize(ListBox3.SelectedItem), 1)
            End If
        Else
            AddUser(UCase(Trim(TextBox4.Text)), 1)
            TextBox4.Text = ""
        End If
        SaveMe = True
    End Sub

    ''' <summary>
    ''' Double-clicking a ListBox3 entry adds it to whichever list is in use: meeting rooms
    ''' normally, or the project type's members while ListBox6 is shown in member editing mode.
    ''' </summary>
    Private Sub ListBox3_DoubleClick(sender As Object, e As EventArgs) Handles ListBox3.DoubleClick
        If String.IsNullOrEmpty(Stringize(ListBox3.SelectedItem)) Then Exit Sub
        If Not ListBox6.Visible Then
            AddUser(Stringize(ListBox3.SelectedItem), 1)
            ' Only the meeting-room path sets SaveMe here; member changes are marked when Button15
            ' leaves editing mode.
            SaveMe = True
        Else
            AddUser(Stringize(ListBox3.SelectedItem), 3)
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected meeting room after confirmation; declining returns without marking a
    ''' change.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        If ListBox4.SelectedIndex < 0 Then
            MsgBox("Please select a meeting room before continuing.")
        Else
            If MsgBoxResult.No = MsgBox("Do you really want to delete meeting room " & Stringize(ListBox4.SelectedItem) & "?  This will impact any meetings assigned to this room.", MsgBoxStyle.YesNo, "Delete Meeting Room") Then Exit Sub
            SaveMe = True
            ListBox4.Items.Remove(ListBox4.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Adds a typed project type, trimmed and upper-cased, to ListBox5; a blank entry is refused
    ''' with a message.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        If String.IsNullOrWhiteSpace(TextBox5.Text) Then
            MsgBox("Please enter a new project type before continuing.")
            Exit Sub
        Else
            AddUser(UCase(Trim(TextBox5.Text)), 2)
            TextBox5.Text = ""
        End If
        SaveMe = True
    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        If ListBox5.SelectedIndex < 0 Then
            MsgBox("Please select a project type before continuing.")
        Else
            If MsgBoxResult.No = MsgBox("Do you really want to delete project type " & Stringize(ListBox5.SelectedItem) & "?  This will impact any projects that already use this description.", MsgBoxStyle.YesNo, "Delete Project Type") Then Exit Sub
            SaveMe = True
            ListBox5.Items.Remove(ListBox5.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Rejects backslash and pipe with a message; the backslash is the separator inside the LAPR
    ''' and AltApp strings built below, so a name containing one would split into two entries.
    ''' </summary>
    Private Function TrapKey(ByVal KCode As Integer) As Boolean
        If (KCode = 92 Or KCode = 124) Then 'Search for a "\" or a "|"
            MsgBox("The ""\"" and ""|"" characters are not permitted in this field.")
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Setting Handled to True discards the keystroke, so the character never reaches the text box.
    ''' </summary>
    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress, TextBox5.KeyPress, TextBox4.KeyPress, TextBox8.KeyPress, TextBox2.KeyPress, TextBox10.KeyPress, TextBox12.KeyPress, TextBox18.KeyPress
        e.Handled = TrapKey(Asc(e.KeyChar))
    End Sub

    ''' <summary>
    ''' Like TrapKey but silent, and it also blocks ":" and, unless SpaceAllowed is True, the space
    ''' character.
    ''' </summary>
    Private Function TrapKey4(ByVal KCode As Integer, ByVal SpaceAllowed As Boolean) As Boolean
        If (KCode = 92 Or KCode = 124 Or KCode = 58 Or (KCode = 32 And Not SpaceAllowed)) Then 'Search for a "\" or a "|" or a ":" or a space
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' These boxes accept spaces.
    ''' </summary>
    Private Sub TextBox_TextOnly_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox20.KeyPress, TextBox21.KeyPress, TextBox22.KeyPress, TextBox23.KeyPress, TextBox25.KeyPress, TextBox27.KeyPress, TextBox26.KeyPress
        e.Handled = TrapKey4(Asc(e.KeyChar), True)
    End Sub

    ''' <summary>
    ''' These boxes also refuse spaces.
    ''' </summary>
    Private Sub TextBox_NS_TextOnly_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox19.KeyPress, TextBox29.KeyPress, TextBox30.KeyPress
        e.Handled = TrapKey4(Asc(e.KeyChar), False)
    End Sub

    ''' <summary>
    ''' Maps the display radio buttons to DPIMode: RadioButton6 or none gives "", RadioButton7 "D",
    ''' RadioButton8 "F", RadioButton9 "N".
    ''' </summary>
    Friend Sub SetUpDPI()
        Dim Mode As String
        If RadioButton6.Checked Then
            Mode = ""
        ElseIf RadioButton7.Checked Then
            Mode = "D"
        ElseIf RadioButton8.Checked Then
            Mode = "F"
        ElseIf RadioButton9.Checked Then
            Mode = "N"
        Else
            Mode = ""
        End If
        ' The restart notice appears only when the chosen mode differs from the stored one; the
        ' new value is stored either way.
        If Mode <> DPIMode Then
            MsgBox("You will need to restart Project Tracker for display setting changes to take effect.")
        End If
        DPIMode = Mode
    End Sub

    ''' <summary>
    ''' Enters member editing mode for the selected project type and loads its current members into
    ''' ListBox6 from LAPR.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        'Project type restrictions
        If ListBox5.SelectedIndex < 0 Then
            MsgBox("Please select a project type before continuing.")
        Else
            ' CantQuit stays True until Button15 restores the form, while the other groups and the
            ' meeting-room controls are disabled or hidden so only the member list can be edited.
            CantQuit = True
            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
            GroupBox3.Enabled = False
            GroupBox5.Enabled = False
            GroupBox8.Enabled = False
            TextBox4.Visible = False
            ListBox4.Visible = False
            Button11.Visible = False
            Button12.Visible = False
            Label10.Visible = False
            Button13.Enabled = False
            Button14.Enabled = False
            TextBox5.Enabled = False
            Button23.Visible = False
            TextBox3.Visible = True
            ListBox6.Visible = True
            Button6.Visible = True
            Button7.Visible = True
            Label13.Visible = True
            Button15.Visible = True
            Button3.Visible = False
            ListBox5.Enabled = False
            ' ListBox6 is cleared first, so a type with no LAPR entry opens with an empty list.
            ListBox6.Items.Clear()
            If LAPRCount > 0 Then
                Dim TempInt As Integer = -1

                For i As Integer = 0 To LAPRCount
                    ' Entries are found by searching for the type name wrapped in backslashes, as
                    ' written by Button15.
                    If InStr(LAPR(i), "\" & Stringize(ListBox5.SelectedItem) & "\\") > 0 Then
                        TempInt = i
                        Exit For
                    End If
                Next
                If TempInt <> -1 Then
                    ' Strips the "\\TYPE\\" prefix and splits the rest on backslashes. For
                    ' example, "\\ENG\\BOB\ANN\" leaves "BOB\ANN\"; the first pass takes "BOB" and
                    ' leaves "ANN\", the second takes "ANN" and leaves "", which ends the loop.
                    Dim TheStr As String = LAPR(TempInt).Substring(("\\" & Stringize(ListBox5.SelectedItem) & "\\").Length, LAPR(TempInt).Length - ("\\" & Stringize(ListBox5.SelectedItem) & "\\").Length)
                    Dim Temp2Str As String, Pos As Integer
                    Do While Not String.IsNullOrEmpty(TheStr) And TheStr <> "\"
                        Pos = InStr(TheStr, "\")
                        Temp2Str = TheStr.Substring(0, Pos - 1)
                        TheStr = TheStr.Substring(Pos, TheStr.Length - Pos)
                        ListBox6.Items.Add(Temp2Str)
                    Loop
                    If TheStr.Length > 1 Then
                        Temp2Str = TheStr
                        ListBox6.Items.Add(Temp2Str)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds a member to ListBox6 from TextBox3 or, when it is blank, from the ListBox3 selection.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If String.IsNullOrWhiteSpace(TextBox3.Text) Then
            If ListBox3.SelectedIndex >= 0 Then
                AddUser(Stringize(ListBox3.SelectedItem), 3)
            End If
        Else
            AddUser(UCase(Trim(TextBox3.Text)), 3)
            TextBox3.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected member from ListBox6 after confirmation.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        If ListBox6.SelectedIndex < 0 Then
            MsgBox("Please select a user before continuing.")
        Else
            If MsgBoxResult.No = MsgBox("Do you really want to delete user " & Stringize(ListBox6.SelectedItem) & " from access to this project category?", MsgBoxStyle.YesNo, "Delete User Access") Then Exit Sub
            SaveMe = True
            ListBox6.Items.Remove(ListBox6.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Leaves member editing mode, reversing every control change Button3 made, and stores ListBox6
    ''' according to Label13's caption.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        On Error Resume Next
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        GroupBox3.Enabled = True
        GroupBox5.Enabled = True
        GroupBox8.Enabled = True
        TextBox4.Visible = True
        ListBox4.Visible = True
        Button11.Visible = True
        Button12.Visible = True
        Label10.Visible = True
        Button13.Enabled = True
        Button14.Enabled = True
        TextBox5.Enabled = True
        Button23.Visible = True
        TextBox3.Visible = False
        ListBox6.Visible = False
        Button6.Visible = False
        Button7.Visible = False
        Label13.Visible = False
        Button15.Visible = False
        Button3.Visible = True
        ListBox5.Enabled = True

        'Save our LAPR code
        If Label13.Text.ToUpper.StartsWith("RESTRICT") Then
            Dim TempInt As Integer = -1
            If LAPRCount > 0 Then
                For i As Integer = 0 To LAPRCount
                    If InStr(LAPR(i), "\" & Stringize(ListBox5.SelectedItem) & "\\") > 0 Then
                        TempInt = i
                        Exit For
                    End If
                Next
            End If

            If ListBox6.Items.Count > 0 Then
                ' With no existing entry for the type, LAPR grows by one slot and LAPRCount points
                ' at it; the entry is then rebuilt as "\\TYPE\\" followed by each member and a
                ' backslash.
                If TempInt = -1 Then
                    LAPRCount += 1
                    ReDim Preserve LAPR(LAPRCount)
                    TempInt = LAPRCount
                End If
                LAPR(TempInt) = "\\" & Stringize(ListBox5.SelectedItem) & "\\"
                For i As Integer = 0 To ListBox6.Items.Count - 1
                    LAPR(TempInt) &= ListBox6.Items(i).ToString & "\"
                Next
            Else
                ' An empty member list blanks the type's entry but keeps its slot, so LAPRCount
                ' does not shrink.
                If TempInt <> -1 Then
                    LAPR(TempInt) = ""
                End If
            End If

        Else
            ' The caption is set back to the restrict wording once the AltApp save has run.
            Label13.Text = "Restrict Access To:"
            Dim TempStr(0) As String, TempInt As Integer = 0
            If AltAppCount > 0 Then
                For i As Integer = 0 To AltApp.Length - 1
                    If Not String.IsNullOrEmpty(AltApp(i)) Then
                        ' Rebuilds AltApp without the selected type's old "TYPE\member" entries
                        ' and then appends the current ones. For example, AltApp
                        ' {"ENG\BOB","OPS\ANN"} with type ENG and member CAT gives
                        ' {"OPS\ANN","ENG\CAT",""} and a count of 2.
                        If Not AltApp(i).StartsWith(Stringize(ListBox5.SelectedItem) & "\") Then
                            TempInt += 1
                            ReDim Preserve TempStr(TempInt)
                            TempStr(TempInt - 1) = AltApp(i)
                        End If
                    End If
                Next
            End If

            If ListBox6.Items.Count > 0 Then
                For i As Integer = 0 To ListBox6.Items.Count - 1
                    TempInt += 1
                    ReDim Preserve TempStr(TempInt)
                    TempStr(TempInt - 1) = Stringize(ListBox5.SelectedItem) & "\" & ListBox6.Items(i).ToString
                Next
            End If
            ' TempStr always holds one more slot than the count, so AltApp ends with an empty
            ' entry, which the check above skips on the next rebuild.
            AltAppCount = TempInt
            AltApp = TempStr
        End If

        ' Editing mode is over, so quitting is allowed again, and the change is marked for saving.
        CantQuit = False
        SaveMe = True

    End Sub

    ''' <summary>
    ''' Allows only the digits 0 to 9 and backspace; any other key is discarded.
    ''' </summary>
    Private Function TrapKey2(ByVal KCode As Integer) As Boolean
        If (KCode >= 48 And KCode <= 57) Or KCode = 8 Then
            Return False
        End If
        Return True
    End Function


    ''' <summary>
    ''' Restricts TextBox7 to digit-only input through TrapKey2.
    ''' </summary>
    Private Sub TextBox7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox7.KeyPress
        e.Handled = TrapKey2(Asc(e.KeyChar))
    End Sub

End Class
