Imports System.ComponentModel

Friend Class CLB2
    Inherits CheckedListBox

    ''' <summary>
    ''' Row height in pixels, 17 by default. The getter returns this value whatever the Font is. The
    ''' ColumnWidth round trip below leaves ColumnWidth unchanged.
    ''' </summary>
    Private _itemHeight1 As Integer = 17
    ' This property is browsable and shows in the property grid
    <Browsable(True)> _
    <EditorBrowsable(EditorBrowsableState.Always)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Overrides Property ItemHeight() As Integer
        Get
            Return _itemHeight1
        End Get
        Set(ByVal value As Integer)
            _itemHeight1 = value
            ' Force multiple recalculations of the height
            ' This applies the current ItemHeight as well as FontHeight
            Me.ColumnWidth += 1
            Me.ColumnWidth -= 1
        End Set
    End Property

End Class
