' Manages the administrator settings screens for user permissions, outside groups, meeting rooms,
' project types and per-project-type employee lists, plus the approver step of saving a new
' project entry. Each change goes out as an "UPDATE_SETTINGS ..." command through UpdateSettings,
' which runs only for admins or reserve admins and treats a reply starting with "+" as success.
' Client-side lists such as ProductFamilies, Rooms and OutsideGroupList are backslash-enclosed
' strings, rebuilt from the list boxes after every add or delete. User editing switches between a
' browse mode and an edit mode through EnableUserEdit. After a user save or delete,
' TriggerLoadSettings makes the next user selection reload settings through Form1.LoadSettings
' before the Users strings are read.
Imports System.Net.Mail
Imports GanttChart
Imports System.Windows.Forms.Calendar
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Runtime.CompilerServices 'Add for extension method declaration
Imports System.Collections.Generic
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Linq
Imports System.Text.RegularExpressions
Imports System.Text.Encoding
Imports System.ComponentModel
Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the form from project entry to the approver step: CantQuit is set, the earlier groups
    ''' and controls are locked or hidden, and the approver controls are shown. Nothing changes if
    ''' no project type is selected in ListBox5.
    ''' </summary>
    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        'Save new user
        'make sure they have selected a project first
        If ListBox5.SelectedIndex < 0 Then
            MsgBox("Please select a project type before continuing.")
            Exit Sub
        End If
        CantQuit = True
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        GroupBox3.Enabled = False
        GroupBox5.Enabled = False
        GroupBox8.Enabled = False
        TextBox4.Visible = False
        ListBox4.Visible = False
        Button11.Visible = False
        Button12.Visible = False
        Label10.Visible = False
        Button13.Enabled = False
        Button14.Enabled = False
        TextBox5.Enabled = False
        Button23.Visible = False
        Button3.Visible = False
        ListBox5.Enabled = False
        Label13.Text = "Select Approver:"
        Label13.Visible = True
        TextBox3.Visible = True
        Button6.Visible = True
        Button7.Visible = True
        ListBox6.Visible = True
        Button15.Visible = True
        ListBox6.Items.Clear()
        ' AltApp entries have the form TYPE\NAME, and only names whose type matches the selected
        ' project type are listed. For example, "PUMPS\JOE" adds JOE when PUMPS is selected. The
        ' trailing backslash in the prefix stops PUMP from matching "PUMPS\JOE".
        If AltAppCount > 0 Then 'Populate alternate approver dropdown
            For i = 0 To AltApp.Length - 1
                If String.IsNullOrEmpty(AltApp(i)) Then Continue For
                If AltApp(i).StartsWith(Stringize(ListBox5.SelectedItem) & "\") Then ListBox6.Items.Add(AltApp(i).Split("\")(1))
            Next
        End If
    End Sub

    ''' <summary>
    ''' The button branches on its caption, which EnableUserEdit sets: "Edit" enters edit mode for
    ''' the selected user, and any other caption saves the checkbox state as one command.
    ''' </summary>
    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click
        'User edit
        If Button26.Text = "Edit" Then '---Edit---
            If String.IsNullOrWhiteSpace(Stringize(ListBox10.SelectedItem)) Then
                MsgBox("Please select a user to edit before continuing.")
                Exit Sub
            End If
            'turn on all the checkboxes
            LockTab = 2
            ' Passing False enables the permission checkboxes and disables the user list, so the
            ' selection cannot change while editing. The new-user box is cleared because the save
            ' path uses the list selection first.
            EnableUserEdit(False)
            TextBox19.Text = ""
            Exit Sub
        Else '--Save---
            'get user name
            Dim TempName2 As String = ""
            If Not String.IsNullOrWhiteSpace(Stringize(ListBox10.SelectedItem)) Then
                TempName2 = ListBox10.SelectedItem.ToString
            ElseIf Not String.IsNullOrWhiteSpace(TextBox19.Text) Then
                TempName2 = TextBox19.Text.Trim.ToUpper
            Else
                Exit Sub
            End If
            'get user permissions
            Dim UserCmd As String = "UPDATE_SETTINGS USER ADD " & TempName2 & " " & Char.ConvertFromUtf32(2)
            If CheckBox25.Checked Then UserCmd &= "ADMN " & TempName2 & "" & Char.ConvertFromUtf32(4)
            If CheckBox26.Checked Then UserCmd &= "ECOA " & TempName2 & "" & Char.ConvertFromUtf32(4)
            If CheckBox27.Checked Then UserCmd &= "ENGR " & TempName2 & "" & Char.ConvertFromUtf32(4)
            If CheckBox28.Checked Then UserCmd &= "PURC " & TempName2 & "" & Char.ConvertFromUtf32(4)
            If CheckBox29.Checked Then UserCmd &= "PROD " & TempName2 & "" & Char.ConvertFromUtf32(4)
            If CheckBox30.Checked Then UserCmd &= "SALE " & TempName2 & "" & Char.ConvertFromUtf32(4)
            If CheckBox31.Checked Then UserCmd &= "MKTG " & TempName2 & "" & Char.ConvertFromUtf32(4)
            If CheckBox32.Checked Then UserCmd &= "PRCE " & TempName2 & "" & Char.ConvertFromUtf32(4)
            If CheckBox33.Checked Then UserCmd &= "QUAL " & TempName2 & "" & Char.ConvertFromUtf32(4)
            If CheckBox47.Checked Then UserCmd &= "BIZD " & TempName2 & "" & Char.ConvertFromUtf32(4)
            If CheckBox48.Checked Then UserCmd &= "FINA " & TempName2 & "" & Char.ConvertFromUtf32(4)
            'limited admin
            If CheckBox34.Checked And String.IsNullOrWhiteSpace(Stringize(ComboBox3.SelectedItem)) Then
                MsgBox("You selected Limited Administrator category, but didn't select a limited administrator group.  Please correct before proceeding.")
                Exit Sub
            End If
            If CheckBox35.Checked And String.IsNullOrWhiteSpace(Stringize(ComboBox4.SelectedItem)) Then
                MsgBox("You selected Approver category, but didn't select a project type for approval.  Please correct before proceeding.")
                Exit Sub
            End If
            If CheckBox36.Checked And String.IsNullOrWhiteSpace(Stringize(ComboBox5.SelectedItem)) Then
                MsgBox("You selected Outside Group category, but didn't select the outside group this user belongs to.  Please correct before proceeding.")
                Exit Sub
            End If
            ' Limited admin and outside group entries pair the name with the group as NAME|GROUP,
            ' the form parsed in ListBox10_SelectedIndexChanged. Approver entries use TYPE\NAME,
            ' the same form Button23_Click filters on.
            If CheckBox34.Checked Then UserCmd &= "LADM " & TempName2 & "|" & ComboBox3.SelectedItem.ToString & "" & Char.ConvertFromUtf32(4)
            If CheckBox35.Checked Then UserCmd &= "ALAP " & ComboBox4.SelectedItem.ToString & "\" & TempName2 & "" & Char.ConvertFromUtf32(4)
            If CheckBox36.Checked Then UserCmd &= "OTGR " & TempName2 & "|" & ComboBox5.SelectedItem.ToString & "" & Char.ConvertFromUtf32(4)
            ' If no category was checked, the command still ends with code 2, so a plain USER
            ' entry is added and the command always carries at least one entry for the user.
            If UserCmd.EndsWith(Char.ConvertFromUtf32(2)) Then UserCmd &= "USER " & TempName2 & "" & Char.ConvertFromUtf32(4)
            ' Returns to browse mode before sending. TriggerLoadSettings then makes the next
            ' ListBox10 selection reload settings through Form1.LoadSettings before the checkboxes
            ' are read again.
            EnableUserEdit(True)
            'turn off all the checkboxes
            'run command
            UpdateSettings(UserCmd)
            TriggerLoadSettings = True
            LockTab = -1
            TextBox19.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' True is browse mode: the user list, new-user box and buttons are active, the captions read
    ''' Edit and Delete, and the permission checkboxes and dropdowns are disabled. False is the
    ''' reverse, with captions Save and Cancel. Button26 and Button27 branch on these captions, so
    ''' the captions must stay in step with them. For non-admins the call does nothing, and the
    ''' controls stay as they were.
    ''' </summary>
    Friend Sub EnableUserEdit(OnOff As Boolean)
        If Not IsAdmin And Not IsReserveAdmin Then Exit Sub
        GroupBox11.Enabled = OnOff
        GroupBox12.Enabled = OnOff
        CheckBox37.Enabled = OnOff
        ListBox10.Enabled = OnOff
        TextBox19.Enabled = OnOff
        Button35.Enabled = OnOff
        Button25.Enabled = OnOff
        TextBox19.Enabled = OnOff
        If Not OnOff Then
            Button26.Text = "Save"
            Button27.Text = "Cancel"
        Else
            Button26.Text = "Edit"
            Button27.Text = "Delete"
        End If
        CheckBox25.Enabled = Not OnOff
        CheckBox26.Enabled = Not OnOff
        CheckBox27.Enabled = Not OnOff
        CheckBox28.Enabled = Not OnOff
        CheckBox29.Enabled = Not OnOff
        CheckBox30.Enabled = Not OnOff
        CheckBox31.Enabled = Not OnOff
        CheckBox32.Enabled = Not OnOff
        CheckBox33.Enabled = Not OnOff
        CheckBox34.Enabled = Not OnOff
        CheckBox35.Enabled = Not OnOff
        CheckBox36.Enabled = Not OnOff
        CheckBox47.Enabled = Not OnOff
        CheckBox48.Enabled = Not OnOff
        ComboBox3.Enabled = Not OnOff
        ComboBox4.Enabled = Not OnOff
        ComboBox5.Enabled = Not OnOff
    End Sub

    ''' <summary>
    ''' Returns False for the key codes to let through (digits 48-57, and codes 8 and 46) and True
    ''' for every other code.
    ''' </summary>
    Private Function TrapKey3(KCode As Integer) As Boolean
        '0-9 = 48-57
        If KCode >= 48 And KCode <= 57 Or KCode = 8 Or KCode = 46 Then Return False Else Return True
    End Function

    ''' <summary>
    ''' Fills the permission checkboxes from the Users strings for the selected name. Button25_Click
    ''' also calls it directly with no selection, to reset the controls for a new user.
    ''' </summary>
    Private Sub ListBox10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox10.SelectedIndexChanged
        'settings user permission tab
        'when selected user changes in the dropdown
        If TriggerLoadSettings = True Then
            Form1.LoadSettings()
            TriggerLoadSettings = False
        End If
        Dim TempName As String = Stringize(ListBox10.SelectedItem).Trim.ToUpper
        ' Users category strings enclose each name in backslashes, so searching for \NAME\ avoids
        ' partial hits: "\AL\" does not match inside "\ALAN\".
        Dim TempName2 As String = "\" & TempName & "\"
        CheckBox25.Checked = Users.Admin.Contains(TempName2)
        CheckBox26.Checked = Users.ECOAdmin.Contains(TempName2)
        CheckBox27.Checked = Users.Engineer.Contains(TempName2)
        CheckBox28.Checked = Users.Purchasing.Contains(TempName2)
        CheckBox29.Checked = Users.Production.Contains(TempName2)
        CheckBox30.Checked = Users.Sales.Contains(TempName2)
        CheckBox31.Checked = Users.Marketing.Contains(TempName2)
        CheckBox32.Checked = Users.Pricing.Contains(TempName2)
        CheckBox33.Checked = Users.Quality.Contains(TempName2)
        CheckBox47.Checked = Users.BizDev.Contains(TempName2)
        CheckBox48.Checked = Users.Finance.Contains(TempName2)
        'set to default
        CheckBox34.Checked = False
        ComboBox3.SelectedItem = Nothing
        CheckBox35.Checked = False
        ComboBox4.SelectedItem = Nothing
        CheckBox36.Checked = False
        ComboBox5.SelectedItem = Nothing
        'if user is in limited admin then set appropriately
        If ("\" & Users.LimitedAdmin).Contains("\" & TempName & "|") Then
            Dim tempstr As Integer = InStr(Users.LimitedAdmin, "\" & TempName & "|")
            ComboBox3.Text = Users.LimitedAdmin.Substring(tempstr).Split("|")(1).Split("\")(0)
            If Not String.IsNullOrWhiteSpace(ComboBox3.Text) Then CheckBox34.Checked = True
        End If
        'if user is in alt app then set appropriately
        If AltApp IsNot Nothing AndAlso AltApp.Length > 0 Then
            For i = 0 To AltApp.Length - 1
                If String.IsNullOrWhiteSpace(AltApp(i)) Then Continue For
                If Not AltApp(i).Contains("\") Then Continue For
                If AltApp(i).Split("\")(1) = TempName Then
                    CheckBox35.Checked = True
                    ComboBox4.Text = AltApp(i).Split("\")(0)
                    Exit For
                End If
            Next
        End If
        'if user is in outside group then set appropriately
        If Users.OutsideGroup.Contains("\" & TempName & "|") Then
            Dim tempstr As Integer = InStr(Users.OutsideGroup, "\" & TempName & "|")
            ComboBox5.Text = Users.OutsideGroup.Substring(tempstr).Split("|")(1).Split("\")(0)
            If Not String.IsNullOrWhiteSpace(ComboBox5.Text) Then CheckBox36.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every settings list and dropdown from the client-side strings, then copies the
    ''' meeting, mail and lockout settings to their controls. Lists are cleared first so repeated
    ''' calls do not duplicate items, and the user tab ends in browse mode.
    ''' </summary>
    Friend Sub SetUpForms()
        'Settings tab, populate items
        'Settings tab, user permission tab
        ListBox10.Items.Clear()
        ComboBox3.Items.Clear()
        'settings tab, project type tab
        ListBox13.Items.Clear()
        'settings tab, labwork tab
        ListBox17.Items.Clear()
        'settings tab, meeting room tab
        ListBox14.Items.Clear()
        'settings tab, outside groups tab
        ListBox11.Items.Clear()
        'settings tab, all forms
        ComboBox5.Items.Clear()
        ComboBox4.Items.Clear()

        'settings tab, ddl and meeting room tab
        ListBox15.Items.Clear()
        ListBox19.Items.Clear()
        ListBox16.Items.Clear()
        'Settings tab, user permission tab
        For Each Item In Users.All.Split({"\"c}, StringSplitOptions.RemoveEmptyEntries)
            ListBox10.Items.Add(Item)
        Next
        'Settings tab, populate items
        For Each Item In ProductFamilies.Split({"\"c}, StringSplitOptions.RemoveEmptyEntries)
            ComboBox3.Items.Add(Item)
            'Settings tab, project type tab
            ListBox13.Items.Add(Item)
            'settings tab, labwork tab
            ListBox17.Items.Add(Item)
            'all forms
            ComboBox4.Items.Add(Item)
        Next
        EnableUserEdit(True)

        'settings tab, meeting room tab
        For Each Item In Rooms.Split({"\"c}, StringSplitOptions.RemoveEmptyEntries)
            ListBox14.Items.Add(Item)
        Next

        'settings tab, outside groups tab
        For Each Item In OutsideGroupList.Split("\")
            If String.IsNullOrWhiteSpace(Item) Then Continue For
            ' Beyond plain whitespace, entries made only of characters with code 0 are skipped
            ' too.
            If String.IsNullOrWhiteSpace(Item.Replace(Char.ConvertFromUtf32(0), "")) Then Continue For
            ComboBox5.Items.Add(Item)
            ListBox11.Items.Add(Item)
        Next

        'settings tab, ddl and meeting room tab
        For Each Item In DevLoc.Split("\")
            If String.IsNullOrWhiteSpace(Item) Then Continue For
            ListBox15.Items.Add(Item)
        Next
        'settings tab, cache server tab
        For Each Item In CacheServerList.Split("\")
            If String.IsNullOrWhiteSpace(Item) Then Continue For
            ListBox19.Items.Add(Item)
        Next
        'settings tab, program type tab
        For Each Item In ProgramTypes.Split("\")
            If String.IsNullOrWhiteSpace(Item) Then Continue For
            ListBox16.Items.Add(Item)
        Next
        ' The first letter of Interval picks the radio button, and any other letter leaves all
        ' three as they were. Interval must not be empty here, or Substring throws.
        Select Case MeetingSpec.Interval.Substring(0, 1)
            Case "D"
                RadioButton14.Checked = True
            Case "W"
                RadioButton13.Checked = True
            Case "M"
                RadioButton12.Checked = True
        End Select
        CheckBox46.Checked = MeetingSpec.AT1
        CheckBox45.Checked = MeetingSpec.AT2
        CheckBox44.Checked = MeetingSpec.AT3
        CheckBox43.Checked = MeetingSpec.PT1
        CheckBox42.Checked = MeetingSpec.PT2
        CheckBox41.Checked = MeetingSpec.PT3
        CheckBox40.Checked = MeetingSpec.HT1
        CheckBox39.Checked = MeetingSpec.HT2
        CheckBox38.Checked = MeetingSpec.HT3

        TextBox29.Text = EmailDomain
        TextBox30.Text = MailServer
        CheckBox37.Checked = Lockout
    End Sub

    ''' <summary>
    ''' The caption decides the action. Cancel leaves edit mode without sending anything, and the
    ''' checkboxes keep the unsaved values until another user is selected. Delete asks for
    ''' confirmation and removes the selected user.
    ''' </summary>
    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click
        'settings, user tab, cancel edit
        If Button27.Text.ToUpper = "CANCEL" Then
            EnableUserEdit(True)
            TextBox19.Text = ""
            Exit Sub
        End If
        'settings, user tab, delete user
        If Not String.IsNullOrWhiteSpace(Stringize(ListBox10.SelectedItem)) Then
            If MsgBoxResult.No = MsgBox("Are you sure you want to delete user " & ListBox10.SelectedItem.ToString & "?" & CrLf & CrLf & "This will affect any project this user is assigned to.", MsgBoxStyle.YesNo) Then Exit Sub
            Dim UserCmd As String = "UPDATE_SETTINGS USER DELETE " & ListBox10.SelectedItem.ToString
            ' The list entry is removed before the command is sent and is not put back after a
            ' failed reply. TriggerLoadSettings makes the next selection reload settings.
            ListBox10.Items.Remove(ListBox10.SelectedItem)
            UpdateSettings(UserCmd)
            TriggerLoadSettings = True
        End If
    End Sub

    ''' <summary>
    ''' Names are cleaned and upper-cased to match the list. An existing name is selected and passed
    ''' straight to Button26_Click, whose caption is still Edit, so it enters edit mode. A new name
    ''' clears the selection and the checkboxes, so the later save takes the name from TextBox19.
    ''' </summary>
    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        'settings user permission tab, it's new user button
        TextBox19.Text = CleanInputAll(TextBox19.Text.Trim.ToUpper)
        If String.IsNullOrEmpty(TextBox19.Text) Then Exit Sub
        If ListBox10.Items.Contains(TextBox19.Text) Then
            If MsgBoxResult.No = MsgBox("Duplicate name cannot be entered.  Do you wish to edit permissions for this existing user?", MsgBoxStyle.YesNo) Then Exit Sub
            ListBox10.SelectedItem = TextBox19.Text
            ' Scrolls the list so the selected user is the top visible row.
            ListBox10.TopIndex = ListBox10.SelectedIndex
            Button26_Click(Nothing, Nothing)
            Exit Sub
        End If
        ListBox10.SelectedItem = Nothing
        ListBox10_SelectedIndexChanged(Nothing, Nothing)
        EnableUserEdit(False)
    End Sub

    ''' <summary>
    ''' Outside groups, meeting rooms and project types are added and deleted by one pattern: clean,
    ''' trim and upper-case the input, reject names already in the list, update the list, send the
    ''' command, then rebuild the client string from the list.
    ''' </summary>
    Private Sub Button29_Click(sender As Object, e As EventArgs) Handles Button29.Click
        'settings tab, add outside group button
        TextBox20.Text = CleanInputAll(TextBox20.Text)
        If String.IsNullOrWhiteSpace(TextBox20.Text) Then
            MsgBox("Please enter an outside group to add before continuing.")
            Exit Sub
        End If
        TextBox20.Text = TextBox20.Text.Trim.ToUpper
        If ListBox11.Items.Contains(TextBox20.Text) Then
            MsgBox("Duplicate item not added")
            Exit Sub
        End If
        ListBox11.Items.Add(TextBox20.Text)
        ComboBox5.Items.Add(TextBox20.Text) 'add to the combobox
        ' Spaces are replaced by the character with code 5 before the name is appended to the
        ' command, so "NEW GROUP" is sent as NEW, code 5, GROUP.
        Dim OutCmd As String = "UPDATE_SETTINGS OUTSIDE_GROUP ADD " & TextBox20.Text.Replace(" ", Char.ConvertFromUtf32(5)) 'for spaces within text
        UpdateSettings(OutCmd)
        'set outside group list that is used on all forms
        Dim outlist As String = "\"
        For Each Item As String In ListBox11.Items
            outlist &= Item + "\"
        Next
        OutsideGroupList = outlist
        TextBox20.Text = ""
    End Sub

    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click
        'delete selected outside group here
        If String.IsNullOrWhiteSpace(Stringize(ListBox11.SelectedItem)) Then
            MsgBox("please select an outside group to delete before continuing.")
            Exit Sub
        End If
        Dim SelectedResult = Stringize(ListBox11.SelectedItem)
        If MsgBoxResult.No = MsgBox("Are you sure you want to delete outside group " & SelectedResult & "?" & CrLf & "This cannot be undone.", MsgBoxStyle.YesNo) Then Exit Sub
        ListBox11.Items.Remove(ListBox11.SelectedItem)
        ' The combo box entry is removed by its text, because the combo box and the list hold
        ' separate collections.
        ComboBox5.Items.Remove(SelectedResult) 'remove from the combobox as well
        Dim OutCmd As String = "UPDATE_SETTINGS OUTSIDE_GROUP DELETE " & SelectedResult.Replace(" ", Char.ConvertFromUtf32(5)) 'for spaces within text
        UpdateSettings(OutCmd)
        'set outside group list that is used on all forms
        Dim outlist As String = "\"
        For Each Item As String In ListBox11.Items
            outlist &= Item + "\"
        Next
        OutsideGroupList = outlist
    End Sub

    ''' <summary>
    ''' Being Shared, it can be called without a Form6 instance. It does nothing for users who are
    ''' neither admin nor reserve admin, and any list changes the caller already made stay in place.
    ''' An exception from GetDataGeneral becomes the reply text, so it is reported like a rejected
    ''' reply.
    ''' </summary>
    Friend Shared Sub UpdateSettings(OutCmd As String)
        If Not IsAdmin And Not IsReserveAdmin Then Exit Sub
        Dim ReplyMsg As String
        Try
            ReplyMsg = GetDataGeneral(OutCmd, 30)
        Catch ex As Exception
            ReplyMsg = ex.Message
        End Try
        ' Only a reply starting with "+" counts as success. Anything else, including an exception
        ' message, is shown to the user.
        If Not ReplyMsg.StartsWith("+") Then MsgBox("Unable to update settings:" & CrLf & ReplyMsg)
    End Sub

    ''' <summary>
    ''' Meeting rooms are kept in Rooms as a backslash-enclosed string, rebuilt after each change.
    ''' </summary>
    Private Sub Button38_Click(sender As Object, e As EventArgs) Handles Button38.Click
        'settings tab, add meeting room button
        TextBox23.Text = CleanInputAll(TextBox23.Text)
        If String.IsNullOrWhiteSpace(TextBox23.Text) Then
            MsgBox("Please enter a meeting room to add before continuing.")
            Exit Sub
        End If
        TextBox23.Text = TextBox23.Text.Trim.ToUpper
        If ListBox14.Items.Contains(TextBox23.Text) Then
            MsgBox("Duplicate item not added")
            Exit Sub
        End If
        ListBox14.Items.Add(TextBox23.Text)
        Dim OutCmd As String = "UPDATE_SETTINGS MEETING_ROOM ADD " & TextBox23.Text.Replace(" ", Char.ConvertFromUtf32(5)) 'for spaces within text
        UpdateSettings(OutCmd)
        'rooms name list stored on client for use on all forms
        Dim RoomList As String = "\"
        For Each Item As String In ListBox14.Items
            RoomList &= Item & "\"
        Next
        Rooms = RoomList
        TextBox23.Text = ""
    End Sub

    Private Sub Button36_Click(sender As Object, e As EventArgs) Handles Button36.Click
        'delete selected room here
        If String.IsNullOrWhiteSpace(Stringize(ListBox14.SelectedItem)) Then
            MsgBox("please select a meeting room to delete before continuing.")
            Exit Sub
        End If
        Dim SelectedResult = Stringize(ListBox14.SelectedItem)
        If MsgBoxResult.No = MsgBox("Are you sure you want to delete meeting room " & SelectedResult & "?" & CrLf & "This cannot be undone.", MsgBoxStyle.YesNo) Then Exit Sub
        ListBox14.Items.Remove(ListBox14.SelectedItem)
        Dim OutCmd As String = "UPDATE_SETTINGS MEETING_ROOM DELETE " & SelectedResult.Replace(" ", Char.ConvertFromUtf32(5)) 'for spaces within text
        UpdateSettings(OutCmd)
        'rooms name list stored on client for use on all forms
        Dim RoomList As String = "\"
        For Each Item As String In ListBox14.Items
            RoomList &= Item + "\"
        Next
        Rooms = RoomList
    End Sub

    ''' <summary>
    ''' Project types are stored in ProductFamilies, which SetUpForms also uses to fill the limited
    ''' admin, labwork and approver lists.
    ''' </summary>
    Private Sub Button34_Click(sender As Object, e As EventArgs) Handles Button34.Click
        'settings tab, add project type button
        TextBox22.Text = CleanInputAll(TextBox22.Text)
        If String.IsNullOrWhiteSpace(TextBox22.Text) Then
            MsgBox("Please enter a project type to add before continuing.")
            Exit Sub
        End If
        TextBox22.Text = TextBox22.Text.Trim.ToUpper
        If ListBox13.Items.Contains(TextBox22.Text) Then
            MsgBox("Duplicate item not added")
            Exit Sub
        End If
        ListBox13.Items.Add(TextBox22.Text)
        Dim OutCmd As String = "UPDATE_SETTINGS PROJECT_TYPE ADD " & TextBox22.Text.Replace(" ", Char.ConvertFromUtf32(5)) 'for spaces within text
        UpdateSettings(OutCmd)
        'set product family list stored at client
        Dim prodfam As String = "\" 'list starts with \ so every item is enclosed by \
        For Each Item As String In ListBox13.Items
            prodfam &= Item + "\"
        Next
        ProductFamilies = prodfam
        TextBox22.Text = ""
    End Sub

    ''' <summary>
    ''' Deleting a type leaves its LAPR entry as it was; only the list and ProductFamilies change.
    ''' </summary>
    Private Sub Button33_Click(sender As Object, e As EventArgs) Handles Button33.Click
        'delete selected project type here
        If String.IsNullOrWhiteSpace(Stringize(ListBox13.SelectedItem)) Then
            MsgBox("please select a project type to delete before continuing.")
            Exit Sub
        End If
        Dim SelectedResult = Stringize(ListBox13.SelectedItem)
        If MsgBoxResult.No = MsgBox("Are you sure you want to delete project type " & SelectedResult & "?" & CrLf & "Existing projects with this project type will need to be individually updated.", MsgBoxStyle.YesNo) Then Exit Sub
        ListBox13.Items.Remove(ListBox13.SelectedItem)
        Dim OutCmd As String = "UPDATE_SETTINGS PROJECT_TYPE DELETE " & SelectedResult.Replace(" ", Char.ConvertFromUtf32(5)) 'for spaces within text
        UpdateSettings(OutCmd)
        'set product family list stored at client
        Dim prodfam As String = "\" 'list starts with \ so every item is enclosed by \
        For Each Item As String In ListBox13.Items
            prodfam &= Item + "\"
        Next
        ProductFamilies = prodfam
    End Sub

    ''' <summary>
    ''' Adds an employee to the list for the project type selected in ListBox13. The command sends
    ''' the type and the employee separated by the character with code 2, each with spaces replaced
    ''' by code 5.
    ''' </summary>
    Private Sub Button37_Click(sender As Object, e As EventArgs) Handles Button37.Click
        'settings tab, Lab approved parts tab, add employee button
        TextBox21.Text = CleanInputAll(TextBox21.Text)
        If String.IsNullOrWhiteSpace(TextBox21.Text) Then
            MsgBox("Please enter an employee to add before continuing.")
            Exit Sub
        End If
        If String.IsNullOrWhiteSpace(Stringize(ListBox13.SelectedItem)) Then
            MsgBox("Please select a project type to add employees to before continuing.  Note that if employees are added to a project type, then only the employees added will be able to view that project type.")
            Exit Sub
        End If
        TextBox21.Text = TextBox21.Text.Trim.ToUpper
        If ListBox12.Items.Contains(TextBox21.Text) Then
            MsgBox("Duplicate item not added")
            Exit Sub
        End If
        ListBox12.Items.Add(TextBox21.Text)
        Dim OutCmd As String = "UPDATE_SETTINGS LAPR ADD " & ListBox13.SelectedItem.ToString.Replace(" ", Char.ConvertFromUtf32(5)) & Char.ConvertFromUtf32(2) & TextBox21.Text.Replace(" ", Char.ConvertFromUtf32(5)) 'for spaces within text
        UpdateSettings(OutCmd)
        'set lab approved employee list stored on client
        Dim parts As String = "\"
        For Each item As String In ListBox12.Items
            parts &= item & "\"
        Next
        Dim ItemFound = False
        For i = 0 To LAPR.Length - 1
            If Not String.IsNullOrEmpty(LAPR(i)) Then
                If LAPR(i).StartsWith("\\" & ListBox13.SelectedItem.ToString & "\\") Then
                    LAPR(i) = "\\" & ListBox13.SelectedItem.ToString & "\" & parts
                    ItemFound = True
                    Exit For
                End If
            End If
        Next
        ' With no entry yet for this type, ReDim Preserve grows the array by one slot, since VB
        ' array bounds are upper indexes. The new entry goes in that last slot.
        If Not ItemFound Then
            ReDim Preserve LAPR(LAPR.Length)
            LAPR(LAPR.Length - 1) = "\\" & ListBox13.SelectedItem.ToString & "\" & parts
        End If
        TextBox21.Text = ""
    End Sub

    ''' <summary>
    ''' Shows the employee list stored in LAPR for the selected project type. The list is cleared
    ''' first, so an empty selection or a missing entry leaves it empty.
    ''' </summary>
    Private Sub ListBox13_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox13.SelectedIndexChanged
        'settings tab, lab approved parts tab
        'reset list
        ListBox12.Items.Clear()
        'exit if selected item is blank
        If String.IsNullOrEmpty(Stringize(ListBox13.SelectedItem)) Then Exit Sub
        'if lapr list isn't populated, exit
        If LAPR Is Nothing OrElse LAPR.Length < 1 Then Exit Sub
        'find the lapr item
        For i = 0 To LAPR.Length - 1
            If Not String.IsNullOrEmpty(StringSafe(LAPR(i))) Then
                If LAPR(i).StartsWith("\\" & ListBox13.SelectedItem.ToString & "\\") Then
                    ' The prefix \\TYPE\\ is the type length plus four characters, so Substring
                    ' skips it. For type AB and entry "\\AB\\JO\KIM\", Substring(6) gives
                    ' "JO\KIM\", which splits into JO, KIM and an empty piece that is skipped.
                    Dim NameArray As String() = LAPR(i).Substring(4 + ListBox13.SelectedItem.ToString.Length).Split("\")
                    For Each Item In NameArray
                        If Not String.IsNullOrWhiteSpace(Item) Then ListBox12.Items.Add(Item)
                    Next
                End If
            End If
        Next
    End Sub

End Class
