' Handles pasting clipboard text onto the workspace diagram, working out paste offsets, and
' shutting the program down. ProcessClipStr reads the text one CrLf-ended line at a time: a
' NumberOfJunctions header, then NumberOfPipes, NumberOfAnnotations and NumberOfRawDataSets
' headers, each followed by that many records. It builds each object from its record, shifts it by
' one delta and adds it to the diagram selection. Its loops grow the shared MaxJctIndex,
' MaxPipeIndex, JctObj and PipeObj state. GetDelta gives a separate grid-step offset, and Quit
' asks about saving, backs up settings, removes user-log entries, closes graph windows and deletes
' the project lock file. Option Compare Text makes the header tests below case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Northwoods.Go
Imports System
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Math
Imports DevExpress.XtraBars
Imports DevExpress.XtraCharts
Imports ArrowCOMMON
Imports ChartCustomLib

Partial Module WORKMOD


    'Description: This function calculates the offset to use when pasting objects using a currentView entry
    Public Function GetDelta() As PointF

        ' Both axes start at one grid cell width (the width is used for Y too), and the offset
        ' grows each time that spot is occupied.
        Dim Offset As Single
        Dim AlignToGrid As Boolean
        Dim DeltaXCurrent As Single
        Dim DeltaYCurrent As Single
        Dim GoObj As GoObject

        Offset = FORMWorkspace.DiagramWS.GridCellSize.Width
        AlignToGrid = False
        DeltaXCurrent = Offset
        DeltaYCurrent = Offset

        With FORMWorkspace.DiagramWS
            For Each GoObj In CType(.Selection, GoCollection)
                If TypeOf GoObj Is AFTDiagramImage Then
                    ' A non-zero pick count means an object already sits at this image's center
                    ' plus the current delta. On the first hit AlignToGrid is False, so Y grows
                    ' and the flag is set; every later hit grows X. With a 10 grid: (10,10), then
                    ' (10,20), then (20,20).
                    If FORMWorkspace.DiagramWS.PickObjects(True, True, New PointF(GoObj.Center.X + DeltaXCurrent, GoObj.Center.Y + DeltaYCurrent)).Count > 0 Then
                        If AlignToGrid Then
                            DeltaXCurrent = DeltaXCurrent + Offset
                            AlignToGrid = True
                        Else
                            DeltaYCurrent = DeltaYCurrent + Offset
                            AlignToGrid = True
                        End If
                    End If
                End If
            Next GoObj
        End With

        ' Images whose shifted center is clear add nothing, so with no collisions the result is
        ' one cell in each direction.
        GetDelta = New PointF(DeltaXCurrent, DeltaYCurrent)
    End Function


    'Description: This procedure processes the clipboard string and pastes the junctions, pipes,
    '             annotations and raw data sets it holds onto the diagram.
    Private Sub ProcessClipStr(ByRef ClipString As String, ByRef ErrorFlag As Integer, ByVal Diagram As AFTDiagram, ByVal offset As ProcessClipStrOffsetEnum)
        ErrorFlag = 0

        ' Cleared first so that, once the object loops below have added to it, the selection holds
        ' just the pasted objects.
        Diagram.Selection.Clear()

        Dim MaxPriorJctIndex As Integer
        Dim MaxPriorPipeIndex As Integer
        Dim DeltaX As Single
        Dim DeltaY As Single
        Dim num_newjcts As Integer
        Dim ParseString As String
        Dim UniqueNum As Integer
        Dim ImpCount As Integer
        Dim Index As Integer
        Dim num_newpipes As Integer
        Dim num_ann As Integer
        Dim num_rds As Integer
        Dim errormessage As String
        Dim ImportedRawDataSets() As String
        Dim TempSet As String
        Dim RawDataNameImported() As String
        Dim RawDataNameAssigned() As String
        Dim RawDataFromOtherWorkspace() As Boolean
        Dim JIndex As Integer
        Dim index2 As Integer
        Dim datafrom As sepTypeEnum

        num_newjcts = 0
        num_newpipes = 0

        'Save a copy of the current max indices
        MaxPriorJctIndex = MaxJctIndex
        ' These prior maxima mark where the new indices start, both for the creation loops and for
        ' the raw-data remapping of only the new junctions.
        MaxPriorPipeIndex = MaxPipeIndex

        ' Taken before anything is pasted, so it measures the diagram's extent without the new
        ' objects.
        Dim boundsall = Diagram.AFTBoundsAll

        'Setup the offsets for the paste
        Dim SelectionBounds As RENVEVIABounds = Diagram.AFTBoundsSelectedAll
        ' The paste is first aimed at the selection's bottom-right corner, and the delta moves the
        ' selection's top-left corner onto the free rectangle that is found.
        Dim ProposedLocation As PointF = New PointF(SelectionBounds.Right, SelectionBounds.bottom)
        Dim AvailableSpaceRectangle = Diagram.AFTGetAvailableRectangle(SelectionBounds, ProposedLocation)
        DeltaX = AvailableSpaceRectangle.X - SelectionBounds.Left
        DeltaY = AvailableSpaceRectangle.Y - SelectionBounds.Top
        If offset = ProcessClipStrOffsetEnum.AvailableSpace Then
            Try
                ' A delta that is not a multiple of the grid width is rounded up to the next
                ' multiple: width 16, delta 40 gives (40 \ 16 + 1) * 16 = 48. The Y delta is
                ' rounded with the width too. A zero width makes the integer division throw, and
                ' the catch then leaves the unrounded delta.
                If DeltaX Mod Diagram.GridCellSize.Width = 0 Then
                Else
                    DeltaX = (DeltaX \ Diagram.GridCellSize.Width + 1) * Diagram.GridCellSize.Width
                End If

                If DeltaY Mod Diagram.GridCellSize.Width = 0 Then
                Else
                    DeltaY = (DeltaY \ Diagram.GridCellSize.Width + 1) * Diagram.GridCellSize.Width
                End If
            Catch ex As Exception
            End Try
        ElseIf offset = ProcessClipStrOffsetEnum.MousePosition Then
            ' The last mouse point, snapped to the grid, becomes the new top-left corner of the
            ' pasted group.
            Dim newposition = Diagram.SnapPoint(Diagram.LastInput.DocPoint, Nothing)
            DeltaX = newposition.X - SelectionBounds.Left
            DeltaY = newposition.Y - SelectionBounds.Top
        ElseIf offset = ProcessClipStrOffsetEnum.PrePasteLocation Then
            ' Moves the group onto the pre-paste object's corner, then adds that object's own
            ' extra delta.
            DeltaX = ((WorkspacePrePasteObject.Left - SelectionBounds.Left) + WorkspacePrePasteObject.DeltaX)
            DeltaY = ((WorkspacePrePasteObject.Top - SelectionBounds.Top) + WorkspacePrePasteObject.DeltaY)
        ElseIf offset = ProcessClipStrOffsetEnum.GridSize Then
            ' A plain shift of one grid cell, using width for X and height for Y.
            DeltaX = FORMWorkspace.DiagramWS.GridCellSize.Width
            DeltaY = FORMWorkspace.DiagramWS.GridCellSize.Height
        Else
            ' Any other mode pastes at the stored coordinates unchanged.
            DeltaX = 0
            DeltaY = 0
        End If

        'Extract the JUNCTIONS INFO
        ParseString = Left(ClipString, InStr(ClipString, vbCrLf, vbTextCompare) - 1)

        'If this is the JUNCTIONS INFO then extract the info
        If Left(ParseString, Len("NumberOfJunctions")) = "NumberOfJunctions" Then
            ' Drops the header name plus one separator character so that only the count text is
            ' left. Everything else in this sub sits inside this If, so text that does not start
            ' with this header pastes nothing.
            ParseString = Right(ParseString, Len(ParseString) - (Len("NumberOfJunctions") + 1))
            num_newjcts = CInteger(ParseString)

            'Make sure the number of new junctions doesn't exceed the max
            If num_newjcts + MaxJctIndex > MaxAllowedJcts Then
                Cursor.Current = System.Windows.Forms.Cursors.Default
                errormessage = "This process cannot be performed because it will result in more than the maximum junctions on the Workspace " & "(Max = " & ToSTR(MaxAllowedJcts) & ")."
                MsgBox(errormessage, MsgBoxStyle.Information, AFTAppName)
                Exit Sub
            Else
                'Create any new junctions
                Call EliminateSelection()
                ' True only while the junction records are being turned into objects.
                DoingProcessClipStr = True
                If num_newjcts > 0 Then
                    ' ImpCount just counts the records, and MaxJctIndex is bumped on each pass, so
                    ' the new junctions fill the indices right after MaxPriorJctIndex.
                    For ImpCount = MaxPriorJctIndex + 1 To MaxPriorJctIndex + num_newjcts

                        MaxJctIndex = MaxJctIndex + 1

                        'remove the number of the junctions line from the string
                        ClipString = Right(ClipString, Len(ClipString) - InStr(ClipString, vbCrLf, vbTextCompare) - 1)

                        ' The line before this cuts the current first line and its CrLf: for
                        ' "AB"+CrLf+"CD", InStr gives 3 and 6 - 3 - 1 = 2 keeps "CD". Every
                        ' record, the last one included, must end in CrLf, because with none InStr
                        ' returns 0 and Left gets a length of -1.
                        ParseString = Left(ClipString, InStr(ClipString, vbCrLf, vbTextCompare) - 1)

                        COMPDATA.CreateJctObject(ParseString, MaxJctIndex, Nothing, False, Nothing)
                        JctObj(MaxJctIndex).Number = JctObj(MaxJctIndex).Number
                        JctObj(MaxJctIndex).ParseData(ParseString, False, GlobalMod.appNumbers.appNumberCurrent)
                        COMPDATA.JctTagRegister.UnDeleteTag(JctObj(MaxJctIndex).Number, COMPDATA.ScenarioMgr.CurrentPathName)
                        COMPDATA.WkspGroups.UnDeleteObj(COMPDATA.objtypesEnum.objtypeJct, JctObj(MaxJctIndex).Number)
                        ' The center and label are shifted before LoadAndSetupJctIcon runs, so the
                        ' icon is set up at the pasted position.
                        JctObj(MaxJctIndex).CenterX = JctObj(MaxJctIndex).CenterX + DeltaX
                        JctObj(MaxJctIndex).CenterY = JctObj(MaxJctIndex).CenterY + DeltaY
                        JctObj(MaxJctIndex).VRLabelX = JctObj(MaxJctIndex).VRLabelX + DeltaX
                        JctObj(MaxJctIndex).VRLabelY = JctObj(MaxJctIndex).VRLabelY + DeltaY
                        Call LoadAndSetupJctIcon(MaxJctIndex, Diagram, False)
                        JctObj(MaxJctIndex).UpdateJctLabel(True)
                        ' Only the junction's image goes into the selection.
                        Diagram.Selection.Add(JctObj(MaxJctIndex).GoJunction.Image)
                    Next ImpCount
                End If
                DoingProcessClipStr = False
            End If

            'Remove the PIPE INFO div line
            ClipString = Right(ClipString, Len(ClipString) - InStr(ClipString, vbCrLf, vbTextCompare) - 1)
            ' The pipe header must come straight after the last junction record. Otherwise the sub
            ' ends, keeping the junctions already pasted.
            ParseString = Left(ClipString, InStr(ClipString, vbCrLf, vbTextCompare) - 1)

            'If this is the PIPE INFO then extract the info
            If Left(ParseString, Len("NumberOfPipes")) <> "NumberOfPipes" Then Exit Sub

            ParseString = Right(ParseString, Len(ParseString) - (Len("NumberOfPipes") + 1))
            num_newpipes = CInteger(ParseString)

            'Make sure the number of new pipes don't exceed the max
            If num_newpipes + MaxPipeIndex > MaxAllowedPipes Then
                errormessage = "This process cannot be performed because it will result in more than the maximum pipes on the Workspace " & "(Max = " & ToSTR(MaxAllowedPipes) & ")."
                MsgBox(errormessage, MsgBoxStyle.Information, AFTAppName)
                Exit Sub
            End If

            'Create the new pipes
            If num_newpipes > 0 Then
                For ImpCount = MaxPriorPipeIndex + 1 To num_newpipes + MaxPriorPipeIndex
                    MaxPipeIndex = MaxPipeIndex + 1

                    'remove the number of the pipes line from the string
                    ClipString = Right(ClipString, Len(ClipString) - InStr(ClipString, vbCrLf, vbTextCompare) - 1)

                    ParseString = Left(ClipString, InStr(ClipString, vbCrLf, vbTextCompare) - 1)

                    'Load the pipe data
                    ReDim Preserve PipeObj(MaxPipeIndex)
                    ' PipeObj grows one slot per record and keeps its old entries, so its upper
                    ' bound stays equal to MaxPipeIndex.
                    PipeObj(MaxPipeIndex) = New CPipe
                    ' Index and scenario are set before ParseData, which fills in the rest of the
                    ' pipe from its record.
                    PipeObj(MaxPipeIndex).PipeIndex = MaxPipeIndex
                    PipeObj(MaxPipeIndex).ScenarioName = COMPDATA.ScenarioMgr.CurrentPathName
                    PipeObj(MaxPipeIndex).ParseData(ParseString, GlobalMod.appNumbers.appNumberCurrent)

                    PipeObj(MaxPipeIndex).Number = PipeObj(MaxPipeIndex).Number
                    COMPDATA.PipeTagRegister.UnDeleteTag(PipeObj(MaxPipeIndex).Number, COMPDATA.ScenarioMgr.CurrentPathName)
                    COMPDATA.WkspGroups.UnDeleteObj(COMPDATA.objtypesEnum.objtypePipe, PipeObj(MaxPipeIndex).Number)
                    ' Sets the diagram link's back-reference to its pipe object.
                    PipeObj(MaxPipeIndex).GoPipe.AFTPipe = PipeObj(MaxPipeIndex)
                    ' Every stroke point is copied and shifted, then set in one call, so the whole
                    ' link moves by the same delta.
                    Dim NewPoint(0 To CType(PipeObj(MaxPipeIndex).GoPipe.RealLink, GoStroke).PointsCount - 1) As PointF
                    For PIndex = 0 To CType(PipeObj(MaxPipeIndex).GoPipe.RealLink, GoStroke).PointsCount - 1
                        NewPoint(PIndex) = CType(PipeObj(MaxPipeIndex).GoPipe.RealLink, GoStroke).GetPoint(PIndex)
                        NewPoint(PIndex).X = NewPoint(PIndex).X + DeltaX
                        NewPoint(PIndex).Y = NewPoint(PIndex).Y + DeltaY
                    Next PIndex
                    CType(PipeObj(MaxPipeIndex).GoPipe.RealLink, GoStroke).SetPoints(NewPoint)

                    'Make sure the pipe is connected
                    PipeObj(MaxPipeIndex).GoPipe.AFTSnapToGrid(GlobalMod.FORMWorkspace.DiagramWS)
                    ' The link is added to the document before its label is updated, and it is
                    ' moved within the links layer's drawing order.
                    Diagram.Document.Add(PipeObj(MaxPipeIndex).GoPipe)
                    Diagram.Document.LinksLayer.MoveBefore(Nothing, PipeObj(MaxPipeIndex).GoPipe)

                    PipeObj(MaxPipeIndex).UpdateLabel(True)
                    ' Unlike junctions, the pipe label position is shifted after UpdateLabel has
                    ' run.
                    PipeObj(MaxPipeIndex).VRLabelX = PipeObj(MaxPipeIndex).VRLabelX + DeltaX
                    PipeObj(MaxPipeIndex).VRLabelY = PipeObj(MaxPipeIndex).VRLabelY + DeltaY

                    Diagram.Selection.Add(PipeObj(MaxPipeIndex).GoPipe)
                Next ImpCount
            End If

            'Remove the ANNOTATIONS INFO line
            ClipString = Right(ClipString, Len(ClipString) - InStr(ClipString, vbCrLf, vbTextCompare) - 1)
            ParseString = Left(ClipString, InStr(ClipString, vbCrLf, vbTextCompare) - 1)

            'If this is the ANNOTATION info then extract it
            If Left(ParseString, Len("NumberOfAnnotations")) <> "NumberOfAnnotations" Then Exit Sub

            ParseString = Right(ParseString, Len(ParseString) - (Len("NumberOfAnnotations") + 1))
            num_ann = CInteger(ParseString)

            If num_ann > 0 Then
                For Index = 1 To num_ann
                    ' A new annotation comes from the manager before its record is read, and
                    ' ParseData then fills it.
                    Dim annotation = COMPDATA.AnnotationMgr.CreateNew(New AFTDiagramAnnotation)

                    'remove the annotation line from the string
                    ClipString = Right(ClipString, Len(ClipString) - InStr(ClipString, vbCrLf, vbTextCompare) - 1)
                    TempSet = Left(ClipString, InStr(ClipString, vbCrLf, vbTextCompare) - 1)

                    annotation.ParseData(TempSet, GlobalMod.appNumbers.appNumberCurrent)
                    annotation.Selected = True
                    ' The leader line goes into the document ahead of the annotation body.
                    Diagram.Document.Add(annotation.GoAnnotation.Line)
                    Diagram.Document.Add(annotation.GoAnnotation)
                    Diagram.Selection.Add(annotation.GoAnnotation)

                    ' Offset the annotation
                    Dim PointA = CType(annotation.GoAnnotation.Line, GoStroke).GetPoint(0)
                    annotation.GoAnnotation.Line.SetPoint(0, New PointF(PointA.X + DeltaX, PointA.Y + DeltaY))
                    PointA = CType(annotation.GoAnnotation.Line, GoStroke).GetPoint(1)
                    annotation.GoAnnotation.Line.SetPoint(1, New PointF(PointA.X + DeltaX, PointA.Y + DeltaY))
                    annotation.GoAnnotation.Left = annotation.GoAnnotation.Left + DeltaX
                    annotation.GoAnnotation.Top = annotation.GoAnnotation.Top + DeltaY
                    Diagram.Selection.Add(annotation.GoAnnotation)
                    Diagram.Selection.Add(annotation.GoAnnotation.Line)

                    ' Pasted annotations are set to show in every scenario, whatever the record
                    ' said.
                    annotation.ShowInAllScenarios = True
                    annotation.Selected = True
                Next Index
            End If

            'Remove the ANNOTATIONS line
            ClipString = Right(ClipString, Len(ClipString) - InStr(ClipString, vbCrLf, vbTextCompare) - 1)
            ' An empty remainder after the annotations means there is no raw-data section, which
            ' is a normal end.
            If Len(ClipString) = 0 Then Exit Sub


            ParseString = Left(ClipString, InStr(ClipString, vbCrLf, vbTextCompare) - 1)

            'If this is the RAW DATA info then extract it
            If Left(ParseString, Len("NumberOfRawDataSets")) <> "NumberOfRawDataSets" Then Exit Sub

            ParseString = Right(ParseString, Len(ParseString) - (Len("NumberOfRawDataSets") + 1))
            num_rds = CInteger(ParseString)

            If num_rds > 0 Then
                ' Sized 0 to num_rds, but the loops fill from 1, so slot 0 stays unused.
                ReDim ImportedRawDataSets(0 To num_rds)
                ReDim RawDataNameImported(0 To num_rds)
                ReDim RawDataNameAssigned(0 To num_rds)
                ReDim RawDataFromOtherWorkspace(0 To num_rds)

                For Index = 1 To num_rds
                    ClipString = Right(ClipString, Len(ClipString) - InStr(ClipString, vbCrLf, vbTextCompare) - 1)
                    TempSet = Left(ClipString, InStr(ClipString, vbCrLf, vbTextCompare) - 1)
                    ImportedRawDataSets(Index) = TempSet
                    UniqueNum = 1
                    ' With UniqueNum set to 1, each record's name is read into RawDataNameImported
                    ' at the same index as its text.
                    READMOD.GetStringData(ImportedRawDataSets(Index), UniqueNum, datafrom, RawDataNameImported(Index), Nothing, False)
                    RawDataFromOtherWorkspace(Index) = False
                Next Index

                ' Only the junctions made by this paste have their raw-data references remapped.
                For JIndex = MaxPriorJctIndex + 1 To MaxJctIndex
                    With JctObj(JIndex)
                        ' Type 17 junctions hold a raw-data file name for each pump configuration,
                        ' while other types hold one name.
                        If .JctType = 17 Then 'JPb
                            Dim JPumpObj = .JPump
                            For index2 = 1 To JPumpObj.NumConfigs
                                If Not EmptyString(JPumpObj.PumpConfig(index2).RawDataFileName) Then
                                    ' ChangeRawDataOnMerge sends back in datafrom an index into
                                    ' RawDataNameAssigned. A positive index swaps in the assigned
                                    ' name, and anything else sets "None". Empty names are never
                                    ' touched.
                                    Call ChangeRawDataOnMerge(objtypesEnum.objtypeJct, JIndex, JPumpObj.PumpConfig(index2).RawDataFileName, num_rds, ImportedRawDataSets, RawDataNameImported, RawDataNameAssigned, _
                                                                RawDataFromOtherWorkspace, datafrom)
                                    If datafrom > 0 Then
                                        JPumpObj.PumpConfig(index2).RawDataFileName = RawDataNameAssigned(datafrom)
                                    Else
                                        JPumpObj.PumpConfig(index2).RawDataFileName = "None"
                                    End If
                                End If
                            Next index2
                        Else
                            ' The same remapping, applied to the junction's single raw-data file
                            ' name.
                            If Not EmptyString(.RawDataFileName) Then
                                Call ChangeRawDataOnMerge(objtypesEnum.objtypeJct, JIndex, .RawDataFileName, num_rds, ImportedRawDataSets, RawDataNameImported, RawDataNameAssigned, _
                                                            RawDataFromOtherWorkspace, datafrom)
                                If datafrom > 0 Then
                                    .RawDataFileName = RawDataNameAssigned(datafrom)
                                Else
                                    .RawDataFileName = "None"
                                End If
                            End If
                        End If
                    End With
                Next JIndex
            End If


            'Update and Adjust the arrays that access the scenarios and associated classes.
            Call FORMWorkspace.SelectionArraysUpdate(Diagram)

            Dim desiredposition As PointF = New PointF(0, 0)
            If offset = ProcessClipStrOffsetEnum.AvailableSpace Then
                'Calculate the desired position for the new objects
                desiredposition.X = boundsall.Right + 32 + (Diagram.AFTBoundsSelectedAll.Right - Diagram.AFTBoundsSelectedAll.Left) / 2
                desiredposition.Y = (Diagram.AFTBoundsSelectedAll.bottom - Diagram.AFTBoundsSelectedAll.Top) / 2

                ' Only in AvailableSpace mode is the view rescaled to fit the whole document,
                ' since that offset can place the paste outside the visible area.
                Diagram.RescaleToFit()
            End If
        End If
    End Sub

    'Description: This subroutine executes shutdown procedures in the program
    Sub Quit(ByRef Cancel_Op As Boolean, Optional ByRef CheckIsAtStartup As Boolean = False)
        Dim i As Integer
        Dim Response As String
        Dim buttonsenum As Object
        Dim RetVal As Object
        Dim ShowFreeSpaceWarningMsg As String
        Dim BackUpDir As String

        ' Outside EXE mode, any runtime error for the rest of shutdown is skipped, not raised.
        If EXE_Mode = False Then
            On Error Resume Next
        End If

        'Make sure the timer is off
        FORMGraph.AnimationMode = AnimationModeEnum.AnimationModeStop

        ' The viewer cannot save, so it only warns and then carries on shutting down.
        If ModelSavedFlag = False And ViewerVersion = True Then
            Cursor.Current = System.Windows.Forms.Cursors.Default
            ShowFreeSpaceWarningMsg = "The model file has been changed but it cannot be saved using the Viewer."
            RetVal = COMMON.ShowMessage(ShowFreeSpaceWarningMsg, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        ElseIf ModelSavedFlag = False Then 'If the model hasn't been saved then ask the user if they want to do so and if no then
            If COMPDATA.OutputData.IsThereOutput Then
                Response = "Save changes to '" + GlobalMod.ProjectName + "'?" + vbCrLf + vbCrLf + "If the model is not saved the output will be erased."
            Else
                Response = "Save changes to '" + GlobalMod.ProjectName + "'?"
            End If
            ' OkCancel (1) Or AbortRetryIgnore (2) gives 3, the Yes/No/Cancel button set, so the
            ' Yes and Cancel tests below match buttons that are shown.
            buttonsenum = MsgBoxStyle.Question Or MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore
            i = MsgBox(Response, buttonsenum, AFTAppName)

            'Cancel button was pushed so get out
            If i = MsgBoxResult.Cancel Then
                Cancel_Op = True
                Exit Sub
            ElseIf i = MsgBoxResult.Yes Then
                Cancel_Op = False
                ' The save dialog can itself set Cancel_Op, for example when the user backs out of
                ' saving.
                Dialog.SaveProjectDialog(Cancel_Op)
                If Cancel_Op Then
                    'If the user changes his mind and decides not to save the model after
                    'the dialog pop-up to save the model, then return to the program
                    Exit Sub
                End If
            Else
                ' Answering No with output present asks UserCancelCheck for confirmation, because
                ' that output is about to be erased.
                If COMPDATA.OutputData.IsThereOutput Then
                    Cancel_Op = False
                    If UserCancelCheck(Cancel_Op) Then
                        Cancel_Op = True
                        Exit Sub
                    End If
                End If
                ' Marks the active scenario as unsaved and deletes output files that were never
                ' saved.
                COMPDATA.ScenarioMgr.ActiveScenario.ScenarioDataSavedFlag = False
                COMPDATA.ScenarioMgr.DeleteAllUnSavedOutFiles() 'delete the output files that didn't get saved
            End If
        End If

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor 'Show the hour glass

        'The Backuping of the ini file is done in the main after asking the user for language
        If CheckIsAtStartup = False Then

            ' Settings are updated and backed up only on a normal exit and never in the viewer.
            If ViewerVersion = False Then
                'Update the ini files
                Call Update_INI_Data()

                Call BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
                Call BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)
            End If
        End If

        If Not ViewerVersion Then
            ' The app and Chempak log entries depend only on LogUsersToFile, while each module
            ' below also needs its token to be checked out.
            If LogUsersToFile = True Then
                Call UserLog.RemoveCurrentUser(GlobalMod.logfileTypeEnum.logfileApp)
            End If

            If LogUsersToFile = True Then
                Call UserLog.RemoveCurrentUser(GlobalMod.logfileTypeEnum.logfileChempak)
            End If

            If GSCTotkenState = copyproStateEnum.copyproStateCheckedOut And LogUsersToFile = True Then
                Call UserLog.RemoveCurrentUser(GlobalMod.logfileTypeEnum.logfileGSC)
            End If

            If XTSTotkenState = copyproStateEnum.copyproStateCheckedOut And LogUsersToFile = True Then
                Call UserLog.RemoveCurrentUser(GlobalMod.logfileTypeEnum.logfileXTS)
            End If

            If APSTotkenState = copyproStateEnum.copyproStateCheckedOut And LogUsersToFile = True Then
                Call UserLog.RemoveCurrentUser(GlobalMod.logfileTypeEnum.logfileAPS)
            End If

            If ANSTotkenState = copyproStateEnum.copyproStateCheckedOut And LogUsersToFile = True Then
                Call UserLog.RemoveCurrentUser(GlobalMod.logfileTypeEnum.logfileANS)
            End If

            If SSLTotkenState = copyproStateEnum.copyproStateCheckedOut And LogUsersToFile = True Then
                Call UserLog.RemoveCurrentUser(GlobalMod.logfileTypeEnum.logfileSSL)
            End If

            If PFATotkenState = copyproStateEnum.copyproStateCheckedOut And LogUsersToFile = True Then
                Call UserLog.RemoveCurrentUser(GlobalMod.logfileTypeEnum.logfilePFA)
            End If
        End If


        ' The graph windows are closed only when the main MDI form exists.
        If Not FORMMDI Is Nothing Then
            FORMMDI.GraphList.Close()
            FORMGraphData.Close()
            FORMGraphFormatting.Close()
        End If


        ' Application objects are cleared before the project lock file is removed.
        Call ClearAppObjects()

        ' The lock file path comes from the project path. Its attributes are reset to Normal so a
        ' read-only flag does not block Kill.
        BackUpDir = Dialog.ProjectPathNameLocked(ProjectPathName)

        If File.Exists(BackUpDir) = True Then
            File.SetAttributes(BackUpDir, FileAttributes.Normal)
            Kill(BackUpDir)
        End If
    End Sub

    'Description: this function is no longer used but is needed for the COM expose mode of the Traversal calculation.
    '             The roll-over function for slurry job classes is not modeled, so settling slurry mode is always off.
    Public Function IsSettlingSlurryMode() As Boolean

        ' The result is always False, so settling slurry mode is never on.
        IsSettlingSlurryMode = False
        Exit Function 'Turn Off the Settling Slurry
    End Function

End Module
