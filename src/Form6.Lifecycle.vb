' Runs a settings dialog in both directions. On load it fills its controls from shared settings
' values and rescales fonts for high DPI. It also splits backslash-delimited lists into list
' boxes, and GetSettingsFile downloads the master settings file into the temp folder. On closing
' it validates input, writes control values back to the shared settings and saves local settings.
' For an admin-locked session it also archives the master file and copies the temp copy over it. A
' change of connection mode ends the whole process instead of returning to the caller.
Imports System.IO
Imports System.Threading

Partial Public Class Form6
    Inherits Form

    Private Sub Form6_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim origLoadBySSL As Boolean = LoadBySSL

        ' The flag is cleared right after the reload, so Form1.LoadSettings runs at most once per
        ' flag set.
        If TriggerLoadSettings = True Then
            Form1.LoadSettings()
            TriggerLoadSettings = False
        End If

        ' Setup never completed and the non-remote option is still chosen, so the program cannot
        ' run. The tray icon is disposed so it does not linger, then End stops the process at once
        ' and nothing below runs.
        If NotSetup = True And RadioButton4.Checked = True Then
            MsgBox("Project Tracker must be properly configured before it can be used.")
            Form1.NotifyIcon1.Dispose()
            End
        End If

        Dim SettingChanged As Boolean
        Dim f As String

        If CantQuit = True Then
            MsgBox("You must finish editing project permissions before closing.")
            e.Cancel = True
            Exit Sub
        End If

        ' The test counts characters only: "1234" is refused and "12345" passes. On an initial
        ' start the weather boxes were disabled in Form6_Load, so the check is skipped.
        If TextBox7.Text.Length <> 5 And InitialStart = False Then
            MsgBox("Please enter a valid Zip code.")
            TextBox7.Focus()
            e.Cancel = True
            Exit Sub
        End If

        ' Remote mode needs a primary server address, and a box holding only spaces counts as
        ' empty.
        If RadioButton5.Checked = True And String.IsNullOrWhiteSpace(TextBox13.Text) = True Then
            TextBox13.Focus()
            MsgBox("Unable to continue and save settings.  You must enter a primary remote server address in order to use Project Tracker while not connected to the corporate network.")
            e.Cancel = True
            Exit Sub
        End If

        SetUpDPI()

        ' Username and domain are stored trimmed and upper-cased, while the local IP is stored
        ' exactly as typed.
        WeatherServer = Trim(TextBox6.Text)
        WeatherZip = TextBox7.Text
        SavedUsername = Trim(UCase(TextBox12.Text))
        SavedRemoteIP = TextBox13.Text.Trim()
        SavedRemoteIPFailover = TextBox17.Text.Trim()
        SavedLocalIP = TextBox11.Text
        SavedDomain = Trim(UCase(TextBox10.Text))
        IPSave = CheckBox24.Checked
        MailServer = Trim(TextBox15.Text)
        EmailDomain = Trim(TextBox16.Text)

        ' LoadBySSL follows RadioButton5, so any other choice means the non-SSL path.
        If RadioButton5.Checked = True Then
            LoadBySSL = True
        Else
            LoadBySSL = False
        End If

        If RadioButton11.Checked = True Then
            ShowLogon = True
        Else
            ShowLogon = False
        End If

        PreviewModeRequested = CheckBox22.Checked
        DoNotUseOutlook = CheckBox23.Checked

        ' On a temp folder change, PTTempDir moves to the new folder first, then every file under
        ' the old folder and its subfolders is deleted. A file that fails is skipped so the rest
        ' still go, and the outer Try absorbs a missing or unreadable old folder; the folders
        ' themselves remain.
        If TextBox14.Text <> PTTempDir Then
            f = PTTempDir
            PTTempDir = TextBox14.Text

            Try
                For Each foundFile As String In My.Computer.FileSystem.GetFiles(f, FileIO.SearchOption.SearchAllSubDirectories)
                    Try
                        File.Delete(foundFile)
                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception
            End Try
        End If

        ' SaveLocalSettings persists the values assigned above; DoEvents lets the UI repaint
        ' before any message box.
        SaveLocalSettings()
        Application.DoEvents()

        If LoadBySSL = True And NotSetup = True Or LoadBySSL <> origLoadBySSL Then
            Application.DoEvents()
            SettingChanged = True
            MsgBox("You must close and re-open Project Tracker to apply settings.")
        Else
            SettingChanged = False
        End If

        ' Runs only for an admin-locked session that started without SSL. ScrewedUpSettings is
        ' read after the ListBox2_Click call.
        If AdminLock = True And origLoadBySSL = False Then
            ListBox2_Click(sender, e)

            If ScrewedUpSettings = False Then
                Try
                    File.Copy(PMPath & "\MasterSettings.dat", PMPath & "\Archive\MasterSettings_" & UserName & "_" & NewNow.Month & "-" & NewNow.Day & "-" & NewNow.Year & "_" & NewNow.Hour & "-" & NewNow.Minute & "-" & NewNow.Second & ".dat", True)
                Catch ex As Exception
                    MsgBox("Error -00082:  Unable to archive old master settings file." & CrLf & ex.Message)
                End Try

                Try
                    ' The temp copy replaces the master file. If this copy fails the message says
                    ' changes are lost, and nothing retries.
                    File.Copy(PTTempDir & "\MasterSettings.dat", PMPath & "\MasterSettings.dat", True)
                Catch ex As Exception
                    MsgBox("Error -00087:  Unable to save updated settings file.  Changes have been lost." & CrLf & ex.Message)
                End Try
            Else
                MsgBox("Settings file not saved.")
            End If
        End If

        ' Lockout is assigned after SaveLocalSettings and the master copy have already run.
        Lockout = CheckBox20.Checked

        ' OrigPath is the PMPath captured in Form6_Load, so the marker is removed from the folder
        ' used when the dialog opened; errors are ignored.
        If AdminLock = True Then
            Try
                File.Delete(OrigPath & "\InSetup.stp")
            Catch ex As Exception
            End Try
        End If

        ' Removing the temp master copy means the next load must fetch a fresh one through
        ' GetSettingsFile.
        Try
            If File.Exists(PTTempDir & "\MasterSettings.dat") Then File.Delete(PTTempDir & "\MasterSettings.dat")
        Catch ex As Exception
        End Try

        ' Exit path: Log_Off runs, then the tray icon is disposed, then End stops the process.
        If SettingChanged = True Then
            Application.DoEvents()
            MsgBox("Project Tracker will now close.  Please reopen Project Tracker to continue.")
            Log_Off()
            Application.DoEvents()
            Form1.NotifyIcon1.Dispose()
            End
        End If

        ' The form is disposed rather than hidden, so the next use of the default instance builds
        ' a new form and Form6_Load runs again.
        Me.Dispose()
    End Sub

    Private Sub Form6_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Disposing the page at index 1 removes it from TabControl1, so later pages move down one
        ' index.
        TabControl1.TabPages(1).Dispose()

        ' Users who are neither admin nor reserve admin see group boxes 10 to 18 but cannot change
        ' them.
        If IsAdmin = False And IsReserveAdmin = False Then
            GroupBox10.Enabled = False
            GroupBox11.Enabled = False
            GroupBox12.Enabled = False
            GroupBox13.Enabled = False
            GroupBox14.Enabled = False
            GroupBox15.Enabled = False
            GroupBox16.Enabled = False
            GroupBox17.Enabled = False
            GroupBox18.Enabled = False
        End If

        ToolTip1.SetToolTip(CheckBox36, "Outside Groups are ONLY for outside employees.  If a group is set for a user, that user will ONLY see projects from their group, and nothing else.")
        ToolTip1.SetToolTip(ComboBox5, "Outside Groups are ONLY for outside employees.  If a group is set for a user, that user will ONLY see projects from their group, and nothing else.")

        Me.BackColor = Color.White

        ' Gathers controls three levels down: the form's own controls, TabControl1's pages,
        ' controls on each page, and controls inside group boxes on those pages. Anything nested
        ' deeper, or inside a group box placed directly on the form, is not restyled.
        Dim AllControls As New Collection
        Dim ctl As Control

        For Each ctl In Me.Controls
            AllControls.Add(ctl)
        Next

        For Each ctl In TabControl1.Controls
            Dim ctl2 As Control

            AllControls.Add(ctl)

            If ctl.GetType Is GetType(TabPage) Then
                For Each ctl2 In ctl.Controls
                    AllControls.Add(ctl2)

                    If ctl2.GetType Is GetType(GroupBox) Then
                        Dim ctlx As Control

                        For Each ctlx In ctl2.Controls
                            AllControls.Add(ctlx)

                        Next

                    End If

                Next

            End If

        Next

        Dim item As Control

        ' GetType Is matches the exact type, so subclasses of these controls are left alone;
        ' buttons change colour only when their BackColor is transparent.
        For Each item In AllControls
            If item.GetType Is GetType(Button) AndAlso item.BackColor = Color.Transparent Then
                item.BackColor = Color.LightBlue
                item.ForeColor = Color.Black
            End If

            If (item.GetType Is GetType(Label)) Or (item.GetType Is GetType(CheckBox)) Or (item.GetType Is GetType(RadioButton)) Then
                item.ForeColor = Color.MidnightBlue
            End If

            If item.GetType Is GetType(TextBox) Then
                item.BackColor = Color.White
            End If

            If (item.GetType Is GetType(ComboBox)) Or (item.GetType Is GetType(ListBox)) Then
                item.BackColor = Color.White
            End If

            If item.GetType Is GetType(GroupBox) Then
                item.ForeColor = Color.MidnightBlue
            End If
        Next

        SetUpForms()

        DFWM = False


        OrigPath = PMPath
        ScrewedUpSettings = False

        Dim FontSizeF As Single
        FontSizeF = 8

        ' FNT stays at 8 points, while FNT2 shrinks with scale through CInt(8 / DPIScale). At 1.25
        ' that gives 6.4 and rounds to 6, at 1.5 it gives 5.33 and rounds to 5, and at 1.0 it
        ' stays 8.
        FNT = New Font(ListBox1.Font.Name, FontSizeF, FontStyle.Regular)
        Dim FontSize2 As Single
        FontSize2 = CInt(8 / DPIScale)
        FNT2 = New Font(Me.Font.Name, FontSize2, FontStyle.Regular)

        If DPIScale > 1 Then
            Me.Font = FNT2
            ListBox1.Font = FNT
            ListBox2.Font = FNT
            ListBox3.Font = FNT
            ListBox4.Font = FNT
            ListBox5.Font = FNT
            ListBox6.Font = FNT
            ListBox7.Font = FNT
            ListBox8.Font = FNT
            ListBox9.Font = FNT
            TextBox1.Font = FNT
            TextBox2.Font = FNT
            TextBox3.Font = FNT
            TextBox4.Font = FNT
            TextBox5.Font = FNT
            TextBox6.Font = FNT
            TextBox7.Font = FNT
            TextBox8.Font = FNT
            TextBox9.Font = FNT
            TextBox10.Font = FNT
            TextBox11.Font = FNT
            TextBox12.Font = FNT
            TextBox13.Font = FNT
            TextBox14.Font = FNT
            TextBox15.Font = FNT
            TextBox16.Font = FNT
            TextBox17.Font = FNT
            TextBox18.Font = FNT
            ComboBox1.Font = FNT
            ComboBox2.Font = FNT
            TabControl1.Font = FNT
            RadioButton1.Font = FNT2
            RadioButton2.Font = FNT2
            RadioButton3.Font = FNT2
            RadioButton4.Font = FNT2
            RadioButton5.Font = FNT2
            RadioButton6.Font = FNT2
            RadioButton7.Font = FNT2
            RadioButton8.Font = FNT2
            RadioButton9.Font = FNT2
            RadioButton10.Font = FNT2
            RadioButton11.Font = FNT2
            Label1.Font = FNT2
            Label2.Font = FNT2
            Label3.Font = FNT2
            Label4.Font = FNT2
            Label5.Font = FNT2
            Label6.Font = FNT2
            Label7.Font = FNT2
            Label8.Font = FNT2
            Label9.Font = FNT2
            Label10.Font = FNT2
            Label11.Font = FNT2
            Label12.Font = FNT2
            Label13.Font = FNT2
            Label14.Font = FNT2
            Label15.Font = FNT2
            Label16.Font = FNT2
            Label17.Font = FNT2
            Label18.Font = FNT2
            Label19.Font = FNT2
            Label20.Font = FNT2
            Label21.Font = FNT2
            Label22.Font = FNT2
            Label23.Font = FNT2
            Label24.Font = FNT2
            Label25.Font = FNT2
            Label26.Font = FNT2
            Label27.Font = FNT2
            Label28.Font = FNT2
            Label29.Font = FNT2
            Label30.Font = FNT2
            GroupBox1.Font = FNT2
            GroupBox2.Font = FNT2
            GroupBox3.Font = FNT2
            GroupBox4.Font = FNT2
            GroupBox5.Font = FNT2
            GroupBox6.Font = FNT2
            GroupBox7.Font = FNT2
            GroupBox8.Font = FNT2
            GroupBox9.Font = FNT2
        End If

        Dim ctlTab As TabPage

        For Each ctlTab In TabControl1.TabPages
            ctlTab.Font = FNT2
        Next

        NewLoad = True

        TextBox1.Text = PMPath

        ' Both weather values empty marks an initial start. The boxes are disabled, and
        ' InitialStart makes the closing handler skip the zip check.
        If String.IsNullOrEmpty(WeatherServer) And String.IsNullOrEmpty(WeatherZip) Then
            TextBox6.Enabled = False
            TextBox7.Enabled = False
            InitialStart = True
        Else
            TextBox6.Text = WeatherServer
            TextBox7.Text = WeatherZip
            InitialStart = False
        End If

        CheckBox22.Checked = PreviewModeRequested
        CheckBox23.Checked = DoNotUseOutlook

        EditUser = ""
        SaveMe = False

        On Error GoTo L0
