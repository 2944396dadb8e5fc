Imports System.IO.Compression
Imports System.Deployment.Application
Imports GanttChart.Gantt
Imports System.Xml.Serialization
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ProtoReportOutput receives the grouped report that UpdateProtoReport builds with H1 and BB
    ''' tags. ProtoReportOutput2 receives the flat numbered listing in the order the server sent the
    ''' records. When any exception occurs, both receive the same "Error:" text.
    ''' </summary>
    Friend ProtoReportOutput, ProtoReportOutput2 As String
    ''' <summary>
    ''' Running total of the cost field (field 16) over every parsed record. It is reset to 0 at the
    ''' start of each UpdateProtoReport. Because it is added to while parsing, it can hold a partial
    ''' sum if a later step throws.
    ''' </summary>
    Friend ProtoWOCost As Double

    Friend WithEvents Label155 As System.Windows.Forms.Label

    ''' <summary>
    ''' Fetches the prototype order records for the current project and parses them into
    ''' ProtoStatus. It then builds two texts: a flat per-record listing and a report grouped by
    ''' order ID, with lines sorted by line number. It does nothing, and leaves both outputs
    ''' unchanged, when no project is selected.
    ''' </summary>
    Friend Sub UpdateProtoReport()
        If PCurrent < 0 Then Exit Sub
        ProtoWOCost = 0
        Try
            Dim SRep, SRep2 As String
            ' The reply is treated as records separated by Chr(3), with fields inside each record
            ' separated by Chr(2).
            Dim SS As String = GetDataGeneral("REQUEST_PROTO_PR " & Project(PCurrent).Number, 30)
            Dim mySort As New myReverserClass
            Dim NowC As Integer
            SRep = ""
            SRep2 = ""
            ' ProtoStatus starts with one element. Each record then grows the array so one spare
            ' element always trails the filled ones. That spare is trimmed before sorting.
            ReDim ProtoStatus(0)
            ' A reply with no Chr(3) at all is taken as a plain message and shown as the whole
            ' grouped report. SRep2 stays empty, so the grouping block below is skipped.
            If InStr(SS, Chr(3)) < 1 Then
                SRep = SS
            Else
                Dim NowC1 As Integer = 1
                ' RemoveEmptyEntries drops empty records, such as one after a trailing Chr(3).
                ' This means NowC1 counts only non-empty records.
                For Each sp As String In SS.Split({Chr(3)}, StringSplitOptions.RemoveEmptyEntries)
                    ' Growing to index NowC1 gives NowC1 + 1 elements while the record goes into
                    ' index NowC1 - 1. For example, the first record makes the length 2, fills
                    ' index 0 and leaves index 1 spare.
                    ReDim Preserve ProtoStatus(NowC1)
                    SRep2 = SRep2 & "Result #" & CStr(NowC1) & ":  "
                    NowC = 0
                    ' Fields are assigned by position from 0 to 18. Empty fields are not removed
                    ' here, so a blank field still advances NowC and later fields keep their
                    ' slots.
                    For Each DataToken As String In sp.Split(Chr(2))
                        Select Case NowC
                            Case 0
                                ProtoStatus(NowC1 - 1).Proto_Order_Status = DataToken
                            Case 1
                                ProtoStatus(NowC1 - 1).Project_NO = DataToken
                            Case 2
                                ProtoStatus(NowC1 - 1).Proto_Order_ID = DataToken
                            Case 3
                                ProtoStatus(NowC1 - 1).Proto_Order_Date = DataToken
                            Case 4
                                ProtoStatus(NowC1 - 1).Proto_Ship_Date = DataToken
                            Case 5
                                ProtoStatus(NowC1 - 1).Proto_Order_Line_NO = DataToken
                            Case 6
                                ProtoStatus(NowC1 - 1).Proto_Order_Part_ID = DataToken
                            Case 7
                                ProtoStatus(NowC1 - 1).Proto_Order_QTY = DataToken
                            Case 8
                                ProtoStatus(NowC1 - 1).Proto_Order_Desc = DataToken
                            Case 9
                                ProtoStatus(NowC1 - 1).WO_ID = DataToken
                            Case 10
                                ProtoStatus(NowC1 - 1).WO_LOT_ID = DataToken
                            Case 11
                                ProtoStatus(NowC1 - 1).WO_SPLIT_ID = DataToken
                            Case 12
                                ProtoStatus(NowC1 - 1).WO_SUB_ID = DataToken
                            Case 13
                                ProtoStatus(NowC1 - 1).WO_CREATE_DATE = DataToken
                            Case 14
                                ProtoStatus(NowC1 - 1).WO_CLOSE_DATE = DataToken
                            Case 15
                                ProtoStatus(NowC1 - 1).WO_STATUS = DataToken
                            Case 16
                                ProtoStatus(NowC1 - 1).WO_Cost = DataToken
                                ' Each record's cost is also added to the project-wide total as a
                                ' Double.
                                ProtoWOCost += CCDbl(DataToken)
                            Case 17
                                ProtoStatus(NowC1 - 1).WO_Stage = DataToken
                            Case 18
                                ProtoStatus(NowC1 - 1).WO_Employee = DataToken
                            Case Else
                                ' A record with more than 19 fields shows each extra field in a
                                ' message box, and parsing continues.
                                MsgBox(DataToken)
                        End Select
                        NowC += 1
                    Next
                    ' Flat listing: a project and description line, then an order line, then a
                    ' status line for each record.
                    SRep2 = SRep2 & "For Project ID:  " & ProtoStatus(NowC1 - 1).Project_NO & ":  " & ProtoStatus(NowC1 - 1).Proto_Order_Desc + CrLf
                    SRep2 = SRep2 & "Prototype Order " & ProtoStatus(NowC1 - 1).Proto_Order_ID & " Created:  " & ProtoStatus(NowC1 - 1).Proto_Order_Date & ";  Line #:  " & ProtoStatus(NowC1 - 1).Proto_Order_Line_NO & ";  P/N:  " & ProtoStatus(NowC1 - 1).Proto_Order_Part_ID & ";  Qty.:  " & ProtoStatus(NowC1 - 1).Proto_Order_QTY + CrLf
                    ' Status codes are matched without regard to case. X, C, R, F and H get
                    ' wording, and any other code is printed as it came. Only C adds the ship
                    ' date.
                    Select Case UCase(ProtoStatus(NowC1 - 1).Proto_Order_Status)
                        Case "X"
                            SRep2 = SRep2 + "Status:  Cancelled."
                        Case "C"
                            SRep2 = SRep2 + "Status:  Closed with ship date:  " + ProtoStatus(NowC1 - 1).Proto_Ship_Date + "."
                        Case "R"
                            SRep2 = SRep2 + "Status:  Released."
                        Case "F"
                            SRep2 = SRep2 + "Status:  Firmed."
                        Case "H"
                            SRep2 = SRep2 + "Status:  Hold."
                        Case Else
                            SRep2 = SRep2 + "Status:  " + ProtoStatus(NowC1 - 1).Proto_Order_Status + "."
                    End Select
                    SRep2 = SRep2 + CrLf
                    ' Work order details are printed only when the record has a work order ID.
                    ' Otherwise "No work order found." is printed.
                    If Not String.IsNullOrEmpty(ProtoStatus(NowC1 - 1).WO_ID) Then
                        SRep2 = SRep2 & "Work Order " & ProtoStatus(NowC1 - 1).WO_ID & "/" & ProtoStatus(NowC1 - 1).WO_LOT_ID & " Created:  " & ProtoStatus(NowC1 - 1).WO_CREATE_DATE & ";  "
                        Select Case UCase(ProtoStatus(NowC1 - 1).WO_STATUS)
                            Case "X"
                                SRep2 = SRep2 + "Status:  Cancelled."
                            Case "C"
                                SRep2 = SRep2 + "Status:  Closed on " + ProtoStatus(NowC1 - 1).WO_CLOSE_DATE + "."
                            Case "R"
                                SRep2 = SRep2 + "Status:  Released."
                            Case "F"
                                SRep2 = SRep2 + "Status:  Firmed."
                            Case "H"
                                SRep2 = SRep2 + "Status:  Hold."
                            Case Else
                                SRep2 = SRep2 + "Status:  " + ProtoStatus(NowC1 - 1).WO_STATUS + "."
                        End Select
                        ' Stage and employee text follow the status text on the same line when
                        ' they are present.
                        If Not String.IsNullOrEmpty(ProtoStatus(NowC1 - 1).WO_Stage) Then SRep2 = SRep2 + ProtoStatus(NowC1 - 1).WO_Stage + CrLf
                        If Not String.IsNullOrEmpty(ProtoStatus(NowC1 - 1).WO_Employee) Then SRep2 = SRep2 + ProtoStatus(NowC1 - 1).WO_Employee + CrLf
                        SRep2 = SRep2 + CrLf + "Work Order Cost:  $"
                        ' Cost formatting: a cost whose CCInt value is not above zero prints as
                        ' 0.00. Otherwise a single decimal digit is padded and a value with no dot
                        ' gets ".00". For example, with "1250.5", InStr returns 5 and the length
                        ' is 6, so 6 - 5 = 1 and the result is "1250.50". "12" becomes "12.00",
                        ' and "12.345" is left as it is.
                        If CCInt(ProtoStatus(NowC1 - 1).WO_Cost) > 0 Then
                            Dim Tok As String = ProtoStatus(NowC1 - 1).WO_Cost
                            Dim NowL As Integer = InStr(Tok, ".")
                            If NowL > 0 Then
                                If Tok.Length - NowL = 1 Then Tok = Tok + "0"
                            Else
                                Tok = Tok + ".00"
                            End If
                            SRep2 = SRep2 + Tok + CrLf + CrLf
                        Else
                            SRep2 = SRep2 + "0.00" + CrLf + CrLf
                        End If
                    Else
                        SRep2 = SRep2 + "No work order found." + CrLf + CrLf
                    End If
                    NowC1 += 1
                Next
            End If
            ' Grouping runs only when at least one record was parsed, which is exactly when SRep2
            ' has text.
            If Not String.IsNullOrEmpty(SRep2) Then
                ' Drops the trailing spare element, so n parsed records leave ProtoStatus with
                ' exactly n elements.
                ReDim Preserve ProtoStatus(ProtoStatus.Length - 2)
                ' SortArr holds each record's order ID. Array.Sort with a keys array reorders
                ' ProtoStatus in step with those keys, using the ordering defined by
                ' myReverserClass.
                Dim SortArr(ProtoStatus.Length - 1) As String
                Dim NewNum(ProtoStatus.Length - 1) As Integer
                For NowC = 0 To ProtoStatus.Length - 1
                    SortArr(NowC) = ProtoStatus(NowC).Proto_Order_ID
                Next
                Array.Sort(SortArr, ProtoStatus, mySort)

                Dim NewPeople(), NewWOPeople(), WorkP() As ProtoStatusStructure
                Dim NowCount, ActCount, ExtCount As Integer
                Dim ActID As String
                ' WorkP is the pool of records not yet reported. Each pass takes the first
                ' record's order ID, moves every record with that ID into NewWOPeople and keeps
                ' the rest in NewPeople, which becomes the new pool. For example, IDs A, A, B give
                ' group A on the first pass and a pool of [B]. The second pass reports B, and
                ' ExtCount = 0 ends the loop.
                WorkP = ProtoStatus
                SRep = ""
                ActID = ""
                ExtCount = 1
                While ExtCount > 0
                    If WorkP.Length = 0 Then Exit While
                    ActID = WorkP(0).Proto_Order_ID
                    NowCount = 0
                    ExtCount = 0
                    ' Both arrays are reset to one element each pass. When nothing is left over,
                    ' WorkP becomes that single empty element, but ExtCount = 0 stops the loop
                    ' before it is read.
                    ReDim NewPeople(0)
                    ReDim NewWOPeople(0)
                    For NowC = 0 To WorkP.Length - 1
                        If ActID = WorkP(NowC).Proto_Order_ID Then
                            ReDim Preserve NewWOPeople(NowCount)
                            NewWOPeople(NowCount) = WorkP(NowC)
                            NowCount += 1
                        Else
                            ReDim Preserve NewPeople(ExtCount)
                            NewPeople(ExtCount) = WorkP(NowC)
                            ExtCount += 1
                        End If
                    Next
                    WorkP = NewPeople
                    ' The group always holds at least WorkP(0), since ActID came from it.
                    If NewWOPeople.Length > 0 Then
                        ReDim NewNum(NewWOPeople.Length - 1)
                        For NowC = 0 To NewWOPeople.Length - 1
                            ' Line numbers are converted to integers so that "10" sorts after "9".
                            ' Array.Sort then orders the group's records by those keys in
                            ' ascending order.
                            NewNum(NowC) = CCInt(NewWOPeople(NowC).Proto_Order_Line_NO)
                        Next
                        Array.Sort(NewNum, NewWOPeople)
                        For ActCount = 1 To NewWOPeople.Length
                            ' The H1 header with project and order details is written once, before
                            ' the first line of each group. A blank line separates it from the
                            ' previous group.
                            If ActCount = 1 Then
                                If Not String.IsNullOrEmpty(SRep) Then SRep += CrLf
                                SRep = SRep + "<H1>For Project ID:  " & NewWOPeople(ActCount - 1).Project_NO & ":  "
                                SRep = SRep & "Prototype Order " & NewWOPeople(ActCount - 1).Proto_Order_ID & " Created " & NewWOPeople(ActCount - 1).Proto_Order_Date & ":</H1>" + CrLf + CrLf
                            End If
                            Dim PartID As String = NewWOPeople(ActCount - 1).Proto_Order_Part_ID
                            ' An empty part number is shown as N/A.
                            If String.IsNullOrEmpty(PartID) Then PartID = "N/A"
                            SRep = SRep & "     <BB>Line # " & NewWOPeople(ActCount - 1).Proto_Order_Line_NO & "</BB>;  Part # " & PartID & ";  Qty.:  " & NewWOPeople(ActCount - 1).Proto_Order_QTY
                            SRep = SRep + ";  " & NewWOPeople(ActCount - 1).Proto_Order_Desc + CrLf
                            Select Case UCase(NewWOPeople(ActCount - 1).Proto_Order_Status)
                                Case "X"
                                    SRep += "     Prototype Order Status:  Cancelled."
                                Case "C"
                                    SRep = SRep + "     Prototype Order Status:  Closed with ship date:  " + NewWOPeople(ActCount - 1).Proto_Ship_Date + "."
                                Case "R"
                                    SRep += "     Prototype Order Status:  Released."
                                Case "F"
                                    SRep += "     Prototype Order Status:  Firmed."
                                Case "H"
                                    SRep += "     Prototype Order Status:  Hold."
                                Case Else
                                    SRep = SRep + "     Prototype Order Status:  " + NewWOPeople(ActCount - 1).Proto_Order_Status + "."
                            End Select
                            SRep += CrLf
                            If Not String.IsNullOrEmpty(NewWOPeople(ActCount - 1).WO_ID) Then
                                SRep = SRep & "     Work Order " & NewWOPeople(ActCount - 1).WO_ID & "/" & NewWOPeople(ActCount - 1).WO_LOT_ID & "  ---  Created " & NewWOPeople(ActCount - 1).WO_CREATE_DATE & "  ---"
                                ' Stage and employee lines are added for every work order status
                                ' except X (cancelled) and C (closed).
                                Select Case UCase(NewWOPeople(ActCount - 1).WO_STATUS)
                                    Case "X"
                                        SRep += "  Status:  Cancelled." + CrLf
                                    Case "C"
                                        SRep = SRep + "  Status:  Closed on " + NewWOPeople(ActCount - 1).WO_CLOSE_DATE + "." + CrLf
                                    Case "R"
                                        SRep += "  Status:  Released." + CrLf
                                        If Not String.IsNullOrEmpty(NewWOPeople(ActCount - 1).WO_Stage) Then SRep = SRep + "     " + NewWOPeople(ActCount - 1).WO_Stage + CrLf
                                        If Not String.IsNullOrEmpty(NewWOPeople(ActCount - 1).WO_Employee) Then SRep = SRep + "     " + NewWOPeople(ActCount - 1).WO_Employee + CrLf
                                    Case "F"
                                        SRep += "  Status:  Firmed." + CrLf
                                        If Not String.IsNullOrEmpty(NewWOPeople(ActCount - 1).WO_Stage) Then SRep = SRep + "     " + NewWOPeople(ActCount - 1).WO_Stage + CrLf
                                        If Not String.IsNullOrEmpty(NewWOPeople(ActCount - 1).WO_Employee) Then SRep = SRep + "     " + NewWOPeople(ActCount - 1).WO_Employee + CrLf
                                    Case "H"
                                        SRep += "  Status:  Hold." + CrLf
                                        If Not String.IsNullOrEmpty(NewWOPeople(ActCount - 1).WO_Stage) Then SRep = SRep + "     " + NewWOPeople(ActCount - 1).WO_Stage + CrLf
                                        If Not String.IsNullOrEmpty(NewWOPeople(ActCount - 1).WO_Employee) Then SRep = SRep + "     " + NewWOPeople(ActCount - 1).WO_Employee + CrLf
                                    Case Else
                                        SRep = SRep + "  Status:  " + NewWOPeople(ActCount - 1).WO_STATUS + "." + CrLf
                                        If Not String.IsNullOrEmpty(NewWOPeople(ActCount - 1).WO_Stage) Then SRep = SRep + "     " + NewWOPeople(ActCount - 1).WO_Stage + CrLf
                                        If Not String.IsNullOrEmpty(NewWOPeople(ActCount - 1).WO_Employee) Then SRep = SRep + "     " + NewWOPeople(ActCount - 1).WO_Employee + CrLf
                                End Select
                                ' Uses the same cost padding rule as the flat listing above.
                                SRep += "     Work Order Cost:  $"
                                If CCInt(NewWOPeople(ActCount - 1).WO_Cost) > 0 Then
                                    Dim Tok As String = NewWOPeople(ActCount - 1).WO_Cost
                                    Dim NowL As Integer = InStr(Tok, ".")
                                    If NowL > 0 Then
                                        If Tok.Length - NowL = 1 Then Tok = Tok + "0"
                                    Else
                                        Tok = Tok + ".00"
                                    End If
                                    SRep = SRep + Tok + CrLf + CrLf
                                Else
                                    SRep = SRep + "0.00" + CrLf + CrLf
                                End If
                            Else
                                ' A line with no work order ends with a single blank line and no
                                ' cost.
                                SRep += CrLf
                            End If
                        Next
                    End If
                End While
            End If

            ' The fallback text appears when the reply was empty, or held only Chr(3) separators,
            ' so no report text was built.
            If String.IsNullOrEmpty(SRep) Then SRep = "Server Returned Nothing."
            ProtoReportOutput = SRep
            ProtoReportOutput2 = SRep2
        Catch ex As Exception
            ' Any exception, including one from GetDataGeneral, replaces both outputs with the
            ' same message. ProtoWOCost keeps whatever it had summed by then.
            ProtoReportOutput = "Error:  " + ex.Message
            ProtoReportOutput2 = ProtoReportOutput
        End Try
    End Sub

    ''' <summary>
    ''' NowAct picks the action. 0 highlights tree nodes named like the SOW document, 1 opens
    ''' Dialog7 read-only, and 2 opens Dialog7 for editing and then saves the result. It stays 0
    ''' when not editing and an SOW exists, or when an admin declines to edit.
    ''' </summary>
    Private Sub Button57_Click(sender As Object, e As EventArgs) Handles Button57.Click
        If PCurrent < 0 Then Exit Sub
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub
        Dim NowFile As String = Project(PCurrent).ExternalScopeOfWorkDocument
        Dim FoundNode, ActNode As TreeNode
        Dim NowCount As Integer = 0, NowAct As Integer
        ' While editing, admins are asked whether to add or edit an SOW, and other users get the
        ' read-only view. When not editing, a project without an external SOW only gets a message.
        If IEditMode OrElse Editing Then
            If IsAdmin Or IsReserveAdmin Then
                If Project(PCurrent).ExternalScopeOfWork = False And (IsAdmin Or IsReserveAdmin) Then
                    If MsgBoxResult.No = MsgBox("No external scope of work document is defined for this project.  Do you wish to add one?", vbYesNo) Then Exit Sub
                    Project(PCurrent).ExternalScopeOfWork = True
                    NowAct = 2
                ElseIf MsgBoxResult.Yes = MsgBox("Do you wish to edit the attachment defining the SOW and/or the document reviewers?", vbYesNo) Then
                    NowAct = 2
                End If
            Else
                NowAct = 1
            End If
        ElseIf Project(PCurrent).ExternalScopeOfWork = False Then
            MsgBox("No external scope of work is defined for this project.")
            Exit Sub
        End If
        Select Case NowAct
            Case 0
                ' Case 0 compares each node's text with the document name, trimmed and ignoring
                ' case. Matches turn yellow and all others white, and the first match is selected.
                ' The match count is shown in Label155. Nothing happens if no document name is
                ' set.
                If Not String.IsNullOrEmpty(NowFile) Then
                    Dim FoundNodes() As TreeNode
                    FoundNodes = AllNodes(TreeView1.Nodes)
                    For Each ActNode In FoundNodes
                        If ActNode.Text.Trim.ToUpper = NowFile.Trim.ToUpper Then
                            ActNode.BackColor = Color.Yellow
                            If FoundNode Is Nothing Then FoundNode = ActNode
                            NowCount += 1
                        Else
                            ActNode.BackColor = Color.White
                        End If
                    Next
                    TreeView1.ExpandAll()
                    If FoundNode IsNot Nothing Then
                        TreeView1.SelectedNode = FoundNode
                    End If
                    Label155.Text = "Found:  " & NowCount
                    Label155.Visible = True
                End If
            Case 1
                PassExternalDocumentReviewUsers = Project(PCurrent).ExternalScopeOfWorkReviewers
                PassExternalDocumentAtt = Project(PCurrent).ExternalScopeOfWorkDocument
                ' The read-only instructions end with Chr(4), and the editable instructions in
                ' case 2 do not.
                PassExternalDocumentInstructions = "Below is the external scope of work and users that participated in reviewing the document.  This information is read-only." + Chr(4)
                Dialog7.ShowDialog()
            Case 2
                PassExternalDocumentReviewUsers = Project(PCurrent).ExternalScopeOfWorkReviewers
                PassExternalDocumentAtt = Project(PCurrent).ExternalScopeOfWorkDocument
                PassExternalDocumentInstructions = "Below is the external scope of work and users that participated in reviewing the document.  This information can be edited."
                Dialog7.ShowDialog()
                ' After editing, both the attachment and the reviewer list must be non-empty.
                ' Otherwise nothing is sent or stored.
                If String.IsNullOrEmpty(PassExternalDocumentAtt) Or String.IsNullOrEmpty(PassExternalDocumentReviewUsers) Then
                    MsgBox("You must select the external scope of work and list the users responsible for reviewing it.  Changes have been discarded.")
                    Exit Sub
                End If
                Dim EnterLog As String = UserName + " changed the external scope of work document on " + NewNow + " as follows:" + CrLf + "  * Attachment:  " + PassExternalDocumentAtt + CrLf + "  * Reviewed by:  " + PassExternalDocumentReviewUsers + CrLf
                If IEditMode Then
                    ' The request fields are joined with Chr(3). Carriage returns are removed from
                    ' the log and line feeds become Chr(4), so the log carries no line-break
                    ' characters.
                    Dim SendStrM As String = "UPDATE_SOW " + Project(PCurrent).Number + Chr(3) + GetUpdateType() +
                            PassExternalDocumentAtt + Chr(3) + PassExternalDocumentReviewUsers + Chr(3) +
                            EnterLog.Replace(Chr(13), "").Replace(Chr(10), Chr(4))
                    ' SS starts empty, so a call that throws also fails the "OK" test and shows a
                    ' second error box.
                    Dim SS As String = ""
                    Try
                        SS = GetDataGeneral(SendStrM, 30)
                    Catch ex As Exception
                        MsgBox("Error -11444:  Unable to update SOW." + CrLf + ex.Message)
                    End Try
                    If SS.StartsWith("OK") Then
                        ' The pending resource update email is sent and cleared only after the
                        ' server replies OK.
                        If ResourceUpdate Then
                            SendResourceUpdateEmail()
                            ResourceUpdate = False
                        End If
                    Else
                        MsgBox("Error -S11445:  Unable to update SOW." + CrLf + SS)
                    End If
                End If
                ' The local project record and log are updated whether or not the server call
                ' succeeded, and also when not in IEditMode.
                Project(PCurrent).ExternalScopeOfWorkDocument = PassExternalDocumentAtt
                Project(PCurrent).ExternalScopeOfWorkReviewers = PassExternalDocumentReviewUsers
                Project(PCurrent).Log += EnterLog
        End Select
    End Sub

End Class
