Imports System.Drawing
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports PrivoLia.My

''' <summary>
''' Steps the plan tests share: one Active project made the way users make one (Form2's request,
''' approved in Form3), opened in Form3, plan rows added through Form17, dialogs answered.
''' </summary>
Public MustInherit Class PlanSteps
    Private Shared Number As String, Failure As Exception
    Protected Shared ReadOnly Monday As Date = Date.Today.AddDays(14 - (Date.Today.DayOfWeek + 6) Mod 7)

    Protected Shared Function F3() As Form3
        Return MyProject.Forms.Form3
    End Function

    Protected Shared Function F17() As Form17
        Return MyProject.Forms.Form17
    End Function

    Protected Shared Sub Wait(Condition As Func(Of Boolean))
        Assert.True(UI.WaitFor(Condition), "Timed out waiting for the program")
    End Sub

    ''' <summary>Selects the tab pages that hold the button, as a user would, and clicks it.</summary>
    Protected Shared Sub Press(Target As Control)
        Dim Parent As Control = Target
        Do While Parent IsNot Nothing
            If TypeOf Parent Is TabPage Then CType(Parent.Parent, TabControl).SelectedTab = CType(Parent, TabPage)
            Parent = Parent.Parent
        Loop
        CType(Target, IButtonControl).PerformClick()
    End Sub

    ''' <summary>Raises a protected mouse or key event of a control, as the mouse or keyboard would.</summary>
    Protected Shared Sub Raise(Target As Control, EventName As String, Args As EventArgs)
        GetType(Control).GetMethod("On" & EventName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Target, {Args})
    End Sub

    Protected Shared Function Mouse(At As Point, Optional Clicks As Integer = 1) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Left, Clicks, At.X, At.Y, 0)
    End Function

    ''' <summary>Moves the mouse over the chart until it is over a bar whose text starts with Title.</summary>
    Protected Shared Function FindBar(Chart As GanttChart.GanttChart, Title As String) As Point
        For Y As Integer = 0 To Chart.Height Step 3
            For X As Integer = Chart.Width - 4 To 0 Step -5
                Raise(Chart, "MouseMove", Mouse(New Point(X, Y), 0))
                If Chart.MouseOverRowText.StartsWith(Title) Then Return New Point(X, Y)
            Next
        Next
        Throw New Xunit.Sdk.XunitException("No bar " & Title)
    End Function

    ''' <summary>
    ''' Handles the next modal dialog from its own message loop (Mono's timers do not re-enter), so
    ''' the message boxes Work raises are answered; a failure closes the dialog and Act throws it.
    ''' </summary>
    Protected Shared Sub OnDialog(Work As Action(Of Form))
        UI.DialogHandler = Sub(F)
            Dim Later As New Timer With {.Interval = 10}
            AddHandler Later.Tick, Sub()
                Later.Dispose()
                Try
                    Work(F)
                Catch ex As Exception
                    Failure = ex
                    F.Close()
                End Try
            End Sub
            Later.Start()
        End Sub
    End Sub

    Protected Shared Sub Act(Work As Action)
        Failure = Nothing
        UI.Run(Work)
        If Failure IsNot Nothing Then Throw New Exception(Failure.ToString, Failure)
    End Sub

    ''' <summary>Answers the next file or input dialog: types Text and clicks Save or OK.</summary>
    Protected Shared Sub AnswerDialog(Text As String)
        OnDialog(Sub(F)
            Dim Box As Control = F.Controls.OfType(Of ComboBox).FirstOrDefault(Function(C) C.Text.EndsWith(".jpg"))
            If Box Is Nothing Then Box = F.Controls.OfType(Of TextBox).First
            Box.Text = Text
            F.Controls.OfType(Of Button).First(Function(B) B.Text = "Save" OrElse B.Text = "OK").PerformClick()
        End Sub)
    End Sub

    Protected Shared Function IsJpeg(FileName As String) As Boolean
        Return File.Exists(FileName) AndAlso File.ReadAllBytes(FileName).Take(2).SequenceEqual(New Byte() {&HFF, &HD8})
    End Function

    ''' <summary>The project as the server holds it.</summary>
    Friend Shared Function Saved(Num As String) As ProjectType
        Using Stream As New FileStream(Path.Combine(PMPath, "Active", "P" & Num & ".DAT"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Return CType(New BinaryFormatter With {.Binder = New BinderUniversal}.Deserialize(Stream), ProjectType)
        End Using
    End Function

    Protected Shared Function Rows(Num As String) As String()()
        Return Saved(Num).Timeline.Where(Function(L) StringSafe(L).Contains(Chr(2))).Select(Function(L) L.Split(Chr(2))).ToArray
    End Function

    Protected Shared Function Row(Num As String, ID As String) As String()
        Return Rows(Num).FirstOrDefault(Function(R) R(8) = ID)
    End Function

    ''' <summary>Selects the plan table rows with these IDs (column 10).</summary>
    Protected Shared Sub SelectRows(ParamArray IDs() As String)
        F3.DataGridView6.ClearSelection()
        For Each R As DataGridViewRow In F3.DataGridView6.Rows
            If IDs.Contains(Stringize(R.Cells(10).Value)) Then R.Selected = True
        Next
    End Sub

    ''' <summary>Form7's recache: every list loaded again from the server.</summary>
    Protected Shared Sub ReloadLists()
        UI.Run(Sub() ReCache = True)
        Wait(Function() Not ReCache AndAlso Not ReCaching)
    End Sub

    ''' <summary>Opens Form3 on a list (1 Active, 2 Pending) at a project and waits until it is shown.</summary>
    Protected Shared Sub Open(Num As String, Optional List As Integer = 1)
        UI.Run(Sub()
            ShowViewEditForm()
            GoToProject = CInt(Num)
        End Sub)
        Wait(Function() Not F3.NewLoad)
        UI.Run(Sub()
            Dim Radio As RadioButton = {F3.RadioButton1, F3.RadioButton2}(List - 1)
            Radio.Checked = True
            F3.RadioButtonA_CheckedChanged(Radio, EventArgs.Empty)
        End Sub)
        Wait(Function() PCurrent >= 0 AndAlso Project(PCurrent).Number = Num AndAlso Not F3.Timer6.Enabled AndAlso F3.Label1.Text.StartsWith("Project " & Num) AndAlso F3.DataGridView6.Rows.Count > 0)
        UI.Run(Sub() GoToProject = 0)
    End Sub

    Protected Shared Sub CloseForm3()
        UI.Run(Sub() If InEditForm Then F3.Close())
        Wait(Function() Not InEditForm)
    End Sub

    ''' <summary>Adds a plan row with Form3's Add button and Form17 (no task assigned); returns the ID the server gave it.</summary>
    Protected Shared Function AddRow(Text As String, Kind As String, Start As Date, Days As Integer, Optional Depends As String = "", Optional Status As String = "") As String
        UI.Run(Sub()
            Press(F3.Button78)
            F17.ComboBox2.Text = Kind
            F17.TextBox5.Text = Text
            F17.DateTimePicker2.Value = Start
            F17.TextBox8.Text = Days.ToString
            F17.TextBox9.Text = Depends
            F17.ComboBox1.Text = Status
            Press(If(Kind = "Task", F17.Button17, F17.Button16))
        End Sub)
        Return Rows(Number).Last()(8)
    End Function

    ''' <summary>The Active project the plan tests share; a second user (ENG2, an engineer) is set up for tasks.</summary>
    Protected Shared Function ActiveProject() As String
        If Number Is Nothing Then
            UI.Run(Sub()
                GetDataGeneral("UPDATE_SETTINGS PROJECT_TYPE ADD Widgets", 30)
                GetDataGeneral("UPDATE_SETTINGS USER ADD ENG2 " & Chr(2) & "ENGR ENG2" & Chr(4), 30)
                MyProject.Forms.Form1.LoadSettings()
            End Sub)
            Number = NewProject("Plan test widget")
        End If
        Return Number
    End Function

    ''' <summary>A new Active project: Form2's request is submitted, a validation plan entered in Form3 and the project approved.</summary>
    Protected Shared Function NewProject(Title As String) As String
        CloseForm3()
        UI.Run(Sub()
            ShowNewForm()
            With MyProject.Forms.Form2
                .TextBox1.Text = Title
                .RadioButton1.Checked = True
                .ComboBox1.Text = UserName
                .ComboBox2.Text = "Widgets"
                .Editor1.BodyText = "A widget for the plan tests."
                .DateTimePicker1.Value = Monday.AddDays(70)
                Press(.Button2)
            End With
        End Sub)
        Wait(Function() CCInt(GetProjectResult) > 0)
        Dim Num As String = GetProjectResult
        UI.Run(Sub() MyProject.Forms.Form2.Close())
        ReloadLists()
        Open(Num, 2)
        UI.Run(Sub()
            Press(F3.Button51)
            F3.TextBox108.Text = "Built and measured."
            Press(F3.Button52)
            F3.TextBox1.Text = "Go ahead."
            UI.DialogHandler = Sub(F) F.Close()
            Press(F3.Button3)
        End Sub)
        CloseForm3()
        ReloadLists()
        Return Num
    End Function
End Class
