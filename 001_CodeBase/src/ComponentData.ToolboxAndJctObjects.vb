' Sets the toolbox's default position, icon and color for each junction type, and builds junction
' objects from model-file lines, filing each one both in JctObj and in an array for its type. It
' also rewrites junction and pipe data lines, connects every junction and pipe and checks that
' each is defined, and walks a pipe path upstream. Further helpers read or replace tags and names
' in raw data strings and map between type numbers, display names and preferred units.
' ToolboxData, JctObj, PipeObj and NumberOfComponentTypes are shared module state.
' LoadToolboxColors overwrites only the user colors that LoadToolboxPrefDefaults sets, so it must
' run after it. Option Compare Text makes string "=" tests ignore case.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Module ComponentData


    ''' <summary>
    ''' Resets toolbox entries 1 to 29 to built-in defaults, then copies those defaults into the
    ''' user fields, which discards any user choices for those entries. A non-empty defaultcolor
    ''' becomes the color of every listed type. An empty one lets each type use its own fallback,
    ''' such as Lime for CONTROL_VALVE or Cyan for TANK.
    ''' </summary>
    Friend Sub LoadToolboxPrefDefaults(ByVal defaultcolor As Color)
        ' Only enum values 1 through 29 are visited, so a junction type numbered outside that
        ' range gets no toolbox defaults here.
        For Index As Integer = 1 To 29
            With ToolboxData(Index)
                ' Reservoir is kept only by indexes that fall through to Case Else; every listed
                ' case replaces it.
                .AFTDefaultIcon = FamilyIconType.Reservoir
                Select Case Index
                    Case JctTypeEnum.AREA_CHANGE
                        .AFTPosition = CDFLocPositionConstants.AREACHANGE_POSITION
                        .AFTDefaultIcon = FamilyIconType.DiamondCompressor
                        ' Example: with Color.Empty this entry becomes Gainsboro; with Color.Blue
                        ' it becomes Blue, as do all the other listed types.
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Gainsboro
                    Case JctTypeEnum.BRANCH
                        .AFTPosition = CDFLocPositionConstants.BRANCH_POSITION
                        .AFTDefaultIcon = FamilyIconType.Hourglass
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Gainsboro
                    Case JctTypeEnum.CHECK_VALVE
                        .AFTPosition = CDFLocPositionConstants.CHECK_VALVE_POSITION
                        .AFTDefaultIcon = FamilyIconType.DiamondCompressor
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Gainsboro
                    Case JctTypeEnum.CONTROL_VALVE
                        .AFTPosition = CDFLocPositionConstants.CONTROL_VALVE_POSITION
                        .AFTDefaultIcon = FamilyIconType.StarBurst
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Lime
                    Case JctTypeEnum.DEADEND
                        .AFTPosition = CDFLocPositionConstants.DEADEND_POSITION
                        .AFTDefaultIcon = FamilyIconType.DiamondCompressor
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Gainsboro
                    Case JctTypeEnum.ELBOW
                        .AFTPosition = CDFLocPositionConstants.ELBOW_POSITION
                        .AFTDefaultIcon = FamilyIconType.DiamondCompressor
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Gainsboro
                    Case JctTypeEnum.FLOWKNOWN
                        .AFTPosition = CDFLocPositionConstants.INITIALFLOW_POSITION
                        .AFTDefaultIcon = FamilyIconType.LiftedRectangle
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.NavajoWhite
                    Case JctTypeEnum.GENERAL_COMPONENT
                        .AFTPosition = CDFLocPositionConstants.GENERALCOMP_POSITION
                        .AFTDefaultIcon = FamilyIconType.DiamondCompressor
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Gainsboro
                    Case JctTypeEnum.HEAT_EXCHANGER
                        .AFTPosition = CDFLocPositionConstants.HEATEXCHANGER_POSITION
                        .AFTDefaultIcon = FamilyIconType.RectanglePushPin
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Red
                    Case JctTypeEnum.JET_PUMP
                        .AFTPosition = CDFLocPositionConstants.JETPUMP_POSITION
                        .AFTDefaultIcon = FamilyIconType.HashMarksTerminator
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Gainsboro
                    Case JctTypeEnum.ORIFICE
                        .AFTPosition = CDFLocPositionConstants.ORIFICE_POSITION
                        .AFTDefaultIcon = FamilyIconType.DiamondCompressor
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Gainsboro
                    Case JctTypeEnum.PRESSUREKNOWN
                        .AFTPosition = CDFLocPositionConstants.INITIALPRESSURE_POSITION
                        .AFTDefaultIcon = FamilyIconType.Polygon
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.DarkBlue
                    Case JctTypeEnum.PUMP
                        .AFTPosition = CDFLocPositionConstants.PUMP_POSITION
                        .AFTDefaultIcon = FamilyIconType.CircleWithTriangle
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Yellow
                    Case JctTypeEnum.RELIEF_VALVE
                        .AFTPosition = CDFLocPositionConstants.RELIEFVALVE_POSITION
                        .AFTDefaultIcon = FamilyIconType.DiamondCompressor
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Gainsboro
                    Case JctTypeEnum.TANK
                        .AFTPosition = CDFLocPositionConstants.TANK_POSITION
                        .AFTDefaultIcon = FamilyIconType.Tank
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Cyan
                    Case JctTypeEnum.SCREEN
                        .AFTPosition = CDFLocPositionConstants.SCREEN_POSITION
                        .AFTDefaultIcon = FamilyIconType.DiamondCompressor
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Gainsboro
                    Case JctTypeEnum.SPRAY_DISCHARGE
                        .AFTPosition = CDFLocPositionConstants.SPRAY_POSITION
                        .AFTDefaultIcon = FamilyIconType.AsteriskWithCenterCircle
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Gainsboro
                    Case JctTypeEnum.TEE_WYE
                        .AFTPosition = CDFLocPositionConstants.TEE_POSITION
                        .AFTDefaultIcon = FamilyIconType.DiamondCompressor
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Gainsboro
                    Case JctTypeEnum.THREE_WAY_VALVE
                        .AFTPosition = CDFLocPositionConstants.THREE_WAY_VALVE_POSITION
                        .AFTDefaultIcon = FamilyIconType.DiamondCompressor
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Gainsboro
                    Case JctTypeEnum.VALVE
                        .AFTPosition = CDFLocPositionConstants.VALVE_POSITION
                        .AFTDefaultIcon = FamilyIconType.DiamondCompressor
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Gainsboro
                    Case JctTypeEnum.VENTURI
                        .AFTPosition = CDFLocPositionConstants.VENTURI_POSITION ' Changed 20Dec2011 so that this is the regular position, not the display priority position. As currently processed the position should be the regular position which is 15.
                        .AFTDefaultIcon = FamilyIconType.DiamondCompressor
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Gainsboro
                    Case JctTypeEnum.SEPARATOR
                        .AFTPosition = CDFLocPositionConstants.SEPARATOR_POSITION
                        .AFTDefaultIcon = FamilyIconType.DiamondCompressor
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Gainsboro
                    Case JctTypeEnum.VOLBALANCE_SOURCE_SINK
                        .AFTPosition = CDFLocPositionConstants.VOLBALANCE_POSITION
                        .AFTDefaultIcon = FamilyIconType.HashMarksTerminator
                        If Not defaultcolor.IsEmpty Then .AFTDefaultColor = defaultcolor Else .AFTDefaultColor = Color.Gainsboro
                    ' Unlisted indexes get only the default position. AFTDefaultColor is not
                    ' assigned for them, so whatever value they already hold is copied into
                    ' UserDefaultColor below.
                    Case Else
                        .AFTPosition = CDFLocPositionConstants.DEFAULT_POSITION
                End Select
                .AFTDefaultRotation = 0
                ' The user fields mirror the AFT defaults just chosen, so the toolbox starts out
                ' showing the built-in values.
                .Position = .AFTPosition
                .UserDefaultIcon = .AFTDefaultIcon
                .UserDefaultRotation = .AFTDefaultRotation
                .UserDefaultColor = .AFTDefaultColor
            End With
        Next Index
        ' Only BRANCH has its shortcut button and label switched on. The other entries' shortcut
        ' flags are not touched here and keep their earlier values.
        ToolboxData(JctTypeEnum.BRANCH).ShowShortcutButton = True
        ToolboxData(JctTypeEnum.BRANCH).ShowShortcutLabel = True
    End Sub


    ''' <summary>
    ''' Overwrites only UserDefaultColor for entries 1 to 29 with a single color and leaves the AFT
    ''' defaults alone. An empty color becomes White. c is passed ByVal, so the caller's value is
    ''' unchanged.
    ''' </summary>
    Friend Sub LoadToolboxColors(ByVal c As Color)
        If c.IsEmpty Then c = Color.White
        For Index As Integer = (1) To (29) ' Changed 1Nov2007
            With ToolboxData(Index)
                .UserDefaultColor = c
            End With
        Next Index
    End Sub


    ''' <summary>
    ''' Parses the junction type from the front of WholeLine, or uses the caller's JctTypeFromString
    ''' when the line is empty. It then makes sure JctObj spans MaxJctIndex and creates or reuses
    ''' the object at JctIndex. For JctIndex above 0 it appends that same object to the array for
    ''' its type, and finally stamps the index, type index, icon fields and scenario name.
    ''' </summary>
    Friend Sub CreateJctObject( _
     ByRef WholeLine As String, _
     ByRef JctIndex As Integer, _
     ByRef JctTypeFromString As Integer, _
     ByRef OnlyJctType As Boolean, _
     ByRef ErrFlag As Integer)
        ' Gets called by ReadJunctionData and ReadOnlyJctTypes

        Dim NullInt As Integer = 0
        ' The integer read from the first field of the line is written into JctTypeFromString. A
        ' non-zero ErrFlag leaves before any array is resized.
        Dim TempPos As Integer = 0
        ' With an empty line nothing is parsed, and JctTypeFromString must already hold the type.
        If String.IsNullOrEmpty(WholeLine) Then
            ' Pull JctIndex off from calling module
        Else
            ModelFileRead_Mod.GetIntegerData(WholeLine, TempPos, NullInt, JctTypeFromString, ErrFlag)
            If ErrFlag Then Exit Sub
        End If

        ' ReDim Preserve keeps existing objects. JctIndex must not exceed MaxJctIndex, or the
        ' accesses that follow are out of range.
        ReDim Preserve JctObj(MaxJctIndex)
        ' When OnlyJctType is True the slot is reused, so it must already hold an object;
        ' otherwise InitializeJctType is called on Nothing.
        If Not OnlyJctType Then JctObj(JctIndex) = New CJctCommon

        ' Initialize a few variables tha may be used in the ExtrasDelimitedString
        JctObj(JctIndex).InitializeJctType(JctTypeFromString)
        ' If JctIndex = 0 then ReadAreas is filling inactive areas after the model file has been read and loaded. Therefore there are no new components to load because this is the first step. They were loaded with the model file.
        ' This sub is entered twice for active areas.  On the first read it is entered with OnlyJctType = True.  It is then called again the second time with Jct Index = 0 until all areas are active. The second time through the components are loaded into arrays
        Dim typenum As Integer
        ' JctIndex 0 skips counting and per-type filing, so typenum stays 0 and JctTypeIndex
        ' becomes 0.
        If JctIndex > 0 Then 'changed 4Jun2008 since the test if not inactive area variable can get screwed up.
            ' Each call with JctIndex above 0 adds one to the type's count. Example: reading a
            ' third TANK makes the count 3, JctTank is resized to 3 and JctTank(3) gets the
            ' object. Registering the same junction twice would count it twice.
            NumberOfComponentTypes(JctTypeFromString) += 1
            typenum = NumberOfComponentTypes(JctTypeFromString)
            ' Types with no case here, such as JET_PUMP or SEPARATOR, are still counted and given
            ' a JctTypeIndex but are stored in no per-type array.
            Select Case JctTypeFromString
                Case JctTypeEnum.AREA_CHANGE
                    ' Counts start at 1, so element 0 of each per-type array is never filled by
                    ' this code.
                    ReDim Preserve JctAreaChange(typenum)
                    ' The per-type entry and JctObj(JctIndex) are the same CJctCommon object,
                    ' so a change through either one shows in both.
                    JctAreaChange(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.BRANCH
                    ReDim Preserve JctBranch(typenum)
                    JctBranch(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.CHECK_VALVE
                    ReDim Preserve JctCheckValve(typenum)
                    JctCheckValve(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.CONTROL_VALVE
                    ReDim Preserve JctControlValve(typenum)
                    JctControlValve(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.DEADEND
                    ReDim Preserve JctDeadEnd(typenum)
                    JctDeadEnd(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.ELBOW
                    ReDim Preserve JctElbow(typenum)
                    JctElbow(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.FLOWKNOWN
                    ReDim Preserve JctFlowKnown(typenum)
                    JctFlowKnown(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.GENERAL_COMPONENT
                    ReDim Preserve JctGenComp(typenum)
                    JctGenComp(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.HEAT_EXCHANGER
                    ReDim Preserve JctHeatExch(typenum)
                    JctHeatExch(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.ORIFICE
                    ReDim Preserve JctOrifice(typenum)
                    JctOrifice(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.PRESSUREKNOWN
                    ReDim Preserve JctPressureKnown(typenum)
                    JctPressureKnown(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.PUMP
                    ReDim Preserve JctPump(typenum)
                    JctPump(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.RELIEF_VALVE
                    ReDim Preserve JctReliefValve(typenum)
                    JctReliefValve(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.TANK
                    ReDim Preserve JctTank(typenum)
                    JctTank(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.SCREEN
                    ReDim Preserve JctScreen(typenum)
                    JctScreen(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.SPRAY_DISCHARGE
                    ReDim Preserve JctSpray(typenum)
                    JctSpray(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.TEE_WYE
                    ReDim Preserve JctTeeWye(typenum)
                    JctTeeWye(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.THREE_WAY_VALVE
                    ReDim Preserve JctThreeWayValve(typenum)
                    JctThreeWayValve(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.VALVE
                    ReDim Preserve JctValve(typenum)
                    JctValve(typenum) = JctObj(JctIndex)
                Case JctTypeEnum.VENTURI
                    ReDim Preserve JctVenturi(typenum)
                    JctVenturi(typenum) = JctObj(JctIndex)
            End Select
        End If

        ' Set JctIndex and Initialize a few other variables that will be used by other subroutines
        JctObj(JctIndex).JctIndex = JctIndex
        ' JctTypeIndex is the position of this object in its per-type array, which lets the object
        ' find its own entry there.
        JctObj(JctIndex).JctTypeIndex = typenum

        With JctObj(JctIndex)
            ' Both icon fields are reset to -1 on every call, including the OnlyJctType pass, so
            ' any values on a reused object are replaced.
            .IconIndex = -1
            .IconRotation = -1
        End With

        ' The object records the scenario path that is current at the moment it is created.
        JctObj(JctIndex).ScenarioName = ScenarioMgr.CurrentPathName

    End Sub
    ''' <summary>
    ''' Replaces every "True" with "-1" and every "False" with "0" anywhere in the line, text fields
    ''' included. Example: "4,True,False" becomes "4,-1,0". String.Replace is case-sensitive
    ''' whatever Option Compare says, so "true" is left as it is.
    ''' </summary>
    Friend Function ConvertA2PipeDataLine(ByVal OrigDataLine As String) As String
        Dim NewDataLine As String
        NewDataLine = OrigDataLine

        NewDataLine = NewDataLine.Replace("True", "-1")
        NewDataLine = NewDataLine.Replace("False", "0")

        Return NewDataLine
    End Function


    ''' <summary>
    ''' Applies the same Boolean rewrite as the pipe version, then reads the first two integer
    ''' fields as the junction type and the tag. It maps the type through ConvertA2JctType and
    ''' rebuilds the line with the mapped type, the tag and the fixed fields 6 and 0 ahead of the
    ''' remaining text.
    ''' </summary>
    Friend Function ConvertA2JctDataLine(ByVal OrigDataLine As String) As String
        Dim NewDataLine As String
        NewDataLine = OrigDataLine

        NewDataLine = NewDataLine.Replace("True", "-1")
        NewDataLine = NewDataLine.Replace("False", "0")

        Dim iOrigJunctionType As Integer = 0
        ' iPos is 1-based, and each GetIntegerData call moves it past the field it reads, ready
        ' for the next read.
        Dim iPos As Integer = 1
        Dim ipNWJunctionType As Integer = 0
        Dim iJunctionTag As Integer = 0
        Dim iSepType As sepTypeEnum = sepTypeEnum.SepTypeComma
        Dim iErrFlag As Integer
        ModelFileRead_Mod.GetIntegerData(NewDataLine, iPos, iSepType, iOrigJunctionType, iErrFlag)
        ipNWJunctionType = ConvertA2JctType(iOrigJunctionType)
        ModelFileRead_Mod.GetIntegerData(NewDataLine, iPos, iSepType, iJunctionTag, iErrFlag)

        ' The tail comes from RightX with iPos - 2, where iPos has advanced past the type and tag
        ' fields. Example: "1,7,..." becomes "2,7,6,0" followed by that tail.
        NewDataLine = CommonStrings.ToSTR(ipNWJunctionType) & "," & CommonStrings.ToSTR(iJunctionTag) & ",6,0" & CommonStrings.RightX(NewDataLine, iPos - 2)
        ' The mapped type is passed to AllJctTypeObj.SetInternalToJctType with True, and its
        ' return code overwrites the parse flag.
        iErrFlag = AllJctTypeObj.SetInternalToJctType(ipNWJunctionType, True)

        ' The removal runs only when "Steam (Simplified)" appears, and then every " (Simplified)"
        ' is taken out, so "Steam (Simplified)" reads "Steam".
        If NewDataLine.IndexOf("Steam (Simplified)") >= 0 Then NewDataLine = CommonStrings.ReplaceStringWithString(NewDataLine, " (Simplified)", "", False)

        Return NewDataLine
    End Function
    ''' <summary>
    ''' Swaps the first three type numbers in a cycle (1 to 2, 2 to 3, 3 to 1), moves 16 to 17 and
    ''' 17 to 20, and returns every other value unchanged. An incoming 17 therefore leaves as 20,
    ''' not 17.
    ''' </summary>
    Private Function ConvertA2JctType(ByRef OrigJctType As Integer) As Integer
        Select Case OrigJctType
            Case 1
                Return 2
            Case 2
                Return 3
            Case 3
                Return 1
            Case 4 To 15
                Return OrigJctType
            Case 16
                Return 17
            Case 17
                Return 20
            Case Else
                Return OrigJctType
        End Select
    End Function
    ''' <summary>
    ''' Suspends diagram redraws, has each junction find its pipes and then each pipe find its
    ''' junctions, checks that everything is defined, and then restores the status text and redraws.
    ''' A status update shows every 200th item when FastCheck is set, otherwise every 50th. Example:
    ''' with 400 junctions and FastCheck set, it shows 50% at junction 200 and 100% at junction 400.
    ''' </summary>
    Friend Sub AutoConnectAll(ByRef FastCheck As Boolean, Optional ByVal FromLoad As Boolean = False)
        FORMWorkspace.DiagramWS.BeginUpdate()

        Dim jj As Integer
        Dim JctIndex As Integer
        Dim PipeIndex As Integer
        Dim ErrorCode As Integer = 0

        For JctIndex = 1 To MaxJctIndex
            If (JctIndex Mod (If(FastCheck, 200, 50))) = 0 Then FORMMDI.displayStatus("Connecting Junctions (" & FormatNumber(JctIndex / MaxJctIndex * 100, 0) & "%)")
            ' ErrorCode is overwritten on each pass, so after the loops it holds only the last
            ' object's result.
            ErrorCode = JctObj(JctIndex).SetConnectedPipes(FastCheck, FromLoad)
        Next JctIndex
        For PipeIndex = 1 To MaxPipeIndex
            If (PipeIndex Mod (If(FastCheck, 200, 50))) = 0 Then FORMMDI.displayStatus("Connecting Pipes (" & FormatNumber(PipeIndex / MaxPipeIndex * 100, 0) & "%)")
            ErrorCode = PipeObj(PipeIndex).SetConnectedJcts(FastCheck, FromLoad)
        Next PipeIndex

        ' The Boolean result is stored in an Integer, so True becomes -1.
        jj = AutoDefineAll()

        ' SetModelDefinedStatus(0, True) runs whatever AutoDefineAll returned.
        SetModelDefinedStatus(0, True)
        FORMMDI.displayStatus(ScenarioMgr.CurrentPathName)

        FORMWorkspace.DiagramWS.EndUpdate()

        Exit Sub

    End Sub


    ''' <summary>
    ''' Returns True only when every pipe and every junction reports defined, and True for a model
    ''' with no objects. It does not stop at the first undefined object, so the defined check runs
    ''' on every pipe and junction. IsJctDefined counts as defined when it returns a non-zero value.
    ''' </summary>
    Friend Function AutoDefineAll() As Boolean


        Dim PipeIndex As Integer
        Dim JctIndex As Integer
        Dim Defined As Boolean
        AutoDefineAll = True
        For PipeIndex = 1 To MaxPipeIndex
            With PipeObj(PipeIndex)
                Defined = .IsPipeDefined(False, False)
                If Not Defined Then AutoDefineAll = False
            End With
        Next PipeIndex

        For JctIndex = 1 To MaxJctIndex
            With JctObj(JctIndex)
                Defined = (.IsJctDefined(False, False) <> 0)
                If Not Defined Then AutoDefineAll = False
            End With
        Next JctIndex

    End Function


    ''' <summary>
    ''' Starting from AnchorPipe, walks upstream through junctions that have exactly two pipes and
    ''' are not tanks, moving each time onto the junction's other pipe. It stops at a junction with
    ''' any other pipe count, at a tank, at a pipe end with tag 0, or on returning to the anchor.
    ''' FirstJct is a junction tag when a loop closes but a junction index when the walk stops at a
    ''' junction. It is 0 at an open end or when AnchorPipe is 0.
    ''' </summary>
    Friend Sub FirstPipeInPath(ByRef AnchorPipe As Integer, ByRef FirstPipe As Integer, ByRef FirstJct As Integer)
        ' Does the exact opposite of the LastPipeInPath Subroutine

        Dim TempUpJct As Integer
        ' AnchorJctIndex holds the tag of the junction just entered. The next pipe is left through
        ' whichever of its ends is not that junction.
        Dim AnchorJctIndex As Integer
        Dim CurrentPipe As Integer = AnchorPipe
        Dim FirstJctIndex As Integer

        Select Case CurrentPipe

            Case 0
                FirstPipe = 0
                FirstJct = 0
            Case Else

                TempUpJct = PipeObj(CurrentPipe).UpstreamJctLabel
                AnchorJctIndex = TempUpJct
                Select Case TempUpJct

                    Case 0
                        FirstPipe = CurrentPipe
                        FirstJct = 0
                    Case Else
                        ' From here on TempUpJct holds an index into JctObj, not a tag.
                        TempUpJct = JctIndexFromTag(TempUpJct)

                        Do Until JctObj(TempUpJct).NumberOfPipes <> 2 Or JctObj(TempUpJct).JctType = JctTypeEnum.TANK

                            ' FirstJctIndex holds a pipe index: the junction's first pipe, with
                            ' the sign of its stored number dropped. Example: a junction with
                            ' pipes 5 and -7 entered from pipe 5 moves on to pipe 7.
                            FirstJctIndex = PipeIndexFromTag(Math.Abs(JctObj(TempUpJct).PipeNumber(1)))

                            If FirstJctIndex = CurrentPipe Then
                                CurrentPipe = PipeIndexFromTag(Math.Abs(JctObj(TempUpJct).PipeNumber(2)))
                            Else
                                CurrentPipe = FirstJctIndex
                            End If

                            ' Coming back to the anchor means the path forms a closed loop.
                            ' Stopping here prevents the walk from going round forever.
                            If CurrentPipe = AnchorPipe Then
                                FirstPipe = CurrentPipe
                                FirstJct = PipeObj(CurrentPipe).DownstreamJctLabel
                                Exit Sub
                            End If

                            ' Pipes along a path may point either way. Taking the end that is not
                            ' the junction just left keeps the walk moving away from it. Example:
                            ' if pipe 7's upstream tag equals the junction just left, its
                            ' downstream tag is used instead.
                            TempUpJct = PipeObj(CurrentPipe).UpstreamJctLabel
                            If TempUpJct = AnchorJctIndex Then TempUpJct = PipeObj(CurrentPipe).DownstreamJctLabel
                            AnchorJctIndex = TempUpJct
                            Select Case TempUpJct

                                ' A tag of 0 means this end of the pipe has no junction, so the
                                ' current pipe is the first one in the path.
                                Case 0

                                    FirstPipe = CurrentPipe
                                    FirstJct = 0
                                    Exit Sub

                                Case Else

                            End Select

                            TempUpJct = JctIndexFromTag(TempUpJct)

                        Loop

                        FirstPipe = CurrentPipe
                        FirstJct = TempUpJct


                End Select
        End Select


    End Sub
    ''' <summary>
    ''' Compares the name against the display text of types 1 to 29 in order. The function name
    ''' doubles as the loop variable, so Exit Function returns the matching number. Under Option
    ''' Compare Text, "tank" matches "Tank". A name that matches nothing, or a type numbered above
    ''' 29, returns NO_TYPE. Display names such as "Bend" must be used, not enum names.
    ''' </summary>
    Friend Function GetJctTypeFromName(ByRef JctTypeName As String) As Integer
        ' In EXE_Mode any runtime error is skipped and execution goes on at the next statement.
        If EXE_Mode Then On Error Resume Next

        ' Loop through if the name doesnt match the current search
        ' Stop when it has gone through all the existing junctions with no match

        For GetJctTypeFromName = 1 To 29
            If JctTypeName = JunctionTypeText(GetJctTypeFromName) Then Exit Function
        Next GetJctTypeFromName

        Return JctTypeEnum.NO_TYPE

    End Function
    ''' <summary>
    ''' Replaces the first field of a junction line (ObjType 2) or the second field of a pipe line
    ''' (ObjType 1) with NewTag, and changes the string in place. Example: junction "12,Pump,..."
    ''' with NewTag 40 becomes "40,Pump,...", and pipe "3,12,14,..." becomes "3,40,14,...". Any
    ''' other ObjType leaves the string unchanged.
    ''' </summary>
    Friend Sub ChangeObjTagOnString(ByRef ObjType As Integer, ByRef DataString As String, ByVal NewTag As Integer)
        ' This subroutine is designed to change the junction tag of a junction or pipe based on a string value. The change is made to
        ' the junction or pipe properties and then the whole line is passed back as a string to Windows.
        ' Added 9May2001 for the Reconfigure Tags function

        If EXE_Mode Then On Error Resume Next

        Dim RepStartIndex As Integer
        Dim RepEndIndex As Integer
        Dim sepIndex As Integer = 0
        RepStartIndex = 1

        Select Case ObjType

            Case 2 ' For Junctions only reconfigure the first thing in the string

                ' If the separator is missing, IndexOf returns -1 and Substring throws. Under
                ' EXE_Mode the assignment is then skipped and the string stays as it was.
                RepEndIndex = DataString.IndexOf(CommonStrings.GetSepTypeCharacter(sepIndex))
                DataString = NewTag.ToString & DataString.Substring(RepEndIndex)

            Case 1 ' For pipes only reconfigure the second thing in the string

                ' The slice keeps everything up to and including the first separator and resumes
                ' at the second separator, so only the second field is replaced.
                RepStartIndex = DataString.IndexOf(CommonStrings.GetSepTypeCharacter(sepIndex))
                RepEndIndex = DataString.IndexOf(CommonStrings.GetSepTypeCharacter(sepIndex), RepStartIndex + 1)
                DataString = DataString.Substring(0, RepStartIndex + 1) & NewTag.ToString & DataString.Substring(RepEndIndex)

        End Select

    End Sub
    ''' <summary>
    ''' Returns the first field for a junction line or the second for a pipe line, converted to an
    ''' integer. Example: junction "DELETED,12,..." yields 12, and pipe "3,12,..." yields 12.
    ''' </summary>
    Friend Function GetObjTag(ByRef ObjType As Integer, ByRef DataString As String) As Integer
        If EXE_Mode Then On Error Resume Next

        ' This function gets the ObjectTag (for pipes the UpstreamJctTag) from the data string (so that no temporary objects
        ' must be created which take up window handles.

        Dim TempValue As String
        Dim TempPos As Integer
        Dim sepIndex As Integer = 0

        TempPos = 1
        ' "DELETED" is seven characters. Starting at position 9 skips it and the separator after
        ' it, so the first real field is read. The StartsWith check is case-sensitive.
        If DataString.StartsWith("DELETED") Then  'Changed 1Apr2011
            TempPos = 9
        Else
            TempPos = 1
        End If
        Dim ErrFlag As Integer
        Call ModelFileRead_Mod.GetStringData(DataString, TempPos, sepIndex, TempValue, ErrFlag, True)

        Select Case ObjType

            Case 2 ' For Junctions only relabel the first thing in the string Changed 1Apr2011

            Case 1 ' For pipes only relabel the second thing in the string

                Call ModelFileRead_Mod.GetStringData(DataString, TempPos, sepIndex, TempValue, ErrFlag, True)

        End Select

        Return CInteger(TempValue, False)

    End Function
    ''' <summary>
    ''' Reads fields in sequence and returns the last one read, trimmed. Tracing the reads: a
    ''' junction line gives its second field, a pipe line gives its fifth field, and a pipe line
    ''' marked DELETED gives the third field after the prefix. Any other ObjType gives the second
    ''' field.
    ''' </summary>
    Friend Function GetObjName(ByRef ObjType As Integer, ByRef DataString As String) As String
        ' This function gets the Object Name (for pipes the UpstreamJctName) from the data string (so that no temporary objects
        ' must be created which take up window handles.

        Dim ObjName As String = ""
        If EXE_Mode Then On Error Resume Next

        Dim TempPos As Integer
        Dim sepIndex As Integer = 0
        TempPos = 1
        Dim ErrFlag As Integer
        Dim LocalDeleted As Boolean
        If DataString.StartsWith("DELETED") Then  'Changed 1Apr2011
            TempPos = 9
            LocalDeleted = True
        Else
            TempPos = 1
            LocalDeleted = False
        End If
        Call ModelFileRead_Mod.GetStringData(DataString, TempPos, sepIndex, ObjName, ErrFlag, True)

        ' For pipes this extra read comes before the Select Case and adds to the reads done there.
        If ObjType = 1 Then Call ModelFileRead_Mod.GetStringData(DataString, TempPos, sepIndex, ObjName, ErrFlag, True)

        Select Case ObjType

            Case 2 ' For Junctions only reconfigure the first thing in the string Changed 1Apr2011

            Case 1 ' For pipes only reconfigure the second thing in the string

                ' A deleted pipe line skips these two reads, so its name is taken two fields
                ' earlier than in a live pipe line.
                If Not LocalDeleted Then
                    Call ModelFileRead_Mod.GetStringData(DataString, TempPos, sepIndex, ObjName, ErrFlag, True)
                    Call ModelFileRead_Mod.GetStringData(DataString, TempPos, sepIndex, ObjName, ErrFlag, True)
                End If

        End Select

        Call ModelFileRead_Mod.GetStringData(DataString, TempPos, sepIndex, ObjName, ErrFlag, True)
        Return ObjName.Trim

    End Function


    ''' <summary>
    ''' Maps a flow type to its trimmed preferred unit text, or to "None" for NoFlowType. Any other
    ''' value falls off the end and returns Nothing.
    ''' </summary>
    Friend Function GetPreferredFlowUnits(ByRef LocalFlowType As Integer) As String ' Created 14Feb2008
        Select Case LocalFlowType
            Case FlowType.MassFlowType
                Return ParameterData.PreferredUnits(PreferredUnitsEnum.CONST_PREFERRED_MASSFLOW_UNITS).Trim
            Case FlowType.VolumeFlowType
                Return ParameterData.PreferredUnits(PreferredUnitsEnum.CONST_PREFERRED_VOLUMEFLOW_UNITS).Trim
            Case FlowType.MolarFlowType
                Return ParameterData.PreferredUnits(PreferredUnitsEnum.CONST_PREFERRED_MOLARFLOW_UNITS).Trim
            Case FlowType.NoFlowType
                Return "None"
        End Select
    End Function
    ''' <summary>
    ''' For absolute pressure, Differential is ignored. For gauge pressure, it chooses between the
    ''' differential and the gauge unit text. Any other pressure type returns Nothing.
    ''' </summary>
    Friend Function GetPreferredPressureUnits(ByRef LocalPressureType As Integer, Optional ByRef Differential As Boolean = False) As String ' Changed 4Jul2012 to allow for pressure drop units
        Select Case LocalPressureType
            Case PressureType.AbsolutePressure
                Return ParameterData.PreferredUnits(PreferredUnitsEnum.CONST_PREFERRED_ABSPRESSURE_UNITS).Trim
            Case PressureType.GaugePressure
                If Differential Then
                    Return ParameterData.PreferredUnits(PreferredUnitsEnum.CONST_PREFERRED_DIFFPRESSURE_UNITS).Trim
                Else
                    Return ParameterData.PreferredUnits(PreferredUnitsEnum.CONST_PREFERRED_GAUGEPRESSURE_UNITS).Trim
                End If
        End Select
    End Function
    ''' <summary>
    ''' Gives the display name for a junction type, and Nothing for an unlisted one.
    ''' GetJctTypeFromName matches against these strings, so renaming one changes which names can be
    ''' looked up. ELBOW shows as "Bend", FLOWKNOWN as "Assigned Flow" and PUMP as "Compressor/Fan".
    ''' </summary>
    Friend Function JunctionTypeText(ByVal JctType As Integer) As String
        If EXE_Mode Then On Error Resume Next

        Select Case JctType
            Case JctTypeEnum.AIRVALVE : Return "Air Valve"
            Case JctTypeEnum.AREA_CHANGE : Return "Area Change"
            Case JctTypeEnum.BRANCH : Return "Branch"
            Case JctTypeEnum.CHECK_VALVE : Return "Check Valve"
            Case JctTypeEnum.CONTROL_VALVE : Return "Control Valve"
            Case JctTypeEnum.DEADEND : Return "Dead End"
            Case JctTypeEnum.ELBOW : Return "Bend"
            Case JctTypeEnum.FLOWKNOWN : Return "Assigned Flow"
            Case JctTypeEnum.GAS_ACCUMULATOR : Return "Gas Accumulator"
            Case JctTypeEnum.GENERAL_COMPONENT : Return "General Component"
            Case JctTypeEnum.LIQUID_ACCUMULATOR : Return "Liquid Accumulator"
            Case JctTypeEnum.HEAT_EXCHANGER : Return "Heat Exchanger"
            Case JctTypeEnum.JET_PUMP : Return "Jet Pump"
            Case JctTypeEnum.RELIEF_VALVE : Return "Relief Valve"
            Case JctTypeEnum.ORIFICE : Return "Orifice"
            Case JctTypeEnum.PRESSUREKNOWN : Return "Assigned Pressure"
            Case JctTypeEnum.PUMP : Return "Compressor/Fan"
            Case JctTypeEnum.TANK : Return "Tank"
            Case JctTypeEnum.SCREEN : Return "Screen"
            Case JctTypeEnum.SPRAY_DISCHARGE : Return "Spray Discharge"
            Case JctTypeEnum.SURGE_TANK : Return "Surge Tank"
            Case JctTypeEnum.TEE_WYE : Return "Tee or Wye"
            Case JctTypeEnum.THREE_WAY_VALVE : Return "Three Way Valve"
            Case JctTypeEnum.VALVE : Return "Valve"
            Case JctTypeEnum.VENTURI : Return "Venturi"
            Case JctTypeEnum.VOLBALANCE_SOURCE_SINK : Return "Volume Balance"
            Case JctTypeEnum.SEPARATOR : Return "Separator" ' Added 21Jun2010 for A2
            Case JctTypeEnum.WEIR : Return "Weir" ' Added 27Sep2010 for A2
            Case JctTypeEnum.TURBINE : Return "Turbine" 'Added 18Aug2011 for Turbine
        End Select

    End Function
End Module
