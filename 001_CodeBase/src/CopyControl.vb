' Decides, for the main application, the four add-on modules and the Chempak data, which licensing
' mechanism grants access: a USB key, CrypKey, an eLicense, or a seminar install. The result is
' recorded in shared GlobalMod state. CheckAppProtection runs first. When CheckType is 0 it copies
' the mode it found into every per-module mode, so CheckGSC/XTS/APS/ANSProtection and
' CheckChempakProtection first retry that same mechanism and fall back to trying all of them only
' when it fails. ReCheckProtectionOnTime repeats the key checks at most once every 60 seconds and
' reports failure when any recorded mode changes. FindValidModuleProtection and SetModuleInfo turn
' the resulting token states into startup UI, and every check appends diagnostics to Token.dbg
' when the debug flags are set.
Option Compare Text
Imports System.IO
''' <summary>
''' The module keeps no licensing state of its own apart from TimerMessageDisplayed. Every mode,
''' token state and check time it reads or writes lives in GlobalMod, SolveMod or PathObj, so
''' callers see results only through those globals.
''' </summary>
Friend Module CopyControl
#Region "Globals and Global Declarations and Imports (copy to Declarations.vb)"
    ''' <summary>
    ''' Status codes returned by LogIntoUSBKey through its status argument. Only cccheckTokenFound
    ''' (-1) counts as success in this module. CheckAppProtection also reads cccheckExceededUsers
    ''' and cccheckWrongVersion to extend its error text. The default Integer value 0 equals
    ''' cccheckNoDLLFile, which is what a status variable holds when LogIntoUSBKey was never called.
    ''' </summary>
    Public Enum cccheckEnum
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
#End Region

#Region "CopyControl (copy to CVB)"
    Private TimerMessageDisplayed As Boolean  'True if time over 60 sec error message displayed
    ''' <summary>
    ''' This function readjusts the copy protection checking time. This function should be called before running calculations and when the model is being saved.
    ''' </summary>
    ''' <returns>False if the model should not run or save.</returns>
    ''' <remarks></remarks>
    Public Function ReCheckProtectionOnTime() As Boolean
        Dim TempTime As Single              'Time elapsed since last timer check
        Dim CheckInt As Integer             'Timer check interval
        Dim LocalStatus As Boolean          'Local savestatus
        Dim LocalFileNum As Integer         'File handle for debug file
        Dim LocalError As String            'Error returned when looking for Arrow token
        Dim LocalReturnmode As Boolean      'The return mode
        Dim LocalCheckType As Integer       'Local check type 0=normalrun 1=This is the first run 2=close application
        Dim LOc_ProtectionMode As protectmodeEnum  'Protection mode (USB key etc)
        Dim TimeErrorMsg As Boolean         'Time error

        ' In EXE_Mode, runtime errors from writing Token.dbg or from the check calls are skipped
        ' line by line. A broken debug file therefore does not stop the recheck from returning a
        ' status.
        If GlobalMod.EXE_Mode Then On Error Resume Next
        Select Case GlobalMod.ProtectionMode
            Case GlobalMod.protectmodeEnum.protectmodeToken, protectmodeEnum.protectmodeCrypKey, GlobalMod.protectmodeEnum.protectmodeELicense
                LocalStatus = True
            Case GlobalMod.protectmodeEnum.protectmodeSeminar
                LocalStatus = True
            Case GlobalMod.protectmodeEnum.protectmodeUSBKey, GlobalMod.protectmodeEnum.protectmodeNetworkKey
                If SolveMod.ProtectCheckTime >= 0 Then
                    ' DateAndTime.Timer counts seconds since midnight, so a check that spans
                    ' midnight gives a negative difference. Adding 86400 corrects it: a last check
                    ' at 86390 (23:59:50) and a current Timer of 15 give -86375 + 86400 = 25
                    ' seconds.
                    TempTime = DateAndTime.Timer - SolveMod.ProtectCheckTime
                    If TempTime < 0 Then TempTime = TempTime + 86400
                    CheckInt = 60
                    ' Inside the 60-second window no key is touched and the Else branch reports
                    ' success. Key hardware is therefore queried at most once a minute however
                    ' often runs and saves call this function.
                    If TempTime >= CheckInt Then
                        If GlobalMod.DebugCheckTime Then
                            LocalFileNum = FreeFile()
                            FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                            PrintLine(LocalFileNum, "===== Time Check Infrormation =====")
                            PrintLine(LocalFileNum, "Section Written: " & CStr(Now()))
                            PrintLine(LocalFileNum, "  TempTime    = " & CStr(TempTime))
                            PrintLine(LocalFileNum, "  CheckInt    = " & CStr(CheckInt))
                            PrintLine(LocalFileNum, "  ProChkTime  = " & CStr(SolveMod.ProtectCheckTime))
                            PrintLine(LocalFileNum, "  ProtectMode = " & CStr(GlobalMod.ProtectionMode))
                            FileClose(LocalFileNum)
                        End If
                        ' The clock is restarted before the check so the next window counts from
                        ' now. If the check fails, the failure block at the end overwrites
                        ' ProtectCheckTime again.
                        SolveMod.ProtectCheckTime = DateAndTime.Timer 'Reset time
                        ' CheckType 1 makes CheckAppProtection append to Token.dbg instead of
                        ' recreating it. It also skips the "recheck all types" retry and the
                        ' copying of the mode into the modules, and it logs no user. When
                        ' CheckTokenOnlyAtStart is set, it skips the key lookups entirely, so the
                        ' mode cannot change.
                        LocalCheckType = 1
                        ' DebugTokens is saved and then forced to follow DebugCheckTime. The
                        ' per-key logging inside the nested checks then appears only when
                        ' time-check debugging is on, and the saved value is put back once all
                        ' module checks are done.
                        LocalReturnmode = GlobalMod.DebugTokens
                        If GlobalMod.DebugCheckTime Then GlobalMod.DebugTokens = True Else GlobalMod.DebugTokens = False
                        ' Snapshot of the application mode before the check. A successful periodic
                        ' check must leave GlobalMod.ProtectionMode exactly as it was; any change,
                        ' including a drop to NoProtection, counts as failure.
                        LOc_ProtectionMode = GlobalMod.ProtectionMode
                        ' TerminateOnError is False, so a missing license never opens the
                        ' license-error dialog or ends the program from inside a calculation or
                        ' save. GetUSBKeyInfo is False for the same periodic use.
                        CheckAppProtection(LocalCheckType, LocalError, False, False)
                        If GlobalMod.DebugCheckTime Then
                            LocalFileNum = FreeFile()
                            FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                            PrintLine(LocalFileNum, "  NewProtMode = " & CStr(GlobalMod.ProtectionMode))
                            FileClose(LocalFileNum)
                        End If
                        ' In a single-line If, every statement after Else belongs to Else. On a
                        ' mismatch the status becomes False and the old mode is written back, so
                        ' the rest of the application keeps running under the mode it had before
                        ' the recheck.
                        If GlobalMod.ProtectionMode = LOc_ProtectionMode Then LocalStatus = True Else LocalStatus = False : GlobalMod.ProtectionMode = LOc_ProtectionMode
                        ' Each module is rechecked only if it is enabled, its token is currently
                        ' checked out, and every earlier check in this sequence passed. The first
                        ' failure therefore skips the remaining modules, and GSC, XTS, APS and ANS
                        ' are always visited in that order.
                        If GlobalMod.GSCEnabled And GlobalMod.GSCTotkenState = GlobalMod.copyproStateEnum.copyproStateCheckedOut And LocalStatus Then
                            ' LOc_ProtectionMode is reused to hold the module's own mode, so the
                            ' comparison after CheckGSCProtection detects a module that lost its
                            ' license or switched mechanism.
                            LOc_ProtectionMode = GlobalMod.ProtectionModeGSC
                            CheckGSCProtection(LocalCheckType, LocalError, False, False)
                            If GlobalMod.DebugCheckTime Then
                                LocalFileNum = FreeFile()
                                FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                                PrintLine(LocalFileNum, "  NewGSCMode = " & CStr(GlobalMod.ProtectionModeGSC))
                                FileClose(LocalFileNum)
                            End If
                            ' The Then branch is empty on purpose. Only a changed module mode
                            ' takes the Else path, which fails the recheck and restores the
                            ' previous GSC mode. The XTS, APS and ANS blocks below follow the same
                            ' pattern with their own globals.
                            If GlobalMod.ProtectionModeGSC = LOc_ProtectionMode Then Else LocalStatus = False : GlobalMod.ProtectionModeGSC = LOc_ProtectionMode
                        End If
                        ' CheckXTSProtection with CheckType 1 leaves XTSTotkenState alone when a
                        ' license is found. The checked-out state that qualifies XTS here is
                        ' therefore preserved for the next recheck.
                        If GlobalMod.XTSEnabled And GlobalMod.XTSTotkenState = GlobalMod.copyproStateEnum.copyproStateCheckedOut And LocalStatus Then
                            LOc_ProtectionMode = GlobalMod.ProtectionModeXTS
                            CheckXTSProtection(LocalCheckType, LocalError, False, False)
                            If GlobalMod.DebugCheckTime Then
                                LocalFileNum = FreeFile()
                                FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                                PrintLine(LocalFileNum, "  NewXTSMode = " & CStr(GlobalMod.ProtectionModeXTS))
                                FileClose(LocalFileNum)
                            End If
                            If GlobalMod.ProtectionModeXTS = LOc_ProtectionMode Then Else LocalStatus = False : GlobalMod.ProtectionModeXTS = LOc_ProtectionMode
                        End If
                        If GlobalMod.APSEnabled And GlobalMod.APSTotkenState = GlobalMod.copyproStateEnum.copyproStateCheckedOut And LocalStatus Then
                            LOc_ProtectionMode = GlobalMod.ProtectionModeAPS
                            CheckAPSProtection(LocalCheckType, LocalError, False, False)
                            If GlobalMod.DebugCheckTime Then
                                LocalFileNum = FreeFile()
                                FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                                PrintLine(LocalFileNum, "  NewAPSMode = " & CStr(GlobalMod.ProtectionModeAPS))
                                FileClose(LocalFileNum)
                            End If
                            If GlobalMod.ProtectionModeAPS = LOc_ProtectionMode Then Else LocalStatus = False : GlobalMod.ProtectionModeAPS = LOc_ProtectionMode
                        End If
                        If GlobalMod.ANSEnabled And GlobalMod.ANSTotkenState = GlobalMod.copyproStateEnum.copyproStateCheckedOut And LocalStatus Then
                            LOc_ProtectionMode = GlobalMod.ProtectionModeANS
                            CheckANSProtection(LocalCheckType, LocalError, False, False)
                            If GlobalMod.DebugCheckTime Then
                                LocalFileNum = FreeFile()
                                FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                                PrintLine(LocalFileNum, "  NewANSMode = " & CStr(GlobalMod.ProtectionModeANS))
                                FileClose(LocalFileNum)
                            End If
                            If GlobalMod.ProtectionModeANS = LOc_ProtectionMode Then Else LocalStatus = False : GlobalMod.ProtectionModeANS = LOc_ProtectionMode
                        End If
                        ' DebugTokens goes back to the caller's setting only on the path that
                        ' changed it. The within-interval and failure paths never touch it.
                        GlobalMod.DebugTokens = LocalReturnmode
                    Else
                        LocalStatus = True
                    End If
                End If
        End Select
        ' Failure handling runs both for a changed mode and for modes this function does not
        ' recheck. ProtectCheckTime is replaced by the return of GetSpecialOutputFlags, called
        ' with CheckInt 4 and a cleared TimeErrorMsg. When the next check happens therefore
        ' depends on that function's result.
        If LocalStatus = False Then
            CheckInt = 4
            TimeErrorMsg = False
            SolveMod.ProtectCheckTime = GetSpecialOutputFlags(CheckInt, TimeErrorMsg)
            If GlobalMod.DebugCheckTime Then
                LocalFileNum = FreeFile()
                FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                PrintLine(LocalFileNum, "  LocalStatus = " & CStr(LocalStatus))
                PrintLine(LocalFileNum, "  NewProChkTim= " & CStr(SolveMod.ProtectCheckTime))
                FileClose(LocalFileNum)
            End If
        End If
        ' False tells the caller not to run or save the model. Callers get no reason text; details
        ' exist only in Token.dbg when debugging is on.
        ReCheckProtectionOnTime = LocalStatus
    End Function
    ''' <summary>
    ''' Maps one module's copyproStateEnum to its label and check box. LocalModule is not read, so
    ''' the caller must pass the controls that belong to the state. NotCheckedOut leaves the check
    ''' box's checked state unchanged, and any state without a Case leaves both controls untouched.
    ''' </summary>
    Public Sub SetModuleInfo(ByRef LocalModule As ModuleEnum, ByRef LocalCheckBox As CheckBox,
                             ByRef LocalLabel As Label, ByRef LocalState As copyproStateEnum)
        Select Case LocalState
            Case GlobalMod.copyproStateEnum.copyproStateUnknown
                LocalLabel.Visible = False
                LocalLabel.Text = ""
                LocalCheckBox.Enabled = True
                LocalCheckBox.CheckState = System.Windows.Forms.CheckState.Unchecked
            ' A requested module shows an empty, transparent label that stays visible. This is how
            ' it differs from Unknown, which hides the label and unchecks the box.
            Case GlobalMod.copyproStateEnum.copyproStateRequested
                LocalLabel.Visible = True
                LocalLabel.Text = ""
                LocalLabel.BackColor = System.Drawing.Color.Transparent
                LocalCheckBox.Enabled = True
                LocalCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
            Case GlobalMod.copyproStateEnum.copyproStateNotValid, GlobalMod.copyproStateEnum.copyproStateNotAvailable
                LocalLabel.Visible = True
                ' The text comes through LanguageObj so it follows the UI language, and it is
                ' wrapped in brackets. With the salmon background and the disabled check box, the
                ' user cannot select a module that has no license.
                LocalLabel.Text = "[" & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "No license available") & "]"
                LocalLabel.BackColor = System.Drawing.Color.Salmon
                LocalCheckBox.Enabled = False
                LocalCheckBox.CheckState = System.Windows.Forms.CheckState.Unchecked
            Case copyproStateEnum.copyproStateNotCheckedOut
                LocalLabel.Visible = False
                LocalLabel.Text = ""
                LocalCheckBox.Enabled = True

            Case copyproStateEnum.copyproStateCheckedOut
                LocalLabel.Visible = False
                LocalLabel.Text = ""
                LocalCheckBox.Enabled = True
                LocalCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        End Select
    End Sub
    ''' <summary>
    ''' With ModuleNone it checks GSC, then APS, then ANS. XTS and SSL are never checked here.
    ''' CheckType 2 is passed, so a found license sets the module's state to NotCheckedOut rather
    ''' than CheckedOut, and a missing one sets NotAvailable and disables the module.
    ''' </summary>
    Public Sub FindValidModuleProtection(ByRef LocalModule As ModuleEnum, ByRef ShowMessage As Boolean)
        Dim StartForm As CancelForm
        Dim LocalError As String

        ' With this exact combination of MaxAllowedPipes and DemoType, all five module states are
        ' set to NotValid without looking for any key. SetModuleInfo then shows every module as
        ' having no license.
        If GlobalMod.MaxAllowedPipes = 25 And GlobalMod.DemoType = 0 Then
            GlobalMod.GSCTotkenState = copyproStateEnum.copyproStateNotValid
            GlobalMod.SSLTotkenState = copyproStateEnum.copyproStateNotValid
            GlobalMod.XTSTotkenState = copyproStateEnum.copyproStateNotValid
            GlobalMod.APSTotkenState = copyproStateEnum.copyproStateNotValid
            GlobalMod.ANSTotkenState = copyproStateEnum.copyproStateNotValid
        Else
            ' The Then branch is empty. The startup message form is created only for a non-viewer
            ' build when ShowMessage is True.
            If GlobalMod.ViewerVersion Or ShowMessage = False Then
            Else
                If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Loading the startup message form when looking for modules")
                StartForm = New CancelForm
                ' The form is shown modelessly with Show, so the module checks below run while it
                ' is on screen. It is closed again after them.
                StartForm.ShowStartupMessage(LocalModule, False)
                StartForm.StartPosition = Windows.Forms.FormStartPosition.CenterParent
                StartForm.Show()
            End If
            If LocalModule = GlobalMod.ModuleEnum.ModuleGSC Or LocalModule = GlobalMod.ModuleEnum.ModuleNone Then CheckGSCProtection(2, LocalError, False, True)
            If LocalModule = GlobalMod.ModuleEnum.ModuleAPS Or LocalModule = GlobalMod.ModuleEnum.ModuleNone Then CheckAPSProtection(2, LocalError, False, True)
            If LocalModule = GlobalMod.ModuleEnum.ModuleANS Or LocalModule = GlobalMod.ModuleEnum.ModuleNone Then CheckANSProtection(2, LocalError, False, True)

            ' This must test exactly the same values as the earlier test. StartForm is assigned
            ' only in that branch, and calling Close on an unassigned form would fail.
            If GlobalMod.ViewerVersion Or ShowMessage = False Then
            Else
                If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Unloading the startup message form after looking for modules ")
                StartForm.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks, in order, that the data folder is known and exists, that cp_ver.txt is present, that
    ''' FLUID.CheckChempakVersion accepts it, and that a license is available. Each failure sets
    ''' ChempakStatus to 0 and stops there. On success, ChempakStatus keeps the value
    ''' CheckChempakProtection gave it.
    ''' </summary>
    Friend Sub CheckChempakAvailability()
        Dim LocalError As String
        Dim LocalChempakError As String = ""
        Dim LocalChempakPath As String
        Dim LocalChempakVerPath As String
        Dim LocalErrorX As System.Exception

        If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugModelRun Then WriteDebugLineToFile("Checking Chempak protection")
        ' Any exception from the PathObj lookup, BuildFilePath or the existence checks is caught.
        ' It is reported the same way as a missing folder and also leaves ChempakStatus at 0.
        Try
            If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("In CheckChempakAvailability, building data path")
            LocalChempakPath = GlobalMod.PathObj(PathEnumN.ChempakDataFolder).CurrentPath
            LocalChempakVerPath = CommonFiles.BuildFilePath("cp_ver.txt", 99, PathEnumN.ChempakDataFolder)
            If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Directory path = " & LocalChempakPath)
            If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("File path = " & LocalChempakVerPath)
            ' An empty path and a path that does not exist produce identical messages. The empty
            ' case is tested first so Directory.Exists is never asked about an empty string.
            If LocalChempakPath.Length = 0 Then 'There is no path
                LocalChempakError = "Could not find the folder where the Chempak data files are located."
                LocalChempakError &= vbNewLine & vbNewLine
                LocalChempakError &= " Please specify a the folder in the 'control.aft' file under the 'ChempakDataPath' keyword and restart " & GlobalMod.AFTAppName & "."
                MsgBox(LocalChempakError, vbOKOnly + MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                GlobalMod.ChempakStatus = 0
                If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Msg = " & LocalChempakError)
                Exit Sub
            ElseIf Not Directory.Exists(LocalChempakPath) Then 'The path does not exist
                LocalChempakError = "Could not find the folder where the Chempak data files are located."
                LocalChempakError &= vbNewLine & vbNewLine
                LocalChempakError &= " Please specify a the folder in the 'control.aft' file under the 'ChempakDataPath' keyword and restart " & GlobalMod.AFTAppName & "."
                MsgBox(LocalChempakError, vbOKOnly + MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                GlobalMod.ChempakStatus = 0
                If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Msg = " & LocalChempakError)
                Exit Sub
            ElseIf Not File.Exists(LocalChempakVerPath) Then 'The version file is not found
                LocalChempakError = "Could not find the Chempak version file where the Chempak data files are located."
                LocalChempakError &= vbNewLine & vbNewLine
                LocalChempakError &= " Please specify a the folder in the 'control.aft' file under the 'ChempakDataPath' keyword and restart " & GlobalMod.AFTAppName & "."
                MsgBox(LocalChempakError, vbOKOnly + MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                GlobalMod.ChempakStatus = 0
                If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Msg = " & LocalChempakError)
                Exit Sub
            End If
        Catch LocalErrorX
            LocalChempakError = "There was an error finding the folder where the Chempak data files are located."
            LocalChempakError &= vbNewLine & vbNewLine
            LocalChempakError &= " Please specify a the folder in the 'control.aft' file under the 'ChempakDataPath' keyword and restart " & GlobalMod.AFTAppName & "."
            MsgBox(LocalChempakError, vbOKOnly + MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
            GlobalMod.ChempakStatus = 0
            If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Msg = " & LocalChempakError)
            Exit Sub
        End Try

        ' The version check runs only after the folder and file exist, and CheckChempakProtection
        ' is reached only if it passes. This branch shows no message box of its own.
        If Not FLUID.CheckChempakVersion(LocalChempakVerPath) Then
            GlobalMod.ChempakStatus = 0
            If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Version check failed")
            Exit Sub
        End If

        ' QuiteMode is passed as True. LocalError receives whatever ReturnMessage
        ' CheckChempakProtection picked for the application's protection mode.
        CheckChempakProtection(LocalError, True)
        If GlobalMod.ChempakStatus = 0 Then 'Failed to get protection
            'Report on error message
            If GlobalMod.DemoType = 0 Then
                LocalChempakError = "There was a problem obtaining a license for the Chempak fluid database."
                ' With non-empty error text the message becomes header, blank line, error, blank
                ' line, closing sentence. Otherwise there is just one blank line between header
                ' and closing sentence.
                If LocalError.Length > 0 Then LocalChempakError &= vbNewLine & vbNewLine & LocalError & vbNewLine & vbNewLine Else LocalChempakError &= vbNewLine & vbNewLine
                LocalChempakError &= "You will not be able to access the Chempak fluid database or run the model until a valid license is found."
            Else
                LocalChempakError = "Chempak property database is only available in Demo Option #1."
                LocalChempakError &= vbNewLine & "Please choose an AFT Fluid."
            End If
            MsgBox(LocalChempakError, vbOKOnly + MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
            If GlobalMod.GeneralDebugFlag = GlobalMod.gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Failed getting protection:" & LocalChempakError)
        End If
    End Sub
    ''' <summary>
    ''' Searches USB key, then CrypKey, then eLicense for the Chempak product number and stops at
    ''' the first success. A seminar install can override that result. On success it stores the mode
    ''' in ChempakProtectionMode and sets ChempakStatus to 1; on failure it sets ChempakStatus to 0
    ''' and returns an error chosen by the application's own mode.
    ''' </summary>
    Public Sub CheckChempakProtection(ByRef ReturnMessage As String, ByRef QuiteMode As Boolean)
        Dim CheckType As Integer 'local Checktype 0 = normal order of operation
        Dim LocalGetKeyInfo As Boolean
        Dim LocalKeyProMode As cccheckEnum
        Dim LocalEmbeddError As String
        Dim LocalCryptkeyError As String
        Dim LocalCryptkeyStatus As String
        Dim LocalUSBkeyError As String
        Dim LocalNetworkError As String
        Dim LocalELicenseError As String
        Dim LocalELicenseStatus As String
        Dim LocalFileNum As Integer
        Dim LOc_ProtecionMode As protectmodeEnum  'local protection mode

        Dim AKSNumber As Integer
        Dim AKSILvl As Integer
        Dim AKSHasplvl As Integer
        Dim LocalKeyType As aftHASPKeyType

        ' The loop runs at most twice. A second pass happens only on a first check (CheckType 0)
        ' when a restriction or remembered mode was set and nothing was found. Both are then
        ' cleared, so the second pass tries every mechanism, and its exit test is always true.
        While 1 = 1 'Start of loop
            ReturnMessage = ""
            LOc_ProtecionMode = protectmodeEnum.protectmodeNoProtection
            ' Outside EXE_Mode, in demo installs and in the viewer, no key is touched.
            ' ChempakStatus becomes 0 for DemoType 2 and 1 otherwise, with an empty message.
            If EXE_Mode = False Or GlobalMod.DemoType > 0 Or ViewerVersion Then
                If DemoType = 2 Then ChempakStatus = 0 Else ChempakStatus = 1
                ReturnMessage = ""
                Exit Sub
            End If
            Err.Clear()
            ' An existing license (status 1) means a recheck: CheckType 1 and no key details.
            ' Otherwise it is a first check with CheckType 0 and key details requested. Only
            ' CheckType 0 allows the retry pass and logging a user.
            If GlobalMod.ChempakStatus = 1 Then CheckType = 1 : LocalGetKeyInfo = False Else CheckType = 0 : LocalGetKeyInfo = True
            If DebugTokens Then
                LocalFileNum = FreeFile()
                ' The file number is stored in the DebugTokenFile entry of PathObj before the log
                ' is opened, so other code can find which handle was used.
                PathObj(PathEnumN.DebugTokenFile).DebugFileNum = LocalFileNum
                FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                PrintLine(LocalFileNum, "Section Written: " & CStr(Now()))
                PrintLine(LocalFileNum, "===== Checking Chempak protection =====")
                PrintLine(LocalFileNum, "  CP Chk Type = " & CStr(GlobalMod.ChempakProtectionCheckType))
                PrintLine(LocalFileNum, "  CP ProtMode = " & CStr(GlobalMod.ChempakProtectionMode))
                PrintLine(LocalFileNum, "  Local ProMd = " & CStr(LOc_ProtecionMode))
                PrintLine(LocalFileNum, "  CheckType   = " & CStr(CheckType))
                FileClose(LocalFileNum)
            End If
            ' A step runs only when the check-type restriction allows it, the remembered mode is
            ' that mechanism or none, and nothing has been found yet in this pass. And and AndAlso
            ' have equal precedence, so the condition reads ((restriction) AndAlso (mode)) And
            ' (nothing found).
            If (GlobalMod.ChempakProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection Or
                GlobalMod.ChempakProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeUSBKey) _
                AndAlso (GlobalMod.ChempakProtectionMode = GlobalMod.protectmodeEnum.protectmodeUSBKey Or GlobalMod.ChempakProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection) _
                And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then                 'First check USB key if needed
                ' AKSHasplvl receives the USB check's numeric result. LocalKeyType and the AKS
                ' numbers are filled in too, and the AKS numbers are later passed to
                ' AddCurrentUser.
                LogIntoUSBKey(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumChempakData, LocalUSBkeyError, LocalKeyProMode, AKSHasplvl, LocalKeyType, AKSNumber, AKSILvl, LocalGetKeyInfo)
                If LocalKeyProMode = cccheckEnum.cccheckTokenFound Then LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeUSBKey
            End If
            If (GlobalMod.ChempakProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection Or
                GlobalMod.ChempakProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeCrypKey) _
                AndAlso (GlobalMod.ChempakProtectionMode = GlobalMod.protectmodeEnum.protectmodeCrypKey Or GlobalMod.ChempakProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection) _
                And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then           'Then check for Crypkey
                ' This step is reached only when the USB step found nothing. Assigning
                ' NoProtection on failure keeps the value the eLicense step needs to run next.
                If CrypKeycontrol.CheckCrypKey(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumChempakData, LocalCryptkeyError, LocalCryptkeyStatus, AKSNumber, AKSILvl) Then LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeCrypKey Else LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
            End If
            If (GlobalMod.ChempakProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection Or
                GlobalMod.ChempakProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeELicense) _
                AndAlso (GlobalMod.ChempakProtectionMode = GlobalMod.protectmodeEnum.protectmodeELicense Or GlobalMod.ChempakProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection) _
                And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then                 'Then check for eLicense
                If CheckELicense(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumChempakData, LocalELicenseError, LocalELicenseStatus) Then LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeELicense Else LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
            End If

            ' When the application itself runs in seminar mode, the Chempak result is replaced by
            ' Seminar whenever AppRD is not greater than SemRD, whatever the key steps found. Both
            ' values are compared as Long.
            If GlobalMod.SeminarInstall And GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeSeminar Then
                If CLong(AppRD) <= CLong(SemRD) Then LOc_ProtecionMode = protectmodeEnum.protectmodeSeminar
                If DebugTokens Then
                    LocalFileNum = FreeFile()
                    FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                    PrintLine(LocalFileNum, "  CP ProType  = " & CStr(LOc_ProtecionMode))
                    FileClose(LocalFileNum)
                End If
            End If
            ' Example: ChempakProtectionMode is CrypKey, copied from the application, and
            ' CheckType is 0. The CrypKey step fails, so the expression is True and the loop
            ' continues. The mode is cleared, and the next pass tries USB, CrypKey and eLicense.
            ' On a recheck (CheckType 1) the loop always exits after one pass.
            If ((ChempakProtectionMode <> GlobalMod.protectmodeEnum.protectmodeNoProtection Or ChempakProtectionCheckType <> GlobalMod.protectmodeEnum.protectmodeNoProtection) _
                And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection And CheckType = 0) = False Then Exit While
            GlobalMod.ChempakProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection
            GlobalMod.ChempakProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
            If GlobalMod.DebugTokens Then
                LocalFileNum = FreeFile()
                FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                PrintLine(LocalFileNum, "  ***** Rechecking all protection types for Chempak Data *****")
                FileClose(LocalFileNum)
            End If

        End While 'Check for protection mode

        ' Any found mode, including Seminar, becomes the remembered Chempak mode. Later calls
        ' therefore try that mechanism first.
        If LOc_ProtecionMode <> GlobalMod.protectmodeEnum.protectmodeNoProtection Then 'Found a valid protection
            GlobalMod.ChempakProtectionMode = LOc_ProtecionMode
            GlobalMod.ChempakStatus = 1
            ReturnMessage = ""
            If GlobalMod.DebugTokens Then
                LocalFileNum = FreeFile()
                FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                PrintLine(LocalFileNum, "  CP Chk Type = " & CStr(GlobalMod.ChempakProtectionCheckType))
                Print(LocalFileNum, "  CP ProtMode = " & CStr(LOc_ProtecionMode))
                PrintLine(LocalFileNum, "  CP Status   = " & CStr(GlobalMod.ChempakStatus))
                FileClose(LocalFileNum)
            End If
        Else                                                        'No valid protection
            'As of this release set token protection to status to error. Each model will then capture the error when it goes to run.
            'Compile listing of error messages
            If GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeHardwareKey Then
            ElseIf GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeToken Then
                ReturnMessage = LocalEmbeddError
            ElseIf GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNetworkKey Then
                ReturnMessage = LocalNetworkError
            ElseIf GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeUSBKey Then
                ReturnMessage = LocalUSBkeyError
            ElseIf GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeCrypKey Then
                ReturnMessage = LocalCryptkeyError
            ElseIf GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeELicense Then
                ReturnMessage = LocalELicenseError
            End If
            GlobalMod.ChempakStatus = 0
        End If

        ' A user is logged only for a first check that found a license. After a failed first
        ' check, ChempakProtectionMode is NoProtection: either it was cleared by the retry pass or
        ' it was never set. Failures therefore log no user.
        If EXE_Mode And LogUsersToFile And CheckType = 0 And ChempakProtectionMode <> GlobalMod.protectmodeEnum.protectmodeNoProtection Then 'This is an autoforte log file so adding a user
            AddCurrentUser(logfileTypeEnum.logfileChempak, AKSNumber, AKSILvl)
        End If
    End Sub
    ''' <summary>
    ''' Licenses the main application. CheckType 0 is the first check at start-up and recreates
    ''' Token.dbg, 1 is a periodic recheck, and 2 is the check at close. The found mode is written
    ''' straight into GlobalMod.ProtectionMode. ReturnMessage is only ever set to an empty string
    ''' here, so callers judge the outcome from that global.
    ''' </summary>
    Public Sub CheckAppProtection(ByVal CheckType As Integer, ByRef ReturnMessage As String, ByRef TerminateOnError As Boolean, ByRef GetUSBKeyInfo As Boolean)
        Dim LocalKeyProMode As cccheckEnum
        Dim LocalCryptkeyError As String
        Dim LocalCryptkeyStatus As String
        Dim LocalUSBkeyError As String
        Dim LocalELicenseError As String
        Dim LocalELicenseStatus As String
        Dim LocalFileNum As Integer
        Dim ErrorMessage As String                                  'Premable text for error message
        Dim ErrorOption As Integer                                  'option number chosen when retry currupt file happens
        Dim LocalOptionForm As GeneralOptionsForm                   'The local option from
        Dim LocalForm As OpenFileDialog                             'A local form for finding a file
        Dim LocalString As String                                   'Local string used to check file path
        Dim LocRetval As System.Windows.Forms.DialogResult          'Local return value
        Dim NumOptions As Integer                                   'Number of options
        Dim LocalNumb As Integer                    'HASP function return value
        Dim AKSNumber As Integer
        Dim AKSILvl As Integer
        Dim LocalQuit As Boolean                                    'Local quit bottion
        Dim LocalKeyType As aftHASPKeyType               'Key type (standalone, network or usb
        Dim LocalLastKeyType As aftHASPKeyType           'Key type used the last time
        Dim LocProtectMode As Integer
        Dim LocalELManager As eLManager

        ' In EXE_Mode, errors are skipped line by line. A missing interop assembly or a failed
        ' dialog then continues with the next statement instead of ending the check.
        If EXE_Mode Then On Error Resume Next
        ReturnMessage = ""
        ' An application in HardwareKey mode is never checked here. The modes of the modules and
        ' the Chempak data are left exactly as they were.
        If GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeHardwareKey Then
            Exit Sub
        End If
        If GlobalMod.DebugTokens And CheckType = 0 Then
            LocalFileNum = FreeFile()
            ' OpenMode.Output truncates Token.dbg, so each first check starts a fresh log.
            ' Rechecks and close checks append to it.
            FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Output)
            PrintLine(LocalFileNum, "File Created: " & CStr(Now()))
            PrintLine(LocalFileNum, "===== Inital Infrormation =====")
            PrintLine(LocalFileNum, "  ProChk Type = " & CStr(GlobalMod.ProtectionCheckType))
            PrintLine(LocalFileNum, "  Protect Mod = " & CStr(GlobalMod.ProtectionMode))
            PrintLine(LocalFileNum, "  App Version = " & AppVersion)
            PrintLine(LocalFileNum, "  App Folder  = " & My.Application.Info.DirectoryPath)
            PrintLine(LocalFileNum, "  CheckType   = " & CStr(CheckType))
            FileClose(LocalFileNum)
        ElseIf GlobalMod.DebugTokens And CheckType = 1 Then
            LocalFileNum = FreeFile()
            FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
            PrintLine(LocalFileNum, "Section Written: " & CStr(Now()))
            FileClose(LocalFileNum)
        ElseIf GlobalMod.DebugTokens And CheckType = 2 Then
            LocalFileNum = FreeFile()
            FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
            PrintLine(LocalFileNum, "Section Written: " & CStr(Now()))
            PrintLine(LocalFileNum, "===== Inital Infrormation =====")
            PrintLine(LocalFileNum, "  ProChk Type = " & CStr(GlobalMod.ProtectionCheckType))
            PrintLine(LocalFileNum, "  Protect Mod = " & CStr(GlobalMod.ProtectionMode))
            PrintLine(LocalFileNum, "  CheckType   = " & CStr(CheckType))
            FileClose(LocalFileNum)
        End If
        ' Each pass tries USB, CrypKey and eLicense in turn, then the seminar fallback. A second
        ' pass happens when nothing was found under a ProtectionCheckType restriction on a first
        ' check. The dialog options can also restart the loop through Continue While, or by a Quit
        ' call that sets LocalQuit.
        While 1 = 1
            'FIRST CHECK THE USB KEY APPLICATION (ARROW)
            If GlobalMod.DebugTokens Then
                LocalFileNum = FreeFile()
                FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                PrintLine(LocalFileNum, "  Starting to look for USB Key")
                FileClose(LocalFileNum)
            End If
            ' ProtectionCheckType restricts which mechanisms may be tried, and NoProtection means
            ' any. ProtectionMode holds the mechanism that worked last, and a step runs only if
            ' the mode is that mechanism or none.
            If GlobalMod.ProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection Or GlobalMod.ProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeUSBKey Then
                If GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeUSBKey Or GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then   'Check USB Keys
                    ' When CheckTokenOnlyAtStart is set, a periodic recheck skips the key entirely
                    ' and ProtectionMode is left as it was. ReCheckProtectionOnTime then sees no
                    ' change and reports success.
                    If GlobalMod.CheckTokenOnlyAtStart = True And CheckType = 1 Then
                        'Only check token on first loop
                    Else                                                    'Check the token
                        ' The USB key is queried only if Interop.AKSHASP.dll is in the application
                        ' folder. Without it, LocalKeyProMode keeps its earlier value, which on
                        ' the first pass is the default 0 (cccheckNoDLLFile), and the mode below
                        ' becomes NoProtection.
                        If File.Exists(CommonFiles.BuildFilePath("Interop.AKSHASP.dll")) = True Then 'The DLL is present
                            If GlobalMod.DebugTokens Then
                                LocalFileNum = FreeFile()
                                FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                                PrintLine(LocalFileNum, "  File OK: Interop.AKSHASP.dll " & CStr(System.IO.File.GetCreationTime(CommonFiles.BuildFilePath("Interop.AKSHASP.dll"))))
                                FileClose(LocalFileNum)
                            End If
                            LogIntoUSBKey(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumArrow, LocalUSBkeyError, LocalKeyProMode, LocalNumb, LocalKeyType, AKSNumber, AKSILvl, GetUSBKeyInfo)
                        ElseIf System.IO.File.Exists(CommonFiles.BuildFilePath("Interop.AKSHASP.dll")) = False Then
                            If GlobalMod.DebugTokens Then
                                LocalFileNum = FreeFile()
                                FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                                PrintLine(LocalFileNum, "  File Not Found: Interop.AKSHASP.dll")
                                FileClose(LocalFileNum)
                            End If
                        End If
                        ' The mode is also reset to NoProtection on failure. This is what lets the
                        ' CrypKey and eLicense steps run, because each requires the mode to be its
                        ' own mechanism or none.
                        If LocalKeyProMode = cccheckEnum.cccheckTokenFound Then GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeUSBKey Else GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
                    End If
                End If
            End If
            If GlobalMod.DebugTokens Then
                LocalFileNum = FreeFile()
                FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                PrintLine(LocalFileNum, "  Starting to look for Crypkey")
                FileClose(LocalFileNum)
            End If
            If GlobalMod.ProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection Or GlobalMod.ProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeCrypKey Then
                If GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeCrypKey Or GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then   'Check CrypKey
                    If GlobalMod.CheckTokenOnlyAtStart = True And CheckType = 1 Then
                        'Only check CrypKey on first loop
                    Else                                                                                 'Check for Crypkey,
                        ' CrypKey is tried only when Interop.CrypKeyCOM7Lib.dll exists. If it is
                        ' missing, ProtectionMode is not changed here and the search moves on to
                        ' eLicense.
                        If System.IO.File.Exists(CommonFiles.BuildFilePath("Interop.CrypKeyCOM7Lib.dll")) = True Then
                            ' GetAppNumber("") supplies the product number for the application.
                            ' The module checks pass fixed product constants instead.
                            If CheckCrypKey(CheckType, GetAppNumber(""), LocalCryptkeyError, LocalCryptkeyStatus, AKSNumber, AKSILvl) Then GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeCrypKey Else GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
                        ElseIf System.IO.File.Exists(CommonFiles.BuildFilePath("Interop.CrypKeyCOM7Lib.dll")) = False Then
                            If GlobalMod.DebugTokens Then
                                LocalFileNum = FreeFile()
                                FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                                PrintLine(LocalFileNum, "  File Not Found: Interop.CrypKeyCOM7Lib.dll")
                                FileClose(LocalFileNum)
                            End If
                        End If
                    End If
                End If
            End If
            If GlobalMod.DebugTokens Then
                LocalFileNum = FreeFile()
                FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                PrintLine(LocalFileNum, "  Starting to look for eLicense")
                FileClose(LocalFileNum)
            End If
            If GlobalMod.ProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection Or GlobalMod.ProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeELicense Then
                If GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeELicense Or GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then       'Now lok for elicense key
                    If GlobalMod.CheckTokenOnlyAtStart = True And CheckType = 1 Then
                        'Only check eLicense on first loop
                    Else
                        ' In a single-line If, both statements after Else run on failure. elEnd()
                        ' is called before the mode is cleared, every time an eLicense check
                        ' fails.
                        If CheckELicense(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumArrow, LocalELicenseError, LocalELicenseStatus) Then GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeELicense Else elEnd() : GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
                    End If
                End If
            End If

            ' The seminar fallback runs only when no mechanism succeeded. It needs AppRD not above
            ' SemRD, a gap under 10000, and either a folder path containing "AFT SEMINAR" or a
            ' seminar-only check type. Example: AppRD 20000 and SemRD 25000 give a gap of 5000,
            ' which qualifies; SemRD 31000 gives 11000, which does not.
            If GlobalMod.SeminarInstall And GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then
                If CLong(AppRD) <= CLong(SemRD) Then
                    If CLong(SemRD) - CLong(AppRD) < 10000 Then
                        If InStr(ToUpperAFT(My.Application.Info.DirectoryPath), "AFT SEMINAR") > 0 Or GlobalMod.ProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeSeminar Then GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeSeminar
                    End If
                End If
                If GlobalMod.DebugTokens Then
                    LocalFileNum = FreeFile()
                    FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                    PrintLine(LocalFileNum, "  Seminar Intstall = True")
                    PrintLine(LocalFileNum, "  Seminar RD = " & SemRD)
                    PrintLine(LocalFileNum, "  Protection Mode = " & CStr(GlobalMod.ProtectionMode))
                    FileClose(LocalFileNum)
                End If
            End If

            ' This is the retry branch. On a first check that found nothing under a restriction,
            ' the restriction is cleared and the loop repeats, trying every mechanism with
            ' ProtectionMode still NoProtection. Rechecks and close checks never retry.
            If GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection And GlobalMod.ProtectionCheckType <> GlobalMod.protectmodeEnum.protectmodeNoProtection And CheckType = 0 Then
                GlobalMod.ProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection
                If GlobalMod.DebugTokens Then
                    LocalFileNum = FreeFile()
                    FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                    PrintLine(LocalFileNum, "  ***** Rechecking all protection types *****")
                    FileClose(LocalFileNum)
                End If
            Else
                ' Only a first check copies the application's mode into all five module modes.
                ' Each module check therefore tries the application's mechanism first. The Chempak
                ' mode is copied only when no Chempak-specific restriction exists.
                If CheckType = 0 Then
                    GlobalMod.ProtectionModeGSC = GlobalMod.ProtectionMode  'Reset all protection modes to standard mode for now will add security later
                    GlobalMod.ProtectionModeXTS = GlobalMod.ProtectionMode
                    GlobalMod.ProtectionModeSSL = GlobalMod.ProtectionMode
                    GlobalMod.ProtectionModeAPS = GlobalMod.ProtectionMode
                    GlobalMod.ProtectionModeANS = GlobalMod.ProtectionMode
                    If GlobalMod.ChempakProtectionCheckType = GlobalMod.protectmodeEnum.protectmodeNoProtection Then GlobalMod.ChempakProtectionMode = GlobalMod.ProtectionMode
                    ' The key type is kept only for a USB license, so later code can tell a
                    ' stand-alone key from a network key.
                    If GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeUSBKey Then GlobalMod.AppKeyType = LocalKeyType
                End If
                ' With TerminateOnError False, a failed search simply leaves the loop with
                ' ProtectionMode NoProtection. Only start-up callers that pass True get the dialog
                ' and the shutdown path.
                If GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection And TerminateOnError = True Then
                    ' The mode recorded in the INI file from the last successful run decides which
                    ' explanation is shown and which option is selected first. If that mode is
                    ' unknown, "Just quit" is selected.
                    LocProtectMode = IOFILES.Get_INI_LastProtection(logfileTypeEnum.logfileApp)
                    ErrorMessage = "There was an error obtaining a license for " & GlobalMod.AFTAppNameVer & "." & vbNewLine & vbNewLine
                    If LocalKeyProMode = cccheckEnum.cccheckExceededUsers Then
                        ErrorMessage &= "A key could be found but all licenses may be in use." & vbNewLine & vbNewLine
                    ElseIf LocalKeyProMode = cccheckEnum.cccheckWrongVersion Then
                        ErrorMessage &= "A key could be found but it is for a previous version." & vbNewLine & vbNewLine
                    End If
                    Select Case LocProtectMode
                        Case GlobalMod.protectmodeEnum.protectmodeUSBKey
                            ErrorOption = 0
                            LocalLastKeyType = Get_INI_LastKeyType()
                            Select Case LocalLastKeyType
                                Case USBKeyMod.aftHASPKeyType.aftHASPKeyTypeMax
                                    ErrorMessage &= "A Stand-alone USB key was used the last time " & GlobalMod.AFTAppName & " was accessed"
                                Case USBKeyMod.aftHASPKeyType.aftHASPKeyTypeNone
                                    ErrorMessage &= "A USB key was used the last time " & GlobalMod.AFTAppName & " was accessed"
                                Case Else
                                    ErrorMessage &= "A Network USB key was used the last time " & GlobalMod.AFTAppName & " was accessed"
                            End Select
                            ' LocalNumb is the numeric result from LogIntoUSBKey. Values 1 and 2
                            ' mean no key was found, 3 means no free license, and 4 means the
                            ' license is for an older version. Any other value is shown as "(Error
                            ' = n)".
                            If LocalNumb = 1 Or LocalNumb = 2 Then
                                ErrorMessage &= " but a USB key could not be found this time."
                            ElseIf LocalNumb = 3 Then
                                ErrorMessage &= " but a license is not available on the key at this time."
                            ElseIf LocalNumb = 4 Then
                                ErrorMessage &= " but the license on the key is for a previous version of the application."
                            Else
                                ErrorMessage &= " (Error = " & ToSTR(LocalNumb) & ")."
                            End If

                        Case GlobalMod.protectmodeEnum.protectmodeCrypKey
                            ErrorOption = 1
                            ErrorMessage &= "A Crypkey license was used the last time " & GlobalMod.AFTAppName & " was accessed.  "
                            ErrorMessage &= "CrypKey Status: " & vbNewLine & LocalCryptkeyStatus & vbNewLine
                        Case GlobalMod.protectmodeEnum.protectmodeELicense
                            ErrorOption = 2
                            ErrorMessage &= "A cloud elicense was used the last time " & GlobalMod.AFTAppName & " was accessed.  "
                            ErrorMessage &= "eLicense Status: " & vbNewLine & LocalELicenseStatus & vbNewLine
                        Case Else
                            ErrorOption = 4
                    End Select
                    ErrorMessage &= " You may be able to get more information about the problem." & vbNewLine & vbNewLine & "What would you like to do?"
                    LocalOptionForm = New GeneralOptionsForm
                    With LocalOptionForm
                        .Text = "License Error"
                        .LBL_GeneralOptions.Text = ErrorMessage
                        ' The form shows four options and OptChosen is zero-based. 0 is USB
                        ' diagnostics, 1 is CrypKey, 2 is eLicense and 3 (NumOptions) is quit.
                        ' Cancelling the dialog is treated as choosing 3.
                        NumOptions = 3
                        .NumOptions = NumOptions + 1
                        .OPT_GeneralOptions_Option1.Text = "View additional USB key information"
                        .OPT_GeneralOptions_Option2.Text = "View Crypkey information"
                        .OPT_GeneralOptions_Option3.Text = "View eLicense information"
                        .OPT_GeneralOptions_Option4.Text = "Just quit"
                        Select ErrorOption
                            Case 0
                                .OPT_GeneralOptions_Option1.Checked = True
                            Case 1
                                .OPT_GeneralOptions_Option2.Checked = True
                            Case 2
                                .OPT_GeneralOptions_Option3.Checked = True
                            Case Else
                                .OPT_GeneralOptions_Option4.Checked = True
                        End Select
                        .ShowRemember = False
                        .ShowHelp = False
                        LocRetval = .ShowDialog()
                        If LocRetval = System.Windows.Forms.DialogResult.OK Then
                            ErrorOption = .OptChosen
                        Else
                            ErrorOption = NumOptions
                            MsgBox(GlobalMod.AFTAppName & " will now shut down.", MsgBoxStyle.Critical, GlobalMod.AFTAppName)
                        End If
                    End With
                    ' The quit choice does nothing here. It falls through to the Quit call after
                    ' the branches, like the other choices.
                    If ErrorOption = NumOptions Then    'Close program
                    ElseIf ErrorOption = 0 Then          'More info on standard USB key
                        If Not (GlobalMod.FormGlobalMesssage Is Nothing) Then
                            GlobalMod.FormGlobalMesssage.LBL_Info.Text = "Performing USB key diagnostics. Please wait."
                            GlobalMod.FormGlobalMesssage.LBL_Info.ForeColor = System.Drawing.Color.Blue
                        End If
                        ' DoEvents lets the message label repaint before the USB diagnostics
                        ' start, since they may take a while.
                        System.Windows.Forms.Application.DoEvents()
                        ShowUSBKeyDiag(USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumArrow, LocalKeyType)

                    ElseIf ErrorOption = 1 Then      'Check Crypkey
                        If MsgBox("Do you want to search for a valid CrypKey License?", MsgBoxStyle.YesNo) = vbYes Then
                            'Try to find out the last place used for a crypkey
                            LocalString = PathObj(PathEnumN.ProgramDataFolder).CurrentPath & "\AFTCrypkeyManagementUtility.exe"
                            ' This loop keeps looking for AFTCrypkeyManagementUtility.exe, first
                            ' in the program data folder and then wherever the user browses to.
                            ' Once the file exists, the utility is started minimized with /D and
                            ' the application folder. Every exit from the loop goes through
                            ' StartCodeLabel1 to the final Quit call.
                            While 1 = 1
                                If FileExists(LocalString) Then
                                    Shell("""" & LocalString & """ /D " & My.Application.Info.DirectoryPath, AppWinStyle.MinimizedFocus, False)
                                    Quit(LocalQuit, True)
                                    GoTo StartCodeLabel1
                                End If
                                ' Any answer other than Yes, whether No or Cancel, shows the
                                ' CrypKey diagnostics and stops searching.
                                If MsgBox("Can't find the CrypKeyManagementUtility.exe. " & vbNewLine & " Please run the Copy Protection Setup for CrypKey (install option)." & vbNewLine & vbNewLine & " If you have already run the copy protection setup for CrypKey  would you like to browse for the AFTCrypkeyManagementUtility.exe?", MsgBoxStyle.YesNoCancel) <> vbYes Then
                                    ShowMoreInfo(2, LocalCryptkeyError)
                                    GoTo StartCodeLabel1
                                End If
                                LocalForm = GlobalMod.FORMMDI.CMDialogOpen
                                With LocalForm
                                    .CheckPathExists = True
                                    .ShowHelp = True
                                    .Title = "Open CrypKeyManagementUtility.exe"
                                    .Filter = "AFTCrypkeyManagementUtility.exe|AFTCrypkeyManagementUtility.exe"
                                    .FilterIndex = 1
                                    .DefaultExt = "exe"
                                    .FileName = "*.exe"
                                    LocRetval = .ShowDialog()
                                    ' An empty FileName is treated as a cancelled dialog. Any
                                    ' other name becomes the new candidate, and FileExists is
                                    ' checked on it at the top of the loop.
                                    If .FileName = "" Then
                                        ShowMoreInfo(2, LocalCryptkeyError)
                                        GoTo StartCodeLabel1  'cancel pressed on the open dialog
                                    Else
                                        LocalString = .FileName  'Found a file with the filename
                                    End If
                                End With
                            End While
StartCodeLabel1:
                        Else
                            ShowMoreInfo(2, LocalCryptkeyError)
                        End If
                    ElseIf ErrorOption = 2 Then     'Run AFTeLicenseManager.exe
                        ' When the registration file is invalid, the user can activate the
                        ' eLicense. An OK result restarts the whole check loop without quitting,
                        ' so the new activation is picked up at once.
                        If elValidRegistrationFile = False Then
                            If MsgBox("Registration file not found or invalid.  Do you want to try to activate the eLicense?", MsgBoxStyle.YesNo) = vbYes Then
                                LocalELManager = New eLManager
                                LocalELManager.FormUsage = eLManager.FormUsageEnum.Activate
                                If LocalELManager.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                    'The user pressed close so retry to license cloud app
                                    Continue While
                                End If
                            Else
                                ShowMoreInfo(5, LocalELicenseError)
                            End If
                        Else
                            ShowMoreInfo(5, LocalELicenseError)
                        End If
                    End If
                    ' Quit is asked with True when AllJctTypeObj is Nothing. If it sets LocalQuit,
                    ' the checks start again from the top; otherwise End terminates the process
                    ' immediately, without normal form shutdown.
                    Quit(LocalQuit, IIf(AllJctTypeObj Is Nothing, True, False))
                    If LocalQuit Then Continue While
                    End
                End If
                Exit While
            End If
        End While
        ' AppProtectionID is normally the AKSILvl reported by the key or CrypKey check. An
        ' eLicense replaces it with the eLicense code from elMod.
        AppProtectionID = CStr(AKSILvl)
        If ProtectionMode = GlobalMod.protectmodeEnum.protectmodeELicense Then
            AppProtectionID = elMod.elLicenseCode
        End If
        ' Only a first check that found a license in EXE_Mode with user logging enabled adds the
        ' current user to the application log file. AKSNumber and AKSILvl from the mechanism that
        ' succeeded are recorded.
        If EXE_Mode And LogUsersToFile And CheckType = 0 And ProtectionMode <> GlobalMod.protectmodeEnum.protectmodeNoProtection Then 'This is an autoforte log file so adding a user
            AddCurrentUser(logfileTypeEnum.logfileApp, AKSNumber, AKSILvl)
        End If
    End Sub
    ''' <summary>
    ''' This function checks protection for the XTSDataLibrary
    ''' </summary>
    ''' <param name="CheckType">0=run object 1=Start application 2=Exit application</param>
    ''' <param name="ReturnMessage">String to be passed back to main application for error messsage</param>
    ''' <param name="ShowMessage">Show error message </param>
    ''' <remarks></remarks>
    Public Sub CheckXTSProtection(ByVal CheckType As Integer, ByRef ReturnMessage As String, Optional ByRef ShowMessage As Boolean = True, Optional ByRef GetUSBKeyInfo As Boolean = True)
        Dim LocalKeyProMode As cccheckEnum
        Dim LocalCryptkeyError As String
        Dim LocalCryptkeyStatus As String
        Dim LocalUSBkeyError As String
        Dim LocalELicenseError As String
        Dim LocalELicenseStatus As String
        Dim LocalFileNum As Integer
        Dim LOc_ProtecionMode As protectmodeEnum  'local protection mode

        Dim AKSNumber As Integer
        Dim AKSILvl As Integer
        Dim AKSHasplvl As Integer
        Dim LocalKeyType As aftHASPKeyType               'Type of key

        ' In EXE_Mode, errors are skipped line by line, so a failing key or eLicense call acts
        ' like "not found" and the search continues.
        If EXE_Mode Then On Error Resume Next
        While 1 = 1
            ReturnMessage = ""
            LOc_ProtecionMode = protectmodeEnum.protectmodeNoProtection
            If (GlobalMod.ProtectionModeXTS = GlobalMod.protectmodeEnum.protectmodeUSBKey Or GlobalMod.ProtectionModeXTS = GlobalMod.protectmodeEnum.protectmodeNoProtection) _
                And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then                 'First check USB key if needed
                ' GetUSBKeyInfo is passed through from the caller. ReCheckProtectionOnTime passes
                ' False and FindValidModuleProtection passes True.
                LogIntoUSBKey(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumAroXTS, LocalUSBkeyError, LocalKeyProMode, AKSHasplvl, LocalKeyType, AKSNumber, AKSILvl, GetUSBKeyInfo)
                If LocalKeyProMode = cccheckEnum.cccheckTokenFound Then LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeUSBKey
                If GlobalMod.DebugTokens Then
                    LocalFileNum = FreeFile()
                    FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                    PrintLine(LocalFileNum, "  USBKeyStatus= " & CStr(LocalKeyProMode))
                    PrintLine(LocalFileNum, "  USBKeyError = " & CStr(AKSHasplvl))
                    PrintLine(LocalFileNum, "  ProtectMode = " & CStr(LOc_ProtecionMode))
                    FileClose(LocalFileNum)
                End If
            End If
            If (GlobalMod.ProtectionModeXTS = GlobalMod.protectmodeEnum.protectmodeCrypKey Or GlobalMod.ProtectionModeXTS = GlobalMod.protectmodeEnum.protectmodeNoProtection) _
                And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then           'Then check for Crypkey
                If CrypKeycontrol.CheckCrypKey(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumAroXTS, LocalCryptkeyError, LocalCryptkeyStatus, AKSNumber, AKSILvl) Then LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeCrypKey Else LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
            End If
            If (GlobalMod.ProtectionModeXTS = GlobalMod.protectmodeEnum.protectmodeELicense Or GlobalMod.ProtectionModeXTS = GlobalMod.protectmodeEnum.protectmodeNoProtection) _
                And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then                 'Then check for eLicense
                If CheckELicense(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumAroXTS, LocalELicenseError, LocalELicenseStatus) Then LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeELicense Else LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
            End If

            ' Like the Chempak check, a seminar application overrides any key result with Seminar
            ' when AppRD is not above SemRD.
            If GlobalMod.SeminarInstall And GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeSeminar Then
                If CLong(AppRD) <= CLong(SemRD) Then LOc_ProtecionMode = protectmodeEnum.protectmodeSeminar
                If GlobalMod.DebugTokens Then
                    LocalFileNum = FreeFile()
                    FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                    PrintLine(LocalFileNum, "  XTS ProType = " & CStr(LOc_ProtecionMode))
                    FileClose(LocalFileNum)
                End If
            End If
            ' Example: ProtectionModeXTS is CrypKey and CrypKey fails. The expression is True, so
            ' the mode is cleared and the next pass tries USB, CrypKey and eLicense. With the mode
            ' now NoProtection, that second pass always exits.
            If (GlobalMod.ProtectionModeXTS <> GlobalMod.protectmodeEnum.protectmodeNoProtection And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection) = False Then Exit While
            GlobalMod.ProtectionModeXTS = GlobalMod.protectmodeEnum.protectmodeNoProtection
            If GlobalMod.DebugTokens Then
                LocalFileNum = FreeFile()
                FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                PrintLine(LocalFileNum, "  ***** Rechecking all protection types for XTS *****")
                FileClose(LocalFileNum)
            End If
        End While
        ' When nothing is found, the module is disabled and marked NotAvailable for every
        ' CheckType. ProtectionModeXTS is not changed here, and after a retry pass it is already
        ' NoProtection.
        If LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then 'Found no protection so set all variables to no protection
            GlobalMod.XTSTotkenState = GlobalMod.copyproStateEnum.copyproStateNotAvailable
            GlobalMod.XTSEnabled = False
            If ShowMessage Then
            End If
        Else
            ' CheckType 0 checks the license out and enables the module, and 2 marks it
            ' NotCheckedOut. A recheck (1) leaves the state alone. In every case the found mode is
            ' remembered for the next call.
            If CheckType = 0 Then
                GlobalMod.XTSTotkenState = GlobalMod.copyproStateEnum.copyproStateCheckedOut
                GlobalMod.XTSEnabled = True
            ElseIf CheckType = 2 Then  'Check type is closedown check
                GlobalMod.XTSTotkenState = GlobalMod.copyproStateEnum.copyproStateNotCheckedOut
            End If
            GlobalMod.ProtectionModeXTS = LOc_ProtecionMode
        End If
        If GlobalMod.DebugTokens And LOc_ProtecionMode <> GlobalMod.protectmodeEnum.protectmodeHardwareKey Then
            LocalFileNum = FreeFile()
            FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
            PrintLine(LocalFileNum, "  XTSTokenSt  = " & CStr(GlobalMod.XTSTotkenState))
            PrintLine(LocalFileNum, "  XTSEnabled  = " & CStr(GlobalMod.XTSEnabled))
            FileClose(LocalFileNum)
        End If
        ' A user is logged only when a first check found a license for this module.
        If EXE_Mode And LogUsersToFile And CheckType = 0 And LOc_ProtecionMode <> GlobalMod.protectmodeEnum.protectmodeNoProtection Then 'This is an autoforte log file so adding a user
            AddCurrentUser(logfileTypeEnum.logfileXTS, AKSNumber, AKSILvl)
        End If
    End Sub
    ''' <summary>
    ''' This function checks protection for the GSCDataLibrary
    ''' </summary>
    ''' <param name="CheckType">0=run object 1=Start application 2=Exit application</param>
    ''' <param name="ReturnMessage">String to be passed back to main application for error messsage</param>
    ''' <param name="ShowMessage">Show error message </param>
    ''' <remarks></remarks>
    Public Sub CheckGSCProtection(ByVal CheckType As Integer, ByRef ReturnMessage As String, Optional ByRef ShowMessage As Boolean = True, Optional ByRef GetUSBKeyInfo As Boolean = True)
        Dim LocalKeyProMode As cccheckEnum
        Dim LocalCryptkeyError As String
        Dim LocalCryptkeyStatus As String
        Dim LocalUSBkeyError As String
        Dim LocalELicenseError As String
        Dim LocalELicenseStatus As String
        Dim LocalFileNum As Integer
        Dim LOc_ProtecionMode As protectmodeEnum  'local protection mode

        Dim AKSNumber As Integer
        Dim AKSILvl As Integer
        Dim AKSHasplvl As Integer
        Dim LocalKeyType As aftHASPKeyType               'Type of key

        If EXE_Mode Then On Error Resume Next
        While 1 = 1
            ReturnMessage = ""
            LOc_ProtecionMode = protectmodeEnum.protectmodeNoProtection
            ' The USB key is tried first, and only when the remembered GSC mode is USBKey or none.
            ' A CrypKey- or eLicense-licensed module therefore does not touch the key on a
            ' recheck.
            If (GlobalMod.ProtectionModeGSC = GlobalMod.protectmodeEnum.protectmodeUSBKey Or GlobalMod.ProtectionModeGSC = GlobalMod.protectmodeEnum.protectmodeNoProtection) _
                And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then                 'First check USB key if needed
                LogIntoUSBKey(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumAroGSC, LocalUSBkeyError, LocalKeyProMode, AKSHasplvl, LocalKeyType, AKSNumber, AKSILvl, GetUSBKeyInfo)
                If LocalKeyProMode = cccheckEnum.cccheckTokenFound Then LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeUSBKey
                If GlobalMod.DebugTokens Then
                    LocalFileNum = FreeFile()
                    FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                    PrintLine(LocalFileNum, "  USBKeyStatus= " & CStr(LocalKeyProMode))
                    PrintLine(LocalFileNum, "  USBKeyError = " & CStr(AKSHasplvl))
                    PrintLine(LocalFileNum, "  ProtectMode = " & CStr(LOc_ProtecionMode))
                    FileClose(LocalFileNum)
                End If
            End If
            If (GlobalMod.ProtectionModeGSC = GlobalMod.protectmodeEnum.protectmodeCrypKey Or GlobalMod.ProtectionModeGSC = GlobalMod.protectmodeEnum.protectmodeNoProtection) _
                And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then           'Then check for Crypkey
                If CrypKeycontrol.CheckCrypKey(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumAroGSC, LocalCryptkeyError, LocalCryptkeyStatus, AKSNumber, AKSILvl) Then LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeCrypKey Else LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
            End If
            If (GlobalMod.ProtectionModeGSC = GlobalMod.protectmodeEnum.protectmodeELicense Or GlobalMod.ProtectionModeGSC = GlobalMod.protectmodeEnum.protectmodeNoProtection) _
                And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then                 'Then check for eLicense
                If CheckELicense(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumAroGSC, LocalELicenseError, LocalELicenseStatus) Then LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeELicense Else LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
            End If

            ' The override depends on the application's ProtectionMode being Seminar, not on the
            ' GSC mode.
            If GlobalMod.SeminarInstall And GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeSeminar Then
                If CLong(AppRD) <= CLong(SemRD) Then LOc_ProtecionMode = protectmodeEnum.protectmodeSeminar
                If GlobalMod.DebugTokens Then
                    LocalFileNum = FreeFile()
                    FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                    PrintLine(LocalFileNum, "  GSC ProType = " & CStr(LOc_ProtecionMode))
                    FileClose(LocalFileNum)
                End If
            End If
            ' After a failed first pass under a remembered mode, the GSC mode is cleared and all
            ' mechanisms are tried once more. A module that started with no remembered mode gets a
            ' single pass.
            If (GlobalMod.ProtectionModeGSC <> GlobalMod.protectmodeEnum.protectmodeNoProtection And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection) = False Then Exit While
            GlobalMod.ProtectionModeGSC = GlobalMod.protectmodeEnum.protectmodeNoProtection
            If GlobalMod.DebugTokens Then
                LocalFileNum = FreeFile()
                FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                PrintLine(LocalFileNum, "  ***** Rechecking all protection types for GSC *****")
                FileClose(LocalFileNum)
            End If
        End While
        ' A failure disables GSC for any CheckType. The GSCEnabled test in ReCheckProtectionOnTime
        ' then skips this module on later rechecks.
        If LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then 'Found no protection so set all variables to no protection
            GlobalMod.GSCTotkenState = GlobalMod.copyproStateEnum.copyproStateNotAvailable
            GlobalMod.GSCEnabled = False
            If ShowMessage Then
            End If
        Else
            ' CheckType 0 enables GSC and marks it checked out, which is the state
            ' ReCheckProtectionOnTime requires before rechecking it. FindValidModuleProtection
            ' passes 2, which marks a found license NotCheckedOut instead.
            If CheckType = 0 Then
                GlobalMod.GSCTotkenState = GlobalMod.copyproStateEnum.copyproStateCheckedOut
                GlobalMod.GSCEnabled = True
            ElseIf CheckType = 2 Then  'Check type is closedown check
                GlobalMod.GSCTotkenState = GlobalMod.copyproStateEnum.copyproStateNotCheckedOut
            End If
            GlobalMod.ProtectionModeGSC = LOc_ProtecionMode
        End If
        If GlobalMod.DebugTokens And LOc_ProtecionMode <> GlobalMod.protectmodeEnum.protectmodeHardwareKey Then
            LocalFileNum = FreeFile()
            FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
            PrintLine(LocalFileNum, "  GSCTokenSt  = " & CStr(GlobalMod.GSCTotkenState))
            PrintLine(LocalFileNum, "  GSCEnabled  = " & CStr(GlobalMod.GSCEnabled))
            FileClose(LocalFileNum)
        End If
        ' A user is logged only when a first check found a GSC license.
        If EXE_Mode And LogUsersToFile And CheckType = 0 And LOc_ProtecionMode <> GlobalMod.protectmodeEnum.protectmodeNoProtection Then 'This is an autoforte log file so adding a user
            AddCurrentUser(logfileTypeEnum.logfileGSC, AKSNumber, AKSILvl)
        End If
    End Sub
    ''' <summary>
    ''' Same sequence and outcomes as CheckXTSProtection, using ProtectionModeAPS, the APS product
    ''' number and the APS token state, enabled flag and log file.
    ''' </summary>
    Public Sub CheckAPSProtection(ByVal CheckType As Integer, ByRef ReturnMessage As String, Optional ByRef ShowMessage As Boolean = True, Optional ByRef GetUSBKeyInfo As Boolean = True)
        Dim LocalKeyProMode As cccheckEnum
        Dim LocalCryptkeyError As String
        Dim LocalCryptkeyStatus As String
        Dim LocalUSBkeyError As String
        Dim LocalELicenseError As String
        Dim LocalELicenseStatus As String
        Dim LocalFileNum As Integer
        Dim LOc_ProtecionMode As protectmodeEnum  'local protection mode

        Dim AKSNumber As Integer
        Dim AKSILvl As Integer
        Dim AKSHasplvl As Integer
        Dim LocalKeyType As aftHASPKeyType               'Type of key

        If EXE_Mode Then On Error Resume Next
        While 1 = 1
            ReturnMessage = ""
            LOc_ProtecionMode = protectmodeEnum.protectmodeNoProtection
            ' The USB step runs only when the remembered APS mode is USBKey or none.
            ' LocalKeyProMode is tested right after the call, so a found key makes the CrypKey and
            ' eLicense steps skip.
            If (GlobalMod.ProtectionModeAPS = GlobalMod.protectmodeEnum.protectmodeUSBKey Or GlobalMod.ProtectionModeAPS = GlobalMod.protectmodeEnum.protectmodeNoProtection) _
                And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then                 'First check USB key if needed
                LogIntoUSBKey(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumAroAPS, LocalUSBkeyError, LocalKeyProMode, AKSHasplvl, LocalKeyType, AKSNumber, AKSILvl, GetUSBKeyInfo)
                If LocalKeyProMode = cccheckEnum.cccheckTokenFound Then LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeUSBKey
                If GlobalMod.DebugTokens Then
                    LocalFileNum = FreeFile()
                    FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                    PrintLine(LocalFileNum, "  USBKeyStatus= " & CStr(LocalKeyProMode))
                    PrintLine(LocalFileNum, "  USBKeyError = " & CStr(AKSHasplvl))
                    PrintLine(LocalFileNum, "  ProtectMode = " & CStr(LOc_ProtecionMode))
                    FileClose(LocalFileNum)
                End If
            End If
            If (GlobalMod.ProtectionModeAPS = GlobalMod.protectmodeEnum.protectmodeCrypKey Or GlobalMod.ProtectionModeAPS = GlobalMod.protectmodeEnum.protectmodeNoProtection) _
                And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then           'Then check for Crypkey
                If CrypKeycontrol.CheckCrypKey(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumAroAPS, LocalCryptkeyError, LocalCryptkeyStatus, AKSNumber, AKSILvl) Then LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeCrypKey Else LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
            End If
            If (GlobalMod.ProtectionModeAPS = GlobalMod.protectmodeEnum.protectmodeELicense Or GlobalMod.ProtectionModeAPS = GlobalMod.protectmodeEnum.protectmodeNoProtection) _
                And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then                 'Then check for eLicense
                If CheckELicense(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumAroAPS, LocalELicenseError, LocalELicenseStatus) Then LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeELicense Else LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
            End If

            ' A seminar application overrides the APS result in the same way as for the other
            ' modules.
            If GlobalMod.SeminarInstall And GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeSeminar Then
                If CLong(AppRD) <= CLong(SemRD) Then LOc_ProtecionMode = protectmodeEnum.protectmodeSeminar
                If GlobalMod.DebugTokens Then
                    LocalFileNum = FreeFile()
                    FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                    PrintLine(LocalFileNum, "  APS ProType = " & CStr(LOc_ProtecionMode))
                    FileClose(LocalFileNum)
                End If
            End If
            ' The loop exits when a mechanism was found or no mode had been remembered. Otherwise
            ' the APS mode is cleared and one more full search follows.
            If (GlobalMod.ProtectionModeAPS <> GlobalMod.protectmodeEnum.protectmodeNoProtection And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection) = False Then Exit While
            GlobalMod.ProtectionModeAPS = GlobalMod.protectmodeEnum.protectmodeNoProtection
            If GlobalMod.DebugTokens Then
                LocalFileNum = FreeFile()
                FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                PrintLine(LocalFileNum, "  ***** Rechecking all protection types for APS *****")
                FileClose(LocalFileNum)
            End If

        End While 'Check for protection mode

        ' Not found: APS is disabled and NotAvailable regardless of CheckType, so the start-up
        ' module list shows it as having no license.
        If LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then 'Found no protection so set all variables to no protection
            GlobalMod.APSTotkenState = GlobalMod.copyproStateEnum.copyproStateNotAvailable
            GlobalMod.APSEnabled = False
            If ShowMessage Then
            End If
        Else
            ' CheckType 0 checks APS out and enables it, and CheckType 2 marks it NotCheckedOut. A
            ' recheck changes only the remembered mode.
            If CheckType = 0 Then
                GlobalMod.APSTotkenState = GlobalMod.copyproStateEnum.copyproStateCheckedOut
                GlobalMod.APSEnabled = True
            ElseIf CheckType = 2 Then  'Check type is closedown check
                GlobalMod.APSTotkenState = GlobalMod.copyproStateEnum.copyproStateNotCheckedOut
            End If
            GlobalMod.ProtectionModeAPS = LOc_ProtecionMode
        End If
        If GlobalMod.DebugTokens And LOc_ProtecionMode <> GlobalMod.protectmodeEnum.protectmodeHardwareKey Then
            LocalFileNum = FreeFile()
            FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
            PrintLine(LocalFileNum, "  APSTokenSt  = " & CStr(GlobalMod.APSTotkenState))
            PrintLine(LocalFileNum, "  APSEnabled  = " & CStr(GlobalMod.APSEnabled))
            FileClose(LocalFileNum)
        End If
        ' A user is logged only when a first check found an APS license.
        If EXE_Mode And LogUsersToFile And CheckType = 0 And LOc_ProtecionMode <> GlobalMod.protectmodeEnum.protectmodeNoProtection Then 'This is an autoforte log file so adding a user 
            AddCurrentUser(logfileTypeEnum.logfileAPS, AKSNumber, AKSILvl)
        End If
    End Sub
    ''' <summary>
    ''' Same sequence and outcomes as CheckXTSProtection, using ProtectionModeANS, the ANS product
    ''' number and the ANS token state, enabled flag and log file.
    ''' </summary>
    Public Sub CheckANSProtection(ByVal CheckType As Integer, ByRef ReturnMessage As String, Optional ByRef ShowMessage As Boolean = True, Optional ByRef GetUSBKeyInfo As Boolean = True)
        Dim LocalKeyProMode As cccheckEnum
        Dim LocalCryptkeyError As String
        Dim LocalCryptkeyStatus As String
        Dim LocalUSBkeyError As String
        Dim LocalELicenseError As String
        Dim LocalELicenseStatus As String
        Dim LocalFileNum As Integer
        Dim LOc_ProtecionMode As protectmodeEnum  'local protection mode

        Dim AKSNumber As Integer
        Dim AKSILvl As Integer
        Dim AKSHasplvl As Integer
        Dim LocalKeyType As aftHASPKeyType               'Type of key

        If EXE_Mode Then On Error Resume Next
        While 1 = 1
            ReturnMessage = ""
            LOc_ProtecionMode = protectmodeEnum.protectmodeNoProtection
            ' The USB step runs only when the remembered ANS mode is USBKey or none. Success sets
            ' the local mode so the later steps are skipped.
            If (GlobalMod.ProtectionModeANS = GlobalMod.protectmodeEnum.protectmodeUSBKey Or GlobalMod.ProtectionModeANS = GlobalMod.protectmodeEnum.protectmodeNoProtection) _
                And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then                 'First check USB key if needed
                LogIntoUSBKey(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumAroANS, LocalUSBkeyError, LocalKeyProMode, AKSHasplvl, LocalKeyType, AKSNumber, AKSILvl, GetUSBKeyInfo)
                If LocalKeyProMode = cccheckEnum.cccheckTokenFound Then LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeUSBKey
                If GlobalMod.DebugTokens Then
                    LocalFileNum = FreeFile()
                    FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                    PrintLine(LocalFileNum, "  USBKeyStatus= " & CStr(LocalKeyProMode))
                    PrintLine(LocalFileNum, "  USBKeyError = " & CStr(AKSHasplvl))
                    PrintLine(LocalFileNum, "  ProtectMode = " & CStr(LOc_ProtecionMode))
                    FileClose(LocalFileNum)
                End If
            End If
            If (GlobalMod.ProtectionModeANS = GlobalMod.protectmodeEnum.protectmodeCrypKey Or GlobalMod.ProtectionModeANS = GlobalMod.protectmodeEnum.protectmodeNoProtection) _
                And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then           'Then check for Crypkey
                If CrypKeycontrol.CheckCrypKey(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumAroANS, LocalCryptkeyError, LocalCryptkeyStatus, AKSNumber, AKSILvl) Then LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeCrypKey Else LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
            End If
            If (GlobalMod.ProtectionModeANS = GlobalMod.protectmodeEnum.protectmodeELicense Or GlobalMod.ProtectionModeANS = GlobalMod.protectmodeEnum.protectmodeNoProtection) _
                And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then                 'Then check for eLicense
                If CheckELicense(CheckType, USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumAroANS, LocalELicenseError, LocalELicenseStatus) Then LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeELicense Else LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection
            End If

            ' A seminar application overrides the ANS result in the same way as for the other
            ' modules.
            If GlobalMod.SeminarInstall And GlobalMod.ProtectionMode = GlobalMod.protectmodeEnum.protectmodeSeminar Then
                If CLong(AppRD) <= CLong(SemRD) Then LOc_ProtecionMode = protectmodeEnum.protectmodeSeminar
                If GlobalMod.DebugTokens Then
                    LocalFileNum = FreeFile()
                    FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                    PrintLine(LocalFileNum, "  ANS ProType = " & CStr(LOc_ProtecionMode))
                    FileClose(LocalFileNum)
                End If
            End If
            ' The loop exits when a mechanism was found or no mode had been remembered. Otherwise
            ' the ANS mode is cleared and one more full search follows.
            If (GlobalMod.ProtectionModeANS <> GlobalMod.protectmodeEnum.protectmodeNoProtection And LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection) = False Then Exit While
            GlobalMod.ProtectionModeANS = GlobalMod.protectmodeEnum.protectmodeNoProtection
            If GlobalMod.DebugTokens Then
                LocalFileNum = FreeFile()
                FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
                PrintLine(LocalFileNum, "  ***** Rechecking all protection types for ANS *****")
                FileClose(LocalFileNum)
            End If

        End While 'Check for protection mode
        ' Not found: ANS is disabled and NotAvailable regardless of CheckType.
        If LOc_ProtecionMode = GlobalMod.protectmodeEnum.protectmodeNoProtection Then 'Found no protection so set all variables to no protection
            GlobalMod.ANSTotkenState = GlobalMod.copyproStateEnum.copyproStateNotAvailable
            GlobalMod.ANSEnabled = False
            If ShowMessage Then
            End If
        Else
            ' CheckType 0 checks ANS out and enables it, and CheckType 2 marks it NotCheckedOut. A
            ' recheck changes only the remembered mode.
            If CheckType = 0 Then
                GlobalMod.ANSTotkenState = GlobalMod.copyproStateEnum.copyproStateCheckedOut
                GlobalMod.ANSEnabled = True
            ElseIf CheckType = 2 Then  'Check type is closedown check
                GlobalMod.ANSTotkenState = GlobalMod.copyproStateEnum.copyproStateNotCheckedOut
            End If
            GlobalMod.ProtectionModeANS = LOc_ProtecionMode
        End If
        If GlobalMod.DebugTokens And LOc_ProtecionMode <> GlobalMod.protectmodeEnum.protectmodeHardwareKey Then
            LocalFileNum = FreeFile()
            FileOpen(LocalFileNum, CommonFiles.BuildFilePath("Token.dbg"), OpenMode.Append)
            PrintLine(LocalFileNum, "  ANSTokenSt  = " & CStr(GlobalMod.ANSTotkenState))
            PrintLine(LocalFileNum, "  ANSEnabled  = " & CStr(GlobalMod.ANSEnabled))
            FileClose(LocalFileNum)
        End If
        ' A user is logged only when a first check found an ANS license.
        If EXE_Mode And LogUsersToFile And CheckType = 0 And LOc_ProtecionMode <> GlobalMod.protectmodeEnum.protectmodeNoProtection Then 'This is an autoforte log file so adding a user 
            AddCurrentUser(logfileTypeEnum.logfileANS, AKSNumber, AKSILvl)
        End If
    End Sub
    ''' <summary>
    ''' Reads the first line of the given file and decrypts it with ENCRYP key 2. It keeps the text
    ''' up to and including the third "|", appends "00000000|" and a six-digit checksum, then
    ''' encrypts the result and overwrites the file with it.
    ''' </summary>
    Private Sub InvalidateBypassFile(ByRef FileName As String)
        'NO LONGER USED
        'This routine writes over the data in the old FORTE.693 file to ensure that it is no longe a valid file
        Dim LocalFileNum As Integer
        Dim LocalReadLine As String
        Dim LocalString As String
        Dim LocalSum, Loci, LocalPos As Integer

        'Now open up the Forte.693 file and read its content
        LocalFileNum = FreeFile()
        FileOpen(LocalFileNum, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        ' If the open fails, the handle is closed and the file is left untouched.
        If Err.Number <> 0 Then
            'Error couldn't open the file do nothing, don't crash
            Err.Clear()
            FileClose(LocalFileNum)
            Exit Sub
        End If
        LocalReadLine = LineInput(LocalFileNum)
        FileClose(LocalFileNum)

        'Now decode the file and write over its original content to prevent it from being an active file
        'Also find the position of the 3rd | delimiter
        LocalString = ENCRYP.Crypt("D", ENCRYP.GetKey(2), LocalReadLine)
        LocalPos = GetPosOfNthCharacter(LocalString, "|", 3)
        ' When there are fewer than three delimiters, or the position is out of range, the whole
        ' decrypted line is kept. Example: "a|b|c|d" keeps "a|b|c|", while "a|b" keeps "a|b".
        If LocalPos = 0 Or LocalPos > Len(LocalString) Then LocalPos = Len(LocalString) 'make sure we are not past the end of the string

        'Clear the line
        LocalString = Left(LocalString, LocalPos) 'Pull out portion of string we want to acutally use
        LocalString &= "00000000|"
        ' The checksum is the sum of the character codes of everything written before it,
        ' including the appended zeros and delimiter. It is formatted as six digits, so a sum of
        ' 1234 becomes "001234".
        For Loci = 1 To Len(LocalString)
            LocalSum = LocalSum + Asc(Mid(LocalString, Loci, 1))
        Next
        LocalString &= Format(LocalSum, "000000")

        LocalString = ENCRYP.Crypt("E", ENCRYP.GetKey(2), LocalString)
        LocalFileNum = FreeFile()
        FileOpen(LocalFileNum, FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
        PrintLine(LocalFileNum, LocalString)
        FileClose(LocalFileNum)
    End Sub
    ''' <summary>
    ''' Shows the diagnostic text in an InfoForm under a title chosen by InfoType 1 to 5; other
    ''' values get a placeholder title and no text. It always ends with the shutdown message box but
    ''' does not quit by itself. In CheckAppProtection the Quit call that follows decides that.
    ''' </summary>
    Private Sub ShowMoreInfo(ByRef InfoType As Integer, ByRef TokenMessage As String)
        Dim LocalForm As New InfoForm
        With LocalForm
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
            .ShowData(0, 0, True)
        End With
        LocalForm.ShowDialog()
        MsgBox(GlobalMod.AFTAppName & " will now shut down.", MsgBoxStyle.Critical, GlobalMod.AFTAppName)
    End Sub
    ''' <summary>
    ''' The last six characters are read as a number with Val, and everything before them is summed
    ''' by character code. Example: "AB|000255" gives 65+66+124 = 255, which matches, so the result
    ''' is -1. Strings of six characters or fewer, a zero sum, or a trailer that Val reads as 0 all
    ''' return 0.
    ''' </summary>
    Public Function CheckBypassString(ByVal ReadString As String) As Integer
        ''' <summary>
        ''' This function decrypts the bypass string  to see if there is protection
        ''' </summary>
        ''' <param name="ReadString">This is the string read in from the file</param>
        ''' <returns>-1 if the activation key is present, otherwise 0.</returns>
        ''' <remarks></remarks>
        Dim LocaSum, Loci As Integer
        Dim KeyCom As Integer
        KeyCom = Val(Right(ReadString, 6))
        For Loci = 1 To Len(ReadString) - 6
            LocaSum = LocaSum + Asc(Mid(ReadString, Loci, 1))
        Next
        If KeyCom = LocaSum And KeyCom > 0 Then
            CheckBypassString = -1
        Else
            CheckBypassString = 0
        End If
    End Function
    ''' <summary>
    ''' Combines two characters into a signed 16-bit value, with Hi as the high byte. A high byte
    ''' above 127 has its top bit cleared, and 32768 is subtracted from the total. Example: Hi code
    ''' 255 and Lo code 254 give 127*256+254-32768 = -2, while Hi 1 and Lo 2 give 258.
    ''' </summary>
    Public Function AddBytes(ByRef Hi As String, ByRef Lo As String) As Integer
        ''' <summary>
        ''' This a quick function to case back to an inter
        ''' </summary>
        ''' <param name="Hi">The High byte</param>
        ''' <param name="Lo">Low</param>
        ''' <remarks></remarks>
        Dim Temp1, Temp0, Total As Integer
        Temp0 = Asc(Lo)
        Temp1 = Asc(Hi)
        If Temp1 > 127 Then
            Temp1 = Temp1 And &H7F
            Total = Temp1 * 256 + Temp0
            Total = Total - 32768
        Else
            Total = 256 * Temp1 + Temp0
        End If
        AddBytes = Total
    End Function
    ''' <summary>
    ''' Returns the last two decimal digits of Feature as they appear in its ToSTR text. If ToSTR
    ''' gives "1234", the result is 34; a one-digit value such as 7 is returned unchanged.
    ''' </summary>
    Public Function GetProdFeature(ByRef Feature As Integer) As Integer
        ''' <summary>
        ''' This function Returns the desired set of digits from the provided Value.
        ''' </summary>
        ''' <param name="Feature">Provided Value</param>
        ''' <returns>Returns a integer value.</returns>
        ''' <remarks></remarks>
        Dim LocalString As String
        LocalString = ToSTR(Feature)
        If Len(LocalString) >= 2 Then
            LocalString = Right(LocalString, 2)
        End If
        GetProdFeature = Val(LocalString)
    End Function
    ''' <summary>
    ''' Values under 10 give the default 2. Otherwise the hundreds and above are kept by integer
    ''' division and scaled by 0.1, plus 0.000001. Example: 1234 becomes 12 and then about 1.2; 55
    ''' becomes 0 and returns only the small 0.000001 offset.
    ''' </summary>
    Public Function GetProdVer(ByRef Feature As Integer) As Single
        ''' <summary>
        ''' This function extracts the product 's version from the provided value.
        ''' </summary>
        ''' <param name="Feature">Provided value</param>
        ''' <returns>Returns the current version of the product in the form x.y</returns>
        ''' <remarks></remarks>
        Dim LocalTemp As Integer
        If Feature < 10 Then
            'No version number so set to default value
            GetProdVer = 2
        Else
            LocalTemp = Feature \ 100
            GetProdVer = 0.1 * LocalTemp + 0.000001
        End If
    End Function
    ''' <summary>
    ''' The Chempak flag takes priority over ModuleName. An empty ModuleName gives the generic
    ''' application text, and a non-empty one is appended after the application name.
    ''' </summary>
    Public Function WrongTokenText(Optional ByRef IsChempakToken As Boolean = False, Optional ByRef ModuleName As String = "") As String
        ''' <summary>
        ''' This function returns the wrong token msg.
        ''' </summary>
        ''' <param name="IsChempakToken">option boolean flag to identify chempak token</param>
        ''' <param name="ModuleName">option application module name text</param>
        ''' <returns> Returns the wrong token msg.</returns>
        ''' <remarks></remarks>
        Dim LocalMsg As String
        If IsChempakToken Then LocalMsg = "Found token, but it is not valid for Chempak." _
            Else If Len(ModuleName) > 0 Then LocalMsg = "Found token, but it is not valid for " & GlobalMod.AFTAppName & " " & ModuleName & "." _
            Else LocalMsg = "Found token, but it is not valid for " & GlobalMod.AFTAppName & "."
        WrongTokenText = LocalMsg
    End Function
    ''' <summary>
    ''' Returns a fixed contact string. It reads no state.
    ''' </summary>
    Private Function AFTContactInfo() As String
        Return "Northfield Systems: (555) 555-0100 TEL / (555) 555-0101 FAX / support@northfield.example"
    End Function
#End Region

    ' The entries of PathObj (set up in IOFILES) that the protection checks read.
    Friend Enum PathEnumN
        ProgramDataFolder = 14 'the CrypKey folder
        DebugTokenFile = 7 'temporary path of the protection checks
        ''' <summary>
        ''' Read by CheckChempakAvailability both for the folder path and as the base folder that
        ''' BuildFilePath uses to locate cp_ver.txt.
        ''' </summary>
        ChempakDataFolder = 9
    End Enum
End Module
