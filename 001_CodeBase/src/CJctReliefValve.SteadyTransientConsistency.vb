' Relief-valve junction members that check a valve's loss input for steady/transient consistency,
' look up diameter-based loss multipliers, work out the base flow area, list property-definition
' strings, and keep junction metadata parameters. SteadyTransientConsistent compares the valve's
' steady-state setting with the first and last points of the active transient table and builds a
' message when they disagree. SetLossMultDiamUnitFactor must run before
' GetLossMultiplierFromDiameter, because it sets lossMultDiamUnitFactor, which converts a diameter
' in feet into the table's X units. MakeTempJctTypeMDSettings saves mvarMDParameters into
' mvarMDStore, and ResetJctTypeMDToTempSettings later replays that store. TransferMDSettings
' copies the parameters from the shared relief-valve template.
Partial Friend Class CJctReliefValve

    'Variables for the defined/undefined/auto solver data entry system

    '=================================================================================================================
    Function SteadyTransientConsistent(ByRef ParentObj As CJctCommon, ByRef ErrorMessage As String) As Boolean
        'For onset of transient operations, check the
        '   consistency of the user input for a valve that closes and re-opens
        Dim TransientFlow As Single
        ' Starts as False, so the function returns True unless one of the checks below sets it.
        Dim ErrorPresent As Boolean
        Dim ValveFullOpenFlow, ValveUserSpecifiedFlow As Single

        ' The default is True, so every early exit below reports the input as consistent and
        ' leaves ErrorMessage exactly as the caller passed it.
        SteadyTransientConsistent = True

        ' A negative user loss value skips all checks. So does SpecialCondition 5, or a condition
        ' whose own transient table has no points: set 1 for condition 2 and set 0 for condition
        ' 0.
        If mvarUserLossValue < 0 Then Exit Function
        ' check in case of no transient
        If ParentObj.SpecialCondition = 5 OrElse (ParentObj.SpecialCondition = 2 And mvarTransientData(1).NumDataPoints = 0) OrElse (ParentObj.SpecialCondition = 0 And mvarTransientData(0).NumDataPoints = 0) Then Exit Function

        ' Steady-only runs and valves closed at steady state (SpecialCondition 0) exit before the
        ' message is cleared.
        If FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeSteady Then Exit Function

        'There is no need to run this sub if a relief valve is closed at the start of the transient analysis
        If ParentObj.SpecialCondition = 0 Then Exit Function

        ' The message is cleared only after every early exit has passed, so a returned message
        ' always belongs to this call.
        ErrorMessage = ""

        'Check to see if the transient starts at the end of the steady state
        If Me.TransientSpecialCondition = 0 Then
            'Check the initial valve (or relief valve opening) from the transient data
            'Following numbers are from steady state data
            If ParentObj.SpecialCondition = 0 Then
                If Me.LossType = 0 Then
                    ValveFullOpenFlow = 0
                ElseIf Me.LossType = 7 Then
                    ValveFullOpenFlow = 0
                ElseIf Me.LossType = 1 Then
                    ValveFullOpenFlow = -1
                End If
                If PctDependentValues = 0 Then
                    ValveUserSpecifiedFlow = mvarUserLossValue
                Else
                    ValveUserSpecifiedFlow = 100
                End If
            Else
                ' A valve that is not closed at steady state is referenced to the user loss value,
                ' or to 100 when values are percentages.
                If PctDependentValues = 0 Then
                    ValveFullOpenFlow = mvarUserLossValue
                Else
                    ValveFullOpenFlow = 100
                End If
            End If
            'Following numbers are from initial transient data
            If ParentObj.SpecialCondition = 2 Then
                ' SpecialCondition 2 reads its start value from transient set 1 and all other
                ' conditions read from set 0. Both interpolate column 1 at X = 0.
                TransientFlow = TransientData(1).GetInterpolatedValue(0, 1, True, False, 0)
            Else
                TransientFlow = TransientData(0).GetInterpolatedValue(0, 1, True, False, 0)
            End If
            '
            'Do the comparison
            If (NearRealNumbers(ValveFullOpenFlow, TransientFlow, 0.999) = False) Then
                ' The initial check fails when NearRealNumbers, called with 0.999, judges the
                ' steady reference and the transient start value not near.
                ErrorPresent = True
            End If
            ' A failed initial check builds the message and skips the final-point check. A passing
            ' one falls through to the Else branch, which checks the final point.
            If ErrorPresent Then
                ' With absolute loss values, the message states the steady value and the transient
                ' start value in the units of the loss type: Cv (0), Kv (7) or K Factor (1).
                If PctDependentValues = 0 Then
                    If ParentObj.SpecialCondition = 0 Then
                        ErrorMessage = "Steady-state valve state is closed."
                    ElseIf Me.LossType = 0 Then
                        ErrorMessage = "Steady-state Cv" + " is " + FormatStandard(ValveFullOpenFlow, True) + "."
                    ElseIf Me.LossType = 7 Then
                        ErrorMessage = "Steady-state Kv" + " is " + FormatStandard(ValveFullOpenFlow, True) + "."
                    ElseIf Me.LossType = 1 Then
                        ErrorMessage = "Steady-state K Factor" + " is " + FormatStandard(ValveFullOpenFlow, True) + "."
                    End If
                    If Me.LossType = 0 Then
                        ErrorMessage = ErrorMessage + " Initial transient Cv" + " is " + FormatStandard(TransientFlow, True) + "."
                    ElseIf Me.LossType = 7 Then
                        ErrorMessage = ErrorMessage + " Initial transient Kv" + " is " + FormatStandard(TransientFlow, True) + "."
                    ElseIf Me.LossType = 1 Then
                        ErrorMessage = ErrorMessage + " Initial transient K Factor" + " is " + FormatStandard(TransientFlow, True) + "."
                    End If
                Else
                    If ParentObj.SpecialCondition = 0 Then
                        ErrorMessage = "Steady-state valve state is closed."
                        If Me.LossType = 0 Then
                            ErrorMessage = ErrorMessage + " Initial transient Cv" + " percentage should be 0%."
                        ElseIf Me.LossType = 7 Then
                            ErrorMessage = ErrorMessage + " Initial transient Kv" + " percentage should be 0%."
                        ElseIf Me.LossType = 1 Then
                            ErrorMessage = ErrorMessage + " Initial transient K Factor" + " percentage should be set to -1 to represent a closed valve."
                        End If
                    Else
                        ' In percentage mode, an open valve must start its transient at 100%. For
                        ' example, a start value of 80 produces "should be 100%, but is specified
                        ' as 80%".
                        If Me.LossType = 0 Then
                            ErrorMessage = "Initial transient Cv" + " percentage should be 100%, but is specified as " + FormatStandard(TransientFlow, True) + "%."
                        ElseIf Me.LossType = 7 Then
                            ErrorMessage = "Initial transient Kv" + " percentage should be 100%, but is specified as " + FormatStandard(TransientFlow, True) + "%."
                        ElseIf Me.LossType = 1 Then
                            ErrorMessage = "Initial transient K Factor" + " percentage should be 100%, but is specified as " + FormatStandard(TransientFlow, True) + "%."
                        End If
                    End If
                End If
            Else  'End of transient is specified through transient data: either for closing during first transient or re-opening afterwards
                'Check the final gate (or relief valve opening) from the transient data
                'Get the last point in the transient data
                If ParentObj.SpecialCondition = 2 Then
                    ' YValue is 1-based here, so index NumDataPoints is the last row of the same
                    ' transient set used for the initial check.
                    TransientFlow = TransientData(1).YValue(TransientData(1).NumDataPoints, 1)
                Else
                    TransientFlow = TransientData(0).YValue(TransientData(0).NumDataPoints, 1)
                End If
                '
                'Do the comparison
                If (NearRealNumbers(ValveUserSpecifiedFlow, TransientFlow, 0.999) = False) Then
                    ' The final point is compared with ValveUserSpecifiedFlow. That variable is
                    ' assigned only in the SpecialCondition 0 branch above; otherwise it keeps its
                    ' initial 0.
                    ErrorPresent = True
                End If
                If ErrorPresent Then
                    If PctDependentValues = 0 Then
                        If ParentObj.SpecialCondition = 0 Then
                            If Me.LossType = 0 Then
                                ErrorMessage = "Full-open valve Cv" + " is " + FormatStandard(ValveUserSpecifiedFlow, True) + "."
                                ErrorMessage = ErrorMessage + " Final opening transient Cv" + " is " + FormatStandard(TransientFlow, True) + "."
                            ElseIf Me.LossType = 7 Then
                                ErrorMessage = "Full-open valve Kv" + " is " + FormatStandard(ValveUserSpecifiedFlow, True) + "."
                                ErrorMessage = ErrorMessage + " Final opening transient Kv" + " is " + FormatStandard(TransientFlow, True) + "."
                            ElseIf Me.LossType = 1 Then
                                ErrorMessage = "Full-open valve K Factor" + " is " + FormatStandard(ValveUserSpecifiedFlow, True) + "."
                                ErrorMessage = ErrorMessage + " Final opening transient K Factor" + " is " + FormatStandard(TransientFlow, True) + "."
                            End If
                        End If
                        ErrorMessage = ErrorMessage + " These values must match."
                    Else
                        If ParentObj.SpecialCondition = 0 Then
                            If Me.LossType = 0 Then
                                ErrorMessage = ErrorMessage + " Final transient Cv" + " percentage should be 100%, but is specified as " + FormatStandard(TransientFlow, True) + "%."
                            ElseIf Me.LossType = 7 Then
                                ErrorMessage = ErrorMessage + " Final transient Kv" + " percentage should be 100%, but is specified as " + FormatStandard(TransientFlow, True) + "%."
                            ElseIf Me.LossType = 1 Then
                                ErrorMessage = ErrorMessage + " Final transient K Factor" + " percentage should be 100%, but is specified as " + FormatStandard(TransientFlow, True) + "%."
                            End If
                        Else
                            ' For a valve that ends closed, Cv and Kv percentages are expected at
                            ' 0%. The K Factor message asks for -1 and has no percent sign.
                            If Me.LossType = 0 Then
                                ErrorMessage = "Final transient Cv" + " percentage should be 0%, but is specified as " + FormatStandard(TransientFlow, True) + "%."
                            ElseIf Me.LossType = 7 Then
                                ErrorMessage = "Final transient Kv" + " percentage should be 0%, but is specified as " + FormatStandard(TransientFlow, True) + "%."
                            ElseIf Me.LossType = 1 Then
                                ErrorMessage = "Final transient K Factor" + " percentage should be -1, but is specified as " + FormatStandard(TransientFlow, True) + "."
                            End If
                        End If
                    End If
                ElseIf RepeatTransient(0) Then
                    ' This repeat check runs only when the final point passed. It always reads
                    ' transient set 0, whatever SpecialCondition selected above.
                    Dim InitialFlow As Single = TransientData(0).YValue(1, 1)
                    Dim FinalFlow As Single = TransientData(0).YValue(TransientData(0).NumDataPoints, 1)
                    ' A repeating transient must end where it starts. The tighter 0.99999 argument
                    ' makes this test stricter than the 0.999 used for the steady comparisons.
                    If NearRealNumbers(InitialFlow, FinalFlow, 0.99999) = False Then
                        ErrorPresent = True
                        ErrorMessage = "The first transient is specified to repeat, but the first and last data points are different."
                        ErrorMessage = ErrorMessage + vbNewLine
                        ErrorMessage = ErrorMessage + vbNewLine + "The first data point is " + FormatStandard(InitialFlow, True) + "."
                        ErrorMessage = ErrorMessage + vbNewLine + "The last data point is " + FormatStandard(FinalFlow, True) + "."
                    End If
                End If
            End If
            ' postcondition
            SteadyTransientConsistent = Not ErrorPresent
        End If
    End Function

    '*************************************************************
    Public Function GetLossMultiplierFromDiameter(ByRef LocalDiamFt As Single) As Single
        'This function returns the Loss Coefficient multiplier
        'for the current diameter
        'The table of loss multipliers is assumed to be dimensionless

        If EXE_Mode Then On Error Resume Next

        ' Result keeps its default of 0 if the interpolation raises an error while EXE_Mode
        ' resumes past it.
        Dim Result As Single

        ' The diameter in feet is scaled into the table's X units before lookup. For example, with
        ' a factor of 12, a 0.5 ft diameter is looked up at X = 6.
        Result = mvarLossMultipliers.GetInterpolatedValue(lossMultDiamUnitFactor * LocalDiamFt, 1, True, False, 0)
        ' The special-flag threshold is tested first, so a result below it returns flag 3 rather
        ' than 0, even when that result is also negative.
        If Result < GetSpecialOutputFlags(0, True) Then
            GetLossMultiplierFromDiameter = CSng(GetSpecialOutputFlags(3, False))
        ElseIf Result < 0 Then
            ' Any other negative interpolation result becomes 0, so callers never receive a
            ' negative multiplier.
            GetLossMultiplierFromDiameter = 0       'Interpolation is outside of data range, or there is no data
        Else
            GetLossMultiplierFromDiameter = Result
        End If

    End Function

    '*************************************************************
    Public Sub SetLossMultDiamUnitFactor()
        'Set the conversion factors for X-axis units (diameters) of the loss multiplier table
        With mvarLossMultipliers
            ' This factor must be refreshed whenever the table's X units change;
            ' GetLossMultiplierFromDiameter reads it without checking.
            If UnitsExist(CStr(.XUnits)) Then
                lossMultDiamUnitFactor = Convert_From_Feet(.XUnits)
            Else
                ' Unrecognised units give a factor of 1, so table diameters are then treated as
                ' feet.
                lossMultDiamUnitFactor = 1
            End If
        End With

    End Sub
    '===================================================================================================================
    Private Sub CalcBaseArea()

        Dim Area As Single
        Dim dummyBaseAreaValue As Single
        Dim InitialBaseAreaSqFt As Single

        ' precondition
        If LoadFlag Then GoTo error_exit
        '
        Area = -1
        ' The old area is kept so that BaseAreaSqFt is written only when the new value differs.
        InitialBaseAreaSqFt = BaseAreaSqFt
        Dim JctNum As Integer
        ' The sign of ParentJctIndex is ignored. An index of 0 means there is no parent junction,
        ' so the area is left unchanged.
        JctNum = System.Math.Abs(ParentJctIndex)
        If JctNum = 0 Then GoTo error_exit

        Dim PipeNum As Integer
        Dim PipeIndex As Integer
        ' Area starts at -1, so a base-area type outside these cases, unknown units or a missing
        ' pipe store -1 when the old area differs.
        Select Case mvarBaseAreaType

            Case 2  'Area (see base area type in valve frames) 
                Dim dummyBaseAreaValue2 As Single = 0
                If UnitsExist(CStr(mvarBaseAreaUnits)) Then
                    ' Type 2 is a direct area, converted to square feet.
                    dummyBaseAreaValue2 = mvarBaseAreaValue * Convert_To_Feet_Squared(CStr(mvarBaseAreaUnits))
                    dummyBaseAreaValue = dummyBaseAreaValue2
                    Area = dummyBaseAreaValue
                End If
            Case 3 'Diameter (of a circular opening)
                If UnitsExist(CStr(mvarBaseAreaUnits)) Then
                    ' Type 3 is a circular opening with area π/4·d². For example, d = 0.5 ft gives
                    ' 0.785398175 × 0.25 ≈ 0.19635 sq ft.
                    Dim DummyBaseAreaValue4 As Double = 0.785398175 * (mvarBaseAreaValue * Convert_To_Feet(CStr(mvarBaseAreaUnits))) ^ 2
                    Area = DummyBaseAreaValue4
                End If

            Case 0, 4
                ' Types 0 and 4 take the first connected pipe: type 0 uses its solver area and
                ' type 4 its reduced solver area. The pipe tag's sign is dropped before the index
                ' lookup.
                PipeNum = System.Math.Abs(JctObj(JctNum).PipeNumber(1))
                PipeIndex = PipeIndexFromTag(PipeNum)
                If PipeIndex <> 0 Then
                    If mvarBaseAreaType = 0 Then
                        Area = PipeObj(PipeIndex).Area(GlobalMod.diaChangeEnum.diaSolver)
                    ElseIf mvarBaseAreaType = 4 Then
                        Area = PipeObj(PipeIndex).Area(GlobalMod.diaChangeEnum.diaSolverReduced)
                    End If
                End If
                ' Pipe-based types keep no user value, so the stored value and units are reset
                ' even when no pipe was found.
                mvarBaseAreaValue = 0
                mvarBaseAreaUnits = "None"

            Case 1, 5 'Branch pipe
                ' Types 1 and 5 use the second (branch) pipe, or fall back to the first pipe when
                ' the junction has only one.
                If JctObj(JctNum).NumberOfPipes > 1 Then
                    PipeNum = System.Math.Abs(JctObj(JctNum).PipeNumber(2))
                Else
                    PipeNum = System.Math.Abs(JctObj(JctNum).PipeNumber(1))
                End If
                PipeIndex = PipeIndexFromTag(PipeNum)
                If PipeIndex <> 0 Then
                    If mvarBaseAreaType = 1 Then
                        Area = PipeObj(PipeIndex).Area(GlobalMod.diaChangeEnum.diaSolver)
                    ElseIf mvarBaseAreaType = 5 Then
                        Area = PipeObj(PipeIndex).Area(GlobalMod.diaChangeEnum.diaSolverReduced)
                    End If
                End If
                mvarBaseAreaValue = 0
                mvarBaseAreaUnits = "None"

        End Select

        ' Writing only on change leaves BaseAreaSqFt untouched when the recomputed area matches
        ' the old one.
        If Area <> InitialBaseAreaSqFt Then
            BaseAreaSqFt = Area
        End If

