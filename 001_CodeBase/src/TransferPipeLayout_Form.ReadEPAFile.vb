' Converts a parsed EPANET network into PCF objects for the transfer grid, and lets the user
' change the type each grid row will be imported as. ReadEPAFile builds one object per
' junction-like entry first and keys it by junction number in a local dictionary. It then builds
' pipes whose point lists come from those junctions' centre points plus the pipe's own vertices,
' so junctions must be placed before pipes. Both phases fill the shared PCFObjs collection, which
' is finalized at the end. Editing the type column records an override on the row's object, with
' -1 meaning keep the imported type and 999 meaning None, and CheckSelections then syncs the
' diagram selection, visibility and icons, matching grid row N to TempObjects key N-1.
Imports C1.Win.C1FlexGrid

Partial Friend Class TransferPipeLayout_Form
    Inherits System.Windows.Forms.Form

#Region "Read EPANET file methods"

    ''' <summary>
    ''' Reads the specified EPANet model and populates the grid
    ''' </summary>
    ''' <param name="sFile"></param>
    ''' <remarks></remarks>
    Public Sub ReadEPAFile(sFile As String)
        ' An empty file name returns before PCFObjs is cleared, so the previous import stays in
        ' place.
        If sFile = "" Then Exit Sub
        ' Clearing first makes a re-read replace the earlier objects rather than append to them.
        PCFObjs.Clear()
        Dim List As New List(Of PCFObject)
        ' The parsed file is kept in the EPA field, and every later lookup of junctions, pipes,
        ' options and units in this method goes through it.
        EPA = New EPANetFile(sFile)
        Dim EpaCommonJcts() As TransferEPA_Form.EPA_CommonJct = EPA.EPAInfo.GetCommonJcts
        Dim EPAUnits As EPA_UnitType = EPA_GetUnitType(EPA.EPAInfo.options.Units)
        Dim ss As String
        Dim header As String
        Dim NumJcts As Integer = EpaCommonJcts.Length - 1
        Dim IntJctNumber As Integer = 0
        Dim NumPipes As Integer = EPA.EPAInfo.GetNumPipes - 1
        Dim AddedPipes As Integer = 0
        Dim FiniteTanks As Integer = 0
        Dim ErrorPipes As New List(Of String)
        Dim i As Integer
        Dim JctTyp As JunctionTypeEnum
        Dim JctPt As PointF
        Dim JunctionLocations As New SortedDictionary(Of Integer, PCFObject)
        Dim Pt As PointF
        Dim DeadEnd As Boolean
        Dim AssignedFlow As Boolean
        Dim PCF As PCFObject
        Dim PCFPoint As PCFPoint

        Try
            ' The junction array is read from index 1, so slot 0 never becomes an object.
            For i = 1 To EpaCommonJcts.Length - 1
                JctPt = New PointF(EpaCommonJcts(i).X, EpaCommonJcts(i).Y)
                Pt = New PointF(JctPt.X, JctPt.Y)
                ' Both flags are computed from the junction number against the whole model before
                ' the type is chosen, because the Jct case below depends on them.
                DeadEnd = EPA_IsDeadEnd(EpaCommonJcts(i).Number, EPA.EPAInfo)
                AssignedFlow = EPA_IsAssignedFlow(EpaCommonJcts(i).Number, EPA.EPAInfo)
                PCF = New PCFObject(PCFObjectTypeEnum.None)
                ' Maps each EPANET element kind to a junction type and a PCF object type; the two
                ' are set together so the later elevation step and the grid see a consistent pair.
                Select Case EpaCommonJcts(i).Type
                    Case TransferEPA_Form.EPA_JunctionTypes.Jct
                        If DeadEnd Then
                            ' For example, a dead-end junction with base demand 5 becomes
                            ' FLOW_KNOWN with object type AssignedPressure, while one with demand
                            ' 0 becomes a DeadEnd.
                            If EpaCommonJcts(i).jct.BaseDemand > 0 Then
                                JctTyp = JunctionTypeEnum.FLOW_KNOWN
                                PCF.PCFObjectType = PCFObjectTypeEnum.AssignedPressure
                                ' make the flow go into the assigned flow junctions
                                EPA_CheckAssignedFlowPipeDirection(EpaCommonJcts(i).Number, EPA.EPAInfo)
                            Else
                                JctTyp = JunctionTypeEnum.DEAD_END
                                PCF.PCFObjectType = PCFObjectTypeEnum.DeadEnd
                            End If
                        ElseIf AssignedFlow And EpaCommonJcts(i).jct.BaseDemand > 0 Then
                            JctTyp = JunctionTypeEnum.FLOW_KNOWN
                            PCF.PCFObjectType = PCFObjectTypeEnum.AssignedPressure
                            ' make the flow go into the assigned flow junctions
                            EPA_CheckAssignedFlowPipeDirection(EpaCommonJcts(i).Number, EPA.EPAInfo)
                        Else
                            ' Any name that contains the text "Heat Exchanger" selects the heat
                            ' exchanger type, whatever else the name holds.
                            If EpaCommonJcts(i).Name.Contains("Heat Exchanger") Then
                                JctTyp = JunctionTypeEnum.HEAT_EXCH
                                PCF.PCFObjectType = PCFObjectTypeEnum.HeatExch
                            Else
                                JctTyp = JunctionTypeEnum.BRANCH
                                PCF.PCFObjectType = PCFObjectTypeEnum.Branch
                            End If
                        End If
                    Case TransferEPA_Form.EPA_JunctionTypes.Tank
                        'modifications for XTS EPANET tank model
                        JctTyp = JunctionTypeEnum.TANK
                        PCF.PCFObjectType = PCFObjectTypeEnum.Tank
                        Dim Application As String = ""
                        ' A tank is counted toward the finite-tank warning only when the
                        ' application number matches appNumberFathom and XTSEnabled is False; it
                        ' is still imported with the Tank type either way.
                        If GetAppNumber(Application) = appNumbers.appNumberFathom And XTSEnabled = False Then
                            FiniteTanks += 1
                        End If
                    ' Reservoirs share the Tank type with tanks but are never counted as finite
                    ' tanks.
                    Case TransferEPA_Form.EPA_JunctionTypes.Reservoir
                        JctTyp = JunctionTypeEnum.TANK
                        PCF.PCFObjectType = PCFObjectTypeEnum.Tank
                    Case TransferEPA_Form.EPA_JunctionTypes.Pump
                        JctTyp = JunctionTypeEnum.PUMP
                        PCF.PCFObjectType = PCFObjectTypeEnum.Pump
                    Case TransferEPA_Form.EPA_JunctionTypes.Valve
                        'order is important here
                        Select Case EpaCommonJcts(i).valve.ValveType
                            ' Each valve subtype maps to one of three junction types:
                            ' CONTROL_VALVE for FCV, PBV, PRV and PSV, VALVE for GPV and TCV, and
                            ' CHECK_VALVE for CV. The object type is more specific for FCV, PRV
                            ' and PSV.
                            Case TransferEPA_Form.EPA_ValveTypes.FCV     'a control valve with a known flow rate
                                JctTyp = JunctionTypeEnum.CONTROL_VALVE
                                PCF.PCFObjectType = PCFObjectTypeEnum.ControlValveFCV
                            Case TransferEPA_Form.EPA_ValveTypes.GPV    'the GPV is more like a valve and the setting = loss coefficient
                                JctTyp = JunctionTypeEnum.VALVE
                                PCF.PCFObjectType = PCFObjectTypeEnum.Valve
                            Case TransferEPA_Form.EPA_ValveTypes.PBV    'a control valve with a specified pressure drop
                                JctTyp = JunctionTypeEnum.CONTROL_VALVE
                                PCF.PCFObjectType = PCFObjectTypeEnum.ControlValve
                            Case TransferEPA_Form.EPA_ValveTypes.PRV     'a control valve with a specified downstream pressure
                                JctTyp = JunctionTypeEnum.CONTROL_VALVE
                                PCF.PCFObjectType = PCFObjectTypeEnum.ControlValvePRV
                            Case TransferEPA_Form.EPA_ValveTypes.PSV    'a control valve with a specified upstream pressure
                                JctTyp = JunctionTypeEnum.CONTROL_VALVE
                                PCF.PCFObjectType = PCFObjectTypeEnum.ControlValvePSV
                            Case TransferEPA_Form.EPA_ValveTypes.TCV     'more like a valve according to EPANET tutorial where Kind = Kind * VertexSetting^2
                                JctTyp = JunctionTypeEnum.VALVE
                                PCF.PCFObjectType = PCFObjectTypeEnum.Valve
                            Case TransferEPA_Form.EPA_ValveTypes.CV
                                JctTyp = JunctionTypeEnum.CHECK_VALVE
                                PCF.PCFObjectType = PCFObjectTypeEnum.CheckValve
                        End Select
                    ' Emitters become spray objects.
                    Case TransferEPA_Form.EPA_JunctionTypes.Emitter
                        JctTyp = JunctionTypeEnum.SPRAY
                        PCF.PCFObjectType = PCFObjectTypeEnum.Spray
                End Select
                'set point data
                PCFPoint = New PCFPoint("CENTRE-POINT", 0, 0, 0, 0, "0")
                ' This single CENTRE-POINT becomes PCFPoints(0), the point the pipe phase reads to
                ' anchor pipe ends on this junction.
                PCFPoint.pointCartesian = New PointF(Pt.X, Pt.Y)
                PCF.PCFPoints.Add(PCFPoint)
                'set initial elevation here:...
                With PCF
                    ' Elevation is copied from the element's own record and labelled feet for
                    ' imperial units, meters otherwise. Reservoirs and tanks get no elevation
                    ' here.
                    Select Case EpaCommonJcts(i).Type
                        Case TransferEPA_Form.EPA_JunctionTypes.Jct
                            ' Only a name exactly equal to "Heat Exchanger" skips the elevation; a
                            ' name that merely contains it still receives one.
                            If EpaCommonJcts(i).Name <> "Heat Exchanger" Then
                                .PropElevationIn = EpaCommonJcts(i).jct.Elevation
                                If EPAUnits = EPA_UnitType.Imperial Then
                                    .PropElevationUnits = "feet"
                                Else
                                    .PropElevationUnits = "meters"
                                End If
                                ' need to modify to negative demand instead of below:
                                If JctTyp = JunctionTypeEnum.FLOW_KNOWN Then
                                    Select Case EPA.EPAInfo.options.Units
                                        Case Is = "GPM"
                                        Case Else
                                    End Select
                                End If
                            End If
                        Case TransferEPA_Form.EPA_JunctionTypes.Emitter
                            .PropElevationIn = EpaCommonJcts(i).jct.Elevation
                            If EPAUnits = EPA_UnitType.Imperial Then
                                .PropElevationUnits = "feet"
                            Else
                                .PropElevationUnits = "meters"
                            End If
                        Case TransferEPA_Form.EPA_JunctionTypes.Reservoir

                        Case TransferEPA_Form.EPA_JunctionTypes.Tank
                            'set tank init. elevation
                            ' need to figure out how currently handle tank initial elevation
                        Case TransferEPA_Form.EPA_JunctionTypes.Pump
                            .PropElevationIn = EpaCommonJcts(i).pump.Elevation
                            If EPAUnits = EPA_UnitType.Imperial Then
                                .PropElevationUnits = "feet"
                            Else
                                .PropElevationUnits = "meters"
                            End If
                        Case TransferEPA_Form.EPA_JunctionTypes.Valve
                            .PropElevationIn = EpaCommonJcts(i).valve.Elevation
                            If EPAUnits = EPA_UnitType.Imperial Then
                                .PropElevationUnits = "feet"
                            Else
                                .PropElevationUnits = "meters"
                            End If
                    End Select
                End With
                IntJctNumber += 1
                'update originaltype for PCFInput file
                PCF.PCFOriginalType = GetEPANETOriginalTypeString(EpaCommonJcts(i))
                PCF.EPAJct = EpaCommonJcts(i)
                PCFObjs.Add(PCF)
                ' A repeated junction number still adds a grid object, but the dictionary keeps
                ' the first one. For example, two entries numbered 7 both appear in the grid,
                ' while every pipe touching 7 attaches to the first one's coordinates.
                If JunctionLocations.ContainsKey(EpaCommonJcts(i).Number) Then
                    Continue For
                End If
                JunctionLocations.Add(EpaCommonJcts(i).Number, PCF)
            Next
            ' The warning is shown at most once per session state, because
            ' DisplayFiniteTankWarning is cleared right after this check.
            If FiniteTanks > 0 And DisplayFiniteTankWarning Then
                ss = Trim(Str(FiniteTanks)) & " finite volume tank(s) were found in the EPANET model, which are only supported in AFT Fathom with the XTS Module enabled. The tank(s) will be imported as reservoir(s)." & vbCrLf & vbCrLf & "To utilize finite volume tanks in AFT Fathom, please enable the XTS Module and re-import this model."
                ShowMessage(ss, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
            ' This flag is only cleared when the junction loop finishes without an exception.
            DisplayFiniteTankWarning = False
        Catch ex As System.Exception
            ' An exception here stops junction placement part way, and the pipe phase still runs
            ' against whatever junctions were stored in the dictionary.
            ShowMessage(ex, Me, "EPANET import encountered an error while placing junctions.")
        End Try

        ' then add the pipes
        Try
            ' Pipes are built only after every junction has been placed, because their end points
            ' are read from the junction dictionary.
            For Each pipe As TransferEPA_Form.EPA_Pipe In EPA.EPAInfo.GetPipes
                ' Null entries in the pipe array are skipped without being counted or reported.
                If pipe Is Nothing Then Continue For
                Dim PCFobj As New PCFObject(PCFObjectTypeEnum.Pipe)
                PCFobj.PCFOriginalType = "Pipe"
                ' need to redesign the file format to allow a pipe with vertices
                If pipe.Status <> TransferEPA_Form.EPA_PipeStatus.CV Then
                    Dim UpstreamNum As Integer = pipe.UpstreamNumber
                    Dim DownstreamNum As Integer = pipe.DownstreamNumber
                    ' A zero end number means the pipe cannot be anchored; the pipe is recorded in
                    ' ErrorPipes, MaxPipeIndex is reduced by one, and the pipe is not added.
                    If UpstreamNum = 0 Then
                        ErrorPipes.Add(pipe.Name & " has no upstream junction or the junction does not exist")
                        MaxPipeIndex -= 1
                        Continue For
                    ElseIf DownstreamNum = 0 Then
                        ErrorPipes.Add(pipe.Name & " has no downstream junction or the junction does not exist")
                        MaxPipeIndex -= 1
                        Continue For
                    End If
                    Dim UpstreamNumIndex As Integer = -1
                    Dim DownstreamNumIndex As Integer = -1
                    ' Linear search for both end junctions' array positions, used only to read
                    ' their reversal flags; the search stops once both are found, and an index
                    ' stays -1 if its number is absent.
                    For x = 1 To EpaCommonJcts.Length - 1
                        If EpaCommonJcts(x).Number = pipe.UpstreamNumber Then
                            UpstreamNumIndex = x
                        End If
                        If EpaCommonJcts(x).Number = pipe.DownstreamNumber Then
                            DownstreamNumIndex = x
                        End If
                        If UpstreamNumIndex > 0 AndAlso DownstreamNumIndex > 0 Then
                            Exit For
                        End If
                    Next
                    If JunctionLocations.ContainsKey(UpstreamNum) Then
                        Dim ptstart As PointF = JunctionLocations(UpstreamNum).PCFPoints(0).pointCartesian
                        Dim pointPCFtemp As PCFPoint

                        Dim ptvertice As PointF
                        pointPCFtemp = New PCFPoint("END-POINT", 0, 0, 0, 0, "0")
                        pointPCFtemp.pointCartesian = ptstart
                        PCFobj.PCFPoints.Add(pointPCFtemp)
                        ' If either end junction carries a reversed assigned-flow flag, the
                        ' interior vertices are added in reverse order. For example, vertices
                        ' 1,2,3 are added as 3,2,1, while the first point stays on the upstream
                        ' junction and the last on the downstream junction.
                        If (UpstreamNumIndex > 0 AndAlso EpaCommonJcts(UpstreamNumIndex).AssignedFlowDirectionReversed) Or (DownstreamNumIndex > 0 AndAlso EpaCommonJcts(DownstreamNumIndex).AssignedFlowDirectionReversed) Then
                            ' Vertex arrays are read from index 1, like the junction array, so
                            ' slot 0 is never used.
                            For i = pipe.vertices.Length - 1 To 1 Step -1
                                ptvertice = New PointF(pipe.vertices(i).X, pipe.vertices(i).Y)
                                pointPCFtemp = New PCFPoint("END-POINT", 0, 0, 0, 0, "0")
                                pointPCFtemp.pointCartesian = ptvertice
                                PCFobj.PCFPoints.Add(pointPCFtemp)
                            Next
                        Else
                            For i = 1 To pipe.vertices.Length - 1
                                ptvertice = New PointF(pipe.vertices(i).X, pipe.vertices(i).Y)
                                pointPCFtemp = New PCFPoint("END-POINT", 0, 0, 0, 0, "0")
                                pointPCFtemp.pointCartesian = ptvertice
                                PCFobj.PCFPoints.Add(pointPCFtemp)
                            Next
                        End If
                        ' Exceptions while adding the closing point are swallowed, so such a pipe
                        ' keeps only its start point and vertices.
                        Try
                            ' Zero was rejected above, so this else branch runs only for a
                            ' negative downstream number, which closes the pipe back on its
                            ' upstream point.
                            If DownstreamNum > 0 Then
                                ' A downstream number missing from the dictionary leaves the pipe
                                ' without a closing point, but the pipe is still added.
                                If JunctionLocations.ContainsKey(DownstreamNum) Then
                                    Dim ptend As PointF = JunctionLocations(DownstreamNum).PCFPoints(0).pointCartesian
                                    Dim pointPCFEnd As PCFPoint
                                    pointPCFEnd = New PCFPoint("END-POINT", 0, 0, 0, 0, "0")
                                    pointPCFEnd.pointCartesian = ptend
                                    PCFobj.PCFPoints.Add(pointPCFEnd)
                                End If
                            Else
                                If JunctionLocations.ContainsKey(UpstreamNum) Then
                                    Dim ptend As PointF = JunctionLocations(UpstreamNum).PCFPoints(0).pointCartesian
                                    Dim pointPCFEnd As PCFPoint
                                    pointPCFEnd = New PCFPoint("END-POINT", 0, 0, 0, 0, "0")
                                    pointPCFEnd.pointCartesian = ptend
                                    PCFobj.PCFPoints.Add(pointPCFEnd)
                                End If
                            End If
                        Catch ex As System.Exception

                        End Try
                    Else
                        Continue For
                    End If
                    AddedPipes += 1
                End If
                ' Every pipe that reaches here, including CV pipes with no points, keeps its
                ' source record and is added to the shared collection.
                PCFobj.EPAPipe = pipe
                PCFObjs.Add(PCFobj)
            Next
        Catch ex As System.Exception
            ' An exception stops the pipe loop, and the pipes added before it remain in PCFObjs.
            ShowMessage(ex, Me, "")
        End Try

        'FinalizePCFProperties
        PCFObjs.FinalizePFCProperties()

    End Sub

#End Region

#Region "Temp object form"
    ''' <summary>
    ''' Runs after any cell edit and turns a change in the type column into an override on the row's
    ''' object. Row 0 is the header and is ignored, but the selection is refreshed on every edit.
    ''' </summary>
    Private Sub grdPCFObjects_AfterEdit(sender As Object, e As RowColEventArgs) Handles grdPCFObjects.AfterEdit
        If grdPCFObjects.Row > 0 Then
            If e.Col = 3 Then  ' Was the object type changed?
                Dim PCF As PCFObject = CType(grdPCFObjects.RowData(grdPCFObjects.Row), PCFObject)
                ' Spaces are removed from the displayed text so a label such as "Check Valve"
                ' matches the "CheckValve" case.
                Dim sType As String = grdPCFObjects.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, grdPCFObjects.Row, 3).ToString.Replace(" ", "")
                ' Each choice stores the matching junction type as the override, and resets it to
                ' -1 when the chosen type equals the imported type so that nothing is changed.
                ' GeneralComponent, Orifice and Venturi have no imported counterpart and always
                ' keep the override. Pipe always sets -1.
                Select Case sType
                    Case "Pipe"
                        PCF.PCFObjectTypeOverride = -1
                    Case "Bend"
                        PCF.PCFObjectTypeOverride = JunctionTypeEnum.ELBOW
                        ' Bend resets for either an imported Bend or an imported Elbow, since both
                        ' map to ELBOW.
                        If PCF.PCFObjectType = PCFObjectTypeEnum.Bend Or PCF.PCFObjectType = PCFObjectTypeEnum.Elbow Then PCF.PCFObjectTypeOverride = -1
                    Case "Branch"
                        PCF.PCFObjectTypeOverride = JunctionTypeEnum.BRANCH
                        If PCF.PCFObjectType = PCFObjectTypeEnum.Branch Then PCF.PCFObjectTypeOverride = -1
                    Case "CheckValve"
                        PCF.PCFObjectTypeOverride = JunctionTypeEnum.CHECK_VALVE
                        If PCF.PCFObjectType = PCFObjectTypeEnum.CheckValve Then PCF.PCFObjectTypeOverride = -1
                    Case "ControlValve"
                        PCF.PCFObjectTypeOverride = JunctionTypeEnum.CONTROL_VALVE
                        If PCF.PCFObjectType = PCFObjectTypeEnum.ControlValve Then PCF.PCFObjectTypeOverride = -1
                    Case "DeadEnd"
                        PCF.PCFObjectTypeOverride = JunctionTypeEnum.DEAD_END
                        If PCF.PCFObjectType = PCFObjectTypeEnum.DeadEnd Then PCF.PCFObjectTypeOverride = -1
                    Case "GeneralComponent"
                        PCF.PCFObjectTypeOverride = JunctionTypeEnum.GENCOMP
                    Case "HeatExchanger"
                        PCF.PCFObjectTypeOverride = JunctionTypeEnum.HEAT_EXCH
                        If PCF.PCFObjectType = PCFObjectTypeEnum.HeatExch Then PCF.PCFObjectTypeOverride = -1
                    Case "Orifice"
                        PCF.PCFObjectTypeOverride = JunctionTypeEnum.ORIFICE
                    Case "Pump"
                        PCF.PCFObjectTypeOverride = JunctionTypeEnum.PUMP
                        If PCF.PCFObjectType = PCFObjectTypeEnum.Pump Then PCF.PCFObjectTypeOverride = -1
                    Case "AreaChange"
                        PCF.PCFObjectTypeOverride = JunctionTypeEnum.AREA_CHANGE
                        If PCF.PCFObjectType = PCFObjectTypeEnum.Reducer Then PCF.PCFObjectTypeOverride = -1
                    Case "Spray"
                        PCF.PCFObjectTypeOverride = JunctionTypeEnum.SPRAY
                        If PCF.PCFObjectType = PCFObjectTypeEnum.Spray Then PCF.PCFObjectTypeOverride = -1
                    Case "Tank"
                        PCF.PCFObjectTypeOverride = JunctionTypeEnum.TANK
                        If PCF.PCFObjectType = PCFObjectTypeEnum.Tank Then PCF.PCFObjectTypeOverride = -1
                    Case "Tee"
                        PCF.PCFObjectTypeOverride = JunctionTypeEnum.TEE_AND_WYE
                        If PCF.PCFObjectType = PCFObjectTypeEnum.Tee Then PCF.PCFObjectTypeOverride = -1
                    Case "Valve"
                        PCF.PCFObjectTypeOverride = JunctionTypeEnum.VALVE
                        If PCF.PCFObjectType = PCFObjectTypeEnum.Valve Then PCF.PCFObjectTypeOverride = -1
                    Case "ReliefValve"
                        PCF.PCFObjectTypeOverride = JunctionTypeEnum.RELIEF_VALVE
                        If PCF.PCFObjectType = PCFObjectTypeEnum.ReliefValve Then PCF.PCFObjectTypeOverride = -1
                    Case "Venturi"
                        PCF.PCFObjectTypeOverride = JunctionTypeEnum.VENTURI
                    Case "AssignedPressure"
                        PCF.PCFObjectTypeOverride = JunctionTypeEnum.PRESSURE_KNOWN
                        If PCF.PCFObjectType = PCFObjectTypeEnum.AssignedPressure Then PCF.PCFObjectTypeOverride = -1
                    Case "None"
                        ' 999 is a sentinel outside the named junction types that CheckSelections
                        ' reads as "show no icon".
                        PCF.PCFObjectTypeOverride = CType(999, JunctionTypeEnum)
                    Case Else
                        ' Any text not listed above falls back to a branch override.
                        PCF.PCFObjectTypeOverride = JunctionTypeEnum.BRANCH
                End Select
                ' Update the new change
                grdPCFObjects_RowColChange(grdPCFObjects, Nothing)
            End If
            grdPCFObjects.EndUpdate()
        End If
        ' Selection update code
        CheckSelections()
    End Sub

    'Updates the grid from the DiagramWS selection collection
    Public Sub CheckSelections()
        ' Rebuilds the diagram selection from the grid's check column and refreshes pipe
        ' visibility and junction icons from each row's override. Grid row N corresponds to
        ' TempObjects key N-1 because row 0 is the header.
        Dim N As Integer

        ' Reset selection
        FORMWorkspace.DiagramWS.Selection.Clear()
        ' Look at each row
        For N = 1 To grdPCFObjects.Rows - 1
            ' Is the box checked?
            If grdPCFObjects.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, N, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                ' Selection is cleared first and rebuilt only from currently checked rows, so
                ' unchecked rows drop out.
                SelectTempObject(N - 1)
            End If
            Dim p As PCFObject = TryCast(grdPCFObjects.RowData(N), PCFObject)
            If p Is Nothing Then Continue For
            Try
                ' An imported pipe stays visible only while it keeps its own type; any override
                ' hides it.
                If p.PCFObjectType = PCFObjectTypeEnum.Pipe Then
                    If p.PCFObjectTypeOverride = -1 Then
                        CType(TempObjects(N - 1), TempPipe).Visible = True
                    Else
                        CType(TempObjects(N - 1), TempPipe).Visible = False
                    End If
                Else
                    ' With no override the original junction icon is restored, and that path first
                    ' checks that a temporary object exists for the row.
                    If p.PCFObjectTypeOverride = -1 Then
                        If TempObjects.ContainsKey(N - 1) Then
                            Dim junctionType As JunctionTypeEnum = CType(TempObjects(N - 1), TempJct).OriginalJunctionType
                            CType(TempObjects(N - 1), TempJct).Image = Junction_Mod.GetJunctionIcon(junctionType, ToolboxData(junctionType).UserDefaultIcon, ToolboxData(junctionType).UserDefaultRotation, System.Drawing.Color.LightGreen, False)
                        End If
                    ElseIf p.PCFObjectTypeOverride = CType(999, JunctionTypeEnum) Then
                        ' The None sentinel removes the icon entirely.
                        CType(TempObjects(N - 1), TempJct).Image = Nothing
                    Else
                        ' Any other override draws the icon of the chosen junction type, using its
                        ' toolbox defaults and the same light green tint as the restored icon.
                        CType(TempObjects(N - 1), TempJct).Image = Junction_Mod.GetJunctionIcon(p.PCFObjectTypeOverride, ToolboxData(p.PCFObjectTypeOverride).UserDefaultIcon, ToolboxData(p.PCFObjectTypeOverride).UserDefaultRotation, System.Drawing.Color.LightGreen, False)
                    End If
                End If

            Catch ex As System.Exception
                'dont know in what instance this seems to happen yet....
            End Try
        Next
        ' Make sure the new colors appear
        grdPCFObjects.Invalidate()
    End Sub
#End Region

End Class
