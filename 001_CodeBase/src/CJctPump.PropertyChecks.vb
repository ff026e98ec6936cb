' Validates a pump junction's input data and builds a per-item checklist of what is defined and
' what is missing. JctPropertiesOK appends one entry per required property to mvarPropDefString
' and mvarPropDefStatus, where status 1 means the item is complete and 0 means it is not. The
' method never resets mvarNumPropDefs and increments it before each write, so the caller must set
' up the counter and arrays first. It keeps checking after a failure so that the list stays
' complete. SteadyTransientConsistent separately checks that repeating transient data end on the
' value they start with, and builds a message for the caller.
Partial Friend Class CJctPump

    'Pump Library Data

    'Properties Status Variables and Strings

    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean
        Dim TestCondition As Boolean
        Dim index As Integer
        Dim DataSetIndex As Integer

        ' Each failed check sets this to False and no later check sets it back to True, so a
        ' single failure decides the result.
        JctPropertiesOK = True

        ' PumpType selects which performance data must be present; a value outside 0 to 5 adds no
        ' entry in this block.
        Select Case PumpType
            Case 0 'Compressor/Fan
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Compressor/Fan Curve"
                TestCondition = False
                ' When CurrentConfig is outside 1 to NumConfigs, for example when NumConfigs is 0,
                ' TestCondition stays False and the curve entry fails.
                If CurrentConfig > 0 And CurrentConfig <= NumConfigs Then
                    With mvarPumpConfig(CurrentConfig)
                        ' Fit type 2 reads a raw data set by file name and needs more than one
                        ' point in it; if the data set is not found (index 0 or less), the entry
                        ' passes only when AllowExtendedResults is set.
                        If .CurveFitType = 2 Then
                            DataSetIndex = COMPDATA.RawDataManager.GetDataSetIndex(.RawDataFileName)
                            If DataSetIndex > 0 Then
                                If COMPDATA.RawDataManager.RawDataSet(DataSetIndex).NumDataPoints > 1 Then
                                    TestCondition = True
                                End If
                            ElseIf AllowExtendedResults Then
                                TestCondition = True
                            End If
                        Else
                            ' For other fit types, any nonzero constant is enough: constants 0, 0,
                            ' 3 pass when index 2 is reached, and all-zero constants fail.
                            For index = 0 To .NumCurveFitConsts - 1
                                If .CurveFitConstant(index) <> 0 Then
                                    TestCondition = True
                                    Exit For
                                End If
                            Next index
                        End If
                    End With
                End If
                If TestCondition = False Then
                    JctPropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If

                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Reference Density"
                ' NoCorrection and WaterAtSTP need no further data; UserSpecified needs a positive
                ' value and recognised units.
                Select Case RefDensityType
                    Case refdensityEnum.NoCorrection
                        mvarPropDefStatus(mvarNumPropDefs) = 1
                    Case refdensityEnum.WaterAtSTP
                        mvarPropDefStatus(mvarNumPropDefs) = 1
                    Case refdensityEnum.UserSpecified
                        If RefDensityUserValue <= 0 Or Not UnitsExist(RefDensityUserUnits) Then
                            JctPropertiesOK = False
                            mvarPropDefStatus(mvarNumPropDefs) = 0
                        Else
                            mvarPropDefStatus(mvarNumPropDefs) = 1
                        End If
                End Select

                ' The setpoint entry is only added when a control type is set, and only its units
                ' are checked here, not its value.
                If mvarControlType > 0 Then
                    mvarNumPropDefs = mvarNumPropDefs + 1
                    mvarPropDefString(mvarNumPropDefs) = "Control Setpoint"
                    If Not UnitsExist(ControlUnits) Then
                        JctPropertiesOK = False
                        mvarPropDefStatus(mvarNumPropDefs) = 0
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = 1
                    End If
                End If
            Case 1, 2 'Fixed Flow
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Fixed Flow"
                ' Fixed flow needs recognised units and a nonzero value, so a negative value
                ' passes this check.
                If Not UnitsExist(DesignFlowHeadUnits) Or DesignFlowHead = 0 Then
                    JctPropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If
            Case 3, 4 'Fixed HGL or Pressure Dif
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Fixed Pressure/Head Rise"
                If Not UnitsExist(DesignFlowHeadUnits) Or DesignFlowHead = 0 Then
                    JctPropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If

            Case 5
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Fixed Compression Ratio"
                ' A compression ratio carries no units, so only the value is checked, and unlike
                ' the flow and head cases it must be strictly positive.
                If DesignFlowHead <= 0 Then
                    JctPropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If

        End Select

        ' Both the pressure and temperature checks for a submerged pump share this one entry.
        If SubmergedPump <> 0 Then
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Submerged Pump Data"
            If Not UnitsExist(SubmergedPumpPressureUnits) Then
                JctPropertiesOK = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
            If OUTPUT.IsHeatTransferModeled Then
                ' Testing the entry's status carries an earlier pressure-units failure forward, so
                ' a valid temperature unit cannot turn the entry back to 1.
                If Not UnitsExist(SubmergedPumpTemperatureUnits) Or mvarPropDefStatus(mvarNumPropDefs) = 0 Then
                    JctPropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If
            End If
        End If

        ' Models 1 to 6 check event values; AbsoluteTime of 1 or more checks the first event and 2
        ' or more also the second. Only events whose parameter type, looked up through
        ' EventParameterType, is 2 or less get a units check.
        Select Case TransientModel
            Case 1, 2, 3, 4, 5, 6
                If AbsoluteTime >= 1 And EventParameterType(EventParameter(0)) <= 2 Then
                    ' A single event gets the plain label; when there are two, the labels are
                    ' numbered so that the entries can be told apart.
                    If AbsoluteTime = 1 Then
                        mvarNumPropDefs = mvarNumPropDefs + 1
                        mvarPropDefString(mvarNumPropDefs) = "Event Value"
                    Else
                        mvarNumPropDefs = mvarNumPropDefs + 1
                        mvarPropDefString(mvarNumPropDefs) = "First Event Value"
                    End If
                    If Not UnitsExist(EventValueUnits(0)) Then
                        JctPropertiesOK = False
                        mvarPropDefStatus(mvarNumPropDefs) = 0
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = 1
                    End If
                End If

                If AbsoluteTime >= 2 And EventParameterType(EventParameter(1)) <= 2 Then
                    mvarNumPropDefs = mvarNumPropDefs + 1
                    mvarPropDefString(mvarNumPropDefs) = "Second Event Value"
                    If Not UnitsExist(EventValueUnits(1)) Then
                        JctPropertiesOK = False
                        mvarPropDefStatus(mvarNumPropDefs) = 0
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = 1
                    End If
                End If
        End Select

        ' Models 1 and 4 also need speed data in TransientData(0); any point count of 1 or more
        ' passes.
        If TransientModel = 1 Or TransientModel = 4 Then
            'check for Transient Data
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Transient Pump Speed"
            If TransientData(0).NumDataPoints <= 0 Then
                JctPropertiesOK = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If

        ' For methods 1 and 2 an impeller size entry is added in three cases: the size is linked,
        ' there are no configurations, or the current configuration lacks impeller diameter units.
        ' When none of these holds, no impeller entry is added.
        Select Case SlurryDerateMethod
            Case 1, 2 'affinity law, rules of thumb
                If SlurryDerateImpellerLink = 1 Then
                    mvarNumPropDefs = mvarNumPropDefs + 1
                    mvarPropDefString(mvarNumPropDefs) = "Slurry De-Rating Impeller Size"
                    If Not UnitsExist(SlurryDerateImpellerSizeUnits) Or SlurryDerateImpellerSize = 0 Then
                        JctPropertiesOK = False
                        mvarPropDefStatus(mvarNumPropDefs) = 0
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = 1
                    End If
                ElseIf NumConfigs = 0 Then
                    mvarNumPropDefs = mvarNumPropDefs + 1
                    ' The labels differ only to tell the user which pump curve option supplies the
                    ' missing size; all three branches apply the same size and units test.
                    mvarPropDefString(mvarNumPropDefs) = "Slurry De-Rating Impeller Size (Need to Use Add Pump Curve With Multiple Configurations Option)"
                    If Not UnitsExist(SlurryDerateImpellerSizeUnits) Or SlurryDerateImpellerSize = 0 Then
                        JctPropertiesOK = False
                        mvarPropDefStatus(mvarNumPropDefs) = 0
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = 1
                    End If
                ElseIf Not UnitsExist(mvarPumpConfig(CurrentConfig).ImpellerDiaUnits) Then
                    mvarNumPropDefs = mvarNumPropDefs + 1
                    mvarPropDefString(mvarNumPropDefs) = "Slurry De-Rating Impeller Size (Need to Use Pump Curve Multiple Configuration Option and Add Impeller Size)"
                    If Not UnitsExist(SlurryDerateImpellerSizeUnits) Or SlurryDerateImpellerSize = 0 Then
                        JctPropertiesOK = False
                        mvarPropDefStatus(mvarNumPropDefs) = 0
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = 1
                    End If
                End If
                ' The efficiency entry is always added for methods 1 and 2. With type 1 the factor
                ' must be in the range (0, 1]: 0.85 passes, while 0 or 1.2 fails. Other types pass
                ' without a check.
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Slurry Efficiency De-Rating"
                If SlurryEffDeratingType = 1 Then
                    If SlurryEffDeratingValue > 0 And SlurryEffDeratingValue <= 1 Then
                        mvarPropDefStatus(mvarNumPropDefs) = 1
                    Else
                        JctPropertiesOK = False
                        mvarPropDefStatus(mvarNumPropDefs) = 0
                    End If
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If
            Case 3
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "User Defined De-Rating Factors"
                ' The head and flow factors must be positive, while the efficiency factor may be
                ' zero but not negative.
                If UserPumpCH <= 0 Or UserPumpCQ <= 0 Or UserPumpCE < 0 Then
                    JctPropertiesOK = False
                    mvarPropDefStatus(mvarNumPropDefs) = 0
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = 1
                End If
        End Select

        ' Returns the value built up in the function name, which is False if any entry above
        ' failed.
        Return JctPropertiesOK

    End Function

    ''' <summary>
    ''' Checks the transient data against its repeat settings: a repeated transient must end on
    ''' the value it starts with. Returns True with ErrorMessage untouched when there are no data
    ''' points, the analysis is steady or a special condition is set.
    ''' </summary>
    Public Function SteadyTransientConsistent(ByRef ParentObj As CJctCommon, ByRef ErrorMessage As String) As Boolean
        Dim vOrg, vLastPt As Single
        Dim InconsistentData As Boolean

        SteadyTransientConsistent = True
        If TransientData(0).NumDataPoints = 0 Then Exit Function
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then Exit Function
        If TransientSpecialCondition <> 0 Then Exit Function

        ' The message is cleared only after the early exits, so a check that gets this far and
        ' passes returns an empty string.
        ErrorMessage = ""
        ' Only one transient is examined: if the first repeats, the second is not checked even
        ' when it also repeats, and the second is checked only when AbsoluteTime is 2 or more.
        If RepeatTransient(0) Then
            ' Points are indexed from 1, so the first value is at 1 and the last at NumDataPoints,
            ' both read from column 1.
            vOrg = TransientData(0).YValue(1, 1)
            vLastPt = TransientData(0).YValue(TransientData(0).NumDataPoints, 1)
            ' The comparison is done by NearRealNumbers with a 0.99999 argument, and any pair it
            ' rejects marks the data as inconsistent.
            If NearRealNumbers(vOrg, vLastPt, 0.99999) = False Then
                InconsistentData = True
                ErrorMessage = "The first transient is specified to repeat, but the first and last data points are different."
            End If
        ElseIf RepeatTransient(1) And AbsoluteTime >= 2 Then
            vOrg = TransientData(1).YValue(1, 1)
            vLastPt = TransientData(1).YValue(TransientData(1).NumDataPoints, 1)
            If NearRealNumbers(vOrg, vLastPt, 0.99999) = False Then
                InconsistentData = True
                ErrorMessage = "The second transient is specified to repeat, but the first and last data points are different."
            End If
        End If
        ' A blank line is added, then the two values of whichever transient failed, formatted with
        ' FormatStandard, so the user sees the mismatch.
        If InconsistentData Then
            ErrorMessage = ErrorMessage & vbCrLf
            ErrorMessage = ErrorMessage & vbCrLf & "The first data point is " & FormatStandard(vOrg, True) & "."
            ErrorMessage = ErrorMessage & vbCrLf & "The last data point is " & FormatStandard(vLastPt, True) & "."
        End If

        SteadyTransientConsistent = Not InconsistentData
    End Function

End Class
