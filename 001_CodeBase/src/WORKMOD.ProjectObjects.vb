' Resets project-wide state and manages workspace pipes, junctions and the selection, all through
' module-level globals such as PipeObj, JctObj, the selection arrays and counts, and the manager
' objects. OldProject sets the project name and path, clears the model, rebuilds the managers
' through InitializeProjectObjects and only then opens the named file. NoItemsSelected saves the
' current selection before emptying the arrays and the Selected flags. PipeIndexFromTag maps a
' pipe tag to its array slot through the tag register and falls back to a linear scan. Option
' Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Partial Module WORKMOD

#Region "************ Initialize Project Data Structures"
    ''' <summary>
    ''' Runs a fixed startup sequence: workspace flags first, then the INI database and preference
    ''' defaults, then the INI file, language and indexes, then new manager objects, menu state and
    ''' SystemData. With GeneralDebugFlag set to gendebugStatup, each step is logged before it runs,
    ''' which shows in the debug file where startup stopped.
    ''' </summary>
    Public Sub InitializeProjectObjects()
        Dim Msg As String

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Entered InitializeProjectObjects"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If

        'save memory status to debug file
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Call DbgWriteGlobalMemoryStatus(False)
        End If

        ' Clears the undo state and the diagram, and marks the model as saved, so a new or
        ' just-opened project does not start out flagged as changed.
        FORMWorkspace.UndoFlag = editEnum.EditNone
        FORMWorkspace.DiagramWS.AFTClear()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ToolboxLabelStyle = 1
        ModelSavedFlag = True
        PreviousPipeTag = 0
        WorkspaceChangeFlag = True
        WorkspacePipeLinkColorMode = 0

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling Read_INI_Database"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        ' The defaults loaders run after the INI database is read and before the INI file itself
        ' is read.
        Call Read_INI_Database()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling LoadParamPrefDefaults"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        Call LoadParamPrefDefaults()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling LoadMDDefaults"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        Call LoadMDDefaults()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling LoadToolboxPrefDefaults"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        Call LoadToolboxPrefDefaults(System.Drawing.Color.Empty)

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling LoadWorkspacePrefDefaults"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        Call LoadWorkspacePrefDefaults()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling RemoveAllCustomUnits"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        ' Custom units are removed on every initialization, so a reopened project does not carry
        ' over units from the project before it.
        Call RemoveAllCustomUnits()


        If EXE_Mode Then

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                Msg = "PrintFontName=" & PrintFontName
                WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
            End If

            ' An empty PrintFontName is only logged here; no value is assigned to it. A
            ' PrintFontSize of 0 becomes 8.
            If Len(PrintFontName) = 0 Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    Msg = "Resetting PrintFontName"
                    WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
                End If

                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    Msg = "Done Resetting PrintFontName"
                    WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
                End If
            End If
            If PrintFontSize = 0 Then PrintFontSize = 8

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                Msg = "Done with PrintFontName, Err=" & Err.Number & "  " & Err.Description
                WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
            End If
        End If


        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling Read_INI_File(1)"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        ' Read_INI_File runs after all the defaults loaders above.
        Call Read_INI_File(1)

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling UpdateLanguage"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        Call LanguageObj.UpdateLanguage(True)


        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling RebuildIndexes"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        Call RebuildIndexes()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling Set ScenarioMgr"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        ' Each of these assignments replaces whatever manager object the global held before, so
        ' OldProject gets fresh managers for the project it opens.
        ScenarioMgr = New CScenarioManager

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling Set RawDataManager"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        RawDataManager = New CRawDataManager

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling Set AnnotationMgr"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        AnnotationMgr = New CAnnotateMgr

        'initalize Bookmarks
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling Set Bookmarks"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        Bookmarks = New CBookmark

        'initalize WkspGroups
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling Set WkspGroups"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        ' WkspGroups and GroupMasterRegistry are two separate CGroupManager instances, not two
        ' references to one object.
        WkspGroups = New CGroupManager
        GroupMasterRegistry = New CGroupManager

        'initalize DesignAlertMgr
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling Set DesignAlertMgr"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        DesignAlertMgr = New CDesignAlertManager


        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling Set GraphSetObj"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        GraphSetObj = New CGraphSet

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling Set GSCManager"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        GSCManager = New CgscManager

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling TB_VIEW_SHOWOBJECTSTATUS)"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        ' The workspace status check box copies the toolbar button's state, so both show object
        ' status as off.
        FORMMenus.tb_View_ShowObjectStatus.Pressed = False
        FORMMenus.tb_Workspace_status.Checked = FORMMenus.tb_View_ShowObjectStatus.Pressed

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling CheckList_Status(checkListDefinePipesJcts)"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        ' Marks the "define pipes and junctions" checklist item as not complete.
        FORMMDI(ChecklistEnum.checkListDefinePipesJcts) = False

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Calling UpdateEditMenus"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
        UpdateEditMenus()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Setting SystemData"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If

        'set system default conditions
        SystemData.Density = 0
        ' Fluid properties go back to zero with unit strings of "None" until a project or the user
        ' sets them.
        SystemData.DensityUnits = "None"
        SystemData.Viscosity = 0
        SystemData.ViscosityUnits = "None"
        SystemData.VaporPressure = 0
        SystemData.VaporPressureUnits = "None"
        SystemData.Temperature = 0
        SystemData.TemperatureUnits = "None"
        SystemData.VariableProperties = 0
        SystemData.ConstantDensity = 0 '0=Not flow analysis
        SystemData.ChempakPhase = 0 'false

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            Msg = "Leaving InitializeProjectObjects"
            WriteDebugLineToFile(Msg, 0, "", 1, 0, False)
        End If
    End Sub
