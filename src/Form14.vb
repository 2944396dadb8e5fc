''' <summary>
''' Draws a Gantt chart of the projects in AProject, optionally filtered to one product family
''' chosen in ComboBox1, and adds zoom, horizontal panning, hover tooltips, image saving and a
''' colour legend around it. DisplayGanttChart clears the chart, scans the projects into a list of
''' BarInformation records, widens the chart's date axis to whole years, and only then hands every
''' record to the chart. A project with timeline entries gets phase bars carrying milestone stars; a
''' project without them gets two bars built from its fixed date fields. The zoom buttons change
''' only the chart's width and then call the scroll handler so the chart's Left position is
''' recomputed. Changing the family starts a short timer, and the timer's tick rebuilds the chart.
''' </summary>
Public Class Form14
    Dim ZoomFactor As Integer
    ''' <summary>
    ''' These four fields are set together at the end of each DisplayGanttChart call, before the
    ''' axis is widened to whole years; the Start and Current pairs receive the same values there.
    ''' </summary>
    Dim StartFromDate As DateTime
    Dim StartToDate As DateTime
    Dim CurrentFromDate As DateTime
    Dim CurrentToDate As DateTime
    Dim T As TimeSpan

    Private Sub Form14_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Fill ComboBox1 with list of product families
        ComboBox1.Items.Clear()
        ' ProductFamilies is split on backslashes, and blank pieces are skipped, so doubled or
        ' trailing separators add no empty items.
        Dim ProductFamiliesArray As String() = ProductFamilies.Split("\")
        For Each PF As String In ProductFamiliesArray
            If Not String.IsNullOrWhiteSpace(PF) Then
                ComboBox1.Items.Add(PF)
            End If
        Next
        ' The blank item lets the user return to every family, because DisplayGanttChart treats an
        ' empty ComboBox1.Text as no filter.
        ComboBox1.Items.Add("")
        ' Starting with empty text means the first chart shows the projects of all families.
        ComboBox1.Text = ""

        'Create gantt chart
        DisplayGanttChart()
    End Sub

    Public Sub DisplayGanttChart()
        Randomize()

        'Delete any existing bars in the chart
        GanttChart1.RemoveBars()
        ZoomFactor = Me.Width

        ' Each rebuild fits the chart inside the form with a 10-pixel margin on each side, which
        ' undoes any earlier zoom.
        GanttChart1.Left = 10
        GanttChart1.Width = Me.Width - 20

        ' The range stays at 0 to 100; HScrollBar1_Scroll turns the value into a pixel offset.
        HScrollBar1.Minimum = 0
        HScrollBar1.Maximum = 100

        Dim C As Color = Nothing

        With GanttChart1
            'Add bars to chart.  It would be better to do this when first opening
            'the form rather than repopulating every time we change the zoom factor
            'but for simplicity we will reload the bars every time.


            'Loop through projects, load earliest and latest dates
            Dim GanttBars As List(Of GanttChart.BarInformation) = New List(Of GanttChart.BarInformation)
            ' Both ends start at NewNow and can only move outward, so the axis always contains
            ' NewNow even when every shown project lies wholly before or after it.
            Dim EarliestDate As DateTime = NewNow
            Dim LatestDate As DateTime = NewNow
            ' Ctr is the chart row; it advances once per project that passes the filter, so all
            ' bars and stars of one project share a row.
            Dim Ctr As Integer = 0
            For A As Integer = 0 To AProject.Length - 1
                ' A project needs a non-empty Number, and the family comparison ignores case
                ' through ToUpper.
                If Not String.IsNullOrEmpty(AProject(A).Number) AndAlso (String.IsNullOrEmpty(ComboBox1.Text) OrElse AProject(A).ProductFamily.ToUpper = ComboBox1.Text.ToUpper) Then
                    ' OrElse short-circuits, so Length and the first entry are read only when
                    ' Timeline exists; otherwise the fixed date fields are charted instead.
                    If AProject(A).Timeline Is Nothing OrElse AProject(A).Timeline.Length < 1 OrElse String.IsNullOrEmpty(AProject(A).Timeline(0)) Then
                        'Add timeline by adding this data instead
                        'Determine if this is the earliest date
                        If CCDate(AProject(A).EnteredDate).Subtract(EarliestDate).TotalDays < 0 Then EarliestDate = CCDate(AProject(A).EnteredDate)

                        'Determine if this is the latest date
                        If CCDate(AProject(A).RequestedDate).Subtract(LatestDate).TotalDays > 0 Then LatestDate = CCDate(AProject(A).RequestedDate)

                        Dim X As Date
                        ' A missing date stays Nothing, which for Date is DateTime.MinValue, and
                        ' is passed to the bar as an unset star.
                        If String.IsNullOrEmpty(AProject(A).SampleDate) Then X = Nothing Else X = CCDate(AProject(A).SampleDate)

                        Dim Y As Date
                        If String.IsNullOrEmpty(AProject(A).PrototypeDate) Then Y = Nothing Else Y = CCDate(AProject(A).PrototypeDate)

                        Dim Z As Date
                        If String.IsNullOrEmpty(AProject(A).FeedbackDate) Then Z = Nothing Else Z = CCDate(AProject(A).FeedbackDate)

                        Dim AA As Date = Nothing
                        Dim AB As Date = Nothing

                        'Add to the list
                        GanttBars.Add(New GanttChart.BarInformation(
                             "P" & AProject(A).Number,
                             CCDate(AProject(A).EnteredDate),
                             CCDate(AProject(A).ApprovedToProceedDate),
                              Color.Aqua,
                            Color.Khaki,
                            Ctr, "", X, Y, Z, AA, AB))


                        ' A negative difference means the requested date is still ahead. For
                        ' example, NewNow on 10 June and a requested date of 1 July give -21 days
                        ' and LawnGreen, while 1 May gives +40 days and Orange.
                        If NewNow.Subtract(CCDate(AProject(A).RequestedDate)).TotalDays < 0 Then
                            C = Color.LawnGreen
                        Else
                            C = Color.Orange
                        End If

                        ' The second bar sits on the same row, continuing from approval to the
                        ' requested date.
                        GanttBars.Add(New GanttChart.BarInformation(
                             "P" & AProject(A).Number,
                             CCDate(AProject(A).ApprovedToProceedDate),
                             CCDate(AProject(A).RequestedDate),
                              C,
                             Color.Khaki,
                             Ctr))
                        Ctr += 1
                    Else
                        ' The axis range for timeline projects also comes from the entered and
                        ' requested dates, not from the timeline entries themselves.
                        If CCDate(AProject(A).EnteredDate).Subtract(EarliestDate).TotalDays < 0 Then EarliestDate = CCDate(AProject(A).EnteredDate)
                        If CCDate(AProject(A).RequestedDate).Subtract(LatestDate).TotalDays > 0 Then LatestDate = CCDate(AProject(A).RequestedDate)
                        'Use timeline data instead

                        '...Individual Statuses, differentiate individual statuses with difference colors...
                        Dim SampleDate As Date = Nothing
                        Dim PrototypeDate As Date = Nothing
                        Dim CustFeedbackDate As Date = Nothing
                        Dim OtherDate4 As Date = Nothing
                        Dim OtherDate5 As Date = Nothing

                        Dim SampleDateTemp As Date = Nothing
                        Dim PrototypeDateTemp As Date = Nothing
                        Dim CustFeedbackDateTemp As Date = Nothing
                        Dim OtherDate4Temp As Date = Nothing
                        Dim OtherDate5Temp As Date = Nothing

                        Dim SampleDateColor As Color = Nothing
                        Dim PrototypeDateColor As Color = Nothing
                        Dim CustFeedbackDateColor As Color = Nothing
                        Dim OtherDate4Color As Color = Nothing
                        Dim OtherDate5Color As Color = Nothing

                        Dim SampleDateColorTemp As Color = Nothing
                        Dim PrototypeDateColorTemp As Color = Nothing
                        Dim CustFeedbackDateColorTemp As Color = Nothing
                        Dim OtherDate4ColorTemp As Color = Nothing
                        Dim OtherDate5ColorTemp As Color = Nothing

                        ' Each entry is split on Chr(2). Field 0 names the colour, field 2 the
                        ' entry type, and fields 3 and 4 the start and end dates; entries without
                        ' Chr(2) are ignored.
                        For x = 0 To AProject(A).Timeline.Length - 1
                            If Not String.IsNullOrEmpty(AProject(A).Timeline(x)) AndAlso AProject(A).Timeline(x).Contains(Chr(2)) Then
                                Dim ATL As String() = AProject(A).Timeline(x).Split(Chr(2))
                                If ATL(2).ToUpper = "PHASE" Then
                                    ' The slots are never emptied inside the loop, so each phase
                                    ' bar receives every milestone gathered so far, including
                                    ' those already shown on earlier phase bars.
                                    If SampleDate <> Nothing Then
                                        SampleDateTemp = SampleDate
                                        SampleDateColorTemp = SampleDateColor
                                    End If

                                    If PrototypeDate <> Nothing Then
                                        PrototypeDateTemp = PrototypeDate
                                        PrototypeDateColorTemp = PrototypeDateColor
                                    End If

                                    If CustFeedbackDate <> Nothing Then
                                        CustFeedbackDateTemp = CustFeedbackDate
                                        CustFeedbackDateColorTemp = CustFeedbackDateColor
                                    End If

                                    If OtherDate4 <> Nothing Then
                                        OtherDate4Temp = OtherDate4
                                        OtherDate4ColorTemp = OtherDate4Color
                                    End If

                                    If OtherDate5 <> Nothing Then
                                        OtherDate5Temp = OtherDate5
                                        OtherDate5ColorTemp = OtherDate5Color
                                    End If

                                    ' The phase bar spans fields 3 to 4 in the colour named by
                                    ' field 0, with the accumulated milestones as its stars.
                                    GanttBars.Add(New GanttChart.BarInformation(
                                        "P" & AProject(A).Number,
                                        CCDate(ATL(3)),
                                        CCDate(ATL(4)),
                                        GetColorByName(ATL(0)),
                                         Color.Khaki,
                                        Ctr, "",
                                        SampleDateTemp, PrototypeDateTemp, CustFeedbackDateTemp, OtherDate4Temp, OtherDate5Temp,
                                        SampleDateColorTemp, PrototypeDateColorTemp, CustFeedbackDateColorTemp, OtherDate4ColorTemp, OtherDate5ColorTemp))

                                    ' The copies are cleared after every phase bar; the next phase
                                    ' bar refills them from the slots.
                                    SampleDateTemp = Nothing
                                    PrototypeDateTemp = Nothing
                                    CustFeedbackDateTemp = Nothing
                                    OtherDate4Temp = Nothing
                                    OtherDate5Temp = Nothing

                                    SampleDateColorTemp = Nothing
                                    PrototypeDateColorTemp = Nothing
                                    CustFeedbackDateColorTemp = Nothing
                                    OtherDate4ColorTemp = Nothing
                                    OtherDate5ColorTemp = Nothing
                                Else
                                    ' A non-phase entry takes the first empty slot whatever its
                                    ' name, so three milestones fill Sample, Prototype and
                                    ' CustFeedback in that order, and a sixth one or later is
                                    ' dropped.
                                    If SampleDate = Nothing Then
                                        SampleDate = CCDate(ATL(3))
                                        SampleDateColor = GetColorByName(ATL(0))
                                    ElseIf PrototypeDate = Nothing Then
                                        PrototypeDate = CCDate(ATL(3))
                                        PrototypeDateColor = GetColorByName(ATL(0))
                                    ElseIf CustFeedbackDate = Nothing Then
                                        CustFeedbackDate = CCDate(ATL(3))
                                        CustFeedbackDateColor = GetColorByName(ATL(0))
                                    ElseIf OtherDate4 = Nothing Then
                                        OtherDate4 = CCDate(ATL(3))
                                        OtherDate4Color = GetColorByName(ATL(0))
                                    ElseIf OtherDate5 = Nothing Then
                                        OtherDate5 = CCDate(ATL(3))
                                        OtherDate5Color = GetColorByName(ATL(0))
                                    End If
                                End If
                            End If
                        Next
                        'Draw stars
                        If Not SampleDate = Nothing Then
                            GanttBars.Add(New GanttChart.BarInformation(
                                "P" & AProject(A).Number,
                                SampleDate,
                                SampleDate,
                                SampleDateColor,
                                 Color.Khaki,
                                Ctr, "", SampleDate, PrototypeDate, CustFeedbackDate, OtherDate4, OtherDate5,
                                SampleDateColor, PrototypeDateColor, CustFeedbackDateColor, OtherDate4Color, OtherDate5Color))
                        End If
                        ' The row advances even when no timeline entry produced a bar, so such a
                        ' project keeps an empty row.
                        Ctr += 1
                    End If
                End If
            Next

            '...Configure date to show year only...
            'Set left date to beginning of year in which earliest entered date is listed
            Dim T15 As DateTime = EarliestDate
            Dim T16 As DateTime = LatestDate
            ' The axis is widened to whole years. An earliest date in March of one year and a
            ' latest in May two years later give 1 January of the first year to 31 December of the
            ' third.
            .FromDate = New DateTime(T15.Year, 1, 1)
            .ToDate = New DateTime(T16.Year, 12, 31)

            ' The Start and Current fields keep the exact range, while the chart axis above is
            ' widened to whole years.
            StartFromDate = EarliestDate
            CurrentFromDate = EarliestDate

            StartToDate = LatestDate
            CurrentToDate = LatestDate

            '...Configure scrollbar...
            T = StartToDate.Subtract(StartToDate.AddDays(StartToDate.Subtract(StartFromDate).TotalDays / 20))

            ' Bars are handed over only after FromDate and ToDate are set. Each record is also
            ' passed as the row value, which the mouse-move handler reads back through
            ' MouseOverRowValue.
            For Each B As GanttChart.BarInformation In GanttBars
                .AddChartBar(B.RowText, B, B.FromTime, B.ToTime, B.Color, B.HoverColor, B.Index, "", B.Star1Time, B.Star2Time, B.Star3Time, B.Star4Time, B.Star5Time, B.Star1Color, B.Star2Color, B.Star3Color, B.Star4Color, B.Star5Color)
            Next


        End With

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Zoom in: a width of 1000 becomes 1000*1.1-20 = 1080. If the assignment throws, the width
        ' is left as it was.
        If Me.Width > 0 Then
            Try
                GanttChart1.Width = (GanttChart1.Width * 1.1) - 20
            Catch ex As Exception

            End Try

        End If

        ' The scroll handler is called directly to re-place the chart for the new width; its
        ' arguments are not used.
        HScrollBar1_Scroll(Nothing, Nothing)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Me.Width > 0 Then
            ' Zoom out: 1080/1.1-20 = 961.8, stored as 962. If the result is no wider than the
            ' form, the chart snaps back to fit the form, for example 980 wide at Left 10 on a
            ' 1000-pixel form.
            GanttChart1.Width = (GanttChart1.Width / 1.1) - 20
            If GanttChart1.Width <= Me.Width Then
                GanttChart1.Width = Me.Width - 20
                GanttChart1.Left = 10
            End If
        End If
        HScrollBar1_Scroll(Nothing, Nothing)
    End Sub

    Private Sub HScrollBar1_Scroll(sender As Object, e As ScrollEventArgs) Handles HScrollBar1.Scroll
        '...Move about the chart right or left...
        Dim GanttChartOldLeft As Integer = GanttChart1.Left
        Try
            ' Panning applies only while the chart is wider than the form; otherwise Left is left
            ' unchanged.
            If GanttChart1.Width > Me.Width Then
                Dim X As Integer = 0
                Dim Y As Integer = 0

                X = GanttChart1.Width - Me.Width
                Y = X

                ' The offset is the scroll value's share of 91 applied to the overflow. An
                ' overflow of 200 at value 45 gives CInt(98.9) = 99 and Left = -89, while value 91
                ' gives the whole 200 and takes the other branch.
                X = CInt(X * HScrollBar1.Value / (100 - 9))

                ' At the far-right position, the chart moves 10 pixels past the overflow;
                ' everywhere else it keeps a 10-pixel left inset.
                If Y = X Then
                    GanttChart1.Left = (0 - X) - 10
                Else
                    GanttChart1.Left = (0 - X) + 10
                End If
            End If

            GanttChart1.Refresh()
        Catch ex As Exception
            ' Any failure while moving or refreshing restores the previous position.
            GanttChart1.Left = GanttChartOldLeft
        End Try
    End Sub

    Private Sub GanttChart1_MouseMove(sender As Object, e As MouseEventArgs) Handles GanttChart1.MouseMove
        With GanttChart1
            Dim A As New List(Of String)
            ' The tooltip is titled with the row text and lists the hovered bar's start and end
            ' dates; the strings, including the "[b]" prefix, are handed to the chart unchanged.
            If .MouseOverRowText.Length > 0 Then
                Dim B As GanttChart.BarInformation = .MouseOverRowValue
                A.Add("[b]" & "Date:")
                A.Add("From ")
                A.Add(B.FromTime.ToLongDateString)
                A.Add("To ")
                A.Add(B.ToTime.ToLongDateString)
            Else
                ' Off any bar, the title is empty and the body holds a single empty string.
                A.Add("")
            End If
            .ToolTipTextTitle = .MouseOverRowText
            .ToolTipText = A
        End With
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim Path As String = InputBox("Enter location to save the file:", "Save image", "C:\Temp\GanttChart.jpg")
        ' InputBox returns an empty string on Cancel, so cancelling or clearing the path saves
        ' nothing.
        If Path.Length = 0 Then Exit Sub
        GanttChart1.SaveImage(Path)
        MsgBox("Picture saved", MsgBoxStyle.Information)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Buttons 4 and 5 move the chart's axis end by one day and show the new end in Label1; the
        ' stored date fields do not change.
        GanttChart1.ToDate = GanttChart1.ToDate.AddDays(1)
        Label1.Text = GanttChart1.ToDate.ToString
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        GanttChart1.ToDate = GanttChart1.ToDate.AddDays(-1)
        Label1.Text = GanttChart1.ToDate.ToString
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim S As String = ""
        ' The legend covers only projects without timeline data; the Aqua approval bar is
        ' described as Cyan.
        S = "For items without timeline data provided:" & CrLf & CrLf
        S &= "Bar Colors:" & CrLf &
             "  Cyan:  Time to approval" & CrLf &
             "  Green:  Time in progress (on time)" & CrLf &
             "  Orange:  Time in progress (overdue)"

        S &= CrLf & CrLf & "Stars:" & CrLf &
             "  Blue:  Sample Target Date" & CrLf &
             "  Green:  Prototype Target Date" & CrLf &
             "  Pink:  Customer Feedback Target Date"
        MsgBox(S)
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Instead of rebuilding inside the selection event, a one-shot 10 ms timer defers the
        ' rebuild until the event has returned.
        Timer1.Interval = 10
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The timer is stopped before rebuilding, so each selection change causes one rebuild.
        Timer1.Enabled = False
        DisplayGanttChart()
    End Sub

    Private Sub GanttChart1_Click(sender As Object, e As EventArgs) Handles GanttChart1.Click

    End Sub
End Class
