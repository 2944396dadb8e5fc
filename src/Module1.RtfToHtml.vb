Imports System.Deployment.Application

Partial Module Module1

    ''' <summary>
    ''' Calendar codes 1, 3 and 20 to 22 are the entries Form18 draws. These two are the kinds the
    ''' business-day arithmetic looks for: a company-wide override (a working day, Form18's
    ''' One-Time Work Day) and a day off for the one resource named in Description.
    ''' </summary>
    Friend Enum CalendarItemType As Integer
        GeneralOverride = 3
        ResourceSpecific = -2
    End Enum

    ''' <summary>
    ''' Tells the task relay to close the recipient's task (SEND_TASK with type C), as SetTask opens
    ''' one (N) and UpdateTask changes one (U).
    ''' </summary>
    Friend Sub CloseOLTask(ByVal Subject As String, ByVal DueDate As String, ByVal Message As String, ByVal TaskID As String, ByVal Recipient As String)
        Recipient = (Recipient & Chr(3)).Split(Chr(3))(0)
        If Application.ProductName.ToUpper.Contains("DEV") Then
            MsgBox("Task close notification to " & Recipient & " was not sent due to this being a development copy.")
            Exit Sub
        End If
        If String.IsNullOrEmpty(TaskID) Or String.IsNullOrWhiteSpace(Recipient) Then Exit Sub
        If Not Recipient.Contains("@") Then Recipient = Recipient & "@" & EmailDomain
        Try
            Dim MessageFields As String = DueDate & Chr(2) & DueDate & Chr(2) & Subject & Chr(2) & Message.Replace(vbCr, "").Replace(vbLf, Chr(4)) & Chr(2) & Recipient & Chr(2) & Chr(2) & UserName & "@" & EmailDomain & Chr(2) & TaskID & Chr(2) & "1" & Chr(2) & "C"
            Dim ResponseInfo As String = GetDataGeneral("SEND_TASK " & MessageFields & CrLf, 30)
            If ResponseInfo <> "OK" Then Throw New Exception(ResponseInfo)
        Catch ex As Exception
            MsgBox("Unable to relay task." & CrLf & ex.Message)
            WriteLog(Now & ":  CloseOLTask Error:  " & ex.Message & ":  " & DueDate & ":  " & Subject & ":  " & Recipient & ":  " & TaskID, False)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the RTF a RichTextBox writes: text, paragraph and line breaks, tabs, bold, italic and
    ''' underline, \'hh and \uN characters. Font, colour, style and other destination groups are
    ''' skipped. Malformed input throws, and the caller falls back to ConvertToHTML.
    ''' </summary>
    Friend Function sRTF_To_HTML(ByVal Rtf As String) As String
        Dim Html As New System.Text.StringBuilder("<html><body>")
        Dim Saved As New Stack(Of Integer)
        Dim Tags() As String = {"b", "i", "u"}
        Dim Want, Cur, Depth As Integer
        Dim SkipDepth As Integer = Integer.MaxValue
        ' Tags are closed and reopened whenever the wanted style differs from the written one, so
        ' the output always nests properly.
        Dim Emit = Sub(Text As String)
                       If Depth >= SkipDepth Then Return
                       If Cur <> Want Then
                           For k As Integer = 2 To 0 Step -1
                               If (Cur And (1 << k)) <> 0 Then Html.Append("</" & Tags(k) & ">")
                           Next
                           For k As Integer = 0 To 2
                               If (Want And (1 << k)) <> 0 Then Html.Append("<" & Tags(k) & ">")
                           Next
                           Cur = Want
                       End If
                       Html.Append(Text)
                   End Sub
        Dim i As Integer = 0
        Do While i < Rtf.Length
            Dim c As Char = Rtf(i)
            i += 1
            Select Case c
                Case "{"c
                    Saved.Push(Want)
                    Depth += 1
                Case "}"c
                    If Saved.Count > 0 Then Want = Saved.Pop()
                    Depth -= 1
                    If Depth < SkipDepth Then SkipDepth = Integer.MaxValue
                Case "\"c
                    c = Rtf(i)
                    If Char.IsLetter(c) Then
                        Dim Start As Integer = i
                        Do While i < Rtf.Length AndAlso Char.IsLetter(Rtf(i))
                            i += 1
                        Loop
                        Dim Word As String = Rtf.Substring(Start, i - Start)
                        Start = i
                        If i < Rtf.Length AndAlso Rtf(i) = "-"c Then i += 1
                        Do While i < Rtf.Length AndAlso Char.IsDigit(Rtf(i))
                            i += 1
                        Loop
                        Dim Param As String = Rtf.Substring(Start, i - Start)
                        If i < Rtf.Length AndAlso Rtf(i) = " "c Then i += 1
                        Select Case Word
                            Case "par", "line"
                                Emit("<br>")
                            Case "tab"
                                Emit("&nbsp;&nbsp;&nbsp;&nbsp;")
                            Case "b", "i", "ul"
                                Dim Bit As Integer = 1 << Array.IndexOf({"b", "i", "ul"}, Word)
                                If Param = "0" Then Want = Want And Not Bit Else Want = Want Or Bit
                            Case "ulnone"
                                Want = Want And Not 4
                            Case "plain"
                                Want = 0
                            Case "u"
                                Dim n As Integer = CInt(Val(Param))
                                Emit(System.Net.WebUtility.HtmlEncode(ChrW(If(n < 0, n + 65536, n))))
                                ' The one-character ANSI stand-in that follows \uN is skipped.
                                If i + 1 < Rtf.Length AndAlso Rtf(i) = "\"c AndAlso Rtf(i + 1) = "'"c Then i += 4 Else i += 1
                            Case "fonttbl", "colortbl", "stylesheet", "info", "pict", "header", "footer", "listtable", "listoverridetable", "generator", "themedata", "latentstyles"
                                If Depth < SkipDepth Then SkipDepth = Depth
                        End Select
                    Else
                        i += 1
                        Select Case c
                            Case "'"c
                                Emit(System.Net.WebUtility.HtmlEncode(ChrW(Convert.ToInt32(Rtf.Substring(i, 2), 16))))
                                i += 2
                            Case "*"c
                                If Depth < SkipDepth Then SkipDepth = Depth
                            Case "\"c, "{"c, "}"c
                                Emit(System.Net.WebUtility.HtmlEncode(c))
                            Case "~"c
                                Emit("&nbsp;")
                        End Select
                    End If
                Case ControlChars.Cr, ControlChars.Lf
                Case Else
                    Emit(System.Net.WebUtility.HtmlEncode(c))
            End Select
        Loop
        SkipDepth = Integer.MaxValue
        Want = 0
        Emit("</body></html>")
        Return Html.ToString
    End Function

    ''' <summary>
    ''' Who holds each of the project's 27 roles, in the order of the assignment titles (Form3).
    ''' </summary>
    Friend Function RoleHolders(ByVal Prj As ProjectType) As String()
        With Prj
            Return {.AssignedEngineer, .AssignedEngineer2, .AssignedMarketing, .AssignedPurchasing, .AssignedProduction, .AssignedSales, .AssignedSales2, .AssignedOther, .AssignedOther2, .AssignedOther3, .AssignedOther4, .AssignedProgramManager, .AssignedProjectManager, .AssignedMfgEngineer, .AssignedQuality, .AssignedTraining, .AssignedCS, .AssignedBizDev, .AssignedBizTech, .AssignedChannel, .AssignedEurope, .AssignedFinance, .AssignedMolding, .AssignedSalesAdmin, .AssignedValidation, .AssignedRMA, .AssignedEventCoordinator}
        End With
    End Function

    ''' <summary>
    ''' True when the user holds any role on the project, or, with IncludeTasks, owns one of its
    ''' tasks (the owner is the part of TaskAssignedTo before Chr(3)).
    ''' </summary>
    Friend Function AssignedToProject(ByVal Prj As ProjectType, ByVal IncludeTasks As Boolean) As Boolean
        With Prj
            For Each Assignee As String In RoleHolders(Prj)
                If Not String.IsNullOrWhiteSpace(Assignee) AndAlso UCase(Trim(Assignee)) = UCase(UserName) Then Return True
            Next
            If IncludeTasks And .TaskAssignedTo IsNot Nothing Then
                For Each Owner As String In .TaskAssignedTo
                    If Not String.IsNullOrWhiteSpace(Owner) AndAlso UCase(Trim((Owner & Chr(3)).Split(Chr(3))(0))) = UCase(UserName) Then Return True
                Next
            End If
        End With
        Return False
    End Function

    ' The ClickOnce version when the program was deployed that way (Log_On, Log_Off), else Ver. Kept
    ' apart so that a runtime without ClickOnce fails here, inside the callers' Try.
    Friend Function DeployedVersion(Ver As String) As String
        Dim TVer As Version
        If ApplicationDeployment.IsNetworkDeployed Then
            TVer = ApplicationDeployment.CurrentDeployment.CurrentVersion
            Ver = "V" & TVer.Major & "." & TVer.Minor & "." & TVer.Build & "." & TVer.Revision
            TVer = Nothing
        Else
        End If
        Return Ver
    End Function

End Module
