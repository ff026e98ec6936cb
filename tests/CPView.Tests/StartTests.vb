' The viewer's start, behind its launch check: the steps StartForm_Load runs, then the main window.
Public Class StartTests

    ''' <summary>
    ''' Runs StartForm_Load's steps up to the launch check, then sets what an approved launch sets.
    ''' </summary>
    Friend Shared Sub StartBehindLaunchCheck()
        ' What a new process holds: an earlier test's main window ran Quit, which drops this array,
        ' and picked recent fluids.
        If PropOutputParams Is Nothing Then ReDim PropOutputParams(31)
        NumRecentFluids = 0
        EXE_Mode = True
        EMPTY_VALUE = "None"
        SetVersionInfo()
        SetRegionalSettings()
        SetupGlobalPaths()
        SetInitialFileNames()
        SetUpUnitArray()
        SetUpOutputParamObjects()
        Read_INI_INIControls()
        ProtectionMode = protectmodeEnum.protectmodeELicense
    End Sub

    <Fact>
    Public Sub StartOpensMainWindowWithFluidTreeAndResultsGrid()
        StartBehindLaunchCheck()
        MainForm = New CPViewMain
        MainForm.Show()
        Application.DoEvents()
        Try
            Assert.True(MainForm.Visible)
            Assert.Same(MainForm, MainForm.TVW_ProjectFluids.FindForm())
            Assert.Same(MainForm, MainForm.GRD_Output.FindForm())
            Assert.Equal(0, MainForm.TVW_ProjectFluids.Nodes.Count)
            Assert.True(MainForm.CMB_Property1.Items.Count > 0)
            Assert.False(MainForm.Loading)
        Finally
            MainForm.Close()
        End Try
    End Sub

End Class
