' Workspace and scenario manager jobs, from the main window's handlers behind the licence check.
Public Class WorkspaceScenarioTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    ' Edit, Select All then Copy and Paste puts a copy of the selected pipe on the workspace.
    <Fact>
    Public Sub SelectAllCopyPasteAddsACopy()
        BuildTwoPressureModel()
        FORMMDI.MNU_EditSelectAll()
        Assert.Equal(1, NumberSelectedPipes)
        Clipboard.Clear()
        FORMMDI.MNU_EditCopy()
        FORMMDI.MNU_EditPaste(WORKMOD.ProcessClipStrOffsetEnum.AvailableSpace)
        Assert.Equal(2, MaxPipeIndex)
        Assert.Equal(1000.0!, PipeObj(2).LengthTotal)
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' File, Merge of the sample model (three junctions, two pipes) with its pipes' heading taken
    ' out: the merge stops with its message and the model keeps its own two junctions and pipe.
    <Fact>
    Public Sub MergeOfAFileWithoutPipesAddsNothing()
        MergeSampleWithoutAndKeepTheModel("[PIPES -- SCENARIO #1 -- Base Scenario]")
    End Sub

    ' File, Merge of the sample model with its scenario manager's heading taken out: the merge
    ' stops with its message before it reads a junction, and the model keeps its own.
    <Fact>
    Public Sub MergeOfAFileWithoutScenariosKeepsTheModel()
        MergeSampleWithoutAndKeepTheModel("[SCENARIO MANAGER]")
    End Sub

    ' BuildTwoPressureModel, then File, Merge of the sample model with Heading taken out.
    Private Shared Sub MergeSampleWithoutAndKeepTheModel(ByVal Heading As String)
        BuildTwoPressureModel()
        Dim Sample As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MDI_Form).Assembly.Location), "Sample.aro")
        Dim Damaged As String = TempFile("Damaged.aro")
        IO.File.WriteAllText(Damaged, IO.File.ReadAllText(Sample).Replace(Heading, ""))
        Dialogs.AnswerFile(Damaged)
        FORMMDI.MNU_FileMerge()
        Assert.Equal({"An unknown error occurred during the merge process. Merge not performed."}, Dialogs.Messages)
        Assert.Equal(2, MaxJctIndex)
        Assert.Equal(1, MaxPipeIndex)
    End Sub

    ' The scenario manager's Create Child, Load, Rename and Delete: a change made in the child
    ' stays in the child.
    <Fact>
    Public Sub ChildScenarioKeepsItsOwnData()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 1, 100, 100))
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 14.8!
        FORMMDI.MNU_ViewScenarioManager()
        Dim Manager As ScenarioMgrControl = FORMMDI.ScenarioMgrControl1
        Dim Tree As TreeView = Manager.TVW_Scenarios
        Tree.SelectedNode = Tree.Nodes(0)
        Dialogs.Answer(Of NameForm)(Sub(f)
                                         f.TXT_Name.Text = "Child"
                                         f.BTN_OK.PerformClick()
                                     End Sub)
        Click(Manager, Manager.tsb_CreateChild)
        Assert.Equal(2, ScenarioMgr.NumScenarios)
        Assert.EndsWith("Child", ScenarioMgr.CurrentPathName)
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 20.0!

        Tree.SelectedNode = Tree.Nodes(0)
        Manager.LoadSelectedScenario(Tree, True)
        Assert.Equal(14.8!, JctObj(JctIndexFromTag(1)).JPresKnown.Pressure)
        Tree.SelectedNode = Tree.Nodes(0).Nodes(0)
        Manager.LoadSelectedScenario(Tree, True)
        Assert.Equal(20.0!, JctObj(JctIndexFromTag(1)).JPresKnown.Pressure)

        Dialogs.Answer(Of NameForm)(Sub(f)
                                         f.TXT_Name.Text = "Renamed"
                                         f.BTN_OK.PerformClick()
                                     End Sub)
        Click(Manager, Manager.mRename)
        Assert.Equal("Renamed", Tree.Nodes(0).Nodes(0).Text)

        Tree.SelectedNode = Tree.Nodes(0).Nodes(0)
        Dialogs.AnswerMessage(DialogResult.Yes)
        Click(Manager, Manager.mDelete)
        Assert.Equal(1, ScenarioMgr.NumScenarios)
        Assert.Equal(14.8!, JctObj(JctIndexFromTag(1)).JPresKnown.Pressure)
        Assert.Equal(1, Dialogs.Messages.Count)
    End Sub

    ' A child scenario of a model with a pipe: a pipe value changed in the child stays in the
    ' child, and loading the base and then the child keeps the pipe's data, with no message.
    <Fact>
    Public Sub ChildScenarioKeepsPipeData()
        FORMMDI.MNU_ViewScenarioManager()
        Dim Manager As ScenarioMgrControl = ModelWithAChild("Child", 3)
        Dim Tree As TreeView = Manager.TVW_Scenarios
        Assert.EndsWith("Child", ScenarioMgr.CurrentPathName)
        PipeObj(1).ID = 0.07

        Tree.SelectedNode = Tree.Nodes(0)
        Manager.LoadSelectedScenario(Tree, True)
        Assert.Equal(0.05, PipeObj(1).ID, 6)
        Tree.SelectedNode = Tree.Nodes(0).Nodes(0)
        Manager.LoadSelectedScenario(Tree, True)
        Assert.Equal(0.07, PipeObj(1).ID, 6)
        Assert.Equal(1000.0!, PipeObj(1).LengthTotal)
        Assert.Equal(JctIndexFromTag(1), PipeObj(1).UpstreamJctIndex)
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' Clone Without Children of a child gives a sibling under a name of its own, which loads with
    ' the data the source had when it was cloned.
    <Fact>
    Public Sub CloneLoadsUnderItsOwnName()
        Dim Manager As ScenarioMgrControl = ModelWithAChild("HighP", 4)
        Dim Tree As TreeView = Manager.TVW_Scenarios
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 20.0!
        Tree.SelectedNode = Tree.Nodes(0).Nodes(0)
        Click(Manager, Manager.mCloneWithoutChildren)
        Assert.Equal("HighP(2)", ScenarioMgr.Scenario(3).Name)
        Assert.Equal({"HighP", "HighP(2)"}, Tree.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))

        Tree.SelectedNode = Tree.Nodes(0)
        Manager.LoadSelectedScenario(Tree, True)
        Assert.Equal(14.8!, JctObj(JctIndexFromTag(1)).JPresKnown.Pressure)
        Tree.SelectedNode = Tree.Nodes(0).Nodes(1)
        Manager.LoadSelectedScenario(Tree, True)
        Assert.EndsWith("/HighP(2)", ScenarioMgr.CurrentPathName)
        Assert.Equal(20.0!, JctObj(JctIndexFromTag(1)).JPresKnown.Pressure)
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' An annotation made in the child HighP and set in its window to show only in the current
    ' scenario; Clone Without Children of HighP: the clone HighP(2) shows it as HighP does (the
    ' clone took its showing from the base, HighP's parent, which does not show it).
    <Fact>
    Public Sub CloneShowsTheAnnotationsItsSourceShows()
        Dim Manager As ScenarioMgrControl = ModelWithAChild("HighP", 1)
        FORMMDI.MNU_EditCreateAnnotation()
        Dialogs.Answer(Of AnnotationForm)(Sub(f)
                                                f.txtLabel.Text = "Note"
                                                f.BTN_OK.PerformClick()
                                            End Sub)
        Drag(New Drawing.PointF(200, 200), New Drawing.PointF(300, 260))
        Dialogs.Answer(Of AnnotationForm)(Sub(f)
                                                f.OPT_ShowOnlyIn_Current.Checked = True
                                                f.BTN_OK.PerformClick()
                                            End Sub)
        AnnotationMgr.DoAnnotationDoubleClick(CInt(AnnotationOwnerEnum.ownerWorkspace), AnnotationMgr(1).GoAnnotation)
        Assert.True(AnnotationMgr(1).Hidden(1, ScenarioMgr.Scenario(1).FullPath))
        Dim Tree As TreeView = Manager.TVW_Scenarios
        Tree.SelectedNode = Tree.Nodes(0).Nodes(0)
        KeepTheModelsFluid()
        Click(Manager, Manager.mCloneWithoutChildren)
        Assert.EndsWith("/HighP(2)", ScenarioMgr.CurrentPathName)
        Assert.True(AnnotationMgr(1).IsShownOnWorkspace)
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' Children A and then B made by Create Child (A is the last scenario), B moved up above A:
    ' View, Last Scenario still goes back to A.
    <Fact>
    Public Sub LastScenarioStaysAfterAMove()
        Dim Manager As ScenarioMgrControl = ModelWithAChild("A", 1)
        Dim Tree As TreeView = Manager.TVW_Scenarios
        Tree.SelectedNode = Tree.Nodes(0)
        Dialogs.Answer(Of NameForm)(Sub(f)
                                         f.TXT_Name.Text = "B"
                                         f.BTN_OK.PerformClick()
                                     End Sub)
        KeepTheModelsFluid()
        Click(Manager, Manager.tsb_CreateChild)
        Assert.EndsWith("/B", ScenarioMgr.CurrentPathName)

        Tree.SelectedNode = Tree.Nodes(0).Nodes(1)
        Click(Manager, Manager.TSB_MoveScenario_Up)
        Assert.Equal({"B", "A"}, Tree.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        KeepTheModelsFluid()
        FORMMDI.MNU_ViewLastScenario()
        Assert.EndsWith("/A", ScenarioMgr.CurrentPathName)
    End Sub

    ' File, New shows the new model's base scenario, and a model reopened from the File menu shows
    ' its scenarios, so that a child can be made of them.
    <Fact>
    Public Sub NewAndReopenedModelsShowTheirScenarioTree()
        Dim Tree As TreeView = ModelWithAChild("Child", 1).TVW_Scenarios
        Dim ModelFile As String = TempFile("Scenarios.aro")
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileSaveAs()

        FORMMDI.MNU_FileNew()
        Assert.Equal({"Base Scenario"}, Tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Empty(Tree.Nodes(0).Nodes)
        ' Reopened from the recent files (a second Mono file dialog after a save crashes Mono at the
        ' end of the run); File, Open loads the model the same way.
        KeepTheModelsFluid()
        FORMMDI.MNU_FilePrevious(1)
        Assert.Equal(2, ScenarioMgr.NumScenarios)
        Assert.Equal("Child", Tree.Nodes(0).Nodes(0).Text)
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' A model saved with its child "Up" current (J1 20 psia there, 14.8 in the base) reopens on
    ' Up, marked in the panel, and a batch run of the file runs Up: its junction table gives J1
    ' 20.0000 psia.
    <Fact>
    Public Sub ModelReopensOnTheScenarioSavedCurrent()
        Dim Tree As TreeView = ModelWithAChild("Up", 1).TVW_Scenarios
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 20.0!
        Dim ModelFile As String = TempFile("Current.aro")
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileSaveAs()

        FORMMDI.MNU_FileNew()
        KeepTheModelsFluid()
        FORMMDI.MNU_FilePrevious(1)
        Assert.EndsWith("/Up", ScenarioMgr.CurrentPathName)
        Assert.Equal(20.0!, JctObj(JctIndexFromTag(1)).JPresKnown.Pressure)
        Assert.Equal(2, Tree.Nodes(0).Nodes(0).ImageIndex)

        Dialogs.Answer(Of BatchManagerForm)(Sub(frm)
                                                frm.LST_Models.Items.Add(ModelFile)
                                                frm.BTN_Run.PerformClick()
                                                frm.BTN_Close.PerformClick()
                                            End Sub)
        FORMMDI.MNU_FileBatch()
        Dim Lines As String() = IO.File.ReadAllLines(IO.Path.ChangeExtension(ModelFile, ".dat"))
        Assert.Contains(Lines, Function(l) l.TrimStart().StartsWith("1 ") AndAlso l.Contains("20.0000"))
    End Sub

    ' System Properties in a child with methane: Same as Parent (fluid data) takes the parent's
    ' air into the window, and Cancel leaves the child's methane.
    <Fact>
    Public Sub CancelAfterSameAsParentKeepsTheChildsFluid()
        ModelWithAChild("Gas", 1)
        SystemData.ProjectFluid(1).FluidName = "methane"
        Dim Shown As String = Nothing
        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(Sub(frm)
                                                           frm.BTN_SameAsParent.PerformClick()
                                                           ' The menu's Fluid Data entry, as the menu passes a click on it on.
                                                           GetType(SystemPropertiesForm_Arrow).GetMethod("cmData_ItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, New Object() {frm.cmData, New ToolStripItemClickedEventArgs(frm.mFluidData)})
                                                           Shown = SystemData.ProjectFluid(1).FluidName
                                                           frm.BTN_Cancel.PerformClick()
                                                       End Sub)
        FORMMDI.MNU_AnalysisFluid()
        Assert.Equal("air", Shown)
        Assert.Equal("methane", SystemData.ProjectFluid(1).FluidName)
    End Sub

    ' The two-pressure model (its air read back as this program's own fluid) with a child of its
    ' base scenario (AlsoInBase done in the base first) made by the scenario manager's Create Child;
    ' the manager is handed back. The test's air has none of the database's property data: each of
    ' the Loads scenarios loaded (the new child first) asks, and the model's fluid is kept. Build
    ' makes another model in place of the two-pressure one.
    Friend Shared Function ModelWithAChild(ByVal Name As String, ByVal Loads As Integer, Optional ByVal AlsoInBase As Action = Nothing, Optional ByVal Build As Action = Nothing) As ScenarioMgrControl
        If Build Is Nothing Then BuildTwoPressureModel() Else Build()
        If AlsoInBase IsNot Nothing Then AlsoInBase()
        SystemData.ProjectFluid(1).FluidType = FluidTypeEnum.FluidTypeArrowSingle
        Dim Manager As ScenarioMgrControl = FORMMDI.ScenarioMgrControl1
        Manager.TVW_Scenarios.SelectedNode = Manager.TVW_Scenarios.Nodes(0)
        Dialogs.Answer(Of NameForm)(Sub(f)
                                         f.TXT_Name.Text = Name
                                         f.BTN_OK.PerformClick()
                                     End Sub)
        For Load As Integer = 1 To Loads
            KeepTheModelsFluid()
        Next
        Click(Manager, Manager.tsb_CreateChild)
        Return Manager
    End Function

    ' The two-pressure model with two children of its base made by Create Child and each run by
    ' Analysis, Run: HighP (J1 14.85 psia) and then LowP (J1 14.75). Output Control, Multi-Scenario:
    ' Selected Scenarios, the scenarios ticked in Select Scenarios (Names), OK. Hand (laminar
    ' isothermal air, JobTests): mdot = gc pi D^4 (P1^2 - P2^2) / (256 mu R T L), 6.626E-4 lbm/s
    ' for HighP and 2.201E-4 for LowP.
    Private Shared Sub TwoScenariosRunAndSelected(ByVal ParamArray Names() As String)
        Dim Manager As ScenarioMgrControl = ModelWithAChild("HighP", 1)
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 14.85!
        FORMMDI.MNU_AnalysisRun()
        Manager.TVW_Scenarios.SelectedNode = Manager.TVW_Scenarios.Nodes(0)
        Dialogs.Answer(Of NameForm)(Sub(f)
                                         f.TXT_Name.Text = "LowP"
                                         f.BTN_OK.PerformClick()
                                     End Sub)
        KeepTheModelsFluid()
        Click(Manager, Manager.tsb_CreateChild)
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 14.75!
        FORMMDI.MNU_AnalysisRun()
        ShowSelectedScenarios(Names)
    End Sub

    ' Output Control: the pipe parameters PipeParams added; Multi-Scenario: Selected Scenarios,
    ' the scenarios ticked in Select Scenarios (Names), OK; then Analysis, Output.
    Friend Shared Sub ShowSelectedScenarios(ByVal Names() As String, ByVal ParamArray PipeParams() As String)
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(f)
                                                    If PipeParams.Length > 0 Then GraphOutputTests.AddOutputParams(f, "ot2", PipeParams)
                                                    Dialogs.Answer(Of SelectScenario_Form)(Sub(s)
                                                                                               For r As Integer = 1 To s.GRD_SelectScenarios.Rows - 1
                                                                                                   If Names.Contains(s.GRD_SelectScenarios.TextMatrix(r, 1)) Then s.GRD_SelectScenarios.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, r, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                                                                                               Next
                                                                                               s.BTN_Ok.PerformClick()
                                                                                           End Sub)
                                                    f.OPT_DisplayType_SelectedScenarios.Checked = True
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()
    End Sub

    ' Selected Scenarios, HighP and LowP ticked: each object has a row for each scenario, HighP's
    ' (run before LowP was made current) first as listed, named "1 HighP" (short names), drawn in
    ' the scenario's colour; the mass flows are the hand values (0.5 %), J1 the scenarios' own.
    <Fact>
    Public Sub SelectedScenariosShowARowForEachScenario()
        OutputData.Digits = 8
        TwoScenariosRunAndSelected("HighP", "LowP")
        Assert.Empty(Dialogs.Messages)
        Dim Pipes As RENVEVIAGrid = FORMOutput.GRD_PipeOutput
        Assert.Equal({"1 HighP", "1 LowP"}, Enumerable.Range(1, Pipes.Rows - 1).Select(Function(r) Pipes.TextMatrix(r, 0)))
        Dim Flow As Integer = Enumerable.Range(1, Pipes.Cols - 1).First(Function(c) Pipes.TextMatrix(0, c).StartsWith("Mass Flow Rate"))
        Assert.InRange(CDbl(Pipes.TextMatrix(1, Flow)), 0.00066255 * 0.995, 0.00066255 * 1.005)
        Assert.InRange(CDbl(Pipes.TextMatrix(2, Flow)), 0.00022010 * 0.995, 0.00022010 * 1.005)
        For r As Integer = 1 To 2
            Assert.Equal(ScenarioMgr.MSOutputScenarioColor(r), Pipes.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, r, Flow))
        Next
        Dim Jcts As RENVEVIAGrid = FORMOutput.GRDLST_JunctionOutput(0)
        Dim P As Integer = Enumerable.Range(1, Jcts.Cols - 1).First(Function(c) Jcts.TextMatrix(0, c).StartsWith("P Static In"))
        Assert.Equal({"1 HighP", "1 LowP", "2 HighP", "2 LowP"}, Enumerable.Range(1, Jcts.Rows - 1).Select(Function(r) Jcts.TextMatrix(r, 0)))
        Assert.Equal(14.85, CDbl(Jcts.TextMatrix(1, P)), 5)
        Assert.Equal(14.75, CDbl(Jcts.TextMatrix(2, P)), 5)
    End Sub

    ' Selected Scenarios with the base scenario, never run, ticked too: it has no rows, and the
    ' general output names it with its error (no output).
    <Fact>
    Public Sub SelectedScenarioWithoutResultsIsLeftOut()
        TwoScenariosRunAndSelected("Base Scenario", "HighP", "LowP")
        Assert.Equal({"1 HighP", "1 LowP"}, Enumerable.Range(1, FORMOutput.GRD_PipeOutput.Rows - 1).Select(Function(r) FORMOutput.GRD_PipeOutput.TextMatrix(r, 0)))
        Assert.Contains("Scenario Base Scenario is not shown: it has no output (run it to create its output)", FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Select(Function(i) i.ToString()))
    End Sub

    ' The base (P1 1000 ft) and its child Longer (P1 2000 ft in the pipe window), each run, the
    ' base current, both selected: each row has its own scenario's length and flow, Longer's from
    ' the pipes and results of its run. Hand (laminar isothermal air, as above): 4.4005E-4 lbm/s
    ' at 1000 ft, half at 2000 ft.
    <Fact>
    Public Sub SelectedScenariosRowsShowTheirOwnScenariosPipe()
        OutputData.Digits = 8
        Dim Manager As ScenarioMgrControl = ModelWithAChild("Longer", 1)
        Dialogs.Answer(Of PipeForm)(Sub(f)
                                        f.TXT_Length.Text = "2000"
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        FORMMDI.MNU_AnalysisRun()
        Manager.TVW_Scenarios.SelectedNode = Manager.TVW_Scenarios.Nodes(0)
        KeepTheModelsFluid()
        Manager.LoadSelectedScenario(Manager.TVW_Scenarios, True)
        FORMMDI.MNU_AnalysisRun()
        ShowSelectedScenarios({"Base Scenario", "Longer"}, "Length")
        Assert.Empty(Dialogs.Messages)
        Dim Pipes As RENVEVIAGrid = FORMOutput.GRD_PipeOutput
        Assert.Equal({"1 Base Scenario", "1 Longer"}, Enumerable.Range(1, Pipes.Rows - 1).Select(Function(r) Pipes.TextMatrix(r, 0)))
        Dim Length As Integer = Enumerable.Range(1, Pipes.Cols - 1).First(Function(c) Pipes.TextMatrix(0, c).StartsWith("Length"))
        Dim Flow As Integer = Enumerable.Range(1, Pipes.Cols - 1).First(Function(c) Pipes.TextMatrix(0, c).StartsWith("Mass Flow Rate"))
        Assert.Equal({1000.0, 2000.0}, {CDbl(Pipes.TextMatrix(1, Length)), CDbl(Pipes.TextMatrix(2, Length))})
        Assert.InRange(CDbl(Pipes.TextMatrix(1, Flow)), 0.00044005 * 0.995, 0.00044005 * 1.005)
        Assert.InRange(CDbl(Pipes.TextMatrix(2, Flow)), 0.00022002 * 0.995, 0.00022002 * 1.005)
    End Sub

    ' The base with a copy pasted beside its pipe (P2, 2000 ft, J3 to J4) and its child NoP1, which
    ' deletes J1, P1 and J2 (its P2 comes first in its lists), each run, the base current, both
    ' selected: P1 has the base's row alone and P2 a row for each with P2's flow. Hand (laminar
    ' isothermal air, as above): 4.4005E-4 lbm/s at 1000 ft, half at 2000 ft.
    <Fact>
    Public Sub SelectedScenariosRowsAreTheObjectOfTheSameNumber()
        OutputData.Digits = 8
        Dim Manager As ScenarioMgrControl = ModelWithAChild("NoP1", 1, Sub()
                                                                         FORMMDI.MNU_EditSelectAll()
                                                                         FORMMDI.MNU_EditCopy()
                                                                         FORMMDI.MNU_EditPaste(WORKMOD.ProcessClipStrOffsetEnum.AvailableSpace)
                                                                         Dialogs.Answer(Of PipeForm)(Sub(f)
                                                                                                         f.TXT_Length.Text = "2000"
                                                                                                         f.BTN_OK.PerformClick()
                                                                                                     End Sub)
                                                                         FORMWorkspace.WorkspacePipeIndex = 2
                                                                         OpenSpecWindow()
                                                                     End Sub)
        For Each Tag As Integer In {0, 1, 2}
            SelectObjectGraphics(If(Tag = 0, -1, JctIndexFromTag(Tag)))
            FORMMDI.MNU_EditDelete()
        Next
        FORMMDI.MNU_AnalysisRun()
        Manager.TVW_Scenarios.SelectedNode = Manager.TVW_Scenarios.Nodes(0)
        KeepTheModelsFluid()
        Manager.LoadSelectedScenario(Manager.TVW_Scenarios, True)
        FORMMDI.MNU_AnalysisRun()
        ShowSelectedScenarios({"Base Scenario", "NoP1"})
        Dim Pipes As RENVEVIAGrid = FORMOutput.GRD_PipeOutput
        Assert.Equal({"1 Base Scenario", "2 Base Scenario", "2 NoP1"}, Enumerable.Range(1, Pipes.Rows - 1).Select(Function(r) Pipes.TextMatrix(r, 0)))
        Dim Flow As Integer = Enumerable.Range(1, Pipes.Cols - 1).First(Function(c) Pipes.TextMatrix(0, c).StartsWith("Mass Flow Rate"))
        Assert.InRange(CDbl(Pipes.TextMatrix(1, Flow)), 0.00044005 * 0.995, 0.00044005 * 1.005)
        For r As Integer = 2 To 3
            Assert.InRange(CDbl(Pipes.TextMatrix(r, Flow)), 0.00022002 * 0.995, 0.00022002 * 1.005)
        Next
    End Sub

    ' HighP (J1 14.85 psia) run, then the base (never run) and HighP made current again in the
    ' scenario manager: the output window shows HighP's kept results, the hand flow 6.6255E-4
    ' lbm/s (as above), and none for the base; once P1's length is changed in HighP's pipe window,
    ' HighP made current again shows none.
    <Fact>
    Public Sub ScenarioMadeCurrentAgainShowsItsKeptResults()
        OutputData.Digits = 8
        Dim Manager As ScenarioMgrControl = ModelWithAChild("HighP", 1)
        Dim Tree As TreeView = Manager.TVW_Scenarios
        Dim Pipes As RENVEVIAGrid = FORMOutput.GRD_PipeOutput
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 14.85!
        FORMMDI.MNU_AnalysisRun()
        For Each Changed As Boolean In {False, True}
            For Each Node As TreeNode In {Tree.Nodes(0), Tree.Nodes(0).Nodes(0)}
                Tree.SelectedNode = Node
                KeepTheModelsFluid()
                Manager.LoadSelectedScenario(Tree, True)
                If Node Is Tree.Nodes(0) Then Assert.Equal(1, Pipes.Rows)
            Next
            If Changed Then Exit For
            Assert.Equal("1", Pipes.TextMatrix(1, 0))
            Dim Flow As Integer = Enumerable.Range(1, Pipes.Cols - 1).First(Function(c) Pipes.TextMatrix(0, c).StartsWith("Mass Flow Rate"))
            Assert.InRange(CDbl(Pipes.TextMatrix(1, Flow)), 0.00066255 * 0.995, 0.00066255 * 1.005)
            Dialogs.Answer(Of PipeForm)(Sub(f)
                                            f.TXT_Length.Text = "2000"
                                            Dialogs.Answer(Of GeneralOptionsForm)(Sub(g) g.BTN_OK.PerformClick())
                                            f.BTN_OK.PerformClick()
                                        End Sub)
            FORMWorkspace.WorkspacePipeIndex = 1
            OpenSpecWindow()
        Next
        Assert.Equal(1, Pipes.Rows)
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' Display Current Scenario "Both" (LowP current): LowP first and in its place; Output Control
    ' opened again and OK'd keeps it (its load chose Selected Scenarios after the stored place,
    ' which that choice reset to the order listed).
    <Fact>
    Public Sub DisplayCurrentScenarioKeepsItsPlaceWhenOutputControlIsOpenedAgain()
        TwoScenariosRunAndSelected("HighP", "LowP")
        For Each Both As Boolean In {True, False}
            Dialogs.Answer(Of OutputPreferenceForm)(Sub(f)
                                                        If Both Then f.OPT_DisplayCurrentScenario_Both.Checked = True
                                                        f.BTN_OK.PerformClick()
                                                    End Sub)
            FORMMDI.MNU_AnalysisOutput()
            Assert.Equal({"1 LowP", "1 HighP", "1 LowP"}, Enumerable.Range(1, FORMOutput.GRD_PipeOutput.Rows - 1).Select(Function(r) FORMOutput.GRD_PipeOutput.TextMatrix(r, 0)))
        Next
    End Sub

    ' Answers the question a scenario's load asks about the test's air: the model's fluid is kept.
    Friend Shared Sub KeepTheModelsFluid()
        Dialogs.Answer(Of GeneralOptionsForm)(Sub(f)
                                                   f.OPT_GeneralOptions_Option2.Checked = True
                                                   f.BTN_OK.PerformClick()
                                               End Sub)
    End Sub

    ' A click on one of the scenario manager's commands, as its command holder passes it on.
    Private Shared Sub Click(ByVal Manager As ScenarioMgrControl, ByVal Command As C1.Win.C1Command.C1Command)
        GetType(ScenarioMgrControl).GetMethod("Command_ItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Manager, New Object() {Command, New C1.Win.C1Command.ClickEventArgs(New C1.Win.C1Command.C1CommandLink(Command))})
    End Sub

    ' File, New sets out the base layer on the layers tab; junctions and pipes added afterwards go
    ' into it when the layers are reloaded.
    <Fact>
    Public Sub NewModelPutsObjectsInTheBaseLayer()
        FORMMDI.MNU_FileNew()
        Dim Base As Workspace_Layers_DS.LayerRow = WorkspaceLayersDS.Layer.FindByLayerID(1)
        Assert.Equal("[All Objects Layer]", Base.LayerName)
        Assert.Same(Base, FORMMDI.WorkspaceLayers.TreeList_Layer.Nodes(1).Nodes(0).Tag)
        BuildTwoPressureModel()
        FORMMDI.WorkspaceLayers.BarButtonItem6.PerformClick()
        Assert.True(JctExistsInLayer(1, 2))
        Assert.True(PipeExistsInLayer(1, 1))
    End Sub

    ' The pipe tool draws a pipe from J4 to J1 with the workspace's own mouse events: the pipe stays
    ' on the diagram, runs from J4's centre to J1's and joins both junctions once.
    <Fact>
    Public Sub PipeDrawnWithThePipeToolJoinsTwoJunctions()
        BuildFourJunctionModel(100)
        Dim Start As Drawing.PointF = JctCentre(4), Finish As Drawing.PointF = JctCentre(1)
        GetType(WorkspaceForm).GetMethod("ToolboxPipe_MouseDown", Hidden).Invoke(FORMWorkspace, New Object() {FORMWorkspace.ToolboxPipe, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Drag(Start, Finish)
        Assert.Equal(4, MaxPipeIndex)
        With PipeObj(4)
            Assert.Same(FORMWorkspace.DiagramWS.Document, .GoPipe.Document)
            Assert.Equal(Start, .GoPipe.RealLink.GetPoint(0))
            Assert.Equal(Finish, .GoPipe.RealLink.GetPoint(.GoPipe.RealLink.PointsCount - 1))
            Assert.Equal(JctIndexFromTag(4), .UpstreamJctIndex)
            Assert.Equal(JctIndexFromTag(1), .DownstreamJctIndex)
        End With
        ' J1 and J4 held one pipe each; now each holds the new one too, once.
        Assert.Equal({-1, 4}, JctPipes(1))
        Assert.Equal({3, -4}, JctPipes(4))
    End Sub

    ' P1 bent through two corners, then its first corner (vertex 2) removed: P1 keeps its ends and
    ' the second corner, three points (it kept all four, and then lost the second corner too).
    <Fact>
    Public Sub RemovedVertexLeavesThePipesOtherPoints()
        BuildFourJunctionModel(100)
        With PipeObj(1)
            Dim Start As Drawing.PointF = .GoPipe.RealLink.GetPoint(0), Finish As Drawing.PointF = .GoPipe.RealLink.GetPoint(1)
            Dim Corner2 As New Drawing.PointF(Start.X + 64, Start.Y + 32)
            .GoPipe.RealLink.SetPoints({Start, New Drawing.PointF(Start.X + 32, Start.Y + 32), Corner2, Finish})
            .RemoveVertex(2)
            Assert.Equal({Start, Corner2, Finish}, Enumerable.Range(0, .GoPipe.RealLink.PointsCount).Select(Function(i) .GoPipe.RealLink.GetPoint(i)).ToArray())
        End With
    End Sub

    ' A junction clicked and then dragged by the mouse moves by the drag (64, 64 on the 32 grid)
    ' and its pipes' ends go with it.
    <Fact>
    Public Sub JunctionDraggedByMouseTakesItsPipesAlong()
        BuildFourJunctionModel(100)
        Dim Start As Drawing.PointF = JctCentre(2)
        Click(Start)
        Drag(Start, New Drawing.PointF(Start.X + 64, Start.Y + 64))
        Dim Moved As Drawing.PointF = JctCentre(2)
        Assert.InRange(Moved.X - Start.X, 63, 65)
        Assert.InRange(Moved.Y - Start.Y, 63, 65)
        Assert.Equal(New Drawing.PointF(Start.X + 64, Start.Y + 64), PipeObj(1).GoPipe.RealLink.GetPoint(1))
        Assert.Equal(New Drawing.PointF(Start.X + 64, Start.Y + 64), PipeObj(2).GoPipe.RealLink.GetPoint(0))
        Assert.Equal(JctIndexFromTag(2), PipeObj(1).DownstreamJctIndex)
        Assert.Equal(JctIndexFromTag(2), PipeObj(2).UpstreamJctIndex)
    End Sub

    ' Edit, Delete on J1, picked by a click, leaves P1's upstream end unconnected (J4 takes J1's
    ' slot); Edit, Undo brings J1 back and joins P1 to it again.
    <Fact>
    Public Sub DeletedJunctionLeavesItsPipeUnconnectedUntilUndo()
        BuildFourJunctionModel(100)
        Click(JctCentre(1))
        ClickCommand(FORMMenus.tb_Edit_Delete)
        Assert.Equal(3, MaxJctIndex)
        Assert.Equal(0, PipeObj(1).UpstreamJctLabel)
        Assert.Equal(0, PipeObj(1).UpstreamJctIndex)
        ClickCommand(FORMMenus.tb_Edit_Undo)
        Assert.Equal(1, PipeObj(1).UpstreamJctLabel)
        Assert.Equal(JctIndexFromTag(1), PipeObj(1).UpstreamJctIndex)
        Assert.Equal({-1}, JctPipes(1))
    End Sub

    ' A branch J3 and a pipe P2 drawn to it with the pipe tool, picked by a rubber band: Edit,
    ' Delete leaves the two-pressure model, every object defined, and Analysis, Run solves it, its
    ' pipe carrying the hand flow 4.41E-4 lbm/s (JobTests).
    <Fact>
    Public Sub RunSolvesTheModelLeftByADelete()
        BuildTwoPressureModel()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.BRANCH, 3, 400, 300))
        GetType(WorkspaceForm).GetMethod("ToolboxPipe_MouseDown", Hidden).Invoke(FORMWorkspace, New Object() {FORMWorkspace.ToolboxPipe, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Drag(JctCentre(2), JctCentre(3))
        Dim J3 As Drawing.PointF = JctCentre(3)
        Drag(New Drawing.PointF(J3.X + 50, J3.Y + 50), New Drawing.PointF(J3.X - 26, J3.Y - 60))
        ClickCommand(FORMMenus.tb_Edit_Delete)
        Assert.Equal(1, MaxPipeIndex)
        Assert.True(FORMMDI.ModelReady)
        FORMMDI.MNU_AnalysisRun()
        Assert.InRange(PipeResults(1).Mdot, 0.000441 * 0.97, 0.000441 * 1.03)
    End Sub

    ' Edit, Renumber, Wizard with next number 10 and step 5 (junctions only): a click on J3 in the
    ' renumber overlay makes it J10 and its pipes' ends follow; Wizard again ends the mode. Automatic,
    ' given junctions only from 100 by 5 in its window, then numbers the junctions in the order of
    ' their numbers (1, 2, 4, 10): 100, 105, 115, 110 for J1, J2, J3, J4.
    <Fact>
    Public Sub RenumberWizardAndAutomatic()
        BuildFourJunctionModel(100)
        ClickCommand(FORMMenus.tb_Edit_RenumberWizard)
        Assert.True(FORMWorkspace.DiagramRenumber.Visible)
        FORMMDI.Renumberer.OPT_ObjectRenumber_JctOnly.Checked = True
        FORMMDI.Renumberer.TXT_NextNumber.Text = "10"
        FORMMDI.Renumberer.TXT_RenumberIncrement.Text = "5"
        RenumberClick(3)
        Assert.Equal(10, JctObj(3).Number)
        Assert.Equal(10, PipeObj(2).DownstreamJctLabel)
        Assert.Equal(10, PipeObj(3).UpstreamJctLabel)
        Assert.Equal("15", FORMMDI.Renumberer.TXT_NextNumber.Text)
        ClickCommand(FORMMenus.tb_Edit_RenumberWizard)
        Assert.Equal(workspaceModeEnum.workspaceModeNone, FORMWorkspace.WorkspaceMode)
        Assert.False(FORMWorkspace.DiagramRenumber.Visible)

        Dialogs.Answer(Of WrkspaceRenumberUC)(Sub(f)
                                                  f.OPT_ObjectRenumber_JctOnly.Checked = True
                                                  f.TXT_NextNumber.Text = "100"
                                                  f.TXT_RenumberIncrement.Text = "5"
                                                  f.BTN_CloseRenumber.PerformClick()
                                              End Sub)
        ClickCommand(FORMMenus.tb_Edit_RenumberAutomatic)
        Assert.Equal({100, 105, 115, 110}, Enumerable.Range(1, 4).Select(Function(j) JctObj(j).Number).ToArray())
        Assert.Equal(115, PipeObj(3).UpstreamJctLabel)
    End Sub

    ' Edit, Renumber, Wizard as it opens, with junctions only and next number 70 typed: a click on
    ' J4 makes it J70 and one on J3 J71, the page's increment 1 taking the next number on.
    <Fact>
    Public Sub RenumberWizardGoesOnFromItsOpeningIncrement()
        BuildFourJunctionModel(100)
        ClickCommand(FORMMenus.tb_Edit_RenumberWizard)
        FORMMDI.Renumberer.OPT_ObjectRenumber_JctOnly.Checked = True
        FORMMDI.Renumberer.TXT_NextNumber.Text = "70"
        RenumberClick(4)
        Assert.Equal("71", FORMMDI.Renumberer.TXT_NextNumber.Text)
        RenumberClick(3)
        Assert.Equal({1, 2, 71, 70}, Enumerable.Range(1, 4).Select(Function(j) JctObj(j).Number).ToArray())
        Assert.Equal("72", FORMMDI.Renumberer.TXT_NextNumber.Text)
    End Sub

    ' Edit, Renumber, Wizard with junctions only and 12345678901 pasted as the next number: the box
    ' holds the highest number, 99999, and a click on J3 makes it J99999.
    <Fact>
    Public Sub RenumberWizardTakesAPastedHugeNumberAsTheHighest()
        BuildFourJunctionModel(100)
        ClickCommand(FORMMenus.tb_Edit_RenumberWizard)
        FORMMDI.Renumberer.OPT_ObjectRenumber_JctOnly.Checked = True
        FORMMDI.Renumberer.TXT_NextNumber.Text = "12345678901"
        Assert.Equal("99999", FORMMDI.Renumberer.TXT_NextNumber.Text)
        RenumberClick(3)
        Assert.Equal(99999, JctObj(3).Number)
    End Sub

    ' Edit, Groups, Create Group with everything selected makes a group holding the four junctions
    ' and three pipes; Group Manager opens the group manager.
    <Fact>
    Public Sub CreatedGroupHoldsTheSelection()
        BuildFourJunctionModel(100)
        FORMMDI.MNU_EditSelectAll()
        Dialogs.Answer(Of NameForm)(Sub(f)
                                         f.TXT_Name.Text = "Loop"
                                         f.BTN_OK.PerformClick()
                                     End Sub)
        ClickCommand(FORMMenus.tb_Edit_GroupCreate)
        Dim Group As CGroup = WkspGroups(WkspGroups.GetGroupNameIndex("Loop", CGroup.grouptypeEnum.grouptypeGeneral))
        Assert.Equal({1, 2, 3, 4}, Enumerable.Range(1, Group.NumJcts).Select(Function(i) Group.JctTag(i)).ToArray())
        Assert.Equal({1, 2, 3}, Enumerable.Range(1, Group.NumPipes).Select(Function(i) Group.PipeTag(i)).ToArray())
        Dim Opened As Boolean
        Dialogs.Answer(Of GroupManagerForm)(Sub(f)
                                                 Opened = True
                                                 f.BTN_OK.PerformClick()
                                             End Sub)
        ClickCommand(FORMMenus.tb_Edit_GroupManager)
        Assert.True(Opened)
    End Sub

    ' Arrange, Lock with everything selected locks J1, J2 and P1; Lock again unlocks all three (P1
    ' stayed locked).
    <Fact>
    Public Sub LockAgainUnlocksTheSelectedPipes()
        BuildTwoPressureModel()
        FORMMDI.MNU_EditSelectAll()
        ClickCommand(FORMMenus.tb_Arrange_lock)
        Assert.True(PipeObj(1).Locked)
        ClickCommand(FORMMenus.tb_Arrange_lock)
        Assert.False(JctObj(1).Locked)
        Assert.False(PipeObj(1).Locked)
    End Sub

    ' Edit, Special Conditions on the valve J3, picked by a click on the workspace, closes it (1);
    ' the command again opens it (0).
    <Fact>
    Public Sub SpecialConditionClosesTheSelectedValve()
        BuildFourJunctionModel(100)
        Click(JctCentre(3))
        Assert.Equal(1, NumberSelectedJunctions)
        ClickCommand(FORMMenus.tb_Edit_specialconditions)
        Assert.Equal(1, JctObj(3).SpecialCondition)
        ClickCommand(FORMMenus.tb_Edit_specialconditions)
        Assert.Equal(0, JctObj(3).SpecialCondition)
    End Sub

    ' View, Find puts the caret in the search box of the main toolbar; "J3" typed there lists J3
    ' alone, and picking it selects J3 on the workspace.
    <Fact>
    Public Sub FindSelectsTheObjectTyped()
        BuildFourJunctionModel(100)
        ClickCommand(FORMMenus.tb_View_Find)
        Dim Box As C1.Win.C1List.C1Combo = FORMMDI.SearchUC.C1Combo1
        Assert.True(FORMMDI.SearchUC.Visible)
        GetType(Control).GetMethod("OnEnter", Hidden).Invoke(Box, New Object() {EventArgs.Empty})
        Box.Text = "J3"
        GetType(Control).GetMethod("OnKeyUp", Hidden).Invoke(Box, New Object() {New KeyEventArgs(Keys.D3)})
        Assert.Equal(1, Box.ListCount)
        Box.SelectedIndex = 0
        GetType(ComboBox).GetMethod("OnDropDownClosed", Hidden).Invoke(Box, New Object() {EventArgs.Empty})
        Assert.Equal(1, FORMWorkspace.DiagramWS.Selection.Count)
        Assert.True(FORMWorkspace.DiagramWS.Selection.Contains(JctObj(3).GoJunction))
    End Sub

    ' File, Merge with the sample model (3 junctions, 2 pipes, saved by the program) adds them to
    ' the open model, which lies below the sample's junctions (y 96): 7 junctions and 5 pipes, the
    ' merged pipes joining the merged junctions.
    <Fact>
    Public Sub MergeAddsASavedModel()
        BuildFourJunctionModel(400)
        Dialogs.AnswerFile(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MDI_Form).Assembly.Location), "Sample.aro"))
        ClickCommand(FORMMenus.tb_File_Merge)
        Assert.Equal(7, MaxJctIndex)
        Assert.Equal(5, MaxPipeIndex)
        Assert.Equal(5, PipeObj(4).UpstreamJctIndex)
        Assert.Equal(6, PipeObj(4).DownstreamJctIndex)
        Assert.Equal(2, PipeObj(1).DownstreamJctIndex)
    End Sub

    Private Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>
    ''' Four junctions on a square of side 200 (assigned pressures J1, J4, a branch J2, a valve J3)
    ''' from (100, Top), and pipes J1-J2, J2-J3, J3-J4, added the way the API adds them.
    ''' </summary>
    Private Shared Sub BuildFourJunctionModel(ByVal Top As Integer)
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 1, 100, Top))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.BRANCH, 2, 300, Top))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.VALVE, 3, 300, Top + 200))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 4, 100, Top + 200))
        For Each p As Integer() In {New Integer() {1, 1, 2}, New Integer() {2, 2, 3}, New Integer() {3, 3, 4}}
            Assert.Equal("", Api.AFTAPIAddPipe(p(0), p(1), p(2)))
        Next
        AutoConnectAll(False)
        Application.DoEvents()
    End Sub

    Private Shared Function JctCentre(ByVal Tag As Integer) As Drawing.PointF
        Return JctObj(JctIndexFromTag(Tag)).GoJunction.Image.Center
    End Function

    Private Shared Function JctPipes(ByVal Tag As Integer) As Integer()
        Dim Jct As CJctCommon = JctObj(JctIndexFromTag(Tag))
        Return Enumerable.Range(1, Jct.NumberOfPipes).Select(Function(k) Jct.PipeNumber(k)).ToArray()
    End Function

    ''' <summary>A mouse event on the workspace at a document point, through the view's own handling.</summary>
    Private Shared Sub Mouse(ByVal Kind As String, ByVal At As Drawing.PointF)
        Dim Point As Drawing.Point = FORMWorkspace.DiagramWS.ConvertDocToView(At)
        Dim e As New MouseEventArgs(MouseButtons.Left, If(Kind = "Down", 1, 0), Point.X, Point.Y, 0)
        GetType(Control).GetMethod("OnMouse" & Kind, Hidden).Invoke(FORMWorkspace.DiagramWS, New Object() {e})
    End Sub

    Private Shared Sub Click(ByVal At As Drawing.PointF)
        Mouse("Down", At)
        Mouse("Up", At)
    End Sub

    Private Shared Sub Drag(ByVal From As Drawing.PointF, ByVal Upto As Drawing.PointF)
        Mouse("Down", From)
        For i As Integer = 1 To 5
            Mouse("Move", New Drawing.PointF(From.X + (Upto.X - From.X) * i / 5, From.Y + (Upto.Y - From.Y) * i / 5))
        Next
        Mouse("Up", Upto)
    End Sub

    ''' <summary>A click on junction Tag in the renumber overlay, through the view's own handling.</summary>
    Private Shared Sub RenumberClick(ByVal Tag As Integer)
        Dim Overlay As Northwoods.Go.GoView = FORMWorkspace.DiagramRenumber
        Dim Point As Drawing.Point = Overlay.ConvertDocToView(JctCentre(Tag))
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, Point.X, Point.Y, 0)
        GetType(Control).GetMethod("OnMouseDown", Hidden).Invoke(Overlay, New Object() {e})
        GetType(Control).GetMethod("OnMouseUp", Hidden).Invoke(Overlay, New Object() {e})
        GetType(Control).GetMethod("OnClick", Hidden).Invoke(Overlay, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>A click on a menu command, as the main window's command holder passes it on.</summary>
    Friend Shared Sub ClickCommand(ByVal Command As C1.Win.C1Command.C1Command)
        GetType(MDI_Form).GetMethod("Command_Click", Hidden).Invoke(FORMMDI, New Object() {Command, New C1.Win.C1Command.ClickEventArgs(New C1.Win.C1Command.C1CommandLink(Command))})
    End Sub

    ' Arrange, Primary Windows: Two Vertical Panes puts the Output window in a pane of its own right
    ' of the workspace's, each half the width; Two Horizontal Panes puts it below; Tile Four Panes
    ' sets the workspace, Output, Graph Results and Model Data side by side; Reset Panes puts all in
    ' one pane again.
    <Fact>
    Public Sub PrimaryWindowLayoutsSplitThePanes()
        ClickCommand(FORMMenus.TB_WindowVert2)
        Assert.Equal(Pane(FORMWorkspace).Right, Pane(FORMOutput).Left)
        Assert.Equal(Pane(FORMWorkspace).Top, Pane(FORMOutput).Top)
        Assert.InRange(Pane(FORMOutput).Width - Pane(FORMWorkspace).Width, -1, 1)
        ClickCommand(FORMMenus.tb_WindowHorz2)
        Assert.Equal(Pane(FORMWorkspace).Bottom, Pane(FORMOutput).Top)
        ClickCommand(FORMMenus.tb_windowTile4)
        Dim Windows As Form() = {FORMWorkspace, FORMOutput, FormGraphTabber, FORMInput}
        For i As Integer = 1 To 3
            Assert.Equal(Pane(Windows(i - 1)).Right, Pane(Windows(i)).Left)
        Next
        ClickCommand(FORMMenus.TB_WindowReset)
        Assert.All(Windows, Sub(w) Assert.Same(Pane(FORMWorkspace), Pane(w)))
    End Sub

    ' Edit, Renumber, Automatic... asks in its window what to renumber and the numbers: pipes with
    ' their upstream junction from 10 by 10 make P1, P2, P3 10, 20, 30 and J1, J2, J3 10, 20, 30;
    ' J4, only downstream of P3, keeps 4, and the pipes' ends follow (P1 runs to J20).
    <Fact>
    Public Sub RenumberAutomaticTakesWhatItsWindowAsks()
        BuildFourJunctionModel(100)
        Dialogs.Answer(Of WrkspaceRenumberUC)(Sub(f)
                                                  f.OPT_ObjectRenumber_PipesUpJct.Checked = True
                                                  f.TXT_NextNumber.Text = "10"
                                                  f.TXT_RenumberIncrement.Text = "10"
                                                  f.BTN_CloseRenumber.PerformClick()
                                              End Sub)
        ClickCommand(FORMMenus.tb_Edit_RenumberAutomatic)
        Assert.Equal({10, 20, 30}, Enumerable.Range(1, 3).Select(Function(p) PipeObj(p).Number).ToArray())
        Assert.Equal({10, 20, 30, 4}, Enumerable.Range(1, 4).Select(Function(j) JctObj(j).Number).ToArray())
        Assert.Equal(20, PipeObj(1).DownstreamJctLabel)
    End Sub

    ' Edit, Renumber, Wizard, junctions only, next number 2 and the increment box emptied (taken as
    ' the 1 its Leave handler puts in, which a click on the workspace does not raise): a click on J4
    ' passes the taken 2, 3 and 4 and gives 5, one on J3 gives 6, and the next number is 7.
    <Fact>
    Public Sub RenumberWithTheIncrementEmptiedStepsByOne()
        BuildFourJunctionModel(100)
        ClickCommand(FORMMenus.tb_Edit_RenumberWizard)
        FORMMDI.Renumberer.OPT_ObjectRenumber_JctOnly.Checked = True
        FORMMDI.Renumberer.TXT_NextNumber.Text = "2"
        FORMMDI.Renumberer.TXT_RenumberIncrement.Text = ""
        RenumberClick(4)
        RenumberClick(3)
        Assert.Equal({1, 2, 6, 5}, Enumerable.Range(1, 4).Select(Function(j) JctObj(j).Number).ToArray())
        Assert.Equal("7", FORMMDI.Renumberer.TXT_NextNumber.Text)
    End Sub

    ' Edit, Select Flow Path on P3, picked by a click, with J2 a branch of three pipes (P4 to a
    ' branch J5): the path runs P2, J3 (two pipes), P3 and ends at J2 and J4. All Objects Excluding
    ' Endpoints selects P2, P3 and J3; Including Endpoints P2, P3 and J2, J3, J4.
    <Fact>
    Public Sub SelectFlowPathSelectsThePathOfAPipe()
        BuildFourJunctionModel(100)
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.BRANCH, 5, 500, 100))
        Assert.Equal("", Api.AFTAPIAddPipe(4, 2, 5))
        AutoConnectAll(False)
        Dim OnP3 As New Drawing.PointF((JctCentre(3).X + JctCentre(4).X) / 2, JctCentre(3).Y)
        Dim Selected As Func(Of Integer()) = Function() Enumerable.Range(1, NumberSelectedPipes).Select(Function(i) PipeObj(SelectPipeArray(i)).Number).Concat(
            Enumerable.Range(1, NumberSelectedJunctions).Select(Function(i) -JctObj(SelectJctArray(i)).Number)).ToArray()
        Click(OnP3)
        ClickCommand(FORMMenus.tb_Edit_SFP_AllObjectsExcluding)
        Assert.Equal({2, 3, -3}, Selected())
        Click(OnP3)
        ClickCommand(FORMMenus.tb_Edit_SFP_AllObjectsIncluding)
        Assert.Equal({2, 3, -2, -3, -4}, Selected())
    End Sub

    ' Arrange, Set Pipe and Junction Locations to Parent in a child scenario whose J2 was dragged
    ' by (96, 64) puts J2, and P1's end on it, back where the base scenario has them.
    <Fact>
    Public Sub LocationsToParentUndoAChildsMove()
        ModelWithAChild("Child", 1)
        Dim Start As Drawing.PointF = JctCentre(2)
        Click(Start)
        Drag(Start, New Drawing.PointF(Start.X + 96, Start.Y + 64))
        Assert.InRange(JctCentre(2).X - Start.X, 95, 97)
        ClickCommand(FORMMenus.tb_Arrange_SetLocationsToParent)
        Assert.Equal(Start, JctCentre(2))
        Assert.Equal(Start, PipeObj(1).GoPipe.RealLink.GetPoint(1))
    End Sub

    ' The tabs of the pane that shows a primary window.
    Private Shared Function Pane(ByVal Window As Control) As Control
        Do Until TypeOf Window Is DevExpress.XtraBars.Docking2010.DocumentsHost
            Window = Window.Parent
        Loop
        Return Window
    End Function

    ' Edit, Delete on P2, picked by a click, and Edit, Undo bring P2 back; with P1 then clicked,
    ' Edit, Redo Delete deletes P2 again, not P1. Undone once more, the Redo Delete ends when P1's
    ' window, opened from the Model Data window, takes a length of 450 ft: the Edit menu offers
    ' nothing to undo or redo.
    <Fact>
    Public Sub RedoDeleteDeletesWhatTheUndoBroughtBack()
        BuildFourJunctionModel(100)
        Click(New Drawing.PointF(JctCentre(2).X, (JctCentre(2).Y + JctCentre(3).Y) / 2))
        ClickCommand(FORMMenus.tb_Edit_Delete)
        ClickCommand(FORMMenus.tb_Edit_Undo)
        Click(New Drawing.PointF((JctCentre(1).X + JctCentre(2).X) / 2, JctCentre(1).Y))
        Assert.Equal("&Redo Delete", FORMMenus.tb_Edit_Undo.Text)
        ClickCommand(FORMMenus.tb_Edit_Undo)
        Assert.Equal({1, 3}, Enumerable.Range(1, MaxPipeIndex).Select(Function(p) PipeObj(p).Number).ToArray())

        ClickCommand(FORMMenus.tb_Edit_Undo)
        FORMMDI.SetActiveForm(FORMInput)
        Dialogs.Answer(Of PipeForm)(Sub(f)
                                        f.TXT_Length.Text = "450"
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        With FORMInput.GRD_PipeInput
            .Row = Enumerable.Range(1, .Rows - 1).First(Function(r) .TextMatrix(r, 0) = "1")
            GetType(Control).GetMethod("OnDoubleClick", Hidden).Invoke(FORMInput.GRD_PipeInput, {EventArgs.Empty})
        End With
        Assert.Equal(450.0!, PipeObj(PipeIndexFromTag(1)).LengthTotal)
        Assert.False(FORMMenus.tb_Edit_Undo.Enabled)
        Assert.Equal(3, MaxPipeIndex)
    End Sub

    ' Edit, Select Special with the pipes' All and J3 ticked: OK selects P1, P2, P3 and J3 on the
    ' workspace.
    <Fact>
    Public Sub SelectSpecialSelectsTheTickedObjects()
        BuildFourJunctionModel(100)
        Dialogs.Answer(Of SelectSpecialForm)(Sub(f)
                                                 f.BTN_SelectPipes_All.PerformClick()
                                                 f.LST_ShowJcts.SetItemChecked(f.LST_ShowJcts.AFTListGetIndex(JctIndexFromTag(3)), True)
                                                 f.BTN_OK.PerformClick()
                                             End Sub)
        ClickCommand(FORMMenus.tb_Edit_SelectSpecial)
        Assert.Equal({1, 2, 3}, Enumerable.Range(1, NumberSelectedPipes).Select(Function(i) PipeObj(SelectPipeArray(i)).Number).ToArray())
        Assert.Equal({3}, Enumerable.Range(1, NumberSelectedJunctions).Select(Function(i) JctObj(SelectJctArray(i)).Number).ToArray())
        Assert.Equal(4, FORMWorkspace.DiagramWS.Selection.Count)
    End Sub

    ' View, List Undefined Objects shows the workspace's panel at its right with the objects not yet
    ' defined: the three pipes, which have no length or diameter, the assigned pressures J1 and J4,
    ' which have no pressure, and the valve J3, which has no loss; the command again hides it.
    <Fact>
    Public Sub ListUndefinedObjectsShowsTheUndefinedObjects()
        BuildFourJunctionModel(100)
        ClickCommand(FORMMenus.tb_View_ListUndefined)
        Assert.True(FORMWorkspace.pnlUndefined.Visible)
        Assert.Same(FORMWorkspace.pnlUndefined, FORMWorkspace.UndefinedObjectsForm1.Parent)
        Assert.Equal({"P1 (Pipe)", "P2 (Pipe)", "P3 (Pipe)"}, FORMWorkspace.UndefinedObjectsForm1.LST_Pipes.Items.Cast(Of String)())
        Assert.Equal({"J1", "J3", "J4"}, FORMWorkspace.UndefinedObjectsForm1.LST_Jcts.Items.Cast(Of String)())
        ClickCommand(FORMMenus.tb_View_ListUndefined)
        Assert.False(FORMWorkspace.pnlUndefined.Visible)
    End Sub

    ' The base layer's options, opened by a click on its options cell: New Pipe Thickness moved to 5
    ' and New Junction Size to its 50 % mark show 5 and 50 % and become the layer's defaults.
    <Fact>
    Public Sub LayerDefaultSlidersSetTheLayersDefaults()
        FORMMDI.MNU_FileNew()
        Dim Layers As Workspace_Layers_UC = FORMMDI.WorkspaceLayers
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbLayers
        Dim Tree As DevExpress.XtraTreeList.TreeList = Layers.TreeList_Layer
        Tree.FocusedNode = Tree.Nodes(1).Nodes(0)
        Dim Cell As Drawing.Rectangle = Tree.ViewInfo.RowsInfo(Tree.FocusedNode).Cells.First(Function(c) c.Column Is Layers.cl_Options).Bounds
        GetType(Control).GetMethod("OnMouseDown", Hidden).Invoke(Tree, New Object() {New MouseEventArgs(MouseButtons.Left, 1, Cell.X + Cell.Width \ 2, Cell.Y + Cell.Height \ 2, 0)})
        Dim Options As Workspace_Layers_PipeJunction_UC = Layers.frmWorkspaceLayersSetup.UC_PipeJunctions
        Options.tbr_PipeThicknessDefault.Value = 5
        Options.tbr_JctSizeDefault.Value = JunctionSizesPct(50)
        Assert.Equal("5", Options.lbl_PipeThicknessDefaultValue.Text)
        Assert.Equal("50%", Options.lbl_JctSizeDefaultValue.Text)
        Layers.frmWorkspaceLayersSetup.BTN_OK.PerformClick()
        With WorkspaceLayersDS.LayerSettingPipesJunctions.FindByLayerID(1)
            Assert.Equal(5, .PipeThickness)
            Assert.Equal(2, .JunctionSize)
        End With
    End Sub

    ' A double-click on P2, between J2 and J3, opens P2's window (a length of 450 ft, OK, becomes
    ' P2's), and one on J2 J2's window.
    <Fact>
    Public Sub DoubleClickOpensThePipesWindow()
        BuildFourJunctionModel(100)
        Dialogs.Answer(Of PipeForm)(Sub(f)
                                        f.TXT_Length.Text = "450"
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        DoubleClick(New Drawing.PointF(JctCentre(2).X, (JctCentre(2).Y + JctCentre(3).Y) / 2))
        Assert.Equal(450.0!, PipeObj(PipeIndexFromTag(2)).LengthTotal)
        Dim Opened As Integer
        Dialogs.Answer(Of BranchForm)(Sub(f)
                                          Opened = FORMWorkspace.WorkspaceJctIndex
                                          f.BTN_Cancel.PerformClick()
                                      End Sub)
        DoubleClick(JctCentre(2))
        Assert.Equal(JctIndexFromTag(2), Opened)
    End Sub

    ''' <summary>A double-click on the workspace at a document point, as the view is given it.</summary>
    Private Shared Sub DoubleClick(ByVal At As Drawing.PointF)
        Click(At)
        Dim Point As Drawing.Point = FORMWorkspace.DiagramWS.ConvertDocToView(At)
        GetType(Control).GetMethod("OnMouseDown", Hidden).Invoke(FORMWorkspace.DiagramWS, New Object() {New MouseEventArgs(MouseButtons.Left, 2, Point.X, Point.Y, 0)})
        Mouse("Up", At)
    End Sub

    ' P1 copied and pasted as P4; with P3 then clicked, Edit, Undo Paste takes P4 away, not P3. P1
    ' duplicated as P4; with P3 then clicked, Edit, Undo Duplicate takes P4 away, not P3. P2 cut and
    ' brought back by Edit, Undo; with P1 then clicked, Edit, Redo Cut cuts P2 again, not P1.
    <Fact>
    Public Sub UndoPasteAndRedoCutActOnWhatThePasteAndCutConcerned()
        BuildFourJunctionModel(100)
        Dim OnP1 As New Drawing.PointF((JctCentre(1).X + JctCentre(2).X) / 2, JctCentre(1).Y)
        Dim OnP3 As New Drawing.PointF((JctCentre(3).X + JctCentre(4).X) / 2, JctCentre(3).Y)
        Dim Pipes As Func(Of Integer()) = Function() Enumerable.Range(1, MaxPipeIndex).Select(Function(p) PipeObj(p).Number).ToArray()
        Click(OnP1)
        ClickCommand(FORMMenus.tb_Edit_Copy)
        ClickCommand(FORMMenus.tb_Edit_Paste)
        Assert.Equal({1, 2, 3, 4}, Pipes())
        Click(OnP3)
        Assert.Equal("&Undo Paste", FORMMenus.tb_Edit_Undo.Text)
        ClickCommand(FORMMenus.tb_Edit_Undo)
        Assert.Equal({1, 2, 3}, Pipes())

        Click(OnP1)
        ClickCommand(FORMMenus.tb_Edit_Duplicate)
        Assert.Equal({1, 2, 3, 4}, Pipes())
        Click(OnP3)
        Assert.Equal("&Undo Duplicate", FORMMenus.tb_Edit_Undo.Text)
        ClickCommand(FORMMenus.tb_Edit_Undo)
        Assert.Equal({1, 2, 3}, Pipes())

        Click(New Drawing.PointF(JctCentre(2).X, (JctCentre(2).Y + JctCentre(3).Y) / 2))
        ClickCommand(FORMMenus.tb_Edit_Cut)
        ClickCommand(FORMMenus.tb_Edit_Undo)
        Assert.Equal({1, 3, 2}, Pipes())
        Click(OnP1)
        Assert.Equal("&Redo Cut", FORMMenus.tb_Edit_Undo.Text)
        ClickCommand(FORMMenus.tb_Edit_Undo)
        Assert.Equal({1, 3}, Pipes())
    End Sub

    ' The whole model copied and pasted (J5-J8, P4-P6), then Edit, Undo Paste, Redo Paste and Undo
    ' Paste: the redo brings the copies back where the paste put them, P4 joining J5 and J6 again,
    ' and the second undo takes them all away; Edit, Select All and Cut then cut the model.
    <Fact>
    Public Sub RedoPasteBringsTheCopiesBackWhereThePastePutThem()
        BuildFourJunctionModel(100)
        ClickCommand(FORMMenus.tb_Edit_SelectAll)
        ClickCommand(FORMMenus.tb_Edit_Copy)
        ClickCommand(FORMMenus.tb_Edit_Paste)
        Dim Pasted As Drawing.PointF = JctCentre(5)
        ClickCommand(FORMMenus.tb_Edit_Undo)
        Assert.Equal("&Redo Paste", FORMMenus.tb_Edit_Undo.Text)
        ClickCommand(FORMMenus.tb_Edit_Undo)
        Assert.Equal(Pasted, JctCentre(5))
        Assert.Equal({5, 6}, {PipeObj(PipeIndexFromTag(4)).UpstreamJctLabel, PipeObj(PipeIndexFromTag(4)).DownstreamJctLabel})
        ClickCommand(FORMMenus.tb_Edit_Undo)
        Assert.Equal({3, 4}, {MaxPipeIndex, MaxJctIndex})

        ClickCommand(FORMMenus.tb_Edit_SelectAll)
        ClickCommand(FORMMenus.tb_Edit_Cut)
        Assert.Equal({0, 0}, {MaxPipeIndex, MaxJctIndex})
    End Sub

    ' P1 alone (J1 16 psia, J2 14.7 psia) clicked and Edit, Duplicate: the copy P2, drawn one grid
    ' step below P1 and off the junctions' icons, stays selected and joins no junction, as a pasted
    ' pipe off the icons does; Analysis, Run then shows the checklist with Pipes and Junctions
    ' Defined open and runs nothing (it ran P2 in parallel with P1, 0.004834 lbm/s each).
    <Fact>
    Public Sub DuplicatedPipeAloneJoinsNoJunction()
        BuildTwoPressureModel(16, 68, 600, 0.06)
        Application.DoEvents()
        Click(New Drawing.PointF((JctCentre(1).X + JctCentre(2).X) / 2, JctCentre(1).Y))
        FORMMDI.MNU_EditDuplicate()
        Assert.Equal({2}, Enumerable.Range(1, NumberSelectedPipes).Select(Function(i) PipeObj(SelectPipeArray(i)).Number).ToArray())
        Assert.Equal({0, 0}, {PipeObj(2).UpstreamJctLabel, PipeObj(2).DownstreamJctLabel})
        Dim Open As String = ""
        Dialogs.Answer(Of CheckListForm)(Sub(f)
                                             Open = String.Join(", ", f.CheckListUC_OnForm.Controls.Cast(Of Control).Where(Function(c) c.ForeColor = Drawing.Color.DarkRed).Select(Function(c) c.Text.Substring(3)))
                                             f.BTN_Close.PerformClick()
                                         End Sub)
        FORMMDI.MNU_AnalysisRun()
        Assert.Equal("Pipes and Junctions Defined", Open)
        Assert.False(SolverConverged)
    End Sub

    ' J1 22 psia, P1 (120 ft, 0.09 ft) to a branch J2, P2 (80 ft, 0.07 ft) to J3 15.5 psia and P3
    ' (60 ft, 0.05 ft) to J4 16.2 psia, air at 68 deg. F. P2 clicked, Edit, Copy and Edit, Paste:
    ' the copy P4 stands off the icons, joined to no junction, and Analysis, Run shows the
    ' checklist (P4 lay on P2, joined J2 and J3, and ran in parallel with it: P1 0.080271 lbm/s).
    ' The copy deleted, the run gives P1 0.064491 lbm/s. Hand: isothermal flow in each pipe,
    ' p1^2 - p2^2 = (mdot/A)^2 R T (f L/D + 2 ln(p1/p2)), f smooth Colebrook, R 287.05 J/kg K,
    ' T 293.15 K, mu 1.8133E-5 Pa s (Sutherland), flows balanced at J2: 0.064492 lbm/s.
    <Fact>
    Public Sub PastedPipeAloneJoinsNoJunction()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 1, 100, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.BRANCH, 2, 400, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 3, 700, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 4, 400, 300))
        For Each j As Single() In {New Single() {1, 22}, New Single() {3, 15.5}, New Single() {4, 16.2}}
            With JctObj(JctIndexFromTag(j(0))).JPresKnown
                .Pressure = j(1) : .PressureUnits = "psia" : .Temperature = 68 : .TemperatureUnits = "deg. F"
            End With
        Next
        For Each p As Single() In {New Single() {1, 1, 2, 120, 0.09}, New Single() {2, 2, 3, 80, 0.07}, New Single() {3, 2, 4, 60, 0.05}}
            Assert.Equal("", Api.AFTAPIAddPipe(p(0), p(1), p(2)))
            With PipeObj(PipeIndexFromTag(p(0)))
                .LengthUnits = "feet" : .AddLengthSegment(p(3)) : .IDUnits = "feet" : .ID = p(4)
            End With
        Next
        AutoConnectAll(False)
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid With {.FluidName = "air"}
        SystemData.NumberOfProjectFluids = 1
        SolutionData.SolutionMethod = 7
        SolutionData.IsothermalTemperatureUnits = "None"
        Application.DoEvents()
        Click(New Drawing.PointF((JctCentre(2).X + JctCentre(3).X) / 2, JctCentre(2).Y))
        ClickCommand(FORMMenus.tb_Edit_Copy)
        ClickCommand(FORMMenus.tb_Edit_Paste)
        Assert.Equal({0, 0}, {PipeObj(4).UpstreamJctLabel, PipeObj(4).DownstreamJctLabel})
        Assert.Equal({1, -2, -3}, JctPipes(2))
        Dim Open As String = ""
        Dialogs.Answer(Of CheckListForm)(Sub(f)
                                             Open = String.Join(", ", f.CheckListUC_OnForm.Controls.Cast(Of Control).Where(Function(c) c.ForeColor = Drawing.Color.DarkRed).Select(Function(c) c.Text.Substring(3)))
                                             f.BTN_Close.PerformClick()
                                         End Sub)
        FORMMDI.MNU_AnalysisRun()
        Assert.Equal("Pipes and Junctions Defined", Open)
        ClickCommand(FORMMenus.tb_Edit_Delete)
        FORMMDI.MNU_AnalysisRun()
        Assert.InRange(PipeResults(1).Mdot, 0.064492 * 0.999, 0.064492 * 1.001)
    End Sub

    ' View, List Undefined Objects on the two-pressure model with a branch J3 (400, 300): no pipe is
    ' listed. A pipe P2 drawn with the pipe tool from J2 to J3 is listed at once, and leaves the
    ' list when its window, opened by a double-click, takes 50 ft and 0.06 ft (OK); the list kept
    ' what it showed until it was hidden and shown again.
    <Fact>
    Public Sub ListUndefinedObjectsFollowsNewAndDefinedPipes()
        BuildTwoPressureModel()
        Assert.Equal("", New AFTAPI.AFTAPIService().AFTAPIAddJctByCoords(JunctionTypeEnum.BRANCH, 3, 400, 300))
        ClickCommand(FORMMenus.tb_View_ListUndefined)
        Dim Pipes As ListBox = FORMWorkspace.UndefinedObjectsForm1.LST_Pipes
        Assert.Empty(Pipes.Items)
        GetType(WorkspaceForm).GetMethod("ToolboxPipe_MouseDown", Hidden).Invoke(FORMWorkspace, New Object() {FORMWorkspace.ToolboxPipe, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Drag(JctCentre(2), JctCentre(3))
        Assert.Equal({"P2 (Pipe)"}, Pipes.Items.Cast(Of String)())
        Dialogs.Answer(Of PipeForm)(Sub(f)
                                        f.TXT_Length.Text = "50"
                                        f.TXT_InnerDiameter.Text = "0.06"
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        DoubleClick(New Drawing.PointF(JctCentre(2).X, (JctCentre(2).Y + JctCentre(3).Y) / 2))
        Assert.Equal(50.0!, PipeObj(2).LengthTotal)
        Assert.Empty(Pipes.Items)
    End Sub

    ' A fixed 4 psid compressor J2 set in its window between J1 30 and J3 32 psia (pipes of 50 ft x
    ' 0.1 ft, air at 68 deg. F) run in the base; the child made by Create Child, run and shown with
    ' Selected Scenarios (the Output Control's OK sets the time format for the 1 s step then set),
    ' then Analysis, Time Simulation in steps of 0.5 s to 1 s and Run: the compressor's transient
    ' table reads 0, 0.5 and 1 s (the format was left whole: 0, 1, 1), headed as its summary, no
    ' message, the base's flow at each step. Hand (isothermal pipes, Colebrook smooth, J2 28.9724 ->
    ' 32.9724 psia heating the gas isentropically to 87.86 deg. F): 0.099226 lbm/s.
    <Fact>
    Public Sub ChildCompressorTransientTableReadsItsTimes()
        XTSEnabled = True
        Try
            ModelWithAChild("Child", 1, Nothing, Sub()
                                                     Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.PUMP, 1)
                                                     JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 30
                                                     JctObj(JctIndexFromTag(3)).JPresKnown.Pressure = 32
                                                     SolverTests.SetInWindow(Of PumpForm)(j, Sub(f)
                                                                                                 f.OPT_Type_PressureRiseFixed.Checked = True
                                                                                                 f.TXT_AssignedFlowPressure.Text = "4"
                                                                                                 Change_ComboBox_ListIndex(f.CMB_FlowPressureUnits, "psid", False, False, False)
                                                                                                 f.BTN_OK.PerformClick()
                                                                                             End Sub)
                                                     FORMMDI.MNU_AnalysisRun()
                                                 End Sub)
            FORMMDI.MNU_AnalysisRun()
            ShowSelectedScenarios({"Base Scenario", "Child"})

            TransientTests.RunInStepsOf("0.5", AddressOf FORMMDI.MNU_AnalysisTime)

            Assert.Empty(Dialogs.Messages)
            Dim Summary As RENVEVIAGrid = FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridPump)
            Dim Trans As RENVEVIAGrid = FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridPumpTrans)
            Assert.Equal({"0", "0.5", "1"}, Enumerable.Range(1, Trans.Rows - 1).Select(Function(r) Trans.TextMatrix(r, 0)))
            Assert.Equal(Enumerable.Range(2, Summary.Cols - 2).Select(Function(c) Summary.TextMatrix(0, c)), Enumerable.Range(1, Trans.Cols - 1).Select(Function(c) Trans.TextMatrix(0, c)))
            For r As Integer = 1 To 3
                Assert.InRange(CDbl(Trans.TextMatrix(r, GraphOutputTests.ColumnOf(Trans, "Mass Flow"))), 0.099226 * 0.9995, 0.099226 * 1.0005)
            Next
        Finally
            XTSEnabled = False
            TransOutFile.CloseFile(False)
        End Try
    End Sub

    ' File, Open of the sample model (3 junctions, 2 pipes), then File, Merge of it from the Model
    ' Data window: on the workspace's tab its status bar counts 4 pipes and 6 junctions, the
    ' merged 2 and 3 selected.
    <Fact>
    Public Sub StatusBarCountsTheMergedModelOnTheWorkspacesTab()
        Dim Sample As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MDI_Form).Assembly.Location), "Sample.aro")
        Dialogs.AnswerFile(Sample)
        ClickCommand(FORMMenus.tb_File_open)
        ClickTab(FORMInput)
        Dialogs.AnswerFile(Sample)
        ClickCommand(FORMMenus.tb_File_Merge)
        ClickTab(FORMWorkspace)
        Assert.Equal("Pipes: 4 (2 selected)", FORMWorkspace.SB_PipeInfo.Text)
        Assert.Equal("Junctions: 6 (3 selected)", FORMWorkspace.SB_JunctionInfo.Text)
    End Sub

    ''' <summary>A click on the tab of a primary window in the main window.</summary>
    Private Shared Sub ClickTab(ByVal frm As Form)
        Dim Page As Control = frm.Parent
        While Not TypeOf Page Is TabPage
            Page = Page.Parent
        End While
        CType(Page.Parent, TabControl).SelectedTab = CType(Page, TabPage)
    End Sub

End Class
