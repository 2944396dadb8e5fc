' Stand-in for the third-party calendar controls (Calendar, MonthView) the forms place; written from the program's calls.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Globalization

Namespace System.Windows.Forms.Calendar

    Public Class CalendarItem
        Public Property Tag As Object
        Public Property BackgroundColor As Color
        Public Property StartDate As Date
        Public Property EndDate As Date
        Friend Text As String

        ''' <summary>The item is shown by whichever calendar's Items it is added to.</summary>
        Public Sub New(calendar As Calendar, startDate As Date, endDate As Date, text As String)
            Me.StartDate = startDate : Me.EndDate = endDate : Me.Text = text
        End Sub

        Friend Function Intersects(fromTime As Date, toTime As Date) As Boolean
            Return StartDate < toTime AndAlso (EndDate > fromTime OrElse StartDate >= fromTime)
        End Function
    End Class

    Public Class CalendarItemCancelEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property Item As CalendarItem

        Public Sub New(item As CalendarItem)
            Me.Item = item
        End Sub
    End Class

    ''' <summary>Hours of one weekday drawn as working time in the day view.</summary>
    Public Class CalendarHighlightRange
        Public Property DayOfWeek As DayOfWeek
        Public Property StartTime As TimeSpan
        Public Property EndTime As TimeSpan
    End Class

    ''' <summary>A day (month view) or time slot (day view) of the calendar.</summary>
    Public Interface ICalendarSelectableElement
        ReadOnly Property [Date] As Date
    End Interface

    Friend Class CalendarElement
        Implements ICalendarSelectableElement
        Private ReadOnly Start As Date

        Friend Sub New(start As Date)
            Me.Start = start
        End Sub

        Public ReadOnly Property [Date] As Date Implements ICalendarSelectableElement.Date
            Get
                Return Start
            End Get
        End Property
    End Class

    ''' <summary>The calendar's items; any change redraws the calendar.</summary>
    Public Class CalendarItemCollection
        Inherits Collection(Of CalendarItem)
        Private ReadOnly Owner As Calendar

        Friend Sub New(owner As Calendar)
            Me.Owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As CalendarItem)
            MyBase.InsertItem(index, item)
            Owner.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Owner.Selected.Remove(Me(index))
            MyBase.RemoveItem(index)
            Owner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Owner.Selected.Clear()
            Owner.Invalidate()
        End Sub
    End Class

    ''' <summary>
    ''' Shows the days from ViewStart to ViewEnd: up to 7 as day columns of half-hour slots (scrolled by
    ''' TimeUnitsOffset and the mouse wheel), more as a grid of whole Sunday-to-Saturday weeks. Dragging selects
    ''' slots or days; typing there creates an item (AllowNew) or edits the selected one (AllowItemEdit), Delete
    ''' deletes it, and dragging an item's lower edge in the day view resizes it (AllowItemResize).
    ''' </summary>
    Public Class Calendar
        Inherits Control

        Private Const UnitMinutes As Integer = 30
        Private Const UnitsPerDay As Integer = 24 * 60 \ UnitMinutes
        Private _viewStart, _viewEnd As Date
        Private SelectionStart, SelectionEnd As Date?
        Friend ReadOnly Selected As New List(Of CalendarItem)
        Private Editing, Resizing As CalendarItem

        Public Event LoadItems(sender As Object, e As EventArgs)
        Public Event ItemCreating(sender As Object, e As CalendarItemCancelEventArgs)
        Public Event ItemDeleting(sender As Object, e As CalendarItemCancelEventArgs)

        Public Property AllowNew As Boolean = True
        Public Property AllowItemEdit As Boolean = True
        Public Property AllowItemResize As Boolean = True
        Public Property MaximumViewDays As Integer = 35
        Public Property TimeUnitsOffset As Integer
        Public Property HighlightRanges As CalendarHighlightRange() = {}
        Public ReadOnly Property Items As CalendarItemCollection

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
            Items = New CalendarItemCollection(Me)
            _viewStart = Date.Today.AddDays(-Date.Today.DayOfWeek)
            _viewEnd = _viewStart.AddDays(6)
        End Sub

        Public ReadOnly Property ViewStart As Date
            Get
                Return _viewStart
            End Get
        End Property

        ''' <summary>The last moment of the last day shown.</summary>
        Public ReadOnly Property ViewEnd As Date
            Get
                Return _viewEnd.AddDays(1).AddTicks(-1)
            End Get
        End Property

        Public ReadOnly Property SelectedElementStart As ICalendarSelectableElement
            Get
                Return If(SelectionStart.HasValue, New CalendarElement(SelectionStart.Value), Nothing)
            End Get
        End Property

        ''' <summary>Shows dateStart to dateEnd (at most MaximumViewDays days), clears Items and raises LoadItems to refill them.</summary>
        Public Sub SetViewRange(dateStart As Date, dateEnd As Date)
            _viewStart = dateStart.Date
            _viewEnd = dateEnd.Date
            If (_viewEnd - _viewStart).Days + 1 > MaximumViewDays Then _viewEnd = _viewStart.AddDays(MaximumViewDays - 1)
            SelectionStart = Nothing : SelectionEnd = Nothing : Editing = Nothing
            Items.Clear()
            RaiseEvent LoadItems(Me, EventArgs.Empty)
            Invalidate()
        End Sub

        Public Function ViewIntersects(item As CalendarItem) As Boolean
            Return item.Intersects(_viewStart, _viewEnd.AddDays(1))
        End Function

        Public Function GetSelectedItems() As List(Of CalendarItem)
            Return New List(Of CalendarItem)(Selected)
        End Function

        Public Function HitTest(p As Point) As ICalendarSelectableElement
            Dim At As Date? = ElementDate(p)
            Return If(At.HasValue, New CalendarElement(At.Value), Nothing)
        End Function

#Region "Layout"
        Private ReadOnly Property MonthMode As Boolean
            Get
                Return (_viewEnd - _viewStart).Days + 1 > 7
            End Get
        End Property

        Private ReadOnly Property GridStart As Date
            Get
                Return If(MonthMode, _viewStart.AddDays(-_viewStart.DayOfWeek), _viewStart)
            End Get
        End Property

        Private ReadOnly Property DayCount As Integer
            Get
                If Not MonthMode Then Return (_viewEnd - _viewStart).Days + 1
                Return (_viewEnd.AddDays(6 - _viewEnd.DayOfWeek) - GridStart).Days + 1
            End Get
        End Property

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Return Font.Height + 6
            End Get
        End Property

        Private ReadOnly Property TimeColumnWidth As Integer
            Get
                Return If(MonthMode, 0, TextRenderer.MeasureText("00:00", Font).Width + 8)
            End Get
        End Property

        Private ReadOnly Property UnitHeight As Integer
            Get
                Return Font.Height + 4
            End Get
        End Property

        Private ReadOnly Property FirstUnit As Integer
            Get
                Return Math.Max(0, Math.Min(-TimeUnitsOffset, UnitsPerDay - 1))
            End Get
        End Property

        Private ReadOnly Property ColumnCount As Integer
            Get
                Return If(MonthMode, 7, DayCount)
            End Get
        End Property

        Private Function DayBounds(day As Integer) As Rectangle
            Dim ColumnWidth As Integer = (Width - TimeColumnWidth) \ ColumnCount
            Dim Column As Integer = day Mod ColumnCount
            If Not MonthMode Then Return New Rectangle(TimeColumnWidth + Column * ColumnWidth, HeaderHeight, ColumnWidth, Height - HeaderHeight)
            Dim RowHeight As Integer = (Height - HeaderHeight) \ (DayCount \ 7)
            Return New Rectangle(Column * ColumnWidth, HeaderHeight + (day \ 7) * RowHeight, ColumnWidth, RowHeight)
        End Function

        Private Function TimeY(time As Date, day As Date) As Integer
            Return HeaderHeight + CInt(((time - day).TotalMinutes / UnitMinutes - FirstUnit) * UnitHeight)
        End Function

        ''' <summary>The day (month view) or slot start (day view) under p.</summary>
        Private Function ElementDate(p As Point) As Date?
            If p.Y < HeaderHeight OrElse p.X < TimeColumnWidth Then Return Nothing
            For Day As Integer = 0 To DayCount - 1
                Dim Box As Rectangle = DayBounds(Day)
                If Box.Contains(p) Then
                    If MonthMode Then Return GridStart.AddDays(Day)
                    Dim Unit As Integer = FirstUnit + (p.Y - HeaderHeight) \ UnitHeight
                    If Unit < UnitsPerDay Then Return GridStart.AddDays(Day).AddMinutes(Unit * UnitMinutes)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>Where each item is drawn: one box per day it covers.</summary>
        Private Function ItemBounds() As List(Of KeyValuePair(Of CalendarItem, Rectangle))
            Dim Result As New List(Of KeyValuePair(Of CalendarItem, Rectangle))
            For Day As Integer = 0 To DayCount - 1
                Dim DayStart As Date = GridStart.AddDays(Day), DayEnd As Date = DayStart.AddDays(1)
                Dim Cell As Rectangle = DayBounds(Day)
                Dim OnDay As List(Of CalendarItem) = Items.Where(Function(I) I.Intersects(DayStart, DayEnd)).OrderBy(Function(I) I.StartDate).ToList
                For N As Integer = 0 To OnDay.Count - 1
                    Dim Item As CalendarItem = OnDay(N)
                    Dim Box As Rectangle
                    If MonthMode Then
                        Box = New Rectangle(Cell.X + 2, Cell.Y + Font.Height + 2 + N * (Font.Height + 2), Cell.Width - 4, Font.Height + 1)
                        If Box.Bottom > Cell.Bottom Then Exit For
                    Else
                        ' Items overlapping in time share the column side by side.
                        Dim Overlapping As List(Of CalendarItem) = OnDay.Where(Function(O) O.Intersects(Item.StartDate, Item.EndDate) OrElse Item.Intersects(O.StartDate, O.EndDate)).ToList
                        Dim Lane As Integer = Overlapping.IndexOf(Item), LaneWidth As Integer = Cell.Width \ Overlapping.Count
                        Dim Top As Integer = TimeY(If(Item.StartDate > DayStart, Item.StartDate, DayStart), DayStart)
                        Dim Bottom As Integer = TimeY(If(Item.EndDate < DayEnd, Item.EndDate, DayEnd), DayStart)
                        Box = New Rectangle(Cell.X + Lane * LaneWidth + 2, Top, LaneWidth - 4, Math.Max(Bottom - Top, UnitHeight \ 2))
                    End If
                    Result.Add(New KeyValuePair(Of CalendarItem, Rectangle)(Item, Box))
                Next
            Next
            Return Result
        End Function

        Private Function ItemAt(p As Point) As KeyValuePair(Of CalendarItem, Rectangle)
            Return ItemBounds.LastOrDefault(Function(B) p.Y >= HeaderHeight AndAlso B.Value.Contains(p))
        End Function

        Private Function IsSelected(slot As Date) As Boolean
            If Not SelectionStart.HasValue Then Return False
            Dim A As Date = SelectionStart.Value, B As Date = SelectionEnd.Value
            Return slot >= If(A < B, A, B) AndAlso slot <= If(A < B, B, A)
        End Function
#End Region

#Region "Drawing"
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim G As Graphics = e.Graphics
            G.Clear(SystemColors.Window)
            Dim Names As String() = DateTimeFormatInfo.CurrentInfo.AbbreviatedDayNames
            Using Shade As New SolidBrush(Color.FromArgb(230, 236, 245)), Chosen As New SolidBrush(Color.FromArgb(120, SystemColors.Highlight)),
                  Other As New SolidBrush(SystemColors.Control), Grid As New Pen(Color.LightGray)
                For Day As Integer = 0 To DayCount - 1
                    Dim DayStart As Date = GridStart.AddDays(Day)
                    Dim Cell As Rectangle = DayBounds(Day)
                    If MonthMode Then
                        If Day < 7 Then TextRenderer.DrawText(G, Names(Day), Font, New Rectangle(Cell.X, 0, Cell.Width, HeaderHeight), ForeColor)
                        If DayStart < _viewStart OrElse DayStart > _viewEnd Then G.FillRectangle(Other, Cell)
                        If IsSelected(DayStart) Then G.FillRectangle(Chosen, Cell)
                        TextRenderer.DrawText(G, If(DayStart.Day = 1, DayStart.ToString("MMM d"), DayStart.Day.ToString), Font, Cell.Location, ForeColor)
                    Else
                        TextRenderer.DrawText(G, DayStart.ToString("ddd M/d"), Font, New Rectangle(Cell.X, 0, Cell.Width, HeaderHeight), ForeColor)
                        For Unit As Integer = FirstUnit To UnitsPerDay - 1
                            Dim Slot As Date = DayStart.AddMinutes(Unit * UnitMinutes)
                            Dim Row As New Rectangle(Cell.X, TimeY(Slot, DayStart), Cell.Width, UnitHeight)
                            If Row.Top > Height Then Exit For
                            If Not HighlightRanges.Any(Function(H) H.DayOfWeek = Slot.DayOfWeek AndAlso Slot.TimeOfDay >= H.StartTime AndAlso Slot.TimeOfDay < H.EndTime) Then G.FillRectangle(Shade, Row)
                            If IsSelected(Slot) Then G.FillRectangle(Chosen, Row)
                            G.DrawLine(Grid, Row.Left, Row.Top, Row.Right, Row.Top)
                            If Day = 0 AndAlso Unit Mod 2 = 0 Then TextRenderer.DrawText(G, Slot.ToString("HH:mm"), Font, New Point(2, Row.Top), ForeColor)
                        Next
                    End If
                    If DayStart = Date.Today Then G.DrawRectangle(Pens.DarkOrange, Cell.X + 1, Cell.Y + 1, Cell.Width - 2, Cell.Height - 2)
                    G.DrawRectangle(Grid, Cell)
                Next
                G.SetClip(New Rectangle(TimeColumnWidth, HeaderHeight, Width, Height))
                For Each Drawn In ItemBounds()
                    Using Fill As New SolidBrush(If(Drawn.Key.BackgroundColor.IsEmpty, Color.LightSteelBlue, Drawn.Key.BackgroundColor))
                        G.FillRectangle(Fill, Drawn.Value)
                    End Using
                    G.DrawRectangle(If(Selected.Contains(Drawn.Key), Pens.Black, Pens.Gray), Drawn.Value)
                    TextRenderer.DrawText(G, Drawn.Key.Text & If(Drawn.Key Is Editing, "|", ""), Font, Drawn.Value, Color.Black,
                                          TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
                Next
            End Using
            MyBase.OnPaint(e)
        End Sub
#End Region

#Region "Mouse and keys"
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Focus()
            Editing = Nothing
            Selected.Clear()
            Dim Hit As KeyValuePair(Of CalendarItem, Rectangle) = ItemAt(e.Location)
            If Hit.Key IsNot Nothing Then
                Selected.Add(Hit.Key)
                If AllowItemResize AndAlso Not MonthMode AndAlso e.Y >= Hit.Value.Bottom - 4 Then Resizing = Hit.Key
            Else
                SelectionStart = ElementDate(e.Location) : SelectionEnd = SelectionStart
            End If
            Invalidate()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            Dim At As Date? = ElementDate(e.Location)
            If e.Button = MouseButtons.Left AndAlso At.HasValue Then
                If Resizing IsNot Nothing Then
                    If At.Value >= Resizing.StartDate Then Resizing.EndDate = At.Value.AddMinutes(UnitMinutes)
                ElseIf SelectionStart.HasValue Then
                    SelectionEnd = At
                End If
                Invalidate()
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            Resizing = Nothing
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            If Not MonthMode Then
                Dim Visible As Integer = (Height - HeaderHeight) \ UnitHeight
                TimeUnitsOffset = Math.Min(0, Math.Max(TimeUnitsOffset + Math.Sign(e.Delta) * 2, Visible - UnitsPerDay))
                Invalidate()
            End If
            MyBase.OnMouseWheel(e)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.KeyCode = Keys.Delete AndAlso Editing Is Nothing Then
                For Each Item As CalendarItem In Selected.ToList
                    Dim Args As New CalendarItemCancelEventArgs(Item)
                    RaiseEvent ItemDeleting(Me, Args)
                    If Not Args.Cancel Then Items.Remove(Item)
                Next
            End If
            MyBase.OnKeyDown(e)
        End Sub

        ''' <summary>Typing edits the item being edited, starting one on the selected item or a new item over the selected slots.</summary>
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If Editing Is Nothing AndAlso Not Char.IsControl(e.KeyChar) Then
                If Selected.Count = 1 AndAlso AllowItemEdit Then
                    Editing = Selected(0)
                ElseIf Selected.Count = 0 AndAlso AllowNew AndAlso SelectionStart.HasValue Then
                    Dim A As Date = SelectionStart.Value, B As Date = SelectionEnd.Value
                    Dim Last As Date = If(A > B, A, B)
                    Dim Item As New CalendarItem(Me, If(A < B, A, B), If(MonthMode, Last.AddDays(1), Last.AddMinutes(UnitMinutes)), "")
                    Dim Args As New CalendarItemCancelEventArgs(Item)
                    RaiseEvent ItemCreating(Me, Args)
                    If Args.Cancel Then Exit Sub
                    Items.Add(Item)
                    Selected.Add(Item)
                    SelectionStart = Nothing : SelectionEnd = Nothing
                    Editing = Item
                End If
            End If
            If Editing Is Nothing Then Exit Sub
            Select Case e.KeyChar
                Case ControlChars.Back
                    If Editing.Text.Length > 0 Then Editing.Text = Editing.Text.Substring(0, Editing.Text.Length - 1)
                Case ControlChars.Cr, ChrW(27)
                    Editing = Nothing
                Case Else
                    If Not Char.IsControl(e.KeyChar) Then Editing.Text &= e.KeyChar
            End Select
            e.Handled = True
            Invalidate()
        End Sub
#End Region
    End Class

    ''' <summary>One month with arrows to page months; clicking a day selects it and raises SelectionChanged.</summary>
    Public Class MonthView
        Inherits Control

        Private Shown As New Date(Date.Today.Year, Date.Today.Month, 1)
        Private HoverArrow As Integer = -1

        Public Event SelectionChanged(sender As Object, e As EventArgs)

        Public ReadOnly Property SelectionStart As Date = Date.Today
        Public Property ArrowsColor As Color = SystemColors.Window
        Public Property ArrowsSelectedColor As Color = Color.Gold
        Public Property DayBackgroundColor As Color
        Public Property DayGrayedText As Color = SystemColors.GrayText
        Public Property DaySelectedBackgroundColor As Color = SystemColors.Highlight
        Public Property DaySelectedColor As Color = SystemColors.WindowText
        Public Property DaySelectedTextColor As Color = SystemColors.HighlightText
        Public Property ItemPadding As Padding = New Padding(2)
        Public Property MonthTitleColor As Color = SystemColors.ActiveCaption
        Public Property MonthTitleColorInactive As Color = SystemColors.InactiveCaption
        Public Property MonthTitleTextColor As Color = SystemColors.ActiveCaptionText
        Public Property MonthTitleTextColorInactive As Color = SystemColors.InactiveCaptionText
        Public Property TodayBorderColor As Color = Color.Maroon

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Private ReadOnly Property TitleHeight As Integer
            Get
                Return Font.Height + 6
            End Get
        End Property

        Private Function DayBounds(day As Integer) As Rectangle
            Dim Top As Integer = TitleHeight * 2
            Dim CellWidth As Integer = Width \ 7, CellHeight As Integer = (Height - Top) \ 6
            Return New Rectangle((day Mod 7) * CellWidth, Top + (day \ 7) * CellHeight, CellWidth, CellHeight)
        End Function

        Private Function ArrowAt(p As Point) As Integer
            If p.Y >= TitleHeight Then Return -1
            Return If(p.X < TitleHeight, 0, If(p.X > Width - TitleHeight, 1, -1))
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim G As Graphics = e.Graphics
            G.Clear(BackColor)
            ' The title shows the inactive colours while the selected day lies in another month.
            Dim Active As Boolean = SelectionStart.Year = Shown.Year AndAlso SelectionStart.Month = Shown.Month
            Dim Title As New Rectangle(0, 0, Width, TitleHeight)
            Using Fill As New SolidBrush(If(Active, MonthTitleColor, MonthTitleColorInactive))
                G.FillRectangle(Fill, Title)
            End Using
            TextRenderer.DrawText(G, Shown.ToString("MMMM yyyy"), Font, Title, If(Active, MonthTitleTextColor, MonthTitleTextColorInactive))
            Dim H As Integer = TitleHeight
            For Arrow As Integer = 0 To 1
                Dim X As Integer = If(Arrow = 0, H \ 3, Width - H \ 3), Tip As Integer = If(Arrow = 0, -1, 1) * H \ 3
                Using Fill As New SolidBrush(If(HoverArrow = Arrow, ArrowsSelectedColor, ArrowsColor))
                    G.FillPolygon(Fill, {New Point(X, H \ 2), New Point(X - Tip, H \ 4), New Point(X - Tip, H * 3 \ 4)})
                End Using
            Next
            Dim Names As String() = DateTimeFormatInfo.CurrentInfo.AbbreviatedDayNames
            Dim First As Date = Shown.AddDays(-Shown.DayOfWeek)
            For Day As Integer = 0 To 41
                Dim Cell As Rectangle = DayBounds(Day), D As Date = First.AddDays(Day)
                If Day < 7 Then TextRenderer.DrawText(G, Names(Day).Substring(0, Math.Min(2, Names(Day).Length)), Font, New Rectangle(Cell.X, H, Cell.Width, H), ForeColor)
                Dim Inner As New Rectangle(Cell.X + ItemPadding.Left, Cell.Y + ItemPadding.Top, Cell.Width - ItemPadding.Horizontal, Cell.Height - ItemPadding.Vertical)
                Dim TextColor As Color = If(D.Month = Shown.Month, ForeColor, DayGrayedText)
                If Not DayBackgroundColor.IsEmpty Then
                    Using Fill As New SolidBrush(DayBackgroundColor)
                        G.FillRectangle(Fill, Inner)
                    End Using
                End If
                If D = SelectionStart.Date Then
                    Using Fill As New SolidBrush(DaySelectedBackgroundColor), Edge As New Pen(DaySelectedColor)
                        G.FillRectangle(Fill, Inner)
                        G.DrawRectangle(Edge, Inner)
                    End Using
                    TextColor = DaySelectedTextColor
                End If
                If D = Date.Today Then
                    Using Edge As New Pen(TodayBorderColor)
                        G.DrawRectangle(Edge, Inner)
                    End Using
                End If
                TextRenderer.DrawText(G, D.Day.ToString, Font, Cell, TextColor)
            Next
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            Dim Arrow As Integer = ArrowAt(e.Location)
            If Arrow <> HoverArrow Then HoverArrow = Arrow : Invalidate()
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            HoverArrow = -1 : Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Dim Arrow As Integer = ArrowAt(e.Location)
            If Arrow >= 0 Then
                Shown = Shown.AddMonths(If(Arrow = 0, -1, 1))
            Else
                For Day As Integer = 0 To 41
                    If DayBounds(Day).Contains(e.Location) Then
                        _SelectionStart = Shown.AddDays(Day - Shown.DayOfWeek)
                        Shown = New Date(_SelectionStart.Year, _SelectionStart.Month, 1)
                        Invalidate()
                        RaiseEvent SelectionChanged(Me, EventArgs.Empty)
                    End If
                Next
            End If
            Invalidate()
            MyBase.OnMouseDown(e)
        End Sub
    End Class

End Namespace
