Imports System.Windows.Forms

Partial Public NotInheritable Class SplashScreen1

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub SplashScreen1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set the title of the form.
        If Not System.String.IsNullOrEmpty(My.Application.Info.Title) Then
            Me.ApplicationTitle.Text = My.Application.Info.Title
        Else
            ' When no title is set, the assembly name without its extension is used.
            Me.ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        ' Initialize all of the text displayed on the splash screen.
        Me.Version.Text = System.String.Format(Me.Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)
        Me.Copyright.Text = My.Application.Info.Copyright
        Me.Timer1.Interval = 100
        Me.Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        On Error Resume Next
        If (Module1.NotSetup = True) Or (Module1.HideSplashScreen = True) Then
            ' The timer is stopped only on a tick that finds the form already hidden. The first
            ' qualifying tick hides the form, and the next one stops the timer.
            If Me.Visible = False Then Me.Timer1.Enabled = False
            System.Windows.Forms.Application.DoEvents()
            Me.Visible = False
            Me.SendToBack()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub SplashScreen_Click(sender As Object, e As EventArgs) Handles MainLayoutPanel.Click, Version.Click, Copyright.Click, ApplicationTitle.Click, DetailsLayoutPanel.Click
        Me.Visible = False

    End Sub
End Class
