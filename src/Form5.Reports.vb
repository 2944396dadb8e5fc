' Drives the report and Gantt tabs of the form. It builds an affected-parts text report from the
' active project array, which the user can save, email or print, and a finish-date-change table in
' DataGridView4 that can be exported. It also opens read-only project details from DataGridView2
' and assembles Gantt chart bars. The Gantt methods share form-level state (lst, FromD, EndD,
' IndexVal and the D, DL, C and CL slots) and must run in order: SetUpGanttChart resets that
' state, AddItemToGanttChart is called once per project to buffer bars and widen the date range,
' and FinalizeGanttChart sets the chart range and pushes every buffered bar to GanttChart1.
Partial Public Class Form5
    Inherits System.Windows.Forms.Form

    Private Sub TabControl2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl2.SelectedIndexChanged

        ' Turning the scroll bars off, letting pending messages run, then turning them back on
        ' makes DataGridView3 recompute its scroll bars after the tab switch.
        DataGridView3.ScrollBars = ScrollBars.None
        Application.DoEvents()

        'bring the scrollbars back
        DataGridView3.ScrollBars = ScrollBars.Both
    End Sub

    Private Sub Button20_Click(sender As System.Object, e As System.EventArgs) Handles Button20.Click
        ' This uses the default Form9 instance and does not block, so repeated clicks reuse that
        ' same instance.
        Form9.Show()
    End Sub

    Private Sub RichTextBox2_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles RichTextBox2.KeyPress

    End Sub

    ''' <summary>
    ''' Builds the affected-parts list by splitting each active project's AffectedParts text into
    ''' lines and writing each trimmed line as one output line; C counts the lines written for the
    ''' closing message.
    ''' </summary>
    Private Sub Button21_Click(sender As System.Object, e As System.EventArgs) Handles Button21.Click
        Dim i As Integer
        Dim S As String
        Dim R As String
        Dim C As Integer
        RichTextBox4.Text = ""

        C = 0

        ' The lockout is checked after the output box is cleared, so a blocked click still leaves
        ' the report empty.
        If GlobalLockout Then
            MsgBox("Project Tracker lockout is in effect.")
            Exit Sub
        End If

        For i = 0 To AProject.Length - 1
            ' The suffix is computed once per project, so all lines of that project share it. For
            ' example, part "ABC" from project 42 becomes "ABC -- from Project 42" when CheckBox28
            ' is checked, and just "ABC" otherwise.
            If CheckBox28.Checked Then R = " -- from Project " & AProject(i).Number & CrLf Else R = CrLf
            If Not String.IsNullOrEmpty(AProject(i).AffectedParts) Then
                ' Removing CR before splitting on LF handles both CRLF and LF endings, and
                ' RemoveEmptyEntries drops blank lines, so "A" CRLF CRLF "B" yields two entries. A
                ' line of only spaces is kept and comes out empty after Trim, but it is still
                ' counted.
                For Each S In AProject(i).AffectedParts.Replace(vbCr, "").Split(New String() {vbLf}, StringSplitOptions.RemoveEmptyEntries)
                    RichTextBox4.Text = RichTextBox4.Text & Trim(S) & R
                    C = C + 1
                Next
            End If
        Next

        MsgBox(C & " Results found.")

    End Sub

    Private Sub Button22_Click(sender As System.Object, e As System.EventArgs) Handles Button22.Click
        ' An empty output box is taken to mean no report has been run; the email and print buttons
        ' use the same guard.
        If String.IsNullOrEmpty(RichTextBox4.Text) Then
            MsgBox("Please run a report before continuing.")
            Exit Sub
        End If

        SaveFileDialog1.FileName = "Affected Parts List.RTF"
        SaveFileDialog1.Filter = "Rich Text Files (*.RTF)|*.RTF|All files|*.*"
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' SaveFile with only a path writes rich text format, matching the default .RTF name
            ' and filter.
            RichTextBox4.SaveFile(SaveFileDialog1.FileName)
            MsgBox("Successfully saved file:" & CrLf & SaveFileDialog1.FileName)
        End If
    End Sub

    Private Sub Button23_Click(sender As System.Object, e As System.EventArgs) Handles Button23.Click
        If String.IsNullOrEmpty(RichTextBox4.Text) Then
            MsgBox("Please run a report before continuing.")
            Exit Sub
        End If

        ' EmailRecipientSubject and SelectedEmailRecipientList are shared with Dialog5. The list
        ' is cleared before the modal dialog opens, so an empty value afterwards means no
        ' recipients were chosen, and nothing is sent.
        EmailRecipientSubject = "Recipients for Affected Parts List"

        SelectedEmailRecipientList = ""
        Dialog5.ShowDialog()
        Dim ReportRecipients = SelectedEmailRecipientList
        If Not String.IsNullOrEmpty(ReportRecipients) Then
            ' The report text is sent as the message body to the recipient list, and the third
            ' argument is the confirmation text.
            SendEmail("List of Affect Parts from Active Project Tracker Projects", RichTextBox4.Text, "Affected Parts List successfully emailed.", ReportRecipients, "TEXT", False)
        Else
            MsgBox("Email canceled.")
            Exit Sub
        End If
    End Sub

    Private Sub Button24_Click(sender As System.Object, e As System.EventArgs) Handles Button24.Click
        If String.IsNullOrEmpty(RichTextBox4.Text) Then
            MsgBox("Please run a report before continuing.")
            Exit Sub
        End If

        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' STR receives the report text, and the printer chosen in the dialog is copied onto
            ' PrintDocument1 before Print starts.
            STR = RichTextBox4.Text
            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub DataGridView2_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        ' RowIndex is -1 for the header row, so only data rows look up a project and open Form2
        ' read-only.
        If e.RowIndex > -1 Then
            ' Column 0 must hold a numeric project number. The match is a string comparison
            ' between K.ToString() and each project's Number.
            Dim K As Integer = DataGridView2.Rows(e.RowIndex).Cells(0).Value
            Dim i As Integer
            ' If no Number matches, PCurrent keeps its earlier value, and that project is the one
            ' checked and shown below.
            For i = 0 To PTotal - 1
                If AProject(i).Number = K.ToString() Then
                    PCurrent = i
                    Exit For
                End If
            Next
            ' Restricted holds backslash-delimited family names, and wrapping the family in
            ' backslashes matches whole entries only. For example, "AB" is found in "\AB\CD\" but
            ' not in "\ABC\". The IsNullOrEmpty test stops an empty family from being looked up.
            If Not String.IsNullOrEmpty(AProject(PCurrent).ProductFamily) And InStr(Restricted, "\" & AProject(PCurrent).ProductFamily & "\") > 0 Then
                MsgBox("Unable to display project details.  Please contact an administrator for assistance.")
            Else
                Using P As New Form2
                    ' TProject and the UpdateForm and ViewOnlyForm flags are set before the modal
                    ' dialog opens; the Using block disposes Form2 once it closes.
                    TProject = AProject(PCurrent)
                    UpdateForm = True
                    ViewOnlyForm = True
                    P.TextBox16.Text = AProject(PCurrent).Number

                    P.ShowDialog()
                End Using
            End If
        End If

        ' The single-click handler runs with the same arguments on every double-click, including
        ' header double-clicks where RowIndex is -1.
        DataGridView2_CellClick(sender, e)
    End Sub

    Private Sub Button25_Click(sender As System.Object, e As System.EventArgs) Handles Button25.Click
        ' Checks every item in CLB13; Button26 below unchecks every item the same way.
        If CLB13.Items.Count > 0 Then
            Dim i As Integer
            For i = 0 To CLB13.Items.Count - 1
                CLB13.SetItemChecked(i, True)
            Next
        End If
    End Sub

    Private Sub Button26_Click(sender As System.Object, e As System.EventArgs) Handles Button26.Click
        If CLB13.Items.Count > 0 Then
            Dim i As Integer
            For i = 0 To CLB13.Items.Count - 1
                CLB13.SetItemChecked(i, False)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Does the same lookup as the double-click handler but uses the grid's current cell, and it
    ''' returns early when the project's family is restricted.
    ''' </summary>
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        If Not DataGridView2.CurrentCell Is Nothing Then
            Dim K As Integer = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(0).Value
            Dim i As Integer
            For i = 0 To PTotal - 1
                If AProject(i).Number = K.ToString() Then
                    PCurrent = i
                    Exit For
                End If
            Next
            If Not String.IsNullOrEmpty(AProject(PCurrent).ProductFamily) And InStr(Restricted, "\" & AProject(PCurrent).ProductFamily & "\") > 0 Then
                MsgBox("Unable to display project details.  Please contact an administrator for assistance.")
                Exit Sub
            End If

            Using P As New Form2
                TProject = AProject(PCurrent)
                UpdateForm = True
                ViewOnlyForm = True
                P.TextBox16.Text = AProject(PCurrent).Number

                P.ShowDialog()
            End Using
        End If
    End Sub

    Private Sub Button28_Click(sender As System.Object, e As System.EventArgs) Handles Button28.Click
        'Save results to Excel
        Dim ReportDone As Boolean = True
        Try
            ' An empty grid makes Rows(0) throw, which is caught and treated as no report, and a
            ' blank first cell also counts as no report.
            If String.IsNullOrWhiteSpace(DataGridView4.Rows(0).Cells(0).Value) Then ReportDone = False
        Catch ex As Exception
            ReportDone = False
        End Try

        If Not ReportDone Then
            MsgBox("You must run a report before saving to Excel")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        Try

            Dim ReportComplete As Boolean = False


            ' The cast relies on Button27 having bound a DataTable to DataGridView4. Any exception
            ' from the export is shown in a message box, and the cursor is restored afterwards.
            Dim dtFrom As DataTable = DataGridView4.DataSource
            Dim newpath As String = ""
            sqltabletocsvorxls(dtFrom, newpath, "", True)

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button27_Click(sender As System.Object, e As System.EventArgs) Handles Button27.Click
        Dim CategoryList As String
        Dim TierList As String
        Dim ErrList As String
        Dim TCount As Integer
        Dim TotalProjectCount As Integer = 0
        Dim NoChangeCount As Integer = 0
        Dim ChangeCount As Integer = 0
        Dim MaxChangeCount As Integer = 0
        Dim AddWasOK As Boolean
        Dim C As Integer
        Dim R As Integer
        Dim d As Integer

        ' Any non-empty IsOutside value blocks the report.
        If Not String.IsNullOrEmpty(IsOutside) Then
            MsgBox("Insufficient permissions.")
            Exit Sub
        End If

        ' Columns 0 to 7 are fixed. Further "Prior Date n" and "Reason n" pairs are appended while
        ' rows are filled, so later rows can have more columns than earlier ones.
        Using TempT As New DataTable
        TempT.Columns.Add("Project #", GetType(Integer))
        TempT.Columns.Add("Tier", GetType(Integer))
        TempT.Columns.Add("Status", GetType(String))
        TempT.Columns.Add("Description", GetType(String))

        TempT.Columns.Add("Initial Request", GetType(DateTime))
        TempT.Columns.Add("Current Request", GetType(DateTime))
        TempT.Columns.Add("# Changes", GetType(Integer))

        TempT.Columns.Add("Reason 1", GetType(String))

        CategoryList = ""
        ' CategoryList is a slash-terminated list, for example "ACTIVE/HOLD/", that is split on
        ' "/" below.
        If CheckBox29.Checked Then CategoryList = CategoryList & "ACTIVE/"
        If CheckBox30.Checked Then CategoryList = CategoryList & "PENDING/"
        If CheckBox31.Checked Then CategoryList = CategoryList & "REJECTED/"
        If CheckBox32.Checked Then CategoryList = CategoryList & "COMPLETED/"
        If CheckBox33.Checked Then CategoryList = CategoryList & "HOLD/"
        TierList = ""
        ' Each tier checkbox covers two tier numbers, n and n+3, which are folded together further
        ' down. Checking the first two boxes gives "/1/4//2/5/".
        If CheckBox34.Checked Then TierList = TierList & "/1/4/"
        If CheckBox35.Checked Then TierList = TierList & "/2/5/"
        If CheckBox36.Checked Then TierList = TierList & "/3/6/"
        ErrList = ""
        If String.IsNullOrEmpty(CategoryList) Then ErrList = ErrList & "No categories (Active, Pending, etc.) of projects are selected." & CrLf
        If String.IsNullOrEmpty(TierList) Then ErrList = ErrList & "No Tiers of projects are selected." & CrLf
        If Not String.IsNullOrEmpty(ErrList) Then
            MsgBox("Unable to run report.  Please correct the following errors and try again:" & CrLf & CrLf & ErrList)
            Exit Sub
        End If

        TotalProjectCount = 0
        NoChangeCount = 0
        ChangeCount = 0
        MaxChangeCount = 0

        ' Inputs are disabled for the run and re-enabled after the Try block, so a caught error
        ' still restores them.
        Button27.Enabled = False
        Button28.Enabled = False
        CheckBox29.Enabled = False
        CheckBox30.Enabled = False
        CheckBox31.Enabled = False
        CheckBox32.Enabled = False
        CheckBox33.Enabled = False
        CheckBox34.Enabled = False
        CheckBox35.Enabled = False
        CheckBox36.Enabled = False
        RadioButton4.Enabled = False
        RadioButton5.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        Try
            ' Each category name selects one of the global project arrays; any other name leaves
            ' tproj as Nothing, and that category is skipped.
            For Each L As String In CategoryList.Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim tproj() As ProjectType = Nothing
                Try
                    Select Case L.ToUpper()
                        Case "ACTIVE" : tproj = AProject
                        Case "PENDING" : tproj = PProject
                        Case "COMPLETED" : tproj = FProject
                        Case "REJECTED" : tproj = RProject
                        Case "HOLD" : tproj = HProject
                    End Select
                Catch ex As Exception
                    MsgBox("Error -12900:  Unable to obtain project data." & CrLf & ex.Message)
                End Try
                If tproj IsNot Nothing AndAlso tproj.Length > 0 Then
                    For K As Integer = 0 To tproj.Length - 1
                        ' Tier matching is a substring test on TierList, so tier 4 matches
                        ' "/1/4/". Projects with an empty Number are skipped.
                        If Not String.IsNullOrEmpty(tproj(K).Number) AndAlso TierList.Contains(tproj(K).Tier.ToString()) Then
                            Dim tTier As Integer = tproj(K).Tier
                            ' Folds tiers 4 to 6 onto 1 to 3, so tier 5 is reported as 2.
                            If tTier > 3 Then tTier = tTier - 3
                            AddWasOK = True
                            ' Every project that passes the tier filter is counted in
                            ' TotalProjectCount, even when RadioButton4 later excludes it from the
                            ' table.
                            TotalProjectCount = TotalProjectCount + 1

                            If String.IsNullOrEmpty(tproj(K).FinishDateChange) Then
                                'Skip if user wants date changes only
                                If RadioButton4.Checked Then AddWasOK = False
                            Else
                                ' NoChangeCount is incremented only for projects that do have
                                ' FinishDateChange entries, and the summary reports it as
                                ' "Projects with changed dates".
                                NoChangeCount = NoChangeCount + 1
                            End If
                            If AddWasOK Then
                                ' TCount starts at zero and grows only when a row is added, so
                                ' Rows(TCount) is always the row just created.
                                TempT.Rows.Add()
                                TempT.Rows(TCount).Item(0) = tproj(K).Number
                                TempT.Rows(TCount).Item(1) = tTier
                                TempT.Rows(TCount).Item(2) = L
                                TempT.Rows(TCount).Item(3) = tproj(K).Title

                                ' With no date changes, both the initial and current request
                                ' columns hold RequestedDate and the change count is 0.
                                If String.IsNullOrEmpty(tproj(K).FinishDateChange) Then
                                    TempT.Rows(TCount).Item(4) = tproj(K).RequestedDate
                                    TempT.Rows(TCount).Item(5) = tproj(K).RequestedDate
                                    TempT.Rows(TCount).Item(6) = "0"
                                Else
                                    'This project has a finish date change
                                    R = 0
                                    C = 0
                                    ' Change records are separated by Chr(3) and their fields by
                                    ' Chr(2). Field 0 fills Initial Request on the first record,
                                    ' field 1 becomes a prior date on later records, and field 4
                                    ' is always the reason.
                                    For Each DC As String In tproj(K).FinishDateChange.Split(New Char() {Chr(3)}, StringSplitOptions.RemoveEmptyEntries)
                                        Dim A() As String = DC.Split(Chr(2))
                                        ChangeCount = ChangeCount + 1
                                        C = C + 1
                                        If C > MaxChangeCount Then MaxChangeCount = C
                                        ' R tracks the next free column offset, and d counts the
                                        ' column pairs added, across all projects. For example, on
                                        ' a project's second change R is 3, and 7+3=10 exceeds the
                                        ' original 8 columns, so columns 8 and 9 are added and
                                        ' receive A(1) and A(4). Columns are added only when a row
                                        ' needs more than any earlier row did.
                                        If (7 + R) > TempT.Columns.Count Then
                                            'Need to create new columns
                                            d = d + 1
                                            TempT.Columns.Add("Prior Date " & 1 + d, GetType(DateTime))
                                            TempT.Columns.Add("Reason " & 1 + d, GetType(String))
                                        End If
                                        ' On the first record, Current Request is set to Finish
                                        ' when present and to RequestedDate otherwise, and R jumps
                                        ' by 3 so later pairs start at column 8.
                                        If R = 0 Then
                                            If Not String.IsNullOrEmpty(tproj(K).Finish) Then
                                                TempT.Rows(TCount).Item(5) = tproj(K).Finish
                                            Else
                                                TempT.Rows(TCount).Item(5) = tproj(K).RequestedDate
                                            End If
                                            TempT.Rows(TCount).Item(4 + R) = A(0)
                                            TempT.Rows(TCount).Item(7 + R) = A(4)
                                            R = R + 3
                                        Else
                                            TempT.Rows(TCount).Item(5 + R) = A(1)
                                            TempT.Rows(TCount).Item(6 + R) = A(4)
                                            R = R + 2
                                        End If
                                    Next
                                    ' Stores this project's number of change records;
                                    ' MaxChangeCount above tracks the largest value across all
                                    ' projects.
                                    TempT.Rows(TCount).Item(6) = C
                                End If

                                TCount = TCount + 1
                            End If
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            MsgBox("Error -12901:  Unable to process project data." & CrLf & ex.Message)
        End Try

            ' The table is bound even after a caught error, so partial results are shown. Because
            ' column 0 is typed Integer, the sort is numeric.
            DataGridView4.DataSource = TempT

            For i As Integer = 0 To DataGridView4.ColumnCount - 1
                DataGridView4.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next
            DataGridView4.Sort(DataGridView4.Columns(0), System.ComponentModel.ListSortDirection.Ascending)

            Button27.Enabled = True
            Button28.Enabled = True
            CheckBox29.Enabled = True
            CheckBox30.Enabled = True
            CheckBox31.Enabled = True
            CheckBox32.Enabled = True
            CheckBox33.Enabled = True
            CheckBox34.Enabled = True
            CheckBox35.Enabled = True
            CheckBox36.Enabled = True
            RadioButton4.Enabled = True
            RadioButton5.Enabled = True
            Me.Cursor = Nothing

            Dim m As String = "Report Completed:" & CrLf & CrLf
            ' The percentage is rounded by CInt. For example, 3 of 8 gives 37.5, which becomes 38,
            ' and a zero total shows 0% instead of dividing by zero.
            m = m & "Projects with changed dates:  " & NoChangeCount & " out of " & TotalProjectCount & " (" & CInt(If(TotalProjectCount > 0, (NoChangeCount / TotalProjectCount) * 100, 0)) & "%)" & CrLf
            m = m & "Total changes for all Projects:  " & ChangeCount & CrLf
            m = m & "Largest number of changes for any Project:  " & MaxChangeCount
            MsgBox(m)

        End Using

    End Sub

    Private Sub Button29_Click(sender As System.Object, e As System.EventArgs) Handles Button29.Click
        LoadProjects()
        UpdateTasks()
    End Sub

    Friend Sub SetUpGanttChart()
        Randomize()

        GanttChart1.RemoveBars()

        GanttChart1.Left = 10

        GanttChart1.Width = TabControl2.Width - 20

        HScrollBar1.Minimum = 0
        ' The horizontal scroll bar gets a fixed 0 to 100 range, independent of the dates.
        HScrollBar1.Maximum = 100

        ' FromD and EndD both start at NewNow and only ever widen, so the final chart range always
        ' includes NewNow.
        lst = New System.Collections.Generic.List(Of GanttChart.BarInformation)
        FromD = NewNow
        EndD = NewNow
        IndexVal = 0
    End Sub

    ''' <summary>
    ''' Buffers one project's bars into lst on row IndexVal and widens FromD and EndD to cover its
    ''' entered and requested dates. Projects with an empty Number add nothing and do not use up a
    ''' row.
    ''' </summary>
    Friend Sub AddItemToGanttChart(ByVal Prj As ProjectType)
        With GanttChart1
            If Not String.IsNullOrEmpty(Prj.Number) Then

                Dim Barcolor As Color

                Dim PrjTitle As String = Prj.Title.Replace(vbCr, "").Replace(vbLf, "")
                ' Line breaks are removed and the title is cut to its first 61 characters for the
                ' row label.
                If PrjTitle.Length > 61 Then PrjTitle = PrjTitle.Substring(0, 61)

                ' With no timeline, two bars share the row. The first runs from entry to approval,
                ' with up to three markers taken from the sample, prototype and feedback dates,
                ' and the second runs from approval to the requested date.
                If Prj.Timeline Is Nothing OrElse Prj.Timeline.Length < 1 OrElse String.IsNullOrEmpty(Prj.Timeline(0)) Then
                    If CCDate(Prj.EnteredDate).Subtract(FromD).TotalDays < 0 Then FromD = CCDate(Prj.EnteredDate)
                    If CCDate(Prj.RequestedDate).Subtract(EndD).TotalDays > 0 Then EndD = CCDate(Prj.RequestedDate)
                    If String.IsNullOrEmpty(Prj.SampleDate) Then D1 = Nothing Else D1 = CCDate(Prj.SampleDate)
                    If String.IsNullOrEmpty(Prj.PrototypeDate) Then D2 = Nothing Else D2 = CCDate(Prj.PrototypeDate)
                    If String.IsNullOrEmpty(Prj.FeedbackDate) Then D3 = Nothing Else D3 = CCDate(Prj.FeedbackDate)
                    D4 = Nothing
                    D5 = Nothing
                    lst.Add(New GanttChart.BarInformation("P" & Prj.Number & ":  " & PrjTitle, CCDate(Prj.EnteredDate), CCDate(Prj.ApprovedToProceedDate), System.Drawing.Color.Aqua, System.Drawing.Color.Khaki, IndexVal, "", D1, D2, D3, D4, D5, Nothing, Nothing, Nothing, Nothing, Nothing))

                    ' The second bar is LawnGreen while the requested date is still after NewNow
                    ' and Orange once it has passed.
                    If NewNow.Subtract(CCDate(Prj.RequestedDate)).TotalDays < 0 Then Barcolor = Color.LawnGreen Else BarColor = Color.Orange
                    lst.Add(New GanttChart.BarInformation("P" & Prj.Number, CCDate(Prj.ApprovedToProceedDate), CCDate(Prj.RequestedDate), BarColor, System.Drawing.Color.Khaki, IndexVal, "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))

                    IndexVal += 1
                Else
                    ' In the timeline path, milestones fill five slots (D1 to D5 with colors C1 to
                    ' C5). Each PHASE record copies the filled slots into DL and CL, emits a bar
                    ' and then clears DL and CL. The D slots are never cleared, so each phase bar
                    ' carries every milestone recorded before it.
                    If CCDate(Prj.EnteredDate).Subtract(FromD).TotalDays < 0 Then FromD = CCDate(Prj.EnteredDate)
                    If CCDate(Prj.RequestedDate).Subtract(EndD).TotalDays > 0 Then EndD = CCDate(Prj.RequestedDate)
                    D1 = Nothing
                    D2 = Nothing
                    D3 = Nothing
                    D4 = Nothing
                    D5 = Nothing
                    DL1 = Nothing
                    DL2 = Nothing
                    DL3 = Nothing
                    DL4 = Nothing
                    DL5 = Nothing
                    C1 = Nothing
                    C2 = Nothing
                    C3 = Nothing
                    C4 = Nothing
                    C5 = Nothing
                    CL1 = Nothing
                    CL2 = Nothing
                    CL3 = Nothing
                    CL4 = Nothing
                    CL5 = Nothing
                    For I As Integer = 0 To Prj.Timeline.Length - 1
                        ' Entries without a Chr(2) separator are ignored. A PHASE entry needs at
                        ' least five fields, because J(4) is read as its end date.
                        If Not String.IsNullOrEmpty(Prj.Timeline(I)) AndAlso Prj.Timeline(I).Contains(Chr(2)) Then
                            Dim J() As String = Prj.Timeline(I).Split(Chr(2))
                            'record looks like color or name of milestone or phase with Chr(2) separator and fields - RescindDate, NewETADate
                            'Item(2) = Milestone? or Phase
                            'Item(3) = Date of ETA
                            'Item(4) = Resolved Date, if present

                            Select Case J(2).ToUpper()
                                Case "PHASE"
                                    ' A DateTime compared with Nothing is compared with
                                    ' DateTime.MinValue, which marks an empty slot here.
                                    If DateTime.Compare(D1, Nothing) <> 0 Then
                                        DL1 = D1
                                        CL1 = C1
                                    End If
                                    If DateTime.Compare(D2, Nothing) <> 0 Then
                                        DL2 = D2
                                        CL2 = C2
                                    End If
                                    If DateTime.Compare(D3, Nothing) <> 0 Then
                                        DL3 = D3
                                        CL3 = C3
                                    End If
                                    If DateTime.Compare(D4, Nothing) <> 0 Then
                                        DL4 = D4
                                        CL4 = C4
                                    End If
                                    If DateTime.Compare(D5, Nothing) <> 0 Then
                                        DL5 = D5
                                        CL5 = C5
                                    End If
                                    lst.Add(New GanttChart.BarInformation("P" & Prj.Number & ":  " & PrjTitle, CCDate(J(3)), CCDate(J(4)), GetColorByName(J(0)), System.Drawing.Color.Khaki, IndexVal, "", DL1, DL2, DL3, DL4, DL5, CL1, CL2, CL3, CL4, CL5))
                                    'set up new phase with ending milestone
                                    DL1 = Nothing
                                    DL2 = Nothing
                                    DL3 = Nothing
                                    DL4 = Nothing
                                    DL5 = Nothing
                                    CL1 = Nothing
                                    CL2 = Nothing
                                    CL3 = Nothing
                                    CL4 = Nothing
                                    CL5 = Nothing
                                Case "MILESTONE"
                                    ' Each milestone goes into the first empty slot; once all five
                                    ' are filled, further milestones are dropped.
                                    If DateTime.Compare(D1, Nothing) = 0 Then
                                        D1 = CCDate(J(3))
                                        C1 = GetColorByName(J(0))
                                    ElseIf DateTime.Compare(D2, Nothing) = 0 Then
                                        D2 = CCDate(J(3))
                                        C2 = GetColorByName(J(0))
                                    ElseIf DateTime.Compare(D3, Nothing) = 0 Then
                                        D3 = CCDate(J(3))
                                        C3 = GetColorByName(J(0))
                                    ElseIf DateTime.Compare(D4, Nothing) = 0 Then
                                        D4 = CCDate(J(3))
                                        C4 = GetColorByName(J(0))
                                    ElseIf DateTime.Compare(D5, Nothing) = 0 Then
                                        D5 = CCDate(J(3))
                                        C5 = GetColorByName(J(0))
                                    End If
                            End Select
                        End If
                    Next
                    'Add final phase
                    If DateTime.Compare(D1, Nothing) <> 0 Then
                        ' Adds a zero-length bar at D1 that carries all stored milestones, so
                        ' milestones recorded after the last phase still appear.
                        lst.Add(New GanttChart.BarInformation("P" & Prj.Number & ":  " & PrjTitle, D1, D1, C1, System.Drawing.Color.Khaki, IndexVal, "", D1, D2, D3, D4, D5, C1, C2, C3, C4, C5))
                    End If
                    ' Each project with a Number takes exactly one chart row, whichever path it
                    ' took.
                    IndexVal += 1
                End If
            End If
        End With
    End Sub

    Friend Sub FinalizeGanttChart()
        With GanttChart1
            Dim FirstDate As Date = FromD
            ' FromDate is the first day of FromD's month. ToDate starts one year later and grows
            ' by whole years until it is on or after EndD. For example, with EndD 20 months after
            ' FromD, ToDate ends up two years after FromDate.
            FirstDate = New Date(FirstDate.Year, FirstDate.Month, 1)
            Dim LastDate As Date = New Date(FirstDate.Year + 1, FirstDate.Month, 1)
            Do While EndD.Subtract(LastDate).TotalDays > 0
                LastDate = LastDate.AddYears(1)
            Loop
            .FromDate = New Date(FirstDate.Year, FirstDate.Month, 1)
            .ToDate = New Date(LastDate.Year, LastDate.Month, 1)

            StartFromDate = FromD
            CurrentFromDate = FromD
            StartToDate = EndD
            CurrentToDate = EndD

            ' T becomes a negative TimeSpan of one twentieth of the full range; a range of 200
            ' days gives minus 10 days.
            T = StartToDate.Subtract(StartToDate.AddDays(StartToDate.Subtract(StartFromDate).TotalDays / 20))


            ' Bars reach the chart in the order they were buffered, each with its five marker
            ' times and colors.
            For Each Bar As GanttChart.BarInformation In lst
                .AddChartBar(Bar.RowText, Bar, Bar.FromTime, Bar.ToTime, Bar.Color, Bar.HoverColor, Bar.Index, Bar.Dependency, Bar.Star1Time, Bar.Star2Time, Bar.Star3Time, Bar.Star4Time, Bar.Star5Time, Bar.Star1Color, Bar.Star2Color, Bar.Star3Color, Bar.Star4Color, Bar.Star5Color)
            Next

        End With

    End Sub

    Private Sub listBox7_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles ListBox7.DrawItem
        If e.Index < 0 Then Return

        ' Items that are not MyListBoxItem get only their background drawn, with no text.
        Dim itm = TryCast(ListBox7.Items(e.Index), MyListBoxItem)
        ' Draw the background of the ListBox control for each item. 
        e.DrawBackground()
        ' Selected items are filled light green over the default background, and the text is drawn
        ' in the item's own color.
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            e.Graphics.FillRectangle(Brushes.LightGreen, e.Bounds)
        End If

        If itm IsNot Nothing Then
            If Not e.Index < 0 Then
                Using Textbrush As New SolidBrush(itm.ItemColor)
                    e.Graphics.DrawString(itm.Message, e.Font, Textbrush, e.Bounds)
                End Using
            End If
        End If

    End Sub

    Private Sub TextBox15_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox15.KeyPress
        ' Setting Handled to True suppresses the key, so TrapKey decides which characters reach
        ' TextBox15.
        e.Handled = TrapKey(Asc(e.KeyChar), DirectCast(sender, System.Windows.Forms.TextBox).Text)
    End Sub
    Private Function TrapKey(ByVal KCode As Integer, ByVal OldText As String) As Boolean
        ' Allows character codes for the digits 0 to 9, backspace, and a period only when the
        ' current text has none. With "1.5" in the box, InStr returns 2, so a second period is
        ' blocked.
        If (KCode >= 48 And KCode <= 57) Or KCode = 8 Or (KCode = 46 And InStr(OldText, ".") < 1) Then
            TrapKey = False
        Else
            TrapKey = True
        End If
    End Function
End Class
