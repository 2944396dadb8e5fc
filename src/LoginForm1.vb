Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

Public Class LoginForm1

    ''' <summary>
    ''' Counts failed attempts since the form loaded. LoginForm1_Load resets it and OK_Click
    ''' increments it. Once it exceeds 3, which is the fourth failure, the application ends.
    ''' </summary>
    Friend ErrorCount As Integer

    ''' <summary>
    ''' Sends the credentials to the server and sets the shared Authenticated, SavedToken, UserName,
    ''' DomainName and CurrentPWD values from the reply. The request is encrypted with Security1 and
    ''' sent through AuthenticateBySSL. The reply is decrypted and split into a user ID, an auth
    ''' flag and a token.
    ''' </summary>
    Private Sub OK_Click(sender As System.Object, e As System.EventArgs) Handles OK.Click
        Dim hl As New Security1
        Dim rnd = New Random()

        Dim receivedUID As String = ""
        Dim receivedAuth As String = ""
        Dim receivedToken As String = ""

        ' Username and domain are trimmed and upper-cased in the textboxes themselves. The later
        ' comparison with the returned user ID and the values stored on success therefore see the
        ' same form.
        If Not String.IsNullOrEmpty(UsernameTextBox.Text) Then
            UsernameTextBox.Text = UsernameTextBox.Text.Trim.ToUpper
        End If

        If Not String.IsNullOrEmpty(DomainNameTextbox.Text) Then
            DomainNameTextbox.Text = DomainNameTextbox.Text.Trim.ToUpper
        End If

        'Submit logon info to PT3 server
        Dim dataOut As String = hl.encryptString(UsernameTextBox.Text & "|" & DomainNameTextbox.Text & "|" & PasswordTextBox.Text & "|" & ComputerName & "|" & Now() & "S1o7q0m3W7e1k7c1w4X1w6v5b4V0q0u5d0q2Y5g1X7d5h0D8f1w2H7x3w1O4n1C1a1k1t6y3a1" & rnd.Next())
        ' The request is username|domain|password|ComputerName|Now, followed by a fixed suffix and
        ' a random number. Encrypt uses the same IV on every call, so the appended time and random
        ' number are what make repeated logins with the same credentials produce different
        ' ciphertext.
        Dim datain As String = AuthenticateBySSL(dataOut)

        Try
            ' Everything from the first Chr(2) onward is dropped. InStr is 1-based, so for "abc" &
            ' Chr(2) & "x" it returns 4 and Substring(0, 3) keeps "abc". Any exception leaves
            ' datain as it was.
            If InStr(datain, Chr(2)) > 0 Then
                datain = datain.Substring(0, InStr(datain, Chr(2)) - 1)
            End If

        Catch ex As Exception

        End Try

        ' An empty reply is reported as a connection problem rather than bad credentials. It still
        ' falls into the failure handling below, so it counts toward ErrorCount.
        If String.IsNullOrEmpty(datain) Then
            MsgBox("Unable to contact authentication server.  Please make sure you are connected to the Internet directly (not through a proxy) and that your firewall is not blocking Project Tracker.  If this problem persists, please go to setup and verify the remote server IP address is correct, and contact IT support.")
            Authenticated = False
        Else

            ' decryptString returns "" on any failure, such as bad Base64 or bad padding, and the
            ' check below treats that as not authenticated.
            Dim datapackage As String = hl.decryptString(datain)

            Try
                ' Each part goes into the first field that is still empty, so an empty part does
                ' not advance to the next field. For "JDOE||1|tok": JDOE goes to UID, "" leaves
                ' Auth empty, "1" goes to Auth, and "tok" goes to Token.
                Dim s = datapackage.Split(New Char() {"|"c})

                For Each ss In s
                    If String.IsNullOrEmpty(receivedUID) Then
                        receivedUID = ss
                    ElseIf String.IsNullOrEmpty(receivedAuth) Then
                        receivedAuth = ss
                    ElseIf String.IsNullOrEmpty(receivedToken) Then
                        receivedToken = ss
                    Else
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try

            If String.IsNullOrEmpty(datapackage) Then
                Authenticated = False
            ElseIf (Trim(UCase(receivedUID)) <> Trim(UCase(UsernameTextBox.Text))) Then
                MsgBox("Authentication mismatch.  You look like a hacker.  Your actions have been reported.")
                Authenticated = False
                Me.Cursor = Cursors.WaitCursor
                Application.DoEvents()
                System.Threading.Thread.Sleep(60000)
                Me.Cursor = Cursors.Default
                Application.DoEvents()
                Form1.NotifyIcon1.Dispose()
                End
            Else
                ' The token is kept only when the flag converts to True.
                Authenticated = CCBool(receivedAuth)
                If Authenticated Then SavedToken = receivedToken
            End If
        End If

        ' Each failure waits 3 seconds, shows the message, clears the password and refocuses it. A
        ' fourth failure waits another 3 seconds, then removes the tray icon and ends the process.
        If Not Authenticated Then
            ErrorCount += 1

            System.Threading.Thread.Sleep(3000)
            MsgBox("Authentication failed")
            PasswordTextBox.Text = ""
            PasswordTextBox.Focus()
            Application.DoEvents()
            Me.Cursor = Cursors.WaitCursor
            If ErrorCount > 3 Then
                Application.DoEvents()
                System.Threading.Thread.Sleep(3000)
                Me.Cursor = Cursors.Default
                Application.DoEvents()
                Form1.NotifyIcon1.Dispose()
                End
            End If
            Me.Cursor = Cursors.Default
            Application.DoEvents()
            Exit Sub
        End If

        ' These lines are reached only on success. The outcome is left in the shared values for
        ' whatever code opened this form.
        UserName = UCase(Trim(UsernameTextBox.Text))
        DomainName = UCase(Trim(DomainNameTextbox.Text))
        CurrentPWD = PasswordTextBox.Text
        Close()
    End Sub

    Private Sub Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Cancel.Click


        ' Cancelling always leaves Authenticated False, regardless of any earlier state.
        Authenticated = False

        Close()
    End Sub

    Private Sub LoginForm1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Box fonts scale with DPIScale, and CInt rounds the result: at 1.5, 8.25 × 1.5 = 12.375
        ' gives 12. Label fonts stay at 8.25.
        Dim fontName As String = Label1.Font.Name
        Dim boxFontSize As Integer = CInt(8.25 * DPIScale)
        If DPIScale > 1 Then
        End If
        Dim labelFontSize As Single = 8.25!
        Dim boxFont As New Drawing.Font(fontName, boxFontSize, FontStyle.Regular)
        Dim labelFont As New Drawing.Font(fontName, labelFontSize, FontStyle.Regular)

        Label1.Font = labelFont
        UsernameLabel.Font = labelFont
        PasswordLabel.Font = labelFont
        DomainNameTextbox.Font = boxFont
        UsernameTextBox.Font = boxFont
        PasswordTextBox.Font = boxFont

        ' The username is prefilled from SavedUsername, otherwise from the current UserName. The
        ' domain comes from SavedDomain, then DomainName, otherwise it is left empty.
        ErrorCount = 0
        If Not String.IsNullOrEmpty(SavedUsername) Then
            UsernameTextBox.Text = SavedUsername
        Else
            UsernameTextBox.Text = UCase(UserName)
        End If
        If Not String.IsNullOrEmpty(SavedDomain) Then
            DomainNameTextbox.Text = SavedDomain
        ElseIf Not String.IsNullOrEmpty(DomainName) Then
            DomainNameTextbox.Text = DomainName
        Else
            DomainNameTextbox.Text = ""
        End If
        Application.DoEvents()
        ' Focus and z-order changes are deferred to timers so they run after Load. Timer1 fires
        ' once after 10 ms. Timer2 fires once after 1 second to bring the form forward again.
        Timer1.Interval = 10
        Timer1.Enabled = True
        Timer2.Interval = 1000
        Timer2.Enabled = True

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Disabling the timer first makes this a one-shot handler.
        Timer1.Enabled = False
        ' The cursor goes to the first empty field: username, then domain, otherwise password.
        If String.IsNullOrEmpty(UsernameTextBox.Text) Then
            UsernameTextBox.Focus()
        ElseIf String.IsNullOrEmpty(DomainNameTextbox.Text) Then
            DomainNameTextbox.Focus()
        Else
            PasswordTextBox.Focus()
        End If
        ' Setting TopMost to True and back to False raises the window above others without leaving
        ' it permanently on top.
        Me.TopMost = True
        Me.Focus()
        Application.DoEvents()
        Me.TopMost = False
        Me.Focus()
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Any error in these window calls is ignored.
        On Error Resume Next
        Application.DoEvents()
        Timer2.Enabled = False
        Application.DoEvents()
        Me.TopMost = True
        Me.Focus()
        Application.DoEvents()
        Me.TopMost = False
        Me.Focus()
    End Sub
