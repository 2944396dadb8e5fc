' Stand-in for the Excel automation library (Excel is a host program that is not rebuilt here).
' Written from the program's calls alone: it keeps the cells the program writes and saves the
' workbook as a SpreadsheetML file (one that spreadsheet programs open) on SaveAs, Close(True, path)
' or when made visible (then into the temp folder, and the path is written to the console).
Imports System.Collections.Generic
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlCalculation
        ''' <summary>
        ''' These members count from 0 here; in Excel, xlCalculationAutomatic is -4105 and
        ''' xlCalculationManual is -4135.
        ''' </summary>
        xlCalculationAutomatic
        xlCalculationManual
    End Enum

    Public Enum XlBorderWeight
        ''' <summary>
        ''' These are numbered 0 to 3 here; in Excel, xlHairline is 1, xlThin is 2, xlMedium is
        ''' -4138 and xlThick is 4.
        ''' </summary>
        xlHairline
        xlThin
        xlMedium
        xlThick
    End Enum

    <ProgId("Excel.Application")>
    Public Class Application
        Public Property DisplayAlerts As Boolean = True
        Public Property Calculation As XlCalculation = XlCalculation.xlCalculationAutomatic
        Public Property UserControl As Boolean
        ''' <summary>
        ''' This is a fixed value in this stub; Excel reports the version that is installed.
        ''' </summary>
        Public ReadOnly Property Version As String = "16.0"
        Public ReadOnly Property Workbooks As New Workbooks
        Private _Visible As Boolean

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return _Visible
            End Get
            Set(value As Boolean)
                _Visible = value
                If Not value Then Return
                For Each Book As Workbook In Workbooks.Books
                    Dim Target As String = Path.Combine(Path.GetTempPath(), "Workbook" & Now.ToString("yyyyMMdd-HHmmss-fff") & ".xls")
                    Book.SaveAs(Target)
                    Console.WriteLine("Excel stand-in: workbook shown as " & Target)
                Next
            End Set
        End Property

        Public Sub Quit()
            ' This only drops the workbooks, unsaved; Excel's Quit also ends the application.
            Workbooks.Books.Clear()
        End Sub
    End Class

    Public Class Workbooks
        Friend ReadOnly Books As New List(Of Workbook)

        Public Function Add() As Workbook
            Dim Book As New Workbook
            Books.Add(Book)
            Return Book
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Worksheets As New Sheets
        Public Property FullName As String = ""

        Public Sub New()
            Worksheets.Add()
        End Sub

        Public Sub SaveAs(Filename As Object)
            FullName = CStr(Filename)
            Dim Folder As String = Path.GetDirectoryName(Path.GetFullPath(FullName))
            ' The folder is created here, whereas Excel's SaveAs fails on a folder that does not
            ' exist.
            Directory.CreateDirectory(Folder)
            Using Out As New StreamWriter(FullName)
                Out.WriteLine("<?xml version=""1.0""?>")
                Out.WriteLine("<?mso-application progid=""Excel.Sheet""?>")
                Out.WriteLine("<Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet"">")
                ' Sheets are written from the last Item to the first, the reverse of the tab order
                ' Excel keeps when it saves.
                For i As Integer = Worksheets.List.Count - 1 To 0 Step -1
                    Worksheets.List(i).Write(Out)
                Next
                Out.WriteLine("</Workbook>")
            End Using
        End Sub

        Public Sub Close(Optional SaveChanges As Object = False, Optional Filename As Object = Nothing)
            ' The workbook stays in Workbooks here and is saved again if Visible is set later;
            ' Excel removes a closed workbook.
            If CBool(SaveChanges) AndAlso Filename IsNot Nothing Then SaveAs(Filename)
        End Sub
    End Class

    Public Class Sheets
        Friend ReadOnly List As New List(Of Worksheet)

        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                ' This takes only a number; Excel's Sheets also accepts a sheet name.
                Return List(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ' A new sheet goes in front of the others, as the first one.
        Public Function Add() As Object
            Dim Sheet As New Worksheet With {.Name = "Sheet" & (List.Count + 1)}
            List.Insert(0, Sheet)
            Return Sheet
        End Function
    End Class

    Public Class Worksheet
        Public Property Name As String
        Public ReadOnly Property PageSetup As New PageSetup
        Friend ReadOnly Values As New Dictionary(Of Long, Object)
        Friend Selection As Range

        Public ReadOnly Property Cells As Range
            Get
                Return New Excel.Range(Me, 1, 1, 0, 0, Excel.Range.Kind.Cells)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Excel.Range(Me, 1, 1, 0, 0, Excel.Range.Kind.Rows)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Excel.Range(Me, 1, 1, 0, 0, Excel.Range.Kind.Columns)
            End Get
        End Property

        ' Addresses used: a cell such as "A1" or whole rows such as "1:1".
        Public Function Range(Address As Object) As Range
            Dim Text As String = CStr(Address).ToUpper.Replace("$", "")
            If Text.Contains(":") AndAlso IsNumeric(Text.Split(":"c)(0)) Then
                Dim First As Integer = CInt(Text.Split(":"c)(0))
                Return New Excel.Range(Me, First, 1, CInt(Text.Split(":"c)(1)) - First + 1, 0, Excel.Range.Kind.Cells)
            End If
            Dim Col As Integer = 0, i As Integer = 0
            Do While i < Text.Length AndAlso Char.IsLetter(Text(i))
                Col = Col * 26 + (AscW(Text(i)) - 64)
                i += 1
            Loop
            Return New Excel.Range(Me, CInt(Text.Substring(i)), Col, 1, 1, Excel.Range.Kind.Cells)
        End Function

        ' Pastes the clipboard's text (tab-separated columns, one line a row) at the selection.
        Public Sub PasteSpecial()
            Dim Origin As Range = If(Selection, Cells)
            Dim Lines() As String = System.Windows.Forms.Clipboard.GetText().Replace(vbCr, "").Split(ChrW(10))
            For r As Integer = 0 To Lines.Length - 1
                Dim Fields() As String = Lines(r).Split(ChrW(9))
                For c As Integer = 0 To Fields.Length - 1
                    If Fields(c) <> "" Then SetValue(Origin.Row + r, Origin.Column + c, Fields(c))
                Next
            Next
        End Sub

        Friend Sub SetValue(Row As Integer, Col As Integer, Value As Object)
            If TypeOf Value Is Range Then Value = DirectCast(Value, Range).Value
            Values(CLng(Row) * 100000 + Col) = Value
        End Sub

        Friend Function GetValue(Row As Integer, Col As Integer) As Object
            Dim Value As Object = Nothing
            Values.TryGetValue(CLng(Row) * 100000 + Col, Value)
            Return Value
        End Function

        Friend Sub Write(Out As TextWriter)
            Out.WriteLine("<Worksheet ss:Name=""" & SecurityElement.Escape(Name) & """><Table>")
            Dim Keys As New List(Of Long)(Values.Keys)
            Keys.Sort()
            Dim LastRow As Long = -1
            For Each Key As Long In Keys
                Dim Row As Long = Key \ 100000
                If Row <> LastRow Then
                    If LastRow >= 0 Then Out.WriteLine("</Row>")
                    Out.Write("<Row ss:Index=""" & Row & """>")
                    LastRow = Row
                End If
                Dim Value As Object = Values(Key)
                Dim Kind As String = If(Value IsNot Nothing AndAlso Not TypeOf Value Is String AndAlso IsNumeric(Value), "Number", "String")
                Out.Write("<Cell ss:Index=""" & (Key Mod 100000) & """><Data ss:Type=""" & Kind & """>" & SecurityElement.Escape(If(Value Is Nothing, "", Value.ToString)) & "</Data></Cell>")
            Next
            If LastRow >= 0 Then Out.WriteLine("</Row>")
            Out.WriteLine("</Table></Worksheet>")
        End Sub
    End Class

    ' A block of cells (RowCount or ColumnCount 0 = to the sheet's end), or the sheet's Rows or
    ' Columns collection, whose Item picks one row or column.
    Public Class Range
        Friend Enum Kind
            Cells
            Rows
            Columns
        End Enum

        Private ReadOnly Sheet As Worksheet
        Private ReadOnly Part As Kind
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Private ReadOnly RowCount, ColumnCount As Integer
        ''' <summary>
        ''' Font, Interior and HorizontalAlignment live only on this Range object and are never
        ''' saved, unlike Excel, which applies them to the cells.
        ''' </summary>
        Public ReadOnly Property Font As New Font
        Public ReadOnly Property Interior As New Interior
        Public Property HorizontalAlignment As Object

        Friend Sub New(Sheet As Worksheet, Row As Integer, Column As Integer, RowCount As Integer, ColumnCount As Integer, Part As Kind)
            Me.Sheet = Sheet
            Me.Row = Row
            Me.Column = Column
            Me.RowCount = RowCount
            Me.ColumnCount = ColumnCount
            Me.Part = Part
        End Sub

        Default Public Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                If Part = Kind.Rows Then Return New Range(Sheet, CInt(RowIndex), 1, 1, 0, Kind.Cells)
                If Part = Kind.Columns Then Return New Range(Sheet, 1, CInt(RowIndex), 0, 1, Kind.Cells)
                Return New Range(Sheet, Row + CInt(RowIndex) - 1, Column + CInt(ColumnIndex) - 1, 1, 1, Kind.Cells)
            End Get
            Set(value As Object)
                DirectCast(Item(RowIndex, ColumnIndex), Range).Value = value
            End Set
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return Me
            End Get
        End Property

        ' One cell gives its value, a block a 2-D array; setting a 2-D array fills the block from
        ' its first cell, anything else fills every cell of a bounded block.
        Public Property Value As Object
            Get
                If RowCount = 1 AndAlso ColumnCount = 1 Then Return Sheet.GetValue(Row, Column)
                Dim Result(RowCount - 1, ColumnCount - 1) As Object
                For r As Integer = 0 To RowCount - 1
                    For c As Integer = 0 To ColumnCount - 1
                        Result(r, c) = Sheet.GetValue(Row + r, Column + c)
                    Next
                Next
                Return Result
            End Get
            Set(value As Object)
                If TypeOf value Is Array AndAlso DirectCast(value, Array).Rank = 2 Then
                    Dim Block As Array = DirectCast(value, Array)
                    For r As Integer = 0 To Block.GetLength(0) - 1
                        For c As Integer = 0 To Block.GetLength(1) - 1
                            ' Empty entries leave cells unchanged, and the whole array is written
                            ' whatever the block's size; Excel clears cells for empty entries and
                            ' fills only the range.
                            If Block.GetValue(r, c) IsNot Nothing Then Sheet.SetValue(Row + r, Column + c, Block.GetValue(r, c))
                        Next
                    Next
                Else
                    ' On Rows(n) or Columns(n), only the first cell gets the value; Excel fills
                    ' the whole row or column.
                    For r As Integer = 0 To Math.Max(RowCount, 1) - 1
                        For c As Integer = 0 To Math.Max(ColumnCount, 1) - 1
                            Sheet.SetValue(Row + r, Column + c, value)
                        Next
                    Next
                End If
            End Set
        End Property

        Public Function Resize(Optional RowSize As Object = Nothing, Optional ColumnSize As Object = Nothing) As Range
            Return New Range(Sheet, Row, Column, If(RowSize Is Nothing, RowCount, CInt(RowSize)), If(ColumnSize Is Nothing, ColumnCount, CInt(ColumnSize)), Kind.Cells)
        End Function

        Public Sub [Select]()
            Sheet.Selection = Me
        End Sub

        ''' <summary>
        ''' This does nothing, as AutoFit below does nothing; in Excel these draw a border and
        ''' resize rows or columns.
        ''' </summary>
        Public Sub BorderAround(Optional LineStyle As Object = Nothing, Optional Weight As Object = Nothing, Optional ColorIndex As Object = Nothing, Optional Color As Object = Nothing)
        End Sub

        Public Sub AutoFit()
        End Sub
    End Class

    Public Class Font
        Public Property Bold As Object
        Public Property Name As Object
        Public Property Color As Object
    End Class

    Public Class Interior
        Public Property ColorIndex As Object
        Public Property Color As Object
    End Class

    Public Class PageSetup
        Public Property LeftHeader As String
        Public Property RightHeader As String
        Public Property HeaderMargin As Double
        Public Property BottomMargin As Double
        Public Property LeftMargin As Double
        Public Property RightMargin As Double
        Public Property TopMargin As Double
    End Class
End Namespace
