' Handles the news, users, reports and Gantt chart parts of Form5: admin-managed news items, an
' emailed overdue-items report, a refreshed list of users, report checkbox helpers, and Gantt
' chart zoom, scroll and save. A news record is one string split by Chr(5) into id, title, message
' (line breaks stored as Chr(4)), start, finish, author and posted date. NewsData holds these
' records, and ListBox7 is filled from it in the same order, so selecting, editing, deleting and
' searching all index NewsData by list position. Button43 enters edit mode, Button46 submits
' through ADD_NEWS, and Button47 leaves edit mode. UpdateUsers runs UpdateUsersBackground on a
' thread and pumps messages until the thread clears UpdateUsersLoop or a 5-second timer sets
' UpdateTimeout.
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO
Imports System.Threading
Imports GanttChart
Imports System.Security.Cryptography
Partial Public Class Form5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True while a users refresh is running; UpdateUsers uses it to refuse re-entry, and the
    ''' background thread clears it to signal that it is done.
    ''' </summary>
    Private UpdateUsersLoop As Boolean
    ''' <summary>
    ''' Filled from index 1 up to UsersTotal; index 0 is never written, so readers start at 1.
    ''' </summary>
    Private UsersList() As String
    ''' <summary>
    ''' Count of user names found so far, which is also the highest filled index of UsersList.
    ''' </summary>
    Private UsersTotal As Integer
    ''' <summary>
    ''' Set by the timer handler once 5 seconds pass; UpdateUsers then stops waiting and leaves
    ''' ListBox5 unchanged.
    ''' </summary>
    Private UpdateTimeout As Boolean

    Friend WithEvents Label34 As System.Windows.Forms.Label

    ''' <summary>
    ''' Method that will get the memory location of a pinned object. Used to tell whether an InputBox result is the String.Empty instance.
    ''' </summary>
    ''' <param name="obj">The object (string) for which to get its memory location.</param>
    ''' <returns>The location in memory</returns>
    Private Function StrPtr(ByVal obj As Object) As Integer
        ' Pinning fixes the object in place so AddrOfPinnedObject returns a stable address; the
        ' handle is freed right after the address is read.
        Dim gchPin As GCHandle = GCHandle.Alloc(obj, GCHandleType.Pinned)
        Dim Ptr As Integer = gchPin.AddrOfPinnedObject.ToInt32()
        gchPin.Free()
        Return (Ptr)
    End Function



    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        'Email overdue items report to user
        Dim eLine As String = ""
        If GlobalLockout Then
            MsgBox("Project Tracker lockout is in effect.")
            Exit Sub
        End If
        If (Not IsAdmin) And (Not IsReserveAdmin) Then
            MsgBox("You must be an administrator in order to use this function.")
            Exit Sub
        End If
        If String.IsNullOrEmpty(TextBox6.Text) Or ListBox4.SelectedIndex = -1 Then
            MsgBox("You must select a user with overdue items before emailing a report.")
            Exit Sub
        End If
        ' Label19 holds the recipient shown for the selected user; this value is refused as a
        ' recipient.
        If Label19.Text = "ADMINISTRATOR" Then
            MsgBox("You cannot email yourself.")
            Exit Sub
        End If
        'Create and send email
        Dim Subj As String = "Project Tracker Notification of Overdue Items"
        Dim Note As String = InputBox("Please enter a note that you want to be added to the email message to " & Label19.Text & ".  Leave blank for no message", "Email Overdue Items")
        ' A cancel is detected only when the result is the very String.Empty instance; any other
        ' result, including a different empty string, goes on as an empty note.
        If StrPtr(Note) = StrPtr(String.Empty) Then
            MsgBox("Email cancelled.")
            Exit Sub
        End If
        Note = Trim(Note)

        If Not String.IsNullOrEmpty(Note) Then
            ' The note goes above a separator line, so the administrator's text comes before the
            ' generated report.
            eLine = "Note from Administrator:" & CrLf & Note & CrLf & CrLf & "-------------------------------------------------------------" & CrLf & CrLf

        End If


        ' The date is written as month/day/year with no zero padding, and the overdue list in
        ' TextBox6 is appended unchanged.
        eLine = eLine & "You have the following items overdue for active projects as of " & NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year & " at " & TimeNow() & ".  Please update all items in Project Tracker when information is available, and notify an administrator if you have any questions." & CrLf & CrLf & TextBox6.Text
        If MsgBoxResult.Yes = MsgBox("OK to send an email notification to " & Label19.Text & "?", MsgBoxStyle.YesNo) Then
            ' The recipient is Label19.Text; nothing is sent unless the user confirms.
            SendEmail(Subj, eLine, "Email sent successfully", Label19.Text, "", False)
        Else
            MsgBox("Email cancelled.")
        End If
    End Sub

    Private Sub Button42_Click(sender As Object, e As EventArgs) Handles Button42.Click
        'Check projects that match product types
        For Each Selected As String In CLB12.CheckedItems
            'Check all members of users selected
            If CLB15.Items.Count > 0 Then
                For A = 0 To CLB15.Items.Count - 1
                    ' Matching ignores case and needs the colon, so a checked "Widget" checks
                    ' "WIDGET:Alpha" but not "Widgets:Beta".
                    If CLB15.Items(A).ToString.ToUpper.StartsWith(Selected.ToUpper & ":") Then
                        CLB15.SetItemChecked(A, True)
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub Button46_Click(sender As Object, e As EventArgs) Handles Button46.Click
        If (Not IsAdmin) And (Not IsReserveAdmin) Then Exit Sub
        'Check to see if title exists, message is long enough
        TextBox7.Text = CleanInput(TextBox7.Text)
        TextBox12.Text = CleanInput(TextBox12.Text)
        ' The message drops CR and turns LF into Chr(4), so a multi-line message still fits in one
        ' Chr(5) field; ListBox7_SelectedIndexChanged turns Chr(4) back into line breaks.
        Dim NewsItem As String = Chr(5) & TextBox7.Text.Trim & Chr(5) & TextBox12.Text.Trim.Replace(vbCr, "").Replace(ChrW(10), Chr(4)) & Chr(5)
        ' The record still lacks its id field at this point; the id is added at the front below,
        ' giving fields 0 id, 1 title, 2 message, 3 start, 4 finish, 5 author, 6 posted date.
        NewsItem = NewsItem & DateIze(DateTimePicker1.Value) & Chr(5) & DateIze(DateTimePicker12.Value) & Chr(5) & UserName & Chr(5) & DateIze(NewNow)
        Dim Problems As String = ""
        ' Every check runs and the problems are collected, so the user sees all of them in a
        ' single message.
        If TextBox7.Text.Trim.Length < 10 Then Problems = Problems & "The subject was not long enough (10 characters minimum)." & CrLf
        If TextBox12.Text.Trim.Length < 20 Then Problems = Problems & "The message was not long enough (20 characters minimum)." & CrLf
        ' Any positive gap counts, so a finish time even slightly earlier than NewNow is refused.
        If NewNow.Subtract(DateTimePicker12.Value).TotalDays > 0 Then Problems = Problems & "The finish date must be at least one day in the future." & CrLf
        If DateTimePicker12.Value.Subtract(DateTimePicker1.Value).TotalDays < 0 Then Problems = Problems & "The finish date must be after the start date." & CrLf
        If Not String.IsNullOrEmpty(Problems) Then
            MsgBox("The following errors must be corrected before proceeding:" & CrLf & CrLf & Problems)
            Exit Sub
        End If

        ' Button43 is disabled only while editing (Button43_Click), so an enabled Button43 means
        ' this is a new item.
        If Button43.Enabled Then
            'New
            If MsgBoxResult.No = MsgBox("Are you ready to submit a new news item?", MsgBoxStyle.YesNo) Then Exit Sub
            'Create news item ID
            Dim nid As String = NewNow.Year & NewNow.Month & NewNow.Day & NewNow.Hour & NewNow.Minute & NewNow.Second & UserName
            NewsItem = nid & NewsItem
        Else
            'Edit
            If MsgBoxResult.No = MsgBox("Are you ready to submit the update to this news item?", MsgBoxStyle.YesNo) Then Exit Sub
            ' An edit reuses field 0 of the stored record, so the server gets the same id for the
            ' changed item.
            NewsItem = NewsData(NewsEditIndex).Split(Chr(5))(0) & NewsItem
        End If

        ' The default "Error" does not start with "+", so if the call throws, the failure branch
        ' below runs.
        Dim results As String = "Error"
        Try
            results = GetDataGeneral("ADD_NEWS " & NewsItem, 30)
        Catch ex As Exception
            MsgBox("Error -52442:  Unable to update transition item." & CrLf & ex.Message)
        End Try
        If results.StartsWith("+") Then
            MsgBox("Success")
            If Not Button43.Enabled Then
                'Update edited news item
                NewsData(NewsEditIndex) = NewsItem
                ' The local array already holds the new text, so the list is redrawn without
                ' asking the server again.
                RefreshNewsData(False)
            Else
                'Update new news item
                If Not (NewsData Is Nothing) AndAlso (NewsData.Length > 0) Then
                    RefreshNewsData()
                Else
                    ' ReDim makes two slots; slot 1 stays Nothing and RefreshNewsData skips it.
                    ReDim NewsData(1)
                    NewsData(0) = NewsItem
                    RefreshNewsData(False)
                End If
            End If

            'Cancel news editing
            Button47_Click(Button46, e)
        Else
            MsgBox("Error -S52443:  Unable to update news item." & CrLf & results)
        End If
    End Sub
    Friend Sub RefreshNewsData(Optional Reload As Boolean = True)
        ' A leading "-" marks failure, so a call that throws ends in the error branch.
        Dim Results As String = "-Error"
        If Reload = True Then
            Try
                Results = GetDataGeneral("REQUEST_NEWS ", 30)
            Catch ex As Exception
                MsgBox("Error -52442:  Unable to obtain news items." & CrLf & ex.Message)
            End Try
        Else
            Results = "+"
        End If
        If Not StringSafe(Results).StartsWith("-") AndAlso Not String.IsNullOrEmpty(Results) Then
            If Reload = True Then
                ' The first character of the reply is a status mark; the rest holds records split
                ' by Chr(3).
                NewsData = Results.Substring(1).Split(Chr(3))
                ' A trailing Chr(3) leaves an empty last element, which is cut off before the
                ' order is reversed.
                If String.IsNullOrEmpty(NewsData(NewsData.Length - 1)) Then ReDim Preserve NewsData(NewsData.Length - 2)
                ' Reversing puts the last record of the server's reply at the top of ListBox7.
                Array.Reverse(NewsData)
            End If
            ListBox7.Items.Clear()
            If NewsData.Length > 0 Then
                For A = 0 To NewsData.Length - 1
                    ' Blank entries and entries without Chr(5) are not shown.
                    If Not String.IsNullOrWhiteSpace(NewsData(A)) AndAlso NewsData(A).Contains(Chr(5)) Then
                        Dim items As String() = NewsData(A).Split(Chr(5))
                        Dim Title As String = items(1) & ":  " & items(3) & " - " & items(4) & "  (By " & items(5) & " on " & items(6) & ")"
                        Dim StartDiff As Double = NewNow.Date.Subtract(CCDate(items(3))).TotalDays
                        Dim EndDiff As Double = NewNow.Date.Subtract(CCDate(items(4))).TotalDays
                        ' Green means today lies within start..finish, red means the finish has
                        ' passed, and black means it has not started; for example a start 2 days
                        ' ago (StartDiff 2) with a finish tomorrow (EndDiff -1) is green, and with
                        ' a finish yesterday (EndDiff 1) it is red.
                        If StartDiff >= 0 AndAlso EndDiff <= 0 Then
                            ListBox7.Items.Add(New MyListBoxItem(Color.DarkGreen, Title))
                        ElseIf StartDiff >= 0 Then
                            ListBox7.Items.Add(New MyListBoxItem(Color.Red, Title))
                        Else
                            ListBox7.Items.Add(New MyListBoxItem(Color.Black, Title))
                        End If
                    End If
                Next
            End If
        Else
            ' The message is shown only for a real failure reply, not for an empty or "+" result.
            If Not String.IsNullOrEmpty(Results) And Results <> "+" Then MsgBox("Error -S52443:  Unable to obtain project news." & CrLf & Results)
        End If
    End Sub
    Private Sub TextBox12_TextChanged(sender As Object, e As EventArgs) Handles TextBox12.TextChanged
        ' Shows the same trimmed length that Button46 checks against its 20-character minimum.
        Label41.Text = TextBox12.Text.Trim.Length.ToString
    End Sub

    Private Sub Button43_Click(sender As Object, e As EventArgs) Handles Button43.Click
        If (Not IsAdmin) And (Not IsReserveAdmin) Then Exit Sub
        If ListBox7.SelectedIndex < 0 Then
            MsgBox("Please select an item to edit before continuing.")
            Exit Sub
        End If
        ' The fields already show this item because selecting it filled them; edit mode keeps that
        ' content and remembers its NewsData index.
        NewsEditIndex = ListBox7.SelectedIndex
        Button43.Enabled = False
        Button44.Enabled = False
        Button45.Enabled = False
        TextBox14.Enabled = False
        ' Locking the list and the search keeps NewsEditIndex pointing at the record being edited
        ' until Button47 resets it.
        ListBox7.Enabled = False
        TextBox7.Focus()
        Button46.Enabled = True
        Label38.Text = "Status:  Editing existing news item"
    End Sub

    Private Sub Button47_Click(sender As Object, e As EventArgs) Handles Button47.Click
        If (Not IsAdmin) And (Not IsReserveAdmin) Then Exit Sub
        ' Only calls from Button46 after a successful submit skip the confirmation.
        If Not sender Is Button46 Then
            If MsgBoxResult.No = MsgBox("Are you sure you want to cancel?", MsgBoxStyle.YesNo) Then Exit Sub
        End If

        NewsEditIndex = -1
        Button43.Enabled = True
        Button44.Enabled = True
        Button45.Enabled = True
        TextBox14.Enabled = True
        ListBox7.Enabled = True
        TextBox7.Text = ""
        TextBox12.Text = ""
        DateTimePicker1.Value = NewNow
        DateTimePicker12.Value = NewNow
    End Sub

    Private Sub Button44_Click(sender As Object, e As EventArgs) Handles Button44.Click
        If (Not IsAdmin) And (Not IsReserveAdmin) Then Exit Sub
        If ListBox7.SelectedIndex < 0 Then
            MsgBox("Please select an item to delete before continuing.")
            Exit Sub
        End If
        If MsgBoxResult.No = MsgBox("Are you sure you want to delete this item?", MsgBoxStyle.YesNo) Then Exit Sub
        Dim results As String = "Error"
        Try
            ' A delete sends the full stored record with Chr(6) appended through the same ADD_NEWS
            ' command.
            results = GetDataGeneral("ADD_NEWS " & NewsData(ListBox7.SelectedIndex) & Chr(6), 30)
        Catch ex As Exception
            MsgBox("Error -52445:  Unable to update transition item." & CrLf & ex.Message)
        End Try
        If results.StartsWith("+") Then
            MsgBox("Success")
            'Update news array
            RefreshNewsData()
        Else
            MsgBox("Error -S52446:  Unable to update news item." & CrLf & results)
        End If
        ' Runs the selection handler again so the fields and status match the reloaded list.
        ListBox7_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub ListBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox7.SelectedIndexChanged
        If ListBox7.SelectedIndex < 0 Then
            'Reinitialize
            If NewsEditIndex = -1 Then
                TextBox7.Text = ""
                TextBox12.Text = ""
                DateTimePicker1.Value = NewNow
                DateTimePicker12.Value = NewNow
                Label38.Text = "Status:  Entering new news item"
            Else
                Label38.Text = "Status:  Editing existing news item"
            End If
            Button46.Enabled = True
        Else
            'Update textboxes with news texts
            Label38.Text = "Status:  Viewing existing news item"
            ' Viewing a selected item disables submit; it is enabled again only by clearing the
            ' selection or by Button43.
            Button46.Enabled = False
            Dim items As String() = NewsData(ListBox7.SelectedIndex).Split(Chr(5))
            TextBox7.Text = items(1)
            TextBox12.Text = items(2).Replace(Chr(4), CrLf)
            DateTimePicker1.Value = CCDate(items(3))
            DateTimePicker12.Value = CCDate(items(4))
        End If
    End Sub

    Private Sub Button48_Click(sender As Object, e As EventArgs) Handles Button48.Click
        If (Not IsAdmin) And (Not IsReserveAdmin) Then Exit Sub
        ' Clearing the selection fires ListBox7_SelectedIndexChanged, which empties the fields for
        ' a new item.
        ListBox7.SelectedIndex = -1
    End Sub

    Public Sub UpdateUsers()
        ' Update5 is still set even when the refresh is skipped.
        If GlobalLockout Then Update5 = True : Exit Sub
        'Update tab 7
        If UpdateUsersLoop Then Exit Sub

        Try


            ListAllUsers()
            Dim BackgroundStarter As New Threading.Thread(AddressOf UpdateUsersBackground)
            BackgroundStarter.IsBackground = True
            ' The flag is set before the thread starts, so the wait loop cannot see it False
            ' before the thread has begun.
            UpdateUsersLoop = True
            BackgroundStarter.Start()
            UpdateTimeout = False
            ' The handler is added on each call and removed after the wait, so handlers do not
            ' pile up on Timeout.
            AddHandler Timeout.Elapsed, AddressOf TimeoutUserUpdate
            Timeout.Interval = 5000
            Timeout.Start()
            Do While UpdateUsersLoop = True
                ' Besides thread completion and the timeout, the wait also stops as soon as any of
                ' these globals is in the listed state.
                If ReCache = True Or CachedPointer = 0 Or PTotal = 0 Or UpdateTimeout = True Then Exit Do
                Threading.Thread.Sleep(0)
                ' Pumping messages keeps the form responsive while this UI thread waits for the
                ' background thread.
                Application.DoEvents()
            Loop
            ' On timeout, or before any list was read (UsersList Nothing), ListBox5 keeps its previous contents.
            If UpdateTimeout = False AndAlso UsersList IsNot Nothing Then
                ListBox5.Items.Clear()

                ' Starts at 1 because UpdateUsersBackground never fills index 0.
                For A = 1 To UsersList.Length - 1
                    If UsersList(A) IsNot Nothing Then
                        ListBox5.Items.Add(UsersList(A))
                    End If
                Next

                Label34.Text = "Total:  " & ListBox5.Items.Count
            End If
        Catch ex As Exception
            MsgBox("Error -01291:  Unable to update users." & CrLf & ex.Message)
        End Try
        ' These steps run even after an exception, so the timer stops, the handler is removed and
        ' the guard is cleared.
        Timeout.Stop()
        RemoveHandler Timeout.Elapsed, AddressOf TimeoutUserUpdate
        UpdateUsersLoop = False
        Update5 = True
    End Sub


    Private Sub Button45_Click(sender As Object, e As EventArgs) Handles Button45.Click
        Dim SearchText As String
        'Search for item based on text box contents
        SearchText = CleanInputAll(TextBox14.Text.Trim)
        If Not String.IsNullOrEmpty(SearchText) Then
            SearchText = SearchText.Trim.ToUpper
            Dim found As Boolean = False
            For A = 0 To ListBox7.Items.Count - 1
                ' The search covers the whole raw record, including id, author and dates, not only
                ' the displayed title.
                If NewsData(A).ToUpper.Contains(SearchText) Then
                    'Found
                    ListBox7.SelectedIndex = A
                    ListBox7.TopIndex = A
                    found = True
                    ' Each match is selected and scrolled into view; answering No stops the
                    ' search, and Yes goes on to the next match.
                    If MsgBoxResult.No = MsgBox("Find next?", MsgBoxStyle.YesNo) Then Exit Sub
                End If
            Next
            If Not found Then MsgBox("Not found.")
        End If
    End Sub

    Private Sub TimeoutUserUpdate(sender As Object, e As Timers.ElapsedEventArgs)
        UpdateTimeout = True
    End Sub
    Private Sub UpdateUsersBackground()
        Dim CheckSSL As Boolean = False
        Dim UseFileSystem As Boolean = False
        UpdateUsersLoop = True
        UsersTotal = 0
        ' Two slots with UsersTotal at 0; entries are added from index 1 up.
        ReDim UsersList(1)
        If LoadBySSL Or LoadByIP Then
            Try
                CheckSSL = False
                ' The listing is read as file paths separated by CR; LF characters are removed
                ' first.
                Dim results As String = GetProjectList(PMPath & "\Logon", False)
                If String.IsNullOrEmpty(results) Then
                    'Server down; load from local files
                    If Not LoadBySSL Then CheckSSL = True
                Else
                    results = results.Replace(Chr(10), "")
                    Dim AllData As String() = results.Split(Chr(13))
                    Dim A As Integer = 0
                    Do While A < AllData.Length
                        Dim itm As String = AllData(A)
                        If Application.MessageLoop Then Application.DoEvents()
                        Thread.Sleep(0)
                        ' InStrRev is 1-based, so used as a 0-based Substring start it skips the
                        ' dot; for "C:\P\Logon\SMITH.TXT" the dot is at 17, Substring(17, 3) is
                        ' "TXT", the last backslash is at 11, and Substring(11, 5) gives "SMITH".
                        Dim PStart As Integer = InStrRev(itm, ".")
                        ' The comparison is case-sensitive, so only upper-case "TXT" extensions
                        ' are counted.
                        If itm.Substring(PStart, itm.Length - PStart) = "TXT" Then
                            Dim LocStart As Integer = InStrRev(itm, "\")
                            Dim Proj As String = itm.Substring(LocStart, itm.Length - LocStart - 4)
                            UsersTotal += 1
                            ' The array grows by one slot for each match, keeping UsersTotal equal
                            ' to its highest index.
                            ReDim Preserve UsersList(UsersTotal)
                            UsersList(UsersTotal) = Proj
                            Thread.Sleep(0)
                            If Application.MessageLoop Then Application.DoEvents()
                        End If
                        A += 1
                    Loop

                End If
            Catch ex As Exception
                ' A failed network read asks for the local-file listing unless loading is by SSL.
                If Not LoadBySSL Then CheckSSL = True
            End Try
        Else
            CheckSSL = True
        End If


        If UseFileSystem = True And CheckSSL = True Then
            Try
                'Get all files matching mask
                For Each foundFile As String In My.Computer.FileSystem.GetFiles(
                PMPath & "\Logon\", FileIO.SearchOption.SearchTopLevelOnly)
                    If Application.MessageLoop Then Application.DoEvents()
                    Thread.Sleep(0)
                    'Remove paths from filenames
                    Dim PStart As Integer = InStrRev(foundFile, ".")
                    If foundFile.Substring(PStart, foundFile.Length - PStart) = "TXT" Then
                        Dim LocStart As Integer = InStrRev(foundFile, "\")
                        Dim Proj As String = foundFile.Substring(LocStart, foundFile.Length - LocStart - 4)
                        UsersTotal += 1
                        ReDim Preserve UsersList(UsersTotal)
                        UsersList(UsersTotal) = Proj
                        Thread.Sleep(0)
                        Application.DoEvents()
                    End If
                Next
            Catch ex As Exception

            End Try
        End If
        ' Clearing the flag is what ends the wait loop in UpdateUsers.
        UpdateUsersLoop = False
    End Sub
#Region "Reports"
    Private Sub Button30_Click(sender As Object, e As EventArgs) Handles Button30.Click
        MsgBox("Note:" & CrLf & CrLf & "* Reporting requires access to a data server.  If no server is available, reporting will fail." & CrLf & CrLf & "* All search text automatically includes wildcards." & CrLf & CrLf & "* To search for all product types and development locations, including locations that are not listed, make sure all options are checked." & CrLf & CrLf & "* Running a report and saving it may require some time; please be patient.")
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        'Reports
        Form14.Show()

    End Sub
    ''' <summary>
    ''' One handler serves four "check all" buttons, each tied to its own checked list box.
    ''' </summary>
    Private Sub Button31_Click(sender As Object, e As EventArgs) Handles Button31.Click, Button37.Click, Button35.Click, Button33.Click
        'Check all items of appropriate listboxes
        If sender Is Button31 Then
            SetCheckedBoxes(CLB15, True)
        ElseIf sender Is Button33 Then
            SetCheckedBoxes(CLB12, True)
        ElseIf sender Is Button35 Then
            SetCheckedBoxes(CLB1, True)
        ElseIf sender Is Button37 Then
            SetCheckedBoxes(CLB14, True)

        End If
    End Sub

    ''' <summary>
    ''' The matching "uncheck all" handler uses the same button-to-list pairing.
    ''' </summary>
    Private Sub Button32_Click(sender As Object, e As EventArgs) Handles Button32.Click, Button38.Click, Button36.Click, Button34.Click
        'Uncheck all items of appropriate listboxes
        If sender Is Button32 Then
            SetCheckedBoxes(CLB15, False)
        ElseIf sender Is Button34 Then
            SetCheckedBoxes(CLB12, False)
        ElseIf sender Is Button36 Then
            SetCheckedBoxes(CLB1, False)
        ElseIf sender Is Button38 Then
            SetCheckedBoxes(CLB14, False)

        End If
    End Sub

    Private Sub SetCheckedBoxes(ByRef CLB As CLB2, OnOff As Boolean)
        If CLB.Items.Count > 0 Then
            For A = 0 To CLB.Items.Count - 1
                CLB.SetItemChecked(A, OnOff)
            Next
        End If
    End Sub

    Private Sub Button39_Click(sender As Object, e As EventArgs) Handles Button39.Click
        'Save Gantt Chart
        SaveFileDialog1.FileName = "GanttChart.jpg"
        SaveFileDialog1.DefaultExt = "jpg"
        SaveFileDialog1.Filter = "JPEG image files (*.jpg)|*.jpg|All files (*.*)|*.*"
        SaveFileDialog1.Title = "Save Gantt Chart"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                GanttChart1.SaveImage(SaveFileDialog1.FileName)
                MsgBox("Picture saved.", MsgBoxStyle.Information)
            Catch ex As Exception
                MsgBox("Error saving file." & CrLf & ex.Message, MsgBoxStyle.Exclamation)

            End Try
        End If
    End Sub

    Private Sub Button41_Click(sender As Object, e As EventArgs) Handles Button41.Click
        'Zoom in
        Dim NewPerc As Double
        If Not Me.Width <= 0 Then
            Try
                NewPerc = GanttChart1.Width - 0
                ' Growing 1000 pixels gives 1080: 10% wider, then 20 pixels less.
                NewPerc = (NewPerc * 1.1) - 20
                GanttChart1.Width = CInt(NewPerc)
            Catch ex As Exception

            End Try
        End If
        ' Repositions the chart for the new width using the current scroll bar value.
        HScrollBar1_Scroll(Nothing, Nothing)
    End Sub

    Private Sub Button40_Click(sender As Object, e As EventArgs) Handles Button40.Click
        'Zoom out
        Dim NewPerc As Double
        If Not Me.Width <= 0 Then
            NewPerc = GanttChart1.Width - 0
            ' Shrinking 1000 pixels gives about 889; if the chart is then no wider than
            ' TabControl2, it is reset to that width minus 20 at left 10.
            NewPerc = (NewPerc / 1.1) - 20
            GanttChart1.Width = CInt(NewPerc)
            If Not (GanttChart1.Width > TabControl2.Width) Then
                GanttChart1.Width = TabControl2.Width - 20
                GanttChart1.Left = 10
            End If

        End If
        HScrollBar1_Scroll(Nothing, Nothing)
    End Sub

    Private Sub HScrollBar1_Scroll(sender As Object, e As ScrollEventArgs) Handles HScrollBar1.Scroll
        'Scroll
        Dim OldLeft As Integer = GanttChart1.Left
        Try
            If GanttChart1.Width > TabControl2.Width Then
                Dim Diff As Integer = 0
                Dim MaxDiff As Integer = 0

                ' Diff is how far the chart overflows TabControl2, and it is scaled by the scroll
                ' value out of 91; with chart 1500 and tab 1000, value 45 gives CInt(247.25) = 247
                ' and Left -227.
                Diff = GanttChart1.Width - TabControl2.Width
                MaxDiff = Diff
                Diff = CInt(Diff * HScrollBar1.Value / 91)
                ' At the full scroll value the whole overflow is used and the offset is -Diff - 10
                ' instead of +20, so the chart's right end shows.
                If MaxDiff = Diff Then
                    GanttChart1.Left = -Diff - 10
                Else
                    GanttChart1.Left = -Diff + 20
                End If
            End If

            GanttChart1.Refresh()
        Catch ex As Exception
            ' If anything fails, the chart returns to where it was before the scroll.
            GanttChart1.Left = OldLeft
        End Try
    End Sub

    Private Sub GanttChart1_MouseMove(sender As Object, e As Windows.Forms.MouseEventArgs) Handles GanttChart1.MouseMove
        Try
            With GanttChart1
                Dim tooltips As New List(Of String)
                ' When the mouse is over a row, the row's value is read as a BarInformation, and
                ' its from and to dates fill the tooltip lines.
                If .MouseOverRowText.Length > 0 Then
                    Dim bi As BarInformation = CType(.MouseOverRowValue, BarInformation)
                    tooltips.Add("[b]Date:")

                    tooltips.Add("From ")
                    tooltips.Add(bi.FromTime.ToLongDateString)
                    tooltips.Add("To ")
                    tooltips.Add(bi.ToTime.ToLongDateString)
                Else
                    ' With no row under the mouse, the tooltip gets a single empty line and the
                    ' title is set to the empty row text.
                    tooltips.Add("")
                End If
                .ToolTipTextTitle = .MouseOverRowText
                .ToolTipText = tooltips
            End With
        Catch ex As Exception

        End Try

    End Sub
#End Region

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        ' Manual refresh; the UpdateUsersLoop guard in UpdateUsers ignores clicks while a refresh
        ' is running.
        UpdateUsers()
    End Sub

End Class