End Class


''' <summary>
''' Encrypts and decrypts strings with AES using the first 24 characters of the key field as UTF-8
''' bytes and a fixed 16-byte IV. Ciphertext is exchanged as Base64.
''' </summary>
Class Security1
    'Change the keyword to your keyword

    Protected key As String = "REPLACE_WITH_24CHAR_KEY!"

    Public Function encryptString(ByVal strtext As String) As String

        ' Both public wrappers always use the class's key field.
        Return Encrypt(strtext, key)

    End Function
    Public Function decryptString(ByVal strtext As String) As String
        Return Decrypt(strtext, key)
    End Function

    Private Shared Function Encrypt(ByVal strText As String, ByVal strEncrKey As String) As String

        Dim IV() As Byte = {75, 71, 26, 39, 54, 35, 47, 11, 83, 71, 20, 58, 3, 67, 96, 54}
        Dim byKey() As Byte

        Try
            ' The key's UTF-8 length must be a valid AES size (16, 24 or 32 bytes), otherwise
            ' CreateEncryptor throws. With 24 ASCII characters it is 24 bytes, which is AES-192.
            byKey = System.Text.Encoding.UTF8.GetBytes(Left(strEncrKey, 24))

            Using aes As AesCryptoServiceProvider = New AesCryptoServiceProvider()
                Dim inputbuffer As Byte() = System.Text.Encoding.UTF8.GetBytes(strText)
                Using ms = New MemoryStream()
                    Using cryptostream As CryptoStream = New CryptoStream(ms, aes.CreateEncryptor(byKey, IV), CryptoStreamMode.Write)
                        cryptostream.Write(inputbuffer, 0, inputbuffer.Length)
                        ' FlushFinalBlock writes the padded last block before ms.ToArray is read.
                        ' Reading earlier would return incomplete ciphertext.
                        cryptostream.FlushFinalBlock()
                        Return Convert.ToBase64String(ms.ToArray())
                    End Using
                End Using
            End Using

        Catch ex As Exception
            ' On any failure the exception's message text is returned in place of the Base64
            ' ciphertext.
            Return (ex.Message)
        End Try

    End Function

    Private Shared Function Decrypt(ByVal strText As String, ByVal sDecrKey As String) As String

        Dim IV() As Byte = {75, 71, 26, 39, 54, 35, 47, 11, 83, 71, 20, 58, 3, 67, 96, 54}
        Dim byKey() As Byte

        Try
            byKey = System.Text.Encoding.UTF8.GetBytes(Left(sDecrKey, 24))
            Dim inputbuffer As Byte()
            Using aes As New AesCryptoServiceProvider()
                ' Invalid Base64 makes FromBase64String throw, which ends in the "" return.
                inputbuffer = Convert.FromBase64String(strText)
                Using ms = New MemoryStream()
                    Using cryptostream As CryptoStream = New CryptoStream(ms, aes.CreateDecryptor(byKey, IV), CryptoStreamMode.Write)
                        cryptostream.Write(inputbuffer, 0, inputbuffer.Length)
                        ' FlushFinalBlock removes the padding here. A wrong key or corrupted data
                        ' normally fails the padding check and also returns "".
                        cryptostream.FlushFinalBlock()
                        Dim enc = System.Text.Encoding.UTF8
                        Return enc.GetString(ms.ToArray())
                    End Using
                End Using
            End Using

        Catch ex As Exception

            Return ""
        End Try

    End Function


End Class