L0:
        ' Settings are reloaded from Form1 only once setup has been completed.
        If NotSetup = False Then
            Form1.LoadSettings()
        End If

        ' From here to the end of the sub a failing statement is skipped and execution resumes at
        ' the next one, so one bad value does not stop the rest of the form from loading.
        On Error Resume Next
        TextBox14.Text = PTTempDir
        ListBox9.Items.Clear()

        Dim OL$

        ' Empty entries are dropped, so "A\\B\" yields only A and B.
        For Each OL In OutsideGroupList.Split("\".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
            ListBox9.Items.Add(OL)
        Next

        UpdateComboBox1()


        ToolTip1.SetToolTip(Label29, "Outside Groups are ONLY for outside employees.  If a group is set for a user, that user will ONLY see projects from their group, and nothing else.")
        ToolTip1.SetToolTip(ComboBox1, "Outside Groups are ONLY for outside employees.  If a group is set for a user, that user will ONLY see projects from their group, and nothing else.")

        ' Each box prefers the saved value and falls back to the detected domain or user name when
        ' nothing was saved.
        If String.IsNullOrEmpty(SavedDomain) = False Then
            TextBox10.Text = SavedDomain
        Else
            TextBox10.Text = DomainName
        End If

        If String.IsNullOrEmpty(SavedUsername) = False Then
            TextBox12.Text = SavedUsername
        Else
            TextBox12.Text = UserName
        End If

        If String.IsNullOrEmpty(SavedLocalIP) = False Then
            TextBox11.Text = SavedLocalIP
        Else

            ' ActiveServer is used only if it contains a dot, so a dotted address is copied and a
            ' single-label server name leaves the box empty.
            If InStr(ActiveServer, ".") > 0 Then
                TextBox11.Text = ActiveServer
            Else
                TextBox11.Text = ""
            End If

        End If

        If String.IsNullOrEmpty(SavedRemoteIP) = False Then
            TextBox13.Text = SavedRemoteIP
        Else
            TextBox13.Text = ""
        End If

        If String.IsNullOrEmpty(SavedRemoteIPFailover) = False Then
            TextBox17.Text = SavedRemoteIPFailover
        Else
            TextBox17.Text = ""
        End If

        If ShowLogon Then
            RadioButton11.Checked = True
        Else
            RadioButton10.Checked = True
        End If

        If IPSave = True Then
            CheckBox24.Checked = True
        Else
            CheckBox24.Checked = False
        End If

        ' SSL mode forces IP saving on and locks the checkbox so it cannot be turned off.
        If LoadBySSL = True Then
            RadioButton5.Checked = True
            CheckBox24.Checked = True
            CheckBox24.Enabled = False
        Else
            RadioButton4.Checked = True
        End If

        ' Fetches the master settings into the temp folder, which the admin save on close copies
        ' from; if this fails the dialog closes with an error.
        If GetSettingsFile() = False Then
            MsgBox("Error -00081:  Unable to access settings file.  Cannot continue in Setup.")
            Me.Close()
        End If

        If Lockout = True Then
            CheckBox20.Checked = True
        End If

        ' Empty selects RadioButton6 and "D", "F" or "N" select 7, 8 or 9; any other code leaves
        ' all four unchecked.
        If String.IsNullOrEmpty(DPIMode) Then RadioButton6.Checked = True
        If DPIMode = "D" Then RadioButton7.Checked = True
        If DPIMode = "F" Then RadioButton8.Checked = True
        If DPIMode = "N" Then RadioButton9.Checked = True

        ' Entries are separated by backslashes, and the text before "|" is the user name; blanks
        ' and duplicates are skipped. Trace "ANN|x\BOB|y\": the first backslash is at 6, giving
        ' "ANN|x" and so "ANN", and the rest is "BOB|y\". That gives "BOB", after which the rest
        ' is empty and the loop ends.
        Dim usrs$ = Users.All, u$ = "", loc% = 1

        Do Until String.IsNullOrEmpty(usrs) Or loc <= 0
            loc = InStr(usrs, "\")
            If loc > 0 Then u = usrs.Substring(0, loc - 1)

            If u.Contains("|") Then
                u = u.Substring(0, InStr(u, "|") - 1)
            End If

            If String.IsNullOrWhiteSpace(u) = False And ListBox2.Items.Contains(u) = False Then ListBox2.Items.Add(u)
            usrs = usrs.Substring(loc, usrs.Length - loc)
        Loop

        usrs = Rooms : u = "" : loc = 1

        Do Until String.IsNullOrEmpty(usrs) Or loc <= 0
            loc = InStr(usrs, "\")
            ' A final segment without a trailing backslash is taken whole. For "R1\R2", R1 is
            ' added and then R2, after which loc is 0 and the loop exits.
            If loc > 0 Then u = usrs.Substring(0, loc - 1) Else u = usrs
            If String.IsNullOrWhiteSpace(u) = False Then ListBox4.Items.Add(u)
            usrs = usrs.Substring(loc, usrs.Length - loc)
        Loop

        usrs = ProductFamilies : u = "" : loc = 1

        Do Until String.IsNullOrEmpty(usrs) Or loc <= 0
            loc = InStr(usrs, "\")

            If loc > 0 Then
                u = usrs.Substring(0, loc - 1)
            Else
                u = usrs
            End If

            If String.IsNullOrWhiteSpace(u) = False Then
                ListBox5.Items.Add(u)
                ComboBox2.Items.Add(u)
            End If

            usrs = usrs.Substring(loc, usrs.Length - loc)
        Loop

        usrs = DevLoc : u = "" : loc = 1

        Do Until String.IsNullOrEmpty(usrs) Or loc <= 0
            loc = InStr(usrs, "\")
            If loc > 0 Then u = usrs.Substring(0, loc - 1) Else u = usrs
            If String.IsNullOrWhiteSpace(u) = False Then ListBox7.Items.Add(u)
            usrs = usrs.Substring(loc, usrs.Length - loc)
        Loop

        ' Line feeds are stripped before splitting. This list box is cleared first, while the
        ' room, family and location lists only append.
        usrs = CacheServerList.Replace(vbLf, "") : u = "" : loc = 1
        ListBox8.Items.Clear()

        Do Until String.IsNullOrEmpty(usrs) Or loc <= 0
            loc = InStr(usrs, "\")
            If loc > 0 Then u = usrs.Substring(0, loc - 1) Else u = usrs
            If String.IsNullOrWhiteSpace(u) = False Then ListBox8.Items.Add(u)
            usrs = usrs.Substring(loc, usrs.Length - loc)
        Loop

        ' The first letter of Interval picks daily, weekly or monthly; any other letter falls back
        ' to weekly with boxes 10, 14 and 18 pre-checked.
        Select Case MeetingSpec.Interval.Substring(0, 1)
            Case "D"
                RadioButton1.Checked = True
            Case "W"
                RadioButton2.Checked = True
            Case "M"
                RadioButton3.Checked = True
            Case Else
                RadioButton2.Checked = True
                CheckBox10.Checked = True
                CheckBox14.Checked = True
                CheckBox18.Checked = True
        End Select

        ' These flags only ever check boxes and never uncheck them, so the defaults set in Case
        ' Else stay checked.
        If MeetingSpec.AT1 = True Then
            CheckBox9.Checked = True
        End If

        If MeetingSpec.AT2 = True Then
            CheckBox10.Checked = True
        End If

        If MeetingSpec.AT3 = True Then
            CheckBox11.Checked = True
        End If

        If MeetingSpec.PT1 = True Then
            CheckBox13.Checked = True
        End If

        If MeetingSpec.PT2 = True Then
            CheckBox14.Checked = True
        End If

        If MeetingSpec.PT3 = True Then
            CheckBox15.Checked = True
        End If

        If MeetingSpec.HT1 = True Then
            CheckBox17.Checked = True
        End If

        If MeetingSpec.HT2 = True Then
            CheckBox18.Checked = True
        End If

        If MeetingSpec.HT3 = True Then
            CheckBox19.Checked = True
        End If

        TextBox15.Text = MailServer
        TextBox16.Text = EmailDomain

        Application.DoEvents()
        ' Timer2 is started with a 500 ms interval once everything else has loaded.
        Timer2.Interval = 500
        Timer2.Enabled = True
    End Sub

    ''' <summary>
    ''' Copies MasterSettings.dat from PMPath into the temp folder and returns CopyItem. CopyItem is
    ''' set True after a step that does not throw, and False when the plain copy or the last SSL try
    ''' throws. SSL, IP or plain copy is tried according to the current mode. If the target is still
    ''' missing afterwards, IP is retried, then SSL, then SSL with built-in server names.
    ''' </summary>
    Friend Function GetSettingsFile() As Boolean
        Dim FailedDownload As Boolean
        Dim CopyItem As Boolean

        Dim SourceFileName$ = PMPath & "\MasterSettings.dat"
        Dim TargetFileName$ = PTTempDir & "\MasterSettings.dat"

        FailedDownload = False

        If File.Exists(TargetFileName$) = True Then
            Try
                ' The attribute is reset to Normal so a read-only leftover can still be deleted.
                File.SetAttributes(TargetFileName$, FileAttributes.Normal)
                File.Delete(TargetFileName$)
            Catch ex As Exception
            End Try
        End If

        If LoadBySSL = True Then

            Try
                GetFileByIPSSL(SourceFileName$, TargetFileName$, True)
                CopyItem = True
            Catch ex As Exception
                CopyItem = False
            End Try
        ElseIf LoadByIP = True Then

            Try
                FailedDownload = Not GetFileByIP(SourceFileName$, TargetFileName$, True)
                CopyItem = True
            Catch ex As Exception
                FailedDownload = True
            End Try

        Else
            FailedDownload = True
        End If

        If FailedDownload = True Then
            Try
                File.Copy(SourceFileName$, TargetFileName$, True)
                CopyItem = True
            Catch ex As Exception
                CopyItem = False
            End Try
        End If

        If File.Exists(TargetFileName$) = False Then
            ' These shared flags stay changed after the function returns, so the rest of the
            ' session runs in IP mode without Outlook.
            LoadByIP = True : DoNotUseOutlook = True : IPSave = True

            Try
                FailedDownload = Not GetFileByIP(SourceFileName$, TargetFileName$, True)
                CopyItem = True
            Catch ex1 As Exception
                LoadBySSL = True

                Try
                    GetFileByIPSSL(SourceFileName$, TargetFileName$, True)
                    CopyItem = True
                Catch ex As Exception

                    Try
                        ' The saved remote names are replaced with built-in ones before the last
                        ' SSL attempt.
                        SavedRemoteIP = "pt2.tracker.example"
                        SavedRemoteIPFailover = "pt.tracker.example"
                        GetFileByIPSSL(SourceFileName$, TargetFileName$, True)
                        CopyItem = True
                    Catch ex2 As Exception
                        CopyItem = False
                    End Try

                End Try

            End Try


        End If

        Return CopyItem
    End Function

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' The buttons are hidden so the load cannot be started twice while it runs.
        Button8.Visible = False
        Button10.Visible = False
        Label11.Visible = True

        Dialog1.TextBox1.Text = "Please wait while contacts are loaded from Outlook.  If this fails, please ensure Outlook is loaded, then restart Project Tracker."
        ' DoEvents before and after Show lets the dialog paint before GetContacts holds the UI
        ' thread; the sleep is only 2 milliseconds.
        Application.DoEvents()
        Dialog1.Show()

        Application.DoEvents()
        Thread.Sleep(2)
        Application.DoEvents()

        GetContacts(False)

        Dialog1.Close()
        ' The contact lists are revealed only after GetContacts returns.
        Label2.Visible = True
        ListBox1.Visible = True
        ListBox3.Visible = True
    End Sub

    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        ' An empty selection is ignored; otherwise the contact is added with 0, SaveMe marks
        ' unsaved changes, and ListBox2_Click runs with the same arguments.
        If String.IsNullOrEmpty(Stringize(ListBox1.SelectedItem)) Then Exit Sub
        AddUser(Stringize(ListBox1.SelectedItem), 0)
        SaveMe = True
        ListBox2_Click(sender, e)
    End Sub
End Class
