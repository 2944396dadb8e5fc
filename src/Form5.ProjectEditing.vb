Partial Public Class Form5
    Inherits System.Windows.Forms.Form

    Private TempFile As String
    Private GMOH As Boolean
    Private SKF As Boolean
    Private DoneFixing As Boolean
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Button1 As System.Windows.Forms.Button

    Private Function ReloadProject(ByVal PrjNo As Integer) As Integer
        Dim LockFail As Boolean = False
        Dim LockedByName As String = ""  '--- Who has file locked according to network file.
        Dim LockedByComputer As String = ""
        Dim CallToServerFailed As Boolean

        If Editing = True Then
            MsgBox("You are already editing a project in the View/Edit Status of Projects window.  Please finish editing that project before editing here.")
            Return -1
        End If

        If GlobalLockout = True Then
            MsgBox("Project Tracker lockout is in effect.")
            Return -1
        End If

        If (LoadByIP = True Or LoadBySSL = True) And IPSave = True Then
            Dim FileExists As String = "ERROR"
            Try
                If LoadBySSL = True Then
                    Try
                        FileExists = SendCommandSSL("VERIFY_FILE_EXISTS " & PTU & "\P" & AProject(PrjNo).Number & ".DAT", True, 30, 7779, "").ToString()
                    Catch ex As Exception
                        FileExists = ex.Message
                    End Try
                Else
                    Dim primaryPTServer = ""
                    Dim secondaryPTSErver = ""
                    Dim strArray() As String = PrimaryPTServerList.Split({"\"c}, StringSplitOptions.RemoveEmptyEntries)
                    For Each Node As String In strArray
                        If String.IsNullOrEmpty(primaryPTServer) Then
                            primaryPTServer = Node
                        Else
                            If String.IsNullOrEmpty(secondaryPTSErver) Then
                                secondaryPTSErver = Node
                            Else
                                Exit For
                            End If
                        End If
                    Next
                    Try
                        FileExists = SendCommand("VERIFY_FILE_EXISTS " & PTU & "\P" & AProject(PrjNo).Number & ".DAT", 30, primaryPTServer, 7778, secondaryPTSErver)
                    Catch ex As Exception
                        FileExists = ex.Message
                    End Try
                End If
                If Not FileExists.StartsWith("TRUE") Then Throw New Exception(FileExists)
            Catch ex As Exception
                If LoadBySSL = True Then
                    Cursor = System.Windows.Forms.Cursors.Default
                    Button1.Enabled = True
                    Dialog1.Close()
                    MsgBox("Project file not found.  It may have been moved.")
                    ReCache = True
                    Return -1
                Else
                    LockFail = True
                End If
            End Try
            If LockFail = False Then
                Cursor = System.Windows.Forms.Cursors.WaitCursor
                Button1.Enabled = False
                Dialog1.Show()
                Dialog1.TextBox1.Text = "Please wait while the lock on this project is verified.  This may take up to 40 seconds..."
                System.Windows.Forms.Application.DoEvents()
                System.Threading.Thread.Sleep(1)
                System.Windows.Forms.Application.DoEvents()

                Dim ErrorCode As String = "TRUE" & ChrW(2) & "UNKNOWN" & ChrW(2) & "UNKNOWN"
                Try
                    If LoadBySSL = True Then
                        ErrorCode = SendCommandSSL("VERIFY_FILE_LOCK " & PTU & ChrW(2) & UserName & ChrW(2) & ComputerName & ChrW(2) & AProject(PrjNo).Number, True, 30, 7779, "").ToString()
                    Else
                        Dim primaryPTServer = ""
                        Dim secondaryPTSErver = ""
                        Dim strArray() As String = PrimaryPTServerList.Split({"\"c}, StringSplitOptions.RemoveEmptyEntries)
                        For Each Node As String In strArray
                            If String.IsNullOrEmpty(primaryPTServer) Then
                                primaryPTServer = Node
                            Else
                                If String.IsNullOrEmpty(secondaryPTSErver) Then
                                    secondaryPTSErver = Node
                                Else
                                    Exit For
                                End If
                            End If
                        Next
                        Try
                            ErrorCode = SendCommand("VERIFY_FILE_LOCK " & PTU & ChrW(2) & UserName & ChrW(2) & ComputerName & ChrW(2) & AProject(PrjNo).Number, 30, primaryPTServer, 7778, secondaryPTSErver)
                        Catch ex As Exception
                            ErrorCode = ex.Message
                        End Try
                    End If
                Catch ex As Exception
                    If LoadBySSL = True Then
                        Cursor = System.Windows.Forms.Cursors.Default
                        Button1.Enabled = True
                        Dialog1.Close()
                        MsgBox("Error -52000:  Unable to edit project because unable to verify project lock." & CrLf & ex.Message)
                        Return -1
                    Else
                        LockFail = True
                    End If
                End Try
                If ErrorCode.StartsWith("TRUE") = True Then
                    LockedByName = UserName
                    LockedByComputer = ComputerName
                    Try
                        LockedByName = ErrorCode.Split(ChrW(2))(1)
                        LockedByComputer = ErrorCode.Split(ChrW(2))(2)
                    Catch ex As Exception
                    End Try
                    If UserName <> LockedByName Then
                        MsgBox("This project is already locked for editing by " & LockedByName & ".  Only one person can update the project at a time.")
                        Cursor = System.Windows.Forms.Cursors.Default
                        Dialog1.Close()
                        Button1.Enabled = True
                        Return -1
                    End If
                    If LockedByComputer <> ComputerName Then
                        MsgBox("This project appears to be locked for editing by you on a different computer.  This computer is " & ComputerName & " but the file is locked on computer " & LockedByComputer & ".  Please finish editing on the other computer before attempting to edit on this computer.")
                        Cursor = System.Windows.Forms.Cursors.Default
                        Dialog1.Close()
                        Button1.Enabled = True
                        Return -1
                    End If
                    MsgBox("This file was locked by you on this computer.  This usually only happens if the program terminated abnormally.  Please report this to your system administrator.  The lock will be automatically removed, and you can proceed with editing as usual.")
                    Try
                        Dim TempProject As ProjectType = RequestProjectByTCP(PTU & "\P" & AProject(PrjNo).Number & ".DAT", True)
                        If TempProject.Number <> AProject(PrjNo).Number Then
                            Throw New Exception("Some kind if screwup")
                        Else
                            AProject(PrjNo) = TempProject
                        End If
                        LockFail = False
                        Form5Editing = True
                        Return 0
                    Catch ex As Exception
                        If LoadBySSL = False Then
                            CallToServerFailed = True
                            LockFail = True
                        Else
                            Cursor = System.Windows.Forms.Cursors.Default
                            Dialog1.Close()
                            Button1.Enabled = True
                            Return -1
                        End If
                    End Try
                ElseIf ErrorCode.StartsWith("FALSE") = False Then
                    If LoadBySSL = True Then
                        Cursor = System.Windows.Forms.Cursors.Default
                        Dialog1.Close()
                        Button1.Enabled = True
                        MsgBox("Error -52001:  Unable to lock file for editing." & CrLf & ErrorCode)
                        Return -1
                    Else
                        LockFail = True
                    End If
                End If
            End If
            Dialog1.Close()
            Cursor = System.Windows.Forms.Cursors.Default
        Else
            LockFail = True
        End If
        If LockFail = True Then
            If System.IO.File.Exists(PTU & "\P" & AProject(PrjNo).Number & "-LOCK.LCK") Then
                Try
                    Using lckfile As New System.IO.StreamReader(PTU & "\P" & AProject(PrjNo).Number & "-LOCK.LCK")
                        LockedByName = lckfile.ReadLine
                        LockedByComputer = lckfile.ReadLine
                    End Using
                Catch ex As Exception
                    MsgBox("Error 53:  " & ex.Message)
                End Try
                If UserName <> LockedByName Then
                    MsgBox("This project is already locked for editing by " & LockedByName & ".  Only one person can update the project definition at a time.")
                    Return -1
                End If
                If LockedByComputer <> ComputerName Then
                    If MsgBoxResult.No = MsgBox("This project appears to be locked for editing by you on a different computer.  This computer is " & ComputerName & " but the file is locked on computer " & LockedByComputer & ".  Removing the lock will cause a problem if you are logged in and editing this project from two computers at the same time.  Do you want to remove the lock and continue editing?", MsgBoxStyle.YesNo, "Remove Lock And Edit") Then
                        Return -1
                    End If
                Else
                    If Editing = False Then
                        If CallToServerFailed = False Then
                            MsgBox("This file was locked by you on this computer.  This usually only happens if the program terminated abnormally.  Please report this to your system administrator.  The lock has automatically been removed, and you can proceed editing as usual.")
                        End If
                    Else
                        MsgBox("You are already editing this project in the view/edit projects window.  You must finish editing in the other window before you can update this project here.")
                        Return -1
                    End If
                End If
            End If
            '--- Lock the file and update.
            Try
                Dim lckfile As New System.IO.StreamWriter(PTU & "\P" & AProject(PrjNo).Number & "-LOCK.LCK")
                lckfile.WriteLine(UserName)
                lckfile.WriteLine(ComputerName)
                lckfile.Close()
            Catch ex As Exception
                MsgBox("Error 54:  " & ex.Message)
            End Try

            Try
                Dim spcl As String = PTU & "\P" & AProject(PrjNo).Number & ".DAT"
                Dim spclHeaderHandler As System.Runtime.Remoting.Messaging.HeaderHandler = Nothing
                Dim Fail As Boolean
                Try
                    '--- Here the reload is being done from the network file to the local versin in memory.  The local version is only for running a program, the remote version is used to store and archive.
                    Dim TempProject As ProjectType = RequestProjectByTCP(spcl, True)
                    If String.IsNullOrEmpty(TempProject.Number) OrElse TempProject.Number <> PrjNo.ToString Then
                        Throw New Exception("Some kind if screwup")
                    Else
                        AProject(PrjNo) = TempProject
                    End If
                    Fail = False
                Catch ex As Exception
                    Fail = True
                End Try
                If Fail = True Then
                    Application.DoEvents()
                    SKF = False
                    Timer2.Interval = 10000
                    Timer2.Enabled = True
                    TempFile = spcl
                    Do While FileInUse(spcl) = True And GMOH = False
                        Application.DoEvents()
                        System.Threading.Thread.Sleep(1)
                        If GMOH = True Then
                            Timer2.Enabled = False
                            Exit Do
                        End If
                    Loop
                    Timer2.Enabled = False
                    If SKF = True Then
                    Else
                        Try
                            Using file As New System.IO.FileStream(spcl, IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
                                Dim binary As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter With {.Binder = New BinderUniversal}
                                AProject(PrjNo) = CType(binary.Deserialize(file, spclHeaderHandler), ProjectType)
                            End Using
                        Catch ex As Exception
                            Timer2.Enabled = False
                            MsgBox("Error 55:  " & spcl & CrLf & ex.Message)
                            Return -1
                        End Try
                    End If
                End If
            Catch ex As Exception
                MsgBox("Error 56:  " & ex.Message)
                Return -1
            End Try
        End If
        Form5Editing = True
        Return 0
    End Function
    Private Sub SaveProject(ByVal PrjNo As Integer)
        Dim SaveFailed As Boolean = False
        Dim CallSuccess As Boolean = False
        If (LoadByIP = True Or LoadBySSL = True) And IPSave = True Then
            Try
                Using file As New System.IO.FileStream(PTTempDir & "\P" & AProject(PrjNo).Number & ".DAT", IO.FileMode.Create)
                    Dim binary As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                    AProject(PrjNo).DataVersion = 27
                    binary.Serialize(file, AProject(PrjNo))
                    file.Flush()
                End Using
            Catch ex As Exception
                If LoadBySSL = True Then
                    MsgBox("Error -39581:  Unable to save project file for Project " & AProject(PrjNo).Number & "." & CrLf & ex.Message)
                    CallSuccess = True
                Else
                    SaveFailed = True
                End If
            End Try

            If CallSuccess = False And SaveFailed = False Then
                Dim ErrorCode As String
                Dim Naptime As Integer
                For Naptime = 0 To 100
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(10)
                Next
                Try
                    If LoadBySSL = True Then
                        ErrorCode = SendFileByIPSSL(PTTempDir & "\P" & AProject(PrjNo).Number & ".DAT", PTU & "\P" & AProject(PrjNo).Number & ".DAT", False).ToString()
                    Else
                        ErrorCode = SendFileByIP(PTTempDir & "\P" & AProject(PrjNo).Number & ".DAT", PTU & "\P" & AProject(PrjNo).Number & ".DAT", False).ToString()
                    End If
                Catch ex As Exception
                    ErrorCode = ex.Message
                End Try
                If ErrorCode <> True.ToString() Then
                    If LoadBySSL = True Then
                        MsgBox("Error -95100:  Unable to transmit updated project data to server due to an unknown error.")
                    Else
                        SaveFailed = True
                    End If
                End If
            End If
            If SaveFailed = False Then
                Dim Response As String
                If LoadBySSL = True Then
                    Try
                        Response = SendCommandSSL("DELETE_FILE " & PTU & "\P" & AProject(PrjNo).Number & "-LOCK.LCK", True, 30, 7779, "").ToString()
                    Catch ex As Exception
                        Response = ex.Message
                    End Try
                Else
                    Dim primaryPTServer = ""
                    Dim secondaryPTSErver = ""
                    Dim strArray() As String = PrimaryPTServerList.Split({"\"c}, StringSplitOptions.RemoveEmptyEntries)
                    For Each Node As String In strArray
                        If String.IsNullOrEmpty(primaryPTServer) Then
                            primaryPTServer = Node
                        Else
                            If String.IsNullOrEmpty(secondaryPTSErver) Then
                                secondaryPTSErver = Node
                            Else
                                Exit For
                            End If
                        End If
                    Next
                    Try
                        Response = SendCommand("DELETE_FILE " & PTU & "\P" & AProject(PrjNo).Number & "-LOCK.LCK", 30, primaryPTServer, 7778, secondaryPTSErver)
                    Catch ex As Exception
                        Response = ex.Message
                    End Try

                End If
                If Response <> "OK" Then
                    If LoadBySSL = True Then
                        MsgBox("Error -90109:  Unable to delete lock file." & CrLf & Response)
                    Else
                        Try
                            System.IO.File.Delete(PTU & "\P" & AProject(PrjNo).Number & "-LOCK.LCK")
                        Catch ex As Exception
                            MsgBox("Error -95111:  Unable to delete lock file." & CrLf & ex.Message)
                        End Try
                    End If
                End If
            End If
        Else
            SaveFailed = True
        End If
        If SaveFailed = True Then
            Try
                Using file As New System.IO.FileStream(PTU & "\P" & AProject(PrjNo).Number & ".DAT", IO.FileMode.Create)
                    Dim binary As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                    AProject(PrjNo).DataVersion = 27
                    binary.Serialize(file, AProject(PrjNo))
                    file.Flush()
                End Using
            Catch ex As Exception
                MsgBox("Error 57:  " & ex.Message)
            End Try
            Try
                System.IO.File.Delete(PTU & "\P" & AProject(PrjNo).Number & "-LOCK.LCK")
            Catch ex As Exception
                MsgBox("Error 58:  " & ex.Message)
            End Try
            Dim DoneAlready As Integer
            DoneAlready = -1
            If CachedPointer = 1 Then
                For i As Integer = 0 To CachedActive1.Length - 1
                    If CachedActive1(i).Number = AProject(PrjNo).Number Then
                        DoneAlready = i
                        Exit For
                    End If
                Next
                If DoneAlready <> -1 Then
                    CachedActive1(DoneAlready) = AProject(PrjNo)
                End If
            Else
                For i As Integer = 0 To CachedActive2.Length - 1
                    If CachedActive2(i).Number = AProject(PrjNo).Number Then
                        DoneAlready = i
                        Exit For
                    End If
                Next
                If DoneAlready <> -1 Then
                    CachedActive2(DoneAlready) = AProject(PrjNo)
                End If
            End If
        End If
        Form5Editing = False
        F5ChangePending = True
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If GlobalLockout = True Then
            MsgBox("Project Tracker lockout is in effect.")
            Return
        End If
        RichTextBox1.Visible = False
        RichTextBox1.Text = ""
        Dim SubmittedProjects As Integer = 0    '--- Has to appear in Dec.dat.
        Cursor = System.Windows.Forms.Cursors.WaitCursor
        Dim C1 As Integer = 0
        Dim C3 As Integer = 0
        Dim C5 As Integer = 0
        RichTextBox1.Text = "<H1>Proposed projects:</H1>" & CrLf
        ScanProjects("Pending", C1, C3, C5, SubmittedProjects)
        If (C1 = 0 And C3 = 0 And C5 = 0) Then
            RichTextBox1.Text = RichTextBox1.Text & "No proposed projects." & CrLf
        End If

        Dim C11 As Integer = 0
        Dim C30 As Integer = 0
        Dim C50 As Integer = 0
        RichTextBox1.Text = RichTextBox1.Text & CrLf & "<H1>Active projects:</H1>" & CrLf
        ScanProjects("Active", C11, C30, C50, SubmittedProjects)
        If (C11 = 0 And C30 = 0 And C50 = 0) Then
            RichTextBox1.Text = RichTextBox1.Text & "No active projects." & CrLf
        End If

        Dim C12 As Integer = 0
        Dim C32 As Integer = 0
        Dim C52 As Integer = 0
        RichTextBox1.Text = RichTextBox1.Text & CrLf & "<H1>On-Hold projects:</H1>" & CrLf
        ScanProjects("Hold", C12, C32, C52, SubmittedProjects)
        If (C12 = 0 And C32 = 0 And C52 = 0) Then
            RichTextBox1.Text = RichTextBox1.Text & "No held projects." & CrLf
        End If

        Dim C13 As Integer = 0
        Dim C33 As Integer = 0
        Dim C53 As Integer = 0
        RichTextBox1.Text = RichTextBox1.Text & CrLf & "<H1>Completed projects:</H1>" & CrLf
        ScanProjects("Completed", C13, C33, C53, SubmittedProjects)
        If (C13 = 0 And C33 = 0 And C53 = 0) Then
            RichTextBox1.Text = RichTextBox1.Text & "No completed projects." & CrLf
        End If

        Dim C4 As Integer = 0
        Dim C6 As Integer = 0
        Dim C8 As Integer = 0
        RichTextBox1.Text = RichTextBox1.Text & CrLf & "<H1>Rejected/Cancelled projects:</H1>" & CrLf
        ScanProjects("Rejected", C4, C6, C8, SubmittedProjects)
        If (C4 = 0 And C6 = 0 And C8 = 0) Then
            RichTextBox1.Text = RichTextBox1.Text & "No rejected or cancelled projects." & CrLf
        End If

        '--- Now summary.
        Dim Total1 As Integer = C1 + C11 + C12 + C13 + C4
        Dim Total3 As Integer = C3 + C30 + C32 + C33 + C6
        Dim Total5 As Integer = C5 + C50 + C52 + C53 + C8

        RichTextBox1.Text = RichTextBox1.Text & CrLf & "<H1>Summary:</H1>" & CrLf
        If Total1 = 0 And Total3 = 0 And Total5 = 0 Then
            RichTextBox1.Text = RichTextBox1.Text & "No projects found." & CrLf
        Else
            RichTextBox1.Text = RichTextBox1.Text & "Total:  " & Total1 + Total3 + Total5 & " projects found for this search out of " & SubmittedProjects & " total submissions (" & CInt((Total1 + Total3 + Total5) / SubmittedProjects * 100) & "%)" & CrLf
            RichTextBox1.Text = RichTextBox1.Text & "Approved:  " & C11 + C30 + C50 + C13 + C33 + C53 & " (" & CInt((C11 + C30 + C50 + C13 + C33 + C53) / (Total1 + Total3 + Total5) * 100) & "%)  Rejected:  " & C4 + C6 + C8 & " (" & CInt((C4 + C6 + C8) / (Total1 + Total3 + Total5) * 100) & "%)" & CrLf
        End If
        '--- Fix font of Heading and Individual text.
        DoneFixing = False
        Do Until DoneFixing = True
            FixText("H1")
            Application.DoEvents()
        Loop
        DoneFixing = False
        Do Until DoneFixing = True
            FixText("II")
            Application.DoEvents()
        Loop
        Cursor = System.Windows.Forms.Cursors.Default
        RichTextBox1.Visible = True
    End Sub
End Class
