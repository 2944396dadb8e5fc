' Sends tasks, email and meeting requests and reads address books and the inbox, either through an
' Outlook instance or through GetDataGeneral, which is passed a command word and fields joined
' with Chr(2). In the relayed text, carriage returns are removed and line feeds become Chr(4), so
' a message body cannot break the field layout. Bare user names get "@" & EmailDomain appended
' before use. When Application.ProductName contains "DEV", SetTask, UpdateTask and SendEmail only
' show a message box instead of sending. SetMeeting can also run in a recipient-check mode that
' fills PassRecipList with free/busy slot strings and sends nothing.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Net.Mail
Imports System.Web
Imports System.IO.Ports
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports Microsoft.Office.Interop

Partial Module Module1

    ''' <summary>
    ''' Relays a new task assignment as a SEND_TASK command and reports failures by message box and
    ''' log. Only the part of Recipient before the first Chr(3) is used, and Reminder is only
    ''' written to the log.
    ''' </summary>
    Friend Sub SetTask(ByVal DueDate As String, ByVal Subject As String, ByVal Message As String, ByVal Reminder As String, ByVal Recipient As String, ByVal TaskID As String)
        If Recipient.Contains(Chr(3)) Then
            ' A Chr(3)-separated list is cut down to its first entry, so only one person gets the
            ' task.
            Recipient = Recipient.Split(Chr(3))(0)
        End If
        If Not Recipient.Contains("@") Then
            Recipient = Recipient & "@" & EmailDomain
        End If
        If Application.ProductName.ToUpper.Contains("DEV") Then
            MsgBox("Task assignment notification to " & (Recipient & Chr(3)).Split(Chr(3))(0) & " was not sent due to this being a development copy.")
            WriteLog(Now & ":  SetTask PT-DEV:  " & DueDate & ":  " & Subject & ":  " & Message & ":  " & Reminder & ":  " & Recipient & ":  " & TaskID, False)
        Else
            ' For this one Windows account name the call returns silently, so nothing is sent or
            ' logged.
            If System.Environment.UserName.ToUpper = "JDOE" Then Exit Sub
            Try
                ' The fields are, in order: DueDate twice, Subject, the flattened Message,
                ' Recipient, an empty field, the sender address, TaskID, "1" and "N". UpdateTask
                ' builds the same layout ending in "U", so any change to the order must be made in
                ' both places.
                Dim MessageFields As String = DueDate & Chr(2) & DueDate & Chr(2) & Subject & Chr(2) & Message.Replace(vbCr, "").Replace(vbLf, Chr(4)) & Chr(2) & Recipient & Chr(2) & Chr(2) & UserName & "@" & EmailDomain & Chr(2) & TaskID & Chr(2) & "1" & Chr(2) & "N"
                Dim ResponseInfo As String = GetDataGeneral("SEND_TASK " & MessageFields & CrLf, 30)
                ' Any reply other than exactly "OK" is raised as an exception, so the relay's
                ' reply text ends up in the message box and the log.
                If ResponseInfo <> "OK" Then Throw New Exception(ResponseInfo)
            Catch ex As Exception
                MsgBox("Unable to relay task." & CrLf & ex.Message)
                WriteLog(Now & ":  SetTask Error:  " & ex.Message & ":  " & DueDate & ":  " & Subject & ":  " & Message & ":  " & Reminder & ":  " & Recipient & ":  " & TaskID, False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Walks the Global Address List and keeps the text after the last "=" of each entry's address,
    ''' uppercased. With NeedRoom False, every such name goes into both Form6 list boxes. With
    ''' NeedRoom True, only entries whose address or display name contains "ROOM" are appended to
    ''' Rooms.
    ''' </summary>
    Friend Sub GetContacts(ByVal NeedRoom As Boolean)
        Try
            Dim OutlookApp As Outlook.Application
            Dim OutlookNamespace As Outlook.NameSpace
            Dim GalForCurrentUser As Outlook.AddressList
            OutlookApp = New Outlook.Application
            OutlookNamespace = OutlookApp.GetNamespace("MAPI")
            GalForCurrentUser = OutlookNamespace.AddressLists("Global Address List")
            GalForCurrentUser.AddressEntries.Sort()
            ' Rooms is reset only in room mode and starts with "\", so each name ends up wrapped
            ' in backslashes, for example "\A\B\".
            If NeedRoom Then Rooms = "\"
            Dim email As String
            Dim pos_chevron As Integer
            ' Outlook collections are 1-based, so the loop runs from 1 to Count inclusive.
            For I As Integer = 1 To GalForCurrentUser.AddressEntries.Count
                email = GalForCurrentUser.AddressEntries(I).Address
                ' InStrRev returns the 1-based position of the last "=", which is also the 0-based
                ' start of the text after it. For "/CN=ABC" the position is 4, so Substring(4, 3)
                ' gives "ABC". With no "=", the position is 0 and the whole address is kept.
                pos_chevron = InStrRev(email, "=")
                email = Trim(UCase(email.Substring(pos_chevron, email.Length - pos_chevron)))
                If Not NeedRoom Then
                    Form6.ListBox1.Items.Add(email)
                    Form6.ListBox3.Items.Add(email)
                Else
                    ' InStr returns a position or 0, so the Or of the two results is non-zero when
                    ' either the address or the name contains "ROOM".
                    If (InStr(UCase(email), "ROOM") Or InStr(UCase(GalForCurrentUser.AddressEntries(I).Name), "ROOM")) Then
                        Rooms = Rooms & email & "\"
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the default Contacts folder and adds the local part of every contact address whose
    ''' domain equals Form6.TextBox2 (trimmed and uppercased) to both Form6 list boxes. The current
    ''' UserName is skipped.
    ''' </summary>
    Friend Sub GetContactsLocal()
        Try
            Dim OutlookApp As Outlook.Application
            Dim OutlookNamespace As Outlook.NameSpace
            Dim ContDef As Outlook.MAPIFolder
            Dim ContItms As Outlook.Items
            Dim ContEntry As Object
            Dim ContCount As Short
            OutlookApp = New Outlook.Application
            OutlookNamespace = OutlookApp.GetNamespace("MAPI")
            ContDef = OutlookNamespace.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)
            ContItms = ContDef.Items
            ContEntry = ContItms.GetFirst()
            Dim EmailAdd As String
            Do While Not ContEntry Is Nothing
                ' ContCount counts every item in the folder, including ones that are not
                ' ContactItem, and is only written to the console.
                ContCount = ContCount + 1
                EmailAdd = ""
                ' Items that are not ContactItem keep an empty EmailAdd and are skipped by the
                ' next test.
                If TypeOf ContEntry Is Outlook.ContactItem Then EmailAdd = Trim(UCase(ContEntry.Email1Address))
                If Not String.IsNullOrEmpty(EmailAdd) Then
                    Dim Where As Integer = InStr(EmailAdd, "@")
                    If EmailAdd.Substring(Where, EmailAdd.Length - Where) = Trim(UCase(Form6.TextBox2.Text)) Then
                        If EmailAdd.Substring(0, Where - 1) <> UserName Then
                            Form6.ListBox1.Items.Add(EmailAdd.Substring(0, Where - 1))
                            Form6.ListBox3.Items.Add(EmailAdd.Substring(0, Where - 1))
                        End If
                    End If
                End If
                ' GetFirst/GetNext walk the collection and return Nothing after the last item,
                ' which ends the loop.
                ContEntry = ContItms.GetNext()
            Loop
            Console.WriteLine(ContCount)
            OutlookApp = Nothing
            ContItms = Nothing
            ContEntry = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the sender, subject, received time and body of each unread Inbox item of class
    ''' "IPM.Note" to the console. Nothing is changed in the mailbox.
    ''' </summary>
    Friend Sub GetEmail()
        Try
            Dim OutlookApp As Outlook.Application
            Dim MsgType As String
            Dim OutlookNamespace As Outlook.NameSpace
            Dim OutlookFolder As Outlook.MAPIFolder
            Dim OutlookItems As Outlook.Items
            Dim EmailItem As Outlook.MailItem

            Dim Counter As Integer
            'Initiate outlook instance
            OutlookApp = New Outlook.Application
            'We only want the Inbox Items 
            MsgType = "IPM.Note"
            'Set outlook namespace property
            OutlookNamespace = OutlookApp.GetNamespace("MAPI")
            'Define the folder type from the folder collection
            OutlookFolder = OutlookNamespace.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox)
            'Set collection <outlookitems> equal to the inbox items
            OutlookItems = OutlookFolder.Items
            Console.WriteLine("Total : " & OutlookItems.Count)
            'To get unread message restrict to only unread emails
            OutlookItems = OutlookItems.Restrict("[Unread] = true")
            Console.WriteLine("Total Unread : " & OutlookItems.Count)
            For Counter = 1 To OutlookItems.Count
                ' Each item is cast to MailItem before its class is checked, so an unread item of
                ' another kind raises an exception and ends the whole listing through the Catch.
                If CType(OutlookItems(Counter), Outlook.MailItem).MessageClass = MsgType Then
                    EmailItem = OutlookItems(Counter)
                    Console.WriteLine(Counter)
                    Console.WriteLine(EmailItem.SenderName)
                    Console.WriteLine(EmailItem.Subject)
                    Console.WriteLine(EmailItem.ReceivedTime)
                    Console.WriteLine(EmailItem.Body)
                    Console.WriteLine("---------------------------")
                End If
            Next
            OutlookApp = Nothing
            OutlookNamespace = Nothing
            OutlookItems = Nothing
            EmailItem = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Outlook meeting, adds the comma-separated Recipients as required attendees and
    ''' checks their free/busy time for the Start to Finish range before sending. Returns "" after
    ''' sending, "OK" in check-only mode, or an "ERR-" code. In check-only mode the meeting is never
    ''' sent.
    ''' </summary>
    Friend Function SetMeeting(ByRef Subject As String, ByRef Body As String, ByRef Location As String, ByRef Start As String, ByRef Finish As String, ByRef Recipients As String, Optional ByVal RecipCheckOnly As Boolean = False) As String
        Dim MessageText As String = ""
        ' PassRecipList is cleared only in check-only mode, and only that mode appends to it
        ' below.
        If RecipCheckOnly Then PassRecipList = ""
        Try
            Dim OutlookApp As Outlook.Application
            Dim NewMeeting As Outlook._AppointmentItem
            OutlookApp = New Outlook.Application
            NewMeeting = OutlookApp.CreateItem(Outlook.OlItemType.olAppointmentItem)
            NewMeeting.MeetingStatus = Outlook.OlMeetingStatus.olMeeting
            NewMeeting.Subject = Subject
            NewMeeting.Body = Body
            NewMeeting.Location = Location
            ' Start and Finish must be date/time text that Convert.ToDateTime accepts; otherwise
            ' the outer Catch returns "ERR-EX:" with the message.
            NewMeeting.Start = Convert.ToDateTime(Start)
            NewMeeting.End = Convert.ToDateTime(Finish)
            NewMeeting.ReminderSet = True
            NewMeeting.ReminderMinutesBeforeStart = 15
            NewMeeting.BusyStatus = Outlook.OlBusyStatus.olBusy
            NewMeeting.IsOnlineMeeting = False
            NewMeeting.AllDayEvent = False
            Dim RecipientCollection As Outlook.Recipients
            Dim oneRecipient As Outlook.Recipient
            Dim CommaFirst As Integer
            RecipientCollection = NewMeeting.Recipients
            Dim RecipString As String = Recipients
            CommaFirst = InStr(Recipients, ",")
            Try
                ' If Outlook rejects Location as a resource, the user decides whether to go on or
                ' to return "ERR-LOC".
                NewMeeting.Resources = Location
            Catch ex As Exception
                If MsgBoxResult.No = MsgBox(Location & " is not a valid meeting location.  Do you wish to proceed anyway?", MsgBoxStyle.YesNo) Then
                    SetMeeting = "ERR-LOC"
                    Exit Function
                End If
            End Try

            Dim ErrList As String = ""
            Dim SingleRecip As String
            If CommaFirst < 0 Then
                Try
                    oneRecipient = RecipientCollection.Add(Recipients)
                    oneRecipient.Type = Outlook.OlMeetingRecipientType.olRequired
                Catch ex As Exception
                    ErrList = ErrList & Recipients & CrLf
                End Try
            Else
                ' Each pass takes the text before the comma and keeps what follows it. For "a,
                ' b,c" the loop adds "a" and then "b", and the final "c" is added after the loop.
                Do Until CommaFirst <= 0
                    SingleRecip = Trim(RecipString.Substring(0, CommaFirst - 1))
                    RecipString = RecipString.Substring(CommaFirst, RecipString.Length - CommaFirst)
                    CommaFirst = InStr(RecipString, ",")
                    Try
                        oneRecipient = RecipientCollection.Add(SingleRecip)
                        oneRecipient.Type = Outlook.OlMeetingRecipientType.olRequired
                    Catch ex As Exception
                        ErrList = ErrList & SingleRecip & CrLf
                    End Try
                Loop
                RecipString = Trim(RecipString)
                Try
                    oneRecipient = RecipientCollection.Add(RecipString)
                    oneRecipient.Type = Outlook.OlMeetingRecipientType.olRequired
                Catch ex As Exception
                    ErrList = ErrList & RecipString & CrLf
                End Try
            End If
            ' In check-only mode, invalid names are only reported and the check goes on; otherwise
            ' the call stops with "ERR-IVR".
            If Not String.IsNullOrEmpty(ErrList) Then
                If RecipCheckOnly Then
                    MsgBox("Invalid Recipients:" & CrLf & CrLf & ErrList)
                Else
                    MsgBox("Unable to send message due to invalid recipients:" & CrLf & CrLf & ErrList)
                    SetMeeting = "ERR-IVR"
                    Exit Function
                End If
            End If
            RecipientCollection.ResolveAll()

            'NOTES OUTLOOK FREE/BUSY WORKS IN 5-MINUTE INCREMENTS
            '-------------------
            'CUT CHARACTERS FROM STRING AS PER START AND END TIMES
            'INDICATOR VALUES:
            '0 = Free
            '1 = Tentative
            '2 = Busy
            '3 = Out of office
            '4 = Elsewhere
            '_ = No data
            Dim MidnightRef As String = Start.Split(" ")(0) & " 12:00 AM"
            Dim Value As String = ""
            ' Each free/busy character covers five minutes counted from midnight of Start's date.
            ' A 9:00 AM start gives 540 / 5 = 108.
            Dim LowerLimit As Integer = Convert.ToDateTime(Start).Subtract(CCDate(MidnightRef)).TotalMinutes / 5
            ' This is a slot count, not an end index. With a 10:00 AM finish, (600 - 1) / 5 =
            ' 119.8 rounds to 120, and 120 - 108 = 12 slots, covering 9:00 to 10:00. A Finish
            ' before Start gives a negative length, which makes Substring throw and the call
            ' return "ERR-EX:".
            Dim UpperLimit As Integer = ((Convert.ToDateTime(Finish).Subtract(CCDate(MidnightRef)).TotalMinutes - 1) / 5) - LowerLimit
            Dim UsageMarkers As String
            Dim ComparisonText As String = ""
            For Each Recipient As Outlook.Recipient In NewMeeting.Recipients
                Try
                    ' Codes 2 to 5 are turned into "1", so Tentative is treated as busy and any
                    ' non-free slot makes the test below fail.
                    Value = Recipient.FreeBusy(CCDate(MidnightRef), 5, True).Replace("2", "1").Replace("3", "1").Replace("4", "1").Replace("5", "1")
                Catch ex As Exception
                    ' If free/busy cannot be read, 288 "/" characters (one full day of 5-minute
                    ' slots) stand in. They contain no "1", so that recipient counts as available.
                    Value = Space(288).Replace(" ", "/")
                End Try
                UsageMarkers = Value.Substring(LowerLimit, UpperLimit)
                If UsageMarkers.Contains("1") Then
                    MessageText = MessageText & Recipient.Name & ":  Not available" & CrLf
                End If
                If RecipCheckOnly Then
                    ' Each entry is name, ":", the first 287 slot characters, and Chr(2), so a
                    ' reader of PassRecipList can split on Chr(2) and then on the first ":".
                    PassRecipList = PassRecipList & Recipient.Name & ":" & Value.Substring(0, 287) & Chr(2)
                End If
            Next
            If RecipCheckOnly Then
                SetMeeting = "OK"
                Exit Function
            End If
            ' A single busy recipient blocks sending, and all busy names are listed in one
            ' message.
            If Not String.IsNullOrEmpty(MessageText) Then
                MsgBox("Appointment could not be sent:" & CrLf & CrLf & MessageText)
                SetMeeting = "ERR-NOTFREE"
                Exit Function
            End If

            NewMeeting.Send()
            OutlookApp = Nothing
            NewMeeting = Nothing
            RecipientCollection = Nothing
            oneRecipient = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
            SetMeeting = "ERR-EX:" & ex.Message
            Exit Function
        End Try
        MsgBox("Meeting successfully scheduled.")
        SetMeeting = ""
    End Function

    ''' <summary>
    ''' Returns "" for Nothing or for a value whose text is empty or whitespace, and also when the
    ''' value cannot be converted to String. Otherwise it returns the value converted to String.
    ''' </summary>
    Friend Function Stringize(ByVal Input As Object) As String
        Try
            If Input Is Nothing OrElse String.IsNullOrWhiteSpace(Input.ToString) Then
                Return ""
            Else
                Return CType(Input, String)
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns "" for Nothing, empty or whitespace-only input and returns any other input
    ''' unchanged.
    ''' </summary>
    Friend Function StringSafe(ByVal Input As String) As String
        Try
            If String.IsNullOrWhiteSpace(Input) Then
                Return ""
            Else
                Return Input
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Sends mail through Outlook first and falls back to the SEND_EMAIL relay when LoadBySSL or
    ''' DoNotUseOutlook is set, when RecursiveCall is True, or when the Outlook attempt fails.
    ''' Recipients are separated by commas (or Chr(3) on the relay path). In each entry, anything
    ''' from "|" on is dropped, and a bare name is retried or completed with EmailDomain. MailType
    ''' "HTML" selects an HTML body; any other value selects rich text in Outlook and is passed
    ''' unchanged to the relay.
    ''' </summary>
    Friend Sub SendEmail(ByVal Subject As String, ByVal Message As String, ByVal ReplyMsg As String, ByVal Recipients As String, ByVal MailType As String, Optional ByVal RecursiveCall As Boolean = False)

        Dim SendByMailServer As Boolean
        Dim ErrorMessage As String = ""
        If Application.ProductName.ToUpper.Contains("DEV") Then
            MsgBox("Email message to " & Recipients & " was not sent due to this being a development copy.")
            Exit Sub
        End If

        ' Character code 150 is replaced with a plain hyphen before either send path uses the
        ' text.
        Message = Message.Replace(Chr(150), "-")

        If LoadBySSL Or DoNotUseOutlook Then SendByMailServer = True
        If Not SendByMailServer And Not RecursiveCall Then
            Try
                Dim OutLookApp As Outlook.Application
                Dim OutLookMessage As Outlook.MailItem
                OutLookApp = New Outlook.Application
                OutLookMessage = OutLookApp.CreateItem(Outlook.OlItemType.olMailItem)

                Dim Recips As Outlook.Recipients
                Dim Recip As Outlook.Recipient
                Dim ListString As String
                Dim Slot As Integer
                Dim SingleRecip As String = ""
                Recips = OutLookMessage.Recipients
                ListString = Recipients
                ' A trailing comma is dropped so the last split does not yield an empty entry.
                If ListString.Substring(ListString.Length - 1, 1) = "," Then
                    ListString = ListString.Substring(0, ListString.Length - 1)
                End If
                ' Slot is taken from Recipients, not ListString, so with a trailing comma it can
                ' point past the end of ListString. The Substring call then throws and the Exit Do
                ' below ends the loop, leaving the rest in ListString.
                Slot = InStr(Recipients, ",")
                If Slot < 0 Then
                    If Recipients.Contains("|") Then
                        Recipients = Recipients.Split("|")(0)
                    End If
                    Try
                        ' If Outlook rejects the text as given, it is retried as a name at
                        ' EmailDomain. Only when that also fails is the relay path forced.
                        Recip = Recips.Add(Recipients)
                    Catch
                        Try
                            Recip = Recips.Add(Recipients & "@" & EmailDomain)
                        Catch
                            MsgBox("Invalid recipient:  " & Recipients)
                            SendByMailServer = True
                        End Try
                    End Try
                Else
                    Do Until Slot <= 0
                        Try
                            SingleRecip = Trim(ListString.Substring(0, Slot - 1))
                            ListString = ListString.Substring(Slot, ListString.Length - Slot)
                            Slot = InStr(ListString, ",")
                        Catch
                            ' Ending the loop here leaves whatever is still in ListString to be
                            ' added as the last recipient below.
                            Exit Do
                        End Try
                        If SingleRecip.Contains("|") Then
                            SingleRecip = SingleRecip.Split("|")(0)
                        End If
                        Try
                            Recip = Recips.Add(SingleRecip)
                        Catch
                            If Not String.IsNullOrWhiteSpace(SingleRecip) Then
                                Try
                                    Recip = Recips.Add(SingleRecip & "@" & EmailDomain)
                                Catch
                                    MsgBox("Invalid recipient:  " & SingleRecip)
                                End Try
                            End If
                        End Try
                    Loop
                    ListString = Trim(ListString)
                    If ListString.Contains("|") Then
                        ListString = ListString.Split("|")(0)
                    End If
                    Try
                        Recip = Recips.Add(ListString)
                    Catch

                        If Not String.IsNullOrWhiteSpace(ListString) Then
                            Try
                                Recip = Recips.Add(ListString & "@" & EmailDomain)
                            Catch
                                MsgBox("Invalid recipient:  " & ListString)
                            End Try
                        End If
                    End Try
                End If
                OutLookMessage.Subject = Subject
                If MailType = "HTML" Then
                    OutLookMessage.BodyFormat = Outlook.OlBodyFormat.olFormatHTML
                    OutLookMessage.HTMLBody = Message
                Else
                    OutLookMessage.BodyFormat = Outlook.OlBodyFormat.olFormatRichText
                    OutLookMessage.Body = Message
                End If
                ' The message is saved before Send, so a failed Send still leaves a saved copy in
                ' Outlook.
                OutLookMessage.Save()
                Try
                    OutLookMessage.Send()
                Catch ex As Exception
                    ' A failed Send switches to the relay without filling ErrorMessage, so the
                    ' later text does not mention an Outlook error.
                    SendByMailServer = True
                End Try

                OutLookApp = Nothing
                OutLookMessage = Nothing
                ' ReplyMsg is shown as soon as the Outlook path finishes, even when the relay path
                ' still runs after it.
                If Not String.IsNullOrEmpty(ReplyMsg) Then MsgBox(ReplyMsg)
            Catch ex As Exception
                ' Any other Outlook failure is kept in ErrorMessage so the relay result can report
                ' both errors.
                SendByMailServer = True
                ErrorMessage = ex.Message
            End Try
        Else
            SendByMailServer = True
        End If

        If SendByMailServer Then
            Try
                Dim RecipientList As String = ""
                ' Chr(3) is treated as a separator here, and spaces are removed before splitting.
                ' For example, "ann, bob|x" becomes "ann@" & EmailDomain, then Chr(3), then "bob@"
                ' & EmailDomain.
                Recipients = Recipients.Replace(Chr(3), ",")
                If Recipients.Contains(",") Then
                    For Each Recipient As String In Recipients.Trim.Replace(" ", "").Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                        Recipient = Recipient.Trim
                        If Recipient.Contains("|") Then Recipient = Recipient.Split("|")(0)
                        If Not Recipient.Contains("@") Then Recipient = Recipient & "@" & EmailDomain
                        If Not String.IsNullOrEmpty(RecipientList) Then
                            RecipientList = RecipientList & Chr(3) & Recipient.Trim
                        Else
                            RecipientList = Recipient.Trim
                        End If
                    Next
                Else
                    If Not Recipients.Contains("@") Then
                        RecipientList = Recipients.Trim & "@" & EmailDomain
                    Else
                        RecipientList = Recipients.Trim
                    End If
                End If
                ' Fields: Subject, the flattened Message, the sender address, the Chr(3)-joined
                ' recipients, MailType and MailServer. The 30 passed to GetDataGeneral is the same
                ' value used for SEND_TASK.
                Dim Response As String = GetDataGeneral("SEND_EMAIL " & Subject & Chr(2) & Message.Replace(vbCr, "").Replace(vbLf, Chr(4)) & Chr(2) & UserName & "@" & EmailDomain & Chr(2) & RecipientList & Chr(2) & MailType & Chr(2) & MailServer, 30)
                Dim RetStr As String = ""
                ' An empty reply counts as success just like "OK"; anything else is reported with
                ' the relay's reply text.
                If Response = "OK" Or String.IsNullOrEmpty(Response) Then
                    If Not String.IsNullOrEmpty(ErrorMessage) Then
                        If Not String.IsNullOrEmpty(ReplyMsg) Then
                            RetStr = ReplyMsg & CrLf & CrLf
                        End If
                        RetStr = RetStr & "Message was sent by mail relay due to an Outlook error:  " & ErrorMessage
                    Else
                        If Not String.IsNullOrEmpty(ReplyMsg) Then
                            RetStr = ReplyMsg
                        End If
                    End If
                Else
                    If Not String.IsNullOrEmpty(ErrorMessage) Then
                        RetStr = "Error -09809:  Unable to send email message." & CrLf & "Outlook Error:  " & ErrorMessage & CrLf & "Mail Relay Error:  " & Response
                    Else
                        RetStr = "Error -09810:  Unable to send email message." & CrLf & "Mail Relay Error:  " & Response
                    End If
                End If
                If Not String.IsNullOrEmpty(RetStr) Then MsgBox(RetStr)
            Catch ex As Exception
                MsgBox("Error -09811:  Unable to send email message." & CrLf & ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Relays a change to an existing task using the SEND_TASK field layout of SetTask, with "U" as
    ''' the last field. OverrideUserName, completed with EmailDomain when it has no "@", replaces
    ''' the current user as sender.
    ''' </summary>
    Friend Sub UpdateTask(ByVal DueDate As String, ByVal Subject As String, ByVal Message As String, ByVal Reminder As String, ByVal Recipient As String, ByVal TaskID As String, Optional ByVal OverrideUserName As String = "")
        If String.IsNullOrEmpty(OverrideUserName) Then
            OverrideUserName = UserName & "@" & EmailDomain
        ElseIf Not OverrideUserName.Contains("@") Then
            OverrideUserName = OverrideUserName & "@" & EmailDomain
        End If
        If Application.ProductName.ToUpper.Contains("DEV") Then
            If Recipient.Contains(Chr(3)) Then
                Recipient = Recipient.Split(Chr(3))(0)
            End If
            MsgBox("Task update notification to " & Recipient & " was not sent due to this being a development copy.")
        Else
            ' Without a TaskID there is nothing to update, so the call returns without sending or
            ' reporting anything.
            If String.IsNullOrEmpty(TaskID) Then Exit Sub
            If Recipient.Contains(Chr(3)) Then
                Recipient = Recipient.Split(Chr(3))(0)
            End If
            If Not Recipient.Contains("@") Then
                Recipient = Recipient & "@" & EmailDomain
            End If
            Try
                Dim MessageFields As String = DueDate & Chr(2) & DueDate & Chr(2) & Subject & Chr(2) & Message.Replace(vbCr, "").Replace(vbLf, Chr(4)) & Chr(2) & Recipient & Chr(2) & Chr(2) & OverrideUserName & Chr(2) & TaskID & Chr(2) & "1" & Chr(2) & "U"
                Dim ResponseInfo As String = GetDataGeneral("SEND_TASK " & MessageFields & CrLf, 30)
                ' As in SetTask, any reply other than "OK" is shown and logged together with the
                ' task fields.
                If ResponseInfo <> "OK" Then Throw New Exception(ResponseInfo)
            Catch ex As Exception
                MsgBox("Unable to relay task." & CrLf & ex.Message)
                WriteLog(Now & ":  UpdateTask Error:  " & ex.Message & ":  " & DueDate & ":  " & Subject & ":  " & Message & ":  " & Reminder & ":  " & Recipient & ":  " & TaskID, False)
            End Try
        End If
    End Sub
End Module
