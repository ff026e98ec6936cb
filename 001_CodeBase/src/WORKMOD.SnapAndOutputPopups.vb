' Puts the workspace preference flags (snap to grid, orthogonal or isometric pipe drawing) into
' effect on the diagram and the arrange menu, repairs diagram geometry, and builds popup text for
' pipe and junction output. The state setters keep COMPDATA.WorkspacePref, the drawing style of
' FORMWorkspace.DiagramWS and the menu check marks in step, and the orthogonal and isometric
' setters clear each other's menu check. SnapAllPipeAndJunctions snaps every junction, pushes
' overlapping junctions apart with MoveJunctionOffAJunction, then snaps every pipe. The popup
' builders read the displayed cells of the FORMOutput grids in the column order from OutputData
' and turn each cell into a "header = value units" entry, returned as split name and value pieces.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Math
Imports AFTDiagram
Imports AFTPrimitives
Imports Northwoods.Go
Imports System.Collections.Generic
Imports System.Windows.Forms


Partial Module WORKMOD

#Region " User Interface Management Subs "

    ''' <summary>
    ''' Only -1, the integer form of True, turns on snapping after a drag; every other value turns
    ''' it off. The same integer is stored in the preference and cast with CBool for the menu
    ''' button.
    ''' </summary>
    Public Sub SetSnapToState(ByVal State As Integer)
        If State = -1 Then
            FORMWorkspace.DiagramWS.GridSnapDrag = GoViewSnapStyle.After
        Else
            FORMWorkspace.DiagramWS.GridSnapDrag = GoViewSnapStyle.None
        End If
        ' SnapAllPipeAndJunctions reads this stored value and does nothing while it is 0.
        COMPDATA.WorkspacePref.SnapToGrid = State
        FORMMenus.tb_Arrange_SnaptoGrid.Checked = CBool(State)
    End Sub

    ''' <summary>
    ''' State is ByRef, so a cancelled prompt writes False back to the caller. SuppressQuestion
    ''' skips both the prompt and the conversion of existing pipes, leaving only the drawing style
    ''' and menu state to change.
    ''' </summary>
    Public Sub SetOrthogonalState(ByRef State As Boolean, Optional ByRef SuppressQuestion As Boolean = False)
        'Do not prompt if the window is opened in intelligent loader
        If Not SuppressQuestion Then
            Dim DlgResult As DialogResult
            Dim GeneralOptions As GeneralOptionsForm = New GeneralOptionsForm
            Dim Message As String
            Dim OldCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current

            ' The current cursor is saved before the modal dialog and restored after it is
            ' disposed, so a wait cursor set by the caller comes back afterwards.
            System.Windows.Forms.Cursor.Current = Cursors.Default   'Might be a long time and works in replacement of the hour glass

            ' The prompt appears only when turning the mode on while the tips preference is set;
            ' turning it off never asks.
            If COMPDATA.GeneralPref.ShowOrthoTips And State Then
                With GeneralOptions
                    .ShowHelp = True
                    .HelpContextID = 606

                    .ShowRemember = True    'True only if CHK_RememberSelection checkbox is displayed.

                    .NumOptions = 0

                    Message = "The orthogonal feature will convert all non-orthogonal pipes to orthogonal."
                    Message &= " Would you like to continue?"
                    .LBL_GeneralOptions.Text = Message

                    .Text = "Convert to Orthogonal Drawing"

                    .ArrangeForm(False)
                    DlgResult = .ShowDialog
                    ' Any result other than OK sets State to False, so the code below switches the
                    ' diagram to plain line drawing rather than leaving it unchanged.
                    If DlgResult <> Windows.Forms.DialogResult.OK Then
                        State = False
                    Else
                        ' ShowOrthoTips is the same flag the isometric prompt checks, so
                        ' remembering the choice here also silences that prompt.
                        If CommonControls.IsCheckBoxChecked(.CHK_RememberSelection) Then
                            COMPDATA.GeneralPref.ShowOrthoTips = False
                        End If
                        COMPDATA.WorkspacePref.PipeDrawMode = COMPDATA.PipeDrawModeEnum.Orthogonal
                    End If
                End With
            End If

            GeneralOptions.Dispose()
            System.Windows.Forms.Cursor.Current = OldCursor
        End If

        ' Orthogonal and isometric drawing exclude each other, so the isometric check is cleared
        ' whichever way State ends.
        FORMMenus.tb_Arrange_Isometric.Checked = False

        If State = True Then
            COMPDATA.WorkspacePref.PipeDrawMode = COMPDATA.PipeDrawModeEnum.Orthogonal
            FORMWorkspace.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal
            ' Turned on by the user, the mode converts all non-orthogonal pipes, as asked above.
            If Not SuppressQuestion Then
                ' Pipe arrays are indexed from 1 to MaxPipeIndex, and each pipe is converted in
                ' place. The workspace is then flagged as changed.
                For PipeIndex As Integer = 1 To MaxPipeIndex
                    PipeObj(PipeIndex).GoPipe.MakeOrthogonal()
                Next
                WorkspaceChangeFlag = True
            End If
        Else
            COMPDATA.WorkspacePref.PipeDrawMode = COMPDATA.PipeDrawModeEnum.Line
            FORMWorkspace.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.line
        End If

        FORMMenus.tb_Arrange_Orthogonal.Checked = State

    End Sub

    ''' <summary>
    ''' Works like SetOrthogonalState, including the ByRef State that a cancel resets to False and
    ''' the shared ShowOrthoTips flag, but selects isometric drawing.
    ''' </summary>
    Public Sub SetIsometricState(ByRef State As Boolean, Optional ByRef SuppressQuestion As Boolean = False)
        'Do not prompt if the window is opened in intelligent loader
        If Not SuppressQuestion Then
            Dim DlgResult As DialogResult
            Dim GeneralOptions As GeneralOptionsForm = New GeneralOptionsForm
            Dim Message As String
            Dim OldCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current

            System.Windows.Forms.Cursor.Current = Cursors.Default   'Might be a long time and works in replacement of the hour glass

            If COMPDATA.GeneralPref.ShowOrthoTips And State Then
                With GeneralOptions
                    .ShowHelp = True
                    .HelpContextID = 606

                    .ShowRemember = True    'True only if CHK_RememberSelection checkbox is displayed.

                    .NumOptions = 0

                    Message = "The isometric feature will convert all non-isometric pipes to isometric."
                    Message &= " Would you like to continue?"
                    .LBL_GeneralOptions.Text = Message

                    .Text = "Convert to Isometric Drawing"

                    .ArrangeForm(False)
                    DlgResult = .ShowDialog
                    If DlgResult <> Windows.Forms.DialogResult.OK Then
                        State = False
                    Else
                        If CommonControls.IsCheckBoxChecked(.CHK_RememberSelection) Then
                            COMPDATA.GeneralPref.ShowOrthoTips = False
                        End If
                        COMPDATA.WorkspacePref.PipeDrawMode = COMPDATA.PipeDrawModeEnum.Isometric
                    End If
                End With
            End If

            GeneralOptions.Dispose()
            System.Windows.Forms.Cursor.Current = OldCursor
        End If

        ' these menu objects are active, if not check state
        FORMMenus.tb_Arrange_Orthogonal.Checked = False

        ' This path only sets the drawing style and the mode preference; it does not loop over
        ' existing pipes.
        If State = True Then
            FORMWorkspace.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric
            COMPDATA.WorkspacePref.PipeDrawMode = COMPDATA.PipeDrawModeEnum.Isometric
        Else
            FORMWorkspace.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.line
            COMPDATA.WorkspacePref.PipeDrawMode = COMPDATA.PipeDrawModeEnum.Line
        End If

        FORMMenus.tb_Arrange_Isometric.Checked = State

    End Sub

    ''' <summary>
    ''' Snaps every junction, moves any junction that overlaps another, then snaps every pipe, so
    ''' pipes are snapped only after all junctions have their final places.
    ''' </summary>
    Public Sub SnapAllPipeAndJunctions(Optional ByRef UpdateWorkspaceFlag As Boolean = True, Optional ByRef OverRideLock As Boolean = False)

        Dim PipeIndex As Integer
        Dim JctIndex As Integer

        If COMPDATA.WorkspacePref.SnapToGrid = 0 Then
            Exit Sub
        End If
        Dim WasJunctionMoved As Boolean = False
        ' Each junction is snapped and then pushed off others right away. A junction moved here
        ' can still be pushed again when a later junction is checked against it.
        For JctIndex = 1 To MaxJctIndex
            With JctObj(JctIndex)
                .GoJunction.RENVEVIASnapToGrid(FORMWorkspace.DiagramWS)
                Dim temp As Boolean = False
                ' The moved flag goes into a local that is then dropped; only the position change
                ' matters here.
                WORKMOD.MoveJunctionOffAJunction(.GoJunction, FORMWorkspace.DiagramWS, temp)
            End With
        Next JctIndex

        For PipeIndex = 1 To MaxPipeIndex
            PipeObj(PipeIndex).GoPipe.AFTSnapToGrid(FORMWorkspace.DiagramWS)
        Next PipeIndex

    End Sub

    ''' <summary>
    ''' Returns True if any interior vertex has exactly the same X and Y as another vertex of the
    ''' pipe, counting the end vertices. With RemoveVertices set, each such interior vertex is
    ''' removed, and the result stays True.
    ''' </summary>
    Public Function DuplicatePipeVertices(ByRef PipeIndex As Integer, Optional ByRef RemoveVertices As Boolean = False) As Boolean
        Dim VertexToCheck As Integer
        Dim Vertex As Integer
        Dim FoundDuplicate As Boolean
        FoundDuplicate = False
        With PipeObj(PipeIndex)
            ' The scan runs downward, so removing vertex k shifts only vertices above k, which
            ' have already been checked. For example, with four vertices where 2 and 3 coincide,
            ' vertex 3 is removed, and vertex 2 is then checked against the old vertex 4, now
            ' numbered 3.
            For VertexToCheck = .NumVerticies - 1 To 2 Step -1   ' do not allow duplicates at beginning or end of pipe
                For Vertex = 1 To .NumVerticies
                    If Vertex <> VertexToCheck Then

                        ' Matches need exactly equal coordinates, so points that are only close do
                        ' not count.
                        If (.Xwksp(VertexToCheck) = .Xwksp(Vertex)) And _
                            (.Ywksp(VertexToCheck) = .Ywksp(Vertex)) Then
                            FoundDuplicate = True
                            If RemoveVertices Then
                                .RemoveVertex(VertexToCheck)
                                ' Leaving the inner loop after a removal stops it from reading
                                ' past the new, shorter vertex count.
                                Exit For
                            End If
                        End If
                    End If
                Next Vertex
            Next VertexToCheck
        End With
        DuplicatePipeVertices = FoundDuplicate
    End Function

    ''' <summary>
    ''' Always returns 8.
    ''' </summary>
    Public Function MinPipeLength() As Single
        Dim tempMinLength As Single

        tempMinLength = 8

        MinPipeLength = tempMinLength

    End Function

    ''' <summary>
    ''' The status refresh runs only while the show object status button is pressed.
    ''' </summary>
    Public Sub RefreshObjectStatus()
        If FORMMenus.tb_View_ShowObjectStatus.Pressed = True Then
            SetModelDefinedStatus(0, True)
        End If

    End Sub


    ''' <summary>
    ''' Moves jct to the right one step at a time until its image no longer intersects any other
    ''' junction's image, and sets JunctionWasMoved when it moves at least once. Each move also
    ''' updates the module counters LastJunctionIndex and MoveCounter and drags attached pipe ends
    ''' to the new centre.
    ''' </summary>
    Public Sub MoveJunctionOffAJunction(ByVal jct As RENVEVIADiagramJunction, ByVal diagram As AFTDiagram, Optional ByRef JunctionWasMoved As Boolean = False) 'Added 1/21/16
        Dim Done As Boolean

        ' Done is set only inside the For Each, so the While ends when a full pass over the picked
        ' objects makes no move.
        While Not Done


            ' Picks up to 100 objects whose bounds intersect the junction's image bounds, the
            ' junction itself included.
            Dim overlaps As GoCollection = diagram.PickObjectsInRectangle(True, True, jct.Image.Bounds, GoPickInRectangleStyle.Intersects, Nothing, 100)

            For Each thing As GoObject In overlaps

                If TypeOf thing Is RENVEVIADiagramJunction Then
                    If CType(thing, RENVEVIADiagramJunction) Is jct Then
                        Done = True
                    Else
                        Dim otherJunc As RENVEVIADiagramJunction = CType(thing, RENVEVIADiagramJunction)

                        ' The picked object is re-tested by image bounds, so a junction picked
                        ' only through other parts of its bounds does not cause a move.
                        If otherJunc.Image.Bounds.IntersectsWith(jct.Image.Bounds) Then
                            If diagram.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
                                ' Isometric grids step by the grid's isometric snap distance;
                                ' others step by one cell width. With a 10-wide cell, a junction
                                ' at X = 100 moves to 110 and is then checked again.
                                jct.DoMove(diagram, jct.Location, New PointF(jct.Location.X + CType(diagram.Grid, RENVEVIAViewGrid).RENVEVIAIsometricSnapRightDistance, jct.Location.Y))
                            Else
                                jct.DoMove(diagram, jct.Location, New PointF(jct.Location.X + diagram.GridCellSize.Width, jct.Location.Y))
                            End If

                            JunctionWasMoved = True
                            ' MoveCounter grows only when a junction other than the last moved one
                            ' is moved, so repeated steps of one junction count once.
                            If LastJunctionIndex = jct.RENVEVIAJunction.JctIndex Then
                            Else
                                MoveCounter = MoveCounter + 1
                            End If
                            LastJunctionIndex = jct.RENVEVIAJunction.JctIndex

                            ' Point 0 of each destination link and the last point of each source
                            ' link are set to the moved image centre so the drawn pipe ends follow
                            ' the junction.
                            If jct.Port.LinksCount > 0 Then
                                For Each thingy As AFTDiagramPipe In jct.DestinationLinks
                                    thingy.RealLink.SetPoint(0, jct.Image.Center)
                                Next
                                For Each thingy As AFTDiagramPipe In jct.SourceLinks
                                    thingy.RealLink.SetPoint(thingy.RealLink.PointsCount - 1, jct.Image.Center)
                                Next
                            End If
                            ' After a move the pick is out of date, so the pass stops and the
                            ' While picks again from the new position.
                            Done = False
                            Exit For
                        Else
                            Done = True
                        End If
                    End If
                Else
                    Done = True
                End If
            Next

        End While
    End Sub

    ''' <summary>
    ''' Widens the four ByRef extremes to take in a background picture when printing of background
    ''' pictures is on. Any PrimaryWindow other than 1 or 5 leaves them unchanged.
    ''' </summary>
    Public Sub FindBackgroundPicExtremeLocations(ByRef PrimaryWindow As Integer, ByRef FarthestOnLeft As Single, ByRef FarthestOnRight As Single, ByRef FarthestOnTop As Single, ByRef FarthestOnBottom As Single) 'PICS

        Dim X_Left As Single
        Dim X_Right As Single = -1.0
        Dim Y_Top As Single
        Dim Y_Bottom As Single
        Dim BackgroundPicExists As Boolean
        BackgroundPicExists = False

        If PrinterForm.PrintBackgroundPicture Then
            Select Case PrimaryWindow
                Case 5
                    ' can't rely on line loss background stuff
                    If VisualOutput.ShowBackgroundPicture Then
                        BackgroundPicExists = True
                        X_Left = 0.0#
                        Y_Top = 0.0#
                    End If
                Case 1
                    If FORMWorkspace.BackgroundPictureExists Then
                        BackgroundPicExists = True
                        X_Left = 0.0#
                        Y_Top = 0.0#
                    End If
            End Select
        End If

        ' Left and top pull the extremes out to the origin, so a FarthestOnLeft of 25 becomes 0
        ' while -30 stays. Right and bottom replace the extremes only when these are below -1 and
        ' 0.
        If BackgroundPicExists Then
            If X_Left < FarthestOnLeft Then FarthestOnLeft = X_Left
            If Y_Top < FarthestOnTop Then FarthestOnTop = Y_Top
            If X_Right > FarthestOnRight Then FarthestOnRight = X_Right
            If Y_Bottom > FarthestOnBottom Then FarthestOnBottom = Y_Bottom
        End If

    End Sub

    ''' <summary>
    ''' OutputType 0 lists the pipe's output grid row, 1 lists its sizing grid row, and 2 lists
    ''' both. Each entry comes back as the result of splitting its text on "=".
    ''' </summary>
    Public Function FillPipeOutputPopup(ByRef Pipe As CPipe, Optional ByRef OutputType As Integer = 0) As List(Of String())
        
        Dim Vars(500) As String
        Dim NumVars As Integer
        Dim VarNum As Integer
        Dim ParamID As Integer
        Dim DisplayIndex As Integer
        Dim StrBuf As String
        Dim DisplayUnits As String
        Dim Row As Integer
        Dim CellData As Object
        Dim FoundIt As Boolean
        ' Errors are skipped only when EXE_Mode is set; otherwise they are raised as usual.
        If EXE_Mode Then On Error Resume Next

        NumVars = 0
        ' Status and heading text goes into Vars(0), which the list builder below never reads, so
        ' these early exits return an empty list.
        If Not OutputData.IsThereOutput Then
            Vars(0) = "No Output"
            GoTo EndOfFunction
        End If
        If Not Pipe.ShowInOutput Then
            Vars(0) = "Pipe Output Hidden"
            GoTo EndOfFunction
        End If
        If SolveMod.IsCurrentScenarioOutputDisplayed = False Then
            Vars(0) = "Current Scenario Not Displayed"
            GoTo EndOfFunction
        End If

        If OutputType = 0 Or OutputType = 2 Then
            Vars(0) = "(Output Data)"
            Row = Pipe.OutputGridRow
            With OutputData
                ' Column 0 is skipped. Each later column is mapped through the pipe display order
                ' to its parameter and units, and columns whose ParamID is negative add nothing.
                For VarNum = 1 To FORMOutput.GRD_PipeOutput.Cols - 1
                    ParamID = -1
                    DisplayIndex = GetDisplayIndexFromColumn(.NumPipeParamsUsed, .DisplayOrderPipe, VarNum)
                    ParamID = .DisplayOrderPipe(DisplayIndex).ParamID
                    DisplayUnits = .DisplayOrderPipe(DisplayIndex).OutputDisplayUnits
                    If ParamID >= 0 Then
                        StrBuf = Non_vbCrLf_String(PipeOutputParams(ParamID).HeaderNoUnits)
                        CellData = FORMOutput.GRD_PipeOutput.TextMatrix(Row, VarNum)
                        ' Numeric cells are reformatted to OutputData.Digits; any other cell text
                        ' is copied as it is, followed by the units when the parameter uses them.
                        If IsNumeric(CellData) Then
                            StrBuf = StrBuf & " = " & (FormattedNumber(CDbl(CellData), CDbl(CellData), CDbl(CellData), .Digits))
                        Else
                            StrBuf = StrBuf & " = " & CellData.ToString
                        End If
                        
                        If PipeOutputParams(ParamID).UsesUnits Then StrBuf = StrBuf & " " & DisplayUnits
                        
                        NumVars = NumVars + 1
                        Vars(NumVars) = StrBuf
                    End If
                Next VarNum
            End With
        End If

        If IsAutomatedSizingUsedAny() = True Then
            If OutputType = 1 Or OutputType = 2 Then
                ' Sizing rows are listed only at OptimizeLevel 4 or more; at lower levels, type 2
                ' keeps its output entries and type 1 returns nothing.
                If OptimizationData.OptimizeLevel < 4 Then GoTo EndOfFunction
                ' With both kinds shown, the sizing heading becomes an entry in the list itself.
                ' It has no "=" and so splits into a single element.
                If OutputType = 2 Then
                    NumVars = NumVars + 1
                    Vars(NumVars) = "(Sizing Data)"
                Else
                    Vars(0) = "(Sizing Data)"
                End If

                ' Pipes that are not discrete or dependent get a single "Pipe Not Sized" entry.
                If Pipe.IsPipeDiscreteOrDependent = False Then
                    NumVars = NumVars + 1
                    Vars(NumVars) = "Pipe Not Sized"
                    GoTo EndOfFunction
                End If

                With FORMOutput.GRD_PipeOptOutput
                    FoundIt = False
                    ' The sizing grid is searched by RowData for the pipe index; Row keeps the
                    ' matching row for the cell reads below.
                    For Row = 1 To .Rows - 1
                        If .RowData(Row) = Pipe.PipeIndex Then
                            FoundIt = True
                            Exit For
                        End If
                    Next
                End With

                If FoundIt = False Then
                    NumVars = NumVars + 1
                    Vars(NumVars) = "Pipe Not Found"
                    GoTo EndOfFunction
                End If

                With OutputData
                    For VarNum = 1 To FORMOutput.GRD_PipeOptOutput.Cols - 1
                        ParamID = -1
                        DisplayIndex = GetDisplayIndexFromColumn(.NumPipeOptParamsUsed, .DisplayOrderPipeOpt, VarNum)
                        ParamID = .DisplayOrderPipeOpt(DisplayIndex).ParamID
                        DisplayUnits = .DisplayOrderPipeOpt(DisplayIndex).OutputDisplayUnits
                        If ParamID >= 0 Then
                            StrBuf = Non_vbCrLf_String(PipeOptOutputParams(ParamID).HeaderNoUnits)
                            CellData = FORMOutput.GRD_PipeOptOutput.TextMatrix(Row, VarNum)
                            If IsNumeric(CellData) Then
                                StrBuf = StrBuf & " = " & (FormattedNumber(CDbl(CellData), CDbl(CellData), CDbl(CellData), .Digits))
                            Else
                                StrBuf = StrBuf & " = " & CellData.ToString
                            End If
                            If PipeOptOutputParams(ParamID).UsesUnits Then StrBuf = StrBuf & " " & DisplayUnits
                            NumVars = NumVars + 1
                            Vars(NumVars) = StrBuf
                        End If
                    Next VarNum

                End With
            End If
        End If

EndOfFunction:
        Dim tempList As New List(Of String())
        For i As Integer = 1 To NumVars
            Dim tempSegments As String()
            ' Split cuts at every "=", so "Length = 12 ft" gives "Length " and " 12 ft" with the
            ' spaces kept, and a value containing "=" gives more than two pieces.
            tempSegments = Vars(i).Split("=".ToCharArray()) ' line above creates a List of strings that can be added to a TreeView like the variables list in the old classic ArrowPro
            ' it's safe to ASSUME that the equal sign will always be in there, and the program errors if there's more than one additional equal sign
            tempList.Add(tempSegments)
        Next
        Return tempList
    End Function

    ''' <summary>
    ''' Index-based form that runs the no-output and hidden checks and looks up the junction's
    ''' output grid row. It returns nothing and builds no list.
    ''' </summary>
    Public Sub FillJctOutputPopup(ByRef JctIndex As Integer)
        Dim Vars(500) As String
        Dim NumVars As Integer

        Dim Row As Integer
        Dim EOFIndex As Integer

        If EXE_Mode Then On Error Resume Next

        NumVars = 0

        If Not OutputData.IsThereOutput Then
            Vars(0) = "No Output"
            GoTo EndOfFunction
        End If

        If Not JctObj(JctIndex).ShowInOutput Then
            Vars(0) = "Junction Output Hidden"
            GoTo EndOfFunction
        End If

        Vars(0) = "(Output Data)"
        EOFIndex = 0

        Row = JctObj(JctIndex).OutputGridRow
EndOfFunction:

        Dim temp As PopupDisplayForm = CodeBase.FormPopUpDisplay
        temp = Nothing

    End Sub

    ''' <summary>
    ''' Builds the junction entries the same way as the pipe output section, reading row
    ''' OutputGridRow of the first junction output grid, but always returns two trimmed pieces per
    ''' entry.
    ''' </summary>
    Public Function FillJctOutputPopup(ByRef Jct As CJctCommon) As List(Of String())
        Dim Vars(500) As String
        Dim NumVars As Integer
        Dim VarNum As Integer
        Dim ParamID As Integer
        Dim DisplayIndex As Integer
        Dim StrBuf As String
        Dim DisplayUnits As String
        Dim CellData As Object
        Dim Row As Integer

        If EXE_Mode Then On Error Resume Next

        NumVars = 0

        If Not OutputData.IsThereOutput Then
            Vars(0) = "No Output"
            GoTo EndOfFunction
        End If

        If Not Jct.ShowInOutput Then
            Vars(0) = "Junction Output Hidden"
            GoTo EndOfFunction
        End If

        ' Unlike the pipe builder, which reports the current scenario, this check sets the message
        ' "Output Not Displayed"; either way the list comes back empty.
        If SolveMod.IsCurrentScenarioOutputDisplayed = False Then
            Vars(0) = "Output Not Displayed"
            GoTo EndOfFunction
        End If

        Vars(0) = "(Output Data)"

        Row = Jct.OutputGridRow
        With OutputData
            ' Column 0 is skipped, and columns whose display entry has a negative ParamID add no
            ' entry.
            For VarNum = 1 To FORMOutput.GRDLST_JunctionOutput(0).Cols - 1
                ParamID = -1
                DisplayIndex = GetDisplayIndexFromColumn(.NumJctParamsUsed, .DisplayOrderJct, VarNum)

                ParamID = .DisplayOrderJct(DisplayIndex).ParamID

                DisplayUnits = .DisplayOrderJct(DisplayIndex).OutputDisplayUnits

                If ParamID >= 0 Then
                    StrBuf = Non_vbCrLf_String(JctOutputParams(ParamID).HeaderNoUnits)
                    CellData = FORMOutput.GRDLST_JunctionOutput(0).TextMatrix(Row, VarNum)
                    If IsNumeric(CellData) Then
                        StrBuf = StrBuf & " = " & (FormattedNumber(CDbl(CellData), CDbl(CellData), CDbl(CellData), .Digits))
                    Else
                        StrBuf = StrBuf & " = " & CellData.ToString
                    End If

                    If JctOutputParams(ParamID).UsesUnits Then StrBuf = StrBuf & " " & DisplayUnits


                    NumVars = NumVars + 1
                    Vars(NumVars) = StrBuf
                End If
            Next VarNum
        End With

EndOfFunction:
        Dim tempList As New List(Of String())
        For i As Integer = 1 To NumVars
            Dim tempSegments As String() = New String(1) {}
            ' IndexOf is zero-based and Mid is one-based, so for "Flow = 5.2 lbm/s" the index is
            ' 5: Mid(s, 1, 5) gives "Flow " and Mid(s, 8) gives "5.2 lbm/s", skipping the "= "
            ' pair. Any later "=" stays in the value.
            tempSegments(0) = Mid(Vars(i), 1, Vars(i).IndexOf("=")).Trim
            tempSegments(1) = Mid(Vars(i), Vars(i).IndexOf("=") + 3).Trim
            tempList.Add(tempSegments) ' line above creates a List of strings that can be added to a TreeView like the variables list in the old classic ArrowPro
        Next
        ' it's safe to ASSUME that the equal sign will always be in there, and the program errors if there's more than one additional equal sign
        Return tempList
    End Function

#End Region

End Module
