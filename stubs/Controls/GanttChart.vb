' Stand-in for the third-party Gantt chart control the forms place; written from the program's calls.
Imports System.Drawing.Imaging

Namespace GanttChart

    ''' <summary>One bar: its row (Index), span, colours and up to five star dates drawn on it.</summary>
    Public Class BarInformation
        Public Property RowText As String
        Public Property FromTime As Date
        Public Property ToTime As Date
        Public Property Color As Color
        Public Property HoverColor As Color
        Public Property Index As Integer
        Public Property Dependency As String
        Public Property Star1Time As Date
        Public Property Star2Time As Date
        Public Property Star3Time As Date
        Public Property Star4Time As Date
        Public Property Star5Time As Date
        Public Property Star1Color As Color
        Public Property Star2Color As Color
        Public Property Star3Color As Color
        Public Property Star4Color As Color
        Public Property Star5Color As Color
        ''' <summary>The row value handed to AddChartBar, returned as MouseOverRowValue.</summary>
        Friend Value As Object

        Public Sub New(rowText As String, fromTime As Date, toTime As Date, color As Color, hoverColor As Color, index As Integer,
                       Optional dependency As String = "", Optional star1Time As Date = Nothing, Optional star2Time As Date = Nothing,
                       Optional star3Time As Date = Nothing, Optional star4Time As Date = Nothing, Optional star5Time As Date = Nothing,
                       Optional star1Color As Color = Nothing, Optional star2Color As Color = Nothing, Optional star3Color As Color = Nothing,
                       Optional star4Color As Color = Nothing, Optional star5Color As Color = Nothing)
            Me.RowText = rowText : Me.FromTime = fromTime : Me.ToTime = toTime
            Me.Color = color : Me.HoverColor = hoverColor : Me.Index = index : Me.Dependency = dependency
            Me.Star1Time = star1Time : Me.Star2Time = star2Time : Me.Star3Time = star3Time : Me.Star4Time = star4Time : Me.Star5Time = star5Time
            Me.Star1Color = star1Color : Me.Star2Color = star2Color : Me.Star3Color = star3Color : Me.Star4Color = star4Color : Me.Star5Color = star5Color
        End Sub

        Friend Function Stars() As Tuple(Of Date, Color)()
            Return {Tuple.Create(Star1Time, Star1Color), Tuple.Create(Star2Time, Star2Color), Tuple.Create(Star3Time, Star3Color),
                    Tuple.Create(Star4Time, Star4Color), Tuple.Create(Star5Time, Star5Color)}
        End Function
    End Class

    ''' <summary>
    ''' Draws the bars between FromDate and ToDate under a two-line date header, one row per bar Index
    ''' (labelled with the first bar's RowText). The mouse wheel scrolls the rows.
    ''' </summary>
    Public Class GanttChart
        Inherits Control

        ''' <summary>Star colours used when a bar gives none (Form14's legend: sample, prototype, feedback).</summary>
        Private Shared ReadOnly DefaultStarColors As Color() = {Color.Blue, Color.Green, Color.Pink, Color.Orange, Color.Purple}
        Private ReadOnly Bars As New List(Of BarInformation)
        Private ReadOnly Tip As New ToolTip
        Private HoverBar, DragBar As BarInformation
        Private DragX, TopRow As Integer
        Private ShownTip As String = ""
        Private _fromDate, _toDate As Date

        Public Property AllowManualEditBar As Boolean
        Public Property DateFont As Font = New Font("Verdana", 8)
        Public Property TimeFont As Font = New Font("Verdana", 8)
        Public Property RowFont As Font = New Font("Verdana", 8)
        Public Property ToolTipText As List(Of String)
        Public Property ToolTipTextTitle As String = ""

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Property FromDate As Date
            Get
                Return _fromDate
            End Get
            Set(value As Date)
                _fromDate = value : Invalidate()
            End Set
        End Property

        Public Property ToDate As Date
            Get
                Return _toDate
            End Get
            Set(value As Date)
                _toDate = value : Invalidate()
            End Set
        End Property

        Public ReadOnly Property MouseOverRowText As String
            Get
                Return If(HoverBar Is Nothing, "", HoverBar.RowText)
            End Get
        End Property

        ' The date under the mouse, for telling which of a bar's stars it is near.
        Public ReadOnly Property MouseOverColumnDate As Date

        Public ReadOnly Property MouseOverRowValue As Object
            Get
                Return If(HoverBar Is Nothing, Nothing, HoverBar.Value)
            End Get
        End Property

        Public Sub AddChartBar(rowText As String, barValue As Object, fromTime As Date, toTime As Date, color As Color, hoverColor As Color, index As Integer,
                               Optional dependency As String = "", Optional star1Time As Date = Nothing, Optional star2Time As Date = Nothing,
                               Optional star3Time As Date = Nothing, Optional star4Time As Date = Nothing, Optional star5Time As Date = Nothing,
                               Optional star1Color As Color = Nothing, Optional star2Color As Color = Nothing, Optional star3Color As Color = Nothing,
                               Optional star4Color As Color = Nothing, Optional star5Color As Color = Nothing)
            Bars.Add(New BarInformation(rowText, fromTime, toTime, color, hoverColor, index, dependency, star1Time, star2Time, star3Time, star4Time, star5Time,
                                        star1Color, star2Color, star3Color, star4Color, star5Color) With {.Value = barValue})
            Invalidate()
        End Sub

        Public Sub RemoveBars()
            Bars.Clear()
            HoverBar = Nothing : DragBar = Nothing : TopRow = 0
            Invalidate()
        End Sub

        Public Sub SaveImage(filePath As String)
            Using Image As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
                Using G As Graphics = Graphics.FromImage(Image)
                    Draw(G)
                End Using
                Select Case IO.Path.GetExtension(filePath).ToLowerInvariant
                    Case ".png" : Image.Save(filePath, ImageFormat.Png)
                    Case ".bmp" : Image.Save(filePath, ImageFormat.Bmp)
                    Case ".gif" : Image.Save(filePath, ImageFormat.Gif)
                    Case Else : Image.Save(filePath, ImageFormat.Jpeg)
                End Select
            End Using
        End Sub

#Region "Layout"
        Private ReadOnly Property RowHeight As Integer
            Get
                Return RowFont.Height + 6
            End Get
        End Property

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Return DateFont.Height + TimeFont.Height + 8
            End Get
        End Property

        Private Function RowIndexes() As List(Of Integer)
            Return Bars.Select(Function(B) B.Index).Distinct.OrderBy(Function(I) I).ToList
        End Function

        Private Function LabelWidth() As Integer
            Dim Widest As Integer = 0
            For Each B In Bars
                Widest = Math.Max(Widest, TextRenderer.MeasureText(B.RowText, RowFont).Width)
            Next
            Return Math.Min(Widest + 8, Width \ 3)
        End Function

        Private Function PixelsPerDay(labelWidth As Integer) As Double
            If ToDate <= FromDate Then Return 0
            Return (Width - labelWidth - 1) / (ToDate - FromDate).TotalDays
        End Function

        Private Function BarBounds(bar As BarInformation, rows As List(Of Integer), labelWidth As Integer, scale As Double) As Rectangle
            Dim Left As Integer = CInt(labelWidth + (bar.FromTime - FromDate).TotalDays * scale)
            Dim Right As Integer = CInt(labelWidth + (bar.ToTime - FromDate).TotalDays * scale)
            Dim Top As Integer = HeaderHeight + (rows.IndexOf(bar.Index) - TopRow) * RowHeight + 3
            Return New Rectangle(Left, Top, Math.Max(Right - Left, 3), RowHeight - 6)
        End Function

        Private Function BarAt(p As Point) As BarInformation
            Dim Rows As List(Of Integer) = RowIndexes()
            Dim LabelW As Integer = LabelWidth()
            Dim Scale As Double = PixelsPerDay(LabelW)
            If Scale <= 0 OrElse p.Y < HeaderHeight Then Return Nothing
            Return Bars.LastOrDefault(Function(B) BarBounds(B, Rows, LabelW, Scale).Contains(p))
        End Function
#End Region

#Region "Drawing"
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Draw(e.Graphics)
            MyBase.OnPaint(e)
        End Sub

        Private Sub Draw(g As Graphics)
            g.Clear(BackColor)
            Dim Rows As List(Of Integer) = RowIndexes()
            Dim LabelW As Integer = LabelWidth()
            Dim Scale As Double = PixelsPerDay(LabelW)
            Dim RowH As Integer = RowHeight, HeadH As Integer = HeaderHeight
            Using Format As New StringFormat(StringFormatFlags.NoWrap) With {.Trimming = StringTrimming.EllipsisCharacter, .LineAlignment = StringAlignment.Center},
                  TextBrush As New SolidBrush(ForeColor), GridPen As New Pen(Color.Gainsboro), LinePen As New Pen(Color.DimGray)
                If Scale > 0 Then
                    ' Days under months when a day is wide enough for its number, otherwise months under years.
                    Dim ByDay As Boolean = Scale >= TextRenderer.MeasureText("00", TimeFont).Width + 2
                    Dim UpperStart As Date = If(ByDay, New Date(FromDate.Year, FromDate.Month, 1), New Date(FromDate.Year, 1, 1))
                    DrawScale(g, Format, TextBrush, GridPen, DateFont, 0, DateFont.Height + 4, UpperStart, LabelW, Scale, False,
                              Function(D) If(ByDay, D.AddMonths(1), D.AddYears(1)), Function(D) If(ByDay, D.ToString("MMMM yyyy"), D.Year.ToString))
                    Dim LowerStart As Date = If(ByDay, FromDate.Date, New Date(FromDate.Year, FromDate.Month, 1))
                    DrawScale(g, Format, TextBrush, GridPen, TimeFont, DateFont.Height + 4, TimeFont.Height + 4, LowerStart, LabelW, Scale, True,
                              Function(D) If(ByDay, D.AddDays(1), D.AddMonths(1)), Function(D) If(ByDay, D.Day.ToString, D.ToString("MMM")))
                End If
                g.DrawLine(LinePen, 0, HeadH - 1, Width, HeadH - 1)
                For R As Integer = TopRow To Rows.Count - 1
                    Dim Y As Integer = HeadH + (R - TopRow) * RowH
                    If Y > Height Then Exit For
                    If R Mod 2 = 1 Then
                        Using Shade As New SolidBrush(Color.FromArgb(16, Color.SteelBlue))
                            g.FillRectangle(Shade, 0, Y, Width, RowH)
                        End Using
                    End If
                    Dim RowIndex As Integer = Rows(R)
                    Dim Label As String = Bars.First(Function(B) B.Index = RowIndex).RowText
                    g.DrawString(Label, RowFont, TextBrush, New RectangleF(2, Y, LabelW - 4, RowH), Format)
                Next
                g.DrawLine(LinePen, LabelW, 0, LabelW, Height)
                If Scale <= 0 Then Exit Sub
                g.SetClip(New Rectangle(LabelW + 1, HeadH, Width, Height))
                For Each B In Bars
                    Dim Box As Rectangle = BarBounds(B, Rows, LabelW, Scale)
                    If Not String.IsNullOrEmpty(B.Dependency) Then
                        Dim Before As BarInformation = Bars.FirstOrDefault(Function(O) O.RowText = B.Dependency)
                        If Before IsNot Nothing Then
                            Dim From As Rectangle = BarBounds(Before, Rows, LabelW, Scale)
                            g.DrawLines(LinePen, {New Point(From.Right, From.Top + From.Height \ 2), New Point(Box.Left - 3, From.Top + From.Height \ 2),
                                                  New Point(Box.Left - 3, Box.Top + Box.Height \ 2), New Point(Box.Left, Box.Top + Box.Height \ 2)})
                        End If
                    End If
                    Using Fill As New SolidBrush(If(B Is HoverBar, B.HoverColor, B.Color))
                        g.FillRectangle(Fill, Box)
                    End Using
                    g.DrawRectangle(LinePen, Box)
                    Dim Stars As Tuple(Of Date, Color)() = B.Stars()
                    For S As Integer = 0 To 4
                        If Stars(S).Item1 <> Nothing Then
                            Dim X As Single = CSng(LabelW + (Stars(S).Item1 - FromDate).TotalDays * Scale)
                            DrawStar(g, X, Box.Top + Box.Height / 2.0F, Box.Height / 2.0F + 2, If(Stars(S).Item2.IsEmpty, DefaultStarColors(S), Stars(S).Item2))
                        End If
                    Next
                Next
                g.ResetClip()
            End Using
        End Sub

        ''' <summary>Draws one header line: a cell per unit from first to ToDate, and (for the lower line) grid lines down the chart.</summary>
        Private Sub DrawScale(g As Graphics, format As StringFormat, brush As Brush, gridPen As Pen, font As Font, top As Integer, height As Integer,
                              first As Date, labelWidth As Integer, scale As Double, gridLines As Boolean, nextUnit As Func(Of Date, Date), caption As Func(Of Date, String))
            Dim Unit As Date = first
            Do While Unit < ToDate
                Dim Following As Date = nextUnit(Unit)
                Dim X1 As Single = CSng(Math.Max(labelWidth + (Unit - FromDate).TotalDays * scale, labelWidth))
                Dim X2 As Single = CSng(labelWidth + (Following - FromDate).TotalDays * scale)
                g.DrawLine(gridPen, X1, top, X1, If(gridLines, Height, top + height))
                g.DrawString(caption(Unit), font, brush, New RectangleF(X1 + 1, top, X2 - X1 - 1, height), format)
                Unit = Following
            Loop
        End Sub

        Private Shared Sub DrawStar(g As Graphics, x As Single, y As Single, radius As Single, color As Color)
            Dim Points(9) As PointF
            For P As Integer = 0 To 9
                Dim R As Single = If(P Mod 2 = 0, radius, radius * 0.45F)
                Dim Angle As Double = -Math.PI / 2 + P * Math.PI / 5
                Points(P) = New PointF(CSng(x + R * Math.Cos(Angle)), CSng(y + R * Math.Sin(Angle)))
            Next
            Using Fill As New SolidBrush(color)
                g.FillPolygon(Fill, Points)
            End Using
            g.DrawPolygon(Pens.Black, Points)
        End Sub
