' Decides whether the application and its Chempak data add-on have a usable license by trying up
' to three mechanisms in a fixed order (USB key, CrypKey, eLicense) and recording the one that
' succeeds in shared GlobalMod fields. A CheckType 0 run of CheckAppProtection copies the mode it
' finds into ChempakProtectionMode when no Chempak check type is fixed, and CheckChempakProtection
' then starts from that value. CheckChempakAvailability validates the Chempak folder and version
' file before calling CheckChempakProtection and reporting failure. On a first check, both
' protection routines jump back to a TryAgain label once, with every mechanism opened up, when the
' preferred one fails. The remaining functions build checksummed strings, byte words, product
' numbers and message text; Option Compare Text makes string comparisons in the module
' case-insensitive.
Option Compare Text
Option Explicit On

Imports System.IO

Friend Module CopyControl

    Private TimerMessageDisplayed As Boolean

    ''' <summary>
    ''' Status codes returned through the CheckStatus argument of USBKeyMod.LogIntoUSBKey. Only
    ''' cccheckTokenFound (-1) counts as success in this module. cccheckExceededUsers and
    ''' cccheckWrongVersion add extra lines to the license-error dialog, and the other values are
    ''' not told apart here. A fresh variable of this type starts at 0, cccheckNoDLLFile, which is
    ''' the value seen when LogIntoUSBKey is skipped.
    ''' </summary>
    Friend Enum cccheckEnum As Integer
        cccheckTokenFound = -1
        cccheckNoDLLFile = 0
        cccheckNoToken = 1
        cccheckWrongToken = 2
        cccheckWrongDLL = 3
        cccheckTokenExpired = 4
        cccheckWrongVersion = 5
        cccheckExceededUsers = 6
        cccheckUSBKeyChanged = 20
        cccheckUnknownTokenError = 99
    End Enum

    'See if the Chempak data folder is keyed
    Friend Sub CheckChempakAvailability()


        Dim VersionFileName As String 'Chempak version file in Chempak directory (for validation)
        Dim DirectoryPath As String 'Path where files reside
        Dim ChempakVersionPath As String 'Path to Chempak version file
        Dim Msg As Object 'Message string
        Dim TokenMessage As String = ""

        ' Debug lines are written only when GeneralDebugFlag equals the matching gendebugEnum
        ' value, so model-run tracing and Chempak-load tracing can be switched on separately.
        If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugModelRun Then
            CommonFiles.WriteDebugLineToFile("Checking Chempak protection", 0, "", 1, 0)
        End If

        'make sure access to Chempak folder on Win2000 is OK.
        Try
            If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugCPLoad Then
                CommonFiles.WriteDebugLineToFile("In CheckChempakAvailability, building data path", 0, "", 1, 0)
            End If
            ' The folder comes from the Chempak path object, while the version file path is built
            ' separately by BuildFilePath. The folder test and the file test can therefore fail
            ' independently, and each gets its own message.
            DirectoryPath = GlobalMod.PathObj(GlobalMod.pathTypeEnum.pathChempak).CurrentPath
            VersionFileName = "cp_ver.txt"
            ChempakVersionPath = CommonFiles.BuildFilePath(VersionFileName, 99, GlobalMod.pathTypeEnum.pathChempak)
            If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugCPLoad Then
                CommonFiles.WriteDebugLineToFile("Directory path = " & DirectoryPath, 0, "", 1, 0)
            End If
            If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugCPLoad Then
                CommonFiles.WriteDebugLineToFile("File path = " & ChempakVersionPath, 0, "", 1, 0)
            End If
            ' An empty path, a missing folder and a missing version file each show guidance, set
            ' ChempakStatus to 0 and return before any version or license check runs.
            ' ChempakStatus 0 is the value the rest of this module reads as "Chempak unavailable".
            If DirectoryPath.Length = 0 Then
                Msg = "Could not find the folder where the Chempak data files are located."
                Msg = Msg & vbCrLf & vbCrLf
                Msg = Msg & " Please specify a folder in the 'control.aft' file under the 'ChempakDataPath' keyword and restart " & GlobalMod.AFTAppName & "."
                MsgBox(Msg, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                GlobalMod.ChempakStatus = 0
                If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugCPLoad Then
                    CommonFiles.WriteDebugLineToFile("Msg = " & Msg, 0, "", 1, 0)
                End If
                Exit Sub
            ElseIf Not (Directory.Exists(DirectoryPath)) Then
                Msg = "Could not find the folder where the Chempak data files are located."
                Msg = Msg & vbCrLf & vbCrLf
                Msg = Msg & " Please specify a folder in the 'control.aft' file under the 'ChempakDataPath' keyword and restart " & GlobalMod.AFTAppName & "."
                MsgBox(Msg, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                GlobalMod.ChempakStatus = 0
                If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugCPLoad Then
                    CommonFiles.WriteDebugLineToFile("Msg = " & Msg, 0, "", 1, 0)
                End If
                Exit Sub
            ElseIf Not (File.Exists(ChempakVersionPath)) Then
                Msg = "Could not find the Chempak version file where the Chempak data files are located."
                Msg = Msg & vbCrLf & vbCrLf
                Msg = Msg & " Please specify a folder in the 'control.aft' file under the 'ChempakDataPath' keyword and restart " & GlobalMod.AFTAppName & "."
                MsgBox(Msg, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                GlobalMod.ChempakStatus = 0
                If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugCPLoad Then
                    CommonFiles.WriteDebugLineToFile("Msg = " & Msg, 0, "", 1, 0)
                End If
                Exit Sub
            End If

        Catch Ex As Exception
            Msg = "There was an error finding the folder where the Chempak data files are located."
            Msg = Msg & vbCrLf & vbCrLf
            Msg = Msg & " Please specify a folder in the 'control.aft' file under the 'ChempakDataPath' keyword and restart " & GlobalMod.AFTAppName & "."
            MsgBox(Msg, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
            GlobalMod.ChempakStatus = 0
            If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugCPLoad Then
                CommonFiles.WriteDebugLineToFile("Msg = " & Msg, 0, "", 1, 0)
            End If
            Exit Sub
        End Try

        ' Reached only after the folder and the version file were both found.
        Fluid.CheckChempakVersion()


        ' TokenMessage comes back ByRef holding the failing mechanism's message, or an empty
        ' string. The routine itself sets GlobalMod.ChempakStatus, which the next test reads.
        CheckChempakProtection(TokenMessage, True)  'In CopyControl.vb


        ' ChempakStatus 0 here means either the license search failed or the demo branch in
        ' CheckChempakProtection refused Chempak (DemoType 2). DemoType tells the two apart so the
        ' right message is shown. For a real license failure the mechanism's text is inserted
        ' between blank lines only when it is non-empty.
        If GlobalMod.ChempakStatus = 0 Then
            If GlobalMod.DemoType = GlobalMod.FALSE_0 Then
                Msg = "There was a problem obtaining a license for the Chempak fluid database."
                If TokenMessage.Length > 0 Then
                    Msg = Msg & vbCrLf & vbCrLf & TokenMessage & vbCrLf & vbCrLf
                Else
                    Msg = Msg & vbCrLf & vbCrLf
                End If
                Msg = Msg & "You will not be able to access the Chempak fluid database or run the model until a valid license is found."
            Else
                Msg = "Chempak property database is only available in Demo Option #1."
                Msg = Msg & vbCrLf & "Please choose an Contoso Fluid."
            End If
            MsgBox(Msg, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
            If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugCPLoad Then
                CommonFiles.WriteDebugLineToFile("Failed getting protection:" & Msg, 0, "", 1, 0)
            End If
        End If  'ChempakStatus

    End Sub

    'This routine is similar to CheckAppProtection but only checks
    'for Chempak products.
    Friend Sub CheckChempakProtection(ByRef ReturnMessage As String, ByRef QuiteMode As Boolean)

        ' CheckType is 1 when ChempakStatus is already 1 (a recheck after an earlier success) and
        ' 0 otherwise. TrackThisUser is always its opposite.
        Dim CheckType As Integer 'Indicates protection check (1=tracking; 0=otherwise)
        Dim TrackThisUser As Boolean
        Dim tokenHandle As Integer
        Dim AppProtectionDescription As String = "" 'Info for token
        Dim CheckStatus As cccheckEnum
        Dim ErrorNumber As Integer
        Dim LoginInfo As USBKeyMod.aftHASPKeyType
        Dim AppProtectionID As Integer
        Dim UsersLoggedIn As Integer
        Dim crypMsg As String = ""
        Dim elMsg As String = ""
        Dim elCode As String = ""
        Dim DebugloginStatusDescription As String = ""
        ' Holds the mechanism that succeeded during the current pass only. The shared
        ' ChempakProtectionMode is overwritten from it only on success.
        Dim LocProtectionMode As GlobalMod.protectmodeEnum

        '****************************************************************
        'Start TrackThisUser loop:
        '****************************************************************
TryAgain:
        ' Retry target. ReturnMessage and LocProtectionMode are reset on every pass so that a
        ' second pass starts from nothing found.
        ReturnMessage = ""
        LocProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection

        ' Outside EXE mode, in any demo, or in the viewer, no mechanism is tried. DemoType 2 loses
        ' Chempak and every other case gets it. For example, DemoType 1 with EXE_Mode True sets
        ' ChempakStatus 1 and returns.
        If Not GlobalMod.EXE_Mode Or GlobalMod.DemoType > GlobalMod.FALSE_0 Or GlobalMod.ViewerVersion Then
            If GlobalMod.DemoType = 2 Then
                GlobalMod.ChempakStatus = 0
            Else
                GlobalMod.ChempakStatus = 1
            End If
            ReturnMessage = ""
            Exit Sub
        End If

        Err.Clear()

        'Set method of checking token.  0=check model and addin, 1=check model only
        If GlobalMod.ChempakStatus = 1 Then
            CheckType = 1
            TrackThisUser = False
        Else
            CheckType = 0
            TrackThisUser = True
        End If

        ' Chempak sections are appended to Token.dbg so the file's earlier contents are kept. Only
        ' CheckAppProtection with CheckType 0 recreates the file.
        If GlobalMod.DebugTokens Then
            tokenHandle = FreeFile()
            If Not GlobalMod.PathObj(GlobalMod.pathTypeEnum.pathDebugFile) Is Nothing Then
                GlobalMod.PathObj(GlobalMod.pathTypeEnum.pathDebugFile).DebugFileNum = tokenHandle
            End If
            FileOpen(tokenHandle, CommonFiles.BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
            PrintLine(tokenHandle, "Section Written: " & Now())
            PrintLine(tokenHandle, "===== Checking Chempak protection =====")
            PrintLine(tokenHandle, "  CP Chk Type = " & CStr(GlobalMod.ChempakProtectionCheckType))
            PrintLine(tokenHandle, "  CP ProtMode = " & CStr(GlobalMod.ChempakProtectionMode))
            PrintLine(tokenHandle, "  Local ProMd = " & CStr(LocProtectionMode))
            PrintLine(tokenHandle, "  CheckType   = " & CheckType)
            FileClose(tokenHandle)
        End If
        '-------------------------------------------------------
        'Start USB key checking
        '-------------------------------------------------------
        If GlobalMod.ChempakProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection Or GlobalMod.ChempakProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeUSBKey Then
            If (GlobalMod.ChempakProtectionMode = GlobalMod.protectmodeEnum.protectmodeUSBKey Or GlobalMod.ChempakProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection) And LocProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then
                ' Success is signalled only through CheckStatus equal to cccheckTokenFound.
                ' ErrorNumber, LoginInfo and the user count come back ByRef but are not used to
                ' decide the result here.
                USBKeyMod.LogIntoUSBKey(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumChempakData, AppProtectionDescription, CheckStatus, ErrorNumber, LoginInfo, UsersLoggedIn, AppProtectionID, TrackThisUser)
                If CheckStatus = CopyControl.cccheckEnum.cccheckTokenFound Then
                    LocProtectionMode = GlobalMod.protectmodeEnum.protectmodeUSBKey
                End If
            End If  'Check for USB key only if Chempak protection mode is USB key or None
        End If  'check for USB key in this routine

        '-------------------------------------------------------
        'Start CrypKey checking
        '-------------------------------------------------------
        If GlobalMod.ChempakProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection Or GlobalMod.ChempakProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeCrypKey Then
            If (GlobalMod.ChempakProtectionMode = GlobalMod.protectmodeEnum.protectmodeCrypKey Or GlobalMod.ChempakProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection) And LocProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then
                ' CheckCrypKey returns True on success. crypMsg is filled ByRef and becomes the
                ' ReturnMessage later if the application itself is protected by CrypKey.
                If CrypKeyControl.CheckCrypKey(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumChempakData, crypMsg, DebugloginStatusDescription, UsersLoggedIn, AppProtectionID, "") Then
                    LocProtectionMode = GlobalMod.protectmodeEnum.protectmodeCrypKey
                Else
                    LocProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
                End If
            End If  'Check for Crypkey only if Chempak protection mode is Crypkey or None
        End If  'check for Crypkey in this routine

        '-------------------------------------------------------
        'Start eLicense checking
        '-------------------------------------------------------
        If GlobalMod.ChempakProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection Or GlobalMod.ChempakProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeELicense Then
            If (GlobalMod.ChempakProtectionMode = GlobalMod.protectmodeEnum.protectmodeELicense Or GlobalMod.ChempakProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection) And LocProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then
                ' Same pattern as CrypKey. elMsg is kept for the failure message and elCode is not
                ' used further in this routine.
                If elMod.CheckELicense(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumChempakData, elMsg, elCode) Then
                    LocProtectionMode = GlobalMod.protectmodeEnum.protectmodeELicense
                Else
                    LocProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
                End If
            End If  'Check for eLicense if Chempak protection mode is eLicense or None
        End If

        ' A seminar install whose application mode is seminar licenses Chempak when AppRD,
        ' converted by CommonNumbers.CLong, is at most SemRD. For example, 5 against 7 passes.
        ' This test runs after the other three and replaces whatever mode they found.
        If GlobalMod.SeminarInstall = True And GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeSeminar Then
            If CommonNumbers.CLong(GlobalMod.AppRD, False) <= CommonNumbers.CLong(GlobalMod.SemRD, False) Then
                LocProtectionMode = GlobalMod.protectmodeEnum.protectmodeSeminar
            End If
            If GlobalMod.DebugTokens Then
                tokenHandle = FreeFile()
                FileOpen(tokenHandle, CommonFiles.BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
                PrintLine(tokenHandle, "  CP ProType  = " & CStr(LocProtectionMode))
                FileClose(tokenHandle)
            End If
        End If
        '-------------------------------------------------------
        'Loop back and check again if everything fails (this should kick in a demo key)
        '-------------------------------------------------------
        If (Not (GlobalMod.ChempakProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection) Or Not (GlobalMod.ChempakProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection)) And LocProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection And CheckType = GlobalMod.FALSE_0 Then
            GlobalMod.ChempakProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection
            'Also change GlobalMod.ChempakProtectionMode in case the next type accesses the wrong routine (i.e ProtectionMode = Crypkey,
            '   but Chempak wants token)
            GlobalMod.ChempakProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
            If GlobalMod.DebugTokens Then
                tokenHandle = FreeFile()
                FileOpen(tokenHandle, CommonFiles.BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
                PrintLine(tokenHandle, "  ***** Rechecking all protection types for Chempak Data *****")
                FileClose(tokenHandle)
            End If
            GoTo TryAgain
        ElseIf Not (LocProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection) Then
            'The code below sets the chempak status if the protection found is different than the resident protection
            '   (i.e start with token and failed).  This gets around a scenario where the chempak protection is set to
            '   tokens and a modelrun (chempak status = 1) ocurrs.  But, when token protection fails, the Chempak route
            '   is never checked below.
            GlobalMod.ChempakProtectionMode = LocProtectionMode
            GlobalMod.ChempakStatus = 1
            ReturnMessage = ""
            If GlobalMod.DebugTokens Then
                tokenHandle = FreeFile()
                FileOpen(tokenHandle, CommonFiles.BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
                PrintLine(tokenHandle, "  CP Chk Type = " & CStr(GlobalMod.ChempakProtectionCheckType))
                PrintLine(tokenHandle, "  CP Status   = " & CStr(GlobalMod.ChempakStatus))
                FileClose(tokenHandle)
            End If
        Else
            ' The failure text is chosen by the application's ProtectionMode, not by the Chempak
            ' mode. When the application mode is None or seminar, ReturnMessage stays empty and
            ' the caller shows only its generic text.
            If GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeUSBKey Then
                ReturnMessage = AppProtectionDescription
            ElseIf GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeCrypKey Then
                ReturnMessage = crypMsg 'crypMsg has the message from the Crypkey logic
            ElseIf GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeELicense Then
                ReturnMessage = elMsg 'elMsg has the message from the elicense logic
            End If
            ' Status 0 is what CheckChempakAvailability tests to show its license-failure message.
            GlobalMod.ChempakStatus = GlobalMod.FALSE_0
        End If
        '****************************************************************
        'END TrackThisUser loop:
        '****************************************************************
        If GlobalMod.EXE_Mode And GlobalMod.LogUsersToFile And CheckType = GlobalMod.FALSE_0 And Not (GlobalMod.ChempakProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection) Then
            UserLog.AddCurrentUser(GlobalMod.logfileTypeEnum.logfileChempak, UsersLoggedIn, AppProtectionID)
        End If

    End Sub

    ''' <summary>
    ''' CheckType 0 is the first check: it recreates Token.dbg, allows one retry and copies the
    ''' found mode to the per-module globals. CheckType 1 is a later check, and it skips the USB and
    ''' CrypKey blocks when CheckTokenOnlyAtStart is set. CheckType 2 only appends a fuller debug
    ''' header. TerminateOnError decides whether a failure opens the diagnostic dialog and ends the
    ''' process. GetUSBKeyInfo is passed straight to LogIntoUSBKey.
    ''' </summary>
    Friend Sub CheckAppProtection(ByVal CheckType As Integer, ByRef ReturnMessage As String, ByRef TerminateOnError As Boolean, ByRef GetUSBKeyInfo As Boolean)

        Dim Exiting As Boolean
        Dim tokenHandle As Integer
        Dim AppProtectionDescription As String = "" 'Info for token
        Dim LoginInfo As USBKeyMod.aftHASPKeyType
        Dim UsersLoggedIn As Integer
        Dim AppProtectionID As Integer
        Dim ErrorNumber As Integer
        Dim CheckStatus As CopyControl.cccheckEnum
        Dim crypMsg As String = ""
        Dim elMsg As String = ""
        Dim elCode As String = ""
        Dim opChosen As Integer
        Dim NumOptions As Integer
        Dim Msg As Object
        Dim BitVersion As String
        Dim DebugloginStatusDescription As String = ""


        ' In EXE mode every runtime error in the rest of this routine resumes at the next
        ' statement, so a failing log write or license call does not stop the check. Outside EXE
        ' mode, errors propagate to the caller.
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If

        ReturnMessage = ""


        '****************************************************************
        'Start TrackThisUser loop: write initial information
        '****************************************************************
        If GlobalMod.DebugTokens And CheckType = 0 Then
            tokenHandle = FreeFile()
            FileOpen(tokenHandle, CommonFiles.BuildFilePath("Token.dbg", 1, 0), OpenMode.Output)
            PrintLine(tokenHandle, "File Created: " & CStr(Now()))
            PrintLine(tokenHandle, "===== Initial Information =====")
            PrintLine(tokenHandle, "  ProChk Type = " & CStr(GlobalMod.ProtectionCheckType))
            PrintLine(tokenHandle, "  Protect Mod = " & CStr(GlobalMod.ProtectionMode))
            PrintLine(tokenHandle, "  App Version = " & GlobalMod.AppVersion)
            PrintLine(tokenHandle, "  App Folder  = " & GlobalMod.AppDir)
            PrintLine(tokenHandle, "  CheckType   = " & CStr(CheckType))
        ElseIf GlobalMod.DebugTokens And CheckType = 1 Then
            tokenHandle = FreeFile()
            FileOpen(tokenHandle, CommonFiles.BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
            PrintLine(tokenHandle, "Section Written: " & CStr(Now()))
        ElseIf GlobalMod.DebugTokens And CheckType = 2 Then
            tokenHandle = FreeFile()
            FileOpen(tokenHandle, CommonFiles.BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
            PrintLine(tokenHandle, "Section Written: " & CStr(Now()))
            PrintLine(tokenHandle, "===== Initial Information =====")
            PrintLine(tokenHandle, "  ProChk Type = " & CStr(GlobalMod.ProtectionCheckType))
            PrintLine(tokenHandle, "  Protect Mod = " & CStr(GlobalMod.ProtectionMode))
            PrintLine(tokenHandle, "  CheckType   = " & CStr(CheckType))
        End If

        ' The bitness lines go into the handle opened by the CheckType branch above, and that
        ' handle is closed here.
        If GlobalMod.DebugTokens Then
            If System.Environment.Is64BitOperatingSystem Then
                BitVersion = CStr(True)
            Else
                BitVersion = CStr(False)
            End If
            PrintLine(tokenHandle, "  OS Bit Version is 64-bit = " & BitVersion)
            If System.Environment.Is64BitProcess Then
                BitVersion = CStr(True)
            Else
                BitVersion = CStr(False)
            End If
            PrintLine(tokenHandle, "  Application Bit Version is 64-bit = " & BitVersion)
            FileClose(tokenHandle)
        End If



' Reached again after the one-time retry below, and after a successful eLicense activation from
' the failure dialog.
TryAgain:
        '-------------------------------------------------------
        'Start USB key checking
        '-------------------------------------------------------
        If GlobalMod.DebugTokens Then
            tokenHandle = FreeFile()
            FileOpen(tokenHandle, CommonFiles.BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
            PrintLine(tokenHandle, "  Starting to look for USB Key")
            FileClose(tokenHandle)
        End If

        ' Unlike the Chempak routine, each block here writes ProtectionMode directly. A success
        ' makes the next block's mode test fail so it is skipped, while a failure sets None so the
        ' later blocks still run.
        If GlobalMod.ProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection Or GlobalMod.ProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeUSBKey Then
            If GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeUSBKey Or GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then


                ' With CheckTokenOnlyAtStart set, a later check leaves ProtectionMode exactly as
                ' the first check left it. The eLicense block below has no such skip.
                If GlobalMod.CheckTokenOnlyAtStart And CheckType = 1 Then
                    'do not check token because CheckTokenOnlyAtStart is set and this isn't the first check
                    'DoNothing
                Else
                    ' Without the interop assembly, LogIntoUSBKey is not called. CheckStatus keeps
                    ' its previous value (cccheckNoDLLFile on the first pass), so the mode test
                    ' below sets None.
                    If Not (CommonFiles.FileExists(CommonFiles.BuildFilePath("Interop.AKSHASP.dll", 1, 0))) Then
                        If GlobalMod.DebugTokens Then
                            tokenHandle = FreeFile()
                            FileOpen(tokenHandle, CommonFiles.BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
                            PrintLine(tokenHandle, "  File Not Found: Interop.AKSHASP.dll")
                            FileClose(tokenHandle)
                        End If
                    Else
                        If GlobalMod.DebugTokens Then
                            tokenHandle = FreeFile()
                            FileOpen(tokenHandle, CommonFiles.BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
                            PrintLine(tokenHandle, "  File OK: Interop.AKSHASP.dll " & CStr(File.GetCreationTime(CommonFiles.BuildFilePath("Interop.AKSHASP.dll", 1, 0))))
                            FileClose(tokenHandle)
                        End If
                        USBKeyMod.LogIntoUSBKey(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumChempakData, AppProtectionDescription, CheckStatus, ErrorNumber, LoginInfo, UsersLoggedIn, AppProtectionID, GetUSBKeyInfo)
                    End If
                    If CheckStatus = CopyControl.cccheckEnum.cccheckTokenFound Then
                        GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeUSBKey
                    Else
                        GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
                    End If
                End If

            End If  'Check for USB key or None if ProtectionMode is USB key or None
        End If  'check for USB key in this routine

        '-------------------------------------------------------
        'Start CrypKey checking
        '-------------------------------------------------------
        If GlobalMod.DebugTokens Then
            tokenHandle = FreeFile()
            FileOpen(tokenHandle, CommonFiles.BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
            PrintLine(tokenHandle, "  Starting to look for Crypkey")
            FileClose(tokenHandle)
        End If


        If GlobalMod.ProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection Or GlobalMod.ProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeCrypKey Then
            If GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeCrypKey Or GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then

                If GlobalMod.CheckTokenOnlyAtStart And CheckType = 1 Then
                    'do not check token because CheckTokenOnlyAtStart is set and this isn't the first check
                    'DoNothing
                Else
                    ' When the CrypKey interop file is absent, crypMsg carries its full path so
                    ' the failure dialog's CrypKey information can show where it was expected.
                    ' ProtectionMode is not changed in that case.
                    Dim cypPath As String = CommonFiles.BuildFilePath("Interop.CrypKeyCOM7Lib.dll", 1, 0)
                    If Not (CommonFiles.FileExists(cypPath)) Then
                        If GlobalMod.DebugTokens Then
                            tokenHandle = FreeFile()
                            FileOpen(tokenHandle, CommonFiles.BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
                            PrintLine(tokenHandle, "  File Not Found: Interop.CrypKeyCOM7Lib.dll")
                            FileClose(tokenHandle)
                        End If
                        crypMsg = "File Not Found: Interop.CrypKeyCOM7Lib.dll"
                        crypMsg += System.Environment.NewLine
                        crypMsg = crypMsg & "(" & cypPath & ")"
                    Else
                        Dim bCrypSuccess As Boolean
                        ' The product number here comes from Common.GetAppNumber, whereas the
                        ' Chempak routine passes the Chempak product number.
                        bCrypSuccess = CrypKeyControl.CheckCrypKey(CheckType, Common.GetAppNumber(), crypMsg, DebugloginStatusDescription, UsersLoggedIn, AppProtectionID, "")
                        If bCrypSuccess Then
                            'crypMsg is the message for the Crypkey
                            GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeCrypKey
                        Else
                            GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
                        End If
                    End If

                End If  'SKIP token check for external database when only checking at start

            End If  'Check for Crypkey or None if ProtectionMode is Crypkey or None
        End If  'check for Crypkey in this routine

        '-------------------------------------------------------
        'Start eLicense checking
        '-------------------------------------------------------
        If GlobalMod.DebugTokens Then
            tokenHandle = FreeFile()
            FileOpen(tokenHandle, CommonFiles.BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
            PrintLine(tokenHandle, "  Starting to look for eLicense")
            FileClose(tokenHandle)
        End If

        If GlobalMod.ProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection Or GlobalMod.ProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeELicense Then
            If GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeELicense Or GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then

                If elMod.CheckELicense(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumChempakData, elMsg, elCode) Then
                    'elMsg is the message for the elicense
                    GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeELicense
                Else
                    GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
                End If

            End If 'Check for eLicense or None if ProtectionMode is eLicense or None
        End If

        'Loop back and check again if everything fails (this should kick in a demo key)
        If GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection And _
           Not (GlobalMod.ProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection) And CheckType = 0 Then
            GlobalMod.ProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection
            If GlobalMod.DebugTokens Then
                tokenHandle = FreeFile()
                FileOpen(tokenHandle, CommonFiles.BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
                PrintLine(tokenHandle, "  ***** Rechecking all protection types *****")
                FileClose(tokenHandle)
            End If
            GoTo TryAgain
        Else
            'Set level in case this routine is called again
            If CheckType = 0 Then
                GlobalMod.ProtectionModeGSC = GlobalMod.ProtectionMode
                GlobalMod.ProtectionModeXTS = GlobalMod.ProtectionMode
                GlobalMod.ProtectionModeSSL = GlobalMod.ProtectionMode
                GlobalMod.ProtectionModeAPS = GlobalMod.ProtectionMode
                GlobalMod.ProtectionModeANS = GlobalMod.ProtectionMode
                If GlobalMod.ChempakProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection Then
                    GlobalMod.ChempakProtectionMode = GlobalMod.ProtectionMode
                End If
                If GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeUSBKey Then GlobalMod.AppKeyType = LoginInfo
            End If
        End If

        ' Failure with TerminateOnError: the user gets a diagnostic choice, and the process then
        ' ends. The only way back into the check from here is a successful eLicense activation.
        If GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection And TerminateOnError = True Then
            'Set for next time
            Dim lastProtection As GlobalMod.protectmodeEnum
            Dim LogfileType As GlobalMod.logfileTypeEnum

            LogfileType = GlobalMod.logfileTypeEnum.logfileApp
            ' The mechanism used last time, as read from the INI file, picks both the explanation
            ' text and the option preselected in the dialog.
            lastProtection = IOFiles.Get_INI_LastProtection(LogfileType)

            Msg = "There was an error obtaining a license for " & GlobalMod.AFTAppNameVer & "." & vbCrLf + vbCrLf

            ' CheckStatus still holds the result of the last USB key attempt, so these lines
            ' reflect the USB key even when another mechanism was expected.
            If CheckStatus = cccheckEnum.cccheckExceededUsers Then
                Msg = Msg & "A key could be found but all licenses may be in use." & vbCrLf & vbCrLf
            ElseIf CheckStatus = cccheckEnum.cccheckWrongVersion Then
                Msg = Msg & "A key could be found but it is for a previous version." & vbCrLf & vbCrLf
            End If

            If lastProtection = GlobalMod.protectmodeEnum.protectmodeUSBKey Then
                Dim lastkeytype As USBKeyMod.aftHASPKeyType
                opChosen = 0
                lastkeytype = IOFiles.Get_INI_LastKeyType()
                ' Key type aftHASPKeyTypeMax is worded as a stand-alone key, -1 as an unknown key,
                ' and any other value as a network key.
                If lastkeytype = USBKeyMod.aftHASPKeyType.aftHASPKeyTypeMax Then
                    'stand-alone key
                    Msg = Msg & "A Stand-alone USB key was used the last time " & GlobalMod.AFTAppName & " was accessed"
                ElseIf lastkeytype = -1 Then
                    'unknown key
                    Msg = Msg & "A USB key was used the last time " & GlobalMod.AFTAppName & " was accessed"
                Else
                    'network key
                    Msg = Msg & "A Network USB key was used the last time " & GlobalMod.AFTAppName & " was accessed"
                End If
                ' ErrorNumber comes from the last LogIntoUSBKey call. The values 1 to 4 get plain
                ' wording and anything else is shown as a raw number.
                If ErrorNumber = 1 Or ErrorNumber = 2 Then
                    Msg = Msg & " but a USB key could not be found this time."
                ElseIf ErrorNumber = 3 Then
                    Msg = Msg & " but a license is not available on the key at this time."
                ElseIf ErrorNumber = 4 Then
                    Msg = Msg & " but the license on the key is for a previous version of the application."
                Else
                    Msg = Msg & " (Error = " & ErrorNumber.ToString & ")."
                End If
            ElseIf lastProtection = GlobalMod.protectmodeEnum.protectmodeCrypKey Then
                opChosen = 1
                Msg = Msg & "A Crypkey license was used the last time " & GlobalMod.AFTAppName & " was accessed.  "
                Msg = Msg & "CrypKey Status: " & vbCrLf & DebugloginStatusDescription & vbCrLf
            ElseIf lastProtection = GlobalMod.protectmodeEnum.protectmodeELicense Then
                opChosen = 2
                Msg = Msg & "A cloud elicense was used the last time " & GlobalMod.AFTAppName & " was accessed.  "
                Msg = Msg & "eLicense Status: " & vbCrLf & elCode & vbCrLf
            Else
                ' With no recognised last mechanism, "Just quit" is preselected.
                opChosen = 3
            End If

            Msg = Msg & "You may be able to get more information about the problem." & vbCrLf & vbCrLf
            Msg = Msg & "What would you like to do?"

            Dim Dlg As New GeneralOptionsForm

            With Dlg
                .Text = "License Error"
                .LBL_GeneralOptions.Text = Msg
                ' NumOptions (3) is the index of the last option, "Just quit". It is also reused
                ' below as the value meaning "do nothing but quit", while the form is told there
                ' are 4 options.
                NumOptions = 3  'one less than 4 real options
                .NumOptions = NumOptions + 1

                .OPT_GeneralOptions_Option0.Text = "View additional USB key information"
                .OPT_GeneralOptions_Option1.Text = "View Crypkey information"
                .OPT_GeneralOptions_Option2.Text = "View eLicense information"
                .OPT_GeneralOptions_Option3.Text = "Just quit"

                Select Case opChosen
                    Case 0
                        .OPT_GeneralOptions_Option0.Checked = True
                    Case 1
                        .OPT_GeneralOptions_Option1.Checked = True
                    Case 2
                        .OPT_GeneralOptions_Option2.Checked = True
                    Case 3
                        .OPT_GeneralOptions_Option3.Checked = True
                End Select
                .ShowRemember = False
                .ShowHelp = False

                ' The loading form is closed before the modal dialog opens. It is shown again only
                ' on the USB diagnostics path.
                GlobalMod.LoadingForm.Close()
                ' Closing or cancelling the dialog counts as choosing "Just quit".
                If .ShowDialog <> DialogResult.OK Then
                    opChosen = NumOptions
                    Msg = AFTAppName & " will now shut down."
                    MsgBox(Msg, MsgBoxStyle.Critical, AFTAppName)
                Else
                    opChosen = .OptChosen
                    ' In a 64-bit process the USB key and CrypKey choices only show an explanation
                    ' and then fall through to quitting, because opChosen is forced to NumOptions.
                    If Environment.Is64BitProcess And (opChosen = 0 Or opChosen = 1) Then
                        Select Case opChosen
                            Case 0
                                MsgBox("The 64-bit version of " & GlobalMod.AFTAppName & " does not support USB Keys. It only supports eLicense. " & vbCrLf +
                                       vbCrLf +
                                       "You can contact Contoso Support for an eLicense, or you can use the 32-bit version of " & GlobalMod.AFTAppName & "." +
                                       vbCrLf +
                                       vbCrLf +
                                       "Note that this will require the 32-bit version of Excel for the addin.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalMod.AFTAppName)
                            Case 1
                                MsgBox("The 64-bit version of " & GlobalMod.AFTAppName & " does not support Crypkeys. It only supports eLicense. " & vbCrLf +
                                       vbCrLf +
                                       "You can contact Contoso Support for an eLicense, or you can use the 32-bit version of " & GlobalMod.AFTAppName & "." +
                                       vbCrLf +
                                       vbCrLf +
                                       "Note that this will require the 32-bit version of Excel for the addin.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, GlobalMod.AFTAppName)
                        End Select
                        opChosen = NumOptions
                    End If
                End If
            End With

            If opChosen = 0 Then
                If Not GlobalMod.LoadingForm Is Nothing Then
                    With GlobalMod.LoadingForm
                        .Show()
                        .LBL_Info.Text = "Performing USB key diagnostics. Please wait."
                        .LBL_Info.ForeColor = System.Drawing.Color.Blue
                    End With
                End If
                System.Windows.Forms.Application.DoEvents()

                ' After the USB key diagnostics the flow continues to the shutdown below.
                USBKeyMod.ShowUSBKeyDiag(USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumChempakData, LoginInfo)
            ElseIf opChosen = 1 Then
                Msg = "Do you want to search for a valid CrypKey License?"
                If MsgBox(Msg, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim strCKMUFullPath As String
                    ' The utility is looked for first in the base folder; the loop below lets the
                    ' user browse for it instead.
                    strCKMUFullPath = GlobalMod.PathObj(GlobalMod.pathTypeEnum.pathFolderBase).CurrentPath & "\AFTCrypkeyManagementUtility.exe"
                    ' Each pass either launches the utility and quits, or asks whether to browse.
                    ' A Cancel in the file dialog returns to the Yes/No/Cancel prompt, and a
                    ' chosen file is tested at the top of the next pass. A No or Cancel answer to
                    ' the prompt, or an empty file name, shows the CrypKey information and leaves
                    ' the loop.
                    Do
                        If CommonFiles.FileExists(strCKMUFullPath) Then
                            ' The utility is started without waiting, receiving /D and the
                            ' application folder, and the application quits at once.
                            Call Shell(strCKMUFullPath & " /D " & GlobalMod.AppDir, AppWinStyle.MinimizedFocus, False)
                            Call IOFiles.Quit(True, True)
                            Exit Do
                        Else
                            Msg = "Can't find the CrypKeyManagementUtility.exe. " & vbCrLf
                            Msg = Msg & "Please run the Copy Protection Setup for CrypKey (install option)." & vbCrLf & vbCrLf
                            Msg = Msg & "If you have already run the copy protection setup for CrypKey, "
                            Msg = Msg & "would you like to browse for the AFTCrypkeyManagementUtility.exe?"
                            If MsgBox(Msg, MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                                Dim dlgBrowse As New OpenFileDialog
                                Dim dlgResult As DialogResult
                                With dlgBrowse
                                    .CheckPathExists = True
                                    .ShowHelp = True
                                    .Title = "Open CrypKeyManagementUtility.exe"
                                    .Filter = "AFTCrypkeyManagementUtility.exe|AFTCrypkeyManagementUtility.exe"
                                    .FilterIndex = 1
                                    .DefaultExt = "exe"
                                    .FileName = "*.exe"
                                    .Multiselect = False
                                    dlgResult = .ShowDialog()
                                    If dlgResult = DialogResult.OK Then
                                        If .FileName = "" Then
                                            ShowMoreInfo(2, crypMsg)
                                            Exit Do
                                        Else
                                            strCKMUFullPath = .FileName
                                        End If
                                    ElseIf dlgResult = DialogResult.Cancel Then
                                        'DoNothing; loop back for a Yes/No/Cancel answer
                                    Else
                                        Msg = "An error occurred while opening the file."
                                        MsgBox(Msg, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                                        Exit Do
                                    End If
                                End With
                            Else
                                ShowMoreInfo(2, crypMsg)
                                Exit Do
                            End If
                        End If
                    Loop

                Else
                    ShowMoreInfo(2, crypMsg)
                End If
            ElseIf opChosen = 2 Then
                ' Activation is offered only when the registration file is missing or invalid. A
                ' DialogResult.OK from the activation form restarts the whole check at TryAgain,
                ' where the eLicense block can then succeed and skip the shutdown.
                If Not elMod.elValidRegistrationFile Then
                    Msg = "Registration file not found or invalid.  Do you want to try to activate the eLicense?"
                    If MsgBox(Msg, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Dim elDlg As New eLManager
                        Dim dlgResult As DialogResult
                        elDlg.FormUsage = eLManager.FormUsageEnum.Activate
                        dlgResult = elDlg.ShowDialog 'Modal form
                        If dlgResult = DialogResult.OK Then GoTo TryAgain
                    Else
                        ShowMoreInfo(5, elMsg)
                    End If
                Else
                    ShowMoreInfo(5, elMsg)
                End If
            End If

            ' Every dialog path that does not jump back ends here. Environment.Exit(0) terminates
            ' the process even if Quit returns.
            Call IOFiles.Quit(True, False)
            If Exiting Then GoTo TryAgain


            Environment.Exit(0) 'exit now or program will just shutdown
        End If

        ' The protection ID is stored as text. Under eLicense it is replaced by the license code,
        ' so the numeric ID is not used in that case.
        GlobalMod.AppProtectionID = CStr(AppProtectionID)
        If GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeELicense Then GlobalMod.AppProtectionID = elMod.elLicenseCode
        ' Users are logged only on a successful first check in EXE mode.
        If GlobalMod.EXE_Mode And GlobalMod.LogUsersToFile And CheckType = GlobalMod.FALSE_0 And Not (GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection) Then
            UserLog.AddCurrentUser(GlobalMod.logfileTypeEnum.logfileApp, UsersLoggedIn, AppProtectionID)
        End If

    End Sub

    ''' <summary>
    ''' Rewrites a bypass file so that it no longer matches its original content. The routine
    ''' decrypts the first line with key 2 and keeps the text up to the position returned for the
    ''' third "|". It then appends "00000000|" and a fresh six-digit checksum, re-encrypts the line
    ''' and overwrites the file. The rebuilt line has the layout that CheckBypassString validates.
    ''' </summary>
    Private Sub InvalidateBypassFile(ByRef FileName As String)
        Dim WriteString, ReadString As String
        Dim x As Integer
        Dim checksum As Integer
        Dim intFileNumber As Integer

        intFileNumber = FreeFile()
        FileOpen(intFileNumber, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        ' When the open reported an error, the routine returns without changing anything.
        If Err.Number <> FALSE_0 Then
            Err.Clear()
            FileClose(intFileNumber)
            Exit Sub            'if file can't be read
        Else
            ReadString = LineInput(intFileNumber)
            FileClose(intFileNumber)
            WriteString = Encryp.Crypt("D", Encryp.GetKey(2), ReadString)
            'reset the checksum
            x = GetPosOfNthCharacter(WriteString, "|", 3)
            If x = FALSE_0 Or x > Len(WriteString) Then x = Len(WriteString)
            WriteString = Microsoft.VisualBasic.Left(WriteString, x)
            WriteString = WriteString & "00000000|"
            ' The checksum is the sum of the character codes of the whole line, including the
            ' appended zeros and bar, formatted to six digits. For example, "AB|" gives 65+66+124
            ' = 255, so the suffix is "000255".
            For x = 1 To Len(WriteString)
                checksum += Asc(Mid(WriteString, x, 1))
            Next x
            WriteString = WriteString & checksum.ToString("000000")
            WriteString = Encryp.Crypt("E", Encryp.GetKey(2), WriteString)
            'the write over this file
            intFileNumber = FreeFile()
            FileOpen(intFileNumber, FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
            PrintLine(intFileNumber, WriteString)
            FileClose(intFileNumber)
        End If

    End Sub

    ''' <summary>
    ''' InfoType 1 to 5 only changes the window title; each of them lists TokenMessage in the same
    ''' way. Any other value shows an empty list. The routine always ends by announcing shutdown,
    ''' and callers quit afterwards.
    ''' </summary>
    Private Sub ShowMoreInfo(ByVal InfoType As Integer, ByRef TokenMessage As String)

        Dim DiagForm As New InfoForm

        Dim msg As String

        With DiagForm
            .HelpTopic = 0
            .LBL_Header.Text = ""
            Select Case InfoType
                Case 1
                    .Text = "Token Diagnostics"
                    CommonControls.AddStringArrayToListBox(.LST_Info, TokenMessage, True)
                Case 2
                    .Text = "CrypKey Diagnostics"
                    CommonControls.AddStringArrayToListBox(.LST_Info, TokenMessage, True)
                Case 3
                    .Text = "Parallel Port Hardware Key Diagnostics"
                    CommonControls.AddStringArrayToListBox(.LST_Info, TokenMessage, True)
                Case 4
                    .Text = "Network Hardware Key Diagnostics"
                    CommonControls.AddStringArrayToListBox(.LST_Info, TokenMessage, True)
                Case 5
                    .Text = "eLicense Diagnostics"
                    CommonControls.AddStringArrayToListBox(.LST_Info, TokenMessage, True)
                Case Else
                    .Text = "Undefined Info Type"
            End Select
            .HideHelp()
            .ShowData()
            .ShowDialog()
        End With
        DiagForm = Nothing
        msg = AFTAppName & " will now shut down."
        MsgBox(msg, MsgBoxStyle.Critical, AFTAppName)
    End Sub

    ''' <summary>
    ''' Returns TRUE_neg1 only when the last six characters read as a positive number equal to the
    ''' sum of the character codes before them; otherwise it returns the Integer default, 0. For
    ''' example, "AB|000255" passes because 65+66+124 = 255. A string shorter than seven characters
    ''' sums nothing, so its checksum stays 0 and never equals a positive value.
    ''' </summary>
    Public Function CheckBypassString(ByVal ReadString As String) As Integer


        'this function accepts a test string and checks for validity

        Dim i As Integer
        Dim Checksum As Integer
        Dim CompChecksum As Integer

        CompChecksum = CInt(Val(Microsoft.VisualBasic.Right(ReadString, 6)))
        For i = 1 To Len(ReadString) - 6
            Checksum += Asc(Mid(ReadString, i, 1))
        Next i
        If Checksum = CompChecksum And CompChecksum > 0 Then CheckBypassString = GlobalMod.TRUE_neg1

        Exit Function

    End Function

    ''' <summary>
    ''' Builds a signed 16-bit value from two characters, with Hi as the high byte. If Asc(Hi) is
    ''' 255 and Asc(Lo) is 1, the top bit is cleared (127), giving 127*256+1 = 32513, and
    ''' subtracting 32768 yields -255, matching the signed reading of 0xFF01. If Asc(Hi) is 1 and
    ''' Asc(Lo) is 2, the result is 258.
    ''' </summary>
    Public Function AddBytes(ByRef Hi As String, ByRef Lo As String) As Integer

        'Function: this function concats all bytes in a word and returns
        'a 16-byte "word" (as a long)

        Dim TempNum As Integer  'working number

        TempNum = Asc(Lo)
        AddBytes = Asc(Hi)
        If AddBytes > 127 Then
            'less than zero, make long
            AddBytes = AddBytes And &H7F
            AddBytes = (AddBytes * 256) + TempNum
            AddBytes = AddBytes - 32768 'Note:  modified from (2 ^ 16) 3/29/02
        Else
            AddBytes = (256 * AddBytes) + TempNum
        End If
        Exit Function

    End Function

    ''' <summary>
    ''' Keeps only the last two decimal digits of the feature number. For example, 1205 becomes "05"
    ''' and returns 5, while a one-digit value such as 7 is returned as it is.
    ''' </summary>
    Public Function GetProdFeature(ByRef Feature As Integer) As Integer
        Dim msg As String

        msg = Feature.ToString
        If Len(msg) >= 2 Then msg = Microsoft.VisualBasic.Right(msg, 2)
        'Note:  before September 2004, there was more than one product number, so the first (or first two)
        '   numbers were different for each product (i.e. 700 for PipeFlow 2000).  After that, the rest
        '   of the number became the version number.
        Return CInt(Val(msg))   'return last two numbers

    End Function

    ''' <summary>
    ''' Values below 10 map to 2. Otherwise the hundreds and above become tenths: 1205 \ 100 = 12,
    ''' giving 1.2 plus 0.000001. A value from 10 to 99 gives VerNum 0, so the result is about
    ''' 0.000001.
    ''' </summary>
    Public Function GetProdVer(ByRef Feature As Integer) As Single
        Dim VerNum As Integer 'Working number

        'Note:  before September 2004, there was more than one product number, so the first (or first two)
        '   numbers were different for each product (i.e. 700 for PipeFlow 2000).  After that, the rest
        '   of the number became the version number.

        If Feature < 10 Then
            Return 2
        Else
            VerNum = Feature \ 100
            Return CSng((0.1 * VerNum) + 0.000001)
        End If

    End Function

    ''' <summary>
    ''' The Chempak flag takes priority over ModuleName, and an empty ModuleName gives the generic
    ''' application wording.
    ''' </summary>
    Public Function WrongTokenText(Optional ByRef IsChempakToken As Boolean = False, Optional ByRef ModuleName As String = "") As String
        Dim msg As String


        If IsChempakToken Then
            msg = "Found token, but it is not valid for Chempak."
        ElseIf Len(ModuleName) > 0 Then
            msg = "Found token, but it is not valid for " & GlobalMod.AFTAppName & " " & ModuleName & "."
        Else
            msg = "Found token, but it is not valid for " & GlobalMod.AFTAppName & "."
        End If
        Return msg

    End Function

    ''' <summary>
    ''' Returns one fixed support-contact line; nothing is looked up or varied.
    ''' </summary>
    Friend Function AFTContactInfo() As String
        Dim msg As String

        msg = "Contoso: (555) 010-0100 TEL / (555) 010-0101 FAX / support@contoso.example"

        Return msg
    End Function

End Module
