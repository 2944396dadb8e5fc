' Sends text commands to servers and reads their replies, checks that a cache server answers,
' checksums a memory stream, exports a DataTable to an Excel sheet, converts RTF to XAML and maps
' serialized type names to one assembly. SendCommand and SendCommandSSL share one flow. Each
' connects, falling back to a second address, writes the command with a CrLf terminator and reads
' until the server closes its side. The reply is collected in a byte buffer that grows in
' 100000-byte steps and is decoded as UTF-8 with its last character dropped. Module state such as
' SavedLocalIP, SavedRemoteIP, SavedToken and the RemoteIPFailure flag carries addresses, the
' session token and failover mode from one call to the next.
Imports System.Diagnostics
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System
Imports System.IO
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Deployment.Application
Imports System.Drawing
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Authentication
Imports System.Net.Security
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Text
Imports System.Security.Principal
Imports System.Security.AccessControl
Imports System.Threading
Imports System.Data
Imports System.Data.SqlClient
Imports System.Threading.Thread

Imports GanttChart
Imports System.Windows.Forms.Calendar


Partial Public Module Module1


#Region "CACHE SERVER"

    ''' <summary>
    ''' Returns True only when the connect to port 7778 succeeds, the VERIFY_LOCK line is written
    ''' and a later read returns zero bytes, which happens when the server closes its side. The
    ''' content of the reply is not examined. A failed connect, or a read that runs past the 4000 ms
    ''' receive timeout, ends in a Catch and returns False.
    ''' </summary>
    Friend Function TestCacheServer(InIP As String) As Boolean
        Dim NumBytesRead As Integer = 0
        Dim ResultBytes As Byte() = New Byte(1) {}
        ResultBytes(1) = 0
        Dim TotalBytesRead As Integer = 0

        Try


            Dim FinalResult As Boolean = False
            Dim ReadComplete As Boolean = False
            Dim result As String

                Using Client As New TcpClient
                    Try
                        ' Both timeouts are in milliseconds and bound each Send or Read call, not
                        ' the Connect call.
                        Client.ReceiveTimeout = 4000
                        Client.SendTimeout = 4000
                        Client.Connect(InIP, 7778)
                    Catch ex As Exception
                        Return False
                    End Try

                    Dim NWS As NetworkStream = Client.GetStream()
                    If NWS.CanWrite And NWS.CanRead Then
                        Dim WriteString As Byte() = Encoding.UTF8.GetBytes("VERIFY_LOCK" & Module1.CrLf)
                        NWS.Write(WriteString, 0, WriteString.Length)

                        ' A zero-byte read is the only exit. If a server replies but keeps the
                        ' socket open, Read blocks until the timeout throws, and the method
                        ' returns False.
                        Do Until ReadComplete
                            NumBytesRead += 1
                            System.Threading.Thread.Sleep(1)
                            Dim BytesToStore As Byte() = New Byte(Client.ReceiveBufferSize) {}
                            Dim bytesRead As Integer = NWS.Read(BytesToStore, 0, Client.ReceiveBufferSize)
                            result = System.Text.Encoding.UTF8.GetString(BytesToStore)
                            ' ResultBytes is regrown on every pass to the bytes collected plus
                            ' one, because the copy loop below runs to bytesRead + TotalBytesRead
                            ' inclusive. After reads of 10 and 5 bytes the array has 16 elements,
                            ' and index 15 holds the zero copied from the read buffer.
                            ReDim Preserve ResultBytes(TotalBytesRead + bytesRead)

                            For i As Integer = TotalBytesRead To bytesRead + TotalBytesRead
                                ResultBytes(i) = BytesToStore(i - TotalBytesRead)
                            Next

                            TotalBytesRead += bytesRead

                            If bytesRead = 0 Then
                                Exit Do
                            End If
                        Loop
                        FinalResult = True
                    Else
                        If NWS.CanRead = False Then
                            Console.WriteLine("cannot not write data to this stream")
                        ElseIf NWS.CanWrite = False Then
                            Console.WriteLine("cannot read data from this stream")
                        End If
                        result = "E"
                        FinalResult = False
                    End If
                End Using


            Return FinalResult

        Catch ex As Exception
            Return False
        End Try
    End Function


