' Reads a scenario's cost settings, optimization controls and GSC controls from key = value input
' lines into structures the caller supplies, and writes stored cost settings lines back out as a
' bracketed section. Each Build method first calls SendDataToReadMod on this scenario or on the
' one at ScenarioIndex. It then looks keys up one at a time in a fixed order through GetInputLine
' and parses the text with CInteger, SplitValueAndUnits or the Get...Data helpers. A key that is
' not found leaves its field as the caller passed it, so the incoming structure acts as the
' defaults. Order matters: counts are read before the lists they size, and some later values
' overwrite earlier ones.
Option Strict Off
Option Explicit On
Imports System.Math

Imports DotNetMatrix

Imports C1.Win.C1FlexGrid
Partial Friend Class CScenario

    ''' <summary>
    ''' Fills LocalCostSettingsUDT from the cost settings keys. Fields whose key is absent keep
    ''' whatever the caller put in them. ErrLocation comes back empty after a full read. It keeps a
    ''' section label or a parse message only when a list read or a value-with-units read stops the
    ''' method early.
    ''' </summary>
    Private Sub BuildCostSettings(ByRef ScenarioIndex As Integer, ByRef LocalCostSettingsUDT As CodeBase.Optimization.CostInfoType, ByRef ErrLocation As String)

        Dim RecordString As String
        Dim SearchString As String
        Dim EndCondition As Integer
        Dim Counter As Integer
        Dim LineNumber As Integer
        Dim StatusFlag As Integer
        ' List values in this method are separated by blanks, unlike the comma-separated lists in
        ' BuildGSCCtrl.
        Dim SepType As sepTypeEnum

        Dim CostType As Integer

        Dim Done As Integer

        Done = False
        StatusFlag = 0
        LineNumber = 1
        ' ErrLocation must start empty because a non-empty value after SplitValueAndUnits is taken
        ' as a parse failure.
        ErrLocation = ""
        SepType = sepTypeEnum.sepblank
        ' Index 0 uses this scenario's own data; any other index goes through that scenario in
        ' COMPDATA.ScenarioMgr. This is done before any GetInputLine lookup.
        If ScenarioIndex = 0 Then
            Call SendDataToReadMod(-4)
        Else
            Call COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).SendDataToReadMod(-4)
        End If

        ''Get the variable to the left of the equals sign on the next line.
        SearchString = "CostLevel"
        Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)

        If StatusFlag = 0 And Done Then
            GoTo PROC_EXIT
        End If


        ' A positive StatusFlag is taken as the key having been found; otherwise CostLevel keeps
        ' its incoming value.
        If StatusFlag > 0 Then
            LocalCostSettingsUDT.CostLevel = CInteger(RecordString)
        End If

        ' The remaining keys are read only when automated sizing is used somewhere or CostLevel is
        ' above 0. For example, CostLevel 0 with no automated sizing reads CostLevel alone and
        ' leaves every other field as passed in.
        If IsAutomatedSizingUsedAny() Or LocalCostSettingsUDT.CostLevel > 0 Then
            SearchString = "CostDataType"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                LocalCostSettingsUDT.CostDataType = CInteger(RecordString)
            End If

            SearchString = "NumberOfCostTypes"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                ' NumCostTypes must be read before CostTypes, since it sets how many integers the
                ' loop below takes from that line.
                LocalCostSettingsUDT.NumCostTypes = CInteger(RecordString)
            End If

            SearchString = "CostTypes"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                LineNumber = 1
                ErrLocation = "Cost Types"
                ' LineNumber serves as the read position within RecordString and is advanced by
                ' each GetIntegerData call. With NumCostTypes 3 and the line "2 5 7", CostType(1),
                ' (2) and (3) get 2, 5 and 7. A count of 0 reads nothing.
                For Counter = 1 To LocalCostSettingsUDT.NumCostTypes

                    Call GetIntegerData(RecordString, LineNumber, SepType, CostType, EndCondition)
                    ' The value is stored before EndCondition is checked, so a failed read still
                    ' writes whatever GetIntegerData left in CostType. The method then leaves with
                    ' ErrLocation set to "Cost Types".
                    LocalCostSettingsUDT.CostType(Counter) = CostType
                    If EndCondition > 0 Then GoTo PROC_EXIT

                Next Counter
            End If

            SearchString = "SystemLife"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                ' SplitValueAndUnits fills both the number and its units. A non-empty ErrLocation
                ' afterward ends the read at this key.
                Call SplitValueAndUnits(RecordString, LocalCostSettingsUDT.SystemLife, LocalCostSettingsUDT.SystemLifeUnits, ErrLocation)
                If Len(ErrLocation) > 0 Then GoTo PROC_EXIT
            End If

            SearchString = "WarnPipeSubCosts"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                LocalCostSettingsUDT.WarnForNoPipeSubCosts = CInteger(RecordString)
            End If


            SearchString = "InterestRate"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                ' Interest and inflation both write their units into RatePerPeriod, so when both
                ' keys are present the inflation units are the ones kept.
                Call SplitValueAndUnits(RecordString, LocalCostSettingsUDT.InterestRate, LocalCostSettingsUDT.RatePerPeriod, ErrLocation)
                If Len(ErrLocation) > 0 Then GoTo PROC_EXIT
            End If

            SearchString = "InflationRate"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                Call SplitValueAndUnits(RecordString, LocalCostSettingsUDT.InflationRate, LocalCostSettingsUDT.RatePerPeriod, ErrLocation)
                If Len(ErrLocation) > 0 Then GoTo PROC_EXIT
            End If

            SearchString = "MaxInitialCost"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                Call SplitValueAndUnits(RecordString, LocalCostSettingsUDT.MaxInitialCost, LocalCostSettingsUDT.MaxInitialCostUnits, ErrLocation)
                If Len(ErrLocation) > 0 Then GoTo PROC_EXIT
            End If

            SearchString = "EnergyCostSource"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                LocalCostSettingsUDT.EnergyCostSource = CInteger(RecordString)
            End If

            SearchString = "EnergyCost"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                Call SplitValueAndUnits(RecordString, LocalCostSettingsUDT.EnergyCostValue, LocalCostSettingsUDT.EnergyCostUnits, ErrLocation)

                If Len(ErrLocation) > 0 Then GoTo PROC_EXIT

            Else

                ' With EnergyCost absent and automated sizing in use, EnergyCostSource drops to 0
                ' unless the incoming EnergyCostValue is positive and EnergyCostPerUnits names
                ' existing units. EnergyCostPerUnits is read only after this check, so the check
                ' sees its incoming value, not the one in this section.
                If IsAutomatedSizingUsedAny() Then
                    If Not (LocalCostSettingsUDT.EnergyCostValue > 0 And UnitsExist(LocalCostSettingsUDT.EnergyCostPerUnits)) Then
                        LocalCostSettingsUDT.EnergyCostSource = 0
                    End If
                End If

            End If

            SearchString = "EnergyCostPerUnits"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                LocalCostSettingsUDT.EnergyCostPerUnits = Trim(RecordString)
            End If


        End If

        ' Done is still False here, so reaching the end clears ErrLocation even when a lookup or a
        ' list label set it. Only the jumps to PROC_EXIT keep a message.
        If Not Done Then
            ErrLocation = ""
        End If

