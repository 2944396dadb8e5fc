''' <summary>
''' Lets the user edit the shared Filter settings. Load copies Filter into the controls and builds
''' the location, family, program-type and initiative lists from backslash-delimited strings.
''' AssignValues writes the controls back into Filter; Button2 only applies, Button1 applies and
''' then calls SaveLocalSettings, and Button3 closes without applying. InitialLoad mutes the change
''' handlers that tick a section's enabling checkbox, so that changes made by code during Load or a
''' reset are ignored; a one-shot 50 ms timer clears it once Load is done.
''' </summary>
Public Class Form8
    ''' <summary>
    ''' Set during Load to each parsed location until one equals Filter.Location, so it ends as the
    ''' matched location or, with no match, the last one. AssignValues stores it as Location when no
    ''' location is chosen.
    ''' </summary>
    Friend FirstValue As String
    ''' <summary>
    ''' Starts True so the change events raised while Load fills the controls do not tick CheckBox5,
    ''' CheckBox7 or CheckBox8.
    ''' </summary>
    Friend InitialLoad As Boolean = True
    Private Sub Form8_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox1.Text = Filter.Title
        TextBox2.Text = Filter.Description
        TextBox3.Text = Filter.Assigned
        CheckBox5.Checked = Filter.ByApprovedDate
        If Filter.ByApprovedDate Then
            Try
                ' If a stored date fails to convert, the empty Catch leaves the picker at its
                ' current value rather than stopping the load.
                DateTimePicker1.Value = CCDate(Filter.ByApprovedDateStart)
            Catch ex As Exception
            End Try
            Try
                DateTimePicker2.Value = CCDate(Filter.ByApprovedDateEnd)
            Catch ex As Exception
            End Try
        Else
            Try
                ' When no date filter is active, the default range runs from AddBusinessDaysToDate
                ' with an offset of -1 from NewNow up to NewNow.
                DateTimePicker1.Value = AddBusinessDaysToDate(NewNow, -1, Nothing, "")
                DateTimePicker2.Value = NewNow
            Catch ex As Exception
            End Try
        End If
        Dim fsize As Single = ComboBox1.Font.Height
        Dim fc As New Font(ComboBox1.Font.Name, fsize, FontStyle.Regular)
        ' fc takes ComboBox1's font height as its size, and fc2 divides the form font's height by
        ' DPIScale. Both are used only when DPIScale > 1 and are disposed otherwise.
        Dim fsize2 As Single = CSng(Me.Font.Height / DPIScale)
        Dim fc2 As New Font(Me.Font.Name, fsize2, FontStyle.Regular)
        If DPIScale > 1 Then
            ' The growth scales with the square of DPIScale. At 1.5 the factor is 2.25, so the
            ' width grows by CInt(29.25) = 29 and the height by CInt(33.75) = 34.
            MaximumSize = New Drawing.Size(Size.Width + CInt(DPIScale * DPIScale * 13), Size.Height + CInt(DPIScale * DPIScale * 15))
            Size = MaximumSize
            Me.Font = fc2
            TextBox1.Font = fc
            TextBox2.Font = fc
            TextBox3.Font = fc
            ComboBox1.Font = fc
            CheckedListBox1.Font = fc
            ComboBox3.Font = fc
            ComboBox4.Font = fc
            ComboBox5.Font = fc
            DateTimePicker1.Font = fc
            DateTimePicker2.Font = fc
        Else
            fc.Dispose()
            fc2.Dispose()
        End If
        ComboBox1.Items.Clear()
        Dim DevFinder As String = DevLoc
        ' With no DevLoc, "\1\" gives a single location. The first pass finds "\" at position 1,
        ' so PF is empty and skipped; the second pass takes "1".
        If String.IsNullOrEmpty(DevFinder) Then DevFinder = "\1\"
        Dim PF As String = ""
        Dim SelectData As String = ""
        Dim a As Integer = 1
        While Not String.IsNullOrEmpty(DevFinder) And a > 0
            ' Each pass takes the text before the next backslash as PF and then drops that text
            ' and the backslash. Empty pieces from leading or doubled backslashes are skipped.
            a = InStr(DevFinder, "\")
            If a > 0 Then PF = DevFinder.Substring(0, a - 1)
            If Not String.IsNullOrWhiteSpace(PF) Then
                If String.IsNullOrEmpty(SelectData) Then FirstValue = PF
                ComboBox1.Items.Add(PF)
                If PF = Filter.Location Then SelectData = PF
            End If
            DevFinder = DevFinder.Substring(a, DevFinder.Length - a)
        End While
        ' A matched location is shown only while location filtering is on; otherwise the combo is
        ' left blank.
        If Not Filter.ByLocation Then SelectData = ""
        ' The blank item lets the user choose no location, which AssignValues reads as ByLocation
        ' False.
        ComboBox1.Items.Add("")
        ComboBox1.Text = SelectData
        CheckedListBox1.Items.Clear()
        Dim PT As String = ProductFamilies
        PF = ""
        a = 1
        While Not String.IsNullOrEmpty(PT) And a > 0
            Dim P As Boolean = False
            a = InStr(PT, "\")
            If a > 0 Then PF = PT.Substring(0, a - 1)
            If Not String.IsNullOrWhiteSpace(PF) Then
                ' Only the first LAPR entry containing "\\family\\" decides P: P is True only if
                ' that same entry also contains "\UserName\". The loop exits there whether or not
                ' the user is found.
                If LAPR.Length > 0 Then
                    Dim Cnt As Integer
                    For Cnt = 0 To LAPR.Length - 1
                        If Not String.IsNullOrEmpty(LAPR(Cnt)) Then
                            If LAPR(Cnt).Contains("\\" & PF & "\\") Then
                                If LAPR(Cnt).Contains("\" & UserName & "\") Then
                                    P = True
                                End If
                                Exit For
                            End If
                        End If
                    Next Cnt
                End If
                ' A family is listed for admins and reserve admins, or when it matches
                ' IsLimitedAdmin ignoring case and surrounding spaces, or when LAPRList does not
                ' name it, or when it is named and P is True.
                If IsAdmin Or IsReserveAdmin Or PF.Trim.ToUpper = IsLimitedAdmin.Trim.ToUpper Or (LAPRList.Contains("\" & PF & "\") And P) Or Not LAPRList.Contains("\" & PF & "\") Then CheckedListBox1.Items.Add(PF)
            End If
            PT = PT.Substring(a, PT.Length - a)
        End While
        Dim m As Integer
        For m = 0 To CheckedListBox1.Items.Count - 1
            ' ProjectType is stored as "/A/B/". Wrapping both sides in slashes matches whole names
            ' only, so item "A" is found in "//A/B//" but not in "/AB/". An empty ProjectType
            ' checks nothing.
            If ("/" & Filter.ProjectType & "/").Contains("/" & CheckedListBox1.Items(m).ToString & "/") Then
                CheckedListBox1.SetItemChecked(m, True)
            Else
                CheckedListBox1.SetItemChecked(m, False)
            End If
        Next m
        ComboBox3.Text = Filter.OverdueItem
        If String.IsNullOrEmpty(ComboBox3.Text) Then ComboBox3.Text = "Overall"
        CheckBox7.Checked = Filter.ByOverdueItem
        ComboBox4.Items.Clear()
        ComboBox4.Items.Add("Approved Between")
        ComboBox4.Items.Add("Moved Between")
        If Filter.ApprovedMoved = "Moved Between" Then
            ComboBox4.Text = "Moved Between"
        Else
            ComboBox4.Text = "Approved Between"
        End If
        ComboBox5.Items.Clear()
        ComboBox5.Items.Add("Engineering")
        ComboBox5.Items.Add("Production")
        ComboBox5.Items.Add("Purchasing")
        ComboBox5.Items.Add("Sales")
        ComboBox5.Items.Add("Waiting to Close")
        If Not String.IsNullOrEmpty(Filter.ActiveDepartment) Then
            ComboBox5.Text = Filter.ActiveDepartment
        Else
            ComboBox5.Text = "Engineering"
        End If
        CheckBox8.Checked = Filter.ByActiveDepartment
        CheckBox9.Checked = Filter.ByPriority
        CheckedListBox2.Items.Clear()
        ' Split on backslash yields empty pieces at the ends and between doubled separators; the
        ' whitespace test drops them.
        For Each Item In ProgramTypes.Split("\"c)
            If Not String.IsNullOrWhiteSpace(Item) Then CheckedListBox2.Items.Add(Item)
        Next
        For m = 0 To CheckedListBox2.Items.Count - 1
            ' Same whole-name test as above, but with backslash separators to match how
            ' AssignValues stores ProgramType.
            If ("\" & Filter.ProgramType & "\").Contains("\" & CheckedListBox2.Items(m).ToString & "\") Then
                CheckedListBox2.SetItemChecked(m, True)
            Else
                CheckedListBox2.SetItemChecked(m, False)
            End If
        Next m
        CheckedListBox3.Items.Clear()
        For Each Item In Initiatives.Split("\"c)
            If Not String.IsNullOrWhiteSpace(Item) Then CheckedListBox3.Items.Add(Item)
        Next
        For m = 0 To CheckedListBox3.Items.Count - 1
            If ("\" & Filter.Initiative & "\").Contains("\" & CheckedListBox3.Items(m).ToString & "\") Then
                CheckedListBox3.SetItemChecked(m, True)
            Else
                CheckedListBox3.SetItemChecked(m, False)
            End If
        Next m
        ' Clears InitialLoad shortly after Load, so only later changes by the user tick the
        ' enabling checkboxes.
        Timer1.Interval = 50
        Timer1.Enabled = True
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Any exception from AssignValues is swallowed and Close is skipped, so the dialog stays
        ' open with Filter possibly half updated.
        InitialLoad = True
        Try
            AssignValues()
            Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        InitialLoad = True
        ' Same as Button2, but then persists the settings, and an exception here is not caught.
        AssignValues()
        SaveLocalSettings()
        Close()
    End Sub

    Private Sub AssignValues()
        ' The cleaned text is written back into the boxes, so the user sees what was stored.
        TextBox1.Text = CleanInputAll(TextBox1.Text)
        TextBox2.Text = CleanInputAll(TextBox2.Text)
        TextBox3.Text = CleanInputAll(TextBox3.Text)
        Filter.ByTitle = Not String.IsNullOrWhiteSpace(TextBox1.Text)
        If Filter.ByTitle Then
            Filter.Title = Trim(TextBox1.Text)
        Else
            Filter.Title = ""
        End If
        Filter.ByDescription = Not String.IsNullOrWhiteSpace(TextBox2.Text)
        If Filter.ByDescription Then
            Filter.Description = Trim(TextBox2.Text)
        Else
            Filter.Description = ""
        End If
        Filter.ByAssigned = Not String.IsNullOrWhiteSpace(TextBox3.Text)
        If Filter.ByAssigned Then
            ' Assigned is stored upper-cased, while Title and Description keep their case.
            Filter.Assigned = Trim(UCase(TextBox3.Text))
        Else
            Filter.Assigned = ""
        End If
        Filter.ByLocation = (Not String.IsNullOrWhiteSpace(ComboBox1.Text))
        If Filter.ByLocation Then
            Filter.Location = ComboBox1.Text
        Else
            ' Even with ByLocation False, Location keeps FirstValue rather than being emptied.
            Filter.Location = FirstValue
        End If
        Filter.ByApprovedDate = CheckBox5.Checked
        ' When unchecked, ApprovedMoved and the stored start and end strings keep their previous
        ' values.
        If Filter.ByApprovedDate Then
            Filter.ApprovedMoved = ComboBox4.Text
            ' Built as month/day/year with no zero-padding; Load reads it back through CCDate.
            Filter.ByApprovedDateStart = DateTimePicker1.Value.Month & "/" & DateTimePicker1.Value.Day & "/" & DateTimePicker1.Value.Year
            Filter.ByApprovedDateEnd = DateTimePicker2.Value.Month & "/" & DateTimePicker2.Value.Day & "/" & DateTimePicker2.Value.Year
        End If
        ' Checked families become "/A/B/". If only the opening "/" remains, nothing was checked,
        ' so the filter is cleared and turned off.
        Dim GetText As String = "/"
        Dim Item As String
        For Each Item In CheckedListBox1.CheckedItems
            GetText = GetText & Item & "/"
        Next
        If GetText = "/" Then
            Filter.ProjectType = ""
            Filter.ByProjectType = False
        Else
            Filter.ProjectType = GetText
            Filter.ByProjectType = True
        End If
        Filter.ByOverdueItem = CheckBox7.Checked
        If Filter.ByOverdueItem Then
            Filter.OverdueItem = ComboBox3.Text
        Else
            Filter.OverdueItem = ""
        End If
        Filter.ByActiveDepartment = CheckBox8.Checked
        If Filter.ByActiveDepartment Then
            Filter.ActiveDepartment = ComboBox5.Text
        Else
            Filter.ActiveDepartment = ""
        End If
        ' Only the flag is stored; this form holds no priority value.
        Filter.ByPriority = CheckBox9.Checked
        ' Program types and initiatives use backslash separators, unlike the slash form of
        ' ProjectType.
        GetText = "\"
        For Each Item In CheckedListBox2.CheckedItems
            GetText = GetText & Item & "\"
        Next
        If GetText = "\" Then
            Filter.ProgramType = ""
            Filter.ByProgramType = False
        Else
            Filter.ProgramType = GetText
            Filter.ByProgramType = True
        End If
        GetText = "\"
        For Each Item In CheckedListBox3.CheckedItems
            GetText = GetText & Item & "\"
        Next
        If GetText = "\" Then
            Filter.Initiative = ""
            Filter.ByInitiative = False
        Else
            Filter.Initiative = GetText
            Filter.ByInitiative = True
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Close()
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged

    End Sub

    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

    End Sub

    Private Sub CheckedListBox1_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles CheckedListBox1.ItemCheck

    End Sub

    Private Sub CheckedListBox2_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles CheckedListBox2.ItemCheck

    End Sub

    Private Sub CheckedListBox3_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles CheckedListBox3.ItemCheck

    End Sub

    ''' <summary>
    ''' Handles the mode combo and both date pickers, so any user change to the date range turns the
    ''' date filter on.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged, DateTimePicker2.TextChanged, DateTimePicker1.TextChanged
        If Not InitialLoad Then CheckBox5.Checked = True
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        If Not InitialLoad Then CheckBox7.Checked = True
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        If Not InitialLoad Then CheckBox8.Checked = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Disables itself on the first tick, so it clears InitialLoad once per Load.
        Timer1.Enabled = False
        InitialLoad = False
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Holding InitialLoad True keeps the reset from re-ticking checkboxes through the change
        ' handlers. Filter is not touched until Button1 or Button2 applies the cleared controls.
        InitialLoad = True
        Dim Item As Integer
        If Not CheckedListBox1.Items.Count <= 0 Then
            For Item = 0 To CheckedListBox1.Items.Count - 1
                CheckedListBox1.SetItemChecked(Item, False)
            Next
        End If
        If Not CheckedListBox2.Items.Count <= 0 Then
            For Item = 0 To CheckedListBox2.Items.Count - 1
                CheckedListBox2.SetItemChecked(Item, False)
            Next
        End If
        If Not CheckedListBox3.Items.Count <= 0 Then
            For Item = 0 To CheckedListBox3.Items.Count - 1
                CheckedListBox3.SetItemChecked(Item, False)
            Next
        End If
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        ComboBox1.Text = ""
        ' The department, overdue and date-mode combos and the pickers keep their values; only
        ' their enabling checkboxes are cleared.
        CheckBox5.Checked = False
        CheckBox7.Checked = False
        CheckBox8.Checked = False
        CheckBox9.Checked = False
        InitialLoad = False
    End Sub

    ''' <summary>
    ''' Disposes the form once closed, so it cannot be shown again. As a dialog (Form3's Button27) it is
    ''' disposed by its caller instead: Mono never ends a dialog disposed while closing.
    ''' </summary>
    Private Sub Form8_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        If Not Modal Then MyBase.Dispose()
    End Sub
End Class
