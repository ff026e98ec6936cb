' Reads, writes and resets the settings of a spray junction type, stored as one comma-separated
' data string. InitializeJctType sizes the per-pipe and curve-fit arrays and creates both
' transient data sets, so ParseJctTypeData relies on it having run first. ParseJctTypeData
' consumes fields through a shared position index in exactly the order BuildJctTypeData appends
' them, so a change to one needs the same change to the other. With CustomJctDataOnly set, both
' skip the same blocks: the per-pipe values, optimization and constraints, the cost description,
' and the transient and event data. UpdateRawDataRefs keeps the raw data manager's reference for
' this junction in step with LossType.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic

Partial Friend Class CJctSpray

    'CJctSpray.cls : Spray Jct Type Object
    '
    Private mvarK_In() As Single 'K into the tee - 1 per main header - max 2
    ''' <summary>
    ''' Parallel to mvarK_In. InitializeJctType sizes it as ReDim(mvarMaxNumPipes), which gives
    ''' indices 0 to mvarMaxNumPipes, while parse and build use only 1 to NumJctTypePipes.
    ''' </summary>
    Private mvarK_Out() As Single 'K out of the tee
    ''' <summary>
    ''' Holds one value per pipe; the single unit string for all of them is ElevationDeltaUnits.
    ''' </summary>
    Private mvarElevationDelta() As Single 'used when mains have elevation changes between laterals
    ''' <summary>
    ''' Defaults to -1 in InitializeJctType and is otherwise just carried through parse and build.
    ''' </summary>
    Public MaxGraphX As Single
    ''' <summary>
    ''' Zero-based and NumCurveFitConsts long; it starts as five zeros and is zeroed again after
    ''' parsing when the stored PressureType was 0.
    ''' </summary>
    Private mvarCurveFitConstant() As Single 'a,b,c......
    ''' <summary>
    ''' A stored 0 is replaced during parsing by 1, with ExitPressure 0 and units "None".
    ''' </summary>
    Public ExitPressureType As Integer
    Public ElevationDeltaUnits As String

    ''' <summary>
    ''' Defaults to 1 in InitializeJctType.
    ''' </summary>
    Public PctDependentValues As Integer

    ''' <summary>
    ''' Defaults to "NA". AddFluidComma is applied when it is read and RemoveFluidComma when it is
    ''' written.
    ''' </summary>
    Public JctCostDBDesc As String

    ''' <summary>
    ''' These capability flags are set to fixed values only in InitializeJctType and are never part
    ''' of the data string.
    ''' </summary>
    Public JctHasPipeValues As Boolean
    Public JctHasRestrictedArea As Boolean
    Public JctHasConstraints As Boolean
    Public JctHasEvents As Boolean
    Public JctHasCostData As Boolean
    Public JctSupportsSpecialCondition As Boolean
    Public JctSupportsTransientData As Boolean
    Public JctSupportsTransientDataInOutfile As Boolean
    Public JctSupportsReferencePressure As Boolean
    Public JctDirectionalType As Boolean
    Public NumTransientDataTypes As Integer
    Public NumTransientOutput As Integer
    Public JctTypeName As String
    Public NumJctTypePipes As Integer
    ''' <summary>
    ''' InitializeJctType hands this out through its MaxNumPipes argument and sizes the per-pipe
    ''' arrays from it.
    ''' </summary>
    Private mvarMaxNumPipes As Integer

    ''' <summary>
    ''' Each Get*Data call reads the next field at IPos and shares ErrFlag with all the others.
    ''' ErrFlag is tested only around the fields added in later versions, so those fields are
    ''' assigned only when it is 0 and otherwise keep their prior values.
    ''' </summary>
    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0)
        ' In EXE mode a runtime error in any read skips that statement, and parsing continues with
        ' the next field.
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim j As Integer
        Dim nConstraints As Integer
        Dim ZeroValues As Boolean
        Dim tTransientSpecialCondition As Integer
        Dim tTmpStr As String
        Dim tDoubleData As Single

        ZeroValues = False

        ' Reads three singles per pipe. For example, with 2 pipes the order is K_In(1), K_Out(1),
        ' ElevationDelta(1), K_In(2), K_Out(2), ElevationDelta(2).
        If CustomJctDataOnly = False Then
            For j = 1 To NumJctTypePipes
                GetSingleData(DataString, IPos, SepType, mvarK_In(j), ErrFlag)
                GetSingleData(DataString, IPos, SepType, mvarK_Out(j), ErrFlag)
                GetSingleData(DataString, IPos, SepType, mvarElevationDelta(j), ErrFlag)
            Next j
        End If

        GetIntegerData(DataString, IPos, SepType, SprayType, ErrFlag)

        'Ver 6.0
        GetIntegerData(DataString, IPos, SepType, LossType, ErrFlag)

        GetIntegerData(DataString, IPos, SepType, PressureType, ErrFlag)

        GetStringData(DataString, IPos, SepType, PressureUnits, ErrFlag)
        ' Only a flag is set here. The reset waits until the end so that the reads in between
        ' still consume their fields and IPos stays aligned.
        If PressureType = 0 Then ZeroValues = True

        GetIntegerData(DataString, IPos, SepType, FlowType, ErrFlag)

        GetStringData(DataString, IPos, SepType, FlowUnits, ErrFlag)

        GetSingleData(DataString, IPos, SepType, MaxGraphX, ErrFlag)

        GetIntegerData(DataString, IPos, SepType, CurveFitType, ErrFlag)

        GetIntegerData(DataString, IPos, SepType, NumCurveFitConsts, ErrFlag)
        ' The count comes first and then that many constants; a count of 0 reads none.
        For i = 0 To NumCurveFitConsts - 1
            GetSingleData(DataString, IPos, SepType, mvarCurveFitConstant(i), ErrFlag)
        Next i

        GetSingleData(DataString, IPos, SepType, FlowArea, ErrFlag)

        GetStringData(DataString, IPos, SepType, FlowAreaUnits, ErrFlag)

        GetIntegerData(DataString, IPos, SepType, SpargerHoles, ErrFlag)

        GetSingleData(DataString, IPos, SepType, LossValue, ErrFlag)

        GetIntegerData(DataString, IPos, SepType, ExitPressureType, ErrFlag)

        GetSingleData(DataString, IPos, SepType, ExitPressure, ErrFlag)

        GetStringData(DataString, IPos, SepType, ExitPressureUnits, ErrFlag)

        ' A stored exit pressure type of 0 is normalized here, after its value and units have
        ' already been consumed.
        If ExitPressureType = 0 Then
            ExitPressureType = 1
            ExitPressure = 0
            ExitPressureUnits = "None"
        End If

        GetSingleData(DataString, IPos, SepType, ExitTemperature, ErrFlag)

        GetStringData(DataString, IPos, SepType, ExitTemperatureUnits, ErrFlag)

        GetStringData(DataString, IPos, SepType, ElevationDeltaUnits, ErrFlag)

        If CustomJctDataOnly = False Then

            ' These fields are present only in full data strings, matching the same test in
            ' BuildJctTypeData.
            GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)

            GetIntegerData(DataString, IPos, SepType, nConstraints, ErrFlag)
            For i = 1 To nConstraints
                GetStringData(DataString, IPos, SepType, tTmpStr, ErrFlag)
                ' Pairs with RemoveFluidComma, which BuildJctTypeData applies to each constraint
                ' name.
                tTmpStr = AddFluidComma(tTmpStr)
                AddConstraint(tTmpStr)
            Next i

            GetStringData(DataString, IPos, SepType, tTmpStr, ErrFlag)
            JctCostDBDesc = AddFluidComma(tTmpStr)

        End If

        'this data item was added to jct types in version 4.21.3
        GetSingleData(DataString, IPos, SepType, tDoubleData, ErrFlag)
        ' Assigned only when ErrFlag is 0 after this read; otherwise RestrictedArea keeps its
        ' prior value.
        If ErrFlag = 0 Then
            RestrictedArea = tDoubleData
        End If

        'this data item was added to jct types in version 5.24.11
        GetStringData(DataString, IPos, SepType, tTmpStr, ErrFlag)
        If ErrFlag = 0 Then
            RestrictedAreaUnits = tTmpStr
        End If

        If CustomJctDataOnly = False Then

            GetIntegerData(DataString, IPos, SepType, PctDependentValues, ErrFlag)

            ' The property is copied into a local that starts with its current value, read into,
            ' and then written back.
            tTransientSpecialCondition = TransientSpecialCondition
            GetIntegerData(DataString, IPos, SepType, tTransientSpecialCondition, ErrFlag)
            TransientSpecialCondition = tTransientSpecialCondition

            GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(0), ErrFlag)

            GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(1), ErrFlag)

            tTransientSpecialCondition = AbsoluteTime
            GetIntegerData(DataString, IPos, SepType, tTransientSpecialCondition, ErrFlag)
            AbsoluteTime = tTransientSpecialCondition

            ' There are two event slots, 0 and 1, with eight fields each, in the same order as the
            ' event loop in BuildJctTypeData.
            For j = 0 To 1
                GetIntegerData(DataString, IPos, SepType, mvarEventParameter(j), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventOperator(j), ErrFlag)
                GetSingleData(DataString, IPos, SepType, mvarEventValue(j), ErrFlag)
                GetStringData(DataString, IPos, SepType, mvarEventValueUnits(j), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventFirstLocation(j), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventFirstObject(j), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventSecondLocation(j), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventSecondObject(j), ErrFlag)
            Next j

            ' Each data set is cleared and reset to one Y group with default units just before
            ' ParseDataSetData reads its block from the same string and position.
            ClearAllTransientData(0)

            mvarTransientData(0).ParseDataSetData(DataString, IPos)
            ClearAllTransientData(1)

            mvarTransientData(1).ParseDataSetData(DataString, IPos)
        End If

        'this data item was added to jct types in version 6.09
        GetIntegerData(DataString, IPos, SepType, tTransientSpecialCondition, ErrFlag)
        If ErrFlag = 0 Then
            RefDensityType = CType(tTransientSpecialCondition, refdensityEnum)
            ' READ IN USER-ENTERED REF DENSITY DATA
            GetSingleData(DataString, IPos, SepType, RefDensityUserValue, ErrFlag)
            GetStringData(DataString, IPos, SepType, RefDensityUserUnits, ErrFlag)
        End If

        ' A PressureType of 0 read earlier sets pressure and flow to type 1 with units "None" and
        ' zeroes every curve-fit constant that was just read.
        If ZeroValues = True Then
            PressureType = 1
            PressureUnits = "None"
            FlowType = 1
            FlowUnits = "None"
            For i = 0 To NumCurveFitConsts - 1
                mvarCurveFitConstant(i) = 0
            Next
        End If

    End Sub

    ''' <summary>
    ''' Index selects data set 0 or 1. With TerminateObject set, the object is dropped, so that slot
    ''' needs a new CRawDataSet, as InitializeJctType creates, before it is used again.
    ''' </summary>
    Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)
        If TerminateObject Then
            mvarTransientData(Index) = Nothing
        Else
            With mvarTransientData(Index)
                .ClearAllXYData()
                .ResetNumYGroups(1)
                ' X units come from preferred units entry 24, the same as in InitializeJctType.
                .XUnits = COMPDATA.ParameterData.PreferredUnits(24)
                .YUnits(1) = "None"
            End With
        End If
    End Sub

    ''' <summary>
    ''' Adds one (Time, Trans) point to data set Index in Y group 1.
    ''' </summary>
    Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)
        If EXE_Mode Then On Error Resume Next
        Dim tIndex As Integer

        With mvarTransientData(Index)
            tIndex = .AddXYData(Time, Trans, 1, -2)
        End With

    End Sub


    ''' <summary>
    ''' Returns the type name and maximum pipe count through the ByRef arguments, sets SpcCond to 0,
    ''' and then resets every setting to its default.
    ''' </summary>
    Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer

        JctName = JctTypeName
        ' MaxNumPipes is filled from mvarMaxNumPipes and copied straight back, so the stored
        ' maximum is unchanged.
        MaxNumPipes = mvarMaxNumPipes
        SpcCond = 0

        'THESE VARIABLES STORE THE DEFAULT (Initialized) VALUES OF THE VARIABLES BELOW
        mvarMaxNumPipes = MaxNumPipes
        ' ReDim reallocates the array, so any previous K values are discarded. For example,
        ' MaxNumPipes 2 gives indices 0 to 2.
        ReDim mvarK_In(mvarMaxNumPipes)
        ReDim mvarK_Out(mvarMaxNumPipes)
        ReDim mvarElevationDelta(mvarMaxNumPipes)

        LossType = 0

        PressureType = COMPDATA.ParameterData.PressureType
        PressureUnits = "None"
        FlowType = COMPDATA.ParameterData.FlowType
        FlowUnits = "None"
        MaxGraphX = -1
        CurveFitType = 1
        NumCurveFitConsts = 5
        ' Allocates indices 0 to 4, matching the five constants set just above.
        ReDim mvarCurveFitConstant(NumCurveFitConsts - 1)
        For i = 0 To NumCurveFitConsts - 1
            mvarCurveFitConstant(i) = 0
        Next i
        FlowAreaUnits = "None"
        ExitPressureType = COMPDATA.ParameterData.PressureType
        ExitPressure = 1
        ExitPressureUnits = "None"
        ExitTemperatureUnits = "None"
        ElevationDeltaUnits = "None"
        RestrictedAreaUnits = "None"
        mvarOptimizeFlag = 0
        ClearConstraints()
        JctCostDBDesc = "NA"
        LossValue = 1
        RefDensityType = refdensityEnum.NoCorrection
        RefDensityUserUnits = "None"

        ' Creates fresh data sets for both transient slots and resets both event slots to -1 and
        ' "None".
        For i = 0 To 1
            mvarTransientData(i) = New CRawDataSet
            With mvarTransientData(i)
                .ResetNumYGroups(1)
                .XUnits = COMPDATA.ParameterData.PreferredUnits(24)
                .YUnits(1) = "None"
            End With
            mvarEventParameter(i) = -1
            mvarEventOperator(i) = -1
            mvarEventValueUnits(i) = "None"
            mvarEventFirstLocation(i) = -1
            mvarEventFirstObject(i) = -1
            mvarEventSecondLocation(i) = -1
            mvarEventSecondObject(i) = -1
        Next i

        PctDependentValues = 1
        TransientSpecialCondition = 0

        mvarRepeatTransient(0) = 0
        mvarRepeatTransient(1) = 0
        AbsoluteTime = 0

        'THESE VARIABLES ARE SET AT INITIALIZATION ONLY
        JctHasPipeValues = True
        JctHasRestrictedArea = True
        JctHasConstraints = True
        JctHasEvents = True
        JctHasCostData = True
        JctSupportsSpecialCondition = True
        JctSupportsTransientData = True
        JctSupportsTransientDataInOutfile = False
        JctSupportsReferencePressure = False
        JctDirectionalType = False
        NumTransientOutput = 0

        NumTransientDataTypes = 0

    End Sub

    ''' <summary>
    ''' Constraint names are 1-based, and an Index outside 1 to mvarNumConstraints is ignored.
    ''' </summary>
    Public Sub RenameConstraint(ByRef Index As Integer, ByRef NewName As String)
        If Index > 0 And Index <= mvarNumConstraints Then
            mvarConstraintName(Index) = NewName
        End If
    End Sub

    ''' <summary>
    ''' Every field is appended with a leading comma, so the result starts with a comma. Numbers go
    ''' through ToSTR and CDecimalWrite, and unit strings are trimmed.
    ''' </summary>
    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim j As Integer
        Dim tStr As String

        '*** remember to increment DataStringVersion whenever you
        '*** change the data written out...updates to this function require
        '*** similar changes to be made to ParseJctTypeData

        tStr = ""
        ' The per-pipe triples are written for indices 1 to NumJctTypePipes, in the order
        ' ParseJctTypeData reads them.
        If CustomJctDataOnly = False Then
            For j = 1 To NumJctTypePipes
                tStr = tStr & "," & CDecimalWrite(ToSTR(mvarK_In(j)))
                tStr = tStr & "," & CDecimalWrite(ToSTR(mvarK_Out(j)))
                tStr = tStr & "," & CDecimalWrite(ToSTR(mvarElevationDelta(j)))
            Next j
        End If

        tStr = tStr & "," & CDecimalWrite(ToSTR(SprayType))

        'Ver 6.0
        tStr = tStr & "," & CDecimalWrite(ToSTR(LossType))

        tStr = tStr & "," & CDecimalWrite(ToSTR(PressureType))
        tStr = tStr & "," & VB.Trim(PressureUnits)
        tStr = tStr & "," & CDecimalWrite(ToSTR(FlowType))
        tStr = tStr & "," & VB.Trim(FlowUnits)
        tStr = tStr & "," & CDecimalWrite(ToSTR(MaxGraphX))
        tStr = tStr & "," & CDecimalWrite(ToSTR(CurveFitType))
        tStr = tStr & "," & CDecimalWrite(ToSTR(NumCurveFitConsts))
        ' Writes exactly NumCurveFitConsts constants after the count, which is how
        ' ParseJctTypeData knows how many to read.
        For i = 0 To NumCurveFitConsts - 1
            tStr = tStr & "," & CDecimalWrite(ToSTR(mvarCurveFitConstant(i)))
        Next i
        tStr = tStr & "," & CDecimalWrite(ToSTR(FlowArea))
        tStr = tStr & "," & VB.Trim(FlowAreaUnits)
        tStr = tStr & "," & CDecimalWrite(ToSTR(SpargerHoles))
        tStr = tStr & "," & CDecimalWrite(ToSTR(LossValue))
        tStr = tStr & "," & CDecimalWrite(ToSTR(ExitPressureType))
        tStr = tStr & "," & CDecimalWrite(ToSTR(ExitPressure))
        tStr = tStr & "," & VB.Trim(ExitPressureUnits)
        tStr = tStr & "," & CDecimalWrite(ToSTR(ExitTemperature))
        tStr = tStr & "," & VB.Trim(ExitTemperatureUnits)
        tStr = tStr & "," & VB.Trim(ElevationDeltaUnits)

        If CustomJctDataOnly = False Then
            tStr = tStr & "," & CDecimalWrite(ToSTR(mvarOptimizeFlag))
            tStr = tStr & "," & CDecimalWrite(ToSTR(mvarNumConstraints))
            For i = 1 To mvarNumConstraints
                ' RemoveFluidComma is applied to each name, so names cannot break the
                ' comma-separated fields.
                tStr = tStr & "," & RemoveFluidComma(mvarConstraintName(i))
            Next i
            tStr = tStr & "," & RemoveFluidComma(JctCostDBDesc)
        End If

        ' Written whether or not CustomJctDataOnly is set, matching the unconditional reads in
        ' ParseJctTypeData.
        tStr = tStr & "," & CDecimalWrite(ToSTR(RestrictedArea))  'added in version 4.21.3
        tStr = tStr & "," & VB.Trim(RestrictedAreaUnits)

        If CustomJctDataOnly = False Then
            tStr = tStr & "," & CDecimalWrite(ToSTR(PctDependentValues))
            tStr = tStr & "," & CDecimalWrite(ToSTR(TransientSpecialCondition))

            tStr = tStr & "," & CDecimalWrite(ToSTR(mvarRepeatTransient(0)))
            tStr = tStr & "," & CDecimalWrite(ToSTR(mvarRepeatTransient(1)))
            tStr = tStr & "," & CDecimalWrite(ToSTR(AbsoluteTime))

            For j = 0 To 1
                tStr = tStr & "," & CDecimalWrite(ToSTR(mvarEventParameter(j)))
                tStr = tStr & "," & CDecimalWrite(ToSTR(mvarEventOperator(j)))
                tStr = tStr & "," & CDecimalWrite(ToSTR(mvarEventValue(j)))
                tStr = tStr & "," & VB.Trim(mvarEventValueUnits(j))
                tStr = tStr & "," & CDecimalWrite(ToSTR(mvarEventFirstLocation(j)))
                tStr = tStr & "," & CDecimalWrite(ToSTR(mvarEventFirstObject(j)))
                tStr = tStr & "," & CDecimalWrite(ToSTR(mvarEventSecondLocation(j)))
                tStr = tStr & "," & CDecimalWrite(ToSTR(mvarEventSecondObject(j)))
            Next j

            ' Each transient data set appends its own serialized block, which ParseDataSetData
            ' reads back.
            tStr = tStr & "," & mvarTransientData(0).BuildDataSetData
            tStr = tStr & "," & mvarTransientData(1).BuildDataSetData
        End If

        ' FOR VERSION 6.09 ADDITIONS
        tStr = tStr & "," & CDecimalWrite(ToSTR(CInt(RefDensityType)))
        tStr = tStr & "," & CDecimalWrite(ToSTR(RefDensityUserValue))
        tStr = tStr & "," & VB.Trim(RefDensityUserUnits)

        BuildJctTypeData = tStr
    End Function

    ''' <summary>
    ''' Does nothing for an empty key. For LossType 2 or 3 it registers this junction against the
    ''' key for the current scenario. For any other loss type it removes that reference and sets the
    ''' key to "None".
    ''' </summary>
    Public Sub UpdateRawDataRefs(ByRef RawDataKey As String, ByRef JctNumber As Integer)
        Dim tNumRefs As Integer

        If EXE_Mode Then On Error Resume Next

        If EmptyString(RawDataKey) = False Then
            If LossType = 2 Or LossType = 3 Then
                tNumRefs = COMPDATA.RawDataManager.AddRawDataReference(RawDataKey, JctNumber, COMPDATA.ScenarioMgr.CurrentNumber, 1)
                ' When the manager reports zero references after the add, the key is replaced by
                ' "None".
                If tNumRefs = 0 Then
                    RawDataKey = "None"
                End If
            Else
                COMPDATA.RawDataManager.RemoveRawDataReference(RawDataKey, JctNumber, COMPDATA.ScenarioMgr.CurrentNumber)
                RawDataKey = "None"
            End If
        End If
    End Sub


End Class