#End Region

    'flags whether a Chempak fluid is currently used as the liquid or gas in the project, or for proptable
    Function IsAChempakFluidUsed(ByRef LocalUDT As SystemProperties) As Boolean
        ' In EXE_Mode any runtime error moves on to the next statement, so a bad fluid entry
        ' cannot stop the scan.
        If EXE_Mode Then On Error Resume Next

        IsAChempakFluidUsed = False
        ' Stops at the first project fluid typed as gas or liquid and returns True. Any other
        ' fluid type is skipped, and a count of zero fluids returns False.
        For MatlIdx = 1 To LocalUDT.NumberOfProjectFluids
            With LocalUDT.ProjectFluid(MatlIdx)
                If .FluidType = FluidTypeEnum.FLTypeGas Then
                    IsAChempakFluidUsed = True
                    Exit For
                ElseIf .FluidType = FluidTypeEnum.FLTypeLiq Then
                    IsAChempakFluidUsed = True
                    Exit For
                End If
            End With
        Next MatlIdx
    End Function

    ' The ShowOnWorkspace codes another version gives a junction shown as undefined and a hidden
    ' one. This program's junctions take ShowOnWorkspace 5 (CJctCommon) and have neither state,
    ' so the codes are numbers no junction takes here and LoadAndSetupJctIcon's test of them is
    ' never true.
    Private Enum JctWSOptionEnum
        WSShowAsUnDef = -1
        WSShowAsHidden = -2
    End Enum

    'Sets up junction object (assigns icon, etc), and add it to the workspace if doing IsoView paste
    Public Sub LoadAndSetupJctIcon(ByRef JctIndex As Integer, ByVal WrkSpace As AFTDiagram, ByVal DisaplayMessages As Boolean, Optional ByRef UseImageIndex As Integer = 0)
        Dim ErrNumber As Integer
        Dim imageIdx As Integer

        ' A positive UseImageIndex is used as given. Otherwise the next free index, MaxImageIndex
        ' + 1, is used. The counter is bumped below only when UseImageIndex is exactly 0, so a
        ' negative value takes MaxImageIndex + 1 without reserving it.
        If UseImageIndex > 0 Then
            imageIdx = UseImageIndex
        Else
            imageIdx = MaxImageIndex + 1
        End If


        ErrNumber = -1
        Try
            ' Adds the junction's diagram object and its label to the document. MoveAfter with
            ' Nothing as the destination puts each one last in the default layer, so they are
            ' drawn above the objects already there.
            WrkSpace.Document.Add(CType(JctObj(JctIndex).GoJunction, Northwoods.Go.GoObject))
            WrkSpace.Document.DefaultLayer.MoveAfter(Nothing, JctObj(JctIndex).GoJunction)
            WrkSpace.Document.Add(JctObj(JctIndex).GoJunction.RENVEVIALabel)
            WrkSpace.Document.DefaultLayer.MoveAfter(Nothing, JctObj(JctIndex).GoJunction.RENVEVIALabel)
            ' Gives the diagram object a back-reference to its JctObj entry, so later diagram
            ' events can reach the junction data.
            JctObj(JctIndex).GoJunction.RENVEVIAJunction = JctObj(JctIndex)
            ' Holding Shift or Ctrl skips snapping and leaves the junction where it was dropped,
            ' except during a clipboard-string paste. Otherwise the junction snaps when
            ' snap-after-drag or isometric drawing is on, and is then pushed off any junction it
            ' lands on.
            If (My.Computer.Keyboard.ShiftKeyDown Or My.Computer.Keyboard.CtrlKeyDown) And (Not DoingProcessClipStr) Then
            ElseIf FORMWorkspace.DiagramWS.GridSnapDrag = Northwoods.Go.GoViewSnapStyle.After Or FORMWorkspace.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
                JctObj(JctIndex).GoJunction.RENVEVIASnapToGrid(WrkSpace)
                MoveJunctionOffAJunction(JctObj(JctIndex).GoJunction, WrkSpace, False)
            End If
        Catch ex As Exception
            ' A failure in any diagram step is logged and swallowed, and the icon is still
            ' assigned below.
            WriteLog(ex)
        End Try

        If ErrNumber Then
            If UseImageIndex = 0 Then MaxImageIndex = MaxImageIndex + 1
            ' Each visual setting falls back to the toolbox default for its junction type when it
            ' is unset. That means an empty color, or a negative rotation or icon index. For
            ' example, IconIndex = -1 on a type whose UserDefaultIcon is 2 draws icon 2.
            JctObj(JctIndex).ImageIndex = imageIdx
            Dim labelColor As System.Drawing.Color = JctObj(JctIndex).WSLabelColor

            If labelColor.IsEmpty = True Then labelColor = ToolboxData(JctObj(JctIndex).JctType).UserDefaultColor
            Dim rotation As System.Drawing.RotateFlipType = CType(JctObj(JctIndex).IconRotation, System.Drawing.RotateFlipType)

            If rotation < 0 Then rotation = CType(ToolboxData(JctObj(JctIndex).JctType).UserDefaultRotation, System.Drawing.RotateFlipType)
            Dim iconIdx As Integer = JctObj(JctIndex).IconIndex

            If iconIdx < 0 Then iconIdx = ToolboxData(JctObj(JctIndex).JctType).UserDefaultIcon
            JctObj(JctIndex).GoJunction.Image.Image = GetJunctionIcon(CType(JctObj(JctIndex).JctType, JunctionTypeEnum), iconIdx, rotation, labelColor, False)
        ElseIf JctObj(JctIndex).ShowOnWorkspace = JctWSOptionEnum.WSShowAsUnDef Then            'Undefined junct
            JctObj(JctIndex).ImageIndex = 0
            JctObj(JctIndex).ShowOnWorkspace = JctWSOptionEnum.WSShowAsHidden
        Else
            JctObj(JctIndex).ImageIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Refreshes every junction label, 1 to MaxJctIndex, and then every pipe label, so the labels
    ''' follow the new zoom. ScaleRatio is not read.
    ''' </summary>
    Private Sub MoveWorkspaceObjectsOnZoom(ByVal ScaleRatio As Single)
        'update all junction labels
        For CurrentJct = 1 To MaxJctIndex
            With JctObj(CurrentJct)
                .UpdateJctLabel(True)
            End With
        Next CurrentJct

        'update pipes
        UpdateAllPipeLabels()
    End Sub

    ''' <summary>
    ''' Aligns each selected pipe by moving only its first and last vertices, keeping its horizontal
    ''' or vertical span. AlignFlag picks the edge or center: 0 left, 1 center between left and
    ''' right, 2 right, 3 top, 4 center between top and bottom, 5 bottom. Any other AlignFlag value
    ''' moves nothing. LockFlag is set to -1 if any selected pipe is locked, and that pipe is left
    ''' alone.
    ''' </summary>
    Public Sub MovePipesAligned(ByRef LockFlag As Integer, ByRef AlignFlag As Integer, ByVal FarthestOnLeft As Single, ByVal FarthestOnRight As Single, ByVal FarthestOnTop As Single, ByVal FarthestOnBottom As Single)
        Dim SelectIndex As Integer
        Dim PipeIndex As Integer
        Dim hDelta As Single
        Dim vDelta As Single

        ' When a grid is shown and snapping happens after a drag, the bounds are pulled 0.1
        ' inward. For example, left 100 becomes 100.1, so the later snap rounds toward the
        ' intended edge rather than past it.
        If GetGridSize() > 0 And FORMWorkspace.DiagramWS.GridSnapDrag = Northwoods.Go.GoViewSnapStyle.After Then
            FarthestOnLeft = FarthestOnLeft + 0.1
            FarthestOnRight = FarthestOnRight - 0.1
            FarthestOnTop = FarthestOnTop + 0.1
            FarthestOnBottom = FarthestOnBottom - 0.1
        End If

        For SelectIndex = 1 To NumberSelectedPipes
            PipeIndex = SelectPipeArray(SelectIndex)
            With PipeObj(PipeIndex)
                If .Locked Then
                    LockFlag = -1
                Else
                    ' The span is taken from PointEnd minus the first vertex. Its sign tells which
                    ' way the pipe runs, so the same end stays at the aligned edge either way.
                    hDelta = .PointEnd.X - .Xwksp(1)
                    vDelta = .PointEnd.Y - .Ywksp(1)
                    Select Case AlignFlag
                        Case 0 'left
                            ' Example: a left edge of 100 with a pipe from X 150 to X 200 gives
                            ' hDelta 50, so the pipe becomes 100 to 150. Reversed, from 200 to
                            ' 150, gives hDelta -50, so the end goes to 100 and the start to 150.
                            If hDelta > 0 Then
                                'left to right
                                .Xwksp(1) = FarthestOnLeft
                                .Xwksp(.NumVerticies) = FarthestOnLeft + hDelta
                            Else
                                'right to left
                                .Xwksp(.NumVerticies) = FarthestOnLeft
                                .Xwksp(1) = FarthestOnLeft - hDelta
                            End If
                        Case 1 'vertical center
                            'center as is
                            If hDelta > 0 Then
                                'left to right
                                .Xwksp(1) = (FarthestOnLeft + FarthestOnRight - hDelta) / 2
                                .Xwksp(.NumVerticies) = (FarthestOnLeft + FarthestOnRight + hDelta) / 2
                            Else
                                'right to left
                                .Xwksp(.NumVerticies) = (FarthestOnLeft + FarthestOnRight + hDelta) / 2
                                .Xwksp(1) = (FarthestOnLeft + FarthestOnRight - hDelta) / 2
                            End If
                        Case 2 'right
                            If hDelta > 0 Then
                                'left to right
                                .Xwksp(.NumVerticies) = FarthestOnRight
                                .Xwksp(1) = FarthestOnRight - hDelta
                            Else
                                'right to left
                                .Xwksp(1) = FarthestOnRight
                                .Xwksp(.NumVerticies) = FarthestOnRight + hDelta
                            End If
                        Case 3 'top
                            If vDelta > 0 Then
                                'top to bottom
                                .Ywksp(1) = FarthestOnTop
                                .Ywksp(.NumVerticies) = FarthestOnTop + vDelta
                            Else
                                'bottom to top
                                .Ywksp(.NumVerticies) = FarthestOnTop
                                .Ywksp(1) = FarthestOnTop - vDelta
                            End If
                        Case 4 'horizontal center
                            'center as is
                            If vDelta > 0 Then
                                'top to bottom
                                .Ywksp(1) = (FarthestOnTop + FarthestOnBottom - vDelta) / 2
                                .Ywksp(.NumVerticies) = (FarthestOnTop + FarthestOnBottom + vDelta) / 2
                            Else
                                'bottom to top
                                .Ywksp(.NumVerticies) = (FarthestOnTop + FarthestOnBottom + vDelta) / 2
                                .Ywksp(1) = (FarthestOnTop + FarthestOnBottom - vDelta) / 2
                            End If
                        Case 5 'bottom
                            If vDelta > 0 Then
                                'top to bottom
                                .Ywksp(.NumVerticies) = FarthestOnBottom
                                .Ywksp(1) = FarthestOnBottom - vDelta
                            Else
                                'bottom to top
                                .Ywksp(1) = FarthestOnBottom
                                .Ywksp(.NumVerticies) = FarthestOnBottom + vDelta
                            End If
                    End Select
                    ' The label is refreshed even when AlignFlag matched no case.
                    Call .UpdateLabel(True)
                End If
            End With
        Next SelectIndex
    End Sub

    ''' <summary>
    ''' Empties the workspace selection, on the diagram and in the selection arrays and flags, so
    ''' that the objects a paste creates become the selection.
    ''' </summary>
    Public Sub EliminateSelection()
        ' When the workspace form does not exist, only the diagram step is skipped, and the arrays
        ' and flags are still cleared.
        If Not FORMWorkspace Is Nothing Then FORMWorkspace.DiagramWS.Selection.Clear()
        NoItemsSelected()
    End Sub

    ''' <summary>
    ''' With SetTemporaryOnly True, only the counts and arrays are cleared. The selection is not
    ''' saved first, and the objects keep their Selected flags.
    ''' </summary>
    Public Sub NoItemsSelected(Optional ByRef SetTemporaryOnly As Boolean = False)
        If EXE_Mode Then On Error Resume Next
        If Not SetTemporaryOnly Then
            ' The selection is saved while the arrays still hold it, since the lines below discard
            ' them.
            Call SaveSelectedItems()
        End If

        NumberSelectedPipes = 0
        NumberSelectedJunctions = 0
        NumberSelectedAnnotations = 0
        ' The arrays are set to Nothing rather than emptied, so any later reader must check the
        ' matching count first.
        SelectPipeArray = Nothing
        SelectJctArray = Nothing
        SelectAnnotationArray = Nothing

        'then clear Selected flags
        If Not SetTemporaryOnly Then
            ' Every object's Selected flag is cleared, not just the ones the arrays listed, so the
            ' flags stay consistent even if they and the arrays had drifted apart.
            Dim PipeIndex As Integer
            For PipeIndex = 1 To MaxPipeIndex
                If PipeObj(PipeIndex).Selected Then PipeObj(PipeIndex).Selected = False
            Next PipeIndex

            Dim JctIndex As Integer
            For JctIndex = 1 To MaxJctIndex
                If JctObj(JctIndex).Selected Then JctObj(JctIndex).Selected = False
            Next JctIndex

            ' AnnotationMgr can still be Nothing before InitializeProjectObjects has run.
            If AnnotationMgr IsNot Nothing Then
                With AnnotationMgr
                    Dim AnnoIndex As Integer
                    For AnnoIndex = 1 To .NumAnnotations
                        If .Annotation(AnnoIndex).Selected Then .Annotation(AnnoIndex).Selected = False
                    Next AnnoIndex
                End With
            End If
        End If

        ' Exactly one selected junction or one selected pipe sets the menus for that object. Any
        ' other mix resets the Special Conditions caption to its generic text. With the counts
        ' just set to zero, that caption reset is what runs here.
        If NumberSelectedJunctions = 1 And NumberSelectedPipes = 0 And NumberSelectedAnnotations = 0 Then
            Call SetMenuAndToolbar(objtypesEnum.objtypeJct, SelectJctArray(1), -1)
        ElseIf NumberSelectedJunctions = 0 And NumberSelectedPipes = 1 And NumberSelectedAnnotations = 0 Then
            Call SetMenuAndToolbar(objtypesEnum.objtypePipe, SelectPipeArray(1), -1)
        Else
            FORMMenus.tb_Edit_specialconditions.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Specia&l Conditions", "", "", "", "")
        End If
    End Sub

    ''' <summary>
    ''' Opens the project named in ProjectName. It first turns the name into a full ProjectPathName
    ''' and a bare file name, then clears all model, output and manager state, and then opens the
    ''' file.
    ''' </summary>
    Public Sub OldProject()
        If EXE_Mode Then On Error Resume Next

        ' Surrounding spaces and quotes are removed first, so a quoted path from a command line or
        ' dialog still matches the drive-letter and UNC tests.
        ProjectName = Trim(ProjectName)
        ProjectName = StripQuotes(ProjectName)

        Dim i As Integer
        ' A drive-letter path (":\" at positions 2-3), a UNC path (leading "\\") or, under Mono, a
        ' path from the root ("/") is taken as full. Anything else is resolved through BuildFilePath.
        If Mid(ProjectName, 2, 2) = ":\" Then
            ProjectPathName = ProjectName
        ElseIf Left(ProjectName, 2) = "\\" Or Left(ProjectName, 1) = "/" Then
            ProjectPathName = ProjectName
        Else
            ProjectPathName = BuildFilePath(ProjectName, 2, 0)
        End If

        i = Len(ProjectPathName)

        ' Walks back to the last backslash (or slash) so ProjectName keeps only the file name, e.g.
        ' C:\Work\Net1.dat gives Net1.dat. The path must contain one for the walk to stop.
        While Not (Mid(ProjectPathName, i, 1) = "\" Or Mid(ProjectPathName, i, 1) = "/")
            i = i - 1
        End While
        ' Only the part after the separator is kept, so a path ending in a separator leaves
        ' ProjectName empty.
        ProjectName = Right(ProjectPathName, Len(ProjectPathName) - i)
        OutputFilePathName = ""
        ' Clearing the model and the output windows and rebuilding the managers has to happen
        ' before OpenNamedBuildFile, which loads into that fresh state.
        ClearModelObjects()
        Call ClearOutputWindows(False, False, False, False, False)
        Call InitializeProjectObjects()
        ' Unless ErrorTrap is set, errors raised while opening the file are no longer suppressed
        ' and reach the caller. Resume-next is turned back on in EXE_Mode for the steps after the
        ' load.
        If Not ErrorTrap Then On Error GoTo 0
        Call OpenNamedBuildFile()
        If EXE_Mode Then On Error Resume Next
        Call FORMWorkspace.SaveLastWorkspaceView(False)
        ' Set last, so the steps after the load do not leave the just-opened model marked as
        ' changed.
        ModelSavedFlag = True
    End Sub


    Public Sub OpenCalculator_DEAD()
    End Sub


    'Sets any special initializations for the character
    'Note that this procedure is only called when pipes are added, not opened
    Public Sub PipeChangeEffect(ByRef PipeIndex As Integer, Optional ByVal doModelStatus As Boolean = True)
        ' Works on a single pipe when PipeIndex > 0, and otherwise on every pipe in
        ' SelectPipeArray. With no pipes selected, the loop does not run.
        If EXE_Mode Then On Error Resume Next
        RefreshQuickFind = True

        Dim WorkStart As Integer
        Dim WorkEnd As Integer
        Dim NewStartPipe As Boolean
        Dim StartOK As Integer

        If PipeIndex > 0 Then
            WorkStart = PipeIndex
            WorkEnd = PipeIndex
        Else
            WorkStart = 1
            WorkEnd = NumberSelectedPipes
        End If

        For Index = WorkStart To WorkEnd
            Dim PipeNumber As Integer
            If PipeIndex > 0 Then
                PipeNumber = PipeIndex
            Else
                PipeNumber = SelectPipeArray(Index)
            End If
            With PipeObj(PipeNumber)
                ' StartOK is Integer, so True is stored as -1, which is still nonzero for the test
                ' below.
                If .SetConnectedJcts(True) Then StartOK = True
                NewStartPipe = .IsPipeDefined(True)

                'setting ModelStatus for new pipe
                If .SpecialCondition = 0 Then 'open
                    .ModelStatus = 0 'OK
                    .PipeClosedBy = ""
                ' A SpecialCondition of -1 leaves ModelStatus and PipeClosedBy as they were. Any
                ' other nonzero value closes the pipe and records itself as the cause, e.g. pipe
                ' number 12 gives "P12".
                ElseIf .SpecialCondition <> -1 Then
                    .ModelStatus = 1 'closed
                    .PipeClosedBy = "P" & ToSTR(.Number)
                    StartOK = True
                End If
            End With
        Next Index

        If doModelStatus Then
            ' StartOK is set once any pipe processed needs it, so SetModelStatus runs if any
            ' pipe asks for it. With no pipes to process it stays 0 and nothing runs.
            If StartOK Then
                Call SetModelStatus(False, False, True)
            End If
        End If
    End Sub

    'Returns the pipe index given the pipe tag
    Public Function PipeIndexFromTag(ByVal PipeTag As Integer) As Integer
        ' Negative tags resolve like their absolute value, e.g. -7 and 7 both find the pipe
        ' numbered 7. A tag of 0 returns 0.
        If EXE_Mode Then On Error Resume Next
        Dim PipeIndex As Integer
        Dim i As Integer
        Dim FirstTime As Boolean

        FirstTime = False
        If FirstTime Then
            PipeIndex = 1
            If PipeTag = 0 Then
                PipeIndexFromTag = 0
                Exit Function
            End If
            While PipeIndex <= MaxPipeIndex
                If Math.Abs(PipeTag) = PipeObj(PipeIndex).Number Then
                    PipeIndexFromTag = PipeIndex
                    Exit Function
                End If
                PipeIndex = PipeIndex + 1
            End While
            If PipeIndex > MaxPipeIndex Then PipeIndexFromTag = 0
        Else
            If PipeTag = 0 Then
                i = 0
            Else
                ' A register hit counts only if it lies within 1 to MaxPipeIndex and that pipe's
                ' Number matches the tag. Otherwise it is dropped to 0, and the linear scan below
                ' gets a chance.
                i = COMPDATA.PipeTagRegister.GetObjIndexFromTag(Math.Abs(PipeTag))
                If i > 0 Then
                    If i > MaxPipeIndex Then
                        i = 0
                    ElseIf PipeObj(i).Number <> Math.Abs(PipeTag) Then
                        i = 0
                    End If
                End If

                'It is possible that the TagIndexMap could have not been
                'set to the correct index when reading in the project
                '(out of sync)... so check agains the number
                If i = 0 And MaxPipeIndex > 0 Then
                    ' The scan returns the lowest index whose Number matches.
                    For PipeIndex = 1 To MaxPipeIndex
                        If Math.Abs(PipeTag) = PipeObj(PipeIndex).Number Then
                            i = PipeIndex
                            Exit For
                        End If
                    Next PipeIndex
                    If i > 0 Then
                        ' A match by scan means the register is stale, so it is rebuilt and
                        ' queried again. If the rebuilt register still points at a pipe with a
                        ' different number, a log entry is written and 0 is returned.
                        COMPDATA.PipeTagRegister.ResetTagIndexMap()
                        i = COMPDATA.PipeTagRegister.GetObjIndexFromTag(Math.Abs(PipeTag))
                        If i > 0 Then
                            If PipeObj(i).Number <> Math.Abs(PipeTag) Then
                                Call WriteLog()
                                i = 0
                            End If
                        End If
                    End If
                End If
            End If
            ' The result is 0 when no pipe carries the tag.
            PipeIndexFromTag = i
        End If
    End Function

    ''' <summary>
    ''' Scans from MaxPipeIndex down to 1 without the tag register, so when two pipes share a number
    ''' it returns the higher index. It returns 0 when none match.
    ''' </summary>
    Public Function PipeIndexFromTag_Backwards(ByVal PipeTag As Integer) As Integer
        If EXE_Mode Then On Error Resume Next
        Dim PipeIndex As Integer

        PipeIndex = MaxPipeIndex
        While PipeIndex >= 1
            If Math.Abs(PipeTag) = PipeObj(PipeIndex).Number Then
                PipeIndexFromTag_Backwards = PipeIndex
                Exit Function
            End If
            PipeIndex = PipeIndex - 1
        End While
        If PipeIndex < 1 Then PipeIndexFromTag_Backwards = 0
    End Function

#Region "************ SetMenuAndToolbar"
    ''' <summary>
    ''' Both sizes are output parameters and always get 799 by 573, whatever was passed in.
    ''' </summary>
    Public Sub PipeWindowSize(ByRef PipeForm_Width As Single, ByRef PipeForm_Height As Single)
        ''the original Pipe form changes size now to "see" the new tabs
        ''the "old" form had this size:   PipeWidth = 374, PipeHeight = 458
        PipeForm_Width = 799
        PipeForm_Height = 573
    End Sub
#End Region

End Module
