''' <summary>
''' Keeps two kinds of INI-style log files for shared use of the program: a current-user file
''' listing who has it open now, and monthly usage files that record each log-on and log-off, peak
''' concurrent use and log errors. AddCurrentUser and RemoveCurrentUser are the entry points. Each
''' resolves its file through GetLogFilePathName, which builds a missing file with CreateLogFile or
''' CreateUserUsageFile. When the file's Log All Usage key is True, they pass on to LogUserUsage or
''' LogOffUser for the month's usage file. The module fields carry the user, computer, contact
''' details, log-on stamps and usage key number from AddCurrentUser to the later removal, so
''' AddCurrentUser must run first in the same process for the removal to find a matching record;
''' records are comma-space joined strings read back by position through the Parse functions.
''' </summary>
Module UserLog


    ''' <summary>
    ''' Set by AddCurrentUser and reused unchanged by every later record build and match, including
    ''' RemoveCurrentUser, LogOffUser and the orphan scan in LogUserUsage.
    ''' </summary>
    Private UserName As String
    Private UserComputer As String
    ''' <summary>
    ''' Log-on stamp for the logfileApp type; the CP, CST, GSC and XTS pairs below play the same
    ''' role for their own types, so one process can hold separate stamps for several log types at
    ''' once.
    ''' </summary>
    Private LogOnDate As String
    Private LogOnTime As String
    Private CPLogOnDate As String
    Private CPLogOnTime As String
    ''' <summary>
    ''' Contact fields are read by AddCurrentUser from INI_FileName and built into every record;
    ''' RemoveCurrentUser and LogOffUser rebuild the record from them, so they must still hold the
    ''' values from log-on for a match.
    ''' </summary>
    Private ContactName As String
    Private ContactPhone As String
    Private ContactLoc As String
    ''' <summary>
    ''' Key number N of this process's UserN record in the monthly usage file, set by LogUserUsage
    ''' and read back by LogOffUser to find that record; the CP, CST, GSC and XTS numbers do the
    ''' same for their log types.
    ''' </summary>
    Private AppUsageLogNumber As Long
    Private CPUsageLogNumber As Long
    Private CSTLogOnDate As String
    Private CSTLogOnTime As String
    Private CSTUsageLogNumber As Long
    Private GSCLogOnDate As String
    Private GSCLogOnTime As String
    Private GSCUsageLogNumber As Long
    Private XTSLogOnDate As String
    Private XTSLogOnTime As String
    Private XTSUsageLogNumber As Long
    Private Declare Function GetUserName& Lib "advapi32.dll" Alias "GetUserNameA" (ByVal lpBuffer As String, ByVal nSize&)
    Private Declare Function GetComputerName& Lib "kernel32" Alias "GetComputerNameA" (ByVal lpBuffer As String, ByVal nSize&)


    ''' <summary>
    ''' Builds a new current-user file: a two-line text header first, then the FILE CONTROL, key
    ''' info and CURRENT USER INFO sections through the profile API. Returns 0 when the folder or
    ''' file cannot be made and -1 otherwise, and GetLogFilePathName treats any return other than -1
    ''' as a failed build.
    ''' </summary>
    Private Function CreateLogFile(ByVal LogFileType As logfileTypeEnum, _
                                    ByVal LogFilePath As String, _
                                    ByVal LogFileName As String, _
                                    ByVal LogTypeProtection As protectmodeEnum) As Long

        Dim LogFileNumber As Integer
        Dim CharCount As Integer

        ' Errors are checked through Err.Number after each file step instead of being raised, so
        ' Err is cleared before each step whose result is tested.
        On Error Resume Next

        Err.Clear()
        ' FreeFile supplies an unused file number; FileOpen in Output mode creates the file or
        ' empties an existing one.
        LogFileNumber = FreeFile()
        FileOpen(LogFileNumber, LogFilePath, OpenMode.Output)

        ' Error 76 is path not found: the folder is made and the open tried once more, while any
        ' other error returns 0 at once.
        If Err.Number = 76 Then
            'The directory is missing - create it
            Err.Clear()

            ' Strips the file name and the separator before it, which relies on LogFilePath ending
            ' in LogFileName. For C:\Logs\AppUser.log (19 characters) and AppUser.log (11), 19 -
            ' 11 - 1 = 7 gives C:\Logs.
            CharCount = Len(LogFilePath) - Len(LogFileName) - 1
            Dim DirectoryPath As String = Left(LogFilePath, CharCount)
            MkDir(DirectoryPath)
            If Err.Number <> 0 Then
                'could not make the directory
                CreateLogFile = 0
                Exit Function
            Else
                'try to open the file in the new directory
                FileOpen(LogFileNumber, LogFilePath, OpenMode.Output)
                If Err.Number <> 0 Then
                    'could not open the file
                    CreateLogFile = 0
                    Exit Function
                End If
            End If

        ElseIf Err.Number <> 0 Then
            'some other error - bail out
            CreateLogFile = 0
            Exit Function

        End If

        'create the file
        'start with a header
        Select Case LogFileType
            ' The header line names the log type; a type not listed here gets only the blank line
            ' that follows.
            Case logfileTypeEnum.logfileApp
                Print(LogFileNumber, AFTAppName & " Current User Log")
            Case logfileTypeEnum.logfileChempak
                Print(LogFileNumber, "Chempak Data Current User Log")
            Case logfileTypeEnum.logfileCST
                Print(LogFileNumber, AFTAppName & " CST Module Current User Log")
            Case logfileTypeEnum.logfileGSC
                Print(LogFileNumber, AFTAppName & " GSC Module Current User Log")
            Case logfileTypeEnum.logfileXTS
                Print(LogFileNumber, AFTAppName & " XTS Module Current User Log")
        End Select
        Print(LogFileNumber, "")

        Dim FileNumbers(0) As Integer
        FileNumbers(0) = LogFileNumber
        ' The VB file handle is closed before any profile write so the header is on disk and the
        ' profile API can open the file on its own.
        FileClose(FileNumbers)

        'FILE CONTROL SECTION
        Dim ErrorCode As Long
        ' A zero return from this first profile write is taken as a failed write, such as a
        ' read-only file; the message is shown and every remaining key is skipped.
        ErrorCode = WritePrivateProfileString("FILE CONTROL", "Created On", CStr(Now), LogFilePath)

        If ErrorCode = 0 Then
            Dim MsgText
            MsgText = "Creating user log file failed - this is typically caused by a write protected file."
            MsgBox(MsgText, MsgBoxStyle.Exclamation, AFTAppName)

            ' Returning -1 here means GetLogFilePathName keeps the path, although only the header
            ' and no sections were written.
            CreateLogFile = -1
            Exit Function

        End If

        ErrorCode = WritePrivateProfileString("FILE CONTROL", "Updated On", CStr(Now), LogFilePath)
        ' Enable Log True and Require Contact Info False are the starting values that
        ' AddCurrentUser and RemoveCurrentUser later read from this section.
        ErrorCode = WritePrivateProfileString("FILE CONTROL", "Enable Log", "True", LogFilePath)
        ErrorCode = WritePrivateProfileString("FILE CONTROL", "Require Contact Info", "False", LogFilePath)

        Dim ResponseText
        ResponseText = "A User Log file is being setup for the first time. This will track the person(s) that are currently using " & AFTAppName & "."
        ResponseText = ResponseText & vbCrLf & vbCrLf & "Do you want to also enable the Usage Log that tracks the overall usage by recording each user's log-on and log-off date and time?"

        Dim AnswerNumber As Long
        AnswerNumber = MsgBoxResult.No

        ' With AnswerNumber set to No just above, this branch writes Log All Usage as False, so
        ' usage logging stays off until that key is changed in the file.
        If AnswerNumber = MsgBoxResult.No Then
            ErrorCode = WritePrivateProfileString("FILE CONTROL", "Log All Usage", "False", LogFilePath)
        Else
            ErrorCode = WritePrivateProfileString("FILE CONTROL", "Log All Usage", "True", LogFilePath)
        End If

        ' Key sections start at zero; AddCurrentUser and LogUserUsage later overwrite them with
        ' the real serial number and user limit, and other protection modes get no key section
        ' here.
        Select Case LogTypeProtection
            Case protectmodeEnum.protectmodeNetworkKey
                'NETKEY SECTION
                ErrorCode = WritePrivateProfileString("NETKEY INFO", "NetKey Serial Number", CStr(0), LogFilePath)
                ErrorCode = WritePrivateProfileString("NETKEY INFO", "Max Num Users", CStr(0), LogFilePath)

            Case protectmodeEnum.protectmodeUSBKey
                'USB KEY SECTION
                ErrorCode = WritePrivateProfileString("USB KEY INFO", "Key Serial Number", CStr(0), LogFilePath)
                ErrorCode = WritePrivateProfileString("USB KEY INFO", "Max Num Users", CStr(0), LogFilePath)
        End Select

        'CURRENT USER SECTION
        ErrorCode = WritePrivateProfileString("CURRENT USER INFO", "Number of Current Users", CStr(0), LogFilePath)

        ' Reached only when the first profile write succeeded.
        CreateLogFile = -1

    End Function

    'get the file folder name from the appropriate control file
    '(this assumes that the user log file is in the same folder)
    Private Sub GetLogFilePathName(ByVal LogFileType As logfileTypeEnum, _
                                    ByRef LogFilePath As String, _
                                    ByRef LogTypeProtection As protectmodeEnum, _
                                    Optional ByVal YearNumber As Integer = -1, _
                                    Optional ByVal MonthNumber As Integer = -1, _
                                    Optional ByVal CreateFileIfNotFound As Boolean = True)


        ' Resolves the file for a log type: with both YearNumber and MonthNumber above 0 it names
        ' the monthly usage file, otherwise the current-user file. The path comes from
        ' BuildFilePath, and when CreateFileIfNotFound is True a missing file is built here; a
        ' failed build sets LogFilePath to ***error***, which every caller tests before going on.
        Dim LogFileName As String = ""

        ' Errors are ignored only when EXE_Mode is set; otherwise they reach the handler of the
        ' calling routine.
        If EXE_Mode Then On Error Resume Next

        Dim ErrorCode As Long
        Dim ProtectionMode As Integer


        Select Case LogFileType

            Case logfileTypeEnum.logfileApp
                ' The month is zero-padded by 0#, so month 3 of year Y gives a name ending in
                ' Y-03.
                If YearNumber > 0 And MonthNumber > 0 Then
                    LogFileName = AppName & " Usage " & CStr(YearNumber) & "-" & Format(MonthNumber, "0#") & ".Log "
                Else
                    LogFileName = AppName & "User.log"
                End If
                ' LogTypeProtection goes back to the caller from GlobalMod.ProtectionMode, and
                ' both protection values are handed to BuildFilePath.
                LogTypeProtection = GlobalMod.ProtectionMode
                ProtectionMode = 5
        End Select

        LogFilePath = BuildFilePath(LogFileName, ProtectionMode, LogTypeProtection)

        If CreateFileIfNotFound Then

            ' An existing file is used as it stands; its content is not checked.
            If Not FileExists(LogFilePath) Then
                'the file may not exist because it has not yet been created
                If YearNumber > 0 And MonthNumber > 0 Then
                    ErrorCode = CreateUserUsageFile(LogFileType, LogFilePath, LogFileName, LogTypeProtection, YearNumber, MonthNumber)
                Else
                    ErrorCode = CreateLogFile(LogFileType, LogFilePath, LogFileName, LogTypeProtection)
                End If

                ' Not on a Long is bitwise: a -1 return gives Not -1 = 0 and the path is kept,
                ' while a 0 return gives Not 0 = -1 and the path becomes the ***error*** marker.
                If Not ErrorCode Then
                    LogFilePath = "***error***"
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Closes this process's record in the current month's usage file. It rebuilds the record
    ''' prefix from the module fields and reads key UserN, where N is the stored usage number. If
    ''' the stored value starts with that prefix, it appends the log-off date and time and lowers
    ''' the current-user count; otherwise it counts a log error. Any runtime error jumps to the
    ''' empty handler at the end, so the sub stops without a message.
    ''' </summary>
    Private Sub LogOffUser(ByVal LogFileType As logfileTypeEnum)

        'edit this to add the user to the usage log
        ' -- this is called when it has been determined that the user has logged off
        ' -- by the application that is using it to control the log file

        Dim ErrorCode As Long
        Dim LogFilePath As String, LogFileName As String, LogTypeProtection As protectmodeEnum
        Dim LogInfo As New System.Text.StringBuilder(128)
        Dim TestUserInfo As String
        Dim KeyName As String
        Dim NewRecord As String
        Dim Delimiter As String
        Dim LogOffDate As String
        Dim LogOffTime As String

        LogFilePath = ""
        LogFileName = ""
        NewRecord = ""

        On Error GoTo LogOffUserError

        Delimiter = ", "

        Dim PresentYear As Integer
        Dim PresentMonth As Integer
        PresentYear = CInt(DateAndTime.Year(Now))
        PresentMonth = CInt(DateAndTime.Month(Now))
        ' Creation is off here, so a month with no usage file yet is not built by this call, the
        ' ***error*** marker is never set by it, and the reads below fall back to their defaults.
        Call GetLogFilePathName(LogFileType, LogFilePath, LogTypeProtection, PresentYear, PresentMonth, False)
        If LogFilePath = "***error***" Then Exit Sub

        'add a new record
        ' create new record to write to the display log file
        Select Case LogFileType

            ' The prefix leaves out the user count that LogUserUsage appended as field 7, which is
            ' why the test below compares only the start of the stored record.
            Case logfileTypeEnum.logfileApp
                KeyName = "User" & CStr(AppUsageLogNumber)
                NewRecord = UserName & Delimiter & UserComputer & Delimiter & LogOnDate & Delimiter & LogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc
            Case logfileTypeEnum.logfileChempak
                KeyName = "User" & CStr(CPUsageLogNumber)
                NewRecord = UserName & Delimiter & UserComputer & Delimiter & CPLogOnDate & Delimiter & CPLogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc
            Case logfileTypeEnum.logfileCST
                KeyName = "User" & CStr(CSTUsageLogNumber)
                NewRecord = UserName & Delimiter & UserComputer & Delimiter & CSTLogOnDate & Delimiter & CSTLogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc
            Case logfileTypeEnum.logfileGSC
                KeyName = "User" & CStr(GSCUsageLogNumber)
                NewRecord = UserName & Delimiter & UserComputer & Delimiter & GSCLogOnDate & Delimiter & GSCLogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc
            Case logfileTypeEnum.logfileXTS
                KeyName = "User" & CStr(XTSUsageLogNumber)
                NewRecord = UserName & Delimiter & UserComputer & Delimiter & XTSLogOnDate & Delimiter & XTSLogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc
        End Select

        ' The 128-character buffer caps how much of the record is read; the profile API returns a
        ' longer value cut short.
        ErrorCode = GetPrivateProfileString("USAGE LOG", KeyName, "*Error*", LogInfo, LogInfo.Capacity, LogFilePath)
        TestUserInfo = TrimNulls(LogInfo.ToString)

        'check that the log is for this app
        Dim ErrorDetected As Boolean = False
        ' A missing key comes back as the *Error* default; a stored record whose start differs,
        ' for instance after the contact fields changed, is also treated as not found.
        If TestUserInfo = "*Error*" Then
            ErrorDetected = True
        ElseIf Left$(TestUserInfo, Len(NewRecord)) <> NewRecord Then
            ErrorDetected = True
        End If

        If ErrorDetected = True Then
            'there was no record found for this app
            Dim LogErrors As Long
            LogErrors = 0
            ' Both counters go up by one: Number of Log Errors for this month's file and Overall
            ' Log Errors, which CreateUserUsageFile carries forward into the next month's file.
            ErrorCode = GetPrivateProfileString("GENERAL", "Number of Log Errors", CStr(LogErrors), LogInfo, LogInfo.Capacity, LogFilePath)
            ' A non-numeric stored value makes CLng fail and jumps to the silent handler, leaving
            ' the counts and the Updated On stamp unwritten.
            LogErrors = CLng(LogInfo.ToString)
            LogErrors = LogErrors + 1
            ErrorCode = WritePrivateProfileString("GENERAL", "Number of Log Errors", CStr(LogErrors), LogFilePath)

            Dim OverallLogErrors As Long
            OverallLogErrors = 0
            ErrorCode = GetPrivateProfileString("GENERAL", "Overall Log Errors", CStr(OverallLogErrors), LogInfo, LogInfo.Capacity, LogFilePath)
            OverallLogErrors = CLng(LogInfo.ToString)
            OverallLogErrors = OverallLogErrors + 1
            ErrorCode = WritePrivateProfileString("GENERAL", "Overall Log Errors", CStr(OverallLogErrors), LogFilePath)

        Else

            'there is a record
            LogOffDate = Format(Now, "mm-dd-yyyy")
            LogOffTime = Format(Now, "hh:mm:ss")
            ' Appends fields 8 and 9, which ParseLogOffDate and ParseLogOffTime read; a record
            ' with a date in field 8 is not tagged by the orphan scan in LogUserUsage.
            TestUserInfo = TestUserInfo & Delimiter & LogOffDate & Delimiter & LogOffTime
            ErrorCode = WritePrivateProfileString("USAGE LOG", KeyName, TestUserInfo, LogFilePath)

            'reduce the number of users
            Dim NumberOfUsers As Integer
            NumberOfUsers = 0
            ErrorCode = GetPrivateProfileString("CURRENT USER INFO", "Number of Current Users", "0", LogInfo, LogInfo.Capacity, LogFilePath)
            ' A non-numeric stored count makes CInt fail and ends the sub through the silent
            ' handler after the record was already updated.
            NumberOfUsers = CInt(LogInfo.ToString)
            NumberOfUsers = NumberOfUsers - 1
            ' Clamped at zero so repeated log-offs of the same record cannot drive the count below
            ' zero.
            If NumberOfUsers < 0 Then
                NumberOfUsers = 0
            End If
            ErrorCode = WritePrivateProfileString("CURRENT USER INFO", "Number of Current Users", CStr(NumberOfUsers), LogFilePath)

        End If

        ' Written on both paths, after a matched record or after a counted error.
        ErrorCode = WritePrivateProfileString("GENERAL", "Updated On", Format(Now, "mm-dd-yyyy ttttt"), LogFilePath)
        Exit Sub

LogOffUserError:


    End Sub

    ''' <summary>
    ''' Appends a log-on record to the current month's usage file and keeps its counters. The order
    ''' is: read the count, start and next numbers; if ErrorInCurrentUserLog, tag open records of
    ''' this user and computer and bump the error counters; raise the current-user count unless a
    ''' tagged record was found; write the record under UserN and advance the next number; then
    ''' update the monthly and overall peaks and the key info.
    ''' </summary>
    Private Sub LogUserUsage(ByVal LogFileType As logfileTypeEnum, _
                                ByVal NumNetUsers As Integer, _
                                ByVal ProdSerialNum As Long, _
                                ByVal ErrorInCurrentUserLog As Boolean)

        Dim LogInfo As New System.Text.StringBuilder(128)
        Dim ErrorCode As Long
        Dim LogFilePath As String, LogFileName As String, LogTypeProtection As protectmodeEnum
        Dim TestDate As String
        Dim TestUser As String
        Dim TestComputer As String
        Dim TestUserInfo As String
        Dim MaxUsers As Integer
        Dim NumberOfUsers As Integer
        Dim NewRecord As String
        Dim Delimiter As String
        Dim KeyName As String
        Dim OrphanedUserNumber As Long

        LogFilePath = ""
        TestDate = ""
        TestUserInfo = ""

        On Error GoTo LogUserUsageError

        Delimiter = ", "

        ' write to the display log file
        Dim PresentYear As Integer
        Dim PresentMonth As Integer
        PresentYear = CInt(DateAndTime.Year(Now))
        PresentMonth = CInt(DateAndTime.Month(Now))
        ' Creation is on here, so the first log-on of a month builds that month's file through
        ' CreateUserUsageFile before anything is read.
        Call GetLogFilePathName(LogFileType, LogFilePath, LogTypeProtection, PresentYear, PresentMonth)
        If LogFilePath = "***error***" Then Exit Sub

        'get the current number of users
        NumberOfUsers = 0
        ErrorCode = GetPrivateProfileString("CURRENT USER INFO", "Number of Current Users", "0", LogInfo, LogInfo.Capacity, LogFilePath)
        ' CInt fails on a non-numeric value and jumps to the silent handler, so nothing after this
        ' point is written.
        NumberOfUsers = CInt(LogInfo.ToString)

        ' get the starting user number
        Dim StartUserNumber As Long
        StartUserNumber = 0
        ErrorCode = GetPrivateProfileString("CURRENT USER INFO", "Starting User Number", CStr(StartUserNumber), LogInfo, LogInfo.Capacity, LogFilePath)
        ' Starting User Number is the first key of this month's file, set by CreateUserUsageFile;
        ' the orphan scan stops there, so earlier months are never searched.
        StartUserNumber = CLng(LogInfo.ToString)

        'get the next user number
        Dim NextUserNumber As Long
        NextUserNumber = 0
        ErrorCode = GetPrivateProfileString("CURRENT USER INFO", "Next User Number", CStr(NextUserNumber), LogInfo, LogInfo.Capacity, LogFilePath)
        NextUserNumber = CLng(LogInfo.ToString)
        ' A missing key reads as 0, and numbering starts at 1.
        If NextUserNumber = 0 Then
            NextUserNumber = 1
        End If

        ' see if this needs to be flagged as an invalid log-on
        OrphanedUserNumber = 0
        If ErrorInCurrentUserLog = True Then
            'there is already an entry for this user 
            'and it does not seem as though the user logged off
            'modify it to show this as an orphaned entry
            Dim TestLogOnUserNumber As Long
            ' Scans from newest to oldest: with NextUserNumber 8 and StartUserNumber 5 it checks
            ' User7, User6 and User5. Every matching open record is tagged, and OrphanedUserNumber
            ' ends as the lowest number tagged.
            For TestLogOnUserNumber = NextUserNumber - 1 To StartUserNumber Step -1

                KeyName = "User" & CStr(TestLogOnUserNumber)
                ErrorCode = GetPrivateProfileString("USAGE LOG", KeyName, "*Error*", LogInfo, LogInfo.Capacity, LogFilePath)
                TestUserInfo = TrimNulls(LogInfo.ToString)
                TestUser = ParseUserName(TestUserInfo)

                ' A match needs both the user name and the computer name, the same test
                ' AddCurrentUser uses to set the flag passed in here.
                If TestUser = UserName Then
                    'check the computer name
                    TestUser = ParseUserComputer(TestUserInfo)
                    If TestUser = UserComputer Then
                        'see if this entry has a log-off notation
                        Dim TestDateTime As String
                        TestDateTime = ParseLogOffDate(TestUserInfo)
                        ' A record whose field 8 is not a valid date has no log-off noted, so it
                        ' is tagged in place with a log-off error text.
                        If IsDate(TestDateTime) = False Then
                            'this is an orphaned log entry
                            OrphanedUserNumber = TestLogOnUserNumber
                            TestUserInfo = TestUserInfo & ", *** Log off error ***"
                            ErrorCode = WritePrivateProfileString("USAGE LOG", KeyName, TestUserInfo, LogFilePath)
                        End If
                    End If
                End If
            Next TestLogOnUserNumber
        End If


        ' Errors are counted once per call, whether or not the scan found a record to tag.
        If ErrorInCurrentUserLog = True Then
            'there was an error
            '(there should be an entry for this user but it seems that the user did not log off)
            Dim LogErrors As Long
            LogErrors = 0
            ErrorCode = GetPrivateProfileString("GENERAL", "Number of Log Errors", CStr(LogErrors), LogInfo, LogInfo.Capacity, LogFilePath)
            LogErrors = CLng(LogInfo.ToString)
            LogErrors = LogErrors + 1
            ErrorCode = WritePrivateProfileString("GENERAL", "Number of Log Errors", CStr(LogErrors), LogFilePath)

            Dim OverallLogErrors As Long
            OverallLogErrors = 0
            ErrorCode = GetPrivateProfileString("GENERAL", "Overall Log Errors", CStr(OverallLogErrors), LogInfo, LogInfo.Capacity, LogFilePath)
            OverallLogErrors = CLng(LogInfo.ToString)
            OverallLogErrors = OverallLogErrors + 1
            ErrorCode = WritePrivateProfileString("GENERAL", "Overall Log Errors", CStr(OverallLogErrors), LogFilePath)

        End If

        'there is a new entry in the log
        If OrphanedUserNumber = 0 Then
            ' Reached only when no open record was tagged; when one was tagged, the count stays as
            ' it was, because that record was already counted.
            NumberOfUsers = NumberOfUsers + 1
            ErrorCode = WritePrivateProfileString("CURRENT USER INFO", "Number of Current Users", CStr(NumberOfUsers), LogFilePath)
        End If

        ' create new record to write to the display log file
        KeyName = "User" & CStr(NextUserNumber)
        ' The key number is kept per log type so LogOffUser can find this record, and the record
        ' carries the current-user count after this log-on as field 7.
        Select Case LogFileType
            Case logfileTypeEnum.logfileApp
                AppUsageLogNumber = NextUserNumber
                NewRecord = UserName & Delimiter & UserComputer & Delimiter & LogOnDate & Delimiter & LogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc & Delimiter & NumberOfUsers
            Case logfileTypeEnum.logfileChempak
                CPUsageLogNumber = NextUserNumber
                NewRecord = UserName & Delimiter & UserComputer & Delimiter & CPLogOnDate & Delimiter & CPLogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc & Delimiter & NumberOfUsers
            Case logfileTypeEnum.logfileCST
                CSTUsageLogNumber = NextUserNumber
                NewRecord = UserName & Delimiter & UserComputer & Delimiter & CSTLogOnDate & Delimiter & CSTLogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc & Delimiter & NumberOfUsers
            Case logfileTypeEnum.logfileGSC
                GSCUsageLogNumber = NextUserNumber
                NewRecord = UserName & Delimiter & UserComputer & Delimiter & GSCLogOnDate & Delimiter & GSCLogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc & Delimiter & NumberOfUsers
            Case logfileTypeEnum.logfileXTS
                XTSUsageLogNumber = NextUserNumber
                NewRecord = UserName & Delimiter & UserComputer & Delimiter & XTSLogOnDate & Delimiter & XTSLogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc & Delimiter & NumberOfUsers
        End Select

        ErrorCode = WritePrivateProfileString("USAGE LOG", KeyName, NewRecord, LogFilePath)

        ' increase the next number
        NextUserNumber = NextUserNumber + 1
        ' Advanced on every call, also when a record was tagged, so each log-on in the file gets
        ' its own key.
        ErrorCode = WritePrivateProfileString("CURRENT USER INFO", "Next User Number", CStr(NextUserNumber), LogFilePath)

        ' Peak tracking is skipped when a record was tagged, since the current-user count did not
        ' change.
        If OrphanedUserNumber = 0 Then

            'see if this is a high usage record
            Dim HighUsage As Integer
            HighUsage = 0
            ErrorCode = GetPrivateProfileString("GENERAL", "High Usage", CStr(HighUsage), LogInfo, LogInfo.Capacity, LogFilePath)
            HighUsage = CInt(LogInfo.ToString)
            ' Worked case with High Usage at 3: a log-on that brings the count to 4 sets High
            ' Usage to 4 with occurrence 1 and stamps the log-on time; one that brings it to 3
            ' adds one to the occurrence count; a lower count leaves both alone.
            If HighUsage < NumberOfUsers Then
                'this is a new high usage
                HighUsage = NumberOfUsers
                ' The stamp is this log type's log-on date and time joined by the delimiter.
                Select Case LogFileType
                    Case logfileTypeEnum.logfileApp
                        TestDate = LogOnDate & Delimiter & LogOnTime
                    Case logfileTypeEnum.logfileChempak
                        TestDate = CPLogOnDate & Delimiter & CPLogOnTime
                    Case logfileTypeEnum.logfileCST
                        TestDate = CSTLogOnDate & Delimiter & CSTLogOnTime
                    Case logfileTypeEnum.logfileGSC
                        TestDate = GSCLogOnDate & Delimiter & GSCLogOnTime
                    Case logfileTypeEnum.logfileXTS
                        TestDate = XTSLogOnDate & Delimiter & XTSLogOnTime
                End Select
                ErrorCode = WritePrivateProfileString("GENERAL", "High Usage", CStr(HighUsage), LogFilePath)
                ErrorCode = WritePrivateProfileString("GENERAL", "High Usage Occurance", CStr(1), LogFilePath)
                ErrorCode = WritePrivateProfileString("GENERAL", "Last High Usage Date/Time", TestDate, LogFilePath)

                'check the high usage for the overall log
                Dim OverallHighUsage As Integer
                Dim OverallUsageOccurances As Integer
                '(NOTE: zero has a special meaning for this variable)
                OverallHighUsage = 0
                ' Overall figures span months because CreateUserUsageFile copies them from the
                ' previous file, so a new monthly peak may or may not also be a new overall peak.
                ErrorCode = GetPrivateProfileString("GENERAL", "Overall High Usage", CStr(OverallHighUsage), LogInfo, LogInfo.Capacity, LogFilePath)
                OverallHighUsage = CInt(LogInfo.ToString)
                If OverallHighUsage < NumberOfUsers Then
                    'this is a new high usage
                    OverallHighUsage = NumberOfUsers
                    ErrorCode = WritePrivateProfileString("GENERAL", "Overall High Usage", CStr(OverallHighUsage), LogFilePath)
                    ErrorCode = WritePrivateProfileString("GENERAL", "Overall High Usage Occurance", CStr(1), LogFilePath)
                    ErrorCode = WritePrivateProfileString("GENERAL", "Last Overall High Usage Date/Time", TestDate, LogFilePath)
                ElseIf OverallHighUsage = NumberOfUsers Then
                    OverallUsageOccurances = 0
                    ErrorCode = GetPrivateProfileString("GENERAL", "Overall High Usage Occurance", CStr(OverallUsageOccurances), LogInfo, LogInfo.Capacity, LogFilePath)
                    OverallUsageOccurances = CInt(LogInfo.ToString)
                    OverallUsageOccurances = OverallUsageOccurances + 1
                    ErrorCode = WritePrivateProfileString("GENERAL", "Overall High Usage Occurance", CStr(OverallUsageOccurances), LogFilePath)
                    ErrorCode = WritePrivateProfileString("GENERAL", "Last Overall High Usage Date/Time", TestDate, LogFilePath)
                End If


            ElseIf HighUsage = NumberOfUsers Then
                'track the number of points in time when we are at 
                'a high usage level
                Dim OccuranceCount As Integer
                OccuranceCount = 0
                ' The count has reached the monthly peak again, so the number of times that peak
                ' was reached goes up by one.
                ErrorCode = GetPrivateProfileString("GENERAL", "High Usage Occurance", CStr(OccuranceCount), LogInfo, LogInfo.Capacity, LogFilePath)
                OccuranceCount = CInt(LogInfo.ToString)
                OccuranceCount = OccuranceCount + 1
                ErrorCode = WritePrivateProfileString("GENERAL", "High Usage Occurance", CStr(OccuranceCount), LogFilePath)
                ErrorCode = WritePrivateProfileString("GENERAL", "Last High Usage Date/Time", TestDate, LogFilePath)

                'check the high usage for the overall log
                Dim OverallHighUsage As Integer
                Dim OverallUsageOccurances As Integer
                '(NOTE: zero has a special meaning for this variable)
                OverallHighUsage = 0
                ErrorCode = GetPrivateProfileString("GENERAL", "Overall High Usage", CStr(OverallHighUsage), LogInfo, LogInfo.Capacity, LogFilePath)
                OverallHighUsage = CInt(LogInfo.ToString)
                ' Only an overall peak equal to this count gets another occurrence here; a higher
                ' count was handled by the new-peak branch above.
                If OverallHighUsage = NumberOfUsers Then
                    OverallUsageOccurances = 0
                    ErrorCode = GetPrivateProfileString("GENERAL", "Overall High Usage Occurance", CStr(OverallUsageOccurances), LogInfo, LogInfo.Capacity, LogFilePath)
                    OverallUsageOccurances = CInt(LogInfo.ToString)
                    OverallUsageOccurances = OverallUsageOccurances + 1
                    ErrorCode = WritePrivateProfileString("GENERAL", "Overall High Usage Occurance", CStr(OverallUsageOccurances), LogFilePath)
                    ErrorCode = WritePrivateProfileString("GENERAL", "Last Overall High Usage Date/Time", TestDate, LogFilePath)
                End If


            End If
        End If

        ' Stamped on every log-on, before the key info is refreshed.
        ErrorCode = WritePrivateProfileString("GENERAL", "Updated On", Format(Now, "mm-dd-yyyy ttttt"), LogFilePath)

        ' Key info is refreshed on every log-on, and a NumNetUsers of 0 or less is written as 1
        ' stand-alone.
        Select Case LogTypeProtection
            Case protectmodeEnum.protectmodeNetworkKey
                'NETKEY SECTION
                ErrorCode = WritePrivateProfileString("NETKEY INFO", "NetKey Serial Number", CStr(ProdSerialNum), LogFilePath)
                If NumNetUsers > 0 Then
                    'put the number here
                    ErrorCode = WritePrivateProfileString("NETKEY INFO", "Max Num Users", CStr(NumNetUsers), LogFilePath)

                Else
                    'stand-alone
                    ErrorCode = WritePrivateProfileString("NETKEY INFO", "Max Num Users", "1 stand-alone", LogFilePath)
                End If
            Case protectmodeEnum.protectmodeUSBKey
                'USB KEY SECTION
                ErrorCode = WritePrivateProfileString("USB KEY INFO", "Key Serial Number", CStr(ProdSerialNum), LogFilePath)
                If NumNetUsers > 0 Then
                    'put the number here
                    ErrorCode = WritePrivateProfileString("USB KEY INFO", "Max Num Users", CStr(NumNetUsers), LogFilePath)

                Else
                    'stand-alone
                    ErrorCode = WritePrivateProfileString("USB KEY INFO", "Max Num Users", "1 stand-alone", LogFilePath)
                End If

        End Select

        Exit Sub

