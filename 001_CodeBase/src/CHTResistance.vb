' Holds one heat-transfer resistance layer: a type from 1 to 6, an applied flag, and, depending on
' the type, a thickness, area ratio, conductivity (a number or a named source) and convection
' coefficient. Thickness and its units exist twice, as input values and solver values. Setting an
' input value overwrites the solver copy, and each pair is converted to feet once its units are
' recognised. BuildData writes the layer as a comma-separated record whose field count depends on
' the type, ParseData reads the same layout back, and CopyMeFrom chains the two.
' BuildConfigScenarioData walks the same record layout in a scenario string against a parent
' string, and IsHTResistanceDefined checks that the fields the type needs are positive or
' resolvable.
Option Strict Off
Option Explicit On
Imports System.Math
Friend Class CHTResistance
    ' Class name given to the error handler.
    Private Const MOD_NAME As String = "CHTResistance"

    ''' <summary>
    ''' ResistanceType selects the record layout in BuildData, ParseData and
    ''' BuildConfigScenarioData. Types 1 and 6 carry three fields after the header, types 2 to 5
    ''' carry four, and any other value carries none.
    ''' </summary>
    Public ResistanceType As Integer
    ''' <summary>
    ''' An Integer used as a VB Boolean; IsHTResistanceDefined runs its checks only when it holds
    ''' -1.
    ''' </summary>
    Public Applied As Integer
    ''' <summary>
    ''' Thickness in the units named by mvarThicknessUnits; mvarThicknessFeet holds the same value
    ''' in feet, recomputed by the Thickness and ThicknessUnits setters.
    ''' </summary>
    Private mvarThickness As Single
    Public HTAreaRatio As Single
    Public ConductivitySourceType As Integer
    Public mvarConductivitySourceName As String
    Public Conductivity As Single
    Public ConvectionCoeff As Single
    Private mvarThicknessUnits As String
    Private mvarThicknessFeet As Single
    ''' <summary>
    ''' Set to -1 by ParseData when a type 3 to 5 record carries a negative thickness. BuildData
    ''' then writes the thickness negated again, so the flag survives a write and read cycle.
    ''' </summary>
    Public InternalResistanceFlag As Integer
    ''' <summary>
    ''' The solver fields start as copies of the input thickness, units and feet value, and they
    ''' diverge only through SolverThickness and SolverThicknessUnits.
    ''' </summary>
    Private mvarSolverThickness As Single
    Private mvarSolverThicknessUnits As String
    Private mvarSolverThicknessFeet As Single
    Public SolverConductivitySourceName As String
    ''' <summary>
    ''' Written as the second field of every record and read back by ParseData; set to 1 on
    ''' construction.
    ''' </summary>
    Private mvarVersion As Integer

    Public Function IsHTResistanceDefined() As Boolean
        Const ProcName As String = "IsHTResistanceDefined"
        If EXE_Mode Then On Error GoTo ErrorHandler

        ' Not on an Integer is bitwise, so Not 1 is -2 and still true. Only Applied = -1 reaches
        ' the checks below; any other value is reported as defined.
        If Not Applied Then
            IsHTResistanceDefined = True
            Exit Function
        End If

        ' Starts True and each failed check clears it, so one bad field is enough. Types outside 1
        ' to 6 stay defined.
        IsHTResistanceDefined = True
        Select Case ResistanceType
            Case 1
                If HTAreaRatio <= 0 Then IsHTResistanceDefined = False
                ' For type 1 the convection coefficient is required only when the source type is
                ' 0.
                If ConductivitySourceType = 0 Then
                    If ConvectionCoeff <= 0 Then IsHTResistanceDefined = False
                End If
            Case 2, 3, 4, 5
                If Thickness <= 0 Then IsHTResistanceDefined = False
                If HTAreaRatio <= 0 Then IsHTResistanceDefined = False
                If ConductivitySourceType = 0 Then
                    If Conductivity <= 0 Then IsHTResistanceDefined = False
                Else
                    ' And does not short-circuit in VB, so the lookup on the full name runs for
                    ' any non-zero source type. Only type 3 to 5 layers with source type 2 can
                    ' fail on it, and a type 2 layer is never failed by a database result.
                    If PIPEMod.InsulationDatabaseExists(ConductivitySourceName) = False _
                            And ResistanceType >= 3 _
                            And ConductivitySourceType = 2 Then
                        IsHTResistanceDefined = False
                    ElseIf ResistanceType >= 3 _
                            And ConductivitySourceType = 1 Then
                        ' For source type 1 the database is checked with GetEndParentheticalString
                        ' of the name rather than the name itself.
                        If PIPEMod.InsulationDatabaseExists((GetEndParentheticalString(ConductivitySourceName))) = False Then
                            IsHTResistanceDefined = False
                        End If
                    End If
                End If
            ' Type 6 needs no thickness here, even though BuildData and ParseData carry one for
            ' it.
            Case 6
                If HTAreaRatio <= 0 Then IsHTResistanceDefined = False
                If ConvectionCoeff <= 0 Then IsHTResistanceDefined = False
        End Select

        Exit Function
ErrorHandler:
        COMMON.HandleErr(COMMON.ERR_SOURCE, MOD_NAME, ProcName, COMMON.cErrorDescription, COMMON.cErrorOccurredInDLL, COMMON.cErrorDLLName, COMMON.cErrorNumberFromDLL, COMMON.cErrorSourceFromDLL)
    End Function

    ''' <summary>
    ''' The class's default property, so a layer indexed by the copy (HTResistance(3)(diaSolver))
    ''' gives its thickness. Any other enum value returns 0.
    ''' </summary>
    Default Public ReadOnly Property [ThicknessFeet](ByVal diaChangeType As diaChangeEnum) As Single
        Get
            Dim thicknessfeettemp As Single

            Select Case diaChangeType
                Case GlobalMod.diaChangeEnum.diaInput
                    thicknessfeettemp = mvarThicknessFeet
                Case GlobalMod.diaChangeEnum.diaSolver
                    thicknessfeettemp = mvarSolverThicknessFeet
            End Select

            [ThicknessFeet] = thicknessfeettemp
        End Get
    End Property

    Public Property ThicknessUnits() As String
        Get
            ThicknessUnits = mvarThicknessUnits
        End Get
        Set(ByVal Value As String)
            ' Re-setting the same units is a no-op, so it does not re-sync solver units that
            ' SolverThicknessUnits has changed.
            If Value = mvarThicknessUnits Then Exit Property

            mvarThicknessUnits = Value
            ' Changing input units resets the solver units and the solver feet value to the input
            ' ones, discarding separate solver units; mvarSolverThickness itself is left as is.
            mvarSolverThicknessUnits = mvarThicknessUnits
            ' Unknown units leave both feet values unchanged, so they keep a conversion from
            ' earlier units until recognised units are set.
            If UnitsExist(mvarThicknessUnits) Then
                mvarThicknessFeet = mvarThickness * UNITS.Convert_To_Feet(mvarThicknessUnits)
                mvarSolverThicknessFeet = mvarThicknessFeet
            End If
        End Set
    End Property

    Public Property Thickness() As Single
        Get
            Thickness = mvarThickness
        End Get
        Set(ByVal Value As Single)
            ' Setting an unchanged thickness exits before the solver copy is refreshed, so a
            ' solver thickness set separately survives this assignment.
            If Value = mvarThickness Then Exit Property

            mvarThickness = Value
            mvarSolverThickness = mvarThickness
            If UnitsExist(mvarThicknessUnits) Then
                ' With a conversion factor of 0.5 and a thickness of 4, both feet values become 2.
                mvarThicknessFeet = mvarThickness * UNITS.Convert_To_Feet(mvarThicknessUnits)
                mvarSolverThicknessFeet = mvarThicknessFeet
            End If
        End Set
    End Property

    Public Property SolverThicknessUnits() As String
        Get
            SolverThicknessUnits = mvarSolverThicknessUnits
        End Get
        Set(ByVal Value As String)
            If Value = mvarSolverThicknessUnits Then Exit Property

            ' Unrecognised solver units are ignored, leaving the previous solver units and feet
            ' value in place; the input side is never touched here.
            If UnitsExist(Value) = False Then Exit Property
            mvarSolverThicknessUnits = Value
            mvarSolverThicknessFeet = mvarSolverThickness * UNITS.Convert_To_Feet(mvarSolverThicknessUnits)
        End Set
    End Property

    Public Property SolverThickness() As Single
        Get
            SolverThickness = mvarSolverThickness
        End Get
        Set(ByVal Value As Single)
            If Value = mvarSolverThickness Then Exit Property

            ' As with Thickness, the feet value waits for recognised units, so thickness and
            ' units may be set in either order.
            mvarSolverThickness = Value
            If UnitsExist(mvarSolverThicknessUnits) Then
                mvarSolverThicknessFeet = mvarSolverThickness * UNITS.Convert_To_Feet(mvarSolverThicknessUnits)
            End If
        End Set
    End Property

    Public Property ConductivitySourceName() As String
        Get
            ConductivitySourceName = mvarConductivitySourceName
        End Get
        Set(ByVal Value As String)
            ' Every write through this property copies the name to SolverConductivitySourceName;
            ' writing the public field mvarConductivitySourceName directly skips that copy.
            mvarConductivitySourceName = Value
            SolverConductivitySourceName = mvarConductivitySourceName
        End Set
    End Property

    ''' <summary>
    ''' Copies by serialising the other object with BuildData and parsing the result from position
    ''' 1, so only the fields BuildData writes travel. Units, solver values and any field the type's
    ''' record omits keep this object's values.
    ''' </summary>
    Public Sub CopyMeFrom(ByRef OtherHTResistanceObj As CHTResistance)
        Const ProcName As String = "CopyMeFrom"
        If EXE_Mode Then On Error GoTo ErrorHandler

        Dim dataString As String
        Dim iPos As Integer
        dataString = OtherHTResistanceObj.BuildData
        iPos = 1
        Call ParseData(dataString, iPos)

        Exit Sub
