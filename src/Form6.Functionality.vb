' Administers the application's setting lists. These cover restricted-access employees per project
' type, program types, server addresses, development locations, initiatives, the email settings
' and the meeting schedule. Most add and delete handlers change a list box first, then send an
' UPDATE_SETTINGS command to UpdateSettings with spaces turned into ChrW(5), then rebuild the
' matching live backslash-delimited string from the list box. A second group of handlers edits
' ListBox7, ListBox8 and ListBox9 through AddUser and sets SaveMe instead of sending commands. The
' list box is the source for each rebuild, except Initiatives and LAPR, which are edited in place.
Imports System.IO

Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes the selected employee from the restricted-access list of the project type selected
    ''' in ListBox13, both in the stored settings and in the matching LAPR entry.
    ''' </summary>
    Private Sub Button35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button35.Click

        If String.IsNullOrEmpty(Stringize(ListBox12.SelectedItem)) Then
            MsgBox("Please select an employee to delete before continuing.")
            Exit Sub
        End If

        Dim u, cm, em As String
        ' The name is captured before the item is removed, because removal clears SelectedItem.
        u = Stringize(ListBox12.SelectedItem)
        If MsgBoxResult.No = MsgBox("Are you sure you want to remove employee " & u & " from restricted access project type " & ListBox13.SelectedItem.ToString & "?", vbYesNo) Then Exit Sub

        ListBox12.Items.Remove(ListBox12.SelectedItem)

        'update app settings 
        cm = "UPDATE_SETTINGS LAPR DELETE " & ListBox13.SelectedItem.ToString.Replace(" ", ChrW(5)) & ChrW(2) & u.Replace(" ", ChrW(5))
        UpdateSettings(cm)

        'update live settings
        em = "\"
        ' Rebuilds the remaining employees as "\a\b\"; if nobody is left, em stays "\".
        For Each x As String In ListBox12.Items
            em = em & x & "\"
        Next

        For x = 0 To LAPR.Length - 1
            ' Finds the LAPR entry for this project type by its "\\Type\\" prefix; only the first
            ' match is changed because of the Exit For.
            If Not String.IsNullOrEmpty(LAPR(x)) AndAlso LAPR(x).StartsWith("\\" & ListBox13.SelectedItem.ToString & "\\") Then

                ' Example: type "Web" with "Ann" and "Bob" remaining gives em "\Ann\Bob\", and the
                ' entry becomes "\\Web\\Ann\Bob\"; with no one left, the entry is blanked instead
                ' of keeping an empty list.
                If em <> "\" Then
                    LAPR(x) = "\\" & ListBox13.SelectedItem.ToString & "\" & em
                Else
                    LAPR(x) = ""
                End If
                Exit For
            End If
        Next


    End Sub

    ''' <summary>
    ''' Adds a program type. The text is cleaned and proper-cased before the duplicate check, so
    ''' "web app" and "WEB APP" both become "Web App" and count as the same item.
    ''' </summary>
    Private Sub Button41_Click(sender As Object, e As EventArgs) Handles Button41.Click

        TextBox25.Text = CleanInput(TextBox25.Text)
        If String.IsNullOrWhiteSpace(TextBox25.Text) Then

            MsgBox("Please enter a program type to add before continuing.")
            Exit Sub

        End If

        TextBox25.Text = StrConv(TextBox25.Text, vbProperCase)

        ' Items.Contains compares strings exactly, which is why the proper-casing above must
        ' happen first.
        If ListBox16.Items.Contains(TextBox25.Text) Then
            MsgBox("Duplicate item not added")
            Exit Sub
        Else
            ListBox16.Items.Add(TextBox25.Text)

            'update app settings 
            Dim s As String = "UPDATE_SETTINGS PROGRAM_TYPE ADD " & TextBox25.Text.Replace(" ", ChrW(5))
            UpdateSettings(s)
            'update live settings
            Dim t As String = "\"
            ' ProgramTypes is rebuilt from the whole list rather than appended to; for items "A"
            ' and "B" it becomes "\A\B\".
            For Each x As String In ListBox16.Items
                t = t & x & "\"
            Next
            ProgramTypes = t
            ' Clearing the box only after success leaves the text in place when a duplicate is
            ' rejected.
            TextBox25.Text = ""
        End If

    End Sub

    Private Sub Button40_Click(sender As Object, e As EventArgs) Handles Button40.Click

        ' Stringize turns a missing selection into something IsNullOrEmpty treats as empty, so
        ' nothing is deleted without a selection.
        If String.IsNullOrEmpty(Stringize(ListBox16.SelectedItem)) Then
            MsgBox("please select a project type to delete before continuing.")
            Exit Sub
        End If

        Dim u As String = Stringize(ListBox16.SelectedItem)

        ' Deleting a type only changes the list; projects already using it keep the old value, as
        ' the prompt warns.
        If MsgBoxResult.No = MsgBox("Are you sure you want to delete project type " & u & "?" & CrLf & "Existing projects with this program type will need to be individually updated.", vbYesNo) Then Exit Sub

        ListBox16.Items.Remove(ListBox16.SelectedItem)

        'update app settings 
        Dim s As String = "UPDATE_SETTINGS PROGRAM_TYPE DELETE " & u.Replace(" ", ChrW(5))
        ' The delete command uses the same ChrW(5) space encoding as the add command, so the
        ' stored value can be matched.
        UpdateSettings(s)
        'update live settings
        Dim t As String = "\"
        For Each x As String In ListBox16.Items
            t = t & x & "\"
        Next
        ProgramTypes = t

    End Sub


    Private Sub Button48_Click(sender As Object, e As EventArgs) Handles Button48.Click


        ' Server entries are upper-cased instead of proper-cased, so the duplicate check is
        ' effectively case-insensitive; keystrokes in TextBox28 are also filtered by TrapKey3
        ' through the shared KeyPress handler below.
        TextBox28.Text = CleanInput(TextBox28.Text)
        If String.IsNullOrWhiteSpace(TextBox28.Text) Then

            MsgBox("Please enter a server IPv4 address to add before continuing.")
            Exit Sub

        End If

        TextBox28.Text = TextBox28.Text.Trim.ToUpper()

        If ListBox19.Items.Contains(TextBox28.Text) Then
            MsgBox("Duplicate item not added")
            Exit Sub
        Else
            ListBox19.Items.Add(TextBox28.Text)

            'update app settings 
            Dim s As String = "UPDATE_SETTINGS SERVER_IP ADD " & TextBox28.Text.Replace(" ", ChrW(5))
            UpdateSettings(s)
            'update live settings
            Dim t As String = "\"
            For Each x As String In ListBox19.Items
                t = t & x & "\"
            Next
            ' CacheServerList is rebuilt in the same "\a\b\" form from the list box after each add
            ' or delete.
            CacheServerList = t
            TextBox28.Text = ""
        End If

    End Sub

    Private Sub Button47_Click(sender As Object, e As EventArgs) Handles Button47.Click


        If String.IsNullOrEmpty(Stringize(ListBox19.SelectedItem)) Then
            MsgBox("please select a server IPv4 address to delete before continuing.")
            Exit Sub
        End If

        Dim u As String = Stringize(ListBox19.SelectedItem)

        ' The confirmation prompt is the only step between the user and removing the last server.
        If MsgBoxResult.No = MsgBox("Are you sure you want to delete server IPv4 address " & u & "?" & CrLf & "PROJECT TRACKER WILL NOT WORK IF THERE ARE NO VALID SERVERS AVAILABLE.  ALWAYS ADD NEW SERVERS BEFORE DELETING EXISTING SERVERS TO PREVENT NEGATIVE IMPACT TO USERS.", vbYesNo) Then Exit Sub

        ListBox19.Items.Remove(ListBox19.SelectedItem)

        'update app settings 
        Dim s As String = "UPDATE_SETTINGS SERVER_IP DELETE " & u.Replace(" ", ChrW(5))
        UpdateSettings(s)
        'update live settings
        Dim t As String = "\"
        For Each x As String In ListBox19.Items
            t = t & x & "\"
        Next
        CacheServerList = t

    End Sub

    Private Sub Button39_Click(sender As Object, e As EventArgs) Handles Button39.Click


        ' Development locations follow the same add pattern as servers: they are cleaned, trimmed
        ' and upper-cased, then checked for duplicates, stored and rebuilt into DevLoc.
        TextBox24.Text = CleanInput(TextBox24.Text)
        If String.IsNullOrWhiteSpace(TextBox24.Text) Then

            MsgBox("Please enter a development location to add before continuing.")
            Exit Sub

        End If

        TextBox24.Text = TextBox24.Text.Trim.ToUpper()

        If ListBox15.Items.Contains(TextBox24.Text) Then
            MsgBox("Duplicate item not added")
            Exit Sub
        Else
            ListBox15.Items.Add(TextBox24.Text)

            'update app settings 
            Dim s As String = "UPDATE_SETTINGS DEVELOPMENT_LOCATION ADD " & TextBox24.Text.Replace(" ", ChrW(5))
            UpdateSettings(s)
            'update live settings
            Dim t As String = "\"
            For Each x As String In ListBox15.Items
                t = t & x & "\"
            Next
            DevLoc = t
            TextBox24.Text = ""
        End If

    End Sub

    Private Sub Button30_Click(sender As Object, e As EventArgs) Handles Button30.Click

        If String.IsNullOrEmpty(Stringize(ListBox15.SelectedItem)) Then
            MsgBox("please select a development location to delete before continuing.")
            Exit Sub
        End If

        Dim u As String = Stringize(ListBox15.SelectedItem)

        If MsgBoxResult.No = MsgBox("Are you sure you want to delete development location " & u & "?" & CrLf & "Existing projects with this development location will need to be individually updated.", vbYesNo) Then Exit Sub

        ListBox15.Items.Remove(ListBox15.SelectedItem)

        'update app settings 
        Dim s As String = "UPDATE_SETTINGS DEVELOPMENT_LOCATION DELETE " & u.Replace(" ", ChrW(5))
        UpdateSettings(s)
        'update live settings
        Dim t As String = "\"
        For Each x As String In ListBox15.Items
            t = t & x & "\"
        Next
        DevLoc = t

    End Sub

    ''' <summary>
    ''' Adds an initiative under the project type selected in ListBox17; entries are stored as
    ''' "Type:  Initiative" with two spaces after the colon.
    ''' </summary>
    Private Sub Button45_Click(sender As Object, e As EventArgs) Handles Button45.Click

        TextBox26.Text = CleanInput(TextBox26.Text)
        TextBox27.Text = CleanInput(TextBox27.Text)

        If String.IsNullOrEmpty(Stringize(ListBox17.SelectedItem)) Then
            MsgBox("Please select a project type to add initiatives for before continuing.")
            Exit Sub
        End If

        If String.IsNullOrWhiteSpace(TextBox27.Text) Then
            MsgBox("Please enter an initiative to add before continuing.")
            Exit Sub
        End If

        ' Example: type "web" and text "new portal" produce the entry "Web:  New Portal".
        TextBox27.Text = StrConv(TextBox27.Text.Trim, vbProperCase)

        If ListBox18.Items.Count > 0 Then
            For x = 0 To ListBox18.Items.Count - 1
                ' The duplicate test upper-cases both sides and uses the same "Type:  Initiative"
                ' layout, so differences in case alone do not create a second entry.
                If Stringize(ListBox18.Items(x)).Trim.ToUpper = Stringize(ListBox17.SelectedItem).ToUpper & ":  " & TextBox27.Text.ToUpper Then
                    'duplicate item
                    MsgBox("Duplicate item not added.")
                    Exit Sub
                End If
            Next
        End If

        Dim u As String = StrConv(ListBox17.SelectedItem.ToString, vbProperCase) & ":  " & TextBox27.Text
        ListBox18.Items.Add(u)

        'update app settings 
        Dim s As String = "UPDATE_SETTINGS INITIATIVE ADD " & u.Replace(" ", ChrW(5))
        UpdateSettings(s)

        'update live settings with modification

        If Initiatives.Length < 2 Then
            Initiatives = "\" & u & "\"
        Else
            Initiatives = Initiatives & u & "\"
        End If
        TextBox27.Text = ""

    End Sub

    Private Sub Button44_Click(sender As Object, e As EventArgs) Handles Button44.Click

        If String.IsNullOrEmpty(Stringize(ListBox18.SelectedItem)) Then
            MsgBox("Please select an initiative to delete before continuing.")
            Exit Sub
        End If

        ' The selected text is already in "Type:  Initiative" form, so it matches the stored entry
        ' directly.
        Dim u As String = Stringize(ListBox18.SelectedItem)

        If MsgBoxResult.No = MsgBox("Are you sure you want to delete initiative " & u & "?" & CrLf & "Existing projects with this initiative will need to be individually updated.", vbYesNo) Then Exit Sub

        ListBox18.Items.Remove(ListBox18.SelectedItem)

        Dim s As String = "UPDATE_SETTINGS INITIATIVE DELETE " & u.Replace(" ", ChrW(5))
        UpdateSettings(s)

        Initiatives = Initiatives.Replace("\" & u & "\", "\").Replace("\\", "\")

    End Sub

    Private Sub TextBox9_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox9.KeyPress, TextBox11.KeyPress, TextBox28.KeyPress
        ' One handler serves TextBox9, TextBox11 and TextBox28; when TrapKey3 returns True for the
        ' character code, e.Handled suppresses the keystroke.
        e.Handled = TrapKey3(Asc(e.KeyChar))
    End Sub

    Private Sub Button51_Click(sender As Object, e As EventArgs) Handles Button51.Click

        'update email domain

        TextBox29.Text = CleanInput(TextBox29.Text)
        TextBox30.Text = CleanInput(TextBox30.Text)

        ' Skips sending when the mail server, domain (compared trimmed and case-insensitively) and
        ' lockout flag all match the current values.
        If MailServer.Trim.ToUpper = TextBox30.Text.Trim.ToUpper And EmailDomain.Trim.ToUpper = TextBox29.Text.Trim.ToUpper And Lockout = CheckBox37.Checked Then Exit Sub

        ' The command is the mail server, the domain and the lockout flag as "TRUE" or "FALSE",
        ' all upper-cased.
        Dim m As String = "UPDATE_SETTINGS EMAIL " & TextBox30.Text.Trim.ToUpper & " " & TextBox29.Text.Trim.ToUpper & " " & CheckBox37.Checked.ToString.ToUpper
        UpdateSettings(m)

    End Sub

    Private Sub Button52_Click(sender As Object, e As EventArgs) Handles Button52.Click

        'update meeting
        Dim mt As Meeting_Type = Nothing
        Dim m As String = "UPDATE_SETTINGS MEETING "

        If RadioButton14.Checked = True Then
            mt.Interval = "Daily"
        ElseIf RadioButton13.Checked = True Then
            mt.Interval = "Weekly"
        ElseIf RadioButton12.Checked = True Then
            mt.Interval = "Monthly"
        End If

        mt.AT1 = CheckBox46.Checked
        mt.AT2 = CheckBox45.Checked
        mt.AT3 = CheckBox44.Checked
        mt.PT1 = CheckBox43.Checked
        mt.PT2 = CheckBox42.Checked
        mt.PT3 = CheckBox41.Checked
        mt.HT1 = CheckBox40.Checked
        mt.HT2 = CheckBox39.Checked
        mt.HT3 = CheckBox38.Checked

        ' The interval is sent as its first letter. Each checkbox is converted through Int and
        ' CInt, so checked gives -1 and unchecked gives 0, making a group look like "A-100". The
        ' groups are separated by ChrW(5).
        m = m & mt.Interval.Substring(0, 1) & ChrW(5) & "A" & CInt(Int(CheckBox46.Checked)) & CInt(Int(CheckBox45.Checked)) & CInt(Int(CheckBox44.Checked)) & ChrW(5)
        m = m & "P" & CInt(Int(CheckBox43.Checked)) & CInt(Int(CheckBox42.Checked)) & CInt(Int(CheckBox41.Checked)) & ChrW(5)
        m = m & "H" & CInt(Int(CheckBox40.Checked)) & CInt(Int(CheckBox39.Checked)) & CInt(Int(CheckBox38.Checked))

        ' The command is sent and MeetingSpec is updated only when some field differs from the
        ' stored spec, so the live value changes only after its command has been passed to
        ' UpdateSettings.
        If mt.Equals(MeetingSpec) = True Then Exit Sub
        UpdateSettings(m)
        MeetingSpec = mt

    End Sub

    Private Sub ListBox17_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox17.SelectedIndexChanged

        If String.IsNullOrEmpty(Stringize(ListBox17.SelectedItem)) Then Exit Sub

        ' Refills ListBox18 with the initiatives whose type prefix matches the selected project
        ' type, ignoring case.
        ListBox18.Items.Clear()
        Dim initiatives2 As String() = Initiatives.Split("\"c)

        For Each x In initiatives2
            ' Appending ":" to both sides requires the type to end exactly at the colon, so "Web"
            ' does not match "Website:  X". Empty pieces from the leading and trailing separators
            ' are skipped.
            If (x.ToUpper & ":").StartsWith(ListBox17.SelectedItem.ToString.ToUpper & ":") Then
                If Not String.IsNullOrEmpty(x) Then
                    ListBox18.Items.Add(x)
                End If
            End If
        Next
    End Sub

    Private Sub Button46_Click(sender As Object, e As EventArgs) Handles Button46.Click


        ' Only administrators or reserve administrators can open Form9; any error while showing it
        ' is swallowed.
        If IsAdmin = False And IsReserveAdmin = False Then Exit Sub
        Try
            Form9.Show()
            ' Turning TopMost on and then off brings Form9 to the front without leaving it pinned
            ' above other windows.
            Form9.TopMost = True
            Form9.TopMost = False
        Catch ex As Exception
            Exit Sub
        End Try


    End Sub

    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click


        ' Searches ListBox10 for a case-insensitive substring. Each match is selected and scrolled
        ' to the top, then the user chooses whether to continue.
        Dim search As String = InputBox("Enter ID to search for:").Trim
        If String.IsNullOrEmpty(search) Then Exit Sub
        search = search.Trim.ToUpper
        Dim found As Boolean = False

        For x = 0 To ListBox10.Items.Count - 1

            ' If the user keeps answering Yes past the last match, the loop ends with found True
            ' and shows no further message.
            If Stringize(ListBox10.Items(x)).ToUpper.Contains(search) Then

                ListBox10.SelectedIndex = x
                ListBox10.TopIndex = x
                found = True

                If MsgBoxResult.No = MsgBox("Find next?", vbYesNo) Then
                    Exit Sub
                End If

            End If

        Next

        ' This is shown only when the loop runs to the end without any match.
        If Not found Then MsgBox("Not found.")

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        If String.IsNullOrWhiteSpace(TextBox8.Text) Then
            MsgBox("Please type the name of the development location to add before continuing.")
        Else
            ' Development locations added here are upper-cased and passed to AddUser with category
            ' 4. SaveMe marks unsaved changes, and ListBox2_Click is called to refresh the
            ' display.
            AddUser(UCase(Trim(TextBox8.Text)), 4)
            TextBox8.Text = ""
            SaveMe = True
            ListBox2_Click(sender, e)
        End If

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If ListBox7.SelectedIndex < 0 Then
            MsgBox("Please select a development location before continuing.")
        Else
            ' At least one development location must remain, so deleting is refused when only one
            ' is left.
            If ListBox7.Items.Count < 2 Then
                MsgBox("You cannot delete all development locations.  A minimum of one development location must always be present.")
            Else
                If MsgBoxResult.No = MsgBox("Do you really want to delete development location " & Stringize(ListBox7.SelectedItem) & "?  This will impact any projects assigned to this development location.", MsgBoxStyle.YesNo, "Delete Development Location") Then Exit Sub
                SaveMe = True
                ListBox7.Items.Remove(ListBox7.SelectedItem)
            End If
        End If
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        If String.IsNullOrWhiteSpace(TextBox9.Text) Then
            MsgBox("Please enter a server IP address to add.")
            TextBox9.Focus()
        Else
            ' Unlike the settings path above, server addresses added here are only trimmed, not
            ' upper-cased, and no duplicate check is made before AddUser.
            AddUser(Trim(TextBox9.Text), 5)
            TextBox9.Text = ""
            SaveMe = True
            ListBox2_Click(sender, e)
        End If
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        If ListBox8.SelectedIndex < 0 Then
            MsgBox("Please select a server before continuing.")
        Else
            If MsgBoxResult.No = MsgBox("Do you really want to delete server " & Stringize(ListBox8.SelectedItem) & "?  This server will no longer be available to Project Tracker users.", MsgBoxStyle.YesNo, "Delete Server") Then Exit Sub
            SaveMe = True
            ListBox8.Items.Remove(ListBox8.SelectedItem)
        End If
    End Sub

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Form9.Show()

    End Sub

    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged, RadioButton5.CheckedChanged
        ' RadioButton4 enables TextBox11 and the RadioButton10/11 choice. Otherwise TextBox13 and
        ' TextBox17 are enabled and RadioButton11 is forced on before both options are disabled,
        ' which also re-enables TextBox12 through the handler below.
        If RadioButton4.Checked = True Then
            TextBox11.Enabled = True
            TextBox13.Enabled = False
            TextBox17.Enabled = False
            RadioButton10.Enabled = True
            RadioButton11.Enabled = True
        Else
            TextBox11.Enabled = False
            TextBox13.Enabled = True
            TextBox17.Enabled = True
            RadioButton11.Checked = True
            RadioButton10.Enabled = False
            RadioButton11.Enabled = False
        End If

    End Sub

    Private Sub RadioButton10_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton10.CheckedChanged, RadioButton11.CheckedChanged
        ' TextBox12 is enabled only while RadioButton10 is not checked.
        If RadioButton10.Checked = True Then
            TextBox12.Enabled = False
        Else
            TextBox12.Enabled = True
        End If


    End Sub

    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click

        ' Outside IEditMode the draft is a local file at PMPath\Drafts\UserName-Draft.dat and is
        ' deleted after confirmation; in IEditMode a DELETE_DRAFT request goes through
        ' GetDataGeneral and its reply is shown as is.
        If IEditMode = False Then
            Try
                If File.Exists(PMPath & "\Drafts\" & UserName & "-Draft.dat") Then
                    If MsgBoxResult.Yes = MsgBox("Do you really want to delete your saved draft?", MsgBoxStyle.YesNo, "Delete Saved Draft") Then
                        File.Delete(PMPath & "\Drafts\" & UserName & "-Draft.dat")
                    Else
                        MsgBox("Draft was not deleted.")
                        Exit Sub
                    End If
                Else
                    MsgBox("You do not have a saved draft available to delete.")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("Error -87881:  Unknown error deleting draft." & CrLf & ex.Message)
            End Try
        Else
            Try
                MsgBox(GetDataGeneral("DELETE_DRAFT " & UserName & "-Draft.DAT", 30))
            Catch ex As Exception
                MsgBox("Error -21K:  Unable to delete draft." & CrLf & ex.Message)
            End Try
        End If
    End Sub

    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click

        ' On Error Resume Next makes any failure here, such as a starting path the dialog rejects,
        ' silently skip that statement.
        On Error Resume Next


        Using o As New FolderBrowserDialog
            With o
                ' The dialog starts at the current folder if one is typed, otherwise at the
                ' default temporary folder, and the box changes only when the user confirms.
                If Not String.IsNullOrWhiteSpace(TextBox14.Text) Then
                    .SelectedPath = Trim(TextBox14.Text)
                Else
                    .SelectedPath = "C:\temp\PTTempDir"
                End If
                .Description = "Select Folder for Storing Temporary Files"
                If .ShowDialog() = DialogResult.OK Then
                    TextBox14.Text = .SelectedPath
                End If
            End With
        End Using

    End Sub

    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click

        If String.IsNullOrWhiteSpace(TextBox18.Text) Then
            MsgBox("Please enter a group name to add.")
            TextBox18.Focus()
        Else
            ' After AddUser with category 6, OutsideGroupList is rebuilt from ListBox9 with blank
            ' items skipped, and ComboBox1 is refreshed from it.
            AddUser(Trim(TextBox18.Text), 6)
            OutsideGroupList = "\"
            For Each x As String In ListBox9.Items
                If Not String.IsNullOrWhiteSpace(x) Then
                    OutsideGroupList = OutsideGroupList & x & "\"
                End If
            Next
            UpdateComboBox1()
            TextBox18.Text = ""
            SaveMe = True
            ListBox2_Click(sender, e)
        End If

    End Sub

    Public Sub UpdateComboBox1()
        ' The current text is saved and restored around the refill, so the user's choice survives
        ' Items.Clear.
        Dim s = ComboBox1.Text
        ComboBox1.Items.Clear()
        ' RemoveEmptyEntries drops the pieces around the leading and trailing separators, so
        ' "\A\B\" gives A and B.
        Dim SplitString As String() = OutsideGroupList.Split(New Char() {"\"c}, StringSplitOptions.RemoveEmptyEntries)
        For i As Integer = 0 To SplitString.Length - 1 Step 1
            ComboBox1.Items.Add(SplitString(i))
        Next
        ' A blank item is always added last so that no group can be chosen.
        ComboBox1.Items.Add("")
        ComboBox1.Text = s
    End Sub

End Class
