' Keeps the workspace's pipe and junction bookkeeping consistent and turns object data into text
' for files, tooltips and tables. The shared state is the PipeObj and JctObj arrays, counted up to
' MaxPipeIndex and MaxJctIndex, and the tag registers that map object numbers to array slots.
' SwitchAndDelPipe first detaches a pipe from its junctions, groups, tags and scenario while slot
' p still holds it. Only then does it move the last pipe into slot p and repair every reference to
' the moved pipe. The two zoom functions share MeasureExtent and differ only in the selection
' filter and the form they fit. The compose/decompose pairs write and read comma-separated
' position records, and the tooltip and DataSet builders wrap the same popup row lists.
Option Compare Text
Option Explicit On

Partial Module WORKMOD
#Region "ToolTip fucntions"

#End Region

#Region "GO Objects Common Routines"
    '****************************************************************
    '* Procedure: SwitchAndDelPipe - This code is needed at least
    '*  three places that objects are deleted. It's here so
    '*  the upkeep is centralized.
    '****************************************************************
    '>>> Parameters:
    '       <p>
    '              <IN,INT>
    '                   Index of pipe to be removed
    '****************************************************************
    Public Sub SwitchAndDelPipe(ByRef p As Integer, ByRef NeedToResetConditions As Integer, Optional ByVal RemoveGoPipe As Boolean = True)
        Dim Up As Integer
        Dim Down As Integer
        Dim TestTag As Integer
        Dim PlaceHolder As Integer
        Dim LclErr As Integer

        ' Keeps the pipe being removed, because slot p is overwritten by the last pipe further
        ' down and the junction cleanup needs the original object.
        Dim RemovingPipe As CPipe = PipeObj(p)

        ' Any exception while removing the diagram object is swallowed, so the array and register
        ' bookkeeping below still runs when the diagram object is already gone.
        Try
            If PipeObj(p).GoPipe Is Nothing Then
                'Do Nothing
            Else
                ' With no owning document there is nothing to remove from the diagram, so the Try
                ' is left and deletion carries on.
                If PipeObj(p).GoPipe.Document Is Nothing Then
                    Exit Try
                End If
                'Remove link to pipe from document object
                If RemoveGoPipe = True Then
                    ' When RemoveGoPipe is False, the diagram object stays in its document and
                    ' only the data-side removal happens.
                    PipeObj(p).GoPipe.Document.Remove(PipeObj(p).GoPipe)
                End If
            End If
        Catch ex As Exception
            'Object already deleted
        End Try

        'Remove pipe from junctions
        FORMWorkspace.WorkspacePipeIndex = p
        ' This assignment discards whatever value the caller passed in. Later results are combined
        ' into it with Or, so it acts as an Integer flag where -1 means the conditions must be
        ' reset.
        NeedToResetConditions = RemovingPipe.SetConnectedJcts(True)
        If RemovingPipe.UpstreamJctIndex > 0 Then
            ' The upstream junction receives the negated pipe number and the downstream junction
            ' the plain number. Signed pipe numbers are also kept through the sign handling in
            ' ConnectObjAfterDup.
            Dim PlaceHolder2 As Integer = -RemovingPipe.Number
            PlaceHolder = JctObj(RemovingPipe.UpstreamJctIndex).RemovePipe(PlaceHolder2)
            ' Or works bitwise on Integers, so any -1 (all bits set) returned by a junction makes
            ' the combined flag -1.
            NeedToResetConditions = NeedToResetConditions Or PlaceHolder
        End If
        If RemovingPipe.DownstreamJctIndex > 0 Then
            PlaceHolder = JctObj(RemovingPipe.DownstreamJctIndex).RemovePipe(RemovingPipe.Number)
            NeedToResetConditions = NeedToResetConditions Or PlaceHolder
        End If

        'Pipe is in a special condition - assume that it is EXIT
        If RemovingPipe.SpecialCondition > 0 Then
            ' Any special condition forces the reset flag, whatever the junctions reported.
            NeedToResetConditions = -1
        End If
        ' Clears only this local reference; slot p in PipeObj still holds the pipe until the swap
        ' below.
        RemovingPipe = Nothing

        ' The label is addressed by the negated pipe index.
        SwitchAndDeleteLabel(-p)

        '++++++++++++++++++++++++++++++++++++++++++++++++++++
        '***** Remove object from from any existing group
        '++++++++++++++++++++++++++++++++++++++++++++++++++++
        WkspGroups.UpdateGroupsOnPipeJctDelete(objtypesEnum.objtypePipe, PipeObj(p).Number, p)

        '++++++++++++++++++++++++++++++++++++++++++++++++++++
        '***** Remove the Tag
        '++++++++++++++++++++++++++++++++++++++++++++++++++++
        'The issue here was about 'save changes' in test senario.
        PipeTagRegister.DeleteTag(PipeObj(p).Number, ScenarioMgr.CurrentPathName, True)
        '(!) Scenario Object

        '++++++++++++++++++++++++++++++++++++++++++++++++++++
        '***** Remove ALL child object values from given scenario
        '++++++++++++++++++++++++++++++++++++++++++++++++++++
        ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).RemoveScenarioJctPipe(2, PipeObj(p).Number)
        '(!) Scenario Object

        ScenarioMgr.RemoveChildrenTags(2, ScenarioMgr.CurrentPathName, PipeObj(p).Number)
        '(!) Scenario Object

        '****** Delete the pipe and swap in the pipe at the end of the list
        PipeObj(p) = PipeObj(MaxPipeIndex)
        ' After the swap, slot p holds the former last pipe, so its own PipeIndex must be set to
        ' match. Example: deleting p=3 of 5 moves the pipe from slot 5 into slot 3, clears slot 5,
        ' sets MaxPipeIndex to 4 and shrinks the array to 0..4. When p already equals
        ' MaxPipeIndex, the pipe is copied onto itself and then cleared.
        PipeObj(p).PipeIndex = p 'update PipeIndex
        PipeObj(MaxPipeIndex) = Nothing
        MaxPipeIndex -= 1
        ' ReDim Preserve keeps slots 0 through the new MaxPipeIndex, so slot 0 survives the
        ' shrink.
        ReDim Preserve PipeObj(MaxPipeIndex)


        'Update tag register to point to the new pipe index
        If (MaxPipeIndex > 0) And (p <= MaxPipeIndex) Then
            ' Points the moved pipe's number at its new slot. This is skipped when the deleted
            ' pipe was the last one (p is now past MaxPipeIndex) or when no pipes remain.
            PipeTagRegister.UpdateTagIndexMap(PipeObj(p).Number, p)
        End If
        '++++++++++++++++++++++++++++++++++++++++++++++++++++
        '****** Update junction labels
        '++++++++++++++++++++++++++++++++++++++++++++++++++++
        If p <= MaxPipeIndex Then
            With PipeObj(p)
                ' The moved pipe's junction labels locate its junctions. In each junction,
                ' PipeConnectedAt finds the position of this pipe, and the index stored there is
                ' changed from the old last slot to p. The variable Up is reused for the
                ' downstream junction.
                TestTag = .UpstreamJctLabel
                Down = .DownstreamJctLabel

                'Reconnect junctions to new pipe index
                Up = JctIndexFromTag(TestTag)
                If Up > 0 Then
                    PlaceHolder = JctObj(Up).PipeConnectedAt(.Number)
                    If PlaceHolder > 0 Then
                        JctObj(Up).PipeIndex(PlaceHolder) = p
                    End If
                End If
                Up = JctIndexFromTag(Down)
                If Up > 0 Then
                    PlaceHolder = JctObj(Up).PipeConnectedAt(.Number)
                    If PlaceHolder > 0 Then
                        JctObj(Up).PipeIndex(PlaceHolder) = p
                    End If
                End If
            End With
        End If
    End Sub

