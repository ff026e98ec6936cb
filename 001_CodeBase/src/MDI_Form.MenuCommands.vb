Option Strict Off
Option Explicit On

''' <summary>
''' The menu handlers. Command_Click (MDIMenusTools.CommandClick.vb) calls one MNU_ handler per command; each
''' runs the routine or opens the form of that job.
''' </summary>
Partial Public Class MDI_Form

#Region "Top menus"

    ' A click on a top menu only brings its items up to date for the active window.
    Public Sub MNU_File()
        ChangeMenus(CInt(PrimaryWindowActive))
    End Sub

    Public Sub MNU_Edit()
        ChangeMenus(CInt(PrimaryWindowActive))
    End Sub

    Public Sub MNU_View()
        ChangeMenus(CInt(PrimaryWindowActive))
    End Sub

    Public Sub MNU_Analysis()
        ChangeMenus(CInt(PrimaryWindowActive))
    End Sub

    Public Sub MNU_Database()
        ChangeMenus(CInt(PrimaryWindowActive))
    End Sub

    Public Sub MNU_Arrange()
        ChangeMenus(CInt(PrimaryWindowActive))
    End Sub

    Public Sub MNU_Options()
        ChangeMenus(CInt(PrimaryWindowActive))
    End Sub

    Public Sub MNU_Window()
        ChangeMenus(CInt(PrimaryWindowActive))
    End Sub

    Public Sub MNU_Help()
        ChangeMenus(CInt(PrimaryWindowActive))
    End Sub

#End Region

