' Uploads a file to a remote server over a TLS 1.2 stream, requests authentication over TLS, asks
' a peer for its lock state over plain TCP on port 8888, and runs the listener that answers on
' that port. The TLS calls share the RemoteIPFailure flag, which decides whether SavedRemoteIP or
' SavedRemoteIPFailover on port 7779 is tried first. The admin lockout and message readers first
' copy a text file into PTTempDir, by SSL, by IP or by plain file copy depending on LoadBySSL and
' LoadByIP. They then parse that copy into shared module state. SelectBestCacheServer ranks
' reachable cache servers by ping into CacheServerPrimary, and SelectIP takes the first entry from
' that list as ActiveServer, so it depends on the ranking having run.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Deployment.Application
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Globalization
Imports System.Net.Mail
Imports System.Net.Security
Imports System.Security.Authentication
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.Win32
Imports System.Security.Permissions
Imports System.Media
Imports GanttChart
Imports System.Security
Imports System.Net.NetworkInformation

Partial Public Module Module1
#Region "Global Variables"



    REM SSL Enabled - Rev169

#End Region

    ''' <summary>
    ''' Uploads InputFile under the name OutputFile over one TLS connection in three steps: a header
    ''' line with the token, target name and size; a wait for a reply beginning "OK"; then the raw
    ''' file bytes, followed by a reply line that must echo the byte count. Returns True only when
    ''' that echoed count equals the local size. A connection failure, a non-OK reply or any
    ''' exception gives False. Silent suppresses the Dialog4 progress window.
    ''' </summary>
    Function SendFileByIPSSL(ByVal InputFile As String, ByVal OutputFile As String, Optional ByVal Silent As Boolean = False) As Boolean
        Dim FileSize As Long
        Dim Res As Boolean = False
        Dim FormC As Windows.Forms.Form = Nothing
        Dim Ended As Boolean
        Dim FileLen As Long
        Dim RecvData(1) As Byte
        Dim Msg As Byte()
        Dim NumberBytesRead As Long
        Dim TotalBytesRead As Long = 0
        Dim LoopCountC As Long = 0

        Dim BytesRead As Integer
        Dim TotalBytesToRead As Long = 0
        Dim tData As Byte()
        Dim stream As SslStream = Nothing
        Dim TotalMessage As String

        RecvData(1) = CByte(0)
        Try
            ' A missing or unreadable input leaves FileSize at -1. The header is still sent with
            ' that size, but the upload block below needs FileSize > 0, so the call then returns
            ' False without sending any data.
            If System.IO.File.Exists(InputFile) Then
                Try
                    Dim file As New System.IO.FileInfo(InputFile)
                    FileSize = file.Length
                Catch ex As Exception
                    FileSize = -1
                End Try
            Else
                FileSize = -1
            End If
            Ended = False

            Using client As New Sockets.TcpClient
                ' Once RemoteIPFailure is set, later calls skip the primary address and go
                ' straight to the failover one. If the failover also refuses, the flag is cleared
                ' so the next call retries the primary, and this call returns False.
                Try
                    If RemoteIPFailure = True Then Throw New Exception("In failover mode")
                    client.Connect(SavedRemoteIP, 7779)
                Catch ex As Exception
                    RemoteIPFailure = True
                    Try
                        client.Connect(SavedRemoteIPFailover, 7779)
                    Catch eX2 As Exception
                        RemoteIPFailure = False
                        Return False
                    End Try
                End Try

                ' Both timeouts are 10 seconds. A Read that times out throws, and the receive
                ' loops below treat that as the end of the reply.
                stream = New SslStream(client.GetStream, False, AddressOf ValidateServerCertificate, Nothing) With {.ReadTimeout = 10000, .WriteTimeout = 10000}

                ' A failed handshake only shows a message box. The unauthenticated SslStream then
                ' reports CanRead and CanWrite as False, so control falls to the diagnostic branch
                ' at the end and the result stays False.
                Try
                    stream.AuthenticateAsClient("melvito.com", Nothing, SslProtocols.Tls12, False)
                Catch ex As Exception
                    MsgBox("Error -08781:  Unable to negotiate SSL stream." & CrLf & ex.Message)
                End Try

                Try
                    client.ReceiveBufferSize = 8192
                    client.SendBufferSize = 8192
                    client.ReceiveTimeout = 30000
                Catch ex As Exception

                End Try


                If stream.CanWrite = True And stream.CanRead = True Then

                    '''''''''''''''''''''GET PUT FILE BUT DONT SEND FILE''''''''''''''''''''
                    Msg = System.Text.Encoding.UTF8.GetBytes((SavedToken & vbTab & "SUBMIT_ATTACHMENT " & OutputFile & Chr(2) & FileSize & CrLf))

                    ' The header is the token, a tab, SUBMIT_ATTACHMENT with the target name, a
                    ' Chr(2) separator, the size and CrLf. The file bytes are held back until the
                    ' server answers this header.
                    stream.Write(Msg, 0, Msg.Length)

                    ' DoEvents lets the progress window paint before the blocking reads start.
                    If Silent = False Then
                        Dialog4.Show()
                        Application.DoEvents()
                    End If

                    Dim ChunkSize As Integer = 8192
                    TotalBytesToRead = FileSize
                    Dim DecodeTemp As String = ""

                    If FileSize > 0 Then
                        RecvData = New Byte() {0}
                        Do Until Ended = True
                            LoopCountC = LoopCountC + 1

                            System.Windows.Forms.Application.DoEvents()
                            System.Threading.Thread.Sleep(1)

                            ' The buffer has ReceiveBufferSize + 1 elements while Read fills at
                            ' most ReceiveBufferSize, so the element just past the received bytes
                            ' is always zero. The copy loop below includes that index, so RecvData
                            ' always ends in one zero byte, which the Substring on DecodeTemp
                            ' strips before the CrLf search.
                            Dim RecvData2(client.ReceiveBufferSize) As Byte

                            Try
                                NumberBytesRead = stream.Read(RecvData2, 0, client.ReceiveBufferSize)
                            Catch ex As Exception
                                Exit Do
                            End Try
                            If NumberBytesRead = 0 Then Exit Do

                            ' ReDim Preserve grows RecvData to hold the old bytes, the new ones
                            ' and the trailing zero. The copy starts at TotalBytesRead,
                            ' overwriting the previous trailing zero. Example: a 4-byte reply "OK"
                            ' CrLf arriving in one read gives a 5-byte array, which decodes to 5
                            ' characters, and DecodeTemp keeps the 4 reply characters.
                            ReDim Preserve RecvData(TotalBytesRead + NumberBytesRead)
                            For i As Integer = TotalBytesRead To (NumberBytesRead + TotalBytesRead)
                                RecvData(i) = RecvData2(i - TotalBytesRead)
                            Next
                            TotalBytesRead += NumberBytesRead

                            TotalMessage = System.Text.Encoding.UTF8.GetString(RecvData)
                            DecodeTemp = TotalMessage.Substring(0, (TotalMessage.Length - 1))

                            ' The first reply counts as complete once it contains CrLf. A closed
                            ' connection or a read error ends the wait with whatever has arrived
                            ' so far.
                            If InStr(DecodeTemp, CrLf, CompareMethod.Binary) > 0 Then
                                Exit Do
                            End If
                        Loop

                        Try

                            ' Only the first two characters decide the branch. A reply shorter
                            ' than two characters makes Substring throw, and the surrounding Catch
                            ' absorbs that with Res still False.
                            Select Case DecodeTemp.Substring(0, 2)
                                Case "OK"
                                    '''''''''''''''''''''SEND FILE !!!!''''''''''''''''''''

                                    If Silent = False Then
                                        Dialog4.Show()
                                        Dialog4.Label1.Text = "Please wait while sending file..."
                                    End If

                                    Application.DoEvents()

                                    ' FileShare.ReadWrite lets the file be sent while other
                                    ' processes still have it open for writing.
                                    Using file As New System.IO.FileStream(InputFile, IO.FileMode.Open, IO.FileAccess.Read, FileShare.ReadWrite)

                                        '170131.01
                                        '160113.01
                                        Try
                                            file.Unlock(0, 100)
                                        Catch ex As Exception
                                        End Try


                                        '170131.01
                                        '160113.01
                                        Try
                                            ' CInt throws for files beyond the Integer range. The
                                            ' empty Catch then leaves TotalBytesToRead at the
                                            ' FileSize taken earlier.
                                            FileLen = CInt(file.Length)
                                            TotalBytesToRead = FileLen
                                        Catch ex As Exception
                                        End Try
                                        Dim TotalRead As Long = 0
                                        Dim perc As Integer
                                        ' Files smaller than one chunk are sent in pieces one byte
                                        ' shorter than the file, and the floor of 1 covers a
                                        ' 1-byte file. Example: a 100-byte file gives ChunkSize
                                        ' 99, so two reads send 99 bytes and then 1; a 1-byte file
                                        ' gives 0, which is raised to 1.
                                        If ChunkSize > TotalBytesToRead Then
                                            ChunkSize = TotalBytesToRead - 1
                                        End If

                                        If ChunkSize < 1 Then
                                            ChunkSize = 1
                                        End If

                                        '160113.01
                                        Try
                                            ' The loop ends when the expected count is reached or
                                            ' the file returns no more bytes. A write failure
                                            ' jumps to the empty Catch, and the final byte-count
                                            ' check then decides the result.
                                            Do While TotalBytesToRead > 0
                                                '160122.01
                                                ReDim tData(ChunkSize - 1)

                                                BytesRead = file.Read(tData, 0, ChunkSize)

                                                If BytesRead = 0 Then Exit Do ' Nothing read, we're done
                                                If BytesRead > 0 Then stream.Write(tData, 0, BytesRead)
                                                TotalRead += BytesRead
                                                TotalBytesToRead -= BytesRead
                                                If Not Silent Then
                                                    ' Progress is refreshed only when the remaining
                                                    ' count is a multiple of 5. Example: a 10000-byte
                                                    ' file leaves 1808 bytes after the first 8192-byte
                                                    ' chunk (no refresh) and 0 after the second, which
                                                    ' shows "10 KB   (100%)".
                                                    If TotalBytesToRead Mod 5 = 0 Then
                                                        perc = CCInt(((TotalRead * 100) / FileSize).ToString())
                                                        If FileSize > 1 Then
                                                            Dialog4.Label2.Text = (TotalRead / 1024).ToString("N0", New CultureInfo("en-US")) & " KB" & "   (" & perc & "%)"
                                                        Else
                                                            Dialog4.Label2.Text = (TotalBytesRead / 1024).ToString("N0", New CultureInfo("en-US")) & " KB"
                                                        End If
                                                        Application.DoEvents()
                                                    End If
                                                End If
                                                Application.DoEvents()
                                                System.Threading.Thread.Sleep(10)
                                            Loop
                                        Catch ex As Exception

                                        End Try
                                        ' Pumps the message queue so the progress window repaints
                                        ' before the wait for the server's confirmation.
                                        For LoopA = 1 To 100
                                            Windows.Forms.Application.DoEvents()

                                        Next

                                        Try
                                            file.Flush()
                                        Catch ex As Exception
                                        End Try

                                    End Using
                                    Try

                                    Catch ex As Exception
                                    End Try

                                    '''''''''''''''''''''VERIFY SUCCESSFUL TRANSMISSION''''''''''''''''''''
                                    Ended = False
                                    TotalBytesRead = 0
                                    ' Reset so the confirmation is assembled from scratch with the
                                    ' same trailing-zero scheme as the first reply.
                                    RecvData = New Byte() {0}   ' Allocate all the space we need in advance

                                    Application.DoEvents()
                                    Try
                                        stream.Flush()
                                    Catch ex As Exception
                                    End Try

                                    TotalMessage = ""

                                    Do Until Ended = True
                                        LoopCountC = LoopCountC + 1

                                        System.Windows.Forms.Application.DoEvents()
                                        System.Threading.Thread.Sleep(1)

                                        REM Get received data
                                        Dim RecvData2(client.ReceiveBufferSize) As Byte
                                        Try
                                            ' A read failure sets Ended, so the loop stops after
                                            ' this pass.
                                            NumberBytesRead = stream.Read(RecvData2, 0, client.ReceiveBufferSize)
                                        Catch ex As Exception
                                            Ended = True
                                        End Try
                                        If NumberBytesRead = 0 Then Exit Do
                                        ReDim Preserve RecvData(TotalBytesRead + NumberBytesRead)
                                        For i As Integer = TotalBytesRead To (NumberBytesRead + TotalBytesRead)
                                            RecvData(i) = RecvData2(i - TotalBytesRead)
                                        Next
                                        TotalBytesRead += NumberBytesRead

                                        Dim TempMessage As String = System.Text.Encoding.UTF8.GetString(RecvData)
                                        TotalMessage = TempMessage.Substring(0, (TempMessage.Length - 1))

                                        REM Iterate through segments of main message
                                        If InStr(TotalMessage, CrLf, CompareMethod.Binary) > 0 Then
                                            Exit Do
                                        End If
                                    Loop

                                    ' The confirmation is the text before the first CrLf. Without
                                    ' a CrLf it becomes "0", which fails the non-zero test below.
                                    If TotalMessage.Contains(CrLf) = True Then
                                        DecodeTemp = TotalMessage.Substring(0, (InStr(TotalMessage, CrLf, CompareMethod.Binary) - 1))
                                    Else
                                        DecodeTemp = "0"
                                    End If

                                    ' Success needs a non-zero number, written exactly as CCLng
                                    ' renders it, that equals FileSize. Example: FileSize 10000
                                    ' with reply "10000" CrLf gives True, while "9999" gives
                                    ' False. Non-numeric text leaves Res False.
                                    If DecodeTemp = CCLng(DecodeTemp).ToString And CCLng(DecodeTemp) <> 0 Then
                                        If CCLng(DecodeTemp) = FileSize Then
                                            DecodeTemp = "OK"
                                            Res = True
                                        Else
                                            DecodeTemp = "Error transferring file - it may have been corrupted during transmission."
                                            Res = False
                                        End If
                                    End If
                                    Try

                                    Catch ex As Exception

                                    End Try

                                ' Any reply not starting with "OK" is shown to the user as its
                                ' first two characters.
                                Case Else
                                    Res = False
                                    MsgBox(DecodeTemp.Substring(0, 2))
                            End Select


                        Catch ex As Exception
                            Try

                            Catch ex2 As Exception
                            End Try

                        End Try

                        If Silent = False Then
                            Dialog4.Label2.Text = "Done!"
                            Application.DoEvents()
                        End If

                    End If


                Else
                    If stream.CanRead = False Then
                        Console.WriteLine("cannot not write data to this stream")
                    Else
                        If stream.CanWrite = False Then
                            Console.WriteLine("cannot read data from this stream")
                        End If
                    End If
                End If
            End Using

        Catch ex As Exception
            Res = False
        Finally
            ' The SslStream is disposed here even after an exception; the TcpClient is disposed by
            ' its Using block.
            stream?.Dispose()
        End Try
        ' Dialog4 is closed after every non-silent call, including calls that failed before it was
        ' shown, and any exception from Close is ignored.
        If Silent = False Then
            Try
                Dialog4.Close()
            Catch ex As Exception
            End Try
        End If

        Return Res

    End Function

    ''' <summary>
    ''' Sends REQUEST_AUTHENTICATE with AuthCode over TLS and returns the server's whole reply as
    ''' text, read until the server stops sending. Returns Nothing when neither server address
    ''' accepts the connection, and "" when the stream cannot both read and write, as after a failed
    ''' handshake. Read errors, including the 5-second timeout, are not caught here and reach the
    ''' caller.
    ''' </summary>
    Function AuthenticateBySSL(ByVal AuthCode As String) As String
        Dim msg As Byte()
        Dim bytes As Integer
        Dim data As Byte()
        Dim LoopCount As Integer = 0
        Dim TotalBytesRead As Integer = 0
        Dim TotalLength As Integer

        TotalBytesRead = 0
        TotalLength = 0


        data = New Byte(1) {}
        data(1) = CByte(0)
        Dim FinishedMessage As String = ""

        Dim Ended As Boolean = False

        Using client As New System.Net.Sockets.TcpClient
            Try
                ' Same RemoteIPFailure failover rule as SendFileByIPSSL.
                If RemoteIPFailure = True Then Throw New Exception("In failover mode")
                client.Connect(SavedRemoteIP, 7779)
            Catch ex As Exception
                RemoteIPFailure = True
                Try
                    client.Connect(SavedRemoteIPFailover, 7779)
                Catch eX2 As Exception
                    RemoteIPFailure = False
                    Return Nothing
                End Try
            End Try

            Using stream = New SslStream(client.GetStream, False, AddressOf ValidateServerCertificate, Nothing)
                stream.ReadTimeout = 5000
                stream.WriteTimeout = 5000
                Try
                    stream.AuthenticateAsClient("melvito.com", Nothing, SslProtocols.Tls12, False)
                Catch ex As Exception
                    MsgBox("Error -08081:  Unable to negotiate SSL stream." & CrLf & ex.Message)
                End Try

                If stream.CanWrite = True And stream.CanRead = True Then

                    msg = System.Text.Encoding.UTF8.GetBytes(("REQUEST_AUTHENTICATE " & AuthCode & CrLf))

                    stream.Write(msg, 0, msg.Length)

                    REM Receive message
                    While Ended = False

                        LoopCount = LoopCount + 1
                        ' The buffer is one element longer than any read, and the copy loop
                        ' includes the index just past the received bytes. So data always ends in
                        ' a zero byte, and the returned string ends with one NUL character after
                        ' the reply text.
                        Dim RecvData2(client.ReceiveBufferSize) As Byte

                        bytes = stream.Read(RecvData2, 0, client.ReceiveBufferSize)

                        ReDim Preserve data(TotalBytesRead + bytes)
                        For i As Integer = TotalBytesRead To (bytes + TotalBytesRead)
                            data(i) = RecvData2(i - TotalBytesRead)
                        Next
                        TotalBytesRead += bytes

                        ' The loop ends only on a zero-byte read after the first pass, that is,
                        ' when the server closes its side. A reply that arrives without a close
                        ' waits until ReadTimeout throws.
                        If bytes = 0 And LoopCount > 1 Then

                            Exit While
                        End If
                    End While

                    FinishedMessage = System.Text.Encoding.UTF8.GetString(data)

                    Return FinishedMessage
                Else
                    If stream.CanRead = False Then
                        Console.WriteLine("cannot not write data to this stream")
                    Else
                        If stream.CanWrite = False Then
                            Console.WriteLine("cannot read data from this stream")
                        End If
                    End If
                End If
            End Using
        End Using


        Return ""

    End Function

    ''' <summary>
    ''' Asks the peer at InIP, on the port MainServer listens on, for its lock state with
    ''' VERIFY_LOCK, and returns all text received until the peer closes. "E" is returned for any
    ''' connection, stream or read failure.
    ''' </summary>
    Function VerifyProjectLock(ByVal InIP As String) As String
        Dim ReadOutPut As String = "E"
        Dim msgData(1) As Byte
        Dim bytes As Integer
        Dim LoopCount As Integer = 0
        Dim TotalBytesRead As Integer = 0

        msgData(1) = CByte(0)
        Try
            Dim GotFile As Boolean = False

            Using client As New System.Net.Sockets.TcpClient
                client.Connect(InIP, 8888)
                Dim stream As NetworkStream = client.GetStream()

                If stream.CanWrite = True And stream.CanRead = True Then
                    REM Send message

                    Dim Msg As Byte() = System.Text.Encoding.UTF8.GetBytes(("VERIFY_LOCK" & CrLf))

                    stream.Write(Msg, 0, Msg.Length)


                    REM Get message
                    While GotFile = False

                        LoopCount = LoopCount + 1

                        System.Threading.Thread.Sleep(1)
                        Dim data2 As Byte() = New Byte(client.ReceiveBufferSize) {}
                        bytes = stream.Read(data2, 0, client.ReceiveBufferSize)
                        ' Each pass decodes the whole buffer rather than only the bytes read, so
                        ' the returned text carries zero characters after every chunk. ReadOutPut
                        ' starts as "E" so that the Substring below has a first character to
                        ' remove.
                        ReadOutPut = ReadOutPut & System.Text.Encoding.UTF8.GetString(data2)

                        ReDim Preserve msgData(TotalBytesRead + bytes)
                        For i As Integer = TotalBytesRead To (bytes + TotalBytesRead)
                            msgData(i) = data2(i - TotalBytesRead)
                        Next
                        TotalBytesRead += bytes

                        REM Iterate through segments of main message
                        If bytes = 0 Then Exit While
                    End While

                    ' Drops the leading "E" placeholder so a successful reply is returned without
                    ' it.
                    ReadOutPut = ReadOutPut.Substring(1, (ReadOutPut.Length - 1))
                Else
                    If stream.CanRead = False Then
                        Console.WriteLine("cannot not write data to this stream")
                    Else
                        If stream.CanWrite = False Then
                            Console.WriteLine("cannot read data from this stream")
                        End If
                    End If
                    Return "E"
                End If
            End Using


            Return ReadOutPut

        Catch ex As Exception
            Return "E"
        End Try
    End Function

    ''' <summary>
    ''' Runs MainServer on a background thread, so the listener never keeps the process alive at
    ''' exit.
    ''' </summary>
    Friend Sub StartMainServer()
        Dim SendThread As New Thread(New ThreadStart(AddressOf MainServer))
        SendThread.IsBackground = True
        SendThread.Start()

    End Sub
    Friend Sub MainServer()
        ' Builds whose product name contains "DEV", in any case, never open the listener.
        If Windows.Forms.Application.ProductName.ToUpper.Contains("DEV") = True Then Exit Sub

        ' From here on, each failing statement is skipped and execution continues with the next
        ' one, so a bind or accept error is not raised.
        On Error Resume Next
        Dim server As New TcpListener(IPAddress.Parse(MyIP), 8888)
        Dim client As TcpClient = Nothing
        server.Start()
        Dim CountM As Integer = 0

        While True
            System.Threading.Thread.Sleep(1)
            CountM = CountM + 1

            ' AcceptTcpClient blocks until a client connects. Each connection goes to a new
            ' HandleClinet, with the running count as its identifier string. KillThread is checked
            ' only after a connection is accepted, so setting it takes effect once the next client
            ' arrives.
            client = server.AcceptTcpClient()
            Dim XHandleClient As New HandleClinet
            XHandleClient.startClient(client, Convert.ToString(CountM))
            If KillThread = True Then Exit While
        End While
        ' Only the last accepted client is closed here.
        client.Close()
        server.Stop()
    End Sub

    ''' <summary>
    ''' Refreshes the lockout window from AdminLockout.txt, setting GlobalLockout, LMessage,
    ''' LockoutStart and LockoutEnd. The file holds a first line that is skipped, then the start
    ''' time and the end time. Returns the notice only while the lockout is still ahead. During an
    ''' active lockout the notice is in LMessage and the return value is "".
    ''' </summary>
    Friend Function GetAdminLockout() As String
        Dim Temp As String
        Dim TempInt As Integer
        Dim TempDate As Date

        '170809.01
        If LoadBySSL = True Then
            ' Over SSL the fetch result is not checked, and any existing copy in PTTempDir is read
            ' regardless. Over IP, a failed fetch falls back to copying the file directly from
            ' PMPath.
            GetFileByIPSSL(PMPath & "\AdminLockout.txt", PTTempDir & "\AdminLockout.txt", True)
        ElseIf LoadByIP = True Then
            If Not GetFileByIP(PMPath & "\AdminLockout.txt", PTTempDir & "\AdminLockout.txt", True) = True Then
                Try
                    If System.IO.File.Exists(PMPath & "\AdminLockout.txt") Then
                        System.IO.File.Copy(PMPath & "\AdminLockout.txt", PTTempDir & "\AdminLockout.txt", True)
                    End If
                Catch ex As Exception

                End Try
            End If
        Else
            Try
                If System.IO.File.Exists(PMPath & "\AdminLockout.txt") Then
                    System.IO.File.Copy(PMPath & "\AdminLockout.txt", PTTempDir & "\AdminLockout.txt", True)
                End If
            Catch ex As Exception
                Try

                Catch ex2 As Exception

                End Try
            End Try

        End If

        If System.IO.File.Exists(PTTempDir & "\AdminLockout.txt") Then
            Try
                Using Read As New StreamReader(PTTempDir & "\AdminLockout.txt")
                    Temp = Read.ReadLine()
                    LockoutStart = Read.ReadLine()
                    LockoutEnd = Read.ReadLine()
                End Using

            Catch ex As Exception
                MsgBox("Error -99890:  Error reading lockout file." & CrLf & ex.Message)
            End Try


            Try
                TempDate = CCDate(LockoutStart)
                ' DateDiff in seconds from TempDate to NewNow is positive once NewNow is later.
                ' Example: start 09:00, end 10:00 and now 09:30 give +1800 and then -1800, so the
                ' lockout is in effect. At 10:30 both values are positive and the lockout is
                ' cleared.
                TempInt = DateDiff(DateInterval.Second, TempDate, NewNow)
                If TempInt > 0 Then
                    TempDate = CCDate(LockoutEnd)
                    TempInt = DateDiff(DateInterval.Second, TempDate, NewNow)
                    If TempInt > 0 Then
                        GlobalLockout = False
                        '20140106 (Revision 104)
                        Try
                            ' The shared file under PMPath is deleted only when not loading by
                            ' SSL.
                            If LoadBySSL = False Then System.IO.File.Delete(PMPath & "\AdminLockout.txt")
                        Catch ex As Exception

                        End Try

                        'REV104
                        LMessage = ""
                        LockoutStart = ""
                        LockoutEnd = ""

                        Return ""
                    Else
                        GlobalLockout = True
                        LMessage = "NOTICE:  Project Tracker Lockout is in effect!" & CrLf & "Please Exit Project Tracker Immediately!"

                        Return ""
                    End If
                Else
                    LMessage = "NOTICE:  Project Tracker Lockout has been scheduled!" & CrLf & LockoutStart & " until " & LockoutEnd & CrLf & "Please close Project Tracker before the lockout begins."
                    GlobalLockout = False
                    Return LMessage
                End If

            Catch ex As Exception

            End Try

        Else
            LMessage = ""
            LockoutStart = ""
            LockoutEnd = ""
        End If

        ' Reached when the temp copy is absent or the dates fail to parse; in both cases no
        ' lockout is reported.
        GlobalLockout = False
        Return ""
    End Function

    ''' <summary>
    ''' Loads AdminMessage.txt the same way as the lockout file and stores its whole contents in
    ''' BMessage, or clears BMessage when no copy exists. The return value is always "", so callers
    ''' read BMessage.
    ''' </summary>
    Function GetAdminMessage() As String
        Dim Temp As String

        '170809.01
        If LoadBySSL = True Then
            GetFileByIPSSL(PMPath & "\AdminMessage.txt", PTTempDir & "\AdminMessage.txt", True)
        ElseIf LoadByIP = True Then
            If Not GetFileByIP(PMPath & "\AdminMessage.txt", PTTempDir & "\AdminMessage.txt", True) = True Then
                Try
                    If System.IO.File.Exists(PMPath & "\AdminMessage.txt") Then
                        System.IO.File.Copy(PMPath & "\AdminMessage.txt", PTTempDir & "\AdminMessage.txt", True)
                    End If
                Catch ex As Exception

                End Try
            End If
        Else
            Try
                If System.IO.File.Exists(PMPath & "\AdminMessage.txt") Then
                    System.IO.File.Copy(PMPath & "\AdminMessage.txt", PTTempDir & "\AdminMessage.txt", True)
                End If
            Catch ex As Exception
                Try

                Catch ex2 As Exception

                End Try
            End Try

        End If

        If System.IO.File.Exists(PTTempDir & "\AdminMessage.txt") Then
            Try
                Using Read As New System.IO.StreamReader(PTTempDir & "\AdminMessage.txt")
                    Temp = Read.ReadLine()
                    ' ReadLine drops the first line's terminator, so CrLf is put back before the
                    ' rest of the file.
                    BMessage = Temp & CrLf & Read.ReadToEnd
                End Using
            Catch ex As Exception
                MsgBox("Error -99891:  Error reading administrative message file." & CrLf & ex.Message)
            End Try
        Else
            BMessage = ""
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Builds CacheServerPrimary as a CrLf-separated list of cache servers that answer a 2-second
    ''' ping in under 1999 ms and pass TestCacheServer. A server faster than every earlier one is
    ''' placed first and the others are appended, so only the first entry is certainly the fastest.
    ''' Example: A at 50 ms and then B at 20 ms gives B first and A second.
    ''' </summary>
    Friend Sub SelectBestCacheServer()
        Dim pingermain As New System.Net.NetworkInformation.Ping
        Try
            Dim pingreply As System.Net.NetworkInformation.PingReply

            Dim Temp As Integer
            Dim BestPing As Integer = 9999999

            ' The list is cleared before the early exits. With IP loading off, SSL loading on, or
            ' a list of just "/" or "\", SelectIP then yields "".
            CacheServerPrimary = ""
            If LoadByIP = False Or CacheServerList = "/" Or CacheServerList = "\" Then Exit Sub
            If LoadBySSL = True Then Exit Sub

            Dim CacheListSplit() As String
            ' Entries are separated by backslashes. Line breaks inside an entry are removed and
            ' blank entries are skipped.
            CacheListSplit = CacheServerList.Split("\"c)
            Dim CacheItem As String
            For Each CacheItemX As String In CacheListSplit
                CacheItem = CacheItemX
                CacheItem = CacheItem.Replace(vbLf, "")
                CacheItem = CacheItem.Replace(vbCr, "")
                If Not String.IsNullOrWhiteSpace(CacheItem.ToString) Then
                    Try
                        pingreply = pingermain.Send(CacheItem, 2000)
                        Temp = CInt(pingreply.RoundtripTime)

                        If Temp >= 0 And Temp < 1999 And TestCacheServer(CacheItem) Then
                            If Temp < BestPing Then
                                BestPing = Temp
                                CacheServerPrimary = CacheItem & CrLf & CacheServerPrimary
                            Else
                                CacheServerPrimary = CacheServerPrimary & CrLf & CacheItem
                            End If
                        End If

                    Catch ex As Exception

                    End Try
                End If


            Next
            ' Removes the trailing CrLf left by prepending the first server. Example: B CrLf A
            ' CrLf becomes B CrLf A.
            If CacheServerPrimary.EndsWith(CrLf) = True Then
                CacheServerPrimary = CacheServerPrimary.Substring(0, CacheServerPrimary.Length - 2)
            End If

        Finally
            pingermain?.Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' Returns the first line of CacheServerPrimary and records it as ActiveServer. InStr is
    ''' 1-based, so FirstCrLf - 1 is the length of the first entry: for B CrLf A, InStr gives 2 and
    ''' Substring(0, 1) gives "B". With no CrLf the whole value is used, which may be "".
    ''' </summary>
    Function SelectIP() As String
        Dim FirstCrLf As Integer = InStr(CacheServerPrimary, CrLf, CompareMethod.Binary)
        Dim TempIP As String
        If FirstCrLf > 0 Then
            TempIP = CacheServerPrimary.Substring(0, FirstCrLf - 1)
        Else
            TempIP = CacheServerPrimary
        End If
        ActiveServer = TempIP
        Return TempIP

    End Function
End Module
