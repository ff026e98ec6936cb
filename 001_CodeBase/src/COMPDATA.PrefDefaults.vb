' Fills preference structures and global settings with factory defaults: output report tables and
' report-wide options, parameter and unit preferences, system fluid and physical properties,
' solver controls, non-Newtonian loss-correction flags and model data display colours. For each
' output table, the parameter catalog is scanned once to place each default parameter into a slot
' array indexed by its AppDefault position. The filled slots are then packed into that table's
' display-order list and handed to SetOutputParamDisplayStatus. Several defaults read shared state
' set by other routines here: LoadUnitPrefDefaults fills the unit system and PreferredUnits used
' for output units, elevation units and the time-format fallback, and LoadParamPrefDefaults sets
' the ParameterData pressure and flow types copied into the solver defaults, so those two must run
' before the routines that read them. Arrays are re-dimensioned without Preserve, so earlier
' contents are discarded.
Partial Module COMPDATA

    ''' <summary>
    ''' OutputType picks which tables to rebuild, and objtypeBoth rebuilds every table. The
    ''' report-wide options at the end are reset only when OutputType is objtypeBoth and LoadGeneral
    ''' is True. Tables that are not selected keep whatever display lists LocalUDT already holds,
    ''' but SetCostReportDefault runs for any OutputType.
    ''' </summary>
    Public Sub LoadOutputPrefDefaults(ByRef LocalUDT As OutputStyle, Optional ByRef OutputType As objtypesEnum = objtypesEnum.objtypeBoth, Optional ByRef LoadGeneral As Boolean = True)

        Dim i As Integer
        Dim CountOfParams As Integer
        ' Slot array indexed by default display position: element k holds the catalog index of the
        ' parameter whose AppDefault is k, or 0 when no parameter claims position k.
        Dim HoldParamIDList() As Integer
        ' Runs parallel to HoldParamIDList and holds the default unit string for the parameter in
        ' each slot, or "None" for a parameter without units.
        Dim HoldUnitsList() As String
        Dim CurParam As COutputParam
        ' Both colours are filled only in the report-wide block, by SetGridHeaderColorDefaults.
        Dim GridHeaderColor As Color
        Dim FixedCellBackColor As Color

        'NOTE all elements of local UDT are set to true elsewhere...

        'defaults for system pipe table

        'where multiple is used note that the first unit is the default
        'where the single bracketed unit is presented it is not changeable and the units vary with the selected units system
        'where no bracketed unit is presented the units do not vary and are only presented as a measure of setting the default units of that quantity
        '     which is of course controllable in the preferences general unit setting.

        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypePipe Then

            ' Pass one counts the visible default parameters and drops each into its AppDefault
            ' slot. Pass two walks the slots in position order and packs them into the display
            ' list.
            CountOfParams = 0

            ' Sized 0 To NumPipeParams, so an AppDefault from 1 up to the parameter count has a
            ' slot. An AppDefault above the count would index past the array in the loop below.
            ' Element 0 is never filled.
            ReDim HoldParamIDList(LocalUDT.NumPipeParams)
            ReDim HoldUnitsList(LocalUDT.NumPipeParams)

            For i = 1 To LocalUDT.NumPipeParams
                ' A parameter enters a slot only when its AppDefault is positive and its
                ' DisplayStatus is zero or more. An AppDefault of 0 keeps the parameter out of the
                ' default table.
                CurParam = PipeOutputParams(i)
                'Only want user visible objects..
                If CurParam.AppDefault > 0 And CurParam.DisplayStatus >= 0 Then
                    CountOfParams += 1

                    ' When two parameters share an AppDefault, the later catalog index overwrites
                    ' the slot, but both were counted above. CountOfParams can therefore exceed
                    ' the number of filled slots, and the display list is sized from that larger
                    ' count.
                    HoldParamIDList(CurParam.AppDefault) = i 'Get the index into the list of variables for the default
                    'and the units that should go with it.

                    If CurParam.UsesUnits Then
                        ' Default units follow the current ParameterData.UnitSystem, so unit
                        ' preferences must already be loaded for these strings to match the chosen
                        ' system.
                        HoldUnitsList(CurParam.AppDefault) = UNITS.GetDefaultUnits(CurParam.UnitType, ParameterData.UnitSystem)

                    Else
                        HoldUnitsList(CurParam.AppDefault) = "None"
                    End If
                End If
                CurParam = Nothing
            Next


            'Redim the list to size
            ReDim LocalUDT.DisplayOrderPipe(CountOfParams)
            ' Walking slots 1 to N in order turns AppDefault into display order, whatever the
            ' catalog order. Example: a catalog of 4 with parameter 4 at AppDefault 1, parameter 2
            ' at AppDefault 2 and parameter 3 at 0 gives Hold = {4, 2, 0, 0}. DisplayOrderPipe(1)
            ' is then parameter 4, DisplayOrderPipe(2) is parameter 2, and NumPipeParamsUsed is 2.
            CountOfParams = 0
            For i = 1 To LocalUDT.NumPipeParams
                If HoldParamIDList(i) > 0 Then
                    CountOfParams += 1
                    With LocalUDT.DisplayOrderPipe(CountOfParams)
                        .ParamID = HoldParamIDList(i)
                        .OutputDisplayUnits = HoldUnitsList(i)
                        .GridColumn = 0
                    End With
                End If
            Next
            ' The used count is taken from this second pass, so it equals the number of filled
            ' slots. Entries are packed from index 1, and element 0 of the display list stays at
            ' its default.
            LocalUDT.NumPipeParamsUsed = CountOfParams
            ' Called only once the display list and its used count are final, because it receives
            ' both together with the full catalog and its size.
            SetOutputParamDisplayStatus(PipeOutputParams, LocalUDT.NumPipeParams, LocalUDT.DisplayOrderPipe, LocalUDT.NumPipeParamsUsed)
        End If
        'PipeTrans
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypePipeTransient Then
            'Find Number of Parameters to Display
            CountOfParams = 0
            ' Pipe transient AppDefault values must lie between 1 and the number of its parameters.
            ReDim HoldParamIDList(UBound(PipeTransOutputParams))
            ' Transient tables size their slot arrays and loops from UBound of the global catalog
            ' array, not from a count stored in LocalUDT. Here the catalog array itself sets N.
            ReDim HoldUnitsList(UBound(PipeTransOutputParams))
            For i = 1 To UBound(PipeTransOutputParams)
                With PipeTransOutputParams(i)
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        CountOfParams = CountOfParams + 1
                        ' The slot rule is the same as for the steady-state tables: the slot index
                        ' is the default position and the stored value is the catalog index.
                        HoldParamIDList(.AppDefault) = i
                        If .UsesUnits Then
                            HoldUnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem)
                        Else
                            HoldUnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next i
            'Assign Parameters to Arrays
            ReDim LocalUDT.DisplayOrderPipeTrans(0 To CountOfParams)
            ' Reset so the packing pass recounts only filled slots, starting again at 1.
            CountOfParams = 0
            For i = 1 To UBound(PipeTransOutputParams)
                If HoldParamIDList(i) > 0 Then
                    CountOfParams = CountOfParams + 1
                    LocalUDT.DisplayOrderPipeTrans(CountOfParams).ParamID = HoldParamIDList(i)
                    LocalUDT.DisplayOrderPipeTrans(CountOfParams).OutputDisplayUnits = HoldUnitsList(i)
                    LocalUDT.DisplayOrderPipeTrans(CountOfParams).GridColumn = 0
                End If
            Next i
            LocalUDT.NumPipeTransParamsUsed = CountOfParams
            ' The catalog size passed on is again UBound, matching the loops above rather than any
            ' LocalUDT count.
            SetOutputParamDisplayStatus(PipeTransOutputParams, UBound(PipeTransOutputParams), LocalUDT.DisplayOrderPipeTrans, LocalUDT.NumPipeTransParamsUsed)
        End If


        ' Junction table: the same two-pass build over JctOutputParams, bounded by
        ' LocalUDT.NumJctParams.
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeJct Then
            'defaults for system joint table
            'Determine valid numbers of items to use.
            CountOfParams = 0
            ReDim HoldParamIDList(LocalUDT.NumJctParams)
            ReDim HoldUnitsList(LocalUDT.NumJctParams)
            For i = 1 To LocalUDT.NumJctParams
                With JctOutputParams(i)
                    'Only want user visible objects..
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        CountOfParams += 1
                        ' An AppDefault above NumJctParams has no slot in the hold arrays, so
                        ' junction defaults must stay within the junction parameter count.
                        HoldParamIDList(.AppDefault) = i 'Get the index into the list of variables for the default
                        'and the units that should go with it.
                        If .UsesUnits Then
                            HoldUnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem)
                        Else
                            HoldUnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next

            'Redim the list to size
            ReDim LocalUDT.DisplayOrderJct(CountOfParams)
            CountOfParams = 0
            For i = 1 To LocalUDT.NumJctParams
                If HoldParamIDList(i) > 0 Then
                    CountOfParams += 1
                    With LocalUDT.DisplayOrderJct(CountOfParams)
                        .ParamID = HoldParamIDList(i)
                        .OutputDisplayUnits = HoldUnitsList(i)
                        .GridColumn = 0
                    End With
                End If
            Next
            ' The used count again comes from the packing pass, so duplicate AppDefault values do
            ' not inflate it.
            LocalUDT.NumJctParamsUsed = CountOfParams
            SetOutputParamDisplayStatus(JctOutputParams, LocalUDT.NumJctParams, LocalUDT.DisplayOrderJct, LocalUDT.NumJctParamsUsed)
        End If
        'JctTrans
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeJctTransient Then
            'Find Number of Parameters to Display
            CountOfParams = 0
            ' Junction transient AppDefault values must lie between 1 and the number of its parameters.
            ReDim HoldParamIDList(UBound(JctTransOutputParams))
            ReDim HoldUnitsList(UBound(JctTransOutputParams))
            ' Junction transients are bounded by UBound(JctTransOutputParams), like the pipe
            ' transient table.
            For i = 1 To UBound(JctTransOutputParams)
                With JctTransOutputParams(i)
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        CountOfParams = CountOfParams + 1
                        HoldParamIDList(.AppDefault) = i
                        If .UsesUnits Then
                            HoldUnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem)
                        Else
                            HoldUnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next i
            'Assign Parameters to Arrays
            ReDim LocalUDT.DisplayOrderJctTrans(0 To CountOfParams)
            CountOfParams = 0
            For i = 1 To UBound(JctTransOutputParams)
                If HoldParamIDList(i) > 0 Then
                    CountOfParams = CountOfParams + 1
                    LocalUDT.DisplayOrderJctTrans(CountOfParams).ParamID = HoldParamIDList(i)
                    LocalUDT.DisplayOrderJctTrans(CountOfParams).OutputDisplayUnits = HoldUnitsList(i)
                    LocalUDT.DisplayOrderJctTrans(CountOfParams).GridColumn = 0
                End If
            Next i
            ' The count of filled slots becomes the junction transient used count before the
            ' display-status call reads it.
            LocalUDT.NumJctTransParamsUsed = CountOfParams
            SetOutputParamDisplayStatus(JctTransOutputParams, UBound(JctTransOutputParams), LocalUDT.DisplayOrderJctTrans, LocalUDT.NumJctTransParamsUsed)
        End If


        ' Pump summary table, built by the same two passes and bounded by
        ' LocalUDT.NumPumpSumParams.
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypePumpSummary Then
            ' defaults for system pump summary table
            'Determine valid numbers of items to use.
            CountOfParams = 0
            ReDim HoldParamIDList(LocalUDT.NumPumpSumParams)
            ReDim HoldUnitsList(LocalUDT.NumPumpSumParams)
            For i = 1 To LocalUDT.NumPumpSumParams
                With PumpSumOutputParams(i)
                    'Only want user visible objects..
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        CountOfParams += 1
                        HoldParamIDList(.AppDefault) = i 'Get the index into the list of variables for the default
                        'and the units that should go with it.
                        If .UsesUnits Then
                            HoldUnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem)
                        Else
                            HoldUnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next

            'Redim the list to size
            ReDim LocalUDT.DisplayOrderPumpSum(CountOfParams)
            CountOfParams = 0
            For i = 1 To LocalUDT.NumPumpSumParams
                If HoldParamIDList(i) > 0 Then
                    CountOfParams += 1
                    With LocalUDT.DisplayOrderPumpSum(CountOfParams)
                        .ParamID = HoldParamIDList(i)
                        .OutputDisplayUnits = HoldUnitsList(i)
                        .GridColumn = 0
                    End With
                End If
            Next
            ' Set before SetOutputParamDisplayStatus, which receives this count along with the
            ' packed list.
            LocalUDT.NumPumpSumParamsUsed = CountOfParams
            SetOutputParamDisplayStatus(PumpSumOutputParams, LocalUDT.NumPumpSumParams, LocalUDT.DisplayOrderPumpSum, LocalUDT.NumPumpSumParamsUsed)
        End If
        'PumpTrans
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypePumpTransient Then
            'Find Number of Parameters to Display
            CountOfParams = 0
            ' Pump transient AppDefault values must lie between 1 and the number of its parameters.
            ReDim HoldParamIDList(UBound(PumpTransSumOutputParams))
            ' The catalog here is PumpTransSumOutputParams, while the packed list is
            ' DisplayOrderPumpTrans and its count goes to NumPumpTransSumParamsUsed.
            ReDim HoldUnitsList(UBound(PumpTransSumOutputParams))
            For i = 1 To UBound(PumpTransSumOutputParams)
                With PumpTransSumOutputParams(i)
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        CountOfParams = CountOfParams + 1
                        HoldParamIDList(.AppDefault) = i
                        If .UsesUnits Then
                            HoldUnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem)
                        Else
                            HoldUnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next i
            'Assign Parameters to Arrays
            ReDim LocalUDT.DisplayOrderPumpTrans(0 To CountOfParams)
            CountOfParams = 0
            For i = 1 To UBound(PumpTransSumOutputParams)
                If HoldParamIDList(i) > 0 Then
                    CountOfParams = CountOfParams + 1
                    LocalUDT.DisplayOrderPumpTrans(CountOfParams).ParamID = HoldParamIDList(i)
                    LocalUDT.DisplayOrderPumpTrans(CountOfParams).OutputDisplayUnits = HoldUnitsList(i)
                    LocalUDT.DisplayOrderPumpTrans(CountOfParams).GridColumn = 0
                End If
            Next i
            LocalUDT.NumPumpTransSumParamsUsed = CountOfParams
            ' Passes UBound of the pump transient catalog as its size, consistent with the loops
            ' above.
            SetOutputParamDisplayStatus(PumpTransSumOutputParams, UBound(PumpTransSumOutputParams), LocalUDT.DisplayOrderPumpTrans, LocalUDT.NumPumpTransSumParamsUsed)
        End If

        ' Valve summary table, bounded by LocalUDT.NumValveSumParams.
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeValveSummary Then
            ' defaults for system valve summary table

            'Determine valid numbers of items to use.
            CountOfParams = 0
            ReDim HoldParamIDList(LocalUDT.NumValveSumParams)
            ReDim HoldUnitsList(LocalUDT.NumValveSumParams)

            For i = 1 To LocalUDT.NumValveSumParams
                With ValveSumOutputParams(i)
                    'Only want user visible objects..
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        CountOfParams += 1
                        HoldParamIDList(.AppDefault) = i 'Get the index into the list of variables for the default
                        'and the units that should go with it.
                        If .UsesUnits Then
                            HoldUnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem)
                        Else
                            HoldUnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next

            'Redim the list to size
            ReDim LocalUDT.DisplayOrderValveSum(CountOfParams)
            CountOfParams = 0
            For i = 1 To LocalUDT.NumValveSumParams
                If HoldParamIDList(i) > 0 Then
                    CountOfParams += 1
                    With LocalUDT.DisplayOrderValveSum(CountOfParams)
                        .ParamID = HoldParamIDList(i)
                        .OutputDisplayUnits = HoldUnitsList(i)
                        .GridColumn = 0
                    End With
                End If
            Next
            ' The valve summary used count is the number of filled slots from the second pass.
            LocalUDT.NumValveSumParamsUsed = CountOfParams
            SetOutputParamDisplayStatus(ValveSumOutputParams, LocalUDT.NumValveSumParams, LocalUDT.DisplayOrderValveSum, LocalUDT.NumValveSumParamsUsed)
        End If
        'ValveTrans
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeValveTransient Then
            'Find Number of Parameters to Display
            CountOfParams = 0
            ' Valve transient AppDefault values must lie between 1 and the number of its parameters.
            ReDim HoldParamIDList(UBound(ValveTransSumOutputParams))
            ' Valve transients draw from ValveTransSumOutputParams and pack into
            ' DisplayOrderValveTrans, bounded by the catalog's UBound.
            ReDim HoldUnitsList(UBound(ValveTransSumOutputParams))
            For i = 1 To UBound(ValveTransSumOutputParams)
                With ValveTransSumOutputParams(i)
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        CountOfParams = CountOfParams + 1
                        HoldParamIDList(.AppDefault) = i
                        If .UsesUnits Then
                            HoldUnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem)
                        Else
                            HoldUnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next i
            'Assign Parameters to Arrays
            ReDim LocalUDT.DisplayOrderValveTrans(0 To CountOfParams)
            CountOfParams = 0
            For i = 1 To UBound(ValveTransSumOutputParams)
                If HoldParamIDList(i) > 0 Then
                    CountOfParams = CountOfParams + 1
                    LocalUDT.DisplayOrderValveTrans(CountOfParams).ParamID = HoldParamIDList(i)
                    LocalUDT.DisplayOrderValveTrans(CountOfParams).OutputDisplayUnits = HoldUnitsList(i)
                    LocalUDT.DisplayOrderValveTrans(CountOfParams).GridColumn = 0
                End If
            Next i
            ' The count of filled slots becomes the valve transient used count.
            LocalUDT.NumValveTransSumParamsUsed = CountOfParams
            SetOutputParamDisplayStatus(ValveTransSumOutputParams, UBound(ValveTransSumOutputParams), LocalUDT.DisplayOrderValveTrans, LocalUDT.NumValveTransSumParamsUsed)
        End If

        'defaults for system hex summary table

        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeHexSummary Then

            'Determine valid numbers of items to use.
            CountOfParams = 0
            ' Heat exchanger summary table, bounded by LocalUDT.NumHexSumParams.
            ReDim HoldParamIDList(LocalUDT.NumHexSumParams)
            ReDim HoldUnitsList(LocalUDT.NumHexSumParams)

            For i = 1 To LocalUDT.NumHexSumParams
                With HexSumOutputParams(i)
                    'Only want user visible objects..
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        CountOfParams += 1
                        HoldParamIDList(.AppDefault) = i 'Get the index into the list of variables for the default
                        'and the units that should go with it.
                        If .UsesUnits Then
                            HoldUnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem)
                        Else
                            HoldUnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next

            'Redim the list to size
            ReDim LocalUDT.DisplayOrderHexSum(CountOfParams)
            CountOfParams = 0
            For i = 1 To LocalUDT.NumHexSumParams
                If HoldParamIDList(i) > 0 Then
                    CountOfParams += 1
                    With LocalUDT.DisplayOrderHexSum(CountOfParams)
                        .ParamID = HoldParamIDList(i)
                        .OutputDisplayUnits = HoldUnitsList(i)
                        .GridColumn = 0
                    End With
                End If
            Next
            ' Stored before the display-status call so that call sees the final packed length.
            LocalUDT.NumHexSumParamsUsed = CountOfParams
            SetOutputParamDisplayStatus(HexSumOutputParams, LocalUDT.NumHexSumParams, LocalUDT.DisplayOrderHexSum, LocalUDT.NumHexSumParamsUsed)
        End If
        'HexTrans
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeHexTransient Then
            'Find Number of Parameters to Display
            CountOfParams = 0
            ' Heat exchanger transient AppDefault values must lie between 1 and the number of its parameters.
            ReDim HoldParamIDList(UBound(HexTransSumOutputParams))
            ' Heat exchanger transients pack into DisplayOrderHexTrans, with N taken from
            ' UBound(HexTransSumOutputParams).
            ReDim HoldUnitsList(UBound(HexTransSumOutputParams))
            For i = 1 To UBound(HexTransSumOutputParams)
                With HexTransSumOutputParams(i)
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        CountOfParams = CountOfParams + 1
                        HoldParamIDList(.AppDefault) = i
                        If .UsesUnits Then
                            HoldUnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem)
                        Else
                            HoldUnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next i
            'Assign Parameters to Arrays
            ReDim LocalUDT.DisplayOrderHexTrans(0 To CountOfParams)
            CountOfParams = 0
            For i = 1 To UBound(HexTransSumOutputParams)
                If HoldParamIDList(i) > 0 Then
                    CountOfParams = CountOfParams + 1
                    LocalUDT.DisplayOrderHexTrans(CountOfParams).ParamID = HoldParamIDList(i)
                    LocalUDT.DisplayOrderHexTrans(CountOfParams).OutputDisplayUnits = HoldUnitsList(i)
                    LocalUDT.DisplayOrderHexTrans(CountOfParams).GridColumn = 0
                End If
            Next i
            ' The count of filled slots becomes the heat exchanger transient used count.
            LocalUDT.NumHexTransSumParamsUsed = CountOfParams
            SetOutputParamDisplayStatus(HexTransSumOutputParams, UBound(HexTransSumOutputParams), LocalUDT.DisplayOrderHexTrans, LocalUDT.NumHexTransSumParamsUsed)
        End If


        'Defaults for system tank summary table
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeTankSummary Then

            'Determine valid numbers of items to use.
            CountOfParams = 0
            ' Tank summary table, bounded by LocalUDT.NumTankSumParams.
            ReDim HoldParamIDList(LocalUDT.NumTankSumParams)
            ReDim HoldUnitsList(LocalUDT.NumTankSumParams)

            For i = 1 To LocalUDT.NumTankSumParams
                With TankSumOutputParams(i)
                    'Only want user visible objects..
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        CountOfParams += 1
                        HoldParamIDList(.AppDefault) = i 'Get the index into the list of variables for the default
                        'and the units that should go with it.
                        If .UsesUnits Then
                            HoldUnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem)
                        Else
                            HoldUnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next

            'Redim the list to size
            ReDim LocalUDT.DisplayOrderTankSum(CountOfParams)
            CountOfParams = 0
            For i = 1 To LocalUDT.NumTankSumParams
                If HoldParamIDList(i) > 0 Then
                    CountOfParams += 1
                    With LocalUDT.DisplayOrderTankSum(CountOfParams)
                        .ParamID = HoldParamIDList(i)
                        .OutputDisplayUnits = HoldUnitsList(i)
                        .GridColumn = 0
                    End With
                End If
            Next
            ' The tank summary used count is the number of filled slots.
            LocalUDT.NumTankSumParamsUsed = CountOfParams
            SetOutputParamDisplayStatus(TankSumOutputParams, LocalUDT.NumTankSumParams, LocalUDT.DisplayOrderTankSum, LocalUDT.NumTankSumParamsUsed)
        End If
        'TankTrans
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeTankTransient Then
            'Find Number of Parameters to Display
            CountOfParams = 0
            ' Tank transient AppDefault values must lie between 1 and the number of its parameters.
            ReDim HoldParamIDList(UBound(TankTransSumOutputParams))
            ' Tank transients draw from TankTransSumOutputParams, bounded by its UBound.
            ReDim HoldUnitsList(UBound(TankTransSumOutputParams))
            For i = 1 To UBound(TankTransSumOutputParams)
                With TankTransSumOutputParams(i)
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        CountOfParams = CountOfParams + 1
                        HoldParamIDList(.AppDefault) = i
                        If .UsesUnits Then
                            HoldUnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem)
                        Else
                            HoldUnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next i
            'Assign Parameters to Arrays
            ReDim LocalUDT.DisplayOrderTankTrans(0 To CountOfParams)
            CountOfParams = 0
            For i = 1 To UBound(TankTransSumOutputParams)
                If HoldParamIDList(i) > 0 Then
                    CountOfParams = CountOfParams + 1
                    LocalUDT.DisplayOrderTankTrans(CountOfParams).ParamID = HoldParamIDList(i)
                    LocalUDT.DisplayOrderTankTrans(CountOfParams).OutputDisplayUnits = HoldUnitsList(i)
                    LocalUDT.DisplayOrderTankTrans(CountOfParams).GridColumn = 0
                End If
            Next i
            ' The count of filled slots becomes the tank transient used count.
            LocalUDT.NumTankTransSumParamsUsed = CountOfParams
            SetOutputParamDisplayStatus(TankTransSumOutputParams, UBound(TankTransSumOutputParams), LocalUDT.DisplayOrderTankTrans, LocalUDT.NumTankTransSumParamsUsed)
        End If

        'Defaults for optimization results table
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypePipeOptOutput Then
            'Determine valid numbers of items to use.
            CountOfParams = 0
            ' Optimization results table, bounded by LocalUDT.NumPipeOptParams and built from
            ' PipeOptOutputParams.
            ReDim HoldParamIDList(LocalUDT.NumPipeOptParams)
            ReDim HoldUnitsList(LocalUDT.NumPipeOptParams)

            For i = 1 To LocalUDT.NumPipeOptParams
                With PipeOptOutputParams(i)
                    'Only want user visible objects..
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        CountOfParams += 1
                        HoldParamIDList(.AppDefault) = i 'Get the index into the list of variables for the default
                        'and the units that should go with it.
                        If .UsesUnits Then
                            HoldUnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem)
                        Else
                            HoldUnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next

            'Redim the list to size
            ReDim LocalUDT.DisplayOrderPipeOpt(CountOfParams)
            CountOfParams = 0
            For i = 1 To LocalUDT.NumPipeOptParams
                If HoldParamIDList(i) > 0 Then
                    CountOfParams += 1
                    With LocalUDT.DisplayOrderPipeOpt(CountOfParams)
                        .ParamID = HoldParamIDList(i)
                        .OutputDisplayUnits = HoldUnitsList(i)
                        .GridColumn = 0
                    End With
                End If
            Next
            ' The used count for the optimization table comes from the packing pass.
            LocalUDT.NumPipeOptParamsUsed = CountOfParams
            SetOutputParamDisplayStatus(PipeOptOutputParams, LocalUDT.NumPipeOptParams, LocalUDT.DisplayOrderPipeOpt, LocalUDT.NumPipeOptParamsUsed)
        End If

        ' Sits outside every OutputType condition, so it runs on each call, including single-table
        ' rebuilds. It receives the whole LocalUDT.
        SetCostReportDefault(LocalUDT, -1, 0)

        'defaults for system pipe transient heat transfer table
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypePipeHTOutput Then
            'Determine valid numbers of items to use.
            CountOfParams = 0
            ' Pipe heat transfer table, bounded by LocalUDT.NumPipeHTParams.
            ReDim HoldParamIDList(LocalUDT.NumPipeHTParams)
            ReDim HoldUnitsList(LocalUDT.NumPipeHTParams)
            For i = 1 To LocalUDT.NumPipeHTParams
                With PipeHTOutputParams(i)
                    'Only want user visible objects..
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        CountOfParams += 1
                        HoldParamIDList(.AppDefault) = i 'Get the index into the list of variables for the default
                        'and the units that should go with it.
                        If .UsesUnits Then
                            HoldUnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem)
                        Else
                            HoldUnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next

            'Redim the list to size
            ReDim LocalUDT.DisplayOrderPipeHT(CountOfParams)
            CountOfParams = 0
            For i = 1 To LocalUDT.NumPipeHTParams
                If HoldParamIDList(i) > 0 Then
                    CountOfParams += 1
                    With LocalUDT.DisplayOrderPipeHT(CountOfParams)
                        .ParamID = HoldParamIDList(i)
                        .OutputDisplayUnits = HoldUnitsList(i)
                        .GridColumn = 0
                    End With
                End If
            Next
            ' The pipe heat transfer used count is the number of filled slots.
            LocalUDT.NumPipeHTParamsUsed = CountOfParams
            SetOutputParamDisplayStatus(PipeHTOutputParams, LocalUDT.NumPipeHTParams, LocalUDT.DisplayOrderPipeHT, LocalUDT.NumPipeHTParamsUsed)
        End If

        'defaults for system slurry table

        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeSlurryOutput Then
            'Determine valid numbers of items to use.
            CountOfParams = 0
            ' Slurry table, bounded by LocalUDT.NumSlurryParams; this is the last table block
            ' before the report-wide options.
            ReDim HoldParamIDList(LocalUDT.NumSlurryParams)
            ReDim HoldUnitsList(LocalUDT.NumSlurryParams)
            For i = 1 To LocalUDT.NumSlurryParams
                With SlurryOutputParams(i)
                    'Only want user visible objects..
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        CountOfParams += 1
                        HoldParamIDList(.AppDefault) = i 'Get the index into the list of variables for the default
                        'and the units that should go with it.
                        If .UsesUnits Then
                            HoldUnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem)
                        Else
                            HoldUnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next

            'Redim the list to size
            ReDim LocalUDT.DisplayOrderSlurry(CountOfParams)
            CountOfParams = 0
            For i = 1 To LocalUDT.NumSlurryParams
                If HoldParamIDList(i) > 0 Then
                    CountOfParams += 1
                    With LocalUDT.DisplayOrderSlurry(CountOfParams)
                        .ParamID = HoldParamIDList(i)
                        .OutputDisplayUnits = HoldUnitsList(i)
                        .GridColumn = 0
                    End With
                End If
            Next
            ' The slurry used count is the number of filled slots.
            LocalUDT.NumSlurryParamsUsed = CountOfParams
            SetOutputParamDisplayStatus(SlurryOutputParams, LocalUDT.NumSlurryParams, LocalUDT.DisplayOrderSlurry, LocalUDT.NumSlurryParamsUsed)
        End If


        'Defaults for the preferences sheets

        If OutputType = objtypesEnum.objtypeBoth And LoadGeneral = True Then
            ' Reached only with objtypeBoth and LoadGeneral True, so rebuilding a single table
            ' never resets these report-wide options.
            LocalUDT.Digits = 4 ' essentially 5 significant digits
            LocalUDT.DecAlign = 0 'Decimal alignment flag
            LocalUDT.Limit = 6 'used to control limit of exponential reporting
            LocalUDT.Exponential = 0

            LocalUDT.DecAlign = 0

            LocalUDT.OutputToPrinter = 0
            LocalUDT.OutputToFile = 0
            LocalUDT.AutoTransfer = 0
            LocalUDT.XferValveState = 0

            ' The "None" placeholder is always replaced by one of the two branches just below.
            LocalUDT.TimeFormat = "None"
            LocalUDT.SaveModel = 0
            LocalUDT.WrapHeaders = 1
            ' Prefers the transient time-step units when UnitsExist accepts them. Otherwise it
            ' falls back to the preferred time unit of the current unit system, which
            ' LoadUnitPrefDefaults fills.
            If UnitsExist(TransientControl.TimeStepUnits) Then
                LocalUDT.TimeFormat = TransientControl.TimeStepUnits
            Else
                LocalUDT.TimeFormat = ParameterData.PreferredUnits(UnitsSystemIndexEnum.SysITimeSystem)
            End If

            ' The title is fetched from OUTPUT.GetDefaultTitle at load time, and the output
            ' reference text starts empty.
            LocalUDT.Title = OUTPUT.GetDefaultTitle
            LocalUDT.OutputReference = ""

            ' These integer flags use -1 for on and 0 for off, -1 being the integer value of True
            ' in Visual Basic. Here every detail and valve display flag is on, while BalanceDetail
            ' and DetailedOptControls start off.
            LocalUDT.TitleFileName = -1
            LocalUDT.IterToler = -1
            LocalUDT.ModFluid = -1
            LocalUDT.OverallPTF = -1
            LocalUDT.PumpDetail = -1
            LocalUDT.ValveDetail = -1
            LocalUDT.HexDetail = -1
            LocalUDT.TankDetail = -1
            LocalUDT.BalanceDetail = 0
            LocalUDT.DetailedOptControls = 0
            LocalUDT.ShowControlValves = -1
            LocalUDT.ShowReliefValves = -1
            LocalUDT.ShowCheckValves = -1
            LocalUDT.ShowRegularValves = -1
            LocalUDT.ShowThreeWayValves = -1
            ' Design alerts default to black text on a yellow background, with the colours not
            ' reversed.
            LocalUDT.DesignAlertReverseColors = False
            LocalUDT.DesignAlertBackColor = System.Drawing.Color.Yellow
            LocalUDT.DesignAlertForeColor = System.Drawing.Color.Black

            'controls putting multi scenario results in the report
            LocalUDT.MultiScenDisplay = 0

            'setting defaults for grid display
            SetGridHeaderColorDefaults(GridHeaderColor, FixedCellBackColor)

            ' SetGridHeaderColorDefaults gives both grid colours the same toolstrip gradient
            ' colour, so header and fixed columns start identical.
            LocalUDT.HeaderColor = GridHeaderColor
            LocalUDT.FixedColColor = FixedCellBackColor

            ' Grids start in colour, not black and white.
            LocalUDT.ShowGridsBW = False
            LocalUDT.ShowResultsDiagCol = 1
            LocalUDT.NFPAGroupName = "None"

            LocalUDT.MaxMinTransientType = 1

            LocalUDT.MaxMesagesPerJct = -1
            LocalUDT.ForceIncFriction = True
            LocalUDT.ForceIncMomemtum = True
        End If ' GetDefault System
    End Sub

    ''' <summary>
    ''' Resets the global ParameterData preferences rather than a passed structure. It reads
    ''' PreferredUnits for the elevation units, so LoadUnitPrefDefaults must fill that array first.
    ''' LoadSolutionCtrlPrefDefaults later copies PressureType and FlowType from here.
    ''' </summary>
    Public Sub LoadParamPrefDefaults()

        ParameterData.PressureType = PrefRelAbsEnum.prefrelabsRelative 'Preference varaiblies..which display during the solution process.
        ParameterData.FlowType = PrefRelAbsEnum.prefrelabsRelative
        ParameterData.LossType = 0
        ParameterData.ElevationSpecified = 2
        ParameterData.DefaultElevation = 0.0#
        ' Taken from the length entry of PreferredUnits, so the units follow whatever unit system
        ' was loaded before this call.
        ParameterData.DefaultElevationUnits = ParameterData.PreferredUnits(UnitsSystemIndexEnum.SysILength)
        ParameterData.TankDefaultUseElevation = 0
        ' All five design factors start at 1.0.
        ParameterData.DesignFactorPump = 1.0#
        ParameterData.DesignFactorJct = 1.0#
        ParameterData.DesignFactorPipe = 1.0#
        ParameterData.DesignFactorPipeLosses = 1.0#
        ParameterData.DesignFactorHeatTransfer = 1.0#
        ' Starts on (-1), while the remembered material, size and type, and the default material,
        ' all start as "None".
        ParameterData.UseLastPipeAsDefault = -1
        ParameterData.LastMaterial = "None"
        ParameterData.LastSize = "None"
        ParameterData.LastType = "None"
        ParameterData.DefaultMaterial = "None"
        ' Copies GeneralPref.HighlightRequired through CInt, so it reflects that preference as it
        ' stands when this runs.
        ParameterData.Highlight = CInt(GeneralPref.HighlightRequired)
    End Sub

    ''' <summary>
    ''' Resets the system-properties structure passed in. Partway through, it calls
    ''' LoadSystemDataATKFPrefDefaults, which in turn builds the junction mask from
    ''' GetNonNewtonianJctApplyDefault.
    ''' </summary>
    Public Sub LoadSysDataDefaults(ByRef LocalUDT As SystemProperties)

        'Project fluid definitions
        LocalUDT.NumberOfProjectFluids = 0
        ' The fluid list is sized 0 To 1 and slot 1 receives a new CFluid even though the fluid
        ' count is 0. ProjectFluid(1) is therefore an object, not Nothing, while no project fluids
        ' are counted.
        ReDim LocalUDT.ProjectFluid(1)
        LocalUDT.ProjectFluid(1) = New CFluid
        LocalUDT.ProjectFluid(1).FluidType = 1
        LocalUDT.ProjectFluid(1).FluidName = "None"

        ' Fluid property units start as "None".
        LocalUDT.TemperatureUnits = "None"
        LocalUDT.PressureUnits = "None"
        LocalUDT.DensityUnits = "None"
        LocalUDT.ViscosityUnits = "None"
        LocalUDT.BulkModulusUnits = "None"
        LocalUDT.VaporPressureUnits = "None"

        LocalUDT.DatabaseSource = 1 'Default value for the fluid database; 1 is Arrow internal
        ' The interpolation and sonic speed accuracy settings both start at 2, while GammaAccuracy
        ' starts at 1.
        LocalUDT.InterpolationAccuracy = 2

        LocalUDT.StateModel = StateModelEnum.StateModelRedlichKwong
        LocalUDT.EnthalpyModel = EnthalpyModelEnum.EnthalpyModelGeneralized

        'Gamma and z
        LocalUDT.GammaAccuracy = 1
        LocalUDT.GammaSource = 0
        LocalUDT.GammaUser = 0#

        ' The user compressibility factor and user gamma both start at zero, with GammaSource 0.
        LocalUDT.CompressibilityFactorUser = 0#
        LocalUDT.SonicSpeedAccuracy = 2

        LocalUDT.FractionUnitsType = PrefRelAbsEnum.prefrelabsRelative

        ' Ambient pressure defaults to a constant 1 atm. The pressure table is created empty, so
        ' it is an object rather than Nothing.
        LocalUDT.AmbientPressure = 1
        LocalUDT.AmbientPressureUnits = "atm"

        LocalUDT.AmbientPressureVariation = AmbientPressureVariationEnum.ConstantPressure
        LocalUDT.AmbientPressSubZeroDensityUnits = "None"
        LocalUDT.AmbientPressureTable = New CRawDataSet

        ' Derived from the two ambient defaults just above, so it must stay after them; 1 atm is
        ' about 14.696 psia, the same figure used for STPPressure below.
        LocalUDT.PAmbientPSIA = ConvertPressure(LocalUDT.AmbientPressure, LocalUDT.AmbientPressureUnits, "psia", -1)
        LocalUDT.AmbientPressSubZeroDenity_Lbm_p_ft3 = 0

        LocalUDT.AccelerationSource = 0
        ' Acceleration source 0 with a gravity value of 1.
        LocalUDT.Gravity = 1
        LocalUDT.SlurryType = slrSlurryTypeEnum.slurrytypeNotSet
        LocalUDT.SlurryCalcMethod = slurrycalcEnum.slurrycalcDetailed

        ' The laminar and turbulent transition Reynolds thresholds default to 2300 and 4000.
        LocalUDT.ReTransLam = 2300
        LocalUDT.ReTransTurb = 4000

        ' The old viscosity model is dropped and a new CViscosityModel is created, so the
        ' no-variation setting lands on a fresh object.
        LocalUDT.ViscosityData = Nothing
        LocalUDT.ViscosityData = New CViscosityModel
        LocalUDT.ViscosityData.ViscosityModel = ViscosityModelsEnum.ModelNoVariation

        ' Method 2 is chosen when the global ComplexityLevel is 100 or more, and method 1
        ' otherwise. The default therefore depends on ComplexityLevel at the time of the call.
        If ComplexityLevel >= 100 Then
            LocalUDT.KCorrectForNonnewtonianMethod = 2
        Else
            LocalUDT.KCorrectForNonnewtonianMethod = 1
        End If

        'moved to ATKF initialization
        LoadSystemDataATKFPrefDefaults(LocalUDT)

        LocalUDT.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodNone

        ' ChempakPhase starts at 0.
        LocalUDT.ChempakPhase = 0

        ' The STP reference of 60 deg. F and 14.696 psia is stored with explicit unit strings,
        ' independent of the preferred units.
        LocalUDT.STPTemperature = 60
        LocalUDT.STPTemperatureUnits = "deg. F"
        LocalUDT.STPPressure = 14.696
        LocalUDT.STPPressureUnits = "psia"

    End Sub

    ''' <summary>
    ''' Builds an integer over junction type numbers 1 to 29 by passing 1, the type number and the
    ''' accumulator to PutBit for each type that IsJctTypeValidForApp accepts and that the Select
    ''' leaves in. The result is returned to LoadSystemDataATKFPrefDefaults.
    ''' </summary>
    Public Function GetNonNewtonianJctApplyDefault() As Integer
        Dim i As Integer
        Dim HoldApplyJctValue As Integer
        HoldApplyJctValue = 0
        ' The empty Case branches exclude a type by matching it and doing nothing: 8 to 15, 17 to
        ' 20, 22, 23, 25, 27 and 28. Only 1 to 7, 16, 21, 24, 26 and 29 can reach PutBit, and only
        ' when valid for the application.
        For i = 1 To 29
            If IsJctTypeValidForApp(i) Then
                Select Case i
                    Case 8, 10, 12, 13, 14, 15, 17, 20, 27
                    Case 11, 18, 19
                    Case 22, 23, 25
                    Case 28
                    Case 9
                    Case Else
                        ' HoldApplyJctValue changes only through this call, so PutBit must update
                        ' the value passed to it for the result to be nonzero.
                        PutBit(1, i, HoldApplyJctValue)
                End Select
            End If
        Next

        ' Returns 0 when none of the eligible types is valid for the application.
        GetNonNewtonianJctApplyDefault = HoldApplyJctValue
    End Function
    ''' <summary>
    ''' AbsPressureType and AbsFlowType copy ParameterData.PressureType and FlowType.
    ''' LoadParamPrefDefaults should run first so these copies get its defaults.
    ''' </summary>
    Public Sub LoadSolutionCtrlPrefDefaults(ByRef LocalUDT As SolutionInfo)

        ' Strip matrix solution, and 100 iterations between flow change lowering.
        LocalUDT.MatrixMethod = SolutionInfo.MatrixMethods.STRIP_MATRIX_SOLUTION_ENUM
        LocalUDT.MaxIterBetweenFlowChangeLowering = 100
        LocalUDT.PressureType = PrefRelAbsEnum.prefrelabsRelative
        LocalUDT.AbsPressureType = ParameterData.PressureType
        ' Relative tolerances are 0.0001 for pressure, temperature/enthalpy, flow and
        ' concentration, and their unit strings stay "None".
        LocalUDT.RelPressure = 0.0001#
        LocalUDT.PressureUnits = "None"
        LocalUDT.UseExhaustivePressureTolerance = True
        LocalUDT.TemperatureEnthalpyType = PrefRelAbsEnum.prefrelabsRelative
        LocalUDT.RelTemperatureEnthalpy = 0.0001#
        LocalUDT.TemperatureEnthalpyUnits = "None"
        LocalUDT.FlowType = PrefRelAbsEnum.prefrelabsRelative
        LocalUDT.AbsFlowType = ParameterData.FlowType
        LocalUDT.RelFlow = 0.0001#
        LocalUDT.FlowUnits = "None"
        LocalUDT.ConcentrationType = PrefRelAbsEnum.prefrelabsRelative
        LocalUDT.RelConcentration = 0.0001#
        LocalUDT.ConcentrationUnits = "None"

        ' No relaxation, with both the flow and pressure relaxation factors at 1.0.
        LocalUDT.RelaxationType = SolutionInfo.RelaxTypeEnum.RelaxNone
        LocalUDT.FlowRelaxation = 1.0#
        LocalUDT.PressureRelaxation = 1.0#

        ' IsAutomatedSizingUsedAny is checked at call time, so the limits depend on the model
        ' state. With sizing: 1,000,000 iterations and 200 non-progress iterations. Without:
        ' 50,000 iterations and a non-progress limit of 100,000,000, which is far above the
        ' iteration cap.
        If IsAutomatedSizingUsedAny() Then
            LocalUDT.MaxIterations = 1000000
            LocalUDT.SolverNonProgressIterations = 200
        Else
            LocalUDT.MaxIterations = 50000
            LocalUDT.SolverNonProgressIterations = 100000000
        End If
        ' No history is kept, and flow, energy and concentration balances are all on.
        LocalUDT.KeepHistory = SolutionInfo.KeepHistoryType.KeepNoHist
        LocalUDT.EnergyBalance = True
        LocalUDT.FlowBalance = True
        LocalUDT.ConcentrationBalance = True

        ' Local iteration controls: 500 iterations, 3 retries and 10 internal sections.
        LocalUDT.Max_Local_Iterations = 500
        LocalUDT.MaxLocalIterationRetries = 3
        LocalUDT.NumInternalSectionsForSimpliedMethods = 10

        ' Tolerance 50 on local iteration, solution method 5, Mach size 0.01 as a Single, and 2
        ' length segments with units "None".
        LocalUDT.ToleranceOnLocalIteration = 50
        LocalUDT.SolutionMethod = 5
        LocalUDT.MachSize = 0.01!
        LocalUDT.LengthSegments = 2
        LocalUDT.LengthSegmentUnits = "None"

        LocalUDT.IsothermalTemperatureUnits = "None"
        LocalUDT.IsothermalTemperature = 0.0#
        LocalUDT.UsePipeIsothermalWhenAvailable = False
        LocalUDT.UseLumpedMethodToInitialize = False

        LocalUDT.MaxMinTemperatureLimitUnits = "None"
        ' Both temperature limits start at -10000, and so do both pressure limits below, each pair
        ' with units "None".
        LocalUDT.MaxTemperatureLimit = -10000.0#
        LocalUDT.MinTemperatureLimit = -10000.0#

        LocalUDT.MaxMinPressureLimitUnits = "None"
        LocalUDT.MaxPressureLimit = -10000.0#
        LocalUDT.MinPressureLimit = -10000.0#

        ' VsmMultiplier starts at 2.0.
        LocalUDT.VsmMultiplier = 2.0
        LocalUDT.NumPipeThermSections = 10 '01/23/18 Previous value was 11
        LocalUDT.NumHEXThermSections = 10  '01/23/18 Previous value was 11

        ' Resistance relaxation checking is on, with a tolerance of 0.001.
        LocalUDT.CheckRelaxResistance = True
        LocalUDT.ResistanceTol = 0.001

        LocalUDT.DisableEnthalpyMatchLogic = False

        LocalUDT.UseImprovedStagStaticMethod = False

        ' PressureMinAllowed starts at 0.0001.
        LocalUDT.PressureMinAllowed = 0.0001

    End Sub
    ''' <summary>
    ''' Sets the non-Newtonian loss-correction flags, then recomputes the junction mask from the
    ''' application's valid junction types. That mask follows IsJctTypeValidForApp as it stands at
    ''' call time.
    ''' </summary>
    Public Sub LoadSystemDataATKFPrefDefaults(ByRef LocalUDT As SystemProperties)

        ' Cleared first because PutBit builds on the value passed to it. Positions 1 to 4 then
        ' each receive CInteger(ToSTR(1), False).
        LocalUDT.KCorrectForNonnewtonian = 0
        PutBit(CInteger(ToSTR(1), False), 1, LocalUDT.KCorrectForNonnewtonian)
        PutBit(CInteger(ToSTR(1), False), 2, LocalUDT.KCorrectForNonnewtonian)
        PutBit(CInteger(ToSTR(1), False), 3, LocalUDT.KCorrectForNonnewtonian)
        PutBit(CInteger(ToSTR(1), False), 4, LocalUDT.KCorrectForNonnewtonian)

        'now needs to be set based on jct type..
        LocalUDT.KCorrectForNonnewtonianJctsUsed = GetNonNewtonianJctApplyDefault()

        ' ATKF use in turbulent flow starts off.
        LocalUDT.UseATKFInTurbulent = False

    End Sub

    ''' <summary>
    ''' Sets English units and then fills PreferredUnits for quantity indices 0 to 40 from
    ''' UNITS.GetDefaultUnits under that system. The unit system must be assigned before the loop
    ''' because each lookup reads it.
    ''' </summary>
    Public Sub LoadUnitPrefDefaults()

        'default unit system
        'default to US units
        ParameterData.UnitSystem = unitsystemEnum.unitsystemEnglish
        ' SIDefault is False, in keeping with the English unit system just chosen.
        ParameterData.SIDefault = False

        'defult to using the first unit in the list of units for each defined quanitity as the system default
        Dim i As Integer
        ' Writes indices 0 through 40, so PreferredUnits must hold at least 41 elements.
        For i = 0 To 40
            ParameterData.PreferredUnits(i) = UNITS.GetDefaultUnits(i, ParameterData.UnitSystem)
        Next
    End Sub

    '<summary>Sets grid color defaults</summary>
    Friend Sub SetGridHeaderColorDefaults(ByRef TempHeaderColor As System.Drawing.Color, ByRef TempFixedColor As System.Drawing.Color)
        ' Both ByRef outputs come from the same ToolStripGradientBegin entry of a newly created
        ' renderer's colour table, so header and fixed-column colours start identical.
        Dim aftColor As System.Drawing.Color
        Dim aftColor2 As System.Drawing.Color
        Dim AFTRenderSys As AFTToolstripRendererSystem = New AFTToolstripRendererSystem
        aftColor = AFTRenderSys.ColorTable.ToolStripGradientBegin
        aftColor2 = AFTRenderSys.ColorTable.ToolStripGradientBegin
        TempHeaderColor = aftColor
        TempFixedColor = aftColor2
    End Sub

    '^sets general default data preferences for model
    Friend Sub LoadMDDefaults()
        Dim i As Integer
        Dim aftColor As System.Drawing.Color
        Dim aftColor2 As System.Drawing.Color
        'pipe and junction defaults for IDs and Descriptions
        GeneralPipeDataObj.SetMDDefaults()
        ' Pipe ID and description defaults are set by GeneralPipeDataObj just above and junction
        ' defaults here, before the shared MDPref settings below.
        AllJctTypeObj.SetMDDefaults()

        'basic preferences
        With MDPref
            ' Starts in current-only scenario display mode.
            .MDDisplayType = MDDisplayTypeEnum.mddisplaytypeCurrentOnly
            ' NumScenarioColors must match the ReDim bound: the palette fills 1 to 3 and element 0
            ' is unused.
            .NumScenarioColors = 3
            ReDim .ScenarioColors(0 To .NumScenarioColors) 'initializes scenario colors to default palette
            .ScenarioColors(1) = Color.LightBlue
            .ScenarioColors(2) = Color.Wheat
            .ScenarioColors(3) = Color.White
            ' Header and fixed-column colours reuse the same defaults as the output report grids.
            SetGridHeaderColorDefaults(aftColor, aftColor2)
            .HeaderColor = aftColor
            .FixedColColor = aftColor2
            .ShowGridsBW = False
            ' Changed data is marked in light green with change type 1.
            .DataChangeColor = Color.LightGreen
            .DataChangeType = 1
            ' Pipe elevation style, raw junction data, design alerts, force sets and bill of
            ' materials all start at 0, and junction connectors start hidden.
            .PipeElevStyle = 0
            .ShowJctRawData = 0
            .ShowDesignAlerts = 0
            .ShowForceSets = 0
            .IncludeBillOfMaterials = 0
            .ShowJctConnectors = False
        End With
    End Sub

End Module
