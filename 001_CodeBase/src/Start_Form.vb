Option Strict Off
Option Explicit On
Imports DevExpress.Skins
Imports DevExpress.LookAndFeel

Imports CodeBase.CommonFiles


''' <summary>
''' Splash form that runs the whole application startup from its Load event and closes itself once
''' the main window is up.
''' </summary>
Friend Class Start_Form

    ''' <summary>
    ''' Exceptions while disposing controls are ignored so the form always closes.
    ''' </summary>
    Private Sub FrmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            CommonControls.DisposeControls(Me)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Startup order matters: version check, paths and files, network check, licence, modules,
    ''' objects, main window, then project or start dialog. Any exception ends in the Catch at the
    ''' bottom with the main window still disabled.
    ''' </summary>
    Private Sub StartForm_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load

        'Local Variables:
        Dim InitialLicenseAccessText As String
        Dim MatLibRevFlag As Integer
        Dim XMLFileName As String
        Dim ErrNumber As Integer
        Dim s2 As System.Text.StringBuilder
        Dim DemoLib As Fluid
        Dim FastTrackWorkingFluidIndex As Integer
        Dim FastTrackWorkingFluidFlag As Boolean
        Dim ErrString As String
        Dim CheckInFlag As Boolean

        Dim redColor As System.Drawing.Color
        Dim labelColor As System.Drawing.Color

        Try

            SetFonts(Me)

            'Define office mimic default skin
            Dim mySkin As DevExpress.Skins.Skin
            ' Set before the main window's tab controls are created, so they use the taller row
            ' indent.
            mySkin = DevExpress.Skins.SkinManager.Default.GetSkin(DevExpress.Skins.SkinProductId.Tab, "Office 2019 Colorful")


            mySkin.Properties(TabSkinProperties.RowIndentNear) = 25 'Increase tab height

            ' Set before any DevExpress controls on the main window are created, so they pick up
            ' this font.
            DevExpress.Utils.AppearanceObject.DefaultFont = New Font("Microsoft Sans Serif", 8.25)

            DemoLib = New Fluid


            ' Set before the first debug test. With gendebugNone, none of the startup trace writes
            ' below run.
            GeneralDebugFlag = gendebugEnum.gendebugNone

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Very first statement", 0)
            End If

            If Debugger.IsAttached Then
                EXE_Mode = False
            Else
                EXE_Mode = True
            End If

            ' for now always assume EXE mode
            EXE_Mode = True

            'Check to see if license manager is running
            If IseLicenseManagerRunning() Then
                'License manager running, exit app
                End    'Immediate exit
            End If

            SetFonts(Me)

            'Set initial control properties
            redColor = System.Drawing.Color.Black
            labelColor = System.Drawing.Color.White

            FRM_Outline.BackgroundImage = My.Resources.Resources.AFT_Arrow_SplashScreen

            redColor = System.Drawing.Color.MediumSeaGreen

            'Set labels to white
            LBL_Copyright.ForeColor = labelColor
            LBL_License.ForeColor = labelColor
            LBL_LicenseTo.ForeColor = labelColor
            LBL_ReleaseDate.ForeColor = labelColor
            LBL_RightMgmtInfo.ForeColor = labelColor
            LBL_Version.ForeColor = labelColor

            'Set the progress bar colors
            PROG_StartupProgress.Properties.StartColor = redColor
            ' The gradient runs from the green start colour to a darker shade of it.
            PROG_StartupProgress.Properties.EndColor = ControlPaint.Dark(redColor, 0.15)

            ' This matches the TransparencyKey set in the designer, so the form background is
            ' see-through and only the panel's splash image shows.
            Me.BackColor = Color.LightSteelBlue


            'Set label position
            LBL_Version.Visible = False
            LBL_Version.Top = 164
            LBL_Version.Left = 340
            LBL_ReleaseDate.Visible = False
            LBL_ReleaseDate.Text = ""
            ' The release label sits 20 pixels below the version label (164 + 20 = 184) at the
            ' same left edge.
            LBL_ReleaseDate.Top = LBL_Version.Top + 20
            LBL_ReleaseDate.Left = LBL_Version.Left
            LBL_ReleaseDate.Width = 150
            LBL_ReleaseDate.Height = 18

            LBL_RightMgmtInfo.Text = "> Starting AFT Application"
            LBL_RightMgmtInfo.Left = 19
            LBL_RightMgmtInfo.Top = 221

            LBL_License.Visible = False
            ' 221 + 37 = 258, just under the status label.
            PROG_StartupProgress.Top = LBL_RightMgmtInfo.Top + 37
            LBL_Copyright.Top = 280
            LBL_LicenseTo.Top = 280
            LBL_License.Top = 292

            'Center form on screen
            Me.CenterToScreen()

            'Show the form
            Me.Show()
            ' Shown before the long setup below, which runs on this thread. The DoEvents calls
            ' later let the status text and progress bar repaint.
            Me.Visible = True

            'Set the log file location
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Setting log folder", 0)
            End If

            'Set directory to folder where executable lives
            Environment.CurrentDirectory = My.Application.Info.DirectoryPath

            'Check to see if log directory exists
            If IO.Directory.Exists(My.Application.Info.DirectoryPath & "\logs") Then
                'Exists
            Else
                'Does not exist, create it
                IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\logs")
            End If

            'Now set it
            My.Application.Log.DefaultFileLogWriter.CustomLocation = My.Application.Info.DirectoryPath & "\logs"
            ' The product name loses its "AFT " prefix. Example: "AFT X" gives a base name of
            ' "XError." followed by the yyyy.MM.dd_hh.mm.ss stamp.
            My.Application.Log.DefaultFileLogWriter.BaseFileName = My.Application.Info.ProductName.Replace("AFT ", "") & "Error." & Format(Now, "yyyy.MM.dd_hh.mm.ss")

            'Set App Version Info
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Calling SetVersionInfo", 0)
            End If
            Version.SetVersionInfo()


            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Checking on Matlib, DemoType = " & ToSTR(DemoType), 0)
            End If

            MatLibRevFlag = 0

            'Ensure correct file versions are being used
            Try

                ' Major, Minor and Build must all equal the values reported by MatLibTest;
                ' Revision is not compared. Any single mismatch sets the flag.
                If Not (My.Application.Info.Version.Major = MatLibTest.VerInfo(VerInfoTypeEnum.VerInfoMajor)) Then
                    MatLibRevFlag = 1
                End If

                If Not (My.Application.Info.Version.Minor = MatLibTest.VerInfo(VerInfoTypeEnum.VerInfoMinor)) Then
                    MatLibRevFlag = 1
                End If

                If Not (My.Application.Info.Version.Build = MatLibTest.VerInfo(VerInfoTypeEnum.VerInfoBuild)) Then
                    MatLibRevFlag = 1
                End If

                ' EXE_Mode is forced True above, so any mismatch ends the process here.
                If MatLibRevFlag <> 0 And EXE_Mode = True Then
                    ShowMessage("One or more application files are corrupted. Please rerun setup.", MessageBoxButtons.OK, MessageBoxIcon.Error, Me)
                    End 'Immediate exit
                End If

            Catch ex As Exception
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    WriteDebugLineToFile("In MatLib catch", 0)
                End If

                ' An exception while reading either version (for example, a component that cannot
                ' load) also ends the process, not just a mismatch.
                ShowMessage(ex, Me, "One or more application files are corrupted or are not found. Please rerun setup.")

                End 'Immediate exit

            End Try

            'Check to see if AFT Arrow is being called with a specific project file
            XMLFileName = System.Environment.CommandLine.Trim.Replace(Convert.ToChar(34), "")
            If ToUpperAFT(XMLFileName.Trim).EndsWith(".EXE") Then
                XMLFileName = ""
            Else
                XMLFileName = XMLFileName.Substring(ToUpperAFT(XMLFileName).IndexOf(".EXE ") + 5)
            End If


            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            LBL_Version.Visible = True
            LBL_ReleaseDate.Visible = True

            PROG_StartupProgress.Properties.PercentView = False
            LBL_RightMgmtInfo.Text = "> Checking For License"

            LBL_License.Visible = True
            LBL_Copyright.Visible = True

            LBL_Version.Text = "Release " & Version.GetAppVersionString(9) 'Check file version info (not product version)
            LBL_ReleaseDate.Text = "Build " & Version.GetAppVersionString(8)

            'Get the User and Company Information for the Splash Screen
            '----------------------------------------------------------
            'Get user info
            AppLicenseNum = ""
            InitialLicenseAccessText = GetUserInfoFromLicense(1)

            InitialLicenseAccessText = InitialLicenseAccessText & vbCrLf & GetUserInfoFromLicense(2) 'Company Info
            InitialLicenseAccessText = InitialLicenseAccessText & vbCrLf & GetUserInfoFromLicense(3) 'Company Location

            'Get the license number for the title
            AppLicenseNum = GetUserInfoFromLicense(4)


            'Now set the labels on the splash screen to show user information
            LBL_License.Text = InitialLicenseAccessText
            LBL_Copyright.Text = Version.GetCopyrightInfo()


            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Starting to show splash and moving icon", 0)
            End If

            'Show It 
            Me.Show()
            Me.Visible = True

            'Build up list of skins that we want to use.
            AFTtoDevExprThemeNames = New SortedDictionary(Of String, String)

            For Each skinCont As DevExpress.Skins.SkinContainer In DevExpress.Skins.SkinManager.Default.Skins
                Select Case skinCont.SkinName
                    Case "AFT"
                        ' Only skins present in the skin manager get a display name.
                        ' SortedDictionary.Add throws on a repeated key, which would end Load
                        ' through the outer Catch.
                        AFTtoDevExprThemeNames.Add("Default", skinCont.SkinName)
                    Case "The Bezier"
                        AFTtoDevExprThemeNames.Add("Gray", skinCont.SkinName)
                    Case "Office 2013"
                        AFTtoDevExprThemeNames.Add("White", skinCont.SkinName)
                    Case "Office 2010 Blue", "Office 2010 Black", "Office 2010 Silver"
                        AFTtoDevExprThemeNames.Add(skinCont.SkinName.Replace("Office 2010 ", ""), skinCont.SkinName)
                End Select

            Next

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Calling SetRegionalSettings", 0)
            End If
            SetRegionalSettings()

            'Set Directory File Paths For Common Directories (i.e. Program, Data, Graphics)
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Calling SetupGlobalPaths", 0)
            End If
            FileIO_Mod.SetupGlobalPaths()

            'Set up names for all initial files
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Calling SetInitialFileNames", 0)
            End If
            ' Reads its paths from PathObj and may create the INI and library files, so it runs
            ' before any INI read below.
            SetInitialFileNames()

            'Read INI File for MasterControl Fonts
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Calling Read_INI_INIControls", 0)
            End If
            FileIO_Mod.Read_INI_INIControls()

            If EnableHPTFeatures Then
                ' With HPT features on, the label shows two version strings and loses the "Build "
                ' prefix set earlier.
                LBL_ReleaseDate.Text = Version.GetAppVersionString(8) & " " & Version.GetAppVersionString(4)
            End If


            'Check to see if Network installation of AFT
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Calling CheckNetworkInstallation", 0)
            End If
            ' Runs after SetInitialFileNames because it reads the INI file, and it may end the
            ' process.
            CheckNetworkInstallation()

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Setting parameters", 0)
            End If

            'Initialize solution counter
            LimitRuns = 0

            'Initialize Menu Flags
            MeansCostDataAvailable = False

            'Initialize Copy Protection
            KBaseEnabled = False


            'Create Global Object
            FormGlobalMesssage = New Cancel_Form

            'Create and Initialize Global Counters and Variables
            SetupMillerElbowKFactors(MillerElbowKFactorStructs)
            SetupTankCapGeometries(TankCapGeometries)


            'Initialize Copy Protection
            GSCEnabled = False
            XTSEnabled = False
            APSEnabled = False
            ANSEnabled = False
            SSLEnabled = False


            'Initialize Module Parameters
            LoadModuleStartDefaults()

            'Initialize the model save parameter
            ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved

            'Load Start-Up Message Form

            If (Not ViewerVersion) And (DemoType = 0) Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    WriteDebugLineToFile("Loading the startup message form", 0)
                End If
                'Determine Appropriate License

                'Display Appropriate message

                LBL_RightMgmtInfo.Text = "> " + GetCopyProtectionText(0)

                LBL_RightMgmtInfo.Visible = True


                Application.DoEvents()
            End If


            'Initialize protection status - start assuming no protection
            ProtectionMode = protectmodeEnum.protectmodeNoProtection
            ' Every module starts unprotected before CheckAppProtection, so nothing from an
            ' earlier state carries over.
            ProtectionModeGSC = protectmodeEnum.protectmodeNoProtection
            ProtectionModeSSL = protectmodeEnum.protectmodeNoProtection
            ProtectionModeXTS = protectmodeEnum.protectmodeNoProtection
            ProtectionModeAPS = protectmodeEnum.protectmodeNoProtection
            ProtectionModeANS = protectmodeEnum.protectmodeNoProtection
            ProtectionModePFA = protectmodeEnum.protectmodeNoProtection

            ChempakProtectionMode = protectmodeEnum.protectmodeNoProtection

            If ProtectionMode = protectmodeEnum.protectmodeNoProtection Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    WriteDebugLineToFile("Starting to check app protection", 0)
                End If

                CheckAppProtection(0, ErrString)
            End If


            If PulsePakMode Then
                LBL_PulsePak.Visible = True
                Application.DoEvents()
            End If

            'Initialize Autosave Object
            AutoSaveObj = Nothing
            AutoSaveObj = New AutoSave()

            'Initialize UndoRedoManager object's undoredos collection 
            UndoRedoManager = New UndoRedoMgr()

            If (Not ViewerVersion) And (DemoType = 0) Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    WriteDebugLineToFile("Unloading the startup message form", 0)
                End If

                LBL_RightMgmtInfo.Text = "> Loading user preferences."

                LBL_RightMgmtInfo.Visible = True

                Application.DoEvents()
            End If

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Starting to read the INI file General Preferences", 0)
            End If
            Read_INI_GeneralPref()


            'Determine if saved modules are to be turned on.
            If XMLFileName.Length = 0 Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    WriteDebugLineToFile("No args, reading INI file Active Modules", 0)
                End If

                'Read Module and Active Property from the INI file
                Read_INI_ActivateModules()

                ' Demo level and the ShowActivateModulesStartup preference both skip checkout
                ' here, and so does opening a file from the command line.
                If MaxAllowedPipes = 25 And DemoType = 0 Then
                    'Demo Level...don't check anything out
                Else
                    ' When this is set, modules are chosen later by the user, so nothing is
                    ' checked out at startup.
                    If GeneralPref.ShowActivateModulesStartup Then
                        'Don't check anything out at startup
                    Else
                        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                            WriteDebugLineToFile("Checking out requested modules", 0)
                        End If

                        'After loading module INI parameters turn requested modules on, get their tokens checked out
                        '-------------------------------------------------------------------------------------------
                        'Will throw an error if a copy of AFT is already running to allow that copy to run
                        CheckOutRequestedModules()
                    End If
                End If
            End If


            LBL_RightMgmtInfo.Text = "> Initializing application objects."

            'Show It 
            Application.DoEvents()

            ' Component data, units and output parameter objects are set up before the global
            ' objects and forms that use them.
            ComponentData.Initialize()

            'Set up units array
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Setting up units", 0)
            End If
            SetUpUnitArray()

            'Set up output param structures
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Setting up output parameter objects", 0)
            End If
            SetUpOutputParamObjects()


            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Setting up global objects", 0)
            End If

            'Set Up Global Objects  
            'Objects are used before loading forms!
            AllJctTypeObj = New CJctCommon
            ' These template objects are built before the main window because it uses them while
            ' loading.
            AllJctTypeObj.SetObjWithAllJctTypes()
            AllJctTypeObj.ThisIsATempObj = True

            'set up the general standard pipe data
            GeneralPipeDataObj = New CPipe
            GeneralPipeDataObj.ThisIsATempObj = True

            ' Slot 0 exists so code reading PipeObj(0) has an object before any project is loaded.
            ReDim PipeObj(0)
            PipeObj(0) = New CPipe

            'Initialize language used by the program
            LanguageObj = New Language(LanguageNames.English, True, "")

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Loading MDI_Form", 0)
            End If

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Error = " & ToSTR(Err.Number) & " (" & Err.Description & ")", 0)
            End If

            ' Progress goes 33, 40, 50, 60, 66, 75, 100 as the main window is built. The bar's
            ' range is not set in this code.
            PROG_StartupProgress.Position = 33

            LBL_RightMgmtInfo.Text = "> Setting up the primary windows."

            Application.DoEvents()

            ' FORMMenus refers to the same instance as FORMMDI. InitialInfo and the toolbar
            ' settings below use both names, so they must come after these two lines.
            FORMMDI = New MDI_Form
            FORMMenus = FORMMDI

            PROG_StartupProgress.Position = 40

            'Set program info
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Calling InitialInfo", 0)
            End If
            ' Needs FORMMDI and FORMMenus to exist, and must precede FORMMDI.Initiialize.
            InitialInfo()

            PROG_StartupProgress.Position = 50

            'Update the MDI form control info and dependent objects for the correct number of pipes
            FORMMDI.Initiialize()

            PROG_StartupProgress.Position = 60

            ' Keeps the main window disabled while the rest of startup runs. It is re-enabled at
            ' the end of Load.
            FORMMDI.SetAppEnabled(False)


            'Adjust progress bar
            PROG_StartupProgress.Position = 66


            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Loading app icons", 0)
            End If


            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Set FormMDI.Icon", 0)
            End If
            FORMMDI.Icon = My.Resources.AFT_Arrow_64x64_ico


            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Starting to show splash and moving icon", 0)
            End If

            PROG_StartupProgress.Position = 75

            LBL_RightMgmtInfo.Text = "> Setting up a new project."

            Application.DoEvents()

            'Set up new project
            InitializeCallTree()

            'Reset Toolbars
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Resetting toolbars", 0)
            End If

            'Smart Plant is currently disabled, so its menu is hidden for anyone who has the DLL in their global assembly folder
            If EXE_Mode Then
                ' In EXE mode, this menu item stays hidden.
                FORMMenus.tb_File_SmartPlant.Visible = False
            End If

            FORMMenus.tb_Analysis_OptimizationControl.Visible = False
            FORMMenus.tb_Analysis_CostSettings.Visible = True

            PROG_StartupProgress.Position = 100


            FORMMDI.ShowMainForms()


            If ErrNumber <> -1 Then
                'Set up constraints

                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    WriteDebugLineToFile("Setting up constraints", 0)
                End If
                PipeConstraints = New DesignRequirementMgr
                PipeConstraints.InitializeConstraintTypes(-1)

                PumpConstraints = New DesignRequirementMgr
                PumpConstraints.InitializeConstraintTypes(17)

                CVConstraints = New DesignRequirementMgr
                CVConstraints.InitializeConstraintTypes(9)

                JctConstraints = New DesignRequirementMgr
                JctConstraints.InitializeConstraintTypes(0)


                'Initialize Transient Output file
                TransOutFile = New TransientOutputFile

                'Set Default Junction Bitmap Leg Colors
                With AllJctTypeObj
                    SetDemoColors()

                    AllJctTypeObj.InitialPressure = .CheckAndSetIconColors(3)
                    AllJctTypeObj.InitialTemperature = .CheckAndSetIconColors(2)
                    AllJctTypeObj.InitialCost = .CheckAndSetIconColors(1)

                    If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then
                        WriteDebugLineToFile("AllJctTypeObj.InitialPressure = " & AllJctTypeObj.InitialPressure.ToString, 0)
                    End If
                    If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then
                        WriteDebugLineToFile("AllJctTypeObj.InitialTemperature = " & AllJctTypeObj.InitialTemperature.ToString, 0)
                    End If
                    If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then
                        WriteDebugLineToFile("AllJctTypeObj.InitialCost = " & AllJctTypeObj.InitialCost.ToString, 0)
                    End If

                End With

                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    WriteDebugLineToFile("Calling ReadApplicationInitializationFile", 0)
                End If
                ReadApplicationInitializationFile()
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    WriteDebugLineToFile("Done Calling ReadApplicationInitializationFile", 0)
                End If

                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    WriteDebugLineToFile("Calling InitializeProjectObjects", 0)
                End If
                InitializeProjectObjects()


                'Note code below is for setting up a new project.  
                'Could put in a separate routine (e.g., reset project).

                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    WriteDebugLineToFile("Calling SetupNewProject", 0)
                End If
                SetupNewProject()

                'Initialize token states
                XTSTotkenState = copyproStateEnum.copyproStateUnknown
                ' These resets run after the startup module checkout, so any state that checkout
                ' left is replaced by Unknown at this point.
                GSCTotkenState = copyproStateEnum.copyproStateUnknown
                SSLTotkenState = copyproStateEnum.copyproStateUnknown
                PFATotkenState = copyproStateEnum.copyproStateUnknown
                APSTotkenState = copyproStateEnum.copyproStateUnknown
                ANSTotkenState = copyproStateEnum.copyproStateUnknown

                ComponentData.GraphParameters.ReadTransferUserDefaults()

                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    WriteDebugLineToFile("Showing MDI form", 0)
                End If
                'Must precede with ErrorTrap, due to a problem on some PCs
                'that have Op Sys ver < v4 with windows components.  Technically 
                'not an AFT error to trap!
                Try
                    FORMMDI.Show()
                Catch ex As Exception
                    ShowMessage(ex, Me)
                End Try
                ' Initialized after the main window is shown.
                FORMMDI.ScenarioMgrControl1.initialize()

                FORMMDI.Visible = True

                FORMMDI.SetActiveForm(FORMWorkspace)
                Application.DoEvents()

                'Initialize help file
                AFTHelp = New AFTHelpClass

                ' The following code sets help files so that messages will instead become assertion failures
                If Not EXE_Mode Then
                    AFTHelp.DisplayExceptionsAsAssertionFailures = True
                End If


                ' The start dialog appears only when no project was named on the command line; a
                ' named project is opened directly in the ElseIf branch.
                If GeneralPref.ShowStartUpWindow = True And XMLFileName.Length = 0 Then
                    ' Hidden so the modal dialog, owned by the main window, is not covered by the
                    ' splash.
                    Me.Hide()
                    Dim StartupControlForm As New StartupControl_Form

                    DialogResult = StartupControlForm.ShowDialog(FORMMDI)

                    ' "Don't show again" is written to the INI file at once, whichever exit option
                    ' was chosen.
                    If StartupControlForm.CHK_DontShowAgain.Checked = True Then
                        GeneralPref.ShowStartUpWindow = False
                        Write_INI_GeneralPref()
                    End If

                    With StartupControlForm
                        Select Case StartupControlForm.FormExitType
                            Case StartupControl_Form.FormExitOptions.startupWorkspace

                            Case StartupControl_Form.FormExitOptions.startupOpenModel

                                'Set global variables
                                ProjectPathName = StartupControlForm.FileToOpen.Trim
                                ProjectName = ProjectPathName.Trim
                                ' The current directory moves to the model's folder before
                                ' OldProject runs. It no longer points to the executable folder
                                ' after this.
                                Environment.CurrentDirectory = GetFolderPathOnly(ProjectPathName)

                                OldProject()

                            Case StartupControl_Form.FormExitOptions.startupFastTrackModel

                                'Set Modules
                                If StartupControlForm.FastTrackOptions.UseXTS Then
                                    CheckXTSProtection(0, ErrString, True, True)
                                Else
                                    XTSEnabled = False
                                End If

                                If StartupControlForm.FastTrackOptions.UseGSC Then
                                    CheckGSCProtection(0, ErrString, True, True)
                                Else
                                    GSCEnabled = False
                                End If
                                If StartupControlForm.FastTrackOptions.UseANS Then
                                    CheckANSProtection(0, ErrString, True, True)

                                    ' If the ANS check leaves it disabled, sizing is marked
                                    ' unavailable. If it is enabled while sizing is still
                                    ' unavailable, sizing switches to network mode.
                                    If ANSEnabled = False Then
                                        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeUnavailable
                                    ElseIf FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeUnavailable Then
                                        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
                                    End If

                                    UpdateOutputParamsForANS()

                                Else
                                    ANSEnabled = False
                                End If

                                'Set Working Fluid                       
                                FastTrackWorkingFluidFlag = False
                                FastTrackWorkingFluidIndex = 0

                                ' 1 takes a new fluid by name into DemoLib; 2 parses an entry from
                                ' the recent fluid list. Any other option leaves the project
                                ' fluids unchanged unless the flag is set.
                                If StartupControlForm.FastTrackOptions.WorkingFluidOption = 1 Then
                                    If Not EmptyString(StartupControlForm.FastTrackOptions.WorkingFluidName) Then
                                        'New Fluid
                                        SetUpCustomFluidData(StartupControlForm.FastTrackOptions.WorkingFluidName, DemoLib, 0, ErrNumber)
                                        If ErrNumber = 0 Then FastTrackWorkingFluidFlag = True
                                    End If
                                ElseIf StartupControlForm.FastTrackOptions.WorkingFluidOption = 2 Then
                                    'Recent Palette
                                    FastTrackWorkingFluidIndex = CInteger(CStr(StartupControlForm.FastTrackOptions.WorkingFluidIndex))
                                    ' Only the upper bound is checked against NumRecentFluids.
                                    If FastTrackWorkingFluidIndex <= NumRecentFluids Then
                                        ' XMLFileName is reused here to hold the fluid string. The
                                        ' command-line branch is the other arm of the outer If, so
                                        ' it never sees this value.
                                        XMLFileName = RecentFluidList(FastTrackWorkingFluidIndex).FluidString
                                        DemoLib.ParseData(XMLFileName)
                                        FastTrackWorkingFluidFlag = True
                                    End If
                                End If

                                If FastTrackWorkingFluidFlag Then
                                    SystemData.VariableProperties = 0
                                    SystemData.NumberOfProjectFluids = 1

                                    ' Index 0 is left unused; the single project fluid lives at
                                    ' index 1, matching NumberOfProjectFluids = 1.
                                    ReDim SystemData.ProjectFluid(1)
                                    SystemData.ProjectFluid(1) = New Fluid
                                    SystemData.ProjectFluid(1) = DemoLib

                                    'Set state and enthalpy models to tabular for faster operation
                                    ResetStateAndEnthalpyModels()

                                    SystemData.HeatXferAvailable = 2

                                    FORMMDI.FluidDefStatus(GlobalDeclarations.SourceInfo) = IsFluidAllDefined()
                                End If

                        End Select
                    End With

                    ' Disposed only after every result has been read from the dialog.
                    CommonControls.DisposeControls(StartupControlForm)

                    If LimitedChempakList = False Then
                        ChangeMenus()
                    Else
                        ChangeMenus(0)
                    End If
                ElseIf XMLFileName.Length > 0 Then
                    'This is being performed when the AFT Arrow application is called with a specific project file

                    If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                        WriteDebugLineToFile("Loading Command Line Project: " & XMLFileName, 0)
                    End If

                    'Set global variables
                    ProjectPathName = XMLFileName
                    ProjectName = ProjectPathName.Trim
                    Environment.CurrentDirectory = GetFolderPathOnly(ProjectPathName)

                    ' The globals and the current directory are set before OldProject runs, as in
                    ' the start dialog branch.
                    OldProject()

                    If LimitedChempakList = False Then
                        ChangeMenus()
                    Else
                        ChangeMenus(0)
                    End If
                End If

                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    WriteDebugLineToFile("Calling Read_INI_Layout", 0)
                End If
                Read_INI_Layout()

                ' The workspace is shown here only when no saved layout was read.
                If Not LayoutRead Then
                    'Must allow window to display autocenter itself on child window
                    With FORMWorkspace
                        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                            WriteDebugLineToFile("Showing Workspace Form", 0)
                        End If
                        .Show()
                    End With
                End If


                'Set up demo
                SetupDemo()

                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    WriteDebugLineToFile("Unloading Start Form", 0)
                End If

                'Cursor reset so it returns to normal when a project is loaded from the INI file
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                ' Close raises FormClosing, which disposes this form's controls. The statements
                ' after this line in Load still run, so they must not rely on the splash controls.
                Me.Close()

                ' Shown only when the preference is set and ComplexityLevel is below 100. It is
                ' owned by the main window and shown only if its features loaded.
                If GeneralPref.ShowNewVersionWelcomeAtStartup And ComplexityLevel < 100 Then
                    Dim newFrm As New NewVersionWelcome
                    newFrm.Owner = GlobalDeclarations.FORMMDI
                    If newFrm.FeaturesLoaded Then
                        newFrm.Show()
                    End If
                End If

                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    CheckInFlag = False
                    DbgWriteGlobalMemoryStatus(CheckInFlag)
                End If
                Me.Refresh()
                Application.DoEvents()

            Else
                ' This branch ends the process after the message; the main window is never
                ' enabled.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                s2 = New System.Text.StringBuilder
                s2.Append("The junction source bitmap file could not be found. The required file is SOURCE.BMP and it must exist in either the ").Append(My.Application.Info.DirectoryPath).Append("\GRAPHICS or the ").Append(CurDir()).AppendLine(" directory.")
                ShowMessage(s2, MessageBoxButtons.OK, MessageBoxIcon.Error, Me)

                End  'Immediate exit
            End If

            ' Reached only when every step above returns without an exception. If the Catch below
            ' is taken, the main window stays disabled by SetAppEnabled(False).
            FORMMDI.SetAppEnabled(True)

        Catch ex As Exception
            ShowMessage(ex, Me)
        End Try

    End Sub


    ''' <summary>
    ''' Sets the global file names from PathObj and creates or migrates the INI, internal library
    ''' and user library files when they are missing.
    ''' </summary>
    Private Sub SetInitialFileNames()
        'Abstract:
        'This routine will set up all initially used filenames for access by the program
        'The application directory and data directory are attached to each filename.

        'Local variables:
        Dim UserHandle As Integer
        Dim INI_FileHandle As Integer
        Dim tmpPath As String
        Dim DefaultUserDatPath As String
        Dim FileNameList As String
        Dim i As Integer
        Dim ReadCurrentLayer As Boolean
        Dim tempFileName As String

        If EXE_Mode Then
            ' In EXE mode, any failing statement below is skipped and setup continues. A file that
            ' cannot be created or copied therefore does not stop startup.
            On Error Resume Next
        End If

        'set development version of local user data file
        HelpFilePath = BuildFilePath("ARROW.CHM", 1)

        'Set initial file paths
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

        If Not (FileExists(INI_FileName)) Then
            INIFileNotFound = True
            If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then
                WriteDebugLineToFile("INI does not exist: " & INI_FileName, 0)
            End If
            'Set up new ini path
            INI_FileHandle = FreeFile()
            ' A new INI file always starts with this single header line, even when no old file is
            ' found to copy.
            FileOpen(INI_FileHandle, INI_FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
            PrintLine(INI_FileHandle, ToUpperAFT(GlobalDeclarations.AFTAppNameVer) & " INI FILE")

            tempFileName = PathObj(11).FileNameAndPath
            If FileExists(tempFileName) Then
                'Copy the old INI file into INI_FileName, skipping the [Additional Loss Defaults] section
                'to avoid creating new sections for elevation and liquid correlation
                Dim fromFile As Integer
                Dim blnAdditionalLossSection As Boolean = False
                fromFile = FreeFile()
                FileOpen(fromFile, tempFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                ' The old file's first line is read and discarded, so its header is not copied
                ' under the header just printed.
                If Not EOF(fromFile) Then
                    FileNameList = LineInput(fromFile)
                End If
                While Not EOF(fromFile)
                    FileNameList = LineInput(fromFile)
                    ' An Elevation Specified line is tested before the section checks, so it is
                    ' written as the fixed line even when it sits inside the skipped Additional
                    ' Loss section. A "[Additional Loss Defaults]" line starts a skip that ends at
                    ' the next blank or whitespace-only line, and that blank line is dropped too.
                    ' Example: header, [A], x=1, blank, [Additional Loss Defaults], k=3, blank,
                    ' [B] becomes the new header, [A], x=1, blank, [B].
                    If FileNameList.IndexOf("Elevation Specified") >= 0 Then
                        'this is the elevation details
                        PrintLine(INI_FileHandle, "Elevation Specified=  2")
                    ElseIf FileNameList.IndexOf("[Additional Loss Defaults]") >= 0 Then
                        blnAdditionalLossSection = True
                    ElseIf blnAdditionalLossSection Then
                        If String.IsNullOrWhiteSpace(FileNameList) Then
                            blnAdditionalLossSection = False
                        End If
                    Else
                        'liquid correlation + others
                        PrintLine(INI_FileHandle, FileNameList)
                    End If
                End While
                FileClose(fromFile)
                FileClose(INI_FileHandle)

                SetLayersParamDefaultsFromOldINI(tempFileName)

                ' Runs only after both file handles above are closed and after the old layer
                ' settings have been read from the old file.
                Delete_INI_Section("Primary")
            Else
                FileClose(INI_FileHandle)
            End If

        End If

        ' A missing internal library is created holding only its header line.
        If Not (FileExists(DefInternalDBFile)) Then
            INI_FileHandle = FreeFile()
            FileOpen(INI_FileHandle, DefInternalDBFile, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
            PrintLine(INI_FileHandle, "AFT INTERNAL LIBRARY")
            FileClose(INI_FileHandle)
        End If

        If Not (FileExists(UserData_FileName)) Then
            If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then
                WriteDebugLineToFile("UserData does not exist: " & UserData_FileName, 0)
            End If
            'Set up new UserData file

            'Copy Default User File
            DefaultUserDatPath = PathObj(16).FileNameAndPath

            If CommonFiles.FileExists(DefaultUserDatPath) Then
                ' File.Copy throws if the target exists; the FileExists test above rules that out.
                System.IO.File.Copy(DefaultUserDatPath, UserData_FileName)

                'Change database name to library name in file
                Dim myLines As String() = System.IO.File.ReadAllLines(UserData_FileName)

                'Find the string to change
                For i = 0 To myLines.Length - 1
                    ' Only the first line containing this text is replaced, and the whole line
                    ' becomes the new header.
                    If myLines(i).Contains("LOCAL USER DATABASE") Then
                        myLines(i) = "LOCAL USER LIBRARY"
                        Exit For
                    End If
                Next


                'Save results
                System.IO.File.WriteAllLines(UserData_FileName, myLines)

            Else
                UserHandle = FreeFile()
                FileOpen(UserHandle, UserData_FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
                PrintLine(UserHandle, "LOCAL USER LIBRARY")
                FileClose(UserHandle)
            End If

        End If


        'Old local user data file is renamed here
        tmpPath = BuildFilePath("ADB_user.dat", 3)
        ReadCurrentLayer = FileExists(tmpPath)

        If ReadCurrentLayer = True Then
            'need to rename the one to the other
            If Not (FileExists(UserAvailDBFileName)) Then
                ' The old file is renamed only when the new name is free. Otherwise it stays where
                ' it is.
                Rename(tmpPath, UserAvailDBFileName)
            End If
        End If

        'Re-initialize crc test object
        CrcTest = New Checksum_Cls()

    End Sub

    ''' <summary>
    ''' Rebuilds the workspace label preferences from the ShowNameNumber key of an old INI file.
    ''' </summary>
    Private Sub SetLayersParamDefaultsFromOldINI(OldINIPath As String)
        'Also see SetLayerPrefDefaults_v0 for custom labels, this is a complete replacement

        Dim strINISectionString As String
        Dim lngINIParamLayerSettings As Integer
        Dim blnPipeSpecial As Boolean = False
        Dim blnJctSpecial As Boolean = False

        Dim lngFileHandle As Integer
        Dim lngSectionLen As Integer
        Dim lngParamID As Integer
        Dim strParamName As String
        Dim strParamValue As String

        lngFileHandle = FreeFile()
        FileOpen(lngFileHandle, OldINIPath, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        strINISectionString = "[WORKSPACE PREFERENCES]"
        LoadHeadingData(lngFileHandle, strINISectionString, lngSectionLen)
        FileClose(lngFileHandle)
        If lngSectionLen > 0 Then
            strINISectionString = "ShowNameNumber"
            'Returning output
            GetInputLine(strINISectionString, lngParamID, strParamValue, strParamName)
            ' A positive ID is treated as "key found". Otherwise the method returns and leaves the
            ' current label preferences unchanged.
            If lngParamID > 0 Then
                lngINIParamLayerSettings = CInteger(strParamValue)
            Else
                Return
            End If
        Else
            Return
        End If

        'Getting the 4 bits to detect value to display for JctSpecialA 
        ComponentData.WorkspaceLabelsPref.PipeParameters.Clear()
        ' Both lists are cleared before the defaults are added, so earlier label preferences in
        ' them are replaced. This point is reached only when the old file has the section and the
        ' key.
        ComponentData.WorkspaceLabelsPref.JctParameters.Clear()
        ComponentData.WorkspaceLabelsPref.PipeParameters.Add(ComponentData.OutputParamGroupEnum.paramGroupPipeSpecial, New List(Of Tuple(Of Integer, String)))
        ComponentData.WorkspaceLabelsPref.JctParameters.Add(ComponentData.OutputParamGroupEnum.paramGroupJctSpecial, New List(Of Tuple(Of Integer, String)))

        ' Only 1, 2 and 3 set flags; any other value leaves both lists with just the two fixed
        ' entries added at the end. Example: 3 gives pipe entries 2, 1, 5 and junction entries 2,
        ' 1, 3; 1 gives pipe 2, 5 and junction 2, 3.
        Select Case lngINIParamLayerSettings
            Case 2
                blnJctSpecial = True
            Case 1
                blnPipeSpecial = True
            Case 3
                blnJctSpecial = True
                blnPipeSpecial = True
        End Select

        ' Each flag adds an entry to both the pipe list and the junction list, not only to its own
        ' list.
        If blnPipeSpecial Then
            'Adding None
            ComponentData.WorkspaceLabelsPref.PipeParameters(ComponentData.OutputParamGroupEnum.paramGroupPipeSpecial).Add(Tuple.Create(Convert.ToInt32(2), "None"))

            'Adding None
            ComponentData.WorkspaceLabelsPref.JctParameters(ComponentData.OutputParamGroupEnum.paramGroupJctSpecial).Add(Tuple.Create(Convert.ToInt32(2), "None"))
        End If
        If blnJctSpecial Then
            'Adding None
            ComponentData.WorkspaceLabelsPref.PipeParameters(ComponentData.OutputParamGroupEnum.paramGroupPipeSpecial).Add(Tuple.Create(Convert.ToInt32(1), "None"))

            'Adding None
            ComponentData.WorkspaceLabelsPref.JctParameters(ComponentData.OutputParamGroupEnum.paramGroupJctSpecial).Add(Tuple.Create(Convert.ToInt32(1), "None"))

        End If

        ' These two entries are always appended last, whatever the old setting was.
        ComponentData.WorkspaceLabelsPref.PipeParameters(ComponentData.OutputParamGroupEnum.paramGroupPipeSpecial).Add(Tuple.Create(Convert.ToInt32(5), "None"))
        ComponentData.WorkspaceLabelsPref.JctParameters(ComponentData.OutputParamGroupEnum.paramGroupJctSpecial).Add(Tuple.Create(Convert.ToInt32(3), "None"))
    End Sub

    ''' <summary>
    ''' Prompts on the first run of a network client unless the registry or INI file shows client
    ''' setup was done.
    ''' </summary>
    Private Sub CheckNetworkInstallation()
        'Abstract:
        'Check to see if the local clients need to setup (they always do the first time the this local app is run
        'If first time it is run, then check with user

        'Local variables:
        Dim ErrString As String
        Dim dFileNum As Integer
        Dim ErrNumber As Integer

        Dim fileString As String
        Dim Value As Integer
        Dim ReadCurrentLayer As Boolean
        Dim userPrompt As String
        Dim GeneralOptionsForm As General_RadioButtons_Form
        Dim bSysCheck As String
        Dim ClientStr As String
        Dim rc As Boolean

        If EXE_Mode Then
            ' In EXE mode, a failing registry or INI read is skipped, and the flags keep their
            ' earlier values.
            On Error Resume Next
        End If


        'Check to see if main directory includes Install.dat file as this file
        'is deleted after client setup registers system files locally

        fileString = BuildFilePath("Install.dat", 1, 0)

        ' The prompt path is taken only while Install.dat is present in the main directory.
        If Not (FileExists(fileString)) Then
            'MainDirectory includes this file and will be deleted after client setup is complete
            'This will be prompted the first time AFT is run on the client
        Else
            'Check to see if AFT initialization file exists
            ReadCurrentLayer = True

            ClientStr = "ClientSetup"
            GetKeyInfoFromRegistry(ClientStr, rc, bSysCheck)

            If rc = True Then
                ' A ClientSetup registry value of exactly "Done" skips both the INI check and the
                ' prompt.
                If bSysCheck = "Done" Then
                    ReadCurrentLayer = False
                End If
            End If


            If (ReadCurrentLayer = True) Then

                'Open INI file
                dFileNum = FreeFile()
                ' Reads INI_FileName, so this method must run after SetInitialFileNames has set
                ' and created that file.
                FileOpen(dFileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

                'Check layout of input screen
                ReadCurrentLayer = True
                LoadHeadingData(dFileNum, "[Network]", Value)
                If Value > 0 Then
                    GetInputLine("SysFilesInstalled", ErrNumber, ErrString, ClientStr)
                    If ErrNumber > 0 Then
                        ' Either value in the [Network] section, after ToUpperAFT, counts as
                        ' already set up.
                        If ToUpperAFT(ErrString) = "LOCAL" Or ToUpperAFT(ErrString) = "NETWORK" Then
                            ReadCurrentLayer = False
                        End If
                    End If
                End If

                'Finished reading INI file - close first file
                FileClose(dFileNum)

            End If

            If ReadCurrentLayer = False Then
                'ClientSetup has previously been run - don't do anything else and just continue
            Else
                'Need to check with user to see if ClientSetup should be run

                GeneralOptionsForm = New General_RadioButtons_Form
                With GeneralOptionsForm
                    .Text = "Network Installation"
                    .ShowCancel = False
                    .ShowRemember = False
                    .HelpID = 53

                    userPrompt = "This appears to be the first time " & GlobalDeclarations.AFTAppName & " has been run on this client."
                    userPrompt = userPrompt & " The system files need to be registered locally in order for " & GlobalDeclarations.AFTAppName & " to run properly."
                    userPrompt = userPrompt & " This is done by running the ClientSetup located on the network."
                    userPrompt = userPrompt & vbNewLine & vbCrLf & "What would you like to do?"

                    .LBL_GeneralOptions.Text = userPrompt

                    .NumOptions = 2
                    .OPT_GeneralOptions_Option1.Text = "Stop loading " & GlobalDeclarations.AFTAppName & "."
                    .OPT_GeneralOptions_Option2.Text = "Continue loading " & GlobalDeclarations.AFTAppName & "."
                    .OPT_GeneralOptions_Option1.Checked = True

                    .ArrangeForm()

                    ' Closing the dialog without OK ends the process, whichever option was
                    ' checked.
                    If .ShowDialog() <> Windows.Forms.DialogResult.OK Or .OptChosen = 0 Then
                        'Cancel
                        Value = 0
                    ElseIf .OptChosen = 1 Then
                        'Continue
                        Value = 1
                    End If

                End With

                ' Value 0 ends the process immediately; 1 returns and startup continues.
                If Value = 0 Then
                    'Quit loading AFT
                    End   'Immediate exit
                ElseIf Value = 1 Then
                    'Continue loading AFT
                    Exit Sub
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Sets titles, limits, file names and the workspace colour array. It must run after the main
    ''' window exists and after CrcTest is created.
    ''' </summary>
    Private Sub InitialInfo()
        'Abstract:
        'This routine sets the initial program and project info

        'Local Parameters:
        Dim fc As Integer

        Dim ErrString As String

        Dim filePath As String


        'Set Form Name
        FORMMDI.Text = GlobalDeclarations.AFTAppName
        FORMMenus.tb_Help_About.Text = "&About " & GlobalDeclarations.AFTAppName & "..."

        FORMMenus.tb_Help_HowtoOrder.Text = "&How to Order AFT " & GlobalDeclarations.AppName & "..."
        FORMMenus.tb_Help_WebLatest_Release.Text = "&Latest Release..."


        If Not EXE_Mode Then
            'Check debug mode
            FORMMenus.TB_DEVELOPER_SOLVERERRORTRAPPING.Checked = True
        End If

        'Initialize variables
        ProjectName = "Untitled" 'Name of project


        'Setting to indicate to MDI form whether to use view menu events to turn
        'check marks on and off
        SettingOptimizationList = False


        'Determine relative available space or available/memory space needed
        If MaxAllowedPipes = 0 Then
            ' A zero limit is taken as "no limit set" and replaced by a large cap. Any limit
            ' already set is kept.
            MaxAllowedPipes = 99999
        End If

        MaxAllowedJcts = 99999

        Graphics.VisualOutput.MaxVRImages = 99999

        'Could also save projects in the same directory that AFT is run from
        ProjectDir = CurDir()   'Directory where model is saved

        OptAFTFileName = "opt_aft.txt" 'File name for input file (model_preferences)
        OptVRDFileName = "opt_vrd.txt" 'File name for output file (model_results)


        'Reinitialize number of component types
        ReDim ComponentData.NumberOfComponentTypes(29)


        'Checksum bypass, this value is initialized here and reset 
        Dim checksumBypass(29) As Integer

        'Initialize other variables
        ChempakStatus = 2

        ObjectBackup = New BackupObjMgr()

        'Only initialize random once
        Randomize()

        For fc = 1 To 100
            ' Rnd is in [0, 1), so each value is between 1 and 2147483647. Randomize above seeds
            ' it once per run.
            ComponentData.WorkspacePref.ColorArray(fc) = Int(2147483647 * Rnd() + 1)
        Next fc

        'Insert initial checksum and checking colors

        Dim bytData() As Byte
        Dim lDataSize As Integer
        Dim CrCFileId As Integer
        Dim FileName As String

        CrCFileId = FreeFile()
        FileName = PathObj(13).FileName
        filePath = BuildFilePath(FileName, 99, 13)

        If (GeneralDebugFlag = gendebugEnum.gendebugMatLib) Then
            WriteDebugLineToFile("Trying to open " & filePath.ToString, 0, "")
        End If

        ' If the file is missing or cannot be read, the five slots keep their random values. The
        ' error text goes only to ErrString.
        If FileExists(filePath) Then ' {AFT_APP.DefaultPath}\CHANGEID.DAT exists
            Try
                FileOpen(CrCFileId, filePath, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
                ReDim bytData(LOF(CrCFileId) - 1)
                FileGet(CrCFileId, bytData)
                FileClose(CrCFileId)

                lDataSize = UBound(bytData)

                If (GeneralDebugFlag = gendebugEnum.gendebugMatLib) Then
                    WriteDebugLineToFile("lcrc = " & lDataSize, 0, "")
                End If
                'Set empty default array values
                ComponentData.WorkspacePref.ColorArray(ComponentData.WorkspacePref.ColorKey - 2) = Integer.MaxValue - ColorTranslator.ToOle(Color.White) * 10
                ' Integer arithmetic: Yellow's OLE value is 65535, so 2147483647 - 6553500 =
                ' 2140930147, negated to -2140930147. Each product must stay below
                ' Integer.MaxValue, or it overflows.
                ComponentData.WorkspacePref.ColorArray(ComponentData.WorkspacePref.ColorKey - 1) = (Integer.MaxValue - ColorTranslator.ToOle(Color.Yellow) * 100) * -1
                ' CrcTest is created at the end of SetInitialFileNames, which runs before
                ' InitialInfo in Load. The slots ColorKey-2 through ColorKey+2 must be valid
                ' indexes, and they overwrite the random values filled in above.
                ComponentData.WorkspacePref.ColorArray(ComponentData.WorkspacePref.ColorKey) = CrcTest.CRC32(bytData, lDataSize)
                ComponentData.WorkspacePref.ColorArray(ComponentData.WorkspacePref.ColorKey + 1) = Integer.MaxValue - ColorTranslator.ToOle(Color.Magenta) * 100
                ComponentData.WorkspacePref.ColorArray(ComponentData.WorkspacePref.ColorKey + 2) = (Integer.MaxValue - ColorTranslator.ToOle(Color.Cyan) * 10) * -1

                If (GeneralDebugFlag = gendebugEnum.gendebugMatLib) Then
                    WriteDebugLineToFile(" WorkspacePref.ColorArray(" & ToSTR(ComponentData.WorkspacePref.ColorKey - 2) & ") = " & ComponentData.WorkspacePref.ColorArray(ComponentData.WorkspacePref.ColorKey - 2), 0, "")
                    WriteDebugLineToFile(" WorkspacePref.ColorArray(" & ToSTR(ComponentData.WorkspacePref.ColorKey - 1) & ") = " & ComponentData.WorkspacePref.ColorArray(ComponentData.WorkspacePref.ColorKey - 1), 0, "")
                    WriteDebugLineToFile(" WorkspacePref.ColorArray(" & ToSTR(ComponentData.WorkspacePref.ColorKey) & ") = " & ComponentData.WorkspacePref.ColorArray(ComponentData.WorkspacePref.ColorKey), 0, "")
                    WriteDebugLineToFile(" WorkspacePref.ColorArray(" & ToSTR(ComponentData.WorkspacePref.ColorKey + 1) & ") = " & ComponentData.WorkspacePref.ColorArray(ComponentData.WorkspacePref.ColorKey + 1), 0, "")
                    WriteDebugLineToFile(" WorkspacePref.ColorArray(" & ToSTR(ComponentData.WorkspacePref.ColorKey + 2) & ") = " & ComponentData.WorkspacePref.ColorArray(ComponentData.WorkspacePref.ColorKey + 2), 0, "")
                End If

            Catch ex As Exception
                If (GeneralDebugFlag = gendebugEnum.gendebugMatLib) Then
                    WriteDebugLineToFile("Open Failed ", 0, "")
                End If
                ErrString = ex.Message
                If (GeneralDebugFlag = gendebugEnum.gendebugMatLib) Then
                    WriteDebugLineToFile("Err.Description = " & ErrString, 0, "")
                End If
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Acts only on modules whose token state is Requested. A Check call is made only when
    ''' FindValidModuleProtection leaves the state at NotCheckedOut.
    ''' </summary>
    Private Sub CheckOutRequestedModules()
        'Abstract:
        'After saved modules are read from the INI file, the appropriate copy protection is checked out

        'Local variables:
        Dim ErrString As String

        'Order makes sure GSC comes before XTS
        '-----------------------------------------------------
        If GSCTotkenState = copyproStateEnum.copyproStateRequested Then
            FindValidModuleProtection(ModuleEnum.ModuleGSC)                     'Checks all methods
            If GSCTotkenState = copyproStateEnum.copyproStateNotCheckedOut Then
                CheckGSCProtection(0, ErrString)
            Else
                'No protection or already checked out
            End If
        End If

        If XTSTotkenState = copyproStateEnum.copyproStateRequested Then
            FindValidModuleProtection(ModuleEnum.ModuleXTS)                     'Checks all methods
            If XTSTotkenState = copyproStateEnum.copyproStateNotCheckedOut Then
                CheckXTSProtection(0, ErrString)
            Else
                'No protection or already checked out
            End If
        End If

        If APSTotkenState = copyproStateEnum.copyproStateRequested Then
            FindValidModuleProtection(ModuleEnum.ModuleAPS)                     'Checks all methods
            If APSTotkenState = copyproStateEnum.copyproStateNotCheckedOut Then
                CheckAPSProtection(0, ErrString)
            Else
                'No protection or already checked out
            End If
        End If

        If ANSTotkenState = copyproStateEnum.copyproStateRequested Then
            FindValidModuleProtection(ModuleEnum.ModuleANS)                     'Checks all methods
            If ANSTotkenState = copyproStateEnum.copyproStateNotCheckedOut Then
                CheckANSProtection(0, ErrString)
            Else
                'No protection or already checked out
            End If
        End If

    End Sub

    Private Sub lblProductName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub


End Class
