' Stand-in for the PrivoLia project server, part 2: the interactive project edits (UPDATE_*, MOVE_PROJECT).
' Each request is "<COMMAND> <number>Chr(3)<list>Chr(3)<fields>..." with Chr(4) for a line break inside a
' field; the server changes the stored project, appends the log text and answers "OK...".
Imports System.Globalization
Imports System.IO
Imports System.Reflection

Partial Public Class ProjectServer
    Private Shared ReadOnly Definition() As String = ("Tier Requestor Customer Title Description DescriptionFormatted PrototypeNeeded PrototypeDate " &
        "PrototypeDescription PrototypeQuantity SampleNeeded SampleDate SampleDescription SampleQuantity FeedbackNeeded FeedbackDate FeedbackDescription " &
        "ReplacesNeeded ReplacesPart TransitionPlan MarketingRequired MarketingDate MarketingDescription CatalogNeeded PhotoNeeded CostGoal ToolingBudget " &
        "QtyGoal CustomerWillingPay ProductFamily ProgramType Initiative TargetMarkets dh").Split(" "c)
    Private Shared ReadOnly CustomerInformation() As String = ("CustomerName CustomerPhone CustomerExt DecisionMakerName DecisionMakerTitle DecisionMakerPhone " &
        "DecisionMakerExt DecisionMakerFax DecisionMakerEmail MarketSize WorstCasePurchaseDate OpportunityInSalesForce OpportunityName SalesPipelineStage " &
        "OpportunityOtherParts ExpectedBudget Funded CustomerPaysDevCosts CustomerPurchaseProto DevelopmentCost SellingCost FirstSOCommitment ProjectLifetime EdrawingNeededDate").Split(" "c)
    Private Shared ReadOnly Roles() As String = ("BizDev BizTech Channel CS Engineer Engineer2 Europe Finance Marketing MfgEngineer Molding Other Other2 " &
        "Other3 Other4 Production ProgramManager ProjectManager Purchasing Quality Sales Sales2 SalesAdmin Training Validation RMA EventCoordinator").Split(" "c)

    ' F(0) is the project number, F(1) the list the client shows it in; UPDATE_SOW and UPDATE_PRJDEF send
    ' their next field glued to that list name.
    Private Function EditProject(Command As String, F() As String) As String
        Dim Word As String = If(Statuses.FirstOrDefault(Function(W) F(1).StartsWith(W, StringComparison.OrdinalIgnoreCase)), "")
        Dim Glued As String = F(1).Substring(Word.Length)
        Dim FileName As String = {Word}.Concat(Statuses).Where(Function(W) W <> "").Select(Function(W) Resolve(W & "\P" & F(0) & ".DAT")).FirstOrDefault(AddressOf File.Exists)
        If FileName Is Nothing Then Return "ERROR: Project " & F(0) & " was not found on the server."
        Dim Item As ProjectType = LoadProject(FileName)
        Dim Reply As String = "OK", LogText As String = F(F.Length - 1)
        Select Case Command
            Case "MOVE_PROJECT"
                If StatusName(F(2)) Is Nothing Then Return "ERROR: Unknown project list " & F(2)
                Dim Target As String = Resolve(StatusName(F(2)) & "\P" & F(0) & ".DAT")
                Item.Status = F(2).ToUpper
                SaveProject(Target, Item)
                If Target <> FileName Then
                    File.Delete(FileName)
                    Forget(FileName)
                End If
                Return "OK"
            Case "UPDATE_LOG"
            Case "UPDATE_PARAM"
                Select Case F(2)
                    Case "DESC" ' plain text, formatted text
                        Item.Description = Unescape(F(3))
                        Item.DescriptionFormatted = Unescape(F(4))
                    Case "ATTACH" ' the attachment list
                        Item.Attachments = F(3)
                    Case "FIELDS" ' "Field" Chr(2) "value", pairs joined by Chr(2) (Form3.SaveHandlers.vb)
                        Dim Pairs() As String = F(3).Split(ChrW(2))
                        Dim Boxed As ValueType = Item ' a ValueType variable keeps one box (an Object one is copied on each call)
                        For I As Integer = 0 To Pairs.Length - 2 Step 2
                            If Not Assign(Boxed, Pairs(I), Pairs(I + 1)) Then Return "ERROR: Unknown project field " & Pairs(I)
                        Next
                        Item = Boxed
                    Case Else
                        Return "ERROR: Unknown parameter " & F(2)
                End Select
            Case "UPDATE_VALIDATION"
                Select Case F(2)
                    Case "PLAN" : Item.ValidationPlan = Unescape(F(3))
                    Case "RESULT" : Item.ValidationResult = Unescape(F(3))
                    Case "COMPLETE" : Item.ValidationCompletionDate = F(3)
                    Case Else : Return "ERROR: Unknown validation item " & F(2)
                End Select
            Case "UPDATE_SOW"
                Item.ExternalScopeOfWork = True
                Item.ExternalScopeOfWorkDocument = Glued
                Item.ExternalScopeOfWorkReviewers = F(2)
            Case "UPDATE_ASSIGNEES"
                ' 27 names in the order of Roles, then the log, development location and access group.
                Dim Names() As String = F(2).Split(ChrW(2))
                Dim Boxed As ValueType = Item ' a ValueType variable keeps one box (an Object one is copied on each call)
                For I As Integer = 0 To Roles.Length - 1
                    Assign(Boxed, "Assigned" & Roles(I), Names.ElementAtOrDefault(I))
                Next
                Item = Boxed
                Item.DevLocation = F(4)
                Item.AccessGroup = F(5)
                LogText = F(3)
            Case "UPDATE_PRJDEF"
                ' [<new requested date>]Chr(1)<date change record, Chr(3) sent as Chr(5)>, then 39 slots (Chr(2) =
                ' unchanged; Form2 sends the fields of Definition in the first 34, then the customer information
                ' (Chr(5)-separated) and the development location), the log, Chr(2).
                Dim Change() As String = Glued.Split(ChrW(1))
                If Change(0) <> "" Then Item.RequestedDate = Change(0)
                Item.FinishDateChange &= Change.ElementAtOrDefault(1).Replace(ChrW(5), ChrW(3))
                Dim Boxed As ValueType = Item
                For I As Integer = 0 To Definition.Length - 1
                    If F(2 + I) <> ChrW(2) Then Assign(Boxed, Definition(I), F(2 + I))
                Next
                If F(36) <> ChrW(2) Then
                    Dim Values() As String = F(36).Split(ChrW(5))
                    For I As Integer = 0 To CustomerInformation.Length - 1
                        Assign(Boxed, CustomerInformation(I), Values.ElementAtOrDefault(I))
                    Next
                End If
                If F(37) <> ChrW(2) Then Assign(Boxed, "DevLocation", F(37))
                Item = Boxed
                LogText = F(41)
            Case "UPDATE_PROTO_SAMPLE_FEEDBACK"
                ' requested date, requested by[, delivered, approved date, approved by], log
                Dim Names() As String
                Select Case F(2)
                    Case "SAMPLE" : Names = {"SamplesRequestedDate", "SamplesRequestedBy", "SampleDelieveredDate", "SampleActualDate", "SampleApproval"}
                    Case "PROTO" : Names = {"PrototypesRequestedDate", "PrototypesRequestedBy", "PrototypeDeliveredDate", "PrototypeActualDate", "PrototypeApproval"}
                    Case "FEEDBACK" : Names = {"FeedbackRequestedDate", "FeedbackRequestedBy", "FeedbackDeliveredDate", "FeedbackActualDate", "FeedbackApproval"}
                    Case Else : Return "ERROR: Unknown request kind " & F(2)
                End Select
                Dim Boxed As ValueType = Item
                For I As Integer = 0 To Math.Min(Names.Length, F.Length - 4) - 1
                    Assign(Boxed, Names(I), F(3 + I))
                Next
                Item = Boxed
            Case "UPDATE_MEETING" ' index, date, subject, attendees, notes, log (Form3.SaveHandlers.vb)
                Dim Index As Integer = CInt(Val(F(2)))
                If Index < 0 OrElse Index > Item.MeetingTotal Then Return "ERROR: Meeting #" & Index + 1 & " does not exist."
                If Index = Item.MeetingTotal Then Item.MeetingTotal += 1
                Grow(Item.MeetingDates, Index) : Grow(Item.MeetingSubjects, Index) : Grow(Item.MeetingAttendees, Index) : Grow(Item.MeetingNotes, Index)
                Item.MeetingDates(Index) = F(3)
                Item.MeetingSubjects(Index) = Unescape(F(4))
                Item.MeetingAttendees(Index) = Unescape(F(5))
                Item.MeetingNotes(Index) = Unescape(F(6))
            Case "UPDATE_APPROVAL"
                Select Case F(2)
                    Case "APPROVE"
                        Item.ApprovedToProceedBy = F(3)
                        Item.ApprovedToProceedDate = F(4)
                        If Item.Tier > 3 Then Item.Tier -= 3
                    Case "REJECT"
                        Item.RejectedBy = F(3)
                        Item.RejectedDate = F(4)
                        Item.RejectedReason = Unescape(F(5))
                        If Item.Tier > 3 Then Item.Tier -= 3
                    Case "CLOSE"
                        Item.FinishBy = F(3)
                        Item.Finish = F(4)
                        If Item.Tier > 3 Then Item.Tier -= 3
                    Case "HOLD"
                        If F(3).StartsWith(ControlChars.Tab) Then ' Tab <reminder date> Tab <log>
                            Item.HoldReminderDate = F(3).Split(ControlChars.Tab)(1)
                            LogText = F(3).Split(ControlChars.Tab)(2)
                        ElseIf F(3) = "" Then ' resume: "", tier, log
                            Item.HoldBy = ""
                            Item.HoldDate = ""
                            Item.HoldReminderDate = ""
                            Item.Tier = CInt(Val(F(4)))
                        Else ' user, date, reason, reminder, tier, log
                            Item.HoldBy = F(3)
                            Item.HoldDate = F(4)
                            Item.HoldReason = Unescape(F(5))
                            Item.HoldReminderDate = F(6)
                            Item.Tier = CInt(Val(F(7)))
                        End If
                    Case "RR" ' a rejected project made active again
                        Item.RejectedBy = ""
                        Item.RejectedDate = ""
                        Item.RejectedReason = ""
                    Case "" ' a completed project made active again
                        Item.FinishBy = ""
                        Item.Finish = ""
                    Case "PEND"
                    Case Else
                        Return "ERROR: Unknown approval action " & F(2)
                End Select
            Case "UPDATE_TASK"
                Dim Failure As String = EditTask(Item, F, Reply)
                If Failure IsNot Nothing Then Return Failure
            Case "UPDATE_TIMELINE"
                Dim Failure As String = EditTimeline(Item, F, Reply, LogText)
                If Failure IsNot Nothing Then Return Failure
        End Select
        Item.Log &= Unescape(LogText)
        SaveProject(FileName, Item)
        Return Reply
    End Function

    ' TASK Chr(3) <index>|NEW, then one of three layouts (by field count):
    '  15: description, note, assigned on, requested finish, actual finish, hours, phase, assigned to (Chr(6)
    '      for Chr(3)), assigned by, task id, log - an empty field leaves the value as it is;
    '  12: new task from Form3: description, note, assigned on, due, assigned to, assigned by, task id, log;
    '   9: reopen: note, then the log.
    Private Function EditTask(ByRef Item As ProjectType, F() As String, ByRef Reply As String) As String
        If F(2) <> "TASK" Then Return "ERROR: Unknown task request " & F(2)
        Dim Index As Integer
        If F(3) = "NEW" Then
            Item.TaskTotal += 1
            Index = Item.TaskTotal - 1
            Reply = "OK>" & Index
        Else
            Index = CInt(Val(F(3)))
            If Index < 0 OrElse Index >= Item.TaskTotal Then Return "ERROR: Task #" & Index + 1 & " does not exist."
        End If
        ' The client keeps every task array sized to TaskTotal as upper bound.
        Grow(Item.TaskDescription, Item.TaskTotal) : Grow(Item.TaskNote, Item.TaskTotal) : Grow(Item.TaskAssignedOn, Item.TaskTotal)
        Grow(Item.TaskRequestFinish, Item.TaskTotal) : Grow(Item.TaskActualFinish, Item.TaskTotal) : Grow(Item.TaskHours, Item.TaskTotal)
        Grow(Item.TaskTimePhase, Item.TaskTotal) : Grow(Item.TaskAssignedTo, Item.TaskTotal) : Grow(Item.TaskAssignedBy, Item.TaskTotal)
        Grow(Item.TaskID, Item.TaskTotal)
        Dim V() As String
        Select Case F.Length
            Case 9
                Item.TaskNote(Index) = Unescape(F(5))
                Item.TaskActualFinish(Index) = ""
                Return Nothing
            Case 12
                V = {F(4), F(5), F(6), F(7), "", "", "", F(8), F(9), F(10)}
            Case 15
                V = F.Skip(4).Take(10).ToArray()
            Case Else
                Return "ERROR: Unexpected task request layout."
        End Select
        Dim All As Boolean = F(3) = "NEW"
        If All OrElse V(0) <> "" Then Item.TaskDescription(Index) = Unescape(V(0))
        If All OrElse V(1) <> "" Then Item.TaskNote(Index) = Unescape(V(1))
        If All OrElse V(2) <> "" Then Item.TaskAssignedOn(Index) = V(2)
        If All OrElse V(3) <> "" Then Item.TaskRequestFinish(Index) = V(3)
        If All OrElse V(4) <> "" Then Item.TaskActualFinish(Index) = V(4)
        If All OrElse V(5) <> "" Then Item.TaskHours(Index) = ToDouble(V(5))
        If All OrElse V(6) <> "" Then Item.TaskTimePhase(Index) = V(6)
        If All OrElse V(7) <> "" Then Item.TaskAssignedTo(Index) = V(7).Replace(ChrW(6), ChrW(3))
        If All OrElse V(8) <> "" Then Item.TaskAssignedBy(Index) = V(8)
        If All OrElse V(9) <> "" Then Item.TaskID(Index) = V(9)
        Return Nothing
    End Function

    ' Timeline rows: Chr(2)-separated fields 0 label (">task" or colour), 1 text, 2 Phase|Task|..., 3 start,
    ' 4 end, 5 hours, 6 resource, 7 dependencies "id,id", 8 row id, 9 duration, 10 status. Row ids are
    ' numbers: a row that comes without one (or with the client's temporary "USERseconds" id) gets the
    ' next free number, and the answer carries the row back so the client takes it over.
    Private Function EditTimeline(ByRef Item As ProjectType, F() As String, ByRef Reply As String, ByRef LogText As String) As String
        Dim Rows As New List(Of String)(If(Item.Timeline, New String() {}))
        Dim LastRow = Function()
                          Dim Last As Integer = Rows.Count
                          Do While Last > 0 AndAlso String.IsNullOrEmpty(Rows(Last - 1))
                              Last -= 1
                          Loop
                          Return Last
                      End Function
        Select Case F(2)
            Case "EDIT" ' index, old row, new row, log, row id
                Dim At As Integer = If(F(7) = "", -1, Rows.FindIndex(Function(R) RowId(R) = F(7)))
                If At < 0 Then At = CInt(Val(F(3)))
                If At < 0 OrElse At >= Rows.Count Then Return "ERROR: Timeline row " & F(7) & " was not found."
                Dim Cells As List(Of String) = F(5).Split(ChrW(2)).ToList()
                Dim Old() As String = If(Rows(At), "").Split(ChrW(2))
                Do While Cells.Count < Old.Length
                    Cells.Add(Old(Cells.Count))
                Loop
                Rows(At) = Numbered(String.Join(ChrW(2), Cells), Rows.Where(Function(R, I) I <> At))
                Reply = "OK:" & ChrW(5) & Rows(At)
                LogText = F(6)
            Case "ADD" ' row, log
                Dim Last As Integer = LastRow()
                Rows.Insert(Last, Numbered(F(3), Rows))
                Reply = "OK:" & ChrW(5) & Rows(Last)
            Case "INSERT" ' RENUMBER|MOVE, after row id | "" (top) | "+" (end), rows Chr(8)-separated, log
                Dim Pasted As List(Of String) = F(5).Split({ChrW(8)}, StringSplitOptions.RemoveEmptyEntries).ToList()
                If F(3) = "MOVE" Then
                    Rows.RemoveAll(Function(R) RowId(R) <> "" AndAlso Pasted.Any(Function(P) RowId(P) = RowId(R)))
                Else
                    For I As Integer = 0 To Pasted.Count - 1
                        Pasted(I) = Numbered(Pasted(I), Rows.Concat(Pasted.Take(I)))
                    Next
                End If
                Dim Last As Integer = LastRow()
                Dim At As Integer = If(F(4) = "", 0, If(F(4) = "+", Last, Rows.FindIndex(Function(R) RowId(R) = F(4)) + 1))
                Rows.InsertRange(If(At = 0 AndAlso F(4) <> "", Last, At), Pasted)
            Case "MULTI_UPDATE" ' "/id/id/", type, start, end, duration, hours, resource, text, log
                Dim Ids() As String = F(3).Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim Slots() As Integer = {2, 3, 4, 9, 5, 6, 1}
                For R As Integer = 0 To Rows.Count - 1
                    If Not Ids.Contains(RowId(Rows(R))) Then Continue For
                    Dim Cells As List(Of String) = Rows(R).Split(ChrW(2)).ToList()
                    Do While Cells.Count < 11
                        Cells.Add("")
                    Loop
                    For S As Integer = 0 To Slots.Length - 1
                        If F(4 + S) <> "" Then Cells(Slots(S)) = If(S = 1 OrElse S = 2, ShortDate(F(4 + S)), F(4 + S))
                    Next
                    Rows(R) = String.Join(ChrW(2), Cells)
                Next
            Case "DELETE" ' "/id/id/", log (Form3.Helpers.vb)
                Rows.RemoveAll(Function(R) RowId(R) <> "" AndAlso F(3).Contains("/" & RowId(R) & "/"))
            Case "MULTI_EDIT" ' re-dated rows Chr(8)-separated, task "index Chr(2) requested finish" Chr(8)..., log
                For Each Row As String In F(3).Split({ChrW(8)}, StringSplitOptions.RemoveEmptyEntries)
                    Dim At As Integer = Rows.FindIndex(Function(R) RowId(R) <> "" AndAlso RowId(R) = RowId(Row))
                    If At >= 0 Then Rows(At) = Row
                Next
                For Each Control As String In F(4).Split({ChrW(8)}, StringSplitOptions.RemoveEmptyEntries)
                    Dim Task As Integer = CInt(Val(Control.Split(ChrW(2))(0)))
                    If Task >= 0 AndAlso Task < Item.TaskTotal Then
                        Grow(Item.TaskRequestFinish, Item.TaskTotal)
                        Item.TaskRequestFinish(Task) = Control.Split(ChrW(2))(1)
                    End If
                Next
            Case Else
                Return "ERROR: Unknown timeline request " & F(2)
        End Select
        ' Like the client, keep one empty slot after the last row.
        If Rows.Count = 0 OrElse Not String.IsNullOrEmpty(Rows(Rows.Count - 1)) Then Rows.Add("")
        Item.Timeline = Rows.ToArray()
        If Not Reply.StartsWith("OK:") Then Reply = "OK" & String.Join(ChrW(3), Rows).Replace(vbCrLf, ChrW(4))
        Return Nothing
    End Function

    ' Sets a project field by name from its text (numbers in invariant form, "" = 0/False).
    Private Shared Function Assign(Boxed As ValueType, Name As String, Value As String) As Boolean
        Dim Field As FieldInfo = GetType(ProjectType).GetField(Name)
        If Field Is Nothing Then Return False
        Field.SetValue(Boxed, If(Field.FieldType Is GetType(String), Unescape(Value),
            If(Value = "", Activator.CreateInstance(Field.FieldType), Convert.ChangeType(Value, Field.FieldType, CultureInfo.InvariantCulture))))
        Return True
    End Function

    Private Shared Function RowId(Row As String) As String
        Dim Cells() As String = If(Row, "").Split(ChrW(2))
        Return If(Cells.Length > 8, Cells(8), "")
    End Function

    ' The row with a numeric id of its own, or with the next number after the other rows' ids.
    Private Shared Function Numbered(Row As String, Others As IEnumerable(Of String)) As String
        Dim Cells As List(Of String) = Row.Split(ChrW(2)).ToList()
        Do While Cells.Count < 9
            Cells.Add("")
        Loop
        Dim Used As List(Of Long) = Others.Select(Function(R) CLng(Val(RowId(R)))).ToList()
        If Val(Cells(8)) <= 0 OrElse Used.Contains(CLng(Val(Cells(8)))) Then Cells(8) = (Used.DefaultIfEmpty(0).Max() + 1).ToString
        Return String.Join(ChrW(2), Cells)
    End Function

    Private Shared Sub Grow(Of T)(ByRef Values() As T, Upper As Integer)
        If Values Is Nothing OrElse Values.Length <= Upper Then ReDim Preserve Values(Upper)
    End Sub

    Private Shared Function ToDouble(Value As String) As Double
        Dim Result As Double
        If Double.TryParse(Value, NumberStyles.Any, CultureInfo.CurrentCulture, Result) Then Return Result
        Return Val(Value)
    End Function

    ' Dates in rows are M/d/yyyy; the client sends these as ToShortDateString.
    Private Shared Function ShortDate(Value As String) As String
        Dim Result As Date = ParseDate(Value, Date.MinValue)
        Return If(Result = Date.MinValue, Value, Result.Month & "/" & Result.Day & "/" & Result.Year)
    End Function
End Class
