Imports System.IO
Imports System.Net.Sockets
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Authentication

''' <summary>
''' Administers a cache server over TCP from a dialog. The user picks a server, the form requests
''' its status and shows the reported data location and configuration, and a system administrator
''' can push new settings or a restart command. Button4 copies the chosen host into Label4, and
''' every connection the form makes reads that label, so a server must be opened before polling,
''' updating or restarting. GetUpdateFromServer is the shared status path: Button4 calls it once,
''' Timer1 calls it repeatedly while looping, and InUpdate guards it against overlapping runs.
''' Timer2 separately refreshes the active-server and network-health labels.
''' </summary>
Public Class Form9

    ''' <summary>
    ''' Set at the start of GetUpdateFromServer and cleared on each of its early exits and at its
    ''' end; while it is True, further calls return at once without connecting.
    ''' </summary>
    Friend InUpdate As Boolean

    ''' <summary>
    ''' Prepares fonts and the server list, then starts the status-label timer; Timer1 only receives
    ''' its interval here and stays off until Button1 starts looping.
    ''' </summary>
    Private Sub Form9_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Font = New Font("Microsoft Sans Serif", 8)
        Dim myFontHeight As Single = ComboBox1.Font.Height
        Dim NewFont As New Font(ComboBox1.Font.Name, myFontHeight)
        ' The replacement font uses the combo box's pixel height as its size and is applied only
        ' when the global scale factor differs from 1.
        If Not DPIScale = 1 Then
            ComboBox1.Font = NewFont
            TextBox1.Font = NewFont
            TextBox2.Font = NewFont
            TextBox3.Font = NewFont
            TextBox4.Font = NewFont
        End If
        CenterToScreen()

        ComboBox1.Items.Clear()
        ' In SSL mode only the saved remote server and, if set, its failover are offered;
        ' otherwise line feeds are removed and the cached list is split on backslashes, so
        ' "a\<LF>b\" yields items "a" and "b" and blank pieces are dropped.
        If LoadBySSL Then
            ComboBox1.Items.Add(SavedRemoteIP)
            If Not String.IsNullOrEmpty(SavedRemoteIPFailover) Then ComboBox1.Items.Add(SavedRemoteIPFailover)
            Label10.Text = "Access to remote servers only."
        Else
            Dim MyString As String = CacheServerList.Replace(vbLf, "")
            Dim MyList As String() = MyString.Split("\"c)
            For Each item As String In MyList
                If Not String.IsNullOrWhiteSpace(item) Then ComboBox1.Items.Add(Trim(item))
            Next

            Label10.Text = "Access to local servers."
        End If
        ComboBox1.Text = ""
        TextBox1.Text = ""

        Timer1.Interval = 2000
        ' Timer2 ticks five times a second to keep the status labels current; Timer1's 2000 ms
        ' interval sets the pace of looped status polls.
        Timer2.Interval = 200
        Timer2.Enabled = True
    End Sub

    ''' <summary>
    ''' Cleans the inputs first so the emptiness check sees the cleaned text, then stops looping and
    ''' records the host in Label4, which every later connection reads.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        'Open selected cache server
        ComboBox1.Text = CleanInput(ComboBox1.Text)
        TextBox2.Text = CleanInput(TextBox2.Text)
        TextBox3.Text = CleanInput(TextBox3.Text)
        TextBox4.Text = CleanInput(TextBox4.Text)

        If String.IsNullOrEmpty(ComboBox1.Text) Then
            MsgBox("Please choose a cache server first.")
            Exit Sub
        End If
        Label4.Text = ComboBox1.Text
        Timer1.Enabled = False
        Button1.Text = "Start Loop Update"
        Button2.Enabled = True
        Button3.Enabled = True
        GetUpdateFromServer()
    End Sub

    ''' <summary>
    ''' Sends one status request and fills the form from the reply. Plain mode connects on port 7778
    ''' and uses the raw NetworkStream; SSL mode connects on port 7779, wraps the stream in an
    ''' SslStream and authenticates as a TLS 1.2 client, with certificate checks handed to
    ''' ValidateServerCertificate.
    ''' </summary>
    Friend Sub GetUpdateFromServer(Optional TimerTrip As Boolean = False)

        Dim Result As String = ""
        Dim Index As Integer
        Dim StoreResult As String
        Dim ResultBuffer(1) As Byte
        Dim ResultBufferBufferCount As Integer = 0
        Dim ResultCount As Integer = 0
        Dim i As Integer

        ResultBuffer(1) = 0
        ' Checked before it is set, so a poll that arrives while one is running is dropped rather
        ' than queued.
        If InUpdate Then Exit Sub
        InUpdate = True

        Dim sslStream As SslStream = Nothing
        Try

            'Prepare & Send request
            Using MyClient As New TcpClient
                Dim pingSuccess As Boolean = False
                ' An empty primary cache server triggers SelectBestCacheServer before connecting,
                ' but the connection itself still goes to the host in Label4.
                If String.IsNullOrEmpty(CacheServerPrimary) Then
                    SelectBestCacheServer()
                End If

                Dim stream As NetworkStream = Nothing
                If Not LoadBySSL Then
                    ' Connect to the server.
                    Try
                        MyClient.Connect(Trim(Label4.Text), 7778)
                        pingSuccess = True
                    Catch ex As Exception
                        ' Each connection failure clears InUpdate before leaving, since otherwise
                        ' every later poll would be ignored.
                        InUpdate = False
                        TextBox1.Text = ex.Message
                        Exit Sub
                    End Try
                    ' Get a client stream for reading and writing.
                    '  The stream must be closed to release resources
                    stream = MyClient.GetStream()
                Else
                    ' Connect to the server.
                    Try
                        MyClient.Connect(Trim(Label4.Text), 7779)
                        pingSuccess = True
                    Catch ex As Exception
                        TextBox1.Text = ex.Message
                        InUpdate = False
                        Exit Sub
                    End Try
                    ' Get a client stream for reading and writing.
                    '  The stream must be closed to release resources
                    sslStream = New SslStream(MyClient.GetStream(), False, New RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate), Nothing)
                    ' Reads and writes on the TLS stream time out after 5 seconds, while the
                    ' socket receive timeout set below is 30 seconds.
                    sslStream.ReadTimeout = 5000
                    sslStream.WriteTimeout = 5000
                    Try
                        ' The host name passed here is the name the server certificate is matched
                        ' against; the final False turns off the certificate revocation check.
                        sslStream.AuthenticateAsClient("melvito.com", Nothing, SslProtocols.Tls12, False)
                    Catch ex As Exception
                        TextBox1.Text = ex.Message
                        InUpdate = False
                        Exit Sub
                    End Try
                End If

                ' Buffer size and timeout are set on a best-effort basis; if setting them fails,
                ' the defaults remain and the request still goes ahead.
                Try
                    MyClient.ReceiveBufferSize = 64 * 1024
                    MyClient.ReceiveTimeout = 30000
                Catch ex As Exception
                    'do nothing
                End Try

                Dim done As Boolean = False
                ' The request is a single line, "REQUEST_STATUS" followed by CrLf, written to
                ' whichever stream the current mode uses.
                If ((Not LoadBySSL) AndAlso stream.CanWrite And stream.CanRead) OrElse ((LoadBySSL) AndAlso sslStream.CanWrite And sslStream.CanRead) Then

                    ' Translate the passed message into UTF-8 and store it as a Byte array.
                    Dim data As [Byte]() = System.Text.Encoding.UTF8.GetBytes("REQUEST_STATUS" & CrLf)

                    If Not LoadBySSL Then
                        ' Send the message to the connected TcpServer. 
                        stream.Write(data, 0, data.Length)
                    Else

                        sslStream.Write(data, 0, data.Length)

                    End If

                    ' Receive the TcpServer response.

                    While Not done
                        ' Reads until the server closes the connection, which Read signals by
                        ' returning 0. Each chunk is decoded and appended to Result, so the whole
                        ' reply is collected before any parsing.
                        ResultCount += 1
                        Threading.Thread.Sleep(1)
                        ' Buffer to store the response bytes.
                        Dim tempBuffer(MyClient.ReceiveBufferSize) As Byte
                        If Not LoadBySSL Then

                            ' Read the next batch of the response bytes.
                            i = stream.Read(tempBuffer, 0, MyClient.ReceiveBufferSize)
                        Else

                            ' Read the next batch of the response bytes.
                            i = sslStream.Read(tempBuffer, 0, MyClient.ReceiveBufferSize)

                        End If

                        ' Each chunk is decoded from UTF-8 on its own, using only the i bytes
                        ' actually read.
                        Result = Result + System.Text.Encoding.UTF8.GetString(tempBuffer, 0, i)

                        'Extend Buffer Space
                        ReDim Preserve ResultBuffer(ResultBufferBufferCount + i)

                        ' Copies the chunk after the bytes already held; for example, with 10
                        ' bytes held and i = 5 the array is resized to upper bound 15 and
                        ' positions 10 through 15 are written.
                        For bufferIndex As Integer = ResultBufferBufferCount To i + ResultBufferBufferCount
                            ResultBuffer(bufferIndex) = tempBuffer(bufferIndex - ResultBufferBufferCount)
                        Next
                        ResultBufferBufferCount += i

                        ' A zero-length read ends the loop; that chunk held no bytes, so Result is
                        ' unchanged by it.
                        If i = 0 Then
                            Exit While
                        End If
                    End While
                Else
                    ' Server was not active.
                    If ((Not LoadBySSL) AndAlso Not stream.CanRead) OrElse ((LoadBySSL) AndAlso Not sslStream.CanRead) Then
                        Console.WriteLine("cannot not write data to this stream")
                    Else
                        If ((Not LoadBySSL) AndAlso Not stream.CanWrite) OrElse ((LoadBySSL) AndAlso Not sslStream.CanWrite) Then
                            Console.WriteLine("cannot read data from this stream")
                        End If
                    End If
                    ' A stream that cannot be read or written leaves Result empty.
                    Result = ""
                End If
            End Using
        Catch e As Exception
            ' Any exception during connect, send or receive is shown in TextBox1, and the method
            ' ends without touching the other fields.
            Result = e.Message
            TextBox1.Text = Result
            Try
            Catch ex As Exception
                'do nothing
            End Try
            InUpdate = False
            Exit Sub
        Finally
            ' The Using block disposes the TcpClient, but the SslStream is declared outside it, so
            ' it is disposed here, including after the early exits inside the Try.
            If sslStream IsNot Nothing Then
                sslStream.Dispose()
            End If
        End Try

        TextBox1.Text = Result
        ' A reply beginning with "STATUS", in any case, enables the controls and is parsed; any
        ' other reply clears the location and configuration fields and disables all three action
        ' buttons.
        If UCase(Result.Substring(0, 6)) = "STATUS" Then
            Button1.Enabled = True
            ' While looping, Button2 and Button3 stay disabled, as Button1 left them.
            If Not Button1.Text = "Stop Loop Update" Then
                Button2.Enabled = True
                Button3.Enabled = True
            End If

            'Get Data Location
            Try
                ' InStr is 1-based and Substring is 0-based, so with "Data location:" at the very
                ' start Index is 1 and the value is read from index 16 up to the next CrLf, with
                ' stray CR and LF characters stripped.
                Index = InStr(Result, "Data location:")
                StoreResult = Result.Substring(Index + 15, Result.Length - Index - 15)
                Index = InStr(StoreResult, CrLf)
                TextBox2.Text = Trim(StoreResult.Substring(0, Index).Replace(vbLf, "").Replace(vbCr, ""))
            Catch ex As Exception
                ' A parse failure disables the settings button, so incomplete settings are not
                ' sent back to the server.
                Button2.Enabled = False
                TextBox2.Text = ""

                MsgBox("Error -00101:  Error retrieving data location" & CrLf & ex.Message)
            End Try

            'Get Server Configuration
            Try
                ' The configuration uses the same offset of 15 past the label's 1-based position,
                ' and the first character of the extracted text is then also skipped.
                Index = InStr(Result, "Configuration:")
                StoreResult = Result.Substring(Index + 15, Result.Length - Index - 15)
                Index = InStr(StoreResult, CrLf)
                StoreResult = Trim(StoreResult.Substring(1, Index - 1))
                ' Any occurrence of "MODE" selects the first radio button, which Button2 sends as
                ' "N". Otherwise each space-separated token containing a period is treated as an
                ' address: the first goes to TextBox3 and later ones to TextBox4, so the last such
                ' token ends up there.
                If InStr(" " & UCase(StoreResult), "MODE") > 0 Then
                    RadioButton1.Checked = True
                    TextBox3.Text = ""
                    TextBox4.Text = ""
                Else
                    RadioButton2.Checked = True
                    TextBox3.Text = ""
                    TextBox4.Text = ""
                    Dim mylist1 As String() = StoreResult.Split(" "c)
                    For Each item As String In mylist1
                        If InStr(item, ".") > 0 Then
                            If String.IsNullOrEmpty(TextBox3.Text) Then
                                TextBox3.Text = Trim(item).Replace(vbLf, "").Replace(vbCr, "")
                            Else
                                TextBox4.Text = Trim(item).Replace(vbLf, "").Replace(vbCr, "")
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
                Button2.Enabled = False
                TextBox3.Text = ""
                MsgBox("Error -00102:  Error retrieving server configuration" & CrLf & ex.Message)
            End Try

        Else
            TextBox2.Text = ""
            TextBox3.Text = ""
            Button1.Enabled = False
            Button2.Enabled = False
            Button3.Enabled = False
        End If

        InUpdate = False


    End Sub

    ''' <summary>
    ''' Each tick while looping performs a full status poll; a tick during a running poll is dropped
    ''' by InUpdate.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        GetUpdateFromServer()
    End Sub

    ''' <summary>
    ''' Toggles looping based on the button caption, which GetUpdateFromServer also reads; the
    ''' settings and restart buttons are disabled while looping.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'Start/Stop loop check for updates from server.
        If Button1.Text = "Start Loop Update" Then
            Timer1.Enabled = True
            Button1.Text = "Stop Loop Update"
            Button2.Enabled = False
            Button3.Enabled = False
        Else
            Timer1.Enabled = False
            Button1.Text = "Start Loop Update"
            Button2.Enabled = True
            Button3.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' After an administrator check and a confirmation, sends "RESTART" plus CrLf over plain TCP on
    ''' port 7778 to the Label4 host, even in SSL mode. No reply is read, so success means only that
    ''' the write raised no error.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim success As Boolean
        Dim result As String = ""
        If IsSysAdmin = False Then
            MsgBox("This function is only available to system administrators.")
            Exit Sub
        End If

        'Get Confirmation
        If MsgBoxResult.No = MsgBox("Do you really want to restart the server?", MsgBoxStyle.YesNo, "Restart Server") Then
            Exit Sub
        End If

        Try
            success = False
            Using MyClient As New TcpClient()
                MyClient.Connect(Trim(Label4.Text), 7778)
                Dim stream As NetworkStream = MyClient.GetStream()
                ' Get a client stream for reading and writing.
                '  The stream must be closed to release resources

                If stream.CanWrite And stream.CanRead Then
                    ' Translate the passed message into UTF-8 and store it as a Byte array.
                    Dim data As [Byte]() = System.Text.Encoding.UTF8.GetBytes("RESTART" & CrLf)

                    ' Send the message to the connected TcpServer. 
                    stream.Write(data, 0, data.Length)

                Else
                    ' Server was not active.
                    If Not stream.CanRead Then
                        Console.WriteLine("cannot not write data to this stream")
                        ' Setting result to a non-empty value turns the final message into a
                        ' failure report.
                        result = "Unable to write data to server"
                    Else
                        If Not stream.CanWrite Then
                            Console.WriteLine("cannot read data from this stream")
                            result = "Unable to read data from server"
                        End If
                    End If
                End If
            End Using
        Catch ex As Exception
            result = ex.Message
        End Try

        'Report success or failure.
        If String.IsNullOrEmpty(result) Then
            MsgBox("Restart command sent to server.  Please note that it may take up to several minutes to return online, especially if it is a master server or in native/file mode.")
        Else
            MsgBox("Failed sending restart command with the following error:" & CrLf & result)
        End If

    End Sub

    ''' <summary>
    ''' Builds a pipe-delimited message of data location, server setting and checksum, then sends it
    ''' over plain TCP to the Label4 host after an administrator check and confirmation.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'Update server settings

        Dim success As Boolean
        Dim Update As String
        Dim CRC As String
        Dim result As String = ""
        If IsSysAdmin = False Then
            MsgBox("This function is only available to system administrators.")
            Exit Sub
        End If

        Update = CleanInputAll(Trim(TextBox2.Text)) & "|"
        If RadioButton1.Checked = True Then
            Update = Update & "N|"
        Else
            Update = Update & CleanInputAll(Trim(TextBox3.Text))
            If Not String.IsNullOrWhiteSpace(TextBox4.Text) Then Update = Update & "/" & CleanInputAll(Trim(TextBox4.Text))
            Update = Update & "|"
        End If

        ' The checksum covers the message plus a fixed suffix that is not itself sent, and it is
        ' appended as a final pipe-terminated field.
        Dim asciiText As Byte() = System.Text.Encoding.UTF8.GetBytes(Update & "PrivoLiaSettingsUpdateAuthorized")
        Using ms As New MemoryStream(asciiText, 0, asciiText.Length)
            CRC = GetCRC32(ms)
        End Using

        Update = Update & CRC & "|"

        'Get Confirmation
        If MsgBoxResult.No = MsgBox("Do you really want to save new settings to the server?", MsgBoxStyle.YesNo, "Save Settings to Server") Then
            ' Nothing is sent before this confirmation, so cancelling leaves the server untouched.
            Exit Sub
        End If

        Try
            success = False
            Using MyClient As New TcpClient()
                ' Uses plain TCP on port 7778, like the restart command, and no acknowledgment is
                ' read.
                MyClient.Connect(Trim(Label4.Text), 7778)
                Dim stream As NetworkStream = MyClient.GetStream()
                ' Get a client stream for reading and writing.
                '  The stream must be closed to release resources

                If stream.CanWrite And stream.CanRead Then
                    ' Translate the passed message into UTF-8 and store it as a Byte array.
                    Dim data As [Byte]() = System.Text.Encoding.UTF8.GetBytes("SETTINGS_UPDATE " & Update & CrLf)

                    ' Send the message to the connected TcpServer. 
                    stream.Write(data, 0, data.Length)

                Else
                    ' Server was not active.
                    If Not stream.CanRead Then
                        Console.WriteLine("cannot not write data to this stream")
                        result = "Unable to write data to server"
                    Else
                        If Not stream.CanWrite Then
                            Console.WriteLine("cannot read data from this stream")
                            result = "Unable to read data from server"
                        End If
                    End If
                End If
            End Using
        Catch ex As Exception
            result = ex.Message
        End Try

        'Report success or failure.
        If String.IsNullOrEmpty(result) Then
            MsgBox("Settings update sent to server.  Please verify updated settings have taken by reselecting the server in a few seconds.  Restarting the server after confirming correct settings update is recommended.")
        Else
            MsgBox("Failed sending updates with the following error:" & CrLf & result)
        End If

    End Sub

    ''' <summary>
    ''' Returns True to reject a key; only ASCII digits 48 to 57, backspace (8) and period (46)
    ''' pass, which fits dotted numeric addresses.
    ''' </summary>
    Private Function TrapKey3(ByVal KCode As Int32) As Boolean
        'Validates numbers or period.
        If ((KCode >= 48) And (KCode <= 57)) Or (KCode = 8) Or (KCode = 46) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Setting Handled discards the keystroke before it reaches the text box; both address boxes
    ''' share this filter.
    ''' </summary>
    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4.KeyPress, TextBox3.KeyPress
        e.Handled = TrapKey3(Asc(e.KeyChar))
    End Sub

    ''' <summary>
    ''' Pipe (124) and slash (47) are rejected because Button2 uses them as the field and address
    ''' separators in the settings message.
    ''' </summary>
    Private Function TrapKey2(ByVal KCode As Int32) As Boolean
        'Deny pipe and slash characters.
        If (KCode = 124) Or (KCode = 47) Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress
        e.Handled = TrapKey2(Asc(e.KeyChar))
    End Sub

    ''' <summary>
    ''' A second character of "N" in ActiveServer counts as a network failure, and so does an
    ''' ActiveServer too short or missing to read. The health message is shown only when loading by
    ''' IP without SSL.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        If LoadBySSL Then

            Label7.Text = SavedRemoteIP
        Else

            Label7.Text = ActiveServer
        End If

        Dim networkfail As Boolean
        Try
            If ActiveServer.Substring(1, 1) = "N" Then networkfail = True Else networkfail = False
        Catch ex As Exception
            networkfail = True
        End Try
        Try
            If (LoadByIP And Not LoadBySSL) Then
                If (NetworkIssues) Or (networkfail) Then
                    Label9.Text = "Network issues have been detected.  You may experience issues loading projects."
                Else
                    Label9.Text = "No problems detected loading projects."
                End If
            Else
                Label9.Text = "N/A"
            End If
        Catch ex As Exception
            Label9.Text = "Unknown Error"
        End Try
    End Sub

End Class
