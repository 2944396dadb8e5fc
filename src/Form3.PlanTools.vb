' Supports a project-tracking form's plan tools: rebuilding a project's attachment tree from its
' folder, tracking and saving description edits, editing and deleting timeline templates,
' exporting the timeline grid or Gantt image, switching between table and Gantt views, and editing
' the validation plan. Most handlers act on Project(PCurrent) and exit early when PCurrent is
' negative or the user lacks admin or reserve-admin rights. Changes reach the server through
' GetDataGeneral only when IEditMode is set, in a command string whose fields are separated by
' Chr(3). Description editing relies on Timer12 comparing the editor to InitialDescription.
' Validation-plan editing relies on Button51 setting ValidationUpdate to 1 before Button52 will
' save.
Imports System.IO

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' HTML baseline of the description; Timer12 compares the editor against it, and a successful
    ''' save in Button87_Click_1 replaces it with the saved HTML.
    ''' </summary>
    Friend InitialDescription As String
    ''' <summary>
    ''' Latch that Timer12 sets on the first difference and only a save or cancel clears; while set,
    ''' the timer skips its comparison.
    ''' </summary>
    Friend DescriptionChanged As Boolean
    ''' <summary>
    ''' Validation-plan edit state: 0 when idle, 1 after Button51 starts a plan edit (the only state
    ''' Button52 saves in), and any value above 1 makes Button51 refuse to start.
    ''' </summary>
    Friend ValidationUpdate As Integer

    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Button82 As System.Windows.Forms.Button
    Friend WithEvents Button81 As System.Windows.Forms.Button
    Friend WithEvents Button80 As System.Windows.Forms.Button
    Friend WithEvents Button79 As System.Windows.Forms.Button
    Friend WithEvents Button52 As System.Windows.Forms.Button
    Friend WithEvents Button51 As System.Windows.Forms.Button
    Friend WithEvents TextBox110 As System.Windows.Forms.TextBox
    Friend WithEvents Button50 As System.Windows.Forms.Button

    ''' <summary>
    ''' Reconciles the attachment tree with the files in the project's attachment folder, adding
    ''' nodes for unlisted files and removing nodes whose file is gone, then reports both lists and
    ''' rebuilds the stored list only if something changed.
    ''' </summary>
    Private Sub Button47_Click(sender As Object, e As EventArgs) Handles Button47.Click
        If PCurrent < 0 Then Exit Sub
        If Not Editing And Not IEditMode Then Exit Sub
        If Not IsAdmin And Not IsReserveAdmin Then MsgBox("This function can only be performed by an administrator.") : Exit Sub
        If LoadBySSL Then MsgBox("This function cannot be used while remote.  It can only be used while directly connected to the domain.") : Exit Sub
        ' From here on, a runtime error does not stop the handler; execution continues with the
        ' next statement.
        On Error Resume Next
        Const MsgString1 = "This is an advanced function to validate and rebuild the list of attachments.  It should only be used if issues are found with attachments.  Do you really want to proceed?"

        ' Example: PMPath "D:\PM" with project number 42 gives "D:\PM\Attachments\P42".
        Dim FS As String = PMPath & "\Attachments\P" & Project(PCurrent).Number
        Dim NewNames As String = ""
        Dim Money As String = ""
        Dim ThisName As String = ""
        If MsgBoxResult.Yes <> MsgBox(MsgString1, MsgBoxStyle.YesNo, "Rebuild Attachment List") Then Exit Sub
        If Not IO.Directory.Exists(FS) Then MsgBox("Unable to read the attachment folder " & FS & ".") : Exit Sub
        Dim Foundnode As Boolean
        ' Only files directly in the folder are checked; subfolders are ignored.
        For Each FoundFile As String In My.Computer.FileSystem.GetFiles(FS, FileIO.SearchOption.SearchTopLevelOnly)
            Foundnode = False
            For Each F As TreeNode In AllNodes(TreeView1.Nodes)
                ' The file name alone, whichever separator the system puts in the path.
                ThisName = IO.Path.GetFileName(FoundFile)
                ' Case-insensitive substring test, so a node reading "Report.pdf (rev 2)" counts
                ' as a match for file "report.pdf"; only nodes with selected image 1 are treated
                ' as attachments.
                If InStr(" " & UCase(F.Text), UCase(ThisName)) > 0 And F.SelectedImageIndex = 1 Then
                    Foundnode = True
                    Exit For
                End If
            Next
            ' With an empty tree the inner loop never runs, so the name must be taken here;
            ' otherwise ThisName would still hold the previous file's name.
            If TreeView1.Nodes.Count = 0 Then
                ThisName = IO.Path.GetFileName(FoundFile)
            End If
            If Not Foundnode Then
                ' Recovered files are added as root nodes with image 1 for both states, which is
                ' what the matching above and the removal pass below look for.
                Dim NewN As TreeNode = TreeView1.Nodes.Add(ThisName)
                NewN.SelectedImageIndex = 1
                NewN.ImageIndex = 1
                NewNames &= ThisName & "; "
            End If
        Next
        ' Drops the trailing "; ", e.g. "a.pdf; b.doc; " becomes "a.pdf; b.doc".
        If NewNames.Length > 2 Then NewNames = NewNames.Substring(0, NewNames.Length - 2)

        ' AllNodes returns an array, so removing nodes inside this loop does not disturb the
        ' iteration. A node is removed only when no file with exactly its text exists in the
        ' project folder.
        For Each Ftoremove As TreeNode In AllNodes(TreeView1.Nodes)
            If Ftoremove.ImageIndex = 1 And Not File.Exists(FS & "\" & Ftoremove.Text) Then
                Money &= Ftoremove.Text & "; "
                Ftoremove.Remove()
            End If
        Next
        If Money.Length > 2 Then Money = Money.Substring(0, Money.Length - 2)

        ' The four branches cover every combination of added or removed names being present, so
        ' each run ends with exactly one message.
        If String.IsNullOrEmpty(Money) And String.IsNullOrEmpty(NewNames) Then
            MsgBox("Recovery completed with no changes made.")
        ElseIf String.IsNullOrEmpty(Money) And Not String.IsNullOrEmpty(NewNames) Then
            MsgBox("Recovery completed.  The following files were recovered and added to the attachment list:" & CrLf & CrLf & NewNames)
        ElseIf Not String.IsNullOrEmpty(Money) And String.IsNullOrEmpty(NewNames) Then
            MsgBox("Recovery completed.  The following files were removed from the attachment list because they are no longer available:" & CrLf & CrLf & Money)
        Else
            MsgBox("Recovery completed.  The following files were recovered and added to the attachment list:" & CrLf & CrLf & NewNames & CrLf & CrLf & "The following files were removed from the attachment list because they are no longer available:" & CrLf & CrLf & Money)
        End If
        ' The saved attachment list is rebuilt only when this run changed the tree.
        If Not String.IsNullOrEmpty(Money) Or Not String.IsNullOrEmpty(NewNames) Then RebuildAttachmentList(True)
    End Sub
    ''' <summary>
    ''' Shared by both check boxes; either change redraws the timeline for the current project.
    ''' </summary>
    Private Sub CheckBox13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox13.CheckedChanged, CheckBox11.CheckedChanged
        If PCurrent < 0 Then Exit Sub
        SetupTimeline(True, True)
    End Sub
    ''' <summary>
    ''' Polls the editor's HTML against the baseline and, on the first difference, enables the save
    ''' (Button87) and cancel (Button109) buttons.
    ''' </summary>
    Private Sub Timer12_Tick(sender As Object, e As EventArgs) Handles Timer12.Tick
        If DescriptionChanged Then Exit Sub
        If InitialDescription <> Editor1.BodyHtml Then
            DescriptionChanged = True
            Button87.Enabled = True
            Button109.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Discards description edits after confirmation by reloading the editor from the project
    ''' record, preferring the formatted HTML and falling back to the plain-text description.
    ''' </summary>
    Private Sub Button109_Click(sender As Object, e As EventArgs) Handles Button109.Click

        If MsgBoxResult.No = MsgBox("Are you sure you want to cancel and discard all project description edits?", MsgBoxStyle.YesNo) Then Exit Sub

        If Not String.IsNullOrEmpty(Project(PCurrent).DescriptionFormatted) Then
            'Restore from project description -- this will revert to it being in the original format for editing.
            Editor1.BodyHtml = Project(PCurrent).DescriptionFormatted
        Else
            'Restore from project description
            Dim NewP As String = "<html><body>" & Project(PCurrent).Description.Replace(vbCr, "").Replace(vbLf, "<br>") & "</body></html>"
            Editor1.BodyHtml = NewP
        End If
        ' Clearing the latch lets Timer12 resume comparing the editor with InitialDescription on
        ' its next tick.
        DescriptionChanged = False
        Button87.Enabled = False
        Button109.Enabled = False
    End Sub
    ''' <summary>
    ''' Saves the edited description through the server and, on an "OK" reply, copies it into the
    ''' project record and resets the edit state.
    ''' </summary>
    Private Sub Button87_Click_1(sender As Object, e As EventArgs) Handles Button87.Click
        If PCurrent < 0 Then Exit Sub
        ' DoNotSave blocks every save here, whatever the user's rights.
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub
        If Not IsAdmin And Not IsReserveAdmin Then Exit Sub
        Dim LogString As String = UserName & " updated the project definition on " & NewNow & "."
        ' The old description goes into the log only when the plain text changed; a
        ' formatting-only edit logs just the user and time.
        If Editor1.BodyText <> Project(PCurrent).Description Then
            LogString &= "  The old description was:" & CrLf & Project(PCurrent).Description & CrLf
        Else
            LogString &= CrLf
        End If
        ' Outside IEditMode nothing is sent or stored; only the log text has been built.
        If IEditMode Then
            'Update
            Dim SendString As String = "UPDATE_PARAM " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3)
            SendString &= "DESC" & Chr(3) & CleanInput(Editor1.BodyText).Replace(Chr(13), "").Replace(Chr(10), Chr(4)) & Chr(3)
            SendString &= CleanInput(Editor1.BodyHtml).Replace(Chr(13), "").Replace(Chr(10), Chr(4)) & Chr(3)
            SendString &= LogString.Replace(Chr(13), "").Replace(Chr(10), Chr(4))
            Dim REt As String = ""
            Try
                REt = GetDataGeneral(SendString, 30)
            Catch ex As Exception
                MsgBox("Error -44434:  Unable to update project description." & CrLf & ex.Message)
            End Try
            ' If the call threw, REt is still empty, so this branch also fails and a second
            ' message follows the first.
            If REt.StartsWith("OK") Then
                'Worked
                InitialDescription = CleanInput(Editor1.BodyHtml)
                Project(PCurrent).Description = CleanInput(Editor1.BodyText)
                Project(PCurrent).DescriptionFormatted = InitialDescription
                Button87.Enabled = False
                Button109.Enabled = False
                DescriptionChanged = False
            Else
                'Error
                MsgBox("Error -S44435:  Unable to update project description." & CrLf & REt)
            End If
        End If
    End Sub
    Private Sub Button110_Click(sender As Object, e As EventArgs) Handles Button110.Click
        If Not IsAdmin And Not IsReserveAdmin Then Exit Sub
        ' Places the menu right of the grid (grid width plus 25) and below Button110 by adding the
        ' tops of the enclosing tab control, split container and tab page, the last counted twice,
        ' plus 3 pixels.
        ContextMenuStrip3.Show(Me.PointToScreen(Button110.Location).X + DataGridView1.Width + 25, Me.PointToScreen(Button110.Location).Y + Button110.Height + TabControl1.Top + SplitContainer1.Top + TabPage1.Top * 2 + 3)

    End Sub

    ''' <summary>
    ''' Opens the selected timeline template in Form19 after looking up its body in SavedTemplates,
    ''' whose records are separated by Chr(6) and each hold a name and body separated by Chr(5).
    ''' </summary>
    Private Sub Button111_Click(sender As System.Object, e As System.EventArgs) Handles Button111.Click
        If Not IsAdmin And Not IsReserveAdmin Then Exit Sub
        If String.IsNullOrWhiteSpace(ComboBox23.Text) Then
            MsgBox("Please select a template to edit before proceeding.")
            Exit Sub
        End If
        Dim Prev As String = ComboBox23.Text
        ' Refreshing the template list can reset the combo box text, so the selection is saved
        ' first and restored afterwards.
        SetUpTimelineTemplates(True)
        ComboBox23.Text = Prev
        PassTemplate = ""
        If Not String.IsNullOrWhiteSpace(ComboBox23.Text) Then
            For Each F As String In SavedTemplates.Split(Chr(6))
                ' Appending Chr(5) makes the test a whole-name, case-insensitive match, so
                ' selecting "BUILD" does not pick a template named "BUILD2".
                If F.ToUpper.StartsWith(ComboBox23.Text.ToUpper & Chr(5)) Then
                    ' Only the second field is used; anything after a further Chr(5) in the record
                    ' is ignored.
                    PassTemplate = F.Split(Chr(5))(1)
                    Exit For
                End If
            Next
            If String.IsNullOrEmpty(PassTemplate) Then
                MsgBox("Unable to edit due to an unknown error.")
                Exit Sub
            End If
            ' Form19 receives the trimmed name and body joined by Chr(6) through the shared
            ' PassTemplate value, and is shown modally.
            PassTemplate = ComboBox23.Text.Trim & Chr(6) & PassTemplate
            Form19.ShowDialog()
        Else
            MsgBox("Unable to edit template.  Has it been deleted?")
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Asks the server to delete the selected template, sending its trimmed, upper-cased name after
    ''' Chr(8), and takes the reply as the new template list.
    ''' </summary>
    Private Sub Button112_Click(sender As System.Object, e As System.EventArgs) Handles Button112.Click
        If Not IsAdmin And Not IsReserveAdmin Then Exit Sub
        If String.IsNullOrWhiteSpace(ComboBox23.Text) Then
            MsgBox("Please select a template to delete before proceeding.")
            Exit Sub
        End If
        If MsgBoxResult.No = MsgBox("Are you sure you want to delete template " & ComboBox23.Text.Trim & "?  This cannot be undone.", MsgBoxStyle.YesNo) Then Exit Sub
        Dim ReSp As String
        Try
            ReSp = GetDataGeneral("REQUEST_TL_TEMPLATE DELETE" & Chr(8) & ComboBox23.Text.Trim.ToUpper, 30)
        Catch ex As Exception
            ReSp = "Error:  " & ex.Message
        End Try
        ' A reply starting with "E" that holds no Chr(6) (no template list) is shown as an error,
        ' including the caught exception text. Any other reply replaces SavedTemplates as the new list.
        If ReSp.StartsWith("E") AndAlso Not ReSp.Contains(Chr(6)) Then MsgBox(ReSp) : Exit Sub
        SavedTemplates = ReSp
        SetUpTimelineTemplates(False)
    End Sub

    ''' <summary>
    ''' Opens the calendar form, or sets BumpCalendarForm instead when InCalendarForm reports it is
    ''' already in use.
    ''' </summary>
    Private Sub Button113_Click(sender As System.Object, e As System.EventArgs) Handles Button113.Click
        If Not IsAdmin And Not IsReserveAdmin Then MsgBox("Insufficient permissions.") : Exit Sub

        If Not InCalendarForm Then
            Form18.Show()
        Else
            BumpCalendarForm = True
        End If
    End Sub
    ''' <summary>
    ''' One-shot timer: it disables itself before running the Button80 handler with no sender or
    ''' arguments, so each enable fires it only once.
    ''' </summary>
    Private Sub Timer13_Tick(sender As Object, e As EventArgs) Handles Timer13.Tick
        Timer13.Enabled = False
        Button80_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Behavior depends on the button's caption, which Button115 switches: "To Excel" exports the
    ''' timeline grid, any other caption saves the Gantt chart as a picture.
    ''' </summary>
    Private Sub Button114_Click(sender As Object, e As EventArgs) Handles Button114.Click
        If Button114.Text = "To Excel" Then
            Try
                If DataGridView6.Rows.Count < 1 Then
                    MsgBox("Nothing available to export")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            SetTimelineButtons(False)
            Dim SaveNow As Cursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor
            Using DTW As New DataTable
                For X As Integer = 0 To DataGridView6.Columns.Count - 1
                    ' Columns 4 and 5 are typed as dates and filled through CCDate; every other
                    ' column holds the cell value as a string.
                    If X = 4 Or X = 5 Then
                        DTW.Columns.Add(DataGridView6.Columns(X).HeaderText, GetType(Date))
                    Else
                        DTW.Columns.Add(DataGridView6.Columns(X).HeaderText, GetType(String))
                    End If
                Next
                Dim NewRow As DataRow
                Try
                    ' The last grid row is left out of the export.
                    For X As Integer = 0 To DataGridView6.Rows.Count - 2
                        NewRow = DTW.NewRow
                        For DD As Integer = 0 To DTW.Columns.Count - 1
                            If DD = 4 Or DD = 5 Then
                                NewRow(DD) = CCDate(Stringize(DataGridView6.Rows(X).Cells(DD).Value))
                            Else
                                NewRow(DD) = Stringize(DataGridView6.Rows(X).Cells(DD).Value)
                            End If
                        Next
                        DTW.Rows.Add(NewRow)
                    Next
                Catch ex As Exception
                End Try
                ' After column 8 is removed, the old column 10 sits at index 9 and is moved to
                ' position 1, e.g. A0…A10 becomes A0, A10, A1…A7, A9; the grid needs at least 11
                ' columns for this.
                DTW.Columns.RemoveAt(8)
                DTW.Columns(9).SetOrdinal(1)
                Try
                    sqltabletocsvorxls(DTW, "", "", True)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                Me.Cursor = SaveNow
                SetTimelineButtons(True)
            End Using
        Else
            ' Suggests a JPEG name and filter; the image is written to whatever path the user
            ' confirms.
            SaveFileDialog1.FileName = "GanttChart.jpg"
            SaveFileDialog1.DefaultExt = "jpg"
            SaveFileDialog1.Filter = "JPEG image files (*.jpg)|*.jpg|All files (*.*)|*.*"
            SaveFileDialog1.Title = "Save Gantt Chart"
            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Try
                    GanttChart1.SaveImage(SaveFileDialog1.FileName)
                    MsgBox("Picture saved.", MsgBoxStyle.Information)
                Catch ex As Exception
                    MsgBox("Error saving file." & CrLf & ex.Message, MsgBoxStyle.Exclamation)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches between the Gantt panel and the timeline table, showing each view's own controls
    ''' and relabelling Button114, Button115, Button80 and Button81 for that view.
    ''' </summary>
    Private Sub Button115_Click(sender As Object, e As EventArgs) Handles Button115.Click
        If Not Panel4.Visible Then
            Panel4.Visible = True
            DataGridView6.Visible = False
            Button79.Visible = False
            Button82.Visible = False
            Button110.Visible = False
            CheckBox13.Visible = False
            CheckBox11.Visible = True
            Button114.Text = "Save Image"
            Button114.Left = Button79.Left
            Button115.Text = "Show Table"
            Button80.Text = "Zoom In"
            Button81.Text = "Zoom Out"
        Else
            Panel4.Visible = False
            DataGridView6.Visible = True
            Button79.Visible = True
            Button82.Visible = True
            Button110.Visible = True
            CheckBox13.Visible = True
            CheckBox11.Visible = False
            Button114.Text = "To Excel"
            ' In table view, Button114 is placed left of Button110 by the same spacing that
            ' separates Button80 from Button81.
            Button114.Left = Button110.Left - (Button80.Left - Button81.Left)
            Button115.Text = "Show Gantt"
            Button80.Text = "Delete"
            Button81.Text = "Move Up"
        End If
        ' Lays the form out again so controls fit the view just shown.
        Form3_Resize(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Toggles between starting and cancelling a validation-plan edit, keyed on the button's
    ''' caption, after checking the project is open and the user may edit.
    ''' </summary>
    Private Sub Button51_Click(sender As Object, e As EventArgs) Handles Button51.Click
        If PCurrent < 0 Then Exit Sub
        Try
            If RadioButton3.Checked Or RadioButton4.Checked Then
                MsgBox("This funciton is not permitted on closed projects.")
                Exit Sub
            End If
            ' A non-administrator may edit only tier 1 or tier 4 projects, and only as an
            ' engineer; every other tier requires an administrator.
            If Not IsAdmin Then
                'Only an engineer or admin can edit for tier 1 or 4.
                If Project(PCurrent).Tier = 1 Or Project(PCurrent).Tier = 4 Then
                    'Tier 1
                    If Not IsEng Then
                        MsgBox("Insufficient permissions.  For a Tier 1 project, only an engineer or administrator can update the validation plan.")
                        Exit Sub
                    End If
                Else
                    'Tier 2-3
                    MsgBox("Insufficient permissions.  Only an administrator can update the validation plan for Tier 2 and Tier 3 projects.")
                    Exit Sub
                End If
            End If
            If ValidationUpdate > 1 Then
                MsgBox("The validation plan cannot be updated while editing validation results.  Please finish updating validation results first.")
                Exit Sub
            End If
            If UCase(Button51.Text) = "CANCEL EDIT" Then
                'Cancel button
                If sender Is Nothing OrElse MsgBoxResult.Yes = MsgBox("Do you really wish to cancel your edit and lose all changes?", MsgBoxStyle.YesNo, "Cancel Validation Plan Edit") Then
                    Button52.Visible = False
                    ComboBox11.Visible = True
                    Button50.Visible = True
                    TextBox108.ReadOnly = True
                    TextBox110.Text = ""
                    ' Cancelling reloads the stored plan, discarding whatever was typed.
                    TextBox108.Text = Project(PCurrent).ValidationPlan
                    ValidationUpdate = 0
                    Button51.Text = "Edit Validation Plan"
                Else
                    Exit Sub
                End If
            Else
                'Edit button
                Button52.Visible = True
                TextBox108.ReadOnly = False
                Button50.Visible = False
                ComboBox11.Visible = False
                Button51.Text = "Cancel Edit"
                TextBox110.Text = "Enter the validation plan above.  Common means of validation could include customer approval, team review and approval, and using a validation plan.  If a validation plan is used, please enter the validation plan in this space, or attach it to the project.  If attaching a validation plan, please specify the filename here."
                ' Setting 1 is what lets Button52 save the plan.
                ValidationUpdate = 1
            End If
        Catch ex As Exception
            MsgBox("Error -00804:  Error editing validation plan." & CrLf & ex.Message)
        End Try
        ' Reached only when the handler did not exit early, including after a caught error.
        TextBox108.Focus()
    End Sub

    ''' <summary>
    ''' Saves the validation plan after confirmation, but only while ValidationUpdate is 1; it
    ''' restores the read-only view and appends a log entry saying whether the plan was first
    ''' entered or changed.
    ''' </summary>
    Private Sub Button52_Click(sender As Object, e As EventArgs) Handles Button52.Click
        If DoNotSave Then MsgBox("Project Tracker must be updated.") : Exit Sub
        Try
            If ValidationUpdate = 1 Then
                If String.IsNullOrWhiteSpace(TextBox108.Text) Then
                    MsgBox("The validation plan cannot be empty.  Please enter a validation plan before saving.")
                    Exit Sub
                End If
                If MsgBoxResult.Yes = MsgBox("Are you finished entering the validation plan and ready to save?", MsgBoxStyle.YesNo, "Save Validation Plan") Then
                    Button52.Visible = False
                    ComboBox11.Visible = True
                    Button50.Visible = True
                    TextBox108.ReadOnly = True
                    ' The box is cleaned before the log and stored plan are built, so both use the
                    ' cleaned text.
                    TextBox108.Text = CleanInput(TextBox108.Text)
                    TextBox110.Text = ""
                    Dim LogString As String = UserName & " updated the validation plan on " & NewNow & " as follows:" & CrLf
                    If String.IsNullOrEmpty(Project(PCurrent).ValidationPlan) Then
                        LogString &= "** The initial validation plan was entered with the following text:" & CrLf & Trim(TextBox108.Text) & CrLf
                    Else
                        LogString &= "** The vlaidation plan was changed to the following text:" & CrLf & Trim(TextBox108.Text) & CrLf
                    End If
                    ' The server is contacted only in IEditMode; otherwise the change is kept in
                    ' the project record alone.
                    If IEditMode Then
                        'Update
                        Dim SendString As String = "UPDATE_VALIDATION " & Project(PCurrent).Number & Chr(3) & GetUpdateType() & Chr(3)
                        SendString &= "PLAN" & Chr(3) & CleanInput(TextBox108.Text).Trim.Replace(Chr(13), "").Replace(Chr(10), Chr(4)) & Chr(3)
                        SendString &= LogString.Replace(Chr(13), "").Replace(Chr(10), Chr(4))
                        Dim REt As String = ""
                        Try
                            REt = GetDataGeneral(SendString, 30)
                        Catch ex As Exception
                            MsgBox("Error -14434:  Unable to update validation plan." & CrLf & ex.Message)
                        End Try
                        If REt.StartsWith("OK") Then
                            'Worked
                        Else
                            'Error
                            MsgBox("Error -S14435:  Unable to update validation plan." & CrLf & REt)
                        End If
                    End If
                    ' The local log and plan are updated whether or not the server reply began
                    ' with "OK".
                    Project(PCurrent).Log &= LogString
                    Project(PCurrent).ValidationPlan = TextBox108.Text
                    Button51.Text = "Edit Validation Plan"
                    ValidationUpdate = 0
                Else
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MsgBox("Error -00803:  Error editing validation." & CrLf & ex.Message)
        End Try
    End Sub

End Class
