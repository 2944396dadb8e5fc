Imports System.IO

Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With SaveMe, the roles ticked for the user shown (EditUser) go into Users, or RemoveUser is
    ''' taken out everywhere. An administrator then takes AdminLock (InSetup.stp, removed on close)
    ''' and, while it is held, PTTempDir\MasterSettings.dat is written for Form6_FormClosing to
    ''' publish. Last, the selected user's roles are shown.
    ''' </summary>
    Private Sub ListBox2_Click(sender As Object, e As EventArgs) Handles ListBox2.Click
        If SaveMe Then
            Dim Keep As Boolean = String.IsNullOrEmpty(RemoveUser), N As String = If(Keep, EditUser, RemoveUser)
            If Not String.IsNullOrEmpty(N) Then
                With Users
                    .Admin = EditList(.Admin, N, Keep And CheckBox1.Checked)
                    .ECOAdmin = EditList(.ECOAdmin, N, Keep And CheckBox2.Checked)
                    .Engineer = EditList(.Engineer, N, Keep And CheckBox3.Checked)
                    .Purchasing = EditList(.Purchasing, N, Keep And CheckBox4.Checked)
                    .Production = EditList(.Production, N, Keep And CheckBox5.Checked)
                    .Sales = EditList(.Sales, N, Keep And CheckBox6.Checked)
                    .Marketing = EditList(.Marketing, N, Keep And CheckBox7.Checked)
                    .Pricing = EditList(.Pricing, N, Keep And CheckBox16.Checked)
                    .Quality = EditList(.Quality, N, Keep And CheckBox21.Checked)
                    .LimitedAdmin = EditList(.LimitedAdmin, N, Keep And CheckBox8.Checked And ComboBox2.SelectedIndex >= 0, N & "|" & ComboBox2.Text)
                    .OutsideGroup = EditList(.OutsideGroup, N, Keep And Not String.IsNullOrWhiteSpace(ComboBox1.Text), N & "|" & ComboBox1.Text.Trim)
                    .All = EditList(.All, N, Keep)
                    If Not Keep Then
                        .BizDev = EditList(.BizDev, N, False)
                        .Finance = EditList(.Finance, N, False)
                        .Other = EditList(.Other, N, False)
                        If AltApp IsNot Nothing Then
                            AltApp = AltApp.Where(Function(x) Not String.IsNullOrEmpty(x) AndAlso Not x.EndsWith("\" & N)).Concat(New String() {Nothing}).ToArray
                            AltAppCount = AltApp.Length - 1
                        End If
                        ListBox2.Items.Remove(N)
                    End If
                End With
            End If
            If Not AdminLock And (IsAdmin Or IsReserveAdmin) Then
                Try
                    File.WriteAllText(OrigPath & "\InSetup.stp", UserName)
                Catch ex As Exception
                End Try
                AdminLock = True
            End If
            SaveMe = False
            ' The close publishes this edit, so it must not reload the server's settings over it first.
            TriggerLoadSettings = False
        End If
        If AdminLock Then WriteSettingsFile()

        ' The boxes are set inside InCheckLoop, so CheckBox_CheckedChanged takes them as no edit.
        InCheckLoop = True
        Dim U As String = Stringize(ListBox2.SelectedItem)
        Dim Has = Function(List As String) U <> "" AndAlso ("\" & List & "\").Contains("\" & U & "\")
        CheckBox1.Checked = Has(Users.Admin)
        CheckBox2.Checked = Has(Users.ECOAdmin)
        CheckBox3.Checked = Has(Users.Engineer)
        CheckBox4.Checked = Has(Users.Purchasing)
        CheckBox5.Checked = Has(Users.Production)
        CheckBox6.Checked = Has(Users.Sales)
        CheckBox7.Checked = Has(Users.Marketing)
        CheckBox16.Checked = Has(Users.Pricing)
        CheckBox21.Checked = Has(Users.Quality)
        Dim Family As String = Form1.SplitList(Users.LimitedAdmin).FirstOrDefault(Function(x) U <> "" AndAlso x.StartsWith(U & "|"))
        CheckBox8.Checked = Family IsNot Nothing
        ComboBox2.SelectedIndex = If(Family Is Nothing, -1, ComboBox2.Items.IndexOf(Family.Substring(U.Length + 1)))
        Dim Group As String = Form1.SplitList(Users.OutsideGroup).FirstOrDefault(Function(x) U <> "" AndAlso x.StartsWith(U & "|"))
        ComboBox1.Text = If(Group Is Nothing, "", Group.Substring(U.Length + 1))
        InCheckLoop = False
        EditUser = U
    End Sub

    ''' <summary>
    ''' Takes Name's entry ("NAME" or "NAME|...") out of a "\A\B\" list and, with Add, appends Entry
    ''' (Name when not given).
    ''' </summary>
    Private Shared Function EditList(List As String, Name As String, Add As Boolean, Optional Entry As String = Nothing) As String
        Dim Kept As List(Of String) = Form1.SplitList(List).Where(Function(x) x <> Name AndAlso Not x.StartsWith(Name & "|")).ToList
        If Add Then Kept.Add(If(Entry, Name))
        Return Form1.JoinList(Kept)
    End Function

    ''' <summary>
    ''' Writes PTTempDir\MasterSettings.dat in the format Form1.LoadSettings reads: users from Users
    ''' and AltApp, rooms, project types, development locations, servers and outside groups from
    ''' this form's lists, the meeting code, email and lock-out from its boxes, LAPR, ProgramTypes
    ''' and Initiatives from the globals. PRJN and any other key stay as in the copy fetched at load;
    ''' without that copy nothing is written and ScrewedUpSettings stops the publishing.
    ''' </summary>
    Private Sub WriteSettingsFile()
        Dim Target As String = PTTempDir & "\MasterSettings.dat", Lines As New List(Of String)
        Dim Written() As String = Form1.RoleTags.Concat({"USER", "LADM", "OTGR", "ALAP", "LAPR", "MTGS", "ROOM", "PRJC", "PRGT", "INIT", "DLOC", "OUTG", "SRVR", "MAIL", "DOMN", "LOCK"}).ToArray
        Dim ListText = Function(Items As IEnumerable) "\" & String.Join("\", Items.Cast(Of Object).Select(Function(x) x.ToString.Trim).Where(Function(x) x <> "")) & "\"
        Try
            Lines.AddRange(File.ReadAllLines(Target).Where(Function(x) Not Written.Contains(x.Split(" "c)(0).ToUpper)))
            Dim Roles() As String = {Users.Admin, Users.ECOAdmin, Users.Engineer, Users.Purchasing, Users.Production, Users.Sales, Users.Marketing, Users.Pricing, Users.Quality, Users.BizDev, Users.Finance}
            For Each N As String In Form1.SplitList(Users.All)
                Dim Count As Integer = Lines.Count
                For i As Integer = 0 To Roles.Length - 1
                    If ("\" & Roles(i) & "\").Contains("\" & N & "\") Then Lines.Add(Form1.RoleTags(i) & " " & N)
                Next
                Lines.AddRange(Form1.SplitList(Users.LimitedAdmin).Where(Function(x) x.StartsWith(N & "|")).Select(Function(x) "LADM " & x))
                Lines.AddRange(Form1.SplitList(Users.OutsideGroup).Where(Function(x) x.StartsWith(N & "|")).Select(Function(x) "OTGR " & x))
                If Lines.Count = Count Then Lines.Add("USER " & N)
            Next
            If AltApp IsNot Nothing Then Lines.AddRange(AltApp.Where(Function(x) Not String.IsNullOrEmpty(x)).Select(Function(x) "ALAP " & x))
            ' LAPR entries "\\FAMILY\\USER1\USER2\" go out as one "LAPR FAMILY\USER" line per user.
            If LAPR IsNot Nothing Then
                For Each Entry As String In LAPR
                    If String.IsNullOrEmpty(Entry) OrElse Not Entry.StartsWith("\\") Then Continue For
                    Dim Family As String = Entry.Substring(2, Entry.IndexOf("\\", 2) - 2)
                    Lines.AddRange(Form1.SplitList(Entry.Substring(Family.Length + 4)).Select(Function(x) "LAPR " & Family & "\" & x))
                Next
            End If
            Lines.Add("MTGS " & BuildMtgCode())
            Lines.Add("ROOM " & ListText(ListBox4.Items))
            Lines.Add("PRJC " & ListText(ListBox5.Items))
            Lines.Add("PRGT " & ListText(Form1.SplitList(ProgramTypes)))
            Lines.Add("INIT " & ListText(Form1.SplitList(Initiatives)))
            Lines.Add("DLOC " & ListText(ListBox7.Items))
            Lines.Add("OUTG " & ListText(ListBox9.Items))
            Lines.Add("SRVR " & ListText(ListBox8.Items))
            If Not String.IsNullOrWhiteSpace(TextBox15.Text) Then Lines.Add("MAIL " & TextBox15.Text.Trim)
            If Not String.IsNullOrWhiteSpace(TextBox16.Text) Then Lines.Add("DOMN " & TextBox16.Text.Trim)
            Lines.Add("LOCK " & CheckBox20.Checked.ToString.ToUpper)
            File.WriteAllLines(Target, Lines)
        Catch ex As Exception
            ScrewedUpSettings = True
            MsgBox("Unable to write the settings file." & CrLf & ex.Message)
        End Try
    End Sub

End Class
