' Decides which licence mechanism (USB key, CrypKey, eLicense or a seminar install) unlocks the
' main application, each add-on module and the Chempak fluid library, and keeps the shared
' ProtectionMode fields, module token states and ChempakStatus in step with the result.
' CheckAppProtection runs first with CheckType 0, and its outcome seeds every module's mode. The
' module and Chempak checks then probe the mechanisms in a fixed USB, CrypKey, eLicense order,
' retrying across all of them when a remembered one fails. ReCheckProtectionOnTime is the periodic
' path: for key-based modes it reruns the same checks with CheckType 1 at most once a minute and
' restores the prior modes when the result differs. Failures either show diagnostics and end the
' process, or mark a module or Chempak as unavailable.
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Text
Imports System.IO
Module RightsManagement_Mod
  
  Private TimerMessageDisplayed As Boolean
  
  ''' <summary>
  ''' Status codes reported by the key checks; only cccheckTokenFound counts as success anywhere in
  ''' this module. Members without explicit values count up from -1, so cccheckNoDLLFile is 0,
  ''' cccheckNoToken 1, and so on up to cccheckExceededUsers at 6, while the last two are pinned at
  ''' 20 and 99.
  ''' </summary>
  Friend Enum cccheckEnum
    cccheckTokenFound = -1
    ''' <summary>
    ''' Being 0, this is also the value held by any unassigned cccheckEnum local, which is what
    ''' CheckAppProtection's status variable keeps when LogIntoUSBKey is never called.
    ''' </summary>
    cccheckNoDLLFile
    cccheckNoToken
    cccheckWrongToken
    cccheckWrongDLL
    cccheckTokenExpired
    cccheckWrongVersion
    cccheckExceededUsers
    cccheckUSBKeyChanged = 20
    cccheckUnknownTokenError = 99
  End Enum
  
  ''' <summary>
  ''' Set True only in ReCheckProtectionOnTime's eLicense failure branch, before the save prompt and
  ''' application exit.
  ''' </summary>
  Friend eLicenseErrorInProgress As Boolean = False
  
  ''' <summary>
  ''' Returns True when the current licence still holds. Token, seminar and CrypKey modes pass at
  ''' once, and eLicense refreshes its lease on every call. Network and USB keys are re-probed only
  ''' once 60 seconds have passed since SolveMod.ProtectCheckTime; calls in between pass without
  ''' touching the key. Any other mode, and a negative stored check time, leave CheckPassed False,
  ''' so the call returns False and resets the check time from GetSpecialOutputFlags(4, False).
  ''' </summary>
  Friend Function ReCheckProtectionOnTime() As Boolean
    
    ' In the compiled product a runtime error skips to the next statement instead of escaping;
    ' outside EXE_Mode errors propagate to the caller.
    If EXE_Mode = True Then On Error Resume Next
    
    Dim LocalCheckTime As Single
    Dim CheckType As Integer
    Dim NewProtectionMode As protectmodeEnum
    Dim LocalErrorMessage As String
    Dim CheckPassed As Boolean
    Dim CheckMode As Boolean
    Dim SaveProtectionMode As protectmodeEnum
    Dim QuitApp As Boolean
    
    ' The result starts False and is only set from CheckPassed at the very end, so the early
    ' eLicense shutdown path also reports False.
    ReCheckProtectionOnTime = False
    CheckPassed = False
    Select Case ProtectionMode
      
      Case protectmodeEnum.protectmodeToken, protectmodeEnum.protectmodeSeminar, protectmodeEnum.protectmodeCrypKey
        CheckPassed = True
      Case protectmodeEnum.protectmodeELicense
        ' elCheckLeaseFeatures refreshes the network checkout; on failure it fills
        ' LocalErrorMessage, which ends up at the bottom of the user message.
        If elCheckLeaseFeatures(LocalErrorMessage) = True Then
          CheckPassed = True
        Else
          'Turn off timer and set up to quit the application (no error recovery)
          FORMMDI.TIM_CrypKey.Stop()
          ' Both Stop and Enabled = False are applied before any modal UI, so the timer cannot
          ' tick again while the message and shutdown run.
          FORMMDI.TIM_CrypKey.Enabled = False
          eLicenseErrorInProgress = True 'log session end when ending
          Dim Msg As String
          Msg = "There was a problem refreshing your Network eLicense Checkout Time.  You will be prompted to save your model, then " & AppName &
              " will close.  This may have happened due to a loss of internet. " & vbCrLf & vbCrLf &
              "You can try to re-open " & AppName & ", or use the AFTeLicenseManager.exe to determine the license state." & vbCrLf & vbCrLf &
              "Error Desription: " & LocalErrorMessage
          
          ' The message is modal, so the save prompt and exit below only start after the user
          ' dismisses it.
          Common_Mod.ShowMessage(Msg, 0, MessageBoxIcon.Error)
          FORMMDI.DeactivateHelperForms(False)
          ' Quit offers to save the model and reports through QuitApp; ApplicationExiting is then
          ' flagged before Application.Exit closes the forms, and no recovery is attempted
          ' whatever Quit returns.
          Workspace_Mod.Quit(QuitApp, False)
          FORMMDI.ApplicationExiting = True
          System.Windows.Forms.Application.Exit()
        End If
      Case protectmodeEnum.protectmodeNetworkKey, protectmodeEnum.protectmodeUSBKey
        ' A negative ProtectCheckTime skips the recheck entirely and leaves CheckPassed False.
        If SolveMod.ProtectCheckTime < 0 Then
        Else
          ' Timer counts seconds since midnight, so the elapsed time is a plain difference
          ' corrected when midnight has passed: a last check at 86380 and a current time of 30
          ' give -86350, plus 86400 is 50 seconds, still under the 60-second interval.
          LocalCheckTime = Timer - SolveMod.ProtectCheckTime
          If LocalCheckTime < 0 Then LocalCheckTime = LocalCheckTime + 24 * 60 * 60 'Adjust for midnight
          ' The key is actually probed only after a full minute; earlier calls fall to the Else
          ' and pass.
          If LocalCheckTime >= 60 Then
            ' With DebugCheckTime on, each probe appends a block to Token.dbg holding the elapsed
            ' time, the fixed 60-second interval, the stored check time and the mode before the
            ' check.
            If DebugCheckTime = True Then
              Dim FileNum As Integer
              FileNum = FreeFile()
              FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
              PrintLine(FileNum, "===== Time Check Infrormation =====")
              PrintLine(FileNum, "Section Written: " & Now)
              PrintLine(FileNum, "  TempTime    = " & LocalCheckTime)
              PrintLine(FileNum, "  CheckInt    = " & 60)
              PrintLine(FileNum, "  ProChkTime  = " & SolveMod.ProtectCheckTime)
              PrintLine(FileNum, "  ProtectMode = " & ProtectionMode)
              FileClose(FileNum)
            End If
            
            ' The timestamp is reset before probing, so the next probe is a minute away whatever
            ' the outcome; a failure below overwrites it again.
            SolveMod.ProtectCheckTime = Timer
            ' CheckType 1 makes CheckAppProtection skip its full-retry loop and debug-file
            ' truncation, and makes the module checks leave their token state untouched on
            ' success.
            CheckType = 1 'Only check at start of app
            
            ' DebugTokens is saved here and restored after all checks, so periodic rechecks write
            ' key-level debug output only when DebugCheckTime asks for it.
            CheckMode = DebugTokens
            If DebugCheckTime = True Then
              DebugTokens = True
            Else
              DebugTokens = False
            End If
            ' The probe reports by changing the global ProtectionMode; comparing it with this
            ' saved copy is the success test, and on a mismatch the old mode is written back so
            ' the session keeps its mechanism while this call returns False.
            SaveProtectionMode = ProtectionMode
            ' TerminateOnError is passed as False, so a lost key never opens the licence-error
            ' dialog from here; GetUSBKeyInfo is False as well.
            CheckAppProtection(CheckType, LocalErrorMessage, False, False)
            If DebugCheckTime = True Then
              Dim FileNum As Integer
              FileNum = FreeFile()
              FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
              PrintLine(FileNum, "  NewProtMode = " & ProtectionMode)
              FileClose(FileNum)
            End If
            ' Any change counts as failure, including a switch to another working mechanism.
            If ProtectionMode = SaveProtectionMode Then
              CheckPassed = True
            Else
              CheckPassed = False
              ProtectionMode = SaveProtectionMode
            End If
            
            'Check the Module ones
            If GSCEnabled = True And GSCTotkenState = copyproStateEnum.copyproStateCheckedOut And CheckPassed = True Then
              ' Each module is rechecked only if it is enabled, currently checked out, and
              ' everything before it passed, so the first failure stops the chain. A failing
              ' module check also sets that module's token state to NotAvailable and disables it;
              ' only its mode is restored here.
              SaveProtectionMode = ProtectionModeGSC
              CheckGSCProtection(CheckType, LocalErrorMessage, False, False)
              If DebugCheckTime = True Then
                Dim FileNum As Integer
                FileNum = FreeFile()
                FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
                PrintLine(FileNum, "  NewGSCMode = " & ProtectionModeGSC)
                FileClose(FileNum)
              End If
              If ProtectionModeGSC <> SaveProtectionMode Then
                CheckPassed = False
                ProtectionModeGSC = SaveProtectionMode
              End If
            End If
            ' XTS follows the same pattern as GSC, with its own saved mode and the same CheckType
            ' 1.
            If XTSEnabled = True And XTSTotkenState = copyproStateEnum.copyproStateCheckedOut And CheckPassed = True Then
              SaveProtectionMode = ProtectionModeXTS
              CheckXTSProtection(CheckType, LocalErrorMessage, False, False)
              If DebugCheckTime = True Then
                Dim FileNum As Integer
                FileNum = FreeFile()
                FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
                PrintLine(FileNum, "  NewXTSMode = " & ProtectionModeXTS)
                FileClose(FileNum)
              End If
              If ProtectionModeXTS <> SaveProtectionMode Then
                CheckPassed = False
                ProtectionModeXTS = SaveProtectionMode
              End If
            End If
            ' APS uses the same enabled, checked-out and still-passing gate.
            If APSEnabled = True And APSTotkenState = copyproStateEnum.copyproStateCheckedOut And CheckPassed = True Then
              SaveProtectionMode = ProtectionModeAPS
              CheckAPSProtection(CheckType, LocalErrorMessage, False, False)
              If DebugCheckTime = True Then
                Dim FileNum As Integer
                FileNum = FreeFile()
                FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
                PrintLine(FileNum, "  NewAPSMode = " & ProtectionModeAPS)
                FileClose(FileNum)
              End If
              If ProtectionModeAPS <> SaveProtectionMode Then
                CheckPassed = False
                ProtectionModeAPS = SaveProtectionMode
              End If
            End If
            ' ANS is the last in the chain and is reached only if the main key and every earlier
            ' checked-out module passed.
            If ANSEnabled = True And ANSTotkenState = copyproStateEnum.copyproStateCheckedOut And CheckPassed = True Then
              SaveProtectionMode = ProtectionModeANS
              CheckANSProtection(CheckType, LocalErrorMessage, False, False)
              If DebugCheckTime = True Then
                Dim FileNum As Integer
                FileNum = FreeFile()
                FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
                PrintLine(FileNum, "  NewANSMode = " & ProtectionModeANS)
                FileClose(FileNum)
              End If
              If ProtectionModeANS <> SaveProtectionMode Then
                CheckPassed = False
                ProtectionModeANS = SaveProtectionMode
              End If
            End If
            ' Restores the caller's DebugTokens now that every probe has finished.
            DebugTokens = CheckMode
          Else
            ' Less than 60 seconds since the last probe is treated as a pass without contacting
            ' the key.
            CheckPassed = True
          End If
        End If
      Case Else
        'No protection
    End Select
    ' On any failure the stored check time is replaced by GetSpecialOutputFlags(4, False), and the
    ' result is appended to Token.dbg when DebugCheckTime is on.
    If CheckPassed = False Then
      SolveMod.ProtectCheckTime = GetSpecialOutputFlags(4, False)
      If DebugCheckTime = True Then
        Dim FileNum As Integer
        FileNum = FreeFile()
        FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
        PrintLine(FileNum, "  LocalStatus = " & CheckPassed)
        PrintLine(FileNum, "  NewProChkTim= " & SolveMod.ProtectCheckTime)
        FileClose(FileNum)
      End If
    End If
    
    ReCheckProtectionOnTime = CheckPassed
    
  End Function
  
  ''' <summary>
  ''' Mirrors a module's copyproStateEnum into its startup check box and status label. Unknown and
  ''' NotCheckedOut leave the box enabled with no label, and Requested and CheckedOut tick it.
  ''' NotAvailable and NotValid disable and untick it, with a salmon "No license available" tag in
  ''' the current language. A state outside these cases leaves the controls as they are.
  ''' </summary>
  Friend Sub SetModuleInfo(ByRef LocalModule As ModuleEnum,
                           ByRef LocalCheckBox As CheckBox,
                           ByRef LocalLabel As Label,
                           ByRef LocalState As copyproStateEnum)
    
    Select Case LocalState
      Case copyproStateEnum.copyproStateUnknown
        LocalLabel.Visible = False
        LocalLabel.Text = ""
        LocalCheckBox.Enabled = True
        LocalCheckBox.CheckState = CheckState.Unchecked
      Case copyproStateEnum.copyproStateRequested
        LocalLabel.Visible = True
        ' Requested shows the label with empty text on a transparent background.
        LocalLabel.Text = ""
        LocalLabel.BackColor = Color.Transparent
        LocalCheckBox.Enabled = True
        LocalCheckBox.CheckState = CheckState.Checked
      Case copyproStateEnum.copyproStateNotAvailable, copyproStateEnum.copyproStateNotValid
        LocalLabel.Visible = True
        ' The text comes from LanguageObj for the startup-control group, with the English phrase
        ' as the lookup string, and is wrapped in square brackets.
        LocalLabel.Text = "[" & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL,
                                                          "No license available") & "]"
        LocalLabel.BackColor = Color.Salmon
        LocalCheckBox.Enabled = False
        LocalCheckBox.CheckState = CheckState.Unchecked
      ' CheckState is not touched in this case, so whatever the user ticked remains.
      Case copyproStateEnum.copyproStateNotCheckedOut
        LocalLabel.Visible = False
        LocalLabel.Text = ""
        LocalCheckBox.Enabled = True
      Case copyproStateEnum.copyproStateCheckedOut
        LocalLabel.Visible = False
        LocalLabel.Text = ""
        LocalCheckBox.Enabled = True
        LocalCheckBox.CheckState = CheckState.Checked
    End Select
    
  End Sub
  
  ''' <summary>
  ''' Probes module licences without checking them out (CheckType 2), either for one module or, with
  ''' ModuleNone, for GSC, XTS, APS and ANS in turn. A found licence leaves that module
  ''' NotCheckedOut and a missing one NotAvailable, which SetModuleInfo then displays. ShowMessage
  ''' controls an optional wait form that stays up while the probes run, except in the viewer build.
  ''' </summary>
  Friend Sub FindValidModuleProtection(ByRef LocalModule As ModuleEnum,
                                       ByRef ShowMessage As Boolean)
    
    Dim ReturnMessage As String
    Dim BlankMessage As String
    Dim CForm As Cancel_Form
    
    ' When MaxAllowedPipes is 25 and DemoType is 0, no key is probed. All five module states, SSL
    ' included, become NotValid, which SetModuleInfo renders as disabled with the "No license
    ' available" tag.
    If MaxAllowedPipes = 25 And DemoType = 0 Then
      GSCTotkenState = copyproStateEnum.copyproStateNotValid
      SSLTotkenState = copyproStateEnum.copyproStateNotValid
      XTSTotkenState = copyproStateEnum.copyproStateNotValid
      APSTotkenState = copyproStateEnum.copyproStateNotValid
      ANSTotkenState = copyproStateEnum.copyproStateNotValid
    Else
      'Put up a message to let the user know what's going on
      If ViewerVersion = True Then
      Else
        If ShowMessage = True Then
          If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Loading the startup message form when looking for modules", 0)
          ' The form is shown modeless so the probes below can run while it is visible; the
          ' matching block after the checks closes it.
          CForm = New Cancel_Form
          CForm.ShowStartupMessage(LocalModule, False)
          CForm.StartPosition = FormStartPosition.CenterParent
          CForm.Show()
        End If
      End If
      'LocalModule is not None statement (should be only valid choices in ModuleEnum
      If LocalModule = ModuleEnum.ModuleGSC Or LocalModule = ModuleEnum.ModuleNone Then
        ' ModuleNone makes each of these four tests true. ShowMessage False and GetUSBKeyInfo True
        ' are passed, and BlankMessage only absorbs the returned text.
        CheckGSCProtection(2, BlankMessage, False, True)
      End If
      If LocalModule = ModuleEnum.ModuleXTS Or LocalModule = ModuleEnum.ModuleNone Then
        CheckXTSProtection(2, BlankMessage, False, True)
      End If
      If LocalModule = ModuleEnum.ModuleAPS Or LocalModule = ModuleEnum.ModuleNone Then
        CheckAPSProtection(2, BlankMessage, False, True)
      End If
      If LocalModule = ModuleEnum.ModuleANS Or LocalModule = ModuleEnum.ModuleNone Then
        CheckANSProtection(2, BlankMessage, False, True)
      End If
      If ViewerVersion = True Then
      Else
        ' The close is guarded by the same ViewerVersion and ShowMessage tests as the Show, so
        ' CForm is closed only when it was created.
        If ShowMessage = True Then
          If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Unloading the startup message form after looking for modules ", 0)
          CForm.Close()
        End If
      End If
    End If
    
  End Sub
  
  ''' <summary>
  ''' Locates the Chempak data folder and its cp_ver.txt, letting the user browse for the folder
  ''' when the configured one is missing. It then runs the version check and the licence check.
  ''' Every failure sets ChempakStatus to 0 and explains itself in a message; success is left to
  ''' CheckChempakProtection, which sets ChempakStatus to 1 when a licence is found.
  ''' </summary>
  Friend Sub CheckChempakAvailability()
    
    Dim chempakDir As String
    Dim chempakFile As String
    Dim ChempakTxt As String
    Dim ChempakErr As String
    Dim Result As System.Windows.Forms.DialogResult
    Dim FolderSuccess As Boolean
    Dim MSB As System.Text.StringBuilder
    
    If GeneralDebugFlag = gendebugEnum.gendebugModelRun Then WriteDebugLineToFile("Checking Chempak protection", 0)
    
    Try
      If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("In CheckChempakAvailability, building data path", 0)
      
      ' The folder comes from the cpPath entry of PathObj, and the version file path is built
      ' against the same entry, so both move together when the folder is browsed.
      chempakDir = PathObj(ePathGlobals.cpPath).CurrentPath
      chempakFile = "cp_ver.txt"
      chempakFile = BuildFilePath(chempakFile, 99, ePathGlobals.cpPath)
      
      If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Directory path = " & chempakDir, 0)
      If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("File path = " & chempakFile, 0)
      
      ' An empty path means nothing was configured and there is no folder to start browsing from,
      ' so the user is only told to set ChempakDataPath and restart.
      If chempakDir.Length = 0 Then
        'the control file doesn't specify a ChempakDataPath
        
        MSB = New System.Text.StringBuilder
        
        MSB.AppendLine("Could not find the folder where the Chempak data files are located.")
        MSB.AppendLine()
        MSB.Append("Please specify a the folder in the 'control.aft' file under the 'ChempakDataPath' keyword and restart ").Append(AFTAppName).AppendLine(".")
        
        ShowMessage(MSB)
        
        ChempakStatus = 0 ' unavalible
        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("TempMessage = " & MSB.ToString, 0)
        Return
      End If
      
      ' The configured folder is missing; unlike the empty case, the user is offered a browse
      ' dialog.
      If Not System.IO.Directory.Exists(chempakDir) Then
        'The folder specified does not exist
        MSB = New System.Text.StringBuilder
        
        MSB.AppendLine("Could not find the folder where the Chempak data files are located.")
        MSB.AppendLine()
        MSB.Append("Would you like to search for the folder where they are located?")
        
        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("TempMessage = " & MSB.ToString, 0)
        
        Result = ShowMessage(MSB, MessageBoxButtons.YesNo)
        
        If Result = DialogResult.Yes Then
          'the user can browse to a new data folder
          FolderSuccess = FileIO_Mod.BrowseToChempakFolder()
          
          ' After a successful browse, the directory and version-file path are re-read from
          ' PathObj(cpPath), and the method continues to the version check.
          If FolderSuccess = False Then
            'could not find the Chempak data
            
            MSB.Clear()
            
            MSB.AppendLine("Could not find the folder where the Chempak data files are located.")
            MSB.AppendLine()
            MSB.Append("Please specify the folder in the 'control.aft' file under the 'ChempakDataPath' keyword and restart ").Append(AFTAppName).AppendLine(".")
            
            ShowMessage(MSB)
            
            ChempakStatus = 0 ' unavalible
            Return
          End If
          
          chempakDir = PathObj(ePathGlobals.cpPath).CurrentPath
          chempakFile = "cp_ver.txt"
          chempakFile = BuildFilePath(chempakFile, 99, ePathGlobals.cpPath)
        Else
          'the user can't or won't find the chempak data files
          
          MSB.Clear()
          
          MSB.AppendLine("Could not find the folder where the Chempak data files are located.")
          MSB.AppendLine()
          MSB.Append("Please specify the folder in the 'control.aft' file under the 'ChempakDataPath' keyword and restart ").Append(AFTAppName).AppendLine(".")
          
          ShowMessage(MSB)
          
          ChempakStatus = 0 ' unavalible
          Return
        End If
      ElseIf Not System.IO.File.Exists(chempakFile) Then
        'The folder specified does exist but the cp_ver.txt file isn't in that folder
        
        MSB = New System.Text.StringBuilder
        
        ' This branch is reached only when the folder exists; a missing cp_ver.txt there is final
        ' for Chempak, with no browse offered.
        MSB.AppendLine("Could not find the Chempak version file where the Chempak data files are located.")
        MSB.AppendLine()
        MSB.Append("Please specify the folder in the 'control.aft' file under the 'ChempakDataPath' keyword and restart ").Append(AFTAppName).AppendLine(".")
        
        ShowMessage(MSB)
        
        ChempakStatus = 0 'unavalible
        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("TempMessage = " & MSB.ToString, 0)
        Return
      End If
      
    Catch ex As Exception
      
      ' Any exception while resolving or testing the paths is shown with its details and the
      ' ChempakDataPath hint, and Chempak is marked unavailable.
      MSB = New System.Text.StringBuilder
      
      MSB.AppendLine("There was an error finding the folder where the Chempak data files are located.")
      MSB.AppendLine()
      MSB.Append("Please specify the folder in the 'control.aft' file under the 'ChempakDataPath' keyword and restart ").Append(AFTAppName).AppendLine(".")
      
      ShowMessage(ex, Nothing, MSB.ToString)
      
      ChempakStatus = 0 'unavalible
      If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("TempMessage = " & MSB.ToString, 0)
      Return
    End Try
    
    ' The version file must pass CheckChempakVersion before any licence is sought; a failed
    ' version check marks Chempak unavailable, with only a debug-log line.
    If CheckChempakVersion(chempakFile) = True Then
      ' The licence outcome is read back from ChempakStatus and the reason from ChempakErr, which
      ' CheckChempakProtection clears to an empty string on entry, so its Length can be read
      ' below.
      CheckChempakProtection(ChempakErr, True)
      
      If ChempakStatus = 0 Then
        MSB = New StringBuilder
        ' With DemoType 0 the user sees the licence error plus ChempakErr when there is one, and
        ' the two blank lines keep the layout when it is empty; any other demo type gets the
        ' demo-only notice instead.
        If DemoType = 0 Then
          MSB.AppendLine("There was a problem obtaining a license for the Chempak fluid library.")
          If ChempakErr.Length > 0 Then
            MSB.AppendLine()
            MSB.AppendLine(ChempakErr)
            MSB.AppendLine()
          Else
            MSB.AppendLine()
            MSB.AppendLine()
          End If
          MSB.AppendLine("You will not be able to access the Chempak fluid library or run the model until a valid license is found.")
        Else
          MSB.AppendLine("Chempak property library is only available in Demo Option #1.")
          MSB.AppendLine("Please choose an AFT Fluid.")
          
        End If
        
        ShowMessage(MSB.ToString)
        If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Failed getting protection:" & MSB.ToString, 0)
      End If
    Else
      ChempakStatus = 0
      If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Version check failed", 0)
    End If
    
  End Sub
  
  ''' <summary>
  ''' Finds a licence for the Chempak data library and records it in ChempakProtectionMode and
  ''' ChempakStatus (1 available, 0 not). ChempakProtectionCheckType limits which mechanism may be
  ''' tried, and ChempakProtectionMode remembers the one that worked. The probes run USB key,
  ''' CrypKey, then eLicense, each only while nothing has been found in this pass. ReturnMessage
  ''' receives the reason on failure and is cleared at the start of each pass.
  ''' </summary>
  Public Sub CheckChempakProtection(ByRef ReturnMessage As String,
                                    ByRef QuiteMode As Boolean)
    
    Dim CheckType As Integer
    Dim USBKeyRetMsg As String
    Dim BypassRetMsg As String
    Dim CrypKeyErr As String
    Dim CrypKeyUserName As String
    Dim USBKeyStatus As cccheckEnum
    Dim USBKeyError As Integer
    Dim USBKeyKeyType As aftHASPKeyType
    Dim NewProtectionMode As protectmodeEnum
    Dim FileNum As Integer
    Dim LocalErrorMessage As String
    Dim LocalHASPInfo As String
    Dim LocalCrypKeyDisplayInfo As String
    Dim LocalUserIDInfo As String
    Dim LocalELicenseInfo As String
    Dim LocalELicenseDisplayInfo As String
    Dim LocalUserIDUsed As Integer
    Dim LocalAppNumberInfo As Integer
    Dim GetUSBKey As Boolean
    
