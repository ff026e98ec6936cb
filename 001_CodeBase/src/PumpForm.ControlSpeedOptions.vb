' Event handlers for a pump editing form's speed, control type, transient data, event, pump curve
' graph, cost, optimization and connected pipe controls. Most of them switch controls on or off,
' reload unit combos or transient grid headers, and hand the real work to form helpers. They share
' some form state: FormJctObj.JPump.CurrentConfig decides which pump configuration receives graph
' axis limits, LoadFlag holds back defaults, focus changes and reloads while it is set, and
' HighlightOn causes ToggleHighlightTwice to run after enablement changes. Paired "First"/"Second"
' handlers are the same code and differ only in which grid, tab or index (0 or 1) they pass on.
Option Compare Text

#Region "Imports"
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Ribbon
Imports C1.Win.C1Command
Imports C1.Win.C1Chart
Imports C1.Win.C1Chart.Classic
Imports C1.C1Report
#End Region

Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form

#Region "Form Control Variables"

#End Region

    '------------------------------------------------------------------------------------------
    ' Speed options of FRM_Speed, the Tag values of OPT_Speed_Fixed and OPT_Speed_Variable.
    Private Enum pumpspeedEnum
        pumpspeedFixed = 0
        pumpspeedVariable = 1
    End Enum

    ''' <summary>
    ''' Sets or clears the marker image on the variable speed tab. With fixed speed, any non-empty
    ''' speed other than "100" shows image 11. For example "80" gives 11, while "100" or an empty
    ''' box gives -1. Under Option Compare Text this is a string comparison, so "100.0" does not
    ''' match "100" and still shows the marker. Variable speed always shows image 11, and any other
    ''' result leaves ImageIndex as it was.
    ''' </summary>
    Private Sub CheckVariableSpeedOnTab()
        With Me.TAB_VariableSpeed
            .Text = Trim(Me.TAB_VariableSpeed.Text)
            ' GetOption is given -1 as its default. A result that matches neither enum value falls
            ' through the Select Case, and the image is left unchanged.
            Select Case GetOption(Me.FRM_Speed, -1)
                Case pumpspeedEnum.pumpspeedFixed
                    If Len(Me.TXT_Speed.Text) > 0 And _
                                Me.TXT_Speed.Text <> "100" Then
                        .ImageIndex = 11
                    Else
                        .ImageIndex = -1
                    End If
                Case pumpspeedEnum.pumpspeedVariable
                    .ImageIndex = 11
            End Select
        End With
    End Sub

    Private Sub TXT_NumAngleIncr_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_NumAngleIncr.Leave
        ' The headers are rebuilt only for a positive increment count, so a zero, negative or
        ' empty entry keeps the existing headers.
        If CSingle(Me.TXT_NumAngleIncr.Text, False, False) > 0 Then
            Call LoadTransientGridHeaders()
        End If
    End Sub

    ''' <summary>
    ''' This refuses edits in column 0, so only columns 1 and up of the first transient grid can be
    ''' typed into.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.BeforeEdit
        If e.Col < 1 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.BeforeEdit
        If e.Col < 1 Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' An empty entry is accepted and clears the cell. Text that IsNumeric accepts, such as "12.5"
    ''' or "-3", passes. Anything else, such as "abc", shows a message and sets e.Cancel to reject
    ''' the edit.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_FirstTransient.ValidateEdit
        Dim sMsg As String
        With Me.GRD_TransientData_FirstTransient
            ' The empty branch has no body, so blank text skips the numeric check and falls
            ' through to e.Cancel = False.
            If Len(.EditText) = 0 Then
            ElseIf Not IsNumeric(.EditText) Then
                sMsg = "Only real numbers are allowed."
                sMsg = sMsg & " Please enter a new value."
                MsgBox(sMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                e.Cancel = True
                Exit Sub
            End If

            e.Cancel = False
        End With
    End Sub

    ''' <summary>
    ''' Same validation as the first transient grid, applied to the second grid's edit text.
    ''' </summary>
    Private Sub GRD_TransientData_SecondTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_SecondTransient.ValidateEdit

        Dim sMsg As String
        With Me.GRD_TransientData_SecondTransient
            If Len(.EditText) = 0 Then
            ElseIf Not IsNumeric(.EditText) Then
                sMsg = "Only real numbers are allowed."
                sMsg = sMsg & " Please enter a new value."
                MsgBox(sMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                e.Cancel = True
                Exit Sub
            End If

            e.Cancel = False
        End With

    End Sub

    ' The complete and friction database transient models. No pump transient model of this
    ' program is one (the model list holds 0 to 7), so these are values no pump takes.
    Private Const TransientCompleteDatabaseModel As Integer = -2
    Private Const TransientFrictionDatabaseModel As Integer = -3

    Private Sub BTN_EditTransGrid_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_FirstTransient.Click
        ' The add-time item is offered only for the two database transient models, and never on
        ' the "Four Quadrant Data" tab. Under Option Compare Text, the tab caption is compared
        ' case-insensitively. This program's pump transient models (LoadTransientModel, 0 to 7)
        ' include no database model, so the item stays hidden here.
        If (Me.CMB_TransientModel.AFTListSelectedValue = TransientCompleteDatabaseModel Or Me.CMB_TransientModel.AFTListSelectedValue = TransientFrictionDatabaseModel) And _
                        Me.TAB_TransientData_FirstTransient.Text <> "Four Quadrant Data" Then
            Me.mAddTime.Visible = True
            Me.mAddTime.Enabled = True
        Else
            Me.mAddTime.Visible = False
        End If
        ' Opens the edit menu at x 0 and y equal to the button height, relative to the sender,
        ' which puts it directly under the button. Because sender is cast to Button, this handler
        ' needs a Button as sender.
        Me.mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)
    End Sub

    Private Sub BTN_EditTransGrid_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_SecondTransient.Click
        If (Me.CMB_TransientModel.AFTListSelectedValue = TransientCompleteDatabaseModel Or Me.CMB_TransientModel.AFTListSelectedValue = TransientFrictionDatabaseModel) And _
                        Me.TAB_TransientData_SecondTransient.Text <> "Four Quadrant Data" Then
            Me.mAddTime.Visible = True
            Me.mAddTime.Enabled = True
        Else
            Me.mAddTime.Visible = False
        End If
        Me.mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)
    End Sub

    ''' <summary>
    ''' Clicking one transient tab enables its own frame and disables the other, so only one
    ''' transient grid frame is active at a time.
    ''' </summary>
    Private Sub TAB_TransientData_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_TransientData_FirstTransient.Click
        Me.FRM_TransientTab_FirstTransient.Enabled = True
        Me.FRM_TransientTab_SecondTransient.Enabled = False
    End Sub

    Private Sub TAB_TransientData_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_TransientData_SecondTransient.Click
        Me.FRM_TransientTab_FirstTransient.Enabled = False
        Me.FRM_TransientTab_SecondTransient.Enabled = True
    End Sub

    ''' <summary>
    ''' Passes the button, not the picture, as sender, because the button handler casts sender to
    ''' Button to place the menu. A PictureBox sender would make that cast fail.
    ''' </summary>
    Private Sub PIC_TransientButtonImage_FirstTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PIC_TransientButtonImage_FirstTransient.Click
        Me.BTN_EditTransGrid_FirstTransient_Click(Me.BTN_EditTransGrid_FirstTransient, New System.EventArgs)
    End Sub

    Private Sub PIC_TransientButtonImage_SecondTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PIC_TransientButtonImage_SecondTransient.Click
        Me.BTN_EditTransGrid_SecondTransient_Click(Me.BTN_EditTransGrid_SecondTransient, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' The argument picks the transient graph: 0 for the first transient, 1 for the second.
    ''' </summary>
    Private Sub BTN_ShowGraph_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_FirstTransient.Click
        UpdateTransGraph(0)
    End Sub

    Private Sub BTN_ShowGraph_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_SecondTransient.Click
        UpdateTransGraph(1)
    End Sub

    Private Sub CMB_EventParameter_FirstEvent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_FirstEvent.SelectedIndexChanged
        With Me.CMB_EventParameter_FirstEvent
            ' SelectedIndex is -1 when nothing is selected. The guard stops LoadFieldsforEvent
            ' from running on a cleared combo. The last argument, 0 here and 1 in the second
            ' handler, tells it which event's fields to fill.
            If .SelectedIndex >= 0 Then
                Call LoadFieldsforEvent(.AFTListSelectedValue, Me.FRM_EventTab_FirstEvent, Me, 0)
            End If
        End With
    End Sub

    Private Sub CMB_EventParameter_SecondEvent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_SecondEvent.SelectedIndexChanged
        With Me.CMB_EventParameter_SecondEvent
            If .SelectedIndex >= 0 Then
                Call LoadFieldsforEvent(.AFTListSelectedValue, Me.FRM_EventTab_SecondEvent, Me, 1)
            End If
        End With
    End Sub

    Private Sub TAB_Event_FirstEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event_FirstEvent.Click

    End Sub

    Private Sub TAB_Event_SecondEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event_SecondEvent.Click

    End Sub

    Private Sub TAB_Event_InertialData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event_InertialData.Click

    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick
        ' Under Option Compare Text, "none" in any letter case also counts as no connected pipe,
        ' and the handler exits.
        If Me.LBL_ConnectedPipe_Downstream.Text = "None" Then
            Exit Sub
        End If

        ' The label shows a pipe number. For "12", CInteger gives 12 and PipeIndexFromTag(12) maps
        ' it to the pipe's index. That index is stored before the jump handler is called, so the
        ' value is already set when the handler runs.
        Me.JumpToPipeIndex = PipeIndexFromTag(CInteger(Me.LBL_ConnectedPipe_Downstream.Text, False))

        Me.BTN_Jump_Click(Me.BTN_Jump, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Same jump as the downstream label, using the upstream pipe number.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
        If Me.LBL_ConnectedPipe_Upstream.Text = "None" Then
            Exit Sub
        End If

        Me.JumpToPipeIndex = PipeIndexFromTag(CInteger(Me.LBL_ConnectedPipe_Upstream.Text, False))

        Me.BTN_Jump_Click(Me.BTN_Jump, New System.EventArgs)
    End Sub

    Private Sub CMB_PumpConfig_Impeller_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_PumpConfig_Impeller.SelectedIndexChanged
        ' When Exe_Mode is true, any runtime error in this handler is skipped and execution
        ' continues at the next statement. Otherwise errors are raised as usual.
        If Exe_Mode Then On Error Resume Next

        With Me.CMB_PumpConfig_Impeller
            ' Only a positive list value is stored as the current configuration and loaded. A
            ' value of 0 or less leaves CurrentConfig unchanged.
            If .AFTListSelectedValue > 0 Then
                Me.FormJctObj.JPump.CurrentConfig = .AFTListSelectedValue
                Call LoadCurrentConfig()
            End If
        End With
    End Sub

    Private Sub CMB_PumpConfig_RPM_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_PumpConfig_RPM.SelectedIndexChanged
        If Exe_Mode Then On Error Resume Next

        ' The configuration combos are reloaded for the new RPM first. Then the first impeller
        ' entry is selected, so that when the index changes, the impeller handler loads that
        ' configuration.
        Call LoadConfigCombos(1)
        If Me.CMB_PumpConfig_Impeller.AFTList.Count > 0 Then
            Me.CMB_PumpConfig_Impeller.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' All three update buttons are handled the same way, each reading its own axis text box. The
    ''' three boxes mirror one value, so any one of them commits it.
    ''' </summary>
    Private Sub BTN_UpdateGraph_Efficiency_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph_Efficiency.Click
        With Me.FormJctObj.JPump
            ' A CurrentConfig of 0 or less means no configuration receives the value. The graph is
            ' still redrawn and the buttons still disabled.
            If .CurrentConfig > 0 Then
                .PumpConfig(.CurrentConfig).MaxGraphX = CSingle(Me.TXT_MaxAxisValue_Efficiency.Text, False, False)
            End If
        End With
        Call UpdatePumpCurveGraph(0)
        ' All three buttons are disabled together because the three tabs share one axis limit.
        ' After one redraw, none of them has a pending change.
        Me.BTN_UpdateGraph_Pump.Enabled = False
        Me.BTN_UpdateGraph_NPSHR.Enabled = False
        Me.BTN_UpdateGraph_Efficiency.Enabled = False
    End Sub

    Private Sub BTN_UpdateGraph_NPSHR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph_NPSHR.Click
        With Me.FormJctObj.JPump
            If .CurrentConfig > 0 Then
                .PumpConfig(.CurrentConfig).MaxGraphX = CSingle(Me.TXT_MaxAxisValue_NPSHR.Text, False, False)
            End If
        End With
        Call UpdatePumpCurveGraph(0)
        Me.BTN_UpdateGraph_Pump.Enabled = False
        Me.BTN_UpdateGraph_NPSHR.Enabled = False
        Me.BTN_UpdateGraph_Efficiency.Enabled = False
    End Sub

    Private Sub BTN_UpdateGraph_Pump_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph_Pump.Click
        With Me.FormJctObj.JPump
            If .CurrentConfig > 0 Then
                .PumpConfig(.CurrentConfig).MaxGraphX = CSingle(Me.TXT_MaxAxisValue_Pump.Text, False, False)
            End If
        End With
        Call UpdatePumpCurveGraph(0)
        Me.BTN_UpdateGraph_Pump.Enabled = False
        Me.BTN_UpdateGraph_NPSHR.Enabled = False
        Me.BTN_UpdateGraph_Efficiency.Enabled = False
    End Sub

    ''' <summary>
    ''' A positive entry is stored at once in the current configuration's MaxGraphX and copied into
    ''' the other two axis boxes, and all three update buttons are enabled. For example, typing
    ''' "500" puts 500 in MaxGraphX and "500" in the Pump and NPSHR boxes. Zero, negative or other
    ''' input that converts to 0 or less changes nothing.
    ''' </summary>
    Private Sub TXT_MaxAxisValue_Efficiency_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_MaxAxisValue_Efficiency.TextChanged
        If Exe_Mode Then On Error Resume Next

        Dim sngValue As Single
        With Me.TXT_MaxAxisValue_Efficiency
            sngValue = CSingle(.Text, False, False)
            If sngValue > 0 Then
                With Me.FormJctObj.JPump
                    If .CurrentConfig > 0 Then
                        .PumpConfig(.CurrentConfig).MaxGraphX = sngValue
                    End If
                End With
                ' Writing the other boxes' Text can raise their own TextChanged handlers. Those
                ' handlers find the same positive value and write it back, so all three stay
                ' equal.
                Me.TXT_MaxAxisValue_Pump.Text = .Text
                Me.TXT_MaxAxisValue_NPSHR.Text = .Text
                Me.BTN_UpdateGraph_Pump.Enabled = True
                Me.BTN_UpdateGraph_NPSHR.Enabled = True
                Me.BTN_UpdateGraph_Efficiency.Enabled = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same mirroring as the efficiency box, with this box as the source.
    ''' </summary>
    Private Sub TXT_MaxAxisValue_NPSHR_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_MaxAxisValue_NPSHR.TextChanged
        If Exe_Mode Then On Error Resume Next

        Dim sngValue As Single
        With Me.TXT_MaxAxisValue_NPSHR
            sngValue = CSingle(.Text, False, False)
            If sngValue > 0 Then
                With Me.FormJctObj.JPump
                    If .CurrentConfig > 0 Then
                        .PumpConfig(.CurrentConfig).MaxGraphX = sngValue
                    End If
                End With
                Me.TXT_MaxAxisValue_Pump.Text = .Text
                Me.TXT_MaxAxisValue_Efficiency.Text = .Text
                Me.BTN_UpdateGraph_Pump.Enabled = True
                Me.BTN_UpdateGraph_NPSHR.Enabled = True
                Me.BTN_UpdateGraph_Efficiency.Enabled = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same mirroring as the efficiency box, with this box as the source.
    ''' </summary>
    Private Sub TXT_MaxAxisValue_Pump_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_MaxAxisValue_Pump.TextChanged
        If Exe_Mode Then On Error Resume Next

        Dim sngValue As Single
        With Me.TXT_MaxAxisValue_Pump
            sngValue = CSingle(.Text, False, False)
            If sngValue > 0 Then
                With Me.FormJctObj.JPump
                    If .CurrentConfig > 0 Then
                        .PumpConfig(.CurrentConfig).MaxGraphX = sngValue
                    End If
                End With
                Me.TXT_MaxAxisValue_NPSHR.Text = .Text
                Me.TXT_MaxAxisValue_Efficiency.Text = .Text
                Me.BTN_UpdateGraph_Pump.Enabled = True
                Me.BTN_UpdateGraph_NPSHR.Enabled = True
                Me.BTN_UpdateGraph_Efficiency.Enabled = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' The first ListSelect argument picks the action: -1 from the All button, 1 from Invert and 0
    ''' from None.
    ''' </summary>
    Private Sub BTN_SelectConstraint_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click
        Call ListSelect(-1, Me.LST_Constraints, True)
        ' The checked count is read after ListSelect has run, so the sizing tab marker reflects
        ' the new selection. The sizing option is passed both as-is and minus one.
        CheckOptimizationOnTab(Me.TAB_Sizing, GetOption(Me.FRM_Sizing, -1) - 1, _
                                   GetOption(Me.FRM_Sizing, -1), Me.LST_Constraints.CheckedItems.Count)

    End Sub

    Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
        Call ListSelect(1, Me.LST_Constraints, True)
        CheckOptimizationOnTab(Me.TAB_Sizing, GetOption(Me.FRM_Sizing, -1) - 1, _
                                GetOption(Me.FRM_Sizing, -1), Me.LST_Constraints.CheckedItems.Count)

    End Sub

    Private Sub BTN_SelectConstraint_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click
        Call ListSelect(0, Me.LST_Constraints, True)
        CheckOptimizationOnTab(Me.TAB_Sizing, GetOption(Me.FRM_Sizing, -1) - 1, _
                                 GetOption(Me.FRM_Sizing, -1), Me.LST_Constraints.CheckedItems.Count)

    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button being unchecked as well as the one being checked, so one
    ''' switch between absolute and relative rebuilds the headers twice.
    ''' </summary>
    Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged
        Call LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged

        Call LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_BEPFlow_Calculated_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_BEPFlow_Calculated.CheckedChanged
        ' CheckedChanged also fires when this button is unchecked. Exiting then means only the
        ' newly selected BEP option sets up the controls.
        If Not Me.OPT_BEPFlow_Calculated.Checked Then
            Exit Sub
        End If

        'TXT boxes
        EnableTextBox(Me.TXT_MaxEffFlowRate, False, False, True)

        ' Combos

        EnableComboBox(Me.CMB_MaxEffFlowRateUnits, False, False)

        'populate data
        Dim sCurrUnits As String
        ' With a CurrentConfig of 0 or less, the units combo and flow box are not filled, but they
        ' stay disabled.
        With Me.FormJctObj.JPump
            sCurrUnits = .FlowUnits
            If .CurrentConfig > 0 Then
                With Me.CMB_MaxEffFlowRateUnits
                    .BindStart()
                    ' The disabled combo is given a single entry, the pump's current flow units,
                    ' which is then selected. The calculated BEP flow is therefore always shown in
                    ' those units.
                    .AFTListAdd(sCurrUnits, -1)
                    .BindEnd()
                    .SelectedIndex = 0
                End With
                ' BEP_Flow goes through ToSTR, then CSingle, then ToSTR again before it is shown
                ' in the disabled box.
                Me.TXT_MaxEffFlowRate.Text = ToSTR(CSingle(ToSTR(.BEP_Flow), False, False))
            End If
        End With

        'highlight if on
        If Me.HighlightOn Then
            ToggleHighlightTwice()

        End If
    End Sub

    ''' <summary>
    ''' Enables entry of a user BEP flow and loads the full list of volumetric flow units. Focus
    ''' moves to the box only when it is enabled and visible, because Focus on a hidden or disabled
    ''' control does not take effect.
    ''' </summary>
    Private Sub OPT_BEPFlow_UserSpecified_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_BEPFlow_UserSpecified.CheckedChanged
        If Not Me.OPT_BEPFlow_UserSpecified.Checked Then
            Exit Sub
        End If

        'TXT boxes
        Call EnableTextBox(Me.TXT_MaxEffFlowRate, True, False, True)

        ' Combos

        Call EnableComboBox(Me.CMB_MaxEffFlowRateUnits, True, False)
        Call Load_VolumetricFlowRate_Units(Me.CMB_MaxEffFlowRateUnits)

        With Me.TXT_MaxEffFlowRate
            If .Enabled And .Visible Then
                .Focus()
            End If
        End With

        'highlight if on
        If Me.HighlightOn Then
            ToggleHighlightTwice()

        End If
    End Sub

    ''' <summary>
    ''' There is no Checked guard, so both the unchecked and the checked control type run
    ''' SetupVariableSpeedControls and rebuild the transient headers. The six control type handlers
    ''' are the same code.
    ''' </summary>
    Private Sub OPT_ControlType_DischargeHead_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ControlType_DischargeHead.CheckedChanged
        Call SetupVariableSpeedControls()
        Call LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_ControlType_DischargePressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ControlType_DischargePressure.CheckedChanged
        Call SetupVariableSpeedControls()
        Call LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_ControlType_MassFlow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ControlType_MassFlow.CheckedChanged
        Call SetupVariableSpeedControls()
        Call LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_ControlType_SuctionHead_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ControlType_SuctionHead.CheckedChanged
        Call SetupVariableSpeedControls()
        Call LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_ControlType_SuctionPressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ControlType_SuctionPressure.CheckedChanged
        Call SetupVariableSpeedControls()
        Call LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_ControlType_VolumetricFlow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ControlType_VolumetricFlow.CheckedChanged
        Call SetupVariableSpeedControls()
        Call LoadTransientGridHeaders()
    End Sub

    ''' <summary>
    ''' Head is measured as a length, so the shared delta pressure units combo is refilled with
    ''' length units. The pressure option refills the same combo with differential pressure units
    ''' instead.
    ''' </summary>
    Private Sub OPT_DeltaPressureType_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_DeltaPressureType_Head.CheckedChanged
        'combo
        If Exe_Mode Then On Error Resume Next

        Call Load_Length_Units(Me.CMB_DeltaPressureUnits)

        'highlight if on
        If Me.HighlightOn Then
            ToggleHighlightTwice()

        End If
    End Sub

    Private Sub OPT_DeltaPressureType_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_DeltaPressureType_Pressure.CheckedChanged
        'combo
        If Exe_Mode Then On Error Resume Next

        Call Load_PressureDifferential_Units(Me.CMB_DeltaPressureUnits)


        'highlight if on
        If Me.HighlightOn Then
            ToggleHighlightTwice()

        End If
    End Sub

    ''' <summary>
    ''' The cost description, cost list and set cost button are enabled only when the cost data type
    ''' is monetary. The sizing tab marker is then refreshed.
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            Me.LBL_CostDBDesc.Enabled = True
            Me.LST_CostsInfo.Enabled = True
            Me.BTN_SetJctCost.Enabled = True
        Else
            Me.LBL_CostDBDesc.Enabled = False
            Me.LST_CostsInfo.Enabled = False
            Me.BTN_SetJctCost.Enabled = False

        End If
        CheckOptimizationOnTab(Me.TAB_Sizing, GetOption(Me.FRM_Sizing, -1) - 1, _
                                GetOption(Me.FRM_Sizing, -1), Me.LST_Constraints.CheckedItems.Count)

    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            Me.LBL_CostDBDesc.Enabled = True
            Me.LST_CostsInfo.Enabled = True
            Me.BTN_SetJctCost.Enabled = True
        Else
            Me.LBL_CostDBDesc.Enabled = False
            Me.LST_CostsInfo.Enabled = False
            Me.BTN_SetJctCost.Enabled = False

        End If
        CheckOptimizationOnTab(Me.TAB_Sizing, GetOption(Me.FRM_Sizing, -1) - 1, _
                                   GetOption(Me.FRM_Sizing, -1), Me.LST_Constraints.CheckedItems.Count)


    End Sub

    ''' <summary>
    ''' Not including cost always disables the cost controls, whatever the cost data type is.
    ''' </summary>
    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        Me.LBL_CostDBDesc.Enabled = False
        Me.LST_CostsInfo.Enabled = False
        Me.BTN_SetJctCost.Enabled = False
        CheckOptimizationOnTab(Me.TAB_Sizing, GetOption(Me.FRM_Sizing, -1) - 1, _
                                   GetOption(Me.FRM_Sizing, -1), Me.LST_Constraints.CheckedItems.Count)

    End Sub

    ''' <summary>
    ''' The first argument selects the unit set: 0 for head, 1 for pressure.
    ''' </summary>
    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        Call LoadInitialPressureUnits(0, Me.CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        Call LoadInitialPressureUnits(1, Me.CMB_InitialPressureUnits, False)
    End Sub

    ''' <summary>
    ''' A single pump needs no count, so the count label and combo are disabled. Parallel and series
    ''' turn them back on.
    ''' </summary>
    Private Sub OPT_MultiplePumps_OnePump_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_MultiplePumps_OnePump.CheckedChanged
        Me.LBL_NumPumps.Enabled = False
        Me.CMB_NumPumps.Enabled = False

    End Sub

    Private Sub OPT_MultiplePumps_Parallel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_MultiplePumps_Parallel.CheckedChanged
        Me.LBL_NumPumps.Enabled = True
        Me.CMB_NumPumps.Enabled = True

    End Sub

    Private Sub OPT_MultiplePumps_Series_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_MultiplePumps_Series.CheckedChanged
        Me.LBL_NumPumps.Enabled = True
        Me.CMB_NumPumps.Enabled = True

    End Sub

    ''' <summary>
    ''' Not optimizing disables everything in the linking frame and the pump list. Optimizing
    ''' enables them.
    ''' </summary>
    Private Sub OPT_Optimize_DoNotOptimize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Optimize_DoNotOptimize.CheckedChanged
        Dim bEnable As Boolean = False
        Call EnableControlsInContainer(Me, Me.FRM_Linking, bEnable, False, True)
        Me.LBL_PumpList.Enabled = bEnable
        Me.LST_PumpList.Enabled = bEnable

        ' Custom junctions are not reloaded while LoadFlag is set.
        If Not Me.LoadFlag Then
            Call LoadCustomJcts()
        End If

    End Sub

    Private Sub OPT_Optimize_Optimize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Optimize_Optimize.CheckedChanged
        Dim bEnable As Boolean = True
        Call EnableControlsInContainer(Me, Me.FRM_Linking, bEnable, False, True)
        Me.LBL_PumpList.Enabled = bEnable
        Me.LST_PumpList.Enabled = bEnable

        If Not Me.LoadFlag Then
            Call LoadCustomJcts()
        End If

    End Sub

    ''' <summary>
    ''' Fixed speed disables the whole control type frame and enables only the speed box and its
    ''' label.
    ''' </summary>
    Private Sub OPT_Speed_Fixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Speed_Fixed.CheckedChanged
        Call EnableControlsInContainer(Me, Me.FRM_Control, False, False, True)

        Call EnableTextBox(Me.TXT_Speed, True, False, False)

        Me.LBL_Speed.Enabled = True
        If Not Me.LoadFlag Then
            With Me.TXT_Speed
                ' An empty speed box gets a default of 100 when the form is not loading.
                ' CheckVariableSpeedOnTab treats "100" as no speed change, so the tab shows no
                ' marker for that default.
                If Len(.Text) = 0 Then
                    .Text = ToSTR(100)

                End If
                If .Visible And .Enabled Then
                    .Focus()

                End If
            End With

        End If
        ' Without slurry mode the slurry flow type controls are hidden. This handler never makes
        ' them visible again.
        If SlurryMode() = slurrymodeEnum.slurrymodeNone Then
            Me.LBL_ControlFlowTypeSlurry.Visible = False
            Me.CMB_ControlFlowTypeSlurry.Visible = False

        End If
        Call LoadTransientGridHeaders()
        If Me.HighlightOn = -1 Then
            ToggleHighlightTwice()

        End If

    End Sub

    ''' <summary>
    ''' Variable speed turns the control type frame on, passing True where the fixed speed handler
    ''' passes False, and disables the fixed speed box.
    ''' </summary>
    Private Sub OPT_Speed_Variable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Speed_Variable.CheckedChanged
        Me.LBL_Speed.Enabled = False
        Call EnableControlsInContainer(Me, Me.FRM_Control, True, True, True)

        Call EnableTextBox(Me.TXT_Speed, False, False, False)

        ' If no control type is selected, volumetric flow is checked. That raises its own handler,
        ' which runs the setup and rebuilds the headers. Otherwise the setup runs here directly,
        ' unless the form is loading.
        If GetOption(Me.FRM_Control, -1) = -1 Then
            Me.OPT_ControlType_VolumetricFlow.Checked = True
        Else
            If Not Me.LoadFlag Then
                Call SetupVariableSpeedControls()
            End If
        End If

        ' A submerged pump cannot use suction head or suction pressure control, so both options
        ' are disabled. When the pump is not submerged they are enabled again.
        If Me.CHK_SubmergedPump.Checked Then
            Me.OPT_ControlType_SuctionHead.Enabled = False
            Me.OPT_ControlType_SuctionPressure.Enabled = False
        Else
            Me.OPT_ControlType_SuctionHead.Enabled = True
            Me.OPT_ControlType_SuctionPressure.Enabled = True
        End If

        If SlurryMode() = slurrymodeEnum.slurrymodeNone Then
            Me.LBL_ControlFlowTypeSlurry.Visible = False
            Me.CMB_ControlFlowTypeSlurry.Visible = False

        End If
        Call LoadTransientGridHeaders()
        If Me.HighlightOn = -1 Then
            ToggleHighlightTwice()

        End If
    End Sub
End Class
