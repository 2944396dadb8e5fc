' Loads the shared Project array and keeps the projects that pass every enabled Filter test. Each
' kept project becomes a grid row, and its number is added to PrjList. DisplayGanttChart then
' draws Gantt bars only for the numbers in PrjList, so Form15_Load must run before it. The other
' handlers change the grid font size, zoom and scroll the chart horizontally, save the chart as an
' image, show bar tooltips, and feed an in-memory item list to a month calendar view.
Imports System.Reflection
Imports System.Windows.Forms.Calendar

Public Class Form15
    ''' <summary>
    ''' Point size used for the grid font; Button1 and Button2 change it in steps of 2 and keep it
    ''' between 8 and 30.
    ''' </summary>
    Private SetFontHeight As Integer = 12
    Private ZoomFactor As Integer
    Dim StartFromDate As Date
    Dim StartToDate As Date
    Dim CurrentFromDate As Date
    Dim CurrentToDate As Date
    Dim T As TimeSpan
    ''' <summary>
    ''' Project numbers kept by the filters, each wrapped in slashes (for example "/101/205/"), so
    ''' DisplayGanttChart can test membership with "/" &amp; number &amp; "/" and "10" does not
    ''' match inside "101".
    ''' </summary>
    Dim PrjList As String = "/"
    ''' <summary>
    ''' Calendar entries held in memory; Additems copies them into Calendar1 when the calendar asks
    ''' for its items.
    ''' </summary>
    Dim items As New List(Of CalendarItem)()

    Private Sub Form15_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If UserName <> "JDOE" Then
            ' Disposing the tab page removes it from its tab control, so every other user account
            ' never sees that tab.
            TabPage3.Dispose()  'Dont want to release this yet
        End If

        Me.WindowState = FormWindowState.Maximized

        ' The progress label and bar stay visible while the project loop runs; the grid and the
        ' font buttons are shown again only after the loop ends.
        Label1.Visible = True
        ProgressBar1.Visible = True
        DataGridView1.Visible = False
        Button1.Visible = False
        Button2.Visible = False

        ProgressBar1.Minimum = 0
        DataGridView1.Font = New Font("Tahoma", SetFontHeight, FontStyle.Regular)
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        ' The table's five text columns match the Dr.Item(0) to Dr.Item(4) assignments made for
        ' each kept project further down.
        Using dt As New DataTable

            dt.Columns.Add(New DataColumn("Initiative", GetType(String)))
            dt.Columns.Add(New DataColumn("Project #", GetType(String)))
            dt.Columns.Add(New DataColumn("Project Title", GetType(String)))
            dt.Columns.Add(New DataColumn("Project Type", GetType(String)))
            dt.Columns.Add(New DataColumn("Program Type", GetType(String)))

            Dim Dr As DataRow
            Try
                Dim dgvType As Type = GetType(DataGridView)
                Dim dgvPropertyInfo As PropertyInfo
                ' DoubleBuffered is a protected member of DataGridView, so it can only be reached
                ' through reflection with NonPublic binding; a failure shows a message box and
                ' loading carries on.
                dgvPropertyInfo = dgvType.GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic)
                dgvPropertyInfo.SetValue(DataGridView1, True, Nothing)
            Catch ex As Exception
                MsgBox("Error -31129:  DPI" & CrLf & ex.Message)
            End Try
            Try
                ' BeginInit here is paired with the EndInit after the loop, so the grid's
                ' initialization covers all of the filling and binding.
                CType(DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
            Catch ex As Exception
            End Try

            Dim Status As String
            Status = ""
            DataGridView1.Rows.Clear()
            ' Status follows whichever Form3 radio button is checked; if none is checked it stays
            ' an empty string.
            If Form3.RadioButton1.Checked = True Then
                Status = "Active"
            ElseIf Form3.RadioButton2.Checked = True Then
                Status = "Pending"
            ElseIf Form3.RadioButton3.Checked = True Then
                Status = "Rejected"
            ElseIf Form3.RadioButton4.Checked = True Then
                Status = "Completed"
            ElseIf Form3.RadioButton5.Checked = True Then
                Status = "Hold"
            End If
            ' The list is built only when the array holds at least two elements; otherwise the
            ' grid stays empty, but the chart is still drawn from the same array.
            If Not Project Is Nothing AndAlso Project.Length > 1 Then
                ' Maximum is the last index, so the bar reaches full exactly when X hits the final
                ' element.
                ProgressBar1.Maximum = Project.Length - 1
                For X As Integer = 0 To Project.Length - 1
                    ProgressBar1.Value = X
                    ' DoEvents lets the progress bar repaint during the loop, which otherwise runs
                    ' on the UI thread with no break.
                    Application.DoEvents()
                    If Not String.IsNullOrEmpty(Project(X).Number) Then
                        Dim Skip As Boolean = False
                        'Check if project meets filter
                        If Filter.ByTitle = True Then
                            ' The leading backslash keeps the searched string non-empty: with an
                            ' empty title and an empty filter, InStr returns 1 and the project
                            ' passes, not 0. Any non-empty filter still has to appear in the
                            ' upper-cased title.
                            If InStr("\" & UCase(Project(X).Title), UCase(Filter.Title)) = 0 Then
                                Skip = True
                            End If
                        End If
                        If Filter.ByDescription = True Then
                            If InStr("\" & UCase(Project(X).Description), UCase(Filter.Description)) = 0 Then
                                Skip = True
                            End If
                        End If
                        If Filter.ByAssigned = True Then
                            Dim S As String
                            ' The names are joined with backslashes on both sides of each one, so
                            ' the filter must match a whole name. For example "\BOB\" matches the
                            ' assigned name BOB but not BOBBY.
                            S = "\\" & Project(X).AssignedEngineer & "\" & Project(X).AssignedMarketing & "\" & Project(X).AssignedOther2 & "\" & Project(X).AssignedOther3 & "\" & Project(X).AssignedOther4 & "\" & Project(X).AssignedOther & "\" & Project(X).AssignedProduction & "\" & Project(X).AssignedPurchasing & "\" & Project(X).AssignedSales & "\"
                            If InStr(UCase(S), "\" & UCase(Filter.Assigned) & "\") = 0 Then
                                Skip = True
                            End If
                        End If
                        If Filter.ByLocation = True Then
                            ' A project with no development location passes the location test
                            ' whatever the filter holds.
                            If Not String.IsNullOrEmpty(Project(X).DevLocation) Then
                                If UCase(Project(X).DevLocation) <> UCase(Filter.Location) Then
                                    Skip = True
                                End If
                            End If
                        End If
                        If Filter.ByProjectType = True Then
                            If Not String.IsNullOrEmpty(Project(X).ProductFamily) Then
                                ' The filter text may list several families, because the test is
                                ' whether the filter contains the project's family. A filter
                                ' "ALPHA/BETA" keeps a project whose family is BETA.
                                If UCase(Filter.ProjectType).Contains(UCase(Project(X).ProductFamily)) = False Then
                                    Skip = True
                                End If
                            End If
                        End If
                        If Filter.ByProgramType = True Then
                            If Not String.IsNullOrEmpty(Project(X).ProgramType) Then
                                If UCase(Filter.ProgramType).Contains(UCase(Project(X).ProgramType)) = False Then
                                    Skip = True
                                End If
                            End If
                        End If
                        If Filter.ByInitiative = True Then
                            If Not String.IsNullOrEmpty(Project(X).Initiative) Then
                                If UCase(Filter.Initiative).Contains(UCase(Project(X).Initiative)) = False Then
                                    Skip = True
                                End If
                            End If
                        End If
                        If Filter.ByApprovedDate = True Then
                            Dim DefDate As String = ""
                            ' An ApprovedMoved value starting with "A" always tests the
                            ' approved-to-proceed date. Otherwise the date tested depends on the
                            ' first letter of the status picked on Form3.
                            If Filter.ApprovedMoved.Substring(0, 1) = "A" Then
                                DefDate = Trim(Project(X).ApprovedToProceedDate)
                            Else
                                Select Case Status.Substring(0, 1)
                                    Case "A"
                                        DefDate = Trim(Project(X).ApprovedToProceedDate)
                                    Case "P"
                                        DefDate = Trim(Project(X).EnteredDate)
                                    Case "H"
                                        DefDate = Trim(Project(X).HoldDate)
                                    Case "R"
                                        DefDate = Trim(Project(X).RejectedDate)
                                    Case "C"
                                        DefDate = Trim(Project(X).Finish)
                                End Select

                            End If

                            ' The project stays only if the chosen date lies within the start and
                            ' end filter dates, both ends included. TimeSpan.Days truncates toward
                            ' zero, so a date a few hours before the start still gives Days = 0
                            ' and is kept.
                            Dim included As Boolean = False
                            If Not String.IsNullOrEmpty(DefDate) Then
                                'Filter by Approved Date
                                Dim T As TimeSpan
                                Dim Days As Integer
                                T = CCDate(DefDate).Subtract(CCDate(Filter.ByApprovedDateStart))
                                Days = T.Days
                                If Days >= 0 Then
                                    T = CCDate(DefDate).Subtract(CCDate(Filter.ByApprovedDateEnd))
                                    Days = T.Days
                                    If Days <= 0 Then
                                        included = True
                                    End If
                                End If
                            End If
                            ' An empty or missing date leaves included False, so the date filter
                            ' drops that project.
                            If included = False Then
                                Skip = True
                            End If
                        End If
                        If Filter.ByOverdueItem = True Then
                            Dim T As TimeSpan
                            Dim Days As Integer
                            Dim Overdue As Boolean = False

                            Dim Milestone As String = ""
                            Try
                                ' For the four optional milestones, a date is picked only when the
                                ' item is needed and has no actual date yet. ENGINEERING and any
                                ' other value use the engineering or overall finish date, falling
                                ' back to the requested date when that is empty.
                                Select Case UCase(Filter.OverdueItem)
                                    Case "SAMPLES"
                                        If Project(X).SampleNeeded = True And String.IsNullOrEmpty(Project(X).SampleActualDate) = True Then
                                            Milestone = Project(X).SampleDate
                                        End If
                                    Case "PROTOTYPES"
                                        If Project(X).PrototypeNeeded = True And String.IsNullOrEmpty(Project(X).PrototypeActualDate) = True Then
                                            Milestone = Project(X).PrototypeDate
                                        End If
                                    Case "MARKETING"
                                        If Project(X).MarketingRequired = True And String.IsNullOrEmpty(Project(X).MarketingActualDate) = True Then
                                            Milestone = Project(X).MarketingDate
                                        End If
                                    Case "CUSTOMER FEEDBACK"
                                        If Project(X).FeedbackNeeded = True And String.IsNullOrEmpty(Project(X).FeedbackActualDate) = True Then
                                            Milestone = Project(X).FeedbackDate
                                        End If
                                    Case "ENGINEERING"
                                        If Not String.IsNullOrEmpty(Project(X).EngineeringFinish) Then
                                            Milestone = Project(X).EngineeringFinish
                                        Else
                                            Milestone = Project(X).RequestedDate
                                        End If
                                    Case Else
                                        If Not String.IsNullOrEmpty(Project(X).Finish) Then
                                            Milestone = Project(X).Finish
                                        Else
                                            Milestone = Project(X).RequestedDate
                                        End If
                                End Select
                            Catch ex As Exception

                            End Try
                            Try
                                If Not String.IsNullOrEmpty(Milestone) Then
                                    ' A milestone counts as overdue only after a full day has
                                    ' passed. Days is truncated, so 23 hours past the milestone
                                    ' gives 0 and the project is not overdue. A parse failure
                                    ' leaves Overdue False.
                                    T = NewNow.Subtract(CCDate(Milestone))
                                    Days = T.Days
                                    If Days > 0 Then
                                        'Date is overdue
                                        Overdue = True
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            ' Projects with no milestone picked, or a future milestone, are
                            ' dropped by this filter.
                            If Overdue = False Then
                                Skip = True
                            End If
                        End If

                        If Filter.ByActiveDepartment = True Then
                            ' Dept collects one letter per pending step: E for engineering, P for
                            ' purchasing, S for sales and R for production. The same letter can
                            ' repeat.
                            Dim Dept As String = ""
                            'Build a list of departments project is "Waiting On"
                            If Project(X).SampleNeeded Then
                                ' With no requested, actual or delivered date, the sample step
                                ' waits on engineering. A delivered date with no actual date also
                                ' returns it to engineering. A requested date only means
                                ' purchasing holds it. For example, requested set and nothing else
                                ' gives "P".
                                If String.IsNullOrEmpty(Project(X).SamplesRequestedDate) And String.IsNullOrEmpty(Project(X).SampleActualDate) And String.IsNullOrEmpty(Project(X).SampleDelieveredDate) Then
                                    Dept = Dept & "E" 'Engineering
                                Else
                                    If Not String.IsNullOrEmpty(Project(X).SampleActualDate) Then
                                        'Done
                                    ElseIf Not String.IsNullOrEmpty(Project(X).SampleDelieveredDate) Then
                                        Dept = Dept & "E" 'Engineering
                                    Else
                                        Dept = Dept & "P" 'Purchasing
                                    End If
                                End If
                            End If
                            If Project(X).FeedbackNeeded Then
                                If String.IsNullOrEmpty(Project(X).FeedbackRequestedDate) And String.IsNullOrEmpty(Project(X).FeedbackActualDate) And String.IsNullOrEmpty(Project(X).FeedbackDeliveredDate) Then
                                    Dept = Dept & "E" 'Engineering
                                Else
                                    If Not String.IsNullOrEmpty(Project(X).FeedbackActualDate) Then
                                        'Done
                                    ElseIf Not String.IsNullOrEmpty(Project(X).FeedbackDeliveredDate) Then
                                        Dept = Dept & "E" 'Engineering
                                    Else
                                        Dept = Dept & "S" 'Sales
                                    End If
                                End If
                            End If
                            If Project(X).PrototypeNeeded Then
                                If String.IsNullOrEmpty(Project(X).PrototypesRequestedDate) And String.IsNullOrEmpty(Project(X).PrototypeActualDate) And String.IsNullOrEmpty(Project(X).PrototypeDeliveredDate) Then
                                    Dept = Dept & "E" 'Engineering
                                Else
                                    If Not String.IsNullOrEmpty(Project(X).PrototypeActualDate) Then
                                        'Done
                                    ElseIf Not String.IsNullOrEmpty(Project(X).PrototypeDeliveredDate) Then
                                        Dept = Dept & "E" 'Engineering
                                    Else
                                        Dept = Dept & "R" 'Production
                                    End If
                                End If
                            End If
                            ' "WAITING TO CLOSE" keeps only projects with no pending letter at
                            ' all. Each department name keeps projects whose Dept holds its
                            ' letter. A value not listed here filters nothing.
                            Select Case Filter.ActiveDepartment.ToUpper
                                Case "WAITING TO CLOSE"
                                    If String.IsNullOrEmpty(Dept) Then
                                        'Keep it, no department is holding it up
                                    Else
                                        Skip = True
                                    End If
                                Case "ENGINEERING"
                                    If Dept.Contains("E") Then
                                        'Keep it
                                    Else
                                        Skip = True ' No engineering in dept. list
                                    End If
                                Case "PURCHASING"
                                    If Dept.Contains("P") Then
                                        'Keep it
                                    Else
                                        Skip = True ' No purchasing in dept. list
                                    End If
                                Case "SALES"
                                    If Dept.Contains("S") Then
                                        'Keep it
                                    Else
                                        Skip = True ' No sales in dept. list
                                    End If
                                Case "PRODUCTION"
                                    ' Production also keeps projects marked ReplacesNeeded even
                                    ' when no prototype step waits on production.
                                    If Dept.Contains("R") Or Project(X).ReplacesNeeded = True Then
                                        'Keep it
                                    Else
                                        Skip = True ' No production in dept. list
                                    End If
                            End Select


                        End If
                        If Skip = False Then
                            PrjList = PrjList & Project(X).Number & "/"

                            Try
                                ' A row that fails to build is skipped silently, but the project
                                ' number has already been added to PrjList, so it can still appear
                                ' on the chart.
                                Dr = dt.NewRow
                                Dr.Item(0) = StringSafe((Project(X).Initiative))
                                Dr.Item(1) = StringSafe((Project(X).Number))
                                Dr.Item(2) = StringSafe((Project(X).Title))
                                Dr.Item(3) = StringSafe((Project(X).ProductFamily))
                                Dr.Item(4) = StringSafe((Project(X).ProgramType))
                                dt.Rows.Add(Dr)
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    ' Sleep(0) gives up the rest of the thread's time slice on each pass, along
                    ' with the DoEvents above.
                    Threading.Thread.Sleep(0)
                Next
                ' The grid is bound once, after all rows are added, so it does not redraw for each
                ' new row.
                DataGridView1.DataSource = dt
                Me.DataGridView1.AutoResizeColumns()
            End If
            Try
                CType(DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
            Catch ex As Exception
            End Try

            Label1.Visible = False
            ProgressBar1.Visible = False
            DataGridView1.Visible = True
            Button1.Visible = True
            Button2.Visible = True

            DisplayGanttChart()

            ' Timer1 brings the form to the front once, shortly after loading finishes.
            Timer1.Enabled = True


        End Using
    End Sub

    ''' <summary>
    ''' Rebuilds every chart bar for the projects listed in PrjList and sets the chart's date range
    ''' to cover all of them and the current date. A project with no timeline gets two bars on one
    ''' row. A project with a timeline gets one bar per PHASE entry on one row, with up to five
    ''' earlier non-phase entries shown as star markers.
    ''' </summary>
    Sub DisplayGanttChart()

        Randomize()
        With GanttChart1
            .RemoveBars()

            ' ZoomFactor keeps the form width at the time the chart was last drawn; the chart
            ' itself starts 10 pixels in, with its width 20 pixels less than the form's.
            ZoomFactor = Me.Width
            GanttChart1.Left = 10
            GanttChart1.Width = Me.Width - 20

            HScrollBar1.Minimum = 0
            HScrollBar1.Maximum = 100

            Dim bc As Color

            Dim bars As List(Of GanttChart.BarInformation)
            bars = New List(Of GanttChart.BarInformation)

            ' Both ends of the range start at the current date, so the range always includes today
            ' and only widens as projects are read.
            Dim DateSt As Date = NewNow
            Dim DateEd As Date = NewNow
            Dim Index As Integer = 0

            ' Upper bound -1 skips the loop when Project is Nothing.
            For X As Integer = 0 To If(Project Is Nothing, -1, Project.Length - 1)
                If Not String.IsNullOrEmpty(Project(X).Number) Then
                    If PrjList.Contains("/" & Project(X).Number & "/") Then
                        Dim PrjTitle As String = Project(X).Title.Replace(Chr(13), "").Replace(Chr(10), "")
                        ' Titles are cut to 61 characters after carriage returns and line feeds
                        ' are removed, so each row label stays on one line.
                        If PrjTitle.Length > 61 Then
                            PrjTitle = PrjTitle.Substring(0, 61)
                        End If
                        ' Each project widens the range when its entered date is earlier than
                        ' DateSt or its requested date is later than DateEd.
                        If Project(X).Timeline Is Nothing OrElse Project(X).Timeline.Length < 1 OrElse String.IsNullOrEmpty(Project(X).Timeline(0)) Then
                            'No timeline entries
                            If CCDate(Project(X).EnteredDate).Subtract(DateSt).TotalDays < 0 Then DateSt = CCDate(Project(X).EnteredDate)
                            If CCDate(Project(X).RequestedDate).Subtract(DateEd).TotalDays > 0 Then DateEd = CCDate(Project(X).RequestedDate)

                            Dim SampleDt As Date
                            If String.IsNullOrEmpty(Project(X).SampleDate) Then
                                ' Nothing for a Date is its default minimum value; the chart gets
                                ' that value when the milestone is blank.
                                SampleDt = Nothing
                            Else
                                SampleDt = CCDate(Project(X).SampleDate)
                            End If
                            Dim PrototypeDt As Date
                            If String.IsNullOrEmpty(Project(X).PrototypeDate) Then
                                PrototypeDt = Nothing
                            Else
                                PrototypeDt = CCDate(Project(X).PrototypeDate)
                            End If
                            Dim FeedbackDt As Date
                            If String.IsNullOrEmpty(Project(X).FeedbackDate) Then
                                FeedbackDt = Nothing
                            Else
                                FeedbackDt = CCDate(Project(X).FeedbackDate)
                            End If
                            Dim Star4Date As Date = Nothing
                            Dim Star5Date As Date = Nothing
                            ' First bar runs from entered to approved-to-proceed, with the sample,
                            ' prototype and feedback dates as stars. It shares row Index with the
                            ' next bar.
                            bars.Add(New GanttChart.BarInformation("P" & Project(X).Number & ":  " & PrjTitle, CCDate(Project(X).EnteredDate), CCDate(Project(X).ApprovedToProceedDate), Color.Aqua, Color.Khaki, Index, "", SampleDt, PrototypeDt, FeedbackDt, Star4Date, Star5Date, Nothing, Nothing, Nothing, Nothing, Nothing))

                            ' The approved-to-requested bar is green while the requested date is
                            ' still ahead of now, and orange once it has been reached or passed.
                            If NewNow.Subtract(CCDate(Project(X).RequestedDate)).TotalDays < 0 Then
                                'Green
                                bc = Color.LawnGreen
                            Else
                                'Amber
                                bc = Color.Orange
                            End If
                            bars.Add(New GanttChart.BarInformation("P" & Project(X).Number, CCDate(Project(X).ApprovedToProceedDate), CCDate(Project(X).RequestedDate), bc, Color.Khaki, Index, "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
                            Index = Index + 1
                        Else
                            If CCDate(Project(X).EnteredDate).Subtract(DateSt).TotalDays < 0 Then DateSt = CCDate(Project(X).EnteredDate)
                            If CCDate(Project(X).RequestedDate).Subtract(DateEd).TotalDays > 0 Then DateEd = CCDate(Project(X).RequestedDate)

                            ' The sample, prototype and feedback variables, plus Star4Date and
                            ' Star5Date, are reused here as five slots filled in order from
                            ' non-phase timeline entries. A sixth non-phase entry has no free slot
                            ' and is ignored.
                            Dim SampleDt As Date = Nothing
                            Dim PrototypeDt As Date = Nothing
                            Dim FeedbackDt As Date = Nothing
                            Dim Star4Date As Date = Nothing
                            Dim Star5Date As Date = Nothing
                            Dim Star1Time As Date = Nothing
                            Dim Star2Time As Date = Nothing
                            Dim Star3Time As Date = Nothing
                            Dim Star4Time As Date = Nothing
                            Dim Star5Time As Date = Nothing
                            Dim Color1 As Color = Nothing
                            Dim Color2 As Color = Nothing
                            Dim Color3 As Color = Nothing
                            Dim Color4 As Color = Nothing
                            Dim Color5 As Color = Nothing
                            Dim StarColor1 As Color = Nothing
                            Dim StarColor2 As Color = Nothing
                            Dim StarColor3 As Color = Nothing
                            Dim StarColor4 As Color = Nothing
                            Dim StarColor5 As Color = Nothing
                            For J As Integer = 0 To Project(X).Timeline.Length - 1
                                If Not String.IsNullOrEmpty(Project(X).Timeline(J)) AndAlso Project(X).Timeline(J).Contains(Chr(2)) Then
                                    ' Entries are split on Chr(2): field 0 is a colour name, field
                                    ' 2 marks a phase, field 3 is the start date and field 4 is
                                    ' the end date.
                                    Dim TLine() As String = Project(X).Timeline(J).Split(Chr(2))
                                    ' A PHASE entry becomes a bar, and every star slot filled so
                                    ' far is copied onto it. The slots are not cleared afterwards,
                                    ' so each later phase bar on the row shows the same stars plus
                                    ' any added in between.
                                    If TLine(2).ToUpper = "PHASE" Then
                                        If SampleDt <> Nothing Then
                                            Star1Time = SampleDt
                                            StarColor1 = Color1
                                        End If
                                        If PrototypeDt <> Nothing Then
                                            Star2Time = PrototypeDt
                                            StarColor2 = Color2
                                        End If
                                        If FeedbackDt <> Nothing Then
                                            Star3Time = FeedbackDt
                                            StarColor3 = Color3
                                        End If
                                        If Star4Date <> Nothing Then
                                            Star4Time = Star4Date
                                            StarColor4 = Color4
                                        End If
                                        If Star5Date <> Nothing Then
                                            Star5Time = Star5Date
                                            StarColor5 = Color5
                                        End If
                                        bars.Add(New GanttChart.BarInformation("P" & Project(X).Number & ":  " & PrjTitle, CCDate(TLine(3)), CCDate(TLine(4)), GetColorByName(TLine(0)), Color.Khaki, Index, "", Star1Time, Star2Time, Star3Time, Star4Time, Star5Time, StarColor1, StarColor2, StarColor3, StarColor4, StarColor5))
                                        ' Only the per-bar copies are reset, so stars from one
                                        ' phase bar do not carry over unless the slot itself is
                                        ' still set.
                                        Star1Time = Nothing
                                        Star2Time = Nothing
                                        Star3Time = Nothing
                                        Star4Time = Nothing
                                        Star5Time = Nothing
                                        StarColor1 = Nothing
                                        StarColor2 = Nothing
                                        StarColor3 = Nothing
                                        StarColor4 = Nothing
                                        StarColor5 = Nothing

                                    ElseIf SampleDt = Nothing Then
                                        ' The first free slot, checked in order, takes the entry's
                                        ' start date and colour.
                                        SampleDt = CCDate(TLine(3))
                                        Color1 = GetColorByName(TLine(0))
                                    ElseIf PrototypeDt = Nothing Then
                                        PrototypeDt = CCDate(TLine(3))
                                        Color2 = GetColorByName(TLine(0))
                                    ElseIf FeedbackDt = Nothing Then
                                        FeedbackDt = CCDate(TLine(3))
                                        Color3 = GetColorByName(TLine(0))
                                    ElseIf Star4Date = Nothing Then
                                        Star4Date = CCDate(TLine(3))
                                        Color4 = GetColorByName(TLine(0))
                                    ElseIf Star5Date = Nothing Then
                                        Star5Date = CCDate(TLine(3))
                                        Color5 = GetColorByName(TLine(0))
                                    End If
                                End If
                            Next
                            ' When at least one non-phase entry was found, a zero-length bar at
                            ' the first one's date carries all five stars, so they are drawn even
                            ' if no phase bar was added.
                            If Not SampleDt = Nothing Then
                                bars.Add(New GanttChart.BarInformation("P" & Project(X).Number & ":  " & PrjTitle, SampleDt, SampleDt, Color1, Color.Khaki, Index, "", SampleDt, PrototypeDt, FeedbackDt, Star4Date, Star5Date, Color1, Color2, Color3, Color4, Color5))
                            End If
                            Index = Index + 1
                        End If

                    End If
                End If

            Next X

            Dim DateSt2 As Date = DateSt
            ' The chart starts on the first of the earliest month and ends on the same day of the
            ' month, a whole number of years later. For example, if the latest date falls 20
            ' months after that start, ToDate is set two years on.
            DateSt2 = New Date(DateSt2.Year, DateSt2.Month, 1)
            Dim DateEd2 As Date = New Date(DateSt2.Year + 1, DateSt2.Month, 1)
            While DateEd.Subtract(DateEd2).TotalDays > 0
                DateEd2 = DateEd2.AddYears(1)
            End While

            .FromDate = New Date(DateSt2.Year, DateSt2.Month, 1)
            .ToDate = New Date(DateEd2.Year, DateEd2.Month, 1)

            StartFromDate = DateSt
            CurrentFromDate = DateSt
            StartToDate = DateEd
            CurrentToDate = DateEd
            ' T becomes minus one twentieth of the full span; a 200-day span gives T of minus 10
            ' days.
            T = StartToDate.Subtract(StartToDate.AddDays(StartToDate.Subtract(StartFromDate).TotalDays / 20))

            For Each item As GanttChart.BarInformation In bars
                ' Bars are added only after the range is set, and each bar's own BarInformation is
                ' passed as its row value; the MouseMove handler reads it back from there.
                .AddChartBar(item.RowText, item, item.FromTime, item.ToTime, item.Color, item.HoverColor, item.Index, "", item.Star1Time, item.Star2Time, item.Star3Time, item.Star4Time, item.Star5Time, item.Star1Color, item.Star2Color, item.Star3Color, item.Star4Color, item.Star5Color)
            Next

        End With

    End Sub

    Private Sub Form15_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' The form disposes itself on closing, so each showing needs a new instance and reruns the
        ' load.
        Me.Dispose()

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' Each click lowers the size by 2 and stops at 8. For example 12 becomes 10, then 8, then
        ' stays at 8.
        SetFontHeight = SetFontHeight - 2
        If SetFontHeight < 8 Then SetFontHeight = 8

        DataGridView1.Font = New Font("Tahoma", SetFontHeight, FontStyle.Regular)
        Me.DataGridView1.AutoSize = True

        ' The row header style gets the same size in bold, and the changed style is assigned back
        ' to the grid.
        Dim Dc As DataGridViewCellStyle = DataGridView1.RowHeadersDefaultCellStyle
        Dc.Font = New Font("Tahoma", SetFontHeight, FontStyle.Bold)
        DataGridView1.RowHeadersDefaultCellStyle = Dc

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Each click raises the size by 2 and stops at 30.
        SetFontHeight = SetFontHeight + 2
        If SetFontHeight > 30 Then SetFontHeight = 30
        DataGridView1.Font = New Font("Tahoma", SetFontHeight, FontStyle.Regular)
        Me.DataGridView1.AutoSize = True

        Dim Dc As DataGridViewCellStyle = DataGridView1.RowHeadersDefaultCellStyle
        Dc.Font = New Font("Tahoma", SetFontHeight, FontStyle.Bold)
        DataGridView1.RowHeadersDefaultCellStyle = Dc

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        Timer1.Enabled = False
        ' Setting TopMost on and then off raises the window above others without leaving it pinned
        ' there.
        Me.TopMost = True
        Application.DoEvents()
        Me.TopMost = False

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        SaveFileDialog1.FileName = "GanttChart.jpg"
        SaveFileDialog1.DefaultExt = "jpg"
        SaveFileDialog1.Filter = "JPEG image files (*.jpg)|*.jpg|All files (*.*)|*.*"
        SaveFileDialog1.Title = "Save Gantt Chart"
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                ' SaveImage may throw for a bad path or a locked file; that error is reported in a
                ' message box instead of ending the app.
                GanttChart1.SaveImage(SaveFileDialog1.FileName)
                MsgBox("Picture saved.", MsgBoxStyle.Information)
            Catch ex As Exception
                MsgBox("Error saving file." & CrLf & ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        Const Multiplier As Double = 1.1  'How much to zoom on each click
        If Me.Width > 0 Then
            Try
                ' Zooming in widens the chart by 10 percent less 40 pixels. A 1000-pixel chart
                ' becomes 1060. The scroll handler then moves the chart to match the scroll bar's
                ' current position.
                GanttChart1.Width = (GanttChart1.Width * Multiplier) - 40
            Catch ex As Exception

            End Try
        End If
        HScrollBar1_Scroll(Nothing, Nothing)

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        Const Multiplier As Double = 1.1  'How much to zoom on each click
        If Me.Width > 0 Then
            ' Zooming out divides by 1.1 and removes 40 pixels, so 1100 becomes 960. If the result
            ' is no wider than the form, the chart is reset to the form width less 40 and put back
            ' at the left edge.
            GanttChart1.Width = (GanttChart1.Width / Multiplier) - 40
            If GanttChart1.Width > Me.Width Then
                'OK
            Else
                GanttChart1.Width = Me.Width - 40
                GanttChart1.Left = 10
            End If

        End If
        HScrollBar1_Scroll(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' When the chart is wider than the form, it moves left in proportion to the scroll bar. With
    ''' the default LargeChange of 10 and a Maximum of 100, the highest value a user can reach is
    ''' 91, so 91 is treated as full scroll.
    ''' </summary>
    Private Sub HScrollBar1_Scroll(sender As Object, e As ScrollEventArgs) Handles HScrollBar1.Scroll

        Dim XLeft As Integer = GanttChart1.Left
        Try
            If GanttChart1.Width > Me.Width Then
                Dim Diff As Integer = 0
                Dim Diff2 As Integer = 0
                Diff = GanttChart1.Width - Me.Width
                Diff2 = Diff
                ' For example, a 1500-pixel chart on a 1000-pixel form gives Diff 500. A value of
                ' 45 gives CInt(247.25) = 247 and Left = -227; at 91, Diff stays 500 and Left is
                ' -520.
                Diff = CInt(Diff * HScrollBar1.Value / 91)
                If Diff2 = Diff Then
                    GanttChart1.Left = 0 - Diff - 20
                Else
                    GanttChart1.Left = 0 - Diff + 20
                End If

            End If
            GanttChart1.Refresh()
        Catch ex As Exception
            ' Any failure puts the chart back at the left position it had before the handler ran.
            GanttChart1.Left = XLeft
        End Try

    End Sub

    Private Sub GanttChart1_MouseMove(sender As Object, e As MouseEventArgs) Handles GanttChart1.MouseMove

        Try
            With GanttChart1
                Dim TT As New List(Of String)
                ' An empty MouseOverRowText means the pointer is not over a bar, and the tooltip
                ' body is cleared. Otherwise the tooltip lists the bar's from and to dates.
                If .MouseOverRowText.Length > 0 Then
                    Dim BarInfo As GanttChart.BarInformation
                    ' The row value is the BarInformation passed to AddChartBar in
                    ' DisplayGanttChart, so it can be cast back to read the dates.
                    BarInfo = CType(.MouseOverRowValue, GanttChart.BarInformation)
                    TT.Add("[b]" & "Date:")
                    TT.Add("From ")
                    TT.Add(BarInfo.FromTime.ToLongDateString)
                    TT.Add("To ")
                    TT.Add(BarInfo.ToTime.ToLongDateString)
                Else
                    TT.Add("")
                End If
                .ToolTipTextTitle = .MouseOverRowText
                .ToolTipText = TT
            End With

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        ' Both entries go only into the items list; the calendar shows them the next time it
        ' raises LoadItems for a view that covers them.
        items.Add(New CalendarItem(Calendar1, Date.Now, Date.Now.AddMinutes(30), "First Appointment"))
        items.Add(New CalendarItem(Calendar1, Date.Now.AddDays(1), Date.Now.AddDays(1).AddMinutes(30), "First Appointment"))

    End Sub

    ''' <summary>
    ''' Runs whenever the calendar reloads its view. Only list entries that fall inside the visible
    ''' range are added.
    ''' </summary>
    Sub Additems() Handles Calendar1.LoadItems

        For Each item As CalendarItem In items
            If Calendar1.ViewIntersects(item) Then Calendar1.Items.Add(item)
        Next

    End Sub

    Private Sub MonthView1_SelectionChanged(sender As Object, e As EventArgs) Handles MonthView1.SelectionChanged

        ' Builds the first day of the selected month from a "month/01/year" string and parses it
        ' with CCDate. The end is one day before the next month's first day, which is the month's
        ' last day.
        Dim StartDateTime As Date = CCDate(MonthView1.SelectionStart.Month & "/01/" & MonthView1.SelectionStart.Year)
        Dim EndDateTime As Date = StartDateTime.AddMonths(1).AddDays(-1)
        ' A month can span 31 days, so the calendar is allowed up to 35 days before its view range
        ' is set to the whole month.
        Calendar1.MaximumViewDays = 35
        Calendar1.SetViewRange(StartDateTime, EndDateTime)


    End Sub


    Private Sub Editor1_Load(sender As Object, e As EventArgs)

    End Sub
End Class