#End Region


    ''' <summary>
    ''' Builds a new workbook through Excel COM interop and leaves Excel open for the user instead
    ''' of writing a file. With AlternateExcelExport False, the table is copied into a
    ''' two-dimensional Object array and written to the sheet in one Range.Value assignment.
    ''' Otherwise the sheet is filled from the clipboard, and dt is not read.
    ''' </summary>
    Friend Function sqltabletocsvorxls(ByVal dt As DataTable, ByRef strpath As String, ByVal dtype As String, includeheader As Boolean) As Integer


        strpath = strpath
        dtype = dtype
        Dim iout As Integer = 0

        Dim oExcel As New Microsoft.Office.Interop.Excel.Application()

        oExcel.Visible = False

        Dim oBooks As Microsoft.Office.Interop.Excel.Workbooks = oExcel.Workbooks
        Dim oBook As Microsoft.Office.Interop.Excel.Workbook = oBooks.Add
        Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet = oBook.Worksheets(1)

        Dim drow As DataRow
        Dim x As Integer
        Dim my_row As Integer
        Dim acolumn As DataColumn
        ' rngHead is the whole first row. Both branches make it bold with a grey fill, so it looks
        ' like a header only when row 1 holds column names.
        Dim rngHead As Microsoft.Office.Interop.Excel.Range = oSheet.Rows.Item(1)
        If AlternateExcelExport = False Then

            Try

                oSheet.Columns.HorizontalAlignment = 2
                oSheet.Columns.Font.Name = "Times New Roman" 'Change the font of all cells to Times New Roman.
                rngHead.Font.Bold = 1
                rngHead.Interior.ColorIndex = 15 ' grey
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


            Try

                ' Writes the column names cell by cell into row 1. The array assignment further
                ' down writes the same names to row 1 again, so the sheet ends up with a single
                ' header row.
                If includeheader = True Then
                    For Each acolumn In dt.Columns
                        x = x + 1
                        oSheet.Cells(1, x) = acolumn.ColumnName
                    Next
                    my_row = 1
                Else
                    my_row = 0
                End If

            Catch sqlerror As Exception

            End Try

            ' CancelExcel is cleared at the start of each export. The check at the end reads it
            ' again, so Excel is shown unless the flag becomes True while the export runs.
            CancelExcel = False

            Dim ExportCancelled As Boolean = False

            Dim rowcnt As Integer

            Dim Arr(,) As Object
            ' VB bounds are inclusive, so the array has one more row and column than the data. Row
            ' 0 holds the column names when includeheader is True, and table rows follow them.
            ReDim Arr(dt.Rows.Count + 1, dt.Columns.Count)

            Dim ArrResult(,) As Object
            Dim Rng As Microsoft.Office.Interop.Excel.Range

            For colcnt = 0 To dt.Columns.Count - 1
                If includeheader = True Then Arr(0, colcnt) = dt.Columns(colcnt).ColumnName
            Next

            For rowcnt = 1 To dt.Rows.Count

                For colcnt = 0 To dt.Columns.Count - 1
                    ' With a header, table row r (counted from 1) goes to array row r. Without
                    ' one, it goes to r - 1, so array row 0 holds the first data row.
                    Arr(If(includeheader, rowcnt, rowcnt - 1), colcnt) = dt.Rows(rowcnt - 1).Item(colcnt)
                Next


            Next

            ArrResult = Arr
            ' The range is sized from the array, not the table, so it includes the spare bottom
            ' row and right column. For a 3-row, 2-column table with a header, the array is 5 by 3
            ' and the range is A1:C5. Names go in row 1 and data in rows 2 to 4, while row 5 and
            ' column C stay empty.
            Rng = oSheet.Range("A1").Resize(ArrResult.GetLength(0), ArrResult.GetLength(1))
            Rng.Value = ArrResult

        Else

            CancelExcel = False
            oExcel.DisplayAlerts = False
            ' Calculation is manual and alerts are off only around the paste, and both are
            ' restored afterwards. This keeps pasted formulas from recalculating during the paste
            ' and suppresses Excel prompts.
            oExcel.Calculation = Microsoft.Office.Interop.Excel.XlCalculation.xlCalculationManual
            Dim oRng As Microsoft.Office.Interop.Excel.Range

            oRng = oSheet.Range("1:1").Cells


            oRng.Select()

            ' PasteSpecial pastes whatever the clipboard holds at the selected row 1, so the data
            ' must be on the clipboard before this method runs.
            oSheet.PasteSpecial()

            oExcel.Calculation = Microsoft.Office.Interop.Excel.XlCalculation.xlCalculationAutomatic
            oExcel.DisplayAlerts = True


            rngHead.Font.Bold = 1
            rngHead.Interior.ColorIndex = 15

            oRng.Select()

        End If

        ' &[Page], &[Pages], &[Date] and &[Time] are Excel header codes, filled in with the page
        ' number, page count, date and time when the sheet is printed.
        oSheet.PageSetup.LeftHeader = "&[Page] of &[Pages]"
        oSheet.PageSetup.RightHeader = "&[Date] &[Time]"
        oSheet.PageSetup.HeaderMargin = 5
        oSheet.PageSetup.BottomMargin = 5
        oSheet.PageSetup.LeftMargin = 5
        oSheet.PageSetup.RightMargin = 5
        oSheet.PageSetup.TopMargin = 25
        oSheet.Columns.AutoFit()
        oSheet.Rows.AutoFit()

        ' When not cancelled, the COM references are only released from these variables and Excel
        ' stays running and visible. When cancelled, the workbook is closed without saving and
        ' Excel is told to quit.
        If CancelExcel = False Then
            oExcel.Visible = True
        Else
            oBook.Close(False)
            oExcel.Quit()
        End If

        oSheet = Nothing
        oBook = Nothing
        oBooks = Nothing
        oExcel = Nothing

        Return iout
    End Function


    ''' <summary>
    ''' Computes a table-driven, bit-reflected CRC over the bytes from the stream's current position
    ''' to its end, reading 4096 bytes at a time. The stream is not rewound, so the caller must
    ''' position it first. The register starts at all ones and is inverted at the end. Any exception
    ''' returns an empty string.
    ''' </summary>
    Friend Function GetCRC32(FS As MemoryStream) As String
        Try
            Dim lLng As Integer
            Dim lTemp As Integer
            lLng = &HFFFFFFFF
        Dim bytBuff(4096) As Byte
        Dim FileSize As Integer = 0
        Dim iSize As Integer = 4096
        FileSize = FS.Read(bytBuff, 0, iSize)
        Dim lTable(256) As Integer
        Dim lValue As Integer
        Dim lPoly As Integer = -306674912
        Dim i As Integer, j As Integer

        ' Builds the 256-entry lookup table. Each byte value is shifted right eight times and
        ' XORed with lPoly whenever the bit shifted out is 1.
        For i = 0 To 255
            lValue = i
            For j = 8 To 1 Step -1
                If lValue And 1 Then
                    ' VB has no unsigned right shift on Integer, so a one-bit logical shift is
                    ' emulated. Clearing bit 0 makes the division by 2 exact, and the &H7FFFFFFF
                    ' mask clears the sign bit a negative value keeps. For -2 (&HFFFFFFFE), -2 \ 2
                    ' = -1, and -1 And &H7FFFFFFF = &H7FFFFFFF, which is the unsigned shift of
                    ' &HFFFFFFFE.
                    lValue = ((lValue And &HFFFFFFFE) \ 2) And &H7FFFFFFF
                    lValue = lValue Xor lPoly
                Else
                    lValue = ((lValue And &HFFFFFFFE) \ 2) And &H7FFFFFFF
                End If
            Next j
            lTable(i) = lValue
        Next i

        While FileSize > 0
            For i = 0 To FileSize - 1
                ' For each byte, the low eight register bits XORed with the input byte select a
                ' table entry. The register is then shifted right eight bits and XORed with that
                ' entry.
                lTemp = (lLng And &HFF) Xor bytBuff(i)
                ' Same emulation for an eight-bit shift. For &HFFFFFFFF, masking with &HFFFFFF00
                ' gives -256, -256 \ 256 gives -1, and And &HFFFFFF leaves &H00FFFFFF.
                lLng = ((lLng And &HFFFFFF00) \ 256) And &HFFFFFF
                lLng = lLng Xor lTable(lTemp)
            Next i
            FileSize = FS.Read(bytBuff, 0, iSize)
        End While

        ' Hex does not pad, so leading zero digits are dropped: a checksum of &H0000ABCD comes
        ' back as ABCD. An empty stream never enters the loop, so Not &HFFFFFFFF is 0 and the
        ' result is "0".
        GetCRC32 = Hex(Not (lLng))
        Catch ex As Exception
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Sends one command line over plain TCP and returns the reply as text. TimeOut is in seconds.
    ''' The result is one of: the reply minus its last character; an empty string for an OK reply or
    ''' an unusable stream; the text False when no address accepts the connection; Nothing from the
    ''' cache-server loop; or an Error or Invalid result message.
    ''' </summary>
    Friend Function SendCommand(Command As String, Optional TimeOut As Integer = 5, Optional Server As String = "", Optional Port As Integer = 89, Optional BackupServer As String = "") As String
        Dim NetStream As NetworkStream
        Dim ReturnString As String
        Dim ActiveIP As String = ""

        ' Server falls back first to SavedLocalIP and then to a fixed address, and BackupServer
        ' falls back to another fixed address.
        If String.IsNullOrEmpty(Server) = True Then
            Server = SavedLocalIP
        End If

        If String.IsNullOrEmpty(Server) = True Then
            Server = "10.0.0.177"
        End If

        If String.IsNullOrEmpty(BackupServer) = True Then
            BackupServer = "10.0.0.217"
        End If


        ReturnString = ""
        Dim NewTime As String = DateIze(NewNow)

        Try

            Dim NumBytesRead As Integer = 0, TotalBytesRead As Integer = 0
            Dim ResultBytes As Byte() = New Byte(1) {}
                    ResultBytes(1) = 0
                Dim FinalResult As Boolean = False
            Using Client As New TcpClient

                Dim bConnected As Boolean = False

                ' If no server address is available, try each cache server until one of them accepts the connection
                If String.IsNullOrEmpty(Server) = False Then
                    ' If a specific server address was provided, attempt to connect there, then to the backup server
                    Try
                        ' The primary is tried first. If Connect throws, the backup is tried, and
                        ' if that also throws, the string False is returned.
                        Client.Connect(Server, Port)
                        bConnected = True
                        ActiveIP = Server
                    Catch ex As Exception
                        Try
                            Client.Connect(BackupServer, Port)
                            bConnected = True
                            ActiveIP = BackupServer
                        Catch ex2 As Exception
                            Dim strT As String = ex2.Message
                            Return False.ToString
                        End Try

                    End Try

                Else
                    ' Retries until a connect succeeds, giving up with Nothing only when
                    ' CacheServerPrimary is empty. After each failure, SelectBestCacheServer runs
                    ' before SelectIP is asked again, and DoEvents processes pending window
                    ' messages between attempts.
                    Do Until bConnected = True
                        If String.IsNullOrEmpty(Module1.CacheServerPrimary) = True Then
                            Return Nothing
                        End If

                        Application.DoEvents()

                        Try
                            Client.Connect(SelectIP(), Port)
                            bConnected = True
                            ActiveIP = SelectIP()
                        Catch ex2 As Exception
                            Dim strT As String = ex2.Message
                            Module1.SelectBestCacheServer()
                        End Try
                    Loop
                End If

                    Dim NWS As NetworkStream = Client.GetStream()
                    Try
                    ' TimeOut seconds become milliseconds, so the default of 5 gives 5000 ms per
                    ' read and write. These are set after Connect, so they do not limit the
                    ' connection attempt.
                    NWS.ReadTimeout = 1000 * TimeOut
                    NWS.WriteTimeout = 1000 * TimeOut
                    Client.ReceiveTimeout = 1000 * TimeOut
                    Client.SendTimeout = 1000 * TimeOut
                Catch ex As Exception

                End Try

                Try

                    If NWS.CanWrite And NWS.CanRead Then

                        Dim WriteString As Byte() = Encoding.UTF8.GetBytes(Command & Module1.CrLf)
                        NWS.Write(WriteString, 0, WriteString.Length)

                            ReDim ResultBytes(100000)

                        ' FinalResult is never set inside this loop, so the loop ends only through
                        ' Exit Do. That happens on a read exception such as a timeout, or on a
                        ' zero-byte read after the first pass. Bytes already collected are decoded
                        ' after either exit.
                        Do Until FinalResult = True

                            NumBytesRead += 1

                            Try

                                Application.DoEvents()
                                Sleep(0)
                                ' Build buffer memory stream
                                Dim BytesToStore As Byte() = New Byte(Client.ReceiveBufferSize) {}

                                ' Read data in to buffer byte array (blocking read!)
                                Dim bytesRead As Integer
                                Try
                                    bytesRead = NWS.Read(BytesToStore, 0, Client.ReceiveBufferSize)
                                Catch ex As Exception
                                    ' No data
                                    Exit Do
                                End Try
                                ' Process bytes read so far

                                ' Verify buffer array size
                                If TotalBytesRead + bytesRead >= ResultBytes.Length Then
                                    ' The buffer starts with 100001 elements. It grows by about
                                    ' 100000 whenever the next chunk could reach its end, which
                                    ' leaves room for the extra byte the copy loop writes at
                                    ' TotalBytesRead + bytesRead.
                                    ReDim Preserve ResultBytes(TotalBytesRead + 100000)
                                End If

                                For i As Integer = TotalBytesRead To bytesRead + TotalBytesRead
                                    ResultBytes(i) = BytesToStore(i - TotalBytesRead)
                                Next

                                TotalBytesRead += bytesRead

                                ' A zero-byte read on the first pass does not end the loop,
                                ' because NumBytesRead is still 1, so the read is tried once more.
                                If bytesRead = 0 And NumBytesRead > 1 Then
                                    Exit Do
                                End If
                            Catch ex As Exception
                                ' No data
                                Exit Do
                                End Try

                        Loop

                            ' Trims the array to TotalBytesRead + 1 elements. The last element is
                            ' the zero copied from past the final chunk, which decodes to a
                            ' trailing null character that Substring removes. A 2-byte reply OK
                            ' becomes 3 elements, decodes to OK plus a null, is cut back to OK and
                            ' is then returned as an empty string.
                            ReDim Preserve ResultBytes(TotalBytesRead)
                            Try
                                Dim strTemp As String = System.Text.Encoding.UTF8.GetString(ResultBytes)
                                If strTemp.Length > 0 Then
                                    ReturnString = strTemp.Substring(0, strTemp.Length - 1)
                                End If

                                ' An empty or whitespace reply, including a first read that timed
                                ' out before any data arrived, becomes a message naming the
                                ' address that was connected.
                                If String.IsNullOrWhiteSpace(ReturnString) = True Then
                                    ReturnString = "Invalid result returned from server " & ActiveIP & "."
                                End If
                                If Trim(UCase(ReturnString)) = "OK" Then ReturnString = ""

                            Catch ex As Exception
                                ReturnString = "Error -32384:  " & ex.Message
                        End Try

                    End If
                Catch ex As Exception
                    ' Each nesting level uses its own error number, so the number shows whether
                    ' decoding, the stream exchange or the setup failed.
                    ReturnString = "Error -32385:  " & ex.Message
                End Try

            End Using

        Catch ex As Exception
            ReturnString = "Error -32386:  " & ex.Message
        End Try
        Return ReturnString

    End Function

    ''' <summary>
    ''' TLS form of SendCommand. With IsString True it returns the reply as a string minus its last
    ''' character. With IsString False it returns the raw Byte array, one element longer than the
    ''' data because of the copied extra byte. Nothing means no connection was made; an empty string
    ''' means an unusable stream or a caught exception.
    ''' </summary>
    Friend Function SendCommandSSL(Command As String, IsString As Boolean, Optional Timeout As Integer = 30, Optional Port As Integer = 7779, Optional OverrideIP As String = "") As Object
        Dim ReturnString As String
        Dim NumBytesRead As Integer = 0, TotalBytesRead As Integer = 0
        Dim ResultBytes As Byte() = New Byte(1) {}
        Dim AdditionalBytesRead As Integer
        Dim ExtraByte As Integer = 0
        Dim HeaderCallback As System.Runtime.Remoting.Messaging.HeaderHandler = Nothing
        Dim DataStream As SslStream = Nothing
        ResultBytes(1) = 0
        ReturnString = ""
        Dim FinalResult As Boolean = False


            Try

                Using ClientConnection As New TcpClient
                ' Without OverrideIP, the module-level RemoteIPFailure flag picks the address.
                ' While it is False, SavedRemoteIP is tried, and a failure sets the flag and tries
                ' SavedRemoteIPFailover. While it is True, the primary is skipped by throwing at
                ' once. A failover success leaves the flag set; a failover failure clears it, so
                ' the next call starts at the primary.
                If String.IsNullOrEmpty(OverrideIP) = True Then
                    Try
                        If RemoteIPFailure = True Then
                            Throw New Exception("In failover mode")
                        End If

                        ClientConnection.Connect(SavedRemoteIP, Port)
                    Catch ex As Exception
                        RemoteIPFailure = True
                        Try
                            ClientConnection.Connect(SavedRemoteIPFailover, Port)
                        Catch ex1 As Exception
                            RemoteIPFailure = False
                                Return Nothing
                            End Try
                    End Try
                    Else
                    Try
                        ' OverrideIP skips both stored addresses and leaves RemoteIPFailure
                        ' unchanged.
                        ClientConnection.Connect(OverrideIP, Port)
                    Catch ex As Exception
                        Return Nothing
                    End Try
                    End If
                ' Server certificates are judged by ValidateServerCertificate. Because
                ' leaveInnerStreamOpen is False, disposing the SslStream also closes the network
                ' stream.
                DataStream = New SslStream(ClientConnection.GetStream, False, New System.Net.Security.RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate), Nothing)
                    ' Timeout is in seconds, so the default of 30 gives 30000 ms per read and
                    ' write.
                    DataStream.ReadTimeout = Timeout * 1000
                    DataStream.WriteTimeout = Timeout * 1000

                    Try
                        ' The handshake asks for TLS 1.2 only, sends no client certificates and
                        ' skips revocation checking. A failure is shown in a message box, and
                        ' execution continues to the CanRead and CanWrite test.
                        DataStream.AuthenticateAsClient("server.example", Nothing, SslProtocols.Tls12, False)
                    Catch ex As Exception
                        MsgBox("Error -98981:  Unable to negotiate SSL stream." + Module1.CrLf + ex.Message)
                    End Try

                    If DataStream.CanWrite And DataStream.CanRead Then
                        ' On the default port 7779, the command is prefixed with SavedToken and a
                        ' tab. Any other port receives the bare command line.
                        Dim CommandString = SavedToken & vbTab & Command & Module1.CrLf
                        If Port <> 7779 Then
                            CommandString = Command & Module1.CrLf
                        End If
                        Dim WriteString As Byte() = Encoding.UTF8.GetBytes(CommandString)

                        DataStream.Write(WriteString, 0, WriteString.Length)
                        ReDim ResultBytes(100000)

                        ' As in SendCommand, the loop ends only on a zero-byte read after the
                        ' first pass. There is no inner Catch here, so a read timeout reaches the
                        ' outer empty Catch and the method returns an empty string, dropping any
                        ' partial reply.
                        Do Until FinalResult = True

                            NumBytesRead += 1

                            ' Build buffer memory stream
                            Dim BytesToStore As Byte() = New Byte(ClientConnection.ReceiveBufferSize) {}

                            ' Read data in to buffer byte array (blocking read!)
                            AdditionalBytesRead = DataStream.Read(BytesToStore, 0, ClientConnection.ReceiveBufferSize)

                            ' Process bytes read so far

                            ' Verify buffer array size
                            If TotalBytesRead + AdditionalBytesRead >= ResultBytes.Length Then
                                ' Same growth rule as SendCommand: 100001 elements at first,
                                ' extended by about 100000 when the next chunk plus the extra
                                ' copied byte would not fit.
                                ReDim Preserve ResultBytes(TotalBytesRead + 100000)
                            End If

                            For i As Integer = TotalBytesRead To AdditionalBytesRead + TotalBytesRead
                                ResultBytes(i) = BytesToStore(i - TotalBytesRead)
                            Next

                            TotalBytesRead += AdditionalBytesRead

                            If AdditionalBytesRead = 0 And NumBytesRead > 1 Then
                                Exit Do
                            End If
                        Loop
                        ReDim Preserve ResultBytes(TotalBytesRead)

                        If IsString = True Then
                            Dim strTemp As String = System.Text.Encoding.UTF8.GetString(ResultBytes)
                            Return strTemp.Substring(0, strTemp.Length - 1)
                        Else
                            Return ResultBytes
                        End If
                    Else
                        If DataStream.CanRead = False Then
                            Console.WriteLine("cannot not write data to this stream")
                        ElseIf DataStream.CanWrite = False Then
                            Console.WriteLine("cannot read data from this stream")
                        End If
                        Return ""
                    End If

                End Using

            Catch ex As Exception
            Finally
            ' Runs after the Using has disposed the TcpClient, on every exit path, including the
            ' Returns inside the Try.
            DataStream?.Dispose()
        End Try

        Return ""
    End Function

    Friend Class MyBinder
        Inherits SerializationBinder
        ''' <summary>
        ''' Maps every incoming type to PrivoLia.&lt;second dot-separated part of typeName&gt; in
        ''' the PrivoLia assembly and ignores assemblyName. For example, "X.Task" binds to
        ''' "PrivoLia.Task, PrivoLia". A name without a dot throws.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, _
        ByVal typeName As String) As Type
            Dim currentAssembly As Assembly =
                [Assembly].GetExecutingAssembly()
            Dim st As String = "PrivoLia"
            ' st contains no comma, so Split(...)(0) is the whole string. Only the second
            ' dot-separated segment of typeName is kept, so A.B.C binds to PrivoLia.B. If that
            ' type cannot be found, Type.GetType returns Nothing rather than throwing.
            Return Type.GetType(st.Split(New Char() {","c})(0) & "." &
                typeName.Split(New Char() {"."c})(1) & ", " & st)
        End Function 'BindToType 

    End Class 'MyBinder
    ''' <summary>
    ''' Converts RTF to WPF flow-document XAML by loading it into an off-screen WPF RichTextBox and
    ''' saving the whole document range as Xaml. WPF controls require an STA thread, so the caller
    ''' must be on one. Null or empty input returns an empty string.
    ''' </summary>
    Friend Function ConvertRtfToXaml(rtfText As String) As String

        Dim TempRichTextBox As New Windows.Controls.RichTextBox
        Dim ConversionTextRange As Windows.Documents.TextRange
        ' Convert rtfText to XAML, based on Windows.Controls.RichTextBox control of WPF
        If String.IsNullOrEmpty(rtfText) = True Then
            Return ""
        Else
            ' Load rtfText into TextRange object
            ConversionTextRange = New Windows.Documents.TextRange(TempRichTextBox.Document.ContentStart, TempRichTextBox.Document.ContentEnd)
            Using inStream As New MemoryStream()
                ' StreamWriter encodes as UTF-8 by default. The seek back to 0 after Flush lets
                ' Load read from the start of the RTF.
                Using writer As New StreamWriter(inStream)
                    writer.Write(rtfText)
                    writer.Flush()
                    inStream.Seek(0, SeekOrigin.Begin)
                    ' Load does not close the IO stream after loading
                    ConversionTextRange.Load(inStream, System.Windows.Forms.DataFormats.Rtf)
                End Using
            End Using

            Using outStream As New MemoryStream()
                ' Need to create the position pointers at the beginning of the method; otherwise it throws exceptions
                ConversionTextRange = New Windows.Documents.TextRange(TempRichTextBox.Document.ContentStart, TempRichTextBox.Document.ContentEnd)
                ' Save does not close the IO stream after saving to allow support for multiple formats
                ConversionTextRange.Save(outStream, System.Windows.DataFormats.Xaml)
                ' Save leaves the position at the end, so the stream is rewound before ReadToEnd
                ' returns the whole XAML text.
                outStream.Seek(0, SeekOrigin.Begin)
                Using reader As New StreamReader(outStream)
                    Return reader.ReadToEnd()
                End Using
            End Using

        End If
    End Function


End Module
