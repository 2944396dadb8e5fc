' Works out what the current user may do with the project at Project(PCurrent), and records
' changes to its definition. EnableAccess sets LimitedPermissions from the user's assignment to
' the project, the role flags, the ProductFamily match against IsLimitedAdmin, and which radio
' button mode is checked. It then clears the journal and memo change flags, captures their current
' values, runs two button click handlers directly, and sets the enabled or read-only state of
' controls role by role. UpdateProjectDefinitionDetails compares the four definition combo boxes
' that EnableAccess may unlock with the project record, writes any differences back, and adds one
' text entry per change to the project's Log. Both depend on PCurrent already pointing at the
' loaded project.
Imports System.Runtime.Remoting.Channels
Imports System.Deployment.Application
Imports System.Runtime.Remoting.Messaging
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Deployment
Imports GanttChart
Imports System.Math
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.Windows.Controls
Imports LiveSwitch.TextControl

Imports Microsoft.VisualBasic.MsgBoxStyle
Imports System.Drawing.Printing

Partial Public Class Form3
#Region "Enable/Disable Access for Project Definition Tab"
    ''' <summary>
    ''' Reads Project(PCurrent) throughout, so it must run after the project is selected. The order
    ''' of the three LimitedPermissions assignments decides the outcome, because each later one can
    ''' override the earlier ones.
    ''' </summary>
    Friend Sub EnableAccess()

        ' LimitedPermissions becomes True only when the user is not an admin, matches none of the
        ' assigned-role fields, and the trimmed, upper-cased ProductFamily differs from
        ' IsLimitedAdmin. For example, a user stored only in AssignedSales2 makes one term False,
        ' so the whole And chain is False and permissions are not limited. VB's And does not
        ' short-circuit, so every field is compared. IsLimitedAdmin has Trim called on it
        ' directly, so it must not be Nothing.
        If Not IsAdmin And Project(PCurrent).AssignedEngineer <> UserName And Project(PCurrent).AssignedMarketing <> UserName And Project(PCurrent).AssignedSales <> UserName And Project(PCurrent).AssignedPurchasing <> UserName And Project(PCurrent).AssignedProduction <> UserName And Project(PCurrent).AssignedOther <> UserName And Project(PCurrent).AssignedOther2 <> UserName And Project(PCurrent).AssignedOther3 <> UserName And Project(PCurrent).AssignedOther4 <> UserName And StringSafe(Project(PCurrent).ProductFamily).Trim.ToUpper <> IsLimitedAdmin.Trim.ToUpper And Project(PCurrent).AssignedEngineer2 <> UserName And Project(PCurrent).AssignedMfgEngineer <> UserName And Project(PCurrent).AssignedCS <> UserName And Project(PCurrent).AssignedProgramManager <> UserName And Project(PCurrent).AssignedProjectManager <> UserName And Project(PCurrent).AssignedSales2 <> UserName And Project(PCurrent).AssignedTraining <> UserName And Project(PCurrent).AssignedBizDev <> UserName And Project(PCurrent).AssignedSalesAdmin <> UserName And Project(PCurrent).AssignedBizTech <> UserName And Project(PCurrent).AssignedChannel <> UserName And Project(PCurrent).AssignedFinance <> UserName And Project(PCurrent).AssignedMolding <> UserName And Project(PCurrent).AssignedEurope <> UserName And Project(PCurrent).AssignedValidation <> UserName And Project(PCurrent).AssignedRMA <> UserName Then
            LimitedPermissions = True
        Else
            LimitedPermissions = False
        End If
        ' The person who entered or requested the project has limits lifted, but only in
        ' RadioButton2 mode. This runs after the role check, so it can clear a True set just
        ' above.
        If (UserName = Project(PCurrent).EnteredBy Or UserName = Project(PCurrent).Requestor) And RadioButton2.Checked = True Then LimitedPermissions = False


        ' This runs last, so in RadioButton3 or RadioButton4 mode, quality users, admins and the
        ' limited admin of this family are always limited, even if an earlier step cleared the
        ' flag.
        If (IsQuality Or IsAdmin Or StringSafe(Project(PCurrent).ProductFamily).Trim.ToUpper = IsLimitedAdmin.Trim.ToUpper) And (RadioButton3.Checked Or RadioButton4.Checked) Then LimitedPermissions = True
        OldProject = Project(PCurrent)


        Me.Enabled = True

        ' The resources tab, the four combo boxes that UpdateProjectDefinitionDetails reads (26,
        ' 27, 28, 39) and Buttons 12 and 13 open only to admins, reserve admins or this family's
        ' limited admin, and only in RadioButton1, 2 or 5 mode. Both branches set the same
        ' controls, so nothing is left over from the previous project.
        If (IsAdmin Or IsReserveAdmin Or StringSafe(Project(PCurrent).ProductFamily).Trim.ToUpper = IsLimitedAdmin.Trim.ToUpper) And (RadioButton1.Checked Or RadioButton2.Checked Or RadioButton5.Checked) Then
            EnableResourcesTab(True)
            ComboBox26.Enabled = True
            ComboBox27.Enabled = True
            ComboBox28.Enabled = True
            ComboBox39.Enabled = True

            Button12.Visible = True
            Button13.Visible = True
        Else
            EnableResourcesTab(False)
            ComboBox26.Enabled = False
            ComboBox27.Enabled = False
            ComboBox28.Enabled = False
            ComboBox39.Enabled = False
            Button12.Visible = False
            Button13.Visible = False
        End If


        ' Clears every change flag and takes the old journal and memo values from the current
        ' project. Each flag and old-value pair then describes this project, not the one loaded
        ' before.
        JournalAdminChanged = False
        JournalAffectedChanged = False
        JournalEngChanged = False
        JournalMktgChanged = False
        JournalProdChanged = False
        JournalPurchChanged = False
        JournalSalesChanged = False
        JournalQualityChanged = False
        JournalPricingChanged = False
        JournalProductChanged = False

        DescriptionChanged = False
        MemoScopeChanged = False
        MemoProductManagementChanged = False

        JournalAdminOld = Project(PCurrent).AdministrativeJournal
        JournalAffectedOld = Project(PCurrent).AffectedParts
        JournalEngOld = Project(PCurrent).EngineeringJournal
        JournalMktgOld = Project(PCurrent).MarketingJournal
        JournalProdOld = Project(PCurrent).ProductionJournal
        JournalPurchOld = Project(PCurrent).PurchasingJournal
        JournalSalesOld = Project(PCurrent).SalesJournal
        JournalQualityOld = Project(PCurrent).QualityJournal
        JournalProductOld = Project(PCurrent).ProductJournal
        MemoScopeOld = Project(PCurrent).ScopeMemo
        MemoProductManagementOld = Project(PCurrent).ProductManagementMemo

        ' Called with Nothing for sender and e, so that handler must not use its arguments.
        Button95_101_Click(Nothing, Nothing)

        ' These controls are enabled for every user, whatever LimitedPermissions holds.
        Button48.Enabled = True
        Button49.Enabled = True
        Button50.Enabled = True
        Button51.Enabled = True
        Button52.Enabled = True
        ComboBox11.Enabled = True
        Button17.Enabled = True
        Button18.Enabled = True
        Button41.Enabled = True
        Button44.Enabled = True
        TextBox1.ReadOnly = False
        Button21.Enabled = True
        Button30.Enabled = True
        Button31.Enabled = True

        Button11.Enabled = True
        TextBox5.Enabled = True
        ' Button43 stays disabled here while the buttons around it are enabled; the Filter
        ' button stays usable, as this runs after every project load.
        Button27.Enabled = True
        Button43.Enabled = False
        Button33.Enabled = True

        ' Runs even when Button13 was hidden above, because calling the handler directly does not
        ' depend on the button being visible.
        Button13_Click(Nothing, Nothing)

        Button22.Enabled = True
        Button61.Enabled = True
        ListBox4.Enabled = True
        DateTimePicker1.Enabled = True
        DateTimePicker2.Enabled = True
        DateTimePicker3.Enabled = True
        TextBox9.Enabled = True
        TextBox10.Enabled = True
        TextBox11.Enabled = True
        ComboBox7.Enabled = True

        Button34.Enabled = True

        ' The plain "Edit" caption needs both conditions together: no limits, and the admin or
        ' reserve admin flag. A limited admin of this family, or an admin in RadioButton3 or 4
        ' mode, sees "View/Edit".
        If LimitedPermissions = False And (IsAdmin Or IsReserveAdmin) Then
            Button16.Text = "Edit Project Definition"
        Else
            Button16.Text = "View/Edit Project Definition"
        End If

        ' The hours, cost and pricing boxes unlock for IsPricing or this family's limited admin.
        ' IsAdmin alone does not unlock them. Both branches cover the same boxes, so their state
        ' never carries over from another project.
        If IsPricing Or StringSafe(Project(PCurrent).ProductFamily).Trim.ToUpper = IsLimitedAdmin.Trim.ToUpper Then
            TextBox78.ReadOnly = False ' engineer hours
            TextBox79.ReadOnly = False ' mktg hours
            TextBox80.ReadOnly = False ' mfg hours
            TextBox81.ReadOnly = False ' buyer hours
            TextBox82.ReadOnly = False ' sales hours
            TextBox83.ReadOnly = False ' proj mgr hours
            TextBox84.ReadOnly = False ' misc hours
            TextBox85.ReadOnly = False ' total hours
            TextBox86.ReadOnly = False ' engineer cost
            TextBox87.ReadOnly = False ' mktg cost
            TextBox88.ReadOnly = False ' mfg cost
            TextBox89.ReadOnly = False ' buyer cost
            TextBox90.ReadOnly = False ' sales cost
            TextBox91.ReadOnly = False ' proj mgr cost
            TextBox92.ReadOnly = False ' misc cost
            TextBox93.ReadOnly = False ' total cost
            TextBox94.ReadOnly = False ' conversion factor
            TextBox95.ReadOnly = False ' FX
            TextBox96.ReadOnly = False ' SG&A
            TextBox97.ReadOnly = False ' gross margin
            TextBox98.ReadOnly = False ' total sales
            TextBox99.ReadOnly = False ' MIN  complete Wk
            TextBox100.ReadOnly = False ' BASE  
            TextBox101.ReadOnly = False
            TextBox102.ReadOnly = False
            TextBox103.ReadOnly = False ' JP

            TextBox104.ReadOnly = False
            TextBox105.ReadOnly = False
            TextBox106.ReadOnly = False
            TextBox107.ReadOnly = False
            TextBox113.ReadOnly = False
            TextBox114.ReadOnly = False
            TextBox115.ReadOnly = False ' US
            TextBox116.ReadOnly = False
            TextBox117.ReadOnly = False ' CA

            TextBox118.ReadOnly = False
            TextBox119.ReadOnly = False
            TextBox120.ReadOnly = False
            TextBox121.ReadOnly = False

        Else
            TextBox78.ReadOnly = True ' engineer hours
            TextBox79.ReadOnly = True ' mktg hours
            TextBox80.ReadOnly = True ' mfg hours
            TextBox81.ReadOnly = True ' buyer hours
            TextBox82.ReadOnly = True ' sales hours
            TextBox83.ReadOnly = True ' proj mgr hours
            TextBox84.ReadOnly = True ' misc hours
            TextBox85.ReadOnly = True ' total hours
            TextBox86.ReadOnly = True ' engineer cost
            TextBox87.ReadOnly = True ' mktg cost
            TextBox88.ReadOnly = True ' mfg cost
            TextBox89.ReadOnly = True ' buyer cost
            TextBox90.ReadOnly = True ' sales cost
            TextBox91.ReadOnly = True ' proj mgr cost
            TextBox92.ReadOnly = True ' misc cost
            TextBox93.ReadOnly = True ' total cost
            TextBox94.ReadOnly = True ' conversion factor
            TextBox95.ReadOnly = True ' FX
            TextBox96.ReadOnly = True ' SG&A
            TextBox97.ReadOnly = True ' gross margin
            TextBox98.ReadOnly = True ' total sales
            TextBox99.ReadOnly = True ' MIN  complete Wk
            TextBox100.ReadOnly = True ' BASE  
            TextBox101.ReadOnly = True
            TextBox102.ReadOnly = True
            TextBox103.ReadOnly = True ' JP

            TextBox104.ReadOnly = True
            TextBox105.ReadOnly = True
            TextBox106.ReadOnly = True
            TextBox107.ReadOnly = True
            TextBox113.ReadOnly = True
            TextBox114.ReadOnly = True
            TextBox115.ReadOnly = True ' US
            TextBox116.ReadOnly = True
            TextBox117.ReadOnly = True ' CA

            TextBox118.ReadOnly = True
            TextBox119.ReadOnly = True
            TextBox120.ReadOnly = True
            TextBox121.ReadOnly = True

        End If


        ' There is no Else branch, so this block only ever enables these group boxes, buttons and
        ' text boxes, and leaves them unchanged otherwise.
        If IsAdmin Or IsReserveAdmin Or StringSafe(Project(PCurrent).ProductFamily).Trim.ToUpper = IsLimitedAdmin.Trim.ToUpper Then
            GroupBox3.Enabled = True
            GroupBox4.Enabled = True
            GroupBox5.Enabled = True
            Button36.Enabled = True
            Button37.Enabled = True
            Button38.Enabled = True

            TextBox75.Enabled = True
            TextBox76.Enabled = True

        End If

        ' Outside the RadioButton3 and RadioButton4 modes, each field has its own role check, and
        ' admin, reserve admin and limited admin always override it. For example, a
        ' purchasing-only user gets TextBox4, TextBox124 and TextBox14 writable, while TextBox7,
        ' 15, 16, 17, 111, 18 and 129–131 become read-only.
        If RadioButton3.Checked = False And RadioButton4.Checked = False Then
            If IsEng Or IsAdmin Or StringSafe(Project(PCurrent).ProductFamily).Trim.ToUpper = IsLimitedAdmin.Trim.ToUpper Or IsReserveAdmin Then 'personnel who can access the approved var names
                TextBox7.ReadOnly = False
            Else
                TextBox7.ReadOnly = True
            End If

            If IsAdmin Or IsProd Or IsEng Or IsPurch Or StringSafe(Project(PCurrent).ProductFamily).Trim.ToUpper = IsLimitedAdmin.Trim.ToUpper Or IsReserveAdmin Then 'personnel who can access affected parts data
                TextBox4.ReadOnly = False  ' DCM affected parts
                TextBox124.ReadOnly = False ' fcst affected parts
            Else
                TextBox4.ReadOnly = True ' DCM affected parts
                TextBox124.ReadOnly = True ' fcst affected parts
            End If

            If IsPurch Or IsAdmin Or StringSafe(Project(PCurrent).ProductFamily).Trim.ToUpper = IsLimitedAdmin.Trim.ToUpper Or IsReserveAdmin Then
                TextBox14.ReadOnly = False 'personnel who can access PO numbers
            Else
                TextBox14.ReadOnly = True 'personnel who can access PO numbers
            End If

            If IsProd Or IsAdmin Or StringSafe(Project(PCurrent).ProductFamily).Trim.ToUpper = IsLimitedAdmin.Trim.ToUpper Or IsReserveAdmin Then
                TextBox15.ReadOnly = False 'personnel who can access WO numbers
            Else
                TextBox15.ReadOnly = True 'personnel who can access WO numbers
            End If

            If IsQuality Or IsAdmin Or StringSafe(Project(PCurrent).ProductFamily).Trim.ToUpper = IsLimitedAdmin.Trim.ToUpper Or IsReserveAdmin Then
                TextBox111.ReadOnly = False
            Else
                TextBox111.ReadOnly = True
            End If

            If IsMktg Or IsAdmin Or StringSafe(Project(PCurrent).ProductFamily).Trim.ToUpper = IsLimitedAdmin.Trim.ToUpper Or IsReserveAdmin Then
                TextBox16.ReadOnly = False
            Else
                TextBox16.ReadOnly = True
            End If

            If IsSales Or IsAdmin Or StringSafe(Project(PCurrent).ProductFamily).Trim.ToUpper = IsLimitedAdmin.Trim.ToUpper Or IsReserveAdmin Then
                TextBox17.ReadOnly = False
            Else
                TextBox17.ReadOnly = True
            End If

            If IsAdmin Or StringSafe(Project(PCurrent).ProductFamily).Trim.ToUpper = IsLimitedAdmin.Trim.ToUpper Or IsReserveAdmin Then  'water shutoff in DCM
                TextBox18.ReadOnly = False
                TextBox129.ReadOnly = False
                TextBox130.ReadOnly = False
                TextBox131.ReadOnly = False
            Else
                TextBox18.ReadOnly = True
                TextBox129.ReadOnly = True
                TextBox130.ReadOnly = True
                TextBox131.ReadOnly = True
            End If


        Else  'fcst radiobuttons are checked

            ' Unlike the matching block at 277, IsReserveAdmin does not unlock these boxes in
            ' these modes.
            If IsAdmin Or StringSafe(Project(PCurrent).ProductFamily).Trim.ToUpper = IsLimitedAdmin.Trim.ToUpper Then
                TextBox18.ReadOnly = False
                TextBox129.ReadOnly = False
                TextBox130.ReadOnly = False
                TextBox131.ReadOnly = False
            Else
                TextBox18.ReadOnly = True
                TextBox129.ReadOnly = True
                TextBox130.ReadOnly = True
                TextBox131.ReadOnly = True
            End If

            If IsQuality Or IsAdmin Or StringSafe(Project(PCurrent).ProductFamily).Trim.ToUpper = IsLimitedAdmin.Trim.ToUpper Then
                TextBox111.ReadOnly = False
            Else
                TextBox111.ReadOnly = True
            End If


        End If


    End Sub

#End Region
    ''' <summary>
    ''' Passes Nothing for both arguments and simply delegates to Button42's handler.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Button42_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Changes Project(PCurrent) in place and returns the log text it also appends. It returns an
    ''' empty string when all four combo boxes already match the record.
    ''' </summary>
    Private Function UpdateProjectDefinitionDetails() As String


        Dim CheckString As String

        CheckString = ""

        ' ProductFamily is always logged as "Changed ... from (...)", even when it was empty,
        ' whereas the other three fields use "Added". A new ProductFamily also changes the
        ' IsLimitedAdmin comparison the next time EnableAccess runs.
        If Project(PCurrent).ProductFamily <> ComboBox26.Text Then
            CheckString = CheckString & UserName & " Changed the Project Type from (" & Project(PCurrent).ProductFamily & ") to (" & ComboBox26.Text & ") on " & NewNow & "." & CrLf
            Project(PCurrent).ProductFamily = ComboBox26.Text
        End If

        If Project(PCurrent).ProgramType <> ComboBox27.Text Then

            ' VB's string <> treats Nothing and "" as equal, so a field that is Nothing with an
            ' empty combo box is not logged. For example, ProgramType Nothing and ComboBox27 "X"
            ' differ, IsNullOrEmpty is True, and the entry reads "Added Program Type (X)".
            If String.IsNullOrEmpty(Project(PCurrent).ProgramType) Then
                CheckString = CheckString & UserName & " Added Program Type (" & ComboBox27.Text & ") on " & NewNow & "." & CrLf
            Else
                CheckString = CheckString & UserName & " Changed the Program Type from (" & Project(PCurrent).ProgramType & ") to (" & ComboBox27.Text & ") on " & NewNow & "." & CrLf
            End If

            Project(PCurrent).ProgramType = ComboBox27.Text
        End If

        If Project(PCurrent).Initiative <> ComboBox28.Text Then

            If String.IsNullOrEmpty(Project(PCurrent).Initiative) Then
                CheckString = CheckString & UserName & " Added Initiative (" & ComboBox28.Text & ") on " & NewNow & "." & CrLf
            Else
                CheckString = CheckString & UserName & " Changed the Initiative from (" & Project(PCurrent).Initiative & ") to (" & ComboBox28.Text & ") on " & NewNow & "." & CrLf
            End If

            Project(PCurrent).Initiative = ComboBox28.Text
        End If

        ' Priority is compared as text, like the other fields, so a value that differs only in
        ' letter case or spacing still counts as a change and is logged.
        If Project(PCurrent).Priority <> ComboBox39.Text Then

            If String.IsNullOrEmpty(Project(PCurrent).Priority) Then
                CheckString = CheckString & UserName & " Added Priority (" & ComboBox39.Text & ") on " & NewNow & "." & CrLf
            Else
                CheckString = CheckString & UserName & " Changed the Priority from (" & Project(PCurrent).Priority & ") to (" & ComboBox39.Text & ") on " & NewNow & "." & CrLf
            End If

            Project(PCurrent).Priority = ComboBox39.Text

        End If
        ' All entries are appended to Log in one step. Each one ends with CrLf and carries the
        ' same NewNow timestamp text. Appending to a Log that is Nothing works, because VB string
        ' concatenation treats Nothing as empty.
        Project(PCurrent).Log &= CheckString

        ' Gives the caller the same text that went into Log, so both stay identical. When the
        ' result is empty, Log's content is unchanged.
        Return CheckString

    End Function

End Class
