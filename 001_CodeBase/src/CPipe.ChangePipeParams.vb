' Lets callers change pipe input parameters through one entry point, removes losses shared with
' another pipe, prepares the per-solve state before a run, and builds display text and visibility
' flags for the pipe. ChangePipeParams copies the current value into a local, lets
' ChangeSingleValue, ChangeIntegerValue or ChangeStringValue apply the change code, and writes the
' result back only if the error flag stays chngerrNone and the case's range test passes. Cases
' that alter the cross-section call IDChange and then CalcPipeArea. Display routines share the
' ShowNameNum and ShowOnVR bit fields through GetBit and PutBit. The concentration accessors and
' SaveRestoreConcentrations bound their indexes by mvarNumConcentrations, which
' InitializeConcentrations sets when it sizes the arrays.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports EGIS.ShapeFileLib

Partial Friend Class CPipe

    ''' <summary>
    ''' For each additional loss in the other pipe, finds entries in this pipe with the same LossID
    ''' and reduces or removes them. If this pipe holds 3 of an ID and the other holds 1, the
    ''' quantity drops to 2. If this pipe holds 1 and the other holds 2, the entry is removed.
    ''' </summary>
    Public Sub RemoveLossesFromPipe(ByRef OtherPipeIndex As Integer)
        'This pipe removes all the losses in other pipe
        Dim LossIndexLocal, i, OtherPipeLossIndex As Integer
        Dim OtherPipeLossObj As CPipeAddLoss

        ' In EXE_Mode, runtime errors are skipped and execution continues with the next statement.
        ' Otherwise they propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        ' An empty slot in PipeObj returns at once and leaves this pipe's losses untouched.
        If PipeObj(OtherPipeIndex) Is Nothing Then Exit Sub

        OtherPipeLossObj = PipeObj(OtherPipeIndex).AddLossObj

        For OtherPipeLossIndex = 1 To OtherPipeLossObj.NumAddLosses
            For LossIndexLocal = 1 To mvarAddLossObj.NumAddLosses
                If mvarAddLossObj.LossID(LossIndexLocal) = OtherPipeLossObj.LossID(OtherPipeLossIndex) Then
                    ' The test is strictly greater. Equal quantities take the removal branch, so
                    ' an entry is never left with a quantity of zero.
                    If mvarAddLossObj.Quantity(LossIndexLocal) > OtherPipeLossObj.Quantity(OtherPipeLossIndex) Then
                        mvarAddLossObj.ChangeAddLossQuantity(LossIndexLocal, -1 * OtherPipeLossObj.Quantity(OtherPipeLossIndex))
                    Else
                        ' The index passed to RemoveLoss is looked up by loss ID through
                        ' AddLossMgr, not taken from the loop counter.
                        i = AddLossMgr.GetAddLossIndex(mvarAddLossObj.LossID(LossIndexLocal))
                        mvarAddLossObj.RemoveLoss(i)
                    End If
                End If
            Next LossIndexLocal
        Next OtherPipeLossIndex

        OtherPipeLossObj = Nothing

        ' The stored loss string is rebuilt from the edited loss object so the two agree, and then
        ' the additional-loss K is recomputed for the input state.
        mvarPipeLossString = mvarAddLossObj.BuildLossString
        UpdateAdditionalLossK(diaChangeEnum.diaInput)

    End Sub

    ''' <summary>
    ''' Returns chngerrNone on success, or the error the case set. A PrameterID not listed below
    ''' falls through, changes nothing and still returns chngerrNone. On every error path, the pipe
    ''' field keeps its old value, because only the local copy was changed.
    ''' </summary>
    Public Function ChangePipeParams(ByRef PrameterID As ChangeParamsEnum, ByRef ChangeCode As ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As ChangeObjErrorEnum
        Dim LossSingleParam, PipeLength As Single
        Dim LossIntegerParam, i As Integer
        Dim LossStringParam As String
        Dim PipeSpecifiedLossFlag As Boolean
        Dim SinglePipeParam As Single
        Dim j, k, m As Integer

        Dim ChangeErrorFlag As ChangeObjErrorEnum

        If EXE_Mode Then On Error Resume Next
        ' Starts as success. Each helper call below can overwrite it, and each case's range check
        ' can overwrite it too.
        ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone

        Select Case PrameterID
            Case ChangeParamsEnum.prmPipeDesignFctAddLoss
                LossSingleParam = DesignFactorLosses

                ' ChangeSingleValue applies ChangeCode to NewSingleParam and the current value in
                ' LossSingleParam. It leaves the result in LossSingleParam and reports failure
                ' through ChangeErrorFlag. The same pattern repeats in each single-valued case.
                Call ChangeSingleValue(ChangeCode, NewSingleParam, LossSingleParam, ChangeErrorFlag)

                If ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                    ' Design factors must be strictly positive. Zero or a negative result is
                    ' rejected, and the old factor stays.
                    If LossSingleParam > 0 Then
                        DesignFactorLosses = LossSingleParam
                    Else
                        ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End If

            Case ChangeParamsEnum.prmPipeDesignFctHT
                LossSingleParam = DesignFactorHeatTransfer

                Call ChangeSingleValue(ChangeCode, NewSingleParam, LossSingleParam, ChangeErrorFlag)

                If ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                    If LossSingleParam > 0 Then
                        DesignFactorHeatTransfer = LossSingleParam
                    Else
                        ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End If

            Case ChangeParamsEnum.prmPipeDesignFct
                LossSingleParam = DesignFactor(diaChangeEnum.diaInput)

                Call ChangeSingleValue(ChangeCode, NewSingleParam, LossSingleParam, ChangeErrorFlag)

                If ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                    If LossSingleParam > 0 Then
                        DesignFactor(diaChangeEnum.diaInput) = LossSingleParam
                    Else
                        ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End If

            Case ChangeParamsEnum.prmPipeSpecialCond
                LossIntegerParam = SpecialCondition

                Call ChangeIntegerValue(ChangeCode, NewIntParam, LossIntegerParam, ChangeErrorFlag)

                If ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                    'Getting a valid value
                    Select Case LossIntegerParam
                        ' Only 0 and 1 are accepted for the special condition. Any other result of
                        ' the integer change is rejected.
                        Case 0, 1
                            SpecialCondition = LossIntegerParam
                        Case Else
                            ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End Select
                End If

            Case ChangeParamsEnum.prmPipeOptLevel
                LossIntegerParam = OptimizeFlag

                Call ChangeIntegerValue(ChangeCode, NewIntParam, LossIntegerParam, ChangeErrorFlag)

                If ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                    'Getting a valid value
                    Select Case LossIntegerParam
                        ' Only 0, 2 and 3 are accepted as optimization levels. A result of 1 is
                        ' rejected like any out-of-set value.
                        Case 0, 2, 3
                            OptimizeFlag = LossIntegerParam
                        Case Else
                            ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End Select
                End If

            Case ChangeParamsEnum.prmPipeScaleFactor
                LossSingleParam = ScalingFactor(diaChangeEnum.diaInput)

                Call ChangeSingleValue(ChangeCode, NewSingleParam, LossSingleParam, ChangeErrorFlag)

                If ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                    ' The accepted range is 0 up to, but not including, 100. A result of 0 is
                    ' stored, and a result of 100 is rejected.
                    If LossSingleParam >= 0 And LossSingleParam < 100 Then
                        ScalingFactor(diaChangeEnum.diaInput) = LossSingleParam
                    Else
                        ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End If

            Case ChangeParamsEnum.prmPipeName
                LossStringParam = mvarName

                Call ChangeStringValue(ChangeCode, NewStringParam, LossStringParam, ChangeErrorFlag)

                If ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                    ' The new name is assigned through the Name property, not straight into
                    ' mvarName.
                    Name = LossStringParam

                    'If name changed, but we are not showing number on workspace, then put the name on
                    If Not IsTextShownOnWksp(2) Then
                        PutBit(1, 2, ShowNameNum)
                    End If
                Else
                    ' Any failure from ChangeStringValue is reported as chngerrParamValueInvalid,
                    ' replacing whatever flag the helper set.
                    ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                End If


            Case ChangeParamsEnum.prmPipeInitialGuessFlowrate
                LossSingleParam = InitialFlow

                Call ChangeSingleValue(ChangeCode, NewSingleParam, LossSingleParam, ChangeErrorFlag)

                If ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                    ' The initial flow guess is accepted only if InitialFlowUnits exist. There is
                    ' no sign test, so zero and negative guesses are stored.
                    If UnitsExist(InitialFlowUnits) Then
                        InitialFlow = LossSingleParam
                    Else
                        ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End If


            Case ChangeParamsEnum.prmPipeLength
                ' Length is held as a list of segments, and LengthTotal is their sum. The new
                ' total is mapped back onto those segments below.
                LossSingleParam = LengthTotal

                Call ChangeSingleValue(ChangeCode, NewSingleParam, LossSingleParam, ChangeErrorFlag)

                If ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                    If LossSingleParam > 0 Then
                        If mvarNumLengthSegments = 1 Then        'One length segment, so just use new value
                            mvarLengthSegmentLength(1) = LossSingleParam
                        ElseIf mvarNumLengthSegments = 0 Then       'No length units even plugged
                            ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamNoUnits
                        Else
                            'More than one length segment.

                            If LengthTotal <= LossSingleParam Then  'Add length to last length segment
                                ' The new total grows or keeps the length, so the last segment
                                ' absorbs the difference. Its new length is the new total minus
                                ' the other segments. For segments 10, 20, 30 (total 60) and a new
                                ' total of 70, this gives 70 - (60 - 30) = 40. The count is then
                                ' lowered by one before AddLengthSegment receives 40.
                                SinglePipeParam = LossSingleParam - (LengthTotal - mvarLengthSegmentLength(mvarNumLengthSegments))

                                mvarNumLengthSegments = mvarNumLengthSegments - 1
                                Call AddLengthSegment(SinglePipeParam, 0)
                            Else
                                'Need to remove a length segment, or change the leftover one.
                                SinglePipeParam = 0
                                PipeLength = LossSingleParam

                                ' Counts how many leading segments fit whole inside the new total.
                                ' The loop stops at the first segment that would push the running
                                ' sum past it.
                                For m = 1 To mvarNumLengthSegments
                                    If SinglePipeParam + mvarLengthSegmentLength(m) > PipeLength Then
                                        Exit For
                                    Else
                                        SinglePipeParam = SinglePipeParam + mvarLengthSegmentLength(m)
                                    End If
                                Next m

                                ' Keeps the m - 1 whole segments and adds one segment holding the
                                ' remainder. For segments 10, 20, 30 and a new total of 25, m = 2
                                ' and 10 is kept, so a segment of 25 - 10 = 15 follows.
                                mvarNumLengthSegments = m - 1
                                SinglePipeParam = PipeLength - SinglePipeParam
                                Call AddLengthSegment(SinglePipeParam, 0)
                            End If
                        End If

                        ' Runs after whichever segment branch ran, so the pipe's length is set
                        ' from the updated segments.
                        Call SetPipeLength()
                    Else
                        ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End If

            Case ChangeParamsEnum.prmPipeNominalSizeSet
                'Must be nominal, and cannot be user specified
                If Geometry = 0 And Material <> "(User Specified)" Then
                    LossStringParam = Size

                    Call ChangeStringValue(ChangeCode, NewStringParam.Trim, LossStringParam, ChangeErrorFlag)

                    If ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                        ' The new size must exist in the size list of the pipe's current material.
                        ' A material index of 0 or a size index of 0 rejects it.
                        k = CUSTOM.GetMatNameIndex(Material)

                        'Tests whether material name and size are valid
                        If k > 0 AndAlso PipeMaterialList(k).GetSizeIndex(LossStringParam) > 0 Then
                            Size = LossStringParam
                            ' Every case that changes the cross-section calls IDChange and then
                            ' CalcPipeArea on the input state, in that order.
                            Call IDChange()
                            Call CalcPipeArea(diaChangeEnum.diaInput, False)
                        Else
                            ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                End If


            Case ChangeParamsEnum.prmPipeNominalSizeInc
                'Must be nominal, and cannot be user specified
                If Geometry = 0 And Material <> "(User Specified)" Then
                    k = CUSTOM.GetMatNameIndex(Material)

                    If k = 0 Then
                        'User did not name material
                        ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                    Else
                        ' The current size is turned into its position in the material's size
                        ' list. The integer change then works on that position, so an increment
                        ' steps through the catalog order.
                        j = PipeMaterialList(k).GetSizeIndex(Size)

                        'Tests whether material name and size is vaild
                        If k > 0 And j > 0 Then
                            LossIntegerParam = j

                            Call ChangeIntegerValue(ChangeCode, NewIntParam, LossIntegerParam, ChangeErrorFlag)

                            'Tests whether new index is vaild
                            If LossIntegerParam > 0 And LossIntegerParam <= PipeMaterialList(k).NumSizes Then
                                'If valid, then change the size
                                Size = PipeMaterialList(k).PipeSize(LossIntegerParam).Name
                                Call IDChange()
                                Call CalcPipeArea(diaChangeEnum.diaInput, False)
                            Else
                                ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        Else
                            'User did name material or size
                            ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                        End If
                    End If
                Else
                    ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case ChangeParamsEnum.prmPipeNominalTypeSet
                'Must be nominal, and cannot be user specified
                If Geometry = 0 And Material <> "(User Specified)" Then
                    LossStringParam = MaterialType

                    Call ChangeStringValue(ChangeCode, NewStringParam.Trim, LossStringParam, ChangeErrorFlag)

                    If ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                        k = CUSTOM.GetMatNameIndex(Material)

                        If k = 0 Then
                            'User did not name material
                            ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                        Else
                            ' A type is looked up under the pipe's current size, so both the
                            ' material and the size must resolve before the type can be tested.
                            j = PipeMaterialList(k).GetSizeIndex(Size)

                            If j = 0 Then
                                'User did not set the valid size
                                ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                            Else
                                'Test whether material type is vaild
                                If PipeMaterialList(k).PipeSize(j).GetTypeIndex(LossStringParam) > 0 Then
                                    MaterialType = LossStringParam
                                    Call IDChange()
                                    Call CalcPipeArea(diaChangeEnum.diaInput, False)
                                Else
                                    ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                                End If
                            End If
                        End If
                    End If
                Else
                    ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                End If
            Case ChangeParamsEnum.prmPipeID
                ' Direct diameter entry is the reverse of the nominal cases. It is allowed only
                ' for Geometry 0 when the material is "(User Specified)" or empty, so a catalog
                ' pipe never takes a typed-in ID.
                If Geometry = 0 And (Material = "(User Specified)" Or EmptyString(Material)) Then
                    LossSingleParam = ID

                    Call ChangeSingleValue(ChangeCode, NewSingleParam, LossSingleParam, ChangeErrorFlag)

                    If ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                        ' Missing ID units give chngerrParamNoUnits. That check runs before the
                        ' positive-value check.
                        If Not UnitsExist(IDUnits) Then
                            ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamNoUnits
                        ElseIf LossSingleParam > 0 Then
                            ID = LossSingleParam
                            Call IDChange()
                            Call CalcPipeArea(diaChangeEnum.diaInput, False)
                        Else
                            ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                End If


            Case ChangeParamsEnum.prmPipeDuctHeight
                ' For Geometry 4, NonCylinderDimension1 holds the duct height and
                ' NonCylinderDimension2 the width. The same two fields are reused with other
                ' meanings for Geometry 2.
                If Geometry = 4 Then
                    LossSingleParam = NonCylinderDimension1

                    Call ChangeSingleValue(ChangeCode, NewSingleParam, LossSingleParam, ChangeErrorFlag)

                    If ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                        If LossSingleParam > 0 Then
                            NonCylinderDimension1 = LossSingleParam
                            Call IDChange()
                            Call CalcPipeArea(diaChangeEnum.diaInput, False)
                        Else
                            ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                End If


            Case ChangeParamsEnum.prmPipeDuctWidth
                If Geometry = 4 Then
                    LossSingleParam = NonCylinderDimension2

                    Call ChangeSingleValue(ChangeCode, NewSingleParam, LossSingleParam, ChangeErrorFlag)

                    If ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                        If LossSingleParam > 0 Then
                            NonCylinderDimension2 = LossSingleParam
                            Call IDChange()
                            Call CalcPipeArea(diaChangeEnum.diaInput, False)
                        Else
                            ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case ChangeParamsEnum.prmPipeFlowArea
                ' For Geometry 2, NonCylinderDimension1 holds the flow area, and
                ' NonCylinderDimension2 holds the wetted perimeter in the next case.
                If Geometry = 2 Then
                    LossSingleParam = NonCylinderDimension1

                    Call ChangeSingleValue(ChangeCode, NewSingleParam, LossSingleParam, ChangeErrorFlag)

                    If ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                        If LossSingleParam > 0 Then
                            NonCylinderDimension1 = LossSingleParam
                            Call IDChange()
                            Call CalcPipeArea(diaChangeEnum.diaInput, False)
                        Else
                            ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                End If


            Case ChangeParamsEnum.prmPipeWetPerim
                If Geometry = 2 Then
                    LossSingleParam = NonCylinderDimension2

                    Call ChangeSingleValue(ChangeCode, NewSingleParam, LossSingleParam, ChangeErrorFlag)

                    If ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                        If LossSingleParam > 0 Then
                            NonCylinderDimension2 = LossSingleParam
                            Call IDChange()
                            Call CalcPipeArea(diaChangeEnum.diaInput, False)
                        Else
                            ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                End If


            Case ChangeParamsEnum.prmPipeSpecifiedLoss
                ' A specified loss can be set in only two situations. The first is a lone
                ' additional loss with ID 800 whose default value reads 0; it is marked with i =
                ' 1. The second is a count other than one with an empty pipe loss string; it is
                ' marked with i = 2 when the current Losses is positive, and otherwise keeps i =
                ' 0.
                LossSingleParam = Losses
                LossStringParam = PipeLossString

                i = 0
                PipeSpecifiedLossFlag = False

                'Determine whether we have a default loss block
                'Changing differently if only a default loss block exist than if not.

                If AddLossObj.NumAddLosses = 1 Then
                    'Check whether we have just a normal default loss block
                    If AddLossObj(1) = 0 Then
                        If AddLossObj.LossID(1) = 800 Then
                            PipeSpecifiedLossFlag = True
                            i = 1
                        End If
                    End If
                Else
                    'Special Condition
                    If EmptyString(PipeLossString) Then
                        PipeSpecifiedLossFlag = True
                        If LossSingleParam > 0 Then
                            i = 2
                        End If
                    End If
                End If

                ' With neither situation present, the pipe carries other additional losses. The
                ' value is refused with chngerrParamConflict rather than overwriting them.
                If PipeSpecifiedLossFlag Then
                    'Only default loss block or empty pipe string
                    Call ChangeSingleValue(ChangeCode, NewSingleParam, LossSingleParam, ChangeErrorFlag)

                    If ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                        If LossSingleParam > 0 Then
                            'If input a non-zero value, then put it in
                            If i = 2 Then
                                PipeLossString = ""
                            Else
                                PipeLossString = ToSTR(800) & ":1:" & CDecimalWrite(ToSTR(LossSingleParam)) & ":-1"
                            End If

                            ' The loss object is re-parsed from the new string before Losses is
                            ' stored, so the object and the scalar stay in step.
                            AddLossObj.ParseLossString(PipeLossString, False)
                            Losses = LossSingleParam
                        Else
                            ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    'Otherwise, then we cannot change the object.
                    ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case ChangeParamsEnum.prmPipeRoughnessValue
                Select Case mvarRoughnessType
                    ' Roughness types 0, 1, 3 and 4 take a typed value. That value must have units
                    ' and be strictly positive.
                    Case 0, 1, 3, 4
                        'Definition coded as value, default, user's
                        If UnitsExist(mvarRoughnessUnits) Then
                            LossSingleParam = mvarRoughness

                            Call ChangeSingleValue(ChangeCode, NewSingleParam, LossSingleParam, ChangeErrorFlag)

                            If ChangeErrorFlag = ChangeObjErrorEnum.chngerrNone Then
                                If LossSingleParam > 0 Then
                                    mvarRoughness = LossSingleParam
                                Else
                                    ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                                End If
                            End If
                        Else
                            ' Missing roughness units are reported as chngerrParamValueInvalid,
                            ' not chngerrParamNoUnits as in the ID case.
                            ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If

                    ' Types 2, 5, 6, 7, 8 and 9 are the correlation, relative and velocity/flow
                    ' options named in the case comments. Setting a value for any of them returns
                    ' chngerrParamConflict.
                    Case 2      'Pieper Correlation
                        ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                    Case 5 'Relative to Dia
                        ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                    Case 9 'Absolute
                        ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                    Case 6      'Use DIA Velocity
                        ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                    Case 7 'Use BFC Velocity
                        ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                    Case 8 'Use BFC Flow
                        ChangeErrorFlag = ChangeObjErrorEnum.chngerrParamConflict
                    ' Any other roughness type leaves the flag at chngerrNone, so the call reports
                    ' success with nothing changed.
                    Case Else
                        'Do nothing
                End Select

        End Select

        ChangePipeParams = ChangeErrorFlag

    End Function
    ''' <summary>
    ''' Prepares the per-solve state before a run. The solver-side factors and the previous
    ''' friction, K and flow values are reset to -1, which lies outside the ranges ChangePipeParams
    ''' accepts for design and scaling factors. The output flow and special condition are copied for
    ''' the solver, and model-specific data is set up for viscosity, heat-transfer layers, slurry,
    ''' resistance thickness and equivalent length.
    ''' </summary>
    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
        Dim i As Integer
        Dim LShort, R1, R2 As Single

        DesignFactorSolver = -1
        ScalingFactorSolver = -1
        epsSolver = -1

        OutputFlowPipeSteady = OutputFlowPipe

        SpecialConditionSolver = SpecialCondition

        PreviousFfactor = -1
        PreviousKCorrection = -1
        PreviousFlow = -1

        ' Only variable-property modes 1 and 3 with viscosity model 6 set up the scale arrays. The
        ' -1 arguments request the full range, as the comment below states.
        Select Case SystemData.VariableProperties
            Case 1, 3
                If ViscosityData.ViscosityModel = 6 Then
                    'Array is defined over all of the range. No bracketing needed
                    SystemData.ProjectFluid(FluidIndex).NSLScaleData.SetupArraysInSolverUnits(-1, -1, -1)
                End If
        End Select

        ' Cases 0 and 1 run the same accumulation. R1 is half the reduced ID in feet, and R2 adds
        ' the solver thickness of each applied layer taken in HTResistanceOrder positions 2 to 5.
        ' LShort keeps the radius before the last applied layer. For an ID of 1 ft with applied
        ' layers of 0.1 and 0.05 ft, R1 = 0.5, R2 = 0.65 and LShort = 0.6.
        If HeatTransferModel = 5 Then
            Select Case ResistanceGeometry
                Case 0
                    R1 = Me.IDFeet(diaChangeEnum.diaSolverReduced) / 2
                    R2 = R1
                    For i = 2 To 5
                        If HTResistance(HTResistanceOrder(i)).Applied <> 0 Then
                            LShort = R2
                            R2 = R2 + HTResistance(HTResistanceOrder(i)).ThicknessFeet(diaChangeEnum.diaSolver)
                        End If
                    Next i

                Case 1
                    R1 = Me.IDFeet(diaChangeEnum.diaSolverReduced) / 2
                    R2 = R1
                    For i = 2 To 5
                        If HTResistance(HTResistanceOrder(i)).Applied <> 0 Then
                            LShort = R2
                            R2 = R2 + HTResistance(HTResistanceOrder(i)).ThicknessFeet(diaChangeEnum.diaSolver)
                        End If
                    Next i

            End Select
        End If

        ' IsPipeUsingSlurry is cleared on every call. It is set only in settling-slurry mode, with
        ' a nonzero fluid index and at least one solid added to that fluid.
        IsPipeUsingSlurry = False
        If IsSettlingSlurryMode() And FluidIndex > 0 Then
            If SystemData.ProjectFluid(FluidIndex).NumSolidsAdded >= 1 Then IsPipeUsingSlurry = True
        End If

        ' With GSC use access and variable type 3 in use, resistance layer 3's input thickness
        ' becomes its solver thickness.
        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            If Me.IsGSCVariableTypeUsed(3) Then
                HTResistance(3).SolverThickness = HTResistance(3).Thickness
            End If
        End If

        ' The total equivalent length is recomputed only for the English and metric
        ' equivalent-length methods. Under other methods, the stored total is left as it was.
        Select Case SystemData.AltLossFactorMethod
            Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                PipeTotalEquivLengthFeet = 0
                PipeTotalEquivLengthFeet = Update_Pipe_EquivLength_Total()
        End Select


    End Sub

    ''' <summary>
    ''' The size comes from Size with "inch" replaced by a double-quote mark. The schedule comes
    ''' from MaterialType, cut before its first "(" with "schedule" shortened to "sch". For example,
    ''' "2 inch" with "schedule 40 (x)" gives 2" sch 40. If neither part is shown, the result is
    ''' Nothing.
    ''' </summary>
    Public Function GetSizeSchedText(Optional ByRef UseShownPassedIn As Boolean = False, Optional ByRef ShowSize As Boolean = False, Optional ByRef ShowSched As Boolean = False) As String
        Dim L As Integer
        Dim TempStr As String
        Dim SizeText As String
        Dim SchedText As String
        Dim DisplaySize, DisplaySched As Boolean

        ' Purpose : This routine is used to return the size and schedule
        '           of the given pipe. (Will be used for the 2D display).

        ' Inputs  :
        '           UseShownPassedIn - If true, then we use ShowSize and ShowSched
        '               to determine what to show. Otherwise, use how the pipe is now
        '               set up.
        '           ShowSize - Used only if UseShownPassedIn is true, if the size should show
        '           ShowSched - Used only if UseShownPassedIn is True, if the shce should show

        ' Outputs :
        '           The size and/or schedule text to display for the pipe.

        If UseShownPassedIn = False Then
            ' Flags 4 and 8 of the workspace display setting choose size and schedule when the
            ' caller does not supply them.
            DisplaySize = IsTextShownOnWksp(4)
            DisplaySched = IsTextShownOnWksp(8)
        Else
            DisplaySize = ShowSize
            DisplaySched = ShowSched
        End If

        '************************************************************************
        ' Display the size
        '************************************************************************
        If DisplaySize Then
            SizeText = ReplaceStringWithString(Size, "inch", """", True)
        End If

        '************************************************************************
        ' Display the schedule
        '************************************************************************
        If DisplaySched Then
            ' InStr with a binary compare is case-sensitive. Only the first "(" counts, and a type
            ' with no parenthesis is used whole.
            L = InStr(MaterialType, "(", CompareMethod.Binary)
            If L > 0 Then
                SchedText = Left(MaterialType, L - 1)
            Else
                SchedText = MaterialType
            End If

            SchedText = ReplaceStringWithString(SchedText, "schedule", "sch", False)
        End If

        If DisplaySize And DisplaySched Then
            TempStr = Trim(SizeText) & " " & Trim(SchedText)
        ElseIf DisplaySize Then
            TempStr = Trim(SizeText)
        ElseIf DisplaySched Then
            TempStr = Trim(SchedText)
        End If

        GetSizeSchedText = TempStr

    End Function

    ''' <summary>
    ''' ShowNameNum is a bit field. Text types 1, 2, 4 and 8 map to bit numbers 1 to 4 passed to
    ''' GetBit. Type 0 is true only when no bit is set, and any other text type returns False.
    ''' </summary>
    Public Function IsTextShownOnWksp(ByRef textType As Integer) As Boolean
        Dim N As Integer

        Select Case textType
            Case 0
                If ShowNameNum = 0 Then
                    IsTextShownOnWksp = True
                Else
                    IsTextShownOnWksp = False
                End If

            Case 1
                N = 1
                IsTextShownOnWksp = GetBit(N, ShowNameNum)

            Case 2
                N = 2
                IsTextShownOnWksp = GetBit(N, ShowNameNum)

            Case 4
                N = 3
                IsTextShownOnWksp = GetBit(N, ShowNameNum)

            Case 8
                N = 4
                IsTextShownOnWksp = GetBit(N, ShowNameNum)

        End Select

    End Function


    ''' <summary>
    ''' ReDim without Preserve discards every stored status. With no constraints or no parameters, a
    ''' minimal (1, 1) array is kept and the parameter maximum is recorded as 0.
    ''' </summary>
    Public Sub ResetContinousConstraintStatus(ByRef MaxParams As Integer)
        'Zeroing out everything except the constraint checkboxes

        If mvarNumConstraints = 0 Or MaxParams = 0 Then
            ReDim mvarContinousConstraintStatus(1, 1)
            mvarMaxNumConstParams = 0
        Else
            ReDim mvarContinousConstraintStatus(mvarNumConstraints, MaxParams)
            mvarMaxNumConstParams = MaxParams
        End If


    End Sub

    ''' <summary>
    ''' Always sets bit 4 of ShowOnVR. It sets bit 5 when ShowOnWorkspace is 5, and copies the
    ''' name/number choice: ShowNameNum 1 sets bit 1, 2 sets bit 2, and 3 sets both. Every PutBit
    ''' call passes 1 as its first argument, and N and M only swap roles between calls.
    ''' </summary>
    Private Sub SetShowOnVRDefault()
        Dim N, M As Integer

        'Sets the default values for a brand new pipe.
        M = 1
        N = 4
        PutBit(M, N, ShowOnVR)

        If ShowOnWorkspace = 5 Then
            N = 1
            M = 5
            PutBit(N, M, ShowOnVR)
        End If

        If ShowNameNum = 1 Then
            N = 1
            M = 1
            PutBit(N, M, ShowOnVR)
        ElseIf ShowNameNum = 2 Then
            N = 1
            M = 2
            PutBit(N, M, ShowOnVR)
        ElseIf ShowNameNum = 3 Then
            N = 1
            M = 1
            PutBit(N, M, ShowOnVR)
            N = 1
            M = 2
            PutBit(N, M, ShowOnVR)
        End If

    End Sub


    ''' <summary>
    ''' Both entries, 1 and 2, of each state output are zeroed along with the pipe flow.
    ''' Concentrations and OutputFlowPipeSteady are not touched here.
    ''' </summary>
    Public Sub ClearOutput()
        Dim i As Integer

        'Clearing all results associated with the solution in this object

        For i = 1 To 2
            OutputASonic(i) = 0
            OutputEnthalpyStag(i) = 0
            OutputGamma(i) = 0
            OutputMachNumber(i) = 0
            OutputPressureStag(i) = 0
            OutputRg(i) = 0
            OutputRhoStatic(i) = 0
            OutputTemperatureStag(i) = 0
            OutputZ(i) = 0
            OutputTemperatureStatic(i) = 0
            OutputPressureStatic(i) = 0
        Next i
        OutputFlowPipe = 0

    End Sub


#Region "Concentration Results Get/Set/Save/Restore"
    ''' <summary>
    ''' The setter is empty, so assignments are ignored. An index outside 1 to mvarNumConcentrations
    ''' returns 0, the Double default.
    ''' </summary>
    Public Property GetSavedConc(ByVal FluidNumber As Integer) As Double
        Get
            'Returns the concentration in the requested fluid
            'This must only be called for property evaluation!!!!
            If FluidNumber > 0 And FluidNumber <= mvarNumConcentrations Then
                GetSavedConc = mvarOutputConcSave(FluidNumber)
            End If
        End Get
        Set(ByVal value As Double)
        End Set
    End Property

    ''' <summary>
    ''' Indexes are bounded by mvarNumConcentrations. An out-of-range get returns 0, and an
    ''' out-of-range set is silently dropped.
    ''' </summary>
    Public Property OutputConc(ByVal FluidNumber As Integer) As Double
        Get
            If FluidNumber > 0 And FluidNumber <= mvarNumConcentrations Then
                OutputConc = mvarOutputConc(FluidNumber)
            End If
        End Get
        Set(ByVal value As Double)
            If FluidNumber > 0 And FluidNumber <= mvarNumConcentrations Then
                mvarOutputConc(FluidNumber) = value
            End If
        End Set
    End Property

    Public Sub SaveRestoreConcentrations(ByVal Action As saverestoreEnum)
        'Saves or restores the value of all the fluids concentrations in the pipe
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        ' Save copies live values into the save array, and Restore copies them back. Saving before
        ' a trial and restoring afterwards undoes its changes. Clear zeroes only the saved copies.
        Select Case Action
            Case saverestoreEnum.dataSave
                For i = 1 To mvarNumConcentrations
                    mvarOutputConcSave(i) = mvarOutputConc(i)
                Next i

            Case saverestoreEnum.dataRestore
                For i = 1 To mvarNumConcentrations
                    mvarOutputConc(i) = mvarOutputConcSave(i)
                Next i

            Case saverestoreEnum.dataClear
                For i = 1 To mvarNumConcentrations
                    mvarOutputConcSave(i) = 0
                Next i

        End Select


    End Sub

    ''' <summary>
    ''' ReDim without Preserve discards any earlier results. Each array has slots 0 to
    ''' NumConcentrations, and the accessors use only 1 and up.
    ''' </summary>
    Public Sub InitializeConcentrations(ByVal NumConcentrations As Integer)
        'Allocates space for the concentration arrays
        ReDim mvarOutputConc(NumConcentrations)
        ReDim mvarOutputConcSave(NumConcentrations)

        mvarNumConcentrations = NumConcentrations
    End Sub
#End Region

    ''' <summary>
    ''' Joins material, size and type with single spaces. When Material is empty by EmptyString,
    ''' Material is returned unchanged.
    ''' </summary>
    Public Function MST() As String
        Dim TempStr As String

        TempStr = Material

        If Not EmptyString(TempStr) Then
            TempStr = Material & " " & Size & " " & MaterialType
        End If

        MST = TempStr

    End Function

    ''' <summary>
    ''' With the default arguments, number 12 and name "Pipe" give "P12   (Pipe)".
    ''' HideNameIfDefaultName only drops the name when it is "Pipe" or empty, giving "P12". Any
    ''' other name still appears with NumSpaces spaces before the parentheses.
    ''' </summary>
    Public Function NumberAndName(Optional ByRef ShowP As Boolean = True, Optional ByRef NumSpaces As Integer = 3, Optional ByRef HideNameIfDefaultName As Boolean = False) As String
        Dim TempStr As String

        TempStr = ""

        If ShowP Then
            TempStr = "P"
        End If

        If Not HideNameIfDefaultName And Len(mvarName) > 0 Then
            TempStr = TempStr & ToSTR(mvarNumber) & Space(NumSpaces) & "(" & mvarName & ")"
        ElseIf mvarName = "Pipe" Or mvarName = "" Then
            TempStr = TempStr & ToSTR(mvarNumber)
        Else
            TempStr = TempStr & ToSTR(mvarNumber) & Space(NumSpaces) & "(" & mvarName & ")"
        End If

        NumberAndName = TempStr

    End Function

    ''' <summary>
    ''' Delegates to the additional-loss object's 3K calculation for this pipe's index, passing 0
    ''' for the two remaining arguments.
    ''' </summary>
    Public Function AddLoss3K() As Single
        'Returns the losses contributed by the additional losses

        AddLoss3K = mvarAddLossObj.CalcPipe3KLoss(PipeIndex, 0, 0)

    End Function


End Class