#Region "File"

    ''' <summary>
    ''' Asks to save a changed model. Returns True when the user cancels.
    ''' </summary>
    Private Function CancelForUnsavedModel() As Boolean
        Dim Cancel_Op As Boolean
        If ModelSavedFlag Or ViewerVersion Then Return False
        Select Case MsgBox("Save changes to '" & ProjectName & "'?", MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, AFTAppName)
            Case MsgBoxResult.Cancel
                Return True
            Case MsgBoxResult.Yes
                Dialog.SaveProjectDialog(Cancel_Op)
                Return Cancel_Op
        End Select
        Return False
    End Function

    Public Sub MNU_FileNew()
        If CancelForUnsavedModel() Then Exit Sub
        ClearModelObjects()
        Call InitializeProjectObjects()
        SetupNewProject()
        ScenarioMgrControl1.initialize()
        ' The old model's label settings, colour maps and presets go with its layers, as on opening.
        LayerClearSettingsObjects()
        InitializeLayers(True, False)
        WorkspaceLayers.AnimLayerVisibleCheck()
        ModelSavedFlag = True
    End Sub

    Public Sub MNU_FileOpenProject()
        If CancelForUnsavedModel() Then Exit Sub
        OpenProjectDialog()
    End Sub

    ''' <summary>
    ''' Opens one of the recent files listed on the File menu (1 to 4).
    ''' </summary>
    Public Sub MNU_FilePrevious(ByVal Index As Short)
        If CancelForUnsavedModel() Then Exit Sub
        ProjectName = LastFile(Index)
        OldProject()
    End Sub

    ''' <summary>
    ''' File, Import: the graph data import of the graph window.
    ''' </summary>
    Public Sub MNU_FileImport()
        OpenGraphData()
    End Sub

    Public Sub MNU_FileSave()
        Dim Cancel_Op As Boolean
        Dialog.SaveProjectDialog(Cancel_Op)
        If AutoSaveObj IsNot Nothing Then AutoSaveObj.AutoSaveStarted = False
    End Sub

    Public Sub MNU_FileSaveAs()
        Dim Cancel_Op As Boolean
        Dialog.SaveProjectAsDialog(Cancel_Op)
    End Sub

    Public Sub MNU_FileSaveOutputToFile()
        SaveOutputFileDialog()
    End Sub

    Public Sub MNU_FileSaveOutputToFileAs()
        SaveOutputFileAsDialog()
    End Sub

    Public Sub MNU_FileSaveGraphAs()
        SaveGraphDialog()
    End Sub

    Public Sub MNU_FileSaveGraphData()
        SaveGraphDataDialog()
    End Sub

    ''' <summary>
    ''' Export of the output: the format dialog in export mode, set up from the Output window (its
    ''' selections and usage, which the export type then titles "Export Output").
    ''' </summary>
    Public Sub MNU_FileExport()
        Dim TempForm As New PrintFormatForm
        SetActiveForm(FORMOutput)
        TempForm.SetUpFormBeforeLoad()
        TempForm.FormatType = FormatOutputEnum.Export
        TempForm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Export of the model data: the Excel link form.
    ''' </summary>
    Public Sub MNU_FileExportInput()
        Dim TempForm As New ExcelForm
        TempForm.SetInitialInfo()
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_FileExportPicture()
        SaveGraphDialog()
    End Sub

    Public Sub MNU_FileExportPDF()
        With CMDialogSave
            .Filter = "PDF Files (*.pdf)|*.pdf"
            .DefaultExt = "pdf"
            .FileName = ""
            If .ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            SaveOutputPDFFile(.FileName)
        End With
    End Sub

    Public Sub MNU_FileMerge()
        MergeModel(FORMWorkspace.DiagramWS)
    End Sub

    ''' <summary>
    ''' Prints the active primary window.
    ''' </summary>
    Public Sub MNU_FilePrint()
        Select Case PrimaryWindowActive
            Case PrimaryWindowEnum.WORKSPACE_WINDOW
                PrintWorkspaceDialog()
            Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                PrintInputDialog()
            Case PrimaryWindowEnum.OUTPUT_WINDOW
                PrintOutputDialog()
            Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                PrintGraphDialog()
            Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                PrintVisualResultsDialog()
        End Select
    End Sub

    Public Sub MNU_FilePrintSpecial()
        Dim TempForm As New PrintSpecialForm
        TempForm.PrimaryWindow = PrimaryWindowActive
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_FilePrintSetup()
        CMDialogPrint.UseEXDialog = True
        CMDialogPrint.ShowDialog(Me)
    End Sub

    Public Sub MNU_FileBatch()
        FormBatchManager = New BatchManagerForm
        FormBatchManager.ShowDialog(Me)
    End Sub

    Public Sub MNU_FileBill()
        Dim TempForm As New BillForm
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_FileLoadBackgroundPicture()
        ' With a picture loaded the command is Unload Background Picture: the picture is cleared.
        If FORMWorkspace.BackgroundPictureExists Then
            FORMWorkspace.BackgroundPicturePath = ""
            Exit Sub
        End If
        With CMDialogOpen
            .Filter = "Pictures (*.bmp;*.jpg;*.gif;*.png;*.wmf)|*.bmp;*.jpg;*.gif;*.png;*.wmf"
            .FileName = ""
            If .ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            FORMWorkspace.BackgroundPicturePath = .FileName
        End With
    End Sub

    Public Sub MNU_FileExcelImport()
        ReadExcelObjChanges()
    End Sub

    Public Sub MNU_FileExit()
        Dim Cancel_Op As Boolean
        Quit(Cancel_Op)
        If Not Cancel_Op Then End
    End Sub

#End Region

#Region "Edit"

    Public Sub MNU_EditUndo()
        WorkspaceUndo(FORMWorkspace.DiagramWS)
    End Sub

    Public Sub MNU_EditCut()
        WorkspaceCut()
    End Sub

    ''' <summary>
    ''' Copies from the active window: the workspace objects, the graph, the output or model data
    ''' table in focus, or the visual report's picture.
    ''' </summary>
    Public Sub MNU_EditCopy()
        If PrimaryWindowActive = PrimaryWindowEnum.GRAPH_RESULTS_WINDOW Then
            MNU_EditCopyGraphics()
        ElseIf PrimaryWindowActive = PrimaryWindowEnum.OUTPUT_WINDOW Then
            CopyGridToClipboard(FORMOutput.ActiveTable())
        ElseIf PrimaryWindowActive = PrimaryWindowEnum.MODEL_DATA_WINDOW Then
            CopyGridToClipboard(FocusedGrid(FORMInput, FORMInput.GRD_PipeInput))
        ElseIf PrimaryWindowActive = PrimaryWindowEnum.VISUAL_REPORT_WINDOW Then
            Clipboard.SetImage(FORMVisual.DiagramVR.GetBitmap())
        Else
            WorkspaceCopy()
        End If
    End Sub

    Public Sub MNU_EditCopyGraphics()
        Dim Picture As New Bitmap(FORMGraph.GRA_Data.Width, FORMGraph.GRA_Data.Height)
        FORMGraph.GRA_Data.DrawToBitmap(Picture, New Rectangle(0, 0, Picture.Width, Picture.Height))
        Clipboard.SetImage(Picture)
    End Sub

    Public Sub MNU_EditCopyGraphData()
        Clipboard.SetText(CopyGraphDataToStr(FORMGraph.GRA_Data, Nothing))
    End Sub

    Friend Sub MNU_EditPaste(ByVal Offset As WORKMOD.ProcessClipStrOffsetEnum)
        WorkspacePasteCopy(FORMWorkspace.DiagramWS, Offset, 0)
    End Sub

    Public Sub MNU_EditDelete()
        WorkspaceDelete()
    End Sub

    Public Sub MNU_EditDuplicate()
        WorkspaceDup(FORMWorkspace.DiagramWS)
    End Sub

    Public Sub MNU_EditDuplicateSpecial()
        WorkspaceDup(FORMWorkspace.DiagramWS, True)
    End Sub

    Public Sub MNU_EditCreateAnnotation()
        SetActiveForm(FORMWorkspace)
        FORMWorkspace.WorkspaceMode = workspaceModeEnum.workspaceModeAnnotate
    End Sub

    Public Sub MNU_EditSelectAll()
        FORMWorkspace.tb_P_SelectAll_Click(Nothing, Nothing)
    End Sub

    Public Sub MNU_EditSelectSpecial()
        Dim SPF As New SelectSpecialForm
        If SPF.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ' The ticked pipes and junctions (the lists' values are their indexes) are selected on the
        ' workspace.
        FORMWorkspace.DiagramWS.Selection.Clear()
        For i As Integer = 0 To SPF.LST_ShowPipes.AFTList.Count - 1
            If SPF.LST_ShowPipes.GetItemChecked(i) Then FORMWorkspace.DiagramWS.Selection.Add(PipeObj(SPF.LST_ShowPipes.AFTList(i).Value).GoPipe)
        Next
        For i As Integer = 0 To SPF.LST_ShowJcts.AFTList.Count - 1
            If SPF.LST_ShowJcts.GetItemChecked(i) Then FORMWorkspace.DiagramWS.Selection.Add(JctObj(SPF.LST_ShowJcts.AFTList(i).Value).GoJunction.Image)
        Next
        FORMWorkspace.UpdateSelectionCount()
    End Sub

    ''' <summary>
    ''' Edit, Select Flow Path: the path of each selected pipe, and of each pipe of a selected junction,
    ''' runs from its first pipe (FirstPipeInPath) through the junctions of two pipes (not tanks) to
    ''' the junction or open end that ends it. Its pipes, its junctions or both are selected, with or
    ''' without the junctions that end it.
    ''' </summary>
    Private Sub SelectFlowPath(ByVal Pipes As Boolean, ByVal Jcts As Boolean, ByVal Ends As Boolean)
        Dim PassThrough As Func(Of Integer, Boolean) = Function(J) JctObj(J).NumberOfPipes = 2 And JctObj(J).JctType <> JunctionTypeEnum.TANK
        Dim Anchors As New List(Of Integer), PathPipes As New List(Of Integer), PathJcts As New List(Of Integer)
        For i As Integer = 1 To NumberSelectedPipes
            Anchors.Add(SelectPipeArray(i))
        Next
        For i As Integer = 1 To NumberSelectedJunctions
            For k As Integer = 1 To JctObj(SelectJctArray(i)).NumberOfPipes
                Anchors.Add(PipeIndexFromTag(Math.Abs(JctObj(SelectJctArray(i)).PipeNumber(k))))
            Next
        Next
        For Each Anchor As Integer In Anchors
            Dim Pipe, FromJct As Integer
            FirstPipeInPath(Anchor, Pipe, FromJct)
            ' Each pipe leads from the junction before it to the next one, until a junction that is
            ' no pass-through, an open end, or the first pipe again (a ring).
            Do While Pipe > 0 AndAlso Not PathPipes.Contains(Pipe)
                PathPipes.Add(Pipe)
                Dim ToJct As Integer = JctIndexFromTag(PipeObj(Pipe).UpstreamJctLabel)
                If ToJct = FromJct Then ToJct = JctIndexFromTag(PipeObj(Pipe).DownstreamJctLabel)
                If ToJct <= 0 OrElse Not PassThrough(ToJct) Then Exit Do
                FromJct = ToJct
                If PipeIndexFromTag(Math.Abs(JctObj(ToJct).PipeNumber(1))) = Pipe Then
                    Pipe = PipeIndexFromTag(Math.Abs(JctObj(ToJct).PipeNumber(2)))
                Else
                    Pipe = PipeIndexFromTag(Math.Abs(JctObj(ToJct).PipeNumber(1)))
                End If
            Loop
        Next
        For Each Pipe As Integer In PathPipes
            For Each J As Integer In {JctIndexFromTag(PipeObj(Pipe).UpstreamJctLabel), JctIndexFromTag(PipeObj(Pipe).DownstreamJctLabel)}
                If J > 0 AndAlso Not PathJcts.Contains(J) AndAlso (Ends OrElse PassThrough(J)) Then PathJcts.Add(J)
            Next
        Next

        FORMWorkspace.DiagramWS.Selection.Clear()
        If Pipes Then PathPipes.ForEach(Sub(P) FORMWorkspace.DiagramWS.Selection.Add(PipeObj(P).GoPipe))
        If Jcts Then PathJcts.ForEach(Sub(J) FORMWorkspace.DiagramWS.Selection.Add(JctObj(J).GoJunction.Image))
        FORMWorkspace.UpdateSelectionCount()
    End Sub

    Public Sub MNU_EditSelectPipes()
        SelectFlowPath(True, False, False)
    End Sub

    Public Sub MNU_EditSelectJcts()
        SelectFlowPath(False, True, True)
    End Sub

    Public Sub MNU_EditSelectObjects()
        SelectFlowPath(True, True, False)
    End Sub

    Public Sub MNU_EditSelectObjEnds()
        SelectFlowPath(True, True, True)
    End Sub

    Public Sub MNU_EditSelectLinkedPipes()
        SelectPipesInLinkGroup()
    End Sub

    Public Sub MNU_EditSpecialConditions()
        SetSelectedSpecial()
    End Sub

    Public Sub MNU_EditRenumber()
        If RenumberPageOK("Renumber Automatic") Then FORMWorkspace.RenumberAutomatic()
    End Sub

    ''' <summary>
    ''' A renumber page in a window of its own: the user picks what to renumber and the numbers, and
    ''' its button, OK here, sets them on the side panel's page, which the renumbering reads.
    ''' </summary>
    Private Function RenumberPageOK(ByVal Title As String) As Boolean
        Using Page As New WrkspaceRenumberUC With {.Text = Title, .FormBorderStyle = FormBorderStyle.FixedDialog, .MaximizeBox = False, .MinimizeBox = False,
                                                 .ShowInTaskbar = False, .StartPosition = FormStartPosition.CenterParent, .ClientSize = New Size(262, 320)}
            ' The wizard's instructions are not for these commands.
            Page.LBL_RenumberInstructions.Visible = False
            Page.BTN_CloseRenumber.Text = "OK"
            Page.BTN_CloseRenumber.DialogResult = DialogResult.OK
            If Page.ShowDialog(Me) <> DialogResult.OK Then Return False
            For Each Box As Control In {Page.FRM_ObjectRenumber, Page.FRM_NumberConflicts}
                For Each Opt As RadioButton In Box.Controls
                    CType(Renumberer.Controls.Find(Opt.Name, True)(0), RadioButton).Checked = Opt.Checked
                Next
            Next
            Renumberer.TXT_NextNumber.Text = Page.TXT_NextNumber.Text
            Renumberer.TXT_RenumberIncrement.Text = Page.TXT_RenumberIncrement.Text
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Starts the renumber wizard, or ends it when it runs.
    ''' </summary>
    Public Sub MNU_EditRenumberWizard()
        SetActiveForm(FORMWorkspace)
        If FORMWorkspace.WorkspaceMode = workspaceModeEnum.workspaceModeRenumberWizard Then
            FORMWorkspace.WorkspaceMode = workspaceModeEnum.workspaceModeNone
            SetForRenumber(False)
        Else
            FORMWorkspace.WorkspaceMode = workspaceModeEnum.workspaceModeRenumberWizard
            SetForRenumber(True)
        End If
    End Sub

    Public Sub MNU_EditRenumberIncrement()
        If RenumberPageOK("Renumber Increment") Then FORMWorkspace.RenumberIncrement()
    End Sub

    Public Sub MNU_EditGlobalPipes()
        Dim TempForm As New GlobalPipeForm
        TempForm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Results to initial guesses, the converse of Clear Initial: each pipe's initial flow is its
    ''' mass flow and each junction's initial pressure its stagnation pressure, as the output
    ''' window shows them (at its time step after a time simulation); with the Output Control's
    ''' Transfer Valve State ticked, each check, relief and control valve's state its state there;
    ''' with its Save Model When Results are Transferred ticked, the model is then saved (File, Save).
    ''' </summary>
    Public Sub MNU_EditTransfer()
        Dim Flows() As Double = Nothing
        Dim Pressures() As Double = Nothing
        Dim States() As String = Nothing
        If OutputData.IsThereOutput = 0 Then Exit Sub
        GetPipeOutputVars(Flows, PipeOutputParameters.OUT_PIPE_MDOT, "lbm/sec", -1, False, True, OutputTimeStep)
        GetJctOutputVars(Pressures, JctOutputParameters.OUT_JCT_PO_IN, "psia", -1, True, OutputTimeStep)
        GetJctInputVars(States, JctOutputParameters.OUT_JCT_STATUS, -1, OutputTimeStep)
        For p As Integer = 1 To MaxPipeIndex
            If PipeObj(p) Is Nothing Then Continue For
            PipeObj(p).InitialFlowType = FlowTypeEnum.TYPE_MASSFLOW
            PipeObj(p).InitialFlow = Flows(p)
            PipeObj(p).InitialFlowUnits = "lbm/sec"
        Next p
        For j As Integer = 1 To MaxJctIndex
            If JctObj(j) Is Nothing Then Continue For
            JctObj(j).InitialPressureType = 1
            JctObj(j).InitialPressure = Pressures(j)
            JctObj(j).InitialPressureUnits = "psia"
            If OutputData.XferValveState <> 0 And {JunctionTypeEnum.CHECK_VALVE, JunctionTypeEnum.RELIEF_VALVE, JunctionTypeEnum.CONTROL_VALVE}.Contains(CType(JctObj(j).JctType, JunctionTypeEnum)) Then
                JctObj(j).PutJctState(If(States(j) = "Closed", jctstatusEnum.jctstatusClosed, jctstatusEnum.jctstatusOpen))
            End If
        Next j
        If OutputData.SaveModel <> 0 Then MNU_FileSave()
    End Sub

    Public Sub MNU_EditClearInitial()
        ClearInitial()
    End Sub

    Public Sub MNU_EditGroupSelect()
        Dim TempForm As New GroupSelectForm
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_EditGroupCreate()
        Dim LocNameForm As New NameForm
        LocNameForm.Text = "Create Group"
        LocNameForm.LBL_Header.Text = "Group Name:"
        If LocNameForm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        If Not WkspGroups.AddGroup(LocNameForm.TXT_Name.Text) Then Exit Sub
        ' The new group, the last one, holds the selected pipes and junctions.
        With WkspGroups(WkspGroups.NumGroups)
            For i As Integer = 1 To NumberSelectedPipes
                .AddPipe(PipeObj(SelectPipeArray(i)).Number)
            Next
            For i As Integer = 1 To NumberSelectedJunctions
                .AddJct(JctObj(SelectJctArray(i)).Number)
            Next
        End With
    End Sub

    Public Sub MNU_EditGroupManager()
        Dim TempForm As New GroupManagerForm
        TempForm.SetUpGroupManagerForm(False, CGroup.grouptypeEnum.grouptypeGeneral)
    End Sub

    ''' <summary>
    ''' The selected junction (the command needs one) takes the icon, colour and rotation chosen in
    ''' the icon window, as its property window's Change Icon gives them, and is redrawn with it.
    ''' </summary>
    Public Sub MNU_Edit_SelectIcon()
        ChangeJctIcon(New PictureBox, JctObj(SelectJctArray(1)))
        UpdateJctImages()
    End Sub

#End Region

#Region "View"

    Public Sub MNU_ViewScenarioManager()
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbScenario
        DockScenarioTab(True)
    End Sub

    ''' <summary>
    ''' Loads the scenario that was active before the current one.
    ''' </summary>
    Public Sub MNU_ViewLastScenario()
        If COMPDATA.ScenarioMgr.LastScenarioExists() Then
            ' The panel's mark moves from the scenario left to the one loaded.
            ScenarioMgrControl1.SetTreeViewSelectImages(COMPDATA.ScenarioMgr.CurrentPathName, False)
            COMPDATA.ScenarioMgr.LoadNewScenario("", True)
            ScenarioMgrControl1.SetTreeViewSelectImages(COMPDATA.ScenarioMgr.CurrentPathName, True, True)
        End If
    End Sub

    ''' <summary>
    ''' A disconnected copy of the current scenario under the name the user gives, shown in the
    ''' scenario tree.
    ''' </summary>
    Public Sub MNU_ViewOptScenario()
        Dim Namer As New NameForm
        Namer.Text = "Generate Disconnected Scenario"
        Namer.LBL_Header.Text = "Disconnected Scenario Name"
        Namer.CharsNotAllowed = COMPDATA.ScenarioMgr.ScenarioPathSeparator
        If Namer.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim NewScenarioName As String = Trim(Namer.TXT_Name.Text)
        COMPDATA.ScenarioMgr.MakeDisconnectedScenario(NewScenarioName)
        ScenarioMgrControl1.LoadScenarioTreeView()
    End Sub

    Public Sub MNU_ViewGSCManager()
        Dim TempForm As New GSCForm
        TempForm.SetInitialInfo()
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_ViewAnnotationManager()
        Dim TempForm As New AnnotationMgr_Form
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_ViewCostAppManager()
        Dim Costfrm As New CostApplyMgrForm
        ' Every pipe and junction of the model.
        Costfrm.SetupForm(COMPDATA.objtypesEnum.objtypeBoth, -1)
        ' SetupForm cancels (with its message) when there is nothing to cost.
        If Costfrm.DialogResult = DialogResult.Cancel Then Exit Sub
        Costfrm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The cost summary is part of the output.
    ''' </summary>
    Public Sub MNU_ViewCostSummary()
        SetActiveForm(FORMOutput)
    End Sub

    Public Sub MNU_ViewVisualReport()
        Dim TempForm As New VisualOptionsForm
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_ViewModelData()
        Dim TempForm As New InputPreferenceForm
        TempForm.ShowDialog(Me)
        If TempForm.Cancelled Then Exit Sub
        WorkspaceChangeFlag = True
        FORMInput.RefreshForm()
    End Sub

    ''' <summary>
    ''' Workspace size: the scale and flip dialog.
    ''' </summary>
    Public Sub MNU_ViewSize()
        MNU_ArrangeScaleFlip()
    End Sub

    Public Sub MNU_ViewDisplay()
        Dim TempForm As New WorkspaceDisplayForm
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_ViewPrintContentInput()
        Dim TempForm As New PrintFormatForm
        TempForm.FormatType = FormatOutputEnum.Print
        SetActiveForm(FORMInput)
        TempForm.SetUpFormBeforeLoad()
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_ViewPrintContentOutput()
        Dim TempForm As New PrintFormatForm
        TempForm.FormatType = FormatOutputEnum.Print
        SetActiveForm(FORMOutput)
        TempForm.SetUpFormBeforeLoad()
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_ViewShowDefine()
        ShowObjStatus()
    End Sub

    ''' <summary>
    ''' Extended model check: checks every object and fills the checklist.
    ''' </summary>
    Public Sub MNU_ViewExtended(ByVal SetCheckList As Boolean)
        CheckAllDefined(SetCheckList)
        ShowObjStatus()
    End Sub

    Public Sub MNU_ViewChecklist()
        ViewChecklist()
    End Sub

    ''' <summary>
    ''' Lists the objects that are not defined yet in the workspace's panel for them, at its right;
    ''' the command again hides the panel.
    ''' </summary>
    Public Sub MNU_ViewUndefined(ByVal OwnerForm As Form)
        With FORMWorkspace
            If .UndefinedObjectsForm1.Parent Is Nothing Then
                .UndefinedObjectsForm1.Dock = DockStyle.Fill
                .pnlUndefined.Controls.Add(.UndefinedObjectsForm1)
            End If
            .UndefinedObjectsForm1.LoadListBoxes()
            .pnlUndefined.Visible = Not .pnlUndefined.Visible
        End With
        SetActiveForm(FORMWorkspace)
        OwnerForm.Activate()
    End Sub

    ''' <summary>
    ''' The flow totals are listed in the output.
    ''' </summary>
    Public Sub MNU_ViewFlowTotal()
        SetActiveForm(FORMOutput)
    End Sub

    Public Sub MNU_ViewFind()
        SearchUC.Focus()
    End Sub

    Public Sub MNU_ViewLast()
        FORMWorkspace.RestoreLastWorkspaceView()
    End Sub

    ''' <summary>
    ''' Bookmarks the selected object: the first selected junction, else the first selected pipe.
    ''' </summary>
    Public Sub MNU_ViewSetBookmark()
        If NumberSelectedJunctions > 0 Then
            Bookmarks.AddBookmark(JctObj(SelectJctArray(1)).Number, COMPDATA.objtypesEnum.objtypeJct)
        ElseIf NumberSelectedPipes > 0 Then
            Bookmarks.AddBookmark(PipeObj(SelectPipeArray(1)).Number, COMPDATA.objtypesEnum.objtypePipe)
        End If
    End Sub

    Public Sub MNU_ViewDeleteBookmark()
        If NumberSelectedJunctions > 0 Then
            Bookmarks.RemoveBookmark(JctObj(SelectJctArray(1)).Number, COMPDATA.objtypesEnum.objtypeJct)
        ElseIf NumberSelectedPipes > 0 Then
            Bookmarks.RemoveBookmark(PipeObj(SelectPipeArray(1)).Number, COMPDATA.objtypesEnum.objtypePipe)
        End If
    End Sub

    Public Sub MNU_ViewDeleteAllBookmarks()
        Bookmarks.ClearAllBookmarks()
    End Sub

    Public Sub MNU_ViewNextBookmark()
        Bookmarks.CycleBookmark(1)
    End Sub

    Public Sub MNU_ViewPreviousBookmark()
        Bookmarks.CycleBookmark(-1)
    End Sub

#End Region

#Region "Analysis"

    ''' <summary>
    ''' Time simulation: steady or transient, the transient only with the XTS module.
    ''' </summary>
    Public Sub MNU_AnalysisTime()
        If XTSEnabled Then
            MNU_AnalysisTypeIndex(If(AnalysisType = analysisTypeEnum.analysisTypeSteady, 2, 1))
            If AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then MNU_AnalysisTransientControl()
        Else
            MNU_AnalysisTypeIndex(1)
        End If
    End Sub

    ''' <summary>
    ''' Analysis type: 1 steady, 2 transient.
    ''' </summary>
    Public Sub MNU_AnalysisTypeIndex(ByVal Index As Integer)
        If Index = 2 Then
            AnalysisType = analysisTypeEnum.analysisTypeTransientXTS
        Else
            AnalysisType = analysisTypeEnum.analysisTypeSteady
        End If
        FORMMenus.tb_Analysis_Steady.Checked = (Index <> 2)
        FORMMenus.tb_Analysis_Transient.Checked = (Index = 2)
        COMPDATA.ModelChangeEffect(0)
        ChangeMenus(CInt(PrimaryWindowActive))
    End Sub

    Public Sub MNU_AnalysisGSC()
        Dim TempForm As New GSCForm
        TempForm.SetInitialInfo()
        TempForm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Goal seek and control: 1 use, 2 ignore.
    ''' </summary>
    Public Sub MNU_AnalysisGSCAccessIndex(ByVal Index As Integer)
        If Not GSCEnabled Then
            gscAccess = gscAccessEnum.gscAccessUnavailable
        ElseIf Index = 1 Then
            gscAccess = gscAccessEnum.gscAccessUse
        Else
            gscAccess = gscAccessEnum.gscAccessIgnore
        End If
        FORMMenus.tb_Analysis_GSC_USE.Checked = (gscAccess = gscAccessEnum.gscAccessUse)
        FORMMenus.tb_Analysis_GSC_Ignore.Checked = (gscAccess = gscAccessEnum.gscAccessIgnore)
        COMPDATA.ModelChangeEffect(0)
        ChangeMenus(CInt(PrimaryWindowActive))
    End Sub

    ''' <summary>
    ''' Cost calculation: optlevelNone does not calculate, optlevelDependentDesignCase the pump
    ''' energy only, optlevelCostReportOnly the full cost.
    ''' </summary>
    Friend Sub MNU_Analysis_CostCalc(ByVal OptLevel As optlevelEnum)
        Select Case OptLevel
            Case optlevelEnum.optlevelNone
                costcalcMode = costcalcmodeEnum.costcalcDoNotCalc
            Case optlevelEnum.optlevelDependentDesignCase
                costcalcMode = costcalcmodeEnum.costcalcPumpEnergy
            Case Else
                costcalcMode = costcalcmodeEnum.costcalcFullCost
        End Select
        FORMMenus.tb_Analysis_Cost_DontCalc.Checked = (costcalcMode = costcalcmodeEnum.costcalcDoNotCalc)
        FORMMenus.tb_Analysis_Cost_PumpEnergy.Checked = (costcalcMode = costcalcmodeEnum.costcalcPumpEnergy)
        FORMMenus.tb_Analysis_Cost_Calculate.Checked = (costcalcMode = costcalcmodeEnum.costcalcFullCost)
        COMPDATA.ModelChangeEffect(0)
        ChangeMenus(CInt(PrimaryWindowActive))
    End Sub

    ''' <summary>
    ''' Slurry modules: switches between settling slurry and off, only with the slurry module.
    ''' </summary>
    Public Sub MNU_AnalysisSlurry()
        If Not SSLEnabled Then
            SlurryModulesAccess = slurrymodulesAccessEnum.slurrymodulesUnavailable
        ElseIf SlurryModulesAccess = slurrymodulesAccessEnum.slurrymodulesSettling Then
            SlurryModulesAccess = slurrymodulesAccessEnum.slurrymodulesDisable
        Else
            SlurryModulesAccess = slurrymodulesAccessEnum.slurrymodulesSettling
        End If
        COMPDATA.ModelChangeEffect(0)
        ChangeMenus(CInt(PrimaryWindowActive))
    End Sub

    Public Sub MNU_AnalysisSolution()
        Dim TempForm As New SolutionControlForm
        TempForm.CalledFromMenu = True
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_AnalysisOutput()
        Dim TempForm As New OutputPreferenceForm
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_AnalysisFluid()
        Dim TempForm As New SystemPropertiesForm_Arrow
        TempForm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Automated sizing control, or the cost settings when no sizing module is enabled.
    ''' </summary>
    Public Sub MNU_AnalysisOptimization()
        Dim TempForm As New OptimizationControlForm
        If APSEnabled Or ANSEnabled Then
            TempForm.ShowOptimization(Me)
        Else
            TempForm.ShowCST(Me, costcalcMode = costcalcmodeEnum.costcalcPumpEnergy)
        End If
    End Sub

    ''' <summary>
    ''' Transient control: the time simulation's start and stop time, time step and output
    ''' frequency.
    ''' </summary>
    Public Sub MNU_AnalysisTransientControl()
        Dim TempForm As New TransientControlForm
        TempForm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Runs the model once every checklist item is defined; otherwise shows the checklist.
    ''' </summary>
    Public Sub MNU_AnalysisRun()
        Dim ErrorFlag As Boolean
        ' The checklist's model flags are taken from the model on the screen: an edit such as a
        ' renumbering or a delete clears them (ModelChangeEffect) without recomputing them.
        SetModelStatus(False, True, False)
        If Not ModelReady Then
            Dim f As New CheckListForm
            f.FormUsage = CheckListForm.FormUsageEnum.formusageFromRun
            f.ShowDialog(Me)
            Exit Sub
        End If
        SolveMod.RunSolver(SolveMod.runsolverEnum.runsolverNormal, ErrorFlag, ProjectName)
        If ErrorFlag Then Exit Sub
        SolveMod.ViewResults(False, False, True, -1)
        SetActiveForm(FORMOutput)
        ' The Output Control's Transfer Results to Initial When Done.
        If OutputData.AutoTransfer <> 0 Then MNU_EditTransfer()
    End Sub

#End Region

#Region "Database"

    Public Sub MNU_DatabaseAdd()
        Dim TempForm As New DataAddForm
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_DatabaseComponent()
        Dim TempForm As New EditComponentForm
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_DatabaseFluid()
        Dim TempForm As New FluidEditListForm
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_DatabaseMaterial()
        Dim TempForm As New MaterialEditForm
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_DatabaseInsulation()
        Dim TempForm As New InsulationEditListForm
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_DatabaseFittingsAndLosses()
        Dim ThisForm As New AddLossEditForm
        ThisForm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Solids are edited with the fluids.
    ''' </summary>
    Public Sub MNU_DatabaseSolid()
        MNU_DatabaseFluid()
    End Sub

    Public Sub MNU_DatabaseManager()
        DBManager()
    End Sub

    Public Sub MNU_DatabaseKbaseBuild()
        FormCancelGlobal = New CancelForm
        FormCancelGlobal.ShowInitiateBuildKbase()
    End Sub

    Public Sub MNU_DatabaseKbaseEdit()
        MNU_DatabaseCostDatabaseCreate()
    End Sub

    Public Sub MNU_DatabaseKbaseDelete()
        MNU_DatabaseCostDatabaseCreate()
    End Sub

    Public Sub MNU_DatabaseKbaseRead()
        FormCancelGlobal = New CancelForm
        FormCancelGlobal.ShowInitiateReadKbase()
    End Sub

    Public Sub MNU_DatabaseKbaseValidate()
        FormCancelGlobal = New CancelForm
        FormCancelGlobal.ShowKbaseValidate()
    End Sub

    Public Sub MNU_DatabaseCostDatabaseCreate()
        CostDBCreate()
    End Sub

    Public Sub MNU_DatabaseEnergyCreate()
        Dim TempForm As New EnergyCostForm
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_DatabaseReview()
        DBReview()
    End Sub

    ''' <summary>
    ''' Reads the databases again.
    ''' </summary>
    Public Sub MNU_DatabaseReindex()
        DBManager()
    End Sub

    ''' <summary>
    ''' Suggests a pump from the output: the pump results are in the output window.
    ''' </summary>
    Public Sub MNU_DatabaseSuggestPump()
        SetActiveForm(FORMOutput)
    End Sub

