' Builds the read-only project summary for Project(SI) and sets the rest of the form to match that
' project's state. The method first clears the screen and checks approval. When OkToUpdate is
' False it defers the work to Timer6 instead of building. Otherwise it writes the summary section
' by section into a StringBuilder, using the markers <H1>, <BB> and <II>. Along the way it sets
' button states from the role flags and fills the form-wide flags OpenItems, OpenMilestones,
' OpenTasks, AllAssigned, NotStarted and NotCompleted. At the end it puts the text into
' RichTextBox1, runs FixText2 on each marker, and calls the workload, progress, attachment,
' costing and timeline helpers. InProjectUpdate is True while the build runs.
Imports System.Globalization

Partial Public Class Form3
    Inherits Form

    ''' <summary>
    ''' SI indexes the Project array. A negative SI clears the screen and stops. SkipAssigned keeps
    ''' the assignee combo boxes as they are. SkipJournals skips the costing and validation-plan
    ''' refresh. Either flag also skips the attachment list. Both default to False, which gives the
    ''' full rebuild.
    ''' </summary>
    Friend Sub UpdateProject(ByVal SI As Integer, Optional ByVal SkipJournals As Boolean = False, Optional ByVal SkipAssigned As Boolean = False)
        'A project may have been selected.  Submit information to screen.
        Dim tstr As String
        Dim Temporal As TimeSpan
        Dim dd As Integer
        Dim OverDue As String = ""
        Dim ODN As Integer = 0
        Dim OpenTotal As Integer = 0
        Dim tot2 As Integer
        Dim W As String
        Dim SR As New Text.StringBuilder
        Dim IsNewProject As Boolean = False
        Dim temp As String

        ' Any statement that throws at run time is skipped and execution goes on with the next
        ' one. For example, a date that cannot be converted leaves Temporal and dd holding their
        ' earlier values, and the method keeps appending text. A missing HoursReport field skips
        ' the label assignment without stopping the update.
        On Error Resume Next
        NodeToDelete = Nothing

        DataGridView6.Rows.Clear()
        TextBox108.Text = ""
        TextBox109.Text = ""
        ListBox3.Items.Clear()
        ' Button1 is restored at the end of the method and when the build is put off (OkToUpdate
        ' False). The other Returns before that point leave it disabled.
        Dim previousUpdateButtonState As Boolean = Button1.Enabled

        Button1.Enabled = False ' reduce refreshes
        ' Stays True until the last steps of a completed build, where it is set back to False.
        InProjectUpdate = True

        ' HoursReport returns a slash-separated string, and the label reads its first five fields
        ' in order: total, original estimate, complete, remaining and unassociated. For example,
        ' "120/100/80/40/5" shows Total 120 and In Unassociated Tasks 5.
        Dim ST() As String = HoursReport(Project(SI)).Split("/"c)

        Label224.Text = "HOURS:  Total (Actual + Remaining Planned):  " & ST(0) & ",  Original Plan Est.:  " & ST(1) & ",  Now Complete:  " & ST(2) & ",  Est. Remaining:  " & ST(3) & ",  In Unassociated Tasks:  " & ST(4)

        Label224.ForeColor = Color.Purple
        ToolTip2.SetToolTip(Label224, Label224.Text)

        ComboBox26.SelectedIndex = -1
        ComboBox27.SelectedIndex = -1
        ComboBox28.SelectedIndex = -1
        ComboBox39.SelectedIndex = -1

        ComboBox26.Text = Project(SI).ProductFamily
        ComboBox27.Text = Project(SI).ProgramType
        ComboBox28.Text = Project(SI).Initiative
        ComboBox39.Text = Project(SI).Priority

        ' Runs Button62's click handler directly whenever its caption reads "-". The event
        ' arguments are Nothing.
        If Button62.Text = "-" Then Button62_Click(Button62, Nothing)
        Button53.Enabled = False
        Timer3.Enabled = False
        RichTextBox1.Text = ""
        RichTextBox2.Text = ""
        ' The zoom is reset to 1 on every call, so a 1.2 zoom from a meeting session does not
        ' carry over once InMeeting is False.
        RichTextBox1.ZoomFactor = 1

        If InMeeting Then
            RichTextBox1.ZoomFactor = 1.2
        End If

        ' These shared results start from their most optimistic values. AllAssigned starts True
        ' and is set False by any required but unassigned department. NotStarted and NotCompleted
        ' start empty and collect department names in the Assigned Resources section.
        AllAssigned = True ' default
        NotStarted = ""
        NotCompleted = ""
        ListBox3.Text = ""
        ListBox5.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox128.Text = "0"

        ' With SkipAssigned set, the assignee combo boxes keep whatever text they already show.
        ' Only the summary-related fields are cleared.
        If Not SkipAssigned Then
            ComboBox1.Text = ""
            ComboBox2.Text = ""
            ComboBox3.Text = ""
            ComboBox4.Text = ""
            ComboBox5.Text = ""
            ComboBox6.Text = ""
            ComboBox9.Text = ""
            ComboBox12.Text = ""
            ComboBox13.Text = ""
            ComboBox10.Text = ""
            ComboBox16.Text = ""
            ComboBox17.Text = ""
            ComboBox18.Text = ""
            ComboBox19.Text = ""
            ComboBox20.Text = ""
            ComboBox21.Text = ""
            ComboBox22.Text = ""
            ComboBox30.Text = ""
            ComboBox31.Text = ""
            ComboBox32.Text = ""
            ComboBox33.Text = ""
            ComboBox34.Text = ""
            ComboBox35.Text = ""
            ComboBox36.Text = ""
            ComboBox37.Text = ""
            ComboBox38.Text = ""
            ComboBox40.Text = ""
        End If

        ' A negative index means no project is selected. The clearing above still runs, so the
        ' screen shows blank fields.
        If SI < 0 Then Return

        ' OpenMilestones, OpenTasks and OpenItems all start False. Later sections set them True:
        ' the prototype, sample and feedback sections for unapproved milestones, the task list for
        ' open tasks, and the hold, approval, role and task-ownership checks for OpenItems.
        OpenMilestones = False
        OpenTasks = False

        TextBox112.Text = "(Calculating)"

        OpenItems = False 'assume it's closed.

        Dim ClosedMessage As String = ""

        ' Uses non-short-circuit Or, so both fields are tested. When either the approver or the
        ' approval date is empty and RadioButton1 is checked, the error text is shown and the
        ' method stops before any summary is built.
        If String.IsNullOrEmpty(Project(SI).ApprovedToProceedBy) Or String.IsNullOrEmpty(Project(SI).ApprovedToProceedDate) Then
            If RadioButton1.Checked = True Then
                RichTextBox1.Text = "Error -00999:  Project is marked as Active but does not have approval information.  This project cannot be updated.  Please notify a system administrator."
                InProjectUpdate = False
                Button1.Enabled = False

                Return
            End If
        End If

        ' Tiers above 3 mark a requested project. Once both approval fields are filled, 3 is
        ' subtracted from Tier on the in-memory project record. For example, Tier 5 becomes Tier
        ' 2, and the header below then shows it as a normal tier.
        If Not String.IsNullOrEmpty(Project(SI).ApprovedToProceedDate) And
         Not String.IsNullOrEmpty(Project(SI).ApprovedToProceedBy) Then
            If Project(SI).Tier > 3 Then Project(SI).Tier -= 3
        End If

        ' For a tier of 4 or more, the label subtracts 3 and adds "Requested." For example, a
        ' stored tier of 6 shows as "Tier 3 Requested."
        If Project(PCurrent).Tier < 4 Then
            Label1.Text = "Project " & Project(SI).Number & " - Tier " & Project(SI).Tier
        Else
            Label1.Text = "Project " & Project(SI).Number & " - Tier " & Project(SI).Tier - 3 & " Requested."

        End If

        ' When OkToUpdate is False, the summary is not built on this call. Timer6 is stopped and
        ' started again with a one-second interval, so each call in that second restarts the
        ' countdown. The Update button is put back as it was before returning.
        If OkToUpdate = False Then 'Timer not called, so set it up.
            Timer6.Enabled = False
            Timer6.Interval = 1000
            Timer6.Enabled = True
            Button1.Enabled = previousUpdateButtonState
            Return

        End If
        ' OkToUpdate is False while this build runs and is set back to True only after the text
        ' has been produced. A call made while it is False goes down the deferred path above.
        OkToUpdate = False
        'Cancel pending fill by timer.

        RichTextBox1.Visible = False

        ' React holds the tier after the approval adjustment above. So a stored tier over 3
        ' reaches the "requested - pending review" header only while approval information is still
        ' missing.
        Dim React As Integer

        Dim sstr As String

        React = Project(SI).Tier

        'make sure we aren't looking at a requested project overrides rest of code

        If React < 4 Then

            SR.Append("<H1>Summary of Project " & Project(SI).Number & ", Tier " & React & ", as of " & NewNow.Date & "</H1>" & CrLf)

        Else
            SR.Append("<H1>Summary of Project " & Project(SI).Number & ", Tier " & React - 3 & " requested - pending review.</H1>" & CrLf)

            IsNewProject = True
        End If

        'get array of alt apps...
        Dim appString As String = ""

        ' Collects alternate approvers for this project's product family. AltApp entries have the
        ' form "Family/App", and only entries starting with the family name followed by "/" count.
        ' For example, "Widgets/QA" and "Widgets/Legal" for family Widgets give appString "QA or
        ' Legal". Blank entries are skipped.
        For k As Integer = 0 To AltApp.Length - 1

            If Not String.IsNullOrWhiteSpace(AltApp(k)) Then

                If Not AltApp(k).StartsWith($"{Project(SI).ProductFamily}/") Then
                Else

                    Dim Str As String = AltApp(k).Split("/"c)(1).Trim

                    If String.IsNullOrEmpty(appString) Then
                        appString = Str

                    Else
                        appString = appString & " or " & Str
                    End If
                End If

            End If

        Next

        ' The approval banner is added only for a requested project whose family has at least one
        ' matching alternate approver.
        If IsNewProject Then
            If Not String.IsNullOrEmpty(appString) Then
                SR.Append($"{CrLf}{CrLf}<H1>**********************************************************************{CrLf}")
                SR.Append($"Project is of type {Project(SI).ProductFamily} and requires approval from {appString}.")
                SR.Append($"**********************************************************************</H1>{CrLf}{CrLf}")

            End If

        End If

        SR.Append(CrLf & CrLf & "<BB>Project Overview Section:</BB>" & CrLf & CrLf)
        SR.Append("Primary part affected/project title:  " & Project(SI).Title & CrLf & CrLf)

        ' Every sentence is appended with CrLf line breaks. The markup markers are resolved only
        ' after the whole string is placed in RichTextBox1.
        SR.Append("Submitted " & Project(SI).EnteredDate & " by " & Project(SI).EnteredBy & " for requestor " & Project(SI).Requestor)

        If Not String.IsNullOrEmpty(Project(SI).Customer) Then
            SR.Append(" for customer " & Project(SI).Customer)
        End If

        SR.Append("." & CrLf)

        If Not String.IsNullOrEmpty(Project(SI).ApprovedToProceedDate) Then
            SR.Append("Approved to proceed on " & Project(SI).ApprovedToProceedDate & " by " & Project(SI).ApprovedToProceedBy & "." & CrLf)
        End If

        SR.Append("Requested completion date:  " & Project(SI).RequestedDate)

        ' A rejection date takes priority over the completion state. dd is the requested date
        ' minus the rejection date, in days. For example, requested 10 March and rejected 4 March
        ' gives Temporal -6 days, so dd = 6 and the text says six days "before" the scheduled
        ' date. Label222 shows "N/A" in black.
        If Not String.IsNullOrEmpty(Project(SI).RejectedDate) Then

            Temporal = CCDate(Project(SI).RejectedDate).Subtract(CCDate(Project(SI).RequestedDate))
            dd = 0 - Temporal.Days
            Label222.Text = "N/A"
            Label222.ForeColor = Color.Black

            If dd > 0 Then
                SR.Append(".  " & CrLf & "The project was cancelled/rejected " & DaysMonthsYears(dd) & " before the scheduled completion date." & CrLf)
            End If

            If dd = 0 Then
                SR.Append(".  " & CrLf & "The project was cancelled/rejected on the scheduled completion date." & CrLf)
            End If

            If dd < 0 Then
                SR.Append(".  " & CrLf & "The project was cancelled/rejected " & DaysMonthsYears(Math.Abs(dd)) & " after the scheduled completion date." & CrLf)
            End If

        Else

            ' With no Finish date, the project is still open. The due date is measured against
            ' today's date, not the current time.
            If String.IsNullOrEmpty(Project(SI).Finish) Then
                Temporal = NewNow.Date.Subtract(CCDate(Project(SI).RequestedDate))
                ' dd is the number of days until the requested date. If the date is 10 days ahead,
                ' Temporal is -10 days and dd = 10, which reads "from now". If it was 3 days ago,
                ' dd = -3, which reads "OVERDUE by" three days and turns the label dark red.
                dd = 0 - Temporal.Days

                Label222.Text = Project(SI).RequestedDate
                If dd > 0 Then
                    SR.Append(", which is " & DaysMonthsYears(dd) & " from now." & CrLf)
                    Label222.ForeColor = Color.DarkGreen
                End If
                If dd = 0 Then

                    SR.Append(", TODAY." & CrLf)
                    Label222.ForeColor = Color.DarkGreen
                End If
                If dd < 0 Then

                    SR.Append(", is OVERDUE by " & DaysMonthsYears(Math.Abs(dd)) & "." & CrLf)

                    Label222.ForeColor = Color.DarkRed
                End If

                Label24.Text = "Complete and close project:"
                ' The close and reject-related buttons are enabled for a full admin. They are also
                ' enabled when the product family matches IsLimitedAdmin, compared with
                ' surrounding spaces trimmed and without regard to case. Other users keep whatever
                ' state these buttons already had.
                If IsAdmin OrElse Project(PCurrent).ProductFamily.Trim.ToUpper = IsLimitedAdmin.Trim.ToUpper Then
                    Button4.Enabled = True
                    Button9.Enabled = True
                    Button10.Enabled = True
                End If
            Else

                ' Finish and RequestedDate are converted with CDate, so they are parsed with the
                ' current culture. Finishing 2 days after the requested date gives dd = -2 and
                ' "late". Finishing 5 days before it gives dd = 5 and "early".
                Temporal = (CDate(Project(SI).Finish)).Subtract(CDate(Project(SI).RequestedDate))
                dd = 0 - Temporal.Days
                Label222.Text = Project(SI).Finish
                If dd > 0 Then
                    ClosedMessage = DaysMonthsYears(dd) & " early."

                    Label222.ForeColor = Color.DarkGreen
                End If
                If dd = 0 Then
                    ClosedMessage = "exactly on time."
                    Label222.ForeColor = Color.DarkGreen
                End If
                If dd < 0 Then
                    ClosedMessage = DaysMonthsYears(Math.Abs(dd)) & " late." & CrLf
                    Label222.ForeColor = Color.DarkRed
                End If

                ' ClosedMessage is built here but shown only inside the approval heading, which is
                ' appended further down when ApprovedToProceedBy is set. A closed project with no
                ' approver therefore shows no completion heading in the summary.
                ClosedMessage = "<H1>This Project Was Completed And Closed by " & Project(SI).FinishBy & " On " & Project(SI).Finish & ", " & ClosedMessage & "</H1>" & CrLf & CrLf
                Label24.Text = "This project was completed And closed by " & Project(SI).FinishBy & " on " & Project(SI).Finish & "."
                Button9.Enabled = False
                Button10.Enabled = False
                OpenItems = True
            End If

        End If

        ' Target markets are sometimes stored in the DB as strings starting with /, containing /'s
        '  to separate values and slash on the end...  Usually, but not always.  The system
        '  has been revamped to make it work.
        Dim SP As String
        ' The first and last characters are always dropped and the inner slashes become commas.
        ' For example, "/Auto/Marine/" becomes "Auto, Marine". A value of 2 characters or fewer,
        ' or one that is only whitespace, keeps "(Not Specified)".
        SP = "(Not Specified)"
        If Project(SI).TargetMarkets IsNot Nothing Then
            If Not String.IsNullOrWhiteSpace(Project(SI).TargetMarkets) And Project(SI).TargetMarkets.Length > 2 Then
                SP = Project(SI).TargetMarkets.Substring(1, Project(SI).TargetMarkets.Length - 2).Replace("/", ", ")
            End If

        End If

        SR.Append("Target Market:  " & SP & CrLf & CrLf)

        ' A DescriptionFormatted value equal to the single character Chr(2) is turned into an
        ' empty string on the project record. The plain Description is then used instead.
        If Project(PCurrent).DescriptionFormatted = Chr(2) Then
            Project(PCurrent).DescriptionFormatted = ""
        End If

        If Not String.IsNullOrEmpty(Project(PCurrent).DescriptionFormatted) Then
            Editor1.BodyHtml = (Project(PCurrent).DescriptionFormatted)
        Else
            ' not formatted; fix CrLfs
            Dim T As String = Project(PCurrent).Description.Replace(Chr(13), "").Replace(Chr(10), "<br>")
            Editor1.BodyHtml = "<html><body>" & T & "</body></html>"

        End If

        ' Lets queued window messages run after BodyHtml is set. InitialDescription then reads the
        ' editor's BodyHtml back, not the string that was assigned to it.
        Application.DoEvents()

        Button87.Enabled = False
        Button109.Enabled = False

        InitialDescription = Editor1.BodyHtml

        ' The description and the external scope of work are included only when CheckBox1 is
        ' checked. The approval section that follows is always included.
        If CheckBox1.Checked Then
            SR.Append("Project Description:  " & CrLf & "<II>" & Project(SI).Description & "</II>" & CrLf)
            SR.Append(CrLf & CrLf & "<BB>External scope of work:</BB>  ")
            If Project(SI).ExternalScopeOfWork = True Then
                If String.IsNullOrEmpty(Project(SI).ExternalScopeOfWorkDocument) Then
                    SR.Append("(Exists, but Is Not specified.)")
                Else
                    SR.Append(Project(SI).ExternalScopeOfWorkDocument)
                End If

                SR.Append(CrLf & "Reviewed by:  ")
                If String.IsNullOrEmpty(Project(SI).ExternalScopeOfWorkReviewers) Then
                    SR.Append("(Not specified.)")

                Else
                    SR.Append(Project(SI).ExternalScopeOfWorkReviewers)

                End If
            Else

                SR.Append("None.")
            End If
        End If

        SR.Append(CrLf & CrLf & "<BB>Approval Section:</BB>" & CrLf)

        ' These approval-section assignments reset the milestone buttons (5, 6, 14, 15, 24, 25,
        ' 58, 59, 60) to disabled. The prototype, sample and feedback sections then re-enable only
        ' the ones that fit the user's role and milestone state, so this order must be kept.
        If String.IsNullOrEmpty(Project(SI).ApprovedToProceedBy) Then
            SR.Append(CrLf & "<H1>* * * This Project Has Not Yet Been Approved to Proceed * * *</H1>" & CrLf & CrLf)
            Label18.Text = "This project has Not yet been approved to proceed."
            Button3.Visible = True

            Button4.Visible = True
            Button4.Text = "Reject Project"
            Label20.Text = ""
            ' The empty approval date is written back to the project record. An unapproved project
            ' never keeps a date without an approver.
            Project(SI).ApprovedToProceedDate = ""

            Button5.Enabled = False
            Button6.Enabled = False
            Button14.Enabled = False
            Button15.Enabled = False
            Button24.Enabled = False
            Button25.Enabled = False
            Button58.Enabled = False
            Button59.Enabled = False

            Button60.Enabled = False
            OpenItems = True
        Else
            ' ClosedMessage is empty unless the project has a Finish date and no rejection date.
            ' It is placed straight after this approval heading.
            SR.Append(CrLf & "<H1>This Project Was Approved to Proceed By " & Project(SI).ApprovedToProceedBy & " on " & Project(SI).ApprovedToProceedDate & ".</H1>" & CrLf & CrLf & ClosedMessage)
            Label18.Text = "This project was approved to proceed by " & Project(SI).ApprovedToProceedBy & " on " & Project(SI).ApprovedToProceedDate & "."
            Button3.Visible = False

            Button4.Visible = True
            Button4.Text = "Cancel And Reject Project"
            Label20.Text = ""
            Button5.Enabled = False

            Button6.Enabled = False
            Button14.Enabled = False
            Button15.Enabled = False
            Button24.Enabled = False
            Button25.Enabled = False
            Button58.Enabled = False
            Button59.Enabled = False
            Button60.Enabled = False

        End If

        ' A rejection replaces the empty Label20 text set above. A hold, handled next, replaces it
        ' again, so the hold text wins when both are recorded.
        If Not String.IsNullOrEmpty(Project(SI).RejectedBy) Then
            SR.Append(CrLf & "<H1>This Project Was Rejected By " & Project(SI).RejectedBy & " on " & Project(SI).RejectedDate & ".</H1>" & CrLf & CrLf)
            SR.Append("Reason for rejection:" & CrLf & "<II>" & Project(SI).RejectedReason & "</II>" & CrLf & CrLf)
            Label20.Text = "This project was rejected by " & Project(SI).RejectedBy & " on " & Project(SI).RejectedDate & "."
        End If

        ' Three outcomes. validationCompleted equal to 1 shows the completion date. Otherwise an
        ' empty ValidationPlan reads as the tool never used, and a filled plan reads as validation
        ' not completed.
        If Not Project(SI).validationCompleted = 1 Then
            If String.IsNullOrEmpty(Project(SI).ValidationPlan) Then
                SR.Append($"<H1>* * * The validation tool has Not been used * * *</H1>{CrLf}{CrLf}")
            Else
                SR.Append($"<H1>* * * Validation Has Not Been Completed * * *</H1>{CrLf}{CrLf}")
            End If
        Else

            SR.Append($"<H1>* * * Validation Was Completed on {Project(SI).ValidationCompletionDate} * * *</H1>{CrLf}{CrLf}")

        End If

        ' A hold disables several approval and close buttons and marks OpenItems. Only admins may
        ' use Button8. The prototype, sample and feedback sections can re-enable some of these
        ' buttons, which is why the hold check runs again after them.
        If Not String.IsNullOrEmpty(Project(SI).HoldBy) Then
            SR.Append("<H1>* * * This Project Was Placed on Hold By " & Project(SI).HoldBy & " on " & Project(SI).HoldDate & " * * *</H1>" & CrLf & CrLf)
            SR.Append("Reason for Hold:" & CrLf & "<II>" & Project(SI).HoldReason & "</II>" & CrLf & CrLf)
            Label20.Text = "This project was placed on hold by " & Project(SI).HoldBy & " on " & Project(SI).HoldDate & "."
            SR.Append(CrLf & "<BB>Hold Reminder:</BB>" & CrLf & CrLf)

            If String.IsNullOrEmpty(Project(SI).HoldReminderDate) Then
                SR.Append("No hold reminder date has been set." & CrLf & CrLf)
            Else
                SR.Append("A hold reminder date has been set as:  " & Project(SI).HoldReminderDate & CrLf & CrLf)
                ' Whole days from the reminder date to now, counting the time of day. On the
                ' reminder date itself the result is 0, so the "has passed" banner first appears
                ' one full day later.
                Dim today As Integer = (NewNow.Subtract(CCDate(Project(SI).HoldReminderDate))).Days
                If today > 0 Then SR.Append("<H1>* * * The Hold Reminder Date Has Passed * * *</H1>" & CrLf & CrLf)
            End If
            Button5.Enabled = False
            Button6.Enabled = True
            Button7.Enabled = True
            Button7.Text = "Update Hold Reminder"
            If IsAdmin = True Then
                Button8.Enabled = True
            Else
                Button8.Enabled = False
            End If

            Button14.Enabled = False
            Button15.Enabled = False
            Button25.Enabled = False
            Button9.Enabled = False
            Button10.Enabled = False
            OpenItems = True
        Else
            If IsAdmin Then
                Button7.Enabled = True
                Button7.Text = "Place Project On Hold"
                Button8.Enabled = False
            Else
                Button7.Enabled = False
                Button8.Enabled = False
            End If
        End If

        ' Button122 and Button123 follow IsAdmin alone, whatever state the project is in.
        If IsAdmin Then
            Button122.Enabled = True
            Button123.Enabled = True
        Else
            Button122.Enabled = False
            Button123.Enabled = False
        End If

        SR.Append(CrLf & "<BB>Costing Section:</BB>" & CrLf & CrLf)

        ' Amounts are formatted with en-US and "N0", so the output does not depend on the
        ' machine's regional settings. For example, 12345.6 shows as "12,346", with a comma
        ' separator and no decimals.
        SR.Append("Unit cost goal:  $" & Project(SI).CostGoal.ToString("N0", New Globalization.CultureInfo("en-US")) & ".  " &
                  "Tooling budget:  $" & Project(SI).ToolingBudget.ToString("N0", New Globalization.CultureInfo("en-US")) & ".  " &
                  "Est. Annual Qty.:  " & Project(SI).QtyGoal.ToString("N0", New CultureInfo("en-US")) & "." &
                  CrLf)
        ' Actual figures are reported only when greater than zero. The difference is always shown
        ' as a positive amount: a goal of 10 and an actual of 12 gives "$2 higher", and an actual
        ' of 8 gives "$2 below request".
        If Project(SI).CostActual > 0 Then
            SR.Append("Actual unit cost:  $" & Project(SI).CostActual.ToString("N0", New Globalization.CultureInfo("en-US")))
            If Project(SI).CostActual > Project(SI).CostGoal Then
                SR.Append(", which is $" & (Project(SI).CostActual - Project(SI).CostGoal).ToString("N0", New Globalization.CultureInfo("en-US")) & " higher than requested." & CrLf)
            ElseIf Project(SI).CostActual = Project(SI).CostGoal Then
                SR.Append(", which exactly matches the request." & CrLf)
            Else
                SR.Append(", which is $" & (Project(SI).CostGoal - Project(SI).CostActual).ToString("N0", New Globalization.CultureInfo("en-US")) & " below request." & CrLf)
            End If

        End If
        If Project(SI).ToolingActual > 0 Then
            SR.Append("Actual tooling:  $" & Project(SI).ToolingActual.ToString("N0", New Globalization.CultureInfo("en-US")))
            If Project(SI).ToolingActual > Project(SI).ToolingBudget Then
                SR.Append(", which is $" & (Project(SI).ToolingActual - Project(SI).ToolingBudget).ToString("N0", New Globalization.CultureInfo("en-US")) & " higher than requested." & CrLf)
            ElseIf Project(SI).ToolingActual = Project(SI).ToolingBudget Then
                SR.Append(", which exactly matches the request." & CrLf)
            Else
                SR.Append(", which is $" & (Project(SI).ToolingBudget - Project(SI).ToolingActual).ToString("N0", New Globalization.CultureInfo("en-US")) & " below request." & CrLf)
            End If
        End If

        ' A single-line If/Else. A willingness-to-pay of zero or less prints the "not specified"
        ' sentence.
        If Project(SI).CustomerWillingPay > 0 Then SR.Append("Customer is willing to pay:  $" &
                                                             Project(SI).CustomerWillingPay.ToString("N0", New CultureInfo("en-US")) & CrLf) Else SR.Append("Customer willingness to pay is not specified." & CrLf)

        SR.Append(CrLf & CrLf & "<BB>Prototype Section:</BB>" & CrLf)

        ' Each milestone (prototype here, then samples and feedback) follows the same order. First
        ' the request state decides whether the owning department may reject the request or
        ' Engineering/Admin may send it. Then the approval date decides between the approved
        ' branch and the pending branch, which marks OpenMilestones.
        If Project(SI).PrototypeNeeded = True Then
            SR.Append(CrLf & "Quantity " & Project(SI).PrototypeQuantity & " prototype(s) have been requested to be delivered by " & Project(SI).PrototypeDate & "." & CrLf)
            SR.Append("Detailed Prototype Requirements:  " & CrLf & "<II>" & Project(SI).PrototypeDescription & "</II>" & CrLf & CrLf)
            ' Production gets the reject option only while the prototype is neither delivered nor
            ' approved. Once a request exists, Engineering gets no send option.
            If Not String.IsNullOrEmpty(Project(SI).PrototypesRequestedDate) Then
                SR.Append("Prototype request was submitted by " & Project(SI).PrototypesRequestedBy & " on " & Project(SI).PrototypesRequestedDate & "." & CrLf)
                If IsProd = True And String.IsNullOrEmpty(Project(SI).PrototypeDeliveredDate) And String.IsNullOrEmpty(Project(SI).PrototypeActualDate) Then
                    Button59.Text = "Reject Proto. Request"
                    Button59.Enabled = True

                End If
            Else
                SR.Append("Prototype request has not yet been submitted to Production by Engineering." & CrLf)
                If (IsAdmin = True Or IsEng = True) And String.IsNullOrEmpty(Project(SI).PrototypeActualDate) And String.IsNullOrEmpty(Project(SI).PrototypeDeliveredDate) Then
                    Button59.Text = "Send Prototype Request"
                    Button59.Enabled = True

                End If
            End If
            ' PrototypeActualDate is the approval date. When it is set, Engineering and Admin can
            ' no longer use final approval, but Button15 stays enabled for them.
            If Not String.IsNullOrEmpty(Project(SI).PrototypeActualDate) Then

                SR.Append("Prototype was delivered on " & Project(SI).PrototypeDeliveredDate & " and approved on " & Project(SI).PrototypeActualDate & "." & CrLf)
                Label31.Text = "Prototype was approved by " & Project(SI).PrototypeApproval & " on " & Project(SI).PrototypeActualDate & "."
                If IsAdmin = True Or IsEng = True Then
                    Button14.Text = "Final Approval of Prototypes"
                    Button14.Enabled = False
                    Button15.Enabled = True

                Else
                    If IsProd Then

                        If String.IsNullOrEmpty(Project(SI).PrototypeDeliveredDate) Then
                            Button14.Text = "Show Proto. as Delivered"
                            Button14.Enabled = True
                        End If

                    End If

                End If
            Else
                ' A pending prototype counts as an open item only for Engineering or Production
                ' users. OpenMilestones is set for everyone.
                If IsEng = True Or IsProd = True Then OpenItems = True
                OpenMilestones = True

                If String.IsNullOrEmpty(Project(SI).PrototypeDeliveredDate) Then
                    SR.Append("Prototype has not yet been delivered." & CrLf)
                Else
                    SR.Append("Prototype was delivered on " & Project(SI).PrototypeDeliveredDate & ", but has not yet been approved." & CrLf)
                End If
                If IsEng = True Or IsAdmin Then
                    Button14.Text = "Final Approval of Prototypes"
                    Button14.Enabled = True

                    Button15.Enabled = True
                Else
                    If IsProd Then

                        If String.IsNullOrEmpty(Project(SI).PrototypeDeliveredDate) Then
                            Button14.Text = "Show Proto. as Delivered"
                            Button14.Enabled = True
                        End If

                    End If

                End If
                Label31.Text = "Approve or reject prototype:"
            End If
        Else

            Button14.Enabled = False
            Button15.Enabled = False

            Label31.Text = "No prototype has been requested."
            SR.Append(CrLf & "No prototype has been requested." & CrLf)
        End If
        SR.Append(CrLf & CrLf & "<BB>Samples Section:</BB>" & CrLf)

        ' Mirrors the prototype section with Purchasing as the delivering department, Button58 for
        ' send or reject, and Button5 and Button6 for approval.
        If Project(SI).SampleNeeded = True Then

            SR.Append(CrLf & "Quantity " & Project(SI).SampleQuantity & " sample(s) have been requested to be delivered by " & Project(SI).SampleDate & "." & CrLf)
            SR.Append("Detailed sample requirements:  " & CrLf & "<II>" & Project(SI).SampleDescription & "</II>" & CrLf & CrLf)
            If Not String.IsNullOrEmpty(Project(SI).SamplesRequestedDate) Then
                SR.Append("Sample request was submitted by " & Project(SI).SamplesRequestedBy & " on " & Project(SI).SamplesRequestedDate & "." & CrLf)

                If IsPurch = True And String.IsNullOrEmpty(Project(SI).SampleDelieveredDate) And String.IsNullOrEmpty(Project(SI).SampleActualDate) Then
                    Button58.Text = "Reject Sample Request"
                    Button58.Enabled = True

                End If

            Else
                If (IsAdmin = True Or IsEng = True) And String.IsNullOrEmpty(Project(SI).SampleDelieveredDate) And String.IsNullOrEmpty(Project(SI).SampleActualDate) Then
                    Button58.Text = "Send Sample Request"
                    Button58.Enabled = True

                End If
                SR.Append("Sample request has not yet been submitted to Purchasing by Engineering." & CrLf)
            End If
            If Not String.IsNullOrEmpty(Project(SI).SampleActualDate) Then
                SR.Append("Sample was delivered on " & Project(SI).SampleDelieveredDate & " and approved on " & Project(SI).SampleActualDate & "." & CrLf)
                Label19.Text = "Samples were approved by " & Project(SI).SampleApproval & " on " & Project(SI).SampleActualDate & "."
                If IsAdmin = True Or IsEng = True Then

                    Button5.Text = "Final Approval All Samples"
                    Button5.Enabled = False
                    Button6.Enabled = True

                Else
                    If IsPurch = True Then

                        If String.IsNullOrEmpty(Project(SI).SampleDelieveredDate) Then
                            Button5.Text = "Show Samples as Delivered"

                            Button5.Enabled = True
                        End If

                    End If
                End If

            Else
                ' A pending sample is an open item for Engineering or Purchasing users only.
                If IsEng = True Or IsPurch = True Then OpenItems = True
                OpenMilestones = True

                If String.IsNullOrEmpty(Project(SI).SampleDelieveredDate) Then
                    SR.Append("Sample has not yet been delivered." & CrLf)
                Else
                    SR.Append("Sample was delivered on " & Project(SI).SampleDelieveredDate & ", but has not yet been approved." & CrLf)
                End If

                If IsAdmin = True Or IsEng = True Then

                    Button5.Text = "Final Approval All Samples"

                    Button5.Enabled = True
                    Button6.Enabled = True

                Else
                    If IsPurch = True Then

                        If String.IsNullOrEmpty(Project(SI).SampleDelieveredDate) Then
                            Button5.Text = "Show Samples as Delivered"

                            Button5.Enabled = True
                        End If

                    End If

                End If
                Label19.Text = "Approve or reject samples:"

            End If

        Else
            Button5.Enabled = False
            Button6.Enabled = False

            Label19.Text = "No samples have been requested."
            SR.Append(CrLf & "No samples have been requested." & CrLf)

        End If
        SR.Append(CrLf & CrLf & "<BB>Customer Feedback Section:</BB>" & CrLf)

        ' Mirrors the prototype section with Sales as the delivering department, Button60 for send
        ' or reject, and Button24 and Button25 for approval.
        If Project(SI).FeedbackNeeded = True Then
            SR.Append(CrLf & "Sales/Customer feedback has been requested to be delivered by " & Project(SI).FeedbackDate & "." & CrLf)
            SR.Append("Detailed feedback requirements:  " & CrLf & "<II>" & Project(SI).FeedbackDescription & "</II>" & CrLf & CrLf)

            If Not String.IsNullOrEmpty(Project(SI).FeedbackRequestedDate) Then
                SR.Append("Feedback request was submitted by " & Project(SI).FeedbackRequestedBy & " on " & Project(SI).FeedbackRequestedDate & "." & CrLf)
                If IsSales = True And String.IsNullOrEmpty(Project(SI).FeedbackDeliveredDate) And String.IsNullOrEmpty(Project(SI).FeedbackActualDate) Then
                    Button60.Text = "Reject Feedback Request"
                    Button60.Enabled = True

                End If
            Else

                If (IsAdmin = True Or IsEng = True) And String.IsNullOrEmpty(Project(SI).FeedbackDeliveredDate) And String.IsNullOrEmpty(Project(SI).FeedbackActualDate) Then
                    Button60.Text = "Send Feedback Request"
                    Button60.Enabled = True

                End If
                SR.Append("Feedback request has not yet been submitted to Sales by Engineering." & CrLf)
            End If
            If Not String.IsNullOrEmpty(Project(SI).FeedbackActualDate) Then
                SR.Append("Feedback was delivered on " & Project(SI).FeedbackDeliveredDate & " and approved on " & Project(SI).FeedbackActualDate & "." & CrLf)
                Label22.Text = "Feedback was approved by " & Project(SI).FeedbackApproval & " on " & Project(SI).FeedbackActualDate & "."
                If IsAdmin = True Or IsEng = True Then
                    Button24.Text = "Final Approval All Feedback"
                    Button24.Enabled = False

                    Button25.Enabled = True
                Else
                    If IsSales = True Then

                        If String.IsNullOrEmpty(Project(SI).FeedbackDeliveredDate) Then
                            Button24.Text = "Show Feedback as Delivered"
                            Button24.Enabled = True

                        End If

                    End If
                End If
            Else
                If IsEng = True Or IsSales = True Then OpenItems = True
                OpenMilestones = True
                If String.IsNullOrEmpty(Project(SI).FeedbackDeliveredDate) Then
                    SR.Append("Feedback has not yet been delivered." & CrLf)
                Else
                    SR.Append("Feedback was delivered on " & Project(SI).FeedbackDeliveredDate & ", but has not yet been approved." & CrLf)
                End If
                If IsAdmin = True Or IsEng = True Then
                    Button24.Text = "Final Approval All Feedback"
                    Button24.Enabled = True
                    Button25.Enabled = True

                Else
                    If IsSales = True Then

                        If String.IsNullOrEmpty(Project(SI).FeedbackDeliveredDate) Then
                            Button24.Text = "Show Feedback as Delivered"
                            Button24.Enabled = True
                        End If

                    End If
                End If
                Label22.Text = "Approve or reject feedback:"
            End If
        Else
            Button24.Enabled = False
            Button25.Enabled = False
            Label22.Text = "No feedback has been requested."
            SR.Append(CrLf & "No sales/customer feedback has been requested." & CrLf)
        End If
        ' Runs after all three milestone sections, which may have re-enabled buttons, so that a
        ' held project ends with these approval buttons disabled.
        If Not String.IsNullOrEmpty(Project(SI).HoldBy) Then
            Button5.Enabled = False
            Button14.Enabled = False
            Button15.Enabled = False
            Button25.Enabled = False
        End If
        SR.Append(CrLf & CrLf & "<BB>Transition Plan Section:</BB>" & CrLf)

        If Project(SI).ReplacesNeeded = True Then
            SR.Append(CrLf & "This product has been designated to replace " & Project(SI).ReplacesPart & "." & CrLf)
            SR.Append("Detailed transition plan:  " & CrLf & "<II>" & Project(SI).TransitionPlan & "</II>" & CrLf & CrLf)
        Else
            SR.Append(CrLf & "No transition plan has been provided." & CrLf & CrLf)
        End If

        SR.Append(CrLf & "<BB>Marketing Section:</BB>" & CrLf)
        If CCBool(Project(SI).MarketingRequired) Then
            SR.Append(CrLf & "Marketing services have been requested, with a requested completion date of " & Project(SI).MarketingDate & "." & CrLf)
            SR.Append("Collateral needed:  " & YN(Project(SI).CatalogNeeded) & ".  Photographs needed:  " & YN(Project(SI).PhotoNeeded) & "." & CrLf)
            SR.Append("Detailed requirements:  " & CrLf & "<II>" & Project(SI).MarketingDescription & "</II>" & CrLf & CrLf)
        Else
            SR.Append(CrLf & "No marketing services have been requested." & CrLf & CrLf)
        End If

        SR.Append(CrLf & "<BB>Assigned Resources Section:</BB>" & CrLf & CrLf)

        'Marketing has a full-view flag that allows them to assign
        Dim FullView As Boolean = False

        ' LimitedAdmin is a backslash-separated list whose entries may contain "|"; the text after
        ' the first "|" is compared with the product family. For example, "X|Widgets\Y|Gadgets"
        ' sets FullView for family Widgets. The extra "\" appended before splitting only adds an
        ' empty trailing entry, which the "|" check skips.
        If Not String.IsNullOrEmpty(Users.LimitedAdmin) Then
            Dim ITM() As String = (Users.LimitedAdmin & "\").Split("\"c)
            For Each item In ITM
                If item.Contains("|") Then
                    If item.Split("|"c)(1) = Project(SI).ProductFamily Then
                        FullView = True
                        Exit For
                    End If
                End If

            Next

        End If

        ' Each department uses the same pattern. It first decides between Required and Optional,
        ' and an unassigned Required department sets AllAssigned False. An assigned department
        ' that has not started is added to NotStarted when Required, and one that has started but
        ' not finished is added to NotCompleted. Engineering is required unless FullView is set.
        If String.IsNullOrEmpty(Project(SI).AssignedEngineer) Then
            SR.Append("No engineer has been assigned, and engineering work has not begun." & CrLf)
            If FullView = False Then
                Label11.Text = "Required - Must assign"
                AllAssigned = False

            Else
                Label11.Text = "Optional"
            End If

        Else
            SR.Append("Assigned engineer:  " & Project(SI).AssignedEngineer & ".  ")
            If FullView = False Then Label11.Text = "Required - Assigned" Else Label11.Text = "Optional - Assigned"
            If String.IsNullOrEmpty(Project(SI).EngineeringStart) Then
                SR.Append("Engineering work has not yet begun." & CrLf)
                ' Engineering is the first department checked, so it assigns NotStarted rather
                ' than appending to it. It is listed even when it is optional under FullView.
                NotStarted = "Engineering"

            Else
                SR.Append("Engineering work began on " & Project(SI).EngineeringStart)
                If Not String.IsNullOrEmpty(Project(SI).EngineeringFinish) Then
                    SR.Append(" and completed on " & Project(SI).EngineeringFinish & "." & CrLf)
                Else
                    NotCompleted = "Engineering"
                    SR.Append(CrLf)
                End If
            End If

        End If

        ' Marketing is required only when MarketingRequired converts to True, and only then is it
        ' added to NotStarted. A marketing user also gets OpenItems when marketing work has not
        ' begun.
        If String.IsNullOrEmpty(Project(SI).AssignedMarketing) Then
            SR.Append("No marketeer has been assigned, and marketing work has not begun." & CrLf)

            If CCBool(Project(SI).MarketingRequired) Then
                Label12.Text = "Required - Must assign"
                AllAssigned = False

            Else
                Label12.Text = "Optional"
            End If
        Else
            SR.Append("Assigned marketeer:  " & Project(SI).AssignedMarketing & ".  ")

            If CCBool(Project(SI).MarketingRequired) Then Label12.Text = "Required - Assigned" Else Label12.Text = "Optional - Assigned"
            If String.IsNullOrEmpty(Project(SI).MarketingStart) Then
                SR.Append("Marketing work has not yet begun." & CrLf)
                If IsMktg = True Then
                    OpenItems = True
                End If

                If CCBool(Project(SI).MarketingRequired) Then
                    If Not String.IsNullOrEmpty(NotStarted) Then
                        ' Names are joined with ", ". For example, Engineering and Marketing both
                        ' not started gives "Engineering, Marketing".
                        NotStarted &= ", Marketing"
                    Else
                        NotStarted = "Marketing"
                    End If
                End If

            Else
                SR.Append("Marketing work began on " & Project(SI).MarketingStart)
                If Not String.IsNullOrEmpty(Project(SI).MarketingFinish) Then
                    SR.Append(" and completed on " & Project(SI).MarketingFinish & "." & CrLf)

                Else
                    SR.Append("." & CrLf)

                    If Not String.IsNullOrEmpty(NotCompleted) Then
                        NotCompleted &= ", Marketing"
                    Else

                        NotCompleted = "Marketing"
                    End If

                End If
            End If
        End If

        ' Purchasing is required only when samples are needed.
        If String.IsNullOrEmpty(Project(SI).AssignedPurchasing) Then
            SR.Append("No buyer has been assigned, and purchasing work has not begun." & CrLf)

            If Project(SI).SampleNeeded Then
                Label13.Text = "Required - Must assign"
                AllAssigned = False

            Else
                Label13.Text = "Optional"

            End If

        Else

            SR.Append("Assigned buyer:  " & Project(SI).AssignedPurchasing & ".  ")

            If Project(SI).SampleNeeded Then
                Label13.Text = "Required - Assigned"

            Else
                Label13.Text = "Optional - Assigned"

            End If
            If String.IsNullOrEmpty(Project(SI).PurchasingStart) Then
                SR.Append("Purchasing work has not yet begun." & CrLf)

                If Project(SI).SampleNeeded = True Then
                    If Not String.IsNullOrEmpty(NotStarted) Then
                        NotStarted &= ", Purchasing"
                    Else
                        NotStarted = "Purchasing"
                    End If
                End If
            Else
                SR.Append("Purchasing work began on " & Project(SI).PurchasingStart)

                If Not String.IsNullOrEmpty(Project(SI).PurchasingFinish) Then
                    SR.Append(" and completed on " & Project(SI).PurchasingFinish & "." & CrLf)

                Else
                    SR.Append("." & CrLf)

                    If Not String.IsNullOrEmpty(NotCompleted) Then
                        NotCompleted &= ", Purchasing"
                    Else

                        NotCompleted = "Purchasing"
                    End If

                End If
            End If
        End If
        ' Production is required when a prototype is needed or the product replaces another part.
        If String.IsNullOrEmpty(Project(SI).AssignedProduction) Then
            SR.Append("No production person has been assigned, and production work has not begun." & CrLf)

            If Project(SI).PrototypeNeeded = True Or Project(SI).ReplacesNeeded = True Then
                Label14.Text = "Required - Must assign"
                AllAssigned = False

            Else
                Label14.Text = "Optional"
            End If
        Else
            If Project(SI).PrototypeNeeded = True Or Project(SI).ReplacesNeeded = True Then
                Label14.Text = "Required - Assigned"
            Else
                Label14.Text = "Optional - Assigned"
            End If
            SR.Append("Assigned production person:  " & Project(SI).AssignedProduction & ".  ")

            If String.IsNullOrEmpty(Project(SI).ProductionStart) Then
                SR.Append("Production work has not yet begun." & CrLf)

                If Project(SI).PrototypeNeeded = True Or Project(SI).ReplacesNeeded = True Then
                    If Not String.IsNullOrEmpty(NotStarted) Then
                        NotStarted &= ", Production"
                    Else
                        NotStarted = "Production"
                    End If
                End If
            Else
                SR.Append("Production work began on " & Project(SI).ProductionStart)

                If Not String.IsNullOrEmpty(Project(SI).ProductionFinish) Then
                    SR.Append(" and completed on " & Project(SI).ProductionFinish & "." & CrLf)

                Else
                    SR.Append("." & CrLf)

                    If Not String.IsNullOrEmpty(NotCompleted) Then
                        NotCompleted &= ", Production"
                    Else

                        NotCompleted = "Production"
                    End If

                End If
            End If
        End If
        ' Sales is required when feedback is needed or the tier is 2 or 3. This uses the tier
        ' after the approval adjustment near the top.
        If String.IsNullOrEmpty(Project(SI).AssignedSales) Then
            SR.Append("No sales person has been assigned, and sales work has not begun." & CrLf)

            If Project(SI).FeedbackNeeded = True Or Project(SI).Tier = 2 Or Project(SI).Tier = 3 Then
                Label15.Text = "Required - Must assign"
                AllAssigned = False
            Else
                Label15.Text = "Optional"

            End If
        Else

            If Project(SI).FeedbackNeeded = True Or Project(SI).Tier = 2 Or Project(SI).Tier = 3 Then
                Label15.Text = "Required - Assigned"

            Else
                Label15.Text = "Optional - Assigned"
            End If

            SR.Append("Assigned sales person:  " & Project(SI).AssignedSales & ".  ")
            If String.IsNullOrEmpty(Project(SI).SalesStart) Then
                SR.Append("Sales work has not yet begun." & CrLf)

                If Project(SI).FeedbackNeeded = True Or Project(SI).Tier = 2 Or Project(SI).Tier = 3 Then
                    If Not String.IsNullOrEmpty(NotStarted) Then
                        NotStarted &= ", Sales"

                    Else
                        NotStarted = "Sales"
                    End If
                End If

            Else
                SR.Append("Sales work began on " & Project(SI).SalesStart)
                If Not String.IsNullOrEmpty(Project(SI).SalesFinish) Then
                    SR.Append(" and completed on " & Project(SI).SalesFinish & "." & CrLf)

                Else
                    SR.Append("." & CrLf)

                    If Not String.IsNullOrEmpty(NotCompleted) Then
                        NotCompleted &= ", Sales"

                    Else
                        NotCompleted = "Sales"
                    End If

                End If
            End If
        End If

        ' The four optional "other" assignees are joined with " & " and empty slots are skipped.
        ' For example, Other empty, Other2 "B", Other3 empty and Other4 "D" gives "B & D".
        If String.IsNullOrEmpty(Project(SI).AssignedOther) And String.IsNullOrEmpty(Project(SI).AssignedOther2) And
        String.IsNullOrEmpty(Project(SI).AssignedOther3) And String.IsNullOrEmpty(Project(SI).AssignedOther4) Then

            SR.Append("No other people have been assigned to this project." & CrLf & CrLf)
        Else

            Dim SA As String = Project(SI).AssignedOther
            If Not String.IsNullOrEmpty(SA) And Not String.IsNullOrEmpty(Project(SI).AssignedOther2) Then

                SA &= " & " & Project(SI).AssignedOther2
            Else
                If String.IsNullOrEmpty(SA) And Not String.IsNullOrEmpty(Project(SI).AssignedOther2) Then

                    SA = Project(SI).AssignedOther2
                End If
            End If

            If Not String.IsNullOrEmpty(Project(SI).AssignedOther3) Then
                If Not String.IsNullOrEmpty(SA) Then

                    SA &= " & " & Project(SI).AssignedOther3
                Else
                    SA = Project(SI).AssignedOther3
                End If
            End If
            If Not String.IsNullOrEmpty(Project(SI).AssignedOther4) Then
                If Not String.IsNullOrEmpty(SA) Then

                    SA &= " & " & Project(SI).AssignedOther4
                Else
                    SA = Project(SI).AssignedOther4
                End If
            End If

            SR.Append("Other people assigned to this project:  " & SA & "." & CrLf & CrLf)
        End If

        ' Meetings, the task text and the journals are written only when CheckBox14 is checked.
        ' The task lists, counts and overdue label are always computed.
        If CheckBox14.Checked Then
            SR.Append(CrLf & "<BB>Meeting Section:</BB>" & CrLf)

            If Project(SI).MeetingTotal = 0 Then
                SR.Append(CrLf & "No meetings have been held for this project." & CrLf & CrLf)

            Else
                ' Meeting arrays are zero-based but numbered from 1 in the text. A meeting with
                ' empty notes is left out without renumbering the others, so meetings 1 and 3 can
                ' appear with no meeting 2.
                For iIndex = 1 To Project(SI).MeetingTotal
                    If Not String.IsNullOrEmpty(Project(SI).MeetingNotes(iIndex - 1)) Then
                        SR.Append(CrLf & "<H1>Meeting " & iIndex & " held on " & Project(SI).MeetingDates(iIndex - 1) & "</H1>" & CrLf)
                        SR.Append("Subject:  <II>" & Project(SI).MeetingSubjects(iIndex - 1) & "</II>" & CrLf)

                        SR.Append("Attended by:  <II>" & Project(SI).MeetingAttendees(iIndex - 1) & "</II>" & CrLf & " " & CrLf & "<II>")
                        SR.Append(Project(SI).MeetingNotes(iIndex - 1) & "</II>" & CrLf)

                    End If
                Next
            End If

        End If

        If CheckBox14.Checked Then
            SR.Append(CrLf & CrLf & "<BB>Tasks Section:</BB>" & CrLf)

        End If

        ' ListBox6 and ListBox2 are emptied here before the task loop, which adds to ListBox6
        ' only.
        ListBox6.Items.Clear() ' Open tasks.
        ListBox2.Items.Clear() 'Overdue

        If Project(SI).TaskTotal = 0 Then

            If CheckBox14.Checked Then
                SR.Append(CrLf & "No tasks have been assigned for this project." & CrLf & CrLf)
            End If
            Label56.Text = "No Tasks Found."
        Else
            If Project(SI).TaskTotal > 0 Then
                ' OverDue starts as a 17-character prefix ("Overdue tasks:" plus two spaces and
                ' "#"). tot2 counts tasks that have a completion date.
                OverDue = "Overdue tasks:  #"
                ODN = 0
                OpenTotal = 0
                tot2 = 0 'number completed

                For iteration = 0 To Project(SI).TaskTotal - 1
                    sstr = Project(PCurrent).TaskAssignedTo(iteration)

                    ' Only the text before the first Chr(3) in the assignee value is shown.
                    If sstr.Contains(Chr(3)) Then
                        sstr = sstr.Split(Chr(3))(0)

                    End If
                    W = (Project(SI).TaskAssignedBy(iteration))
                    tstr = "#" & iteration + 1 & " for " & sstr & " from " & W & " due " & Project(SI).TaskRequestFinish(iteration) & ", Created " & Project(PCurrent).TaskAssignedOn(iteration) & ", "
                    ' A task whose note contains Chr(8) is listed as cancelled. Cancelled and
                    ' completed tasks go into ListBox6 only when CheckBox10 is checked, and open
                    ' ones only when CheckBox9 is checked. Only non-cancelled tasks without a
                    ' completion date count toward OpenTotal.
                    If StringSafe(Project(SI).TaskNote(iteration)).Contains(Chr(8)) Then
                        tstr &= "Cancelled " & Project(SI).TaskActualFinish(iteration)
                        If CheckBox10.Checked Then ListBox6.Items.Add(tstr)
                    Else
                        If String.IsNullOrWhiteSpace(Project(SI).TaskActualFinish(iteration)) Then

                            tstr &= "Open"
                            OpenTotal += 1
                            If CheckBox9.Checked Then ListBox6.Items.Add(tstr)
                        Else
                            tstr &= "Completed " & Project(SI).TaskActualFinish(iteration)
                            If CheckBox10.Checked Then ListBox6.Items.Add(tstr)
                        End If
                    End If

                    If CheckBox14.Checked Then

                        SR.Append(CrLf & "<H1>Task " & iteration + 1 & " assigned to " & sstr & " by " & W & " on " & Project(SI).TaskAssignedOn(iteration) & ":</H1>" & CrLf)
                        SR.Append("Requested completion date:  " & Project(SI).TaskRequestFinish(iteration))
                    End If

                    ' tot2 counts every task with a completion date, cancelled ones included. Any
                    ' task without one is checked against its due date.
                    If Not String.IsNullOrEmpty(Project(SI).TaskActualFinish(iteration)) Then
                        If CheckBox14.Checked Then

                            SR.Append(".  Actual completion date:  " & Project(SI).TaskActualFinish(iteration))
                        End If
                        tot2 += 1
                    Else
                        If CheckBox14.Checked Then SR.Append(".  The task has not yet been completed.")
                        If UserName = Project(SI).TaskAssignedTo(iteration) Then OpenItems = True

                        Temporal = TimeSpan.Zero
                        ' dd is the number of days since the due date. A task due 3 days ago gives
                        ' dd = 3 and is counted overdue. A task due today gives dd = 0 and is not.
                        Temporal = CDate(Project(SI).TaskRequestFinish(iteration)).Subtract(NewNow.Date)
                        dd = 0 - Temporal.Days

                        If dd > 0 Then
                            ODN += 1
                            OverDue &= iteration + 1 & ", "

                        End If
                    End If

                    If CheckBox14.Checked Then
                        SR.Append(CrLf & "Detailed Request:" & CrLf & "<II>" & Project(SI).TaskDescription(iteration) & "</II>" & CrLf)
                    End If
                    If Not String.IsNullOrEmpty(Project(SI).TaskDescription(iteration)) Then

                        If CheckBox14.Checked Then
                            SR.Append("Task Assignee's Notes:" & CrLf & "<II>" & Project(SI).TaskNote(iteration) & "</II>" & CrLf)
                        End If

                    End If

                Next
                ' A length of exactly 17 means no task number was appended, so the text is
                ' dropped. Otherwise the trailing ", " is cut. For example, "Overdue tasks:  #2,
                ' 5, " becomes "Overdue tasks:  #2, 5".
                If OverDue.Length = 17 Then OverDue = "" Else OverDue = OverDue.Substring(0, OverDue.Length - 2)
                Label56.Text = "Total " & (Project(SI).TaskTotal) & " assigned, " & OpenTotal & " are still open, and " & ODN & " are overdue.  " &
                             OverDue

                ' OpenTasks reflects only open, non-cancelled tasks. Overdue tasks do not set it
                ' by themselves.
                If OpenTotal > 0 Then OpenTasks = True
            End If

        End If

        If CheckBox14.Checked Then
            SR.Append(CrLf & CrLf & "<BB>Product Journal:</BB>" & CrLf)
            SR.Append(Project(SI).ProductJournal)
            SR.Append(CrLf & CrLf & "<BB>Engineering Journal:</BB>" & CrLf)
            SR.Append(Project(SI).EngineeringJournal)
            SR.Append(CrLf & CrLf & "<BB>Purchasing Journal:</BB>" & CrLf)
            SR.Append(Project(SI).PurchasingJournal)
            SR.Append(CrLf & CrLf & "<BB>Production Journal:</BB>" & CrLf)
            SR.Append(Project(SI).ProductionJournal)
            SR.Append(CrLf & CrLf & "<BB>Marketing Journal:</BB>" & CrLf)
            SR.Append(Project(SI).MarketingJournal)
            SR.Append(CrLf & CrLf & "<BB>Sales Journal:</BB>" & CrLf)
            SR.Append(Project(SI).SalesJournal)
            SR.Append(CrLf & CrLf & "<BB>Administrative Journal:</BB>" & CrLf)
            SR.Append(Project(SI).AdministrativeJournal)
            SR.Append(CrLf & CrLf & "<BB>Quality Journal:</BB>" & CrLf)
            SR.Append(Project(SI).QualityJournal)
            SR.Append(CrLf & CrLf & "<BB>Prototype Status Report:</BB>" & CrLf & CrLf)

        End If

        ' The summary is placed as plain text with its markers still in it. The font and marker
        ' passes below work on this text.
        RichTextBox1.Text = SR.ToString

        UpdateWorkload()
        ' Progress is the completed fraction of tasks. For example, 3 completed out of 4 gives
        ' 0.75. A project with no tasks reports 1.0, meaning full progress.
        If Project(SI).TaskTotal > 0 Then
            UpdateProgress(tot2 / Project(SI).TaskTotal)
        Else
            UpdateProgress(1.0)
        End If

        ' Uses non-short-circuit And. Attachments are listed only when both skip flags are False.
        If Not SkipAssigned And Not SkipJournals Then
            AddAttachments(SI, "") ' list attachments
        End If

        'other non journal information
        PBasicMInfo()

        MoveTo = ""

        ' DevLoc is treated as a backslash-separated list. A leading "\" is added and the project
        ' location is searched for as "\location\", so only whole entries match. For example,
        ' DevLoc "A\B\" matches "B" but not "A\B". The last entry matches only when DevLoc ends
        ' with a backslash.
        temp = "\" & DevLoc

        ComboBox8.Text = ""
        If Not String.IsNullOrEmpty(Project(SI).DevLocation) And InStr(temp, "\" & Project(SI).DevLocation & "\") > 0 Then
            ComboBox8.Text = Project(SI).DevLocation
        Else
            If Not RadioButton1.Checked Then

                ComboBox8.Text = ""
            End If
        End If

        If String.IsNullOrEmpty(Project(SI).AccessGroup) Then
            ComboBox14.Text = ""

        Else
            ' The access group is shown with every backslash removed.
            ComboBox14.Text = Project(SI).AccessGroup.Replace("\", "")
        End If

        TextBox6.Text = Project(SI).Log

        ' Costing and the validation fields refresh only on a full update. DisplayCosting,
        ' SetUpCosting and CalcCosts run in that order.
        If Not SkipJournals Then
            'track cost and reports.

            DisplayCosting(SI, False)
            SetUpCosting()
            CalcCosts()
            TextBox108.Text = Project(SI).ValidationPlan
            TextBox109.Text = Project(SI).ValidationResult
            TextBox110.Text = ""

        End If
        ' The summary is built, so OkToUpdate is True again. The next call builds immediately
        ' instead of waiting for Timer6.
        OkToUpdate = True
        Ref = True
        RichTextBox1.CausesValidation = False
        ' Layout is suspended and the whole text first gets myFontDefault. FixText2 then handles
        ' the H1, BB and II markers in that order, and layout resumes only after all three passes.
        RichTextBox1.SuspendLayout()
        RichTextBox1.SelectAll()
        RichTextBox1.SelectionFont = myFontDefault

        FixText2("H1", RichTextBox1)

        FixText2("BB", RichTextBox1)
        FixText2("II", RichTextBox1)

        RichTextBox1.CausesValidation = True
        RichTextBox1.ResumeLayout()

        ' RichTextBox1 has been hidden since the build started. It is shown again only while
        ' Label62 is not visible.
        If Not Label62.Visible Then
            RichTextBox1.Visible = True
        End If

        ' The caret is put at the start with nothing selected, so the summary opens scrolled to
        ' the top after the formatting passes.
        RichTextBox1.SelectionStart = 0
        RichTextBox1.SelectionLength = 0

        BuildTransitionTable(True)

        Timer3.Interval = 500
        Timer3.Enabled = True

        ' If TabControl2 is on page 11 when a project loads, it moves back to the first page.
        If TabControl2.SelectedIndex = 11 Then

            TabControl2.SelectedIndex = 0

        End If

        Button1.Enabled = previousUpdateButtonState

        ' Runs only while TabFlip is False and then sets it True, so it happens on the first full
        ' update until TabFlip is reset. It selects tab 6 plus TabSubtractor and then tab 0,
        ' clears the description edit state, and calls RadioButtonA_CheckedChanged when
        ' GoToProject is positive.
        If TabFlip = False Then
            Application.DoEvents()
            TabControl1.SelectedIndex = 6 + TabSubtractor
            TabControl1.SelectedIndex = 0
            TabFlip = True

            Button87.Enabled = False
            Button109.Enabled = False
            DescriptionChanged = False
            If GoToProject > 0 Then RadioButtonA_CheckedChanged(Nothing, Nothing)

        End If

        ' The timeline is built after the summary and the tab changes. DescriptionChanged is
        ' cleared again afterwards, so loading the project never counts as an edit.
        SetupTimeline(True, True)
        Timer11.Enabled = True
        DescriptionChanged = False

        ' Clears the in-progress flag that was set at the start of the method.
        InProjectUpdate = False

        ' Runs last, after every Enabled assignment in this method, and only in IEditMode.
        If IEditMode Then EnableAccess()

    End Sub

End Class
