' Keeps the pump form's derating, impeller-link, graph, connected-pipe, transient-tab,
' four-quadrant compare, design-alert and fixed-compression-ratio controls consistent with one
' another, mostly by enabling, disabling, checking or repositioning other controls when an option
' changes. The derating-method handlers decide which frames are live, then call the
' efficiency-derating handler directly so its text-box state is applied even if that option was
' already checked. Many handlers reuse another handler by calling it with a new EventArgs instead
' of repeating its logic. Graph redraws wait until LoadFlag is clear and a pump configuration is
' selected. Option Compare Text makes string comparisons here, such as tab captions and item
' names, ignore case.
Option Compare Text
Imports System.ComponentModel
Imports System.Math
Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm 'Implement interface, which defines required set of methods for all junction forms
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform

    Private Enum dataTypeEnum As Integer
        dataTypePerformance = 0
        dataTypeNPSH = 1
        dataTypeEfficiency = 2
    End Enum

    ''' <summary>
    ''' Acts only when this option becomes checked. Base-on-BEP correction is offered only if the
    ''' current configuration has efficiency data, the first FRM_Type option is selected, and the
    ''' FRM_Viscosity option is not 9. Otherwise the Warman option stays selected and the BEP
    ''' controls are disabled.
    ''' </summary>
    Private Sub OPT_HeadCorrection_WarmanDerating_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_HeadCorrection_WarmanDerating.CheckedChanged
        If Not OPT_HeadCorrection_WarmanDerating.Checked Then Exit Sub

        Dim Effcurveavailable As Boolean
        With FormJctObj.JPump
            ' A CurrentConfig of 0 means no configuration is selected, so PumpConfig is not
            ' indexed and no efficiency data is assumed.
            If .CurrentConfig <> 0 Then
                Effcurveavailable = .PumpConfig(.CurrentConfig).EfficiencyDataExists
            Else
                Effcurveavailable = False
            End If

            ' VB's And does not short-circuit, so both GetOption calls run even when
            ' Effcurveavailable is False.
            If Effcurveavailable And CommonControls.GetOption(FRM_Type, 1 - 2) = 0 And CommonControls.GetOption(FRM_Viscosity, 10 - 11) <> 9 Then
                OPT_HeadCorrection_AssumeFlowAtBEP.Enabled = False
                OPT_HeadCorrection_BaseCorrectionOnBEP.Checked = True
                ' Calling the BEP-flow handler directly applies its enable/disable logic as though
                ' the user had clicked that option.
                OPT_BEPFlow_Calculated_CheckedChanged(OPT_BEPFlow_Calculated, New System.EventArgs())
            Else
                ' Checked is already True here because of the early exit, so this assignment does
                ' not raise CheckedChanged again.
                OPT_HeadCorrection_WarmanDerating.Checked = True
                OPT_HeadCorrection_BaseCorrectionOnBEP.Enabled = False
                CommonControls.EnableControlsInContainer(Me, FRM_BEPFlow, False, False, True)
            End If
        End With

        ToggleHighlightTwice()
    End Sub

    Private Sub OPT_EffDerating_EffSameAsHead_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_EffDerating_EffSameAsHead.CheckedChanged

        CommonControls.EnableTextBox(TXT_EffDerating, False, True, True)
        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Enables the efficiency box for typing and moves focus to it. Focus is attempted only when
    ''' the box is visible and enabled, since a hidden or disabled control cannot take focus.
    ''' </summary>
    Private Sub OPT_EffDerating_UserSpecified_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_EffDerating_UserSpecified.CheckedChanged

        CommonControls.EnableTextBox(TXT_EffDerating, True, False, False)
        With TXT_EffDerating
            If .Visible And .Enabled Then .Focus()
        End With
        ToggleHighlightTwice()
    End Sub


    ''' <summary>
    ''' Checked is not tested, so this handler also runs when the option is cleared. It enables the
    ''' derating data, disables the user factors, and enables and resets the percent-fines entry to
    ''' "0", which the Warman handler disables.
    ''' </summary>
    Private Sub OPT_DeratingMethod_HIStandard_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_DeratingMethod_HIStandard.CheckedChanged

        CommonControls.EnableControlsInContainer(Me, FRM_DeratingData, True, True, False)
        CommonControls.EnableControlsInContainer(Me, FRM_UserDeratingFactors, False, False, True)
        LBL_DeratePercentFines.Enabled = True
        LBL_DeratePercentFinesUnits.Enabled = True
        CommonControls.EnableTextBox(TXT_DeratePercentFines, True, False, False)
        TXT_DeratePercentFines.Text = "0"

        ' Linking the impeller size to the pump curve is allowed only when the first FRM_Type
        ' option is selected. Otherwise the Specify option is forced, which runs its handler and
        ' focuses the impeller-size box.
        If CommonControls.GetOption(FRM_Type, 1 - 2) = 0 Then
            OPT_DeratingImpellerLink_LinkToPumpCurve.Enabled = True
        Else
            OPT_DeratingImpellerLink_LinkToPumpCurve.Enabled = False
            OPT_DeratingImpellerLink_Specify.Checked = True
        End If

        ' A negative result from GetOption for FRM_DeratingData leads to LinkToPumpCurve being
        ' checked as the default link choice.
        If CommonControls.GetOption(FRM_DeratingData, 1 - 2) < 0 Then OPT_DeratingImpellerLink_LinkToPumpCurve.Checked = True

        CommonControls.EnableControlsInContainer(Me, FRM_EffDerating, True, True, False)
        ' The handler is called explicitly after setting Checked because setting Checked to a
        ' value it already has raises no CheckedChanged. Without the call, the efficiency box
        ' could keep a stale enabled state.
        OPT_EffDerating_EffSameAsHead.Checked = True
        OPT_EffDerating_EffSameAsHead_CheckedChanged(OPT_EffDerating_EffSameAsHead, New System.EventArgs())

        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Disables and clears the derating data, efficiency derating and user factors, then restores
    ''' efficiency-same-as-head so the user efficiency box is disabled as well.
    ''' </summary>
    Private Sub OPT_DeratingMethod_None_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_DeratingMethod_None.CheckedChanged
        CommonControls.EnableControlsInContainer(Me, FRM_DeratingData, False, False, True)
        CommonControls.ClearOptions(FRM_DeratingData)

        CommonControls.EnableControlsInContainer(Me, FRM_EffDerating, False, False, True)
        CommonControls.EnableControlsInContainer(Me, FRM_UserDeratingFactors, False, False, True)
        OPT_EffDerating_EffSameAsHead.Checked = True
        OPT_EffDerating_EffSameAsHead_CheckedChanged(OPT_EffDerating_EffSameAsHead, New System.EventArgs())

        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Mirrors the HI-standard handler, except that the percent-fines label, units and text box are
    ''' disabled and the text is left unchanged.
    ''' </summary>
    Private Sub OPT_DeratingMethod_Warman_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_DeratingMethod_Warman.CheckedChanged

        CommonControls.EnableControlsInContainer(Me, FRM_DeratingData, True, True, False)
        CommonControls.EnableControlsInContainer(Me, FRM_UserDeratingFactors, False, False, True)
        LBL_DeratePercentFines.Enabled = False
        LBL_DeratePercentFinesUnits.Enabled = False
        CommonControls.EnableTextBox(TXT_DeratePercentFines, False, True, True)

        If CommonControls.GetOption(FRM_Type, 1 - 2) = 0 Then
            OPT_DeratingImpellerLink_LinkToPumpCurve.Enabled = True
        Else
            OPT_DeratingImpellerLink_LinkToPumpCurve.Enabled = False
            OPT_DeratingImpellerLink_Specify.Checked = True
        End If

        If CommonControls.GetOption(FRM_DeratingData, 1 - 2) < 0 Then OPT_DeratingImpellerLink_LinkToPumpCurve.Checked = True

        CommonControls.EnableControlsInContainer(Me, FRM_EffDerating, True, True, False)
        OPT_EffDerating_EffSameAsHead.Checked = True
        OPT_EffDerating_EffSameAsHead_CheckedChanged(OPT_EffDerating_EffSameAsHead, New System.EventArgs())

        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' With the link to the pump curve, the impeller size comes from the curve, so the size box and
    ''' its units are disabled. The Specify handler re-enables them.
    ''' </summary>
    Private Sub OPT_DeratingImpellerLink_LinkToPumpCurve_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_DeratingImpellerLink_LinkToPumpCurve.CheckedChanged
        LBL_DerateImpellerSize.Enabled = False
        CommonControls.EnableTextBox(TXT_DerateImpellerSize, False, True, True)
        CMB_DerateImpellerSizeUnits.Enabled = False

        ToggleHighlightTwice()
    End Sub


    Private Sub OPT_DeratingImpellerLink_Specify_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_DeratingImpellerLink_Specify.CheckedChanged
        LBL_DerateImpellerSize.Enabled = True
        CommonControls.EnableTextBox(TXT_DerateImpellerSize, True, False, False)
        CMB_DerateImpellerSizeUnits.Enabled = True
        With TXT_DerateImpellerSize
            If .Visible And .Enabled Then .Focus()
        End With

        ToggleHighlightTwice()
    End Sub


    ''' <summary>
    ''' A double-click on a graph redraws it only when the matching update button is enabled, by
    ''' reusing that button's click handler. The two handlers that follow do the same for their
    ''' graphs.
    ''' </summary>
    Private Sub GRA_Curve_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRA_Curve.DoubleClick
        If BTN_UpdateGraph_Pump.Enabled Then
            BTN_UpdateGraph_Pump_Click(BTN_UpdateGraph_Pump, New System.EventArgs())
        End If
    End Sub

    Private Sub GRA_Efficiency_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRA_Efficiency.DoubleClick
        If BTN_UpdateGraph_Efficiency.Enabled Then
            BTN_UpdateGraph_Efficiency_Click(BTN_UpdateGraph_Efficiency, New System.EventArgs())
        End If
    End Sub

    Private Sub GRA_NPSHR_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRA_NPSHR.DoubleClick
        If BTN_UpdateGraph_NPSHR.Enabled Then
            BTN_UpdateGraph_NPSHR_Click(BTN_UpdateGraph_NPSHR, New System.EventArgs())
        End If
    End Sub


    ''' <summary>
    ''' A right-button press shows the data popup for the pipe whose number is in the connected-pipe
    ''' label. Assigning the label text to an Integer converts it, and text that is not numeric
    ''' throws. The empty Catch then ignores the error, so no popup appears.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        Dim PipeID As Integer

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                PipeID = LBL_ConnectedPipe_Downstream.Text
                WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, PipeID, LBL_ConnectedPipe_Downstream, GlobalMod.PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Releasing the right button hides the popup opened on mouse-down, so the popup stays visible
    ''' only while the button is held.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then globalToolTip.Hide()

    End Sub

    Private Sub LBL_UpstreamPipe_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        Dim PipeID As Integer

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                PipeID = LBL_ConnectedPipe_Upstream.Text
                WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, PipeID, LBL_ConnectedPipe_Upstream, GlobalMod.PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub LBL_UpstreamPipe_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then globalToolTip.Hide()

    End Sub

    ''' <summary>
    ''' Here the label text itself is passed to the popup. The assignment to PipeID still converts
    ''' the text first, so non-numeric text throws and skips the popup before globalToolTipShow is
    ''' reached.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
        Dim PipeID As Integer

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                PipeID = LBL_ConnectedPipe_Downstream.Text
                WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, LBL_ConnectedPipe_Downstream.Text, LBL_ConnectedPipe_Downstream, GlobalMod.PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then globalToolTip.Hide()

    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
        Dim PipeID As Integer

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                PipeID = LBL_ConnectedPipe_Upstream.Text
                WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, LBL_ConnectedPipe_Upstream.Text, LBL_ConnectedPipe_Upstream, GlobalMod.PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then globalToolTip.Hide()

    End Sub

    ''' <summary>
    ''' User-specified derating turns off the standard derating data and efficiency derating and
    ''' enables only the user derating factors frame.
    ''' </summary>
    Private Sub OPT_DeratingMethod_User_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_DeratingMethod_User.CheckedChanged
        CommonControls.EnableControlsInContainer(Me, FRM_DeratingData, False, False, True)
        CommonControls.ClearOptions(FRM_DeratingData)

        CommonControls.EnableControlsInContainer(Me, FRM_EffDerating, False, False, True)
        CommonControls.EnableControlsInContainer(Me, FRM_UserDeratingFactors, True, True, False)

        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' A right click opens the edit menu at the click point. Setting Cancel stops the grid from
    ''' handling the press itself, so the current selection is kept.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_BeforeMouseDown(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_FirstTransient.BeforeMouseDown
        If (eventArgs.Button = System.Windows.Forms.MouseButtons.Right) Then
            Call mEditGrid.Show(eventSender, eventArgs.X, eventArgs.Y)
            eventArgs.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The in-cell editor gets the same context menu, so a right click while a cell is being edited
    ''' shows the grid's edit menu instead of the editor's default one.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.SetupEditor
        GRD_TransientData_FirstTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub GRD_TransientData_SecondTransient_BeforeMouseDown(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_SecondTransient.BeforeMouseDown
        If (eventArgs.Button = System.Windows.Forms.MouseButtons.Right) Then
            Call mEditGrid.Show(eventSender, eventArgs.X, eventArgs.Y)
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.SetupEditor
        GRD_TransientData_SecondTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub


    ''' <summary>
    ''' Keeps the transient-data tabs in step with the event tabs. The inertial-data event maps to
    ''' whichever transient tab is captioned "Four Quadrant Data". If neither tab has that caption,
    ''' the selection is left unchanged.
    ''' </summary>
    Private Sub TAB_Event_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_Event.Click
        If TAB_Event_FirstEvent.IsSelected = True Then
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        ElseIf TAB_Event_SecondEvent.IsSelected = True Then
            TAB_TransientData.SelectedTab = TAB_TransientData_SecondTransient
        ElseIf TAB_Event_InertialData.IsSelected = True Then
            If (TAB_TransientData_FirstTransient.Text = "Four Quadrant Data") Then
                TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
            ElseIf (TAB_TransientData_SecondTransient.Text = "Four Quadrant Data") Then
                TAB_TransientData.SelectedTab = TAB_TransientData_SecondTransient
            End If
        Else
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        End If

    End Sub

    ''' <summary>
    ''' Does the reverse mapping, reading the captions of the transient tabs. A first tab captioned
    ''' "Start Data" selects the event tab whose caption is "Start Event", either the first or the
    ''' second event tab.
    ''' </summary>
    Private Sub TAB_TransientData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData.Click
        If TAB_TransientData_FirstTransient.IsSelected = True Then
            If (TAB_TransientData_FirstTransient.Text = "Four Quadrant Data") Then
                TAB_Event.SelectedTab = TAB_Event_InertialData
            ElseIf (TAB_TransientData_FirstTransient.Text = "Start Data") Then
                If TAB_Event_FirstEvent.Text = "Start Event" Then
                    TAB_Event.SelectedTab = TAB_Event_FirstEvent
                Else
                    TAB_Event.SelectedTab = TAB_Event_SecondEvent
                End If
            Else
                TAB_Event.SelectedTab = TAB_Event_FirstEvent
            End If
        ElseIf TAB_TransientData_SecondTransient.IsSelected = True Then
            If (TAB_TransientData_SecondTransient.Text = "Four Quadrant Data") Then
                TAB_Event.SelectedTab = TAB_Event_InertialData
            Else
                TAB_Event.SelectedTab = TAB_Event_SecondEvent
            End If
        Else
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If

    End Sub

    ''' <summary>
    ''' A click on the first transient frame selects the inertial-data event tab when that frame's
    ''' tab holds four-quadrant data, and otherwise selects the first event tab.
    ''' </summary>
    Private Sub FRM_TransientTab_FirstTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FRM_TransientTab_FirstTransient.Click
        If (TAB_TransientData_FirstTransient.Text = "Four Quadrant Data") Then
            TAB_Event.SelectedTab = TAB_Event_InertialData
        Else
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If
    End Sub

    Private Sub BTN_EstimateInertia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_EstimateInertia.Click
    End Sub

    ''' <summary>
    ''' Opens the compare menu directly below the button. The offset is relative to the sender, with
    ''' x 0 and y equal to the button's height.
    ''' </summary>
    Private Sub BTN_Compare4Quad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Compare4Quad.Click
        mForQuadCompare.Show(sender, 0, CType(sender, System.Windows.Forms.Button).Height)
    End Sub


    ''' <summary>
    ''' The picture beside the button acts as part of it by forwarding its click to the button's
    ''' handler.
    ''' </summary>
    Private Sub PIC_Compare4QuadImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PIC_Compare4QuadImage.Click
        BTN_Compare4Quad_Click(BTN_Compare4Quad, New System.EventArgs())
    End Sub

    Private Sub BTN_Compare4Quad_SecondTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Compare4Quad_SecondTab.Click
        mForQuadCompare.Show(sender, 0, CType(sender, System.Windows.Forms.Button).Height)
    End Sub


    Private Sub PIC_Compare4QuadImage_SecondTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PIC_Compare4QuadImage_SecondTab.Click
        BTN_Compare4Quad_SecondTab_Click(BTN_Compare4Quad_SecondTab, New System.EventArgs())
    End Sub


    Private Sub CompareHeadToFourQuad()

    End Sub


    Private Sub CompareEffPowerToFourQuad()

    End Sub

    Private Sub CompareUserCurveToFourQuad(ByVal CompareType As Integer)

    End Sub

    ''' <summary>
    ''' Hides the menu first, then matches the clicked item by Name. Head, efficiency and power vs
    ''' flow become compare types 1, 2 and 3. Any other item does nothing.
    ''' </summary>
    Private Sub mForQuadCompare_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mForQuadCompare.ItemClicked

        Dim ClickedItemName As String

        mForQuadCompare.Hide()
        ClickedItemName = e.ClickedItem.Name
        If ClickedItemName = mHeadVsFlow.Name Then
            CompareUserCurveToFourQuad(1)
        ElseIf ClickedItemName = mEfficiencyVsFlow.Name Then
            CompareUserCurveToFourQuad(2)
        ElseIf ClickedItemName = mPowerVsFlow.Name Then
            CompareUserCurveToFourQuad(3)
        End If
    End Sub

    ''' <summary>
    ''' Changes to speed type, pump-curve type, assigned value or BEP flow redraw the pump curve. Or
    ''' evaluates both conditions, so FormJctObj.JPump must exist even while LoadFlag is set.
    ''' </summary>
    Private Sub PumpModelTabInput_Changed() Handles OPT_Speed_Variable.CheckedChanged, OPT_Type_PumpCurve.CheckedChanged,
        TXT_AssignedFlowPressure.TextChanged, OPT_BEPFlow_UserSpecified.CheckedChanged
        If LoadFlag Or FormJctObj.JPump.CurrentConfig <= 0 Then Exit Sub

        UpdatePumpCurveGraph(0)
    End Sub

    ''' <summary>
    ''' A new impeller ratio or trimmed diameter redraws the pump curve, which is scaled by it;
    ''' not while the form loads or with no configuration selected.
    ''' </summary>
    Private Sub TXT_ImpellerRatio_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If LoadFlag Or FormJctObj.JPump.CurrentConfig <= 0 Then Exit Sub
        UpdatePumpCurveGraph(0)
    End Sub

    Private Sub TXT_ImpellerTrim_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If LoadFlag Or FormJctObj.JPump.CurrentConfig <= 0 Then Exit Sub
        UpdatePumpCurveGraph(0)
    End Sub

    ''' <summary>
    ''' ItemCheck is raised before the item's checked state changes, so the new state is read from
    ''' e.NewValue rather than from the list. A negative index means no item and is ignored.
    ''' </summary>
    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        Dim DASetting As Integer
        Dim DAIndex As Integer
        Dim Checked As Boolean

        If e.Index < 0 Then Exit Sub

        DASetting = CType(LST_DesignAlerts.Items.Item(e.Index), AFTListItem).Value
        ' NewValue is a CheckState, and converting it to Boolean makes Unchecked False and both
        ' Checked and Indeterminate True.
        Checked = e.NewValue

        DAIndex = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(DASetting)
        ' Junction usage is updated only when the set ID resolves to a positive design-alert
        ' index.
        If DAIndex > 0 Then GlobalMod.JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DAIndex, Checked)

        CheckDesignAlertsOnTab(e)
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' After selecting all, none or the inverse of the list items, each of these buttons calls
    ''' CheckDesignAlertsOnTab so that anything depending on the list's state is refreshed.
    ''' </summary>
    Private Sub BTN_DAAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAAll.Click
        CommonControls.ListSelect(GlobalMod.ListSelectConst.SelectAll, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DANone.Click
        CommonControls.ListSelect(GlobalMod.ListSelectConst.SelectNone, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAInvert.Click
        CommonControls.ListSelect(GlobalMod.ListSelectConst.SelectInvert, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' Opens the design alert manager as a modal dialog, then refills the list and re-checks the
    ''' alerts used by the current junction. An item whose data is not found gives a list index
    ''' below 0 and is skipped.
    ''' </summary>
    Private Sub BTN_DAManager_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAManager.Click
        Dim AlertForm As New DesignAlertMgrFrm
        Dim AlertIndex As Integer
        Dim Index As Integer
        Dim ListIndex As Integer

        AlertForm.HideObjectList = True
        AlertForm.ShowDialog(Me)

        COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 21, True)
        If CurrentJctIndex > 0 Then
            For Index = 1 To GlobalMod.JctObj(CurrentJctIndex).NumDesignAlerts
                ListIndex = CommonControls.Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, GlobalMod.JctObj(CurrentJctIndex)(Index))
                AlertIndex = ListIndex
                ' SetItemChecked raises ItemCheck, so LST_DesignAlerts_ItemCheck runs for each
                ' re-checked alert and records its usage again.
                If AlertIndex >= 0 Then LST_DesignAlerts.SetItemChecked(AlertIndex, True)
            Next Index
        End If

        CheckDesignAlertsOnTab()

    End Sub

    ''' <summary>
    ''' Acts only when this type becomes checked. ChkCustomVal is skipped while the form is loading.
    ''' </summary>
    Private Sub OPT_Type_FixedCompressionRatio_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_FixedCompressionRatio.CheckedChanged
        If Not OPT_Type_FixedCompressionRatio.Checked Then Exit Sub
        If Not LoadFlag Then JUNCTION.ChkCustomVal(CMB_CustomList)
        ' A fixed compression ratio uses no pump curve, so the curve tab, the configuration button
        ' and the RPM, impeller and configuration-name controls are hidden or disabled.
        TAB_Curve.Visible = False
        BTN_PumpConfig.Visible = False
        BTN_PumpConfig.Enabled = False
        LBL_RPM.Enabled = False
        CMB_PumpConfig_RPM.Enabled = False
        LBL_ImpellerDia.Enabled = False
        CMB_PumpConfig_Impeller.Enabled = False
        LBL_ConfigName.Enabled = False
        LBL_ConfigNameHeader.Enabled = False
        FRM_AssignedFlowPressure.Visible = True
        CMB_FlowTypeSlurry.Visible = False
        CMB_FlowPressureUnits.Enabled = True
        CommonControls.EnableControlsInContainer(Me, FRM_Speed, False, False, True)
        LBL_Speed.Enabled = False
        ' The assigned-value field is relabelled as a compression ratio and its units combo is
        ' hidden. The ampersand marks C as the label's access key.
        LBL_AssignedFlowPressure.Text = "&Compression Ratio:"
        CMB_FlowPressureUnits.BindStart()
        CMB_FlowPressureUnits.BindEnd()
        CMB_FlowPressureUnits.Visible = False
        UNITS.Load_Percent_Units(CMB_NominalEfficiencyUnits, False)
        If TXT_AssignedFlowPressure.Enabled And TXT_AssignedFlowPressure.Visible Then TXT_AssignedFlowPressure.Focus()

        CHK_CheckValve.Visible = True
        ' The check valve box is placed 6 pixels below the assigned-value frame so it sits
        ' directly under that frame.
        CHK_CheckValve.Top = FRM_AssignedFlowPressure.Top + FRM_AssignedFlowPressure.Height + 6

        CommonControls.EnableControlsInContainer(Me, FRM_Stagnation, True, True, True)
        ' Only static conditions are allowed with this type, so the stagnation option is disabled
        ' and static is checked.
        OPT_Stagnation_Stagnation.Enabled = False
        OPT_Stagnation_Static.Checked = True

        CHK_ModifyDensity.Visible = False
        FRM_Density.Visible = False
        ' With the density controls hidden, the thermal frame moves up to 3 pixels below the type
        ' frame to close the gap.
        FRM_Thermal.Top = FRM_Type.Top + FRM_Type.Height + 3
        If HighlightOn = -1 Then ToggleHighlightTwice()

    End Sub

End Class
