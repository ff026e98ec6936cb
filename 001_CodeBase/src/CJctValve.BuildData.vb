Option Strict Off
Option Explicit On

Partial Friend Class CJctValve

    '================================================/
    '=== ROUTINE: BuildJctTypeData                 ===/
    ' This routine will construct the junction type data for saving or copying.
    '================================================/
    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
        ' In EXE_Mode a failing statement is skipped and building continues, so the returned
        ' record can lack fields.
        If EXE_Mode Then On Error Resume Next

        'This might be faster using a string array at this level
        Dim strData As String = ""
        Dim i As Integer

        'We shouldn't add a newline to the front of the data in case other data will already be defined

        strData = strData & "," & CDecimalWrite(ToSTR(ExitType))
        strData = strData & "," & CDecimalWrite(ToSTR(LossType))
        strData = strData & "," & CDecimalWrite(ToSTR(PressureType))
        strData = strData & "," & Trim(PressureUnits)
        strData = strData & "," & CDecimalWrite(ToSTR(FlowType))
        strData = strData & "," & Trim(FlowUnits)
        strData = strData & "," & CDecimalWrite(ToSTR(MaxGraphX))
        strData = strData & "," & CDecimalWrite(ToSTR(CurveFitType))
        ' The count is written before the constants so a reader knows how many follow. A count of
        ' 0 writes no constants, and mvarCurveFitConstant must hold at least this many entries.
        strData = strData & "," & CDecimalWrite(ToSTR(NumCurveFitConsts))
        '   Output only NumCurveFitConsts even though there are 6 possible values
        For i = 0 To NumCurveFitConsts - 1 Step 1
            strData = strData & "," & CDecimalWrite(ToSTR(mvarCurveFitConstant(i)))
        Next i
        strData = strData & "," & CDecimalWrite(ToSTR(BackPressureType))
        strData = strData & "," & CDecimalWrite(ToSTR(BackPressure))
        strData = strData & "," & Trim(BackPressureUnits)
        strData = strData & "," & CDecimalWrite(ToSTR(BackTemperature))
        strData = strData & "," & Trim(BackTemperatureUnits)
        strData = strData & "," & CDecimalWrite(ToSTR(RestrictedArea))
        strData = strData & "," & Trim(RestrictedAreaUnits)
        strData = strData & "," & CDecimalWrite(ToSTR(mvarUserLossValue))
        strData = strData & "," & CDecimalWrite(ToSTR(mvarBaseAreaType))
        strData = strData & "," & CDecimalWrite(ToSTR(mvarBaseAreaValue))
        strData = strData & "," & Trim(mvarBaseAreaUnits)
        strData = strData & "," & CDecimalWrite(ToSTR(SpecialLossType))
        strData = strData & "," & CDecimalWrite(ToSTR(ValveSource))
        strData = strData & "," & CDecimalWrite(ToSTR(AddLossID))
        strData = strData & "," & mvarLossMultipliers.BuildDataSetData(True)

        ' When CustomJctDataOnly is True, the optimization, cost and transient sections below are
        ' omitted entirely. Every later field then sits at an earlier position, so a reader must
        ' know which form it was given.
        If Not CustomJctDataOnly Then

            strData = strData & "," & CDecimalWrite(ToSTR(mvarOptimizeFlag))
            strData = strData & "," & CDecimalWrite(ToSTR(mvarNumConstraints))
            ' Constraint names are read from index 1 upward, so index 0 is never written. A count
            ' of 0 writes no names.
            For i = 1 To mvarNumConstraints Step 1
                strData = strData & "," & RemoveFluidComma(mvarConstraintName(i), "", True)
            Next i

            strData = strData & "," & RemoveFluidComma(JctCostDBDesc, "", True)

        End If

        If Not CustomJctDataOnly Then

            strData = strData & "," & CDecimalWrite(ToSTR(PctDependentValues))
            strData = strData & "," & CDecimalWrite(ToSTR(TransientSpecialCondition))
            strData = strData & "," & CDecimalWrite(ToSTR(mvarRepeatTransient(0)))
            strData = strData & "," & CDecimalWrite(ToSTR(mvarRepeatTransient(1)))
            strData = strData & "," & CDecimalWrite(ToSTR(AbsoluteTime))
            ' Exactly two events are written, each as eight fields in this order, so the event
            ' arrays need elements 0 and 1.
            For i = 0 To 1 Step 1
                strData = strData & "," & CDecimalWrite(ToSTR(mvarEventParameter(i)))
                strData = strData & "," & CDecimalWrite(ToSTR(mvarEventOperator(i)))
                strData = strData & "," & CDecimalWrite(ToSTR(mvarEventValue(i)))
                strData = strData & "," & Trim(mvarEventValueUnits(i))
                strData = strData & "," & CDecimalWrite(ToSTR(mvarEventFirstLocation(i)))
                strData = strData & "," & CDecimalWrite(ToSTR(mvarEventFirstObject(i)))
                strData = strData & "," & CDecimalWrite(ToSTR(mvarEventSecondLocation(i)))
                strData = strData & "," & CDecimalWrite(ToSTR(mvarEventSecondObject(i)))
            Next i
            ' Both transient data sets must exist, because each one is written in full by its own
            ' BuildDataSetData.
            strData = strData & "," & mvarTransientData(0).BuildDataSetData(True)
            strData = strData & "," & mvarTransientData(1).BuildDataSetData(True)

        End If

        'At end of strData for QA testing
        strData = strData & "," & CDecimalWrite(ToSTR(CvKvFromTable))
        strData = strData & "," & CDecimalWrite(ToSTR(PctOpen))
        strData = strData & "," & mvarOpenPctInfo.BuildDataSetData(True)

        'Position same as TemplateTree (plus FL)
        strData = strData & "," & CDecimalWrite(ToSTR(FD))
        strData = strData & "," & CDecimalWrite(ToSTR(FL))
        strData = strData & "," & CDecimalWrite(ToSTR(ID))
        strData = strData & "," & Trim(IDUnits)
        strData = strData & "," & CDecimalWrite(ToSTR(mvarXTUser))
        strData = strData & "," & CBooleanWrite(GroveFlexflowUsed)
        strData = strData & "," & CBooleanWrite(UseRedPortLoss)
        strData = strData & "," & CDecimalWrite(ToSTR(RedPortType))
        strData = strData & "," & CDecimalWrite(ToSTR(PortDia))
        strData = strData & "," & CDecimalWrite(ToSTR(InletAngle))
        strData = strData & "," & CDecimalWrite(ToSTR(OutletAngle))
        strData = strData & "," & Trim(RedPortUnits)
        strData = strData & "," & CBooleanWrite(AngleSame)
        strData = strData & "," & CDecimalWrite(ToSTR(RefDensityType))
        strData = strData & "," & CDecimalWrite(ToSTR(RefDensityUserValue))
        strData = strData & "," & Trim(RefDensityUserUnits)
        strData = strData & "," & CDecimalWrite(ToSTR(Darby3KLossType))
        strData = strData & "," & CDecimalWrite(ToSTR(mvarUserLossValue2))
        strData = strData & "," & CDecimalWrite(ToSTR(mvarUserLossValue3))
        strData = strData & "," & CDecimalWrite(ToSTR(EquivLengthLossType))

        BuildJctTypeData = strData

    End Function

    '=================================================
    ' Update Raw Data Set reference
    '=================================================
    Public Sub UpdateRawDataRefs(ByRef RawDataKey As String, ByRef JctNumber As Integer)

        Dim retval As Integer
        ' In EXE_Mode a failing call is skipped, so the key can stay unchanged after an error.
        If EXE_Mode Then On Error Resume Next

        ' An empty key leaves references and the key unchanged.
        If Not EmptyString(RawDataKey) Then

            'Handles GV%, PR%
            Select Case LossType
                ' Loss types 2 and 3 take a reference on the raw data table for this junction in
                ' the current scenario.
                Case 2, 3
                    'Adjust the reference count
                    retval = COMPDATA.RawDataManager.AddRawDataReference(RawDataKey, JctNumber, COMPDATA.ScenarioMgr.CurrentNumber, 1)
                    ' A zero result sets the key to "None". The key is ByRef, so the caller's
                    ' variable changes too.
                    If retval = 0 Then
                        RawDataKey = "None"
                    End If
                ' Any other loss type drops this junction's reference and clears the caller's key
                ' to "None".
                Case Else
                    Call COMPDATA.RawDataManager.RemoveRawDataReference(RawDataKey, JctNumber, COMPDATA.ScenarioMgr.CurrentNumber)
                    RawDataKey = "None"
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Copies this type's data from another valve; other types copy nothing.
    ''' </summary>
    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon, Optional ByRef CopyLevel As Integer = 0)
        Dim DataString As String
        Dim IPos As Integer
        Dim ErrFlag As Integer
        Dim SaveNumPipes As Integer

        If EXE_Mode Then On Error Resume Next

        If OtherJct.JctType <> JunctionTypeEnum.VALVE Then Exit Sub
        SaveNumPipes = NumJctTypePipes
        NumJctTypePipes = OtherJct.JValve.NumJctTypePipes
        DataString = OtherJct.JValve.BuildJctTypeData(False)
        IPos = 2 ' past the leading comma the data starts with
        ParseJctTypeData(DataString, IPos, sepTypeEnum.SepTypeComma, False, JctTypeVerNum, ErrFlag)
        NumJctTypePipes = SaveNumPipes
    End Sub

    ''' <summary>
    ''' An exit valve (ExitType set) takes one pipe, any other valve two, one in and one out (one
    ''' positive and one negative pipe number); appends a "Pipe Connections" line.
    ''' </summary>
    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
        Dim Result As Boolean = True

        If ExitType <> 0 Then
            If Parent.NumberOfPipes <> 1 Then Result = False
        Else
            If Parent.NumberOfPipes <> 2 Then Result = False
            If Math.Sign(Parent.PipeNumber(1)) + Math.Sign(Parent.PipeNumber(2)) <> 0 Then Result = False
        End If
        If Parent.PipeNumber(1) = 0 Then Result = False
        If NumJctTypePipes <> Parent.NumberOfPipes Then NumJctTypePipes = Parent.NumberOfPipes

        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"
        mvarPropDefStatus(mvarNumPropDefs) = If(Result, 1, 0)
        JctConnectionsOK = Result
    End Function

    ''' <summary>
    ''' The entries the valve window asks for: an exit valve's exit pressure, the loss (a Cv or Kv
    ''' above 0, which an emptied box leaves at 0; a K or the user's 3-K or equivalent length
    ''' values not negative, -1 where never given) and, for an event-started transient, the event
    ''' values. Appends a line for each, 1 defined and 0 undefined.
    ''' </summary>
    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean
        Dim Result As Boolean = True
        Dim Defined As Boolean

        If ExitType <> 0 Then
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Exit Pressure"
            mvarPropDefStatus(mvarNumPropDefs) = If(UnitsExist(BackPressureUnits), 1, 0)
            If Not UnitsExist(BackPressureUnits) Then Result = False
        End If

        Select Case ValveSource
            Case valveSourceEnum.valveSourceDarby3K
                Defined = Darby3KLossType <> 11 Or (LossValueUser >= 0 And LossValueUser2 >= 0 And LossValueUser3 >= 0)
            Case valveSourceEnum.valveSourceEquivLength
                Defined = EquivLengthLossType <> 3 Or LossValueUser >= 0
            Case Else
                ' Cv or Kv, else a K (the resistance curve keeps 0: an empty curve is no loss).
                Defined = If(LossType = 0 Or LossType = 7, LossValueUser > 0, LossValueUser >= 0)
        End Select
        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Loss Value"
        mvarPropDefStatus(mvarNumPropDefs) = If(Defined, 1, 0)
        If Not Defined Then Result = False

        If Not CJctCommon.EventValuesDefined(AbsoluteTime, mvarEventParameter, mvarEventValueUnits, mvarNumPropDefs, mvarPropDefString, mvarPropDefStatus) Then Result = False

        JctPropertiesOK = Result
    End Function

End Class