#End Region

#Region "Mouse"
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If AllowManualEditBar AndAlso e.Button = MouseButtons.Left Then DragBar = BarAt(e.Location) : DragX = e.X
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            DragBar = Nothing
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If DragBar IsNot Nothing Then
                ' A manually moved bar keeps its length and its stars move with it.
                Dim Days As Double = (e.X - DragX) / PixelsPerDay(LabelWidth())
                DragX = e.X
                With DragBar
                    .FromTime = .FromTime.AddDays(Days) : .ToTime = .ToTime.AddDays(Days)
                    If .Star1Time <> Nothing Then .Star1Time = .Star1Time.AddDays(Days)
                    If .Star2Time <> Nothing Then .Star2Time = .Star2Time.AddDays(Days)
                    If .Star3Time <> Nothing Then .Star3Time = .Star3Time.AddDays(Days)
                    If .Star4Time <> Nothing Then .Star4Time = .Star4Time.AddDays(Days)
                    If .Star5Time <> Nothing Then .Star5Time = .Star5Time.AddDays(Days)
                End With
                Invalidate()
            End If
            Dim Labels As Integer = LabelWidth(), Scale As Double = PixelsPerDay(Labels)
            If Scale > 0 Then _MouseOverColumnDate = FromDate.AddDays((e.X - Labels) / Scale)
            Dim Over As BarInformation = BarAt(e.Location)
            If Over IsNot HoverBar Then HoverBar = Over : Invalidate()
            MyBase.OnMouseMove(e)
            ' The MouseMove handlers set ToolTipTextTitle and ToolTipText; show them while over a bar.
            Dim Text As String = If(ToolTipText Is Nothing, "", String.Join(vbCrLf, ToolTipText.Select(Function(L) L.Replace("[b]", ""))))
            If HoverBar Is Nothing OrElse Text.Trim.Length = 0 Then
                If ShownTip <> "" Then Tip.Hide(Me) : ShownTip = ""
            ElseIf ShownTip <> ToolTipTextTitle & vbLf & Text Then
                ShownTip = ToolTipTextTitle & vbLf & Text
                Tip.ToolTipTitle = ToolTipTextTitle
                Tip.Show(Text, Me, e.X + 12, e.Y + 18)
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            HoverBar = Nothing : Tip.Hide(Me) : ShownTip = ""
            Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            Dim VisibleRows As Integer = Math.Max((Height - HeaderHeight) \ RowHeight, 1)
            TopRow = Math.Max(0, Math.Min(TopRow - Math.Sign(e.Delta) * 3, RowIndexes.Count - VisibleRows))
            Invalidate()
            MyBase.OnMouseWheel(e)
        End Sub
#End Region

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Tip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
