' Shows a topmost notice in the bottom-right corner of the primary screen's working area and
' closes it after a set number of seconds or once OK is clicked. The constructor styles and shows
' the form, then starts a background thread that runs the countdown. That thread reads the cancel
' flag and the countdown setting through helpers that marshal to the UI thread with Invoke. It
' writes the remaining time into the OK button's caption and closes the form through the UI thread
' when it stops. A click only sets the flag that the thread polls.
Imports System.Windows.Forms
Imports System.Threading

Public Class PopUpMessage

    Protected Friend Property Finished As DateTime
    Protected Friend Property Cancelled1 As Boolean = False
    Protected Friend Property WaitFor As Double
    Protected Friend Property CountdownTiming_Thread As Thread
    Protected Friend Property ShowCountdown As Boolean = True
    Private bIsRightClk As Boolean
    Friend Delegate Sub TextCallback_Delegate(text As String)
    Friend Delegate Function Cancelled_Delegate() As Boolean
    Friend Delegate Function ShowCountdownTimer_Delegate() As Boolean
    Friend Delegate Sub CloseWindow_Delegate()

    Friend Sub New(Str_Title As String,
                    Str_Message As String,
                    WaitFor As Double,
                    ShowCountDown As Boolean,
                    BGCol As Color,
                    MessageTextBG As Color,
                    MessageTextColor As Color,
                    ButtonBG As Color,
                    ButtonColor As Color)

        'This call is required by the designer.
        Me.InitializeComponent()
        bIsRightClk = False
        ' Add any initialization after the InitializeComponent() call.
        Me.CountdownTiming_Thread = New Thread(AddressOf Me.Timing_Thread)
        ' A background thread does not keep the process alive once the foreground threads have
        ' ended.
        Me.CountdownTiming_Thread.IsBackground = True

        Me.WaitFor = WaitFor
        Me.ShowCountdown = ShowCountDown

        Me.Text = Str_Title
        Me.TopMost = True
        Me.BackColor = BGCol
        ' The position uses the form's size at this point; the AutoSizeChanged handler places the
        ' form again if its size changes.
        Me.Left = Screen.PrimaryScreen.WorkingArea.Right - Me.Width
        Me.Top = Screen.PrimaryScreen.WorkingArea.Bottom - Me.Height

        With Me.MessageLabel
            .Text = Str_Message
            .ForeColor = MessageTextColor
            .BackColor = MessageTextBG
        End With

        With Me.RichTextBox1
            .Text = Str_Message
            .ForeColor = MessageTextColor
            .BackColor = MessageTextBG
        End With

        With Me.OK_Button
            .ForeColor = ButtonColor
            .BackColor = ButtonBG
        End With

        ' The form is shown before the thread starts, so its handle exists and the thread's
        ' InvokeRequired checks send its calls to the UI thread.
        Me.Show()
        Me.CountdownTiming_Thread.Start()
    End Sub


    Private Sub Timing_Thread()
        ' The deadline is taken when the thread starts, so the wait is counted from just after the
        ' form is shown.
        Me.Finished = Now.AddSeconds(Me.WaitFor)
        While Now < Me.Finished And Cancelled() = False

            ' Minutes and Seconds are the time-span components, padded to two digits by "0#". For
            ' example, 62.4 s left gives 1 and 2, shown as "OK (01:02)". Hours are not shown.
            If Me.ShowCountdownTimer = True Then Me.SetText_ThreadSafe("OK (" & Format(Me.Finished.Subtract(Now).Minutes, "0#") & ":" & Format(Me.Finished.Subtract(Now).Seconds, "0#") & ")")
            ' Cancel and the deadline are polled every 100 ms, so a click takes effect within
            ' about that long.
            Threading.Thread.Sleep(100)
        End While

        ' Any exception from closing or ending the thread is ignored.
        Try

            Me.CloseWindows()
            Me.CountdownTiming_Thread.Abort()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' The form is not closed here; the countdown loop sees the flag and closes it.
        Me.Cancelled1 = True
    End Sub

    Private Sub SetText_ThreadSafe(text As String)

        ' Controls belong to the UI thread. Calls from the countdown thread are marshalled with
        ' Invoke, which waits until the UI thread has run them. The form that Invoke runs on is the
        ' one asked: under Mono, a notice closed while an Invoke was under way can get a new handle
        ' on the countdown thread, and asking the button then made Invoke call back here forever.
        If Me.InvokeRequired Then
            Dim d As New TextCallback_Delegate(AddressOf SetText_ThreadSafe)
            Me.Invoke(d, New Object() {text})
        Else
            Me.OK_Button.Text = text
        End If
    End Sub

    Public Function Cancelled() As Boolean

        If Me.InvokeRequired Then
            Dim d As New Cancelled_Delegate(AddressOf Cancelled)
            Return CBool(Me.Invoke(d))
        Else
            Return Me.Cancelled1
        End If

    End Function

    Public Function ShowCountdownTimer() As Boolean

        ' If the Invoke fails, the function keeps its default of False, so no countdown text is
        ' written.
        On Error Resume Next

        If Me.InvokeRequired Then
            Dim d As New ShowCountdownTimer_Delegate(AddressOf ShowCountdownTimer)
            ShowCountdownTimer = CBool(Me.Invoke(d))
        Else
            ShowCountdownTimer = Me.ShowCountdown
        End If

    End Function

    Private Sub CloseWindows()

        ' Errors here are ignored, so closing a form that is already closing does not throw on the
        ' countdown thread.
        On Error Resume Next

        If Me.InvokeRequired Then
            Dim d As New CloseWindow_Delegate(AddressOf CloseWindows)
            Me.Invoke(d)
        Else
            Me.Close()
        End If

    End Sub

    Private Sub PopUpMessage_AutoSizeChanged(sender As Object, e As EventArgs) Handles Me.AutoSizeChanged
        'resize button control
        On Error Resume Next
        Me.Left = Screen.PrimaryScreen.WorkingArea.Right - Me.Width
        Me.Top = Screen.PrimaryScreen.WorkingArea.Bottom - Me.Height
        With Me.OK_Button
            ' Centres the button horizontally. With a form 300 wide and a button 75 wide, 112.5 is
            ' rounded to even by CInt, giving 112.
            .Left = CInt(Me.Width / 2 - .Width / 2)
            .Top = Me.Height - .Height - 7
        End With
        With Me.RichTextBox1
            .Left = 5
            .Top = 5
            .Width = Me.Width - 10
            ' The text box fills the space above the button: a 5-pixel top margin, the button's
            ' height and its 7-pixel bottom gap are taken off.
            .Height = Me.Height - Me.OK_Button.Height - 7 - 5
        End With

    End Sub

End Class
