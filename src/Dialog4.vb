''' <summary>
''' Modeless file-transfer progress. Label1 says what is being moved; Label2 shows the amount
''' transferred, as written by the transfer routines in Module1.
''' </summary>
Public Class Dialog4

End Class