#End Region

#Region "Arrange"

    ''' <summary>
    ''' Sort Table By: the output table in focus, by its selected column.
    ''' </summary>
    Public Sub MNU_ArrangeSort()
        FORMOutput.SortTable()
    End Sub

    ''' <summary>
    ''' Turns the icons of the selected junctions a quarter turn (Steps 1 right, -1 left).
    ''' </summary>
    Private Sub RotateSelectedIcons(ByVal Steps As Integer)
        Dim JctIndex As Integer
        Dim Rotation As Integer
        For JLoop As Integer = 1 To NumberSelectedJunctions
            JctIndex = SelectJctArray(JLoop)
            Rotation = JctObj(JctIndex).IconRotation
            If Rotation < 0 Then Rotation = 0
            ' The low two bits are the quarter turns of RotateFlipType, bit 4 the flip.
            JctObj(JctIndex).IconRotation = (Rotation And 4) Or ((Rotation + Steps + 4) Mod 4)
            LoadAndSetupJctIcon(JctIndex, FORMWorkspace.DiagramWS, False)
            JctChangeEffect(JctIndex, False)
        Next
        WorkspaceChangeFlag = True
    End Sub

    Public Sub MNU_ArrangeRotateRight()
        RotateSelectedIcons(1)
    End Sub

    Public Sub MNU_ArrangeRotateLeft()
        RotateSelectedIcons(-1)
    End Sub

    Public Sub MNU_ArrangeScaleFlip()
        Dim TempForm As New ScaleWSForm
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_ArrangeResetLabels()
        For JctIndex As Integer = 1 To MaxJctIndex
            JctObj(JctIndex).WSLabelDefaultLocation = True
        Next
        For PipeIndex As Integer = 1 To MaxPipeIndex
            PipeObj(PipeIndex).WSLabelDefaultLocation = True
        Next
        UpdateWorkspaceLabels()
    End Sub

    Public Sub MNU_ArrangeLock()
        ' The command turns the lock over: the state shown (the selection's) is reversed, and
        ' CheckLock applies it to the selected objects.
        If GetLockState() = 0 Then SetLockState(1) Else SetLockState(0)
        CheckLock()
    End Sub

    Public Sub MNU_ArrangeReverse()
        ReverseFlow()
    End Sub

    ''' <summary>
    ''' Arrange, Set Pipe and Junction Locations to Parent: each junction and pipe that the parent
    ''' scenario has goes where the parent has it, read from the parent's data (which the scenario's
    ''' load gathers) into a temporary object.
    ''' </summary>
    Public Sub MNU_ArrangeSetLocationsToParent()
        Dim Tag As Integer, ParentData As String = ""
        For i As Integer = 1 To ScenarioMgr.NumParentJcts
            ScenarioMgr.GetParentJctInfo(i, Tag, ParentData)
            If JctIndexFromTag(Tag) = 0 Then Continue For
            Dim Parent As New CJctCommon With {.ThisIsATempObj = True}
            Parent.ParseData(ParentData, True)
            JctObj(JctIndexFromTag(Tag)).CenterX = Parent.CenterX
            JctObj(JctIndexFromTag(Tag)).CenterY = Parent.CenterY
        Next
        For i As Integer = 1 To ScenarioMgr.NumParentPipes
            ScenarioMgr.GetParentPipeInfo(i, Tag, ParentData)
            If PipeIndexFromTag(Tag) = 0 Then Continue For
            Dim Parent As New CPipe With {.ThisIsATempObj = True}
            Parent.ParseData(ParentData)
            Dim Points As Northwoods.Go.GoStroke = Parent.GoPipe.RealLink
            CType(PipeObj(PipeIndexFromTag(Tag)).GoPipe.RealLink, Northwoods.Go.GoStroke).SetPoints(Enumerable.Range(0, Points.PointsCount).Select(Function(k) Points.GetPoint(k)).ToArray())
        Next
        ModelSavedFlag = False
    End Sub

    ''' <summary>
    ''' Toggles whether the window layout is saved when the program closes.
    ''' </summary>
    Public Sub MNU_ArrangePrimarySaveOnExit()
        ' The check mark itself is read when the program closes (Write_INI_Layout).
        With FORMMenus.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT
            .Checked = Not .Checked
        End With
    End Sub

    Public Sub MNU_ArrangeRotateObjectsRight()
        RotateObjects(1)
    End Sub

    Public Sub MNU_ArrangeRotateObjectsLeft()
        RotateObjects(-1)
    End Sub

    Public Sub MNU_ArrangeSnapTo()
        If COMPDATA.WorkspacePref.SnapToGrid = 0 Then SetSnapToState(-1) Else SetSnapToState(0)
    End Sub

    Public Sub MNU_ArrangeOrthogonal()
        SetOrthogonalState(Not FORMMenus.tb_Arrange_Orthogonal.Checked)
    End Sub

    Public Sub MNU_ArrangeOrthogonalizeSelected()
        For PLoop As Integer = 1 To NumberSelectedPipes
            PipeObj(SelectPipeArray(PLoop)).GoPipe.MakeOrthogonal()
        Next
        WorkspaceChangeFlag = True
    End Sub

    ''' <summary>
    ''' Flips the bend of the selected pipes' first vertex.
    ''' </summary>
    Public Sub MNU_ArrangeFlipVertex()
        For PLoop As Integer = 1 To NumberSelectedPipes
            PipeObj(SelectPipeArray(PLoop)).FlipVertex(1)
        Next
        WorkspaceChangeFlag = True
    End Sub

    Public Sub MNU_ArrangeShowGrid()
        SetShowGrid(Not FORMMenus.tb_Arrange_ShowGrid.Checked)
    End Sub

#End Region

#Region "Options"

    Public Sub MNU_OptionsGeneral()
        Dim TempForm As New UserOptionsForm
        TempForm.ShowDialog(Me)
    End Sub

    Public Sub MNU_OptionsCustomizeGraph()
        InitializeGraphForms()
        ' The formatting window is docked in the graph list of the side panel, as the guide opens it.
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
        FORMMDIControls.MdiControlsGraph1.ShowFormatting(True)
    End Sub

    Public Sub MNU_OptionsHotspot()
        GraphHotSpot = Not GraphHotSpot
        FORMMenus.tb_GR_HotSpot.Checked = GraphHotSpot
    End Sub

    Public Sub MNU_OptionsToolbars()
        ChangeVisibleToolbars()
    End Sub

    ''' <summary>
    ''' Highlighting of the required input. From the menu (no argument) it is switched; with an
    ''' argument the current ParameterData.Highlight is applied, and True also writes it to the INI.
    ''' </summary>
    Public Sub MNU_OptionsHighlight(Optional ByVal WriteINI As Boolean? = Nothing)
        If WriteINI Is Nothing Then
            ParameterData.Highlight = If(ParameterData.Highlight = 0, -1, 0)
        End If
        GeneralPref.HighlightRequired = (ParameterData.Highlight <> 0)
        FORMMenus.tb_Options_Highlight.Checked = GeneralPref.HighlightRequired
        If WriteINI Is Nothing OrElse WriteINI.Value Then Write_INI_Highlight()
    End Sub

    ''' <summary>
    ''' Module selection, at the given screen point (by default below the mouse).
    ''' </summary>
    Public Sub MNU_OptionsModules(Optional ByVal Location As Point = Nothing)
        Dim TempForm As New ModuleSelectForm
        If Location.IsEmpty Then Location = Cursor.Position
        TempForm.ShowFromMenu(Location)
    End Sub

    Public Sub MNU_OptionsOutLanguage(ByVal LanguageIndex As Integer)
        LanguageObj.OutputLanguage = LanguageIndex
        LanguageObj.UpdateLanguage()
    End Sub

