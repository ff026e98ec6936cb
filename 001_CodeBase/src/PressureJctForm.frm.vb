' Edits a known-pressure junction: Transfer_PressureJct_Data reads the controls back into
' FormJctObj and its JPresKnown part, and then passes on the optimization, transient and
' design-alert data. Event handlers keep several things consistent while the user types: the tab
' markers, the paired event and transient-data tabs, the pipe loss-factor grid and the two
' transient tables. JctObj(0) is a scratch junction shared by the cost and same-as dialogs.
' PreviousType remembers the last transient start mode, and LoadFlag silences CMB_SameAs while
' controls are reloaded. Option Compare Text makes every string comparison here case-insensitive,
' so the "Parent Junction Data" test matches any casing.
Option Compare Text
Partial Friend Class PressureJctForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iCommonJunctionTransientform

    ' InitialPressureType of a junction whose initial pressure is the known pressure entered
    ' (1, the pressure option; 0 is head).
    Private Enum InitialPressureTypeEnum
        ''' <summary>
        ''' Only the known-pressure value is used; both branches of the pressure transfer store it,
        ''' whether or not a pressure was entered.
        ''' </summary>
        initpressureknown = 1
    End Enum

    ''' <summary>
    ''' Writes every control on the form into FormJctObj, so the caller should run it before reading
    ''' or copying the junction; CopyOtherJct calls it before filling its buffer so that no unsaved
    ''' entry is lost.
    ''' </summary>
    Private Sub Transfer_PressureJct_Data()

        ' In EXE mode any statement that raises an error is skipped and the transfer carries on
        ' with the next one; in other modes the error reaches the caller.
        If GlobalMod.EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim TempJunctionString As String
        Dim waveDataSource As datasourceEnum
        Dim JIndx As Integer
        Dim reportString As String
        Dim Node As AFTListItem

        Call XferCommonJctData(Me)               'GENERIC Common Junction TRANSFER ROUTINE.

        Dim JTmp As CJctPressureKnown

        ' The pressure-specific fields below are set on JTmp, taken from FormJctObj.JPresKnown,
        ' and the custom-type step later reads them back through FormJctObj.JPresKnown.
        JTmp = FormJctObj.JPresKnown
        ' A blank fluid combo is stored as the name "None", not as an empty string.
        If Len(CMB_Fluid.Text) > 0 Then
            JTmp.FluidName = CMB_Fluid.Text
        Else
            JTmp.FluidName = "None"
        End If
        ' The entered pressure is also written as the junction's initial pressure, with the same
        ' units. A blank box gives 0 with units "None" in both places.
        If Len(TXT_Pressure.Text) > 0 Then
            JTmp.Pressure = CSingle(TXT_Pressure.Text, False, False) 'save in PSIA
            JTmp.PressureUnits = CMB_PressureUnits.Text

            FormJctObj.InitialPressureType = InitialPressureTypeEnum.initpressureknown
            FormJctObj.InitialPressure = CSingle(TXT_Pressure.Text, False, False)
            FormJctObj.InitialPressureUnits = CMB_PressureUnits.Text

        Else
            JTmp.Pressure = 0
            JTmp.PressureUnits = "None"
            FormJctObj.InitialPressureType = InitialPressureTypeEnum.initpressureknown
            FormJctObj.InitialPressure = 0
            FormJctObj.InitialPressureUnits = "None"
        End If

        ' A blank temperature is saved as 0 with units "None", the same rule used for pressure and
        ' restricted area.
        If Len(TXT_Temperature.Text) > 0 Then
            JTmp.Temperature = CSingle(TXT_Temperature.Text, False, False) 'save in DegR
            JTmp.TemperatureUnits = CMB_TemperatureUnits.Text
        Else
            JTmp.Temperature = 0
            JTmp.TemperatureUnits = "None"
        End If

        'Temperature Balancing Option
        If CHK_BalanceEnergy.CheckState = System.Windows.Forms.CheckState.Checked Then
            JTmp.BalanceEnergy = True
        Else
            JTmp.BalanceEnergy = False
        End If

        'Concentration Balancing Option
        If CHK_BalanceConcentration.CheckState = System.Windows.Forms.CheckState.Checked Then
            JTmp.BalanceConcentration = True
        Else
            JTmp.BalanceConcentration = False
        End If

        ' The stagnation setting comes from whichever option is chosen in the pressure frame.
        JTmp.Stagnation = GetOption(FRM_Pressure, -1)


        ' A blank restricted area (CdA) gives 0 with units "None"; otherwise the text and its unit
        ' combo are saved together.
        If Len(TXT_CdA.Text) > 0 Then
            JTmp.RestrictedArea = CSingle(TXT_CdA.Text, False, False)
            JTmp.RestrictedAreaUnits = CMB_CdAUnits.Text
        Else
            JTmp.RestrictedArea = 0
            JTmp.RestrictedAreaUnits = "None"
        End If

        ' Setting Col and Row first makes .Text read cell (1,0), the label cell of the first pipe
        ' row.
        GRD_PipeData.Col = 0
        GRD_PipeData.Row = 1
        ' Loss factors are copied only when the first pipe row is labelled. An empty grid, or a
        ' first row showing "0", leaves the stored K values as they were.
        If Len(GRD_PipeData.Text) = 0 Or GRD_PipeData.Text = "0" Then
            'Do nothing.......

        Else
            'Save KIns.....
            'save KOuts...
            For JIndx = 1 To GRD_PipeData.Rows - 1
                ' Grid row JIndx maps to K_In(JIndx), so row 1 fills index 1. Column 2 holds the
                ' inlet factor and column 3 the outlet factor, the two columns that
                ' GRD_PipeData_ValidateEdit keeps non-negative.
                JTmp.K_In(JIndx) = CSingle(GRD_PipeData.TextMatrix(JIndx, 2), False, False)
            Next JIndx

            For JIndx = 1 To GRD_PipeData.Rows - 1
                JTmp.K_Out(JIndx) = CSingle(GRD_PipeData.TextMatrix(JIndx, 3), False, False)
            Next JIndx
        End If

        ' Only the local variable is released; later steps reach the data through
        ' FormJctObj.JPresKnown.
        JTmp = Nothing

        ' Optimization and transient data are transferred after the pressure fields, so the
        ' custom-type check below sees a fully updated junction.
        Call TransferOptimizationData()

        'Transfer Transient Data
        TransferTransientData()


        'Build Custom Junction Type Definition string if required.
        If Not EmptyString(FormJctObj.CustomName) Then
            ' Custom-type logic runs only for a junction that has a custom name. The type data
            ' string built here is fed into the scenario report string that follows.
            TempJunctionString = FormJctObj.JPresKnown.BuildJctTypeData(True)

            reportString = FormJctObj.JPresKnown.BuildJctTypeScenarioData(3, _
                                                                          2, _
                                                                          TempJunctionString, _
                                                                          0, _
                                                                          2, _
                                                                          OriginalCustomData, _
                                                                          0, _
                                                                          0, _
                                                                          waveDataSource, _
                                                                          "", _
                                                                          -1, _
                                                                          0, _
                                                                          0, _
                                                                          0)


            'Remove all Non Custom data from the report string.
            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
                ' Outside the custom-junction editing mode, the report keeps only the fields that
                ' differ from the custom definition.
                reportString = FormJctObj.JPresKnown.RemoveNonCustomData(reportString)
            End If

            ' If any field of the report is still non-null, the junction no longer matches its
            ' custom type and is turned into an ordinary junction.
            If Not AreAllFieldsNull(reportString, 1) Then
                FormJctObj.CustomName = "None" 'Make the object non custom.
            End If
        End If

        'Design Alerts
        With FormJctObj
            ' The stored alert list is rebuilt from scratch. Each checked list item adds one alert
            ' by its Value, so an unchecked item drops out.
            .ClearAllDesignAlerts()
            For Each Node In LST_DesignAlerts.CheckedItems
                .AddDesignAlert(Node.Value, 2, objtypesEnum.objtypeJct)
            Next
        End With

    End Sub

    'Description:  Ensures that the Design Alerts Tab header shows an image next to it
    '              if any Design Alerts are selected.
    Private Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
        ' When called from ItemCheck, ChangingItem lets the count include the pending check state;
        ' every other caller passes nothing and counts the list as it stands.
        Dim NumChecked As Integer = CheckedCountAfter(LST_DesignAlerts, ChangingItem)

        With TAB_DesignAlerts
            ' The tab text is trimmed each time so that repeated calls don't let spaces build up.
            .Text = Trim(TAB_DesignAlerts.Text)

            If NumChecked > 0 Then
                ' Image 3 marks the tab while at least one alert is checked; -1 removes the image
                ' once the count drops to 0.
                .ImageIndex = 3
            Else
                .ImageIndex = -1
            End If
        End With

    End Sub

    ''' <summary>
    ''' Copies the current cell's value down its whole column. For example, with the cursor on row
    ''' 3, column 2 showing "1.5", every pipe row 1 to Rows-1 gets "1.5" in column 2.
    ''' </summary>
    Private Sub BTN_MakePipesSame_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_MakePipesSame.Click
        Dim JndxPipeData As Integer
        Dim NewValue As String

        With GRD_PipeData
            ' Columns 0 and 1 are read-only labels (BeforeEdit cancels them too), so they are
            ' never copied.
            If .Col < 2 Then Exit Sub

            'The new value is the one in the current cell.......
            NewValue = .TextMatrix(.Row, .Col)

            'Now.....from row 1 to last, 
            For JndxPipeData = 1 To .Rows - 1
                .TextMatrix(JndxPipeData, .Col) = NewValue
            Next JndxPipeData
        End With


    End Sub

    ''' <summary>
    ''' Any selection in this list is cleared at once, so it only displays its items; an empty list
    ''' is left alone.
    ''' </summary>
    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            If .AFTList.Count > 0 Then
                .SelectedIndex = -1
            End If
        End With
    End Sub

    ''' <summary>
    ''' The status list is refreshed only while its tab is showing, but all three tab markers are
    ''' rechecked on every tab change.
    ''' </summary>
    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged


        If TAB_Status.IsSelected = True Then
            UpdateStatusList()
        End If

        CheckTransientOnTab()

        CheckOptionalDataOnTab()

        CheckDesignAlertsOnTab()
    End Sub

    Private Sub CMB_EventParameter_FirstEvent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_FirstEvent.SelectedIndexChanged

        With CMB_EventParameter_FirstEvent
            ' Setting SelectedIndex to -1 also raises this event; the guard stops an unselected
            ' combo from loading fields. The last argument, 0, loads the first event's frame.
            If .SelectedIndex >= 0 Then
                LoadFieldsforEvent(CType(CMB_EventParameter_FirstEvent.AFTListSelectedValue(), eventEnum), FRM_EventTab_FirstEvent, Me, 0)
            End If

        End With

    End Sub

    Private Sub CMB_EventParameter_SecondEvent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_SecondEvent.SelectedIndexChanged

        With CMB_EventParameter_SecondEvent
            If .SelectedIndex >= 0 Then
                ' Same as the first event handler, but it fills the second event frame and passes
                ' index 1.
                LoadFieldsforEvent(CType(CMB_EventParameter_SecondEvent.AFTListSelectedValue(), eventEnum), FRM_EventTab_SecondEvent, Me, 1)
            End If
        End With

    End Sub

    Private Sub TAB_FirstEvent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_Event_FirstEvent.Click
    End Sub


    Private Sub TAB_SecondEvent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_Event_SecondEvent.Click
    End Sub


    Private Sub TAB_FirstTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData_FirstTransient.Click
    End Sub


    Private Sub TAB_SecondTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData_SecondTransient.Click
    End Sub


    Private Sub BTN_EditTransGrid_FirstTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_FirstTransient.Click
        ' Opens the grid edit menu just below the button, offset by the button's height.
        mEditGrid.Show(CType(sender, System.Windows.Forms.Control), 0, CType(sender, System.Windows.Forms.Button).Height)
    End Sub

    Private Sub BTN_EditTransGrid_SecondTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_SecondTransient.Click
        mEditGrid.Show(CType(sender, System.Windows.Forms.Control), 0, CType(sender, System.Windows.Forms.Button).Height)
    End Sub

    ''' <summary>
    ''' Applies a paste, clear, import, copy or add-time action to whichever transient table is
    ''' showing. The wait cursor is restored at the end for every item.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked

        Dim gridid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        Cursor = System.Windows.Forms.Cursors.WaitCursor

        'Determine which grid to use...

        If Not GRD_TransientData_FirstTransient.Visible Then
            gridid = GRD_TransientData_SecondTransient
        Else
            gridid = GRD_TransientData_FirstTransient
        End If

        mEditGrid.Hide()

        Select Case e.ClickedItem.Name
            Case mPaste.Name
                'Paste the multipliers into the multiplier column of the table
                Call SpecWindowPasteMultipliers(gridid)
            Case mClear.Name
                ' Clearing also wipes the header row, so the headers are reloaded at once.
                gridid.Clear(CType(1, C1.Win.C1FlexGrid.ClearFlags))
                Call LoadTransientGridHeaders()
            Case mImport.Name
                Call SpecWindowImportMultipliers(gridid, 0)
            Case mCopy.Name

                Call SpecWindowCopyMultipliers(gridid, False, False)
            Case mAddTime.Name
                Call SpecWindowAddTimeOffset(gridid, Me)
        End Select

        Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub PIC_TransientButtonImage_FirstTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PIC_TransientButtonImage_FirstTransient.Click
        ' Clicking the button image acts exactly like clicking the button it sits on, so the menu
        ' appears under the button rather than under the picture.
        BTN_EditTransGrid_FirstTransient_Click(BTN_EditTransGrid_FirstTransient, New System.EventArgs())
    End Sub

    Private Sub PIC_TransientButtonImage_SecondTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PIC_TransientButtonImage_SecondTransient.Click
        BTN_EditTransGrid_SecondTransient_Click(BTN_EditTransGrid_SecondTransient, New System.EventArgs())
    End Sub

    Private Sub GRD_TransientData_FirstTransient_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.BeforeEdit
        'Prevent editing in the time and relative time columns.
        If e.Col < 1 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.BeforeEdit
        'Prevent editing in the time and relative time columns.
        If e.Col < 1 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_FirstTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_FirstTransient.ValidateEdit
        Dim msgstr As String

        With GRD_TransientData_FirstTransient
            ' A blank cell is accepted and stays blank, unlike the pipe grid, which turns blank
            ' into "0". Non-numeric text is refused and the editor stays open.
            If Len(.EditText) = 0 Then
                'Keep the update.
            ElseIf IsNumeric(.EditText) = False Then
                msgstr = "Only real numbers are allowed."
                msgstr = msgstr & " Please enter a new value."
                MsgBox(msgstr, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, GlobalMod.AFTAppName)
                e.Cancel = True
                Exit Sub
            End If

            e.Cancel = False
        End With
    End Sub

    Private Sub GRD_TransientData_SecondTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_SecondTransient.ValidateEdit
        Dim msgstr As String

        With GRD_TransientData_SecondTransient
            ' Same rules as the first transient table: blank is kept, and non-numeric text is
            ' refused with a message.
            If Len(.EditText) = 0 Then
                'Keep the update.
            ElseIf IsNumeric(.EditText) = False Then
                msgstr = "Only real numbers are allowed."
                msgstr = msgstr & " Please enter a new value."
                MsgBox(msgstr, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, GlobalMod.AFTAppName)
                e.Cancel = True
                Exit Sub
            End If

            e.Cancel = False
        End With
    End Sub

    Private Sub BTN_ShowGraph_FirstTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_FirstTransient.Click
        ' The argument picks the table to graph: 0 for the first transient, 1 for the second.
        UpdateTransGraph(0)
    End Sub

    Private Sub BTN_ShowGraph_SecondTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_SecondTransient.Click
        UpdateTransGraph(1)
    End Sub

    Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged
        ' Switching between absolute and relative time changes the column headers, so they are
        ' rebuilt for both options.
        Call LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged
        Call LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged

        ' The cost list and its button are enabled only when the cost data type is monetary, even
        ' though costs are included.
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True

        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If

        ' The sizing tab marker is refreshed from the option chosen in the sizing frame after each
        ' change of cost option.
        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)


    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True

        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If

        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)


    End Sub

    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        ' With costs excluded, the cost controls are disabled whatever the cost data type is.
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False

        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)

    End Sub

    Private Sub OPT_Stagnation_Stagnation_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Stagnation_Stagnation.CheckedChanged
        ' Both stagnation options refresh the static-property message and the transient headers,
        ' which follow the pressure type.
        SetStaticPropMessage()
        LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_Stagnation_Static_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Stagnation_Static.CheckedChanged
        SetStaticPropMessage()
        LoadTransientGridHeaders()
    End Sub

    ''' <summary>
    ''' PreviousType records the last start mode: 0 for time, 1 for single event, 3 for either dual
    ''' mode. Only frames that the previous mode lacked are reset. From time (0) both event frames
    ''' are cleared and reloaded; from single (1) only the second is, so first-event entries
    ''' survive.
    ''' </summary>
    Private Sub OPT_StartTransient_DualCyclic_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualCyclic.CheckedChanged

        ' Switching between the two dual modes skips all layout work, since both use the same
        ' tabs.
        If Not PreviousType = 3 Then

            'Hide all the unused frames (Event 1 but not time)
            If PreviousType = 0 Then
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If

            If PreviousType <= 1 Then
                HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If

            'Unhide all the frames that are needed for this transient
            TAB_Event_FirstEvent.TabVisible = True
            'Event must be selected to display a vertical scrollbar.
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True

            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"
            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"

            'Transient must be selected even with 1c transient.
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient

            TAB_Event.Visible = True
        End If

        PreviousType = 3

        If HighlightOn Then
            ' Highlighting is toggled twice so that it is redrawn against the tabs that are now
            ' visible.
            Call ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>
    ''' Same layout as dual-cyclic: coming from time or single, the missing event frames are reset
    ''' and both event and transient tabs are shown with "First" and "Second" titles.
    ''' </summary>
    Private Sub OPT_StartTransient_DualSequential_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualSequential.CheckedChanged


        If Not PreviousType = 3 Then
            'This routine adds a second transient data table to the spec.
            'Hide all the unused frames (Event 1 but not time)
            If PreviousType = 0 Then
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If

            If PreviousType <= 1 Then
                HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If

            'Unhide all the frames that are needed for this transient
            TAB_Event_FirstEvent.TabVisible = True
            'Event must be selected to display a vertical scrollbar.
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True
            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"
            'Transient must be selected even with 1c transient.
            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"

            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient

            TAB_Event.Visible = True
        End If
        PreviousType = 3

        If HighlightOn Then
            Call ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' Drops to one event and one transient table. The first event frame is reset only when coming
    ''' from time mode, so moving down from a dual mode keeps the first event's entries.
    ''' </summary>
    Private Sub OPT_StartTransient_Single_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Single.CheckedChanged

        If Not PreviousType = 1 Then
            'This routine removes the second transient data table from the spec.

            'Hide all the unused frames (Event 1 but not time)
            If PreviousType = 0 Then
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If

            'Unhide all the frames that are needed for this transient
            TAB_Event_FirstEvent.TabVisible = True
            'Event must be selected to display a vertical scrollbar.
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            ' The second event and second transient tabs are only hidden, not cleared, so their
            ' contents remain in their controls.
            TAB_Event_SecondEvent.TabVisible = False
            TAB_TransientData_SecondTransient.TabVisible = False
            TAB_TransientData_FirstTransient.Text = "Transient"
            TAB_Event_FirstEvent.Text = "Event"

            TAB_Event.Visible = True
        End If

        PreviousType = 1

        If HighlightOn Then
            Call ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>
    ''' Time mode has no events, so the whole event tab control is hidden, along with the second
    ''' table; the event frames themselves are not cleared.
    ''' </summary>
    Private Sub OPT_StartTransient_Time_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Time.CheckedChanged

        TAB_Event.Visible = False
        TAB_TransientData_SecondTransient.TabVisible = False
        TAB_TransientData_FirstTransient.Text = "Transient"
        ' Setting 0 here makes the next switch to an event mode reset the first event frame.
        PreviousType = 0

        If HighlightOn Then
            Call ToggleHighlightTwice()
        End If

    End Sub


    Private Sub PressureJctForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call SetFonts(Me)
    End Sub

    Private Sub GRD_TransientData_FirstTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_FirstTransient.BeforeMouseDown
        ' A right-click opens the grid edit menu at the cursor, and cancelling stops the grid from
        ' handling that mouse-down itself.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then

            mEditGrid.Show(CType(sender, System.Windows.Forms.Control), e.X, e.Y)
            e.Cancel = True

        End If
    End Sub

    Private Sub GRD_TransientData_FirstTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.SetupEditor
        ' Gives the cell editor the same menu, so a right-click works while a cell is being edited
        ' too.
        GRD_TransientData_FirstTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub GRD_TransientData_SecondTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_SecondTransient.BeforeMouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then

            mEditGrid.Show(CType(sender, System.Windows.Forms.Control), e.X, e.Y)
            e.Cancel = True

        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.SetupEditor
        GRD_TransientData_SecondTransient.Editor.ContextMenuStrip = mEditGrid

    End Sub

    ''' <summary>
    ''' Keeps the two tab controls paired: the second event shows the second transient table, and
    ''' any other selection falls back to the first.
    ''' </summary>
    Private Sub TAB_Event_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_Event.Click
        If TAB_Event_FirstEvent.IsSelected Then
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        ElseIf TAB_Event_SecondEvent.IsSelected Then
            TAB_TransientData.SelectedTab = TAB_TransientData_SecondTransient
        Else
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        End If

    End Sub

    ''' <summary>
    ''' The reverse pairing of TAB_Event_Click, so whichever tab control the user clicks, the other
    ''' follows it.
    ''' </summary>
    Private Sub TAB_TransientData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData.Click
        If TAB_TransientData_FirstTransient.IsSelected Then
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        ElseIf TAB_TransientData_SecondTransient.IsSelected Then
            TAB_Event.SelectedTab = TAB_Event_SecondEvent
        Else
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If

    End Sub
    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        ' Exits on a negative index, which names no list item.
        If e.Index < 0 Then Exit Sub

        Dim DAID As Integer    'Local copy of selected DA ID from SetID
        Dim DAIndex As Integer 'Local copy of the selected DA's index into the 1-...(numdefined) list stored in the junction.
        Dim DAused As Boolean  'Local copy of check selection. True means UseDA, False means NotUseDA

        'Get the new selection made in the check list box and update the DA's usage. 
        DAID = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value
        ' The usage is written straight into JctObj(CurrentJctIndex), not into FormJctObj; an
        ' alert ID with no index (0 or below) is skipped.
        DAused = CBool(e.NewValue)
        DAIndex = DesignAlertMgr.GetDAIndexFromSetID(DAID)
        If DAIndex > 0 Then
            JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DAIndex, DAused)
        End If

        ' ItemCheck is raised before the new state is applied, so the tab marker counts it from e.
        Call CheckDesignAlertsOnTab(e)
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        ' Changing the selection also rechecks the marker, counting the checked items as they
        ' stand.
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        ' The three buttons pass modes -1, 0 and 1 for all, none and invert; the marker is then
        ' counted after the list has changed.
        Call ListSelect(-1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub
    Private Sub BTN_DANone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        Call ListSelect(0, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()

    End Sub

    Private Sub BTN_DAInvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
        Call ListSelect(1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()

    End Sub

    Private Sub BTN_DAManager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
        Dim DASetupFrm As New DesignAlertMgrFrm
        Dim i As Integer

        DASetupFrm.HideObjectList = True
        ' The manager runs modally, so the list is refilled only after it closes and any alert
        ' changes made there are included.
        Call DASetupFrm.ShowDialog(Me)

        'Update the design alerts that are checkboxes in this form.
        Call DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)

        ' Refilling clears the checks, so they are restored from the junction's saved alerts. A
        ' form with index 0 has no saved junction, and its list is left unchecked.
        If CurrentJctIndex > 0 Then
            ' DAID here is a position in the junction's list, starting at 1, not an alert ID; the
            ' ID comes from DesignAlertSetID. An ID no longer in the list gives a negative index and
            ' is skipped.
            For DAID As Integer = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                i = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(DAID))
                If i >= 0 Then
                    LST_DesignAlerts.SetItemChecked(i, True)
                End If
            Next DAID
        End If

        Call CheckDesignAlertsOnTab()

    End Sub

    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
        Dim MgrFrm As CostApplyMgrForm
        Dim Result As System.Windows.Forms.DialogResult
        ' JctObj(0) is the cost window's working slot; the form data goes back only on OK.
        If CurrentJctIndex > 0 Then
            ' The slot is rebuilt as a fresh junction of the same type, then loaded from the form
            ' with copy mode 9. When CurrentJctIndex is 0 the slot is used as it stands.
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If
        MgrFrm = New CostApplyMgrForm
        ' Setting up with index 0 points the cost window at the scratch slot.
        MgrFrm.SetupForm(objtypesEnum.objtypeJct, 0)
        Result = MgrFrm.ShowDialog(Me)
        If Result = Windows.Forms.DialogResult.OK Then
            ' On OK the cost data comes back with the same copy mode 9 and the cost list is
            ' redrawn; Cancel leaves FormJctObj untouched.
            FormJctObj.CopyMeFrom(JctObj(0), 9)
            Call FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End If
        MgrFrm.Dispose()
    End Sub

    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub

    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        ' Clearing the notes also clears the notes tab marker, through the same check that runs
        ' when the notes box loses focus.
        TXT_Notes.Text = ""
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        ' The size label and combo are enabled only while the default-size box is unchecked.
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled
        If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            Try
                ' On unchecking, the combo starts at the workspace's default icon size. An
                ' exception, for example an index the combo can't take, is swallowed and the
                ' selection stays as it was.
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub CMB_PressureUnits_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_PressureUnits.Leave
        ' The transient grid header shows the pressure units.
        If Not CMB_PressureUnits.SelectedIndex < 0 Then
            Call LoadTransientGridHeaders()
        End If
    End Sub

    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        Dim NewJctIndex, NewJctNum As Integer
        Dim JctName As String
        If EXE_Mode Then On Error Resume Next

        ' LoadFlag is True while CopyOtherJct reloads the controls, so changes made by the reload
        ' don't start a second copy.
        If LoadFlag Then Exit Sub

        JctName = CMB_SameAs.Text
        If Len(JctName) = 0 Then Exit Sub

        ' The parent entry is recognised only when the text matches and it is the first item, so a
        ' junction that happens to share that name is still copied as an ordinary junction.
        If JctName = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
            NewJctIndex = CMB_SameAs.AFTListSelectedValue()
            CopyOtherJct(NewJctIndex, 0, True)
        Else
            NewJctIndex = CMB_SameAs.AFTListSelectedValue()
            NewJctNum = JctObj(NewJctIndex).Number
            ' Choosing the junction being edited does nothing.
            If NewJctIndex = CurrentJctIndex Then Exit Sub
            CopyOtherJct(NewJctIndex, NewJctNum, False)
        End If

        ' The combo is reset so that the same entry can be chosen again. The event this raises
        ' sees empty text and exits at the length check.
        CMB_SameAs.SelectedIndex = -1

        If HighlightOn = -1 Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Copies data from another junction, or from the parent, through the same-as dialog using
    ''' JctObj(0) as a buffer. The form changes only if the dialog isn't cancelled.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
        Dim SameAsForm As PipeSameAsForm

        If EXE_Mode Then On Error Resume Next

        ' Index 0 is the buffer itself, so it can never be a copy source; copying parent data also
        ' needs a saved junction.
        If OtherJctIndex = 0 Then Exit Sub
        If CopyParentData = True And CurrentJctIndex = 0 Then Exit Sub

        ' The buffer is rebuilt for a saved junction, or when it is empty; otherwise the existing
        ' slot is reused.
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
        End If

        ' The entries made so far are kept by copying them into the buffer first.
        Call Transfer_PressureJct_Data()
        ' Copy mode 5 is used both into and out of the buffer, so exactly the same set of fields
        ' travels each way.
        JctObj(0).CopyMeFrom(FormJctObj, 5)

        SameAsForm = New PipeSameAsForm
        With SameAsForm
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            ' Parent copies also give the dialog the junction type, and open its parent variant.
            If CopyParentData = True Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If
            ' On cancel the buffer is freed for a saved junction and the form keeps the values
            ' transferred above.
            If .Cancelled = True Then
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                Exit Sub
            End If
        End With

        FormJctObj.CopyMeFrom(JctObj(0), 5)
        LoadFlag = True
        ' LoadFlag is set around the reload so that CMB_SameAs ignores the change events the
        ' reload raises.
        Call Load_PressureJctData()
        LoadFlag = False
        If CurrentJctIndex > 0 Then JctObj(0) = Nothing
        If HighlightOn = True Then Call ToggleHighlightTwice()
    End Sub

    Private Sub GRD_PipeData_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeData.AfterEdit
        ' Both edit events reset the focus cell to (0,0), whether the edit was finished or
        ' refused.
        RowOnFocus = 0
        ColOnFocus = 0
    End Sub

    Private Sub GRD_PipeData_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeData.BeforeEdit
        ' Columns 0 and 1 hold labels, so editing is allowed only from column 2, the loss factors.
        If e.Col < 2 Then
            ColOnFocus = 0
            RowOnFocus = 0
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_PipeData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_PipeData.DoubleClick
        Dim PipeIndex As Integer
        ' Jumping to a pipe needs a saved junction; index 0 exits.
        If CurrentJctIndex = 0 Then Exit Sub
        ' The double-click counts only when GridLeftShow is not beyond the width of the first
        ' column.
        If GridLeftShow <= GRD_PipeData.ColWidth(0) Then
            With GRD_PipeData
                PipeIndex = .RowData(.Row)
            End With
            ' RowData holds the pipe tag; 0 marks a row without a pipe.
            If PipeIndex <> 0 Then
                ' The tag from RowData is turned into a pipe index, then the jump runs through the
                ' Jump button's own click handler.
                JumpToPipeIndex = PipeIndexFromTag(PipeIndex)
                BTN_Jump_Click(BTN_Jump, New System.EventArgs())
            End If
        End If
    End Sub

    Private Sub GRD_PipeData_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_PipeData.KeyDownEdit

    End Sub

    Private Sub GRD_PipeData_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseDown
        With e
            If .Button = Windows.Forms.MouseButtons.Right Then
                Try
                    ' Pipe tooltips appear for a right-click in the first column below the header.
                    If .X < GRD_PipeData.ColWidth(0) And .Y > GRD_PipeData.RowHeight(0) And CurrentJctIndex > 0 Then
                        Call globalToolTipShow(objtypesEnum.objtypePipe, GridPipeNumber(GRD_PipeData, .Y), GRD_PipeData, PopUpConstants.popupSelectData, False)
                    End If
                Catch ex As Exception
                End Try
            End If
        End With
    End Sub

    Private Sub GRD_PipeData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseUp
        If EXE_Mode Then On Error Resume Next
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Releasing the right button hides the tooltip that MouseDown showed, so it stays up
            ' only while the button is held.
            globalToolTip.Hide()
        End If
    End Sub

    Private Sub GRD_PipeData_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_PipeData.ValidateEdit
        Dim MsgStr As String
        With GRD_PipeData
            ' A blank loss factor is stored as "0".
            If Len(.EditText) = 0 Then
                .EditText = "0"
            Else
                If Not IsNumeric(.EditText) Then
                    MsgStr = "Only real numbers are allowed for loss factors."
                    MsgStr = MsgStr & " Please enter a new loss factor."
                    MsgBox(MsgStr, MsgBoxStyle.Exclamation, AFTAppName)
                    e.Cancel = True
                    Exit Sub
                ElseIf (CSingle(.EditText) < 0! And (e.Col = 2 Or e.Col = 3)) Then
                    MsgStr = "Loss factors cannot be negative."
                    MsgStr = MsgStr & " Please enter a new loss factor."
                    MsgBox(MsgStr, MsgBoxStyle.Exclamation, AFTAppName)
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            e.Cancel = False
        End With
    End Sub

End Class
