' Runs a timed background refresh for the form and reports what changed through a single pending
' notice, set in OutMessage with a target location in POutLocation. Timer3_Tick works in order:
' lockout check, then banner messages, then a chain of reload steps. Each step is started and then
' waited on by pumping DoEvents until its UpdateN flag turns true, while Timer4 runs with that
' step's interval. A true GetOutOfLoop is reported as a timeout. The tick then compares fresh
' counts with remembered ones, and every early exit clears InTimer3Loop. Meeting notes are listed
' on a background thread, copied to a temp RTF, loaded into RichTextBox3, and can then be saved,
' emailed or printed.
Imports System.IO
Imports System.Threading

Partial Public Class Form5
    Inherits System.Windows.Forms.Form

    Friend WithEvents RichTextBox3 As System.Windows.Forms.RichTextBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Turned on around each wait loop in Timer3_Tick with that step's interval, and turned off
    ''' when the tick ends.
    ''' </summary>
    Friend WithEvents Timer4 As System.Windows.Forms.Timer

    ''' <summary>
    ''' Last-seen counts, compared with current totals to spot increases worth a notice. A value of
    ''' zero means "not yet seeded" for PrjOld and TaskOld. Every twentieth tick zeroes several of
    ''' them so their notices can repeat.
    ''' </summary>
    Private PrjOld As Integer
    Private TaskTot As Integer
    Private TaskOD As Integer
    Private TaskOld As Integer
    Private TaskODOld As Integer
    Private OldCount As Integer
    Private PRNAOld As Integer
    Private PendTot As Integer
    Private PendOld As Integer

    ''' <summary>
    ''' Text still waiting to be printed; PrintPage eats it from the front across pages.
    ''' </summary>
    Private STR As String

    ''' <summary>
    ''' Name of the note now loaded in RichTextBox3. Empty means nothing is loaded, and save, email
    ''' and print then refuse.
    ''' </summary>
    Private MeetingName As String
    ''' <summary>
    ''' Guard against re-entry: the DoEvents calls inside the tick can let another Timer3 tick start
    ''' before this one ends.
    ''' </summary>
    Private InTimer3Loop As Boolean
    ''' <summary>
    ''' Set False by GetMeetingList on its worker thread when listing is done. PopulateMeetingList
    ''' polls it.
    ''' </summary>
    Private MtgLoop As Boolean
    ''' <summary>
    ''' Indexed from 1 to MtgTotal; slot 0 is never filled.
    ''' </summary>
    Private MtgList() As String
    Private MtgTotal As Integer
    Private InPopulateMeetings As Boolean
    ''' <summary>
    ''' Cleared before each wait loop. If it is true when a loop ends, the step is reported as timed
    ''' out.
    ''' </summary>
    Private GetOutOfLoop As Boolean
    ''' <summary>
    ''' Cycles 0 through 10. Admin reminders fire when it is 0, 5 or 10, and hold-date checks fire
    ''' only at 0.
    ''' </summary>
    Private HoldReminderUpdate As Integer
    ''' <summary>
    ''' Counts ticks on which the overdue-task count differed from TaskODOld. A notice fires only
    ''' after more than ten such ticks.
    ''' </summary>
    Private KickOutUpdateLoop As Integer
    ''' <summary>
    ''' Timer3 tick: the main periodic refresh. It does nothing while a notice is pending or a
    ''' meeting is running.
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick

        ' Non-admins are shut out while the global lockout is on, but not while editing or in a
        ' meeting.
        If GlobalLockout And Not IsAdmin And Not IsReserveAdmin Then
            If Not Editing And Not InMeeting Then
                Dialog1.Show()
                Dialog1.TextBox1.Text = "Project Tracker Lockout is in effect.  Project Tracker will now close."
                Log_Off()
                System.Windows.Forms.Application.DoEvents()
                ' DoEvents first lets the dialog paint; the five-second sleep keeps it visible
                ' before shutdown ends the process.
                Thread.Sleep(5000)
                Form1.RShutdown()
                End
            End If
        End If

        ' A pending OutMessage means the last notice has not been handled yet. The tick exits
        ' before taking the re-entry guard.
        If Not String.IsNullOrEmpty(OutMessage) Then Exit Sub
        If InMeeting Then Exit Sub
        If InTimer3Loop Then Exit Sub
        InTimer3Loop = True
        UpdateWorkload()
        ' News refreshes unless tab 10 is showing on a visible form.
        If Not (TabControl1.SelectedIndex = 10 AndAlso Me.Visible) Then
            RefreshNewsData(True)

        End If
        Reminder += 1
        ' Every 20th tick clears the overdue, watch-list and pending baselines. When Reminder
        ' reaches 100 it wraps to 0 and the attention baseline is cleared too. So ticks 20, 40, 60
        ' and 80 reset three counters, and tick 100 resets all four.
        If Reminder Mod 20 = 0 Then
            If Not Reminder < 100 Then
                Reminder = 0
                PRNAOld = 0
            End If
            TaskODOld = 0
            OldCount = 0
            PendOld = 0
            ' The meeting list reloads unless the user is on tab 4 inside InMyForm. The loaded
            ' note is then dropped, so the user must pick a meeting again.
            If Not (TabControl1.SelectedIndex = 4) Or Not InMyForm Then
                Try
                    PopulateMeetingList()
                Catch ex As Exception
                End Try
                RichTextBox3.Text = ""
                MeetingName = ""
            End If
        End If
        HoldReminderUpdate += 1
        ' Gives the sequence 1..10 then back to 0, so an 11-tick cycle.
        If HoldReminderUpdate > 10 Then HoldReminderUpdate = 0

        ' After the first tick, ticks come every two minutes.
        Timer3.Interval = 120000
        Try
            Dim startpos As Integer
            If Not String.IsNullOrEmpty(BMessage) Then
                If Not InMyForm Then
                    ' InStr is 1-based, and adding 1 turns it into a 0-based start just past the
                    ' CrLf, so the first line is skipped. For "Hi" CrLf "Body", InStr gives 3,
                    ' startpos is 4, and the result is "Body". With no CrLf, startpos is 1 and
                    ' only the first character is dropped.
                    startpos = InStr(BMessage, CrLf) + 1
                    TextBox8.Text = BMessage.Substring(startpos, BMessage.Length - startpos)
                End If
                BMCount += 1
                ' BMCount cycles 0, 1, 2. The broadcast becomes the notice only when BMCount
                ' reaches 1, so once every three ticks.
                If BMCount > 2 Then BMCount = 0
                If BMCount = 1 Then
                    OutMessage = BMessage
                    InTimer3Loop = False
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try


        If Not String.IsNullOrEmpty(LMessage) Then
            LMCount += 1
            ' Same three-tick cycle as the broadcast, but this fires on the value 2, so the two
            ' messages land on different ticks.
            If LMCount > 2 Then LMCount = 0
            If LMCount = 2 Then
                OutMessage = LMessage
                InTimer3Loop = False
                Exit Sub
            End If
        End If
        If Not InMyForm Then

            ' Copies the stored lockout start and end into the admin controls. "Forever", in any
            ' case, or a blank end leaves the end box unchecked.
            If Not String.IsNullOrEmpty(LockoutStart) Then
                DateTimePicker2.Value = CCDate(LockoutStart)
                CheckBox1.Checked = True
                Button16.Text = "Disable Lockout"
            Else
                CheckBox1.Checked = False
            End If
            If Not String.IsNullOrWhiteSpace(LockoutEnd) And UCase(LockoutEnd) <> UCase("Forever") Then
                DateTimePicker3.Value = CCDate(LockoutEnd)
                CheckBox2.Checked = True
            Else
                CheckBox2.Checked = False
            End If
            Update0 = False
            LoadProjects()
            If LoadBySSL Then
                Timer4.Interval = 30000
            Else
                Timer4.Interval = 15000
            End If
            GetOutOfLoop = False
            Timer4.Enabled = True

            ' Waits for LoadProjects to set Update0. The loop also stops at once if a recache
            ' starts or no cache or projects exist, since the flag might then never be set.
            While Not Update0

                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(0)

                ' Thread.Sleep(0) only yields the time slice; DoEvents keeps the UI and the timers
                ' running while the loop waits.
                If ReCache Or CachedPointer = 0 Or PTotal = 0 Or GetOutOfLoop Then
                    Exit While
                End If
            End While
            If GetOutOfLoop Then
                MsgBox("Timeout loading A-series projects.")
            End If

            Update1 = False
            UpdateTable()
            Timer4.Enabled = False
            GetOutOfLoop = False
            Timer4.Interval = 5000
            Timer4.Enabled = True

            While Not Update1

                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(0)

                If ReCache Or CachedPointer = 0 Or PTotal = 0 _
                       Or GetOutOfLoop Then
                    Exit While
                End If
            End While
            If GetOutOfLoop Then
                MsgBox("Timeout updating projects table")
            End If
            Update4 = False
            UpdateAllProjects()
            Timer4.Enabled = False
            GetOutOfLoop = False
            Timer4.Interval = 5000
            Timer4.Enabled = True

            While Not Update4

                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(0)

                If ReCache Or CachedPointer = 0 Or PTotal = 0 _
                       Or GetOutOfLoop Then
                    Exit While
                End If
            End While
            If GetOutOfLoop Then
                MsgBox("Timeout updating slackers list")
            End If

            Update5 = False
            UpdateUsers()
            Timer4.Enabled = False
            GetOutOfLoop = False
            Timer4.Interval = 5000
            Timer4.Enabled = True

            While Not Update5

                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(0)

                If ReCache Or CachedPointer = 0 Or PTotal = 0 _
                       Or GetOutOfLoop Then
                    Exit While
                End If
            End While
            If GetOutOfLoop Then
                MsgBox("Timeout updating users list")
            End If

            ' The first run only seeds PrjOld, so a user is not told about projects they already
            ' had.
            If PrjOld = 0 Then PrjOld = PrjTot
            If PrjTot > PrjOld Then
                OutMessage = "You have been assigned to a new project.  Please click here to see projects you are assigned to."
                POutLocation = "3 0"
                PrjOld = PrjTot
                InTimer3Loop = False
                Exit Sub
            ElseIf PRNA > PRNAOld Then
                OutMessage = "You have projects that need your attention.  " & _
                            "Please click here to see projects you are assigned to."
                POutLocation = "3 0"
                PRNAOld = PRNA
                InTimer3Loop = False
                Exit Sub
            End If

            Application.DoEvents()
            Thread.Sleep(1)
            Update2 = False
            Try
                UpdateTasks()
            Catch ex As Exception
            End Try
            Timer4.Enabled = False
            GetOutOfLoop = False
            Timer4.Interval = 5000
            Timer4.Enabled = True

            While Not Update2

                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(0)

                If ReCache Or CachedPointer = 0 Or PTotal = 0 _
                       Or GetOutOfLoop Then
                    Exit While
                End If
            End While
            If GetOutOfLoop Then
                MsgBox("Timeout updating task table")
            End If
            If TaskOld = 0 Then TaskOld = TaskTot
            ' The overdue notice waits for more than ten ticks with a changed count. Because
            ' TaskODOld is synced just below, a change counts only when the count really moved or
            ' the 20-tick reset zeroed TaskODOld.
            If TaskOD > 0 And Not TaskODOld = TaskOD Then
                KickOutUpdateLoop += 1
                If KickOutUpdateLoop > 10 Then
                    KickOutUpdateLoop = 0
                    OutMessage = "You have overdue tasks.  " & _
                        "Please click here to see tasks assigned to you."
                    POutLocation = "3 2"
                    TaskODOld = TaskOD
                    InTimer3Loop = False
                    Exit Sub
                End If
            End If
            If Not TaskODOld = TaskOD Then TaskODOld = TaskOD
            ' Any rise over the seeded TaskOld posts a notice and moves the baseline up. A drop
            ' posts nothing and leaves TaskOld where it was.
            If TaskOld < TaskTot Then
                OutMessage = "You have been assigned new tasks.  " & _
                    "Please click here to see tasks assigned to you."
                POutLocation = "3 2"
                TaskOld = TaskTot
                InTimer3Loop = False
                Exit Sub
            End If

            ' num stays 0 if the search throws, which suppresses the watch-list notice.
            Dim num As Integer
            Try
                AddSearch()
                num = RunSearch()

            Catch ex As Exception
            End Try
            ' OldCount is cleared every 20 ticks, so a steady hit count is re-announced then.
            If num > 0 And Not OldCount = num Then
                OutMessage = "One or more parts from your watch list have been found in active " & _
                              "projects.  Please click here to see the search results."
                POutLocation = "3 3"
                OldCount = num
                InTimer3Loop = False
                Exit Sub
            End If
            ' Only admins who are not system admins get pending-approval and hold reminders, and
            ' only on the 0/5/10 steps of HoldReminderUpdate.
            If IsAdmin And Not IsSysAdmin And HoldReminderUpdate Mod 5 = 0 Then
                Dim num1 As Integer = 0

                If Not IsNothing(PProject) AndAlso PProject.Length > 0 Then
                    For x As Integer = 0 To PProject.Length - 1
                        ' An entry counts as pending only if its Number is filled in. For example,
                        ' three slots with one blank Number give 2.
                        If Not String.IsNullOrEmpty(PProject(x).Number) Then num1 += 1
                    Next
                End If

                PendTot = num1
                If PendTot > PendOld Then
                    If PendTot = 1 Then
                        OutMessage = "There is one new project " & _
                                    "submission waiting for approval to proceed.  Please click here to see " & _
                                    "pending projects."
                    Else
                        ' CNumber's result is lowercased and built into the sentence for counts
                        ' above one.
                        OutMessage = "There are " & LCase(CNumber(PendTot)) & " new project " & _
                        "submissions waiting for approval to proceed.  Please click here to see pending " & _
                        "projects."
                    End If
                    POutLocation = "2 2"
                    PendOld = PendTot
                    InTimer3Loop = False
                    Exit Sub
                ElseIf HoldReminderUpdate = 0 Then
                    Try
                        If CheckHoldDate() Then
                            OutMessage = "There are projects on hold that are at or passed their " &
                    "reminder date.  Please click here to see held projects."
                            POutLocation = "2 5"
                            InTimer3Loop = False
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If
        ' Normal end: stops the step timer and frees the guard for the next tick.
        Timer4.Enabled = False
        InTimer3Loop = False

    End Sub

    ''' <summary>
    ''' Returns True as soon as one held project has a reminder date of today or earlier. On Error
    ''' Resume Next skips any statement that fails, such as a date that will not parse.
    ''' </summary>
    Private Function CheckHoldDate() As Boolean
        On Error Resume Next
        If IsNothing(HProject) Then
            Return False
        Else
            For i As Integer = 0 To HProject.Length - 1
                Application.DoEvents()
                Thread.Sleep(0)
                If Not String.IsNullOrEmpty(HProject(i).HoldReminderDate) Then
                    Dim t1 As TimeSpan = NewNow.Date.Subtract(CCDate(HProject(i).HoldReminderDate))
                    ' t1 is today minus the reminder date, so its negated days are the days still
                    ' to go. A date 3 days ago gives Days 3 and t2 -3, which counts as due. A date
                    ' 2 days ahead gives t2 2, which is skipped.
                    Dim t2 As Integer = t1.Days * -1
                    If t2 <= 0 Then
                        Return True
                    End If
                End If
            Next
        End If

        Return False
    End Function

    ''' <summary>
    ''' Sets PendTot from the PProject length when loading over IP or SSL. Otherwise it counts the
    ''' files in the Pending folder.
    ''' </summary>
    Private Sub ScanPending()

        Dim num As Integer
        Dim CountFiles As Boolean = True
        num = 0
        On Error Resume Next
        If LoadByIP Or LoadBySSL Then
            num = PProject.Length
            CountFiles = False
        Else
            If Not LoadBySSL Then
                CountFiles = True
            End If
        End If
        If CountFiles Then
            For Each foundfile As String In My.Computer.FileSystem.GetFiles(PMPath & "\Pending\")
                Dim a As Integer = InStr(foundfile, ".")
                ' The text after the first dot in the full path must equal "DAT" exactly, and the
                ' match is case-sensitive.
                If foundfile.Substring(a, foundfile.Length - a) = "DAT" Then
                    Application.DoEvents()
                    num += 1
                End If
            Next
        End If
        PendTot = num
    End Sub

    ''' <summary>
    ''' Starts GetMeetingList on a low-priority background thread and waits for it with DoEvents. It
    ''' then copies the collected names into ListBox2.
    ''' </summary>
    Private Sub PopulateMeetingList()

        ' Re-entry guard: the DoEvents calls while waiting could trigger another populate.
        If InPopulateMeetings Then Exit Sub
        InPopulateMeetings = True
        ' Clearing first can raise SelectedIndexChanged with index -1; that handler ignores it.
        ListBox2.Items.Clear()
        Dim T As New Thread(AddressOf GetMeetingList) With {
            .Priority = ThreadPriority.BelowNormal}
        T.IsBackground = True
        MtgLoop = True
        T.Start()
        While MtgLoop
            ' Stops waiting on a recache or an empty cache. The loop below then adds whatever
            ' names were collected by that point.
            If ReCache Or CachedPointer = 0 Or PTotal = 0 Then
                Exit While
            End If
            Thread.Sleep(0)
            Application.DoEvents()

        End While

        For i As Integer = 1 To MtgTotal
            Thread.Sleep(0)
            Application.DoEvents()
            ListBox2.Items.Add(MtgList(i))
        Next i

        ' Marks the meeting step done for any code waiting on Update3.
        Update3 = True

        InPopulateMeetings = False

    End Sub

    ''' <summary>
    ''' Fills MtgList and MtgTotal, then clears MtgLoop to release PopulateMeetingList. It runs on a
    ''' worker thread, so it touches no controls.
    ''' </summary>
    Private Sub GetMeetingList()
        Dim FragmentS1 As String
        Dim AltReady As Boolean
        Dim result() As String

        Dim WorkThere As Boolean
        WorkThere = False
        MtgLoop = True
        MtgTotal = 0
        If LoadByIP Or LoadBySSL Then
            Try

                AltReady = False
                ' Remote listing comes back as one pipe-separated string of meeting names.
                FragmentS1 = GetProjectList(PMPath & "\Meetings", False)

                If String.IsNullOrEmpty(FragmentS1) Then
                    If Not LoadBySSL Then
                        AltReady = True
                    End If
                Else
                    result = FragmentS1.Split("|"c)
                    For Each word As String In result
                        ' A worker thread has no message loop, so DoEvents runs only when
                        ' Application.MessageLoop is true.
                        If Application.MessageLoop Then Application.DoEvents()
                        Thread.Sleep(0)
                        ' Fragments of one character or less are skipped. "A|B2|Notes" yields "B2"
                        ' and "Notes".
                        If word.Length > 1 Then

                            MtgTotal += 1
                            ' Grows the array by one each time, keeping old entries, so names sit
                            ' at indexes 1..MtgTotal.
                            ReDim Preserve MtgList(MtgTotal)

                            MtgList(MtgTotal) = word
                        End If
                    Next

                End If
            Catch ex As Exception

                If Not LoadBySSL Then
                    AltReady = True
                End If
            End Try
        Else
            AltReady = True

        End If

        ' The folder scan runs only when both WorkThere and AltReady are true. It rebuilds the
        ' list from scratch.
        If WorkThere And AltReady Then
            Try
                MtgLoop = True
                MtgTotal = 0

                For Each lookfile As String In My.Computer.FileSystem.GetFiles(PMPath & "\Meetings\")
                    If Application.MessageLoop Then Application.DoEvents()
                    Thread.Sleep(0)
                    Dim pos2 As Integer = InStrRev(lookfile, ".")
                    ' InStrRev gives the 1-based position of the last dot, which as a 0-based
                    ' start points just past it. The extension must be "RTF", uppercase.
                    If lookfile.Substring(pos2, lookfile.Length - pos2) = "RTF" Then
                        Dim pos As Integer = InStrRev(lookfile, "\")
                        ' Takes the text after the last backslash and drops the four-character
                        ' ".RTF". "…\Meetings\Weekly.RTF" becomes "Weekly".
                        Dim Temp As String = lookfile.Substring(pos, lookfile.Length - pos - 4)

                        MtgTotal += 1
                        ReDim Preserve MtgList(MtgTotal)

                        MtgList(MtgTotal) = Temp
                    End If
                Next lookfile
            Catch ex As Exception
            End Try

        End If
        ' Always reached, even after errors, so the waiting loop can finish.
        MtgLoop = False


    End Sub

    ''' <summary>
    ''' Loads the chosen note into a fixed temp RTF file, then into RichTextBox3.
    ''' </summary>
    Private Sub ListBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox2.SelectedIndexChanged
        ' Index -1 comes from clearing the list or the selection.
        If ListBox2.SelectedIndex < 0 Then Exit Sub
        If GlobalLockout Then
            MsgBox("Project Tracker lockout is in effect.")
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        Dim altready As Boolean
        altready = False
        RichTextBox3.Clear()
        If LoadBySSL Then
            Try
                ' In SSL mode there is no fallback: a failed download aborts with an error and an
                ' empty box.
                GetFileByIPSSL("\Meetings\" & Stringize(ListBox2.SelectedItem) & ".RTF", PTTempDir & "\mtexttemp.rtf", True)

            Catch ex As Exception
                Cursor = Cursors.Default
                MsgBox("Error -10101:  Unable to load meeting note." & CrLf & ex.Message)
                RichTextBox3.Text = ""
                Exit Sub
            End Try
        Else
            Try

                If LoadByIP And Not LoadBySSL Then
                    ' GetFileByIP returning False, or throwing, falls back to copying straight
                    ' from the shared Meetings folder.
                    altready = Not GetFileByIP("\Meetings\" & Stringize(ListBox2.SelectedItem) _
                                          & ".RTF", PTTempDir & "\mtexttemp.rtf", True)
                Else
                    altready = True
                End If
            Catch ex As Exception
                If Not LoadBySSL Then
                    altready = True
                End If
            End Try
            Try
                If altready Then
                    If System.IO.File.Exists(PTTempDir & "\mtexttemp.rtf") Then
                        Try
                            ' Attributes are reset so the overwrite in the copy below is not
                            ' blocked by a read-only temp file.
                            System.IO.File.SetAttributes(PTTempDir & "\mtexttemp.rtf",
                                                         FileAttributes.Normal)
                        Catch ex As Exception
                        End Try
                    End If
                    System.IO.File.Copy(PMPath & "\Meetings\" & Stringize _
                                        (ListBox2.SelectedItem) & ".RTF", PTTempDir _
                                        & "\mtexttemp.rtf", True)
                End If
            Catch ex As Exception
                MsgBox("Error 5B1:  " & ex.Message)
            End Try
        End If
        Try
            ' MeetingName is set before the load and blanked if loading fails, so it names a note
            ' only when one is shown.
            MeetingName = Stringize(ListBox2.SelectedItem)
            RichTextBox3.LoadFile(PTTempDir & "\mtexttemp.rtf")
            Application.DoEvents()
        Catch ex As Exception
            MeetingName = ""
            MsgBox("Error 5B:  " & ex.Message)
        End Try
        Cursor = Cursors.Default

    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If String.IsNullOrEmpty(MeetingName) Then
            MsgBox("Please select a meeting before saving.")
            Exit Sub
        End If
        If GlobalLockout Then
            MsgBox("Project Tracker lockout is in effect.")
            Exit Sub
        End If

        ' Offers the meeting name as the default file name.
        SaveFileDialog1.FileName = MeetingName & ".RTF"
        SaveFileDialog1.Filter = "Rich Text Files (*.RTF)|*.RTF|All files|*.*"
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Writes the box contents as they are now, including any edits made after loading.
            RichTextBox3.SaveFile(SaveFileDialog1.FileName)
            MsgBox("Successfully saved file:" & CrLf & SaveFileDialog1.FileName)
        End If
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim htmlbody As String
        Dim Dest As String
        Dim SelectedEmailRecipientsList As String

        If String.IsNullOrEmpty(MeetingName) Then
            MsgBox("Please select a meeting before emailing.")
            Exit Sub
        End If
        If GlobalLockout Then
            MsgBox("Project Tracker lockout is in effect.")
            Exit Sub
        End If
        EmailRecipientSubject = "Recipients for Meeting Notes"
        ' Cleared before the dialog opens, so a value present afterwards comes from this run.
        ' Empty is treated as a cancel.
        SelectedEmailRecipientList = ""

        Dialog5.ShowDialog()
        SelectedEmailRecipientsList = SelectedEmailRecipientList
        If String.IsNullOrEmpty(SelectedEmailRecipientsList) Then
            MsgBox("Email canceled.")
            Exit Sub
        End If

        Dest = "HTML"
        ' Tries each conversion in turn: sRTF_To_HTML, then ConvertToHTML, then plain text. The
        ' plain-text case passes an empty Dest instead of "HTML".
        Try
            htmlbody = sRTF_To_HTML(RichTextBox3.Rtf)
        Catch ex As Exception

            Try
                htmlbody = ConvertToHTML(RichTextBox3)
            Catch ex1 As Exception
                htmlbody = RichTextBox3.Text
                Dest = ""
            End Try
        End Try
        SendEmail(MeetingName, htmlbody,
                      "Meeting notes successfully emailed.", SelectedEmailRecipientsList, Dest, False)

    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        If String.IsNullOrEmpty(MeetingName) Then
            MsgBox("Please select a meeting before printing.")
            Exit Sub
        End If
        If GlobalLockout Then
            MsgBox("Project Tracker lockout is in effect.")
            Exit Sub
        End If

        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' PrintPage eats STR from the front, so it must be reloaded here before every print
            ' job.
            STR = RichTextBox3.Text
            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            PrintDocument1.Print()

        End If

    End Sub

    ''' <summary>
    ''' Prints STR one line per row until the page is full. HasMorePages asks for another page while
    ''' text remains.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, ev As Drawing.Printing.PrintPageEventArgs) _
                                        Handles PrintDocument1.PrintPage

        Dim charactersOnPage As Integer = 0
        Dim linesPerPage As Single = 0
        Dim yPos As Single = 0
        Dim leftMargin As Single = ev.MarginBounds.Left
        Dim topMargin As Single = ev.MarginBounds.Top
        Dim line As String = Nothing

        ' Calculate the number of lines per page.
        Dim pFont As Font = RichTextBox1.Font

        Dim pBrush As New SolidBrush(Color.Black)

        ' Rows that fit on the page: for example, a 900-unit margin height with a 15-unit line
        ' height gives 60.
        linesPerPage = ev.MarginBounds.Height / pFont.GetHeight(ev.Graphics)

        Dim pos As Integer
        ' The line length is the 1-based position of the LF, so each printed line keeps its LF.
        ' With no LF left, the rest of the text is one line. For "ab" LF "cd", the first line is
        ' "ab" plus the LF, then "cd", and then pos becomes 0.
        pos = InStr(STR, vbLf)
        If pos = 0 Then pos = Len(STR)
        ' charactersOnPage counts lines, not characters. An empty STR gives pos 0, so a blank page
        ' prints and printing stops.
        Do While charactersOnPage < linesPerPage And pos > 0

            line = STR.Substring(0, pos)
            STR = STR.Substring(pos, STR.Length - pos)
            pos = InStr(STR, vbLf)
            If pos = 0 Then pos = Len(STR)

            ' Calculate the position on which to draw.
            yPos = topMargin + (charactersOnPage * pFont.GetHeight(ev.Graphics))

            ' Draw text to the page.
            Using pTextFormat As New StringFormat()

                ' yPos steps down one line height per row from the top margin.
                ev.Graphics.DrawString(line, pFont, pBrush, leftMargin, yPos, pTextFormat)
            End Using

            charactersOnPage += 1
        Loop

        ' Determine whether there are more lines to print.
        If pos > 0 Then
            ' Advance to the next page.
            ev.HasMorePages = True
        Else
            ' pos of 0 means STR is used up and the job ends.
            ev.HasMorePages = False
        End If

        ' The brush was created here and is disposed once per page.
        pBrush.Dispose()


    End Sub

End Class
