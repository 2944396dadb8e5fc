' Loads and saves the people assigned to the current project, Project(PCurrent), through a set of
' combo boxes on this form. Button13_Click fills each box through AssignResource. AssignResource
' also adds a "Title:  Name" line to the checked list CLB1 and returns the name with a trailing
' backslash, so the caller builds a backslash-delimited set of names; admins from Users are then
' added to the same list without duplicates. Button12_Click compares each edited box with the
' stored value, asks before replacing an existing assignee, writes accepted values to the project
' record and adds a log line for each. Depending on IEditMode it then either updates the project
' directly or sends an UPDATE_ASSIGNEES request and updates only after an OK reply; both handlers
' clear AssignedChanged, and saving stops early when it is false.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checked list of "Title:  Name" entries for the current project; Button13_Click clears and
    ''' refills it, AssignResource adds to it, and every entry is checked once filling ends.
    ''' </summary>
    Friend CLB1 As New CLB2
    ''' <summary>
    ''' Button12_Click sets this only when a person assignment changes, not for the development
    ''' location or access group; it is cleared only after SendResourceUpdateEmail runs on an OK
    ''' server reply, and stays set on the other paths.
    ''' </summary>
    Friend ResourceUpdate As Boolean

    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents ComboBox14 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Reloads the form from Project(PCurrent). With no current project (PCurrent below zero) it
    ''' blanks every assignment box and returns with CLB1 empty; otherwise it fills the boxes, lists
    ''' assignees and admins in CLB1, and shows the access group.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Dim AssignedAccess As String = "" '<- return access group hear to track to-date values
        ' AssignedAccess starts as two backslashes and each assignee adds "Name\", so every name
        ' sits between backslashes: assignees BOB and ANN give "\\BOB\ANN\". The admin loop below
        ' depends on this to find a name by searching for "\Name\".
        AssignedAccess = "\\"
        AssignedChanged = False
        CLB1.Items.Clear()
        If PCurrent < 0 Then
            ComboBox1.Text = ""
            ComboBox2.Text = ""
            ComboBox3.Text = ""
            ComboBox4.Text = ""
            ComboBox5.Text = ""
            ComboBox6.Text = ""
            ComboBox9.Text = ""
            ComboBox12.Text = ""
            ComboBox13.Text = ""
            ComboBox10.Text = ""
            ComboBox16.Text = ""
            ComboBox17.Text = ""
            ComboBox18.Text = ""
            ComboBox19.Text = ""

            ComboBox20.Text = ""
            ComboBox21.Text = ""
            ComboBox22.Text = ""
            ComboBox30.Text = ""
            ComboBox31.Text = ""
            ComboBox32.Text = ""
            ComboBox33.Text = ""
            ComboBox34.Text = ""
            ComboBox35.Text = ""
            ComboBox36.Text = ""
            ComboBox37.Text = ""
            ComboBox38.Text = ""
            ComboBox40.Text = ""
            Exit Sub
        End If

        ' The order of these calls sets the order of entries in CLB1. The Title tags are short
        ' labels, not the longer titles used in Button12_Click, and several roles share a tag,
        ' such as the three "Sales" entries.
        AssignedAccess &= AssignResource(ComboBox1, "Eng", Project(PCurrent).AssignedEngineer) _
                        & AssignResource(ComboBox10, "Eng", Project(PCurrent).AssignedEngineer2) _
                        & AssignResource(ComboBox2, "Mktg", Project(PCurrent).AssignedMarketing) _
                        & AssignResource(ComboBox16, "ProgMgr", Project(PCurrent).AssignedProgramManager) _
                        & AssignResource(ComboBox3, "Purch", Project(PCurrent).AssignedPurchasing) _
                        & AssignResource(ComboBox17, "ProjMgr", Project(PCurrent).AssignedProjectManager) _
                        & AssignResource(ComboBox4, "Prod", Project(PCurrent).AssignedProduction) _
                        & AssignResource(ComboBox18, "MfgEng", Project(PCurrent).AssignedMfgEngineer) _
                        & AssignResource(ComboBox5, "Sales", Project(PCurrent).AssignedSales) _
                        & AssignResource(ComboBox19, "Sales", Project(PCurrent).AssignedSales2) _
                        & AssignResource(ComboBox20, "Quality", Project(PCurrent).AssignedQuality) _
                        & AssignResource(ComboBox21, "Trainer", Project(PCurrent).AssignedTraining) _
                        & AssignResource(ComboBox22, "CS", Project(PCurrent).AssignedCS) _
                        & AssignResource(ComboBox30, "Sales", Project(PCurrent).AssignedSalesAdmin) _
                        & AssignResource(ComboBox31, "BizDev", Project(PCurrent).AssignedBizDev) _
                        & AssignResource(ComboBox32, "BizTech", Project(PCurrent).AssignedBizTech) _
                        & AssignResource(ComboBox33, "Channel", Project(PCurrent).AssignedChannel) _
                        & AssignResource(ComboBox34, "Finance", Project(PCurrent).AssignedFinance) _
                        & AssignResource(ComboBox35, "Molding", Project(PCurrent).AssignedMolding) _
                        & AssignResource(ComboBox36, "Europe", Project(PCurrent).AssignedEurope) _
                        & AssignResource(ComboBox37, "Validation", Project(PCurrent).AssignedValidation) _
                        & AssignResource(ComboBox38, "RMA", Project(PCurrent).AssignedRMA) _
                        & AssignResource(ComboBox40, "EventCoordinator", Project(PCurrent).AssignedEventCoordinator) _
                        & AssignResource(ComboBox6, "Other", Project(PCurrent).AssignedOther) _
                        & AssignResource(ComboBox9, "Other-2", Project(PCurrent).AssignedOther2) _
                        & AssignResource(ComboBox12, "Other-3", Project(PCurrent).AssignedOther3) _
                        & AssignResource(ComboBox13, "Other-4", Project(PCurrent).AssignedOther4)
        ' Everywhere else in the program, reference the Declared value of ECO Admin in Administration.  Not hardcoded.
        ' This wasn't fully tested, but at least there's a chance someone can change the value in one place and have it
        ' Be effective in all places.
        Dim LimAdmin As String = Users.ECOAdmin
        ' Any exception while reading the limited-admin list is swallowed; LimAdmin is replaced
        ' only after the whole scan, so a failure leaves it as ECOAdmin.
        Try
            If Not String.IsNullOrEmpty(Users.LimitedAdmin) Then
                Dim ProjAdmins As String = "\"
                ' Parse out other admins to the list.
                For Each Item In Users.LimitedAdmin.Split("\")
                    ' If this holds only admins for a specific project family then 
                    If Item.Contains("|") Then
                        ' An item of the form "Name|Family" counts only when its family equals the
                        ' project's ProductFamily, and items without "|" are ignored. E.g.
                        ' "ANN|Widgets\BOB|Gears" on a Widgets project gives ProjAdmins "\ANN\".
                        If Item.Split("|")(1) = Project(PCurrent).ProductFamily Then
                            ProjAdmins &= Item.Split("|")(0) & "\"
                        End If
                    End If
                Next
                ' If no family matched, the ECOAdmin value is kept; if any matched, those names
                ' replace it entirely.
                If ProjAdmins <> "\" Then
                    LimAdmin = ProjAdmins
                End If
            End If
        Catch Ex As Exception

        End Try

        Dim tempstring As String

        Dim iTemp As Integer
        tempstring = ""
        iTemp = 1 ' Compiler would not initiate this variable to one unless forced to.
        ' Walks LimAdmin one backslash-terminated name at a time, and InStr is 1-based. For
        ' "\ANN\" the first pass finds 1, takes an empty name and drops one character; the next
        ' finds 4, takes "ANN" and leaves an empty string, which ends the loop. When no backslash
        ' remains iTemp is 0 and the loop ends, so text after the last backslash is never listed.
        Do While Not String.IsNullOrEmpty(LimAdmin) And iTemp > 0
            iTemp = InStr(LimAdmin, "\")
            If iTemp > 0 Then
                ' tempstring is not cleared when no backslash is found, so it keeps the previous
                ' name; the duplicate check below stops that name from being added twice.
                tempstring = LimAdmin.Substring(0, iTemp - 1)
            End If
            If Not String.IsNullOrWhiteSpace(tempstring) Then
                ' Skips admins already listed, whether as assignees or from an earlier pass; the
                ' match is exact, including case, on the trimmed name.
                If AssignedAccess.Contains("\" & tempstring.Trim & "\") = False Then
                    CLB1.Items.Add("Admin:  " & Trim(tempstring))
                    AssignedAccess &= Trim(tempstring) & "\"
                End If
            End If
            ' With iTemp at 0 this keeps the whole string, and the loop test then fails, so the
            ' loop still ends.
            LimAdmin = LimAdmin.Substring(iTemp, LimAdmin.Length - iTemp)
        Loop

        ' Every entry starts checked, assignees and admins alike.
        If CLB1.Items.Count > 0 Then
            For i As Integer = 0 To CLB1.Items.Count - 1
                CLB1.SetItemChecked(i, True)
            Next
        End If
        ' AccessGroup is stored wrapped in backslashes, e.g. "\ACME\", and shown without them;
        ' Button12_Click wraps it again when saving.
        ComboBox14.Text = StringSafe(Project(PCurrent).AccessGroup).Replace("\", "")

        ' Cleared again after all the Text assignments above, so the form starts with no pending
        ' assignment edits.
        AssignedChanged = False
    End Sub
    ''' <summary>
    ''' Shows one assignee in CBox. A non-empty name also adds "Title:  Name" to CLB1 and returns
    ''' "Name\" for the caller's backslash-delimited set. An empty or null Assignee blanks the box,
    ''' adds nothing and returns an empty string.
    ''' </summary>
    Friend Function AssignResource(ByRef CBox As ComboBox, Title As String, Assignee As String) As String
        Dim AccessGroups As String = ""
        ' Layout and redraw are suspended around the Text change and resumed in matching order
        ' before returning.
        CBox.SuspendLayout()
        CBox.BeginUpdate()
        If Not String.IsNullOrEmpty(Assignee) Then
            CBox.Text = Assignee
            CLB1.Items.Add(Title & ":  " & Assignee)
            AccessGroups &= Assignee & "\"
        Else
            CBox.Text = "" ' Blank out what is there if nothing is assigned in the database.  Testing 14 FEb 2013
        End If
        CBox.EndUpdate()
        CBox.ResumeLayout()
        Return AccessGroups

    End Function
    ''' <summary>
    ''' Saves edited assignments for the current project. It exits with nothing written when there
    ''' is no project, when DoNotSave is set, when nothing was edited, when RadioButton3 or
    ''' RadioButton4 is checked, or when the user is neither admin nor reserve admin. These exits
    ''' leave the buttons and AssignedChanged as they were.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        If PCurrent < 0 Then Exit Sub

        If DoNotSave Then
            MsgBox("Project Tracker must be updated.")
            Exit Sub
        End If

        Dim NewMessage As String = ""
        If AssignedChanged = False Then Exit Sub
        Dim DescripChanges As String = ""
        Dim TempString As String
        Dim NewAssignee As String
        If RadioButton3.Checked Or RadioButton4.Checked Then
            MsgBox("Assignments cannot be changed on closed projects.  Assignees will revert to original settings.")
            Exit Sub
        End If

        If Not IsAdmin And Not IsReserveAdmin Then
            MsgBox("Assignments can only be changed by an administrator.")
            Exit Sub
        End If

        ' MyControls, MyTitles and OldCbox are parallel arrays: index n in each is the same role,
        ' and the Select Case below uses the same numbering to write back. Only indices 0 to 26
        ' are filled, and the loop stops at 26. A new role needs the same new index in all four
        ' places.
        Dim MyControls(30) As ComboBox
        MyControls(0) = ComboBox1
        MyControls(1) = ComboBox2
        MyControls(2) = ComboBox3
        MyControls(3) = ComboBox4
        MyControls(4) = ComboBox5
        MyControls(5) = ComboBox6
        MyControls(6) = ComboBox9
        MyControls(7) = ComboBox12
        MyControls(8) = ComboBox13
        MyControls(9) = ComboBox10
        MyControls(10) = ComboBox16
        MyControls(11) = ComboBox17
        MyControls(12) = ComboBox18
        MyControls(13) = ComboBox19
        MyControls(14) = ComboBox20
        MyControls(15) = ComboBox21
        MyControls(16) = ComboBox22

        MyControls(17) = ComboBox30
        MyControls(18) = ComboBox31
        MyControls(19) = ComboBox32
        MyControls(20) = ComboBox33
        MyControls(21) = ComboBox34
        MyControls(22) = ComboBox35
        MyControls(23) = ComboBox36
        MyControls(24) = ComboBox37
        MyControls(25) = ComboBox38
        MyControls(26) = ComboBox40

        Dim MyTitles(30) As String
        MyTitles(0) = "Engineer (lead)"
        MyTitles(1) = "Marketeer"
        MyTitles(2) = "Buyer"
        MyTitles(3) = "Production Person"
        MyTitles(4) = "Sales Person (primary)"
        MyTitles(5) = "Other Person"
        MyTitles(6) = "Other Person"
        MyTitles(7) = "Other Person"
        MyTitles(8) = "Other Person"
        MyTitles(9) = "Engineer (Secondary)"
        MyTitles(10) = "Program Manager"
        MyTitles(11) = "Project Manager"
        MyTitles(12) = "Manufacturing Engineer"
        MyTitles(13) = "Sales Person (secondary)"
        MyTitles(14) = "Quality Person"
        MyTitles(15) = "Training/Documentation Person"
        MyTitles(16) = "Customer Service Person"
        MyTitles(17) = "Sales Admin"
        MyTitles(18) = "Business Development"
        MyTitles(19) = "Business Tech"
        MyTitles(20) = "Channel Management"
        MyTitles(21) = "Finance"
        MyTitles(22) = "Molding"
        MyTitles(23) = "Europe"
        MyTitles(24) = "Validation"
        MyTitles(25) = "RMA"
        MyTitles(26) = "Event Coordinator"

        Dim OldCbox(30) As String
        OldCbox(0) = StringSafe(Project(PCurrent).AssignedEngineer)
        OldCbox(1) = StringSafe(Project(PCurrent).AssignedMarketing)
        OldCbox(2) = StringSafe(Project(PCurrent).AssignedPurchasing)
        OldCbox(3) = StringSafe(Project(PCurrent).AssignedProduction)
        OldCbox(4) = StringSafe(Project(PCurrent).AssignedSales)
        OldCbox(5) = StringSafe(Project(PCurrent).AssignedOther)
        OldCbox(6) = StringSafe(Project(PCurrent).AssignedOther2)
        OldCbox(7) = StringSafe(Project(PCurrent).AssignedOther3)
        OldCbox(8) = StringSafe(Project(PCurrent).AssignedOther4)
        OldCbox(9) = StringSafe(Project(PCurrent).AssignedEngineer2)
        OldCbox(10) = StringSafe(Project(PCurrent).AssignedProgramManager)
        OldCbox(11) = StringSafe(Project(PCurrent).AssignedProjectManager)
        OldCbox(12) = StringSafe(Project(PCurrent).AssignedMfgEngineer)
        OldCbox(13) = StringSafe(Project(PCurrent).AssignedSales2)
        OldCbox(14) = StringSafe(Project(PCurrent).AssignedQuality)
        OldCbox(15) = StringSafe(Project(PCurrent).AssignedTraining)
        OldCbox(16) = StringSafe(Project(PCurrent).AssignedCS)

        OldCbox(17) = StringSafe(Project(PCurrent).AssignedSalesAdmin)
        OldCbox(18) = StringSafe(Project(PCurrent).AssignedBizDev)
        OldCbox(19) = StringSafe(Project(PCurrent).AssignedBizTech)
        OldCbox(20) = StringSafe(Project(PCurrent).AssignedChannel)
        OldCbox(21) = StringSafe(Project(PCurrent).AssignedFinance)
        OldCbox(22) = StringSafe(Project(PCurrent).AssignedMolding)
        OldCbox(23) = StringSafe(Project(PCurrent).AssignedEurope)
        OldCbox(24) = StringSafe(Project(PCurrent).AssignedValidation)
        OldCbox(25) = StringSafe(Project(PCurrent).AssignedRMA)
        OldCbox(26) = StringSafe(Project(PCurrent).AssignedEventCoordinator)

        For TNum As Integer = 0 To 26
            Dim EntryChanged As Boolean = False
            ' The box text is upper-cased, trimmed and passed through CleanInputAll, then written
            ' back to the box, so the normalized form is what gets compared and saved. A stored
            ' "Bob" therefore differs from the normalized "BOB" and goes through the change path.
            MyControls(TNum).Text = CleanInputAll(Trim(UCase(MyControls(TNum).Text)))
            If OldCbox(TNum) <> MyControls(TNum).Text Then
                ' An emptied box means removal: the prompt offers to leave the role empty and the
                ' log shows "(none)", while the project field gets the empty text.
                If String.IsNullOrEmpty(MyControls(TNum).Text) Then
                    TempString = "Do you want to remove " & MyTitles(TNum) & " and leave nobody assigned?"
                    NewAssignee = "(none)"
                Else
                    ' E.g. stored BOB and typed " ann " at index 2: the box becomes "ANN" and the
                    ' prompt reads "Do you want to reassign Buyer to ANN instead of BOB?".
                    TempString = "Do you want to reassign " & MyTitles(TNum) & " to " & MyControls(TNum).Text & " instead of " & OldCbox(TNum) & "?"
                    NewAssignee = MyControls(TNum).Text
                End If
                ' A role with no previous assignee is set without a prompt; since the texts
                ' differ, the new text is not empty here.
                If String.IsNullOrEmpty(OldCbox(TNum)) Then
                    EntryChanged = True
                    DescripChanges &= "Assigned " & MyTitles(TNum) & ":  " & MyControls(TNum).Text & CrLf
                    NewMessage &= UserName & " Assigned " & MyTitles(TNum) & " " & MyControls(TNum).Text & " on " & NewNow & "." & CrLf
                    ResourceUpdate = True
                Else
                    ' Answering No puts the stored name back in the box and leaves the project
                    ' field untouched.
                    Dim result As MsgBoxResult = MsgBox(MyTitles(TNum) & " " & OldCbox(TNum) & " has already been assigned to this project.  " & TempString, vbYesNo, "Reassign " & MyTitles(TNum))
                    If MsgBoxResult.Yes = result Then
                        NewMessage &= UserName & " Assigned " & MyTitles(TNum) & " " & NewAssignee & " on " & NewNow & " to replace " & MyTitles(TNum) & " " & OldCbox(TNum) & "." & CrLf
                        DescripChanges &= "Assigned " & MyTitles(TNum) & ":  " & NewAssignee & " (Replaced " & MyTitles(TNum) & " " & OldCbox(TNum) & ")" & CrLf
                        EntryChanged = True
                        ResourceUpdate = True
                    Else
                        MyControls(TNum).Text = OldCbox(TNum)
                    End If
                End If
                ' I'm going to reassign the values in case an ineligible person name was changed by an admin
                If EntryChanged = True Then
                    ' Writes the normalized box text to the matching project field; the case
                    ' numbers must stay in step with the MyControls and OldCbox indices.
                    Select Case TNum
                        Case 0
                            Project(PCurrent).AssignedEngineer = MyControls(TNum).Text
                        Case 1
                            Project(PCurrent).AssignedMarketing = MyControls(TNum).Text
                        Case 2
                            Project(PCurrent).AssignedPurchasing = MyControls(TNum).Text
                        Case 3
                            Project(PCurrent).AssignedProduction = MyControls(TNum).Text
                        Case 4
                            Project(PCurrent).AssignedSales = MyControls(TNum).Text
                        Case 5
                            Project(PCurrent).AssignedOther = MyControls(TNum).Text
                        Case 6
                            Project(PCurrent).AssignedOther2 = MyControls(TNum).Text
                        Case 7
                            Project(PCurrent).AssignedOther3 = MyControls(TNum).Text
                        Case 8
                            Project(PCurrent).AssignedOther4 = MyControls(TNum).Text
                        Case 9
                            Project(PCurrent).AssignedEngineer2 = MyControls(TNum).Text
                        Case 10
                            Project(PCurrent).AssignedProgramManager = MyControls(TNum).Text
                        Case 11
                            Project(PCurrent).AssignedProjectManager = MyControls(TNum).Text
                        Case 12
                            Project(PCurrent).AssignedMfgEngineer = MyControls(TNum).Text
                        Case 13
                            Project(PCurrent).AssignedSales2 = MyControls(TNum).Text
                        Case 14
                            Project(PCurrent).AssignedQuality = MyControls(TNum).Text
                        Case 15
                            Project(PCurrent).AssignedTraining = MyControls(TNum).Text
                        Case 16
                            Project(PCurrent).AssignedCS = MyControls(TNum).Text

                        Case 17
                            Project(PCurrent).AssignedSalesAdmin = MyControls(TNum).Text
                        Case 18
                            Project(PCurrent).AssignedBizDev = MyControls(TNum).Text
                        Case 19
                            Project(PCurrent).AssignedBizTech = MyControls(TNum).Text
                        Case 20
                            Project(PCurrent).AssignedChannel = MyControls(TNum).Text
                        Case 21
                            Project(PCurrent).AssignedFinance = MyControls(TNum).Text
                        Case 22
                            Project(PCurrent).AssignedMolding = MyControls(TNum).Text
                        Case 23
                            Project(PCurrent).AssignedEurope = MyControls(TNum).Text
                        Case 24
                            Project(PCurrent).AssignedValidation = MyControls(TNum).Text
                        Case 25
                            Project(PCurrent).AssignedRMA = MyControls(TNum).Text
                        Case 26
                            Project(PCurrent).AssignedEventCoordinator = MyControls(TNum).Text
                    End Select
                End If
            End If
        Next

        ' The development location is compared and saved without a prompt and does not set
        ' ResourceUpdate.
        If StringSafe(Project(PCurrent).DevLocation) <> ComboBox8.Text Then
            Project(PCurrent).DevLocation = ComboBox8.Text
            DescripChanges &= "Assigned Development Location:  (" & ComboBox8.Text & ")." & CrLf
            NewMessage &= UserName & " Assigned Development Location:  " & ComboBox8.Text & " on " & NewNow & "." & CrLf
        End If

        ' Compared with the backslashes stripped, so a stored "\ACME\" and a box showing ACME
        ' count as equal. An empty or "\\" stored value counts as no earlier group, and the
        ' message then reads Assigned; otherwise a blank box gives Removed and any other text
        ' gives Changed.
        If StringSafe(Project(PCurrent).AccessGroup).Replace("\", "") <> StringSafe(ComboBox14.Text) Then
            If String.IsNullOrEmpty(Project(PCurrent).AccessGroup) Or Project(PCurrent).AccessGroup = "\\" Then
                DescripChanges &= "Assigned Outside Group Access to (" & ComboBox14.Text & ")." & CrLf
                NewMessage &= UserName & " Assigned Outside Group Access to (" & ComboBox14.Text & ") on " & NewNow & "." & CrLf
            Else
                If String.IsNullOrWhiteSpace(ComboBox14.Text) Then
                    DescripChanges &= "Removed Outside Group Access from (" & Project(PCurrent).AccessGroup.Replace("\", "") & ")." & CrLf
                    NewMessage &= UserName & " Removed Outside Group Access from (" & Project(PCurrent).AccessGroup.Replace("\", "") & ") on " & NewNow & "." & CrLf
                Else
                    DescripChanges &= "Changed Outside Group Access from (" & Project(PCurrent).AccessGroup.Replace("\", "") & ") to (" & ComboBox14.Text & ")." & CrLf
                    NewMessage &= UserName & " Changed Outside Group Access from (" & Project(PCurrent).AccessGroup.Replace("\", "") & ") to (" & ComboBox14.Text & ") on " & NewNow & "." & CrLf
                End If
            End If
            ' Whenever the group differs it is wrapped in backslashes again, so clearing the box
            ' stores "\\", which the check above later treats as no group.
            Project(PCurrent).AccessGroup = "\" & ComboBox14.Text.Trim & "\"

        End If
        ' The log and all accepted field changes are applied to the in-memory project before
        ' either save path runs, and they stay whether or not the server accepts them.
        Project(PCurrent).Log &= NewMessage

        ' If no change was accepted, nothing is saved or shown. With IEditMode off, the changes
        ' are shown and UpdateProject is called directly, without the server request or the
        ' resource email.
        If String.IsNullOrEmpty(DescripChanges) Then
        ElseIf IEditMode = False Then
            MsgBox(DescripChanges)
            UpdateProject(PCurrent, True, False)
        Else
            Dim TempType As String
            TempType = GetUpdateType()
            ' Request layout: the command and project number, then sections split by Chr(3):
            ' update type, the 27 assignees joined by Chr(2), the log lines, the development
            ' location and the access group. Assignees go in the order listed here, not the
            ' MyControls order, so the receiving side depends on this sequence.
            TempString = "UPDATE_ASSIGNEES " & Project(PCurrent).Number & Chr(3) & TempType & Chr(3)
            TempString &= Project(PCurrent).AssignedBizDev & Chr(2) _
                            & Project(PCurrent).AssignedBizTech & Chr(2) _
                            & Project(PCurrent).AssignedChannel & Chr(2) _
                            & Project(PCurrent).AssignedCS & Chr(2) _
                            & Project(PCurrent).AssignedEngineer & Chr(2) _
                            & Project(PCurrent).AssignedEngineer2 & Chr(2) _
                            & Project(PCurrent).AssignedEurope & Chr(2) _
                            & Project(PCurrent).AssignedFinance & Chr(2) _
                            & Project(PCurrent).AssignedMarketing & Chr(2) _
                            & Project(PCurrent).AssignedMfgEngineer & Chr(2) _
                            & Project(PCurrent).AssignedMolding & Chr(2) _
                            & Project(PCurrent).AssignedOther & Chr(2) _
                            & Project(PCurrent).AssignedOther2 & Chr(2) _
                            & Project(PCurrent).AssignedOther3 & Chr(2) _
                            & Project(PCurrent).AssignedOther4 & Chr(2) _
                            & Project(PCurrent).AssignedProduction & Chr(2) _
                            & Project(PCurrent).AssignedProgramManager & Chr(2) _
                            & Project(PCurrent).AssignedProjectManager & Chr(2) _
                            & Project(PCurrent).AssignedPurchasing & Chr(2) _
                            & Project(PCurrent).AssignedQuality & Chr(2) _
                            & Project(PCurrent).AssignedSales & Chr(2) _
                            & Project(PCurrent).AssignedSales2 & Chr(2) _
                            & Project(PCurrent).AssignedSalesAdmin & Chr(2) _
                            & Project(PCurrent).AssignedTraining & Chr(2) _
                            & Project(PCurrent).AssignedValidation & Chr(2) _
                            & Project(PCurrent).AssignedRMA & Chr(2) _
                            & Project(PCurrent).AssignedEventCoordinator

            ' Carriage returns are removed and line feeds become Chr(4), so the log text has no
            ' line breaks inside the request; each CrLf-ended log line becomes its text followed
            ' by Chr(4).
            TempString &= Chr(3) & NewMessage.Replace(Chr(13), "").Replace(Chr(10), Chr(4))

            TempString &= Chr(3) & StringSafe(Project(PCurrent).DevLocation)

            TempString &= Chr(3) & StringSafe(Project(PCurrent).AccessGroup)

            Dim TempAnswer As String = ""
            Try
                ' If the call throws, TempAnswer stays empty, so after this error box the OK test
                ' below fails and the second error message is shown as well.
                TempAnswer = GetDataGeneral(TempString, 30)
            Catch ex As Exception
                MsgBox("Error -14444:  Unable to update assignment data." & CrLf & ex.Message)
            End Try
            ' Only a reply that begins with OK counts as success; the resource email is then sent
            ' once and the flag cleared before the project is refreshed.
            If TempAnswer.StartsWith("OK") Then
                If ResourceUpdate Then
                    SendResourceUpdateEmail()
                    ResourceUpdate = False
                End If
                MsgBox(DescripChanges)
                UpdateProject(PCurrent, True, False)
            Else
                MsgBox("Error -S14445:  Unable to update assignments." & CrLf & TempAnswer)
            End If
        End If

        ' Reached on every path that got past the guards, including when no change was accepted;
        ' both buttons are disabled and the edit flag is cleared.
        Button12.Enabled = False
        Button13.Enabled = False
        AssignedChanged = False

    End Sub
End Class
