' Validates a relief valve's variable Cv/Kv table against its blowdown and overpressure settings,
' applies single-parameter changes from a change-objects list, stores constraint names, transient
' points and a diameter-indexed loss-multiplier table, and derives solver loss factors.
' AddLossMultiplier_Arrow writes rows of eight columns into mvarLossMultipliers. The
' Get…MultiplierFromDiameter functions interpolate columns of that table. UpdateLossFactor calls
' them to set the multiplier fields, pushes a scaled flow area to the parent junction, and
' computes FP and XtpSolver. VariableCvKvOK reads the raw data set named by the parent junction
' and reports the first inconsistency it finds through msg. Under EXE_Mode, most methods carry on
' past runtime errors instead of raising them.
Option Strict Off
Option Explicit On
Partial Friend Class CJctReliefValve

    ' What RawDataManager.AddRawDataReference returns when no reference was added (a zero file
    ' index).
    Private Enum GREASERetCode
        GE_Fail = 0
    End Enum

    ' Yes/no settings of the system data: VariableProperties is 1 when the properties vary.
    Private NotInheritable Class ANSWERS
        Public Enum enumYesNo
            ansYes = 1
        End Enum
    End Class


    ' Loss models of the relief valve (LossType). The variable Cv and Kv tables are 5 and 8, as
    ' VariableCvKvOK and the rate tables read them.
    Private Enum ReliefValveLossType
        lossTypeCustom = 0
        lossTypeCriticalFlow = 1
        lossTypeBallVlv1000 = 2
        lossTypeFixed = 3
        lossTypeVariableCv = 5
        lossTypeVariableKv = 8
    End Enum

    ' The special conditions a relief valve accepts from the change-objects list: 0, where the
    ' valve runs by its transient data (set 0), and 2, where it keeps its steady state (set 1).
    Private Enum CustomCondition
        custcondTransient = 0
        custcondSteadyState = 2
    End Enum

    ''' <summary>
    ''' Returns True only when LossType is 5 or 8 and the raw table, the cracking pressure data and
    ''' the blowdown/overpressure settings agree. Otherwise it returns False, and msg holds the
    ''' reason, except for other loss types, which return False with msg untouched. The checks run
    ''' in order and stop at the first failure.
    ''' </summary>
    Public Function VariableCvKvOK(ByRef Parent As CJctCommon, ByRef msg As String) As Boolean

        Dim HeadFt As Single
        Dim Dxi As Single
        Dim DxisetPo As Single
        Dim DxisetPi As Single

        Dim CvKvStr As String
        Dim HeadIndex As Integer
        Dim NumData As Integer
        Dim i As Integer
        Dim PipeIndex As Integer
        Dim DataSetIndex As Integer
        Dim DensityInital As Single

        ' Starting at False lets branches that only set msg, such as the DataSetIndex = 0 case,
        ' still return False.
        VariableCvKvOK = False

        If LossType = 5 Then
            CvKvStr = "Cv"
        ElseIf LossType = 8 Then
            CvKvStr = "Kv"
        Else
            VariableCvKvOK = False
            Exit Function
        End If

        '''  Make sure that the cracking pressure is entered.
        '''  Cycle through pipes to check if all densities are set.
        '''  otherwise, use the system fluid density.

        DataSetIndex = COMPDATA.RawDataManager.GetDataSetIndex(Parent.RawDataFileName)

        If DataSetIndex = 0 Then
            msg = "Variable " & CvKvStr & " data not entered."
        ElseIf (Not (CommonStrings.UnitsExist(CrackPressureUnits))) And (Not (UseRemoteSensing)) Then
            msg = "Cracking pressure not entered."
            VariableCvKvOK = False
        ElseIf COMPDATA.RawDataManager(DataSetIndex).NumDataPoints = 0 Then
            msg = "Variable " & CvKvStr & " data not entered."
            VariableCvKvOK = False
        Else
            ' A value of -1 marks the density as unknown; it matters only later, when the crack
            ' pressure type and the table pressure type differ.
            DensityInital = -1
            ' Density source order: the system density when properties vary or density is constant
            ' and system units exist; otherwise the first connected pipe's density; failing that,
            ' the system density if its units exist. Each is converted to lbm/ft3 so that one
            ' divisor works later.
            If ((COMPDATA.SystemData.VariableProperties = ANSWERS.enumYesNo.ansYes) Or (COMPDATA.SystemData.ConstantDensity)) And (CommonStrings.UnitsExist(COMPDATA.SystemData.DensityUnits)) Then
                DensityInital = COMPDATA.SystemData.Density * UNITS.Convert_To_lbm_ft3(COMPDATA.SystemData.DensityUnits)
            ElseIf Parent.NumberOfPipes > 0 Then
                PipeIndex = Parent.PipeIndex(1)
                If PipeIndex > 0 Then
                    If CommonStrings.UnitsExist(PipeObj(PipeIndex).FluidDensityUnits) Then
                        DensityInital = PipeObj(PipeIndex).FluidDensity * UNITS.Convert_To_lbm_ft3(PipeObj(PipeIndex).FluidDensityUnits)
                    End If
                End If
                If (DensityInital < 0) And (CommonStrings.UnitsExist(COMPDATA.SystemData.DensityUnits)) Then
                    DensityInital = COMPDATA.SystemData.Density * UNITS.Convert_To_lbm_ft3(COMPDATA.SystemData.DensityUnits)
                End If
            End If

            HeadIndex = CrackPressureType
            ' Type 0 reads blowdown and overpressure as head in feet; type 1 reads them as
            ' pressure in psia for a balanced valve or psid otherwise. Any other type leaves
            ' HeadFt and Dxi at zero.
            Select Case CrackPressureType
                Case 0
                    HeadFt = BlowdownPressure * UNITS.Convert_To_Feet(BlowdownPressureUnits)
                    Dxi = OverPressure * UNITS.Convert_To_Feet(OverPressureUnits)
                Case 1
                    If Balanced Then
                        HeadFt = UNITS.ConvertPressure(BlowdownPressure, BlowdownPressureUnits, "psia", -1)
                        Dxi = UNITS.ConvertPressure(OverPressure, OverPressureUnits, "psia", -1)
                    Else
                        HeadFt = UNITS.ConvertPressure(BlowdownPressure, BlowdownPressureUnits, "psid", -1)
                        Dxi = UNITS.ConvertPressure(OverPressure, OverPressureUnits, "psid", -1)
                    End If
            End Select
            '''  Cycle through the flow data points to be certain that it is not NULL
            '''  and check if it increases with the pressure difference.
            '''  (For the variable Cv, Kv option if it does not increase, the
            '''    presumption is that is has lifted the disk and is closed and open
            '''    again.)
            If (COMPDATA.RawDataManager(DataSetIndex).YValue(1, 1) <> 0.0) Then
                msg = "First " & CvKvStr & " data point must be zero, but is set to: " & CommonStrings.ToSTR(COMPDATA.RawDataManager(DataSetIndex).YValue(1, 1))
                VariableCvKvOK = False
                Exit Function
            End If

            ' HeadIndex becomes the last row before the first positive Cv/Kv. Example: Y values 0,
            ' 0, 3, 5 give a first positive at i = 3, so HeadIndex = 2, and XValue(2) is the
            ' pressure where the valve still passes nothing. Because row 1 is zero, a found
            ' HeadIndex is at least 1.
            HeadIndex = -1
            NumData = COMPDATA.RawDataManager(DataSetIndex).NumDataPoints
            For i = 1 To COMPDATA.RawDataManager(DataSetIndex).NumDataPoints
                If (COMPDATA.RawDataManager(DataSetIndex).YValue(i, 1) > 0.0) Then
                    HeadIndex = i - 1
                    Exit For
                End If
            Next i
            If HeadIndex < 0 Then
                msg = "No positive " & CvKvStr & " data."
                VariableCvKvOK = False
                Exit Function
            End If

            ' DxisetPo is the pressure at that zero-flow row and DxisetPi the pressure at the last
            ' row, converted by the same 0/1 convention used for the crack pressure type.
            Select Case PressureType
                Case 0
                    With COMPDATA.RawDataManager(DataSetIndex)
                        DxisetPo = .XValue(HeadIndex) * UNITS.Convert_To_Feet(PressureUnits)
                        DxisetPi = .XValue(NumData) * UNITS.Convert_To_Feet(PressureUnits)
                    End With
                Case 1
                    With COMPDATA.RawDataManager(DataSetIndex)
                        DxisetPo = UNITS.ConvertPressure(.XValue(HeadIndex), PressureUnits, "psid", -1)
                        DxisetPi = UNITS.ConvertPressure(.XValue(NumData), PressureUnits, "psid", -1)
                    End With
            End Select

            ' When the two types differ, whichever side has the pdatTypeActual type is divided by
            ' density and the constant to bring it onto the head basis of the other. Without a
            ' density this is impossible, so the check fails.
            If (CrackPressureType <> PressureType) Then
                If (DensityInital < 0) Then
                    msg = "The blowdown pressure and overpressure difference and " & CvKvStr & " vs. DH are not consistent."
                    VariableCvKvOK = False
                    Exit Function
                End If
                If (CrackPressureType = UNITS.PdatumTypeEnum.pdatTypeActual) Then
                    'pressure differential input
                    HeadFt = (HeadFt / DensityInital / 0.0069444438888889)
                    Dxi = (Dxi / DensityInital / 0.0069444438888889)
                ElseIf (PressureType = UNITS.PdatumTypeEnum.pdatTypeActual) Then
                    DxisetPo = (DxisetPo / DensityInital / 0.0069444438888889)
                    DxisetPi = (DxisetPi / DensityInital / 0.0069444438888889)
                End If
            End If
            VariableCvKvOK = True
            ' Blowdown must match the zero-flow pressure within CommonNumbers.NearRealNumbers with
            ' 0.999. The message quotes the user's unconverted values and units, not the converted
            ' ones.
            If CommonNumbers.NearRealNumbers(HeadFt, DxisetPo, 0.999) Then
                VariableCvKvOK = True
            Else
                VariableCvKvOK = False
                If Balanced Then
                    msg = "Inconsistent data."
                    msg = msg & " Blowdown pressure= " & ToSTR(BlowdownPressure) & " " & BlowdownPressureUnits & "."
                    msg = msg & " Pressure at " & CvKvStr & "= 0 is " & ToSTR(COMPDATA.RawDataManager(DataSetIndex).XValue(HeadIndex)) & " " & PressureUnits & "."
                    msg = msg & " These values must be equal."
                Else
                    msg = "Inconsistent data."
                    msg = msg & " Blowdown pressure difference= " & ToSTR(BlowdownPressure) & " " & BlowdownPressureUnits & "."
                    msg = msg & " Pressure difference at " & CvKvStr & "= 0 is " & ToSTR(COMPDATA.RawDataManager(DataSetIndex).XValue(HeadIndex)) & " " & PressureUnits & "."
                    msg = msg & " These values must be equal."
                End If
                Exit Function
            End If

            ' Overpressure must match the pressure of the last table row, by the same comparison
            ' used for blowdown.
            If CommonNumbers.NearRealNumbers(Dxi, DxisetPi, 0.999) Then
                VariableCvKvOK = True
            Else
                VariableCvKvOK = False
                If Balanced Then
                    msg = "Inconsistent data."
                    msg = msg & " Overpressure= " & ToSTR(OverPressure) & " " & OverPressureUnits & "."
                    msg = msg & " Pressure at Max " & CvKvStr & " is " & ToSTR(COMPDATA.RawDataManager(DataSetIndex).XValue(NumData)) & " " & PressureUnits & "."
                    msg = msg & " These values must be equal."
                Else
                    msg = "Inconsistent data."
                    msg = msg & " Overpressure difference= " & ToSTR(OverPressure) & " " & OverPressureUnits & "."
                    msg = msg & " Pressure difference at Max " & CvKvStr & " is " & ToSTR(COMPDATA.RawDataManager(DataSetIndex).XValue(NumData)) & " " & PressureUnits & "."
                    msg = msg & " These values must be equal."
                End If
                Exit Function
            End If

            '''  Given that the above consistencies are satisified,
            '''  test if the pressure units make dimensional sense for
            '''  the data entry units (i.e. KPa,MPa,... vs. psia, psid,...)
            '''  Note that differences in pressure like psia, KPa, m, etc.,
            '''  are all represented in the same "Pressure" unit family.
            If (Not (UseRemoteSensing) And (UNITS.GetUnitFamilyIndexFromUnitName(CrackPressureUnits) = UNITS.GetUnitFamilyIndexFromUnitName(PressureUnits))) Or (UseRemoteSensing And (UNITS.GetUnitFamilyIndexFromUnitName(OverPressureUnits) = UNITS.GetUnitFamilyIndexFromUnitName(PressureUnits))) Then
                VariableCvKvOK = True
            Else
                VariableCvKvOK = False
                msg = "Inconsistent data."
                msg = msg & " Set pressure units and variable loss data units are inconsistent."
                msg = msg & " These units must be in the same unit families (i.e. pressure units, or differential pressure units)"
            End If

            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Applies one change to one parameter. CommonNumbers.ChangeIntegerValue or ChangeSingleValue
    ''' works out the candidate value in a temporary from ChangeCode, and the field is written only
    ''' if that helper reports no error and the range rule passes. The return code tells the caller
    ''' which rule failed.
    ''' </summary>
    Public Function ChangeJctSpecificParams(ByRef PrameterID As ChangeParamsEnum, ByRef ChangeCode As ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As ChangeObjErrorEnum

        ' With errors resumed, a failing step leaves the return code at whatever was last
        ' assigned, starting from chngerrNone.
        If EXE_Mode Then On Error Resume Next
        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone

        Dim DiameterTemp As Single
        Dim IntTemp As Integer
        Dim SingleTemp As Single

        Select Case PrameterID
            ' Special conditions are only validated here; nothing is stored.
            Case ChangeParamsEnum.prmPipeSpecialCond
                Select Case NewIntParam
                    Case CustomCondition.custcondTransient, CustomCondition.custcondSteadyState
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone
                    Case Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                End Select

            Case ChangeParamsEnum.prmPipeOptLevel
                ' An OptimizeFlag of -1 rejects every change. Otherwise the new level must be 0, 2
                ' or 3, so 1 is refused.
                If OptimizeFlag <> -1 Then
                    IntTemp = OptimizeFlag
                    CommonNumbers.ChangeIntegerValue(ChangeCode, NewIntParam, IntTemp, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        Select Case IntTemp
                            Case 0, 2, 3
                                OptimizeFlag = IntTemp
                            Case Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End Select
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                End If

            Case ChangeParamsEnum.prmJctReliefVlvLossValue
                ' The loss value can be edited only for the custom, critical-flow and ball-valve
                ' models. It must be positive, except that zero is kept for critical flow. Every
                ' other model reports a conflict.
                Select Case LossType
                    Case ReliefValveLossType.lossTypeCustom, ReliefValveLossType.lossTypeCriticalFlow, ReliefValveLossType.lossTypeBallVlv1000
                        SingleTemp = LossValueUser
                        CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, SingleTemp, ChangeJctSpecificParams)
                        If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                            If SingleTemp > 0 Then
                                LossValueUser = SingleTemp
                            ElseIf (SingleTemp = 0) And (LossType = ReliefValveLossType.lossTypeCriticalFlow) Then
                                LossValueUser = SingleTemp
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    Case ReliefValveLossType.lossTypeFixed, ReliefValveLossType.lossTypeVariableCv, ReliefValveLossType.lossTypeVariableKv
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                    Case Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End Select

            Case ChangeParamsEnum.prmJctReliefVlvCrackPres
                ' Cracking pressure is editable for valve types 1 and 2. A zero or negative value
                ' is kept only if its psia conversion, held in DiameterTemp, is positive.
                Select Case ValveType
                    Case 1, 2
                        SingleTemp = CrackPressure
                        CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, SingleTemp, ChangeJctSpecificParams)
                        If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                            If SingleTemp > 0 Then
                                CrackPressure = SingleTemp
                            Else
                                DiameterTemp = UNITS.ConvertPressure(SingleTemp, CrackPressureUnits, "psia", -1)
                                If DiameterTemp > 0 Then
                                    CrackPressure = SingleTemp
                                Else
                                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                                End If
                            End If
                        End If
                    Case Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End Select

            Case ChangeParamsEnum.prmJctReliefVlvBackPres
                ' Back pressure is editable only for valve type 2, with the same positive-value or
                ' positive-psia rule as cracking pressure.
                Select Case ValveType
                    Case 2
                        SingleTemp = BackPressure
                        CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, SingleTemp, ChangeJctSpecificParams)
                        If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                            If SingleTemp > 0 Then
                                BackPressure = SingleTemp
                            Else
                                DiameterTemp = UNITS.ConvertPressure(SingleTemp, BackPressureUnits, "psia", -1)
                                If DiameterTemp > 0 Then
                                    BackPressure = SingleTemp
                                Else
                                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                                End If
                            End If
                        End If
                    Case Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End Select

            Case Else
                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrInvalidParamID

        End Select

    End Function

    ''' <summary>
    ''' Returns the input string unchanged.
    ''' </summary>
    Public Function RemoveNonCustomData(ByRef InString As String) As String

        If EXE_Mode Then On Error Resume Next
        RemoveNonCustomData = InString

    End Function

    ''' <summary>
    ''' Blank names are ignored. The length test is on the untrimmed name, so a name of only spaces
    ''' is stored as an empty string.
    ''' </summary>
    Public Sub AddConstraint(ByRef Name As String)

        If EXE_Mode Then On Error Resume Next

        If Len(Name) = 0 Then Exit Sub

        ' The count is raised before the ReDim, so names occupy indexes 1 through
        ' mvarNumConstraints and slot 0 stays unused.
        mvarNumConstraints = mvarNumConstraints + 1
        ReDim Preserve mvarConstraintName(mvarNumConstraints)
        mvarConstraintName(mvarNumConstraints) = Trim(Name)

    End Sub

    ''' <summary>
    ''' Adds one (time, value) point to column 1 of transient data set Index; the -2 row argument
    ''' has the same meaning as in AddLossMultiplier_Arrow.
    ''' </summary>
    Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)

        Dim Output As Integer

        If EXE_Mode Then On Error Resume Next

        With mvarTransientData(Index)
            Output = .AddXYData(Time, Trans, 1, -2, False)
        End With

    End Sub

    ''' <summary>
    ''' Adds one diameter row to mvarLossMultipliers. The first call, with -2, returns the row index
    ''' Output, and the other seven calls fill columns 2–8 of that same row. Columns 3, 5 and 7 are
    ''' the CdA, FL and ID multipliers read by the getters below. The optional arguments default to
    ''' multipliers of 1, an FL actual of 1 and an ID actual of 0.
    ''' </summary>
    Public Sub AddLossMultiplier_Arrow(ByVal Diam As Single, ByVal Multiplier As Single, ByVal LossActual As Single, ByVal CdAMultiplier As Single, ByVal CdAActual As Single, Optional ByVal FLMultiplier As Single = 1, Optional ByVal FLActual As Single = 1, Optional ByVal IDMultiplier As Single = 1, Optional ByVal IDActual As Single = 0)

        Dim Output As Integer
        Dim ColOutput As Integer

        If EXE_Mode Then On Error Resume Next

        With mvarLossMultipliers
            Output = .AddXYData(Diam, Multiplier, 1, -2, False)
            ColOutput = .AddXYData(Diam, LossActual, 2, Output, False)
            ColOutput = .AddXYData(Diam, CdAMultiplier, 3, Output, False)
            ColOutput = .AddXYData(Diam, CdAActual, 4, Output, False)
            ColOutput = .AddXYData(Diam, FLMultiplier, 5, Output, False)
            ColOutput = .AddXYData(Diam, FLActual, 6, Output, False)
            ColOutput = .AddXYData(Diam, IDMultiplier, 7, Output, False)
            ColOutput = .AddXYData(Diam, IDActual, 8, Output, False)
        End With

    End Sub

    ''' <summary>
    ''' Resets ZetaSum to 0 and FP to 1 first, so both keep those values whenever a later condition
    ''' skips the calculation, including when mvarBaseAreaSqFt is not positive.
    ''' </summary>
    Public Sub UpdateLossFactor(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)

        Dim ParentIndex As Integer
        Dim DiamFt As Single
        Dim Diam1Ft As Single
        Dim Diam1RedFt As Single
        Dim AreaRatio As Single
        Dim tempPipeIndex As Integer
        Dim tempPipeIndex2 As Integer
        Dim SolverLossValue As Single
        Dim ActualReynoldsNumber As Single
        Dim DiamMjrFt As Single
        Dim PipeNum1 As Integer
        Dim PipeNum2 As Integer
        Dim ZetaEntrance As Single
        Dim ZetaEnlargement1 As Single
        Dim ZetaEntrance2 As Single
        Dim ZetaEnlargement2 As Single

        ZetaSum = 0
        FP = 1.0#

        ' ParentJctIndex can be negative; its absolute value is the JctObj index.
        ParentIndex = System.Math.Abs(ParentJctIndex)

        If mvarBaseAreaSqFt > 0 Then

            AreaRatio = JctObj(ParentIndex).BaseAreaRatio()

            ' Equivalent circular diameter of the base area divided by the area ratio, D =
            ' sqrt(4A/π). Example: an area over ratio of 0.785398 ft² gives D ≈ 1 ft.
            DiamFt = System.Math.Sqrt(4 * mvarBaseAreaSqFt / AreaRatio / 3.1415927#)

            mvarLossMultiplierValue = GetLossMultiplierFromDiameter(DiamFt)
            ' A non-positive multiplier, from an empty table or a clamped lookup, is replaced by 1
            ' so that the base values pass through unscaled.
            If (mvarLossMultiplierValue <= 0) Then
                mvarLossMultiplierValue = 1
            End If

            mvarCdAMultiplierValue = GetCdAMultiplierFromDiameter(DiamFt)
            If (mvarCdAMultiplierValue <= 0) Then
                mvarCdAMultiplierValue = 1
            End If
            ' The parent junction's solver CdA is set here, before any valve or loss type test, so
            ' every valve type with a positive base area receives the scaled restricted area.
            JctObj(ParentIndex).CdASolverSet(RestrictedAreaSqFt * mvarCdAMultiplierValue)

            mvarFLMultiplierValue = GetFLMultiplierFromDiameter(DiamFt)
            If (mvarFLMultiplierValue <= 0) Then
                mvarFLMultiplierValue = 1
            End If

            mvarIDMultiplierValue = GetIDMultiplierFromDiameter(DiamFt)
            If (mvarIDMultiplierValue <= 0) Then
                mvarIDMultiplierValue = 1
            End If

            ' The ZetaSum, FP and XtpSolver calculation runs only when ValveType is not 3 and the
            ' loss model is custom or ball valve.
            If ValveType <> 3 Then
                If (LossType = ReliefValveLossType.lossTypeCustom) Or (LossType = ReliefValveLossType.lossTypeBallVlv1000) Then

                    ' XtSolver scales RestrictedArea by the CdA multiplier, and XtpSolver keeps
                    ' that value unless a positive ZetaSum changes it below.
                    XtSolver = RestrictedArea * mvarCdAMultiplierValue
                    XtpSolver = XtSolver

                    ZetaEnlargement1 = 0.0#
                    ZetaEntrance = 0.0#
                    ZetaEnlargement2 = 0.0#
                    ZetaEntrance2 = 0.0#

                    ' Both diameters start at IDSolver. Any diameter left at IDSolver makes its
                    ' pair of Zeta terms zero, so with no matching pipe arrangement ZetaSum stays
                    ' 0.
                    If (IDSolver > 0.0) Then
                        Diam1RedFt = IDSolver
                        Diam1Ft = IDSolver
                        If JctObj(ParentIndex).NumberOfPipes >= 1 Then
                            tempPipeIndex = WORKMOD.PipeIndexFromTag(JctObj(ParentIndex).PipeNumber(1))
                        End If
                        If JctObj(ParentIndex).NumberOfPipes = 2 Then
                            tempPipeIndex2 = WORKMOD.PipeIndexFromTag(JctObj(ParentIndex).PipeNumber(2))
                        End If
                        ' For two pipes on a valve other than a check valve, the pipe order
                        ' follows the flow sign. If pipe 1 flows forward, its reduced ID becomes
                        ' Diam1RedFt and pipe 2's becomes Diam1Ft. Otherwise PipeNum1 is pipe 2,
                        ' and its own flow sign decides which of the two IDs goes to each
                        ' variable.
                        If ValveType <> 2 And JctObj(ParentIndex).NumberOfPipes = 2 Then ' not check valve
                            If PipeObj(tempPipeIndex).OutputFlowPipe >= 0.0# Then
                                PipeNum1 = tempPipeIndex
                                PipeNum2 = tempPipeIndex2
                            Else
                                PipeNum2 = tempPipeIndex
                                PipeNum1 = tempPipeIndex2
                            End If
                            With PipeObj(PipeNum1)
                                If .OutputFlowPipe >= 0.0# Then
                                    Diam1RedFt = .IDFeet(diaChangeEnum.diaSolverReduced)
                                    If PipeNum2 > 0 Then
                                        Diam1Ft = PipeObj(PipeNum2).IDFeet(diaChangeEnum.diaSolverReduced)
                                    End If
                                Else
                                    Diam1Ft = .IDFeet(diaChangeEnum.diaSolverReduced)
                                    If PipeNum2 > 0 Then
                                        Diam1RedFt = PipeObj(PipeNum2).IDFeet(diaChangeEnum.diaSolverReduced)
                                    End If
                                End If
                            End With
                        ElseIf ((ValveType = 2) And (JctObj(ParentIndex).NumberOfPipes = 1)) Then ' check valve
                            If PipeObj(tempPipeIndex).OutputFlowPipe >= 0.0# Then
                                PipeNum1 = tempPipeIndex
                            Else
                                PipeNum2 = tempPipeIndex
                            End If
                            With PipeObj(tempPipeIndex)
                                If .OutputFlowPipe >= 0.0# Then
                                    Diam1RedFt = .IDFeet(diaChangeEnum.diaSolverReduced)
                                Else
                                    Diam1Ft = .IDFeet(diaChangeEnum.diaSolverReduced)
                                End If
                            End With
                        End If

                        ' Worked example: IDSolver = 0.5 and Diam1RedFt = 1 give a ratio squared
                        ' of 0.25, so ZetaEnlargement1 = 0.5 × 0.75² = 0.28125 and
                        ' ZetaEnlargement2 = 1 − 0.0625 = 0.9375. With Diam1Ft equal to IDSolver,
                        ' the entrance terms are 0, and ZetaSum = 1.21875.
                        ZetaEnlargement1 = 0.5 * ((1 - (IDSolver / Diam1RedFt) ^ 2) ^ 2)
                        ZetaEnlargement2 = ((1 - (IDSolver / Diam1RedFt) ^ 4))
                        ZetaEntrance = (1 - (IDSolver / Diam1Ft) ^ 2) ^ 2
                        ZetaEntrance2 = ((1 - (IDSolver / Diam1Ft) ^ 4))
                        ZetaSum = ZetaEnlargement1 + ZetaEntrance + ZetaEnlargement2 - ZetaEntrance2

                        FP = 1.0#
                        If (ZetaSum > 0.0#) Then

                            ' The user loss value is scaled by the loss multiplier and converted
                            ' with UNITS.Kv_To_Cv for the ball-valve model. Dividing IDSolver by
                            ' 0.08333333 multiplies it by about 12.
                            SolverLossValue = (LossValueUser * mvarLossMultiplierValue)
                            If (LossType = ReliefValveLossType.lossTypeBallVlv1000) Then
                                SolverLossValue = UNITS.Kv_To_Cv(SolverLossValue)
                            End If
                            DiamMjrFt = IDSolver / 0.08333333
                            ActualReynoldsNumber = 890.0#
                            ' FP = 1 / sqrt(1 + ZetaSum/890 × (loss/DiamMjrFt²)²), so FP is below
                            ' 1 for any positive ZetaSum. XtpSolver then divides XtSolver by FP²
                            ' and by 1 + XtSolver × (the two enlargement terms)/1000 × the same
                            ' squared ratio.
                            FP = (1 / ((1 + ZetaSum / ActualReynoldsNumber * ((SolverLossValue / DiamMjrFt ^ 2) ^ 2)) ^ 0.5))
                            XtpSolver = (XtSolver / (FP ^ 2)) / (1 + (XtSolver * (ZetaEnlargement1 + ZetaEnlargement2) / 1000) * ((SolverLossValue / DiamMjrFt ^ 2) ^ 2))
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Scales the diameter in feet by lossMultDiamUnitFactor and interpolates column 7 of
    ''' mvarLossMultipliers. The special-flag test comes first: results below
    ''' GetSpecialOutputFlags(0, True) return GetSpecialOutputFlags(3, False), and other negative
    ''' results return 0.
    ''' </summary>
    Public Function GetIDMultiplierFromDiameter(ByVal LocalDiamFt As Single) As Single

        If EXE_Mode Then On Error Resume Next

        Dim DiamUnitConvFactor As Single
        Dim Output As Single

        DiamUnitConvFactor = lossMultDiamUnitFactor * LocalDiamFt
        Output = mvarLossMultipliers.GetInterpolatedValue(DiamUnitConvFactor, 7, True, False, 0)

        If Output < GetSpecialOutputFlags(0, True) Then
            GetIDMultiplierFromDiameter = GetSpecialOutputFlags(3, False)
        ElseIf Output < 0 Then
            GetIDMultiplierFromDiameter = 0
        Else
            GetIDMultiplierFromDiameter = Output
        End If

    End Function

    ''' <summary>
    ''' Same scaling and clamping as GetIDMultiplierFromDiameter, reading column 5, the FL
    ''' multiplier written by AddLossMultiplier_Arrow.
    ''' </summary>
    Public Function GetFLMultiplierFromDiameter(ByVal LocalDiamFt As Single) As Single

        If EXE_Mode Then On Error Resume Next

        Dim DiamUnitConvFactor As Single
        Dim Output As Single

        DiamUnitConvFactor = lossMultDiamUnitFactor * LocalDiamFt
        Output = mvarLossMultipliers.GetInterpolatedValue(DiamUnitConvFactor, 5, True, False, 0)

        If Output < GetSpecialOutputFlags(0, True) Then
            GetFLMultiplierFromDiameter = GetSpecialOutputFlags(3, False)
        ElseIf Output < 0 Then
            GetFLMultiplierFromDiameter = 0
        Else
            GetFLMultiplierFromDiameter = Output
        End If

    End Function

    ''' <summary>
    ''' Same scaling and clamping as GetIDMultiplierFromDiameter, reading column 3, the CdA
    ''' multiplier. UpdateLossFactor uses its result to scale the restricted area.
    ''' </summary>
    Public Function GetCdAMultiplierFromDiameter(ByVal LocalDiamFt As Single) As Single

        If EXE_Mode Then On Error Resume Next

        Dim DiamUnitConvFactor As Single
        Dim Output As Single

        DiamUnitConvFactor = lossMultDiamUnitFactor * LocalDiamFt
        Output = mvarLossMultipliers.GetInterpolatedValue(DiamUnitConvFactor, 3, True, False, 0)

        If Output < GetSpecialOutputFlags(0, True) Then
            GetCdAMultiplierFromDiameter = GetSpecialOutputFlags(3, False)
        ElseIf Output < 0 Then
            GetCdAMultiplierFromDiameter = 0
        Else
            GetCdAMultiplierFromDiameter = Output
        End If

    End Function

    ''' <summary>
    ''' Stores the value, narrowed to Single, only for the custom, ball-valve and critical-flow
    ''' models; for fixed or variable Cv/Kv models the call leaves mvarSolverLossValue as it was.
    ''' </summary>
    Public Sub SetSolverLossValue(ByRef NewValue As Double)

        Select Case LossType
            Case ReliefValveLossType.lossTypeCustom
                mvarSolverLossValue = CSng(NewValue)
            Case ReliefValveLossType.lossTypeBallVlv1000
                mvarSolverLossValue = CSng(NewValue)
            Case ReliefValveLossType.lossTypeCriticalFlow
                mvarSolverLossValue = CSng(NewValue)
        End Select

    End Sub

    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)

    End Sub
End Class
