''' <summary>
''' Lets the user pick the reviewers and the attachment for an external document, exchanging data
''' with the rest of the program through the shared PassExternalDocumentInstructions,
''' PassExternalDocumentReviewUsers and PassExternalDocumentAtt values. Load fills three lists:
''' every user from Users.All, the current reviewers, and the current project's attachments. A
''' Chr(4) anywhere in the instructions puts the form in read-only mode, which hides the editing
''' controls and makes the handlers ignore edits. Button4 writes the reviewers and the selected
''' attachment back, except in read-only mode, and then closes the form.
''' </summary>
Public Class Dialog7

    ''' <summary>
    ''' Set only in Load, from the Chr(4) marker; the add, remove and attach handlers and ListBox3's
    ''' click and key handlers check it.
    ''' </summary>
    Dim FormReadOnly As Boolean

    ' Disposed once ShowDialog has returned (under Mono, a modal dialog disposed
    ' while it closes, inside a DoEvents wait, leaves ShowDialog waiting for good).
    Public Shadows Function ShowDialog() As DialogResult
        ShowDialog = MyBase.ShowDialog() : Dispose()
    End Function

    Private Sub Dialog7_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The form font is fixed at 8 points, and the list and text boxes take ListBox1's font
        ' Height in pixels as their point size, but only when DPIScale is not 1.
        Dim SystemFontSize = 8.0!
        Me.Font = New Font("Microsoft Sans Serif", SystemFontSize, FontStyle.Regular)
        Dim NewFontSize As Single = ListBox1.Font.Height

        Dim NewFont As New Font(ListBox1.Font.Name, NewFontSize, FontStyle.Regular)

        If DPIScale <> 1 Then

            ListBox1.Font = NewFont
            ListBox2.Font = NewFont
            ListBox3.Font = NewFont
            TextBox1.Font = NewFont
            TextBox2.Font = NewFont

        End If

        If PassExternalDocumentInstructions.Contains(Chr(4)) Then
            ' The marker is removed from the shared value itself, so TextBox1 never shows it.
            PassExternalDocumentInstructions = PassExternalDocumentInstructions.Replace(Chr(4), "")
            FormReadOnly = True
            Label3.Visible = False
            TextBox2.Visible = False
            Button1.Visible = False
            Button2.Visible = False
            Button3.Visible = False
            Button5.Visible = False
        End If
        TextBox1.Text = PassExternalDocumentInstructions
        Application.DoEvents()

        ListBox1.Items.Clear()
        ' Names are separated by backslashes; blanks and repeats are skipped, so "ann\bob\\ann"
        ' lists ann and bob.
        For Each User In Users.All.Split("\"c)
            If Not ListBox1.Items.Contains(User) And Not String.IsNullOrWhiteSpace(User) Then
                ListBox1.Items.Add(User)
            End If
        Next

        ListBox2.Items.Clear()
        If Not String.IsNullOrEmpty(PassExternalDocumentReviewUsers) Then
            ' Reviewers are stored as a comma list and trimmed, so "ann, bob" gives "ann" and
            ' "bob", matching what Button4 writes.
            If PassExternalDocumentReviewUsers.Contains(",") Then
                For Each User In PassExternalDocumentReviewUsers.Split(","c)
                    If Not ListBox2.Items.Contains(User.Trim) And Not String.IsNullOrWhiteSpace(User) Then
                        ListBox2.Items.Add(User.Trim)
                    End If
                Next
            Else
                ListBox2.Items.Add(PassExternalDocumentReviewUsers.Trim)
            End If
        End If

        TextBox2.Text = ""

        UpdateAttachmentList()
        ' A stored attachment is selected after UpdateAttachmentList, so it wins over that
        ' method's Statement of Work preselection.
        If Not String.IsNullOrWhiteSpace(PassExternalDocumentAtt) Then ListBox3.SelectedItem = PassExternalDocumentAtt

        ListBox3.Focus()

        ' One tick 10 ms later focuses ListBox3 again; the tick turns the timer off.
        Timer1.Interval = 10

        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Attachments are separated by "/", and an entry may be a label, Chr(2), then a file name.
    ''' InStr is 1-based, so Substring(InStr(...)) starts just after the first Chr(2): "Statement of
    ''' Work" &amp; Chr(2) &amp; "sow.pdf" lists "sow.pdf". A Statement of Work label, in any case,
    ''' makes its file the selection, and the last one found wins.
    ''' </summary>
    Friend Sub UpdateAttachmentList()

        Dim PassProjectSOWAtt As String = ""
        ListBox3.Items.Clear()
        For Each File In StringSafe(Project(PCurrent).Attachments).Split("/"c)
            If Not String.IsNullOrWhiteSpace(File) Then
                If File.Contains(Chr(2)) Then
                    If File.ToUpper.StartsWith("STATEMENT OF WORK" & Chr(2)) Then
                        ' The StartsWith test guarantees that a second field exists.
                        Dim SOWFile = File.Split(Chr(2))(1)
                        If Not String.IsNullOrWhiteSpace(SOWFile) Then PassProjectSOWAtt = SOWFile
                    End If
                End If
                If File.Contains(Chr(2)) Then
                    ListBox3.Items.Add(File.Substring(InStr(File, Chr(2))))
                Else
                    ListBox3.Items.Add(File)
                End If
            End If
        Next
        If Not String.IsNullOrEmpty(PassProjectSOWAtt) Then ListBox3.SelectedItem = PassProjectSOWAtt

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If FormReadOnly Then Exit Sub

        If String.IsNullOrEmpty(Stringize(ListBox1.SelectedItem)) Then

            MsgBox("Please select a username to add before continuing.")
            Exit Sub

        End If

        AddUser(Stringize(ListBox1.SelectedItem))

    End Sub

    Friend Sub AddUser(UserName As String)

        If FormReadOnly Then Exit Sub

        If Not ListBox2.Items.Contains(UserName) Then ListBox2.Items.Add(UserName)

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        If FormReadOnly Then Exit Sub

        If String.IsNullOrEmpty(Stringize(ListBox2.SelectedItem)) Then

            MsgBox("Please select a username to remove before continuing.")
            Exit Sub

        End If

        ListBox2.Items.Remove(ListBox2.SelectedItem)

    End Sub

    Private Sub Listbox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick

        ' No read-only check is needed here because AddUser makes it.
        If String.IsNullOrEmpty(Stringize(ListBox1.SelectedItem)) Then Exit Sub

        AddUser(Stringize(ListBox1.SelectedItem))

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        If FormReadOnly Then Exit Sub

        If Not String.IsNullOrWhiteSpace(TextBox2.Text) Then

            AddUser(TextBox2.Text)

            TextBox2.Text = ""

        End If

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        If FormReadOnly Then Exit Sub

        ' Runs these three Form3 members in this order with this button's arguments, then reloads
        ' the list from the project's Attachments.
        My.Forms.Form3.Button86_Click(sender, e)
        My.Forms.Form3.FindFolder("Statement of Work")
        My.Forms.Form3.Button17_Click(sender, e)
        UpdateAttachmentList()

    End Sub

    Private Sub TextBox2_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox2.KeyDown

        If e.KeyCode = Keys.Enter Then

            ' Enter adds the typed name just as Button3 does.
            e.Handled = True

            Button3_Click(sender, e)

        End If

    End Sub

    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress

        ' For typed keys only, a second "@" and any space are swallowed.
        If e.KeyChar = "@" Then

            If TextBox2.Text.Contains("@") Then e.Handled = True

        ElseIf e.KeyChar = " " Then

            e.Handled = True

        End If

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        Timer1.Enabled = False

        ListBox3.Focus()

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        Dim PassUsers As String

        ' In read-only mode the button only closes the form and leaves the shared values
        ' unchanged.
        If Not FormReadOnly Then

            PassUsers = ""

            If String.IsNullOrEmpty(Stringize(ListBox3.SelectedItem)) Then

                MsgBox("Please select the external document before continuing.")
                Exit Sub

            End If

            ' Names are joined with ", ", so ann and bob become "ann, bob", which Load splits and
            ' trims back.
            For Each User As String In ListBox2.Items

                If String.IsNullOrEmpty(PassUsers) Then

                    PassUsers = User

                Else

                    PassUsers &= ", " & User

                End If

            Next

            If String.IsNullOrEmpty(PassUsers) Then

                MsgBox("Please select the users responsible for reviewing the external document before continuing.")
                Exit Sub

            End If

            PassExternalDocumentReviewUsers = PassUsers

            PassExternalDocumentAtt = Stringize(ListBox3.SelectedItem)

        End If

        Close()

    End Sub

    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3.Click

        ' In read-only mode a click puts the selection back on the stored attachment, and the
        ' KeyPress handler below swallows character keys.
        If FormReadOnly Then
            If Not String.IsNullOrEmpty(PassExternalDocumentAtt) Then ListBox3.SelectedItem = PassExternalDocumentAtt
        End If

    End Sub

    Private Sub ListBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox3.KeyPress

        If FormReadOnly Then e.Handled = True

    End Sub
End Class
