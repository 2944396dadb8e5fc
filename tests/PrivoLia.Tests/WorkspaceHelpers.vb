Imports System.Diagnostics
Imports System.IO
Imports PrivoLia.My

Namespace Workspace
''' <summary>Form3 (View/Edit) driven as a user drives it, with projects made and moved as the program does.</summary>
Friend Module WorkspaceHelpers
    Public Data As String ' the server's data folder

    Public Function F3() As Form3
        Return MyProject.Forms.Form3
    End Function

    ''' <summary>True when the program is not inside one of its own waits (DoEvents) or a modal window.</summary>
    Public Function Idle() As Boolean
        Return Not New StackTrace().GetFrames().Any(Function(F) F.GetMethod().Name = "DoEvents" OrElse F.GetMethod().Name = "RunDialog")
    End Function

    ''' <summary>Queues the answers ("Yes,OK") to the message boxes Work opens and runs it on the program thread.</summary>
    Public Sub Act(Answers As String, Work As Action)
        For Each Answer As String In Answers.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            UI.Answers.Enqueue(Answer)
        Next
        UI.Run(Work)
    End Sub

    ''' <summary>Submits a new request with Form2 (ShowNewForm, Button2) and returns its number.</summary>
    Public Function SubmitProject(Title As String, Tier As Integer, Optional Family As String = "Widgets", Optional Deliveries As Boolean = False) As String
        Dim Number As String = Nothing
        UI.Run(Sub()
                   ShowNewForm()
                   With MyProject.Forms.Form2
                       .TextBox1.Text = Title
                       Dim Tiers() As RadioButton = {.RadioButton1, .RadioButton2, .RadioButton3}
                       Tiers(Tier - 1).Checked = True
                       .ComboBox2.Text = Family
                       .Editor1.BodyText = "Description of " & Title
                       .DateTimePicker1.Value = Now.AddDays(60)
                       .CheckBox1.Checked = Deliveries ' prototypes, samples, customer feedback
                       .CheckBox2.Checked = Deliveries
                       .CheckBox3.Checked = Deliveries
                       .Button2.PerformClick()
                   End With
                   Number = GetProjectResult
                   GetProjectResult = "-1" ' handed out, as the listener's GET_PROJECT_RESULT does
               End Sub)
        Assert.True(UI.WaitFor(Function() Not InNewForm), "Form2 stays open")
        Return Number
    End Function

    ''' <summary>Reloads the project lists as Form7 does on a recache.</summary>
    Public Sub ReloadLists()
        UI.Run(Sub() ReCache = True)
        Assert.True(UI.WaitFor(Function() Not ReCache And Not ReCaching), "recache")
    End Sub

    ''' <summary>Adds or deletes a project type as Setup does, and reloads the settings as closing Setup does.</summary>
    Public Sub ProjectType(Name As String, Add As Boolean)
        UI.Run(Sub()
                   Assert.Equal("+OK", GetDataGeneral("UPDATE_SETTINGS PROJECT_TYPE " & If(Add, "ADD ", "DELETE ") & Name, 30))
                   MyProject.Forms.Form1.LoadSettings()
                   SetPermissions()
               End Sub)
    End Sub

    ''' <summary>Opens Form3 as Form1's View/Edit button does, on freshly loaded lists.</summary>
    Public Sub OpenWorkspace()
        ReloadLists()
        UI.Run(Sub() ShowViewEditForm())
        Assert.True(UI.WaitFor(Function() InEditForm AndAlso Not F3.NewLoad AndAlso Idle()), "open")
    End Sub

    Public Sub CloseWorkspace()
        UI.Run(Sub() If InEditForm Then F3.Close())
        Assert.True(UI.WaitFor(Function() Not InEditForm), "close")
    End Sub

    ''' <summary>Clicks the list's radio button (1 Active, 2 Pending, 3 Rejected, 4 Completed, 5 Hold) with the project as
    ''' go-to target, and waits until it is loaded.</summary>
    Public Sub ShowProject(List As Integer, Number As String)
        UI.Run(Sub()
                   GoToProject = CInt(Number)
                   F3.TextBox1.Text = ""
                   Dim Lists() As RadioButton = {F3.RadioButton1, F3.RadioButton2, F3.RadioButton3, F3.RadioButton4, F3.RadioButton5}
                   Lists(List - 1).PerformClick()
               End Sub)
        WaitShown(Number)
    End Sub

    ''' <summary>Waits until the program is idle with the project loaded in Form3 (Timer6, UpdateProject).</summary>
    Public Sub WaitShown(Number As String)
        Dim Loaded As Boolean = UI.WaitFor(Function() Idle() AndAlso Not F3.Timer6.Enabled AndAlso Not F3.InProjectUpdate AndAlso PCurrent >= 0 AndAlso
                                               Project(PCurrent).Number = Number AndAlso F3.Label1.Text.StartsWith("Project " & Number & " "))
        UI.Run(Sub() GoToProject = 0)
        Assert.True(Loaded, "Project " & Number & " was not shown")
    End Sub

    ''' <summary>The project numbers Form3's list shows.</summary>
    Public Function Listed() As List(Of String)
        Return F3.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(R) CStr(R.Cells(0).Value)).ToList
    End Function

    ''' <summary>Approves a pending project (validation plan, notes, nobody more to mail) and reloads the lists.</summary>
    Public Sub ApproveProject(Number As String)
        ShowProject(2, Number)
        AddRecipient("")
        Act("Yes,Yes", Sub()
                           Click(F3.Button51)
                           F3.TextBox108.Text = "Team review"
                           Click(F3.Button52)
                           F3.TextBox1.Text = "Approved"
                           Click(F3.Button3)
                       End Sub)
        ReloadLists()
    End Sub

    ''' <summary>Brings the control's tab pages to the front and tells whether it shows.</summary>
    Public Function Shown(Item As Control) As Boolean
        Dim C As Control = Item
        Do While C IsNot Nothing
            If TypeOf C Is TabPage Then DirectCast(C.Parent, TabControl).SelectedTab = C
            C = C.Parent
        Loop
        Return Item.Visible
    End Function

    Public Sub Click(B As Button)
        Assert.True(Shown(B) And B.Enabled, B.Name & " cannot be clicked")
        B.PerformClick()
    End Sub

    ''' <summary>Raises a control's event as Windows does, through its protected On... method.</summary>
    Public Sub Raise(C As Control, Method As String, Args As EventArgs)
        C.GetType.GetMethod(Method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {Args.GetType}, Nothing).Invoke(C, {Args})
    End Sub

    ''' <summary>Answers the next modal window with Steps once it is shown (its Load over), outside the answering timer so
    ''' that the message boxes the steps open get answered too; of modal windows opened one over another, the newest.</summary>
    Public Sub OnDialog(Steps As Action(Of Form))
        UI.DialogHandler = Sub(F)
                               Dim Raised As Reflection.FieldInfo = GetType(Form).GetField("shown_raised", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                               If (Raised IsNot Nothing AndAlso Not CBool(Raised.GetValue(F))) OrElse F IsNot Application.OpenForms.Cast(Of Form).Last(Function(O) O.Modal) Then
                                   OnDialog(Steps)
                               Else
                                   F.BeginInvoke(New MethodInvoker(Sub() Steps(F)))
                               End If
                           End Sub
    End Sub

    ''' <summary>Answers the next Dialog5 with one more recipient (OK), or cancels it for "".</summary>
    Public Sub AddRecipient(Name As String)
        OnDialog(Sub(F)
                     Dim D As Dialog5 = F
                     D.TextBox1.Text = Name
                     D.Button3.PerformClick()
                     If Name = "" Then D.Button5.PerformClick() Else D.Button4.PerformClick()
                 End Sub)
    End Sub

    ''' <summary>Answers the next open-file dialog with the file's path and Open.</summary>
    Public Sub PickFile(FileName As String)
        OnDialog(Sub(F)
                     F.Controls.OfType(Of ComboBox).First(Function(C) C.DropDownStyle <> ComboBoxStyle.DropDownList).Text = FileName
                     F.Controls.OfType(Of Button).First(Function(B) B.Text = "Open").PerformClick()
                 End Sub)
    End Sub

    Public Function ServerFile(Status As String, Number As String) As String
        Return Path.Combine(Data, Status, "P" & Number & ".DAT")
    End Function

    ''' <summary>The project as the server stores it in that list.</summary>
    Public Function Saved(Status As String, Number As String) As ProjectType
        Using Stream As New FileStream(ServerFile(Status, Number), FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Return CType(New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(Stream), ProjectType)
        End Using
    End Function

    ''' <summary>The newest mail in the server's Outbox that contains Key.</summary>
    Public Function Mail(Key As String) As String
        Return Directory.GetFiles(Path.Combine(Data, "Outbox"), "*-mail.txt").OrderByDescending(Function(F) F).Select(AddressOf File.ReadAllText).FirstOrDefault(Function(T) T.Contains(Key))
    End Function
End Module
End Namespace
