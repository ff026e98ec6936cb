' Sets the condition fields of an event editor to match the chosen event type, in either of two
' event slots picked by Index (0 for the first event, 1 for the second). LoadFieldsforEvent first
' calls HideAllControlsinFrame and notes the unit text shown for that slot. It then shows and
' fills only the controls that event needs: a comparison operator or a valve state, a value with
' its unit list, and one or two pipe or junction pickers. The lists come from shared loaders
' called on the form's own controls. Last, it tries to reselect the noted unit in the freshly
' loaded unit list. Option Compare Text makes string comparisons written in this file textual
' rather than binary.
Option Compare Text

Partial Module JUNCTION

    ' Junction types offered for an event's first object (JctType numbers).
    Private Enum enumJunctionTypes
        ''' <summary>
        ''' Each member takes its number from JunctionTypeEnum, so passing
        ''' enumJunctionTypes.NodeReservoir to LoadJctsIntoCombo passes the same number as
        ''' JunctionTypeEnum.TANK. The reservoir gradeline, liquid height, liquid volume and surface
        ''' pressure events use this member.
        ''' </summary>
        NodeReservoir = JunctionTypeEnum.TANK
        ''' <summary>
        ''' Used by the control valve state event and the valve percent open event, and as one of
        ''' four types in the Cv/Kv junction list.
        ''' </summary>
        ControlValve = JunctionTypeEnum.CONTROL_VALVE
        ''' <summary>
        ''' Used by the check valve state event and added to the Cv/Kv junction list.
        ''' </summary>
        CheckValve = JunctionTypeEnum.CHECK_VALVE
        ''' <summary>
        ''' Used only by the spray outflow event to list spray junctions.
        ''' </summary>
        NodeSpray = JunctionTypeEnum.SPRAY
        ''' <summary>
        ''' Used only by the pump speed event.
        ''' </summary>
        Pump = JunctionTypeEnum.PUMP
        ''' <summary>
        ''' Used by the relief valve state event and added to the Cv/Kv junction list.
        ''' </summary>
        ReliefValve = JunctionTypeEnum.RELIEF_VALVE
    End Enum

    ' Valve states as listed by LoadValveStatesinCombo (the item values).
    Private Enum PipeConst
        ''' <summary>
        ''' Open state number. It is the default for check valve and control valve events, found
        ''' through AFTListGetIndex.
        ''' </summary>
        cValveOpen = 0
        ''' <summary>
        ''' Closed state number. It is the default only for relief valve events.
        ''' </summary>
        cValveClosed = 1
    End Enum

    ''' <summary>
    ''' Load fields for the selected event
    ''' </summary>
    Public Sub LoadFieldsforEvent(ByVal LocalEvent As eventEnum, ByRef LocalFrame As Control, ByRef LocalForm As iCommonJunctionTransientform, ByRef Index As Integer)

        ' In EXE_Mode, any failing statement below is skipped and the routine carries on, so a
        ' loader that fails still leaves the remaining fields shown. Outside EXE_Mode, errors go
        ' to the caller instead.
        If EXE_Mode Then On Error Resume Next

        '2: Hide all controls in the frame
        Call HideAllControlsinFrame(LocalForm, LocalFrame)

        ' Holds the unit text shown before this routine reloads the unit list. LoadUnitsInControl
        ' refills the combo later, so this text must be read first or the user's unit choice could
        ' not be restored at the end.
        Dim CurrentUnit As String
        ' Only 0 and 1 are handled. For any other Index, CurrentUnit stays Nothing, every later
        ' Select Case on Index matches no branch, and the routine only hides the frame's controls.
        Select Case Index
            Case 0
                ' First slot: reads the visible text of its unit combo, for example "psia" when a
                ' pressure event was shown before.
                CurrentUnit = LocalForm.cCMB_EventValueUnits_FirstEvent.Text
            Case 1
                ' Second slot: the same capture, from the second event's unit combo.
                CurrentUnit = LocalForm.cCMB_EventValueUnits_SecondEvent.Text
        End Select


        ' Every control below is reached through the form interface. LocalFrame is only used by
        ' the hide step above, so each field this routine wants shown must be made visible again
        ' here.
        With LocalForm
            'Show the event parameter field
            Select Case Index
                ' The parameter picker and its label are shown for every event type, including
                ' types that no branch below handles.
                Case 0
                    .cCMB_EventParameter_FirstEvent.Visible = True
                    .cLBL_EventParameter_FirstEvent.Visible = True
                    ' Clearing the value text means a number typed for the previous event type
                    ' does not carry over. The unit choice, in contrast, may carry over through
                    ' the restore step at the end.
                    .cTXT_EventValue_FirstEvent.Text = ""
                ' Second slot: shows its parameter picker and clears its value.
                Case 1
                    .cCMB_EventParameter_SecondEvent.Visible = True
                    .cLBL_EventParameter_SecondEvent.Visible = True
                    .cTXT_EventValue_SecondEvent.Text = ""
            End Select

            ' Picks the field layout by event type. There is no Case Else, so an event type not
            ' listed here shows only the parameter picker and its label.
            Select Case LocalEvent
                ' Time and time-difference events need only an operator, a value and time units.
                ' No pipe or junction picker is shown, because neither branch loads one.
                Case eventEnum.eventTime, eventEnum.eventTimeDiff
                    Select Case Index
                        ' First slot of the time layout.
                        Case 0
                            'operator label and combo box
                            .cLBL_Operator_FirstEvent.Visible = True
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            ' Fills the operator list after the combo is made visible. In the
                            ' other operator branches the order is reversed; both orders leave the
                            ' combo visible and filled.
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)

                            'value label, value and units
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            ' Time units are loaded into the slot's unit combo. The restore step
                            ' then looks for the unit text saved in CurrentUnit within this new
                            ' list.
                            LoadUnitsInControl(.cCMB_EventValueUnits_FirstEvent, TIME_UNITS)

                        ' Second slot of the time layout, mirroring the first slot with the
                        ' second-event controls.
                        Case 1
                            'operator label and combo box
                            .cLBL_Operator_SecondEvent.Visible = True
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)

                            'value label, value and units
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            ' Loads time units into the second slot's unit combo.
                            LoadUnitsInControl(.cCMB_EventValueUnits_SecondEvent, TIME_UNITS)
                    End Select
                ' Static and stagnation pressure events use the pipe layout shared by the mass
                ' flow, volume flow, velocity and HGL/EGL events: operator, value with units, a
                ' location list and a single reference pipe.
                Case eventEnum.eventStaticPressure, eventEnum.eventStagPressure
                    Select Case Index
                        ' First slot of the pressure layout.
                        Case 0
                            'operator label and combo box
                            .cLBL_Operator_FirstEvent.Visible = True
                            ' Loads the comparison operators that the value will be tested with.
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            ' Switching between static and stagnation pressure loads the same
                            ' PRESSURE_UNITS list. If "psia" was shown before, the restore step
                            ' can find "psia" again in the new list.
                            LoadUnitsInControl(.cCMB_EventValueUnits_FirstEvent, PRESSURE_UNITS)

                            'location label and combo box
                            'First pipe node and location
                            Call LoadLocationsinCombo(.cCMB_EventFirstLocation_FirstEvent)

                            'Reference Pipe
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            ' The shared first-object label is retitled for each layout, for
                            ' example "Pipe:", "Pump:", "Junction:" or "First Pipe:".
                            .cLBL_EventFirstObject_FirstEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Fills the reference pipe picker. Unlike the junction branches, no
                            ' first item is selected here after loading.
                            Call LoadPipesIntoCombo(.cCMB_EventFirstObject_FirstEvent, True)

                        ' Second slot of the pressure layout. It uses the same steps with the
                        ' second-event controls.
                        Case 1
                            'operator label and combo box
                            .cLBL_Operator_SecondEvent.Visible = True
                            ' Fills the operator list for the second slot.
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            ' Loads pressure units for the second slot.
                            LoadUnitsInControl(.cCMB_EventValueUnits_SecondEvent, PRESSURE_UNITS)

                            'location label and combo box
                            'First pipe node and location
                            Call LoadLocationsinCombo(.cCMB_EventFirstLocation_SecondEvent)

                            'Reference Pipe
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            ' Retitles the second slot's object label for a pipe.
                            .cLBL_EventFirstObject_SecondEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' Fills the second slot's pipe picker with the same second argument of
                            ' True as the first slot.
                            Call LoadPipesIntoCombo(.cCMB_EventFirstObject_SecondEvent, True)
                    End Select
                ' Mass flow events use the single-pipe layout with mass flow rate units.
                Case eventEnum.eventMassFlow
                    Select Case Index
                        ' First slot of the mass flow layout.
                        Case 0
                            'operator label and combo box
                            .cLBL_Operator_FirstEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            ' MASSFLOWRATE_UNITS gives this event its own unit list. A unit saved
                            ' from a pressure event is looked for in this list by the final step.
                            LoadUnitsInControl(.cCMB_EventValueUnits_FirstEvent, MASSFLOWRATE_UNITS)

                            'location label and combo box
                            'First pipe node and location
                            Call LoadLocationsinCombo(.cCMB_EventFirstLocation_FirstEvent)

                            'Reference Pipe
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            ' The same "Pipe:" title as the other single-pipe events.
                            .cLBL_EventFirstObject_FirstEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Fills the reference pipe for the first slot.
                            Call LoadPipesIntoCombo(.cCMB_EventFirstObject_FirstEvent, True)
                        ' Second slot of the mass flow layout.
                        Case 1
                            'operator label and combo box
                            .cLBL_Operator_SecondEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            ' Mass flow units for the second slot.
                            LoadUnitsInControl(.cCMB_EventValueUnits_SecondEvent, MASSFLOWRATE_UNITS)

                            'location label and combo box
                            'First pipe node and location
                            Call LoadLocationsinCombo(.cCMB_EventFirstLocation_SecondEvent)

                            'Reference Pipe
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' Reference pipe for the second slot.
                            Call LoadPipesIntoCombo(.cCMB_EventFirstObject_SecondEvent, True)
                    End Select
                ' Volume flow events use the single-pipe layout with volumetric flow units. The
                ' spray outflow event loads the same unit list, but picks a junction instead of a
                ' pipe.
                Case eventEnum.eventVolFlow
                    Select Case Index
                        ' First slot of the volume flow layout.
                        Case 0
                            'operator label and combo box
                            .cLBL_Operator_FirstEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            ' VOLFLOWRATE_UNITS, so moving between volume flow and spray outflow
                            ' can keep the chosen unit.
                            LoadUnitsInControl(.cCMB_EventValueUnits_FirstEvent, VOLFLOWRATE_UNITS)

                            'location label and combo box
                            'First pipe node and location
                            Call LoadLocationsinCombo(.cCMB_EventFirstLocation_FirstEvent)

                            'Reference Pipe
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Reference pipe picker for the first slot.
                            Call LoadPipesIntoCombo(.cCMB_EventFirstObject_FirstEvent, True)

                        ' Second slot of the volume flow layout.
                        Case 1
                            'operator label and combo box
                            .cLBL_Operator_SecondEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            ' Volumetric flow units for the second slot.
                            LoadUnitsInControl(.cCMB_EventValueUnits_SecondEvent, VOLFLOWRATE_UNITS)

                            'location label and combo box
                            'First pipe node and location
                            Call LoadLocationsinCombo(.cCMB_EventFirstLocation_SecondEvent)

                            'Reference Pipe
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' Reference pipe picker for the second slot.
                            Call LoadPipesIntoCombo(.cCMB_EventFirstObject_SecondEvent, True)
                    End Select
                ' Velocity events use the single-pipe layout with velocity units.
                Case eventEnum.eventVelocity
                    Select Case Index
                        ' First slot of the velocity layout.
                        Case 0
                            'operator label and combo box
                            .cLBL_Operator_FirstEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            ' Loads VELOCITY_UNITS into the first slot's unit combo.
                            LoadUnitsInControl(.cCMB_EventValueUnits_FirstEvent, VELOCITY_UNITS)

                            'location label and combo box
                            'First pipe node and location
                            Call LoadLocationsinCombo(.cCMB_EventFirstLocation_FirstEvent)

                            'Reference Pipe
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Reference pipe picker for the first slot.
                            Call LoadPipesIntoCombo(.cCMB_EventFirstObject_FirstEvent, True)
                        ' Second slot of the velocity layout.
                        Case 1
                            'operator label and combo box
                            .cLBL_Operator_SecondEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            ' Velocity units for the second slot.
                            LoadUnitsInControl(.cCMB_EventValueUnits_SecondEvent, VELOCITY_UNITS)

                            'location label and combo box
                            'First pipe node and location
                            Call LoadLocationsinCombo(.cCMB_EventFirstLocation_SecondEvent)

                            'Reference Pipe
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' Reference pipe picker for the second slot.
                            Call LoadPipesIntoCombo(.cCMB_EventFirstObject_SecondEvent, True)
                    End Select
                ' HGL and EGL events share one branch. Their value is measured with LENGTH_UNITS,
                ' the same list used by the junction and pipe gradeline differences and by the
                ' reservoir gradeline and liquid height events.
                Case eventEnum.eventHGL, eventEnum.eventEGL
                    Select Case Index
                        ' First slot of the gradeline layout.
                        Case 0
                            'operator label and combo box
                            .cLBL_Operator_FirstEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            ' Length units for a gradeline value.
                            LoadUnitsInControl(.cCMB_EventValueUnits_FirstEvent, LENGTH_UNITS)

                            'location label and combo box
                            'First pipe node and location
                            Call LoadLocationsinCombo(.cCMB_EventFirstLocation_FirstEvent)

                            'Reference Pipe
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Reference pipe picker for the first slot.
                            Call LoadPipesIntoCombo(.cCMB_EventFirstObject_FirstEvent, True)
                        ' Second slot of the gradeline layout.
                        Case 1
                            'operator label and combo box
                            .cLBL_Operator_SecondEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            ' Length units for the second slot.
                            LoadUnitsInControl(.cCMB_EventValueUnits_SecondEvent, LENGTH_UNITS)

                            'location label and combo box
                            'First pipe node and location
                            Call LoadLocationsinCombo(.cCMB_EventFirstLocation_SecondEvent)

                            'Reference Pipe
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' Reference pipe picker for the second slot.
                            Call LoadPipesIntoCombo(.cCMB_EventFirstObject_SecondEvent, True)
                    End Select
                    '*** Pumps Event Load ***
                Case eventEnum.eventPumpSpeed
                    ' Pump speed swaps the pipe picker for a pump picker and measures the value
                    ' with PERCENT_UNITS.
                    Select Case Index
                        ' First slot of the pump speed layout.
                        Case 0
                            'operator label and combo box
                            .cLBL_Operator_FirstEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            ' PERCENT_UNITS is also loaded by the valve percent open event, so a
                            ' chosen percent unit can carry across the two.
                            LoadUnitsInControl(.cCMB_EventValueUnits_FirstEvent, PERCENT_UNITS)

                            'Pump
                            .cLBL_EventFirstObject_FirstEvent.Text = "Pump:"
                            ' The label text is set to "Pump:" on the line above, before the label
                            ' is shown.
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Lists only junctions of the pump type, passed through
                            ' enumJunctionTypes.Pump. The remaining arguments match those of the
                            ' other single-type junction loads in this routine.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, enumJunctionTypes.Pump, False, 0, True, False, True, False)

                            'Select current first item
                            If (.cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0) Then
                                ' Preselects the first pump. The count check above keeps an empty
                                ' pump list from being given an index that has no item.
                                .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                            End If
                        ' Second slot of the pump speed layout.
                        Case 1
                            'operator label and combo box
                            .cLBL_Operator_SecondEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            ' Percent units for the second slot.
                            LoadUnitsInControl(.cCMB_EventValueUnits_SecondEvent, PERCENT_UNITS)

                            'Pump
                            .cLBL_EventFirstObject_SecondEvent.Text = "Pump:"
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' Loads pump junctions into the second slot's picker.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, enumJunctionTypes.Pump, False, 0, True, False, True, False)

                            'Select current first item
                            If (.cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0) Then
                                ' Selects the first pump only when the second slot's list is not
                                ' empty.
                                .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                            End If
                    End Select
                ' Check valve events have no value or unit field. The operator combo holds valve
                ' states, and the junction picker lists check valves.
                Case eventEnum.eventCheckValve
                    Select Case Index
                        ' First slot of the check valve layout.
                        Case 0
                            'operator and choose the open state
                            .cLBL_Operator_FirstEvent.Visible = True
                            ' The operator label and combo are reused, so the value text box and
                            ' unit combo stay as the hide step left them.
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            ' Fills the combo with valve states. Here the second argument is
                            ' False, as in the relief valve branch; the control valve branch
                            ' passes True.
                            Call LoadValveStatesinCombo(.cCMB_EventOperator_FirstEvent, False)
                            ' Valve state triggers reuse the operator combo to hold valve states,
                            ' not comparison operators. The open state is looked up by its state number. A
                            ' negative result means it was not found in the list.
                            .cCMB_EventOperator_FirstEvent.SelectedIndex = .cCMB_EventOperator_FirstEvent.AFTListGetIndex(PipeConst.cValveOpen)
                            ' Fallback: if the open state is missing from the list, the first
                            ' listed state is chosen instead.
                            If .cCMB_EventOperator_FirstEvent.SelectedIndex < 0 Then
                                .cCMB_EventOperator_FirstEvent.SelectedIndex = 0
                            End If

                            'Check Valve 
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Lists check valve junctions for the first slot.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, enumJunctionTypes.CheckValve, False, 0, True, False, True, False)

                            'Select current first item
                            If (.cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0) Then
                                ' Selects the first check valve when any exist.
                                .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                            End If

                        ' Second slot of the check valve layout. It repeats the same state lookup
                        ' and fallback.
                        Case 1
                            'operator and choose the open state
                            .cLBL_Operator_SecondEvent.Visible = True
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            ' Valve states for the second slot, with the same False argument as
                            ' the first slot.
                            Call LoadValveStatesinCombo(.cCMB_EventOperator_SecondEvent, False)
                            ' Looks up the open state by its number, cValveOpen = 0. A negative
                            ' result means it is not listed.
                            .cCMB_EventOperator_SecondEvent.SelectedIndex = .cCMB_EventOperator_SecondEvent.AFTListGetIndex(PipeConst.cValveOpen)
                            ' Falls back to the first listed state when the open state is not
                            ' found.
                            If .cCMB_EventOperator_SecondEvent.SelectedIndex < 0 Then
                                .cCMB_EventOperator_SecondEvent.SelectedIndex = 0
                            End If

                            'Check Valve 
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' Lists check valve junctions for the second slot.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, enumJunctionTypes.CheckValve, False, 0, True, False, True, False)

                            'Select current first item
                            If (.cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0) Then
                                ' Selects the first check valve for the second slot when the list
                                ' is not empty.
                                .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                            End If
                    End Select
                ' Relief valve events follow the check valve layout. The default state is closed
                ' rather than open.
                Case eventEnum.eventReliefValve
                    Select Case Index
                        ' First slot of the relief valve layout.
                        Case 0
                            'operator and choose the closed state
                            .cLBL_Operator_FirstEvent.Visible = True
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            ' Loads valve states with the same False argument as the check valve
                            ' branch.
                            Call LoadValveStatesinCombo(.cCMB_EventOperator_FirstEvent, False)
                            ' Looks up cValveClosed = 1. For example, if the list holds open as
                            ' item 0 and closed as item 1, this selects index 1.
                            .cCMB_EventOperator_FirstEvent.SelectedIndex = .cCMB_EventOperator_FirstEvent.AFTListGetIndex(PipeConst.cValveClosed)
                            ' A negative lookup result means the closed state was not found, so
                            ' item 0 is used.
                            If .cCMB_EventOperator_FirstEvent.SelectedIndex < 0 Then
                                .cCMB_EventOperator_FirstEvent.SelectedIndex = 0
                            End If

                            'Relief Valve 
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Lists relief valve junctions for the first slot.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, enumJunctionTypes.ReliefValve, False, 0, True, False, True, False)
                            'Select current first item
                            If (.cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0) Then
                                ' Selects the first relief valve when any exist.
                                .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                            End If
                        ' Second slot of the relief valve layout.
                        Case 1
                            'operator and choose the closed state
                            .cLBL_Operator_SecondEvent.Visible = True
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            ' Valve states for the second slot.
                            Call LoadValveStatesinCombo(.cCMB_EventOperator_SecondEvent, False)
                            ' Preselects the closed state for the second slot.
                            .cCMB_EventOperator_SecondEvent.SelectedIndex = .cCMB_EventOperator_SecondEvent.AFTListGetIndex(PipeConst.cValveClosed)
                            If .cCMB_EventOperator_SecondEvent.SelectedIndex < 0 Then
                                .cCMB_EventOperator_SecondEvent.SelectedIndex = 0
                            End If

                            'Relief Valve 
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' Lists relief valve junctions for the second slot.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, enumJunctionTypes.ReliefValve, False, 0, True, False, True, False)
                            'Select current first item
                            If (.cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0) Then
                                ' Selects the first relief valve when the list is not empty.
                                .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                            End If
                    End Select
                ' Control valve state events use the valve state layout, default to open, and load
                ' the state list with True as the second argument.
                Case eventEnum.eventControlValve
                    Select Case Index
                        ' First slot of the control valve layout.
                        Case 0
                            'operator and choose the open state
                            .cLBL_Operator_FirstEvent.Visible = True
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            ' True here is the only difference from the check and relief valve
                            ' state loads.
                            Call LoadValveStatesinCombo(.cCMB_EventOperator_FirstEvent, True)
                            ' Defaults to the open state when it appears in the list loaded above.
                            .cCMB_EventOperator_FirstEvent.SelectedIndex = .cCMB_EventOperator_FirstEvent.AFTListGetIndex(PipeConst.cValveOpen)
                            If .cCMB_EventOperator_FirstEvent.SelectedIndex < 0 Then
                                .cCMB_EventOperator_FirstEvent.SelectedIndex = 0
                            End If

                            'Control Valve 
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Lists control valve junctions only.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, enumJunctionTypes.ControlValve, False, 0, True, False, True, False)
                            'Select current first item
                            If (.cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0) Then
                                ' Selects the first control valve when any exist.
                                .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                            End If
                        ' Second slot of the control valve layout.
                        Case 1
                            'operator and choose the open state
                            .cLBL_Operator_SecondEvent.Visible = True
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            ' Valve states for the second slot, again with True.
                            Call LoadValveStatesinCombo(.cCMB_EventOperator_SecondEvent, True)
                            ' Open state lookup for the second slot. A negative result triggers
                            ' the fallback below.
                            .cCMB_EventOperator_SecondEvent.SelectedIndex = .cCMB_EventOperator_SecondEvent.AFTListGetIndex(PipeConst.cValveOpen)
                            If .cCMB_EventOperator_SecondEvent.SelectedIndex < 0 Then
                                .cCMB_EventOperator_SecondEvent.SelectedIndex = 0
                            End If

                            'Control Valve 
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' Lists control valve junctions for the second slot.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, enumJunctionTypes.ControlValve, False, 0, True, False, True, False)
                            'Select current first item
                            If (.cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0) Then
                                ' Selects the first control valve when the list is not empty.
                                .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                            End If
                    End Select
                ' Junction pressure difference events (static or stagnation) show operator, value,
                ' units and one junction picker that is not limited to one type.
                Case eventEnum.eventJctDiffPress, eventEnum.eventJctDiffStagPress
                    Select Case Index
                        ' First slot of the junction pressure difference layout.
                        Case 0
                            'operator label and combo box
                            .cLBL_Operator_FirstEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            ' Loads unit list 11 by number rather than through a named unit
                            ' constant. The pipe pressure difference branch loads the same list.
                            LoadUnitsInControl(.cCMB_EventValueUnits_FirstEvent, 11)

                            'First Junction
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Passes 0 as the junction type, and True in the sixth and eighth
                            ' arguments, where the single-type loads pass False. The junction
                            ' HGL/EGL difference branch uses the same arguments.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, 0, False, 0, True, True, True, True)

                            'Select current first item
                            If (.cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0) Then
                                ' Selects the first listed junction when the list is not empty.
                                .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                            End If
                        ' Second slot of the junction pressure difference layout.
                        Case 1
                            'operator label and combo box
                            .cLBL_Operator_SecondEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            ' Unit list 11 for the second slot.
                            LoadUnitsInControl(.cCMB_EventValueUnits_SecondEvent, 11)

                            ' Second Junction
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' Same junction load arguments as the first slot.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, 0, False, 0, True, True, True, True)

                            'Select current first item
                            If (.cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0) Then
                                ' Selects the first junction for the second slot when any exist.
                                .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                            End If
                    End Select
                ' Junction HGL and EGL difference events use the junction difference layout with
                ' length units.
                Case eventEnum.eventJctDiffHGL, eventEnum.eventJctDiffEGL
                    Select Case Index
                        ' First slot of the junction gradeline difference layout.
                        Case 0
                            'operator label and combo box
                            .cLBL_Operator_FirstEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            ' Length units, matching the HGL/EGL pipe events.
                            LoadUnitsInControl(.cCMB_EventValueUnits_FirstEvent, LENGTH_UNITS)

                            'First Junction
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Loads the same junction list as the junction pressure difference
                            ' branch.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, 0, False, 0, True, True, True, True)

                            'Select current first item
                            If (.cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0) Then
                                ' Selects the first junction when the list is not empty.
                                .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                            End If
                        ' Second slot of the junction gradeline difference layout.
                        Case 1
                            'operator label and combo box
                            .cLBL_Operator_SecondEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            ' Length units for the second slot.
                            LoadUnitsInControl(.cCMB_EventValueUnits_SecondEvent, LENGTH_UNITS)

                            'Second Junction
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' Junction list for the second slot.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, 0, False, 0, True, True, True, True)

                            'Select current first item
                            If (.cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0) Then
                                ' Selects the first junction for the second slot when any exist.
                                .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                            End If
                    End Select
                ' Pipe pressure difference events compare two pipes, so this layout fills two
                ' location lists and shows both the first-object and second-object pickers.
                Case eventEnum.eventPipeDiffPress, eventEnum.eventPipeDiffStagPress
                    Select Case Index
                        ' First slot of the two-pipe pressure layout.
                        Case 0
                            'operator label and combo box
                            .cLBL_Operator_FirstEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            ' Unit list 11, shared with the junction pressure difference branch.
                            LoadUnitsInControl(.cCMB_EventValueUnits_FirstEvent, 11)

                            'First pipe node and location
                            Call LoadLocationsinCombo(.cCMB_EventFirstLocation_FirstEvent)

                            'First Pipe
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            ' The first-object label reads "First Pipe:" so that it is told apart
                            ' from the second picker.
                            .cLBL_EventFirstObject_FirstEvent.Text = "First Pipe:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Fills the first pipe picker.
                            Call LoadPipesIntoCombo(.cCMB_EventFirstObject_FirstEvent, True)

                            'Second pipe node and location
                            Call LoadLocationsinCombo(.cCMB_EventSecondLocation_FirstEvent)

                            'Second Pipe
                            .cLBL_EventSecondObject_FirstEvent.Visible = True
                            ' The second-object label and combo appear only in the two pipe
                            ' difference branches. The other branches leave them as the hide step
                            ' left them.
                            .cLBL_EventSecondObject_FirstEvent.Text = "Second Pipe:"
                            .cCMB_EventSecondObject_FirstEvent.Visible = True
                            ' Fills the second pipe picker with the same arguments. No item is
                            ' preselected in either picker.
                            Call LoadPipesIntoCombo(.cCMB_EventSecondObject_FirstEvent, True)
                        ' Second slot of the two-pipe pressure layout. It uses the second-event
                        ' first and second location, object label and picker controls.
                        Case 1
                            'operator label and combo box
                            .cLBL_Operator_SecondEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            ' Unit list 11 for the second slot.
                            LoadUnitsInControl(.cCMB_EventValueUnits_SecondEvent, 11)

                            'First pipe node and location
                            Call LoadLocationsinCombo(.cCMB_EventFirstLocation_SecondEvent)

                            'First Pipe
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "First Pipe:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' First pipe picker for the second slot.
                            Call LoadPipesIntoCombo(.cCMB_EventFirstObject_SecondEvent, True)

                            'Second pipe node and location
                            Call LoadLocationsinCombo(.cCMB_EventSecondLocation_SecondEvent)

                            'Second Pipe
                            .cLBL_EventSecondObject_SecondEvent.Visible = True
                            ' The second slot's own second-object label.
                            .cLBL_EventSecondObject_SecondEvent.Text = "Second Pipe:"
                            .cCMB_EventSecondObject_SecondEvent.Visible = True
                            ' Second pipe picker for the second slot.
                            Call LoadPipesIntoCombo(.cCMB_EventSecondObject_SecondEvent, True)
                    End Select
                ' Pipe HGL and EGL difference events repeat the two-pipe layout with length units.
                Case eventEnum.eventPipeDiffHGL, eventEnum.eventPipeDiffEGL
                    Select Case Index
                        ' First slot of the two-pipe gradeline layout.
                        Case 0
                            'operator label and combo box
                            .cLBL_Operator_FirstEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            ' Length units for a gradeline difference.
                            LoadUnitsInControl(.cCMB_EventValueUnits_FirstEvent, LENGTH_UNITS)

                            'First pipe node and location
                            Call LoadLocationsinCombo(.cCMB_EventFirstLocation_FirstEvent)

                            'First Pipe
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "First Pipe:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' First pipe picker for the first slot.
                            Call LoadPipesIntoCombo(.cCMB_EventFirstObject_FirstEvent, True)

                            'Second pipe node and location
                            Call LoadLocationsinCombo(.cCMB_EventSecondLocation_FirstEvent)

                            'Second Pipe
                            .cLBL_EventSecondObject_FirstEvent.Visible = True
                            .cLBL_EventSecondObject_FirstEvent.Text = "Second Pipe:"
                            .cCMB_EventSecondObject_FirstEvent.Visible = True
                            ' Second pipe picker for the first slot.
                            Call LoadPipesIntoCombo(.cCMB_EventSecondObject_FirstEvent, True)
                        ' Second slot of the two-pipe gradeline layout.
                        Case 1
                            'operator label and combo box
                            .cLBL_Operator_SecondEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            ' Length units for the second slot.
                            LoadUnitsInControl(.cCMB_EventValueUnits_SecondEvent, LENGTH_UNITS)

                            'First pipe node and location
                            Call LoadLocationsinCombo(.cCMB_EventFirstLocation_SecondEvent)

                            'First Pipe
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "First Pipe:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' First pipe picker for the second slot.
                            Call LoadPipesIntoCombo(.cCMB_EventFirstObject_SecondEvent, True)

                            'Second pipe node and location
                            Call LoadLocationsinCombo(.cCMB_EventSecondLocation_SecondEvent)

                            'Second Pipe
                            .cLBL_EventSecondObject_SecondEvent.Visible = True
                            .cLBL_EventSecondObject_SecondEvent.Text = "Second Pipe:"
                            .cCMB_EventSecondObject_SecondEvent.Visible = True
                            ' Second pipe picker for the second slot.
                            Call LoadPipesIntoCombo(.cCMB_EventSecondObject_SecondEvent, True)
                    End Select
                ' Spray outflow events measure a volumetric flow at a spray junction rather than
                ' at a pipe.
                Case eventEnum.eventSprayOutflow
                    Select Case Index
                        ' First slot of the spray outflow layout.
                        Case 0
                            'operator label and combo box
                            .cLBL_Operator_FirstEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            ' The same VOLFLOWRATE_UNITS list as the pipe volume flow event.
                            LoadUnitsInControl(.cCMB_EventValueUnits_FirstEvent, VOLFLOWRATE_UNITS)

                            'First Junction
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Lists only spray junctions, through enumJunctionTypes.NodeSpray.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, enumJunctionTypes.NodeSpray, False, 0, True, False, True, False)

                            ' Selects the first spray junction only when one was loaded.
                            If (.cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0) Then
                                .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                            End If
                        ' Second slot of the spray outflow layout.
                        Case 1
                            'operator label and combo box
                            .cLBL_Operator_SecondEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            ' Volumetric flow units for the second slot.
                            LoadUnitsInControl(.cCMB_EventValueUnits_SecondEvent, VOLFLOWRATE_UNITS)

                            ' Second Junction
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' Lists spray junctions for the second slot.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, enumJunctionTypes.NodeSpray, False, 0, True, False, True, False)
                            ' Selects the first spray junction for the second slot only when the
                            ' list is not empty.
                            If (.cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0) Then
                                .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                            End If
                    End Select
                ' Reservoir gradeline and liquid height events share one branch. Both take a
                ' length value at a reservoir junction.
                Case eventEnum.eventReservoirGradeline, eventEnum.eventReservoirLiquidHeight
                    Select Case Index
                        ' First slot of the reservoir length layout.
                        Case 0
                            'operator label and combo box
                            .cLBL_Operator_FirstEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            ' Length units for the reservoir value.
                            LoadUnitsInControl(.cCMB_EventValueUnits_FirstEvent, LENGTH_UNITS)

                            'First Junction
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Lists only reservoir junctions, through
                            ' enumJunctionTypes.NodeReservoir.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, enumJunctionTypes.NodeReservoir, False, 0, True, False, True, False)

                            'Select current first item
                            If (.cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0) Then
                                ' Selects the first reservoir when any exist.
                                .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                            End If
                        ' Second slot of the reservoir length layout.
                        Case 1
                            'operator label and combo box
                            .cLBL_Operator_SecondEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            ' Length units for the second slot.
                            LoadUnitsInControl(.cCMB_EventValueUnits_SecondEvent, LENGTH_UNITS)

                            'Second Junction
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' Lists reservoirs for the second slot.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, enumJunctionTypes.NodeReservoir, False, 0, True, False, True, False)

                            'Select current first item
                            If (.cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0) Then
                                ' Selects the first reservoir for the second slot when the list is
                                ' not empty.
                                .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                            End If
                    End Select
                ' Reservoir liquid volume uses the reservoir layout with VOLUME_UNITS.
                Case eventEnum.eventReservoirLiquidVolume
                    Select Case Index
                        ' First slot of the reservoir volume layout.
                        Case 0
                            'operator label and combo box
                            .cLBL_Operator_FirstEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            ' Volume units. A length unit saved from the gradeline event is looked
                            ' for in this list by the final step.
                            LoadUnitsInControl(.cCMB_EventValueUnits_FirstEvent, VOLUME_UNITS)

                            'First Junction
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Lists reservoir junctions for the first slot.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, enumJunctionTypes.NodeReservoir, False, 0, True, False, True, False)

                            'Select current first item
                            If (.cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0) Then
                                ' Selects the first reservoir when any exist.
                                .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                            End If
                        ' Second slot of the reservoir volume layout.
                        Case 1
                            'operator label and combo box
                            .cLBL_Operator_SecondEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            ' Volume units for the second slot.
                            LoadUnitsInControl(.cCMB_EventValueUnits_SecondEvent, VOLUME_UNITS)

                            'First Junction
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' Reservoir junctions for the second slot.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, enumJunctionTypes.NodeReservoir, False, 0, True, False, True, False)

                            'Select current first item
                            If (.cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0) Then
                                ' Selects the first reservoir for the second slot when the list is
                                ' not empty.
                                .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                            End If
                    End Select
                ' Reservoir surface pressure uses the reservoir layout with the same
                ' PRESSURE_UNITS list as the pipe pressure events.
                Case eventEnum.eventReservoirSurfacePressure
                    Select Case Index
                        ' First slot of the surface pressure layout.
                        Case 0
                            'operator label and combo box
                            .cLBL_Operator_FirstEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            ' Pressure units, so a pressure unit chosen for a pipe pressure event
                            ' can be reselected here.
                            LoadUnitsInControl(.cCMB_EventValueUnits_FirstEvent, PRESSURE_UNITS)

                            'First Junction
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Lists reservoir junctions for the first slot.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, enumJunctionTypes.NodeReservoir, False, 0, True, False, True, False)

                            'Select current first item
                            If (.cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0) Then
                                ' Selects the first reservoir when any exist.
                                .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                            End If
                        ' Second slot of the surface pressure layout.
                        Case 1
                            'operator label and combo box
                            .cLBL_Operator_SecondEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            ' Pressure units for the second slot.
                            LoadUnitsInControl(.cCMB_EventValueUnits_SecondEvent, PRESSURE_UNITS)

                            'First Junction
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' Reservoir junctions for the second slot.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, enumJunctionTypes.NodeReservoir, False, 0, True, False, True, False)

                            'Select current first item
                            If (.cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0) Then
                                ' Selects the first reservoir for the second slot when the list is
                                ' not empty.
                                .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                            End If
                    End Select
                ' Valve percent open events build one junction list from three junction type
                ' numbers loaded one after another.
                Case eventEnum.eventValvePercentOpen
                    Select Case Index
                        ' First slot of the percent open layout.
                        Case 0
                            'operator label and combo box
                            .cLBL_Operator_FirstEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            ' Percent units, shared with the pump speed event.
                            LoadUnitsInControl(.cCMB_EventValueUnits_FirstEvent, PERCENT_UNITS)

                            'First Junction
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Control valves are loaded first. This call passes True as the
                            ' seventh argument; the next two calls pass False there.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, enumJunctionTypes.ControlValve, False, 0, True, False, True, False)
                            ' Adds junctions of type number 8 to the same picker.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, 8, False, 0, True, False, False, False)
                            ' Adds junctions of type number 27 to the same picker, completing the
                            ' three-call sequence.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, 27, False, 0, True, False, False, False)

                            'Select current first item
                            If (.cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0) Then
                                ' Selects the first listed junction when any of the three loads
                                ' added an item.
                                .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                            End If
                        ' Second slot of the percent open layout.
                        Case 1
                            'operator label and combo box
                            .cLBL_Operator_SecondEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            ' Percent units for the second slot.
                            LoadUnitsInControl(.cCMB_EventValueUnits_SecondEvent, PERCENT_UNITS)

                            'First Junction
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' First of the three junction loads for the second slot, with True as
                            ' the seventh argument.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, enumJunctionTypes.ControlValve, False, 0, True, False, True, False)
                            ' Adds type number 8 with False as the seventh argument.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, 8, False, 0, True, False, False, False)
                            ' Adds type number 27 with False as the seventh argument.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, 27, False, 0, True, False, False, False)

                            'Select current first item
                            If (.cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0) Then
                                ' Selects the first junction for the second slot when the combined
                                ' list is not empty.
                                .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                            End If
                    End Select
                ' Valve Cv and Kv events show a value but no unit list. The junction picker is
                ' built from four junction types.
                Case eventEnum.eventValveCv, eventEnum.eventValveKv
                    Select Case Index
                        ' First slot of the Cv/Kv layout.
                        Case 0
                            'operator label and combo box
                            .cLBL_Operator_FirstEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            ' The unit combo is hidden explicitly and no unit list is loaded, so
                            ' it keeps whatever list it held before. The restore step below still
                            ' runs on it.
                            .cCMB_EventValueUnits_FirstEvent.Visible = False

                            'First Junction
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Type number 8 is loaded first and is the only call here with True as
                            ' the seventh argument.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, 8, False, 0, True, False, True, False)
                            ' Adds control valves to the same picker.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, enumJunctionTypes.ControlValve, False, 0, True, False, False, False)
                            ' Adds check valves.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, enumJunctionTypes.CheckValve, False, 0, True, False, False, False)
                            ' Adds relief valves, the last of the four loads.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, enumJunctionTypes.ReliefValve, False, 0, True, False, False, False)

                            'Select current first item
                            If (.cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0) Then
                                ' Selects the first listed junction when any were loaded.
                                .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                            End If
                        ' Second slot of the Cv/Kv layout.
                        Case 1
                            'operator label and combo box
                            .cLBL_Operator_SecondEvent.Visible = True
                            Call LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True

                            'value label, value and units
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            ' Hides the second slot's unit combo, again without loading units.
                            .cCMB_EventValueUnits_SecondEvent.Visible = False

                            'First Junction
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' Type number 8 first, with True as the seventh argument.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, 8, False, 0, True, False, True, False)
                            ' Adds control valves to the second slot's picker.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, enumJunctionTypes.ControlValve, False, 0, True, False, False, False)
                            ' Adds check valves to the second slot's picker.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, enumJunctionTypes.CheckValve, False, 0, True, False, False, False)
                            ' Adds relief valves to the second slot's picker.
                            Call LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, enumJunctionTypes.ReliefValve, False, 0, True, False, False, False)

                            'Select current first item
                            If (.cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0) Then
                                ' Selects the first junction for the second slot when the list is
                                ' not empty.
                                .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                            End If
                    End Select
            End Select

            ' Copies the unit text saved before the unit lists were reloaded. For an Index other
            ' than 0 or 1, this copy is Nothing.
            Dim CurUnit As String = CurrentUnit
            ' Receives the result of the restore call below.
            Dim ReturnError As Boolean
            ' Tries to reselect the saved unit in the slot's unit combo. For example, switching a
            ' first event from static to stagnation pressure reloads PRESSURE_UNITS, and "psia" is
            ' sought in the new list.
            Select Case Index
                Case 0
                    ' Runs after every branch above, including the valve state and Cv/Kv branches,
                    ' where the unit combo was not reloaded or is hidden.
                    ReturnError = Change_ComboBox_ListIndex(.cCMB_EventValueUnits_FirstEvent, CurUnit, False, False, False)
                Case 1
                    ' Same restore for the second slot's unit combo, using the text saved from
                    ' that combo at the start.
                    ReturnError = Change_ComboBox_ListIndex(.cCMB_EventValueUnits_SecondEvent, CurUnit, False, False, False)
            End Select

        End With

    End Sub

End Module
