' Windows Forms spec window for a venturi junction. It copies the junction's stored venturi data
' from FormJctObj.JVenturi into the controls, recomputes the flow-to-upstream-pipe area ratio,
' validates the entries when the window closes, and can replace the data with another junction's
' through a "same as" dialog. Several routines share form-level state. LoadFlag is raised while
' controls are filled programmatically so that change handlers skip their work. FindAreaDimensions
' stores UpstreamPipeArea, which the flow-area units handler reads. JctObj(0) serves as a scratch
' slot during a copy, and CloseFormFlag feeds the close validation.
Option Compare Text
Option Strict Off
Option Explicit On
Partial Friend Class VenturiForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm, iSpecWinCurveData, iSpecWinOptimization
	
	' Magnitude checks of CheckParameterMagnitude (GlobalMod.magnitudeValueTypeEnum).
	Private Const CheckNumberLimit As Integer = magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo
	''' <summary>
	''' Used as a strictly-greater-than lower-bound check, so zero is rejected, unlike
	''' CheckNumberLimit.
	''' </summary>
	Private Const CheckNumberMiscellaneousPositive As Integer = magnitudeValueTypeEnum.magnitudeGreaterThan
	''' <summary>
	''' Passed as the upper-bound mode in every check here, so none of the fields has a maximum.
	''' </summary>
	Private Const CheckNumberNoLimit As Integer = magnitudeValueTypeEnum.magnitudeNoMaximum
	
	'-- Has All of the RENVEVIA ListBoxes been initialized?
	
	'-- Used by User-Defined data
	
	'-- Undo
	
	'UPGRADE_WARNING: Event CMB_FlowAreaUnits.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub CMB_FlowAreaUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FlowAreaUnits.SelectedIndexChanged
		
		Dim ErrorMessage As String
		Dim FlowCdA As Single
		Dim MultFactor As Single
		
		' On Error Resume Next is enabled only in EXE mode, so in other modes a runtime error in
		' this handler propagates instead of being skipped.
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		
		' The custom-value check is skipped while LoadFlag is set, so programmatic loads don't
		' trigger it.
		If Not LoadFlag Then
			ChkCustomVal(CMB_CustomList)
		End If
		
		' The entered area is scaled into square feet to match the pipe areas. For example, a
		' factor of 1/144 turns 144 into 1.
		MultFactor = Convert_To_Feet_Squared(CMB_FlowAreaUnits.Text)
		FlowCdA = MultFactor * CSingle(TXT_FlowArea.Text, False, False)
		' The ratio is checked only when FindAreaDimensions found an upstream pipe area. With a
		' zero area the check is skipped and FindAreaDimensions writes "Undefined". Example: 0.5
		' against 2.0 gives "0.25000".
		If UpstreamPipeArea > 0 Then
			If FlowCdA > UpstreamPipeArea Then
				ErrorMessage = "Venturi area cannot be larger than the upstream pipe area." 
				LBL_AreaRatioUpstream.Text = "0.00000"
				GoTo ErrHandler
			Else
				LBL_AreaRatioUpstream.Text = Format(FlowCdA / UpstreamPipeArea, "0.00000")
			End If
		End If
		
		' FindAreaDimensions rewrites the ratio label and refreshes the stored pipe areas. The
		' error path jumps past this call.
		Call FindAreaDimensions()
		
		Exit Sub
		
		
		
' The rejected area is cleared and CloseFormFlag is dropped. DataOnCloseOK sets the flag back to
' True at its start, so this matters only to code that reads the flag before then.
ErrHandler: 
		MsgBox(ErrorMessage, MsgBoxStyle.Exclamation, AFTAppName)
		TXT_FlowArea.Text = ""
		CloseFormFlag = False
	End Sub
	
	'UPGRADE_WARNING: Event CMB_SameAs.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
		
		Dim ListStr As String
		Dim OtherJctIndex As Integer
		Dim OtherJctTag As Integer
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		' Selections made while the form is being loaded are ignored.
		If LoadFlag Then
			Exit Sub
		End If
		
		ListStr = CMB_SameAs.Text
		If Len(ListStr) = 0 Then
			Exit Sub
		End If
		
		
		' The parent entry is recognised by both its text and its position at index 0. It copies
		' with tag 0 and the parent flag set.
		If ListStr = "Parent Junction Data" And (CMB_SameAs.SelectedIndex = 0) Then
			OtherJctIndex = CMB_SameAs.AFTListSelectedValue
			Call CopyOtherJct(OtherJctIndex, 0, True)
			
		Else 
			OtherJctIndex = CMB_SameAs.AFTListSelectedValue
			OtherJctTag = JctObj(OtherJctIndex).Number
			
			' Choosing the junction being edited does nothing. The early exit also leaves the
			' combo selection as it is.
			If OtherJctIndex = CurrentJctIndex Then
				Exit Sub
			End If
			
			Call CopyOtherJct(OtherJctIndex, OtherJctTag, False)
			
		End If
		
		'-- Reset CMB_SameAs so it can be "selected" again
		CMB_SameAs.SelectedIndex = - 1
		
		' HighLightOn uses the VB True value -1, so this runs only while highlighting is on.
		If HighLightOn = - 1 Then
			Call ToggleHighlightTwice()
		End If
		
	End Sub
	
	''' <summary>
	''' Flow: form edits are pushed into FormJctObj and copied into scratch slot JctObj(0), and the
	''' dialog is shown. Unless the dialog is cancelled, slot 0 is copied back into FormJctObj and
	''' the controls are reloaded. All arguments are ByRef but none is reassigned here.
	''' </summary>
	Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
		Dim PipeSameAsForm As PipeSameAsForm
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		' An index of zero selects nothing to copy from.
		If OtherJctIndex = 0 Then
			Exit Sub
		End If
		
		' A parent copy needs an existing junction (index above 0).
		If CopyParentData And CurrentJctIndex = 0 Then
			Exit Sub
		End If
		
		' For an existing junction, slot 0 is replaced by a fresh type-13 object. When
		' CurrentJctIndex is 0, an existing slot 0 object is reused as it is.
		If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
			JctObj(0) = Nothing
			JctObj(0) = New CJctCommon
			Call JctObj(0).InitializeJctType(13)
		End If
		
		' Pushing the control values into FormJctObj first makes the slot 0 copy hold the user's
		' unsaved edits.
		Call Transfer_Venturi_Data()
		Call JctObj(0).CopyMeFrom(FormJctObj, 5)
		
		PipeSameAsForm = New PipeSameAsForm
		With PipeSameAsForm
			.OtherObjTag = OtherJctTag
			.OtherObjIndex = OtherJctIndex
			
			If CopyParentData Then
				.OtherJctType = FormJctObj.JctType
				Call .ShowJctSameAsParent(Me)
			Else
				Call .ShowJctSameAs(Me)
			End If
			
			' On cancel FormJctObj is untouched. Slot 0 is released only if it was created for an
			' existing junction.
			If .Cancelled Then
				If CurrentJctIndex > 0 Then
					JctObj(0) = Nothing
				End If
				PipeSameAsForm = Nothing
				Exit Sub
			End If
		End With
		
		PipeSameAsForm = Nothing
		Call FormJctObj.CopyMeFrom(JctObj(0), 5)
		
		' LoadFlag stays set during the reload so the units and same-as handlers skip their side
		' effects.
		LoadFlag = True
		Call Load_VenturiData()
		LoadFlag = False
		
		' Slot 0 is released again when it was only a temporary for an existing junction.
		If CurrentJctIndex > 0 Then
			JctObj(0) = Nothing
		End If
		
		If HighLightOn = - 1 Then
			Call ToggleHighlightTwice()
		End If
		
	End Sub
	
	''' <summary>
	''' Returns -1 (VB True) when every check passes and 0 otherwise. Each check receives ErrorFound
	''' ByRef, and the checks below keep running after a failure.
	''' </summary>
	Private Function DataOnCloseOK() As Integer
		
		'Returns False if Data is No Good
		Dim ErrorFound As Boolean
		Dim Cancel As Integer
		
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		Cancel = -1
		CloseFormFlag = True
		ErrorFound = False
		
		' For an existing junction, a blank number is restored from the stored junction instead of
		' being reported. A non-blank number is validated.
		If CurrentJctIndex > 0 Then
			If Len(TXT_JctNumber.Text) = 0 Then
				TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
			Else
				Call ChkJctNum(Me, ErrorFound)
			End If
		End If
		
		' The loss-model option picks the check. Option 1 checks a loss factor with a
		' greater-than-or-equal lower bound, and option 0 checks a discharge coefficient with a
		' strictly positive bound.
		Select Case GetOption(FRM_LossModel, -1)
			Case 1
				Call CheckParameterMagnitude(TXT_Loss, "Loss Factor", 0, CheckNumberLimit, 0, CheckNumberNoLimit, ErrorFound, False)
				
			Case 0
				Call CheckParameterMagnitude(TXT_Loss, "Discharge Coefficent", 0, CheckNumberMiscellaneousPositive, 1, CheckNumberNoLimit, ErrorFound, False)
				
		End Select
		
		Call CheckParameterMagnitude(TXT_RestrictedArea, "CdA", 0, CheckNumberMiscellaneousPositive, 0, CheckNumberNoLimit, ErrorFound, False)
		Call CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0, CheckNumberMiscellaneousPositive, 0, CheckNumberNoLimit, ErrorFound, False)
		Call CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", ErrorFound, OPT_InitialPressure_Pressure.Checked)
		Call CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, ErrorFound)
		
		' Disabled entry fields are not validated.
		If TXT_FlowArea.Enabled Then
			Call CheckParameterMagnitude(TXT_FlowArea, "Flow Area", 0, CheckNumberMiscellaneousPositive, 0, CheckNumberNoLimit, ErrorFound, False)
		End If
		
		If TXT_UserBaseArea.Enabled Then
			Call CheckParameterMagnitude(TXT_UserBaseArea, "Base Area/Diameter", 0, CheckNumberMiscellaneousPositive, 0, CheckNumberNoLimit, ErrorFound, False)
		End If
		
		' CheckRawData returns -1 through TempRawDataOverwrite to keep the window open. The
		' variable is then reset and CloseFormFlag is cleared.
		TempRawDataOverwrite = 0
		If Not TempRawDataObj Is Nothing Then
			Call CheckRawData(TempRawDataObj, "variable loss raw data set", TempRawDataOverwrite, FormJctObj.Number)
			If TempRawDataOverwrite = -1 Then
				TempRawDataOverwrite = 0
				CloseFormFlag = False
			End If
		End If
		
		
		' A cleared CloseFormFlag counts as a failure. For example, if all the fields pass but the
		' raw-data check returns -1, the result is 0.
		If Not CloseFormFlag Then
			ErrorFound = True
		End If
		If ErrorFound Then
			Cancel = False
		End If
		DataOnCloseOK = Cancel
		
	End Function
	
	
	
	
	''' <summary>
	''' The sign of each connected pipe number selects the area. The pipe with a positive number
	''' supplies the upstream area, checking the first connection before the second. The pipe with a
	''' negative number supplies the downstream area. Example: numbers -4 and 7 give UpArea from
	''' pipe 7 and DownArea from pipe 4.
	''' </summary>
	Private Sub FindAreaDimensions()
		
		Dim AreaUnits As String
		Dim FlowArea As Single
		Dim UpArea As Single
		Dim DownArea As Single
		
		Dim UpstreamPipeTag As Integer
		Dim DownstreamPipeTag As Integer
		Dim UpstreamPipeIndex As Integer
		Dim DownstreamPipeIndex As Integer
		
		Dim MultFactor As Single
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		
		UpstreamPipeTag = FormJctObj.PipeNumber(1)
		DownstreamPipeTag = FormJctObj.PipeNumber(2)
		
		' Pipe numbers are signed, so lookups use the absolute value.
		UpstreamPipeIndex = PipeIndexFromTag(System.Math.Abs(UpstreamPipeTag))
		DownstreamPipeIndex = PipeIndexFromTag(System.Math.Abs(DownstreamPipeTag))
		
		'-- Find the Flow Area
		' The Upstream Area is the Input Area for the Upstream Pipe Tag
		' If it is Negative, then Use the Downstream Pipe
		AreaUnits = CMB_FlowAreaUnits.Text
		MultFactor = Convert_To_Feet_Squared(AreaUnits)
		FlowArea = MultFactor * CSingle(TXT_FlowArea.Text, False, False)
		
		If UpstreamPipeTag > 0 Then
			UpArea = PipeObj(UpstreamPipeIndex).Area(diaChangeEnum.diaInput)
		ElseIf DownstreamPipeTag > 0 Then 
			UpArea = PipeObj(DownstreamPipeIndex).Area(diaChangeEnum.diaInput)
		End If
		
		If UpstreamPipeTag < 0 Then
			DownArea = PipeObj(UpstreamPipeIndex).Area(diaChangeEnum.diaInput)
		ElseIf DownstreamPipeTag < 0 Then 
			DownArea = PipeObj(DownstreamPipeIndex).Area(diaChangeEnum.diaInput)
		End If
		
		' If neither connection is positive, UpArea stays 0 and the ratio shows "Undefined"
		' instead of dividing by zero.
		If UpArea = 0 Then
			LBL_AreaRatioUpstream.Text = "Undefined"
		Else
			LBL_AreaRatioUpstream.Text = Format(FlowArea / UpArea, "0.00000")
		End If
		
		' Stored for CMB_FlowAreaUnits_SelectedIndexChanged, which checks the entered area against
		' this value.
		UpstreamPipeArea = UpArea
		DownstreamPipeArea = DownArea
		
	End Sub
	
	
	'UPGRADE_WARNING: Event CHK_DefaultIconSize.CheckStateChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
		
		' The icon size controls are enabled only while the default-size box is unchecked.
		LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
		CMB_IconSize.Enabled = LBL_IconSize.Enabled
		
		If CHK_DefaultIconSize.CheckState = 0 Then
			'-- the check was unchecked -- set the workspace pref
			Try
				' Any failure in the workspace lookup is swallowed, which leaves the current
				' selection in place.
				CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
			Catch ex As Exception
			End Try
		End If
	End Sub
	
	'UPGRADE_WARNING: Event VenturiForm.DoubleClick may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub VenturiForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
		' A double-click runs the same path as pressing F2, so it toggles highlighting.
		VenturiForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
	End Sub
	
	'UPGRADE_WARNING: Event VenturiForm.KeyDown may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub VenturiForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim BackColor As System.Drawing.Color
		Dim KeyCode As Integer = eventArgs.KeyCode
		Dim TextBackColor As System.Drawing.Color
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		
		Dim BaseAreaTypeIndex As Integer
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		
		' Not HighLightOn flips the value between 0 and -1.
		If KeyCode = 113 Then 'F2 + Highlight On
			HighLightOn = Not HighLightOn
			' When the form's state differs from the global highlight setting, the main window's
			' highlight menu routine is called.
			If HighLightOn <> ParameterData.Highlight Then
				Call FORMMDI.MNU_OptionsHighlight(True)
			End If
			
			If HighLightOn = - 1 Then
				BackColor = GetHighlightColor()
				TextBackColor = BackColor
				LBL_AreaRatioUpstream.BackColor = BackColor
				If LBL_AreaRatioUpstream.Text = "Undefined" Then
					LBL_AreaRatioUpstream.BackColor = BackColor
				End If
				
				BaseAreaTypeIndex = CMB_BaseAreaType.AFTListSelectedValue
				' The user base area is highlighted only for base-area types 2 and 3.
				If BaseAreaTypeIndex = 2 Or BaseAreaTypeIndex = 3 Then
					TXT_UserBaseArea.BackColor = BackColor
				End If
				
			Else
				' With highlighting off, editable fields return to the Window color and read-only
				' displays to the Control color.
				BackColor = System.Drawing.SystemColors.Window
				TextBackColor = System.Drawing.SystemColors.Control
				LBL_AreaRatioUpstream.BackColor = TextBackColor
				TXT_BaseArea.BackColor = TextBackColor
				With TXT_UserBaseArea
					If .Enabled Then
						.BackColor = BackColor
					Else
						.BackColor = TextBackColor
					End If
				End With
			End If
			LBL_ConnectedPipe_Upstream.BackColor = TextBackColor
			LBL_ConnectedPipe_Downstream.BackColor = TextBackColor
			
			TXT_Elevation.BackColor = BackColor
			TXT_FlowArea.BackColor = BackColor
			
			TXT_Loss.BackColor = BackColor
			
			
		ElseIf eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then 
			' Ctrl+K is consumed here without any action.
			Exit Sub
		ElseIf KeyCode = 116 And MaxJctIndex > 1 And Not (FormUsage = specwinUsageEnum.specwinUsageNormalNoJump) Then  'F5 And not creating JTable
			
			' For F5, a negated index makes FindNextJct search backwards (Ctrl), and True limits
			' the search to the same junction type (Shift).
			Select Case eventArgs.Modifiers
				Case System.Windows.Forms.Keys.Control 'Backwards
					JumpToJctIndex = FindNextJct(- CurrentJctIndex, False)
				Case System.Windows.Forms.Keys.Shift 'Same Type
					JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
				Case System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control 'Backwards
					JumpToJctIndex = FindNextJct(- CurrentJctIndex, True)
				Case Else
					JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
			End Select
			
			Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
			
			KeyCode = 0
		ElseIf KeyCode = 112 Then 'F1
			Call BTN_Help_Click(BTN_Help, New System.EventArgs())
			KeyCode = 0
		End If
		
	End Sub
	
	''' <summary>
	''' Resets the cancel flag and the jump targets, lays out the form, then sizes both grids.
	''' </summary>
	Public Sub SetupFormBeforeLoad()
		
		Cancelled = False
		JumpToJctIndex = 0
		JumpToPipeIndex = 0
		
		If Not RENVEVIAListBoxesInitialized Then
			Me.ForeColor = System.Drawing.SystemColors.WindowText
		End If
		
		Call SetFormObj()
		
		'-- User-Defined
		RawDataFileName = "None"
		
		'-- Customize Tab
		Call SetTabIconImages()
		' The icon list filled by SetTabIconImages is attached to the tab control.
		TAB_Specs.ImageList = TabIcons
		
		Call ArrangeForm()
		Call New_JctLoad()
		
		'-- Size the Grid
		Call SizeGridGeneric(GRD_Constants, 10, 0, False, False)
		Call SizeGridGeneric(GRD_LossMultiplier, 10, 0, False, False)
		
	End Sub
	
	''' <summary>
	''' Fills the unit combos. A stored unit can be selected later only if it appears in these
	''' lists.
	''' </summary>
	Private Sub Load_Units()
		
		'-- Units
		Call Load_Area_Units(CMB_RestrictedAreaUnits)
		Call Load_Area_Units(CMB_FlowAreaUnits)
		Call Load_Temperature_Units(CMB_InitialTemperatureUnits)
		
		Call Load_Diameter_Units(CMB_MultiplierDiameterUnits)
		
	End Sub
	
	Private Sub Load_VenturiData()
		
		Dim i As Integer
		Dim lr As Integer
		Dim ListStartIndex As Integer
		Dim num_ys As Integer
		Dim LocalJVenturi As CJctVenturi
		Dim XDataSet As CRawDataSet
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		
		Call SetupJctName(Me)
		
		TXT_Loss.Text = ""
		TXT_RestrictedArea.Text = ""
		
		If CurrentJctIndex > 0 Then
			Call SetConnectedPipeLabels()
		End If
		
		' The connected-pipe areas are refreshed before the fields are filled.
		Call FindAreaDimensions()
		OriginalCustomData = ""
		' OriginalCustomData is built only for junctions with a custom name and stays empty
		' otherwise.
		If Not EmptyString(FormJctObj.CustomName) Then
			Call SetCustomCombo(Me)
			OriginalCustomData = FormJctObj.JVenturi.BuildJctTypeData(True)
		End If
		
		LocalJVenturi = FormJctObj.JVenturi
		
		TXT_FlowArea.Text = ""
		TXT_Loss.Text = ""
		
		' Loss types 1 and 2 both select the constant-K option.
		Select Case LocalJVenturi.LossType
			Case 0
				OPT_Loss_Cd.Checked = True
			Case 1
				OPT_Loss_KConstant.Checked = True
			Case 2
				OPT_Loss_KConstant.Checked = True
			Case 3
				OPT_Loss_ResistanceCurve.Checked = True
		End Select
		
		' Only types 0 and 1 put a value in the text box, and a discharge coefficient is shown
		' only when positive. Type 3 calls the curve option's handler directly.
		Select Case LocalJVenturi.LossType
			Case 0
				If LocalJVenturi.LossValueUser > 0 Then
					TXT_Loss.Text = ToSTR(LocalJVenturi.LossValueUser)
				End If
			Case 1
				TXT_Loss.Text = ToSTR(LocalJVenturi.LossValueUser)
			Case 3
				Call OPT_Loss_ResistanceCurve_CheckedChanged(OPT_Loss_ResistanceCurve, New System.EventArgs())
		End Select
		
		' A stored value is shown only when its units are found in the combo, so it never appears
		' next to other units.
		If UnitsExist(LocalJVenturi.FlowAreaUnits) Then
			If Change_ComboBox_ListIndex(CMB_FlowAreaUnits, LocalJVenturi.FlowAreaUnits, False, False, False) Then
				TXT_FlowArea.Text = ToSTR(LocalJVenturi.FlowArea)
			End If
		End If
		
		
		XDataSet = FormJctObj.JVenturi.LossMultipliers
		
		With XDataSet
			' Grid rows 1 to NumDataPoints hold X in column 1 and Y groups 1 to 4 in columns 2 to
			' 5. A Y value not above the special-output flag is shown blank.
			For lr = 1 To .NumDataPoints
				GRD_LossMultiplier.TextMatrix(lr, 1) = ToSTR(.XValue(lr))
				
				num_ys = 1
				If .YValue(lr, num_ys) > GetSpecialOutputFlags(0, True) Then
					GRD_LossMultiplier.TextMatrix(lr, 2) = ToSTR(.YValue(lr, num_ys))
				Else
					GRD_LossMultiplier.TextMatrix(lr, 2) = ""
				End If
				' Columns 3 and 5 are filled only when there are at least two Y groups and the
				' grid has enough columns.
				If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 3 Then
					num_ys = 2
					If .YValue(lr, num_ys) > GetSpecialOutputFlags(0, True) Then
						GRD_LossMultiplier.TextMatrix(lr, 3) = ToSTR(.YValue(lr, num_ys))
					Else
						GRD_LossMultiplier.TextMatrix(lr, 3) = ""
					End If
				End If
				
				num_ys = 3
				If .YValue(lr, num_ys) > GetSpecialOutputFlags(0, True) Then
					GRD_LossMultiplier.TextMatrix(lr, 4) = ToSTR(.YValue(lr, num_ys))
				Else
					GRD_LossMultiplier.TextMatrix(lr, 4) = ""
				End If
				
				If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 5 Then
					num_ys = 4
					If .YValue(lr, num_ys) > GetSpecialOutputFlags(0, True) Then
						GRD_LossMultiplier.TextMatrix(lr, 5) = ToSTR(.YValue(lr, num_ys))
					Else
						GRD_LossMultiplier.TextMatrix(lr, 5) = ""
					End If
				End If
			Next 
			
			Call Change_ComboBox_ListIndex(CMB_MultiplierDiameterUnits, .XUnits, False, False, False)
			
		End With
		
		'-- Base Area
		CMB_BaseAreaType.SelectedIndex = CMB_BaseAreaType.AFTListGetIndex(LocalJVenturi.BaseAreaType)
		' Only base-area types 2 and above carry a user value. It is shown only when its units are
		' found in the combo.
		If LocalJVenturi.BaseAreaType >= 2 Then
			If UnitsExist(LocalJVenturi.BaseAreaUnits) Then
				CMB_UserBaseAreaUnits.SelectedIndex = Find_ComboBox_ListIndex(CMB_UserBaseAreaUnits, LocalJVenturi.BaseAreaUnits, False, False)
				If CMB_UserBaseAreaUnits.SelectedIndex >= 0 Then
					TXT_UserBaseArea.Text = ToSTR(LocalJVenturi.BaseAreaValue)
				End If
			End If
		End If
		
		If UnitsExist(LocalJVenturi.RestrictedAreaUnits) Then
			If Change_ComboBox_ListIndex(CMB_RestrictedAreaUnits, LocalJVenturi.RestrictedAreaUnits, False, False, False) Then
				TXT_RestrictedArea.Text = ToSTR(LocalJVenturi.RestrictedArea)
			End If
		End If
		
		
		'-- Load the Optimization List and Check those that are Constraints
		If IsAutomatedSizingUsedAny() Then
			Call Optimization.JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
			
			For i = 1 To LocalJVenturi.NumConstraints
				ListStartIndex = Find_ListBox_ListIndex(LST_Constraints, LocalJVenturi.Constraint(i), False, False)
				If ListStartIndex >= 0 Then LST_Constraints.SetItemChecked(ListStartIndex, True)
			Next 
			
			BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
			BTN_SelectConstraint_None.Enabled = LST_Constraints.AFTList.Count > 0
			BTN_SelectConstraint_Invert.Enabled = LST_Constraints.AFTList.Count > 0
			
		End If
		
		
		Call ClearOptions(Me.FRM_Sizing)
		
		'-- Cost Calculation and Optimization
		Select Case LocalJVenturi.OptimizeFlag
			Case 0
				OPT_IncludeCost_DoNotInclude.Checked = True
			Case 2
				OPT_IncludeCost_CostReportOnly.Checked = True
			' Flag 3 falls back to cost-report-only when automated sizing is unused.
			Case 3
				If IsAutomatedSizingUsedAny() Then
					OPT_IncludeCost_All.Checked = True
				Else
					OPT_IncludeCost_CostReportOnly.Checked = True
				End If
		End Select
		
		Call FillJctCostInfo(LST_CostsInfo, FormJctObj)
		
		'-- Set the Saved ID Lists
		With FormJctObj
			' SaveDAIDs keeps the junction's design alert IDs in elements 1 to N. Element 0 is
			' unused.
			NumSaveDAIDs = .NumDesignAlerts
			ReDim SaveDAIDs(NumSaveDAIDs)
			For i = 1 To .NumDesignAlerts
				SaveDAIDs(i) = .DesignAlertSetID(i)
			Next 
			Call DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
			For i = 1 To .NumDesignAlerts
				' Only alerts with version 2 or higher are ticked in the list.
				If .DesignAlertVersion(i) >= 2 Then
					lr = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(i))
					If lr >= 0 Then
						LST_DesignAlerts.SetItemChecked(lr, True)
					End If
				End If
			Next 
		End With
		
		Call LoadCommonJctData(Me)
		
		RawDataFileName = FormJctObj.RawDataFileName
		
		Call CheckOptionalDataOnTab()
		Call CheckDesignAlertsOnTab()
		
	End Sub
	
	'UPGRADE_WARNING: Event LST_Constraints.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
		' The sizing option index, the index minus one, and the number of checked constraints are
		' passed to update the sizing tab.
		Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
	End Sub
	
	''' <summary>
	''' Control values are pushed into FormJctObj first so the status list reflects the current
	''' edits.
	''' </summary>
	Private Sub UpdateStatusList()
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		Call Transfer_Venturi_Data()
		Call FormJctObj.ShowSpecWindowStatus(LST_Undefined)
		
	End Sub
End Class
