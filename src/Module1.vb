' Holds the program's shared state as module-level fields: form flags, project arrays, user roles,
' server settings and calendar data. It also provides calendar-aware business-day counting and a
' dependency-loop check for timeline rows. GetCalendarData replaces CalendarListMaster with a list
' decoded from a server response. IsTodayABusinessDay and BusinessDaysBetweenDates both get nearby
' calendar items from DetermineRelevantCalendarItems and apply the same rules: a user's own item
' makes a day count, weekends otherwise do not, and a block-out item removes a weekday.
' TestCircularDependency walks predecessor links level by level until none remain or the start row
' is reached again.
Imports System.Xml.Serialization
Imports System.IO
Imports Microsoft.Win32
Imports System.Net.Mail
Imports System.Text
Imports System.Globalization



Partial Public Module Module1
    Public Const ProgramDataVersion As Integer = 27 'increment if an element is added to the program data, also update the ProgramData class to set the value
    ''' <summary>
    ''' Fixed to en-US so any formatting or parsing done through this culture does not depend on the
    ''' machine's regional settings.
    ''' </summary>
    Friend cultureInfo As New CultureInfo("en-US")
    Friend dateTimeInfo As New DateTimeFormatInfo
    Friend NewNow As Date, ServerSecondsOffset As Double, NewNowString As String
    Friend CopyTLData(), NewsData() As String
    Friend DoNotSave, Form3Ready, ForceEditFormClosed, CopyCancelRequest As Boolean
    Friend IdleTimeCounter As Integer
    Friend PassTemplate As String = "", SavedTemplates As String = "", CallingWindow17 As String = ""
    Friend InDashboardSearchForm As Boolean = False, BumpDashboardSearchForm As Boolean = False, FirstRefresh As Boolean, PublicIPAddress As String = ""
    Friend TransitionDetails As String = "", PassTaskManagementDetails As String = "", LoadByIP, KillThread As Boolean, PassTaskHoursDetails As String = "", PublicZipCode As String = ""
    Friend TrackWhatChangedTLItem As String = ""
    Friend OverrideLoadSettings As Boolean = False, InitialProgramStartup As Boolean = True, PriorityList As String = "", WrongCert As Boolean = False
    Friend SubmitProjectTrigger As String = "", GetProjectResult As String = "", BMessage As String, LMessage As String, GlobalLockout As Boolean, LockoutStart As String, LockoutEnd As String
    Friend BumpMainForm As Boolean = False, BumpNewForm As Boolean = False, BumpEditForm As Boolean = False, BumpDashboardForm As Boolean = False
    Friend InDashboardForm As Boolean = False, InNewForm As Boolean = False, InEditForm As Boolean = False
    Friend InMyForm As Boolean = False, BumpMyForm As Boolean = False, InCalendarForm As Boolean = False, BumpCalendarForm As Boolean = False, Shutdown As Boolean = False
    ''' <summary>
    ''' CalendarListMaster starts as an empty list, so it is not Nothing before GetCalendarData
    ''' succeeds, and it keeps its old contents when a load fails.
    ''' </summary>
    Friend CalendarListMaster As New List(Of CalendarItemStructure), Project() As ProjectType, TProject, AProject(), HProject(), RProject() As ProjectType
    Friend FProject(), PProject() As ProjectType
    Friend OutLocation As String = "", POutLocation As String = "", IPSave As Boolean = False, PMPath As String = "\\fileserver.example\PROJECTTRACKER", QTPath As String = "\\fileserver.example\QualityTracker", CrLf As String = vbCrLf
    Friend IsLimitedAdmin As String = "", IsOutside As String = "", PassTransitionDetails As String = "", OutsideGroupList As String = "", CancelExcel As Boolean = False
    Friend AlternateExcelExport As Boolean = False, Initiatives As String = "", ProgramTypes As String = ""
    Friend TLog As String, Editing, InMeeting As Boolean, IEditMode As Boolean = True
    Friend Form3X, Form3Y As Integer
    Friend Docked, UpdateForm, ViewOnlyForm, CancelUpdate As Boolean
    Friend PCurrent, TotalA, TotalP, TotalH As Integer, NotSetup As Boolean, Lockout As Boolean, PassCalendarItem As String = "", PassDialogInfo As String = "", PassSearchResult As String = "", ProductFamilies, Rooms As String, OldWidth, OldHeight As Integer, DPIScale As Double, DPIMode As String, DPIScaleType As Windows.Forms.AutoScaleMode, GoToProject As Integer, IOInProgress As Boolean, Restricted As String, LAPRCount As Integer, LAPR() As String, LAPRList As String, AltAppCount As Integer, AltApp() As String, MainFileRead, WebImportAllowed, F5ChangePending, ReCache As Boolean, ReCacheFlag As Boolean, ReCaching As Boolean, WeatherServer As String, WeatherZip As String, DoStep As Boolean, DevLoc As String, LoadBySSL As Boolean, DoNotUseOutlook As Boolean
    Friend PTTempDir As String
    Friend CurrentPWD As String
    Friend SelectedEmailRecipientList As String
    Friend EmailRecipientSubject As String
    Friend HideSplashScreen As Boolean
    Friend SavedDomain, SavedUsername, SavedLocalIP, SavedRemoteIP, SavedRemoteIPFailover As String, GlobalMessage As String = "", RemoteIPFailure As Boolean, ShowLogon As Boolean, Authenticated As Boolean
    Friend LowestPN, HighestPN As Int32
    Friend AllowedToEndMeeting As Boolean, ShowHiddenProjectsInMeeting, PreviewModeRequested As Boolean
    Friend ActiveCRC, PendingCRC, RejectedCRC, HoldCRC, CompletedCRC As String
    Friend MailServer, EmailDomain, PassRecipList As String
    Structure UserInfoStructure
        Dim UserName, Designation, Bradley, Onsite As String
    End Structure
    Structure MeetingActionStructure
        Dim PN, ActionItem, IsMilestone As String
    End Structure
    Friend Filter As FilterStructure
    Friend ProtoStatus() As ProtoStatusStructure
    Friend SecureProject As SecureProjectStructure
    Friend SendObject As SendObjectType
    Friend LastCheckTime As DateTime, CachedActive1() As ProjectType, CachedActiveQty1 As Integer, CachedActive2() As ProjectType, CachedActiveQty2 As Integer, CachedPointer As Integer
    Friend Users As Users_Type
    Friend MeetingSpec As Meeting_Type, NetworkIssues As Boolean
    Friend TPR1 As ProjectType, RequestFileNo As Integer, RequestFileName As String, InRequestFileByTCPLoop As Boolean
    Friend UserName As String, ComputerName As String, DomainName As String, MyIP As String, ActiveServer As String, PrimaryPTServerList As String, OutMessage As String, CacheServerList, CacheServerPrimary As String, IsEng, IsSales, IsPurch, IsProd, IsAdmin, IsMktg, IsOther, IsReserveAdmin, IsPricing, IsQuality, IsSysAdmin, IsProductManager, IsECOAdmin As Boolean, InWriteLog As Boolean = False
    Friend Reminder, MeetingDialogOptions As Integer, PassExternalDocumentInstructions, PassExternalDocumentReviewUsers, PassExternalDocumentAtt, PassMessage As String
    Friend OkToExit, QuitOk As Boolean, ConvertHTMLCount As Integer, Form5Editing, ForceCancelWindow17 As Boolean, InTimelineEdit, InTimeLineEditText As Boolean, Form17Top As Integer = -1, Form17Left As Integer = -1
    ''' <summary>
    ''' Any failure, whether transport, Base64 or deserialization, is swallowed, so callers cannot
    ''' tell a failed load from a successful one.
    ''' </summary>
    Public Sub GetCalendarData(Calendar As String)
        ' Empty or Nothing means the MASTER calendar, and trimming and upper-casing make " master
        ' " and "MASTER" send the same request.
        If String.IsNullOrEmpty(Calendar) Then Calendar = "MASTER"
        Calendar = Calendar.Trim.ToUpper
        ' The request is "MANAGE_CALENDAR <name>", then a Chr(3) separator, then "REQUEST"; t
        ' stays Nothing unless decoding succeeds.
        Dim OutString As String = "MANAGE_CALENDAR " + Calendar + Chr(3) + "REQUEST", t As Byte() = Nothing
        Try
            ' The reply is expected to be Base64 text, and a malformed reply leaves t as Nothing.
            t = System.Convert.FromBase64String(GetDataGeneral(OutString, 30))
        Catch ex As Exception
        End Try
        ' When t is Nothing, New MemoryStream(t) throws; the exception is caught here, so
        ' CalendarListMaster is left unchanged.
        Try
            Dim Formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            ' Setting a Binder routes type resolution during deserialization through
            ' BinderUniversal.
            Formatter.Binder = New BinderUniversal
            Dim BF As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = Formatter
            Using mstream As Stream = New MemoryStream(t)
                ' The payload must deserialize to an array of CalendarItemStructure; the cast
                ' fails otherwise, and on success the whole list is replaced.
                CalendarListMaster = CType(BF.Deserialize(mstream), CalendarItemStructure()).ToList()
            End Using
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A calendar item covers a date when StartDate &lt;= ODate &lt; EndDate, so an item from
    ''' Monday 00:00 to Tuesday 00:00 covers Monday only. An item naming the resource wins even on a
    ''' weekend. Otherwise weekends are false, and a weekday is false only if a NoUserID block-out
    ''' covers it.
    ''' </summary>
    Friend Function IsTodayABusinessDay(ODate As Date, Resource As String) As Boolean
        'need to only get the calendar items for that user within that same range
        Dim RCI As List(Of CalendarItemStructure) = DetermineRelevantCalendarItems(ODate.AddDays(-10), ODate.AddDays(10))
        ' UserID is a comma-separated list matched by exact string, so "a, b" yields " b", which
        ' does not match "b".
        Dim CalendarItems As List(Of CalendarItemStructure) = RCI.FindAll(Function(x) x.UserID.Split(",").Contains(Resource) AndAlso x.StartDate <= ODate AndAlso x.EndDate > ODate)
        Dim BlockOut As List(Of CalendarItemStructure) = RCI.FindAll(Function(x) x.NoUserID AndAlso x.StartDate <= ODate AndAlso x.EndDate > ODate)

        If CalendarItems IsNot Nothing AndAlso CalendarItems.Count > 0 Then Return True
        If ODate.DayOfWeek = DayOfWeek.Saturday Or ODate.DayOfWeek = DayOfWeek.Sunday Then Return False
        If BlockOut Is Nothing OrElse BlockOut.Count = 0 Then Return True

        Return False
    End Function
    ''' <summary>
    ''' The dates are swapped so Day1 is the later one. Days are counted from the earlier date up to
    ''' but excluding the adjusted Day1, with the same per-day rules as IsTodayABusinessDay.
    ''' </summary>
    Friend Function BusinessDaysBetweenDates(Day1 As Date, Day2 As Date, Resource As String) As Integer
        Dim TempDate As Date
        If Day1 < Day2 Then
            TempDate = Day1
            Day1 = Day2
            Day2 = TempDate
        End If
        ' The item lookup runs once for the whole span, padded 10 days each side, rather than once
        ' per day inside the loop.
        Dim RelevantCalendarItems As List(Of CalendarItemStructure) = DetermineRelevantCalendarItems(Day2.AddDays(-10), Day1.AddDays(10))
        ' The end date goes through FixBusinessDate before the range is built, so the count is
        ' taken against the adjusted date.
        Day1 = FixBusinessDate(Day1, False)

        Dim counter As Integer = 0

        Try
            ' .Days is whole days, so any partial day is dropped and equal dates give an empty
            ' range and a result of 0. An exception in the loop is swallowed, and the count
            ' reached so far is returned.
            For Each dayN As Date In Enumerable.Range(0, (Day1 - Day2).Days).Select(Function(n) Day2.AddDays(n))
                'need to only get the calendar items for that user within that same range
                Dim CalendarItems As List(Of CalendarItemStructure) = RelevantCalendarItems.FindAll(Function(x) x.UserID.Split(",").Contains(Resource) AndAlso x.StartDate <= dayN AndAlso x.EndDate > dayN)
                Dim BlockOut As List(Of CalendarItemStructure) = RelevantCalendarItems.FindAll(Function(x) x.NoUserID AndAlso x.StartDate <= dayN AndAlso x.EndDate > dayN)

                ' The resource's own items are tested before the weekend check, so a day covered
                ' by them counts even on Saturday or Sunday.
                If CalendarItems IsNot Nothing AndAlso CalendarItems.Count > 0 Then
                    counter += 1
                    Continue For
                End If
                If dayN.DayOfWeek = DayOfWeek.Saturday Or dayN.DayOfWeek = DayOfWeek.Sunday Then
                    Continue For
                End If
                ' A weekday counts unless a block-out item covers it, and block-out days are
                ' skipped by falling through to Next.
                If BlockOut Is Nothing OrElse BlockOut.Count = 0 Then
                    counter += 1
                    Continue For
                End If
            Next
        Catch ex As Exception
        End Try
        Return counter
    End Function
    ''' <summary>
    ''' This version counts weekdays only and ignores calendar items. For example, with Day2 a
    ''' Monday and Day1 the following Sunday, Day1 moves back to Friday, the range covers Monday to
    ''' Thursday, and the result is 4.
    ''' </summary>
    Public Function BusinessDaysBetweenDatesOld(Day1 As Date, Day2 As Date) As Integer
        Dim TempDate As Date
        If Day1 < Day2 Then
            TempDate = Day1
            Day1 = Day2
            Day2 = TempDate
        End If
        ' A Saturday end date steps back one day to Friday, so the Sunday test that follows is
        ' then false; a Sunday end date steps back two days.
        If Day1.DayOfWeek = DayOfWeek.Saturday Then Day1 = Day1.AddDays(-1)
        If Day1.DayOfWeek = DayOfWeek.Sunday Then Day1 = Day1.AddDays(-2)

        Dim counter As Integer = 0

        Try
            For Each dayN As Date In Enumerable.Range(0, (Day1 - Day2).Days).Select(Function(n) Day2.AddDays(n))
                If dayN.DayOfWeek = DayOfWeek.Saturday Or dayN.DayOfWeek = DayOfWeek.Sunday Then
                    Continue For
                End If
                counter += 1
            Next
        Catch ex As Exception
        End Try
        Return counter
    End Function
    ''' <summary>
    ''' Each timeline entry is a Chr(2)-delimited row where field 8 is the row's ID and field 7
    ''' lists its predecessors separated by commas. RSearch holds the current level as "/id/id/".
    ''' For example, if A depends on B and B depends on A, checking A first gives "/B/", and B's
    ''' predecessor A then returns True.
    ''' </summary>
    Public Function TestCircularDependency(Timeline() As String, RowID As String) As Boolean
        If Timeline Is Nothing OrElse Timeline.Length < 1 Then Return False
        Dim TL As String, RSearch As String, RCounter As Integer
        RSearch = "/" + RowID + "/"
        RCounter = 0
        ' A level with no predecessors leaves RSearch as just "/", which is length 1 and ends the
        ' loop.
        Do While RSearch.Length > 1
            TL = RSearch
            RSearch = "/"
            RCounter += 1
            If RCounter > Timeline.Length Then Return True 'we know that we are multi-looping if we cycle more times than the lines in the timeline...prevents infinite loops if someone is manually running the package!
            Dim tslstring() As String = TL.Split(New String() {"/"}, StringSplitOptions.RemoveEmptyEntries)
            For Each tslineitem As String In tslstring
                For i As Integer = 0 To Timeline.Length - 1
                    ' Entries that are empty or have no Chr(2) are not rows and are passed over.
                    If Not String.IsNullOrEmpty(Timeline(i)) AndAlso Timeline(i).Contains(Chr(2)) Then
                        Dim Status7() As String = (Timeline(i) & "").Split(New Char() {Chr(2)})
                        If Status7(8) = tslineitem Then 'need to do the actual match to get the row name to then look for dependencies
                            If String.IsNullOrEmpty(Status7(7)) Then 'no more dependencies
                            Else
                                ' The appended comma gives a trailing empty entry that the
                                ' whitespace test skips, so "3, 5" adds "3/5/" to the next level.
                                For Each predecessor As String In (Status7(7) & ",").Split(",")
                                    If Not String.IsNullOrWhiteSpace(predecessor) Then RSearch = RSearch & predecessor.Trim & "/"
                                    ' Reaching the starting row from any path means a loop, and
                                    ' the check returns immediately.
                                    If predecessor.Trim = RowID Then Return True
                                Next
                                ' Only the first matching row that has predecessors is used. A
                                ' matching row with an empty list does not stop the scan, so a
                                ' later row with the same ID can still supply predecessors.
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next
        Loop
        ' False means every chain ended without returning to RowID within the level limit.
        Return False
    End Function

End Module
