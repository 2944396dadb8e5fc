' Loads the shared project lists, one array per status (active, pending, hold, completed and
' rejected), and keeps them current while the program runs. On load the form arms its timers.
' Timer5 waits up to 30 seconds for a server route, loads the active list on the UI thread and
' then loads the other four lists on a background thread. Timer1 polls for recent changes on a
' background thread through CacheProjects, which updates the arrays in place. The InLoop flag
' stops a second poll or a recache from starting while one is running. Timer4 starts a full reload
' when ReCache is set, and Timer3 steps the progress bar, shows queued Message text, hides the
' idle form and sets Timer1's interval from Duration.
Imports System.Runtime.Serialization.Formatters.Binary
Public Class Form7

    Private PTU As String
    Private Message As String
    Private GMOH As Boolean
    Private SKF As Boolean
    ''' <summary>
    ''' Set on the UI thread before a CacheProjects pass starts and cleared by that pass, including
    ''' its early exit. While it is set, Timer1 and Timer4 return at once.
    ''' </summary>
    Private InLoop As Boolean
    Private LBFTrigger As Boolean
    ''' <summary>
    ''' Zero means no override. Otherwise Timer3 derives Timer1's interval from it, and Timer1 and
    ''' Timer3 allow web import only while it is nonzero and at most 10.
    ''' </summary>
    Private Duration As Integer
    ''' <summary>
    ''' Keeps Timer1's normal interval while a meeting forces 5-second ticks; zero means no interval
    ''' is saved.
    ''' </summary>
    Private OldInterval As Integer
    Private Maxfiles As Integer
    ''' <summary>
    ''' Runs once per enable because it disables itself first; Timer4 enables it again to repeat the
    ''' full load.
    ''' </summary>
    Private Sub Timer5_Tick(sender As Object, e As EventArgs) Handles Timer5.Tick
        Timer5.Enabled = False
        Dim dtStart As Date = Now()
        ' Sleep(1) with DoEvents keeps the form responsive while waiting. After 30 seconds the
        ' user is warned and loading goes ahead anyway.
        Do Until LoadBySSL Or Not String.IsNullOrEmpty(CacheServerPrimary)
            Threading.Thread.Sleep(1)
            Application.DoEvents()
            If Now.Subtract(dtStart).TotalSeconds > 30 Then
                MsgBox("You do not appear to have access to Project Tracker servers.  Please check your network connection, and then restart Project Tracker.")
                Exit Do
            End If
        Loop

        ' The active list is loaded before the background thread starts, so it is filled first.
        AProject = GetProjectsNew("ACTIVE")
        ProgressBar1.Value = 100
        ' A background thread does not keep the process alive on exit.
        Dim A As New Threading.Thread(AddressOf InitialCacheNewThread)
        A.IsBackground = True
        A.Start()
    End Sub

    Friend Sub InitialCacheNewThread()
        ' Taken before the loads, so the first poll also asks for changes made while the lists
        ' were loading.
        LastCheckTime = NewNow
        PProject = GetProjectsNew("PENDING")
        HProject = GetProjectsNew("HOLD")
        FProject = GetProjectsNew("COMPLETED")
        RProject = GetProjectsNew("REJECTED")
        ' These flags are cleared only after every list has loaded. Until then CacheProjects
        ' returns at once, so an incremental update cannot run against a half-loaded list.
        ' A recache from Setup cleared CachedPointer; My Items' loads wait for it here.
        CachedPointer = 1
        InitialProgramStartup = False
        ReCacheFlag = False
        ReCaching = False
    End Sub
    Private Sub Form7_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Centres the form on the primary screen. If the splash screen is showing, the form sits 5
        ' pixels above it, clamped to the top edge; an error while reading the splash keeps the
        ' centred position.
        Me.Left = Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2
        Dim iTop As Integer = Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2
        Try
            If SplashScreen1.Visible Then
                iTop = SplashScreen1.Top - Me.Height - 5
                If iTop < 0 Then iTop = 0
            End If
        Catch ex As Exception

        End Try
        Me.Top = iTop
        TextBox1.Text = "Initializing.  Please wait..."
        OldInterval = 0
        Application.DoEvents()
        ' Turning TopMost on and then off brings the form to the front without leaving it always
        ' on top.
        TopMost = True
        TopMost = False
        ProgressBar1.Value = 1
        ProgressBar1.Step = 1
        ProgressBar1.Focus()
        Application.DoEvents()
        Timer4.Interval = 100
        Timer4.Enabled = True
        Timer3.Interval = 50
        CachedPointer = 1
        InLoop = False
        ReCache = False
        ' The form starts hidden; Timer3 and Timer4 hide it again whenever no work is pending.
        Me.Visible = False
        Me.Cursor = Cursors.Default
        Timer5.Interval = 10
        Timer5.Enabled = True
        ' Polls every 120000 ms, which is two minutes, until Timer3 or a meeting changes the
        ' interval.
        Timer1.Interval = 120000
        Timer1.Enabled = True

    End Sub
    ''' <summary>
    ''' Copies the array into a list, removes every entry whose Number equals PrjNo, and writes the
    ''' new array back through ByRef. For example, Numbers {"1","2","1"} with PrjNo "1" give {"2"}.
    ''' With no match, or an empty array, the contents come back unchanged. If an error occurs, the
    ''' list as it stands is still written back.
    ''' </summary>
    Friend Shared Sub RemoveProject(ByRef Prj() As ProjectType, ByVal PrjNo As String)
        Dim myList As List(Of ProjectType) = New List(Of ProjectType)(Prj)

        Try
            ' The double negative means the loop runs while some entry still matches.
            Do Until Not myList.FindIndex(Function(pt) pt.Number = PrjNo) <> -1
                myList.Remove(myList(myList.FindIndex(Function(pt) pt.Number = PrjNo)))
            Loop
        Catch ex As Exception

        End Try

        Prj = myList.ToArray()
    End Sub

    ''' <summary>
    ''' Drops every entry with the same Number and then appends the new item, so exactly one entry
    ''' for that number remains, at the end. For example, {old 1, 2} plus a new 1 gives {2, new 1}.
    ''' </summary>
    Friend Shared Sub AddProject(ByRef Prj() As ProjectType, ByVal ItemToAdd As ProjectType)
        Dim myList As List(Of ProjectType) = New List(Of ProjectType)(Prj)

        Try
            Do Until Not myList.FindIndex(Function(pt) pt.Number = ItemToAdd.Number) <> -1
                myList.Remove(myList(myList.FindIndex(Function(pt) pt.Number = ItemToAdd.Number)))
            Loop
        Catch ex As Exception

        End Try
        myList.Add(ItemToAdd)
        Prj = myList.ToArray()
    End Sub
    ''' <summary>
    ''' Runs on Timer1's background thread. It asks the server for projects changed since
    ''' LastCheckTime, fetches each one and moves it into the array for its current status.
    ''' </summary>
    Friend Sub CacheProjects()
        Dim Res As String = ""
        ' A full reload is in progress, so incremental changes are skipped; InLoop is cleared so
        ' that Timer1 polls and Timer4 recaches again.
        If ReCaching Then InLoop = False : Exit Sub
        Try
            Res = GetDataGeneral("REQUEST_RECENT_CHANGES " & LastCheckTime.ToString, 30)
            ' Moving the mark back one minute makes each request window overlap the last one. If
            ' the request throws, the mark is kept, and the next poll asks for the same window
            ' again.
            LastCheckTime = NewNow.AddMinutes(-1)
        Catch ex As Exception

        End Try
        Dim ResCheck As String = StringSafe(Res)

        ' A reply in the form "OK/" plus slash-separated entries applies updates; empty entries
        ' are dropped. Any other reply changes no list, but InLoop is still cleared and the admin
        ' checks still run.
        If ResCheck.StartsWith("OK/") Then
            Dim ResVal() As String = Res.Substring(3).Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
            For Each PrjNo As String In ResVal
                Dim LPT As ProjectType = Nothing
                Try
                    LPT = RequestProjectByTCP(PrjNo, True)
                Catch ex As Exception

                End Try
                ' When no project number comes back, the project is taken as gone from the server
                ' and removed from the list named in the entry.
                If String.IsNullOrEmpty(LPT.Number) Then
                    ' Takes the text after the last uppercase "P" and stops at the first dot. For
                    ' example, "PENDINGP77.1" gives "77", which is removed from the pending list.
                    ' The first status word found, checked in the order shown and ignoring case,
                    ' picks the list.
                    Dim PrjVal As String = PrjNo.Substring(InStrRev(PrjNo, "P")).Split({"."c})(0)
                    If PrjNo.ToUpper.Contains("ACTIVE") Then
                        RemoveProject(AProject, PrjVal)
                    ElseIf PrjNo.ToUpper.Contains("PENDING") Then
                        RemoveProject(PProject, PrjVal)
                    ElseIf PrjNo.ToUpper.Contains("REJECTED") Then
                        RemoveProject(RProject, PrjVal)
                    ElseIf PrjNo.ToUpper.Contains("COMPLETED") Then
                        RemoveProject(FProject, PrjVal)
                    ElseIf PrjNo.ToUpper.Contains("HOLD") Then
                        RemoveProject(HProject, PrjVal)
                    End If
                Else
                    ' Found is set only when the project is already in the list for its status
                    ' with that same status. It is then replaced in place; otherwise AddProject
                    ' appends it.
                    Dim Found As Boolean = False
                    ' A status outside these five matches no case, so nothing is added, and the
                    ' project is only removed from another list below.
                    Select Case StringSafe(LPT.Status).ToUpper
                        Case "ACTIVE"
                            If AProject.Length > 0 Then
                                For i As Integer = 0 To AProject.Length - 1
                                    If StringSafe(AProject(i).Number) = LPT.Number Then
                                        If AProject(i).Status = LPT.Status Then
                                            Found = True
                                            AProject(i) = LPT
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                            If Not Found Then AddProject(AProject, LPT)
                        Case "PENDING"
                            If PProject.Length > 0 Then
                                For i As Integer = 0 To PProject.Length - 1
                                    If StringSafe(PProject(i).Number) = LPT.Number Then
                                        If PProject(i).Status = LPT.Status Then
                                            Found = True
                                            PProject(i) = LPT
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                            If Not Found Then AddProject(PProject, LPT)
                        Case "REJECTED"
                            If RProject.Length > 0 Then
                                For i As Integer = 0 To RProject.Length - 1
                                    If StringSafe(RProject(i).Number) = LPT.Number Then
                                        If RProject(i).Status = LPT.Status Then
                                            Found = True
                                            RProject(i) = LPT
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                            If Not Found Then AddProject(RProject, LPT)
                        Case "COMPLETED"
                            If FProject.Length > 0 Then
                                For i As Integer = 0 To FProject.Length - 1
                                    If StringSafe(FProject(i).Number) = LPT.Number Then
                                        If FProject(i).Status = LPT.Status Then
                                            Found = True
                                            FProject(i) = LPT
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                            If Not Found Then AddProject(FProject, LPT)
                        Case "HOLD"
                            If HProject.Length > 0 Then
                                For i As Integer = 0 To HProject.Length - 1
                                    If StringSafe(HProject(i).Number) = LPT.Number Then
                                        If HProject(i).Status = LPT.Status Then
                                            Found = True
                                            HProject(i) = LPT
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                            If Not Found Then AddProject(HProject, LPT)
                    End Select
                    ' A project not already in its status list has moved. The first other list
                    ' that holds its number loses that entry, and the search stops there.
                    If Not Found And Not String.IsNullOrEmpty(LPT.Status) Then
                        ' Removes the project's own status from the list and closes the gap. For
                        ' example, "PENDING" gives "/ACTIVE/REJECTED/COMPLETED/HOLD/". The empty
                        ' first and last pieces after the split match no case.
                        Dim PrintList As String = "/ACTIVE/PENDING/REJECTED/COMPLETED/HOLD/".Replace(StringSafe(LPT.Status).ToUpper, "").Replace("//", "/")
                        Dim PrintArray() As String = PrintList.Split("/"c)
                        For Each PL As String In PrintArray
                            Select Case PL
                                Case "ACTIVE"
                                    If AProject.Length > 0 Then
                                        For i As Integer = 0 To AProject.Length - 1
                                            If StringSafe(AProject(i).Number) = LPT.Number Then
                                                Found = True
                                                RemoveProject(AProject, LPT.Number)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Case "PENDING"
                                    If PProject.Length > 0 Then
                                        For i As Integer = 0 To PProject.Length - 1
                                            If StringSafe(PProject(i).Number) = LPT.Number Then
                                                Found = True
                                                RemoveProject(PProject, LPT.Number)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Case "REJECTED"
                                    If RProject.Length > 0 Then
                                        For i As Integer = 0 To RProject.Length - 1
                                            If StringSafe(RProject(i).Number) = LPT.Number Then
                                                Found = True
                                                RemoveProject(RProject, LPT.Number)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Case "COMPLETED"
                                    If FProject.Length > 0 Then
                                        For i As Integer = 0 To FProject.Length - 1
                                            If StringSafe(FProject(i).Number) = LPT.Number Then
                                                Found = True
                                                RemoveProject(FProject, LPT.Number)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Case "HOLD"
                                    If HProject.Length > 0 Then
                                        For i As Integer = 0 To HProject.Length - 1
                                            If StringSafe(HProject(i).Number) = LPT.Number Then
                                                Found = True
                                                RemoveProject(HProject, LPT.Number)
                                                Exit For
                                            End If
                                        Next
                                    End If
                            End Select
                            If Found Then Exit For
                        Next
                    End If
                End If
            Next
        End If
        ' Cleared before the admin lockout and message checks, so those checks do not hold back
        ' the next poll or a recache.
        InLoop = False


        GetAdminLockout()
        GetAdminMessage()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        If InLoop Then Exit Sub

        ' Web import is allowed only while Duration is nonzero and at most 10.
        If Duration <> 0 And Duration <= 10 Then
            WebImportAllowed = True
        Else
            WebImportAllowed = False
        End If

        ' When NotSetup is set, the form is cleared and hidden and no poll starts.
        If NotSetup Then
            TextBox1.Text = ""
            Me.Visible = False
            Exit Sub
        End If

        ' On the first tick in a meeting, the normal interval is saved and the timer switches to
        ' 5-second checks with no poll. Timer3 rewrites Timer1.Interval whenever Duration is
        ' nonzero.
        If InMeeting Then
            If OldInterval = 0 Then
                OldInterval = Timer1.Interval
                Timer1.Interval = 5000
                WebImportAllowed = False
            End If

        Else
            ' On the first tick after a meeting, the saved interval is restored once and polling
            ' resumes.
            If OldInterval <> 0 Then
                Timer1.Interval = OldInterval
                OldInterval = 0
            End If
            ' Set here before the thread starts, so a tick that fires before the pass finishes
            ' returns without starting another.
            InLoop = True
            Dim A As New Threading.Thread(AddressOf CacheProjects)
            A.Priority = Threading.ThreadPriority.BelowNormal
            A.IsBackground = True
            A.Start()
        End If

    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        GMOH = True
    End Sub

    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        ' Any failing statement is skipped and the rest of the tick still runs.
        On Error Resume Next
        ' At most one bar step happens per tick; several requests between ticks count as one step.
        If DoStep Then
            DoStep = False
            ProgressBar1.PerformStep()
        End If
        ' Hides and clears the form once no poll is running and no recache is waiting.
        If Not InLoop And Visible And Not ReCache Then
            TopMost = False
            Me.Visible = False
            TextBox1.Text = ""
        End If
        ' Queued text is added to what the box already shows, then cleared so it appears only
        ' once.
        If Not String.IsNullOrEmpty(Message) Then
            If Not String.IsNullOrEmpty(TextBox1.Text) Then
                TextBox1.Text &= Message
            Else
                TextBox1.Text = Message
            End If
            Message = ""
        End If
        If Duration <> 0 Then
            ' Three times Duration in seconds, with a floor of 120. For example, Duration 30 gives
            ' 90, which is raised to 120 (120000 ms); Duration 60 gives 180000 ms.
            Dim iTick As Integer = Duration * 3
            If iTick < 120 Then iTick = 120
            If Duration <= 10 Then
                WebImportAllowed = True
            Else
                WebImportAllowed = False
            End If
            Timer1.Interval = iTick * 1000
        End If

    End Sub

    Private Sub Timer4_Tick(sender As Object, e As EventArgs) Handles Timer4.Tick
        ' A pending recache waits until a running poll has finished.
        If InLoop Then Exit Sub
        ' Enables Timer5 again to repeat the full load and sets ReCacheFlag and ReCaching, so
        ' CacheProjects skips its work until the reload clears them. ReCache is then cleared so
        ' the reload starts only once.
        If ReCache Then
            Timer5.Enabled = True
            ReCacheFlag = True
            ReCaching = True
            ReCache = False
            Timer1.Enabled = True
            TopMost = False
        Else
            Me.Visible = False : Exit Sub
        End If
    End Sub
End Class
