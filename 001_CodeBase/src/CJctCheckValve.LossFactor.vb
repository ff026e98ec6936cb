' Works out the solver-side loss behaviour of a check valve junction and validates its inputs.
' UpdateLossFactor derives a nominal diameter from the base area and reads four multipliers at
' that diameter from a diameter-keyed table; SetLossMultDiamUnitFactor sets the factor those
' lookups use to convert feet into the table's units. It then passes a scaled restricted area to
' the parent junction and corrects the resistance using the diameters of the neighbouring pipes.
' The connection and loss checks each append a status line to a shared list, which
' GetPropertyDefinedString resets (PrevLineNumber -2) and pages through. The model-data methods
' save, restore and copy joint-type parameters, and the save must happen before any restore.
#Region " CJctCheckValve "
Option Strict Off
Option Explicit On

Imports MatLibArrow6
Imports EGIS.ShapeFileLib
Imports ARROW.GlobalMod

Partial Friend Class CJctCheckValve

    'Base Area Information

    'Unconstrained Parameter List
    '                       Internal    External    External
    '   Parameter           Units       Minimum     Maximum     Valid Range
    '   Internal ID (in)    in          0           10000       E-09 to E+09

    '************************************************************
    '************************************************************

    Public Sub UpdateLossFactor(Optional ByRef diaChangeType As GlobalMod.diaChangeEnum = diaChangeEnum.diaInput)
        Dim iparen As Integer
        Dim D1 As Single
        Dim D2 As Single
        Dim K As Single
        Dim iPipe1 As Integer
        Dim idum As Integer
        Dim iOutPipe As Integer
        Dim iOtherPipe As Integer
        Dim Beta As Single
        Dim NomIDFt As Single
        Dim Beta1 As Single
        Dim Beta2 As Single
        Dim Phi1 As Single
        Dim Phi2 As Single
        Dim P As Single
        Dim D0 As Single

        ' ParentJctIndex can be negative, so its absolute value indexes JctObj. When it is 0 the
        ' sub exits before ZetaSum and FP are reset, so both keep their previous values.
        iparen = System.Math.Abs(ParentJctIndex)
        If iparen = 0 Then Exit Sub

        ' These are the neutral results: no extra loss and a correction factor of 1. Every later
        ' exit leaves them in this state.
        ZetaSum = 0.0#
        FP = 1.0#

        ' Leaving on a zero or negative area keeps the square root below from seeing a
        ' non-positive argument.
        If mvarBaseAreaSqFt <= 0.0# Then Exit Sub

        With JctObj(iparen)
            Beta = CSng(.BaseAreaRatio)

            ' D = sqrt(4·A/(Beta·π)). For example, A = 0.7854 sq ft and Beta = 1 give D = 1 ft.
            ' Every multiplier lookup below uses this diameter.
            NomIDFt = CSng(CommonNumbers.Sqrt(4.0! * mvarBaseAreaSqFt / Beta / 3.1415927))
        End With

        ' A lookup result of zero or less falls back to 1. This includes the 0 the lookups return
        ' for negative table values, so a multiplier never scales anything to zero.
        mvarLossMultiplierValue = GetLossMultiplierFromDiameter(NomIDFt)
        If mvarLossMultiplierValue <= 0.0! Then mvarLossMultiplierValue = 1.0!

        mvarCdAMultiplierValue = GetCdAMultiplierFromDiameter(NomIDFt)
        If mvarCdAMultiplierValue <= 0.0! Then mvarCdAMultiplierValue = 1.0!

        ' The parent junction's solver CdA is the restricted area times the CdA multiplier.
        JctObj(iparen).CdASolverSet(RestrictedAreaSqFt * mvarCdAMultiplierValue)
        'Area is unchanged from the input since the diameter is set by MarkPressureJunctStates

        mvarFLMultiplierValue = GetFLMultiplierFromDiameter(NomIDFt)
        If mvarFLMultiplierValue <= 0.0! Then mvarFLMultiplierValue = 1.0!

        mvarIDMultiplierValue = GetIDMultiplierFromDiameter(NomIDFt)
        If mvarIDMultiplierValue <= 0.0! Then mvarIDMultiplierValue = 1.0!
        'Make the additional loss calculation
        If (LossType = 0) Or (LossType = 7) Then
            ' XtpSolver starts equal to XtSolver. If no correction is computed (IDSolver not
            ' positive, or ZetaSum not positive), it is left uncorrected.
            XtSolver = RestrictedArea * mvarCdAMultiplierValue
            XtpSolver = XtSolver
            Phi1 = 0.0#
            Phi2 = 0.0#
            P = 0.0#
            Beta1 = 0.0#
            'Reduce Application time for Replacement Model
            If (IDSolver > 0.0#) Then
                ' The loop always runs once because of the Exit Do at its end. It only groups the
                ' steps.
                Do
                    ' Both diameters default to the valve's own solver ID. A side with no pipe
                    ' diameter then has a ratio of 1, and its terms cancel.
                    D2 = IDSolver
                    D1 = IDSolver

                    ' Locals start at 0 on every call. With fewer than one or two pipes, iPipe1 or
                    ' idum stays 0.
                    If JctObj(iparen).NumberOfPipes >= 1 Then
                        'Reduce Application time for Replacement Model
                        iPipe1 = PipeIndexFromTag(JctObj(iparen).PipeNumber(1))
                    End If
                    If JctObj(iparen).NumberOfPipes = 2 Then
                        'Reduce Application time for Replacement Model
                        idum = PipeIndexFromTag(JctObj(iparen).PipeNumber(2))
                    End If

                    ' The pipe whose OutputFlowPipe is zero or more ends up as D1 and the other as
                    ' D2. When neither pipe has that, iPipe1 gives D1 and idum gives D2.
                    If PipeObj(iPipe1).OutputFlowPipe >= 0 Then
                        'outflow pipe # = iPipe1
                        iOutPipe = iPipe1
                        iOtherPipe = idum
                    Else
                        'inflow pipe # = iPipe1
                        iOtherPipe = iPipe1
                        iOutPipe = idum
                    End If

                    With PipeObj(iOutPipe)
                        If .OutputFlowPipe >= 0 Then
                            D1 = .IDFeet(diaChangeEnum.diaSolverReduced)
                            ' The other pipe is read only when its index is positive. Otherwise
                            ' that side keeps IDSolver.
                            If iOtherPipe > 0 Then
                                D2 = PipeObj(iOtherPipe).IDFeet(diaChangeEnum.diaSolverReduced)
                            End If
                        Else
                            D2 = .IDFeet(diaChangeEnum.diaSolverReduced)
                            If iOtherPipe > 0 Then
                                D1 = PipeObj(iOtherPipe).IDFeet(diaChangeEnum.diaSolverReduced)
                            End If
                        End If
                    End With

                    ' Phi1 = 0.5(1−(d/D1)²)² and Phi2 = 1−(d/D1)⁴. With d = 0.5 and D1 = 1, they
                    ' are 0.28125 and 0.9375. A missing D1 gives the ratio-zero values 0.5 and 1.
                    If D1 > 0.0 Then
                        Phi1 = CSng(0.5 * (1.0 - (IDSolver / D1) ^ 2) ^ 2)
                        Phi2 = CSng(1.0 - (IDSolver / D1) ^ 4)
                    Else
                        Phi1 = 0.5!
                        Phi2 = 1.0!
                    End If

                    ' These are the same forms on D2: with d = 0.5 and D2 = 1, Beta1 = 0.5625 and
                    ' P = 0.9375.
                    If D2 > 0.0 Then
                        Beta1 = CSng((1.0 - (IDSolver / D2) ^ 2) ^ 2)
                        P = CSng(1.0 - (IDSolver / D2) ^ 4)
                    Else
                        Beta1 = 1.0!
                        P = 1.0!
                    End If

                    ' With both pipes at 1 ft and d = 0.5: 0.28125 + 0.5625 + 0.9375 − 0.9375 =
                    ' 0.84375. When both pipes match IDSolver, every term is 0 and no correction
                    ' follows.
                    ZetaSum = Phi1 + Beta1 + Phi2 - P

                    FP = 1.0!

                    If ZetaSum > 0.0 Then
                        Beta2 = 890.0!

                        ' For LossType 7, the multiplied user value passes through UNITS.Kv_To_Cv
                        ' before use.
                        If LossType = 0 Then
                            K = CSng(LossValueUser * mvarLossMultiplierValue)
                        Else
                            K = UNITS.Kv_To_Cv(LossValueUser * mvarLossMultiplierValue)
                        End If

                        ' Dividing by 1/12 converts the solver ID from feet to inches.
                        D0 = CSng(IDSolver / 0.08333333)
                        ' FP = 1/sqrt(1 + ZetaSum/890·(K/D0²)²). With ZetaSum = 0.84375, K = 100
                        ' and D0 = 6 in, K/D0² = 2.778, its square is 7.716, and FP ≈
                        ' 1/sqrt(1.0073) ≈ 0.9964.
                        FP = CSng(1.0 / (1.0 + ZetaSum / Beta2 * ((K / (D0 ^ 2)) ^ 2)) ^ 0.5)

                        'X preceeding 1 indicates pipe flow to joint direction
                        'XP preceeding 1 indicates resistance inclusive of the joint resistance
                        Beta1 = 1000.0!
                        ' Beta1 is reused here as the constant 1000, replacing its geometric
                        ' value. The resistance is divided by FP² and by a term that grows with
                        ' Phi1 + Phi2 and with K.
                        XtpSolver = CSng(XtSolver / (FP ^ 2) / (1.0# + XtSolver * (Phi1 + Phi2) / Beta1 * ((K / (D0 ^ 2)) ^ 2)))
                    End If

                    Exit Do
                Loop
            End If
        End If
    End Sub

    ''' <summary>
    ''' LossType 0, 7 and 1 store the value as Single. Any other type leaves mvarSolverLossValue
    ''' unchanged.
    ''' </summary>
    Public Sub SetSolverLossValue(ByRef NewValue As Double)

        Select Case LossType

            Case 0, 7

                mvarSolverLossValue = CSng(NewValue)

            Case 1

                mvarSolverLossValue = CSng(NewValue)

        End Select

    End Sub

    ''' <summary>
    ''' Converts the diameter from feet into table units, then interpolates column 1 of
    ''' mvarLossMultipliers. A value below the special-output threshold GetSpecialOutputFlags(0,
    ''' True) is replaced by GetSpecialOutputFlags(3, False), and other negatives become 0. In
    ''' EXE_Mode a failing step is skipped instead of raised.
    ''' </summary>
    Public Function GetLossMultiplierFromDiameter( _
            ByRef LocalDiamFt As Single) As Single

        If EXE_Mode Then On Error Resume Next

        Dim InterpValue As Single
        Dim RawValue As Single

        InterpValue = lossMultDiamUnitFactor * LocalDiamFt

        With mvarLossMultipliers
            RawValue = .GetInterpolatedValue( _
                InterpValue, 1, True, _
                CObj(False), 0)

            If RawValue < GetSpecialOutputFlags(0, True) Then
                GetLossMultiplierFromDiameter = _
                    GetSpecialOutputFlags(3, False)
            ElseIf RawValue < 0.0# Then
                GetLossMultiplierFromDiameter = 0.0#
            Else
                GetLossMultiplierFromDiameter = RawValue
            End If
        End With

    End Function

    ''' <summary>
    ''' Works the same way as GetLossMultiplierFromDiameter, but reads column 5 for the FL
    ''' multiplier.
    ''' </summary>
    Public Function GetFLMultiplierFromDiameter( _
            ByVal LocalDiamFt As Single) As Single

        If EXE_Mode Then On Error Resume Next

        Dim InterpValue As Single
        Dim RawValue As Single

        InterpValue = lossMultDiamUnitFactor * LocalDiamFt

        With mvarLossMultipliers
            RawValue = .GetInterpolatedValue( _
                InterpValue, _
                5, True, _
                CObj(False), 0)

            If RawValue < GetSpecialOutputFlags(0, True) Then
                GetFLMultiplierFromDiameter = _
                    GetSpecialOutputFlags(3, False)
            ElseIf RawValue < 0.0# Then
                GetFLMultiplierFromDiameter = 0.0#
            Else
                GetFLMultiplierFromDiameter = RawValue
            End If
        End With

    End Function

    ''' <summary>
    ''' Works the same way as GetLossMultiplierFromDiameter, but reads column 7 for the ID
    ''' multiplier.
    ''' </summary>
    Public Function GetIDMultiplierFromDiameter( _
            ByVal LocalDiamFt As Single) As Single

        If EXE_Mode Then On Error Resume Next

        Dim InterpValue As Single
        Dim RawValue As Single

        InterpValue = lossMultDiamUnitFactor * LocalDiamFt

        With mvarLossMultipliers
            RawValue = .GetInterpolatedValue( _
                InterpValue, _
                7, True, _
                CObj(False), 0)

            If RawValue < GetSpecialOutputFlags(0, True) Then

                GetIDMultiplierFromDiameter = _
                    GetSpecialOutputFlags(3, False)
            ElseIf RawValue < 0.0# Then
                GetIDMultiplierFromDiameter = 0.0#
            Else
                GetIDMultiplierFromDiameter = RawValue
            End If
        End With

    End Function

    ''' <summary>
    ''' Works the same way as GetLossMultiplierFromDiameter, but reads column 3 for the CdA
    ''' multiplier used on the restricted area.
    ''' </summary>
    Public Function GetCdAMultiplierFromDiameter( _
            ByVal LocalDiamFt As Single) As Single

        If EXE_Mode Then On Error Resume Next

        Dim InterpValue As Single
        Dim RawValue As Single

        InterpValue = lossMultDiamUnitFactor * LocalDiamFt

        With mvarLossMultipliers
            RawValue = .GetInterpolatedValue( _
                InterpValue, 3, True, _
                CObj(False), 0)

            If RawValue < GetSpecialOutputFlags(0, True) Then
                GetCdAMultiplierFromDiameter = _
                    GetSpecialOutputFlags(3, False)
            ElseIf RawValue < 0.0# Then
                GetCdAMultiplierFromDiameter = 0.0#
            Else
                GetCdAMultiplierFromDiameter = RawValue
            End If
        End With

    End Function

    ''' <summary>
    ''' The stored multiplier is reported only when automated sizing is used anywhere and the value
    ''' is positive. In every other case the result is 1.
    ''' </summary>
    Public Property IDMultiplier() As Single
        Get
            'If there are no orifices, then the LocalDiamFt will be negative
            'so the multiplier value will be negative
            'with multiple elements of the same type in a loss element set, 
            'the only the first instance has a positive loss multiplier
            If IsAutomatedSizingUsedAny() Then
                If mvarIDMultiplierValue > 0 Then
                    IDMultiplier = mvarIDMultiplierValue
                Else
                    IDMultiplier = 1
                End If
            Else
                IDMultiplier = 1
            End If
        End Get
        Set(ByVal Value As Single)

        End Set
    End Property

    ''' <summary>
    ''' Follows the same rule as IDMultiplier, applied to the FL multiplier.
    ''' </summary>
    Public Property FLMultiplier() As Single
        Get
            'If there are no orifices, then the LocalDiamFt will be negative
            'so the multiplier value will be negative
            'with multiple elements of the same type in a loss element set, 
            'the only the first instance has a positive loss multiplier
            If IsAutomatedSizingUsedAny() Then
                If mvarFLMultiplierValue > 0 Then
                    FLMultiplier = mvarFLMultiplierValue
                Else
                    FLMultiplier = 1
                End If
            Else
                FLMultiplier = 1
            End If
        End Get
        Set(ByVal Value As Single)

        End Set
    End Property

    ''' <summary>
    ''' Follows the same rule as IDMultiplier, applied to the CdA multiplier.
    ''' </summary>
    Public ReadOnly Property CdAMultiplier() As Single
        Get
            'If there are no orifices, then the LocalDiamFt will be negative
            'so the multiplier value will be negative
            'with multiple elements of the same type in a loss element set, 
            'the only the first instance has a positive loss multiplier
            If IsAutomatedSizingUsedAny() Then
                If mvarCdAMultiplierValue > 0 Then
                    CdAMultiplier = mvarCdAMultiplierValue
                Else
                    CdAMultiplier = 1
                End If
            Else
                CdAMultiplier = 1
            End If
        End Get
    End Property

    ''' <summary>
    ''' If the table's X units are undefined, the factor is 1, and diameters are looked up in feet.
    ''' </summary>
    Public Sub SetLossMultDiamUnitFactor()

        With mvarLossMultipliers

            If UnitsExist(.XUnits) Then

                lossMultDiamUnitFactor = Convert_From_Feet(.XUnits)

            Else

                lossMultDiamUnitFactor = 1!

            End If

        End With

    End Sub

    ''' <summary>
    ''' Nothing is recalculated while LoadFlag is set. A base area type outside 0 to 5 leaves the
    ''' new area at −1.
    ''' </summary>
    Private Sub CalcBaseArea()
        If LoadFlag Then Exit Sub

        Dim iparen As Integer
        Dim ipipe As Integer
        Dim ipipe2 As Integer
        Dim NewBaseAreaSqFt As Single
        Dim OldBaseAreaSqFt As Single

        NewBaseAreaSqFt = -1.0#
        OldBaseAreaSqFt = BaseAreaSqFt

        iparen = System.Math.Abs(ParentJctIndex)
        If iparen = 0 Then Exit Sub

        Select Case mvarBaseAreaType

            Case 2

                ' Type 2 takes the entered area and converts it to square feet. Nothing is set
                ' when the units are not defined.
                If UnitsExist(mvarBaseAreaUnits) Then
                    NewBaseAreaSqFt = mvarBaseAreaValue * _
                        Convert_To_Feet_Squared(mvarBaseAreaUnits)
                End If

            Case 3

                If UnitsExist(mvarBaseAreaUnits) Then
                    ' Type 3 treats the value as a diameter: A = π/4·D². A diameter that converts
                    ' to 0.5 ft gives 0.19635 sq ft.
                    NewBaseAreaSqFt = 0.785398175 * (mvarBaseAreaValue * _
                        Convert_To_Feet(mvarBaseAreaUnits)) ^ 2
                End If

            Case 0, 4

                ' Types 0 and 4 use the first pipe's area. Type 0 takes the solver diameter and
                ' type 4 the solver-reduced one.
                ipipe2 = System.Math.Abs(JctObj(iparen).PipeNumber(1))
                ipipe = PipeIndexFromTag(ipipe2)

                If ipipe <> 0 Then
                    If mvarBaseAreaType = 0 Then
                        NewBaseAreaSqFt = PipeObj(ipipe).Area(diaChangeEnum.diaSolver)
                    ElseIf mvarBaseAreaType = 4 Then
                        NewBaseAreaSqFt = PipeObj(ipipe).Area(diaChangeEnum.diaSolverReduced)
                    End If
                End If
                ' For pipe-based types the user value and units are cleared, since the area comes
                ' from the pipe.
                mvarBaseAreaValue = 0.0!
                mvarBaseAreaUnits = "None"

            Case 1, 5

                ' Types 1 and 5 prefer the second pipe and fall back to the first when there is
                ' only one.
                If JctObj(iparen).NumberOfPipes > 1 Then
                    ipipe2 = System.Math.Abs(JctObj(iparen).PipeNumber(2))
                Else
                    ipipe2 = System.Math.Abs(JctObj(iparen).PipeNumber(1))
                End If

                ipipe = PipeIndexFromTag(ipipe2)

                If ipipe <> 0 Then
                    If mvarBaseAreaType = 1 Then
                        NewBaseAreaSqFt = PipeObj(ipipe).Area(diaChangeEnum.diaSolver)
                    ElseIf mvarBaseAreaType = 5 Then
                        NewBaseAreaSqFt = PipeObj(ipipe).Area(diaChangeEnum.diaSolverReduced)
                    End If
                End If

                mvarBaseAreaValue = 0.0!
                mvarBaseAreaUnits = "None"

        End Select

        ' The BaseAreaSqFt property is assigned only on a change, so an unchanged area does not
        ' run its setter again.
        If NewBaseAreaSqFt <> OldBaseAreaSqFt Then
            BaseAreaSqFt = NewBaseAreaSqFt
        End If

    End Sub

    ''' <summary>
    ''' PrevLineNumber −2 resets the list. Any other negative value counts the matching lines and
    ''' returns that count in PrevLineNumber. Zero or more returns the next matching line after that
    ''' index and updates PrevLineNumber, or gives 0 and "" at the end. ReturnStatus 2 matches every
    ''' line; otherwise only lines with that status (1 defined, 0 undefined) match.
    ''' </summary>
    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, _
                       ByRef ReturnStatus As Integer, _
                       ByRef DefinitionOnly As Boolean, _
                       ByRef DefinedString As String)

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim j As Integer
        Dim PrevCnt As Integer

        If PrevLineNumber = -2 Then
            mvarNumPropDefs = 0
            ' The arrays run from 0 to 15. Appends start at index 1.
            ReDim mvarPropDefString(15)
            ReDim mvarPropDefStatus(15)
            Return
        End If

        If PrevLineNumber < 0 Then
            i = 1
        Else
            i = PrevLineNumber + 1
        End If

        ' With two lines, a call with PrevLineNumber 2 starts at 3, which is past the end, so it
        ' signals completion.
        If i > mvarNumPropDefs Then
            'after the previous request was the last one
            PrevLineNumber = 0
            DefinedString = ""
            'reset the setting after making the last definition
            Return
        End If

        PrevCnt = 0
        For j = i To mvarNumPropDefs
            If mvarPropDefStatus(j) = ReturnStatus Or _
                     ReturnStatus = 2 Then
                If PrevLineNumber < 0 Then
                    PrevCnt = PrevCnt + 1
                Else
                    ' DefinitionOnly returns just the name. Otherwise " = Defined" or " =
                    ' Undefined" is added according to the line's status.
                    If DefinitionOnly Then
                        DefinedString = mvarPropDefString(j)
                    Else
                        If mvarPropDefStatus(j) = 0 Then
                            DefinedString = mvarPropDefString(j) & " = Undefined"
                        Else
                            DefinedString = mvarPropDefString(j) & " = Defined"
                        End If
                    End If
                    PrevLineNumber = j
                    Exit For
                End If
            ElseIf j = mvarNumPropDefs And PrevLineNumber >= 0 Then
                PrevLineNumber = 0
                DefinedString = ""
            End If
        Next j

        If PrevLineNumber < 0 Then
            PrevLineNumber = PrevCnt
            DefinedString = ""
        End If

    End Sub

    ''' <summary>
    ''' A check valve takes two pipes, one in and one out (one positive and one negative pipe
    ''' number); appends a "Pipe Connections" line.
    ''' </summary>
    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
        ' The signs summing to zero with the first pipe non-zero means the two pipes point
        ' opposite ways. Pipes 3 and −7 give 1 + (−1) = 0, so True; pipes 3 and 7 give 2, so
        ' False.
        JctConnectionsOK = (Parent.NumberOfPipes = 2 And System.Math.Sign(Parent.PipeNumber(1)) + System.Math.Sign(Parent.PipeNumber(2)) = 0 And Parent.PipeNumber(1) <> 0)
        If NumJctTypePipes <> Parent.NumberOfPipes Then NumJctTypePipes = Parent.NumberOfPipes

        ' The index keeps growing from wherever the list stands, so the list must first be reset
        ' with PrevLineNumber −2.
        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"
        mvarPropDefStatus(mvarNumPropDefs) = If(JctConnectionsOK, 1, 0)
    End Function

    ''' <summary>
    ''' The loss the check valve window asks for: a Cv or Kv above 0, a K not negative (an empty
    ''' box is stored as -1; the resistance curve keeps 0). Appends its line, 1 defined and 0
    ''' undefined.
    ''' </summary>
    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean
        ' LossType 0 and 7 need a positive value. Any other type also accepts 0.
        JctPropertiesOK = If(LossType = 0 Or LossType = 7, LossValueUser > 0, LossValueUser >= 0)

        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Loss Value"
        mvarPropDefStatus(mvarNumPropDefs) = If(JctPropertiesOK, 1, 0)
    End Function

    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)

        If EXE_Mode Then On Error Resume Next

        Dim I As Integer

        ' Only the saved snapshot is dropped; the current parameters are not touched.
        If ClearTempOnly Then
            'just clear for use during hydraulic solution
            mvarMDStore = Nothing
            Return
        End If

        'original on entry to Edit Model data on this joint
        'so first clear any current values on this junction - which should be
        ' the solver versions being used during the hydraulic solution
        ' that are different from the original on entry values
        ClearAllJctTypeMDParams()

        With mvarMDStore
            For I = 1 To .NumElements
                SetJctTypeMDParam(.Element(I), True)
            Next I
        End With

    End Sub

    Public Sub MakeTempJctTypeMDSettings()

        If EXE_Mode Then On Error Resume Next

        Dim I As Integer

        ' Any earlier snapshot is discarded and replaced by a copy of parameters 1 through
        ' mvarNumMDParameters.
        mvarMDStore = Nothing
        mvarMDStore = New CDynArray

        For I = 1 To mvarNumMDParameters
            mvarMDStore.AddElement(mvarMDParameters(I), -1)
        Next I

    End Sub

    Public Sub TransferMDSettings()

        If EXE_Mode Then On Error Resume Next

        Dim I As Integer

        ' The parameters are copied from the shared JCheckValve type object into a 1-based array
        ' whose slot 0 is unused.
        With AllJctTypeObj.JCheckValve
            'Startup values
            mvarNumMDParameters = .NumMDParams
            ReDim mvarMDParameters(mvarNumMDParameters)
            For I = 1 To mvarNumMDParameters
                mvarMDParameters(I) = .MDParam(I)
            Next I

        End With


    End Sub

End Class
#End Region
