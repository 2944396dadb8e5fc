' Restores the program's per-user configuration into shared module-level globals, such as the data
' path, DPI scaling mode, filter criteria and server addresses, and provides small formatting
' helpers for times and dates. The settings come from the Visual Basic registry store, under the
' PrivoLia application name and the "Default Settings" section. LoadLocalSettings reads each value
' in its own Try block, so one bad or missing entry falls back to a default without stopping the
' rest. It writes some defaults back with SaveSetting so later runs read them directly. After the
' reads, a final block normalizes addresses and flags whether or not loading succeeded, then
' applies development and test-data overrides based on the product name and the Windows user.
' LoadLocalSettings must run before other code reads these globals.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Math
Imports System.Net.Mail
Imports System.Threading.Thread

Partial Public Module Module1




    ''' <summary>
    ''' Builds a 12-hour clock label from NewNow, with an underscore between hour and minute and the
    ''' minute padded to two digits. For example, hour 13 and minute 5 give "1_05 PM", hour 0 and
    ''' minute 30 give "12_30 AM", and hour 12 stays 12 with PM.
    ''' </summary>
    Friend Function TimeNow() As String
        Dim NTH As Integer

        NTH = NewNow.Hour
        Dim tst As String

        tst = NewNow.Minute.ToString
        ' A single-digit minute gets a leading zero, so the label always has two minute digits.
        If tst.Length < 2 Then
            tst = "0" & tst
        End If

        If NTH >= 12 Then
            If NTH > 12 Then NTH = NTH - 12
            TimeNow = NTH & "_" & tst & " PM"
        Else
            ' Hour 0 is shown as 12 AM, following the usual 12-hour convention.
            If NTH = 0 Then
                NTH = 12
            End If
            TimeNow = NTH & "_" & tst & " AM"
        End If
    End Function

    ''' <summary>
    ''' Returns True only when the "Saved" flag converts to True and nothing inside the outer Try
    ''' throws uncaught. It returns False when the flag is False, missing or not convertible. In
    ''' every case the statements after the outer Try still run, so the address, flag and override
    ''' adjustments apply even on a first run with nothing saved.
    ''' </summary>
    Friend Function LoadLocalSettings() As Boolean

        ' Reset on every call, before any setting is read.
        RemoteIPFailure = False

        Try
            Dim TempBool As String
            ' GetSetting returns an empty string when the key is missing, and CBool of an empty
            ' string throws. A never-saved configuration therefore lands in the outer Catch and
            ' returns False.
            TempBool = GetSetting("PrivoLia", "Default Settings", "Saved")

            If CBool(TempBool) Then

                Try
                    PMPath = GetSetting("PrivoLia", "Default Settings", "PMPath")


                    ' The comparison is upper-cased, so any casing of this share path matches. The
                    ' replacement is saved back, so the rewrite is persisted and only has to
                    ' happen once.
                    If UCase(PMPath) = "\\PRIMARY-SERVER.EXAMPLE\DFS\SHARES\DEPARTMENTS\PROJECTS\PROJECTTRACKER" Then ' it has been moved to the backup server
                        PMPath = "\\BACKUP-SERVER.EXAMPLE\PROJECTTRACKER"
                        SaveSetting("PrivoLia", "Default Settings", "PMPath", PMPath)
                    End If

                Catch ex As Exception
                    ' A failure here is shown to the user, but loading continues with the
                    ' remaining settings.
                    MsgBox("Error -13241 (PMPath):  " & ex.Message)
                End Try

                Try   ' DPIMode
                    DPIMode = GetSetting("PrivoLia", "Default Settings", "DPIMode")

                    ' Maps the stored letter to a WinForms scaling mode: empty or "N" gives None,
                    ' "D" gives Dpi and "F" gives Font. Any other value, such as "X", falls
                    ' through to Inherit.
                    If String.IsNullOrEmpty(DPIMode) Or DPIMode = "N" Then

                        DPIScaleType = Windows.Forms.AutoScaleMode.None
                    ElseIf DPIMode = "D" Then
                        DPIScaleType = Windows.Forms.AutoScaleMode.Dpi
                    ElseIf DPIMode = "F" Then
                        DPIScaleType = Windows.Forms.AutoScaleMode.Font
                    Else
                        DPIScaleType = Windows.Forms.AutoScaleMode.Inherit
                    End If

                Catch ex As Exception
                End Try


                Try
                    WeatherServer = GetSetting("PrivoLia", "Default Settings", "WServer")

                    ' An empty server value is replaced with the default and written back, so the
                    ' registry holds a value on later runs. The Catch repeats the same fallback in
                    ' case the read itself throws.
                    If String.IsNullOrEmpty(WeatherServer) Then
                        WeatherServer = "http://xml.weather.yahoo.com/"
                        SaveSetting("PrivoLia", "Default Settings", "WServer", WeatherServer)
                    End If
                Catch ex As Exception
                    If String.IsNullOrEmpty(WeatherServer) Then
                        WeatherServer = "http://xml.weather.yahoo.com/"
                        SaveSetting("PrivoLia", "Default Settings", "WServer", WeatherServer)
                    End If
                End Try

                Try
                    WeatherZip = GetSetting("PrivoLia", "Default Settings", "WZip")

                    ' Same pattern as the server value: an empty code means the default is used
                    ' and stored.
                    If String.IsNullOrEmpty(WeatherZip) Then
                        WeatherZip = "18974"
                        SaveSetting("PrivoLia", "Default Settings", "WZip", WeatherZip)
                    End If
                Catch ex As Exception
                    If String.IsNullOrEmpty(WeatherZip) Then
                        WeatherZip = "18974"
                        SaveSetting("PrivoLia", "Default Settings", "WZip", WeatherZip)
                    End If
                End Try

                Try
                    PTTempDir = GetSetting("PrivoLia", "Default Settings", "PTTempDir")
                Catch ex As Exception
                End Try

                ' Checked outside the Try, so the default folder is used both when the key is
                ' missing and when the read fails. A value made only of spaces also counts as
                ' missing.
                If String.IsNullOrWhiteSpace(PTTempDir) Then
                    PTTempDir = "c:\temp\PTTempDir"
                End If

                ' Each Filter flag and text value below is read in its own Try. For the flags
                ' converted with CBool, a missing key makes the conversion throw and the Catch
                ' sets False. Text values come back empty when their key is missing.
                Try
                    Filter.ByAssigned = CBool(GetSetting("PrivoLia", "Default Settings", "FilterByAssigned"))
                Catch ex As Exception
                    Filter.ByAssigned = False
                End Try
                Try
                    Filter.ByTitle = CBool(GetSetting("PrivoLia", "Default Settings", "FilterByTitle"))
                Catch ex As Exception
                    Filter.ByTitle = False
                End Try
                Try
                    ' CCBool is used here and for the later flags instead of CBool; whatever it
                    ' does, any exception still leaves the flag False.
                    Filter.ByLocation = CCBool(GetSetting("PrivoLia", "Default Settings", "FilterByLocation"))
                Catch ex As Exception
                    Filter.ByLocation = False
                End Try
                Try
                    Filter.ByDescription = CCBool(GetSetting("PrivoLia", "Default Settings", "FilterByDescription"))
                Catch ex As Exception
                    Filter.ByDescription = False
                End Try


                Try
                    Filter.Assigned = GetSetting("PrivoLia", "Default Settings", "FilterAssigned")
                Catch ex As Exception
                    Filter.Assigned = ""
                End Try
                Try
                    Filter.Title = GetSetting("PrivoLia", "Default Settings", "FilterTitle")
                Catch ex As Exception
                    Filter.Title = ""
                End Try
                Try
                    Filter.Location = GetSetting("PrivoLia", "Default Settings", "FilterLocation")
                Catch ex As Exception
                    Filter.Location = ""
                End Try
                Try
                    Filter.Description = GetSetting("PrivoLia", "Default Settings", "FilterDescription")
                Catch ex As Exception
                    Filter.Description = ""
                End Try

                Try
                    Filter.ApprovedMoved = GetSetting("PrivoLia", "Default Settings", "ApprovedMoved")
                Catch ex As Exception
                    Filter.ApprovedMoved = ""
                End Try
                Try
                    Filter.ByApprovedDate = CCBool(GetSetting("PrivoLia", "Default Settings", "FilterByApprovedDate"))
                Catch ex As Exception
                    Filter.ByApprovedDate = False
                End Try
                Try
                    ' The approved-date bounds are taken as the raw stored values, and set to an
                    ' empty string if the read fails.
                    Filter.ByApprovedDateStart = GetSetting("PrivoLia", "Default Settings", "FilterByApprovedDateStart")
                Catch ex As Exception
                    Filter.ByApprovedDateStart = ""
                End Try
                Try
                    Filter.ByApprovedDateEnd = GetSetting("PrivoLia", "Default Settings", "FilterByApprovedDateEnd")
                Catch ex As Exception
                    Filter.ByApprovedDateEnd = ""
                End Try

                Try
                    Filter.ByProjectType = CCBool(GetSetting("PrivoLia", "Default Settings", "FilterByProjectType"))
                Catch ex As Exception
                    Filter.ByProjectType = False
                End Try
                Try
                    Filter.ProjectType = GetSetting("PrivoLia", "Default Settings", "FilterProjectType")
                Catch ex As Exception
                    Filter.ProjectType = ""
                End Try

                Try
                    Filter.ByProgramType = CCBool(GetSetting("PrivoLia", "Default Settings", "FilterByProgramType"))
                Catch ex As Exception
                    Filter.ByProgramType = False
                End Try
                Try
                    Filter.ProgramType = GetSetting("PrivoLia", "Default Settings", "FilterProgramType")
                Catch ex As Exception
                    Filter.ProgramType = ""
                End Try

                Try
                    Filter.ByInitiative = CCBool(GetSetting("PrivoLia", "Default Settings", "FilterByInitiative"))
                Catch ex As Exception
                    Filter.ByInitiative = False
                End Try
                Try
                    Filter.Initiative = GetSetting("PrivoLia", "Default Settings", "FilterInitiative")
                Catch ex As Exception
                    Filter.Initiative = ""
                End Try

                Try
                    Filter.ByOverdueItem = CCBool(GetSetting("PrivoLia", "Default Settings", "FilterByOverdueItem"))
                Catch ex As Exception
                    Filter.ByOverdueItem = False
                End Try
                Try
                    Filter.OverdueItem = GetSetting("PrivoLia", "Default Settings", "FilterOverdueItem")
                Catch ex As Exception
                    Filter.OverdueItem = ""
                End Try

                Try
                    Filter.ByActiveDepartment = CCBool(GetSetting("PrivoLia", "Default Settings", "FilterByActiveDepartment"))
                Catch ex As Exception
                    Filter.ByActiveDepartment = False
                End Try

                Try
                    Filter.ActiveDepartment = GetSetting("PrivoLia", "Default Settings", "FilterActiveDepartment")
                Catch ex As Exception
                    Filter.ActiveDepartment = ""
                End Try
                Try
                    Filter.ByPriority = CCBool(GetSetting("PrivoLia", "Default Settings", "FilterByPriority"))
                Catch ex As Exception
                    Filter.ByPriority = False
                End Try

                Try
                    SavedDomain = GetSetting("PrivoLia", "Default Settings", "SavedDomain")
                Catch ex As Exception
                    SavedDomain = ""
                End Try

                Try
                    SavedUsername = GetSetting("PrivoLia", "Default Settings", "SavedUsername")
                Catch ex As Exception
                    SavedUsername = ""
                End Try

                Try
                    SavedLocalIP = GetSetting("PrivoLia", "Default Settings", "SavedLocalIP")
                Catch ex As Exception
                    SavedLocalIP = ""
                End Try

                ' The Catch default applies only if the read throws. A missing key yields an empty
                ' string, which the check after the outer Try replaces with the same default host.
                Try
                    SavedRemoteIP = GetSetting("PrivoLia", "Default Settings", "SavedRemoteIP")
                Catch ex As Exception
                    SavedRemoteIP = "pt.example"
                End Try

                Try
                    SavedRemoteIPFailover = GetSetting("PrivoLia", "Default Settings", "SavedRemoteIPFailover")
                Catch ex As Exception
                    SavedRemoteIPFailover = "pt2.example"
                End Try

                Try
                    ShowLogon = CCBool(GetSetting("PrivoLia", "Default Settings", "ShowLogon"))
                Catch ex As Exception
                    ShowLogon = False
                End Try

                Try
                    LoadBySSL = CCBool(GetSetting("PrivoLia", "Default Settings", "LoadBySSL"))
                Catch ex As Exception
                    LoadBySSL = False
                End Try

                Try
                    ' Unlike the earlier path check, this comparison is case-sensitive. Only this
                    ' exact spelling of the drive-letter path is rewritten to the backup share,
                    ' and the result is persisted through SaveLocalSettings.
                    If PMPath = "T:\Projects\ProjectTracker" Then
                        PMPath = "\\backup-server.example\ProjectTracker"
                        SaveLocalSettings()
                    End If
                Catch ex As Exception
                End Try


                ' These two flags are set to fixed values rather than read from the registry, and
                ' both are set again after the outer Try.
                Try
                    PreviewModeRequested = False
                Catch ex As Exception
                    PreviewModeRequested = False
                End Try

                Try
                    DoNotUseOutlook = True
                Catch ex As Exception
                    DoNotUseOutlook = False
                End Try


                Try
                    ' IPSave is set to True again after the outer Try, so that later assignment is
                    ' the value the rest of the program sees.
                    IPSave = CCBool(GetSetting("PrivoLia", "Default Settings", "IPSave"))
                Catch ex As Exception
                    IPSave = True
                End Try

                LoadLocalSettings = True
            Else
                LoadLocalSettings = False
            End If
        Catch ex As Exception
            ' Any exception not handled by an inner Try, chiefly the "Saved" conversion, ends the
            ' reading and reports False.
            LoadLocalSettings = False
        End Try

        ' Runs regardless of the load outcome: an empty remote address, or one particular fixed
        ' address, is replaced by the default host name.
        If String.IsNullOrEmpty(SavedRemoteIP) Or SavedRemoteIP = "203.0.113.62" Then
            SavedRemoteIP = "pt.example"
        End If

        If String.IsNullOrEmpty(SavedRemoteIPFailover) Then
            SavedRemoteIPFailover = "pt2.example"
        End If

        If LoadBySSL Then
            IPSave = True
        End If

        ' An empty local address, or either of two specific addresses, is redirected to the
        ' default local server address.
        If String.IsNullOrEmpty(SavedLocalIP) Or SavedLocalIP = "10.0.0.217" Or SavedLocalIP = "10.1.10.27" Then
            SavedLocalIP = "10.0.0.177"
        End If
        ' These three values are fixed here no matter what was stored or read above.
        IPSave = True
        DoNotUseOutlook = True
        PreviewModeRequested = False

        ' CacheServerList wraps each address in backslashes, with one leading and one trailing.
        ' The development override below keeps the same shape.
        If String.IsNullOrEmpty(CacheServerList) Then
            CacheServerList = "\10.0.0.177\10.0.0.217\"
        End If


        ' The development notice is skipped for Windows user names containing either of two fixed
        ' substrings. For everyone else it appears only when the product name contains "DEV".
        If Not Environment.UserName.ToUpper.Contains("DOE") And Not Environment.UserName.ToUpper.Contains("ROE") Then
            If Application.ProductName.ToUpper.Contains("DEV") Then

                Dim TestVersionNotice As String = "You are running a Development/Test version of Project Tracker." & CrLf & CrLf &
                "YOU MUST CLOSE REGULAR PROJECT TRACKER BEFORE PROCEEDING" & CrLf & CrLf
                TestVersionNotice &= "By default, you will connect to a test database that is relatively filled with crap, but you can change whatever you want.  " & CrLf & CrLf
                TestVersionNotice &= "You should not open Setup unless instructed otherwise, as settings for the regular PT client may be unintentionally altered.  "
                TestVersionNotice &= "If you are unable to connect to the test database, notify John Doe (it runs on his development computer).  "
                TestVersionNotice &= "Nothing you do in the test database will appear in the live database.  " & CrLf & CrLf &
                                            "Do you wish to connect with the test database?"

                ' Answering No ends the process at once with End, so nothing after this point
                ' runs.
                If vbNo = MsgBox(TestVersionNotice, MsgBoxStyle.YesNo) Then
                    MsgBox("Program will now terminate.")
                    End
                End If

                ' Accepting points the data path, local address and cache list at the development
                ' machine. It also switches to a separate temp folder, created here, so test files
                ' stay apart from the regular client's, and turns the main form red to mark the
                ' test build on screen.
                PMPath = "\\dev-workstation.example\ProjectTracker"
                SavedLocalIP = "10.0.0.224"
                CacheServerList = "\10.0.0.224\"
                PTTempDir = "C:\Temp\PTTempDir2"
                CreateFolder(PTTempDir)
                Form1.BackColor = Color.Red
            End If
        End If


        ' For the accounts matched here, a prompt offers local test data, and because AndAlso
        ' short-circuits, the question is asked only when the user check passes. If the prompt is
        ' declined or not shown, the second account is pointed at the backup share and the default
        ' local address instead.
        If (Environment.UserName.ToUpper = "D. ROE" Or UserName = "JDOE") AndAlso MsgBox("Do you want to use local test data instead of live data?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            PMPath = "\\dev-workstation.example\ProjectTracker"
            SavedLocalIP = "10.0.0.224"
            CacheServerList = "\10.0.0.224\"
        ElseIf UserName = "JDOE" Then
            PMPath = "\\backup-server.example\ProjectTracker"
            SavedLocalIP = "10.0.0.177"
        End If

    End Function

    Friend Sub SetupDefaultTypes()


    End Sub

    ''' <summary>
    ''' Formats a date as month/day/year with no zero padding, so month 3 and day 7 give "3/7/"
    ''' followed by the year. The Catch falls back to formatting NewNow the same way.
    ''' </summary>
    Friend Function DateIze(ByVal InDate As Date) As String
        Try
            DateIze = InDate.Month & "/" & InDate.Day.ToString & "/" & InDate.Year
        Catch ex As Exception
            DateIze = NewNow.Month & "/" & NewNow.Day.ToString & "/" & NewNow.Year
        End Try
    End Function


End Module
