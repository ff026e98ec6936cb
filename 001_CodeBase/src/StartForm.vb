' Runs the whole program startup from the start form's Load event and then closes that form. The
' sequence is: check the build against the library version, pick a model path off the command
' line, and fill the splash with license and version text. It then prepares folders and files,
' resets protection and feature flags, builds the global objects and the main MDI window, and
' finally opens a model, runs the startup dialog or just shows the workspace. SetInitialFileNames
' must run before the INI reads and CheckNetworkInstallation, because it sets INI_FileName and
' creates missing files. InitialInfo writes to FORMMDI and FORMMenus, so it runs only after the
' MDI form exists. The protection token states consumed by CheckOutRequestedModules are reset to
' unknown only after that check-out step has run.
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Math
Friend Class StartForm
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Every step runs inside one outer Try, so an exception shows its full text in a message box
    ''' and control still falls through to the re-enable of FORMMDI at the end. The End statements
    ''' below terminate the process at once instead.
    ''' </summary>
    Private Sub StartForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Call CommonControls.SetFonts(Me)
        ' Filled only on the FastTrack path of the startup dialog, where it becomes the single
        ' project fluid.
        Dim CurFluid As New CFluid
        Dim LicenseError As Integer
        Dim Msg As String
        Dim Value As Double
        Dim Title As String
        Dim Shellid As Integer
        ' Receives the status from SetUpCustomFluidData, where 0 marks a fluid that was set up
        ' successfully.
        Dim MResult As Integer
        Dim CurrentFolder As String
        Dim WorkingString As String
        Dim InLine As String
        Dim MatlibFileName As String
        ' Starts at 0, which is not MsgBoxResult.Yes, so ChangeOutputControl is skipped unless the
        ' unit question is actually asked and answered Yes.
        Dim Answer As MsgBoxResult

        Try
            ' With the flag set to none, every gendebugStatup, gendebugMatLib and
            ' gendebugFileRedirect trace line in this form stays inactive unless this assignment
            ' is changed.
            GeneralDebugFlag = gendebugEnum.gendebugNone

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Very first statement", 0)

            ' Running under an attached debugger would mean development mode, but the assignment
            ' that follows overrides the result either way.
            If System.Diagnostics.Debugger.IsAttached Then
                EXE_Mode = False
            Else
                EXE_Mode = True
            End If

            'for now force EXE mode to true. 
            EXE_Mode = True

            Call CommonControls.SetFonts(Me)

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Setting log folder", 0)

            ' Pointing the working directory at the program folder lets the relative file names
            ' used during startup resolve there; later steps move it to a model's folder.
            System.Environment.CurrentDirectory = My.Application.Info.DirectoryPath
            ' The folder is created only when missing, and must exist before it is set as the
            ' custom location of the default file log writer.
            If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\logs") Then
            Else
                System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\logs")
            End If
            ' The log base name is the product name with a fixed prefix stripped, plus "Error."
            ' and a timestamp to the second, so each run writes its own log file.
            My.Application.Log.DefaultFileLogWriter.CustomLocation = My.Application.Info.DirectoryPath & "\logs"
            ' any name you want //
            My.Application.Log.DefaultFileLogWriter.BaseFileName = My.Application.Info.ProductName.Replace("RENVEVIA ", "") & "Error." & Format(Now(), "yyyy.MM.dd_hh.mm.ss")


            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling SetVersionInfo", 0)
            Call SetVersionInfo()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Checking on Matlib, DemoType = " & ToSTR(DemoType), 0)

            'first, test if MatLib is available
            LicenseError = 0
            ' Any exception while reading MatLibTest.VerInfo, for example when the library cannot
            ' be loaded, lands in the Catch and ends the program.
            Try
                ' Major, minor and build of this assembly must each equal VerInfo(1), (2) and (3);
                ' any single mismatch sets LicenseError to 1.
                If My.Application.Info.Version.Major <> MatLibTest.VerInfo(1) Then LicenseError = 1
                If My.Application.Info.Version.Minor <> MatLibTest.VerInfo(2) Then LicenseError = 1
                If My.Application.Info.Version.Build <> MatLibTest.VerInfo(3) Then LicenseError = 1
                ' A mismatch ends the program only in EXE mode; in development mode startup
                ' continues with LicenseError still set.
                If LicenseError <> 0 And EXE_Mode Then
                    MsgBox("One or more application files are corrupted. Please rerun setup.", MsgBoxStyle.Critical, AFTAppName)
                    End
                End If
            Catch ex As Exception
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("In MatLib catch", 0)
                MsgBox("One or more application files are corrupted or are not found . Please rerun setup.", MsgBoxStyle.Critical, AFTAppName)
                End
            End Try

            'next test if there is a file to open
            InLine = System.Environment.CommandLine

            InLine = InLine.Trim

            InLine = InLine.Replace(ControlChars.Quote, "")
            ' When the trimmed command line ends with ".EXE", no argument followed the program
            ' path and InLine becomes empty, meaning no file to open.
            If ToUpperAFT(InLine.Trim).EndsWith(".EXE") Then
                InLine = ""
            Else
                ' Example: "C:\App\prog.exe" "D:\m\a.mdl" becomes C:\App\prog.exe D:\m\a.mdl once
                ' quotes are removed, and skipping five characters past the ".EXE " match leaves
                ' D:\m\a.mdl.
                InLine = InLine.Substring(ToUpperAFT(InLine).IndexOf(".EXE ") + 5)
            End If


            ' The wait cursor stays on until it is reset just before this form closes, or on the
            ' bitmap error path.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Setting up spash screen", 0)
            FRM_Outline.BackgroundImage = My.Resources.RENVEVIA_Arrow_SplashScreen

            ' The label joins version string parts 8 and 4 with a space.
            LBL_ReleaseDate.Text = GetAppVersionString(8) & " " & GetAppVersionString(4)

            AppLicenseNum = ""

            ' License fields 1 to 3 become three CRLF-separated lines on the splash, and field 4
            ' is kept separately as the license number.
            WorkingString = GetUserInfoFromLicense(1)
            WorkingString = WorkingString & ControlChars.CrLf & GetUserInfoFromLicense(2)
            WorkingString = WorkingString & ControlChars.CrLf & GetUserInfoFromLicense(3)
            AppLicenseNum = GetUserInfoFromLicense(4)

            lblLicense.Text = WorkingString
            LBL_Copyright.Text = GetCopyrightInfo(False)


            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Starting to show splash and moving icon", 0)

            'show the form and move the RENVEVIA icon to the center of the window
            Me.Show()

            ' Showing and refreshing the form inside Load paints the splash now, so it is visible
            ' during the long setup that follows.
            Me.Refresh()
            Me.Visible = True
            Me.BringToFront()

            'Set regional settings used by RENVEVIA
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling SetRegionalSettings", 0)
            ' Order matters: SetInitialFileNames sets INI_FileName and creates any missing files,
            ' so Read_INI_INIControls and CheckNetworkInstallation, which opens INI_FileName, must
            ' come after it.
            Call SetRegionalSettings()

            'Set up the file paths
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling SetupGlobalPaths", 0)
            Call SetupGlobalPaths()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling SetInitialFileNames", 0)
            Call SetInitialFileNames()
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling Read_INI_INIControls", 0)
            Call Read_INI_INIControls()

            ' The release label is rebuilt with the same expression once the INI controls have
            ' been read, and only when EnableHPTFeatures is set.
            If EnableHPTFeatures Then
                LBL_ReleaseDate.Text = GetAppVersionString(8) & " " & GetAppVersionString(4)
            End If

            'Check network installation
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling CheckNetworkInstallation", 0)
            ' May end the program if the user chooses not to continue a first-time network client
            ' start.
            Call CheckNetworkInstallation()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Setting parameters", 0)

            ' The run limit, cost data, knowledge base and add-on module flags start from a known
            ' off state before any protection check runs.
            LimitRuns = 0
            MeansCostDataAvailable = False
            KBaseEnabled = False
            FormGlobalMesssage = New CancelForm
            GSCEnabled = False
            XTSEnabled = False
            APSEnabled = False
            ANSEnabled = False
            SSLEnabled = False

            'load in RENVEVIA_DEF.DAT to set up new model defauls
            LoadModuleStartDefaults()

            ModelSavedFlag = True

            'First show that the RM stuff is being checked
            If ViewerVersion = False And DemoType = 0 Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Loading the startup message form", 0)


                ' Only the full, non-viewer, non-demo build shows the copy protection text;
                ' DoEvents then lets the label repaint while this handler is still busy.
                LBL_RightMgmtInfo.Text = "> " & GetCopyProtectionText(ModuleEnum.ModuleNone)
                LBL_RightMgmtInfo.Visible = True

                My.Application.DoEvents()


            End If

            'need to set all the different protection modes to no protection as a start
            'this is done so that we can call the following It's a bit overkill but this removes the complexity of not switching
            ProtectionMode = protectmodeEnum.protectmodeNoProtection
            ProtectionModeGSC = protectmodeEnum.protectmodeNoProtection
            ProtectionModeSSL = protectmodeEnum.protectmodeNoProtection
            ProtectionModeXTS = protectmodeEnum.protectmodeNoProtection
            ProtectionModeAPS = protectmodeEnum.protectmodeNoProtection
            ProtectionModeANS = protectmodeEnum.protectmodeNoProtection
            ProtectionModePFA = protectmodeEnum.protectmodeNoProtection
            ChempakProtectionMode = protectmodeEnum.protectmodeNoProtection

            ' All protection modes were just set to no protection, so CheckAppProtection runs on
            ' every start and leaves its message in Msg.
            If ProtectionMode = protectmodeEnum.protectmodeNoProtection Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Starting to check app protection", 0)
                Call CheckAppProtection(0, Msg, True, True)
            End If

            AutoSaveObj = Nothing
            ' A fresh auto-save object replaces any earlier one.
            AutoSaveObj = New CAutoSave

            If ViewerVersion = False And DemoType = 0 Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Unloading the startup message form", 0)
            End If

            ' Each status line is followed by DoEvents so the splash repaints between blocking
            ' steps.
            LBL_RightMgmtInfo.Text = "> Loading user preferences."
            LBL_RightMgmtInfo.Visible = True
            My.Application.DoEvents()


            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Starting to read the INI file General Preferences", 0)
            ' General preferences must be loaded here, because ShowActivateModulesStartup,
            ' ShowStartUpWindow and ShowTipAtStartup are all read later in this handler.
            Call Read_INI_GeneralPref(1)

            ' Module activation is read and checked out only when no file came on the command
            ' line.
            If InLine.Length = 0 Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("No args, reading INI file Active Modules", 0)
                Call Read_INI_ActivateModules()
                ' Example: with MaxAllowedPipes 25 and DemoType 0 the check-out is skipped; it is
                ' also skipped whenever ShowActivateModulesStartup is set.
                If Not (MaxAllowedPipes = 25 And DemoType = 0) AndAlso Not GeneralPref.ShowActivateModulesStartup Then

                    If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Checking out requested modules", 0)
                    Call CheckOutRequestedModules()

                End If
            End If

            Me.BringToFront()

            LBL_RightMgmtInfo.Text = "> Initializing application objects."
            My.Application.DoEvents()


            'initialize ALL pipes objects, all fluid and component objects stored ad system level
            Call Initialize()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Setting up units", 0)
            Call SetUpUnitArray()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Setting up output parameter objects", 0)
            Call SetUpOutputParamObjects()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Setting up global objects", 0)

            'setup string functions
            StringObj = New clsString
            'create all junctions type object, this merely contains all junction types
            'to easy dropdown lists.
            AllJctTypeObj = New CJctCommon
            ' AllJctTypeObj only collects every junction type for drop-down lists and is marked as
            ' a temporary object.
            AllJctTypeObj.SetObjWithAllJctTypes()
            AllJctTypeObj.ThisIsATempObj = True

            'create generic pipe object, this is used for multiple pipe additions,
            'pipe editing and other things like that
            GeneralPipeDataObj = New CPipe
            ' GeneralPipeDataObj is a shared scratch pipe for multi-pipe adds and editing,
            ' likewise flagged temporary.
            GeneralPipeDataObj.ThisIsATempObj = True
            'create general pipe array, this is used to create class arrays
            ReDim PipeObj(0)
            ' Index 0 of the pipe array gets a placeholder CPipe, so the array is never empty.
            PipeObj(0) = New CPipe
            'language objects

            LanguageObj = New CLanguage()
            LanguageObj.OutputLanguage = 0
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Loading MDI_Form", 0)

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Error = " & ToSTR(Err.Number) & " (" & Err.Description & ")", 0)
            LBL_RightMgmtInfo.Text = "> Setting up the five primary windows."
            My.Application.DoEvents()


            'show the main MDI form
            FORMMDI = New MDI_Form

            ' FORMMenus and FORMMDI refer to the same MDI instance, so toolbar items reached
            ' through FORMMenus belong to that window.
            FORMMenus = FORMMDI

            ' The application is disabled from here until the end of Load, where it is re-enabled
            ' after either success or a caught exception.
            FORMMDI.Initiialize()
            FORMMDI.SetAppEnabled(False)

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Loading app icons", 0)



            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Set FormMDI.Icon", 0)
            FORMMDI.Icon = My.Resources.RENVEVIA_Arrow_64x64_ico


            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Starting to show splash and moving icon", 0)

            LBL_RightMgmtInfo.Text = "> Setting up a new project."
            My.Application.DoEvents()


            Me.BringToFront()
            ' Delay is called with 5.0 as a Single while the splash is brought to front and
            ' refreshed again on either side.
            Delay(5.0!)
            Me.Refresh()
            Me.BringToFront()
            Me.Refresh()

            'initialize application
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling InitialInfo", 0)
            ' InitialInfo needs the MDI form created above and the CrcTest object made in
            ' SetInitialFileNames; it also sets ProjectName to "Untitled".
            Call InitialInfo()

            'Initialize call tree objects
            Call InitializeCallTree()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Resetting toolbars", 0)

            ' The SmartPlant toolbar item is hidden in EXE mode; optimization control is always
            ' hidden and cost settings always shown before the main forms appear.
            If EXE_Mode Then
                FORMMenus.tb_File_SmartPlant.Visible = False
            End If
            FORMMenus.tb_Analysis_OptimizationControl.Visible = False
            FORMMenus.tb_Analysis_CostSettings.Visible = True
            FORMMDI.ShowMainForms()

            If MResult = -1 Then GoTo BMP_Prob

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Setting up constraints", 0)
            ' Pipe, pump, control valve and junction constraints each get their own manager,
            ' initialized with a different type argument.
            PipeConstraints = New CConstraintManager
            PipeConstraints.InitializeConstraintTypes(-1)

            PumpConstraints = New CConstraintManager
            PumpConstraints.InitializeConstraintTypes(17)

            CVConstraints = New CConstraintManager
            CVConstraints.InitializeConstraintTypes(9)

            JctConstraints = New CConstraintManager
            JctConstraints.InitializeConstraintTypes(0)

            TransOutFile = New CTransientOutput

            With AllJctTypeObj
                Call SetDemoColors()
                ' SetDemoColors runs first, then CheckAndSetIconColors is called with 3, 2 and 1
                ' to set the initial pressure, temperature and cost values.
                AllJctTypeObj.InitialPressure = .CheckAndSetIconColors(3)
                AllJctTypeObj.InitialTemperature = .CheckAndSetIconColors(2)
                AllJctTypeObj.InitialCost = .CheckAndSetIconColors(1)

                If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then WriteDebugLineToFile("AllJctTypeObj.InitialPressure = " & AllJctTypeObj.InitialPressure.ToString, 0)
                If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then WriteDebugLineToFile("AllJctTypeObj.InitialTemperature = " & AllJctTypeObj.InitialTemperature.ToString, 0)
                If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then WriteDebugLineToFile("AllJctTypeObj.InitialCost = " & AllJctTypeObj.InitialCost.ToString, 0)
            End With

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling ReadApplicationInitializationFile", 0)


            ' Application initialization data is read only after the constraint managers and
            ' transient output object exist.
            Call ReadApplicationInitializationFile()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Done Calling ReadApplicationInitializationFile", 0)


            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling InitializeProjectObjects", 0)
            ' Project objects are initialized before the workspace layers load and before
            ' SetupNewProject builds the blank project.
            Call InitializeProjectObjects()

            ' load up workspace layers
            FORMMDI.WorkspaceLayers.LoadNodes()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling SetupNewProject", 0)
            Call SetupNewProject()

            'set toklen states for application
            XTSTotkenState = copyproStateEnum.copyproStateUnknown
            ' The token states are reset to unknown only now, after CheckOutRequestedModules has
            ' already acted on them.
            GSCTotkenState = copyproStateEnum.copyproStateUnknown
            SSLTotkenState = copyproStateEnum.copyproStateUnknown
            PFATotkenState = copyproStateEnum.copyproStateUnknown
            APSTotkenState = copyproStateEnum.copyproStateUnknown
            ANSTotkenState = copyproStateEnum.copyproStateUnknown

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Showing MDI form", 0)

            ' A failure to show the MDI form is reported in its own Try, and startup continues.
            Try
                FORMMDI.Show()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try


            ' The scenario manager is initialized after the form is shown, and the workspace is
            ' made the active child.
            FORMMDI.ScenarioMgrControl1.initialize()
            FORMMDI.Visible = True
            FORMMDI.SetActiveForm(FORMWorkspace)

            Me.Refresh()
            My.Application.DoEvents()

            If GeneralPref.ShowStartUpWindow And InLine.Length = 0 Then 'if we are showing the form but also if we are trying to load a given file, then ignore
                ' The splash hides while the startup dialog runs modally with FORMMDI as its
                ' owner; its result is stored in this form's DialogResult property.
                Me.Hide()
                Dim Control As New StartupControl
                DialogResult = Control.ShowDialog(FORMMDI)
                ' Ticking "don't show again" turns the preference off and writes it straight back
                ' to the INI file.
                If Control.CHK_DontShowAgain.Checked Then
                    GeneralPref.ShowStartUpWindow = False
                    Write_INI_GeneralPref()
                End If

                With Control
                    Select Case .FormExitType
                        ' Choosing the workspace needs no further action.
                        Case StartupControl.FormExitOptions.startupWorkspace

                        Case StartupControl.FormExitOptions.startupOpenModel
                            ' The chosen model path becomes both ProjectPathName and ProjectName,
                            ' and the working directory moves to its folder before OldProject
                            ' loads it.
                            ProjectPathName = .FileToOpen.Trim
                            ProjectName = Trim(ProjectPathName)
                            System.Environment.CurrentDirectory = GetFolderPathOnly(ProjectPathName)

                            Call OldProject()

                        Case StartupControl.FormExitOptions.startupFastTrackModel

                            'set up units if it is asked for
                            If ParameterData.UnitSystem <> .FastTrackOptions.UnitType Or ParameterData.SIDefault <> .FastTrackOptions.MetricDefaults Then


                                ' The question is asked only when the dialog's unit type or metric
                                ' default differs from the current parameters; otherwise Answer
                                ' stays 0.
                                Msg = "Do you want Output Control parameters to use the preferred units?"

                                Answer = MsgBox(Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
                            End If
                            With .FastTrackOptions
                                ' The unit system is reset on every FastTrack start, even when the
                                ' question above was not asked.
                                Call ResetUnitSystem(.UnitType, .MetricDefaults)
                            End With
                            Call LoadUserUnitPrefOnly()
                            ' The chosen units are saved as the INI default only when
                            ' SetUnitDefault is set.
                            If .FastTrackOptions.SetUnitDefault Then Call Write_INI_UnitPref()

                            If Answer = MsgBoxResult.Yes Then Call ChangeOutputControl(True)

                            'see if we should turn on and check out protection for GSC, APS, or ANS
                            'if we are in CAPD mode we still execute this code as CheckGSCProtection switches it to 4.2
                            If .FastTrackOptions.UseGSC Then
                                ' For each of GSC, APS and ANS the protection check runs when the
                                ' dialog asked for it; otherwise that module is switched off.
                                Call CheckGSCProtection(0, Msg, True, True)
                            Else
                                GSCEnabled = False
                            End If
                            If .FastTrackOptions.UseAPS Then
                                Call CheckAPSProtection(0, Msg, True, True)
                            Else
                                APSEnabled = False
                            End If
                            If .FastTrackOptions.UseANS Then
                                Call CheckANSProtection(0, Msg, True, True)
                            Else
                                ANSEnabled = False
                            End If


                            Dim TestFLuid As Boolean

                            'This does not work for At 6.0 models as you can not set a working fluid in a fresh new model.
                            'use new system to add fluid
                            TestFLuid = False
                            ' Option 1 means a custom fluid named by WorkingFluid, and only a zero
                            ' MResult counts as success. An empty name leaves TestFLuid False.
                            If .FastTrackOptions.WorkingFluidOption = 1 Then
                                'custom fluids
                                If Not EmptyString(.FastTrackOptions.WorkingFluid) Then
                                    Call SetUpCustomFluidData(.FastTrackOptions.WorkingFluid, CurFluid, 0, MResult)
                                    If MResult = 0 Then TestFLuid = True
                                End If
                            ElseIf .FastTrackOptions.WorkingFluidOption = 2 Then
                                'we need to parse the fluid string from the recent string
                                Dim WFluidNum As Integer
                                ' Option 2 treats WorkingFluid as a zero-based index into the
                                ' recent list, which is one-based. Example: "0" selects
                                ' RecentFluidList(1), and an index past NumRecentFluids is
                                ' ignored.
                                WFluidNum = CInteger(.FastTrackOptions.WorkingFluid, False) + 1
                                If WFluidNum <= NumRecentFluids Then
                                    Dim FluidString As String = RecentFluidList(WFluidNum).FluidString
                                    'and set up the fluid
                                    CurFluid.ParseData(FluidString)

                                    TestFLuid = True
                                End If

                            End If

							
							' With a usable fluid, the project is reset to exactly one fluid, and
							' the state, enthalpy and heat transfer settings are reset to match.
							If TestFLuid Then
                                SystemData.VariableProperties = 0
                                SystemData.NumberOfProjectFluids = 1
                                ' ReDim to 1 gives slots 0 and 1, and only slot 1 is used,
                                ' matching NumberOfProjectFluids = 1.
                                ReDim SystemData.ProjectFluid(1)

                                SystemData.ProjectFluid(1) = New CFluid
                                ' The fresh CFluid is immediately replaced by CurFluid, so slot 1
                                ' refers to the same fluid object parsed above.
                                SystemData.ProjectFluid(1) = CurFluid
                                ResetStateAndEnthalpyModels()
                                SystemData.HeatXferAvailable = 2

                                FORMMDI(2) = IsFluidAllDefined()
                            End If

                    End Select
                End With

                ' The menus are switched to state 1 after any startup dialog choice, and also
                ' after a command-line load.
                Call ChangeMenus(1)
            ElseIf InLine.Length > 0 Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Loading Command Line Project: " & InLine, 0)

                ' A command-line file is loaded just like a model picked in the startup dialog:
                ' set the names, change into its folder, then call OldProject.
                ProjectPathName = InLine
                ProjectName = Trim(ProjectPathName)
                System.Environment.CurrentDirectory = GetFolderPathOnly(ProjectPathName)
                Call OldProject()
                Call ChangeMenus(1)
            End If

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling Read_INI_Layout", 0)

            ' When no saved layout was read, the workspace form is shown on its own.
            Call Read_INI_Layout()

            If LayoutRead = False Then
                With FORMWorkspace
                    If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Showing Workspace Form", 0)
                    .Show()

                End With
            End If

            Call SetupDemo()

            'unload this form
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Unloading Start Form", 0)

            ' Closing the start form does not stop this handler; the tip window and final refresh
            ' below still run.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Me.Close()

            ' Tips appear only when the preference is on and ComplexityLevel is below 100.
            If GeneralPref.ShowTipAtStartup And ComplexityLevel < 100 Then
                Dim TipControl As New TipForm
                TipControl.ShowFromStartup()
            End If
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then Call DbgWriteGlobalMemoryStatus(False)

            Refresh()
            My.Application.DoEvents()

        Catch ex As Exception
            ' Any failure in the startup sequence is shown with its full exception text and is
            ' otherwise swallowed.
            MsgBox(ex.ToString)
        End Try

        ' The check guards against a failure that happened before the MDI form was created.
        If FORMMDI IsNot Nothing Then FORMMDI.SetAppEnabled(True)
        Exit Sub

' Reached only through the GoTo on MResult = -1; it reports the missing junction source bitmap and
' its two search folders, then ends the program.
BMP_Prob:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Msg = "The junction source bitmap file could not be found. The required file is SOURCE.BMP"


        Msg = Msg & " and a it must exist in either the " & My.Application.Info.DirectoryPath & "\GRAPHICS or the " & CurDir()


        Msg = Msg & " directory."
        Call ShowMessage(Msg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)

        End

        'test if MatLibArrow has been registered before loading RENVEVIA Fathom Arrow

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Building MatLib file name", 0)

        'AppNameVer variable is reformated to build the correct MatLib file name
        'e.g. RENVEVIA Fathom 7.10.1003 should become MatLibFathom7101003.dll
        MatlibFileName = ReplaceStringWithString(AppNameVer, ".", "", False)
        MatlibFileName = ReplaceStringWithString(MatlibFileName, " ", "", False)

        If ViewerVersion Then
            MatlibFileName = "MatLib" & MatlibFileName & "V.dll"
        ElseIf DemoType = 0 Then
            MatlibFileName = "MatLib" & MatlibFileName & ".dll"
        Else
            MatlibFileName = "MatLib" & MatlibFileName & "D.dll"
        End If

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Changing folder to application folder", 0)
        'Determine name of current folder. Then change current folder to application folder for easy access to .dll file in this folder
        CurrentFolder = CurDir()

        Shellid = 0

        System.Environment.CurrentDirectory = My.Application.Info.DirectoryPath


        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Checking to see if " & MatlibFileName & " exists", 0)
        If FileExists(MatlibFileName) = False Then
            Title = "Please copy the matrix library file '" & MatlibFileName & "' to the folder where " & AFTAppName & " is located and register it using 'regsvr32'."
            MsgBox(Title, MsgBoxStyle.Exclamation, AFTAppName)
            End
        Else
            Title = "The matrix library file '" & MatlibFileName & "' in the " & AFTAppName & " folder is not registered. Would you like to try to register it now?"
            LicenseError = MsgBox(Title, MsgBoxStyle.YesNo + MsgBoxStyle.Question, AFTAppName)
            If LicenseError = MsgBoxResult.No Then
                Title = "Please register the matrix library file '" & MatlibFileName & " using 'regsvr32'."

                MsgBox(Title, MsgBoxStyle.Exclamation, AFTAppName)
                End
            End If
            Title = "regsvr32 /s " & MatlibFileName
            Value = Shell(Title, AppWinStyle.MinimizedFocus)
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Regsvr32 returned " & ToSTR(Value), 0)
            If Value = 0 Then      ' DLL try to register failed. Inform User
                Title = "The DLL failed to register property. Please register the matrix library file '" & MatlibFileName & " using 'regsvr32'."
                MsgBox(Title, MsgBoxStyle.Exclamation, AFTAppName)
                End
            End If
            Shellid = 0
            System.Environment.CurrentDirectory = CurrentFolder
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Current folder " & CurrentFolder, 0)
        End If

    End Sub

    ''' <summary>
    ''' Turns the PathObj entries into the global file names and creates the INI file, default
    ''' internal database and user data file when they are missing.
    ''' </summary>
    Private Sub SetInitialFileNames()
        ' In EXE mode any failing step is skipped silently and the next line runs, so a missing
        ' file or bad path does not stop startup.
        If EXE_Mode Then On Error Resume Next
        Dim fnum1, fnum2 As Integer
        Dim Line As String
        Dim StringToLook As String
        Dim DontSkip As Boolean
        Dim TestFileName As String

        ' The help file path comes from BuildFilePath with location code 1.
        HelpFilePath = BuildFilePath("ARROW.CHM", 1, 0)

        ' PathObj entries 1 to 6 map in order to user data, network database, user database,
        ' default internal database, INI file and custom toolbar file.
        UserData_FileName = PathObj(1).FileNameAndPath
        NetworkAvailDBFileName = PathObj(2).FileNameAndPath
        UserAvailDBFileName = PathObj(3).FileNameAndPath
        DefInternalDBFile = PathObj(4).FileNameAndPath
        INI_FileName = PathObj(5).FileNameAndPath
        CustomToolbarFileName = PathObj(6).FileNameAndPath

        If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then
            WriteDebugLineToFile("     *****     ", 0)
            WriteDebugLineToFile("Setting Up File Names", 0)
            WriteDebugLineToFile("UserData: " & UserData_FileName, 0)
            WriteDebugLineToFile("NetworkAvailDB: " & NetworkAvailDBFileName, 0)
            WriteDebugLineToFile("UserAvailDB: " & UserAvailDBFileName, 0)
            WriteDebugLineToFile("DefInternalDB: " & DefInternalDBFile, 0)
            WriteDebugLineToFile("INI_File: " & INI_FileName, 0)
            WriteDebugLineToFile("CustomToolbar: " & CustomToolbarFileName, 0)
            WriteDebugLineToFile("     *****     ", 0)
        End If

        'see if there is a ini file there, if not create it from the ARROW.INI file that is in the Arrow main folder

        If FileExists(INI_FileName) = False Then
            If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then WriteDebugLineToFile("INI does not exist: " & INI_FileName, 0)

            'copy the app ini file
            fnum1 = FreeFile()
            ' A new INI file always starts with the upper-cased app name and version as a header
            ' line, even when no template exists.
            FileOpen(fnum1, INI_FileName, OpenMode.Output)
            PrintLine(fnum1, ToUpperAFT(AFTAppNameVer) & " INI FILE")

            ' PathObj(11) is the template INI; without it the new file keeps only the header line.
            TestFileName = PathObj(11).FileNameAndPath
            If FileExists(TestFileName) Then
                fnum2 = FreeFile()
                FileOpen(fnum2, TestFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

                ' The template's first line is read and discarded, so its own header is not copied
                ' under the new one.
                If EOF(fnum2) = False Then Line = LineInput(fnum2)

                ' Every other template line is copied unless a rule below replaces or drops it.
                Do Until EOF(fnum2)
                    Line = LineInput(fnum2)

                    ' Any line containing "Elevation Specified" is replaced by a fixed "Elevation
                    ' Specified=  2" line.
                    If InStr(Line, "Elevation Specified") > 0 Then
                        PrintLine(fnum1, "Elevation Specified=  2")
                    ElseIf InStr(Line, "[Additional Loss Defaults]") > 0 Then
                        ' From the "[Additional Loss Defaults]" heading to the next blank line,
                        ' nothing is copied: the heading, its entries and that blank line are all
                        ' dropped. Example: heading, two entries, blank, then "[X]" leaves only
                        ' "[X]" copied.
                        DontSkip = True
                    ElseIf DontSkip Then
                        'keep searching until we get a blank line
                        If Len(Trim(Line)) = 0 Then DontSkip = False
                    Else
                        ' Lines outside the dropped section are written out unchanged.
                        PrintLine(fnum1, Line)
                    End If
                Loop
                FileClose(fnum2)
                FileClose(fnum1)

                ' Once both files are closed, the section named "Primary" is removed from the new
                ' INI through Delete_INI_Section.
                StringToLook = "Primary"
                Call Delete_INI_Section(StringToLook)

            Else
                FileClose(fnum1)
            End If
        End If

        ' A missing default internal database is created holding a single header line.
        If Not FileExists(DefInternalDBFile) Then
            fnum1 = FreeFile()
            FileOpen(fnum1, DefInternalDBFile, OpenMode.Output)
            PrintLine(fnum1, "RENVEVIA DEFAULT INTERNAL DATABASE")
            FileClose(fnum1)
        End If

        If FileExists(UserData_FileName) = False Then
            If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then WriteDebugLineToFile("UserData does not exist: " & UserData_FileName, 0)
            'copy the user data file
            TestFileName = PathObj(16).FileNameAndPath
            ' User data is copied from the PathObj(16) template when present; otherwise a file
            ' with a single header line is created.
            If FileExists(TestFileName) Then
                File.Copy(TestFileName, UserData_FileName)
            Else
                fnum1 = FreeFile()
                FileOpen(fnum1, UserData_FileName, OpenMode.Output)
                PrintLine(fnum1, ToUpperAFT(AFTAppName) & " LOCAL USER DATABASE")
                FileClose(fnum1)
            End If
        End If
        'previously checked for working directory
        'now check for path under user information

        'get user path
        TestFileName = BuildFilePath("ADB_user.dat", 3, 0)

        ' An existing ADB_user.dat is renamed into the user database location only when that
        ' target does not exist yet; an existing user database is never overwritten.
        If FileExists(TestFileName) Then
            If FileExists(UserAvailDBFileName) = False Then
                Rename(TestFileName, UserAvailDBFileName)
            End If
        End If

        'initialize our CRC code object
        CrcTest = New clsCrc

    End Sub
    ''' <summary>
    ''' Ends the program on a first client start of a network installation unless the user chooses
    ''' to continue; it returns quietly in every other case.
    ''' </summary>
    Private Sub CheckNetworkInstallation()

        ' In EXE mode errors are skipped, so for example a failed INI open just leaves the heading
        ' unread.
        If EXE_Mode Then On Error Resume Next

        Dim NInstall As Boolean
        Dim fnum1 As Integer
        Dim Setupid As Integer
        Dim InputFound As Integer
        Dim EndHeadingPoint As Integer
        Dim KeyFound As Boolean
        Dim KeyValue As String
        Dim Value1, Value2 As String
        Dim Temp As String
        Dim File As String
        Dim Result As System.Windows.Forms.DialogResult

        Temp = "Install.dat"
        ' Without Install.dat in the program folder, no network check is made.
        File = BuildFilePath(Temp, 1, 0)

        'Is there an install.dat file in the proper place
        If Not FileExists(File) Then Exit Sub

        NInstall = True
        'Check the local machine registry for the state of the network setup
        Temp = "ClientSetup"
        ' A registry value "Done" under ClientSetup marks the client as already set up.
        Call GetKeyInfoFromRegistry(Temp, KeyFound, KeyValue)

        If KeyFound Then
            If KeyValue = "Done" Then NInstall = False
        End If

        ' Otherwise the [Network] heading of the INI file decides, and a SysFilesInstalled value
        ' of LOCAL or NETWORK counts as set up.
        If NInstall Then
            fnum1 = FreeFile()
            FileOpen(fnum1, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            NInstall = True

            Temp = "[Network]"
            ' EndHeadingPoint stays 0 when the heading is absent, which leaves NInstall True.
            Call LoadHeadingData(fnum1, Temp, EndHeadingPoint, False, False)

            'Check network installation on this machine
            If EndHeadingPoint > 0 Then
                Temp = "SysFilesInstalled"
                Call GetInputLine(Temp, InputFound, Value1, Value2)

                If InputFound > 0 Then
                    If ToUpperAFT(Value1) = "LOCAL" Or ToUpperAFT(Value1) = "NETWORK" Then
                        NInstall = False
                    End If
                End If
            End If
            FileClose(fnum1)
        End If

        ' From here on the client counts as not set up, and the user must choose.
        If Not NInstall Then Exit Sub

        'Now we need to know to use the network for retrieval or use local setup
        'Ask the user what to do
        Dim OptionsForm As New GeneralOptionsForm
        ' The dialog offers stop or continue, with stop pre-selected and no cancel or remember
        ' option.
        With OptionsForm
            .Text = "Network Installation"
            .ShowCancel = False
            .ShowRemember = False
            .HelpID = 566
            Temp = "This appears to be the first time " & AFTAppName & " has been run on this client."
            Temp = Temp & " The system files need to be registered locally in order for " & AFTAppName & " to run properly."
            Temp = Temp & " This is done by running the ClientSetup located on the network."
            Temp = Temp & vbCrLf & vbCrLf & "What would you like to do?"
            .LBL_GeneralOptions.Text = Temp
            .NumOptions = 2
            .OPT_GeneralOptions_Option1.Text = "Stop loading " & AFTAppName & "."
            .OPT_GeneralOptions_Option2.Text = "Continue loading " & AFTAppName & "."
            .OPT_GeneralOptions_Option1.Checked = True
            .ArrangeForm(False)
            Result = .ShowDialog()
            ' Only an OK result with OptChosen equal to 1 sets Setupid to 1 and returns; every
            ' other outcome leaves Setupid at 0 and ends the program.
            If Result <> System.Windows.Forms.DialogResult.OK Or .OptChosen = 0 Then
                Setupid = 0
            ElseIf .OptChosen = 1 Then
                Setupid = 1
            End If
        End With

        If Setupid = 0 Then
            End
        ElseIf Setupid = 1 Then
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Sets the MDI title and help menu texts, project defaults and limits, and fills
    ''' WorkspacePref.ColorArray, including slots derived from a CRC of one file.
    ''' </summary>
    Private Sub InitialInfo()
        FORMMDI.Text = AFTAppName

        FORMMenus.tb_Help_About.Text = "&About " & AFTAppName & "..."
        FORMMenus.tb_Help_Overview.Text = "RENVEVIA " & AppName & " &Overview..."
        FORMMenus.tb_Help_HowtoOrder.Text = "&How to Order RENVEVIA " & AppName & "..."
        FORMMenus.tb_Help_WebLatest_Release.Text = "Internet: &Latest Release..."

        ' Solver error trapping is pre-checked only when not in EXE mode.
        If EXE_Mode = False Then
            FORMMenus.TB_DEVELOPER_SOLVERERRORTRAPPING.Checked = True
        End If

        ProjectName = "Untitled"

        SettingOptimizationList = False

        'See if limits are set
        If MaxAllowedPipes = 0 Then MaxAllowedPipes = 99999
        ' Junction and visual report image limits are set to 99999 every time, while the pipe
        ' limit is raised only when it is still 0.
        MaxAllowedJcts = 99999
        VisualOutput.MaxVRImages = 99999

        'get current folder for notes file
        ProjectDir = CurDir()

        OptAFTFileName = "opt_renvevia.txt"
        OptVRDFileName = "opt_vrd.txt"


        'set defaults
        'initialize global counters
        ReDim NumberOfComponentTypes(29)

        ChempakStatus = 2
        ObjectBackup = New CBackup

        ' Randomize seeds Rnd from the timer, so the array differs on every start.
        Randomize()
        Dim i As Integer
        For i = 1 To 100
            ' Rnd returns a value in [0, 1), so each of slots 1 to 100 gets Int of that times
            ' 2147483648 plus 1, which is at least 1.
            WorkspacePref.ColorArray(i) = Int(2147483648.0! * Rnd() + 1)
        Next

        Dim FLuidSafetyFileNum As Integer
        FLuidSafetyFileNum = FreeFile()
        Dim FLuidSafetyFileName As String
        ' The file name of PathObj(13) is resolved through BuildFilePath with codes 99 and 13; a
        ' missing file leaves the random array untouched.
        FLuidSafetyFileName = BuildFilePath(PathObj(13).FileName, 99, 13)
        If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then WriteDebugLineToFile("Trying to open " & FLuidSafetyFileName.ToString, 0)

        If FileExists(FLuidSafetyFileName) Then
            Try
                FileOpen(FLuidSafetyFileNum, FLuidSafetyFileName, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)

                ' The buffer is sized to the file length, since its upper bound is LOF minus 1,
                ' and the whole file is read into it in one FileGet.
                Dim buffer(LOF(FLuidSafetyFileNum) - 1) As Byte
                FileGet(FLuidSafetyFileNum, buffer)
                FileClose(FLuidSafetyFileNum)
                Dim lcrc As Integer
                ' lcrc is the buffer's upper bound, one less than the byte count, and it is passed
                ' as the length argument to CRC32.
                lcrc = UBound(buffer)
                If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then WriteDebugLineToFile("lcrc = " & lcrc, 0)


                ' The five slots from ColorKey-2 to ColorKey+2 are overwritten, so ColorKey must
                ' keep those indexes inside the array. Example: ToOle(White) is 16777215, so slot
                ' ColorKey-2 gets 2147483647 - 167772150 = 1979711497.
                WorkspacePref.ColorArray(WorkspacePref.ColorKey - 2) = Integer.MaxValue - ColorTranslator.ToOle(Color.White) * 10
                WorkspacePref.ColorArray(WorkspacePref.ColorKey - 1) = (Integer.MaxValue - ColorTranslator.ToOle(Color.Yellow) * 100) * (-1)
                ' The middle slot holds the CRC32 of the file bytes with a starting value of 0,
                ' and it is flanked by two color-derived values on each side.
                WorkspacePref.ColorArray(WorkspacePref.ColorKey) = CrcTest.CRC32(buffer, lcrc, 0)
                WorkspacePref.ColorArray(WorkspacePref.ColorKey + 1) = Integer.MaxValue - ColorTranslator.ToOle(Color.Magenta) * 100
                WorkspacePref.ColorArray(WorkspacePref.ColorKey + 2) = (Integer.MaxValue - ColorTranslator.ToOle(Color.Cyan) * 10) * (-1)
                If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then
                    WriteDebugLineToFile(" WorkspacePref.ColorArray(" & ToSTR(WorkspacePref.ColorKey - 2) & ") = " & WorkspacePref.ColorArray(WorkspacePref.ColorKey - 2), 0)
                    WriteDebugLineToFile(" WorkspacePref.ColorArray(" & ToSTR(WorkspacePref.ColorKey - 1) & ") = " & WorkspacePref.ColorArray(WorkspacePref.ColorKey - 1), 0)
                    WriteDebugLineToFile(" WorkspacePref.ColorArray(" & ToSTR(WorkspacePref.ColorKey) & ") = " & WorkspacePref.ColorArray(WorkspacePref.ColorKey), 0)
                    WriteDebugLineToFile(" WorkspacePref.ColorArray(" & ToSTR(WorkspacePref.ColorKey + 1) & ") = " & WorkspacePref.ColorArray(WorkspacePref.ColorKey + 1), 0)
                    WriteDebugLineToFile(" WorkspacePref.ColorArray(" & ToSTR(WorkspacePref.ColorKey + 2) & ") = " & WorkspacePref.ColorArray(WorkspacePref.ColorKey + 2), 0)
                End If
            Catch ex As Exception
                ' A read failure is only traced, so the random values generated above stay in
                ' place.
                If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then WriteDebugLineToFile("Open Failed ", 0)
                Dim ErrMsg As String
                ErrMsg = ex.Message
                If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then WriteDebugLineToFile("Err.Description = " & ErrMsg, 0)

            End Try


        End If

    End Sub
    ''' <summary>
    ''' For GSC, APS and ANS in turn, a module whose token is Requested gets a protection lookup,
    ''' then a full protection check if its token is still not checked out.
    ''' </summary>
    Private Sub CheckOutRequestedModules()
        Dim GotoModule As ModuleEnum
        Dim CheckOutMsg As String

        ' FindValidModuleProtection can change the token state, so the state is tested again after
        ' that call.
        If GSCTotkenState = copyproStateEnum.copyproStateRequested Then
            GotoModule = ModuleEnum.ModuleGSC
            Call FindValidModuleProtection(GotoModule, True)
            If GSCTotkenState = copyproStateEnum.copyproStateNotCheckedOut Then
                Call CheckGSCProtection(0, CheckOutMsg, True, True)
            End If
        End If
        'XTS does not have or need local copy protection
        If APSTotkenState = copyproStateEnum.copyproStateRequested Then
            GotoModule = ModuleEnum.ModuleAPS
            Call FindValidModuleProtection(GotoModule, True)
            If APSTotkenState = copyproStateEnum.copyproStateNotCheckedOut Then
                Call CheckAPSProtection(0, CheckOutMsg, True, True)
            End If
        End If
        If ANSTotkenState = copyproStateEnum.copyproStateRequested Then
            GotoModule = ModuleEnum.ModuleANS
            Call FindValidModuleProtection(GotoModule, True)
            If ANSTotkenState = copyproStateEnum.copyproStateNotCheckedOut Then
                Call CheckANSProtection(0, CheckOutMsg, True, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes this form when called; it has no Handles clause.
    ''' </summary>
    Private Sub lblProductName_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

  
End Class