#End Region

#Region "Calculate Workspace Zoom To Fit"

    ''' <summary>
    ''' Always returns 0, since LclErr starts at 0 and nothing assigns it.
    ''' </summary>
    Private Function TopWorkWindowHeight() As Single
        Dim LclErr As Integer
        TopWorkWindowHeight = LclErr + LclErr
    End Function
#End Region

#Region "Workspace Form"


    ''' <summary>
    ''' Resets only the image and label counters; no objects are released here.
    ''' </summary>
    Private Sub UnloadWrkspc()
        MaxImageIndex = 0

        MaxWSLabelIndex = 0
    End Sub
#End Region

#Region "Update stuff when the workspace forms get scrolled or resized"

    Private Sub UpdateAllPipeLabels()
        '***** Pipe labels
        For i As Integer = 1 To MaxPipeIndex
            ' GoPipe is used without a Nothing check, so every pipe from 1 to MaxPipeIndex must
            ' have a diagram object when this runs.
            PipeObj(i).UpdateLabel(True)
            PipeObj(i).GoPipe.InvalidateViewsResetColor()
        Next
    End Sub
#End Region

    Public Sub ChangeWorkspaceCenter(Optional ByRef TypeFlag As ObjSelectEnum = ObjSelectEnum.ObjSelectWorkspaceSelected)
        ' Only the default flag recentres the diagram on (0, 0); every other flag value does
        ' nothing.
        If TypeFlag = ObjSelectEnum.ObjSelectWorkspaceSelected Then
            FORMWorkspace.DiagramWS.RENVEVIASetCenter(AFTDiagram.RENVEVIASetCenterEnum.RENVEVIANewCenterPTF,
               New Point(0, 0))
        End If
    End Sub

    ' The extent of what is shown: the pipes' vertices, the junctions' centres and the annotations'
    ' corners.
    Private Sub MeasureExtent(PipeArr() As Integer, NumPipes As Integer, JctArr() As Integer, NumJcts As Integer, AnnotArr() As Integer,
                              NumAnnots As Integer, ByRef MinX As Single, ByRef MaxX As Single, ByRef MinY As Single, ByRef MaxY As Single)
        ' The bounds start at opposite extremes so the first point sets both Min and Max. If no
        ' object is listed, Min stays above Max, and the zoom functions' MaxX > MinX tests then
        ' leave both scales at 0.
        MinX = Single.MaxValue
        MinY = Single.MaxValue
        MaxX = Single.MinValue
        MaxY = Single.MinValue
        For i As Integer = 1 To NumPipes
            ' The index arrays are read from position 1 up to their count, matching the 1-based
            ' object arrays.
            With PipeObj(PipeArr(i))
                For v As Integer = 1 To .NumVerticies
                    MinX = Math.Min(MinX, .Xwksp(v))
                    MaxX = Math.Max(MaxX, .Xwksp(v))
                    MinY = Math.Min(MinY, .Ywksp(v))
                    MaxY = Math.Max(MaxY, .Ywksp(v))
                Next
            End With
        Next
        For i As Integer = 1 To NumJcts
            MinX = Math.Min(MinX, JctObj(JctArr(i)).CenterX)
            MaxX = Math.Max(MaxX, JctObj(JctArr(i)).CenterX)
            MinY = Math.Min(MinY, JctObj(JctArr(i)).CenterY)
            MaxY = Math.Max(MaxY, JctObj(JctArr(i)).CenterY)
        Next
        For i As Integer = 1 To NumAnnots
            With AnnotationMgr.Annotation(AnnotArr(i))
                ' An annotation's two corners may come in either order, so both are tested against
                ' each bound.
                MinX = Math.Min(MinX, Math.Min(.X1, .X2))
                MaxX = Math.Max(MaxX, Math.Max(.X1, .X2))
                MinY = Math.Min(MinY, Math.Min(.Y1, .Y2))
                MaxY = Math.Max(MaxY, Math.Max(.Y1, .Y2))
            End With
        Next
    End Sub

    ''' <summary>
    ''' Returns a zoom percentage clamped to 2..200, or 100 when the workspace holds no pipes,
    ''' junctions or annotations.
    ''' </summary>
    Public Function ZoomFitToWorkspace() As Integer
        Dim AnnotArr() As Integer
        Dim MaxY As Single
        Dim MinX As Single
        Dim MaxX As Single
        Dim MinY As Single
        Dim JctArr() As Integer
        Dim NewZoom As Integer
        Dim NumAnnots As Integer
        Dim NumJcts As Integer
        Dim NumPipes As Integer
        Dim PipeArr() As Integer
        Dim WinHeight As Single
        Dim WinWidth As Single

        ZoomFitToWorkspace = 100

        Dim ScaleY As Single
        Dim ScaleX As Single

        ' All three counts are non-negative, so a zero sum means there is nothing at all to fit.
        If MaxPipeIndex + MaxJctIndex + AnnotationMgr.NumAnnotations = 0 Then
            'Nothing to fit
        Else
            ' The arrays are allocated before being passed ByRef to the Fill routines, which
            ' return the matching visible objects and their counts.
            ReDim PipeArr(1)
            ReDim JctArr(1)
            ReDim AnnotArr(1)
            FillPipeArray(ObjSelectEnum.ObjSelectWorkspaceVisible, PipeArr, NumPipes, False, -1)
            FillJctArray(ObjSelectEnum.ObjSelectWorkspaceVisible, JctArr, NumJcts, False, -1, 0)
            FillAnnotArray(ObjSelectEnum.ObjSelectWorkspaceVisible, AnnotArr, NumAnnots)
            MeasureExtent(PipeArr, NumPipes, JctArr, NumJcts, AnnotArr, NumAnnots, MinX, MaxX, MinY, MaxY)
            With FORMWorkspace
                WinHeight = FORMWorkspace.Height
                ' The toolbox background's width is subtracted so the fit uses only the drawing
                ' area beside it.
                WinWidth = FORMWorkspace.Width - .PIC_ToolboxBckgrnd.Width
                If MaxX > MinX Then
                    ScaleX = WinWidth / (MaxX - MinX)
                End If
                If MaxY > MinY Then
                    ScaleY = WinHeight / (MaxY - MinY)
                End If
            End With
            ' The smaller scale is taken so both axes fit (an axis with no extent has scale 0 and
            ' is not counted), and 0.95 leaves a 5% margin. Example:
            ' ScaleX 1.9 and ScaleY 3 give 100*1.9*0.95 = 180.5, which CInt rounds to even, giving
            ' 180.
            If ScaleY = 0 Or ScaleX > 0 And ScaleX < ScaleY Then
                ' And binds tighter than Or, so this branch runs when ScaleY is 0, or when ScaleX
                ' is positive and smaller. When both scales are 0 (a single point, or nothing
                ' visible), this branch gives 0, which the lower clamp raises to 2.
                NewZoom = CInt(100 * ScaleX * 0.95)
            Else
                NewZoom = CInt(100 * ScaleY * 0.95)
            End If
            ' Example: a scale of 3 gives 100*3*0.95 = 285, which is capped to 200.
            If NewZoom > 200 Then
                NewZoom = 200
            End If
            If NewZoom < 2 Then
                NewZoom = 2
            End If
            ZoomFitToWorkspace = NewZoom
        End If
    End Function

    ''' <summary>
    ''' Works the same way as ZoomFitToWorkspace, but selects objects visible in the visual report
    ''' and fits them to the full FORMVisual size, with no toolbox to subtract.
    ''' </summary>
    Public Function ZoomFitToVR() As Integer
        Dim AnnotArr() As Integer
        Dim MaxY As Single
        Dim MinX As Single
        Dim MaxX As Single
        Dim MinY As Single
        Dim JctArr() As Integer
        Dim NewZoom As Integer
        Dim NumAnnots As Integer
        Dim NumJcts As Integer
        Dim NumPipes As Integer
        Dim PipeArr() As Integer
        Dim WinHeight As Single
        Dim WinWidth As Single

        ZoomFitToVR = 100

        Dim ScaleY As Single
        Dim ScaleX As Single

        If MaxPipeIndex + MaxJctIndex + AnnotationMgr.NumAnnotations = 0 Then
            'Nothing to fit
        Else
            ReDim PipeArr(1)
            ReDim JctArr(1)
            ReDim AnnotArr(1)
            FillPipeArray(ObjSelectEnum.ObjSelectVisualReportVisible, PipeArr, NumPipes, False, -1)
            FillJctArray(ObjSelectEnum.ObjSelectVisualReportVisible, JctArr, NumJcts, False, -1, 0)
            FillAnnotArray(ObjSelectEnum.ObjSelectVisualReportVisible, AnnotArr, NumAnnots)
            MeasureExtent(PipeArr, NumPipes, JctArr, NumJcts, AnnotArr, NumAnnots, MinX, MaxX, MinY, MaxY)
            With FORMVisual
                WinHeight = FORMVisual.Height
                WinWidth = FORMVisual.Width
                If MaxX > MinX Then
                    ScaleX = WinWidth / (MaxX - MinX)
                End If
                If MaxY > MinY Then
                    ScaleY = WinHeight / (MaxY - MinY)
                End If
            End With
            ' Uses the same axis choice and margin as ZoomFitToWorkspace, so the same 0-to-2 clamp
            ' case applies.
            If ScaleY = 0 Or ScaleX > 0 And ScaleX < ScaleY Then
                NewZoom = CInt(100 * ScaleX * 0.95)
            Else
                NewZoom = CInt(100 * ScaleY * 0.95)
            End If
            If NewZoom > 200 Then
                NewZoom = 200
            End If
            If NewZoom < 2 Then
                NewZoom = 2
            End If
            ZoomFitToVR = NewZoom
        End If
    End Function

