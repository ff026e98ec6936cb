' Event handlers for the venturi junction form: loss-model option buttons, initial-pressure units,
' the multiplier grid's context menu, the connected-pipe labels and the design alert list. Each
' loss option handler first updates the junction's curve fit type in FormJctObj, unless LoadFlag
' is set. It then rearranges the loss controls, shows or hides the curve tabs according to
' IsAutomatedSizingUsedAny, and reloads the multiplier grid headers. The design alert handlers
' keep the checked list and the current junction's alert usage in step, then call
' CheckDesignAlertsOnTab.
Option Compare Text
Option Strict Off
Option Explicit On

Imports CodeBase.CommonControls
Imports CodeBase.GlobalMod
Imports CodeBase.JUNCTION

Partial Friend Class VenturiForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData
	Implements JUNCTION.iSpecWinOptimization


	Private Sub OPT_Loss_KConstant_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_KConstant.CheckedChanged

		' Errors are skipped only when EXE_Mode is set; otherwise they propagate to the caller.
		If EXE_Mode Then On Error Resume Next

        ' While LoadFlag is set, checking the option only reflects stored data, so the junction
        ' model is written only on a user change.
        If Not LoadFlag Then

            ChkCustomVal(CMB_CustomList)

            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial

		End If

		' The constant-K layout is requested with 0; both curve-based handlers pass 1.
		LossControlArrangement(Me, 0)
		LBL_Loss.Text = "&K:"

		
		
		' With automated sizing the curve tab stays visible on its first page, with the graph and
		' parameters pages hidden; otherwise the whole tab is hidden because a constant K has no
		' curve.
		If IsAutomatedSizingUsedAny Then
			TAB_Curve.SelectedIndex = 0
			TAB_Curve_Graph.TabVisible = False
			TAB_Curve_ParametersAndConstants.TabVisible = False
		Else
			TAB_Curve.Visible = False
		End If
        ' The multiplier headers carry the "K" label here; the curve handlers pass False and an
        ' empty label.
        SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)

        With TXT_Loss
		
		If .Enabled And .Visible Then .Focus()
		End With
		
        ' Runs only when highlighting is on; -1 is the Visual Basic True value.
        If HighlightOn = -1 Then ToggleHighlightTwice()

	End Sub
	
	''' <summary>
	''' This handler has no Handles clause, unlike the other two loss option handlers, so it runs
	''' only when called directly or attached with AddHandler.
	''' </summary>
	Private Sub OPT_Loss_KVariable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		
		If EXE_Mode Then On Error Resume Next
        If Not LoadFlag Then

            ChkCustomVal(CMB_CustomList)

            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypeVariableK

		End If
		
		TAB_Curve.Visible = True
		
		If IsAutomatedSizingUsedAny Then 
			TAB_Curve.SelectedIndex = 0
		Else
			TAB_Curve.SelectedIndex = 2
		End If
		

		LossControlArrangement(Me, 1)
        DisplaySpecWinCurveData(Me, FormJctObj, 0)
        SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)

		With BTN_Constants
			' The constants button is focused and flashed only for a user change, never during
			' form load.
			If .Visible And .Enabled And LoadFlag = False Then 
				.Focus()
				ButtonFlash(True)
			End If
		End With

		SizeGridGeneric(GRD_Constants, 10, 0, False, False)
		If Not IsAutomatedSizingUsedAny Then TAB_Curve.SelectedTab = TAB_Curve_ParametersAndConstants

		
		If HighlightOn = -1 Then ToggleHighlightTwice()

	End Sub
	
	Private Sub OPT_Loss_ResistanceCurve_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_ResistanceCurve.CheckedChanged

		If EXE_Mode Then On Error Resume Next

        If Not LoadFlag Then

            ChkCustomVal(CMB_CustomList)

            ' A fit type already between Polynomial and XYInterpolation inclusive is kept, so a
            ' curve type chosen earlier survives reselecting this option; any value outside that
            ' range falls back to Polynomial.
            If FormJctObj.SpecificJunctionType.CurveFitType < curvefittypeEnums.curvefittypePolynomial Or FormJctObj.SpecificJunctionType.CurveFitType > curvefittypeEnums.curvefittypeXYInterpolation Then _
            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial

		End If

		TAB_Curve.Visible = True

        If IsAutomatedSizingUsedAny Then
            TAB_Curve.SelectedIndex = 0
        Else
            TAB_Curve.SelectedIndex = 2
        End If

        LossControlArrangement(Me, 1)
        DisplaySpecWinCurveData(Me, FormJctObj, 0)
        SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)

        With BTN_Constants
            If .Visible And .Enabled And LoadFlag = False Then
                .Focus()
                ButtonFlash(True)
            End If
        End With

        SizeGridGeneric(GRD_Constants, 10, 0, False, False)
        If Not IsAutomatedSizingUsedAny Then TAB_Curve.SelectedTab = TAB_Curve_ParametersAndConstants

        If HighlightOn = -1 Then ToggleHighlightTwice()

	End Sub
	
	
	''' <summary>
	''' CheckedChanged also fires when this button is unchecked, and the handler does not test
	''' Checked, so the units list is reloaded with index 0 on both transitions.
	''' </summary>
	Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
		LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
	End Sub
	
	Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
		LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
	End Sub
	
	Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
		

		Me.Cursor = Cursors.WaitCursor
		mEditGrid.Hide()
		
		Dim EditMode As String
		EditMode = e.ClickedItem.Name

        ' Items are matched by Name, and Option Compare Text makes that match case-insensitive; an
        ' unmatched item does nothing, but the cursor is still reset.
        Select Case EditMode
            Case Is = mPaste.Name
                SpecWindowPasteMultipliers(GRD_LossMultiplier)

            Case Is = mClear.Name
                GRD_LossMultiplier.Clear()
                ' After clearing, headers are rebuilt from the selected loss model option: index 0
                ' gets "Cd", 1 gets "K", and any other result gets no label.
                Select Case GetOption(FRM_LossModel, -1)
                    Case 0
                        SpecWindowLoadMultiplierHeaders(Me, True, "Cd", True, False, False, 0)
                    Case 1
                        SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)
                    Case Else
                        SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)
                End Select

            Case Is = mImport.Name
                Call SpecWindowImportMultipliers(GRD_LossMultiplier, 0)

            Case Is = mCopy.Name
                Call SpecWindowCopyMultipliers(GRD_LossMultiplier, False, False)
        End Select

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.Cursor = System.Windows.Forms.Cursors.Default


	End Sub
	
	Private Sub mEditGrid_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mEditGrid.Opening
		
	End Sub
	
	
	Private Sub GRA_Curve_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRA_Curve.DoubleClick
		
		' A double-click on the graph acts as the update button, but only while that button is
		' enabled.
		If BTN_UpdateGraph.Enabled = True Then BTN_UpdateGraph_Click(BTN_UpdateGraph, New System.EventArgs())
		
	End Sub
	
	
	Private Sub LBL_DownstreamPipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        ' The popup shows the pipe whose number is the label's text; CInt throws on empty or
        ' non-numeric text, and that exception is swallowed, so no popup appears. The matching
        ' MouseUp hides it, so the popup lasts only while the right button is held.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
	End Sub

	Private Sub LBL_DownstreamPipe_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
		' Hides the tooltip opened by the right-button press on the same label.
		If e.Button = System.Windows.Forms.MouseButtons.Right Then
			globalToolTip.Hide()
		End If
	End Sub

	Private Sub LBL_UpstreamPipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
	End Sub

	Private Sub LBL_UpstreamPipe_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
		If e.Button = System.Windows.Forms.MouseButtons.Right Then
			globalToolTip.Hide()
		End If
	End Sub

	''' <summary>
	''' Same pattern as the downstream-pipe label, using this label's own text as the pipe number.
	''' </summary>
	Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
		If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
		End If
	End Sub
	
	Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
		If e.Button = System.Windows.Forms.MouseButtons.Right Then
			globalToolTip.Hide()
		End If
	End Sub
	
	Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
		If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
		End If
	End Sub
	
	Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
		If e.Button = System.Windows.Forms.MouseButtons.Right Then
			globalToolTip.Hide()
		End If
	End Sub
	
	Private Sub GRD_Constants_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.ComboCloseUp
		
		' The combo index is saved when the grid's dropdown closes, in the shared
		' NewGridComboIndex field.
		NewGridComboIndex = GRD_Constants.ComboIndex
		
	End Sub
	
	Private Sub VenturiForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)
	End Sub

    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck

        Dim tlng As Integer
        Dim tbool As Boolean
        Dim tidx As Integer

        ' A negative index carries no list item, so nothing is updated.
        If e.Index < 0 Then Exit Sub
        ' Each list item's Value holds a design alert set ID, not a position in the manager.
        tlng = CType(LST_DesignAlerts.Items.Item(e.Index), AFTListItem).Value

        ' Mark DA Used or Not Used in Design Alert Manager
        tbool = CBool(e.NewValue)
        tidx = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(tlng)

        ' Only an index above 0 counts as found; 0 or less leaves the junction unchanged.
        If tidx > 0 Then
            JctObj(CurrentJctIndex).UpdateDesignAlertUsage(tidx, tbool)
        End If

        ' e is passed on because the list does not yet show the pending check state.
        CheckDesignAlertsOnTab(e)

    End Sub


	Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
		CheckDesignAlertsOnTab()
	End Sub
	
	Private Sub BTN_DAAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
		' ListSelect mode -1 selects all items, 0 clears them and 1 inverts them; each design
		' alert button then refreshes the tab.
		ListSelect( - 1, LST_DesignAlerts, True)
		CheckDesignAlertsOnTab()
	End Sub
	
	Private Sub BTN_DANone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
		ListSelect( 0, LST_DesignAlerts, True)
		CheckDesignAlertsOnTab()
	End Sub
	
	Private Sub BTN_DAInvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
		ListSelect(1, LST_DesignAlerts, True)
		CheckDesignAlertsOnTab()
	End Sub
	
	Private Sub BTN_DAManager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
		Dim DesignAlertMgrFm As DesignAlertMgrFrm = New DesignAlertMgrFrm
		Dim i_index, i As Integer
		DesignAlertMgrFm.HideObjectList = True
		' The manager dialog is modal, and alerts may change inside it, so the list is refilled
		' only after it closes.
		DesignAlertMgrFm.ShowDialog(Me)
		
		COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
		' Set IDs from the current junction are checked again by a 1-based loop; IDs no longer in
		' the list return a negative index and are skipped. SetItemChecked raises ItemCheck when
		' it changes an item's state, so the usage update in that handler also runs here.
		If CurrentJctIndex > 0 Then

            With JctObj(CurrentJctIndex)
                For i = 1 To .NumDesignAlerts
                    i_index = CommonControls.Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(i))
                    If i_index >= 0 Then
                        LST_DesignAlerts.SetItemChecked(i_index, True)
                    End If
                Next
            End With

        End If

		CheckDesignAlertsOnTab()
		
	End Sub
	
	
End Class
