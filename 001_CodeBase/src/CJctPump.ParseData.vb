' Rebuilds a pump-type junction's settings from one delimited engineering-data string by reading
' its fields strictly in sequence. Every reader takes the shared IPos cursor by reference, so
' fields must be consumed in exactly the order they were written, and skipped or legacy fields are
' still read to keep the cursor aligned. Blocks gated on DataStringVersion hold fields appended by
' later formats, and CustomJctDataOnly skips fields that a custom-junction string does not carry.
' After parsing, related settings are normalised and defaulted, then best-efficiency, control and
' solver state are refreshed with LoadFlag temporarily cleared. Runtime errors are ignored via On
' Error Resume Next, and ErrFlag is handed to each reader.
Partial Friend Class CJctPump
    '---------------------------------------------------------------------------------------
    ' Procedure : ParseJctTypeData
    ' DateTime  : 4/11/06 04:55
    ' Purpose   : To read a string containing engineering data
    '---------------------------------------------------------------------------------------
    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, _
                            ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0.0#)

        'Purpose to extract the data for this element from a string

        On Error Resume Next

        ' Scratch integer reused for values that are adjusted or assigned through a property after
        ' being read, and for fields that are consumed but not kept.
        Dim Temp As Integer

        ' Holds the caller's LoadFlag so it can be put back at the end instead of being left
        ' False.
        Dim LoadFlagWasSet As Boolean
        Dim s As String
        Dim i As Integer
        Dim NumLines As Integer
        Dim NumConfig As Integer
        Dim sngTemp As Single
        ' Legacy pump count, used only to translate ControlType for strings of version 1 or lower.
        Dim OldNumPumps As Integer

        'Set this to prevent recomputing everything
        LoadFlagWasSet = LoadFlag
        LoadFlag = True

        'A pump can be a valve etc.
        GetIntegerData(DataString, IPos, SepType, Temp, ErrFlag)
        PumpType = Temp
        ' This integer is read into Temp and overwritten by the next integer read, so it only
        ' advances the cursor past its field.
        GetIntegerData(DataString, IPos, SepType, Temp, ErrFlag)
        GetSingleData(DataString, IPos, SepType, sngTemp, ErrFlag)
        DesignFlowHead = sngTemp
        GetStringData(DataString, IPos, SepType, s, ErrFlag, True)
        DesignFlowHeadUnits = s
        GetIntegerData(DataString, IPos, SepType, Stagnation, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, PressureType, ErrFlag)
        GetStringData(DataString, IPos, SepType, PressureUnits, ErrFlag, True)
        GetIntegerData(DataString, IPos, SepType, FlowType, ErrFlag)
        GetStringData(DataString, IPos, SepType, FlowUnits, ErrFlag, True)
        GetIntegerData(DataString, IPos, SepType, PowerType, ErrFlag)
        GetStringData(DataString, IPos, SepType, PowerUnits, ErrFlag, True)
        ' Configurations are cleared before the count is read, so AddPumpConfig fills slots from 1
        ' and slot NumConfig exists when its ParseData runs; with a count of 3, configs 1, 2 and 3
        ' each parse their own run of fields in turn.
        ClearConfigs()
        GetIntegerData(DataString, IPos, SepType, CurrentConfig, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, Temp, ErrFlag)
        For NumConfig = 1 To Temp
            AddPumpConfig()
            ' Each configuration consumes its own fields from the same string and moves IPos past
            ' them before the next one starts.
            mvarPumpConfig(NumConfig).ParseData(DataString, IPos, SepType, DataStringVersion, ErrFlag)
        Next
        GetSingleData(DataString, IPos, SepType, Speed, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, PumpState, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, CurrentSealDrag, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, NumSealDrags, ErrFlag)
        ' The arrays are resized only for a positive count and are indexed from 1; with a count of
        ' zero or less the loop below does not run and the arrays are left as they were.
        If NumSealDrags > 0 Then
            ReDim mvarSealDragName(NumSealDrags)
            ReDim mvarSealDrag(NumSealDrags)
            ReDim mvarSealDragUnits(NumSealDrags)
        End If
        For i = 1 To NumSealDrags
            GetStringData(DataString, IPos, SepType, s, ErrFlag, True)
            mvarSealDragName(i) = AddFluidComma(s, True)
            GetSingleData(DataString, IPos, SepType, mvarSealDrag(i), ErrFlag)
            GetStringData(DataString, IPos, SepType, mvarSealDragUnits(i), ErrFlag, True)
        Next i
        GetSingleData(DataString, IPos, SepType, ShaftSize, ErrFlag)
        GetStringData(DataString, IPos, SepType, ShaftSizeUnits, ErrFlag, True)
        GetSingleData(DataString, IPos, SepType, MaxImpellerDia, ErrFlag)
        GetSingleData(DataString, IPos, SepType, MinImpellerDia, ErrFlag)
        GetStringData(DataString, IPos, SepType, MaxMinImpellerDiaUnits, ErrFlag, True)
        GetIntegerData(DataString, IPos, SepType, Temp, ErrFlag)
        ' Kept only for the version 1 or lower conversion below; later formats still carry the
        ' field, so it is always read.
        OldNumPumps = Temp
        GetIntegerData(DataString, IPos, SepType, Temp, ErrFlag)
        ControlType = Temp
        GetSingleData(DataString, IPos, SepType, ControlValue, ErrFlag)
        GetStringData(DataString, IPos, SepType, ControlUnits, ErrFlag, True)
        GetIntegerData(DataString, IPos, SepType, Temp, ErrFlag)
        ControlIfExceeded = Temp
        ' A stored -1 is treated the same as 1.
        If ControlIfExceeded = -1 Then
            ControlIfExceeded = 1
        End If

        'if previous versions, convert old to new
        If DataStringVersion <= 1 Then
            ' Old strings encode control by pump count: one pump with ControlType 0 or 1 becomes
            ' 4, two pumps with 0 or 1 become 2, and other pairings keep their type. For example,
            ' OldNumPumps 2 with ControlType 1 yields 2. A count below 1 turns control off
            ' entirely.
            If OldNumPumps >= 1 Then
                If (OldNumPumps = 1) And (ControlType = 0) Then
                    ControlType = 4
                ElseIf (OldNumPumps = 1) And (ControlType = 1) Then
                    ControlType = 4
                ElseIf (OldNumPumps = 2) And (ControlType = 0) Then
                    ControlType = 2
                ElseIf (OldNumPumps = 2) And (ControlType = 1) Then
                    ControlType = 2
                End If
                If ControlIfExceeded <> 0 Then
                    ControlIfExceeded = 1
                End If
            Else
                ControlType = 0
            End If
        End If
        ' Control is switched off for any version when its units are not recognised by UnitsExist.
        If UnitsExist(ControlUnits) = False Then ControlType = 0

        GetIntegerData(DataString, IPos, SepType, RemoteJct, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, RemoteJctInOut, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, ViscosityCorrection, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, MaxEfficiencyType, ErrFlag)
        GetSingleData(DataString, IPos, SepType, MaxEfficiencyFlow, ErrFlag)
        GetStringData(DataString, IPos, SepType, MaxEfficiencyFlowUnits, ErrFlag, True)
        GetIntegerData(DataString, IPos, SepType, ThermalEffType, ErrFlag)
        GetSingleData(DataString, IPos, SepType, ThermalPercentage, ErrFlag)
        ' Version 0 strings have no meaningful thermal type, so a positive thermal percentage
        ' implies type 1.
        If DataStringVersion = 0 Then
            If ThermalPercentage > 0.0# Then
                ThermalEffType = 1
            End If
        End If

        GetIntegerData(DataString, IPos, SepType, Temp, ErrFlag)
        ' A negative stored value is replaced by 2 before it is cast to refdensityEnum.
        If Temp < 0 Then
            Temp = 2
        End If
        RefDensityType = CType(Temp, refdensityEnum)
        GetSingleData(DataString, IPos, SepType, RefDensityUserValue, ErrFlag)
        GetStringData(DataString, IPos, SepType, RefDensityUserUnits, ErrFlag, True)

        ' Custom-junction strings omit these fields, so reading them here would shift every later
        ' field.
        If CustomJctDataOnly = False Then
            GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            If mvarOptimizeFlag < 0 Then mvarOptimizeFlag = 0
            GetStringData(DataString, IPos, SepType, s, ErrFlag, True)
            PumpListName = AddFluidComma(s, True)
            GetIntegerData(DataString, IPos, SepType, LinkData, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, NumLines, ErrFlag)
            For i = 1 To NumLines
                GetStringData(DataString, IPos, SepType, s, ErrFlag, True)
                s = AddFluidComma(s, True)
                ' Each of NumLines names is added with AddConstraint; nothing here clears
                ' constraints held from before.
                Call AddConstraint(s)
            Next
        End If

        GetSingleData(DataString, IPos, SepType, sngTemp, ErrFlag)
        NPSHRefElevation = sngTemp
        GetSingleData(DataString, IPos, SepType, sngTemp, ErrFlag)
        NominalEfficiency = sngTemp
        GetStringData(DataString, IPos, SepType, s, ErrFlag, True)
        NominalEfficiencyUnits = s
        GetSingleData(DataString, IPos, SepType, NominalNPSH, ErrFlag)
        GetStringData(DataString, IPos, SepType, NominalNPSHUnits, ErrFlag, True)

        If CustomJctDataOnly = False Then
            GetStringData(DataString, IPos, SepType, s, ErrFlag, True)
            JctCostDBDesc = AddFluidComma(s, True)
            'Need to fish out old unused parameters before reaching custom data
            If DataStringVersion <= 1 Then
                ' Version 1 or lower strings carry nine obsolete fields here: a single, a string,
                ' three singles and four strings. They are read into scratch variables and
                ' discarded so the cursor reaches the next field.
                GetSingleData(DataString, IPos, SepType, sngTemp, ErrFlag)
                GetStringData(DataString, IPos, SepType, s, ErrFlag, True)
                GetSingleData(DataString, IPos, SepType, sngTemp, ErrFlag)
                GetSingleData(DataString, IPos, SepType, sngTemp, ErrFlag)
                GetSingleData(DataString, IPos, SepType, sngTemp, ErrFlag)
                GetStringData(DataString, IPos, SepType, s, ErrFlag, True)
                GetStringData(DataString, IPos, SepType, s, ErrFlag, True)
                GetStringData(DataString, IPos, SepType, s, ErrFlag, True)
                GetStringData(DataString, IPos, SepType, s, ErrFlag, True)
            End If
        End If

        GetIntegerData(DataString, IPos, SepType, ControlPressureStagnation, ErrFlag)
        ' Motor and VFD efficiency data is cleared even for custom-only strings, so it stays empty
        ' unless the block below reads it.
        ClearAllMotorAndVFDEffData(False)

        ' These data sets are parsed only while characters remain in the string and never for
        ' custom-only data.
        If (IPos < Len(DataString)) And (Not CustomJctDataOnly) Then
            mvarMotorEfficiency.ParseDataSetData(DataString, IPos, True)
            mvarVFDEfficiency.ParseDataSetData(DataString, IPos, True)
        End If

        If CustomJctDataOnly = False Then
            ' Temp and sngTemp are preset so that, if the reader leaves them unchanged, NumPumps
            ' gets 0 and ImpellerData gets 1001.
            Temp = 0
            GetIntegerData(DataString, IPos, SepType, Temp, ErrFlag)
            NumPumps = Temp
            sngTemp = 1001
            GetSingleData(DataString, IPos, SepType, sngTemp, ErrFlag)
            ImpellerData = sngTemp
        End If
        If CustomJctDataOnly = False Then
            GetIntegerData(DataString, IPos, SepType, PctDependentValues, ErrFlag)
            ' Temp is preloaded with the current value, so a read that leaves it unchanged
            ' reassigns the existing setting.
            Temp = TransientSpecialCondition 'potentially changes tran control
            GetIntegerData(DataString, IPos, SepType, Temp, ErrFlag)
            TransientSpecialCondition = Temp
            ' Transient settings come in two slots, 0 and 1; the loop below reads a full event
            ' definition for each slot.
            GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(0), ErrFlag)
            GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(1), ErrFlag)
            Temp = AbsoluteTime
            GetIntegerData(DataString, IPos, SepType, Temp, ErrFlag)
            AbsoluteTime = Temp
            For i = 0 To 1
                GetIntegerData(DataString, IPos, SepType, mvarEventParameter(i), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventOperator(i), ErrFlag)
                GetSingleData(DataString, IPos, SepType, mvarEventValue(i), ErrFlag)
                GetStringData(DataString, IPos, SepType, mvarEventValueUnits(i), ErrFlag, True)
                GetIntegerData(DataString, IPos, SepType, mvarEventFirstLocation(i), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventFirstObject(i), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventSecondLocation(i), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventSecondObject(i), ErrFlag)
            Next
            ' Each transient data set is cleared immediately before its own parse so it starts
            ' empty.
            ClearAllTransientData(0, False)
            mvarTransientData(0).ParseDataSetData(DataString, IPos, True)
            ClearAllTransientData(1, False)
            mvarTransientData(1).ParseDataSetData(DataString, IPos, True)
        End If

        If CustomJctDataOnly = False Then
            GetBooleanData(DataString, IPos, SepType, IntegralCheckValve, ErrFlag)
        End If

        ' Preset so the units hold a defined value before the read. A thermal type with
        ' unrecognised units then falls back to type 0, value 0 and "Percent".
        ThermalPercentageUnits = "None"
        GetStringData(DataString, IPos, SepType, ThermalPercentageUnits, ErrFlag, True)
        If (ThermalEffType > 0) And (Not UnitsExist(ThermalPercentageUnits)) Then
            ThermalEffType = 0
            ThermalPercentage = 0.0#
            ThermalPercentageUnits = "Percent"
        End If

        ' Each later format appends fields, so a string of version N reads every block whose
        ' threshold is N or less; version 4, for example, reads the blocks for 2, 3 and 4 but not
        ' 5, 6, 7 or 9.
        If DataStringVersion >= 2 Then
            GetSingleData(DataString, IPos, SepType, RatedPumpSpeedRPM, ErrFlag)
        End If

        If DataStringVersion >= 3 Then
            GetIntegerData(DataString, IPos, SepType, SlurryFlowType, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, SlurryDerateMethod, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, SlurryDerateImpellerLink, ErrFlag)
            GetSingleData(DataString, IPos, SepType, SlurryDerateImpellerSize, ErrFlag)
            GetStringData(DataString, IPos, SepType, SlurryDerateImpellerSizeUnits, ErrFlag, True)
            GetSingleData(DataString, IPos, SepType, SlurryDeratePercentFines, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, SlurryEffDeratingType, ErrFlag)
            GetSingleData(DataString, IPos, SepType, SlurryEffDeratingValue, ErrFlag)
        End If

        If DataStringVersion >= 4 Then
            GetIntegerData(DataString, IPos, SepType, SubmergedPump, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, SubmergedPumpPressureType, ErrFlag)
            GetSingleData(DataString, IPos, SepType, SubmergedPumpPressure, ErrFlag)
            GetStringData(DataString, IPos, SepType, SubmergedPumpPressureUnits, ErrFlag, True)

            GetIntegerData(DataString, IPos, SepType, Periodic, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, ChoppedSine, ErrFlag)
            GetSingleData(DataString, IPos, SepType, Frequency, ErrFlag)
            GetSingleData(DataString, IPos, SepType, Amplitude, ErrFlag)
            GetStringData(DataString, IPos, SepType, AmplitudeUnits, ErrFlag, True)

            GetIntegerData(DataString, IPos, SepType, TransientModel, ErrFlag)
            GetSingleData(DataString, IPos, SepType, Inertia, ErrFlag)
            GetStringData(DataString, IPos, SepType, InertiaUnits, ErrFlag, True)
            GetSingleData(DataString, IPos, SepType, SynchronousSpeed, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, Temp, ErrFlag)
            FourQuadSource = Temp
            GetIntegerData(DataString, IPos, SepType, Temp, ErrFlag)
            NumAngleIncr = Temp
            GetIntegerData(DataString, IPos, SepType, FourQuadDataAngleType, ErrFlag)
            ' Angle types other than 0 or 1 are clamped to 0.
            If (FourQuadDataAngleType < 0) Or (FourQuadDataAngleType > 1) Then
                FourQuadDataAngleType = 0
            End If

            'FourQuaddata used to be store in the fluid. load into our own array here
            FourQuadData.ClearAllXYData()
            ' The data set is cleared and set to two Y groups before parsing.
            FourQuadData.ResetNumYGroups(2)
            FourQuadData.ParseDataSetData(DataString, IPos, True)
            ' For a positive source, FourQuadSource is written as -1 and then as its read value,
            ' so it is assigned again after FourQuadData has been loaded.
            If FourQuadSource > 0 Then
                Temp = FourQuadSource
                FourQuadSource = -1
                FourQuadSource = Temp
            End If

            GetSingleData(DataString, IPos, SepType, CloseVelocity, ErrFlag)
            GetStringData(DataString, IPos, SepType, CloseVelocityUnits, ErrFlag, True)
            GetBooleanData(DataString, IPos, SepType, BackwardsRotationAllowed, ErrFlag)

            ' Delta pressure is preset from COMPDATA: type 0 takes PreferredUnits(0), type 1 takes
            ' PreferredUnits(11), and the value starts at 0. These stand only where the reads
            ' below leave the fields unchanged.
            DeltaPressureType = COMPDATA.ParameterData.PressureType
            If DeltaPressureType = 0 Then
                DeltaPressure = 0.0#
                DeltaPressureUnits = COMPDATA.ParameterData.PreferredUnits(0)
            ElseIf DeltaPressureType = 1 Then
                DeltaPressure = 0.0#
                DeltaPressureUnits = COMPDATA.ParameterData.PreferredUnits(11)
            End If
            GetIntegerData(DataString, IPos, SepType, DeltaPressureType, ErrFlag)
            GetSingleData(DataString, IPos, SepType, DeltaPressure, ErrFlag)
            GetStringData(DataString, IPos, SepType, DeltaPressureUnits, ErrFlag, True)
        Else
            ' Strings older than version 4 have no transient model fields, so the model is set to
            ' 1 and CheckAndClearTransientModel is applied.
            TransientModel = 1
            CheckAndClearTransientModel()
        End If

        If DataStringVersion >= 5 Then
            GetSingleData(DataString, IPos, SepType, UserPumpCH, ErrFlag)
            GetSingleData(DataString, IPos, SepType, UserPumpCQ, ErrFlag)
            GetSingleData(DataString, IPos, SepType, UserPumpCE, ErrFlag)
        End If

        If DataStringVersion >= 6 Then
            GetSingleData(DataString, IPos, SepType, InertiaEstimate_RatedSpeed, ErrFlag)
            GetSingleData(DataString, IPos, SepType, InertiaEstimate_RatedHead, ErrFlag)
            GetStringData(DataString, IPos, SepType, InertiaEstimate_RatedHeadUnits, ErrFlag, True)
            GetSingleData(DataString, IPos, SepType, InertiaEstimate_RatedFlow, ErrFlag)
            GetStringData(DataString, IPos, SepType, InertiaEstimate_RatedFlowUnits, ErrFlag, True)
            GetSingleData(DataString, IPos, SepType, InertiaEstimate_RatedEff, ErrFlag)
            GetStringData(DataString, IPos, SepType, InertiaEstimate_RatedEffUnits, ErrFlag, True)
            GetSingleData(DataString, IPos, SepType, InertiaEstimate_FluidDensity, ErrFlag)
            GetStringData(DataString, IPos, SepType, InertiaEstimate_FluidDensityUnits, ErrFlag, True)
            GetBooleanData(DataString, IPos, SepType, InertiaEstimate_UseSystemProperties, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, FourQuadRatedConditions, ErrFlag)
        End If

        If DataStringVersion >= 7 Then
            GetSingleData(DataString, IPos, SepType, SubmergedPumpTemperature, ErrFlag)
            GetStringData(DataString, IPos, SepType, SubmergedPumpTemperatureUnits, ErrFlag, True)
        End If

        If DataStringVersion >= 9 Then
            GetIntegerData(DataString, IPos, SepType, PORSourceType, ErrFlag)
            GetSingleData(DataString, IPos, SepType, PORUpper, ErrFlag)
            GetSingleData(DataString, IPos, SepType, PORLower, ErrFlag)
            GetSingleData(DataString, IPos, SepType, AORLowFlowFullSpeed, ErrFlag)
            GetSingleData(DataString, IPos, SepType, AORLowFlowMinSpeed, ErrFlag)
            GetSingleData(DataString, IPos, SepType, AORHighFlowFullSpeed, ErrFlag)
            GetSingleData(DataString, IPos, SepType, AORHighFlowMinSpeed, ErrFlag)
            GetStringData(DataString, IPos, SepType, AORFlowUnits, ErrFlag, True)
            GetSingleData(DataString, IPos, SepType, MinPumpSpeed, ErrFlag)
            GetStringData(DataString, IPos, SepType, PipingGroup, ErrFlag, True)
            ' The piping group name gets the same AddFluidComma treatment as the other stored
            ' names.
            PipingGroup = AddFluidComma(PipingGroup, True)
        End If

        'Without a transient model there is no transient data
        If TransientModel = 0 Then
            ' This runs after all transient fields are read and overrides them: with no model, the
            ' special condition, both data sets and AbsoluteTime are reset.
            mvarTransientSpecialCondition = 0
            ClearAllTransientData(0, False)
            ClearAllTransientData(1, False)
            AbsoluteTime = 0
        End If

        'Clear transient information.
        If TransientModel <= 1 Then
            ' Models 0 and 1 drop the inertia units, set the synchronous speed to -1 and clear the
            ' four-quadrant source and angle increments.
            InertiaUnits = "None"
            SynchronousSpeed = -1.0#
            FourQuadSource = 0
            NumAngleIncr = 0
        End If

        ' The condition reads the field mvarControlType directly. PctDependentValues is zeroed
        ' only when pump type, control type and transient model are 0, 0 and 1.
        If PumpType = 0 And mvarControlType = 0 And TransientModel = 1 Then
            PctDependentValues = 0
        End If

        Select Case TransientModel
        Case 2, 3
            ' Models 2 and 3 without an event timing get a default first event: AbsoluteTime 1,
            ' parameter 0 and operator 1, triggered at the transient start time in its own units.
            If AbsoluteTime = 0 Then
                AbsoluteTime = 1
                EventParameter(0) = 0
                EventOperator(0) = 1
                EventValue(0) = COMPDATA.TransientControl.StartTime
                EventValueUnits(0) = COMPDATA.TransientControl.TimeUnits
            End If
        End Select

        ' A user-specified reference density needs a positive value and recognised units. For
        ' example, a user value of 0 falls back to NoCorrection with value 0 and units "None".
        If (RefDensityType = refdensityEnum.UserSpecified) And ((Me.RefDensityUserValue <= 0.0#) Or (UnitsExist(Me.RefDensityUserUnits) = False)) Then
            Me.RefDensityType = refdensityEnum.NoCorrection
            Me.RefDensityUserValue = 0.0#
            Me.RefDensityUserUnits = "None"
        End If

        'disable this for this version. To add in a later version just remove this piece of code.
        If SubmergedPump <> 0 Then
            ' The submerged pump fields are still read above so the cursor stays aligned; only the
            ' flag and pressure units are reset here.
            SubmergedPump = 0
            SubmergedPumpPressureUnits = "None"
        End If

        ' UpdateBEP runs while LoadFlag is still True. LoadFlag is then cleared for
        ' UpdateControlSettings and InitializeSolverVariables, which run only after every field
        ' has been set.
        UpdateBEP(CurrentConfig, 0, -1, 0)
        LoadFlag = False
        UpdateControlSettings()
        Call InitializeSolverVariables(True)
        'restore loadflag state
        LoadFlag = LoadFlagWasSet

        ' This runs after LoadFlag is restored: the slurry flow type is kept only in settling
        ' slurry mode and is otherwise reset to 0.
        If SlurryMode() <> slurrymodeEnum.slurrymodeSettling Then SlurryFlowType = 0

    End Sub

End Class
