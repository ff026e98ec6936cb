' Lets the user view and edit the optimization control values held in GSCData.DOTCtrlData, and
' handles clicks on the optimization-variable grid. LoadGSCOptParameters copies each stored value
' into a combo box, text box or check box and stores its DOTCtrlEnum index in the control's Tag.
' The MouseDown handlers read that Tag back to show a description. TransferGSCOptParameters writes
' the controls back using the same encodings. The Defaults button shows default values in the
' controls, then restores GSCData from a saved copy. Double-clicking or right-clicking a grid row
' resolves it to a pipe or junction index before opening the spec window or a popup.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Friend Class GSCForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Row 0 is the header and is ignored. A pipe or junction lookup that returns zero or less
	''' exits before the workspace is touched, so when the workspace is updated exactly one of the
	''' two indexes is nonzero.
	''' </summary>
	Private Sub GRD_Variables_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_Variables.DoubleClick
		Dim WhichRow, JctIndex, PipeIndex As Integer
		WhichRow = GRD_Variables.Row
		If WhichRow = 0 Then Exit Sub
		JctIndex = 0
		PipeIndex = 0
		With GRD_Variables
            ' Any object-type text other than PipeConstant is treated as a junction.
            Select Case .TextMatrix(WhichRow, VariableGridConstants.ObjTypeColumn)
                Case PipeConstant
                    PipeIndex = GetPipeIndexForRow(GRD_Variables, WhichRow, VariableGridConstants.ObjectNumNameColumn)
                    If PipeIndex <= 0 Then Exit Sub
                Case Else
                    JctIndex = GetJctIndexForRow(GRD_Variables, WhichRow, VariableGridConstants.ObjectNumNameColumn)
                    If JctIndex <= 0 Then Exit Sub
            End Select
		End With
		With FORMWorkspace
			.WorkspaceJctIndex = JctIndex
			.WorkspacePipeIndex = PipeIndex
		End With
        ' The workspace indexes are assigned first, because this call passes only -1 arguments and
        ' a usage flag, not an object.
        OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageNormalNoJump)
	End Sub
	
	Private Sub GRD_Variables_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_Variables.MouseDown
		' When EXE_Mode is set, errors in this handler are skipped and execution continues with
		' the next statement.
		If EXE_Mode Then On Error Resume Next
		Dim Col, PipeIndex, JctIndex, Row As Integer
		Col = GridColForX(GRD_Variables, eventArgs.X)
		Row = GridRowForY(GRD_Variables, eventArgs.Y)
		With GRD_Variables
            ' The Up and Down buttons follow the grid's current Row, not the Row computed from the
            ' pointer above. For example, with Rows = 5, row 1 disables Up and row 4 disables
            ' Down.
            If .Row = 1 Then
                BTN_MoveVariable_Up.Enabled = False
            Else
                BTN_MoveVariable_Up.Enabled = True
            End If
            If .Row = (.Rows - 1) Then
                BTN_MoveVariable_Down.Enabled = False
            Else
                BTN_MoveVariable_Down.Enabled = True
            End If
        End With
		' The popup is only shown for a right-click in column 0 or lower, and never on the header
		' row.
		If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
			If Col > 0 Then Exit Sub
			If Row = 0 Then Exit Sub
			PipeIndex = 0
			JctIndex = 0
            With GRD_Variables
                Select Case .TextMatrix(Row, VariableGridConstants.ObjTypeColumn)
                    Case PipeConstant
                        PipeIndex = GetPipeIndexForRow(GRD_Variables, Row, VariableGridConstants.ObjectNumNameColumn)
                        If PipeIndex <= 0 Then Exit Sub
                    Case Else
                        JctIndex = GetJctIndexForRow(GRD_Variables, Row, VariableGridConstants.ObjectNumNameColumn)
                        If JctIndex <= 0 Then Exit Sub
                End Select
            End With
			' The popup receives the object's Number from JctObj or PipeObj, not the array index
			' found from the grid row.
			If JctIndex > 0 Then
                globalToolTipShow(objtypesEnum.objtypeJct, JctObj(JctIndex).Number, GRD_Variables, PopUpConstants.popupSelectData, False)
			ElseIf PipeIndex > 0 Then 
                globalToolTipShow(objtypesEnum.objtypePipe, PipeObj(PipeIndex).Number, GRD_Variables, PopUpConstants.popupSelectData, False)
			End If
		End If
	End Sub
	
	Private Sub GSCForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' Integer division by &H10000 shifts the modifier bits of KeyData down. Shift gives 1,
		' Control gives 2 and Alt gives 4.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		' When Ctrl+K is pressed, the F1 test below is not reached.
		If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
		ElseIf KeyCode = Keys.F1 Then
			' The help button's click handler is called directly with fresh EventArgs, as if the
			' button had been clicked.
			BTN_Help_Click(BTN_Help, New System.EventArgs)
		End If
	End Sub
	
	''' <summary>
	''' GSCData is saved to a temporary copy, then LoadOptControlDefaults writes defaults into it
	''' and LoadGSCOptParameters displays them. Afterwards GSCData is restored from the copy. The
	''' controls show the defaults, but the stored data only changes when the controls are
	''' transferred back.
	''' </summary>
	Private Sub BTN_Defaults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Defaults.Click
		Dim GSCtemp As OptimizationInfo
		' The local structure is initialized before it receives the copy of GSCData.
		GSCtemp.Initialize()
		GSCtemp.CopyMeFrom(GSCData)
        LoadOptControlDefaults(GSCData, True, False, True)
		LoadGSCOptParameters()
        LBL_Description.Text() = ""
		GSCData.CopyMeFrom(GSCtemp)
	End Sub
	
	Private Sub GSCForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		If EXE_Mode Then On Error Resume Next
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SetFonts(Me)
		SizeGridGeneric(GRD_Goals, 10, 0, False, False)
		SizeGridGeneric(GRD_ScaleTable, 10, 0, False, False)
		SizeGridGeneric(GRD_Variables, 10, 0, False, False)
        GRD_Goals.AutoSizeCols(GoalGridConstants.GoalNumNameColumn, GoalGridConstants.GoalIDColumn, 20)
        GRD_Variables.AutoSizeCols(VariableGridConstants.ObjTypeColumn, VariableGridConstants.ExtraParamColumn, 20)

        ' At Gold complexity or above, the Same As Parent button and its image are hidden.
        ' Otherwise, in the first scenario the image is hidden and the button stays visible but
        ' disabled.
        If ComplexityLevel >= ComplexityLevels.COMPLEXITY_GOLD Then
            PIC_ButtonImage.Visible = False
            BTN_SameAsParent.Visible = False
        ElseIf ScenarioMgr.CurrentNumber = FirstScenarioNumber Then
            PIC_ButtonImage.Visible = False
            BTN_SameAsParent.Enabled = False
        End If
		' Each listed column shares one combo editor per grid. Columns not listed here (Apply,
		' Lower Bound, Upper Bound) keep the grid's own editing.
		GRD_Variables.ColumnCollection(VariableGridConstants.ObjTypeColumn).Editor = CMB_VariableEditor
		GRD_Variables.ColumnCollection(VariableGridConstants.JctTypeColumn).Editor = CMB_VariableEditor
		GRD_Variables.ColumnCollection(VariableGridConstants.ObjectNumNameColumn).Editor = CMB_VariableEditor
		GRD_Variables.ColumnCollection(VariableGridConstants.ParamNameColumn).Editor = CMB_VariableEditor
		GRD_Variables.ColumnCollection(VariableGridConstants.LinkToColumn).Editor = CMB_VariableEditor
		GRD_Goals.ColumnCollection(GoalGridConstants.ObjTypeColumn).Editor = CMB_GoalEditor
		GRD_Goals.ColumnCollection(GoalGridConstants.JctTypeColumn).Editor = CMB_GoalEditor
		GRD_Goals.ColumnCollection(GoalGridConstants.ObjectNameColumn).Editor = CMB_GoalEditor
		GRD_Goals.ColumnCollection(GoalGridConstants.GoalOperatorColumn).Editor = CMB_GoalEditor
		GRD_Goals.ColumnCollection(GoalGridConstants.GoalAttributeColumn).Editor = CMB_GoalEditor
		GRD_Goals.ColumnCollection(GoalGridConstants.GoalValueColumn).Editor = CMB_GoalEditor
		GRD_Goals.ColumnCollection(GoalGridConstants.WeightFactorColumn).Editor = CMB_GoalEditor
		GRD_Goals.ColumnCollection(GoalGridConstants.MoveRowColumn).Editor = CMB_GoalEditor
        GRD_Goals.ColumnCollection(GoalGridConstants.GoalValueUnitColumn).Editor = CMB_GoalEditor
        GRD_Goals.ColumnCollection(GoalGridConstants.GoalSolveType).Editor = CMB_GoalEditor
	End Sub
	''' <summary>
	''' Each combo is filled with text/value pairs through AFTListAdd. Selections are then made by
	''' looking up a stored value (AFTListGetIndex, AFTListSetSelectedItem), not by list position.
	''' </summary>
	Private Sub LoadGSCOptParameters()
		Dim Count As Integer
		With CMB_SearchMethod
			.BindStart()
			.BindEnd()
			' Search methods are offered with values 1 to 3.
			For Count = 1 To 3
				.AFTListAdd(GetGSCSearchMethodText(Count, 0), Count)
			Next Count
			.SelectedIndex = 0
		End With
		With CMB_GoalSeekingMethod
			.BindStart()
			.BindEnd()
			' Below Gold, goal-seek values 0 and 1 are offered; at Gold or above only 0 is. A
			' stored 1 is then not found, and the fallback after AFTListSetSelectedItem selects
			' index 0.
			If ComplexityLevel < ComplexityLevels.COMPLEXITY_GOLD Then
				For Count = 0 To 1
					.AFTListAdd(GetGSCGoalSeekMethodText(Count, 0), Count)
				Next Count
			Else
				.AFTListAdd(GetGSCGoalSeekMethodText(0, 0), 0)
			End If
			.SelectedIndex = 0
		End With
		With CMB_GradientMethod
			.BindStart()
			.BindEnd()
			' The gradient combo holds values -1 and 0.
			For Count = -1 To 0
				.AFTListAdd(GetDerivativeMethodText(Count, False), Count)
			Next Count
			' The stored IGRAD value is rounded first. A result of 0 selects the 0 entry, and any
			' other result, such as 1 or -1, selects the -1 entry.
			If NearLong(GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIGRAD).ParamVal, True) = 0 Then
				.SelectedIndex = CMB_GradientMethod.AFTListGetIndex(0)
			Else
				.SelectedIndex = CMB_GradientMethod.AFTListGetIndex(-1)
			End If
			.Tag = DOTCtrlEnum.DOTCtrlIGRAD
		End With
		' Each text box gets its stored value and, in its Tag, its DOTCtrlEnum index. Its
		' MouseDown handler passes that index to UpdateDescription.
		TXT_RelativeFiniteDifference.Text = ToSTR(GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlFDCH).ParamVal)
		TXT_RelativeFiniteDifference.Tag = DOTCtrlEnum.DOTCtrlFDCH
		TXT_AbsoluteFiniteDifference.Text = ToSTR(GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlFDCHM).ParamVal)
		TXT_AbsoluteFiniteDifference.Tag = DOTCtrlEnum.DOTCtrlFDCHM
		TXT_RelativeObjConvergence.Text = ToSTR(GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlDELOBJ).ParamVal)
		TXT_RelativeObjConvergence.Tag = DOTCtrlEnum.DOTCtrlDELOBJ
		TXT_AbsoluteObjConvergence.Text = ToSTR(GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlDABOBJ).ParamVal)
		TXT_AbsoluteObjConvergence.Tag = DOTCtrlEnum.DOTCtrlDABOBJ
		' The iteration counts are rounded with NearLong, so a stored 50.6 is shown as 51.
		TXT_MaxIterations.Text = ToSTR(NearLong(GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlITMAX).ParamVal, True))
		TXT_MaxIterations.Tag = DOTCtrlEnum.DOTCtrlITMAX
		TXT_ConsecutiveIterations.Text = ToSTR(NearLong(GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlITRMOP).ParamVal, True))
		TXT_ConsecutiveIterations.Tag = DOTCtrlEnum.DOTCtrlITRMOP
		TXT_MaxSubIterations.Text = ToSTR(NearLong(GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlJTMAX).ParamVal, True))
		TXT_MaxSubIterations.Tag = DOTCtrlEnum.DOTCtrlJTMAX
		TXT_ConsecutiveSubIterations.Text = ToSTR(NearLong(GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlITRMST).ParamVal, True))
		TXT_ConsecutiveSubIterations.Tag = DOTCtrlEnum.DOTCtrlITRMST
		TXT_ObjScaledValue.Text = ToSTR(GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlObjScaleValue).ParamVal)
		TXT_ObjScaledValue.Tag = DOTCtrlEnum.DOTCtrlObjScaleValue
		TXT_DVScaledValue.Text = ToSTR(GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlDVScaleValue).ParamVal)
		TXT_DVScaledValue.Tag = DOTCtrlEnum.DOTCtrlDVScaleValue
		' Goal weighting is stored as 0 to 3. The base is 0 for Normalize or 1 for Do Not
		' Normalize, and 2 is added when weight factors are used, so 3 means Do Not Normalize with
		' weights. Any other value leaves these controls unchanged.
		Select Case NearInteger(GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlGoalWeighting).ParamVal, True)
			Case 0
				OPT_GoalWeighting_Normalize.Checked = True
				CHK_UseWeightFactorsOnGoals.Checked = False
			Case 1
				OPT_GoalWeighting_DoNotNormalize.Checked = True
				CHK_UseWeightFactorsOnGoals.Checked = False
			Case 2
				OPT_GoalWeighting_Normalize.Checked = True
				CHK_UseWeightFactorsOnGoals.Checked = True
			Case 3
				OPT_GoalWeighting_DoNotNormalize.Checked = True
				CHK_UseWeightFactorsOnGoals.Checked = True
		End Select
		' The handler is called explicitly because assigning Checked its current value raises no
		' CheckedChanged event, and the dependent controls still need refreshing.
		CHK_UseWeightFactorsOnGoals_CheckedChanged(CHK_UseWeightFactorsOnGoals, Nothing)
		FRM_GoalWeighting.Tag = DOTCtrlEnum.DOTCtrlGoalWeighting
		' The print-level combo's index is set directly from the rounded IPRINT value, so index
		' and level must match. For example, IPRINT 3 selects index 3. A value of 0 or less
		' unchecks the box and leaves the combo selection alone.
		FillComboNumbers(CMB_IPRINT, 0, 7, 1, "Level", True)
		If (GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIPRINT).ParamVal > 0) Then
			CHK_IPRINT.CheckState = CheckState.Checked
			CMB_IPRINT.SelectedIndex = NearLong(GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIPRINT).ParamVal, True)
		Else
			CHK_IPRINT.CheckState = CheckState.Unchecked
		End If
		CHK_IPRINT.Tag = DOTCtrlEnum.DOTCtrlIPRINT
		CMB_IPRINT.Tag = DOTCtrlEnum.DOTCtrlIPRINT
		With CMB_DebugSeparator
			.BindStart()
			.BindEnd()
			' The separator values are 2 for tab and 0 for comma. Tab is selected by default, with
			' index 0 as the fallback.
			.AFTListAdd("Tab Separated", 2)
			.AFTListAdd("Comma Separated", 0)
			.SelectedIndex = CMB_DebugSeparator.AFTListGetIndex(2)
			If .SelectedIndex < 0 Then .SelectedIndex = 0
		End With
		' OPTDEBUG stores the separator value plus 1, and 0 means off. So 3 selects tab (value 2)
		' and 1 selects comma (value 0).
		If (GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlOPTDEBUG).ParamVal > 0) Then
			CHK_TextDebug.CheckState = CheckState.Checked
			CMB_DebugSeparator.SelectedIndex = CMB_DebugSeparator.AFTListGetIndex(NearInteger(GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlOPTDEBUG).ParamVal, True) - 1)
		Else
			CHK_TextDebug.CheckState = CheckState.Unchecked
		End If
		CHK_TextDebug.Tag = DOTCtrlEnum.DOTCtrlOPTDEBUG
		CMB_DebugSeparator.Tag = DOTCtrlEnum.DOTCtrlOPTDEBUG
		' A stored value missing from the list leaves no selection, so index 0 is forced.
		CMB_GoalSeekingMethod.AFTListSetSelectedItem(NearInteger(GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlGoalSeekMethod).ParamVal, True), True)
		If CMB_GoalSeekingMethod.SelectedIndex < 0 Then CMB_GoalSeekingMethod.SelectedIndex = 0
		CMB_SearchMethod.AFTListSetSelectedItem(NearInteger(GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlSearchMethod).ParamVal, True), True)
		If CMB_SearchMethod.SelectedIndex < 0 Then CMB_SearchMethod.SelectedIndex = 0
		' The beta controls are only set for goal-seek method 1. A negative BetaInitial means the
		' Auto option; otherwise the value is shown and User is chosen.
		If CMB_GoalSeekingMethod.AFTListSelectedValue = 1 Then
			OPT_BetaAuto.Checked = False
			OPT_BetaUser.Checked = False
			If GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlBetaInitial).ParamVal < 0 Then
				OPT_BetaAuto.Checked = True
			Else
				OPT_BetaUser.Checked = True
				TXT_BetaInitial.Text = GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlBetaInitial).ParamVal
			End If
		End If
	End Sub
	Private Sub TXT_AbsoluteFiniteDifference_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_AbsoluteFiniteDifference.MouseDown
		' The Tag is converted back to an integer for UpdateDescription, so the description only
		' appears after LoadGSCOptParameters has set the Tags.
		UpdateDescription(CInteger(CStr(TXT_AbsoluteFiniteDifference.Tag), False))
	End Sub
	
	Private Sub TXT_AbsoluteObjConvergence_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_AbsoluteObjConvergence.MouseDown
		UpdateDescription(CInteger(CStr(TXT_AbsoluteObjConvergence.Tag), False))
	End Sub
	
	Private Sub TXT_ConsecutiveIterations_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_ConsecutiveIterations.MouseDown
		UpdateDescription(CInteger(CStr(TXT_ConsecutiveIterations.Tag), False))
	End Sub
	
	Private Sub TXT_ConsecutiveSubIterations_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_ConsecutiveSubIterations.MouseDown
		UpdateDescription(CInteger(CStr(TXT_ConsecutiveSubIterations.Tag), False))
	End Sub
	
	Private Sub TXT_DVScaledValue_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_DVScaledValue.MouseDown
		UpdateDescription(CInteger(CStr(TXT_DVScaledValue.Tag), False))
	End Sub
	
	Private Sub TXT_MaxIterations_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_MaxIterations.MouseDown
		UpdateDescription(CInteger(CStr(TXT_MaxIterations.Tag), False))
	End Sub
	
	Private Sub TXT_MaxSubIterations_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_MaxSubIterations.MouseDown
		UpdateDescription(CInteger(CStr(TXT_MaxSubIterations.Tag), False))
	End Sub
	
	Private Sub TXT_ObjScaledValue_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_ObjScaledValue.MouseDown
		UpdateDescription(CInteger(CStr(TXT_ObjScaledValue.Tag), False))
	End Sub
	
	Private Sub TXT_RelativeFiniteDifference_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_RelativeFiniteDifference.MouseDown
		UpdateDescription(CInteger(CStr(TXT_RelativeFiniteDifference.Tag), False))
	End Sub
	''' <summary>
	''' A positive Tag1 is a DOTCtrlData index, and that entry's ParamIndex and ParamType select the
	''' description text. -1 gives the fixed search-method text. Zero or any other negative leaves
	''' just the "Description: " prefix.
	''' </summary>
	Private Sub UpdateDescription(ByRef Tag1 As Integer)
		Dim C As String
		Dim ParamIndex, ParamType As Integer
		C = "Description: "
		If Tag1 > 0 Then
			ParamIndex = GSCData.DOTCtrlData(Tag1).ParamIndex
			ParamType = GSCData.DOTCtrlData(Tag1).ParamType
			C = C & DOTCtrlDescription(ParamIndex, ParamType, False)
		ElseIf Tag1 = -1 Then 
			C = C & "Numerical search method."
		End If
		LBL_Description.Text() = C
	End Sub
	
	Private Sub TXT_RelativeObjConvergence_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_RelativeObjConvergence.MouseDown
		UpdateDescription(CInteger(CStr(TXT_RelativeObjConvergence.Tag), False))
	End Sub
	
	''' <summary>
	''' Reverses LoadGSCOptParameters, writing each control back into GSCData.DOTCtrlData with the
	''' same encodings.
	''' </summary>
	Private Sub TransferGSCOptParameters()
		GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlFDCH).ParamVal = CDouble(TXT_RelativeFiniteDifference.Text, False, False)
		GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlFDCHM).ParamVal = CDouble(TXT_AbsoluteFiniteDifference.Text, False, False)
		GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlDELOBJ).ParamVal = CDouble(TXT_RelativeObjConvergence.Text, False, False)
		GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlDABOBJ).ParamVal = CDouble(TXT_AbsoluteObjConvergence.Text, False, False)
		' The iteration counts are parsed with CLong, while tolerances and scale values are parsed
		' with CDouble.
		GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlITMAX).ParamVal = CLong(TXT_MaxIterations.Text, False)
		GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlITRMOP).ParamVal = CLong(TXT_ConsecutiveIterations.Text, False)
		GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlJTMAX).ParamVal = CLong(TXT_MaxSubIterations.Text, False)
		GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlITRMST).ParamVal = CLong(TXT_ConsecutiveSubIterations.Text, False)
        GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIGRAD).ParamVal = CMB_GradientMethod.AFTListSelectedValue()
		GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlObjScaleValue).ParamVal = CDouble(TXT_ObjScaledValue.Text, False, False)
		GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlDVScaleValue).ParamVal = CDouble(TXT_DVScaledValue.Text, False, False)
		' GetOption's result for the weighting frame (with -1 passed as shown) is the base, and 2
		' is added when weight factors are checked. This mirrors the 0 to 3 decoding in
		' LoadGSCOptParameters.
		GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlGoalWeighting).ParamVal = GetOption(FRM_GoalWeighting, -1)
		If IsCheckBoxChecked(CHK_UseWeightFactorsOnGoals) Then
			GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlGoalWeighting).ParamVal = GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlGoalWeighting).ParamVal + 2
		End If
		GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlGoalSeekMethod).ParamVal = CMB_GoalSeekingMethod.AFTListSelectedValue
		GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlSearchMethod).ParamVal = CMB_SearchMethod.AFTListSelectedValue
		' BetaInitial is first reset to -1 and only overwritten for goal-seek method 1 with the
		' User option chosen. Every other case stores -1, which loading reads back as Auto.
		GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlBetaInitial).ParamVal = -1
		If CMB_GoalSeekingMethod.AFTListSelectedValue = 1 Then
			If OPT_BetaUser.Checked Then
				GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlBetaInitial).ParamVal = CDouble(TXT_BetaInitial.Text, False, False)
			End If
		End If
		' When checked, the combo index is stored as IPRINT. Loading treats only values above 0 as
		' checked, so checked with index 0 reloads as unchecked.
		If CHK_IPRINT.CheckState = CheckState.Checked Then
			GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIPRINT).ParamVal = CMB_IPRINT.SelectedIndex
		Else
			GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIPRINT).ParamVal = 0
		End If
		If CHK_TextDebug.CheckState = CheckState.Checked Then
			' Adding 1 keeps comma (value 0) distinct from off: comma stores 1 and tab stores 3.
			GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlOPTDEBUG).ParamVal = CMB_DebugSeparator.AFTListSelectedValue + 1
		Else
			GSCData.DOTCtrlData(DOTCtrlEnum.DOTCtrlOPTDEBUG).ParamVal = 0
		End If
	End Sub
    ''' <summary>
    ''' Resets the variable grid to its header rows (Rows = FirstDataRow, which drops any data rows)
    ''' and 9 columns. It writes the header captions and sets the alignments.
    ''' </summary>
    Private Sub SetupGridVariable()
        Const NumberVariableGridColumns As Integer = 8
        Dim Row As Integer
        Dim Count As Integer
        With GRD_Variables
            .Rows = VariableGridConstants.FirstDataRow
            .Cols = NumberVariableGridColumns + 1
            Row = 0
            .TextMatrix(Row, VariableGridConstants.ApplyColumn) = "Apply"
            .TextMatrix(Row, VariableGridConstants.ObjTypeColumn) = "Object Type"
            .TextMatrix(Row, VariableGridConstants.JctTypeColumn) = "Junction Type"
            .TextMatrix(Row, VariableGridConstants.ObjectNumNameColumn) = "Object Number" & vbCrLf & "and Name"
            .TextMatrix(Row, VariableGridConstants.ParamNameColumn) = "Variable" & vbCrLf & "Parameter"
            .TextMatrix(Row, VariableGridConstants.LinkToColumn) = "Link To"
            .TextMatrix(Row, VariableGridConstants.LowerBoundColumn) = "Lower Bound" & vbCrLf & "(Optional)"
            .TextMatrix(Row, VariableGridConstants.ExtraParamColumn) = "Upper Bound" & vbCrLf & "(Optional)"
            ' The loop runs from 0 to NumberVariableGridColumns inclusive, which covers all 9
            ' columns set in Cols.
            For Count = 0 To NumberVariableGridColumns
                .FixedAlignment(Count) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterTop
                .ColAlignment(Count) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
            Next Count
            ' Column 0 is centred after the loop, overriding the left alignment the loop gave it.
            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            .AutoSizeCols(VariableGridConstants.ApplyColumn, VariableGridConstants.ExtraParamColumn, 20)
        End With
    End Sub
End Class
