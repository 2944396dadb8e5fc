' Helper routines for the tracker's main module. The Show routines check shared flags in a fixed
' order: critical update, lockout, setup failure, then per-project permission. Only then do they
' open or bump a form. Other routines reach the tracker servers by SSL (port 7779), by IP (port
' 7778) or through the shared PMPath folder, depending on LoadBySSL and LoadByIP. The rest cache
' files locally, convert rich text to HTML and create Outlook appointments, using module-level
' state such as PrimaryPTServerList, IOInProgress and ConvertHTMLCount.
Imports System.Net
Imports System.Net.Dns
Imports System.IO
Imports Outlook = Microsoft.Office.Interop.Outlook

Partial Public Module Module1
    Friend Sub ShowViewEditForm()

        ' Waits until no cache refresh is requested or running, pumping UI messages so the refresh
        ' can finish on the UI thread. The form is not shown from stale cache data.
        Do Until (Not ReCache) And (Not ReCaching)
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(1)
        Loop

        Form1.Button1.Enabled = True
        Form1.Button2.Enabled = True
        Form1.Button3.Enabled = True
        Form1.Button4.Enabled = True

        ' The checks run in a fixed order. A pending critical update wins over lockout, and both
        ' are reported before the setup failure that terminates the process.
        If DoNotSave Then
            MsgBox("A critical update to Project Tracker has been issued.  You must exit Project Tracker and install the update before continuing.")
            Exit Sub
        End If
        If GlobalLockout Then
            MsgBox("Project Tracker Lockout is in effect!")
            Exit Sub
        End If
        ' The setup failure logs off, hides the tray icon and sets the shutdown flags before End
        ' stops the process. Nothing after this block runs in that case.
        If NotSetup Then
            MsgBox("Critical Error -15422.  Please notify your administrator.  Project Tracker will now close.")
            KillThread = True
            QuitOk = False
            Log_Off()
            OkToExit = True
            Form1.NotifyIcon1.Visible = False
            Shutdown = True
            End
        End If
        ' Users.All holds user names delimited by backslashes. With "\alice\bob\", user "bob"
        ' matches "\bob\" while "bo" does not. Users absent from the list are refused only when
        ' the project Lockout flag is set.
        If Lockout = True And InStr(Users.All, "\" & UserName & "\") <= 0 Then
            MsgBox("You do not have permission to access this project.  Please contact an administrator.")
            Exit Sub
        End If
        ' Only one edit or new form may be open. A second request sets BumpEditForm instead of
        ' opening another Form3.
        If (InEditForm = False) And (InNewForm = False) Then
            Try
                Form3.Show()
            Catch ex As Exception
                Try
                    ' If showing fails, the form instance is disposed so a fresh one can be
                    ' created on the next call.
                    Form3.Dispose()
                Catch eX2 As Exception

                End Try
            End Try
        Else
            BumpEditForm = True
        End If
    End Sub


    Friend Sub ShowMyItemsForm()
        If DoNotSave Then
            MsgBox("A critical update to Project Tracker has been issued.  You must exit Project Tracker and install the update before continuing.")
            Exit Sub
        End If
        ' Unlike the view/edit path, admins and reserve admins may pass the global lockout here.
        If (GlobalLockout) And (IsAdmin = False) And (IsReserveAdmin = False) Then
            MsgBox("Project Tracker Lockout is in effect!")
            Exit Sub
        End If
        If NotSetup Then
            MsgBox("Critical Error -15422.  Please notify your administrator.  Project Tracker will now close.")
            KillThread = True
            QuitOk = False
            Log_Off()
            OkToExit = True
            Form1.NotifyIcon1.Visible = False
            Shutdown = True
            End
        End If
        If Lockout = True And InStr(Users.All, "\" & UserName & "\") <= 0 Then
            MsgBox("You do not have permission to access this project.  Please contact an administrator.")
            Exit Sub
        End If
        ' Form5 is made visible in both branches. The Else branch also raises BumpMyForm to signal
        ' that the form was already open.
        If InMyForm = False Then
            InMyForm = True
            Form5.Visible = True
            Form5.ShowInTaskbar = True
        Else
            BumpMyForm = True
            Form5.Visible = True
            Form5.ShowInTaskbar = True
        End If
    End Sub

    Friend Sub ShowSetupForm()
        Dim Hold As Integer
        ' Builds whose product name contains "DEV" allow Setup only for DEVADMIN. That user must
        ' still confirm below.
        If System.Windows.Forms.Application.ProductName.touPPER.CONTAINS("DEV") = True And UserName <> "DEVADMIN" Then
            MsgBox("Setup is not available in the test version.")
            Exit Sub
        End If

        If System.Windows.Forms.Application.ProductName.touPPER.CONTAINS("DEV") = True Then
            Hold = MsgBox("Are you sure you want to access Setup?", MsgBoxStyle.YesNo)
            If Hold = MsgBoxResult.No Then Exit Sub
        End If

        If DoNotSave Then
            MsgBox("A critical update to Project Tracker has been issued.  You must exit Project Tracker and install the update before continuing.")
            Exit Sub
        End If
        If GlobalLockout Then
            MsgBox("Project Tracker Lockout is in effect!")
            Exit Sub
        End If

        ' Settings cannot change while an edit or new form is open.
        If InNewForm Or InEditForm Then
            MsgBox("Please close other forms before changing settings.")
            Exit Sub
        End If
        Try
            ' ShowDialog is modal, so the reload below runs only after Setup closes.
            Form6.ShowDialog()
        Catch ex As Exception

        End Try
        System.Windows.Forms.Application.DoEvents()
        ' Form1 is disabled while settings are reloaded and permissions reapplied, so the user
        ' cannot act on half-applied settings.
        Form1.Enabled = False
        Form1.LoadSettings()
        SetPermissions()
        Form1.Enabled = True
    End Sub

    Friend Function GetIpAddress() As String
        Dim DblQuote As String
        DblQuote = Chr(34)


        Try
            Using Client = New WebClient()
                PublicIPAddress = Client.DownloadString("https://api.ipify.org/?format=json").ToUpper.Replace(DblQuote, "").Replace("IP:", "").Replace("{", "").Replace("}", "")
                PublicZipCode = Client.DownloadString("http://ip-api.com/xml/" & PublicIPAddress)
                ' The ZIP is cut out of the XML reply. "<ZIP><![CDATA[12345]]></ZIP>" takes the
                ' text after the first "<ZIP>", drops "<", "!", "CDATA" and "[", keeps what
                ' precedes the first ">" ("12345]]"), then drops "]" to give "12345".
                PublicZipCode = PublicZipCode.ToUpper.Split(New String() {"<ZIP>"}, StringSplitOptions.RemoveEmptyEntries)(1).Replace("<", "").Replace("!", "").Replace("CDATA", "").replace("[", "").Split(New String() {">"}, StringSplitOptions.None)(0).Replace("]", "")

            End Using
        Catch ex As Exception

        End Try

        ' Download or parse failures are swallowed. The result is whatever PublicIPAddress holds
        ' after the attempt, which may be a value from an earlier call.
        GetIpAddress = PublicIPAddress
    End Function


    Friend Sub ShowHelpForm()
        Dim ErrMsg As String = ""
        Try
            ' The user guide is copied from PMPath into the temp folder by SSL or by IP. With
            ' neither mode, nothing is copied and any copy already in temp is opened.
            If LoadBySSL Then
                Try
                    GetFileByIPSSL(PMPath & "\Melvito Project Tracker User Guide.pdf", PTTempDir & "\Melvito Project Tracker User Guide.pdf", True)
                Catch ex As Exception
                    ErrMsg = ex.Message
                End Try
            ElseIf LoadByIP Then
                Dim LoadByIPAddressResult As Boolean
                Try
                    LoadByIPAddressResult = Not GetFileByIP(PMPath & "\Melvito Project Tracker User Guide.pdf", PTTempDir & "\Melvito Project Tracker User Guide.pdf", True)
                Catch eX2 As Exception
                    LoadByIPAddressResult = True
                End Try
            Else
                Dim LoadByIPAddressResult As Boolean = True
            End If
            ' Opening runs even after a failed copy. Any captured error message is still shown
            ' afterwards.
            Process.Start(PTTempDir & "\Melvito Project Tracker User Guide.pdf")
        Catch ex As Exception
            ErrMsg = ex.Message
        End Try

        If Not String.IsNullOrEmpty(ErrMsg) Then
            MsgBox("Error -89019:  Unable to display help file" & Module1.CrLf & ErrMsg)
            Exit Sub
        End If
    End Sub

    Friend Sub EnumerateServers()
        Dim Hold As String = ""
        Dim Hold2 As String = ""
        Dim HoldArr() As String
        Dim TestLine() As String
        Dim Temp As String
        Dim A As Integer
        Try
            ' CacheServerList is backslash-delimited. Blank entries, such as those around leading
            ' or trailing separators, are skipped.
            HoldArr = CacheServerList.Split("\")
            For A = 0 To HoldArr.Length - 1
                Temp = HoldArr(A)
                If Not String.IsNullOrWhiteSpace(HoldArr(A)) Then
                Else
                    Continue For
                End If
                Try
                    If LoadByIP Then
                        ' Servers are queried only in IP mode, with a timeout argument of 10 on
                        ' port 7778.
                        Hold = SendCommand("REQUEST_STATUS" & Module1.CrLf, 10, Temp, 7778, "")
                    End If

                    If Not String.IsNullOrEmpty(Hold) Then
                        TestLine = Hold.Replace(ControlChars.Cr, "").Split(ControlChars.Lf)
                        ' The fourth line of the status reply decides membership. A server whose
                        ' line contains "MASTER" or ends with "FILE" is kept.
                        Temp = TestLine(3).Trim.ToUpper
                        If Temp.Contains("MASTER") Or Temp.EndsWith("FILE") Then
                            If String.IsNullOrEmpty(Hold2) Then
                                Hold2 = "\" & HoldArr(A)
                            Else
                                Hold2 = Hold2 & "\" & HoldArr(A)
                            End If
                        End If
                    End If

                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
        ' The result always ends with a backslash. Kept servers "srv1" and "srv3" give
        ' "\srv1\srv3\", and no kept servers give "\".
        If Hold2.EndsWith("\") = False Then Hold2 = Hold2 & "\"
        PrimaryPTServerList = Hold2
    End Sub


    Friend Sub Log_On()
        Dim Ver As String
        Dim HoldError As String
        Ver = "Unknown"
        Try
            Ver = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString
            ' If reading or mapping the version fails, "Unknown" or the raw version string is
            ' sent.
            Ver = DeployedVersion(Ver)
        Catch ex As Exception

        End Try

        Try
            ' The server must answer exactly "OK". Anything else, including an exception message,
            ' is written to the log with a timestamp.
            HoldError = GetDataGeneral("RECORD_LOGON " & UserName & "|" & ComputerName & "|" & Ver, 30).ToString
        Catch ex As Exception
            HoldError = ex.Message
        End Try
        If HoldError <> "OK" Then
            WriteLog("" & Now & ":  Failed Log_On:  " & HoldError, False)
            Exit Sub
        End If

    End Sub


    Friend Sub Log_Off()
        Dim HoldError As String
        Dim DoSaveFile As Boolean = False
        Dim Ver As String
        Ver = "Unknown"

        Try
            Ver = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString
            Ver = DeployedVersion(Ver)
        Catch ex As Exception

        End Try


        ' SSL mode sends the logoff on port 7779. Its non-OK result leads to no further action,
        ' unlike IP mode.
        If Module1.LoadBySSL Then
            Try
                HoldError = Module1.SendCommandSSL("RECORD_LOGOFF " & Module1.UserName & "|" & Module1.ComputerName & "|" & Ver, True, 30, 7779, "").ToString
            Catch ex As Exception
                HoldError = ex.Message
            End Try
            If HoldError <> "OK" Then
            End If
        ElseIf Module1.LoadByIP Then
            Try
                Dim STemp As String
                Dim STemp2 As String
                Dim PrimaryPTServerListArr() As String
                STemp = ""
                STemp2 = ""
                ' Only the first two server entries are used; with "\srv1\srv2\srv3\" these are
                ' srv1 and srv2, passed as the two server arguments of SendCommand.
                PrimaryPTServerListArr = Module1.PrimaryPTServerList.Split({"\"c}, StringSplitOptions.RemoveEmptyEntries)
                For Each TTemp As String In PrimaryPTServerListArr
                    If String.IsNullOrEmpty(STemp) Then
                        STemp = TTemp
                    ElseIf String.IsNullOrEmpty(STemp2) Then
                        STemp2 = TTemp
                    Else
                        Exit For
                    End If
                Next

                Try
                    HoldError = Module1.SendCommand("RECORD_LOGOFF " & Module1.UserName & "|" & Module1.ComputerName & "|" & Ver, 30, STemp, 7778, STemp2)
                Catch ex As Exception
                    HoldError = ex.Message
                End Try
                ' Failures in IP mode, and any run with neither mode, fall through to removing the
                ' logon marker file in the shared folder.
                If HoldError <> "OK" Then
                    DoSaveFile = True
                End If
            Catch ex As Exception
                DoSaveFile = True
            End Try
        Else
            DoSaveFile = True
        End If


        If DoSaveFile Then
            Try
                ' The marker file name combines user, computer and version. It must match the name
                ' written at logon for the delete to take effect.
                File.Delete(Module1.PMPath & "\Logon\" & Module1.UserName & " on computer " & Module1.ComputerName & " (" & Ver & ").TXT")
            Catch ex As Exception
                MsgBox("Error -93413:  Error recording logoff" & Module1.CrLf & ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Returns True when the file cannot be opened for read/write with shared access.
    ''' FileMode.OpenOrCreate creates the file if it does not exist.
    ''' </summary>
    Friend Function FileInUse(ByVal path As String) As Boolean
        'Just etsts if the file is avaliable for reading.
        Try
            Using fs As New FileStream(path, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite)
            End Using
            Return False
        Catch ex As Exception
            Dim HoldError As String
            HoldError = ex.Message
            ' A sharing-violation message returns True silently. Any other failure also returns
            ' True, but first shows a message box.
            If InStr(HoldError, "The process cannot access the file") > 0 Then
                Return True
            Else
                MsgBox("FileInUse Error:  " & path & Module1.CrLf & HoldError)
                Return True
            End If
        End Try
    End Function

    ''' <summary>
    ''' Maps a Boolean to "Yes" or "No" for display.
    ''' </summary>
    Friend Function YN(ByVal tp As Boolean) As String
        If tp Then
            YN = "Yes"
        Else
            YN = "No"
        End If
    End Function


    Friend Sub CreateFolder(ByVal Folder As String)

        Dim DoLocal As Boolean = False
        ' The case-insensitive prefix test decides the route. Folders outside PMPath are always
        ' created locally, and those inside go through the server when a network mode is on.
        If Not Folder.ToUpper.StartsWith(PMPath.ToUpper) Then
            DoLocal = True
        ElseIf LoadByIP Or LoadBySSL Then
            Try
                Dim HoldError As String = "ERROR"
                If LoadBySSL Then
                    HoldError = SendCommandSSL("CREATE_FOLDER " & Folder, True, 30, 7779, "").ToString
                Else
                    Dim STemp As String
                    Dim STemp2 As String
                    Dim PrimaryPTServerListArr() As String
                    STemp = ""
                    STemp2 = ""
                    ' As in Log_Off, only the first two entries of the server list are passed to
                    ' SendCommand.
                    PrimaryPTServerListArr = StringSafe(PrimaryPTServerList).Split({"\"c}, StringSplitOptions.RemoveEmptyEntries)
                    For Each TTemp As String In PrimaryPTServerListArr
                        If String.IsNullOrEmpty(STemp) Then
                            STemp = TTemp
                        ElseIf String.IsNullOrEmpty(STemp2) Then
                            STemp2 = TTemp
                        Else
                            Exit For
                        End If
                    Next
                    HoldError = SendCommand("CREATE_FOLDER " & Folder, 30, STemp, 7778, STemp2)
                End If
                ' In IP mode a non-OK reply or exception falls back to creating the folder
                ' directly. In SSL mode the error is shown and no local attempt is made.
                If HoldError <> "OK" And LoadByIP Then
                    DoLocal = True
                ElseIf LoadBySSL And HoldError <> "OK" Then
                    MsgBox(HoldError)
                End If
            Catch ex As Exception
                If LoadByIP Then
                    DoLocal = True
                Else
                    MsgBox(ex.Message)
                End If
            End Try
        Else
            DoLocal = True
        End If


        If DoLocal Then
            Try
                ' Creation is skipped when the directory already exists, so repeated calls are
                ' harmless.
                If My.Computer.FileSystem.DirectoryExists(Folder) = False Then My.Computer.FileSystem.CreateDirectory(Folder)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

    End Sub

    Friend Sub CacheFiles()

        ' On Error Resume Next skips each failing statement. One locked or undeletable file does
        ' not stop the remaining deletes and copies.
        On Error Resume Next

        ' IOInProgress prevents overlapping runs. Every exit path must reset it, or later calls
        ' return immediately.
        If IOInProgress Then Exit Sub
        IOInProgress = True

        ' The local cache is kept as it is when the shared Active folder cannot be reached.
        If Not My.Computer.FileSystem.DirectoryExists(PMPath & "\Active") Then
            IOInProgress = False
            Exit Sub
        End If

        ' The local Active cache is emptied (top level only) before copying, so files removed from
        ' the share also disappear locally.
        For Each FileTemp As String In My.Computer.FileSystem.GetFiles("C:\temp\ProjectTracker\Active", Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly)
            File.Delete(FileTemp)
        Next

        For Each FileTemp As String In My.Computer.FileSystem.GetFiles(PMPath & "\Active", Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly)
            Dim HoldName As String
            ' InStrRev returns the 1-based position of the last backslash, which is the 0-based
            ' index of the name's first character. For "X:\PM\Active\a.txt", position 13 and
            ' length 5 give "a.txt".
            HoldName = FileTemp.Substring(InStrRev(FileTemp, "\"), FileTemp.Length - InStrRev(FileTemp, "\"))
            File.Copy(FileTemp, "C:\temp\ProjectTracker\Active\" & HoldName)
        Next

        IOInProgress = False

    End Sub

    ''' <summary>
    ''' Returns the English month name for 1 to 12. Any other value gives an empty string.
    ''' </summary>
    Friend Function CMonth(ByVal INP As Integer) As String
        Select Case INP
            Case 1
                CMonth = "January"
            Case 2
                CMonth = "February"
            Case 3
                CMonth = "March"
            Case 4
                CMonth = "April"
            Case 5
                CMonth = "May"
            Case 6
                CMonth = "June"
            Case 7
                CMonth = "July"
            Case 8
                CMonth = "August"
            Case 9
                CMonth = "September"
            Case 10
                CMonth = "October"
            Case 11
                CMonth = "November"
            Case 12
                CMonth = "December"
            Case Else
                CMonth = ""
        End Select
    End Function

    ''' <summary>
    ''' Returns the English word for 1 to 12. Other values come back as digits, so 13 gives "13".
    ''' </summary>
    Friend Function CNumber(ByVal INP As Integer) As String
        Select Case INP
            Case 1
                CNumber = "One"
            Case 2
                CNumber = "Two"
            Case 3
                CNumber = "Three"
            Case 4
                CNumber = "Four"
            Case 5
                CNumber = "Five"
            Case 6
                CNumber = "Six"
            Case 7
                CNumber = "Seven"
            Case 8
                CNumber = "Eight"
            Case 9
                CNumber = "Nine"
            Case 10
                CNumber = "Ten"
            Case 11
                CNumber = "Eleven"
            Case 12
                CNumber = "Twelve"
            Case Else
                CNumber = INP.ToString
        End Select
    End Function

    ''' <summary>
    ''' Cuts the text at its last CrLf, dropping that line break and anything after it. For "ab"
    ''' &amp; CrLf the result is "ab", and text without CrLf is returned unchanged.
    ''' </summary>
    Friend Function TrimAll(ByVal TextIn As String) As String
        Try
            Dim EndPos As Integer
            EndPos = InStrRev(TextIn, CrLf)
            If EndPos > 0 Then
                TrimAll = TextIn.Substring(0, EndPos - 1)
            Else
                TrimAll = TextIn
            End If
        Catch ex As Exception
            TrimAll = TextIn
        End Try
        Return TrimAll
    End Function


    Friend Function ConvertToHTML(ByVal Box1 As RichTextBox) As String
        ' ConvertHTMLCount tracks conversions in progress. DoEvents below lets another conversion
        ' start, so the shared progress dialog is closed only when the count returns to zero.
        ConvertHTMLCount = ConvertHTMLCount + 1
        Dim Colr As String
        Dim BoldB As Boolean, ItalB As Boolean, UnderB As Boolean
        Dim FntB As String, SizeB As Boolean
        Dim I As Integer
        Dim SizeSingle As Single
        Dim Hold1 As Long, Hold3 As Long
        ' A copy of the caller's box is built from its RTF, so the selection changes made while
        ' scanning leave the caller's box untouched.
        Using Box2 As New RichTextBox With {.Rtf = Box1.Rtf}
            If Box2.Text.Length = 0 Then
                ConvertHTMLCount = ConvertHTMLCount - 1
                ConvertToHTML = ""
                ' Empty text returns "" and undoes the counter increment without opening the
                ' dialog.
                Exit Function
            End If

            Hold1 = 0
            Hold3 = Box2.TextLength
            ' The first character's formatting opens the initial span and tags. The loop then
            ' compares each later character against the last recorded formatting.
            Box2.Select(0, 1)
            Colr = System.Drawing.ColorTranslator.ToHtml(Box2.SelectionColor)
            BoldB = Box2.SelectionFont.Bold
            ItalB = Box2.SelectionFont.Italic
            UnderB = Box2.SelectionFont.Underline
            FntB = Box2.SelectionFont.FontFamily.Name
            SizeSingle = Box2.SelectionFont.Size
            Dim stringBuilder = New System.Text.StringBuilder(Box2.Text.Length * 2)

            Dim PctMsg As String = "Please wait while text is converted to email format.  This may take several minutes for large messages." & Module1.CrLf & Module1.CrLf & "Message #" & ConvertHTMLCount
            Dim PctKey As String = "//"
            Dim PctVal As Integer = 0
            Dialog1.Show()
            Dialog1.TextBox1.Text = PctMsg
            System.Windows.Forms.Application.DoEvents()

            stringBuilder.Append("<span style=""font-family: " & FntB & "; font-size: " & SizeSingle & "pt; color: " & Colr & """>")
            If BoldB Then stringBuilder.Append("<b>")
            If ItalB Then stringBuilder.Append("<i>")
            If UnderB Then stringBuilder.Append("<u>")

            stringBuilder.Append(Box2.Text.Substring(0, 1).Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;"))

            ' PctKey lists every twentieth position as "/0/5/10/.../". With 100 characters the
            ' step is 5, and the loop reaches 20 listed positions, adding 5% at each.
            For K As Integer = 0 To Box2.Text.Length Step Math.Max(1, CInt(Box2.Text.Length / 20))
                PctKey = PctKey & K & "/"
            Next

            For I = 2 To Box2.Text.Length
                If PctKey.Contains("/" & I & "/") Then
                    PctVal = PctVal + 5
                    Dialog1.TextBox1.Text = PctMsg & ":  " & PctVal & "% Complete."
                End If
                System.Windows.Forms.Application.DoEvents()

                Box2.Select(I - 1, 1)

                ' A line feed gets a "<br>" before the character itself is appended.
                If Box2.Text.Substring(I - 1, 1) = Convert.ToChar(10) Then
                    stringBuilder.Append("<br>")
                End If

                ' A change of colour, font family or size closes the current span and opens a new
                ' one. SizeB then forces the recorded formatting to be refreshed.
                If System.Drawing.ColorTranslator.ToHtml(Box2.SelectionColor) <> Colr Or Box2.SelectionFont.FontFamily.Name <> FntB Or Box2.SelectionFont.Size <> SizeSingle Then
                    stringBuilder.Append("</span><span style=""font-family: " & Box2.SelectionFont.FontFamily.Name & "; font-size: " & Box2.SelectionFont.Size & "pt; color: " & System.Drawing.ColorTranslator.ToHtml(Box2.SelectionColor) & """>")
                    SizeB = True
                Else
                    SizeB = False
                End If

                ' Bold, italic and underline tags are emitted only on a change, so runs of equal
                ' style share one opening tag.
                If SizeB Or Box2.SelectionFont.Bold <> BoldB Or Box2.SelectionFont.Italic <> ItalB Or Box2.SelectionFont.Underline <> UnderB Then
                    If Box2.SelectionFont.Bold <> BoldB Then
                        If Box2.SelectionFont.Bold Then
                            stringBuilder.Append("<b>")
                        Else
                            stringBuilder.Append("</b>")
                        End If
                    End If

                    If Box2.SelectionFont.Italic <> ItalB Then
                        If Box2.SelectionFont.Italic Then
                            stringBuilder.Append("<i>")
                        Else
                            stringBuilder.Append("</i>")
                        End If
                    End If

                    If Box2.SelectionFont.Underline <> UnderB Then
                        If Box2.SelectionFont.Underline Then
                            stringBuilder.Append("<u>")
                        Else
                            stringBuilder.Append("</u>")
                        End If
                    End If
                    Colr = System.Drawing.ColorTranslator.ToHtml(Box2.SelectionColor)
                    BoldB = Box2.SelectionFont.Bold
                    ItalB = Box2.SelectionFont.Italic
                    UnderB = Box2.SelectionFont.Underline
                    FntB = Box2.SelectionFont.FontFamily.Name
                    SizeSingle = Box2.SelectionFont.Size
                End If


                ' Each character is HTML-escaped for &, < and > before being appended.
                stringBuilder.Append(Mid(Box2.Text, I, 1).Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;"))
            Next I
            stringBuilder.Append("</span></html>" & Module1.CrLf)

            ConvertToHTML = stringBuilder.ToString()

            ConvertHTMLCount = ConvertHTMLCount - 1
            If ConvertHTMLCount = 0 Then Dialog1.Close()

            ' Restores a full-text selection on the copy before it is disposed.
            Box2.Select(Hold1, Hold3)
        End Using
    End Function

    ''' <summary>
    ''' Creates and saves an Outlook appointment marked busy with a reminder. Duration and Reminder
    ''' are in minutes, and StartDate is parsed with the current culture by Convert.ToDateTime.
    ''' </summary>
    Friend Sub SetAppointment(ByVal StartDate As String, ByVal Duration As Integer, ByVal Subject As String, ByVal Message As String, ByVal Location As String, ByVal Reminder As Integer)
        Dim objOutlook As Outlook.Application
        Dim objAppointment As Outlook.AppointmentItem
        Try
            objOutlook = New Microsoft.Office.Interop.Outlook.Application
            objAppointment = objOutlook.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olAppointmentItem)
            objAppointment.Subject = Subject
            objAppointment.Body = Message
            objAppointment.Location = Location
            objAppointment.Start = Convert.ToDateTime(StartDate)
            objAppointment.Duration = Duration
            objAppointment.ReminderSet = True
            objAppointment.ReminderMinutesBeforeStart = Reminder
            objAppointment.BusyStatus = Microsoft.Office.Interop.Outlook.OlBusyStatus.olBusy
            objAppointment.IsOnlineMeeting = False
            ' Save stores the item without sending it. Any failure, including a start date that
            ' cannot be parsed, is shown in a message box.
            objAppointment.Save()
            objOutlook = Nothing
            objAppointment = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Module
