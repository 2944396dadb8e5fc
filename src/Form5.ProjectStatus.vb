' Builds a project status report on this form. UpdateAllProjects walks every project in AProject
' and checks its tasks and its marketing, purchasing/sample, production/prototype, sales and
' engineering stages against NewNow. It writes one summary row per project to ListBox3 and passes
' each late or unassigned item to AddSlacker, which groups the items by responsible person in
' parallel 1-based arrays. After the scan, those groups become ListBox4 rows of count and name,
' sorted with the largest count first, and Label17 shows the total. Selecting a ListBox4 row looks
' the name up in the same arrays to fill TextBox5 and TextBox6, so the arrays must still hold the
' last scan. Double-clicking a ListBox3 row hands its project to the project form through shared
' flags, and the MouseMove handlers show a row's full text as a tooltip when it is wider than its
' list box.
Partial Public Class Form5
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label

    Dim SPC As Int32 ' Characters in project number
    ''' <summary>
    ''' The last text put into ToolTip1 by either MouseMove handler. It is shared by all the list
    ''' boxes, so hovering over an unchanged row does not call SetToolTip again on every mouse move.
    ''' </summary>
    Dim OldToolTip1 As String
    ''' <summary>
    ''' Slackers, SlackerQty, SlackerItems and SlackerEmail are parallel arrays indexed 1 to
    ''' SlackerTotal; ReDim also allocates index 0, but it is never filled. For each person they
    ''' hold the name, the item count, the short item lines, and the longer lines that include the
    ''' project title.
    ''' </summary>
    Dim Slackers() As String
    Dim SlackerQty() As Int32
    Dim SlackerItems() As String
    Dim SlackerEmail() As String
    ''' <summary>
    ''' The number of people in the parallel arrays. It is reset to 0 at the start of each scan, so
    ''' the next AddSlacker call reallocates the arrays from scratch.
    ''' </summary>
    Dim SlackerTotal As Int32

    ''' <summary>
    ''' Rebuilds ListBox3, ListBox4 and Label17 from AProject(0 to PTotal - 1). Under On Error
    ''' Resume Next, any failing statement, such as CDate on an empty or unparseable date, is
    ''' skipped and execution continues with the next statement, so one bad record does not stop the
    ''' scan.
    ''' </summary>
    Private Sub UpdateAllProjects()

        On Error Resume Next

        ' The rows are only ever appended below, so the list has to be emptied first.
        ListBox3.Items.Clear()
        Dim i As Int32
        ' SPC is recomputed before anything else because Spaces, called for every row below, pads
        ' project numbers to this width.
        SPC = 0

        SlackerTotal = 0
        Dim Z As Int32 = 0
        ' Finds the longest project number text; for example, numbers "7", "42" and "105" give SPC
        ' = 3.
        For i = 0 To PTotal - 1
            ' DoEvents and Sleep(0) in these loops let the form process pending messages and yield
            ' the thread during a long scan, which means event handlers can run in the middle of
            ' it.
            Application.DoEvents()
            Threading.Thread.Sleep(0)
            Dim Y As Int32 = AProject(i).Number.Length
            If Y > SPC Then SPC = Y
        Next

        Dim PString, SlackerPString, SlackerLongPString, SlackerItem As String
        For i = 0 To PTotal - 1

            ' Only projects whose CCInt value is above 0 get a row or any overdue items.
            If CCInt(AProject(i).Number) > 0 Then
                ' Builds the row prefix: with SPC = 3 and a number whose CCInt text is "42", the
                ' prefix is "P  42:  ".
                PString = "P " & Spaces(AProject(i).Number) & ":  "
                Application.DoEvents()
                Threading.Thread.Sleep(0)
                Dim OverDueDays As Int32
                ' Collects one segment per problem, each ending in " / " or in two spaces; the
                ' last two characters are cut off before display.
                Dim OverDueTasks As String = ""
                Dim IsSales, IsSamples, IsProto As Boolean
                ' These flags are reset by hand because a Dim inside a loop body without an
                ' initializer keeps its value from the previous iteration. IsSamples and IsProto
                ' suppress the generic completion item for their stage, and IsSales suppresses the
                ' engineering completion item.
                IsSales = False
                IsSamples = False
                IsProto = False
                'Tasks!
                If AProject(i).TaskTotal > 0 Then
                    For j = 0 To AProject(i).TaskTotal - 1
                        Application.DoEvents()
                        Threading.Thread.Sleep(0)
                        ' A task with no actual finish is open. It is late when today's date is
                        ' past its requested finish: a requested finish three days before
                        ' NewNow.Date gives OverDueDays = 3, while tasks due today or later (0 or
                        ' negative) produce nothing.
                        If String.IsNullOrEmpty(AProject(i).TaskActualFinish(j)) Then
                            OverDueDays = 0
                            OverDueDays = NewNow.Date.Subtract(CDate(AProject(i).TaskRequestFinish(j))).Days

                            If OverDueDays > 0 Then
                                Dim TaskPerson As String

                                TaskPerson = AProject(i).TaskAssignedTo(j).ToString
                                ' Assignee text may carry extra data after a Chr(3) separator, and
                                ' only the part before it is used as the name. For "Name" & Chr(3)
                                ' & "x", InStr returns 5 and Substring(0, 4) keeps "Name".
                                If TaskPerson.Contains(Chr(3)) Then
                                    TaskPerson = TaskPerson.Substring(0, InStr(TaskPerson, Chr(3)) - 1)
                                End If
                                ' j is zero-based, so the first task is reported as Task # 1.
                                OverDueTasks &= "Task # " & j + 1 & ": " & TaskPerson & " / "
                                SlackerPString = "Project " & AProject(i).Number & ":  Task #" & j + 1 & " Overdue by " & OverDueDays & " days."
                                SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                    CrLf & "  -> Task #" & j + 1 & " Overdue by " & OverDueDays & " days." & CrLf

                                ' Each problem is reported in two forms: a short line for the
                                ' per-person item list and a long line with the project title for
                                ' the mail-style text.
                                AddSlacker(TaskPerson, SlackerPString, SlackerLongPString)
                                Threading.Thread.Sleep(0)
                                Application.DoEvents()
                            End If
                        End If
                    Next
                End If
                'Mktg.
                Dim RTNs As Int32
                Dim TotalComplete As Int32
                ' Each stage follows the same pattern. Not started with someone assigned charges
                ' that person; not started with nobody assigned charges "ADMINISTRATOR"; started
                ' but unfinished is charged only once its date has passed.
                If CCBool(AProject(i).MarketingRequired) Then
                    RTNs += 1

                    If String.IsNullOrEmpty(AProject(i).MarketingStart) Then
                        If Not String.IsNullOrEmpty(AProject(i).AssignedMarketing) Then
                            OverDueTasks &= "Mktg. Start: " & AProject(i).AssignedMarketing & " / "
                            SlackerPString = "Project " & AProject(i).Number & ":  Marketing work not started."
                            SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                CrLf & "  -> Marketing work not started." & CrLf
                            AddSlacker(AProject(i).AssignedMarketing, SlackerPString, SlackerLongPString)
                        Else
                            OverDueTasks &= "Mktg. Not Assigned  "
                            SlackerPString = "Project " & AProject(i).Number & ":  Marketeer not assigned."
                            SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                CrLf & "  -> Marketeer not assigned." & CrLf
                            AddSlacker("ADMINISTRATOR", SlackerPString, SlackerLongPString)
                        End If
                    Else
                        If String.IsNullOrEmpty(AProject(i).MarketingFinish) Then
                            ' Marketing lateness is measured against MarketingDate.
                            OverDueDays = NewNow.Date.Subtract(CDate(AProject(i).MarketingDate)).Days
                            If OverDueDays > 0 Then
                                OverDueTasks &= "Mktg. Finish: " & AProject(i).AssignedMarketing & " / "
                                SlackerPString = "Project " & AProject(i).Number & ":  Marketing completion overdue by " & OverDueDays & " days."
                                SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                    CrLf & "  -> Marketing completion overdue by " & OverDueDays & " days." & CrLf

                                AddSlacker(AProject(i).AssignedMarketing, SlackerPString, SlackerLongPString)
                            End If
                        Else
                            TotalComplete += 1
                        End If
                    End If
                End If
                'Samples.
                If AProject(i).SampleNeeded Then
                    RTNs += 1
                    If String.IsNullOrEmpty(AProject(i).PurchasingStart) Then
                        If Not String.IsNullOrEmpty(AProject(i).AssignedPurchasing) Then
                            OverDueTasks &= "Purch. Start: " & AProject(i).AssignedPurchasing & " / "
                            SlackerPString = "Project " & AProject(i).Number & ":  Purchasing work not started."
                            SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                CrLf & "  -> Purchasing work not started." & CrLf
                            AddSlacker(AProject(i).AssignedPurchasing, SlackerPString, SlackerLongPString)
                        Else
                            OverDueTasks &= "Purch. Not Assigned  "
                            SlackerPString = "Project " & AProject(i).Number & ":  Purchasing person not assigned."
                            SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                CrLf & "  -> Purchasing person not assigned." & CrLf
                            AddSlacker("ADMINISTRATOR", SlackerPString, SlackerLongPString)
                        End If
                    Else
                        If String.IsNullOrEmpty(AProject(i).PurchasingFinish) Then
                            ' Purchasing lateness is measured against SampleDate, and the sample
                            ' checks below run only when this count is positive.
                            OverDueDays = NewNow.Date.Subtract(CDate(AProject(i).SampleDate)).Days
                            If OverDueDays > 0 Then
                                ' With no delivery date and no actual date, the sample is still
                                ' awaited: purchasing is charged, and IsSamples stops the
                                ' completion item below from repeating it.
                                If String.IsNullOrEmpty(AProject(i).SampleDelieveredDate) Then
                                    If String.IsNullOrEmpty(AProject(i).SampleActualDate) Then
                                        OverDueTasks &= "Samples: " & AProject(i).AssignedPurchasing & " / "
                                        SlackerPString = "Project " & AProject(i).Number & ":  Waiting for sample delivery; overdue by " & OverDueDays & " days."
                                        SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                            CrLf & "  -> Waiting for sample delivery; overdue by " & OverDueDays & " days." & CrLf

                                        AddSlacker(AProject(i).AssignedPurchasing, SlackerPString, SlackerLongPString)
                                        IsSamples = True
                                    Else
                                        ' A delivered sample with no actual date charges the
                                        ' engineer with approval, and IsSales holds back the
                                        ' engineering completion item.
                                        If String.IsNullOrEmpty(AProject(i).SampleActualDate) Then
                                            OverDueTasks &= "Samples: " & AProject(i).AssignedEngineer & " / "
                                            SlackerPString = "Project " & AProject(i).Number & ":  Waiting for sample approval; overdue by " & OverDueDays & " days."
                                            SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                                CrLf & "  -> Waiting for sample approval; overdue by " & OverDueDays & " days." & CrLf

                                            AddSlacker(AProject(i).AssignedEngineer, SlackerPString, SlackerLongPString)
                                            IsSales = True
                                        End If
                                    End If
                                End If
                                ' This runs when the sample is awaiting approval or already has an
                                ' actual date, so a sample waiting for approval yields both an
                                ' engineer item and a purchasing completion item.
                                If Not IsSamples Then
                                    OverDueTasks &= "Purch. Finish: " & AProject(i).AssignedPurchasing & " / "
                                    SlackerPString = "Project " & AProject(i).Number & ":  Purchasing completion overdue by " & OverDueDays & " days."
                                    SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                        CrLf & "  -> Purchasing completion overdue by " & OverDueDays & " days." & CrLf

                                    AddSlacker(AProject(i).AssignedPurchasing, SlackerPString, SlackerLongPString)
                                End If
                            End If
                        Else
                            TotalComplete += 1
                        End If
                    End If
                Else
                    If AProject(i).SampleNeeded Then
                        RTNs += 1
                        TotalComplete += 1
                    End If
                End If
                'Proto
                If AProject(i).PrototypeNeeded Then
                    RTNs += 1
                    If Not String.IsNullOrEmpty(AProject(i).PrototypeActualDate) Then TotalComplete += 1
                    If String.IsNullOrEmpty(AProject(i).ProductionStart) Then
                        If Not String.IsNullOrEmpty(AProject(i).AssignedProduction) Then
                            OverDueTasks &= "Prod. Start: " & AProject(i).AssignedProduction & " / "
                            SlackerPString = "Project " & AProject(i).Number & ":  Production work not started."
                            SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                CrLf & "  -> Production work not started." & CrLf
                            AddSlacker(AProject(i).AssignedProduction, SlackerPString, SlackerLongPString)
                        Else
                            OverDueTasks &= "Prod. Not Assigned  "
                            SlackerPString = "Project " & AProject(i).Number & ":  Production person not assigned."
                            SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                CrLf & "  -> Production person not assigned." & CrLf
                            AddSlacker("ADMINISTRATOR", SlackerPString, SlackerLongPString)
                        End If
                    Else
                        If String.IsNullOrEmpty(AProject(i).ProductionFinish) Then
                            ' Production lateness is measured against PrototypeDate.
                            OverDueDays = NewNow.Date.Subtract(CDate(AProject(i).PrototypeDate)).Days
                            If OverDueDays > 0 Then
                                Application.DoEvents()
                                ' A delivered prototype with no actual date waits for engineer
                                ' approval, while an undelivered one is charged to production.
                                ' Both cases set IsProto, so the production completion item
                                ' appears only when the prototype was delivered and already has an
                                ' actual date.
                                If Not String.IsNullOrEmpty(AProject(i).PrototypeDeliveredDate) Then
                                    If String.IsNullOrEmpty(AProject(i).PrototypeActualDate) Then
                                        OverDueTasks &= "Proto: " & AProject(i).AssignedEngineer & " / "
                                        SlackerPString = "Project " & AProject(i).Number & ":  Waiting for prototype approval; overdue by " & OverDueDays & " days."
                                        SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                            CrLf & "  -> Waiting for prototype approval; overdue by " & OverDueDays & " days." & CrLf

                                        AddSlacker(AProject(i).AssignedEngineer, SlackerPString, SlackerLongPString)
                                        IsSales = True
                                        IsProto = True
                                    End If
                                Else
                                    OverDueTasks &= "Proto.: " & AProject(i).AssignedProduction & " / "
                                    SlackerPString = "Project " & AProject(i).Number & ":  Waiting for prototype delivery; overdue by " & OverDueDays & " days."
                                    SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                        CrLf & "  -> Waiting for prototype delivery; overdue by " & OverDueDays & " days." & CrLf

                                    AddSlacker(AProject(i).AssignedProduction, SlackerPString, SlackerLongPString)
                                    IsProto = True
                                End If
                                If Not IsProto Then
                                    OverDueTasks &= "Prod. Finish: " & AProject(i).AssignedProduction & " / "
                                    SlackerPString = "Project " & AProject(i).Number & ":  Production completion overdue by " & OverDueDays & " days."
                                    SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                        CrLf & "  -> Production completion overdue by " & OverDueDays & " days." & CrLf

                                    AddSlacker(AProject(i).AssignedProduction, SlackerPString, SlackerLongPString)
                                End If
                            End If
                        Else
                            TotalComplete += 1
                        End If
                    End If
                Else
                    If AProject(i).PrototypeNeeded Then
                        RTNs += 1
                        TotalComplete += 1
                    End If
                End If
                'Sales
                If AProject(i).FeedbackNeeded Or AProject(i).Tier > 1 Then
                    If Not String.IsNullOrEmpty(AProject(i).FeedbackActualDate) Then TotalComplete += 1
                    If String.IsNullOrEmpty(AProject(i).SalesStart) Then
                        If Not String.IsNullOrEmpty(AProject(i).AssignedSales) Then
                            OverDueTasks &= "Sales Start: " & AProject(i).AssignedSales & " / "
                            SlackerPString = "Project " & AProject(i).Number & ":  Sales work not started."
                            SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                CrLf & "  -> Sales work not started." & CrLf
                            AddSlacker(AProject(i).AssignedSales, SlackerPString, SlackerLongPString)
                        Else
                            OverDueTasks &= "Sales Not Assigned  "
                            SlackerPString = "Project " & AProject(i).Number & ":  Sales person not assigned."
                            SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                CrLf & "  -> Sales person not assigned." & CrLf
                            AddSlacker("ADMINISTRATOR", SlackerPString, SlackerLongPString)
                        End If
                    Else
                        If String.IsNullOrEmpty(AProject(i).SalesFinish) Then
                            If AProject(i).FeedbackNeeded Then
                                ' When feedback is needed, lateness counts from FeedbackDate;
                                ' otherwise it counts from RequestedDate, the same date the
                                ' engineering check uses.
                                OverDueDays = NewNow.Date.Subtract(CDate(AProject(i).FeedbackDate)).Days
                            Else
                                OverDueDays = NewNow.Date.Subtract(CDate(AProject(i).RequestedDate)).Days
                            End If
                            If OverDueDays > 0 Then
                                If AProject(i).FeedbackNeeded Then
                                    OverDueTasks &= "Sales Finish: " & AProject(i).AssignedSales & " / "
                                    SlackerPString = "Project " & AProject(i).Number & ":  Sales feedback overdue by " & OverDueDays & " days."
                                    SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                        CrLf & "  -> Sales feedback overdue by " & OverDueDays & " days." & CrLf

                                Else
                                    OverDueTasks &= "Sales Finish: " & AProject(i).AssignedSales & " / "
                                    SlackerPString = "Project " & AProject(i).Number & ":  Sales/project completion overdue by " & OverDueDays & " days."
                                    SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                        CrLf & "  -> Sales/project completion overdue by " & OverDueDays & " days." & CrLf

                                End If

                                AddSlacker(AProject(i).AssignedSales, SlackerPString, SlackerLongPString)
                            End If
                            Application.DoEvents()
                            ' These feedback checks sit outside the OverDueDays > 0 test, so they
                            ' run whenever sales is started but unfinished. A delivered feedback
                            ' date with no actual date charges sales.
                            If Not String.IsNullOrEmpty(AProject(i).FeedbackDeliveredDate) Then
                                If String.IsNullOrEmpty(AProject(i).FeedbackActualDate) Then
                                    OverDueTasks &= "Feedback: " & AProject(i).AssignedSales & " / "
                                    SlackerPString = "Project " & AProject(i).Number & ":  Waiting for sales feedback to be delivered; overdue by " & OverDueDays & " days."
                                    SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                        CrLf & "  -> Waiting for sales feedback to be delivered; overdue by " & OverDueDays & " days." & CrLf

                                    AddSlacker(AProject(i).AssignedSales, SlackerPString, SlackerLongPString)
                                Else
                                    ' Feedback with an actual date but no approval is charged to
                                    ' the engineer, and IsSales then keeps the engineering
                                    ' completion item out.
                                    If String.IsNullOrEmpty(AProject(i).FeedbackApproval) Then
                                        OverDueTasks &= "Feedback: " & AProject(i).AssignedEngineer & " / "
                                        SlackerPString = "Project " & AProject(i).Number & ":  Waiting for sales feedback approval; overdue by " & OverDueDays & " days."
                                        SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                            CrLf & "  -> Waiting for sales feedback approval; overdue by " & OverDueDays & " days." & CrLf

                                        AddSlacker(AProject(i).AssignedEngineer, SlackerPString, SlackerLongPString)
                                        IsSales = True
                                    End If
                                End If
                            End If
                        Else
                            TotalComplete += 1
                        End If
                    End If
                    'Eng
                    RTNs = 1
                    If String.IsNullOrEmpty(AProject(i).EngineeringStart) Then
                        If Not String.IsNullOrEmpty(AProject(i).AssignedEngineer) Then
                            OverDueTasks &= "Eng. Start: " & AProject(i).AssignedEngineer & " / "
                            SlackerPString = "Project " & AProject(i).Number & ":  Engineering work not started."
                            SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                CrLf & "  -> Engineering work not started." & CrLf
                            AddSlacker(AProject(i).AssignedEngineer, SlackerPString, SlackerLongPString)
                        Else
                            OverDueTasks &= "Eng. Not Assigned  "
                            SlackerPString = "Project " & AProject(i).Number & ":  Engineer not assigned."
                            SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                CrLf & "  -> Engineer not assigned." & CrLf
                            AddSlacker("ADMINISTRATOR", SlackerPString, SlackerLongPString)
                        End If
                    Else
                        ' Engineering completion is charged only when no approval-waiting case
                        ' above has set IsSales, so an engineer already charged with an approval
                        ' is not charged again here. Lateness counts from RequestedDate.
                        If String.IsNullOrEmpty(AProject(i).EngineeringFinish) And Not IsSales Then
                            TotalComplete = 0
                            OverDueDays = NewNow.Date.Subtract(CDate(AProject(i).RequestedDate)).Days
                            If OverDueDays > 0 Then
                                OverDueTasks &= "Eng. Finish: " & AProject(i).AssignedEngineer & " / "
                                SlackerPString = "Project " & AProject(i).Number & ":  Engineering completion overdue by " & OverDueDays & " days."
                                SlackerLongPString = "Project " & AProject(i).Number & ":  " & AProject(i).Title & _
                                    CrLf & "  -> Engineering completion overdue by " & OverDueDays & " days." & CrLf

                                AddSlacker(AProject(i).AssignedEngineer, SlackerPString, SlackerLongPString)
                            End If
                        Else
                            TotalComplete = 1
                        End If
                    End If
                Else
                    If AProject(i).FeedbackNeeded Then
                        RTNs += 1
                        TotalComplete += 1
                    End If
                End If
                Dim OverdueSummary As String
                ' Dropping the last two characters trims the trailing separator: "Mktg. Not
                ' Assigned  " becomes "Mktg. Not Assigned", and a segment ending " / " loses its
                ' "/ ". An empty list shows "All OK".
                If OverDueTasks.Length > 2 Then
                    OverdueSummary = OverDueTasks.Substring(0, OverDueTasks.Length - 2)
                Else
                    OverdueSummary = "All OK"
                End If
                Application.DoEvents()
                Threading.Thread.Sleep(0)
                ListBox3.Items.Add(PString & OverdueSummary)
            End If

            Application.DoEvents()
        Next
        Dim SlackerList As ArrayList
        ListBox4.Items.Clear()
        If SlackerTotal > 0 Then
            Dim h As Int32 = 0
            ' h becomes the widest count in digits, and Z sums all counts, so Z equals the number
            ' of AddSlacker calls in this scan.
            For i = 1 To SlackerTotal
                Threading.Thread.Sleep(0)
                Application.DoEvents()
                If CStr(SlackerQty(i)).Length > h Then h = CStr(SlackerQty(i)).Length
                Z += SlackerQty(i)
            Next

            Dim Space As String
            For i = 1 To SlackerTotal
                Application.DoEvents()
                Threading.Thread.Sleep(0)
                ' Counts are left-padded to h characters so every row's count has the same width;
                ' with counts 3 and 12, h = 2 and the rows start " 3:  " and "12:  ".
                Space = Microsoft.VisualBasic.Space((h - CStr(SlackerQty(i)).Length))
                SlackerItem = Space & SlackerQty(i) & ":  " & Slackers(i)
                ListBox4.Items.Add(SlackerItem)
            Next
            SlackerList = New ArrayList()

            ' The rows are copied out, sorted as strings and reversed so the padded counts come
            ' out largest first, then written back to ListBox4. Rows with equal counts end up in
            ' reverse name order.
            SlackerList.AddRange(ListBox4.Items)
            Threading.Thread.Sleep(0)
            Application.DoEvents()
            SlackerList.Sort()
            Threading.Thread.Sleep(1)
            Application.DoEvents()
            SlackerList.Reverse()
            Threading.Thread.Sleep(1)
            Application.DoEvents()
            ListBox4.Items.Clear()
            For i = 0 To SlackerList.Count() - 1
                Application.DoEvents()
                ListBox4.Items.Add(SlackerList(i))
            Next

        End If

        ' Z stays 0 when nobody was charged in this scan.
        Label17.Text = "Total Overdue Items:  " & Z
        Update4 = True

    End Sub

    ''' <summary>
    ''' Adds one item to the person named Name, creating that person's entry when the name is new.
    ''' The lookup is a linear scan using the = comparison on names, so any difference in the name
    ''' text creates a separate entry.
    ''' </summary>
    Private Sub AddSlacker(ByVal Name As String, ByVal Item As String, ByVal LongItem As String)
        Dim i As Int32
        ' The first call of a scan uses ReDim without Preserve, which discards whatever the
        ' previous scan left in the arrays. Sizing to SlackerTotal gives indexes 0 and 1.
        If SlackerTotal = 0 Then
            SlackerTotal = 1
            ReDim Slackers(SlackerTotal), SlackerQty(SlackerTotal), SlackerItems(SlackerTotal), SlackerEmail(SlackerTotal)
            Slackers(1) = Name
            SlackerQty(1) = 1
            ' Using &= on the freshly allocated Nothing element yields just Item & CrLf. LongItem
            ' already ends in CrLf, so the extra CrLf here leaves a blank line between long
            ' entries.
            SlackerItems(1) &= Item & CrLf
            SlackerEmail(1) = LongItem & CrLf
        Else
            ' For an existing name, the count is bumped and the text appended, and the method
            ' returns before any array grows.
            For i = 1 To SlackerTotal
                If Slackers(i) = Name Then
                    SlackerQty(i) += 1
                    SlackerItems(i) &= Item & CrLf
                    SlackerEmail(i) &= LongItem & CrLf
                    Exit Sub
                End If
            Next
            SlackerTotal += 1
            ' Preserve keeps the existing entries while every array grows by one, which keeps the
            ' four arrays parallel.
            ReDim Preserve Slackers(SlackerTotal), SlackerQty(SlackerTotal), SlackerItems(SlackerTotal), SlackerEmail(SlackerTotal)
            Slackers(SlackerTotal) = Name
            SlackerQty(SlackerTotal) = 1
            SlackerItems(SlackerTotal) = Item & CrLf
            SlackerEmail(SlackerTotal) = LongItem & CrLf
        End If

    End Sub


    ''' <summary>
    ''' Left-pads the CCInt text of num with spaces to SPC characters so project numbers line up in
    ''' ListBox3; text already SPC characters or longer is returned unchanged. SPC must be set
    ''' first, as UpdateAllProjects does.
    ''' </summary>
    Private Function Spaces(ByVal num As String) As String
        On Error Resume Next
        num = CCInt(num).ToString
        Do While num.Length < SPC
            num = " " & num
        Loop
        Return num
    End Function

    ''' <summary>
    ''' Shows a row's full text as a tooltip when it is wider than the list box and clears the
    ''' tooltip otherwise; any exception is caught and ignored.
    ''' </summary>
    Private Sub ListBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox2.MouseMove, ListBox3.MouseMove, ListBox5.MouseMove, ListBox6.MouseMove, ListBox7.MouseMove
        Dim TheListBox As ListBox = CType(sender, ListBox)
        Dim TheMousePos As System.Drawing.Point = TheListBox.PointToClient(MousePosition)
        Try
            Dim TheItem As Integer = TheListBox.IndexFromPoint(TheMousePos)
            If TheItem > -1 Then
                Dim Temp As String
                ' ListBox7 holds MyListBoxItem objects, so their Message is used instead of
                ' ToString.
                If sender Is ListBox7 Then
                    Temp = CType(TheListBox.Items(TheItem), MyListBoxItem).Message
                Else
                    Temp = TheListBox.Items(TheItem).ToString
                End If
                Dim Temp2 As Graphics = TheListBox.CreateGraphics
                ' MeasureString with the box's own font gives the drawn width; for example, a row
                ' measuring 260 pixels in a 200-pixel-wide box gets a tooltip.
                If Temp2.MeasureString(Temp, TheListBox.Font).Width > TheListBox.ClientRectangle.Width Then
                    ' SetToolTip is called only when the text changes, because MouseMove fires on
                    ' every small movement.
                    If OldToolTip1 <> Temp Then
                        ToolTip1.SetToolTip(TheListBox, Temp)
                        OldToolTip1 = Temp
                    End If
                Else
                    ToolTip1.SetToolTip(TheListBox, "")
                    OldToolTip1 = ""
                End If
                Temp2.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies the same tooltip logic to the CheckedListBox controls, always using each item's
    ''' ToString.
    ''' </summary>
    Private Sub CheckedListBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckedListBox1.MouseMove, CheckedListBox2.MouseMove, CheckedListBox3.MouseMove, CheckedListBox5.MouseMove, CheckedListBox4.MouseMove
        Dim TheListBox As CheckedListBox = CType(sender, CheckedListBox)
        Dim TheMousePos As System.Drawing.Point = TheListBox.PointToClient(MousePosition)
        Try
            Dim TheItem As Integer = TheListBox.IndexFromPoint(TheMousePos)
            If TheItem > -1 Then
                Dim Temp As String = TheListBox.Items(TheItem).ToString
                Dim Temp2 As Graphics = TheListBox.CreateGraphics
                If Temp2.MeasureString(Temp, TheListBox.Font).Width > TheListBox.ClientRectangle.Width Then
                    If OldToolTip1 <> Temp Then
                        ToolTip1.SetToolTip(TheListBox, Temp)
                        OldToolTip1 = Temp
                    End If
                Else
                    ToolTip1.SetToolTip(TheListBox, "")
                    OldToolTip1 = ""
                End If
                Temp2.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Refuses to act while InMeeting or Editing is set. Otherwise it shows Form3, or sets
    ''' BumpEditForm when InEditForm is already set, then sets UpdateForm, GoToProject and
    ''' OutLocation.
    ''' </summary>
    Private Sub ListBox3_DoubleClick(sender As System.Object, e As System.EventArgs) Handles ListBox3.DoubleClick
        On Error Resume Next
        If InMeeting Or Editing Then
            MsgBox("Unable to go to project.  Please finish any meeting or editing before using this function.")
            Exit Sub
        End If
        InMyForm = False
        If Not InEditForm Then
            Form3.Show()
        Else
            BumpEditForm = True
        End If
        Application.DoEvents()
        UpdateForm = True
        ' The selected row text was built by UpdateAllProjects, so it begins with "P" followed by
        ' the padded project number.
        GoToProject = CCInt(FindNum(Stringize(ListBox3.SelectedItem), PTotal, 2).ToString)
        OutLocation = "1"
    End Sub

    ''' <summary>
    ''' Splits the selected row at its first colon to recover the person's name, then shows that
    ''' person's short items in TextBox5 and long text in TextBox6.
    ''' </summary>
    Private Sub ListBox4_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListBox4.SelectedIndexChanged
        TextBox5.Text = ""
        TextBox6.Text = ""
        Label19.Text = ""
        If ListBox4.SelectedIndex < 0 Then Label18.Text = "Detailed Report For:  "
        Dim SelectedName As String = Stringize(ListBox4.SelectedItem)
        ' For " 3:  Name", InStr gives the 1-based position 3, which as a zero-based start skips
        ' past the colon; Trim then removes the two spaces, leaving "Name". Splitting at the first
        ' colon keeps names that contain colons whole.
        Dim i As Int32 = InStr(SelectedName, ":")
        SelectedName = Trim(SelectedName.Substring(i, SelectedName.Length - i))
        Label18.Text = "Detailed Report For:  " & SelectedName
        ' The lookup relies on the arrays still holding the last scan; a name with no match leaves
        ' the text boxes and Label19 empty.
        For i = 1 To SlackerTotal
            If Slackers(i) = SelectedName Then
                TextBox5.Text = SlackerItems(i)
                TextBox6.Text = SlackerEmail(i)
                Label19.Text = SelectedName
                Exit Sub
            End If
        Next
    End Sub

End Class
