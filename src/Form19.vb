''' <summary>
''' Edits a timeline template in a grid and saves it through GetDataGeneral. The incoming text is
''' split into an optional name (before Chr(6)) and rows separated by Chr(3) with fields separated
''' by Chr(2), and PopulateForm loads those rows into nine grid columns. CreateTableArray and the
''' save handler write rows back in the same layout, with an extra empty field before column 6.
''' CellEndEdit checks each user edit against the value CellBeginEdit stored, and Timer1 reselects
''' the cell after a rejection message. The renumber and verify buttons rewrite the ID column (7)
''' and dependency column (6) together, and closing asks for confirmation unless a successful save
''' set ForceExit.
''' </summary>
Public Class Form19
    ''' <summary>
    ''' Template text as loaded, with Chr(4) already turned into CrLf; the revert button reloads the
    ''' grid from it.
    ''' </summary>
    Private SavedTemplate As String
    ''' <summary>
    ''' Cell text captured by CellBeginEdit, written back when CellEndEdit rejects an edit.
    ''' </summary>
    Dim SavedValue As String = ""
    ''' <summary>
    ''' Cell to reselect from Timer1_Tick once a rejection message has closed.
    ''' </summary>
    Dim SelectedCell As DataGridViewCell
    ''' <summary>
    ''' Set only after the server accepts a save, so FormClosing skips its discard prompt.
    ''' </summary>
    Dim ForceExit As Boolean = False
    ''' <summary>
    ''' Starts True so CellEndEdit validation stays off until loading finishes; the revert, renumber
    ''' and verify buttons also set it while they rewrite cells.
    ''' </summary>
    Dim InVerify As Boolean = True

    Private Sub Form19_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Chr(4) stands for a line break in the passed text and becomes CrLf here.
        SavedTemplate = PassTemplate.Replace(Chr(4), CrLf)
        Dim TempTemplate As String = SavedTemplate

        If TempTemplate.Contains(Chr(6)) Then
            ' Text before the first Chr(6) is the template name; only the part between the first
            ' and second Chr(6) is kept as row data.
            TextBox1.Text = TempTemplate.Split(Chr(6))(0)
            TempTemplate = TempTemplate.Split(Chr(6))(1)
        End If

        Dim TempTimeLine() As String
        If Not String.IsNullOrEmpty(TempTemplate) Then
            If TempTemplate.Contains(Chr(3)) Then
                ' Empty entries are dropped, so a trailing Chr(3) after the last row adds no blank
                ' row.
                TempTimeLine = TempTemplate.Split(New Char() {Chr(3)}, StringSplitOptions.RemoveEmptyEntries)

                PopulateForm(TempTimeLine)

            End If
        End If

        InVerify = False
        ' Column 4 holds the end date, which the guidance text calls not editable; the pink
        ' shading marks it.
        DataGridView1.Columns(4).DefaultCellStyle.BackColor = Color.LightPink
        For Each Col As DataGridViewColumn In DataGridView1.Columns
            ' Row order carries meaning (renumbering follows it, and tasks belong to the phase
            ' above), so column-header sorting is turned off.
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    ''' <summary>
    ''' Adds one grid row per entry that contains Chr(2) and skips blank entries and entries without
    ''' a separator. Entries are appended after any rows already present, so callers that reload
    ''' must clear the grid first.
    ''' </summary>
    Friend Sub PopulateForm(TL() As String)
        If TL IsNot Nothing Then
            If TL.Length > 0 Then
                Dim TI As Integer
                For ix As Integer = 0 To TL.Length - 1
                    If Not String.IsNullOrWhiteSpace(TL(ix)) Then
                        If TL(ix).Contains(Chr(2)) Then
                            Dim SP() As String = TL(ix).Split(Chr(2))
                            TI = DataGridView1.Rows.Add()

                            Dim Offset As Integer = 0
                            ' Serialized field 6 is always empty, so columns 0 to 5 read fields 0
                            ' to 5 and columns 6 to 8 read fields 7 to 9. For example, in
                            ' "Black|Design|Phase|<@TODAY>|<@TODAY>|5||2|1|0" column 6 gets "2"
                            ' and column 7 gets "1".
                            For jx As Integer = 0 To 8
                                If jx = 6 Then Offset = 1

                                If jx = 5 Then
                                    ' Column 5 is converted with CCInt and is read without the
                                    ' length check the other columns get.
                                    DataGridView1.Rows(TI).Cells(jx).Value = CCInt(SP(jx + Offset))
                                Else
                                    If jx + Offset < SP.Length Then
                                        ' Column 0 holds the colour, and it is left empty for Task
                                        ' rows; all other columns are copied when the field
                                        ' exists.
                                        If Not jx = 0 OrElse Not SP(2) = "Task" Then DataGridView1.Rows(TI).Cells(jx).Value = SP(jx + Offset)
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
            End If
        End If

        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Revert repeats the Load parsing on SavedTemplate after clearing every row, with InVerify
        ' set during the reload.
        If MsgBoxResult.No = MsgBox("Are you sure you want to revert and discard all changes?  This cannot be undone.", MsgBoxStyle.YesNo) Then Exit Sub

        InVerify = True
        DataGridView1.Rows.Clear()
        Dim TempTemplate As String = SavedTemplate

        If TempTemplate.Contains(Chr(6)) Then
            TextBox1.Text = TempTemplate.Split(Chr(6))(0)
            TempTemplate = TempTemplate.Split(Chr(6))(1)
        End If

        If Not String.IsNullOrEmpty(TempTemplate) Then
            If TempTemplate.Contains(Chr(3)) Then
                Dim TempTimeLine() As String = TempTemplate.Split(New Char() {Chr(3)}, StringSplitOptions.RemoveEmptyEntries)

                PopulateForm(TempTimeLine)

            End If
        End If
        InVerify = False
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' A RowIndex of -1 means the click was on the header row.
        If e.RowIndex = -1 Then Exit Sub

        Dim DWV1 As DataGridView = TryCast(sender, DataGridView)

        Dim dgvcbButton As DataGridViewButtonColumn
        dgvcbButton = TryCast(DWV1.Columns(e.ColumnIndex), DataGridViewButtonColumn)
        If dgvcbButton Is Nothing Then Exit Sub
        ' Only non-Task rows carry a colour, so clicking a Task row's button does nothing.
        If Stringize(DWV1.Rows(e.RowIndex).Cells(2).Value) = "Task" Then Exit Sub

        Dim cDialog As New ColorDialog()
        cDialog.AnyColor = False
        cDialog.AllowFullOpen = False
        cDialog.SolidColorOnly = True
        ' The dialog opens on the row's current colour, looked up by the name stored in column 0.
        cDialog.Color = GetColorByName(Stringize(DWV1.Rows(e.RowIndex).Cells(0).Value))

        Using (cDialog)
            If cDialog.ShowDialog() = DialogResult.OK Then
                ' The chosen colour is stored back as a name, the same form GetColorByName reads.
                DWV1.Rows(e.RowIndex).Cells(0).Value = GetColorNameFromCode(cDialog.Color.Name)
            End If
        End Using
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If MsgBoxResult.No = MsgBox("Are you sure you want to renumber rows?  BEFORE PROCEEDING, you should verify dependencies to remove invalid entries.  After renumbering, you should verify that dependencies have been updated correctly.  Do you wish to proceed?", MsgBoxStyle.YesNo) Then Exit Sub

        InVerify = True

        'First pass does the actual renumbering, and updates the dependencies
        Dim Rx As Integer = 0
        ' Each row gets its 1-based position as its new ID, and every dependency list that names
        ' the old ID is rewritten at the same step.
        For Each R As DataGridViewRow In DataGridView1.Rows
            Dim CellValue As String = Stringize(R.Cells(7).Value)
            Rx += 1
            R.Cells(7).Value = Rx.ToString

            For Each RC As DataGridViewRow In DataGridView1.Rows
                Dim DependencyList As String = Stringize(RC.Cells(6).Value)
                If Not String.IsNullOrEmpty(DependencyList) Then
                    If DependencyList.Contains(",") Then
                        Dim NewDependencyList As String = ""
                        For Each ST As String In DependencyList.Split(",")
                            Dim STT As String = ST.Trim
                            ' The rewritten ID carries an "A" prefix so a later row's old ID
                            ' cannot match it. With IDs 5 then 1, row one's "5" becomes "A1"; when
                            ' row two's old ID 1 is processed, "A1" no longer equals "1", so it is
                            ' not changed to 2 by mistake.
                            If STT = CellValue Then
                                If String.IsNullOrEmpty(NewDependencyList) Then
                                    NewDependencyList = "A" + Rx.ToString
                                Else
                                    NewDependencyList = NewDependencyList + ", A" + Rx.ToString
                                End If
                            ElseIf Not String.IsNullOrEmpty(STT) Then
                                If String.IsNullOrEmpty(NewDependencyList) Then
                                    NewDependencyList = STT
                                Else
                                    NewDependencyList = NewDependencyList + ", " + STT
                                End If
                            End If
                        Next
                        ' Comma lists are rebuilt with ", " separators, and empty tokens are
                        ' dropped.
                        RC.Cells(6).Value = NewDependencyList
                    Else
                        ' A single-entry list is replaced only on an exact match after trimming,
                        ' and is left as typed otherwise.
                        If DependencyList.Trim = CellValue Then
                            RC.Cells(6).Value = "A" + Rx.ToString
                        End If
                    End If

                End If
            Next

        Next

        'Second pass removes the "A" placeholders (necessary because otherwise different entries could have same ID)
        For Each RC As DataGridViewRow In DataGridView1.Rows
            ' Strips every "A" from every dependency cell, which turns the markers back into plain
            ' IDs.
            RC.Cells(6).Value = Stringize(RC.Cells(6).Value).Replace("A", "")
        Next

        MsgBox("Completed successfully.")
        InVerify = False
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        If MsgBoxResult.No = MsgBox("Are you sure you want to verify dependencies?  Invalid entries will be removed, and circular loops will be identified but not removed.  You should verify that dependencies have been updated correctly if you proceed.", MsgBoxStyle.YesNo) Then Exit Sub

        InVerify = True

        ' First pass: each dependency list keeps only IDs that exist in column 7, are not the
        ' row's own ID and have not already appeared in that list.
        For Each R As DataGridViewRow In DataGridView1.Rows
            Dim CellValue As String = Stringize(R.Cells(6).Value)
            ' Seen IDs are stored wrapped in Chr(2), so "1" does not match inside "12".
            Dim SubCall As String = Chr(2)

            If Not String.IsNullOrEmpty(CellValue) Then
                ' The trailing comma makes a one-entry list go through the same Split loop as a
                ' longer list.
                CellValue = CellValue + ","
                Dim Depend As String = ""
                For Each ST As String In CellValue.Split(",")
                    Dim STT As String = ST.Trim
                    If Not String.IsNullOrEmpty(STT) Then
                        Dim SeenIt As Boolean = False
                        For Each RC As DataGridViewRow In DataGridView1.Rows
                            If Stringize(RC.Cells(7).Value) = STT Then SeenIt = True : Exit For
                        Next

                        If SeenIt And Not STT = Stringize(R.Cells(7).Value) And Not SubCall.Contains(Chr(2) + STT + Chr(2)) Then
                            If String.IsNullOrEmpty(Depend) Then
                                Depend = STT
                            Else
                                Depend = Depend + ", " + STT
                            End If
                            SubCall = SubCall + STT + Chr(2)
                        End If
                    End If
                Next
                ' Rows with an empty list are skipped; any other row gets its filtered list back,
                ' which may be empty.
                R.Cells(6).Value = Depend
            End If
        Next

        ' Second pass: each row ID is checked with TestCircularDependency on a fresh snapshot, and
        ' checking stops at the first loop, which is reported but left in place.
        Dim Template() As String = CreateTableArray()
        Dim SeenCircular As Boolean = False
        For Ix As Integer = 0 To Template.Length - 1
            If Not String.IsNullOrEmpty(Template(Ix)) Then
                ' Field 8 of a snapshot row is the ID column, shifted by the extra empty field.
                SeenCircular = TestCircularDependency(Template, Template(Ix).Split(Chr(2))(8))
                If SeenCircular Then
                    MsgBox("Circular loop found at row " & Template(Ix).Split(Chr(2))(8))
                    Exit For
                End If
            End If
        Next
        If Not SeenCircular Then MsgBox("Completed successfully.")
        InVerify = False
    End Sub

    ''' <summary>
    ''' Serializes the grid in the stored row layout without the Chr(3) row separators. The array
    ''' has one more slot than there are rows; that last slot is never set, so callers skip empty
    ''' entries.
    ''' </summary>
    Friend Function CreateTableArray() As String()
        Dim TL(0) As String
        Dim LoopID As String = ""

        For Rx As Integer = 0 To DataGridView1.Rows.Count - 1
            ReDim Preserve TL(Rx + 1)
            For Cx As Integer = 0 To DataGridView1.ColumnCount - 1
                If Cx = 0 Then
                    LoopID = Stringize(DataGridView1.Rows(Rx).Cells(Cx).Value)
                ElseIf Cx = 6 Then
                    ' Writing two separators before column 6 inserts the empty field that
                    ' PopulateForm skips.
                    LoopID = LoopID + Chr(2) + Chr(2) + Stringize(DataGridView1.Rows(Rx).Cells(Cx).Value)
                Else
                    LoopID = LoopID + Chr(2) + Stringize(DataGridView1.Rows(Rx).Cells(Cx).Value)
                End If
            Next
            TL(Rx) = LoopID
        Next

        Return TL
    End Function

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' A new row starts as a Task dated <@TODAY> with duration 0. Its ID is one more than the
        ' largest ID in column 7, so IDs 1, 2 and 4 give 5.
        Dim Rx As Integer = DataGridView1.Rows.Add()
        DataGridView1.Rows(Rx).Cells(1).Value = "(none)"
        DataGridView1.Rows(Rx).Cells(2).Value = "Task"
        DataGridView1.Rows(Rx).Cells(3).Value = "<@TODAY>"
        DataGridView1.Rows(Rx).Cells(4).Value = "<@TODAY>"
        DataGridView1.Rows(Rx).Cells(5).Value = "0"
        Dim mx As Integer = -1
        For Each r As DataGridViewRow In DataGridView1.Rows
            ' This loop also visits the new row, whose ID cell is still empty.
            Dim Values As Integer = CCInt(Stringize(r.Cells(7).Value))
            If Values > mx Then mx = Values
        Next
        DataGridView1.Rows(Rx).Cells(7).Value = (mx + 1).ToString
        DataGridView1.Rows(Rx).Cells(8).Value = "0"
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        If DataGridView1.SelectedCells.Count < 1 Then Exit Sub
        If MsgBoxResult.No = MsgBox("Are you sure you want to delete the selected row?  This cannot be undone.", MsgBoxStyle.YesNo) Then Exit Sub
        ' Only the row of the first selected cell is removed, even when cells in several rows are
        ' selected.
        DataGridView1.Rows.Remove(DataGridView1.Rows(DataGridView1.SelectedCells(0).RowIndex))
    End Sub

    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        ' Programmatic rewrites during load, revert, renumber and verify skip validation.
        If InVerify Then Exit Sub

        Dim SR As String = Stringize(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
        ' Saved so Timer1 can select the cell again after a rejection message box has taken focus.
        SelectedCell = DataGridView1.SelectedCells(0)

        Select Case e.ColumnIndex
            Case 0
                'Can't edit.  Nothing to validate.
            Case 1
                If String.IsNullOrEmpty(SR) Then
                    MsgBox("This field cannot be left blank.")
                    DataGridView1.Rows(e.RowIndex).Cells(1).Value = SavedValue
                    Timer1.Enabled = True
                End If
            Case 2
                'Validate type
                If SR = "Task" Then
                    ' Changing the type also resets the colour: Task rows get none, and any other
                    ' type gets Black.
                    DataGridView1.Rows(e.RowIndex).Cells(0).Value = ""
                Else
                    DataGridView1.Rows(e.RowIndex).Cells(0).Value = "Black"
                End If
            Case 3, 4
                'Validate date
                If SR.ToUpper = "<@TODAY>" Then
                    ' The keyword is matched in any case and stored in upper case, so "<@today>"
                    ' is saved as "<@TODAY>".
                    DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "<@TODAY>"
                ElseIf Not DateTime.TryParse(SR, Nothing) Then
                    MsgBox("Invalid date.  Please either enter a valid date, or use the keyword <@TODAY> for the template to automatically insert the current date at the time the template is used.")
                    DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = SavedValue
                    Timer1.Enabled = True
                End If
            Case 5, 8
                ' Stores the non-negative integer of the text, so "-3" becomes 3.
                DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Math.Abs(CCInt(SR))
            Case 6
                ' The snapshot used for the loop test is taken while the edited cell already holds
                ' the typed text.
                Dim TL() As String = CreateTableArray()
                Dim SubCall As String = Chr(2)
                SR = SR.Trim
                Dim Depend As String = ""
                If Not String.IsNullOrEmpty(SR) Then
                    Dim MyDepend() As String = (SR + ",").Split(",")

                    For Each ST As String In MyDepend
                        Dim SST As String = ST.Trim
                        If Not String.IsNullOrEmpty(SST) Then
                            Dim SeenIt As Boolean = False
                            For Each RC As DataGridViewRow In DataGridView1.Rows
                                If Stringize(RC.Cells(7).Value) = SST Then SeenIt = True : Exit For
                            Next

                            ' Unknown IDs and the row's own ID are dropped without a message; only
                            ' IDs that fail the loop test trigger a message, one per ID.
                            If SeenIt And Not Stringize(DataGridView1.Rows(e.RowIndex).Cells(7).Value) = SST Then
                                If TestCircularDependency(TL, SST) Then
                                    MsgBox("Row " & SST & " cannot be added as a dependency, as it would create a circular loop.")
                                Else
                                    If Not SubCall.Contains(Chr(2) + SST + Chr(2)) Then
                                        SubCall = SubCall + SST + Chr(2)
                                        If String.IsNullOrEmpty(Depend) Then
                                            Depend = SST
                                        Else
                                            Depend = Depend + ", " + SST
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If

                ' The cell is overwritten with the accepted IDs joined by ", ", so removing every
                ' entry leaves it empty.
                DataGridView1.Rows(e.RowIndex).Cells(6).Value = Depend
            Case 7
                Dim BadID As Boolean = False
                ' The typed text is normalized before the checks, so "-12" is tested as 12.
                SR = Math.Abs(CCInt(SR)).ToString
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    If Not e.RowIndex = i Then
                        If Stringize(DataGridView1.Rows(i).Cells(7).Value) = SR Then BadID = True : Exit For
                    End If
                Next
                ' An ID is rejected if another row already uses it or if it falls outside 1 to
                ' 999; the rejected text is replaced by SavedValue.
                If BadID Or CCInt(SR) < 1 Or CCInt(SR) > 999 Then
                    MsgBox("Invalid Row ID.  The identifier must be between 1 and 999, and cannot be duplicated.")
                    SR = SavedValue
                    Timer1.Enabled = True
                End If
                DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = SR
        End Select

    End Sub

    Private Sub DataGridView1_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        ' Captures the value before editing so CellEndEdit can restore it when an edit is
        ' rejected.
        SavedValue = Stringize(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
    End Sub

    Private Sub Button8_9_Click(sender As Object, e As EventArgs) Handles Button8.Click, Button9.Click
        Dim Direction As Integer = 1
        ' Button8 moves the selected row up and Button9 moves it down.
        If sender Is Button8 Then Direction = -1

        Dim Rx As Integer = DataGridView1.SelectedCells(0).RowIndex
        Dim Cx As Integer = DataGridView1.SelectedCells(0).ColumnIndex

        ' The first row cannot move up and the last row cannot move down.
        If Rx = 0 And Direction = -1 Then Exit Sub
        If Rx = DataGridView1.Rows.Count - 1 And Direction = 1 Then Exit Sub

        Dim dgr As DataGridViewRow
        dgr = DataGridView1.Rows(Rx)
        DataGridView1.Rows.Remove(dgr)
        ' The same row object is removed and reinserted one place away, and the selection follows
        ' it in the same column.
        DataGridView1.Rows.Insert(Rx + Direction, dgr)
        DataGridView1.Rows(Rx + Direction).Cells(Cx).Selected = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Disabled first so each rejection causes only one reselect.
        Timer1.Enabled = False
        SelectedCell.Selected = True
    End Sub

    Private Sub Form19_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Not ForceExit Then
            ' Answering No cancels the close; this also covers closes made through Button2.
            If MsgBoxResult.No = MsgBox("Are you sure you want to cancel and lose all changes?", MsgBoxStyle.YesNo) Then e.Cancel = True
        End If
    End Sub

    ' Disposed once ShowDialog has returned (under Mono, a modal dialog disposed
    ' while it closes, inside a DoEvents wait, leaves ShowDialog waiting for good).
    Public Shadows Function ShowDialog() As DialogResult
        ' Because this method shadows rather than overrides, the dispose-after-return step applies
        ' only to calls made through a Form19 reference.
        ShowDialog = MyBase.ShowDialog() : Dispose()
    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The name is cleaned before the blank test and before it is used as the key of the saved
        ' template.
        TextBox1.Text = CleanInputAll(TextBox1.Text)

        If String.IsNullOrWhiteSpace(TextBox1.Text) Then
            MsgBox("Please enter a name for the template before saving.")
            Exit Sub
        End If
        If Not String.IsNullOrEmpty(SavedTemplates) And SavedTemplates.Contains(Chr(6)) Then
            For Each ST As String In SavedTemplates.Split(Chr(6))
                ' Saved entries are Chr(6)-separated and begin with the name plus Chr(5); the
                ' comparison ignores case.
                If ST.ToUpper.StartsWith(TextBox1.Text.Trim.ToUpper + Chr(5)) Then
                    If MsgBoxResult.No = MsgBox("There is already a template by the same name (" & TextBox1.Text.Trim.ToUpper & ").  If you're updating this template, then that is fine and expected.  However, if you're not intentionally updating it and you proceed, then the original template will be overwritten.  Are you sure you want to proceed?", MsgBoxStyle.YesNo) Then Exit Sub
                    Exit For
                End If
            Next
        End If
        Dim SaveWarning As String = "Before saving, you should make sure all rows are correctly numbered (you can use the renumber button) and all dependencies are valid (you can use the verify dependency button)." + CrLf + CrLf + "Are you ready to save?"

        If MsgBoxResult.No = MsgBox(SaveWarning, MsgBoxStyle.YesNo) Then Exit Sub

        ' The payload is the name, Chr(5), and then each row in the CreateTableArray layout
        ' followed by Chr(3).
        Dim Added As String = TextBox1.Text.Trim + Chr(5)
        For Rx As Integer = 0 To DataGridView1.Rows.Count - 1
            For Cx As Integer = 0 To DataGridView1.ColumnCount - 1
                If Cx = 0 Then
                    Added = Added + Stringize(DataGridView1.Rows(Rx).Cells(Cx).Value)
                ElseIf Cx = 6 Then
                    Added = Added + Chr(2) + Chr(2) + Stringize(DataGridView1.Rows(Rx).Cells(Cx).Value)
                Else
                    Added = Added + Chr(2) + Stringize(DataGridView1.Rows(Rx).Cells(Cx).Value)
                End If
            Next
            Added = Added + Chr(3)
        Next

        ' The request carries "ADD", the name and the payload, separated by Chr(8).
        Dim TemplateValue As String = "ADD" + Chr(8) + TextBox1.Text.Trim + Chr(8) + Added
        Dim TempString As String
        Try
            TempString = GetDataGeneral("REQUEST_TL_TEMPLATE " & TemplateValue, 30)
        Catch ex As Exception
            ' A failed call becomes an error text starting with "E", so the reply check below
            ' rejects it.
            TempString = "Error -12321:  " & ex.Message
        End Try

        ' A reply starting with "E" that holds no Chr(6) (no template list), including the local error
        ' text above, leaves SavedTemplates unchanged. Any other reply replaces it.
        If Not TempString.StartsWith("E") OrElse TempString.Contains(Chr(6)) Then
            SavedTemplates = TempString
            Try
                ' Refreshes the template list on Form3 when InEditForm is set; any exception here
                ' is ignored.
                If InEditForm Then Form3.SetUpTimelineTemplates(False)
            Catch ex As Exception
                'Just ignore.  Will occur when form not available
            End Try
        Else
            MsgBox("Unable to save template:  " & TempString)
            Exit Sub
        End If

        ' The form closes only after the server has accepted the template.
        ForceExit = True
        Close()
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        DisplayGuidance()
    End Sub

    Friend Sub DisplayGuidance()
        ' Builds one message from fixed tips, with blank lines between them. It is also callable
        ' from outside the form because it is Friend.
        Dim TempStr As String = "General guidance:" & CrLf & CrLf & CrLf
        TempStr = TempStr & " > The end date is not editable, because it will always be overridden by the duration and start date." & CrLf & CrLf
        TempStr = TempStr & " > The first item should always have a start date of <@TODAY>" & CrLf & CrLf
        TempStr = TempStr & " > Don't worry about start dates for items with dependencies, as the dependencies will override the start dates." & CrLf & CrLf
        TempStr = TempStr & " > Don't make any item have a phase as a dependency, as it will be ignored if the phase has associated tasks." & CrLf & CrLf
        TempStr = TempStr & " > Tasks are automatically associated with the nearest phase above it in sequence." & CrLf & CrLf
        TempStr = TempStr & " > Always verify dependencies before renumbering." & CrLf & CrLf
        TempStr = TempStr & " > Always renumber the timeline before saving it as a template."
        MsgBox(TempStr)
    End Sub
End Class
