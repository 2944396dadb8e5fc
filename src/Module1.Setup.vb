Imports System.Management
Imports System.Net.NetworkInformation
Imports System.Deployment.Application
Imports System.Deployment.Internal.CodeSigning
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.IO
Imports System.Security.AccessControl
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Net.Security
Imports System.Runtime.Remoting.Messaging
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Authentication
Partial Public Module Module1


	''' <summary>
	''' Helpers for the rest of the module work on shared module-level fields. Settings are written
	''' to the per-user settings store under one fixed application and section name. Folders are
	''' created under PMPath, and role flags are derived from delimited user lists keyed by
	''' UserName. Positional meeting-spec strings are decoded into MeetingSpec. The remaining
	''' helpers format and parse dates, wrap text for printing and read files without locking them.
	''' RequestProjectByTCP fetches one project over plain TCP or TLS, depending on LoadBySSL,
	''' deserializes it and leaves the result in TPR1 as well as returning it.
	''' </summary>
	Friend Sub SaveLocalSettings()
		' With On Error Resume Next, a failing SaveSetting only skips that key, so the keys after
		' it are still written.
		On Error Resume Next
		SaveSetting("PrivoLia", "Default Settings", "PMPath", PMPath)
		SaveSetting("PrivoLia", "Default Settings", "DPIMode", DPIMode)
		SaveSetting("PrivoLia", "Default Settings", "Saved", True.ToString())
		SaveSetting("PrivoLia", "Default Settings", "WServer", WeatherServer)
		SaveSetting("PrivoLia", "Default Settings", "WZip", WeatherZip)

		SaveSetting("PrivoLia", "Default Settings", "FilterByAssigned", Filter.ByAssigned.ToString())
		SaveSetting("PrivoLia", "Default Settings", "FilterByTitle", Filter.ByTitle.ToString())
		SaveSetting("PrivoLia", "Default Settings", "FilterByLocation", Filter.ByLocation.ToString())
		SaveSetting("PrivoLia", "Default Settings", "FilterByDescription", Filter.ByDescription.ToString())
		SaveSetting("PrivoLia", "Default Settings", "FilterByProjectType", Filter.ByProjectType.ToString())
		SaveSetting("PrivoLia", "Default Settings", "FilterByProgramType", Filter.ByProgramType.ToString())
		SaveSetting("PrivoLia", "Default Settings", "FilterByInitiative", Filter.ByInitiative.ToString())

		SaveSetting("PrivoLia", "Default Settings", "FilterAssigned", Filter.Assigned)
		SaveSetting("PrivoLia", "Default Settings", "FilterTitle", Filter.Title)
		SaveSetting("PrivoLia", "Default Settings", "FilterLocation", Filter.Location)
		SaveSetting("PrivoLia", "Default Settings", "FilterDescription", Filter.Description)
		SaveSetting("PrivoLia", "Default Settings", "FilterProjectType", Filter.ProjectType)
		SaveSetting("PrivoLia", "Default Settings", "FilterProgramType", Filter.ProgramType)
		SaveSetting("PrivoLia", "Default Settings", "FilterInitiative", Filter.Initiative)
		SaveSetting("PrivoLia", "Default Settings", "FilterByOverdueItem", Filter.ByOverdueItem.ToString())
		SaveSetting("PrivoLia", "Default Settings", "FilterOverdueItem", Filter.OverdueItem)

		SaveSetting("PrivoLia", "Default Settings", "ApprovedMoved", Filter.ApprovedMoved)
		SaveSetting("PrivoLia", "Default Settings", "FilterByApprovedDate", Filter.ByApprovedDate.ToString())
		SaveSetting("PrivoLia", "Default Settings", "FilterByApprovedDateStart", Filter.ByApprovedDateStart)
		SaveSetting("PrivoLia", "Default Settings", "FilterByApprovedDateEnd", Filter.ByApprovedDateEnd)

		SaveSetting("PrivoLia", "Default Settings", "FilterByActiveDepartment", Filter.ByActiveDepartment.ToString())
		SaveSetting("PrivoLia", "Default Settings", "FilterActiveDepartment", Filter.ActiveDepartment)
		SaveSetting("PrivoLia", "Default Settings", "FilterByPriority", Filter.ByPriority.ToString())

		SaveSetting("PrivoLia", "Default Settings", "SavedDomain", SavedDomain)
		SaveSetting("PrivoLia", "Default Settings", "SavedLocalIP", SavedLocalIP)
		SaveSetting("PrivoLia", "Default Settings", "SavedRemoteIP", SavedRemoteIP)
		SaveSetting("PrivoLia", "Default Settings", "SavedRemoteIPFailover", SavedRemoteIPFailover)
		SaveSetting("PrivoLia", "Default Settings", "SavedUsername", SavedUsername)
		SaveSetting("PrivoLia", "Default Settings", "ShowLogon", ShowLogon.ToString())
		SaveSetting("PrivoLia", "Default Settings", "LoadBySSL", LoadBySSL.ToString())
		' The empty-path default is also written back to the field in memory, and it matches the
		' folder that SetUpProject always creates.
		If String.IsNullOrEmpty(PTTempDir) Then PTTempDir = "C:\temp\PTTempDir"
		SaveSetting("PrivoLia", "Default Settings", "PTTempDir", PTTempDir)
		SaveSetting("PrivoLia", "Default Settings", "PreviewModeRequested", PreviewModeRequested.ToString())
		SaveSetting("PrivoLia", "Default Settings", "DoNotUseOutlook", DoNotUseOutlook.ToString())
		SaveSetting("PrivoLia", "Default Settings", "IPSave", IPSave.ToString())
	End Sub


	Friend Sub SetUpProject()
		' The PMPath folder tree is only created when not loading by SSL; in SSL mode no local
		' project folders are made here.
		If LoadBySSL = False Then
			CreateFolder(PMPath & "\WebForm\")
			CreateFolder(PMPath & "\WebForm\images\")
			CreateFolder(PMPath & "\Drafts\")
			CreateFolder(PMPath & "\Active\")
			CreateFolder(PMPath & "\Pending\")
			CreateFolder(PMPath & "\Hold\")
			CreateFolder(PMPath & "\Rejected\")
			CreateFolder(PMPath & "\Completed\")
			CreateFolder(PMPath & "\Attachments\")
			CreateFolder(PMPath & "\SearchLists\")
			CreateFolder(PMPath & "\Meetings\")
			CreateFolder(PMPath & "\Export\")
			CreateFolder(PMPath & "\Logon\")
			CreateFolder(PMPath & "\Archive\")
		End If

		'always local
		CreateFolder("C:\temp\")
		CreateFolder("C:\temp\PTTempDir\")

	End Sub


	Friend Sub SetPermissions()
		Dim Permission As Integer = 0

		Dim Perm() As String
		' IsOutside is cleared on each call, so a user removed from OutsideGroup loses the
		' previous value.
		IsOutside = ""
		' OutsideGroup holds backslash-separated "user|value" entries. The leading "\" lets the
		' first entry match too. With "bob|A\amy|B\bob|C" and UserName bob, IsOutside becomes
		' "A\C".
		If ("\" & Users.OutsideGroup).Contains("\" & UserName & "|") Then
			Perm = ("\" & Users.OutsideGroup).Split(New Char() {"\"c}, StringSplitOptions.RemoveEmptyEntries)
			For Each item As String In Perm
				If item.StartsWith(UserName & "|") Then
					If String.IsNullOrEmpty(IsOutside) Then
						IsOutside = item.Split("|")(1)
					Else
						IsOutside &= "\" & item.Split("|")(1)
					End If
				End If
			Next item
		End If

		If InStr(Users.Engineer, "\" & UserName & "\") > 0 Then
			Permission += 1
			IsEng = True
		Else
			IsEng = False
		End If

		If InStr(Users.Sales, "\" & UserName & "\") > 0 Then
			Permission += 1
			IsSales = True
		Else
			IsSales = False
		End If

		If InStr(Users.Purchasing, "\" & UserName & "\") > 0 Then
			Permission += 1
			IsPurch = True
		Else
			IsPurch = False
		End If

		If InStr(Users.Marketing, "\" & UserName & "\") > 0 Then
			Permission += 1
			IsMktg = True
		Else
			IsMktg = False
		End If

		If InStr(Users.Production, "\" & UserName & "\") > 0 Then
			Permission += 1
			IsProd = True
		Else
			IsProd = False
		End If

		If InStr(Users.ProductManager, "\" & UserName & "\") > 0 Then
			Permission += 1
			IsProductManager = True
		Else
			IsProductManager = False
		End If

		If InStr(Users.Quality, "\" & UserName & "\") > 0 Then
			Permission += 1
			IsQuality = True
		Else
			IsQuality = False
		End If

		' Admin or ECOAdmin membership sets IsECOAdmin. A member who also holds any department
		' role gets IsReserveAdmin instead of IsAdmin; for example, an engineer in Admin has
		' Permission 1, so IsAdmin is False.
		If InStr(Users.Admin, "\" & UserName & "\") > 0 Or InStr(Users.ECOAdmin, "\" & UserName & "\") > 0 Then
			IsECOAdmin = True
			If Permission > 0 Then
				IsReserveAdmin = True
				IsAdmin = False
			Else
				IsAdmin = True
				IsReserveAdmin = False
			End If
		Else
			IsECOAdmin = False
			IsAdmin = False
			IsReserveAdmin = False
		End If

		' IsSysAdmin comes from the Admin list only; ECOAdmin membership does not set it.
		If InStr(Users.Admin, "\" & UserName & "\") > 0 Then
			IsSysAdmin = True
		Else
			IsSysAdmin = False
		End If

		If InStr(Users.Pricing, "\" & UserName & "\") > 0 Then
			IsPricing = True
		Else
			IsPricing = False
		End If

		' IsProductManager, IsPricing and IsReserveAdmin are not tested, so a user whose only role
		' is product manager is also IsOther.
		If IsEng = False And IsSales = False And IsPurch = False And IsMktg = False And IsAdmin = False And IsProd = False And IsQuality = False Then
			IsOther = True
		Else
			IsOther = False
		End If
	End Sub

	Friend Sub SetMeetingProperties(NM As String)

		' NM is read by position: character 0 gives the interval, characters 3-5 set AT1-AT3, 8-10
		' set PT1-PT3 and 13-15 set HT1-HT3. The characters between these are not read. A string
		' shorter than 16 characters throws from Substring, and an unknown first character gives
		' "Weekly".
		Select Case NM.Substring(0, 1)
			Case "D"
				MeetingSpec.Interval = "Daily"
			Case "W"
				MeetingSpec.Interval = "Weekly"
			Case "M"
				MeetingSpec.Interval = "Monthly"
			Case Else
				MeetingSpec.Interval = "Weekly"
		End Select

		' Only the character "1" gives True; any other character gives False.
		If NM.Substring(3, 1) = "1" Then
			MeetingSpec.AT1 = True
		Else
			MeetingSpec.AT1 = False
		End If

		If NM.Substring(4, 1) = "1" Then
			MeetingSpec.AT2 = True
		Else
			MeetingSpec.AT2 = False
		End If

		If NM.Substring(5, 1) = "1" Then
			MeetingSpec.AT3 = True
		Else
			MeetingSpec.AT3 = False
		End If

		If NM.Substring(8, 1) = "1" Then
			MeetingSpec.PT1 = True
		Else
			MeetingSpec.PT1 = False
		End If

		If NM.Substring(9, 1) = "1" Then
			MeetingSpec.PT2 = True
		Else
			MeetingSpec.PT2 = False
		End If

		If NM.Substring(10, 1) = "1" Then
			MeetingSpec.PT3 = True
		Else
			MeetingSpec.PT3 = False
		End If

		If NM.Substring(13, 1) = "1" Then
			MeetingSpec.HT1 = True
		Else
			MeetingSpec.HT1 = False
		End If

		If NM.Substring(14, 1) = "1" Then
			MeetingSpec.HT2 = True
		Else
			MeetingSpec.HT2 = False
		End If

		If NM.Substring(15, 1) = "1" Then
			MeetingSpec.HT3 = True
		Else
			MeetingSpec.HT3 = False
		End If
	End Sub

	''' <summary>
	''' Pads the month and day parts of an m/d/y string to two digits; for example, a month of "3"
	''' becomes "03" and a day of "12" stays as is. The year part after the last slash is copied
	''' unchanged.
	''' </summary>
	Friend Function ReDate(OldDate As String) As String
		' Errors skip to the next statement, so malformed input does not throw; the result is
		' whatever the remaining statements built.
		On Error Resume Next
		If String.IsNullOrEmpty(OldDate) Then Return ""
		Dim itemp, mtemp As String, Pos1, Pos2 As Integer
		ReDate = ""
		Pos1 = InStr(OldDate, "/")
		Pos2 = InStrRev(OldDate, "/")
		itemp = OldDate.Substring(0, Pos1 - 1)
		If CCInt(itemp) < 10 Then
			mtemp = "0" & itemp
		Else
			mtemp = itemp
		End If
		ReDate = mtemp & "/"
		mtemp = Nothing
		' The day is the Pos2 - Pos1 - 1 characters between the two slashes.
		itemp = OldDate.Substring(Pos1, Pos2 - Pos1 - 1)
		If CCInt(itemp) < 10 Then
			mtemp = "0" & itemp
		Else
			mtemp = itemp
		End If
		ReDate = ReDate & mtemp & "/"
		itemp = OldDate.Substring(Pos2, OldDate.Length - Pos2)
		ReDate = ReDate & itemp
	End Function

	''' <summary>
	''' Linear search by exact string comparison; the first match wins. When nothing matches, the
	''' function's default 0 is returned, so a miss looks the same as a match at index 0.
	''' </summary>
	Friend Function FindNumDG(num As String) As Integer
		If Project Is Nothing = False AndAlso Project.Length > 0 Then
			For counter As Integer = 0 To Project.Length - 1
				If num = Project(counter).Number Then
					FindNumDG = counter
					Exit For
				End If
			Next
		Else
			FindNumDG = 0
		End If
	End Function


	''' <summary>
	''' With ReturnType 1, the number between the first space and the first "-" is compared
	''' numerically against Project(0) through Project(PTotal) inclusive. For "PR 42-x", num1 is 3,
	''' num2 is 6-3-1 = 2, and "42" is taken. With ReturnType 2, the text before ":" is returned as
	''' an integer; "ID 17: x" gives 17.
	''' </summary>
	Friend Function FindNum(num As String, PTotal As Integer, ReturnType As Integer) As Integer
		On Error Resume Next
		Dim Counter As Integer
		Dim pound As String
		Dim num1, num2 As Integer
		'ReturnType = 1 = return index #
		'ReturnType = 2 = return ID
		If ReturnType = 1 Then
			num1 = InStr(num, " ")
			num2 = InStr(num, "-") - num1 - 1
			pound = num.Substring(num1, num2)
			For Counter = 0 To PTotal
				If CCInt(pound) = CCInt(Project(Counter).Number) Then
					Return Counter
				End If
			Next
		End If

		If ReturnType = 2 Then
			num1 = InStr(num, " ")
			num2 = InStr(num, ":") - num1 - 1
			pound = num.Substring(num1, num2)
			Return CCInt(pound)
		End If

		' Reached when nothing matches or ReturnType is neither 1 nor 2; 0 is indistinguishable
		' from index 0.
		Return 0
	End Function

	''' <summary>
	''' Builds "M/d/yyyy h:mm:ss AM" by hand: month, day and hour are unpadded, while minutes and
	''' seconds are padded to two digits.
	''' </summary>
	Friend Function DateToString(InputDate As DateTime) As String
		Dim ItemDate As Date
		Dim ZHour As Integer
		Dim AMPM, ZMin, ZSec As String

		Try
			ItemDate = InputDate
		Catch ex As Exception
			ItemDate = NewNow
		End Try

		ZHour = ItemDate.Hour
		AMPM = "AM"
		' Converts to 12-hour time: hour 13 gives "1 PM", hour 12 stays "12 PM" and hour 0 gives
		' "12 AM".
		If ZHour >= 12 Then
			AMPM = "PM"
			If ZHour > 12 Then ZHour -= 12
		ElseIf ZHour = 0 Then
			ZHour = 12
		End If

		ZMin = ItemDate.Minute.ToString
		If ZMin.Length = 1 Then ZMin = "0" & ZMin

		ZSec = ItemDate.Second.ToString
		If ZSec.Length = 1 Then ZSec = "0" & ZSec

		Return ItemDate.Month & "/" & ItemDate.Day & "/" & ItemDate.Year & " " & ZHour.ToString & ":" & ZMin & ":" & ZSec & " " & AMPM
	End Function


	''' <summary>
	''' Only the text before the first whitespace is parsed, so DateToString output comes back as
	''' its date at midnight. Empty or unparsable input gives NewNow.
	''' </summary>
	Friend Function CCDate(Input As String) As DateTime
		If String.IsNullOrEmpty(Input) = False Then
			If Input.Contains(" ") Then Input = Input.Split()(0)
		Else
			Return NewNow
		End If
		Try
			Return Date.ParseExact(Input, "M/d/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)
		Catch ex As Exception
			Return NewNow
		End Try
	End Function

	''' <summary>
	''' Tries exact M/d/yyyy with invariant culture first, then CDate with the current culture. When
	''' the input is empty or both attempts fail, no Return runs and the default DateTime is
	''' returned.
	''' </summary>
	Friend Function CCDateOld(OldDate As String) As DateTime
		Try
			If String.IsNullOrEmpty(OldDate) = False Then Return Date.ParseExact(OldDate, "M/d/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)
		Catch ex As Exception
			Try
				If String.IsNullOrEmpty(OldDate) = False Then Return CDate(OldDate)
			Catch ex2 As Exception

			End Try
		End Try
	End Function

	''' <summary>
	''' Numbers below 10 get a leading zero ("7" gives "07", "12" is unchanged); if CCInt throws,
	''' the input is returned as is.
	''' </summary>
	Friend Function TwoDidgets(OldNum As String) As String
		Try
			If CCInt(OldNum) < 10 Then
				Return "0" & OldNum
			Else
				Return OldNum
			End If
		Catch ex As Exception
			Return OldNum
		End Try
	End Function

	''' <summary>
	''' Wraps text to 86-character lines, each ending in CrLf. Existing LF characters split the text
	''' into segments, and a segment shorter than 86 is copied whole. Longer segments are cut after
	''' the last space in each 86-character window; the space stays at the line's end. If the window
	''' has no space, the cut falls at exactly 86 characters.
	''' </summary>
	Friend Function SetupForPrint(InString As String) As String
		Dim CharsPerLine As Integer = 86
		Dim StopPoint As Integer
		Dim TempString As String = ""
		Dim Increment As Integer = CharsPerLine

		Dim SkipPoint As Integer
		Dim newstring As String

		Do While StopPoint < InString.Length
			SkipPoint = InString.IndexOf(ControlChars.Lf, StopPoint)
			' With no LF left and at least 86 characters remaining, the end of the string is
			' treated as the segment end so the wrapping branch handles it.
			If SkipPoint = -1 AndAlso InString.Length - StopPoint >= CharsPerLine Then SkipPoint = InString.Length
			If SkipPoint - StopPoint < CharsPerLine Then
				' A short final piece with no LF is appended without a trailing CrLf, and the loop
				' ends.
				If SkipPoint = -1 Then
					newstring = InString.Substring(StopPoint, InString.Length - StopPoint)
					TempString &= newstring
					Exit Do
				Else
					newstring = InString.Substring(StopPoint, SkipPoint - StopPoint)
				End If

				StopPoint = SkipPoint + 1
				TempString &= newstring & CrLf
			Else
				' Emits full windows while one more still ends before SkipPoint; the shorter
				' remainder is emitted after the loop.
				Do Until Increment + StopPoint > SkipPoint
					' Scans back from the end of the window for a space. If the last space is the
					' 80th character of the window, Increment becomes 80 and the line holds those
					' 80 characters.
					Do Until Increment = 0 OrElse InString.Substring(StopPoint + Increment - 1, 1) = " "
						Increment -= 1
					Loop
					If Increment = 0 Then Increment = CharsPerLine
					newstring = InString.Substring(StopPoint, Increment)
					TempString &= newstring & CrLf

					If Increment < CharsPerLine Then
						StopPoint += Increment
					Else
						StopPoint += Increment
					End If
					Increment = CharsPerLine
				Loop
				newstring = InString.Substring(StopPoint, SkipPoint - StopPoint)
				TempString &= newstring & CrLf
				' Steps past the LF. When SkipPoint was set to the string length, StopPoint passes
				' the length and the outer loop ends.
				StopPoint = SkipPoint + 1

			End If
		Loop

		Return TempString
	End Function

	''' <summary>
	''' Opens with FileShare.ReadWrite so a file another process holds open for writing can still be
	''' read. Read may return fewer bytes than asked, so it loops. An empty file gives a zero-length
	''' array, and a file longer than Integer.MaxValue overflows CInt.
	''' </summary>
	Friend Function ReadAllBytes(Path As String) As Byte()
		Dim hFile As Byte() = Nothing
		Dim NumBytesRead As Integer = 0
		Using oStream As New FileStream(Path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
			Dim iNumBytes As Integer = CInt(oStream.Length)
			ReDim Preserve hFile(iNumBytes - 1)
			While (iNumBytes > 0)
				Dim n As Integer = oStream.Read(hFile, NumBytesRead, iNumBytes)
				If n = 0 Then Exit While
				NumBytesRead += n
				iNumBytes -= n
			End While
		End Using
		Return hFile
	End Function


	''' <summary>
	''' Sends one request line, reads until the server closes, then deserializes the bytes. Plain
	''' mode uses port 7778 on the address from SelectIP. SSL mode uses port 7779 on the primary or
	''' failover address, with SavedToken prefixed. Secure mode expects two copies of the project
	''' and accepts only matching CRC32 values. Any failure returns Nothing.
	''' </summary>
	Friend Function RequestProjectByTCP(ProjectFile As String, Optional Secure As Boolean = True) As ProjectType
		Dim Count As Integer = 0
' Retry target for mismatched copies; Count is declared above it so it survives jumps. Five
' attempts are made in all before TPR1 is set to Nothing.
Label1234:
		Dim message As String

		Dim NwStream As System.Net.Sockets.NetworkStream = Nothing
		Dim sslStream As SslStream = Nothing
		Try
			If Secure Then
				message = "REQUEST_SECUREPR " & ProjectFile & CrLf
			Else
				message = "REQUEST_PF " & ProjectFile & CrLf
			End If

			Dim Handler As HeaderHandler = Nothing

			Dim p1 As Integer = 0
			Dim rIndex As Integer = 0

			Dim fullstream(1) As Byte
			fullstream(1) = 0
			Dim dataend As Boolean = False
			Dim numbyReceived As Integer

			Dim bf As BinaryFormatter
			Dim BF2 As BinaryFormatter

			Using NewClient As New System.Net.Sockets.TcpClient

				Dim conerror As String = "Unknown Error."
				Dim connected As Boolean = False
				If LoadBySSL = False Then
					' Keeps trying to connect. Each failure calls SelectBestCacheServer, and the
					' call gives up with Nothing once CacheServerPrimary is empty. DoEvents keeps
					' a running UI responsive meanwhile.
					Do Until connected
						If String.IsNullOrEmpty(CacheServerPrimary) Then Return Nothing
						If Application.MessageLoop Then Application.DoEvents()
						Try
							NewClient.Connect(SelectIP(), 7778)
							connected = True
						Catch ex As Exception
							conerror = ex.Message
							SelectBestCacheServer()
						End Try

					Loop
					NwStream = NewClient.GetStream()
				Else
					message = SavedToken & vbTab & message
					Try
						' RemoteIPFailure persists across calls, so after one primary failure
						' later calls go straight to the failover address. It is reset when the
						' failover also fails, so the next call tries the primary again.
						If RemoteIPFailure Then Throw New Exception("In failover mode")
						NewClient.Connect(SavedRemoteIP, 7779)
						connected = True
					Catch ex As Exception
						RemoteIPFailure = True
						Try
							NewClient.Connect(SavedRemoteIPFailover, 7779)
							connected = True
						Catch ex2 As Exception
							RemoteIPFailure = False
							Return Nothing
						End Try
					End Try
					' Reads and writes time out after 5000 ms, and the server certificate is
					' checked by ValidateServerCertificate.
					sslStream = New SslStream(NewClient.GetStream(), False, AddressOf ValidateServerCertificate, Nothing) With {
						.ReadTimeout = 5000,
						.WriteTimeout = 5000
					}

					Try

						' Only TLS 1.2 is offered, and certificate revocation is not checked; a
						' handshake failure returns Nothing.
						sslStream.AuthenticateAsClient("projecttracker.example", Nothing, SslProtocols.Tls12, False)

					Catch ex2 As Exception
						Return Nothing
					End Try
				End If

				If (LoadBySSL = False AndAlso (NwStream.CanWrite And NwStream.CanRead)) Or (LoadBySSL AndAlso (sslStream.CanWrite And sslStream.CanRead)) Then

					Dim data As [Byte]() = Encoding.UTF8.GetBytes(message)

					If LoadBySSL = False Then
						NwStream.Write(data, 0, data.Length)
					Else
						sslStream.Write(data, 0, data.Length)
					End If


					ReDim fullstream(100000)

					While dataend = False
						p1 += 1
						' VB array bounds are inclusive, so the buffer is one byte longer than
						' ReceiveBufferSize.
						Dim buffer((NewClient.ReceiveBufferSize)) As Byte
						If LoadBySSL = False Then
							numbyReceived = NwStream.Read(buffer, 0, NewClient.ReceiveBufferSize)
						Else
							numbyReceived = sslStream.Read(buffer, 0, NewClient.ReceiveBufferSize)
						End If

						' Grows the accumulator by 100000 bytes when a chunk might not fit. The
						' copy loop's inclusive bound copies one extra byte, which the next chunk
						' or the final trim removes.
						If rIndex + numbyReceived >= fullstream.Length Then ReDim Preserve fullstream(rIndex + 100000)
						For Count1 As Integer = rIndex To numbyReceived + rIndex
							fullstream(Count1) = buffer(Count1 - rIndex)
						Next
						rIndex += numbyReceived

						' Reading stops on a zero-byte read after the first pass, that is, when
						' the server closes the connection.
						If numbyReceived = 0 And p1 > 1 Then
							Exit While
						End If
					End While


					' Trims to the bytes actually received. With none received, the array is
					' empty, deserialization throws and Nothing is returned.
					ReDim Preserve fullstream(rIndex - 1)

					' Type resolution during deserialization goes through BinderUniversal.
					bf = New BinaryFormatter With {
						.Binder = New BinderUniversal()
					}

					Using streamwrite As Stream = New MemoryStream(fullstream)
						If Secure = False Then
							TPR1 = CType(bf.Deserialize(streamwrite, Handler), ProjectType)
						Else
							Dim Project1 As String = ""
							Dim Project2 As String = ""
							Try
								Dim SPS As SecureProjectStructure = CType(bf.Deserialize(streamwrite, Handler), SecureProjectStructure)
								BF2 = New BinaryFormatter With {
									.Binder = New BinderUniversal()
								}
								Using stream1 As Stream = New MemoryStream
									BF2.Serialize(stream1, SPS.Project)
									stream1.Seek(0, SeekOrigin.Begin)
									' Each copy is reserialized and its CRC32 taken; equal CRCs
									' accept SPS.Project, and a mismatch jumps back to resend the
									' request.
									Project1 = GetCRC32(stream1)
								End Using
								Using stream2 As Stream = New MemoryStream
									BF2.Serialize(stream2, SPS.ProjectCopy)
									BF2.Binder = New BinderUniversal()
									stream2.Seek(0, SeekOrigin.Begin)
									Project2 = GetCRC32(stream2)
								End Using
								If Project1 <> Project2 Then
									Count += 1
									If Count < 5 Then GoTo Label1234
									TPR1 = Nothing
								Else
									TPR1 = SPS.Project
								End If

							Catch ex As Exception
								TPR1 = Nothing
							End Try
						End If

					End Using
				Else
					' These branches only log; execution falls through to return whatever TPR1
					' already held.
					If (LoadBySSL = False AndAlso NwStream.CanRead = False) OrElse (LoadBySSL AndAlso sslStream.CanRead = False) Then
						Console.WriteLine("cannot not write data to this stream")
					Else
						If (LoadBySSL = False AndAlso NwStream.CanWrite = False) OrElse (LoadBySSL AndAlso sslStream.CanWrite = False) Then
							Console.WriteLine("cannot read data from this stream")
						End If
					End If

				End If
			End Using

		Catch ex As Exception
			' Any exception yields Nothing. The Finally block disposes sslStream, and Using
			' disposes the TcpClient.
			Return Nothing
		Finally
			If sslStream IsNot Nothing Then sslStream.Dispose()
		End Try
		' TPR1 is a module field, so the fetched project also stays available to other code after
		' the call.
		Return TPR1
	End Function


End Module
