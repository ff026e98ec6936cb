' Copies pump settings from a source junction's pump into this pump, one group of settings for
' each checked row of a grid, and reports the copies it refused. The function walks the grid rows.
' For each row whose column 1 box is checked, the row's RowData item picks which group of source
' fields is assigned; unchecked rows leave this pump unchanged. Transient curve rows are checked
' against this pump's control or design units, and a mismatch is written as text lines to the
' parent junction's error array instead of being applied. After all rows, control settings and
' solver variables are refreshed, and the result tells the caller whether any such message was
' raised.
Option Strict Off
Option Explicit On

Imports System.Math
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CJctPump


    'applies new transient data and identifies error conditions
    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Object
        ' In EXE_Mode, a run-time error inside this function jumps to the next statement instead
        ' of stopping. A failing assignment then leaves that field as it was and the loop goes on.
        ' Outside EXE_Mode, errors reach the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If


        ' ValidUnitsExist and SourceIsPump gate the transient, synchronous speed and four-quadrant
        ' rows. Where they fail, those rows raise DoSteady and DoTransient instead of copying
        ' their gated data.
        Dim ValidUnitsExist As Boolean
        Dim MatchingConstraintIndex As Integer
        ' Holds the units this pump expects for a transient curve, which are compared against the
        ' source curve's Y units.
        Dim GridValue As String
        Dim FoundIndex As Integer
        Dim NumRecordsRead As Integer
        ' Becomes the return value. It is True once any mismatch or summary message has been
        ' raised, so the caller can tell that some checked data was refused.
        Dim GridInUse As Boolean
        ' DoTransient and DoSteady choose which of the two summary warnings is written after the
        ' loop. Every place that sets them sets both, so whenever either is set, the pump model
        ' message is the one written.
        Dim DoTransient As Boolean
        Dim DoSteady As Boolean
        Dim SourceIsPump As Boolean

        ValidUnitsExist = True
        GridInUse = False
        DoTransient = False
        DoSteady = False
        SourceIsPump = True

        Dim RowNum As Integer
        Dim SkipRow As Integer
        Dim ConstraintIndex As Integer
        Dim ConstraintName As String
        Dim ConfigIndex As Integer
        Dim ConfigIndex2 As Integer
        Dim ConfigIndex3 As Integer
        Dim NewRawDataSetNum As Integer
        ' The text form of one source configuration. BuildData produces it and ParseData reads it
        ' back into this pump's new configuration.
        Dim LocalConfigData As String

        ' Inside this block, names with a leading dot are read from the source pump and bare names
        ' are this pump's own members, so each assignment copies from source to destination.
        With SourceJct.JPump
            ' Rows run from 0 to Rows - 1 with no header row skipped, so any row, including row 0,
            ' takes part when its column 1 box is checked.
            For RowNum = 0 To GEGrid.Rows - 1
                If GEGrid.Cell(CellPropertySettings.flexcpChecked, RowNum, 1) = CellCheckedSettings.flexChecked Then

                    ' RowData holds the jctpumplistItems value naming the group of settings the
                    ' row stands for. A value that matches no Case is ignored.
                    Select Case GEGrid.RowData(RowNum)

                        ' Any of these five rows triggers the full pump model copy, so checking
                        ' several of them runs the whole copy once per checked row.
                        Case jctpumplistItems.jctpumplistPumpType, jctpumplistItems.jctpumplistPumpConstants, jctpumplistItems.jctpumplistCurrentConfig, jctpumplistItems.jctpumplistAllConfigs, jctpumplistItems.jctpumplistRefDensity

                            ' A source pump type of 0 is copied with its configurations and
                            ' reference density. Any other source type is copied through its
                            ' design point and nominal values instead.
                            If .PumpType = 0 Then
                                'add all of the stuff needed for spsl or epsl pumps
                                If PumpType <> .PumpType Then
                                    ' Speed and ImpellerData are taken from the source only when
                                    ' the type changes. This test must run before PumpType is
                                    ' overwritten below, or it would always see equal types.
                                    Speed = .Speed
                                    ImpellerData = .ImpellerData
                                End If
                                Call ClearConfigs() 'remove any non-applicable data such as the contents of varyconfigs, aor flows, constraints and so forth
                                PumpType = .PumpType
                                PressureType = .PressureType
                                PressureUnits = .PressureUnits
                                FlowType = .FlowType
                                FlowUnits = .FlowUnits
                                PowerType = .PowerType
                                PowerUnits = .PowerUnits
                                Stagnation = .Stagnation
                                CurrentConfig = .CurrentConfig

                                ' Each source configuration from 1 to NumConfigs is rebuilt here.
                                ' With NumConfigs of 0 the loop does not run and no configs are
                                ' added.
                                For ConfigIndex = 1 To .NumConfigs

                                    With .PumpConfig(ConfigIndex)
                                        SkipRow = 9999
                                        ' BuildData turns the source configuration into one text
                                        ' record, which ParseData reads back below into this
                                        ' pump's new configuration.
                                        LocalConfigData = .BuildData(SkipRow)
                                    End With

                                    ' AddPumpConfig runs before parsing so that a new config
                                    ' exists to receive the data. The parse writes to
                                    ' mvarPumpConfig(ConfigIndex), so the new config must land at
                                    ' the same index as the source config it came from.
                                    AddPumpConfig()

                                    'parse the config data
                                    ConfigIndex2 = 2
                                    ' ConfigIndex2 and ConfigIndex3 are the read positions handed
                                    ' to ParseData, which also fills NumRecordsRead and reads with
                                    ' this pump's JctTypeVerNum.
                                    ConfigIndex3 = 0
                                    mvarPumpConfig(ConfigIndex).ParseData(LocalConfigData, ConfigIndex2, ConfigIndex3, JctTypeVerNum, NumRecordsRead)

                                    'Increment the ref count for this file
                                    If Not CommonStrings.EmptyString(mvarPumpConfig(ConfigIndex).RawDataFileName) Then

                                        ' A pump with no parent junction (an index of 0 or less)
                                        ' registers the file under ID 0. Otherwise the parent
                                        ' junction's Number is used.
                                        Dim iRawDataFileID As Integer

                                        'get the parent pump object's current name id
                                        If ParentJctIndex <= 0 Then
                                            iRawDataFileID = 0
                                        Else
                                            iRawDataFileID = JctObj(ParentJctIndex).Number
                                        End If


                                        With COMPDATA.RawDataManager
                                            ' Each copied config that names a raw data file adds
                                            ' one reference for it, tagged with the pump ID, the
                                            ' current scenario number and 1. Copying the same
                                            ' config to several pumps, or through several checked
                                            ' rows, therefore adds one reference each time. The
                                            ' extra parentheses pass the file name by value, so
                                            ' the call cannot change RawDataFileName.
                                            NewRawDataSetNum = .AddRawDataReference((mvarPumpConfig(ConfigIndex).RawDataFileName), iRawDataFileID, COMPDATA.ScenarioMgr.CurrentNumber, 1)
                                            ' A return of 0 means no data set number was given,
                                            ' and the config's file name is set to "None" so it no
                                            ' longer points to that file.
                                            If NewRawDataSetNum = 0 Then
                                                mvarPumpConfig(ConfigIndex).RawDataFileName = "None"
                                            End If
                                        End With
                                    End If
                                Next ConfigIndex

                                ' Reference density is copied only in this branch. The branch for
                                ' other pump types turns density correction off.
                                RefDensityType = .RefDensityType
                                RefDensityUserValue = .RefDensityUserValue
                                RefDensityUserUnits = .RefDensityUserUnits

                            Else 'other pump type

                                ' For other types, a type change resets Speed to -1 and
                                ' ImpellerData to 1001. As above, the test runs before PumpType is
                                ' replaced.
                                If PumpType <> .PumpType Then
                                    Speed = -1
                                    ImpellerData = 1001
                                End If
                                PumpType = .PumpType
                                DesignFlowHeadUnits = .DesignFlowHeadUnits
                                DesignFlowHead = .DesignFlowHead
                                NominalEfficiency = .NominalEfficiency
                                NominalEfficiencyUnits = .NominalEfficiencyUnits
                                NominalNPSH = .NominalNPSH
                                NominalNPSHUnits = .NominalNPSHUnits
                                ' Reference density correction is turned off for these types,
                                ' whatever the source holds, and its units become "None".
                                RefDensityType = refdensityEnum.NoCorrection
                                RefDensityUserUnits = "None"

                            End If

                            ' SlurryFlowType is copied after either branch, so every pump type
                            ' takes the source's value.
                            SlurryFlowType = .SlurryFlowType

                        Case jctpumplistItems.jctpumplistStagStaticRise
                            Stagnation = .Stagnation

                        Case jctpumplistItems.jctpumplistDesignFlow
                            DesignFlowHead = .DesignFlowHead
                            DesignFlowHeadUnits = .DesignFlowHeadUnits
                            SlurryFlowType = .SlurryFlowType

                        Case jctpumplistItems.jctpumplistSpeed
                            Speed = .Speed
                            ' Copying a fixed speed writes 0 straight into the control type field,
                            ' not through the ControlType property, and then recomputes control
                            ' settings from the copied speed.
                            mvarControlType = 0
                            UpdateControlSettings()

                        Case jctpumplistItems.jctpumpListControlSetting
                            mvarControlType = .ControlType ' Control valve type  cannot be changed unless its mode.
                            ControlValue = .ControlValue
                            ControlUnits = .ControlUnits
                            ControlPressureStagnation = .ControlPressureStagnation
                            Speed = 1

                            'following code block handles changing control settings.
                            'set pump speed to size the pump, then call UpdateControlSettings
                            'and it will set speed to a pump speed that meets the new control settings.
                            SlurryFlowType = .SlurryFlowType
                            UpdateControlSettings()

                        Case jctpumplistItems.jctpumpListControlType
                            ' Only the if-exceeded flag is copied for this row. The control type
                            ' itself comes with the control setting row.
                            ControlIfExceeded = .ControlIfExceeded

                        ' These three rows share one Case, so checking any one of them copies all
                        ' five viscosity, max efficiency and rated speed fields.
                        Case jctpumplistItems.jctpumplistRatedPumpSpeedRPM, jctpumplistItems.jctpumplistViscCorrect, jctpumplistItems.jctpumplistMaxEfficiency
                            ViscosityCorrection = .ViscosityCorrection
                            MaxEfficiencyType = .MaxEfficiencyType
                            MaxEfficiencyFlow = .MaxEfficiencyFlow
                            MaxEfficiencyFlowUnits = .MaxEfficiencyFlowUnits
                            RatedPumpSpeedRPM = .RatedPumpSpeedRPM

                        Case jctpumplistItems.jctpumplistNPSHRefElev
                            ' Only the elevation value is copied, with no units field alongside
                            ' it.
                            NPSHRefElevation = .NPSHRefElevation

                        Case jctpumplistItems.jctpumplistThermalPercent
                            ThermalEffType = .ThermalEffType
                            ThermalPercentage = .ThermalPercentage
                            ThermalPercentageUnits = .ThermalPercentageUnits

                        Case jctpumplistItems.jctpumplistPolyConst
                            ' Unlike the thermal percent row, this row copies the percentage and
                            ' its type but not ThermalPercentageUnits.
                            ThermalPercentage = .ThermalPercentage
                            ThermalEffType = .ThermalEffType

                        Case jctpumplistItems.jctpumplistCheckValve
                            ' All six check valve fields, including both units, are copied
                            ' together so values and units stay paired.
                            IntegralCheckValve = .IntegralCheckValve
                            CloseVelocity = .CloseVelocity
                            CloseVelocityUnits = .CloseVelocityUnits
                            DeltaPressureType = .DeltaPressureType
                            DeltaPressure = .DeltaPressure
                            DeltaPressureUnits = .DeltaPressureUnits

                        Case jctpumplistItems.jctpumplistMinSpeed
                            MinPumpSpeed = .MinPumpSpeed

                        Case jctpumplistItems.jctpumplistPipeGroup
                            'If the source pipe group name exists in the
                            'workspace, then get it.  Otherwise, set the
                            'dest junction's pipe group name to none.
                            FoundIndex = COMPDATA.WkspGroups.GetGroupNameIndex(.PipingGroup, CGroup.grouptypeEnum.grouptypeGeneral)
                            ' The code treats a result above 0 as found. For example, a lookup
                            ' that returns 0 leaves this pump with "None" rather than the source's
                            ' name.
                            If FoundIndex > 0 Then
                                PipingGroup = .PipingGroup
                            Else
                                PipingGroup = "None"
                            End If

                        Case jctpumplistItems.jctpumplistPORSource

                            ' The source's POR source type decides how much is copied. A value of
                            ' -1 resets both bounds to -1, 0 sets constant and keeps this pump's
                            ' existing bounds, and any positive type is copied with the bounds
                            ' untouched. A value below -1 matches no Case and changes nothing.
                            Select Case .PORSourceType
                                Case -1 'undefined
                                    PORSourceType = .PORSourceType
                                    PORUpper = -1
                                    PORLower = -1

                                Case 0 'constant   lower or upper can be previously set
                                    PORSourceType = 0

                                Case Is > 0
                                    PORSourceType = .PORSourceType

                            End Select

                        Case jctpumplistItems.jctpumplistPORLower
                            ' Copying either bound forces the source type to 0, so a bound copied
                            ' alone is taken as a constant value. The other bound is kept as it
                            ' was.
                            PORSourceType = 0
                            PORLower = .PORLower

                        Case jctpumplistItems.jctpumplistPORUpper
                            PORSourceType = 0
                            PORUpper = .PORUpper

                        Case jctpumplistItems.jctpumplistAORSource
                            'set default low and high flow values for aor
                            'for sources other than constants
                            'these are converted to constants with default values
                            If Not UnitsExist(.AORFlowUnits) Then
                                ' The AOR source row copies no value of its own. When the source's
                                ' AOR units fail UnitsExist, it clears all four AOR flows to -1
                                ' and the units to "None"; otherwise this pump's AOR data stays as
                                ' it was.
                                AORLowFlowFullSpeed = -1
                                AORLowFlowMinSpeed = -1
                                AORHighFlowFullSpeed = -1
                                AORHighFlowMinSpeed = -1
                                AORFlowUnits = "None"
                            End If

                        Case jctpumplistItems.jctpumplistAORLowFull
                            'add the data only if there are units, otherwise set to na
                            AORFlowUnits = .AORFlowUnits
                            ' The units are copied first so the test checks the new units. For
                            ' example, if the source units fail the test, they are still copied
                            ' and the flow is set to -1.
                            If UnitsExist(AORFlowUnits) Then
                                AORLowFlowFullSpeed = .AORLowFlowFullSpeed
                            Else
                                AORLowFlowFullSpeed = -1
                            End If

                        Case jctpumplistItems.jctpumplistAORHighFull
                            'add the data only if there are units, otherwise set to na
                            AORFlowUnits = .AORFlowUnits
                            ' Same pattern as the low full speed row: units first, then the value,
                            ' or -1 when the units fail the test.
                            If UnitsExist(AORFlowUnits) Then
                                AORHighFlowFullSpeed = .AORHighFlowFullSpeed
                            Else
                                AORHighFlowFullSpeed = -1
                            End If

                        Case jctpumplistItems.jctpumplistAORLowMin
                            'add the data only if there are units, otherwise set to na
                            AORFlowUnits = .AORFlowUnits
                            ' Same pattern again. Since every AOR row copies the units, the last
                            ' checked AOR row decides the final AOR units for all four flows.
                            If UnitsExist(AORFlowUnits) Then
                                AORLowFlowMinSpeed = .AORLowFlowMinSpeed
                            Else
                                AORLowFlowMinSpeed = -1
                            End If

                        Case jctpumplistItems.jctpumplistAORHighMin
                            'add the data only if there are units, otherwise set to na
                            AORFlowUnits = .AORFlowUnits
                            ' Same pattern for the high flow at minimum speed.
                            If UnitsExist(AORFlowUnits) Then
                                AORHighFlowMinSpeed = .AORHighFlowMinSpeed
                            Else
                                AORHighFlowMinSpeed = -1
                            End If

                        Case jctpumplistItems.jctpumplistOptFlag
                            OptimizeFlag = .OptimizeFlag

                        Case jctpumplistItems.jctpumplistOptPumpList
                            PumpListName = .PumpListName

                        Case jctpumplistItems.jctpumplistOptConstraint
                            'constraints are added or removed.  It is unusual to copy them all from one
                            'to another unless the whole subsystem of both are identical.
                            If CommonStrings.GetGEJctGridComboListEnum(GlobalMod.geJctConstraintsComboText) = 0 Then
                                'remove all existing constraint data
                                Call ClearConstraints()
                                ' The combo value 0 replaces the list: after clearing, each source
                                ' constraint is added in source order.
                                For ConstraintIndex = 1 To .NumConstraints
                                    ConstraintName = .ConstraintName(ConstraintIndex)
                                    AddConstraint(ConstraintName) 'add it.
                                Next ConstraintIndex
                            ElseIf CommonStrings.GetGEJctGridComboListEnum(GlobalMod.geJctConstraintsComboText) = 2 Then
                                'add constraints if they don't exist
                                For ConstraintIndex = 1 To .NumConstraints
                                    ConstraintName = .ConstraintName(ConstraintIndex)
                                    ' The combo value 2 merges: names that FindConstraint reports
                                    ' as present are skipped, so a name already here is not added
                                    ' again.
                                    If Not FindConstraint(ConstraintName, 0) Then
                                        AddConstraint(ConstraintName)
                                    End If
                                Next ConstraintIndex
                            ElseIf CommonStrings.GetGEJctGridComboListEnum(GlobalMod.geJctConstraintsComboText) = 4 Then
                                ' The combo value 4 removes: each source name found here is
                                ' removed, passing MatchingConstraintIndex from the find to the
                                ' remove. Source names not found are ignored.
                                For ConstraintIndex = 1 To .NumConstraints
                                    ConstraintName = .ConstraintName(ConstraintIndex)
                                    If FindConstraint(ConstraintName,
                                                      MatchingConstraintIndex) Then
                                        RemoveConstraint(ConstraintName,
                                                         MatchingConstraintIndex)
                                    End If
                                Next ConstraintIndex
                            Else
                                ' Any other combo value copies or removes no constraints and only
                                ' calls WriteLog.
                                WriteLog()
                                'unknown methods
                            End If

                        Case jctpumplistItems.jctpumplistNomEfficiency
                            NominalEfficiency = .NominalEfficiency
                            NominalEfficiencyUnits = .NominalEfficiencyUnits

                        Case jctpumplistItems.jctpumplistNomNPSH
                            NominalNPSH = .NominalNPSH
                            NominalNPSHUnits = .NominalNPSHUnits

                        Case jctpumplistItems.jctpumplistNumParallelPumps
                            NumPumps = .NumPumps

                        Case jctpumplistItems.jctpumplistImpellerRatio
                            ImpellerData = .ImpellerData


                        Case jctpumplistItems.jctpumplistMotorVFDEff
                            ' The existing motor and VFD efficiency data is cleared first, then
                            ' both efficiency sets are copied from the source.
                            ClearAllMotorAndVFDEffData(False)

                            mvarMotorEfficiency.CopyMeFrom(.MotorEfficiency)

                            mvarVFDEfficiency.CopyMeFrom(.VFDEfficiency)

                        Case jctpumplistItems.jctpumplistFirstTransientData
                            'Only apply transient data if both source and destination are pumps, and if units match...and so forth.
                            If ValidUnitsExist And SourceIsPump Then
                                'make sure the yunits match
                                'make sure units match as this is a two way operation
                                If ControlType > 0 Then 'control curve exists
                                    ' The expected units come from the control units when a
                                    ' control is set, or from the design point units for nonzero
                                    ' pump types. Otherwise, transient models 5 and 6 use the
                                    ' source's own Y units, so the check below passes; any other
                                    ' model uses "Percent".
                                    GridValue = ControlUnits
                                ElseIf PumpType > 0 Then
                                    GridValue = DesignFlowHeadUnits
                                Else
                                    If TransientModel = 5 Or TransientModel = 6 Then
                                        GridValue = .TransientData(0).YUnits(1)
                                    Else
                                        'must have been turned off as rather than allow the unacceptable operation, it
                                        'will be turned off permanently, but user will be allowed to select other
                                        'information.
                                        GridValue = "Percent"
                                    End If
                                End If

                                ' The curve is refused only when three things hold: the units
                                ' differ, UnitsExist accepts the expected units, and the source
                                ' curve is not in "Percent". Example: ControlType 0 and PumpType 2
                                ' with design units "ft" against a source curve in "m" is refused,
                                ' but the same curve in "Percent" is copied.
                                If GridValue <> .TransientData(0).YUnits(1) And UnitsExist(GridValue) And (.TransientData(0).YUnits(1) <> "Percent") Then

                                    ' Three lines go to the parent junction's error array when
                                    ' there is a parent junction.
                                    ' Nothing is copied for this row.
                                    If ParentJctIndex > 0 Then
                                        Call JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New transient data units (" & .TransientData(0).YUnits(1) & ") do not match original Pump control units (" & GridValue & ").")

                                        Call JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the transient data units for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the correct Pump control units")

                                        Call JctObj(ParentJctIndex).AddStringToErrorArray("  -- on the Pump Model or Variable Speed tabs, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & " Pump control data.")
                                    End If

                                    ' GridInUse is set even when there is no parent junction to
                                    ' receive the messages.
                                    GridInUse = True
                                Else
                                    ' On a match, this pump's first transient set is cleared and
                                    ' replaced by the source's, and PctDependentValues is copied
                                    ' along with it.
                                    Call ClearAllTransientData(0, False)
                                    mvarTransientData(0).CopyMeFrom(.TransientData(0))
                                    PctDependentValues = .PctDependentValues
                                End If
                            Else
                                ' When the gates fail, nothing is copied and both flags are raised
                                ' for the summary warning after the loop.
                                DoSteady = True
                                DoTransient = True
                            End If

                        Case jctpumplistItems.jctpumplistSecondTransientData
                            ' Same check as the first transient set, but for index 1. Here pump
                            ' type 0 without a control always expects "Percent", with no exception
                            ' for transient models 5 and 6.
                            If ValidUnitsExist And SourceIsPump Then
                                'make sure the yunits match
                                If ControlType > 0 Then 'control curve exists
                                    GridValue = ControlUnits
                                ElseIf PumpType > 0 Then
                                    GridValue = DesignFlowHeadUnits
                                Else
                                    GridValue = "Percent"
                                End If

                                If GridValue <> .TransientData(1).YUnits(1) And UnitsExist(GridValue) And (.TransientData(1).YUnits(1) <> "Percent") Then

                                    Call JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New transient data units (" & .TransientData(1).YUnits(1) & ") do not match original Pump control units (" & GridValue & ").")

                                    Call JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the transient data units for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the correct Pump control units")

                                    Call JctObj(ParentJctIndex).AddStringToErrorArray("  -- on the Pump Model or Variable Speed tabs, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & " Pump control data.")

                                    GridInUse = True
                                Else
                                    ' On a match, only set 1 is cleared and replaced, so set 0
                                    ' keeps whatever it held before.
                                    Call ClearAllTransientData(1, False)
                                    mvarTransientData(1).CopyMeFrom(.TransientData(1))
                                    PctDependentValues = .PctDependentValues
                                End If

                            Else
                                DoSteady = True
                                DoTransient = True
                            End If

                        Case jctpumplistItems.jctpumplistTransientSpecialCondition
                            TransientSpecialCondition = .TransientSpecialCondition

                        Case jctpumplistItems.jctpumplistRepeatTransient
                            ' CInt converts each source value before it is stored in the two-entry
                            ' repeat array.
                            mvarRepeatTransient(0) = CInt(.RepeatTransient(0))
                            mvarRepeatTransient(1) = CInt(.RepeatTransient(1))

                        Case jctpumplistItems.jctpumplistAbsoluteTime
                            AbsoluteTime = .AbsoluteTime

                        Case jctpumplistItems.jctpumplistFirstEvent
                            ' Event 0 and event 1 each copy all eight of their fields together, so
                            ' the parameter, operator, value, units and locations always come from
                            ' the same source event.
                            EventParameter(0) = .EventParameter(0)
                            EventOperator(0) = .EventOperator(0)
                            EventValue(0) = .EventValue(0)
                            EventValueUnits(0) = .EventValueUnits(0)
                            EventFirstLocation(0) = .EventFirstLocation(0)
                            EventFirstObject(0) = .EventFirstObject(0)
                            EventSecondLocation(0) = .EventSecondLocation(0)
                            EventSecondObject(0) = .EventSecondObject(0)

                        Case jctpumplistItems.jctpumplistSecondEvent
                            EventParameter(1) = .EventParameter(1)
                            EventOperator(1) = .EventOperator(1)
                            EventValue(1) = .EventValue(1)
                            EventValueUnits(1) = .EventValueUnits(1)
                            EventFirstLocation(1) = .EventFirstLocation(1)
                            EventFirstObject(1) = .EventFirstObject(1)
                            EventSecondLocation(1) = .EventSecondLocation(1)
                            EventSecondObject(1) = .EventSecondObject(1)

                        Case jctpumplistItems.jctpumplistBackwardsRotation
                            BackwardsRotationAllowed = .BackwardsRotationAllowed

                        Case jctpumplistItems.jctpumplistTransientModel
                            ' Copying the transient model here, before the summary warnings run,
                            ' changes the model name this pump reports in the transient model
                            ' message.
                            TransientModel = .TransientModel

                        Case jctpumplistItems.jctpumplistInertia
                            Inertia = .Inertia
                            InertiaUnits = .InertiaUnits

                        Case jctpumplistItems.jctpumplistSynchronousSpeed
                            'Only apply transients if both the source and destination are pumps and units match...and so forth.
                            If ValidUnitsExist And SourceIsPump Then
                                ' SynchronousSpeed is read through SourceJct.JPump, the same
                                ' object that the With block names.
                                SynchronousSpeed = SourceJct.JPump.SynchronousSpeed
                            Else
                                DoSteady = True
                                DoTransient = True
                            End If

                        Case jctpumplistItems.jctpumplistFourQuadData
                            'Only apply transients if both the source and destination are pumps and units match...and so forth.

                            FourQuadSource = .FourQuadSource
                            ' These four-quadrant fields are assigned before the gate below is
                            ' checked.
                            NumAngleIncr = .NumAngleIncr
                            FourQuadDataAngleType = .FourQuadDataAngleType
                            FourQuadData.CopyMeFrom(.FourQuadData) 'transfer the data to the steady state

                            If ValidUnitsExist And SourceIsPump Then
                                FourQuadSource = SourceJct.JPump.FourQuadSource
                                NumAngleIncr = SourceJct.JPump.NumAngleIncr
                                FourQuadDataAngleType = SourceJct.JPump.FourQuadDataAngleType
                                FourQuadData.CopyMeFrom(SourceJct.JPump.FourQuadData) 'transfer the data to the transients
                            Else
                                DoSteady = True
                                DoTransient = True
                            End If

                        Case jctpumplistItems.jctpumplistFourQuadRatedConditions
                            FourQuadRatedConditions = .FourQuadRatedConditions

                        Case jctpumplistItems.jctpumplistSubmergedPump
                            SubmergedPump = .SubmergedPump

                        Case jctpumplistItems.jctpumplistSubmergedPumpPressure
                            SubmergedPumpPressureType = .SubmergedPumpPressureType
                            SubmergedPumpPressure = .SubmergedPumpPressure
                            SubmergedPumpPressureUnits = .SubmergedPumpPressureUnits

                        Case jctpumplistItems.jctpumplistSubmergedPumpTemperature
                            SubmergedPumpTemperature = .SubmergedPumpTemperature
                            SubmergedPumpTemperatureUnits = .SubmergedPumpTemperatureUnits

                        Case jctpumplistItems.jctpumplistSlurryDeRate
                            ' All seven slurry derating fields are copied as one group.
                            SlurryDerateMethod = .SlurryDerateMethod
                            SlurryDeratePercentFines = .SlurryDeratePercentFines
                            SlurryDerateImpellerLink = .SlurryDerateImpellerLink
                            SlurryDerateImpellerSize = .SlurryDerateImpellerSize
                            SlurryDerateImpellerSizeUnits = .SlurryDerateImpellerSizeUnits
                            SlurryEffDeratingType = .SlurryEffDeratingType
                            SlurryEffDeratingValue = .SlurryEffDeratingValue

                        Case jctpumplistItems.jctpumplistUserPumpCH
                            ' Each user pump coefficient row also copies SlurryDerateMethod along
                            ' with its one coefficient.
                            SlurryDerateMethod = .SlurryDerateMethod
                            UserPumpCH = .UserPumpCH

                        Case jctpumplistItems.jctpumplistUserPumpCQ
                            SlurryDerateMethod = .SlurryDerateMethod
                            UserPumpCQ = .UserPumpCQ

                        Case jctpumplistItems.jctpumplistUserPumpCE
                            SlurryDerateMethod = .SlurryDerateMethod
                            UserPumpCE = .UserPumpCE


                    End Select

                End If
            Next RowNum

        End With

        'warn user if setup didn't work

        If DoTransient Then
            ' The pump model message is checked first, so when both flags are set it is the one
            ' written. It names the source's type and this pump's current type through
            ' PumpTypeText, after every checked row has been applied.
            Call JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & JctObj(ParentJctIndex).Number & " - The basis for the new transient pump data is a pump model (" & PUMPMod.PumpTypeText(SourceJct.JPump.PumpType) & ")")
            Call JctObj(ParentJctIndex).AddStringToErrorArray("     which is different from the previously specified pump model (" & PUMPMod.PumpTypeText(PumpType) & ").")
            Call JctObj(ParentJctIndex).AddStringToErrorArray("  -- The data was not applied.")
            Call JctObj(ParentJctIndex).AddStringToErrorArray("  -- To resolve this one must select data in the 'Pump Model' area when applying the transient data")
            Call JctObj(ParentJctIndex).AddStringToErrorArray("  -- or make the change directly for each pump in it's specifications window.")
            ' Setting GridInUse here makes the return value True whenever a summary warning was
            ' written.
            GridInUse = True
        ElseIf DoSteady Then

            ' Otherwise the transient model message names both models through GetPumpModelText.
            Call JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & JctObj(ParentJctIndex).Number & " - The basis for the new transient pump data is a pump transient model (" & PUMPMod.GetPumpModelText(SourceJct.JPump.TransientModel) & ")")
            Call JctObj(ParentJctIndex).AddStringToErrorArray("     which is different from the previously specified pump transient model (" & PUMPMod.GetPumpModelText(TransientModel) & ").")
            Call JctObj(ParentJctIndex).AddStringToErrorArray("  -- The data was not applied.")
            Call JctObj(ParentJctIndex).AddStringToErrorArray("  -- To resolve this one must select 'Pump Transient Model' when applying the transient data")
            Call JctObj(ParentJctIndex).AddStringToErrorArray("  -- or make the change directly for each pump in it's specifications window.")
            GridInUse = True
        End If

        ' Control settings are refreshed once after every row has been applied, and the solver
        ' variables are reset. This happens even when no row was checked.
        UpdateControlSettings()
        InitializeSolverVariables(True)
        ' The Boolean comes back through the Object result: True when any message set GridInUse,
        ' False otherwise.
        CopyJctTypeDataFromGrid = GridInUse
    End Function

End Class
