' Places a junction on the layout diagram from an imported pipe object (PCFObject), either as a
' committed junction or, when commit is False, only as a preview. The committed path reserves the
' next index in the shared JctObj array and gives it a free display number. It positions and draws
' the junction, then copies elevations, names and type-specific data from the source. The source
' is PCF, CNF or GIS data, or an EPANet network, chosen by FormUsage. EPANet flow and curve values
' are mapped onto this program's unit strings and scaled where the source unit has no direct
' match. The import button calls Import(True).
Imports DevExpress.XtraTab
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraCharts
Imports System.ServiceModel

Imports RENVEVIAForm
Imports PFMGENX
Imports LUIGENX
Imports SPRAYSYSDRIFTX
Partial Friend Class TransferPipeLayout_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Committing needs a type other than NONE and a non-empty centre point. Every write after
    ''' CreateJctObject targets the junction just created. Callers that only show a preview pass
    ''' commit False, and then nothing is added to JctObj.
    ''' </summary>
    Friend Sub PlaceJunction(ByVal Junctiontype As JunctionTypeEnum, ByVal pObj As PCFObject, _
                             ByVal SetNotes As Boolean, ByVal commit As Boolean)
        Dim JunctionIndex As Integer
        ' find center point
        If commit Then
            ' NONE means there is nothing to create, so the call does nothing, even when
            ' committing.
            If Junctiontype = JunctionTypeEnum.NONE Then Exit Sub
            Dim CaretLoc As System.Drawing.PointF = pObj.PCFPointCenter.pointCartesian
            ' PointF.IsEmpty is True only when X and Y are both 0, so an object centred exactly at
            ' the origin is not placed.
            If CaretLoc.IsEmpty = True Then Exit Sub

            Dim JctInitText As String
            ' MaxJctIndex is shared form state and is incremented before the object exists. The
            ' new junction's array slot is therefore always one past the previous highest index.
            MaxJctIndex += 1 ' increment to next Jct number  
            JunctionIndex = MaxJctIndex
            JctInitText = ""
            'create the junction data object and add to collection
            CreateJctObject(JctInitText, JunctionIndex, Junctiontype, False, 0)
            ' The displayed junction number comes from FindAvailJctNum and is kept apart from the
            ' array index. A reused gap in the numbering can leave Number different from
            ' JunctionIndex.
            JctObj(JunctionIndex).Number = FindAvailJctNum(MaxJctIndex)
            ' The centre must be set before LoadAndSetupJctIcon so the icon is drawn at the
            ' object's location.
            With JctObj(JunctionIndex)
                .CenterX = CaretLoc.X
                .CenterY = CaretLoc.Y
            End With
            ' now add the junction to the graph
            LoadAndSetupJctIcon(JunctionIndex, FORMWorkspace.DiagramWS, True, Nothing)
            ' The rest of the method addresses the new junction both as JctObj(JctObj.Length - 1)
            ' and as JctObj(MaxJctIndex). The writes land on the same junction only while the last
            ' array slot is the one CreateJctObject just filled.
            If SetNotes Then JctObj(JctObj.Length - 1).Notes = RemoveNotesCRLF(pObj.ToString(True), "", True) ' add PCF data to notes

            Select Case FormUsage

                Case FormUsageEnum.FormUsageENumPCF, FormUsageEnum.FormUsageENumCNF, FormUsageEnum.FormUsageENumGIS
                    ' Elevation is copied only when the source carries elevation units. An empty
                    ' unit string leaves the junction's default elevation alone.
                    If pObj.PropElevationUnits <> "" Then
                        JctObj(JctObj.Length - 1).ElevationUnits = pObj.PropElevationUnits
                        JctObj(JctObj.Length - 1).Elevation = pObj.PropElevationIn
                        ' A second (outlet) elevation is recorded only when it differs from the
                        ' inlet and is not zero. For example, In 10 and Out 0 gives one elevation
                        ' of 10, while In 10 and Out 12 sets SecondElevationUsed with ElevationOut
                        ' 12.
                        If pObj.PropElevationIn = pObj.PropElevationOut Or pObj.PropElevationOut = 0 Then
                            '   first value entered as default
                        Else
                            JctObj(JctObj.Length - 1).SecondElevationUsed = True
                            JctObj(JctObj.Length - 1).ElevationOut = pObj.PropElevationOut
                        End If
                    End If
                    ' The from-node name is the default label for every PCF, CNF and GIS junction.
                    ' PCF can replace it below.
                    JctObj(JctObj.Length - 1).Name = pObj.PCFFromNode

                    If FormUsage = FormUsageEnum.FormUsageENumPCF Then
                        ' Only a non-empty round-message text of at most 9 characters replaces the
                        ' name. A 10-character text keeps the node name.
                        If pObj.PropMessageRoundText <> "" AndAlso pObj.PropMessageRoundText.Length < 10 Then
                            JctObj(JctObj.Length - 1).Name = pObj.PropMessageRoundText
                            ' ShowNameNum 3 switches the label display mode, and UpdateJctLabel
                            ' redraws the label so the new name shows at once.
                            JctObj(JctObj.Length - 1).ShowNameNum = 3
                            JctObj(JctObj.Length - 1).UpdateJctLabel(True)
                        End If
                        ' Only bends and elbows get bend properties copied. Other PCF object types
                        ' keep the defaults from CreateJctObject.
                        If pObj.PCFObjectType = PCFObjectTypeEnum.Bend Or pObj.PCFObjectType = PCFObjectTypeEnum.Elbow Then
                            PCFSetBendProperties(JctObj(JctObj.Length - 1), pObj)
                        End If
                    End If

                    Exit Select
                Case FormUsageEnum.FormUsageENumEPA
                    ' The EPANet flow-unit option decides imperial or metric. That choice then
                    ' picks feet or meters, psi or metres of water for every EPANet junction kind
                    ' below.
                    Dim EPA_units As EPA_UnitType = EPA_GetUnitType(EPA.EPAInfo.options.Units)

                    With JctObj(JctObj.Length - 1)
                        .Name = pObj.EPAJct.Name
                        .ShowNameNum = 1

                        ' The base junction record may be absent for pumps, tanks and other kinds,
                        ' so elevation from it is guarded here.
                        If pObj.EPAJct.jct Is Nothing = False Then
                            .Elevation = CSng(pObj.EPAJct.jct.Elevation)
                            If EPA_units = EPA_UnitType.Imperial Then
                                .ElevationUnits = "feet"
                            Else
                                .ElevationUnits = "meters"
                            End If
                        End If

                        Select Case pObj.EPAJct.Type
                            Case TransferEPA_Form.EPA_JunctionTypes.Jct
                                ' A junction named "Heat Exchanger" gets no elevation, flow or
                                ' boundary data from the EPANet junction record.
                                If pObj.EPAJct.Name <> "Heat Exchanger" Then
                                    .Elevation = pObj.EPAJct.jct.Elevation
                                    If EPA_units = EPA_UnitType.Imperial Then .ElevationUnits = "feet" Else .ElevationUnits = "meters"

                                    ' For a known-flow junction the EPANet base demand becomes the
                                    ' fixed flow, with water as the fluid.
                                    If Junctiontype = JunctionTypeEnum.FLOW_KNOWN Then
                                        .JFlowKnown.FlowType = 0
                                        .JFlowKnown.Flow = pObj.EPAJct.jct.BaseDemand
                                        .JFlowKnown.FluidName = "water"
                                        Select Case EPA.EPAInfo.options.Units
                                            Case "GPM"
                                                .JFlowKnown.FlowUnits = "gal/min"
                                            Case "MGD"
                                                ' EPANet MGD is millions of gallons per day, so 0.5
                                                ' MGD becomes 500,000 gal/day.
                                                .JFlowKnown.Flow *= 1000000
                                                .JFlowKnown.FlowUnits = "gal/day"
                                            ' IMGD has no matching unit here, so the flow is
                                            ' copied unscaled and FlowUnits is left as it was.
                                            Case "IMGD" 'invalid spray flow unit
                                            Case "AFD"
                                                .JFlowKnown.FlowUnits = "acre-ft/day"
                                            Case "LPS"
                                                .JFlowKnown.FlowUnits = "liter/sec"
                                            Case "LPM"
                                                .JFlowKnown.FlowUnits = "liter/min"
                                            Case "MLD"
                                                ' MLD is millions of litres per day, converted to
                                                ' litres per hour: 1 MLD gives 1,000,000 / 24 ≈
                                                ' 41,666.7 liter/hr.
                                                .JFlowKnown.Flow = .JFlowKnown.Flow * 1000000 / 24
                                                .JFlowKnown.FlowUnits = "liter/hr"
                                            Case "CMH"
                                                .JFlowKnown.FlowUnits = "m3/hr"
                                        End Select
                                    Else
                                        ' A zero demand leaves the branch boundary flow untouched.
                                        ' Only a real demand becomes a boundary flow.
                                        If pObj.EPAJct.jct.BaseDemand <> 0 Then
                                            .JBranch.BoundaryFlowType = 0
                                            ' A demand of 3 GPM becomes a boundary flow of -3
                                            ' gal/min, because EPANet demand leaves the network
                                            ' while the boundary flow here counts inflow as
                                            ' positive.
                                            .JBranch.BoundaryFlow = CSng(-pObj.EPAJct.jct.BaseDemand) 'inflow to system is opposite sign
                                            Select Case EPA.EPAInfo.options.Units
                                                Case "GPM"
                                                    .JBranch.BoundaryFlowUnits = "gal/min"
                                                Case "MGD"
                                                    .JBranch.BoundaryFlow *= 1000000
                                                    .JBranch.BoundaryFlowUnits = "gal/day"
                                                Case "IMGD" 'invalid spray flow unit
                                                Case "AFD"
                                                    .JBranch.BoundaryFlowUnits = "acre-ft/day"
                                                Case "LPS"
                                                    .JBranch.BoundaryFlowUnits = "liter/sec"
                                                Case "LPM"
                                                    .JBranch.BoundaryFlowUnits = "liter/min"
                                                Case "MLD"
                                                    .JBranch.BoundaryFlow = .JBranch.BoundaryFlow * 1000000 / 24
                                                    .JBranch.BoundaryFlowUnits = "liter/hr"
                                                Case "CMH"
                                                    .JBranch.BoundaryFlowUnits = "m3/hr"
                                            End Select
                                        End If
                                    End If
                                End If
                            Case TransferEPA_Form.EPA_JunctionTypes.Pump
                                ' The EPANet pump name is appended to the node name, so the label
                                ' carries both.
                                .Name += " " & pObj.EPAJct.pump.Name
                                .Elevation = CSng(pObj.EPAJct.pump.Elevation)
                                If EPA_units = EPA_UnitType.Imperial Then .ElevationUnits = "feet" Else .ElevationUnits = "meters"

                                ' Without a matching pump curve no pump configuration or raw curve
                                ' data is created. The pump then keeps its defaults apart from
                                ' name, elevation and units.
                                Dim iPump As TransferEPA_Form.EPA_Curve = GetCurveFromNumber(pObj.EPAJct.pump.CurveID, EPA.EPAInfo.GetCurves())
                                If iPump Is Nothing = False Then
                                    JctObj(MaxJctIndex).JPump.PumpCategory = 0
                                    JctObj(MaxJctIndex).JPump.PumpType = 0
                                    JctObj(MaxJctIndex).JPump.AddPumpConfig()
                                    ' AddPumpConfig creates the configuration that index 1 then
                                    ' selects. The curve-fit and raw-data settings below are
                                    ' written into that configuration.
                                    JctObj(MaxJctIndex).JPump.CurrentConfig = 1
                                    JctObj(MaxJctIndex).JPump.PumpConfig(JctObj(MaxJctIndex).JPump.CurrentConfig).CurveFitType = 2 'User curve
                                    JctObj(MaxJctIndex).JPump.FlowType = 0
                                    JctObj(MaxJctIndex).JPump.PressureType = 0
                                    Dim RawDataFileRef As String
                                    Dim RawSetIndex As Integer
                                    ' FlowScale converts curve flow values to the chosen unit. It
                                    ' stays 1 except for MGD (×1,000,000, to gal/day) and MLD
                                    ' (×1,000,000/24, to liter/hr).
                                    Dim FlowScale As Double = 1
                                    Select Case EPA.EPAInfo.options.Units
                                        Case "GPM"
                                            .JPump.FlowUnits = "gal/min"
                                        Case "MGD"
                                            .JPump.FlowUnits = "gal/day"
                                            FlowScale = 1000000
                                        Case "IMGD" 'invalid spray flow unit/ pump unit
                                            ' IMGD gets a fallback unit by unit system but no flow
                                            ' scaling, so its curve flows are taken as they are.
                                            .JPump.FlowUnits = If(EPA_units = EPA_UnitType.Imperial, "gal/min", "m3/hr")
                                        Case "AFD"
                                            .JPump.FlowUnits = "acre-ft/day"
                                        Case "LPS"
                                            .JPump.FlowUnits = "liter/sec"
                                        Case "LPM"
                                            .JPump.FlowUnits = "liter/min"
                                        Case "MLD"
                                            .JPump.FlowUnits = "liter/hr"
                                            FlowScale = 1000000 / 24
                                        Case "CMH"
                                            .JPump.FlowUnits = "m3/hr"
                                    End Select
                                    ' A new raw-data set holds the pump curve. It is set up with
                                    ' three Y groups, and each point is added to the first group.
                                    RawDataFileRef = ComponentData.RawDataManager.GetNextRawDataRef
                                    RawSetIndex = ComponentData.RawDataManager.CreateRawDataSet(RawDataFileRef)
                                    ComponentData.RawDataManager(RawSetIndex).ResetNumYGroups(3)
                                    ' Curve points are copied from index 1 to the last; index 0 of
                                    ' XValues and YValues is not read. Only flow (X) is scaled;
                                    ' head (Y) is copied unchanged.
                                    For j As Integer = 1 To iPump.XValues.Length - 1
                                        ComponentData.RawDataManager(RawSetIndex).AddXYData(iPump.XValues(j) * FlowScale, iPump.YValues(j), 1, 0, False)
                                    Next j
                                    ' The raw-data set is linked to this junction's display number
                                    ' and the current scenario. Storing the same reference as
                                    ' RawDataFileName lets the pump configuration find its curve.
                                    ComponentData.RawDataManager.AddRawDataReference(RawDataFileRef, .Number, ComponentData.ScenarioMgr.CurrentNumber, 1)
                                    JctObj(MaxJctIndex).JPump.PumpConfig(JctObj(MaxJctIndex).JPump.CurrentConfig).RawDataFileName = RawDataFileRef
                                End If
                            Case TransferEPA_Form.EPA_JunctionTypes.Reservoir
                                .Name += " " & pObj.EPAJct.reservoir.Name
                                ' A reservoir becomes tank type 0 open to 1 atm, with the liquid
                                ' surface at the reservoir's fixed head.
                                .JTank.TankType = 0
                                .JTank.SurfacePressure = 1
                                .JTank.SurfacePressureUnits = "atm"
                                .JTank.LiquidElevation = CSng(pObj.EPAJct.reservoir.Head)
                                If EPA_units = EPA_UnitType.Imperial Then
                                    .JTank.LiquidElevationUnits = "feet"
                                    .JTank.DepthUnits = "feet"
                                Else
                                    .JTank.LiquidElevationUnits = "meters"
                                    .JTank.DepthUnits = "meters"
                                End If
                            Case TransferEPA_Form.EPA_JunctionTypes.Tank
                                .Name += " " & pObj.EPAJct.tank.Name
                                ' An EPANet tank becomes tank type 1 open to 1 atm.
                                .JTank.TankType = 1
                                .JTank.SurfacePressure = 1
                                .JTank.SurfacePressureUnits = "atm"
                                .JTank.TankElevationBottom = CSng(pObj.EPAJct.tank.BottomElevation)
                                If EPA_units = EPA_UnitType.Imperial Then
                                    .JTank.TankElevationBottomUnits = "feet"
                                Else
                                    .JTank.TankElevationBottomUnits = "meters"
                                End If
                                .JTank.LiquidSurfaceType = 0
                                ' EPANet gives the initial level above the tank bottom, so the
                                ' liquid elevation is bottom plus level: bottom 100 and level 10
                                ' give 110.
                                .JTank.LiquidElevation = CSng(pObj.EPAJct.tank.InitWaterLvl + pObj.EPAJct.tank.BottomElevation)
                                If EPA_units = EPA_UnitType.Imperial Then
                                    .JTank.LiquidElevationUnits = "feet"
                                Else
                                    .JTank.LiquidElevationUnits = "meters"
                                End If
                                ' With no volume-curve ID, or an ID containing ";", the tank is
                                ' treated as a cylinder. Otherwise volume data is switched on and
                                ' the curve is looked up.
                                If pObj.EPAJct.tank.CurveID.Length = 0 Or pObj.EPAJct.tank.CurveID.Contains(";") Then
                                    .JTank.UseTankVolumeData = 0
                                    ' Area is πD²/4, so a diameter of 20 gives about 314.16 square
                                    ' units.
                                    .JTank.TankArea = CSng(pObj.EPAJct.tank.Diameter * pObj.EPAJct.tank.Diameter * 3.1415927 / 4)
                                    If EPA_units = EPA_UnitType.Imperial Then
                                        .JTank.TankAreaUnits = "feet2"
                                    Else
                                        .JTank.TankAreaUnits = "meters2"
                                    End If
                                Else
                                    .JTank.UseTankVolumeData = 1
                                    Dim iTank As TransferEPA_Form.EPA_Curve = GetCurveFromNumber(pObj.EPAJct.tank.CurveID, EPA.EPAInfo.GetCurves())
                                    If iTank Is Nothing = False Then

                                    End If
                                End If
                                ' The maximum water level is used as the tank height.
                                .JTank.TankHeight = CSng(pObj.EPAJct.tank.MaxWaterLvl)
                                If EPA_units = EPA_UnitType.Imperial Then
                                    .JTank.TankHeightUnits = "feet"
                                Else
                                    .JTank.TankHeightUnits = "meters"
                                End If
                            Case TransferEPA_Form.EPA_JunctionTypes.Valve
                                .Name += " " & pObj.EPAJct.valve.Name
                                .Elevation = CSng(pObj.EPAJct.valve.Elevation)
                                If EPA_units = EPA_UnitType.Imperial Then .ElevationUnits = "feet" Else .ElevationUnits = "meters"

                                ' The EPANet valve setting goes to a different field for each
                                ' junction type: the user loss for a valve, the control value for
                                ' a control valve, and the user loss for a check valve. A relief
                                ' valve takes nothing from it.
                                Select Case Junctiontype
                                    Case JunctionTypeEnum.VALVE
                                        .JValve.LossType = 0
                                        .JValve.LossValueUser = pObj.EPAJct.valve.ValveSetting
                                    Case JunctionTypeEnum.CONTROL_VALVE
                                        .JControlValve.ControlValue = pObj.EPAJct.valve.ValveSetting
                                        ' ValveType 2 is flow control (FCV), 1 pressure sustaining
                                        ' (PSV); any other object type gives 0, pressure reducing (PRV).
                                        If pObj.PCFObjectType = PCFObjectTypeEnum.ControlValveFCV Then
                                            .JControlValve.ValveType = 2
                                        ElseIf pObj.PCFObjectType = PCFObjectTypeEnum.ControlValvePSV Then
                                            .JControlValve.ValveType = 1
                                        Else
                                            .JControlValve.ValveType = 0
                                        End If
                                    Case JunctionTypeEnum.CHECK_VALVE
                                        .JCheckValve.LossValueUser = pObj.EPAJct.valve.ValveSetting
                                    Case JunctionTypeEnum.RELIEF_VALVE
                                End Select
                            Case TransferEPA_Form.EPA_JunctionTypes.Emitter
                                ' An emitter takes its elevation from the junction record it
                                ' belongs to.
                                .Elevation = CSng(pObj.EPAJct.jct.Elevation)
                                If EPA_units = EPA_UnitType.Imperial Then
                                    .ElevationUnits = "feet"
                                Else
                                    .ElevationUnits = "meters"
                                End If
                                ' Only these two applications copy the emitter coefficient into
                                ' LossValue. The others set the sprinkler K loss type (1) and
                                ' leave LossValue unset here.
                                If GetAppNumber("") = ApplicationNumber.TransferPipeLayout Or GetAppNumber("") = ApplicationNumber.StaticMixerDesign Then
                                    .JSpray.LossValue = CSng(pObj.EPAJct.emitter.FlowCoefficient)
                                    .JSpray.LossType = 1 'sprinkler K: flow per square root of pressure, the EPANet emitter's exponent of 0.5
                                    .JSpray.SpargerHoles = 1
                                Else 'some form of conversion equation
                                    .JSpray.LossType = 1 'sprinkler K, as the EPANet emitter coefficient
                                End If

                                Select Case EPA.EPAInfo.options.Units
                                    Case "GPM"
                                        .JSpray.FlowUnits = "gal/min"
                                    Case "MGD"
                                        ' For MGD the loss value is scaled by 1,000,000 to match
                                        ' the gal/day unit. MLD and IMGD leave both the value and
                                        ' FlowUnits unchanged.
                                        .JSpray.LossValue *= 1000000
                                        .JSpray.FlowUnits = "gal/day"
                                    Case "IMGD" 'invalid spray flow unit
                                    Case "AFD"
                                        .JSpray.FlowUnits = "acre-ft/day"
                                    Case "LPS"
                                        .JSpray.FlowUnits = "liter/sec"
                                    Case "LPM"
                                        .JSpray.FlowUnits = "liter/min"
                                    Case "MLD"
                                    Case "CMH"
                                        .JSpray.FlowUnits = "m3/hr"
                                End Select
                                ' The exit pressure is 0 gauge, meaning the spray discharges to
                                ' atmosphere. Pressure units follow the unit system.
                                .JSpray.ExitPressure = 0
                                If EPA_units = EPA_UnitType.Imperial Then
                                    .JSpray.PressureUnits = "psid"
                                    .JSpray.ExitPressureUnits = "psig"
                                Else
                                    .JSpray.PressureUnits = "m H2O std."
                                    .JSpray.ExitPressureUnits = "m H2O std. (g)"
                                End If
                        End Select
                    End With
            End Select
            ' Change effects run only after all properties are set, so they see the final
            ' elevations, names and type data.
            JctChangeEffect(MaxJctIndex, False)
            ' The new junction is added to the temporary selection, so each junction placed in one
            ' import pass can be handled together afterwards.
            TempSelectedJunctions.Add(JctObj(MaxJctIndex))
        Else
            ' Preview mode draws a provisional junction only. MaxJctIndex, JctObj and the
            ' selection are left unchanged.
            AddPreviewJunction(Junctiontype, pObj)
        End If
    End Sub

    Private Sub btn_Import_Click(sender As Object, e As EventArgs) Handles btn_Import.Click
        ' The import is run with True, the same value every time the button is clicked.
        Import(True)
    End Sub


    ' Application numbers of the other products that share this import. No application number
    ' of this program is negative (GlobalMod.appNumbers), so here an EPANet emitter always takes
    ' the sprinkler-K path.
    Private Enum ApplicationNumber
        TransferPipeLayout = -1
        StaticMixerDesign = -2
    End Enum
End Class
