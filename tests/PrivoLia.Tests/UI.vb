Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's code on one STA thread with a message loop, as the program runs, and answers
''' the modal message boxes it opens the way a user would: by clicking the button a test queued
''' (the first button when none is queued). Other modal dialogs go to DialogHandler.
''' </summary>
Public NotInheritable Class UI
    Private Shared Host As Control
    Public Shared ReadOnly Messages As New List(Of String)
    Public Shared ReadOnly Answers As New Queue(Of String)
    Public Shared DialogHandler As Action(Of Form)

    Private Shared Sub Start()
        Dim Ready As New ManualResetEvent(False), Failure As Exception = Nothing
        Dim T As New Thread(Sub()
                                Try
                                    Host = New Control
                                    Dim Handle As IntPtr = Host.Handle
                                    Dim Closer As New System.Windows.Forms.Timer With {.Interval = 50}
                                    AddHandler Closer.Tick, AddressOf Answer
                                    Closer.Start()
                                Catch ex As Exception
                                    Failure = ex
                                    Host = Nothing
                                    Exit Sub
                                Finally
                                    Ready.Set()
                                End Try
                                Application.Run()
                            End Sub)
        T.SetApartmentState(ApartmentState.STA)
        T.IsBackground = True
        T.Start()
        Ready.WaitOne()
        If Failure IsNot Nothing Then Throw New Exception("The program's thread did not start", Failure)
    End Sub

    Private Shared Sub Answer(sender As Object, e As EventArgs)
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not F.Modal Then Continue For
            If F.GetType.Name.Contains("MessageBox") Then
                Messages.Add(String.Join(" ", F.GetType.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                                          Where(Function(Field) Field.FieldType Is GetType(String)).Select(Function(Field) Field.GetValue(F))))
                Dim Wanted As String = If(Answers.Count > 0, Answers.Dequeue, "")
                Dim Buttons As List(Of Button) = F.Controls.OfType(Of Button).ToList
                Dim Target As Button = If(Buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = Wanted), Buttons.First)
                Target.PerformClick()
            ElseIf DialogHandler IsNot Nothing Then
                Dim Handler As Action(Of Form) = DialogHandler
                DialogHandler = Nothing
                Handler(F)
            End If
        Next
    End Sub

    ''' <summary>Runs Work on the program's thread and rethrows what it throws; after two minutes the windows
    ''' left open (a job that never finishes) are closed and the test fails.</summary>
    Public Shared Sub Run(Work As Action)
        If Host Is Nothing Then Start()
        Dim Failure As Exception = Nothing
        Dim Running As IAsyncResult = Host.BeginInvoke(Sub()
                                                           Try
                                                               Work()
                                                           Catch ex As Exception
                                                               Failure = ex
                                                           End Try
                                                       End Sub)
        If Not Running.AsyncWaitHandle.WaitOne(TimeSpan.FromMinutes(2)) Then
            Dim Open As String = ""
            Host.BeginInvoke(Sub()
                                 Open = String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(F) F.GetType.Name & If(F.Modal, " (modal)", ""))) & vbLf & Environment.StackTrace
                                 Application.OpenForms.Cast(Of Form).Where(Function(F) F.Modal).ToList.ForEach(Sub(F) F.Close())
                             End Sub).AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(10))
            Throw New TimeoutException("The program's thread is still busy after two minutes; open: " & Open)
        End If
        Host.EndInvoke(Running)
        If Failure IsNot Nothing Then Throw New Exception(Failure.ToString, Failure)
    End Sub

    ''' <summary>Waits until Condition holds (checked on the program's thread); gives up after three minutes, so
    ''' that a busy machine only makes the wait longer.</summary>
    Public Shared Function WaitFor(Condition As Func(Of Boolean)) As Boolean
        Dim Until As Date = Now.AddMinutes(3)
        Dim Done As Boolean
        Do
            Run(Sub() Done = Condition())
            If Done Then Return True
            Thread.Sleep(50)
        Loop While Now < Until
        Return False
    End Function
End Class
