Partial Class Form3
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox38 As System.Windows.Forms.ComboBox
    Friend WithEvents Label220 As System.Windows.Forms.Label
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents Label222 As System.Windows.Forms.Label
    Friend WithEvents Label221 As System.Windows.Forms.Label
    Friend WithEvents Column22 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Column23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column31 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column32 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column33 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column34 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Timer14 As System.Windows.Forms.Timer
    Friend WithEvents Timer15 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComboBox39 As System.Windows.Forms.ComboBox
    Friend WithEvents Label224 As System.Windows.Forms.Label
    Friend WithEvents PasteSelectionAtCurrentLocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage23 As System.Windows.Forms.TabPage
    Friend WithEvents Button116 As System.Windows.Forms.Button
    Friend WithEvents Button117 As System.Windows.Forms.Button
    Friend WithEvents Label225 As System.Windows.Forms.Label
    Friend WithEvents TextBox129 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents Timer16 As System.Windows.Forms.Timer
    Friend WithEvents Label226 As System.Windows.Forms.Label
    Friend WithEvents Timer17 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip2 As ToolTip
    Friend WithEvents CheckBox14 As CheckBox
    Friend WithEvents TabPage24 As TabPage
    Friend WithEvents TabPage25 As TabPage
    Friend WithEvents Button118 As Button
    Friend WithEvents Button119 As Button
    Friend WithEvents Label227 As Label
    Friend WithEvents TextBox130 As TextBox
    Friend WithEvents Button120 As Button
    Friend WithEvents Button121 As Button
    Friend WithEvents Label228 As Label
    Friend WithEvents TextBox131 As TextBox
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Column35 As DataGridViewTextBoxColumn
    Friend WithEvents Column36 As DataGridViewTextBoxColumn
    Friend WithEvents Column37 As DataGridViewTextBoxColumn
    Friend WithEvents Column38 As DataGridViewTextBoxColumn
    Friend WithEvents Button122 As Button
    Friend WithEvents Button123 As Button
    Friend WithEvents ComboBox40 As ComboBox
    Friend WithEvents Label229 As Label

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            CLB1.Dispose()
            myFont3?.Dispose()
            myFont2?.Dispose()
            myFont?.Dispose()
            myFontDefault.Dispose()
            myFontDefault2.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
