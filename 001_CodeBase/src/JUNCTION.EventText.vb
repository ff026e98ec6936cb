' Builds the display text for junction dialogs. It turns codes for slurry flow, losses, events,
' comparison operators and valve states into labels, sets the icon on an optimization tab, and
' fills a list box with a junction's cost and service-time summary. The event helpers work
' together: LoadEventsinCombo asks EventValidForApp whether an event number applies and
' GetEventText whether it has a label before adding it. With Option Compare Text, string
' comparisons such as the cost-unit check ignore case.
Option Compare Text

Partial Module JUNCTION

    ' Junction types (JctType numbers) this program does not have.
    Private Const jbasVFD As Integer = JunctionTypeEnum.MaxJctType + 1
    ''' <summary>
    ''' Both values lie above JunctionTypeEnum.MaxJctType. JctType comparisons against them
    ''' therefore never match a type numbered up to that maximum.
    ''' </summary>
    Private Const jbasPIDCtrlValve As Integer = JunctionTypeEnum.MaxJctType + 2

    Function SlurryFlowText(ByRef SlurryFlowType As Integer) As String

        ' When slurry mode is off, the result is empty whatever SlurryFlowType holds. Captions
        ' that use this function then carry no slurry qualifier.
        If SlurryMode() = slurrymodeEnum.slurrymodeNone Then
            SlurryFlowText = ""
            Exit Function
        End If

        Select Case SlurryFlowType
            Case 0  '   slurry
                SlurryFlowText = "Slurry"
            Case 1  '   solids
                SlurryFlowText = "Solids"
            Case 2  '   clear liquid
                SlurryFlowText = "Clear Liquid"
            ' Any code other than 0, 1 or 2 also gives an empty string, the same as when slurry
            ' mode is off.
            Case Else
                SlurryFlowText = ""
        End Select

    End Function

    ''' <summary>
    ''' Tab1 is late-bound, so it only needs Text and ImageIndex members. Trimming the text happens
    ''' in every branch. Only the icon depends on the inputs.
    ''' </summary>
    Sub CheckOptimizationOnTab(ByRef Tab1 As Object, Optional ByRef OptimizeType As Integer = 0, Optional ByRef CostType As Integer = 0, Optional ByRef NumConstaints As Integer = 0)

        With Tab1

            ' The branches set a priority: optimization beats cost, and cost beats constraints
            ' alone. For example, OptimizeType=0, CostType=2 and NumConstaints=3 gives
            ' tabIconsCostConstraints. OptimizeType=2 is not treated as optimization and falls
            ' through to the cost test.
            If OptimizeType = 1 Then
                .Text = Trim(CStr(Tab1.Text))
                If NumConstaints = 0 Then
                    .ImageIndex = tabIconsEnum.tabIconsOptimize
                Else
                    .ImageIndex = tabIconsEnum.tabIconsOptimizeConstraints
                End If


            ElseIf CostType > 0 Then
                .Text = Trim(CStr(Tab1.Text))
                If NumConstaints = 0 Then
                    .ImageIndex = tabIconsEnum.tabIconsCost
                Else
                    .ImageIndex = tabIconsEnum.tabIconsCostConstraints
                End If

            ElseIf NumConstaints > 0 Then       '       only constraints

                .ImageIndex = tabIconsEnum.tabIconsConstraints
                .Text = Trim(CStr(Tab1.Text))

            Else                                '       reset to Nothing
                .ImageIndex = tabIconsEnum.tabIconsNothing
                .Text = Trim(CStr(Tab1.Text))

            End If

        End With

    End Sub

    '**********************************
    '   SUMMARY OF COSTS / CONSTRAINTS
    '**********************************

    Sub FillJctCostInfo(ByRef LocalList As AFTListBox, ByRef LocalJctObj As CJctCommon)

        Dim DBIndex, i As Integer
        Dim CostMultUnitString, DecimalString As String

        ' Errors are suppressed only in EXE_Mode. There a failing line is skipped and BindEnd at
        ' the end is still reached. In other modes an error leaves the method at once.
        If EXE_Mode Then On Error Resume Next

        ' BindStart must be matched by a BindEnd on every exit path. Both the early exit below and
        ' the normal end call it.
        LocalList.BindStart()

        With LocalJctObj

            If IsAutomatedSizingUsedAny() Then

                ' When automated sizing is used with a non-monetary objective, the list holds only
                ' this one notice and no cost details follow. BindEnd runs before the early exit so
                ' BindStart and BindEnd stay paired.
                If Optimization.OptimizationData.ObjectiveCategory <> optobjCategoryEnum.optobjCatMonetary Then

                    LocalList.AFTListAdd("***** Engineering Parameters Calculated Internally *****", -1)
                    LocalList.BindEnd()

                    Exit Sub

                End If

            End If

            '       cost databases

            If ShowFullCostInfo Then

                ' The sections that follow each start with a header line. Blank separator lines
                ' are added only between sections, never before the first one.
                LocalList.AFTListAdd("=== COST DATABASES USED ===", -1)

                If .IsAllCostDBsSelected() Then

                    LocalList.AFTListAdd("All connected cost databases", -1)

                Else

                    ' Entries are numbered by their position in the junction's own list, starting
                    ' at 1. A name is marked disconnected when GetDBIndex finds no database (index
                    ' 0 or below). It is marked field disconnected when the database exists but
                    ' field 11 is not connected.
                    For i = 1 To .NumCostDBsUsed
                        DBIndex = GetDBIndex(.CostDBDesc(i))
                        If DBIndex > 0 Then
                            If DatabaseObj(DBIndex).IsDBFieldConnected(11) Then
                                LocalList.AFTListAdd("#" & ToSTR(i) & " - " & .CostDBDesc(i), -1)
                            Else
                                LocalList.AFTListAdd("#" & ToSTR(i) & " - " & .CostDBDesc(i) & " (field disconnected)", -1)
                            End If
                        Else
                            LocalList.AFTListAdd("#" & ToSTR(i) & " - " & .CostDBDesc(i) & " (disconnected)", -1)
                        End If
                    Next i

                End If

            End If

            '       cost databases (speed energy use)

            If .JctType = jbasVFD Then

                ' The blank separator is needed only when the cost database section above was
                ' written. Otherwise the energy header is the first line in the list.
                If ShowFullCostInfo Then LocalList.AFTListAdd("", -1)
                LocalList.AFTListAdd("=== ENERGY COST DATABASES USED ===", -1)

                ' Passing True asks the same all-selected question for the energy cost database
                ' list rather than the ordinary one.
                If .IsAllCostDBsSelected(True) Then

                    LocalList.AFTListAdd("All connected energy cost databases", -1)

                Else

                    For i = 1 To .NumEnergyCostDBsUsed
                        DBIndex = GetDBIndex(.EnergyCostDBDesc(i))
                        If DBIndex > 0 Then
                            ' This block mirrors the cost database loop above but checks field 15
                            ' for connection instead of field 11.
                            If DatabaseObj(DBIndex).IsDBFieldConnected(15) Then
                                LocalList.AFTListAdd("#" & ToSTR(i) & " - " & .EnergyCostDBDesc(i), -1)
                            Else
                                LocalList.AFTListAdd("#" & ToSTR(i) & " - " & .EnergyCostDBDesc(i) & " (field disconnected)", -1)
                            End If
                        Else
                            LocalList.AFTListAdd("#" & ToSTR(i) & " - " & .EnergyCostDBDesc(i) & " (disconnected)", -1)
                        End If
                    Next i

                End If

            End If

            '       multipliers

            If ShowFullCostInfo Then

                ' Option Compare Text makes this match "percent" in any case. Percent multipliers
                ' are shown with at most one decimal plus " %", so 12.34 becomes "12.3 %". Other
                ' units show up to three decimals, so 0.25 becomes "0.25".
                If .CostMultUnits = "Percent" Then
                    DecimalString = "##0.#"
                    CostMultUnitString = " %"
                Else
                    DecimalString = "0.###"
                    CostMultUnitString = ""
                End If

                LocalList.AFTListAdd("", -1)
                LocalList.AFTListAdd("=== COST MULTIPLIERS APPLIED ===", -1)
                ' Each line is the cost type name, a tab, then the formatted multiplier. The tab
                ' lets the list box line the values up in a column. The operation multiplier is
                ' added only for the jbasVFD type.
                LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial) & Chr(9) & Format(.GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial), DecimalString) & CostMultUnitString, -1)
                LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeInstallation) & Chr(9) & Format(.GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation), DecimalString) & CostMultUnitString, -1)
                LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaintenance) & Chr(9) & Format(.GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance), DecimalString) & CostMultUnitString, -1)

                If .JctType = jbasVFD Then
                    LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeOperation) & Chr(9) & Format(.GetCostMult(optobjCostTypeEnum.optobjCostTypeOperation), DecimalString) & CostMultUnitString, -1)
                End If

            End If

            '       cost groups

            If ShowFullCostInfo Then

                ' Maximum cost groups are listed only for the two junction types defined at the
                ' top of this file. Only material, installation and maintenance groups are shown.
                If (.JctType = jbasVFD) Or (.JctType = jbasPIDCtrlValve) Then

                    LocalList.AFTListAdd("", -1)
                    LocalList.AFTListAdd("=== MAXIMUM COST GROUPS ===", -1)

                    LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial) & Chr(9) & .GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial), -1)
                    LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeInstallation) & Chr(9) & .GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation), -1)
                    LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaintenance) & Chr(9) & .GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance), -1)

                End If

            End If

            '       service time

            If ShowFullCostInfo Then

                LocalList.AFTListAdd("", -1)
                LocalList.AFTListAdd("=== SERVICE DURATION ===", -1)

                ' conNoServiceTime marks an unset service time. Units are appended only when a value
                ' is set.
                If .ServiceStart <> conNoServiceTime Then
                    ' The text is ToSTR of the value, a space, then ServiceUnits. For example, a
                    ' start of 5 with units "years" shows as "Start", a tab, then "5 years".
                    LocalList.AFTListAdd("Start" & Chr(9) & ToSTR(.ServiceStart) & Chr(32) & .ServiceUnits, -1)
                Else
                    LocalList.AFTListAdd("Start" & Chr(9) & "None", -1)
                End If

                If .ServiceEnd <> conNoServiceTime Then
                    LocalList.AFTListAdd("End" & Chr(9) & ToSTR(.ServiceEnd) & Chr(32) & .ServiceUnits, -1)
                Else
                    LocalList.AFTListAdd("End" & Chr(9) & "None", -1)
                End If

            End If

        End With

        ' The normal exit point that pairs with BindStart. The automated-sizing early exit above
        ' makes its own call.
        LocalList.BindEnd()

    End Sub

    ''' <summary>
    ''' Builds an axis caption of the form "Y vs. X" for a loss-curve grid. LossType chooses the Y
    ''' quantity. PressureType and FlowType choose the wording, and the unit strings are placed in
    ''' parentheses.
    ''' </summary>
    Function GEGridCommonString(ByVal LossType As Integer, ByRef PressureType As Integer, ByRef FlowType As Integer, ByRef PressureUnits As String, ByRef FlowUnits As String, Optional ByRef UseAbsolutePressure As Boolean = False) As String

        Dim Caption As String

        ' For LossType 3 the Y part is Head or Pressure depending on PressureType, and
        ' UseAbsolutePressure does not change the wording. A PressureType other than 0 or 1 leaves
        ' the Y part unset.
        If LossType = 3 Then

            If UseAbsolutePressure Then

                If PressureType = 0 Then
                    Caption = "Head (" & PressureUnits & ") vs. "
                ElseIf PressureType = 1 Then
                    Caption = "Pressure (" & PressureUnits & ") vs. "
                End If

            Else

                If PressureType = 0 Then
                    Caption = "Head (" & PressureUnits & ") vs. "
                ElseIf PressureType = 1 Then
                    Caption = "Pressure (" & PressureUnits & ") vs. "
                End If

            End If

        ElseIf LossType = 2 Then
            Caption = "K vs. "
        ElseIf LossType = 5 Then
            Caption = "Cv vs. "
        ElseIf LossType = 8 Then
            Caption = "Kv vs. "
        End If

        ' Cv and Kv curves use pressure on the X axis. It is worded as a delta unless absolute
        ' pressure is requested. For example, LossType 5 with PressureType 1, not absolute, and
        ' units "psid" gives "Cv vs. Delta Pressure (psid)".
        If (LossType = 5) Or (LossType = 8) Then

            If UseAbsolutePressure Then

                If PressureType = 0 Then
                    Caption = Caption & "Head (" & PressureUnits & ")"
                ElseIf PressureType = 1 Then
                    Caption = Caption & "Pressure (" & PressureUnits & ")"
                End If

            Else

                If PressureType = 0 Then
                    Caption = Caption & "Delta Head (" & PressureUnits & ")"
                ElseIf PressureType = 1 Then
                    Caption = Caption & "Delta Pressure (" & PressureUnits & ")"
                End If

            End If

        Else

            ' All other loss types use a flow quantity on the X axis. For example, LossType 2 with
            ' FlowType 3 gives "K vs. Reynolds Number". For an unlisted LossType such as 0,
            ' Caption starts as Nothing. The result is then only the flow part, such as
            ' "Volumetric Flow Rate (gpm)".
            If FlowType = 0 Then
                Caption = Caption & "Volumetric Flow Rate (" & FlowUnits & ")"
            ElseIf FlowType = 1 Then
                Caption = Caption & "Mass Flow Rate (" & FlowUnits & ")"
            ElseIf FlowType = 2 Then
                Caption = Caption & "Velocity (" & FlowUnits & ")"
            ElseIf FlowType = 3 Then
                Caption = Caption & "Reynolds Number"
            End If

        End If

        ' If no branch assigned Caption, the function returns Nothing.
        Return Caption

    End Function

    ''' <summary>
    ''' Maps an event code to its label. An empty result means the event has no label in this
    ''' program. When QualifiedEventsOnly is True, events tied to a component type also return empty
    ''' if the model has none of that type. Callers use this to hide inapplicable events.
    ''' </summary>
    Function GetEventText(ByRef LocalEvent As Integer, Optional ByRef QualifiedEventsOnly As Boolean = False) As String

        ' Events that return early without assigning text (HGL, EGL and their difference forms)
        ' keep this empty value. LoadEventsinCombo skips events whose text is empty.
        GetEventText = ""

        Select Case LocalEvent

            Case eventEnum.eventTime
                GetEventText = "Time Absolute"
                Exit Function

            Case eventEnum.eventTimeDiff
                GetEventText = "Time Difference"
                Exit Function

            Case eventEnum.eventStaticPressure
                GetEventText = "Pressure Static at Pipe"
                Exit Function

            Case eventEnum.eventStagPressure
                GetEventText = "Pressure Stagnation at Pipe"
                Exit Function

            Case eventEnum.eventMassFlow
                GetEventText = "Mass Flow Rate in Pipe"
                Exit Function

            Case eventEnum.eventVolFlow
                GetEventText = "Volumetric Flow Rate in Pipe"
                Exit Function

            Case eventEnum.eventVelocity
                GetEventText = "Velocity in Pipe"
                Exit Function

            Case eventEnum.eventHGL
                Exit Function

            Case eventEnum.eventEGL
                Exit Function

            Case eventEnum.eventPumpSpeed
                ' The qualification test reads as: when filtering is requested and the model has
                ' no pumps, leave the result empty. When QualifiedEventsOnly is False, the label
                ' is always returned.
                If QualifiedEventsOnly And Not (NumberOfComponentTypes(JunctionTypeEnum.PUMP) > 0) Then Exit Function
                GetEventText = "Compressor/Fan Speed"
                Exit Function

            Case eventEnum.eventCheckValve
                If QualifiedEventsOnly And Not (NumberOfComponentTypes(JunctionTypeEnum.CHECK_VALVE) > 0) Then Exit Function
                GetEventText = "Check Valve State"
                Exit Function

            Case eventEnum.eventReliefValve
                If QualifiedEventsOnly And Not (NumberOfComponentTypes(JunctionTypeEnum.RELIEF_VALVE) > 0) Then Exit Function
                GetEventText = "Relief Valve State"
                Exit Function

            Case eventEnum.eventControlValve
                If QualifiedEventsOnly And Not (NumberOfComponentTypes(JunctionTypeEnum.CONTROL_VALVE) > 0) Then Exit Function
                GetEventText = "Control Valve State"
                Exit Function

            Case eventEnum.eventJctDiffPress
                GetEventText = "Pressure Static Diff. at Junction"
                Exit Function

            Case eventEnum.eventJctDiffStagPress
                GetEventText = "Pressure Stag. Diff. at Junction"
                Exit Function

            Case eventEnum.eventJctDiffHGL
                Exit Function

            Case eventEnum.eventJctDiffEGL
                Exit Function

            Case eventEnum.eventPipeDiffPress
                GetEventText = "Pressure Static Diff. Between Pipes"
                Exit Function

            Case eventEnum.eventPipeDiffStagPress
                GetEventText = "Pressure Stag. Diff. Between Pipes"
                Exit Function

            Case eventEnum.eventPipeDiffHGL
                Exit Function

            Case eventEnum.eventPipeDiffEGL
                Exit Function

            Case eventEnum.eventSprayOutflow
                If QualifiedEventsOnly And Not (NumberOfComponentTypes(JunctionTypeEnum.SPRAY) > 0) Then Exit Function
                GetEventText = "Spray Discharge Outflow"
                Exit Function

            Case eventEnum.eventReservoirSurfacePressure
                ' The tank pressure event and the three reservoir events below all qualify on the
                ' TANK component count.
                If QualifiedEventsOnly And Not (NumberOfComponentTypes(JunctionTypeEnum.TANK) > 0) Then Exit Function
                GetEventText = "Tank Pressure"
                Exit Function

            Case eventEnum.eventReservoirGradeline
                If QualifiedEventsOnly And Not (NumberOfComponentTypes(JunctionTypeEnum.TANK) > 0) Then Exit Function
                GetEventText = "Reservoir Surface Elevation"
                Exit Function


            Case eventEnum.eventReservoirLiquidHeight
                If QualifiedEventsOnly And Not (NumberOfComponentTypes(JunctionTypeEnum.TANK) > 0) Then Exit Function
                GetEventText = "Reservoir Liquid Height"
                Exit Function

            Case eventEnum.eventReservoirLiquidVolume
                If QualifiedEventsOnly And Not (NumberOfComponentTypes(JunctionTypeEnum.TANK) > 0) Then Exit Function
                GetEventText = "Reservoir Liquid Volume"
                Exit Function

            Case eventEnum.eventValvePercentOpen
                ' Qualifies if the model has any control or manual valve (this program has no
                ' balancing valve).
                If QualifiedEventsOnly And Not ((NumberOfComponentTypes(JunctionTypeEnum.CONTROL_VALVE) > 0) Or (NumberOfComponentTypes(JunctionTypeEnum.VALVE) > 0)) Then Exit Function
                GetEventText = "Valve Open Percent"
                Exit Function

            Case eventEnum.eventValveCv
                ' Cv and Kv events qualify if the model has at least one junction of any of the
                ' four valve types.
                If QualifiedEventsOnly And Not ((NumberOfComponentTypes(JunctionTypeEnum.VALVE) > 0) Or (NumberOfComponentTypes(JunctionTypeEnum.CONTROL_VALVE) > 0) Or (NumberOfComponentTypes(JunctionTypeEnum.CHECK_VALVE) > 0) Or (NumberOfComponentTypes(JunctionTypeEnum.RELIEF_VALVE) > 0)) Then Exit Function
                GetEventText = "Cv"
                Exit Function

            Case eventEnum.eventValveKv
                If QualifiedEventsOnly And Not ((NumberOfComponentTypes(JunctionTypeEnum.VALVE) > 0) Or (NumberOfComponentTypes(JunctionTypeEnum.CONTROL_VALVE) > 0) Or (NumberOfComponentTypes(JunctionTypeEnum.CHECK_VALVE) > 0) Or (NumberOfComponentTypes(JunctionTypeEnum.RELIEF_VALVE) > 0)) Then Exit Function
                GetEventText = "Kv"
                Exit Function

        End Select

    End Function

    ''' <summary>
    ''' An OpType outside 0 to 5 matches no case. The function then returns Nothing rather than an
    ''' empty string.
    ''' </summary>
    Function GetOperatorText(ByRef OpType As Integer) As String

        Select Case OpType
            Case 0
                GetOperatorText = "Greater Than"
            Case 1
                GetOperatorText = "Greater Than or Equal To"
            Case 2
                GetOperatorText = "Equal To"
            Case 3
                GetOperatorText = "Less Than or Equal To"
            Case 4
                GetOperatorText = "Less Than"
            Case 5
                GetOperatorText = "State Equal To"
        End Select

    End Function

    Function GetValveStateText(ByRef LocalState As Integer, Optional ByRef ControlValveFlag As Boolean = False) As String

        GetValveStateText = ""

        ' The two state sets use different numberings. A control valve has no label for state 3.
        ' Other valves have labels only for 0, 1, 3 and 4, so state 2 gives an empty string.
        If ControlValveFlag Then

            Select Case LocalState
                Case 0
                    GetValveStateText = "Controlling"
                Case 1
                    GetValveStateText = "Failed Open"
                Case 2
                    GetValveStateText = "Failed Closed"
                Case 4
                    GetValveStateText = "Start Failing Open"
                Case 5
                    GetValveStateText = "Start Failing Closed"
                Case 6
                    GetValveStateText = "Re-Opening to Control"
            End Select

        Else

            Select Case LocalState
                Case 0
                    GetValveStateText = "Valve Open"
                Case 1
                    GetValveStateText = "Valve Closed"
                Case 3
                    GetValveStateText = "Valve Start Opening"
                Case 4
                    GetValveStateText = "Valve Start Closing"
            End Select

        End If

    End Function

    ''' <summary>
    ''' Adds each event that passes both the application check and the qualified-text check. Each
    ''' item's data is the event number, so callers can read the code back from the selection.
    ''' </summary>
    Sub LoadEventsinCombo(ByRef LocalCombo As AFTComboBox)

        '**********************************************************************
        '   Purpose: Fill LocalCombo (Event Combo) with events
        '**********************************************************************
        Dim i As Integer
        Dim EventText As String

        With LocalCombo

            .BindStart()

            '       fill combo box with proper events

            For i = 0 To 30

                ' The loop runs to 30, but EventValidForApp has no case above 25. Numbers 26 to 30
                ' are never added.
                If EventValidForApp(i) Then

                    EventText = GetEventText(i, True)

                    ' Qualification uses the filtered text. The item itself is added with the
                    ' unfiltered text, which is the same string whenever the filtered one is not
                    ' empty.
                    If Len(EventText) = 0 Then Continue For

                    .AFTListAdd(GetEventText(i), i)

                End If

            Next i

            .BindEnd()

            ' The combo is bound before selecting, so the selection can find the item. The match
            ' is by text, using the filtered label of event number 1.
            .AFTListSetSelectedItem(GetEventText(1, True), True)


        End With

    End Sub

    ''' <summary>
    ''' Uses raw event numbers, and the cases match by value, not by order. Numbers 0 to 4, 7 to 12,
    ''' 15, 16, 19 and 22 to 25 return True. Numbers 5, 6, 13, 14, 17, 18, 20, 21 and anything
    ''' unlisted keep the False set below.
    ''' </summary>
    Function EventValidForApp(ByRef LocalEvent As Integer) As Boolean

        ' The default for every number not given a True case, including cases that only exit.
        EventValidForApp = False

        Select Case LocalEvent

            Case 0
                EventValidForApp = True
                Exit Function

            Case 23
                EventValidForApp = True
                Exit Function

            Case 1
                EventValidForApp = True
                Exit Function

            Case 2
                EventValidForApp = True
                Exit Function

            Case 3
                EventValidForApp = True
                Exit Function

            Case 4
                EventValidForApp = True
                Exit Function

            Case 22
                EventValidForApp = True
                Exit Function

            Case 5
                Exit Function

            Case 6
                Exit Function

            Case 7
                EventValidForApp = True
                Exit Function

            Case 8
                EventValidForApp = True
                Exit Function

            Case 9
                EventValidForApp = True
                Exit Function

            Case 10
                EventValidForApp = True
                Exit Function

            Case 11
                EventValidForApp = True
                Exit Function

            Case 12
                EventValidForApp = True
                Exit Function

            Case 13
                Exit Function

            Case 14
                Exit Function

            Case 15
                EventValidForApp = True
                Exit Function

            Case 16
                EventValidForApp = True
                Exit Function

            Case 17
                Exit Function

            Case 18
                Exit Function

            Case 19
                EventValidForApp = True
                Exit Function

            Case 24
                EventValidForApp = True
                Exit Function

            Case 20
                Exit Function

            Case 21
                Exit Function

            ' The highest number that returns True. It sets the effective upper bound for the
            ' events LoadEventsinCombo can add.
            Case 25
                EventValidForApp = True
                Exit Function


        End Select

    End Function

End Module
