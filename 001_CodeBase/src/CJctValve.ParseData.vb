' Handles the loaded data of a valve junction. It builds the checked parameter list for main data
' selection and reads valve settings from a file data string. It also reports whether the loss
' uses the percent-open table and turns a Cv value back into a percent open using that table.
' ParseJctTypeData reads every field in a fixed order, and each ReadMod call moves the shared
' position IPos forward, so adding, removing or reordering a read shifts every field after it. The
' open-percent table that ParseJctTypeData loads into mvarOpenPctInfo is the one GetOpenPctFromCV
' searches. LoadFlag is forced on for the whole parse and then put back to its earlier value.
Option Strict Off
Option Explicit On

Partial Friend Class CJctValve

    ''' <summary>
    ''' Inserts rows after the caller's InsertLineNum, adding one to it before each insert, so on
    ''' return the ByRef value points at the last row added. For example, a start of 5 puts Special
    ''' Condition at 6 and Exit Valve at 7. Which rows appear depends on ComplexityLevel, the
    ''' alternate loss method, the transient setting and automated sizing.
    ''' </summary>
    Public Sub FillJctTypeMDSelection(ByRef LocalList As AFTCheckedListBox, ByRef InsertLineNum As Integer) 'fills main data selection listbox with all distinct parameters pertaining to spec
        ' In EXE_Mode a runtime error skips to the next statement instead of stopping the fill, so
        ' later rows can still be added.
        If EXE_Mode Then On Error Resume Next

        Dim LineNum As Integer
        With LocalList
            InsertLineNum = InsertLineNum + 1
            ' The third argument is the parameter ID stored as the row's Value; the checking loop
            ' at the end looks this ID up in MDParamIndex.
            .AFTListInsert(InsertLineNum, "Special Condition", 101)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Exit Valve", 106)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Exit Pressure", 107)
            If ComplexityLevel < 100 Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Exit Temperature", 108)
            End If
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "CdA", 109)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Loss Model", 102)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Loss Source", eMDVI.LossFactorSource)
            ' Only the 3-K and equivalent-length methods add a loss-type row; any other method
            ' adds none here.
            Select Case COMPDATA.SystemData.AltLossFactorMethod
                Case alternateLossMethodEnum.alternateLossMethod3K
                    InsertLineNum = InsertLineNum + 1
                    .AFTListInsert(InsertLineNum, "3-K Loss Type", 134)

                Case alternateLossMethodEnum.alternateLossMethodEquivLength_Metric, alternateLossMethodEnum.alternateLossMethodEquivLength_English
                    InsertLineNum = InsertLineNum + 1
                    .AFTListInsert(InsertLineNum, "Equivalent Length Loss Type", 137)

            End Select
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Loss Factor", 103)
            ' IDs 135 and 136 get different labels under 3-K and equivalent length; the two cases
            ' exclude each other, so an ID appears at most once.
            Select Case COMPDATA.SystemData.AltLossFactorMethod
                Case alternateLossMethodEnum.alternateLossMethod3K
                    InsertLineNum = InsertLineNum + 1
                    .AFTListInsert(InsertLineNum, "2nd Loss Factor", 135)
                    InsertLineNum = InsertLineNum + 1
                    .AFTListInsert(InsertLineNum, "3rd Loss Factor", 136)

                Case alternateLossMethodEnum.alternateLossMethodEquivLength_Metric, alternateLossMethodEnum.alternateLossMethodEquivLength_English
                    InsertLineNum = InsertLineNum + 1
                    .AFTListInsert(InsertLineNum, "Adjusted Loss Factor", 135)
                    InsertLineNum = InsertLineNum + 1
                    .AFTListInsert(InsertLineNum, "Loss Factor Units", 136)

            End Select
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Xt", 130)
            If ComplexityLevel < 100 Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Reference Density", 133)
            End If
            If ComplexityLevel < 100 Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Reduced Port Config", 132)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Open Pecentage Value", 126)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Open Percentage Data", 125)
            End If
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Base Area", 110)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Curve Fit Parameters", 104)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Polynomial Constants", 105)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Valve Source", 111)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "FD", 127)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "FL", 128)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Valve Diameter", 129)
            If COMPDATA.ShowTransientFeatures = True Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "First Transient Data Exists", 116)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Second Transient Data Exists", 117)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Absolute Transient Data", 118)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Transient Special Condition", 119)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Repeat Transient", 120)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Transient Start", 121)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "First Event", 122)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Second Event", 123)
            End If
            If IsAutomatedSizingUsedAny() = True Then
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Sizing Level", 112)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Constraint List", 113)
                InsertLineNum = InsertLineNum + 1
                .AFTListInsert(InsertLineNum, "Cost Database", 115)
            End If
            ' BindEnd is called once, after every insert and before any row is checked.
            .BindEnd()
        End With

        With LocalList
            ' Covers every row in the list, including rows the caller added earlier, and checks
            ' each row whose ID has an MDParamIndex entry above zero.
            For LineNum = 0 To .AFTList.Count - 1
                If Me.MDParamIndex(LocalList.AFTList(LineNum).Value) > 0 Then
                    .SetItemChecked(LineNum, True)
                End If
            Next LineNum
        End With

    End Sub
    ''' <summary>
    ''' Returns a fixed section header and does not depend on the valve's state.
    ''' </summary>
    Public Function GetCustomHeader() As String 'gets custom component data string

        GetCustomHeader = "[Valve List]"

    End Function

    ''' <summary>
    ''' Reads the valve fields in file order. CustomJctDataOnly skips the sizing and transient
    ''' blocks. DataStringVersion, OrigFileAppNum and ConvertFromVer pick how layouts from older or
    ''' Arrow files are read and converted. ErrFlag is handed to every reader, but only the
    ''' reference-density block tests it.
    ''' </summary>
    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, _
                         ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, _
                         ByRef ErrFlag As Integer, _
                         Optional ByRef OrigFileAppNum As GlobalMod.appNumbers = GlobalMod.appNumbers.appNumberCurrent, _
                         Optional ByRef ConvertFromVer As Single = 0) 'loads valve data from a data string read in from a file

        If EXE_Mode Then On Error Resume Next

        Dim flg_DeferData As Boolean
        Dim EventNum As Integer
        Dim LineNum As Integer
        Dim lNumLines As Integer
        Dim flg_WriteInput As Boolean
        Dim TempInt As Integer 'temporary integer value used when reading in valve values
        Dim TempSgl As Single 'temporary single value used when parsing single variables
        Dim TempStrFile As String 'temporary string used when parsing string variables

        'CHECK TO SEE IF DATA IS BEING LOADED *********************************************************
        flg_DeferData = LoadFlag
        ' The earlier LoadFlag is kept in flg_DeferData so that the value seen before the call is
        ' restored at the end, even when the call is nested in another load.
        LoadFlag = True

        '----------------------------------------------------------------------------------------
        'STATIC VALVE DATA
        '----------------------------------------------------------------------------------------

        Call ReadMod.GetIntegerData(DataString, IPos, SepType, mvarExitType, ErrFlag)
        ' The loss type goes through TempInt and the LossType property rather than being read into
        ' the field directly.
        Call ReadMod.GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
        LossType = TempInt

        Call ReadMod.GetIntegerData(DataString, IPos, SepType, PressureType, ErrFlag)
        Call ReadMod.GetStringData(DataString, IPos, SepType, PressureUnits, ErrFlag, True)
        ' A pressure type of 0 is only noted here. The pressure and flow settings and the
        ' curve-fit constants are still read to keep the position right, and they are reset near
        ' the end of the sub.
        If PressureType = 0 Then flg_WriteInput = True

        Call ReadMod.GetIntegerData(DataString, IPos, SepType, FlowType, ErrFlag)
        Call ReadMod.GetStringData(DataString, IPos, SepType, FlowUnits, ErrFlag, True)
        Call ReadMod.GetSingleData(DataString, IPos, SepType, MaxGraphX, ErrFlag)

        Call ReadMod.GetIntegerData(DataString, IPos, SepType, CurveFitType, ErrFlag)
        Call ReadMod.GetIntegerData(DataString, IPos, SepType, NumCurveFitConsts, ErrFlag)

        ' Reads exactly NumCurveFitConsts values; a count of zero or less reads none.
        For LineNum = 0 To NumCurveFitConsts - 1
            Call ReadMod.GetSingleData(DataString, IPos, SepType, mvarCurveFitConstant(LineNum), ErrFlag)
        Next LineNum

        'back pressure parameters
        Call ReadMod.GetIntegerData(DataString, IPos, SepType, BackPressureType, ErrFlag)
        Call ReadMod.GetSingleData(DataString, IPos, SepType, BackPressure, ErrFlag)
        Call ReadMod.GetStringData(DataString, IPos, SepType, BackPressureUnits, ErrFlag, True)
        ' The stored type is read only to move past it, because the type is always forced to 1.
        ' Units that are known but outside unit family 6 clear the back pressure to 0 with "None";
        ' unknown unit strings are kept.
        BackPressureType = 1
        If UnitsExist(BackPressureUnits) = True Then
            If IsUnitsInFamily(6, BackPressureUnits) = False Then
                BackPressure = 0
                BackPressureUnits = "None"
            End If
        End If

        Call ReadMod.GetSingleData(DataString, IPos, SepType, BackTemperature, ErrFlag)
        Call ReadMod.GetStringData(DataString, IPos, SepType, BackTemperatureUnits, ErrFlag, True)

        'RESTRICTED AREA
        Call ReadMod.GetSingleData(DataString, IPos, SepType, TempSgl, ErrFlag)
        RestrictedArea = TempSgl
        Call ReadMod.GetStringData(DataString, IPos, SepType, TempStrFile, ErrFlag, True)
        RestrictedAreaUnits = TempStrFile
        Call ReadMod.GetSingleData(DataString, IPos, SepType, TempSgl, ErrFlag)
        LossValueUser = TempSgl
        ' Applies only to Arrow files converted from version 2 with LossType 0 or 1. The user loss
        ' value is taken from the first curve-fit constant, and that constant is then zeroed.
        If OrigFileAppNum = GlobalMod.appNumbers.appNumberArrow And ConvertFromVer = 2 _
            And LossType < 2 Then
            mvarUserLossValue = mvarCurveFitConstant(0)
            mvarCurveFitConstant(0) = 0.0#
        End If

        'load in new values for base area of loss
        Call ReadMod.GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
        BaseAreaType = TempInt
        Call ReadMod.GetSingleData(DataString, IPos, SepType, TempSgl, ErrFlag)
        BaseAreaValue = TempSgl
        Call ReadMod.GetStringData(DataString, IPos, SepType, TempStrFile, ErrFlag, True)
        BaseAreaUnits = TempStrFile

        Call ReadMod.GetIntegerData(DataString, IPos, SepType, SpecialLossType, ErrFlag)
        ' This read can switch SpecialValveCurve on but never switches it off.
        If SpecialLossType > 0 And SpecialValveCurve = False Then
            SpecialValveCurve = True
        End If

        'valve source setting
        Call ReadMod.GetIntegerData(DataString, IPos, SepType, ValveSource, ErrFlag)

        'valve addloss value
        Call ReadMod.GetLongData(DataString, IPos, SepType, AddLossID, ErrFlag)
        ' In layouts of version 1 or older, a handbook source stores a library index, which is
        ' turned into an ID, and the parent junction's custom name is reset. Any other source in
        ' those layouts becomes a user source with ID 0.
        If DataStringVersion <= 1 And ValveSource = valveSourceEnum.valveSourceHandbook Then 'convert from F5 Index to F5 ID value
            AddLossID = GetIDFromF5AddLossIndex(AddLossID)
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).CustomName = "None"
            End If
        ElseIf DataStringVersion <= 1 Then
            ValveSource = valveSourceEnum.valveSourceUser
            AddLossID = 0
        End If
        ' An ID the library cannot resolve (index 0) falls back to a user source, so AddLossIndex
        ' is nonzero only for an ID that was found.
        If AddLossID > 0 Then 'component exists in the F5 Library
            AddLossIndex = COMPDATA.AddLossMgr.GetAddLossIndex(AddLossID)
            If AddLossIndex = 0 Then
                ValveSource = valveSourceEnum.valveSourceUser
                AddLossID = 0
            End If
        Else
            AddLossIndex = 0
        End If


        'Read the loss multipliers
        ClearAllLossMultipliers(False)
        ' The multiplier set is cleared first, then reads its own block from the shared position.
        ' No separator type is passed to it.
        Call mvarLossMultipliers.ParseDataSetData(DataString, IPos, True)

        ' Needs the multipliers that were just parsed, so it must stay after ParseDataSetData.
        SetLossMultDiamUnitFactor()

        If CustomJctDataOnly = False Then

            '----- read all multiple solution data --------------------------

            Call ReadMod.GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            Call ReadMod.GetIntegerData(DataString, IPos, SepType, lNumLines, ErrFlag)
            For LineNum = 1 To lNumLines
                Call ReadMod.GetStringData(DataString, IPos, SepType, TempStrFile, ErrFlag, True)
                TempStrFile = AddFluidComma(TempStrFile, True)
                Call AddConstraint(TempStrFile)
            Next LineNum

            Call ReadMod.GetStringData(DataString, IPos, SepType, TempStrFile, ErrFlag, True)
            JctCostDBDesc = AddFluidComma(TempStrFile, True)

        End If

        ' Arrow files older than version 2 store FD, FL and the diameter here. Version 2 and later
        ' store them after the open-percent table. A non-Arrow file older than version 2 has them
        ' in neither place.
        If OrigFileAppNum = GlobalMod.appNumbers.appNumberArrow And DataStringVersion < 2 Then
            Call ReadMod.GetSingleData(DataString, IPos, SepType, FD, ErrFlag)
            Call ReadMod.GetSingleData(DataString, IPos, SepType, FL, ErrFlag)
            Call ReadMod.GetSingleData(DataString, IPos, SepType, TempSgl, ErrFlag)
            ID = TempSgl
            TempStrFile = "None"
            Call ReadMod.GetStringData(DataString, IPos, SepType, TempStrFile, ErrFlag, True)
            IDUnits = TempStrFile
        End If

        If CustomJctDataOnly = False Then

            '----- read all percent-dependent obstruction data --------------
            Call ReadMod.GetIntegerData(DataString, IPos, SepType, PctDependentValues, ErrFlag)

            'read all transient data   ----------------------------------
            Call ReadMod.GetIntegerData(DataString, IPos, SepType, TransientSpecialCondition, ErrFlag)
            ' One repeat flag for each of the two transient data sets.
            Call ReadMod.GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(0), ErrFlag)
            Call ReadMod.GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(1), ErrFlag)
            Call ReadMod.GetIntegerData(DataString, IPos, SepType, AbsoluteTime, ErrFlag)

            'initialize both sets of events that can trigger a transient
            For EventNum = 0 To 1

                ' Each of the two events reads eight fields in this order: parameter, operator,
                ' value, units, first location and object, then second location and object. That
                ' is sixteen reads in all.
                Call ReadMod.GetIntegerData(DataString, IPos, SepType, mvarEventParameter(EventNum), ErrFlag)
                Call ReadMod.GetIntegerData(DataString, IPos, SepType, mvarEventOperator(EventNum), ErrFlag)
                Call ReadMod.GetSingleData(DataString, IPos, SepType, mvarEventValue(EventNum), ErrFlag)
                Call ReadMod.GetStringData(DataString, IPos, SepType, mvarEventValueUnits(EventNum), ErrFlag, True)

                Call ReadMod.GetIntegerData(DataString, IPos, SepType, mvarEventFirstLocation(EventNum), ErrFlag)
                Call ReadMod.GetIntegerData(DataString, IPos, SepType, mvarEventFirstObject(EventNum), ErrFlag)

                Call ReadMod.GetIntegerData(DataString, IPos, SepType, mvarEventSecondLocation(EventNum), ErrFlag)
                Call ReadMod.GetIntegerData(DataString, IPos, SepType, mvarEventSecondObject(EventNum), ErrFlag)

            Next EventNum

            'READ IN FIRST TRANSIENT DATA SET
            ClearAllTransientData(0, False)
            ' Each transient set is cleared and then parsed from the shared position, the first
            ' set before the second.
            Call mvarTransientData(0).ParseDataSetData(DataString, IPos, True)


            'READ IN SECOND TRANSIENT DATA SET
            ClearAllTransientData(1, False)
            Call mvarTransientData(1).ParseDataSetData(DataString, IPos, True)

        End If

        '----------------------------------------------------------------------------------------
        'DYNAMIC VALVE DATA (% open and K/Cv)
        '----------------------------------------------------------------------------------------

        'CvKvFromTable is an integer variable storing whether the % open is determined from a table
        Call ReadMod.GetIntegerData(DataString, IPos, SepType, CvKvFromTable, ErrFlag)

        'note that the PctOpen variable is always written to file, regardless of the value of CvKvFromTable
        Call ReadMod.GetSingleData(DataString, IPos, SepType, PctOpen, ErrFlag)

        ' Clearing before parsing makes the table hold only the rows in this data string;
        ' GetOpenPctFromCV later interpolates in this table.
        ClearAllOpenPctData(False)

        Call mvarOpenPctInfo.ParseDataSetData(DataString, IPos, True)


        ' Same four fields as the early Arrow block, here in their version 2 and later position.
        If DataStringVersion >= 2 Then 'FD and FL collected for all disk valves
            Call ReadMod.GetSingleData(DataString, IPos, SepType, FD, ErrFlag)
            Call ReadMod.GetSingleData(DataString, IPos, SepType, FL, ErrFlag)
            Call ReadMod.GetSingleData(DataString, IPos, SepType, TempSgl, ErrFlag)
            ID = TempSgl
            TempStrFile = "None"
            Call ReadMod.GetStringData(DataString, IPos, SepType, TempStrFile, ErrFlag, True)
            IDUnits = TempStrFile
        End If

        'load in the obstruction loss value from source file
        If OrigFileAppNum = GlobalMod.appNumbers.appNumberArrow And DataStringVersion <= 2 And LossType = 0 Then
            ' In this case nothing is read from the string for XT, so the rest of the layout
            ' starts one field earlier than in the other branch.
            XTUser = RestrictedArea 'xt user was stored in the restricted area prior
            RestrictedArea = 0
        Else
            Call ReadMod.GetSingleData(DataString, IPos, SepType, TempSgl, ErrFlag)
            XTUser = TempSgl
        End If

        GroveFlexflowUsed = False
        Call ReadMod.GetBooleanData(DataString, IPos, SepType, GroveFlexflowUsed, ErrFlag)
        ' Sets the global GroveFlexFlo when a valve uses it; nothing here clears it again.
        If GroveFlexflowUsed Then 'allow program to access FlexFlo code
            GroveFlexFlo = True
        End If

        ' Reduced-port block: whether the loss is used, the port type, port diameter, inlet and
        ' outlet angles, units, and whether the angles are the same.
        Call ReadMod.GetBooleanData(DataString, IPos, SepType, UseRedPortLoss, ErrFlag)
        Call ReadMod.GetIntegerData(DataString, IPos, SepType, RedPortType, ErrFlag)
        Call ReadMod.GetSingleData(DataString, IPos, SepType, PortDia, ErrFlag)
        Call ReadMod.GetSingleData(DataString, IPos, SepType, InletAngle, ErrFlag)
        Call ReadMod.GetSingleData(DataString, IPos, SepType, OutletAngle, ErrFlag)
        Call ReadMod.GetStringData(DataString, IPos, SepType, RedPortUnits, ErrFlag, True)
        Call ReadMod.GetBooleanData(DataString, IPos, SepType, AngleSame, ErrFlag)

        Call ReadMod.GetIntegerData(DataString, IPos, SepType, TempInt, ErrFlag)
        ' The reference density type, value and units are read only if ErrFlag is 0 at this point.
        ' Otherwise RefDensityType keeps its earlier value and those two fields are not read.
        If ErrFlag = 0 Then
            RefDensityType = TempInt

            Call ReadMod.GetSingleData(DataString, IPos, SepType, RefDensityUserValue, ErrFlag)
            Call ReadMod.GetStringData(DataString, IPos, SepType, RefDensityUserUnits, ErrFlag, True)

        End If
        Call ReadMod.GetIntegerData(DataString, IPos, SepType, Darby3KLossType, ErrFlag)

        ' Second and third user loss values, read through TempSgl and stored in the fields
        ' directly.
        Call ReadMod.GetSingleData(DataString, IPos, SepType, TempSgl, ErrFlag)
        mvarUserLossValue2 = TempSgl
        Call ReadMod.GetSingleData(DataString, IPos, SepType, TempSgl, ErrFlag)
        mvarUserLossValue3 = TempSgl

        Call ReadMod.GetIntegerData(DataString, IPos, SepType, EquivLengthLossType, ErrFlag)

        ' Undoes the pressure and flow settings read earlier when the file had pressure type 0.
        ' Types become 1, units become "None", and every curve-fit constant read is zeroed.
        If flg_WriteInput = True Then
            PressureType = 1
            PressureUnits = "None"
            FlowType = 1
            FlowUnits = "None"
            For LineNum = 0 To NumCurveFitConsts - 1
                mvarCurveFitConstant(LineNum) = 0
            Next LineNum
        End If

        ' Loss type 2 turns into type 0 with a zero user loss, and the parent junction is marked
        ' undefined. Loss type 6 turns into type 0 with CvKvFromTable set to 1, so
        ' DoesJctUseOpenPctTable then returns True for it.
        If LossType = 2 Then
            LossType = 0
            LossValueUser = 0.0#
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).Defined = False
            End If
        ElseIf LossType = 6 Then
            LossType = 0
            CvKvFromTable = 1
        End If

        LoadFlag = False
        ' CalcBaseArea runs with LoadFlag False after every field is in place, and the caller's
        ' flag is put back only after it runs.
        Call CalcBaseArea()

        'RESTORE LOADFLAG VALUE *******************************************
        LoadFlag = flg_DeferData

    End Sub

    ''' <summary>
    ''' True only for loss types 0 and 7 when CvKvFromTable is 1; every other loss type returns
    ''' False whatever the flag says.
    ''' </summary>
    Function DoesJctUseOpenPctTable() As Boolean
        Select Case mvarLossType
            Case 0, 7
                If CvKvFromTable = 1 Then
                    DoesJctUseOpenPctTable = True
                Else
                    DoesJctUseOpenPctTable = False
                End If
            Case Else
                DoesJctUseOpenPctTable = False
        End Select
    End Function

    ''' <summary>
    ''' Returns the percent open for a given Cv by searching the table's column-1 Cv values against
    ''' their percent-open X values. GetSpecialOutputFlags(3, False) is returned instead of a
    ''' percent whenever no interpolation can be made.
    ''' </summary>
    Function GetOpenPctFromCV(ByRef LocalCV As Single) As Single 'interpolates the nearest open pct value for the input cv value
        If EXE_Mode Then On Error Resume Next

        Dim lPt As Integer
        Dim UpperIndex As Integer
        Dim LowerIndex As Integer
        Dim TempDataCount As Integer
        Dim TempCvDat() As Single
        Dim TempPctDat() As Single
        With mvarOpenPctInfo
            ' A table with fewer than two valid Cv points, or an input below the
            ' GetSpecialOutputFlags(0, True) threshold, gives the no-result value at once.
            If .NumValidYDataPoints(1) < 2 Then
                GetOpenPctFromCV = GetSpecialOutputFlags(3, False)
                Exit Function
            End If

            If LocalCV < GetSpecialOutputFlags(0, True) Then
                GetOpenPctFromCV = GetSpecialOutputFlags(3, False)
                Exit Function
            End If

        End With

        'how many good lookup table data points exist - add these to temporary lookup tables
        With mvarOpenPctInfo
            TempDataCount = 0
            ' Sized to NumDataPoints and filled from index 1, so index 0 is never used.
            ReDim TempCvDat(.NumDataPoints)
            ReDim TempPctDat(.NumDataPoints)

            For lPt = 1 To .NumDataPoints
                ' A row is kept only if both its Cv and its percent are above the threshold. Kept
                ' rows stay in table order, and the bracket search below expects Cv values in
                ' ascending order.
                If .YValue(lPt, 1) > GetSpecialOutputFlags(0, True) And _
                    .XValue(lPt) > GetSpecialOutputFlags(0, True) Then
                    TempDataCount = TempDataCount + 1
                    TempCvDat(TempDataCount) = .YValue(lPt, 1)
                    TempPctDat(TempDataCount) = .XValue(lPt)
                End If
            Next lPt

        End With
        'not enough good data points exist to make interpolation work
        If TempDataCount < 2 Then
            GetOpenPctFromCV = GetSpecialOutputFlags(3, False)
            Exit Function
        End If


        'if the cv value is within 0.001% of either the first or last CV value in the table
        If NearRealNumbers(LocalCV, TempCvDat(1), 0.99999) Then
            GetOpenPctFromCV = TempPctDat(1)
            Exit Function
        ElseIf NearRealNumbers(LocalCV, TempCvDat(TempDataCount), 0.99999) Then
            GetOpenPctFromCV = TempPctDat(TempDataCount)
            Exit Function
        End If

        'find the table points that bracket the cv value
        If LocalCV < TempCvDat(1) Then
            LowerIndex = 1
            UpperIndex = 2
        ElseIf LocalCV > TempCvDat(TempDataCount) Then
            LowerIndex = TempDataCount - 1
            UpperIndex = TempDataCount
        Else
            LowerIndex = -1
            For lPt = 2 To TempDataCount
                If LocalCV < TempCvDat(lPt) Then
                    LowerIndex = lPt - 1
                    UpperIndex = lPt
                    Exit For
                End If
            Next lPt
        End If

        ' LowerIndex stays at -1 only when no kept Cv after the first is greater than the input,
        ' and that case gives the no-result value.
        If LowerIndex < 1 Then
            GetOpenPctFromCV = GetSpecialOutputFlags(3, False)
            Exit Function
        End If

        'otherwise a straight-line interpolation is returned
        GetOpenPctFromCV = Interpolate_Y(LocalCV, TempCvDat(LowerIndex), TempCvDat(UpperIndex), _
                                            TempPctDat(LowerIndex), TempPctDat(UpperIndex))

    End Function

End Class
