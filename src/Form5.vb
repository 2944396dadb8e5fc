' Holds the form's state (three System.Timers timers, five CLB2 instances, a font, a
' BarInformation list, a date range and two indexes), while its constructor only runs the designer
' setup.
Imports System
Imports System.Collections.Generic
Imports Microsoft.VisualBasic.CompilerServices
Imports GanttChart
Imports System.Threading
Imports System.Timers

Partial Public Class Form5
    Inherits System.Windows.Forms.Form

    Private ReadOnly TimerUpdate As New System.Timers.Timer
    Private ReadOnly Timeout As New System.Timers.Timer
    Dim ClosedTaskList As String = ""
    Private ReadOnly LoadTimer As New System.Timers.Timer

    Dim CLB1 As New CLB2
    Dim CLB12 As New CLB2
    Private ReadOnly CLB13 As New CLB2
    Dim CLB14 As New CLB2
    Dim CLB15 As New CLB2
    Private ReadOnly myFontDefault2 As New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Regular)
    Dim lst As New List(Of BarInformation)
    ''' <summary>
    ''' Both dates take NewNow's value when the form instance is created, because field initializers
    ''' run before the constructor body.
    ''' </summary>
    Dim FromD As Date = NewNow
    Dim EndD As Date = NewNow
    Dim IndexVal As Integer = 0
    Dim NewsEditIndex As Integer = -1

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
