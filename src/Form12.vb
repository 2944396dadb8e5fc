' Lets the user reorder the projects of one product family by drag and drop and sends the new
' order to a server. Button3 opens an edit session with START_EDIT_PRIORITY, fetches the saved
' order file on a worker thread through GetPriorityList and GetFileThread, and fills ListBox1 with
' ranked lines. The list's drag handlers move lines within the list. Button1 sends
' FINISH_EDIT_PRIORITY with the project numbers taken back out of the lines in their shown order.
' Button2 sends the same command with nothing after the separator.
Imports System.ComponentModel
Imports System.IO

Public Class Form12
    ''' <summary>
    ''' GFTInput, GFTResult and InGFT pass the source path, the target path and a busy flag from the
    ''' UI thread to the GetFileThread worker.
    ''' </summary>
    Private GFTInput As String = ""
    Private GFTResult As String = ""
    Private InGFT As Boolean = False

    Private Sub Form12_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ListBox1FontName As String = ListBox1.Font.Name
        ' The list font is rebuilt only on scaled displays, for example a DPIScale of 1.5 gives a
        ' size of 15.
        Dim ListBox1FontSize As Integer = CInt(10 * DPIScale)
        If DPIScale > 1 Then ListBox1.Font = New Font(ListBox1FontName, ListBox1FontSize, FontStyle.Regular)
        ComboBox1.Items.Clear()
        ' ProductFamilies is backslash-separated, and blank pieces such as those from a leading or
        ' trailing backslash are skipped.
        For Each item As String In ProductFamilies.Split("\")
            If String.IsNullOrWhiteSpace(item) Then Continue For
            ComboBox1.Items.Add(item)
        Next
    End Sub

    Private Sub ListBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles ListBox1.MouseDown
        If ListBox1.Items.Count = 0 Then Exit Sub
        If ListBox1.SelectedItem Is Nothing Then Exit Sub
        ' The selected item's string is the drag payload, which DragOver and DragDrop later match
        ' against the list's own items.
        ListBox1.DoDragDrop(ListBox1.SelectedItem, DragDropEffects.Move)
    End Sub

    Private Sub ListBox1_DragDrop(sender As Object, e As DragEventArgs) Handles ListBox1.DragDrop
        Dim dropPoint As Point = ListBox1.PointToClient(New Point(e.X, e.Y))
        Dim Index As Integer = ListBox1.IndexFromPoint(dropPoint)
        ' A drop below the last line gives -1, which is turned into the last index. With 5 items,
        ' Index becomes 4, and after the Remove leaves 4 items, Insert(4) appends the line at the
        ' end.
        If Index < 0 Then Index = ListBox1.Items.Count - 1
        Dim data As String = e.Data.GetData(DataFormats.StringFormat)
        ListBox1.Items.Remove(data)
        ListBox1.Items.Insert(Index, data)
    End Sub

    Private Sub ListBox1_DragOver(sender As Object, e As DragEventArgs) Handles ListBox1.DragOver
        ' Only a string that is already one of the list's items is accepted, so drags from other
        ' sources are refused.
        If e.Data.GetDataPresent(DataFormats.StringFormat) AndAlso ListBox1.Items.Contains(e.Data.GetData(DataFormats.StringFormat)) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub GetPriorityList(ByVal ListName As String)
        'Read the first line of the priority list file.
        Dim Infile As String = PMPath & "\" & "PriorityList-" & ListName & ".txt"
        Dim OutFile As String = PTTempDir & "\" & "PriorityList.txt"

        Try
            ' The old output is deleted first, so the File.Exists check below only sees a file
            ' written by this fetch.
            File.Delete(OutFile)
            GFTInput = Infile
            GFTResult = OutFile
            ' InGFT is set before the thread starts, and the loop below pumps UI messages until
            ' the worker clears it.
            InGFT = True
            Dim GetDataFromTracker As New Threading.Thread(AddressOf GetFileThread)
            GetDataFromTracker.IsBackground = True
            GetDataFromTracker.Start()
            Do While InGFT
                Application.DoEvents()
            Loop
            If File.Exists(OutFile) Then
                Using sr As StreamReader = New StreamReader(OutFile)
                    ' Only the first line is read. When no file arrives, PriorityList keeps the
                    ' empty value the caller gave it.
                    PriorityList = sr.ReadLine
                End Using
            End If
        Catch ex As Exception
            'len(PriorityList) will continue to = 0
            If Not TypeOf ex Is FileNotFoundException Then MsgBox(ex.Message)
        End Try
    End Sub

    Friend Sub GetFileThread()
        Dim UseDefault As Boolean = False
        Try
            ' An SSL fetch has no fallback. An IP fetch that returns False, or having neither
            ' mode, falls back to a direct file copy.
            If LoadBySSL Then
                GetFileByIPSSL(GFTInput, GFTResult, True)
            ElseIf LoadByIP Then
                If Not GetFileByIP(GFTInput, GFTResult, True) Then UseDefault = True
            Else
                UseDefault = True
            End If
            If UseDefault Then
                Try
                    'Load from default path
                    Try
                        Dialog4.Show()
                        Dialog4.Label2.Text = "(Unable to show progress)"
                        Application.DoEvents()
                    Catch ex As Exception
                    End Try
                    File.Copy(GFTInput, GFTResult, True)
                    Try
                        Application.DoEvents()
                        Dialog4.Close()
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try

            End If
        Catch ex As Exception

        End Try
        ' The outer Try catches every exception, so this line is reached on each path and releases
        ' the wait loop in GetPriorityList.
        InGFT = False
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If MsgBoxResult.No = MsgBox("Are you ready to save and close?", MsgBoxStyle.YesNo) Then Exit Sub
        Dim NewPriorityList As String = ""

        For i = 0 To ListBox1.Items.Count - 1
            Dim part As String = ListBox1.Items.Item(i).ToString
            ' Each line reads "rank.  number:  title", so the text after the first dot and before
            ' the next colon, trimmed, is the project number. For example "  7.  1234:  Title"
            ' gives "1234".
            Dim part2A() As String = part.Split(".")
            Dim part2 As String = part2A(1)
            Dim part3A() As String = part2.Split(":")
            Dim part3 As String = Trim(part3A(0))
            NewPriorityList &= part3 & "/"
        Next
        ' Numbers are joined as "1234/56/", and the trailing slash is dropped. An empty list stays
        ' an empty string.
        If NewPriorityList.EndsWith("/") Then NewPriorityList = NewPriorityList.Substring(0, Len(NewPriorityList) - 1)

        Dim LR As String
        Try
            ' The family and the new order are separated by Chr(2), and any reply other than
            ' "TRUE", including an exception message, is shown to the user.
            LR = GetDataGeneral("FINISH_EDIT_PRIORITY " & ComboBox1.Text.ToUpper & Chr(2) & NewPriorityList, 30)
        Catch ex As Exception
            LR = ex.Message
        End Try
        If LR <> "TRUE" Then
            MsgBox(LR)
        End If
        If Form3.Label226.Visible Then
            ' Form3 is only refreshed automatically when it isn't holding unsaved project edits,
            ' and only when its filter is exactly this family wrapped in slashes.
            If Form3.SomethingChanged() Then
                MsgBox("The priority list cannot be automatically refreshed because you're editing a project.  After editing is complete, you'll need to manually refresh in order to see changs.")
            Else
                If Filter.ProjectType.ToUpper = "/" & ComboBox1.Text.ToUpper & "/" Then Form3.Timer17.Enabled = True
            End If
        End If
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If MsgBoxResult.No = MsgBox("Are you sure you want to close and lose all edits?", MsgBoxStyle.YesNo) Then Exit Sub
        Dim LR As String
        Try
            ' Unlike Button1, nothing follows the Chr(2) separator, so the session is ended
            ' without a new order.
            LR = GetDataGeneral("FINISH_EDIT_PRIORITY " & ComboBox1.Text.ToUpper & Chr(2), 30)
        Catch ex As Exception
            LR = ex.Message
        End Try
        If LR <> "TRUE" Then MsgBox(LR)
        Me.Close()
    End Sub

    ' Create interactive listbox
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If String.IsNullOrEmpty(ComboBox1.Text) Then
            MsgBox("Please select an item from the list before continuing.")
            Exit Sub
        End If
        Dim LR As String
        Try
            LR = GetDataGeneral("START_EDIT_PRIORITY " & ComboBox1.Text.ToUpper & Chr(2) & UserName & "@" & ComputerName, 30)
        Catch ex As Exception
            ' An exception is recast as a "FALSE:" reply, so it goes through the same failure
            ' branch as a refusal from the server.
            LR = "FALSE:  " & ex.Message
        End Try
        If String.IsNullOrEmpty(LR) Then
            MsgBox("Unknown error.")
            Me.Close()
            Exit Sub
        ElseIf LR.StartsWith("FALSE:") Then
            ' The text after the first colon of the reply is shown as the reason.
            MsgBox("Unable to start editing." & CrLf & LR.Substring(LR.IndexOf(":") + 1))
            Me.Close()
            Exit Sub
        End If
        ComboBox1.Enabled = False
        Button3.Visible = False

        Button1.Visible = True
        Button2.Visible = True
        Label1.Visible = True
        ListBox1.Visible = True

        PriorityList = ""
        GetPriorityList(ComboBox1.Text)

        Dim PriorityListStrings As String() = PriorityList.Split("/")
        ' Unlisted projects are numbered on from here. An empty PriorityList splits into one empty
        ' element, so it is counted as 0 and the first unlisted project gets 1.
        Dim UCount As Integer = If(String.IsNullOrEmpty(PriorityList), 0, PriorityListStrings.Length)
        ' Padding width is the digit count of the highest possible rank, the saved entries plus all
        ' projects. With 120 projects and no saved list this is 3, so rank 7 is shown as "  7.".
        Dim TrimInt As Integer = Len((UCount + AProject.Length).ToString)

        ListBox1.Items.Clear()

        For i = 0 To AProject.Length - 1

            Dim NewItem As String = ""
            Dim InList As Boolean = False

            ' Only projects whose Number gives a value above zero through CCInt and whose family
            ' matches the chosen one are listed.
            If CCInt(AProject(i).Number) > 0 Then
                If ComboBox1.Text.ToUpper = AProject(i).ProductFamily.ToUpper Then
                    ' A project found in the saved order takes its position plus one as its rank.
                    ' Unlisted projects are numbered on in AProject order. With a saved "12/7" and
                    ' projects 7, 12 and 30, the ranks are 2, 1 and 3.
                    For y = 0 To PriorityListStrings.Length - 1
                        If AProject(i).Number = PriorityListStrings(y) Then
                            InList = True
                            If (y + 1).ToString.Length = TrimInt Then
                                NewItem = (y + 1).ToString & ".  "
                            Else
                                NewItem = Space(TrimInt - (y + 1).ToString.Length) & (y + 1).ToString & ".  "
                            End If
                            Exit For
                        End If
                    Next
                    If Not InList Then
                        UCount += 1
                        If UCount.ToString.Length = TrimInt Then
                            NewItem = UCount.ToString & ".  "
                        Else
                            NewItem = Space(TrimInt - UCount.ToString.Length) & UCount.ToString & ".  "
                        End If
                    End If
                    ListBox1.Items.Add(NewItem & AProject(i).Number & ":  " & AProject(i).Title)
                End If
            End If
        Next

        ' Because the ranks are space-padded to the same width, a text sort gives numeric order,
        ' for example " 7." sorts before "12.". Sorting is then turned off so the order set by
        ' dragging is kept.
        ListBox1.Sorted = True
        Application.DoEvents()
        ListBox1.Sorted = False


    End Sub

    Private Sub Form12_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' The form is disposed while it closes, so it can't be reused afterwards.
        MyBase.Dispose()
    End Sub
End Class