LogUserUsageError:

    End Sub

    ''' <summary>
    ''' Builds a new monthly usage file. It opens the file as CreateLogFile does and writes a
    ''' header. It then looks back up to three months for an earlier usage file and copies its
    ''' overall figures, current-user count and next user number into the new file. Returns 0 if the
    ''' folder or file cannot be made and -1 otherwise.
    ''' </summary>
    Private Function CreateUserUsageFile(ByVal LogFileType As logfileTypeEnum, _
                                            ByVal LogFilePath As String, _
                                            ByVal LogFileName As String, _
                                            ByVal LogTypeProtection As protectmodeEnum, _
                                            ByVal LogYearNumber As Integer, _
                                            ByVal LogMonthNumber As Integer) As Long



        Dim LogFileNumber As Integer
        Dim CharCount As Integer

        Dim LogInfo As New System.Text.StringBuilder(128)
        Dim OverallHighUsage As Integer
        Dim OverallUsageOccurances As Integer
        Dim LastOverallUsage As String
        Dim OverallLogErrors As Long
        Dim NumberOfUsers As Integer
        Dim NextUserNumber As Long
        Dim LastLogFileName As String
        Dim MonthSearchCount As Integer
        Dim MonthNumber As Integer
        Dim YearNumber As Integer
        Dim SearchMonth As Integer
        Dim SearchYear As Integer
        Dim LastLogFilePath As String

        Dim PreviousFileFound As Boolean
        Dim ErrorCode As Long
        Dim ProtectionMode As protectmodeEnum

        LastLogFilePath = ""

        On Error Resume Next

        Err.Clear()
        LogFileNumber = FreeFile()
        FileOpen(LogFileNumber, LogFilePath, OpenMode.Output)

        ' Same folder recovery as in CreateLogFile: on error 76 the folder is made from the path
        ' minus the file name and the open is tried once more.
        If Err.Number = 76 Then
            'The directory is missing - create it
            Err.Clear()

            CharCount = Len(LogFilePath) - Len(LogFileName) - 1
            Dim DirectoryPath As String = Left(LogFilePath, CharCount)
            MkDir(DirectoryPath)
            If Err.Number <> 0 Then
                'could not make the directory
                CreateUserUsageFile = 0
                Exit Function
            Else
                'try to open the file in the new directory
                FileOpen(LogFileNumber, LogFilePath, OpenMode.Output)
                If Err.Number <> 0 Then
                    'could not open the file
                    CreateUserUsageFile = 0
                    Exit Function
                End If
            End If

        ElseIf Err.Number <> 0 Then
            'some other error - bail out
            CreateUserUsageFile = 0
            Exit Function

        End If

        'create the file
        'start with a header
        Select Case LogFileType
            Case logfileTypeEnum.logfileApp
                Print(LogFileNumber, AFTAppName & " Usage Log for " & Format(Now, "MMMM YYYY"))
            Case logfileTypeEnum.logfileChempak
                Print(LogFileNumber, "Chempak Data Usage Log for " & Format(Now, "MMMM YYYY"))
            Case logfileTypeEnum.logfileCST
                Print(LogFileNumber, AFTAppName & " CST Module Usage Log for " & Format(Now, "MMMM YYYY"))
            Case logfileTypeEnum.logfileGSC
                Print(LogFileNumber, AFTAppName & " GSC Module Usage Log for " & Format(Now, "MMMM YYYY"))
            Case logfileTypeEnum.logfileXTS
                Print(LogFileNumber, AFTAppName & " XTS Module Usage Log for " & Format(Now, "MMMM YYYY"))
        End Select
        Print(LogFileNumber, "")

        Dim FileNumbers(0) As Integer
        FileNumbers(0) = LogFileNumber
        ' Closed before any profile write, as in CreateLogFile, so the header is on disk first.
        FileClose(FileNumbers)

        ' get the previous month file name
        PreviousFileFound = False
        ' LogMonthNumber and LogYearNumber are ByVal copies stepped back one month per pass: from
        ' month 1 of year Y the tries are month 12, 11 and 10 of Y-1. The first file found wins,
        ' and a gap longer than three months starts the figures fresh.
        For MonthSearchCount = 1 To 3
            LogMonthNumber = LogMonthNumber - 1
            If LogMonthNumber = 0 Then
                LogMonthNumber = 12
                LogYearNumber = LogYearNumber - 1
            End If
            ' Creation is off, so looking for an earlier file never builds one.
            GetLogFilePathName(LogFileType, LastLogFilePath, ProtectionMode, LogYearNumber, LogMonthNumber, False)
            If FileExists(LastLogFilePath) Then
                PreviousFileFound = True
                Exit For
            End If
        Next MonthSearchCount

        ' Copies the overall peak, its occurrence count and last time, the overall log errors, the
        ' current-user count and the next user number, so these figures run on across the month
        ' change.
        If PreviousFileFound Then

            OverallHighUsage = 0
            ErrorCode = GetPrivateProfileString("GENERAL", "Overall High Usage", CStr(OverallHighUsage), LogInfo, LogInfo.Capacity, LastLogFilePath)
            OverallHighUsage = CInt(LogInfo.ToString)

            OverallUsageOccurances = 0
            ErrorCode = GetPrivateProfileString("GENERAL", "Overall High Usage Occurance", CStr(OverallUsageOccurances), LogInfo, LogInfo.Capacity, LastLogFilePath)
            OverallUsageOccurances = CInt(LogInfo.ToString)

            LastOverallUsage = " "
            ErrorCode = GetPrivateProfileString("GENERAL", "Last Overall High Usage Date/Time", LastOverallUsage, LogInfo, LogInfo.Capacity, LastLogFilePath)
            LastOverallUsage = TrimNulls(LogInfo.ToString)

            OverallLogErrors = 0
            ErrorCode = GetPrivateProfileString("GENERAL", "Overall Log Errors", CStr(OverallLogErrors), LogInfo, LogInfo.Capacity, LastLogFilePath)
            OverallLogErrors = CInt(LogInfo.ToString)

            NumberOfUsers = 0
            ErrorCode = GetPrivateProfileString("CURRENT USER INFO", "Number of Current Users", CStr(0), LogInfo, LogInfo.Capacity, LastLogFilePath)
            NumberOfUsers = CInt(LogInfo.ToString)

            NextUserNumber = 0
            ErrorCode = GetPrivateProfileString("CURRENT USER INFO", "Next User Number", CStr(NextUserNumber), LogInfo, LogInfo.Capacity, LastLogFilePath)
            ' Zero or missing becomes 1, the same rule LogUserUsage applies.
            NextUserNumber = CInt(LogInfo.ToString)
            If NextUserNumber = 0 Then
                NextUserNumber = 1
            End If
        Else
            OverallHighUsage = 0
            OverallUsageOccurances = 0
            OverallLogErrors = 0
            LastOverallUsage = " "
            NumberOfUsers = 0
            NextUserNumber = 1
            ' With no earlier file found, the Previous Log File Name key gets EMPTY_VALUE.
            LastLogFilePath = EMPTY_VALUE
        End If

        ' write data to the new file
        ErrorCode = WritePrivateProfileString("GENERAL", "Created On", Format(Now, "mm-dd-yyyy ttttt"), LogFilePath)

        ' Same write-protect test as CreateLogFile: a zero from the first write shows the message,
        ' skips every remaining key and still returns -1.
        If ErrorCode = 0 Then
            Dim MsgText
            MsgText = "Creating user log file failed - this is typically caused by a write protected file."
            MsgBox(MsgText, MsgBoxStyle.Exclamation, AFTAppName)

            CreateUserUsageFile = -1
            Exit Function

        End If

        ErrorCode = WritePrivateProfileString("GENERAL", "Updated On", Format(Now, "mm-dd-yyyy ttttt"), LogFilePath)
        ' Monthly peak, occurrences and error count restart at zero each month, while the overall
        ' ones take the copied values.
        ErrorCode = WritePrivateProfileString("GENERAL", "High Usage", CStr(0), LogFilePath)
        ErrorCode = WritePrivateProfileString("GENERAL", "High Usage Occurance", CStr(0), LogFilePath)
        ErrorCode = WritePrivateProfileString("GENERAL", "Last High Usage Date/Time", " ", LogFilePath)
        ErrorCode = WritePrivateProfileString("GENERAL", "Overall High Usage", CStr(OverallHighUsage), LogFilePath)
        ErrorCode = WritePrivateProfileString("GENERAL", "Overall High Usage Occurance", CStr(OverallUsageOccurances), LogFilePath)
        ErrorCode = WritePrivateProfileString("GENERAL", "Last Overall High Usage Date/Time", LastOverallUsage, LogFilePath)
        ErrorCode = WritePrivateProfileString("GENERAL", "Number of Log Errors", CStr(0), LogFilePath)
        ErrorCode = WritePrivateProfileString("GENERAL", "Overall Log Errors", CStr(OverallLogErrors), LogFilePath)
        ' Records the path of the earlier file found, linking each month's file to the one before
        ' it.
        ErrorCode = WritePrivateProfileString("GENERAL", "Previous Log File Name", LastLogFilePath, LogFilePath)

        Select Case LogTypeProtection
            Case protectmodeEnum.protectmodeNetworkKey
                'NETKEY SECTION
                ErrorCode = WritePrivateProfileString("NETKEY INFO", "NetKey Serial Number", CStr(0), LogFilePath)
                ErrorCode = WritePrivateProfileString("NETKEY INFO", "Max Num Users", CStr(0), LogFilePath)
            Case protectmodeEnum.protectmodeUSBKey
                'USB KEY SECTION
                ErrorCode = WritePrivateProfileString("USB KEY INFO", "Key Serial Number", CStr(0), LogFilePath)
                ErrorCode = WritePrivateProfileString("USB KEY INFO", "Max Num Users", CStr(0), LogFilePath)
        End Select

        'CURRENT USER SECTION
        ErrorCode = WritePrivateProfileString("CURRENT USER INFO", "Number of Current Users", CStr(NumberOfUsers), LogFilePath)
        ' Start and next user numbers are equal at creation, so the orphan scan in LogUserUsage
        ' covers only keys written into this file.
        ErrorCode = WritePrivateProfileString("CURRENT USER INFO", "Starting User Number", CStr(NextUserNumber), LogFilePath)
        ErrorCode = WritePrivateProfileString("CURRENT USER INFO", "Next User Number", CStr(NextUserNumber), LogFilePath)

        CreateUserUsageFile = -1

    End Function

    ''' <summary>
    ''' Returns field 0, the user name. Fields are taken in order by GetStringData calls that share
    ''' the two position variables, starting at 1 and 0, so the number of calls selects the field;
    ''' here one call is made.
    ''' </summary>
    Private Function ParseUserName(ByVal UserInfo As String) As String

        'user info is,
        '   UserName(0), UserComputer(1), LogOnDate(2), LogOnTime(3), ContactName(4), ContactPhone(5), ContactLoc(6)
        Dim ReturnCode As Long
        Dim NextCharacterLocation As Integer
        Dim StartCharacterLocation As Integer
        Dim StringData As String = ""
        Dim EndOfLine As Integer

        If EXE_Mode Then On Error Resume Next

        NextCharacterLocation = 1
        StartCharacterLocation = 0
        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'user is 0

        ParseUserName = StringData

    End Function

    ''' <summary>
    ''' Returns field 1, the computer name; the second call overwrites the user name read by the
    ''' first.
    ''' </summary>
    Private Function ParseUserComputer(ByVal UserInfo As String) As String

        'user info is,
        '   UserName(0), UserComputer(1), LogOnDate(2), LogOnTime(3), ContactName(4), ContactPhone(5), ContactLoc(6)
        Dim ReturnCode As Long
        Dim NextCharacterLocation As Integer
        Dim StartCharacterLocation As Integer
        Dim StringData As String = ""
        Dim EndOfLine As Integer

        If EXE_Mode Then On Error Resume Next

        NextCharacterLocation = 1
        StartCharacterLocation = 0
        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'user is 0

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'computer is 1

        ParseUserComputer = StringData

    End Function

    ''' <summary>
    ''' Returns field 2 after three calls; AddCurrentUser uses it only in the duplicate-entry
    ''' message.
    ''' </summary>
    Private Function ParseLogOnDate(ByVal UserInfo As String) As String

        'user info is,
        '   UserName(0), UserComputer(1), LogOnDate(2), LogOnTime(3), ContactName(4), ContactPhone(5), ContactLoc(6)
        Dim ReturnCode As Long
        Dim NextCharacterLocation As Integer
        Dim StartCharacterLocation As Integer
        Dim StringData As String = ""
        Dim EndOfLine As Integer

        If EXE_Mode Then On Error Resume Next

        NextCharacterLocation = 1
        StartCharacterLocation = 0
        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'user is 0

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'computer is 1

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'log on date is 2

        ParseLogOnDate = StringData

    End Function

    ''' <summary>
    ''' Returns field 3 after four calls; it too is used only in the duplicate-entry message.
    ''' </summary>
    Private Function ParseLogOnTime(ByVal UserInfo As String) As String

        'user info is,
        '   UserName(0), UserComputer(1), LogOnDate(2), LogOnTime(3), ContactName(4), ContactPhone(5), ContactLoc(6)
        Dim ReturnCode As Long
        Dim NextCharacterLocation As Integer
        Dim StartCharacterLocation As Integer
        Dim StringData As String = ""
        Dim EndOfLine As Integer

        If EXE_Mode Then On Error Resume Next

        NextCharacterLocation = 1
        StartCharacterLocation = 0
        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'user is 0

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'computer is 1

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'log on date is 2

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'log on time is 3

        ParseLogOnTime = StringData

    End Function

    ''' <summary>
    ''' Returns field 9 or an empty string: StringData is cleared before the tenth call and cleared
    ''' again if EndOfLine is nonzero after it.
    ''' </summary>
    Private Function ParseLogOffTime(ByVal UserInfo As String) As String

        'user info is,
        '   UserName(0), UserComputer(1), LogOnDate(2), LogOnTime(3), ContactName(4), ContactPhone(5), ContactLoc(6), CurrentUserCount(7), LogOffDate(8), LogOffTime(9)
        Dim ReturnCode As Long
        Dim NextCharacterLocation As Integer
        Dim StartCharacterLocation As Integer
        Dim StringData As String = ""
        Dim EndOfLine As Integer

        If EXE_Mode Then On Error Resume Next

        NextCharacterLocation = 1
        StartCharacterLocation = 0
        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'user is 0

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'computer is 1

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'log on date is 2

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'log on time is 3

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'contact name is 4

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'contact phone is 5

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'contact location is 6

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'Number of current users is 7

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'LogOffDate is 8

        StringData = ""
        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'LogOffTime is optional 9

        If EndOfLine <> 0 Then
            StringData = ""
        End If

        ParseLogOffTime = StringData

    End Function

    ''' <summary>
    ''' Returns field 8 or an empty string when EndOfLine is nonzero after the ninth call;
    ''' LogUserUsage treats anything IsDate rejects, an empty result included, as no log-off.
    ''' </summary>
    Private Function ParseLogOffDate(ByVal UserInfo As String) As String

        'user info is,
        '   UserName(0), UserComputer(1), LogOnDate(2), LogOnTime(3), ContactName(4), ContactPhone(5), ContactLoc(6), CurrentUserCount(7), LogOffDate(8), LogOffTime(9)
        Dim ReturnCode As Long
        Dim NextCharacterLocation As Integer
        Dim StartCharacterLocation As Integer
        Dim StringData As String = ""
        Dim EndOfLine As Integer

        If EXE_Mode Then On Error Resume Next

        NextCharacterLocation = 1
        StartCharacterLocation = 0
        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'user is 0

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'computer is 1

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'log on date is 2

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'log on time is 3

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'contact name is 4

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'contact phone is 5

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'contact location is 6

        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'Number of current users is 7

        StringData = ""
        GetStringData(UserInfo, NextCharacterLocation, StartCharacterLocation, StringData, EndOfLine)
        'LogOffDate is optional 8

        If EndOfLine <> 0 Then
            StringData = ""
        End If

        ParseLogOffDate = StringData

    End Function

    ''' <summary>
    ''' Takes this process's entry out of the current-user file and, when Log All Usage is True,
    ''' closes its usage record through LogOffUser. The entry is found by exact match against a
    ''' record rebuilt from the module fields, so it depends on AddCurrentUser having run for the
    ''' same log type in this process.
    ''' </summary>
    Friend Sub RemoveCurrentUser(ByVal LogFileType As logfileTypeEnum)

        Dim ErrorCode As Long
        Dim LogFilePath As String = "", LogFileName As String
        Dim UpdateLogAllUsage As Boolean
        Dim LogInfo As New System.Text.StringBuilder(128)
        Dim UserNumber As Integer
        Dim NumberOfUsers As Integer
        Dim KeyName As String
        Dim TestUserInfo As String
        Dim Delimiter As String
        Dim FieldNumber As Integer
        Dim FieldUserInfo() As String
        Dim ResponseText
        Dim AnswerNumber
        Dim ProtectionMode As protectmodeEnum

        LogFileName = ""
        KeyName = ""

        On Error GoTo RemoveCurrentUserError

        ' remove from the display log file only
        Delimiter = ", "

        ' Creation is on, so a missing current-user file is built even on removal, and a failed
        ' build makes the sub exit.
        Call GetLogFilePathName(LogFileType, LogFilePath, ProtectionMode, -1, -1, True)
        If LogFilePath = "***error***" Then Exit Sub

        ErrorCode = GetPrivateProfileString("FILE CONTROL", "Enable Log", "True", LogInfo, LogInfo.Capacity, LogFilePath)
        TestUserInfo = TrimNulls(LogInfo.ToString)
        ' Any value other than TRUE, in any case, ends the sub with nothing changed, the usage log
        ' included.
        If UCase(TestUserInfo) <> "TRUE" Then Exit Sub


        'get the number of users
        NumberOfUsers = 0
        ErrorCode = GetPrivateProfileString("CURRENT USER INFO", "Number of Current Users", "0", LogInfo, LogInfo.Capacity, LogFilePath)
        ' CInt of a non-numeric count raises an error and goes to the handler's message.
        NumberOfUsers = CInt(LogInfo.ToString)

        ' Sized to NumberOfUsers with index 0 unused, so entries sit at 1..N to line up with keys
        ' User1..UserN.
        ReDim FieldUserInfo(NumberOfUsers)
        For FieldNumber = 1 To NumberOfUsers

            KeyName = "User" & CStr(FieldNumber)
            ' A missing key reads as *Error* and is held, and later written back, like any other
            ' entry.
            ErrorCode = GetPrivateProfileString("CURRENT USER INFO", KeyName, "*Error*", LogInfo, LogInfo.Capacity, LogFilePath)
            TestUserInfo = TrimNulls(LogInfo.ToString)
            FieldUserInfo(FieldNumber) = TestUserInfo
        Next FieldNumber

        ' get the users name and remove them from the current user log

        Select Case LogFileType
        Case logfileTypeEnum.logfileApp
            ' Rebuilt with seven fields and no user count, the same layout AddCurrentUser stores
            ' in this file.
            TestUserInfo = UserName & Delimiter & UserComputer & Delimiter & LogOnDate & Delimiter & LogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc
        Case logfileTypeEnum.logfileChempak
            TestUserInfo = UserName & Delimiter & UserComputer & Delimiter & CPLogOnDate & Delimiter & CPLogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc
        Case logfileTypeEnum.logfileCST
            TestUserInfo = UserName & Delimiter & UserComputer & Delimiter & CSTLogOnDate & Delimiter & CSTLogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc
        Case logfileTypeEnum.logfileGSC
            TestUserInfo = UserName & Delimiter & UserComputer & Delimiter & GSCLogOnDate & Delimiter & GSCLogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc
        Case logfileTypeEnum.logfileXTS
            TestUserInfo = UserName & Delimiter & UserComputer & Delimiter & XTSLogOnDate & Delimiter & XTSLogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc
        End Select

        UserNumber = 0
        ' Only the first exact match is taken out; a second identical entry stays in the list.
        For FieldNumber = 1 To NumberOfUsers
            If FieldUserInfo(FieldNumber) = TestUserInfo Then
                UserNumber = FieldNumber
                Exit For
            End If
        Next FieldNumber

        If UserNumber > 0 Then
            ' Entries after the match shift down one place: with 4 users and a match at 2, entries
            ' 3 and 4 move to 2 and 3, and the count becomes 3.
            For FieldNumber = UserNumber + 1 To NumberOfUsers
                FieldUserInfo(FieldNumber - 1) = FieldUserInfo(FieldNumber)
            Next FieldNumber
            NumberOfUsers = NumberOfUsers - 1

            ' write the info back to the ini file

            ErrorCode = WritePrivateProfileString("FILE CONTROL", "Updated On", CStr(Now), LogFilePath)

            ErrorCode = WritePrivateProfileString("CURRENT USER INFO", "Number of Current Users", CStr(NumberOfUsers), LogFilePath)

            For FieldNumber = 1 To NumberOfUsers
                KeyName = "User" & CStr(FieldNumber)
                ErrorCode = WritePrivateProfileString("CURRENT USER INFO", KeyName, FieldUserInfo(FieldNumber), LogFilePath)
            Next FieldNumber

            ' The old last key, User4 in that example, still holds a copy after the shift, so it
            ' is overwritten with an empty value.
            KeyName = "User" & CStr(NumberOfUsers + 1)
            ErrorCode = WritePrivateProfileString("CURRENT USER INFO", KeyName, "", LogFilePath)
        End If

        ' see if we need to log off the user into a usage file
        UpdateLogAllUsage = False
        ' Checked even when no entry matched, so the usage record is still closed when the
        ' current-user entry was not found.
        ErrorCode = GetPrivateProfileString("FILE CONTROL", "Log All Usage", "False", LogInfo, LogInfo.Capacity, LogFilePath)
        TestUserInfo = TrimNulls(LogInfo.ToString)

        If UCase(TestUserInfo) = "TRUE" Then

            UpdateLogAllUsage = True

        End If

        If UpdateLogAllUsage = True Then
            Call LogOffUser(LogFileType)
        End If

        Exit Sub

