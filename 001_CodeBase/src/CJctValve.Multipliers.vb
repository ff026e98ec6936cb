' Holds the valve junction's per-diameter loss multiplier series, the CdA, FL and ID multipliers
' used in sizing, and the solver-side percent-open and XT values. The multiplier getters give 1.0
' unless automated sizing is used and a positive stored value exists. Setting OpenPctSolver for
' the table-driven loss types reads the loss value and XT from the percent-open table, then
' refreshes the loss factor at the solver diameter. XTUser writes both the user and solver XT, so
' a later OpenPctSolver set changes only the solver copy. ConvertI4MDParam renumbers older
' parameter codes.
Option Strict Off

Partial Friend Class CJctValve

    '-----------------------------------------------------------
    'local variable(s) to hold property value(s)

    'local variable(s) to hold property value(s)

    'local variable(s) to hold property value(s)



    ' Loss types of the valve whose loss value comes from the percent-open table when
    ' CvKvFromTable is set: the Cv (0) and Kv (7) types.
    Private Enum GMValvLossType
        Control_valve = 0
        PID = 7
    End Enum

    ''' <summary>
    ''' Item codes run without gaps from 101 to 137.
    ''' </summary>
    Private Enum jctvalvelistItems
        jctvalvelistSpecialCondition = 101
        jctvalvelistLossType = 102
        jctvalvelistLossValue = 103
        jctvalvelistCurveParams = 104
        jctvalvelistLossConstants = 105
        jctvalvelistExitType = 106
        jctvalvelistExitPressure = 107
        jctvalvelistExitTemperature = 108
        jctvalvelistCdA = 109
        jctvalvelistBaseArea = 110
        jctvalvelistValveSource = 111
        jctvalvelistOptFlag = 112
        jctvalvelistOptConstraint = 113
        jctvalvelistLossMultipliers = 114
        jctvalvelistCostDBDesc = 115
        jctvalvelistFirstTransientData = 116 'added 3/16/2006
        jctvalvelistSecondTransientData = 117 'added 3/16/2006
        jctvalvelistPctValues = 118 'added 3/16/2006
        jctvalvelistTransientSpecialCondition = 119 'added 3/17/2006
        jctvalvelistRepeatTransient = 120
        jctvalvelistAbsoluteTime = 121
        jctvalvelistFirstEvent = 122
        jctvalvelistSecondEvent = 123

        'added here to keep the paste special code from blowing up
        jctvalvelistCvKvSource = 124
        jctvalvelistOpenPct = 125
        jctvalvelistOpenPctValue = 126
        jctvalvelistFD = 127
        jctvalvelistFL = 128
        jctvalvelistID = 129
        jctvalvelistXT = 130
        jctvalvelistGrove = 131
        jctvalvelistRedPort = 132
        jctvalvelistRefDensity = 133

        'per email 2/4/2009
        jctvalvelistDarby3KLossType = 134
        jctvalvelistLossValue2 = 135
        jctvalvelistLossValue3 = 136
        jctvalvelistEquivLengthLossType = 137

    End Enum

    ''' <summary>
    ''' Members take implicit values from 0, so EndOflist equals 19, the count of port types listed
    ''' before it.
    ''' </summary>
    Enum RedPortTypeEnum
        GateValve_Type1
        GateValve_Type2
        GlobeValve_Type1
        GlobeValve_Type2
        AngleValve_Type1
        AngleValve_Type2
        AngleValve_Type3
        LiftCheckValve_Type1
        LiftCheckValve_Type2
        StopCheckValve_Type1
        StopCheckValve_Type2
        StopCheckValve_Type3
        StopCheckValve_Type4
        StopCheckValve_Type5
        StopCheckValve_Type6
        BallValve
        PlugValve_Type1
        PlugValve_Type2
        PlugValve_Type3
        EndOflist 'this must remain at the end of this list
    End Enum

    ''' <summary>
    ''' Stores eight values at one diameter, one in each of series 1 through 8 of
    ''' mvarLossMultipliers. Defaults of 1.0 for FL and ID multiplier and actual FL, with 0.0 for
    ''' actual ID, let callers pass only the loss and CdA data.
    ''' </summary>
    Public Sub AddLossMultiplier_Arrow(ByVal Diam As Single, ByVal Multiplier As Single, ByVal LossActual As Single, ByVal CdAMultiplier As Single, ByVal CdAActual As Single, Optional ByVal FLMultiplier As Single = 1.0, Optional ByVal FLActual As Single = 1.0, Optional ByVal IDMultiplier As Single = 1.0, Optional ByVal IDActual As Single = 0.0)
        ' In EXE_Mode a failing AddXYData is skipped and the remaining series are still added.
        If EXE_Mode Then On Error Resume Next
        Dim seriesnum As Integer
        With mvarLossMultipliers
            ' The first call passes -2 and each later call passes in the number the previous call
            ' returned, so the eight calls must stay in this order and the series indexes 1 to 8
            ' fix where each value is stored.
            seriesnum = .AddXYData(Diam, Multiplier, 1, -2, False)
            seriesnum = .AddXYData(Diam, LossActual, 2, seriesnum, False)
            seriesnum = .AddXYData(Diam, CdAMultiplier, 3, seriesnum, False)
            seriesnum = .AddXYData(Diam, CdAActual, 4, seriesnum, False)
            'add cases for FL data (6/19/2007)
            seriesnum = .AddXYData(Diam, FLMultiplier, 5, seriesnum, False)
            seriesnum = .AddXYData(Diam, FLActual, 6, seriesnum, False)
            'add cases for ID data (April 30, 2013)
            seriesnum = .AddXYData(Diam, IDMultiplier, 7, seriesnum, False)
            seriesnum = .AddXYData(Diam, IDActual, 8, seriesnum, False)
        End With

    End Sub

    ''' <summary>
    ''' Falls back to 1.0 when automated sizing is not used or the stored value is zero or negative;
    ''' for example a stored 0.8 with sizing on gives 0.8, while a stored 0 gives 1.0.
    ''' </summary>
    Public ReadOnly Property CdAMultiplier() As Single
        Get
            If IsAutomatedSizingUsedAny() Then
                If mvarCdAMultiplierValue > 0 Then
                    CdAMultiplier = mvarCdAMultiplierValue
                Else
                    CdAMultiplier = 1.0
                End If
            Else
                CdAMultiplier = 1.0
            End If
        End Get

    End Property

    ''' <summary>
    ''' Follows the same fallback rule as CdAMultiplier, using the stored FL value.
    ''' </summary>
    Public Property FLMultiplier() As Single
        Get
            If IsAutomatedSizingUsedAny() Then
                If mvarFLMultiplierValue > 0 Then
                    FLMultiplier = mvarFLMultiplierValue
                Else
                    FLMultiplier = 1.0
                End If
            Else
                FLMultiplier = 1.0
            End If
        End Get
        Set(ByVal Value As Single)


        End Set

    End Property

    ''' <summary>
    ''' Follows the same fallback rule as CdAMultiplier, using the stored ID value.
    ''' </summary>
    Public Property IDMultiplier() As Single
        Get
            If IsAutomatedSizingUsedAny() Then
                If mvarIDMultiplierValue > 0 Then
                    IDMultiplier = mvarIDMultiplierValue
                Else
                    IDMultiplier = 1.0
                End If
            Else
                IDMultiplier = 1.0
            End If
        End Get
        Set(ByVal Value As Single)


        End Set

    End Property

    ''' <summary>
    ''' The stored percent open changes on every set, but the loss value and XT are recomputed only
    ''' for the two table-driven loss types with CvKvFromTable equal to 1; otherwise they keep their
    ''' previous solver values.
    ''' </summary>
    Public Property OpenPctSolver() As Single
        Get
            'returns the solver value for percent open
            OpenPctSolver = mvarOpenPctSolver
        End Get
        Set(ByVal Value As Single)
            'stores the solver value for percent open
            'performs all backcalculations based on new value

            'update local value
            mvarOpenPctSolver = Value
            'recalc kv
            If LossType = GMValvLossType.Control_valve Or LossType = GMValvLossType.PID Then

                ' The loss value comes from table column 1 and XT from column 3, both interpolated
                ' at the new percent open, and UpdateLossFactor is called only after both are
                ' refreshed.
                If Me.CvKvFromTable = 1 Then
                    'this needs to happen only when CvKv come from the lookup table(!)
                    'correction for V5.5.11, TR 6357
                    mvarSolverLossValue = mvarOpenPctInfo.GetInterpolatedValue(mvarOpenPctSolver, 1, True, False, 0)

                    'recalc K because that's the table value
                    mvarXTSolver = mvarOpenPctInfo.GetInterpolatedValue(mvarOpenPctSolver, 3, True, False, 0)

                    UpdateLossFactor(GlobalMod.diaChangeEnum.diaSolver)
                End If
            End If

        End Set
    End Property
    '-----------------------------------------------------------------------------
    ' Premise: 8
    ' Entity: CJctValve
    ' Method: XT
    Public Property XT(Optional diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            ' Reduced diameter kinds read the same copy as their plain kinds; any other
            ' diaChangeType matches no case and returns 0.
            Select Case diaChangeType
                Case GlobalMod.diaChangeEnum.diaInput, GlobalMod.diaChangeEnum.diaInputReduced
                    XT = mvarXTUser
                Case GlobalMod.diaChangeEnum.diaSolver, GlobalMod.diaChangeEnum.diaSolverReduced
                    XT = mvarXTSolver
            End Select
        End Get
        Set(ByVal Value As Single)


        End Set
    End Property

    Public Property XTUser() As Single
        Get
            XTUser = mvarXTUser
        End Get
        Set(ByVal Value As Single)
            ' Overwriting the solver copy as well makes the solver start from the user's XT until
            ' a table-driven OpenPctSolver set replaces it.
            mvarXTUser = Value
            mvarXTSolver = mvarXTUser
        End Set
    End Property

    ''' <summary>
    ''' Old codes 110 to 117 move up by 6, 119 to 121 move up by 5, 108 and 109 move up by 2, and
    ''' 118 moves to 131; for example 113 becomes 119.
    ''' </summary>
    Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer
        Select Case OldI4Param
            Case Is = 108 'MassFlow
                ConvertI4MDParam = 110
            Case Is = 109 'VolumeFlow
                ConvertI4MDParam = 111
            Case Is = 110 'Temp
                ConvertI4MDParam = 116
            Case Is = 111 'Specvol
                ConvertI4MDParam = 117
            Case Is = 112 'D
                ConvertI4MDParam = 118
            Case Is = 113 'V
                ConvertI4MDParam = 119
            Case Is = 114 'IH
                ConvertI4MDParam = 120
            Case Is = 115 'ReD
                ConvertI4MDParam = 121
            Case Is = 116 'Mach
                ConvertI4MDParam = 122
            Case Is = 117 'DP
                ConvertI4MDParam = 123
            Case Is = 119 'BTU
                ConvertI4MDParam = 124
            Case Is = 120 'Super
                ConvertI4MDParam = 125
            Case Is = 121 'Tuning
                ConvertI4MDParam = 126
            Case Is = 118 'Lcond
                ConvertI4MDParam = 131
            ' Any code not listed, including all below 108 or above 121, is returned unchanged.
            Case Else
                ConvertI4MDParam = OldI4Param
        End Select
    End Function
End Class