ErrorHandler:
        COMMON.HandleErr(COMMON.ERR_SOURCE, MOD_NAME, ProcName, COMMON.cErrorDescription, COMMON.cErrorOccurredInDLL, COMMON.cErrorDLLName, COMMON.cErrorNumberFromDLL, COMMON.cErrorSourceFromDLL)
    End Sub

    ''' <summary>
    ''' Walks one resistance record in ScenarioString from IPos, and in the default mode the
    ''' matching record in ParentString from ParentPos, advancing both positions past their records
    ''' so the caller can keep reading. OverallDataSource is only ever set to scenario here, never
    ''' back, so it accumulates across calls.
    ''' </summary>
    Public Function BuildConfigScenarioData(ByRef ActionType As Integer, _
                                    ByRef IPos As Integer, _
                                    ByRef ScenarioString As String, _
                                    ByRef ParentPos As Integer, _
                                    ByRef ParentString As String, _
                                    ByRef SepType As Integer, _
                                    ByRef OverallDataSource As datasourceEnum, _
                                    ByRef ScenarioName As String, _
                                    Optional ByRef OnlyExamineScenarioFlag As Integer = False) As String
        Const ProcName As String = "BuildConfigScenarioData"
        If EXE_Mode Then On Error GoTo ErrorHandler

        Dim returndata As String
        Dim compareDataSource As datasourceEnum
        Dim parentstatus As Integer
        Dim parentvalue As String
        Dim i As Integer
        Dim nItems As Integer
        Dim parentnumitems As Integer
        Dim scendatasource As datasourceEnum
        Dim scentypeint As Integer
        Dim parentnumint As Integer
        Dim originType As Integer
        Dim scenarioParentVal As String
        Dim scenarioParentStatus As Integer
        Dim spType As Integer

        returndata = ""
        scendatasource = datasourceEnum.datasourceParent
        originType = 94
        ' Examine-only mode reads the scenario record alone, appending each raw field with a
        ' leading comma, and leaves ParentPos where it was.
        If OnlyExamineScenarioFlag = 1 Then
            Call READMOD.GetStringData(ScenarioString, IPos, SepType, scenarioParentVal, scenarioParentStatus, True)
            returndata = returndata & "," & scenarioParentVal
            spType = CommonNumbers.CInteger(scenarioParentVal, False)
            ' Field counts match BuildData: type, version and applied plus three fields gives 6
            ' for types 1 and 6, plus four gives 7 for types 2 to 5. An unrecognised type leaves
            ' the count at 0, so only the type field is consumed.
            Select Case spType
                Case 1
                    nItems = 6
                Case 2, 3, 4, 5
                    nItems = 7
                Case 6
                    nItems = 6
            End Select
            For i = 2 To nItems
                Call READMOD.GetStringData(ScenarioString, IPos, SepType, scenarioParentVal, scenarioParentStatus, True)
                returndata = returndata & "," & scenarioParentVal
            Next i
            If ActionType = 4 Then
                Call PipeObj(0).SetDataOrigin(originType, ScenarioName)
            End If
            scendatasource = datasourceEnum.datasourceScenario
            OverallDataSource = datasourceEnum.datasourceScenario
            BuildConfigScenarioData = returndata
            Exit Function
        End If
        Call READMOD.GetStringData(ScenarioString, IPos, SepType, scenarioParentVal, scenarioParentStatus, True)
        Call READMOD.GetStringData(ParentString, ParentPos, SepType, parentvalue, parentstatus, True)
        Call CommonStrings.CompareDataString(ActionType, returndata, scenarioParentVal, parentvalue, compareDataSource, scendatasource, scenarioParentStatus, parentstatus, 0)
        originType = 94
        ' With ActionType 4, each comparison that settles on the scenario marks the pipe's data
        ' origin with ScenarioName.
        If ActionType = 4 And compareDataSource = datasourceEnum.datasourceScenario Then
            Call PipeObj(0).SetDataOrigin(originType, ScenarioName)
        End If
        ' When the scenario read returns a non-zero status, the parent's type sets how many
        ' scenario fields follow; otherwise the scenario's own type does.
        If scenarioParentStatus Then
            scentypeint = CommonNumbers.CInteger(parentvalue, False)
        Else
            scentypeint = CommonNumbers.CInteger(scenarioParentVal, False)
        End If
        parentnumint = CommonNumbers.CInteger(parentvalue, False)
        Select Case scentypeint
            Case 1
                nItems = 6
            Case 2, 3, 4, 5
                nItems = 7
            Case 6
                nItems = 6
        End Select
        Select Case parentnumint
            Case 1
                parentnumitems = 6
            Case 2, 3, 4, 5
                parentnumitems = 7
            Case 6
                parentnumitems = 6
        End Select
        ' Records of different types have different layouts, so fields cannot be paired. The
        ' scenario record is copied whole, and the parent's remaining fields are read only to move
        ' ParentPos past them. For example, with scenario type 3 and parent type 1, six more
        ' scenario fields are appended and five parent fields are skipped.
        If scentypeint <> parentnumint Then
            For i = 2 To nItems
                Call READMOD.GetStringData(ScenarioString, IPos, SepType, scenarioParentVal, scenarioParentStatus, True)
                returndata = returndata & "," & scenarioParentVal
            Next i
            For i = 2 To parentnumitems
                Call READMOD.GetStringData(ParentString, ParentPos, SepType, parentvalue, parentstatus, True)
            Next i
            If ActionType = 4 Then
                Call PipeObj(0).SetDataOrigin(originType, ScenarioName)
            End If
            scendatasource = datasourceEnum.datasourceScenario
        Else
            ' Same type means same layout, so each field pair is passed in turn to
            ' CompareDataString together with returndata.
            For i = 2 To nItems
                Call READMOD.GetStringData(ScenarioString, IPos, SepType, scenarioParentVal, scenarioParentStatus, True)
                Call READMOD.GetStringData(ParentString, ParentPos, SepType, parentvalue, parentstatus, True)
                Call CommonStrings.CompareDataString(ActionType, returndata, scenarioParentVal, parentvalue, compareDataSource, scendatasource, scenarioParentStatus, parentstatus, 0)
                If ActionType = 4 And compareDataSource = datasourceEnum.datasourceScenario Then
                    Call PipeObj(0).SetDataOrigin(originType, ScenarioName)
                End If
            Next i
        End If
        ' A record settled wholly from the parent leaves the caller's OverallDataSource unchanged.
        If scendatasource = datasourceEnum.datasourceScenario Then
            OverallDataSource = datasourceEnum.datasourceScenario
        End If
        BuildConfigScenarioData = returndata

        Exit Function
