' Stand-in for the Outlook automation library (Outlook is a host program that is not rebuilt here).
' Written from the program's calls alone. Items that are saved or sent are written as readable text
' files into an outbox folder: the PRIVOLIA_OUTBOX environment variable names it, else
' PrivoLiaOutbox in the temp folder. Address lists and contacts are read from contacts.txt there
' (one "Name<TAB>Address" a line), the inbox from its Inbox subfolder, and free/busy answers come
' from the appointments stored in the outbox.
Imports System.Collections
Imports System.Collections.Generic
Imports System.IO

Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem
        olAppointmentItem
    End Enum

    Public Enum OlBusyStatus
        olFree
        olTentative
        olBusy
        olOutOfOffice
    End Enum

    Public Enum OlDefaultFolders
        ''' <summary>
        ''' These are numbered 0 and 1 here; Outlook gives olFolderInbox 6 and olFolderContacts 10.
        ''' </summary>
        olFolderInbox
        olFolderContacts
    End Enum

    Public Enum OlMeetingStatus
        olNonMeeting
        olMeeting
    End Enum

    Public Enum OlMeetingRecipientType
        olOrganizer
        olRequired
        olOptional
    End Enum

    Public Enum OlBodyFormat
        ''' <summary>
        ''' These count from 0 here; in Outlook, olFormatPlain is 1, olFormatHTML is 2 and
        ''' olFormatRichText is 3, with 0 for olFormatUnspecified.
        ''' </summary>
        olFormatPlain
        olFormatHTML
        olFormatRichText
    End Enum

    Public Class Application
        Friend Shared ReadOnly Property Outbox As String
            Get
                Dim Folder As String = Environment.GetEnvironmentVariable("PRIVOLIA_OUTBOX")
                If String.IsNullOrEmpty(Folder) Then Folder = Path.Combine(Path.GetTempPath(), "PrivoLiaOutbox")
                Directory.CreateDirectory(Folder)
                Return Folder
            End Get
        End Property

        Public Function CreateItem(ItemType As OlItemType) As Object
            If ItemType = OlItemType.olAppointmentItem Then Return New AppointmentItem
            Return New MailItem
        End Function

        Public Function GetNamespace(Type As String) As [NameSpace]
            ' Type is ignored here; Outlook accepts only "MAPI".
            Return New [NameSpace]
        End Function
    End Class

    Public Class [NameSpace]
        Public Function AddressLists(Name As Object) As AddressList
            ' Name is ignored, so every name gives the same contacts.txt list; Outlook picks the
            ' address list by name or index.
            Return New AddressList
        End Function

        Public Function GetDefaultFolder(FolderType As OlDefaultFolders) As MAPIFolder
            Dim Found As New Items
            If FolderType = OlDefaultFolders.olFolderContacts Then
                For Each Entry As AddressEntry In New AddressList().AddressEntries.List
                    Found.List.Add(New ContactItem With {.FullName = Entry.Name, .Email1Address = Entry.Address})
                Next
            ElseIf Directory.Exists(Path.Combine(Application.Outbox, "Inbox")) Then
                For Each FileName As String In Directory.GetFiles(Path.Combine(Application.Outbox, "Inbox"))
                    Found.List.Add(MailItem.Load(FileName))
                Next
            End If
            Return New MAPIFolder With {.Items = Found}
        End Function
    End Class

    Public Class AddressList
        Public ReadOnly Property AddressEntries As New AddressEntries

        Public Sub New()
            Dim Contacts As String = Path.Combine(Application.Outbox, "contacts.txt")
            If Not File.Exists(Contacts) Then Return
            For Each Line As String In File.ReadAllLines(Contacts)
                Dim Parts() As String = Line.Split(ChrW(9))
                If Parts.Length >= 2 Then AddressEntries.List.Add(New AddressEntry With {.Name = Parts(0), .Address = Parts(1)})
            Next
        End Sub
    End Class

    Public Class AddressEntries
        Friend ReadOnly List As New List(Of AddressEntry)

        Default Public ReadOnly Property Item(Index As Object) As AddressEntry
            Get
                Return List(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Sub Sort()
            List.Sort(Function(a, b) String.Compare(a.Name, b.Name, StringComparison.OrdinalIgnoreCase))
        End Sub
    End Class

    Public Class AddressEntry
        Public Property Name As String
        Public Property Address As String
    End Class

    Public Class MAPIFolder
        Public Property Items As Items
    End Class

    Public Class Items
        Friend List As New List(Of Object)
        Private Position As Integer

        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                Return List(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ' The one filter the program uses: "[Unread] = true".
        Public Function Restrict(Filter As String) As Items
            Dim Result As New Items
            For Each Entry As Object In List
                ' Any filter other than "[Unread] = true" keeps every item here, unlike Outlook,
                ' which applies the filter.
                If Not Filter.Replace(" ", "").ToLower.Contains("[unread]=true") OrElse (TypeOf Entry Is MailItem AndAlso DirectCast(Entry, MailItem).UnRead) Then Result.List.Add(Entry)
            Next
            Return Result
        End Function

        Public Function GetFirst() As Object
            Position = 0
            Return GetNext()
        End Function

        Public Function GetNext() As Object
            Position += 1
            Return If(Position <= List.Count, List(Position - 1), Nothing)
        End Function
    End Class

    Public Class ContactItem
        Public Property FullName As String
        Public Property Email1Address As String
    End Class

    Public Class Recipient
        Public Property Name As String
        Public Property Type As Integer

        ' One character per MinPerChar minutes of the day that starts at Start: "0" free, else the
        ' busy status of a stored appointment this recipient is on.
        Public Function FreeBusy(Start As Date, MinPerChar As Integer, Optional CompleteFormat As Object = Nothing) As String
            ' CompleteFormat is ignored and the full status digit is always written; Outlook gives
            ' only 0 and 1 unless CompleteFormat is True.
            Dim Slots() As Char = New String("0"c, 1440 \ MinPerChar).ToCharArray
            For Each FileName As String In Directory.GetFiles(Application.Outbox, "Appointment-*.txt")
                Dim Booked As _AppointmentItem = _AppointmentItem.Load(FileName)
                If Not Booked.Recipients.Names.Exists(Function(n) String.Equals(n, Name, StringComparison.OrdinalIgnoreCase)) Then Continue For
                For i As Integer = 0 To Slots.Length - 1
                    Dim SlotStart As Date = Start.AddMinutes(i * MinPerChar)
                    If SlotStart < Booked.End AndAlso SlotStart.AddMinutes(MinPerChar) > Booked.Start Then Slots(i) = CStr(CInt(Booked.BusyStatus))(0)
                Next
            Next
            Return New String(Slots)
        End Function
    End Class

    Public Class Recipients
        Implements IEnumerable
        Private ReadOnly List As New List(Of Recipient)

        Friend ReadOnly Property Names As List(Of String)
            Get
                Return List.ConvertAll(Function(r) r.Name)
            End Get
        End Property

        Public Function Add(Name As String) As Recipient
            If String.IsNullOrWhiteSpace(Name) Then Throw New ArgumentException("Unknown recipient")
            Dim Entry As New Recipient With {.Name = Name.Trim}
            List.Add(Entry)
            Return Entry
        End Function

        Public Function ResolveAll() As Boolean
            ' This is True whenever every name is non-blank; Outlook resolves each name against
            ' its address books.
            Return List.TrueForAll(Function(r) Not String.IsNullOrWhiteSpace(r.Name))
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator
        End Function
    End Class

    ' Mail and appointment items keep their fields as "Key: value" lines and the body after a blank line.
    Public MustInherit Class OutboxItem
        Public Property Subject As String = ""
        Public Property Body As String = ""
        Public ReadOnly Property Recipients As New Recipients
        Protected FileName As String

        Protected MustOverride ReadOnly Property Kind As String
        Protected MustOverride Function Fields() As String

        Public Sub Save()
            If FileName Is Nothing Then FileName = Path.Combine(Application.Outbox, Kind & "-" & Now.ToString("yyyyMMdd-HHmmss-fffffff") & ".txt")
            File.WriteAllText(FileName, Fields() & "Subject: " & Subject & vbCrLf & "To: " & String.Join("; ", Recipients.Names) & vbCrLf & vbCrLf & Body)
        End Sub

        Public Sub Send()
            If Recipients.Names.Count = 0 Then Throw New InvalidOperationException("No recipients")
            Save()
        End Sub

        Protected Shared Function Read(FileName As String, Item As OutboxItem) As Dictionary(Of String, String)
            Dim Text As String = File.ReadAllText(FileName)
            Dim Split As Integer = Text.IndexOf(vbCrLf & vbCrLf)
            Dim Values As New Dictionary(Of String, String)
            For Each Line As String In Text.Substring(0, Math.Max(Split, 0)).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim Colon As Integer = Line.IndexOf(": ")
                If Colon > 0 Then Values(Line.Substring(0, Colon)) = Line.Substring(Colon + 2)
            Next
            Item.FileName = FileName
            If Values.ContainsKey("Subject") Then Item.Subject = Values("Subject")
            If Values.ContainsKey("To") Then
                For Each Name As String In Values("To").Split(";"c)
                    If Name.Trim <> "" Then Item.Recipients.Add(Name)
                Next
            End If
            If Split >= 0 Then Item.Body = Text.Substring(Split + 4)
            Return Values
        End Function
    End Class

    Public Class MailItem
        Inherits OutboxItem
        Public Property HTMLBody As String = ""
        Public Property BodyFormat As OlBodyFormat = OlBodyFormat.olFormatPlain
        Public Property MessageClass As String = "IPM.Note"
        Public Property SenderName As String = ""
        Public Property ReceivedTime As Date
        Public Property UnRead As Boolean

        Protected Overrides ReadOnly Property Kind As String = "Mail"

        Protected Overrides Function Fields() As String
            ' HTMLBody is saved only when BodyFormat is already HTML; in Outlook, setting HTMLBody
            ' switches BodyFormat to HTML itself.
            Return "From: " & SenderName & vbCrLf & "Format: " & BodyFormat.ToString & vbCrLf & If(BodyFormat = OlBodyFormat.olFormatHTML, "Html: " & HTMLBody.Replace(vbCrLf, " ").Replace(vbLf, " ") & vbCrLf, "")
        End Function

        Friend Shared Function Load(FileName As String) As MailItem
            Dim Item As New MailItem
            Dim Values As Dictionary(Of String, String) = Read(FileName, Item)
            If Values.ContainsKey("From") Then Item.SenderName = Values("From")
            Item.ReceivedTime = File.GetLastWriteTime(FileName)
            Item.UnRead = Not Values.ContainsKey("Read")
            Return Item
        End Function
    End Class

    Public Class _AppointmentItem
        Inherits OutboxItem
        Public Property Location As String = ""
        Public Property Resources As String = ""
        Public Property Start As Date
        Public Property [End] As Date
        Public Property ReminderSet As Boolean
        Public Property ReminderMinutesBeforeStart As Integer
        Public Property BusyStatus As OlBusyStatus = OlBusyStatus.olBusy
        Public Property IsOnlineMeeting As Boolean
        Public Property AllDayEvent As Boolean
        Public Property MeetingStatus As OlMeetingStatus

        Public Property Duration As Integer
            Get
                Return CInt([End].Subtract(Start).TotalMinutes)
            End Get
            Set(value As Integer)
                [End] = Start.AddMinutes(value)
            End Set
        End Property

        Protected Overrides ReadOnly Property Kind As String = "Appointment"

        Protected Overrides Function Fields() As String
            Return "Start: " & Start.ToString("o") & vbCrLf & "End: " & [End].ToString("o") & vbCrLf & "Location: " & Location & vbCrLf & "Busy: " & CInt(BusyStatus) & vbCrLf & "Reminder: " & If(ReminderSet, ReminderMinutesBeforeStart.ToString, "none") & vbCrLf
        End Function

        Friend Shared Function Load(FileName As String) As _AppointmentItem
            Dim Item As New AppointmentItem
            Dim Values As Dictionary(Of String, String) = Read(FileName, Item)
            Item.Start = Date.Parse(Values("Start"), Nothing, Globalization.DateTimeStyles.RoundtripKind)
            Item.End = Date.Parse(Values("End"), Nothing, Globalization.DateTimeStyles.RoundtripKind)
            Item.BusyStatus = CType(CInt(Values("Busy")), OlBusyStatus)
            Return Item
        End Function
    End Class

    Public Class AppointmentItem
        Inherits _AppointmentItem
    End Class
End Namespace
