Option Strict Off
Option Explicit On

Imports EGIS.ShapeFileLib

Partial Friend Class CJctCheckValve

#Region "Enums"
    Public Enum checkvalveInertiaType
        Traditional = 0
        CloseOnDeceleration = 1
        SwingCheck = 2
    End Enum

    Public Enum checkvalveOrientation
        Horizontal = 0
        Vertical = 1
        SpecifyAngle = 2
    End Enum

    Public Enum checkvalveTorqueUnits
        Empty_Value = -1
        FtLbf = 0
        NewtonMeters = 1
    End Enum
    Public Enum checkvalveSpringConstantUnits
        Empty_Value = -1
        FtLbfPerDeg = 0
        NewtonMetersPerDeg = 1
    End Enum

#End Region

#Region "Class Level Variables"

    Dim mvarDataOrigin(16) As String
    Dim mvarDataOriginDisplay(16) As String

    ''' <summary>
    ''' Two transient slots, index 0 and 1.
    ''' </summary>
    Private mvarRepeatTransient(1) As Integer
    Private mvarTransientData(1) As CRawDataSet


#End Region

#Region "Type Specific Methods"

    Private Enum jctcheckvalvelistItems
        jctcheckvalvelistSpecialCondition = 101
        jctcheckvalvelistLossType = 102
        jctcheckvalvelistLossValue = 103
        jctcheckvalvelistCurveParams = 104
        jctcheckvalvelistLossConstants = 105
        jctcheckvalvelistCdA = 106
        jctcheckvalvelistBaseArea = 107
        jctcheckvalvelistOptFlag = 108
        jctcheckvalvelistLossMultipliers = 109
        jctcheckvalvelistOptConstraint = 110
        jctcheckvalvelistCostDBDesc = 111
        jctcheckvalvelistDeltaPressure = 112
        jctcheckvalvelistFD = 113
        jctcheckvalvelistFL = 114
        jctcheckvalvelistID = 115
        jctcheckvalvelistPctValues = 116
        jctcheckvalvelistTransientSpecialCondition = 117
        jctcheckvalvelistOpenTransientData = 118
        jctcheckvalvelistCloseTransientData = 119
        jctcheckvalvelistCloseVelocity = 120
        jctcheckvalvelistRefDensity = 121
        jctcheckvalvelistAllowOpen = 122
        jctcheckvalvelistInertiaModel = 123
        jctcheckvalvelistDiskInertia = 124
        jctcheckvalvelistDistanceToCG = 125
        jctcheckvalvelistDiskArea = 126
        jctcheckvalvelistDiskWeight = 127
        jctcheckvalvelistSpringConstant = 128
        jctcheckvalvelistValveClosedSpringTorque = 129
        jctcheckvalvelistFullOpenAngle = 130
        jctcheckvalvelistFullClosedAngle = 131
        jctcheckvalvelistValveCvVsTheta = 132
        jctcheckvalvelistDynamicPerfType = 133
        jctcheckvalvelistValveOrientation = 134
    End Enum

    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
        'get data from where
        If (EXE_Mode) Then
            On Error Resume Next
        End If
        Exit Sub
        Select Case SlotNumber
            Case 1, 13 'closevel
                mvarDataOrigin(2) = ScenarioName
            Case 2 To 5 'lossvscv
                mvarDataOrigin(4) = ScenarioName
            Case 7 To 9 'velvstime
                mvarDataOrigin(5) = ScenarioName
            Case 11 To 12 'velvspos
                mvarDataOrigin(6) = ScenarioName
            Case 14 To 16 'kvsopen
                mvarDataOrigin(7) = ScenarioName
            Case 17 'vseries
                mvarDataOrigin(9) = ScenarioName
            Case 18 'qvsdp
                mvarDataOrigin(8) = ScenarioName
            Case 19 To 20 'flow vs dp
                mvarDataOrigin(10) = ScenarioName
            Case 21 'pipevel
                mvarDataOrigin(11) = ScenarioName
            Case 22 To 24 'cv vs theta
                mvarDataOrigin(12) = ScenarioName
            Case 25 'angvel
                mvarDataOrigin(13) = ScenarioName
            Case 26 'tvsOpen
                mvarDataOrigin(14) = ScenarioName
            Case 27 To 28 'tvsClose
                mvarDataOrigin(15) = ScenarioName
        End Select
    End Sub
    Private Sub Class_Initialize_Renamed()

        JctTypeName = COMPDATA.JunctionTypeText(10)

        ' A check valve joins at most two pipes.
        mvarMaxNumPipes = 2

        'Class level variables
        mvarNumMDParameters = 0
        JctTypeVerNum = 8
    End Sub


    Public Sub New()
        MyBase.New()

        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Builds a 1-based list: NumBefore common keys, then the six check valve keys, then NumAfter
    ''' common keys. With NumBefore 3 and NumAfter 2 the list holds 11 keys, the valve keys at 4 to
    ''' 9 and CommonArray(4) and (5) at 10 and 11.
    ''' </summary>
    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
        'Purpose: Set MD Defaults for Check Valves
        'Inputs:
        ' CommonArray - Array of common MD Parameters
        ' NumBefore - Number of Parameters before the CheckValve Specific Parameters
        ' NumAfter - Number of Parameters after the CheckValve Specific Parameters

        If (EXE_Mode) Then
            ' In EXE mode a failing step is skipped and the rest still run, so a short CommonArray
            ' leaves zeros instead of stopping.
            On Error Resume Next
        End If

        Dim I As Integer
        Dim NumBeforeKeys As Integer
        ' This must equal the number of valve keys assigned below, or the trailing common keys
        ' land on the wrong slots.
        NumBeforeKeys = 6

        mvarNumMDParameters = NumBefore + NumBeforeKeys + NumAfter

        ' The upper bound equals the count, so index 0 is never used.
        ReDim mvarMDParameters(mvarNumMDParameters)

        For I = 1 To NumBefore
            mvarMDParameters(I) = CommonArray(I)
        Next

        mvarMDParameters(NumBefore + 1) = CInt(jctcheckvalvelistItems.jctcheckvalvelistSpecialCondition)
        mvarMDParameters(NumBefore + 2) = CInt(jctcheckvalvelistItems.jctcheckvalvelistCdA)
        mvarMDParameters(NumBefore + 3) = CInt(jctcheckvalvelistItems.jctcheckvalvelistLossType)
        mvarMDParameters(NumBefore + 4) = CInt(jctcheckvalvelistItems.jctcheckvalvelistLossValue)
        mvarMDParameters(NumBefore + 5) = CInt(jctcheckvalvelistItems.jctcheckvalvelistCurveParams)
        mvarMDParameters(NumBefore + 6) = CInt(jctcheckvalvelistItems.jctcheckvalvelistLossConstants)

        For I = 1 To NumAfter
            mvarMDParameters(NumBefore + NumBeforeKeys + I) = CommonArray(NumBefore + I)
        Next

    End Sub

    Public Sub ClearAllJctTypeMDParams()
        If (EXE_Mode) Then
            On Error Resume Next
        End If

        mvarNumMDParameters = 0
        ' The count is zero but a small array is kept.
        ReDim mvarMDParameters(1)
    End Sub

    ''' <summary>
    ''' Index must be 0 or 1.
    ''' </summary>
    Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)

        'This is a temporary fix that makes it seem like the class level object was
        'destroyed but in reality it doesn't really kill the object but at least we have
        'all its data fields blank

        If TerminateObject Then
            mvarTransientData(Index) = Nothing
        Else

            ' After a call with TerminateObject set, this slot is Nothing and clearing it again
            ' fails here.
            With mvarTransientData(Index)
                .ClearAllXYData()
                .ResetNumYGroups(1)
                ' X units go back to the preferred setting and Y units to None, so the set reads
                ' as empty.
                .XUnits = COMPDATA.ParameterData.PreferredUnits(24)
                .YUnits(1) = "None"
            End With
        End If
    End Sub

    ''' <summary>
    ''' Apply this only once per value: an old 106 becomes 112, and a 112 fed back in becomes 120.
    ''' Values not listed pass through unchanged.
    ''' </summary>
    Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer
        'Purpose: Return the current item if this check valve parameter from VCR 3 project files

        Select Case OldI4Param
            Case 107
                ConvertI4MDParam = 107
            Case 106
                ConvertI4MDParam = 112
            Case 108
                ConvertI4MDParam = 116
            Case 109
                ConvertI4MDParam = 117
            Case 110
                ConvertI4MDParam = 118
            Case 111
                ConvertI4MDParam = 119
            Case 112
                ConvertI4MDParam = 120
            Case Else
                ConvertI4MDParam = OldI4Param
        End Select
    End Function


    Private Sub Class_Terminate_Renamed()

        'Dispose of global objects
        mvarMDStore = Nothing

    End Sub


    ''' <summary>
    ''' Both unit enums use -1, 0 and 1, so either one maps here. A value not listed returns
    ''' Nothing.
    ''' </summary>
    Public Function GetSpringConstantUnitsValue(ByVal UnitIndex As checkvalveTorqueUnits) As String
        Select Case UnitIndex
            Case checkvalveTorqueUnits.Empty_Value
                GetSpringConstantUnitsValue = "None"
            Case checkvalveTorqueUnits.FtLbf
                GetSpringConstantUnitsValue = "lbf-ft/deg"
            Case checkvalveTorqueUnits.NewtonMeters
                GetSpringConstantUnitsValue = "N-m/deg"
        End Select
        Return GetSpringConstantUnitsValue
    End Function

    Public Function GetTorqueUnitsValue(ByVal UnitIndex As checkvalveTorqueUnits) As String
        Select Case UnitIndex
            Case checkvalveTorqueUnits.Empty_Value
                GetTorqueUnitsValue = "None"
            Case checkvalveTorqueUnits.FtLbf
                GetTorqueUnitsValue = "lbf-ft"
            Case checkvalveTorqueUnits.NewtonMeters
                GetTorqueUnitsValue = "N-m"
        End Select
        Return GetTorqueUnitsValue
    End Function

    Public Sub ClearAllValveCvData(Optional ByRef TerminateObject As Boolean = False)

        'This is a temporary fix that makes it seem like the class level object was
        'destroyed but in reality it doesn't really kill the object but at least we have
        'all its data fields blank

        If TerminateObject Then
            mvarValveLossVsTheta = Nothing
        Else

            With mvarValveLossVsTheta
                .ClearAllXYData()
                .ResetNumYGroups(1)
                .XUnits = "None"
                .YUnits(1) = "None"
            End With
        End If
    End Sub

    Public Sub AddValveCvData(ByRef Theta As Single, ByRef Cv As Single)
        Dim DataIndex As Integer

        If (EXE_Mode) Then
            On Error Resume Next
        End If

        'Add a X Y data pair to a transient data set
        With mvarValveLossVsTheta
            DataIndex = .AddXYData(Theta, Cv, 1, -2, False)
        End With

    End Sub

    ''' <summary>
    ''' Returns the constants of the straight line through the two Cv-versus-angle points around
    ''' Theta, after scaling Cv by the junction's DesignFactor.
    ''' </summary>
    Public Sub GetCvThetaLineConstants(ByRef JctIndex As Integer, ByVal Theta As Single, ByRef CvA As Single, ByRef CvB As Single)

        Dim CvLine1 As Single, CvLine2 As Single
        Dim ThetaLine1 As Single, ThetaLine2 As Single
        Dim K As Integer, I As Integer
        Dim RawSet As CRawDataSet
        '
        'We need to get lines around the point we are interested in getting the constants for
        'Get the line close to the point now
        '
        RawSet = ValveCvVsTheta
        ' At or below zero the line through the first two points is used, and past the last angle
        ' the line through the last two, so Theta outside the table is extrapolated. The table
        ' needs at least two points.
        If Theta <= 0 Then
            CvLine1 = RawSet.YValueSolverUnits(1, 1)
            CvLine2 = RawSet.YValueSolverUnits(2, 1)
            ThetaLine1 = RawSet.XValueSolverUnits(1)
            ThetaLine2 = RawSet.XValueSolverUnits(2)
        ElseIf Theta >= RawSet.XValueSolverUnits(RawSet.NumDataPoints) Then
            CvLine1 = RawSet.YValueSolverUnits(RawSet.NumDataPoints - 1, 1)
            CvLine2 = RawSet.YValueSolverUnits(RawSet.NumDataPoints, 1)
            ThetaLine1 = RawSet.XValueSolverUnits(RawSet.NumDataPoints - 1)
            ThetaLine2 = RawSet.XValueSolverUnits(RawSet.NumDataPoints)
        Else
            'Search through each value until get brackets on velocity value
            For I = 1 To RawSet.NumDataPoints - 1
                'get data on each side of the point
                CvLine1 = RawSet.YValueSolverUnits(I, 1)
                CvLine2 = RawSet.YValueSolverUnits(I + 1, 1)
                ThetaLine1 = RawSet.XValueSolverUnits(I)
                ThetaLine2 = RawSet.XValueSolverUnits(I + 1)
                If Theta <= ThetaLine2 Then
                    'Bracket points 
                    Exit For
                End If
            Next
        End If
        ' This clears only the local reference; ValveCvVsTheta keeps its data.
        RawSet = Nothing
        'CvA for short on cv at degrees closed theta
        'CvB for YIntercept to this line for Theta
        CvLine1 = CvLine1 / (JctObj(JctIndex).DesignFactor) ^ 0.5
        CvLine2 = CvLine2 / (JctObj(JctIndex).DesignFactor) ^ 0.5
        ' Arguments run first point, then second point, then CvB before CvA; swapping the last two
        ' swaps the returned constants.
        CommonNumbers.GetStraightLineEqn(ThetaLine1, CvLine1, ThetaLine2, CvLine2, CvB, CvA)

    End Sub

    Public Sub GetThetaCvLineConstants_DEAD(ByRef JctIndex As Integer, ByRef Cv As Double, ByRef CvA As Double, ByRef CvB As Double)
        '
        'ThetaA is SLOPE
        'ThetaB is YINTERCEPT
        '
        Dim CvLine1 As Double
        Dim CvLine2 As Double
        Dim ThetaLine1 As Double
        Dim ThetaLine2 As Double
        Dim K As Integer, I As Integer
        Dim JctSpecificSet As Boolean
        '
        'We need to get lines around the point we are interested in getting the constants for
        'We have cv scale up or down by Designfactor.
        'Get the line close to the point now

    End Sub
#End Region

End Class