' LoadFlag and a missing parent junction jump here, so nothing is recomputed while loading.
error_exit:

    End Sub
    '*************************************************************************
    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)

        ' Works as an iterator. Pass 0 to get the first matching line, then pass back the returned
        ' PrevLineNumber; a return of 0 with an empty string ends the list.
        If EXE_Mode Then On Error Resume Next

        'Overload Notes
        'PrevLineNumber = -2    Initialize list
        'PrevLineNumber = -1    Number of lines with ReturnStatus
        'DefinitionOnly = True  Return only definition
        'DefinitionOnly = False Return definition and status with nothing between them

        Dim I As Integer
        Dim DefinedLines As Integer
        Dim FirstLine As Integer

        ' Resets the list: the count becomes 0 and both arrays are recreated with upper bound 10,
        ' discarding any earlier entries.
        If PrevLineNumber = -2 Then
            'initialize
            mvarNumPropDefs = 0
            ReDim mvarPropDefString(10)
            ReDim mvarPropDefStatus(10)
            Exit Sub

        End If
        If PrevLineNumber < 0 Then
            FirstLine = 1
        Else
            FirstLine = PrevLineNumber + 1
        End If

        ' Past the last stored line, the call returns the end marker: PrevLineNumber 0 and an
        ' empty string.
        If FirstLine > mvarNumPropDefs Then
            PrevLineNumber = 0
            DefinedString = ""
            Exit Sub
        End If

        DefinedLines = 0
        For I = FirstLine To mvarNumPropDefs
            ' A ReturnStatus of 2 matches every line. Any other value must equal the line's stored
            ' status.
            If mvarPropDefStatus(I) = ReturnStatus Or ReturnStatus = 2 Then
                ' In counting mode every match is counted and the loop never exits early. For
                ' example, statuses 1, 0, 1 with ReturnStatus 1 give a count of 2.
                If PrevLineNumber < 0 Then
                    DefinedLines = DefinedLines + 1
                Else
                    If DefinitionOnly Then
                        DefinedString = mvarPropDefString(I)
                    Else
                        ' Status 0 is reported as Undefined and any other status as Defined.
                        If mvarPropDefStatus(I) = 0 Then
                            DefinedString = mvarPropDefString(I) & " = Undefined"
                        Else
                            DefinedString = mvarPropDefString(I) & " = Defined"
                        End If
                    End If
                    PrevLineNumber = I
                    Exit For
                End If
            ElseIf I = mvarNumPropDefs AndAlso PrevLineNumber >= 0 Then
                ' Reached only when the last line does not match, so iteration mode reports the
                ' end marker instead of leaving the previous string.
                PrevLineNumber = 0
                DefinedString = ""
            End If
        Next I
        ' Counting mode returns the count in PrevLineNumber and an empty string.
        If PrevLineNumber < 0 Then
            PrevLineNumber = DefinedLines
            DefinedString = ""
        End If

    End Sub

    '****************************************************************************************
    Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)

        'Refer to notes in basStoreTransMD.vb

        If EXE_Mode Then On Error Resume Next

        ' ClearTempOnly only drops the saved copy and leaves the current parameters as they are.
        If ClearTempOnly Then
            mvarMDStore = Nothing
            Exit Sub
        End If

        Dim I As Integer

        ' Parameters are cleared before replay, so only the saved entries remain afterwards.
        Call ClearAllJctTypeMDParams()

        ' Expects mvarMDStore to have been filled by MakeTempJctTypeMDSettings.
        With mvarMDStore
            For I = 1 To .NumElements
                Call SetJctTypeMDParam(.Element(I), True)
            Next I
        End With

    End Sub

    '***********************************************************************
    Sub MakeTempJctTypeMDSettings()

        'Refer to notes in basStoreTransMD.vb

        If EXE_Mode Then On Error Resume Next

        Dim I As Integer

        ' Any earlier snapshot is replaced rather than appended to.
        mvarMDStore = Nothing
        mvarMDStore = New CDynArray

        For I = 1 To mvarNumMDParameters
            ' Parameters are 1-based, so entries 1 through mvarNumMDParameters are saved in order.
            Call mvarMDStore.AddElement(mvarMDParameters(I), -1)
        Next I

    End Sub


    '******************************************************************************
    Sub TransferMDSettings()
        'This sub transfers junction metadata (e.g., heading, description) from
        '   a permanent class instance to an instance that is used on an object-by-object
        '   basis (e.g., CJctPump, CJctnonstatic, etc.)
        'It is called on a switch between steady-state and transient run

        If EXE_Mode Then On Error Resume Next

        Dim I As Integer

        ' Count and parameters come from the shared relief-valve template in AllJctTypeObj.
        With AllJctTypeObj.JReliefValve
            mvarNumMDParameters = .NumMDParams
            ' ReDim without Preserve discards the previous parameters before the template values
            ' are copied in.
            ReDim mvarMDParameters(mvarNumMDParameters)
            For I = 1 To mvarNumMDParameters
                mvarMDParameters(I) = .MDParam(I)
            Next I
        End With

    End Sub

    '******************************************************************************
End Class