ErrorHandler:
        COMMON.HandleErr(COMMON.ERR_SOURCE, MOD_NAME, ProcName, COMMON.cErrorDescription, COMMON.cErrorOccurredInDLL, COMMON.cErrorDLLName, COMMON.cErrorNumberFromDLL, COMMON.cErrorSourceFromDLL)
    End Function

    Public Function BuildData() As String
        Dim returndata As String

        ' The record header is type, version and applied, in that order; ParseData reads the same
        ' three first.
        returndata = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ResistanceType))
        returndata = returndata & "," & CommonNumbers.CDecimalWrite(ToSTR(mvarVersion))
        returndata = returndata & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(Applied))
        Select Case ResistanceType
            Case 1
                returndata = returndata & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(HTAreaRatio))
                returndata = returndata & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ConductivitySourceType))
                returndata = returndata & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ConvectionCoeff))
            Case 2, 3, 4, 5
                ' For an internal resistance the thickness is stored negated. A zero thickness,
                ' whose negation would still read as zero, is stored as the value from
                ' GetSpecialOutputFlags(3, False) instead, and ParseData undoes both for types 3
                ' to 5. For example, 0.25 with the flag set is written as -0.25.
                If InternalResistanceFlag = -1 Then
                    If Thickness = 0 Then
                        returndata = returndata & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(COMMON.GetSpecialOutputFlags(3, False)))
                    Else
                        returndata = returndata & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(-1.0# * Thickness))
                    End If
                Else
                    returndata = returndata & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(Thickness))
                End If
                returndata = returndata & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(HTAreaRatio))
                returndata = returndata & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ConductivitySourceType))
                ' The fourth field is either the numeric conductivity or the trimmed source name,
                ' chosen by the source type written just before it, which tells ParseData which to
                ' read.
                If ConductivitySourceType = 0 Then
                    returndata = returndata & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(Conductivity))
                Else
                    returndata = returndata & "," & Trim(mvarConductivitySourceName)
                End If
            ' Type 6 writes a thickness but no source type or conductivity.
            Case 6
                returndata = returndata & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(Thickness))
                returndata = returndata & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(HTAreaRatio))
                returndata = returndata & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ConvectionCoeff))
        End Select
        BuildData = returndata
    End Function
    ''' <summary>
    ''' Thickness is assigned through its property, but since it is already 0 the setter exits at
    ''' once. Units are set directly to "None" with no feet conversion. A fresh object has type 0,
    ''' so BuildData writes only the three header fields and IsHTResistanceDefined reports it
    ''' defined.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        ResistanceType = 0
        Applied = 0
        Thickness = 0.0#
        HTAreaRatio = 1.0#
        ConductivitySourceType = 0
        mvarConductivitySourceName = "None"
        SolverConductivitySourceName = "None"
        mvarThicknessUnits = "None"
        mvarSolverThicknessUnits = "None"
        Conductivity = 0.0#
        ConvectionCoeff = 0.0#
        InternalResistanceFlag = 0
        mvarVersion = 1
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Reads fields in the order BuildData writes them, advancing IPos past each; the type read
    ''' first decides how many fields follow.
    ''' </summary>
    Public Sub ParseData(ByRef DataString As String, ByRef IPos As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef OrigFileVer As Single = 0.0#)
        Dim intdummy As Integer
        Dim strdummy As String
        Dim noerrorcheck As Integer = 0
        Dim DummySingle As Single

        Call GetIntegerData(DataString, IPos, noerrorcheck, ResistanceType, intdummy)
        Call GetIntegerData(DataString, IPos, noerrorcheck, mvarVersion, intdummy)
        Call GetIntegerData(DataString, IPos, noerrorcheck, Applied, intdummy)
        Select Case ResistanceType
            Case 1
                Call GetSingleData(DataString, IPos, noerrorcheck, HTAreaRatio, intdummy)
                Call GetIntegerData(DataString, IPos, noerrorcheck, ConductivitySourceType, intdummy)
                Call GetSingleData(DataString, IPos, noerrorcheck, ConvectionCoeff, intdummy)
                ' A negative convection coefficient with source type 1 is stored as 0.
                If ConvectionCoeff < 0 And ConductivitySourceType = 1 Then
                    ConvectionCoeff = 0
                End If
            Case 2, 3, 4, 5
                ' Read into a local and assigned through Thickness, so the solver thickness and
                ' feet values follow the setter.
                Call GetSingleData(DataString, IPos, noerrorcheck, DummySingle, intdummy)
                Thickness = DummySingle
                Call GetSingleData(DataString, IPos, noerrorcheck, HTAreaRatio, intdummy)
                Call GetIntegerData(DataString, IPos, noerrorcheck, ConductivitySourceType, intdummy)
                ' Source type 0 sets the name to "None" and a named source zeroes Conductivity, so
                ' only the field the record carried holds a value.
                If ConductivitySourceType = 0 Then
                    Call GetSingleData(DataString, IPos, noerrorcheck, Conductivity, intdummy)
                    ConductivitySourceName = "None"
                Else
                    Call READMOD.GetStringData(DataString, IPos, noerrorcheck, strdummy, intdummy, True)
                    ConductivitySourceName = strdummy
                    Conductivity = 0.0#
                End If
                ' Type 2 records skip this, so their thickness is taken as written, negative or
                ' not.
                If ResistanceType > 2 Then
                    If Thickness < 0 Then
                        InternalResistanceFlag = -1
                        ' A stored -0.25 becomes thickness 0.25 with the flag -1, and the special
                        ' flag value becomes 0 with the flag -1. A stored 0.25 clears the flag to
                        ' 0.
                        If Thickness = COMMON.GetSpecialOutputFlags(3, False) Then
                            Thickness = 0
                        Else
                            Thickness = CSng(-1.0# * Thickness)
                        End If
                    Else
                        InternalResistanceFlag = 0
                    End If
                End If
            Case 6
                Call GetSingleData(DataString, IPos, noerrorcheck, DummySingle, intdummy)
                Thickness = DummySingle
                Call GetSingleData(DataString, IPos, noerrorcheck, HTAreaRatio, intdummy)
                Call GetSingleData(DataString, IPos, noerrorcheck, ConvectionCoeff, intdummy)
        End Select
    End Sub
End Class
