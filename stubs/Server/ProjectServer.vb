' Stand-in for the PrivoLia project server (the cache/master server the client reaches on TCP port 7778),
' written from the client's calls alone. It keeps everything in one data folder that is also the client's
' PMPath, so the client's TCP path and its direct-file path see the same files. One request per
' connection: the request ends with CrLf (plus a short pause, as some text fields carry line breaks), the
' server answers and closes. It binds 127.0.0.1 only, serves no TLS (port 7779) and never connects out.
' Mail and tasks the client asks it to relay are written to the Outbox folder. Its own files there:
' News.txt, TimelineTemplates.dat, Calendar-<CAL>.txt, ProtoOrders.txt (prototype orders, read only),
' ServerSettings.txt (SETTINGS_UPDATE). Start: PrivoLiaServer.exe <dataFolder> [port] [adminUser].
Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text
Imports System.Threading

Public Class ProjectServer
    Private Shared ReadOnly Statuses() As String = {"Active", "Pending", "Hold", "Completed", "Rejected"}
    Private Shared ReadOnly Folders() As String = {"WebForm", "WebForm\images", "Drafts", "Active", "Pending", "Hold", "Rejected", "Completed", "Attachments", "SearchLists", "Meetings", "Export", "Logon", "Archive", "Outbox"}
    Private Shared ReadOnly UserTags() As String = {"ADMN", "ECOA", "ENGR", "PURC", "PROD", "SALE", "MKTG", "PRCE", "QUAL", "BIZD", "FINA", "USER"}
    Private ReadOnly Root As String, Port As Integer
    Private ReadOnly Gate As New Object
    ' Projects moved or deleted through the server, reported by REQUEST_RECENT_CHANGES until a day old.
    Private ReadOnly Removed As New List(Of KeyValuePair(Of Date, String))
    ' Priority list (product family) -> "user@computer" editing it.
    Private ReadOnly PriorityEditors As New Dictionary(Of String, String)
    Private Listener As TcpListener, Posted As Integer

    Public Sub New(dataFolder As String, port As Integer, Optional adminUser As String = Nothing)
        Root = Path.GetFullPath(dataFolder)
        Me.Port = port
        For Each Folder As String In Folders
            Directory.CreateDirectory(Resolve(Folder))
        Next
        ' A new folder gets the settings Setup writes for a new database (Form6.AdminSetup.vb), with this machine
        ' as the server and the user who starts the program as administrator.
        If Not File.Exists(Resolve("MasterSettings.dat")) Then
            If String.IsNullOrEmpty(adminUser) Then adminUser = Environment.UserName
            WriteLines(Resolve("MasterSettings.dat"), {"ADMN " & adminUser.ToUpper, "PRJN 0", "MTGS W A010 P111 H111", "ROOM \\", "PRJC \\", "SRVR \127.0.0.1\localhost\"})
        End If
        If Not File.Exists(Resolve("MasterSettings2.dat")) Then WriteLines(Resolve("MasterSettings2.dat"), {"PRJN 0"})
    End Sub

    Public Sub Start()
        Listener = New TcpListener(IPAddress.Loopback, Port)
        Listener.Start()
        Dim Acceptor As New Thread(AddressOf AcceptLoop) With {.IsBackground = True}
        Acceptor.Start(Listener)
    End Sub

    Public Sub [Stop]()
        Dim Own As TcpListener = Listener
        Listener = Nothing
        If Own IsNot Nothing Then Own.Stop()
    End Sub

    Private Sub AcceptLoop(state As Object)
        Dim Own As TcpListener = state
        Do
            Try
                ThreadPool.QueueUserWorkItem(AddressOf Serve, Own.AcceptTcpClient())
            Catch ex As Exception
                ' Only a stop ends the loop: an accept that fails (interrupted on a busy machine) does not.
                If Own IsNot Listener Then Exit Do
            End Try
        Loop
    End Sub

    Private Sub Serve(state As Object)
        Using Client As TcpClient = state
            Try
                Dim Net As NetworkStream = Client.GetStream()
                Dim Request As String = ReadRequest(Client, Net)
                Dim Space As Integer = Request.IndexOf(" "c)
                Dim Command As String = If(Space < 0, Request, Request.Substring(0, Space))
                Dim Argument As String = If(Space < 0, "", Request.Substring(Space + 1))
                Dim Reply As Byte()
                If Command = "SUBMIT_ATTACHMENT" Then
                    Reply = ReceiveFile(Client, Net, Argument)
                Else
                    SyncLock Gate
                        Try
                            Reply = Answer(Command, Argument)
                        Catch ex As Exception
                            Reply = Encoding.UTF8.GetBytes("ERROR: " & ex.Message)
                        End Try
                    End SyncLock
                End If
                If Reply IsNot Nothing Then Net.Write(Reply, 0, Reply.Length)
                ' Close our side, then wait for the client to close, so no unread byte resets the line.
                Client.Client.Shutdown(SocketShutdown.Send)
                Dim Rest(4095) As Byte
                Do While Client.Client.Poll(2000000, SelectMode.SelectRead) AndAlso Net.Read(Rest, 0, Rest.Length) > 0
                Loop
            Catch ex As Exception
            End Try
        End Using
    End Sub

    ' Reads until the text ends with CrLf and nothing more comes for 150 ms (or the client closes), and
    ' returns it up to that last CrLf.
    Private Function ReadRequest(Client As TcpClient, Net As NetworkStream) As String
        Dim Received As New MemoryStream, Chunk(65535) As Byte
        Dim Deadline As Date = Now.AddSeconds(30)
        Do
            Dim Ended As Boolean = Received.Length >= 2 AndAlso Received.GetBuffer()(CInt(Received.Length) - 2) = 13 AndAlso Received.GetBuffer()(CInt(Received.Length) - 1) = 10
            If Client.Client.Poll(If(Ended, 150000, 1000000), SelectMode.SelectRead) Then
                Dim Count As Integer = Net.Read(Chunk, 0, Chunk.Length)
                If Count <= 0 Then Exit Do
                Received.Write(Chunk, 0, Count)
            ElseIf Received.Length > 0 OrElse Now > Deadline Then ' a request without CrLf ends after 1 s
                Exit Do
            End If
        Loop
        Dim Request As String = Encoding.UTF8.GetString(Received.ToArray())
        If Request.Contains(vbCrLf) Then Request = Request.Substring(0, Request.LastIndexOf(vbCrLf))
        Return Request.TrimEnd(ControlChars.Cr, ControlChars.Lf)
    End Function

    ' SUBMIT_ATTACHMENT <path>Chr(2)<size>: "OK", then the file bytes, then the count received.
    Private Function ReceiveFile(Client As TcpClient, Net As NetworkStream, Argument As String) As Byte()
        Dim Fields() As String = Argument.Split(ChrW(2))
        Dim Size As Long = CLng(Val(Fields(1)))
        Dim Ready() As Byte = Encoding.ASCII.GetBytes("OK" & vbCrLf)
        Net.Write(Ready, 0, Ready.Length)
        If Size <= 0 Then Return Nothing
        Dim Data As New MemoryStream, Chunk(65535) As Byte
        Do While Data.Length < Size AndAlso Client.Client.Poll(5000000, SelectMode.SelectRead)
            Dim Count As Integer = Net.Read(Chunk, 0, CInt(Math.Min(Chunk.Length, Size - Data.Length)))
            If Count <= 0 Then Exit Do
            Data.Write(Chunk, 0, Count)
        Loop
        If Data.Length = Size Then
            SyncLock Gate
                Dim Target As String = Resolve(Fields(0))
                Directory.CreateDirectory(Path.GetDirectoryName(Target))
                File.WriteAllBytes(Target, Data.ToArray())
            End SyncLock
        End If
        Return Encoding.ASCII.GetBytes(Data.Length & vbCrLf)
    End Function

    Private Function Answer(Command As String, Argument As String) As Byte()
        Select Case Command
            Case "VERIFY_LOCK"
                Return Text("F")
            Case "REQUEST_STATUS"
                Dim Saved As List(Of String) = ReadLines(Resolve("ServerSettings.txt"))
                Return Text("STATUS OK" & vbCrLf & "Server:  PrivoLia stand-in project server, port " & Port & vbCrLf &
                            "Data location:  " & If(Saved.Count > 0, Saved(0), Root) & vbCrLf &
                            "Configuration:   " & If(Saved.Count > 1, Saved(1), "MASTER FILE MODE") & vbCrLf)
            Case "SETTINGS_UPDATE"
                ' <location>|N| or <location>|<ip>[/<ip>]|, then the CRC of that text and a salt (Form9.vb).
                Dim Fields() As String = Argument.Split("|"c)
                If Fields.Length >= 3 AndAlso Crc32(Encoding.UTF8.GetBytes(Fields(0) & "|" & Fields(1) & "|" & "PrivoLiaSettingsUpdateAuthorized")) = Fields(2) Then
                    WriteLines(Resolve("ServerSettings.txt"), {Fields(0), If(Fields(1) = "N", "MASTER FILE MODE", "CACHE OF " & Fields(1).Replace("/", " "))})
                End If
                Return Nothing
            Case "RESTART"
                ThreadPool.QueueUserWorkItem(AddressOf Restart)
                Return Nothing
            Case "RECORD_LOGON", "RECORD_LOGOFF"
                Dim Fields() As String = Argument.Split("|"c)
                Dim Marker As String = Resolve("Logon\" & Fields(0) & " on computer " & Fields(1) & " (" & Fields(2) & ").TXT")
                If Command = "RECORD_LOGON" Then WriteLines(Marker, {Now.ToString(CultureInfo.InvariantCulture)}) Else File.Delete(Marker)
                Return Text("OK")
            Case "REQUEST_PROJECTS"
                Dim Folder As String = StatusName(Argument)
                If Folder Is Nothing Then Return {}
                Dim Items As New List(Of ProjectType)
                For Each FileName As String In ProjectFiles(Folder)
                    Try
                        Items.Add(LoadProject(FileName))
                    Catch ex As Exception ' a file half written through the share is left out
                    End Try
                Next
                Items = Items.OrderBy(Function(P) Val(P.Number)).ThenBy(Function(P) P.Number).ToList()
                ' The client waits for a non-empty list, so an empty folder gives one blank project.
                If Items.Count = 0 Then Items.Add(New ProjectType)
                Using Packed As New MemoryStream
                    Using Zip As New DeflateStream(Packed, CompressionMode.Compress, True)
                        NewFormatter().Serialize(Zip, Items.ToArray())
                    End Using
                    Return Packed.ToArray()
                End Using
            Case "REQUEST_RECENT_CHANGES"
                ' Entries "\Folder\P<n>.DAT" changed since the client's last check; a removed one is
                ' fetched by the client, comes back empty and is dropped from that list.
                Dim Since As Date = ParseDate(Argument, Date.MinValue)
                Dim Entries As New List(Of String)
                For Each Folder As String In Statuses
                    Entries.AddRange(From F In ProjectFiles(Folder) Where File.GetLastWriteTime(F) >= Since Select Relative(F))
                Next
                Entries.AddRange(From R In Removed Where R.Key >= Since Select R.Value)
                Return Text("OK/" & String.Concat(Entries.Distinct().Select(Function(E) E & "/")))
            Case "REQUEST_SECUREPR"
                Dim FileName As String = Resolve(Argument)
                If Not File.Exists(FileName) Then Return {}
                Dim Item As ProjectType = LoadProject(FileName)
                Return Serialize(New SecureProjectStructure With {.Project = Item, .ProjectCopy = Item})
            Case "REQUEST_PF"
                Dim FileName As String = Resolve(Argument)
                If Not File.Exists(FileName) Then Return {}
                Using Stream As New FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), Data As New MemoryStream
                    Stream.CopyTo(Data)
                    Return Data.ToArray()
                End Using
            Case "REQUEST_FILESIZE"
                Dim FileName As String = Resolve(Argument)
                Return Text(If(File.Exists(FileName), New FileInfo(FileName).Length, 0).ToString)
            Case "REQUEST_LIST"
                ' Meetings: names without extension joined by "|"; other folders (Logon): one
                ' "\Folder\file" per line, each followed by its separator.
                Dim Folder As String = Resolve(Argument.Split(ChrW(2))(0))
                Dim Names As List(Of String) = If(Directory.Exists(Folder), Directory.GetFiles(Folder).Select(AddressOf Path.GetFileName).OrderBy(Function(N) N).ToList(), New List(Of String))
                If Names.Count = 0 Then Return Text("-BUPKIS")
                If Path.GetFileName(Folder).Equals("Meetings", StringComparison.OrdinalIgnoreCase) Then
                    Return Text(String.Concat(Names.Select(Function(N) Path.GetFileNameWithoutExtension(N) & "|")))
                End If
                Return Text(String.Concat(Names.Select(Function(N) "\" & Path.GetFileName(Folder) & "\" & N & vbCrLf)))
            Case "VERIFY_FILE", "VERIFY_FILE_EXISTS"
                Return Text(If(File.Exists(Resolve(Argument)), "TRUE", "FALSE"))
            Case "VERIFY_FILE_LOCK"
                ' <folder>Chr(2)<user>Chr(2)<computer>Chr(2)<number>: the holder if locked, else lock it.
                Dim Fields() As String = Argument.Split(ChrW(2))
                Dim Lock As String = Resolve(Fields(0) & "\P" & Fields(3) & "-LOCK.LCK")
                If File.Exists(Lock) Then
                    Dim Holder As List(Of String) = ReadLines(Lock)
                    Return Text("TRUE" & ChrW(2) & Holder.ElementAtOrDefault(0) & ChrW(2) & Holder.ElementAtOrDefault(1))
                End If
                WriteLines(Lock, {Fields(1), Fields(2)})
                Return Text("FALSE")
            Case "DELETE_FILE"
                Dim FileName As String = Resolve(Argument)
                If File.Exists(FileName) Then
                    File.Delete(FileName)
                    If IsProjectFile(FileName) AndAlso StatusOf(FileName) <> "" Then Forget(FileName)
                End If
                Return Text("OK")
            Case "CREATE_FOLDER"
                Directory.CreateDirectory(Resolve(Argument))
                Return Text("OK")
            Case "DELETE_DRAFT"
                Dim Draft As String = Resolve("Drafts\" & Argument)
                If Not File.Exists(Draft) Then Return Text("You do not have a saved draft available to delete.")
                File.Delete(Draft)
                Return Text("Your saved draft has been deleted.")
            Case "UPDATE_LOG", "UPDATE_PARAM", "UPDATE_VALIDATION", "UPDATE_SOW", "UPDATE_ASSIGNEES", "UPDATE_PRJDEF",
                 "UPDATE_PROTO_SAMPLE_FEEDBACK", "UPDATE_APPROVAL", "UPDATE_MEETING", "MOVE_PROJECT", "UPDATE_TASK", "UPDATE_TIMELINE"
                Return Text(EditProject(Command, Argument.Split(ChrW(3))))
            Case "MANAGE_CALENDAR"
                Return Text(ManageCalendar(Argument.Split(ChrW(3))))
            Case "REQUEST_TL_TEMPLATE"
                Return Text(Templates(Argument.Split(ChrW(8))))
            Case "REQUEST_NEWS"
                Return Text("+" & String.Join(ChrW(3), ReadLines(Resolve("News.txt"))))
            Case "ADD_NEWS"
                ' id Chr(5) title ...; the same id replaces the item, a trailing Chr(6) deletes it.
                Dim Item As String = Argument.TrimEnd(ChrW(6))
                Dim News As List(Of String) = ReadLines(Resolve("News.txt"))
                Dim At As Integer = News.FindIndex(Function(N) N.Split(ChrW(5))(0) = Item.Split(ChrW(5))(0))
                If Argument.EndsWith(ChrW(6)) Then
                    If At >= 0 Then News.RemoveAt(At)
                ElseIf At >= 0 Then
                    News(At) = Item
                Else
                    News.Add(Item)
                End If
                WriteLines(Resolve("News.txt"), News)
                Return Text("+")
            Case "START_EDIT_PRIORITY"
                ' <family>Chr(2)<user>@<computer>: one editor per priority list.
                Dim Fields() As String = Argument.Split(ChrW(2))
                Dim Holder As String = Nothing
                If PriorityEditors.TryGetValue(Fields(0), Holder) AndAlso Holder <> Fields(1) Then
                    Return Text("FALSE:  The " & Fields(0) & " priority list is being edited by " & Holder.Replace(":", "") & ".")
                End If
                PriorityEditors(Fields(0)) = Fields(1)
                Return Text("TRUE")
            Case "FINISH_EDIT_PRIORITY"
                ' <family>Chr(2)<n1/n2/...>; nothing after Chr(2) cancels.
                Dim Fields() As String = Argument.Split(ChrW(2))
                If Fields.Length > 1 AndAlso Fields(1) <> "" Then WriteLines(Resolve("PriorityList-" & Fields(0) & ".txt"), {Fields(1)})
                PriorityEditors.Remove(Fields(0))
                Return Text("TRUE")
            Case "REQUEST_PROTO_PR"
                ' ProtoOrders.txt: one order line per row, 19 tab-separated fields, field 2 the project.
                Dim Orders = From L In ReadLines(Resolve("ProtoOrders.txt")) Let F = L.Split(ControlChars.Tab) Where F.Length > 1 AndAlso F(1).Trim = Argument.Trim Select F
                Return Text(String.Concat(Orders.Select(Function(F) String.Join(ChrW(2), F.Concat(Enumerable.Repeat("", Math.Max(0, 19 - F.Length))).Take(19)) & ChrW(3))))
            Case "SEND_EMAIL"
                ' subject, body, from, recipients (Chr(3)), type, mail server
                Dim F() As String = Argument.Split(ChrW(2))
                Post("mail", {"From: " & F(2), "To: " & F(3).Replace(ChrW(3), ", "), "Subject: " & F(0), "Type: " & F(4), "Mail server: " & F(5), "", Unescape(F(1))})
                Return Text("OK")
            Case "SEND_TASK"
                ' due, due, subject, message, recipient, "", from, task id, "1", N(ew), U(pdate) or C(lose)
                Dim F() As String = Argument.Split(ChrW(2))
                Post("task", {"From: " & F(6), "To: " & F(4), "Subject: " & F(2), "Due: " & F(0), "Task ID: " & F(7), "Kind: " & If(F(9) = "U", "Update", If(F(9) = "C", "Close", "New")), "", Unescape(F(3))})
                Return Text("OK")
            Case "UPDATE_SETTINGS"
                Return Text(UpdateSettings(Argument))
            Case Else
                Return Text("ERROR: Unknown request " & Command)
        End Select
    End Function

    ' RESTART: listen anew with the in-memory state (edit reservations) cleared.
    Private Sub Restart(state As Object)
        [Stop]()
        SyncLock Gate
            PriorityEditors.Clear()
        End SyncLock
        Try
            Start()
        Catch ex As Exception
            Console.WriteLine("Restart failed: " & ex.Message)
        End Try
    End Sub

    ' UPDATE_SETTINGS <area> ...: edits MasterSettings.dat ("KEY value" lines).
    Private Function UpdateSettings(Argument As String) As String
        Dim Lines As List(Of String) = ReadLines(Resolve("MasterSettings.dat"))
        Dim Area As String = Argument.Split(" "c)(0)
        Dim Rest As String = If(Argument.Length > Area.Length, Argument.Substring(Area.Length + 1), "")
        Dim Adding As Boolean = Rest.StartsWith("ADD ")
        Dim Value As String = Rest.Substring(Rest.IndexOf(" "c) + 1)
        Select Case Area
            Case "USER"
                ' USER ADD <NAME> Chr(2)<TAG NAME>Chr(4)...; USER DELETE <NAME>
                Dim Name As String = Value.Split(ChrW(2))(0).Trim
                Lines.RemoveAll(Function(L) BelongsTo(L, Name))
                If Adding Then
                    Dim Tags() As String = Value.Substring(Value.IndexOf(ChrW(2)) + 1).Split({ChrW(4)}, StringSplitOptions.RemoveEmptyEntries)
                    Lines.AddRange(If(Tags.Length > 0, Tags, {"USER " & Name}))
                End If
            Case "LAPR"
                Dim Pair As String = "LAPR " & Value.Replace(ChrW(5), " ").Replace(ChrW(2), "\")
                Lines.RemoveAll(Function(L) L.Equals(Pair, StringComparison.OrdinalIgnoreCase))
                If Adding Then Lines.Add(Pair)
            Case "EMAIL"
                Dim F() As String = Rest.Split(" "c)
                SetKey(Lines, "MAIL", F(0))
                SetKey(Lines, "DOMN", String.Join(" ", F.Skip(1).Take(F.Length - 2)))
                SetKey(Lines, "LOCK", F.Last())
            Case "MEETING"
                ' D|W|M Chr(5) A<b><b><b> Chr(5) P... Chr(5) H..., each b "-1" or "0"
                Dim F() As String = Rest.Split(ChrW(5))
                SetKey(Lines, "MTGS", F(0) & String.Concat(F.Skip(1).Select(Function(G) " " & G.Replace("-1", "1"))))
            Case Else
                Dim Key As String = Nothing
                Select Case Area
                    Case "OUTSIDE_GROUP" : Key = "OUTG"
                    Case "MEETING_ROOM" : Key = "ROOM"
                    Case "PROJECT_TYPE" : Key = "PRJC"
                    Case "PROGRAM_TYPE" : Key = "PRGT"
                    Case "INITIATIVE" : Key = "INIT"
                    Case "DEVELOPMENT_LOCATION" : Key = "DLOC"
                    Case "SERVER_IP" : Key = "SRVR"
                    Case Else : Return "-Unknown settings area " & Area
                End Select
                Value = Value.Replace(ChrW(5), " ")
                Dim Items As List(Of String) = GetKey(Lines, Key).Split({"\"c}, StringSplitOptions.RemoveEmptyEntries).ToList()
                Items.RemoveAll(Function(I) I.Equals(Value, StringComparison.OrdinalIgnoreCase))
                If Adding Then Items.Add(Value)
                SetKey(Lines, Key, "\" & String.Join("\", Items) & "\")
        End Select
        WriteLines(Resolve("MasterSettings.dat"), Lines)
        Return "+OK"
    End Function

    ' The role lines of one user: "TAG NAME", "LADM NAME|FAMILY", "OTGR NAME|GROUP", "ALAP FAMILY\NAME".
    Private Shared Function BelongsTo(Line As String, Name As String) As Boolean
        If Line.Length < 5 Then Return False
        Dim Tag As String = Line.Substring(0, 4), Value As String = Line.Substring(5)
        If UserTags.Contains(Tag) Then Return Value.Equals(Name, StringComparison.OrdinalIgnoreCase)
        If Tag = "LADM" OrElse Tag = "OTGR" Then Return Value.StartsWith(Name & "|", StringComparison.OrdinalIgnoreCase)
        If Tag = "ALAP" Then Return Value.EndsWith("\" & Name, StringComparison.OrdinalIgnoreCase)
        Return False
    End Function

    Private Shared Function GetKey(Lines As List(Of String), Key As String) As String
        Dim Line As String = Lines.FirstOrDefault(Function(L) L.StartsWith(Key & " "))
        Return If(Line Is Nothing, "", Line.Substring(Key.Length + 1))
    End Function

    Private Shared Sub SetKey(Lines As List(Of String), Key As String, Value As String)
        Dim At As Integer = Lines.FindIndex(Function(L) L.StartsWith(Key & " ") OrElse L = Key)
        If At < 0 Then Lines.Add(Key & " " & Value) Else Lines(At) = Key & " " & Value
    End Sub

    ' MANAGE_CALENDAR <CAL>Chr(3)REQUEST | DELETE Chr(3)<ID> | ADD or EDIT Chr(3)<Base64 of the item>.
    ' Calendar-<CAL>.txt holds one item a line, tab-separated: ID, start, end (yyyy-MM-dd HH:mm:ss), item
    ' type, resource, user ids, no-user-id (True/False), rule, description (Chr(4) for a line break).
    Private Function ManageCalendar(F() As String) As String
        Dim Store As String = Resolve("Calendar-" & F(0).Trim.ToUpper & ".txt")
        Dim Lines As List(Of String) = ReadLines(Store)
        Select Case F(1)
            Case "DELETE", "ADD", "EDIT"
                Dim Item As CalendarItemStructure = Nothing
                If F(1) <> "DELETE" Then Item = NewFormatter().Deserialize(New MemoryStream(Convert.FromBase64String(F(2))))
                Dim Id As String = If(F(1) = "DELETE", F(2), Item.ID)
                If Lines.RemoveAll(Function(L) L.Split(ControlChars.Tab)(0) = Id) = 0 AndAlso F(1) <> "ADD" Then Return "Calendar item " & Id & " was not found."
                If F(1) <> "DELETE" Then
                    Lines.Add(String.Join(vbTab, {Item.ID, Item.StartDate.ToString("yyyy-MM-dd HH:mm:ss"), Item.EndDate.ToString("yyyy-MM-dd HH:mm:ss"), CStr(Item.ItemType),
                        Item.Resource, Item.UserID, CStr(Item.NoUserID), Item.Rule, If(Item.Description, "").Replace(vbCrLf, ChrW(4)).Replace(ControlChars.Lf, ChrW(4))}.Select(Function(C) If(C, "").Replace(vbTab, " "))))
                End If
                WriteLines(Store, Lines)
                Return "OK"
            Case "REQUEST"
                Dim Items = From L In Lines Let C = L.Split(ControlChars.Tab) Where C.Length >= 9
                            Select New CalendarItemStructure With {.ID = C(0), .StartDate = ParseDate(C(1), Nothing), .EndDate = ParseDate(C(2), Nothing),
                                .ItemType = CInt(Val(C(3))), .Resource = C(4), .UserID = C(5), .NoUserID = C(6).Equals("True", StringComparison.OrdinalIgnoreCase),
                                .Rule = C(7), .Description = Unescape(C(8))}
                Return Convert.ToBase64String(Serialize(Items.ToArray()))
            Case Else
                Return "Error: unknown calendar request " & F(1)
        End Select
    End Function

    ' REQUEST_TL_TEMPLATE REQUEST | ADD Chr(8)<name>Chr(8)<name>Chr(5)<rows> | DELETE Chr(8)<NAME>; the answer is
    ' the whole list, each template "name Chr(5) rows" led by Chr(6).
    Private Function Templates(F() As String) As String
        Dim Store As String = Resolve("TimelineTemplates.dat")
        Dim Items As List(Of String) = If(File.Exists(Store), File.ReadAllText(Store), "").Split({ChrW(6)}, StringSplitOptions.RemoveEmptyEntries).ToList()
        If F(0) <> "REQUEST" Then
            If F(0) <> "ADD" AndAlso F(0) <> "DELETE" Then Return "Error: unknown template request " & F(0)
            Items.RemoveAll(Function(I) I.Split(ChrW(5))(0).Trim.Equals(F(1).Trim, StringComparison.OrdinalIgnoreCase))
            If F(0) = "ADD" Then Items.Add(F(2))
            File.WriteAllText(Store, String.Join(ChrW(6), Items))
        End If
        Return String.Concat(Items.Select(Function(I) ChrW(6) & I)) & ChrW(6)
    End Function

    Private Sub Post(Kind As String, Lines As IEnumerable(Of String))
        Posted += 1
        WriteLines(Resolve("Outbox\" & Now.ToString("yyyyMMdd-HHmmss-fff") & "-" & Posted & "-" & Kind & ".txt"), Lines)
    End Sub

    ' Maps a client path (PMPath\..., a relative \Folder\file, or an upper-cased copy) into the data folder,
    ' matching existing names without regard to case.
    Friend Function Resolve(ClientPath As String) As String
        Dim Parts As List(Of String) = ClientPath.Split({"\"c, "/"c}, StringSplitOptions.RemoveEmptyEntries).Where(Function(P) P <> "." AndAlso P <> "..").ToList()
        Dim RootParts() As String = Root.Split({"\"c, "/"c}, StringSplitOptions.RemoveEmptyEntries)
        If Parts.Count >= RootParts.Length AndAlso RootParts.Where(Function(R, I) R.Equals(Parts(I), StringComparison.OrdinalIgnoreCase)).Count() = RootParts.Length Then
            Parts.RemoveRange(0, RootParts.Length)
        Else
            Dim First As Integer = Parts.FindIndex(Function(P) Child(Root, P) IsNot Nothing)
            Parts.RemoveRange(0, If(First < 0, Math.Max(0, Parts.Count - 1), First))
        End If
        Dim Result As String = Root
        For Each Part As String In Parts
            Result = If(Child(Result, Part), Path.Combine(Result, Part))
        Next
        Return Result
    End Function

    Private Shared Function Child(Folder As String, Name As String) As String
        If Not Directory.Exists(Folder) Then Return Nothing
        Return Directory.EnumerateFileSystemEntries(Folder).FirstOrDefault(Function(E) Path.GetFileName(E).Equals(Name, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Shared Function StatusName(Word As String) As String
        Return Statuses.FirstOrDefault(Function(S) S.Equals(Word.Trim, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Shared Function StatusOf(FileName As String) As String
        Return If(StatusName(Path.GetFileName(Path.GetDirectoryName(FileName))), "").ToUpper
    End Function

    Private Shared Function IsProjectFile(FileName As String) As Boolean
        Return Path.GetFileName(FileName).ToUpper Like "P*.DAT"
    End Function

    Private Function ProjectFiles(Folder As String) As IEnumerable(Of String)
        Return Directory.GetFiles(Resolve(Folder)).Where(AddressOf IsProjectFile)
    End Function

    Private Shared Function Relative(FileName As String) As String
        Return "\" & Path.GetFileName(Path.GetDirectoryName(FileName)) & "\" & Path.GetFileName(FileName)
    End Function

    Private Sub Forget(FileName As String)
        Removed.RemoveAll(Function(R) R.Key < Now.AddDays(-1))
        Removed.Add(New KeyValuePair(Of Date, String)(Now, Relative(FileName)))
    End Sub

    Private Shared Function NewFormatter() As BinaryFormatter
        Return New BinaryFormatter With {.Binder = New WireBinder}
    End Function

    Private Shared Function Serialize(Graph As Object) As Byte()
        Using Stream As New MemoryStream
            NewFormatter().Serialize(Stream, Graph)
            Return Stream.ToArray()
        End Using
    End Function

    ' A project as stored, its Status set from the folder that holds it.
    Private Function LoadProject(FileName As String) As ProjectType
        Using Stream As New FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete)
            Dim Item As ProjectType = NewFormatter().Deserialize(Stream)
            If StatusOf(FileName) <> "" Then Item.Status = StatusOf(FileName)
            Return Item
        End Using
    End Function

    Private Sub SaveProject(FileName As String, Item As ProjectType)
        Using Stream As New FileStream(FileName, FileMode.Create, FileAccess.Write, FileShare.Read)
            NewFormatter().Serialize(Stream, Item)
        End Using
    End Sub

    ' Standard CRC-32 printed as the client's GetCRC32 does (upper-case hex, no leading zeros).
    Friend Shared Function Crc32(Data As Byte()) As String
        Dim Crc As UInteger = &HFFFFFFFFUI
        For Each B As Byte In Data
            Crc = Crc Xor B
            For Bit As Integer = 1 To 8
                Crc = If((Crc And 1UI) <> 0, (Crc >> 1) Xor &HEDB88320UI, Crc >> 1)
            Next
        Next
        Return (Not Crc).ToString("X")
    End Function

    ' Client dates are en-US text (Form1 sets that culture), else this machine's or invariant text.
    Private Shared Function ParseDate(Value As String, Fallback As Date) As Date
        Dim Result As Date
        For Each Culture As CultureInfo In {New CultureInfo("en-US"), CultureInfo.CurrentCulture, CultureInfo.InvariantCulture}
            If Date.TryParse(Value, Culture, DateTimeStyles.None, Result) Then Return Result
        Next
        Return Fallback
    End Function

    Private Shared Function Unescape(Value As String) As String
        Return If(Value, "").Replace(ChrW(4), vbCrLf)
    End Function

    Private Shared Function Text(Value As String) As Byte()
        Return Encoding.UTF8.GetBytes(Value)
    End Function

    Private Shared Function ReadLines(FileName As String) As List(Of String)
        If Not File.Exists(FileName) Then Return New List(Of String)
        Return File.ReadAllLines(FileName).Where(Function(L) L <> "").ToList()
    End Function

    Private Shared Sub WriteLines(FileName As String, Lines As IEnumerable(Of String))
        File.WriteAllText(FileName, String.Concat(Lines.Select(Function(L) L & vbCrLf)))
    End Sub
End Class

Module Program
    ' PrivoLiaServer.exe <dataFolder> [port] [adminUser]
    Sub Main(args As String())
        If args.Length < 1 Then
            Console.WriteLine("Usage: PrivoLiaServer.exe <dataFolder> [port] [adminUser]")
            Return
        End If
        Dim Server As New ProjectServer(args(0), If(args.Length > 1, CInt(args(1)), 7778), If(args.Length > 2, args(2), Nothing))
        Server.Start()
        Console.WriteLine("PrivoLia stand-in server listening on 127.0.0.1:" & If(args.Length > 1, args(1), "7778") & ", data folder " & Path.GetFullPath(args(0)))
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Module
