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
        Assert.Empty(Dialogs.Messages)
        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeObj(1).IDFeet(diaChangeEnum.diaSolver), 0.0495, 0.0505)
        Assert.InRange(PipeResults(1).Mdot, HandMassFlow, HandMassFlow * 1.01)
        ' The Output window shows the design requirement output and the sized pipe on pages beside
        ' the pipe table: the flow just above its minimum, the size 0.05 ft (0.6 inches).
        Assert.Equal(PrimaryWindowEnum.OUTPUT_WINDOW, FORMMDI.PrimaryWindowActive)
        Dim Req As RENVEVIAGrid = FORMOutput.GRD_PipeConstraints
        Assert.True(FORMOutput.TAB_PipeOutput.TabPages.Contains(Req.Parent))
        Assert.Contains("[Flow]", Req.TextMatrix(0, 1))
        Assert.Equal("1", Req.TextMatrix(1, 0))
        Assert.InRange(CDbl(Req.TextMatrix(1, 1)), HandMassFlow, HandMassFlow * 1.01)
        Dim Sized As RENVEVIAGrid = FORMOutput.GRD_PipeOptOutput
        Assert.True(FORMOutput.TAB_PipeOutput.TabPages.Contains(Sized.Parent))
        Dim Col As Integer = Enumerable.Range(1, Sized.Cols - 1).First(Function(c) Sized.TextMatrix(0, c) = "Sized Hyd. Diameter" & vbCrLf & "(inches)")
        Assert.InRange(CDbl(Sized.TextMatrix(1, Col)), 0.594, 0.606)
    End Sub

    ''' <summary>
    ''' The sizing run of SizingRunFindsTheDiameterThatCarriesTheHandFlow (a continuous range, no
    ''' size names) with its cost report.
    ''' </summary>
    Private Shared Sub SizeForTheHandFlowWithTheCostReport()
        BuildTwoPressureModel()
        PipeObj(1).ID = 0.1
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        With OptimizationData
            .OptimizeLevel = OptimizeLevelEnum.optlevIterate
            .ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering
            .NumObjectiveCostTypes = 1
            ReDim .ObjectiveCostType(1)
            .ObjectiveCostType(1) = optobjCostTypeEnum.optobjCostTypeFlowVolume
        End With
        CostSettings.CostLevel = 2
        CostSettings.CostDataType = optobjCategoryEnum.optobjCatEngineering
        CostSettings.NumCostTypes = 1
        CostSettings.CostType(1) = optobjCostTypeEnum.optobjCostTypeFlowVolume
        SetCostReportDefault(OutputData, -1, 0)
        SetOutputCostUnits(-1, 0)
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
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' The sizing run above: the starting design, 0.1 ft across, carries more than the hand flow and
    ' holds pi/4 x 0.1^2 x 1000 = 7.854 ft3; a second run starts from it again, not from the sized
    ' 0.05 ft (1.967 ft3).
    <Fact>
    Public Sub SizingReportGivesTheStartingDesignsObjective()
        SizeForTheHandFlowWithTheCostReport()
        For Run As Integer = 1 To 2
            If Run = 2 Then FORMMDI.MNU_AnalysisRun()
            Dim Lines As List(Of String) = FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToList()
            Assert.Contains("Initial design was feasible.", Lines)
            Assert.Contains("Total Cost Of Items In Sizing (Initial Design) = 7.854  feet3", Lines)
        Next
    End Sub

    ' Sizing for the least material cost, picked on the sizing panel's objective page: pipe 1
    ' (1000 ft, steel 4 inch Schedule 40 at the start) takes one of the steel 1, 2 and 4 inch
    ' Schedule 40 sizes, priced at 5, 12.5 and 30 dollars a foot by a cost database connected in
    ' the Database Manager, and must carry 0.005 lbm/sec, which the 1 inch pipe does not (0.0026;
    ' the 2 inch carries 0.0143). The starting design costs 30 x 1000 = 30,000 dollars, the sized
    ' one 12.5 x 1000 = 12,500, the model's total.
    <Fact>
    Public Sub SizingForTheLeastMaterialCostReportsTheStartingAndSizedDesignsCosts()
        BuildTwoPressureModel()
        Dim Steel As CPipeMaterial = PipeMaterialList(1)
        With PipeObj(1)
            .Material = Steel.Name
            .Size = Steel.PipeSize(3).Name
            .MaterialType = Steel.PipeSize(3).PipeType(1).Name
            .IDUnits = Steel.PipeSize(3).PipeType(1).IDUnits
            .ID = Steel.PipeSize(3).PipeType(1).ID
        End With
        ' The file as the cost database window saves it (RefersToName's commas as character 21).
        Dim CostFile As String = TempFile("Size Costs.cst")
        Dim Lines As New List(Of String) From {"Size Costs", "", "[GENERAL]", "DatabaseType=2", "MonetaryUnits=U.S. Dollars", "[PIPE COST DATA]"}
        For s As Integer = 1 To 3
            Lines.Add("COSTGROUP=2,0," & String.Join(ChrW(21), Steel.Name, Steel.PipeSize(s).Name, "all types"))
            Lines.Add("COSTITEM=10010301,0," & {"5", "12.5", "30"}(s - 1) & ",-9999,-9999,0,0,,None,None,None,U.S. Dollars,feet,NA,None,None")
        Next
        IO.File.WriteAllLines(CostFile, Lines)
        Dim Cost As CDatabaseObject.dbcategoryEnum = CDatabaseObject.dbcategoryEnum.dbcategoryCost
        AddFilesToDatabaseLib(1, {"", CostFile}, {"", "Size Costs"}, {Cost, Cost}, {"", COMPDATA.DatabaseObj(1).FileName}, {"", COMPDATA.DatabaseObj(1).Description})
        FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelCostReportOnly)
        Dialogs.Answer(Of DatabaseManagerForm)(
            Sub(frm)
                Dim Node As TreeNode = frm.TVW_AvailableDB.Nodes.Find(CostFile, True)(0)
                frm.TVW_AvailableDB.SelectedNode = Node
                GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.TVW_AvailableDB, {New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0)})
                frm.BTN_AddConnection.PerformClick()
                frm.BTN_Close.PerformClick()
            End Sub)
        FORMMDI.MNU_DatabaseManager()
        ' Automatic sizing is a licensed module: the test starts behind its check.
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        ReDim PipeSizeRange(1)
        NumberOfProjectPipeSizeRanges = 1
        With PipeSizeRange(1)
            .Name = "Steel"
            .Material = Steel.Name
            .NumDiscreteSizes = 3
            ReDim .DiscreteSizeList(3)
            For s As Integer = 1 To 3
                .DiscreteSizeList(s).MSize = Steel.PipeSize(s).Name
                .DiscreteSizeList(s).MType = Steel.PipeSize(s).PipeType(1).Name
                .DiscreteSizeList(s).TrueDiameter = Steel.PipeSize(s).PipeType(1).ID / 12
            Next
        End With
        ' Priced from every cost database, as the candidate sets page makes a new set.
        AddRangeSetCostDB(1, "%ALL%")
        PipeConstraints.ConstraintSet(PipeConstraints.CreateConstraintSet("Flow")).AddConstraintParam(CConstraintManager.pipeconstEnums.CNPIPE_MIN_MFLOW, "", 0.005!, "lbm/sec")
        PipeObj(1).OptimizeFlag = optlevelEnum.optlevelDiscrete
        PipeObj(1).PipeSizeRangeName = "Steel"
        PipeObj(1).AddConstraint("Flow")
        ' The objective page's material cost, then the sizing method page's discrete sizing.
        Dim PageShown = Function() FORMSizingPanel.SplitContainerControl1.Panel1.Controls(0)
        FORMMDI.SetActiveForm(FORMSizingPanel)
        CType(PageShown(), SizingObjectiveUC).CHK_MaterialCost.Checked = True
        For Page As Integer = 1 To 4
            FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
        Next
        CType(PageShown(), SizingMethodUC).OPT_Optimize_Discrete.Checked = True
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(Steel.PipeSize(2).PipeType(1).ID / 12, PipeObj(1).IDFeet(diaChangeEnum.diaSolver), 4)
        Lines = FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToList()
        Assert.Contains("Total Cost Of Items In Sizing (Initial Design) = 30,000  U.S. Dollars", Lines)
        Assert.Contains("Total Cost Of Items In Sizing = 12,500  U.S. Dollars", Lines)
        Assert.Contains("Total of All Model Costs = 12,500  U.S. Dollars", Lines)
    End Sub

    ''' <summary>
    ''' Air at 68 deg. F from 14.73 psia (J1) through pipe 1 (4200 ft), a branch (J2) and pipe 2
    ''' (2400 ft) to 14.7 psia (J3), both steel 4 inch Schedule 40 at the start and sized among the
    ''' steel 1, 2 and 4 inch Schedule 40 sizes, discrete, for the sizing panel's objective Objective
    ''' with the design requirement Kind of Limit (Units) on pipe 1; BeforeRun, when given, acts
    ''' just before Analysis > Run. Returns the report's lines.
    ''' </summary>
    Private Shared Function SizeSteelLine(ByVal Objective As Func(Of SizingObjectiveUC, RadioButton), ByVal Kind As CConstraintManager.pipeconstEnums, ByVal Limit As Single, ByVal Units As String, Optional ByVal BeforeRun As Action = Nothing) As List(Of String)
        Dim Api As New AFTAPI.AFTAPIService
        Dim Steel As CPipeMaterial = PipeMaterialList(1)
        For k As Integer = 1 To 3
            Assert.Equal("", Api.AFTAPIAddJctByCoords(If(k = 2, JunctionTypeEnum.BRANCH, JunctionTypeEnum.PRESSURE_KNOWN), k, 100 + 200 * (k - 1), 100))
            If k > 1 Then Assert.Equal("", Api.AFTAPIAddPipe(k - 1, k - 1, k))
        Next
        AutoConnectAll(False)
        For Each Tag As Integer In {1, 3}
            With JctObj(JctIndexFromTag(Tag))
                .JPresKnown.Pressure = If(Tag = 1, 14.73!, 14.7!) : .JPresKnown.PressureUnits = "psia" : .JPresKnown.Temperature = 68 : .JPresKnown.TemperatureUnits = "deg. F"
                .IsJctDefined(False, False)
            End With
        Next
        ReDim PipeSizeRange(1)
        NumberOfProjectPipeSizeRanges = 1
        PipeSizeRange(1).Name = "Steel"
        PipeSizeRange(1).Material = Steel.Name
        PipeSizeRange(1).NumDiscreteSizes = 3
        ReDim PipeSizeRange(1).DiscreteSizeList(3)
        For s As Integer = 1 To 3
            With PipeSizeRange(1).DiscreteSizeList(s)
                .MSize = Steel.PipeSize(s).Name : .MType = Steel.PipeSize(s).PipeType(1).Name : .TrueDiameter = Steel.PipeSize(s).PipeType(1).ID / 12
            End With
        Next
        PipeConstraints.ConstraintSet(PipeConstraints.CreateConstraintSet("Limit")).AddConstraintParam(Kind, "", Limit, Units)
        For p As Integer = 1 To 2
            With PipeObj(PipeIndexFromTag(p))
                .Material = Steel.Name : .Size = Steel.PipeSize(3).Name : .MaterialType = Steel.PipeSize(3).PipeType(1).Name
                .IDUnits = Steel.PipeSize(3).PipeType(1).IDUnits : .ID = Steel.PipeSize(3).PipeType(1).ID
                .LengthUnits = "feet" : .AddLengthSegment(If(p = 1, 4200, 2400)) : .IsPipeDefined(True)
                .OptimizeFlag = optlevelEnum.optlevelDiscrete : .PipeSizeRangeName = "Steel"
                If p = 1 Then .AddConstraint("Limit")
            End With
        Next
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid
        SystemData.ProjectFluid(1).FluidName = "air"
        SystemData.NumberOfProjectFluids = 1
        SolutionData.SolutionMethod = 7
        SolutionData.IsothermalTemperatureUnits = "None"
        Return SizeOnTheSizingPanel(Sub(o) Objective(o).Checked = True, BeforeRun)
    End Function

    ''' <summary>
    ''' The model set up (the checklist updated), sized discrete for the objective Objective picks
    ''' on the sizing panel; BeforeRun, when given, acts just before Analysis > Run. Returns the
    ''' report's lines.
    ''' </summary>
    Private Shared Function SizeOnTheSizingPanel(ByVal Objective As Action(Of SizingObjectiveUC), Optional ByVal BeforeRun As Action = Nothing) As List(Of String)
        SetModelStatus(False, True, False)
        ' Automatic sizing is a licensed module: the test starts behind its check.
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        Dim PageShown = Function() FORMSizingPanel.SplitContainerControl1.Panel1.Controls(0)
        FORMMDI.SetActiveForm(FORMSizingPanel)
        Objective(CType(PageShown(), SizingObjectiveUC))
        For Page As Integer = 1 To 4
            FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
        Next
        CType(PageShown(), SizingMethodUC).OPT_Optimize_Discrete.Checked = True
        If BeforeRun IsNot Nothing Then BeforeRun()
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        Return FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToList()
    End Function

    ' A minimum velocity of 0.5 ft/s in pipe 1, sized for the least flow volume. Hand, laminar
    ' isothermal flow in each pipe, p1^2 - p2^2 = 64 mu mdot R T L / (A D^2), in series (mu =
    ' 1.8169E-5 Pa-s, the internal database's air at 293.15 K, R = 287.0 J/kg-K; ID 1.049, 2.067
    ' and 4.026 in): 1 inch and 1 inch hold the least, 39.61 ft3, but carry 1.861E-4 lbm/s at 0.412
    ' ft/s in pipe 1; 1 inch and 2 inch carry 2.818E-4 lbm/s at 0.623 ft/s in pipe 1 (0.624 at
    ' its outlet, Re 336) and hold 25.21 + 55.93 = 81.13 ft3, less than every other pair (2 and 1
    ' inch 112.28 ft3).
    <Fact>
    Public Sub SizingForAMinimumVelocityReadsThePipesVelocity()
        Dim Lines As List(Of String) = SizeSteelLine(Function(o) o.OPT_Obj_FlowVolume, CConstraintManager.pipeconstEnums.CNPIPE_MIN_VEL, 0.5, "feet/sec")
        Assert.Equal(1.049 / 12, PipeObj(1).IDFeet(diaChangeEnum.diaSolver), 3)
        Assert.Equal(2.067 / 12, PipeObj(2).IDFeet(diaChangeEnum.diaSolver), 3)
        Assert.InRange(PipeResults(1).Vel1, 0.62, 0.627)
        Assert.Contains("Total Cost Of Items In Sizing = 81.13  feet3", Lines)
    End Sub

    ' At most 2E-4 psi/100 ft of stagnation pressure gradient in pipe 1, sized for the least pipe
    ' weight. Hand (the flow law above): pipe 1 of 1 inch takes 4.5E-4 psi/100 ft or more, 2 and 2
    ' inch 4.5E-4, 2 and 4 inch 6.9E-4; 2 and 1 inch 7.4E-5. Steel at 7850 kg/m3 = 490.06 lbm/ft3
    ' (the internal database's) over the wall area pi/4 (OD^2 - ID^2): 1 inch 0.49388 in2, 1.6808
    ' lbm/ft; 2 inch 1.07452 in2, 3.6568 lbm/ft; 4 inch 3.17415 in2, 10.8019 lbm/ft. The starting 4
    ' and 4 inch weigh 6600 x 10.8019 = 71,292 lbm, 2 and 1 inch 4200 x 3.6568 + 2400 x 1.6808 =
    ' 19,393 lbm, the lightest that meets the requirement.
    <Fact>
    Public Sub SizingForTheLeastPipeWeightWeighsTheSteel()
        Dim Lines As List(Of String) = SizeSteelLine(Function(o) o.OPT_Obj_PipeWeight, CConstraintManager.pipeconstEnums.CNPIPE_MAX_PGRAD, 0.0002, "psi/100 ft")
        Assert.Equal(2.067 / 12, PipeObj(1).IDFeet(diaChangeEnum.diaSolver), 3)
        Assert.Equal(1.049 / 12, PipeObj(2).IDFeet(diaChangeEnum.diaSolver), 3)
        Assert.Contains("Total Cost Of Items In Sizing (Initial Design) = 71,292  lbm", Lines)
        Assert.Contains("Total Cost Of Items In Sizing = 19,393  lbm", Lines)
    End Sub

    ' At most 50 ft/s in both pipes and at least 14.6 psia stagnation at pipe 2's outlet ("Far
    ' End"), sized for the least pipe weight: every design meets them, so 1 and 1 inch. Hand (the
    ' flow law above, one diameter, Sutherland's air viscosity at 68 deg. F, 1.8133E-5 Pa-s):
    ' 1.8648E-4 lbm/s; pipe 1's outlet p2^2 = p1^2 - (p1^2 - p3^2) 4200/6600, 14.7109 psia, 0.4128
    ' ft/s there; pipe 2's outlet 0.4131 ft/s at 14.7 psia (velocity head 1.4E-6 psi). Output >
    ' Design Requirements shows each pipe's number and each value in its own column.
    <Fact>
    Public Sub SizingOutputShowsEachDesignRequirementOfAPipeInItsOwnColumn()
        SizeSteelLine(Function(o) o.OPT_Obj_PipeWeight, CConstraintManager.pipeconstEnums.CNPIPE_MAX_VEL, 50, "feet/sec",
                      Sub()
                          PipeConstraints.ConstraintSet(PipeConstraints.CreateConstraintSet("Far End")).AddConstraintParam(CConstraintManager.pipeconstEnums.CNPIPE_MIN_P_OUTLET_STAG, "", 14.6, "psia")
                          PipeObj(PipeIndexFromTag(2)).AddConstraint("Limit")
                          PipeObj(PipeIndexFromTag(2)).AddConstraint("Far End")
                      End Sub)
        Dim Req As RENVEVIAGrid = FORMOutput.GRD_PipeConstraints
        Assert.Equal({"1", "2"}, {Req.TextMatrix(1, 0), Req.TextMatrix(2, 0)})
        Assert.InRange(CDbl(Req.TextMatrix(1, 1)), 0.4125, 0.4131)
        Assert.Equal("", Req.TextMatrix(1, 2))
        Assert.InRange(CDbl(Req.TextMatrix(2, 1)), 0.4128, 0.4134)
        Assert.Equal("14.70", Req.TextMatrix(2, 2))
    End Sub

    ''' <summary>
    ''' Air from J1 (30 psia, 70 deg. F) by pipe 1 (400 ft) to the branch J2, on by pipe 2 (250 ft)
    ''' to J3, which takes 0.05 lbm/s out, and by pipe 3 (300 ft), the branch J4 and pipe 4 (200 ft)
    ''' to J5, which takes 0.02 lbm/s out; each pipe steel 4 inch Schedule 40 in its window, sized
    ''' among the steel 1, 2 and 4 inch Schedule 40 sizes, discrete, with at most 50 ft/s in every
    ''' pipe and at least 29.25 psia stagnation at pipe 4's outlet, for the objective Objective picks
    ''' (SizeOnTheSizingPanel). Returns the report's lines.
    ''' </summary>
    Private Shared Function SizeSteelTree(ByVal Objective As Action(Of SizingObjectiveUC)) As List(Of String)
        Dim Api As New AFTAPI.AFTAPIService
        Dim Types() As JunctionTypeEnum = {JunctionTypeEnum.PRESSURE_KNOWN, JunctionTypeEnum.BRANCH, JunctionTypeEnum.FLOW_KNOWN, JunctionTypeEnum.BRANCH, JunctionTypeEnum.FLOW_KNOWN}
        For k As Integer = 1 To 5
            Assert.Equal("", Api.AFTAPIAddJctByCoords(Types(k - 1), k, {100, 300, 500, 300, 300}(k - 1), {100, 100, 100, 300, 500}(k - 1)))
        Next
        For Each Pipe As Integer() In {New Integer() {1, 1, 2}, New Integer() {2, 2, 3}, New Integer() {3, 2, 4}, New Integer() {4, 4, 5}}
            Assert.Equal("", Api.AFTAPIAddPipe(Pipe(0), Pipe(1), Pipe(2)))
        Next
        AutoConnectAll(False)
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid
        SystemData.ProjectFluid(1).FluidName = "air"
        SystemData.NumberOfProjectFluids = 1
        SolutionData.SolutionMethod = 7
        SolutionData.IsothermalTemperatureUnits = "None"
        With JctObj(JctIndexFromTag(1)).JPresKnown
            .Pressure = 30 : .PressureUnits = "psia" : .Temperature = 70 : .TemperatureUnits = "deg. F"
        End With
        For Each Flow As String() In {New String() {"3", "0.05"}, New String() {"5", "0.02"}}
            SolverTests.SetInWindow(Of FlowJctForm)(JctIndexFromTag(CInt(Flow(0))), Sub(f)
                                                                                    f.OPT_Location_Outflow.Checked = True
                                                                                    f.TXT_Flow.Text = Flow(1)
                                                                                    Change_ComboBox_ListIndex(f.CMB_FlowUnits, "lbm/sec", False, False, False)
                                                                                    Change_ComboBox_ListIndex(f.CMB_Fluid, "air", False, False, False)
                                                                                    f.BTN_OK.PerformClick()
                                                                                End Sub)
        Next
        Dim Steel As CPipeMaterial = PipeMaterialList(1)
        SetDiscreteRange(Steel.PipeSize(1).PipeType(1).ID / 12, Steel.PipeSize(2).PipeType(1).ID / 12, Steel.PipeSize(3).PipeType(1).ID / 12)
        PipeSizeRange(1).Material = Steel.Name
        For s As Integer = 1 To 3
            PipeSizeRange(1).DiscreteSizeList(s).MSize = Steel.PipeSize(s).Name
            PipeSizeRange(1).DiscreteSizeList(s).MType = Steel.PipeSize(s).PipeType(1).Name
        Next
        AddRangeSetCostDB(1, "%ALL%")
        PipeConstraints.ConstraintSet(PipeConstraints.CreateConstraintSet("Speed")).AddConstraintParam(CConstraintManager.pipeconstEnums.CNPIPE_MAX_VEL, "", 50, "feet/sec")
        PipeConstraints.ConstraintSet(PipeConstraints.CreateConstraintSet("Outlet")).AddConstraintParam(CConstraintManager.pipeconstEnums.CNPIPE_MIN_P_OUTLET_STAG, "", 29.25, "psia")
        For p As Integer = 1 To 4
            Dialogs.Answer(Of PipeForm)(Sub(frm)
                                            Change_ComboBox_ListIndex(frm.CMB_Material, "Steel - ANSI", False, False, False)
                                            Change_ComboBox_ListIndex(frm.CMB_Size, "4 inch", False, False, False)
                                            Change_ComboBox_ListIndex(frm.CMB_Type, "Schedule 40", False, False, False)
                                            frm.BTN_OK.PerformClick()
                                        End Sub)
            FORMWorkspace.WorkspacePipeIndex = PipeIndexFromTag(p)
            OpenSpecWindow()
            With PipeObj(PipeIndexFromTag(p))
                .LengthUnits = "feet" : .AddLengthSegment({400, 250, 300, 200}(p - 1)) : .IsPipeDefined(True)
                .OptimizeFlag = optlevelEnum.optlevelDiscrete : .PipeSizeRangeName = "Range"
                .AddConstraint("Speed")
                If p = 4 Then .AddConstraint("Outlet")
            End With
        Next
        Return SizeOnTheSizingPanel(Objective)
    End Function

    ' The tree above sized for the least pipe weight. Hand, each of the 81 designs by an adiabatic
    ' march of each pipe with Colebrook (roughness 0.0018 in., air's viscosity 1.822E-5 Pa-s at 70
    ' deg. F) and the weights of SizingForTheLeastPipeWeightWeighsTheSteel: a 1 inch pipe 1 or 2
    ' runs faster than 50 ft/s (76 and 54 ft/s); the lightest design, 2/2/2/1 inch (3,810 lbm),
    ' leaves 29.09 psia at pipe 4's outlet; the lightest that meets both, 2/2/2/2 inch, weighs 1150
    ' x 3.6568 = 4,205 lbm, at 19.9 ft/s at most and 29.59 psia. A search stepping one pipe a size
    ' at a time stops on 4/2/2/1 inch (6,668 lbm): 2/2/2/2 needs pipes 1 and 4 to move together.
    <Fact>
    Public Sub SizingForTheLeastPipeWeightFindsTheLightestTreeDesign()
        Dim Lines As List(Of String) = SizeSteelTree(Sub(o) o.OPT_Obj_PipeWeight.Checked = True)
        Assert.Equal({2.067, 2.067, 2.067, 2.067}, Enumerable.Range(1, 4).Select(Function(p) Math.Round(PipeObj(PipeIndexFromTag(p)).IDFeet(diaChangeEnum.diaSolver) * 12, 3)))
        Assert.InRange(PipeResults(PipeIndexFromTag(4)).PStag2, 29.58, 29.6)
        Assert.Contains("Total Cost Of Items In Sizing = 4205  lbm", Lines)
    End Sub

    ' The tree above sized for the least material cost: 5, 14 and 18 dollars a foot for the steel 1,
    ' 2 and 4 inch pipe, typed in Database, Cost Database (New, for the internal database), saved
    ' and made available and connected when asked, just before. Hand (the 20 of the 81 designs that
    ' meet both requirements): 4/2/2/1 inch costs 400 x 18 + 550 x 14 + 200 x 5 = 15,900 dollars,
    ' the least (29.44 psia at pipe 4's outlet); the lightest, 2/2/2/2 inch, 16,100. The starting
    ' design costs 1150 x 18 = 20,700 dollars.
    <Fact>
    Public Sub SizingForTheLeastMaterialCostFindsTheCheapestTreeDesign()
        AnalysisSetupTests.OpenCostDatabaseWindow(
            Sub(frm)
                Dim Steel As TreeNode = frm.TVW_Materials.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Steel - ANSI")
                For Each Cost As String() In {New String() {"1 inch", "5"}, New String() {"2 inch", "14"}, New String() {"4 inch", "18"}}
                    AnalysisSetupTests.TypeLengthCost(frm, Steel.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = Cost(0)), Cost(1))
                Next
                frm.TXT_Description.Text = "Steel Costs"
                Dialogs.AnswerFile(TempFile("Steel Costs.cst"))
                Dialogs.AnswerMessage(DialogResult.Yes)
                frm.BTN_Save.PerformClick()
            End Sub, Export:=False)
        Dialogs.Messages.Clear()
        Dim Lines As List(Of String) = SizeSteelTree(Sub(o)
                                                         o.OPT_Obj_Monetary.Checked = True
                                                         o.CHK_MaterialCost.Checked = True
                                                     End Sub)
        Assert.Equal({4.026, 2.067, 2.067, 1.049}, Enumerable.Range(1, 4).Select(Function(p) Math.Round(PipeObj(PipeIndexFromTag(p)).IDFeet(diaChangeEnum.diaSolver) * 12, 3)))
        Assert.Contains("Total Cost Of Items In Sizing (Initial Design) = 20,700  U.S. Dollars", Lines)
        Assert.Contains("Total Cost Of Items In Sizing = 15,900  U.S. Dollars", Lines)
    End Sub

    ''' <summary>The project's one pipe size range, "Range", of the discrete sizes Sizes (ft).</summary>
    Friend Shared Sub SetDiscreteRange(ByVal ParamArray Sizes As Double())
        ReDim PipeSizeRange(1)
        NumberOfProjectPipeSizeRanges = 1
        With PipeSizeRange(1)
            .Name = "Range"
            .DiameterVariation = DiameterVariationEnum.Discrete
            .NumDiscreteSizes = Sizes.Length
            ReDim .DiscreteSizeList(Sizes.Length)
            For i As Integer = 1 To Sizes.Length
                .DiscreteSizeList(i).TrueDiameter = Sizes(i - 1)
            Next
        End With
    End Sub

    <Fact>
    Public Sub DiscreteSizingRunStepsUpToTheCandidateThatCarriesTheFlow()
        BuildTwoPressureModel()
        PipeObj(1).ID = 0.1
        ' The discrete level: the pipe must end on one of five sizes. A fifth more than the hand
        ' flow needs 0.0523 ft; the nearest size (0.05 ft) carries too little, so the search
        ' steps up to 0.06 ft.
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        With OptimizationData
            .OptimizeLevel = optlevelEnum.optlevelDiscrete
            .ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering
            .NumObjectiveCostTypes = 1
            ReDim .ObjectiveCostType(1)
            .ObjectiveCostType(1) = optobjCostTypeEnum.optobjCostTypeFlowVolume
        End With
        SetDiscreteRange(0.03, 0.04, 0.05, 0.06, 0.08)
        PipeConstraints.ConstraintSet(PipeConstraints.CreateConstraintSet("Flow")).AddConstraintParam(CConstraintManager.pipeconstEnums.CNPIPE_MIN_MFLOW, "", CSng(HandMassFlow * 1.2), "lbm/sec")
        PipeObj(1).OptimizeFlag = optlevelEnum.optlevelDiscrete
        PipeObj(1).PipeSizeRangeName = "Range"
        PipeObj(1).AddConstraint("Flow")
        SetOptControlStatus()
        FORMMDI.MNU_AnalysisRun()
        Assert.True(SolverConverged, SolverMessage)
        Assert.Empty(Dialogs.Messages)
        Assert.InRange(PipeObj(1).IDFeet(diaChangeEnum.diaSolver), 0.0599, 0.0601)
        Assert.True(PipeResults(1).Mdot >= HandMassFlow * 1.2)
    End Sub

    <Fact>
    Public Sub SizingPanelPagesSetUpTheRunThatSizesThePipe()
        BuildTwoPressureModel()
        PipeObj(1).ID = 0.1
        ' Automatic sizing is a licensed module: the test starts behind its check. The checklist item
        ' is left open by an earlier look at an unfinished set-up.
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        OptimizationData.OptimizeLevel = OptimizeLevelEnum.optlevIterate
        OptimizationData.NumObjectiveCostTypes = 0
        SetOptControlStatus()
        Assert.False(FORMMDI.ModelReady)
        Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' Each cell is scrolled into view first, as a user scrolls the grid to it.
        Dim ClickCell = Sub(G As Control, R As Integer, C As Integer)
                            CType(G, C1.Win.C1FlexGrid.Classic.C1FlexGridClassic).ShowCell(R, C)
                            Dim Cell As Drawing.Rectangle = CType(GetType(C1.Win.C1FlexGrid.C1FlexGridBase).GetMethod("CellRect", Flags).Invoke(G, {R, C}), Drawing.Rectangle)
                            Dim Mouse As New MouseEventArgs(MouseButtons.Left, 1, Cell.X + 3, Cell.Y + 3, 0)
                            For Each Handler As String In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
                                G.GetType().GetMethod(Handler, Flags).Invoke(G, {Mouse})
                            Next
                            G.GetType().GetMethod("OnClick", Flags).Invoke(G, {EventArgs.Empty})
                        End Sub
        Dim PageShown = Function() FORMSizingPanel.SplitContainerControl1.Panel1.Controls(0)
        FORMMDI.SetActiveForm(FORMSizingPanel)
        ' Objective: least flow volume.
        CType(PageShown(), SizingObjectiveUC).OPT_Obj_FlowVolume.Checked = True
        ' Size/cost assignments: the pipe's size changes.
        FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
        Dim Assign As SizingCostAssignmentsUC = CType(PageShown(), SizingCostAssignmentsUC)
        Assign.BTN_Select_All.PerformClick()
        CType(GetType(SizingCostAssignmentsUC).GetField("_BTN_SizeChanges", Flags).GetValue(Assign), Button).PerformClick()
        ' Candidate sets: a new set, given to the pipe. No pipe material database here, so its sizes are set in code.
        FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
        Dim Sets As SizingCandidateSetsUC = CType(PageShown(), SizingCandidateSetsUC)
        Dialogs.Answer(Of NameForm)(Sub(f)
                                        f.TXT_Name.Text = "Range"
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        Dialogs.Answer(Of PipeSizeSelectionForm)(Sub(f) f.BTN_OK.PerformClick())
        Sets.BTN_NewSet.PerformClick()
        Dim SetIndex As Integer = NumberOfProjectPipeSizeRanges
        With PipeSizeRange(SetIndex)
            .NumDiscreteSizes = 2
            ReDim .DiscreteSizeList(2)
            .DiscreteSizeList(1).TrueDiameter = 0.02
            .DiscreteSizeList(2).TrueDiameter = 0.2
        End With
        For r As Integer = 1 To Sets.GRD_SetApplication.Rows - 1
            If CInt(Sets.GRD_SetApplication.RowData(r)) = -1 Then ClickCell(Sets.GRD_SetApplication, r, 1 + SetIndex)
        Next
        ' Design requirements: a minimum mass flow of the hand flow, given to the pipe.
        FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
        Dim Req As SizingDesignRequirementsUC = CType(PageShown(), SizingDesignRequirementsUC)
        Dialogs.Answer(Of NameForm)(Sub(f)
                                        f.TXT_Name.Text = "Flow"
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        Req.BTN_NewDR.PerformClick()
        Dim Row As Integer = PipeConstraints.NumConstraintSets
        Dim Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = Req.GRD_DesignRequirements
        For Each Pick As String() In {New String() {"2", "Mass Flow Rate"}, New String() {"4", "Minimum"}, New String() {"5", CStr(HandMassFlow)}}
            ClickCell(Grid, Row, CInt(Pick(0)))
            Grid.StartEditing(Row, CInt(Pick(0)))
            If Pick(0) = "5" Then
                Grid.EditText = Pick(1)
            Else
                Req.CMB_DesignReqEditor.SelectedItem = Pick(1)
                GetType(ComboBox).GetMethod("OnDropDownClosed", Flags).Invoke(Req.CMB_DesignReqEditor, {EventArgs.Empty})
            End If
            GetType(C1.Win.C1FlexGrid.C1FlexGridBase).GetMethod("FinishEdit", Flags).Invoke(Grid, {True})
        Next
        Req.OPT_DisplayDRApplication_All.PerformClick()
        For r As Integer = 1 To Req.GRD_DesignReqApplication.Rows - 1
            If CInt(Req.GRD_DesignReqApplication.RowData(r)) = 1 Then ClickCell(Req.GRD_DesignReqApplication, r, Row)
        Next
        ' Sizing method: continuous.
        FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
        CType(PageShown(), SizingMethodUC).OPT_Optimize_Continuous.Checked = True
        Assert.True(FORMMDI.ModelReady)
        FORMMDI.MNU_AnalysisRun()
        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeObj(1).IDFeet(diaChangeEnum.diaSolver), 0.0495, 0.0505)
        Assert.InRange(PipeResults(1).Mdot, HandMassFlow, HandMassFlow * 1.01)
    End Sub

    ' The Sizing tab's Design Requirements page in the main window's 600 x 496 px tab: a minimum
    ' mass flow of twice the hand flow typed into its requirements grid and given to P1 in its
    ' application grid, each cell clicked where the tab shows it. Hand: laminar flow grows as D^4
    ' (HandMassFlow's law), so P1 is sized to (256 mu R T L mdot / (gc pi (P1^2 - P2^2)))^(1/4) =
    ' 0.05947 ft for mdot = 8.82E-4 lbm/s (Re = 4 mdot / (pi D mu) = 1553, laminar).
    <Fact>
    Public Sub SizingTabGridsShowInTheTabAndTakeATypedRequirement()
        BuildTwoPressureModel()
        PipeObj(1).ID = 0.1
        ' Automatic sizing is a licensed module: the test starts behind its check.
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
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
        PipeObj(1).OptimizeFlag = optlevelEnum.optlevelDiscrete
        PipeObj(1).PipeSizeRangeName = "Range"
        Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' A click at the middle of a cell, which must be the grid's own spot in the tab: inside the
        ' tab and, going down from it, under no other control.
        Dim ClickCell = Sub(G As Control, R As Integer, C As Integer)
                            Dim Cell As Drawing.Rectangle = CType(GetType(C1.Win.C1FlexGrid.C1FlexGridBase).GetMethod("CellRect", Flags).Invoke(G, {R, C}), Drawing.Rectangle)
                            Dim Spot As Drawing.Point = G.PointToScreen(New Drawing.Point(Cell.X + Cell.Width \ 2, Cell.Y + Cell.Height \ 2))
                            Assert.True(FORMSizingPanel.ClientRectangle.Contains(FORMSizingPanel.PointToClient(Spot)))
                            Dim Hit As Control = FORMSizingPanel
                            Do
                                Dim At As Drawing.Point = Hit.PointToClient(Spot)
                                Dim Inner As Control = Hit.Controls.Cast(Of Control).FirstOrDefault(Function(k) k.Visible AndAlso k.Bounds.Contains(At))
                                If Inner Is Nothing Then Exit Do
                                Hit = Inner
                            Loop
                            Assert.Same(G, Hit)
                            Dim Mouse As New MouseEventArgs(MouseButtons.Left, 1, G.PointToClient(Spot).X, G.PointToClient(Spot).Y, 0)
                            For Each Handler As String In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
                                G.GetType().GetMethod(Handler, Flags).Invoke(G, {Mouse})
                            Next
                            G.GetType().GetMethod("OnClick", Flags).Invoke(G, {EventArgs.Empty})
                        End Sub
        Dim PageShown = Function() FORMSizingPanel.SplitContainerControl1.Panel1.Controls(0)
        FORMMDI.SetActiveForm(FORMSizingPanel)
        Application.DoEvents()
        CType(PageShown(), SizingObjectiveUC).OPT_Obj_FlowVolume.Checked = True
        For Page As Integer = 1 To 3
            FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
        Next
        Dim Req As SizingDesignRequirementsUC = CType(PageShown(), SizingDesignRequirementsUC)
        Dialogs.Answer(Of NameForm)(Sub(f)
                                        f.TXT_Name.Text = "Flow"
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        Req.BTN_NewDR.PerformClick()
        Dim Row As Integer = PipeConstraints.NumConstraintSets
        Dim Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = Req.GRD_DesignRequirements
        For Each Pick As String() In {New String() {"2", "Mass Flow Rate"}, New String() {"4", "Minimum"}}
            ClickCell(Grid, Row, CInt(Pick(0)))
            Req.CMB_DesignReqEditor.SelectedItem = Pick(1)
            GetType(ComboBox).GetMethod("OnDropDownClosed", Flags).Invoke(Req.CMB_DesignReqEditor, {EventArgs.Empty})
            GetType(C1.Win.C1FlexGrid.C1FlexGridBase).GetMethod("FinishEdit", Flags).Invoke(Grid, {True})
        Next
        ' The value typed into the editor the click opens over the cell, then Enter.
        ClickCell(Grid, Row, 5)
        Assert.True(Grid.Editor.Visible)
        Grid.Editor.Text = CStr(2 * HandMassFlow)
        GetType(Control).GetMethod("OnKeyDown", Flags).Invoke(Grid.Editor, {New KeyEventArgs(Keys.Enter)})
        Assert.Equal(CStr(2 * HandMassFlow), Grid.TextMatrix(Row, 5))
        Req.OPT_DisplayDRApplication_All.PerformClick()
        For r As Integer = 1 To Req.GRD_DesignReqApplication.Rows - 1
            If CInt(Req.GRD_DesignReqApplication.RowData(r)) = 1 Then ClickCell(Req.GRD_DesignReqApplication, r, Row)
        Next
        FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
        CType(PageShown(), SizingMethodUC).OPT_Optimize_Continuous.Checked = True
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeObj(1).IDFeet(diaChangeEnum.diaSolver), 0.05947 * 0.99, 0.05947 * 1.01)
        Assert.InRange(PipeResults(1).Mdot, 2 * HandMassFlow, 2 * HandMassFlow * 1.01)
    End Sub

    ' The Sizing tab's Description pane starts collapsed to its 30 px MinSize (designer), its chevron at
    ' the header's right end. In the 600 x 496 px tab the split container is 421 px high, so the chevron
    ' opens the pane at half of it (SplitterPosition CInt(210.5) = 210, pane 421 - 210 - 4 = 207 px)
    ' with the Candidate Sets text in it, and a second click pushes it back down to 30 px.
    <Fact>
    Public Sub SizingDescriptionPaneOpensAndClosesByItsChevron()
        FORMMDI.SetActiveForm(FORMSizingPanel)
        Application.DoEvents()
        For Page As Integer = 1 To 2
            FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
        Next
        Dim Split As DevExpress.XtraEditors.SplitContainerControl = FORMSizingPanel.SplitContainerControl1
        Dim Pane As DevExpress.XtraEditors.GroupControl = FORMSizingPanel.PNL_Description
        Dim Chevron As Button = Find(Of Button)(Pane)
        Dim Spot As Drawing.Point = Chevron.PointToScreen(New Drawing.Point(Chevron.Width \ 2, Chevron.Height \ 2))
        Assert.True(Pane.RectangleToScreen(New Drawing.Rectangle(Pane.Width - 30, 0, 30, 20)).Contains(Spot))
        Assert.Equal(30, Split.Panel2.Height)
        Chevron.PerformClick()
        Application.DoEvents()
        Assert.Equal(210, Split.SplitterPosition)
        Assert.Equal(207, Split.Panel2.Height)
        Dim Label As DevExpress.XtraEditors.LabelControl = FORMSizingPanel.LBL_DescriptionTextHTML
        Assert.StartsWith("A <b>Candidate Set</b> is a group of pipe sizes", Label.Text)
        Assert.True(Label.Visible)
        Assert.True(Label.Height >= 4 * Label.Font.Height)
        Assert.True(FORMSizingPanel.RectangleToScreen(FORMSizingPanel.ClientRectangle).Contains(Label.RectangleToScreen(Label.ClientRectangle)))
        Chevron.PerformClick()
        Application.DoEvents()
        Assert.Equal(30, Split.Panel2.Height)
    End Sub

    ' The sizing panel's step buttons: a click on the checked step (Sizing Objective) clears it, so
    ' no step is checked. The right arrow then has no next step to check, and the left arrow
    ' checks the last step, Dependent Design Cases.
    <Fact>
    Public Sub SizingPanelArrowsWorkAfterTheCheckedStepIsClickedOff()
        FORMMDI.SetActiveForm(FORMSizingPanel)
        Application.DoEvents()
        Dim Steps As DevExpress.XtraBars.Docking2010.WindowsUIButtonPanel = FORMSizingPanel.PNL_SizingButtonPanel
        Assert.True(Steps.Buttons(0).IsChecked)
        Dim Objective As CheckBox = Steps.Controls.Cast(Of CheckBox).First(Function(c) c.Tag Is Steps.Buttons(0))
        GetType(CheckBox).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Objective, {EventArgs.Empty})
        Assert.False(Steps.Buttons.Cast(Of DevExpress.XtraBars.Docking2010.WindowsUIButton).Any(Function(b) b.IsChecked))
        FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
        Assert.False(Steps.Buttons.Cast(Of DevExpress.XtraBars.Docking2010.WindowsUIButton).Any(Function(b) b.IsChecked))
        FORMSizingPanel.BTN_ButtonPanelLeft.PerformClick()
        Assert.True(Steps.Buttons(5).IsChecked)
        Assert.Equal("Dependent Design Cases", FORMSizingPanel.SplitContainerControl1.Panel1.Text)
    End Sub

    ' The Size/Cost Assignments page's Junctions tab: both junctions selected and moved by the
    ' size and cost options menu to Do Not Size - Do Not Include leave the sizing cost
    ' (optlevelNone), as the same column's click and button do.
    <Fact>
    Public Sub SizeCostMenuDoNotIncludeTakesSelectedJunctionsOutOfTheCost()
        BuildTwoPressureModel()
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        JctObj(1).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelCostInObjective
        JctObj(2).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelCostInObjective
        FORMMDI.SetActiveForm(FORMSizingPanel)
        FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
        Dim Assign As SizingCostAssignmentsUC = CType(FORMSizingPanel.SplitContainerControl1.Panel1.Controls(0), SizingCostAssignmentsUC)
        Dim Tabs As TabControl = CType(GetType(SizingCostAssignmentsUC).GetField("_TBS_SizeCostAssignmentsType", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Assign), TabControl)
        Tabs.SelectedIndex = 3
        Assign.BTN_Select_All.PerformClick()
        Assign.BTN_SizeAndCostOptions.PerformClick()
        GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Assign.mEditSizeCostOptions, {New ToolStripItemClickedEventArgs(Assign.mDoNotSizeNotInclude)})
        Assert.Equal(optlevelEnum.optlevelNone, CType(JctObj(1).SpecificJunctionType.OptimizeFlag, optlevelEnum))
        Assert.Equal(optlevelEnum.optlevelNone, CType(JctObj(2).SpecificJunctionType.OptimizeFlag, optlevelEnum))
    End Sub

    ' A pump (J3) in the two-pressure model and a maximum cost group "Max" made on the Size/Cost
    ' Assignments page's Comp./Fans tab, then a child scenario of the base (Create Child; it holds
    ' no pump in a group of that type). Back in the base, a click in the pump's row under Max
    ' (material) moves the pump out of Not in Group into the group.
    <Fact>
    Public Sub PumpMovesIntoAMaximumCostGroupInAModelWithAChildScenario()
        Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim PumpsTab = Function() As SizingCostAssignmentsUC
                           FORMMDI.SetActiveForm(FORMSizingPanel)
                           FORMSizingPanel.ReloadSelectedSizingPanel()
                           FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
                           Dim Page As SizingCostAssignmentsUC = CType(FORMSizingPanel.SplitContainerControl1.Panel1.Controls(0), SizingCostAssignmentsUC)
                           CType(GetType(SizingCostAssignmentsUC).GetField("_TBS_SizeCostAssignmentsType", Flags).GetValue(Page), TabControl).SelectedIndex = 1
                           Return Page
                       End Function
        Dim Manager As ScenarioMgrControl = WorkspaceScenarioTests.ModelWithAChild("Child", 1,
            Sub()
                FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
                Dialogs.Answer(Of NameForm)(Sub(f)
                                                f.TXT_Name.Text = "Max"
                                                f.BTN_OK.PerformClick()
                                            End Sub)
                PumpsTab().BTN_NewGroup.PerformClick()
            End Sub,
            Sub()
                BuildTwoPressureModel()
                Assert.Equal("", New AFTAPI.AFTAPIService().AFTAPIAddJctByCoords(JunctionTypeEnum.PUMP, 3, 300, 300))
            End Sub)
        Dim Tree As TreeView = Manager.TVW_Scenarios
        Tree.SelectedNode = Tree.Nodes(0)
        WorkspaceScenarioTests.KeepTheModelsFluid()
        Manager.LoadSelectedScenario(Tree, True)
        Dim Pump As Integer = JctIndexFromTag(3)
        Dim Grid As RENVEVIAGrid = PumpsTab().GRD_SizeCostAssignments
        Dim Row As Integer = Enumerable.Range(3, Grid.Rows - 3).First(Function(r) CInt(Grid.RowData(r)) = Pump)
        Dim Col As Integer = Enumerable.Range(0, Grid.Cols).First(Function(c) Grid.TextMatrix(2, c) = "Max")
        GraphOutputTests.ClickCell(Grid, Row, Col)
        Grid.GetType().GetMethod("OnClick", Flags).Invoke(Grid, {EventArgs.Empty})
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("Max", JctObj(Pump).GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial))
        Assert.True(WkspGroups(CInt(Grid.ColData(Col))).IsJctInGroup(JctObj(Pump).Number))
    End Sub

    ' The two-pressure model with a common size group "Size" made on the Size/Cost Assignments
    ' page, then a child scenario of the base (Create Child). Back in the base, the pipe set to
    ' Auto Size (size changes) and a click in its row under Size moves it out of Not in Group
    ' into the group.
    <Fact>
    Public Sub PipeMovesIntoACommonSizeGroupInAModelWithAChildScenario()
        Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim PipesTab = Function() As SizingCostAssignmentsUC
                           FORMMDI.SetActiveForm(FORMSizingPanel)
                           FORMSizingPanel.ReloadSelectedSizingPanel()
                           FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
                           Return CType(FORMSizingPanel.SplitContainerControl1.Panel1.Controls(0), SizingCostAssignmentsUC)
                       End Function
        Dim Manager As ScenarioMgrControl = WorkspaceScenarioTests.ModelWithAChild("Child", 1,
            Sub()
                FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
                Dialogs.Answer(Of NameForm)(Sub(f)
                                                f.TXT_Name.Text = "Size"
                                                f.BTN_OK.PerformClick()
                                            End Sub)
                PipesTab().BTN_NewGroup.PerformClick()
            End Sub)
        Manager.TVW_Scenarios.SelectedNode = Manager.TVW_Scenarios.Nodes(0)
        WorkspaceScenarioTests.KeepTheModelsFluid()
        Manager.LoadSelectedScenario(Manager.TVW_Scenarios, True)
        Dim Assign As SizingCostAssignmentsUC = PipesTab()
        Assign.BTN_Select_All.PerformClick()
        CType(GetType(SizingCostAssignmentsUC).GetField("_BTN_SizeChanges", Flags).GetValue(Assign), Button).PerformClick()
        Dim Grid As RENVEVIAGrid = Assign.GRD_SizeCostAssignments
        Dim Col As Integer = Enumerable.Range(0, Grid.Cols).First(Function(c) Grid.TextMatrix(2, c) = "Size")
        Grid.ShowCell(3, Col)
        GraphOutputTests.ClickCell(Grid, 3, Col)
        Grid.GetType().GetMethod("OnClick", Flags).Invoke(Grid, {EventArgs.Empty})
        Assert.Empty(Dialogs.Messages)
        Assert.True(WkspGroups(CInt(Grid.ColData(Col))).IsPipeInGroup(PipeObj(1).Number))
    End Sub

    ' The goal seek rows of GoalSeekRowsForTheGoalFlow, then in their windows J1 numbered 7 and
    ' back to 1, which leaves the goal on pipe 1, and P1 numbered 5, which takes the goal to pipe 5
    ' and leaves the variable on J1: the run meets the goal.
    <Fact>
    Public Sub GoalSeekGoalFollowsItsPipesNewNumber()
        GoalSeekRowsForTheGoalFlow()
        For Each Number As String In {"7", "1"}
            Dialogs.Answer(Of PressureJctForm)(Sub(f)
                                                   f.TXT_JctNumber.Text = Number
                                                   f.BTN_OK.PerformClick()
                                               End Sub)
            FORMWorkspace.WorkspaceJctIndex = 1
            OpenSpecWindow()
            Assert.Equal("1", GSCManager.GoalObj(1).Object1Tag)
        Next
        Dialogs.Answer(Of PipeForm)(Sub(f)
                                        f.TXT_PipeNumber.Text = "5"
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Assert.Equal("5", GSCManager.GoalObj(1).Object1Tag)
        Assert.Equal(1, GSCManager.VariableObj(1).ObjectTag)
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.000594, 0.000606)
    End Sub

    ' The goal seek rows of GoalSeekRowsForTheGoalFlow, then in its window J1 numbered 7, which
    ' takes the variable to junction 7 (it stayed on 1, a junction no longer there): the run meets
    ' the goal.
    <Fact>
    Public Sub GoalSeekVariableFollowsItsJunctionsNewNumber()
        GoalSeekRowsForTheGoalFlow()
        Dialogs.Answer(Of PressureJctForm)(Sub(f)
                                               f.TXT_JctNumber.Text = "7"
                                               f.BTN_OK.PerformClick()
                                           End Sub)
        FORMWorkspace.WorkspaceJctIndex = 1
        OpenSpecWindow()
        Assert.Equal(7, GSCManager.VariableObj(1).ObjectTag)
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.000594, 0.000606)
    End Sub

    <Fact>
    Public Sub GoalSeekRaisesTheInletPressureUntilThePipeCarriesTheGoalFlow()
        GoalSeekRowsForTheGoalFlow()
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.000594, 0.000606)
        Assert.InRange(JctObj(JctIndexFromTag(1)).JPresKnown.PressureSolver, 14.81, 14.9)
        Assert.InRange(GSCManager.GoalObj(1).GoalActualSolver, 0.000594, 0.000606)
    End Sub

    ' The two-pressure model and, in Analysis, Goal Seek and Control, the window's new rows: the
    ' first assigned pressure's pressure (J1) as the variable and pipe P1's mass flow as the goal;
    ' 6E-4 lbm/sec needs a higher inlet pressure than the 14.8 psia that carries 4.4E-4. Goal seek
    ' is a licensed module: the test starts behind its check.
    Private Shared Sub GoalSeekRowsForTheGoalFlow()
        BuildTwoPressureModel()
        FORMMDI.gscAccess = gscAccessEnum.gscAccessUse
        Dialogs.Answer(Of GSCForm)(
            Sub(f)
                f.BTN_NewVariable.PerformClick()
                f.TAB_Specs.SelectedTab = f.TAB_Goals
                f.BTN_NewGoal.PerformClick()
                f.GRD_Goals.TextMatrix(1, 6) = "0.0006"
                f.GRD_Goals.TextMatrix(1, 7) = "lbm/sec"
                f.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_AnalysisGSC()
    End Sub


    ' Air at 68 deg. F from 14.7 psia through pipe 1 (500 ft, 0.05 ft across), a compressor with
    ' the curve rise = 0.5 - 0.04 Q^2 (psid, Q in lbm/hr) and pipe 2 (the same) into 15.0 psia.
    ' Laminar isothermal pipes: P1^2 - P2^2 = 256 mu R T L mdot / (gc pi D^4) = 0.929 psia^2 per
    ' lbm/hr for 500 ft (half the 1000 ft pipe of HandMassFlow). So 14.7^2 - Pin^2 = 0.929 Q,
    ' Pout^2 - 15.0^2 = 0.929 Q and Pout - Pin = 0.5 - 0.04 Q^2: Q = 1.587 lbm/hr (4.41E-4
    ' lbm/s), Pin = 14.650, Pout = 15.049 psia, rise 0.399 psid.
    <Fact>
    Public Sub CompressorCurveRaisesThePressureAtTheHandFlow()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 1, 100, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PUMP, 2, 300, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 3, 500, 100))
        Assert.Equal("", Api.AFTAPIAddPipe(1, 1, 2))
        Assert.Equal("", Api.AFTAPIAddPipe(2, 2, 3))
        AutoConnectAll(False)
        For Each Jct As Object() In {New Object() {1, 14.7!}, New Object() {3, 15.0!}}
            With JctObj(JctIndexFromTag(CInt(Jct(0))))
                .JPresKnown.Pressure = CSng(Jct(1))
                .JPresKnown.PressureUnits = "psia"
                .JPresKnown.Temperature = 68
                .JPresKnown.TemperatureUnits = "deg. F"
                .IsJctDefined(False, False)
            End With
        Next
        Dim j As Integer = JctIndexFromTag(2)
        ' What the compressor window's OK leaves for a curve of pressure rise against mass flow.
        With JctObj(j).JPump
            .PumpType = 0
            .Speed = 1
            .AddPumpConfig()
            .CurrentConfig = 1
            .FlowType = 1
            .FlowUnits = "lbm/hr"
            .PressureType = 1
            .PressureUnits = "psid"
            .PumpConfig(1).CurveFitConstant(0) = 0.5
            .PumpConfig(1).CurveFitConstant(2) = -0.04
        End With
        JctObj(j).IsJctDefined(False, False)
        For p As Integer = 1 To 2
            With PipeObj(p)
                .LengthUnits = "feet"
                .AddLengthSegment(500)
                .IDUnits = "feet"
                .ID = 0.05
                .IsPipeDefined(True)
            End With
        Next
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid
        SystemData.ProjectFluid(1).FluidName = "air"
        SystemData.NumberOfProjectFluids = 1
        SetModelStatus(False, True, False)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Dim Flow(), Rise() As Double
        GetPumpSumOutputVars(1, {0, j}, Flow, pumpsumOutputEnum.pumpsumMassFlow, "lbm/hr")
        GetPumpSumOutputVars(1, {0, j}, Rise, pumpsumOutputEnum.pumpsumDP, "psid")
        Assert.InRange(Flow(1), 1.587 * 0.98, 1.587 * 1.02)
        Assert.InRange(PipeResults(2).Mdot, PipeResults(1).Mdot * 0.999999, PipeResults(1).Mdot * 1.000001)
        Dim Curve As Double = 0.5 - 0.04 * Flow(1) ^ 2
        Assert.InRange(Rise(1), Curve * 0.99, Curve * 1.01)
    End Sub

    <Fact>
    Public Sub CostReportRunShowsTheGeneralInformationAndTheEngineeringCost()
        BuildTwoPressureModel()
        ' Cost reporting without sizing, as the cost settings window's OK stores it: the pipe's
        ' flow volume, pi/4 x 0.05^2 x 1000 = 1.963 ft3.
        FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelCostReportOnly)
        CostSettings.CostLevel = 2
        CostSettings.CostDataType = optobjCategoryEnum.optobjCatEngineering
        CostSettings.NumCostTypes = 1
        CostSettings.CostType(1) = optobjCostTypeEnum.optobjCostTypeFlowVolume
        SetCostReportDefault(OutputData, -1, 0)
        SetOutputCostUnits(-1, 0)
        PipeObj(1).OptimizeFlag = optlevelEnum.optlevelCostReportOnly
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        ' The directions give way to the general information, which ends with the cost total.
        Assert.False(FORMOutput.LBL_Directions.Visible)
        Assert.True(FORMOutput.TAB_GeneralOutput.Visible)
        Dim Lines As List(Of String) = FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToList()
        Assert.Contains(Lines, Function(l) l.StartsWith("Mass Flow Rate Tolerance"))
        Assert.Equal("Total of All Model Costs = 1.963  feet3", Lines.Last())
        Assert.True(FORMOutput.TAB_GeneralOutput.TabPages.Contains(FORMOutput.GRD_CostReport.Parent))
    End Sub

    ' Air from 15.7 psia through two 5 ft pipes (0.05 ft across) and a check valve (K 1) into 14.7
    ' psia carries 0.0228 lbm/sec; goal seek on the check valve's loss for 0.018 lbm/sec finds K 4.11,
    ' and the variable keeps the loss the solver found.
    <Fact>
    Public Sub GoalSeekKeepsTheCheckValveLossItSolvedFor()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 1, 100, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.CHECK_VALVE, 2, 300, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 3, 500, 100))
        Assert.Equal("", Api.AFTAPIAddPipe(1, 1, 2))
        Assert.Equal("", Api.AFTAPIAddPipe(2, 2, 3))
        AutoConnectAll(False)
        For Each Jct As Object() In {New Object() {1, 15.7!}, New Object() {3, 14.7!}}
            With JctObj(JctIndexFromTag(CInt(Jct(0))))
                .JPresKnown.Pressure = CSng(Jct(1))
                .JPresKnown.PressureUnits = "psia"
                .JPresKnown.Temperature = 68
                .JPresKnown.TemperatureUnits = "deg. F"
                .IsJctDefined(False, False)
            End With
        Next
        Dim J As Integer = JctIndexFromTag(2)
        JctObj(J).JCheckValve.LossType = 1
        JctObj(J).JCheckValve.LossValueUser = 1
        JctObj(J).IsJctDefined(False, False)
        For p As Integer = 1 To 2
            With PipeObj(p)
                .LengthUnits = "feet"
                .AddLengthSegment(5)
                .IDUnits = "feet"
                .ID = 0.05
                .IsPipeDefined(True)
            End With
        Next
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid
        SystemData.ProjectFluid(1).FluidName = "air"
        SystemData.NumberOfProjectFluids = 1
        SetModelStatus(False, True, False)
        FORMMDI.gscAccess = gscAccessEnum.gscAccessUse
        Dialogs.Answer(Of GSCForm)(
            Sub(f)
                f.BTN_NewVariable.PerformClick()
                f.GRD_Variables.TextMatrix(1, 3) = JunctionTypeText(JunctionTypeEnum.CHECK_VALVE)
                f.GRD_Variables.TextMatrix(1, 4) = JctObj(J).NumberAndName(True, 1, False)
                f.GRD_Variables.TextMatrix(1, 5) = "Loss Value"
                f.TAB_Specs.SelectedTab = f.TAB_Goals
                f.BTN_NewGoal.PerformClick()
                f.GRD_Goals.TextMatrix(1, 6) = "0.018"
                f.GRD_Goals.TextMatrix(1, 7) = "lbm/sec"
                f.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_AnalysisGSC()
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.01782, 0.01818)
        With GSCManager.VariableObj(1)
            Assert.InRange(.VariableValueSolver, 4.0!, 4.2!)
            Assert.Equal(JctObj(J).JCheckValve.LossValue(diaChangeEnum.diaSolver), .VariableValueSolver)
            Assert.Equal(.VariableValueSolver, .VariableValueUser)
        End With
    End Sub

    ' Air at 68 deg. F from 20 psia through pipe 1 (100 ft, 0.1 ft across), a control valve and
    ' pipe 2 (the same) into 14.7 psia. A pressure reducing valve set to 16 psia (stagnation)
    ' leaves pipe 2 from 16 to 14.7 psia. Isothermal turbulent flow in a smooth pipe:
    '   P1^2 - P2^2 = (G^2 R T / gc) (f L/D + 2 ln(P1/P2)), P1 = 2304, P2 = 2116.8 lbf/ft2,
    '   P1^2 - P2^2 = 827600, R T = 53.35 x 527.67 = 28150, f = 0.0204 (Re = 5.6E4), f L/D = 20.4,
    '   2 ln(P1/P2) = 0.17, G^2 = 827600 x 32.174 / (28150 x 20.57) = 46.0, G = 6.78 lbm/s-ft2,
    '   mdot = G pi D^2/4 = 6.78 x 0.007854 = 0.0533 lbm/s (the open valve would pass 0.0846).
    ' A flow control valve set to 0.03 lbm/s makes both pipes carry it.
    <Fact>
    Public Sub ControlValveHoldsItsSetPressureOrFlow()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 1, 100, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.CONTROL_VALVE, 2, 300, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 3, 500, 100))
        Assert.Equal("", Api.AFTAPIAddPipe(1, 1, 2))
        Assert.Equal("", Api.AFTAPIAddPipe(2, 2, 3))
        AutoConnectAll(False)
        For Each Jct As Object() In {New Object() {1, 20.0!}, New Object() {3, 14.7!}}
            With JctObj(JctIndexFromTag(CInt(Jct(0))))
                .JPresKnown.Pressure = CSng(Jct(1))
                .JPresKnown.PressureUnits = "psia"
                .JPresKnown.Temperature = 68
                .JPresKnown.TemperatureUnits = "deg. F"
                .IsJctDefined(False, False)
            End With
        Next
        For p As Integer = 1 To 2
            With PipeObj(p)
                .LengthUnits = "feet"
                .AddLengthSegment(100)
                .IDUnits = "feet"
                .ID = 0.1
                .IsPipeDefined(True)
            End With
        Next
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid
        SystemData.ProjectFluid(1).FluidName = "air"
        SystemData.NumberOfProjectFluids = 1
        Dim j As Integer = JctIndexFromTag(2)
        ' What the control valve window's OK leaves for a PRV holding 16 psia stagnation, no loss.
        With JctObj(j).JControlValve
            .ValveType = 0
            .ControlType = 1
            .ControlValue = 16
            .ControlUnits = "psia"
            .Stagnation = 0
            .LossType = -1
        End With
        Assert.True(JctObj(j).IsJctDefined(False, False))
        SetModelStatus(False, True, False)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Dim POut(), State() As Double
        GetJctOutputVars(POut, JctOutputParameters.OUT_JCT_PO_OUT, "psia")
        GetJctOutputVars(State, JctOutputParameters.OUT_JCT_STATE)
        Assert.InRange(POut(j), 15.999, 16.001)
        Assert.Equal(0, State(j))
        Assert.InRange(PipeResults(2).Mdot, 0.0533 * 0.99, 0.0533 * 1.01)
        Assert.InRange(PipeResults(1).Mdot, PipeResults(2).Mdot * 0.999999, PipeResults(2).Mdot * 1.000001)

        ' The same valve as a flow control valve of 0.03 lbm/s.
        With JctObj(j).JControlValve
            .ValveType = 2
            .ControlValue = 0.03
            .ControlUnits = "lbm/sec"
        End With
        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.03 * 0.999999, 0.03 * 1.000001)
        Assert.InRange(PipeResults(2).Mdot, 0.03 * 0.999999, 0.03 * 1.000001)

        ' A pressure reducing valve set below the outlet's 14.7 psia closes (its failure action).
        With JctObj(j).JControlValve
            .ValveType = 0
            .ControlValue = 10
            .ControlUnits = "psia"
        End With
        SolutionData.MaxIterations = 500
        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, -0.0000000001, 0.0000000001)
    End Sub

    ' An assigned flow junction whose special condition turns its flow off cannot be a goal seek
    ' variable: OK lists the problem in the information window.
    <Fact>
    Public Sub GoalSeekListsAnAssignedFlowVariableWithItsFlowTurnedOff()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.FLOW_KNOWN, 1, 100, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 2, 400, 100))
        Assert.Equal("", Api.AFTAPIAddPipe(1, 1, 2))
        AutoConnectAll(False)
        JctObj(JctIndexFromTag(1)).SpecialCondition = 1
        FORMMDI.gscAccess = gscAccessEnum.gscAccessUse
        Dim Lines As New List(Of String)
        Dialogs.Answer(Of GSCForm)(
            Sub(f)
                f.BTN_NewVariable.PerformClick()
                f.TAB_Specs.SelectedTab = f.TAB_Goals
                f.BTN_NewGoal.PerformClick()
                f.GRD_Goals.TextMatrix(1, 6) = "0.0006"
                f.GRD_Goals.TextMatrix(1, 7) = "lbm/sec"
                f.BTN_OK.PerformClick()
            End Sub)
        Dialogs.Answer(Of InfoForm)(
            Sub(f)
                For Each Item As Object In f.LST_Info.Items
                    Lines.Add(f.LST_Info.GetItemText(Item))
                Next
                f.BTN_Close.PerformClick()
            End Sub)
        FORMMDI.MNU_AnalysisGSC()
        Assert.Empty(Dialogs.Messages)
        Assert.Contains("Assigned Flow junction 1 has a special condition and thus does not maintain flow. Cannot use as a GSC variable.", Lines)
    End Sub

    ' A valve set closed leaves both its pipes without flow: the ends at the valve are dead ends.
    <Fact>
    Public Sub ClosedValveLeavesBothPipesWithoutFlow()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 1, 100, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.VALVE, 2, 300, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 3, 500, 100))
        Assert.Equal("", Api.AFTAPIAddPipe(1, 1, 2))
        Assert.Equal("", Api.AFTAPIAddPipe(2, 2, 3))
        AutoConnectAll(False)
        For Each Jct As Object() In {New Object() {1, 20.0!}, New Object() {3, 14.7!}}
            With JctObj(JctIndexFromTag(CInt(Jct(0))))
                .JPresKnown.Pressure = CSng(Jct(1))
                .JPresKnown.PressureUnits = "psia"
                .JPresKnown.Temperature = 68
                .JPresKnown.TemperatureUnits = "deg. F"
                .IsJctDefined(False, False)
            End With
        Next
        For p As Integer = 1 To 2
            With PipeObj(p)
                .LengthUnits = "feet"
                .AddLengthSegment(100)
                .IDUnits = "feet"
                .ID = 0.1
                .IsPipeDefined(True)
            End With
        Next
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid
        SystemData.ProjectFluid(1).FluidName = "air"
        SystemData.NumberOfProjectFluids = 1
        ' A valve of K 1 (its window's K box), set closed.
        JctObj(JctIndexFromTag(2)).JValve.LossValueUser = 1
        JctObj(JctIndexFromTag(2)).SpecialCondition = 1
        Assert.True(JctObj(JctIndexFromTag(2)).IsJctDefined(False, False))
        SetModelStatus(False, True, False)
        SolutionData.MaxIterations = 500

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.Empty(Dialogs.Messages)
        Assert.InRange(PipeResults(1).Mdot, -0.0000000001, 0.0000000001)
        Assert.InRange(PipeResults(2).Mdot, -0.0000000001, 0.0000000001)
    End Sub

    <Fact>
    Public Sub SampleModelRunsWithMassBalanceAtEveryJunction()
        ' The sample model ships beside the program.
        Dialogs.AnswerFile(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MDI_Form).Assembly.Location), "Sample.aro"))
        FORMMDI.MNU_FileOpenProject()
        ' Its air is the internal database's: no fluid library is asked for.
        Assert.Empty(Dialogs.Messages)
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

    ' The API's Open Existing Model reads a saved model like File, Open does.
    <Fact>
    Public Sub ApiOpensASavedModel()
        BuildTwoPressureModel()
        Dim ModelFile As String = TempFile("ApiOpen.aro")
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileSaveAs()
        Dim Api As New AFTAPI.AFTAPIService
        Api.AFTAPICreateNewModel()
        Assert.Equal(0, MaxPipeIndex)
        Assert.Equal("", Api.AFTAPIOpenExistingModel(ModelFile))
        Assert.Equal(1, MaxPipeIndex)
        Assert.Equal(1000.0!, PipeObj(1).LengthTotal)
    End Sub

    ' A dead end's sizing level (cost report only) is saved with the model and read back.
    <Fact>
    Public Sub SavedDeadEndKeepsItsSizingLevel()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 1, 100, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.DEAD_END, 2, 400, 100))
        Assert.Equal("", Api.AFTAPIAddPipe(1, 1, 2))
        AutoConnectAll(False)
        JctObj(JctIndexFromTag(2)).JDeadEnd.OptimizeFlag = optlevelEnum.optlevelCostReportOnly
        Dim ModelFile As String = TempFile("DeadEnd.aro")
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileSaveAs()

        FORMMDI.MNU_FileNew()
        FORMMDI.MNU_FilePrevious(1)
        Assert.Equal(optlevelEnum.optlevelCostReportOnly, CType(JctObj(JctIndexFromTag(2)).JDeadEnd.OptimizeFlag, optlevelEnum))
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

    ''' <summary>
    ''' Assigned pressures J1 (P1 psia) and J3 (P3 psia), both at TdegF, joined through junction J2
    ''' of type Mid by pipes 1 and 2 (LengthFt long, IDFt across); the working fluid is air.
    ''' </summary>
    Private Shared Function BuildLine(ByVal Mid As JunctionTypeEnum, ByVal P1 As Single, ByVal TdegF As Single, ByVal P3 As Single, ByVal LengthFt As Single, ByVal IDFt As Single, Optional ByVal Length2Ft As Single = 0, Optional ByVal ID2Ft As Single = 0) As Integer
        Dim Api As New AFTAPI.AFTAPIService
        For k As Integer = 1 To 3
            Assert.Equal("", Api.AFTAPIAddJctByCoords(If(k = 2, Mid, JunctionTypeEnum.PRESSURE_KNOWN), k, 100 + 200 * (k - 1), 100))
            If k > 1 Then Assert.Equal("", Api.AFTAPIAddPipe(k - 1, k - 1, k))
        Next
        AutoConnectAll(False)
        For Each Tag As Integer In {1, 3}
            With JctObj(JctIndexFromTag(Tag))
                .JPresKnown.Pressure = If(Tag = 1, P1, P3) : .JPresKnown.PressureUnits = "psia" : .JPresKnown.Temperature = TdegF : .JPresKnown.TemperatureUnits = "deg. F"
                .IsJctDefined(False, False)
            End With
        Next
        For p As Integer = 1 To 2
            With PipeObj(PipeIndexFromTag(p))
                .LengthUnits = "feet" : .AddLengthSegment(If(p = 2 And Length2Ft > 0, Length2Ft, LengthFt)) : .IDUnits = "feet" : .ID = If(p = 2 And ID2Ft > 0, ID2Ft, IDFt) : .IsPipeDefined(True)
            End With
        Next
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid
        SystemData.ProjectFluid(1).FluidName = "air"
        SystemData.NumberOfProjectFluids = 1
        Return JctIndexFromTag(2)
    End Function

    ' Air at 60 deg. F from 14.7 psia through pipe 1 (40 ft, 0.25 ft across), a compressor of a
    ' fixed 2 psid rise, 75 % efficient, and pipe 2 (the same) into 16.5 psia; its energy costs
    ' 0.12 dollars a kW-hr over a life of 2 years. Hand (Fanno pipes, smooth, Colebrook; k 1.4, cp
    ' 0.23996 Btu/lbm-R): 0.24760 lbm/s from 14.5967 to 16.5967 psia, the power mdot cp T01
    ' (r^(0.4/1.4) - 1) / 0.75 = 1.5384 Btu/s (2.1766 hp), 1.6231 kW x 17,520 hr x 0.12 = 3,412
    ' dollars (at the program's 1.05435 kW a Btu/s, 3,410). Inlet volume flow x rise with no
    ' efficiency gave 2,677.
    <Fact>
    Public Sub CompressorEnergyCostTakesItsPower()
        Dim J As Integer = BuildLine(JunctionTypeEnum.PUMP, 14.7, 60, 16.5, 40, 0.25)
        ' What the compressor window's OK leaves for a fixed rise, with Include Cost in Report.
        With JctObj(J).JPump
            .PumpType = 4 : .DesignFlowHead = 2 : .DesignFlowHeadUnits = "psid"
            .ThermalEffType = 2 : .NominalEfficiencyUnits = "Percent" : .NominalEfficiency = 75
            .OptimizeFlag = optlevelEnum.optlevelCostReportOnly
        End With
        Assert.True(JctObj(J).IsJctDefined(False, False))
        SetModelStatus(False, True, False)
        FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelCostReportOnly)
        Dialogs.Answer(Of OptimizationControlForm)(Sub(frm)
                                                       frm.OPT_Optimize_CalculateCosts.Checked = True
                                                       frm.LST_Objectives.SetItemChecked(frm.LST_Objectives.FindStringExact("Operation/Energy"), True)
                                                       frm.TXT_Life.Text = "2"
                                                       frm.CMB_SystemLifeUnits.Text = "years"
                                                       frm.OPT_EnergyCostSource_ThisInformation.Checked = True
                                                       frm.TXT_EnergyCost.Text = "0.12"
                                                       frm.CMB_EnergyCostPerUnits.Text = "kW-hr"
                                                       frm.BTN_OK.PerformClick()
                                                   End Sub)
        FORMMDI.MNU_AnalysisOptimization()
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        Dim Total As String = FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Last().ToString()
        Assert.EndsWith("U.S. Dollars", Total)
        Assert.InRange(CDbl(Total.Split("="c)(1).Replace("U.S. Dollars", "")), 3400, 3420)
    End Sub

    ' The sizing of SizingForAMinimumVelocityReadsThePipesVelocity for at least 3.0E-4 lbm/s in
    ' pipe 1, whose window makes it the link basis and pipe 2's window links to it. By the same
    ' laminar law: 1 and 1 inch carry 1.861E-4 lbm/s, 2 and 2 inch 2.806E-3, the least volume of an
    ' equal pair, 0.023304 x 6600 = 153.80 ft3 (unlinked 2 and 1 inch, 4.586E-4 at 112.28 ft3).
    <Fact>
    Public Sub LinkedPipesAreSizedTogether()
        Dim Lines As List(Of String) = SizeSteelLine(Function(o) o.OPT_Obj_FlowVolume, CConstraintManager.pipeconstEnums.CNPIPE_MIN_MFLOW, 0.0003, "lbm/sec",
            Sub()
                For Each Tag As Integer In {1, 2}
                    Dim Basis As Boolean = (Tag = 1)
                    Dialogs.Answer(Of PipeForm)(Sub(f)
                                                    If Basis Then f.OPT_Linking_LinkBasis.Checked = True Else f.OPT_Linking_LinkToPipe.Checked = True
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
                    FORMWorkspace.WorkspacePipeIndex = PipeIndexFromTag(Tag)
                    OpenSpecWindow()
                Next
            End Sub)
        Assert.Equal(1, PipeObj(PipeIndexFromTag(2)).LinkData)
        Assert.Equal(2.067 / 12, PipeObj(1).IDFeet(diaChangeEnum.diaSolver), 3)
        Assert.Equal(2.067 / 12, PipeObj(2).IDFeet(diaChangeEnum.diaSolver), 3)
        Assert.Contains("Total Cost Of Items In Sizing = 153.8  feet3", Lines)
    End Sub

    ' The sizing above unlinked, in the internal database's air picked in System Properties, sizes
    ' pipe 1 to 2 inch and pipe 2 to 1 inch; Generate Disconnected Scenario after it gives a
    ' scenario that loads with those sizes and runs: 4.586E-4 lbm/s by hand.
    <Fact>
    Public Sub OptimizedScenarioHoldsTheSizesAndRuns()
        SizeSteelLine(Function(o) o.OPT_Obj_FlowVolume, CConstraintManager.pipeconstEnums.CNPIPE_MIN_MFLOW, 0.0003, "lbm/sec",
            Sub()
                Dialogs.Answer(Of SystemPropertiesForm_Arrow)(Sub(frm)
                                                                   frm.OPT_Database_RENVEVIAStandard.Checked = True
                                                                   frm.LVW_AvailableFluids.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Air").Selected = True
                                                                   frm.BTN_Add.PerformClick()
                                                                   frm.BTN_OK.PerformClick()
                                                               End Sub)
                Dialogs.AnswerMessage(DialogResult.Yes)
                FORMMDI.MNU_AnalysisFluid()
                Dialogs.Messages.Clear()
            End Sub)
        LoadOptimizedScenario()
        Assert.Equal({"2 inch", "1 inch"}, {PipeObj(PipeIndexFromTag(1)).Size, PipeObj(PipeIndexFromTag(2)).Size})
        Assert.Equal(1.049!, PipeObj(PipeIndexFromTag(2)).ID)
        Assert.True(FORMMDI.ModelReady)
        SolverConverged = False
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.0004586 * 0.99, 0.0004586 * 1.01)
    End Sub

    ''' <summary>
    ''' The Output toolbar's Generate Optimized Scenario, named S1Sized, and that scenario loaded in
    ''' the scenario manager.
    ''' </summary>
    Private Shared Sub LoadOptimizedScenario()
        Dialogs.Answer(Of NameForm)(Sub(f)
                                        f.TXT_Name.Text = "S1Sized"
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        FORMMDI.MNU_ViewOptScenario()
        FORMMDI.MNU_ViewScenarioManager()
        Dim Tree As TreeView = FORMMDI.ScenarioMgrControl1.TVW_Scenarios
        Tree.SelectedNode = Tree.Nodes(0).Nodes(0)
        FORMMDI.ScenarioMgrControl1.LoadSelectedScenario(Tree, True)
        Assert.StartsWith("S1Sized", Tree.SelectedNode.Text)
    End Sub

    ' The sizing of SizingReportGivesTheStartingDesignsObjective, of a continuous range, sizes the
    ' pipe to 0.05 ft (hand: laminar, the flow grows as D^4); the optimized scenario holds that
    ' diameter, not the starting 0.1 ft, and the model keeps its own.
    <Fact>
    Public Sub OptimizedScenarioOfAContinuousRangeHoldsTheSizedDiameter()
        SizeForTheHandFlowWithTheCostReport()
        LoadOptimizedScenario()
        Assert.InRange(PipeObj(1).ID, 0.0495, 0.0505)
        Dim Tree As TreeView = FORMMDI.ScenarioMgrControl1.TVW_Scenarios
        Tree.SelectedNode = Tree.Nodes(0)
        FORMMDI.ScenarioMgrControl1.LoadSelectedScenario(Tree, True)
        Assert.Equal(0.1!, PipeObj(1).ID)
    End Sub

    ''' <summary>
    ''' Air at 70 deg. F from 15.2 psia through pipe 1 (10 ft, 0.1 ft across), a valve J2 whose loss
    ''' model Loss of value Value is set in its window and pipe 2 (the same) into 14.7 psia.
    ''' Returns the valve's index.
    ''' </summary>
    Private Shared Function BuildValveLine(ByVal Loss As Func(Of ValveForm, RadioButton), ByVal Value As String) As Integer
        Dim J As Integer = BuildLine(JunctionTypeEnum.VALVE, 15.2, 70, 14.7, 10, 0.1)
        Dialogs.Answer(Of ValveForm)(Sub(f)
                                         Loss(f).Checked = True
                                         f.TXT_Loss.Text = Value
                                         f.BTN_OK.PerformClick()
                                     End Sub)
        FORMWorkspace.WorkspaceJctIndex = J
        OpenSpecWindow()
        SetModelStatus(False, True, False)
        Return J
    End Function

    ''' <summary>
    ''' Goal seek as the Goal Seek & Control manager sets it: a new variable (the first assigned
    ''' pressure's pressure, or valve J's Loss Value) with the bounds typed in Bounds (lower, upper)
    ''' and a goal of Goal lbm/sec in pipe 2, applied; then Analysis > Run.
    ''' </summary>
    Private Shared Sub RunGoalSeek(ByVal J As Integer, ByVal Goal As String, ParamArray Bounds() As String)
        FORMMDI.gscAccess = gscAccessEnum.gscAccessUse
        Dialogs.Answer(Of GSCForm)(
            Sub(f)
                f.BTN_NewVariable.PerformClick()
                If J > 0 Then
                    f.GRD_Variables.TextMatrix(1, 3) = JunctionTypeText(JunctionTypeEnum.VALVE)
                    f.GRD_Variables.TextMatrix(1, 4) = JctObj(J).NumberAndName(True, 1, False)
                    f.GRD_Variables.TextMatrix(1, 5) = "Loss Value"
                End If
                For b As Integer = 0 To Bounds.Length - 1
                    f.GRD_Variables.TextMatrix(1, 7 + b) = Bounds(b)
                Next
                f.TAB_Specs.SelectedTab = f.TAB_Goals
                f.BTN_NewGoal.PerformClick()
                f.GRD_Goals.TextMatrix(1, 6) = Goal
                f.GRD_Goals.TextMatrix(1, 7) = "lbm/sec"
                f.GRD_Goals.TextMatrix(1, 8) = PipeObj(2).NumberAndName(True, 1, False)
                f.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_AnalysisGSC()
        FORMMDI.MNU_AnalysisRun()
    End Sub

    ''' <summary>
    ''' The valve line of BuildValveLine with goal seek on the valve's Loss Value for 0.06 lbm/s in
    ''' pipe 2, run. Returns the valve's index.
    ''' </summary>
    Private Shared Function SeekValveLossValue(ByVal Loss As Func(Of ValveForm, RadioButton), ByVal Value As String) As Integer
        Dim J As Integer = BuildValveLine(Loss, Value)
        RunGoalSeek(J, "0.06")
        Assert.Empty(Dialogs.Messages)
        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(2).Mdot, 0.0599, 0.0601)
        Return J
    End Function

    ' The valve line with a valve of K 1 carries 0.0664 lbm/s; goal seek on the valve's Loss Value
    ' for 0.06 lbm/s. Hand (Fanno pipes, smooth, Colebrook; the valve's loss K G^2 / (2 rho0 gc)
    ' at its inlet stagnation density): pipe 1 from 15.2 to 15.0359 psia, pipe 2 from 14.8679 to
    ' 14.7, K 2.0446 (2.0366 on the static density).
    <Fact>
    Public Sub GoalSeekSetsTheLossValueOfAValve()
        Dim J As Integer = SeekValveLossValue(Function(f) f.OPT_Loss_KConstant, "1")
        Assert.InRange(JctObj(J).JValve.LossValue(diaChangeEnum.diaSolver), 2.0446 * 0.998, 2.0446 * 1.002)
    End Sub

    ' The same with a valve of Kv 40, which the goal seek window took for no constant loss model.
    ' Hand: the K of 2.0446 above on the pipe's 1.2 inches is Cv = sqrt(890.31 d^4 / K) = 30.049
    ' (Cv the gpm of 60 deg. F water at 1 psi: K Cv^2 = 2 gc 144 (60 A / 0.13368 ft3)^2 / 62.37),
    ' Kv = Cv / 1.15610 (1 m3/h is 4.40287 gpm, 1 bar 14.5038 psi) = 25.99.
    <Fact>
    Public Sub GoalSeekSetsTheKvOfAValve()
        Dim J As Integer = SeekValveLossValue(Function(f) f.OPT_Loss_KvConstant, "40")
        Assert.Equal(CInt(enumJctLossType.KvLossType), JctObj(J).JValve.LossType)
        Assert.InRange(JctObj(J).JValve.LossValue(diaChangeEnum.diaSolver), 25.99 * 0.997, 25.99 * 1.003)
    End Sub

    ' Air at 75 deg. F from J1 (17 psia) through pipe 1 (180 ft, 0.085 ft across), a branch and
    ' pipe 2 (140 ft, 0.07 ft) into 14.7 psia; goal seek on J1's pressure, bounded 15 to 19 psia,
    ' for 0.06 lbm/s in pipe 2. Hand (Fanno pipes, smooth, Colebrook, 14.7 psia stagnation at the
    ' outlet): 0.06 lbm/s needs 28.36 psia; at the upper bound, 19 psia, pipe 2 carries 0.027484.
    ' The run stops there and warns that the goal was not met.
    <Fact>
    Public Sub GoalSeekOutOfReachStopsAtTheVariablesBound()
        BuildLine(JunctionTypeEnum.BRANCH, 17, 75, 14.7, 180, 0.085, 140, 0.07)
        SetModelStatus(False, True, False)
        RunGoalSeek(0, "0.06", "15", "19")
        Assert.InRange(JctObj(JctIndexFromTag(1)).JPresKnown.PressureSolver, 18.999, 19.0)
        Assert.InRange(PipeResults(2).Mdot, 0.027484 * 0.999, 0.027484 * 1.001)
        Assert.Contains("***WARNING*** GSC Goal may not be valid. User goal: 0.06 lbm/sec, Final goal result: 0.0274845 lbm/sec.", FORMOutput.LST_GeneralWarnings.Items.Cast(Of String))
    End Sub

    ' The valve line with goal seek on the valve's K for 0.1 lbm/s in pipe 2: even K 0 passes only
    ' 0.075264 lbm/s (hand as above). The run ends within a minute with K at its lower limit, 0,
    ' and warns that the goal was not met.
    <Fact>
    Public Sub GoalSeekOutOfReachOfAValveEndsAtItsLowerLimit()
        Dim J As Integer = BuildValveLine(Function(f) f.OPT_Loss_KConstant, "1")
        Dim Watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        RunGoalSeek(J, "0.1")
        Assert.InRange(Watch.Elapsed.TotalSeconds, 0, 60)
        Assert.Equal(0!, JctObj(J).JValve.LossValue(diaChangeEnum.diaSolver))
        Assert.InRange(PipeResults(2).Mdot, 0.075264 * 0.999, 0.075264 * 1.001)
        Assert.Contains("***WARNING*** GSC Goal may not be valid. User goal: 0.1 lbm/sec, Final goal result: 0.0752619 lbm/sec.", FORMOutput.LST_GeneralWarnings.Items.Cast(Of String))
    End Sub

    ' Import Excel Change Data on the valve line with a valve of K 1: the AFT Transfer sheet's row
    ' sets junction 2's Loss Value (800) equal to 2.0446, which the log lists as made; the run then
    ' carries the 0.06 lbm/s of K 2.0446 (GoalSeekSetsTheLossValueOfAValve), not K 1's 0.0664.
    <Fact>
    Public Sub ImportExcelChangeDataSetsTheLossValueOfAValve()
        Dim J As Integer = BuildValveLine(Function(f) f.OPT_Loss_KConstant, "1")
        Dim Log As List(Of String) = ImportJunction2Changes(800, "2.0446")
        Assert.Contains("Junction J2 Loss Value set equal to 2.0446", Log)
        FORMMDI.MNU_AnalysisRun()
        Assert.True(SolverConverged, SolverMessage)
        Assert.Equal(2.0446!, JctObj(J).JValve.LossValue(diaChangeEnum.diaSolver))
        Assert.InRange(PipeResults(2).Mdot, 0.0599, 0.0601)
    End Sub

    ' The workspace toolbox's "<  <>  >" menu: Float puts the toolbox in a window of its own, Dock
    ' Right and Dock Left put it back on that side. Its width snaps to 72, 108 or 144 pixels of
    ' buttons plus the tool strip's padding (4 + 4) and 4: 84, 120 or 156; a splitter drag to 100
    ' gives 120.
    <Fact>
    Public Sub ToolboxFloatsDocksRightAndLeftAndSnapsItsWidth()
        Dim Toolbox As AFTPanel = FORMWorkspace.RenveviaPanel1
        FORMWorkspace.FloatToolStripMenuItem.PerformClick()
        Dim Tools As wrkSpacetools = Assert.IsType(Of wrkSpacetools)(Toolbox.Parent)
        Assert.True(Tools.Visible)
        Assert.Equal(DockStyle.Fill, Toolbox.Dock)
        FORMWorkspace.RightToolStripMenuItem.PerformClick()
        Assert.Same(FORMWorkspace, Toolbox.Parent)
        Assert.Equal(DockStyle.Right, Toolbox.Dock)
        Assert.False(Tools.Visible)
        FORMWorkspace.LeftToolStripMenuItem.PerformClick()
        Assert.Equal(DockStyle.Left, Toolbox.Dock)
        Assert.Equal(84, Toolbox.Width)
        FORMWorkspace.Splitter1.SplitPosition = 100
        Assert.Equal(120, Toolbox.Width)
    End Sub

    ' A batch run of a saved model whose J1 is in the cost report, with the material cost
    ' calculated and no cost database: its results list J1 as lacking the material cost, as a run
    ' from the main window shows it (the lines went into a window that was never shown).
    <Fact>
    Public Sub BatchRunListsTheJunctionsWithoutCostData()
        BuildTwoPressureModel()
        FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelCostReportOnly)
        CostSettings.CostLevel = 2
        CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary
        CostSettings.NumCostTypes = 1
        CostSettings.CostType(1) = optobjCostTypeEnum.optobjCostTypeMaterial
        JctObj(JctIndexFromTag(1)).JPresKnown.OptimizeFlag = optlevelEnum.optlevelCostReportOnly
        Dim ModelFile As String = TempFile("BatchCosts.aro")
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
        Assert.Contains(Log, Function(l) l.Contains("J1") AndAlso l.EndsWith(" - Material"))
    End Sub


End Class
