' Sends one text command to a server over a fresh TCP connection per call and returns the reply as
' text, a line count or a number. Each function picks the transport from LoadBySSL. Plain TCP goes
' to a cache server on port 7778, reached through SelectIP, and SelectBestCacheServer is re-run
' after each failed connect. TLS 1.2 goes to SavedRemoteIP on port 7779, with
' SavedRemoteIPFailover as a fallback, and the command is prefixed with SavedToken and a tab.
' RemoteIPFailure is shared across calls, so once the primary fails, later calls go straight to
' the failover until that fails too. Replies are read chunk by chunk into a growing byte array
' until a read after the first pass returns nothing, then decoded as UTF-8.
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Runtime.Remoting.Messaging
Imports System.Security.Authentication
Imports System.Text
Imports System.Threading

Public Module Module1
    ''' <summary>
    ''' Prepended, followed by a tab, to each command sent over the TLS path, ahead of the command
    ''' text.
    ''' </summary>
    Friend SavedToken As String

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Function GetDataGeneral(Command As String, Optional TimeoutSeconds As Integer = 30) As String
        ' Sends Command plus CrLf and returns the reply with its final character removed. Returns
        ' Nothing when no cache server is left to try, both remote addresses refuse, or the TLS
        ' handshake fails. Returns "" when the stream cannot both read and write, or when an
        ' exception escapes. TimeoutSeconds only feeds the socket ReceiveTimeout.
        Dim nsSSLOnly As SslStream = Nothing
        Dim netStream As NetworkStream = Nothing
        Dim ReturnCommand As String = Command
        Dim Header As HeaderHandler = Nothing
        Dim byteCount As Integer = 0, TotalCount As Integer = 0, WriteCount As Int32
        ' Starts tiny and is enlarged to upper bound 100000 (100001 bytes) before reading.
        Dim MyData(1) As Byte : MyData(1) = 0
        Dim Result As String = ""
        Dim readData() As Byte
        Dim closed As Boolean = False

        Try
            Using tcpclnt As New System.Net.Sockets.TcpClient
                Dim canConnect As Boolean = False
                If Not LoadBySSL Then
                    If String.IsNullOrEmpty(CacheServerPrimary) Then SelectBestCacheServer()
                    ' Plain path only: if choosing a best cache server still leaves the primary
                    ' empty, the saved local address becomes the primary.
                    If String.IsNullOrEmpty(CacheServerPrimary) Then CacheServerPrimary = SavedLocalIP
                    ' The only ways out of this loop are a successful connect or
                    ' CacheServerPrimary becoming empty, which returns Nothing.
                    Do Until canConnect
                        If String.IsNullOrEmpty(CacheServerPrimary) Then Return Nothing

                        Try
                            ' Port 7778 is the plain cache-server port used by every function
                            ' here.
                            tcpclnt.Connect(SelectIP, 7778)
                            canConnect = True
                        Catch ex As Exception
                            Dim myex As String = ex.Message
                            SelectBestCacheServer() 'Reload cache servers and try again using a different server
                        End Try
                    Loop
                    netStream = tcpclnt.GetStream
                Else
                    'Need to send a token to include the username
                    ReturnCommand = SavedToken & vbTab & ReturnCommand
                    Try
                        If RemoteIPFailure Then Throw New Exception("In failover mode") 'Try Primary then fall through to secondary if failed
                        tcpclnt.Connect(SavedRemoteIP, 7779)
                        canConnect = True
                    Catch ex As Exception
                        ' The flag stays True after a successful failover connect, so the next
                        ' call skips the primary and goes straight to the failover.
                        RemoteIPFailure = True
                        Try
                            tcpclnt.Connect(SavedRemoteIPFailover, 7779)
                            canConnect = True
                        Catch exx As Exception
                            ' Cleared so that the call after a double failure starts again with
                            ' the primary address.
                            RemoteIPFailure = False
                            Return Nothing
                        End Try
                    End Try

                    ' Passing False for leaveInnerStreamOpen means disposing this SslStream in the
                    ' Finally block also closes the underlying network stream.
                    nsSSLOnly = New SslStream(tcpclnt.GetStream, False, New RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate), Nothing) With {
                    .ReadTimeout = 5000, .WriteTimeout = 5000}
                    Try
                        ' Checks against the fixed host name, sends no client certificates, allows
                        ' TLS 1.2 only and skips revocation checking. Any handshake failure
                        ' returns Nothing, and the Finally block still disposes the stream.
                        nsSSLOnly.AuthenticateAsClient("tracker.example", Nothing, SslProtocols.Tls12, False)
                    Catch ex As Exception
                        Return Nothing
                    End Try
                    Try
                        ' This size also sets the length of each read buffer and the count
                        ' requested per read in the loop below.
                        tcpclnt.ReceiveBufferSize = 65536
                    Catch ex As Exception

                    End Try
                End If

                Try
                    ' Applies to both paths. A read that times out throws, and the read loop
                    ' treats that the same as an empty read, which ends the reply.
                    tcpclnt.ReceiveTimeout = 1000 * TimeoutSeconds
                Catch ex As Exception

                End Try

                ' Enlarged only after connecting, so a failed connect never allocates the large
                ' buffer.
                ReDim MyData(100000) 'resize collect array

                ' Only one of the two streams is set, chosen by LoadBySSL. The AndAlso inside each
                ' group stops the unset one from being touched, even though the outer Or evaluates
                ' both sides.
                If (Not LoadBySSL AndAlso (netStream.CanWrite And netStream.CanRead)) Or (LoadBySSL AndAlso (nsSSLOnly.CanWrite And nsSSLOnly.CanRead)) Then 'yep - can write and read
                    Dim sendBytes As [Byte]() = Encoding.UTF8.GetBytes(ReturnCommand & CrLf)
                    If Not LoadBySSL Then 'Sock only
                        netStream.Write(sendBytes, 0, sendBytes.Length) 'this gets to the server fine
                    Else 'SocketAndSSL
                        nsSSLOnly.Write(sendBytes, 0, sendBytes.Length) 'this gets to the server fine
                    End If

                    ' Nothing sets closed to True, so the loop ends only at the Exit Do below.
                    Do Until closed
                        ' Counts loop passes, not bytes. VB names are case-insensitive, so this is
                        ' the byteCount declared above.
                        ByteCount += 1
                        ' Yields the rest of the thread's time slice between reads.
                        Threading.Thread.Sleep(0)
                        ' New Byte(n) {} has n+1 elements, one more than a read can fill, so
                        ' readData(WriteCount) is always a valid index.
                        readData = New [Byte](tcpclnt.ReceiveBufferSize) {}

                        Try
                            If Not LoadBySSL Then 'Sock Only
                                WriteCount = netStream.Read(readData, 0, tcpclnt.ReceiveBufferSize) '-exit loop when done reading-
                            Else 'SocketAndSSL
                                WriteCount = nsSSLOnly.Read(readData, 0, tcpclnt.ReceiveBufferSize) '-exit loop when done reading-
                            End If
                        Catch ex As Exception
                            ' A timeout or socket error becomes a zero-byte read, which ends the
                            ' loop after the first pass.
                            WriteCount = 0
                        End Try

                        ' MyData(100000) holds 100001 bytes. With TotalCount 95000 and a read of
                        ' 8000, 103000 >= 100001, so it grows to upper bound 195000.
                        If (TotalCount + WriteCount) >= MyData.Length Then
                            ReDim Preserve MyData(TotalCount + 100000)
                        End If

                        'Copy received data to final collect array
                        For i As Integer = TotalCount To WriteCount + TotalCount
                            ' The inclusive upper bound copies WriteCount+1 bytes, the last being
                            ' the unfilled zero at readData(WriteCount). The next chunk starts at
                            ' TotalCount+WriteCount and overwrites it, so only the final pass
                            ' leaves that zero in place.
                            MyData(i) = readData(i - TotalCount)
                        Next i

                        TotalCount += WriteCount

                        ' A zero-byte first pass does not end the loop. With ByteCount at 1 it
                        ' reads again, and a second empty read then exits.
                        If WriteCount = 0 And ByteCount > 1 Then
                            Exit Do
                        End If
                    Loop

                    'Resize collect array down to actual bytes used before converting result to string:
                    ReDim Preserve MyData(TotalCount)

                    ' MyData now has upper bound TotalCount, so its last byte is the zero copied
                    ' by the final empty read, and it decodes to a trailing NUL character.
                    Dim MyResult As String = Encoding.UTF8.GetString(MyData)
                    ' A 2-byte reply "OK" leaves 3 bytes, which decode to "OK" plus a NUL, and
                    ' Substring keeps "OK". An empty reply decodes to a lone NUL and gives "".
                    Result = MyResult.Substring(0, MyResult.Length - 1)

                Else
                    ' Reached only when a stream cannot read or write. It writes a console
                    ' message, and Result stays "".
                    If (Not LoadBySSL AndAlso Not netStream.CanRead) OrElse (LoadBySSL AndAlso Not nsSSLOnly.CanRead) Then
                        Console.WriteLine("cannot not write data to this stream")
                    Else
                        If (Not LoadBySSL AndAlso Not netStream.CanWrite) OrElse (LoadBySSL AndAlso Not nsSSLOnly.CanWrite) Then
                            Console.WriteLine("cannot read data from this stream")
                        End If
                    End If
                End If
                'close the stream
                Try
                    ' Only the plain path sets netStream; the TLS stream is disposed in the
                    ' Finally block.
                    If netStream IsNot Nothing Then netStream.Dispose()
                Catch ex As Exception
                End Try
                Try
                Catch ex As Exception
                End Try
                ' Returning inside Using still disposes the client and runs the Finally block.
                Return Result
            End Using
        Catch ex As Exception
        Finally
            nsSSLOnly?.Dispose()
        End Try

        ' Reached after a swallowed exception, returning whatever Result held, normally "".
        Return Result
    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Function GetProjectList(DirSearch As String, Optional FullList As Boolean = False) As String
        ' Builds a REQUEST_LIST command from DirSearch and returns the reply text. Returns "" when
        ' nothing comes back or the reply starts with -BUPKIS, and Nothing when no server is
        ' reachable or the TLS handshake fails.
        Dim ReturnCommand As String
        If FullList Then
            ' For example, DirSearch "docs" with FullList gives "REQUEST_LIST DOCS_LIST_FULL".
            ReturnCommand = "REQUEST_LIST " & UCase(DirSearch) & "_LIST_FULL"
        Else
            ReturnCommand = "REQUEST_LIST " & UCase(DirSearch)
        End If

        If Not String.IsNullOrEmpty(IsOutside) Then
            ' With IsOutside "grp", the command gains a ChrW(2) character followed by "\grp\".
            ReturnCommand = ReturnCommand & ChrW(2) & "\" & IsOutside & "\"
        End If

        ' This tests OutsideGroupList, not the command. When that list ends with two backslashes,
        ' the command loses its last character, which is the closing backslash whenever the
        ' IsOutside part was appended.
        If OutsideGroupList.EndsWith("\\") Then
            ReturnCommand = ReturnCommand.Substring(0, ReturnCommand.Length - 1)
        End If

        Dim Header As HeaderHandler = Nothing
        Dim ByteCount As Integer = 0, TotalCount As Integer = 0, WriteCount As Int32
        Dim MyData(1) As Byte : MyData(1) = 0
        Dim Result As String = ""
        Dim readData() As Byte
        Dim netStream As NetworkStream = Nothing
        Dim sslStream As SslStream = Nothing
        Try
            Dim closed As Boolean = False
            Using tcpclnt As New System.Net.Sockets.TcpClient
                Dim canConnect As Boolean = False
                If Not LoadBySSL Then
                    ' Unlike GetDataGeneral, there is no fallback to SavedLocalIP, so an empty
                    ' primary after reselection returns Nothing.
                    If String.IsNullOrEmpty(CacheServerPrimary) Then SelectBestCacheServer()
                    Do Until canConnect
                        If String.IsNullOrEmpty(CacheServerPrimary) Then Return Nothing

                        ' Lets the Windows Forms message loop run between connect attempts, so the
                        ' UI stays responsive during retries. Only the thread that runs the loop pumps:
                        ' a background caller has no window of its own (and under Mono it would take
                        ' the UI thread's X events).
                        If Application.MessageLoop Then Application.DoEvents()
                        Try
                            tcpclnt.Connect(SelectIP, 7778)
                            canConnect = True
                        Catch ex As Exception
                            Dim myex As String = ex.Message
                            SelectBestCacheServer() 'Reload cache servers and try again using a different server
                        End Try
                    Loop
                    'Unencrypted SocketOnly
                    netStream = tcpclnt.GetStream
                Else
                    'Need to send a token to include the username
                    ReturnCommand = SavedToken & vbTab & ReturnCommand
                    Try
                        If RemoteIPFailure Then Throw New Exception("In failover mode") 'Try Primary then fall through to secondary if failed
                        tcpclnt.Connect(SavedRemoteIP, 7779)
                        canConnect = True
                    Catch ex As Exception
                        ' Same failover rule as GetDataGeneral: a set flag skips the primary on
                        ' later calls.
                        RemoteIPFailure = True
                        Try
                            tcpclnt.Connect(SavedRemoteIPFailover, 7779)
                            canConnect = True
                        Catch exx As Exception
                            ' Cleared so the next call tries the primary again.
                            RemoteIPFailure = False
                            Return Nothing
                        End Try
                    End Try

                    sslStream = New SslStream(tcpclnt.GetStream, False, New RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate), Nothing) With {
                    .ReadTimeout = 5000, .WriteTimeout = 5000}
                    Try
                        sslStream.AuthenticateAsClient("tracker.example", Nothing, SslProtocols.Tls12, False)
                    Catch ex As Exception
                        Try
                        Catch e As Exception
                        End Try
                        Return Nothing
                    End Try
                    Try
                        ' Set only on the TLS path. The plain path keeps the client's default
                        ' buffer size and ReceiveTimeout of 0, so its reads wait until the server
                        ' sends or closes.
                        tcpclnt.ReceiveBufferSize = 65536
                        tcpclnt.ReceiveTimeout = 30000
                    Catch ex As Exception

                    End Try
                End If

                If (Not LoadBySSL AndAlso (netStream.CanWrite And netStream.CanRead)) Or (LoadBySSL AndAlso (sslStream.CanWrite And sslStream.CanRead)) Then 'yep - can write and read
                    Dim sendBytes As Byte() = Encoding.UTF8.GetBytes(ReturnCommand & CrLf)
                    If Not LoadBySSL Then
                        netStream.Write(sendBytes, 0, sendBytes.Length) 'this gets to the server fine
                    Else 'SocketAndSSL
                        sslStream.Write(sendBytes, 0, sendBytes.Length) 'this gets to the server fine
                    End If

                    ' Allocated after the command is sent, with upper bound 1000000 (1000001
                    ' bytes).
                    ReDim MyData(1000000) 'resize collect array

                    Do Until closed
                        ByteCount += 1
                        ' A fresh, zero-filled buffer is made on each pass, so the extra element
                        ' copied below is always zero.
                        readData = New [Byte](tcpclnt.ReceiveBufferSize) {}

                        Try
                            If Not LoadBySSL Then 'Sock Only
                                WriteCount = netStream.Read(readData, 0, tcpclnt.ReceiveBufferSize)
                            Else 'SocketAndSSL
                                WriteCount = sslStream.Read(readData, 0, tcpclnt.ReceiveBufferSize)
                            End If
                        Catch ex As Exception
                            WriteCount = 0
                        End Try

                        If (TotalCount + WriteCount) >= MyData.Length Then
                            ' Grows in steps of 1000000. With TotalCount 990000 and a read of
                            ' 20000, 1010000 >= 1000001, giving upper bound 1990000.
                            ReDim Preserve MyData(TotalCount + 1000000) 'resize collect array
                        End If

                        'Copy received data to final collect array
                        For i As Integer = TotalCount To WriteCount + TotalCount
                            ' Copies one byte past the data read; the next chunk overwrites it, as
                            ' in GetDataGeneral.
                            MyData(i) = readData(i - TotalCount)
                        Next i

                        TotalCount += WriteCount

                        ' The first pass never exits, even on zero bytes; a later empty read or
                        ' read error ends the loop.
                        If WriteCount = 0 And ByteCount > 1 Then
                            Exit Do
                        End If
                    Loop

                    'Resize collect array down to actual bytes used before converting result to string:
                    ReDim Preserve MyData(TotalCount - 1)

                    ' The trim to TotalCount-1 just above keeps exactly TotalCount bytes and drops
                    ' the trailing zero, so no Substring is needed. With TotalCount 0 the array is
                    ' empty and MyResult is "".
                    Dim MyResult As String = Encoding.UTF8.GetString(MyData)
                    ' A reply beginning with this marker is returned as "", the same as no reply
                    ' at all.
                    If MyResult.StartsWith("-BUPKIS") Then MyResult = ""
                    Result = MyResult
                Else
                    If (Not LoadBySSL AndAlso Not netStream.CanRead) OrElse (LoadBySSL AndAlso Not sslStream.CanRead) Then
                        Console.WriteLine("cannot not write data to this stream")
                    Else
                        If (Not LoadBySSL AndAlso Not netStream.CanWrite) OrElse (LoadBySSL AndAlso Not sslStream.CanWrite) Then
                            Console.WriteLine("cannot read data from this stream")
                        End If
                    End If
                End If

                'close the stream
                Try
                    ' netStream is set only on the plain path; the SslStream is disposed in the
                    ' Finally block.
                    If netStream IsNot Nothing Then netStream.Dispose()
                Catch ex As Exception
                End Try

                ' Returning from inside Using still runs the Finally block that disposes the
                ' SslStream.
                Return Result
            End Using

        Catch ex As Exception
        Finally
            sslStream?.Dispose()
        End Try

        ' Reached only when an exception was swallowed, returning Result as it stood.
        Return Result
    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Function GetProjectCount(DirSearch As String) As Integer
        ' Sends REQUEST_LIST with DirSearch unchanged, not upper-cased, and returns how many
        ' LF-terminated lines the reply holds. Any connect, handshake or read failure yields 0.
        Dim ReturnCommand As String = Nothing
        Dim Header As HeaderHandler = Nothing
        Dim ReadCount As Integer = 0, ByteCount As Integer = 0
        Dim WriteCount As Int32 = 0
        Dim MyData(1) As Byte : MyData(1) = 0
        Dim Result As String = ""
        Dim readData() As Byte
        Dim netStream As NetworkStream = Nothing
        Dim sslStream As SslStream = Nothing
        ' CrLf is part of the command here, so the TLS token and tab go in front of it, and the
        ' send below adds no line ending.
        ReturnCommand = "REQUEST_LIST " & DirSearch & CrLf
        Try
            Dim closed As Boolean = False
            Using tcpclnt As New System.Net.Sockets.TcpClient
                Dim canConnect As Boolean = False
                ' Runs before the transport is chosen, so a cache server is selected even when the
                ' TLS path is used.
                If String.IsNullOrEmpty(CacheServerPrimary) Then SelectBestCacheServer()
                If Not LoadBySSL Then
                    Do Until canConnect
                        If String.IsNullOrEmpty(CacheServerPrimary) Then Return 0
                        ' Pumps Windows messages on every attempt, whether or not this thread runs
                        ' a message loop.
                        Application.DoEvents()
                        Try
                            tcpclnt.Connect(SelectIP, 7778)
                            canConnect = True
                        Catch ex As Exception
                            Dim myex As String = ex.Message
                            SelectBestCacheServer() 'Reload cache servers and try again using a different server
                        End Try
                    Loop
                    netStream = tcpclnt.GetStream
                Else
                    'Need to send a token to include the username
                    ReturnCommand = SavedToken & vbTab & ReturnCommand
                    Try
                        If RemoteIPFailure Then Throw New Exception("In failover mode") 'Try Primary then fall through to secondary if failed
                        tcpclnt.Connect(SavedRemoteIP, 7779)
                        canConnect = True
                    Catch ex As Exception
                        RemoteIPFailure = True
                        Try
                            tcpclnt.Connect(SavedRemoteIPFailover, 7779)
                            canConnect = True
                        Catch exx As Exception
                            RemoteIPFailure = False
                            ' Both remote addresses refused; RemoteIPFailure is reset so the next
                            ' call tries the primary first.
                            Return 0
                        End Try
                    End Try
                    sslStream = New SslStream(tcpclnt.GetStream, False, New RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate), Nothing) With {
                    .ReadTimeout = 5000, .WriteTimeout = 5000}
                    Try
                        sslStream.AuthenticateAsClient("tracker.example", Nothing, SslProtocols.Tls12, False)
                    Catch ex As Exception
                        ' A failed handshake returns 0 at once; the Finally block still disposes
                        ' the SslStream.
                        Return 0
                    End Try
                End If

                If (Not LoadBySSL AndAlso (netStream.CanWrite And netStream.CanRead)) Or (LoadBySSL AndAlso (sslStream.CanWrite And sslStream.CanRead)) Then 'yep - can write and read
                    Dim sendBytes As [Byte]() = Encoding.UTF8.GetBytes((ReturnCommand))
                    If Not LoadBySSL Then
                        netStream.Write(sendBytes, 0, sendBytes.Length) 'this gets to the server fine
                    Else 'SocketAndSSL
                        sslStream.Write(sendBytes, 0, sendBytes.Length) 'this gets to the server fine
                    End If
                    ReDim MyData(100000) 'resize collect array
                    Do Until closed
                        ByteCount += 1

                        ' No buffer size or ReceiveTimeout is set in this function. Reads are not
                        ' wrapped in Try, so a read error goes to the outer Catch and the function
                        ' returns 0.
                        readData = New [Byte](tcpclnt.ReceiveBufferSize) {}
                        Dim WriteCount2 As Integer
                        If Not LoadBySSL Then
                            WriteCount2 = netStream.Read(readData, 0, tcpclnt.ReceiveBufferSize)
                        Else 'SocketAndSSL
                            WriteCount2 = sslStream.Read(readData, 0, tcpclnt.ReceiveBufferSize)
                        End If

                        ' WriteCount is the running total and WriteCount2 this read's count. The
                        ' array grows in steps of 100000 once a chunk would reach its length.
                        If (WriteCount + WriteCount2) >= MyData.Length Then ReDim Preserve MyData(WriteCount + 100000)
                        For i As Integer = WriteCount To WriteCount2 + WriteCount
                            MyData(i) = readData(i - WriteCount)
                        Next
                        WriteCount += WriteCount2

                        ' As elsewhere, an empty read ends the loop only after the first pass.
                        If WriteCount2 = 0 And ByteCount > 1 Then Exit Do
                    Loop

                    'Resize collect array down to actual bytes used before converting result to string:
                    ReDim Preserve MyData(WriteCount)
                    ' MyData has upper bound WriteCount, so the decoded text ends with a NUL
                    ' character from the final empty read.
                    Dim MyResult As String = Encoding.UTF8.GetString(MyData)
                    MyResult = MyResult.Replace(vbCr, "")
                    ' "a\r\nb\r\n" plus the NUL becomes "a\nb\n\0" after the Replace. It splits
                    ' into "a", "b" and the NUL, counting 3.
                    For Each i As String In MyResult.Split(vbLf)
                        ReadCount += 1
                    Next
                    ' Subtracting one for the trailing piece turns the example's 3 into 2. An
                    ' empty reply gives 1 piece and a count of 0.
                    Result = (ReadCount - 1).ToString
                Else
                    If (Not LoadBySSL AndAlso Not netStream.CanRead) OrElse (LoadBySSL AndAlso Not sslStream.CanRead) Then
                        Console.WriteLine("cannot not write data to this stream")
                    Else
                        If (Not LoadBySSL AndAlso Not netStream.CanWrite) OrElse (LoadBySSL AndAlso Not sslStream.CanWrite) Then
                            Console.WriteLine("cannot read data from this stream")
                        End If
                    End If
                End If
                'close the stream
                Try
                    netStream.Dispose()
                Catch ex As Exception
                End Try
                Try
                Catch ex As Exception
                End Try
                ' The count is kept as text in Result and converted back to Integer by CCInt.
                Return CCInt(Result)
            End Using
        Catch ex As Exception
        Finally
            sslStream?.Dispose()
        End Try
        ' Reached after any exception inside the Try, giving 0.
        Return 0
    End Function

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Friend Function GetFileSize(InputFile As String, Optional SSL As Boolean = False) As Long
        ' Asks the server for the size of InputFile with REQUEST_FILESIZE and returns the reply
        ' passed through CCInt. Returns 0 when no server is reachable, the handshake fails, or
        ' nothing comes back. The transport always follows LoadBySSL.
        SSL = SSL

        Dim readData() As Byte
        Dim MyData(1) As Byte
        Dim netStream As NetworkStream = Nothing
        Dim sslStream As SslStream = Nothing
        Dim ReadCount, byteCount, Bytesread As Integer
        Dim FileSize As Long = 0
        Dim closed As Boolean = False
        Dim ReturnCommand As String = "REQUEST_FILESIZE " & InputFile & CrLf

        Try
            closed = False
            Using tcpclnt As New System.Net.Sockets.TcpClient
                Dim canConnect As Boolean = False
                If String.IsNullOrEmpty(CacheServerPrimary) Then
                    SelectBestCacheServer()
                End If
                ' Falls back to the saved local address when server selection leaves no primary,
                ' as in GetDataGeneral.
                If String.IsNullOrEmpty(CacheServerPrimary) Then CacheServerPrimary = SavedLocalIP
                ' A diagnostic log line is written only for two particular user names and records
                ' the server list, primary, local address, transport and file.
                If Environment.UserName.ToUpper.Contains("JDOE") Or Environment.UserName.ToUpper.Contains("RROE") Then WriteLog(Now & ":  GetFileSize:  " & CacheServerList & " : " & CacheServerPrimary & " : " & SavedLocalIP & " : " & LoadBySSL & " : " & InputFile, False)
                If Not LoadBySSL Then
                    Do Until canConnect
                        ' Gives up with 0 once reselection leaves no primary address.
                        If String.IsNullOrEmpty(CacheServerPrimary) Then Return 0
                        If Application.MessageLoop Then Application.DoEvents()
                        Try
                            tcpclnt.Connect(SelectIP, 7778)
                            canConnect = True
                        Catch ex As Exception
                            SelectBestCacheServer() 'Reload cache servers and try again using a different server
                        End Try
                    Loop
                    If Environment.UserName.ToUpper.Contains("JDOE") Or Environment.UserName.ToUpper.Contains("RROE") Then WriteLog(Now & ":  GetFileSize:  ConnectSuccess=" & canConnect, False)
                    netStream = tcpclnt.GetStream
                Else
                    'Need to send a token to include the username
                    ReturnCommand = SavedToken & vbTab & ReturnCommand
                    Try
                        If RemoteIPFailure Then Throw New Exception("In failover mode") 'Try Primary then fall through to secondary if failed
                        tcpclnt.Connect(SavedRemoteIP, 7779)
                        canConnect = True
                    Catch ex As Exception
                        ' Later calls skip the primary while this flag stays set.
                        RemoteIPFailure = True
                        Try
                            tcpclnt.Connect(SavedRemoteIPFailover, 7779)
                            canConnect = True
                        Catch exx As Exception
                            ' Both remote addresses failed; the flag is cleared so the next call
                            ' tries the primary again.
                            RemoteIPFailure = False
                            Return 0
                        End Try
                    End Try

                    sslStream = New SslStream(tcpclnt.GetStream(), False, New RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate), Nothing) With {
                    .ReadTimeout = 5000, .WriteTimeout = 5000}
                    Try
                        sslStream.AuthenticateAsClient("tracker.example", Nothing, SslProtocols.Tls12, False)
                    Catch ex As Exception
                        Return 0
                    End Try
                End If

                Try
                    ' Unlike GetProjectList, the buffer size and 30-second timeout are set for
                    ' both transports here.
                    tcpclnt.ReceiveBufferSize = 65536
                    tcpclnt.ReceiveTimeout = 30000
                Catch ex As Exception

                End Try

                If (Not LoadBySSL AndAlso (netStream.CanWrite And netStream.CanRead)) Or (LoadBySSL AndAlso (sslStream.CanWrite And sslStream.CanRead)) Then 'yep - can write and read
                    Dim sendBytes As Byte() = Encoding.UTF8.GetBytes(ReturnCommand)
                    If Not LoadBySSL Then 'Sock only
                        netStream.Write(sendBytes, 0, sendBytes.Length) 'this gets to the server fine
                    Else 'SocketAndSSL
                        sslStream.Write(sendBytes, 0, sendBytes.Length) 'this gets to the server fine
                    End If
                    If Environment.UserName.ToUpper.Contains("JDOE") Or Environment.UserName.ToUpper.Contains("RROE") Then WriteLog(Now & ":  GetFileSize: Write " & ReturnCommand, False)
                    Do Until closed
                        ReadCount += 1

                        ' The 65536 size set above makes each buffer 65537 bytes, one more than a
                        ' read requests.
                        readData = New [Byte](tcpclnt.ReceiveBufferSize) {}

                        If Not LoadBySSL Then
                            ' Reads are not wrapped in Try, so a timeout or socket error leaves
                            ' the loop through the outer Catch, and FileSize stays 0.
                            Bytesread = netStream.Read(readData, 0, tcpclnt.ReceiveBufferSize) 'collect returned data
                        Else 'SocketAndSSL
                            Bytesread = sslStream.Read(readData, 0, tcpclnt.ReceiveBufferSize) 'collect returned data
                        End If
                        ' The array is resized on every pass to fit exactly. A first read of 4
                        ' bytes gives MyData(4), which is 5 elements including the extra copied
                        ' zero.
                        ReDim Preserve MyData(byteCount + Bytesread) 'resize collect array
                        'Copy received data to final collect array
                        For i As Integer = byteCount To Bytesread + byteCount
                            MyData(i) = readData(i - byteCount)
                        Next i
                        byteCount += Bytesread

                        ' The first pass never exits even if empty; any later empty read stops the
                        ' loop.
                        If Bytesread = 0 And ReadCount > 1 Then
                            Exit Do
                        End If
                    Loop
                    ' An empty reply leaves only the single zero byte from the final copy, so a
                    ' length above 1 means the server sent something. "2048" leaves 5 bytes.
                    If MyData.Length > 1 Then
                        ReDim Preserve MyData(MyData.Length - 1)
                        Dim MyResult As String = Encoding.UTF8.GetString(MyData)
                        FileSize = CCInt(MyResult)
                    Else
                    End If
                    ' The same user-name check logs the raw reply, the total byte count and the
                    ' last read count.
                    If Environment.UserName.ToUpper.Contains("JDOE") Or Environment.UserName.ToUpper.Contains("RROE") Then WriteLog(Now & ":  GetFileSize: Read=" & Encoding.UTF8.GetString(MyData) & " : " & byteCount & " : " & Bytesread, False)
                Else
                    If Environment.UserName.ToUpper.Contains("JDOE") Or Environment.UserName.ToUpper.Contains("RROE") Then WriteLog(Now & ":  GetFileSize: Error CanRead", False)
                    If (Not LoadBySSL AndAlso Not netStream.CanRead) OrElse (LoadBySSL AndAlso Not sslStream.CanRead) Then
                        Console.WriteLine("cannot not write data to this stream")
                    Else
                        If (Not LoadBySSL AndAlso Not netStream.CanWrite) OrElse (LoadBySSL AndAlso Not sslStream.CanWrite) Then
                            Console.WriteLine("cannot read data from this stream")
                        End If
                    End If
                End If
                'close the stream
                Try
                    ' Only the plain path sets netStream; the TLS stream is closed in the Finally
                    ' block.
                    If netStream IsNot Nothing Then netStream.Dispose()
                Catch ex As Exception
                End Try
                Try
                Catch ex As Exception
                End Try
            End Using
        Catch ex As Exception
        Finally
            sslStream?.Dispose()
        End Try
        ' Stays 0 unless a non-empty reply was parsed, including after a swallowed exception.
        Return FileSize
    End Function

End Module
