Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports Arrow.NewMathStuff
Friend Class CJctSeparator

    '---------------------------------------------------------------------------------
    'This class is to implement a type of junction.  The
    'external separator has a single inlet pipe and two outlet pipes at it's
    'current state of development.

    '---------------------------------------------------------------------------------
    'Model Data Section.

    'SeparatorType:
    '   =0 for External Separator
    '   =1 for Internal Separator
    Public SeparatorType As Short

    'FlowrateUnits:
    '   The units (mass/time or volume/time)in which the sum of the
    '  species flows are expressed
    Public FlowrateUnits As String

    'mvarNumSpecies:
    '   Number of species flowing into the separator
    Private mvarNumSpecies As Short

    'mvarSpeciesName:
    '   List of the names of the individual species being run through the separator
    Private mvarSpeciesName() As String

    'mvarFlowRate:
    '   The flowrate value for each species
    Private mvarFlowRate() As Single

    'OptimizeFlag:
    '   Indicates what optimization variable is used in the optimization
    '   module:
    '       0 = No optimization
    '       1 = Pipe 2 pressure difference (not used)
    '       2 = Separator Pressure difference flowing or closed
    ' - 10/06/99  added new optimization for lift station utility type
    '       3 = Combined Outlet Rate Variable lift station utility only
    Private mvarOptimizeFlag As Short


    '---------------------------------------------------------------------------------
    'Junction Type Data Common to all Junction Model Types

    'JctTypeName
    '   The name of this junction type.  This name is usually not displayed in the
    '   in the junction box but on other displays to this user the junction type
    'NumJctTypePipes:
    '   The number of pipe connections attached to this type of junction.  One
    '   use of this variable is for having arrows pointing at the junction properly
    'JctCostDBDesc:
    '   This is the description of the cost database type used with this Junction
    '   Type.  Examples could be a defined pump or a valve controller
    'JctHasPipeValues:
    '   This variable shows which junction type variables are displayed  when those
    '   variables store constraints for the pipes at junction.  This is separate
    '   from the constraints functionality of each junction type
    'JctHasRestrictedArea:
    '   This variable indicates if this is an orifice type junction model that
    '   has restricted area specified at the junction
    'JctHasCostData:
    '   Indicates if the type of junction has cost data associated with it or
    '   not.  This variable can be set by the individual junction models
    'JctHasConstraints
    '   Indicates if the junction has constraints and that the constraint junction
    '   tab should be displayed in the junction editor.
    'JctSupportsSpecialCondition:
    '   Indicates that this type of junction needs to have a special condition attribute
    '   such as a connector junction can have
    'JctHasEvents:
    '   Indicates that the junction can have timed events assigned to it
    'JctSupportsTransientData:
    '   Indicates that the junction type needs to have a variable time step analysis
    '   run
    'JctDirectionalType:
    '   Indicates if the Junction type only allows flow in one direction
    'TransientSpecialCondition:
    '   Used at the beginning of a transient iteration to check if the special condition
    '   at the junction needs to be changed for closure or connector junctions
    Public JctCostDBDesc As String
    Public JctHasPipeValues As Boolean
    Public JctHasRestrictedArea As Boolean
    Public JctHasCostData As Boolean
    Public JctHasConstraints As Boolean
    Public JctTypeName As String
    Public JctTypeVerNum As Short
    Public JctSupportsSpecialCondition As Boolean
    Public JctHasEvents As Boolean
    Public JctSupportsTransientData As Boolean
    Public JctDirectionalType As Boolean
    Private mvarTransientSpecialCondition As Short
    Public JctSupportsReferencePressure As Boolean
    'ParentJctIndex:
    '   Set to -2 for a database junction or -1 for a template type
    Public ParentJctIndex As Short
    Public NumJctTypePipes As Short
    Private mvarMaxNumPipes As Short
    '---------------------------------------------------------------------------------
    'Junction Environment Variables
    Public NumJctTypePopUpLines As Short
    '---------------------------------------------------------------------------------
    'Misc. Data Manipulation Variables
    Private Enum jctseparlistItems
        jctseparlistSpecialCondition = 101
        jctseparlistSeparatorType = 102
        jctseparlistFlowUnits = 103
        jctseparlistSpecies = 104
        jctseparlistOptFlag = 105
        jctseparlistCostDBDesc = 106
    End Enum
    '-----------------------------------------------------------------------------------
    'Multiple Display Parameter Variables
    'mvarNumMDParameters:
    'mvarMDParameters()
    '   The number and list of variables that are checked in the "Show Additional" menu selection
    Private mvarNumMDParameters As Short
    Private mvarMDParameters() As Short
    Private mvarMDStore As CDynArray
    Private mvarDataOrigin(10) As String
    Private mvarDataOriginDisplay(10) As String
    '-----------------------------------------------------------------------------------
    'Properity Definition Checking Routine variables
    Private mvarNumPropDefs As Short
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Short

    ''' <summary>
    ''' The separator supplies no solver values and always returns 0 with empty units.
    ''' </summary>
    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Short = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single
        ReturnUnits = ""
        Return 0
    End Function
    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
    End Sub
    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
    End Sub
    Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Short = 0, Optional ByRef ResetFlag As Boolean = False)
    End Sub
    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Short = 0, Optional ByRef ValueToSet As Single = 0)
    End Sub
    Public Function ChangeJctSpecificParams(ByRef PrameterID As COMPDATA.ChangeParamsEnum, ByRef ChangeCode As COMPDATA.ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Short, ByRef NewStringParam As String) As COMPDATA.ChangeObjErrorEnum

        'Notes:
        'NewIntParam holds the new value for the optimization level
        'ChangeCode holds the type of change (either set to a fixed value or incremented with a number

        'Change Jct prms for the separator
        Dim tempI As Short
        ' Errors are resumed only when EXE_Mode is set; otherwise they propagate to the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone

        Select Case PrameterID
            Case COMPDATA.ChangeParamsEnum.prmPipeOptLevel
                ' An OptimizeFlag of -1 blocks every change request and reports the value as
                ' invalid.
                If OptimizeFlag <> -1 Then
                    tempI = OptimizeFlag
                    ' ChangeIntegerValue applies ChangeCode to the local copy and writes any error
                    ' into the function result. The flag is only stored when that result is still
                    ' chngerrNone.
                    ChangeIntegerValue(ChangeCode, NewIntParam, tempI, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then

                        ' Only 0, 2 and 3 are accepted. Flag 1 is rejected here even though it is
                        ' listed in the OptimizeFlag field comment.
                        Select Case tempI
                            Case 0, 2, 3
                                OptimizeFlag = tempI
                            Case Else
                                ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End Select
                    End If
                Else
                    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                End If
            Case Else
                ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrInvalidParamID

        End Select

    End Function

    Public Sub AddSpecies(ByRef SpeciesName As String, ByRef Flowrate As Single)
        ' This routine adds one species and it's associated flowrate to
        ' the list of species for this separator object
        Dim speciesIndex As Short

        'If the species is already in the list do nothing, the next incoming
        'flowrate from the solver overwrites the definition
        speciesIndex = GetSpeciesNumber(SpeciesName)

        ' A return of 0 means the name is new. Arrays are 1-based with element 0 unused, so the
        ' first added species goes to index 1.
        If speciesIndex = 0 Then
            'Add a new species to the end of the list
            mvarNumSpecies = mvarNumSpecies + 1
            ReDim Preserve mvarSpeciesName(mvarNumSpecies)
            ReDim Preserve mvarFlowRate(mvarNumSpecies)
            mvarSpeciesName(mvarNumSpecies) = SpeciesName
            mvarFlowRate(mvarNumSpecies) = Flowrate
        End If
        Exit Sub
    End Sub

    Public Sub ClearAllSpecies()
        ' This subroutine removes all species and flowrates for each
        ' species from it's list.

        'Since you can do this process at least twice for each separator, it is 
        ' necessary to first delete it so that the flowrates for each species
        ' get properly assigned since many of them will be the same.


        mvarNumSpecies = 0
        ' Upper bound 1 keeps index 1 addressable while the count is 0. Readers rely on
        ' mvarNumSpecies, not on the array size.
        ReDim mvarSpeciesName(1)
        ReDim mvarFlowRate(1)

    End Sub

    Public Function GetSpeciesNumber(ByRef SpeciesName As String) As Short
        'this function returns the index number of a given species name
        'returns 0 if there is no species of the given name in the object

        Dim index As Short

        Dim tempName As String

        ' Names are compared in upper case, so "water" and "WATER" count as the same species. The
        ' first match wins.
        tempName = UCase(SpeciesName)
        GetSpeciesNumber = 0

        For index = 1 To mvarNumSpecies
            If UCase(mvarSpeciesName(index)) = tempName Then
                'species found, index is the return value
                GetSpeciesNumber = index
                Exit For
            End If
        Next index

    End Function

    Public ReadOnly Property NumSpecies() As Short
        'This instance of the property is returns the number of species
        'needed to find the other property values

        Get

            NumSpecies = mvarNumSpecies

        End Get
    End Property

    Public Property OptimizeFlag() As Short
        Get

            OptimizeFlag = mvarOptimizeFlag

        End Get
        Set(ByVal Value As Short)
            If EXE_Mode Then
                On Error Resume Next
            End If

            ' No range check happens here, and any value is stored.
            mvarOptimizeFlag = Value

        End Set
    End Property
    Default Public ReadOnly Property MDParam(ByVal Index As Short) As Short
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            ' An out-of-range index returns 0.
            If Index > 0 And Index <= mvarNumMDParameters Then
                MDParam = mvarMDParameters(Index)
            End If

        End Get
    End Property
    Public ReadOnly Property NumMDParams() As Short
        Get

            NumMDParams = mvarNumMDParameters

        End Get
    End Property
    Public Property TransientSpecialCondition() As Short
        Get
            TransientSpecialCondition = mvarTransientSpecialCondition
        End Get
        Set(ByVal Value As Short)
            mvarTransientSpecialCondition = Value
        End Set
    End Property
    Public ReadOnly Property SpeciesName(ByVal Index As Short) As String
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            ' An out-of-range index returns "None", never raising an error.
            If Index <= 0 Or Index > mvarNumSpecies Then
                SpeciesName = "None"
            Else
                SpeciesName = mvarSpeciesName(Index)
            End If

        End Get
    End Property
    Public ReadOnly Property SpeciesFlowrate(ByVal Index As Short) As Single
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            ' An out-of-range index returns a flowrate of 0.
            If Index <= 0 Or Index > mvarNumSpecies Then
                SpeciesFlowrate = 0
            Else
                SpeciesFlowrate = mvarFlowRate(Index)
            End If

        End Get
    End Property
    Public Function RemoveNonCustomData(ByRef InString As String) As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        'Since this class has no data in a database file to remove, return
        'the input
        RemoveNonCustomData = InString

    End Function

    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Short, ByRef ReturnStatus As Short, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)

        Dim ArrayIndex As Short
        Dim LocalCount As Short
        Dim StartLine As Short

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' A PrevLineNumber of -2 empties the list, with room for entries 1 to 10. JctConnectionsOK
        ' and JctPropertiesOK append to it without growing it, so it must be reset before those
        ' checks run.
        If PrevLineNumber = -2 Then
            mvarNumPropDefs = 0
            ReDim mvarPropDefString(10)
            ReDim mvarPropDefStatus(10)
            Exit Sub
        End If

        ' Any other negative PrevLineNumber is count mode: nothing is returned except the number
        ' of matching entries, passed back in PrevLineNumber. A ReturnStatus of 2 matches every
        ' status.
        If PrevLineNumber < 0 Then
            StartLine = 1
        Else
            ' In step mode the search resumes after the entry returned last time, and
            ' PrevLineNumber comes back as that entry's index. For example, with statuses (1, 0,
            ' 1) and ReturnStatus 1, calls with 0, 1 and 3 return entry 1, then entry 3, then an
            ' end marker of 0.
            StartLine = PrevLineNumber + 1
        End If

        If StartLine > mvarNumPropDefs Then
            PrevLineNumber = 0
            DefinedString = ""
            Exit Sub
        End If

        LocalCount = 0
        For ArrayIndex = StartLine To mvarNumPropDefs
            If mvarPropDefStatus(ArrayIndex) = ReturnStatus Or ReturnStatus = 2 Then
                If PrevLineNumber < 0 Then
                    LocalCount = LocalCount + 1
                Else
                    If DefinitionOnly Then
                        DefinedString = mvarPropDefString(ArrayIndex)
                    Else
                        If mvarPropDefStatus(ArrayIndex) = 0 Then
                            DefinedString = mvarPropDefString(ArrayIndex) & " = " & "Undefined"
                        Else
                            DefinedString = mvarPropDefString(ArrayIndex) & " = " & "Defined"
                        End If
                    End If
                    PrevLineNumber = ArrayIndex
                    Exit For
                End If
            ElseIf ArrayIndex = mvarNumPropDefs And PrevLineNumber >= 0 Then
                PrevLineNumber = 0
                DefinedString = ""
            End If
        Next ArrayIndex

        If PrevLineNumber < 0 Then
            PrevLineNumber = LocalCount
            DefinedString = ""
        End If

    End Sub

    Public Sub SetDataOrigin(ByRef SlotNumber As Short, ByRef ScenarioName As String)

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Slot numbers arrive as scenario pass numbers and map onto origin entries 2 to 6. Slots
        ' 3, 4 and 5 all share origin entry 4, and any other slot number is ignored.
        Select Case SlotNumber
            Case 1
                mvarDataOrigin(2) = ScenarioName
            Case 2
                mvarDataOrigin(3) = ScenarioName
                'these slots do nothing for separators
            Case 3, 4, 5
                mvarDataOrigin(4) = ScenarioName
            Case 6
                mvarDataOrigin(5) = ScenarioName
            Case 7
                mvarDataOrigin(6) = ScenarioName
        End Select

    End Sub

    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)

        Dim LocalIndex As Short

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' This discards the snapshot without restoring anything from it.
        If ClearTempOnly Then
            mvarMDStore = Nothing
            Exit Sub
        End If

        ' The current list is emptied and the snapshot is re-added in stored order. The snapshot
        ' must already exist from MakeTempJctTypeMDSettings.
        Call ClearAllJctTypeMDParams()

        With mvarMDStore
            For LocalIndex = 1 To .NumElements
                Call SetJctTypeMDParam(.Element(LocalIndex), True)
            Next
        End With

    End Sub
    Public Sub MakeTempJctTypeMDSettings()

        Dim LocalIndex As Short

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Any earlier snapshot is replaced. The Short values are copied, so later edits to the
        ' list leave the snapshot unchanged.
        mvarMDStore = Nothing
        mvarMDStore = New CDynArray
        With mvarMDStore
            For LocalIndex = 1 To mvarNumMDParameters
                Call .AddElement(mvarMDParameters(LocalIndex))
            Next LocalIndex
        End With

    End Sub

    Public Sub ClearAllJctTypeMDParams()

        If EXE_Mode Then
            On Error Resume Next
        End If

        mvarNumMDParameters = 0
        ReDim mvarMDParameters(1)

    End Sub
    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1FlexGridClassic, ByRef GridCol As Short, ByRef ParamNum As Short)

        If EXE_Mode Then
            On Error Resume Next
        End If

        With LocalGrid
            Select Case ParamNum
                ' Parameter codes match jctseparlistItems. GridCol comes in as the last used
                ' column and goes back as the new one, and unknown codes leave it unchanged.
                Case 102
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Separator" & vbCrLf & "Type"
                    .ColAlignment(GridCol) = AlignmentSettings.flexAlignCenterBottom
                    .FixedAlignment(GridCol) = AlignmentSettings.flexAlignCenterTop
                Case 104
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Number of" & vbCrLf & "Species"
                    .ColAlignment(GridCol) = AlignmentSettings.flexAlignRightBottom
                    .FixedAlignment(GridCol) = AlignmentSettings.flexAlignCenterTop
                Case 103
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Flowrate" & vbCrLf & "Units"
                    .ColAlignment(GridCol) = AlignmentSettings.flexAlignLeftBottom
                    .FixedAlignment(GridCol) = AlignmentSettings.flexAlignCenterTop

            End Select
        End With
    End Sub
    Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1FlexGridClassic, ByRef ParamNum As Short, ByRef ClipString As String)

        If EXE_Mode Then
            On Error Resume Next
        End If

        Select Case ParamNum
            Case 102
                ' Any nonzero SeparatorType shows as Internal.
                If SeparatorType = 0 Then
                    ClipString = ClipString & vbTab & "External"
                Else
                    ClipString = ClipString & vbTab & "Internal"
                End If
            Case 104
                ClipString = ClipString & vbTab & CStr(mvarNumSpecies)
            Case 103
                ' A tab is appended even without units so later columns stay aligned.
                If UnitsExist(FlowrateUnits) Then
                    ClipString = ClipString & vbTab & Trim(FlowrateUnits)
                Else
                    ClipString = ClipString & vbTab
                End If
        End Select

    End Sub
    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1FlexGridClassic) As Boolean


        Dim Row As Short
        Dim SpeciesIndex As Short
        Dim sepParam As CJctSeparator
        Dim LocalReturn As Boolean

        If EXE_Mode Then
            On Error Resume Next
        End If

        LocalReturn = False

        sepParam = SourceJct.JSeparator
        For Row = 0 To GEGrid.Rows - 1
            ' Only rows whose column 1 is checked are copied. RowData carries the
            ' jctseparlistItems code set when the row was added.
            If GEGrid.Cell(CellPropertySettings.flexcpChecked, Row, 1) = CellCheckedSettings.flexChecked Then
                Select Case GEGrid.RowData(Row)
                    Case jctseparlistItems.jctseparlistSeparatorType
                        SeparatorType = sepParam.SeparatorType
                    Case jctseparlistItems.jctseparlistFlowUnits
                        FlowrateUnits = sepParam.FlowrateUnits
                    Case jctseparlistItems.jctseparlistSpecies
                        ' The species list is replaced, not merged, with the source junction's
                        ' species.
                        Call ClearAllSpecies()
                        For SpeciesIndex = 1 To sepParam.NumSpecies
                            Call AddSpecies(sepParam.SpeciesName(SpeciesIndex), sepParam.SpeciesFlowrate(SpeciesIndex))
                        Next SpeciesIndex
                    Case jctseparlistItems.jctseparlistOptFlag
                        OptimizeFlag = sepParam.OptimizeFlag


                End Select
            End If
        Next Row
        sepParam = Nothing

        ' LocalReturn is never changed, so this always returns False.
        CopyJctTypeDataFromGrid = LocalReturn
        Exit Function
    End Function
    Public Function FillJctTypeGrid(ByRef GEGrid As C1FlexGridClassic, ByRef Parent As CJctCommon)
        'This routine sets up Junction Editor data
        'grid for a value, depending upon the danger
        'level.

        'Process each modifiable user value in the
        'junction and set it ion the grid
        Dim LocalRow As Short
        Dim LocalAdd As Boolean
        Dim LocalSC As Boolean
        Dim tDecimalSymbol As String
        Dim tCommaSymbol As String
        Dim EmptyFieldString As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        tDecimalSymbol = DecimalSymbol
        If tDecimalSymbol <> GetSepTypeCharacter(GlobalMod.sepTypeEnum.SepTypeComma) Then
            tCommaSymbol = GetSepTypeCharacter(GlobalMod.sepTypeEnum.SepTypeComma)
        Else
            tCommaSymbol = GetSepTypeCharacter(GlobalMod.sepTypeEnum.septypeColon)
        End If


        EmptyFieldString = "Unspecified"


        With GEGrid
            'Here, we fix some previoiusly saved stuff
            For LocalRow = .Rows - 1 To 0 Step -1
                ' Rows with the old "Inlet Elevation" label are relabelled, and "Outlet Elevation"
                ' rows are dropped.
                If .Cell(CellPropertySettings.flexcpText, LocalRow, 3, 0, 0) = "Inlet Elevation" Then
                    .TextMatrix(LocalRow, 3) = "Elevation"
                ElseIf .Cell(CellPropertySettings.flexcpText, LocalRow, 3, 0, 0) = "Outlet Elevation" Then
                    .RemoveItem(LocalRow)
                End If
            Next LocalRow

            LocalSC = AddGEGridSection(GEGrid, "Separator Model", 0, 0)

            If mvarNumSpecies > 0 Then
                ' Row codes 104 and 103 are the jctseparlistItems values that
                ' CopyJctTypeDataFromGrid uses to read the rows back.
                LocalAdd = AddGEGridRow(GEGrid, "Number of Species", CStr(mvarNumSpecies), 0, 104, "")
            Else
                LocalAdd = AddGEGridRow(GEGrid, "Number of Species", "None", 0, 104, "")
            End If
            If UnitsExist(FlowrateUnits) Then
                LocalAdd = AddGEGridRow(GEGrid, "Flowrate Units", FlowrateUnits, 0, 103, "")
            Else

                LocalAdd = AddGEGridRow(GEGrid, "Flowrate Units", "None", 0, 103, "")
            End If

            LocalSC = AddGEGridSection(GEGrid, "Optional", 0, 0)

            Parent.FillEditGridJctCommon(GEGrid, Parent, False)

            'Special Condition Data
            'this section adds the information needed to display special condition data.
            'Connectors and closures need this data.  Other junctions do not
            Select Case Parent.SpecialCondition
                ' Only special conditions 0 and 1 get a row, both with code 101. Other values add
                ' nothing.
                Case 0
                    LocalAdd = AddGEGridRow(GEGrid, "Special Condition", "None", 0, 101, "")
                Case 1
                    LocalAdd = AddGEGridRow(GEGrid, "Special Condition", "No Separation", 0, 101, "")
            End Select

        End With

    End Function
    Public Function GetCustomHeader() As String
        'This function returns the custom jct type data header
        GetCustomHeader = "[Separator List]"
    End Function
    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Short, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Short, ByRef ErrFlag As Short, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0)
        Dim SpeciesNumber As Short
        Dim NumSpecies As Short
        Dim TempFlow As Single
        Dim TempSpeciesName As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Fields are read in the same order BuildJctTypeData writes them: separator type, flowrate
        ' units, species count, then one name and flowrate pair per species, then the optimization
        ' flag and cost description only when CustomJctDataOnly is False. Changing either routine
        ' without the other shifts every later field.
        Call GetIntegerData(DataString, IPos, SepType, SeparatorType, ErrFlag)
        Call GetStringData(DataString, IPos, SepType, FlowrateUnits, ErrFlag, True)

        'Read the number of species and then the name and flowrate
        'of each species
        Call GetIntegerData(DataString, IPos, SepType, NumSpecies, ErrFlag)

        ' Species are appended through AddSpecies without clearing the list first, so species
        ' already held are kept. A name already present, in any letter case, keeps its old
        ' flowrate and the parsed one is dropped.
        For SpeciesNumber = 1 To NumSpecies
            Call GetStringData(DataString, IPos, SepType, TempSpeciesName, ErrFlag, True)
            Call GetSingleData(DataString, IPos, SepType, TempFlow, ErrFlag)
            Call AddSpecies(TempSpeciesName, TempFlow)
        Next SpeciesNumber


        If CustomJctDataOnly = False Then
            ' The flag is read straight into the field, so no range check applies on load.
            ' ChangeJctSpecificParams is where only 0, 2 and 3 are accepted.
            Call GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            Call GetStringData(DataString, IPos, SepType, TempSpeciesName, ErrFlag, True)
            ' The cost description is written through RemoveFluidComma in BuildJctTypeData and
            ' read back through AddFluidComma here. Keep the two calls paired.
            JctCostDBDesc = AddFluidComma(TempSpeciesName, True)
        End If
        Exit Sub

    End Sub
    Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Short, ByRef SpcCond As Short)
        ' This subroutine sets the default data for this instance of the class and
        ' returns the name of this type of junction when it is finished
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' JctName and MaxNumPipes are outputs filled from the type data set in the constructor.
        JctName = JctTypeName
        MaxNumPipes = mvarMaxNumPipes
        SpcCond = 0 'Special Condition is set to normal

        'Model Data Section
        mvarNumSpecies = 0
        ReDim mvarSpeciesName(1)
        SeparatorType = 0
        FlowrateUnits = "None"
        mvarOptimizeFlag = 0  '0 for none .
        JctCostDBDesc = "All Cost Databases"
        JctHasPipeValues = False
        JctHasRestrictedArea = False
        JctHasCostData = True
        JctHasConstraints = False
        JctSupportsSpecialCondition = True
        JctSupportsTransientData = False
        JctHasEvents = False
        JctDirectionalType = False
        JctSupportsReferencePressure = False
        TransientSpecialCondition = -1

    End Sub
    Public Sub TransientUpdate()

    End Sub
    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
        Dim SpeciesIndex As Short
        If EXE_Mode Then
            On Error Resume Next
        End If

        BuildJctTypeData = ""

        ' Every field is preceded by a comma, so the result starts with ",". A separator with 2
        ' species gives 3 + 2*2 + 2 = 9 fields in full mode, or 7 when CustomJctDataOnly is True.
        BuildJctTypeData = BuildJctTypeData & "," & CDecimalWrite(CStr(SeparatorType))
        BuildJctTypeData = BuildJctTypeData & "," & Trim(FlowrateUnits)
        'Now, numspecies and the list of species and flowrates need to be
        ' handled


        BuildJctTypeData = BuildJctTypeData & "," & CDecimalWrite(CStr(mvarNumSpecies))
        For SpeciesIndex = 1 To mvarNumSpecies
            BuildJctTypeData = BuildJctTypeData & "," & Trim(mvarSpeciesName(SpeciesIndex))
            BuildJctTypeData = BuildJctTypeData & "," & CDecimalWrite(CStr(mvarFlowRate(SpeciesIndex)))
        Next SpeciesIndex

        If CustomJctDataOnly = False Then
            BuildJctTypeData = BuildJctTypeData & "," & CDecimalWrite(CStr(mvarOptimizeFlag))
            BuildJctTypeData = BuildJctTypeData & "," & RemoveFluidComma(JctCostDBDesc, "", True)
        End If

    End Function
    Public Function FillJctTypePopUp(ByVal TypeFlag As Short, ByRef Parent As CJctCommon)
        'Fills the Junction Information pop-up window.
        'Generates the pop-up text in "LocalList" and
        'returns the number of lines of text in "LINES"
        Dim LineAdds(-1) As String
        Dim LineParams() As Short
        Dim MaxNumberLines As Short
        Dim LineCount As Short

        Dim EmptyFieldString As String = "Unspecified"

        If EXE_Mode Then
            On Error Resume Next
        End If

        MaxNumberLines = 10

        ReDim LineAdds(MaxNumberLines), LineParams(MaxNumberLines)
        LineCount = 0

        'Special Condition kept here for now because it is not considered to be on the multiple display list
        Select Case Parent.SpecialCondition
            Case 0
                ' TypeFlag 2 also lists default or empty values, which other flags leave out.
                If TypeFlag = 2 Then
                    LineCount = LineCount + 1
                    LineAdds(LineCount) = "Special Condition: None"
                    LineParams(LineCount) = 101
                End If
                'external only condition.  Separator acts only like a junction.
            Case 1
                LineCount = LineCount + 1
                LineAdds(LineCount) = "Special Condition: No Separation"
                LineParams(LineCount) = 101
        End Select
        '
        'Num Species
        If mvarNumSpecies > 0 Then
            LineCount = LineCount + 1
            LineParams(LineCount) = 104
            LineAdds(LineCount) = "Number of Species= " & mvarNumSpecies
        Else
            If TypeFlag = 2 Then
                LineCount = LineCount + 1
                LineParams(LineCount) = 104
                LineAdds(LineCount) = "Number of Species= 0"
            End If
        End If

        'Flowrate Units

        If UnitsExist(FlowrateUnits) Then

            LineCount = LineCount + 1
            LineParams(LineCount) = 103
            LineAdds(LineCount) = "Flowrate Units= " & FlowrateUnits


        Else

            If TypeFlag = 2 Then
                LineCount = LineCount + 1
                LineParams(LineCount) = 103
                LineAdds(LineCount) = "Flowrate Units= None"
            End If

        End If

        NumJctTypePopUpLines = LineCount

        FillJctTypePopUp = LineAdds

    End Function
    Public Sub FillJctTypeMDSelection(ByRef LocalList As AFTCheckedListBox, ByRef InsertLineNum As Short)
        Dim LineIndex As Short

        If EXE_Mode Then
            On Error Resume Next
        End If


        With LocalList
            ' InsertLineNum is advanced before each insert and returns the position of the last
            ' inserted item.
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Special Condition", 101)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Separator Type", 102)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Species", 104)
            InsertLineNum = InsertLineNum + 1
            .AFTListInsert(InsertLineNum, "Flowrate Units", 103)

        End With

        With LocalList
            ' Every item in the list is checked against this junction's display list, including
            ' items inserted by other routines.
            For LineIndex = 0 To LocalList.AFTList.Count - 1
                If MDParamIndex(LocalList.AFTList.Item(LineIndex).Value) > 0 Then
                    .SetItemChecked(LineIndex, True)
                End If
            Next LineIndex
        End With
    End Sub
    Public Sub SetJctTypeMDParam(ByRef Param As Short, ByRef Selected As Boolean)
        ' Address a bug which was undetected here where parameters
        '   number  104 and lower could not be removed from this list
        'This program allows individual multiple display parameters to be checked
        'or unchecked depending upon the user's selection
        Dim index As Short
        Dim LocalIndex As Short

        If EXE_Mode Then
            On Error Resume Next
        End If

        LocalIndex = MDParamIndex(Param)

        ' A parameter already in the list is never added twice.
        If Selected And LocalIndex = 0 Then
            'if selected and not already in the list, add to the list
            mvarNumMDParameters = mvarNumMDParameters + 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Not Selected And LocalIndex > 0 Then
            'if not selected and in the list, remove it from the list

            'Shift remaining data down one
            For index = LocalIndex + 1 To mvarNumMDParameters
                mvarMDParameters(index - 1) = mvarMDParameters(index)
            Next index

            mvarNumMDParameters = mvarNumMDParameters - 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If

    End Sub
    Public Function MDParamIndex(ByRef Param As Short) As Short
        ' Address a bug which was undetected here where parameters
        '   number  104 and lower could not be removed from this list
        ' This incomming parameter and the title to be displayed are
        ' converted to an index which may be used to access a users
        ' customized list and display title associated with that
        ' parameter
        ' a return value of 0 indicates it was not found
        Dim index As Short
        If EXE_Mode Then
            On Error Resume Next
        End If

        MDParamIndex = 0

        For index = 1 To mvarNumMDParameters
            If mvarMDParameters(index) = Param Then
                MDParamIndex = index
                Exit For
            End If
        Next index

    End Function
    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon)
        'copy data from one junction to another
        Dim SpeciesCount As Short
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Type 26 is the same code used for JctTypeName, so data is only copied from another
        ' separator. The cost description is not copied.
        If OtherJct.JctType = 26 Then
            With OtherJct.JSeparator
                SeparatorType = .SeparatorType
                FlowrateUnits = .FlowrateUnits
                'Copy Species
                Call ClearAllSpecies()
                For SpeciesCount = 1 To .NumSpecies
                    Call AddSpecies(.SpeciesName(SpeciesCount), .SpeciesFlowrate(SpeciesCount))
                Next SpeciesCount
                CopyOptimizationData(OtherJct.JSeparator)

            End With
        End If
    End Sub
    Public Sub CopyOptimizationData(ByRef OtherSeparator As CJctSeparator)
        ' build the rest of this function to copy more variables
        If EXE_Mode Then
            On Error Resume Next
        End If

        With OtherSeparator
            ' Only the optimization flag is copied here.
            mvarOptimizeFlag = .OptimizeFlag
        End With

    End Sub
    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
        ' This function checks the number of pipes for a given junction
        ' by examining at the pipenumber array.  It turns on or off
        ' the InValueOK flag in the MDIMainForm code.
        'to run the project.

        Dim LocalReturn As Boolean


        LocalReturn = True  'Assume Connections are OK

        ' PipeNumber signs give direction: positive is an inlet and negative an outlet. For
        ' example, pipe 1 = 5 and pipe 2 = -7 gives signs 1 + (-1) = 0, which passes. Pipe 1 must
        ' be the inlet.
        If SeparatorType = 0 Then
            'if not 2 pipes connected then junction is not OK
            If Parent.NumberOfPipes <> 2 Then LocalReturn = False

            'if pipes 1 and 2 are not one inlet, once outlet then junction is not OK
            If System.Math.Sign(Parent.PipeNumber(1)) + System.Math.Sign(Parent.PipeNumber(2)) <> 0 Then LocalReturn = False

            'if first pipe is not an inlet then not ok
            If Parent.PipeNumber(1) <= 0 Then LocalReturn = False

        Else
            'if not 3 pipes connected then junction is not OK
            If Parent.NumberOfPipes <> 3 Then LocalReturn = False

            'if pipe 1 and 2 are not one inlet, once outlet then junction is not OK
            If System.Math.Sign(Parent.PipeNumber(1)) + System.Math.Sign(Parent.PipeNumber(2)) <> 0 Then LocalReturn = False

            'if pipe 1 is not an inlet then junction is not OK
            If Parent.PipeNumber(1) <= 0 Then LocalReturn = False

            'if pipe 3 is not an outlet then junction is not OK
            If System.Math.Sign(Parent.PipeNumber(3)) > 0 Then LocalReturn = False

        End If

        ' NumJctTypePipes is kept equal to the pipes actually connected, whether or not the check
        ' passed.
        If NumJctTypePipes <> Parent.NumberOfPipes Then NumJctTypePipes = Parent.NumberOfPipes

        'Add to the PropDefString to display the status of this check
        mvarNumPropDefs = mvarNumPropDefs + 1

        mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"
        If LocalReturn Then 'True
            mvarPropDefStatus(mvarNumPropDefs) = 1  'defined
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 0  'undefined
        End If

        JctConnectionsOK = LocalReturn

        Exit Function

    End Function
    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean
        ' This function checks the flowrate units and the species
        ' flowrates of the separator

        Dim LocalReturn As Boolean
        Dim SpeciesCount As Short

        LocalReturn = True  'Assume Properties are OK

        ' Missing units add a "Flowrate Units" entry to the property list but do not change the
        ' returned result.
        If Not UnitsExist(FlowrateUnits) Then
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Flowrate Units"
        End If

        For SpeciesCount = 1 To mvarNumSpecies
            ' A negative flowrate fails the check unless it is exactly -1, which is let through.
            If mvarFlowRate(SpeciesCount) < 0 And Not mvarFlowRate(SpeciesCount) = -1 Then
                LocalReturn = False  'Properties are not OK
            End If
        Next SpeciesCount


        JctPropertiesOK = LocalReturn

        Exit Function

    End Function

    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim LocalVariableCount As Short
        Dim LocalIndex As Short

        LocalVariableCount = 3


        '---------------------------------------------------------------------------------
        ' Data Set Up to be unique in this proc.
        'mvarNumMDParameters
        mvarNumMDParameters = NumBefore + LocalVariableCount + NumAfter
        ' The resulting layout is the NumBefore common entries, then 102, 104 and 103, then the
        ' NumAfter common entries. For example, NumBefore 2 and NumAfter 1 gives 6 entries: C1,
        ' C2, 102, 104, 103, C3. CommonArray must hold entries 1 to NumBefore + NumAfter.
        ReDim mvarMDParameters(mvarNumMDParameters)
        'The first NumBefore parameters come from the CommonArray
        For LocalIndex = 1 To NumBefore
            mvarMDParameters(LocalIndex) = CommonArray(LocalIndex)
        Next LocalIndex

        'set up the rest of the multiple display parameters

        mvarMDParameters(NumBefore + 1) = 102
        mvarMDParameters(NumBefore + 2) = 104
        mvarMDParameters(NumBefore + 3) = 103

        'Set up MDParameters for the After values

        For LocalIndex = 1 To NumAfter
            mvarMDParameters(NumBefore + LocalVariableCount + LocalIndex) = CommonArray(NumBefore + LocalIndex)
        Next LocalIndex

    End Sub

    Public Function BuildJctTypeScenarioData(ByRef ActionType As Short, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Short, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Short, ByRef SepType As Short, ByRef JctTypeDataSource As GlobalMod.datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Short = -1, Optional ByRef ScenarioDataVer As Short = 0, Optional ByRef ParentAppNum As Short = 0, Optional ByRef ParentDataVer As Short = 0) As String

        Dim CounterBase As Short
        Dim LocalType As GlobalMod.datasourceEnum
        Dim ScenarioCount As Short
        Dim ParentCount As Short
        Dim Pass As Short
        Dim VerticalPipeCounter As Short
        Dim HorizontalPipeCounter As Short
        Dim CustomNum As Short
        Dim StringVal As String
        Dim ParentStringVal As String


        If EXE_Mode Then
            On Error Resume Next
        End If

        'take out the custom string from the Parent

        BuildJctTypeScenarioData = ""

        'If a valid ScenarioAppNum was passed in
        If ScenarioAppNum < 0 Then
            ScenarioDataVer = JctTypeVerNum
            ParentDataVer = JctTypeVerNum
        End If

        ' Passes 1 to 3 compare separator type, flowrate units and species count in the order
        ' BuildJctTypeData writes them. Pass 3 is the species count, so it also sets up the
        ' counters the variable-length species block below relies on.
        For Pass = 1 To 3
            Call GetStringData(ScenarioString, IPos, SepType, StringVal, ScenarioCount, True)
            Call GetStringData(ParentString, ParentPos, SepType, ParentStringVal, ParentCount, True)

            If Pass = 3 Then
                Call SetCounterFieldInfo(ActionType, 1, HorizontalPipeCounter, IPos, ScenarioString, VerticalPipeCounter, ParentPos, ParentString, SepType, StringVal, ParentStringVal, ScenarioCount, CounterBase, 0)
            Else
                CounterBase = 0
            End If
            Call CompareDataString(ActionType, BuildJctTypeScenarioData, StringVal, ParentStringVal, LocalType, JctTypeDataSource, ScenarioCount, ParentCount, CounterBase)

            ' Pass numbers double as SetDataOrigin slot numbers. Through the mapping in
            ' SetDataOrigin, pass 1 records to origin 2, pass 2 to 3, pass 3 to 4, pass 5 to 4 and
            ' pass 6 to 5.
            If ActionType = 4 And LocalType = datasourceEnum.datasourceScenario Then
                'Data has been overwritten
                'save the scenario name
                Call SetDataOrigin(Pass, ScenarioName)
            End If
        Next Pass

        CustomNum = 2604
        Call CompareVariableDataString(ActionType, 1, CustomNum, 2, BuildJctTypeScenarioData, HorizontalPipeCounter, IPos, ScenarioString, VerticalPipeCounter, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, CounterBase, False, -999)
        ' For ActionType 3 the trailing optimization flag and cost description fields are not read
        ' or compared.
        If ActionType <> 3 Then
            For Pass = 5 To 6
                Call GetStringData(ScenarioString, IPos, SepType, StringVal, ScenarioCount, True)
                Call GetStringData(ParentString, ParentPos, SepType, ParentStringVal, ParentCount, True)

                Call CompareDataString(ActionType, BuildJctTypeScenarioData, StringVal, ParentStringVal, LocalType, JctTypeDataSource, ScenarioCount, ParentCount, 0)

                If ActionType = 4 And LocalType = datasourceEnum.datasourceScenario Then
                    'Data has been overwritten
                    'save the scenario name
                    Call SetDataOrigin(Pass, ScenarioName)
                End If
            Next Pass
        End If

    End Function

    Public Sub TransferMDSettings()
        Dim Param As Short

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Settings come from the shared separator type object. Its MDParam returns 0 for any index
        ' out of range.
        With AllJctTypeObj.JSeparator
            mvarNumMDParameters = .NumMDParams
            ReDim mvarMDParameters(mvarNumMDParameters)

            For Param = 1 To mvarNumMDParameters
                mvarMDParameters(Param) = .MDParam(Param)
            Next Param
        End With

    End Sub

    Public Sub TransferNonCustomJctType(ByRef CustJct As CCustomJct)
        ' These types of Junction do not have non custom data
        If EXE_Mode Then
            On Error Resume Next
        End If

    End Sub

    Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer
        ' Parameter codes are returned unchanged.
        ConvertI4MDParam = OldI4Param
    End Function
    Private Sub Class_Initialize_Renamed()

        JctTypeName = JunctionTypeText(26)
        mvarMaxNumPipes = 2
        mvarNumMDParameters = 0


        ' BuildJctTypeScenarioData uses this version number when no scenario application number is
        ' given.
        JctTypeVerNum = 8
        'Version 8 added Emulsion functionality to GOR and Separator 

    End Sub
    Public Sub New()
        MyBase.New()
        Call Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()

        mvarMDStore = Nothing

    End Sub

    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