#End Region

#Region "Help"

    Public Sub MNU_HelpContent()
        Get_Help(0)
    End Sub

    Public Sub MNU_HelpKeyboard()
        FORMWorkspace.ShowHints()
    End Sub

    Public Sub MNU_HelpWebHome()
        LaunchApp("http://www.vendor.example/", 1, False, Nothing)
    End Sub

    Public Sub MNU_HelpWebSupport()
        LaunchApp("http://www.vendor.example/support", 1, False, Nothing)
    End Sub

    Public Sub MNU_HelpWebLatestRelease()
        LaunchApp("http://www.vendor.example/latest-release", 1, False, Nothing)
    End Sub

    Public Sub MNU_HelpWebSubscriptions()
        LaunchApp("http://www.vendor.example/subscriptions", 1, False, Nothing)
    End Sub

    Public Sub MNU_HelpOverview()
        Get_Help(1)
    End Sub

    Public Sub MNU_HelpOrder()
        ShowOrderForm()
    End Sub

    Public Sub MNU_HelpDemoChange()
        ShowOrderForm()
    End Sub

    Public Sub MNU_HelpAbout()
        Dim TempForm As New AboutForm
        TempForm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Opens a user guide PDF from the program folder.
    ''' </summary>
    Private Sub ShowGuide(ByVal GuideName As String, ByVal UnitsType As UNITS.unitsystemEnum)
        Dim FileName As String = GuideName & If(UnitsType = UNITS.unitsystemEnum.unitsystemSI, " SI", "") & ".pdf"
        LaunchApp(BuildFilePath(FileName, 1, 0), 1, False, Nothing)
    End Sub

    Friend Sub MNU_HelpQuickStartGuide(ByVal UnitsType As UNITS.unitsystemEnum)
        ShowGuide("Quick Start Guide", UnitsType)
    End Sub

    Friend Sub MNU_HelpModuleGuide(ByVal UnitsType As UNITS.unitsystemEnum)
        ShowGuide("Modules Guide", UnitsType)
    End Sub

    Friend Sub MNU_HelpSlurryModuleGuide(ByVal UnitsType As UNITS.unitsystemEnum)
        ShowGuide("Slurry Module Guide", UnitsType)
    End Sub

#End Region

#Region "Developer"

    ''' <summary>
    ''' Developer items that switch a setting show it as their check mark.
    ''' </summary>
    Public Sub MNU_Dev_EXEMode()
        EXE_Mode = Not EXE_Mode
        FORMMenus.TB_DEVELOPER_EXEMODE.Checked = EXE_Mode
    End Sub

    Public Sub MNU_DevErrorTrapping()
        ErrorTrap = Not ErrorTrap
        FORMMenus.TB_DEVELOPER_SOLVERERRORTRAPPING.Checked = ErrorTrap
    End Sub

    Public Sub MNU_DevDOTPrint()
        DOTPrint = Not DOTPrint
        FORMMenus.TB_DEVELOPER_OPT_DOTPRINT.Checked = DOTPrint
    End Sub

    Public Sub MNU_DevHideMenu()
        FORMMenus.tb_Developer.Visible = False
    End Sub

    Public Sub MNU_DevEnableToolbars()
        EnableAllToolbarItems()
    End Sub

    Public Sub MNU_DevDefaultToolbar()
        ChangeVisibleToolbars()
    End Sub

    ''' <summary>
    ''' Lists the index and number of every pipe and junction.
    ''' </summary>
    Public Sub MNU_DevIndex()
        Dim Info As New System.Text.StringBuilder
        For PipeIndex As Integer = 1 To MaxPipeIndex
            Info.AppendLine("Pipe index " & ToSTR(PipeIndex) & " = P" & ToSTR(PipeObj(PipeIndex).Number))
        Next
        For JctIndex As Integer = 1 To MaxJctIndex
            Info.AppendLine("Junction index " & ToSTR(JctIndex) & " = J" & ToSTR(JctObj(JctIndex).Number))
        Next
        ShowDevText("Indexes", Info.ToString)
    End Sub

    ''' <summary>
    ''' Lists the pipes connected to each junction.
    ''' </summary>
    Public Sub MNU_DevLegs()
        Dim Info As New System.Text.StringBuilder
        For JctIndex As Integer = 1 To MaxJctIndex
            With JctObj(JctIndex)
                Info.Append("J" & ToSTR(.Number) & ":")
                For LegIndex As Integer = 1 To .NumberOfPipes
                    Info.Append(" P" & ToSTR(.PipeNumber(LegIndex)))
                Next
                Info.AppendLine()
            End With
        Next
        ShowDevText("Legs", Info.ToString)
    End Sub

    Public Sub MNU_DevLegType()
        MNU_DevLegs()
    End Sub

    Public Sub MNU_DevLabelIndex()
        MNU_DevIndex()
    End Sub

    Private Sub ShowDevText(ByVal Title As String, ByVal Info As String)
        Dim frmInfo As New InfoForm
        frmInfo.Text = Title
        frmInfo.ShowDataWithList(Me.Left + 20, Me.Top + 20, New List(Of String)(Info.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)))
        frmInfo.ShowDialog(Me)
    End Sub

    Public Sub MNU_DevOptDebug()
        FORMMenus.TB_DEVELOPER_OPT_DEBUGALL.Checked = Not FORMMenus.TB_DEVELOPER_OPT_DEBUGALL.Checked
    End Sub

    Public Sub MNU_DevOptDebugLinkBasis()
        FORMMenus.TB_DEVELOPER_OPT_DEBUGLINKBASIS.Checked = Not FORMMenus.TB_DEVELOPER_OPT_DEBUGLINKBASIS.Checked
    End Sub

    Public Sub MNU_DevOpenDOTFile()
        With CMDialogOpen
            .Filter = "DOT Files (*.dot)|*.dot"
            .FileName = ""
            If .ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            LaunchApp(.FileName, 1, False, Nothing)
        End With
    End Sub

    ' Tee to branch conversion: this version has no routine for it.
    Public Sub MNU_Dev_TeeBranch()
    End Sub

    Public Sub MNU_Dev_TeeBranchAll()
    End Sub

    Public Sub MNU_DevClearArchive()
        COMPDATA.ScenarioMgr.DeleteAllUnSavedOutFiles()
    End Sub

    ''' <summary>
    ''' Lumps the selected pipes into the first selected one.
    ''' </summary>
    Public Sub MNU_DevLumpPipes()
        Dim ErrorMessage As String = ""
        For PLoop As Integer = 2 To NumberSelectedPipes
            PipeObj(SelectPipeArray(1)).LumpData(PipeObj(SelectPipeArray(PLoop)), ErrorMessage)
            If ErrorMessage <> "" Then
                MsgBox(ErrorMessage, MsgBoxStyle.Exclamation, AFTAppName)
                Exit Sub
            End If
        Next
    End Sub

#End Region

End Class
