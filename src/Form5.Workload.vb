' Counts, per person and per tier, how many role assignments each name holds across the AProject
' entries, and lists the result in DataGridView5. UpdateWorkload rebuilds the shared Workload
' array and its WLTotal count from scratch on every call, so neither carries over between calls.
' It matches names against entries created by earlier projects and appends new entries for names
' it has not seen. LoadProjects optionally clears the form and resets PTotal, then blocks until
' CachedPointer is nonzero. After that it hands the project count off to a background thread,
' which sets Update0 when it finishes.
Partial Public Class Form5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds one tally per name, in the order names were first met. Only indexes 0 to WLTotal - 1
    ''' hold real entries. Each growth step resizes the array to upper bound WLTotal, so one default
    ''' slot always sits past the last real entry.
    ''' </summary>
    Private Workload() As Workload_Type
    ''' <summary>
    ''' Number of filled Workload entries; both the name-matching loop and the grid-filling loop
    ''' stop at WLTotal - 1 so they skip the spare trailing slot.
    ''' </summary>
    Private WLTotal As Integer

    ''' <summary>
    ''' Builds the tallies in two passes for each project. The first pass adds the project's tier to
    ''' existing entries whose name matches a role, and marks that role as found. The second pass
    ''' appends a new entry for each filled role that found no match. The finished list is then
    ''' copied row by row into DataGridView5.
    ''' </summary>
    Private Sub UpdateWorkload()
        ' Any runtime error skips to the next statement instead of ending the sub, so a failing
        ' step leaves its value as it was and the remaining steps still run.
        On Error Resume Next

        Dim Row1 As Integer
        Dim a As Integer = -1

        ' Start each call from an empty list: one default slot and a count of zero, so tallies
        ' from a previous call are never added to.
        WLTotal = 0
        ReDim Workload(0)

        ' Each project contributes up to thirteen role names, and a name may appear in several
        ' roles or projects.
        For i = 0 To AProject.Length - 1
            a += 1
            With AProject(i)
                ' One flag per role, reset for every project; a flag left False after the matching
                ' pass means the role's name needs a new entry in the second pass.
                Dim AssignedEngineer As Boolean = False
                Dim AssignedMarketing As Boolean = False
                Dim AssignedPurchasing As Boolean = False
                Dim AssignedProduction As Boolean = False
                Dim AssignedSales As Boolean = False
                Dim AssignedSales2 As Boolean = False
                Dim AssignedEngineer2 As Boolean = False
                Dim AssignedQuality As Boolean = False
                Dim AssignedProgramManager As Boolean = False
                Dim AssignedProjectManager As Boolean = False
                Dim AssignedMfgEngineer As Boolean = False
                Dim AssignedTraining As Boolean = False
                Dim AssignedCS As Boolean = False

                ' Folds tiers 4 to 6 back onto 1 to 3, for example 5 becomes 2. It subtracts only
                ' once, so 7 becomes 4, and a 4 or higher is then not counted by any tier test.
                ' The reduced value is written back into the project entry.
                If .Tier > 3 Then .Tier -= 3

                ' Skipped for the first project, when there are no entries yet. Matching only sees
                ' entries that existed before this project, so two roles with the same new name in
                ' one project each create their own entry.
                If WLTotal > 0 Then
                    ' j runs from 1 to WLTotal and every access uses j - 1, so the loop covers
                    ' indexes 0 to WLTotal - 1 and never touches the spare slot.
                    For j = 1 To WLTotal
                        'ASSIGN PEOPLE INTO WORKLOAD SECTION

                        'Check for Engineer Assignement
                        If Trim(AProject(i).AssignedEngineer) = Trim(Workload(j - 1).Name) Then
                            ' Only tiers 1, 2 and 3 are counted; any other value still sets the
                            ' found flag but adds nothing, so the role is neither tallied nor
                            ' re-added.
                            If AProject(i).Tier = 1 Then Workload(j - 1).Tier1 = Workload(j - 1).Tier1 + 1
                            If AProject(i).Tier = 2 Then Workload(j - 1).Tier2 = Workload(j - 1).Tier2 + 1
                            If AProject(i).Tier = 3 Then Workload(j - 1).Tier3 = Workload(j - 1).Tier3 + 1
                            AssignedEngineer = True
                        End If

                        'Check for Marketing Assignment
                        If Trim(AProject(i).AssignedMarketing) = Trim(Workload(j - 1).Name) Then
                            If AProject(i).Tier = 1 Then Workload(j - 1).Tier1 = Workload(j - 1).Tier1 + 1
                            If AProject(i).Tier = 2 Then Workload(j - 1).Tier2 = Workload(j - 1).Tier2 + 1
                            If AProject(i).Tier = 3 Then Workload(j - 1).Tier3 = Workload(j - 1).Tier3 + 1
                            AssignedMarketing = True
                        End If

                        'Check for Purchasing Assignement
                        If Trim(AProject(i).AssignedPurchasing) = Trim(Workload(j - 1).Name) Then
                            If AProject(i).Tier = 1 Then Workload(j - 1).Tier1 = Workload(j - 1).Tier1 + 1
                            If AProject(i).Tier = 2 Then Workload(j - 1).Tier2 = Workload(j - 1).Tier2 + 1
                            If AProject(i).Tier = 3 Then Workload(j - 1).Tier3 = Workload(j - 1).Tier3 + 1
                            AssignedPurchasing = True
                        End If

                        'Check for Production Assignment
                        If Trim(AProject(i).AssignedProduction) = Trim(Workload(j - 1).Name) Then
                            If AProject(i).Tier = 1 Then Workload(j - 1).Tier1 = Workload(j - 1).Tier1 + 1
                            If AProject(i).Tier = 2 Then Workload(j - 1).Tier2 = Workload(j - 1).Tier2 + 1
                            If AProject(i).Tier = 3 Then Workload(j - 1).Tier3 = Workload(j - 1).Tier3 + 1
                            AssignedProduction = True
                        End If

                        'Check for Sales Person 1 Assignment
                        If Trim(AProject(i).AssignedSales) = Trim(Workload(j - 1).Name) Then
                            If AProject(i).Tier = 1 Then Workload(j - 1).Tier1 = Workload(j - 1).Tier1 + 1
                            If AProject(i).Tier = 2 Then Workload(j - 1).Tier2 = Workload(j - 1).Tier2 + 1
                            If AProject(i).Tier = 3 Then Workload(j - 1).Tier3 = Workload(j - 1).Tier3 + 1
                            AssignedSales = True
                        End If

                        'Check for Sales Person 2 Assignment 
                        If Trim(AProject(i).AssignedSales2) = Trim(Workload(j - 1).Name) Then
                            If AProject(i).Tier = 1 Then Workload(j - 1).Tier1 = Workload(j - 1).Tier1 + 1
                            If AProject(i).Tier = 2 Then Workload(j - 1).Tier2 = Workload(j - 1).Tier2 + 1
                            If AProject(i).Tier = 3 Then Workload(j - 1).Tier3 = Workload(j - 1).Tier3 + 1
                            AssignedSales2 = True
                        End If

                        'Check for Engineer Person 2 Assignment 
                        If Trim(AProject(i).AssignedEngineer2) = Trim(Workload(j - 1).Name) Then
                            If AProject(i).Tier = 1 Then Workload(j - 1).Tier1 = Workload(j - 1).Tier1 + 1
                            If AProject(i).Tier = 2 Then Workload(j - 1).Tier2 = Workload(j - 1).Tier2 + 1
                            If AProject(i).Tier = 3 Then Workload(j - 1).Tier3 = Workload(j - 1).Tier3 + 1
                            AssignedEngineer2 = True
                        End If

                        'Check for Program Manager
                        If Trim(AProject(i).AssignedProgramManager) = Trim(Workload(j - 1).Name) Then
                            If AProject(i).Tier = 1 Then Workload(j - 1).Tier1 = Workload(j - 1).Tier1 + 1
                            If AProject(i).Tier = 2 Then Workload(j - 1).Tier2 = Workload(j - 1).Tier2 + 1
                            If AProject(i).Tier = 3 Then Workload(j - 1).Tier3 = Workload(j - 1).Tier3 + 1
                            AssignedProgramManager = True
                        End If

                        'Check for Project Manager
                        If Trim(AProject(i).AssignedProjectManager) = Trim(Workload(j - 1).Name) Then
                            If AProject(i).Tier = 1 Then Workload(j - 1).Tier1 = Workload(j - 1).Tier1 + 1
                            If AProject(i).Tier = 2 Then Workload(j - 1).Tier2 = Workload(j - 1).Tier2 + 1
                            If AProject(i).Tier = 3 Then Workload(j - 1).Tier3 = Workload(j - 1).Tier3 + 1
                            AssignedProjectManager = True
                        End If

                        'Check for Quality
                        If Trim(AProject(i).AssignedQuality) = Trim(Workload(j - 1).Name) Then
                            If AProject(i).Tier = 1 Then Workload(j - 1).Tier1 = Workload(j - 1).Tier1 + 1
                            If AProject(i).Tier = 2 Then Workload(j - 1).Tier2 = Workload(j - 1).Tier2 + 1
                            If AProject(i).Tier = 3 Then Workload(j - 1).Tier3 = Workload(j - 1).Tier3 + 1
                            AssignedQuality = True
                        End If

                        'Check for Mfg Engineer
                        If Trim(AProject(i).AssignedMfgEngineer) = Trim(Workload(j - 1).Name) Then
                            If AProject(i).Tier = 1 Then Workload(j - 1).Tier1 = Workload(j - 1).Tier1 + 1
                            If AProject(i).Tier = 2 Then Workload(j - 1).Tier2 = Workload(j - 1).Tier2 + 1
                            If AProject(i).Tier = 3 Then Workload(j - 1).Tier3 = Workload(j - 1).Tier3 + 1
                            AssignedMfgEngineer = True
                        End If

                        'Check for Resposible for Training 
                        If Trim(AProject(i).AssignedTraining) = Trim(Workload(j - 1).Name) Then
                            If AProject(i).Tier = 1 Then Workload(j - 1).Tier1 = Workload(j - 1).Tier1 + 1
                            If AProject(i).Tier = 2 Then Workload(j - 1).Tier2 = Workload(j - 1).Tier2 + 1
                            If AProject(i).Tier = 3 Then Workload(j - 1).Tier3 = Workload(j - 1).Tier3 + 1
                            AssignedTraining = True
                        End If

                        'Check for Customer Service
                        If Trim(AProject(i).AssignedCS) = Trim(Workload(j - 1).Name) Then
                            If AProject(i).Tier = 1 Then Workload(j - 1).Tier1 = Workload(j - 1).Tier1 + 1
                            If AProject(i).Tier = 2 Then Workload(j - 1).Tier2 = Workload(j - 1).Tier2 + 1
                            If AProject(i).Tier = 3 Then Workload(j - 1).Tier3 = Workload(j - 1).Tier3 + 1
                            AssignedCS = True
                        End If

                    Next
                End If

                ' Second pass: a role gets a new entry only when it matched nothing above and
                ' actually holds a name, so blank roles add no row.
                If AssignedEngineer = False Then
                    If String.IsNullOrWhiteSpace(AProject(i).AssignedEngineer) = False Then
                        WLTotal += 1
                        ' Grows the array while keeping existing tallies. Example: with WLTotal
                        ' going from 2 to 3, the upper bound becomes 3, giving four slots. The new
                        ' entry goes in index 2 and index 3 stays spare.
                        ReDim Preserve Workload(WLTotal)
                        Workload(WLTotal - 1).Name = AProject(i).AssignedEngineer
                        ' The department shown for a person comes from the role that first
                        ' introduced the name; later matches through other roles keep this label.
                        Workload(WLTotal - 1).Department = "Engineering"
                        ' A new entry starts with default tier counts, so one of these lines sets
                        ' the first count to 1 when the tier is 1 to 3; otherwise all three stay
                        ' at their default.
                        If AProject(i).Tier = 1 Then Workload(WLTotal - 1).Tier1 = Workload(WLTotal - 1).Tier1 + 1
                        If AProject(i).Tier = 2 Then Workload(WLTotal - 1).Tier2 = Workload(WLTotal - 1).Tier2 + 1
                        If AProject(i).Tier = 3 Then Workload(WLTotal - 1).Tier3 = Workload(WLTotal - 1).Tier3 + 1
                    End If

                End If

                ' The new-entry blocks run in a fixed role order, which sets the order of new rows
                ' in the grid for names first met in the same project.
                If AssignedMarketing = False Then
                    If String.IsNullOrWhiteSpace(AProject(i).AssignedMarketing) = False Then
                        WLTotal += 1
                        ReDim Preserve Workload(WLTotal)
                        Workload(WLTotal - 1).Name = AProject(i).AssignedMarketing
                        Workload(WLTotal - 1).Department = "Marketing"
                        If AProject(i).Tier = 1 Then Workload(WLTotal - 1).Tier1 = Workload(WLTotal - 1).Tier1 + 1
                        If AProject(i).Tier = 2 Then Workload(WLTotal - 1).Tier2 = Workload(WLTotal - 1).Tier2 + 1
                        If AProject(i).Tier = 3 Then Workload(WLTotal - 1).Tier3 = Workload(WLTotal - 1).Tier3 + 1
                    End If

                End If

                If AssignedPurchasing = False Then
                    If String.IsNullOrWhiteSpace(AProject(i).AssignedPurchasing) = False Then
                        WLTotal += 1
                        ReDim Preserve Workload(WLTotal)
                        Workload(WLTotal - 1).Name = AProject(i).AssignedPurchasing
                        Workload(WLTotal - 1).Department = "Purchasing"
                        If AProject(i).Tier = 1 Then Workload(WLTotal - 1).Tier1 = Workload(WLTotal - 1).Tier1 + 1
                        If AProject(i).Tier = 2 Then Workload(WLTotal - 1).Tier2 = Workload(WLTotal - 1).Tier2 + 1
                        If AProject(i).Tier = 3 Then Workload(WLTotal - 1).Tier3 = Workload(WLTotal - 1).Tier3 + 1
                    End If

                End If

                If AssignedProduction = False Then
                    If String.IsNullOrWhiteSpace(AProject(i).AssignedProduction) = False Then
                        WLTotal += 1
                        ReDim Preserve Workload(WLTotal)
                        Workload(WLTotal - 1).Name = AProject(i).AssignedProduction
                        Workload(WLTotal - 1).Department = "Production"
                        If AProject(i).Tier = 1 Then Workload(WLTotal - 1).Tier1 = Workload(WLTotal - 1).Tier1 + 1
                        If AProject(i).Tier = 2 Then Workload(WLTotal - 1).Tier2 = Workload(WLTotal - 1).Tier2 + 1
                        If AProject(i).Tier = 3 Then Workload(WLTotal - 1).Tier3 = Workload(WLTotal - 1).Tier3 + 1
                    End If

                End If

                If AssignedSales = False Then
                    If String.IsNullOrWhiteSpace(AProject(i).AssignedSales) = False Then
                        WLTotal += 1
                        ReDim Preserve Workload(WLTotal)
                        Workload(WLTotal - 1).Name = AProject(i).AssignedSales
                        Workload(WLTotal - 1).Department = "Sales"
                        If AProject(i).Tier = 1 Then Workload(WLTotal - 1).Tier1 = Workload(WLTotal - 1).Tier1 + 1
                        If AProject(i).Tier = 2 Then Workload(WLTotal - 1).Tier2 = Workload(WLTotal - 1).Tier2 + 1
                        If AProject(i).Tier = 3 Then Workload(WLTotal - 1).Tier3 = Workload(WLTotal - 1).Tier3 + 1
                    End If

                End If

                If AssignedSales2 = False Then
                    If String.IsNullOrWhiteSpace(AProject(i).AssignedSales2) = False Then
                        WLTotal += 1
                        ReDim Preserve Workload(WLTotal)
                        Workload(WLTotal - 1).Name = AProject(i).AssignedSales2
                        ' The second sales role is labelled with the same department as the first,
                        ' so both appear as Sales rows.
                        Workload(WLTotal - 1).Department = "Sales"
                        If AProject(i).Tier = 1 Then Workload(WLTotal - 1).Tier1 = Workload(WLTotal - 1).Tier1 + 1
                        If AProject(i).Tier = 2 Then Workload(WLTotal - 1).Tier2 = Workload(WLTotal - 1).Tier2 + 1
                        If AProject(i).Tier = 3 Then Workload(WLTotal - 1).Tier3 = Workload(WLTotal - 1).Tier3 + 1
                    End If

                End If

                If AssignedEngineer2 = False Then
                    If String.IsNullOrWhiteSpace(AProject(i).AssignedEngineer2) = False Then
                        WLTotal += 1
                        ReDim Preserve Workload(WLTotal)
                        Workload(WLTotal - 1).Name = AProject(i).AssignedEngineer2
                        ' The second engineer role shares the Engineering label with the first
                        ' engineer role.
                        Workload(WLTotal - 1).Department = "Engineering"
                        If AProject(i).Tier = 1 Then Workload(WLTotal - 1).Tier1 = Workload(WLTotal - 1).Tier1 + 1
                        If AProject(i).Tier = 2 Then Workload(WLTotal - 1).Tier2 = Workload(WLTotal - 1).Tier2 + 1
                        If AProject(i).Tier = 3 Then Workload(WLTotal - 1).Tier3 = Workload(WLTotal - 1).Tier3 + 1
                    End If

                End If

                If AssignedQuality = False Then
                    If String.IsNullOrWhiteSpace(AProject(i).AssignedQuality) = False Then
                        WLTotal += 1
                        ReDim Preserve Workload(WLTotal)
                        Workload(WLTotal - 1).Name = AProject(i).AssignedQuality
                        Workload(WLTotal - 1).Department = "Quality"
                        If AProject(i).Tier = 1 Then Workload(WLTotal - 1).Tier1 = Workload(WLTotal - 1).Tier1 + 1
                        If AProject(i).Tier = 2 Then Workload(WLTotal - 1).Tier2 = Workload(WLTotal - 1).Tier2 + 1
                        If AProject(i).Tier = 3 Then Workload(WLTotal - 1).Tier3 = Workload(WLTotal - 1).Tier3 + 1
                    End If

                End If

                ' Customer Service is added before Training and the manager roles, unlike the
                ' order of the matching pass; only the row order depends on this.
                If AssignedCS = False Then
                    If String.IsNullOrWhiteSpace(AProject(i).AssignedCS) = False Then
                        WLTotal += 1
                        ReDim Preserve Workload(WLTotal)
                        Workload(WLTotal - 1).Name = AProject(i).AssignedCS
                        Workload(WLTotal - 1).Department = "Customer Service"
                        If AProject(i).Tier = 1 Then Workload(WLTotal - 1).Tier1 = Workload(WLTotal - 1).Tier1 + 1
                        If AProject(i).Tier = 2 Then Workload(WLTotal - 1).Tier2 = Workload(WLTotal - 1).Tier2 + 1
                        If AProject(i).Tier = 3 Then Workload(WLTotal - 1).Tier3 = Workload(WLTotal - 1).Tier3 + 1
                    End If

                End If

                If AssignedTraining = False Then
                    If String.IsNullOrWhiteSpace(AProject(i).AssignedTraining) = False Then
                        WLTotal += 1
                        ReDim Preserve Workload(WLTotal)
                        Workload(WLTotal - 1).Name = AProject(i).AssignedTraining
                        Workload(WLTotal - 1).Department = "Training/Documentation"
                        If AProject(i).Tier = 1 Then Workload(WLTotal - 1).Tier1 = Workload(WLTotal - 1).Tier1 + 1
                        If AProject(i).Tier = 2 Then Workload(WLTotal - 1).Tier2 = Workload(WLTotal - 1).Tier2 + 1
                        If AProject(i).Tier = 3 Then Workload(WLTotal - 1).Tier3 = Workload(WLTotal - 1).Tier3 + 1
                    End If

                End If

                If AssignedProjectManager = False Then
                    If String.IsNullOrWhiteSpace(AProject(i).AssignedProjectManager) = False Then
                        WLTotal += 1
                        ReDim Preserve Workload(WLTotal)
                        Workload(WLTotal - 1).Name = AProject(i).AssignedProjectManager
                        Workload(WLTotal - 1).Department = "Project Manager"
                        If AProject(i).Tier = 1 Then Workload(WLTotal - 1).Tier1 = Workload(WLTotal - 1).Tier1 + 1
                        If AProject(i).Tier = 2 Then Workload(WLTotal - 1).Tier2 = Workload(WLTotal - 1).Tier2 + 1
                        If AProject(i).Tier = 3 Then Workload(WLTotal - 1).Tier3 = Workload(WLTotal - 1).Tier3 + 1
                    End If

                End If

                If AssignedProgramManager = False Then
                    If String.IsNullOrWhiteSpace(AProject(i).AssignedProgramManager) = False Then
                        WLTotal += 1
                        ReDim Preserve Workload(WLTotal)
                        Workload(WLTotal - 1).Name = AProject(i).AssignedProgramManager
                        Workload(WLTotal - 1).Department = "Program Manager"
                        If AProject(i).Tier = 1 Then Workload(WLTotal - 1).Tier1 = Workload(WLTotal - 1).Tier1 + 1
                        If AProject(i).Tier = 2 Then Workload(WLTotal - 1).Tier2 = Workload(WLTotal - 1).Tier2 + 1
                        If AProject(i).Tier = 3 Then Workload(WLTotal - 1).Tier3 = Workload(WLTotal - 1).Tier3 + 1
                    End If

                End If

                ' Last of the thirteen role checks for this project; after it, WLTotal covers
                ' every name this project introduced.
                If AssignedMfgEngineer = False Then
                    If String.IsNullOrWhiteSpace(AProject(i).AssignedMfgEngineer) = False Then
                        WLTotal += 1
                        ReDim Preserve Workload(WLTotal)
                        Workload(WLTotal - 1).Name = AProject(i).AssignedMfgEngineer
                        Workload(WLTotal - 1).Department = "Mfg. Engineer"
                        If AProject(i).Tier = 1 Then Workload(WLTotal - 1).Tier1 = Workload(WLTotal - 1).Tier1 + 1
                        If AProject(i).Tier = 2 Then Workload(WLTotal - 1).Tier2 = Workload(WLTotal - 1).Tier2 + 1
                        If AProject(i).Tier = 3 Then Workload(WLTotal - 1).Tier3 = Workload(WLTotal - 1).Tier3 + 1
                    End If

                End If

            End With


        Next

        ' The grid is cleared and refilled from the rebuilt list, so rows always mirror the latest
        ' tallies and never accumulate across calls.
        DataGridView5.Rows.Clear()
        ' Stops at WLTotal - 1, which leaves out the spare default slot at the end of the array.
        For i = 0 To WLTotal - 1

            ' Rows.Add returns the index of the row it just appended, and the cells below are
            ' written through that index.
            Row1 = DataGridView5.Rows.Add()

            ' Column order in the grid is name, department, tier 1, tier 2, tier 3, then Tasks.
            DataGridView5.Rows(Row1).Cells(0).Value = Workload(i).Name
            DataGridView5.Rows(Row1).Cells(1).Value = Workload(i).Department
            DataGridView5.Rows(Row1).Cells(2).Value = Workload(i).Tier1
            DataGridView5.Rows(Row1).Cells(3).Value = Workload(i).Tier2
            DataGridView5.Rows(Row1).Cells(4).Value = Workload(i).Tier3
            ' UpdateWorkload never assigns Tasks, so this column shows whatever value the entry
            ' already carries.
            DataGridView5.Rows(Row1).Cells(5).Value = Workload(i).Tasks

        Next

    End Sub

    ''' <summary>
    ''' Prepares the form for a project load and then starts a background thread to record the
    ''' project count. The reset step runs only when projects are already counted (PTotal nonzero)
    ''' and CachedPointer is still zero.
    ''' </summary>
    Private Sub LoadProjects()

        Dim r As Integer = 0
        Dim c As Integer = 0

        ' Both conditions are evaluated because And does not short-circuit; both are plain field
        ' comparisons, so evaluating the second one has no side effects.
        If PTotal <> 0 And CachedPointer = 0 Then
            ' PTotal is set to zero before UpdateTasks and UpdateTable run, so both see no
            ' projects while the form is reset.
            PTotal = 0
            UpdateTasks()
            ' Lets the form handle pending window messages between the two updates, so changes can
            ' be drawn before the next step runs.
            System.Windows.Forms.Application.DoEvents()
            UpdateTable()
            System.Windows.Forms.Application.DoEvents()

            ' Clears the list box and both rich text boxes so nothing from the previous load stays
            ' on screen.
            ListBox2.Items.Clear()
            RichTextBox2.Text = ""
            RichTextBox1.Text = ""
        End If

        ' The loop body is empty, so this thread keeps spinning until some other thread sets
        ' CachedPointer to a nonzero value. It processes no messages while it waits.
        Do While CachedPointer = 0

        Loop

        ' Reading the count on a separate thread returns control from LoadProjects immediately
        ' after the wait ends.
        Dim LoadProjectsThread_0 As Threading.Thread = New Threading.Thread(AddressOf LoadProjectsThread)
        ' As a background thread it does not keep the process alive if the application exits while
        ' the thread is still running.
        LoadProjectsThread_0.IsBackground = True
        LoadProjectsThread_0.Start()

    End Sub

    ''' <summary>
    ''' Records the current project count in PTotal, then raises Update0. Raising Update0 is the
    ''' only sign this thread gives that it has finished.
    ''' </summary>
    Private Sub LoadProjectsThread()

        ' If reading AProject.Length throws, the exception is discarded and PTotal keeps its
        ' earlier value, which is zero after a reset in LoadProjects.
        Try
            PTotal = AProject.Length
        Catch ex As Exception

        End Try

        ' Set whether or not the count was read, so anything watching Update0 is signalled even
        ' after a failed read.
        Update0 = True

    End Sub

End Class
