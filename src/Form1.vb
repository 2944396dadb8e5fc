Imports System.IO
Imports System.Net.Sockets

''' <summary>
''' The main form: four buttons and the tray icon open the other forms. Its Load runs the start,
''' its timers keep the clock and act on the flags the other forms and the listener set.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' MasterSettings.dat role tags, in the order of Users.Admin, ECOAdmin, Engineer, Purchasing,
    ''' Production, Sales, Marketing, Pricing, Quality, BizDev and Finance.
    ''' </summary>
    Friend Shared ReadOnly RoleTags() As String = {"ADMN", "ECOA", "ENGR", "PURC", "PROD", "SALE", "MKTG", "PRCE", "QUAL", "BIZD", "FINA"}

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Threading.Thread.CurrentThread.CurrentCulture = cultureInfo
        Timer1_Tick(sender, e)
        Timer1.Enabled = True
        NotifyIcon1.Icon = Icon
        NotifyIcon1.Visible = True
        Using G As Graphics = CreateGraphics()
            DPIScale = G.DpiX / 96
        End Using

        ' The Windows account names the user unless LoginForm1 signs in another one.
        UserName = Environment.UserName.ToUpper
        DomainName = Environment.UserDomainName.ToUpper
        ComputerName = Environment.MachineName.ToUpper
        MyIP = "127.0.0.1"
        Try
            For Each Address As IPAddress In Dns.GetHostAddresses(Dns.GetHostName)
                If Address.AddressFamily = AddressFamily.InterNetwork Then MyIP = Address.ToString : Exit For
            Next
        Catch ex As Exception
        End Try

        ' On a first run Setup, opened on empty settings, stays until a data location is set; closing
        ' it unset ends the program.
        NotSetup = Not LoadLocalSettings()
        If String.IsNullOrEmpty(PTTempDir) Then PTTempDir = "C:\temp\PTTempDir"
        CreateFolder(PTTempDir)
        Do While NotSetup
            LoadSettings()
            Form6.ShowDialog()
        Loop

        ' The sign-in goes over TLS only, so a remote (SSL) user always signs in.
        If LoadBySSL Or ShowLogon Then
            LoginForm1.ShowDialog()
            If Not Authenticated Then
                NotifyIcon1.Dispose()
                End
            End If
        End If

        ' Outside SSL mode the cache servers serve the program. The shared settings name them, so
        ' they are chosen once those are loaded; until then the local server (SavedLocalIP) serves.
        LoadByIP = Not LoadBySSL
        CacheServerPrimary = SavedLocalIP
        LoadSettings()
        SelectBestCacheServer()
        EnumerateServers()
        SetUpProject()
        SetPermissions()

        GetAdminLockout()
        If GlobalLockout And Not IsAdmin And Not IsReserveAdmin Then
            MsgBox(LMessage)
            NotifyIcon1.Dispose()
            End
        End If
        If Lockout And InStr(Users.All, "\" & UserName & "\") <= 0 Then
            MsgBox("You do not have permission to access Project Tracker.  Please contact an administrator.")
            NotifyIcon1.Dispose()
            End
        End If

        Log_On()
        StartMainServer()
        GetCalendarData("MASTER")
        ' Form7 loads the project lists, which Form5's load waits for. Form5 stays hidden and
        ' raises the notices (OutMessage).
        Form7.Show()
        Form5.ShowInTaskbar = False
        Form5.Show()
        Form5.Visible = False
        HideSplashScreen = True
        Timer2.Enabled = True
    End Sub

    ''' <summary>
    ''' Reads PMPath\MasterSettings.dat, fetched into PTTempDir as the other shared files are, into
    ''' Users, the lists (ROOM, PRJC, PRGT, INIT, DLOC, OUTG, SRVR), LAPR, AltApp, MeetingSpec,
    ''' MailServer, EmailDomain and Lockout. A missing key leaves its setting empty; without any copy
    ''' the current values stay. Lists are kept as "\A\B\", or "" when empty.
    ''' </summary>
    Friend Sub LoadSettings()
        Dim Source As String = PMPath & "\MasterSettings.dat", Target As String = PTTempDir & "\MasterSettings.dat"
        Dim Lines() As String = {}
        Try
            File.SetAttributes(Target, FileAttributes.Normal)
            File.Delete(Target)
        Catch ex As Exception
        End Try
        Try
            If LoadBySSL Then
                GetFileByIPSSL(Source, Target, True)
            ElseIf Not LoadByIP OrElse Not GetFileByIP(Source, Target, True) Then
                File.Copy(Source, Target, True)
            End If
            Lines = File.ReadAllLines(Target)
        Catch ex As Exception
            If Not NotSetup Then MsgBox("Unable to load the master settings file." & CrLf & ex.Message)
            If Users.All IsNot Nothing Then Exit Sub
        End Try

        ' Role lines are "TAG NAME"; the name is before "|" in LADM NAME|FAMILY and OTGR NAME|GROUP,
        ' after "\" in ALAP FAMILY\NAME. Every named user is in Users.All.
        Dim Tags As New List(Of String)(RoleTags)
        Tags.AddRange({"USER", "LADM", "OTGR", "ALAP"})
        Dim Entries(Tags.Count - 1) As List(Of String)
        For i As Integer = 0 To Tags.Count - 1
            Entries(i) = New List(Of String)
        Next
        Dim Names As New List(Of String), Lists As New Dictionary(Of String, String), Pairs As New List(Of String), Meeting As String = ""
        MailServer = "" : EmailDomain = "" : Lockout = False
        For Each Line As String In Lines
            Dim Pos As Integer = Line.IndexOf(" "c)
            If Pos < 1 Then Continue For
            Dim Key As String = Line.Substring(0, Pos).ToUpper, Value As String = Line.Substring(Pos + 1).Trim
            If String.IsNullOrEmpty(Value) Then Continue For
            Dim T As Integer = Tags.IndexOf(Key)
            If T >= 0 Then
                Entries(T).Add(Value)
                Dim Name As String = If(Key = "ALAP", Value.Substring(Value.IndexOf("\"c) + 1), Value.Split("|"c)(0))
                If Not Names.Contains(Name) Then Names.Add(Name)
            Else
                Select Case Key
                    Case "MTGS" : Meeting = Value
                    Case "LAPR" : Pairs.Add(Value)
                    Case "MAIL" : MailServer = Value
                    Case "DOMN" : EmailDomain = Value
                    Case "LOCK" : Lockout = CCBool(Value)
                    Case Else : Lists(Key) = Value
                End Select
            End If
        Next

        Users = New Users_Type With {.Admin = JoinList(Entries(0)), .ECOAdmin = JoinList(Entries(1)), .Engineer = JoinList(Entries(2)),
            .Purchasing = JoinList(Entries(3)), .Production = JoinList(Entries(4)), .Sales = JoinList(Entries(5)), .Marketing = JoinList(Entries(6)),
            .Pricing = JoinList(Entries(7)), .Quality = JoinList(Entries(8)), .BizDev = JoinList(Entries(9)), .Finance = JoinList(Entries(10)),
            .Other = JoinList(Entries(11)), .LimitedAdmin = JoinList(Entries(12)), .OutsideGroup = JoinList(Entries(13)), .ProductManager = "", .All = JoinList(Names)}
        Dim ListOf = Function(Key As String) If(Lists.ContainsKey(Key), JoinList(SplitList(Lists(Key))), "")
        Rooms = ListOf("ROOM")
        ProductFamilies = ListOf("PRJC")
        ProgramTypes = ListOf("PRGT")
        Initiatives = ListOf("INIT")
        DevLoc = ListOf("DLOC")
        OutsideGroupList = ListOf("OUTG")
        CacheServerList = ListOf("SRVR")

        ' AltApp holds "FAMILY\NAME" entries and one empty slot more than AltAppCount (Form6.AdminSetup.vb).
        AltAppCount = Entries(14).Count
        AltApp = Entries(14).Concat(New String() {Nothing}).ToArray

        ' "LAPR FAMILY\USER" lines become one LAPR entry "\\FAMILY\\USER1\USER2\" per family in
        ' LAPR(1) to LAPR(LAPRCount); LAPRList lists those families.
        Dim Families As New List(Of String)
        ReDim LAPR(0)
        LAPR(0) = ""
        LAPRCount = 0
        For Each Pair As String In Pairs
            Dim Family As String = Pair.Split("\"c)(0), Member As String = Pair.Substring(Family.Length).Trim("\"c)
            Dim i As Integer = Families.IndexOf(Family) + 1
            If i = 0 Then
                Families.Add(Family)
                LAPRCount += 1
                ReDim Preserve LAPR(LAPRCount)
                i = LAPRCount
                LAPR(i) = "\\" & Family & "\\"
            End If
            If Not String.IsNullOrEmpty(Member) Then LAPR(i) &= Member & "\"
        Next
        LAPRList = JoinList(Families)

        ' This user's limited-admin family, and the restricted families this user may not see (as
        ' Form8 filters them: admins, that family's limited admin and its listed users see it).
        IsLimitedAdmin = ""
        For Each Entry As String In Entries(12)
            If Entry.StartsWith(UserName & "|") Then
                IsLimitedAdmin = Entry.Substring(UserName.Length + 1)
                Exit For
            End If
        Next
        Dim AnyAdmin As Boolean = (Users.Admin & Users.ECOAdmin).Contains("\" & UserName & "\")
        Restricted = JoinList(Families.Where(Function(F, i) Not AnyAdmin AndAlso F <> IsLimitedAdmin AndAlso Not ("\" & LAPR(i + 1).Substring(F.Length + 4)).Contains("\" & UserName & "\")))

        Try
            SetMeetingProperties(Meeting)
        Catch ex As Exception
            ' A missing or short code gives the code a new database starts with (Form6.AdminSetup.vb).
            SetMeetingProperties("W A010 P111 H111")
        End Try
    End Sub

    Friend Shared Function SplitList(List As String) As String()
        Return StringSafe(List).Split({"\"c}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Friend Shared Function JoinList(Entries As IEnumerable(Of String)) As String
        Return If(Entries.Any, "\" & String.Join("\", Entries) & "\", "")
    End Function

    ''' <summary>
    ''' The orderly exit: logged off, listener told to stop, tray icon removed, then the process ends.
    ''' </summary>
    Friend Sub RShutdown()
        KillThread = True
        QuitOk = False
        Log_Off()
        OkToExit = True
        NotifyIcon1.Visible = False
        Shutdown = True
        End
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The program's clock: this computer's time moved by the server offset.
        NewNow = Now.AddSeconds(ServerSecondsOffset)
        NewNowString = NewNow.ToString
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Timer2.Enabled = False
        ' Form5 raises one notice at a time and waits until it is cleared here. A click on the text of
        ' a notice with a place (POutLocation "2 N": View/Edit on list N, as Form3 reads OutLocation;
        ' "3 N": My Items on tab N) opens that place and closes the notice.
        If Not String.IsNullOrEmpty(OutMessage) Then
            Dim Notice As New PopUpMessage("Project Tracker", OutMessage, 60, True, Color.LightBlue, Color.White, Color.MidnightBlue, Color.LightBlue, Color.Black)
            Dim Place() As String = POutLocation.Split(" "c)
            AddHandler Notice.RichTextBox1.Click, Sub()
                                                      If Place.Length < 2 Then Exit Sub
                                                      Notice.Cancelled1 = True
                                                      If Place(0) = "2" Then
                                                          OutLocation = Place(1)
                                                          ShowViewEditForm()
                                                      Else
                                                          ShowMyItemsForm()
                                                          Form5.TabControl1.SelectedIndex = CCInt(Place(1))
                                                      End If
                                                  End Sub
            OutMessage = ""
            POutLocation = ""
        End If
        If BumpMainForm Then
            BumpMainForm = False
            ShowMainForm()
        End If
        ' The listener's GOTOPROJECT: Form3 opens and goes to GoToProject.
        If Form3Ready Then
            Form3Ready = False
            ShowViewEditForm()
        End If
        ' The listener's SUBMIT_PROJECT_INTERACTIVE, once no project form is open. If Form2 does not
        ' open, the request is answered as cancelled.
        If Not String.IsNullOrEmpty(SubmitProjectTrigger) And Not InNewForm And Not InEditForm Then
            ForceEditFormClosed = False
            ShowNewForm()
            If Not InNewForm Then
                SubmitProjectTrigger = ""
                GetProjectResult = "-1"
            End If
        End If
        Timer2.Enabled = True
    End Sub

    Private Sub ShowMainForm()
        Visible = True
        WindowState = FormWindowState.Normal
        Activate()
    End Sub

    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If WindowState = FormWindowState.Minimized Then Visible = False
    End Sub

    Private Sub NotifyIcon1_DoubleClick(sender As Object, e As EventArgs) Handles NotifyIcon1.DoubleClick
        ShowMainForm()
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not Shutdown Then RShutdown()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click, NewProjectToolStripMenuItem.Click
        ShowNewForm()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click, ViewEditToolStripMenuItem.Click
        ' ShowViewEditForm enables the buttons again once no recache is running.
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        ShowViewEditForm()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click, MyItemsToolStripMenuItem.Click
        ShowMyItemsForm()
    End Sub

    Private Sub DashboardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DashboardToolStripMenuItem.Click
        If InDashboardForm Then BumpDashboardForm = True Else Form16.Show()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click, SetupToolStripMenuItem.Click
        ShowSetupForm()
    End Sub

    Private Sub HelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.Click
        ShowHelpForm()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        RShutdown()
    End Sub
End Class
