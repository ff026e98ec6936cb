' Event handlers for the spray junction editor. They keep the form's controls consistent with the
' chosen options. The spray nozzle or sparger geometry choice decides the flow-area label and
' whether the hole-count box is shown. The resistance-curve loss option moves the user to the
' curve constants and keeps the curve fit type in a valid range. The cost options enable the cost
' controls only for monetary cost data and then re-check optimization on the sizing tab. The event
' tabs and transient-data tabs stay paired, and each design alert check is written back to the
' current junction. LoadFlag separates loading from user edits: while it is set, custom-value
' checks, curve-fit changes and button focusing are skipped.
Option Strict Off
Option Explicit On
Imports System.Math

Partial Friend Class SprayForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData
	Implements JUNCTION.iCommonJunctionTransientform

#Region "Control Event Handlers"
	Private Sub OPT_Loss_ResistanceCurve_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Loss_ResistanceCurve.CheckedChanged
		' Errors are trapped only when EXE_Mode is set: the error text is shown in a message box
		' and the handler leaves through ExitSub. Otherwise the exception reaches the caller.
		If EXE_Mode Then On Error GoTo ErrorHandler
		If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
		TXT_Loss.Text = "" 'need to flush the current value
		If LoadFlag = False Then
			' Any curve fit type outside the range from polynomial to XY interpolation is reset to
			' polynomial. This happens only on a user change, so stored data read during loading
			' is left as it is.
			If (FormJctObj.SpecificJunctionType.CurveFitType < curvefittypeEnums.curvefittypePolynomial) Or (FormJctObj.SpecificJunctionType.CurveFitType > curvefittypeEnums.curvefittypeXYInterpolation) Then
				FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
			End If
		End If
        ' The curve tab is selected by index before the controls are rearranged; the
        ' parameters-and-constants tab is selected by reference further down.
        TAB_Curve.SelectedIndex = 1
        VariableLossControlArrangement()
        TXT_Loss.Text = "" 'need to flush the current value
        ' Focus and the flashing prompt go to the constants button only when the user made the
        ' change and the button is visible and enabled.
        If BTN_Constants.Visible = True And BTN_Constants.Enabled = True And LoadFlag = False Then
            BTN_Constants.Focus()
            ButtonFlash(True)
        End If
        SizeGridGeneric(GRD_Constants, 10, 0, False, False)
        TAB_Curve.SelectedTab = TAB_Curve_ParametersAndConstants
        If HighlightOn <> 0 Then ToggleHighlightTwice()

ExitSub:
		Exit Sub
