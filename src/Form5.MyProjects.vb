' Rebuilds a grid listing every project in AProject (indices 0 to PTotal - 1) where UserName holds
' a role or is one of the Other assignees. For each project it works out a role label, phase,
' outstanding actions, task counts, next step and a requested date. It pads project numbers so
' they sort by length and restores the column sort the user last chose. PTotal and AProject must
' be filled before UpdateTable runs. It leaves the row count in PrjTot and the count of rows
' needing the user's action in PRNA, and sets Update1 to True.
Option Explicit On

Partial Public Class Form5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Number of AProject entries UpdateTable scans; below 1 it shows the empty view instead of the
    ''' grid.
    ''' </summary>
    Private PTotal As Integer
    ''' <summary>
    ''' Number of rows added to the grid by the last rebuild, or 0 when there are no projects.
    ''' </summary>
    Private PrjTot As Integer
    ''' <summary>
    ''' Count of required-role rows whose next step is "Accept/Start Work" or "Complete My Work". It
    ''' is zeroed only once UpdateTable gets past the empty-project check.
    ''' </summary>
    Private PRNA As Integer
    Friend WithEvents Label1 As Label

    Private Sub UpdateTable()
        Dim RowNum As Integer
        Dim I As Integer
        Dim FTot() As Integer

        ' With no projects the grid is cleared and hidden, the label is shown, PrjTot is zeroed,
        ' Update1 is set and the method returns.
        If PTotal < 1 Then
            DataGridView1.Rows.Clear()
            DataGridView1.Visible = False
            Label1.Visible = True
            PrjTot = 0
            Update1 = True
            Exit Sub
        End If

        ' From here on any runtime error skips to the next statement, so a failing cell write or
        ' conversion leaves that value unset instead of aborting the rebuild.
        On Error Resume Next

        Dim RTot As Integer
        Dim ToDo As String
        Dim Phase As String
        Dim Actions As String
        Dim NextStep As String
        Dim OTot As Integer
        Dim Open1 As Integer = 0
        Dim RqDt As String
        Dim ETot As Integer
        Dim Temp As String

        ReDim Preserve FTot(1)
        FTot(1) = 0
        ' ColNum = -1 with an empty ColOrd means no user sort was found, which selects the default
        ' date sort at the end.
        Dim ColNum As Integer = -1
        Dim ColOrd As String = ""
        PRNA = 0
        Dim Xtra As Integer

        ' Xtra becomes the length of the longest project number shown, used later to left-pad
        ' numbers.
        Xtra = 0
        ' The current sort column is read from the header glyphs before the rows are cleared; the
        ' first of columns 0–8 with a glyph wins.
        For IX As Integer = 0 To 8
            Application.DoEvents()
            Threading.Thread.Sleep(0)
            If DataGridView1.Columns(IX).HeaderCell.SortGlyphDirection <> SortOrder.None Then
                ColNum = IX
                If DataGridView1.Columns(IX).HeaderCell.SortGlyphDirection = SortOrder.Ascending Then
                    ColOrd = "A"
                Else
                    ColOrd = "D"
                End If
                Exit For
            End If
        Next
        DataGridView1.Rows.Clear()
        For I = 0 To PTotal - 1
            ToDo = ""
            Phase = ""
            Actions = ""
            NextStep = ""
            RqDt = ""

            Application.DoEvents()
            Threading.Thread.Sleep(0)

            If AProject(I).AssignedEngineer = UserName Then
                ToDo = "Eng - Required"
                RqDt = AProject(I).RequestedDate
                If String.IsNullOrEmpty(AProject(I).EngineeringStart) Then
                    Phase = "Not Started"
                Else
                    If String.IsNullOrEmpty(AProject(I).EngineeringFinish) Then
                        Phase = "In Progress"
                        If AProject(I).SampleNeeded And String.IsNullOrEmpty(AProject(I).SampleActualDate) Then
                            Actions = Actions & "Samples "
                        End If
                        If AProject(I).PrototypeNeeded And String.IsNullOrEmpty(AProject(I).PrototypeActualDate) Then
                            Actions = Actions & "Proto "
                        End If
                    Else
                        Phase = "Completed"
                        ' A finished phase has no pending date, so the requested date is cleared.
                        RqDt = ""
                    End If
                End If
            End If
            If AProject(I).AssignedMarketing = UserName Then
                ToDo = "Mktg"
                RqDt = AProject(I).MarketingDate
                If CCBool(AProject(I).MarketingRequired) Then
                    ToDo = ToDo & " - Required"
                Else
                    ToDo = ToDo & " - Optional"
                End If
                If String.IsNullOrEmpty(AProject(I).MarketingStart) Then
                    Phase = "Not Started"
                Else
                    If String.IsNullOrEmpty(AProject(I).MarketingFinish) Then
                        Phase = "In Progress"
                    Else
                        Phase = "Completed"
                        RqDt = ""
                    End If
                End If
                If AProject(I).PhotoNeeded Then Actions = Actions & "Photo "
                If AProject(I).CatalogNeeded Then Actions = Actions & "Collateral "
                If Not String.IsNullOrEmpty(AProject(I).MarketingDescription) Then Actions = Actions & "Other "
                ' Only the marketing block substitutes "Not Specified" for an empty Actions, and
                ' it counts text left by the engineering block.
                If String.IsNullOrEmpty(Actions) Then Actions = "Not Specified"
            End If
            If AProject(I).AssignedProduction = UserName Then
                ToDo = "Prod"
                If AProject(I).PrototypeNeeded Or AProject(I).ReplacesNeeded Then
                    ToDo = ToDo & " - Required"
                Else
                    ToDo = ToDo & " - Optional"
                End If
                If String.IsNullOrEmpty(AProject(I).ProductionStart) Then
                    Phase = "Not Started"
                Else
                    If String.IsNullOrEmpty(AProject(I).ProductionFinish) Then
                        ' While production is in progress, the date becomes the prototype date
                        ' when a prototype is outstanding, otherwise the requested date if a
                        ' transition is needed.
                        RqDt = ""
                        Phase = "In Progress"
                        If AProject(I).PrototypeNeeded And String.IsNullOrEmpty(AProject(I).PrototypeActualDate) Then
                            Actions = Actions & "Proto "
                            RqDt = AProject(I).PrototypeDate
                        End If
                        If AProject(I).ReplacesNeeded Then
                            Actions = Actions & "Transition "
                            If String.IsNullOrEmpty(RqDt) Then RqDt = AProject(I).RequestedDate
                        End If
                    Else
                        RqDt = ""
                        Phase = "Completed"
                    End If
                End If
            End If
            If AProject(I).AssignedSales = UserName Then
                ToDo = "Sales"
                ' Sales is required for feedback or tier 2 or 3; "Direction" below is added for
                ' any tier above 2, including tiers beyond 3.
                If AProject(I).FeedbackNeeded Or AProject(I).Tier = 2 Or AProject(I).Tier = 3 Then
                    ToDo = ToDo & " - Required"
                    RqDt = AProject(I).FeedbackDate
                Else
                    ToDo = ToDo & " - Optional"
                End If
                If String.IsNullOrEmpty(AProject(I).SalesStart) Then
                    Phase = "Not Started"
                Else
                    If String.IsNullOrEmpty(AProject(I).SalesFinish) Then
                        Phase = "In Progress"
                        If AProject(I).FeedbackNeeded And String.IsNullOrEmpty(AProject(I).FeedbackApproval) Then Actions = Actions & "Feedback "
                        If AProject(I).Tier > 2 Then Actions = Actions & "Direction "
                    Else
                        Phase = "Completed"
                        RqDt = ""
                    End If
                End If
            End If
            If AProject(I).AssignedPurchasing = UserName Then
                ToDo = "Purch"
                If AProject(I).SampleNeeded Then
                    ToDo = ToDo & " - Required"
                    RqDt = AProject(I).SampleDate
                Else
                    ToDo = ToDo & " - Optional"
                End If
                If String.IsNullOrEmpty(AProject(I).PurchasingStart) Then
                    Phase = "Not Started"
                Else
                    If String.IsNullOrEmpty(AProject(I).PurchasingFinish) Then
                        Phase = "In Progress"
                        If AProject(I).SampleNeeded And String.IsNullOrEmpty(AProject(I).SampleActualDate) Then Actions = Actions & "Samples "
                    Else
                        Phase = "Completed"
                        RqDt = ""
                    End If
                End If
            End If
            If AProject(I).AssignedOther = UserName Or AProject(I).AssignedOther2 = UserName Or AProject(I).AssignedOther3 = UserName Or AProject(I).AssignedOther4 = UserName Then
                ToDo = "Other - Optional"
                Phase = ""
            End If
            ' Counts tasks assigned to the user and those without an actual finish, e.g. "3 Asgn.
            ' / 1 Open".
            ETot = 0
            OTot = 0
            If AProject(I).TaskTotal > 0 Then
                For IX As Integer = 0 To AProject(I).TaskTotal - 1
                    If AProject(I).TaskAssignedTo(IX) = UserName Then
                        ETot = ETot + 1
                        If String.IsNullOrEmpty(AProject(I).TaskActualFinish(IX)) Then
                            OTot = OTot + 1
                        End If
                    End If
                Next
                Temp = ETot & " Asgn. / " & OTot & " Open"
            Else
                Temp = "None"
            End If

            ' Only projects where the user has a role get a row; assigned tasks alone add none.
            If Not String.IsNullOrEmpty(ToDo) Then
                ' On required roles, "Not Started" gives "Accept/Start Work". Otherwise, no
                ' actions, no open tasks and not completed gives "Complete My Work". Both cases
                ' add to PRNA, while optional roles get no next step.
                If InStr(ToDo, "Optional") < 1 Then
                    If Phase = "Not Started" Then
                        NextStep = "Accept/Start Work"
                        PRNA += 1
                    Else
                        If String.IsNullOrEmpty(Actions) And OTot = 0 And Phase <> "Completed" Then
                            NextStep = "Complete My Work"
                            PRNA += 1
                        Else
                            If Phase <> "Completed" Then
                                NextStep = ""
                            End If
                        End If
                    End If
                Else
                    NextStep = ""
                End If

                RowNum = DataGridView1.Rows.Add
                RTot = AProject(I).Number.Length
                If RTot > Xtra Then Xtra = RTot
                ' Tiers above 3 are shown reduced by 3, e.g. 5 shows as 2.
                Dim ProjectTier As Integer = AProject(I).Tier
                If ProjectTier > 3 Then
                    ProjectTier = ProjectTier - 3
                End If
                DataGridView1.Rows(RowNum).Cells(0).Value = AProject(I).Number
                DataGridView1.Rows(RowNum).Cells(1).Value = AProject(I).Title
                DataGridView1.Rows(RowNum).Cells(2).Value = ProjectTier
                DataGridView1.Rows(RowNum).Cells(3).Value = ToDo
                DataGridView1.Rows(RowNum).Cells(4).Value = Phase
                DataGridView1.Rows(RowNum).Cells(5).Value = Actions
                DataGridView1.Rows(RowNum).Cells(6).Value = Temp
                DataGridView1.Rows(RowNum).Cells(7).Value = NextStep
                ' A date is written only when RqDt is not blank, so rows without one leave column
                ' 8 empty.
                If Not String.IsNullOrWhiteSpace(RqDt) Then
                    DataGridView1.Rows(RowNum).Cells(8).Value = CCDate(RqDt)
                End If
                Open1 = Open1 + 1
            End If
        Next

        ' Column 8 is formatted as a short date.
        DataGridView1.Columns(8).DefaultCellStyle.Format = "d"

        If Open1 = 0 Then
            DataGridView1.Visible = False
            Label1.Visible = True
        Else
            ' Left-padding to Xtra makes a text sort order numbers by length first, e.g. with Xtra
            ' = 3, " 98" sorts before "102". The loop covers every row because the grid was
            ' cleared first.
            For RowNum = 0 To Open1 - 1
                Temp = Space(Xtra - CStr(DataGridView1.Rows(RowNum).Cells(0).Value).Length)
                DataGridView1.Rows(RowNum).Cells(0).Value = Temp & DataGridView1.Rows(RowNum).Cells(0).Value.ToString
            Next
            DataGridView1.Visible = True
            Label1.Visible = False
            ' With no previous sort, rows are ordered by requested date ascending; otherwise the
            ' remembered column and direction are reapplied.
            If ColNum = -1 Or String.IsNullOrEmpty(ColOrd) Then
                DataGridView1.Sort(DataGridView1.Columns(8), System.ComponentModel.ListSortDirection.Ascending)
            Else
                If ColOrd = "A" Then
                    DataGridView1.Sort(DataGridView1.Columns(ColNum), System.ComponentModel.ListSortDirection.Ascending)
                Else
                    DataGridView1.Sort(DataGridView1.Columns(ColNum), System.ComponentModel.ListSortDirection.Descending)
                End If
            End If
            ' After sorting, the selection moves to the first row.
            DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(0)
        End If
        PrjTot = Open1
        Update1 = True
    End Sub

End Class
