''' <summary>
''' Holds one named pump configuration: manufacturer curve settings, three sets of curve-fit
''' constants (main curve, NPSH required and efficiency), runout flow and best efficiency point
''' values. Each constant set is kept as a user-entered array and a solver array. BuildData writes
''' the user-facing fields as one comma-led string, and ParseData reads them back in the same order,
''' so the two must change together. BuildConfigScenarioData walks a scenario string and its parent
''' string through that same field order to merge them. The NPSH and efficiency data-exist flags are
''' cached: UpdateCheckForDataExist refreshes them and ParseData calls it at its end, while
''' CopyCurveConstantsFrom copies them from the source instead.
''' </summary>
Friend Class CPumpConfiguration
    'The following represent embedded properties held within the CPump Class.
    '   ==> These properties would normally be located in the CPump class,
    '       but the DB 4 version properties need to be the same as this
    '       class.  Instead of adding the new properties to the CPump class,
    '       we add them embedded in version 2.
    Public ConfigName As String     'Unique Name of a Pump Configuration - used to identify the configuration in the Manager Form
    Public RPM As Single     'Manufacturer's Curve Revolutions Per Minute
    Public ImpellerDia As Single   'Manufacturer's Curve DIA of impeller
    Public ImpellerDiaUnits As String
    Public MaxGraphX As Single     'Maximum x value of this pump's associated curve fit
    Public CurveFitType As Integer            '(1 = Polynomial, 2 = Straight from Data)
    Public NumCurveFitConsts As Integer       'Number of Curve Fit Constants
    Private mvarCurveFitConstant() As Single    'Array of Manufacturer's Curve Fit Constants (As entered by user)
    Private mvarCurveFitConstantSolverUnits() As Single    'Array of the actual Curve Fit Constants used for calculations (passed to solver - Can be different if conversion is required.) ;
    Public RawDataFileName As String     'Name of raw data file in use when CurveFitType is set to numerical data ("None" if no data file).
    Public NPSHCurveFitType As Integer
    Public NumNPSHCurveFitConsts As Integer
    Private mvarNPSHCurveFitConstant() As Single
    Public NPSHAffinityExponent As Single
    Public NPSHMinAllowable As Single
    Public EffCurveFitType As Integer
    Public NumEffCurveFitConsts As Integer
    Private mvarEffCurveFitConstant() As Single    'Array of Manufacturer's Curve Fit Constants (As entered by user)
    Private mvarEffCurveFitConstantSolverUnits() As Single    'Array of the actual Curve Fit Constants used for calculations (passed to solver - Can be different if conversion is required.) ;
    Public RunoutFlowType As Integer
    Public RunoutFlow As Single
    Public RunoutFlowUnits As String
    Public BEPUser As Single    'This is a read only value (See Calc Value Below).
    Public BEPUserUnits As String
    Public BEPCalc As Single    'This value is updated automatically.
    Public LastBEPDensity As Single    'This value is used to compare current density to last known density from the original pump curve
    '   used in the calculation of the BEPCalc value.
    Private mvarCurveFitConstantSolver() As Single
    Private mvarNPSHCurveFitConstantSolver() As Single
    Private mvarEffCurveFitConstantSolver() As Single
    Public ImpellerDiaSolver As Single
    ''' <summary>
    ''' Cached flag. Only UpdateCheckForDataExist and CopyCurveConstantsFrom set it, so it can lag
    ''' behind constants changed through the property setters.
    ''' </summary>
    Private mvarNPSHDataExists As Boolean      'Indicates if any data is entered to construct the NPSH Required Curves
    Private mvarEfficiencyDataExists As Boolean     'Indicates if any data is entered to construct the Efficiency Curves.
    ''' <summary>
    ''' Looks up the source configuration through TempJctObj.JPump.PumpConfig(ConfigIndex). It
    ''' copies the types, the counts, and both the user and solver arrays of all three curve sets,
    ''' then the two data-exist flags. Name, RPM, impeller, runout and BEP fields are left
    ''' unchanged.
    ''' </summary>
    Public Sub CopyCurveConstantsFrom(ByRef TempJctObj As CJctCommon, ByRef ConfigIndex As Integer)
        'Copies Curve Constant data from specified configuration from specified Jct into this
        'config of this Jct.
        Dim i As Integer
        Dim TempPumpConfig As CPumpConfiguration
        ' When EXE_Mode is True, a runtime error skips to the next statement instead of stopping
        ' the copy.
        If EXE_Mode = True Then On Error Resume Next
        TempPumpConfig = TempJctObj.JPump.PumpConfig(ConfigIndex)
        '-----------------------Copy Polynomial Data
        CurveFitType = TempPumpConfig.CurveFitType
        NumCurveFitConsts = TempPumpConfig.NumCurveFitConsts
        ' ReDim without Preserve discards this object's old constants. A bound of N gives N+1
        ' slots (for example 5 gives 0 to 5), and the loop fills only 0 to N-1.
        ReDim mvarCurveFitConstant(TempPumpConfig.NumCurveFitConsts)
        ReDim mvarCurveFitConstantSolver(TempPumpConfig.NumCurveFitConsts)
        For i = 0 To TempPumpConfig.NumCurveFitConsts - 1
            mvarCurveFitConstant(i) = TempPumpConfig.CurveFitConstant(i)
            mvarCurveFitConstantSolver(i) = TempPumpConfig.CurveFitConstantSolver(i)
        Next i
        '------------------------Copy NPSH Data
        NPSHCurveFitType = TempPumpConfig.NPSHCurveFitType
        NumNPSHCurveFitConsts = TempPumpConfig.NumNPSHCurveFitConsts
        ReDim mvarNPSHCurveFitConstant(TempPumpConfig.NumNPSHCurveFitConsts)
        ReDim mvarNPSHCurveFitConstantSolver(TempPumpConfig.NumNPSHCurveFitConsts)
        For i = 0 To TempPumpConfig.NumNPSHCurveFitConsts - 1
            mvarNPSHCurveFitConstant(i) = TempPumpConfig.NPSHCurveFitConstant(i)
            mvarNPSHCurveFitConstantSolver(i) = TempPumpConfig.NPSHCurveFitConstantSolver(i)
        Next i
        '----------------------- Copy Efficiency Data
        EffCurveFitType = TempPumpConfig.EffCurveFitType
        NumEffCurveFitConsts = TempPumpConfig.NumEffCurveFitConsts
        ReDim mvarEffCurveFitConstant(TempPumpConfig.NumEffCurveFitConsts)
        ReDim mvarEffCurveFitConstantSolver(TempPumpConfig.NumEffCurveFitConsts)
        For i = 0 To TempPumpConfig.NumEffCurveFitConsts - 1
            mvarEffCurveFitConstant(i) = TempPumpConfig.EffCurveFitConstant(i)
            mvarEffCurveFitConstantSolver(i) = TempPumpConfig.EffCurveFitConstantSolver(i)
        Next i
        '---------------------Make sure flags for Graph to draw are preserved.
        mvarNPSHDataExists = TempPumpConfig.NPSHDataExists
        mvarEfficiencyDataExists = TempPumpConfig.EfficiencyDataExists
        TempPumpConfig = Nothing
    End Sub
    ''' <summary>
    ''' Defaults every curve set to type 1 with five zero constants, in arrays with upper bound 4.
    ''' Because the data checks need a constant above zero, a new configuration reports no NPSH or
    ''' efficiency data.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        Dim i As Integer
        If EXE_Mode = True Then On Error Resume Next
        ConfigName = "Default"
        '---------------------------------------
        RPM = -1
        ImpellerDia = -1
        ImpellerDiaUnits = "None"
        MaxGraphX = -1
        CurveFitType = 1
        NumCurveFitConsts = 5
        ReDim mvarCurveFitConstant(NumCurveFitConsts - 1)
        ReDim mvarCurveFitConstantSolver(NumCurveFitConsts - 1)
        For i = 0 To NumCurveFitConsts - 1
            mvarCurveFitConstant(i) = 0#
            mvarCurveFitConstantSolver(i) = 0#
        Next i
        RawDataFileName = "None"
        NPSHCurveFitType = 1
        NumNPSHCurveFitConsts = 5
        ReDim mvarNPSHCurveFitConstant(NumNPSHCurveFitConsts - 1)
        ReDim mvarNPSHCurveFitConstantSolver(NumNPSHCurveFitConsts - 1)
        For i = 0 To NumNPSHCurveFitConsts - 1
            mvarNPSHCurveFitConstant(i) = 0#
            mvarNPSHCurveFitConstantSolver(i) = 0#
        Next i
        NPSHAffinityExponent = 1.7
        ' NPSH affinity exponent starts at 1.7, and the minimum allowable starts at -9999.
        NPSHMinAllowable = -9999
        EffCurveFitType = 1
        NumEffCurveFitConsts = 5
        ReDim mvarEffCurveFitConstant(NumEffCurveFitConsts - 1)
        ReDim mvarEffCurveFitConstantSolver(NumEffCurveFitConsts - 1)
        For i = 0 To NumEffCurveFitConsts - 1
            mvarEffCurveFitConstant(i) = 0#
            mvarEffCurveFitConstantSolver(i) = 0#
        Next i
        RunoutFlowType = ParameterData.FlowType
        RunoutFlowType = ParameterData.FlowType
        RunoutFlow = 0#
        RunoutFlowUnits = "None"
        BEPUser = 0#
        BEPUserUnits = "None"
        BEPCalc = 0#
        LastBEPDensity = -1#
    End Sub
    ''' <summary>
    ''' Delegates to Class_Initialize_Renamed, so every new configuration starts from those
    ''' defaults.
    ''' </summary>
    Sub New()
        Class_Initialize_Renamed()
    End Sub
    ''' <summary>
    ''' Appends each field behind its own comma, so the result starts with a comma. The order
    ''' matches ParseData field for field: name, RPM, diameter, units, MaxGraphX, type, count and
    ''' constants, file name, then NPSH, efficiency, runout and BEP fields. Numbers go through
    ''' CommonStrings.ToSTR and CDecimalWrite, and names through RemoveFluidComma so they do not
    ''' break the comma split.
    ''' </summary>
    Public Function BuildData(Optional ByRef BuildToVersionNum As Integer = 9999) As String
        Dim i As Integer
        Dim OutString As String
        If EXE_Mode = True Then On Error Resume Next
        OutString = ""

        '.....Build Pump Data String
        '-----------------------------Version 2 Changes----------------------------------
        OutString = OutString & "," & RemoveFluidComma(ConfigName, "", True)
        OutString = OutString & "," & CDecimalWrite(CommonStrings.ToSTR(RPM))
        OutString = OutString & "," & CDecimalWrite(CommonStrings.ToSTR(ImpellerDia))
        OutString = OutString & "," & Trim(ImpellerDiaUnits)
        OutString = OutString & "," & CDecimalWrite(CommonStrings.ToSTR(MaxGraphX))
        OutString = OutString & "," & CDecimalWrite(CommonStrings.ToSTR(CurveFitType))
        '------------------Polynomial  Data-------------------------------------
        OutString = OutString & "," & CDecimalWrite(CommonStrings.ToSTR(NumCurveFitConsts))
        ' Only the user-entered constants are written. One value is written per counted constant,
        ' so a count of 5 produces five fields after the count field.
        For i = 0 To NumCurveFitConsts - 1
            OutString = OutString & "," & CDecimalWrite(mvarCurveFitConstant(i).ToString)
        Next i
        '-----------------------------Raw Data Curve Fit.
        OutString = OutString & "," & RemoveFluidComma(RawDataFileName, "", True)
        '--------------NPSHr Data
        OutString = OutString & "," & CDecimalWrite(CommonStrings.ToSTR(NPSHCurveFitType))
        OutString = OutString & "," & CommonStrings.ToSTR(NumNPSHCurveFitConsts)
        For i = 0 To NumNPSHCurveFitConsts - 1
            OutString = OutString & "," & CDecimalWrite(CommonStrings.ToSTR(mvarNPSHCurveFitConstant(i)))
        Next i
        OutString = OutString & "," & CDecimalWrite(CommonStrings.ToSTR(NPSHAffinityExponent))
        OutString = OutString & "," & CDecimalWrite(CommonStrings.ToSTR(NPSHMinAllowable))
        '----------------------Efficiency Data
        OutString = OutString & "," & CDecimalWrite(CommonStrings.ToSTR(EffCurveFitType))
        OutString = OutString & "," & CDecimalWrite(CommonStrings.ToSTR(NumEffCurveFitConsts))
        For i = 0 To NumEffCurveFitConsts - 1
            OutString = OutString & "," & CDecimalWrite(CommonStrings.ToSTR(mvarEffCurveFitConstant(i)))
        Next i
        '--------Runout Flow Data
        OutString = OutString & "," & CDecimalWrite(CommonStrings.ToSTR(RunoutFlowType))
        OutString = OutString & "," & CDecimalWrite(CommonStrings.ToSTR(RunoutFlow))
        OutString = OutString & "," & Trim(RunoutFlowUnits)
        ' This runs before BEPUser is written, so the string and the object both hold 0.
        If UnitsExist(BEPUserUnits) = False Then BEPUser = 0#
        ' The BEP value and units are added only when BuildToVersionNum is above 0. The default
        ' 9999 includes them and 0 leaves them out, which matches ParseData's DataStringVersion >=
        ' 1 test.
        If BuildToVersionNum > 0 Then
            OutString = OutString & "," & CDecimalWrite(CommonStrings.ToSTR(BEPUser))
            OutString = OutString & "," & Trim(BEPUserUnits)
        End If
        BuildData = OutString
    End Function
    ''' <summary>
    ''' As the Default property, indexing the object itself reads or writes NPSH constants. Get
    ''' returns 0 for an index outside 0 to NumNPSHCurveFitConsts - 1, because the result is never
    ''' assigned, and Set ignores such an index.
    ''' </summary>
    Default Public Property NPSHCurveFitConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode = True Then On Error Resume Next
            If (Index >= 0) And (Index < NumNPSHCurveFitConsts) Then
                NPSHCurveFitConstant = mvarNPSHCurveFitConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode = True Then On Error Resume Next
            If (Index >= 0) And (Index < NumNPSHCurveFitConsts) Then
                mvarNPSHCurveFitConstant(Index) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The name the pump window uses for NPSHCurveFitConstant.
    ''' </summary>
    Public ReadOnly Property NPSHCurveFitConst(ByVal Index As Integer) As Single
        Get
            ' Goes through NPSHCurveFitConstant, so the same range rule and the 0 result apply.
            NPSHCurveFitConst = NPSHCurveFitConstant(Index)
        End Get
    End Property
    ''' <summary>
    ''' Checks the index against NumCurveFitConsts. An out-of-range read gives 0 and an out-of-range
    ''' write is dropped.
    ''' </summary>
    Public Property CurveFitConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode = True Then On Error Resume Next
            If (Index >= 0) And (Index < NumCurveFitConsts) Then
                CurveFitConstant = mvarCurveFitConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode = True Then On Error Resume Next
            If (Index >= 0) And (Index < NumCurveFitConsts) Then
                mvarCurveFitConstant(Index) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The setter checks the range against NumCurveFitConsts. The getter indexes the solver array
    ''' directly.
    ''' </summary>
    Public Property CurveFitConstantSolver(ByVal Index As Integer) As Single
        Get
            CurveFitConstantSolver = mvarCurveFitConstantSolver(Index)
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode = True Then On Error Resume Next
            If (Index >= 0) And (Index < NumCurveFitConsts) Then
                mvarCurveFitConstantSolver(Index) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The setter range is bounded by NumNPSHCurveFitConsts. The getter reads the array directly.
    ''' </summary>
    Public Property NPSHCurveFitConstantSolver(ByVal Index As Integer) As Single
        Get
            NPSHCurveFitConstantSolver = mvarNPSHCurveFitConstantSolver(Index)
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode = True Then On Error Resume Next
            If (Index >= 0) And (Index < NumNPSHCurveFitConsts) Then
                mvarNPSHCurveFitConstantSolver(Index) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The setter range is bounded by NumEffCurveFitConsts. The getter reads the array directly.
    ''' </summary>
    Public Property EffCurveFitConstantSolver(ByVal Index As Integer) As Single
        Get
            EffCurveFitConstantSolver = mvarEffCurveFitConstantSolver(Index)
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode = True Then On Error Resume Next
            If (Index >= 0) And (Index < NumEffCurveFitConsts) Then
                mvarEffCurveFitConstantSolver(Index) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Checks the index against NumEffCurveFitConsts. An out-of-range read gives 0 and an
    ''' out-of-range write is dropped.
    ''' </summary>
    Public Property EffCurveFitConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode = True Then On Error Resume Next
            If (Index >= 0) And (Index < NumEffCurveFitConsts) Then
                EffCurveFitConstant = mvarEffCurveFitConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode = True Then On Error Resume Next
            If (Index >= 0) And (Index < NumEffCurveFitConsts) Then
                mvarEffCurveFitConstant(Index) = Value
            End If
        End Set
    End Property
    Public ReadOnly Property NPSHDataExists() As Boolean       'Indicates if any data is entered to construct the NPSH Required Curves.
        Get
            NPSHDataExists = mvarNPSHDataExists
        End Get
    End Property
    Public ReadOnly Property EfficiencyDataExists() As Boolean   'Indicates if any data is entered to construct the Efficiency Curves.
        Get
            EfficiencyDataExists = mvarEfficiencyDataExists
        End Get
    End Property
    ''' <summary>
    ''' Reads the fields in the order BuildData writes them. IPos advances past each field consumed,
    ''' so the caller can keep parsing after this configuration. Each Get helper receives ErrFlag,
    ''' and exceptions are logged by WriteLog rather than raised.
    ''' </summary>
    Public Sub ParseData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer)
        'Notes:  ErrFlag is set to 1 if unable to finish recovering all data.
        Dim i As Integer
        Dim TempString As String = Nothing
        Try
            GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
            ConfigName = AddFluidComma(TempString, True)
            GetSingleData(DataString, IPos, SepType, RPM, ErrFlag)
            GetSingleData(DataString, IPos, SepType, ImpellerDia, ErrFlag)
            GetStringData(DataString, IPos, SepType, ImpellerDiaUnits, ErrFlag, True)
            GetSingleData(DataString, IPos, SepType, MaxGraphX, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, CurveFitType, ErrFlag)
            ' A stored type of 0 becomes polynomial (1). The NPSH and efficiency types below fall
            ' back to the main curve type instead.
            If CurveFitType = 0 Then CurveFitType = 1
            GetIntegerData(DataString, IPos, SepType, NumCurveFitConsts, ErrFlag)
            ' Math.Abs lets a negative stored count still drive the read. For example, a count of
            ' -3 reads three constants into slots 0 to 2, while the count field itself keeps -3.
            For i = 0 To Math.Abs(NumCurveFitConsts) - 1
                GetSingleData(DataString, IPos, SepType, mvarCurveFitConstant(i), ErrFlag)
            Next i
            GetStringData(DataString, IPos, SepType, RawDataFileName, ErrFlag, True)
            GetIntegerData(DataString, IPos, SepType, NPSHCurveFitType, ErrFlag)
            If NPSHCurveFitType = 0 Then NPSHCurveFitType = CurveFitType
            GetIntegerData(DataString, IPos, SepType, NumNPSHCurveFitConsts, ErrFlag)
            For i = 0 To Math.Abs(NumNPSHCurveFitConsts) - 1
                GetSingleData(DataString, IPos, SepType, mvarNPSHCurveFitConstant(i), ErrFlag)
            Next i
            GetSingleData(DataString, IPos, SepType, NPSHAffinityExponent, ErrFlag)
            GetSingleData(DataString, IPos, SepType, NPSHMinAllowable, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, EffCurveFitType, ErrFlag)
            If EffCurveFitType = 0 Then EffCurveFitType = CurveFitType
            GetIntegerData(DataString, IPos, SepType, NumEffCurveFitConsts, ErrFlag)
            For i = 0 To Math.Abs(NumEffCurveFitConsts) - 1
                GetSingleData(DataString, IPos, SepType, mvarEffCurveFitConstant(i), ErrFlag)
            Next i
            GetIntegerData(DataString, IPos, SepType, RunoutFlowType, ErrFlag)
            GetSingleData(DataString, IPos, SepType, RunoutFlow, ErrFlag)
            GetStringData(DataString, IPos, SepType, RunoutFlowUnits, ErrFlag, True)
            '...............Version 1
            If DataStringVersion >= 1 Then
                GetSingleData(DataString, IPos, SepType, BEPUser, ErrFlag)
                GetStringData(DataString, IPos, SepType, BEPUserUnits, ErrFlag, True)
            End If
            '-------------------------------------
            UpdateCheckForDataExist()
            '-------------------------------------
        Catch ex As Exception
            WriteLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the scenario and parent strings in step, one field per GetStringData call on each, and
    ''' passes each pair to CompareDataString, which appends to BuildString. Field numbers follow
    ''' BuildData's order. Fields 7, 11 and 16 are constant counts. For each count,
    ''' SetCounterFieldInfo records NumCounterFields and StartPos, and the next
    ''' CompareVariableDataString call (fields 8, 12 and 17) handles the list of constants, whose
    ''' length can differ from the parent's.
    ''' </summary>
    Public Function BuildConfigScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer, ByRef ConfigDataSource As datasourceEnum, ByRef ScenarioName As String, ByRef ScenarioAppNum As Integer, ByRef ScenarioDataVer As Integer, ByRef ParentAppNum As Integer, ByRef ParentDataVer As Integer) As String
        Dim StartPos As Integer
        Dim ScenarioVal As String
        Dim ParentVal As String
        Dim ScenarioError As Integer
        Dim ParentError As Integer
        Dim DataSource As datasourceEnum
        Dim FieldSource As Integer
        Dim UnitsHaveBeenFound As Boolean
        Dim BuildString As String
        Dim FieldNum As Integer
        Dim NumVariableFields As Integer
        Dim NumCounterFields As Integer
        Dim ScenarioUnits As String
        Dim ParentUnits As String
        Dim FoundZeroFlag As Boolean
        If EXE_Mode = True Then On Error Resume Next
        '--Initialize
        BuildString = ""
        FieldNum = 1
        Do
            GetStringData(ScenarioString, IPos, SepType, ScenarioVal, ScenarioError, True)
            GetStringData(ParentString, ParentPos, SepType, ParentVal, ParentError, True)
            ' Field 7 is the main curve's constant count. It sets up the field 8 constant list
            ' below.
            If FieldNum = 7 Then
                SetCounterFieldInfo(ActionType, 1, NumCounterFields, IPos, ScenarioString, StartPos, ParentPos, ParentString, SepType, ScenarioVal, ParentVal, ScenarioError, FieldSource, 0)
            Else
                FieldSource = 0
            End If
            CompareDataString(ActionType, BuildString, ScenarioVal, ParentVal, DataSource, ConfigDataSource, ScenarioError, ParentError, FieldSource)
            FieldNum = FieldNum + 1
        Loop Until FieldNum > 7
        NumVariableFields = 8
        ' The main curve constants are handled as the single variable field 8.
        CompareVariableDataString(ActionType, 1, NumVariableFields, 1, BuildString, NumCounterFields, IPos, ScenarioString, StartPos, ParentPos, ParentString, SepType, ConfigDataSource, ScenarioName, FieldSource, False, -999)

        ' Reset before fields 9 to 11 so only a zero found in this block reaches the field 12
        ' call.
        FoundZeroFlag = False
        FieldNum = 9
        Do
            GetStringData(ScenarioString, IPos, SepType, ScenarioVal, ScenarioError, True)
            GetStringData(ParentString, ParentPos, SepType, ParentVal, ParentError, True)
            If FieldNum = 11 Then
                'This field, the NumCurve Consts, needs to have special handline incase
                'the number of constants is different than the parent.
                SetCounterFieldInfo(ActionType, 1, NumCounterFields, IPos, ScenarioString, StartPos, ParentPos, ParentString, SepType, ScenarioVal, ParentVal, ScenarioError, FieldSource, 0)
                ' When the scenario holds an NPSH constant count of zero, both sides are written
                ' as "0". FoundZeroFlag carries this into the field 12 call below.
                If CInteger(ScenarioVal, False) = 0 Then
                    FoundZeroFlag = True
                    ScenarioError = 0
                    ScenarioVal = "0"
                    ParentVal = "0"
                End If
            ElseIf FieldNum = 9 Then
                FieldSource = 0
                If ActionType = 3 Then
                    ScenarioVal = ""
                    ParentVal = ""
                ElseIf ScenarioVal = "-" Then
                    ScenarioVal = ""
                    ScenarioError = 1
                End If
            Else
                FieldSource = 0
            End If
            CompareDataString(ActionType, BuildString, ScenarioVal, ParentVal, DataSource, ConfigDataSource, ScenarioError, ParentError, FieldSource)
            FieldNum = FieldNum + 1
        Loop Until FieldNum > 11

        NumVariableFields = 12
        ' FoundZeroFlag tells the NPSH constant-list step that the scenario count was zero.
        CompareVariableDataString(ActionType, 1, NumVariableFields, 1, BuildString, NumCounterFields, IPos, ScenarioString, StartPos, ParentPos, ParentString, SepType, ConfigDataSource, ScenarioName, FieldSource, FoundZeroFlag, -999)
        FieldNum = 13
        Do
            GetStringData(ScenarioString, IPos, SepType, ScenarioVal, ScenarioError, True)
            GetStringData(ParentString, ParentPos, SepType, ParentVal, ParentError, True)
            If FieldNum = 16 Then
                SetCounterFieldInfo(ActionType, 1, NumCounterFields, IPos, ScenarioString, StartPos, ParentPos, ParentString, SepType, ScenarioVal, ParentVal, ScenarioError, FieldSource, 0)
            Else
                FieldSource = 0
            End If
            CompareDataString(ActionType, BuildString, ScenarioVal, ParentVal, DataSource, ConfigDataSource, ScenarioError, ParentError, FieldSource)
            FieldNum = FieldNum + 1
        Loop Until FieldNum > 16
        NumVariableFields = 17
        CompareVariableDataString(ActionType, 1, NumVariableFields, 1, BuildString, NumCounterFields, IPos, ScenarioString, StartPos, ParentPos, ParentString, SepType, ConfigDataSource, ScenarioName, FieldSource, False, -999)

        ' Reset so the field 11 result does not carry into the runout fields.
        FoundZeroFlag = False
        FieldNum = 18
        Do
            GetStringData(ScenarioString, IPos, SepType, ScenarioVal, ScenarioError, True)
            GetStringData(ParentString, ParentPos, SepType, ParentVal, ParentError, True)
            ' Fields 18 to 20 are runout type, flow and units. A scenario type of "0" replaces the
            ' three scenario values with 1, 0 and "None" and clears their error flag.
            If (FieldNum = 18) And (ScenarioVal = "0") Then FoundZeroFlag = True
            If FoundZeroFlag = True Then
                ScenarioError = 0
                If FieldNum = 18 Then
                    ScenarioVal = "1"
                ElseIf FieldNum = 19 Then
                    ScenarioVal = "0"
                ElseIf FieldNum = 20 Then
                    ScenarioVal = "None"
                End If
            End If
            CompareDataString(ActionType, BuildString, ScenarioVal, ParentVal, DataSource, ConfigDataSource, ScenarioError, ParentError, 0)
            FieldNum = FieldNum + 1
        Loop Until FieldNum > 20
        FieldNum = 21
        Do
            ' BEP fields exist only in version 1 or later strings. Older scenario strings get an
            ' empty value and error flag 1 for both fields 21 and 22.
            If ScenarioDataVer >= 1 Then
                If FieldNum = 21 Then
                    GetStringData(ScenarioString, IPos, SepType, ScenarioVal, ScenarioError, True)
                    ' Both BEP tokens are read at field 21, so field 22 reuses the saved units
                    ' without reading again. This keeps IPos aligned.
                    GetStringData(ScenarioString, IPos, SepType, ScenarioUnits, ScenarioError, True)
                    ' With ActionType 3, scenario units that UnitsExist rejects mark the scenario
                    ' BEP value to be replaced by the parent's.
                    If (ActionType = 3) And (UnitsExist(ScenarioUnits) = False) Then
                        UnitsHaveBeenFound = True
                    Else
                        UnitsHaveBeenFound = False
                    End If
                ElseIf FieldNum = 22 Then
                    ScenarioVal = ScenarioUnits
                End If
            Else
                ScenarioError = 1            'Set a flag that the data could not be recovered from the exisiting scenario.
                ScenarioVal = ""
            End If
            If ParentDataVer >= 1 Then
                If FieldNum = 21 Then
                    GetStringData(ParentString, ParentPos, SepType, ParentVal, ParentError, True)
                    GetStringData(ParentString, ParentPos, SepType, ParentUnits, ParentError, True)
                    ' The replacement happens only when the parent string is version 1 or later,
                    ' because only then are ParentVal and its units read.
                    If UnitsHaveBeenFound = True Then ScenarioVal = ParentVal
                ElseIf FieldNum = 22 Then
                    ParentVal = ParentUnits
                End If
            Else
                ParentError = 1
                ParentVal = ""
            End If
            CompareDataString(ActionType, BuildString, ScenarioVal, ParentVal, DataSource, ConfigDataSource, ScenarioError, ParentError, 0)
            FieldNum = FieldNum + 1
        Loop Until FieldNum > 22
        BuildConfigScenarioData = BuildString
    End Function
    ''' <summary>
    ''' Type 1 reports data when any efficiency constant is above zero. Type 2 asks the raw data set
    ''' named by RawDataFileName. Any other type gives False.
    ''' </summary>
    Public Function CheckEfficiencyDataExists() As Boolean
        Dim i As Integer
        Dim RawDataSetIndex As Integer
        Dim RawDataSet As CRawDataSet
        Dim RawVariable As Integer
        CheckEfficiencyDataExists = False
        Select Case EffCurveFitType
            Case 1
                '------------------------Polynomial
                For i = 0 To NumEffCurveFitConsts - 1
                    ' Only a strictly positive constant counts. Constants {0, -2, 0, 0, 0} report
                    ' no data.
                    If mvarEffCurveFitConstant(i) > 0 Then
                        CheckEfficiencyDataExists = True
                        Exit For
                    End If
                Next i
            Case 2
                '-------------------------------Check if Raw data exists for umeric data input
                If EmptyString(RawDataFileName) = False Then
                    RawDataSetIndex = RawDataManager.GetDataSetIndex(RawDataFileName)
                    If RawDataSetIndex > 0 Then
                        RawDataSet = RawDataManager(RawDataSetIndex)
                        RawVariable = 2
                        CheckEfficiencyDataExists = RawDataSet.YDataExists(RawVariable)
                    End If
                End If
        End Select
    End Function
    Private Sub Class_Terminate_Renamed()
    End Sub
    ''' <summary>
    ''' Same rules as CheckEfficiencyDataExists, applied to NPSHCurveFitType and the NPSH constants.
    ''' </summary>
    Private Function CheckNPSHDataExists() As Boolean
        Dim i As Integer
        Dim RawDataSet As CRawDataSet
        Dim RawDataSetIndex As Integer
        Dim RawVariable As Integer
        CheckNPSHDataExists = False
        Select Case NPSHCurveFitType
            Case 1
                '------------------------Polynomial
                For i = 0 To NumNPSHCurveFitConsts - 1
                    ' As in the efficiency check, zero or negative constants alone do not count as
                    ' data.
                    If mvarNPSHCurveFitConstant(i) > 0 Then
                        CheckNPSHDataExists = True
                        Exit For
                    End If
                Next i
            Case 2
                '-------------------------------Check if Raw data exists for umeric data input
                If EmptyString(RawDataFileName) = False Then
                    RawDataSetIndex = RawDataManager.GetDataSetIndex(RawDataFileName)
                    If RawDataSetIndex > 0 Then
                        RawDataSet = RawDataManager(RawDataSetIndex)
                        RawVariable = 2
                        CheckNPSHDataExists = RawDataSet.YDataExists(RawVariable)
                    End If
                End If
        End Select
    End Function
    ''' <summary>
    ''' Call this after changing a curve type, a constant or RawDataFileName, so the flags read
    ''' through NPSHDataExists and EfficiencyDataExists match the current data.
    ''' </summary>
    Public Sub UpdateCheckForDataExist()
        mvarNPSHDataExists = CheckNPSHDataExists()
        mvarEfficiencyDataExists = CheckEfficiencyDataExists()
    End Sub
End Class
