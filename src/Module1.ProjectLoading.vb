Imports System.Data.SqlClient
Imports System.Runtime.Serialization.Formatters.Soap
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Text
Imports System.Media
Imports System.Math
Imports SOT = HavisendObjectType
Imports System.IO.Compression
Imports System.Security.AccessControl
Imports System.Xml.XPath

Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Sockets
Imports System.Threading

Partial Public Module Module1

    'Module Variables For Project Data Retrieval


    Friend Function ConfirmCRC(ByVal VerifyType As String, ByVal CompareCRC As String) As Boolean

        'Initialize Network Reference
        Dim NetStream As NetworkStream = Nothing
        Dim SecureStream As System.Net.Security.SslStream = Nothing                'SSL/TLS Secure Stream

        'Initialize Return To False
        ConfirmCRC = False

        If LoadByIP = False And LoadBySSL = False Then Return Nothing

        'Connect And Send The Request To The Cache Server
        Try
            Dim SendString As String = "", ErrorMessage As String

            'Generate The Project Request String ( Exp: //REQUEST_CRC ACTIVE )
            SendString = "REQUEST_CRC " & UCase$(VerifyType)

            'A second check to see if a retrieval is already in progress
            Dim i As Integer = 0, BytesRead As Integer = 0
            Dim ProjectBytesReceived As Integer = 0
            Dim ProjectReceived() As Byte = New Byte(1) {}
            Dim Finished As Boolean = False
            ProjectReceived(1) = 0

            'Setup The Network IO Control
            Using ReceiveTCPClient As New Sockets.TcpClient

                Dim Connected As Boolean = False

                If LoadBySSL = False Then

                    Do Until Connected = True

                        'Secondary Check To Insure You Have A Valid Cache Server
                        If String.IsNullOrEmpty(CacheServerPrimary) = True Then Return Nothing

                        'Do Until Connection Established ( This Makes Sure The Cache Server Is Up And Running )
                        Application.DoEvents()
                        Try
                            ReceiveTCPClient.Connect(SelectIP, 7778)
                            Connected = True
                        Catch ex As Exception
                            ErrorMessage = ex.Message
                            SelectBestCacheServer()
                        End Try

                    Loop

                    NetStream = ReceiveTCPClient.GetStream()

                Else

                    'Preface SecureToken Then Combine With A DoubleTab
                    SendString = SavedToken & vbTab & SendString

                    Try
                        If RemoteIPFailure = True Then
                            Throw New Exception("In failover mode")
                        End If
                        ReceiveTCPClient.Connect(SavedRemoteIP, 7779)
                        Connected = True
                    Catch exMain As Exception
                        'Automatic Failover Activated, Error With IP Address Connection Or In Failover Mode
                        RemoteIPFailure = True
                        Try
                            ReceiveTCPClient.Connect(SavedRemoteIPFailover, 7779)
                            Connected = True
                        Catch exError As Exception
                            RemoteIPFailure = False
                            Return Nothing
                        End Try
                    End Try

                    'Configure Secure Stream
                    SecureStream = New System.Net.Security.SslStream(ReceiveTCPClient.GetStream, False,
                                                                    AddressOf ValidateServerCertificate, Nothing) With {
                        .ReadTimeout = 5000,
                        .WriteTimeout = 5000
                    }

                    'Try To Authenticate The Secure Stream For This Session
                    Try
                        SecureStream.AuthenticateAsClient("melvito.example",
                                                        Nothing, System.Security.Authentication.SslProtocols.Tls12, False)
                    Catch exAuth As Exception
                        Return Nothing
                    End Try

                End If

                Try

                    'Make Sure The Channel Is Open For Reading And Writing
                    If (LoadBySSL = False AndAlso (NetStream.CanWrite And NetStream.CanRead)) Or (LoadBySSL = True AndAlso (SecureStream.CanWrite And SecureStream.CanRead)) Then

                        'Write The String To The Network Stream
                        Dim SendBuffer As Byte() = Text.Encoding.UTF8.GetBytes(SendString & CrLf)
                        If LoadBySSL = False Then
                            NetStream.Write(SendBuffer, 0I, SendBuffer.Length)
                        Else
                            SecureStream.Write(SendBuffer, 0I, SendBuffer.Length)
                        End If

                        'Now Receive The Network Stream
                        Do Until Finished = True

                            'A-Second-Or-So Finish Up Then Exit Loop
                            i += 1I

                            'Get Incoming Stream
                            Try
                                Dim ByteReceived As Byte() = New Byte(ReceiveTCPClient.ReceiveBufferSize) {}
                                'Get The Bytes From The Tcp Server
                                If LoadBySSL = False Then
                                    BytesRead = NetStream.Read(ByteReceived, 0I, ReceiveTCPClient.ReceiveBufferSize)
                                Else
                                    BytesRead = SecureStream.Read(ByteReceived, 0I, ReceiveTCPClient.ReceiveBufferSize)
                                End If
                                'Copy The Incoming Data Into The Main Receiver Buffer
                                ReDim Preserve ProjectReceived(ProjectBytesReceived + BytesRead)
                                For BCopy As Integer = ProjectBytesReceived To (BytesRead + ProjectBytesReceived)
                                    ProjectReceived(BCopy) = ByteReceived(BCopy - ProjectBytesReceived)
                                Next BCopy
                                ProjectBytesReceived += BytesRead
                                'Exit Loop When Complete
                                If BytesRead = 0I And i > 1I Then
                                    'The server.Close() closes the Reader on the other side of the socket 
                                    Exit Do
                                End If
                            Catch ReadError As Exception
                                Exit Do
                            End Try

                        Loop

                        Try
                            Dim Test As String = System.Text.Encoding.UTF8.GetString(ProjectReceived)

                            If Test.Substring(0, CompareCRC.Length) = CompareCRC Then ConfirmCRC = True
                        Catch CompareError As Exception
                        End Try

                    End If

                Catch ex As Exception
                End Try

            End Using

        Catch ex As Exception
        Finally
            If SecureStream IsNot Nothing Then SecureStream.Dispose()
        End Try

        Return ConfirmCRC

    End Function

    Friend Function GetProjectTCP(ByVal PNO As Integer, ByVal PNA As String, Optional Secure As Boolean = True) As ProjectType

        InRequestFileByTCPLoop = True
        RequestFileNo = PNO
        RequestFileName = PNA
        Return TPR1

    End Function

    Friend Function GetProjectsNew(ByVal P_Type As String) As ProjectType()

        'Initialize Binary Formatter
        Dim T As New BinaryFormatter With {
            .Binder = New BinderUniversal
        }

        'Initialize Collection Of Projects
        Dim Majors As New List(Of ProjectType)

        'Read A Compressed Byte Array To A Stream
        Try

            'Separate Memory Stream Will Hold The Requested Series Of Projects 
            'Complete Memory Stream Object Will Then Be Written To The Caller
            Using SingleProject As MemoryStream = GetItemAsStream(P_Type)

                'Deflate The Collection To The Binary Reader Memory Stream
                Using Reader As DeflateStream = New DeflateStream(SingleProject, CompressionMode.Decompress)

                    'Cast The Incoming Objects As A List Of Project Types
                    Return DirectCast(T.Deserialize(Reader), ProjectType())

                End Using

            End Using

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Friend Function GetItemAsStream(ByVal Item As String) As MemoryStream

        Dim Done As Boolean = False

        'Preface The Request Command With The Project Type
        Dim SendString As String = "REQUEST_PROJECTS " & Item

        'Initialize The Network Stream
        Dim NetStream As NetworkStream = Nothing
        Dim SecureStream As System.Net.Security.SslStream = Nothing

        'Setup The Network IO Control To The ProjectType UPD Port
        Try

            Using ReceiveTCPClient As New TcpClient()

                GetItemAsStream = New MemoryStream

                Dim Connected As Boolean = False

                If LoadBySSL = False Then

                    'Secondary Check To Insure You Have A Valid Cache Server
                    If String.IsNullOrEmpty(CacheServerPrimary) = True Then SelectBestCacheServer()

                    Do Until Connected = True

                        'Secondary Check To Insure You Have A Valid Cache Server
                        If String.IsNullOrEmpty(CacheServerPrimary) = True Then Return Nothing

                        'Do Until Connection Established ( This Makes Sure The Cache Server Is Up And Running )
                        If Application.MessageLoop Then Application.DoEvents()
                        Try
                            ReceiveTCPClient.Connect(Trim(SelectIP), 7778)
                            Connected = True
                        Catch ex As Exception
                            SelectBestCacheServer()
                        End Try

                    Loop

                Else

                    'Preface SecureToken Then Combine With A DoubleTab
                    SendString = SavedToken & vbTab & SendString

                    Try
                        If RemoteIPFailure = True Then
                            Throw New Exception("In failover mode")
                        End If
                        ReceiveTCPClient.Connect(SavedRemoteIP, 7779)
                        Connected = True
                    Catch exMain As Exception
                        'Automatic Failover Activated, Error With IP Address Connection Or In Failover Mode
                        RemoteIPFailure = True
                        Try
                            ReceiveTCPClient.Connect(SavedRemoteIPFailover, 7779)
                            Connected = True
                        Catch exError As Exception
                            RemoteIPFailure = False
                            Return Nothing
                        End Try
                    End Try

                End If

                If LoadBySSL = False Then

                    'Create A Normal Network Stream
                    NetStream = ReceiveTCPClient.GetStream()

                Else

                    SecureStream = New System.Net.Security.SslStream(ReceiveTCPClient.GetStream, False,
                                                                    AddressOf ValidateServerCertificate, Nothing) With {
                        .ReadTimeout = 5000,
                        .WriteTimeout = 5000
                    }

                    'Try To Authenticate The Secure Stream For This Session
                    Try
                        SecureStream.AuthenticateAsClient("melvito.example",
                                                        Nothing, System.Security.Authentication.SslProtocols.Tls12, False)
                    Catch exAuth As Exception
                        Return Nothing
                    End Try

                End If

                DoStep = True

                'A Mechanism Is In Place To Prevent A Race Condition
                'Make Sure The Channel Is Open For Reading And Writing
                If (LoadBySSL = False AndAlso (NetStream.CanWrite And NetStream.CanRead)) Or (LoadBySSL = True AndAlso (SecureStream.CanWrite And SecureStream.CanRead)) Then

                    'Write The String To The Network Stream
                    Dim SendBuffer As Byte() = Text.Encoding.UTF8.GetBytes(SendString & CrLf)
                    If LoadBySSL = False Then
                        NetStream.Write(SendBuffer, 0I, SendBuffer.Length)
                    Else
                        SecureStream.Write(SendBuffer, 0I, SendBuffer.Length)
                    End If

                    If LoadBySSL = False Then
                        'Let MemoryStream IO Subsystem Read Into This Array
                        NetStream.CopyTo(GetItemAsStream)
                    Else
                        'Let MemoryStream IO Subsystem Read Into This Array
                        SecureStream.CopyTo(GetItemAsStream)
                    End If

                End If

                'Localize Reset Of Memory Stream To Begining
                DoStep = True
                GetItemAsStream.Seek(0, SeekOrigin.Begin)

                Return GetItemAsStream

            End Using

        Catch ex As Exception
        Finally
            If SecureStream IsNot Nothing Then SecureStream.Dispose()
        End Try

        'Tell The Caller The Process Wasn't Successful
        Return Nothing

    End Function

    Friend Function GetProjects(ByVal P_Type As String, ByVal UpdateCRC As Boolean, Optional ByVal Silent As Boolean = False) As ProjectType()

        'Errors Flag
        Dim ErrorIndex As Boolean = True
        Dim GetProjectsErrors As Integer = 0

        'Initialize Returned Project Collection
        Dim Majors() As ProjectType = Nothing

        'Initialize The Network Stream
        Dim NetStream As System.Net.Sockets.NetworkStream = Nothing
        Dim ErrorReasonSocket As String
        Dim ClientRequestData As Object()
        Dim ClientStreamError As System.Runtime.Remoting.Messaging.HeaderHandler
        Dim SecureStream As System.Net.Security.SslStream = Nothing

        Try

            While ErrorIndex = True
                ErrorIndex = False
                GetProjectsErrors += 1
                ErrorReasonSocket = ""

                'Initialize Push Reg Item Command String
                Dim SendString As String = "REQUEST_AN " & P_Type
                If Not String.IsNullOrEmpty(IsOutside) Then SendString = SendString & "\" & IsOutside & "\"
                If OutsideGroupList.EndsWith("\\") Then SendString = SendString.Substring(0, SendString.Length - 1)

                'Clear Project Data Object And Header Handler
                ClientRequestData = Nothing
                ClientStreamError = Nothing

                'A second check to see if a retrieval is already in progress
                Dim i As Integer = 0
                Dim BytesRead As Integer = 0
                Dim ProjectBytesReceived As Integer = 0

                Dim ProjectReceived() As Byte = New Byte(1) {}
                ProjectReceived(1) = 0
                DoStep = True

                'Clear Network Stream
                Dim PIssue As Boolean = False

                'Complete Network Stream Connect Code Block
                Using ReceiveTCPClient As New Sockets.TcpClient

                    Dim Connected As Boolean = False

                    If LoadBySSL = True Then

                        'Preface SecureToken Then Combine With A DoubleTab
                        SendString = SavedToken & vbTab & SendString

                        Try
                            If RemoteIPFailure = True Then
                                Throw New Exception("In failover mode")
                            End If
                            ReceiveTCPClient.Connect(SavedRemoteIP, 7779)
                            Connected = True
                        Catch exMain As Exception
                            'Automatic Failover Activated, Error With IP Address Connection Or In Failover Mode
                            RemoteIPFailure = True
                            Try
                                ReceiveTCPClient.Connect(SavedRemoteIPFailover, 7779)
                                Connected = True
                            Catch exError As Exception
                                RemoteIPFailure = False
                                Return Nothing
                            End Try
                        End Try

                    Else

                        'Select Best Cache Server
                        If String.IsNullOrEmpty(CacheServerPrimary) = True Then SelectBestCacheServer()

                        Do Until Connected = True

                            'Secondary Check To Insure You Have A Valid Cache Server
                            If String.IsNullOrEmpty(CacheServerPrimary) = True Then Return Nothing

                            'Do Until Connection Established ( This Makes Sure The Cache Server Is Up And Running )
                            Application.DoEvents()
                            Try
                                ReceiveTCPClient.Connect(Trim(SelectIP), 7778)
                                Connected = True
                            Catch ex As Exception
                                SelectBestCacheServer()
                            End Try

                        Loop

                    End If

                    If LoadBySSL = False Then
                        NetStream = ReceiveTCPClient.GetStream()
                    Else

                        SecureStream = New System.Net.Security.SslStream(ReceiveTCPClient.GetStream, False,
                                                                        AddressOf ValidateServerCertificate, Nothing) With {
                            .ReadTimeout = 5000,
                            .WriteTimeout = 5000
                        }

                        'Try To Authenticate The Secure Stream For This Session
                        Try
                            SecureStream.AuthenticateAsClient("melvito.example",
                                                            Nothing, System.Security.Authentication.SslProtocols.Tls12, False)
                        Catch exAuth As Exception
                            Return Nothing
                        End Try

                    End If

                    DoStep = True
                    'A Mechanism Is In Place To Prevent A Race Condition
                    'Make Sure The Channel Is Open For Reading And Writing

                    ReDim ProjectReceived(1000000)

                    If (LoadBySSL = False AndAlso (NetStream.CanWrite And NetStream.CanRead)) Or (LoadBySSL = True AndAlso (SecureStream.CanWrite And SecureStream.CanRead)) Then

                        'Write The String To The Network Stream
                        Dim SendBuffer As Byte() = Text.Encoding.UTF8.GetBytes(SendString & CrLf)
                        If LoadBySSL = False Then
                            NetStream.Write(SendBuffer, 0I, SendBuffer.Length)
                        Else
                            SecureStream.Write(SendBuffer, 0I, SendBuffer.Length)
                        End If

                        While PIssue = False

                            'A-Second-Or-So Finish Up Then Exit Loop
                            i += 1I

                            'Get Incoming Stream
                            Try

                                Dim ByteReceived As Byte() = New Byte(ReceiveTCPClient.ReceiveBufferSize) {}

                                If ReceiveTCPClient.Connected = False Then
                                    PIssue = True
                                    Throw New ArgumentOutOfRangeException("Socket disconnect error")
                                End If

                                'Get The Bytes From The Tcp Server
                                If LoadBySSL = False Then
                                    BytesRead = NetStream.Read(ByteReceived, 0I, ReceiveTCPClient.ReceiveBufferSize)
                                Else
                                    BytesRead = SecureStream.Read(ByteReceived, 0I, ReceiveTCPClient.ReceiveBufferSize)
                                End If

                                'Copy The Incoming Data Into The Main Receiver Buffer

                                Thread.Sleep(0)
                                Application.DoEvents()

                                If ProjectBytesReceived + BytesRead >= ProjectReceived.Length Then
                                    ReDim Preserve ProjectReceived(ProjectBytesReceived + 1000000)
                                End If

                                For BCopy As Integer = ProjectBytesReceived To (BytesRead + ProjectBytesReceived)
                                    ProjectReceived(BCopy) = ByteReceived(BCopy - ProjectBytesReceived)
                                Next BCopy

                                ProjectBytesReceived += BytesRead
                                DoStep = True 'Reset Timeout Control
                                'Exit Loop When Complete
                                If BytesRead = 0I And i > 1I Then
                                    'The server.Close() closes the Reader on the other side of the socket 
                                    Exit While
                                End If

                            Catch ReadError As Exception

                                ErrorIndex = True
                                If Silent = False Then
                                    Dialog1.Show()
                                    Dialog1.TextBox1.Text = "Please wait while Project Tracker selects a new server for data access.  This may take several seconds..."
                                    Application.DoEvents()
                                    SelectBestCacheServer()
                                    Dialog1.Close()
                                End If

                                Exit While

                            End Try

                        End While

                        ReDim Preserve ProjectReceived(ProjectBytesReceived)

                        'Try To Auto Reveal Serialized Data Object
                        Dim PayLoad As New SOT.SendObjectType

                        Try

                            Dim T As New BinaryFormatter With {
                                .Binder = New BinderUniversal
                            }
                            Try
                                Using DStream As System.IO.Stream = New System.IO.MemoryStream(ProjectReceived)
                                    Using ZStream As New System.IO.Compression.DeflateStream(DStream, System.IO.Compression.CompressionMode.Decompress)
                                        PayLoad = DirectCast(T.Deserialize(ZStream, ClientStreamError), SOT.SendObjectType)
                                    End Using
                                End Using
                            Catch exDeflate As Exception
                                'Data Is Not Compressed, Read It Directly
                                Using PStream As System.IO.Stream = New System.IO.MemoryStream(ProjectReceived)
                                    PayLoad = DirectCast(T.Deserialize(PStream, ClientStreamError), SOT.SendObjectType)
                                End Using
                            End Try

                            DoStep = True

                        Catch ex As Exception

                            'Couldn't Decompress Data, Perhaps Error Message
                            Try

                                'Maybe It's An Error Message
                                Dim EncodingUTF8 As New System.Text.UTF8Encoding
                                Dim ReplyText As String = EncodingUTF8.GetString(ProjectReceived)

                                'Not A Server Error Message, Record It And Retry
                                If ReplyText.StartsWith("-BUPKIS") = False Then
                                    Throw
                                End If

                            Catch Ex2 As Exception
                                ErrorReasonSocket = ErrorReasonSocket & ex.Message & CrLf
                                ErrorIndex = True
                            End Try

                        End Try

                        ClientRequestData = PayLoad.Data

                        If ClientRequestData IsNot Nothing Then
                            Majors = CBinPt(ClientRequestData)
                        End If

                        If Majors IsNot Nothing Then

                            Try
                                If UpdateCRC = True Then
                                    'Get New CRC
                                    Using BinaryStream As New MemoryStream
                                        'Serialize The Consolidated Array To The Memory Stream
                                        Dim Writer As New BinaryFormatter
                                        Writer.Serialize(BinaryStream, Majors)
                                        BinaryStream.Seek(0, SeekOrigin.Begin)
                                        Dim CRC As String = GetCRC32(BinaryStream)
                                        Select Case UCase$(Trim$(P_Type))
                                            Case "ACTIVE"
                                                ActiveCRC = CRC
                                            Case "PENDING"
                                                PendingCRC = CRC
                                            Case "REJECTED"
                                                RejectedCRC = CRC
                                            Case "COMPLETED"
                                                CompletedCRC = CRC
                                            Case "HOLD"
                                                HoldCRC = CRC
                                        End Select
                                    End Using
                                End If
                            Catch exCRC As Exception
                            End Try

                        End If

                    Else

                        If (LoadBySSL = False AndAlso NetStream.CanRead = False) OrElse (LoadBySSL = True AndAlso SecureStream.CanRead = False) Then
                            Console.WriteLine("cannot not write data to this stream")
                        Else

                            If (LoadBySSL = False AndAlso NetStream.CanWrite = False) OrElse (LoadBySSL = True AndAlso SecureStream.CanWrite = False) Then
                                Console.WriteLine("cannot read data from this stream")
                            End If

                        End If

                    End If

                    DoStep = True

                    Dim NetCheck As Boolean = False


                    If GetProjectsErrors > 5 Then Return Nothing

                    If GetProjectsErrors > 1 Then
                        NetworkIssues = True
                    Else
                        NetworkIssues = False
                    End If

                End Using

            End While

        Catch exLoop As Exception
        Finally
            If SecureStream IsNot Nothing Then SecureStream.Dispose()
        End Try

        Return Majors

    End Function

    Friend Function CBinPt(ByVal ProjectBin As Object()) As ProjectType()

        Dim P As ProjectType() = Nothing
        Dim Headers As System.Runtime.Remoting.Messaging.HeaderHandler = Nothing

        Dim Reader As New BinaryFormatter With {
                .Binder = New BinderUniversal
            }

        If Not ProjectBin Is Nothing Then

            ReDim P(ProjectBin.Length - 1)

            For B As Integer = 0 To ProjectBin.Length - 1

                'Skip Null Objects
                If ProjectBin(B) Is Nothing Then Continue For

                Try
                    Dim ByteArrayMemory As Byte() = DirectCast(ProjectBin(B), Byte())
                    Using ByteArrayStream As System.IO.Stream = New System.IO.MemoryStream(ByteArrayMemory)
                        Dim MyItem As ProjectType = DirectCast(Reader.Deserialize(ByteArrayStream, Headers), ProjectType)
                        P(B) = MyItem
                    End Using
                Catch ex As Exception
                    P = Nothing
                End Try

                'Show The Watchdog The Process Is Active
                DoStep = True

            Next B

        End If

        Return P

    End Function

    Friend Function InvalidateProject(ByVal PrjNo As String, ByVal Status As String) As Boolean

        'Initialize Project Found And Sub Scope Variables
        Dim PFound As Boolean = False
        Dim Scope As String = Status.ToUpper

        Select Case Scope

            Case "ACTIVE"

                'Proceed To Invalidate Active Project
                If AProject.Length > 0 Then

                    'Search Active Project List For A Match( 152317-A1)
                    For i = 0 To AProject.Length - 1
                        If String.IsNullOrEmpty(AProject(i).Number) = False AndAlso AProject(i).Number = PrjNo Then
                            AProject(i).Title = AProject(i).Title & Chr(2)
                            PFound = True
                            Exit For
                        End If
                    Next i

                End If

            Case "PENDING"

                'Proceed To Invalidate Pending Project
                If PProject.Length > 0 Then

                    'Search Pending Project List For A Match( 152317-A1)
                    For i = 0 To PProject.Length - 1
                        If String.IsNullOrEmpty(PProject(i).Number) = False AndAlso PProject(i).Number = PrjNo Then
                            PProject(i).Title = PProject(i).Title & Chr(2)
                            PFound = True
                            Exit For
                        End If
                    Next i

                End If

            Case "REJECTED"

                'Proceed To Invalidate Rejected Project
                If RProject.Length > 0 Then

                    'Search Rejected Project List For A Match( 152317-A1)
                    For i = 0 To RProject.Length - 1
                        If String.IsNullOrEmpty(RProject(i).Number) = False AndAlso RProject(i).Number = PrjNo Then
                            RProject(i).Title = RProject(i).Title & Chr(2)
                            PFound = True
                            Exit For
                        End If
                    Next i

                End If

            Case "COMPLETED"

                'Proceed To Invalidate Completed Project
                If FProject.Length > 0 Then

                    'Search Completed Project List For A Match( 152317-A1)
                    For i = 0 To FProject.Length - 1
                        If String.IsNullOrEmpty(FProject(i).Number) = False AndAlso FProject(i).Number = PrjNo Then
                            FProject(i).Title = FProject(i).Title & Chr(2)
                            PFound = True
                            Exit For
                        End If
                    Next i

                End If

            Case "HOLD"

                'Proceed To Invalidate Hold Project
                If HProject.Length > 0 Then

                    'Search Hold Project List For A Match( 152317-A1)
                    For i = 0 To HProject.Length - 1
                        If String.IsNullOrEmpty(HProject(i).Number) = False AndAlso HProject(i).Number = PrjNo Then
                            HProject(i).Title = HProject(i).Title & Chr(2)
                            PFound = True
                            Exit For
                        End If
                    Next i

                End If

        End Select

        'Remove New Data Valid Indicator
        If PFound = True Then
            Project(PCurrent).Title = Project(PCurrent).Title & Chr(2)
            Return PFound
        Else
            Return False
        End If

    End Function

End Module
