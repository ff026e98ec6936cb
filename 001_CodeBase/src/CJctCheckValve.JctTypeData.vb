' Holds the check valve junction's type data: default values, the parameters offered for display,
' and the conversion of all fields to and from a comma-separated string. InitializeJctType must
' run first, because it creates the raw data sets (loss multipliers, two transient sets, loss
' against angle) that the parse, build and clear methods call into. BuildJctTypeData writes fields
' in one fixed order. ParseJctTypeData reads them back in that same order, moving a shared
' position through the string. BuildJctTypeScenarioData walks that order over a scenario string
' and its parent string together to merge them. CopyJctTypeFrom copies between check valves by
' building a string from one and parsing it into the other, so a new field must be added to all
' three sequences at the same place.
Option Strict Off
Option Explicit On

Partial Friend Class CJctCheckValve
    '************************************************************************************
    '*** Data associated with the Pressure, Flow and Density Types, Units & Values

    '******************************************************
    '*** Units types
    'Pressure=0-Psia,1-BarAbs,2-KPascalAbs,3-AtmAbs,4-MWaterAbs,5-InHgAbs
    '         6-Psig,7-BarGauge,8-KPascalGauge,9-AtmGauge,10-MWaterGauge,11-InHgGauge
    '         12-None,14-TorAbs,15-TorGauge
    'Flow=0-Gpm,1-Cuft/Sec,2-Cuft/Min,3-Cuft/Hr,4-Cuft/Day,
    '     5-Liter/Sec,6-Liter/Min,7-Liter/Hr,8-Liter/Day,
    '     9-Imgal/Sec,10-Imgal/Min,11-Imgal/Hr,12-Imgal/Day,
    '     13-Kgal/Sec,14-Kgal/Min,15-Kgal/Hr,16-Kgal/Day,
    '     17-Mgal/Sec,18-Mgal/Min,19-Mgal/Hr,20-Mgal/Day,
    '     21-None,24-Impgal/min,25-bbl/sec,26-bbl/min,27-bbl/hr,28-bbl/day,
    '     29-ft3/min,30-ft3/sec,31-lb/min,32-lb/sec,33-kg/s,34-kg/min,
    '     35-m3/hr,36-m3/sec

    'Closure Velocity

    'Used only to allow open in transient, not used in steady state

    'variables for restricted area and base area

    '******************************************************
    '*** Variables needed for automated sizing
    '***************************************************

    'Density correction flag & Data- 0=no correction,1=standard,2=user input value

    'Variables used to determine fluid properties for tanks
    'outlet dia used, else fluid properties from pressure & temperature are used

    '****** Data for Transient Simulation Junctions
    'needed only as place-holders to remember the data (CheckValve doesn't use Event)

    '************************************************************************************
    '*** Junction Type Definitiion Properties ***

    Public Sub FillJctTypeMDSelection(ByRef LocalList As AFTCheckedListBox, ByRef InsertLineNum As Integer)
        ' When EXE_Mode is set, a runtime error in any statement is skipped and the next statement
        ' runs, so one failed insert does not stop the rest of the list.
        If EXE_Mode Then On Error Resume Next

        With LocalList
            ' InsertLineNum is ByRef and is raised before each insert, so each item lands one line
            ' below the previous one and the caller gets back the index of the last inserted line.
            InsertLineNum = InsertLineNum + 1
            ' The number passed with each entry is the parameter code looked up later in
            ' MDParamIndex; the text is only the label shown.
            .AFTListInsert(InsertLineNum, "Special Condition", 101) 'Special Condition

            If ShowTransientFeatures() Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Reopening Delta Pressure", 112)
            End If

            ' Closure velocity, reference density, base area and restricted area are left out at
            ' complexity level 100 and above, so the list length and every later InsertLineNum
            ' depend on this level.
            If ComplexityLevel < 100 Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Closure Velocity", 120)
            End If

            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Loss Model", 102) 'Loss type
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Loss Value", 103) 'Loss value
            If ComplexityLevel < 100 Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Reference Density", 121) 'Reference Density
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Base Area", 107)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Restricted Area", 106)
            End If

            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Curve Fit Parameters", 104) 'Curve fit parameters
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Polynomial Constants", 105) 'Curve fit polynomial constants

            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "FD", 113) 'FD
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "FL", 114) 'FL

            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Valve Diameter", 115) 'Valve Diameter

            ' Sizing level and cost database appear only when some automated sizing is in use.
            If IsAutomatedSizingUsedAny() Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Sizing Level", 108) 'Junction sizing constraints
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Cost Database", 111) 'Junction cost information
            End If

            LocalList.BindEnd()

        End With

        With LocalList
            Dim i As Integer
            ' Every item in AFTList is visited, including any inserted before this method was
            ' called; an item is checked when its code maps to a positive MDParamIndex, and 0 or
            ' below leaves it unchecked.
            For i = 0 To .AFTList.Count - 1
                Dim MItem As AFTListItem = LocalList.AFTList(i)
                Dim TmpXlate As Integer = MItem.Value
                Dim ParamIndex As Integer = Me.MDParamIndex(TmpXlate)
                MItem.Value = TmpXlate
                If ParamIndex > 0 Then
                    .SetItemChecked(i, True) 'Will automatically recall Click event
                End If
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Fixed section header naming this junction type's list.
    ''' </summary>
    Public Function GetCustomHeader() As String
        Dim newHdr As String = "[Check Valve List]"
        Return newHdr
    End Function

    ''' <summary>
    ''' Reads fields from DataString starting at IPos, in the exact order BuildJctTypeData writes
    ''' them; each READMOD call moves IPos past one field, so a skipped or reordered read shifts
    ''' every later value.
    ''' </summary>
    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0)
        Dim TmpStr As String
        Dim count As Integer, i As Integer

        If EXE_Mode Then On Error Resume Next

        ' LoadFlag is held True while fields are assigned, and its entry value is kept so it can
        ' be restored at the end; a call made during another load leaves that load's flag as it
        ' found it.
        Dim PrevLoadFlag As Boolean = LoadFlag
        LoadFlag = True

        Dim MajorZeroPressure As Boolean = False
        Dim TmpValue As Integer
        READMOD.GetIntegerData(DataString, IPos, SepType, TmpValue, ErrFlag)
        LossType = TmpValue
        READMOD.GetIntegerData(DataString, IPos, SepType, PressureType, ErrFlag)
        READMOD.GetStringData(DataString, IPos, SepType, PressureUnits, ErrFlag, True)
        ' A stored pressure type of 0 is only noted here; the reset happens after all fields are
        ' read, so the reads keep their positions.
        If PressureType = 0 Then MajorZeroPressure = True
        'Added to avoid zero pressure type in cases of check valve in LV
        READMOD.GetIntegerData(DataString, IPos, SepType, FlowType, ErrFlag)
        READMOD.GetStringData(DataString, IPos, SepType, FlowUnits, ErrFlag, True)
        READMOD.GetSingleData(DataString, IPos, SepType, MaxGraphX, ErrFlag)
        READMOD.GetIntegerData(DataString, IPos, SepType, CurveFitType, ErrFlag)

        READMOD.GetIntegerData(DataString, IPos, SepType, NumCurveFitConsts, ErrFlag)
        ' The constants go into the existing mvarCurveFitConstant array, which this method does
        ' not resize, so the array must already hold NumCurveFitConsts entries (InitializeJctType
        ' sizes it for 5).
        For i = 0 To NumCurveFitConsts - 1
            READMOD.GetSingleData(DataString, IPos, SepType, mvarCurveFitConstant(i), ErrFlag)
        Next i

        READMOD.GetIntegerData(DataString, IPos, SepType, ValveState, ErrFlag)

        Dim TmpSingle As Single
        READMOD.GetSingleData(DataString, IPos, SepType, TmpSingle, ErrFlag)
        RestrictedArea = TmpSingle
        READMOD.GetStringData(DataString, IPos, SepType, TmpStr, ErrFlag, True)
        RestrictedAreaUnits = TmpStr

        READMOD.GetSingleData(DataString, IPos, SepType, TmpSingle, ErrFlag)
        LossValueUser = TmpSingle

        READMOD.GetIntegerData(DataString, IPos, SepType, TmpValue, ErrFlag)
        BaseAreaType = TmpValue
        READMOD.GetSingleData(DataString, IPos, SepType, TmpSingle, ErrFlag)
        BaseAreaValue = TmpSingle
        READMOD.GetStringData(DataString, IPos, SepType, TmpStr, ErrFlag, True)
        BaseAreaUnits = TmpStr

        ' The loss multiplier set is cleared before parsing so no earlier points remain; the data
        ' set parser consumes its own block and advances IPos past it.
        Me.ClearAllLossMultipliers(False)
        mvarLossMultipliers.ParseDataSetData(DataString, IPos, True)
        SetLossMultDiamUnitFactor()

        ' Optimize flag, constraints and cost database are present only in full strings;
        ' BuildJctTypeData omits them under the same flag, so writer and reader must agree on it.
        If Not CustomJctDataOnly Then
            READMOD.GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            READMOD.GetIntegerData(DataString, IPos, SepType, count, ErrFlag)
            For i = 1 To count
                READMOD.GetStringData(DataString, IPos, SepType, TmpStr, ErrFlag, True)
                ' AddFluidComma undoes the RemoveFluidComma applied when the name was written,
                ' then the name is handed to AddConstraint.
                TmpStr = CommonStrings.AddFluidComma(TmpStr, True)
                AddConstraint(TmpStr)
            Next i
            READMOD.GetStringData(DataString, IPos, SepType, TmpStr, ErrFlag, True)
            JctCostDBDesc = CommonStrings.AddFluidComma(TmpStr, True)
        End If

        ' Version 0 strings carry no delta pressure fields, so nothing is read and only the units
        ' are chosen from the preferred units by the current DeltaPressureType: 0 uses entry 0
        ' (pressure), any other value uses entry 11 (vacuum).
        If DataStringVersion = 0 Then
            If DeltaPressureType = 0 Then
                DeltaPressureUnits = ParameterData.PreferredUnits(0) 'Pressure units
            Else
                DeltaPressureUnits = ParameterData.PreferredUnits(11) 'vacuum units
            End If

        Else

            'DeltaPressure for Reopen Delta Pressure option
            READMOD.GetIntegerData(DataString, IPos, SepType, DeltaPressureType, ErrFlag)
            READMOD.GetSingleData(DataString, IPos, SepType, DeltaPressure, ErrFlag)
            READMOD.GetStringData(DataString, IPos, SepType, DeltaPressureUnits, ErrFlag, True)

            ' A read type of 0 is not kept; for example, a stored ",0,5,psi" loads as type 1,
            ' delta pressure 0, units None.
            If DeltaPressureType = 0 Then
                DeltaPressureType = 1 'Delta pressure type
                DeltaPressure = 0 'Delta pressure
                DeltaPressureUnits = "None" 'Delta pressure units
            End If

        End If

        READMOD.GetSingleData(DataString, IPos, SepType, FD, ErrFlag)
        READMOD.GetSingleData(DataString, IPos, SepType, FL, ErrFlag)

        READMOD.GetSingleData(DataString, IPos, SepType, TmpSingle, ErrFlag)
        ID = TmpSingle
        TmpStr = "None"
        READMOD.GetStringData(DataString, IPos, SepType, TmpStr, ErrFlag, True)
        IDUnits = TmpStr

        If Not CustomJctDataOnly Then 'notice it is "transient data" not "transient options"
            READMOD.GetIntegerData(DataString, IPos, SepType, PctDependentValues, ErrFlag)

            '********************************************************************************
            '*** Read Junction Transient Data - Events

            READMOD.GetIntegerData(DataString, IPos, SepType, TmpValue, ErrFlag)
            ' The read value is kept only when the current condition is already 0 or above;
            ' InitializeJctType sets -1, so on a freshly initialized valve the stored value is
            ' read past and discarded.
            If TransientSpecialCondition >= 0 Then TransientSpecialCondition = TmpValue

            ' Both transient sets are cleared and then parsed, set 0 before set 1, the order
            ' BuildJctTypeData writes them.
            Me.ClearAllTransientData(0, False) : mvarTransientData(0).ParseDataSetData(DataString, IPos, True)
            Me.ClearAllTransientData(1, False) : mvarTransientData(1).ParseDataSetData(DataString, IPos, True)
            READMOD.GetSingleData(DataString, IPos, SepType, CloseVelocity, ErrFlag)
            READMOD.GetStringData(DataString, IPos, SepType, CloseVelocityUnits, ErrFlag, True)

            '*** End Reading Transient Data
            '********************************************************************************
        End If

        READMOD.GetIntegerData(DataString, IPos, SepType, TmpValue, ErrFlag)
        ' The density value and units are read only when ErrFlag is 0 after the type read;
        ' otherwise they keep their prior values.
        If ErrFlag = 0 Then
            RefDensityType = CType(TmpValue, refdensityEnum)

            READMOD.GetSingleData(DataString, IPos, SepType, RefDensityUserValue, ErrFlag)
            READMOD.GetStringData(DataString, IPos, SepType, RefDensityUserUnits, ErrFlag, True)
        End If
        '*** End Reading Density Correction

        '*** Read Vacuum,Transient Option Data
        READMOD.GetIntegerData(DataString, IPos, SepType, AllowOpenInTransient, ErrFlag)
        READMOD.GetIntegerData(DataString, IPos, SepType, ValveInertiaModel, ErrFlag)

        READMOD.GetSingleData(DataString, IPos, SepType, DiskInertiaUser, ErrFlag)
        READMOD.GetStringData(DataString, IPos, SepType, DiskInertiaUserUnits, ErrFlag, True)
        READMOD.GetSingleData(DataString, IPos, SepType, LengthToCGUser, ErrFlag)
        READMOD.GetStringData(DataString, IPos, SepType, LengthToCGUserUnits, ErrFlag, True)
        READMOD.GetSingleData(DataString, IPos, SepType, DiskAreaUser, ErrFlag)
        READMOD.GetStringData(DataString, IPos, SepType, DiskAreaUserUnits, ErrFlag, True)
        READMOD.GetSingleData(DataString, IPos, SepType, DiskWeightUser, ErrFlag)
        READMOD.GetStringData(DataString, IPos, SepType, DiskWeightUserUnits, ErrFlag, True)
        READMOD.GetSingleData(DataString, IPos, SepType, SpringConstantUser, ErrFlag)
        READMOD.GetStringData(DataString, IPos, SepType, SpringConstantUserUnits, ErrFlag, True)
        ' A units field that is numeric is taken as a code: it is stored as an integer and the
        ' text is replaced by GetSpringConstantUnitsValue of that code. InitializeJctType writes
        ' "-1", so the default takes this path with code -1.
        If IsNumeric(SpringConstantUserUnits) Then SpringConstantUserUnitsInteger = CInteger(SpringConstantUserUnits, False) : SpringConstantUserUnits = GetSpringConstantUnitsValue(SpringConstantUserUnitsInteger)

        READMOD.GetSingleData(DataString, IPos, SepType, ValveClosedTorqueUser, ErrFlag)
        READMOD.GetStringData(DataString, IPos, SepType, ValveClosedTorqueUserUnits, ErrFlag, True)
        ' Torque units follow the same numeric-code rule as the spring constant units.
        If IsNumeric(ValveClosedTorqueUserUnits) Then ValveClosedTorqueUserUnitsInteger = CInteger(ValveClosedTorqueUserUnits, False) : ValveClosedTorqueUserUnits = GetTorqueUnitsValue(ValveClosedTorqueUserUnitsInteger)

        READMOD.GetSingleData(DataString, IPos, SepType, ThetaMin, ErrFlag)
        READMOD.GetSingleData(DataString, IPos, SepType, ThetaMax, ErrFlag)
        ' The loss-against-angle set parses its own block and advances IPos, like the other data
        ' sets.
        mvarValveLossVsTheta.ParseDataSetData(DataString, IPos, True)
        READMOD.GetIntegerData(DataString, IPos, SepType, DynamicPerformanceType, ErrFlag)
        READMOD.GetIntegerData(DataString, IPos, SepType, ValveOrientationType, ErrFlag)
        READMOD.GetSingleData(DataString, IPos, SepType, ValveOrientationAngle, ErrFlag)

        ' This runs after every field has been read. Pressure and flow types become 1 with units
        ' None, and every curve constant becomes 0, so a zero pressure type never stays loaded.
        If MajorZeroPressure = True Then
            PressureType = 1
            PressureUnits = "None"
            FlowType = 1
            FlowUnits = "None"

            For i = 0 To NumCurveFitConsts - 1
                mvarCurveFitConstant(i) = 0
            Next
        End If

        ' A loss type of 2 is not kept: the type and the user loss value both become 0. When the
        ' valve has a parent junction (index above 0), that junction is marked not Defined.
        If Me.LossType = 2 Then 'Defined Loss Curve type
            Me.LossType = 0 'loss value is zero
            LossValueUser = 0
            If ParentJctIndex > 0 Then JctObj(ParentJctIndex).Defined = False
        End If

        ' LoadFlag is cleared for the CalcBaseArea call, and then the value held on entry comes
        ' back.
        LoadFlag = False

        CalcBaseArea() 'reinit the base area sq.ft value
        LoadFlag = PrevLoadFlag
    End Sub

    ''' <summary>
    ''' The loss data against disk angle used by the dynamic valve model.
    ''' </summary>
    Public ReadOnly Property ValveLossVsTheta() As CRawDataSet
        Get
            ValveLossVsTheta = mvarValveLossVsTheta
        End Get
    End Property

    ''' <summary>
    ''' Writes the fields in the order ParseJctTypeData reads them, each with a leading comma.
    ''' CustomJctDataOnly leaves out the sizing, constraint, cost and transient data, as the reader
    ''' skips them under the same flag. Text fields pass through RemoveFluidComma.
    ''' </summary>
    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
        Dim sb As New System.Text.StringBuilder
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        ' Numbers pass through ToSTR and CDecimalWrite, and text fields are trimmed; every field
        ' starts with a comma, so the whole string begins with a comma before the loss type.
        sb.Append("," & CDecimalWrite(ToSTR(LossType)))
        sb.Append("," & CDecimalWrite(ToSTR(PressureType)))
        sb.Append("," & Trim(PressureUnits))
        sb.Append("," & CDecimalWrite(ToSTR(FlowType)))
        sb.Append("," & Trim(FlowUnits))
        sb.Append("," & CDecimalWrite(ToSTR(MaxGraphX)))
        sb.Append("," & CDecimalWrite(ToSTR(CurveFitType)))
        ' The count goes before the constants so the reader knows how many follow; count 5 gives
        ' five constant fields, indices 0 to 4.
        sb.Append("," & CDecimalWrite(ToSTR(NumCurveFitConsts)))
        For i = 0 To NumCurveFitConsts - 1
            sb.Append("," & CDecimalWrite(ToSTR(mvarCurveFitConstant(i))))
        Next i
        sb.Append("," & CDecimalWrite(ToSTR(ValveState)))
        sb.Append("," & CDecimalWrite(ToSTR(RestrictedArea)))
        sb.Append("," & Trim(RestrictedAreaUnits))
        sb.Append("," & CDecimalWrite(ToSTR(LossValueUser)))
        sb.Append("," & CDecimalWrite(ToSTR(BaseAreaType)))
        sb.Append("," & CDecimalWrite(ToSTR(BaseAreaValue)))
        sb.Append("," & Trim(BaseAreaUnits))
        ' The data set writes its own block, which its ParseDataSetData reads back.
        sb.Append("," & mvarLossMultipliers.BuildDataSetData(True))

        If Not CustomJctDataOnly Then
            sb.Append("," & CDecimalWrite(ToSTR(mvarOptimizeFlag)))
            sb.Append("," & CDecimalWrite(ToSTR(mvarNumConstraints)))
            ' Constraint names are held from index 1 up to mvarNumConstraints.
            For i = 1 To mvarNumConstraints
                sb.Append("," & RemoveFluidComma(mvarConstraintName(i), "", True))
            Next i
            sb.Append("," & RemoveFluidComma(JctCostDBDesc, "", True))
        End If

        ' The delta pressure fields are always written, so the result has the layout
        ' ParseJctTypeData expects when DataStringVersion is not 0.
        sb.Append("," & CDecimalWrite(ToSTR(DeltaPressureType)))
        sb.Append("," & CDecimalWrite(ToSTR(DeltaPressure)))
        sb.Append("," & Trim(DeltaPressureUnits))
        sb.Append("," & CDecimalWrite(ToSTR(FD)))
        sb.Append("," & CDecimalWrite(ToSTR(FL)))
        sb.Append("," & CDecimalWrite(ToSTR(ID)))
        sb.Append("," & Trim(IDUnits))

        If Not CustomJctDataOnly Then
            sb.Append("," & CDecimalWrite(ToSTR(PctDependentValues)))
            ' The condition is written as held, including -1; on reading, it replaces the target's
            ' value only when that value is 0 or above.
            sb.Append("," & CDecimalWrite(ToSTR(TransientSpecialCondition)))
            sb.Append("," & mvarTransientData(0).BuildDataSetData(True))
            sb.Append("," & mvarTransientData(1).BuildDataSetData(True))
            sb.Append("," & CDecimalWrite(ToSTR(CloseVelocity)))
            sb.Append("," & Trim(CloseVelocityUnits))
        End If

        ' The reference density enum is written as its integer value and read back through CType.
        sb.Append("," & CDecimalWrite(ToSTR(CInt(RefDensityType))))
        sb.Append("," & CDecimalWrite(ToSTR(RefDensityUserValue)))
        sb.Append("," & Trim(RefDensityUserUnits))
        sb.Append("," & CDecimalWrite(ToSTR(AllowOpenInTransient)))
        sb.Append("," & CDecimalWrite(ToSTR(ValveInertiaModel)))
        sb.Append("," & CDecimalWrite(ToSTR(DiskInertiaUser)))
        sb.Append("," & Trim(DiskInertiaUserUnits))
        sb.Append("," & CDecimalWrite(ToSTR(LengthToCGUser)))
        sb.Append("," & Trim(LengthToCGUserUnits))
        sb.Append("," & CDecimalWrite(ToSTR(DiskAreaUser)))
        sb.Append("," & Trim(DiskAreaUserUnits))
        sb.Append("," & CDecimalWrite(ToSTR(DiskWeightUser)))
        sb.Append("," & Trim(DiskWeightUserUnits))
        sb.Append("," & CDecimalWrite(ToSTR(SpringConstantUser)))
        ' Spring constant and torque units are written as held, either as unit text or as a
        ' numeric code string such as "-1", which the reader turns back into text.
        sb.Append("," & Trim(SpringConstantUserUnits))
        sb.Append("," & CDecimalWrite(ToSTR(ValveClosedTorqueUser)))
        sb.Append("," & Trim(ValveClosedTorqueUserUnits))
        sb.Append("," & CDecimalWrite(ToSTR(ThetaMin)))
        sb.Append("," & CDecimalWrite(ToSTR(ThetaMax)))
        sb.Append("," & mvarValveLossVsTheta.BuildDataSetData(True))
        sb.Append("," & CDecimalWrite(ToSTR(DynamicPerformanceType)))
        sb.Append("," & CDecimalWrite(ToSTR(ValveOrientationType)))
        sb.Append("," & CDecimalWrite(ToSTR(ValveOrientationAngle)))

        BuildJctTypeData = sb.ToString()
    End Function

    ''' <summary>
    ''' Walks the scenario and parent strings side by side in the BuildJctTypeData field order and
    ''' appends each merged field. Counted lists (curve constants, constraints) take their length
    ''' from the merged count field, and the data sets go through the scenario manager. ActionType 3
    ''' compares custom data only, so the fields the custom form leaves out are skipped.
    ''' </summary>
    Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
        Dim OutputString As String
        Dim Count As Integer
        Dim DataSource As datasourceEnum

        If EXE_Mode Then On Error Resume Next

        OutputString = ""
        ' A negative ScenarioAppNum sets both data versions to the current JctTypeVerNum; they are
        ' ByRef, so the caller sees the change.
        If ScenarioAppNum < 0 Then
            ScenarioDataVer = JctTypeVerNum
            ParentDataVer = JctTypeVerNum
        End If

        ' Loss type to the curve fit type, then the constants counted by the next field.
        CompareScenarioFields(ActionType, 8, 1, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString, Count)
        ' Count now holds the merged curve constant count, so the constants take that many fields
        ' starting at slot 9; with 5 constants they use slots 9 to 13.
        CompareScenarioFields(ActionType, Count, 9, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
        ' Valve state to the base area units, then the loss multipliers.
        CompareScenarioFields(ActionType, 7, 30, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
        ' The seven fields just compared, valve state through base area units, used slots 30 to
        ' 36. The loss multiplier block is merged by the scenario manager, and the later
        ' comparisons read on from the positions it leaves.
        OutputString = OutputString & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)

        ' ActionType 3 leaves out the same fields that BuildJctTypeData omits when
        ' CustomJctDataOnly is set.
        If ActionType <> 3 Then
            ' Sizing level and the constraints counted by the next field, then the cost database.
            CompareScenarioFields(ActionType, 2, 40, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString, Count)
            ' The merged constraint count sets how many names are compared, starting at slot 42;
            ' the cost database then takes slot 60.
            CompareScenarioFields(ActionType, Count, 42, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
            CompareScenarioFields(ActionType, 1, 60, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
        End If

        ' Reopening delta pressure, FD, FL and the diameter.
        CompareScenarioFields(ActionType, 7, 61, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)

        ' The seven fields just compared, delta pressure type through ID units, used slots 61 to
        ' 67.
        If ActionType <> 3 Then
            ' Percent dependent values and special condition take slots 70 and 71. The two
            ' transient sets follow, set 0 then set 1, and closure velocity and its units take
            ' slots 74 and 75.
            CompareScenarioFields(ActionType, 2, 70, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
            OutputString = OutputString & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
            OutputString = OutputString & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
            CompareScenarioFields(ActionType, 2, 74, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
        End If

        ' Reference density to the angle limits, the loss against angle, then the last three fields.
        CompareScenarioFields(ActionType, 19, 80, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)
        ' The 19 fields just compared, reference density type through ThetaMax, used slots 80 to
        ' 98; the loss-against-angle block is merged next.
        OutputString = OutputString & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
        ' DynamicPerformanceType, ValveOrientationType and ValveOrientationAngle take slots 100 to
        ' 102.
        CompareScenarioFields(ActionType, 3, 100, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, OutputString)

        BuildJctTypeScenarioData = OutputString
    End Function

    ''' <summary>
    ''' Compares NumFields plain fields of the scenario and parent strings into OutputString; the
    ''' last merged value comes back through LastValue (used where a count precedes a list).
    ''' </summary>
    Private Sub CompareScenarioFields(ByVal ActionType As Integer, ByVal NumFields As Integer, ByVal FirstSlot As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, ByRef ScenarioName As String, ByRef OutputString As String, Optional ByRef LastValue As Integer = 0)
        Dim j As Integer
        Dim String1 As String
        Dim String2 As String
        Dim CompareResult As Integer
        Dim ParentCompareResult As Integer
        Dim DataSource As datasourceEnum

        ' Each pass reads one field from each string, advancing IPos and ParentPos, and
        ' CompareDataString adds the chosen value to OutputString and sets DataSource to the side
        ' it came from.
        For j = 1 To NumFields
            GetStringData(ScenarioString, IPos, SepType, String1, CompareResult, True)
            GetStringData(ParentString, ParentPos, SepType, String2, ParentCompareResult, True)
            CompareDataString(ActionType, OutputString, String1, String2, DataSource, JctTypeDataSource, CompareResult, ParentCompareResult, 0)
            ' Under ActionType 4, a field taken from the scenario has its origin recorded at slot
            ' FirstSlot + j - 1; for example, FirstSlot 30 and j 3 give slot 32.
            If ActionType = 4 And DataSource = datasourceEnum.datasourceScenario Then SetDataOrigin(FirstSlot + j - 1, ScenarioName)
            ' LastValue takes the scenario text when it is not empty, else the parent text, and it
            ' is overwritten on every pass, so only the last field's value survives; for example,
            ' scenario "" and parent "5" give 5.
            If Len(String1) > 0 Then
                LastValue = CInteger(String1, False)
            Else
                LastValue = CInteger(String2, False)
            End If
        Next j
    End Sub

    ''' <summary>
    ''' With TerminateObject, the set is released. Otherwise ClearAllXYData is called, the set is
    ''' reset to 4 Y groups, and the X units and Y units 1 to 8 become None. In both cases the
    ''' stored multiplier value returns to 1.
    ''' </summary>
    Public Sub ClearAllLossMultipliers(Optional ByRef TerminateObject As Boolean = False)
        Dim X As Integer


        If TerminateObject Then
            mvarLossMultipliers = Nothing
        Else
            mvarLossMultipliers.ClearAllXYData()
            mvarLossMultipliers.ResetNumYGroups(4)
            mvarLossMultipliers.XUnits = "None"

            For X = 1 To 8
                mvarLossMultipliers.YUnits(X) = "None"
            Next X
        End If

        mvarLossMultiplierValue = 1
    End Sub

    ''' <summary>
    ''' Sets the check valve fields to defaults and creates the data set objects that
    ''' ParseJctTypeData, BuildJctTypeData and ClearAllLossMultipliers call into, so it must run
    ''' before them. The three ByRef arguments return the type name, the maximum pipe count and a
    ''' special condition of 0.
    ''' </summary>
    Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        LoadFlag = False
        JctName = Me.JctTypeName
        MaxNumPipes = Me.mvarMaxNumPipes
        SpcCond = 0

        LossType = 0 'value set to zero
        PressureType = ParameterData.PressureType
        PressureUnits = "None"
        FlowType = ParameterData.FlowType
        FlowUnits = "None"
        MaxGraphX = -1

        CurveFitType = 1
        NumCurveFitConsts = 5 'default number for type 1
        ReDim mvarCurveFitConstant(NumCurveFitConsts - 1)
        For i = 0 To NumCurveFitConsts - 1
            mvarCurveFitConstant(i) = 0
        Next i

        ValveState = 0

        AllowOpenInTransient = 0

        RestrictedArea = 0
        RestrictedAreaUnits = "None"

        LossValueUser = 0
        mvarBaseAreaType = 0 'based on Pipe ID
        mvarBaseAreaValue = 0 'this value used only for user input
        mvarBaseAreaUnits = "None"
        mvarBaseAreaSqFt = 0

        DeltaPressureType = ParameterData.PressureType
        DeltaPressure = 0
        DeltaPressureUnits = "None"

        IDUnits = "None"

        FD = 0 'Fraction of diameter to be considered (valid only if tank is using outlet dia)
        FL = 0 'Fraction of length (valid only for cylindrical tank when using its outlet dia)
        ID = 0
        ' A new loss multiplier set with 8 Y groups replaces any previous one;
        ' ClearAllLossMultipliers later resets an existing set to 4 groups.
        mvarLossMultipliers = New CRawDataSet
        With mvarLossMultipliers
            .ResetNumYGroups(8)
            .XUnits = "None"

            For i = 1 To 8
                .YUnits(i) = "None"
            Next i
        End With
        mvarLossMultiplierValue = 1
        mvarOptimizeFlag = 0
        ClearConstraints()
        JctCostDBDesc = "NA"

        RefDensityType = refdensityEnum.NoCorrection
        RefDensityUserUnits = "None"

        PctDependentValues = 0

        ' Both repeat flags and both transient sets use indices 0 and 1, matching the two
        ' transient blocks that parse and build handle.
        ReDim mvarRepeatTransient(1)
        mvarRepeatTransient(0) = 0
        mvarRepeatTransient(1) = 0

        ReDim mvarTransientData(1)
        AbsoluteTime = 1
        mvarTransientData(0) = New CRawDataSet
        With mvarTransientData(0)
            .ResetNumYGroups(1)
            .XUnits = ParameterData.PreferredUnits(24)
            'This Y unit will be setup according to type of data
            .YUnits(1) = "None"
        End With
        mvarTransientData(1) = New CRawDataSet
        With mvarTransientData(1)
            .ResetNumYGroups(1)
            .XUnits = ParameterData.PreferredUnits(24)
            .YUnits(1) = "None"
        End With

        CloseVelocity = 0
        CloseVelocityUnits = ParameterData.PreferredUnits(3)

        ValveInertiaModel = checkvalveInertiaType.Traditional
        ValveClosedTorque = 0
        ThetaMin = 0
        ThetaMax = 90
        ValveOrientationAngle = 0
        ValveOrientationType = checkvalveOrientation.Horizontal
        DiskInertiaUserUnits = "None"
        LengthToCGUserUnits = "None"
        DiskAreaUserUnits = "None"
        DiskWeightUserUnits = "None"
        ' When written out and read back, this "-1" is numeric, so ParseJctTypeData stores code -1
        ' and replaces the text with the units lookup result.
        SpringConstantUserUnits = CStr(-1)
        ValveClosedTorqueUserUnits = CStr(-1)
        DynamicPerformanceType = 0
        mvarValveLossVsTheta = New CRawDataSet
        With mvarValveLossVsTheta
            .ResetNumYGroups(1)
            .XUnits = "None"
            .YUnits(1) = "None"
        End With

        ' ValveCvVsTheta is created with the same one-group, None-unit layout, but the string
        ' methods in this class neither write nor read it.
        ValveCvVsTheta = New CRawDataSet
        With ValveCvVsTheta
            .ResetNumYGroups(1)
            .XUnits = "None"
            .YUnits(1) = "None"
        End With


        JctHasPipeValues = False 'Pipe length,Dia,Material,Format,Altitude
        JctHasRestrictedArea = True
        JctHasConstraints = True
        JctHasEvents = False 'Used for both Pressure & Flow Events
        JctHasCostData = True

        JctSupportsSpecialCondition = True
        JctSupportsTransientData = False
        JctSupportsTransientDataInOutfile = False
        JctSupportsReferencePressure = False
        JctDirectionalType = True

        ' Because -1 is below 0, ParseJctTypeData keeps it and discards a stored special condition
        ' until something sets a value of 0 or more.
        TransientSpecialCondition = -1
        NumTransientOutput = 0
        NumTransientDataTypes = 0
    End Sub

    ''' <summary>
    ''' Names are indexed from 1 to mvarNumConstraints; an index outside that range is ignored
    ''' without error.
    ''' </summary>
    Public Sub RenameConstraint(ByRef Index As Integer, ByRef NewName As String)
        If Index > 0 And Index <= mvarNumConstraints Then mvarConstraintName(Index) = NewName
    End Sub

    ''' <summary>
    ''' Sets the count to 0 and reallocates the name array with indices 0 and 1, dropping the old
    ''' names.
    ''' </summary>
    Public Sub ClearConstraints()
        mvarNumConstraints = 0
        ReDim mvarConstraintName(1)
    End Sub

    ''' <summary>
    ''' Copies this type's data from another junction of the same type; others copy nothing.
    ''' </summary>
    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon, Optional ByRef CopyLevel As Integer = 0)
        Dim DataString As String
        Dim IPos As Integer
        Dim ErrFlag As Integer
        Dim SaveNumPipes As Integer

        If EXE_Mode Then On Error Resume Next

        ' A source of any other junction type leaves this junction unchanged.
        If OtherJct.JctType <> JunctionTypeEnum.CHECK_VALVE Then Exit Sub
        ' NumJctTypePipes takes the source's count only for the build and parse; this junction's
        ' own count is put back afterwards, so the copy does not change it.
        SaveNumPipes = NumJctTypePipes
        NumJctTypePipes = OtherJct.JCheckValve.NumJctTypePipes
        ' The copy uses the full text form (CustomJctDataOnly False), so constraints, cost and
        ' transient data are copied as well; a field left out of either sequence would not be
        ' copied.
        DataString = OtherJct.JCheckValve.BuildJctTypeData(False)
        IPos = 2 ' past the leading comma the data starts with
        ' The comma separator matches what BuildJctTypeData writes, and the current JctTypeVerNum
        ' is passed as the string's version.
        ParseJctTypeData(DataString, IPos, sepTypeEnum.SepTypeComma, False, JctTypeVerNum, ErrFlag)
        NumJctTypePipes = SaveNumPipes
    End Sub

End Class
