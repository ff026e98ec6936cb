' Copies the area change dialog's entries onto the junction object and handles the dialog's
' control events. Transfer_AreaChange_Data runs in a fixed order: common junction data first, then
' the area change fields, then the cost flag through TransferOptimizationData, then the design
' alerts rebuilt from the checked list, and last the custom type check. The type option handlers
' clear the angle and loss boxes and rearrange the images. Angle and base area edits call
' UpdateLossValue, which refills the loss box from Calculate_K or from the user's own entry. The
' design alert handlers keep the tab icon in step with how many alerts are checked.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class AreaChangeForm
	Inherits System.Windows.Forms.Form
		
	Implements JUNCTION.iCommonJunctionForm
	
#Region "Windows Form Designer generated code "
#End Region 
	
	Private Sub Transfer_AreaChange_Data()
		
		' In EXE_Mode a failing statement is skipped and the transfer goes on. A box that CSingle
		' cannot parse leaves that one field unassigned instead of stopping the whole save.
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		Dim JctTypeData As String
		Dim DataSource As datasourceEnum
		Dim Data2Save As String
		
		JUNCTION.XferCommonJctData(Me)
		
		' Transition comes from whichever image is visible. Cone and abrupt images map to the same
		' two values, so only the direction is kept here; conical versus abrupt is recorded
		' separately in ACType.
		With FormJctObj.JAreaChange
			'Loss Value (user specified)
			If Len(TXT_Loss.Text) > 0 Then
				.LossValueUser = CSingle(TXT_Loss.Text, False, False)
			Else
				' A blank loss box is stored as -1, which UpdateLossValue also uses to mean no
				' value.
				.LossValueUser = -1
			End If
			
			'Junction Type
			If IMG_ContractionCone.Visible Then
				.Transition = JctTransitionEnum.jcttransContraction
			ElseIf IMG_ExpansionCone.Visible Then 
				.Transition = JctTransitionEnum.jcttransExpansion
			ElseIf IMG_ContractionAbrupt.Visible Then 
				.Transition = JctTransitionEnum.jcttransContraction
			ElseIf IMG_ExpansionAbrupt.Visible Then 
				.Transition = JctTransitionEnum.jcttransExpansion
			Else
				'THIS SHOULD NEVER HAPPEN
				.Transition = JctTransitionEnum.jcttransNull
			End If
			
			'Change Trans_Value's (Angle, Loss, Base Area)
			If OPT_Type_Conical.Checked Then
				' ACType codes are 0 for conical, 1 for abrupt and 2 for user specified. If no
				' option is checked, ACType keeps whatever the object already held.
				.ACType = 0
			ElseIf OPT_Type_Abrupt.Checked Then 
				.ACType = 1
			ElseIf OPT_Type_User.Checked Then 
				.ACType = 2
			End If
			
			' Only a conical type stores an angle. For example, conical with "30" stores 30, while
			' conical with a blank box, abrupt or user specified all store -1.
			Select Case .ACType
				Case 2
					.Angle = -1
				Case 0
					If Len(TXT_Angle.Text) > 0 Then
						.Angle = CSingle(TXT_Angle.Text, False, False)
					Else
						.Angle = -1
					End If
				Case 1
					.Angle = -1
			End Select
			
			.BaseAreaUnits = "None"
			
			'Base Area Type
			.BaseAreaType = CType(CMB_BaseAreaType.AFTListSelectedValue(), BaseAreaTypeEnum)
			' A negative value from the base area combo falls back to upstream.
			If .BaseAreaType < 0 Then
				.BaseAreaType = BaseAreaTypeEnum.baseareaUpstream
			End If
			
			' Base area types of 2 and above take the typed area and its units; lower types store
			' 0 with units "None".
			If .BaseAreaType >= 2 Then
				.BaseAreaValue = CSingle(TXT_UserBaseArea.Text, False, False)
				.BaseAreaUnits = CMB_UserBaseAreaUnits.Text
			Else
				.BaseAreaValue = 0.0#
				.BaseAreaUnits = "None"
			End If
			
			' A blank restricted area box is stored as 0 with units "None", matching the base area
			' default.
			If Len(TXT_RestrictedArea.Text) > 0 Then
				.RestrictedArea = CSingle(TXT_RestrictedArea.Text, False, False)
				.RestrictedAreaUnits = CMB_RestrictedAreaUnits.Text
			Else
				.RestrictedArea = 0.0#
				.RestrictedAreaUnits = "None"
			End If
		End With
		
		' The cost option is written after the area change fields, onto the same JAreaChange
		' object.
		TransferOptimizationData()
		
		Dim JctSizingData As CJctCommon
		JctSizingData = FormJctObj
		
		' The junction's design alerts are emptied, then each checked list item's value is added
		' back. The object's list therefore ends up matching exactly what is checked.
		With JctSizingData
			'Clear the design alerts
			.ClearAllDesignAlerts()
			'Add them back
			Dim I As AFTListItem
			For	Each I In LST_DesignAlerts.CheckedItems
				.AddDesignAlert(I.Value, 2, COMPDATA.objtypesEnum.objtypeJct)
			Next 
		End With
		
		'Handle Custom Types
		If Not EmptyString(FormJctObj.CustomName) Then
			' For a custom type, the scenario data is built against OriginalCustomData. Fields
			' that are not custom are removed unless the custom junction itself is being edited.
			' If any field is left non-null, CustomName is set to "None".
			JctTypeData = FormJctObj.JAreaChange.BuildJctTypeData(True)
			Data2Save = FormJctObj.JAreaChange.BuildJctTypeScenarioData(3, 2, JctTypeData, 0, 2, OriginalCustomData, 0, 0, DataSource, "", -1, 0, 0, 0)
			
			If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
				Data2Save = FormJctObj.JAreaChange.RemoveNonCustomData(Data2Save)
			End If
			
			If Not AreAllFieldsNull(Data2Save, 1) Then
				FormJctObj.CustomName = "None"
			End If
			
		End If
		
	End Sub
	
	''' <summary>
	''' Maps the cost option to OptimizeFlag: do not include gives 0, cost report only gives 2, and
	''' any other choice gives 3.
	''' </summary>
	Private Sub TransferOptimizationData()
		
		'Return current sizing information back to area change object
		Dim JctSizingData As CJctAreaChange
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		JctSizingData = FormJctObj.JAreaChange
		
		With JctSizingData
			If OPT_Cost_DoNotInclude.Checked Then
				.OptimizeFlag = 0
			ElseIf OPT_Cost_CostReportOnly.Checked Then 
				.OptimizeFlag = 2
			Else
				.OptimizeFlag = 3
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' WinForms raises ItemCheck before CheckedItems changes, so CheckedCountAfter is handed the
	''' pending change to count the new state. With at least one alert checked the tab shows image
	''' 3; with none it shows no image (-1).
	''' </summary>
	Private Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
		Dim NumChecked As Integer = CheckedCountAfter(LST_DesignAlerts, ChangingItem)
		
		With TAB_DesignAlerts
			.Text = Trim(TAB_DesignAlerts.Text)
			
			If NumChecked > 0 Then
				.ImageIndex = 3
			Else
				.ImageIndex = -1
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' The angle is checked against 0 to 180 as it is typed. A rejected angle clears CloseFormFlag
	''' and leaves the loss box alone; an accepted angle recomputes the loss.
	''' </summary>
	Private Sub TXT_Angle_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Angle.TextChanged
		Dim Cancel As Boolean = False
		CheckParameterMagnitudeAsValue(TXT_Angle.Text, "Area Change Angle", 0, 0, 180, 0, False, "", Cancel)
		If Cancel Then CloseFormFlag = False Else UpdateLossValue()
	End Sub
	
	Private Sub TXT_Angle_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Angle.Leave
		Dim AngleOK As Boolean = True
		' The same 0 to 180 check runs again when focus leaves the box (the check clears AngleOK
		' when it rejects the angle).
		CheckParameterMagnitude(TXT_Angle, "Area Change Angle", 0, 0, 180, 0, AngleOK, False)
		If Not AngleOK Then CloseFormFlag = False Else UpdateLossValue()
	End Sub
	
	''' <summary>
	''' Once loading has finished, each key press in the loss box first runs ChkCustomVal on the
	''' custom list. Delete and Insert are then swallowed while conical or abrupt is selected,
	''' because those losses are filled in by UpdateLossValue.
	''' </summary>
	Private Sub TXT_Loss_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TXT_Loss.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		Dim MsgText As String
		' KeyData divided by &H10000 leaves only the modifier key bits.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		
		If Not LoadFlag Then
			JUNCTION.ChkCustomVal(CMB_CustomList)
		End If
		
		If (OPT_Type_Conical.Checked Or OPT_Type_Abrupt.Checked) And (KeyCode = System.Windows.Forms.Keys.Delete Or KeyCode = System.Windows.Forms.Keys.Insert) Then
			'ERROR CHECKING POINT
			MsgText = "Standard type area change losses cannot be modified. To enter a"
			MsgText = MsgText & " custom loss coefficient select the Custom type area change."
			MsgBox(MsgText, MsgBoxStyle.Exclamation, AFTAppName)
			KeyCode = 0
			eventArgs.Handled = True
		End If
		
	End Sub
	
	''' <summary>
	''' Companion to the KeyDown check. For standard types, any typed character is replaced by
	''' Chr(0) and marked handled, so nothing reaches the box.
	''' </summary>
	Private Sub TXT_Loss_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TXT_Loss.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		If OPT_Type_Conical.Checked Or OPT_Type_Abrupt.Checked Then
			Dim MsgText As String
			'ERROR CHECKING POINT
			MsgText = "Standard type area change losses cannot be modified. To enter a"
			MsgText = MsgText & " custom loss coefficient select the User Specified type area change."
			MsgBox(MsgText, MsgBoxStyle.Exclamation, AFTAppName)
			KeyAscii = 0
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' The value starts at -1, meaning none. Calculate_K is used when the area ratio is defined and
	''' either an angle is entered or abrupt is selected. Otherwise a user specified type re-reads
	''' its own entry, so "0.5" is reformatted by FormatStandard. Conical with a blank angle ends at
	''' -1, which empties the box.
	''' </summary>
	Private Sub UpdateLossValue()
		Dim Value As Single
		Value = -1.0#
		
		If LBL_AreaRatio.Text <> "Undefined" And Len(TXT_Angle.Text) > 0 Then
			Value = Calculate_K()
		ElseIf LBL_AreaRatio.Text <> "Undefined" And OPT_Type_Abrupt.Checked Then 
			Value = Calculate_K()
		ElseIf OPT_Type_User.Checked And Len(TXT_Loss.Text) > 0 Then 
			Value = CSingle(TXT_Loss.Text, False, False)
		End If
		
		If Value >= 0 Then
			TXT_Loss.Text = FormatStandard(Value, True)
		Else
			TXT_Loss.Text = ""
		End If
	End Sub
	
	
	''' <summary>
	''' Leaving the base area box refreshes the loss value.
	''' </summary>
	Private Sub TXT_UserBaseArea_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_UserBaseArea.Leave
		UpdateLossValue()
	End Sub
	
	''' <summary>
	''' A pipe number label of "None" means no pipe is connected. Otherwise the number is mapped
	''' through PipeIndexFromTag and the jump button's handler moves to that pipe.
	''' </summary>
	Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
		If LBL_ConnectedPipe_Upstream.Text = "None" Then
			Exit Sub
		Else
			JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Upstream.Text, False))
			
		End If
		Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
	End Sub
	
	Private Sub LBL_ConnectedPipe_DownStream_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_DownStream.DoubleClick
		If LBL_ConnectedPipe_DownStream.Text = "None" Then
			Exit Sub
		Else
			JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_DownStream.Text, False))
		End If
		Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
	End Sub
	
	''' <summary>
	''' Reloads the initial pressure units list for head (mode 0); the pressure option below uses
	''' mode 1.
	''' </summary>
	Private Sub OPT_InitialHead_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialHead.CheckedChanged
		JUNCTION.LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
	End Sub
	
	Private Sub OPT_InitialPressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure.CheckedChanged
		JUNCTION.LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
	End Sub
	
	''' <summary>
	''' Excluding cost disables the cost database controls. The sizing tab indicator is then
	''' refreshed through CheckOptimizationOnTab.
	''' </summary>
	Private Sub OPT_Cost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Cost_DoNotInclude.CheckedChanged
		
		LBL_CostDBDesc.Enabled = False
		LST_CostsInfo.Enabled = False
		BTN_SetJctCost.Enabled = False
		
		JUNCTION.CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
		JUNCTION.CheckOptimizationOnTab(TAB_Sizing, -1, 0, 0)
	End Sub
	
	Private Sub OPT_Cost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Cost_CostReportOnly.CheckedChanged
		' The cost database controls are enabled only when the cost data type is monetary.
		If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
			LBL_CostDBDesc.Enabled = True
			LST_CostsInfo.Enabled = True
			BTN_SetJctCost.Enabled = True
		Else
			LBL_CostDBDesc.Enabled = False
			LST_CostsInfo.Enabled = False
			BTN_SetJctCost.Enabled = False
		End If
		
		JUNCTION.CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
		JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 0, 1, 0)
		
	End Sub
	
	Private Sub OPT_Cost_IncludeAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Cost_IncludeAll.CheckedChanged
		If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
			LBL_CostDBDesc.Enabled = True
			LST_CostsInfo.Enabled = True
			BTN_SetJctCost.Enabled = True
		Else
			LBL_CostDBDesc.Enabled = False
			LST_CostsInfo.Enabled = False
			BTN_SetJctCost.Enabled = False
		End If
		
		JUNCTION.CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
		JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 1, 2, 0)
		
	End Sub
	
	''' <summary>
	''' Each type option handler sets the image label from ExpandContractType, enables or disables
	''' the angle box, clears the angle and loss boxes, rearranges the images and moves focus. When
	''' HighlightOn is -1 the highlight is toggled twice.
	''' </summary>
	Private Sub OPT_Type_Conical_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_Conical.CheckedChanged
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		If Not LoadFlag Then
			JUNCTION.ChkCustomVal(CMB_CustomList)
		End If
		
		If ExpandContractType = JctTransitionEnum.jcttransExpansion Then
			LBL_Image.Text = "Expansion"
		ElseIf ExpandContractType = JctTransitionEnum.jcttransContraction Then 
			LBL_Image.Text = "Contraction"
		End If
		
		' Conical is the only type that enables the angle box. Its loss stays blank until an angle
		' is entered.
		FRM_Angle.Enabled = True
		TXT_Angle.Enabled = True
		TXT_Angle.Text = ""
		TXT_Loss.Text = ""
		
		ArrangeImages()
		
		'Put focus in the Angle box
		With TXT_Angle
			If (.Enabled) And (.Visible) Then
				.Focus()
			End If
		End With
		
		If HighlightOn = -1 Then
			ToggleHighlightTwice()
		End If
	End Sub
	
	''' <summary>
	''' Abrupt needs no angle, so the loss is recomputed at once from the area ratio.
	''' </summary>
	Private Sub OPT_Type_Abrupt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_Abrupt.CheckedChanged
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		If Not LoadFlag Then
			JUNCTION.ChkCustomVal(CMB_CustomList)
		End If
		
		If ExpandContractType = JctTransitionEnum.jcttransExpansion Then
			LBL_Image.Text = "Expansion"
		ElseIf ExpandContractType = JctTransitionEnum.jcttransContraction Then 
			LBL_Image.Text = "Contraction"
		End If
		
		FRM_Angle.Enabled = False
		TXT_Angle.Enabled = False
		TXT_Angle.Text = ""
		TXT_Loss.Text = ""
		
		ArrangeImages()
		
		'Put focus in the Loss box
		With TXT_Loss
			If (.Enabled) And (.Visible) Then
				.Focus()
			End If
		End With
		
		'Recalculate the Loss value for Abrupt
		UpdateLossValue()
		
		If HighlightOn = -1 Then
			ToggleHighlightTwice()
		End If
	End Sub
	
	''' <summary>
	''' User specified clears the loss box for the user to type a value and does not recompute it.
	''' </summary>
	Private Sub OPT_Type_User_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_User.CheckedChanged
	
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		If Not LoadFlag Then
			JUNCTION.ChkCustomVal(CMB_CustomList)
		End If
		
		If ExpandContractType = JctTransitionEnum.jcttransExpansion Then
			LBL_Image.Text = "Expansion"
		ElseIf ExpandContractType = JctTransitionEnum.jcttransContraction Then 
			LBL_Image.Text = "Contraction"
		End If
		
		FRM_Angle.Enabled = False
		TXT_Angle.Enabled = False
		TXT_Angle.Text = ""
		TXT_Loss.Text = ""
		
		ArrangeImages()
		
		'Put focus in the Loss box
		With TXT_Loss
			If (.Enabled) And (.Visible) Then
				.Focus()
			End If
		End With
		
		If HighlightOn = -1 Then
			ToggleHighlightTwice()
		End If
	End Sub
	
	''' <summary>
	''' A right-button press shows the pipe popup for the number in the label. Text such as "None"
	''' makes CInt throw, which is caught so no popup appears. The matching MouseUp handlers hide
	''' the tooltip.
	''' </summary>
	Private Sub LBL_DownstreamPipe_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
		If e.Button = System.Windows.Forms.MouseButtons.Right Then
			Dim PipeID As Integer
			Try 
				PipeID = CInt(LBL_ConnectedPipe_DownStream.Text)
				globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, PipeID, LBL_ConnectedPipe_DownStream, PopUpConstants.popupSelectData, False)
			Catch Excep As System.Exception
				'no action
			End Try
		End If
	End Sub
	
	Private Sub LBL_DownstreamPipe_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
		If e.Button = System.Windows.Forms.MouseButtons.Right Then
			globalToolTip.Hide()
		End If
	End Sub
	
	Private Sub LBL_UpstreamPipe_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
		If e.Button = System.Windows.Forms.MouseButtons.Right Then
			Dim PipeID As Integer
			Try 
				PipeID = CInt(LBL_ConnectedPipe_Upstream.Text)
				globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, PipeID, LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
			Catch Excep As System.Exception
				'no action
			End Try
		End If
	End Sub
	
	
	Private Sub LBL_UpstreamPipe_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
		If e.Button = System.Windows.Forms.MouseButtons.Right Then
			globalToolTip.Hide()
		End If
	End Sub
	
	Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_DownStream.MouseDown
		If e.Button = System.Windows.Forms.MouseButtons.Right Then
			Dim PipeID As Integer
			Try 
				PipeID = CInt(LBL_ConnectedPipe_DownStream.Text)
				globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_DownStream.Text), LBL_ConnectedPipe_DownStream, PopUpConstants.popupSelectData, False)
			Catch Excep As System.Exception
				'no action
			End Try
		End If
	End Sub
	
	Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_DownStream.MouseUp
		If e.Button = System.Windows.Forms.MouseButtons.Right Then
			globalToolTip.Hide()
		End If
	End Sub
	
	Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
		If e.Button = System.Windows.Forms.MouseButtons.Right Then
			Dim PipeID As Integer
			Try 
				PipeID = CInt(LBL_ConnectedPipe_Upstream.Text)
				globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
			Catch Excep As System.Exception
				'no action
			End Try
		End If
	End Sub
	
	Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
		If e.Button = System.Windows.Forms.MouseButtons.Right Then
			globalToolTip.Hide()
		End If
	End Sub
	
	''' <summary>
	''' After the manager dialog closes, the alert list is refilled. Each alert assigned to the
	''' current junction, counted from 1 to NumDesignAlerts, is then re-checked by item data; alerts
	''' no longer found in the list (index below 0) are skipped.
	''' </summary>
	Private Sub BTN_DAManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
		Dim Index As Integer

		'Bring up the Design Alert Manager
		Dim frmDesignAlertMgr As New DesignAlertMgrFrm
		frmDesignAlertMgr.HideObjectList = True
		frmDesignAlertMgr.ShowDialog(Me)
		
		Dim X As Integer
		COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
		
		'Handle the Design Alerts assigned
		If CurrentJctIndex > 0 Then
			For X = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
				Index = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex)(X))
				If Index >= 0 Then
					LST_DesignAlerts.SetItemChecked(Index, True)
				End If
			Next X
		End If
		CheckDesignAlertsOnTab()
		
	End Sub

	''' <summary>
	''' The item's value is a set ID, which is turned into a design alert index. Only a positive
	''' index updates usage on the junction at once. NewValue converts to True for checked or
	''' indeterminate and False for unchecked.
	''' </summary>
	Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
		If e.Index < 0 Then
			Exit Sub
		End If
		Dim Index As Integer = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value
		Dim DAIndex As Integer
		Dim UseFlag As Boolean = e.NewValue
		DAIndex = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(Index)
		If DAIndex > 0 Then
			JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DAIndex, UseFlag)
		End If
		CheckDesignAlertsOnTab(e)
	End Sub

	Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
		CheckDesignAlertsOnTab()
	End Sub

	''' <summary>
	''' The All, None and Invert buttons pass -1, 0 and 1 to ListSelect, then refresh the tab icon.
	''' </summary>
	Private Sub BTN_DAAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
		ListSelect(-1, LST_DesignAlerts, True)
		CheckDesignAlertsOnTab()
	End Sub

	Private Sub BTN_DANone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
		ListSelect(0, LST_DesignAlerts, True)
		CheckDesignAlertsOnTab()
	End Sub
	
	Private Sub BTN_DAInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
		ListSelect(1, LST_DesignAlerts, True)
		CheckDesignAlertsOnTab()
	End Sub

End Class
