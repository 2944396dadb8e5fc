Imports System.Diagnostics
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports PrivoLia.My

Namespace Requests

''' <summary>
''' Shared steps of the request and My Items tests: projects submitted through Form2 or stored as
''' Form2 stores them, the lists reloaded as the program reloads them, the settings changed as
''' Setup changes them, dialogs answered and the mail the program sends.
''' </summary>
Public MustInherit Class RequestTestBase
    Implements IDisposable
    Protected ReadOnly Program As ProgramFixture

    Protected Sub New(Program As ProgramFixture)
        Me.Program = Program
    End Sub

    ''' <summary>After each test, a dialog handler or answer it left unused goes, so that it cannot act on the next test's dialogs.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        UI.DialogHandler = Nothing
        UI.Answers.Clear()
    End Sub

    ''' <summary>Opens a new request from Form1, fills it, submits it and returns its number.</summary>
    Protected Shared Function Submit(Title As String, Optional Fill As Action(Of Form2) = Nothing) As Integer
        Dim Number As String = ""
        OpenNewRequest()
        UI.Run(Sub()
                   With MyProject.Forms.Form2
                       .TextBox1.Text = Title
                       .RadioButton2.Checked = True
                       .ComboBox2.Text = "Widgets"
                       .Editor1.BodyText = "Description of " & Title
                       .DateTimePicker1.Value = Today.AddDays(30)
                       If Fill IsNot Nothing Then Fill(MyProject.Forms.Form2)
                       .Button2.PerformClick()
                   End With
                   Number = GetProjectResult
                   GetProjectResult = "-1" ' handed out, as the listener's GET_PROJECT_RESULT does
               End Sub)
        Assert.True(UI.WaitFor(Function() Not InNewForm))
        Return CInt(Number)
    End Function

    ''' <summary>Opens a new request from Form1 and waits until it shows.</summary>
    Friend Shared Sub OpenNewRequest()
        UI.Run(Sub() Press(MyProject.Forms.Form1.Button1))
        Assert.True(UI.WaitFor(Function() InNewForm AndAlso Idle() AndAlso IsShown(MyProject.Forms.Form2)))
    End Sub

    ''' <summary>True once the form's Shown event has been raised (its Load may pump messages).</summary>
    Friend Shared Function IsShown(Item As Form) As Boolean
        Dim Raised As Reflection.FieldInfo = GetType(Form).GetField("shown_raised", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Return Raised Is Nothing OrElse CBool(Raised.GetValue(Item))
    End Function

    ''' <summary>Reads a project back through the client's own path (REQUEST_SECUREPR).</summary>
    Friend Shared Function Fetch(Folder As String, Number As Integer) As ProjectType
        Dim Result As ProjectType
        UI.Run(Sub() Result = RequestProjectByTCP(PMPath & "\" & Folder & "\P" & Number & ".DAT", True))
        Return Result
    End Function

    ''' <summary>Stores a project file as Form2 writes one, under the next free number.</summary>
    Friend Shared Function Store(Folder As String, Item As ProjectType) As Integer
        Dim Number As Integer = 1
        Do While {"Active", "Pending", "Hold", "Completed", "Rejected"}.Any(Function(F) File.Exists(Path.Combine(PMPath, F, "P" & Number & ".DAT")))
            Number += 1
        Loop
        Item.Number = CStr(Number)
        Item.Status = Folder
        Item.DataVersion = 27
        Using Stream As New FileStream(Path.Combine(PMPath, Folder, "P" & Number & ".DAT"), FileMode.Create)
            Dim Formatter As New BinaryFormatter
            Formatter.Serialize(Stream, Item)
        End Using
        Return Number
    End Function

    ''' <summary>A project of tier 1 entered a month ago and due in Days days.</summary>
    Friend Shared Function NewProject(Title As String, Days As Integer) As ProjectType
        Return New ProjectType With {.Title = Title, .Tier = 1, .Description = "About " & Title, .ProductFamily = "Widgets", .Requestor = "ANN", .EnteredBy = "ANN",
            .EnteredDate = DateIze(Today.AddDays(-30)), .ApprovedToProceedDate = DateIze(Today.AddDays(-20)), .RequestedDate = DateIze(Today.AddDays(Days))}
    End Function

    ''' <summary>Adds an open task for Person, due in Days days (task arrays sized TaskTotal + 1).</summary>
    Friend Shared Sub AddTask(ByRef Item As ProjectType, Person As String, Days As Integer, Optional Hours As Double = 0)
        Dim N As Integer = Item.TaskTotal
        Item.TaskTotal = N + 1
        Put(Item.TaskDescription, N, "Check the drawing" & vbCrLf & "and the notes")
        Put(Item.TaskAssignedTo, N, Person)
        Put(Item.TaskAssignedBy, N, "ANN")
        Put(Item.TaskAssignedOn, N, DateIze(Today.AddDays(-10)))
        Put(Item.TaskRequestFinish, N, DateIze(Today.AddDays(Days)))
        Put(Item.TaskActualFinish, N, "")
        Put(Item.TaskHours, N, Hours)
        Put(Item.TaskNote, N, "")
        Put(Item.TaskTimePhase, N, "")
        Put(Item.TaskID, N, "")
    End Sub

    Private Shared Sub Put(Of T)(ByRef Values() As T, Index As Integer, Value As T)
        ReDim Preserve Values(Index + 1)
        Values(Index) = Value
    End Sub

    ''' <summary>Makes the program reload its project lists (Form7's recache) and waits for it.</summary>
    Protected Shared Sub ReloadLists()
        UI.Run(Sub() ReCache = True)
        Assert.True(UI.WaitFor(Function() Not ReCache And Not ReCaching))
    End Sub

    ''' <summary>Adds settings as Setup does (UPDATE_SETTINGS) and reloads them.</summary>
    Protected Shared Sub Settings(ParamArray Commands() As String)
        UI.Run(Sub()
                   For Each Command As String In Commands
                       Assert.StartsWith("+OK", GetDataGeneral("UPDATE_SETTINGS " & Command, 30))
                   Next
                   MyProject.Forms.Form1.LoadSettings()
               End Sub)
    End Sub

    ''' <summary>True when the program is not inside one of its own waits (DoEvents) or a modal window.</summary>
    Protected Shared Function Idle() As Boolean
        Return Not New StackTrace().GetFrames().Any(Function(F) F.GetMethod().Name = "DoEvents" OrElse F.GetMethod().Name = "RunDialog")
    End Function

    ''' <summary>Opens Form3 from Form1 on the list (2 Pending) with the project as go-to target.</summary>
    Protected Shared Sub OpenInForm3(List As Integer, Number As Integer)
        UI.Run(Sub() Press(MyProject.Forms.Form1.Button2))
        Assert.True(UI.WaitFor(Function() InEditForm AndAlso Not MyProject.Forms.Form3.NewLoad AndAlso Idle()))
        UI.Run(Sub()
                   GoToProject = Number
                   With MyProject.Forms.Form3
                       Dim Lists() As RadioButton = { .RadioButton1, .RadioButton2, .RadioButton3, .RadioButton4, .RadioButton5}
                       Lists(List - 1).PerformClick()
                   End With
               End Sub)
        Assert.True(UI.WaitFor(Function() Idle() AndAlso Not MyProject.Forms.Form3.Timer6.Enabled AndAlso PCurrent >= 0 AndAlso Project(PCurrent).Number = CStr(Number)))
        UI.Run(Sub() GoToProject = 0)
    End Sub

    ''' <summary>True once Form3 shows the project and has finished loading (its first tick, which enables Form1 again).</summary>
    Protected Shared Function ShownInForm3(Number As Integer) As Boolean
        Return InEditForm AndAlso Not MyProject.Forms.Form3.NewLoad AndAlso Idle() AndAlso PCurrent >= 0 AndAlso Project(PCurrent).Number = CStr(Number)
    End Function

    ''' <summary>Brings the tab pages holding a control to the front, as a user does before using it.</summary>
    Protected Shared Function Shown(Of T As Control)(Item As T) As T
        Dim Parent As Control = Item.Parent
        Do While Parent IsNot Nothing
            If TypeOf Parent Is TabPage Then CType(Parent.Parent, TabControl).SelectedTab = CType(Parent, TabPage)
            Parent = Parent.Parent
        Loop
        Return Item
    End Function

    ''' <summary>Raises a control's event as the control does, through its protected On... method.</summary>
    Protected Shared Sub Raise(Item As Control, Method As String, Args As EventArgs)
        Item.GetType.GetMethod(Method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {Args.GetType}, Nothing).Invoke(Item, {Args})
    End Sub

    ''' <summary>Types Keys into a text box: each key goes through its KeyPress handlers first.</summary>
    Protected Shared Sub Type(Box As TextBox, Keys As String)
        For Each Key As Char In Keys
            Dim Args As New KeyPressEventArgs(Key)
            Raise(Box, "OnKeyPress", Args)
            If Not Args.Handled Then Box.SelectedText = Key
        Next
    End Sub

    ''' <summary>Clicks a button on whatever tab page it sits; fails when it cannot be clicked (PerformClick would do nothing).</summary>
    Protected Shared Sub Press(Item As Button)
        Workspace.Click(Item)
    End Sub

    ''' <summary>
    ''' Hands the next modal dialog of type T to Act. Act runs from the message loop, not inside the
    ''' tick that found the dialog, so the message boxes it opens are answered too.
    ''' </summary>
    Protected Shared Sub OnDialog(Of T As Form)(Act As Action(Of T))
        Dim Handler As Action(Of Form) = Nothing
        Handler = Sub(D)
                      ' A disposed dialog may still be listed (Form6 disposes itself while closing), and a
                      ' dialog whose Load pumps messages is found before it is shown.
                      If D.IsDisposed OrElse Not TypeOf D Is T OrElse Not IsShown(D) Then UI.DialogHandler = Handler : Return
                      MyProject.Forms.Form1.BeginInvoke(New MethodInvoker(Sub()
                                                                              Try
                                                                                  Act(DirectCast(D, T))
                                                                              Catch ex As Exception
                                                                                  UI.Messages.Add("Dialog failed: " & ex.Message)
                                                                                  D.Close()
                                                                              End Try
                                                                          End Sub))
                  End Sub
        UI.DialogHandler = Handler
    End Sub

    ''' <summary>Answers the next save dialog with FileName (Save).</summary>
    Protected Shared Sub SaveAs(FileName As String)
        OnDialog(Of Form)(Sub(D)
                              D.Controls.OfType(Of ComboBox).First(Function(C) C.DropDownStyle <> ComboBoxStyle.DropDownList).Text = FileName
                              D.Controls.OfType(Of Button).First(Function(B) B.Text = "Save").PerformClick()
                          End Sub)
    End Sub

    ''' <summary>Answers the next Dialog5 with one recipient typed in (OK).</summary>
    Protected Shared Sub Recipient(Name As String)
        OnDialog(Of Dialog5)(Sub(D)
                                 D.TextBox1.Text = Name
                                 D.Button3.PerformClick()
                                 D.Button4.PerformClick()
                             End Sub)
    End Sub

    ''' <summary>The rows of a grid, each as its cell values joined by "|".</summary>
    Protected Shared Function Rows(Grid As DataGridView) As List(Of String)
        Return Grid.Rows.Cast(Of DataGridViewRow).Where(Function(R) Not R.IsNewRow).Select(Function(R) String.Join("|", R.Cells.Cast(Of DataGridViewCell).Select(Function(C) Stringize(C.Value).Trim))).ToList
    End Function

    ''' <summary>The text of the mail items written after Since, by Outlook or by the server.</summary>
    Protected Function Mail(Since As Date) As String
        Dim Outlook As String = Environment.GetEnvironmentVariable("PRIVOLIA_OUTBOX")
        Directory.CreateDirectory(Outlook)
        Dim Files = Directory.GetFiles(Outlook).Concat(Directory.GetFiles(Path.Combine(Program.Data, "Outbox")))
        Return String.Join(vbLf, Files.Where(Function(F) File.GetLastWriteTime(F) >= Since).Select(AddressOf File.ReadAllText))
    End Function
End Class
End Namespace
