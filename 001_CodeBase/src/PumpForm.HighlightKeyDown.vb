' Handles keyboard shortcuts, one button click and the setup steps for the pump properties form.
' F2 toggles input-field highlighting and recolours each field from the current option and
' checkbox states. F5 picks a target junction index through JUNCTION.FindNextJct and then runs the
' Jump button's click handler, and F1 runs the Help button's handler. On Load, every control
' nested under the two transient tabs is given its tab's click handler through a recursive walk,
' and the pump configuration change handlers are attached. SetupFormBeforeLoad resets the cancel
' and jump state, loads the form data and keeps LoadFlag True while the form is arranged and
' filled.
Imports VB = Microsoft.VisualBasic
Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform
#Region "Windows Form Designer generated code "
#End Region
    Private Sub PumpForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Modifier bits sit above the low 16 bits of KeyData, so integer division by &H10000 gives
        ' 1 for Shift, 2 for Control and 4 for Alt, summed when several are held.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim NewBackColor, NewBackColor2 As System.Drawing.Color

        ' When EXE_Mode is set, a runtime error in the rest of this handler is skipped and
        ' execution carries on at the next statement.
        If EXE_Mode Then On Error Resume Next : 'Playing it safe
        'Change highlighting
        If KeyCode = Keys.F2 Then
            ' After the toggle, the MDI menu routine is called with True only when the new state
            ' differs from ParameterData.Highlight.
            HighlightOn = Not HighlightOn
            If HighlightOn <> ParameterData.Highlight Then FORMMDI.MNU_OptionsHighlight(True)
            ' Minus one is the Visual Basic value of True, so this branch is the highlighted
            ' state.
            If HighlightOn = -1 Then
                NewBackColor = GetHighlightColor
                ' Both colours are the highlight colour here, so the shared assignments after the
                ' If block also use the highlight colour.
                NewBackColor2 = NewBackColor
                LBL_ConnectedPipe_Downstream.BackColor = NewBackColor
                ' The upstream pipe label is highlighted only for a pump that is not submerged. A
                ' submerged pump resets the label to Control and highlights TXT_SubmergedPressure
                ' instead. An indeterminate check state leaves the label unchanged.
                If CHK_SubmergedPump.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                    LBL_ConnectedPipe_Upstream.BackColor = NewBackColor
                ElseIf CHK_SubmergedPump.CheckState = System.Windows.Forms.CheckState.Checked Then
                    LBL_ConnectedPipe_Upstream.BackColor = System.Drawing.SystemColors.Control
                End If
                ' Only the inputs for the chosen pump type are highlighted: the speed and impeller
                ' combos for a curve, or the assigned flow/pressure box otherwise.
                If OPT_Type_PumpCurve.Checked Then
                    CMB_PumpConfig_RPM.BackColor = NewBackColor
                    CMB_PumpConfig_Impeller.BackColor = NewBackColor
                Else
                    TXT_AssignedFlowPressure.BackColor = NewBackColor
                End If
                If (CHK_SubmergedPump.CheckState = System.Windows.Forms.CheckState.Checked) Then TXT_SubmergedPressure.BackColor = NewBackColor
                If CType(CHK_CheckValve.Checked, Integer) = 1 Then
                    TXT_CloseVelocity.BackColor = NewBackColor
                    TXT_DeltaPressure.BackColor = NewBackColor
                End If
                ' The event boxes follow the event option count. A value of 1 highlights only the
                ' first box, and 2 or more highlights both.
                If GetOption(FRM_Event, -1) >= 1 Then TXT_EventValue_FirstEvent.BackColor = NewBackColor
                If GetOption(FRM_Event, -1) >= 2 Then TXT_EventValue_SecondEvent.BackColor = NewBackColor
                If GetOption(FRM_Speed, -1) = 1 Then TXT_ControlSetpoint.BackColor = NewBackColor
                If GetOption(FRM_CompressionThermodynamics, -1) = 1 Then TXT_PolytropicConstant.BackColor = NewBackColor
                ' Percent fines is highlighted only when the derating method option is exactly 1,
                ' and it is reset to Control for every other method.
                If GetOption(FRM_DeratingMethod, -1) = 1 Then TXT_DeratePercentFines.BackColor = NewBackColor Else TXT_DeratePercentFines.BackColor = System.Drawing.SystemColors.Control
                ' For example, derating method 2 with the data option at 1 highlights the impeller
                ' size box, while the user head, flow and efficiency boxes stay Control because
                ' they need method 3 or higher.
                If GetOption(FRM_DeratingMethod, -1) >= 1 Then
                    If GetOption(FRM_DeratingData, -1) = 1 Then TXT_DerateImpellerSize.BackColor = NewBackColor
                    If GetOption(FRM_EffDerating, -1) = 1 Then TXT_EffDerating.BackColor = NewBackColor
                Else
                    TXT_DerateImpellerSize.BackColor = System.Drawing.SystemColors.Control
                    TXT_EffDerating.BackColor = System.Drawing.SystemColors.Control
                End If
                If GetOption(FRM_DeratingMethod, -1) >= 3 Then
                    TXT_UserHeadDerating.BackColor = NewBackColor
                    TXT_UserFlowDerating.BackColor = NewBackColor
                    TXT_UserEffDerating.BackColor = NewBackColor
                Else
                    TXT_UserHeadDerating.BackColor = System.Drawing.SystemColors.Control
                    TXT_UserFlowDerating.BackColor = System.Drawing.SystemColors.Control
                    TXT_UserEffDerating.BackColor = System.Drawing.SystemColors.Control
                End If
            Else
                ' Without highlighting, entry boxes go back to the Window background and
                ' NewBackColor2 carries the Control background for fields that look read-only.
                NewBackColor = System.Drawing.SystemColors.Window
                NewBackColor2 = System.Drawing.SystemColors.Control
                LBL_ConnectedPipe_Upstream.BackColor = NewBackColor2
                LBL_ConnectedPipe_Downstream.BackColor = NewBackColor2

                CMB_PumpConfig_RPM.BackColor = NewBackColor
                ' The impeller combo gets the Control background only when the impeller ratio
                ' option is 2 and its checkbox is checked. In every other case it gets the Window
                ' background.
                If (GetOption(FRM_ImpellerRatio, -1) = 2) And (CHK_ImpellerRatio.CheckState = System.Windows.Forms.CheckState.Checked) Then
                    CMB_PumpConfig_Impeller.BackColor = System.Drawing.SystemColors.Control
                Else
                    CMB_PumpConfig_Impeller.BackColor = NewBackColor
                End If

                ' The assigned flow/pressure box is reset only when the type option is non-zero,
                ' and the event boxes below are reset unconditionally.
                If GetOption(FRM_Type, -1) <> 0 Then TXT_AssignedFlowPressure.BackColor = NewBackColor
                TXT_EventValue_FirstEvent.BackColor = NewBackColor
                TXT_EventValue_SecondEvent.BackColor = NewBackColor
                If GetOption(FRM_Speed, -1) = 1 Then TXT_ControlSetpoint.BackColor = NewBackColor Else TXT_ControlSetpoint.BackColor = NewBackColor2
                If GetOption(FRM_CompressionThermodynamics, -1) = 1 Then TXT_PolytropicConstant.BackColor = NewBackColor Else TXT_PolytropicConstant.BackColor = NewBackColor2
                If GetOption(FRM_DeratingMethod, -1) = 1 Then TXT_DeratePercentFines.BackColor = NewBackColor Else TXT_DeratePercentFines.BackColor = NewBackColor2
                If GetOption(FRM_DeratingMethod, -1) >= 1 Then
                    If GetOption(FRM_DeratingData, -1) = 1 Then TXT_DerateImpellerSize.BackColor = NewBackColor
                    If GetOption(FRM_EffDerating, -1) = 1 Then TXT_EffDerating.BackColor = NewBackColor
                End If
                If GetOption(FRM_DeratingMethod, -1) >= 3 Then
                    TXT_UserHeadDerating.BackColor = NewBackColor
                    TXT_UserFlowDerating.BackColor = NewBackColor
                    TXT_UserEffDerating.BackColor = NewBackColor
                Else
                    TXT_UserHeadDerating.BackColor = System.Drawing.SystemColors.Control
                    TXT_UserFlowDerating.BackColor = System.Drawing.SystemColors.Control
                    TXT_UserEffDerating.BackColor = System.Drawing.SystemColors.Control
                End If
            End If
            ' These lines run in both states. Elevation always takes NewBackColor, and the check
            ' valve fields take NewBackColor when the valve is checked and Control otherwise,
            ' overriding any colour set for them above.
            TXT_Elevation.BackColor = NewBackColor
            If CHK_CheckValve.CheckState = System.Windows.Forms.CheckState.Checked Then
                TXT_CloseVelocity.BackColor = NewBackColor
                TXT_DeltaPressure.BackColor = NewBackColor
            Else
                TXT_CloseVelocity.BackColor = System.Drawing.SystemColors.Control
                TXT_DeltaPressure.BackColor = System.Drawing.SystemColors.Control
            End If
        Else
            ' Ctrl+K leaves the handler without further action.
            If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then Exit Sub
            ' A jump is offered only when MaxJctIndex exceeds 1 and FormUsage is not the no-jump
            ' usage.
            If KeyCode = Keys.F5 And MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then
                Select Case eventArgs.Modifiers
                    ' Control passes the negated current index, Shift passes True as the second
                    ' argument, and Control+Shift does both. Any other modifier passes the index
                    ' unchanged with False.
                    Case Keys.Control : JumpToJctIndex = JUNCTION.FindNextJct(-CurrentJctIndex, False)
                    Case Keys.Shift : JumpToJctIndex = JUNCTION.FindNextJct(CurrentJctIndex, True)
                    Case Keys.Control + Keys.Shift : JumpToJctIndex = JUNCTION.FindNextJct(-CurrentJctIndex, True)
                    Case Else : JumpToJctIndex = JUNCTION.FindNextJct(CurrentJctIndex, False)
                End Select
                ' The Jump click handler is called directly, so it acts on the JumpToJctIndex just
                ' chosen.
                BTN_Jump_Click(BTN_Jump, New System.EventArgs())
                KeyCode = 0
            ElseIf KeyCode = Keys.F1 Then
                ' F1 reuses the Help button's click handler.
                BTN_Help_Click(BTN_Help, New System.EventArgs())
                KeyCode = 0
            End If
        End If
    End Sub
    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ' Icon changes are delegated to JUNCTION.ChangeJctIcon with the form's icon image and its
        ' junction object.
        JUNCTION.ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub
    Private Sub PumpForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        'Sync the transient tab click events on all controls in tab
        Dim ctl As System.Windows.Forms.Control
        ' Each direct child of the tab gets the tab click handler, and the recursive call extends
        ' it to every nested control, so a click anywhere inside the tab reaches TAB_Event_Click.
        For Each ctl In TAB_Event.Controls
            AddHandler ctl.Click, AddressOf TAB_Event_Click
            SyncTransientEventTabClickEvents(ctl)
        Next ctl
        For Each ctl In TAB_TransientData.Controls
            AddHandler ctl.Click, AddressOf TAB_TransientData_Click
            SyncTransientDataTabClickEvents(ctl)
        Next ctl
        'Add handlers for the pump configuration items
        AddHandler CMB_PumpConfig_Impeller.SelectedIndexChanged, AddressOf CMB_PumpConfig_Impeller_SelectedIndexChanged
        ' The configuration handlers are attached here with AddHandler rather than through Handles
        ' clauses.
        AddHandler CMB_PumpConfig_RPM.SelectedIndexChanged, AddressOf CMB_PumpConfig_RPM_SelectedIndexChanged
        AddHandler TXT_ImpellerRatio.TextChanged, AddressOf TXT_ImpellerRatio_TextChanged
        AddHandler TXT_ImpellerTrim.TextChanged, AddressOf TXT_ImpellerTrim_TextChanged
    End Sub
    'Sync the transient tab click events on all controls in tab

    Private Sub SyncTransientEventTabClickEvents(ByVal c As System.Windows.Forms.Control)
        Dim ctl As System.Windows.Forms.Control
        'sync click events for next level controls
        For Each ctl In c.Controls
            AddHandler ctl.Click, AddressOf TAB_Event_Click
            'recusive call - drill down into next level controls
            SyncTransientEventTabClickEvents(ctl)
        Next ctl
    End Sub
    ''' <summary>
    ''' This walk matches the event-tab version but attaches TAB_TransientData_Click.
    ''' </summary>
    Private Sub SyncTransientDataTabClickEvents(ByVal c As System.Windows.Forms.Control)
        Dim ctl As System.Windows.Forms.Control
        'sync click events for next level controls
        For Each ctl In c.Controls
            AddHandler ctl.Click, AddressOf TAB_TransientData_Click
            'recusive call - drill down into next level controls
            SyncTransientDataTabClickEvents(ctl)
        Next ctl
    End Sub
    Public Sub SetupFormBeforeLoad()
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        ' Cancelled and both jump targets are cleared before SetFormObj loads data, so values from
        ' an earlier use of the form do not carry over.
        Cancelled = False
        JumpToJctIndex = 0
        JumpToPipeIndex = 0
        SetFormObj() 'Load form data
        Me.Text = "Compressor/Fan Properties" 'stock form title
        NumTempRawData = 0
        'Set tab images
        SetTabIconImages()
        TAB_Specs.ImageList = TabIcons

        ' LoadFlag stays True across ArrangeForm, New_JctLoad and both grid sizings, and it is
        ' cleared only after all of them finish.
        LoadFlag = True
        ArrangeForm()
        New_JctLoad()
        ' ButtonFlash is called with True only when the type option is 0 and the pump has no
        ' configurations.
        If GetOption(FRM_Type, -1) = 0 And FormJctObj.JPump.NumConfigs = 0 Then ButtonFlash((True))
        ' Both grids are sized with the same arguments.
        SizeGridGeneric(GRD_Constants, 10, 0, False, False)
        SizeGridGeneric(GRD_EfficiencyData, 10, 0, False, False)
        LoadFlag = False
    End Sub

End Class
