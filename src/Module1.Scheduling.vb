' Recalculates project timeline dates from task dependencies and working-day calendars, rolls task
' dates and statuses up into their phases, totals planned and actual hours, and supplies small
' parsing and input-cleaning helpers. Timeline records are strings split on Chr(2): field 2 holds
' the record kind, 3 and 4 the start and end dates, 5 hours, 6 a resource, 7 dependency IDs, 8 the
' record ID, 9 a working-day duration and 10 a status. A field 0 starting with ">" points to an
' index in the project's task arrays. RedateTimeline builds one calendar window with
' DetermineRelevantCalendarItems and passes it to every AddBusinessDaysToDate call, which builds
' its own list only when the one passed is empty. Changes are saved through GetDataGeneral as
' Chr(3)-separated commands, and task due dates go out through UpdateTask after all saving is
' done.
Partial Public Module Module1
#Region "Projects List Globals"

#End Region


#Region "CALENDAR LIST GLOBALS"

#End Region

    ''' <summary>
    ''' Returns the redated copy of Timeline. When ReportOnly is non-empty, nothing is saved and no
    ''' task updates are sent, but PRJ.TaskRequestFinish entries for moved tasks are still changed.
    ''' On a dependency cycle in that mode, ReportOnly is overwritten with a message before
    ''' returning. An empty PRJ.Number makes it work on Project(PCurrent) and take the update type
    ''' from that project's status; otherwise the type comes from Form3.GetUpdateType.
    ''' </summary>
    Friend Function RedateTimeline(Timeline() As String, Optional ByRef ReportOnly As String = "", Optional PRJ As ProjectType = Nothing) As String()
        'Check for dependencies on future tasks that have moved and recalculate the start and dates for these tasks
        '//Build list of Start and end dates per phase For future use (in order to roll-up phase Task start and end dates)
        '//Loop through timeline and convert start dates with dependencies

        Dim NewTimeline() As String = Nothing
        Dim ReportString As String = ""
        Dim PushNotice As Boolean = True
        Dim ITEM() As String
        Dim NewDate As Date
        Dim NextDate As Date
        Dim DateChanged As Boolean
        Dim TimelineNote As String = ""
        ' Holds the previous pass's TimelineNote; when a pass produces exactly the same changed
        ' rows, the loop ends.
        Dim SpecialControlItem As String = "" 'needed to avoid duplicate multi-edit results
        Dim UpdateType As String
        Dim Revisions As Integer = 0
        ' The "triggered timeline re-date" log line goes only with the first save of this call;
        ' later saves send an empty log field.
        Dim RedateLogged As Boolean = False
        ' A "/"-delimited list of IDs (field 8) of phases that have at least one task after them,
        ' e.g. "/P1/P4/". These phases take their dates from the rollup, so they are excluded from
        ' dependency redating.
        Dim NewLoop As String = "/"

        ' One entry per task index whose end date moved, kept until the very end so each task gets
        ' a single UpdateTask call carrying its final date.
        Dim DelayedTasks() As DelayedTaskUpdate = Nothing
        Dim CalendarList As List(Of CalendarItemStructure)

        'Extended Date Verification
        Dim NewestDate As Date = NewNow.AddYears(20)
        ' The pre-pass lowers NewestDate to the earliest start (field 3) and raises OldestDate to
        ' the latest end (field 4). The ±20 year values only survive when no delimited row exists.
        Dim OldestDate As Date = NewNow.AddYears(-20)

        'Check Status field and display error if this is not an authorized timeline update
        If String.IsNullOrEmpty(PRJ.Number) Then
            ' PRJ defaults to Nothing, so calls without a project land here and use the current
            ' project. An empty status is treated as "Active".
            PRJ = Project(PCurrent)
            UpdateType = PRJ.Status
            If String.IsNullOrEmpty(PRJ.Status) Then UpdateType = "Active"
        Else
            UpdateType = Form3.GetUpdateType
        End If

        If Timeline IsNot Nothing AndAlso Timeline.Length > 0 Then
            Dim ControlRecord As String = ""
            Dim LastPhaseRow As Integer = -1
            Dim LastPhase() As String = Nothing
            Dim PhaseUpdate As Boolean = False
            Dim i As Integer
            Dim PhaseStartDate As String
            Dim PhaseEndDate As String
            Dim SelectTimeline() As String
            Dim CountCompleted As Integer
            Dim CountInProgress As Integer
            Dim CountNotStarted As Integer

            '/Pre-Existing Date Verification
            For i = 0 To Timeline.Length - 1
                ' Rows without the Chr(2) delimiter are skipped here and are not carried into
                ' NewTimeline either.
                If Not String.IsNullOrEmpty(Timeline(i)) AndAlso Timeline(i).Contains(Chr(2)) Then
                    Dim CHK As String()
                    CHK = (Timeline(i) & "").Split(Chr(2))

                    If DateTime.Compare(NewestDate, CCDate(CHK(3))) > 0 Then
                        NewestDate = CCDate(CHK(3))
                    End If
                    If DateTime.Compare(OldestDate, CCDate(CHK(4))) < 0 Then
                        OldestDate = CCDate(CHK(4))
                    End If

                    ' A task is credited to the last Phase row above it; tasks before any phase
                    ' are not credited to a phase.
                    If CHK(2) = "Phase" Then
                        LastPhase = CHK
                        LastPhaseRow = i
                    ElseIf CHK(2) = "Task" And LastPhaseRow <> -1 Then
                        '//Update dates
                        If Not NewLoop.Contains("/" & LastPhase(8) & "/") Then
                            NewLoop &= LastPhase(8) & "/"
                        End If

                    End If
                End If
            Next

            ' If the earliest start to latest end spans less than a year, the window end becomes
            ' one year after the earliest start. For example, a 121-day span widens to 365 days,
            ' and 10 days of margin are then added on each side.
            If OldestDate.Subtract(NewestDate).TotalDays < 365 Then OldestDate = NewestDate.AddYears(1)
            CalendarList = DetermineRelevantCalendarItems(NewestDate.AddDays(-10), OldestDate.AddDays(10))

            ' Each pass recomputes dependent rows from the previous pass's Timeline, so a change
            ' travels one dependency link per pass. In a chain A→B→C, pass one moves B and pass
            ' two moves C. Passes repeat while an end date moved or a save happened.
            Do While PushNotice
                TimelineNote = ""
                PushNotice = False
                ' NewTimeline has the input's length, but only delimited rows are copied, in
                ' order. Slots after the last ListRow therefore stay Nothing.
                ReDim NewTimeline(Timeline.Length - 1)
                Dim ListRow As Integer = 0

                'Begin Future Date Impact Review
                '//Redate Task check
                For i = 0 To Timeline.Length - 1
                    If Not String.IsNullOrEmpty(Timeline(i)) AndAlso Timeline(i).Contains(Chr(2)) Then
                        ITEM = (Timeline(i) & "").Split(Chr(2))
                        ' Rows with no dependencies, phases rolled up from their tasks, and rows
                        ' with status Complete are copied unchanged.
                        If Not String.IsNullOrEmpty(ITEM(7)) AndAlso Not NewLoop.Contains("/" & ITEM(8) & "/") AndAlso ITEM(10) <> "Complete" Then
                            NewDate = Nothing

                            ' The appended comma adds a trailing empty entry, which the blank
                            ' check skips. Entries are trimmed, so "A, B" matches IDs A and B.
                            Dim DependsOn() As String = (ITEM(7) & ",").Split(","c)
                            Dim Depend As String
                            Dim ii As Integer
                            Dim CK As Integer
                            For ii = 0 To DependsOn.Length - 1
                                Depend = DependsOn(ii)
                                If Not String.IsNullOrWhiteSpace(Depend) Then
                                    Depend = Depend.Trim
                                    For CK = 0 To Timeline.Length - 1
                                        If CK <> i Then
                                            If Not String.IsNullOrEmpty(Timeline(CK)) AndAlso Timeline(CK).Contains(Chr(2)) Then
                                                Dim CK1() As String = (Timeline(CK) & "").Split(Chr(2))
                                                ' Only the first row carrying a dependency's ID is
                                                ' used. NewDate ends as the latest of the working
                                                ' days after each dependency's end; for example,
                                                ' ends on Friday and Tuesday yield the working day
                                                ' after Tuesday.
                                                If CK1(8) = Depend Then
                                                    ' With one day to add, a working-day end yields the
                                                    ' next working day: a Friday end with no calendar
                                                    ' items gives Monday.
                                                    NextDate = AddBusinessDaysToDate(CCDate(CK1(4)), 1, CalendarList, ITEM(6))
                                                    '//end of chain, calculated end date is start date
                                                    If NewDate = Nothing Then
                                                        NewDate = NextDate
                                                    Else
                                                        If NextDate > NewDate Then NewDate = NextDate
                                                    End If
                                                    Exit For
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                            Next

                            ' Nothing here means no dependency ID matched another row, so the row
                            ' keeps its dates.
                            If NewDate = Nothing Then
                                NewTimeline(ListRow) = Timeline(i)
                            Else
                                Dim TaskFinished As Boolean = False

                                Dim PhaseEstimateLoop As Integer = -1
                                ' A row linked to a task index (field 0 such as ">5") is frozen
                                ' once that task has an actual finish. Index 0 is not looked up,
                                ' and an index the arrays lack ends in the empty Catch, leaving
                                ' the row movable.
                                If StringSafe(ITEM(0)).StartsWith(">") Then
                                    PhaseEstimateLoop = CCInt(ITEM(0).Replace(">", ""))

                                    If PhaseEstimateLoop > 0 Then
                                        Try
                                            If Not String.IsNullOrEmpty(PRJ.TaskActualFinish(PhaseEstimateLoop)) Then
                                                TaskFinished = True
                                            End If
                                        Catch EX As Exception
                                        End Try
                                    End If
                                End If

                                DateChanged = False

                                If Not TaskFinished Then
                                    ' Changing only the start marks the row for saving but does
                                    ' not force another pass, because dependents read end dates.
                                    If ITEM(3) <> DateIze(NewDate) Then
                                        ITEM(3) = DateIze(NewDate)
                                        DateChanged = True
                                    End If

                                    ' End = start plus field 9 working days. Duration 0 keeps end
                                    ' equal to start; duration 2 from a Thursday with no calendar
                                    ' items ends on Monday.
                                    NextDate = AddBusinessDaysToDate(CCDate(ITEM(3)), CCInt(ITEM(9)), CalendarList, ITEM(6))

                                    If ITEM(4) <> DateIze(NextDate) Then
                                        ITEM(4) = DateIze(NextDate)
                                        DateChanged = True
                                        ' The end moved, so rows depending on this one need
                                        ' another pass.
                                        PushNotice = True

                                        ' PhaseEstimateLoop above -1 means the row links to a task
                                        ' index, including 0.
                                        If Not TaskFinished And PhaseEstimateLoop > -1 Then
                                            Dim AssignMsg As String = "Project " & PRJ.Number & ":  " & PRJ.Title & CrLf & CrLf
                                            PRJ.TaskRequestFinish(PhaseEstimateLoop) = DateIze(NextDate)
                                            ' Each entry is "index Chr(2) new date Chr(8)". The
                                            ' list is sent with this pass's save and cleared after
                                            ' it.
                                            ControlRecord &= PhaseEstimateLoop & Chr(2) & PRJ.TaskRequestFinish(PhaseEstimateLoop) & Chr(8)

                                            Dim TaskSlot As Integer = -1
                                            ' A task moved on several passes reuses its slot, so
                                            ' only its last due date is sent. Each ReDim leaves an
                                            ' extra slot with an empty TaskNo, and the send loop
                                            ' skips those slots.
                                            If DelayedTasks Is Nothing OrElse DelayedTasks.Length < 1 Then
                                                ReDim DelayedTasks(1)
                                                TaskSlot = 0
                                            Else
                                                For SlotCheck As Integer = 0 To DelayedTasks.Length - 1
                                                    If Not String.IsNullOrEmpty(DelayedTasks(SlotCheck).TaskNo) AndAlso DelayedTasks(SlotCheck).TaskNo = PhaseEstimateLoop.ToString Then
                                                        TaskSlot = SlotCheck
                                                        Exit For
                                                    End If
                                                Next
                                                If TaskSlot = -1 Then
                                                    TaskSlot = DelayedTasks.Length
                                                    ReDim Preserve DelayedTasks(TaskSlot + 1)
                                                End If
                                            End If

                                            DelayedTasks(TaskSlot).TaskNo = PhaseEstimateLoop.ToString
                                            DelayedTasks(TaskSlot).DueDate = PRJ.TaskRequestFinish(PhaseEstimateLoop)
                                            DelayedTasks(TaskSlot).Subject = "Project " & PRJ.Number & " Task #" & PhaseEstimateLoop
                                            DelayedTasks(TaskSlot).Message = AssignMsg & PRJ.TaskDescription(PhaseEstimateLoop) & CrLf & CrLf & "*** Please only update tasks using Project Tracker ***" & CrLf
                                            DelayedTasks(TaskSlot).Reminder = "24"
                                            DelayedTasks(TaskSlot).Recipient = PRJ.TaskAssignedTo(PhaseEstimateLoop)
                                            DelayedTasks(TaskSlot).TaskID = PRJ.TaskID(PhaseEstimateLoop)
                                            DelayedTasks(TaskSlot).Sender = PRJ.TaskAssignedBy(PhaseEstimateLoop)
                                        End If
                                    End If
                                End If

                                ' TimelineNote gathers each changed row, Chr(8)-separated. It
                                ' feeds both this pass's save and the loop's repeat check.
                                If DateChanged Then
                                    NewTimeline(ListRow) = String.Join(Chr(2), ITEM)
                                    TimelineNote &= (NewTimeline(ListRow) & Chr(8))
                                Else
                                    NewTimeline(ListRow) = Timeline(i)
                                End If

                            End If

                        Else
                            NewTimeline(ListRow) = Timeline(i)
                        End If
                        ListRow += 1
                    End If
                Next

                '//Update dates
                Try
                    ' Saving happens only outside report-only mode.
                    If String.IsNullOrEmpty(ReportOnly) Then
                        Dim STD As String = "UPDATE_TIMELINE " & PRJ.Number & Chr(3) & UpdateType & Chr(3)
                        Dim RedateLogLine As String = UserName & " triggered timeline re-date on " & NewNow & "." & CrLf
                        If Not RedateLogged Then
                            RedateLogged = True
                        Else
                            RedateLogLine = ""
                        End If
                        ' A save is sent only in edit mode when this pass changed rows. The
                        ' command is "UPDATE_TIMELINE <number>", then the update type,
                        ' "MULTI_EDIT", the changed rows, the control entries and the log line,
                        ' separated by Chr(3). CR characters are removed and LF becomes Chr(4).
                        If IEditMode And Not String.IsNullOrEmpty(TimelineNote) Then
                            Dim ThisData As String = ""
                            STD &= "MULTI_EDIT" & Chr(3) & TimelineNote.Replace(vbCr, "").Replace(Chr(10), Chr(4)) & Chr(3) & ControlRecord.Replace(vbCr, "").Replace(Chr(10), Chr(4)) & Chr(3) & RedateLogLine.Replace(vbCr, "").Replace(Chr(10), Chr(4))
                            ThisData = GetDataGeneral(STD, 30)
                            ' Any reply not starting with "OK" is collected and shown once at the
                            ' end. Exceptions from the call fall into the empty Catch below.
                            If Not ThisData.StartsWith("OK") Then
                                ReportString &= ThisData & CrLf
                            End If
                            ControlRecord = ""
                            ' After a save, another pass always runs. It ends the loop when that
                            ' pass changes nothing or repeats the same rows.
                            PushNotice = True
                        End If
                    End If
                Catch ex As Exception
                End Try

                Revisions += 1
                ' The loop exits when no end date moved, when the changed rows equal the previous
                ' pass's, or when the pass count exceeds the number of rows in PRJ.Timeline. The
                ' last case is treated as a dependency cycle.
                If Not PushNotice Or SpecialControlItem = TimelineNote Or Revisions > PRJ.Timeline.Length Then
                    If Revisions > PRJ.Timeline.Length Then
                        If String.IsNullOrEmpty(ReportOnly) Then
                            ' In interactive mode a cycle is only reported; the rows from the last
                            ' pass still go through the phase rollup and save.
                            MsgBox("Timeline Re-Date could not be completed due to a circular loop in dependencies.  Please verify and fix dependency assignments.")
                        Else
                            ' ByRef ReportOnly carries the cycle message back to the caller.
                            ReportOnly = "There is a circular loop in dependencies."
                            Return NewTimeline
                        End If
                    End If
                    Exit Do
                End If

                ' The next pass reads this pass's results.
                Timeline = NewTimeline
                SpecialControlItem = TimelineNote
            Loop

            'TIMELINE DEPENDENCY UPDATE COMPLETE - IF REVIEWING DEPENDENCIES, ABORT HERE
            If Not String.IsNullOrEmpty(ReportOnly) Then Return NewTimeline

            '//Update phase start and end dates
            ControlRecord = ""
            ' The rollup starts with no open phase. A phase is written back when the next
            ' rolled-up phase is reached, or after the loop.
            LastPhaseRow = -1
            LastPhase = Nothing

            ' Sentinels set ten years ahead and ten years back. If no task moves them, the phase
            ' keeps its own dates.
            PhaseStartDate = DateIze(NewNow.AddYears(10))
            PhaseEndDate = DateIze(NewNow.AddYears(-10))
            PhaseUpdate = False

            CountCompleted = 0
            CountInProgress = 0
            CountNotStarted = 0

            ' SelectTimeline is normally the same array as NewTimeline, so the writes below change
            ' the rows that are returned.
            If NewTimeline IsNot Nothing AndAlso NewTimeline.Length > 0 Then
                SelectTimeline = NewTimeline
            Else
                SelectTimeline = Timeline
            End If

            For i = 0 To SelectTimeline.Length - 1
                If Not String.IsNullOrEmpty(SelectTimeline(i)) AndAlso SelectTimeline(i).Contains(Chr(2)) Then
                    Dim CHK As String() = (SelectTimeline(i) & "").Split(Chr(2))
                    ' Reaching a rolled-up phase closes the previous one. Its dates become the
                    ' minimum start and maximum end of the tasks seen since, and its status comes
                    ' from the counts.
                    If CHK(2) = "Phase" AndAlso NewLoop.Contains("/" & CHK(8) & "/") Then
                        '//Update control record
                        If LastPhaseRow <> -1 Then
                            If DateIze(NewNow.AddYears(10)) <> PhaseStartDate Then LastPhase(3) = PhaseStartDate
                            If DateIze(NewNow.AddYears(-10)) <> PhaseEndDate Then LastPhase(4) = PhaseEndDate

                            ' No complete and no in-progress tasks gives Not Started, including a
                            ' phase with no tasks. No not-started and no in-progress tasks gives
                            ' Complete. Two complete plus one not started gives In Progress.
                            If CountCompleted = 0 And CountInProgress = 0 Then
                                LastPhase(10) = "Not Started"
                            ElseIf CountNotStarted = 0 And CountInProgress = 0 Then
                                LastPhase(10) = "Complete"
                            Else
                                LastPhase(10) = "In Progress"
                            End If

                            SelectTimeline(LastPhaseRow) = String.Join(Chr(2), LastPhase)
                            TimelineNote &= SelectTimeline(LastPhaseRow) & Chr(8)
                        End If

                        CountNotStarted = 0
                        CountCompleted = 0
                        CountInProgress = 0

                        LastPhase = CHK
                        LastPhaseRow = i

                        PhaseStartDate = DateIze(NewNow.AddYears(10))
                        PhaseEndDate = DateIze(NewNow.AddYears(-10))
                        PhaseUpdate = False
                    ElseIf CHK(2) = "Task" And LastPhaseRow <> -1 Then
                        '//Update dates
                        If CHK(0).StartsWith(">") Then
                            'Adjust task phase code to actual values
                            Dim TaskLoop As Integer = CCInt(CHK(0).Replace(">", ""))
                            ' A linked task with an actual finish counts as complete, a non-blank
                            ' task note as in progress, and anything else as not started. Unlinked
                            ' rows use field 10, where unknown values count as not started.
                            If Not String.IsNullOrEmpty(PRJ.TaskActualFinish(TaskLoop)) Then
                                CountCompleted += 1
                            ElseIf Not String.IsNullOrWhiteSpace(PRJ.TaskNote(TaskLoop)) Then
                                CountInProgress += 1
                            Else
                                CountNotStarted += 1
                            End If
                        Else
                            Select Case CHK(10)
                                Case "In Progress"
                                    CountInProgress += 1
                                Case "Complete"
                                    CountCompleted += 1
                                Case "Not Started"
                                    CountNotStarted += 1
                                Case Else
                                    CountNotStarted += 1
                            End Select
                        End If

                        ' Dates are compared through CCDate, but the row's original strings are
                        ' stored.
                        If CCDate(PhaseStartDate) > CCDate(CHK(3)) Then PhaseStartDate = CHK(3)
                        If CCDate(PhaseEndDate) < CCDate(CHK(4)) Then PhaseEndDate = CHK(4)
                        PhaseUpdate = True
                    End If
                End If
            Next

            ' The last phase is written back only when at least one task followed it, unlike
            ' phases closed inside the loop.
            If LastPhaseRow <> -1 And PhaseUpdate = True Then
                If DateIze(NewNow.AddYears(10)) <> PhaseStartDate Then LastPhase(3) = PhaseStartDate
                If DateIze(NewNow.AddYears(-10)) <> PhaseEndDate Then LastPhase(4) = PhaseEndDate

                If CountCompleted = 0 And CountInProgress = 0 Then
                    LastPhase(10) = "Not Started"
                ElseIf CountNotStarted = 0 And CountInProgress = 0 Then
                    LastPhase(10) = "Complete"
                Else
                    LastPhase(10) = "In Progress"
                End If

                SelectTimeline(LastPhaseRow) = String.Join(Chr(2), LastPhase)
                TimelineNote &= SelectTimeline(LastPhaseRow) & Chr(8)
            End If

            ' TimelineNote still holds the rows from the last dependency pass, so they are sent
            ' again together with the phase rows. ControlRecord was cleared above, so its field is
            ' empty.
            If Not String.IsNullOrEmpty(TimelineNote) Then
                Try
                    Dim STD As String = "UPDATE_TIMELINE " & PRJ.Number & Chr(3) & UpdateType & Chr(3)
                    Dim RedateLogLine As String = UserName & " triggered timeline re-date on " & NewNow & "." & CrLf
                    If Not RedateLogged Then
                        RedateLogged = True
                    Else
                        RedateLogLine = ""
                    End If
                    ' This save runs only in edit mode; report-only calls have already returned.
                    If IEditMode Then
                        Dim ThisData As String = ""
                        STD &= "MULTI_EDIT" & Chr(3) & TimelineNote.Replace(vbCr, "").Replace(Chr(10), Chr(4)) & Chr(3) & ControlRecord.Replace(vbCr, "").Replace(Chr(10), Chr(4)) & Chr(3) & RedateLogLine.Replace(vbCr, "").Replace(Chr(10), Chr(4))
                        ThisData = GetDataGeneral(STD, 30)
                        If Not ThisData.StartsWith("OK") Then
                            ReportString &= ThisData & CrLf
                        End If
                    End If
                Catch ex As Exception
                End Try
                NewTimeline = SelectTimeline
            End If
        End If

        ' Report-only calls never reach this point. Slots with an empty TaskNo are the extra ones
        ' left by ReDim.
        If DelayedTasks IsNot Nothing AndAlso DelayedTasks.Length > 0 Then
            For MMAM As Integer = 0 To DelayedTasks.Length - 1
                If Not String.IsNullOrEmpty(DelayedTasks(MMAM).TaskNo) Then
                    UpdateTask(DelayedTasks(MMAM).DueDate, DelayedTasks(MMAM).Subject, DelayedTasks(MMAM).Message, DelayedTasks(MMAM).Reminder, DelayedTasks(MMAM).Recipient, DelayedTasks(MMAM).TaskID, DelayedTasks(MMAM).Sender)
                End If
            Next
        End If

        ' Failures from every save in this call are reported in one message box.
        If Not String.IsNullOrEmpty(ReportString) Then MsgBox("Unable to save the timeline re-date:" & CrLf & CrLf & ReportString)
        Return NewTimeline
    End Function

    ''' <summary>
    ''' Sums field 5 over every delimited row, phases included. A Task row qualifies when its
    ''' resource is non-empty without "(" and it links to a task; if that task is finished, the row
    ''' adds that task's TaskHours instead. For example, a finished task planned at 8 hours with 10
    ''' recorded adds 10.
    ''' </summary>
    Friend Function ComputeTotalHours(PRJ As ProjectType) As Double
        If PRJ.Timeline Is Nothing OrElse PRJ.Timeline.Length < 1 Then Return 0

        Dim AcmHours As Double = 0

        For i As Integer = 0 To PRJ.Timeline.Length - 1
            If StringSafe(PRJ.Timeline(i)).Contains(Chr(2)) Then
                Dim CHK() As String = PRJ.Timeline(i).Split(Chr(2))
                If CHK(2) = "Task" AndAlso (Not String.IsNullOrEmpty(CHK(6)) And Not CHK(6).Contains("(") And CHK(0).Contains(">")) Then
                    Dim CC As Integer = CCInt(CHK(0).Replace(">", ""))
                    If Not String.IsNullOrEmpty(PRJ.TaskActualFinish(CC)) Then
                        AcmHours += PRJ.TaskHours(CC)
                    Else
                        AcmHours += CCDbl(CHK(5))
                    End If
                Else
                    AcmHours += CCDbl(CHK(5))
                End If
            End If
        Next

        Return AcmHours
    End Function
    ''' <summary>
    ''' Summation of projected and actual hours spent and remaining for a project
    ''' </summary>
    ''' <param name="PRJ">ProjectType</param>
    ''' <returns>AcmTotalPredicted, AcmTimeline, AcmCompletedPhase, AcmInProgress, AcmTotal - AcmCompleted separated by "/"</returns>
    ''' <remarks>AcmTotal = Direct task and personal hour total from Effort Estimates
    ''' AcmTotalPredicted = Total predicted hours from Timeline
    ''' AcmCompleted = Total completed hours from Timeline
    ''' AcmInProgress = Timeline hours not yet completed
    ''' </remarks>
    Friend Function HoursReport(PRJ As ProjectType) As String
        ' AcmCompleted counts only the TaskHours of finished linked tasks. AcmCompletedPhase also
        ' adds field 5 of any other row whose status is Complete.
        Dim AcmTotal As Double = 0
        Dim AcmTotalPredicted As Double = 0
        Dim AcmCompleted As Double = 0
        Dim AcmInProgress As Double = 0
        Dim AcmCompletedPhase As Double = 0
        Dim AcmTimeline As Double = 0

        If PRJ.Timeline IsNot Nothing AndAlso PRJ.Timeline.Length > 0 Then
            For i As Integer = 0 To PRJ.Timeline.Length - 1
                If StringSafe(PRJ.Timeline(i)).Contains(Chr(2)) Then
                    Dim CHK() As String = PRJ.Timeline(i).Split(Chr(2))
                    AcmTimeline += CCDbl(CHK(5))
                    If CHK(2) = "Task" AndAlso (Not String.IsNullOrEmpty(CHK(6)) And Not CHK(6).Contains("(") And CHK(0).Contains(">")) Then
                        Dim CC As Integer = CCInt(CHK(0).Replace(">", ""))
                        If Not String.IsNullOrEmpty(PRJ.TaskActualFinish(CC)) Then
                            AcmTotalPredicted += PRJ.TaskHours(CC)
                            AcmCompleted += PRJ.TaskHours(CC)
                            AcmCompletedPhase += PRJ.TaskHours(CC)
                        Else
                            AcmTotalPredicted += CCDbl(CHK(5))
                        End If
                    Else
                        AcmTotalPredicted += CCDbl(CHK(5))
                        ' The length check keeps rows with fewer than eleven fields from failing
                        ' on field 10.
                        If CHK.Length > 10 AndAlso CHK(10) = "Complete" Then AcmCompletedPhase += CCDbl(CHK(5))
                    End If
                End If
            Next
        End If

        ' AcmTotal covers every TaskHours entry, finished or not, so the last returned value is
        ' that total minus the hours of finished linked tasks.
        If PRJ.TaskHours IsNot Nothing AndAlso PRJ.TaskHours.Length > 0 Then
            For i As Integer = 0 To PRJ.TaskHours.Length - 1
                AcmTotal += PRJ.TaskHours(i)
            Next

        End If

        ' Remaining hours have a fallback. For example, AcmTimeline 40 with AcmCompletedPhase 50
        ' gives -10, so AcmTotalPredicted 60 minus 50 = 10 is used instead; if that is also
        ' negative, the result is 0.
        AcmInProgress = AcmTimeline - AcmCompletedPhase
        If AcmInProgress < 0 Then AcmInProgress = AcmTotalPredicted - AcmCompletedPhase
        If AcmInProgress < 0 Then AcmInProgress = 0

        Return DoubleToShortString(AcmTotalPredicted) & "/" & DoubleToShortString(AcmTimeline) & "/" & DoubleToShortString(AcmCompletedPhase) & "/" & DoubleToShortString(AcmInProgress) & "/" & DoubleToShortString(AcmTotal - AcmCompleted)
    End Function

    Friend Function DoubleToShortString(InVal As Double) As String
        ' The value always has two decimals and uses the current culture's separator, e.g. 3 gives
        ' "3.00".
        Return InVal.ToString("0.00")
    End Function

    ''' <summary>
    ''' Returns the master items overlapping StartDate to EndDate inclusive. For each item of type
    ''' 20, 21 or 22 among them, it adds one generated item per year from StartDate.Year to
    ''' EndDate.Year, so a rule item is expanded only if its own stored dates overlap the window.
    ''' Generated items set only start, end, type and description.
    ''' </summary>
    Friend Function DetermineRelevantCalendarItems(StartDate As Date, EndDate As Date) As List(Of CalendarItemStructure)
        'Get relevant items as complete list
        Dim RelevantCalendarItems As List(Of CalendarItemStructure)

        'Hard Coded Date Items
        Dim ItemStart As DateTime
        Dim ItemEnd As DateTime
        Dim NewItem As CalendarItemStructure

        'Routed Coded Date Items
        Dim RuleData() As String
        Dim TargetWeekday As DayOfWeek
        Dim DOI As Integer
        Dim DayOne As DateTime

        'Pull all relevant records
        RelevantCalendarItems = CalendarListMaster.FindAll(Function(CI As CalendarItemStructure) CI.StartDate <= EndDate AndAlso CI.EndDate >= StartDate)

        Dim NewRelevantItems As New List(Of CalendarItemStructure)

        For Each CI As CalendarItemStructure In RelevantCalendarItems
            'Default Relevant
            Select Case CI.ItemType
                ' Appending "///" gives every rule at least four parts; missing parts read as 0
                ' through CCInt.
                Case 22
                    'WEEK_OF_MONTH/DAY_OF_WEEK/MONTH/NUMBER_OF_DAYS
                    RuleData = (CI.Rule & "///").Split("/"c)

                    ' A value outside 1–7 leaves TargetWeekday as set for the previous rule item,
                    ' or Sunday (enum value 0) for the first one.
                    Select Case CCInt(RuleData(1))
                        Case 1
                            TargetWeekday = DayOfWeek.Sunday
                        Case 2
                            TargetWeekday = DayOfWeek.Monday
                        Case 3
                            TargetWeekday = DayOfWeek.Tuesday
                        Case 4
                            TargetWeekday = DayOfWeek.Wednesday
                        Case 5
                            TargetWeekday = DayOfWeek.Thursday
                        Case 6
                            TargetWeekday = DayOfWeek.Friday
                        Case 7
                            TargetWeekday = DayOfWeek.Saturday
                    End Select

                    ' Example: a week number of 5 for Monday jumps to the fifth Monday. In a month
                    ' with four Mondays that lands in the next month, and the loop below steps
                    ' back one week, so 5 acts as "last".
                    For DOI = StartDate.Year To EndDate.Year
                        ' Starts at 08:00 on day 1 of the month in rule part 2, for year DOI.
                        ItemStart = CCDate(RuleData(2) & "/1/" & DOI).AddHours(8)

                        Do Until ItemStart.DayOfWeek = TargetWeekday
                            ItemStart = ItemStart.AddDays(1)
                        Loop

                        DayOne = ItemStart
                        ItemStart = ItemStart.AddDays(7 * (CCInt(RuleData(0)) - 1))

                        Do Until DayOne.Month = ItemStart.Month
                            ItemStart = ItemStart.AddDays(-7)
                        Loop

                        ' A 2-day rule starting Thursday 08:00 ends Friday 08:00.
                        ItemEnd = ItemStart.AddDays(CCInt(RuleData(3)) - 1)

                        'Add to complete list
                        NewItem = Nothing
                        NewItem.StartDate = ItemStart
                        NewItem.EndDate = ItemEnd
                        NewItem.ItemType = CI.ItemType
                        NewItem.Description = CI.Description
                        NewRelevantItems.Add(NewItem)
                    Next

                    CI.StartDate = Nothing
                    CI.EndDate = Nothing
                ' The month and day of the stored dates are moved into each year, running from
                ' 08:00 on the start day to 17:00 on the end day.
                Case 20, 21
                    'Relevant default dates
                    'Always check all years within range as dates can change yearly
                    For DOI = StartDate.Year To EndDate.Year
                        'Move to current year
                        ItemStart = CCDate(CI.StartDate.Month & "/" & CI.StartDate.Day & "/" & CStr(DOI)).AddHours(8)
                        ItemEnd = CCDate(CI.EndDate.Month & "/" & CI.EndDate.Day & "/" & CStr(DOI)).AddHours(17)

                        'Weekend correction
                        If ItemStart.DayOfWeek = DayOfWeek.Saturday Then
                            ' A Saturday-only occurrence becomes Friday 08:00 to 17:00.
                            If ItemEnd.DayOfWeek = DayOfWeek.Saturday Then
                                'Both new start and new end are Saturday, move to last week
                                ItemStart = ItemStart.AddDays(-1)
                                ItemEnd = ItemStart.AddHours(9)
                            Else
                                ' The start moves back by the stored length and the end becomes
                                ' start plus length plus two days, at 17:00. A Saturday–Sunday
                                ' item stored exactly one day apart becomes Friday 08:00 to Monday
                                ' 17:00.
                                ItemStart = ItemStart.AddDays((CI.StartDate - CI.EndDate).TotalDays)
                                ItemEnd = ItemStart.AddDays((CI.EndDate - CI.StartDate).TotalDays + 2).AddHours(9)
                            End If
                        ElseIf ItemStart.DayOfWeek = DayOfWeek.Sunday Then
                            'New Start Date Is Sunday - Move To Monday
                            ItemStart = ItemStart.AddDays(1)
                            ItemEnd = ItemEnd.AddDays(1)
                        ElseIf CI.ItemType = 21 And ItemStart.DayOfWeek = DayOfWeek.Tuesday And Not (ItemEnd.Month = 12 And ItemEnd.Day = 25) Then
                            ItemStart = ItemStart.AddDays(-1)
                            ItemEnd = ItemEnd.AddDays(-1)
                        ElseIf CI.ItemType = 21 And ItemEnd.DayOfWeek = DayOfWeek.Thursday Then
                            ItemStart = ItemStart.AddDays(1)
                            ItemEnd = ItemEnd.AddDays(1)
                        ElseIf ItemEnd.DayOfWeek = DayOfWeek.Saturday Then
                            ItemStart = ItemStart.AddDays(-1)
                            ItemEnd = ItemEnd.AddDays(-1)
                        End If

                        NewItem = Nothing
                        NewItem.StartDate = ItemStart
                        NewItem.EndDate = ItemEnd
                        NewItem.ItemType = CI.ItemType
                        NewItem.Description = CI.Description
                        NewRelevantItems.Add(NewItem)
                    Next

                    CI.StartDate = Nothing
                    CI.EndDate = Nothing
            End Select
        Next

        ' The result holds both the master matches and their generated per-year copies.
        RelevantCalendarItems.AddRange(NewRelevantItems)
        Return RelevantCalendarItems
    End Function

    ''' <summary>
    ''' Counts working days starting with StartDate itself until |NumDays|+1 have been counted,
    ''' stepping forward or backward by the sign, and returns the last day counted. A weekend day
    ''' counts only when a general-override item starts on it. A weekday counts unless a
    ''' resource-specific item for Resource starts on it and no general override does. Matching
    ''' compares the full DateTime with =.
    ''' </summary>
    Friend Function AddBusinessDaysToDate(StartDate As Date, NumDays As Integer, CalendarList As List(Of CalendarItemStructure), Resource As String) As Date
        ' Zero days returns StartDate unchanged, even if it is not a working day.
        If NumDays = 0 Then Return StartDate

        Dim NewDate As Date = StartDate
        Dim DayCount As Integer = 0
        Dim GOA As List(Of CalendarItemStructure)
        Dim EOA As List(Of CalendarItemStructure)
        Dim MathDir As Integer

        MathDir = 1
        If NumDays < 0 Then
            MathDir = -1
        End If

        If CalendarList Is Nothing OrElse CalendarList.Count < 1 Then
            ' A window is built locally when no list was passed, ±(10 + 2|N|) days; N = 5 gives 20
            ' days on each side. Reassigning the ByVal parameter leaves the caller's variable
            ' unchanged.
            CalendarList = DetermineRelevantCalendarItems(StartDate.AddDays(-10 - (2 * Math.Abs(NumDays))), StartDate.AddDays(10 + (2 * Math.Abs(NumDays))))
        End If

        ' Example: Friday +1 with no items counts Friday as 1, skips the weekend and counts Monday
        ' as 2, returning Monday. A non-working start is not counted, so Saturday +1 returns
        ' Tuesday.
        Do While DayCount < Math.Abs(NumDays) + 1
            GOA = CalendarList.FindAll(Function(CI As CalendarItemStructure) CI.ItemType = CalendarItemType.GeneralOverride AndAlso CI.StartDate = NewDate)
            EOA = CalendarList.FindAll(Function(CI As CalendarItemStructure) CI.ItemType = CalendarItemType.ResourceSpecific AndAlso CI.StartDate = NewDate AndAlso CI.Description = Resource)

            Select Case NewDate.DayOfWeek
                Case DayOfWeek.Saturday, DayOfWeek.Sunday
                    If GOA.Count > 0 Then DayCount += 1
                Case Else
                    If GOA.Count > 0 Then
                        DayCount += 1
                    Else
                        If EOA.Count > 0 Then
                        Else
                            DayCount += 1
                        End If
                    End If
            End Select

            NewDate = NewDate.AddDays(1 * MathDir)
        Loop

        ' Undoes the final step taken past the last counted day.
        Return NewDate.AddDays(-1 * MathDir)
    End Function

    ''' <summary>
    ''' Moves a weekend start to Monday first, then steps in the sign's direction, counting only
    ''' Monday to Friday. Friday +1 gives Monday; Saturday −1 gives Friday by way of Monday.
    ''' Calendar items are not consulted.
    ''' </summary>
    Public Function AddBusinessDaysToDateOld(StartDate As Date, NumDays As Integer) As Date
        'redated dates always go to Fri when ending on weekend
        If NumDays = 0 Then Return StartDate

        If StartDate.DayOfWeek = DayOfWeek.Saturday Then StartDate = StartDate.AddDays(2)
        If StartDate.DayOfWeek = DayOfWeek.Sunday Then StartDate = StartDate.AddDays(1)

        Dim NewDate As Date = StartDate
        Dim MathDir As Integer = 1

        If NumDays < 0 Then
            MathDir = -1
            NumDays = Math.Abs(NumDays)
        End If

        Do While NumDays > 0
            NewDate = NewDate.AddDays(MathDir)

            If NewDate.DayOfWeek = DayOfWeek.Saturday Or NewDate.DayOfWeek = DayOfWeek.Sunday Then
            Else
                NumDays -= 1
            End If
        Loop

        Return NewDate
    End Function

    ''' <summary>
    ''' Moves InDate one day at a time, back by default or forward with FutureOnly, until it lands
    ''' on a usable day. A weekday is usable when a general override covers it or no other item
    ''' does; a weekend day is usable only with a general override. Saturday with no items gives
    ''' Friday, or Monday with FutureOnly.
    ''' </summary>
    Public Function FixBusinessDate(InDate As Date, Optional FutureOnly As Boolean = False) As Date
        Dim CalendarList As List(Of CalendarItemStructure)
        ' The ±10 day window matches the ten-step limit, so every checked day lies inside the
        ' loaded list.
        CalendarList = DetermineRelevantCalendarItems(InDate.AddDays(-10), InDate.AddDays(10))
        Dim DayCount As Integer = 0
        Dim NewDate As DateTime = InDate

        ' OnDay reads InDate as each step changes it, because the lambda captures the variable
        ' rather than its value.
        Do While DayCount < 10
            ' An item counts on the day it starts (a generated one at 8 o'clock) and on each later day it still runs into.
            Dim OnDay = Function(CI As CalendarItemStructure) CI.StartDate.Date = InDate.Date OrElse (CI.StartDate < InDate.Date AndAlso CI.EndDate > InDate.Date)
            Dim GOA As List(Of CalendarItemStructure) = CalendarList.FindAll(Function(CI As CalendarItemStructure) CI.ItemType = CalendarItemType.GeneralOverride AndAlso OnDay(CI))
            ' GOD counts every non-override item, including resource-specific items for any
            ' resource.
            Dim GOD As List(Of CalendarItemStructure) = CalendarList.FindAll(Function(CI As CalendarItemStructure) CI.ItemType <> CalendarItemType.GeneralOverride AndAlso OnDay(CI))

            If InDate.DayOfWeek = DayOfWeek.Saturday Or InDate.DayOfWeek = DayOfWeek.Sunday Then
                'Updated weekend adjustment to still adjust to Friday (or Monday if FutureOnly) if holiday falls on weekend
                If GOA.Count > 0 Then
                    Return InDate
                Else
                    If FutureOnly Then
                        InDate = InDate.AddDays(1)
                    Else
                        InDate = InDate.AddDays(-1)
                    End If
                End If
            Else
                If GOA.Count > 0 Or GOD.Count = 0 Then
                    Return InDate
                Else
                    If FutureOnly Then
                        InDate = InDate.AddDays(1)
                    Else
                        InDate = InDate.AddDays(-1)
                    End If
                End If
            End If

            DayCount += 1
        Loop

        ' After ten moves without a usable day, the original input date is returned.
        Return NewDate
    End Function


    ''' <summary>
    ''' Saturday gives Friday, or Monday (+2) with FutureOnly. Sunday gives Monday in both modes. No
    ''' calendar items are used.
    ''' </summary>
    Friend Function FixBusinessDateOld(InDate As Date, Optional FutureOnly As Boolean = False) As Date
        If InDate.DayOfWeek = DayOfWeek.Saturday Then
            If Not FutureOnly Then
                Return InDate.AddDays(-1)
            Else
                Return InDate.AddDays(2)
            End If
        End If
        If InDate.DayOfWeek = DayOfWeek.Sunday Then
            Return InDate.AddDays(1)
        End If
        Return InDate
    End Function

    Friend Function CleanInput(InVal As String) As String
        ' Strips Chr(0) through Chr(8), which include the Chr(2), Chr(3), Chr(4) and Chr(8)
        ' separators used in timeline rows and save commands. The cleaned text therefore cannot
        ' add fields or records.
        Return StringSafe(InVal).Replace(Chr(0), "").Replace(Chr(1), "").Replace(Chr(2), "").Replace(Chr(3), "").Replace(Chr(4), "").Replace(Chr(5), "").Replace(Chr(6), "").Replace(Chr(7), "").Replace(Chr(8), "")
    End Function
    Friend Function CleanInputAll(InVal As String) As String
        ' Same as CleanInput, but also removes Chr(9), the tab character.
        Return StringSafe(InVal).Replace(Chr(0), "").Replace(Chr(1), "").Replace(Chr(2), "").Replace(Chr(3), "").Replace(Chr(4), "").Replace(Chr(5), "").Replace(Chr(6), "").Replace(Chr(7), "").Replace(Chr(8), "").Replace(Chr(9), "")
    End Function

    ''' <summary>
    ''' Val reads only the leading number, always with "." as the decimal point, and CInt rounds
    ''' half to even. "12abc" gives 12, "2.5" gives 2 and "3.7" gives 4; a value too large for
    ''' Integer returns 0 through the Catch.
    ''' </summary>
    Friend Function CCInt(ByVal X As String) As Integer
        Try
            Return CInt(Val(X))
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Same as CCInt, but the range is that of Long.
    ''' </summary>
    Friend Function CCLng(ByVal X As String) As Long
        Try
            Return CLng(Val(X))
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Friend Function CCDbl(ByVal X As String) As Double
        Try
            ' Null or empty input returns 0; otherwise Val's leading number is returned, e.g.
            ' "1.5h" gives 1.5.
            If Not String.IsNullOrEmpty(X) Then Return Val(X)
        Catch ex As Exception
        End Try
        Return 0
    End Function

End Module