' Retry target: a full check that found nothing, with a narrowed check type or remembered mode,
' clears both and comes back here once.
getkeytoken:
    
    'First Check if in run mode
    '----------------------------------------------------
    ReturnMessage = ""
    NewProtectionMode = protectmodeEnum.protectmodeNoProtection
    ' Licence checking applies only to a compiled, non-viewer run with DemoType 0 or below.
    ' Otherwise Chempak is simply available, except under DemoType 2, which disables it.
    If EXE_Mode = True And DemoType <= 0 And ViewerVersion = False Then
    Else
      If DemoType = 2 Then
        ChempakStatus = 0 ' unavalible
      Else
        ChempakStatus = 1 'avalible
      End If
      ReturnMessage = ""
      Exit Sub
    End If
    
    Err.Clear()
    
    ' A library already marked available only gets the periodic CheckType 1 recheck without
    ' reading USB key details; otherwise a full CheckType 0 check with key details is made.
    If ChempakStatus = 1 Then
      CheckType = 1 'Only check at start of app
      GetUSBKey = False
    Else
      CheckType = 0 'check all protection
      GetUSBKey = True
    End If
    
    ' With DebugTokens on, the file number is also stored on the cpDataPath PathObj entry, and the
    ' starting check type and modes are appended to Token.dbg.
    If DebugTokens = True Then
      FileNum = FreeFile()
      PathObj(ePathGlobals.cpDataPath).DebugFileNum = FileNum
      FileOpen(FileNum, BuildFilePath("Token.dbg", 1, ePathGlobals.appPath), OpenMode.Append)
      PrintLine(FileNum, "Section Written: " & Now)
      PrintLine(FileNum, "===== Checking Chempak protection =====")
      PrintLine(FileNum, "  CP Chk Type = " & ChempakProtectionCheckType)
      PrintLine(FileNum, "  CP ProtMode = " & ChempakProtectionMode)
      PrintLine(FileNum, "  Local ProMd = " & NewProtectionMode)
      PrintLine(FileNum, "  CheckType   = " & CheckType)
      FileClose(FileNum)
    End If
    
    '----------------------------------------------------
    ' Start checking for each type of protection
    '----------------------------------------------------
    
    'Check for USB Key
    If ChempakProtectionCheckType = protectmodeEnum.protectmodeNoProtection Or ChempakProtectionCheckType = protectmodeEnum.protectmodeUSBKey Then
      ' USB is tried only when the remembered mode is USB or none and nothing has been found yet
      ' in this pass.
      If (ChempakProtectionMode = protectmodeEnum.protectmodeUSBKey Or ChempakProtectionMode = protectmodeEnum.protectmodeNoProtection) And NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
        LogIntoUSBKey(CheckType, aftHASPProdNumEnum.aftHASPProdNumChempakData, USBKeyRetMsg, USBKeyStatus, USBKeyError, USBKeyKeyType, LocalUserIDUsed, LocalAppNumberInfo, GetUSBKey)
        
        ' Only cccheckTokenFound counts; every other status leaves the search open for CrypKey and
        ' eLicense.
        If USBKeyStatus = cccheckEnum.cccheckTokenFound Then
          NewProtectionMode = protectmodeEnum.protectmodeUSBKey
        End If
      End If
    End If
    
    'Check for CrypKey    - this is the third key.  Holdover from old code.
    ' Checks at start-up and then goes back every minute
    If ChempakProtectionCheckType = protectmodeEnum.protectmodeNoProtection Or ChempakProtectionCheckType = protectmodeEnum.protectmodeCrypKey Then
      If (ChempakProtectionMode = protectmodeEnum.protectmodeCrypKey Or ChempakProtectionMode = protectmodeEnum.protectmodeNoProtection) And NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
        ' CrypKey is asked for the Chempak data product number; its failure branch sets the mode
        ' to none, which it already was whenever this branch runs.
        If CheckCrypKey(CheckType, aftHASPProdNumEnum.aftHASPProdNumChempakData, CrypKeyErr, CrypKeyUserName, LocalUserIDUsed, LocalAppNumberInfo, "") = True Then
          NewProtectionMode = protectmodeEnum.protectmodeCrypKey
        Else
          NewProtectionMode = protectmodeEnum.protectmodeNoProtection
        End If
      End If
    End If
    
    'Check for eLicense
    If ChempakProtectionCheckType = protectmodeEnum.protectmodeNoProtection Or ChempakProtectionCheckType = protectmodeEnum.protectmodeELicense Then
      Dim LocationCode As String
      ' The eLicense feature key is a location prefix, S for a standalone licence or M otherwise,
      ' followed by "10"; a standalone licence therefore looks up "S10" in elFeatures.
      LocationCode = IIf(elLicenseStandalone = True, "S", "M")
      Dim gotCPlic As Boolean = False
      If elFeatures.ContainsKey(LocationCode & "10") Then
        ' A matching feature with TXNID above zero counts as a Chempak eLicense without calling
        ' CheckELicense, and it sets the mode even if USB or CrypKey was already found above.
        If elFeatures((LocationCode & "10")).TXNID > 0 Then
          NewProtectionMode = protectmodeEnum.protectmodeELicense
          gotCPlic = True
        End If
      End If
      ' Without such a feature, CheckELicense is tried under the same remembered-mode and
      ' nothing-found-yet rules as the other mechanisms.
      If gotCPlic = False Then
        If (ChempakProtectionMode = protectmodeEnum.protectmodeELicense Or ChempakProtectionMode = protectmodeEnum.protectmodeNoProtection) And NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
          If CheckELicense(CheckType, aftHASPProdNumEnum.aftHASPProdNumChempakData, LocalELicenseInfo, LocalELicenseDisplayInfo) = True Then
            NewProtectionMode = protectmodeEnum.protectmodeELicense
          Else
            NewProtectionMode = protectmodeEnum.protectmodeNoProtection
          End If
        End If
      End If
    End If
    
    ' A seminar install whose main ProtectionMode is Seminar gives Chempak the seminar mode when
    ' CLong's reading of AppRD does not exceed that of SemRD, replacing any mechanism found above.
    If SeminarInstall = True And ProtectionMode = protectmodeEnum.protectmodeSeminar Then
      If CLong(AppRD, False) <= CLong(SemRD, False) Then
        NewProtectionMode = protectmodeEnum.protectmodeSeminar
      End If
      If DebugTokens = True Then
        FileNum = FreeFile()
        FileOpen(FileNum, BuildFilePath("Token.dbg", 1, ePathGlobals.appPath), OpenMode.Append)
        PrintLine(FileNum, "  CP ProType  = " & NewProtectionMode)
        FileClose(FileNum)
      End If
    End If
    
    '----------------------------------------------------
    'End checking for each type of protection
    '
    '----------------------------------------------------
    If (ChempakProtectionMode <> protectmodeEnum.protectmodeNoProtection Or ChempakProtectionCheckType <> protectmodeEnum.protectmodeNoProtection) And NewProtectionMode = protectmodeEnum.protectmodeNoProtection And CheckType = 0 Then
      ChempakProtectionCheckType = protectmodeEnum.protectmodeNoProtection
      ChempakProtectionMode = protectmodeEnum.protectmodeNoProtection
      If DebugTokens = True Then
        FileNum = FreeFile()
        FileOpen(FileNum, BuildFilePath("Token.dbg", 1, ePathGlobals.appPath), OpenMode.Append)
        PrintLine(FileNum, "  ***** Rechecking all protection types for Chempak Data *****")
        FileClose(FileNum)
      End If
      GoTo getkeytoken
    Else
      ' A found mechanism becomes the remembered ChempakProtectionMode used by later rechecks.
      If NewProtectionMode <> protectmodeEnum.protectmodeNoProtection Then
        ChempakProtectionMode = NewProtectionMode
        ChempakStatus = 1
        ReturnMessage = ""
        If DebugTokens = True Then
          FileNum = FreeFile()
          FileOpen(FileNum, BuildFilePath("Token.dbg", 1, ePathGlobals.appPath), OpenMode.Append)
          PrintLine(FileNum, "  CP Chk Type = " & ChempakProtectionCheckType)
          Print(FileNum, "  CP ProtMode = " & NewProtectionMode)
          PrintLine(FileNum, "  CP Status   = " & ChempakStatus)
          FileClose(FileNum)
        End If
      Else
        ' The failure text is chosen by the main application's ProtectionMode, not the Chempak
        ' one, taking the matching local message; a hardware-key mode leaves ReturnMessage empty.
        If ProtectionMode = protectmodeEnum.protectmodeHardwareKey Then
        ElseIf ProtectionMode = protectmodeEnum.protectmodeToken Then
          ReturnMessage = BypassRetMsg
        ElseIf ProtectionMode = protectmodeEnum.protectmodeNetworkKey Then
          ReturnMessage = LocalHASPInfo
        ElseIf ProtectionMode = protectmodeEnum.protectmodeUSBKey Then
          ReturnMessage = USBKeyRetMsg
        ElseIf ProtectionMode = protectmodeEnum.protectmodeCrypKey Then
          ReturnMessage = CrypKeyErr
        ElseIf ProtectionMode = protectmodeEnum.protectmodeELicense Then
          ReturnMessage = LocalELicenseInfo
        End If
        ChempakStatus = 0
      End If
    End If
    
    'Log this application start
    If EXE_Mode = True And LogUsersToFile = True And CheckType = 0 And ChempakProtectionMode <> protectmodeEnum.protectmodeNoProtection Then
      'Make a new entry for Chempak
      AddCurrentUser(logfileTypeEnum.logfileChempak, LocalUserIDUsed, LocalAppNumberInfo)
      
    End If
    
  End Sub
  
  ''' <summary>
  ''' Establishes the main application's licence in the global ProtectionMode. CheckType 0 is the
  ''' startup check, which also seeds every module's mode (and Chempak's, unless Chempak has its own
  ''' check type) and logs the user. CheckType 1 is the periodic recheck from
  ''' ReCheckProtectionOnTime, and 2 writes a lighter debug header. When nothing is found and
  ''' TerminateOnError is True, a licence-error dialog offers diagnostics and then either retries or
  ''' ends the process.
  ''' </summary>
  Friend Sub CheckAppProtection(ByVal CheckType As Integer,
                                ByRef ReturnMessage As String,
                                ByRef TerminateOnError As Boolean,
                                Optional ByRef GetUSBKeyInfo As Boolean = True)
    
    ' As in ReCheckProtectionOnTime, runtime errors are skipped in compiled runs and propagate
    ' otherwise.
    If EXE_Mode = True Then On Error Resume Next
    Dim USBKeyRetMsg As String
    Dim BypassRetMsg As String
    Dim LocalUSBStatus As cccheckEnum
    Dim USBKeyError As Integer
    Dim USBKeyKeyType As aftHASPKeyType
    Dim LocalTokenMsg As String
    Dim LocalHASPInfo As String
    Dim LocalCrypKeyInfo As String
    Dim LocalCrypKeyDisplayInfo As String
    Dim LocalELicenseInfo As String
    Dim LocalELicenseDisplayInfo As String
    Dim LocalUserIDInfo As Integer
    Dim LocalAppNumberInfo As Integer
    Dim CrypKeyFound As Boolean
    Dim NewProtectionMode As protectmodeEnum
    Dim LastProtTypeToStartApp As protectmodeEnum
    Dim LastKeyType As aftHASPKeyType
    Dim ErrChoice As Integer
    Dim ErrAns As DialogResult
    Dim ErrMsg As String
    Dim FileNum As Integer
    Dim CForm As General_RadioButtons_Form
    Dim LocalInitString As String
    Dim NumChoices As Integer
    Dim CPath As String
    Dim ProdNum As aftHASPProdNumEnum
    Dim Msg As String
    Dim NewPath As String
    Dim SemType As Boolean
    Dim FileSpot As Integer
    Dim QuitApp As Boolean
    
    'First Check if in run mode
    '----------------------------------------------------
    ReturnMessage = ""
    ' A hardware-key mode is never checked here and leaves ReturnMessage empty.
    If ProtectionMode = protectmodeEnum.protectmodeHardwareKey Then Exit Sub
    
    ' A startup check opens Token.dbg with OpenMode.Output, starting a fresh log for the session;
    ' every later write in this module appends to it.
    If DebugTokens = True And CheckType = 0 Then
      FileNum = FreeFile()
      FileOpen(FileNum, BuildFilePath("Token.dbg", 1, ePathGlobals.appPath), OpenMode.Output)
      PrintLine(FileNum, "File Created: " & Now)
      PrintLine(FileNum, "===== Inital Infrormation =====")
      PrintLine(FileNum, "  ProChk Type = " & ProtectionCheckType)
      PrintLine(FileNum, "  Protect Mod = " & ProtectionMode)
      PrintLine(FileNum, "  App Version = " & AppVersion)
      PrintLine(FileNum, "  App Folder  = " & My.Application.Info.DirectoryPath)
      PrintLine(FileNum, "  CheckType   = " & CheckType)
      FileClose(FileNum)
    ElseIf DebugTokens = True And CheckType = 1 Then
      FileNum = FreeFile()
      FileOpen(FileNum, BuildFilePath("Token.dbg", 1, ePathGlobals.appPath), OpenMode.Append)
      PrintLine(FileNum, "Section Written: " & Now)
      FileClose(FileNum)
    ElseIf DebugTokens = True And CheckType = 2 Then
      FileNum = FreeFile()
      FileOpen(FileNum, BuildFilePath("Token.dbg", 1, ePathGlobals.appPath), OpenMode.Append)
      PrintLine(FileNum, "Section Written: " & Now)
      PrintLine(FileNum, "===== Inital Infrormation =====")
      PrintLine(FileNum, "  ProChk Type = " & ProtectionCheckType)
      PrintLine(FileNum, "  Protect Mod = " & ProtectionMode)
      PrintLine(FileNum, "  CheckType   = " & CheckType)
      FileClose(FileNum)
    End If

