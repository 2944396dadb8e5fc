Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' AdminLock marks that this session holds the administrative settings (InSetup.stp under
    ''' OrigPath).
    ''' </summary>
    Private AdminLock, CantQuit, DFWM, GMOH, GQuit, InCheckLoop, InitialStart, NewLoad, ScrewedUpSettings As Boolean
    Private EditUser, OrigPath, RemoveUser As String

End Class
