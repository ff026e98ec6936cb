' Copies valve settings from a source junction's valve into this valve, but only for the setting
' groups whose grid rows are checked in column 1; each row's RowData names the group. Several rows
' copy a whole block of related fields at once, and some cases recompute rather than copy, such as
' the equivalent-length loss values and the loss-multiplier diameter factor. The shared LoadFlag
' is held True during the copy and set False only for the final CalcBaseArea and UpdateLossFactor
' calls, then restored to the caller's value. The result is True when a transient table was not
' copied because the loss models differ; in that case, messages are added to the parent junction's
' error array.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CJctValve
	
	'********************************************************************************
	'CJctValve Class Module
	'********************************************************************************
	
    Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        ' With EXE_Mode set, any statement that raises an error is skipped and the copy carries
        ' on, so a failing group can leave this valve partly updated.
        If EXE_Mode Then On Error Resume Next
        Dim idx As Integer
        Dim i As Integer
        Dim TransientFlow As Boolean
        Dim UnitsStr1 As String
        Dim UnitsStr2 As String
        Dim equivLengthModel As Integer
        Dim fieldname As Integer
        ' dummyd1 and dummyf1 are read after EquivLengthLossTypeValues_Valves is called with them,
        ' and a negative dummyd1 is treated as an error.
        Dim dummyd1 As Single
        Dim dummyf1 As Single
        ' Holds the value returned by AddRawDataReference, where 0 means the raw data file was not
        ' found.
        Dim oldi As Integer
        Dim saveLoadFlag As Boolean
        Dim constraintIdx As Integer
        Dim srcNumConstraints As Integer
        Dim srcConstraintName As String

        Dim SourceValve As CJctValve
        ' Saves the caller's LoadFlag so the exact prior state can be put back at the end,
        ' whatever it was.
        saveLoadFlag = LoadFlag
        LoadFlag = True
        ' Caches the source valve; later cases read SourceJct.JValve directly, which is the same
        ' object.
        SourceValve = SourceJct.JValve

        With GEGrid
            ' Every grid row is visited, including row 0, and only a checked box in column 1
            ' causes a copy.
            For idx = 0 To .Rows - 1
                If .Cell(CellPropertySettings.flexcpChecked, idx, 1) = CellCheckedSettings.flexChecked Then
                    ' If two rows carry the same list item, that group is copied twice with the
                    ' same result.
                    Select Case .RowData(idx)
                        ' Checking any one of these rows copies the entire loss-model block, so
                        ' checking several of them repeats identical assignments.
                        Case jctvalvelistItems.jctvalvelistLossType, jctvalvelistItems.jctvalvelistLossValue, jctvalvelistItems.jctvalvelistLossConstants, jctvalvelistItems.jctvalvelistRefDensity, jctvalvelistItems.jctvalvelistLossValue2, jctvalvelistItems.jctvalvelistLossValue3, jctvalvelistItems.jctvalvelistDarby3KLossType
                            'note if flowfix is turned off and the value is made absolute than an error will occur in gas instrument

                            LossType = SourceValve.LossType
                            PressureType = SourceValve.PressureType
                            FlowType = SourceValve.FlowType
                            PressureUnits = SourceValve.PressureUnits
                            FlowUnits = SourceValve.FlowUnits
                            MaxGraphX = SourceValve.MaxGraphX
                            CvKvFromTable = SourceValve.CvKvFromTable
                            PctOpen = SourceValve.PctOpen
                            ValveSource = SourceValve.ValveSource
                            AddLossID = SourceValve.AddLossID
                            AddLossIndex = SourceValve.AddLossIndex
                            CurveFitType = SourceValve.CurveFitType
                            NumCurveFitConsts = SourceValve.NumCurveFitConsts
                            ' Only the first NumCurveFitConsts constants are copied; with a count
                            ' of 0 none are, and slots beyond the count keep their old values.
                            For i = 0 To NumCurveFitConsts - 1
                                mvarCurveFitConstant(i) = SourceValve.CurveFitConstant(i)
                            Next i
                            Darby3KLossType = SourceValve.Darby3KLossType
                            EquivLengthLossType = SourceValve.EquivLengthLossType
                            LossValueUser = SourceValve.LossValueUser
                            LossValueUser2 = SourceValve.LossValueUser2
                            LossValueUser3 = SourceValve.LossValueUser3
                            ' Reference density settings are copied only for loss type 3; any
                            ' other type resets them to NoCorrection with units "None".
                            Select Case LossType
                                Case 3
                                    RefDensityType = SourceValve.RefDensityType
                                    RefDensityUserValue = SourceValve.RefDensityUserValue
                                    RefDensityUserUnits = SourceValve.RefDensityUserUnits
                                Case Else
                                    RefDensityType = refdensityEnum.NoCorrection
                                    RefDensityUserUnits = "None"
                            End Select
                            ' The parent junction's raw data file changes only when the names
                            ' differ, and the old reference, keyed by junction number and current
                            ' scenario, is removed before the new one is added.
                            With JctObj(ParentJctIndex)
                                If .RawDataFileName <> SourceJct.RawDataFileName Then
                                    If Not EmptyString(.RawDataFileName) Then
                                        RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber)
                                    End If
                                    .RawDataFileName = SourceJct.RawDataFileName
                                    If Not EmptyString(.RawDataFileName) Then
                                        oldi = RawDataManager.AddRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber, 1)
                                        If oldi = 0 Then 'file not found
                                            ' Sets the name to "None" when the new file cannot be
                                            ' referenced.
                                            .RawDataFileName = "None"
                                        End If
                                    End If
                                End If
                            End With
                        Case jctvalvelistItems.jctvalvelistOpenPct
                            ' The open-percent data is cleared first, then filled from the source
                            ' with CopyMeFrom.
                            ClearAllOpenPctData(False)
                            mvarOpenPctInfo.CopyMeFrom(SourceValve.OpenPctInfo)
                        Case jctvalvelistItems.jctvalvelistBaseArea
                            BaseAreaType = SourceValve.BaseAreaType
                            BaseAreaValue = SourceValve.BaseAreaValue
                            BaseAreaUnits = SourceValve.BaseAreaUnits
                        Case jctvalvelistItems.jctvalvelistExitPressure
                            ExitType = SourceJct.JValve.ExitType
                            BackPressureType = SourceJct.JValve.BackPressureType
                            BackPressure = SourceJct.JValve.BackPressure
                            BackPressureUnits = Trim(SourceJct.JValve.BackPressureUnits)
                        Case jctvalvelistItems.jctvalvelistExitTemperature

                            ' ExitType is also set by the exit pressure case, so checking both
                            ' rows assigns the same value twice.
                            ExitType = SourceJct.JValve.ExitType
                            BackTemperature = SourceJct.JValve.BackTemperature
                            BackTemperatureUnits = Trim(SourceJct.JValve.BackTemperatureUnits)
                        Case jctvalvelistItems.jctvalvelistCdA
                            RestrictedArea = SourceJct.JValve.RestrictedArea
                            RestrictedAreaUnits = Trim(SourceJct.JValve.RestrictedAreaUnits)
                        Case jctvalvelistItems.jctvalvelistFD
                            FD = SourceJct.JValve.FD
                        Case jctvalvelistItems.jctvalvelistFL
                            FL = SourceJct.JValve.FL
                        Case jctvalvelistItems.jctvalvelistID
                            ID = SourceJct.JValve.ID
                            IDUnits = SourceJct.JValve.IDUnits
                        Case jctvalvelistItems.jctvalvelistXT
                            XTUser = SourceJct.JValve.XTUser
                        Case jctvalvelistItems.jctvalvelistOpenPctValue
                            PctOpen = SourceJct.JValve.PctOpen
                        Case jctvalvelistItems.jctvalvelistLossMultipliers
                            ' Clears and copies the multipliers first, because
                            ' SetLossMultDiamUnitFactor has to run on the copied data.
                            ClearAllLossMultipliers(False)
                            mvarLossMultipliers.CopyMeFrom(SourceValve.LossMultipliers)
                            SetLossMultDiamUnitFactor()
                        Case jctvalvelistItems.jctvalvelistOptFlag
                            OptimizeFlag = SourceValve.OptimizeFlag
                        Case jctvalvelistItems.jctvalvelistOptConstraint
                            ' The constraints combo picks the mode: 0 replaces, 2 merges without
                            ' duplicates, 4 removes shared names, and any other value only logs.
                            ' For example, with this valve holding {A,B} and the source holding
                            ' {B,C}, mode 0 gives {B,C}, mode 2 gives {A,B,C} and mode 4 gives
                            ' {A}.
                            If GetGEJctGridComboListEnum(geJctConstraintsComboText) = 0 Then
                                ClearConstraints()
                                srcNumConstraints = SourceValve.NumConstraints
                                ' Constraint names are indexed from 1 to NumConstraints; with a
                                ' count of 0 the loop does nothing, and mode 0 leaves the list
                                ' empty.
                                For i = 1 To srcNumConstraints
                                    srcConstraintName = SourceValve.ConstraintName(i)
                                    AddConstraint(srcConstraintName)
                                Next i
                            ElseIf GetGEJctGridComboListEnum(geJctConstraintsComboText) = 2 Then
                                srcNumConstraints = SourceValve.NumConstraints
                                For i = 1 To srcNumConstraints
                                    srcConstraintName = SourceValve.ConstraintName(i)
                                    If Not FindConstraint(srcConstraintName, 0) Then
                                        AddConstraint(srcConstraintName)
                                    End If
                                Next i
                            ElseIf GetGEJctGridComboListEnum(geJctConstraintsComboText) = 4 Then
                                ' The loop bound is read once from the source, and only this
                                ' valve's list shrinks, so removals do not change the iteration.
                                For i = 1 To SourceValve.NumConstraints
                                    srcConstraintName = SourceValve.ConstraintName(i)
                                    ' constraintIdx is given to FindConstraint and then passed on
                                    ' to RemoveConstraint for the matching name.
                                    If FindConstraint(srcConstraintName, constraintIdx) Then
                                        RemoveConstraint(srcConstraintName, constraintIdx)
                                    End If
                                Next i
                            Else
                                ' For an unrecognised combo selection nothing is copied and only
                                ' WriteLog is called.
                                WriteLog()
                            End If 'IF COPYING CONSTRAINTS
                        Case jctvalvelistItems.jctvalvelistValveSource
                            ValveSource = SourceValve.ValveSource
                            ' Handbook source takes the source's handbook ID and index and forces
                            ' LossType to 1, which the transient messages below label "K
                            ' Constant".
                            If ValveSource = valveSourceEnum.valveSourceHandbook Then
                                AddLossID = SourceValve.AddLossID
                                AddLossIndex = SourceValve.AddLossIndex
                                LossType = 1
                            ElseIf ValveSource = valveSourceEnum.valveSourceEquivLength Then
                                AddLossID = 0
                                AddLossIndex = 0
                                LossType = SourceValve.LossType
                                EquivLengthLossType = SourceValve.EquivLengthLossType
                                fieldname = JctObj(ParentJctIndex).GetUpstreamPipeIndex 'either 0 or the jctindex of the branch no matter if set to upstream or user select pipe
                                equivLengthModel = SystemData.AltLossFactorMethod
                                ' For type 3 the two user loss values are copied as they are, and
                                ' no pipe lookup is done.
                                If EquivLengthLossType = 3 Then
                                    mvarUserLossValue = SourceValve.mvarUserLossValue
                                    mvarUserLossValue2 = SourceValve.mvarUserLossValue2
                                ElseIf fieldname > 0 Then
                                    ' The diameter is passed as the pipe's reduced inner diameter
                                    ' in feet times 12, which is inches. Roughness type 3 passes
                                    ' the pipe's own roughness, and any other type passes 120.
                                    If PipeObj(fieldname).RoughnessType = 3 Then
                                        EquivLengthLossTypeValues_Valves(SystemData.AltLossFactorMethod, equivLengthModel, CSng(PipeObj(fieldname).IDFeet(diaChangeEnum.diaSolverReduced) * 12), dummyd1, dummyf1, PipeObj(fieldname).Roughness)
                                    Else
                                        EquivLengthLossTypeValues_Valves(SystemData.AltLossFactorMethod, equivLengthModel, CSng(PipeObj(fieldname).IDFeet(diaChangeEnum.diaSolverReduced) * 12), dummyd1, dummyf1, 120)
                                    End If
                                    ' A negative first result stores -1 in both user loss values,
                                    ' which is the same marker used when no upstream pipe exists.
                                    If dummyd1 < 0 Then
                                        'report error
                                        mvarUserLossValue = CSng(-1)
                                        mvarUserLossValue2 = CSng(-1)
                                    Else
                                        'save the lv values to udd
                                        mvarUserLossValue = dummyd1
                                        mvarUserLossValue2 = dummyf1
                                    End If
                                Else
                                    'report error
                                    mvarUserLossValue = CSng(-1)
                                    mvarUserLossValue2 = CSng(-1)
                                End If
                            Else
                                ' Any other source clears the handbook ID and index and leaves
                                ' LossType unchanged.
                                AddLossID = 0
                                AddLossIndex = 0
                            End If
                        Case jctvalvelistItems.jctvalvelistFirstTransientData
                            ' Compares against this valve's LossType as it stands now. A
                            ' loss-model row earlier in the grid may already have changed it, so
                            ' row order affects the outcome. The table is copied when the types
                            ' match, or when the source table's Y units are "Percent".
                            If LossType <> SourceValve.LossType And SourceValve.TransientData(0).YUnits(1) <> "Percent" Then
                                ' UnitsStr2 names this valve's current model and UnitsStr1 names
                                ' the source's. For example, this LossType 1 and source 0 give
                                ' "New ... (Cv Constant) does not match original ... (K
                                ' Constant)".
                                If LossType = 0 Then
                                    UnitsStr2 = "Cv Constant"
                                ElseIf LossType = 7 Then
                                    UnitsStr2 = "Kv Constant"
                                ElseIf LossType = 1 Then
                                    UnitsStr2 = "K Constant"
                                ElseIf LossType = 2 Then
                                    UnitsStr2 = "K Variable"
                                ElseIf LossType = 3 Then
                                    UnitsStr2 = "Resistance Curve"
                                End If
                                If SourceValve.LossType = 0 Then
                                    UnitsStr1 = "Cv Constant"
                                ElseIf SourceValve.LossType = 7 Then
                                    UnitsStr1 = "Kv Constant"
                                ElseIf SourceValve.LossType = 1 Then
                                    UnitsStr1 = "K Constant"
                                End If

                                With JctObj(ParentJctIndex)
                                    .AddStringToErrorArray("Junction J" + ToSTR(JctObj(ParentJctIndex).Number) + " - New Valve transient Loss Model (" & UnitsStr1 & ") does not match original Valve Loss Model (" & UnitsStr2 & ").")
                                    .AddStringToErrorArray("  -- Set the transient Loss Model for J" + ToSTR(JctObj(ParentJctIndex).Number) + " by selecting the correct Valve Loss Model")
                                    .AddStringToErrorArray("  -- on the Loss Model tab, or by applying changes to the J" + ToSTR(JctObj(ParentJctIndex).Number) + " Loss Model.")
                                End With
                                ' Marks that a transient table was skipped; this becomes the
                                ' function's result.
                                TransientFlow = True
                            Else
                                ' Table 0 is cleared and then deep-copied, and the shared
                                ' PctDependentValues comes along with it.
                                ClearAllTransientData(0, False)
                                TransientData(0).CopyMeFrom(SourceValve.TransientData(0))
                                PctDependentValues = SourceValve.PctDependentValues
                            End If
                        Case jctvalvelistItems.jctvalvelistSecondTransientData
                            ' Same check and messages as the first table, but applied to transient
                            ' table 1.
                            If LossType <> SourceValve.LossType And SourceValve.TransientData(1).YUnits(1) <> "Percent" Then
                                If LossType = 0 Then
                                    UnitsStr2 = "Cv Constant"
                                ElseIf LossType = 7 Then
                                    UnitsStr2 = "Kv Constant"
                                ElseIf LossType = 1 Then
                                    UnitsStr2 = "K Constant"
                                ElseIf LossType = 2 Then
                                    UnitsStr2 = "K Variable"
                                ElseIf LossType = 3 Then
                                    UnitsStr2 = "Resistance Curve"
                                End If
                                If SourceValve.LossType = 0 Then
                                    UnitsStr1 = "Cv Constant"
                                ElseIf SourceValve.LossType = 7 Then
                                    UnitsStr1 = "Kv Constant"
                                ElseIf SourceValve.LossType = 1 Then
                                    UnitsStr1 = "K Constant"
                                End If

                                With JctObj(ParentJctIndex)
                                    .AddStringToErrorArray("Junction J" + ToSTR(JctObj(ParentJctIndex).Number) + " - New Valve transient Loss Model (" & UnitsStr1 & ") does not match original Valve Loss Model (" & UnitsStr2 & ").")
                                    .AddStringToErrorArray("  -- Set the transient Loss Model for J" + ToSTR(JctObj(ParentJctIndex).Number) + " by selecting the correct Valve Loss Model")
                                    .AddStringToErrorArray("  -- on the Loss Model tab, or by applying changes to the J" + ToSTR(JctObj(ParentJctIndex).Number) + " Loss Model.")
                                End With
                                TransientFlow = True
                            Else
                                ClearAllTransientData(1, False)
                                TransientData(1).CopyMeFrom(SourceValve.TransientData(1))
                                ' PctDependentValues is shared by both tables, so copying either
                                ' table overwrites it with the source's value.
                                PctDependentValues = SourceValve.PctDependentValues
                            End If
                        Case jctvalvelistItems.jctvalvelistTransientSpecialCondition
                            TransientSpecialCondition = SourceValve.TransientSpecialCondition
                        Case jctvalvelistItems.jctvalvelistRepeatTransient
                            ' Both repeat flags are copied together from the one grid row.
                            RepeatTransient(0) = SourceValve.RepeatTransient(0)
                            RepeatTransient(1) = SourceValve.RepeatTransient(1)
                        Case jctvalvelistItems.jctvalvelistAbsoluteTime
                            AbsoluteTime = SourceValve.AbsoluteTime
                        Case jctvalvelistItems.jctvalvelistFirstEvent
                            ' Copies all eight fields of event 0 so its parameter, operator,
                            ' value, units and locations stay consistent.
                            EventParameter(0) = SourceValve.EventParameter(0)
                            EventOperator(0) = SourceValve.EventOperator(0)
                            EventValue(0) = SourceValve.EventValue(0)
                            EventValueUnits(0) = SourceValve.EventValueUnits(0)
                            EventFirstLocation(0) = SourceValve.EventFirstLocation(0)
                            EventFirstObject(0) = SourceValve.EventFirstObject(0)
                            EventSecondLocation(0) = SourceValve.EventSecondLocation(0)
                            EventSecondObject(0) = SourceValve.EventSecondObject(0)
                        Case jctvalvelistItems.jctvalvelistSecondEvent
                            ' Same full copy for event 1.
                            EventParameter(1) = SourceValve.EventParameter(1)
                            EventOperator(1) = SourceValve.EventOperator(1)
                            EventValue(1) = SourceValve.EventValue(1)
                            EventValueUnits(1) = SourceValve.EventValueUnits(1)
                            EventFirstLocation(1) = SourceValve.EventFirstLocation(1)
                            EventFirstObject(1) = SourceValve.EventFirstObject(1)
                            EventSecondLocation(1) = SourceValve.EventSecondLocation(1)
                            EventSecondObject(1) = SourceValve.EventSecondObject(1)
                        Case jctvalvelistItems.jctvalvelistGrove
                            GroveFlexflowUsed = SourceValve.GroveFlexflowUsed
                    End Select
                End If 'IF COPY SELECTED
            Next idx
        End With 'COPY GE GRID TO THIS JCT

        SourceValve = Nothing
        ' Recalculation runs only after every selected group has been copied, and with LoadFlag
        ' False.
        LoadFlag = False
        CalcBaseArea()
        ' Updates the loss factor using the input diameter, after CalcBaseArea has run.
        UpdateLossFactor(diaChangeEnum.diaInput)
        LoadFlag = saveLoadFlag
        ' True only if at least one transient table was skipped because of a loss model mismatch.
        CopyJctTypeDataFromGrid = TransientFlow
    End Function
End Class
