' Provides helpers that share module-level state: a tolerant text-to-Boolean converter, an
' append-only desktop log guarded by a shared busy flag, a two-way mapping between custom color
' names and lowercase ARGB hex codes, and a routine that opens Form2 after checking several
' application flags. GetColorByName and GetColorNameFromCode mirror each other for the custom
' names. The hex table also names standard colors, which GetColorByName instead resolves through
' Color.FromName. ShowNewForm reads and sets module flags such as NotSetup, GlobalLockout, QuitOk,
' InNewForm, InEditForm, BumpNewForm and UpdateForm.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Runtime.Serialization.Formatters.Soap

Imports System.Data.SqlClient

Partial Module Module1







    ''' <summary>
    ''' Empty or Nothing input returns False without trying a conversion. CBool accepts
    ''' "True"/"False" in any case and numeric text, so "0" gives False and "2" gives True. Text
    ''' CBool rejects falls to the first-letter check in the Catch.
    ''' </summary>
    Friend Function CCBool(X As String) As Boolean
        'Implicit conversion can throw sometimes.  This is the more robust way to convert text to Boolean.
        Try
            If Not String.IsNullOrEmpty(X) Then
                CCBool = CBool(X)
                Exit Function
            Else
                CCBool = False
            End If
        Catch ex As Exception
            Try
                ' A rejected string starting with T or t, such as "Tru", gives True. Anything
                ' else, such as "yes", leaves the result unassigned, so the function returns the
                ' default False.
                If UCase(X.Substring(0, 1)) = "T" Then
                    CCBool = True
                    Exit Function
                End If
            Catch ex1 As Exception
                CCBool = False
                Exit Function
            End Try
        End Try
    End Function

    Friend Sub WriteLog(ByVal LogText As String, Optional ByVal Force As Boolean = False)
        Dim LogFile As String
        Try
            If Not Force Then
                Try
                Catch ex As Exception

                End Try

            End If
            ' Waits until the shared InWriteLog flag is clear. Each pass sleeps 1 ms and pumps
            ' Windows messages so the UI keeps responding while another write finishes.
            Do While InWriteLog
                Threading.Thread.Sleep(1)
                Application.DoEvents()
            Loop
            InWriteLog = True
            ' The log goes to PTLog.txt on the current user's desktop.
            LogFile = My.Computer.FileSystem.SpecialDirectories.Desktop & "\PTLog.txt"
            Try
                ' Opening in append mode creates the file if it is missing. Any write error is
                ' swallowed, so logging never raises an exception to the caller.
                Using sw As StreamWriter = New StreamWriter(LogFile, True)
                    sw.WriteLine(LogText)
                    sw.Flush()
                End Using
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
        ' The flag is cleared outside both Try blocks, so a failed write still releases later
        ' callers waiting in the loop above.
        InWriteLog = False
    End Sub

    ''' <summary>
    ''' Matching ignores case because the input is upper-cased, and every custom color has alpha
    ''' 255. For example, "light red" becomes "LIGHT RED" and returns (255,255,128,128), whose hex
    ''' form "ffff8080" maps back to "Light Red" in GetColorNameFromCode.
    ''' </summary>
    Friend Function GetColorByName(InputColor As String) As Color

        ' A Nothing input throws at ToUpper.
        Select Case InputColor.ToUpper
            Case "LIGHT RED"
                Return Color.FromArgb(255, 255, 128, 128)
            Case "LIGHT YELLOW"
                Return Color.FromArgb(255, 255, 255, 128)
            Case "LIGHT GREEN"
                Return Color.FromArgb(255, 128, 255, 128)
            Case "BRIGHT GREEN"
                Return Color.FromArgb(255, 0, 255, 128)
            Case "LIGHT CYAN"
                Return Color.FromArgb(255, 128, 255, 255)
            Case "MEDIUM BLUE"
                Return Color.FromArgb(255, 0, 128, 255)
            Case "PINK"
                Return Color.FromArgb(255, 255, 128, 192)
            Case "VIOLET"
                Return Color.FromArgb(255, 255, 128, 255)
            Case "MEDIUM GREEN"
                Return Color.FromArgb(255, 128, 255, 0)
            Case "KELLY GREEN"
                Return Color.FromArgb(255, 0, 255, 64)
            Case "SLATE"
                Return Color.FromArgb(255, 0, 128, 192)
            Case "DARK PURPLE"
                Return Color.FromArgb(255, 128, 128, 192)
            Case "DARK BROWN"
                Return Color.FromArgb(255, 128, 64, 64)
            Case "DARK ORANGE"
                Return Color.FromArgb(255, 255, 128, 64)
            Case "MEDIUM NAVY"
                Return Color.FromArgb(255, 0, 64, 128)
            Case "MEDIUM PURPLE"
                Return Color.FromArgb(255, 128, 128, 255)
            Case "DARK RED"
                Return Color.FromArgb(255, 128, 0, 64)
            Case "MEDIUM RED"
                Return Color.FromArgb(255, 255, 0, 128)
            Case "ORANGE"
                Return Color.FromArgb(255, 255, 128, 0)
            Case "FORREST GREEN"
                Return Color.FromArgb(255, 0, 128, 64)
            Case "ROYAL BLUE"
                Return Color.FromArgb(255, 0, 0, 160)
            Case "LILAC"
                Return Color.FromArgb(255, 128, 0, 255)
            Case "CHARCOAL"
                Return Color.FromArgb(255, 64, 0, 0)
            Case "MEDIUM BROWN"
                Return Color.FromArgb(255, 128, 64, 0)
            Case "CHARCOAL GREEN"
                Return Color.FromArgb(255, 0, 64, 0)
            Case "SHADOW GREEN"
                Return Color.FromArgb(255, 0, 64, 64)
            Case "CHARCOAL BLUE"
                Return Color.FromArgb(255, 0, 0, 64)
            Case "MIDNIGHT BLUE"
                Return Color.FromArgb(255, 64, 0, 128)
            Case "DARK OLIVE"
                Return Color.FromArgb(255, 128, 128, 64)
            Case "BLUEGREEN"
                Return Color.FromArgb(255, 64, 128, 128)
            Case "INTENSE BROWN"
                Return Color.FromArgb(255, 64, 0, 64)
            Case "FUSCHIA"
                Return Color.FromArgb(255, 255, 0, 255)
            Case Else
                ' Other names, including standard ones such as "Red" or "Teal" that appear only in
                ' the hex table, go to Color.FromName. That call accepts known color names and
                ' does not throw on an unrecognized one.
                Return Color.FromName(InputColor)
        End Select


    End Function

    ''' <summary>
    ''' Matching is exact and case-sensitive, so a code must be an 8-digit lowercase AARRGGBB
    ''' string. For example, "FFFF8080" misses every case and is returned unchanged.
    ''' </summary>
    Friend Function GetColorNameFromCode(InCode As String) As String
        Select Case InCode
            Case "ffff8080"
                Return "Light Red"
            Case "ffffff80"
                Return "Light Yellow"
            Case "ff80ff80"
                Return "Light Green"
            Case "ff00ff80"
                Return "Bright Green"
            Case "ff80ffff"
                Return "Light Cyan"
            Case "ff0080ff"
                Return "Medium Blue"
            Case "ffff80c0"
                Return "Pink"
            Case "ffff80ff"
                Return "Violet"
            ' Red, Yellow, Cyan, Teal, Maroon, Green, Blue, Purple, Navy, Black, Silver and White
            ' are standard .NET color names, which is why GetColorByName has no cases for them.
            Case "ffff0000"
                Return "Red"
            Case "ffffff00"
                Return "Yellow"
            Case "ff80ff00"
                Return "Medium Green"
            Case "ff00ff40"
                Return "Kelly Green"
            Case "ff00ffff"
                Return "Cyan"
            Case "ff0080c0"
                Return "Slate"
            Case "ff8080c0"
                Return "Dark Purple"
            Case "ffff00ff"
                Return "Fuschia"
            Case "ff804040"
                Return "Dark Brown"
            Case "ffff8040"
                Return "Dark Orange"
            Case "ff008080"
                Return "Teal"
            Case "ff004080"
                Return "Medium Navy"
            Case "ff8080ff"
                Return "Medium Purple"
            Case "ff800040"
                Return "Dark Red"
            Case "ffff0080"
                Return "Medium Red"
            Case "ff800000"
                Return "Maroon"
            Case "ffff8000"
                Return "Orange"
            Case "ff008000"
                Return "Green"
            Case "ff008040"
                Return "Forrest Green"
            Case "ff0000ff"
                Return "Blue"
            Case "ff0000a0"
                Return "Royal Blue"
            Case "ff800080"
                Return "Purple"
            Case "ff8000ff"
                Return "Lilac"
            Case "ff400000"
                Return "Charcoal"
            Case "ff804000"
                Return "Medium Brown"
            Case "ff004000"
                Return "Charcoal Green"
            Case "ff004040"
                Return "Shadow Green"
            Case "ff000080"
                Return "Navy"
            Case "ff000040"
                Return "Charcoal Blue"
            Case "ff400080"
                Return "Midnight Blue"
            Case "ff000000"
                Return "Black"
            Case "ff808040"
                Return "Dark Olive"
            Case "ff408080"
                Return "BlueGreen"
            Case "ffc0c0c0"
                Return "Silver"
            Case "ff400040"
                Return "Intense Brown"
            Case "ffffffff"
                Return "White"
            Case Else
                ' An unmatched code comes back as given, so callers receive the hex text itself
                ' rather than an error.
                Return InCode
        End Select
    End Function
    Friend Sub ShowNewForm()
        ' When setup is incomplete, this sets the shutdown flags, calls Log_Off and hides the tray
        ' icon. End then terminates the process at once, without the normal form-closing sequence.
        If NotSetup Then
            MsgBox("Critical Error -15422.  Please notify your administrator.  Project Tracker will now close.")
            KillThread = True
            QuitOk = False
            Log_Off()
            OkToExit = True
            Form1.NotifyIcon1.Visible = False
            Shutdown = True
            End
        End If
        If GlobalLockout Then
            MsgBox("Project Tracker Lockout is in effect!")
            Exit Sub
        End If
        ' Once QuitOk is set, no form is opened.
        If QuitOk Then Exit Sub
        ' If a new or edit form is already open, the only action is to set BumpNewForm, so a
        ' second Form2 is never shown.
        If InNewForm Or InEditForm Then
            BumpNewForm = True
            Exit Sub
        End If
        ' UpdateForm is cleared before Form2 is shown. BumpNewForm is set afterwards, the same
        ' flag the busy branch sets.
        UpdateForm = False
        Form2.Show()
        BumpNewForm = True
    End Sub
End Module