ErrorHandler: 
		Call MsgBox(ErrorToString, MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, AFTAppName)
        Resume ExitSub
	End Sub
	
	Private Sub OPT_Geometry_Sparger_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Geometry_Sparger.CheckedChanged
			' Sparger geometry relabels the flow area as the area of one hole and shows the
			' hole-count box, focusing it when it can take focus.
			If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
        'need to load up Single Hole Discharge Flow Area:
        LBL_FlowArea.Text = "Single Hole Discharge &Flow Area:"
		LBL_Sparger.Visible = True
		TXT_SpargerHoles.Visible = True
		If TXT_SpargerHoles.Visible = True And TXT_SpargerHoles.Enabled = True Then TXT_SpargerHoles.Focus()
        If HighlightOn <> 0 Then ToggleHighlightTwice()
    End Sub
	
	Private Sub OPT_Geometry_SprayNozzle_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Geometry_SprayNozzle.CheckedChanged
        If LoadFlag = False Then
            ChkCustomVal(CMB_CustomList)
        End If
        LBL_FlowArea.Text = "Discharge &Flow Area:"
		LBL_Sparger.Visible = False
		' The hole count is cleared as well as hidden, so a nozzle keeps no stale sparger value.
		TXT_SpargerHoles.Text = ""
		TXT_SpargerHoles.Visible = False

        If HighlightOn <> 0 Then ToggleHighlightTwice()
	End Sub
	
	Private Sub OPT_BackPressureType_Head_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_BackPressureType_Head.CheckedChanged
		'This routine is only called when the user manually changes the option.  If the user
		'  changes the units after changing the option, then there is no call to this routine.
		Call LoadInitialPressureUnits(0, CMB_BackPressureUnits, False)
	End Sub
	
	Private Sub OPT_BackPressureType_Pressure_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_BackPressureType_Pressure.CheckedChanged
		'This routine is only called when the user manually changes the option.  If the user
		'  changes the units after changing the option, then there is no call to this routine.
		Call LoadInitialPressureUnits(1, CMB_BackPressureUnits, False)
	End Sub
	
	Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
		' The cost database description, the cost list and the set-cost button are usable only
		' when the cost data type is monetary.
		If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
			LBL_CostDBDesc.Enabled = True
			LST_CostsInfo.Enabled = True
			BTN_SetJctCost.Enabled = True
		Else
			LBL_CostDBDesc.Enabled = False
			LST_CostsInfo.Enabled = False
			BTN_SetJctCost.Enabled = False
		End If
        ' The optimization check receives the current FRM_Sizing option minus one, the option
        ' itself, and the number of checked constraints.
        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        ' Excluding cost always disables the cost controls, whatever the cost data type.
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False


        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        'This routine is only called when the user manually changes the option.  If the user
        '  changes the units after changing the option, then there is no call to this routine.
        Call LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        'This routine is only called when the user manually changes the option.  If the user
        '  changes the units after changing the option, then there is no call to this routine.
        Call LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub GRA_Curve_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRA_Curve.DoubleClick
        ' A double-click on the graph acts like the Update Graph button, but only while that
        ' button is enabled.
        If BTN_UpdateGraph.Enabled = True Then Call BTN_UpdateGraph_Click(BTN_UpdateGraph, New System.EventArgs())
    End Sub

    Private Sub SprayForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call SetFonts(Me)
    End Sub

    Private Sub GRD_TransientData_FirstTransient_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_FirstTransient.BeforeMouseDown
        ' A right-click opens the shared edit menu at the mouse position. Cancelling the event
        ' stops the grid from also handling the click as a normal mouse-down.
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(CType(eventSender, System.Windows.Forms.Control), eventArgs.X, eventArgs.Y)
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_FirstTransient_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.SetupEditor
        ' The cell editor gets the same menu, so a right-click while a cell is being edited also
        ' offers it.
        CType(GRD_TransientData_FirstTransient, C1.Win.C1FlexGrid.C1FlexGridBase).Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub GRD_TransientData_SecondTransient_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_SecondTransient.BeforeMouseDown
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(CType(eventSender, System.Windows.Forms.Control), eventArgs.X, eventArgs.Y)
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.SetupEditor
        CType(GRD_TransientData_SecondTransient, C1.Win.C1FlexGrid.C1FlexGridBase).Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub TAB_Event_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Event.Click
        'Change tab to correspond to event tab
        If TAB_Event_FirstEvent.IsSelected Then
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        ElseIf TAB_Event_SecondEvent.IsSelected Then
            TAB_TransientData.SelectedTab = TAB_TransientData_SecondTransient
        Else
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        End If
    End Sub


    Private Sub TAB_TransientData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_TransientData.Click
        'Change tab to correspond to event tab
        If TAB_TransientData_FirstTransient.IsSelected Then
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        ElseIf TAB_TransientData_SecondTransient.IsSelected Then
            TAB_Event.SelectedTab = TAB_Event_SecondEvent
        Else
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If
    End Sub
#End Region


#Region "Menu Handlers"
    Private Sub LST_DesignAlerts_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        'turns off or on alert
        Dim DAID, Index As Integer
        Dim State As Boolean

        ' A negative index means no item, so nothing is updated.
        If eventArgs.Index < 0 Then Exit Sub

        DAID = CType(LST_DesignAlerts.Items(eventArgs.Index), AFTListItem).Value
        ' ItemCheck fires before the list changes its check state, so the new state is taken from
        ' NewValue rather than from the list.
        State = eventArgs.NewValue
        ' The item's value is a design alert set ID; only a positive index from the manager
        ' updates the current junction's usage.
        Index = DesignAlertMgr.GetDAIndexFromSetID(DAID)
        If Index > 0 Then Call JctObj(CurrentJctIndex).UpdateDesignAlertUsage(Index, State)

        Call CheckDesignAlertsOnTab(eventArgs)
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAAll.Click
        ' ListSelect mode -1 is used here, 0 for None and 1 for Invert, each on the same alert
        ' list.
        Call ListSelect(-1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DANone.Click
        Call ListSelect(0, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAInvert.Click
        Call ListSelect(1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAManager_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAManager.Click
        Dim iIndex, i As Integer

        'alert manager code
        Dim Fmain As New DesignAlertMgrFrm
        ' The manager dialog is shown modally with its object list hidden. Only after it closes is
        ' the alert list refilled from the manager.
        Fmain.HideObjectList = True


        'Load manages list controls
        Fmain.ShowDialog(Me)


        'need to repopulate alerts
        DesignAlertMgr.FillDesignAlertCheckedList((LST_DesignAlerts), 1, False)


        'check it
        If CurrentJctIndex > 0 Then
            With JctObj(CurrentJctIndex)
                For i = 1 To .NumDesignAlerts
                    iIndex = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(i))
                    If iIndex >= 0 Then LST_DesignAlerts.SetItemChecked(iIndex, True)
                Next i
            End With
        End If


        CheckDesignAlertsOnTab()
    End Sub
#End Region


End Class
