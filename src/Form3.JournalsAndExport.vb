' Exports the current project to a tab-separated text file, tracks unsaved edits in the journal
' and memo text boxes, and handles attachment editing, filter button coloring and opening the user
' guide. The export handler passes a chain of gates and then edits the project in memory: it adds
' log entries, lowers the tier and can close the project. It then writes one file of label and
' value pairs under the Export folder, and on failure deletes the partial file and rolls back the
' close fields. The journal handlers share the InProjectUpdate guard and the one-shot SkipNext
' flag, and each raises its own changed flag and enables a pair of buttons. ExtractChangedText
' picks out the text that was added to an edited string.
Imports System.IO

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These flags are each set True by the matching TextChanged handler below, one flag per
    ''' journal or memo box. Nothing in this file sets them back to False.
    ''' </summary>
    Friend JournalAffectedChanged As Boolean
    Friend JournalEngChanged As Boolean
    Friend JournalPurchChanged As Boolean
    Friend JournalProdChanged As Boolean
    Friend JournalMktgChanged As Boolean
    Friend JournalSalesChanged As Boolean
    Friend JournalAdminChanged As Boolean
    Friend JournalQualityChanged As Boolean
    Friend JournalProductChanged As Boolean
    Friend JournalPricingChanged As Boolean
    Friend MemoScopeChanged As Boolean
    Friend MemoProductManagementChanged As Boolean

    ''' <summary>
    ''' SetButtonColor uses this button's BackColor as the color that means no filter is active.
    ''' </summary>
    Friend WithEvents Button35 As Button

    Private Sub Button40_Click(sender As Object, e As EventArgs) Handles Button40.Click
        Dim tab As String = ControlChars.Tab
        Dim CloseIt As Boolean
        Dim ProjectNumber As Integer
        Dim X As ProjectType

        ' The gates run in this order: editing mode, administrator, confirmation, non-blank notes,
        ' then the user-name gate. Any one of them that fails exits before anything is changed, so
        ' a refusal leaves the project untouched.
        If Not Editing Then Exit Sub
        ' The number is captured once here, before any edits, and is used both for the file name
        ' and for the NUMBER field.
        ProjectNumber = Project(PCurrent).Number
        If Not IsAdmin Then
            MsgBox("You must be an administrator in order to use this feature.")
            Exit Sub
        End If
        If MsgBoxResult.No = MsgBox("This will export Project " & Project(PCurrent).Number & " for importation into another project management system.  Do you wish to proceed?", MsgBoxStyle.YesNo, "Export Project") Then
            Exit Sub
        End If
        ' Notes made only of whitespace count as empty and block the export.
        If String.IsNullOrWhiteSpace(TextBox1.Text) Then
            MsgBox("You must enter notes regarding the transfer of this project before proceeding.")
            TextBox1.Focus()
            Exit Sub
        End If
        ' Only the single hard-coded user name passes this check, and every other user stops here
        ' with the testing message.
        If UserName <> "JDOE" Then
            MsgBox("This functionality is still in testing, and cannot be used until testing is completed.")
            Exit Sub
        End If

        ' This snapshot is used only to undo a close when the write fails. Tier is not part of it.
        Dim OldLog = Project(PCurrent).Log
        Dim OldFinishBy = Project(PCurrent).FinishBy
        Dim OldFinish = Project(PCurrent).Finish
        Dim OldMoveTo = MoveTo
        If MsgBoxResult.Yes = MsgBox("Do you wish to close the project automatically?  Warning!  THIS CANNOT BE UNDONE!", MsgBoxStyle.YesNo, "Close Project") Then
            CloseIt = True
            ' When the project is closed, this entry leaves out the notes, because the close entry
            ' at the With block adds them. The other branch puts the notes into its own entry.
            Project(PCurrent).Log &= UserName & " exported this project for importation into another project management system on " & NewNow & " causing the project to terminate." & CrLf
        Else
            CloseIt = False
            ' The two kinds of dash character that the code replaces both become plain hyphens
            ' before the notes enter the log.
            Project(PCurrent).Log &= UserName & " exported this project for importation into another project management system on " & NewNow & ", but did not terminate the project.  Notes entered:" & CrLf & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf
        End If

        ' Tiers above 3 drop by 3, so 5 becomes 2, and tiers of 3 or less are unchanged. This
        ' happens before X is taken, so the exported TIER shows the lowered value.
        If Project(PCurrent).Tier > 3 Then
            Project(PCurrent).Tier -= 3
        End If
        If CloseIt Then
            With Project(PCurrent)
                .FinishBy = UserName
                ' The finish date is built without zero padding, so month 3 and day 7 give "3/7/"
                ' followed by the year.
                .Finish = NewNow.Month & "/" & NewNow.Day & "/" & NewNow.Year
                .Log &= "This project completed and closed by " & UserName & " on " & .Finish & " with notes:  " & TextBox1.Text.Replace("—", "-").Replace(Chr(150), "-") & CrLf
            End With
            ' If the write fails, MoveTo is put back to the value saved in OldMoveTo.
            MoveTo = "\Completed\"
        End If

        ' Every field below is read through X after the log, tier and close edits, so the file
        ' carries those edits.
        X = Project(PCurrent)
        Dim Success As Boolean
        Try
            ' The file name uses Project(PCurrent).Number, as the confirmation does.
            ' A StreamWriter on a path overwrites any earlier export of the same project.
            Using ExportWriter As New StreamWriter(PMPath & "\Export\P" & ProjectNumber & ".TXT")
                ' Each Write adds a label, a tab, the value and a tab, and no line break. The file
                ' is therefore one run of alternating labels and values that ends in a tab. Values
                ' are written as they are, without escaping.
                ExportWriter.Write("INTERNAL_REQUESTOR" & tab & X.Requestor & tab)
                ExportWriter.Write("CUSTOMER_NAME" & tab & X.Customer & tab)
                ExportWriter.Write("TIER" & tab & X.Tier & tab)
                ExportWriter.Write("REQUESTED_DATE" & tab & X.RequestedDate & tab)
                ExportWriter.Write("PRIMARY_PART" & tab & X.Title & tab)
                ExportWriter.Write("DESCRIPTION" & tab & X.Description & tab)
                ExportWriter.Write("PROTOTYPE_NEEDED" & tab & X.PrototypeNeeded & tab)
                ExportWriter.Write("PROTOTYPE_NEED_DATE" & tab & X.PrototypeDate & tab)
                ExportWriter.Write("PROTOTYPE_QUANTITY" & tab & X.PrototypeQuantity & tab)
                ExportWriter.Write("PROTOTYPE_DESCRIPTION" & tab & X.PrototypeDescription & tab)
                ExportWriter.Write("SAMPLES_NEEDED" & tab & X.SampleNeeded & tab)
                ExportWriter.Write("SAMPLE_NEED_DATE" & tab & X.SampleDate & tab)
                ExportWriter.Write("SAMPLE_QUANTITY" & tab & X.SampleQuantity & tab)
                ExportWriter.Write("SAMPLE_DESCRIPTION" & tab & X.SampleDescription & tab)
                ExportWriter.Write("FEEDBACK_NEEDED" & tab & X.FeedbackNeeded & tab)
                ExportWriter.Write("FEEDBACK_NEED_DATE" & tab & X.FeedbackDate & tab)
                ExportWriter.Write("FEEDBACK_DESCRIPTION" & tab & X.FeedbackDescription & tab)
                ExportWriter.Write("REPLACE_NEEDED" & tab & X.ReplacesNeeded & tab)
                ExportWriter.Write("REPLACE_PART" & tab & X.ReplacesPart & tab)
                ExportWriter.Write("REPLACE_DESCRIPTION" & tab & X.TransitionPlan & tab)
                ' Only this field goes through CCBool. Every other value is written by plain
                ' string concatenation.
                ExportWriter.Write("MARKETING_NEEDED" & tab & CCBool(X.MarketingRequired) & tab)
                ExportWriter.Write("MARKETING_NEED_DATE" & tab & X.MarketingDate & tab)
                ExportWriter.Write("MARKETING_PHOTO_NEEDED" & tab & X.PhotoNeeded & tab)
                ExportWriter.Write("MARKETING_COLLATERAL_NEEDED" & tab & X.CatalogNeeded & tab)
                ExportWriter.Write("MARKETING_DESCRIPTION" & tab & X.MarketingDescription & tab)
                ExportWriter.Write("UNIT_COST_GOAL" & tab & X.CostGoal & tab)
                ExportWriter.Write("TOOLING_COST_GOAL" & tab & X.ToolingBudget & tab)
                ExportWriter.Write("EST_ANNUAL_QUANTITY" & tab & X.QtyGoal & tab)
                ExportWriter.Write("FIRST_SO_QUANTITY" & tab & X.FirstSOCommitment & tab)
                ExportWriter.Write("CUSTOMER_NAME" & tab & X.CustomerName & tab)
                ExportWriter.Write("CUSTOMER_PHONE" & tab & X.CustomerPhone & tab)
                ExportWriter.Write("CUSTOMER_EXT" & tab & X.CustomerExt & tab)
                ExportWriter.Write("OPPORTUNITY_NON_CUSTOM" & tab & X.OpportunityOtherParts & tab)
                ExportWriter.Write("PROJECT_LIFETIME" & tab & X.ProjectLifetime & tab)
                ExportWriter.Write("OPPORTUNITY_IN_SALESFORCE" & tab & X.OpportunityInSalesForce & tab)
                ExportWriter.Write("OPPORTUNITY_NAME" & tab & X.OpportunityName & tab)
                ExportWriter.Write("SALES_PIPELINE_STAGE" & tab & X.SalesPipelineStage & tab)
                ExportWriter.Write("PROJECT_FUNDED" & tab & X.Funded & tab)
                ExportWriter.Write("PROJECT_BUDGETED" & tab & X.Budgeted & tab)
                ExportWriter.Write("EXPECTED_BUDGET" & tab & X.ExpectedBudget & tab)
                ExportWriter.Write("CUSTOMER_PAY_DEVELOPMENT" & tab & X.CustomerPaysDevCosts & tab)
                ExportWriter.Write("DEVELOPMENT_COST_AMOUNT" & tab & X.DevelopmentCost & tab)
                ExportWriter.Write("DECISION_MAKER_NAME" & tab & X.DecisionMakerName & tab)
                ExportWriter.Write("DECISION_MAKER_TITLE" & tab & X.DecisionMakerTitle & tab)
                ExportWriter.Write("DECISION_MAKER_PHONE" & tab & X.DecisionMakerPhone & tab)
                ExportWriter.Write("DECISION_MAKER_EXT" & tab & X.DecisionMakerExt & tab)
                ExportWriter.Write("DECISION_MAKER_EMAIL" & tab & X.DecisionMakerEmail & tab)
                ExportWriter.Write("DECISION_MAKER_FAX" & tab & X.DecisionMakerFax & tab)
                ExportWriter.Write("REQUESTED_COMPLETION_DATE" & tab & X.RequestedDate & tab)
                ExportWriter.Write("WORST_CASE_PURCHASE_DATE" & tab & X.WorstCasePurchaseDate & tab)
                ExportWriter.Write("EDRAWING_NEEDED" & tab & X.EDrawingNeeded & tab)
                ExportWriter.Write("EDRAWING_NEED_DATE" & tab & X.EdrawingNeededDate & tab)
                ExportWriter.Write("CUSTOMER_PURCHASE_PROTOTYPES" & tab & X.CustomerPurchaseProto & tab)
                ExportWriter.Write("PROJECT_RISK" & tab & X.Risk & tab)
                ExportWriter.Write("MARKET_SIZE" & tab & X.MarketSize & tab)
                ExportWriter.Write("SCOPE_OF_WORK_EXISTS" & tab & X.ExternalScopeOfWork & tab)
                ExportWriter.Write("PROJECT_CRITERIA" & tab & X.ProjectCriteria & tab)
                ExportWriter.Write("PROJECT_TYPE" & tab & X.ProductFamily & tab)
                ' This is the number captured before the edits, so it matches the P-number in the
                ' file name.
                ExportWriter.Write("NUMBER" & tab & ProjectNumber & tab)
                ' NewNow is read again here and at the log lines, so the EXPORT_DATE value is
                ' taken when this line runs.
                ExportWriter.Write("EXPORT_DATE" & tab & NewNow & tab)
                ExportWriter.Write("EXPORT_USER" & tab & UserName & tab)
                ' LOG is written last. Because every log entry ends in CrLf, this final value can
                ' run over several lines of the file.
                ExportWriter.Write("LOG" & tab & X.Log & tab)
                ExportWriter.Flush()
            End Using
            ' Success becomes True only after the Using block has finished and the writer has been
            ' disposed without an exception.
            Success = True
        Catch ex As Exception
            Success = False
            MsgBox("ERROR -12412:  Export Failed." & CrLf & ex.Message)
        End Try

        ' The in-memory edits above stay when the write fails, except that a close is undone. The
        ' follow-up calls and the clearing of the notes happen only on success, so failed notes
        ' stay for another try.
        If Success Then
            ' These steps run in this order and only after a successful write. OkToUpdate is set
            ' True between the two calls, and the notes box is cleared last.
            Button1_Click(sender, e)
            OkToUpdate = True
            Call RadioButtonA_CheckedChanged(sender, e)
            TextBox1.Text = ""
            MsgBox("File export was successful.")
        Else
            Try
                ' The partial file is removed so that a failed export leaves no file behind. If
                ' the delete itself fails, its error is shown, and the close rollback below still
                ' runs.
                If File.Exists(PMPath & "\Export\P" & ProjectNumber & ".TXT") Then
                    File.Delete(PMPath & "\Export\P" & ProjectNumber & ".TXT")
                End If
            Catch ex As Exception
                MsgBox("Error - 12481:  Delete of export failed." & CrLf & ex.Message)
            End Try
            ' Putting back OldLog removes both the export entry and the close entry added above.
            ' Without CloseIt, the export log entry and the tier change stay in place.
            If CloseIt Then
                With Project(PCurrent)
                    .Log = OldLog
                    .FinishBy = OldFinishBy
                    .Finish = OldFinish
                End With
                MoveTo = OldMoveTo
            End If
            MsgBox("ERROR -12491:  File was not exported successfully.")
        End If
    End Sub

    Private Sub Button27_Click_1(sender As Object, e As EventArgs) Handles Button27.Click
        ' The dialog is disposed after it closes, and only then is the filter button recolored and
        ' CheckBoxA_CheckedChanged run again. DoEvents lets pending window messages run between
        ' these steps.
        Form8.ShowDialog()
        Form8.Dispose()
        System.Windows.Forms.Application.DoEvents()
        SetButtonColor()
        System.Windows.Forms.Application.DoEvents()
        Call CheckBoxA_CheckedChanged(sender, e)
    End Sub

    Private Sub SetButtonColor()
        ' If any of the ten Filter flags is set, Button27 takes Button20's color. Otherwise it
        ' takes Button35's color.
        If Filter.ByAssigned Or Filter.ByDescription Or Filter.ByLocation Or Filter.ByTitle Or
            Filter.ByApprovedDate Or Filter.ByProjectType Or Filter.ByOverdueItem Or
            Filter.ByActiveDepartment Or Filter.ByInitiative Or Filter.ByProgramType Then
            Button27.BackColor = Button20.BackColor
        Else
            Button27.BackColor = Button35.BackColor
        End If
    End Sub

    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        ' LoadByIP decides whether Button42 fetches the guide through GetFileByIP.
        LoadByIP = CheckBox6.Checked
    End Sub

    ''' <summary>
    ''' TextBox4 and TextBox124 share this handler. Changes made while InProjectUpdate is True are
    ''' ignored. SkipNext swallows exactly one change and then resets itself. Because every journal
    ''' handler here shares SkipNext, whichever box changes first uses it up. For example, if
    ''' SkipNext is True and TextBox7 changes, only SkipNext is reset, and the next change to any
    ''' box sets its flag.
    ''' </summary>
    Private Sub TextBox4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged, TextBox124.TextChanged
        If InProjectUpdate Then Exit Sub
        If SkipNext Then
            SkipNext = False
        Else
            JournalAffectedChanged = True
            Button106.Enabled = True
            Button107.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' This follows the same guard pattern for the engineering journal and enables Button88 and
    ''' Button95.
    ''' </summary>
    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged
        If InProjectUpdate Then Exit Sub
        If SkipNext Then
            SkipNext = False
        Else
            JournalEngChanged = True
            Button88.Enabled = True
            Button95.Enabled = True
        End If
    End Sub

    Private Sub TextBox14_TextChanged(sender As Object, e As EventArgs) Handles TextBox14.TextChanged
        If InProjectUpdate Then Exit Sub
        If SkipNext Then
            SkipNext = False
        Else
            JournalPurchChanged = True
            Button89.Enabled = True
            Button96.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' This is the same pattern for JournalProductChanged, with Button116 and Button117.
    ''' </summary>
    Private Sub TextBox129_TextChanged(sender As Object, e As EventArgs) Handles TextBox129.TextChanged
        If InProjectUpdate Then Exit Sub
        If SkipNext Then
            SkipNext = False
        Else
            JournalProductChanged = True
            Button116.Enabled = True
            Button117.Enabled = True
        End If
    End Sub

    Private Sub TextBox111_TextChanged(sender As Object, e As EventArgs) Handles TextBox111.TextChanged
        If InProjectUpdate Then Exit Sub
        If SkipNext Then
            SkipNext = False
        Else
            JournalQualityChanged = True
            Button94.Enabled = True
            Button101.Enabled = True
        End If
    End Sub

    Private Sub TextBox15_TextChanged(sender As Object, e As EventArgs) Handles TextBox15.TextChanged
        If InProjectUpdate Then Exit Sub
        If SkipNext Then
            SkipNext = False
        Else
            JournalProdChanged = True
            Button90.Enabled = True
            Button97.Enabled = True
        End If
    End Sub

    Private Sub TextBox16_TextChanged(sender As Object, e As EventArgs) Handles TextBox16.TextChanged
        If InProjectUpdate Then Exit Sub
        If SkipNext Then
            SkipNext = False
        Else
            JournalMktgChanged = True
            Button91.Enabled = True
            Button98.Enabled = True
        End If
    End Sub

    Private Sub TextBox17_TextChanged(sender As Object, e As EventArgs) Handles TextBox17.TextChanged
        If InProjectUpdate Then Exit Sub
        If SkipNext Then
            SkipNext = False
        Else
            JournalSalesChanged = True
            Button92.Enabled = True
            Button99.Enabled = True
        End If
    End Sub

    Private Sub TextBox18_TextChanged(sender As Object, e As EventArgs) Handles TextBox18.TextChanged
        If InProjectUpdate Then Exit Sub
        If SkipNext Then
            SkipNext = False
        Else
            JournalAdminChanged = True
            Button93.Enabled = True
            Button100.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The two memo boxes use the same guards as the journals, but they set the memo flags and
    ''' enable Buttons 118 to 121.
    ''' </summary>
    Private Sub TextBox130_TextChanged(sender As Object, e As EventArgs) Handles TextBox130.TextChanged
        If InProjectUpdate Then Exit Sub
        If SkipNext Then
            SkipNext = False
        Else
            MemoScopeChanged = True
            Button118.Enabled = True
            Button119.Enabled = True
        End If
    End Sub

    Private Sub TextBox131_TextChanged(sender As Object, e As EventArgs) Handles TextBox131.TextChanged
        If InProjectUpdate Then Exit Sub
        If SkipNext Then
            SkipNext = False
        Else
            MemoProductManagementChanged = True
            Button120.Enabled = True
            Button121.Enabled = True
        End If
    End Sub

    Private Sub Button41_Click(sender As Object, e As EventArgs) Handles Button41.Click
        ' The handler does nothing while Dialog4 is showing.
        If Dialog4.Visible Then Exit Sub
        ' Users with limited permissions may still go on if they are quality users.
        If LimitedPermissions And Not IsQuality Then
            MsgBox("This function is not permitted at your permissions level.")
            Exit Sub
        End If
        If Not TreeView1.SelectedNode Is Nothing AndAlso Not String.IsNullOrEmpty(TreeView1.SelectedNode.Text) Then
            ' The attachment path is the project's Attachments subfolder, named P plus the project
            ' number, followed by the selected node's text.
            Dim FilePath As String = PMPath & "\Attachments\P" & Project(PCurrent).Number & "\" & TreeView1.SelectedNode.Text
            If LimitedPermissions And Not IsQuality Then
                MsgBox("This function is not permitted at your permissions level.")
                Exit Sub
            ElseIf LoadBySSL Then
                MsgBox("This function is not possible while working remotely.  Files can only be editied while working directly on the domain.")
                Exit Sub
            ElseIf MsgBoxResult.No = MsgBox("This file will be sent directly to the default program set in Windows.  You will only be able to edit if your default program allows editing.  While you are editing, DO NOT use the Save As function.  Please only save changes you have made if desired, and close the program.  Are you sure you wish to proceed?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Edit file") Then
                Exit Sub
            End If

            Try
                If Not String.IsNullOrEmpty(TreeView1.SelectedNode.Text) Then
                    ' Process.Start opens the file with the program Windows has associated with
                    ' it. The log entry is added only if Process.Start did not throw.
                    Process.Start(FilePath)
                    Project(PCurrent).Log &= UserName & " accessed attachment " & TreeView1.SelectedNode.Text & " for editing on " & NewNow & "." & CrLf
                End If
            Catch ex As Exception
                ' The exception text is shown as it is, and no log entry is written.
                MsgBox(ex.Message)
            End Try
        Else
            MsgBox("Please select an item, then press the Edit button to edit it.")
            Exit Sub
        End If
    End Sub

    Private Sub Button42_Click(sender As Object, e As EventArgs) Handles Button42.Click
        Dim Error1 As String = ""
        Try
            Dim GuideCopyFailed As Boolean
            ' The guide is first copied into PTTempDir, and the copy step depends on the
            ' connection mode. If neither mode is set, nothing is copied and whatever copy already
            ' sits in the temp folder is opened.
            If LoadBySSL Then
                Try
                    GetFileByIPSSL(PMPath & "\Melvito Project Tracker User Guide.pdf", PTTempDir & "\Melvito Project Tracker User Guide.pdf", True)

                Catch ex As Exception
                    ' A copy error in SSL mode is recorded, but the code still tries to open the
                    ' file.
                    Error1 = ex.Message
                End Try
            ElseIf LoadByIP Then
                Try
                    GuideCopyFailed = Not GetFileByIP(PMPath & "\Melvito Project Tracker User Guide.pdf", PTTempDir & "\Melvito Project Tracker User Guide.pdf", True)
                Catch ex As Exception
                    GuideCopyFailed = True
                End Try
            Else
                GuideCopyFailed = True
            End If

            ' If this open throws, for example because no copy exists, its message replaces any
            ' earlier Error1.
            Process.Start(PTTempDir & "\Melvito Project Tracker User Guide.pdf")
        Catch ex As Exception
            Error1 = ex.Message
        End Try

        ' The error box appears only when one of the Catch blocks stored a message.
        If Not String.IsNullOrEmpty(Error1) Then
            MsgBox("Error -89009:  Unable to display help file" & CrLf & Error1)
        End If
    End Sub

    Private Function ExtractChangedText(ByRef OldText As String, ByRef NewText As String) As String

        'Called when some pricing text has been updated.  We want to post as a pricing journal entry only
        'the parts that have been added to the original text.  (This if the user is performing a re-costing
        'for the project at a later date, pr by adding significant information to the pricing.

        Dim LocationOfOriginalText As Integer

        Try
            ' A first entry, with no old text, returns the whole new text. If both are empty, the
            ' ElseIf comparison is False and the result is "".
            If String.IsNullOrEmpty(OldText) And Not String.IsNullOrEmpty(NewText) Then
                ExtractChangedText = NewText
            ElseIf OldText <> NewText Then
                'the original text has changed
                LocationOfOriginalText = InStr(NewText, OldText)
                ' InStr is 1-based and returns 0 when the old text does not appear in the new
                ' text. In that case the whole new text is returned.
                If LocationOfOriginalText = 0 Then
                    'we cannot find the original text
                    ExtractChangedText = NewText
                ElseIf LocationOfOriginalText = 1 Then
                    ' When the old text is at the start, the text appended after it is returned.
                    ' For example, old "abc" and new "abcdef" give Substring(3, 3), which is
                    ' "def".
                    ExtractChangedText = NewText.Substring(OldText.Length, NewText.Length - OldText.Length)
                ElseIf LocationOfOriginalText > 1 Then
                    ' When the old text appears later, the text inserted ahead of it is returned.
                    ' For example, old "abc" and new "xyabc" give position 3, and Substring(0, 2)
                    ' is "xy".
                    ExtractChangedText = NewText.Substring(0, LocationOfOriginalText - 1)
                Else
                    ExtractChangedText = "(See journal for updates.)"
                End If
                ' An empty result falls back to NewText. For example, a non-empty old text with an
                ' empty new text gives InStr 0, then "", then NewText, which is "".
                If String.IsNullOrEmpty(ExtractChangedText) Then
                    ExtractChangedText = NewText
                End If
            Else
                ' Unchanged text yields "", so there is nothing to post.
                ExtractChangedText = ""
            End If
        Catch ex As Exception
            ' Any exception in the substring arithmetic gives the placeholder text instead of a
            ' partial result.
            ExtractChangedText = "(See journal for updates.)"
        End Try
    End Function

    Private Sub TextBox78_81_TextChanged(sender As Object, e As EventArgs) Handles _
        TextBox78.TextChanged, TextBox79.TextChanged, TextBox80.TextChanged, TextBox81.TextChanged,
        TextBox82.TextChanged, TextBox83.TextChanged, TextBox84.TextChanged, TextBox85.TextChanged,
        TextBox86.TextChanged, TextBox87.TextChanged, TextBox88.TextChanged, TextBox89.TextChanged,
        TextBox90.TextChanged, TextBox91.TextChanged, TextBox92.TextChanged, TextBox93.TextChanged,
        TextBox94.TextChanged, TextBox95.TextChanged, TextBox96.TextChanged, TextBox97.TextChanged,
        TextBox98.TextChanged, TextBox99.TextChanged, TextBox100.TextChanged, TextBox101.TextChanged,
        TextBox102.TextChanged, TextBox103.TextChanged, TextBox104.TextChanged, TextBox105.TextChanged,
        TextBox106.TextChanged, TextBox113.TextChanged, TextBox114.TextChanged, TextBox115.TextChanged,
        TextBox116.TextChanged, TextBox117.TextChanged, TextBox118.TextChanged, TextBox119.TextChanged,
        TextBox120.TextChanged, TextBox121.TextChanged
        ' All the pricing boxes share this handler. It has no InProjectUpdate or SkipNext guard,
        ' so any change to these boxes, including text set by code, raises JournalPricingChanged
        ' and enables Button102 and Button103.
        JournalPricingChanged = True
        Button102.Enabled = True
        Button103.Enabled = True
    End Sub
End Class
