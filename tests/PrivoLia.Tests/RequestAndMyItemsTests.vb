Imports System.IO
Imports PrivoLia.My

Namespace Requests
' Jobs 6 to 9: the new project request and the project definition (Form2).
<Collection("Program")>
Public Class RequestTests
    Inherits RequestTestBase
    Implements IDisposable
    Public Sub Dispose() Implements IDisposable.Dispose
        File.AppendAllText("/tmp/tf25/log.txt", "---" & vbLf & String.Join(vbLf, UI.Messages) & vbLf)
        UI.Messages.Clear()
    End Sub

    Public Sub New(Program As ProgramFixture)
        MyBase.New(Program)
    End Sub

    ' Job 6: a filled-in request goes to Pending on the server with its fields, its other requestor
    ' is mailed, and the reloaded lists hold it.
    <Fact>
    Public Sub NewRequestIsSubmittedToPending()
        Dim Since As Date = Now
        OnDialog(Of Dialog5)(Sub(D)
                                 D.TextBox1.Text = "CAROL"
                                 D.Button3.PerformClick()
                                 D.Button4.PerformClick()
                             End Sub)
        Dim Number As Integer = Submit("Bracket" & Chr(2) & " redesign", Sub(F)
                                                                            F.ComboBox1.Text = "BOB"
                                                                            F.Button4.PerformClick()
                                                                            F.TextBox17.Text = "1,500"
                                                                            F.TextBox34.Text = "12.5"
                                                                            F.CheckBox1.Checked = True
                                                                            F.DateTimePicker2.Value = New Date(2031, 3, 7)
                                                                            F.CLB1.SetItemChecked(1, True)
                                                                        End Sub)
        Assert.True(File.Exists(Path.Combine(Program.Data, "Pending", "P" & Number & ".DAT")))
        Dim P As ProjectType = Fetch("Pending", Number)
        Assert.Equal({"Bracket redesign", "PENDING", "BOB", UserName, "3/7/2031", "/USA/Canada/"}, {P.Title, P.Status, P.Requestor, P.EnteredBy, P.PrototypeDate, P.TargetMarkets})
        Assert.Equal(2, P.Tier)
        Assert.Equal(1500, P.FirstSOCommitment)
        Assert.Equal(12.5, P.CustomerWillingPay)
        Assert.True(P.PrototypeNeeded)
        Dim Sent As String = Mail(Since)
        Assert.Contains("Project " & Number & " Submitted", Sent)
        Assert.Matches("To: BOB@?, CAROL", Sent)
        ReloadLists()
        UI.Run(Sub() Assert.Contains(PProject, Function(Q) Q.Number = CStr(Number) And Q.Title = "Bracket redesign"))
    End Sub

    ' Job 7: the definition opened from Form3 (Button16) is changed and sent (UPDATE_PRJDEF).
    <Fact>
    Public Sub DefinitionChangeFromForm3ReachesTheServer()
        Dim Item As ProjectType = NewProject("Hinge cover", 40)
        Item.Customer = "Acme"
        Item.DescriptionFormatted = Chr(2)
        Dim Number As Integer = Store("Pending", Item)
        ReloadLists()
        OpenInForm3(2, Number)
        OnDialog(Of Form2)(Sub(D)
                               D.TextBox2.Text = "Acme West"
                               D.RadioButton3.Checked = True
                               D.Button2.PerformClick()
                           End Sub)
        Try
            UI.Run(Sub() Press(MyProject.Forms.Form3.Button16))
            Dim P As ProjectType = Fetch("Pending", Number)
            Assert.Equal({"Acme West", "Hinge cover"}, {P.Customer, P.Title})
            Assert.Equal(3, P.Tier)
            Assert.Contains("Old Customer:  Acme  New Customer:  Acme West", P.Log)
            UI.Run(Sub() Assert.Equal("Acme West", Project(PCurrent).Customer))
        Finally
            UI.Run(Sub() MyProject.Forms.Form3.Close())
        End Try
    End Sub

    ' Job 8: a draft is saved on the server, offered and loaded when the form opens again, and
    ' deleted from Setup (DELETE_DRAFT).
    <Fact>
    Public Sub DraftIsSavedReloadedAndDeleted()
        Dim Draft As String = Path.Combine(Program.Data, "Drafts", UserName & "-Draft.DAT")
        OpenNewRequest()
        UI.Run(Sub()
                   MyProject.Forms.Form2.TextBox1.Text = "Gear train draft"
                   MyProject.Forms.Form2.TextBox2.Text = "Initech"
                   MyProject.Forms.Form2.Button1.PerformClick()
               End Sub)
        Assert.True(File.Exists(Draft))
        UI.Answers.Enqueue("Yes")
        OpenNewRequest()
        UI.Run(Sub()
                   Assert.Equal({"Gear train draft", "Initech"}, {MyProject.Forms.Form2.TextBox1.Text, MyProject.Forms.Form2.TextBox2.Text})
                   UI.Answers.Enqueue("Yes")
                   MyProject.Forms.Form2.Button3.PerformClick()
               End Sub)
        Assert.True(UI.WaitFor(Function() Not InNewForm))
        OnDialog(Of Form6)(Sub(D)
                               Press(D.Button19)
                               D.Close()
                           End Sub)
        UI.Run(Sub() MyProject.Forms.Form1.Button4.PerformClick())
        Assert.False(File.Exists(Draft))
        Assert.Contains(UI.Messages, Function(M) M.Contains("Your saved draft has been deleted."))
    End Sub

    ' Job 9: additional requestors are removed one by one or all at once; the number boxes take
    ' digits and one point, drop the separators while edited and show them again after.
    <Fact>
    Public Sub RequestorListAndNumberBoxes()
        OpenNewRequest()
        UI.Run(Sub()
                   With MyProject.Forms.Form2
                       OnDialog(Of Dialog5)(Sub(D)
                                                For Each Name As String In {"DAN", "EVE", "FAY"}
                                                    D.TextBox1.Text = Name
                                                    D.Button3.PerformClick()
                                                Next
                                                D.Button4.PerformClick()
                                            End Sub)
                       .Button4.PerformClick()
                       Assert.Equal({"DAN", "EVE", "FAY"}, .ListBox1.Items.Cast(Of String))
                       .ListBox1.SelectedIndex = 1
                       .Button5.PerformClick()
                       Assert.Equal({"DAN", "FAY"}, .ListBox1.Items.Cast(Of String))
                       .Button6.PerformClick()
                       Assert.Empty(.ListBox1.Items)
                       For Each Box As TextBox In { .TextBox17, .TextBox20, .TextBox30, .TextBox32, .TextBox33, .TextBox34}
                           Box.Text = "12,345.5"
                           Shown(Box).Focus()
                           Application.DoEvents()
                           Assert.Equal("12345.5", Box.Text)
                           Box.Text = ""
                           Type(Box, "7a.-5.")
                           Assert.Equal("7.5", Box.Text)
                           Box.Text = "2500"
                           Shown(.TextBox1).Focus()
                           Application.DoEvents()
                           Assert.Equal("2,500", Box.Text)
                       Next
                       UI.Answers.Enqueue("Yes")
                       .Button3.PerformClick()
                   End With
               End Sub)
        Assert.True(UI.WaitFor(Function() Not InNewForm))
    End Sub
End Class
End Namespace
