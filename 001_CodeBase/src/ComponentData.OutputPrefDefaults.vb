' Builds factory-default output and parameter preferences. For each output table, the routine
' scans a catalog array of parameters and uses each parameter's AppDefault value as its display
' position. It then packs the chosen parameters, in position order, into the matching DisplayOrder
' array of the OutputStyle record passed by reference, and hands the catalog, its size, the new
' order and its count to SetOutputParamDisplayStatus. The second routine writes fixed values
' straight into the shared ParameterData record, taking the elevation units from that record's own
' preferred units and two settings from GeneralPref.
Option Strict Off
Option Explicit On

Partial Module ComponentData

    ''' <summary>
    ''' Fills the default column order and units for one output table, or for all of them when OutputType
    ''' is objtypeBoth. The general settings at the end are written only for objtypeBoth with
    ''' LoadGeneral set. ParameterData and TransientControl must already be loaded, because they are
    ''' read here.
    ''' </summary>
    Friend Sub LoadOutputPrefDefaults(ByRef LocalUDT As OutputStyle, Optional ByRef OutputType As objtypesEnum = objtypesEnum.objtypeBoth, Optional ByRef LoadGeneral As Boolean = True)
        '----------------------------------------------------------------------------------
        ' Purpose: Load Output Default Preferences
        ' Outputs:
        ' Inputs: OutputStyle, pipe or jct, flag to fill general output settings
        '----------------------------------------------------------------------------------

        Dim ParamID() As Integer
        ' Units is indexed by display position, like ParamID, and holds either the default unit
        ' string from GetDefaultUnits or "None" for a parameter without units.
        Dim Units() As String
        ' NumParam has two jobs in each block: first it counts the qualifying parameters so the
        ' record's array can be sized, then it is reset and used as the write index while packing.
        Dim NumParam As Integer
        Dim i As Integer
        ' These two colors are used only in the general section, where they are passed to
        ' SetGridHeaderColorDefaults and then read back.
        Dim HeaderColor As System.Drawing.Color
        Dim FixedColColor As System.Drawing.Color

        'Pipe
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypePipe Then
            'Find Number of Parameters to Display
            NumParam = 0
            ' ParamID maps a display position to a catalog index, the reverse of AppDefault. A
            ' fresh ReDim zeroes it, so a 0 later means no parameter claimed that position. The
            ' bound equals the catalog size, so an AppDefault must lie from 1 to 196 to be stored.
            ReDim ParamID(0 To 196)
            ReDim Units(0 To 196)
            For i = 1 To 196
                With PipeOutputParams(i)
                    ' A parameter joins the defaults only with a positive AppDefault and a
                    ' DisplayStatus of zero or more. For example, an AppDefault of 0 leaves a
                    ' parameter out even if its DisplayStatus is 0.
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        NumParam = NumParam + 1
                        ' If two parameters share an AppDefault, the later index overwrites the
                        ' earlier one. The first pass still counts both, but the second pass finds
                        ' only the survivor.
                        ParamID(.AppDefault) = i
                        If .UsesUnits Then
                            ' GetDefaultUnits receives the parameter's unit type together with the
                            ' unit system and SI default from ParameterData, which is why
                            ' ParameterData must be filled first.
                            Units(.AppDefault) = GetDefaultUnits(.UnitType, ParameterData.UnitSystem, ParameterData.SIDefault)
                        Else
                            Units(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next i
            'Assign Parameters to Arrays
            ReDim LocalUDT.DisplayOrderPipe(0 To NumParam)
            ' The ReDim above has no Preserve, so any earlier pipe order is discarded. Element 0
            ' keeps its default values, and real entries start at index 1.
            NumParam = 0
            ' Walking positions from 1 upward packs the order and closes gaps. For example, if
            ' catalog items 7 and 3 hold positions 1 and 4, they become entries 1 and 2, with item
            ' 7 first.
            For i = 1 To 196
                If ParamID(i) > 0 Then
                    NumParam = NumParam + 1
                    LocalUDT.DisplayOrderPipe(NumParam).ParamID = ParamID(i)
                    LocalUDT.DisplayOrderPipe(NumParam).OutputDisplayUnits = Units(i)
                    ' GridColumn is cleared for each default entry, so no column assignment
                    ' carries over from an earlier layout.
                    LocalUDT.DisplayOrderPipe(NumParam).GridColumn = 0
                End If
            Next i
            ' The stored count is the number of filled positions. It equals the first-pass count
            ' unless positions collided, in which case the array's upper bound can exceed it.
            LocalUDT.NumPipeParamsUsed = NumParam
            ' This call comes last in the block because it receives both the finished order array
            ' and its count.
            SetOutputParamDisplayStatus(PipeOutputParams, 196, LocalUDT.DisplayOrderPipe, LocalUDT.NumPipeParamsUsed)
        End If
        'Jct
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeJct Then
            'Find Number of Parameters to Display
            NumParam = 0
            ' The junction block follows the same two-pass packing over a 69-entry catalog, so a
            ' junction AppDefault must fall from 1 to 69.
            ReDim ParamID(0 To 69)
            ReDim Units(0 To 69)
            For i = 1 To 69
                With JctOutputParams(i)
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        NumParam = NumParam + 1
                        ParamID(.AppDefault) = i
                        If .UsesUnits Then
                            Units(.AppDefault) = GetDefaultUnits(.UnitType, ParameterData.UnitSystem, ParameterData.SIDefault)
                        Else
                            Units(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next i
            'Assign Parameters to Arrays
            ReDim LocalUDT.DisplayOrderJct(0 To NumParam)
            ' Positions are read in ascending order, so DisplayOrderJct entry 1 is the parameter
            ' whose AppDefault is smallest.
            NumParam = 0
            For i = 1 To 69
                If ParamID(i) > 0 Then
                    NumParam = NumParam + 1
                    LocalUDT.DisplayOrderJct(NumParam).ParamID = ParamID(i)
                    LocalUDT.DisplayOrderJct(NumParam).OutputDisplayUnits = Units(i)
                    LocalUDT.DisplayOrderJct(NumParam).GridColumn = 0
                End If
            Next i
            LocalUDT.NumJctParamsUsed = NumParam
            ' The junction count and order are set just above, before they are passed here.
            SetOutputParamDisplayStatus(JctOutputParams, 69, LocalUDT.DisplayOrderJct, LocalUDT.NumJctParamsUsed)
        End If
        'Pump
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypePumpSummary Then
            'Find Number of Parameters to Display
            NumParam = 0
            ' The pump summary catalog has 55 entries. A bound of 55 here keeps ParamID and Units
            ' sized to the same positions that AppDefault may take.
            ReDim ParamID(0 To 55)
            ReDim Units(0 To 55)
            For i = 1 To 55
                With PumpSumOutputParams(i)
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        NumParam = NumParam + 1
                        ParamID(.AppDefault) = i
                        If .UsesUnits Then
                            Units(.AppDefault) = GetDefaultUnits(.UnitType, ParameterData.UnitSystem, ParameterData.SIDefault)
                        Else
                            Units(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next i
            'Assign Parameters to Arrays
            ReDim LocalUDT.DisplayOrderPumpSum(0 To NumParam)
            ' The packed count restarts at zero for this table, independent of the pipe and
            ' junction counts left in NumParam.
            NumParam = 0
            For i = 1 To 55
                If ParamID(i) > 0 Then
                    NumParam = NumParam + 1
                    LocalUDT.DisplayOrderPumpSum(NumParam).ParamID = ParamID(i)
                    LocalUDT.DisplayOrderPumpSum(NumParam).OutputDisplayUnits = Units(i)
                    LocalUDT.DisplayOrderPumpSum(NumParam).GridColumn = 0
                End If
            Next i
            LocalUDT.NumPumpSumParamsUsed = NumParam
            SetOutputParamDisplayStatus(PumpSumOutputParams, 55, LocalUDT.DisplayOrderPumpSum, LocalUDT.NumPumpSumParamsUsed)
        End If
        'Valve
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeValveSummary Then
            'Find Number of Parameters to Display
            NumParam = 0
            ' The valve summary uses 26 positions. The fresh ReDim clears any ParamID values left
            ' from the pump pass.
            ReDim ParamID(0 To 26)
            ReDim Units(0 To 26)
            For i = 1 To 26
                With ValveSumOutputParams(i)
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        NumParam = NumParam + 1
                        ParamID(.AppDefault) = i
                        If .UsesUnits Then
                            Units(.AppDefault) = GetDefaultUnits(.UnitType, ParameterData.UnitSystem, ParameterData.SIDefault)
                        Else
                            Units(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next i
            'Assign Parameters to Arrays
            ReDim LocalUDT.DisplayOrderValveSum(0 To NumParam)
            ' Only positions that some valve parameter claimed are copied, so unused positions
            ' from 1 to 26 leave no empty entries.
            NumParam = 0
            For i = 1 To 26
                If ParamID(i) > 0 Then
                    NumParam = NumParam + 1
                    LocalUDT.DisplayOrderValveSum(NumParam).ParamID = ParamID(i)
                    LocalUDT.DisplayOrderValveSum(NumParam).OutputDisplayUnits = Units(i)
                    LocalUDT.DisplayOrderValveSum(NumParam).GridColumn = 0
                End If
            Next i
            LocalUDT.NumValveSumParamsUsed = NumParam
            SetOutputParamDisplayStatus(ValveSumOutputParams, 26, LocalUDT.DisplayOrderValveSum, LocalUDT.NumValveSumParamsUsed)
        End If
        'Hex
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeHexSummary Then
            'Find Number of Parameters to Display
            NumParam = 0
            ' The heat exchanger summary uses a 22-entry catalog, with the same position rules as
            ' the blocks above.
            ReDim ParamID(0 To 22)
            ReDim Units(0 To 22)
            For i = 1 To 22
                With HexSumOutputParams(i)
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        NumParam = NumParam + 1
                        ParamID(.AppDefault) = i
                        If .UsesUnits Then
                            Units(.AppDefault) = GetDefaultUnits(.UnitType, ParameterData.UnitSystem, ParameterData.SIDefault)
                        Else
                            Units(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next i
            'Assign Parameters to Arrays
            ReDim LocalUDT.DisplayOrderHexSum(0 To NumParam)
            ' With no qualifying parameters, the array is sized 0 To 0, this loop writes nothing,
            ' and the stored count becomes 0.
            NumParam = 0
            For i = 1 To 22
                If ParamID(i) > 0 Then
                    NumParam = NumParam + 1
                    LocalUDT.DisplayOrderHexSum(NumParam).ParamID = ParamID(i)
                    LocalUDT.DisplayOrderHexSum(NumParam).OutputDisplayUnits = Units(i)
                    LocalUDT.DisplayOrderHexSum(NumParam).GridColumn = 0
                End If
            Next i
            LocalUDT.NumHexSumParamsUsed = NumParam
            SetOutputParamDisplayStatus(HexSumOutputParams, 22, LocalUDT.DisplayOrderHexSum, LocalUDT.NumHexSumParamsUsed)
        End If

        'Tank
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeTankSummary Then
            'Find Number of Parameters to Display
            NumParam = 0
            ' The tank summary catalog is the smallest here, at 16 entries.
            ReDim ParamID(0 To 16)
            ReDim Units(0 To 16)
            For i = 1 To 16
                With TankSumOutputParams(i)
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        NumParam = NumParam + 1
                        ParamID(.AppDefault) = i
                        If .UsesUnits Then
                            Units(.AppDefault) = GetDefaultUnits(.UnitType, ParameterData.UnitSystem, ParameterData.SIDefault)
                        Else
                            Units(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next i
            'Assign Parameters to Arrays
            ReDim LocalUDT.DisplayOrderTankSum(0 To NumParam)
            NumParam = 0
            ' Entries land in ascending AppDefault order. For example, positions 2, 5 and 9 become
            ' entries 1, 2 and 3.
            For i = 1 To 16
                If ParamID(i) > 0 Then
                    NumParam = NumParam + 1
                    LocalUDT.DisplayOrderTankSum(NumParam).ParamID = ParamID(i)
                    LocalUDT.DisplayOrderTankSum(NumParam).OutputDisplayUnits = Units(i)
                    LocalUDT.DisplayOrderTankSum(NumParam).GridColumn = 0
                End If
            Next i
            LocalUDT.NumTankSumParamsUsed = NumParam
            SetOutputParamDisplayStatus(TankSumOutputParams, 16, LocalUDT.DisplayOrderTankSum, LocalUDT.NumTankSumParamsUsed)
        End If
      
        'PipeOpt
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypePipeOptOutput Then
            'Find Number of Parameters to Display
            NumParam = 0
            ' The PipeOpt catalog has 19 entries and is packed into DisplayOrderPipeOpt.
            ReDim ParamID(0 To 19)
            ReDim Units(0 To 19)
            For i = 1 To 19
                With PipeOptOutputParams(i)
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        NumParam = NumParam + 1
                        ParamID(.AppDefault) = i
                        If .UsesUnits Then
                            Units(.AppDefault) = GetDefaultUnits(.UnitType, ParameterData.UnitSystem, ParameterData.SIDefault)
                        Else
                            Units(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next i
            'Assign Parameters to Arrays
            ReDim LocalUDT.DisplayOrderPipeOpt(0 To NumParam)
            NumParam = 0
            For i = 1 To 19
                If ParamID(i) > 0 Then
                    NumParam = NumParam + 1
                    LocalUDT.DisplayOrderPipeOpt(NumParam).ParamID = ParamID(i)
                    LocalUDT.DisplayOrderPipeOpt(NumParam).OutputDisplayUnits = Units(i)
                    LocalUDT.DisplayOrderPipeOpt(NumParam).GridColumn = 0
                End If
            Next i
            ' NumPipeOptParamsUsed is written before the display-status call below reads it.
            LocalUDT.NumPipeOptParamsUsed = NumParam
            SetOutputParamDisplayStatus(PipeOptOutputParams, 19, LocalUDT.DisplayOrderPipeOpt, LocalUDT.NumPipeOptParamsUsed)
        End If
        ' This call sits outside every If, so it runs for each OutputType, including single-table
        ' reloads of unrelated tables.
        SetCostReportDefault(LocalUDT, -1, 0)

        'Pipe Bend
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypePipeHTOutput Then
            'Find Number of Parameters to Display
            NumParam = 0
            ' Although headed as pipe bend output, this block reads PipeHTOutputParams, which has
            ' 30 entries, and fills DisplayOrderPipeHT.
            ReDim ParamID(0 To 30)
            ReDim Units(0 To 30)
            For i = 1 To 30
                With PipeHTOutputParams(i)
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        NumParam = NumParam + 1
                        ParamID(.AppDefault) = i
                        If .UsesUnits Then
                            Units(.AppDefault) = GetDefaultUnits(.UnitType, ParameterData.UnitSystem, ParameterData.SIDefault)
                        Else
                            Units(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next i
            'Assign Parameters to Arrays
            ReDim LocalUDT.DisplayOrderPipeHT(0 To NumParam)
            NumParam = 0
            For i = 1 To 30
                If ParamID(i) > 0 Then
                    NumParam = NumParam + 1
                    LocalUDT.DisplayOrderPipeHT(NumParam).ParamID = ParamID(i)
                    LocalUDT.DisplayOrderPipeHT(NumParam).OutputDisplayUnits = Units(i)
                    LocalUDT.DisplayOrderPipeHT(NumParam).GridColumn = 0
                End If
            Next i
            ' The count stored here is what the display-status call receives as the number of
            ' PipeHT entries in use.
            LocalUDT.NumPipeHTParamsUsed = NumParam
            SetOutputParamDisplayStatus(PipeHTOutputParams, 30, LocalUDT.DisplayOrderPipeHT, LocalUDT.NumPipeHTParamsUsed)
        End If

        ' The slurry block has no heading of its own. It packs the 56-entry SlurryOutputParams
        ' catalog into DisplayOrderSlurry.
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeSlurryOutput Then
            'Find Number of Parameters to Display
            NumParam = 0
            ReDim ParamID(0 To 56)
            ReDim Units(0 To 56)
            For i = 1 To 56
                With SlurryOutputParams(i)
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        NumParam = NumParam + 1
                        ParamID(.AppDefault) = i
                        If .UsesUnits Then
                            Units(.AppDefault) = GetDefaultUnits(.UnitType, ParameterData.UnitSystem, ParameterData.SIDefault)
                        Else
                            Units(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next i
            'Assign Parameters to Arrays
            ReDim LocalUDT.DisplayOrderSlurry(0 To NumParam)
            NumParam = 0
            For i = 1 To 56
                If ParamID(i) > 0 Then
                    NumParam = NumParam + 1
                    LocalUDT.DisplayOrderSlurry(NumParam).ParamID = ParamID(i)
                    LocalUDT.DisplayOrderSlurry(NumParam).OutputDisplayUnits = Units(i)
                    LocalUDT.DisplayOrderSlurry(NumParam).GridColumn = 0
                End If
            Next i
            ' As in the other blocks, this count can be lower than the first-pass total only when
            ' two slurry parameters share a position.
            LocalUDT.NumSlurryParamsUsed = NumParam
            SetOutputParamDisplayStatus(SlurryOutputParams, 56, LocalUDT.DisplayOrderSlurry, LocalUDT.NumSlurryParamsUsed)
        End If


        ' A call made for a single table never reaches this block, so that record's general
        ' settings keep whatever values they already held.
        If OutputType = objtypesEnum.objtypeBoth And LoadGeneral Then
            'General Output Settings
            LocalUDT.Digits = 4
            LocalUDT.DecAlign = 0
            LocalUDT.Limit = 6
            LocalUDT.Exponential = 0
            LocalUDT.DecAlign = 0
            LocalUDT.OutputToPrinter = 0
            LocalUDT.OutputToFile = 0
            LocalUDT.AutoTransfer = 0
            LocalUDT.XferValveState = 0
            ' This "None" never survives, because both branches of the If below overwrite
            ' TimeFormat.
            LocalUDT.TimeFormat = "None"
            LocalUDT.SaveModel = 0
            LocalUDT.WrapHeaders = 1
            ' The time format follows the transient time-step units when UnitsExist accepts them.
            ' Otherwise it falls back to the preferred time unit in ParameterData.
            If UnitsExist(TransientControl.TimeStepUnits) Then
                LocalUDT.TimeFormat = TransientControl.TimeStepUnits
            Else
                LocalUDT.TimeFormat = ParameterData.PreferredUnits(eUnitType.iTime)
            End If
            ' The title comes from GetDefaultTitle each time defaults are loaded, rather than from
            ' a fixed string.
            LocalUDT.Title = GetDefaultTitle()
            LocalUDT.OutputReference = ""
            LocalUDT.BalanceDetail = 0
            LocalUDT.DetailedOptControls = 0
            ' These flags are numeric and use -1, which is the value Visual Basic gives True when
            ' converted to a number.
            LocalUDT.ShowControlValves = -1
            LocalUDT.ShowReliefValves = -1
            LocalUDT.ShowCheckValves = -1
            LocalUDT.ShowRegularValves = -1
            LocalUDT.ShowThreeWayValves = -1
            LocalUDT.DesignAlertReverseColors = False
            LocalUDT.DesignAlertBackColor = System.Drawing.Color.Yellow
            LocalUDT.DesignAlertForeColor = System.Drawing.Color.Black
            LocalUDT.MultiScenDisplay = 0
            ' The two locals are passed in and then copied into the record, so the record's colors
            ' are whatever this call leaves in them.
            SetGridHeaderColorDefaults(HeaderColor, FixedColColor)
            LocalUDT.HeaderColor = HeaderColor
            LocalUDT.FixedColColor = FixedColColor
            LocalUDT.ShowGridsBW = False
            LocalUDT.ShowResultsDiagCol = 1
            LocalUDT.NFPAGroupName = "None"
            LocalUDT.MaxMinTransientType = eMaxMinTransient.Count '1    'Count
            LocalUDT.MaxMesagesPerJct = -1
            LocalUDT.ForceIncFriction = True
            LocalUDT.ForceIncMomemtum = True
            LocalUDT.ShowJctConnectors = False
        End If
    End Sub
    ''' <summary>
    ''' Resets the shared ParameterData record to fixed defaults in place. It reads
    ''' ParameterData.PreferredUnits and GeneralPref, so both must hold their values before it runs.
    ''' Fields that it does not assign keep their earlier values.
    ''' </summary>
    Friend Sub LoadParamPrefDefaults()
        '-----------------------------------------------------------------------------------------------------
        '  Purpose: Load the parameter default preference record
        '  Inputs:  None
        '  Outputs: Uses Global Parameter Preference Record (FlowPak)
        '-----------------------------------------------------------------------------------------------------

        With ParameterData
            .PressureType = ePressureType.Gauge
            .FlowType = eFlowType.Volumetric
            .PowerEffType = 0
            .LossType = eLossType.LossCoef
            .ElevationSpecified = eElevationMod.ElevationControlRequired0
            .DefaultElevation = 0
            ' Default elevation units copy the preferred length unit from this same record, so
            ' they follow whatever preferred units are already stored there.
            .DefaultElevationUnits = ParameterData.PreferredUnits(eUnitType.Length)
            .TankDefaultUseElevation = 0
            .ControlValveDefaultAlwaysControl = True
            .DesignFactorPump = 1
            .DesignFactorJct = 1
            .DesignFactorPipe = 1
            .DesignFactorPipeLosses = 1
            .DesignFactorHeatTransfer = 1
            ' -1 is the numeric True, so the default turns on reuse of the last pipe's settings,
            ' while the Last* fields below start at "None".
            .UseLastPipeAsDefault = -1
            .LastMaterial = "None"
            .LastSize = "None"
            .LastType = "None"
            .DefaultMaterial = "None"
            ' Both of these values are copied from GeneralPref at call time. Later changes to
            ' GeneralPref do not reach ParameterData until this routine runs again.
            .Highlight = GeneralPref.HighlightRequired
            .MaxDataPointsInTablesThisModel = GeneralPref.MaxDataPointsInTables
        End With
    End Sub
End Module
