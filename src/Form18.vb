' Shows the master calendar as a read-only month or week view, where double-clicking opens a
' separate dialog to add or edit entries. PopulateItems expands each CalendarListMaster record
' into CalendarItem objects held in CItems, and Additems runs whenever the control asks for items,
' copying the ones that fit the visible range. The Button1 and Button2 back colours record the
' current mode: Thistle marks the active one, and Additems and Button3_4_Click read it. After any
' data change, PopulateItems must run before Additems, or the control is refilled from the old
' CItems. InCalendarForm and BumpCalendarForm are shared flags that link this window to code
' outside the form.
Imports System.ComponentModel
Imports System.Windows.Forms.Calendar

Public Class Form18

    ''' <summary>
    ''' Every generated item for all records and all expanded years; the calendar control only ever
    ''' receives a filtered subset of it.
    ''' </summary>
    Dim CItems As New List(Of CalendarItem)
    ''' <summary>
    ''' Button2's original colour, used as the "not selected" colour when the view mode switches.
    ''' </summary>
    Dim SavedButtonColor As Color

    ''' <summary>
    ''' Rebuilds CItems from scratch, so it can run again after the master list changes without
    ''' leaving duplicates.
    ''' </summary>
    Sub PopulateItems()

        CItems.Clear()

        Dim DTStart, DTEnd, DTTemp As DateTime
        Dim ItemColor As Color

        For Each CL In CalendarListMaster

            Select Case CL.ItemType

                Case 1

                    ItemColor = Color.Violet

                    ' Single-date items run from 08:00 on the start date to 17:00 on the end date.
                    DTStart = CCDate(CL.StartDate.ToString).AddHours(8)
                    DTEnd = CCDate(CL.EndDate.ToString).AddHours(17)

                    ' One-Time Day Off 

                    Dim CI As New CalendarItem(Calendar1, DTStart, DTEnd, CL.Description)

                    CI.Tag = CL.ID
                    CI.BackgroundColor = ItemColor

                    CItems.Add(CI)

                Case CalendarItemType.GeneralOverride

                    ItemColor = Color.LightGreen

                    DTStart = CCDate(CL.StartDate.ToString).AddHours(8)
                    DTEnd = CCDate(CL.EndDate.ToString).AddHours(17)

                    ' One-Time Work Day

                    Dim CI As New CalendarItem(Calendar1, DTStart, DTEnd, CL.Description)

                    CI.Tag = CL.ID
                    CI.BackgroundColor = ItemColor

                    CItems.Add(CI)

                ' Types 20 and 21 repeat every year on the record's month and day, generated for
                ' five years either side of the current year (eleven copies each).
                Case 20, 21

                    ItemColor = Color.Yellow

                    For CalYear = (NewNow.AddYears(-5).Year) To (NewNow.AddYears(5).Year)

                        ' The year of the stored dates is ignored; only their month and day are
                        ' reused, and the string is built as month/day/year for CCDate.
                        DTStart = CCDate(CL.StartDate.Month & "/" & CL.StartDate.Day & "/" & CalYear).AddHours(8)
                        DTEnd = CCDate(CL.EndDate.Month & "/" & CL.EndDate.Day & "/" & CalYear).AddHours(17)

                        If DTStart.DayOfWeek = DayOfWeek.Saturday Then
                            If DTEnd.DayOfWeek = DayOfWeek.Saturday Then
                                ' If a single date and it's a Saturday, it gets moved to the Friday before (recur starts on Monday)
                                DTStart = DTStart.AddDays(-1)
                                DTEnd = DTStart.AddHours(9)
                            Else
                                ' Start is Saturday but end is not: start moves back by the range
                                ' length and end is rebuilt from it. For a range two days long
                                ' starting Saturday, start becomes Thursday 08:00 and end becomes
                                ' Thursday plus four days plus nine hours, that is Monday 17:00.
                                DTStart = DTStart.AddDays((CL.StartDate - CL.EndDate).TotalDays)
                                ' If a recurring range, then move the appropriate number of days before and two days after (to include the next weekend)
                                DTEnd = DTStart.AddDays((CL.EndDate - CL.StartDate).TotalDays + 2).AddHours(9)
                            End If
                        Else
                            ' A Sunday start moves the whole range forward one day onto the
                            ' Monday.
                            If DTStart.DayOfWeek = DayOfWeek.Sunday Then
                                DTStart = DTStart.AddDays(1)
                                DTEnd = DTEnd.AddDays(1)
                            Else
                                If CL.ItemType = 21 And DTStart.DayOfWeek = DayOfWeek.Tuesday And Not (DTEnd.Month = 12 And DTEnd.Day = 25) Then
                                    ' For Christmas, if the day off is on a Tuesday (Dec 25, 2012), move the Monday before as a day off, except if it's actually December 25
                                    DTStart = DTStart.AddDays(-1)
                                    DTEnd = DTEnd.AddDays(-1)
                                Else
                                    ' Reached only when none of the earlier weekend or Tuesday
                                    ' cases applied, so the branches never combine.
                                    If CL.ItemType = 21 And DTEnd.DayOfWeek = DayOfWeek.Thursday Then
                                        ' For Christmas, if the day off ends on a Thursday, move it forward one day
                                        DTStart = DTStart.AddDays(1)
                                        DTEnd = DTEnd.AddDays(1)
                                    Else
                                        ' Only the end is checked here, but start and end both
                                        ' move back a day to keep the length unchanged.
                                        If DTEnd.DayOfWeek = DayOfWeek.Saturday Then
                                            ' If an end date is on a Saturday, move it back to the Friday before (recur ends on Friday)
                                            DTStart = DTStart.AddDays(-1)
                                            DTEnd = DTEnd.AddDays(-1)
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        Dim CI As New CalendarItem(Calendar1, DTStart, DTEnd, CL.Description)

                        CI.Tag = CL.ID
                        CI.BackgroundColor = ItemColor

                        CItems.Add(CI)

                    Next

                ' Type 22 is an "Nth weekday of a month" rule read from CL.Rule rather than from
                ' the stored dates.
                Case 22

                    ItemColor = Color.Yellow

                    ' Rule formatted Nth/WeekDay/Month/DayCount

                    Dim RBy As String() = (CL.Rule & "///").Split("/")

                    ' Weekday numbers run 1=Sunday through 7=Saturday, one higher than the
                    ' DayOfWeek values they map to.
                    Dim WEnum As Integer = CCInt(RBy(1))
                    Dim DayWeek As DayOfWeek

                    Select Case WEnum
                        Case 1
                            DayWeek = DayOfWeek.Sunday
                        Case 2
                            DayWeek = DayOfWeek.Monday
                        Case 3
                            DayWeek = DayOfWeek.Tuesday
                        Case 4
                            DayWeek = DayOfWeek.Wednesday
                        Case 5
                            DayWeek = DayOfWeek.Thursday
                        Case 6
                            DayWeek = DayOfWeek.Friday
                        Case 7
                            DayWeek = DayOfWeek.Saturday
                    End Select

                    For CalYear = (NewNow.AddYears(-5).Year) To (NewNow.AddYears(5).Year)

                        ' Starts at 08:00 on the first of the rule's month, in each year of the
                        ' same eleven-year span.
                        DTStart = CCDate(RBy(2) & "/1/" & CalYear).AddHours(8)

                        ' Roll the start forward (if necessary) to the proper weekday
                        Do While Not (DTStart.DayOfWeek = DayWeek)
                            DTStart = DTStart.AddDays(1)
                        Loop

                        ' Save off the beginning of the month
                        DTTemp = DTStart

                        ' Roll the date forward by the number of additional weeks
                        DTStart = DTStart.AddDays(7 * (CCInt(RBy(0)) - 1))

                        ' This lets an Nth value larger than the month holds fall back to the last
                        ' match. For example, 5 in a month with only four matching weekdays steps
                        ' back to the fourth.
                        Do While DTTemp.Month <> DTStart.Month
                            ' If the revised date is now in the next month, back it off 1 week
                            DTStart = DTStart.AddDays(-7)
                        Loop

                        ' Add in the date to add/subtract
                        DTEnd = DTStart.AddDays(CCInt(RBy(3)) - 1).AddHours(9)

                        Dim CI As New CalendarItem(Calendar1, DTStart, DTEnd, CL.Description)

                        CI.Tag = CL.ID
                        CI.BackgroundColor = ItemColor

                        CItems.Add(CI)

                    Next


                Case Else

            End Select

        Next

    End Sub

    ''' <summary>
    ''' Turns off every in-place editing feature, so changes can only come through the double-click
    ''' dialog or the delete key.
    ''' </summary>
    Private Sub Form18_Load(sender As Object, e As EventArgs) Handles Me.Load

        Calendar1.AllowNew = False
        Calendar1.AllowItemEdit = False
        Calendar1.AllowItemResize = False
        Calendar1.AllowDrop = False

        ' Must come before PopulateItems, which reads CalendarListMaster.
        GetCalendarData("MASTER")

        PopulateItems()

        SavedButtonColor = Button2.BackColor

        Dim DTStart As DateTime = CCDate(NewNow.Month & "/01/" & NewNow.Year)
        Dim DTEnd As DateTime = DTStart.AddMonths(1).AddDays(-1)

        Calendar1.MaximumViewDays = 35
        Calendar1.SetViewRange(DTStart, DTEnd)

        ' Polls BumpCalendarForm every 100 ms.
        Timer1.Interval = 100
        Timer1.Enabled = True

        InCalendarForm = True

    End Sub

    ''' <summary>
    ''' Runs on the control's LoadItems event, and is also called directly after a rebuild.
    ''' </summary>
    Sub Additems() Handles Calendar1.LoadItems

        Calendar1.Items.Clear()

        ' Month mode is detected purely by Button1 showing the Thistle highlight.
        Dim MonthView As Boolean = Button1.BackColor = Color.Thistle

        Dim DS, DE As New DateTime
        DS = Calendar1.ViewStart
        DE = Calendar1.ViewEnd

        ' Widens the range to whole Sunday–Saturday weeks so items on the grid's leading and
        ' trailing days are also shown.
        Do Until DS.DayOfWeek = DayOfWeek.Sunday
            DS = DS.AddDays(-1)
        Loop

        Do Until DE.DayOfWeek = DayOfWeek.Saturday
            DE = DE.AddDays(1)
        Loop

        For Each Itm As CalendarItem In CItems

            ' Month view accepts only items lying wholly inside the widened range, while week view
            ' accepts any item that overlaps the view.
            If (MonthView = True AndAlso (Itm.StartDate >= DS And Itm.EndDate <= DE)) OrElse
                (Not MonthView AndAlso Calendar1.ViewIntersects(Itm)) Then

                Try
                    ' Errors raised while adding an item are swallowed, so one failing item does
                    ' not stop the rest.
                    Calendar1.Items.Add(Itm)
                Catch ex As Exception

                End Try

            End If

        Next

        ' The caption uses the middle day of the view. For March 1–31 that is 30/2 = 15 days on,
        ' March 16, so the label reads "March".
        Dim DayView As DateTime = Calendar1.ViewStart.Date.AddDays((Calendar1.ViewEnd.Date.Subtract(Calendar1.ViewStart.Date).Days) / 2)

        Label1.Text = Monthize(DayView.Month) & " " & DayView.Year

    End Sub

    ''' <summary>
    ''' Returns the English month name for 1–12 and an empty string for any other value.
    ''' </summary>
    Friend Shared Function Monthize(InMonth As Integer) As String

        Monthize = ""

        Select Case InMonth

            Case 1
                Monthize = "January"

            Case 2
                Monthize = "February"

            Case 3
                Monthize = "March"

            Case 4
                Monthize = "April"

            Case 5
                Monthize = "May"

            Case 6
                Monthize = "June"

            Case 7
                Monthize = "July"

            Case 8
                Monthize = "August"

            Case 9
                Monthize = "September"

            Case 10
                Monthize = "October"

            Case 11
                Monthize = "November"

            Case 12
                Monthize = "December"

        End Select

    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Calendar1.Items.Clear()

        ' Switches to the whole month containing the current view start.
        Dim DTStart As DateTime = CCDate(Calendar1.ViewStart.Month & "/01/" & Calendar1.ViewStart.Year)
        Dim DTEnd As DateTime = DTStart.AddMonths(1).AddDays(-1)

        Button1.BackColor = Color.Thistle

        Button2.BackColor = SavedButtonColor

        Calendar1.MaximumViewDays = 35
        Calendar1.SetViewRange(DTStart, DTEnd)

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' Centres the week on the selected day, or on today if reading the selection throws.
        Dim DTStart As DateTime = Nothing
        Dim DTEnd As DateTime

        Calendar1.Items.Clear()

        Try
            DTStart = Calendar1.SelectedElementStart.Date
        Catch ex As Exception
            DTStart = Now
        End Try

        ' Steps back to the Sunday so the week shown runs Sunday to Saturday.
        Do Until DTStart.DayOfWeek = DayOfWeek.Sunday
            DTStart = DTStart.AddDays(-1)
        Loop

        DTEnd = DTStart.AddDays(6)

        Button1.BackColor = SavedButtonColor
        Button2.BackColor = Color.Thistle

        Calendar1.SetViewRange(DTStart, DTEnd)
        Calendar1.MaximumViewDays = 7

        Calendar1.TimeUnitsOffset = -14

    End Sub

    ''' <summary>
    ''' Button3 moves back and Button4 moves forward, by one month or one week depending on which
    ''' mode is highlighted.
    ''' </summary>
    Private Sub Button3_4_Click(sender As Object, e As EventArgs) Handles Button3.Click, Button4.Click

        Dim Adjust As Integer = -1
        If sender Is Button4 Then Adjust = 1

        If Button1.BackColor = Color.Thistle Then

            Dim DTStart As DateTime = Calendar1.ViewStart.Date.AddMonths(Adjust)
            ' Resets to the first of the month so the new range is always a full calendar month.
            DTStart = CCDate(DTStart.Month & "/01/" & DTStart.Year)

            Dim DTEnd As DateTime = DTStart.AddMonths(1)
            Dim DTSDate As DateTime = DTEnd.AddDays(-1)

            Calendar1.SetViewRange(DTStart, DTSDate)

        Else

            Dim DTStart As DateTime = Calendar1.ViewStart.Date.AddDays(Adjust * 7)
            Dim DTEnd As DateTime = DTStart.AddDays(6)

            Calendar1.SetViewRange(DTStart, DTEnd)

        End If

    End Sub

    ''' <summary>
    ''' Opens Form20 modally, using PassCalendarItem as a two-way channel: it goes out describing
    ''' the request, and a returned "R" means the data changed and the view must be rebuilt.
    ''' </summary>
    Private Sub Calendar1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Calendar1.MouseDoubleClick

        Dim SelectedItem As CalendarItem = Nothing
        Dim BadSelect As Boolean = False

        Try
            SelectedItem = Calendar1.GetSelectedItems(0)
        Catch ex As Exception
            BadSelect = True
        End Try

        If SelectedItem Is Nothing Then BadSelect = True

        If BadSelect Then

            ' With no item selected, the day under the cursor is used and the request becomes "N",
            ' ChrW(2), and the date, that is, a new entry on that day.
            Dim SelectedElement As ICalendarSelectableElement = Calendar1.HitTest(Calendar1.PointToClient(Cursor.Position))
            If SelectedElement Is Nothing Then Exit Sub
            Dim DayClicked As DateTime = SelectedElement.Date

            PassCalendarItem = "N" & ChrW(2) & DayClicked

            Form20.ShowDialog()

            If PassCalendarItem = "R" Then
                PopulateItems()
                Additems()
            End If

        Else

            ' Passes the item's index in CalendarListMaster, found by matching the Tag ID.
            ' List.FindIndex gives -1 when there is no match.
            PassCalendarItem = CalendarListMaster.FindIndex(Function(p) p.ID = Stringize(SelectedItem.Tag)).ToString

            Form20.ShowDialog()

            If PassCalendarItem = "R" Then
                PopulateItems()
                Additems()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Always cancels, so the control's own item creation never happens.
    ''' </summary>
    Private Sub Calendar1_ItemCreating(sender As Object, e As CalendarItemCancelEventArgs) Handles Calendar1.ItemCreating

        e.Cancel = True

    End Sub

    ''' <summary>
    ''' Returns to month view on the current month, the same view that Form18_Load sets up.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        Button1.BackColor = Color.Thistle

        Button2.BackColor = SavedButtonColor

        Dim DTStart As DateTime = CCDate(NewNow.Month & "/01/" & NewNow.Year)
        Dim DTEnd As DateTime = DTStart.AddMonths(1).AddDays(-1)

        Calendar1.MaximumViewDays = 35
        Calendar1.SetViewRange(DTStart, DTEnd)

    End Sub

    Private Sub Calendar1_ItemDeleting(sender As Object, e As CalendarItemCancelEventArgs) Handles Calendar1.ItemDeleting

        If MsgBoxResult.No = MsgBox("Are you sure you want to delete this item from the calendar?", MsgBoxStyle.YesNo) Then

            e.Cancel = True

        Else

            Dim SelectedItem As String = e.Item.Tag.ToString

            ' The command fields are separated by ChrW(3), and the record ID comes from the item's
            ' Tag.
            Dim Msg As String = "MANAGE_CALENDAR MASTER" & ChrW(3) & "DELETE" & ChrW(3) & SelectedItem
            Dim Result As String = "Error"

            Try
                Result = GetDataGeneral(Msg, 30)
            Catch ex As Exception
                Result = "Error -20204:  Unable to delete calendar item." & CrLf & ex.Message
            End Try

            ' Any reply not starting with "OK" is shown to the user as-is, including the local
            ' error text built in the Catch above.
            If Not Result.StartsWith("OK") Then

                MsgBox(Result)

            Else

                ' The local list is updated only after the server confirms, and CItems is then
                ' rebuilt to match.
                CalendarListMaster.Remove(CalendarListMaster.Find(Function(p) p.ID = SelectedItem))
                PopulateItems()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Each request set in BumpCalendarForm is served once: the flag is cleared and TopMost is
    ''' toggled briefly to bring the window to the front without leaving it always-on-top.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        If BumpCalendarForm Then

            BumpCalendarForm = False

            Me.TopMost = True
            Application.DoEvents()
            Me.TopMost = False

        End If

    End Sub

    ''' <summary>
    ''' Clears the flag set in Form18_Load, so it reports whether this window is open.
    ''' </summary>
    Private Sub Form18_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing

        InCalendarForm = False

    End Sub

    ''' <summary>
    ''' Reloads from the server and redraws, in the required order: fetch, then build, then fill the
    ''' control.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        GetCalendarData("MASTER")

        PopulateItems()

        Additems()

    End Sub
End Class