#Region "Clear Initial Conditions and Close THE PROGRAM"

    ''' <summary>
    ''' Zeroes every pipe's initial flow and every junction's initial pressure and temperature, with
    ''' units set to "None". Each object's SpecialCondition is copied into its solver copy. Junction
    ''' types 9, 10 and 17 have their valve or pump state set to 0, type 21 has its valve state set
    ''' to 1, and all four have their ModelStatus cleared.
    ''' </summary>
    Public Sub ClearInitial()
        Cursor.Current = Cursors.WaitCursor
        Dim j As Integer
        Dim ResetModelStatus As Integer = 0

        '***** Pipes
        For p As Integer = 1 To MaxPipeIndex
            With PipeObj(p)
                .InitialFlow = 0
                .InitialFlowUnits = "None"
                .SpecialConditionSolver = .SpecialCondition
            End With
        Next

        '***** Junctions
        For j = 1 To MaxJctIndex
            With JctObj(j)
                .InitialPressure = 0
                .InitialPressureUnits = "None"
                .InitialTemperature = 0
                .InitialTemperatureUnits = "None"
                If .JctType = 9 Then
                    .JControlValve.ValveState = 0
                    .ModelStatus = 0
                    ResetModelStatus = -1
                ElseIf .JctType = 10 Then
                    .JCheckValve.ValveState = 0
                    .ModelStatus = 0
                    ResetModelStatus = -1
                ElseIf .JctType = 21 Then
                    .JReliefValve.ValveState = 1
                    .ModelStatus = 0
                    ResetModelStatus = -1
                ElseIf .JctType = 17 Then
                    .JPump.PumpState = 0
                    .ModelStatus = 0
                    ResetModelStatus = -1
                End If
                .SpecialConditionSolver = .SpecialCondition
            End With
        Next

        ' SetModelStatus runs once after the loop, and only if at least one junction's status was
        ' cleared.
        If ResetModelStatus <> 0 Then
            SetModelStatus(False, False, True)
        End If
        Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region "User Functions"
    'Converts error codes to error messages
    Public Function CMDialogErrorCheck(ByRef Err_Code As Integer) As String
        ' Every code falls to Case Else, so code 5, for example, gives "Unknown error (" plus
        ' ToSTR(5) plus ")."
        Select Case Err_Code
            Case Else
                CMDialogErrorCheck = "Unknown error (" & ToSTR(Err_Code) & ")."
        End Select
    End Function