' Retry target for the widen-the-search rule and for the error dialog's retry paths: a successful
' eLicense activation, or Quit being declined.
getkeytoken:
    
    '----------------------------------------------------
    ' Start checking for each type of protection
    '----------------------------------------------------
    If DebugTokens = True Then
      FileNum = FreeFile()
      FileOpen(FileNum, BuildFilePath("Token.dbg", 1, ePathGlobals.appPath), OpenMode.Append)
      PrintLine(FileNum, "  Starting to look for USB Key")
      FileClose(FileNum)
    End If
    
    'Check for USB Key
    If ProtectionCheckType = protectmodeEnum.protectmodeNoProtection Or ProtectionCheckType = protectmodeEnum.protectmodeUSBKey Then
      ' USB is probed only if ProtectionCheckType allows it and the current mode is USB or none.
      If ProtectionMode = protectmodeEnum.protectmodeUSBKey Or ProtectionMode = protectmodeEnum.protectmodeNoProtection Then
        ' With CheckTokenOnlyAtStart set, periodic rechecks skip this probe and keep the current
        ' mode; the CrypKey and eLicense blocks below use the same rule.
        If CheckTokenOnlyAtStart = True And CheckType = 1 Then
        Else
          'Make sure the USB Key driver is present.  Also check to see if USB protection is turned on.
          If FileExists(BuildFilePath("Interop.AKSHASP.dll", 1)) = False Then
            If DebugTokens = True Then
              FileNum = FreeFile()
              FileOpen(FileNum, BuildFilePath("Token.dbg", 1, ePathGlobals.appPath), OpenMode.Append)
              PrintLine(FileNum, "  File Not Found: Interop.AKSHASP.dll")
              FileClose(FileNum)
            End If
          Else
            If DebugTokens = True Then
              FileNum = FreeFile()
              FileOpen(FileNum, BuildFilePath("Token.dbg", 1, ePathGlobals.appPath), OpenMode.Append)
              PrintLine(FileNum, "  File OK: Interop.AKSHASP.dll " & CStr(IO.File.GetCreationTime(BuildFilePath("Interop.AKSHASP.dll", 1))))
              FileClose(FileNum)
            End If
            LogIntoUSBKey(CheckType, aftHASPProdNumEnum.aftHASPProdNumArrow, USBKeyRetMsg, LocalUSBStatus, USBKeyError, USBKeyKeyType, LocalUserIDInfo, LocalAppNumberInfo, GetUSBKeyInfo)
          End If
          ' If Interop.AKSHASP.dll is absent, LogIntoUSBKey is never called and LocalUSBStatus
          ' keeps its default 0 (cccheckNoDLLFile), so this test drops the mode to none, leaving
          ' CrypKey and eLicense their turn.
          If LocalUSBStatus = cccheckEnum.cccheckTokenFound Then
            ProtectionMode = protectmodeEnum.protectmodeUSBKey
          Else
            ProtectionMode = protectmodeEnum.protectmodeNoProtection
          End If
        End If
      End If
    End If
    
    '----------------------------------------------------
    If DebugTokens = True Then
      FileNum = FreeFile()
      FileOpen(FileNum, BuildFilePath("Token.dbg", 1, ePathGlobals.appPath), OpenMode.Append)
      PrintLine(FileNum, "  Starting to look for Crypkey")
      FileClose(FileNum)
    End If
    'Check for CrypKey    - this is the third key.  Holdover from old code.
    ' Checks at start-up and then goes back every minute
    If ProtectionCheckType = protectmodeEnum.protectmodeNoProtection Or ProtectionCheckType = protectmodeEnum.protectmodeCrypKey Then
      ' After a USB success the mode is USB, so this block and the eLicense one are skipped. If
      ' Interop.CrypKeyCOM7Lib.dll is absent, ProtectionMode is left exactly as it stood.
      If ProtectionMode = protectmodeEnum.protectmodeCrypKey Or ProtectionMode = protectmodeEnum.protectmodeNoProtection Then
        If CheckTokenOnlyAtStart = True And CheckType = 1 Then
        Else
          'Make sure the CrypKey driver is present.  Also check to see if CrypKey protection is turned on.
          If FileExists(BuildFilePath("Interop.CrypKeyCOM7Lib.dll", 1)) = False Then
            If DebugTokens = True Then
              FileNum = FreeFile()
              FileOpen(FileNum, BuildFilePath("Token.dbg", 1, ePathGlobals.appPath), OpenMode.Append)
              PrintLine(FileNum, "  File Not Found: Interop.CrypKeyCOM7Lib.dll")
              FileClose(FileNum)
            End If
          Else
            ' The product number passed to CrypKey comes from GetAppNumber, converted with CInt.
            CrypKeyFound = CheckCrypKey(CheckType, CInt(GetAppNumber()), LocalCrypKeyInfo, LocalCrypKeyDisplayInfo, LocalUserIDInfo, LocalAppNumberInfo)
            If CrypKeyFound = True Then
              ProtectionMode = protectmodeEnum.protectmodeCrypKey
            Else
              ProtectionMode = protectmodeEnum.protectmodeNoProtection
            End If
          End If
        End If
      End If
    End If
    
    '----------------------------------------------------
    
    If DebugTokens = True Then
      FileNum = FreeFile()
      FileOpen(FileNum, BuildFilePath("Token.dbg", 1, ePathGlobals.appPath), OpenMode.Append)
      PrintLine(FileNum, "  Starting to look for eLicense")
      FileClose(FileNum)
    End If
    If ProtectionCheckType = protectmodeEnum.protectmodeNoProtection Or ProtectionCheckType = protectmodeEnum.protectmodeELicense Then
      If ProtectionMode = protectmodeEnum.protectmodeELicense Or ProtectionMode = protectmodeEnum.protectmodeNoProtection Then
        If CheckTokenOnlyAtStart = True And CheckType = 1 Then
        Else
          ' CheckELicense is asked for the main application product number; its info strings feed
          ' the error dialog and ShowMoreInfo later.
          If CheckELicense(CheckType, aftHASPProdNumEnum.aftHASPProdNumArrow, LocalELicenseInfo, LocalELicenseDisplayInfo) = True Then
            ProtectionMode = protectmodeEnum.protectmodeELicense
            ' Because the flag is shared, a found eLicense also makes later periodic rechecks skip
            ' the USB and CrypKey probes.
            CheckTokenOnlyAtStart = True  ' explicit for elicense, older code "gets" eLicense once...this prevents that
          Else
            'Cancel checkout of license in case failure occured after a potential license checkout
            elEnd()
            ProtectionMode = protectmodeEnum.protectmodeNoProtection
          End If
        End If
      End If
    End If
    
    ' Seminar mode is a fallback used only when nothing else was found. It needs AppRD not above
    ' SemRD, with a gap under 10000: 5000 against 12000 leaves 7000 and qualifies, while 5000
    ' against 20000 does not. It also needs either the seminar folder marker in the upper-cased
    ' install path or a check type already set to Seminar.
    If SeminarInstall = True And ProtectionMode = protectmodeEnum.protectmodeNoProtection Then
      If CLong(AppRD, False) <= CLong(SemRD, False) Then
        If CLong(SemRD, False) - CLong(AppRD, False) < 10000 Then
          If CommonStrings.ToUpperAFT(My.Application.Info.DirectoryPath).IndexOf("AFT SEMINAR") >= 0 Or ProtectionCheckType = protectmodeEnum.protectmodeSeminar Then
            ProtectionMode = protectmodeEnum.protectmodeSeminar
          End If
        End If
      End If
      If DebugTokens = True Then
        FileNum = FreeFile()
        FileOpen(FileNum, BuildFilePath("Token.dbg", 1, ePathGlobals.appPath), OpenMode.Append)
        PrintLine(FileNum, "  Seminar Intstall = True")
        PrintLine(FileNum, "  Seminar RD = " & SemRD)
        PrintLine(FileNum, "  Protection Mode = " & ProtectionMode)
        FileClose(FileNum)
      End If
    End If

    ' When the startup check found nothing but ProtectionCheckType had narrowed the search, the
    ' type is widened to none and the probes rerun; on that second pass the condition is false, so
    ' the loop ends.
    If ProtectionMode = protectmodeEnum.protectmodeNoProtection And ProtectionCheckType <> protectmodeEnum.protectmodeNoProtection And CheckType = 0 Then
      ProtectionCheckType = protectmodeEnum.protectmodeNoProtection
      If DebugTokens = True Then
        FileNum = FreeFile()
        FileOpen(FileNum, BuildFilePath("Token.dbg", 1, ePathGlobals.appPath), OpenMode.Append)
        PrintLine(FileNum, "  ***** Rechecking all protection types *****")
        FileClose(FileNum)
      End If
      GoTo getkeytoken
    Else
      ' Only the startup check seeds the module modes, ChempakProtectionMode (unless Chempak has
      ' its own check type) and AppKeyType; periodic checks leave them alone.
      If CheckType = 0 Then
        ProtectionModeGSC = ProtectionMode
        ProtectionModeXTS = ProtectionMode
        ProtectionModeSSL = ProtectionMode
        ProtectionModeAPS = ProtectionMode
        ProtectionModeANS = ProtectionMode
        If ChempakProtectionCheckType = protectmodeEnum.protectmodeNoProtection Then
          ChempakProtectionMode = ProtectionMode
        End If
        If ProtectionMode = protectmodeEnum.protectmodeUSBKey Then
          AppKeyType = USBKeyKeyType
        End If
      End If

      ' Licence-error handling runs only when no mechanism succeeded and the caller asked to
      ' terminate on error; ReCheckProtectionOnTime passes False and never reaches it.
      If ProtectionMode = protectmodeEnum.protectmodeNoProtection And TerminateOnError = True Then
        ' The mechanism recorded in the INI file from the last start decides the extra explanation
        ' and which option the dialog preselects.
        LastProtTypeToStartApp = FileIO_Mod.Get_INI_LastProtection(logfileTypeEnum.logfileApp)
        ErrMsg = "There was an error obtaining a license for " & AFTAppNameVer & " (" & Version.GetAppVersionString(9) & ")." & vbCrLf & vbCrLf
        ' The USB statuses ExceededUsers (6) and WrongVersion (5) add a hint even when the last
        ' start used another mechanism.
        If LocalUSBStatus = cccheckEnum.cccheckExceededUsers Then
          ErrMsg = ErrMsg & "A key could be found but all licenses may be in use." & vbCrLf & vbCrLf
        ElseIf LocalUSBStatus = cccheckEnum.cccheckWrongVersion Then
          ErrMsg = ErrMsg & "A key could be found but it is for a previous version." & vbCrLf & vbCrLf
        Else
        End If

        ' ErrChoice maps the previous mechanism to the option to preselect: 0 for USB, 1 for
        ' CrypKey, 2 for eLicense and 4 for anything else.
        Select Case LastProtTypeToStartApp
          Case protectmodeEnum.protectmodeUSBKey
            ErrChoice = 0
            LastKeyType = FileIO_Mod.Get_INI_LastKeyType()
            ' Get_INI_LastKeyType gives -1 when no key type was recorded; 0 means stand-alone and
            ' any other value network.
            If LastKeyType <> -1 Then
              If LastKeyType = 0 Then '0= standalone
                ErrMsg = ErrMsg & "A Stand-alone USB key was used the last time " & AFTAppName & " was accessed"
              Else
                ErrMsg = ErrMsg & "A Network USB key was used the last time " & AFTAppName & " was accessed"
              End If
            Else
              ErrMsg = ErrMsg & "A USB key was used the last time " & AFTAppName & " was accessed"
            End If
            ' USBKeyError 1 or 2 is reported as no key found, 3 as no licence free on the key, 4
            ' as an older-version licence; any other code is shown as its raw number.
            If USBKeyError = 1 Or USBKeyError = 2 Then
              ErrMsg = ErrMsg & " but a USB key could not be found this time."
            ElseIf USBKeyError = 3 Then
              ErrMsg = ErrMsg & " but a license is not available on the key at this time."
            ElseIf USBKeyError = 4 Then
              ErrMsg = ErrMsg & " but the license on the key is for a previous version of the application."
            Else
              ErrMsg = ErrMsg & " (Error = " & ToSTR(USBKeyError) & ")."
            End If
          Case protectmodeEnum.protectmodeCrypKey
            ErrChoice = 1
            ErrMsg = ErrMsg & "A Crypkey license was used the last time " & AFTAppName & " was accessed.  "
            ErrMsg = ErrMsg & "CrypKey Status: " & vbCrLf & LocalCrypKeyDisplayInfo & vbCrLf
          Case protectmodeEnum.protectmodeELicense
            ErrChoice = 2
            ErrMsg = ErrMsg & "A cloud elicense was used the last time " & AFTAppName & " was accessed.  "
            ErrMsg = ErrMsg & "eLicense Status: " & vbCrLf & LocalELicenseDisplayInfo & vbCrLf
          ' An unrecognised previous mechanism gives ErrChoice 4, which the Case Else below turns
          ' into a preselected "Just quit".
          Case Else
            ErrChoice = 4
        End Select
        
        ' The closing question is appended in every case, after the mechanism-specific text.
        ErrMsg = ErrMsg & " You may be able to get more information about the problem." & vbCrLf & vbCrLf & "What would you like to do?"
        
        CForm = New General_RadioButtons_Form
        With CForm
          .Text = "License Error"
          .LBL_GeneralOptions.Text = ErrMsg
          ' There are four options indexed 0 to 3, so NumChoices (3) is also the index of "Just
          ' quit".
          NumChoices = 3  'Inital error choice...first value in combo box is 0
          .NumOptions = NumChoices + 1 'account for zero indicies
          .ShowInTaskbar = True
          .OPT_GeneralOptions_Option1.Text = "View additional USB key information"
          .OPT_GeneralOptions_Option2.Text = "View Crypkey information"
          .OPT_GeneralOptions_Option3.Text = "View eLicense information"
          .OPT_GeneralOptions_Option4.Text = "Just quit"
          Select Case ErrChoice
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
          .Activate()
          ErrAns = .ShowDialog()
        End With
        ' Closing or cancelling the dialog is treated as "Just quit" and announced as a shutdown.
        If ErrAns <> DialogResult.OK Then
          ErrChoice = NumChoices
          ShowMessage(AFTAppName & " will now shut down.", 0, MessageBoxIcon.Error)
        Else
          ErrChoice = CForm.OptChosen
        End If
        CForm = Nothing
        If ErrChoice = NumChoices Then
        Else
          ' Choice 0 runs USB diagnostics; the global message form's label is updated first, and
          ' DoEvents lets the text paint before the diagnostics start.
          If ErrChoice = 0 Then
            If Not FormGlobalMesssage Is Nothing Then
              FormGlobalMesssage.LBL_Info.Text = "Performing USB key diagnostics. Please wait."
              FormGlobalMesssage.LBL_Info.ForeColor = Color.Blue 'Display in AftColor1
            End If
            System.Windows.Forms.Application.DoEvents()
            ShowUSBKeyDiag(aftHASPProdNumEnum.aftHASPProdNumArrow, USBKeyKeyType)
          ElseIf ErrChoice = 1 Then
            ' Choice 1 offers to launch the CrypKey management utility from the SetupFiles folder.
            ' If the file is absent the user may browse for it, and the SearchForFile label
            ' rechecks the chosen path, looping until a file exists or the user gives up, when the
            ' CrypKey details are shown instead.
            If ShowMessage("Do you want to search for a valid CrypKey License?", 4, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
              Msg = PathObj(ePathGlobals.SetupFiles).CurrentPath & "\" & "AFTCrypkeyManagementUtility" & ".exe"
SearchForFile:
              If FileExists(Msg) = False Then
                If ShowMessage("Can't find the AFTCrypKeyManagementUtility.exe. " & vbCrLf & " Please run the Copy Protection Setup for CrypKey (install option)." & vbCrLf & vbCrLf & " If you have already run the copy protection setup for CrypKey " & " would you like to browse for the AFTCrypkeyManagementUtility.exe?", 4, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                  Dim dres As DialogResult =
                      DisplayOpenFileDialog("Open AFTCrypKeyManagementUtility.exe", "AFTCrypkeyManagementUtility.exe|AFTCrypkeyManagementUtility.exe", ".exe", "*.exe")
                  If dres <> DialogResult.OK OrElse String.IsNullOrWhiteSpace(FORMMDI.CMDialogOpen.FileName) Then
                    ShowMoreInfo(2, LocalCrypKeyInfo)
                  Else
                    Msg = FORMMDI.CMDialogOpen.FileName
                    GoTo SearchForFile
                  End If
                Else
                  ShowMoreInfo(2, LocalCrypKeyInfo)
                End If
              Else
                ' The utility is started minimized with /D and the application folder, and Quit is
                ' then called.
                Shell(Msg & " /D " & My.Application.Info.DirectoryPath, AppWinStyle.MinimizedFocus)
                Workspace_Mod.Quit(QuitApp, True)
              End If
            Else
              ShowMoreInfo(2, LocalCrypKeyInfo)
            End If
          ElseIf ErrChoice = 2 Then
            ' Choice 2: without a valid registration file the user may run eLManager's activation,
            ' and an OK result jumps back to getkeytoken to retry every mechanism; every other
            ' path shows the eLicense details.
            If elValidRegistrationFile = False Then
              If ShowMessage("Registration file not found or invalid.  Do you want to try to activate the eLicense?", 4, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                Dim form As eLManager = New eLManager
                form.FormUsage = eLManager.FormUsageEnum.Activate
                Dim res As System.Windows.Forms.DialogResult = form.ShowDialog()
                If res = DialogResult.OK Then
                  GoTo getkeytoken
                End If
              Else
                ShowMoreInfo(5, LocalELicenseInfo)
              End If
            Else
              ShowMoreInfo(5, LocalELicenseInfo)
            End If
          End If
        End If
        'Application will be terminated by the calling loop (app or run control forms) if 'this function returns (calls form close)
        Workspace_Mod.Quit(QuitApp, AllJctTypeObj Is Nothing) 'form can (yet) only close if there are no junctions yet
        ' Quit reports through QuitApp: True, meaning the user declined to quit, sends the flow
        ' back to retry the whole check, while False reaches End, which stops the process at once.
        If QuitApp Then 'decline to quit

          GoTo getkeytoken
        Else
          End
        End If
      End If
    End If
    ' The app number from the last key or CrypKey probe becomes AppProtectionID; an eLicense
    ' replaces it with elLicenseCode.
    AppProtectionID = LocalAppNumberInfo

    If ProtectionMode = protectmodeEnum.protectmodeELicense Then AppProtectionID = elLicenseCode
    
    'Record this user in a log file - first change screen to busy
    If EXE_Mode = True And LogUsersToFile = True And CheckType = 0 And ProtectionMode <> protectmodeEnum.protectmodeNoProtection Then
      ' Only a compiled startup check with user logging on and a licence found writes the
      ' application entry.
      AddCurrentUser(logfileTypeEnum.logfileApp, LocalUserIDInfo, LocalAppNumberInfo)
    End If
    
  End Sub
  
  ''' <summary>
  ''' Finds a licence for the XTS module and records it in ProtectionModeXTS, XTSTotkenState and
  ''' XTSEnabled. USB key, CrypKey and eLicense are tried in that order for the XTS product number,
  ''' each only if ProtectionModeXTS is that mechanism or none and nothing has been found yet. On
  ''' success, CheckType 0 checks the module out and enables it, 2 only marks it available, and 1
  ''' leaves the state alone. A failure always marks it NotAvailable and disabled.
  ''' </summary>
  Friend Sub CheckXTSProtection(ByVal CheckType As Integer,
                                ByRef ReturnMessage As String,
                                Optional ByRef ShowMessage As Boolean = True,
                                Optional ByRef GetUSBKeyInfo As Boolean = True)
    
    If EXE_Mode = True Then On Error Resume Next
    Dim USBKeyRetMsg As String
    Dim LocalUSBStatus As cccheckEnum
    Dim USBKeyError As Integer
    Dim USBKeyKeyType As aftHASPKeyType
    Dim LocalHASPInfo As String
    Dim LocalCrypKeyInfo As String
    Dim LocalCrypKeyDisplayInfo As String
    Dim LocalELicenseInfo As String
    Dim LocalELicenseDisplayInfo As String
    Dim LocalUserIDInfo As Integer
    Dim LocalAppNumberInfo As Integer
    Dim NewProtectionMode As protectmodeEnum
    Dim FileNum As Integer
    
' Retry target, entered at most twice, because the retry clears ProtectionModeXTS to none first.
getkeytoken:
    
    '----------------------------------------------------
    ' Start checking for each type of protection
    '----------------------------------------------------
    
    '----------------------------------------------------
    'Check for USB Key
    ReturnMessage = ""
    ' The search result is reset at the start of every pass; nothing later in this routine writes
    ' ReturnMessage, so it comes back empty.
    NewProtectionMode = protectmodeEnum.protectmodeNoProtection
    If ProtectionModeXTS = protectmodeEnum.protectmodeUSBKey Or ProtectionModeXTS = protectmodeEnum.protectmodeNoProtection Then
      If NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
        LogIntoUSBKey(CheckType, aftHASPProdNumEnum.aftHASPProdNumAroXTS, USBKeyRetMsg, LocalUSBStatus, USBKeyError, USBKeyKeyType, LocalUserIDInfo, LocalAppNumberInfo, GetUSBKeyInfo)
        If LocalUSBStatus = cccheckEnum.cccheckTokenFound Then
          NewProtectionMode = protectmodeEnum.protectmodeUSBKey
        Else
        End If
        ' With DebugTokens on, the raw USB status, error code and resulting mode are appended to
        ' Token.dbg after each USB probe.
        If DebugTokens = True Then
          FileNum = FreeFile()
          FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
          PrintLine(FileNum, "  USBKeyStatus= " & LocalUSBStatus)
          PrintLine(FileNum, "  USBKeyError = " & USBKeyError)
          PrintLine(FileNum, "  ProtectMode = " & NewProtectionMode)
          FileClose(FileNum)
        End If
      End If
    End If
    
    'Check for CrypKey    - this is the third key.  Holdover from old code.
    ' Checks at start-up and then goes back every minute
    If (ProtectionModeXTS = protectmodeEnum.protectmodeCrypKey Or ProtectionModeXTS = protectmodeEnum.protectmodeNoProtection) Then
      ' CrypKey runs only if the USB probe did not succeed, using the same XTS product number and
      ' filling the same user-ID and app-number outputs.
      If NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
        If CheckCrypKey(CheckType, aftHASPProdNumEnum.aftHASPProdNumAroXTS, LocalCrypKeyInfo, LocalCrypKeyDisplayInfo, LocalUserIDInfo, LocalAppNumberInfo) = True Then
          NewProtectionMode = protectmodeEnum.protectmodeCrypKey
        Else
          NewProtectionMode = protectmodeEnum.protectmodeNoProtection
        End If
      End If
    End If
    
    'Check for eLicense
    If (ProtectionModeXTS = protectmodeEnum.protectmodeELicense Or ProtectionModeXTS = protectmodeEnum.protectmodeNoProtection) Then
      ' eLicense is the last mechanism tried for XTS and runs only when both earlier probes
      ' failed.
      If NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
        If CheckELicense(CheckType, aftHASPProdNumEnum.aftHASPProdNumAroXTS, LocalELicenseInfo, LocalELicenseDisplayInfo) = True Then
          NewProtectionMode = protectmodeEnum.protectmodeELicense
        Else
          NewProtectionMode = protectmodeEnum.protectmodeNoProtection
        End If
      End If
    End If
    
    ' Seminar installs override the module result whenever the main ProtectionMode is Seminar and
    ' AppRD does not exceed SemRD, even if a key was found above.
    If SeminarInstall = True And ProtectionMode = protectmodeEnum.protectmodeSeminar Then
      If CLong(AppRD, False) <= CLong(SemRD, False) Then
        NewProtectionMode = protectmodeEnum.protectmodeSeminar
      End If
      If DebugTokens = True Then
        FileNum = FreeFile()
        FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
        PrintLine(FileNum, "  XTS ProType = " & NewProtectionMode)
        FileClose(FileNum)
      End If
    End If

    ' A remembered mechanism that failed is forgotten and all three are tried again; with the mode
    ' now none, the second pass reaches LeaveRecheckValidity whatever it finds.
    If ProtectionModeXTS <> protectmodeEnum.protectmodeNoProtection And NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
      ProtectionModeXTS = protectmodeEnum.protectmodeNoProtection
      If DebugTokens = True Then
        FileNum = FreeFile()
        FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
        PrintLine(FileNum, "  ***** Rechecking all protection types for XTS *****")
        FileClose(FileNum)
      End If
      GoTo getkeytoken
    Else
      GoTo LeaveRecheckValidity
    End If
    
LeaveRecheckValidity:
    
    ' No mechanism found: the module becomes NotAvailable and disabled, and ProtectionModeXTS
    ' stays at none.
    If NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
      XTSTotkenState = copyproStateEnum.copyproStateNotAvailable
      XTSEnabled = False
      If ShowMessage = True Then
      End If
    Else
      ' CheckType decides how a success is recorded: 0 checks the module out and enables it, 2
      ' only marks it available, and the periodic 1 changes neither field.
      If CheckType = 0 Then XTSTotkenState = copyproStateEnum.copyproStateCheckedOut
      If CheckType = 0 Then XTSEnabled = True
      If CheckType = 2 Then XTSTotkenState = copyproStateEnum.copyproStateNotCheckedOut
      ProtectionModeXTS = NewProtectionMode
    End If
    
    ' With DebugTokens on, the final token state and enabled flag are appended to Token.dbg unless
    ' the mode found is the hardware key.
    If DebugTokens = True Then
      If NewProtectionMode <> protectmodeEnum.protectmodeHardwareKey Then
        FileNum = FreeFile()
        FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
        PrintLine(FileNum, "  XTSTokenSt  = " & XTSTotkenState)
        PrintLine(FileNum, "  XTSEnabled  = " & XTSEnabled)
        FileClose(FileNum)
      End If
    End If
    
    'Record this user in a log file - first change screen to busy
    If EXE_Mode = True And LogUsersToFile = True And CheckType = 0 And NewProtectionMode <> protectmodeEnum.protectmodeNoProtection Then
      ' Each module logs under its own log-file type; only startup checks that found a licence
      ' write an entry.
      AddCurrentUser(logfileTypeEnum.logfileXTS, LocalUserIDInfo, LocalAppNumberInfo)
    End If
    
  End Sub
  
  ''' <summary>
  ''' Same procedure as CheckXTSProtection, applied to the GSC product number and to
  ''' ProtectionModeGSC, GSCTotkenState and GSCEnabled. The probes run in the same USB, CrypKey,
  ''' eLicense order with the same one-time retry. The same CheckType rules decide whether a success
  ''' checks the module out (0), only marks it available (2), or changes neither field (1).
  ''' </summary>
  Friend Sub CheckGSCProtection(ByVal CheckType As Integer,
                                ByRef ReturnMessage As String,
                                Optional ByRef ShowMessage As Boolean = True,
                                Optional ByRef GetUSBKeyInfo As Boolean = True)
    
    If EXE_Mode = True Then On Error Resume Next
    Dim USBKeyRetMsg As String
    Dim LocalUSBStatus As cccheckEnum
    Dim USBKeyError As Integer
    Dim USBKeyKeyType As aftHASPKeyType
    Dim LocalHASPInfo As String
    Dim LocalCrypKeyInfo As String
    Dim LocalCrypKeyDisplayInfo As String
    Dim LocalELicenseInfo As String
    Dim LocalELicenseDisplayInfo As String
    Dim LocalUserIDInfo As Integer
    Dim LocalAppNumberInfo As Integer
    Dim NewProtectionMode As protectmodeEnum
    Dim FileNum As Integer
    
' Retry target, reached a second time only after ProtectionModeGSC has been cleared to none.
getkeytoken:
    
    '----------------------------------------------------
    ' Start checking for each type of protection
    '----------------------------------------------------
    
    '----------------------------------------------------
    'Check for USB Key
    ReturnMessage = ""
    ' Each pass starts with no mechanism found; ReturnMessage is only cleared here and comes back
    ' empty.
    NewProtectionMode = protectmodeEnum.protectmodeNoProtection
    If ProtectionModeGSC = protectmodeEnum.protectmodeUSBKey Or ProtectionModeGSC = protectmodeEnum.protectmodeNoProtection Then
      If NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
        LogIntoUSBKey(CheckType, aftHASPProdNumEnum.aftHASPProdNumAroGSC, USBKeyRetMsg, LocalUSBStatus, USBKeyError, USBKeyKeyType, LocalUserIDInfo, LocalAppNumberInfo, GetUSBKeyInfo)
        If LocalUSBStatus = cccheckEnum.cccheckTokenFound Then
          NewProtectionMode = protectmodeEnum.protectmodeUSBKey
        Else
        End If
        If DebugTokens = True Then
          FileNum = FreeFile()
          FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
          PrintLine(FileNum, "  USBKeyStatus= " & LocalUSBStatus)
          PrintLine(FileNum, "  USBKeyError = " & USBKeyError)
          PrintLine(FileNum, "  ProtectMode = " & NewProtectionMode)
          FileClose(FileNum)
        End If
      End If
    End If
    
    'Check for CrypKey    - this is the third key.  Holdover from old code.
    ' Checks at start-up and then goes back every minute
    If (ProtectionModeGSC = protectmodeEnum.protectmodeCrypKey Or ProtectionModeGSC = protectmodeEnum.protectmodeNoProtection) Then
      If NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
        If CheckCrypKey(CheckType, aftHASPProdNumEnum.aftHASPProdNumAroGSC, LocalCrypKeyInfo, LocalCrypKeyDisplayInfo, LocalUserIDInfo, LocalAppNumberInfo) = True Then
          NewProtectionMode = protectmodeEnum.protectmodeCrypKey
        Else
          NewProtectionMode = protectmodeEnum.protectmodeNoProtection
        End If
      End If
    End If
    
    'Check for eLicense
    If (ProtectionModeGSC = protectmodeEnum.protectmodeELicense Or ProtectionModeGSC = protectmodeEnum.protectmodeNoProtection) Then
      If NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
        If CheckELicense(CheckType, aftHASPProdNumEnum.aftHASPProdNumAroGSC, LocalELicenseInfo, LocalELicenseDisplayInfo) = True Then
          NewProtectionMode = protectmodeEnum.protectmodeELicense
        Else
          NewProtectionMode = protectmodeEnum.protectmodeNoProtection
        End If
      End If
    End If
    
    ' The seminar override depends on the main ProtectionMode, not on ProtectionModeGSC, and can
    ' replace a key found above.
    If SeminarInstall = True And ProtectionMode = protectmodeEnum.protectmodeSeminar Then
      If CLong(AppRD, False) <= CLong(SemRD, False) Then
        NewProtectionMode = protectmodeEnum.protectmodeSeminar
      End If
      If DebugTokens = True Then
        FileNum = FreeFile()
        FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
        PrintLine(FileNum, "  GSC ProType = " & NewProtectionMode)
        FileClose(FileNum)
      End If
    End If

    ' A remembered GSC mechanism that failed is dropped and every mechanism is retried once.
    If ProtectionModeGSC <> protectmodeEnum.protectmodeNoProtection And NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
      ProtectionModeGSC = protectmodeEnum.protectmodeNoProtection
      If DebugTokens = True Then
        FileNum = FreeFile()
        FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
        PrintLine(FileNum, "  ***** Rechecking all protection types for GSC *****")
        FileClose(FileNum)
      End If
      GoTo getkeytoken
    Else
      GoTo LeaveRecheckValidity
    End If
    
LeaveRecheckValidity:
    
    ' Failure disables GSC and marks it NotAvailable; ReCheckProtectionOnTime later restores only
    ' the mode, not these two fields.
    If NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
      GSCTotkenState = copyproStateEnum.copyproStateNotAvailable
      GSCEnabled = False
      If ShowMessage = True Then
      End If
    Else
      ' Success with CheckType 0 checks GSC out and enables it; CheckType 2 from
      ' FindValidModuleProtection only marks it available.
      If CheckType = 0 Then GSCTotkenState = copyproStateEnum.copyproStateCheckedOut
      If CheckType = 0 Then GSCEnabled = True
      If CheckType = 2 Then GSCTotkenState = copyproStateEnum.copyproStateNotCheckedOut
      ProtectionModeGSC = NewProtectionMode
    End If
    
    If DebugTokens = True Then
      If NewProtectionMode <> protectmodeEnum.protectmodeHardwareKey Then
        FileNum = FreeFile()
        FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
        PrintLine(FileNum, "  GSCTokenSt  = " & GSCTotkenState)
        PrintLine(FileNum, "  GSCEnabled  = " & GSCEnabled)
        FileClose(FileNum)
      End If
    End If
    
    'Record this user in a log file - first change screen to busy
    If EXE_Mode = True And LogUsersToFile = True And CheckType = 0 And NewProtectionMode <> protectmodeEnum.protectmodeNoProtection Then
      ' GSC usage is logged only for a compiled startup check that found a licence, with logging
      ' on.
      AddCurrentUser(logfileTypeEnum.logfileGSC, LocalUserIDInfo, LocalAppNumberInfo)
    End If
    
  End Sub
  
  ''' <summary>
  ''' Same procedure as CheckXTSProtection, applied to the APS product number and to
  ''' ProtectionModeAPS, APSTotkenState and APSEnabled. The same ordering, one-time retry and
  ''' CheckType rules apply.
  ''' </summary>
  Friend Sub CheckAPSProtection(ByVal CheckType As Integer,
                                ByRef ReturnMessage As String,
                                Optional ByRef ShowMessage As Boolean = True,
                                Optional ByRef GetUSBKeyInfo As Boolean = True)
    
    If EXE_Mode = True Then On Error Resume Next
    Dim USBKeyRetMsg As String
    Dim LocalUSBStatus As cccheckEnum
    Dim USBKeyError As Integer
    Dim USBKeyKeyType As aftHASPKeyType
    Dim LocalHASPInfo As String
    Dim LocalCrypKeyInfo As String
    Dim LocalCrypKeyDisplayInfo As String
    Dim LocalELicenseInfo As String
    Dim LocalELicenseDisplayInfo As String
    Dim LocalUserIDInfo As Integer
    Dim LocalAppNumberInfo As Integer
    Dim NewProtectionMode As protectmodeEnum
    Dim FileNum As Integer
    
' Retry target, reached a second time only after ProtectionModeAPS has been cleared to none.
getkeytoken:
    
    '----------------------------------------------------
    ' Start checking for each type of protection
    '----------------------------------------------------
    
    '----------------------------------------------------
    'Check for USB Key
    ReturnMessage = ""
    ' Each pass starts with no mechanism found; ReturnMessage is only cleared and comes back
    ' empty.
    NewProtectionMode = protectmodeEnum.protectmodeNoProtection
    If ProtectionModeAPS = protectmodeEnum.protectmodeUSBKey Or ProtectionModeAPS = protectmodeEnum.protectmodeNoProtection Then
      If NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
        LogIntoUSBKey(CheckType, aftHASPProdNumEnum.aftHASPProdNumAroAPS, USBKeyRetMsg, LocalUSBStatus, USBKeyError, USBKeyKeyType, LocalUserIDInfo, LocalAppNumberInfo, GetUSBKeyInfo)
        If LocalUSBStatus = cccheckEnum.cccheckTokenFound Then
          NewProtectionMode = protectmodeEnum.protectmodeUSBKey
        Else
        End If
        If DebugTokens = True Then
          FileNum = FreeFile()
          FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
          PrintLine(FileNum, "  USBKeyStatus= " & LocalUSBStatus)
          PrintLine(FileNum, "  USBKeyError = " & USBKeyError)
          PrintLine(FileNum, "  ProtectMode = " & NewProtectionMode)
          FileClose(FileNum)
        End If
      End If
    End If
    
    'Check for CrypKey    - this is the third key.  Holdover from old code.
    ' Checks at start-up and then goes back every minute
    If (ProtectionModeAPS = protectmodeEnum.protectmodeCrypKey Or ProtectionModeAPS = protectmodeEnum.protectmodeNoProtection) Then
      If NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
        If CheckCrypKey(CheckType, aftHASPProdNumEnum.aftHASPProdNumAroAPS, LocalCrypKeyInfo, LocalCrypKeyDisplayInfo, LocalUserIDInfo, LocalAppNumberInfo) = True Then
          NewProtectionMode = protectmodeEnum.protectmodeCrypKey
        Else
          NewProtectionMode = protectmodeEnum.protectmodeNoProtection
        End If
      End If
    End If
    
    'Check for eLicense
    If (ProtectionModeAPS = protectmodeEnum.protectmodeELicense Or ProtectionModeAPS = protectmodeEnum.protectmodeNoProtection) Then
      If NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
        If CheckELicense(CheckType, aftHASPProdNumEnum.aftHASPProdNumAroAPS, LocalELicenseInfo, LocalELicenseDisplayInfo) = True Then
          NewProtectionMode = protectmodeEnum.protectmodeELicense
        Else
          NewProtectionMode = protectmodeEnum.protectmodeNoProtection
        End If
      End If
    End If
    
    ' As for the other modules, the seminar override reads the main ProtectionMode and wins over
    ' any key found above.
    If SeminarInstall = True And ProtectionMode = protectmodeEnum.protectmodeSeminar Then
      If CLong(AppRD, False) <= CLong(SemRD, False) Then
        NewProtectionMode = protectmodeEnum.protectmodeSeminar
      End If
      If DebugTokens = True Then
        FileNum = FreeFile()
        FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
        PrintLine(FileNum, "  APS ProType = " & NewProtectionMode)
        FileClose(FileNum)
      End If
    End If
    
    ' A remembered APS mechanism that failed is dropped, and the USB, CrypKey and eLicense probes
    ' run once more.
    If ProtectionModeAPS <> protectmodeEnum.protectmodeNoProtection And NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
      ProtectionModeAPS = protectmodeEnum.protectmodeNoProtection
      If DebugTokens = True Then
        FileNum = FreeFile()
        FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
        PrintLine(FileNum, "  ***** Rechecking all protection types for APS *****")
        FileClose(FileNum)
      End If
      GoTo getkeytoken
    Else
      GoTo LeaveRecheckValidity
    End If
    
LeaveRecheckValidity:
    
    ' Failure disables APS and marks it NotAvailable whatever CheckType was passed.
    If NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
      APSTotkenState = copyproStateEnum.copyproStateNotAvailable
      APSEnabled = False
      If ShowMessage = True Then
      End If
    Else
      ' CheckType 0 checks APS out and enables it, 2 marks it available only, and 1 keeps the
      ' existing state while still storing the mode.
      If CheckType = 0 Then APSTotkenState = copyproStateEnum.copyproStateCheckedOut
      If CheckType = 0 Then APSEnabled = True
      If CheckType = 2 Then APSTotkenState = copyproStateEnum.copyproStateNotCheckedOut
      ProtectionModeAPS = NewProtectionMode
    End If
    
    If DebugTokens = True Then
      If NewProtectionMode <> protectmodeEnum.protectmodeHardwareKey Then
        FileNum = FreeFile()
        FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
        PrintLine(FileNum, "  APSTokenSt  = " & APSTotkenState)
        PrintLine(FileNum, "  APSEnabled  = " & APSEnabled)
        FileClose(FileNum)
      End If
    End If
    
    'Record this user in a log file - first change screen to busy
    If EXE_Mode = True And LogUsersToFile = True And CheckType = 0 And NewProtectionMode <> protectmodeEnum.protectmodeNoProtection Then
      ' APS usage is logged only for a compiled startup check that found a licence, with logging
      ' on.
      AddCurrentUser(logfileTypeEnum.logfileAPS, LocalUserIDInfo, LocalAppNumberInfo)
    End If
    
  End Sub
  
  ''' <summary>
  ''' Same procedure as CheckXTSProtection, applied to the ANS product number and to
  ''' ProtectionModeANS, ANSTotkenState and ANSEnabled. The same ordering, one-time retry and
  ''' CheckType rules apply.
  ''' </summary>
  Friend Sub CheckANSProtection(ByVal CheckType As Integer,
                                ByRef ReturnMessage As String,
                                Optional ByRef ShowMessage As Boolean = True,
                                Optional ByRef GetUSBKeyInfo As Boolean = True)
    
    If EXE_Mode = True Then On Error Resume Next
    Dim USBKeyRetMsg As String
    Dim LocalUSBStatus As cccheckEnum
    Dim USBKeyError As Integer
    Dim USBKeyKeyType As aftHASPKeyType
    Dim LocalHASPInfo As String
    Dim LocalCrypKeyInfo As String
    Dim LocalCrypKeyDisplayInfo As String
    Dim LocalELicenseInfo As String
    Dim LocalELicenseDisplayInfo As String
    Dim LocalUserIDInfo As Integer
    Dim LocalAppNumberInfo As Integer
    Dim NewProtectionMode As protectmodeEnum
    Dim FileNum As Integer
    
' Retry target, reached a second time only after ProtectionModeANS has been cleared to none.
getkeytoken:
    
    '----------------------------------------------------
    ' Start checking for each type of protection
    '----------------------------------------------------
    
    '----------------------------------------------------
    'Check for USB Key
    ReturnMessage = ""
    ' Each pass starts with no mechanism found; ReturnMessage is only cleared and comes back
    ' empty.
    NewProtectionMode = protectmodeEnum.protectmodeNoProtection
    If ProtectionModeANS = protectmodeEnum.protectmodeUSBKey Or ProtectionModeANS = protectmodeEnum.protectmodeNoProtection Then
      If NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
        LogIntoUSBKey(CheckType, aftHASPProdNumEnum.aftHASPProdNumAroANS, USBKeyRetMsg, LocalUSBStatus, USBKeyError, USBKeyKeyType, LocalUserIDInfo, LocalAppNumberInfo, GetUSBKeyInfo)
        If LocalUSBStatus = cccheckEnum.cccheckTokenFound Then
          NewProtectionMode = protectmodeEnum.protectmodeUSBKey
        Else
        End If
        If DebugTokens = True Then
          FileNum = FreeFile()
          FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
          PrintLine(FileNum, "  USBKeyStatus= " & LocalUSBStatus)
          PrintLine(FileNum, "  USBKeyError = " & USBKeyError)
          PrintLine(FileNum, "  ProtectMode = " & NewProtectionMode)
          FileClose(FileNum)
        End If
      End If
    End If
    
    'Check for CrypKey    - this is the third key.  Holdover from old code.
    ' Checks at start-up and then goes back every minute
    If (ProtectionModeANS = protectmodeEnum.protectmodeCrypKey Or ProtectionModeANS = protectmodeEnum.protectmodeNoProtection) Then
      If NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
        If CheckCrypKey(CheckType, aftHASPProdNumEnum.aftHASPProdNumAroANS, LocalCrypKeyInfo, LocalCrypKeyDisplayInfo, LocalUserIDInfo, LocalAppNumberInfo) = True Then
          NewProtectionMode = protectmodeEnum.protectmodeCrypKey
        Else
          NewProtectionMode = protectmodeEnum.protectmodeNoProtection
        End If
      End If
    End If
    
    'Check for eLicense
    If (ProtectionModeANS = protectmodeEnum.protectmodeELicense Or ProtectionModeANS = protectmodeEnum.protectmodeNoProtection) Then
      If NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
        If CheckELicense(CheckType, aftHASPProdNumEnum.aftHASPProdNumAroANS, LocalELicenseInfo, LocalELicenseDisplayInfo) = True Then
          NewProtectionMode = protectmodeEnum.protectmodeELicense
        Else
          NewProtectionMode = protectmodeEnum.protectmodeNoProtection
        End If
      End If
    End If
    
    ' The seminar override again depends on the main ProtectionMode and replaces any ANS key
    ' result.
    If SeminarInstall = True And ProtectionMode = protectmodeEnum.protectmodeSeminar Then
      If CLong(AppRD, False) <= CLong(SemRD, False) Then
        NewProtectionMode = protectmodeEnum.protectmodeSeminar
      End If
      If DebugTokens = True Then
        FileNum = FreeFile()
        FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
        PrintLine(FileNum, "  ANS ProType = " & NewProtectionMode)
        FileClose(FileNum)
      End If
    End If
    
    ' A remembered ANS mechanism that failed is dropped, and every mechanism is retried once.
    If ProtectionModeANS <> protectmodeEnum.protectmodeNoProtection And NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
      ProtectionModeANS = protectmodeEnum.protectmodeNoProtection
      If DebugTokens = True Then
        FileNum = FreeFile()
        FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
        PrintLine(FileNum, "  ***** Rechecking all protection types for ANS *****")
        FileClose(FileNum)
      End If
      GoTo getkeytoken
    Else
      GoTo LeaveRecheckValidity
    End If
    
LeaveRecheckValidity:
    
    ' Failure disables ANS and marks it NotAvailable whatever CheckType was passed.
    If NewProtectionMode = protectmodeEnum.protectmodeNoProtection Then
      ANSTotkenState = copyproStateEnum.copyproStateNotAvailable
      ANSEnabled = False
      If ShowMessage = True Then
      End If
    Else
      ' CheckType 0 checks ANS out and enables it, 2 marks it available only, and 1 keeps the
      ' existing state while still storing the mode.
      If CheckType = 0 Then ANSTotkenState = copyproStateEnum.copyproStateCheckedOut
      If CheckType = 0 Then ANSEnabled = True
      If CheckType = 2 Then ANSTotkenState = copyproStateEnum.copyproStateNotCheckedOut
      ProtectionModeANS = NewProtectionMode
    End If
    
    If DebugTokens = True Then
      If NewProtectionMode <> protectmodeEnum.protectmodeHardwareKey Then
        FileNum = FreeFile()
        FileOpen(FileNum, BuildFilePath("Token.dbg", 1), OpenMode.Append)
        PrintLine(FileNum, "  ANSTokenSt  = " & ANSTotkenState)
        PrintLine(FileNum, "  ANSEnabled  = " & ANSEnabled)
        FileClose(FileNum)
      End If
    End If
    
    'Record this user in a log file - first change screen to busy
    If EXE_Mode = True And LogUsersToFile = True And CheckType = 0 And NewProtectionMode <> protectmodeEnum.protectmodeNoProtection Then
      ' ANS usage is logged only for a compiled startup check that found a licence, with logging
      ' on.
      AddCurrentUser(logfileTypeEnum.logfileANS, LocalUserIDInfo, LocalAppNumberInfo)
    End If
    
  End Sub
  
  ''' <summary>
  ''' Rewrites a bypass file from its first line, keeping the decrypted text up to the third "|" and
  ''' replacing the rest with eight zeros, a "|" and a fresh checksum. Decryption and re-encryption
  ''' both use Encryption.Crypt with key 2. The rewritten file holds only this one line.
  ''' </summary>
  Private Sub InvalidateBypassFile(ByRef FileName As String)
    
    'The file is available - read the first line of the token file
    Dim FNO As Integer
    FNO = FreeFile()
    ' The file is opened for shared reading; if an error is pending afterwards, the file is closed
    ' and nothing is rewritten.
    FileOpen(FNO, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
    Dim LineStr As String
    Dim EncLine As String
    Dim DecLine As String
    If Err.Number <> 0 Then
      'There's a problem with this file
      Err.Clear()
      FileClose(FNO)
      Exit Sub
    Else
      LineStr = LineInput(FNO)
    End If
    
    FileClose(FNO)
    
    'Update the date and rewrite all of the lines in the file
    
    'First, decrypt the line
    DecLine = Encryption.Crypt("D", Encryption.GetKey(2), LineStr)
    
    'Find the last |
    Dim SPos As Integer
    ' The decrypted line is cut at the position GetPosOfNthCharacter reports for the third "|".
    Dim TotalBytes As Integer
    Dim I As Integer
    Dim NewDateString As String
    ' A result of -1, or a position past the end, keeps the whole decrypted line.
    SPos = GetPosOfNthCharacter(DecLine, "|", 3)
    
    'If isn't here, use the whole line
    If SPos = -1 Or SPos > DecLine.Length Then SPos = DecLine.Length
    LineStr = DecLine.Substring(0, SPos)
    ' The checksum that follows is the sum of the AFTtoAsc codes over the rebuilt line, formatted
    ' to at least six digits: two characters with codes 65 and 66 give 131, appended as "000131".
    ' This is the sum CheckBypassString checks against the final six characters.
    LineStr = LineStr & "00000000|"
    
    'Calculate a checksum
    For I = 0 To LineStr.Length - 1
      TotalBytes = TotalBytes + AFTtoAsc(LineStr.Substring(I, 1))
    Next I
    LineStr = LineStr & Format(TotalBytes, "000000")
    
    'Encrypt it and write everything back
    EncLine = Encryption.Crypt("E", Encryption.GetKey(2), LineStr)
    ' The file is reopened for Output, so the single encrypted line replaces all previous
    ' contents.
    FNO = FreeFile()
    FileOpen(FNO, FileName, OpenMode.Output)
    PrintLine(FNO, EncLine)
    FileClose(FNO)
    
  End Sub
  
  ''' <summary>
  ''' Shows the diagnostic text for one mechanism in a General_Info_Form, titled by InfoType: 1
  ''' token, 2 CrypKey, 3 parallel-port key, 4 network key, 5 eLicense. Only types 4 and 5 keep the
  ''' Help button, wired to the USB and eLicense help pages; every other type hides it. After the
  ''' modal dialog closes, it always announces that the application will shut down.
  ''' </summary>
  Private Sub ShowMoreInfo(ByRef InfoType As Integer,
                           ByRef TokenMessage As String)
    Dim TempMessage As String
    Dim InfoForm As General_Info_Form
    
    InfoForm = New General_Info_Form
    With InfoForm
      .HelpTopic = -1
      .LBL_Header.Text = ""
      ' Each known type loads TokenMessage into LST_Info the same way; only the title differs, and
      ' an unknown type shows an empty list.
      Select Case InfoType
        Case 1
          .Text = "Token Diagnostics"
          AddStringArrayToListBox(.LST_Info, TokenMessage, True)
        Case 2
          .Text = "CrypKey Diagnostics"
          AddStringArrayToListBox(.LST_Info, TokenMessage, True)
        Case 3
          .Text = "Parallel Port Hardware Key Diagnostics"
          AddStringArrayToListBox(.LST_Info, TokenMessage, True)
        Case 4
          .Text = "Network Hardware Key Diagnostics"
          AddStringArrayToListBox(.LST_Info, TokenMessage, True)
        Case 5
          .Text = "eLicense Diagnostics"
          AddStringArrayToListBox(.LST_Info, TokenMessage, True)
        Case Else
          .Text = "Undefined Info Type"
      End Select
      ' Handlers are attached to a freshly created form on each call, so they never accumulate on
      ' one button.
      Select Case InfoType
        Case 5
          AddHandler .BTN_Help.Click, AddressOf BTN_Help_eLicense_Click
        Case 4
          AddHandler .BTN_Help.Click, AddressOf BTN_Help_USB_Click
        Case Else
          .HideHelp()
      End Select
      'Change it to auto size
      .ShowData()
    End With
    ' The shutdown notice follows the dialog whichever type was shown; the actual exit is left to
    ' the caller.
    InfoForm.ShowDialog()
    TempMessage = AFTAppName & " will now shut down."
    ShowMessage(TempMessage, 0, MessageBoxIcon.Error)
  End Sub
  
  Private Sub BTN_Help_eLicense_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Try
      ' Opens the eLicense FAQ page with the system's default handler; any launch failure is
      ' swallowed so the dialog stays usable.
      System.Diagnostics.Process.Start("https://docs.vendor.example/documentation/eLicenseFAQs.htm")
    Catch ex As Exception
    End Try
  End Sub
  
  Private Sub BTN_Help_USB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Try
      ' Opens the USB key FAQ page the same way, ignoring any launch failure.
      System.Diagnostics.Process.Start("https://docs.vendor.example/documentation/USBKeyFAQs.htm")
    Catch ex As Exception
    End Try
  End Sub
  
  ''' <summary>
  ''' Validates a decrypted bypass line. It returns -1 (VB True) when the last six characters, read
  ''' with Val, equal the sum of the AFTtoAsc codes of every earlier character and that sum is
  ''' positive; otherwise it returns 0. For "AB000131" with codes 65 and 66 the sum 131 matches, so
  ''' the result is -1. Null, empty and strings of six or fewer characters return 0.
  ''' </summary>
  Function CheckBypassString(ByVal ReadString As String) As Integer
    
    Dim TotalBytes As Integer
    Dim I As Integer
    Dim CheckSum As Integer
    
    If String.IsNullOrEmpty(ReadString) Then
      CheckBypassString = 0
    Else
      
      If ReadString.Length <= 6 Then
        'There's no date string
        CheckBypassString = 0
        Exit Function
      End If
      ' Val reads leading digits and gives 0 for non-numeric text, and a zero checksum is rejected
      ' below.
      CheckSum = CInt(Val(ReadString.Substring(ReadString.Length - 6)))
      
      'Calculate a checksum
      For I = 0 To ReadString.Length - 7
        ' The loop ends at index Length - 7, the last character before the six checksum digits.
        TotalBytes = TotalBytes + AFTtoAsc(ReadString.Substring(I, 1))
      Next I
      
      ' The CheckSum > 0 test makes an all-zero checksum field fail even when the sum also comes
      ' to zero.
      If CheckSum = TotalBytes And CheckSum > 0 Then
        CheckBypassString = -1
      Else
        CheckBypassString = 0
      End If
      
    End If
    
  End Function
  
  ''' <summary>
  ''' Combines two one-character strings into a signed 16-bit value, with Hi as the high byte and Lo
  ''' as the low byte. A high byte above &amp;H7F has its top bit removed and 32768 subtracted,
  ''' giving the two's-complement reading. Hi &amp;HFF with Lo &amp;HFF gives 127 * 256 + 255 -
  ''' 32768 = -1, while Hi &amp;H01 with Lo &amp;H02 gives 258.
  ''' </summary>
  Function AddBytes(ByRef Hi As String, ByRef Lo As String) As Integer
    
    Dim Byte1 As Integer
    Dim Byte2 As Integer
    Dim RetVal As Integer
    
    Byte2 = AFTtoAsc(Lo)
    Byte1 = AFTtoAsc(Hi)
    
    ' Only the high byte carries the sign; the low byte is always added as 0 to 255.
    If Byte1 > &H7F Then
      Byte1 = (Byte1 And &H7F&)
      RetVal = CInt((Byte1 * 256&) + Byte2)
      RetVal = RetVal - 32768
    Else
      RetVal = CInt((256& * Byte1) + Byte2)
    End If
    
    AddBytes = RetVal
    
  End Function
  
  ''' <summary>
  ''' Returns the last two decimal digits of Feature: 1205 becomes "05" and then 5, while a
  ''' one-digit value is returned unchanged.
  ''' </summary>
  Function GetProdFeature(ByRef Feature As Integer) As Integer
    
    Dim TempStr As String
    
    TempStr = ToSTR(Feature)
    If TempStr.Length >= 2 Then TempStr = TempStr.Substring(TempStr.Length - 2)
    
    GetProdFeature = CInt(Val(TempStr))
    
  End Function
  
  ''' <summary>
  ''' Values below 10 give version 2. Otherwise the hundreds and above are read as tenths of a
  ''' version, so 1205 \ 100 = 12 gives 1.2. The added 0.000001 nudges the product up before the
  ''' conversion to Single.
  ''' </summary>
  Function GetProdVer(ByRef Feature As Integer) As Single
    
    If Feature < 10 Then
      'For earlier products, this number was the version
      'So, get the version from the online updating still
      GetProdVer = 2
    Else
      Dim IntPart As Integer
      IntPart = Feature \ 100
      GetProdVer = CSng(0.1 * IntPart + 0.000001)
    End If
    
  End Function
  
  ''' <summary>
  ''' Chempak takes precedence over ModuleName, and an empty or missing module name gives the
  ''' application-wide message.
  ''' </summary>
  Public Function WrongTokenText(Optional ByRef IsChempakToken As Boolean = False, Optional ByRef ModuleName As String = "") As String
    If IsChempakToken Then
      WrongTokenText = "Found token, but it is not valid for Chempak."
    ElseIf Not String.IsNullOrEmpty(ModuleName) Then
      WrongTokenText = "Found token, but it is not valid for " & AFTAppName & " " & ModuleName & "."
    Else
      WrongTokenText = "Found token, but it is not valid for " & AFTAppName & "."
    End If
    
  End Function
  
  ''' <summary>
  ''' Returns a fixed one-line contact string; it takes no input.
  ''' </summary>
  Private Function AFTContactInfo() As String
    AFTContactInfo = "Example Vendor: (555) 010-1000 TEL / (555) 010-1001 FAX / support@vendor.example"
  End Function
  
End Module
