Imports System.IO

<Collection("Program")>
Public Class StartTests
    Private ReadOnly Program As ProgramFixture

    Public Sub New(Program As ProgramFixture)
        Me.Program = Program
    End Sub

    ' The start loads the shared settings, signs the user on at the server and loads the lists.
    <Fact>
    Public Sub StartSignsOnAndLoadsTheSettings()
        Assert.True(IsAdmin)
        Assert.Contains("127.0.0.1", CacheServerList)
        Assert.NotEmpty(Directory.GetFiles(Path.Combine(Program.Data, "Logon")))
    End Sub
End Class
