' The output and model data windows after a solved model, driven from the main window.
Public Class GraphOutputTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    <Fact>
    Public Sub OutputControlRemovesAColumnFromThePipeTable()
        BuildTwoPressureModel()
        FORMMDI.MNU_AnalysisRun()
        Dim ColsBefore As Integer = FORMOutput.GRD_PipeOutput.Cols
        Dim ShownBefore As Integer
        Dialogs.Answer(Of OutputPreferenceForm)(
            Sub(frm)
                ShownBefore = frm.GRD_OutputTypeParamsShown.Rows
                ' The first parameter shown, picked in the list and removed.
                frm.GRD_OutputTypeParamsShown.Row = 1
                frm.GRD_OutputTypeParamsShown.IsSelected(1) = True
                frm.BTN_RemoveOutputParam.PerformClick()
                Assert.Equal(ShownBefore - 1, frm.GRD_OutputTypeParamsShown.Rows)
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_AnalysisOutput()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(2, FORMOutput.GRD_PipeOutput.Rows)
        Assert.Equal(ColsBefore - 1, FORMOutput.GRD_PipeOutput.Cols)
    End Sub

    <Fact>
    Public Sub ModelDataShowsThePipeInput()
        BuildTwoPressureModel()
        FORMMDI.MNU_AnalysisRun()
        Dialogs.Answer(Of InputPreferenceForm)(Sub(frm) frm.BTN_OK.PerformClick())
        FORMMDI.MNU_ViewModelData()
        FORMMDI.SetActiveForm(FORMInput)
        Assert.Equal(PrimaryWindowEnum.MODEL_DATA_WINDOW, FORMMDI.PrimaryWindowActive)
        Assert.Empty(Dialogs.Messages)
        With FORMInput.GRD_PipeInput
            Assert.Equal(2, .Rows)
            Dim Cells As New List(Of String)
            For Col As Integer = 0 To .Cols - 1
                Cells.Add(.TextMatrix(1, Col))
            Next
            Assert.Equal("1", Cells(0))
            Assert.Contains("1000", Cells)
        End With
    End Sub

    <Fact>
    Public Sub ProfileGraphOfAPipeFromTheGraphPanel()
        BuildTwoPressureModel()
        FORMMDI.MNU_AnalysisRun()
        FORMMDI.SetActiveForm(FormGraphTabber)
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_Profile
            .chklst_ProfilePipes.SetItemChecked(0, True)
            ' The parameter tree starts with one ticked graph, of static pressure.
            Assert.True(.tvw_ProfileParameters.tvw_Params.Nodes(0).Checked)
            .btn_Apply.PerformClick()
            Assert.Equal("", .lbl_Error.Text)
        End With
        Assert.Empty(Dialogs.Messages)
        ' Static pressure from the inlet (14.8 psia) to the outlet (14.7 psia) along the 1000 ft pipe.
        Dim Points As New List(Of DevExpress.XtraCharts.SeriesPoint)(FORMGraph.GRA_Data.Series(0).Points.Cast(Of DevExpress.XtraCharts.SeriesPoint)())
        Assert.InRange(Points.First().Values(0), 14.79, 14.81)
        Assert.InRange(Points.Last().Values(0), 14.69, 14.71)
        Assert.Equal(1000.0, Points.Last().NumericalArgument, 1)
    End Sub

    ''' <summary>
    ''' Three assigned pressures (16, 15 and 14.7 psia, 68 deg. F) around a branch, joined by three
    ''' pipes of 0.1 ft inside diameter (1000 ft in, 1000 ft and 700 ft out), with air; then a run.
    ''' By hand (isothermal flow, smooth pipes, viscosity 1.2E-5 lbm/ft-s): the branch at 15.09 psia,
    ''' 0.0119 lbm/s in pipe 1, 0.0031 and 0.0088 lbm/s in pipes 2 and 3.
    ''' </summary>
    Private Shared Sub RunBranchModel()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 1, 100, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.BRANCH, 2, 300, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 3, 500, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 4, 300, 300))
        Assert.Equal("", Api.AFTAPIAddPipe(1, 1, 2))
        Assert.Equal("", Api.AFTAPIAddPipe(2, 2, 3))
        Assert.Equal("", Api.AFTAPIAddPipe(3, 2, 4))
        AutoConnectAll(False)
        For Each Jct As Object() In {New Object() {1, 16.0!}, New Object() {3, 15.0!}, New Object() {4, 14.7!}}
            With JctObj(JctIndexFromTag(CInt(Jct(0))))
                .JPresKnown.Pressure = CSng(Jct(1))
                .JPresKnown.PressureUnits = "psia"
                .JPresKnown.Temperature = 68
                .JPresKnown.TemperatureUnits = "deg. F"
                .IsJctDefined(False, False)
            End With
        Next
        JctObj(JctIndexFromTag(2)).IsJctDefined(False, False)
        For Each P As Object() In {New Object() {1, 1000.0!}, New Object() {2, 1000.0!}, New Object() {3, 700.0!}}
            With PipeObj(PipeIndexFromTag(CInt(P(0))))
                .LengthUnits = "feet"
                .AddLengthSegment(CSng(P(1)))
                .IDUnits = "feet"
                .ID = 0.1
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
        Assert.InRange(PipeResults(1).Mdot, 0.0119 * 0.98, 0.0119 * 1.02)
    End Sub

    ' A press and release of Button (the left) on a cell of the grid, near its left edge or, AtRight,
    ' its right edge (a cell button), as the mouse gives them.
    Friend Shared Sub ClickCell(ByVal Grid As Control, ByVal Row As Integer, ByVal Col As Integer, Optional ByVal Button As MouseButtons = MouseButtons.Left, Optional ByVal AtRight As Boolean = False)
        Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim Cell As Drawing.Rectangle = CType(GetType(C1.Win.C1FlexGrid.C1FlexGridBase).GetMethod("CellRect", Flags).Invoke(Grid, {Row, Col}), Drawing.Rectangle)
        Dim Mouse As New MouseEventArgs(Button, 1, If(AtRight, Cell.Right - 3, Cell.X + 3), Cell.Y + 3, 0)
        For Each Handler As String In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
            Grid.GetType().GetMethod(Handler, Flags).Invoke(Grid, {Mouse})
        Next
    End Sub

    Friend Shared Function ColumnOf(ByVal Grid As RENVEVIAGrid, ByVal Header As String) As Integer
        Return Enumerable.Range(1, Grid.Cols - 1).First(Function(c) Grid.TextMatrix(0, c).Replace(vbCrLf, " ").StartsWith(Header))
    End Function

    ' Pipe 1: 0.01194 lbm/s x 3600 = 42.98 lbm/hr. Junction 1 at 16 psia x 6.8948 = 110.3 kPa.
    <Fact>
    Public Sub DoubleClickOnAnOutputColumnHeaderChangesItsUnits()
        RunBranchModel()
        FORMMDI.SetActiveForm(FORMOutput)
        For Each Table As Object() In {New Object() {FORMOutput.GRD_PipeOutput, "Mass Flow Rate", "lbm/hr"}, New Object() {FORMOutput.GRDLST_JunctionOutput(0), "P Stag. In", "kPa"}}
            Dim Grid As RENVEVIAGrid = CType(Table(0), RENVEVIAGrid)
            Dim Col As Integer = ColumnOf(Grid, CStr(Table(1)))
            Dialogs.Answer(Of UnitChangeForm)(Sub(frm)
                                                  frm.LST_Units.SelectedIndex = frm.LST_Units.Items.Cast(Of Object).ToList().FindIndex(Function(u) u.ToString() = CStr(Table(2)))
                                                  frm.BTN_OK.PerformClick()
                                              End Sub)
            ClickCell(Grid, 0, Col)
            Grid.GetType().GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grid, {EventArgs.Empty})
            Assert.EndsWith("(" & CStr(Table(2)) & ")", Grid.TextMatrix(0, Col))
        Next
        Assert.Empty(Dialogs.Messages)
        Assert.InRange(CDbl(FORMOutput.GRD_PipeOutput.TextMatrix(1, ColumnOf(FORMOutput.GRD_PipeOutput, "Mass Flow Rate"))), PipeResults(1).Mdot * 3600 - 0.01, PipeResults(1).Mdot * 3600 + 0.01)
        Assert.Equal(110.3, CDbl(FORMOutput.GRDLST_JunctionOutput(0).TextMatrix(1, ColumnOf(FORMOutput.GRDLST_JunctionOutput(0), "P Stag. In"))), 1)
    End Sub

    ' Static pressure in: junction 4 (14.70 psia) < 3 (15.00) < 2 (15.08) < 1 (16.00); sorted
    ' again, the other way.
    <Fact>
    Public Sub SortTableByOrdersTheJunctionTableByTheSelectedColumn()
        RunBranchModel()
        FORMMDI.SetActiveForm(FORMOutput)
        Dim Grid As RENVEVIAGrid = FORMOutput.GRDLST_JunctionOutput(0)
        ClickCell(Grid, 1, ColumnOf(Grid, "P Static In"))
        Dim Numbers = Function() String.Join(",", Enumerable.Range(1, Grid.Rows - 1).Select(Function(r) Grid.TextMatrix(r, 0)))
        FORMMenus.tb_Output_SortOutput.PerformClick()
        Assert.Equal("4,3,2,1", Numbers())
        Assert.Equal({0, 4, 3, 2, 1}, JctOutputOrder)
        FORMMenus.tb_Output_SortOutput.PerformClick()
        Assert.Equal("1,2,3,4", Numbers())
    End Sub

    ' Sorted by static pressure in (4, 3, 2, 1), then P Stag. In changed to kPa: the Assigned
    ' Pressure page's junction 1 shows 16 psia x 6.8948 = 110.3 kPa, junction 4 14.7 x 6.8948 = 101.4.
    <Fact>
    Public Sub UnitChangeAfterASortWritesEachJunctionsRowOfItsTypedPage()
        RunBranchModel()
        FORMMDI.SetActiveForm(FORMOutput)
        Dim Grid As RENVEVIAGrid = FORMOutput.GRDLST_JunctionOutput(0)
        ClickCell(Grid, 1, ColumnOf(Grid, "P Static In"))
        FORMMenus.tb_Output_SortOutput.PerformClick()
        Dim Col As Integer = ColumnOf(Grid, "P Stag. In")
        Dialogs.Answer(Of UnitChangeForm)(Sub(frm)
                                              frm.LST_Units.SelectedIndex = frm.LST_Units.Items.Cast(Of Object).ToList().FindIndex(Function(u) u.ToString() = "kPa")
                                              frm.BTN_OK.PerformClick()
                                          End Sub)
        ClickCell(Grid, 0, Col)
        Grid.GetType().GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grid, {EventArgs.Empty})
        With FORMOutput.GRDLST_JunctionOutput(JunctionTypeEnum.PRESSURE_KNOWN)
            Dim Row = Function(Jct As String) Enumerable.Range(1, .Rows - 1).First(Function(r) .TextMatrix(r, 0) = Jct)
            Assert.Equal(110.3, CDbl(.TextMatrix(Row("1"), Col)), 1)
            Assert.Equal(101.4, CDbl(.TextMatrix(Row("4"), Col)), 1)
        End With
    End Sub

    <Fact>
    Public Sub CopyWithTheOutputWindowActiveCopiesTheTableInFocus()
        RunBranchModel()
        FORMMDI.SetActiveForm(FORMOutput)
        ClickCell(FORMOutput.GRDLST_JunctionOutput(0), 1, 1)
        Clipboard.Clear()
        FORMMDI.MNU_EditCopy()
        Dim Lines As String() = Clipboard.GetText().TrimEnd().Split(CChar(vbLf)).Select(Function(l) l.TrimEnd(CChar(vbCr))).ToArray()
        ' A heading line and the four junctions, junction 1 at 16 psia.
        Assert.Equal(5, Lines.Length)
        Assert.StartsWith("Jct" & vbTab, Lines(0))
        Assert.Contains("16.0000", Lines(1).Split(CChar(vbTab)))
    End Sub

    <Fact>
    Public Sub SaveOutputAsWithTheDefaultSectionsWritesTheTables()
        RunBranchModel()
        FORMMDI.SetActiveForm(FORMOutput)
        Dim OutFile As String = TempFile("Branch.dat")
        Dialogs.AnswerFile(OutFile)
        FORMMDI.MNU_FileSaveOutputToFileAs()
        Dim Text As String = IO.File.ReadAllText(OutFile)
        For Each Section As String In {"*** General", "*** Pipe Output Table", "*** All Junction Table", "*** Branch Table", "*** Assigned Pressure Table"}
            Assert.Contains(Section, Text)
        Next
        ' Pipe 3 leaves the branch (15.08 psia) for the 14.7 psia outlet.
        Assert.Contains(IO.File.ReadAllLines(OutFile), Function(l) l.TrimStart().StartsWith("3 ") AndAlso l.Contains("14.7000"))
    End Sub

    ' The two-pressure model (14.8 and 14.7 psia) saved and run as a batch: its .dat holds the
    ' pipe table, the pipe's row with its 0.1 psid stagnation pressure drop, and the junctions.
    <Fact>
    Public Sub BatchRunWritesTheOutputTablesToTheDatFile()
        BuildTwoPressureModel()
        Dim ModelFile As String = TempFile("BatchTables.aro")
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileSaveAs()
        Dialogs.Answer(Of BatchManagerForm)(Sub(frm)
                                                frm.LST_Models.Items.Add(ModelFile)
                                                frm.BTN_Run.PerformClick()
                                                frm.BTN_Close.PerformClick()
                                            End Sub)
        FORMMDI.MNU_FileBatch()
        Dim Lines As String() = IO.File.ReadAllLines(IO.Path.ChangeExtension(ModelFile, ".dat"))
        Assert.Contains(Lines, Function(l) l.StartsWith("*** Pipe Output Table"))
        Assert.Contains(Lines, Function(l) l.TrimStart().StartsWith("1 ") AndAlso l.Contains("0.1000"))
        Assert.Contains(Lines, Function(l) l.TrimStart().StartsWith("2 ") AndAlso l.Contains("14.7000"))
    End Sub

    ' The two-pressure model saved in a folder of its own and run as a time simulation (behind
    ' the module's check): its steps are written to Beside_1.out beside the model.
    <Fact>
    Public Sub TimeSimulationWritesItsOutFileBesideTheModel()
        BuildTwoPressureModel()
        Dim Folder As String = IO.Path.Combine(TempFolder, "Beside")
        If IO.Directory.Exists(Folder) Then IO.Directory.Delete(Folder, True)
        Dialogs.AnswerFile(IO.Path.Combine(IO.Directory.CreateDirectory(Folder).FullName, "Beside.aro"))
        FORMMDI.MNU_FileSaveAs()
        XTSEnabled = True
        Try
            FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS
            With TransientControl
                .StartTime = 0 : .StopTime = 1 : .TimeStep = 0.5 : .Frequency = 1
            End With
            FORMMDI(ChecklistEnum.checkListTransientControl) = True
            FORMMDI.MNU_AnalysisRun()
        Finally
            XTSEnabled = False
            TransOutFile.CloseFile(False)
        End Try
        Assert.True(IO.File.Exists(IO.Path.Combine(Folder, "Beside_1.out")))
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' RunBranchModel as a time simulation (0 to 1 s by 0.5 s, its pressures held), then the
    ' Transient tab with pipes 1 and 2 ticked and Mass Flow Rate picked: each line is named in the
    ' legend by its pipe and the parameter, as the graph's titles name its columns (it read "Series
    ' 0", "Series 1"), and carries its own pipe's flow. Hand (isothermal, smooth, mu 1.2185E-5
    ' lbm/ft-s, f straight from 64/2300 to Colebrook's at Re 4000 in between): the branch at 15.085
    ' psia, 0.011940 lbm/s in pipe 1 (Re 12,476), 0.0032450 lbm/s in pipe 2 (Re 3,391).
    <Fact>
    Public Sub GraphAgainstTimeNamesEachLineByItsPipe()
        RunBranchModel()
        XTSEnabled = True
        Try
            Dialogs.Answer(Of TransientControlForm)(Sub(f)
                                                       f.TXT_StopTime.Text = "1"
                                                       f.TXT_TimeStep.Text = "0.5"
                                                       f.BTN_OK.PerformClick()
                                                   End Sub)
            FORMMDI.MNU_AnalysisTime()
            FORMMDI.MNU_AnalysisRun()
            FORMMDI.SetActiveForm(FormGraphTabber)
            FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
            With FORMGraphData
                .tab_Specs.SelectedTabPage = .tab_XTS
                .chklst_XTSObjects.SetItemChecked(0, True)
                .chklst_XTSObjects.SetItemChecked(1, True)
                Dim Tree As DevExpress.XtraTreeList.TreeList = .tvw_XTSParameters.tvw_Params
                Tree.FocusedNode = Tree.Nodes(0)
                GetType(DevExpress.XtraTreeList.TreeList).GetMethod("ShowEditorAt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Tree, {Tree.Nodes(0), .tvw_XTSParameters.clParameter})
                Dim Editor As ComboBox = CType(Tree.ActiveEditor, ComboBox)
                Editor.SelectedIndex = Editor.Items.Cast(Of Object).ToList().FindIndex(Function(i) Editor.GetItemText(i) = "Mass Flow Rate")
                Tree.CloseEditor()
                .btn_Apply.PerformClick()
            End With
        Finally
            XTSEnabled = False
            TransOutFile.CloseFile(False)
        End Try
        Assert.Empty(Dialogs.Messages)
        Dim Lines = FORMGraph.GRA_Data.Series.Cast(Of DevExpress.XtraCharts.Series)().ToList()
        Assert.Equal({"Mass Flow Rate - Pipe 1", "Mass Flow Rate - Pipe 2"}, Lines.Select(Function(s) s.LegendText))
        Assert.InRange(Lines(0).Points(0).Values(0), 0.01194 * 0.99, 0.01194 * 1.01)
        Assert.InRange(Lines(1).Points(0).Values(0), 0.003245 * 0.99, 0.003245 * 1.01)
    End Sub

    ' RunBranchModel as a time simulation (0 to 1 s by 0.5 s), pipe 1's Mass Flow Rate graphed
    ' against time from 0.5 to 1 s (user specified) and kept as Flow, the time boxes then typed
    ' over with 0 and 0.5, and Flow opened again from the graph list: its boxes read its own 0.5
    ' and 1 s, and its line starts at 0.5 s (the time steps 0.5 and 1 s).
    <Fact>
    Public Sub GraphAgainstTimeOpenedFromTheListTakesItsOwnTimes()
        RunBranchModel()
        XTSEnabled = True
        Try
            Dialogs.Answer(Of TransientControlForm)(Sub(f)
                                                       f.TXT_StopTime.Text = "1"
                                                       f.TXT_TimeStep.Text = "0.5"
                                                       f.BTN_OK.PerformClick()
                                                   End Sub)
            FORMMDI.MNU_AnalysisTime()
            FORMMDI.MNU_AnalysisRun()
            FORMMDI.SetActiveForm(FormGraphTabber)
            FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
            Dim Start As Date = Now
            While FormGraphGuide Is Nothing AndAlso Now < Start.AddSeconds(5)
                Application.DoEvents()
            End While
            With FORMGraphData
                .tab_Specs.SelectedTabPage = .tab_XTS
                .chklst_XTSObjects.SetItemChecked(0, True)
                .opt_XTSTimeRange_UserSpecified.Checked = True
                .txt_XTSTimeRangeStart.Text = "0.5"
                .txt_XTSTimeRangeStop.Text = "1"
                .btn_Apply.PerformClick()
                Dialogs.Answer(Of NameForm)(Sub(f)
                                                f.TXT_Name.Text = "Flow"
                                                f.DialogResult = DialogResult.OK
                                            End Sub)
                FORMMenus.tb_gr_Create.PerformClick()
                .txt_XTSTimeRangeStart.Text = "0"
                .txt_XTSTimeRangeStop.Text = "0.5"
                With FORMMDI.GraphList.lst_Current
                    .SelectedNode = .Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Flow")
                    GetType(TreeView).GetMethod("OnNodeMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(FORMMDI.GraphList.lst_Current, {New TreeNodeMouseClickEventArgs(.SelectedNode, MouseButtons.Left, 2, 0, 0)})
                End With
                Assert.Equal({"0.5", "1"}, {.txt_XTSTimeRangeStart.Text, .txt_XTSTimeRangeStop.Text})
            End With
        Finally
            XTSEnabled = False
            TransOutFile.CloseFile(False)
        End Try
        Assert.Equal(0.5, FORMGraph.GRA_Data.Series(0).Points(0).NumericalArgument, 3)
    End Sub

    ' Mass flow along pipes 1 and 2: 0.0119 lbm/s over the first 1000 ft, 0.0031 lbm/s over the next.
    <Fact>
    Public Sub GraphSetMadeSelectedAndAppliedAfterTheStart()
        RunBranchModel()
        FORMMDI.SetActiveForm(FormGraphTabber)
        Dialogs.Answer(Of NameForm)(Sub(frm)
                                        frm.TXT_Name.Text = "Flow"
                                        frm.DialogResult = DialogResult.OK
                                    End Sub)
        FORMMenus.tb_gr_Create.PerformClick()
        With FORMMDI.GraphList.lst_Current
            .SelectedNode = .Nodes(0).Nodes(0)
            Assert.Equal("Flow", .SelectedNode.Text)
        End With
        FORMMenus.tb_GR_SelectGraphData.PerformClick()
        Assert.Equal("Parameters", FORMMDIControls.MdiControlsGraph1.gp1.Text)
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_Profile
            .chklst_ProfilePipes.SetItemChecked(0, True)
            .chklst_ProfilePipes.SetItemChecked(1, True)
            ' Mass Flow Rate picked in the parameter cell of the first graph.
            Dim Tree As DevExpress.XtraTreeList.TreeList = .tvw_ProfileParameters.tvw_Params
            Tree.FocusedNode = Tree.Nodes(0)
            GetType(DevExpress.XtraTreeList.TreeList).GetMethod("ShowEditorAt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Tree, {Tree.Nodes(0), .tvw_ProfileParameters.clParameter})
            Dim Editor As ComboBox = CType(Tree.ActiveEditor, ComboBox)
            Editor.SelectedIndex = Editor.Items.Cast(Of Object).ToList().FindIndex(Function(i) Editor.GetItemText(i) = "Mass Flow Rate")
            Tree.CloseEditor()
            Assert.Equal("lbm/sec", Tree.Nodes(0).GetValue(.tvw_ProfileParameters.clUnitsDisp))
            .btn_Apply.PerformClick()
        End With
        Dim Points As New List(Of DevExpress.XtraCharts.SeriesPoint)(FORMGraph.GRA_Data.Series(0).Points.Cast(Of DevExpress.XtraCharts.SeriesPoint)())
        Assert.Equal(PipeResults(1).Mdot, Points.First().Values(0), 5)
        Assert.Equal(PipeResults(2).Mdot, Points.Last().Values(0), 5)
        FORMMenus.tb_gr_Load.PerformClick()
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' The pipes' and junctions' parameters of Graph Results' solution graphs.
    <Fact>
    Public Sub SolutionGraphParameterListsHoldMassFlowAndJunctionTemperatures()
        RunBranchModel()
        FORMMDI.SetActiveForm(FormGraphTabber)
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_Solutions
            Dim Names = Function() .chklst_SolutionsParameters.Items.Cast(Of Object).Select(Function(i) .chklst_SolutionsParameters.GetItemText(i)).ToList()
            .cmb_SolutionsParameter.SelectedIndex = 0
            .cmb_SolutionsComponentsFilter.SelectedIndex = 0
            Assert.Contains("Mass Flow Rate", Names())
            Assert.Contains("Velocity Inlet", Names())
            .cmb_SolutionsComponentsFilter.SelectedIndex = 1
            Assert.Contains("Temperature Static Inlet", Names())
            Assert.Contains("Temperature Stagnation Inlet", Names())
        End With
    End Sub

    ' Three pipes of 0.1 ft: 1000 + 1000 + 700 = 2700 ft, two of 1000 ft and one of 700 ft.
    <Fact>
    Public Sub BillOfMaterialsTotalsThePipesAndJunctions()
        RunBranchModel()
        Dim Lines As New List(Of String)
        Dialogs.Answer(Of BillForm)(Sub(frm)
                                        Lines.AddRange(frm.LST_Data.Items.Cast(Of Object).Select(Function(i) i.ToString()))
                                        frm.BTN_Cancel.PerformClick()
                                    End Sub)
        FORMMDI.MNU_FileBill()
        Assert.Contains("Number of Pipe Segments= 3", Lines)
        Assert.Contains("Total Length of Pipe= 2700 feet", Lines)
        Assert.Contains(vbTab & "1000 feet" & vbTab & "2", Lines)
        Assert.Contains(vbTab & "700 feet" & vbTab & "1", Lines)
        Assert.Equal("Total= 1", Lines(Lines.IndexOf("Branches") + 1))
    End Sub

    ' Pipe 1's mass flow, 0.0119 lbm/s, into A1 of Sheet1 and its units into B1.
    <Fact>
    Public Sub ExcelLinkExportWritesTheLinkedValues()
        RunBranchModel()
        Dim Book As String = TempFile("Link.xlsx")
        Dialogs.Answer(Of ExcelForm)(Sub(frm)
                                         frm.tb_Ex_NewLink.PerformClick()
                                         ' The new link's parameter, picked from its list.
                                         frm.GRD_ExportObjs.StartEditing(1, 4)
                                         frm.CMB_ComponentEditor.SelectedIndex = frm.CMB_ComponentEditor.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString().StartsWith("Mass Flow Rate"))
                                         GetType(ComboBox).GetMethod("OnDropDownClosed", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.CMB_ComponentEditor, {EventArgs.Empty})
                                         Dialogs.AnswerFile(Book)
                                         frm.tb_ex_Path.PerformClick()
                                         frm.tb_ex_export.PerformClick()
                                         frm.Close()
                                     End Sub)
        FORMMDI.MNU_FileExportInput()
        Dim Wb = New Microsoft.Office.Interop.Excel.Application().Workbooks.Open(Book)
        Dim Sheet As Microsoft.Office.Interop.Excel.Worksheet = Wb.Worksheets("Sheet1")
        Assert.Equal(PipeResults(1).Mdot, CDbl(Sheet.Range("A1").Value2), 6)
        Assert.Equal("lbm/sec", CStr(Sheet.Range("B1").Value2))
        Wb.Close(False)
    End Sub

    ' The graph toolbar's Cross Hair button, on a profile graph of pipe 1, turns the chart's cross hair on.
    <Fact>
    Public Sub CrossHairButtonOfTheGraphToolbarTurnsTheCrossHairOn()
        BuildTwoPressureModel()
        FORMMDI.MNU_AnalysisRun()
        FORMMDI.SetActiveForm(FormGraphTabber)
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_Profile
            .chklst_ProfilePipes.SetItemChecked(0, True)
            .btn_Apply.PerformClick()
        End With
        Dim Button As ToolStripItem = FORMGraph.tsb_Graph_Results.Items.Cast(Of ToolStripItem)().First(Function(i) TypeOf i.Tag Is C1.Win.C1Command.C1CommandLink AndAlso CType(i.Tag, C1.Win.C1Command.C1CommandLink).Command Is FORMGraph.tb_gr_CrossHair)
        Assert.Equal(DevExpress.Utils.DefaultBoolean.False, FORMGraph.GRA_Data.CrosshairEnabled)
        Button.PerformClick()
        Assert.Equal(DevExpress.Utils.DefaultBoolean.True, FORMGraph.GRA_Data.CrosshairEnabled)
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' A profile of pipe 1 shows its header, the Y axis titled with the parameter and its units and
    ' the one curve named after the parameter; a title typed in the box of the Format menu's
    ' X-Axis command keeps the axis's units, feet.
    <Fact>
    Public Sub ProfileGraphTitlesShowAndATypedXAxisTitleKeepsItsUnits()
        BuildTwoPressureModel()
        FORMMDI.MNU_AnalysisRun()
        FORMMDI.SetActiveForm(FormGraphTabber)
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_Profile
            .chklst_ProfilePipes.SetItemChecked(0, True)
            .btn_Apply.PerformClick()
        End With
        Assert.Equal(DevExpress.Utils.DefaultBoolean.True, FORMGraph.GraphHeader.Visibility)
        Assert.Equal(DevExpress.Utils.DefaultBoolean.True, FORMGraph.GraphAxisY.Title.Visibility)
        Assert.Equal("Pressure Static (psia)", FORMGraph.GraphAxisY.Title.Text)
        Assert.Equal({"Pressure Static"}, FORMGraph.GRA_Data.Series.Cast(Of DevExpress.XtraCharts.Series)().Where(Function(s) s.Visible AndAlso s.ShowInLegend).Select(Function(s) s.LegendText))
        Dim Links = Function(Items As ToolStripItemCollection, Cmd As C1.Win.C1Command.C1Command) Items.Cast(Of ToolStripItem)().First(Function(i) TypeOf i.Tag Is C1.Win.C1Command.C1CommandLink AndAlso CType(i.Tag, C1.Win.C1Command.C1CommandLink).Command Is Cmd)
        Dim Format As ToolStripDropDownItem = CType(Links(FORMGraph.tsb_Graph_Results.Items, FORMGraph.cmFormat), ToolStripDropDownItem)
        Links(Format.DropDownItems, FORMGraph.tb_Gr_FmtAxisX).PerformClick()
        Assert.Equal("Flow Length", FORMGraph.txtGr.Text)
        FORMGraph.txtGr.Text = "Distance"
        Assert.Equal("Distance (feet)", FORMGraph.GraphAxisX.Title.Text)
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' The X-Axis command of the Format menu on a profile of pipe 1 (0 to 1000 ft): with automatic
    ' scaling off, a maximum of 600 typed in its box is the axis's maximum.
    <Fact>
    Public Sub ATypedXAxisMaximumIsTheAxisMaximum()
        BuildTwoPressureModel()
        FORMMDI.MNU_AnalysisRun()
        FORMMDI.SetActiveForm(FormGraphTabber)
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_Profile
            .chklst_ProfilePipes.SetItemChecked(0, True)
            .btn_Apply.PerformClick()
        End With
        Dim Links = Function(Items As ToolStripItemCollection, Cmd As C1.Win.C1Command.C1Command) Items.Cast(Of ToolStripItem)().First(Function(i) TypeOf i.Tag Is C1.Win.C1Command.C1CommandLink AndAlso CType(i.Tag, C1.Win.C1Command.C1CommandLink).Command Is Cmd)
        Dim Format As ToolStripDropDownItem = CType(Links(FORMGraph.tsb_Graph_Results.Items, FORMGraph.cmFormat), ToolStripDropDownItem)
        Links(Format.DropDownItems, FORMGraph.tb_Gr_FmtAxisX).PerformClick()
        Assert.Equal(1000.0, CDbl(FORMGraph.txtMax.Text), 1)
        FORMGraph.chkAutoScale.Checked = False
        FORMGraph.txtMax.Text = "600"
        Assert.Equal(600.0, CDbl(FORMGraph.GraphAxisX.WholeRange.MaxValue))
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' A link to pipe 1, then pipe 1 deleted: File, Export Input opens again with the link kept,
    ' its pipe shown as P1 marked (*).
    <Fact>
    Public Sub ExcelLinkWindowOpensAfterTheLinkedPipeIsDeleted()
        RunBranchModel()
        Dialogs.Answer(Of ExcelForm)(Sub(frm)
                                         frm.tb_Ex_NewLink.PerformClick()
                                         frm.Close()
                                     End Sub)
        FORMMDI.MNU_FileExportInput()
        Assert.Equal("", New AFTAPI.AFTAPIService().AFTAPIRemoveObject(AFTAPI.ObjectType.Pipe, 1))
        Dim Tag As String = Nothing
        Dialogs.Answer(Of ExcelForm)(Sub(frm)
                                         Tag = frm.GRD_ExportObjs.TextMatrix(1, 3)
                                         frm.Close()
                                     End Sub)
        FORMMDI.MNU_FileExportInput()
        Assert.Equal("P1   (*)", Tag)
    End Sub

    ' The workbook picked first, then a link whose value cell is typed as C4: pipe 1's mass flow,
    ' 0.0119 lbm/s, lands in C4 of that workbook.
    <Fact>
    Public Sub ExcelLinkWritesTheTypedValueCellOfTheWorkbookPickedFirst()
        RunBranchModel()
        Dim Book As String = TempFile("Typed.xlsx")
        Dialogs.Answer(Of ExcelForm)(Sub(frm)
                                         Dialogs.AnswerFile(Book)
                                         frm.tb_ex_Path.PerformClick()
                                         frm.tb_Ex_NewLink.PerformClick()
                                         frm.GRD_ExportObjs.StartEditing(1, 4)
                                         frm.CMB_ComponentEditor.SelectedIndex = frm.CMB_ComponentEditor.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString().StartsWith("Mass Flow Rate"))
                                         GetType(ComboBox).GetMethod("OnDropDownClosed", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.CMB_ComponentEditor, {EventArgs.Empty})
                                         frm.GRD_ExportObjs.StartEditing(1, 6)
                                         frm.GRD_ExportObjs.Editor.Text = "C4"
                                         frm.GRD_ExportObjs.FinishEditing()
                                         frm.tb_ex_export.PerformClick()
                                         frm.Close()
                                     End Sub)
        FORMMDI.MNU_FileExportInput()
        Dim Wb = New Microsoft.Office.Interop.Excel.Application().Workbooks.Open(Book)
        Dim Sheet As Microsoft.Office.Interop.Excel.Worksheet = Wb.Worksheets("Sheet1")
        Assert.Equal(PipeResults(1).Mdot, CDbl(Sheet.Range("C4").Value2), 6)
        Assert.Null(Sheet.Range("A1").Value2)
        Wb.Close(False)
    End Sub

    ' Edit, Transfer Results to Initial after the branch model's run (RunBranchModel). Hand, more
    ' closely (isothermal flow, Colebrook, mu 1.2185E-5 lbm/ft-s, the three pipes solved together
    ' by bisection on the branch pressure): the branch at 15.0926 psia, pipe 1 0.011886 lbm/s (Re
    ' 12420, f 0.02918), pipe 3 0.008792 lbm/s (2 %, as pipe 2 flows at Re 3390, where the
    ' hand takes Colebrook); the branch window shows its initial pressure.
    <Fact>
    Public Sub TransferResultsToInitialSetsEachPipesFlowAndJunctionsPressure()
        RunBranchModel()
        FORMMDI.MNU_EditTransfer()
        Assert.InRange(PipeObj(PipeIndexFromTag(1)).InitialFlow, 0.011886 * 0.98, 0.011886 * 1.02)
        Assert.InRange(PipeObj(PipeIndexFromTag(3)).InitialFlow, 0.008792 * 0.98, 0.008792 * 1.02)
        Dim Shown As String = Nothing
        Dialogs.Answer(Of BranchForm)(Sub(f)
                                          Shown = f.TXT_InitialPressure.Text & " " & f.CMB_InitialPressureUnits.Text
                                          f.BTN_Cancel.PerformClick()
                                      End Sub)
        FORMWorkspace.WorkspaceJctIndex = JctIndexFromTag(2)
        OpenSpecWindow()
        Assert.EndsWith(" psia", Shown)
        Assert.InRange(CDbl(Shown.Split(" "c)(0)), 15.0926 - 0.01, 15.0926 + 0.01)
    End Sub

    ' The output control's Show Pipes/Jcts lists without pipe 2 and junction 3, a typed title and
    ' Use Exponent: the tables show pipes 1 and 3 and junctions 1, 2 and 4, the general list the
    ' title, and pipe 1's mass flow as d.dddE-02 lbm/s, within 1 % of the hand 0.011886 above.
    <Fact>
    Public Sub OutputControlShowsTheTickedObjectsTheTitleAndExponents()
        RunBranchModel()
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(frm)
                                                    frm.LST_ShowPipes.AFTListSetCheckedItem(PipeIndexFromTag(2), False)
                                                    frm.LST_ShowJcts.AFTListSetCheckedItem(JctIndexFromTag(3), False)
                                                    frm.TXT_Title.Text = "Branch study"
                                                    frm.CHK_UseExponent.Checked = True
                                                    frm.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()
        Assert.Empty(Dialogs.Messages)
        Dim Numbers = Function(Grid As RENVEVIAGrid) String.Join(",", Enumerable.Range(1, Grid.Rows - 1).Select(Function(r) Grid.TextMatrix(r, 0)))
        Assert.Equal("1,3", Numbers(FORMOutput.GRD_PipeOutput))
        Assert.Equal("1,2,4", Numbers(FORMOutput.GRDLST_JunctionOutput(0)))
        Assert.Contains("Title: Branch study", FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Select(Function(i) i.ToString()))
        Dim Flow As String = FORMOutput.GRD_PipeOutput.TextMatrix(1, ColumnOf(FORMOutput.GRD_PipeOutput, "Mass Flow Rate"))
        Assert.Matches("^\d\.\d{3}E-02$", Flow)
        Assert.InRange(CDbl(Flow), 0.011886 * 0.99, 0.011886 * 1.01)
    End Sub

    ' Picks the parameters Names of output type tab TabName (ot2 pipes, ot1 junctions, ot31 pipe
    ' transient) in the output control and adds them to the shown list.
    Friend Shared Sub AddOutputParams(ByVal frm As OutputPreferenceForm, ByVal TabName As String, ByVal ParamArray Names() As String)
        frm.TBS_OutputType.SelectedTab = frm.TBS_OutputType.TabPages(TabName)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.TBS_OutputType, {EventArgs.Empty})
        For Each Name As String In Names
            frm.LST_OutputTypeParameters.AFTListSetSelectedItem(Name, True)
        Next
        frm.BTN_AddOutputParam.PerformClick()
    End Sub

    ' A time simulation of the two-pressure model (pipe 0.01 ft across, J1 falling from 20 psia at
    ' 0 s to 16 psia at 1 s, steps of 0.5 s), then OK in the Output Control: the transient tables
    ' show their default columns (those of the pipe and junction tables), Vel. In among them.
    ' Hand (steady laminar isothermal flow at each step, TransientTests): mdot = gc pi D^4 (P1^2 -
    ' P2^2) / (256 mu R T L) = 4.3893E-5, 2.5755E-5 and 9.5252E-6 lbm/s; V = mdot R T / (P1 A), A =
    ' 7.854E-5 ft2: 5.4631, 3.5616 and 1.4819 ft/s at 0, 0.5 and 1 s; into J2 at 14.7 psia 7.4327
    ' ft/s at 0 s, its T Static In the isothermal flow's 68 F.
    <Fact>
    Public Sub TimeSimulationShowsTheTransientTablesWithTheirDefaultColumns()
        BuildTwoPressureModel(20, 68, 1000, 0.01)
        With JctObj(JctIndexFromTag(1)).JPresKnown
            .ClearAllTransientData(0)
            .TransientData(0).AddXYData(0, 20, 1, 0, False)
            .TransientData(0).AddXYData(1, 16, 1, 0, False)
            .TransientData(0).YUnits(1) = "psia"
        End With
        XTSEnabled = True
        Try
            ' Analysis, Time Simulation: its Transient Control window from 0 to 1 s by 0.5 s.
            Dialogs.Answer(Of TransientControlForm)(Sub(f)
                                                       f.TXT_StopTime.Text = "1"
                                                       f.TXT_TimeStep.Text = "0.5"
                                                       f.BTN_OK.PerformClick()
                                                   End Sub)
            FORMMDI.MNU_AnalysisTime()
            FORMMDI.MNU_AnalysisRun()
            Dialogs.Answer(Of OutputPreferenceForm)(Sub(frm) frm.BTN_OK.PerformClick())
            FORMMDI.MNU_AnalysisOutput()
        Finally
            XTSEnabled = False
            TransOutFile.CloseFile(False)
        End Try
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("Time: 1 seconds", FORMOutput.LBL_TimeStep.Text)
        Dim Hand() As Double = {5.4631, 3.5616, 1.4819}
        With FORMOutput.GRD_TransientPipeOutput
            Dim Col As Integer = ColumnOf(FORMOutput.GRD_TransientPipeOutput, "Vel. In")
            Assert.Equal("Vel. In" & vbCrLf & "(feet/sec)", .TextMatrix(0, Col))
            Assert.Equal(4, .Rows)
            For r As Integer = 1 To 3
                Assert.InRange(CDbl(.TextMatrix(r, Col)), Hand(r - 1) * 0.99, Hand(r - 1) * 1.01)
            Next
        End With
        With FORMOutput.GRD_TransientPipeMaxMin
            Dim Col As Integer = ColumnOf(FORMOutput.GRD_TransientPipeMaxMin, "Max Vel. In")
            Assert.InRange(CDbl(.TextMatrix(1, Col)), Hand(0) * 0.99, Hand(0) * 1.01)
            Assert.Equal("0 seconds", .TextMatrix(1, Col + 1))
            Assert.InRange(CDbl(.TextMatrix(1, Col + 3)), Hand(2) * 0.99, Hand(2) * 1.01)
            Assert.Equal("1 seconds", .TextMatrix(1, Col + 4))
        End With
        With FORMOutput.GRD_JunctionTransient
            Assert.Equal(7, .Rows)
            Assert.Equal("2 (0 seconds)", .TextMatrix(4, 0))
            Assert.InRange(CDbl(.TextMatrix(4, ColumnOf(FORMOutput.GRD_JunctionTransient, "T Static In"))), 68 - 0.0003, 68 + 0.0003)
        End With
    End Sub

    ' J1 (20 psia, 68 deg. F) - pipe 1 - J2 of type MiddleType - pipe 2 - J3 (14.7 psia, 100 deg.
    ' F); pipes of 50 ft and 0.1 ft, air.
    Private Shared Sub BuildInlineModel(ByVal MiddleType As JunctionTypeEnum)
        Dim Api As New AFTAPI.AFTAPIService
        For Tag As Integer = 1 To 3
            Assert.Equal("", Api.AFTAPIAddJctByCoords(If(Tag = 2, MiddleType, JunctionTypeEnum.PRESSURE_KNOWN), Tag, 200 * Tag, 100))
            If Tag > 1 Then Assert.Equal("", Api.AFTAPIAddPipe(Tag - 1, Tag - 1, Tag))
        Next
        AutoConnectAll(False)
        For Each Tag As Integer In {1, 3}
            With JctObj(JctIndexFromTag(Tag))
                .JPresKnown.Pressure = If(Tag = 1, 20.0!, 14.7!) : .JPresKnown.PressureUnits = "psia"
                .JPresKnown.Temperature = If(Tag = 1, 68.0!, 100.0!) : .JPresKnown.TemperatureUnits = "deg. F"
                .IsJctDefined(False, False)
            End With
        Next
        For p As Integer = 1 To 2
            PipeObj(p).LengthUnits = "feet" : PipeObj(p).AddLengthSegment(50) : PipeObj(p).IDUnits = "feet" : PipeObj(p).ID = 0.1 : PipeObj(p).IsPipeDefined(True)
        Next
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid With {.FluidName = "air"}
        SystemData.NumberOfProjectFluids = 1
    End Sub

    ' J1 (20 psia, 68 deg. F) - pipe 1 - orifice J2 (its window: K 5, flow area 0.0039270 ft2, half
    ' the pipe's) - pipe 2 - J3 (14.7 psia, 100 deg. F); pipes of 50 ft and 0.1 ft (A 0.0078540 ft2),
    ' air. Hand (isothermal pipes, Colebrook, mu 1.2185E-5 lbm/ft-s, R 53.353, k 1.4, the orifice's
    ' dP = K (mdot/A)^2 / (2 rho1 gc), bisection on its inlet pressure): 0.10843 lbm/s, the orifice
    ' at 18.108 psia, pipe 1 f 0.01753. Isentropic static states, mdot = A P0 (k gc/(R T0))^0.5 M
    ' (1 + 0.2 M^2)^-3: pipe 1's inlet M 0.12090, 66.462 deg. F, 19.797 psia, v = R T/P = 9.8469
    ' ft3/lbm, its outlet 525.788 R, so dT static 0.3443 deg. F; flow energy mdot cp T0 = 0.10843 x
    ' 0.23997 x 527.67 = 13.730 Btu/s; the orifice's flow area M 0.27712, V 309.69 ft/s; its
    ' equivalent length K D / f = 5 x 0.1 / 0.01753 = 28.52 ft. Adiabatic pipes: the gas reaches J3
    ' at 68 deg. F.
    <Fact>
    Public Sub JunctionTextAndComputedColumnsOfThePipeAndJunctionTables()
        BuildInlineModel(JunctionTypeEnum.ORIFICE)
        Dialogs.Answer(Of OrificeForm)(Sub(f)
                                           f.OPT_OrificeType_User.Checked = True
                                           f.OPT_Loss_KConstant.Checked = True
                                           f.TXT_Loss.Text = "5"
                                           f.OPT_FlowAreaType_Area.Checked = True
                                           f.TXT_FlowArea.Text = "0.00392699"
                                           f.CMB_FlowAreaUnits.Text = "feet2"
                                           f.BTN_OK.PerformClick()
                                       End Sub)
        FORMWorkspace.WorkspaceJctIndex = JctIndexFromTag(2)
        OpenSpecWindow()
        FORMMDI.MNU_AnalysisRun()
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(frm)
                                                    AddOutputParams(frm, "ot2", "Specific Volume Inlet", "Flow Energy Inlet", "Temperature Loss Static")
                                                    AddOutputParams(frm, "ot1", "Type of Junction", "Pipes Connected", "Status of Junction", "Velocity At Restriction", "Mach Number At Restriction", "Equivalent Length")
                                                    frm.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()
        Assert.Empty(Dialogs.Messages)
        Dim Cell = Function(Grid As RENVEVIAGrid, Row As Integer, Header As String) Grid.TextMatrix(Row, ColumnOf(Grid, Header))
        Assert.InRange(CDbl(Cell(FORMOutput.GRD_PipeOutput, 1, "Spec. Vol. In")), 9.8469 * 0.998, 9.8469 * 1.002)
        Assert.InRange(CDbl(Cell(FORMOutput.GRD_PipeOutput, 1, "Energy In")), 13.73 * 0.998, 13.73 * 1.002)
        Assert.InRange(CDbl(Cell(FORMOutput.GRD_PipeOutput, 1, "dT Static")), 0.3443 - 0.002, 0.3443 + 0.002)
        Dim Jcts As RENVEVIAGrid = FORMOutput.GRDLST_JunctionOutput(0)
        Assert.Equal("Orifice", Cell(Jcts, 2, "Junction Type"))
        Assert.Equal("1, 2", Cell(Jcts, 2, "Pipes"))
        Assert.Equal("Open", Cell(Jcts, 2, "Status"))
        Assert.InRange(CDbl(Cell(Jcts, 2, "Velocity Restriction")), 309.69 * 0.995, 309.69 * 1.005)
        Assert.InRange(CDbl(Cell(Jcts, 2, "Mach Number Restriction")), 0.27712 - 0.002, 0.27712 + 0.002)
        Assert.InRange(CDbl(Cell(Jcts, 2, "Equivalent Length")), 28.52 * 0.995, 28.52 * 1.005)
        Assert.InRange(CDbl(Cell(Jcts, 3, "T Stag. Inlet")), 68 - 0.05, 68 + 0.05)
    End Sub

    ' The two-pressure model (J1 20 psia, J2 14.7 psia) with J2 renumbered 7 in its window, run;
    ' the Output Control's Junction Deltas: Stag. Pressure (psid) at J1's inlet less J7's inlet.
    ' Opened again, the Output Control keeps the delta and lists it under the junctions' numbers,
    ' and the general list gives it as 20 - 14.7 = 5.3 psid by hand.
    <Fact>
    Public Sub JunctionDeltaOfARenumberedJunction()
        BuildTwoPressureModel(20)
        Dialogs.Answer(Of PressureJctForm)(Sub(f)
                                               f.TXT_JctNumber.Text = "7"
                                               f.BTN_OK.PerformClick()
                                           End Sub)
        FORMWorkspace.WorkspaceJctIndex = JctIndexFromTag(2)
        OpenSpecWindow()
        FORMMDI.MNU_AnalysisRun()
        Dim Listed As String = Nothing
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(frm)
                                                    frm.TAB_Output.SelectedTab = frm.TAB_JctDeltas
                                                    frm.CMB_Parameters.SelectedIndex = frm.CMB_Parameters.AFTListGetIndex(JctOutputParameters.OUT_JCT_PO_IN)
                                                    Change_ComboBox_ListIndex(frm.CMB_Units, "psid", False, False, False)
                                                    frm.LST_JctList_Upstream.SelectedIndex = frm.LST_JctList_Upstream.AFTListGetIndex(JctIndexFromTag(1))
                                                    frm.LST_JctList_Downstream.SelectedIndex = frm.LST_JctList_Downstream.AFTListGetIndex(JctIndexFromTag(7))
                                                    frm.OPT_Inlet_Upstream.Checked = True
                                                    frm.OPT_Inlet_Downstream.Checked = True
                                                    frm.BTN_AddDelta.PerformClick()
                                                    frm.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(frm)
                                                    Listed = String.Join(";", frm.LST_Deltas.Items.Cast(Of Object).Select(Function(i) frm.LST_Deltas.GetItemText(i)))
                                                    frm.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("Stag. Pressure (psid): J1 Inlet - J7 Inlet", Listed)
        Dim Line As String = FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Select(Function(i) i.ToString()).Single(Function(l) l.StartsWith("P Stag. In J1 - P Stag. In J7= "))
        Assert.Equal(5.3, CDbl(Line.Split("="c)(1).Trim().Split(" "c)(0)), 3)
    End Sub

    ' BuildInlineModel with J2 a pressure reducing valve set to 10 psia (what its window's OK
    ' leaves); the Output Control's Transfer Results to Initial When Done and Transfer Valve State
    ' ticked, then a run. By hand the valve's outlet, at 14.7 psia, is above its set point, so the
    ' valve closes and nothing flows: J1 and J2 stand at the supply's 20 psia. The run leaves each
    ' pipe's initial flow 0 lbm/sec, J2's initial pressure 20 psia and J3's 14.7, and the valve
    ' closed.
    <Fact>
    Public Sub RunTransfersResultsAndValveStateToInitialWhenTicked()
        BuildInlineModel(JunctionTypeEnum.CONTROL_VALVE)
        With JctObj(JctIndexFromTag(2))
            .JControlValve.ValveType = 0 : .JControlValve.ControlType = 1 : .JControlValve.ControlValue = 10 : .JControlValve.ControlUnits = "psia" : .JControlValve.LossType = -1
            .IsJctDefined(False, False)
        End With
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(frm)
                                                    frm.CHK_TransferToInitial.Checked = True
                                                    frm.CHK_XferVlvState.Checked = True
                                                    frm.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()
        FORMMDI.MNU_AnalysisRun()
        Assert.True(SolverConverged, SolverMessage)
        Assert.Equal(jctstatusEnum.jctstatusClosed, JctObj(JctIndexFromTag(2)).GetJctState())
        Assert.Equal(20.0, JctObj(JctIndexFromTag(2)).InitialPressure, 3)
        Assert.Equal(14.7, JctObj(JctIndexFromTag(3)).InitialPressure, 3)
        Assert.Equal(0.0, PipeObj(PipeIndexFromTag(1)).InitialFlow, 6)
    End Sub

    ''' <summary>
    ''' Air from J1 (20 psia, 68 deg. F) through a compressor of a fixed flow of 0.12 lbm/s (J2), a
    ''' valve of K 8 (J3) and a heat exchanger adding 2.5 Btu/s (J4) to J5 at 110 kPa; pipes of 1.44
    ''' in and 20 ft, each junction set in its window.
    ''' </summary>
    Private Shared Sub BuildCompressorLine()
        Dim Api As New AFTAPI.AFTAPIService
        Dim Types() As JunctionTypeEnum = {JunctionTypeEnum.PRESSURE_KNOWN, JunctionTypeEnum.PUMP, JunctionTypeEnum.VALVE, JunctionTypeEnum.HEAT_EXCH, JunctionTypeEnum.PRESSURE_KNOWN}
        For Tag As Integer = 1 To 5
            Assert.Equal("", Api.AFTAPIAddJctByCoords(Types(Tag - 1), Tag, 150 * Tag, 100))
            If Tag > 1 Then Assert.Equal("", Api.AFTAPIAddPipe(Tag - 1, Tag - 1, Tag))
        Next
        AutoConnectAll(False)
        For Each Jct As Object() In {New Object() {1, 20.0!, "psia"}, New Object() {5, 110.0!, "kPa"}}
            With JctObj(JctIndexFromTag(CInt(Jct(0)))).JPresKnown
                .Pressure = CSng(Jct(1)) : .PressureUnits = CStr(Jct(2)) : .Temperature = 68 : .TemperatureUnits = "deg. F"
            End With
        Next
        For p As Integer = 1 To 4
            PipeObj(p).LengthUnits = "feet" : PipeObj(p).AddLengthSegment(20) : PipeObj(p).IDUnits = "inches" : PipeObj(p).ID = 1.44 : PipeObj(p).IsPipeDefined(True)
        Next
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid With {.FluidName = "air"}
        SystemData.NumberOfProjectFluids = 1
        SolverTests.SetInWindow(Of PumpForm)(JctIndexFromTag(2), Sub(f)
                                                                     f.OPT_Type_MassFlowFixed.Checked = True
                                                                     f.TXT_AssignedFlowPressure.Text = "0.12"
                                                                     Change_ComboBox_ListIndex(f.CMB_FlowPressureUnits, "lbm/sec", False, False, False)
                                                                     f.BTN_OK.PerformClick()
                                                                 End Sub)
        SolverTests.SetInWindow(Of ValveForm)(JctIndexFromTag(3), Sub(f)
                                                                      f.OPT_Loss_KConstant.Checked = True
                                                                      f.TXT_Loss.Text = "8"
                                                                      f.BTN_OK.PerformClick()
                                                                  End Sub)
        SolverTests.SetInWindow(Of HexForm)(JctIndexFromTag(4), Sub(f)
                                                                    f.OPT_Loss_KConstant.Checked = True
                                                                    f.TXT_Loss.Text = "0"
                                                                    f.TXT_Thermal_HeatFlowIn.Text = "2.5"
                                                                    f.CMB_ThermalUnits_HeatFlowIn.Text = "Btu/s"
                                                                    f.BTN_OK.PerformClick()
                                                                End Sub)
        For j As Integer = 1 To 5
            Assert.True(JctObj(j).IsJctDefined(False, False))
        Next
        SetModelStatus(False, True, False)
    End Sub

    ' BuildCompressorLine run as a time simulation, J5 rising from 110 kPa at 0 s to 130 kPa at 1 s
    ' in steps of 0.5 s; the Visual Report Control's Transient Output mode with 4 digits, the pipes'
    ' Max and Min Mass Flow Rate and the junctions' Pressure Stagnation Inlet ticked. Hand: the
    ' compressor passes its fixed 0.12 lbm/s at every step, so each pipe's largest and smallest
    ' flow is 0.12 lbm/s; J5's largest pressure is its 130 kPa at 1 s, 130 / 6.894757 = 18.85
    ' psia.
    <Fact>
    Public Sub VisualReportTransientOutputShowsTheLargestAndSmallestOverTheRun()
        BuildCompressorLine()
        With JctObj(JctIndexFromTag(5)).JPresKnown
            .ClearAllTransientData(0)
            .TransientData(0).AddXYData(0, 110, 1, 0, False)
            .TransientData(0).AddXYData(1, 130, 1, 0, False)
            .TransientData(0).YUnits(1) = "kPa"
        End With
        XTSEnabled = True
        Try
            Dialogs.Answer(Of TransientControlForm)(Sub(f)
                                                       f.TXT_StopTime.Text = "1"
                                                       f.TXT_TimeStep.Text = "0.5"
                                                       f.BTN_OK.PerformClick()
                                                   End Sub)
            FORMMDI.MNU_AnalysisTime()
            FORMMDI.MNU_AnalysisRun()
            Dim Tick = Sub(List As CheckedListBox, Names() As String) Enumerable.Range(0, List.Items.Count).Where(Function(k) Names.Contains(List.GetItemText(List.Items(k)))).ToList().ForEach(Sub(k) List.SetItemChecked(k, True))
            Dialogs.Answer(Of VisualOptionsForm)(Sub(f)
                                                     f.OPT_InputOutput_TransientOutput.PerformClick()
                                                     Tick(f.LST_PipeResults, {"Max Mass Flow Rate (lbm/sec)", "Min Mass Flow Rate (lbm/sec)"})
                                                     Tick(f.LST_JctResults, {"Pressure Stagnation Inlet (psia)"})
                                                     f.CMB_Digits.SelectedIndex = 3
                                                     f.BTN_Show.PerformClick()
                                                 End Sub)
            FORMMDI.MNU_ViewVisualReport()
        Finally
            XTSEnabled = False
            TransOutFile.CloseFile(False)
        End Try
        Assert.Empty(Dialogs.Messages)
        For p As Integer = 1 To 4
            Assert.EndsWith("m' MxTr=0.1200 lbm/sec" & vbNewLine & "m' MnTr=0.1200 lbm/sec", FORMVisual.LBL_ObjText(PipeObj(PipeIndexFromTag(p)).VRIndex).Text)
        Next
        Assert.Equal("J5" & vbNewLine & "Po In MxTr=18.85 psia", FORMVisual.LBL_ObjText(JctObj(JctIndexFromTag(5)).VRIndex).Text)
    End Sub

    ' BuildCompressorLine's rows of the Model Data window, with Loss Source ticked for the valves
    ' and Heat Rate and Design Factor Heat Transfer for the heat exchangers in the Model Data
    ' Control, each cell under its own header, the default columns' too: the valve (K 8 typed) a K
    ' Constant of Loss Factor 8 and no loss source (its window offers one to a Cv or Kv only); after
    ' a double click on its row its window makes it the same valve as a fixed Cv of (891 d^4 /
    ' K)^0.5 = 1.44^2 x (891 / 8)^0.5 = 21.8836, shown as Cv, User Specified, 21.8836; the
    ' exchanger's type, its K 0, its 2.5 Btu/s and its heat transfer design factor 1; the
    ' compressor's type and its fixed 0.12 lbm/sec.
    <Fact>
    Public Sub ModelDataRowsOfTheValveExchangerAndCompressor()
        BuildCompressorLine()
        Dim Tick = Sub(frm As InputPreferenceForm, JctType As JunctionTypeEnum, Names() As String)
                       frm.CMB_JunctionTypes.SelectedIndex = frm.CMB_JunctionTypes.AFTListGetIndex(JctType)
                       Enumerable.Range(0, frm.LST_JctInputs.Items.Count).Where(Function(k) Names.Contains(frm.LST_JctInputs.GetItemText(frm.LST_JctInputs.Items(k)))).ToList().ForEach(Sub(k) frm.LST_JctInputs.SetItemChecked(k, True))
                   End Sub
        Dialogs.Answer(Of InputPreferenceForm)(Sub(frm)
                                                   Tick(frm, JunctionTypeEnum.VALVE, {"Loss Source"})
                                                   Tick(frm, JunctionTypeEnum.HEAT_EXCH, {"Heat Rate", "Design Factor Heat Transfer"})
                                                   frm.BTN_OK.PerformClick()
                                               End Sub)
        FORMMDI.MNU_ViewModelData()
        FORMMDI.SetActiveForm(FORMInput)
        Assert.Empty(Dialogs.Messages)
        Dim GridOf = Function(JctType As JunctionTypeEnum) FORMInput.GRDLST_JunctionInput.Single(Function(g) CInt(g.Parent.Tag) = JctType)
        Dim Cell = Function(JctType As JunctionTypeEnum, Header As String) GridOf(JctType).TextMatrix(1, ColumnOf(GridOf(JctType), Header))
        Assert.Equal(New String() {"K Constant", "N/A", "8", "No"}, {"Loss Model", "Loss Source", "Loss Factor", "Open Pct. Data Exists"}.Select(Function(h) Cell(JunctionTypeEnum.VALVE, h)))
        Assert.Equal("", Cell(JunctionTypeEnum.VALVE, "Dep. Variable Units"))
        Assert.Equal(New String() {"Specified Heat Rate In Constant", "K Constant", "0", "2.5", "Btu/s", "1"}, {"Type", "Loss Model", "Loss Value", "Heat Rate", "Heat Rate Units", "Design Factor Heat Transfer"}.Select(Function(h) Cell(JunctionTypeEnum.HEAT_EXCH, h)))
        Assert.Equal("Yes", Cell(JunctionTypeEnum.PUMP, "Object Defined"))
        Assert.Equal("Mass Flow", Cell(JunctionTypeEnum.PUMP, "Comp./Fan Type"))
        Assert.Equal("0.12", Cell(JunctionTypeEnum.PUMP, "Design Flow Rate"))
        Assert.Equal("lbm/sec", Cell(JunctionTypeEnum.PUMP, "Design Flow Rate Units"))
        Dialogs.Answer(Of ValveForm)(Sub(f)
                                         f.OPT_Loss_CvConstant.Checked = True
                                         f.TXT_Loss.Text = "21.8836"
                                         f.BTN_OK.PerformClick()
                                     End Sub)
        GridOf(JunctionTypeEnum.VALVE).Row = 1
        FORMInput.JunctionInputGrid_DoubleClick(GridOf(JunctionTypeEnum.VALVE), EventArgs.Empty)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(New String() {"Cv", "User Specified", "21.8836"}, {"Loss Model", "Loss Source", "Loss Factor"}.Select(Function(h) Cell(JunctionTypeEnum.VALVE, h)))
    End Sub

    ' Copy Data... with the Model Data window in front copies its pipe table (the 1000 ft pipe 1);
    ' the Visual Report's Copy puts its picture on the clipboard.
    <Fact>
    Public Sub CopyDataOfModelDataAndCopyOfTheVisualReport()
        BuildTwoPressureModel()
        FORMMDI.MNU_AnalysisRun()
        Dialogs.Answer(Of InputPreferenceForm)(Sub(frm) frm.BTN_OK.PerformClick())
        FORMMDI.MNU_ViewModelData()
        FORMMDI.SetActiveForm(FORMInput)
        Clipboard.Clear()
        FORMMenus.tb_ModelDataCopy.PerformClick()
        Dim Lines As String() = Clipboard.GetText().TrimEnd().Split(CChar(vbLf)).Select(Function(l) l.TrimEnd(CChar(vbCr))).ToArray()
        Assert.Equal(2, Lines.Length)
        Assert.StartsWith("Pipe" & vbTab, Lines(0))
        Assert.Contains("1000", Lines(1).Split(CChar(vbTab)))
        Dialogs.Answer(Of VisualOptionsForm)(Sub(f) f.BTN_Show.PerformClick())
        FORMMDI.MNU_ViewVisualReport()
        FORMMDI.SetActiveForm(FORMVisual)
        Clipboard.Clear()
        FORMMenus.tb_VR_Copy.PerformClick()
        Assert.True(Clipboard.ContainsImage())
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' BuildCompressorLine run, the compressor and heat exchanger lines ticked on the Output
    ' Control's General page: a compressor of fixed flow has no best efficiency point and a heat
    ' exchanger of a specified heat rate no second stream, which the summary tables show as N/A,
    ' and so do the lines and the file Save Output As writes.
    <Fact>
    Public Sub GeneralPageWritesNAWhereTheSummaryTablesShowIt()
        BuildCompressorLine()
        FORMMDI.MNU_AnalysisRun()
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(frm)
                                                    For Each Row As Integer In {4, 11}
                                                        frm.GRD_GeneralOutput.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 0, Row, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                                                    Next
                                                    frm.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()
        Dim OutFile As String = TempFile("NA.dat")
        Dialogs.AnswerFile(OutFile)
        FORMMDI.MNU_FileSaveOutputToFileAs()
        Assert.Empty(Dialogs.Messages)
        Dim Items As List(Of String) = FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToList()
        For Each Lines As IEnumerable(Of String) In {Items, IO.File.ReadAllLines(OutFile)}
            Assert.Contains(Lines, Function(l) l.StartsWith("Compressor/Fan J2") AndAlso l.EndsWith("BEP Q= N/A, BEP Mass= N/A, % of BEP= N/A"))
            Assert.Contains(Lines, Function(l) l.StartsWith("Heat Exchanger J4") AndAlso l.Contains("Heat Rate In= 2.5000 Btu/s, T Stag 2nd Inlet= N/A, T Stag 2nd Outlet= N/A"))
        Next
    End Sub

    ' Import Excel Change Data: the AFT Transfer sheet's rows set junction 2's Fixed Flow Rate
    ' (1701) equal to 0.1 and then to "abc". The log lists the first as made and the second as an
    ' error; the run carries the compressor's 0.1 lbm/s through every pipe.
    <Fact>
    Public Sub ImportExcelChangeDataSetsTheCompressorsFixedFlow()
        BuildCompressorLine()
        Dim Log As List(Of String) = ImportJunction2Changes(1701, "0.1", "abc")
        Assert.Contains("Junction J2 Fixed Flow Rate set equal to 0.1", Log)
        Assert.Contains("The following change was made.", Log)
        Assert.Contains(Log, Function(l) l.Contains("row = 3, col = 7 is invalid"))
        FORMMDI.MNU_AnalysisRun()
        Assert.True(SolverConverged, SolverMessage)
        For p As Integer = 1 To 4
            Assert.Equal(0.1, PipeResults(p).Mdot, 5)
        Next
    End Sub

    ''' <summary>
    ''' Air from J1 (35 psia, 90 deg. F, at 0 ft) through P1 (120 ft x 0.1 ft) to J2 (a branch or
    ''' Middle, at 12 ft), P2 (80 ft x 0.08 ft) to a valve of K 3.5 set in its window (J3, at 5 ft)
    ''' and P3 (30 m x 1.2 in) to J4 (20 psia, 90 deg. F, at 0 ft).
    ''' </summary>
    Private Shared Sub BuildModelDataLine(Optional ByVal Middle As JunctionTypeEnum = JunctionTypeEnum.BRANCH)
        Dim Api As New AFTAPI.AFTAPIService
        Dim Types() As JunctionTypeEnum = {JunctionTypeEnum.PRESSURE_KNOWN, Middle, JunctionTypeEnum.VALVE, JunctionTypeEnum.PRESSURE_KNOWN}
        For Tag As Integer = 1 To 4
            Assert.Equal("", Api.AFTAPIAddJctByCoords(Types(Tag - 1), Tag, 150 * Tag, 100))
            If Tag > 1 Then Assert.Equal("", Api.AFTAPIAddPipe(Tag - 1, Tag - 1, Tag))
        Next
        AutoConnectAll(False)
        For Each Jct As Object() In {New Object() {1, 35.0!, 0.0!}, New Object() {2, 0.0!, 12.0!}, New Object() {3, 0.0!, 5.0!}, New Object() {4, 20.0!, 0.0!}}
            With JctObj(JctIndexFromTag(CInt(Jct(0))))
                .ElevationUnits = "feet" : .Elevation = CSng(Jct(2))
                If .JctType = JunctionTypeEnum.PRESSURE_KNOWN Then
                    .JPresKnown.Pressure = CSng(Jct(1)) : .JPresKnown.PressureUnits = "psia" : .JPresKnown.Temperature = 90 : .JPresKnown.TemperatureUnits = "deg. F"
                End If
            End With
        Next
        For Each P As Object() In {New Object() {1, 120.0!, "feet", 0.1!, "feet"}, New Object() {2, 80.0!, "feet", 0.08!, "feet"}, New Object() {3, 30.0!, "meters", 1.2!, "inches"}}
            With PipeObj(PipeIndexFromTag(CInt(P(0))))
                .LengthUnits = CStr(P(2)) : .AddLengthSegment(CSng(P(1))) : .IDUnits = CStr(P(4)) : .ID = CSng(P(3))
                .SetEndElevationsToJcts() : .IsPipeDefined(True)
            End With
        Next
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid With {.FluidName = "air"}
        SystemData.NumberOfProjectFluids = 1
        SolverTests.SetInWindow(Of ValveForm)(JctIndexFromTag(3), Sub(f)
                                                                      f.OPT_Loss_KConstant.Checked = True
                                                                      f.TXT_Loss.Text = "3.5"
                                                                      f.BTN_OK.PerformClick()
                                                                  End Sub)
        SetModelStatus(False, True, False)
    End Sub

    Private Shared Sub Tick(ByVal List As CheckedListBox, ByVal ParamArray Names() As String)
        For k As Integer = 0 To List.Items.Count - 1
            If Names.Contains(List.GetItemText(List.Items(k))) Then List.SetItemChecked(k, True)
        Next
    End Sub

    ' Selects the objects of the Show Selected list whose indexes are Indexes, and no others.
    Private Shared Sub Choose(ByVal List As AFTListBox, ByVal ParamArray Indexes() As Integer)
        For k As Integer = 0 To List.Items.Count - 1
            List.SetSelected(k, Indexes.Contains(List.AFTList(k).Value))
        Next
    End Sub

    Private Shared Function Cells(ByVal Grid As RENVEVIAGrid, ByVal Row As Integer, ByVal ParamArray Headers() As String) As String()
        Return Headers.Select(Function(h) Grid.TextMatrix(Row, ColumnOf(Grid, h))).ToArray()
    End Function

    Private Shared Function FirstColumn(ByVal Grid As RENVEVIAGrid) As String()
        Return Enumerable.Range(1, Grid.Rows - 1).Select(Function(r) Grid.TextMatrix(r, 0)).ToArray()
    End Function

    ' BuildModelDataLine, P1 with a roughness of 0.0018 inches and an initial flow of 0.3 lbm/sec,
    ' P2 isothermal at 80 deg. F; Flow Area and Wetted Perimiter ticked in the Model Data Control
    ' besides its default pipe parameters. Each column shows the pipe's value in its window's
    ' units. Hand: P1 120 feet, 0.1 feet, junctions 1,2, flow area pi/4 x 0.1^2 = 0.0078540
    ' feet2, wetted perimeter pi x 0.1 = 0.31416 feet; P3 pi/4 x 1.2^2 = 1.13097 inches2; the
    ' default columns: no friction data set, K 0, no special condition.
    <Fact>
    Public Sub ModelDataPipeColumnsShowThePickedParameters()
        BuildModelDataLine()
        With PipeObj(1) : .RoughnessUnits = "inches" : .Roughness = 0.0018 : .InitialFlowUnits = "lbm/sec" : .InitialFlow = 0.3 : End With
        With PipeObj(2) : .HeatTransferModel = 1 : .AmbientTemperatureUnits = "deg. F" : .AmbientTemperature = 80 : End With
        Dialogs.Answer(Of InputPreferenceForm)(Sub(frm)
                                                   Tick(frm.LST_PipeInputs, "Flow Area", "Wetted Perimiter")
                                                   frm.BTN_OK.PerformClick()
                                               End Sub)
        FORMMDI.MNU_ViewModelData()
        FORMMDI.SetActiveForm(FORMInput)
        Assert.Empty(Dialogs.Messages)
        Dim Grid As RENVEVIAGrid = FORMInput.GRD_PipeInput
        Assert.Equal({"120", "feet", "0.1", "feet", "1,2", "feet2", "feet"}, Cells(Grid, 1, "Length", "Length Units", "Hydraulic Diameter", "Hydraulic Diam. Units", "Junctions", "Flow Area Units", "Wetted Perim. Units"))
        Assert.Equal(0.007854, CDbl(Cells(Grid, 1, "Flow Area")(0)), 6)
        Assert.Equal(0.31416, CDbl(Cells(Grid, 1, "Wetted Perim.")(0)), 5)
        Assert.Equal(1.13097, CDbl(Cells(Grid, 3, "Flow Area")(0)), 4)
        Assert.Equal("inches2", Cells(Grid, 3, "Flow Area Units")(0))
        Assert.Equal({"Unspecified", "0.0018", "inches", "0", "0.3", "lbm/sec", "Adiabatic", "None"}, Cells(Grid, 1, "Friction Data Set", "Roughness", "Roughness Units", "Losses (K)", "Initial Flow", "Initial Flow Units", "Thermal Boundary", "Special Condition"))
        Assert.Equal({"Isothermal", "80", "deg. F"}, Cells(Grid, 2, "Thermal Boundary", "Ambient Temp.", "Ambient Temp. Units"))
    End Sub

    ' BuildModelDataLine, P1 a flow area of 4 inches2 with a wetted perimeter of 8 inches in its
    ' window, P2 2 parallel pipes; Flow Area and Wetted Perimiter ticked. Each cell is one pipe's. Hand: P1
    ' 4A/P = 2 inches = 0.16667 feet; P2 pi/4 x 0.08^2 = 0.0050265 feet2, pi x 0.08 = 0.25133 feet.
    <Fact>
    Public Sub ModelDataShowsAFlowAreasHydraulicDiameterAndOneParallelPipesArea()
        BuildModelDataLine()
        Dialogs.Answer(Of PipeForm)(Sub(f)
                                        f.CMB_Geometry.SelectedIndex = f.CMB_Geometry.AFTListGetIndex(PipeGeomEnum.pipeGeomNonCylinder)
                                        Change_ComboBox_ListIndex(f.CMB_NonCylinder1Units, "inches2", False, False, False)
                                        Change_ComboBox_ListIndex(f.CMB_NonCylinder2Units, "inches", False, False, False)
                                        f.TXT_NonCylinder1.Text = "4"
                                        f.TXT_NonCylinder2.Text = "8"
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Dialogs.Answer(Of PipeForm)(Sub(f)
                                        f.TXT_ParallelPipes.Text = "2"
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        FORMWorkspace.WorkspacePipeIndex = 2
        OpenSpecWindow()
        Dialogs.Answer(Of InputPreferenceForm)(Sub(frm)
                                                   Tick(frm.LST_PipeInputs, "Flow Area", "Wetted Perimiter")
                                                   frm.BTN_OK.PerformClick()
                                               End Sub)
        FORMMDI.MNU_ViewModelData()
        FORMMDI.SetActiveForm(FORMInput)
        Dim Grid As RENVEVIAGrid = FORMInput.GRD_PipeInput
        Assert.Equal({"feet", "4", "inches2", "8", "inches"}, Cells(Grid, 1, "Hydraulic Diam. Units", "Flow Area", "Flow Area Units", "Wetted Perim.", "Wetted Perim. Units"))
        Assert.Equal(0.16667, CDbl(Cells(Grid, 1, "Hydraulic Diameter")(0)), 5)
        Assert.Equal(0.0050265, CDbl(Cells(Grid, 2, "Flow Area")(0)), 7)
        Assert.Equal(0.25133, CDbl(Cells(Grid, 2, "Wetted Perim.")(0)), 5)
    End Sub

    ' The Model Data window open, then the Model Data Control with P2, P3 and J1, J4 chosen on its
    ' Show Selected page: its OK leaves the window showing those alone, on one Assigned Pressure
    ' page.
    <Fact>
    Public Sub ModelDataControlOkShowsTheChosenPipesAndJunctions()
        BuildModelDataLine()
        FORMMDI.SetActiveForm(FORMInput)
        Assert.Equal({"1", "2", "3"}, FirstColumn(FORMInput.GRD_PipeInput))
        Dialogs.Answer(Of InputPreferenceForm)(Sub(frm)
                                                   Choose(frm.LST_ShowPipes, PipeIndexFromTag(2), PipeIndexFromTag(3))
                                                   Choose(frm.LST_ShowJcts, JctIndexFromTag(1), JctIndexFromTag(4))
                                                   frm.BTN_OK.PerformClick()
                                               End Sub)
        FORMMDI.MNU_ViewModelData()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal({"2", "3"}, FirstColumn(FORMInput.GRD_PipeInput))
        Assert.Equal({"1", "4"}, FirstColumn(FORMInput.GRDLST_JunctionInput.Single()))
    End Sub

    ' Invert on the Show Selected page: P2 and P3 selected give P1, J2 to J4 give J1, which the
    ' window then shows.
    <Fact>
    Public Sub InvertOfTheShownPipesAndJunctionsSelectsTheOthers()
        BuildModelDataLine()
        Dialogs.Answer(Of InputPreferenceForm)(Sub(frm)
                                                   PipeFormsTests.ShowTabOf(frm.LST_ShowPipes, frm.TAB_Input)
                                                   Choose(frm.LST_ShowPipes, PipeIndexFromTag(2), PipeIndexFromTag(3))
                                                   frm.BTN_SelectPipes_Invert.PerformClick()
                                                   Choose(frm.LST_ShowJcts, JctIndexFromTag(2), JctIndexFromTag(3), JctIndexFromTag(4))
                                                   frm.BTN_SelectJcts_Invert.PerformClick()
                                                   frm.BTN_OK.PerformClick()
                                               End Sub)
        FORMMDI.MNU_ViewModelData()
        FORMMDI.SetActiveForm(FORMInput)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal({"1"}, FirstColumn(FORMInput.GRD_PipeInput))
        Assert.Equal({"1"}, FirstColumn(FORMInput.GRDLST_JunctionInput.Single()))
    End Sub

    ' Show Pipe Elevation Data, all pipes: the Pipe Elevations page lists each pipe's inlet and
    ' outlet elevations, its junctions': P1 0 -> 12 ft, P2 12 -> 5 ft, P3 5 -> 0 ft.
    <Fact>
    Public Sub ModelDataShowsThePipeElevations()
        BuildModelDataLine()
        Dialogs.Answer(Of InputPreferenceForm)(Sub(frm)
                                                   frm.CHK_ShowPipeElev.Checked = True
                                                   frm.OPT_ShowPipeElev_All.Checked = True
                                                   frm.BTN_OK.PerformClick()
                                               End Sub)
        FORMMDI.MNU_ViewModelData()
        FORMMDI.SetActiveForm(FORMInput)
        Assert.Empty(Dialogs.Messages)
        Dim Grid As RENVEVIAGrid = FORMInput.GRD_PipeElevation
        Assert.True(CType(Grid.Parent, C1.Win.C1Command.C1DockingTabPage).TabVisible)
        Assert.Equal({"1 0 12 feet", "2 12 5 feet", "3 5 0 feet"}, Enumerable.Range(1, Grid.Rows - 1).Select(Function(r) r & " " & String.Join(" ", Cells(Grid, r, "Inlet", "Outlet", "Elevation Units"))))
    End Sub

    ' BuildModelDataLine with a child scenario "Longer" in which P2 is 95 ft long (80 ft in the
    ' base); the Model Data Control's highlight colour Orange and header colour Plum: P2's length
    ' cell is orange, P1's keeps the current scenario's colour (white), the header row is plum.
    <Fact>
    Public Sub ModelDataShowsTheChangeAndHeaderColours()
        BuildModelDataLine()
        ' The child's load asks about the air, a fluid of its own; the model's is kept.
        SystemData.ProjectFluid(1).FluidType = FluidTypeEnum.FluidTypeArrowSingle
        Dialogs.Answer(Of GeneralOptionsForm)(Sub(f)
                                                   f.OPT_GeneralOptions_Option2.Checked = True
                                                   f.BTN_OK.PerformClick()
                                               End Sub)
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPICreateScenario(ScenarioMgr.Scenario(1).FullPath, "Longer"))
        Assert.EndsWith("Longer", ScenarioMgr.CurrentPathName)
        Dialogs.Answer(Of PipeForm)(Sub(frm)
                                        frm.TXT_Length.Text = "95"
                                        frm.BTN_OK.PerformClick()
                                    End Sub)
        FORMWorkspace.WorkspacePipeIndex = PipeIndexFromTag(2)
        OpenSpecWindow()
        Dialogs.Answer(Of InputPreferenceForm)(Sub(frm)
                                                   PipeFormsTests.ShowTabOf(frm.BTN_SelectHighlightColor, frm.TAB_Input)
                                                   WorkspaceDisplayTests.AnswerColor(Drawing.Color.Orange)
                                                   frm.BTN_SelectHighlightColor.PerformClick()
                                                   frm.OPT_GridHeaderColor.Checked = True
                                                   WorkspaceDisplayTests.AnswerColor(Drawing.Color.Plum)
                                                   frm.BTN_SetGridHeaderColor.PerformClick()
                                                   frm.BTN_OK.PerformClick()
                                               End Sub)
        FORMMDI.MNU_ViewModelData()
        FORMMDI.SetActiveForm(FORMInput)
        Assert.Empty(Dialogs.Messages)
        Dim Grid As RENVEVIAGrid = FORMInput.GRD_PipeInput
        Dim Length As Integer = ColumnOf(Grid, "Length")
        Assert.Equal({"120", "95", "30"}, Enumerable.Range(1, 3).Select(Function(r) Grid.TextMatrix(r, Length)))
        Assert.Equal({Drawing.Color.White, Drawing.Color.Orange, Drawing.Color.White}, Enumerable.Range(1, 3).Select(Function(r) GetGridCellColor(Grid, r, Length)))
        Assert.Equal(Drawing.Color.White, GetGridCellColor(Grid, 2, ColumnOf(Grid, "Hydraulic Diameter")))
        Assert.Equal(Drawing.Color.Plum, GetGridCellColor(Grid, 0, Length))
    End Sub

    ' BuildModelDataLine, a child scenario "Longer" (P2 95 ft, 80 in the base) and its child
    ' "Shorter" (P3 25 m, 30 in "Longer"); in "Shorter" the Model Data Control's All Ancestors with
    ' its default colours: each pipe row in the colour of the scenario its data was last changed in,
    ' that change highlighted: P3 the current's (white), its length light green; P2 Ancestor #1's
    ' (wheat), its length light green; P1, the base's data, Ancestor #2's (light blue), no highlight.
    <Fact>
    Public Sub ModelDataAllAncestorsColoursEachRowByTheScenarioThatChangedIt()
        BuildModelDataLine()
        SystemData.ProjectFluid(1).FluidType = FluidTypeEnum.FluidTypeArrowSingle
        Dim Api As New AFTAPI.AFTAPIService
        For Each Change As Object() In {New Object() {"Longer", 2, "95"}, New Object() {"Shorter", 3, "25"}}
            Dialogs.Answer(Of GeneralOptionsForm)(Sub(f)
                                                       f.OPT_GeneralOptions_Option2.Checked = True
                                                       f.BTN_OK.PerformClick()
                                                   End Sub)
            Assert.Equal("", Api.AFTAPICreateScenario(ScenarioMgr.CurrentPathName, CStr(Change(0))))
            Dialogs.Answer(Of PipeForm)(Sub(frm)
                                            frm.TXT_Length.Text = CStr(Change(2))
                                            frm.BTN_OK.PerformClick()
                                        End Sub)
            FORMWorkspace.WorkspacePipeIndex = PipeIndexFromTag(CInt(Change(1)))
            OpenSpecWindow()
        Next
        Assert.EndsWith("Shorter", ScenarioMgr.CurrentPathName)
        Dialogs.Answer(Of InputPreferenceForm)(Sub(frm)
                                                   frm.OPT_DisplayType_AllAncestors.Checked = True
                                                   frm.BTN_OK.PerformClick()
                                               End Sub)
        FORMMDI.MNU_ViewModelData()
        FORMMDI.SetActiveForm(FORMInput)
        Assert.Empty(Dialogs.Messages)
        Dim Grid As RENVEVIAGrid = FORMInput.GRD_PipeInput
        Dim Length As Integer = ColumnOf(Grid, "Length")
        Dim Diameter As Integer = ColumnOf(Grid, "Hydraulic Diameter")
        Assert.Equal({"120", "95", "25"}, Enumerable.Range(1, 3).Select(Function(r) Grid.TextMatrix(r, Length)))
        Assert.Equal({Drawing.Color.LightBlue, Drawing.Color.Wheat, Drawing.Color.White}, Enumerable.Range(1, 3).Select(Function(r) GetGridCellColor(Grid, r, Diameter)))
        Assert.Equal({Drawing.Color.LightBlue, Drawing.Color.LightGreen, Drawing.Color.LightGreen}, Enumerable.Range(1, 3).Select(Function(r) GetGridCellColor(Grid, r, Length)))
    End Sub

    ' BuildModelDataLine with a check valve of K 2 (set in its window) as J2, Number of Design
    ' Alerts ticked for the valves: each cell under its own header, the valve's alert count 0,
    ' K Constant and 3.5, the check valve's K Constant and 2.
    <Fact>
    Public Sub ModelDataRowsOfTheCheckValveAndAValveWithItsAlertCount()
        BuildModelDataLine(JunctionTypeEnum.CHECK_VALVE)
        SolverTests.SetInWindow(Of CheckValveForm)(JctIndexFromTag(2), Sub(f)
                                                                           f.OPT_Loss_KConstant.Checked = True
                                                                           f.TXT_Loss.Text = "2"
                                                                           f.BTN_OK.PerformClick()
                                                                       End Sub)
        Dialogs.Answer(Of InputPreferenceForm)(Sub(frm)
                                                   frm.CMB_JunctionTypes.SelectedIndex = frm.CMB_JunctionTypes.AFTListGetIndex(JunctionTypeEnum.VALVE)
                                                   Tick(frm.LST_JctInputs, "Number of Design Alerts")
                                                   frm.BTN_OK.PerformClick()
                                               End Sub)
        FORMMDI.MNU_ViewModelData()
        FORMMDI.SetActiveForm(FORMInput)
        Assert.Empty(Dialogs.Messages)
        Dim GridOf = Function(JctType As JunctionTypeEnum) FORMInput.GRDLST_JunctionInput.Single(Function(g) CInt(g.Parent.Tag) = JctType)
        Assert.Equal({"0", "K Constant", "3.5"}, Cells(GridOf(JunctionTypeEnum.VALVE), 1, "Design Alerts", "Loss Model", "Loss Factor"))
        Assert.Equal({"K Constant", "2"}, Cells(GridOf(JunctionTypeEnum.CHECK_VALVE), 1, "Loss Model", "Loss Value"))
    End Sub

    ' BuildModelDataLine, P1 (1.2 inches) given two 90 deg. standard elbows (K 30 fT), a wedge gate
    ' valve (K 8 fT) and an additional K of 2.5 in its Fittings & Losses window: the Fittings &
    ' Losses page's row of P1 lists them as the window's summary, fT 0.023 - 0.2 x 0.004 = 0.0222:
    ' elbows 2 x 30 x 0.0222 = 1.33, valve 8 x 0.0222 = 0.18, total 1.332 + 0.178 + 2.5 = 4.01 (the
    ' pipe window's); P2 and P3 have none.
    <Fact>
    Public Sub ModelDataListsEachPipesFittingsAndLosses()
        BuildModelDataLine()
        Dim TotalK As String = PipeFormsTests.PickFittings({"GRD_AddLoss_Bends", "90 deg. (C)", "2"}, {"GRD_AddLoss_Valves", "Fully open (C)", "1"}, {"TXT_AdditionalLoss", "2.5"})
        FORMMDI.SetActiveForm(FORMInput)
        Assert.Empty(Dialogs.Messages)
        Dim Grid As RENVEVIAGrid = FORMInput.GRD_PipeLossInput
        Assert.Equal({"1", "2", "3"}, FirstColumn(Grid))
        Assert.Equal({"4.01", "4.01", "Elbow, Standard, 90 deg. (C)", "1.33", "2", "Gate Valve, Fully open (C)", "0.18", "1", "Added K value", "2.50", "1"}, {TotalK}.Concat(Enumerable.Range(2, Grid.Cols - 2).Select(Function(c) Grid.TextMatrix(1, c))))
        Assert.Equal({"0.00", ""}, Cells(Grid, 2, "Total K", "Fitting/Loss #1"))
    End Sub

    ' The Visual Report of the solved two-pressure model with the pipes' and junctions' first two
    ' results ticked: each label holds its lines one under the other, as tall as its lines.
    <Fact>
    Public Sub VisualReportLabelsShowOneParameterALine()
        BuildTwoPressureModel()
        FORMMDI.MNU_AnalysisRun()
        Dialogs.Answer(Of VisualOptionsForm)(Sub(f)
                                                 For Each List As CheckedListBox In {f.LST_PipeResults, f.LST_JctResults}
                                                     List.SetItemChecked(0, True)
                                                     List.SetItemChecked(1, True)
                                                 Next
                                                 f.BTN_Show.PerformClick()
                                             End Sub)
        FORMMDI.MNU_ViewVisualReport()
        Assert.Empty(Dialogs.Messages)
        For Each Label As AFTDiagramLabel In {FORMVisual.LBL_ObjText(PipeObj(1).VRIndex), FORMVisual.LBL_ObjText(JctObj(1).VRIndex)}
            Dim Lines As Integer = Label.Text.Split({vbNewLine}, StringSplitOptions.None).Length
            Assert.True(Lines >= 3, Label.Text)
            Assert.InRange(Label.Height, Lines * Label.Font.GetHeight() * 0.9, Lines * Label.Font.GetHeight() * 1.2)
        Next
    End Sub

    ' The two-pressure model, Visual Report Control, Color Map with 5 conditions and no parameter
    ' picked yet (its smallest result is 0), Generate Color Map: 5 rows, no error (the logarithm of
    ' the 0 overflowed).
    <Fact>
    Public Sub VisualReportColorMapIsGeneratedWhenTheSmallestResultIsZero()
        BuildTwoPressureModel()
        Dim Rows As Integer
        Dialogs.Answer(Of VisualOptionsForm)(Sub(f)
                                                 Try
                                                     f.TAB_Output.SelectedTab = f.TAB_ColorMap
                                                     f.ComboBoxNumberofConditions.Text = "5"
                                                     f.ButtonGenerateColorMap.PerformClick()
                                                     Rows = f.GRD_ColorMap.Rows - 1
                                                 Finally
                                                     f.BTN_Cancel.PerformClick()
                                                 End Try
                                             End Sub)
        FORMMDI.MNU_ViewVisualReport()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(5, Rows)
    End Sub

    ' BuildModelDataLine with a check valve of Cv 25, FD 0.9, FL 0.8 and valve diameter 2 inches
    ' (set in its window) as J2, its Special Condition, FD, FL and Valve Diameter ticked: each
    ' value under its own header, and Show On Workspace, ticked after them, Shown.
    <Fact>
    Public Sub ModelDataCheckValveRowShowsItsCvValveData()
        BuildModelDataLine(JunctionTypeEnum.CHECK_VALVE)
        SolverTests.SetInWindow(Of CheckValveForm)(JctIndexFromTag(2), Sub(f)
                                                                           f.OPT_Loss_Cv.Checked = True
                                                                           f.TXT_Loss.Text = "25"
                                                                           f.TXT_FD.Text = "0.9"
                                                                           f.TXT_FL.Text = "0.8"
                                                                           f.TXT_ID.Text = "2"
                                                                           f.CMB_IDUnits.Text = "inches"
                                                                           f.BTN_OK.PerformClick()
                                                                       End Sub)
        Dialogs.Answer(Of InputPreferenceForm)(Sub(frm)
                                                   frm.CMB_JunctionTypes.SelectedIndex = frm.CMB_JunctionTypes.AFTListGetIndex(JunctionTypeEnum.CHECK_VALVE)
                                                   Tick(frm.LST_JctInputs, "Special Condition", "FD", "FL", "Valve Diameter", "Show On Workspace")
                                                   frm.BTN_OK.PerformClick()
                                               End Sub)
        FORMMDI.MNU_ViewModelData()
        FORMMDI.SetActiveForm(FORMInput)
        Assert.Empty(Dialogs.Messages)
        Dim Grid As RENVEVIAGrid = FORMInput.GRDLST_JunctionInput.Single(Function(g) CInt(g.Parent.Tag) = JunctionTypeEnum.CHECK_VALVE)
        Assert.Equal({"None", "Cv Constant", "25", "0.9", "0.8", "2", "inches", "Shown"}, Cells(Grid, 1, "Special Condition", "Loss Model", "Loss Value", "FD", "FL", "Valve Diam.", "Valve Diam. Units", "Show On Workspace"))
    End Sub

    ' Automated sizing on, full cost, a size range "Range" and a constraint set "Flow": P1's
    ' window sized with all costs, on Range, under Flow, the link basis, zero cost if initial;
    ' the Model Data Control's sizing and cost parameters ticked. P1 reads as its window: Optimized,
    ' Link Basis Pipe, Range, Flow, Yes; P2 (not sized) None, no link or range, no constraint, No;
    ' both all cost databases, the multipliers 100%, no service times.
    <Fact>
    Public Sub ModelDataPipeSizingAndCostColumnsShowThePipesData()
        BuildModelDataLine()
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost
        ReDim PipeSizeRange(1)
        NumberOfProjectPipeSizeRanges = 1
        PipeSizeRange(1).Name = "Range"
        PipeConstraints.CreateConstraintSet("Flow")
        FORMWorkspace.WorkspacePipeIndex = PipeIndexFromTag(1)
        Dialogs.Answer(Of PipeForm)(Sub(frm)
                                        frm.OPT_Optimize_Optimize.Checked = True
                                        frm.OPT_IncludeCost_All.Checked = True
                                        frm.LST_SizeRanges.SelectedIndex = 0
                                        frm.LST_Constraints.SetItemChecked(0, True)
                                        frm.OPT_Linking_LinkBasis.Checked = True
                                        frm.CHK_ZeroInitialCost.Checked = True
                                        frm.BTN_OK.PerformClick()
                                    End Sub)
        OpenSpecWindow()
        Dialogs.Answer(Of InputPreferenceForm)(Sub(frm)
                                                   Tick(frm.LST_PipeInputs, "Sizing Level", "Pipe Linking", "Pipe Size Range", "Constraint List", "Zero Cost If Intitial", "Cost Databases Used", "Material Multipliers", "Fittings & Losses Multipliers", "Service Start")
                                                   frm.BTN_OK.PerformClick()
                                               End Sub)
        FORMMDI.MNU_ViewModelData()
        FORMMDI.SetActiveForm(FORMInput)
        Assert.Empty(Dialogs.Messages)
        Dim Headers() As String = {"Sizing Level", "Pipe Link", "Pipe Size Range", "Constraints", "Zero Cost", "Cost Databases", "Material Cost", "Fittings & Losses Cost", "Service Start"}
        Assert.Equal({"Optimized", "Link Basis Pipe", "Range", "Flow", "Yes", "All Connected", "100%", "100%", "None"}, Cells(FORMInput.GRD_PipeInput, 1, Headers))
        Assert.Equal({"None", "", "", "None", "No", "All Connected", "100%", "100%", "None"}, Cells(FORMInput.GRD_PipeInput, 2, Headers))
    End Sub

    ' The Model Data window's two-line headings ("Length" over "Units"): the header row is two
    ' lines of the grid's font tall, and a screen copy of the Length Units heading has dark text
    ' in its top half and in its bottom half.
    <Fact>
    Public Sub ModelDataHeadingsShowTheirTwoLines()
        BuildModelDataLine()
        FORMMDI.SetActiveForm(FORMInput)
        Dim Grid As RENVEVIAGrid = FORMInput.GRD_PipeInput
        Dim Col As Integer = ColumnOf(Grid, "Length Units")
        Assert.InRange(Grid.RowHeight(0), 2 * Grid.Font.Height, 3 * Grid.Font.Height)
        Application.DoEvents()
        Grid.Refresh()
        Dim Cell As New Drawing.Rectangle(Grid.PointToScreen(New Drawing.Point(CInt(Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpLeft, 0, Col)), 0)), New Drawing.Size(Grid.ColWidth(Col), Grid.RowHeight(0)))
        Using Shot As New Drawing.Bitmap(Cell.Width, Cell.Height)
            Drawing.Graphics.FromImage(Shot).CopyFromScreen(Cell.Location, Drawing.Point.Empty, Cell.Size)
            Dim Dark = Function(Top As Integer) Enumerable.Range(Top + 1, Cell.Height \ 2 - 2).Any(Function(y) Enumerable.Range(2, Cell.Width - 4).Any(Function(x) Shot.GetPixel(x, y).GetBrightness() < 0.4F))
            Assert.True(Dark(0), "top line")
            Assert.True(Dark(Cell.Height \ 2), "bottom line")
        End Using
    End Sub

    ' Methane of the internal database (Constant Z 0.96, picked in System Properties) through the
    ' convective pipe of SolverTests.HeatTransferTableShowsTheWallTemperatures (250 ft x 0.1 ft, 42
    ' psia at 150 deg. F to 37 psia, to 35 deg. F through 1.48681 hr-ft-R/Btu per ft). Hand, at the
    ' run's flow of 0.085677 lbm/s and cp 0.56476 Btu/lbm-R at 338.71 K (Cengel and Boles' methane
    ' polynomial): T0 out = 494.67 + 115 exp(-250 / (3600 x 1.48681 mdot cp)) = 538.47 R (78.80
    ' deg. F); methane's viscosity there (Chapman-Enskog with Neufeld's collision integral, 3.758
    ' A, 148.6 K) 1.11587E-5 Pa-s = 0.026994 lbm/hr-ft, at the average 574.07 R 0.028483, and
    ' Re out = 4 mdot / (pi D mu) = 145480. (Out and Avg gave the inlet's 0.02991 and 131300.)
    <Fact>
    Public Sub ViscosityAndReynoldsNumberOutAreTheCooledOutlets()
        SolverTests.RunHeatTransferPipe(Sub(f) SolverTests.SetConvectiveGrid(f, {"5", "26", "0.15", "", "", "3"}))
        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(Sub(f)
                                                          f.OPT_Database_RENVEVIAStandard.Checked = True
                                                          f.LVW_AvailableFluids.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Methane").Selected = True
                                                          f.BTN_Add.PerformClick()
                                                          f.CMB_EquationOfState.SelectedIndex = f.CMB_EquationOfState.AFTListGetIndex(StateModelEnum.StateModelZConstant)
                                                          f.TXT_Z.Text = "0.96"
                                                          f.BTN_OK.PerformClick()
                                                      End Sub)
        Dialogs.AnswerMessage(DialogResult.Yes) ' air removed
        Dialogs.Answer(Of GeneralOptionsForm)(Sub(g) g.BTN_OK.PerformClick()) ' the results cleared
        Dialogs.AnswerMessage(DialogResult.Yes) ' the junctions take the methane
        FORMMDI.MNU_AnalysisFluid()
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(f)
                                                    OutputSummaryTests.PickColumns(f, "ot2", "Viscosity Outlet", "Viscosity Average", "Reynolds Number Outlet", "Temperature Stagnation Outlet")
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()
        FORMMDI.MNU_AnalysisRun()
        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.085677 * 0.999, 0.085677 * 1.001)
        Dim Grid As RENVEVIAGrid = FORMOutput.GRD_PipeOutput
        Dim Near = Sub(Header As String, Hand As Double, Tol As Double) Assert.InRange(CDbl(Grid.TextMatrix(1, ColumnOf(Grid, Header))), Hand - Tol, Hand + Tol)
        Near("T Stag. Out", 78.8, 0.1)
        Near("Mu Out", 0.026994, 0.00008)
        Near("Mu Avg", 0.028483, 0.00008)
        Near("Reynolds # Out", 145480, 400)
    End Sub

    ' A pipe without heat transfer has no wall, outer surface or ambient temperature: the pipe table
    ' shows N/A in those columns at its first fill, as a unit change and the Heat Transfer table do
    ' (it showed the not-applicable flag -9E+29 as a number).
    <Fact>
    Public Sub PipeWithoutHeatTransferShowsNAForItsWallTemperatures()
        BuildTwoPressureModel()
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(f)
                                                    OutputSummaryTests.PickColumns(f, "ot2", "Temperature Wall Inlet", "Temperature Outer Surface Outlet", "Temperature Ambient")
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()
        FORMMDI.MNU_AnalysisRun()
        Dim Grid As RENVEVIAGrid = FORMOutput.GRD_PipeOutput
        Assert.Equal({"N/A", "N/A", "N/A"}, {"Twall In", "T Outer Surf Out", "T Ambient"}.Select(Function(h) Grid.TextMatrix(1, ColumnOf(Grid, h))))
    End Sub

    ' A quick graph of a time simulation shown in days reads each row's time back as seconds:
    ' 90061 s, shown "1d 01:01:01", is 86400 + 3600 + 60 + 1 s again.
    <Fact>
    Public Sub QuickGraphReadsATimeShownInDaysBackAsSeconds()
        Dim Shown As String = TimeDisplay(90061, True, False)
        Assert.Equal(90061.0!, OUTPUT.ConvertTimeFormat(TimeFormatIndexes.DayTime, Shown, "seconds"))
    End Sub

End Class
