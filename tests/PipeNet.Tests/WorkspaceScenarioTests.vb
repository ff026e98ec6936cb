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
        Dim Manager As ScenarioMgrControl = ModelWithAChild("Child")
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
        Dim Manager As ScenarioMgrControl = ModelWithAChild("HighP")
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

    ' File, New shows the new model's base scenario, and a model reopened from the File menu shows
    ' its scenarios, so that a child can be made of them.
    <Fact>
    Public Sub NewAndReopenedModelsShowTheirScenarioTree()
        Dim Tree As TreeView = ModelWithAChild("Child").TVW_Scenarios
        Dim ModelFile As String = TempFile("Scenarios.aro")
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileSaveAs()

        FORMMDI.MNU_FileNew()
        Assert.Equal({"Base Scenario"}, Tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Empty(Tree.Nodes(0).Nodes)
        ' Reopened from the recent files (a second Mono file dialog after a save crashes Mono at the
        ' end of the run); File, Open loads the model the same way.
        FORMMDI.MNU_FilePrevious(1)
        Assert.Equal(2, ScenarioMgr.NumScenarios)
        Assert.Equal("Child", Tree.Nodes(0).Nodes(0).Text)
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' The two-pressure model (its air read back as this program's own fluid) with a child of its
    ' base scenario made by the scenario manager's Create Child; the manager is handed back.
    Private Shared Function ModelWithAChild(ByVal Name As String) As ScenarioMgrControl
        BuildTwoPressureModel()
        SystemData.ProjectFluid(1).FluidType = FluidTypeEnum.FluidTypeArrowSingle
        Dim Manager As ScenarioMgrControl = FORMMDI.ScenarioMgrControl1
        Manager.TVW_Scenarios.SelectedNode = Manager.TVW_Scenarios.Nodes(0)
        Dialogs.Answer(Of NameForm)(Sub(f)
                                         f.TXT_Name.Text = Name
                                         f.BTN_OK.PerformClick()
                                     End Sub)
        Click(Manager, Manager.tsb_CreateChild)
        Return Manager
    End Function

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

End Class
