' Builds, for the current scenario, lists of name/value text entries for its optimization control
' settings and its cost settings. Each method compares the scenario's fields with the parent's
' fields and appends an entry only where they differ, unless a full build is required. The entries
' go into parallel name and value arrays that grow one slot at a time from index 1, and the entry
' count is stored last. A full build writes every entry and happens when the scenario sits at
' index 1 in the scenario manager, when the caller forces it, when DisconnectedFlag is set, or
' when the leading level setting differs from the parent. List-valued settings are written as one
' comma-separated entry whenever their count or any element differs.
Option Strict Off
Option Explicit On

Imports System.Math
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils
Imports DevExpress.XtraSpreadsheet

Partial Friend Class CScenario

    'Local variables to hold property values
    Private mvarNumOptCtrlLines As Integer                           'Local copy
    ''' <summary>
    ''' Entry i of the name array labels the text at the same index of the line array. Index 0 is
    ''' never filled. The arrays are only grown, never shrunk, so only entries 1 to
    ''' mvarNumOptCtrlLines belong to the latest build.
    ''' </summary>
    Private mvarOptCtrlDataName() As String                       'Local copy
    Private mvarOptCtrlDataLine() As String                       'Local copy 

    ''' <summary>
    ''' Rebuilds the optimization control entries by comparing ScenarioOptCtrl with
    ''' mvarParentOptCtrl. The settings are tested in a fixed order, so entry positions follow that
    ''' order. ForceFullBuild is only read, never assigned.
    ''' </summary>
    Public Sub UpdateCurrentScenarioOptCtrl(Optional ByRef ForceFullBuild As Boolean = False)

        ' In EXE_Mode any runtime error moves on to the next statement. A failing comparison or
        ' conversion then drops or half-writes that entry instead of stopping the build.
        If EXE_Mode Then On Error Resume Next
        Dim ObjLine As Integer
        Dim NumLines As Integer
        Dim sHold As String
        Dim DoBuild As Boolean
        Dim DoDetailedComparison As Boolean

        NumLines = 0
        DoBuild = False

        ' Without automated sizing the method returns before the count is stored at the end.
        ' mvarNumOptCtrlLines and both arrays then keep whatever the previous call left.
        If IsAutomatedSizingUsedAny() = False Then Exit Sub

        ' Any one of these three conditions makes every following test true, so every setting is
        ' written rather than only the changed ones.
        If COMPDATA.ScenarioMgr.GetScenarioIndex(FullPath) = 1 Then DoBuild = True
        If ForceFullBuild = True Then DoBuild = True
        If DisconnectedFlag = True Then DoBuild = True

        ' Comparison operators share one precedence level and bind tighter than Or, so this reads
        ' ((scenario = parent) = False) Or DoBuild. It means "differs from the parent, or full
        ' build". For example, levels 2 and 1 give (False = False), which is True, so the entry is
        ' written.
        If ScenarioOptCtrl.OptimizeLevel = mvarParentOptCtrl.OptimizeLevel = False Or DoBuild Then
            NumLines = NumLines + 1
            ' Both arrays are grown together with Preserve so earlier entries survive and the name
            ' and value arrays stay aligned index by index.
            ReDim Preserve mvarOptCtrlDataName(NumLines)
            ReDim Preserve mvarOptCtrlDataLine(NumLines)
            mvarOptCtrlDataName(NumLines) = "OptimizationLevel"
            mvarOptCtrlDataLine(NumLines) = CommonStrings.ToSTR(ScenarioOptCtrl.OptimizeLevel)
            ' A changed optimization level upgrades this call to a full build, so every later
            ' setting is written as well.
            DoBuild = True
        End If

        If IsAutomatedSizingUsedAny() Then
            If ScenarioOptCtrl.GeneralStrategy = mvarParentOptCtrl.GeneralStrategy = False Or DoBuild Then
                NumLines = NumLines + 1
                ReDim Preserve mvarOptCtrlDataName(NumLines)
                ReDim Preserve mvarOptCtrlDataLine(NumLines)
                mvarOptCtrlDataName(NumLines) = "GeneralStrategy"
                mvarOptCtrlDataLine(NumLines) = CommonStrings.ToSTR(ScenarioOptCtrl.GeneralStrategy)
            End If

            If ScenarioOptCtrl.Method = mvarParentOptCtrl.Method = False Or DoBuild Then
                NumLines = NumLines + 1
                ReDim Preserve mvarOptCtrlDataName(NumLines)
                ReDim Preserve mvarOptCtrlDataLine(NumLines)
                mvarOptCtrlDataName(NumLines) = "Method"
                mvarOptCtrlDataLine(NumLines) = CommonStrings.ToSTR(ScenarioOptCtrl.Method)
            End If

            If ScenarioOptCtrl.MinMaxFlag = mvarParentOptCtrl.MinMaxFlag = False Or DoBuild Then
                NumLines = NumLines + 1
                ReDim Preserve mvarOptCtrlDataName(NumLines)
                ReDim Preserve mvarOptCtrlDataLine(NumLines)
                mvarOptCtrlDataName(NumLines) = "MinMaxFlag"
                mvarOptCtrlDataLine(NumLines) = CommonStrings.ToSTR(ScenarioOptCtrl.MinMaxFlag)
            End If

            If ScenarioOptCtrl.ObjectiveCategory = mvarParentOptCtrl.ObjectiveCategory = False Or DoBuild Then
                NumLines = NumLines + 1
                ReDim Preserve mvarOptCtrlDataName(NumLines)
                ReDim Preserve mvarOptCtrlDataLine(NumLines)
                mvarOptCtrlDataName(NumLines) = "ObjectiveCategory"
                mvarOptCtrlDataLine(NumLines) = CommonStrings.ToSTR(ScenarioOptCtrl.ObjectiveCategory)
            End If

            ' A different count, or a full build, means the element lists cannot be matched one to
            ' one. The whole list is then written below without comparing elements.
            If ScenarioOptCtrl.NumObjectiveCostTypes = mvarParentOptCtrl.NumObjectiveCostTypes = False Or DoBuild Then
                NumLines = NumLines + 1
                ReDim Preserve mvarOptCtrlDataName(NumLines)
                ReDim Preserve mvarOptCtrlDataLine(NumLines)
                mvarOptCtrlDataName(NumLines) = "NumberOfObjectiveCostTypes"
                mvarOptCtrlDataLine(NumLines) = CommonStrings.ToSTR(ScenarioOptCtrl.NumObjectiveCostTypes)
                DoDetailedComparison = True
            Else
                ' The flag is reassigned in both branches, so no result from an earlier list
                ' carries over into this one.
                DoDetailedComparison = False
            End If

            If ScenarioOptCtrl.CostSettingType = mvarParentOptCtrl.CostSettingType = False Or DoBuild Then
                NumLines = NumLines + 1
                ReDim Preserve mvarOptCtrlDataName(NumLines)
                ReDim Preserve mvarOptCtrlDataLine(NumLines)
                mvarOptCtrlDataName(NumLines) = "CostSettingType"
                mvarOptCtrlDataLine(NumLines) = CommonStrings.ToSTR(ScenarioOptCtrl.CostSettingType)
            End If

            ' Element-by-element checking runs only when the counts are equal, so indexes 1 to the
            ' count exist on both sides. The first mismatch is enough to rewrite the whole list.
            If DoDetailedComparison = False Then
                For ObjLine = 1 To ScenarioOptCtrl.NumObjectiveCostTypes
                    If ScenarioOptCtrl.ObjectiveCostType(ObjLine) = mvarParentOptCtrl.ObjectiveCostType(ObjLine) = False Then
                        DoDetailedComparison = True
                        Exit For
                    End If
                Next
            End If

            ' The list is joined in index order with ", " between items. For example, two cost
            ' types X and Y give the value "X, Y". A count of zero gives an empty string.
            If DoDetailedComparison = True Then
                sHold = ""
                For ObjLine = 1 To ScenarioOptCtrl.NumObjectiveCostTypes
                    If ObjLine > 1 Then sHold = sHold & ", "
                    sHold = sHold & ScenarioOptCtrl.ObjectiveCostType(ObjLine)
                Next
                NumLines = NumLines + 1
                ReDim Preserve mvarOptCtrlDataName(NumLines)
                ReDim Preserve mvarOptCtrlDataLine(NumLines)
                mvarOptCtrlDataName(NumLines) = "ObjectiveCostTypes"
                mvarOptCtrlDataLine(NumLines) = sHold
            End If

            If ScenarioOptCtrl.DependentDesignCase = mvarParentOptCtrl.DependentDesignCase = False Or DoBuild Then
                NumLines = NumLines + 1
                ReDim Preserve mvarOptCtrlDataName(NumLines)
                ReDim Preserve mvarOptCtrlDataLine(NumLines)
                mvarOptCtrlDataName(NumLines) = "DependentDesign"
                mvarOptCtrlDataLine(NumLines) = CommonStrings.ToSTR(ScenarioOptCtrl.DependentDesignCase)
            End If

            ' The DOT control data uses the same count-then-elements pattern as the objective cost
            ' types, keyed on NumDOTCtrlData.
            If ScenarioOptCtrl.NumDOTCtrlData = mvarParentOptCtrl.NumDOTCtrlData = False Or DoBuild Then
                NumLines = NumLines + 1
                ReDim Preserve mvarOptCtrlDataName(NumLines)
                ReDim Preserve mvarOptCtrlDataLine(NumLines)
                mvarOptCtrlDataName(NumLines) = "NumGradientInfo"
                mvarOptCtrlDataLine(NumLines) = CommonStrings.ToSTR(ScenarioOptCtrl.NumDOTCtrlData)
                DoDetailedComparison = True
            Else
                DoDetailedComparison = False
            End If

            If DoDetailedComparison = False Then
                For ObjLine = 1 To ScenarioOptCtrl.NumDOTCtrlData
                    ' Only ParamVal takes part in the comparison. Other members of the DOT entries
                    ' do not cause the list to be rewritten.
                    If ScenarioOptCtrl.DOTCtrlData(ObjLine).ParamVal = mvarParentOptCtrl.DOTCtrlData(ObjLine).ParamVal = False Then
                        DoDetailedComparison = True
                        Exit For
                    End If
                Next
            End If

            If DoDetailedComparison = True Then
                sHold = ""
                For ObjLine = 1 To ScenarioOptCtrl.NumDOTCtrlData
                    If ObjLine > 1 Then sHold = sHold & ", "
                    ' Each value is turned into text with ToSTR and then passed through
                    ' CDecimalWrite before joining, so the list uses the same number formatting as
                    ' the other numeric entries.
                    sHold = sHold & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ScenarioOptCtrl.DOTCtrlData(ObjLine).ParamVal))
                Next
                NumLines = NumLines + 1
                ReDim Preserve mvarOptCtrlDataName(NumLines)
                ReDim Preserve mvarOptCtrlDataLine(NumLines)
                mvarOptCtrlDataName(NumLines) = "GradientInfo"
                mvarOptCtrlDataLine(NumLines) = sHold
            End If

            ' The genetic algorithm data repeats the pattern, again comparing only ParamVal of
            ' each GACtrlData element.
            If ScenarioOptCtrl.NumGACtrlData = mvarParentOptCtrl.NumGACtrlData = False Or DoBuild Then
                NumLines = NumLines + 1
                ReDim Preserve mvarOptCtrlDataName(NumLines)
                ReDim Preserve mvarOptCtrlDataLine(NumLines)
                mvarOptCtrlDataName(NumLines) = "NumGeneticInfo"
                mvarOptCtrlDataLine(NumLines) = CommonStrings.ToSTR(ScenarioOptCtrl.NumGACtrlData)
                DoDetailedComparison = True
            Else
                DoDetailedComparison = False
            End If

            If DoDetailedComparison = False Then
                For ObjLine = 1 To ScenarioOptCtrl.NumGACtrlData
                    If ScenarioOptCtrl.GACtrlData(ObjLine).ParamVal = mvarParentOptCtrl.GACtrlData(ObjLine).ParamVal = False Then
                        DoDetailedComparison = True
                        Exit For
                    End If
                Next
            End If

            If DoDetailedComparison = True Then
                sHold = ""
                For ObjLine = 1 To ScenarioOptCtrl.NumGACtrlData
                    If ObjLine > 1 Then sHold = sHold & ", "
                    sHold = sHold & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ScenarioOptCtrl.GACtrlData(ObjLine).ParamVal))
                Next
                NumLines = NumLines + 1
                ReDim Preserve mvarOptCtrlDataName(NumLines)
                ReDim Preserve mvarOptCtrlDataLine(NumLines)
                mvarOptCtrlDataName(NumLines) = "GeneticInfo"
                mvarOptCtrlDataLine(NumLines) = sHold
            End If

            If ScenarioOptCtrl.CommonSizeGroupType = mvarParentOptCtrl.CommonSizeGroupType = False Or DoBuild Then
                NumLines = NumLines + 1
                ReDim Preserve mvarOptCtrlDataName(NumLines)
                ReDim Preserve mvarOptCtrlDataLine(NumLines)
                mvarOptCtrlDataName(NumLines) = "CommonSizeGroupType"
                mvarOptCtrlDataLine(NumLines) = CommonStrings.ToSTR(ScenarioOptCtrl.CommonSizeGroupType)
            End If
        End If

        ' The count is stored only after every entry is appended, so it matches the number of
        ' slots this call filled.
        mvarNumOptCtrlLines = NumLines

    End Sub
    ''' <summary>
    ''' Rebuilds the cost settings entries from ScenarioCostSettings against mvarParentCostSettings.
    ''' The full-build rules match the optimization method, except that a changed CostLevel forces
    ''' the full build. This method does not return early when automated sizing is off.
    ''' </summary>
    Public Sub UpdateCurrentScenarioCostSettings(Optional ByRef ForceFullBuild As Boolean = False)

        ' In EXE_Mode errors are skipped the same way as in the optimization method.
        If EXE_Mode Then On Error Resume Next
        Dim ObjLine As Integer
        Dim NumLines As Integer
        Dim sHold As String

        Dim DoBuild As Boolean
        Dim DoDetailedComparison As Boolean

        NumLines = 0
        DoBuild = False

        If COMPDATA.ScenarioMgr.GetScenarioIndex(FullPath) = 1 Then DoBuild = True
        If ForceFullBuild = True Then DoBuild = True
        If DisconnectedFlag = True Then DoBuild = True

        ' The CostLevel entry is tested first and, when written, turns on DoBuild so all later
        ' cost entries follow.
        If ScenarioCostSettings.CostLevel = mvarParentCostSettings.CostLevel = False Or DoBuild Then
            NumLines = NumLines + 1
            ReDim Preserve mvarCostSettingsDataName(NumLines)
            ReDim Preserve mvarCostSettingsDataLine(NumLines)
            mvarCostSettingsDataName(NumLines) = "CostLevel"
            mvarCostSettingsDataLine(NumLines) = CommonStrings.ToSTR(ScenarioCostSettings.CostLevel)
            DoBuild = True
        End If

        ' The remaining entries are considered when automated sizing is in use or CostLevel is
        ' above zero. Otherwise the result holds at most the CostLevel entry.
        If IsAutomatedSizingUsedAny() Or ScenarioCostSettings.CostLevel > 0 Then

            If ScenarioCostSettings.CostDataType = mvarParentCostSettings.CostDataType = False Or DoBuild Then
                NumLines = NumLines + 1
                ReDim Preserve mvarCostSettingsDataName(NumLines)
                ReDim Preserve mvarCostSettingsDataLine(NumLines)
                mvarCostSettingsDataName(NumLines) = "CostDataType"
                mvarCostSettingsDataLine(NumLines) = CommonStrings.ToSTR(ScenarioCostSettings.CostDataType)
            End If

            ' NumCostTypes decides whether the cost type list is rewritten without checking its
            ' elements, as with the objective cost types.
            If ScenarioCostSettings.NumCostTypes = mvarParentCostSettings.NumCostTypes = False Or DoBuild Then
                NumLines = NumLines + 1
                ReDim Preserve mvarCostSettingsDataName(NumLines)
                ReDim Preserve mvarCostSettingsDataLine(NumLines)
                mvarCostSettingsDataName(NumLines) = "NumberOfCostTypes"
                mvarCostSettingsDataLine(NumLines) = CommonStrings.ToSTR(ScenarioCostSettings.NumCostTypes)
                DoDetailedComparison = True
            Else
                DoDetailedComparison = False
            End If

            If DoDetailedComparison = False Then
                For ObjLine = 1 To ScenarioCostSettings.NumCostTypes
                    If ScenarioCostSettings.CostType(ObjLine) = mvarParentCostSettings.CostType(ObjLine) = False Then
                        DoDetailedComparison = True
                        Exit For
                    End If
                Next
            End If

            ' The cost types are joined in index order with ", ", so three types A, B, C give "A,
            ' B, C".
            If DoDetailedComparison = True Then
                sHold = ""
                For ObjLine = 1 To ScenarioCostSettings.NumCostTypes
                    If ObjLine > 1 Then sHold = sHold & ", "
                    sHold = sHold & ScenarioCostSettings.CostType(ObjLine)
                Next
                NumLines = NumLines + 1
                ReDim Preserve mvarCostSettingsDataName(NumLines)
                ReDim Preserve mvarCostSettingsDataLine(NumLines)
                mvarCostSettingsDataName(NumLines) = "CostTypes"
                mvarCostSettingsDataLine(NumLines) = sHold
            End If

            ' A change in either the life value or its units writes the entry, and the value
            ' carries both as "value, units".
            If ScenarioCostSettings.SystemLife = mvarParentCostSettings.SystemLife = False Or ScenarioCostSettings.SystemLifeUnits <> mvarParentCostSettings.SystemLifeUnits Or DoBuild Then
                NumLines = NumLines + 1
                ReDim Preserve mvarCostSettingsDataName(NumLines)
                ReDim Preserve mvarCostSettingsDataLine(NumLines)
                mvarCostSettingsDataName(NumLines) = "SystemLife"
                mvarCostSettingsDataLine(NumLines) = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ScenarioCostSettings.SystemLife)) & ", " & ScenarioCostSettings.SystemLifeUnits
            End If

            If ScenarioCostSettings.WarnForNoPipeSubCosts = mvarParentCostSettings.WarnForNoPipeSubCosts = False Or DoBuild Then
                NumLines = NumLines + 1
                ReDim Preserve mvarCostSettingsDataName(NumLines)
                ReDim Preserve mvarCostSettingsDataLine(NumLines)
                mvarCostSettingsDataName(NumLines) = "WarnPipeSubCosts"
                mvarCostSettingsDataLine(NumLines) = CommonStrings.ToSTR(ScenarioCostSettings.WarnForNoPipeSubCosts)
            End If

            ' The rate text carries RatePerPeriod after the value. Only the rate itself is
            ' compared, so a change in RatePerPeriod alone writes no entry.
            If ScenarioCostSettings.InterestRate = mvarParentCostSettings.InterestRate = False Or DoBuild Then
                NumLines = NumLines + 1
                ReDim Preserve mvarCostSettingsDataName(NumLines)
                ReDim Preserve mvarCostSettingsDataLine(NumLines)
                mvarCostSettingsDataName(NumLines) = "InterestRate"
                mvarCostSettingsDataLine(NumLines) = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ScenarioCostSettings.InterestRate)) & ", " & ScenarioCostSettings.RatePerPeriod
            End If

            ' The inflation rate entry has the same layout as the interest rate entry and the same
            ' comparison.
            If ScenarioCostSettings.InflationRate = mvarParentCostSettings.InflationRate = False Or DoBuild Then
                NumLines = NumLines + 1
                ReDim Preserve mvarCostSettingsDataName(NumLines)
                ReDim Preserve mvarCostSettingsDataLine(NumLines)
                mvarCostSettingsDataName(NumLines) = "InflationRate"
                mvarCostSettingsDataLine(NumLines) = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ScenarioCostSettings.InflationRate)) & ", " & ScenarioCostSettings.RatePerPeriod
            End If

            ' The maximum initial cost is compared on its value only, and MaxInitialCostUnits is
            ' appended to the text.
            If ScenarioCostSettings.MaxInitialCost = mvarParentCostSettings.MaxInitialCost = False Or DoBuild Then
                NumLines = NumLines + 1
                ReDim Preserve mvarCostSettingsDataName(NumLines)
                ReDim Preserve mvarCostSettingsDataLine(NumLines)
                mvarCostSettingsDataName(NumLines) = "MaxInitialCost"
                mvarCostSettingsDataLine(NumLines) = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ScenarioCostSettings.MaxInitialCost)) & ", " & ScenarioCostSettings.MaxInitialCostUnits
            End If

            ' A changed source, or a full build, writes source, cost and per-units together. For
            ' example, with NumLines at 5 the count becomes 8 and slots 6, 7 and 8 take the three
            ' entries in that order.
            If ScenarioCostSettings.EnergyCostSource = mvarParentCostSettings.EnergyCostSource = False Or DoBuild Then
                NumLines = NumLines + 3
                ReDim Preserve mvarCostSettingsDataName(NumLines)
                ReDim Preserve mvarCostSettingsDataLine(NumLines)
                mvarCostSettingsDataName(NumLines - 2) = "EnergyCostSource"
                mvarCostSettingsDataLine(NumLines - 2) = CommonStrings.ToSTR(ScenarioCostSettings.EnergyCostSource)
                mvarCostSettingsDataName(NumLines - 1) = "EnergyCost"
                mvarCostSettingsDataLine(NumLines - 1) = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ScenarioCostSettings.EnergyCostValue)) & ", " & ScenarioCostSettings.EnergyCostUnits
                mvarCostSettingsDataName(NumLines) = "EnergyCostPerUnits"
                mvarCostSettingsDataLine(NumLines) = ScenarioCostSettings.EnergyCostPerUnits
            Else
                ' With the source unchanged, the cost entry is written when its value or units
                ' differ, and per-units is checked on its own below. Either entry, both or neither
                ' can appear.
                If ScenarioCostSettings.EnergyCostValue = mvarParentCostSettings.EnergyCostValue = False Or ScenarioCostSettings.EnergyCostUnits <> mvarParentCostSettings.EnergyCostUnits Then
                    NumLines = NumLines + 1
                    ReDim Preserve mvarCostSettingsDataName(NumLines)
                    ReDim Preserve mvarCostSettingsDataLine(NumLines)
                    mvarCostSettingsDataName(NumLines) = "EnergyCost"
                    mvarCostSettingsDataLine(NumLines) = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ScenarioCostSettings.EnergyCostValue)) & ", " & ScenarioCostSettings.EnergyCostUnits
                End If
                If ScenarioCostSettings.EnergyCostPerUnits <> mvarParentCostSettings.EnergyCostPerUnits Then
                    NumLines = NumLines + 1
                    ReDim Preserve mvarCostSettingsDataName(NumLines)
                    ReDim Preserve mvarCostSettingsDataLine(NumLines)
                    mvarCostSettingsDataName(NumLines) = "EnergyCostPerUnits"
                    mvarCostSettingsDataLine(NumLines) = ScenarioCostSettings.EnergyCostPerUnits
                End If
            End If
        End If

        ' The count covers every slot filled by this call, including the three-slot energy group.
        mvarNumCostSettingsLines = NumLines

    End Sub
End Class
