' Analysis setup jobs: the cost settings, the solution control's limits and its advanced defaults, each from the main window; the sizing panel's design requirements; the cost database window's pipe material export and import.
Public Class AnalysisSetupTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    <Fact>
    Public Sub CostSettingsOkStoresTheSystemLife()
        BuildTwoPressureModel()
        Dialogs.Answer(Of OptimizationControlForm)(
            Sub(frm)
                frm.TXT_Life.Text = "17"
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_AnalysisOptimization()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(17.0, CDbl(CostSettings.SystemLife))
    End Sub

    ' View, Cost Application Manager with costs calculated lists every pipe and junction.
    <Fact>
    Public Sub CostApplicationManagerListsThePipesAndJunctions()
        BuildTwoPressureModel()
        FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelCostReportOnly)
        Dim Objects As New List(Of String)
        Dialogs.Answer(Of CostApplyMgrForm)(
            Sub(frm)
                For r As Integer = 1 To frm.GRD_CostApply.Rows - 1
                    Objects.Add(frm.GRD_CostApply.TextMatrix(r, 0))
                Next
                frm.BTN_Cancel.PerformClick()
            End Sub)
        FORMMDI.MNU_ViewCostAppManager()
        Assert.Empty(Dialogs.Messages)
        Assert.Contains("Pipe P1", Objects)
        Assert.Contains("Junction J1", Objects)
        Assert.Contains("Junction J2", Objects)
    End Sub

    ' A cost database connected with the Database Manager's Add Connection gives pipe 1 (first
    ' material, size and type, 1000 ft) a material cost of 3 dollars a foot and J1 (saved as
    ' component "Supply") 100 dollars an item; the Cost Application Manager sets their material
    ' multipliers to 50 and 200 percent: 0.5 x 3 x 1000 + 2 x 100 = 1700 dollars.
    <Fact>
    Public Sub CostMultiplierAppliedInTheManagerReachesTheCostReport()
        BuildTwoPressureModel()
        Dim J As Integer = JctIndexFromTag(1)
        SelectObjectGraphics(J)
        Dialogs.Answer(Of DataAddForm)(Sub(f)
                                           f.TXT_Name.Text = "Supply"
                                           f.BTN_OK.PerformClick()
                                       End Sub)
        FORMMDI.MNU_DatabaseAdd()
        With PipeMaterialList(1)
            PipeObj(1).Material = .Name
            PipeObj(1).Size = .PipeSize(1).Name
            PipeObj(1).MaterialType = .PipeSize(1).PipeType(1).Name
        End With
        ConnectCostDatabase("[PIPE COST DATA]", "COSTGROUP=2,0," & String.Join(ChrW(21), PipeObj(1).Material, PipeObj(1).Size, PipeObj(1).MaterialType),
            "COSTITEM=10010310,0,3,-9999,-9999,1,0,Pipe,None,None,None,None,feet,None,None,None",
            "[COMPONENT COST DATA]", "COSTGROUP=1,4," & JunctionTypeText(4) & ChrW(21) & "Supply",
            "COSTITEM=10010110,0,100,-9999,-9999,0,1,Supply,None,None,None,None,None,None,None,None")
        Dialogs.Answer(Of OptimizationControlForm)(Sub(frm) frm.BTN_OK.PerformClick())
        FORMMDI.MNU_AnalysisOptimization()
        CostSettings.CostLevel = 2
        CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary
        CostSettings.NumCostTypes = 1
        CostSettings.CostType(1) = optobjCostTypeEnum.optobjCostTypeMaterial
        SetCostReportDefault(OutputData, -1, 0)
        SetOutputCostUnits(-1, 0)
        PipeObj(1).OptimizeFlag = optlevelEnum.optlevelCostReportOnly
        JctObj(J).JPresKnown.OptimizeFlag = optlevelEnum.optlevelCostReportOnly
        Dialogs.Answer(Of CostApplyMgrForm)(
            Sub(frm)
                Dim Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = frm.GRD_CostApply
                ' The rows of the material multipliers, by their row IDs (pipe or junction type 4, index, multiplier, cost type 1).
                For Each Mult As String() In {New String() {"P-1-M-1", "50"}, New String() {"JT4-" & J & "-M-1", "200"}}
                    Grid.StartEditing(Enumerable.Range(1, Grid.Rows - 1).FirstOrDefault(Function(r) CStr(Grid.RowData(r)) = Mult(0)), 2)
                    Grid.EditText = Mult(1)
                    GetType(C1.Win.C1FlexGrid.C1FlexGridBase).GetMethod("FinishEdit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grid, {True})
                Next
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_ViewCostAppManager()
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("Total of All Model Costs = 1,700  U.S. Dollars", FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Last().ToString())
    End Sub

    ' J1, saved as component "Supply" in the local user database, gets a cost of 450 dollars an
    ' item typed in the Cost Database window (New for that database, the junction, New junction
    ' cost, no table), which Save makes available and connected; with the material cost
    ' calculated, the cost report totals 450 dollars.
    <Fact>
    Public Sub JunctionCostTypedInTheCostDatabaseWindowReachesTheCostReport()
        BuildTwoPressureModel()
        Dim J As Integer = JctIndexFromTag(1)
        SelectObjectGraphics(J)
        Dialogs.Answer(Of DataAddForm)(Sub(f)
                                           f.TXT_Name.Text = "Supply"
                                           f.BTN_OK.PerformClick()
                                       End Sub)
        FORMMDI.MNU_DatabaseAdd()
        Dialogs.Answer(Of CostDatabaseForm)(
            Sub(frm)
                frm.BTN_New.PerformClick()
                frm.TAB_Specs.SelectedTab = frm.TAB_Junctions
                frm.TVW_Junctions.SelectedNode = frm.TVW_Junctions.Nodes.Find("C1", True)(0)
                frm.BTN_NewJctCost.PerformClick()
                frm.GRD_JctCosts.StartEditing(7, 1)
                frm.GRD_JctCosts.EditText = "450"
                GetType(C1.Win.C1FlexGrid.C1FlexGridBase).GetMethod("FinishEdit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.GRD_JctCosts, {True})
                frm.TXT_Description.Text = "Junction Costs"
                frm.BTN_Save.PerformClick()
                frm.BTN_Close.PerformClick()
            End Sub)
        Dialogs.Answer(Of DatabaseSelectionForm)(Sub(frm)
                                                     frm.LST_Databases.SelectedIndex = frm.LST_Databases.FindStringExact(COMPDATA.DatabaseObj(2).Description)
                                                     frm.BTN_Select.PerformClick()
                                                 End Sub)
        Dialogs.AnswerFile(TempFile("Junction Costs.cst"))
        Dialogs.AnswerMessage(DialogResult.Yes)
        FORMMDI.MNU_DatabaseCostDatabaseCreate()
        Assert.Equal("Do you want to make this cost database available and connected? (This can also be done using the Database Manager)", Assert.Single(Dialogs.Messages))
        Dialogs.Messages.Clear()
        FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelCostReportOnly)
        Dialogs.Answer(Of OptimizationControlForm)(Sub(frm)
                                                       frm.OPT_Optimize_CalculateCosts.Checked = True
                                                       frm.LST_Objectives.SetItemChecked(0, True) ' Material
                                                       frm.BTN_OK.PerformClick()
                                                   End Sub)
        FORMMDI.MNU_AnalysisOptimization()
        JctObj(J).JPresKnown.OptimizeFlag = optlevelEnum.optlevelCostReportOnly
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("Total of All Model Costs = 450  U.S. Dollars", FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Last().ToString())
    End Sub

    ' The sample model's two pipes (100 ft each) of the first material, size and type, priced by a
    ' cost database (3 dollars a foot) that the Database Manager connects: the cost report totals
    ' 3 x 200 = 600 dollars, and again after File, Save As (to another folder than the database's),
    ' New and Open of the saved model.
    <Fact>
    Public Sub ReopenedModelIsPricedByItsConnectedCostDatabase()
        Dialogs.AnswerFile(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MDI_Form).Assembly.Location), "Sample.aro"))
        FORMMDI.MNU_FileOpenProject()
        For P As Integer = 1 To 2
            PipeObj(P).Material = PipeMaterialList(1).Name
            PipeObj(P).Size = PipeMaterialList(1).PipeSize(1).Name
            PipeObj(P).MaterialType = PipeMaterialList(1).PipeSize(1).PipeType(1).Name
            PipeObj(P).OptimizeFlag = optlevelEnum.optlevelCostReportOnly
        Next
        ConnectCostDatabase("[PIPE COST DATA]", "COSTGROUP=2,0," & String.Join(ChrW(21), PipeObj(1).Material, PipeObj(1).Size, PipeObj(1).MaterialType),
            "COSTITEM=10010310,0,3,-9999,-9999,1,0,Pipe,None,None,None,None,feet,None,None,None")
        Dialogs.Answer(Of OptimizationControlForm)(Sub(frm)
                                                       frm.OPT_Optimize_CalculateCosts.Checked = True
                                                       frm.LST_Objectives.SetItemChecked(0, True) ' Material
                                                       frm.BTN_OK.PerformClick()
                                                   End Sub)
        FORMMDI.MNU_AnalysisOptimization()
        Dim Totals As New List(Of String)
        FORMMDI.MNU_AnalysisRun()
        Totals.Add(FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Last().ToString())
        IO.Directory.CreateDirectory(TempFile("Models"))
        Dim ModelFile As String = TempFile("Models/Priced.aro")
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileSaveAs()
        FORMMDI.MNU_FileNew()
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileOpenProject()
        FORMMDI.MNU_AnalysisRun()
        Totals.Add(FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Last().ToString())
        Assert.Empty(Dialogs.Messages)
        Assert.Equal({"Total of All Model Costs = 600  U.S. Dollars", "Total of All Model Costs = 600  U.S. Dollars"}, Totals)
    End Sub

    ' The cost database "My Costs" holding Lines, written as the cost database window saves it
    ' (RefersToName's commas as character 21), listed as available for the local user database, as
    ' that window lists one it saves; with costs calculated the Database Manager shows it, and Add
    ' Connection connects it.
    Private Shared Sub ConnectCostDatabase(ByVal ParamArray Lines() As String)
        Dim CostFile As String = TempFile("Costs.dat")
        IO.File.WriteAllLines(CostFile, {"My Costs", "", "[GENERAL]", "DatabaseType=2", "MonetaryUnits=U.S. Dollars"}.Concat(Lines))
        Dim Cost As CDatabaseObject.dbcategoryEnum = CDatabaseObject.dbcategoryEnum.dbcategoryCost
        AddFilesToDatabaseLib(1, {"", CostFile}, {"", "My Costs"}, {Cost, Cost}, {"", COMPDATA.DatabaseObj(2).FileName}, {"", COMPDATA.DatabaseObj(2).Description})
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
    End Sub

    ' Two connected cost databases price J1 (component "Supply"): "Cost A" at 100 dollars an item,
    ' "Cost B" at 250. In the Cost Application Manager J1's Cost Databases rows are clicked to
    ' Select Databases with Cost B alone; with the material cost calculated the report totals 250.
    <Fact>
    Public Sub JunctionCostFromTheSecondOfTwoDatabasesChosenInTheManager()
        BuildTwoPressureModel()
        Dim J As Integer = JctIndexFromTag(1)
        SelectObjectGraphics(J)
        Dialogs.Answer(Of DataAddForm)(Sub(f)
                                           f.TXT_Name.Text = "Supply"
                                           f.BTN_OK.PerformClick()
                                       End Sub)
        FORMMDI.MNU_DatabaseAdd()
        Dim Files As New List(Of String)
        For Each Db As String() In {New String() {"Cost A", "100"}, New String() {"Cost B", "250"}}
            Files.Add(TempFile(Db(0) & ".dat"))
            IO.File.WriteAllLines(Files.Last(), {Db(0), "", "[GENERAL]", "DatabaseType=2", "MonetaryUnits=U.S. Dollars",
                "[COMPONENT COST DATA]", "COSTGROUP=1,4," & JunctionTypeText(4) & ChrW(21) & "Supply",
                "COSTITEM=10010110,0," & Db(1) & ",-9999,-9999,0,1,Supply,None,None,None,None,None,None,None,None"})
        Next
        Dim Cost As CDatabaseObject.dbcategoryEnum = CDatabaseObject.dbcategoryEnum.dbcategoryCost
        Dim Local As String = COMPDATA.DatabaseObj(2).FileName, LocalDesc As String = COMPDATA.DatabaseObj(2).Description
        AddFilesToDatabaseLib(2, {"", Files(0), Files(1)}, {"", "Cost A", "Cost B"}, {Cost, Cost, Cost}, {"", Local, Local}, {"", LocalDesc, LocalDesc})
        FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelCostReportOnly)
        Dialogs.Answer(Of DatabaseManagerForm)(
            Sub(frm)
                For Each CostFile As String In Files
                    Dim Node As TreeNode = frm.TVW_AvailableDB.Nodes.Find(CostFile, True)(0)
                    frm.TVW_AvailableDB.SelectedNode = Node
                    GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.TVW_AvailableDB, {New TreeNodeMouseClickEventArgs(Node, MouseButtons.Left, 1, 0, 0)})
                    frm.BTN_AddConnection.PerformClick()
                Next
                frm.BTN_Close.PerformClick()
            End Sub)
        FORMMDI.MNU_DatabaseManager()
        Dialogs.Answer(Of OptimizationControlForm)(Sub(frm)
                                                       frm.OPT_Optimize_CalculateCosts.Checked = True
                                                       frm.LST_Objectives.SetItemChecked(0, True) ' Material
                                                       frm.BTN_OK.PerformClick()
                                                   End Sub)
        FORMMDI.MNU_AnalysisOptimization()
        JctObj(J).JPresKnown.OptimizeFlag = optlevelEnum.optlevelCostReportOnly
        Dialogs.Answer(Of CostApplyMgrForm)(
            Sub(frm)
                Dim Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = frm.GRD_CostApply
                ' J1's rows (row IDs "JT4-index-..."): "Select Databases Selection", then Cost B's box.
                For Each Label As String In {"Select Databases Selection", "Cost B"}
                    Grid.Row = Enumerable.Range(1, Grid.Rows - 1).First(Function(r) CStr(Grid.RowData(r)).StartsWith("JT4-" & J & "-") AndAlso Grid.TextMatrix(r, 1) = Label)
                    Grid.Col = 1
                    GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grid, {EventArgs.Empty})
                Next
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_ViewCostAppManager()
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("Total of All Model Costs = 250  U.S. Dollars", FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Last().ToString())
    End Sub

    ' The two-pressure model's pipe (1000 ft) of the internal database's steel (7850 kg/m3 =
    ' 490.06 lbm/ft3), 1 inch of its first type (wall pi/4 (1.315^2 - 1.049^2) = 0.49388 in2), its
    ' weight calculated (sizing objective Pipe Weight, Calculate Costs), Output Control's OK, a
    ' run: 1000 x 490.06 x 0.49388 / 144 = 1680.8 lbm, reported in lbm with no message.
    <Fact>
    Public Sub PipeWeightReportAfterOutputControlReadsPounds()
        BuildTwoPressureModel()
        Dim Steel As CPipeMaterial = PipeMaterialList(1)
        With PipeObj(1)
            .Material = Steel.Name : .Size = Steel.PipeSize(1).Name : .MaterialType = Steel.PipeSize(1).PipeType(1).Name
            .IDUnits = Steel.PipeSize(1).PipeType(1).IDUnits : .ID = Steel.PipeSize(1).PipeType(1).ID
            .OptimizeFlag = optlevelEnum.optlevelCostReportOnly
        End With
        ' Automatic sizing is a licensed module: the test starts behind its check.
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        Dim PageShown = Function() FORMSizingPanel.SplitContainerControl1.Panel1.Controls(0)
        FORMMDI.SetActiveForm(FORMSizingPanel)
        CType(PageShown(), SizingObjectiveUC).OPT_Obj_PipeWeight.Checked = True
        For Page As Integer = 1 To 4
            FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
        Next
        CType(PageShown(), SizingMethodUC).OPT_Optimize_CalculateCosts.Checked = True
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(f) f.BTN_OK.PerformClick())
        FORMMDI.MNU_AnalysisOutput()
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("Total of All Model Costs = 1681  lbm", FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Last().ToString())
    End Sub

    ' Pipe Weight picked on the sizing panel's objective page, the page left and opened again,
    ' then the monetary objective picked: its cost settings can be edited.
    <Fact>
    Public Sub MonetaryObjectiveAfterAnEngineeringOneLetsTheCostSettingsBeEdited()
        ' Automatic sizing is a licensed module: the test starts behind its check.
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        Dim PageShown = Function() CType(FORMSizingPanel.SplitContainerControl1.Panel1.Controls(0), SizingObjectiveUC)
        FORMMDI.SetActiveForm(FORMSizingPanel)
        PageShown().OPT_Obj_PipeWeight.Checked = True
        FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
        FORMSizingPanel.BTN_ButtonPanelLeft.PerformClick()
        PageShown().OPT_Obj_Monetary.Checked = True
        Assert.True(PageShown().FRM_CostSettings.Enabled)
    End Sub

    ' Air at 68 deg. F from J1 through pipe 1 (800 ft), a branch J2 and pipe 2 (384 ft) into J3,
    ' both pipes 0.05 ft across. Goal seek with the pressures of J1 and J3 as variables: pipe 1
    ' carries 5E-4 lbm/sec and pipe 2's inlet static pressure is 14.9 psia. The laminar isothermal
    ' pipe of the hand flow (14.8^2 - 14.7^2 = 2.95 psia^2 over 1000 ft at 4.41E-4 lbm/sec) gives
    ' P1^2 - P2^2 = 6.69 psia^2 per ft and lbm/sec:
    '   J1^2 = 14.9^2 + 6.69 x 800 x 5E-4 = 222.01 + 2.68, J1 = 14.990 psia,
    '   J3^2 = 14.9^2 - 6.69 x 384 x 5E-4 = 222.01 - 1.28, J3 = 14.857 psia.
    <Fact>
    Public Sub GoalSeekWithTwoVariablesMeetsTwoGoals()
        SetTwoGoalsOnTwoVariables()
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.0004995, 0.0005005)
        Assert.InRange(GSCManager.GoalObj(2).GoalActualSolver, 14.89!, 14.91!)
        Assert.InRange(JctObj(JctIndexFromTag(1)).JPresKnown.PressureSolver, 14.98!, 15.0!)
        Assert.InRange(JctObj(JctIndexFromTag(3)).JPresKnown.PressureSolver, 14.85!, 14.865!)
    End Sub

    ' The model above and its goal seek as set in Goal Seek & Control.
    Private Shared Sub SetTwoGoalsOnTwoVariables()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 1, 100, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.BRANCH, 2, 300, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 3, 500, 100))
        Assert.Equal("", Api.AFTAPIAddPipe(1, 1, 2))
        Assert.Equal("", Api.AFTAPIAddPipe(2, 2, 3))
        AutoConnectAll(False)
        For Each Jct As Object() In {New Object() {1, 15.0!}, New Object() {3, 14.7!}}
            With JctObj(JctIndexFromTag(CInt(Jct(0))))
                .JPresKnown.Pressure = CSng(Jct(1))
                .JPresKnown.PressureUnits = "psia"
                .JPresKnown.Temperature = 68
                .JPresKnown.TemperatureUnits = "deg. F"
            End With
        Next
        For Each Pipe As Object() In {New Object() {1, 800.0!}, New Object() {2, 384.0!}}
            With PipeObj(CInt(Pipe(0)))
                .LengthUnits = "feet"
                .AddLengthSegment(CSng(Pipe(1)))
                .IDUnits = "feet"
                .ID = 0.05
                .IsPipeDefined(True)
            End With
        Next
        For j As Integer = 1 To MaxJctIndex
            JctObj(j).IsJctDefined(False, False)
        Next
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid
        SystemData.ProjectFluid(1).FluidName = "air"
        SystemData.NumberOfProjectFluids = 1
        SetModelStatus(False, True, False)
        ' Goal seek is a licensed module: the test starts behind its check.
        FORMMDI.gscAccess = gscAccessEnum.gscAccessUse
        Dialogs.Answer(Of GSCForm)(
            Sub(f)
                f.BTN_NewVariable.PerformClick()
                f.BTN_NewVariable.PerformClick()
                f.GRD_Variables.TextMatrix(2, 4) = JctObj(JctIndexFromTag(3)).NumberAndName(True, 1, False)
                f.TAB_Specs.SelectedTab = f.TAB_Goals
                f.BTN_NewGoal.PerformClick()
                f.BTN_NewGoal.PerformClick()
                f.GRD_Goals.TextMatrix(1, 6) = "0.0005"
                f.GRD_Goals.TextMatrix(1, 7) = "lbm/sec"
                f.GRD_Goals.TextMatrix(2, 4) = "Pressure Static"
                f.GRD_Goals.TextMatrix(2, 6) = "14.9"
                f.GRD_Goals.TextMatrix(2, 7) = "psia"
                f.GRD_Goals.TextMatrix(2, 8) = PipeObj(2).NumberAndName(True, 1, False)
                f.GRD_Goals.TextMatrix(2, 9) = "Inlet"
                f.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_AnalysisGSC()
    End Sub

    ' The model and goal seek of GoalSeekWithTwoVariablesMeetsTwoGoals saved by File, Save As and
    ' opened again after New: its two variables and two goals come back applied and its run meets
    ' the goals (5E-4 lbm/sec, 14.9 psia; J1 14.990 and J3 14.857 psia by hand, above).
    <Fact>
    Public Sub ReopenedModelSeeksItsTwoGoals()
        SetTwoGoalsOnTwoVariables()
        ' The module's licence as the start would check it out (its data are saved and read); the
        ' test's air saved as this program's own fluid, kept when the model is read back.
        GSCEnabled = True
        SystemData.ProjectFluid(1).FluidType = FluidTypeEnum.FluidTypeArrowSingle
        Dim ModelFile As String = TempFile("GoalSeek.aro")
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileSaveAs()
        FORMMDI.MNU_FileNew()
        WorkspaceScenarioTests.KeepTheModelsFluid()
        FORMMDI.MNU_FilePrevious(1)
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.0004995, 0.0005005)
        Assert.InRange(GSCManager.GoalObj(2).GoalActualSolver, 14.89!, 14.91!)
        Assert.InRange(JctObj(JctIndexFromTag(3)).JPresKnown.PressureSolver, 14.85!, 14.865!)
    End Sub

    ' Goal Seek & Control, a new goal: 0.042 typed into its Goal Value cell and 2.5 into its
    ' Weighting Factor cell are stored as typed; a key typed into its parameter cell (a list,
    ' opened by F2) is refused.
    <Fact>
    Public Sub GoalValueAndWeightingFactorAreStoredAsTyped()
        BuildTwoPressureModel()
        FORMMDI.gscAccess = gscAccessEnum.gscAccessUse
        Dim Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim Parameter As String = Nothing
        Dim Shown As String = Nothing
        Dialogs.Answer(Of GSCForm)(
            Sub(f)
                f.TAB_Specs.SelectedTab = f.TAB_Goals
                f.BTN_NewGoal.PerformClick()
                f.CHK_UseWeightFactorsOnGoals.Checked = True
                Parameter = f.GRD_Goals.TextMatrix(1, 4)
                ' The last click, on the value cell, closes the parameter cell.
                For Each Typed As Object() In {New Object() {6, "0.042"}, New Object() {13, "2.5"}, New Object() {4, "x"}, New Object() {6, ""}}
                    f.GRD_Goals.ShowCell(1, CInt(Typed(0)))
                    GraphOutputTests.ClickCell(f.GRD_Goals, 1, CInt(Typed(0)))
                    If CInt(Typed(0)) = 4 Then GetType(Control).GetMethod("OnKeyDown", Hidden).Invoke(f.GRD_Goals, {New KeyEventArgs(Keys.F2)})
                    ' The first key opens the cell's editor; the editor takes the rest unless it refuses them.
                    For Each Key As Char In CStr(Typed(1))
                        Dim Press As New KeyPressEventArgs(Key)
                        GetType(Control).GetMethod("OnKeyPress", Hidden).Invoke(If(f.GRD_Goals.Editor, f.GRD_Goals), {Press})
                        If Not Press.Handled Then f.GRD_Goals.Editor.Text &= Key
                    Next
                Next
                Shown = f.GRD_Goals.TextMatrix(1, 4)
                f.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_AnalysisGSC()
        Assert.Equal(Parameter, Shown)
        Assert.Equal(0.042!, GSCManager.GoalObj(1).GoalValue)
        Assert.Equal(2.5!, GSCManager.GoalObj(1).GoalWeighting)
    End Sub

    ' Goal Seek & Control: an objective scale value of 2.5, OK'd, then the window opened and OK'd
    ' again, stays 2.5 (it was shown and saved back as a whole number).
    <Fact>
    Public Sub ObjectiveScaleValueKeepsItsFractionWhenReopened()
        BuildTwoPressureModel()
        FORMMDI.gscAccess = gscAccessEnum.gscAccessUse
        For Each Typed As String In {"2.5", Nothing}
            Dialogs.Answer(Of GSCForm)(Sub(f)
                                           If Typed IsNot Nothing Then f.TXT_ObjScaledValue.Text = Typed
                                           f.BTN_OK.PerformClick()
                                       End Sub)
            FORMMDI.MNU_AnalysisGSC()
        Next
        Assert.Equal(2.5, GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlObjScaleValue).ParamVal)
    End Sub

    ' The goal seek of GoalSeekWithTwoVariablesMeetsTwoGoals (a goal on pipe 2's inlet pressure)
    ' with the closed symbols turned off in the workspace preferences: pipe 2's label, updated
    ' twice, carries the goal symbol "G" once (each update put one more "G" in front).
    <Fact>
    Public Sub GoalSymbolOnAPipeLabelIsShownOnce()
        WorkspacePref.UseClosedSymbols = 0
        SetTwoGoalsOnTwoVariables()
        PipeObj(2).UpdateLabel()
        PipeObj(2).UpdateLabel()
        Assert.Equal("G", PipeObj(2).GoPipe.AFTLabel.SCLabelText)
    End Sub

    ' J1 24 psia at 0 ft, J2 15 psia at 2500 ft (its window), 1800 ft of 0.12 ft pipe (A = 0.011310
    ' ft2), air at 68 deg. F: pipe 1's window opened by a double-click on its goal row in Goal Seek
    ' & Control and closed by its OK keeps its ends at the junctions' elevations (they were set to
    ' 0). Hand, the isothermal law with the weight of the gas, P1^2 - P2^2 - 2 Pm rho_m g/gc dz =
    ' G^2 R T/gc (f L/D + 2 ln(P1/P2)), mu 1.2185E-5 lbm/ft-s: 0.051672 lbm/s (Re 44990, f
    ' 0.021392; level 0.058277).
    <Fact>
    Public Sub PipeWindowFromAGoalRowKeepsItsEndElevations()
        BuildTwoPressureModel(24, 68, 1800, 0.12)
        JctObj(JctIndexFromTag(2)).JPresKnown.Pressure = 15
        SolverTests.SetInWindow(Of PressureJctForm)(JctIndexFromTag(2), Sub(f)
                                                                          f.TXT_Elevation.Text = "2500"
                                                                          Change_ComboBox_ListIndex(f.CMB_ElevationUnits, "feet", False, False, False)
                                                                          f.BTN_OK.PerformClick()
                                                                      End Sub)
        ' Goal seek is a licensed module: the test starts behind its check, the goals ignored.
        FORMMDI.gscAccess = gscAccessEnum.gscAccessIgnore
        Dialogs.Answer(Of GSCForm)(
            Sub(f)
                f.TAB_Specs.SelectedTab = f.TAB_Goals
                f.BTN_NewGoal.PerformClick()
                f.GRD_Goals.Row = 1
                GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.GRD_Goals, {EventArgs.Empty})
                f.BTN_Cancel.PerformClick()
            End Sub)
        Dialogs.Answer(Of PipeForm)(Sub(f) f.BTN_OK.PerformClick())
        FORMMDI.MNU_AnalysisGSC()

        Assert.Equal(2500.0!, PipeObj(1).PipeElevationFeet(2))
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.051672 * 0.999, 0.051672 * 1.001)
    End Sub

    ' Goal seek in use with a negative relative finite difference step: its numerical controls
    ' are undefined, not user defined.
    <Fact>
    Public Sub GoalSeekNumericalControlsWithANegativeStepAreUndefined()
        BuildTwoPressureModel()
        ' Goal seek is a licensed module: the test starts behind its check.
        FORMMDI.gscAccess = gscAccessEnum.gscAccessUse
        Dim Kept As Double = GSCData.DOTCtrlData(9).ParamVal
        GSCData.DOTCtrlData(9).ParamVal = -0.001
        Try
            Assert.Equal(AnalysisSetup.Status.Undefined, New AnalysisSetup.GoalSeekData().Status(AnalysisSetup.Section.GSC_NumericalControls))
        Finally
            GSCData.DOTCtrlData(9).ParamVal = Kept
        End Try
    End Sub

    ' The two-pressure model's pipe carries the hand flow, 4.41E-4 lbm/sec, of air at about
    ' 0.0757 lbm/ft3 through 0.05 ft (0.0019635 ft2): 4.41E-4 / (0.0757 x 0.0019635) = 2.97 ft/s.
    ' A design alert of at most 1 ft/s velocity on the pipe is shown after a run, its inlet and
    ' outlet velocities marked.
    <Fact>
    Public Sub DesignAlertOnThePipeIsShownAfterARun()
        BuildTwoPressureModel()
        ' What the design alert manager's Update and the pipe window's OK store: a pipe alert set
        ' with the average velocity (output parameter 7) at most 1 feet/sec, given to the pipe.
        Dim SetIndex As Integer = DesignAlertMgr.CreateNewDASet("Max velocity", COMPDATA.objtypesEnum.objtypePipe, CDesignAlertSet.actiontypeEnum.actiontypeAny_OR)
        DesignAlertMgr.DesignAlertSet(SetIndex).AddDAParameter(7, MaxMinEnum.MaxFlag, 1.0!, "feet/sec")
        PipeObj(1).AddDesignAlert(DesignAlertMgr.DesignAlertSet(SetIndex).DASetID, 2)
        FORMMDI.MNU_AnalysisRun()
        Assert.True(FORMOutput.DesignAlertsExist)
        Assert.Equal("Design Alerts", FORMOutput.BTN_AlertText.Text)
        Dim Grid As RENVEVIAGrid = FORMOutput.GRD_PipeOutput
        Dim Marked As Integer() = Enumerable.Range(1, Grid.Cols - 1).Where(Function(c) CType(Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, 1, c), Drawing.Color) = OutputData.DesignAlertBackColor).ToArray()
        Assert.Equal({"Vel. In" & vbCrLf & "(feet/sec)", "Vel. Out" & vbCrLf & "(feet/sec)"}, Marked.Select(Function(c) Grid.TextMatrix(0, c)))
        Assert.InRange(CDbl(Grid.TextMatrix(1, Marked(0))), 2.9, 3.0)
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' A model saved with three design alert sets, the second damaged in the file (its parameter
    ' count left out), opens with the first and the third.
    <Fact>
    Public Sub ReopenedModelKeepsTheDesignAlertSetsAroundADamagedOne()
        BuildTwoPressureModel()
        For Each Name As String In {"A", "B", "C"}
            DesignAlertMgr.CreateNewDASet(Name, COMPDATA.objtypesEnum.objtypePipe, CDesignAlertSet.actiontypeEnum.actiontypeAny_OR)
        Next
        SystemData.ProjectFluid(1).FluidType = FluidTypeEnum.FluidTypeArrowSingle
        Dim ModelFile As String = TempFile("DesignAlerts.aro")
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileSaveAs()
        FORMMDI.MNU_FileNew()
        Dim Latin1 As System.Text.Encoding = System.Text.Encoding.GetEncoding(28591)
        Dim Saved As String = IO.File.ReadAllText(ModelFile, Latin1)
        Dim Damaged As String = System.Text.RegularExpressions.Regex.Replace(Saved, "(Densign Alert Set 2 =[^\r\n]*,)0(\r?\n)", "$1$2")
        Assert.NotEqual(Saved, Damaged)
        IO.File.WriteAllText(ModelFile, Damaged, Latin1)
        WorkspaceScenarioTests.KeepTheModelsFluid()
        FORMMDI.MNU_FilePrevious(1)
        Assert.Equal({"A", "C"}, Enumerable.Range(1, DesignAlertMgr.NumDesignAlertSets).Select(Function(i) DesignAlertMgr.DesignAlertSet(i).DASetName))
    End Sub

    ' A branch J3 between the two-pressure model's junctions, joined by two laminar pipes like
    ' pipe 1 but 500 ft long: equal flows give P3^2 = (14.8^2 + 14.7^2) / 2, P3 = 14.750 psia. An
    ' alert of at most 14.7 psia static pressure made and checked from the branch window marks
    ' J3's inlet static pressure after a run.
    <Fact>
    Public Sub DesignAlertMadeFromTheBranchWindowMarksTheBranch()
        BuildTwoPressureModel()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.BRANCH, 3, 250, 300))
        Assert.Equal("", Api.AFTAPIAddPipe(2, 1, 3))
        Assert.Equal("", Api.AFTAPIAddPipe(3, 3, 2))
        AutoConnectAll(False)
        For p As Integer = 2 To 3
            With PipeObj(p)
                .LengthUnits = "feet"
                .AddLengthSegment(500)
                .IDUnits = "feet"
                .ID = 0.05
                .IsPipeDefined(True)
            End With
        Next
        Dim J As Integer = JctIndexFromTag(3)
        JctObj(J).IsJctDefined(False, False)
        SetModelStatus(False, True, False)
        Dialogs.Answer(Of BranchForm)(
            Sub(f)
                f.TAB_Specs.SelectedTab = f.TAB_DesignAlerts
                ' The window is closed also when the button fails, so that the run shows what it left.
                Try
                    f.BTN_DAManager.PerformClick()
                    f.LST_DesignAlerts.SetItemChecked(0, True)
                Finally
                    f.BTN_OK.PerformClick()
                End Try
            End Sub)
        ' What the manager's Update stores: a junction alert set, the inlet static pressure (1) at most 14.7 psia.
        Dialogs.Answer(Of DesignAlertMgrFrm)(
            Sub(f)
                Dim SetIndex As Integer = DesignAlertMgr.CreateNewDASet("Max pressure", COMPDATA.objtypesEnum.objtypeJct, CDesignAlertSet.actiontypeEnum.actiontypeAny_OR)
                DesignAlertMgr.DesignAlertSet(SetIndex).AddDAParameter(1, MaxMinEnum.MaxFlag, 14.7!, "psia")
                f.BTN_OK.PerformClick()
            End Sub)
        FORMWorkspace.WorkspaceJctIndex = J
        OpenSpecWindow()
        FORMMDI.MNU_AnalysisRun()
        Assert.True(FORMOutput.DesignAlertsExist)
        Dim Grid As RENVEVIAGrid = FORMOutput.GRDLST_JunctionOutput(0)
        Dim Row As Integer = Enumerable.Range(1, Grid.Rows - 1).First(Function(r) CInt(Grid.RowData(r)) = J)
        Dim Marked As Integer() = Enumerable.Range(1, Grid.Cols - 1).Where(Function(c) CType(Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, Row, c), Drawing.Color) = OutputData.DesignAlertBackColor).ToArray()
        Assert.Equal({"P Static In" & vbCrLf & "(psia)"}, Marked.Select(Function(c) Grid.TextMatrix(0, c)))
        Assert.InRange(CDbl(Grid.TextMatrix(Row, Marked(0))), 14.749, 14.751)
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' The Design Alert Manager from pipe 1's window, a new pipe alert on pipe 2 (a second pipe from
    ' J1 to J2) alone, Selected shown: Special for the pipes opens with pipe 2 alone ticked, and
    ' pipe 1 ticked there too is listed and checked with pipe 2 after OK.
    <Fact>
    Public Sub DesignAlertSpecialPipesKeepsTheAlertsPipes()
        BuildTwoPressureModel()
        Assert.Equal("", New AFTAPI.AFTAPIService().AFTAPIAddPipe(2, 1, 2))
        Dim Checked = Function(l As AFTCheckedListBox) String.Join(",", Enumerable.Range(0, l.Items.Count).Where(Function(i) l.GetItemChecked(i)).Select(Function(i) PipeObj(l.AFTList(i).Value).Number))
        Dim Ticked As String = Nothing, Listed As String = Nothing
        Dialogs.Answer(Of PipeForm)(Sub(f)
                                        f.TAB_Specs.SelectedTab = f.TAB_DesignAlerts
                                        f.BTN_DAManager.PerformClick()
                                        f.BTN_Cancel.PerformClick()
                                    End Sub)
        Dialogs.Answer(Of DesignAlertMgrFrm)(Sub(f)
                                                 f.BTN_CreateDesignAlert.PerformClick()
                                                 f.LST_ShowPipesJcts.SetItemChecked(f.LST_ShowPipesJcts.AFTListGetIndex(PipeIndexFromTag(2)), True)
                                                 f.OPT_DisplayPipes_Selected.Checked = True
                                                 Dialogs.Answer(Of SelectSpecialForm)(Sub(g)
                                                                                          Ticked = Checked(g.LST_ShowPipes)
                                                                                          g.LST_ShowPipes.SetItemChecked(g.LST_ShowPipes.AFTListGetIndex(PipeIndexFromTag(1)), True)
                                                                                          g.BTN_OK.PerformClick()
                                                                                      End Sub)
                                                 Try
                                                     f.BTN_SelectSpecialPipes.PerformClick()
                                                     Listed = Checked(f.LST_ShowPipesJcts)
                                                 Finally
                                                     f.BTN_CancelEdit.PerformClick()
                                                     f.BTN_Cancel.PerformClick()
                                                 End Try
                                             End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Assert.Equal("2", Ticked)
        Assert.Equal("1,2", Listed)
    End Sub

    ' The Solution Control's page that holds the advanced parameters (Special Controls).
    Private Shared Sub ShowAdvancedPage(ByVal frm As SolutionControlForm)
        Dim Page As Control = frm.BTN_AdvSetAsDefault.Parent
        While Not TypeOf Page Is TabPage
            Page = Page.Parent
        End While
        frm.SSTab.SelectedTab = CType(Page, TabPage)
    End Sub

    <Fact>
    Public Sub SolutionAdvancedSetAsDefaultWritesTheIni()
        BuildTwoPressureModel()
        Dim Before As String = IO.File.ReadAllText(INI_FileName)
        Dialogs.Answer(Of SolutionControlForm)(
            Sub(frm)
                ShowAdvancedPage(frm)
                frm.BTN_AdvSetAsDefault.PerformClick()
                frm.BTN_Cancel.PerformClick()
            End Sub)
        Dialogs.AnswerMessage(DialogResult.Yes)
        FORMMDI.MNU_AnalysisSolution()
        Assert.Single(Dialogs.Messages)
        Assert.DoesNotContain("[Advanced Solution Parameters]", Before)
        Assert.Contains("PressureMinAllowed= " & CDecimalWrite(ToSTR(SolutionData.PressureMinAllowed)), IO.File.ReadAllText(INI_FileName))
    End Sub

    ' The Advanced Parameter Settings grid (148 px high) shows its parameter rows under its
    ' two-line heading of 30 px, at least five of its nine rows of 17 px (its heading of 450, a
    ' height in twips, put the first row below the grid: none shown).
    <Fact>
    Public Sub SolutionAdvancedGridShowsItsParameterRows()
        BuildTwoPressureModel()
        Dim LastShown As Integer
        Dialogs.Answer(Of SolutionControlForm)(
            Sub(frm)
                ShowAdvancedPage(frm)
                LastShown = frm.GRD_AdvancedParams.BottomRow
                frm.BTN_Cancel.PerformClick()
            End Sub)
        FORMMDI.MNU_AnalysisSolution()
        Assert.InRange(LastShown, 5, 9)
    End Sub

    ' Relative Tolerance 0.004, Minimum Pressure Allowed 0.5 and Use Improved Stag/Static Method
    ' Yes on the advanced page, Set as Default (Yes): File, New gives them to the new model (it
    ' read only the main page's defaults: 0.001, 0.0001 and No).
    <Fact>
    Public Sub SolutionAdvancedDefaultsReachANewModel()
        BuildTwoPressureModel()
        Dialogs.Answer(Of SolutionControlForm)(
            Sub(frm)
                ShowAdvancedPage(frm)
                With frm.GRD_AdvancedParams
                    For Each Entry As String() In {New String() {"Relative Tolerance", "0.004"}, New String() {"Minimum Pressure Allowed", "0.5"}, New String() {"Use Improved Stag/Static Method", "Yes"}}
                        Dim Row As Integer = .FindRow("  " & Entry(0), 1, 0, False, True)
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                        .TextMatrix(Row, 2) = Entry(1)
                    Next
                End With
                frm.BTN_AdvSetAsDefault.PerformClick()
                frm.BTN_Cancel.PerformClick()
            End Sub)
        Dialogs.AnswerMessage(DialogResult.Yes)
        FORMMDI.MNU_AnalysisSolution()
        ModelSavedFlag = True
        FORMMDI.MNU_FileNew()

        Assert.Equal(0.004!, SolutionData.ResistanceTol)
        Assert.Equal(0.5!, SolutionData.PressureMinAllowed)
        Assert.True(SolutionData.UseImprovedStagStaticMethod)
    End Sub

    ' Local Iteration Tolerance 7, Set as Default (Yes): File, New gives it to the new model (the
    ' preferences were written run together on one line, and it was not read back).
    <Fact>
    Public Sub SolutionDefaultsReachANewModel()
        BuildTwoPressureModel()
        Dialogs.Answer(Of SolutionControlForm)(
            Sub(frm)
                frm.TXT_LocalIterationTolerance.Text = "7"
                frm.BTN_SetAsDefault.PerformClick()
                frm.BTN_Cancel.PerformClick()
            End Sub)
        Dialogs.AnswerMessage(DialogResult.Yes)
        FORMMDI.MNU_AnalysisSolution()
        ModelSavedFlag = True
        FORMMDI.MNU_FileNew()

        Assert.Equal(7.0!, SolutionData.ToleranceOnLocalIteration)
    End Sub

    <Fact>
    Public Sub SolutionControlRefusesZeroIterationsThenStoresALimit()
        BuildTwoPressureModel()
        Dim StayedOpen As Boolean
        Dialogs.Answer(Of SolutionControlForm)(
            Sub(frm)
                frm.TXT_MaxIterations.Text = "0"
                frm.BTN_OK.PerformClick()
                StayedOpen = frm.Visible
                frm.TXT_MaxIterations.Text = "500"
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_AnalysisSolution()
        Assert.True(StayedOpen)
        Assert.Single(Dialogs.Messages)
        Assert.Equal(500, SolutionData.MaxIterations)
    End Sub

    <Fact>
    Public Sub SizingPanelDesignRequirementButtonsEditThePipeRequirements()
        BuildTwoPressureModel()
        FORMMDI.SetActiveForm(FORMSizingPanel)
        ' Objective, then the arrow steps through size/cost assignments and candidate sets to the design requirements.
        FORMSizingPanel.ReloadSelectedSizingPanel()
        For i As Integer = 1 To 3
            FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
        Next
        Dim Page As SizingDesignRequirementsUC = CType(FORMSizingPanel.SplitContainerControl1.Panel1.Controls(0), SizingDesignRequirementsUC)
        Assert.Equal("Design Requirements", FORMSizingPanel.SplitContainerControl1.Panel1.Text)
        For Each NewName As String In {"Max Velocity", "Copy Velocity", "Min Pressure"}
            Dim Name As String = NewName
            Dialogs.Answer(Of NameForm)(Sub(f)
                                            f.TXT_Name.Text = Name
                                            f.BTN_OK.PerformClick()
                                        End Sub)
        Next
        Dialogs.AnswerMessage(DialogResult.Yes)
        Page.BTN_NewDR.PerformClick()
        ' A click on the first row's name selects it.
        Dim Grid As Control = Page.GRD_DesignRequirements
        Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance
        Dim Cell As Drawing.Rectangle = CType(Grid.GetType().GetMethod("CellRect", Flags).Invoke(Grid, {1, 1}), Drawing.Rectangle)
        Dim Mouse As New MouseEventArgs(MouseButtons.Left, 1, Cell.X + 3, Cell.Y + 3, 0)
        For Each Handler As String In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
            Grid.GetType().GetMethod(Handler, Flags).Invoke(Grid, {Mouse})
        Next
        Grid.GetType().GetMethod("OnClick", Flags).Invoke(Grid, {EventArgs.Empty})
        Page.BTN_DuplicateDR.PerformClick()
        Page.BTN_RenameDR.PerformClick()
        Assert.Equal(2, PipeConstraints.NumConstraintSets)
        Assert.Equal("Min Pressure", PipeConstraints.ConstraintSet(1).SetName)
        Page.BTN_DeleteDR.PerformClick()
        Assert.Equal(1, PipeConstraints.NumConstraintSets)
        Assert.Equal("Copy Velocity", PipeConstraints.ConstraintSet(1).SetName)
        Assert.Equal("Copy Velocity", Page.GRD_DesignRequirements.TextMatrix(1, 1))
        Assert.Single(Dialogs.Messages)
    End Sub

    ' Tools, Options, Show/Hide Unit Items, Monetary Units, Custom Units: New "Euro" x 1.25 is added
    ' and listed, a second New "Euro" is refused, Edit makes it x 1.1 (to U.S. Dollars, as the
    ' monetary conversion takes it). J1's cost typed in the Cost Database window with Euro picked in
    ' its monetary list, 450 Euro an item, reaches the cost report as 450 x 1.1 = 495 U.S. Dollars
    ' (every name was refused as existing, and the list kept U.S. Dollars only).
    <Fact>
    Public Sub CustomMonetaryUnitIsMadeEditedAndPricesACost()
        BuildTwoPressureModel()
        Dim Listed As String = Nothing, EditShown As String = Nothing, MoneyList As String = Nothing
        Dim MenuClick As Action(Of OptionsUnitItems, ToolStripItem) = Sub(U, Item) GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(U.mCustomUnit, {New ToolStripItemClickedEventArgs(Item)})
        Dialogs.Answer(Of UserOptionsForm)(
            Sub(f)
                f.TVW_Options.SelectedNode = f.TVW_Options.Nodes.Find("UnitsItemsKey", True)(0)
                Dim U As OptionsUnitItems = f.PNL_UserOptionControlFrame.Controls.OfType(Of OptionsUnitItems)().First()
                U.LST_UnitFamily.SelectedIndex = U.LST_UnitFamily.AFTListGetIndex(MONETARY_UNITS)
                For Each Multiply As String In {"1.25", "2"}
                    Dialogs.Answer(Of CustomUnitForm)(Sub(c)
                                                          c.TXT_Name.Text = "Euro"
                                                          c.TXT_Multiply.Text = Multiply
                                                          c.BTN_OK.PerformClick()
                                                          If c.Visible Then c.BTN_Cancel.PerformClick()
                                                      End Sub)
                    U.BTN_CustomUnits.PerformClick()
                    MenuClick(U, U.mCustomUnitNew)
                Next
                Listed = String.Join(";", U.LST_UnitsUsed.Items.Cast(Of Object).Select(Function(o) U.LST_UnitsUsed.GetItemText(o)))
                U.LST_UnitsUsed.SelectedIndex = U.LST_UnitsUsed.AFTListGetIndex("Euro")
                Dialogs.Answer(Of CustomUnitForm)(Sub(c)
                                                      EditShown = c.TXT_Name.Text & " " & c.TXT_Multiply.Text
                                                      c.TXT_Multiply.Text = "1.1"
                                                      c.BTN_OK.PerformClick()
                                                  End Sub)
                MenuClick(U, U.mCustomUnitEdit)
                f.BTN_OK.PerformClick()
            End Sub)
        WorkspaceScenarioTests.ClickCommand(FORMMenus.tb_Tools_Options)
        Assert.Equal("Euro;U.S. Dollars (*)", Listed)
        Assert.Equal("A unit named 'Euro' already exists.", Assert.Single(Dialogs.Messages))
        Assert.Equal("Euro 1.25", EditShown)
        Dialogs.Messages.Clear()

        Dim J As Integer = JctIndexFromTag(1)
        SelectObjectGraphics(J)
        Dialogs.Answer(Of DataAddForm)(Sub(f)
                                           f.TXT_Name.Text = "Supply"
                                           f.BTN_OK.PerformClick()
                                       End Sub)
        FORMMDI.MNU_DatabaseAdd()
        Dialogs.Answer(Of CostDatabaseForm)(
            Sub(frm)
                frm.BTN_New.PerformClick()
                MoneyList = String.Join(";", frm.CMB_MonetaryUnit.Items.Cast(Of Object).Select(Function(o) frm.CMB_MonetaryUnit.GetItemText(o)))
                frm.CMB_MonetaryUnit.SelectedIndex = frm.CMB_MonetaryUnit.FindStringExact("Euro")
                frm.TAB_Specs.SelectedTab = frm.TAB_Junctions
                frm.TVW_Junctions.SelectedNode = frm.TVW_Junctions.Nodes.Find("C1", True)(0)
                frm.BTN_NewJctCost.PerformClick()
                frm.GRD_JctCosts.StartEditing(7, 1)
                frm.GRD_JctCosts.EditText = "450"
                GetType(C1.Win.C1FlexGrid.C1FlexGridBase).GetMethod("FinishEdit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.GRD_JctCosts, {True})
                frm.TXT_Description.Text = "Euro Costs"
                frm.BTN_Save.PerformClick()
                frm.BTN_Close.PerformClick()
            End Sub)
        Dialogs.Answer(Of DatabaseSelectionForm)(Sub(frm)
                                                     frm.LST_Databases.SelectedIndex = frm.LST_Databases.FindStringExact(COMPDATA.DatabaseObj(2).Description)
                                                     frm.BTN_Select.PerformClick()
                                                 End Sub)
        Dialogs.AnswerFile(TempFile("Euro Costs.cst"))
        Dialogs.AnswerMessage(DialogResult.Yes)
        FORMMDI.MNU_DatabaseCostDatabaseCreate()
        Dialogs.Messages.Clear()
        FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelCostReportOnly)
        Dialogs.Answer(Of OptimizationControlForm)(Sub(frm)
                                                       frm.OPT_Optimize_CalculateCosts.Checked = True
                                                       frm.LST_Objectives.SetItemChecked(0, True) ' Material
                                                       frm.BTN_OK.PerformClick()
                                                   End Sub)
        FORMMDI.MNU_AnalysisOptimization()
        JctObj(J).JPresKnown.OptimizeFlag = optlevelEnum.optlevelCostReportOnly
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("Euro;U.S. Dollars", MoneyList)
        Assert.Equal("Total of All Model Costs = 495  U.S. Dollars", FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Last().ToString())
    End Sub

    ' Options, Show/Hide Unit Items, Monetary Units: a custom unit made there and set as the
    ' default is read back at the next start onto its own unit.
    <Fact>
    Public Sub CustomUnitSetAsDefaultIsReadBackAtStart()
        Dim Ini As String = IO.File.ReadAllText(INI_FileName)
        Dim EditShown As String = Nothing
        Dim MenuClick As Action(Of OptionsUnitItems, ToolStripItem) = Sub(U, Item) GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(U.mCustomUnit, {New ToolStripItemClickedEventArgs(Item)})
        Try
            For Each Start As Integer In {1, 2}
                Dialogs.Answer(Of UserOptionsForm)(
                    Sub(f)
                        f.TVW_Options.SelectedNode = f.TVW_Options.Nodes.Find("UnitsItemsKey", True)(0)
                        Dim U As OptionsUnitItems = f.PNL_UserOptionControlFrame.Controls.OfType(Of OptionsUnitItems)().First()
                        U.LST_UnitFamily.SelectedIndex = U.LST_UnitFamily.AFTListGetIndex(MONETARY_UNITS)
                        If Start = 1 Then
                            Dialogs.Answer(Of CustomUnitForm)(Sub(c)
                                                                  c.TXT_Name.Text = "Euro"
                                                                  c.TXT_Multiply.Text = "1.25"
                                                                  c.BTN_OK.PerformClick()
                                                              End Sub)
                            MenuClick(U, U.mCustomUnitNew)
                            Dialogs.AnswerMessage(DialogResult.Yes)
                            f.BTN_SetAsDefault.PerformClick()
                        Else
                            U.LST_UnitsUsed.SelectedIndex = U.LST_UnitsUsed.AFTListGetIndex("Euro")
                            Dialogs.Answer(Of CustomUnitForm)(Sub(c)
                                                                  EditShown = c.TXT_Name.Text & " " & c.TXT_Multiply.Text
                                                                  c.BTN_Cancel.PerformClick()
                                                              End Sub)
                            MenuClick(U, U.mCustomUnitEdit)
                        End If
                        f.BTN_OK.PerformClick()
                    End Sub)
                WorkspaceScenarioTests.ClickCommand(FORMMenus.tb_Tools_Options)
                ' The program closed and started again.
                If Start = 1 Then CloseMainWindow() : OpenMainWindow()
            Next
        Finally
            IO.File.WriteAllText(INI_FileName, Ini)
        End Try
        Assert.Equal("Euro 1.25", EditShown)
        With UnitFamily(MONETARY_UNITS)
            Assert.Equal(1.0, .UnitType(.GetCustomIndex("U.S. Dollars")).ConvertMultiply)
        End With
    End Sub

    ' Database, Cost Database, New for the internal database, Pipe Materials: Steel - ANSI 1 inch
    ' costs 9.35 and 2 inch 18.4 dollars per length (feet), typed in the grid. Export of the
    ' material, with the Installation column hidden by the grid's right-press menu, writes a
    ' workbook: 4 header rows, the shown categories on row 5, then per size its row for all types
    ' with the typed cost, and a row for each of its types.
    <Fact>
    Public Sub PipeMaterialCostsTypedInTheCostDatabaseWindowAreExported()
        Dim Book As String = TempFile("Material Costs.xlsx")
        OpenCostDatabaseWindow(
            Sub(frm)
                Dim Steel As TreeNode = frm.TVW_Materials.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Steel - ANSI")
                TypeLengthCost(frm, Steel.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "1 inch"), "9.35")
                TypeLengthCost(frm, Steel.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "2 inch"), "18.4")
                frm.TVW_Materials.SelectedNode = Steel
                Dialogs.Answer(Of ExcelExportForm)(
                    Sub(f)
                        HideExportColumn(f, "Installation")
                        Dialogs.AnswerFile(Book)
                        f.BTN_Export.PerformClick()
                    End Sub)
            End Sub)
        Assert.Equal("Cost data has been exported to '" & Book & "'", Dialogs.Messages.First())
        Dim Sheet As Microsoft.Office.Interop.Excel.Worksheet = New Microsoft.Office.Interop.Excel.Application().Workbooks.Open(Book).Worksheets(1)
        Dim Rows As IEnumerable(Of String) = {5, 6, 9}.Select(Function(r) String.Join("|", Enumerable.Range(1, 6).Select(Function(c) CStr(Sheet.Cells(r, c).Value))))
        Assert.Equal({"Material Name|Size|Type|Material|Maintenance|", "Steel - ANSI|1 inch|all types|9.35||", "Steel - ANSI|2 inch|all types|18.4||"}, Rows)
    End Sub

    ' Steel - ANSI's costs typed for all sizes (5 dollars a foot) and for 2 inch (18.4), exported,
    ' then read back with Material Import into a cost database made New for the internal
    ' database: its 2 inch and Steel - ANSI nodes show them, and saved, available and connected it
    ' prices pipe 1 (Steel - ANSI 2 inch Schedule 40, 1000 ft), which both costs fit, in the cost
    ' report at (18.4 + 5) x 1000 = 23,400 dollars.
    <Fact>
    Public Sub PipeMaterialCostsExportedAreImportedIntoANewCostDatabase()
        BuildTwoPressureModel()
        PipeObj(1).Material = "Steel - ANSI"
        PipeObj(1).Size = "2 inch"
        PipeObj(1).MaterialType = "Schedule 40"
        Dim Book As String = TempFile("Material Costs.xlsx")
        OpenCostDatabaseWindow(
            Sub(frm)
                Dim Steel As TreeNode = frm.TVW_Materials.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Steel - ANSI")
                TypeLengthCost(frm, Steel, "5")
                TypeLengthCost(frm, Steel.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "2 inch"), "18.4")
                frm.TVW_Materials.SelectedNode = Steel
                Dialogs.Answer(Of ExcelExportForm)(Sub(f)
                                                       Dialogs.AnswerFile(Book)
                                                       f.BTN_Export.PerformClick()
                                                   End Sub)
            End Sub)
        Dim Shown As String = ""
        OpenCostDatabaseWindow(
            Sub(frm)
                Dialogs.AnswerFile(Book)
                frm.BTN_MaterialImport.PerformClick()
                frm.TVW_Materials.SelectedNode = frm.TVW_Materials.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Steel - ANSI").Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "2 inch")
                Shown = frm.GRD_MaterialCosts.TextMatrix(7, 1)
                frm.TVW_Materials.SelectedNode = frm.TVW_Materials.SelectedNode.Parent
                Shown &= "|" & frm.GRD_MaterialCosts.TextMatrix(7, 1)
                frm.TXT_Description.Text = "Imported Costs"
                Dialogs.AnswerFile(TempFile("Imported Costs.cst"))
                Dialogs.AnswerMessage(DialogResult.Yes)
                frm.BTN_Save.PerformClick()
            End Sub, Export:=False)
        Assert.Equal("18.4|5", Shown)
        Dialogs.Messages.Clear()
        FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelCostReportOnly)
        Dialogs.Answer(Of OptimizationControlForm)(Sub(frm)
                                                       frm.OPT_Optimize_CalculateCosts.Checked = True
                                                       frm.LST_Objectives.SetItemChecked(0, True) ' Material
                                                       frm.BTN_OK.PerformClick()
                                                   End Sub)
        FORMMDI.MNU_AnalysisOptimization()
        PipeObj(1).OptimizeFlag = optlevelEnum.optlevelCostReportOnly
        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("Total of All Model Costs = 23,400  U.S. Dollars", FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Last().ToString())
    End Sub

    ' The same export with every column hidden by the right-press menu: Export tells the user to
    ' show at least one category and writes nothing.
    <Fact>
    Public Sub PipeMaterialExportWithEveryColumnHiddenAsksForOne()
        Dim Book As String = TempFile("Material Costs.xlsx")
        OpenCostDatabaseWindow(
            Sub(frm)
                Dialogs.Answer(Of ExcelExportForm)(
                    Sub(f)
                        For Each Category As String In {"Material Name", "Size", "Type", "Material", "Installation", "Maintenance"}
                            HideExportColumn(f, Category)
                        Next
                        f.BTN_Export.PerformClick()
                        f.BTN_Cancel.PerformClick()
                    End Sub)
            End Sub)
        Assert.Equal("You must select at least one category to be displayed.", Dialogs.Messages.First())
        Assert.False(IO.File.Exists(Book))
    End Sub

    ' Database, Cost Database, New for the internal database, its Pipe Materials tab; Act, then
    ' Export unless told not, and Close (an offer to save answered OK, which saves nothing).
    Friend Shared Sub OpenCostDatabaseWindow(ByVal Act As Action(Of CostDatabaseForm), Optional ByVal Export As Boolean = True)
        Dialogs.Answer(Of CostDatabaseForm)(
            Sub(frm)
                frm.BTN_New.PerformClick()
                frm.TAB_Specs.SelectedTab = frm.TAB_PipeMaterials
                Act(frm)
                If Export Then frm.BTN_MaterialExport.PerformClick()
                frm.BTN_Close.PerformClick()
            End Sub)
        Dialogs.Answer(Of DatabaseSelectionForm)(Sub(frm)
                                                     frm.LST_Databases.SelectedIndex = frm.LST_Databases.FindStringExact(COMPDATA.DatabaseObj(1).Description)
                                                     frm.BTN_Select.PerformClick()
                                                 End Sub)
        FORMMDI.MNU_DatabaseCostDatabaseCreate()
    End Sub

    ' The export window's right-press on its grid, then the menu's item Category: that column hidden.
    Private Shared Sub HideExportColumn(ByVal f As ExcelExportForm, ByVal Category As String)
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.GRD_DisplayOrder, {New MouseEventArgs(MouseButtons.Right, 1, 20, 10, 0)})
        For Each Item As ToolStripItem In f.MNU_GridContextMenu.Items.Cast(Of ToolStripItem).Where(Function(i) i.Text = Category).ToArray()
            Item.PerformClick()
        Next
    End Sub

    ' Node selected, New material cost, its Per row set to Length and its cost row to Cost.
    Friend Shared Sub TypeLengthCost(ByVal frm As CostDatabaseForm, ByVal Node As TreeNode, ByVal Cost As String)
        frm.TVW_Materials.SelectedNode = Node
        frm.BTN_NewMaterialCost.PerformClick()
        frm.GRD_MaterialCosts.StartEditing(8, 1)
        Dim CostPer As ComboBox = CType(frm.GRD_MaterialCosts.Editor, ComboBox)
        CostPer.SelectedIndex = CostPer.FindStringExact("Length")
        CostPer.DroppedDown = False
        frm.GRD_MaterialCosts.StartEditing(7, 1)
        frm.GRD_MaterialCosts.EditText = Cost
        frm.GRD_MaterialCosts.FinishEditing(True)
    End Sub

    ' Tools, Options, Preferred Units: Metric chosen over the U.S. units shows the metric ones in
    ' the grid (Area meters2, Density kg/m3) that it sets (the grid kept feet2 and lbm/ft3).
    <Fact>
    Public Sub PreferredUnitsGridShowsTheUnitsOfTheChosenSystem()
        Dim Shown As String = Nothing
        Dialogs.Answer(Of UserOptionsForm)(
            Sub(f)
                f.TVW_Options.SelectedNode = f.TVW_Options.Nodes.Find("UnitsSystemKey", True)(0)
                Dim U As OptionsUnitSystem = f.PNL_UserOptionControlFrame.Controls.OfType(Of OptionsUnitSystem)().First()
                U.OPT_UnitSystem_US.Checked = True
                U.OPT_UnitSystem_Metric.Checked = True
                With U.GRD_PreferredUnits
                    Shown = String.Join(";", Enumerable.Range(1, .Rows - 1).Select(Function(r) .TextMatrix(r, 0) & "=" & .TextMatrix(r, 1)).Where(Function(t) t.StartsWith("Area=") OrElse t.StartsWith("Density=")))
                End With
                f.BTN_Cancel.PerformClick()
            End Sub)
        WorkspaceScenarioTests.ClickCommand(FORMMenus.tb_Tools_Options)
        Assert.Equal("Area=meters2;Density=kg/m3", Shown)
    End Sub

    ' Automated sizing with an engineering objective: J1's window lists on its cost tab only the
    ' notice that the engineering parameters are calculated internally (the list stayed empty).
    <Fact>
    Public Sub JunctionCostListUnderAnEngineeringObjectiveShowsItsNotice()
        BuildTwoPressureModel()
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering
        Dim Listed As String() = Nothing
        Dialogs.Answer(Of PressureJctForm)(Sub(f)
                                               Listed = f.LST_CostsInfo.Items.Cast(Of Object).Select(Function(i) f.LST_CostsInfo.GetItemText(i)).ToArray()
                                               f.BTN_Cancel.PerformClick()
                                           End Sub)
        FORMWorkspace.WorkspaceJctIndex = JctIndexFromTag(1)
        OpenSpecWindow()
        Assert.Equal({"***** Engineering Parameters Calculated Internally *****"}, Listed)
    End Sub


End Class