#End Region

    ''' <summary>
    ''' Writes eight comma-separated fields in this order: index, number, CenterX, CenterY, JctType,
    ''' Locked, Elevation, ElevationUnits. DecomposeJctInfoString reads back only the first five.
    ''' </summary>
    Public Function ComposeJctInfoString(ByRef jct As Integer) As String

        ComposeJctInfoString = ""

        If EXE_Mode Then
            ' Errors are suppressed only in EXE_Mode; there, a failing field leaves the string as
            ' built so far. Outside EXE_Mode the error propagates to the caller.
            On Error Resume Next
        End If

        With JctObj(jct)
            ComposeJctInfoString = ToSTR(jct)
            ComposeJctInfoString += "," + ToSTR(.Number)
            ComposeJctInfoString += "," + ToSTR(.CenterX)
            ComposeJctInfoString += "," + ToSTR(.CenterY)
            ComposeJctInfoString += "," + ToSTR(.JctType)
            ComposeJctInfoString += "," + ToSTR(.Locked)
            ComposeJctInfoString += "," + ToSTR(.Elevation)
            ComposeJctInfoString += "," + .ElevationUnits
        End With

    End Function

    Public Function ComposePipeInfoString(ByRef Pipe As Integer) As String
        Dim n As Integer

        ComposePipeInfoString = ""

        If EXE_Mode Then
            On Error Resume Next
        End If
        With PipeObj(Pipe)

            ' Str, unlike the ToSTR used for the other fields, puts a leading space before a
            ' non-negative number. The layout is index, number, vertex count, then one x,y pair
            ' per vertex; two vertices give "idx,num,2,x1,y1,x2,y2".
            ComposePipeInfoString = Str(Pipe)
            ComposePipeInfoString += "," + ToSTR(.Number)
            ComposePipeInfoString += "," + ToSTR(.NumVerticies)
            For n = 1 To .NumVerticies
                ComposePipeInfoString += "," + ToSTR(.Xwksp(n))
                ComposePipeInfoString += "," + ToSTR(.Ywksp(n))
            Next n

        End With

    End Function

    ''' <summary>
    ''' Relinks objects appended by a duplicate. Junctions above OldNumJcts and pipes above
    ''' OldNumPipes are the copies. OldJunctionNumber and OldPipeNumber give, for each new index,
    ''' the number of the object it was copied from. Junctions are processed first and pipes last.
    ''' </summary>
    Private Sub ConnectObjAfterDup(ByRef OldJunctionNumber() As Integer, ByVal OldNumJcts As Integer, ByRef OldPipeNumber() As Integer, ByVal OldNumPipes As Integer)
        Dim LclErr As Integer
        Dim PriorJctIndex As Integer
        Dim JPipe(3) As Integer
        Dim ConnectCode As Integer
        Dim ok As Boolean
        Dim SetDefaults As Integer
        Dim RetVal As Boolean

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim PLoc As Integer

        '++++++++++++++++++++++++++++++++++++++++++++++++++++
        '****** Reset tag register maps
        '++++++++++++++++++++++++++++++++++++++++++++++++++++
        JctTagRegister.ResetTagIndexMap()
        ' Both tag maps are reset before any JctIndexFromTag lookup below, so lookups run against
        ' the reset maps.
        PipeTagRegister.ResetTagIndexMap()

        ' Only the newly added junctions are visited; the originals keep their connections.
        For j = OldNumJcts + 1 To MaxJctIndex

            '++++++++++++++++++++++++++++++++++++++++++++++++++++
            '****** Assume that all pipes have been copied
            '++++++++++++++++++++++++++++++++++++++++++++++++++++
            If JctObj(j).JctType = 7 Or JctObj(j).JctType = 27 Then
                'Reorder pipe numbers
                For i = 1 To 3
                    ' Looks up the source junction by its old number and takes its pipe list; if
                    ' it is not found, the copy's own list is used. The lookup repeats for each of
                    ' the three positions with the same result.
                    PriorJctIndex = JctIndexFromTag(OldJunctionNumber(j))
                    If PriorJctIndex > 0 Then
                        JPipe(i) = JctObj(PriorJctIndex).PipeNumber(i)
                    Else
                        JPipe(i) = JctObj(j).PipeNumber(i)
                    End If

                    For k = OldNumPipes + 1 To MaxPipeIndex
                        ' Matching on absolute values keeps the sign of the entry. Example: an
                        ' entry of -12 whose copied pipe has old number 12 and new number 40
                        ' becomes -40. An entry with no matching copy keeps its old number.
                        If Math.Abs(JPipe(i)) = Math.Abs(OldPipeNumber(k)) Then
                            JPipe(i) = PipeObj(k).Number * Math.Sign(JPipe(i))
                            Exit For
                        End If
                    Next k
                Next i
                ' Connections are set before ReorderPipes applies the three remapped numbers.
                ConnectCode = JctObj(j).SetConnectedPipes(True)
                ok = JctObj(j).ReorderPipes(3, JPipe)

                '++++++++++++++++++++++++++++++++++++++++++++++++++++
                '****** Otherwise hook up pipes from existing junctions:
                '++++++++++++++++++++++++++++++++++++++++++++++++++++
            ElseIf JctObj(j).SpecificJunctionType.JctHasPipeValues Then
                'Find a matching junction
                PriorJctIndex = JctIndexFromTag(OldJunctionNumber(j))
                ' When no source junction exists, junction slot 0 is destroyed, recreated with j's
                ' type and filled from j. ResetJctTypePipeValues is then called with PriorJctIndex
                ' 0.
                If PriorJctIndex = 0 Then
                    'Hookin' 'em up
                    DestroyJctObject(0, False, PLoc, True)
                    CreateJctObject("", 0, JctObj(j).JctType, False, PLoc)
                    JctObj(0).CopyMeFrom(JctObj(j), 1)
                End If
                JctObj(j).ResetJctTypePipeValues(PriorJctIndex, OldNumPipes, OldPipeNumber)
                '++++++++++++++++++++++++++++++++++++++++++++++++++++
                '****** No pipe numbers to reorder
                '++++++++++++++++++++++++++++++++++++++++++++++++++++
            Else
                ConnectCode = JctObj(j).SetConnectedPipes(True)
            End If

        Next j

        '++++++++++++++++++++++++++++++++++++++++++++++++++++
        '****** Relink the pipes
        '++++++++++++++++++++++++++++++++++++++++++++++++++++
        For i = OldNumPipes + 1 To MaxPipeIndex
            ' Pipes are linked only after every new junction has been processed.
            ConnectCode = PipeObj(i).SetConnectedJcts(True)
        Next i
    End Sub
#Region "Update Components If Object Data Modified"
    ''' <summary>
    ''' Reads the first five fields written by ComposeJctInfoString, cutting OneLine at its first
    ''' comma each time. Because OneLine is ByRef, the caller's string is consumed. Example:
    ''' "3,12,100.5,40,7,0,..." gives jct 3, number 12, left 100.5, top 40 and type 7, because Val
    ''' stops at the comma after 7. A missing comma makes InStr return 0 and Left$ get -1, which
    ''' raises an error that is suppressed only in EXE_Mode.
    ''' </summary>
    Private Sub DecomposeJctInfoString(ByRef OneLine As String, ByRef jct As Integer, ByRef JctNumber_Caption As Integer, ByRef IMG_Junction_Left As Single, ByRef IMG_Junction_Top As Single, ByRef ReadJctType As Integer)

        If EXE_Mode Then
            On Error Resume Next
        End If

        '*** Index
        jct = CInt(Val(Left$(OneLine, InStr(OneLine, ",") - 1)))
        OneLine = Right(OneLine, Len(OneLine) - InStr(OneLine, ","))
        '*** Number
        JctNumber_Caption = CInt(Val(Left$(OneLine, InStr(OneLine, ",") - 1)))
        OneLine = Right(OneLine, Len(OneLine) - InStr(OneLine, ","))

        IMG_Junction_Left = CSng(Val(Left$(OneLine, InStr(OneLine, ",") - 1)))
        OneLine = Right(OneLine, Len(OneLine) - InStr(OneLine, ","))
        IMG_Junction_Top = CSng(Val(Left$(OneLine, InStr(OneLine, ",") - 1)))
        OneLine = Right(OneLine, Len(OneLine) - InStr(OneLine, ","))
        ReadJctType = CInt(Val(OneLine))
    End Sub

    ''' <summary>
    ''' GetIntegerData and GetSingleData advance Place past each comma-separated field. The vertex
    ''' arrays are resized to NumVert and filled from position 1, so position 0 is left unset.
    ''' </summary>
    Private Sub DecomposePipeInfoString(ByRef OneLine As String, ByRef Pipe As Integer, ByRef PipeNumber_Caption As Integer, ByRef NumVert As Integer, ByRef XVert() As Single, ByRef YVert() As Single)
        Dim n As Integer
        Dim Place As Integer = 1
        Dim LclErr As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If

        GetIntegerData(OneLine, Place, sepTypeEnum.SepTypeComma, Pipe, LclErr)
        GetIntegerData(OneLine, Place, sepTypeEnum.SepTypeComma, PipeNumber_Caption, LclErr)
        GetIntegerData(OneLine, Place, sepTypeEnum.SepTypeComma, NumVert, LclErr)


        ReDim XVert(NumVert)
        ReDim YVert(NumVert)
        For n = 1 To NumVert
            GetSingleData(OneLine, Place, sepTypeEnum.SepTypeComma, XVert(n), LclErr)
            GetSingleData(OneLine, Place, sepTypeEnum.SepTypeComma, YVert(n), LclErr)
        Next n
    End Sub
