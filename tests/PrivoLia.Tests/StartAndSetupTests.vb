' These tests drive the running program from its UI thread through UI.Run, and poll its shared
' state with UI.WaitFor. They cover the start-up forms, Help and logon, pop-up notices, the
' splash, this client's listener, the sign-in certificate pin, Setup's local and shared settings,
' permissions and lockout, the send helpers, Form7's cache poll and Form9. Much of the state is
' global (UserName, ReCache, GoToProject, the files in the fixture's data folder), so each test
' puts back what it changes in a Finally block. Dialogs are answered by setting UI.DialogHandler
' before the call that opens them. Setup and WhenLoaded then act once the dialog's Load has ended.
' Ask talks to the listener on port 8888, and SendCommandText talks to the server on 7778.
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Security.Cryptography.X509Certificates
Imports System.Threading
Imports PrivoLia.My

Namespace Setup
''' <summary>
''' In xUnit, tests in one named collection never run in parallel with each other. These tests need
''' that, because they all share the one program and its globals through ProgramFixture.
''' </summary>
<Collection("Program")>
Public Class StartAndSetupTests
    ''' <summary>
    ''' The fixture gives the data folder the server works on (Data) and the program's temp folder
    ''' (Temp).
    ''' </summary>
    Private ReadOnly Program As ProgramFixture

    Public Sub New(Program As ProgramFixture)
        Me.Program = Program
    End Sub

    ''' <summary>
    ''' Builds a path inside the fixture's data folder. SetupSavesLocalSettings checks that this
    ''' folder is also the program's PMPath.
    ''' </summary>
    Private Function DataFile(Name As String) As String
        Return Path.Combine(Program.Data, Name)
    End Function

    ''' <summary>Runs Work with MasterSettings.dat holding the test user as administrator and Lines, then puts the file back and reloads it.</summary>
    Private Sub WithSettings(Lines As String(), Work As Action)
        ' The whole text is kept, so the Finally block restores the file byte for byte, whatever
        ' Work or Setup wrote.
        Dim Saved As String = File.ReadAllText(DataFile("MasterSettings.dat"))
        Try
            ' The first line makes the user running the tests an administrator, in upper case.
            ' This is done so that Setup and the other admin-only paths stay open while Lines are
            ' in force.
            File.WriteAllLines(DataFile("MasterSettings.dat"), {"ADMN " & Environment.UserName.ToUpper}.Concat(Lines))
            ' The reload runs on the UI thread because LoadSettings belongs to Form1.
            UI.Run(Sub() Reload())
            Work()
        Finally
            ' The file is restored even when Work fails, so later tests in the collection see the
            ' original settings.
            File.WriteAllText(DataFile("MasterSettings.dat"), Saved)
            UI.Run(Sub()
                       ' UserName is reset before the reload because some Work bodies switch users
                       ' (OUTSIDER, or the role users). Otherwise the permissions would be rebuilt
                       ' for the wrong user.
                       UserName = Environment.UserName.ToUpper
                       Reload()
                   End Sub)
        End Try
    End Sub

    ''' <summary>
    ''' LoadSettings reads the settings first, and then SetPermissions runs against the lists just
    ''' loaded.
    ''' </summary>
    Private Shared Sub Reload()
        MyProject.Forms.Form1.LoadSettings()
        SetPermissions()
    End Sub

    ''' <summary>
    ''' Runs Work on a dialog once its Load has ended (Load may pump messages), from the dialog's own loop, so the
    ''' message boxes Work raises get answered.
    ''' </summary>
    Private Shared Sub WhenLoaded(F As Form, Work As Action)
        ' A Windows Forms timer ticks from whichever message loop is pumping on the UI thread.
        ' Here that is the dialog's modal loop, so Work runs inside that loop.
        Dim Wait As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler Wait.Tick, Sub()
                                  ' A frame named OnLoad on the stack means the tick landed inside
                                  ' Load while it pumps messages. Work waits for a later tick.
                                  If New StackTrace().GetFrames().Any(Function(S) S.GetMethod.Name = "OnLoad") Then Exit Sub
                                  ' The timer is disposed before Work runs. Work can pump messages
                                  ' itself, and without this it could tick again and run a second
                                  ' time.
                                  Wait.Dispose()
                                  Work()
                              End Sub
        Wait.Start()
    End Sub

    ''' <summary>Opens Setup with Opener (Form1's button by default); Work gets Form6 and fills it as a user would, then Setup is closed.</summary>
    Private Shared Sub Setup(Work As Action(Of Form6), Optional Opener As Action = Nothing)
        ' The handler must be set before the dialog opens. Work fills Form6, then Close ends
        ' Setup, which also lets the UI.Run below return.
        UI.DialogHandler = Sub(F) WhenLoaded(F, Sub()
                                                    Work(CType(F, Form6))
                                                    F.Close()
                                                End Sub)
        ' With two arguments, VB's If returns Opener unless it is Nothing, in which case it falls
        ' back to pressing Form1's Button4.
        UI.Run(If(Opener, Sub() MyProject.Forms.Form1.Button4.PerformClick()))
        ' The harness clears DialogHandler when it hands a dialog over (OnDialog in
        ' RequestTestBase re-arms it for dialogs it skips). A handler still set here means Setup
        ' never opened.
        Assert.Null(UI.DialogHandler)
    End Sub

    ''' <summary>What another client gets from this one's listener for Command.</summary>
    Private Shared Function Ask(Command As String) As String
        ' Only a loopback address is asked, so the command reaches this process's own listener.
        Assert.True(IPAddress.IsLoopback(IPAddress.Parse(MyIP)))
        ' The command ends with CRLF. ReadToEnd returns only once the listener closes the
        ' connection, so the whole reply is read.
        Using Client As New TcpClient(MyIP, 8888)
            Dim Bytes() As Byte = Text.Encoding.UTF8.GetBytes(Command & vbCrLf)
            Client.GetStream.Write(Bytes, 0, Bytes.Length)
            Using Reader As New StreamReader(Client.GetStream)
                Return Reader.ReadToEnd
            End Using
        End Using
    End Function

    ''' <summary>The date Offset days from today as the lockout file holds it (M/d/yyyy).</summary>
    Private Shared Function Day(Offset As Integer) As String
        ' The month comes first, with no leading zeros and a four-digit year. Offset -1 gives
        ' yesterday and 1 gives tomorrow, as the lockout cases need.
        Dim D As Date = Now.AddDays(Offset)
        Return D.Month & "/" & D.Day & "/" & D.Year
    End Function

    ''' <summary>
    ''' Returns Nothing when no open pop-up's text contains Key, so WaitFor can poll for a pop-up
    ''' appearing or going.
    ''' </summary>
    Private Shared Function Popup(Key As String) As PopUpMessage
        Return Application.OpenForms.OfType(Of PopUpMessage).FirstOrDefault(Function(P) P.RichTextBox1.Text.Contains(Key))
    End Function

    ' Form1's buttons open New (Form2), View/Edit (Form3), My Items (Form5) and, from the tray menu, Setup (Form6).
    <Fact>
    Public Sub ButtonsOpenTheirForms()
        Dim F1 As Form1 = Nothing
        UI.Run(Sub()
                   F1 = MyProject.Forms.Form1
                   F1.Button1.PerformClick()
               End Sub)
        Assert.True(UI.WaitFor(Function() InNewForm AndAlso MyProject.Forms.Form2.Visible))
        ' Closing Form2 without submitting asks a question. The queued "Yes" answers it, and it
        ' must be queued before Close.
        UI.Answers.Enqueue("Yes")
        UI.Run(Sub() MyProject.Forms.Form2.Close())
        Assert.True(UI.WaitFor(Function() Not InNewForm))

        UI.Run(Sub() F1.Button2.PerformClick())
        ' Form1.Button1 being enabled again shows Form3 finished loading, since Form3 holds Form1
        ' disabled until then.
        Assert.True(UI.WaitFor(Function() InEditForm AndAlso MyProject.Forms.Form3.Visible AndAlso F1.Button1.Enabled))
        UI.Run(Sub() MyProject.Forms.Form3.Close())
        Assert.True(UI.WaitFor(Function() Not InEditForm))

        UI.Run(Sub() F1.Button3.PerformClick())
        Assert.True(UI.WaitFor(Function() InMyForm AndAlso MyProject.Forms.Form5.Visible))
        UI.Run(Sub() MyProject.Forms.Form5.Close())
        Assert.True(UI.WaitFor(Function() Not InMyForm AndAlso Not MyProject.Forms.Form5.Visible))

        Dim Shown As Form6 = Nothing
        ' This time Setup is opened from the tray menu item rather than Button4. Work only keeps
        ' the Form6 it was given.
        Setup(Sub(F) Shown = F, Sub() F1.SetupToolStripMenuItem.PerformClick())
        Assert.NotNull(Shown)
        ' Once Setup has closed, Form1 must be usable again.
        UI.Run(Sub() Assert.True(F1.Enabled))
    End Sub

    ' Help fetches the user guide from the server into the temp folder; Exit rests on Log_Off, which removes
    ' the server's Logon file that Log_On made.
    <Fact>
    Public Sub HelpFetchesTheGuideAndLogOffEndsTheSession()
        Dim Guide As String = "Melvito Project Tracker User Guide.pdf"
        File.WriteAllText(DataFile(Guide), "%PDF guide")
        File.Delete(Path.Combine(Program.Temp, Guide))
        UI.Run(Sub() MyProject.Forms.Form1.HelpToolStripMenuItem.PerformClick())
        Assert.Equal("%PDF guide", File.ReadAllText(Path.Combine(Program.Temp, Guide)))

        ' One file in Logon stands for this session. Log_Off removes it and Log_On makes it again.
        Assert.Single(Directory.GetFiles(DataFile("Logon")))
        UI.Run(Sub() Log_Off())
        Assert.Empty(Directory.GetFiles(DataFile("Logon")))
        UI.Run(Sub() Log_On())
        Assert.Single(Directory.GetFiles(DataFile("Logon")))
    End Sub

    ' An administrator's message becomes Form5's notice (OutMessage), which Form1's timer shows in a
    ' PopUpMessage with a countdown in the corner; OK closes it. A click on a "click here" notice opens the place Form5
    ' names (POutLocation): View/Edit on the Hold list, My Items on the Watch List tab.
    <Fact>
    Public Sub NoticesShowAsPopUps()
        ' The notice file holds a heading line, then the message text.
        File.WriteAllText(DataFile("AdminMessage.txt"), "NOTICE:  Message from the Project Tracker administrator" & vbCrLf & "Server maintenance tonight" & vbCrLf)
        Dim Notice As PopUpMessage = Nothing
        Try
            UI.Run(Sub() GetAdminMessage())
            ' Form5 raises the message on one tick in three.
            Assert.True(UI.WaitFor(Function()
                                       ' Timer3_Tick is called directly through reflection on each
                                       ' poll. Form5 raises the message only on one tick in three,
                                       ' so several polls may be needed.
                                       GetType(Form5).GetMethod("Timer3_Tick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(MyProject.Forms.Form5, {Nothing, EventArgs.Empty})
                                       Notice = Popup("maintenance")
                                       Return Notice IsNot Nothing
                                   End Function))
            ' The countdown text appears only after the pop-up's own timer has updated the button.
            Assert.True(UI.WaitFor(Function() Notice.OK_Button.Text.StartsWith("OK (")))
            UI.Run(Sub()
                       ' OutMessage is emptied once shown, so Form1's timer does not show the same
                       ' notice again.
                       Assert.Equal("", OutMessage)
                       Assert.True(Notice.TopMost)
                       ' The pop-up sits against the right edge of the primary screen's working
                       ' area.
                       Assert.Equal(Screen.PrimaryScreen.WorkingArea.Right, Notice.Right)
                       ' The button reads "OK (00:ss)", a countdown under one minute.
                       Assert.Matches("^OK \(00:[0-5]\d\)$", Notice.OK_Button.Text)
                       Notice.OK_Button.PerformClick()
                   End Sub)
            Assert.True(UI.WaitFor(Function() Popup("maintenance") Is Nothing))
            ' Each place names a form and a list. The wait below shows that "2 5" ends on Form3
            ' with RadioButton5 checked, and "3 3" on Form5 with tab index 3.
            For Each Place As String In {"2 5", "3 3"}
                UI.Run(Sub()
                           POutLocation = Place
                           OutMessage = "Please click here to see " & Place
                       End Sub)
                Assert.True(UI.WaitFor(Function() Popup(Place) IsNot Nothing))
                ' OnClick is invoked through reflection because a RichTextBox has no PerformClick.
                ' The pop-up reacts to a click on its text.
                UI.Run(Sub() GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Popup(Place).RichTextBox1, {EventArgs.Empty}))
            Next
            ' The clicked pop-ups must also have closed, so no "click here" notice remains.
            Assert.True(UI.WaitFor(Function() InEditForm AndAlso MyProject.Forms.Form3.RadioButton5.Checked AndAlso InMyForm AndAlso MyProject.Forms.Form5.Visible AndAlso
                                       MyProject.Forms.Form5.TabControl1.SelectedIndex = 3 AndAlso Popup("click here") Is Nothing))
            UI.Run(Sub()
                       MyProject.Forms.Form3.Close()
                       MyProject.Forms.Form5.Close()
                   End Sub)
            Assert.True(UI.WaitFor(Function() Not InEditForm AndAlso Not InMyForm))
        Finally
            File.Delete(DataFile("AdminMessage.txt"))
            UI.Run(Sub() GetAdminMessage())
        End Try
    End Sub

    ' The splash shows the program's title and version and hides once the start has finished.
    <Fact>
    Public Sub SplashShowsTitleAndVersionThenHides()
        Dim Splash As SplashScreen1 = Nothing
        UI.Run(Sub()
                   ' A fresh splash is shown, so its labels are filled from the assembly info as
                   ' at start-up.
                   Splash = New SplashScreen1
                   Splash.Show()
                   Dim Info = MyProject.Application.Info
                   Assert.Equal(Info.Title, Splash.ApplicationTitle.Text)
                   ' The minor number is padded to two digits: Major 3 and Minor 7 give "Version
                   ' 3.07".
                   Assert.Equal(String.Format("Version {0}.{1:00}", Info.Version.Major, Info.Version.Minor), Splash.Version.Text)
               End Sub)
        ' The splash hides itself. The test never calls Hide.
        Assert.True(UI.WaitFor(Function() Not Splash.Visible))
        UI.Run(Sub() Splash.Dispose())
    End Sub

    ' Another client submits a project through this one (SUBMIT_PROJECT_INTERACTIVE, GET_PROJECT_RESULT) and
    ' then sends it there (GOTOPROJECT).
    <Fact>
    Public Sub ListenerSubmitsAndGoesToProjects()
        ' The listener answers +OK and opens Form2 for the other client.
        Assert.Equal("+OK", Ask("SUBMIT_PROJECT_INTERACTIVE web"))
        Assert.True(UI.WaitFor(Function() InNewForm AndAlso MyProject.Forms.Form2.Visible))
        ' "W" is returned while the submit form is still open and no number exists yet.
        Assert.Equal("W", Ask("GET_PROJECT_RESULT"))
        ' A second interactive submit is refused while Form2 is open.
        Assert.StartsWith("-Please close the Submit New Project form", Ask("SUBMIT_PROJECT_INTERACTIVE web"))
        Dim Number As String = ""
        UI.Run(Sub()
                   With MyProject.Forms.Form2
                       .TextBox1.Text = "Listener part"
                       .RadioButton2.Checked = True
                       .ComboBox1.Text = UserName
                       .ComboBox2.Text = "Widgets"
                       .Editor1.BodyText = "Asked for by another client"
                       .DateTimePicker1.Value = Now.AddDays(30)
                       .Button2.PerformClick()
                   End With
                   ' The number is read on the UI thread straight after the submit, before the
                   ' listener hands it out.
                   Number = GetProjectResult
               End Sub)
        Assert.True(File.Exists(Path.Combine(Program.Data, "Pending", "P" & Number & ".DAT")))
        ' The listener hands the number out once. Afterwards it answers "-1", as checked below.
        Assert.Equal(Number, Ask("GET_PROJECT_RESULT"))
        Assert.True(UI.WaitFor(Function() Not InNewForm))
        Assert.Equal("-1", Ask("GET_PROJECT_RESULT"))

        ' The lists are reloaded so the new project is cached before GOTOPROJECT looks for it.
        UI.Run(Sub() ReCache = True)
        Assert.True(UI.WaitFor(Function() Not ReCache And Not ReCaching))
        ' The project number and the list are separated by ChrW(2). List "2" is Pending, which
        ' shows as Form3's RadioButton2.
        Assert.Equal("+OK", Ask("GOTOPROJECT " & Number & ChrW(2) & "2"))
        ' The result is kept rather than asserted at once, so Form3 is closed and GoToProject
        ' cleared even when the wait fails.
        Dim Shown As Boolean = UI.WaitFor(Function() InEditForm AndAlso MyProject.Forms.Form3.RadioButton2.Checked AndAlso PCurrent >= 0 AndAlso Project(PCurrent).Number = Number)
        UI.Run(Sub()
                   ' GoToProject is cleared so a later Form3 does not jump to this project.
                   GoToProject = 0
                   If InEditForm Then MyProject.Forms.Form3.Close()
               End Sub)
        Assert.True(Shown)
        ' A command the listener does not know comes back prefixed "Unknown Request:".
        Assert.StartsWith("Unknown Request:", Ask("SHOW_ME"))
    End Sub

    ' A self-made certificate for 127.0.0.1 (RSA 1024, PKCS#12 with password "x"): any server but the real one.
    Private Const TestCertificate As String =
        "MIIGAQIBAzCCBccGCSqGSIb3DQEHAaCCBbgEggW0MIIFsDCCAq8GCSqGSIb3DQEHBqCCAqAwggKcAgEAMIIClQYJKoZIhvcNAQcBMBwGCiqGSIb3DQEMAQMwDgQIQKYhDkC7lbMCAggAgIICaF8w84huLUtueqcu5g7VFnAzHO" &
        "zL1qr3p1ZWfL7IncrHOX88KK9b+paqv/UV1o2Fy4XWX19sZIddsCFcT6NgMUk2U6CHbM83WXTlZT8lQmZPVtdAVZgHHPaUnsTq+bpH68r7cx/99+RmepBetFzp5Sk/C+ifoZOR2ZBlvXkFqZ0kNeLXol1ixC2OJepKqC+m1xh1" &
        "Ef8fo5Tg/mVSzW1R2OPuPhgA21NcZ00Fk7GOfV5cgJvsLazHTY7zuN5PVfi/bIBoXYOQD0v4xpFuDLmu7cx6wOQnTypgNJ+FrDnful0Wn8UXuOrrLnm9K4EA4TjaY5hLst80IgFCl4XYSYvlXbfoFkpV3z2JfvfnA02rqaxNgA" &
        "5DdDjlwm8T/W6D0cZEtzi9pCYgqumijkzh0bJI87bX00EyY4sCh2/kQqfgvZx1fT+RAMvPnGGoC6OVdAz/7uQZgz43lKnOrbNDODkbD0QibOd8QMedwcKwsJ+8ym1L47ijMjx1PLKgwxa9/1ggptj5eM0GRPyQzu9qAGRzAlc3" &
        "AHtZu49SlT4bGJgqFA27whvceyqiPyYwNqlPWijFOkmSBG5J16W8qfjkW4uPaQJ9QyZvof1sMx8tvK6zX4Hx3kuLHNSDSEhoaIWHmh/IlgGZJTd+1MSsNzMF6yolx2iHNEEqfw3YqZGaP6uLu0CTaXMRatmEwoNzWvmBhusXN8" &
        "gcmbW8AsOqweRgMXVwYL2Ul+XCamR4+0K6/y2VeaWdMFkTQrdzyXx2+yCGnGmUR3VQ97t/dOXHGbIkgsoxzNS3Na2V5Qa7VI0tSY8m2GQRwKB0p/Yg6EYwggL5BgkqhkiG9w0BBwGgggLqBIIC5jCCAuIwggLeBgsqhkiG9w0B" &
        "DAoBAqCCAqYwggKiMBwGCiqGSIb3DQEMAQMwDgQICURmIWk4xX8CAggABIICgHKaLzhBvag8U4Y4pA30z3k8QZaSITdBUJjjRdQ/0MYtMaHXZ50HOpnvwkMPEjntkbVs8jP9xTAwwp6zMwEiyT4b92L+BAMft7bItk4pAGuysC" &
        "xmAUzT8ueJhduFfGCGWO8F/t54pthVpBFU3u3nbEQw6kO1ayCoC78wVr94mBRc/E0/SnbgGGqp2jQOphuaDGHbfQFgp/m25FQe7wiG18pelsSlsEZOunjn+jdyBwzl6GVMR76eXyU9X6PtpN1Y7pF9m2l2LhNzPV7btqACZB/B" &
        "WvTm/hyoAyE6QOH6Qms5pXYh3qDbcPqtn3Gc7VJD4sQNKDn5VFrZcDIOK0NZ4bcwT24A8WaQ40J2qxHnajSaYI3T+HLcUej3nCnFGt4e1eICHP2sanYtfZhHrHJAMWU4q7W+JgECuVirMZeI/+1unyA1VsNtu1pDszWNvzOzA4" &
        "XTaEMpyH54Us9tGuwokWjz8KSlb6if8hfROysf4BFT+aT6440RvHmj9mig21n34q3m4LNVkCElWsMXRNi3h2xkspKtbb4/9KdKio+QrG/94H/3LHToWmqSYCv4gW/oRrm+iS3SGMAyskRcqkzc3Sfp3Ky3p67zCtL/8R/mBXAI" &
        "ss/Qf959tcUVXGmEyz3WsSjEyCeGv05nvybQ7KEXk20l4GtDgFtMTgn8sVYVxA4VXZGP33UyMSQVTq17S9/bZJFDgRh1uPnxd4c5PJn6WpTshxtVfrvWp7Oer38SZqHRggGzP1u8nPXN/JgKyU+laV8Ux3aLO8Y1ofE7qbViwp" &
        "ZDJ5GatIVh8UVykGFBtAql6BfPFanhzzPrJf8pdJDfW1wxVDUq4N/JhpB76vWGF9oxJTAjBgkqhkiG9w0BCRUxFgQU2U7SZO0i6QDBZlZaSv2IXR2T4xAwMTAhMAkGBSsOAwIaBQAEFH1HD0xuo2OV6/418JY4hpZOXT71BAjF" &
        "xXnZQdbpXQICCAA="

    ' Remote sign-in goes over TLS only, and the certificate pin refuses this machine's server: the user is
    ' warned once, nothing is sent and nobody is signed in.
    <Fact>
    Public Sub SignInRefusesAServerWithAnotherCertificate()
        ' The PKCS#12 bytes are loaded with their password to get a certificate with a private key
        ' for the server side.
        Dim Certificate As New X509Certificate2(Convert.FromBase64String(TestCertificate), "x")
        ' The sign-in connects here. Handshake ending True below shows that a connection arrived
        ' on this port.
        Dim Listener As New TcpListener(IPAddress.Loopback, 7779)
        ' Received stays -1 unless the server thread reads data. Handshake records that a client
        ' connected at all.
        Dim Received As Integer = -1, Handshake As Boolean
        Listener.Start()
        Dim Server As New Thread(Sub()
                                     ' The client is expected to drop the handshake, so the
                                     ' exceptions that follow are swallowed and only the two
                                     ' variables are judged.
                                     Try
                                         ' Handshake is set before authenticating, so it records
                                         ' the connection even when the handshake then fails.
                                         Using Client As TcpClient = Listener.AcceptTcpClient, Tls As New SslStream(Client.GetStream)
                                             Handshake = True
                                             ' The server offers TLS 1.2 only, asks for no client
                                             ' certificate and does no revocation check.
                                             Tls.AuthenticateAsServer(Certificate, False, System.Security.Authentication.SslProtocols.Tls12, False)
                                             Received = Tls.Read(New Byte(1023) {}, 0, 1024)
                                         End Using
                                     Catch ex As Exception
                                     End Try
                                 End Sub) With {.IsBackground = True}
        Server.Start()
        Dim Token As String = Nothing
        Try
            UI.Messages.Clear()
            ' The sign-in's dialog gets a password and OK. Cancel then leaves the dialog, since a
            ' refused sign-in keeps it open.
            UI.DialogHandler = Sub(F) WhenLoaded(F, Sub()
                                                        Dim Login As LoginForm1 = F
                                                        Login.PasswordTextBox.Text = "secret"
                                                        Login.OK.PerformClick()
                                                        Login.Cancel.PerformClick()
                                                    End Sub)
            UI.Run(Sub()
                       Assert.Equal("127.0.0.1", SavedRemoteIP)
                       ' The pin's warning comes first (under Mono the handshake calls it off this thread, where no
                       ' message box can be answered, so the sign-in below meets a pin that has warned already).
                       WrongCert = False
                       ' The pin callback is called directly with the test certificate. It refuses
                       ' it even though the policy errors are None, and sets WrongCert.
                       Assert.False(ValidateServerCertificate(Nothing, Certificate, Nothing, SslPolicyErrors.None))
                       Assert.True(WrongCert)
                       Token = SavedToken
                       ' A marker value shows that a refused sign-in stores no token.
                       SavedToken = "unchanged"
                       MyProject.Forms.LoginForm1.ShowDialog()
                       Assert.False(Authenticated)
                       Assert.Equal("unchanged", SavedToken)
                   End Sub)
            ' The test waits up to ten seconds for the server thread to finish.
            Server.Join(10000)
            Assert.True(Handshake)
            ' -1 means the server read nothing: no credentials went over the connection.
            Assert.Equal(-1, Received)
            Assert.Contains(UI.Messages, Function(M) M.Contains("MITM"))
            Assert.Contains(UI.Messages, Function(M) M.Contains("Unable to negotiate SSL stream"))
            Assert.Contains(UI.Messages, Function(M) M.Contains("Authentication failed"))
        Finally
            ' Stopping the listener also ends an AcceptTcpClient still waiting on the server
            ' thread, and the thread's catch absorbs that.
            Listener.Stop()
            UI.Run(Sub()
                       WrongCert = False
                       ' The real token and warning flag are restored for later tests.
                       SavedToken = Token
                   End Sub)
        End Try
    End Sub

    ' Setup's local settings (data folder, domain, user name, display mode) are kept in the local settings
    ' store; the data folder chosen (Button1) reloads the project lists, and My Items' refresh then lists its projects.
    <Fact>
    Public Sub SetupSavesLocalSettings()
        ' The project gets a task for the current user, due in seven days, so My Items can list it
        ' after the reload.
        Dim Item As ProjectType = Requests.RequestTestBase.NewProject("Chosen folder part", 30)
        Requests.RequestTestBase.AddTask(Item, UserName, 7)
        ' Store takes the next number free across all five lists and writes the file as Form2
        ' does.
        Dim Number As String = CStr(Requests.RequestTestBase.Store("Active", Item))
        Try
            Setup(Sub(F)
                      F.TextBox10.Text = "TESTDOMAIN"
                      F.TextBox12.Text = "tester"
                      F.RadioButton7.Checked = True
                      ' The folder dialog is answered with OK as it stands. The PMPath check below
                      ' shows it kept the fixture's data folder.
                      Workspace.OnDialog(Sub(Folder) Folder.Controls.OfType(Of Button).Single(Function(B) B.Text = "OK").PerformClick())
                      F.Button1.PerformClick()
                  End Sub)
            Assert.Contains(UI.Messages, Function(M) M.Contains("A valid database has been found"))
            ' GetSetting reads the local settings store. The user name comes back in upper case
            ' ("tester" gives "TESTER"), and RadioButton7 gives display mode "D".
            Assert.Equal("TESTDOMAIN", GetSetting("PrivoLia", "Default Settings", "SavedDomain"))
            Assert.Equal("TESTER", GetSetting("PrivoLia", "Default Settings", "SavedUsername"))
            Assert.Equal("D", GetSetting("PrivoLia", "Default Settings", "DPIMode"))
            Assert.Equal(Program.Data, GetSetting("PrivoLia", "Default Settings", "PMPath"))
            UI.Run(Sub() Assert.Equal("D", DPIMode))
            ' Choosing the folder starts a full recache. It must end before My Items can show the
            ' new project.
            Assert.True(UI.WaitFor(Function() Not ReCache And Not ReCaching))
            UI.Run(Sub() MyProject.Forms.Form1.Button3.PerformClick())
            Assert.True(UI.WaitFor(Function() InMyForm AndAlso MyProject.Forms.Form5.Visible))
            ' Button29 is pressed on every poll until DataGridView2's first column shows the
            ' stored number.
            Assert.True(UI.WaitFor(Function()
                                       Workspace.Click(MyProject.Forms.Form5.Button29)
                                       Return MyProject.Forms.Form5.DataGridView2.Rows.Cast(Of DataGridViewRow).Any(Function(R) CStr(R.Cells(0).Value) = Number)
                                   End Function))
            UI.Run(Sub() MyProject.Forms.Form5.Close())
        Finally
            ' The project file is deleted through the server's DELETE_FILE command, which answers
            ' "OK".
            Assert.Equal("OK", SendCommandText("DELETE_FILE " & Path.Combine(Program.Data, "Active", "P" & Number & ".DAT")))
            UI.Run(Sub()
                       ' The chosen folder is read as a share (LoadByIP off) until the program starts again.
                       LoadByIP = Not LoadBySSL
                       ' The local values are emptied and saved, so the store does not keep the
                       ' test's domain, user or mode.
                       SavedDomain = "" : SavedUsername = "" : DPIMode = ""
                       SaveLocalSettings()
                   End Sub)
        End Try
    End Sub

    ' Setup's user, outside group, room, project type, access list and email/lockout changes go to the
    ' server (UPDATE_SETTINGS) and come back through LoadSettings; with non-users locked out, one is refused.
    ' The address list's users are imported (Button8).
    <Fact>
    Public Sub SetupChangesTheSharedSettings()
        ' Each contact line is a name and an address separated by a tab. Imported collects
        ' ListBox1 after the import.
        Dim Contacts As String = Path.Combine(Environment.GetEnvironmentVariable("PRIVOLIA_OUTBOX"), "contacts.txt"), Imported As New List(Of String)
        Directory.CreateDirectory(Path.GetDirectoryName(Contacts))
        ' The names are written out of order. The assertion at the end expects them upper-cased
        ' and sorted: "AL", "ZED".
        File.WriteAllLines(Contacts, {"Zed" & vbTab & "/O=EXAMPLE/CN=ZED", "Al" & vbTab & "/O=EXAMPLE/CN=AL"})
        ' Pumps is already a project type, so adding valves must extend the list to
        ' \PUMPS\VALVES\.
        WithSettings({"PRJC \PUMPS\"},
            Sub()
                Setup(Sub(F)
                          ' The steps on tab 1 produce the file lines checked below. Entries are
                          ' upper-cased and wrapped in backslashes, so "board room" becomes "ROOM
                          ' \BOARD ROOM\". VALVES, picked in ListBox13, pairs with the user added
                          ' after it in "LAPR VALVES\NEWBIE".
                          F.TabControl1.SelectedIndex = 1
                          F.Button8.PerformClick()
                          Imported.AddRange(F.ListBox1.Items.Cast(Of String))
                          F.TextBox20.Text = "partners"
                          F.Button29.PerformClick()
                          F.TextBox23.Text = "board room"
                          F.Button38.PerformClick()
                          F.TextBox22.Text = "valves"
                          F.Button34.PerformClick()
                          F.ListBox13.SelectedItem = "VALVES"
                          F.TextBox21.Text = "newbie"
                          F.Button37.PerformClick()
                          F.TextBox19.Text = "newbie"
                          F.Button25.PerformClick()
                          F.CheckBox27.Checked = True
                          F.CheckBox30.Checked = True
                          F.CheckBox36.Checked = True
                          F.ComboBox5.SelectedItem = "PARTNERS"
                          F.Button26.PerformClick()
                          ' Tab 2 holds the mail server, the domain and CheckBox37, which becomes
                          ' "LOCK TRUE".
                          F.TabControl1.SelectedIndex = 2
                          F.TextBox30.Text = "smtp.test"
                          F.TextBox29.Text = "test.example"
                          F.CheckBox37.Checked = True
                          F.Button51.PerformClick()
                      End Sub)
                ' The file is read straight after Setup closes, because Setup publishes its
                ' changes on close.
                Dim Lines() As String = File.ReadAllLines(DataFile("MasterSettings.dat"))
                For Each Line As String In {"ENGR NEWBIE", "SALE NEWBIE", "OTGR NEWBIE|PARTNERS", "OUTG \PARTNERS\", "ROOM \BOARD ROOM\", "PRJC \PUMPS\VALVES\",
                                            "LAPR VALVES\NEWBIE", "MAIL SMTP.TEST", "DOMN TEST.EXAMPLE", "LOCK TRUE"}
                    Assert.Contains(Line, Lines)
                Next
                UI.Messages.Clear()
                ' The same values must also reach the globals through LoadSettings, in their
                ' backslash-delimited form.
                UI.Run(Sub()
                           Assert.Equal("\BOARD ROOM\", Rooms)
                           Assert.Equal("\NEWBIE\", Users.Sales)
                           Assert.Equal("\NEWBIE|PARTNERS\", Users.OutsideGroup)
                           Assert.Equal("\VALVES\", LAPRList)
                           Assert.Equal("SMTP.TEST", MailServer)
                           Assert.True(Lockout)
                           ' OUTSIDER is on no list. With Lockout set, My Items must refuse it.
                           ' WithSettings puts UserName back afterwards.
                           UserName = "OUTSIDER"
                           MyProject.Forms.Form1.Button3.PerformClick()
                           Assert.False(InMyForm)
                       End Sub)
                Assert.Contains(UI.Messages, Function(M) M.Contains("You do not have permission"))
            End Sub)
        ' The contacts are removed, and the import is checked only after WithSettings has restored
        ' the settings.
        File.Delete(Contacts)
        Assert.Equal({"AL", "ZED"}, Imported)
    End Sub

    ' Settings round trip: a role ticked for a user on Setup's user list (ListBox2) is written to the temporary
    ' MasterSettings.dat and published on close; LoadSettings then reads back every other setting unchanged.
    <Fact>
    Public Sub SetupUserListRoundTrip()
        WithSettings(RichSettings,
            Sub()
                Dim Before As Users_Type, Others As String = ""
                ' All settings other than the users are joined into one string, so a single
                ' comparison shows none of them changed.
                Dim Rest = Function() String.Join("|", {Rooms, ProductFamilies, ProgramTypes, Initiatives, DevLoc, OutsideGroupList, CacheServerList, LAPRList,
                    String.Join(",", LAPR), String.Join(",", AltApp), MailServer, EmailDomain, Lockout.ToString, MeetingSpec.Interval, MeetingSpec.AT1.ToString, MeetingSpec.PT2.ToString, MeetingSpec.HT3.ToString})
                UI.Run(Sub()
                           Before = Users
                           Others = Rest()
                       End Sub)
                ' ListBox2 reacts to clicks, not to selection alone, so OnClick is raised through
                ' reflection before and after ticking CheckBox3, as a user's clicks would be.
                Dim Click As MethodInfo = GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic)
                Setup(Sub(F)
                          F.ListBox2.SelectedItem = "NONE"
                          Click.Invoke(F.ListBox2, {EventArgs.Empty})
                          F.CheckBox3.Checked = True
                          Click.Invoke(F.ListBox2, {EventArgs.Empty})
                      End Sub)
                ' The only change expected is "USER NONE" becoming "ENGR NONE". The order of lines
                ' is ignored by sorting both sides.
                Dim Expected = {"ADMN " & Environment.UserName.ToUpper}.Concat(RichSettings.Select(Function(L) If(L = "USER NONE", "ENGR NONE", L))).OrderBy(Function(L) L)
                Assert.Equal(Expected, File.ReadAllLines(DataFile("MasterSettings.dat")).OrderBy(Function(L) L))
                ' Publishing keeps a copy of the old file in Archive under a MasterSettings_ name.
                Assert.NotEmpty(Directory.GetFiles(DataFile("Archive"), "MasterSettings_*.dat"))
                ' The InSetup.stp marker must be gone once Setup has closed.
                Assert.False(File.Exists(DataFile("InSetup.stp")))
                ' NONE moves from the other users to the engineers. Other becomes empty because
                ' "USER NONE" was its only line.
                Before.Engineer &= "NONE\"
                Before.Other = ""
                UI.Run(Sub()
                           Assert.Equal(Before, Users)
                           Assert.Equal(Others, Rest())
                       End Sub)
            End Sub)
    End Sub

    ' Role, list and option lines of a shared settings file (the test user is added as administrator).
    Private Shared ReadOnly RichSettings() As String = {"ADMN BOTH", "ENGR BOTH", "ECOA ECO", "SALE MULTI", "QUAL MULTI", "LADM LIM|PUMPS", "OTGR OUT|G1", "OTGR OUT|G2",
        "USER NONE", "PRJN 7", "MTGS D A101 P010 H001", "ROOM \BOARD\LAB\", "PRJC \PUMPS\VALVES\", "PRGT \NEW\", "INIT \PUMPS:  SAVINGS\", "DLOC \EAST\", "OUTG \G1\G2\",
        "SRVR \127.0.0.1\localhost\", "LAPR PUMPS\MULTI", "MAIL SMTP.X", "DOMN X.EXAMPLE", "LOCK FALSE", "ALAP PUMPS\MULTI"}

    ' Rule: permissions from the role lists for a user in several roles, an administrator with a role (reserve), an
    ' ECO administrator, a limited administrator, an outside user and a user with no role.
    <Fact>
    Public Sub PermissionsFollowTheRoleLists()
        WithSettings(RichSettings,
            Sub()
                ' The order of Names matches the order of the Values array below, so the two are
                ' paired by index.
                Dim Names() As String = {"Admin", "ReserveAdmin", "SysAdmin", "ECOAdmin", "Eng", "Sales", "Quality", "Other"}
                ' Each case is a user and its expected result: the role flags set, then
                ' LimitedAdmin|Outside|Restricted. For example, LIM gets "PUMPS" from "LADM
                ' LIM|PUMPS", and OUT gets "G1\G2" from its two OTGR lines.
                For Each Item As String() In {({"BOTH", "ReserveAdmin SysAdmin ECOAdmin Eng|||"}), ({"ECO", "Admin ECOAdmin|||"}), ({"MULTI", "Sales Quality|||"}),
                                              ({"LIM", "Other|PUMPS||"}), ({"OUT", "Other||G1\G2|\PUMPS\"}), ({"NONE", "Other|||\PUMPS\"})}
                    UI.Run(Sub()
                               ' Each user as at the start of a session.
                               UserName = Item(0)
                               IsAdmin = False
                               IsReserveAdmin = False
                               Reload()
                               Dim Values() As Boolean = {IsAdmin, IsReserveAdmin, IsSysAdmin, IsECOAdmin, IsEng, IsSales, IsQuality, IsOther}
                               ' The user's name prefixes both sides, so a failure shows which
                               ' case broke.
                               Assert.Equal(Item(0) & ":" & Item(1), Item(0) & ":" & String.Join(" ", Names.Where(Function(N, i) Values(i))) & "|" & IsLimitedAdmin & "|" & IsOutside & "|" & Restricted)
                           End Sub)
                Next
            End Sub)
    End Sub

    ' Rule: the lockout window in AdminLockout.txt (start date, end date or Forever): none, scheduled, in effect,
    ' in effect forever, over (the file is removed), and a start that is no date.
    <Fact>
    Public Sub LockoutFollowsTheWindow()
        Try
            ' Each case gives the start, the end, the expected GlobalLockout and text expected in
            ' LMessage. A start of "soon" is no date, yet it is still reported as scheduled.
            For Each Item As String() In {({Nothing, Nothing, "False", ""}), ({Day(1), Day(2), "False", "scheduled"}), ({Day(-1), Day(1), "True", "in effect"}),
                                          ({Day(-1), "Forever", "True", "in effect"}), ({Day(-3), Day(-1), "False", ""}), ({"soon", Day(2), "False", "scheduled"})}
                If Item(0) Is Nothing Then
                    ' With no file there is no lockout at all.
                    File.Delete(DataFile("AdminLockout.txt"))
                Else
                    ' The file holds a heading line, the start date and the end date (or Forever).
                    File.WriteAllLines(DataFile("AdminLockout.txt"), {"Lockout set by ADMIN", Item(0), Item(1)})
                End If
                UI.Run(Sub()
                           GetAdminLockout()
                           Assert.Equal(Item(0) & " " & Item(2), Item(0) & " " & GlobalLockout.ToString)
                           ' Contains with an empty string always passes, so the empty cases are
                           ' checked exactly on the next line.
                           Assert.Contains(Item(3), LMessage)
                           If Item(3) = "" Then Assert.Equal("", LMessage & LockoutStart)
                       End Sub)
                ' A window already over makes GetAdminLockout remove the file.
                If Item(0) = Day(-3) Then Assert.False(File.Exists(DataFile("AdminLockout.txt")))
            Next
        Finally
            File.Delete(DataFile("AdminLockout.txt"))
            ' The state is reloaded with no lockout file, so later tests start unlocked.
            UI.Run(Sub() GetAdminLockout())
        End Try
    End Sub

    ' Rule: the send/receive helpers' answers: "False" when neither server takes the call, "" for the server's OK,
    ' other replies unchanged, a note for an empty reply; GetDataGeneral gives Nothing when no server can be reached;
    ' a list reply holds no zero byte; an uploaded file arrives whole.
    <Fact>
    Public Sub SendHelpersReportErrors()
        ' The listener reads the command and closes without a reply, which must give the "Invalid
        ' result" answer.
        Dim Silent As New TcpListener(IPAddress.Loopback, 0)
        Silent.Start()
        Dim Port As Integer = CType(Silent.LocalEndpoint, IPEndPoint).Port
        Dim Quiet As New Thread(Sub()
                                    Try
                                        Using Client As TcpClient = Silent.AcceptTcpClient
                                            Client.GetStream.Read(New Byte(1023) {}, 0, 1024)
                                        End Using
                                    Catch ex As Exception
                                    End Try
                                End Sub) With {.IsBackground = True}
        Quiet.Start()
        ' The listener takes a free port and is stopped at once, so nothing listens there and
        ' connecting to it fails.
        Dim Closed As New TcpListener(IPAddress.Loopback, 0)
        Closed.Start()
        Dim ClosedPort As Integer = CType(Closed.LocalEndpoint, IPEndPoint).Port
        Closed.Stop()
        Try
            UI.Run(Sub()
                       Assert.Equal("False", SendCommand("REQUEST_STATUS", 5, "127.0.0.1", ClosedPort, "127.0.0.2"))
                       ' The server's OK to CREATE_FOLDER comes back as an empty string.
                       Assert.Equal("", SendCommand("CREATE_FOLDER " & DataFile("Export"), 5, "127.0.0.1", 7778, "127.0.0.2"))
                       Assert.Equal("TRUE", SendCommand("VERIFY_FILE_EXISTS " & DataFile("MasterSettings.dat"), 5, "127.0.0.1", 7778, "127.0.0.2"))
                       Assert.Equal("Invalid result returned from server 127.0.0.1.", SendCommand("REQUEST_STATUS", 5, "127.0.0.1", Port, "127.0.0.2"))
                       Dim List As String = CacheServerList, Primary As String = CacheServerPrimary
                       Try
                           CacheServerList = "\127.0.0.2\"
                           CacheServerPrimary = "127.0.0.2"
                           Assert.Null(GetDataGeneral("REQUEST_STATUS", 5))
                       Finally
                           CacheServerList = List
                           CacheServerPrimary = Primary
                       End Try
                       Assert.DoesNotContain(vbNullChar, GetProjectList(PMPath & "\Logon")) ' the list reply ended in a zero
                       For Each Size As Integer In {2, 8193} ' the last byte of such uploads went missing
                           Dim Source As String = Path.Combine(Program.Temp, "upload.bin"), Target As String = DataFile("Upload" & Size & ".bin")
                           ' Bytes follow the pattern i Mod 251, so a dropped or shifted byte
                           ' changes the comparison. 8193 is one byte past 8 × 1024.
                           File.WriteAllBytes(Source, Enumerable.Range(1, Size).Select(Function(i) CByte(i Mod 251)).ToArray)
                           Assert.True(SendFileByIP(Source, Target, True))
                           Assert.Equal(File.ReadAllBytes(Source), File.ReadAllBytes(Target))
                       Next
                   End Sub)
        Finally
            ' Stopping the listener ends Quiet's accept if no client came.
            Silent.Stop()
        End Try
    End Sub

    ' Form7's poll brings a new project into the cache, drops a deleted one and files a moved one under its
    ' new list, an empty one too; it picks up the administrator's lockout and message; during the lockout a new project is refused.
    <Fact>
    Public Sub CachePollFollowsTheServer()
        ' A fixed number is written straight into Active, bypassing Store, so the test can find
        ' and delete it by name.
        Dim Number As String = "777"
        Dim Item As New ProjectType With {.Number = Number, .Title = "Cached part", .Status = "Active", .Tier = 1}
        Using Stream As New FileStream(Path.Combine(Program.Data, "Active", "P" & Number & ".DAT"), FileMode.Create)
            Call New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(Stream, Item)
        End Using
        Dim InActive = Function() AProject.Any(Function(P) P.Number = Number)
        Try
            ' A lockout from yesterday lasting Forever, and a message, are both present when the
            ' poll runs.
            File.WriteAllLines(DataFile("AdminLockout.txt"), {"Lockout set by ADMIN", Day(-1), "Forever"})
            File.WriteAllText(DataFile("AdminMessage.txt"), "NOTICE" & vbCrLf & "Back soon" & vbCrLf)
            UI.Run(Sub()
                       MyProject.Forms.Form7.CacheProjects()
                       Assert.True(InActive(), "cached")
                       Assert.True(GlobalLockout, "lockout " & LMessage)
                       Assert.Contains("Back soon", BMessage)
                       UI.Messages.Clear()
                       ' During the lockout, New must not open Form2 and must say why.
                       MyProject.Forms.Form1.Button1.PerformClick()
                       Assert.False(InNewForm)
                       Assert.Contains(UI.Messages, Function(M) M.Contains("Lockout is in effect"))
                   End Sub)
            ' Deleting the file through the server lets the second poll check that the cache drops
            ' it.
            Assert.Equal("OK", SendCommandText("DELETE_FILE " & Path.Combine(Program.Data, "Active", "P" & Number & ".DAT")))
            File.Delete(DataFile("AdminLockout.txt"))
            File.Delete(DataFile("AdminMessage.txt"))
            UI.Run(Sub()
                       MyProject.Forms.Form7.CacheProjects()
                       Assert.False(InActive())
                       Assert.False(GlobalLockout)
                       Assert.Equal("", BMessage)
                   End Sub)
            ' A project moved to a list that holds nothing yet lands in it.
            Dim Held As ProjectType = Item
            Held.Status = "Hold"
            Using Stream As New FileStream(Path.Combine(Program.Data, "Hold", "P" & Number & ".DAT"), FileMode.Create)
                Call New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(Stream, Held)
            End Using
            UI.Run(Sub()
                       ' The Hold list is emptied so the poll meets a list holding nothing. It is
                       ' put back before the assertion, so a failure leaves it intact.
                       Dim Kept() As ProjectType = HProject
                       HProject = {}
                       MyProject.Forms.Form7.CacheProjects()
                       Dim Landed As Boolean = HProject.Any(Function(P) P.Number = Number)
                       HProject = Kept
                       Assert.True(Landed)
                   End Sub)
            Assert.Equal("OK", SendCommandText("DELETE_FILE " & Path.Combine(Program.Data, "Hold", "P" & Number & ".DAT")))
            ' A poll that Timer1 starts during a full reload skips it and leaves the next poll and recache free.
            UI.Run(Sub()
                       ' InLoop is private, so reflection sets it. This simulates a poll already
                       ' running while ReCaching is on.
                       Dim InLoop As Reflection.FieldInfo = GetType(Form7).GetField("InLoop", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                       InLoop.SetValue(MyProject.Forms.Form7, True)
                       ReCaching = True
                       MyProject.Forms.Form7.CacheProjects()
                       ReCaching = False
                       ' After the skipped poll, InLoop must be false again, or later polls would
                       ' never run.
                       Assert.False(CBool(InLoop.GetValue(MyProject.Forms.Form7)))
                   End Sub)
        Finally
            File.Delete(DataFile("AdminLockout.txt"))
            File.Delete(DataFile("AdminMessage.txt"))
            UI.Run(Sub()
                       GetAdminLockout()
                       GetAdminMessage()
                   End Sub)
        End Try
    End Sub

    ''' <summary>
    ''' Sends one CRLF-ended command to the server on port 7778 and returns everything it writes
    ''' before closing.
    ''' </summary>
    Private Shared Function SendCommandText(Command As String) As String
        Using Client As New TcpClient("127.0.0.1", 7778)
            Dim Bytes() As Byte = Text.Encoding.UTF8.GetBytes(Command & vbCrLf)
            Client.GetStream.Write(Bytes, 0, Bytes.Length)
            Using Reader As New StreamReader(Client.GetStream)
                Return Reader.ReadToEnd
            End Using
        End Using
    End Function

    ' Form9 (My Items' server management) shows a server's status, sends it new settings and restarts it;
    ' only system administrators may change or restart a server.
    <Fact>
    Public Sub ServerManagement()
        Dim F9 As Form9 = Nothing
        Try
            UI.Run(Sub()
                       ' My Items opens, its TabPage10 button opens Form9, and My Items closes
                       ' again, leaving Form9 visible.
                       With MyProject.Forms.Form5
                           MyProject.Forms.Form1.Button3.PerformClick()
                           .TabControl1.SelectedTab = .TabPage10
                           .Button20.PerformClick()
                           .Close()
                       End With
                       F9 = MyProject.Forms.Form9
                       Assert.True(F9.Visible)
                       F9.ComboBox1.Text = "127.0.0.1"
                       ' Button4 asks the typed server for its status and fills the fields from
                       ' the reply.
                       F9.Button4.PerformClick()
                       Assert.StartsWith("STATUS OK", F9.TextBox1.Text)
                       Assert.Equal(Program.Data, F9.TextBox2.Text)
                       Assert.True(F9.RadioButton1.Checked)
                       F9.RadioButton2.Checked = True
                       F9.TextBox3.Text = "127.0.0.5"
                       UI.Answers.Enqueue("Yes")
                       ' Button2 asks for confirmation before sending the settings. The queued
                       ' "Yes" answers it, and the server then writes ServerSettings.txt.
                       F9.Button2.PerformClick()
                   End Sub)
            Assert.True(UI.WaitFor(Function() File.Exists(DataFile("ServerSettings.txt"))))
            UI.Messages.Clear()
            UI.Run(Sub()
                       F9.Button4.PerformClick()
                       Assert.True(F9.RadioButton2.Checked)
                       Assert.Equal("127.0.0.5", F9.TextBox3.Text)
                       ' Without system administrator rights the restart is refused. With them, a
                       ' confirmed restart is sent.
                       IsSysAdmin = False
                       F9.Button3.PerformClick()
                       IsSysAdmin = True
                       UI.Answers.Enqueue("Yes")
                       F9.Button3.PerformClick()
                   End Sub)
            Assert.Contains(UI.Messages, Function(M) M.Contains("only available to system administrators"))
            Assert.Contains(UI.Messages, Function(M) M.Contains("Restart command sent"))
            ' Removing the settings file sends the server back to its default, RadioButton1.
            ' Button4 is pressed on each poll until the status shows it.
            File.Delete(DataFile("ServerSettings.txt"))
            Assert.True(UI.WaitFor(Function()
                                       F9.Button4.PerformClick()
                                       Return F9.RadioButton1.Checked AndAlso F9.TextBox1.Text.StartsWith("STATUS OK")
                                   End Function))
        Finally
            File.Delete(DataFile("ServerSettings.txt"))
            ' IsSysAdmin is set back and Form9 closed even when an assertion failed partway.
            UI.Run(Sub()
                       IsSysAdmin = True
                       If F9 IsNot Nothing Then F9.Close()
                   End Sub)
        End Try
    End Sub
End Class
End Namespace
