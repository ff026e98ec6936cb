' Builds the solver's design-variable arrays (DesignVariableValue, DesignVariableLowerBound,
' DesignVariableUpperBound) for the mode that OptimizationUse selects. In optimize mode, each
' unlinked pipe that is discrete or dependent adds one slot for its diameter, or up to two for a
' rectangular duct's width and height. Bounds come from the first and last entries of the pipe's
' size range, and DesignVariablePointer maps each slot back to its pipe, with a negative index
' marking a height slot. In goal-seek mode, an optional beta slot comes first. Each applied,
' unlinked goal-seek variable then takes the next slot, seeded from the current solver value of
' its pipe or junction parameter and optionally rescaled through DVScaleValue. A final pass gives
' each linked goal-seek variable the slot index of the variable it links to, repeating until a
' pass resolves nothing new.
Option Strict Off
Option Explicit On

Partial Module Optimization


    ''' <summary>
    ''' Must run before the solver reads the design-variable arrays, because every slot, bound and
    ''' back-reference (PipeObj.DesignVariableNum and DesignVariableNum2,
    ''' VariableObj.DesignVariableIndex) is assigned here. When OptimizationUse is neither optimize
    ''' nor goal-seek, nothing is changed.
    ''' </summary>
    Private Sub SetupDesignVariables()
        Dim i As Integer
        Dim j As Integer
        Dim iObj As Integer 'object index
        Dim d As Integer 'pipe array index
        Dim pt As Integer 'pointer
        Dim dir As Integer 'pointer
        Dim PipeSizeRangeNum As Integer
        Dim TemporaryPipeSizeRangeName As String
        Dim VariableInRange As Boolean 'determines if the variable is within the established bounds
        Dim AllVariablesApplied As Boolean 'determine if all of the variables have been applied
        Dim Rectangular As Boolean 'pipe has rectangular geometry
        Dim control As Integer 'index of linked variable
        Dim first As Integer
        Dim s As Integer
        Dim v As Integer
        Dim ptr(1) As Integer

        If OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize Then
            ' The loop below reads ptr(1) to ptr(MaxPipeIndex) as pipe indices, so design-variable
            ' slots are numbered in the order ptr gives, not in raw pipe index order.
            Call SortedObjects(COMPDATA.objtypesEnum.objtypePipe, CommonSort.sortsetEnum.sortsetAll, first, ptr, 0)
            ' ReDim without Preserve resets every entry to 0. A pipe that is unlinked, or is not
            ' discrete or dependent, therefore ends with LinkedPipePointer = 0.
            ReDim LinkedPipePointer(MaxPipeIndex)
            ' Both counters restart at zero and grow as pipes are visited. Slot 0 is never filled,
            ' so NumDesignVariables is also the index of the last filled slot.
            NumDesignVariables = 0
            NumDiscreteDesignVariables = 0
            For pt = 1 To MaxPipeIndex
                v = ptr(pt)
                ' Pipes that are neither discrete nor dependent are skipped entirely: they get no
                ' slot, and their DesignVariableNum is not touched.
                If PipeObj(v).IsPipeDiscreteOrDependent Then
                    'Data structures
                    PipeObj(v).DesignVariableNum = 0
                    ' Only pipes with LinkData of zero or less get slots of their own. Pipes with
                    ' a positive LinkData go to the Else branch at the end and only record the
                    ' pipe they follow.
                    If PipeObj(v).LinkData <= 0 Then
                        Rectangular = (PipeObj(v).Geometry = PipeGeomEnum.pipeGeomRectangular)
                        LinkedPipePointer(v) = 0
                        ' A circular pipe always takes exactly one slot, for its inside diameter.
                        If Not Rectangular Then
                            NumDesignVariables = NumDesignVariables + 1
                        Else
                            ' A rectangular duct takes one slot per dimension that has more than
                            ' one allowed size. For example, a range with 4 widths and 1 height
                            ' gives one width slot, and the height is fixed to the single listed
                            ' value.
                            PipeSizeRangeNum = GetPipeSizeRangeNumber(PipeObj(v).PipeSizeRangeName)
                            PipeObj(v).RectWidthOptimized = False
                            PipeObj(v).RectHeightOptimized = False
                            If PipeSizeRange(PipeSizeRangeNum).NumDiscreteWidths > 1 Then
                                PipeObj(v).RectWidthOptimized = True
                                NumDesignVariables = NumDesignVariables + 1
                            Else
                                ' With a single allowed width there is nothing to optimize, so the
                                ' solver-level width is set directly to that one value.
                                PipeObj(v).DuctWidthFeetSet(PipeSizeRange(PipeSizeRangeNum).DiscreteWidthList(1).TrueDuctWidth, diaChangeEnum.diaSolver)
                            End If
                            If PipeSizeRange(PipeSizeRangeNum).NumDiscreteHeights > 1 Then
                                PipeObj(v).RectHeightOptimized = True
                                NumDesignVariables = NumDesignVariables + 1
                            Else
                                PipeObj(v).DuctHeightFeetSet(PipeSizeRange(PipeSizeRangeNum).DiscreteHeightList(1).TrueDuctHeight, diaChangeEnum.diaSolver)
                            End If
                        End If
                        ' ReDim Preserve keeps the earlier slots. If a rectangular duct optimizes
                        ' neither dimension, the size stays the same, no slot is written, and its
                        ' DesignVariableNum stays 0.
                        ReDim Preserve DesignVariablePointer(NumDesignVariables)
                        ' Sign convention for DesignVariablePointer: +v marks a diameter or width
                        ' slot and -v a height slot. For example, pipe 7 with both dimensions free
                        ' and 4 slots already used gives pointer(5) = 7 and pointer(6) = -7.
                        If Not Rectangular Then
                            DesignVariablePointer(NumDesignVariables) = v
                        ElseIf PipeObj(v).RectWidthOptimized = True And PipeObj(v).RectHeightOptimized = True Then
                            DesignVariablePointer(NumDesignVariables - 1) = v
                            DesignVariablePointer(NumDesignVariables) = -v
                        ElseIf PipeObj(v).RectWidthOptimized = True Then
                            DesignVariablePointer(NumDesignVariables) = v
                        ElseIf PipeObj(v).RectHeightOptimized = True Then
                            DesignVariablePointer(NumDesignVariables) = -v
                        End If
                        ReDim Preserve DesignVariableValue(NumDesignVariables)
                        ReDim Preserve DesignVariableLowerBound(NumDesignVariables)
                        ReDim Preserve DesignVariableUpperBound(NumDesignVariables)
                        If Not Rectangular Then
                            ' A circular pipe starts from its current solver inside diameter, in
                            ' feet.
                            DesignVariableValue(NumDesignVariables) = PipeObj(v).IDFeet(diaChangeEnum.diaSolver)
                            PipeSizeRangeNum = GetPipeSizeRangeNumber(PipeObj(v).PipeSizeRangeName)
                            ' DiameterVariation = 1 leaves the variable continuous; any other
                            ' value counts it as discrete. The bounds are the same in both
                            ' branches: entry 1 and entry NumDiscreteSizes of DiscreteSizeList. A
                            ' list of 0.5, 0.667 and 1.0 ft would give bounds 0.5 and 1.0.
                            If PipeSizeRange(PipeSizeRangeNum).DiameterVariation = 1 Then
                                DesignVariableLowerBound(NumDesignVariables) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(1).TrueDiameter
                                DesignVariableUpperBound(NumDesignVariables) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes).TrueDiameter
                            Else
                                NumDiscreteDesignVariables = NumDiscreteDesignVariables + 1
                                DesignVariableLowerBound(NumDesignVariables) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(1).TrueDiameter
                                DesignVariableUpperBound(NumDesignVariables) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes).TrueDiameter
                            End If
                            ' The pipe stores its own slot number, so later code can reach its
                            ' variable without searching DesignVariablePointer.
                            PipeObj(v).DesignVariableNum = NumDesignVariables
                        ElseIf PipeObj(v).RectWidthOptimized = True And PipeObj(v).RectHeightOptimized = True Then
                            ' Width takes the lower of the two new slots and height the upper,
                            ' matching the +v and -v pointers written above.
                            DesignVariableValue(NumDesignVariables - 1) = PipeObj(v).DuctWidthFeet(diaChangeEnum.diaSolver)
                            DesignVariableValue(NumDesignVariables) = PipeObj(v).DuctHeightFeet(diaChangeEnum.diaSolver)
                            PipeSizeRangeNum = GetPipeSizeRangeNumber(PipeObj(v).PipeSizeRangeName)
                            ' For ducts, the bounds are the TrueDuctWidth and TrueDuctHeight of
                            ' the first and last entries of DiscreteSizeList, not of the width and
                            ' height lists checked earlier.
                            If PipeSizeRange(PipeSizeRangeNum).DiameterVariation = 1 Then
                                DesignVariableLowerBound(NumDesignVariables - 1) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(1).TrueDuctWidth
                                DesignVariableUpperBound(NumDesignVariables - 1) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes).TrueDuctWidth
                                DesignVariableLowerBound(NumDesignVariables) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(1).TrueDuctHeight
                                DesignVariableUpperBound(NumDesignVariables) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes).TrueDuctHeight
                            Else
                                ' When the range is not continuous, both dimensions count as
                                ' discrete together, so NumDiscreteDesignVariables rises by 2.
                                NumDiscreteDesignVariables = NumDiscreteDesignVariables + 2
                                DesignVariableLowerBound(NumDesignVariables - 1) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(1).TrueDuctWidth
                                DesignVariableUpperBound(NumDesignVariables - 1) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes).TrueDuctWidth
                                DesignVariableLowerBound(NumDesignVariables) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(1).TrueDuctHeight
                                DesignVariableUpperBound(NumDesignVariables) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes).TrueDuctHeight
                            End If
                            ' DesignVariableNum holds the width slot and DesignVariableNum2 the
                            ' height slot. With 4 slots already used, these are 5 and 6.
                            PipeObj(v).DesignVariableNum = NumDesignVariables - 1
                            PipeObj(v).DesignVariableNum2 = NumDesignVariables
                        ElseIf PipeObj(v).RectWidthOptimized = True Then
                            DesignVariableValue(NumDesignVariables) = PipeObj(v).DuctWidthFeet(diaChangeEnum.diaSolver)
                            PipeSizeRangeNum = GetPipeSizeRangeNumber(PipeObj(v).PipeSizeRangeName)
                            If PipeSizeRange(PipeSizeRangeNum).DiameterVariation = 1 Then
                                DesignVariableLowerBound(NumDesignVariables) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(1).TrueDuctWidth
                                DesignVariableUpperBound(NumDesignVariables) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes).TrueDuctWidth
                            Else
                                NumDiscreteDesignVariables = NumDiscreteDesignVariables + 1
                                DesignVariableLowerBound(NumDesignVariables) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(1).TrueDuctWidth
                                DesignVariableUpperBound(NumDesignVariables) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes).TrueDuctWidth
                            End If
                            ' A DesignVariableNum2 of 0 tells later code that this duct has no
                            ' height slot.
                            PipeObj(v).DesignVariableNum = NumDesignVariables
                            PipeObj(v).DesignVariableNum2 = 0
                        ElseIf PipeObj(v).RectHeightOptimized = True Then
                            DesignVariableValue(NumDesignVariables) = PipeObj(v).DuctHeightFeet(diaChangeEnum.diaSolver)
                            PipeSizeRangeNum = GetPipeSizeRangeNumber(PipeObj(v).PipeSizeRangeName)
                            If PipeSizeRange(PipeSizeRangeNum).DiameterVariation = 1 Then
                                DesignVariableLowerBound(NumDesignVariables) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(1).TrueDuctHeight
                                DesignVariableUpperBound(NumDesignVariables) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes).TrueDuctHeight
                            Else
                                NumDiscreteDesignVariables = NumDiscreteDesignVariables + 1
                                DesignVariableLowerBound(NumDesignVariables) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(1).TrueDuctHeight
                                DesignVariableUpperBound(NumDesignVariables) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes).TrueDuctHeight
                            End If
                            ' A height-only duct has DesignVariableNum 0 and keeps its slot in
                            ' DesignVariableNum2. Code looking for a height slot must therefore
                            ' check DesignVariableNum2, not DesignVariableNum.
                            PipeObj(v).DesignVariableNum = 0
                            PipeObj(v).DesignVariableNum2 = NumDesignVariables
                        End If
                    Else
                        ' A linked pipe gets no slot, and its DesignVariableNum stays 0 from the
                        ' reset above. It records the pipe at the end of its link chain, as
                        ' returned by GetUltimateLinkPipeIndex, not just the pipe it names
                        ' directly.
                        LinkedPipePointer(v) = PipeObj(v).GetUltimateLinkPipeIndex(False)
                    End If
                End If
            Next pt
        ElseIf OptimizationUse = OptimizationUseEnum.OptimizationUseGSC Then
            ' The slot count is the number of unique applied variables, because linked variables
            ' share the slot of their target. Goal-seek method 1 needs one extra slot for beta.
            NumDesignVariables = GSCManager.NumAppliedUniqueVariables(False)
            If GoalSeekMethod = 1 Then NumDesignVariables = NumDesignVariables + 1
            ' With nothing to vary, the routine returns before any array is resized, so earlier
            ' contents stay as they were.
            If NumDesignVariables = 0 Then Exit Sub 'No linked variables requested

            'Reserve space for the arrays based on the number of linked variables plus the number (if any) for the coefficient for multi-D Newt.
            ReDim Preserve DesignVariableValue(NumDesignVariables)
            ' These arrays are sized with ReDim Preserve, so they keep older values. DVScaleValue
            ' below is plain ReDim, so all of its entries start at 0.
            ReDim Preserve DesignVariableLowerBound(NumDesignVariables)
            ReDim Preserve DesignVariableUpperBound(NumDesignVariables)
            ' DVScaleValue entries are set only for goal-seek variable slots in the loop below.
            ' The beta slot is not set here and keeps the 0 from this ReDim.
            ReDim DVScaleValue((NumDesignVariables))

            ' The counter is reset and rebuilt as slots are filled. After the loop it equals the
            ' number of slots actually used, not the size reserved above.
            NumDesignVariables = 0
            If GoalSeekMethod = 1 Then
                'Set the initial value of beta based upon value fromGSCData
                NumDesignVariables = NumDesignVariables + 1
                ' Beta takes slot 1 and is bounded only by ±1e30. In method 1, goal-seek variable
                ' slots therefore start at 2.
                DesignVariableValue(NumDesignVariables) = GSCBeta 'Initial value the GSCManager.GSCData.beta
                DesignVariableLowerBound(NumDesignVariables) = -1.0E+30
                DesignVariableUpperBound(NumDesignVariables) = 1.0E+30
            End If

            For i = 1 To GSCManager.NumVariables
                VariableInRange = False
                ' Only applied variables with LinkTag 0 get a slot of their own here. Linked
                ' variables keep DesignVariableIndex at whatever it already was until the linking
                ' pass after this loop.
                If GSCManager.VariableObj(i).Apply = True And GSCManager.VariableObj(i).LinkTag = 0 Then
                    VariableInRange = True
                    NumDesignVariables = NumDesignVariables + 1
                    ' DesignVariableIndex ties the goal-seek variable to its solver slot. The
                    ' linking pass copies it to every variable that links here.
                    GSCManager.VariableObj(i).DesignVariableIndex = NumDesignVariables
                    ' The default bounds of ±1e30 mean unbounded, unless a user bound or a
                    ' parameter-specific clamp below replaces them.
                    DesignVariableLowerBound(NumDesignVariables) = -1.0E+30
                    DesignVariableUpperBound(NumDesignVariables) = 1.0E+30
                    If GSCManager.VariableObj(i).ObjectType > 0 Then
                        ' iObj and d come from the same ObjectIndex field. A positive ObjectType
                        ' means a junction, read through iObj; otherwise it is a pipe, read
                        ' through d. Only the one matching the current variable is meaningful in
                        ' the Select below.
                        iObj = GSCManager.VariableObj(i).ObjectIndex
                    Else
                        d = GSCManager.VariableObj(i).ObjectIndex
                    End If

                    With GSCManager.VariableObj(i)
                        ' A user bound replaces the default only when BoundLower or BoundUpper is
                        ' above the value returned by GetSpecialOutputFlags(0, False). What goes
                        ' into the arrays is the solver-unit copy, BoundLowerSolver or
                        ' BoundUpperSolver.
                        If .BoundLower > GetSpecialOutputFlags(0, False) Then DesignVariableLowerBound(NumDesignVariables) = .BoundLowerSolver
                        If .BoundUpper > GetSpecialOutputFlags(0, False) Then DesignVariableUpperBound(NumDesignVariables) = .BoundUpperSolver
                    End With

                    ' Each case seeds the slot with the parameter's current solver value. Many
                    ' cases also lift a negative lower bound to 0, including the -1e30 default, so
                    ' those parameters cannot be driven below zero. Parameter numbers a case does
                    ' not list call WriteLog and leave the slot value as it was.
                    Select Case GSCManager.VariableObj(i).ObjectType
                        Case GSCObjType.GSCObjTypePipe
                            With PipeObj(d)
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case 0 'design factor
                                        ' The input design factor is copied into the solver copy
                                        ' first, so the search starts from the input value rather
                                        ' than one left over from an earlier solve.
                                        .DesignFactorSolver = .DesignFactor(diaChangeEnum.diaInput)
                                        DesignVariableValue(NumDesignVariables) = .DesignFactorSolver
                                    Case 2 'flow split
                                        .ScalingFactorSolver = .ScalingFactor(diaChangeEnum.diaInput)
                                        ' Flow split is held as a percentage and seeded as a
                                        ' fraction. For example, a ScalingFactorSolver of 85 gives
                                        ' a design variable of 0.85.
                                        DesignVariableValue(NumDesignVariables) = (.ScalingFactorSolver / 100.0!)
                                    Case 1 'roughness
                                        ' What "roughness" means depends on the roughness model.
                                        ' The three listed absolute-roughness models vary eps,
                                        ' while the Holland constant and Colebrook-White models
                                        ' vary the design factor. In both cases the input value is
                                        ' first copied into the solver field.
                                        Select Case .RoughnessType
                                            Case PipeRoughnessTypeEnum.pipeRoughMooy2, PipeRoughnessTypeEnum.pipeRoughParastaticHRM, _
                                                PipeRoughnessTypeEnum.pipeRoughPartlyTurbHRM
                                                .epsSolver = .eps(diaChangeEnum.diaInput)
                                                DesignVariableValue(NumDesignVariables) = .epsSolver
                                            Case PipeRoughnessTypeEnum.pipeRoughHollandConstant
                                                .DesignFactorSolver = .DesignFactor(diaChangeEnum.diaInput)
                                                DesignVariableValue(NumDesignVariables) = .DesignFactorSolver
                                            Case PipeRoughnessTypeEnum.pipeRoughColebrookWhite
                                                .DesignFactorSolver = .DesignFactor(diaChangeEnum.diaInput)
                                                DesignVariableValue(NumDesignVariables) = .DesignFactorSolver
                                        End Select
                                    Case 3 'heat transfer resistance
                                        ' The inner-side resistance is used as the seed only when
                                        ' all of these hold: heat transfer is modeled, the pipe
                                        ' uses a constant outer resistance or manual overall R
                                        ' model, that resistance is positive, and
                                        ' ResistanceGeometry is 0. Otherwise this slot's value is
                                        ' not written here.
                                        If IsHeatTransferModeled() _
                                        And (PipeObj(d).HeatTransferModel = HeatTransferModelEnum.constantOuterResist Or _
                                        PipeObj(d).HeatTransferModel = HeatTransferModelEnum.manualOverallR) Then
                                            If PipeObj(d).HTResistance(BndryResistType.bndryResInnerSide)(diaChangeEnum.diaSolver) > 0 And PipeObj(d).ResistanceGeometry = 0 Then DesignVariableValue(NumDesignVariables) = PipeObj(d).HTResistance(BndryResistType.bndryResInnerSide)(diaChangeEnum.diaSolver)
                                        End If
                                End Select
                            End With
                        Case GSCObjType.GSCObjTypeBoundary
                            With JctObj(iObj).JBranch
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case 0 'boundary flow
                                        ' Boundary flow has no lower-bound clamp, so it can go
                                        ' negative in either direction.
                                        DesignVariableValue(NumDesignVariables) = .BoundaryFlowSolver
                                    Case Else
                                        Call WriteLog()
                                End Select
                            End With
                        Case GSCObjType.GSCObjTypeCheckValve
                            With JctObj(iObj).JCheckValve
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case 0 'K
                                        ' Loss factor K is kept non-negative by lifting any
                                        ' negative lower bound to 0.
                                        DesignVariableValue(NumDesignVariables) = .LossValue(diaChangeEnum.diaSolver)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case 1 'CdA
                                        ' CdA is read from the junction itself rather than from
                                        ' the check-valve record, and it is also kept
                                        ' non-negative.
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).CdASolver(False)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case Else
                                        Call WriteLog()
                                End Select
                            End With
                        Case GSCObjType.GSCObjTypeControlValve
                            With JctObj(iObj).JControlValve
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case 0 'control setpoint
                                        ' A valve of the close-at-specified-flow type seeds its
                                        ' flow setpoint: FlowControlSolver under KC flow control,
                                        ' otherwise the solver volumetric flow. Every other valve
                                        ' type seeds its pressure setpoint.
                                        If JctObj(iObj).JControlValve.ValveType = ValveTypeEnum.valCloseSpecFlow Then
                                            If JctObj(iObj).JControlValve.ControlType = ValveControlTypeEnum.ValCtrlFlowKC Then
                                                DesignVariableValue(NumDesignVariables) = JctObj(iObj).JControlValve.FlowControlSolver
                                            Else
                                                DesignVariableValue(NumDesignVariables) = JctObj(iObj).JControlValve.FlowControlVolFlow(diaChangeEnum.diaSolver)
                                            End If
                                        Else
                                            DesignVariableValue(NumDesignVariables) = JctObj(iObj).JControlValve.PressureControlSolver
                                        End If
                                    Case Else
                                        Call WriteLog()
                                End Select
                            End With
                        Case GSCObjType.GSCObjTypeFlowKnown
                            With JctObj(iObj).JFlowKnown
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case 0 'flow
                                        ' Flow, elevation and temperature of a known-flow junction
                                        ' get no lower-bound clamp.
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JFlowKnown.FlowSolver
                                    Case 1 'elevation
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JctElevation(JunctionElevationType.jctElevSolver)
                                    Case 2 'temperature
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JFlowKnown.TemperatureSolver
                                    Case Else
                                        Call WriteLog()
                                End Select
                            End With
                        Case GSCObjType.GSCObjTypeGenComp
                            With JctObj(iObj).JGenComp
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case 0 'K
                                        ' Like the other loss-type parameters, K and CdA of this
                                        ' junction are held at or above zero.
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JGenComp(diaChangeEnum.diaSolver)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case 1 'CdA
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).CdASolver(False)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case Else
                                        Call WriteLog()
                                End Select
                            End With
                        Case GSCObjType.GSCObjTypeHeatExch
                            With JctObj(iObj).JHeatExch
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case 0 'K
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JHeatExch.LossValue(diaChangeEnum.diaSolver)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case 1 'heat rate
                                        ' Heat rate, temperature change and enthalpy change keep a
                                        ' negative lower bound, so they may go below zero. The
                                        ' other heat exchanger parameters here are clamped at 0.
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JHeatExch.HeatRateSolver
                                    Case 2 'discharge temperature
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JHeatExch.DischargeTemperatureSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case 3 'temperature change
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JHeatExch.TemperatureRiseSolver
                                    Case 4 'enthalpy change
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JHeatExch.EnthalpyRiseSolver
                                    Case 5 'secondary area
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JHeatExch.SecondAreaSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case 6 'secondary convection coefficient
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JHeatExch.SecondConvCoefficientSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case 7 'secondary flow
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JHeatExch.SecondFlowRateSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case 8 'secondary inlet temperature
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JHeatExch.SecondInletTempSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case Else
                                        Call WriteLog()
                                End Select
                            End With
                        Case GSCObjType.GSCObjTypeOrifice
                            With JctObj(iObj).JOrifice
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case 0 'flow area
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JOrifice.FlowAreaSolver
                                        ' With FlowAreaType 1, the user's bounds are diameters,
                                        ' but the variable is an area. Each user bound is
                                        ' converted with area = π/4 × d², so a diameter bound of
                                        ' 0.5 becomes about 0.19635.
                                        If JctObj(iObj).JOrifice.FlowAreaType = 1 Then
                                            If GSCManager.VariableObj(i).BoundLower > GetSpecialOutputFlags(0, False) Then DesignVariableLowerBound(NumDesignVariables) = 0.785398175 * DesignVariableLowerBound(NumDesignVariables) ^ 2 'Convert to Area if orifice diameter is specified
                                            If GSCManager.VariableObj(i).BoundUpper > GetSpecialOutputFlags(0, False) Then DesignVariableUpperBound(NumDesignVariables) = 0.785398175 * DesignVariableUpperBound(NumDesignVariables) ^ 2 'Convert to area if orifice diameter is specified
                                        End If
                                        ' A negative lower bound becomes 1e-10 instead of 0, which
                                        ' keeps the orifice flow area strictly positive.
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0.0000000001
                                    Case 1 'K
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JOrifice.LossValue(diaChangeEnum.diaSolver)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case 2 'elevation
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JctElevation(JunctionElevationType.jctElevSolver)
                                    Case 3 'CdA
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).CdASolver(False)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    ' The seed is CdA, and FlowAreaSolver is reset to CdA divided
                                    ' by the reduced solver loss value. For example, a CdA of 0.6
                                    ' with a loss value of 0.75 gives a flow area of 0.8.
                                    Case 4 'CdA converted to area
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).CdASolver(False)
                                        JctObj(iObj).JOrifice.FlowAreaSolver = JctObj(iObj).CdASolver(False) / JctObj(iObj).JOrifice.LossValue(diaChangeEnum.diaSolverReduced)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case Else
                                        Call WriteLog()
                                End Select
                            End With
                        Case GSCObjType.GSCObjTypePressureKnown
                            With JctObj(iObj).JPresKnown
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case 0 'pressure
                                        ' Pressure and temperature of a known-pressure junction
                                        ' are held at or above zero, while elevation is not.
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JPresKnown.PressureSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case 1 'elevation
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JctElevation(JunctionElevationType.jctElevSolver)
                                    Case 2 'temperature
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JPresKnown.TemperatureSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case Else
                                        Call WriteLog()
                                End Select
                            End With
                        Case GSCObjType.GSCObjTypePump
                            With JctObj(iObj).JPump
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case 0 'speed
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JPump.SpeedSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case 1 'flow
                                        ' Flow is seeded only for the compand and fan pump types.
                                        ' For other pump types this slot's value is not written
                                        ' here.
                                        If JctObj(iObj).JPump.PumpType = MachineryEnum.compand Then
                                            DesignVariableValue(NumDesignVariables) = JctObj(iObj).JPump.PumpFlowSolver
                                        ElseIf JctObj(iObj).JPump.PumpType = MachineryEnum.fan Then
                                            JctObj(iObj).JPump.DesignFlowHead = JctObj(iObj).JPump.DesignFlowHead
                                            DesignVariableValue(NumDesignVariables) = JctObj(iObj).JPump.CompressorDesignFlowVol(diaChangeEnum.diaSolver)
                                        End If
                                    Case 5 'pressure rise
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JPump.PressureRiseSolver
                                    Case 2 'head rise
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JPump.HeadRiseSolver
                                    Case 3 'impeller
                                        ' The impeller variable is either a ratio or a diameter,
                                        ' depending on ImpellerVariationType. Either one is held
                                        ' at or above zero.
                                        If JctObj(iObj).JPump.ImpellerVariationType = ImpellerVariationTypeEnum.specifyRatio Then
                                            DesignVariableValue(NumDesignVariables) = JctObj(iObj).JPump.ImpellerRatioSolver
                                        ElseIf JctObj(iObj).JPump.ImpellerVariationType = ImpellerVariationTypeEnum.specifyDiameter Then
                                            DesignVariableValue(NumDesignVariables) = JctObj(iObj).JPump.ImpellerSizeSolver
                                        End If
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case 4 'control setpoint
                                        ' The control setpoint seed depends on the pump's control
                                        ' type. The flow-spec case uses the compressor control
                                        ' volumetric flow, and the other cases that assign a value
                                        ' use ControlValueSolver.
                                        Select Case JctObj(iObj).JPump.ControlType
                                            Case PumpControlTypeEnum.PumpCtrlFlowSpcKQintersect
                                                DesignVariableValue(NumDesignVariables) = JctObj(iObj).JPump.CompressorControlFlowVol
                                            Case PumpControlTypeEnum.PumpCtrlFlowPCKintersect
                                                DesignVariableValue(NumDesignVariables) = JctObj(iObj).JPump.ControlValueSolver
                                            Case PumpControlTypeEnum.PumpCtrlHeadRise
                                            Case PumpControlTypeEnum.PumpCtrlPressureRise
                                                DesignVariableValue(NumDesignVariables) = JctObj(iObj).JPump.ControlValueSolver
                                            Case PumpControlTypeEnum.PumpCtrlImpellerSize
                                            Case PumpControlTypeEnum.PumpCtrlImpellerRatio
                                                DesignVariableValue(NumDesignVariables) = JctObj(iObj).JPump.ControlValueSolver
                                        End Select
                                    Case Else
                                        Call WriteLog()
                                End Select
                            End With
                        Case GSCObjType.GSCObjTypeReliefValve
                            With JctObj(iObj).JReliefValve
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case 0 'K
                                        ' Relief valve K and CdA, like the other loss-type
                                        ' parameters, are held at or above zero.
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JReliefValve.LossValue(diaChangeEnum.diaSolver)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case 1 'CdA
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).CdASolver(False)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case Else
                                        Call WriteLog()
                                End Select
                            End With
                        Case GSCObjType.GSCObjTypeTank
                            With JctObj(iObj).JTank
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    ' Tanks accept only parameters 1 and 2, so parameter 0 reaches
                                    ' WriteLog. Surface pressure and temperature are held at or
                                    ' above zero.
                                    Case 1 'surface pressure
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JTank.SurfacePressureSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case 2 'temperature
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JTank.TemperatureSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case Else
                                        Call WriteLog()
                                End Select
                            End With
                        Case GSCObjType.GSCObjTypeScreen
                            With JctObj(iObj).JScreen
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case 0 'flow area
                                        ' All three screen parameters (flow area, K and CdA) are
                                        ' held at or above zero.
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JScreen.FlowAreaSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case 1 'K
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JScreen.LossValue(diaChangeEnum.diaSolver)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case 2 'CdA
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).CdASolver(False)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case Else
                                        Call WriteLog()
                                End Select
                            End With
                        Case GSCObjType.GSCObjTypeSprayBd
                            With JctObj(iObj).JSpray
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case 0 'CdA
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JSpray.CdASolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    ' Parameter types 2 and 3 both seed from SpargerHolesSolver,
                                    ' and the hole count is held at or above zero.
                                    Case 2, 3 'number of spray or sparger holes
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JSpray.SpargerHolesSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case 5 'CdA converted
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).CdASolver(False)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case Else
                                        Call WriteLog()
                                End Select
                            End With
                        Case GSCObjType.GSCObjTypeThreeWayValve
                            With JctObj(iObj).JThreeWayValve
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case 0 'position
                                        ' Percent open is clamped into 0 to 100, but only where
                                        ' the earlier bound falls outside that range; a tighter
                                        ' user range is kept.
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JThreeWayValve.PctOpenSolver
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                        If DesignVariableUpperBound(NumDesignVariables) > 100 Then DesignVariableUpperBound(NumDesignVariables) = 100
                                    Case Else
                                        Call WriteLog()
                                End Select
                            End With
                        Case GSCObjType.GSCObjTypeValve
                            With JctObj(iObj).JValve
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case 0 'K
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JValve.LossValue(diaChangeEnum.diaSolver)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                        ' When the valve's K comes from an open-percent table, the
                                        ' upper bound is capped at the table value interpolated at
                                        ' 100 percent open.
                                        If JctObj(iObj).JValve.DoesJctUseOpenPctTable = True Then
                                            If DesignVariableUpperBound(NumDesignVariables) > JctObj(iObj).JValve.OpenPctInfo.GetInterpolatedValue(100, 1, True, False, 0) Then
                                                DesignVariableUpperBound(NumDesignVariables) = JctObj(iObj).JValve.OpenPctInfo.GetInterpolatedValue(100, 1, True, False, 0)
                                            End If
                                        End If
                                    Case 1 'elevation
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JctElevation(JunctionElevationType.jctElevSolver)
                                    Case 2 'CdA
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).CdASolver(False)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case 3 'position
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JValve.OpenPctSolver
                                        ' Position bounds are always forced to 0 and 100,
                                        ' replacing any user bounds read earlier. Rescaling below
                                        ' still multiplies them if a user bound was flagged.
                                        DesignVariableLowerBound(NumDesignVariables) = 0
                                        DesignVariableUpperBound(NumDesignVariables) = 100
                                    Case Else
                                        Call WriteLog()
                                End Select
                            End With
                        Case GSCObjType.GSCObjTypeVenturi
                            With JctObj(iObj).JVenturi
                                Select Case GSCManager.VariableObj(i).ParameterType
                                    Case 0 'K
                                        ' Venturi K and CdA are held at or above zero, matching
                                        ' the other loss-type parameters.
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).JVenturi.LossValue(diaChangeEnum.diaSolver)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case 1 'CdA
                                        DesignVariableValue(NumDesignVariables) = JctObj(iObj).CdASolver(False)
                                        If DesignVariableLowerBound(NumDesignVariables) < 0 Then DesignVariableLowerBound(NumDesignVariables) = 0
                                    Case Else
                                        Call WriteLog()
                                End Select
                            End With
                    End Select
                    'Calculate the DVScaleValue for this variable (full scale data is applied during this loop).
                    If GSCData.DOTCtrlData(OptCtrls.OPTIMIZEMAXRESIDUAL).ParamVal > 0 Then
                        ' With a positive OPTIMIZEMAXRESIDUAL setting P, each variable is rescaled
                        ' so that it starts at P. For example, with P = 10 and a seed of 4, the
                        ' scale becomes 2.5 and the seed becomes 10. A seed of 0 cannot be
                        ' divided, so it stays 0 and the scale is set to P.
                        If DesignVariableValue(NumDesignVariables) = 0 Then
                            DVScaleValue(NumDesignVariables) = GSCData.DOTCtrlData(OptCtrls.OPTIMIZEMAXRESIDUAL).ParamVal
                        Else
                            DVScaleValue(NumDesignVariables) = GSCData.DOTCtrlData(OptCtrls.OPTIMIZEMAXRESIDUAL).ParamVal / DesignVariableValue(NumDesignVariables)
                            DesignVariableValue(NumDesignVariables) = GSCData.DOTCtrlData(OptCtrls.OPTIMIZEMAXRESIDUAL).ParamVal
                        End If
                    Else
                        ' Without a positive OPTIMIZEMAXRESIDUAL setting, the variable is left in
                        ' its own units, with a scale of 1.
                        DVScaleValue(NumDesignVariables) = 1
                    End If
                    With GSCManager.VariableObj(i)
                        ' Only bounds that came from user input are multiplied by the scale.
                        ' Continuing the example above, a user upper bound of 8 becomes 20.
                        ' Default bounds of ±1e30, and bounds set only by the clamps above, stay
                        ' unscaled.
                        If .BoundLower > GetSpecialOutputFlags(0, False) Then DesignVariableLowerBound(NumDesignVariables) = DesignVariableLowerBound(NumDesignVariables) * DVScaleValue(NumDesignVariables)
                        If .BoundUpper > GetSpecialOutputFlags(0, False) Then DesignVariableUpperBound(NumDesignVariables) = DesignVariableUpperBound(NumDesignVariables) * DVScaleValue(NumDesignVariables)
                    End With
                End If
            Next i

            'Determine if any variables are linked.
            Do
                ' Each pass starts by assuming no new link will resolve. The loop ends after a
                ' full pass that assigns nothing. Every assignment turns a zero
                ' DesignVariableIndex into a positive one, so the number of passes is limited.
                AllVariablesApplied = True
                For i = 1 To GSCManager.NumVariables
                    If GSCManager.VariableObj(i).Apply = True And GSCManager.VariableObj(i).LinkTag > 0 Then
                        For j = 1 To GSCManager.NumVariables
                            ' Only variables whose DesignVariableIndex is still 0 search for a
                            ' target, and a variable never matches itself.
                            If j <> i And GSCManager.VariableObj(i).DesignVariableIndex = 0 Then
                                ' A target must be applied, and either unlinked (and so given a
                                ' slot above) or linked but already resolved. A target that is
                                ' itself linked and still unresolved is passed over until a later
                                ' pass.
                                If GSCManager.VariableObj(j).Apply = True And (GSCManager.VariableObj(j).LinkTag = 0 Or GSCManager.VariableObj(j).LinkTag > 0 And GSCManager.VariableObj(j).DesignVariableIndex > 0) Then
                                    ' A link matches when LinkTag equals the target's ObjectTag
                                    ' and both the parameter type and object type agree. A link
                                    ' with no matching target stays at index 0.
                                    If GSCManager.VariableObj(i).LinkTag = GSCManager.VariableObj(j).ObjectTag And GSCManager.VariableObj(i).ParameterType = GSCManager.VariableObj(j).ParameterType And GSCManager.VariableObj(i).ObjectType = GSCManager.VariableObj(j).ObjectType Then
                                        GSCManager.VariableObj(i).DesignVariableIndex = GSCManager.VariableObj(j).DesignVariableIndex
                                        ' Each resolved link forces another full pass, so chains
                                        ' settle in any list order. For example, if C links to B,
                                        ' B links to A, and C comes first: pass 1 resolves only B,
                                        ' pass 2 resolves C, and pass 3 finds nothing and ends the
                                        ' loop.
                                        AllVariablesApplied = False
                                        ' The first matching target wins, so the search for this
                                        ' variable stops here.
                                        Exit For
                                    End If
                                End If
                            End If
                        Next j
                    End If
                Next i
            Loop Until AllVariablesApplied = True
        End If
    End Sub


End Module
