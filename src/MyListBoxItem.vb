''' <summary>
''' Allows easier color setting for messages in the ListBox
''' </summary>
Friend Class MyListBoxItem

    ''' <summary>
    ''' Creates a ListBox item with the given color and message
    ''' </summary>
    ''' <param name="c">The color of the message.</param>
    ''' <param name="m">The text of the message.</param>
    Public Sub New(c As Color, m As String)
        ' Color is a structure, so the item holds its own copy of the caller's value.
        ItemColor = c
        ' Stored without any check, so Nothing or an empty message is kept unchanged.
        Message = m
    End Sub

    ''' <summary>
    ''' Gets or sets the color of a ListBox item
    ''' </summary>
    ''' <returns>Returns the selected color</returns>
    Public Property ItemColor As Color

    ''' <summary>
    ''' Gets or sets the message of a ListBox item
    ''' </summary>
    ''' <returns>Returns the selected message</returns>
    Public Property Message As String

End Class
