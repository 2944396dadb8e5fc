Imports System
Imports System.Drawing
Imports System.Math
Imports System.Data
Imports System.Threading
Imports System.Data.OleDb
Imports System.Text.StringBuilder
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports PrivoLia.Outlook
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text
Imports System.Net.Sockets

Partial Public Module Module1

    Partial Friend Class ProjectType1
        ''' <summary>
        ''' Each property is a plain read/write field of a project record with no validation, and
        ''' dates such as this one are kept as strings rather than Date values, so any parsing or
        ''' format checks happen wherever they are read or written.
        ''' </summary>
        Public Property PrototypesRequestedDate As String
        Public Property FeedbackRequestedBy As String
        Public Property FeedbackRequestedDate As String
        Public Property FinishDateChange As String
        Public Property TargetMarkets As String
        Public Property CustomerName As String
        Public Property CustomerPhone As String
        Public Property CustomerExt As String
        Public Property OpportunityInSalesForce As Boolean
        Public Property OpportunityName As String
        Public Property OpportunityOtherParts As String
        Public Property SalesPipelineStage As String
        Public Property Funded As Boolean
        Public Property CustomerPaysDevCosts As Boolean
        Public Property Budgeted As Boolean
        ''' <summary>
        ''' The development cost and expected budget are whole-number Integers, while the
        ''' per-product costs and prices below are Doubles.
        ''' </summary>
        Public Property DevelopmentCost As Integer
        Public Property ExpectedBudget As Integer
        Public Property CustomerPurchaseProto As Boolean
        Public Property DecisionMakerName As String
        Public Property DecisionMakerTitle As String
        Public Property DecisionMakerPhone As String
        Public Property DecisionMakerExt As String
        Public Property DecisionMakerFax As String
        Public Property DecisionMakerEmail As String
        Public Property FirstSOCommitment As Integer
        Public Property ProjectLifetime As Double
        Public Property WorstCasePurchaseDate As String
        Public Property Risk As String
        Public Property MarketSize As String
        Public Property EDrawingNeeded As Boolean
        Public Property EdrawingNeededDate As String
        Public Property ExternalScopeOfWork As Boolean
        Public Property ProjectCriteria As String
        ''' <summary>
        ''' The pricing data comes in nine parallel slots: the unsuffixed ProductCost, ProductPrice
        ''' and PricingProduct properties are slot 1 and the suffixes 2 to 9 give the rest, with the
        ''' matching PricingProductFamily properties further down, so adding a slot means adding all
        ''' four properties.
        ''' </summary>
        Public Property ProductCost As Double
        Public Property ProductPrice As Double
        Public Property PricingProduct As String
        Public Property ProductCost2 As Double
        Public Property ProductPrice2 As Double
        Public Property PricingProduct2 As String
        Public Property ProductCost3 As Double
        Public Property ProductPrice3 As Double
        Public Property PricingProduct3 As String
        Public Property ProductCost4 As Double
        Public Property ProductPrice4 As Double
        Public Property PricingProduct4 As String
        Public Property ProductCost5 As Double
        Public Property ProductPrice5 As Double
        Public Property PricingProduct5 As String
        Public Property ProductCost6 As Double
        Public Property ProductPrice6 As Double
        Public Property PricingProduct6 As String
        Public Property ProductCost7 As Double
        Public Property ProductPrice7 As Double
        Public Property PricingProduct7 As String
        Public Property ProductCost8 As Double
        Public Property ProductPrice8 As Double
        Public Property PricingProduct8 As String
        Public Property ProductCost9 As Double
        Public Property ProductPrice9 As Double
        Public Property PricingProduct9 As String
        Public Property PricingFormula As String
        Public Property PricingReasoning As String
        Public Property PricingProductFamily As String
        Public Property PricingProductFamily2 As String
        Public Property PricingProductFamily3 As String
        Public Property PricingProductFamily4 As String
        Public Property PricingProductFamily5 As String
        Public Property PricingProductFamily6 As String
        Public Property PricingProductFamily7 As String
        Public Property PricingProductFamily8 As String
        Public Property PricingProductFamily9 As String
        Public Property ExternalScopeOfWorkReviewers As String
        Public Property ExternalScopeOfWorkDocument As String
        Public Property AccessGroup As String
        Public Property EngHoldParts As String
        Public Property Priority As String
        Public Property TotalHours As Double
    End Class

    ''' <summary>
    ''' Serves one TCP connection on its own thread. It reads a single command line ending in CrLf,
    ''' sends exactly one reply, and closes the socket. It talks to the rest of the program only by
    ''' reading and setting module-level flags and values such as Editing, SubmitProjectTrigger,
    ''' GetProjectResult and GoToProject.
    ''' </summary>
    Friend Class handleClinet
        Private clientSocket As System.Net.Sockets.TcpClient
        Private clNo As String

        ''' <summary>
        ''' Stores the accepted socket and its identifier, then starts a new thread running doChat
        ''' and returns at once, so the caller's accept loop is not blocked by this client.
        ''' </summary>
        Public Sub startClient(ByVal inClientSocket As System.Net.Sockets.TcpClient, ByVal clineNo As String)
            clientSocket = inClientSocket
            clNo = clineNo
            Dim ctThread As System.Threading.Thread = New System.Threading.Thread(AddressOf doChat)
            ctThread.Start()
        End Sub

        Private Sub doChat()
            ' Counts the reads since the last complete command; when it is zero the text buffer
            ' starts empty, so a command split over several reads is put back together in
            ' DataFromClient.
            Dim ReadsSoFar As Integer = 0
            Dim DataFromClient As String = ""
            Dim responseMsg As String
            Dim n As Integer
            Using tb1 As New TextBox With {.Text = ""}
                ' The loop only ends through an Exit Do: after a command is answered, when the
                ' peer closes the connection, or after an exception.
                Do While (1)
                    Try
                        If ReadsSoFar = 0 Then DataFromClient = ""
                        System.Threading.Thread.Sleep(1)
                        ReadsSoFar = ReadsSoFar + 1
                        Dim networkStream As NetworkStream = clientSocket.GetStream()
                        ' A VB array bound is the upper index, so this buffer has
                        ' ReceiveBufferSize + 1 bytes; the Read call fills at most
                        ' ReceiveBufferSize of them.
                        Dim bytesFrom(clientSocket.ReceiveBufferSize) As Byte

                        ' Read blocks until data arrives, and a return of 0 means the client
                        ' closed its end, so the socket is closed without a reply.
                        Dim bytesRead As Integer = networkStream.Read(bytesFrom, 0, CInt(clientSocket.ReceiveBufferSize))
                        If bytesRead = 0 Then
                            clientSocket.Close()
                            Exit Do
                        End If
                        responseMsg = System.Text.Encoding.UTF8.GetString(bytesFrom, 0, bytesRead)
                        DataFromClient = DataFromClient & responseMsg

                        ' InStr is 1-based, so the command is the n - 1 characters before the CR;
                        ' for example "QUIT" & CrLf gives n = 5 and Substring(0, 4) = "QUIT".
                        ' Anything after the first CrLf is dropped.
                        n = InStr(DataFromClient, CrLf)
                        If n > 0 Then
                            DataFromClient = DataFromClient.Substring(0, n - 1)
                            ReadsSoFar = 0
                            ' The first space splits the command word from its argument. For
                            ' "GOTOPROJECT 42", ss = 12, Substring(0, 12) trims to "GOTOPROJECT",
                            ' and Substring(12, 2) gives "42".
                            Dim ss As Integer = InStr(DataFromClient, " ")
                            Dim reqCom As String
                            Dim reqVar As String
                            If ss > 0 Then
                                reqCom = Trim(DataFromClient.Substring(0, ss))
                                reqVar = Trim(DataFromClient.Substring(ss, DataFromClient.Length - ss))
                            Else
                                reqCom = DataFromClient
                                reqVar = ""
                            End If

                            ' Commands match exactly and case-sensitively. Every branch writes one
                            ' UTF-8 reply, flushes it, closes the socket and leaves the loop.
                            Select Case reqCom
                                Case "QUIT"
                                    clientSocket.Close()
                                    Exit Do

                                Case "VERIFY_LOCK"
                                    Dim serverResponse As String
                                    If Editing Then
                                        ' CStr of a Boolean gives "True" or "False", so the reply
                                        ' is "T" followed by the current project number while
                                        ' editing, and just "F" otherwise.
                                        serverResponse = CStr(Editing).Substring(0, 1) & " " & Project(PCurrent).Number
                                    Else
                                        serverResponse = CStr(Editing).Substring(0, 1)
                                    End If
                                    Dim b1() As Byte = System.Text.Encoding.UTF8.GetBytes(serverResponse)
                                    networkStream.Write(b1, 0, b1.Length)
                                    networkStream.Flush()
                                    clientSocket.Close()
                                    Exit Do

                                ' A refusal reply starts with "-". An open edit form does not
                                ' block the request; it only sets ForceEditFormClosed, and the
                                ' request is still accepted.
                                Case "SUBMIT_PROJECT_INTERACTIVE"
                                    Dim serverResponse As String = ""
                                    If Editing Then
                                        serverResponse = "-Please finish editing Project " & Project(PCurrent).Number & " in Project Tracker before continuing."
                                    ElseIf InNewForm Then
                                        serverResponse = "-Please close the Submit New Project form in Project Tracker before continuing."
                                    ElseIf InEditForm Then
                                        ForceEditFormClosed = True
                                    End If
                                    If String.IsNullOrEmpty(serverResponse) Then
                                        ' On acceptance the argument is handed over through
                                        ' SubmitProjectTrigger, and GetProjectResult is set to "W"
                                        ' so that GET_PROJECT_RESULT callers see the request as
                                        ' pending.
                                        SubmitProjectTrigger = reqVar
                                        serverResponse = "+OK"
                                        GetProjectResult = "W"  ' indicates open, but not interactive yet (Yet is ~15 s)
                                    End If
                                    Dim b1() As Byte = System.Text.Encoding.UTF8.GetBytes(serverResponse)
                                    networkStream.Write(b1, 0, b1.Length)
                                    networkStream.Flush()
                                    clientSocket.Close()
                                    Exit Do

                                Case "GET_PROJECT_RESULT"
                                    'Wait for the getprojectresult = "W"
                                    Dim serverResponse As String = GetProjectResult
                                    ' Any value other than "W" is returned once and then replaced
                                    ' by "-1". A poller therefore gets "W" repeatedly while
                                    ' waiting, gets the real result exactly once, and gets "-1" on
                                    ' every later poll until the value is set again.
                                    If GetProjectResult <> "W" Then GetProjectResult = "-1"
                                    Dim b1() As Byte = System.Text.Encoding.UTF8.GetBytes(serverResponse)
                                    networkStream.Write(b1, 0, b1.Length)
                                    networkStream.Flush()
                                    clientSocket.Close()
                                    Exit Do

                                Case "GOTOPROJECT"
                                    Dim serverResponse As String = "+OK"
                                    If InMeeting Or Editing Then
                                        serverResponse = "Unable to go to project.  Please finish any meeting or editing " &
                        "before using this function."
                                    Else
                                        InMyForm = False
                                        ' The argument holds two fields separated by Chr(2): the
                                        ' project and a location code. If the second field is
                                        ' missing or CInt cannot convert it, the exception goes to
                                        ' the outer Catch, and the socket closes with no reply.
                                        GoToProject = CCInt(reqVar.Split(Chr(2))(0))
                                        ' The location is the second field plus 5, with 10 turned
                                        ' into 0. For example, "42" & Chr(2) & "1" gives "6", and
                                        ' a second field of "5" gives "0".
                                        Dim iTemp As Integer = CInt(reqVar.Split(Chr(2))(1)) + 5
                                        OutLocation = iTemp.ToString
                                        If OutLocation = "10" Then OutLocation = "0"
                                        ' If the edit form is not open, Form3Ready is raised; if
                                        ' it is open, BumpEditForm is set instead.
                                        If Not InEditForm Then
                                            Form3Ready = True
                                        Else
                                            BumpEditForm = True
                                        End If
                                    End If
                                    Dim b1() As Byte = System.Text.Encoding.UTF8.GetBytes(serverResponse)
                                    networkStream.Write(b1, 0, b1.Length)
                                    networkStream.Flush()
                                    clientSocket.Close()
                                    Exit Do

                                Case Else
                                    ' Unknown commands get their full text echoed back after the
                                    ' prefix.
                                    Dim serverResponse As String = "Unknown Request:   " & DataFromClient
                                    Dim b1() As Byte = System.Text.Encoding.UTF8.GetBytes(serverResponse)
                                    networkStream.Write(b1, 0, b1.Length)
                                    networkStream.Flush()
                                    clientSocket.Close()
                                    Exit Do

                            End Select
                        End If
                    Catch ex As Exception
                        ' Any failure, such as a socket error or a bad GOTOPROJECT argument,
                        ' closes the connection without sending a reply.
                        clientSocket.Close()
                        Exit Do
                    End Try
                Loop
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' Copies a DataGridView into a new Excel workbook through late-bound COM automation. It writes
    ''' a formatted header row and the data rows, sets up page headers and margins, and then shows
    ''' the workbook, saves it, or saves it and quits, depending on the flags.
    ''' </summary>
    Friend Class clsExcelReport

        ' **********************************************************************
        ' Routine to convert the Datagridview to excel
        '
        ' Params:  Any Datagridview,i.e. DGV (for Datagrid use cast Datagrid as datagridview)
        '
        ' *********************************************************************
        Friend Sub openExcelReport(ByRef DGV As System.Windows.Forms.DataGridView, Optional ByVal bolSave As Boolean = False, Optional ByVal bolOpen As Boolean = True)
            ' The variables are typed Object, so every Excel call is late-bound and resolved at
            ' run time; this needs Option Strict Off, and misspelled members only fail when the
            ' code runs.
            Dim oExcel As Object
            Dim oBooks As Object
            Dim oSheets As Object
            Dim oSheet As Object
            Dim rec As System.Data.DataTable

            'Start a new workbook in Excel.
            oExcel = CreateObject("Excel.Application")

            ' CreateObject runs before this Try, so if Excel cannot be started the exception goes
            ' to the caller instead of the error message below.
            Try
                'Add a new workbook.
                oBooks = oExcel.Workbooks.Add
                'Add a new worksheet
                oSheets = oBooks.Worksheets
                oSheet = oSheets.Add

                ' Reference object  7.4.8 -> xlRight -4152
                Dim iCol, iRow As Integer
                iRow = 1

                Try
                    'Add the format for the title row.
                    oSheet.Columns.HorizontalAlignment = -4152
                    oSheet.Columns.Font.Name = "Times New Roman"
                    ' Row 1 is styled before the header text is written, so the bold font and fill
                    ' apply to the header cells.
                    oSheet.Rows(iRow).Font.Bold = 1
                    oSheet.Rows(iRow).Interior.ColorIndex = 15
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

                'Add the field names to the top of the spreadsheet.
                For iCol = 0 To DGV.ColumnCount - 1
                    ' Excel cells are 1-based, so grid column 0 goes to sheet column 1, and data
                    ' row 0 goes to sheet row 2.
                    oSheet.Cells(iRow, iCol + 1) = DGV.Columns.Item(iCol).HeaderText
                    oSheet.Cells(iRow, iCol + 1).BorderAround(1, Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin, 16)
                Next iCol

                ' Add the data.
                iRow = 2
                Dim bolX As Boolean = False
                Dim s As Boolean = True
                ' The major version is the text before the first dot. For "16.0", InStr gives 3,
                ' Mid gives "16" and Val gives 16, so the export goes ahead; "8.0" gives 8 and the
                ' export stops.
                If Val(Mid(oExcel.Version, 1, InStr(1, oExcel.Version, ".") - 1)) > 8 Then
                    For Row = 0 To DGV.RowCount - 1
                        System.Threading.Thread.Sleep(0)
                        ' DoEvents runs on every grid row so the form keeps handling messages
                        ' during a long export.
                        Application.DoEvents()
                        For Col = 0 To DGV.ColumnCount - 1
                            ' The first column goes through CInt so Excel stores a number. A value
                            ' that CInt cannot convert throws and ends the export in the outer
                            ' Catch.
                            If Col = 0 Then ' make sure that a number is enterred into the excel workbook 
                                oSheet.Cells(Row + 2, Col + 1) = CInt(DGV.Item(Col, Row).Value)
                            Else
                                oSheet.Cells(Row + 2, Col + 1) = DGV.Item(Col, Row).Value
                            End If
                        Next
                    Next
                Else
                    MessageBox.Show("You must use excel 2000 or above, opperation can not continue", "Excel Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    oExcel.DisplayAlerts = False
                    ' On this path Excel is quit with alerts off, so the unsaved workbook is
                    ' thrown away without a prompt.
                    oExcel.Application.Quit()
                    Exit Sub
                End If


                Dim msg As String = ""
                Dim s_format As String = ""


                ' The &[Page], &[Pages], &[Date] and &[Time] codes are filled in by Excel when
                ' printing. PageSetup margins are measured in points.
                oSheet.PageSetup.LeftHeader = "&[Page] of &[Pages]"
                oSheet.PageSetup.RightHeader = "&[Date] &[Time]"
                oSheet.PageSetup.HeaderMargin = 5
                oSheet.PageSetup.BottomMargin = 5
                oSheet.PageSetup.LeftMargin = 5
                oSheet.PageSetup.RightMargin = 5
                oSheet.PageSetup.TopMargin = 25

                ' AutoFit runs after all the data is written, so the column widths fit the longest
                ' value.
                oSheet.Columns.AutoFit()
                oSheet.Rows.AutoFit()

                oExcel.UserControl = True
                If bolOpen = True Then oExcel.Application.Visible = True


                ' With bolOpen False the workbook is saved to the fixed path under the startup
                ' folder and Excel is quit. bolSave is only checked when bolOpen is True, and both
                ' paths write the same file name, with alerts off so an existing file is
                ' overwritten without a prompt.
                If bolOpen = False Then
                    oExcel.DisplayAlerts = False
                    oBooks.Close(True, Application.StartupPath + "\Excel\AVCDDUpdate.xls")
                    oExcel.Application.Quit()
                ElseIf bolSave Then
                    oExcel.DisplayAlerts = False
                    oBooks.SaveAs(Application.StartupPath + "\Excel\AVCDDUpdate.xls")
                    oExcel.DisplayAlerts = True
                End If
            Catch ex As Exception
                MsgBox("Error -89336:  Error converting to Excel" & CrLf & ex.Message)
                ' After an error, Excel is quit only if it is not yet visible, so a workbook
                ' already shown to the user stays open.
                If Not oExcel.Visible Then
                    oExcel.DisplayAlerts = False
                    oExcel.Application.Quit()
                End If
            End Try

            ' Clearing these references lets the COM objects be released once the runtime collects
            ' them.
            oSheets = Nothing
            oBooks = Nothing
            oExcel = Nothing
        End Sub

    End Class

    Friend Structure ActionItemRecipientType
        Dim AAName As String
        Dim Projects As String
    End Structure

    ''' <summary>
    ''' The Serializable attribute lets runtime formatters such as the binary and SOAP formatters
    ''' persist this structure, field by field.
    ''' </summary>
    <Serializable()>
    Friend Structure CalendarItemStructure
        Public StartDate As Date
        Public EndDate As Date
        Public Description As String
        Public Resource As String
        Public ItemType As Integer
        Public ID As String
        Public UserID As String
        Public NoUserID As Boolean
        Public Rule As String
    End Structure

    ''' <summary>
    ''' Sorts in reverse by swapping the arguments passed to a case-insensitive comparer. Comparing
    ''' "apple" with "Banana" returns a positive value, so "Banana" sorts first and the order is
    ''' descending, ignoring case.
    ''' </summary>
    Friend Class myReverserClass
        Implements IComparer

        Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            Return New CaseInsensitiveComparer().Compare(y, x)
        End Function
    End Class


End Module
