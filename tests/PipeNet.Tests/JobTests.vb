' The main program's jobs, each reached from its main window behind the licence check.
Public Class JobTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    ' Mass flow of a pipe 0.05 ft across and 1000 ft long carrying air at 68 deg. F from 14.8 to
    ' 14.7 psia, by hand. Laminar isothermal gas flow (Hagen-Poiseuille with rho = p/RT):
    '   mdot = gc pi D^4 (P1^2 - P2^2) / (256 mu R T L)
    '   gc = 32.174 lbm-ft/lbf-s2, R = 1545.35/28.965 = 53.35 ft-lbf/lbm-R, T = 527.67 R,
    '   mu = 1.81E-5 Pa-s (air at 20 deg. C) = 1.216E-5 lbm/ft-s,
    '   P1 = 2131.2 lbf/ft2, P2 = 2116.8 lbf/ft2, P1^2 - P2^2 = 14.4 x 4248 = 61171 lbf2/ft4,
    '   mdot = 32.174 x 3.1416 x 6.25E-6 x 61171 / (256 x 1.216E-5 x 53.35 x 527.67 x 1000)
    '        = 38.64 / 87640 = 4.41E-4 lbm/s,
    ' and Re = 4 mdot / (pi D mu) = 923, so the flow is laminar as assumed.
    Private Const HandMassFlow As Double = 0.000441

    ' The first control of type T inside a window, as the window shows it.
    Private Shared Function Find(Of T As Control)(ByVal Parent As Control) As T
        For Each c As Control In Parent.Controls
            If TypeOf c Is T Then Return DirectCast(c, T)
            Dim Inner As T = Find(Of T)(c)
            If Inner IsNot Nothing Then Return Inner
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub NewModelClearsTheWorkspace()
        BuildTwoPressureModel()
        Assert.Equal(2, MaxJctIndex)
        FORMMDI.MNU_FileNew()
        Assert.Equal(0, MaxJctIndex)
        Assert.Equal(0, MaxPipeIndex)
        Assert.Equal("Untitled", ProjectName)
        Assert.True(ModelSavedFlag)
    End Sub

    <Fact>
    Public Sub SolveTwoPressuresAndOnePipeGivesHandFlow()
        BuildTwoPressureModel()
        Dim ErrorFlag As Boolean
        SolveMod.RunSolver(SolveMod.runsolverEnum.runsolverNormal, ErrorFlag, ProjectName)
        Assert.False(ErrorFlag, SolverMessage)
        Assert.True(SolverConverged)
        Assert.InRange(PipeResults(1).Mdot, HandMassFlow * 0.97, HandMassFlow * 1.03)
    End Sub

    <Fact>
    Public Sub SizingRunFindsTheDiameterThatCarriesTheHandFlow()
        BuildTwoPressureModel()
        PipeObj(1).ID = 0.1
        ' Automatic sizing is a licensed module: the test starts behind its check. The pipe is sized
        ' for the least flow volume between 0.02 and 0.2 ft with at least the hand flow of a 0.05 ft
        ' pipe (laminar: the flow grows as D^4, so no smaller pipe carries it).
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        With OptimizationData
            .OptimizeLevel = OptimizeLevelEnum.optlevIterate
            .ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering
            .NumObjectiveCostTypes = 1
            ReDim .ObjectiveCostType(1)
            .ObjectiveCostType(1) = optobjCostTypeEnum.optobjCostTypeFlowVolume
        End With
        ReDim PipeSizeRange(1)
        NumberOfProjectPipeSizeRanges = 1
        With PipeSizeRange(1)
            .Name = "Range"
            .DiameterVariation = 1
            .NumDiscreteSizes = 2
            ReDim .DiscreteSizeList(2)
            .DiscreteSizeList(1).TrueDiameter = 0.02
            .DiscreteSizeList(2).TrueDiameter = 0.2
        End With
        PipeConstraints.ConstraintSet(PipeConstraints.CreateConstraintSet("Flow")).AddConstraintParam(CConstraintManager.pipeconstEnums.CNPIPE_MIN_MFLOW, "", CSng(HandMassFlow), "lbm/sec")
        PipeObj(1).OptimizeFlag = optlevelEnum.optlevelDiscrete
        PipeObj(1).PipeSizeRangeName = "Range"
        PipeObj(1).AddConstraint("Flow")
        SetOptControlStatus()
        FORMMDI.MNU_AnalysisRun()
        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeObj(1).IDFeet(diaChangeEnum.diaSolver), 0.0495, 0.0505)
        Assert.InRange(PipeResults(1).Mdot, HandMassFlow, HandMassFlow * 1.01)
    End Sub

    <Fact>
    Public Sub SampleModelRunsWithMassBalanceAtEveryJunction()
        ' The sample model ships beside the program.
        Dialogs.AnswerFile(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MDI_Form).Assembly.Location), "Sample.aro"))
        FORMMDI.MNU_FileOpenProject()
        Assert.Equal(3, MaxJctIndex)
        Assert.Equal(2, MaxPipeIndex)
        FORMMDI.MNU_AnalysisRun()
        Assert.True(SolverConverged, SolverMessage)
        Assert.True(PipeResults(1).Mdot > 0)
        ' Flow in less flow out at each junction that is not a boundary (tank, assigned pressure).
        For j As Integer = 1 To MaxJctIndex
            If JctObj(j).JctType = JunctionTypeEnum.TANK OrElse JctObj(j).JctType = JunctionTypeEnum.PRESSURE_KNOWN Then Continue For
            Dim Net As Double = 0
            For k As Integer = 1 To JctObj(j).NumberOfPipes
                Dim p As Integer = JctObj(j).PipeIndex(k)
                Net += If(PipeObj(p).DownstreamJctIndex = j, 1, -1) * PipeResults(p).Mdot
            Next
            Assert.InRange(Net, -0.000001 * PipeResults(1).Mdot, 0.000001 * PipeResults(1).Mdot)
        Next
    End Sub

    <Fact>
    Public Sub UndefinedModelIsRefusedWithTheChecklist()
        BuildTwoPressureModel()
        PipeObj(1).ID = 0
        PipeObj(1).IsPipeDefined(True)
        SetModelStatus(False, True, False)
        Dim Shown As Boolean
        SolverConverged = False
        Dialogs.Answer(Of CheckListForm)(
            Sub(frm)
                Shown = True
                frm.BTN_Close.PerformClick()
            End Sub)
        FORMMDI.MNU_AnalysisRun()
        Assert.True(Shown)
        Assert.False(SolverConverged)
    End Sub

    <Fact>
    Public Sub RunFillsTheOutputWindow()
        BuildTwoPressureModel()
        ' Otherwise Run Model shows the checklist as a modal window.
        Assert.True(FORMMDI.ModelReady)
        FORMMDI.MNU_AnalysisRun()
        Assert.Equal(PrimaryWindowEnum.OUTPUT_WINDOW, FORMMDI.PrimaryWindowActive)
        Assert.Equal(2, FORMOutput.GRD_PipeOutput.Rows)
    End Sub

    <Fact>
    Public Sub SaveAndReopenModel()
        BuildTwoPressureModel()
        Dim ModelFile As String = TempFile("TwoTanks.aro")
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileSaveAs()
        Assert.True(IO.File.Exists(ModelFile))
        Assert.EndsWith("INPUT FILE", IO.File.ReadAllLines(ModelFile)(0))

        FORMMDI.MNU_FileNew()
        Assert.Equal(0, MaxPipeIndex)
        ' Reopened from the File menu's recent files: a second Mono file dialog after a save sets off
        ' a crash inside Mono at the end of the run.
        Assert.Equal(ModelFile, LastFile(1))
        FORMMDI.MNU_FilePrevious(1)
        Assert.Equal(2, MaxJctIndex)
        Assert.Equal(1, MaxPipeIndex)
        Assert.Equal(14.8!, JctObj(JctIndexFromTag(1)).JPresKnown.Pressure)
        Assert.Equal(1000.0!, PipeObj(1).LengthTotal)
        Assert.Equal(0.05!, PipeObj(1).ID)
    End Sub

    <Fact>
    Public Sub BatchRunSolvesASavedModel()
        BuildTwoPressureModel()
        Dim ModelFile As String = TempFile("Batch.aro")
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileSaveAs()
        Dim Log As String() = Nothing
        Dialogs.Answer(Of BatchManagerForm)(
            Sub(frm)
                frm.LST_Models.Items.Add(ModelFile)
                frm.BTN_Run.PerformClick()
                Log = frm.LST_Log.Items.Cast(Of String).ToArray()
                frm.BTN_Close.PerformClick()
            End Sub)
        FORMMDI.MNU_FileBatch()
        Assert.Contains(Log, Function(l) l.Contains("Solved"))
        Assert.True(IO.File.Exists(IO.Path.ChangeExtension(ModelFile, ".dat")))
    End Sub

    <Fact>
    Public Sub OptionsOkStoresAPreference()
        Dim Before As Boolean = GeneralPref.ShowTipAtStartup
        Dialogs.Answer(Of UserOptionsForm)(
            Sub(frm)
                frm.TVW_Options.SelectedNode = frm.TVW_Options.Nodes.Find("GeneralShowKey", True)(0)
                Find(Of OptionsGenShow)(frm).CHK_ShowTips.Checked = Not Before
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_OptionsGeneral()
        Assert.NotEqual(Before, CBool(GeneralPref.ShowTipAtStartup))
        Assert.Contains("TipAtStartUp= " & GeneralPref.ShowTipAtStartup, IO.File.ReadAllText(INI_FileName))
    End Sub

End Class
