' Defines part of a form whose constructor builds its controls with the designer-generated
' InitializeComponent and whose Dispose releases the designer's components and the form's two font
' fields.
Imports PrivoLia.prjstructures
Imports System.ComponentModel
Imports GanttChart
Imports LiveSwitch
Imports System.Net.Mail
Imports System.Xml.Serialization
Imports System.Data.OleDb
Imports TextControlBoxNS
Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    Dim LockTab As Integer = -1
    Dim OldToolTip1 As String = ""
    Dim TriggerLoadSettings As Boolean = True
    ''' <summary>
    ''' The form owns FNT and FNT2, and both are disposed in Dispose.
    ''' </summary>
    Dim FNT As Font
    Dim FNT2 As Font

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try keeps MyBase.Dispose in the Finally running even if releasing the components or
        ' fonts throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            FNT.Dispose()
            FNT2.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
