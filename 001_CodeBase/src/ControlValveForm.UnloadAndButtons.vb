' Code-behind for the control valve junction form, where all edits go into a temporary junction
' object, FormJctObj, and not straight into the model. SetFormObj creates that object, and
' LoadDataFromCustomObj fills it from a custom junction entry before reloading the controls from
' it. UnloadJctData validates the controls, transfers them into FormJctObj and checks steady and
' transient consistency before copying it into JctObj(CurrentJctIndex). LoadFlag, FormUsage and
' FormJctObj are shared across these steps. Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports SharedCode

Partial Friend Class ControlValveForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform

	''' <summary>
	''' Index picks both the source grid and the transient slot: 0 first control transient, 1
	''' second, 2 failure closing, 3 failure opening. Each branch clears the slot, rebuilds it from
	''' the grid, takes units from the header row and graphs it only when at least one point was
	''' added. For example, grid rows "0,10", "abc,20" and "5,30" give two points, because a row is
	''' kept only when both cells are numeric.
	''' </summary>
	Private Sub UpdateTransGraph(ByRef Index As Integer)

		Dim I As Integer
		Dim AddIndex As Integer

		AddIndex = Index
        Select Case Index
            Case 0
                With GRD_ControlTransientData_FirstTransient
                    FormJctObj.JControlValve.ClearAllTransientData(AddIndex, False)
                    ' Row 0 holds the column headings, so data rows start at 1.
                    For I = 1 To .Rows - 1
                        If IsNumeric(.TextMatrix(I, 1)) = True AndAlso IsNumeric(.TextMatrix(I, 2)) = True Then
                            FormJctObj.JControlValve.AddTransientData(AddIndex, CSingle(.TextMatrix(I, 1), False, False), CSingle(.TextMatrix(I, 2), False, False))
                        End If
                    Next I
                End With

                With FormJctObj.JControlValve.TransientData(AddIndex)
                    If .NumDataPoints > 0 Then

                        ' The header texts of columns 1 and 2 become the curve's X and Y units, so
                        ' renaming a grid heading changes the graph axes.
                        .XUnits = GRD_ControlTransientData_FirstTransient.TextMatrix(0, 1)
                        .YUnits(1) = GRD_ControlTransientData_FirstTransient.TextMatrix(0, 2)
                        Call DisplayQuickGraphData(Me, FormJctObj.JControlValve.TransientData(AddIndex), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)

                    End If
                End With

            Case 1
                'Second Transient Curve
                With GRD_ControlTransientData_SecondTransient
                    FormJctObj.JControlValve.ClearAllTransientData(AddIndex, False)
                    For I = 1 To .Rows - 1
                        If IsNumeric(.TextMatrix(I, 1)) = True AndAlso IsNumeric(.TextMatrix(I, 2)) = True Then
                            FormJctObj.JControlValve.AddTransientData(AddIndex, CSingle(.TextMatrix(I, 1), False, False), CSingle(.TextMatrix(I, 2), False, False))
                        End If
                    Next I
                End With

                With FormJctObj.JControlValve.TransientData(AddIndex)
                    If .NumDataPoints > 0 Then

                        .XUnits = GRD_ControlTransientData_SecondTransient.TextMatrix(0, 1)
                        .YUnits(1) = GRD_ControlTransientData_SecondTransient.TextMatrix(0, 2)
                        Call DisplayQuickGraphData(Me, FormJctObj.JControlValve.TransientData(AddIndex), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)

                    End If
                End With

            Case 2
                With GRD_FailureTransientData_ClosingTransient
                    FormJctObj.JControlValve.ClearAllTransientData(AddIndex, False)
                    For I = 1 To .Rows - 1
                        If IsNumeric(.TextMatrix(I, 1)) = True AndAlso IsNumeric(.TextMatrix(I, 2)) = True Then
                            FormJctObj.JControlValve.AddTransientData(AddIndex, CSingle(.TextMatrix(I, 1), False, False), CSingle(.TextMatrix(I, 2), False, False))
                        End If
                    Next I
                End With

                With FormJctObj.JControlValve.TransientData(AddIndex)
                    If .NumDataPoints > 0 Then

                        .XUnits = GRD_FailureTransientData_ClosingTransient.TextMatrix(0, 1)
                        .YUnits(1) = GRD_FailureTransientData_ClosingTransient.TextMatrix(0, 2)
                        Call DisplayQuickGraphData(Me, FormJctObj.JControlValve.TransientData(AddIndex), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)

                    End If
                End With

            Case 3
                With GRD_FailureTransientData_OpeningTransient
                    FormJctObj.JControlValve.ClearAllTransientData(AddIndex, False)
                    For I = 1 To .Rows - 1
                        If IsNumeric(.TextMatrix(I, 1)) = True AndAlso IsNumeric(.TextMatrix(I, 2)) = True Then
                            FormJctObj.JControlValve.AddTransientData(AddIndex, CSingle(.TextMatrix(I, 1), False, False), CSingle(.TextMatrix(I, 2), False, False))
                        End If
                    Next I
                End With

                With FormJctObj.JControlValve.TransientData(AddIndex)
                    If .NumDataPoints > 0 Then

                        .XUnits = GRD_FailureTransientData_OpeningTransient.TextMatrix(0, 1)
                        .YUnits(1) = GRD_FailureTransientData_OpeningTransient.TextMatrix(0, 2)
                        Call DisplayQuickGraphData(Me, FormJctObj.JControlValve.TransientData(AddIndex), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)

                    End If
                End With
        End Select

	End Sub

	''' <summary>
	''' Marks the Optional tab with image 4 when any optional input differs from its default, and
	''' removes the image otherwise. The design factor test compares text, so "1.0" counts as
	''' changed even though it equals 1.
	''' </summary>
	Private Sub CheckOptionalDataOnTab()

		With TAB_Optional
			.Text = Trim(TAB_Optional.Text)
			If TXT_DesignFactorJct.Text <> "1" Or Len(GRD_PctOpen.TextMatrix(1, 1)) > 0 Or GetOption(FRM_SpecialCondition, -1) >= 1 Then
				.ImageIndex = 4
			Else
				.ImageIndex = -1
			End If
		End With

	End Sub

	Public Property FormUsage() As GlobalMod.specwinUsageEnum
		Get
			Return mvarFormUsage
		End Get
		Set(ByVal Value As GlobalMod.specwinUsageEnum)
            mvarFormUsage = Value

            ' The status tab is hidden for global edit but never shown again if FormUsage is set
            ' back, so set it once before showing the form.
            If mvarFormUsage = GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.TabVisible = False
            End If
		End Set
	End Property

	''' <summary>
	''' Replaces FormJctObj with a new object flagged as temporary, so edits on the form never touch
	''' the model junction until UnloadJctData copies them across.
	''' </summary>
	Private Sub SetFormObj()
		FormJctObj = Nothing
        FormJctObj = New CJctCommon

        FormJctObj.ThisIsATempObj = True
        FormJctObj.InitializeJctType(9)

	End Sub

	''' <summary>
	''' The read-only label takes the hidden OK button's position, and Cancel, renamed Close,
	''' becomes the only way out.
	''' </summary>
	Private Sub SetupReadOnly()

		BTN_OK.Visible = False

		BTN_Cancel.Text = "Close"
		BTN_Jump.Enabled = False
		CMB_SameAs.Enabled = False
		LBL_SameAs.Enabled = False
		CMB_CustomList.Enabled = False
		LBL_CustomList.Enabled = False

		With LBL_ReadOnly
			.Left = BTN_OK.Left
			.Top = BTN_OK.Top
			.Visible = True
		End With

	End Sub

	''' <summary>
	''' The custom entry is expanded with SetUpCustomData before it is copied into FormJctObj, and
	''' released with UnloadCustomData only after the optimization and transient transfers. The
	''' controls are then reloaded from FormJctObj. LoadFlag stays True for the whole load and is
	''' cleared at the end.
	''' </summary>
	Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)

		If EXE_Mode Then
			On Error Resume Next
		End If

        LoadFlag = True

        Dim CustomJctType As Integer
        Call CustomJctObj(CustomIndex).SetUpCustomData(CustomJctType, "")

		FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
		FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName

		Call TransferOptimizationData()
        Call TransferTransientData()

		CustomJctObj(CustomIndex).UnloadCustomData()

		Load_ControlValveData()

		LoadFlag = False

		' When highlighting is on, toggling twice leaves it on but reapplies it to the controls
		' just reloaded.
		If HighlightOn = -1 Then
			ToggleHighlightTwice()
		End If

	End Sub

	''' <summary>
	''' Returns True only when the form's data has been committed to the model junction. It returns
	''' False, leaving the model untouched, when DataOnCloseOK gives 0 or, in normal usage only,
	''' when the user cancels or the steady and transient data disagree.
	''' </summary>
	Private Function UnloadJctData() As Boolean

		Dim ErrMsg As String
        Dim ChangeMadeTemp(ScenarioMgr.NumParentJcts) As Boolean

		If EXE_Mode Then
			On Error Resume Next
		End If

		If DataOnCloseOK() = 0 Then
			UnloadJctData = False
			Exit Function
		End If

		If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormal Then
			If UserCancelCheck(False) = True Then
				UnloadJctData = False
				Exit Function
			End If
		End If

		' The transfer must come before the consistency check and the comparisons below, because
		' those read FormJctObj rather than the controls.
		Call Transfer_ControlValve_Data()

		If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormal Then

			'Couldn't use this code to prevent tab changes with invalid data, so we have to check the
			' grid for data validity here
			If FormJctObj.JControlValve.SteadyTransientConsistent(FormJctObj, ErrMsg) = False Then
                MsgBox(ErrMsg, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
				UnloadJctData = False
				Exit Function
			End If

		End If

        ' A change in whether the first transient curve's Y data varies affects how the junction
        ' is drawn, so the graphics are flagged for redraw.
        If FormJctObj.JControlValve.TransientData(0).YDataVaries(1) <> JctObj(CurrentJctIndex).JControlValve.TransientData(0).YDataVaries(1) Then
            GlobalMod.GraphicsChange = True
        End If

        ' An image size change forces a redraw only when the junction is selected.
        If FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize And JctObj(CurrentJctIndex).Selected Then
			GraphicsChange = True
		End If

		' This is the commit point, and everything before it can still abort without changing
		' JctObj.
		JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2)

		If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormal Then DoFinalJctSpecXfer(CurrentJctIndex)

		With JctObj(CurrentJctIndex)
			' When ElevationSpecified is 2, the committed elevation and its units are stored in
			' ParameterData.
			If ParameterData.ElevationSpecified = 2 Then
				ParameterData.LastElevation = .Elevation
				ParameterData.LastElevationUnits = .ElevationUnits
			End If
		End With

        UnloadJctData = True

	End Function


	''' <summary>
	''' Public entry for editing a custom junction definition, which fills the form through
	''' LoadDataFromCustomObj.
	''' </summary>
	Public Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)

		If EXE_Mode Then
			On Error Resume Next
		End If

		Call LoadDataFromCustomObj(CustomIndex)

	End Sub

	''' <summary>
	''' Fills the unit combos and the autofill grid choices, and offers 1 up to
	''' GeneralPref.MaxDataPointsInTables rate points in steps of 1.
	''' </summary>
	Private Sub LoadUnits()

        With CMB_FlowAreaUnits
            Call LoadUnitsInControl(CMB_FlowAreaUnits, 1)
            Call LoadAutoFillgrid()
        End With

		With CMB_IDUnits
            Call Load_Diameter_Units(CMB_IDUnits)
        End With

        Call FillComboNumbers(CMB_NumRatePoints, 1, GeneralPref.MaxDataPointsInTables, 1, "", True)

	End Sub

	''' <summary>
	''' Copies the sizing settings from the controls into FormJctObj.JControlValve. Constraints are
	''' replaced by the checked items only when automated sizing is in use; otherwise the stored
	''' constraints are kept.
	''' </summary>
	Private Sub TransferOptimizationData()
		'Data is transferred from the form object to the FormTransientObj

		If EXE_Mode Then
			On Error Resume Next
		End If

		With FormJctObj.JControlValve

            If IsAutomatedSizingUsedAny() = True Then
                .ClearConstraints()
                Dim ListItem As CodeBase.AFTListItem
                For Each ListItem In LST_Constraints.CheckedItems
                    .AddConstraint(ListItem.Name)
                Next ListItem
            End If

			' The CV list name is taken from LST_CVList, or "None" when no list is selected.
			If LST_CVList.SelectedIndex >= 0 Then
				.CVListName = LST_CVList.Text
			Else
				.CVListName = "None"
			End If
            .LinkData = enumLinkDataFlag.LinkButDisplayColumns

            ' Only option values 0, 1 and 2 are mapped, and any other result leaves OptimizeFlag
            ' as it was.
            Select Case GetOption(FRM_Sizing, -1)
                Case 0
                    .OptimizeFlag = enumOptimizeFlag.None
                Case 1
                    .OptimizeFlag = enumOptimizeFlag.PctOpen
                Case 2
                    .OptimizeFlag = enumOptimizeFlag.TimeOpen
            End Select
		End With

	End Sub

	''' <summary>
	''' Fills the percent-open column from 0 upward in steps taken from CMB_AutofillGrid. The step
	''' must lie between 1 and 100, and the user must confirm before existing percentages are
	''' overwritten.
	''' </summary>
	Private Sub BTN_AutofillGrid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AutofillGrid.Click

		Dim Response As Integer
		Dim NumCalcs As Integer
		Dim I As Integer
		Dim PctStep As Integer
		Dim DataPresent As Boolean

        Dim ErrMsg As String

        Dim Str_Renamed As String = Me.CMB_AutofillGrid.Text

		PctStep = CInteger(Str_Renamed, False)

		If PctStep <= 0 Then
			ErrMsg = "Increment values must be greater than zero."
        ElseIf PctStep > 100 Then
			ErrMsg = "Increment values cannot be greater than 100."
		End If

		If Len(ErrMsg) > 0 Then
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
			With CMB_AutofillGrid
				If .Visible = True And .Enabled = True Then .Focus()
			End With

			Exit Sub
		End If

		With GRD_PctOpen

			DataPresent = False
			For I = 1 To .Rows - 1
				' Len is used as a Boolean here, so any non-empty cell counts as existing data.
				If Len(.TextMatrix(I, 1)) Then
					DataPresent = True
					Exit For
				End If
			Next I

			If DataPresent = True Then
				ErrMsg = "Overwrite existing percentage data?"
                Response = MsgBox(ErrMsg, MsgBoxStyle.Question + MsgBoxStyle.OkCancel, GlobalMod.AFTAppName)
				If Response = MsgBoxResult.Cancel Then Exit Sub
			End If

			' Column 1 of every data row is selected before Clear, so no stale percentages remain
			' below the new list.
			.Select(1, 1, .Rows - 1, 1)
			.Clear(2, 1)
			NumCalcs = 0
			I = 1

			' Writes values while they do not exceed 100. A step of 30 gives 0, 30, 60 and 90, and
			' the check below then appends 100. A step of 25 already ends at 100, so nothing is
			' added.
			Do Until NumCalcs > 100
				.TextMatrix(I, 1) = ToSTR(NumCalcs)
				I = I + 1
				NumCalcs = NumCalcs + PctStep
			Loop

			If .TextMatrix(I - 1, 1) <> 100 Then
				.TextMatrix(I, 1) = "100"
			End If

			' The first row's columns 2 and 3 start at 0, and editing begins at row 2, column 2.
			.TextMatrix(1, 2) = "0"
			.TextMatrix(1, 3) = "0"
			.TopRow = 1

			.Select(2, 2)
			.EditCell()

		End With

	End Sub

	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

		' Cancelled is set before Close so closing code can tell a cancel from OK.
		Cancelled = True

		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()

	End Sub

	Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click

        TXT_Notes.Text = ""

        ' Refreshes the notes tab indicator now that the text is empty.
        JUNCTION.CheckNotesOnTab(TAB_Notes, (TXT_Notes.Text))

	End Sub

	Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave

        JUNCTION.CheckNotesOnTab(TAB_Notes, (TXT_Notes.Text))

	End Sub

	''' <summary>
	''' Opens the optimization dialog modally, where lists and constraints may change, and then
	''' rebuilds both lists here. The selected CV list is restored by name, and the user is told
	''' when it no longer exists.
	''' </summary>
	Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click

		Dim OldListName As String
		Dim NumSel As Integer
		Dim I As Integer
		Dim SelItems(1) As String

		If EXE_Mode Then
			On Error Resume Next
		End If

		Dim new_form As New GeneralJunctionOptimizationForm
		new_form.FormUsageType = GeneralJunctionOptimizationForm.FormUsageTypeEnum.ControlValve
		new_form.ShowDialog(Me)

		OldListName = LST_CVList.Text
		Call LoadCVList(LST_CVList)

		If Len(OldListName) > 0 Then
			LST_CVList.SelectedIndex = Find_ListBox_ListIndex(LST_CVList, OldListName, False, False)

			If LST_CVList.SelectedIndex < 0 And LST_CVList.Items.Count > 0 Then
				OldListName = "Control Valve List " & OldListName & " was deleted. No List is currently specified for this control valve."
                MsgBox(OldListName, MsgBoxStyle.Information, GlobalMod.AFTAppName)
			End If
		End If

		With LST_Constraints
			NumSel = 0

			' Checked constraint names are saved before the list is reloaded. SelItems is filled
			' from index 1, so index 0 is unused.
			For I = 0 To .AFTList.Count - 1
				If .GetItemChecked(I) = True Then
					NumSel = NumSel + 1
					ReDim Preserve SelItems(NumSel)
					SelItems(NumSel) = LST_Constraints.AFTList(I).Name
				End If
			Next
		End With

        Optimization.CVConstraints.LoadConstraintList(LST_Constraints, -2)

		' The select-all, select-none and invert buttons are enabled only when at least one
		' constraint is listed.
		BTN_SelectConstraint_All.Enabled = (LST_Constraints.Items.Count > 0)
		BTN_SelectConstraint_None.Enabled = (LST_Constraints.Items.Count > 0)
		BTN_SelectConstraint_Invert.Enabled = (LST_Constraints.Items.Count > 0)

		' Only saved names still present after the reload are checked again.
		If NumSel > 0 Then
			For I = 1 To NumSel
				If ItemIsInList(LST_Constraints, SelItems(I)) = True Then SelectItemInList(LST_Constraints, SelItems(I), 0, True)
			Next
		End If

	End Sub

	Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click

		Dim new_form As New OptSummaryForm
		new_form.ShowDialog(Me)

	End Sub

	''' <summary>
	''' Shows the shared grid edit menu with only the Cv versus percent open item visible, opened
	''' just below the button.
	''' </summary>
	Private Sub BTN_EditLossGrid_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditLossGrid.Click
		mAddTime.Visible = False
		mCvVsTime.Visible = False
		mCvVsOpenPct.Visible = True

        mEditGrid.Show(CType(eventSender, System.Windows.Forms.Control), 0, BTN_EditLossGrid.Height)
		Exit Sub

	End Sub

End Class
