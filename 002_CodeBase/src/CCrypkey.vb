' Wraps a CrypKey SDK object to decide whether a numbered program module may run from a given
' license directory, and keeps a running, timestamped text log of each step in Message. SetModule
' is the entry point: it requires AFT_CK.Lic and AFT_CK.CLF in the directory, initializes the SDK,
' and authorizes. If authorization fails, it falls back to trial activation or to auto-activation
' with a site key, and then calls CheckModule. CheckModule reads the module's license entries,
' applies the standalone single-instance rule and the version and seat-field checks, and takes a
' seat through CheckOutModule, optionally returning it at once through CheckInModule. The modules
' array carries checkout handles between those calls, TimerCheck re-authorizes later, and
' EndCrypKey releases the SDK.
Imports CrypKeyCOM7Lib

Friend Class CCrypkey
    ''' <summary>
    ''' Master and user key strings passed to every InitCrypKey call in this class.
    ''' </summary>
    Private Const MK = "YOUR_CRYPKEY_MASTER_KEY"
    Private Const UK = "YOUR_CRYPKEY_USER_KEY"
    ''' <summary>
    ''' Created in New; every licensing call goes through this SDK instance, so New must have run
    ''' before any other member is used.
    ''' </summary>
    Friend CKObj As CrypKeySDK7

    ''' <summary>
    ''' Accumulated log text exposed through Message; LogMessage either restarts it or appends to
    ''' it.
    ''' </summary>
    Private mMessage As String
    Private mModuleNumber As Integer
    Private mPath As String
    ''' <summary>
    ''' SetModule resets these details to -1, which the RI-prefixed and count properties render as
    ''' "-" or "Undefined".
    ''' </summary>
    Private mAuthOpt As Long
    Private mStartDate As String
    Private mNumberAllowed As Long
    Private mNumberUsed As Long
    Private mNumCopies As Long
    Private mNumMultiUsers As Long
    Private mSeats As Long
    Private mInUse As Long
    Private mUsers As String
    Private mValid As Boolean
    Private isTrial As Boolean
    ''' <summary>
    ''' Set once the expiry warning has been shown, so CheckModule displays it at most once per
    ''' instance even when several modules are checked.
    ''' </summary>
    Private TimeRunningOutMessage As Boolean = False
    ''' <summary>
    ''' Checkout handle per module number 0 to 99. The code treats a value of -1 or below as not
    ''' checked out, which is the state New and a successful check-in leave behind. Module numbers
    ''' must therefore stay within 0..99.
    ''' </summary>
    Private modules(99) As CKCheckOUTINModuleErrorEnum
    ''' <summary>
    ''' Filled by SetModule from the SKGLEVEL entry of the CLF file.
    ''' </summary>
    Friend LicenseID As Long
    Friend ReadOnly Property Valid() As Boolean
        Get
            Valid = mValid
        End Get
    End Property
    Friend ReadOnly Property Users() As String
        Get
            Users = mUsers
        End Get
    End Property

    '-----------------------------------------------------------------

    Friend ReadOnly Property Message() As String
        Get
            Message = mMessage
        End Get
    End Property

    '-----------------------------------------------------------------

    Friend ReadOnly Property ModuleNumber() As Integer
        Get
            ModuleNumber = mModuleNumber
        End Get
    End Property

    '-----------------------------------------------------------------

    Friend ReadOnly Property RIAuthOpt() As String
        Get
            ' Maps the restriction code to a label; the -1 left by SetModule's reset falls through
            ' to "-".
            Select Case mAuthOpt
                Case 0
                    RIAuthOpt = "No Restrict (0)"
                Case 1
                    RIAuthOpt = "Days (1)"
                Case 2
                    RIAuthOpt = "Runs (2)"
                Case 3
                    RIAuthOpt = "Date (3)"
                Case Else
                    RIAuthOpt = "-"
            End Select

        End Get

    End Property

    '-----------------------------------------------------------------

    Friend ReadOnly Property RIStartDate() As String
        Get
            ' Expects mStartDate to hold two-digit year, month and day at positions 1, 4 and 7, so
            ' "AB-CD-EF" becomes "20AB/CD/EF". The -1 reset value falls through to "Undefined".
            Select Case mAuthOpt
                Case 0
                    RIStartDate = "None"
                Case 1 To 3
                    RIStartDate = "20" & Mid(mStartDate, 1, 2) & "/" & _
                            Mid(mStartDate, 4, 2) & "/" & Mid(mStartDate, 7, 2)
                Case Else
                    RIStartDate = "Undefined"
            End Select

        End Get

    End Property

    '-----------------------------------------------------------------

    Friend ReadOnly Property RINumberAllowed() As String
        Get
            ' -1 is the unset marker from SetModule; any other value is returned through implicit
            ' Long-to-String conversion, as in the similar properties below.
            If mNumberAllowed = -1 Then
                RINumberAllowed = "-"
            Else
                RINumberAllowed = mNumberAllowed
            End If
        End Get

    End Property

    '-----------------------------------------------------------------

    Friend ReadOnly Property RINumberUsed() As String
        Get
            If mNumberUsed = -1 Then
                RINumberUsed = "-"
            Else
                RINumberUsed = mNumberUsed
            End If
        End Get

    End Property

    '-----------------------------------------------------------------

    Friend ReadOnly Property NumCopies() As String
        Get
            If mNumCopies = -1 Then
                NumCopies = "-"
            Else
                NumCopies = mNumCopies
            End If
        End Get

    End Property

    Friend ReadOnly Property Seats() As String
        Get
            If mSeats = -1 Then
                Seats = "-"
            Else
                Seats = mSeats
            End If
        End Get

    End Property

    '-----------------------------------------------------------------

    Friend ReadOnly Property InUse() As String
        Get
            If mInUse = -1 Then
                InUse = "-"
            Else
                InUse = mInUse
            End If
        End Get

    End Property

    '-----------------------------------------------------------------

    Private Sub LogMessage(ByVal s As String, Optional ByVal ClearMessage As Boolean = False)
        ' With ClearMessage a new log starts with this entry; otherwise the entry is appended on a
        ' new line. Each entry is prefixed with the time on a 12-hour clock.
        If ClearMessage Then
            mMessage = ""
            mMessage = "  " & Format(Now, "hh:mm:ss") & "  = " & s
        Else
            mMessage = mMessage & vbNewLine & "  " & Format(Now, "hh:mm:ss") & "  = " & s
        End If

    End Sub

    '-----------------------------------------------------------------

    Friend Function SetModule(ByVal CheckType As Integer, ByVal iModuleNumber As Integer, _
            ByVal iVersionNumber As Single, ByVal sPath As String, ByRef ErrorCode As String, _
                    Optional ByVal newSiteKey As String = "") As Boolean

        '++
        ' Return TRUE for valid CrypKey data for the module stored
        ' in the directory specified
        '--
        Dim retval As Double
        ' Returns True only when CheckModule, reached on one of the authorized paths, returns
        ' True. Every other outcome returns False, with ErrorCode and Message describing the step
        ' that failed.
        Dim sError As Integer
        Dim SiteCode As String = ""
        Dim chartmp As New System.Text.StringBuilder(10)
        Dim chartmp2 As New System.Text.StringBuilder(10)
        Dim sLicType As String
        Dim strSiteCode As New System.Text.StringBuilder(30)
        Dim strLicType As New System.Text.StringBuilder(30)
        Dim SiteKeyToUse As String = ""
        ' The reported details are cleared first, so the RI properties show placeholders if this
        ' call fails before anything fills them.
        mAuthOpt = -1
        mStartDate = -1
        mNumberAllowed = -1
        mNumberUsed = -1
        mNumCopies = -1
        mInUse = -1
        mSeats = -1
        mUsers = ""

        ' Passing True starts a fresh log for this attempt.
        LogMessage("Initializing CrypKey (" & sPath & "\AFT_CK.Lic)", True)

        ' Stored before the file checks, so ModuleNumber reports the requested module even when
        ' SetModule fails.
        mModuleNumber = iModuleNumber
        mPath = sPath

        ' Both AFT_CK.Lic and AFT_CK.CLF must exist; if either is missing, the call stops before
        ' the SDK is touched.
        If Not FileExists(mPath & "\AFT_CK.Lic") Then
            ErrorCode = "LIC file does not exist in directory"
            LogMessage("LIC file does not exist in directory")
            SetModule = False
            Exit Function
        End If
        If FileExists(mPath & "\AFT_CK.CLF") Then
            ' Reads INI-style entries from the CLF file into fixed-size buffers through the
            ' Windows GetPrivateProfileString API. Note that strLicType receives the SITEKEY
            ' value, not the license type.
            sError = GetPrivateProfileString("LICENSEFILE", "LICENSE_TYPE", "", chartmp, 10, sPath & "\AFT_CK.CLF")
            sError = GetPrivateProfileString("LICENSE", "SKGLEVEL", "", chartmp2, 10, sPath & "\AFT_CK.CLF")
            sError = GetPrivateProfileString("LICENSEFILE", "SITECODE", "", strSiteCode, 30, sPath & "\AFT_CK.CLF")
            sError = GetPrivateProfileString("LICENSEFILE", "SITEKEY", "", strLicType, 30, sPath & "\AFT_CK.CLF")
            ' Only the first five characters of LICENSE_TYPE are kept, which is what the later
            ' comparisons with "Trial" rely on.
            sLicType = Left(chartmp.ToString(), 5)
            ' retval holds the numeric SKGLEVEL value and is later passed to ReadyToTryDays on the
            ' trial path.
            retval = Val(chartmp2.ToString)
            LogMessage("License File Present: Level=" & retval & " Type=" & sLicType)
            LicenseID = CLong(chartmp2.ToString(), False)
        Else
            ErrorCode = "CLF file does not exist in directory"
            LogMessage("CLF file does not exist in directory")
            SetModule = False
            Exit Function
        End If
        ' Initialization must succeed before authorization; a non-zero code goes to the final Else
        ' with the explained initialization error.
        sError = CKObj.InitCrypKey(mPath & "\AFT_CK.Lic", MK, UK, 0, 300)
        If sError = 0 Then
            LogMessage("CrypKey Initialized")
            ' Authorize: "Software: does it have a valid registration?" 
            LogMessage("Authorizing Crypkey...")
            sError = CKObj.GetAuthorization2(1)
            ' Trial and full licenses take the same path once authorized; only the log text
            ' differs.
            If sError = 0 And sLicType = "Trial" Then
                LogMessage("CrypKey TRIAL Authorized")
                SetModule = CheckModule(CheckType, iModuleNumber, iVersionNumber, sPath, ErrorCode, False)
            ElseIf sError = 0 Then
                LogMessage("CrypKey Authorized")
                SetModule = CheckModule(CheckType, iModuleNumber, iVersionNumber, sPath, ErrorCode, False)
            Else
                ErrorCode = "Not Authorized - " & CKObj.ExplainErr(CKExplainEnum.CKAuthError, sError)
                LogMessage("Not Authorized - " & CKObj.ExplainErr(CKExplainEnum.CKAuthError, sError))
                ' A "CORRUPT" marker in the AFT_CK.ckn file takes precedence over both trial
                ' activation and auto-activation.
                If FindInCKNFile("CORRUPT") Then
                    SetModule = False
                    ErrorCode = "License File Is Corrupt"
                    LogMessage(ErrorCode)
                ElseIf sLicType = "Trial" Then
                    ' A trial license that failed authorization tries to start its trial period
                    ' before the module is checked.
                    sError = CKObj.ReadyToTryDays(retval, 90, retval, 1)
                    If sError = 0 Then
                        LogMessage("Trial License Activated")
                        SetModule = CheckModule(CheckType, iModuleNumber, iVersionNumber, sPath, ErrorCode, False)
                    Else
                        ErrorCode = "Cannot Activate Trial License - " & CKObj.ExplainErr(CKExplainEnum.CKReadyToTryError, sError)
                        LogMessage(ErrorCode)
                        SetModule = False
                    End If
                Else
                    ' Auto-activation: a full license that failed authorization is activated by
                    ' saving a site key and then authorizing again.
                    LogMessage("Auto-Activating (" & sPath & ")")
                    CKObj.GetSiteCode(SiteCode)
                    LogMessage("Location Site Code.. " & SiteCode)
                    LogMessage("License Site Code... " & Left(strSiteCode.ToString(), 24))
                    LogMessage("SiteKey............. " & Left(strLicType.ToString(), 26))
                    ' A non-empty newSiteKey from the caller overrides the SITEKEY read from the
                    ' CLF file, which is cut to 26 characters.
                    If newSiteKey = "" Then
                        SiteKeyToUse = Left(strLicType.ToString(), 26)
                    Else
                        SiteKeyToUse = newSiteKey
                    End If
                    sError = CKObj.SaveSiteKey(SiteKeyToUse)

                    If sError = 0 Then
                        ' Authorization runs again after the key is saved, so the new key takes
                        ' effect before CheckModule runs.
                        sError = CKObj.GetAuthorization2(1)
                        If sError = 0 Then
                            LogMessage("Successful Auto-Activate - CrypKey Authorized")
                            SetModule = CheckModule(CheckType, iModuleNumber, iVersionNumber, sPath, ErrorCode, False)
                        Else
                            ErrorCode = "Not Authorized - " & CKObj.ExplainErr(CKExplainEnum.CKAuthError, sError)
                            LogMessage("Not Authorized - " & CKObj.ExplainErr(CKExplainEnum.CKAuthError, sError))
                            SetModule = False
                            ' ErrorCode is overwritten with this machine's site code, so the
                            ' caller receives the site code while the explanation remains only in
                            ' Message.
                            ErrorCode = SiteCode
                        End If
                    Else
                        ErrorCode = "Not Authorized - " & CKObj.ExplainErr(CKExplainEnum.CKSaveSiteKeyError, sError)
                        LogMessage("Not Authorized - " & CKObj.ExplainErr(CKExplainEnum.CKSaveSiteKeyError, sError))
                        SetModule = False
                        ErrorCode = SiteCode
                    End If
                End If
            End If
        Else
            ErrorCode = "Not Initialized - " & CKObj.ExplainErr(CKExplainEnum.CKInitializeError, sError)
            LogMessage("Not Initialized - " & CKObj.ExplainErr(CKExplainEnum.CKInitializeError, sError))
            SetModule = False
        End If
    End Function

    ''' <summary>
    ''' Looks in the AFT_CK.ckn file under the directory held by PathObj(6), not under the path
    ''' given to SetModule, and returns False when that file is absent.
    ''' </summary>
    Public Function FindInCKNFile(ByVal str As String) As Boolean
        'Determines whether a crypkey file exists and if the input string
        'is contained in the file.
        Dim MyString As String
        Dim nFileNum As Integer

        FindInCKNFile = False
        If FileExists(PathObj(6).CurrentPath & "\" & "AFT_CK.ckn") Then
            ' FreeFile supplies an unused file number; the file is opened shared for input and
            ' closed after the first match or at end of file.
            nFileNum = FreeFile()
            FileOpen(nFileNum, PathObj(6).CurrentPath & "\" & "AFT_CK.ckn", _
                OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Do While Not EOF(nFileNum)
                MyString = LineInput(nFileNum)
                ' Each line passes through ToUpperAFT before the search; InStr returns the match
                ' position, and any nonzero position counts as found.
                If InStr(ToUpperAFT(MyString), str) Then
                    FindInCKNFile = True
                    Exit Do
                End If
            Loop
            FileClose(nFileNum)
        End If
    End Function

    '-----------------------------------------------------------------

    Friend Function CheckModule(ByVal CheckType As Integer, ByVal iModuleNumber As Integer, ByVal iVersionNumber As Single,
        ByVal sPath As String, ByRef ErrorCode As String, ByVal ClearMessage As Boolean) As Boolean
        'Return True if:
        ' License and Licensefile is present
        ' if single user seat is available if licensed for standalone
        ' lic file version matches running version
        ' crypkey is not expired
        Dim TimeRunningOutDate As Date
        Dim days As Long
        Dim radd As Long
        Dim tmp As String = ""
        Dim chartmp2 As String = ""
        Dim chartmp As String = ""
        Dim tmpas As String = ""
        Dim sVersion As String = ""
        Dim sLicType As String = ""
        Dim returnstring As String
        Dim TimeRunningOut As Boolean
        Dim TimeRunningOutMessageString As String = ""

        ' CheckType 0 adds the standalone single-instance check, 2 takes a seat and returns it at
        ' once, and other values keep the seat. The result is True only when MAXNETSEATS is
        ' numeric, the version passes, and the checkout (plus the check-in for type 2) reports OK.
        CheckModule = False
        LogMessage("Checking CrypKey license (" & sPath & "\AFT_CK.Lic)", ClearMessage)
        ' Reads entries from the license file loaded by InitCrypKey; the module section name is
        ' "MODULE" followed by the module number, and each value comes back by reference within
        ' the given length.
        radd = CKObj.GetLicenseFileString("LICENSEFILE", "LICENSE_TYPE", sLicType, 10)

        radd = CKObj.GetLicenseFileString("MODULE" & ToSTR(iModuleNumber), "LICENSE_RESTRICTION_NONE", tmp, 5)
        radd = CKObj.GetLicenseFileString("MODULE" & ToSTR(iModuleNumber), "MAXNETSEATS", chartmp2, 3)
        radd = CKObj.GetLicenseFileString("MODULE" & ToSTR(iModuleNumber), "LICENSE_RESTRICTION_DAYS", chartmp, 3)
        radd = CKObj.GetLicenseFileString("MODULE" & ToSTR(iModuleNumber), "LICENSE_RESTRICTION_DATE", tmpas, 11)
        radd = CKObj.GetLicenseFileString("MODULE" & ToSTR(iModuleNumber), "VERSION", sVersion, 4)
        ' Module 10 is always compared against version 1, whatever version the caller passed.
        If iModuleNumber = 10 Then iVersionNumber = 1
        LogMessage("LICENSE_TYPE..." & sLicType)
        ' Values beginning with "X" are left out of the log, and MAXNETSEATS is logged only when
        ' numeric.
        If Left(tmp, 1) = "X" Then
        Else
            LogMessage("LICENSE_RESTRICTION_NONE..." & tmp)
        End If
        If IsNumeric(chartmp2) Then
            LogMessage("MAXNETSEATS..." & chartmp2)
        End If
        If Left(chartmp, 1) = "X" Then
        Else
            LogMessage("LICENSE_RESTRICTION_DAYS..." & chartmp)
        End If
        If Left(tmpas, 1) = "X" Then
        Else
            LogMessage("LICENSE_RESTRICTION_DATE..." & tmpas)
        End If
        LogMessage("VERSION..." & sVersion)

        ' A standalone license allows only one running instance of these modules.
        If CheckType = 0 And ToUpperAFT(Left(sLicType, 3)) = "STA" Then
            Select Case iModuleNumber
                Case 1, 6, 9, 11, 16
                    If IsPrevAppRunning() Then
                        MsgBox("Another instance of " & AFTAppName & " is running." & _
                                " Only one can be run with a Standalone Crypkey License.", MsgBoxStyle.Exclamation, AFTAppName)
                        LogMessage("Another instance of " & AFTAppName & " is running." & _
                                " Only one can be run with a Standalone Crypkey License.")
                        ErrorCode = "Another instance of " & AFTAppName & " is running." & _
                                " Only one can be run with a Standalone Crypkey License."
                        CheckModule = False
                        Exit Function
                    End If
            End Select
        End If

        TimeRunningOut = False
        ' Only the first ten characters of LICENSE_RESTRICTION_DATE are read as a date; a value
        ' that is not a date skips the expiry warning entirely.
        If IsDate(Left(tmpas, 10)) Then
            TimeRunningOutDate = Left(tmpas, 10)
            days = DateDiff(DateInterval.Day, Now, TimeRunningOutDate)
            ' The warning covers expiry 0 to 30 days away. For example, 12 days builds a text
            ' starting "You have 12 days", while 45 days or a past date builds nothing.
            If ((0 <= days) And (days <= 30)) Then
                If days > 1 Then
                    TimeRunningOutMessageString = "You have " & ToSTR(days) & " days"
                ElseIf days = 1 Then
                    TimeRunningOutMessageString = "You have 1 day"
                ElseIf days = 0 Then
                    TimeRunningOutMessageString = "You have no days"
                ElseIf days < 0 Then
                End If
                ' The warning text is only assembled here; it is shown further down, and only
                ' after a successful checkout.
                TimeRunningOut = True
                LogMessage("Module " & ToSTR(iModuleNumber) & " days remaining..." & ToSTR(days))
                TimeRunningOutMessageString = TimeRunningOutMessageString & " days remaining" &
                    " before the Crypkey License used by " & USBKeyMod.GetNameFromApp(iModuleNumber) &
                    " expires. " & vbCrLf & vbCrLf &
                    "Contact BrimeRia or your local representative to obtain a permanent license."
                TimeRunningOutMessageString = TimeRunningOutMessageString & vbCrLf & vbCrLf &
                    "Expiration date: " & Format(TimeRunningOutDate, "MM-dd-yyyy") & vbCrLf
                TimeRunningOutMessageString = TimeRunningOutMessageString & "Today's date: " & Format(Now, "MM-dd-yyyy") & vbCrLf
                TimeRunningOutMessageString = TimeRunningOutMessageString & "Days left: " & ToSTR(days) & vbCrLf & vbCrLf
            End If
        End If

        ' A non-numeric MAXNETSEATS fails the check before the version or the checkout is tried.
        If (IsNumeric(chartmp2)) Then
            ' The 0.001 allowance absorbs single-precision rounding. A license version of 2.0 with
            ' a running version of 2.0 gives 2.001 > 2 and passes, while a running version of 2.1
            ' fails. A license version above the running one always passes.
            If CSingle(sVersion, True, False) + 0.001 > iVersionNumber Then
                LogMessage("Versions match (" & iVersionNumber & ")")
                ' CheckOutModule returns text starting with "OK" on success, including when this
                ' instance already holds the seat.
                returnstring = CheckOutModule(iModuleNumber)
                If Left(returnstring, 2) = "OK" Then
                    ' CheckType 2 returns the seat immediately, testing availability without
                    ' holding it; on success ErrorCode carries the check-in text.
                    If CheckType = 2 Then
                        returnstring = CheckInModule(iModuleNumber)
                        If Left(returnstring, 2) = "OK" Then
                            CheckModule = True
                            ' The expiry warning appears only on success and only once per
                            ' instance, as tracked by TimeRunningOutMessage.
                            If TimeRunningOut And Not TimeRunningOutMessage Then
                                MsgBox(TimeRunningOutMessageString)
                                TimeRunningOutMessage = True
                            End If
                            ErrorCode = returnstring
                        End If
                    Else
                        ' Other check types keep the seat, and its handle stays in modules until
                        ' CheckInModule is called.
                        CheckModule = True
                        If TimeRunningOut And Not TimeRunningOutMessage Then
                            MsgBox(TimeRunningOutMessageString)
                            TimeRunningOutMessage = True
                        End If
                    End If

                Else
                    CheckModule = False
                    ErrorCode = returnstring
                End If
            Else
                CheckModule = False
                ErrorCode = "Error Version mismatch - running version: " & iVersionNumber & ", license File version: " & sVersion
                LogMessage("Error Version mismatch - running version: " & iVersionNumber & ", license File version: " & sVersion)
            End If
        Else
            CheckModule = False
            ErrorCode = "Error MAXNETSEATS not set"
            LogMessage("Error MAXNETSEATS not set")
        End If

    End Function

    '-----------------------------------------------------------------


    Friend Function CheckOutModule(ByVal iModuleNumber As Integer) As String

        '++
        ' Check out a seat of the module and will increment the total
        ' seats used by the module by 1. It also adds the port number,
        ' port login name, and start time and date to a CrypKey file.
        ' It returns the Port ID (i.e. the next available port) or 0
        ' if not port is available for this thread.
        '--
        If modules(iModuleNumber) > -1 Then
            ' A held handle in modules means this instance already has the seat, so no second seat
            ' is taken.
            LogMessage("Module " & ToSTR(iModuleNumber) & " already checked out")
            CheckOutModule = "OK"
            Exit Function
        End If

        CheckOutModule = False
        Dim sError As Integer
        ' The SDK returns a handle of 0 or more on success or a negative code on failure; the
        ' handle is recorded in modules only on the success branch.
        sError = CKObj.CheckOutModule(iModuleNumber)
        modules(iModuleNumber) = 0
        ' Codes -1 to -4 map to fixed names, and codes below -1000 come from the authorization the
        ' SDK performs during checkout.
        Select Case sError
            Case -1
                LogMessage("Module Check-out failed. INITCRYPKEY_NOT_CALLED")
                CheckOutModule = "INITCRYPKEY_NOT_CALLED"
            Case -2
                LogMessage("Module Check-out failed. MAX_SEATSPERTHREAD_EXCEEDED")
                CheckOutModule = "MAX_SEATSPERTHREAD_EXCEEDED"
            Case -3
                LogMessage("Module Check-out failed. CHECKOUTINMODULE_NO_FREE_LICENSES")
                CheckOutModule = "CHECKOUTINMODULE_NO_FREE_LICENSES"
            Case -4
                LogMessage("Module Check-in failed. Invalid handle. ")
                CheckOutModule = "INVALID_HANDLE"
            Case Else
                ' The last two characters of the code's text are re-signed and explained as an
                ' authorization error; for example, -1005 becomes "-05".
                If sError < -1000 Then
                    'some error during the GetAuthorization function being called in checkout module.
                    ' they seem to be about something wrong with the lic file.
                    LogMessage("GetAuthorization error during checkout: " & "-" & Right(ToSTR(sError), 2) & "... " & CKObj.ExplainErr(CKExplainEnum.CKAuthError, "-" & Right(ToSTR(sError), 2)))
                    ' The explanation text becomes the return value; it has no "OK" prefix, so
                    ' CheckModule treats it as a failure.
                    CheckOutModule = CKObj.ExplainErr(CKExplainEnum.CKAuthError, "-" & Right(ToSTR(sError), 2))
                ElseIf sError > -1 Then
                    LogMessage("Module Checked Out: " & ToSTR(iModuleNumber) & " handle: " & ToSTR(sError))
                    CheckOutModule = "OK" & " - Module Checked Out: " & ToSTR(iModuleNumber) & " Handle: " & ToSTR(sError)
                    ' The handle is kept so that CheckInModule returns this exact seat.
                    modules(iModuleNumber) = sError
                Else
                    LogMessage("some other error occurred")
                    CheckOutModule = "Other Error: " & ToSTR(sError)
                End If
        End Select
    End Function

    ''' <summary>
    ''' Returns the seat recorded in modules for the module; the result starts with "OK" only on
    ''' success, which is what CheckModule tests.
    ''' </summary>
    Friend Function CheckInModule(ByVal iModuleNumber As Integer) As String

        '++
        ' Return FALSE if an invalid port ID. When a module is checked in
        ' CrypKey counts how long it was checked out. This actual time
        ' counts against the virtual time of the crypkey license.
        '--
        If modules(iModuleNumber) <= -1 Then
            ' With no handle held there is nothing to return, and this text is reported as a
            ' non-OK result.
            LogMessage("Module " & ToSTR(iModuleNumber) & " cannot be checked in because it is not checked out")
            CheckInModule = "Module " & ToSTR(iModuleNumber) & " cannot be checked in because it is not checked out"
            Exit Function
        End If
        CheckInModule = False
        Dim sError As Integer
        ' The SDK identifies the seat by the stored handle, not by the module number.
        sError = CKObj.CheckInModule(modules(iModuleNumber))
        Select Case sError
            Case -1
                LogMessage("Module Check-out failed. INITCRYPKEY_NOT_CALLED")
                CheckInModule = "INITCRYPKEY_NOT_CALLED"
            Case -2
                LogMessage("Module Check-out failed. MAX_SEATSPERTHREAD_EXCEEDED")
                CheckInModule = "MAX_SEATSPERTHREAD_EXCEEDED"
            Case -3
                LogMessage("Module Check-out failed. CHECKOUTINMODULE_NO_FREE_LICENSES")
                CheckInModule = "CHECKOUTINMODULE_NO_FREE_LICENSES"
            Case -4
                LogMessage("Module Check-in failed. Invalid handle. ")
                CheckInModule = "INVALID_HANDLE"
            Case Else
                ' Decoded the same way as in CheckOutModule: for example, -1005 is explained as
                ' authorization error "-05".
                If sError < -1000 Then
                    'some error during the GetAuthorization function being called in checkin module.
                    ' they seem to be about something wrong with the lic file.
                    LogMessage("GetAuthorization error during checkin: " & "-" & Right(ToSTR(sError), 2) & "... " & CKObj.ExplainErr(CKExplainEnum.CKAuthError, "-" & Right(ToSTR(sError), 2)))
                    CheckInModule = CKObj.ExplainErr(CKExplainEnum.CKAuthError, "-" & Right(ToSTR(sError), 2))
                ElseIf sError > -1 Then
                    LogMessage("Module Checked in: " & ToSTR(iModuleNumber) & " handle: " & ToSTR(modules(iModuleNumber)))
                    CheckInModule = "OK" & " - Module Checked In: " & ToSTR(iModuleNumber)
                    ' Resetting the slot to the not-checked-out value lets a later CheckOutModule
                    ' take a fresh seat.
                    modules(iModuleNumber) = CKCheckOUTINModuleErrorEnum.CHECKOUTINMODULE_INITCRYPKEY_NOT_CALLED
                Else
                    LogMessage("some other error occurred")
                    CheckInModule = "Other Error: " & ToSTR(sError)
                End If
            End Select
    End Function


    '-----------------------------------------------------------------

    Friend Function CheckTrial(ByVal sPath As String, ByRef ErrorCode As String) As Boolean

        '++
        ' Return TRUE for valid CrypKey data for the module stored
        ' in the directory specified
        '--
        Dim sError As Long

        ' Initializes with the number 6 in place of a license path and then tries to start a
        ' trial; only the ReadyToTryDays result decides the return value.
        sError = CKObj.InitCrypKey(6, MK, UK, 0, 300)

        sError = CKObj.ReadyToTryDays(0, 30, 1, 1)

        If sError = 0 Then
            LogMessage("Trial License Activated")
            CheckTrial = True
        Else
            LogMessage("Cannot Activate Trial License - " & CKObj.ExplainErr(CKExplainEnum.CKReadyToTryError, sError))
            ErrorCode = "Cannot Activate Trial License - " & CKObj.ExplainErr(CKExplainEnum.CKReadyToTryError, sError)
            CheckTrial = False
        End If

    End Function
    ''' <summary>
    ''' Re-runs authorization with argument 0, unlike the 1 used in SetModule. A failure is appended
    ''' to Message rather than starting a new log.
    ''' </summary>
    Friend Function TimerCheck() As Boolean
        Dim sError As Long
        sError = CKObj.GetAuthorization2(0)
        If sError = 0 Then
            TimerCheck = True
        Else
            LogMessage("Not Authorized - " & CKObj.ExplainErr(CKExplainEnum.CKAuthError, sError))
            TimerCheck = False
        End If
    End Function

    '-----------------------------------------------------------------

    Friend Function EndCrypKey() As Boolean

        '++
        ' Frees memory allocated by INITCRYPKEY Function
        '--
        On Error GoTo ErrorHandler
        ' Any error raised by this SDK call jumps to ErrorHandler, where its description is logged
        ' and False is returned.
        CKObj.EndCrypKey()
        LogMessage("Crypkey ended successfully")
        EndCrypKey = True
        Exit Function

ErrorHandler:
        LogMessage(Err.Description)
        EndCrypKey = False
    End Function
    ''' <summary>
    ''' Every slot starts at the not-checked-out value. Without this loop, the array default of 0
    ''' would read as a held handle, and CheckOutModule would skip the real checkout.
    ''' </summary>
    Public Sub New()
        CKObj = New CrypKeySDK7()
        Dim i As Integer
        For i = 0 To 99
            modules(i) = CKCheckOUTINModuleErrorEnum.CHECKOUTINMODULE_INITCRYPKEY_NOT_CALLED
        Next i
    End Sub
End Class