#End Region

    ''' <summary>
    ''' Converts the tag to an array index and shows the tooltip only when the index lies in 1..Max.
    ''' Tags with no match, or other object types, show nothing.
    ''' </summary>
    Public Sub globalToolTipShow(objectType As objtypesEnum, ObjTag As Integer, ctl As Control, ShowDataType As PopUpConstants, ShowOutput As Boolean)
        Dim sIndex As Integer
        Select Case objectType
            Case objtypesEnum.objtypeJct
                sIndex = JctIndexFromTag(ObjTag)
                If sIndex > 0 And sIndex <= MaxJctIndex Then globalToolTipShow(JctObj(sIndex), ctl, ShowDataType, ShowOutput)
            Case objtypesEnum.objtypePipe
                sIndex = PipeIndexFromTag(ObjTag)
                If sIndex > 0 And sIndex <= MaxPipeIndex Then globalToolTipShow(PipeObj(sIndex), ctl, ShowDataType, ShowOutput)
        End Select
    End Sub
    ''' <summary>
    ''' General tooltip to show pipe.
    ''' </summary>
    ''' <param name="pipe"></param>
    ''' <param name="ctl"></param>
    ''' <param name="TypeFlag"></param>
    ''' <param name="ShowOutput"></param>
    Public Sub globalToolTipShow(pipe As CPipe, ctl As Control, TypeFlag As PopUpConstants, ShowOutput As Boolean)
        '#1 = highlight
        '#2 = show data
        '#3 = show output

        '***** Data cell
        globalToolTip.BackColor = Color.Ivory

        ' The tooltip is an outer HTML table. Without output it has one column: the title row
        ' above the data table. With output it gains a second column headed OUTPUT. The title is
        ' uppercased, with "(" replaced by "- " and ")" dropped, so "A (B)" becomes "A - B".
        ' Outside EXE_Mode the array index is appended.
        Dim sTitle As String
        Dim sData As String
        Dim sOutput As String
        Dim OutputData As List(Of String())
        Dim TitleStr As String

        Dim GrdData As List(Of String())
        sData = ToHTMLTable(FillPopupPipeData(pipe, PopUpConstants.popupSelectData, True), "1",
                                  "      style=""width:100%; border-collapse:collapse; border: 1px outset #999999"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ",
                                  " style=""vertical-align: top; horizontal-align: center; border: 1px solid #DBDBDB"" ")

        ' An empty output string later selects the one-column layout.
        If ShowOutput Then
            OutputData = FillPipeOutputPopup(pipe, PopUpConstants.popupSelectOutput)
            sOutput = ToHTMLTable(OutputData, "1",
                                 " style=""width:100%; border-collapse:collapse; border: 1px outset #999999"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ",
                                  " style=""vertical-align: top; horizontal-align: center; top; border: 1px solid #DBDBDB"" ")
        Else
            sOutput = ""
        End If

        TitleStr = "<b>" + ToUpperAFT(pipe.NumberAndName(True, 3, False)).Replace("(", "- ").Replace(")", "")
        If EXE_Mode Then
        Else
            TitleStr += "</b> (" & pipe.PipeIndex & ")"
        End If


        GrdData = New List(Of String())
        If (sOutput.Trim = "") Then
            sTitle = ""
            GrdData.Add(New String() {TitleStr})
            GrdData.Add(New String() {sData})
        Else
            sTitle = "<b>OUTPUT</b>"
            GrdData.Add(New String() {TitleStr, sTitle})
            GrdData.Add(New String() {sData, sOutput})
        End If
        ' Shown at the cursor, converted to ctl's client coordinates, for 20000 ms.
        globalToolTip.Show(ToHTMLTable(GrdData, "", "Cellpadding=""2""", "style=""vertical-align: top;"""), ctl, ctl.PointToClient(Cursor.Position), 20000)
    End Sub
    ''' <summary>
    ''' Builds the same one- or two-column layout as the pipe tooltip. When ShowOutput is set, the
    ''' junction's property-definition rows are appended to its data rows before the data table is
    ''' rendered.
    ''' </summary>
    Public Sub globalToolTipShow(jct As CJctCommon, ctl As Control, ShowDataType As PopUpConstants, ShowOutput As Boolean)
        Dim n As Integer

        '***** Data cell
        globalToolTip.BackColor = Color.Azure

        Dim data As List(Of String())
        Dim extData As List(Of String())
        Dim OutputData As String
        Dim TitleStr As String

        data = FillPopupJctData(jct, PopUpConstants.popupSelectData, True)
        If ShowOutput = True Then
            extData = FillJctPropertyDefPopup(jct, True)
        Else
            extData = New List(Of String())
        End If

        If ShowOutput = True Then
            OutputData = ToHTMLTable(FillJctOutputPopup(jct), "1", " width=""100%"" style=""width:100%; border-collapse:collapse; border: 1px outset #999999"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ",
                                 " style=""vertical-align: top; horizontal-align: center; border: 1px solid #DBDBDB"" ")
        Else
            OutputData = ""
        End If

        ' extData is an empty list when ShowOutput is False, so this loop adds nothing in that
        ' case.
        For Each r As String() In extData
            data.Add(r)
        Next

        'Now the custom data:
        TitleStr = "<b>" + ToUpperAFT(jct.NumberAndName(True, 1, False)).Replace("(", "- ").Replace(")", "")
        If EXE_Mode Then
        Else
            TitleStr += "</b> (" & jct.JctIndex & ") "
        End If

        Dim GrdData As New List(Of String())
        Dim Title As String
        If OutputData.Trim = "" Then
            Title = ""
            GrdData.Add(New String() {TitleStr})
            GrdData.Add(New String() {ToHTMLTable(data, "1", " width=""100%""     style="" border-collapse:collapse; border: 1px outset #999999"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ",
                                      " style=""vertical-align: top; horizontal-align: center; border: 1px solid #DBDBDB"" ")})
        Else
            Title = "<b>OUTPUT</b>"
            GrdData.Add(New String() {TitleStr, Title})
            GrdData.Add(New String() {ToHTMLTable(data, "1", " width=""100%""     style="" border-collapse:collapse; border: 1px outset #999999"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ",
                                      " style=""vertical-align: top; horizontal-align: center; border: 1px solid #DBDBDB"" "), OutputData})
        End If
        globalToolTip.Show(ToHTMLTable(GrdData, "", "Cellpadding=""2""", "style=""width:100%; vertical-align: top;"""), ctl, ctl.PointToClient(Cursor.Position), 20000)
    End Sub


    ''' <summary>
    ''' Creates one column per name, then copies each string array into a row by position. An array
    ''' longer than the column list raises an error; a shorter one leaves the remaining cells empty.
    ''' </summary>
    Public Function listToTable(lst As List(Of String()), ColumnNames As String()) As DataTable
        Dim dtResult As New DataTable
        For Each cn As String In ColumnNames
            Dim dc As New DataColumn(cn)
            dtResult.Columns.Add(dc)
        Next

        For Each strArr As String() In lst
            Dim dr As DataRow = dtResult.NewRow()
            For i As Integer = 0 To strArr.Length - 1
                dr(i) = strArr(i)
            Next
            dtResult.Rows.Add(dr)
        Next
        Return dtResult
    End Function
    ''' <summary>
    ''' Returns a DataSet whose first table holds the data rows and whose second holds the output
    ''' rows. The second table has no columns when ShowOutput is False.
    ''' </summary>
    Public Function ObjectData(pipe As CPipe, TypeFlag As PopUpConstants, ShowOutput As Boolean) As DataSet
        ObjectData = New DataSet

        Dim dtData As DataTable
        Dim dtOutput As DataTable

        Dim DataColumnNames As String() = New String(1) {}
        DataColumnNames(0) = "Proprty"
        DataColumnNames(1) = "Value"

        'Create data table
        dtData = listToTable(FillPopupPipeData(pipe, PopUpConstants.popupSelectData, False), DataColumnNames)

        If ShowOutput Then
            dtOutput = listToTable(FillPipeOutputPopup(pipe, PopUpConstants.popupSelectOutput), DataColumnNames)
        Else
            dtOutput = New DataTable
        End If

        ObjectData.Tables.Add(dtData)
        ObjectData.Tables.Add(dtOutput)

        Return ObjectData
    End Function

    ''' <summary>
    ''' Unlike the pipe version, the output table is always built here. ShowOutput decides only
    ''' whether the property-definition rows are added to the data table.
    ''' </summary>
    Public Function ObjectData(jct As CJctCommon, ShowDataType As PopUpConstants, ShowOutput As Boolean) As DataSet
        ObjectData = New DataSet

        Dim dtData As DataTable
        Dim dtOutput As DataTable

        Dim DataColumnNames As String() = New String(1) {}
        DataColumnNames(0) = "Property"
        DataColumnNames(1) = "Value"

        'Create data table

        Dim data = FillPopupJctData(jct, PopUpConstants.popupSelectData, False)
        If ShowOutput Then
            Dim extData = FillJctPropertyDefPopup(jct, False)
            For Each arr As String() In extData
                data.Add(arr)
            Next
        End If
        dtData = listToTable(data, DataColumnNames)
        dtOutput = listToTable(FillJctOutputPopup(jct), DataColumnNames)

        ObjectData.Tables.Add(dtData)
        ObjectData.Tables.Add(dtOutput)

        Return ObjectData
    End Function

End Module
