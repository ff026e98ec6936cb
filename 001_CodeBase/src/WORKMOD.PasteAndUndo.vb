Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports C1.Win.C1Command
Imports System.Drawing.Printing
Imports Northwoods.Go
Imports Northwoods.Go.Draw

Partial Module WORKMOD


    Sub WorkspaceMenuState()
        ' get workspace menu state
        If FORMWorkspace.WindowState <> FormWindowState.Minimized Then
            FORMMenus.tb_View_ZoomNormal.Enabled = True
            FORMMenus.tb_View_Zoom25.Enabled = True
            FORMMenus.tb_View_Zoom50.Enabled = True
            FORMMenus.tb_View_Zoom75.Enabled = True
            FORMMenus.tb_View_ZoomCustom.Enabled = True
            FORMMenus.tb_View_ZoomFit.Enabled = True
            FORMMenus.tb_View_WorkspaceSize.Enabled = True
            FORMMenus.tb_View_Find.Enabled = True
        Else
            ' While minimized, only WorkspaceSize and Find are disabled. The zoom buttons keep
            ' whatever state they had.
            FORMMenus.tb_View_WorkspaceSize.Enabled = False
            FORMMenus.tb_View_Find.Enabled = False
        End If
    End Sub

    Sub WorkspacePasteCopy(ByVal wrkspace As AFTDiagram, ByVal offset As ProcessClipStrOffsetEnum, ByVal increment As Integer)
        ' END PSCX INITIAL CODE
        Dim item As Integer, clipstr As String, numconfigs As Integer
        Dim Width As Integer, height As Single
        Dim lineSize As Single, lineStyle As Single
        Dim j As Integer, k As Integer
        Dim jDim As Single
        Dim imageIndex As Integer
        Dim string_Renamed As Integer
        Dim jctNumOffset() As Integer
        Dim PipeOffset() As Integer, newString As Single
        Dim string1 As Single, undoStringTmp As String, n As Integer
        Dim k4 As Single, k3 As Single
        Dim JctNum() As Integer
        Dim PipeNum() As Integer
        Dim ConfigIndex As Integer, NumDataSets As Integer, rawstring As String
        Dim JctArrayUB As Integer, PpArrayUB As Integer, i As Integer
        Dim pPump As CJctPump
        Dim newValue As Integer, ErrorNum As Integer
        Dim cScenarioMgr As CScenarioManager
        Dim SenarioJunctionSettings() As Boolean
        Dim j1, j2, j3, j4 As Single

        Dim OverflowCondition As Boolean

        Cursor.Current = Cursors.WaitCursor
        '*** Clear the output from the output windows
        ClearOutputWindows(False, True, False, False, False)
        ' Save max junction number
        JctArrayUB = MaxJctIndex
        ' Any array index above JctArrayUB or PpArrayUB after ProcessClipStr belongs to a pasted
        ' object. For example, 10 junctions before and 13 after means indices 11 to 13 are new.
        PpArrayUB = MaxPipeIndex
        ' Save the number of annotations in case any will paste in
        Dim arrayubAnnot As Integer
        arrayubAnnot = AnnotationMgr.NumAnnotations

        Dim flag As Boolean
        flag = False
        NoItemsSelected(flag)
        ' Deleted tags are cleaned up before IsTagOKToUse is consulted for the pasted objects
        ' below.
        PipeTagRegister.CleanUpDeletedTags(True)
        JctTagRegister.CleanUpDeletedTags(True)
        ' Get data from clipboard
        clipstr = My.Computer.Clipboard.GetText

        '***** UNDO/REDO CODE *****
        '=========================
        ProcessClipStr(clipstr, Width, wrkspace, offset)

        '============================
        '***** END UNDO/REDO CODE ****

        If width = -1 Then
            ' Width comes back as -1 when the clipboard text could not be processed. The undo flag
            ' is cleared so Undo does nothing for this paste.
            FORMWorkspace.UndoFlag = editEnum.EditNone
            Exit Sub
        End If

        If MaxJctIndex > JctArrayUB Then
            ' Indexed by junction array index, this keeps the number each pasted junction carried
            ' in the clipboard text before retagging. ConnectObjAfterDup and
            ' WkspGroups.DuplicateObject use it to map the original object to the new one.
            ReDim jctNumOffset(MaxJctIndex)
            For i = JctArrayUB + 1 To MaxJctIndex
                jctNumOffset(i) = JctObj(i).Number

                ' Check is tag is already being used and update the ICON to a new id if
                ' possible.  Otherwise, if you try to create a PRV connected to a junction
                ' that already has a PRV connected to it, in a pasted branch from a different diagram.
                ' So the new PRV is not created.  Instead, the old PRV is updated.
                If JctTagRegister.IsTagOKToUse(JctObj(i).Number) = False Then
                    ' The clipboard number is already taken, so the junction is given the next
                    ' free number from FindAvailJctNum.
                    JctObj(i).UpdateTagOnly(FindAvailJctNum(-1))
                Else
                    ' The number is free, so the junction is registered under the number it was
                    ' copied with.
                    JctObj(i).UpdateTagOnly(JctObj(i).Number)
                End If
                SetRawDataReferences(i)

                ' Raw data references are re-registered only when more than one scenario exists
                ' and the junction is a pump or has a raw data file other than "None".
                If (JctObj(i).RawDataFileName <> "None" _
                            Or JctObj(i).JctType = JunctionTypeEnum.PUMP) _
                             And ScenarioMgr.NumScenarios > 1 Then
                    ' This is a fresh all-False settings array, one entry per parent junction,
                    ' passed to UpdateScenarioJct for the new junction.
                    ReDim SenarioJunctionSettings(ScenarioMgr.NumParentJcts)
                    With ScenarioMgr
                        .Scenario(.CurrentNumber).UpdateScenarioJct(i, SenarioJunctionSettings, False)
                    End With

                    With JctObj(i)
                        rawstring = "None"
                        If .JctType = JunctionTypeEnum.PUMP Then
                            pPump = .JPump
                            Dim JctObjs() As CJctCommon
                            JctObjs = JctObj ' Workaround for  https://connect.microsoft.com/VisualStudio/feedback/details/299734/investigate-support-option-base-1-10-misrepresents-behavior-of-redim-preserve-array
                            With pPump
                                For ConfigIndex = 1 To .NumConfigs
                                    If Not CommonStrings.EmptyString(.PumpConfig(ConfigIndex).RawDataFileName) Then
                                        ' Each pump configuration with a non-empty raw data file
                                        ' registers its own reference. Configurations without a
                                        ' file are skipped.
                                        RawDataManager.ChangeRawDataRefsOnDataSetChange(JctObjs(i).Number, 1, rawstring, .PumpConfig(ConfigIndex).RawDataFileName)
                                    End If
                                Next ConfigIndex
                            End With
                        Else
                            RawDataManager.ChangeRawDataRefsOnDataSetChange(.Number, 1, rawstring, .RawDataFileName)
                        End If
                    End With
                End If

                imageIndex = JctObj(i).ImageIndex
                string_Renamed = JctObj(i).WSLabelIndex

                ' ****************** Unlock the junction before adding it to the workspace
                JctObj(i).Locked = False

                ' **************************************************************************************
                JctObj(i).Selected = True
            Next i
        End If

        If MaxPipeIndex > PpArrayUB Then
            ' Same mapping as jctNumOffset, for pipes: PipeOffset(i) holds the clipboard number of
            ' the pipe now at array index i.
            ReDim PipeOffset(MaxPipeIndex)

            For i = PpArrayUB + 1 To MaxPipeIndex
                PipeOffset(i) = PipeObj(i).Number
                ' Check is tag is already being used and update the pipe number to a new id if
                ' possible.
                If PipeTagRegister.IsTagOKToUse(PipeObj(i).Number) = False Then
                    ' The pipe number is already taken, so the pipe gets a free number from
                    ' FindAvailPipeNum.
                    PipeObj(i).UpdateTagOnly(FindAvailPipeNum(-1))
                Else
                    PipeObj(i).UpdateTagOnly(PipeObj(i).Number)
                End If

                string_Renamed = PipeObj(i).WSLabelIndex
                PipeObj(i).Selected = True

                ' ****************** Unlock the pipe before adding it to the workspace
                PipeObj(i).Locked = False
            Next i
        End If

        If MaxJctIndex > JctArrayUB Then
            ' JctNum holds the array indices of the new junctions, starting at 1. With JctArrayUB
            ' = 10 and MaxJctIndex = 13, JctNum(1..3) = 11, 12, 13.
            ReDim JctNum(MaxJctIndex - JctArrayUB)
            For i = 1 To MaxJctIndex - JctArrayUB
                JctNum(i) = JctArrayUB + i
            Next i
        End If

        If MaxPipeIndex > PpArrayUB Then
            ReDim PipeNum(MaxPipeIndex - PpArrayUB)
            For i = 1 To MaxPipeIndex - PpArrayUB
                PipeNum(i) = PpArrayUB + i
            Next i
        End If

        '    Reposition the new objects to the center of the diagram and
        '    adjust label position to match what was copied
        newString = k3 - (k4 + j1) / 2
        string1 = j4 - (j3 + j2) / 2
        If newString + k4 < 0 Then
            newString = -k4
        ElseIf newString + j1 > lineSize Then
            newString = lineSize - j1
        End If
        If string1 + j3 < 0 Then
            string1 = -j3
        ElseIf string1 + j2 > lineStyle Then
            string1 = lineStyle - j2
        End If
        '    Offset annotation also
        '    Reposition the new objects to the center of the diagram and
        '    adjust label position to match what was copied
        If MaxJctIndex > JctArrayUB Then
            For i = JctArrayUB + 1 To MaxJctIndex
                jDim = 16
                imageIndex = JctObj(i).ImageIndex
                JctObj(i).UpdateJctLabel(True)
                UpdateObjectLabel(JctObj(i).GoJunction)
            Next i
        End If
        Dim pPipe As CPipe
        If MaxPipeIndex > PpArrayUB Then
            For i = PpArrayUB + 1 To MaxPipeIndex
                pPipe = PipeObj(i)
                pPipe.UpdateLabel(True)
                pPipe = Nothing
            Next i
        End If

        ' Annotations appended by ProcessClipStr occupy indices above arrayubAnnot. Only those are
        ' moved and selected with the pasted pipes and junctions.
        If AnnotationMgr.NumAnnotations > arrayubAnnot Then
            Dim pAnnot As CAnnotation
            For i = arrayubAnnot + 1 To AnnotationMgr.NumAnnotations
                pAnnot = AnnotationMgr.Annotation(i)
                With pAnnot
                    .X1 = .X1 + newString
                    .X2 = .X2 + newString
                    .Y1 = .Y1 + string1
                    .Y2 = .Y2 + string1
                    .Selected = True
                End With
            Next
        End If

        ' Must first connect the objects then for pipes connected to AFTsource and 
        ' AFTsink, the bounding box is not correct while hi-res rendering is being applied
        ' so we jump into a sub that creates the connections for us.  The bounding
        ' box becomes correct when we create the connection before the hi-res
        ' rendering, same problem with NW cache draw
        ConnectObjAfterDup(jctNumOffset, JctArrayUB, PipeOffset, PpArrayUB)

        ' Update the GoGroup items.  We simply pass the group members from the original
        ' objects to the new pasted objects

        For i = PpArrayUB + 1 To MaxPipeIndex
            ' The loop runs zero times when no pipes were pasted, so PipeOffset, which is only
            ' allocated in that case, is never read unallocated.
            WkspGroups.DuplicateObject(objtypesEnum.objtypePipe, PipeObj(i).Number, PipeOffset(i))
        Next
        For i = JctArrayUB + 1 To MaxJctIndex
            ' Runs zero times when no junctions were pasted, so jctNumOffset is only read after it
            ' has been allocated.
            WkspGroups.DuplicateObject(objtypesEnum.objtypeJct, JctObj(i).Number, jctNumOffset(i))
        Next

        ' The selection arrays must be rebuilt before the NumberSelected counts are tested below.
        SetSelectedArrays()
        ' The text of the pasted objects, where the paste put them, is kept with the workspace along
        ' with the EditPasteCopy flag set below: its counts tell the undo which objects to take
        ' away, and a redo brings them back from it.
        BuildClipString(FORMWorkspace.UndoString, ErrorNum)
        FORMWorkspace.UndoFlag = editEnum.EditPasteCopy
        If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
            ' Connections are refreshed only when the object status display is switched on.
            AutoConnectAll(True)
        End If
        ModelChangeEffect(-1, False, False)

        SetModelStatus(False, False, True)

        ' Pipe handles are shown only when the paste produced exactly one pipe and nothing else is
        ' selected.
        If NumberSelectedPipes = 1 And NumberSelectedJunctions = 0 And _
           NumberSelectedAnnotations = 0 Then
            ShowPipeHandles(SelectPipeArray(1))
        End If

        Cursor.Current = Cursors.Default
    End Sub


    Sub WorkspacePasteCut(ByVal wrkspace As AFTDiagram, ByVal offset As ProcessClipStrOffsetEnum, ByVal increment As Integer)
        ' BEGIN PSCX INITIAL CODE
        ' END PSCX INITIAL CODE
        Dim item As Integer, clipstr As String
        Dim lineSize As Single
        Dim Width As Integer, height As Single
        Dim lineStyle As Single
        Dim i As Integer, k As Integer
        Dim jDim As Single
        Dim imageIndex As Integer
        Dim string_Renamed As Integer
        Dim JctNum() As Integer
        Dim PipeNum() As Integer
        Dim JctArrayUB As Integer, PpArrayUB As Integer
        Dim k4 As Single, k3 As Single
        Dim newString As Single, string1 As Single, dummy As Integer
        Dim j1, j2, j3, j4 As Single

        Cursor.Current = Cursors.WaitCursor
        '*** Clear the output from the output windows
        ClearOutputWindows(False, True, False, False, False)
        ' Save max junction number
        JctArrayUB = MaxJctIndex
        PpArrayUB = MaxPipeIndex

        Dim flag As Boolean
        flag = False
        NoItemsSelected(flag)
        PipeTagRegister.CleanUpDeletedTags(True)
        JctTagRegister.CleanUpDeletedTags(True)

        ' Get data from clipboard
        clipstr = My.Computer.Clipboard.GetText
        ProcessClipStr(clipstr, Width, wrkspace, offset)

        If Width = -1 Then
            FORMWorkspace.UndoFlag = editEnum.EditNone
            ' On failure the clipboard is also cleared, so the same unusable cut data is not
            ' offered for pasting again.
            My.Computer.Clipboard.Clear()
            Exit Sub
        End If
        ' Unlike WorkspacePasteCopy, the pasted objects keep the numbers they carried in the
        ' clipboard. No retagging, raw data or group duplication is done here.
        If MaxJctIndex > JctArrayUB Then
            ReDim JctNum(MaxJctIndex - JctArrayUB)
            For i = 1 To MaxJctIndex - JctArrayUB
                JctObj(i + JctArrayUB).Selected = True
                JctNum(i) = i + JctArrayUB
            Next i
        End If

        If MaxPipeIndex > PpArrayUB Then
            ReDim PipeNum(MaxPipeIndex - PpArrayUB)
            For i = 1 To MaxPipeIndex - PpArrayUB
                PipeObj(i + PpArrayUB).Selected = True
                PipeNum(i) = i + PpArrayUB
            Next i
        End If
        '    Reposition the new objects to the center of the diagram and
        '    adjust label position to match what was copied
        If newString + k4 < 0 Then
            newString = -k4
        ElseIf newString + j1 > lineSize Then
            newString = lineSize - j1
        End If

        If string1 + j3 < 0 Then
            string1 = -j3
        ElseIf string1 + j2 > lineStyle Then
            string1 = lineStyle - j2
        End If

        If MaxJctIndex > JctArrayUB Then
            For i = JctArrayUB + 1 To MaxJctIndex
                JctObj(i).UpdateJctLabel(True)

                UpdateObjectLabel(JctObj(i).GoJunction)
            Next i
        End If

        Dim Jct As CPipe
        If MaxPipeIndex > PpArrayUB Then
            For i = PpArrayUB + 1 To MaxPipeIndex
                Jct = PipeObj(i)
                Jct.UpdateLabel(True)
                Jct = Nothing
            Next i
        End If

        SetSelectedArrays()
        FORMWorkspace.UndoFlag = editEnum.EditPasteCut
        If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
            AutoConnectAll(True)
        End If
        ModelChangeEffect(-1, False, False)
        SetModelStatus(False, False, True)
        If NumberSelectedPipes = 1 And NumberSelectedJunctions = 0 And _
           NumberSelectedAnnotations = 0 Then
            ShowPipeHandles(SelectPipeArray(1))
        End If

        Cursor.Current = Cursors.Default
    End Sub


    Sub UpdateViewSettings(ByVal Settings As WorkspaceInfo, ByVal Vw As AFTDiagram, Optional ByVal old_WorkPref As WorkspaceInfo = Nothing, Optional ByVal UpdateImages As Boolean = True)
        ' Updates the workspace view based on the current
        ' settings. Does not update zoom from Settings.ZoomIndex. This is
        ' done elsewhere to make sure base setting is 100% not automatic
        ' fit. Also doesn't set shadow properties since we have only moved
        ' from workspace to settings.  Do not want to cause infinite loop
        ' Also do not update shadow properties until form is visible
        Dim pSize As System.Drawing.SizeF
        ' Without a filled ColorArray the previous settings cannot be compared, so a freshly
        ' initialized WorkspaceInfo takes their place.
        If old_WorkPref.ColorArray Is Nothing OrElse old_WorkPref.ColorArray.Length = 0 Then
            old_WorkPref = New WorkspaceInfo
            old_WorkPref.Initialize()
        End If
        Dim JctNum As Integer, PipeNum As Integer
        Dim PipeObjUB As Integer
        Dim lineSize As Single
        Dim cellSizeChanged As Boolean
        ' Do grid stuff
        cellSizeChanged = False
        Select Case Settings.GridSizeIndex
            Case WorkspaceInfo.GridSizeEnum.SmallGrid
                pSize = Vw.GridCellSize
                ' Grid cells are always set square here, so comparing the width alone tells
                ' whether the size differs.
                If pSize.Width <> 8.0F Then
                    Vw.GridCellSize = New System.Drawing.SizeF(8.0F, 8.0F)
                End If
            Case 2
                pSize = Vw.GridCellSize
                If pSize.Width <> 32.0F Then
                    cellSizeChanged = True
                    Vw.GridCellSize = New System.Drawing.SizeF(32.0F, 32.0F)
                End If
            Case WorkspaceInfo.GridSizeEnum.MediumGrid
                pSize = Vw.GridCellSize
                If pSize.Width <> 64.0F Then
                    cellSizeChanged = True
                    Vw.GridCellSize = New System.Drawing.SizeF(64.0F, 64.0F)
                End If
        End Select

        ' Isometric drawing forces snapping on and snaps every pipe and junction, whatever the
        ' user's snap setting.
        If WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Isometric Then
            Settings.SnapToGrid = True
            SnapAllPipeAndJunctions(True, False)
        Else
            If Settings.SnapToGrid Then
                ' With snap already set to After, objects already sit on the grid and are
                ' re-snapped only when the cell size changed.
                If Vw.GridSnapDrag = GoViewSnapStyle.After Then
                    If cellSizeChanged Then
                        ' Had to recalc grid points but do not want to commit UR info
                        SnapAllPipeAndJunctions(True, False)
                    End If
                Else
                    ' Turning snapping on moves existing objects to their nearest grid point, so
                    ' the diagram matches the new snap mode.
                    Vw.GridSnapDrag = GoViewSnapStyle.After
                    ' Snap objects to their closest grid point
                    SnapAllPipeAndJunctions(True, False)
                End If
            Else
                Vw.GridSnapDrag = GoViewSnapStyle.None
            End If
        End If
        ' Line color
        Vw.RENVEVIAGridLineColor = Settings.GridColor
        ' Background (the current scenario's) and selection colors
        Vw.BackColor = GetWorkspaceColor()
        Vw.PrimarySelectionColor = Settings.SelectColor
        Vw.SecondarySelectionColor = Settings.SelectColor

        ' Auto-scroll I think should be default Off for Version 2
        ' and not visible in the preferences
        ' Font// If you change the font face or size, you will probably need
        ' to unmeasure the text in all the text nodes before the next layout
        Vw.Font = Settings.Font

        ' Do grid style
        If Not Settings.ShowGrid Then
            Vw.GridStyle = GoViewGridStyle.None
        Else
            Vw.GridStyle = GoViewGridStyle.Line
            ' Still using fine/heavy grid option for grid lines.  This is the only
            ' one of the options that can do 'more than one style
            Vw.GridMajorLineWidth = 2.0
            ' Every second grid line in each direction is drawn as a major line, 2 units wide.
            Vw.GridMajorLineFrequency = New Size(2, 2)
            Select Case Settings.GridLineStyle
                Case 0
                    Vw.GridLineDashStyle = Drawing2D.DashStyle.Solid
                    Vw.GridMajorLineDashStyle = Drawing2D.DashStyle.Solid
                Case 1
                    Vw.GridLineDashStyle = Drawing2D.DashStyle.Dash
                    Vw.GridMajorLineDashStyle = Drawing2D.DashStyle.Dash
                Case 2
                    Vw.GridLineDashStyle = Drawing2D.DashStyle.DashDot
                    Vw.GridMajorLineDashStyle = Drawing2D.DashStyle.DashDot
                Case 3
                    Vw.GridLineDashStyle = Drawing2D.DashStyle.DashDotDot
                    Vw.GridMajorLineDashStyle = Drawing2D.DashStyle.DashDotDot
                Case 4
                    Vw.GridLineDashStyle = Drawing2D.DashStyle.Dot
                    Vw.GridMajorLineDashStyle = Drawing2D.DashStyle.Dot
            End Select
            Vw.GridLineDashStyle = CType(Settings.GridLineStyle, System.Drawing.Drawing2D.DashStyle)
            Vw.GridMajorLineDashStyle = CType(Settings.GridLineStyle, System.Drawing.Drawing2D.DashStyle)
        End If

        ' Need to update the fonts
        FORMWorkspace.DiagramWS.Font = New System.Drawing.Font(WorkspacePref.Font, WorkspacePref.Font.Style)

        ' Update the pipe labels if necessary
        UpdateAllPipeLabels()

        Dim i As Integer
        For PipeNum = 1 To PipeObj.GetUpperBound(0) - 1
            UpdateObjectLabel(PipeObj(PipeNum).GoPipe)
        Next PipeNum

        For JctNum = 1 To MaxJctIndex
            ' An ImageSize of -1 marks a junction whose image size has not been calculated yet.
            If JctObj(JctNum).ImageSize = -1 Then JctObj(JctNum).UpdateJctImageSize()
        Next JctNum

        ' Has to happen before UpdateJctImages
        For JctNum = 1 To MaxJctIndex
            JctObj(JctNum).UpdateJctLabel(True)
        Next

        For i = 1 To MaxPipeIndex
            PipeObj(i).UpdateLabel(True)
        Next

        ' Do pipe tool settings
        ' Changed routing to global in Version 4
        If WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Orthogonal Then
            Vw.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal
        ElseIf WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Isometric Then
            Vw.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric
        Else
            Vw.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.line
        End If

        'change images for junctions
        ' Do jct icon stuff - must do this LAST, after the other changes have been made.  Otherwise
        ' if the font is changed, this function may run before the font is actually changed,
        ' causing the labels to be on top of the icons.

        ' but do not need to do the jct images if opening a file
        ' as the jct images will be updated
        If UpdateImages Then
            ' UpdateImages is False when opening a file. In that case junction images are updated
            ' by the file load instead.
            UpdateJctImages()
        End If
        'Arrow 2000 - UserJctImages transfer is done
        'in AddJunctions in gosetups.  We need to update to fit new objectmanager.
    End Sub


    Sub WorkspaceUndo(ByVal wrkspace As AFTDiagram)
        ' Added to fix D594
        If EXE_Mode Then On Error Resume Next
        ' If the user cancels here, nothing is undone and RedoFlag is left unchanged.
        If UserCancelCheck(False) Then Exit Sub
        ' RedoFlag alternates with each call, giving a single level of undo. Undo sets it True,
        ' the next call redoes the same UndoFlag action and sets it back to False.
        If Not FORMWorkspace.RedoFlag Then
            ' Now restore object or redo
            Select Case FORMWorkspace.UndoFlag
                Case editEnum.EditCut
                    ' Paste in orginal objects in clipboard
                    WorkspaceUndoCut(FORMWorkspace.DiagramWS)
                Case editEnum.EditPasteCut, editEnum.EditPasteCopy
                    ' Delete all new objects
                    SelectUndoStringObjects()
                    WorkspaceUndoPaste()
                Case editEnum.EditDeleted
                    WorkspaceUndoDelete(FORMWorkspace.DiagramWS)
                Case editEnum.EditDuplicate
                    ' A duplicate is undone by removing the new objects, not what is selected now.
                    ' Its redo below restores them through WorkspaceUndoDelete.
                    SelectUndoStringObjects()
                    WorkspaceUndoDup()
                    ' Assume the only major change since this flags was set
                    ' was assigning raw data to one junction.
                Case editEnum.EditGO
                    FORMWorkspace.DiagramWS.Undo()
            End Select
            ' Undo Copy does not need to do anything
            FORMWorkspace.RedoFlag = True
        Else
            ' Redo
            Select Case FORMWorkspace.UndoFlag
                Case editEnum.EditCut
                    ' The objects the undo of the cut brought back, not what is selected now.
                    SelectUndoStringObjects()
                    WorkspaceCut(True)
                Case editEnum.EditPasteCut
                    ' Redo pastes the clipboard again with no offset, so objects return to the
                    ' positions recorded in the clipboard text.
                    WorkspacePasteCut(wrkspace, ProcessClipStrOffsetEnum.none, 0)
                Case editEnum.EditPasteCopy
                    ' The pasted objects come back from their text where the paste put them, as a
                    ' duplicate's do below; the clipboard's text would put them on the originals.
                    WorkspaceUndoDelete(wrkspace)
                    FORMWorkspace.UndoFlag = editEnum.EditPasteCopy
                Case editEnum.EditDeleted
                    ' The undo brought the deleted objects back (WorkspaceUndoDelete): those, not
                    ' what is selected now, are deleted again.
                    SelectUndoStringObjects()
                    WorkspaceDelete(True)
                Case editEnum.EditDuplicate
                    WorkspaceUndoDelete(wrkspace)
                    'set the FORMWorkspace.UndoFlag = back to EditDuplicate so that the Edit/Redo shortcut on the time bar will become 'Redo Edit: paste copy'
                    FORMWorkspace.UndoFlag = editEnum.EditDuplicate
                Case editEnum.EditGO
                    'The next operation is moving the object.  If we just do a "Redo" we
                    'will actually move the object from the position BEFORE or AFTER the
                    'move was actually done.  By testing for the presentation name, first
                    'we can take care of it.
                    If FORMWorkspace.DiagramWS.Document.UndoManager.RedoPresentationName.StartsWith("Insert") Then
                        'The problem with "Redo" is that it only "undoes" the insert
                        'which is the first operation that was saved.  So we must call
                        'redo and then delete it which will bring it back.
                        FORMWorkspace.DiagramWS.Redo()
                        WorkspaceUndoDelete(wrkspace)
                    Else
                        'This is a normal redo
                        FORMWorkspace.DiagramWS.Redo()
                    End If
            End Select
            FORMWorkspace.RedoFlag = False
        End If
        ' try to update the edit menus
        UpdateEditMenus()
    End Sub

    ''' <summary>
    ''' Selects the objects last in their lists, as many of each as the counts of the undo text give:
    ''' those that a paste or duplicate added or an undo of a delete or cut brought back.
    ''' </summary>
    Private Sub SelectUndoStringObjects()
        Dim UndoLines() As String = FORMWorkspace.UndoString.Split({vbCrLf}, StringSplitOptions.None)
        Dim NumJcts As Integer = CInteger(Mid(UndoLines(0), Len("NumberOfJunctions") + 2))
        Dim NumPipes As Integer = CInteger(Mid(UndoLines(NumJcts + 1), Len("NumberOfPipes") + 2))
        Dim NumAnnotations As Integer = CInteger(Mid(UndoLines(NumJcts + NumPipes + 2), Len("NumberOfAnnotations") + 2))
        NoItemsSelected(False)
        For i As Integer = MaxJctIndex - NumJcts + 1 To MaxJctIndex
            JctObj(i).Selected = True
        Next i
        For i As Integer = MaxPipeIndex - NumPipes + 1 To MaxPipeIndex
            PipeObj(i).Selected = True
        Next i
        For i As Integer = AnnotationMgr.NumAnnotations - NumAnnotations + 1 To AnnotationMgr.NumAnnotations
            AnnotationMgr.Annotation(i).Selected = True
        Next i
        SetSelectedArrays()
    End Sub

    Private Sub WorkspaceUndoCut(ByVal wrkspace As AFTDiagram)
        ' Undo last cut command
        ' BEGIN PSCX INITIAL CODE
        ' END PSCX INITIAL CODE
        Dim item As Integer, clipstr As String
        Dim kind As Integer, i As Integer
        Dim imageIndex As Integer, msg As String
        Dim toSave, CvtSFac As Single
        Dim newstring As String
        Dim pipeLineSize As Integer
        Dim k As Integer, k4 As Single, k3 As Single
        Dim cScenarioMgr As CScenarioManager
        Cursor.Current = Cursors.WaitCursor
        ' As in the paste routines, indices above these saved bounds are the objects restored from
        ' the clipboard.
        Dim JctArrayUB As Integer = MaxJctIndex
        Dim PipeArrayUB As Integer = MaxPipeIndex

        Dim width As Integer
        clipstr = My.Computer.Clipboard.GetText()
        ProcessClipStr(clipstr, width, wrkspace, ProcessClipStrOffsetEnum.none)
        If width = -1 Then
            FORMWorkspace.UndoFlag = editEnum.EditNone
            FORMWorkspace.RedoFlag = False
            My.Computer.Clipboard.Clear()

            newstring = "Could not undo cut operation. Data on clipboard is in error."
            MsgBox(newstring, MsgBoxStyle.Information, AFTAppName)
        Else
            ' clear the clipbrd only if successful paste
            My.Computer.Clipboard.Clear()
            ' The cut's text stays the undo text (WorkspaceCut): its counts tell a redo which
            ' objects to cut again.
            FORMWorkspace.UndoFlag = editEnum.EditCut

            ' Add back in objects to workspace. For paste use lower left. For paste copy
            ' just use location that data was copied from
            ' Select all of the new junctions
            ' Offset objects to paste into
            Dim Jct As CJctCommon
            If MaxJctIndex > JctArrayUB Then
                For i = JctArrayUB + 1 To MaxJctIndex
                    imageIndex = JctObj(i).ImageIndex
                    JctObj(i).Selected = True
                    Jct = JctObj(i)
                    Jct.UpdateJctLabel(True)
                    UpdateObjectLabel(JctObj(i).GoJunction)
                    ' Each restored junction and pipe is passed to its change-effect routine so
                    ' dependent state is refreshed.
                    JctChangeEffect(i, True)
                Next i
            End If

            ' Select all of the new pipes
            ' Offset objects to paste into
            Dim pPipe As CPipe
            If MaxPipeIndex > PipeArrayUB Then
                For i = PipeArrayUB + 1 To MaxPipeIndex
                    PipeObj(i).Selected = True
                    pPipe = PipeObj(i)
                    pPipe.UpdateLabel(True)
                    PipeChangeEffect(i, True)
                Next i
            End If

            ' This runs only when ForceUpdateConnections is -1 and object status is shown. It
            ' covers indices up to the saved bounds, so restored objects are not included.
            If WorkspacePref.ForceUpdateConnections = -1 AndAlso FORMMenus.tb_View_ShowObjectStatus.Pressed Then
                For i = 1 To JctArrayUB
                    SwapIntegers(JctDefineUndoArray(i), JctObj(i).Defined)
                    SwapIntegers(JctConnectNumberUndoArray(i), JctObj(i).NumberOfPipes)
                Next i
                For i = 1 To PipeArrayUB
                    SwapIntegers(PipeDefineUndoArray(i), PipeObj(i).Defined)
                Next i
            End If
            SetSelectedArrays()
            If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
                AutoConnectAll(True)
            End If
            If NumberSelectedPipes = 1 And NumberSelectedJunctions = 0 And _
               NumberSelectedAnnotations = 0 Then
                ShowPipeHandles(SelectPipeArray(1))
            End If
            Cursor.Current = Cursors.Default
        End If
    End Sub

End Module
