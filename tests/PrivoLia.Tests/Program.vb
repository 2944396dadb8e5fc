Imports System.IO
Imports PrivoLia.My

''' <summary>
''' The program as its users run it: the stand-in server on 127.0.0.1:7778 with a fresh data folder,
''' the local settings pointing at this machine, and Form1 shown, whose Load runs the start.
''' </summary>
Public Class ProgramFixture
    Implements IDisposable
    Public ReadOnly Data, Temp As String
    Public ReadOnly Server As PrivoLiaServer.ProjectServer

    Public Sub New()
        Dim Root As String = Path.Combine(Path.GetTempPath, "privolia-tests-" & Guid.NewGuid.ToString("N"))
        Data = Path.Combine(Root, "data")
        Temp = Path.Combine(Root, "temp")
        Directory.CreateDirectory(Temp)
        Environment.SetEnvironmentVariable("PRIVOLIA_OUTBOX", Path.Combine(Root, "outlook"))
        Server = New PrivoLiaServer.ProjectServer(Data, 7778, Environment.UserName)
        Server.Start()
        For Each Setting As String() In {({"Saved", "True"}), ({"PMPath", Data}), ({"PTTempDir", Temp}), ({"SavedLocalIP", "127.0.0.1"}),
                                         ({"SavedRemoteIP", "127.0.0.1"}), ({"SavedRemoteIPFailover", "127.0.0.1"}), ({"LoadBySSL", "False"}), ({"ShowLogon", "False"})}
            SaveSetting("PrivoLia", "Default Settings", Setting(0), Setting(1))
        Next
        UI.Run(Sub() MyProject.Forms.Form1.Show())
        If Not UI.WaitFor(Function() HideSplashScreen) Then Throw New TimeoutException("The program did not finish its start")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Stop()
    End Sub
End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class
