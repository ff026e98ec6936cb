' The program's start behind its licence check: the steps StartForm_Load runs, then the main window.
Public Class StartTests

    ''' <summary>
    ''' Runs one of StartForm's own private start steps (SetInitialFileNames, CheckNetworkInstallation,
    ''' InitialInfo) on a splash form that is never shown.
    ''' </summary>
    Private Shared Sub StartStep(ByVal Splash As StartForm, ByVal Name As String)
        GetType(StartForm).GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Splash, Nothing)
    End Sub

    ''' <summary>
    ''' StartForm_Load's steps, without CheckAppProtection and CheckOutRequestedModules (the licence
    ''' stand-ins refuse them), up to the main window with its primary windows, ready to be shown.
    ''' The user's files (INI, user data, user database list, toolbar) go to the test folder, as a
    ''' [SEARCH PATHS] entry in Control.aft would place them.
    ''' </summary>
    Friend Shared Sub StartBehindLicenceCheck()
        ' The program makes its scenario and sizing panels once, and the last test's main window took them along.
        If FORMMDIControls.IsDisposed Then FORMMDIControls = New MDIControls
        If FORMSizingPanel.IsDisposed Then FORMSizingPanel = New SizingConfigPanelForm
        Using Splash As New StartForm
            GeneralDebugFlag = gendebugEnum.gendebugNone
            EXE_Mode = True
            SetVersionInfo()
            SetRegionalSettings()
            SetupGlobalPaths()
            For Each i As Integer In {1, 3, 5, 6}
                PathObj(i).SetUpPathObj(PathObj(i).FileKeyWord, PathObj(i).FileName, UserFolder)
            Next
            ' The program's own files (database list, internal database, Chempak data) are looked
            ' for beside its exe, which here is not the test runner the process started from.
            Dim ProgramFolder As String = IO.Path.GetDirectoryName(GetType(MDI_Form).Assembly.Location)
            For Each i As Integer In {2, 4}
                PathObj(i).SetUpPathObj(PathObj(i).FileKeyWord, PathObj(i).FileName, ProgramFolder)
            Next
            For Each i As Integer In {8, 9, 10}
                PathObj(i).SetUpPathObj(PathObj(i).FileKeyWord, PathObj(i).FileName, ProgramFolder & "\..\Chempak Data")
            Next
            StartStep(Splash, "SetInitialFileNames")
            Read_INI_INIControls()
            StartStep(Splash, "CheckNetworkInstallation")

            LimitRuns = 0
            MeansCostDataAvailable = False
            KBaseEnabled = False
            FormGlobalMesssage = New CancelForm
            GSCEnabled = False
            XTSEnabled = False
            APSEnabled = False
            ANSEnabled = False
            SSLEnabled = False
            LoadModuleStartDefaults()
            ModelSavedFlag = True

            ProtectionMode = protectmodeEnum.protectmodeNoProtection
            AutoSaveObj = New CAutoSave
            Read_INI_GeneralPref(1)
            Read_INI_ActivateModules()

            Initialize()
            SetUpUnitArray()
            SetUpOutputParamObjects()
            StringObj = New clsString
            AllJctTypeObj = New CJctCommon
            AllJctTypeObj.SetObjWithAllJctTypes()
            AllJctTypeObj.ThisIsATempObj = True
            GeneralPipeDataObj = New CPipe
            GeneralPipeDataObj.ThisIsATempObj = True
            ReDim PipeObj(0)
            PipeObj(0) = New CPipe
            LanguageObj = New CLanguage()
            LanguageObj.OutputLanguage = 0

            FORMMDI = New MDI_Form
            FORMMenus = FORMMDI
            FORMMDI.Initiialize()
            FORMMDI.SetAppEnabled(False)
            StartStep(Splash, "InitialInfo")
            InitializeCallTree()
            FORMMenus.tb_File_SmartPlant.Visible = False
            FORMMenus.tb_Analysis_OptimizationControl.Visible = False
            FORMMenus.tb_Analysis_CostSettings.Visible = True
            FORMMDI.ShowMainForms()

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
                SetDemoColors()
                .InitialPressure = .CheckAndSetIconColors(3)
                .InitialTemperature = .CheckAndSetIconColors(2)
                .InitialCost = .CheckAndSetIconColors(1)
            End With

            ReadApplicationInitializationFile()
            InitializeProjectObjects()
            FORMMDI.WorkspaceLayers.LoadNodes()
            SetupNewProject()
            XTSTotkenState = copyproStateEnum.copyproStateUnknown
            GSCTotkenState = copyproStateEnum.copyproStateUnknown
            SSLTotkenState = copyproStateEnum.copyproStateUnknown
            PFATotkenState = copyproStateEnum.copyproStateUnknown
            APSTotkenState = copyproStateEnum.copyproStateUnknown
            ANSTotkenState = copyproStateEnum.copyproStateUnknown
        End Using
    End Sub

    ''' <summary>
    ''' The rest of StartForm_Load when the start-up window is not asked for: the main window shown
    ''' with the workspace active, the saved layout, and the window enabled.
    ''' </summary>
    Friend Shared Sub ShowMainWindow()
        FORMMDI.Show()
        FORMMDI.ScenarioMgrControl1.initialize()
        FORMMDI.Visible = True
        FORMMDI.SetActiveForm(FORMWorkspace)
        Read_INI_Layout()
        If LayoutRead = False Then FORMWorkspace.Show()
        SetupDemo()
        FORMMDI.SetAppEnabled(True)
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub StartShowsMainWindowWithWorkspaceActive()
        StartBehindLicenceCheck()
        FORMMDI.Show()
        FORMMDI.ScenarioMgrControl1.initialize()
        FORMMDI.Visible = True
        FORMMDI.SetActiveForm(FORMWorkspace)
        Application.DoEvents()
        Try
            Assert.True(FORMMDI.Visible)
            Assert.Equal(AFTAppName & " - Untitled", FORMMDI.Text)
            Assert.Equal(PrimaryWindowEnum.WORKSPACE_WINDOW, FORMMDI.PrimaryWindowActive)
            For Each Primary As Form In New Form() {FORMWorkspace, FORMInput, FORMOutput, FormGraphTabber, FORMVisual}
                Assert.NotNull(Primary)
                Assert.Same(FORMMDI, Primary.TopLevelControl)
            Next
            Assert.Same(FORMMDI, FORMMDIControls.TopLevelControl)
            Assert.Equal(0, MaxPipeIndex)
            Assert.Equal(0, MaxJctIndex)
        Finally
            CloseMainWindow()
        End Try
    End Sub

    ' A [SEARCH PATHS] entry naming a folder that exists but does not yet hold a file the program may
    ' make there (AllowNonExistentFile, as for the INI and user data): that folder is taken, as entry
    ' 1, and the process's working folder stays where it was.
    <Fact>
    Public Sub SearchPathFolderWithoutTheFileIsTakenForAFileToBeMade()
        Dim Folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(TempFolder, "SearchPath")).FullName
        Dim WorkingFolder As String = Environment.CurrentDirectory
        Dim Paths As New CPathObj
        Paths.SetUpPathObj("USERDATA", "NotMadeYet.dat", IO.Path.Combine(TempFolder, "NoSuchFolder"))
        Paths.FullPathString = Folder
        Assert.Equal(1, Paths.FindPathToFile(1, True))
        Assert.Equal(Folder, Paths.CurrentPath)
        Assert.Equal(WorkingFolder, Environment.CurrentDirectory)
    End Sub

    ' The start-up window offers the user's recent model (the sample beside the program), and
    ' picked there it opens as by File > Open: its three junctions and two pipes, its name, its
    ' folder the current one. The steps are StartForm_Load's with the start-up window asked for.
    <Fact>
    Public Sub StartUpWindowOpensARecentModel()
        Dim ModelFile As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MDI_Form).Assembly.Location), "Sample.aro")
        Dialogs.Watch()
        StartBehindLicenceCheck()
        Try
            ' The recent files, as the user's INI holds them.
            LastFile(1) = ModelFile
            FORMMDI.Show()
            FORMMDI.ScenarioMgrControl1.initialize()
            FORMMDI.Visible = True
            FORMMDI.SetActiveForm(FORMWorkspace)
            Dim Offered As String = Nothing
            Dialogs.Answer(Of StartupControl)(Sub(f)
                                                  Offered = f.LLBL_File1.Text
                                                  GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.LLBL_File1, {New LinkLabelLinkClickedEventArgs(f.LLBL_File1.Links(0))})
                                              End Sub)
            Dim StartUp As New StartupControl
            StartUp.ShowDialog(FORMMDI)
            Assert.Equal(StartupControl.FormExitOptions.startupOpenModel, StartUp.FormExitType)
            ProjectPathName = StartUp.FileToOpen.Trim
            ProjectName = Trim(ProjectPathName)
            Environment.CurrentDirectory = GetFolderPathOnly(ProjectPathName)
            OldProject()
            ChangeMenus(1)
            Read_INI_Layout()
            If LayoutRead = False Then FORMWorkspace.Show()
            SetupDemo()
            FORMMDI.SetAppEnabled(True)
            Assert.Contains("Sample.aro", Offered)
            Assert.Empty(Dialogs.Messages)
            Assert.Equal(IO.Path.GetDirectoryName(ModelFile), Environment.CurrentDirectory.TrimEnd("/"c))
            Assert.Equal(AFTAppName & " - Sample.aro", FORMMDI.Text)
            Assert.Equal(3, MaxJctIndex)
            Assert.Equal(2, MaxPipeIndex)
        Finally
            CloseMainWindow()
        End Try
    End Sub

    ' With no recent model the start-up window's first link reads "No Files Available": clicked, it
    ' says the file no longer exists; the window closed by its close box then leaves for the
    ' workspace, with no model to open.
    <Fact>
    Public Sub StartUpWindowClosedAfterNoFilesAvailableGoesToTheWorkspace()
        Dialogs.Watch()
        StartBehindLicenceCheck()
        Try
            Array.Clear(LastFile, 0, LastFile.Length)
            FORMMDI.Show()
            Dim Offered As String = Nothing
            Dialogs.Answer(Of StartupControl)(Sub(f)
                                                  Offered = f.LLBL_File1.Text
                                                  GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.LLBL_File1, {New LinkLabelLinkClickedEventArgs(f.LLBL_File1.Links(0))})
                                                  f.Close()
                                              End Sub)
            Dim StartUp As New StartupControl
            StartUp.ShowDialog(FORMMDI)
            Assert.Equal("No Files Available", Offered)
            Assert.Equal({"That file no longer exists."}, Dialogs.Messages)
            Assert.Equal(StartupControl.FormExitOptions.startupWorkspace, StartUp.FormExitType)
        Finally
            CloseMainWindow()
        End Try
    End Sub

    ' Escape pressed on the start-up window closes it for the workspace, as its close box does:
    ' no model is built.
    <Fact>
    Public Sub StartUpWindowEscapeGoesToTheWorkspace()
        Dialogs.Watch()
        StartBehindLicenceCheck()
        Try
            FORMMDI.Show()
            Dim Answered As DialogResult
            Dialogs.Answer(Of StartupControl)(Sub(f)
                                                  GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New KeyEventArgs(Keys.Escape)})
                                                  Answered = f.DialogResult
                                                  If Answered = DialogResult.None Then f.Close()
                                              End Sub)
            Dim StartUp As New StartupControl
            StartUp.ShowDialog(FORMMDI)
            Assert.Equal(DialogResult.Cancel, Answered)
            Assert.Equal(StartupControl.FormExitOptions.startupWorkspace, StartUp.FormExitType)
        Finally
            CloseMainWindow()
        End Try
    End Sub

End Class
