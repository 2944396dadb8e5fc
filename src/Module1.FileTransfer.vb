' Moves files between this client and remote servers over plain TCP and TLS, using a short
' line-based text exchange followed by raw file bytes. GetFileByIP and GetFileByIPSSL send a
' REQUEST_PF line. They then write incoming bytes into a newly created local file until the size
' reported by GetFileSize is used up or the server closes, and they judge success by comparing
' byte counts. The SSL variant adds a token prefix, a failover address kept in module state, and
' certificate checking through ValidateServerCertificate. SendFileByIP announces an upload with
' SUBMIT_ATTACHMENT, waits for an OK line, streams the file, then needs the server to echo a byte
' count equal to the local size. All of them share module-level state such as the cache-server
' choice, the failover flag and Dialog4, which shows progress when Silent is False.
Imports System.Net.Security
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Security.Authentication
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml.Serialization

Partial Public Module Module1


    ''' <summary>
    ''' Downloads InputFile from a cache server on port 7778 into OutputFile. It returns True when
    ''' the bytes received are within one of the size GetFileSize reported, or when that size is
    ''' below 1. The server sends no length header, so the expected size must be known before the
    ''' request is made. Any exception ends with False, and leaving through SkipThisShit returns the
    ''' False assigned at the top.
    ''' </summary>
    Friend Function GetFileByIP(ByVal InputFile As String, ByVal OutputFile As String, Optional ByVal Silent As Boolean = False) As Boolean

        '   Uses cache servers to download files without using the
        '   mapped drives.  Handles larger files with no problems.

        Dim Response As String
        Dim blnSuccess As Boolean
        Dim lngFileSize As Long
        Dim blnError As Boolean
        Dim lngNumRets As Long
        Dim lngBlocksRead As Long
        Dim lngBlocksWritten As Long
        Dim lngBytesRead As Long
        Dim lngBytesWritten As Long
        Dim bytData() As Byte
        Dim blnFinished As Boolean
        Dim bytInBuffer() As Byte
        Dim lntBytesWrittenLocal As Long
        Dim objNetwork As System.Net.Sockets.NetworkStream
        Dim blnFileOK As Boolean

        lngBlocksWritten = 0

        lngBytesWritten = 0
        ReDim bytData(1)
        bytData(1) = 0

        lngFileSize = 0

        ' This default is the result when control leaves through SkipThisShit instead of reaching
        ' the Return.
        GetFileByIP = False

        Try

            ' The target is removed first because the FileStream below opens it with CreateNew,
            ' which throws if the file exists; attributes are reset so a read-only copy can still
            ' be deleted. If deletion fails, the later CreateNew throws and the outer handler
            ' turns that into False.
            If System.IO.File.Exists(OutputFile) Then
                Try
                    System.IO.File.SetAttributes(OutputFile, IO.FileAttributes.Normal)
                    System.IO.File.Delete(OutputFile)
                Catch ex As Exception
                End Try
            End If

            ' The expected length drives the whole download loop; a value of 0 or less skips
            ' writing entirely and still passes the size check further down.
            lngFileSize = GetFileSize(InputFile, False)

            blnSuccess = 0

            ' Using disposes the TcpClient on every exit, including the GoTo to SkipThisShit.
            Using objTCPClientSocket As System.Net.Sockets.TcpClient = New Net.Sockets.TcpClient()
                Dim blnTemp As Boolean = False
                ' If no primary cache server is chosen yet, SelectBestCacheServer is asked to pick
                ' one, and SavedLocalIP is the fallback when the value is still empty.
                If String.IsNullOrEmpty(CacheServerPrimary) Then
                    SelectBestCacheServer()
                End If
                If String.IsNullOrEmpty(CacheServerPrimary) Then
                    CacheServerPrimary = SavedLocalIP
                End If

                ' The extra log line is written only for two particular login names; the test is a
                ' substring match on the uppercased user name, so longer names containing them
                ' also match.
                If Environment.UserName.ToUpper.Contains("JDOE") Or Environment.UserName.ToUpper.Contains("RROE") Then
                    WriteLog(Now & ":  GetFileByIP:  " & CacheServerList & " : " & CacheServerPrimary & " : " & lngFileSize & " : " & InputFile, False)
                End If

                ' Retries until a connection succeeds, calling SelectBestCacheServer after each
                ' failure so the next attempt uses whatever SelectIP then returns. If the primary
                ' ever becomes empty, the method leaves through SkipThisShit. DoEvents keeps the
                ' UI responsive between attempts when a message loop is running.
                While blnTemp = False
                    If String.IsNullOrEmpty(CacheServerPrimary) Then
                        GoTo SkipThisShit
                    End If
                    If Application.MessageLoop Then Application.DoEvents()
                    Try
                        objTCPClientSocket.Connect(SelectIP(), 7778)
                        blnTemp = True
                    Catch ex As Exception
                        SelectBestCacheServer()
                    End Try
                End While

                Try
                    ' A 64 KB receive buffer matches the read size below, and a stalled server
                    ' makes a read throw after 30 seconds. The inner handler swallows that
                    ' exception, leaving the byte-count check to decide the result.
                    objTCPClientSocket.ReceiveBufferSize = 65536
                    objTCPClientSocket.ReceiveTimeout = 30000
                Catch ex As Exception
                End Try

                objNetwork = objTCPClientSocket.GetStream

                If objNetwork.CanWrite And objNetwork.CanRead Then
                    ' The request is one UTF-8 line made of REQUEST_PF, a space, the remote path
                    ' and CrLf; the reply is the raw file content with no framing.
                    Dim sendBytes As [Byte]() = Text.Encoding.UTF8.GetBytes("REQUEST_PF " & InputFile & CrLf) '000-523-e

                    objNetwork.Write(sendBytes, 0, sendBytes.Length)

                    If Silent = False Then
                        Dialog4.Show()
                        Application.DoEvents()
                    End If

                    Dim bytesFrom() As Byte
                    Dim bytesFromLength As Integer
                    bytesFromLength = 65536

                    ' lngBytesRead counts down the bytes still expected, starting from the
                    ' reported size.
                    lngBytesRead = lngFileSize

                    If lngFileSize > 0 Then

                        Using stream As New System.IO.FileStream(OutputFile, IO.FileMode.CreateNew, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
                            Try
                                While lngBytesRead > 0
                                    lngBlocksRead = lngBlocksRead + 1

                                    ' ReDim with an upper bound of 65,536 gives 65,537 elements,
                                    ' one more than each Read asks for.
                                    ReDim bytesFrom(bytesFromLength) '000-523-q - changed from "byesFromLength" to "bytesFromLength"

                                    ' Each Read returns whatever has arrived, from 1 to 65,536
                                    ' bytes, and returns 0 only when the server has closed the
                                    ' connection, which ends the loop early.
                                    lngBlocksWritten = objNetwork.Read(bytesFrom, 0, bytesFromLength)

                                    If lngBlocksWritten = 0 Then Exit While

                                    If lngBlocksWritten > 0 Then
                                        If lngBlocksWritten = bytesFromLength Then
                                            stream.Write(bytesFrom, 0, lngBlocksWritten)
                                        Else
                                            stream.Write(bytesFrom, 0, lngBlocksWritten)

                                        End If
                                    End If

                                    ' Example: for a 150,000-byte file, reads of 65,536, 65,536
                                    ' and 18,928 bytes take the remaining count to 84,464, then
                                    ' 18,928, then 0, ending the loop after three blocks.
                                    lngBytesWritten = lngBytesWritten + lngBlocksWritten
                                    lngBytesRead = lngBytesRead - lngBlocksWritten

                                    If Not Silent Then
                                        If lngBlocksRead Mod 5 = 0 Then
                                            ' The label refreshes only on every fifth block.
                                            ' Example: 327,680 of 655,360 bytes gives 32,768,000 /
                                            ' 655,360 = 50, shown as "320 KB   (50%)". The en-US
                                            ' culture fixes the thousands separator whatever the
                                            ' machine's locale is.
                                            Dim lngPercent As Integer = CCInt(((lngBytesWritten * 100) / lngFileSize).ToString)
                                            If lngFileSize > 1 Then
                                                Dialog4.Label2.Text = (lngBytesWritten / 1024).ToString("N0", New System.Globalization.CultureInfo("en-US")) & " KB" & "   (" & lngPercent & "%)"
                                            Else
                                                Dialog4.Label2.Text = (lngBytesWritten / 1024).ToString("N0", New System.Globalization.CultureInfo("en-US")) & " KB"
                                            End If

                                            Application.DoEvents()
                                        End If
                                    End If
                                End While

                                ' This is a work around to fix a full disk causing an issue of losing 2 bytes on a downloaded file!
                                If lngFileSize - stream.Length = 1 Then stream.WriteByte(0)

                                ' Flush pushes buffered bytes to disk before the Using closes the
                                ' file. Any error in the read loop or here is swallowed, so the
                                ' count check below decides the outcome.
                                stream.Flush()
                            Catch ex As Exception
                            End Try
                        End Using

                    End If

                    If Not Silent And 0 Then
                        If lngBlocksRead Mod 10 = 0 Then
                            Dim lngPercent As Integer = CCInt(((lngBytesWritten * 100) / lngFileSize).ToString)
                            If lngFileSize > 1 Then
                                Dialog4.Label2.Text = lngBytesWritten.ToString("N0", New System.Globalization.CultureInfo("en-US")) & " bytes" & "   (" & lngPercent & "%)"
                            Else
                                Dialog4.Label2.Text = lngBytesWritten.ToString("N0", New System.Globalization.CultureInfo("en-US")) & " bytes"
                            End If
                            Application.DoEvents()
                        End If
                    End If

                    ' Attributes are reset to Normal after the download, and failures are ignored.
                    If System.IO.File.Exists(OutputFile) Then
                        Try
                            System.IO.File.SetAttributes(OutputFile, IO.FileAttributes.Normal)
                        Catch ex As Exception
                        End Try
                    End If

                    ' And binds tighter than Or, so the test reads as (within one byte of the
                    ' expected size and the size is above zero) or (the size is below one).
                    ' Example: expecting 1,000 bytes, receiving 999 or 1,000 passes and 998 fails.
                    ' Receiving more than expected also passes because the difference goes
                    ' negative, and an expected size of 0 passes with no file written.
                    If lngFileSize - lngBytesWritten <= 1 And lngFileSize > 0 Or lngFileSize < 1 Then '000-523-i - changed from lngBytesWriten to lngBytesWritten
                        blnFileOK = True
                    Else
                        ' A failed size check fails the download; the error text shows only when
                        ' some bytes were written.
                        blnFileOK = False
                        If lngBytesWritten > 0 Then
                            Dialog4.Label2.Text = "Error reading file"
                            System.Threading.Thread.Sleep(2)
                        End If
                    End If
                    If Silent = False Then
                        Dialog4.Label2.Text = "Done!"
                        Application.DoEvents()
                    End If

                Else
                    If objNetwork.CanRead = False Then
                        System.Console.WriteLine("cannot not write data to this stream")
                    Else
                        If objNetwork.CanWrite = False Then
                            System.Console.WriteLine(
                             "cannot read data from this stream")
                        End If
                    End If
                End If

                Try
                    ' The stream is disposed explicitly before Using disposes the TcpClient;
                    ' errors here are ignored.
                    objNetwork.Dispose()
                Catch ex As Exception
                End Try

            End Using

        Catch ex As Exception
            ' Any uncaught failure, such as a CreateNew error on the output file or a failed write
            ' of the request, gives False.
            blnFileOK = False
        End Try

        ' Close is attempted whenever Silent is False, even if the failure came before the dialog
        ' was shown; errors are ignored.
        If Not Silent Then
            Try
                Dialog4.Close()
            Catch ex As Exception
            End Try
        End If

        Return blnFileOK
SkipThisShit:
    End Function

    ''' <summary>
    ''' Uploads the local InputFile to the first reachable server in PrimaryPTServerList on port
    ''' 7778, naming it OutputFile remotely. The exchange is a header line, a reply starting with
    ''' OK, the raw file bytes, then a line holding the count the server received. True is returned
    ''' only when that count equals the local file size. A missing, unreadable or empty file sends
    ''' the header but nothing more, and returns False.
    ''' </summary>
    Friend Function SendFileByIP(ByVal InputFile As String, ByVal OutputFile As String, Optional ByVal Silent As Boolean = False) As Boolean

        '   Uses cache servers to UPLOAD files without using the
        '   mapped drives.  Handles larger files with no problems.

        Dim Response As String
        Dim blnSuccess As Boolean
        Dim lngFileSize As Long
        Dim blnError As Boolean
        Dim lngNumRets As Long
        Dim lngBlocksRead As Long
        Dim lngBlocksWritten As Long
        Dim lngBytesRead As Long
        Dim lngBytesWritten As Long
        Dim bytData() As Byte
        Dim blnFinished As Boolean
        Dim bytInBuffer() As Byte
        Dim strTempA As String
        Dim lntBytesWrittenLocal As Long
        Dim objNetwork As System.Net.Sockets.NetworkStream
        Dim blnFileOK As Boolean

        Dim lngBytes As Integer
        Dim lngBytesReadTotal As Long

        Dim lngSize As Long

        ' This default is the result after leaving through SkipThisShit when no server accepts a
        ' connection.
        SendFileByIP = False

        lngFileSize = 0
        lngBytesReadTotal = 0

        lngBytesRead = 0
        lngBytesWritten = 0
        ReDim bytData(1)
        bytData(1) = 0

        Try

            ' The size is -1 when the file is missing or FileInfo fails; it is still sent in the
            ' header, but only a size above zero continues the exchange.
            If System.IO.File.Exists(InputFile) Then
                Try
                    Dim objFileInfo As New System.IO.FileInfo(InputFile)
                    lngFileSize = objFileInfo.Length
                Catch ex As Exception
                    lngFileSize = -1
                End Try
            Else
                lngFileSize = -1
            End If

            blnSuccess = 0

            Using objTCPClientSocket As System.Net.Sockets.TcpClient = New Net.Sockets.TcpClient()

                Dim blnTemp As Boolean = False

                Dim strTemp() As String
                ' PrimaryPTServerList holds server names separated by backslashes, and empty
                ' entries from doubled or trailing separators are dropped. The servers are tried
                ' in list order, and the first successful Connect ends the search.
                strTemp = PrimaryPTServerList.Split(New Char() {"\"c}, StringSplitOptions.RemoveEmptyEntries)

                For Each server In strTemp

                    Try
                        objTCPClientSocket.Connect(server, 7778)
                        blnTemp = True

                    Catch ex As Exception

                    End Try

                    If blnTemp = True Then
                        Exit For
                    End If

                Next
                ' With no server reachable, the message box is shown and the jump returns False;
                ' Using still disposes the client.
                If blnTemp = False Then
                    MsgBox("Error -01219:  Unable to select primary server for data transmission.  Please notify your system administrator of this error.")
                    GoTo SkipThisShit
                End If

                Try
                    objTCPClientSocket.ReceiveBufferSize = 65536
                    objTCPClientSocket.ReceiveTimeout = 30000
                Catch ex As Exception
                End Try

                objNetwork = objTCPClientSocket.GetStream

                If objNetwork.CanWrite And objNetwork.CanRead Then

                    ' The header is SUBMIT_ATTACHMENT, a space, the remote name, a Chr(2)
                    ' separator, the size in decimal, then CrLf. Example: a 10,000-byte upload
                    ' named a.txt sends "SUBMIT_ATTACHMENT a.txt", then Chr(2), then "10000", then
                    ' CrLf.
                    Dim sendBytes As [Byte]() = Text.Encoding.UTF8.GetBytes("SUBMIT_ATTACHMENT " & OutputFile & Chr(2) & lngFileSize & CrLf)

                    objNetwork.Write(sendBytes, 0, sendBytes.Length)

                    If Silent = False Then
                        Dialog4.Show()
                        Application.DoEvents()
                    End If

                    Dim bytesFromLength As Integer
                    ' Uploads go out in 8 KB chunks, unlike the 64 KB reads used for downloads.
                    bytesFromLength = 8192

                    Dim bytesFrom() As Byte

                    lngBytesRead = lngFileSize

                    Dim strBuffer As String
                    strBuffer = ""

                    If lngFileSize > 0 Then

                        ' bytData collects the server's reply; it starts with one element, which
                        ' the first pass overwrites.
                        ReDim bytData(0)

                        ' Collects the server's first reply until the decoded text contains CrLf,
                        ' the connection closes, or a read throws.
                        While blnFinished = False

                            lngBlocksRead = lngBlocksRead + 1
                            Application.DoEvents()
                            System.Threading.Thread.Sleep(1)

                            ' The buffer has ReceiveBufferSize + 1 elements, so the copy loop
                            ' below can read index lngNumRets without running past the end.
                            bytInBuffer = New [Byte](objTCPClientSocket.ReceiveBufferSize) {}

                            Try
                                lngNumRets = objNetwork.Read(bytInBuffer, 0, objTCPClientSocket.ReceiveBufferSize)
                                If lngNumRets = 0 Then Exit While

                            Catch ex As Exception
                                blnFinished = True
                            End Try

                            ' ReDim Preserve to an upper bound of total + received keeps one spare
                            ' element at the end. The inclusive copy loop puts the buffer's unused
                            ' zero byte there, and the next pass overwrites it because copying
                            ' restarts at the old total. Example: a first read of 4 bytes fills
                            ' indices 0 to 4, with index 4 holding 0, and lngBytesReadTotal
                            ' becomes 4.
                            ReDim Preserve bytData(lngBytesReadTotal + lngNumRets)

                            For lngBytes = lngBytesReadTotal To lngNumRets + lngBytesReadTotal

                                bytData(lngBytes) = bytInBuffer(lngBytes - lngBytesReadTotal)

                            Next

                            lngBytesReadTotal = lngBytesReadTotal + lngNumRets

                            ' The whole collected reply is decoded on each pass, and the character
                            ' produced by the spare trailing byte is cut off before the CrLf
                            ' search.
                            strTempA = System.Text.Encoding.UTF8.GetString(bytData)

                            strBuffer = strTempA.Substring(0, strTempA.Length - 1)

                            If InStr(strBuffer, CrLf) > 0 Then
                                Exit While
                            End If

                        End While

                        Dim strTemp1 As String

                        Try


                            ' Only the first two characters are compared, so a reply such as "OK"
                            ' followed by more text still starts the upload. A reply shorter than
                            ' two characters throws here and is caught below, leaving the result
                            ' False.
                            strTemp1 = strBuffer.Substring(0, 2)

                            If strTemp1 = "OK" Then

                                If Not Silent Then
                                    Dialog4.Show()
                                    Dialog4.Label1.Text = "Please wait while sending file..."
                                End If
                                Application.DoEvents()

                                Dim lngSlack As Long
                                Dim lngBytesSent As Long

                                ' The file is opened read-only but shares ReadWrite, so it can be
                                ' read while another process has it open for writing.
                                Using oFile As System.IO.FileStream = New System.IO.FileStream(InputFile, System.IO.FileMode.Open, System.IO.FileAccess.Read, IO.FileShare.ReadWrite)

                                    Try
                                        oFile.Unlock(0, 100)
                                    Catch ex As Exception
                                    End Try

                                    Try
                                        ' Example: a 10,000-byte file gives a count of 10,000. With
                                        ' 8,192-byte chunks that means writes of 8,192 and then
                                        ' 1,808 bytes before the count reaches 0.
                                        lngSlack = CInt(oFile.Length)

                                        ' The send loop counts down from the length of the opened
                                        ' stream rather than the earlier FileInfo size. If CInt
                                        ' cannot hold that length, the exception is swallowed and
                                        ' the count keeps the earlier size.
                                        lngBytesRead = lngSlack

                                    Catch ex As Exception

                                    End Try

                                    lngBytesSent = 0

                                    ' The chunk shrinks for files smaller than 8,192 bytes and
                                    ' never goes below 1. Example: a 5,000-byte file uses
                                    ' 4,999-byte reads, sending 4,999 bytes and then 1. A 1-byte
                                    ' file computes 0, which is raised to 1.
                                    If bytesFromLength > lngBytesRead Then
                                        bytesFromLength = lngBytesRead - 1
                                    End If
                                    If bytesFromLength < 1 Then
                                        bytesFromLength = 1
                                    End If


                                    Try

                                        ' Each pass reads up to one chunk from the file and writes
                                        ' exactly the bytes read to the socket. The loop ends when
                                        ' the count reaches 0 or the file returns no data. Errors
                                        ' while sending are swallowed, and the server's final
                                        ' count decides success.
                                        While lngBytesRead > 0

                                            ReDim bytesFrom(bytesFromLength - 1)
                                            lngSize = oFile.Read(bytesFrom, 0, bytesFromLength)

                                            If lngSize = 0 Then Exit While

                                            If lngSize > 0 Then
                                                objNetwork.Write(bytesFrom, 0, lngSize)
                                            End If

                                            lngBytesSent = lngBytesSent + lngSize
                                            lngBytesRead = lngBytesRead - lngSize

                                            If Not Silent Then

                                                ' Here the refresh test uses the bytes left, not a
                                                ' block number, so the label updates only when the
                                                ' remainder is a multiple of 5. Example: a
                                                ' 10,000-byte file leaves 1,808 after the first
                                                ' chunk, so no update. It leaves 0 after the second,
                                                ' updating to "10 KB   (100%)".
                                                If lngBytesRead Mod 5 = 0 Then
                                                    Dim lngPercent As Integer = CCInt(((lngBytesSent * 100) / lngFileSize).ToString)
                                                    If lngFileSize > 1 Then
                                                        Dialog4.Label2.Text = (lngBytesSent / 1024).ToString("N0", New System.Globalization.CultureInfo("en-US")) & " KB" & "   (" & lngPercent & "%)"
                                                    Else
                                                        Dialog4.Label2.Text = (lngBytesReadTotal / 1024).ToString("N0", New System.Globalization.CultureInfo("en-US")) & " KB"
                                                    End If
                                                    Application.DoEvents()
                                                End If
                                            End If

                                            Application.DoEvents()
                                            ' The 10 ms pause after every 8 KB chunk paces the
                                            ' upload, so each megabyte takes at least about 1.3
                                            ' seconds.
                                            System.Threading.Thread.Sleep(10)
                                        End While

                                    Catch ex As Exception
                                    End Try
                                    For i = 1 To 100
                                        Application.DoEvents()
                                    Next
                                    Try
                                        oFile.Flush()
                                    Catch ex As Exception
                                    End Try

                                End Using


                                ' State is reset so the same collection loop can read the server's
                                ' second reply, the line giving how many bytes it stored.
                                blnFinished = False
                                lngBytesReadTotal = 0

                                ReDim bytData(0)

                                Application.DoEvents()

                                strBuffer = ""

                                While blnFinished = False
                                    lngBlocksRead = lngBlocksRead + 1

                                    Application.DoEvents()
                                    System.Threading.Thread.Sleep(1)

                                    bytInBuffer = New [Byte](objTCPClientSocket.ReceiveBufferSize) {}

                                    Try
                                        lngNumRets = objNetwork.Read(bytInBuffer, 0, objTCPClientSocket.ReceiveBufferSize)
                                        If lngNumRets = 0 Then Exit While

                                    Catch ex As Exception
                                        blnFinished = True
                                    End Try

                                    ReDim Preserve bytData(lngBytesReadTotal + lngNumRets)

                                    For lngBytes = lngBytesReadTotal To lngNumRets + lngBytesReadTotal

                                        bytData(lngBytes) = bytInBuffer(lngBytes - lngBytesReadTotal)

                                    Next

                                    lngBytesReadTotal = lngBytesReadTotal + lngNumRets

                                    strTempA = System.Text.Encoding.UTF8.GetString(bytData)

                                    strBuffer = strTempA.Substring(0, strTempA.Length - 1)
                                    If InStr(strBuffer, CrLf) > 0 Then
                                        Exit While
                                    End If

                                End While

                                ' The text before the first CrLf is the reported count; without a
                                ' CrLf, for example when the connection closed first, it is
                                ' treated as 0.
                                If strBuffer.Contains(CrLf) Then
                                    strTemp1 = strBuffer.Substring(0, InStr(strBuffer, CrLf) - 1)
                                Else
                                    strTemp1 = "0"
                                End If
                                ' The reply counts only when converting it with CCLng and back to
                                ' text gives the same string and the value is non-zero; it must
                                ' then equal the local size. Example: "10000" for a 10,000-byte
                                ' file sets blnFileOK, while "9999" leaves it False.
                                If strTemp1 = CCLng(strTemp1).ToString And CCLng(strTemp1) <> 0 Then

                                    If CCLng(strTemp1) = lngFileSize Then
                                        strTemp1 = "OK"
                                        blnFileOK = True
                                    Else
                                        strTemp1 = "Error transferring file - it may have been corrupted during transmission."
                                    End If
                                End If

                                Try


                                Catch ex As Exception
                                End Try

                            End If

                        Catch ex As Exception
                            Try


                            Catch ex2 As Exception
                            End Try
                        End Try

                        If Not Silent Then
                            Dialog4.Label2.Text = "Done!"
                            Application.DoEvents()
                        End If
                    End If
                Else
                    If objNetwork.CanRead = False Then
                        System.Console.WriteLine("cannot not write data to this stream")
                    Else
                        If objNetwork.CanWrite = False Then
                            System.Console.WriteLine(
                             "cannot read data from this stream")
                        End If
                    End If
                End If

                Try
                    objNetwork.Dispose()
                Catch ex As Exception
                End Try

            End Using

        Catch ex As Exception
            blnFileOK = False
        End Try

        If Not Silent Then
            Try
                Dialog4.Close()
            Catch ex As Exception
            End Try
        End If

        Return blnFileOK
SkipThisShit:
    End Function

    ''' <summary>
    ''' Accepts a server certificate when the chain has no policy errors, or when its only chain
    ''' status is UntrustedRoot, so a chain ending at a root not installed locally still passes; the
    ''' certificate's identity is not examined.
    ''' </summary>
    Friend Function ValidateServerCertificateOld(ByVal sender As Object, ByVal certificate As X509Certificate, ByVal chain As X509Chain, ByVal sslPolicyErrors As SslPolicyErrors) As Boolean
        sender = sender
        certificate = certificate
        If sslPolicyErrors = SslPolicyErrors.None Then Return True

        If chain.ChainStatus.Length = 1 And chain.ChainStatus(0).Status = X509ChainStatusFlags.UntrustedRoot Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Certificate callback for the SslStream in GetFileByIPSSL. The server certificate must carry
    ''' the fixed thumbprint, and it then passes under the same two conditions as
    ''' ValidateServerCertificateOld. Any other certificate is rejected. WrongCert, shared module
    ''' state, limits the warning box to the first rejection so repeated connections do not show it
    ''' again.
    ''' </summary>
    Friend Function ValidateServerCertificate(ByVal sender As Object, ByVal certificate As X509Certificate, ByVal chain As X509Chain, ByVal sslPolicyErrors As SslPolicyErrors) As Boolean

        ' The cast requires the certificate object to be an X509Certificate2 so that its
        ' Thumbprint can be read.
        Dim cert As X509Certificate2 = CType(certificate, X509Certificate2)

        If cert.Thumbprint = "85C71C7DB7A6CF9F996ADD77AB11253D79C72686" Then
            If sslPolicyErrors = SslPolicyErrors.None Then Return True
            ' AndAlso keeps ChainStatus(0) from being read when the status array is empty.
            If chain.ChainStatus.Length = 1 AndAlso chain.ChainStatus(0).Status = X509ChainStatusFlags.UntrustedRoot Then Return True
            Return False
        Else
            If Not WrongCert Then
                WrongCert = True
                MsgBox("The connection to Melvito appears to be compromized by a MITM attack.  Access to PT servers is denied.  Please contact IT to discuss appropriate remediation.")
            End If
            Return False
        End If

    End Function

    ''' <summary>
    ''' Downloads over TLS on port 7779 with the same counted read loop and pass rule as
    ''' GetFileByIP. The connection goes to SavedRemoteIP or SavedRemoteIPFailover, is wrapped in an
    ''' SslStream checked by ValidateServerCertificate, and the request line carries SavedToken. If
    ''' neither address connects, it returns False before any dialog is shown.
    ''' </summary>
    Friend Function GetFileByIPSSL(ByVal InputFile As String, ByVal OutputFile As String, Optional ByVal Silent As Boolean = False) As Boolean

        '   Uses cache servers to download files without using the
        '   mapped drives.  Handles larger files with no problems.

        Dim strTemp As String
        Dim Response As String
        Dim lngFileSize As Long
        Dim lngBlocksRead As Long
        Dim lngBlocksWritten As Long
        Dim lngBytesRead As Long
        Dim lngBytesWritten As Long
        Dim bytData() As Byte
        Dim blnFinished As Boolean
        Dim bytInBuffer() As Byte
        Dim objNetwork As System.Net.Security.SslStream
        Dim blnFileOK As Boolean

        Dim lngBytes As Long
        Dim lngNumRets As Long
        Dim lngBytesReadTotal As Long


        lngBlocksRead = 0
        lngBytesRead = 0
        lngBytesWritten = 0
        ReDim bytData(1)
        bytData(1) = 0
        lngBytesReadTotal = 0
        Dim lngSlack As Long
        Dim lngSize As Long

        blnFileOK = False
        strTemp = ""
        objNetwork = Nothing

        Try

            ' The output file is cleared for the same CreateNew reason as in GetFileByIP.
            If System.IO.File.Exists(OutputFile) Then
                Try
                    System.IO.File.SetAttributes(OutputFile, IO.FileAttributes.Normal)
                    System.IO.File.Delete(OutputFile)
                Catch ex As Exception
                End Try
            End If

            lngFileSize = GetFileSize(InputFile, False)

            Dim blnDone As Boolean

            blnDone = False


            Using objTCPClientSocket As System.Net.Sockets.TcpClient = New Net.Sockets.TcpClient()

                Try
                    ' RemoteIPFailure is module state that persists between calls, so once the
                    ' primary address fails, later calls go straight to SavedRemoteIPFailover.
                    ' When the failover also fails, the flag is cleared so the next call retries
                    ' the primary. The early Return still runs the Finally below.
                    If RemoteIPFailure Then Throw New Exception("In failover mode")
                    objTCPClientSocket.Connect(SavedRemoteIP, 7779)
                Catch ex As Exception
                    ' Try the failover as an IP address
                    RemoteIPFailure = True
                    Try
                        objTCPClientSocket.Connect(SavedRemoteIPFailover, 7779)
                    Catch exx As Exception
                        RemoteIPFailure = False
                        Return False
                    End Try
                End Try

                ' leaveInnerStreamOpen is False, so disposing the SslStream in the Finally also
                ' closes the socket's stream; ValidateServerCertificate judges the remote
                ' certificate.
                objNetwork = New System.Net.Security.SslStream(objTCPClientSocket.GetStream, False, AddressOf ValidateServerCertificate, Nothing)

                ' These 10-second timeouts apply to the TLS stream; a timed-out read inside the
                ' download loop is swallowed like any other read error.
                objNetwork.ReadTimeout = 10000
                objNetwork.WriteTimeout = 10000

                Try
                    ' The handshake uses a fixed host name, TLS 1.2 only and no revocation check.
                    ' A failed handshake shows a message but does not return. Because SslStream
                    ' reports CanRead and CanWrite as False until authenticated, control then
                    ' falls to the Else branch and the result stays False.
                    objNetwork.AuthenticateAsClient("melvito.com", Nothing, SslProtocols.Tls12, False)
                Catch ex As Exception
                    MsgBox("Error -08081:  Unable to negotiate SSL stream." & CrLf & ex.Message)
                End Try

                Try
                    objTCPClientSocket.ReceiveBufferSize = 65536
                    objTCPClientSocket.ReceiveTimeout = 30000
                Catch ex As Exception
                End Try

                If objNetwork.CanWrite And objNetwork.CanRead Then
                    ' This is the same REQUEST_PF line as in GetFileByIP, prefixed by SavedToken
                    ' and a tab.
                    Dim sendBytes As [Byte]() = Text.Encoding.UTF8.GetBytes(SavedToken & vbTab & "REQUEST_PF " & InputFile & CrLf)

                    objNetwork.Write(sendBytes, 0, sendBytes.Length)

                    If Silent = False Then
                        Dialog4.Show()
                        Application.DoEvents()
                    End If

                    Dim bytesFrom() As Byte
                    Dim bytesFromLength As Integer
                    bytesFromLength = 65536

                    ' Reads are capped at the expected size. Example: a 1,000-byte file asks for
                    ' at most 1,000 bytes per Read, while files of 65,536 bytes or more use full
                    ' 64 KB reads; sizes of 0 or less skip the loop entirely.
                    If bytesFromLength > lngFileSize Then
                        bytesFromLength = lngFileSize
                    End If

                    lngBytesRead = lngFileSize

                    If lngFileSize > 0 Then

                        Using stream As New System.IO.FileStream(OutputFile, IO.FileMode.CreateNew, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
                            Try
                                While lngBytesRead > 0
                                    lngBlocksRead = lngBlocksRead + 1

                                    ' An upper bound of bytesFromLength gives one spare element
                                    ' beyond what Read may fill.
                                    ReDim bytesFrom(bytesFromLength)

                                    lngBlocksWritten = objNetwork.Read(bytesFrom, 0, bytesFromLength)

                                    If lngBlocksWritten = 0 Then Exit While

                                    If lngBlocksWritten > 0 Then
                                        If lngBlocksWritten = bytesFromLength Then
                                            stream.Write(bytesFrom, 0, lngBlocksWritten)
                                        Else
                                            stream.Write(bytesFrom, 0, lngBlocksWritten)

                                        End If
                                        ' Only positive reads add to the written total; a read of
                                        ' 0 has already left the loop.
                                        lngBytesWritten = lngBytesWritten + lngBlocksWritten
                                    End If

                                    lngBytesRead = lngBytesRead - lngBlocksWritten

                                    If Not Silent Then
                                        If lngBlocksRead Mod 5 = 0 Then
                                            Dim lngPercent As Integer = CCInt(((lngBytesWritten * 100) / lngFileSize).ToString)
                                            If lngFileSize > 1 Then
                                                Dialog4.Label2.Text = (lngBytesWritten / 1024).ToString("N0", New System.Globalization.CultureInfo("en-US")) & " KB" & "   (" & lngPercent & "%)"
                                            Else
                                                Dialog4.Label2.Text = (lngBytesWritten / 1024).ToString("N0", New System.Globalization.CultureInfo("en-US")) & " KB"
                                            End If

                                            Application.DoEvents()
                                        End If
                                    End If
                                End While

                                ' This is a work around to fix a full disk causing an issue of losing 2 bytes on a downloaded file!
                                If lngFileSize - stream.Length = 1 Then stream.WriteByte(0)

                                stream.Flush()
                            Catch ex As Exception
                            End Try
                        End Using

                    End If

                    If Not Silent And 0 Then
                        If lngBlocksRead Mod 10 = 0 Then
                            Dim lngPercent As Integer = CCInt(((lngBytesWritten * 100) / lngFileSize).ToString)
                            If lngFileSize > 1 Then
                                Dialog4.Label2.Text = lngBytesWritten.ToString("N0", New System.Globalization.CultureInfo("en-US")) & " bytes" & "   (" & lngPercent & "%)"
                            Else
                                Dialog4.Label2.Text = lngBytesWritten.ToString("N0", New System.Globalization.CultureInfo("en-US")) & " bytes"
                            End If
                            Application.DoEvents()
                        End If
                    End If

                    If System.IO.File.Exists(OutputFile) Then
                        Try
                            System.IO.File.SetAttributes(OutputFile, IO.FileAttributes.Normal)
                        Catch ex As Exception
                        End Try
                    End If

                    ' This is the same pass rule as GetFileByIP: within one byte of the expected
                    ' size when that size is positive, or any outcome when it is below 1.
                    If lngFileSize - lngBytesWritten <= 1 And lngFileSize > 0 Or lngFileSize < 1 Then
                        blnFileOK = True
                    Else
                        blnFileOK = False
                        If lngBytesWritten > 0 Then
                            Dialog4.Label2.Text = "Error reading file"
                            System.Threading.Thread.Sleep(2)
                        End If
                    End If
                    If Silent = False Then
                        Dialog4.Label2.Text = "Done!"
                        Application.DoEvents()
                    End If

                Else
                    If objNetwork.CanRead = False Then
                        System.Console.WriteLine("cannot not write data to this stream")
                    Else
                        If objNetwork.CanWrite = False Then
                            System.Console.WriteLine(
                                 "cannot read data from this stream")
                        End If
                    End If
                End If

                Try

                Catch ex As Exception
                End Try

            End Using

        Catch ex As Exception
            ' Any exception, including a CreateNew failure on the output file, gives False, and
            ' Finally disposes the SslStream whenever one was created.
            blnFileOK = False
        Finally
            If objNetwork IsNot Nothing Then
                objNetwork.Dispose()
            End If
        End Try

        Try
            ' Close is attempted whenever Silent is False, even if the dialog was never shown;
            ' errors are ignored.
            If Silent = False Then Dialog4.Close()
        Catch ex As Exception
        End Try

        Return blnFileOK
    End Function

End Module
