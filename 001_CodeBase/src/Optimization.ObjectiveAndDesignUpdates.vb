' Turns each solver evaluation into the single number the optimizer works on, writes the
' optimizer's chosen design variable values back into pipe and junction objects, and formats the
' best feasible result as text. OptimizationUse selects one of two modes that share the same
' globals: cost-based optimization, or goal seek (GSC) analysis. UpdateDesignVariables writes
' DesignVariableValue into solver-side properties ahead of the next Solve() call.
' UpdateObjectiveFunction then reads costs or goal results from that solution, scales them by
' ObjScaleFactor and records the best feasible value. GetBestObjective reads those stored best
' values and converts them to user units for display.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Module Optimization

    ' Optimization Module Globals

    ' Goal Seek Module Globals

    Public Sub UpdateObjectiveFunction(ByRef SetObjectiveScale As Boolean)

        ' ***********************************************************************
        ' *
        ' *  Update the POSDATools Value of the Objective Function
        ' *
        ' *  Set ObjScaleFactor only when SetObjectiveScale is True
        ' *
        ' ***********************************************************************

        Dim PenaltyFactor As Single
        ' BaseObjValue receives the unscaled cost total from CalcAllCosts in the optimization
        ' branch. baseObjectiveValue holds the goal seek quantity (GSCBeta, or the root of the
        ' squared-residual sum) before scaling.
        Dim BaseObjValue, baseObjectiveValue As Double
        Dim CostTypes() As GlobalMod.optobjCostTypeEnum
        Dim I As Integer
        ' Set only when a feasible discrete point beats the stored best; it gates the copy of the
        ' GA discrete choices further down.
        Dim tempBool As Boolean

        ' OptimizationUse picks the mode; any value other than the two handled cases leaves
        ' objective untouched.
        Select Case OptimizationUse

            ' ******************************************************************************************
            ' * Optimization Analysis - Routine when an Optimization analysis is being executed by Solve
            ' ******************************************************************************************
            Case OptimizationUseEnum.OptimizationUseOptimize

                ' With no optimize level nothing is evaluated, and objective keeps whatever value
                ' it last held.
                If OptimizationData.OptimizeLevel = GlobalMod.optOptimizeLevelEnum.optOptimizeNone Then Exit Sub

                ' The GA failure is tested before the solver failure code, so a rejected discrete
                ' mapping takes this branch even when the solver also failed.
                If GAFailed Then

                    ' ****************************************************************************************************
                    ' *  Current solution is infeasible because a Pipe IDFeet value could not match a discrete
                    ' *  options for a pipe. Set objective function to an arbitrarily high/low value so that
                    ' *  the current solution is discarded. This also makes it unlikely that any subsequently
                    ' *  evaluated solutions will be based on this infeasible solution.
                    ' ****************************************************************************************************
                    If OptimizationData.MinMaxFlag = GlobalMod.optObjMinmaxFlagEnum.optObjMin Then
                        objective = 1.0E+30
                    Else
                        objective = -1.0E+30
                    End If
                    ' GAFailed is cleared here so the penalty applies to this evaluation only;
                    ' SolverFailed is left as is by this routine.
                    GAFailed = False

                ElseIf SolverFailed <> 0 Then

                    ' **************************************************************************************************
                    ' *  Solver failed - set objective function to an arbitrarily high/low value so that
                    ' *  the current solution is discarded.
                    ' **************************************************************************************************
                    If OptimizationData.MinMaxFlag = 0 Then
                        objective = 1.0E+30
                    Else
                        objective = -1.0E+30
                    End If

                Else

                    ' ***************************************************************************
                    ' *  Get objective first, every other constraint will be compared with this
                    ' *  value
                    ' *  Pass CostTypes() array, not just user defined one cost type
                    ' ***************************************************************************

                    ReDim CostTypes(OptimizationData.NumObjectiveCostTypes)
                    ' CostTypes is sized to NumObjectiveCostTypes and filled from index 1,
                    ' matching the 1-based ObjectiveCostType list; element 0 keeps its default.
                    ' With zero cost types the loop does nothing and CalcAllCosts gets an array
                    ' holding only element 0.
                    For I = 1 To OptimizationData.NumObjectiveCostTypes
                        CostTypes(I) = OptimizationData.ObjectiveCostType(I)
                    Next I

                    ' CalcAllCosts fills BaseObjValue with the raw total for the selected cost
                    ' types. All feasibility and best-value bookkeeping below uses this raw value;
                    ' only objective is scaled.
                    CalcAllCosts(OptimizationData.NumObjectiveCostTypes, CostTypes, BaseObjValue, False, False)

                    ' ***************************************************************************
                    ' *  Determine Scale Factor for Objective Function
                    ' ***************************************************************************
                    If SetObjectiveScale Then

                        ' The scale is recomputed only when the caller asks, so later evaluations
                        ' reuse the same ObjScaleFactor and stay comparable. When the division
                        ' branch runs, the scaled objective at that point equals the control
                        ' parameter at index 17: BaseObjValue 5000 with ParamVal 100 gives a
                        ' factor of 50 and an objective of 100. A ParamVal of zero or less, or a
                        ' base value not above it (80 against 100), keeps the factor at 1, so the
                        ' objective is never enlarged.
                        If OptimizationData.DOTCtrlData(17).ParamVal <= 0 Then
                            OptimizationData.ObjScaleFactor = 1.0!
                        ElseIf BaseObjValue <= OptimizationData.DOTCtrlData(17).ParamVal Then
                            OptimizationData.ObjScaleFactor = 1.0!  ' do not permit scalefactor less than 1
                        ElseIf OptimizationData.Method = 5 Then
                            OptimizationData.ObjScaleFactor = 1.0!  ' No theoretical basis, but it works better than a progressive scale
                        Else
                            OptimizationData.ObjScaleFactor = CSng(BaseObjValue / OptimizationData.DOTCtrlData(17).ParamVal)
                        End If

                    End If

                    ' ****************************************************************************
                    ' Apply scale factor and min/max flag to raw objective function value
                    ' ****************************************************************************
                    If OptimizationData.MinMaxFlag = GlobalMod.optObjMinmaxFlagEnum.optObjMin Then
                        ' Minimization uses the scaled cost as is, and maximization negates it.
                        ' For example, a cost of 5000 with a factor of 50 gives 100 or -100.
                        objective = BaseObjValue / OptimizationData.ObjScaleFactor
                    Else
                        objective = -BaseObjValue / OptimizationData.ObjScaleFactor
                    End If

                    ' ************************************************************************
                    ' *   Check for Best Feasible Objective for Steepest Descent or GRG methods in the case
                    ' *   that the problem has only continuous variables or the AdditionalDesignVariables
                    ' *   are discrete.  Otherwise, this is done when rounded GA pipe sizes are used.
                    ' ************************************************************************

                    If (ContinuousObjective = 0 And ((OptimizationData.Method <= 3) Or IsGAContinuousTypeMethod)) Or _
                        (OptimizationData.OptimizeLevel = GlobalMod.optOptimizeLevelEnum.optOptimizeOther And OptimizationData.Method = 4) Or _
                        (OptimizationData.OptimizeLevel = GlobalMod.optOptimizeLevelEnum.optOptimizeMaximum And OptimizationData.Method = 4 And PenaltyPhase <= 1) Then

                        ' Only feasible points count toward the best value. PenaltyFactor is a
                        ' local Single that starts at zero when passed in.
                        If Not ConstraintViolated(PenaltyFactor, True) Then

                            ' A stored value at or below the special flag from
                            ' GetSpecialOutputFlags(3, False) means no feasible value has been
                            ' recorded yet, so the first feasible point is taken without
                            ' comparison. Values are stored unscaled and narrowed to Single.
                            If BestFeasibleContinuousObjective <= GetSpecialOutputFlags(3, False) Then  ' A Special Flag Value
                                BestFeasibleContinuousObjective = CSng(BaseObjValue)
                            Else ' The Best Value
                                If OptimizationData.MinMaxFlag = GlobalMod.optObjMinmaxFlagEnum.optObjMin Then
                                    ' Minimize keeps the smaller cost and maximize keeps the
                                    ' larger. With a stored 120 and a new 110, minimizing keeps
                                    ' 110 and maximizing keeps 120.
                                    BestFeasibleContinuousObjective = CSng(Minimum(BaseObjValue, BestFeasibleContinuousObjective))
                                Else
                                    BestFeasibleContinuousObjective = CSng(Maximum(BaseObjValue, BestFeasibleContinuousObjective))
                                End If
                            End If

                        End If


                    Else

                        ' **********************************************************************************
                        ' *  Discrete category solvers
                        ' **********************************************************************************
                        tempBool = False

                        ' Same feasibility gate as above, but the result is tracked in
                        ' BestFeasibleDiscreteObjective and also drives the GA stall counter.
                        If Not ConstraintViolated(PenaltyFactor, True) Then

                            ' Discrete bookkeeping happens only when DesignVariableIsDiscrete(0)
                            ' is True; otherwise a feasible point changes nothing here.
                            If DesignVariableIsDiscrete(0) Then

                                If BestFeasibleDiscreteObjective <= GetSpecialOutputFlags(3, False) Then  ' A Special Flag Value
                                    BestFeasibleDiscreteObjective = CSng(BaseObjValue)
                                    ' Resetting NumGenSinceImproveGA on each improvement restarts
                                    ' the count of generations without progress.
                                    NumGenSinceImproveGA = 0
                                    tempBool = True
                                Else ' The Best Value

                                    If OptimizationData.MinMaxFlag = GlobalMod.optObjMinmaxFlagEnum.optObjMin Then
                                        ' The comparison is strict, so an equal cost is not an
                                        ' improvement. It neither resets the counter nor triggers
                                        ' the array copy below.
                                        If BaseObjValue < BestFeasibleDiscreteObjective Then
                                            BestFeasibleDiscreteObjective = CSng(BaseObjValue)
                                            NumGenSinceImproveGA = 0
                                            tempBool = True
                                        End If
                                    Else
                                        If BaseObjValue > BestFeasibleDiscreteObjective Then
                                            BestFeasibleDiscreteObjective = CSng(BaseObjValue)
                                            NumGenSinceImproveGA = 0
                                            tempBool = True
                                        End If
                                    End If

                                End If

                                ' ******************************************************************************************************
                                ' *  Set arrays to return to the best current discrete solution.
                                ' ******************************************************************************************************
                                If tempBool And IsGATypeMethod And (CurrentOptimizationStatus > 0) Then
                                    ' Copies indices 0 through NumDesignVariables, so
                                    ' bestGADiscretes must hold at least that many elements. The
                                    ' copy runs only for GA-type methods, only right after an
                                    ' improvement, and only while CurrentOptimizationStatus is
                                    ' positive.
                                    Array.Copy(currentGADiscretes, bestGADiscretes, (NumDesignVariables + 1))
                                End If

                            End If
                        End If


                    End If

                End If

                ' *****************************************************************************************
                ' * Optimization Related Goal Seek Analysis
                ' *  - first piece of code needed to use GSC analyses as part of an overall optimization
                ' *****************************************************************************************
            Case OptimizationUseEnum.OptimizationUseGSC

                ' *****************************************************************************************
                ' *  Set the objective to zero.
                ' *  For the least squares case, evaluate the conponents of the vector.
                ' *  Normalize goals with (solver_value - goal)/ goal if goal <> 0.0
                ' *****************************************************************************************

                objective = 0.0

                ' In goal seek mode objective starts from zero and is built by the chosen
                ' GoalSeekMethod; any other method leaves it at zero.
                Select Case GoalSeekMethod
                    Case GoalSeekMethodEnum.GoalSeekMethodRelaxedGoalStrings

                        ' In this method the quantity being driven is GSCBeta itself, which
                        ' UpdateDesignVariables copies from the first design variable before each
                        ' solve.
                        baseObjectiveValue = GSCBeta
                        If SetObjectiveScale Then
                            ' The scale control is read from GSCData, but the factor is stored in
                            ' OptimizationData.ObjScaleFactor, the same field the optimization
                            ' branch uses. There is no floor of 1 here: beta 2 with ParamVal 10
                            ' gives 0.2 and an objective of 10. A non-positive ratio, such as from
                            ' a zero or negative beta, falls back to 1 so the division below stays
                            ' defined.
                            If GSCData.DOTCtrlData(17).ParamVal <= 0 Then
                                OptimizationData.ObjScaleFactor = 1.0!
                            Else
                                OptimizationData.ObjScaleFactor = CSng(baseObjectiveValue / GSCData.DOTCtrlData(17).ParamVal)
                                If OptimizationData.ObjScaleFactor <= 0 Then OptimizationData.ObjScaleFactor = 1.0!
                            End If
                        End If

                        ' apply scale factor and min/max flag to raw objective function value
                        objective = baseObjectiveValue / OptimizationData.ObjScaleFactor
                        ' Here the best value is kept scaled and compared by absolute value,
                        ' whereas the optimization branch stores the raw cost. No feasibility or
                        ' special-flag test is applied.
                        BestFeasibleContinuousObjective = CSng(Minimum(Abs(objective), Abs(BestFeasibleContinuousObjective)))
                        Exit Sub

                    Case GoalSeekMethodEnum.GoalSeekMethodLeastSquares  ' Default to not validation

                        ' Each applied goal adds one squared residual, and goals with Apply False
                        ' add nothing. With no applied goals the sum stays zero.
                        For I = 1 To GSCManager.NumGoals
                            With GSCManager.GoalObj(I)
                                If .Apply Then
                                    ' The normalization mode is read from control parameter 24,
                                    ' rounded by NearInteger, and re-evaluated for every goal. A
                                    ' value matching none of the cases adds nothing for that goal.
                                    Select Case NearInteger(GSCData.DOTCtrlData(24).ParamVal, True)
                                        Case GlobalMod.optGSCNormalizationEnum.optGSCNormalizeOn

                                            ' Goals whose magnitude exceeds 1 use relative error:
                                            ' goal 200 with solver value 210 adds
                                            ' ((210-200)/200)^2 = 0.0025. Smaller goals, including
                                            ' zero, use the raw difference, so no divisor at or
                                            ' below 1 in magnitude is used.
                                            If Abs(.GoalValueSolver) > 1 Then
                                                objective = objective + ((.GetCurrentSolverValue - .GoalValueSolver) / .GoalValueSolver) ^ 2
                                            Else
                                                objective = objective + (.GetCurrentSolverValue - .GoalValueSolver) ^ 2    ' No need to normalize
                                            End If

                                        Case GlobalMod.optGSCNormalizationEnum.optGSCNormalizeOff

                                            ' Plain squared difference, so goals with large values
                                            ' dominate the sum.
                                            objective = objective + (.GetCurrentSolverValue - .GoalValueSolver) ^ 2

                                        Case GlobalMod.optGSCNormalizationEnum.optGSCNormalizeWeighted

                                            ' Weighted mode multiplies the residual by
                                            ' GoalWeighting before squaring: goal 200, value 210
                                            ' and weight 2 add (10*2/200)^2 = 0.01. The same
                                            ' magnitude-1 threshold decides whether to divide by
                                            ' the goal.
                                            If Abs(.GoalValueSolver) > 1 Then
                                                objective = objective + ((.GetCurrentSolverValue - .GoalValueSolver) * .GoalWeighting / .GoalValueSolver) ^ 2
                                            Else
                                                objective = objective + ((.GetCurrentSolverValue - .GoalValueSolver) * .GoalWeighting) ^ 2   ' No need to normalize
                                            End If

                                        Case GlobalMod.optGSCNormalizationEnum.optGSCNormalizeNone
                                            ' Weighted raw difference that is never divided by the
                                            ' goal, whatever its size.
                                            objective = objective + ((.GetCurrentSolverValue - .GoalValueSolver) * .GoalWeighting) ^ 2
                                    End Select
                                End If

                            End With
                        Next

                        ' The square root turns the sum of squares into the Euclidean norm of the
                        ' residual vector; residuals 3 and 4 give 5.
                        baseObjectiveValue = Abs(objective) ^ 0.5
                        If SetObjectiveScale Then
                            If GSCData.DOTCtrlData(17).ParamVal <= 0 Then
                                OptimizationData.ObjScaleFactor = 1.0!
                            Else
                                ' If every residual is zero the ratio is zero, and the guard below
                                ' resets the factor to 1 so the division that follows is defined.
                                OptimizationData.ObjScaleFactor = CSng(baseObjectiveValue / GSCData.DOTCtrlData(17).ParamVal)
                                If OptimizationData.ObjScaleFactor <= 0 Then OptimizationData.ObjScaleFactor = 1.0!
                            End If
                        End If

                        ' apply scale factor and min/max flag to raw objective function value
                        objective = baseObjectiveValue / OptimizationData.ObjScaleFactor
                        ' Unlike the relaxed-goal case, the minimum is taken on the signed values.
                        BestFeasibleContinuousObjective = CSng(Minimum(objective, BestFeasibleContinuousObjective))
                End Select

        End Select  ' of Analysis type

    End Sub

    ''' <summary>
    ''' Writes the optimizer's current DesignVariableValue entries into the model before the next
    ''' Solve(). In optimization mode these are pipe sizes, copied onward to linked pipes; in goal
    ''' seek mode they are unscaled parameter values on pipes and junctions. It also advances the
    ''' discrete design variable cursor in optimization mode and sets GSCBeta for the relaxed-goal
    ''' method.
    ''' </summary>
    Public Sub UpdateDesignVariables()

        Dim I, J, K, P As Integer
        Dim D As Double

        ' Any other OptimizationUse value makes this routine a no-op.
        Select Case OptimizationUse

            Case OptimizationUseEnum.OptimizationUseOptimize

                ' Returning here also skips the discrete cursor update further down.
                If NumDesignVariables = 0 Then Exit Sub
                ' *************************************************************************
                ' *  Update pipe diameters for each pipe ID in the design variable list
                ' *************************************************************************
                For I = 1 To NumDesignVariables
                    ' The pointer's magnitude is the pipe index, and its sign matters only for
                    ' Geometry 4 pipes: positive sets width and negative sets height, so -7 sets
                    ' the height of pipe 7. For other geometries the sign is ignored and IDFeet is
                    ' set.
                    K = Abs(DesignVariablePointer(I))
                    If PipeObj(K).Geometry <> 4 Then
                        PipeObj(K).IDFeetSet(DesignVariableValue(I), GlobalMod.diaChangeEnum.diaSolver)
                    ElseIf PipeObj(K).Geometry = 4 Then
                        If DesignVariablePointer(I) > 0 Then
                            PipeObj(K).DuctWidthFeetSet(DesignVariableValue(I), GlobalMod.diaChangeEnum.diaSolver)
                        ElseIf DesignVariablePointer(I) < 0 Then
                            PipeObj(K).DuctHeightFeetSet(DesignVariableValue(I), GlobalMod.diaChangeEnum.diaSolver)
                        End If
                    End If
                Next

                ' *************************************************************************
                ' *  Update the diameter of any pipes linked to pipes in the design variable list
                ' *************************************************************************
                For K = 1 To MaxPipeIndex
                    ' Runs after the design variable loop so each linked pipe copies the
                    ' solver-side size just written to its source pipe. LinkedPipePointer(K) holds
                    ' that source index, and zero or less means not linked. Geometry 4 pipes copy
                    ' both width and height.
                    If LinkedPipePointer(K) > 0 Then
                        I = LinkedPipePointer(K)
                        If PipeObj(K).Geometry <> 4 Then
                            PipeObj(K).IDFeetSet(PipeObj(I).IDFeet(GlobalMod.diaChangeEnum.diaSolver), GlobalMod.diaChangeEnum.diaSolver)
                        ElseIf PipeObj(K).Geometry = 4 Then
                            PipeObj(K).DuctWidthFeetSet(PipeObj(I).DuctWidthFeet(GlobalMod.diaChangeEnum.diaSolver), GlobalMod.diaChangeEnum.diaSolver)
                            PipeObj(K).DuctHeightFeetSet(PipeObj(I).DuctHeightFeet(GlobalMod.diaChangeEnum.diaSolver), GlobalMod.diaChangeEnum.diaSolver)
                        End If
                    End If
                Next

                ' *********************************************************************************
                ' *  Check to see if the next design variable is not discrete to set up
                ' *  selection from the options for that design variable after the next 
                ' *  Solver calculations
                ' ******************************************************************************
                NewDiscreteDV = False
                ' NewDiscreteDV is cleared on every call and set only when the cursor moves. The
                ' cursor advances by one only when the current entry is not discrete and a next
                ' one exists: 2 of 3 becomes 3, while 3 of 3 stays. A cursor of zero is never
                ' advanced here.
                If CurrentDiscreteDV > 0 Then
                    If Not DesignVariableIsDiscrete(CurrentDiscreteDV) Then
                        If (CurrentDiscreteDV + 1) <= NumDiscreteDesignVariables Then
                            NewDiscreteDV = True
                            CurrentDiscreteDV = CurrentDiscreteDV + 1
                        End If
                    End If
                End If


            ' Goal seek mode: each applied variable marks its object dirty and has its unscaled
            ' value written to the matching solver-side property.
            Case OptimizationUseEnum.OptimizationUseGSC

                ' *******************************************************************************
                ' *  Goal Seek Related Analysis
                ' *  - For the least squares validation case, set beta for the
                ' *    next pass through the solver from the first design variable value.
                ' ********************************************************************************
                If GoalSeekMethod = GoalSeekMethodEnum.GoalSeekMethodRelaxedGoalStrings Then GSCBeta = DesignVariableValue(1)

                ' *************************************************************************
                ' *  Update variable values and indicate that the objects involved will be
                ' *  dirty and need to be calculated in the proper sequence in the next
                ' *  Solve() call.
                ' *
                ' *  - scale the values retrieved from DesignVariableValue properly
                ' *************************************************************************

                For I = 1 To GSCManager.NumVariables
                    ' Variables with Apply False are skipped entirely; they are neither marked
                    ' dirty nor updated.
                    If GSCManager.VariableObj(I).Apply Then

                        J = GSCManager.VariableObj(I).DesignVariableIndex

                        With GSCManager.VariableObj(I)

                            ' A positive ObjectType means a junction and sets K; otherwise the
                            ' index goes to P and the pipe is marked dirty. The junction's
                            ' GSCDesignVariableElevation flag is cleared on every update.
                            If .ObjectType > 0 Then
                                K = .ObjectIndex
                                JctObj(K).GSCDesignVariableDirty = True
                                JctObj(K).GSCDesignVariableElevation = False
                            Else
                                P = .ObjectIndex
                                PipeObj(P).GSCDesignVariableDirty = True
                            End If

                        End With

                        ' DesignVariableValue holds the optimizer's scaled value, and dividing by
                        ' DVScaleValue gives the model value: 5 with a scale of 10 gives D = 0.5.
                        D = DesignVariableValue(J) / DVScaleValue(J)

                        With GSCManager.VariableObj(I)

                            ' Dispatch is on object type, then on ParameterType, and each code
                            ' means something different per object type. Codes not listed for a
                            ' type go to WriteLog() without applying D.
                            Select Case .ObjectType
                                Case GSCObjType.GSCObjTypePipe

                                    With PipeObj(P)

                                        Select Case GSCManager.VariableObj(I).ParameterType
                                            Case 0
                                                .DesignFactorSolver = D
                                            Case 2
                                                ' The stored value is D times 100, so D = 0.9
                                                ' becomes 90.
                                                .ScalingFactorSolver = D * 100
                                            Case 1
                                                ' Parameter 1 targets roughness. The
                                                ' absolute-roughness types take D as eps, the two
                                                ' design-factor types take it as a design factor,
                                                ' and other roughness types ignore it.
                                                Select Case .RoughnessType
                                                    Case GlobalMod.optPipeRoughMethodEnum.optLiquid_eps, GlobalMod.optPipeRoughMethodEnum.optGas_eps, GlobalMod.optPipeRoughMethodEnum.optAGA_eps
                                                        .epsSolver = D
                                                    Case GlobalMod.optPipeRoughMethodEnum.optLiquid_DesignF
                                                        .DesignFactorSolver = D
                                                    Case GlobalMod.optPipeRoughMethodEnum.optGas_DesignF
                                                        .DesignFactorSolver = D
                                                End Select
                                            Case 3
                                                ' And and AndAlso share precedence and group left to
                                                ' right, so the thickness lookup is reached only
                                                ' when heat transfer is modeled and the model is 2
                                                ' or 5. Only a layer with a positive existing
                                                ' thickness is updated, with D multiplied by the
                                                ' Convert_From_Feet factor for its
                                                ' SolverThicknessUnits.
                                                If IsHeatTransferModeled() And _
                                                (.HeatTransferModel = 2 Or .HeatTransferModel = 5) AndAlso _
                                                .HTResistance(3)(GlobalMod.diaChangeEnum.diaSolver) > 0 Then
                                                    .HTResistance(3).SolverThickness = CSng(D * Convert_From_Feet(.HTResistance(3).SolverThicknessUnits))
                                                End If
                                        End Select

                                    End With

                                Case GSCObjType.GSCObjTypeBoundary

                                    With JctObj(K).JBranch

                                        Select Case GSCManager.VariableObj(I).ParameterType
                                            Case 0
                                                ' Boundary junctions accept only parameter 0,
                                                ' written to BoundaryFlowSolver.
                                                .BoundaryFlowSolver = D
                                            Case Else
                                                WriteLog()
                                        End Select

                                    End With

                                Case GSCObjType.GSCObjTypeCheckValve

                                    With JctObj(K).JCheckValve

                                        Select Case GSCManager.VariableObj(I).ParameterType
                                            Case 0
                                                ' Parameter 0 goes through SetSolverLossValue and
                                                ' parameter 1 through the junction-level
                                                ' CdASolverSet. General components, relief valves
                                                ' and venturis below use the same pattern.
                                                .SetSolverLossValue(D)
                                            Case 1
                                                JctObj(K).CdASolverSet(D)
                                            Case Else
                                                WriteLog()
                                        End Select

                                    End With

                                Case GSCObjType.GSCObjTypeControlValve

                                    With JctObj(K).JControlValve

                                        Select Case GSCManager.VariableObj(I).ParameterType
                                            Case 0
                                                Select Case .ValveType
                                                    Case GlobalMod.optCVValveTypeEnum.optCVFlowControl
                                                        ' Flow control valves take D as BoundaryFlow-style
                                                        ' mass flow or as volumetric flow depending on
                                                        ' ControlType; any other control type leaves the
                                                        ' valve unchanged.
                                                        If .ControlType = GlobalMod.optControlTypeEnum.optCTFlow Then
                                                            .FlowControlSolver = D
                                                        ElseIf .ControlType = GlobalMod.optControlTypeEnum.optCTVolumetricFlow Then
                                                            .FlowControlVolFlowSet(D, GlobalMod.diaChangeEnum.diaSolver)
                                                        End If
                                                    Case GlobalMod.optCVValveTypeEnum.optCVPressureReducing, GlobalMod.optCVValveTypeEnum.optCVPressureSustaining
                                                        ' Pressure reducing, pressure sustaining and back
                                                        ' pressure valves all take D as the pressure
                                                        ' setpoint.
                                                        .PressureControlSolver = D
                                                    Case GlobalMod.optCVValveTypeEnum.optCVBackPressure
                                                        .PressureControlSolver = D
                                                End Select
                                            Case Else
                                                WriteLog()
                                        End Select

                                    End With

                                Case GSCObjType.GSCObjTypeFlowKnown

                                    With JctObj(K).JFlowKnown

                                        Select Case GSCManager.VariableObj(I).ParameterType
                                            Case 0
                                                ' Flow-known junctions accept 0 for flow and 2 for
                                                ' temperature.
                                                .FlowSolver = D
                                            Case 2
                                                .TemperatureSolver = D
                                            Case Else
                                                WriteLog()
                                        End Select

                                    End With

                                Case GSCObjType.GSCObjTypeGenComp

                                    With JctObj(K).JGenComp

                                        Select Case GSCManager.VariableObj(I).ParameterType
                                            Case 0
                                                .SetSolverLossValue(D)
                                            Case 1
                                                JctObj(K).CdASolverSet(D)
                                            Case Else
                                                WriteLog()
                                        End Select

                                    End With

                                Case GSCObjType.GSCObjTypeHeatExch

                                    With JctObj(K).JHeatExch

                                        Select Case GSCManager.VariableObj(I).ParameterType
                                            Case 0
                                                .SetSolverLossValue(D)

                                            Case 1
                                                ' Each heat exchanger case narrows D to Single, sets
                                                ' the solver field, then copies it into the working
                                                ' field (HexHeatRate, DischargeTemperatureR and so
                                                ' on), so both hold the same value.
                                                .HeatRateSolver = CSng(D)
                                                .HexHeatRate = .HeatRateSolver

                                            Case 2
                                                .DischargeTemperatureSolver = CSng(D)
                                                .DischargeTemperatureR = .DischargeTemperatureSolver

                                            Case 3
                                                .TemperatureRiseSolver = CSng(D)
                                                .TemperatureRiseR = .TemperatureRiseSolver

                                            Case 4
                                                .EnthalpyRiseSolver = CSng(D)
                                                .EnthalpyRise = .EnthalpyRiseSolver

                                            Case 5
                                                .SecondAreaSolver = CSng(D)
                                                .HexArea = .SecondAreaSolver
                                                ' When LinkThermalToHexNumber is positive, the
                                                ' exchanger at LinkThermalToHexIndex receives the
                                                ' same area in both its solver and working fields.
                                                If .LinkThermalToHexNumber > 0 Then
                                                    JctObj(.LinkThermalToHexIndex).JHeatExch.SecondAreaSolver = CSng(D)
                                                    JctObj(.LinkThermalToHexIndex).JHeatExch.HexArea = CSng(D)
                                                End If

                                            Case 6
                                                .SecondConvCoefficientSolver = CSng(D)
                                                .HexU = .SecondConvCoefficientSolver
                                                If .LinkThermalToHexNumber > 0 Then
                                                    JctObj(.LinkThermalToHexIndex).JHeatExch.SecondConvCoefficientSolver = CSng(D)
                                                    JctObj(.LinkThermalToHexIndex).JHeatExch.HexU = CSng(D)
                                                End If

                                            Case 7
                                                .SecondFlowRateSolver = CSng(D)
                                                ' HexCSecond is rebuilt as the new flow rate times
                                                ' the stored SecondSpecificHeatSolver; flow 2 with
                                                ' specific heat 4 gives 8.
                                                .HexCSecond = .SecondFlowRateSolver * .SecondSpecificHeatSolver

                                            Case 8
                                                .SecondInletTempSolver = CSng(D)
                                                .HexInletTemp = .SecondInletTempSolver

                                            Case Else
                                                WriteLog()

                                        End Select

                                    End With

                                Case GSCObjType.GSCObjTypeOrifice

                                    With JctObj(K).JOrifice

                                        Select Case GSCManager.VariableObj(I).ParameterType
                                            Case 0
                                                .FlowAreaSolver = CSng(D)
                                            Case 1
                                                .SetSolverLossValue(D)
                                            Case 3
                                                JctObj(K).CdASolverSet(D)
                                            Case 4
                                                JctObj(K).CdASolverSet(D)
                                                ' Parameter 4 sets CdA. For a Cd loss type with a
                                                ' positive reduced loss value, it also derives the
                                                ' flow area as CdA divided by Cd, so 0.6 / 0.8 gives
                                                ' 0.75; otherwise only CdA changes.
                                                If .LossType = GlobalMod.optLossTypeEnum.optLCd Then
                                                    If .LossValue(GlobalMod.diaChangeEnum.diaSolverReduced) > 0 Then
                                                        .FlowAreaSolver = CSng(D / .LossValue(GlobalMod.diaChangeEnum.diaSolverReduced))
                                                    End If
                                                End If
                                            Case Else
                                                WriteLog()
                                        End Select

                                    End With

                                Case GSCObjType.GSCObjTypePressureKnown

                                    With JctObj(K).JPresKnown

                                        Select Case GSCManager.VariableObj(I).ParameterType
                                            Case 0
                                                .PressureSolver = CSng(D)
                                            Case 2
                                                .TemperatureSolver = CSng(D)
                                            Case Else
                                                WriteLog()
                                        End Select

                                    End With

                                Case GSCObjType.GSCObjTypePump

                                    With JctObj(K).JPump

                                        Select Case GSCManager.VariableObj(I).ParameterType
                                            Case 0
                                                .SpeedSolver = CSng(D)
                                            Case 1
                                                ' Pump parameter 1 is a flow. Liquid pumps take it
                                                ' directly, gas units take it through
                                                ' CompressorDesignFlowVolSet, and other pump types
                                                ' ignore it.
                                                If .PumpType = GlobalMod.optPumpTypeEnum.optHydraulicLiquid Then
                                                    .PumpFlowSolver = D
                                                ElseIf .PumpType = GlobalMod.optPumpTypeEnum.optHydraulicGas Then
                                                    .CompressorDesignFlowVolSet(D, GlobalMod.diaChangeEnum.diaSolver)
                                                End If
                                            Case 5
                                                .PressureRiseSolver = D
                                            Case 2
                                                .HeadRiseSolver = D
                                            Case 3
                                                ' Parameter 3 is applied as an impeller ratio or an
                                                ' impeller size depending on ImpellerVariationType.
                                                If .ImpellerVariationType = GlobalMod.optImpellerVariationEnum.optIVImpellerRatio Then
                                                    .ImpellerRatioSolver = CSng(D)
                                                ElseIf .ImpellerVariationType = GlobalMod.optImpellerVariationEnum.optIVImpellerSize Then
                                                    .ImpellerSizeSolver = CSng(D)
                                                End If
                                            Case 4
                                                ' Parameter 4 is the control value. Control type 1
                                                ' goes through CompressorControlFlowVolSet, types 2,
                                                ' 4 and 6 set ControlValueSolver, and types 3 and 5
                                                ' leave the pump unchanged.
                                                Select Case .ControlType
                                                    Case 1
                                                        .CompressorControlFlowVolSet(D)
                                                    Case 2
                                                        .ControlValueSolver = CSng(D)
                                                    Case 3
                                                    Case 4
                                                        .ControlValueSolver = CSng(D)
                                                    Case 5
                                                    Case 6
                                                        .ControlValueSolver = CSng(D)
                                                End Select
                                            Case Else
                                                WriteLog()
                                        End Select

                                    End With

                                Case GSCObjType.GSCObjTypeReliefValve

                                    With JctObj(K).JReliefValve

                                        Select Case GSCManager.VariableObj(I).ParameterType
                                            Case 0
                                                .SetSolverLossValue(D)
                                            Case 1
                                                JctObj(K).CdASolverSet(D)
                                            Case Else
                                                WriteLog()
                                        End Select

                                    End With

                                Case GSCObjType.GSCObjTypeTank

                                    With JctObj(K).JTank

                                        Select Case GSCManager.VariableObj(I).ParameterType
                                            Case 1
                                                ' Tanks accept 1 for surface pressure and 2 for
                                                ' temperature; parameter 0 is logged rather than
                                                ' applied.
                                                .SurfacePressureSolver = CSng(D)
                                            Case 2
                                                .TemperatureSolver = CSng(D)
                                            Case Else
                                                WriteLog()
                                        End Select

                                    End With

                                Case GSCObjType.GSCObjTypeScreen

                                    With JctObj(K).JScreen

                                        Select Case GSCManager.VariableObj(I).ParameterType
                                            Case 0
                                                .FlowAreaSolver = CSng(D)
                                            Case 1
                                                .SetSolverLossValue(D)
                                            Case 2
                                                JctObj(K).CdASolverSet(D)
                                            Case Else
                                                WriteLog()
                                        End Select

                                    End With

                                Case GSCObjType.GSCObjTypeSprayBd

                                    With JctObj(K).JSpray

                                        Select Case GSCManager.VariableObj(I).ParameterType
                                            Case 0
                                                .CdASolver = CSng(D)
                                            ' Codes 2 and 3 both set SpargerHolesSolver. Code 0
                                            ' writes CdASolver on the spray object directly, while
                                            ' code 5 uses the junction-level CdASolverSet.
                                            Case 2, 3
                                                .SpargerHolesSolver = CSng(D)
                                            Case 5
                                                JctObj(K).CdASolverSet(D)
                                            Case Else
                                                WriteLog()
                                        End Select

                                    End With

                                Case GSCObjType.GSCObjTypeThreeWayValve

                                    With JctObj(K).JThreeWayValve

                                        Select Case GSCManager.VariableObj(I).ParameterType
                                            Case 0
                                                .SetSolverLossValue(D)
                                            Case Else
                                                WriteLog()
                                        End Select

                                    End With

                                Case GSCObjType.GSCObjTypeValve

                                    With JctObj(K).JValve

                                        Select Case GSCManager.VariableObj(I).ParameterType
                                            Case 0
                                                .SetSolverLossValue(D)
                                            Case 2
                                                JctObj(K).CdASolverSet(D)
                                            Case 3
                                                ' Valve code 1 is not handled and falls to
                                                ' WriteLog(); code 3 sets the open percentage.
                                                .OpenPctSolver = CSng(D)
                                            Case Else
                                                WriteLog()
                                        End Select

                                    End With

                                Case GSCObjType.GSCObjTypeVenturi

                                    With JctObj(K).JVenturi

                                        Select Case GSCManager.VariableObj(I).ParameterType
                                            Case 0
                                                .SetSolverLossValue(D)
                                            Case 1
                                                JctObj(K).CdASolverSet(D)
                                            Case Else
                                                WriteLog()
                                        End Select

                                    End With

                            End Select

                        End With

                    End If

                Next I

        End Select  ' Analysis type

    End Sub

    ''' <summary>
    ''' Returns the best feasible objective as text in user units, or an empty string when none is
    ''' recorded. ObjType 1 selects the continuous best; any other value, including the default 2,
    ''' selects the discrete best.
    ''' </summary>
    Public Function GetBestObjective(Optional ByRef ObjType As Integer = 2) As String
        ' Returns string with the better feasible objective
        ' Get Objective conversion units (Same approach used in D.O.T.'s Solution tab
        Dim SolutionUnits As Single ' Local variable holding the unit conversion factors based on type of objective
        ' Under goal seek access the value is shown unconverted. Otherwise the factor depends on
        ' the objective category: monetary uses the user cost units, and engineering uses the
        ' first objective cost type.
        If FORMMDI.gscAccess = GlobalMod.gscAccessEnum.gscAccessUse Then
            SolutionUnits = 1.0
        Else
            Select Case OptimizationData.ObjectiveCategory
                Case Optimization.optobjCategoryEnum.optobjCatMonetary
                    SolutionUnits = CSng(Convert_From_USDollars(CostSettings.UserCostUnits))
                Case Optimization.optobjCategoryEnum.optobjCatEngineering
                    SolutionUnits = ConvertEngCostValue(OptimizationData.ObjectiveCostType(1), 1.0!, CostSettings.UserCostUnits)
            End Select
        End If
        ' Get Objective tracked in the Global.Optimization.basOptimizationBase
        Dim BestObjective As Double
        If ObjType = 1 Then
            BestObjective = BestFeasibleContinuousObjective
        Else
            BestObjective = BestFeasibleDiscreteObjective
        End If
        Dim strBestObjective As String
        ' A value at or below the special flag means nothing feasible was recorded, the same test
        ' UpdateObjectiveFunction uses when storing.
        If BestObjective <= GetSpecialOutputFlags(3, False) Then
            strBestObjective = ""
        Else
            ' Only positive values go through the magnitude logic because Log needs a positive
            ' argument; zero and negative values are converted and formatted as Standard.
            If BestObjective > 0 Then
                BestObjective = BestObjective * SolutionUnits
                ' Create Best Objective String
                ' Adapted from SolutionForm.basOutput.CreateOutput()
                Dim Magnitude As Integer
                ' Dividing the natural log by 2.302585 (ln 10) gives log10, so Magnitude is
                ' roughly the count of integer digits in user units. For example, 1234.5 gives
                ' CInt(4.09) = 4, 50 gives CInt(2.70) = 3, and 0.05 gives CInt(-0.30) = 0.
                Magnitude = CInt(Log(BestObjective) / 2.302585 + 1)
                ' Four or more digits use Standard, which has thousands separators and two
                ' decimals, so 1234.5 becomes 1,234.50. Magnitudes 2 and 3 use 0.00, so 50 becomes
                ' 50.00. Magnitudes below -2 fall back to Standard.
                If Magnitude > 3 Then
                    strBestObjective = VB.Format(BestObjective, "Standard")
                ElseIf Magnitude > 1 Then
                    strBestObjective = VB.Format(BestObjective, "0.00")
                ElseIf Magnitude < -2 Then
                    strBestObjective = VB.Format(BestObjective, "Standard")
                Else
                    ' Magnitudes from -2 to 1 get Magnitude + 3 decimal places, so at least one.
                    ' For example, 1.2 has magnitude 1 and becomes 1.2000, and 0.05 has magnitude
                    ' 0 and becomes 0.050. The < -2 branch above keeps the count of zeros
                    ' positive.
                    strBestObjective = VB.Format(BestObjective, "0." + New String("0"c, Magnitude + 3))
                End If
            Else
                BestObjective = BestObjective * SolutionUnits
                strBestObjective = VB.Format(BestObjective, "Standard")
            End If
        End If
        Return strBestObjective
    End Function

End Module
