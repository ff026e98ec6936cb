' Reads one scenario's system-property keywords into a SystemProperties structure, and reads and
' writes that scenario's GSC control section and its archive blocks (GSC variables, GSC goals,
' legs, cost pipes) as plain text lines; it also turns optimization and cost settings into display
' text. BuildSysProps_Arrow first points READMOD at a scenario's data, then pulls each keyword
' through GetInputLine in a fixed order. Each archive reader reads a count line through
' NEWReadNumberOfItems and then count × mvarNumArchiveSets lines, set by set, so
' mvarNumArchiveSets must already hold the set count. The writers emit the same count keyword and
' the same set-major order that the readers consume. When EXE_Mode is on, every routine here runs
' under On Error Resume Next, so a failing statement is skipped rather than raised.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class CScenario

#Region "Declarations"

    'Ground Temperature Data and Control
    Private mvarNumGSCCtrlLines As Integer
    Private mvarGSCCtrlDataName() As String
    Private mvarGSCCtrlDataLine() As String

    'GSC Archive Data

    'Leg Archive

    'Cost Pipe Archive

    'GSC Variable Archive

    'GSC Goal Archive

#End Region

#Region "Build System Properties"
    ''' <summary>
    ''' Fills LocalSysPropUDT keyword by keyword; a keyword that is not found leaves its field at
    ''' the value it already had, apart from the defaults applied below. ScenarioIndex 0 reads this
    ''' scenario's own data, and any other value reads the data of that scenario in
    ''' COMPDATA.ScenarioMgr. ErrLocation comes back empty on success, or holds the name of the
    ''' value whose units failed to split.
    ''' </summary>
    Private Sub BuildSysProps_Arrow(ByRef ScenarioIndex As Integer, ByRef LocalSysPropUDT As COMPDATA.SystemProperties, ByRef ErrLocation As String)

        ' Without EXE_Mode, errors propagate to the caller instead of being skipped.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim StartAtDataLine As Integer
        Dim DataLine As String
        Dim MoreData As Long
        Dim I As Integer

        ' StartAtDataLine stays 0 for the whole method, so none of the "MoreData = 0 And
        ' StartAtDataLine <> 0" exits can fire; a missing keyword never ends the read early.
        StartAtDataLine = 0   'read until end of file starting at line

        're-initialize
        ErrLocation = ""

        'open data source

        If ScenarioIndex = 0 Then
            ' Loads the input that the GetInputLine calls below search; the ScenarioIndex test
            ' chooses whose data is loaded.
            Call SendDataToReadMod(2)
        Else
            Call COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).SendDataToReadMod(2)
        End If

        'read fluid database source
        Call READMOD.GetInputLine("Fluid Database Source", MoreData, DataLine, ErrLocation)
        If MoreData = 0 And StartAtDataLine <> 0 Then
            Exit Sub
        End If
        ' MoreData > 0 means the keyword was found and DataLine holds its value.
        If MoreData > 0 Then LocalSysPropUDT.DatabaseSource = CommonNumbers.CInteger(DataLine, False) 'SIV-3-31S

        'read # of fluids
        Call READMOD.GetInputLine("Number of Fluids", MoreData, DataLine, ErrLocation)

        If MoreData = 0 And StartAtDataLine <> 0 Then
            Exit Sub
        End If
        If MoreData > 0 Then
            LocalSysPropUDT.NumberOfProjectFluids = CommonNumbers.CInteger(DataLine, False) 'SIV-3-31S

            If LocalSysPropUDT.NumberOfProjectFluids > 0 Then
                ' ProjectFluid is sized NumberOfProjectFluids + 1 so fluids sit at 1..N and index
                ' 0 stays unused; each fluid line is parsed into a new CFluid.
                ReDim LocalSysPropUDT.ProjectFluid(LocalSysPropUDT.NumberOfProjectFluids)
                For I = 1 To LocalSysPropUDT.NumberOfProjectFluids
                    Call READMOD.GetInputLine("Fluid " & ToSTR(I), MoreData, DataLine, ErrLocation)
                    LocalSysPropUDT.ProjectFluid(I) = New CFluid
                    Call LocalSysPropUDT.ProjectFluid(I).ParseData(DataLine, False, False)
                Next I
            Else
                ' A count of 0 or less is replaced by one placeholder fluid, so ProjectFluid(1)
                ' exists once the count keyword has been read, which the Z default further down
                ' relies on.
                LocalSysPropUDT.NumberOfProjectFluids = 1
                ReDim LocalSysPropUDT.ProjectFluid(1)
                LocalSysPropUDT.ProjectFluid(1) = New CFluid
                LocalSysPropUDT.ProjectFluid(1).FluidType = 1          'null fluid
                LocalSysPropUDT.ProjectFluid(1).FluidName = "None"     'None
            End If
            ' The per-fluid model is moved up to the system level and then zeroed on the fluid, so
            ' the system fields become the only place the model is held afterwards.
            If LocalSysPropUDT.DatabaseSource = 1 And LocalSysPropUDT.NumberOfProjectFluids = 1 Then
                'this is for data files that are created for a single fluid and is for backwards compatibility ---
                'In old model all these were binary using numeric identifiers, thus the choice is either atmo w/vapor or atmo liquid
                'but NOT atmo without a phase designation --- only compatible with pure component fluids
                'models are not stressed, so that any pure componentl system model can be used for any state resulting calcs (rather than having to use NBS for 2-phase)
                If LocalSysPropUDT.ProjectFluid(1).StateModel_NOTUSED > 0 Then
                    LocalSysPropUDT.StateModel = LocalSysPropUDT.ProjectFluid(1).StateModel_NOTUSED
                    LocalSysPropUDT.ProjectFluid(1).StateModel_NOTUSED = 0
                End If
                If LocalSysPropUDT.ProjectFluid(1).EnthalpyModel_NOTUSED > 0 Then
                    LocalSysPropUDT.EnthalpyModel = LocalSysPropUDT.ProjectFluid(1).EnthalpyModel_NOTUSED
                    LocalSysPropUDT.ProjectFluid(1).EnthalpyModel_NOTUSED = 0
                End If
            End If
        End If

        'Next come the keyword input system properties
        LocalSysPropUDT.HeatXferAvailable = 2       'NO YES  'SIV-3-32

        Call READMOD.GetInputLine("Interpolation Type", MoreData, DataLine, ErrLocation)

        If MoreData = 0 And StartAtDataLine <> 0 Then
            Exit Sub
        End If
        If MoreData > 0 Then LocalSysPropUDT.InterpolationAccuracy = CommonNumbers.CInteger(DataLine, False) 'SIV-3-31S

        'SIV-3-32 - Default to 2nd order interpolation
        If LocalSysPropUDT.InterpolationAccuracy = 0 Then LocalSysPropUDT.InterpolationAccuracy = 2

        Call READMOD.GetInputLine("Ambient Pressure", MoreData, DataLine, ErrLocation)

        If MoreData = 0 And StartAtDataLine <> 0 Then
            Exit Sub
        End If

        If MoreData > 0 Then
            ErrLocation = "Ambient Pressure"
            ' ErrLocation is set to the keyword name before the split, and a non-empty ErrLocation
            ' afterwards is treated as failure, so the split must clear it when it succeeds; on
            ' failure the method stops and every later property keeps its old value.
            Call READMOD.SplitValueAndUnits(DataLine, LocalSysPropUDT.AmbientPressure, LocalSysPropUDT.AmbientPressureUnits, ErrLocation)
            If Len(ErrLocation) > 0 Then
                Exit Sub
            Else
                ' PAmbientPSIA is refreshed only when the units string is recognised; with unknown
                ' units it keeps whatever it held before.
                If UnitsExist(LocalSysPropUDT.AmbientPressureUnits) = True Then
                    LocalSysPropUDT.PAmbientPSIA = ConvertPressure(LocalSysPropUDT.AmbientPressure, LocalSysPropUDT.AmbientPressureUnits, "psia", -1)
                End If
            End If

        End If
        Call READMOD.GetInputLine("StateModel", MoreData, DataLine, ErrLocation)

        If MoreData = 0 And StartAtDataLine <> 0 Then
            Exit Sub
        End If

        ' StateModel and EnthalpyModel are parsed as Single even though StateModel is later
        ' compared with StateModelEnum values.
        If MoreData > 0 Then LocalSysPropUDT.StateModel = CommonNumbers.CSingle(DataLine, False, False) 'SIV-3-31S

        Call READMOD.GetInputLine("EnthalpyModel", MoreData, DataLine, ErrLocation)

        If MoreData = 0 And StartAtDataLine <> 0 Then
            Exit Sub
        End If

        If MoreData > 0 Then LocalSysPropUDT.EnthalpyModel = CommonNumbers.CSingle(DataLine, False, False) 'SIV-3-31S

        Call READMOD.GetInputLine("Gamma Accuracy", MoreData, DataLine, ErrLocation)

        If MoreData = 0 And StartAtDataLine <> 0 Then
            Exit Sub
        End If

        If MoreData > 0 Then LocalSysPropUDT.GammaAccuracy = CommonNumbers.CInteger(DataLine, False) 'SIV-3-31S

        'SIV-3-32 - Default to linear interpolation for gamma
        If LocalSysPropUDT.GammaAccuracy = 0 Then LocalSysPropUDT.GammaAccuracy = 2

        Call READMOD.GetInputLine("Sonic Accuracy", MoreData, DataLine, ErrLocation)

        If MoreData = 0 And StartAtDataLine <> 0 Then
            Exit Sub
        End If
        If MoreData > 0 Then LocalSysPropUDT.SonicSpeedAccuracy = CommonNumbers.CInteger(DataLine, False) 'SIV-3-31S

        'SIV-3'32 - Set the default value for sonic velocity slope to 2 (linear interpolation) if it is not set
        If LocalSysPropUDT.SonicSpeedAccuracy = 0 Then LocalSysPropUDT.SonicSpeedAccuracy = 2

        Call READMOD.GetInputLine("Gamma Source", MoreData, DataLine, ErrLocation)

        If MoreData = 0 And StartAtDataLine <> 0 Then
            Exit Sub
        End If

        If MoreData > 0 Then LocalSysPropUDT.GammaSource = CommonNumbers.CInteger(DataLine, False) 'SIV-3-31S

        Call READMOD.GetInputLine("Gamma User", MoreData, DataLine, ErrLocation)

        If MoreData = 0 And StartAtDataLine <> 0 Then
            Exit Sub
        End If

        If MoreData > 0 Then LocalSysPropUDT.GammaUser = CommonNumbers.CSingle(DataLine, True, False) 'SIV-3-31S

        Call READMOD.GetInputLine("Z User", MoreData, DataLine, ErrLocation)

        If MoreData = 0 And StartAtDataLine <> 0 Then
            Exit Sub
        End If

        If MoreData > 0 Then LocalSysPropUDT.CompressibilityFactorUser = CommonNumbers.CSingle(DataLine, True, False) 'SIV-3-31S
        'zeta is now also given default value
        If LocalSysPropUDT.NumberOfProjectFluids > 0 Then
            ' A constant-Z state model with no user Z (value 0) falls back to the first fluid's Z;
            ' for example, with Z User absent and ProjectFluid(1).Z = 0.95,
            ' CompressibilityFactorUser becomes 0.95.
            If LocalSysPropUDT.StateModel = StateModelEnum.StateModelZConstant And LocalSysPropUDT.CompressibilityFactorUser = 0.0# Then
                LocalSysPropUDT.CompressibilityFactorUser = LocalSysPropUDT.ProjectFluid(1).Z
            End If
        End If

        Call READMOD.GetInputLine("Fraction Units Type", MoreData, DataLine, ErrLocation)

        If MoreData = 0 And StartAtDataLine <> 0 Then
            Exit Sub
        End If
        If MoreData > 0 Then LocalSysPropUDT.FractionUnitsType = CommonNumbers.CInteger(DataLine, False) 'SIV-3-31S

        Call READMOD.GetInputLine("Acceleration Source", MoreData, DataLine, ErrLocation)

        If MoreData = 0 And StartAtDataLine <> 0 Then
            Exit Sub
        End If
        If MoreData > 0 Then LocalSysPropUDT.AccelerationSource = CommonNumbers.CInteger(DataLine, False) 'SIV-3-31S

        Call READMOD.GetInputLine("Gravity", MoreData, DataLine, ErrLocation)
        If MoreData = 0 And StartAtDataLine <> 0 Then
            Exit Sub
        End If
        If MoreData > 0 Then LocalSysPropUDT.Gravity = CommonNumbers.CSingle(DataLine, True, False) 'SIV-3-31S
        'has no properties display area

        Call READMOD.GetInputLine("ReTransLam", MoreData, DataLine, ErrLocation)
        If MoreData = 0 And StartAtDataLine <> 0 Then
            Exit Sub
        End If
        If MoreData > 0 Then LocalSysPropUDT.ReTransLam = CommonNumbers.CSingle(DataLine, True, False) 'SIV-3-31S


        Call READMOD.GetInputLine("ReTransTurb", MoreData, DataLine, ErrLocation)
        If MoreData = 0 And StartAtDataLine <> 0 Then
            Exit Sub
        End If
        If MoreData > 0 Then LocalSysPropUDT.ReTransTurb = CommonNumbers.CSingle(DataLine, True, False) 'SIV-3-31S

        Call READMOD.GetInputLine("STP Pressure", MoreData, DataLine, ErrLocation)
        If MoreData = 0 And StartAtDataLine <> 0 Then
            Exit Sub
        End If

        If MoreData > 0 Then
            ErrLocation = "STP Pressure"
            ' STP pressure and temperature keep their value and units as read; unlike ambient
            ' pressure, no converted copy is stored.
            Call READMOD.SplitValueAndUnits(DataLine, LocalSysPropUDT.STPPressure, LocalSysPropUDT.STPPressureUnits, ErrLocation)
            If Len(ErrLocation) > 0 Then
                Exit Sub
            End If
        End If

        Call READMOD.GetInputLine("STP Temperature", MoreData, DataLine, ErrLocation)

        If MoreData = 0 And StartAtDataLine <> 0 Then
            Exit Sub
        End If

        If MoreData > 0 Then
            ErrLocation = "STP Temperature"
            Call READMOD.SplitValueAndUnits(DataLine, LocalSysPropUDT.STPTemperature, LocalSysPropUDT.STPTemperatureUnits, ErrLocation)
            If Len(ErrLocation) > 0 Then
                Exit Sub
            End If
        End If

        'we are done

        If (StartAtDataLine = 0) Then
            ' Reached only when no unit split failed, so it clears anything the keyword reads left
            ' in ErrLocation and the caller sees success.
            ErrLocation = ""
        End If

    End Sub

#End Region

#Region " Ground Temperature Control "

    ''' <summary>
    ''' Writes nothing when no control lines are held. Scenario 1 gets the generic header; any other
    ''' scenario gets a header holding its number and Name, e.g. scenario 3 named Winter gives "[GSC
    ''' CONTROL -- SCENARIO #3 -- Winter]", which is exactly the text ReadScenarioGSCControl
    ''' searches for.
    ''' </summary>
    Public Sub WriteScenarioGSCControl(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer
        Dim myStr As String

        If mvarNumGSCCtrlLines = 0 Then Exit Sub 'sends it back to top level loop if no data

        If ScenarioNum = 1 Then
            myStr = "[GSC CONTROL]"
        Else
            myStr = "[GSC CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If

        PrintLine(FileNum, "")
        PrintLine(FileNum, myStr)

        'loop through collection of claass data to write out the correct input data
        For I = 1 To mvarNumGSCCtrlLines
            ' Each stored pair is written back as "name= value".
            PrintLine(FileNum, mvarGSCCtrlDataName(I) & "= " & mvarGSCCtrlDataLine(I))
        Next I


    End Sub

    ''' <summary>
    ''' Each scenario reads its own GSC Control data from the GSC control file that was made when read project file event was started
    ''' </summary>
    ''' <param name="FileNum"></param>
    ''' <param name="ScenarioNum"></param>
    ''' <param name="ErrLocation"></param>
    Public Sub ReadScenarioGSCControl(ByRef FileNum As Integer, ByRef ScenarioNum As Integer, ByRef ErrLocation As String)

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim KeyWord As String

        'set up for new search

        ErrLocation = "Scenario GSC Control"


        ' Scenario 1 tries the generic header first and falls back to its scenario-specific
        ' header; other scenarios try only their own header. ErrLocation is cleared at the end
        ' whether or not a section was found, so a missing section is not reported as an error.
        KeyWord = "[GSC CONTROL]"
        If ScenarioNum = 1 Then        'there could be scenario independent gsc control data so look for these first
            ' NEWLoadHeadingData leaves the number of lines found under the heading in
            ' mvarNumGSCCtrlLines; the lines themselves are copied out later by ReturnLinesStored.
            Call NEWLoadHeadingData(FileNum, KeyWord, mvarNumGSCCtrlLines, False, False, True)

            If mvarNumGSCCtrlLines = 0 Then 'the only difference is here
                'must be kinder version or multiple scenarios expected
                KeyWord = "[GSC CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
                Call NEWLoadHeadingData(FileNum, KeyWord, mvarNumGSCCtrlLines, False, False, True)

            End If
        Else
            'for other than scenario 1 only scenario dependent data is permitted so don't look for scenario independent data to save time

            KeyWord = "[GSC CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
            Call NEWLoadHeadingData(FileNum, KeyWord, mvarNumGSCCtrlLines, False, False, True)

        End If

        ' Arrays are resized to count + 1 before ReturnLinesStored fills them. When nothing was
        ' found, the count is 0 and the old array contents are left in place, but the writer then
        ' writes nothing.
        If mvarNumGSCCtrlLines > 0 Then
            ReDim mvarGSCCtrlDataName(mvarNumGSCCtrlLines)
            ReDim mvarGSCCtrlDataLine(mvarNumGSCCtrlLines)
            Call ReturnLinesStored(mvarGSCCtrlDataName, mvarGSCCtrlDataLine)
        End If

        'this is the way that we communicate to top level loop that all is ok
        ErrLocation = ""


    End Sub


    'Proceudre to write out the Arrow data with the GSC variables stored by time step. Note you have same variables and goals for each time step.
    'This is stored similar to other archive data: each data point time step set follows one after the other
    Public Sub WriteScenarioArchiveGSCVariableData(ByRef FileNum As Integer)

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim SetIndex As Integer
        Dim VarIndex As Integer

        ' Layout is a count line followed by all variables of set 1, then all of set 2, and so on;
        ' with 2 variables and 3 sets that is the header plus 6 lines, ordered (1,1), (2,1),
        ' (1,2), (2,2), (1,3), (2,3).
        PrintLine(FileNum, "NumberOfArchiveVariables= " & ToSTR(mvarNumArchiveGSCVariables))

        For SetIndex = 1 To mvarNumArchiveSets
            For VarIndex = 1 To mvarNumArchiveGSCVariables   'First line is a header
                PrintLine(FileNum, mvarGSCVariableArchiveData(VarIndex, SetIndex))
            Next VarIndex
        Next SetIndex

    End Sub

    ''' <summary>
    ''' Same layout as the GSC variable writer, under the "NumberOfArchiveGoals" keyword, and read
    ''' back by ReadScenarioArchiveGSCGoalData.
    ''' </summary>
    Public Sub WriteScenarioArchiveGSCGoalData(ByRef FileNum As Integer)

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim SetIndex As Integer
        Dim GoalIndex As Integer

        PrintLine(FileNum, "NumberOfArchiveGoals= " & ToSTR(mvarNumArchiveGSCGoals))

        For SetIndex = 1 To mvarNumArchiveSets
            For GoalIndex = 1 To mvarNumArchiveGSCGoals   'First line is a header
                PrintLine(FileNum, mvarGSCGoalArchiveData(GoalIndex, SetIndex))
            Next GoalIndex
        Next SetIndex

    End Sub

    ''' <summary>
    ''' Returns 0 on success and -1 when NEWReadNumberOfItems reports a nonzero MoreData, in which
    ''' case no data lines are read; the number of sets comes from mvarNumArchiveSets, not from the
    ''' file.
    ''' </summary>
    Public Function ReadScenarioArchiveGSCVariableData(ByRef FileNum As Integer) As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim MoreData As Integer
        Dim DataLine As String
        Dim SetIndex As Integer
        Dim VarIndex As Integer

        ReadScenarioArchiveGSCVariableData = 0    'default to success
        Call NEWReadNumberOfItems(FileNum, "NumberOfArchiveVariables", mvarNumArchiveGSCVariables, MoreData, False)
        If MoreData Then
            ReadScenarioArchiveGSCVariableData = -1
            Exit Function
        End If
        If mvarNumArchiveGSCVariables > 0 Then
            ' A count of 0 still allocates one row per set so the array is never left unallocated;
            ' for example, 0 variables and 4 sets gives bounds (1, 4), and the loops read no
            ' lines.
            ReDim mvarGSCVariableArchiveData(mvarNumArchiveGSCVariables, mvarNumArchiveSets)
        Else
            ReDim mvarGSCVariableArchiveData(1, mvarNumArchiveSets)
        End If
        For SetIndex = 1 To mvarNumArchiveSets
            For VarIndex = 1 To mvarNumArchiveGSCVariables   'First line is a header
                ' Lines are taken in order with no check on their content or on end of file; each
                ' is stored trimmed.
                DataLine = NewLineInput(FileNum)
                mvarGSCVariableArchiveData(VarIndex, SetIndex) = Trim(DataLine)
            Next VarIndex
        Next SetIndex

    End Function

    ''' <summary>
    ''' Same pattern as the GSC variable reader, using the "NumberOfArchiveGoals" count and the goal
    ''' array.
    ''' </summary>
    Public Function ReadScenarioArchiveGSCGoalData(ByRef FileNum As Integer) As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim MoreData As Integer
        Dim DataLine As String
        Dim SetIndex As Integer
        Dim GoalIndex As Integer

        ReadScenarioArchiveGSCGoalData = 0    'default to success
        Call NEWReadNumberOfItems(FileNum, "NumberOfArchiveGoals", mvarNumArchiveGSCGoals, MoreData, False)
        If MoreData Then
            ReadScenarioArchiveGSCGoalData = -1
            Exit Function
        End If
        If mvarNumArchiveGSCGoals > 0 Then
            ReDim mvarGSCGoalArchiveData(mvarNumArchiveGSCGoals, mvarNumArchiveSets)
        Else
            ReDim mvarGSCGoalArchiveData(1, mvarNumArchiveSets)
        End If
        For SetIndex = 1 To mvarNumArchiveSets
            For GoalIndex = 1 To mvarNumArchiveGSCGoals   'First line is a header
                DataLine = NewLineInput(FileNum)
                mvarGSCGoalArchiveData(GoalIndex, SetIndex) = Trim(DataLine)
            Next GoalIndex
        Next SetIndex

    End Function

    ''' <summary>
    ''' textType picks the text: 1 optimization level, 3 objective category, 4 cost type names, 5
    ''' category plus cost types, 6 system life, 7 interest, inflation and maximum initial cost.
    ''' With an optimization level of 0, every type except 1 returns "N/A".
    ''' </summary>
    Public Function GetScenarioOptDataText(ByRef textType As Integer) As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim CostIndex As Integer

        If ScenarioOptCtrl.OptimizeLevel = 0 Then
            Select Case textType
                Case Is = 1
                    GetScenarioOptDataText = GetOptimizationLevelText(ScenarioOptCtrl.OptimizeLevel)
                Case Else
                    GetScenarioOptDataText = "N/A"
            End Select
        Else
            Select Case textType
                Case Is = 1
                    GetScenarioOptDataText = GetOptimizationLevelText(ScenarioOptCtrl.OptimizeLevel)
                Case Is = 2
                Case Is = 3
                    GetScenarioOptDataText = GetObjectiveCategoryName(ScenarioOptCtrl.ObjectiveCategory)
                Case Is = 4
                    GetScenarioOptDataText = ""
                    ' Names are joined with ", " between entries only; for example, two cost types
                    ' A and B give "A, B", and textType 5 with category C gives "C -- A, B".
                    For CostIndex = 1 To ScenarioOptCtrl.NumObjectiveCostTypes
                        If CostIndex > 1 Then
                            GetScenarioOptDataText = GetScenarioOptDataText & ", "
                        End If
                        GetScenarioOptDataText = GetScenarioOptDataText & GetObjectiveCostTypeName(ScenarioOptCtrl.ObjectiveCostType(CostIndex), False)
                    Next CostIndex
                Case Is = 5
                    GetScenarioOptDataText = GetObjectiveCategoryName(ScenarioOptCtrl.ObjectiveCategory) & " -- "
                    For CostIndex = 1 To ScenarioOptCtrl.NumObjectiveCostTypes
                        If CostIndex > 1 Then
                            GetScenarioOptDataText = GetScenarioOptDataText & ", "
                        End If
                        GetScenarioOptDataText = GetScenarioOptDataText & GetObjectiveCostTypeName(ScenarioOptCtrl.ObjectiveCostType(CostIndex), False)
                    Next CostIndex
                Case Is = 6
                    GetScenarioOptDataText = CStr(ScenarioCostSettings.SystemLife) & " " & ScenarioCostSettings.SystemLifeUnits
                Case Is = 7
                    ' Each rate is followed by RatePerPeriod, and the maximum initial cost by its
                    ' own units, with ", " between the three parts.
                    GetScenarioOptDataText = ToSTR(ScenarioCostSettings.InterestRate) & " " & ScenarioCostSettings.RatePerPeriod
                    GetScenarioOptDataText = GetScenarioOptDataText & ", " & ToSTR(ScenarioCostSettings.InflationRate) & " " & ScenarioCostSettings.RatePerPeriod
                    GetScenarioOptDataText = GetScenarioOptDataText & ", " & ToSTR(ScenarioCostSettings.MaxInitialCost) & " " & ScenarioCostSettings.MaxInitialCostUnits
            End Select

        End If

    End Function

    ''' <summary>
    ''' Valid indices are 1..mvarNumArchiveLegs and 1..mvarNumArchiveSets; outside that range
    ''' nothing is assigned, so the caller gets the property's default String value.
    ''' </summary>
    Public Property LegArchiveData(ByVal LegPointer As Integer, ByVal ArchiveNum As Integer) As String
        Get
            If LegPointer > 0 And LegPointer <= mvarNumArchiveLegs And ArchiveNum > 0 And ArchiveNum <= mvarNumArchiveSets Then
                LegArchiveData = mvarLegArchiveData(LegPointer, ArchiveNum)
            Else
            End If
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Returns 0 on success and -1 when the count cannot be read. Unlike the GSC readers, the array
    ''' is sized from the count as read, even when it is 0.
    ''' </summary>
    Public Function ReadScenarioArchiveLegData(ByVal FileNum As Integer) As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim MoreData As Integer
        Dim DataLine As String
        Dim SetIndex As Integer
        Dim LegIndex As Integer

        ReadScenarioArchiveLegData = 0    'default to success
        Call NEWReadNumberOfItems(FileNum, "NumberOfArchiveLegs", mvarNumArchiveLegs, MoreData, False)
        If MoreData Then
            ReadScenarioArchiveLegData = -1
            Exit Function
        End If
        ' ReDim discards any previously held leg archive lines before the new ones are read.
        ReDim mvarLegArchiveData(mvarNumArchiveLegs, mvarNumArchiveSets)
        For SetIndex = 1 To mvarNumArchiveSets
            For LegIndex = 1 To mvarNumArchiveLegs   'First line is a header
                DataLine = NewLineInput(FileNum)
                mvarLegArchiveData(LegIndex, SetIndex) = Trim(DataLine)
            Next LegIndex
        Next SetIndex

    End Function

    ''' <summary>
    ''' Mirror of ReadScenarioArchiveLegData: the count line, then every leg of set 1, then every
    ''' leg of set 2, and so on.
    ''' </summary>
    Public Sub WriteScenarioArchiveLegData(ByVal FileNum As Integer)

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim SetIndex As Integer
        Dim LegIndex As Integer

        PrintLine(FileNum, "NumberOfArchiveLegs= " & ToSTR(mvarNumArchiveLegs))

        For SetIndex = 1 To mvarNumArchiveSets
            For LegIndex = 1 To mvarNumArchiveLegs   'First line is a header
                PrintLine(FileNum, mvarLegArchiveData(LegIndex, SetIndex))
            Next LegIndex
        Next SetIndex

    End Sub


    ''' <summary>
    ''' Holds the count from the last leg archive read; it is also the upper index bound that
    ''' LegArchiveData accepts.
    ''' </summary>
    Public Property NumArchiveLegs() As Integer
        Get
            NumArchiveLegs = mvarNumArchiveLegs
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Same count-then-set-major read as the leg reader, under the "NumberOfArchiveCostPipes"
    ''' keyword; it returns 0 on success and -1 when the count cannot be read.
    ''' </summary>
    Public Function ReadScenarioArchiveCostPipeData(ByRef FileNum As Integer) As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim MoreData As Integer
        Dim DataLine As String
        Dim SetIndex As Integer
        Dim CostPipeIndex As Integer

        ReadScenarioArchiveCostPipeData = 0    'default to success
        Call NEWReadNumberOfItems(FileNum, "NumberOfArchiveCostPipes", mvarNumArchiveCostPipes, MoreData, False)
        If MoreData Then
            ReadScenarioArchiveCostPipeData = -1
            Exit Function
        End If
        ReDim mvarCostPipeArchiveData(mvarNumArchiveCostPipes, mvarNumArchiveSets)
        For SetIndex = 1 To mvarNumArchiveSets
            For CostPipeIndex = 1 To mvarNumArchiveCostPipes   'First line is a header
                DataLine = NewLineInput(FileNum)
                mvarCostPipeArchiveData(CostPipeIndex, SetIndex) = Trim(DataLine)
            Next CostPipeIndex
        Next SetIndex

    End Function


#End Region

End Class