PROC_EXIT:

    End Sub

    ''' <summary>
    ''' Writes the stored cost settings lines as one section, preceded by a blank line. Nothing at
    ''' all is written when no lines are stored. In EXE_Mode a failing statement is skipped and
    ''' writing goes on with the next one.
    ''' </summary>
    Public Sub WriteScenarioCostSettings(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)

        If EXE_Mode Then On Error Resume Next
        Dim Counter As Integer
        Dim SectionHeader As String

        If mvarNumCostSettingsLines = 0 Then Exit Sub

        ' Scenario 1 gets the plain "[COST SETTINGS]" header. Scenario 3 named Alt gets "[COST
        ' SETTINGS -- SCENARIO #3 -- Alt]", with ToSTR supplying the number's text.
        If ScenarioNum = 1 Then
            SectionHeader = "[COST SETTINGS]"
        Else
            SectionHeader = "[COST SETTINGS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.Name & "]"
        End If

        PrintLine(FileNum, "")
        PrintLine(FileNum, SectionHeader)

        ' The name and value arrays run in step from 1 to mvarNumCostSettingsLines, and each pair
        ' is written as "name= value".
        For Counter = 1 To mvarNumCostSettingsLines
          PrintLine(FileNum, mvarCostSettingsDataName(Counter) & "= " & mvarCostSettingsDataLine(Counter))
        Next Counter

    End Sub

    ''' <summary>
    ''' Fills LocalOptCtrlUDT with optimization controls. Only OptimizationLevel is read unless
    ''' automated sizing is used somewhere. Absent keys keep their incoming values, with two
    ''' exceptions: CommonSizeGroupType falls back to comsizegroupAllSame, and the gradient and
    ''' genetic counts fall back to the slot counts already in the structure.
    ''' </summary>
    Private Sub BuildOptCtrl(ByRef ScenarioIndex As Integer, ByRef LocalOptCtrlUDT As CodeBase.Optimization.OptimizationInfo, ByRef ErrLocation As String)

        Dim RecordString As String
        Dim SearchString As String
        Dim EndCondition As Integer
        Dim Counter As Integer
        Dim LineNumber As Integer
        Dim RealData As Double
        Dim IntData As Integer
        Dim LongData As Integer
        Dim StatusFlag As Integer
        Dim SepType As sepTypeEnum

        Dim Done As Integer

        ' Holds the number of gradient entries to parse and is then reused for the genetic
        ' entries.
        Dim NumCtrlSets As Integer

        Done = False
        StatusFlag = 0
        LineNumber = 1
        ErrLocation = ""
        SepType = sepTypeEnum.sepblank
        If ScenarioIndex = 0 Then
            Call SendDataToReadMod(4)
        Else
            Call COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).SendDataToReadMod(4)
        End If

        ''Get the variable to the left of the equals sign on the next line.
        SearchString = "OptimizationLevel"
        Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)

        If StatusFlag = 0 And Done Then
            GoTo PROC_EXIT
        End If


        If StatusFlag > 0 Then
            LocalOptCtrlUDT.OptimizeLevel = CInteger(RecordString)
        End If

        If IsAutomatedSizingUsedAny() Then

            SearchString = "GeneralStrategy"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                LocalOptCtrlUDT.GeneralStrategy = CInteger(RecordString)
            End If

            SearchString = "Method"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                LocalOptCtrlUDT.Method = CInteger(RecordString)
            End If

            ' Method values 5 through 9 force GeneralStrategy to 1, overriding the GeneralStrategy
            ' just read, so GeneralStrategy must stay ahead of Method. For example,
            ' GeneralStrategy 2 with Method 6 ends as 1. If Method is absent, the incoming Method
            ' decides.
            If LocalOptCtrlUDT.Method >= 5 And LocalOptCtrlUDT.Method <= 9 Then

                LocalOptCtrlUDT.GeneralStrategy = 1

            End If

            SearchString = "MinMaxFlag"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                LocalOptCtrlUDT.MinMaxFlag = CInteger(RecordString)
            End If

            SearchString = "ObjectiveCategory"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                LocalOptCtrlUDT.ObjectiveCategory = CInteger(RecordString)
            End If

            SearchString = "NumberOfObjectiveCostTypes"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                ' This count sets how many entries the ObjectiveCostTypes loop reads, so it must
                ' be read first.
                LocalOptCtrlUDT.NumObjectiveCostTypes = CInteger(RecordString)
            End If

            SearchString = "CostSettingType"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                LocalOptCtrlUDT.CostSettingType = CInteger(RecordString)
            End If

            SearchString = "ObjectiveCostTypes"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                LineNumber = 1
                ErrLocation = "Objective Cost Types"
                ' As with cost types, IntData is stored before EndCondition is checked. A failed
                ' read exits with ErrLocation "Objective Cost Types", and none of the later keys
                ' are read.
                For Counter = 1 To LocalOptCtrlUDT.NumObjectiveCostTypes
                    Call GetIntegerData(RecordString, LineNumber, SepType, IntData, EndCondition)
                    LocalOptCtrlUDT.ObjectiveCostType(Counter) = IntData
                    If EndCondition > 0 Then GoTo PROC_EXIT
                Next Counter
            End If

            SearchString = "DependentDesign"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                LocalOptCtrlUDT.DependentDesignCase = CInteger(RecordString)
            End If

            SearchString = "Perturbation"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                ' The DerivativeMethod read here is replaced below by gradient slot 20 whenever a
                ' GradientInfo line is parsed.
                LocalOptCtrlUDT.DerivativeMethod = CInteger(RecordString)
            End If

            ' To ease transition from DOT optimization, read in the DOT variables for gradient information regardless of the optimization method.

            SearchString = "NumGradientInfo"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            ' An absent count falls back to NumDOTCtrlData, so a GradientInfo line on its own
            ' fills as many slots as the structure already holds.
            If StatusFlag > 0 Then
                NumCtrlSets = CInteger(RecordString)
            Else
                NumCtrlSets = LocalOptCtrlUDT.NumDOTCtrlData
            End If


            SearchString = "GradientInfo"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            ' Parsing needs both a found GradientInfo line and a positive count. With a count of
            ' 0, nothing is parsed and the slot 20 step below is skipped too.
            If StatusFlag > 0 And NumCtrlSets > 0 Then
                LineNumber = 1
                ErrLocation = "Gradient Information"
                For Counter = 1 To NumCtrlSets
                    ' Each slot's ParamType decides whether a long or a double is parsed. A slot
                    ' of any other type reads nothing, so the next slot takes the next value on
                    ' the line. A failed read leaves the slot's old value, and the loop goes on.
                    Select Case LocalOptCtrlUDT.DOTCtrlData(Counter).ParamType
                        Case DataTypeScalarEnum.datatypeScalarboolean, DataTypeScalarEnum.datatypeScalarlong
                            Call GetLongData(RecordString, LineNumber, SepType, LongData, EndCondition)
                            If EndCondition = 0 Then
                                LocalOptCtrlUDT.DOTCtrlData(Counter).ParamVal = LongData
                            End If
                        Case DataTypeScalarEnum.datatypeScalardouble, DataTypeScalarEnum.datatypeScalarsingle
                            Call GetDoubleData(RecordString, LineNumber, SepType, RealData, EndCondition)
                            If EndCondition = 0 Then
                                LocalOptCtrlUDT.DOTCtrlData(Counter).ParamVal = RealData
                            End If
                        Case Else
                            'Do nothing.  We may need other cases and the ELSE indicates that may be the case
                    End Select


                Next Counter


                'Backward compatibility.  Before version 2.13, DerivativeMethod was not used when DOT optimization was used.  The ParamVal was loaded directly from the input file 
                'and the DerivativeMethod was hard coded to -1.  Starting with version 2.13, the DerivativeMethod variable was used and read directly from the input file.  To keep
                'backward compatibility, if the DerivativeMethod is -1, use the value of ParamVal for the DerivativeMethod


                If LocalOptCtrlUDT.DerivativeMethod = -1 And NearLong(LocalOptCtrlUDT.DOTCtrlData(20).ParamVal, True) = 0 Then
                    ' Slot 20 is set to -1 only when DerivativeMethod is -1 and slot 20 rounds to
                    ' 0.
                    LocalOptCtrlUDT.DOTCtrlData(20).ParamVal = LocalOptCtrlUDT.DerivativeMethod
                End If

                ' Slot 20 then decides DerivativeMethod, overriding the Perturbation value.
                ' Perturbation -1 with slot 20 at 0 gives -1. Perturbation -1 with slot 20 at 2,
                ' or Perturbation 3 with slot 20 at 2, gives 2. Slot 20 is used even when fewer
                ' than 20 entries were parsed, so its incoming value then applies.
                LocalOptCtrlUDT.DerivativeMethod = CInt(LocalOptCtrlUDT.DOTCtrlData(20).ParamVal)

            End If

            SearchString = "NumGeneticInfo"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                ' As with the gradient count, an absent NumGeneticInfo falls back to the slot
                ' count already in the structure, NumGACtrlData.
                NumCtrlSets = CInteger(RecordString)
            Else
                NumCtrlSets = LocalOptCtrlUDT.NumGACtrlData
            End If

            SearchString = "GeneticInfo"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 And NumCtrlSets > 0 Then
                LineNumber = 1
                ErrLocation = "Genetic Algorithm Information"
                ' Here the parsed value is stored before EndCondition is checked. A failed read
                ' ends the whole method with ErrLocation "Genetic Algorithm Information", so
                ' CommonSizeGroupType is then not read and keeps its incoming value.
                For Counter = 1 To NumCtrlSets
                    Select Case LocalOptCtrlUDT.GACtrlData(Counter).ParamType
                        Case DataTypeScalarEnum.datatypeScalarboolean, DataTypeScalarEnum.datatypeScalarlong
                            Call GetLongData(RecordString, LineNumber, SepType, LongData, EndCondition)
                            LocalOptCtrlUDT.GACtrlData(Counter).ParamVal = LongData
                        Case DataTypeScalarEnum.datatypeScalardouble, DataTypeScalarEnum.datatypeScalarsingle
                            Call GetDoubleData(RecordString, LineNumber, SepType, RealData, EndCondition)
                            LocalOptCtrlUDT.GACtrlData(Counter).ParamVal = RealData

                    End Select
                    If EndCondition > 0 Then GoTo PROC_EXIT
                Next Counter
            End If

            SearchString = "CommonSizeGroupType"
            Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
            If StatusFlag = 0 And Done Then
                GoTo PROC_EXIT
            End If
            If StatusFlag > 0 Then
                LocalOptCtrlUDT.CommonSizeGroupType = CInteger(RecordString)
            Else
                ' Unlike the other keys, an absent CommonSizeGroupType does not keep its incoming
                ' value but is reset to comsizegroupAllSame.
                LocalOptCtrlUDT.CommonSizeGroupType = Optimization.comsizegroupEnum.comsizegroupAllSame
            End If

        End If

        If Not Done Then
            ErrLocation = ""
        End If

PROC_EXIT:

    End Sub

    ''' <summary>
    ''' Fills the optimization level, the gradient slots and the GSC variable and goal lists. Unlike
    ''' BuildOptCtrl, this method is not gated on automated sizing, so every key below is looked up
    ''' on each call.
    ''' </summary>
    Private Sub BuildGSCCtrl(ByRef ScenarioIndex As Integer, ByRef LocalOptCtrlUDT As CodeBase.Optimization.OptimizationInfo, ByRef LocalGSCVariables As CodeBase.CDynArray, ByRef LocalGSCGoals As CodeBase.CDynArray, ByRef ErrLocation As String)


        ' The GSC controls are always local.  Therefore, they must always be read in from the scenario.

        Dim RecordString As String
        Dim SearchString As String
        Dim EndCondition As Integer
        Dim Counter As Integer
        Dim LineNumber As Integer
        Dim RealData As Double
        Dim IntData As Integer
        Dim StatusFlag As Integer
        Dim SepType As sepTypeEnum

        Dim Done As Integer

        Dim NumCtrlSets As Integer

        Done = False
        StatusFlag = 0
        LineNumber = 1
        ErrLocation = ""
        ' Comma separators here, where the other two Build methods use blanks.
        SepType = sepTypeEnum.sepComma
        If ScenarioIndex = 0 Then
            Call SendDataToReadMod(-3)
        Else
            Call COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).SendDataToReadMod(-3)
        End If

        ''Get the variable to the left of the equals sign on the next line.
        SearchString = "OptimizationLevel"
        Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)

        If StatusFlag = 0 And Done Then
            GoTo PROC_EXIT
        End If


        If StatusFlag > 0 Then
            LocalOptCtrlUDT.OptimizeLevel = CInteger(RecordString)
        End If


        SearchString = "NumGradientInfo"
        Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
        If StatusFlag = 0 And Done Then
            GoTo PROC_EXIT
        End If
        ' An absent NumGradientInfo falls back to NumDOTCtrlData, as in BuildOptCtrl.
        If StatusFlag > 0 Then
            NumCtrlSets = CInteger(RecordString)
        Else
            NumCtrlSets = LocalOptCtrlUDT.NumDOTCtrlData
        End If


        SearchString = "GradientInfo"
        Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
        If StatusFlag = 0 And Done Then
            GoTo PROC_EXIT
        End If
        If StatusFlag > 0 And NumCtrlSets > 0 Then
            LineNumber = 1
            ErrLocation = "Gradient Information"
            ' The parsing per slot matches BuildOptCtrl: ParamType picks long or double, other
            ' types read nothing, and a failed read keeps the old value.
            For Counter = 1 To NumCtrlSets
                Select Case LocalOptCtrlUDT.DOTCtrlData(Counter).ParamType
                    Case DataTypeScalarEnum.datatypeScalarboolean, DataTypeScalarEnum.datatypeScalarlong
                        Call GetLongData(RecordString, LineNumber, SepType, IntData, EndCondition)
                        If EndCondition = 0 Then
                            LocalOptCtrlUDT.DOTCtrlData(Counter).ParamVal = IntData
                        End If
                    Case DataTypeScalarEnum.datatypeScalardouble, DataTypeScalarEnum.datatypeScalarsingle, OptCtrlTypeEnum.opctrlDebug
                        Call GetDoubleData(RecordString, LineNumber, SepType, RealData, EndCondition)
                        If EndCondition = 0 Then
                            LocalOptCtrlUDT.DOTCtrlData(Counter).ParamVal = RealData
                        End If
                    Case Else
                        'Do nothing.  We may need other cases and the ELSE indicates that may be the case
                End Select


            Next Counter


            ' Slot 20 sets DerivativeMethod directly here, with no -1 compatibility step.
            LocalOptCtrlUDT.DerivativeMethod = CInt(LocalOptCtrlUDT.DOTCtrlData(20).ParamVal)

        End If


        ' Both lists are emptied on every call before their keys are looked up. An absent
        ' VariablesApplied or GoalsApplied key therefore leaves that list empty instead of keeping
        ' earlier entries.
        LocalGSCVariables.ClearAllElements()
        LocalGSCGoals.ClearAllElements()

        SearchString = "VariablesApplied"
        Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
        If StatusFlag = 0 And Done Then
            GoTo PROC_EXIT
        End If
        If StatusFlag > 0 Then
            LineNumber = 1
            ' The first number on the line is the count, and the numbers after it are the entries.
            ' Example: "3,4,0,7" gives count 3 and adds 4 and 7. The 0 uses up one slot of the
            ' count but is not added. A line shorter than its count stops early and keeps what was
            ' added.
            Call GetLongData(RecordString, LineNumber, SepType, NumCtrlSets, EndCondition)
            If EndCondition = 0 Then
                For Counter = 1 To NumCtrlSets
                    Call GetLongData(RecordString, LineNumber, SepType, IntData, EndCondition)
                    If EndCondition <> 0 Then Exit For
                    If IntData > 0 Then
                        LocalGSCVariables.AddElement(IntData)
                    End If
                Next Counter
            End If
        End If

        SearchString = "GoalsApplied"
        Call GetInputLine(SearchString, StatusFlag, RecordString, ErrLocation)
        If StatusFlag = 0 And Done Then
            GoTo PROC_EXIT
        End If
        If StatusFlag > 0 Then
            LineNumber = 1
            ' Same count-then-entries format as VariablesApplied. A count that fails to parse adds
            ' nothing, and entries of 0 or below are skipped.
            Call GetLongData(RecordString, LineNumber, SepType, NumCtrlSets, EndCondition)
            If EndCondition = 0 Then
                For Counter = 1 To NumCtrlSets
                    Call GetLongData(RecordString, LineNumber, SepType, IntData, EndCondition)
                    If EndCondition <> 0 Then Exit For
                    If IntData > 0 Then
                        LocalGSCGoals.AddElement(IntData)
                    End If
                Next Counter
            End If
        End If


        ' Done is False here as in the other methods, so ErrLocation is cleared on return,
        ' including the "Gradient Information" label.
        If Not Done Then
            ErrLocation = ""
        End If

PROC_EXIT:

    End Sub

End Class
