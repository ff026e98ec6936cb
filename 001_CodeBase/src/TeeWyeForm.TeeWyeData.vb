' Loads a three-pipe tee or wye junction into this editing form, and copies the form back into the
' junction when the edit ends. New_JctLoad fills FormJctObj from JctObj and then calls
' Load_TeeWyeData, which fills the controls while LoadFlag is True. Transfer_TeeWye_Data writes
' the controls back into FormJctObj; UpdateStatusList calls it whenever the status tab is opened.
' The change handlers share LoadFlag, the pipe combos' Tag values and Rotation. These keep the
' three pipe slots distinct, keep the tee diagram current and tell the custom-list combo about
' edits.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class TeeWyeForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm
	
	''' <summary>
	''' Only runs with FillGrid True and FormJctObj already filled by New_JctLoad. When EXE_Mode is
	''' set, a failing statement is skipped and loading goes on with the next one.
	''' </summary>
	Private Sub Load_TeeWyeData()
		If EXE_Mode Then On Error Resume Next
		Dim x As iCommonJunctionForm = Me
		SetupJctName(x)
		
		' Stays empty unless the junction has a custom name, in which case it holds the type data
		' built from the junction as loaded.
		OriginalCustomData = ""
		If Not EmptyString(FormJctObj.CustomName) Then
			SetCustomCombo(x)
			OriginalCustomData = FormJctObj.JTeeWye.BuildJctTypeData(True)
		End If
		
		Load_Temperature_Units(CMB_InitialTemperatureUnits)
		
		Dim ComboIndex As Integer
		Dim i As Integer
		If FillGrid = True Then
			Dim Pnum As String
			Dim B_PipeNum As Boolean
			' CurrentJctIndex 0 means the global-edit copy in JctObj(0), which has no connected
			' pipes, so the three combos are left empty and disabled.
			If CurrentJctIndex > 0 Then
				CMB_Pipes_a.BindStart()
				For i = 1 To 3
					' The list text shows the absolute pipe number while the item value keeps the
					' signed number, so pipes 5 and -5 both read "P5" but keep their own values.
					CMB_Pipes_a.AFTListAdd("P" & ToSTR(System.Math.Abs(FormJctObj.PipeNumber(i))), FormJctObj.PipeNumber(i))
				Next i
				CMB_Pipes_a.BindEnd()
				' ComboIndex is still 0 here, so each combo first selects its first entry. The
				' loop below then moves each combo to its own pipe.
				CMB_Pipes_a.SelectedIndex = ComboIndex
				
				CMB_Pipes_b.BindStart()
				For i = 1 To 3
					CMB_Pipes_b.AFTListAdd("P" & ToSTR(System.Math.Abs(FormJctObj.PipeNumber(i))), FormJctObj.PipeNumber(i))
				Next i
				CMB_Pipes_b.BindEnd()
				CMB_Pipes_b.SelectedIndex = ComboIndex
				
				CMB_Pipes_c.BindStart()
				For i = 1 To 3
					CMB_Pipes_c.AFTListAdd("P" & ToSTR(System.Math.Abs(FormJctObj.PipeNumber(i))), FormJctObj.PipeNumber(i))
				Next i
				CMB_Pipes_c.BindEnd()
				CMB_Pipes_c.SelectedIndex = ComboIndex
				
				For i = 1 To 3
					' A zero entry means an empty pipe slot, and that slot's combo keeps its first
					' entry.
					If System.Math.Abs(FormJctObj.PipeNumber(i)) > 0 Then
						Pnum = "P" & ToSTR(System.Math.Abs(FormJctObj.PipeNumber(i)))
						Select Case i
							Case 1
								' Slot i's combo is pointed at pipe i's text, so a, b and c start
								' in the order the junction stores them.
								B_PipeNum = Change_ComboBox_ListIndex(CMB_Pipes_a, Pnum, False, False, False)
							Case 2
								B_PipeNum = Change_ComboBox_ListIndex(CMB_Pipes_b, Pnum, False, False, False)
							Case 3
								B_PipeNum = Change_ComboBox_ListIndex(CMB_Pipes_c, Pnum, False, False, False)
						End Select
					End If
				Next i
			Else
				CMB_Pipes_a.BindStart()
				CMB_Pipes_a.BindEnd()
				CMB_Pipes_a.Enabled = False
				
				CMB_Pipes_b.BindStart()
				CMB_Pipes_b.BindEnd()
				CMB_Pipes_b.Enabled = False
				
				CMB_Pipes_c.BindStart()
				CMB_Pipes_c.BindEnd()
				CMB_Pipes_c.Enabled = False
			End If
		End If
		
		With FormJctObj.JTeeWye
			' A negative stored rotation means the arrangement follows the icon. The icon rotation
			' is used, or the toolbox default if that is negative too, and the sync box is
			' checked. Transfer_TeeWye_Data writes -1 back when the box stays checked.
			If .Rotation < 0 Then
				Rotation = FormJctObj.IconRotation
				If Rotation < 0 Then Rotation = ToolboxData(FormJctObj.JctType).UserDefaultRotation
				CHK_SyncArrangement.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				Rotation = .Rotation
				CHK_SyncArrangement.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			
			Select Case .LossType
				Case 1
					OPT_LossType_Detailed.Checked = True
				Case 2
					OPT_LossType_Simple.Checked = True
			End Select
			
			' Options are cleared first, so a TYType outside 0 to 3 leaves no type option
			' selected.
			ClearOptions(FRA_Type)
			Select Case .TYType
				Case 0
					OPT_Type_Sharp.Checked = True
				Case 1
					OPT_Type_Rounded.Checked = True
				Case 2
					OPT_Type_AreaChange.Checked = True
				Case 3
					OPT_Type_Wye.Checked = True
			End Select
			TXT_Angle.Text = ToSTR(.Angle)
			
			' Flag 1 has no case, so it leaves every sizing option cleared. Transfer_TeeWye_Data
			' only writes 0, 2 or 3.
			ClearOptions(FRM_Sizing)
			Select Case .OptimizeFlag
				Case 0
					OPT_IncludeCost_DoNotInclude.Checked = True
				Case 2
					OPT_IncludeCost_CostReportOnly.Checked = True
				Case 3
					' Flag 3 falls back to "cost report only" when no automated sizing is in use.
					' Saving then stores it as 2, so a flag of 3 loaded that way becomes 2.
					If IsAutomatedSizingUsedAny() Then
						OPT_IncludeCost_All.Checked = True
					Else
						OPT_IncludeCost_CostReportOnly.Checked = True
					End If
			End Select
			
			FillJctCostInfo(LST_CostsInfo, FormJctObj)
		End With
		
		With FormJctObj
			' SaveDAIDs keeps a 1-based copy of the alert set IDs as loaded; element 0 of the
			' ReDim array is unused.
			NumSaveDAIDs = .NumDesignAlerts
			ReDim SaveDAIDs(NumSaveDAIDs)
			For i = 1 To .NumDesignAlerts
				SaveDAIDs(i) = .DesignAlertSetID(i)
			Next 
			
			COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
			For i = 1 To .NumDesignAlerts
				' Only alerts stored with version 2 or higher are checked in the list. Transfer
				' rebuilds the alert list from checked items alone, so alerts below version 2 are
				' not carried back.
				If .DesignAlertVersion(i) >= 2 Then
					ComboIndex = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(i))
					If ComboIndex >= 0 Then
						Call LST_DesignAlerts.SetItemChecked(ComboIndex, True)
					End If
				End If
			Next i
		End With
		
		' The common junction data loads last, so the tab icon checks below see the final control
		' values.
		Call LoadCommonJctData(x)
		
		Call CheckOptionalDataOnTab()
		Call CheckDesignAlertsOnTab()

	End Sub
	
	Private Sub CheckOptionalDataOnTab()
		With TAB_Optional
			.Text = VB.Trim(TAB_Optional.Text)
			
			' This is a plain string test: "1" clears the icon, but "1.0" or "" shows icon 4.
			If TXT_DesignFactorJct.Text <> "1" Then
				.ImageIndex = 4
			Else
				.ImageIndex = -1
			End If
		End With
	End Sub
	
	Private Sub UpdateStatusList()
		
		If EXE_Mode Then On Error Resume Next
		
		' Copies the unsaved control values into FormJctObj first, so the status list shows the
		' inputs as currently edited.
		Call Transfer_TeeWye_Data()
		FormJctObj.ShowSpecWindowStatus(LST_Undefined)
		
	End Sub
	
	Private Sub New_JctLoad()
		'Handles a new fitting for the form
		If EXE_Mode Then On Error Resume Next
		Dim ComboIndex As Integer

		BTN_Cancel.Enabled = True
		' LoadFlag stays True until the load and the F2 repaint finish, so control events raised
		' while loading skip ChkCustomVal.
		LoadFlag = True
		If CurrentJctIndex = 0 Then
			Call SetGlblEdt()
			If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
				' A custom-junction review copies the whole global object. Otherwise only the icon
				' index and rotation are taken from JctObj(0).
				FormJctObj.CopyMeFrom(JctObj(0), 1)
			Else
				FormJctObj.IconIndex = JctObj(0).IconIndex
				FormJctObj.IconRotation = JctObj(0).IconRotation
			End If
		Else
			ComboIndex = JctObj(CurrentJctIndex).SetConnectedPipes(True)
			FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
			TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
			FormJctObj.JctIndex = CurrentJctIndex
			FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
		End If
		
		Call LoadCustomData(CMB_CustomList, 7)
		Call LoadJctsIntoCombo(CMB_SameAs, 7, False, FormJctObj.Number, False, False, True, False)
		
		'Now look for a parent data
		ComboIndex = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
		If ComboIndex > 0 Then
			' The parent entry is inserted at the top with the parent array index as its value.
			' Selection is then cleared so that nothing starts as chosen.
			Call CMB_SameAs.AFTListInsert(0, "Parent Junction Data", ComboIndex)
			CMB_SameAs.SelectedIndex = -1
		End If
		
		FillGrid = True
		Call Load_TeeWyeData()
		If (FormUsage = specwinUsageEnum.specwinUsageDataReview) Or (FormUsage = specwinUsageEnum.specwinUsageCustomJctReview) Then
			Call SetupReadOnly()
		ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then 
			Call SetupReadOnly()
		ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
			BTN_Jump.Enabled = False
		End If
		' CheckHighlight's result is flipped at once by the simulated F2 below, which also paints
		' TXT_Elevation to match.
		HighlightOn = CheckHighlight()
		Call TeeWyeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
		LoadFlag = False

		' An empty elevation is filled from the last elevation data entered.
		If Len(TXT_Elevation.Text) = 0 Then
			Call SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
		End If

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	
	''' <summary>
	''' Any selection is cleared straight away, so the status list works as a display only. Setting
	''' -1 again causes no further change.
	''' </summary>
	Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
		With LST_Undefined
			If .AFTList.Count > 0 Then
				.SelectedIndex = -1
			End If
		End With
	End Sub
	
	''' <summary>
	''' Global editing has no single junction number and nothing to jump from, so the number box and
	''' the Jump button are disabled.
	''' </summary>
	Private Sub SetGlblEdt()
		TXT_JctNumber.Text = ""
		TXT_JctNumber.Enabled = False
		LBL_JctNumber.Enabled = False
		BTN_Jump.Enabled = False
	End Sub
	
    ''' <summary>
    ''' F2 toggles the highlighting of the inputs the junction needs; F5 (with Ctrl and/or Shift)
    ''' jumps to the next or previous junction, F1 opens help; Ctrl+K does nothing here.
    ''' </summary>
    Private Sub TeeWyeForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim InvColor As System.Drawing.Color

        If EXE_Mode Then On Error Resume Next

        Select Case KeyCode

            Case System.Windows.Forms.Keys.F2
                ' HighlightOn flips between 0 and -1 (False and True).
                HighlightOn = Not HighlightOn
                ' When the form's state differs from ParameterData.Highlight, the main window's
                ' highlight menu handler is called with True.
                If HighlightOn <> ParameterData.Highlight Then
                    Call FORMMDI.MNU_OptionsHighlight(True)
                End If

                If HighlightOn = True Then
                    InvColor = GetHighlightColor()
                Else
                    InvColor = System.Drawing.SystemColors.Window
                End If
                TXT_Elevation.BackColor = InvColor

            Case Else
                ' Comparisons bind tighter than And, so this reads as (Modifiers is exactly
                ' Control) And (key is K).
                If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
                    Exit Sub
                End If
                ' Jumping needs more than one junction and a usage that allows jumps. Ctrl passes
                ' the negated current index and Shift passes True; with both, both apply.
                If KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then
                    Select Case eventArgs.Modifiers
                        Case System.Windows.Forms.Keys.Control
                            JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                        Case System.Windows.Forms.Keys.Shift
                            JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                        Case System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control
                            JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                        Case Else
                            JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
                    End Select
                    Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
                ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
                    Call BTN_Help_Click(BTN_Help, New System.EventArgs())
                End If
        End Select

    End Sub

	''' <summary>
	''' Two F2 toggles leave HighlightOn as it was. Each toggle still runs the colour step and the
	''' menu sync, so TXT_Elevation is repainted for the current state.
	''' </summary>
	Private Sub ToggleHighlightTwice()
		TeeWyeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
		TeeWyeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
	End Sub

	Private Sub Transfer_TeeWye_Data()
		' Sized 0 to 3; only elements 1 to 3 are used, matching PipeNumber's 1-based slots.
		Dim Pipes(3) As Integer
		If EXE_Mode Then On Error Resume Next

		Dim x As iCommonJunctionForm = Me
		XferCommonJctData(x)

		With FormJctObj.JTeeWye
			.TYType = GetOption(FRA_Type, -1)
			If CHK_SyncArrangement.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				.Rotation = Rotation
			Else
				.Rotation = -1
			End If
			' Angles under 15 or over 165 are replaced by 90, and others are rounded by CInt. For
			' example, "10" gives 90, "45.6" gives 46 and "44.5" gives 44 (rounding to even).
			If CSingle(TXT_Angle.Text, False, False) < 15 Then
				.Angle = 90
			ElseIf CSingle(TXT_Angle.Text, False, False) > 165 Then
				.Angle = 90
			Else
				.Angle = CInt(CSingle(TXT_Angle.Text, False, False))
			End If
			' Pipe order is only written for a real junction; the global copy has no pipes.
			If CurrentJctIndex > 0 Then
				Pipes(1) = CMB_Pipes_a.AFTListSelectedValue()
				Pipes(2) = CMB_Pipes_b.AFTListSelectedValue()
				Pipes(3) = CMB_Pipes_c.AFTListSelectedValue()
				FormJctObj.JTeeWye.SetPipeOrder(FormJctObj, Pipes(1), Pipes(2), Pipes(3))
			End If
			.LossType = GetOption(FRM_LossType, -1)
		End With

		TransferOptimizationData()

		Dim Item As AFTListItem
		With FormJctObj
			' Alerts are rebuilt from scratch: every checked list item is added as version 2, so
			' unchecking an item removes that alert.
			.ClearAllDesignAlerts()
			For Each Item In LST_DesignAlerts.CheckedItems
				Call .AddDesignAlert(Item.Value, 2, objtypesEnum.objtypeJct)
			Next
		End With

	End Sub
	
	Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged
		
		DisableTabs(TAB_Specs)
		' While the spec window is still opening, pending messages are pumped and all status and
		' tab-icon work is skipped.
		If FORMWorkspace.OpeningSpecWindow Then
			System.Windows.Forms.Application.DoEvents()
			Exit Sub
		End If

		' The last tab page holds the status list, so it is rebuilt only when that page is chosen.
		If TAB_Specs.SelectedIndex = TAB_Specs.TabPages.Count - 1 Then
			Call UpdateStatusList()
		End If
		
		CheckOptionalDataOnTab()
		CheckDesignAlertsOnTab()
		
	End Sub
	
	Private Sub TXT_Angle_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Angle.TextChanged
		If LoadFlag = False Then
			Call ChkCustomVal(CMB_CustomList)
		End If
	End Sub

	Private Sub TransferOptimizationData()
		If EXE_Mode Then On Error Resume Next
		With FormJctObj.JTeeWye
			' Option positions map to stored flags as 0 to 0, 1 to 2 and 2 to 3, the reverse of
			' the mapping in Load_TeeWyeData. An unmatched result leaves OptimizeFlag unchanged.
			Select Case GetOption(FRM_Sizing, -1)
				Case 0 'DoNotInclude
					.OptimizeFlag = 0
				Case 1 'CostReportOnly
					.OptimizeFlag = 2
				Case 2 'IncludeCost
					.OptimizeFlag = 3
			End Select
		End With
	End Sub

	Private Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
		Dim NumChecked As Integer = CheckedCountAfter(LST_DesignAlerts, ChangingItem)
		With TAB_DesignAlerts
			.Text = VB.Trim(TAB_DesignAlerts.Text)
			' Icon 3 marks the tab when at least one alert is checked.
			If NumChecked > 0 Then
				.ImageIndex = 3
			Else
				.ImageIndex = -1
			End If
		End With
	End Sub
	
	Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
		Dim DlgResult As System.Windows.Forms.DialogResult
		Dim CSPForm As CostApplyMgrForm
		
		' For a real junction, JctObj(0) is rebuilt as a scratch object of the same type holding
		' the cost data, because the cost dialog is set up on index 0. In global edit, JctObj(0)
		' is already the object being edited.
		If CurrentJctIndex > 0 Then
			JctObj(0) = Nothing
			JctObj(0) = New CJctCommon
			Call JctObj(0).InitializeJctType(FormJctObj.JctType)
			JctObj(0).CopyMeFrom(FormJctObj, 9)
		End If
		
		CSPForm = New CostApplyMgrForm
		Call CSPForm.SetupForm(objtypesEnum.objtypeJct, 0)
		DlgResult = CSPForm.ShowDialog(Me)
		If DlgResult = System.Windows.Forms.DialogResult.OK Then
			'Set the pipe's unit cost to that entered on the form
			FormJctObj.CopyMeFrom(JctObj(0), 9)
			Call FillJctCostInfo(LST_CostsInfo, FormJctObj)
		End If
		CSPForm.Dispose()
	End Sub
	
	Private Sub CMB_Pipes_a_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Pipes_a.SelectedIndexChanged
		If EXE_Mode Then On Error Resume Next
		
		If LoadFlag = False Then
			Call ChkCustomVal(CMB_CustomList)
		End If
		' Each combo's Tag holds its previous index, and a clash is fixed by swapping. For
		' example, with a=0, b=1 and c=2, picking 1 in a moves b to a's old 0 and sets a's Tag to
		' "1". Setting b raises b's handler too, which finds no clash and records its new Tag.
		If CMB_Pipes_b.SelectedIndex = CMB_Pipes_a.SelectedIndex Then
			CMB_Pipes_b.SelectedIndex = CInteger(CMB_Pipes_a.Tag, False)
		End If
		If CMB_Pipes_c.SelectedIndex = CMB_Pipes_a.SelectedIndex Then
			CMB_Pipes_c.SelectedIndex = CInteger(CMB_Pipes_a.Tag, False)
		End If
		CMB_Pipes_a.Tag = ToSTR(CMB_Pipes_a.SelectedIndex)
	End Sub
	
	Private Sub CMB_Pipes_b_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Pipes_b.SelectedIndexChanged
		If EXE_Mode Then On Error Resume Next
		
		If LoadFlag = False Then
			Call ChkCustomVal(CMB_CustomList)
		End If
		If CMB_Pipes_a.SelectedIndex = CMB_Pipes_b.SelectedIndex Then
			CMB_Pipes_a.SelectedIndex = CInteger(CMB_Pipes_b.Tag, False)
		End If
		If CMB_Pipes_c.SelectedIndex = CMB_Pipes_b.SelectedIndex Then
			CMB_Pipes_c.SelectedIndex = CInteger(CMB_Pipes_b.Tag, False)
		End If
		CMB_Pipes_b.Tag = ToSTR(CMB_Pipes_b.SelectedIndex)
	End Sub
	
	Private Sub CMB_Pipes_c_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Pipes_c.SelectedIndexChanged
		If EXE_Mode Then On Error Resume Next
		
		If LoadFlag = False Then
			Call ChkCustomVal(CMB_CustomList)
		End If
		If CMB_Pipes_a.SelectedIndex = CMB_Pipes_c.SelectedIndex Then
			CMB_Pipes_a.SelectedIndex = CInteger(CMB_Pipes_c.Tag, False)
		End If
		If CMB_Pipes_b.SelectedIndex = CMB_Pipes_c.SelectedIndex Then
			CMB_Pipes_b.SelectedIndex = CInteger(CMB_Pipes_c.Tag, False)
		End If
		CMB_Pipes_c.Tag = ToSTR(CMB_Pipes_c.SelectedIndex)
	End Sub
	
	Private Sub LBL_Pipes_a_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LBL_Pipes_a.DoubleClick
		Dim PipeTag As Integer
		' Mid drops the leading "P", so "P12" gives 12. A zero result, as with an empty combo,
		' leaves without jumping.
		PipeTag = CInteger(Mid(CMB_Pipes_a.Text, 2), False)
		If PipeTag = 0 Then Exit Sub
		JumpToPipeIndex = PipeIndexFromTag(PipeTag)
		BTN_Jump_Click(BTN_Jump, New System.EventArgs())
	End Sub
	
	Private Sub LBL_Pipes_b_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LBL_Pipes_b.DoubleClick
		Dim PipeTag As Integer
		PipeTag = CInteger(Mid(CMB_Pipes_b.Text, 2), False)
		If PipeTag = 0 Then Exit Sub
		JumpToPipeIndex = PipeIndexFromTag(PipeTag)
		BTN_Jump_Click(BTN_Jump, New System.EventArgs())
	End Sub
	
	Private Sub LBL_Pipes_c_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LBL_Pipes_c.DoubleClick
		Dim PipeTag As Integer
		PipeTag = CInteger(Mid(CMB_Pipes_c.Text, 2), False)
		If PipeTag = 0 Then Exit Sub
		JumpToPipeIndex = PipeIndexFromTag(PipeTag)
		BTN_Jump_Click(BTN_Jump, New System.EventArgs())
	End Sub
	
	''' <summary>
	''' Shows the one diagram that matches the chosen tee type (sharp, rounded, wye or area
	''' change) and the arrangement Rotation (0 to 3, a quarter turn each); the others are
	''' hidden.
	''' </summary>
	Private Sub ChangeGraphics()
		Dim TypeName As String
		Dim Pic As System.Windows.Forms.PictureBox
		
		If EXE_Mode Then On Error Resume Next
		
		If OPT_Type_Rounded.Checked Then
			TypeName = "Rounded"
		ElseIf OPT_Type_Wye.Checked Then
			TypeName = "Wye"
		ElseIf OPT_Type_AreaChange.Checked Then
			TypeName = "AreaChange"
		Else
			TypeName = "Sharp"
		End If
		
		For Each Pic In New System.Windows.Forms.PictureBox() {IMG_Tee_Sharp_0, IMG_Tee_Sharp_90, IMG_Tee_Sharp_180, IMG_Tee_Sharp_270, _
		                                                       IMG_Tee_Rounded_0, IMG_Tee_Rounded_90, IMG_Tee_Rounded_180, IMG_Tee_Rounded_270, _
		                                                       IMG_Tee_Wye_0, IMG_Tee_Wye_90, IMG_Tee_Wye_180, IMG_Tee_Wye_270, _
		                                                       IMG_Tee_AreaChange_0, IMG_Tee_AreaChange_90, IMG_Tee_AreaChange_180, IMG_Tee_AreaChange_270}
			' The modulo pair folds any rotation into 0 to 3. For example, -1 Mod 4 is -1, plus 4
			' gives 3, which names IMG_Tee_<type>_270. A rotation of 5 gives IMG_Tee_<type>_90.
			Pic.Visible = (Pic.Name = "IMG_Tee_" & TypeName & "_" & CStr(((Rotation Mod 4 + 4) Mod 4) * 90))
		Next Pic
		
	End Sub
	
	Private Sub OPT_Type_AreaChange_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_AreaChange.CheckedChanged
		' CheckedChanged also fires on the button being unchecked, so only the newly checked type
		' redraws and marks the custom data.
		If OPT_Type_AreaChange.Checked = False Then Exit Sub
		
		Call ChangeGraphics()
		If LoadFlag = False Then
			Call ChkCustomVal(CMB_CustomList)
		End If
	End Sub
	
	Private Sub OPT_Type_Rounded_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_Rounded.CheckedChanged
		If OPT_Type_Rounded.Checked = False Then Exit Sub
		
		Call ChangeGraphics()
		If LoadFlag = False Then
			Call ChkCustomVal(CMB_CustomList)
		End If
	End Sub
	
	Private Sub OPT_Type_Sharp_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_Sharp.CheckedChanged
		If OPT_Type_Sharp.Checked = False Then Exit Sub
		
		Call ChangeGraphics()
		If LoadFlag = False Then
			Call ChkCustomVal(CMB_CustomList)
		End If
	End Sub
	
	Private Sub OPT_Type_Wye_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_Wye.CheckedChanged
		If OPT_Type_Wye.Checked = False Then Exit Sub
		
		Call ChangeGraphics()
		If LoadFlag = False Then
			Call ChkCustomVal(CMB_CustomList)
		End If
	End Sub
	
	Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
		' These handlers test no Checked state, so they run for the old and the new option alike.
		' The cost list and cost button are enabled only when cost data is monetary.
		If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
			LBL_CostDBDesc.Enabled = True
			LST_CostsInfo.Enabled = True
			BTN_SetJctCost.Enabled = True
		Else
			LBL_CostDBDesc.Enabled = False
			LST_CostsInfo.Enabled = False
			BTN_SetJctCost.Enabled = False
		End If
		' The tab icon gets the selected sizing option's position, and that position minus 1.
		Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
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
		Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
	End Sub
	
	Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
		LBL_CostDBDesc.Enabled = False
		LST_CostsInfo.Enabled = False
		BTN_SetJctCost.Enabled = False
		Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
	End Sub
	
	Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
		' Head uses mode 0 and pressure uses mode 1 when reloading the initial pressure units.
		Call LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
	End Sub
	
	Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
		Call LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
	End Sub
	
	Private Sub OPT_LossType_Detailed_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_LossType_Detailed.CheckedChanged
		If LoadFlag = False Then
			Call ChkCustomVal(CMB_CustomList)
		End If
	End Sub
	
	Private Sub OPT_LossType_Simple_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_LossType_Simple.CheckedChanged
		If LoadFlag = False Then
			Call ChkCustomVal(CMB_CustomList)
		End If
	End Sub
	
	Private Sub LBL_Pipes_a_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_Pipes_a.MouseDown
		If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
			' CInt fails on combo text that is not a number, such as an empty combo. The Try
			' leaves the popup unshown in that case.
			Try
				globalToolTipShow(objtypesEnum.objtypePipe, CInt(Mid(CMB_Pipes_a.Text, 2)), LBL_Pipes_a, PopUpConstants.popupSelectData, False)
			Catch exc As Exception
			End Try
		End If
	End Sub
	
	Private Sub LBL_Pipes_a_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_Pipes_a.MouseUp
		If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
			' Releasing the right button hides the popup that the right-button press showed.
			globalToolTip.Hide()
		End If
	End Sub
	
	Private Sub LBL_Pipes_b_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_Pipes_b.MouseDown
		If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
			Try
				Call globalToolTipShow(objtypesEnum.objtypePipe, CInt(Mid(CMB_Pipes_b.Text, 2)), LBL_Pipes_b, PopUpConstants.popupSelectData, False)
			Catch exc As Exception
			End Try
		End If
	End Sub
	
End Class
