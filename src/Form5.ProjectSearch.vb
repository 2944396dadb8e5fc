' Runs a filtered project search and shows the matches in DataGridView3. It first refuses to start
' unless every filter group has at least one selection. It then copies each checked status list
' (AProject, PProject, RProject, FProject, HProject) into the shared PReport array in turn and
' tests every project against tier, text, location, product, program, initiative, due-date,
' date-range, milestone, task and journal filters. Each survivor becomes a row in a DataTable,
' which is bound to the grid at the end. When CheckBox40 is checked, matches are also sent to a
' Gantt chart through SetUpGanttChart, AddItemToGanttChart and FinalizeGanttChart, in that order.
Imports GanttChart
Partial Public Class Form5

    ''' <summary>
    ''' Every validation failure exits before the cursor and TabControl2 are changed, so nothing
    ''' needs restoring on those paths. Once past validation, the restore steps at the end must stay
    ''' reachable.
    ''' </summary>
    Private Sub Button18_Click(sender As System.Object, e As System.EventArgs) Handles Button18.Click

        ' NNTier is not a tier: it receives the signed day count between a project's requested
        ' date and its reference date, and fills column 6. ExValue holds the per-project sum
        ' written to column 36.
        Dim ExValue As Double, m As Integer, ss As String, NNTier As Integer
        Dim TDate As TimeSpan, dtMatchString As String, dtMatchFound As Boolean
        Dim InRange As Boolean, ProjectStatus As Date, GotAny As Boolean
        ' Captured before CleanInput rewrites TextBox13, so the journal search at the CLB13 loop
        ' compares against this trimmed, upper-cased text, not the cleaned box text.
        Dim SearchString As String = TextBox13.Text.Trim.ToUpper
        Dim InMatchList As Boolean
        Dim useGantt As Boolean = CheckBox40.Checked
        Dim MaxNumberLength As Integer

        ' TotalRuns counts checked status types and BadRuns counts checked types whose list could
        ' not be loaded. Only when the two are equal does the final message report a connection
        ' error.
        Dim BadRuns As Integer = 0
        Dim TotalRuns As Integer = 0

        If CheckBox3.Checked = False And CheckBox4.Checked = False And CheckBox5.Checked = False And CheckBox6.Checked = False And CheckBox7.Checked = False Then
            MsgBox("At least one project type must be selected, or no search results will be found.")
            Exit Sub
        End If

        If CheckBox8.Checked = False And CheckBox9.Checked = False And CheckBox10.Checked = False Then
            MsgBox("At least one project tier must be selected, or no search results will be found.")
            Exit Sub
        End If

        If CheckBox11.Checked = False And CheckBox12.Checked = False Then    'search parameters
            MsgBox("At least one of ontime or overdue projects must be selected, or no search results will be found.")    'error message
            Exit Sub
        End If    'end search parameters

        ' An empty checked list here would reject every project, because GotAny could never become
        ' True in the matching loop below.
        If CLB1.CheckedItems.Count = 0 Then
            MsgBox("At least one development location must be seleced, or no search results will be found.")
            Exit Sub
        End If

        If CLB12.CheckedItems.Count = 0 Then
            MsgBox("At least one product type must be selected, or no search results will be found.")
            Exit Sub
        End If

        If CLB14.CheckedItems.Count = 0 Then
            MsgBox("At least one program type must be selected, or no search results will be found.")
            Exit Sub
        End If

        If CLB15.CheckedItems.Count = 0 Then
            MsgBox("At least one initiative must be selected, or no search results will be found.")
            Exit Sub
        End If

        ' String.Contains with an empty term is true for any non-empty journal, so a blank term
        ' with areas selected would match almost everything; the search is refused instead.
        If CLB13.CheckedItems.Count > 0 And String.IsNullOrWhiteSpace(SearchString) Then
            MsgBox("You have selected additional search areas, but have not specified a search term.  Please specify a search term before continuing.")
            TextBox13.Focus()
            Exit Sub
        End If

        If CheckBox37.Checked = True Then
            ' DateTimePicker11 is the window start and DateTimePicker10 the end, as the CheckBox37
            ' filter uses them. A start later than the end gives a positive day count and is
            ' rejected. For example, a start of March 10 and an end of March 5 gives 5. Equal
            ' dates pass.
            If DateTimePicker11.Value.Subtract(DateTimePicker10.Value).TotalDays > 0 Then
                MsgBox("Invalid entry for active project date range.")
                DateTimePicker11.Focus()
                Exit Sub
            End If
        End If

        ' The title, description, name and search boxes are rewritten in place, and the filters
        ' below read the box text after this step.
        TextBox9.Text = CleanInput(TextBox9.Text)
        TextBox10.Text = CleanInput(TextBox10.Text)
        TextBox11.Text = CleanInput(TextBox11.Text)
        TextBox13.Text = CleanInput(TextBox13.Text)

        ' Application.DoEvents runs inside the loop, so user input is still processed during the
        ' search. Disabling TabControl2 keeps its controls from being used until the results are
        ' bound.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        TabControl2.Enabled = False

        ' From here on, a statement that raises an error is skipped and execution moves to the
        ' next one. A failed assignment leaves its target variable holding its earlier value, and
        ' a missing source list skips the ReDim and copy.
        On Error Resume Next

        ' Must run before any AddItemToGanttChart call in the loop and before FinalizeGanttChart
        ' after it.
        If useGantt Then SetUpGanttChart()

        ' Rows are filled by position, r(0) to r(40), so each field lands in whichever grid column
        ' sits at that index. Reordering DataGridView3's columns changes what each cell shows.
        Dim dt As New DataTable

        Dim i As Integer

        ' Column types follow grid position. Column 0 (number), 2 (tier), 6 (day count), 37 and 38
        ' (task counts) are Int32. The listed date columns are DateTime and 36 is Double, so the
        ' grid sorts them by value rather than as text. Every other column, including the four
        ' need/required flags, is String.
        For i = 0 To DataGridView3.Columns.Count - 1
            Select Case i
                Case 0, 2, 6, 37, 38
                    dt.Columns.Add(New DataColumn(DataGridView3.Columns(i).DataPropertyName, GetType(System.Int32)))
                Case 7, 8, 21, 22, 23, 25, 26, 27, 29, 30, 32, 33, 34
                    dt.Columns.Add(New DataColumn(DataGridView3.Columns(i).DataPropertyName, GetType(System.DateTime)))
                Case 36
                    dt.Columns.Add(New DataColumn(DataGridView3.Columns(i).DataPropertyName, GetType(System.Double)))
                Case Else
                    dt.Columns.Add(New DataColumn(DataGridView3.Columns(i).DataPropertyName, GetType(System.String)))
            End Select


        Next


        ' Status label written into column 3 of every row from the current type.
        Dim tx As String = ""
        ' m counts rows added across all five types and feeds the final message.
        m = 0

        ' Pass 0 to 4 is Active, Pending, Rejected, Completed and Hold. The pass number also
        ' selects, below, which date serves as the reference for the overdue check.
        For [type] = 0 To 4
            ReportProjectType = ""
            PReport = Nothing
            Select Case [type]
                Case 0
                    If CheckBox3.Checked = True Then
                        ReportProjectType = "ACTIVE"
                        TotalRuns += 1
                        tx = "Active"
                        ' PReport is a new array filled from the source, so the source array's
                        ' slots are untouched. An empty source gives ReDim PReport(-1), an empty
                        ' array rather than Nothing, so the loop runs zero times and no bad run is
                        ' counted.
                        ReDim PReport(AProject.Length - 1)
                        Array.Copy(AProject, PReport, AProject.Length)
                    End If
                Case 1
                    If CheckBox4.Checked = True Then
                        ReportProjectType = "PENDING"
                        TotalRuns += 1
                        tx = "Pending"
                        ReDim PReport(PProject.Length - 1)
                        Array.Copy(PProject, PReport, PProject.Length)
                    End If
                Case 2
                    If CheckBox5.Checked = True Then
                        ReportProjectType = "REJECTED"
                        TotalRuns += 1
                        tx = "Cancelled/Rejected"
                        ReDim PReport(RProject.Length - 1)
                        Array.Copy(RProject, PReport, RProject.Length)
                    End If
                Case 3
                    If CheckBox6.Checked = True Then
                        ReportProjectType = "COMPLETED"
                        TotalRuns += 1
                        tx = "Completed"
                        ReDim PReport(FProject.Length - 1)
                        Array.Copy(FProject, PReport, FProject.Length)
                    End If
                Case 4
                    If CheckBox7.Checked = True Then
                        ReportProjectType = "HOLD"
                        TotalRuns += 1
                        tx = "Hold"
                        ReDim PReport(HProject.Length - 1)
                        Array.Copy(HProject, PReport, HProject.Length)
                    End If
                Case Else
                    ReportProjectType = ""
                    tx = ""
            End Select

            ' ExValue changes only inside the CheckBox39 block, so with that box unchecked column
            ' 36 is 0 for every row.
            ExValue = 0
            ' PReport stays Nothing when this type's box is unchecked. It also stays Nothing when
            ' the source list is Nothing, because the ReDim then fails and is skipped. Both cases
            ' leave the list skipped, but only a checked type adds to BadRuns and TotalRuns.
            If PReport Is Nothing Then
                If ReportProjectType <> "" Then BadRuns += 1
            Else

                ' Each project starts as a match. Every filter below can only clear InMatchList
                ' and none sets it back, so the filters combine as a logical AND.
                For ln = 0 To PReport.Length - 1
                    InMatchList = True
                    Application.DoEvents()

                    ' Tiers pair up: 1 and 4 belong to CheckBox8, 2 and 5 to CheckBox9, 3 and 6 to
                    ' CheckBox10. A tier outside 1 to 6 passes all three checks.
                    If (PReport(ln).Tier = 1 Or PReport(ln).Tier = 4) And CheckBox8.Checked = False Then
                        InMatchList = False
                    End If

                    If (PReport(ln).Tier = 2 Or PReport(ln).Tier = 5) And CheckBox9.Checked = False Then
                        InMatchList = False
                    End If

                    If (PReport(ln).Tier = 3 Or PReport(ln).Tier = 6) And CheckBox10.Checked = False Then
                        InMatchList = False
                    End If

                    ' Case-insensitive substring test; InStr returns 0 when the trimmed filter is
                    ' absent, so any result below 1 rejects. An empty box skips the filter.
                    If String.IsNullOrWhiteSpace(TextBox9.Text) = False And InStr(String.Concat(" ", UCase(PReport(ln).Title)), Trim(UCase(TextBox9.Text))) < 1 Then
                        InMatchList = False
                    End If

                    If String.IsNullOrWhiteSpace(TextBox10.Text) = False And InStr(String.Concat(" ", UCase(PReport(ln).Description)), Trim(UCase(TextBox10.Text))) < 1 Then
                        InMatchList = False
                    End If

                    ' Bars separate the assignee fields, so the name filter can match any one of
                    ' the nine assignees. Text from two neighbouring names can only join into a
                    ' match if the term itself contains a bar.
                    Dim CombineName As String = String.Concat("|", PReport(ln).AssignedEngineer, "|", PReport(ln).AssignedMarketing, "|",
                                                                    PReport(ln).AssignedOther, "|",
                                                                    PReport(ln).AssignedOther2, "|",
                                                                    PReport(ln).AssignedOther3, "|",
                                                                    PReport(ln).AssignedOther4, "|",
                                                                    PReport(ln).AssignedProduction, "|",
                                                                    PReport(ln).AssignedPurchasing, "|",
                                                                    PReport(ln).AssignedSales, "|")

                    If String.IsNullOrWhiteSpace(TextBox11.Text) = False And InStr(UCase(CombineName), Trim(UCase(TextBox11.Text))) < 1 Then
                        InMatchList = False
                    End If

                    If InMatchList = True Then
                        ' When every item is checked, the filter is skipped, so projects with
                        ' blank or unlisted locations still pass. Otherwise a project passes if
                        ' any checked item appears as a substring of its upper-cased location.
                        ' Both sides are upper-cased, so the binary compare acts
                        ' case-insensitively.
                        If CLB1.CheckedItems.Count <> CLB1.Items.Count Then
                            GotAny = False
                            For Each item As String In CLB1.CheckedItems
                                If InStr(String.Concat(" ", UCase(PReport(ln).DevLocation)), UCase(item), CompareMethod.Binary) > 0 Then GotAny = True
                            Next item
                            If GotAny = False Then
                                InMatchList = False
                            End If
                        End If
                    End If

                    If InMatchList = True Then
                        ' Same rule as the location filter, applied to ProductFamily against
                        ' CLB12.
                        If CLB12.CheckedItems.Count <> CLB12.Items.Count Then
                            GotAny = False
                            For Each item As String In CLB12.CheckedItems
                                If InStr(String.Concat(" ", UCase(PReport(ln).ProductFamily)), UCase(item), CompareMethod.Binary) > 0 Then GotAny = True
                            Next item
                            If GotAny = False Then
                                InMatchList = False
                            End If
                        End If
                    End If

                    If InMatchList = True Then
                        ' Same rule, applied to ProgramType against CLB14.
                        If CLB14.CheckedItems.Count <> CLB14.Items.Count Then
                            GotAny = False
                            For Each item As String In CLB14.CheckedItems
                                If InStr(String.Concat(" ", UCase(StringSafe(PReport(ln).ProgramType))), UCase(item), CompareMethod.Binary) > 0 Then GotAny = True
                            Next item
                            If GotAny = False Then
                                InMatchList = False
                            End If
                        End If
                    End If

                    If InMatchList = True Then
                        ' Same rule, applied to Initiative against CLB15.
                        If CLB15.CheckedItems.Count <> CLB15.Items.Count Then
                            GotAny = False
                            For Each item As String In CLB15.CheckedItems
                                If InStr(String.Concat(" ", UCase(StringSafe(PReport(ln).Initiative))), UCase(item), CompareMethod.Binary) > 0 Then GotAny = True
                            Next item
                            If GotAny = False Then
                                InMatchList = False
                            End If
                        End If
                    End If

                    ' TDate is the requested date minus a reference date. The reference is NewNow
                    ' for active, pending and hold projects, the rejection date for rejected ones,
                    ' and the finish date for completed ones. ProjectStatus keeps that reference
                    ' for the milestone checks; for the NewNow cases it is built from only the
                    ' month, day and year.
                    Select Case [type]
                        Case 0
                            TDate = CCDate(PReport(ln).RequestedDate).Subtract(NewNow)
                            ProjectStatus = CCDate(NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year)
                        Case 1
                            TDate = CCDate(PReport(ln).RequestedDate).Subtract(NewNow)
                            ProjectStatus = CCDate(NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year)
                        Case 2
                            TDate = CCDate(PReport(ln).RequestedDate).Subtract(CCDate(PReport(ln).RejectedDate))
                            ProjectStatus = CCDate(PReport(ln).RejectedDate)
                        Case 3
                            TDate = CCDate(PReport(ln).RequestedDate).Subtract(CCDate(PReport(ln).Finish))
                            ProjectStatus = CCDate(PReport(ln).Finish)
                        Case 4
                            TDate = CCDate(PReport(ln).RequestedDate).Subtract(NewNow)
                            ProjectStatus = CCDate(NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year)
                    End Select

                    ' A negative day count means the requested date falls before the reference, so
                    ' the project is late. For example, requested January 10 against January 12
                    ' gives -2. TimeSpan.Days truncates toward zero, so a gap of six hours gives 0
                    ' and counts on the non-negative side.
                    If CheckBox11.Checked = False And TDate.Days < 0 Then
                        InMatchList = False
                    End If

                    If CheckBox12.Checked = False And TDate.Days >= 0 Then
                        InMatchList = False
                    End If
                    ' Saved now, because TDate is reused by the date-range filters below.
                    NNTier = TDate.Days

                    ' A project is in range when DateTimePicker4 (start) is on or before the
                    ' entered date and DateTimePicker5 (end) is on or after it. Example: start
                    ' March 1, end March 31, entered March 15 gives -14, which is ≤ 0, then 16,
                    ' which is ≥ 0, so it is in range.
                    If CheckBox13.Checked = True And InMatchList = True Then
                        InRange = False
                        TDate = DateTimePicker4.Value.Subtract(CCDate(PReport(ln).EnteredDate))
                        If TDate.Days <= 0 Then
                            TDate = DateTimePicker5.Value.Subtract(CCDate(PReport(ln).EnteredDate))
                            If TDate.Days >= 0 Then
                                InRange = True
                            End If
                        End If


                        If InRange = False Then
                            InMatchList = False
                        End If
                    End If

                    ' Same window test on the finish date, using DateTimePicker6 as start and
                    ' DateTimePicker7 as end.
                    If CheckBox14.Checked = True And InMatchList = True Then
                        InRange = False
                        TDate = DateTimePicker6.Value.Subtract(CCDate(PReport(ln).Finish))
                        If TDate.Days <= 0 Then
                            TDate = DateTimePicker7.Value.Subtract(CCDate(PReport(ln).Finish))
                            If TDate.Days >= 0 Then
                                InRange = True
                            End If
                        End If

                        If InRange = False Then
                            InMatchList = False
                        End If
                    End If

                    ' Same window test on the approval date, using DateTimePicker8 as start and
                    ' DateTimePicker9 as end.
                    If CheckBox15.Checked = True And InMatchList = True Then
                        InRange = False
                        TDate = DateTimePicker8.Value.Subtract(CCDate(PReport(ln).ApprovedToProceedDate))
                        If TDate.Days <= 0 Then
                            TDate = DateTimePicker9.Value.Subtract(CCDate(PReport(ln).ApprovedToProceedDate))
                            If TDate.Days >= 0 Then
                                InRange = True
                            End If
                        End If

                        If InRange = False Then
                            InMatchList = False
                        End If
                    End If

                    If InMatchList = True Then
                        ' A project is active in the window if it was approved on or before the
                        ' end (DateTimePicker10) and at least one of these holds: it was approved
                        ' on or after the start, it is still open, or it finished or was rejected
                        ' after the start. Projects without an approval date are dropped. Example:
                        ' window March 1 to 31, approved February 1, finished March 10, so it is
                        ' kept.
                        If CheckBox37.Checked = True Then
                            InRange = False
                            If String.IsNullOrEmpty(PReport(ln).ApprovedToProceedDate) = False Then
                                If DateTimePicker10.Value >= CCDate(PReport(ln).ApprovedToProceedDate) Then
                                    If DateTimePicker11.Value <= CCDate(PReport(ln).ApprovedToProceedDate) Then InRange = True
                                    If String.IsNullOrEmpty(PReport(ln).Finish) And String.IsNullOrEmpty(PReport(ln).RejectedDate) Then InRange = True
                                    If String.IsNullOrEmpty(PReport(ln).Finish) = False Then
                                        If CCDate(PReport(ln).Finish) > DateTimePicker11.Value Then InRange = True
                                    End If
                                    If String.IsNullOrEmpty(PReport(ln).RejectedDate) = False Then
                                        If CCDate(PReport(ln).RejectedDate) > DateTimePicker11.Value Then InRange = True
                                    End If
                                End If
                            End If


                            If InRange = False Then InMatchList = False
                        End If
                    End If

                    ' CheckBox16 keeps only projects needing a prototype, and CheckBox24 also
                    ' drops those with an actual date. CheckBox17 keeps only prototypes due on or
                    ' before the reference date. Example: due April 5 against April 3 gives 2
                    ' days, so the project is dropped. The sample, feedback and marketing blocks
                    ' below follow the same pattern.
                    If CheckBox16.Checked = True Then
                        If PReport(ln).PrototypeNeeded = False Then InMatchList = False
                        If String.IsNullOrEmpty(PReport(ln).PrototypeActualDate) = False And CheckBox24.Checked = True Then InMatchList = False

                        If CheckBox17.Checked = True And InMatchList = True Then
                            TDate = CCDate(PReport(ln).PrototypeDate).Subtract(ProjectStatus)
                            If TDate.Days > 0 Then InMatchList = False
                        End If
                    End If

                    If CheckBox18.Checked = True Then
                        If PReport(ln).SampleNeeded = False Then InMatchList = False
                        If String.IsNullOrEmpty(PReport(ln).SampleActualDate) = False And CheckBox25.Checked = True Then InMatchList = False

                        If CheckBox19.Checked = True And InMatchList = True Then
                            TDate = CCDate(PReport(ln).SampleDate).Subtract(ProjectStatus)
                            If TDate.Days > 0 Then InMatchList = False
                        End If
                    End If

                    If CheckBox20.Checked = True Then
                        If PReport(ln).FeedbackNeeded = False Then InMatchList = False
                        If String.IsNullOrEmpty(PReport(ln).FeedbackActualDate) = False And CheckBox26.Checked = True Then InMatchList = False

                        If CheckBox21.Checked = True And InMatchList = True Then
                            TDate = CCDate(PReport(ln).FeedbackDate).Subtract(ProjectStatus)
                            If TDate.Days > 0 Then InMatchList = False
                        End If
                    End If

                    If CheckBox22.Checked = True Then
                        If CCBool(PReport(ln).MarketingRequired) = False Then InMatchList = False
                        If String.IsNullOrEmpty(PReport(ln).MarketingActualDate) = False And CheckBox27.Checked = True Then InMatchList = False

                        If CheckBox23.Checked = True And InMatchList = True Then
                            TDate = CCDate(PReport(ln).MarketingDate).Subtract(ProjectStatus)
                            If TDate.Days > 0 Then InMatchList = False
                        End If
                    End If

                    ' Keeps only projects whose TaskTotal is zero or less.
                    If CheckBox38.Checked = True Then
                        If PReport(ln).TaskTotal > 0 Then InMatchList = False
                    End If

                    If CheckBox39.Checked = True Then
                        ' Runs one GetDataGeneral call per project that reaches this point,
                        ' matched or not. The reply is split into records on ChrW(3) and into
                        ' fields on ChrW(2), and field 16 of each record is summed through CCDbl.
                        ' A record with fewer than 17 fields raises an error, which is skipped, so
                        ' that record adds nothing.
                        Dim PrototypeRequest As String = GetDataGeneral(String.Concat("REQUEST_PROTO_PR ", PReport(ln).Number), 30)
                        ExValue = 0.0
                        Dim PrototypeRequestList() As String = PrototypeRequest.Split({ChrW(3)}, StringSplitOptions.RemoveEmptyEntries)
                        For Each prototype In PrototypeRequestList
                            ExValue += CCDbl(prototype.Split(ChrW(2))(16))
                        Next prototype
                    End If


                    ' Each checked CLB13 area is chosen by its first three letters. A hit appends
                    ' the item wrapped in slashes, so areas A and B both matching give "/A//B/".
                    ' The areas are ORed: one hit is enough.
                    dtMatchString = ""
                    dtMatchFound = False
                    For Each itm As String In CLB13.CheckedItems
                        dtMatchFound = True
                        Select Case itm.Substring(0, 3).ToUpper
                            Case "ENG"
                                If String.IsNullOrEmpty(PReport(ln).EngineeringJournal) = False Then
                                    If PReport(ln).EngineeringJournal.Trim.ToUpper.Contains(SearchString) Then dtMatchString = String.Concat(dtMatchString, "/", itm, "/")
                                End If
                            Case "PUR"
                                If String.IsNullOrEmpty(PReport(ln).PurchasingJournal) = False Then
                                    If PReport(ln).PurchasingJournal.Trim.ToUpper.Contains(SearchString) Then dtMatchString = String.Concat(dtMatchString, "/", itm, "/")
                                End If
                            Case "PRO"
                                If String.IsNullOrEmpty(PReport(ln).ProductionJournal) = False Then
                                    If PReport(ln).ProductionJournal.Trim.ToUpper.Contains(SearchString) Then dtMatchString = String.Concat(dtMatchString, "/", itm, "/")
                                End If
                            Case "MAR"
                                If String.IsNullOrEmpty(PReport(ln).MarketingJournal) = False Then
                                    If PReport(ln).MarketingJournal.Trim.ToUpper.Contains(SearchString) Then dtMatchString = String.Concat(dtMatchString, "/", itm, "/")
                                End If
                            Case "QUA"
                                If String.IsNullOrEmpty(PReport(ln).QualityJournal) = False Then
                                    If PReport(ln).QualityJournal.Trim.ToUpper.Contains(SearchString) Then dtMatchString = String.Concat(dtMatchString, "/", itm, "/")
                                End If
                            Case "SAL"
                                If String.IsNullOrEmpty(PReport(ln).SalesJournal) = False Then
                                    If PReport(ln).SalesJournal.Trim.ToUpper.Contains(SearchString) Then dtMatchString = String.Concat(dtMatchString, "/", itm, "/")
                                End If
                            Case "EVE"
                                If String.IsNullOrEmpty(PReport(ln).Log) = False Then
                                    If PReport(ln).Log.ToUpper.Trim.Contains(SearchString) Then dtMatchString = String.Concat(dtMatchString, "/", itm, "/")
                                End If

                            Case "PAR"
                                If String.IsNullOrEmpty(PReport(ln).AffectedParts) = False Then
                                    If PReport(ln).AffectedParts.Trim.ToUpper.Contains(SearchString) Then dtMatchString = String.Concat(dtMatchString, "/", itm, "/")
                                End If
                            Case "ADM"
                                If String.IsNullOrEmpty(PReport(ln).AdministrativeJournal) = False Then
                                    If PReport(ln).AdministrativeJournal.Trim.ToUpper.Contains(SearchString) Then dtMatchString = String.Concat(dtMatchString, "/", itm, "/")
                                End If

                        End Select

                    Next
                    ' dtMatchFound is True whenever any area is checked, so a project with no hit
                    ' in any checked area is dropped. With no areas checked, this filter does
                    ' nothing.
                    If dtMatchFound = True And String.IsNullOrEmpty(dtMatchString) = True Then InMatchList = False

                    Application.DoEvents()

                    ' Also requires the project Number to convert through CCInt to a value above
                    ' zero.
                    If InMatchList = True And CCInt(PReport(ln).Number) > 0 Then
                        If useGantt Then AddItemToGanttChart(PReport(ln))
                        Dim r As DataRow = dt.NewRow

                        i = PReport(ln).Number.Length

                        If i > MaxNumberLength Then
                            MaxNumberLength = i
                        End If

                        ' i is reused here, after holding the number length. Tiers 4 to 6 fold to
                        ' 1 to 3 for display, so tier 5 shows as 2, matching the tier grouping
                        ' used by the filters.
                        i = PReport(ln).Tier

                        If i > 3 Then
                            i -= 3
                        End If

                        ss = PReport(ln).Description
                        ' A description over 256 characters is cut to 253 plus "...", giving
                        ' exactly 256. For example, 300 characters become 256. One of exactly 256
                        ' is kept whole.
                        If ss.Length > 256 Then
                            ss = ss.Substring(0, 253) & "..."
                        End If

                        ' String values go into typed columns, and the DataTable converts them to
                        ' each column's type. A value that fails to convert raises an error, which
                        ' is skipped, leaving that cell as DBNull.
                        r(0) = PReport(ln).Number
                        r(1) = PReport(ln).Title
                        r(2) = i
                        r(3) = tx
                        r(4) = PReport(ln).ProductFamily
                        r(5) = PReport(ln).DevLocation
                        r(6) = NNTier
                        r(7) = PReport(ln).EnteredDate
                        r(8) = PReport(ln).RequestedDate
                        r(9) = PReport(ln).EnteredBy
                        r(10) = ss
                        r(11) = PReport(ln).AssignedEngineer
                        r(12) = PReport(ln).AssignedSales
                        r(13) = PReport(ln).AssignedPurchasing
                        r(14) = PReport(ln).AssignedProduction
                        r(15) = PReport(ln).AssignedMarketing
                        r(16) = PReport(ln).AssignedOther
                        r(17) = PReport(ln).AssignedOther2
                        r(18) = PReport(ln).AssignedOther3
                        r(19) = PReport(ln).AssignedOther4
                        r(20) = PReport(ln).PrototypeNeeded
                        ' Optional dates are assigned only when present, so an empty value stays
                        ' DBNull instead of attempting a DateTime conversion.
                        If String.IsNullOrEmpty(PReport(ln).PrototypeDate) = False Then
                            r(21) = PReport(ln).PrototypeDate
                        End If
                        If String.IsNullOrEmpty(PReport(ln).PrototypeDeliveredDate) = False Then
                            r(22) = PReport(ln).PrototypeDeliveredDate
                        End If
                        If String.IsNullOrEmpty(PReport(ln).PrototypeActualDate) = False Then
                            r(23) = PReport(ln).PrototypeActualDate
                        End If
                        r(24) = PReport(ln).SampleNeeded
                        If String.IsNullOrEmpty(PReport(ln).SampleDate) = False Then
                            r(25) = PReport(ln).SampleDate
                        End If
                        If String.IsNullOrEmpty(PReport(ln).SampleDelieveredDate) = False Then
                            r(26) = PReport(ln).SampleDelieveredDate
                        End If
                        If String.IsNullOrEmpty(PReport(ln).SampleActualDate) = False Then
                            r(27) = PReport(ln).SampleActualDate
                        End If
                        r(28) = CCBool(PReport(ln).MarketingRequired)
                        If String.IsNullOrEmpty(PReport(ln).MarketingDate) = False Then
                            r(29) = PReport(ln).MarketingDate
                        End If
                        If String.IsNullOrEmpty(PReport(ln).MarketingActualDate) = False Then
                            r(30) = PReport(ln).MarketingActualDate
                        End If
                        r(31) = PReport(ln).FeedbackNeeded
                        If String.IsNullOrEmpty(PReport(ln).FeedbackDate) = False Then
                            r(32) = PReport(ln).FeedbackDate
                        End If
                        If String.IsNullOrEmpty(PReport(ln).FeedbackDeliveredDate) = False Then
                            r(33) = PReport(ln).FeedbackDeliveredDate
                        End If
                        If String.IsNullOrEmpty(PReport(ln).FeedbackActualDate) = False Then
                            r(34) = PReport(ln).FeedbackActualDate
                        End If
                        If String.IsNullOrEmpty(dtMatchString) = False Then
                            ' Strips the outer slashes and turns each inner "//" into a comma, so
                            ' "/A//B/" becomes "A, B".
                            r(35) = dtMatchString.Substring(1, dtMatchString.Length - 2).Replace("//", ", ")
                        End If

                        r(36) = ExValue
                        r(37) = PReport(ln).TaskTotal
                        ' Starts from TaskTotal and subtracts one for each recorded actual finish
                        ' among the slots up to the second-to-last. Example: TaskTotal 4 with two
                        ' recorded finishes gives 2.
                        Dim NonCompleteTasks As Integer = PReport(ln).TaskTotal
                        If PReport(ln).TaskTotal = 0 Then
                            r(38) = 0
                        Else
                            For x As Integer = 0 To PReport(ln).TaskActualFinish.Length - 2
                                If String.IsNullOrEmpty(PReport(ln).TaskActualFinish(x)) = False Then
                                    NonCompleteTasks -= 1
                                End If
                            Next
                            r(38) = NonCompleteTasks
                        End If
                        r(39) = PReport(ln).ProgramType
                        r(40) = PReport(ln).Initiative

                        dt.Rows.Add(r)

                        m += 1
                    End If

                    Application.DoEvents()
                Next
            End If

            Application.DoEvents()

        Next [type]

        ' Binding replaces any earlier results in one step. The formats are set after binding
        ' because the grid's columns must exist first.
        DataGridView3.DataSource = dt
        DataGridView3.Columns(7).DefaultCellStyle.Format = "d"
        DataGridView3.Columns(8).DefaultCellStyle.Format = "d"

        ' Runs once, after every matching project has been added to the chart.
        If useGantt Then FinalizeGanttChart()

        TabControl2.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default

        ' The error text appears only when every checked type failed to load. With Active and Hold
        ' checked and only Hold missing, BadRuns is 1 and TotalRuns is 2, so the normal count
        ' message is shown.
        If BadRuns > 0 And BadRuns = TotalRuns Then
            MsgBox("Errors were encountered running the report.  Please ensure you are connected to a working Project Tracker server before running this report." & CrLf & CrLf & CStr(m) & " Results found.")
        Else
            Dim Ends As String = ""
            ' Plural suffix for every count except one: 0 gives "0 results" and 1 gives "1
            ' result".
            If m <> 1 Then
                Ends = "s"
            End If
            MsgBox("Report completed with " & m & " result" & Ends & " found.")
        End If


    End Sub


End Class
