' Builds the saved-data string for a valve junction's type-specific fields, and holds the valve's
' construction, its MD parameter setup and its loss-factor calculation. BuildJctTypeScenarioData
' reads a scenario string and its parent string in one fixed field order. For each field it lets
' CompareDataString or CompareVariableDataString pick a value and add it to the text that it
' returns. New sizes the per-instance arrays and then runs Class_Initialize_Renamed, which sets
' JctTypeVerNum; the scenario builder uses that as its default data version. UpdateLossFactor
' turns mvarBaseAreaSqFt into a diameter and gets multipliers from it; for loss types 0 and 7 it
' also adjusts XtpSolver, ZetaSum and FP from the ratio of IDSolver to the connected pipe
' diameters.
Option Strict Off
Option Explicit On
Partial Friend Class CJctValve

    ' Count of one field (or one counter) passed to the scenario comparison helpers.
    Private Const iONE As Integer = 1

    '
    '

    Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, _
    ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, _
    Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
        '---------------------------------------------------------------------------------------
        ' Procedure : BuildJctTypeScenarioData
        ' DateTime  : 4/5/2007 09:20
        ' Purpose   : Get the junction type saved data from scenario or get set data in
        '             senariomanager from parent file
        ' Called by : CScenarioManager.ReadJunctionTypeScenarioData,
        '---------------------------------------------------------------------------------------
        '
        If EXE_Mode Then On Error Resume Next
        ' AddThis holds the output. Each CompareDataString and CompareVariableDataString call
        ' receives it ByRef and adds the chosen value for its field, and the raw-data blocks are
        ' joined onto it directly.
        Dim AddThis As String
        ' NewJctIsAdded becomes True when field 3 or field 11 holds 0. When it is set, fields 9,
        ' 12 and 13 are forced to fixed values and the flag is passed to the first variable-length
        ' comparison.
        Dim NewJctIsAdded As Boolean
        ' DataFieldCtr is the slot number of the field being read. The same number goes to
        ' SetDataOrigin, so slot numbers repeat when a block is read twice.
        Dim DataFieldCtr As Integer
        '
        Dim ValueAsStringScenario As String
        Dim ValueAsStringParent As String
        Dim ValueLenScenario As Integer
        Dim DataSource As datasourceEnum
        '
        Dim FieldCounter As Integer
        ' SetCounterFieldInfo fills SlotCounter and ParentSlotCounter at fields 9 and 27. The
        ' CompareVariableDataString call after each of those loops uses them.
        Dim SlotCounter As Integer
        Dim ParentSlotCounter As Integer
        Dim ScenarioFieldCtr As Integer
        Dim ParentFieldCtr As Integer
        '
        AddThis = ""
        ' ScenarioAppNum keeps its default of -1 when no app number is given. Both versions then
        ' take JctTypeVerNum, which Class_Initialize_Renamed sets to 8, so neither the version-0
        ' arrow handling nor the below-version-2 block runs. The versions are ByRef, so the
        ' caller's variables are overwritten.
        If ScenarioAppNum < 0 Then
            ScenarioDataVer = JctTypeVerNum
            ParentDataVer = JctTypeVerNum
        End If
        NewJctIsAdded = False
        DataFieldCtr = 1
        ' Fields 1 through 9. IPos and ParentPos are passed ByRef to every reader below, so the
        ' order of reads here must match the field order in both strings.
        Do
            Call GetStringData(ScenarioString, IPos, SepType, ValueAsStringScenario, ScenarioFieldCtr, True)
            Call GetStringData(ParentString, ParentPos, SepType, ValueAsStringParent, ParentFieldCtr, True)

            ' Field 9 is the count for the variable-length block compared at 810.
            ' SetCounterFieldInfo records it in the slot counters and sets ValueLenScenario for
            ' this field's own comparison.
            If DataFieldCtr = 9 Then
                Call SetCounterFieldInfo(ActionType, iONE, SlotCounter, IPos, ScenarioString, ParentSlotCounter, ParentPos, ParentString, _
                SepType, ValueAsStringScenario, ValueAsStringParent, ScenarioFieldCtr, ValueLenScenario, iZERO)
                ' For a newly added junction the scenario count becomes "0" with a zero field
                ' counter. This happens after SetCounterFieldInfo has already run on the original
                ' value.
                If NewJctIsAdded Then
                    ScenarioFieldCtr = 0
                    ValueAsStringScenario = "0"
                End If
            ElseIf DataFieldCtr = 3 Then
                ' A scenario value of 0 in field 3 marks a new junction, except for arrow-app data
                ' at version 0, where the value is rewritten to "1" instead. An empty scenario
                ' field lets the parent's value decide. Example: an arrow app at version 0 with
                ' "0" gets "1", and the flag stays False.
                If Len(ValueAsStringScenario) > 0 Then
                    If CInteger(ValueAsStringScenario, False) = 0 Then
                        If ScenarioAppNum = appNumbers.appNumberArrow And ScenarioDataVer = 0 Then
                            ValueAsStringScenario = ToSTR(1)
                        Else
                            NewJctIsAdded = True
                        End If
                    End If
                ElseIf Len(ValueAsStringParent) > 0 Then
                    If CInteger(ValueAsStringParent, False) = 0 Then
                        NewJctIsAdded = True
                    End If
                End If
            Else
                ' Fields other than the counter pass a length of 0 to CompareDataString.
                ValueLenScenario = 0
            End If
            Call CompareDataString(ActionType, AddThis, ValueAsStringScenario, ValueAsStringParent, DataSource, JctTypeDataSource, _
            ScenarioFieldCtr, ParentFieldCtr, ValueLenScenario)
            ' The data origin is recorded only for ActionType 4, and only when CompareDataString
            ' reports that it took the scenario value.
            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(DataFieldCtr, ScenarioName)
            End If
            DataFieldCtr = DataFieldCtr + 1
        Loop Until DataFieldCtr > 9
        '
        FieldCounter = 810
        ' Compares the variable-length block sized by field 9, passing NewJctIsAdded so that a new
        ' junction's block is handled as well.
        Call CompareVariableDataString(ActionType, iONE, FieldCounter, iONE, AddThis, _
        SlotCounter, IPos, ScenarioString, ParentSlotCounter, ParentPos, ParentString, _
        SepType, JctTypeDataSource, ScenarioName, ValueLenScenario, NewJctIsAdded, -999)
        '
        DataFieldCtr = 11
        ' Fields 11 through 24. Field 11 repeats the field-3 test, and a True flag from either
        ' test forces fields 12 and 13.
        Do
            Call GetStringData(ScenarioString, IPos, SepType, ValueAsStringScenario, ScenarioFieldCtr, True)
            Call GetStringData(ParentString, ParentPos, SepType, ValueAsStringParent, ParentFieldCtr, True)
            If DataFieldCtr = 11 Then
                If Len(ValueAsStringScenario) > 0 Then
                    If CInteger(ValueAsStringScenario, False) = 0 Then
                        If ScenarioAppNum = appNumbers.appNumberArrow And ScenarioDataVer = 0 Then
                            ValueAsStringScenario = ToSTR(1)
                        Else
                            NewJctIsAdded = True
                        End If
                    End If
                ElseIf Len(ValueAsStringParent) > 0 Then
                    If CInteger(ValueAsStringParent, False) = 0 Then
                        NewJctIsAdded = True
                    End If
                End If
            ElseIf DataFieldCtr = 12 And NewJctIsAdded Then
                ' Only a non-empty scenario value is replaced, so an empty field 12 or 13 stays
                ' empty for the comparison.
                If Len(ValueAsStringScenario) > 0 Then
                    ScenarioFieldCtr = 0
                    ValueAsStringScenario = "0"
                End If
            ElseIf DataFieldCtr = 13 And NewJctIsAdded Then
                If Len(ValueAsStringScenario) > 0 Then
                    ScenarioFieldCtr = 0
                    ValueAsStringScenario = "None" ' If New Jct is added set the type to "None" as WYE_JCT_TYPE =0
                End If
            End If

            ' No counter field lies in this range, so the length passed is always 0.
            Call CompareDataString(ActionType, AddThis, ValueAsStringScenario, ValueAsStringParent, DataSource, JctTypeDataSource, _
            ScenarioFieldCtr, ParentFieldCtr, 0)
            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(DataFieldCtr, ScenarioName)
            End If

            DataFieldCtr = DataFieldCtr + 1
        Loop Until DataFieldCtr > 24

        ' Field 25 is a raw-data block read by ScenarioMgr.BuildRawDataScenarioData from the same
        ' shared positions. FieldCounter is used only for SetDataOrigin.
        FieldCounter = 25
        AddThis = AddThis & ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, _
                ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
        If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
            Call SetDataOrigin(FieldCounter, ScenarioName)
        End If

        ' ActionType 3 skips fields 26 through 52, both counters and all raw blocks in that range,
        ' so reading goes straight on to field 53.
        If ActionType <> 3 Then
            DataFieldCtr = 26
            Do
                'Get Data from  saved data in Input file
                Call GetStringData(ScenarioString, IPos, SepType, ValueAsStringScenario, ScenarioFieldCtr, True)
                Call GetStringData(ParentString, ParentPos, SepType, ValueAsStringParent, ParentFieldCtr, True)

                ' Field 27 is the count for the block compared at 828. It is handled like field 9
                ' but without the new-junction override.
                If DataFieldCtr = 27 Then
                    Call SetCounterFieldInfo(ActionType, iONE, SlotCounter, IPos, ScenarioString, ParentSlotCounter, ParentPos, ParentString, _
                    SepType, ValueAsStringScenario, ValueAsStringParent, ScenarioFieldCtr, ValueLenScenario, iZERO)

                Else
                    ValueLenScenario = 0
                End If

                Call CompareDataString(ActionType, AddThis, ValueAsStringScenario, ValueAsStringParent, DataSource, JctTypeDataSource, _
                ScenarioFieldCtr, ParentFieldCtr, ValueLenScenario)
                If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                    Call SetDataOrigin(DataFieldCtr, ScenarioName)
                End If

                DataFieldCtr = DataFieldCtr + 1
            Loop Until DataFieldCtr > 27

            FieldCounter = 828
            ' Unlike the 810 block, this one always gets False for the new-junction argument.
            Call CompareVariableDataString(ActionType, iONE, FieldCounter, iONE, AddThis, _
            SlotCounter, IPos, ScenarioString, ParentSlotCounter, ParentPos, ParentString, _
            SepType, JctTypeDataSource, ScenarioName, ValueLenScenario, False, -999)

            ' Field 29 is a single field, read by a loop that runs once.
            DataFieldCtr = 29
            Do
                Call GetStringData(ScenarioString, IPos, SepType, ValueAsStringScenario, ScenarioFieldCtr, True)
                Call GetStringData(ParentString, ParentPos, SepType, ValueAsStringParent, ParentFieldCtr, True)

                Call CompareDataString(ActionType, AddThis, ValueAsStringScenario, ValueAsStringParent, DataSource, JctTypeDataSource, _
                ScenarioFieldCtr, ParentFieldCtr, 0)
                If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                    Call SetDataOrigin(DataFieldCtr, ScenarioName)
                End If

                DataFieldCtr = DataFieldCtr + 1
            Loop Until DataFieldCtr > 29
        End If

        ' For data versions below 2, four more fields are read and compared here under slot
        ' numbers 30 to 33 before the block that starts again at 30. Example: version 1 with
        ' ActionType 0 reads 4 + 21 fields across the two loops, while version 8 reads only 21.
        If ScenarioDataVer < 2 Then
            If ActionType <> 3 Then
                DataFieldCtr = 30
                Do
                    Call GetStringData(ScenarioString, IPos, SepType, ValueAsStringScenario, ScenarioFieldCtr, True)
                    Call GetStringData(ParentString, ParentPos, SepType, ValueAsStringParent, ParentFieldCtr, True)

                    Call CompareDataString(ActionType, AddThis, ValueAsStringScenario, ValueAsStringParent, DataSource, JctTypeDataSource, _
                    ScenarioFieldCtr, ParentFieldCtr, 0)
                    If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                        Call SetDataOrigin(DataFieldCtr, ScenarioName)
                    End If
                    DataFieldCtr = DataFieldCtr + 1
                Loop Until DataFieldCtr > 33
            End If
        End If
        ' Fields 30 through 50, which is 21 fields.
        If ActionType <> 3 Then
            DataFieldCtr = 30
            Do
                Call GetStringData(ScenarioString, IPos, SepType, ValueAsStringScenario, ScenarioFieldCtr, True)
                Call GetStringData(ParentString, ParentPos, SepType, ValueAsStringParent, ParentFieldCtr, True)

                Call CompareDataString(ActionType, AddThis, ValueAsStringScenario, ValueAsStringParent, DataSource, JctTypeDataSource, _
                ScenarioFieldCtr, ParentFieldCtr, 0)
                If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                    Call SetDataOrigin(DataFieldCtr, ScenarioName)
                End If
                DataFieldCtr = DataFieldCtr + 1
            Loop Until DataFieldCtr > 50
        End If
        ' Raw-data blocks 51 and 52 are read back to back, both only when ActionType is not 3.
        If ActionType <> 3 Then
            FieldCounter = 51
            AddThis = AddThis & ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, _
                ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(FieldCounter, ScenarioName)
            End If
        End If

        If ActionType <> 3 Then
            FieldCounter = 52
            AddThis = AddThis & ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, _
                ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(FieldCounter, ScenarioName)
            End If
        End If
        ' Transient data slots
        DataFieldCtr = 53
        ' Fields 53 and 54 are read for every ActionType, including 3.
        Do
            Call GetStringData(ScenarioString, IPos, SepType, ValueAsStringScenario, ScenarioFieldCtr, True)
            Call GetStringData(ParentString, ParentPos, SepType, ValueAsStringParent, ParentFieldCtr, True)

            Call CompareDataString(ActionType, AddThis, ValueAsStringScenario, ValueAsStringParent, DataSource, JctTypeDataSource, _
            ScenarioFieldCtr, ParentFieldCtr, 0)
            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(DataFieldCtr, ScenarioName)
            End If
            DataFieldCtr = DataFieldCtr + 1
        Loop Until DataFieldCtr > 54

        ' Raw-data block 55 is read for every ActionType.
        FieldCounter = 55
        AddThis = AddThis & ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, _
            ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
        If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
            Call SetDataOrigin(FieldCounter, ScenarioName)
        End If
        ' 20 Transient Data Scenario Slots
        DataFieldCtr = 56
        ' Twenty fields, 56 through 75, finish the record. After this loop AddThis holds every
        ' chosen value in read order.
        Do
            Call GetStringData(ScenarioString, IPos, SepType, ValueAsStringScenario, ScenarioFieldCtr, True)
            Call GetStringData(ParentString, ParentPos, SepType, ValueAsStringParent, ParentFieldCtr, True)

            Call CompareDataString(ActionType, AddThis, ValueAsStringScenario, ValueAsStringParent, DataSource, JctTypeDataSource, _
            ScenarioFieldCtr, ParentFieldCtr, 0)
            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(DataFieldCtr, ScenarioName)
            End If
            DataFieldCtr = DataFieldCtr + 1
        Loop Until DataFieldCtr > 75

        BuildJctTypeScenarioData = AddThis

    End Function

    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
        '---------------------------------------------------------------------------------------
        ' Procedure : SetDataOrigin
        ' DateTime  : 5/20/2008 09:06
        '---------------------------------------------------------------------------------------
        '
        If EXE_Mode Then On Error Resume Next
        Exit Sub
        Select Case SlotNumber
            Case 1
                mvarDataOrigin(6) = ScenarioName
            Case 2, 18
                mvarDataOrigin(2) = ScenarioName
            Case 3, 4, 5, 6
                mvarDataOrigin(4) = ScenarioName
            Case 8, 9, 10
                mvarDataOrigin(5) = ScenarioName
            Case 11, 12, 13
                mvarDataOrigin(7) = ScenarioName
            Case 14, 15
                mvarDataOrigin(8) = ScenarioName
            Case 16, 17
                mvarDataOrigin(9) = ScenarioName
            Case 19, 20, 21
                mvarDataOrigin(10) = ScenarioName
            Case 23, 24
                mvarDataOrigin(11) = ScenarioName
            Case 25
                mvarDataOrigin(14) = ScenarioName
            Case 26
                mvarDataOrigin(12) = ScenarioName
            Case 27, 28
                mvarDataOrigin(13) = ScenarioName
            Case 29
                mvarDataOrigin(15) = ScenarioName
            Case 30
                mvarDataOrigin(27) = ScenarioName
            Case 31
                mvarDataOrigin(28) = ScenarioName
            Case 32, 33
                mvarDataOrigin(29) = ScenarioName
            Case 54
                mvarDataOrigin(26) = ScenarioName
            Case 55
                mvarDataOrigin(25) = ScenarioName
            Case 56
                mvarDataOrigin(27) = ScenarioName
            Case 57
                mvarDataOrigin(28) = ScenarioName
            Case 58, 59
                mvarDataOrigin(29) = ScenarioName
            Case 60
                mvarDataOrigin(30) = ScenarioName
        End Select
    End Sub

    ''' <summary>
    ''' Sets the defaults that New applies once the arrays are sized: the type name from
    ''' JunctionTypeText(8), at most two pipes, no MD parameters yet, and JctTypeVerNum.
    ''' BuildJctTypeScenarioData falls back on JctTypeVerNum when no scenario app number is given.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        '--------------------------------------------------------------------------------
        ' Procedure : Class_Initialize_Renamed
        ' DateTime  : 5/20/2008 09:14
        ' Purpose   : Class Initialize
        '--------------------------------------------------------------------------------
        JctTypeName = JunctionTypeText(8)
        mvarMaxNumPipes = 2
        mvarNumMDParameters = 0

        ' 2/13/2008. It is added to support Limit Prog to 15C and
        ' eventually disabe handbook and studay entries from Limit Progr
        JctTypeVerNum = 8

    End Sub

    ''' <summary>
    ''' Every event and transient array gets upper bound 1 and both data-origin arrays get 33 before
    ''' Class_Initialize_Renamed runs, so none of them is Nothing when first indexed.
    ''' </summary>
    Public Sub New()
        '--------------------------------------------------------------------------------
        ' Procedure : New
        ' DateTime  : 5/20/2008 09:13
        ' Purpose   : Initialise
        '--------------------------------------------------------------------------------
        '
        ReDim mvarTransientData(1)
        ReDim mvarRepeatTransient(1)

        ReDim mvarEventParameter(1)
        ReDim mvarEventOperator(1)
        ReDim mvarEventValue(1)
        ReDim mvarEventValueUnits(1)
        ReDim mvarEventFirstLocation(1)
        ReDim mvarEventFirstObject(1)
        ReDim mvarEventSecondLocation(1)
        ReDim mvarEventSecondObject(1)
        ReDim mvarEventFirstObjectIndex(1)
        ReDim mvarEventSecondObjectIndex(1)
        ReDim mvarDataOrigin(33)
        ReDim mvarDataOriginDisplay(33)

        ' Eleven names, at indexes 0 through 10.
        RedPortTypeNames = New String() {"Ball Valve", _
            "Gate Valve Type 1", _
            "Gate Valve Type 2", _
            "Globe Valve Type 1", _
            "Globe Valve Type 2", _
            "Angle Valve Type 1", _
            "Angle Valve Type 2", _
            "Angle Valve Type 3", _
            "Plug Valve Type 1", _
            "Plug Valve Type 2", _
            "Plug Valve Type 3"}

        Call Class_Initialize_Renamed()

    End Sub

    ''' <summary>
    ''' Builds the MD parameter list from index 1: the first NumBefore entries of CommonArray, then
    ''' ten valve codes, then the next NumAfter entries of CommonArray. Example: NumBefore 2 and
    ''' NumAfter 3 give 15 slots; 1–2 are copied, 3–12 hold the fixed codes, and 13–15 come from
    ''' CommonArray(3) to CommonArray(5). CommonArray must reach index NumBefore + NumAfter.
    ''' </summary>
    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
        '---------------------------------------------------------------------------------------
        ' Procedure : SetMDDefaults
        ' DateTime  : 5/20/2008 09:21
        '---------------------------------------------------------------------------------------
        '
        If EXE_Mode Then On Error Resume Next
        Dim NumNew As Integer
        Dim I As Integer
        '
        ' assume have already been setup in particular order
        NumNew = 10
        ' ReDim throws away any earlier list, and index 0 is left unused.
        mvarNumMDParameters = NumBefore + NumNew + NumAfter
        ReDim mvarMDParameters(mvarNumMDParameters)
        For I = 1 To NumBefore
            mvarMDParameters(I) = CommonArray(I)
        Next

        mvarMDParameters(NumBefore + 1) = 101
        mvarMDParameters(NumBefore + 2) = 106
        mvarMDParameters(NumBefore + 3) = 107
        mvarMDParameters(NumBefore + 4) = 109
        mvarMDParameters(NumBefore + 5) = 102
        mvarMDParameters(NumBefore + 6) = 103
        mvarMDParameters(NumBefore + 7) = 126
        mvarMDParameters(NumBefore + 8) = 125
        mvarMDParameters(NumBefore + 9) = 104
        mvarMDParameters(NumBefore + 10) = 105
        ' The offset NumBefore + NumNew steps past the ten fixed codes.
        For I = 1 To NumAfter
            mvarMDParameters(NumBefore + NumNew + I) = CommonArray(NumBefore + I)
        Next I

    End Sub

    ''' <summary>
    ''' Leaves a one-slot array instead of none, so code that indexes it still finds an array while
    ''' the count is 0.
    ''' </summary>
    Public Sub ClearAllJctTypeMDParams()
        '--------------------------------------------------------------------------------
        ' Procedure : ClearAllJctTypeMDParams
        ' DateTime  : 5/20/2008 09:22
        ' Purpose   : Clear MD params
        '--------------------------------------------------------------------------------
        If EXE_Mode Then On Error Resume Next
        mvarNumMDParameters = 0
        ReDim mvarMDParameters(1)
    End Sub

    ''' <summary>
    ''' Releases the reference held in mvarMDStore.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        '--------------------------------------------------------------------------------
        ' Procedure : Class_Terminate
        ' DateTime  : 5/20/2008 09:22
        '--------------------------------------------------------------------------------
        mvarMDStore = Nothing
    End Sub

    Public Sub UpdateLossFactor(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)
        '--------------------------------------------------------------------------------
        ' Procedure : UpdateLossFactor
        ' DateTime  : 5/20/2008 08:48
        ' Purpose   : Compute junction loss
        '--------------------------------------------------------------------------------
        '
        Dim XiUsed As Single
        Dim XT_ZipSevern As Single
        Dim XtpDownsDiscount As Single
        Dim XtpUpsDiscount As Single
        Dim XtpUpsDiscountCoef As Single
        Dim JctIndex As Integer
        Dim BaseDiameterFt As Single
        Dim IDDown As Single
        Dim IDUp As Single
        Dim PipeIndex As Integer
        Dim PipeIndex2 As Integer
        Dim PipeMain As Integer
        Dim PipeSub As Integer
        Dim BaseRatio As Single
        Dim XK94 As Single
        Dim CdAB1 As Single
        Dim BaseDiameterIn As Single
        Dim DChangeType As diaChangeEnum
        Dim sngLossVal As Single
        Dim sngLossVal2 As Single

        ' Both outputs are reset first, so every early exit leaves ZetaSum at 0 and FP at 1.
        ZetaSum = 0.0#
        FP = 1.0#

        ' ParentJctIndex may be negative; its size is used as the JctObj index, and 0 stops the
        ' update.
        JctIndex = System.Math.Abs(ParentJctIndex)
        If JctIndex = 0 Then Exit Sub
        ' With a base area of zero or less no diameter can be formed, so nothing further is
        ' computed.
        If mvarBaseAreaSqFt <= 0.0# Then Exit Sub
        ' Reduced base-area types turn the plain input and solver diameter kinds into their
        ' reduced forms. Any other kind passes through unchanged.
        Select Case BaseAreaType
            Case baseAreaTypeEnum.baseAreaTypeReducedMinArea, baseAreaTypeEnum.baseAreaTypeReducedAreaHalfWay
                Select Case diaChangeType
                    Case diaChangeEnum.diaInput
                        DChangeType = diaChangeEnum.diaInputReduced
                    Case diaChangeEnum.diaSolver
                        DChangeType = diaChangeEnum.diaSolverReduced
                    Case Else
                        DChangeType = diaChangeType
                End Select
            Case Else
                DChangeType = diaChangeType
        End Select
        ' Handbook valves use the diameter of a circle with area mvarBaseAreaSqFt, sqrt(4A/π). For
        ' example, A = 0.7854 gives 1.0.
        If (ValveSource = valveSourceEnum.valveSourceHandbook) Then
            BaseDiameterIn = CSng(System.Math.Sqrt(4 * mvarBaseAreaSqFt / 3.1415927))
            'UPGRADE_WARNING: Dereference of a Nothing object reference JctObj(JctIndex) may cause a run-time error. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8C"'
            With JctObj(JctIndex)
                ' The lookup from the valve's AddLossID runs whenever AddLossIndex is 0. A
                ' positive result is kept for later calls.
                If AddLossIndex = 0 Then
                    AddLossIndex = AddLossMgr.GetAddLossIndex(.JValve.AddLossID)
                End If
                If AddLossIndex > 0 Then
                    ' Input kinds store the K in the user loss value and solver kinds store it in
                    ' the solver loss value. Both use the same CalcJctValve_K call.
                    Select Case DChangeType
                        Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                            mvarUserLossValue = CalcJctValve_K(AddLossIndex, BaseDiameterIn, 1)
                        Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                            ' DChangeType = diaSolver or diaSolverReduced only
                            mvarSolverLossValue = CalcJctValve_K(AddLossIndex, BaseDiameterIn, 1)
                    End Select
                End If
            End With
        ElseIf (ValveSource = valveSourceEnum.valveSourceEquivLength) Then

            ' Equivalent-length type 3 leaves LossValueUser and LossValueUser2 untouched.
            If EquivLengthLossType <> 3 Then
                ' BaseAreaType 1 or 5 selects the junction's second pipe. Types 0, 4 and all
                ' others select the first.
                Select Case BaseAreaType
                    Case 0, 4
                        PipeIndex = JctObj(JctIndex).PipeIndex(1)
                    Case 1, 5
                        PipeIndex = JctObj(JctIndex).PipeIndex(2)
                    Case Else
                        PipeIndex = JctObj(JctIndex).PipeIndex(1)
                End Select

                ' If no pipe index is stored, the pipe is found by its tag, using the same choice
                ' of first or second pipe.
                If PipeIndex = 0 Then
                    ' The PipeObject Does not exist. It is possible that the "CollectedBy option"
                    ' is used in the Junction Tab.
                    ' Collected by options causes that the collectng Pipe Object is not created
                    ' The searching, instead of Index, the Tag ( opposite of index), done for
                    ' that purpose.
                    Select Case BaseAreaType
                        Case 0, 4
                            PipeIndex = PipeIndexFromTag(JctObj(JctIndex).PipeNumber(1))
                        Case 1, 5
                            PipeIndex = PipeIndexFromTag(JctObj(JctIndex).PipeNumber(2))
                        Case Else
                            PipeIndex = PipeIndexFromTag(JctObj(JctIndex).PipeNumber(1))
                    End Select

                End If

                ' If no pipe is found either way, the user loss values keep their previous
                ' contents.
                If PipeIndex > 0 Then
                    ' Roughness type 3 passes the pipe's own roughness and every other type passes
                    ' 120. The diameter is passed in inches, from IDFeet at the solver-reduced
                    ' kind times 12.
                    If PipeObj(PipeIndex).RoughnessType = 3 Then
                        Call EquivLengthLossTypeValues_Valves(COMPDATA.SystemData.AltLossFactorMethod, EquivLengthLossType, _
                        CSng(PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) * 12.0#), _
                        sngLossVal, sngLossVal2, PipeObj(PipeIndex).Roughness)
                    Else
                        Call EquivLengthLossTypeValues_Valves(COMPDATA.SystemData.AltLossFactorMethod, EquivLengthLossType, _
                        CSng(PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) * 12.0#), _
                        sngLossVal, sngLossVal2, 120)
                    End If

                    ' Input and solver kinds both write the same two user loss values.
                    Select Case DChangeType
                        Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                            LossValueUser = sngLossVal
                            LossValueUser2 = sngLossVal2
                        Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                            ' DChangeType = diaSolver  20121003
                            ' or diaSolverReduced only
                            ' Added to make the concentric Expander work
                            ' this assumes that the Input loss value remains the same independent of D_O changes
                            ' and also these value  do not depend on junction form losses
                            LossValueUser = sngLossVal
                            LossValueUser2 = sngLossVal2
                    End Select
                End If
            End If
        Else
            ' Other valve sources divide the area by the junction's BaseAreaRatio first, giving
            ' sqrt(4A / ratio / π).
            With JctObj(JctIndex)
                BaseRatio = .BaseAreaRatio
                BaseDiameterIn = CSng(System.Math.Sqrt(4 * mvarBaseAreaSqFt / BaseRatio / 3.1415927))
            End With
            ' Only this branch refreshes mvarLossMultiplierValue. Handbook and equivalent-length
            ' valves keep whatever value it already holds, and that value feeds CdAB1 below.
            mvarLossMultiplierValue = GetLossMultiplierFromDiameter(BaseDiameterIn)
            ' AL-2305 Jct_Com matlab page24 Valve_Types
            If mvarLossMultiplierValue <= 0.0# Then mvarLossMultiplierValue = 1.0#
        End If

        ' The CdA multiplier is computed for every valve source. A result of zero or less falls
        ' back to 1, which leaves the solver CdA at RestrictedAreaSqFt unscaled.
        mvarCdAMultiplierValue = GetCdAMultiplierFromDiameter(BaseDiameterIn)
        ' AL-2262 Indir Sim Valves
        If mvarCdAMultiplierValue <= 0.0# Then mvarCdAMultiplierValue = 1.0#

        JctObj(JctIndex).CdASolverSet(RestrictedAreaSqFt * mvarCdAMultiplierValue)

        ' The FL and ID multipliers use the same fallback to 1 for results of zero or less.
        mvarFLMultiplierValue = GetFLMultiplierFromDiameter(BaseDiameterIn)
        ' AL-2305 Jct_Com matlab Page 24 Valve_Types
        If mvarFLMultiplierValue <= 0.0# Then mvarFLMultiplierValue = 1.0#

        mvarIDMultiplierValue = GetIDMultiplierFromDiameter(BaseDiameterIn)

        ' AL-2305 Jct_Com matlab Page 24 Valve_Types
        If mvarIDMultiplierValue <= 0.0# Then mvarIDMultiplierValue = 1.0#

        ' Only loss types 0 and 7 change XtSolver and XtpSolver here.
        If ((LossType = 0 Or LossType = 7)) Then

            ' -----------------------------------------
            ' get raw Data for factors
            XtSolver = XT(diaChangeEnum.diaSolver) * mvarCdAMultiplierValue
            ' XtpSolver starts as the unscaled XT. It keeps that value when IDSolver is not
            ' positive or ZetaSum is not positive.
            XtpSolver = XT(diaChangeEnum.diaSolver)
            XtpDownsDiscount = 0.0#
            XtpUpsDiscount = 0.0#
            XT_ZipSevern = 0.0#
            XtpUpsDiscountCoef = 0.0#
            ' Both IDs start at IDSolver, giving a ratio of 1. A side with no pipe assigned
            ' therefore adds zero to every discount.
            If IDSolver > 0.0# Then
                IDDown = IDSolver
                IDUp = IDSolver
                If JctObj(JctIndex).NumberOfPipes >= 1 Then
                    PipeIndex = PipeIndexFromTag(JctObj(JctIndex).PipeNumber(1))
                End If
                If JctObj(JctIndex).NumberOfPipes = 2 Then
                    PipeIndex2 = PipeIndexFromTag(JctObj(JctIndex).PipeNumber(2))
                End If
                ' With two pipes and no exit, the first pipe is the main pipe if its
                ' OutputFlowPipe is 0 or more; otherwise the second pipe is. A main pipe with
                ' non-negative OutputFlowPipe gives the downstream ID and the other pipe gives the
                ' upstream ID; otherwise the roles swap.
                If ((Not ExitType) And JctObj(JctIndex).NumberOfPipes = 2) Then
                    If PipeObj(PipeIndex).OutputFlowPipe >= 0 Then
                        PipeMain = PipeIndex
                        PipeSub = PipeIndex2
                    Else
                        PipeSub = PipeIndex
                        PipeMain = PipeIndex2
                    End If
                    ' -- The Pipediameter of the Main line is used to Find the coeffeicnt for the Downs Discount
                    With PipeObj(PipeMain)
                        '-----------------------------------------------------------------
                        ' -- Use Main branch ID for Y-Fitting.
                        '-----------------------------------------------------------------
                        If (.OutputFlowPipe >= 0) Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object PipeObj().IDFeet. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D"'
                            IDDown = CSng(.IDFeet(diaChangeEnum.diaSolverReduced))
                            If (PipeSub > 0) Then
                                'UPGRADE_WARNING: Couldn't resolve default property of object PipeObj().IDFeet. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D"'
                                IDUp = CSng(PipeObj(PipeSub).IDFeet(diaChangeEnum.diaSolverReduced))
                            End If
                        Else
                            'UPGRADE_WARNING: Couldn't resolve default property of object PipeObj().IDFeet. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D"'
                            IDUp = CSng(.IDFeet(diaChangeEnum.diaSolverReduced))
                            If (PipeSub > 0) Then
                                'UPGRADE_WARNING: Couldn't resolve default property of object PipeObj().IDFeet. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D"'
                                IDDown = CSng(PipeObj(PipeSub).IDFeet(diaChangeEnum.diaSolverReduced))
                            End If
                        End If
                    End With
                ElseIf (ExitType And JctObj(JctIndex).NumberOfPipes = 1) Then
                    ' For an exit junction with one pipe, that pipe's ID goes downstream if its
                    ' OutputFlowPipe is 0 or more and upstream otherwise. The other side stays at
                    ' IDSolver.
                    If PipeObj(PipeIndex).OutputFlowPipe >= 0 Then
                        PipeMain = PipeIndex
                    Else
                        PipeSub = PipeIndex
                    End If
                    With PipeObj(PipeIndex)
                        If .OutputFlowPipe >= 0 Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object PipeObj().IDFeet. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D"'
                            IDDown = CSng(.IDFeet(diaChangeEnum.diaSolverReduced))
                        Else
                            'UPGRADE_WARNING: Couldn't resolve default property of object PipeObj().IDFeet. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D"'
                            IDUp = CSng(.IDFeet(diaChangeEnum.diaSolverReduced))
                        End If
                    End With
                End If
                ' With r = IDSolver / IDDown, the downstream discount is 0.5(1 − r²)² and
                ' XT_ZipSevern is 1 − r⁴. An IDDown of zero or less gives 0.5 and 1.
                If IDDown > 0.0# Then
                    XtpDownsDiscount = 0.5 * (1.0# - (IDSolver / IDDown) ^ 2) ^ 2
                    XT_ZipSevern = 1.0# - (IDSolver / IDDown) ^ 4
                Else
                    XtpDownsDiscount = 0.5
                    XT_ZipSevern = 1.0#
                End If
                ' The upstream terms use r = IDSolver / IDUp: (1 − r²)² and 1 − r⁴. An IDUp of
                ' zero or less gives 1 and 1.
                If IDUp > 0.0# Then
                    XtpUpsDiscount = (1.0# - (IDSolver / IDUp) ^ 2) ^ 2
                    XtpUpsDiscountCoef = 1.0# - (IDSolver / IDUp) ^ 4
                Else
                    XtpUpsDiscount = 1.0#
                    XtpUpsDiscountCoef = 1.0#
                End If
                ' The squared terms can never go negative. The clamps matter for the 1 − r⁴ terms,
                ' which turn negative when IDSolver is larger than the pipe ID. Example: IDSolver
                ' 0.5 with both pipes at 1 gives 0.28125, 0.5625, 0.9375 and 0.9375, so ZetaSum =
                ' 0.84375.
                If XtpDownsDiscount < 0.0# Then XtpDownsDiscount = 0.0#
                If XtpUpsDiscount < 0.0# Then XtpUpsDiscount = 0.0#
                If XT_ZipSevern < 0.0# Then XT_ZipSevern = 0.0#
                If XtpUpsDiscountCoef < 0.0# Then XtpUpsDiscountCoef = 0.0#
                '-----------------------------------------------------------------
                ' -- Use Main branch ID for Y-Fitting(instead of both branches).
                '-----------------------------------------------------------------
                ZetaSum = XtpDownsDiscount + XtpUpsDiscount + XT_ZipSevern - XtpUpsDiscountCoef

                '-- for No Pipe Connected to the junction, ZetaSum is 0.0; and FP is 1.0

                FP = 1.0#
                ' FP = 1 / sqrt(1 + ZetaSum / 890 × (CdAB1 / d²)²). Example: IDSolver 0.5 gives d
                ' = 6, and CdAB1 = 36 makes the ratio 1, so FP = 1 / sqrt(1 + 0.84375 / 890),
                ' about 0.99953.
                If ZetaSum > 0.0# Then
                    XiUsed = 890.0#
                    CdAB1 = LossValueUser * mvarLossMultiplierValue
                    ' Loss type 7 converts the value with Kv_To_Cv before it is used.
                    If LossType = 7 Then CdAB1 = Kv_To_Cv(CdAB1)
                    ' Dividing by 0.08333333 is close to multiplying by 12, so an IDSolver of 0.5
                    ' gives about 6.
                    BaseDiameterFt = CSng(IDSolver / 0.08333333)
                    FP = CSng(1.0# / System.Math.Pow(1.0# + ZetaSum / XiUsed * (CdAB1 / BaseDiameterFt ^ 2) ^ 2, 0.5))

                    XK94 = 1000.0#
                    ' XtpSolver = XtSolver / FP² / (1 + XtSolver × (downstream discount +
                    ' XT_ZipSevern) / 1000 × (CdAB1 / d²)²). With FP near 1 and a small correction
                    ' term, XtpSolver stays close to XtSolver.
                    XtpSolver = CSng(XtSolver / FP ^ 2 / (1.0# + XtSolver * (XtpDownsDiscount + XT_ZipSevern) / XK94 * (CdAB1 / BaseDiameterFt ^ 2) ^ 2))
                End If
            End If
        End If

    End Sub

End Class
