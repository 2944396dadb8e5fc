' Copies the visible rows of a DataGridView into a new Excel worksheet through COM interop. Row 1
' gets the header texts, and each visible row gets its cell text, font colour and fill colour.
' Page header codes, margins and autofit are then applied. Excel is then shown, or the workbook is
' saved to AVCDDUpdate.xls in the Excel folder under the startup path. Excel versions whose major
' number is 8 or lower are rejected and Excel is quit. Per-cell failures are collected into one
' message, and any other failure is reported before Excel is quit.
Imports Excel = Microsoft.Office.Interop.Excel

Public Class clsExcelReport2
    ''' <summary>
    ''' When bolOpen is False, the workbook is saved and Excel quits whatever bolSave says; bolSave
    ''' applies only when bolOpen is True. IncludeIssues only adds an "Issue Details" header and
    ''' writes no data under it.
    ''' </summary>
    Friend Sub openExcelReport(ByRef DGV As DataGridView, Optional ByVal bolSave As Boolean = False, Optional ByVal bolOpen As Boolean = True, Optional ByVal IncludeIssues As Boolean = False)
        Dim objApp As New Excel.Application
        Try

            Dim newWorkBook As Excel.Workbook = objApp.Workbooks.Add
            Dim workSheet As Excel.Worksheet = newWorkBook.Worksheets.Add
            Dim iRow As Integer = 1
            Dim iCol As Integer
            Dim strTempval As String

            With workSheet
                .Columns.HorizontalAlignment = 2
                .Columns.Font.Name = "Times New Roman"
                Try
                    .Rows.Item(iRow).Font.Bold = 1
                    .Rows.Item(iRow).Interior.ColorIndex = 15
                Catch ex As Exception
                    MsgBox(ex.Message)
                    Exit Sub
                End Try
                '//putting headers
                For iCol = 0 To DGV.ColumnCount - 1
                    ' Worksheet cells are 1-based and grid columns 0-based, hence iCol + 1.
                    .Cells.Item(iRow, iCol + 1) = DGV.Columns(iCol).HeaderText
                    .Cells(iRow, iCol + 1).BorderAround(1, ColorIndex:=16, Weight:=2)
                Next
                If IncludeIssues = True Then
                    .Cells.Item(iRow, DGV.ColumnCount + 1) = "Issue Details"
                End If

                iRow = 2

                Dim strErr As String = ""
                ' The major version is the text before the first "." of objApp.Version; for
                ' example, "16.0" gives Mid("16.0", 1, 2) = "16", and Val returns 16 > 8, so the
                ' export proceeds.
                If Val(Mid(objApp.Version, 1, (InStr(1, objApp.Version, ".")) - 1)) > 8 Then

                    ' intRows counts only visible rows, so hidden rows leave no blank lines: the
                    ' nth visible row (n from 0) lands on sheet row n + 2.
                    Dim intRows As Integer = -1
                    For iRow = 0 To DGV.RowCount - 1
                        System.Threading.Thread.Sleep(0)
                        ' Pumping messages for each row keeps the UI responsive during a long
                        ' export, but it also lets other UI events run mid-export.
                        Application.DoEvents()
                        If DGV.Rows(iRow).Visible = True Then
                            intRows = intRows + 1
                            For iCol = 0 To DGV.ColumnCount - 1
                                If iCol = -9 Then

                                    .Cells.Item((iRow + 2), iCol + 1) = CCInt(DGV.Item(iCol, iRow).Value)
                                Else

                                    Try
                                        ' A DBNull cell value is written as an empty cell.
                                        strTempval = If(IsDBNull(DGV.Item(iCol, iRow).Value), "", DGV.Item(iCol, iRow).Value)
                                        .Cells.Item((intRows + 2), iCol + 1) = strTempval
                                        .Cells((intRows + 2), iCol + 1).Font.Color = ColorTranslator.ToOle(DGV.Rows(iRow).DefaultCellStyle.ForeColor)
                                        ' A row-level back colour wins over the cell's own style
                                        ' colour; when neither is set (compared to Nothing, which
                                        ' is Color.Empty), Excel's default fill stays.
                                        If Not DGV.Rows(iRow).DefaultCellStyle.BackColor = Nothing Then

                                            .Cells((intRows + 2), iCol + 1).Interior.Color = ColorTranslator.ToOle(DGV.Rows(iRow).DefaultCellStyle.BackColor)
                                        ElseIf Not DGV.Rows(iRow).Cells(iCol).Style.BackColor = Nothing Then

                                            .Cells((intRows + 2), iCol + 1).Interior.Color = ColorTranslator.ToOle(DGV.Rows(iRow).Cells(iCol).Style.BackColor)
                                        End If
                                    Catch ex As Exception
                                        Try

                                            ' A cell that fails to convert shows "Error"; if even
                                            ' that write fails, the message is appended to strErr
                                            ' for the single report below.
                                            .Cells.Item((intRows + 2), iCol + 1) = "Error"
                                        Catch ex2 As Exception
                                            strErr = strErr & ex2.Message & CrLf
                                        End Try
                                    End Try

                                End If
                            Next iCol
                        End If
                    Next iRow
                Else

                    MessageBox.Show("You must use Excel 2000 or above.  Operation cannot continue.", "Excel Report", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    objApp.DisplayAlerts = False
                    objApp.Quit()
                    Exit Sub
                End If

                If Not String.IsNullOrEmpty(strErr) Then
                    MsgBox("Errors occurred while converting some cells." & CrLf & strErr)

                End If

                Dim strCertName As String = ""
                Dim strValidDate As String = ""
                ' &[Page], &[Pages], &[Date] and &[Time] are Excel header codes filled in at print
                ' time.
                .PageSetup.LeftHeader = "&[Page] of &[Pages]" ' //setup header so page numbers, and times are printed
                .PageSetup.RightHeader = "&[Date] &[Time]"
                .PageSetup.HeaderMargin = 5
                .PageSetup.BottomMargin = 5
                .PageSetup.LeftMargin = 5
                .PageSetup.RightMargin = 5
                .PageSetup.TopMargin = 25

                .Columns.AutoFit()  '// adjust col width to contents
                .Rows.AutoFit()  '// adjust row hgt to contents

            End With
            ' UserControl = True hands the Excel instance's lifetime to the user, so it stays open
            ' after this method ends.
            objApp.UserControl = True
            If bolOpen = True Then
                objApp.Application.Visible = True
            End If

            If bolOpen = False Then
                objApp.DisplayAlerts = False
                ' Close(True, path) saves to the fixed file without prompts because DisplayAlerts
                ' is off, so an existing file at that path is overwritten.
                newWorkBook.Close(True, Application.StartupPath & "\Excel\AVCDDUpdate.xls")

                objApp.Application.Quit()
            ElseIf bolSave = True Then
                objApp.DisplayAlerts = False
                ' DisplayAlerts is turned back on after SaveAs because Excel stays open for the
                ' user.
                newWorkBook.SaveAs(Application.StartupPath & "\Excel\AVCDDUpdate.xls")
                objApp.DisplayAlerts = True
            End If

            ' Clearing the references drops this method's hold on the COM objects.
            workSheet = Nothing
            newWorkBook = Nothing
            objApp = Nothing
        Catch ex As Exception

            MsgBox("Error -M1:  Error converting to Excel" & (Chr(13)) & (Chr(10)) & ex.Message)
            ' The outer handler tries to quit Excel so that a failed export does not leave an
            ' invisible Excel process behind.
            Try

                objApp.DisplayAlerts = False
                objApp.Quit()
            Catch ex2 As Exception

                MsgBox("Error -M2:  Error closing Excel" & (Chr(13)) & (Chr(10)) & ex2.Message)
            End Try

        End Try

    End Sub

End Class
