' Builds the scenario-difference text for a spray junction by walking a scenario field string and
' its parent's string side by side. It also holds this junction type's cost database parameter
' tags and realigns its per-pipe values to the parent junction's pipe order.
' BuildJctTypeScenarioData reads one field from each string per step through GetStringData, which
' moves IPos and ParentPos forward, and passes each pair to CompareDataString, which appends to
' the result. Counted lists and raw data blocks go to CompareVariableDataString and ScenarioMgr.
' SetMDDefaults fills the tag list from the private enum codes, and ConvertI4MDParam maps older
' codes onto that enum.
Option Strict Off
Option Explicit On

Partial Friend Class CJctSpray
    'Class CJctSpray
    '
    '
    Private mvarTransientData(1) As CRawDataSet 'Raw Data Object (stores the Transient Data)
    '
    Private mvarRepeatTransient(1) As Integer ' Repeated transient initiated by another event
    Private mvarEventParameter(1) As Integer ' EventParameters(number of events)
    Private mvarEventOperator(1) As Integer ' EventOperators (<, >, = etc)
    Private mvarEventValue(1) As Single    ' EventValues (value to test against, decimal values i.e.30.5)
    Private mvarEventValueUnits(1) As String ' Event Display Units (user's display units i.e. PSIG)
    ''' <summary>
    ''' The event arrays are declared with upper bound 1, so each holds indexes 0 and 1.
    ''' </summary>
    Private mvarEventFirstLocation(1) As Integer
    Private mvarEventFirstObject(1) As Integer
    Private mvarEventSecondLocation(1) As Integer
    Private mvarEventSecondObject(1) As Integer
    '
    'SavedData
    Public ParentJctIndex As Integer            'Only used when this object is part of a zone
    '
    Private mvarEventFirstObjectIndex(1) As Integer
    Private mvarEventSecondObjectIndex(1) As Integer
    '
    Private mvarDataOrigin(40) As String
    ''' <summary>
    ''' Both origin arrays run from index 0 to 40.
    ''' </summary>
    Private mvarDataOriginDisplay(40) As String
    '
    'GUI Data
    Public JctTypeVerNum As Integer         'Version of junction Type
    'File Keys
    '
    Private Enum jctspraylistItems
        ''' <summary>
        ''' Tag codes 101 to 127. SetMDDefaults writes nine of them into the cost parameter list,
        ''' and ConvertI4MDParam maps older codes onto this numbering.
        ''' </summary>
        jctspraySpecialCondition = 101
        jctspraySprayType = 102
        jctsprayLossType = 103
        jctsprayLossValue = 104
        jctsprayCurveParams = 105
        jctsprayLossConstants = 106
        jctsprayExitPressure = 107
        jctsprayExitTemperature = 108
        jctsprayFlowArea = 109
        jctsprayKFactors = 110
        jctspraySprinkler = 111
        jctsprayNumHoles = 112
        jctsprayPipeKFactors = 113
        jctsprayElevDelta = 114
        jctsprayOptFlag = 115
        jctsprayOptConstraint = 116
        jctsprayCostDBDesc = 117
        jctsprayFirstTransientData = 118
        jctspraySecondTransientData = 119
        jctsprayPctValues = 120
        jctsprayTransientSpecialCondition = 121
        jctsprayRepeatTransient = 122
        jctsprayAbsoluteTime = 123
        jctsprayFirstEvent = 124
        jctspraySecondEvent = 125
        jctsprayCdA = 126
        jctsprayRefDensity = 127
    End Enum
    ''' <summary>
    ''' Number of entries that SetMDDefaults stores in mvarMDParameters, counting from index 1; it
    ''' stays zero until that call.
    ''' </summary>
    Private mvarNumMDParameters As Integer      'Number of all MD parameter tags
    Private mvarMDParameters() As Integer       'Costs Database Parameters
    Private mvarMDStore As CDynArray            'Stores all Cost Database Parameters
    '
    Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
        ' In EXE mode an error is skipped and the method carries on with whatever text has been
        ' built; otherwise the error propagates to the caller.
        If EXE_Mode Then On Error Resume Next
        '
        Dim tmpString As String
        Dim TempData As datasourceEnum
        Dim ScenarioSource As Integer
        Dim ParentSource As Integer
        Dim Temp1 As Integer
        Dim CompLen As Integer
        Dim ParentLen As Integer
        Dim FieldCheck As Integer
        Dim NoScenarioPipes As Integer
        Dim CurrentKey As Integer
        Dim DataString As String
        BuildJctTypeScenarioData = ""
        ' A negative ScenarioAppNum, the default -1, sets both data versions to JctTypeVerNum (8
        ' from the initializer). These parameters are ByRef, so a caller's variables change too.
        If (ScenarioAppNum < 0) Then
            ScenarioDataVer = JctTypeVerNum
            ParentDataVer = JctTypeVerNum
        End If
        '
        If (ActionType <> 3) Then
            CurrentKey = 1601
            ' A negative count whose size equals the parent's count is replaced by the parent
            ' count. For example, -4 with 4 parent pipes gives 4, while -3 with 4 parent pipes is
            ' passed on as -3.
            If (NumScenarioPipes < 0) And (System.Math.Abs(NumScenarioPipes) = NumParentPipes) Then
                NoScenarioPipes = NumParentPipes
            Else
                NoScenarioPipes = NumScenarioPipes
            End If
            '
            If (ScenarioAppNum = 6) And (ScenarioDataVer = 0) Then
                CompareVariableDataString(ActionType, 1, CurrentKey, 2, BuildJctTypeScenarioData, NoScenarioPipes, IPos, ScenarioString, NumParentPipes, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, 0, False, -999)
            Else
                CompareVariableDataString(ActionType, 1, CurrentKey, 3, BuildJctTypeScenarioData, NoScenarioPipes, IPos, ScenarioString, NumParentPipes, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, 0, False, -999)
            End If
        End If
        ' CanOmitField is set while processing field 4 and read at field 10 and by the 1611 list,
        ' so field 4 must be handled before them.
        Dim CanOmitField As Boolean
        CanOmitField = False
        For FieldCheck = 2 To 10
            GetStringData(ScenarioString, IPos, CType(SepType, sepTypeEnum), tmpString, ScenarioSource, True)
            GetStringData(ParentString, ParentPos, CType(SepType, sepTypeEnum), DataString, ParentSource, True)

            ' Field 10 is the count for the 1611 list. SetCounterFieldInfo fills CompLen,
            ' ParentLen and Temp1 for it, and when CanOmitField holds, the scenario count is
            ' forced to "0" with source 0.
            If (FieldCheck = 10) Then
                SetCounterFieldInfo(ActionType, 1, CompLen, IPos, ScenarioString, ParentLen, ParentPos, ParentString, SepType, tmpString, DataString, ScenarioSource, Temp1, 0)
                If (CanOmitField) Then
                    ScenarioSource = 0
                    tmpString = "0"
                End If
            ElseIf (FieldCheck = 4) Then
                ' A zero in the scenario's field 4 becomes "1" for app 6 version 0 data and
                ' otherwise allows omission. An empty scenario value falls back to the parent's
                ' value, where a zero also allows omission; a nonzero value leaves the flag false.
                If (Len(tmpString) > 0) Then
                    If (CInteger(tmpString, False) = 0) Then
                        If (ScenarioAppNum = 6) And (ScenarioDataVer = 0) Then
                            tmpString = ToSTR(1)
                        Else
                            CanOmitField = True
                        End If
                    End If
                ElseIf (Len(DataString) > 0) Then
                    If (CInteger(DataString, False) = 0) Then
                        CanOmitField = True
                    End If
                End If
            Else
                ' Every field except 10 passes Temp1 as 0 to CompareDataString; field 4 keeps the
                ' 0 set at field 3.
                Temp1 = 0
            End If

            CompareDataString(ActionType, BuildJctTypeScenarioData, tmpString, DataString, TempData, JctTypeDataSource, ScenarioSource, ParentSource, Temp1)
            If (ActionType = 4) And (TempData = datasourceEnum.datasourceScenario) Then
                Call SetDataOrigin(FieldCheck, ScenarioName)
            End If
        Next
        CurrentKey = 1611
        ' The list after field 10 uses the counts and Temp1 from SetCounterFieldInfo, together
        ' with the CanOmitField result from field 4.
        CompareVariableDataString(ActionType, 1, CurrentKey, 1, BuildJctTypeScenarioData, CompLen, IPos, ScenarioString, ParentLen, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, Temp1, CanOmitField, -999)
        '
        CanOmitField = False
        For FieldCheck = 12 To 21
            GetStringData(ScenarioString, IPos, CType(SepType, sepTypeEnum), tmpString, ScenarioSource, True)
            GetStringData(ParentString, ParentPos, CType(SepType, sepTypeEnum), DataString, ParentSource, True)
            If (FieldCheck = 16) Then
                If (Len(tmpString) > 0) Then
                    If (CInteger(tmpString, False) = 0) Then
                        If (ScenarioAppNum = 6) And (ScenarioDataVer = 0) Then
                            tmpString = ToSTR(1)
                        Else
                            CanOmitField = True
                        End If
                    End If
                ElseIf (Len(DataString) > 0) Then
                    If (CInteger(DataString, False) = 0) Then
                        CanOmitField = True
                    End If
                End If
            ElseIf FieldCheck = 17 And CanOmitField And Len(tmpString) > 0 Then
                ScenarioSource = 0
                tmpString = "0"
            ElseIf FieldCheck = 18 And CanOmitField And Len(tmpString) > 0 Then
                ScenarioSource = 0
                tmpString = "None"
            End If
            '
            CompareDataString(ActionType, BuildJctTypeScenarioData, tmpString, DataString, TempData, JctTypeDataSource, ScenarioSource, ParentSource, 0)
            If (ActionType = 4) And (TempData = datasourceEnum.datasourceScenario) Then
                Call SetDataOrigin(FieldCheck, ScenarioName)
            End If
        Next
        If (ActionType <> 3) Then
            For FieldCheck = 22 To 23
                GetStringData(ScenarioString, IPos, CType(SepType, sepTypeEnum), tmpString, ScenarioSource, True)
                GetStringData(ParentString, ParentPos, CType(SepType, sepTypeEnum), DataString, ParentSource, True)
                ' Field 23 is the count for the 1624 list, read the same way as field 10 but with
                ' no omission rule.
                If (FieldCheck = 23) Then
                    SetCounterFieldInfo(ActionType, 1, CompLen, IPos, ScenarioString, ParentLen, ParentPos, ParentString, SepType, tmpString, DataString, ScenarioSource, Temp1, 0)
                Else
                    Temp1 = 0
                End If
                CompareDataString(ActionType, BuildJctTypeScenarioData, tmpString, DataString, TempData, JctTypeDataSource, ScenarioSource, ParentSource, Temp1)
                If (ActionType = 4) And (TempData = datasourceEnum.datasourceScenario) Then
                    Call SetDataOrigin(FieldCheck, ScenarioName)
                End If
            Next
            CurrentKey = 1624
            CompareVariableDataString(ActionType, 1, CurrentKey, 1, BuildJctTypeScenarioData, CompLen, IPos, ScenarioString, ParentLen, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, Temp1, False, -999)
            '
            For FieldCheck = 25 To 25
                GetStringData(ScenarioString, IPos, CType(SepType, sepTypeEnum), tmpString, ScenarioSource, True)
                GetStringData(ParentString, ParentPos, CType(SepType, sepTypeEnum), DataString, ParentSource, True)
                '
                CompareDataString(ActionType, BuildJctTypeScenarioData, tmpString, DataString, TempData, JctTypeDataSource, ScenarioSource, ParentSource, 0)
                If (ActionType = 4) And (TempData = datasourceEnum.datasourceScenario) Then
                    Call SetDataOrigin(FieldCheck, ScenarioName)
                End If
            Next
        End If
        ' Fields 26 and 27 are read for every ActionType, including 3.
        For FieldCheck = 26 To 27
            GetStringData(ScenarioString, IPos, CType(SepType, sepTypeEnum), tmpString, ScenarioSource, True)
            GetStringData(ParentString, ParentPos, CType(SepType, sepTypeEnum), DataString, ParentSource, True)
            '
            CompareDataString(ActionType, BuildJctTypeScenarioData, tmpString, DataString, TempData, JctTypeDataSource, ScenarioSource, ParentSource, 0)
            If (ActionType = 4) And (TempData = datasourceEnum.datasourceScenario) Then
                Call SetDataOrigin(FieldCheck, ScenarioName)
            End If
        Next

        If (ActionType <> 3) Then
            For FieldCheck = 28 To 48
                GetStringData(ScenarioString, IPos, CType(SepType, sepTypeEnum), tmpString, ScenarioSource, True)
                GetStringData(ParentString, ParentPos, CType(SepType, sepTypeEnum), DataString, ParentSource, True)
                CompareDataString(ActionType, BuildJctTypeScenarioData, tmpString, DataString, TempData, JctTypeDataSource, ScenarioSource, ParentSource, 0)
                If (ActionType = 4) And (TempData = datasourceEnum.datasourceScenario) Then
                    Call SetDataOrigin(FieldCheck, ScenarioName)
                End If
            Next
        End If

        If (ActionType <> 3) Then
            CurrentKey = 49
            ' Slots 49 and 50 are raw data blocks. ScenarioMgr receives both strings and both
            ' positions and sets TempData, so the origin check follows the same rule as plain
            ' fields.
            tmpString = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, TempData, JctTypeDataSource, ScenarioName)
            BuildJctTypeScenarioData += tmpString
            If (ActionType = 4) And (TempData = datasourceEnum.datasourceScenario) Then
                Call SetDataOrigin(CurrentKey, ScenarioName)
            End If
        End If

        If (ActionType <> 3) Then
            CurrentKey = 50
            tmpString = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, TempData, JctTypeDataSource, ScenarioName)
            BuildJctTypeScenarioData += tmpString
            If (ActionType = 4) And (TempData = datasourceEnum.datasourceScenario) Then
                Call SetDataOrigin(CurrentKey, ScenarioName)
            End If
        End If

        ' Fields 51 to 53 are read for every ActionType and are the last fields processed.
        For FieldCheck = 51 To 53
            GetStringData(ScenarioString, IPos, CType(SepType, sepTypeEnum), tmpString, ScenarioSource, True)
            GetStringData(ParentString, ParentPos, CType(SepType, sepTypeEnum), DataString, ParentSource, True)
            CompareDataString(ActionType, BuildJctTypeScenarioData, tmpString, DataString, TempData, JctTypeDataSource, ScenarioSource, ParentSource, 0)
            If (ActionType = 4) And (TempData = datasourceEnum.datasourceScenario) Then
                Call SetDataOrigin(FieldCheck, ScenarioName)
            End If
        Next
    End Function

    ''' <summary>
    ''' Called from BuildJctTypeScenarioData only when ActionType is 4 and the compared value came
    ''' from the scenario, with slot numbers from 2 to 53.
    ''' </summary>
    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
        'recording the scenario from which the data originated is disabled
        If EXE_Mode Then On Error Resume Next
    End Sub

    ''' <summary>
    ''' Runs from New. JctTypeVerNum 8 becomes the default data version in BuildJctTypeScenarioData,
    ''' and the cost parameter list stays empty until SetMDDefaults is called.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        JctTypeName = JunctionTypeText(16)
        mvarMaxNumPipes = 4
        mvarNumMDParameters = 0
        JctTypeVerNum = 8
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
        'distribute the common array(tags) to all of the cost database
        'parameter tags and total
        'Common array had been allocated by the UI
        If EXE_Mode Then On Error Resume Next
        '
        Dim NumNewParam As Integer
        Dim I As Integer
        '
        NumNewParam = 9
        ' Layout from index 1 is NumBefore common tags, then the nine spray tags, then NumAfter
        ' more common tags. With NumBefore 3 and NumAfter 2 the count is 14: slots 4 to 12 hold
        ' the spray codes, and slots 13 and 14 take CommonArray(4) and CommonArray(5). CommonArray
        ' therefore needs indexes 1 to NumBefore + NumAfter.
        mvarNumMDParameters = NumBefore + NumNewParam + NumAfter
        ' ReDim without Preserve discards any earlier list, and index 0 is left at 0.
        ReDim mvarMDParameters(mvarNumMDParameters)
        For I = 1 To NumBefore
            mvarMDParameters(I) = CommonArray(I)
        Next I
        mvarMDParameters(NumBefore + 1) = jctspraylistItems.jctspraySprayType
        mvarMDParameters(NumBefore + 2) = jctspraylistItems.jctsprayFlowArea
        mvarMDParameters(NumBefore + 3) = jctspraylistItems.jctsprayExitPressure
        mvarMDParameters(NumBefore + 4) = jctspraylistItems.jctsprayLossType
        mvarMDParameters(NumBefore + 5) = jctspraylistItems.jctsprayLossValue
        mvarMDParameters(NumBefore + 6) = jctspraylistItems.jctsprayCurveParams
        mvarMDParameters(NumBefore + 7) = jctspraylistItems.jctsprayLossConstants
        mvarMDParameters(NumBefore + 8) = jctspraylistItems.jctsprayNumHoles
        mvarMDParameters(NumBefore + 9) = jctspraylistItems.jctsprayPipeKFactors
        For I = 1 To NumAfter
            mvarMDParameters(NumBefore + NumNewParam + I) = CommonArray(NumBefore + I)
        Next I
    End Sub

    ''' <summary>
    ''' Old codes 108 to 119 move to the current enum values; for example, 108 becomes 109
    ''' (jctsprayFlowArea) and 112 becomes 118 (jctsprayFirstTransientData). Any other value is
    ''' returned unchanged. Because 108 maps to 109 and 109 maps to 111, a code must be converted
    ''' only once.
    ''' </summary>
    Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer
        ' this function is used to determine cost DB parameter shifting occured.
        'should convert a passed old I4 parameter to the correct new I4 param
        '
        Select Case OldI4Param
            Case 108
                ConvertI4MDParam = 109
            Case 109
                ConvertI4MDParam = 111
            Case 110
                ConvertI4MDParam = 112
            Case 111
                ConvertI4MDParam = 113
            Case 112
                ConvertI4MDParam = 118
            Case 113
                ConvertI4MDParam = 119
            Case 114
                ConvertI4MDParam = 120
            Case 115
                ConvertI4MDParam = 121
            Case 116
                ConvertI4MDParam = 122
            Case 117
                ConvertI4MDParam = 123
            Case 118
                ConvertI4MDParam = 124
            Case 119
                ConvertI4MDParam = 125
            Case Else
                ConvertI4MDParam = OldI4Param
        End Select
    End Function

    ''' <summary>
    ''' Releases the cost database store; the parameter tag list is left as it is.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        mvarMDStore = Nothing
    End Sub

    Public Sub ReorderPipeValues(ByRef OrigPipeTags() As Integer, ByVal NumOldPipes As Integer)
        'reorder the junctions K factor and elevation data to match the ordering of the pipes
        'in the parent junction
        'orig data was stored in order from pipe object to data, we are providing a reverse
        'index to find the correct data
        If EXE_Mode Then On Error Resume Next
        '
        Dim I As Integer
        Dim J As Integer
        '
        Dim OldKOut() As Single
        Dim OldKIn() As Single
        Dim OldElevDelta() As Single
        '
        If ParentJctIndex <= 0 Then Exit Sub
        If NumOldPipes <> JctObj(ParentJctIndex).NumberOfPipes Then Exit Sub
        ReDim OldKIn(NumOldPipes)
        ReDim OldKOut(NumOldPipes)
        ReDim OldElevDelta(NumOldPipes)
        ' Copies are taken first so that moving a value into a slot never overwrites a value that
        ' is still waiting to be moved.
        For I = 1 To NumOldPipes
            OldKIn(I) = mvarK_In(I)
            OldKOut(I) = mvarK_Out(I)
            OldElevDelta(I) = mvarElevationDelta(I)
        Next I
        For I = 1 To NumOldPipes
            '
            For J = 1 To NumOldPipes
                ' When no parent pipe matches OrigPipeTags(I), the loop ends with J = NumOldPipes
                ' + 1, and that slot's value is not moved.
                If JctObj(ParentJctIndex).PipeNumber(J) = OrigPipeTags(I) Then Exit For
            Next J
            '
            If J <> I And J <= NumOldPipes Then
                mvarK_In(J) = OldKIn(I)
                mvarK_Out(J) = OldKOut(I)
                mvarElevationDelta(J) = OldElevDelta(I)
            End If
        Next I
    End Sub
End Class