RemoveCurrentUserError:

        ' Reached by any runtime error after the handler is set, not only by write failures; the
        ' message names the file path.
        ResponseText = "Updating " & LogFilePath & " failed - this is typically caused by a write protected file. Please contact your network administrator."
        MsgBox(ResponseText, MsgBoxStyle.Exclamation, AFTAppName)

    End Sub

    ''' <summary>
    ''' Returns the machine name cut at the first null character, if there is one; a null at
    ''' position 6 keeps the first 5 characters.
    ''' </summary>
    Private Function SYSGetComputerName() As String

        Dim ComputerName As String
        Dim Length As Long
        ComputerName = My.Computer.Name
        Length = InStr(ComputerName, vbNullChar)
        If Length > 0 Then
            ComputerName = Left$(ComputerName, Length - 1)
        End If
        SYSGetComputerName = ComputerName

    End Function

    ''' <summary>
    ''' Same null cut for Environment.UserName; the local UserName hides the module field, which
    ''' this function leaves unchanged.
    ''' </summary>
    Private Function SYSGetUserName() As String

        Dim UserName As String
        Dim Length As Long
        UserName = Environment.UserName
        Length = InStr(UserName, vbNullChar)
        If Length > 0 Then
            UserName = Left$(UserName, Length - 1)
        End If
        SYSGetUserName = UserName

    End Function

    ''' <summary>
    ''' Registers this process in the current-user file and, when Log All Usage is True, in the
    ''' month's usage file through LogUserUsage. It fills the module fields that RemoveCurrentUser
    ''' and LogOffUser later rebuild records from, so it must be called first for each log type.
    ''' </summary>
    Friend Sub AddCurrentUser(ByVal LogFileType As logfileTypeEnum, ByVal NumNetUsers As Integer, ByVal ProdSerialNum As Long)

        'NumNetUsers = the number of network users, 0 = stand-alone
        'ProdSerialNum = unique id for each install on a given computer

        Dim ErrorCode As Long
        Dim LogFilePath As String = "", LogFileName As String
        Dim UserInfoFound As Boolean, UpdateLogAllUsage As Boolean
        Dim LogInfo As New System.Text.StringBuilder(128)
        Dim UserNumber As Integer
        Dim NumberOfUsers As Integer
        Dim KeyName As String
        Dim TestUserInfo As String
        Dim Delimiter As String
        Dim FieldNumber As Integer
        Dim FieldUserInfo() As String
        Dim ResponseText
        Dim AnswerNumber As Long
        Dim OverwriteExistingUsage As Integer
        Dim RequireContactInfo As Boolean
        Dim ProtectionMode As protectmodeEnum

        On Error GoTo AddCurrentUserError

        ' add name to the display log file only

        If DemoType > 0 Then
            ' Demo runs leave without touching any file or module field.
            Exit Sub
        End If

        UserInfoFound = False
        Delimiter = ", "

        Call GetLogFilePathName(LogFileType, LogFilePath, ProtectionMode, -1, -1, True)
        If LogFilePath = "***error***" Then Exit Sub

        ' User and computer are set before the Enable Log check, so they hold values even when
        ' logging is off.
        UserName = SYSGetUserName()
        UserComputer = SYSGetComputerName()

        Select Case LogFileType
        Case logfileTypeEnum.logfileApp
            ' Only the stamp pair for this log type is set; the pairs for other types keep their
            ' earlier values.
            LogOnDate = Format(Now, "mm-dd-yyyy")
            LogOnTime = Format(Now, "hh:mm:ss")
        Case logfileTypeEnum.logfileChempak
            CPLogOnDate = Format(Now, "mm-dd-yyyy")
            CPLogOnTime = Format(Now, "hh:mm:ss")
        Case logfileTypeEnum.logfileCST
            CSTLogOnDate = Format(Now, "mm-dd-yyyy")
            CSTLogOnTime = Format(Now, "hh:mm:ss")
        Case logfileTypeEnum.logfileGSC
            GSCLogOnDate = Format(Now, "mm-dd-yyyy")
            GSCLogOnTime = Format(Now, "hh:mm:ss")
        Case logfileTypeEnum.logfileXTS
            XTSLogOnDate = Format(Now, "mm-dd-yyyy")
            XTSLogOnTime = Format(Now, "hh:mm:ss")
        End Select


        ErrorCode = GetPrivateProfileString("FILE CONTROL", "Enable Log", "True", LogInfo, LogInfo.Capacity, LogFilePath)
        TestUserInfo = TrimNulls(LogInfo.ToString)
        ' A disabled log ends the sub after stamping, leaving the file unchanged.
        If UCase(TestUserInfo) <> "TRUE" Then Exit Sub

        'get the number of users
        NumberOfUsers = 0
        ErrorCode = GetPrivateProfileString("CURRENT USER INFO", "Number of Current Users", "0", LogInfo, LogInfo.Capacity, LogFilePath)
        ' CInt of a non-numeric count raises an error and goes to the handler's message.
        NumberOfUsers = CInt(LogInfo.ToString)

        ReDim FieldUserInfo(NumberOfUsers)
        For FieldNumber = 1 To NumberOfUsers

            KeyName = "User" & CStr(FieldNumber)
            ErrorCode = GetPrivateProfileString("CURRENT USER INFO", KeyName, "*Error*", LogInfo, LogInfo.Capacity, LogFilePath)
            TestUserInfo = TrimNulls(LogInfo.ToString)
            FieldUserInfo(FieldNumber) = TestUserInfo
        Next FieldNumber

        ' see if we already have a user in the list from the same computer
        ' set a flag if a user is found with the same name and computer
        UserNumber = 0
        ' Compares user and computer names only. Answering Yes replaces that entry in place; No,
        ' or no match, appends a new one. UserInfoFound is set on any match whatever the answer
        ' and goes to LogUserUsage as its log-error flag.
        For FieldNumber = 1 To NumberOfUsers
            TestUserInfo = ParseUserName(FieldUserInfo(FieldNumber))

            If TestUserInfo = UserName Then
                TestUserInfo = ParseUserComputer(FieldUserInfo(FieldNumber))
                If TestUserInfo = UserComputer Then
                    UserInfoFound = True
                    ResponseText = "There is an entry in the user log for:" & vbCrLf & vbCrLf
                    ResponseText = ResponseText & UserName & " on " & UserComputer & " at " & ParseLogOnDate(FieldUserInfo(FieldNumber)) & " " & ParseLogOnTime(FieldUserInfo(FieldNumber))
                    ResponseText = ResponseText & ". This may have occurred because you are running " & AFTAppName & " more than once or there was an abnormal termination of " & AFTAppName & ". If you are running more than once you should keep the previous entry." & vbCrLf & vbCrLf
                    ResponseText = ResponseText & "Do you want to delete this previous entry and log a new one with the current information?"
                    AnswerNumber = MsgBox(ResponseText, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, AFTAppName)
                    If AnswerNumber = MsgBoxResult.Yes Then
                        UserNumber = FieldNumber
                    End If
                    Exit For
                End If
            End If
        Next FieldNumber

        ' get info from the control file
        RequireContactInfo = False

        ErrorCode = GetPrivateProfileString("FILE CONTROL", "Require Contact Info", "False", LogInfo, LogInfo.Capacity, LogFilePath)
        TestUserInfo = TrimNulls(LogInfo.ToString)
        If UCase(TestUserInfo) = "TRUE" Then
            RequireContactInfo = True
        End If

        ' Contact details come from INI_FileName, not from the log file, and a missing key gives
        ' Unknown.
        ErrorCode = GetPrivateProfileString("CONTACT INFO", "Contact Name", "Unknown", LogInfo, LogInfo.Capacity, INI_FileName)
        ContactName = TrimNulls(LogInfo.ToString)
        If ContactName = "Unknown" And RequireContactInfo = True Then
            ErrorCode = GetPrivateProfileString("CONTACT INFO", "Contact Name", "Unknown", LogInfo, LogInfo.Capacity, INI_FileName)
            ContactName = TrimNulls(LogInfo.ToString)
        End If

        ErrorCode = GetPrivateProfileString("CONTACT INFO", "Contact Phone", "Unknown", LogInfo, LogInfo.Capacity, INI_FileName)
        ContactPhone = TrimNulls(LogInfo.ToString)

        ErrorCode = GetPrivateProfileString("CONTACT INFO", "Contact Location", "Unknown", LogInfo, LogInfo.Capacity, INI_FileName)
        ContactLoc = TrimNulls(LogInfo.ToString)


        ' No replacement chosen, so the entry goes into a new slot N+1 and the count rises by one.
        If UserNumber = 0 Then
            'add a user
            NumberOfUsers = NumberOfUsers + 1
            ' ReDim Preserve keeps entries 1..N and adds the new slot at the end.
            ReDim Preserve FieldUserInfo(NumberOfUsers)
            UserNumber = NumberOfUsers
        End If

        ' add the user to the file
        Select Case LogFileType
            Case logfileTypeEnum.logfileApp
                ' Seven fields and no user count, the layout that RemoveCurrentUser rebuilds for
                ' its exact match.
                FieldUserInfo(UserNumber) = UserName & Delimiter & UserComputer & Delimiter & LogOnDate & Delimiter & LogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc
            Case logfileTypeEnum.logfileChempak
                FieldUserInfo(UserNumber) = UserName & Delimiter & UserComputer & Delimiter & CPLogOnDate & Delimiter & CPLogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc
            Case logfileTypeEnum.logfileCST
                FieldUserInfo(UserNumber) = UserName & Delimiter & UserComputer & Delimiter & CSTLogOnDate & Delimiter & CSTLogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc
            Case logfileTypeEnum.logfileGSC
                FieldUserInfo(UserNumber) = UserName & Delimiter & UserComputer & Delimiter & GSCLogOnDate & Delimiter & GSCLogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc
            Case logfileTypeEnum.logfileXTS
                FieldUserInfo(UserNumber) = UserName & Delimiter & UserComputer & Delimiter & XTSLogOnDate & Delimiter & XTSLogOnTime & Delimiter & ContactName & Delimiter & ContactPhone & Delimiter & ContactLoc
        End Select

        ' Key info is written only for a positive serial number, and a NumNetUsers of 0 or less is
        ' written as 1 stand-alone.
        If ProdSerialNum > 0 Then
            Select Case ProtectionMode
                Case protectmodeEnum.protectmodeNetworkKey
                    'secure for netkey usage
                    ErrorCode = WritePrivateProfileString("NETKEY INFO", "NetKey Serial Number", CStr(ProdSerialNum), LogFilePath)
                    If NumNetUsers > 0 Then
                        'put the number here
                        ErrorCode = WritePrivateProfileString("NETKEY INFO", "Max Num Users", CStr(NumNetUsers), LogFilePath)

                    Else
                        'stand-alone
                        ErrorCode = WritePrivateProfileString("NETKEY INFO", "Max Num Users", "1 stand-alone", LogFilePath)
                    End If
                Case protectmodeEnum.protectmodeUSBKey
                    'secure for USB KEY usage
                    ErrorCode = WritePrivateProfileString("USB KEY INFO", "Key Serial Number", CStr(ProdSerialNum), LogFilePath)
                    If NumNetUsers > 0 Then
                        'put the number here
                        ErrorCode = WritePrivateProfileString("USB KEY INFO", "Max Num Users", CStr(NumNetUsers), LogFilePath)

                    Else
                        'stand-alone
                        ErrorCode = WritePrivateProfileString("USB KEY INFO", "Max Num Users", "1 stand-alone", LogFilePath)
                    End If
                Case protectmodeEnum.protectmodeCrypKey
                    'secure for Crypkey usage
                    ErrorCode = WritePrivateProfileString("CRYPKEY INFO", "Serial Number", CStr(ProdSerialNum), LogFilePath)
                    If NumNetUsers > 0 Then
                        'put the number here
                        ErrorCode = WritePrivateProfileString("CRYPKEY INFO", "Max Num Users", CStr(NumNetUsers), LogFilePath)

                    Else
                        'stand-alone
                        ErrorCode = WritePrivateProfileString("CRYPKEY INFO", "Max Num Users", "1 stand-alone", LogFilePath)
                    End If
            End Select
        End If

        ErrorCode = WritePrivateProfileString("FILE CONTROL", "Updated On", CStr(Now), LogFilePath)

        ' Only the count and this one slot are written; the other UserN keys already hold their
        ' values in the file.
        ErrorCode = WritePrivateProfileString("CURRENT USER INFO", "Number of Current Users", CStr(NumberOfUsers), LogFilePath)
        KeyName = "User" & CStr(UserNumber)
        ErrorCode = WritePrivateProfileString("CURRENT USER INFO", KeyName, FieldUserInfo(UserNumber), LogFilePath)

        ' see if we need to log on the user to a usage file
        UpdateLogAllUsage = False
        ErrorCode = GetPrivateProfileString("FILE CONTROL", "Log All Usage", "False", LogInfo, LogInfo.Capacity, LogFilePath)
        TestUserInfo = TrimNulls(LogInfo.ToString)

        If UCase(TestUserInfo) = "TRUE" Then

            UpdateLogAllUsage = True

        End If

        If UpdateLogAllUsage = True Then
            ' UserInfoFound makes LogUserUsage look for open records of this user and computer and
            ' count a log error.
            Call LogUserUsage(LogFileType, NumNetUsers, ProdSerialNum, UserInfoFound)
        End If

        Exit Sub

AddCurrentUserError:

        ' Shown for any runtime error after the handler is set.
        ResponseText = "Updating CONTROL.AFT failed - this is typically caused by a write protected file. Please contact your network administrator."
        MsgBox(ResponseText, MsgBoxStyle.Exclamation, AFTAppName)

    End Sub

    ''' <summary>
    ''' Cuts a string filled by the profile API at its first null character.
    ''' </summary>
    Private Function TrimNulls(ByVal InString As String) As String

        If EXE_Mode Then On Error Resume Next

        Dim Pos As Long

        ' set position to the location of the end
        Pos = InStr(InString, vbNullChar)

        ' With no null, the whole string is trimmed of spaces; a null in first place gives an
        ' empty string; otherwise the text before the null comes back untrimmed, so a space, abc,
        ' a space and a null give a space, abc and a space.
        If Pos = 0 Then Return Trim$(InString)
        If Pos = 1 Then
            Return ""
        Else
            Return Left$(InString, Pos - 1)
        End If

    End Function


End Module
