' Moves control valve junction data between this form's controls and the working copy FormJctObj.
' New_JctLoad fills the form from JctObj(0) for a global edit or from JctObj(CurrentJctIndex) for
' an existing junction. LoadFlag stays set during loading so change handlers that test it skip
' their work. Transfer_ControlValve_Data reads the tabs back into FormJctObj.JControlValve, then
' the optimization, transient, design alert and common data, and UpdateStatusList runs it before
' listing undefined fields. The remaining handlers switch transient and event subtabs, open the
' grid edit menu, draw graphs, and jump to connected pipes.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class ControlValveForm
	Inherits System.Windows.Forms.Form
	
	'* ******************* Property Declarations ****************
	
	Implements iCommonJunctionForm
	Implements iCommonJunctionTransientform
	
	'* ********************  Event Procedures ***************************
	Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
		'* If No constraints are selected, then turn off the optimization tab
		CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
	End Sub
	
	'* ******************  Sub Declarations *******************************
	Private Sub New_JctLoad()
		
		' Errors are skipped only in EXE_Mode, so loading carries on past a failing line there; in
		' other modes errors are raised.
		If EXE_Mode Then On Error Resume Next
		BTN_Cancel.Enabled = True
		' LoadFlag stays True until after the highlight call below, so
		' LST_CVList_SelectedIndexChanged and ToggleHighlightTwice do nothing while controls are
		' being filled.
		LoadFlag = True
		' With index 0 there is no single junction, so the per-junction fields are cleared and
		' JctObj(0) is the only source.
		If CurrentJctIndex = 0 Then 'Loading from tool bar
			SetGlblEdt()
			
			If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
				' Custom junction review copies all of JctObj(0); the graphic editor path takes
				' only its icon index and rotation.
				FormJctObj.CopyMeFrom(JctObj(0), 1)
			Else  'Loading for graphic editor
				With FormJctObj
					.IconIndex = JctObj(0).IconIndex
					.IconRotation = JctObj(0).IconRotation
				End With
			End If
		Else 'Loading with existing pipe
			
			' Runs on the stored junction before it is copied, so whatever it updates is carried
			' into FormJctObj.
			JctObj(CurrentJctIndex).SetConnectedPipes(True)
			
			FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
			TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
			' The copy records which array slot it came from.
			FormJctObj.JctIndex = CurrentJctIndex

			' The index is stored negated, so junction slot 5 gives ParentJctIndex -5.
			FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
		End If
		LoadUnits()
		LoadCustomData(CMB_CustomList, 9)
		LoadJctsIntoCombo(CMB_SameAs, 9, False, FormJctObj.Number, False, False, True, False)
		
		Dim TestIndex As Integer
		' In a global edit CurrentJctIndex is 0, so JctObj(0).Number is looked up. Only an index
		' above 0 adds a "Parent Junction Data" entry at the top of Same As, and SelectedIndex -1
		' keeps that insertion from selecting it.
		TestIndex = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
		If TestIndex > 0 Then
			CMB_SameAs.AFTListInsert(0, "Parent Junction Data", TestIndex)
			CMB_SameAs.SelectedIndex = -1
		End If
		
		' Runs after the unit, custom and Same As combos are filled, so the loaded values have
		' lists to land in.
		Load_ControlValveData()

		' Either review usage or a read-only scenario locks the whole form. NormalNoJump, reached
		' only when neither applies, disables just the Jump button.
		If FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
			SetupReadOnly()
		ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then 
			SetupReadOnly()
		ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then 
			BTN_Jump.Enabled = False
		End If
		
		'* Determine if highlighting is turned on or off
		HighlightOn = CheckHighlight()

		'* Make call to highlight connected pipes to turn on highlighting
		ControlValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
		
		' Cleared after the highlight call and before any elevation default is written.
		LoadFlag = False

		'* Load specs from a previous covered junction
		If Len(TXT_Elevation.Text) = 0 Then
			SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
		End If
		
		' Puts the cursor back to the default at the end of loading.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
	
    Private Sub LST_CVList_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LST_CVList.SelectedIndexChanged
        '* Find matching junction data for this valve in the optimization list
        If Not LoadFlag Then
            ' During New_JctLoad LoadFlag is True, so selections made while filling the list do
            ' not rebuild the custom combo.
            LoadCustomJcts()
        End If
	End Sub
	
    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LST_Undefined.SelectedIndexChanged
        '* Turn off codezero if user selects undefined field message while data is unconverged.
        With LST_Undefined
            ' Any selection is cleared at once, leaving the list for display; an empty list is
            ' left as it is.
            If .AFTList.Count > 0 Then .SelectedIndex = -1
        End With
	End Sub
	
	'*********************  Function Declarations *********************
	
	Private Sub SetConnectedPipeLabels()
		
		SetPipeLabels(Me, False)
		
	End Sub
	
	''' <summary>
	''' A global edit has no junction number or connected pipes, so these fields are blanked and
	''' disabled. The pipe labels read "None", which the double-click handlers below treat as
	''' nothing to jump to.
	''' </summary>
	Private Sub SetGlblEdt()
		
		TXT_JctNumber.Text = ""
		TXT_JctNumber.Enabled = False
		LBL_JctNumber.Enabled = False
		
		BTN_Jump.Enabled = False
		
		LBL_UpstreamPipe.Enabled = False
		LBL_DownstreamPipe.Enabled = False
		LBL_ConnectedPipe_Upstream.Text = "None"
		LBL_ConnectedPipe_Upstream.Enabled = False
		LBL_ConnectedPipe_Downstream.Text = "None"
		LBL_ConnectedPipe_Downstream.Enabled = False
	End Sub
	
	''' <summary>
	''' The second F2 reverses the first, so the highlight on/off state ends where it started.
	''' Skipped while LoadFlag is set.
	''' </summary>
	Private Sub ToggleHighlightTwice()
		
		If LoadFlag = True Then Exit Sub
		ControlValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
		ControlValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
		
	End Sub
	
	''' <summary>
	''' Reads each tab into FormJctObj.JControlValve, then transfers optimization, transient, design
	''' alert and common junction data, and finally decides whether the custom name still applies.
	''' Empty text boxes are stored as 0 with units "None" rather than parsed.
	''' </summary>
	Private Sub Transfer_ControlValve_Data()

        Dim ScenarioData As String
        Dim JctDataString As String, CustomDataSource As datasourceEnum
        Dim Pcts(4) As Single

        If EXE_Mode Then On Error Resume Next

        Dim itmx As AFTListItem

        With FormJctObj.JControlValve
            '* ****** Valve Type Tab ******
            .ValveType = GetOption(FRM_ValveType, -1)
            ' Only valve type 2 reads the control option; every other type has ControlType forced
            ' to 1.
            If .ValveType = 2 Then
                .ControlType = GetOption(FRM_Control, -1)
            Else
                .ControlType = 1
            End If
            If Len(TXT_Control.Text) > 0 Then
                .ControlValue = CSingle(TXT_Control.Text, False, False)
                .ControlUnits = CMB_ControlUnits.Text
            Else
                .ControlValue = 0
                .ControlUnits = "None"
            End If

            ' Stagnation is read only for types 0 and 1; other types keep whatever value the
            ' object already held.
            If .ValveType <= 1 Then
                .Stagnation = GetOption(FRM_Stag, -1)
            End If

            '* ****** Failure Action Tab ******

            If OPT_Loss_None.Checked = True Then
                ' Loss codes are: no loss -1, Cv 0, Kv constant 7, K 1. If none of the four
                ' options is checked, the loss fields keep their prior values.
                .LossType = -1
                .FullOpenLoss = 0
                .CvKvFromTable = 0
            ElseIf OPT_Loss_Cv.Checked = True Then 
                .LossType = 0
                ' For Cv and Kv, the fixed option reads the text box. Otherwise the value comes
                ' from the 100 percent row of the open percent table, and CvKvFromTable = 1 makes
                ' Xt come from that row as well further down.
                If OPT_FixedLoss.Checked = True Then
                    .FullOpenLoss = CSingle(TXT_LossSourceFixed.Text, False, False)
                    .CvKvFromTable = 0
                Else
                    ' GetMaxCvFromTable returns -1 when no 100 percent row holds a positive value,
                    ' so -1 can be stored here.
                    .FullOpenLoss = GetMaxCvFromTable(2)
                    .CvKvFromTable = 1
                End If
            ElseIf OPT_Loss_KvConstant.Checked = True Then 
                .LossType = 7
                If OPT_FixedLoss.Checked = True Then
                    .FullOpenLoss = CSingle(TXT_LossSourceFixed.Text, False, False)
                    .CvKvFromTable = 0
                Else
                    .FullOpenLoss = GetMaxCvFromTable(2)
                    .CvKvFromTable = 1
                End If
            ElseIf OPT_Loss_K.Checked = True Then 
                .LossType = 1
                .FullOpenLoss = CSingle(TXT_Loss.Text, False, False)
                .CvKvFromTable = 0
            End If

            ' CheckState 0 is unchecked; checked and indeterminate both give True.
            If CHK_AlwaysControl.CheckState = 0 Then
                .AlwaysControl = False
            Else
                .AlwaysControl = True
            End If
            If CHK_DefaultFailure.CheckState = 0 Then
                .UseDefaultFailureAction = False
            Else
                .UseDefaultFailureAction = True
            End If

            .FailureActionInlet = GetOption(FRM_FailureInlet, -1)
            .FailureActionOutlet = GetOption(FRM_FailureOutlet, -1)

            '* ****** Valve Overides Tab ******
            If UseControlValveOverrides Then
                ' Override function, type and stagnation are read only when overrides are enabled.
                ' When they are disabled, only the steady flag, value and units are reset.
                .OverrideFunction = CMB_OverrideFunction.AFTListSelectedValue()
                If CHK_OverrideAtSteady.CheckState = 1 Then
                    .OverrideAtSteady = 1
                Else
                    .OverrideAtSteady = 0
                End If
                Select Case .OverrideFunction
                    ' Only these three functions carry a value. Stagnation is read for the two
                    ' pressure functions and not for high flow; any other function, including
                    ' none, has its value cleared.
                    Case cvoverrideFunctionEnum.cvoverrideFunctionHighFlow, cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure, cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure
                        .OverrideType = GetOption(FRM_Override, -1)
                        If Len(TXT_OverrideValue.Text) > 0 Then
                            .OverrideValue = CSingle(TXT_OverrideValue.Text, False, False)
                            .OverrideUnits = CMB_OverrideUnits.Text
                        Else
                            .OverrideValue = 0
                            .OverrideUnits = "None"
                        End If
                        If .OverrideFunction <> cvoverrideFunctionEnum.cvoverrideFunctionHighFlow Then
                            .OverrideStagnation = GetOption(FRM_OverrideStagnation, -1)
                        End If
                    Case Else
                        .OverrideValue = 0
                        .OverrideUnits = "None"
                End Select
            Else
                .OverrideAtSteady = 0
                .OverrideValue = 0
                .OverrideUnits = "None"
            End If

            '* Make sure that Loss and Xt match if this is a thermal cap.
            ' statotat valve.  This is because the thermal cap stat act routine is not
            ' currently working.
            If .ValveType = 3 Then
                ' Type 3 zeroes loss and Xt, overriding whatever the loss branch stored above, and
                ' leaves ID and its units untouched.
                .FullOpenLoss = 0
                .FullOpenXt = 0
            Else
                ' Xt text that is zero or negative is stored as 0. With CvKvFromTable = 1 it is
                ' then replaced by column 4 of the 100 percent row, which may be -1.
                If CSingle(TXT_Xt.Text, False, False) > 0 Then
                    .FullOpenXt = CSingle(TXT_Xt.Text, False, False)
                Else
                    .FullOpenXt = 0
                End If
                If .CvKvFromTable = 1 Then
                    .FullOpenXt = GetMaxCvFromTable(4)
                End If
                ' Same rule for ID: a positive entry keeps its units, anything else becomes 0 with
                ' units "None".
                If CSingle(TXT_ID.Text, False, False) > 0 Then
                    .ID = CSingle(TXT_ID.Text, False, False)
                    .IDUnits = CMB_IDUnits.Text
                Else
                    .ID = 0
                    .IDUnits = "None"
                End If
            End If

            ' Runs after loss and Xt are set, still within the valve object.
            TransferOpenPctData()
        End With

        TransferOptimizationData()
        TransferTransientData()

        With FormJctObj
            ' Alerts are cleared first, so unchecking an item removes it; each checked item is
            ' then added by its value.
            .ClearAllDesignAlerts()
            For Each itmx In LST_DesignAlerts.CheckedItems
                .AddDesignAlert(itmx.Value, 2, objtypesEnum.objtypeJct)
            Next itmx
        End With

		XferCommonJctData(Me)

        If EmptyString(FormJctObj.CustomName) = False Then
            '* Build the string for the current data record
            JctDataString = FormJctObj.JControlValve.BuildJctTypeData(True)
            ' Builds the scenario data for the current valve against OriginalCustomData. Unless
            ' the form is editing the custom junction itself, non-custom fields are removed, and
            ' any field left non-null resets CustomName to "None".
            ScenarioData = FormJctObj.JControlValve.BuildJctTypeScenarioData(3, 2, JctDataString, 0, 2, OriginalCustomData, 0, 0, CustomDataSource, "", -1, 0, 0, 0)
            '* Erase all fields which should not be saved as custom data.
            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
                ScenarioData = FormJctObj.JControlValve.RemoveNonCustomData(ScenarioData)
            End If
            If Not AreAllFieldsNull(ScenarioData, 1) Then
                FormJctObj.CustomName = "None"
            End If
        End If
		
	End Sub
	
	''' <summary>
	''' Rebuilds CMB_CustomList. With no CV list selected, or optimization not chosen, it reloads
	''' the full custom list and exits before the tab index is restored. With automated sizing in
	''' use, the combo holds only the valves of the selected CV list, each tagged with its custom
	''' component index.
	''' </summary>
	Private Sub LoadCustomJcts()

        If EXE_Mode Then On Error Resume Next


        Dim TabIndex As Integer
        Dim CurrentIndex As Integer
        Dim CurrentIndex2 As Integer
        Dim CurrentCustomName As String
        Dim JustOneFlag As Integer
        Dim LoadString As String

        '* Find matching junction data for this valve in the custom optimization list
        TabIndex = TAB_Specs.SelectedIndex

        If (LST_CVList.SelectedIndex = -1) Or (Not OPT_Optimize_Optimize.Checked) Then
            LoadCustomData(CMB_CustomList, 9)
            CUSTOM.SetCustomCombo(Me)
            Exit Sub
        ElseIf IsAutomatedSizingUsedAny() Then 
            ' Set while the combo is rebuilt and cleared at the end. The early Exit Sub above
            ' never sets it.
            SettingOptimizationList = True
            ' Saved before Items.Clear so the previous choice can be found again in the new list.
            CurrentCustomName = CMB_CustomList.Text
            CMB_CustomList.Items.Clear()
            CurrentIndex = GetCVListIndex(LST_CVList.Text)
            For CurrentIndex2 = 1 To CVLists(CurrentIndex).NumCVsInList
                CMB_CustomList.AFTListAdd(CVLists(CurrentIndex).CVName(CurrentIndex2), CUSTOM.GetCustomCompIndex((CVLists(CurrentIndex).CVName(CurrentIndex2))))
            Next
            If (Not EmptyString(CurrentCustomName)) And (CurrentCustomName <> "") Then
                ' A return of 0 is treated as the name being missing from the new list: a warning
                ' is shown and the first entry is selected.
                JustOneFlag = Change_ComboBox_ListIndex(CMB_CustomList, CurrentCustomName, False, False, False)
                If JustOneFlag = 0 Then
                    LoadString = "The current custom junction is not included in the control valve list selected." 
                    LoadString = LoadString & vbCrLf & "  " & CurrentCustomName
                    MsgBox(LoadString, MsgBoxStyle.Exclamation, AFTAppName)
                    CMB_CustomList.SelectedIndex = 0
                End If
            Else
                CMB_CustomList.SelectedIndex = 0
            End If
        End If

        ' Restores the tab captured at the start, after the combo rebuild.
        TAB_Specs.SelectedIndex = TabIndex
        SettingOptimizationList = False
	End Sub
	
	''' <summary>
	''' Counts the checked alerts including a pending ItemCheck change when one is passed in. The
	''' tab shows image 3 if any are checked; NO_ITEM clears the image.
	''' </summary>
	Private Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
		Dim NumChecked As Integer = CheckedCountAfter(LST_DesignAlerts, ChangingItem)
		
		With TAB_DesignAlerts
			.Text = Trim(TAB_DesignAlerts.Text)
			If NumChecked > 0 Then
				.ImageIndex = 3
			Else
				.ImageIndex = NO_ITEM
			End If
		End With
	End Sub
	
    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TAB_Specs.SelectedIndexChanged
        ' UpdateStatusList transfers all form data first, so the status list reflects current
        ' entries. Every tab change also refreshes the transient, optional data and design alert
        ' tab indicators.
        If TAB_Status.IsSelected Then
            UpdateStatusList()
        End If
        CheckTransientOnTab()
        CheckOptionalDataOnTab()
        Call CheckDesignAlertsOnTab()
    End Sub
	
	Private Sub UpdateStatusList()

        If EXE_Mode Then On Error Resume Next

        ' Must run before ShowSpecWindowStatus, which reads FormJctObj rather than the controls.
        Transfer_ControlValve_Data()
        FormJctObj.ShowSpecWindowStatus(LST_Undefined)

	End Sub
	
	Private Sub LoadAutoFillgrid()
		
		' Offers 1, 2, 5, 10 and 25 with no item data, and shows 10 by default.
		With CMB_AutofillGrid
			.BindStart()
			.AFTListAdd("1",NO_ITEM)
            .AFTListAdd("2", NO_ITEM)
			.AFTListAdd("5",NO_ITEM)
			.AFTListAdd("10",NO_ITEM)
			.AFTListAdd("25",NO_ITEM)
			.BindEnd()
            .Text = "10"
        End With
	End Sub
	
	''' <summary>
	''' Scans the rows of GRD_PctOpen, matching column 1 after RemoveDecimalZeroes, so "100.0" and
	''' "100" both match. It returns the first positive value in Column and skips zero entries.
	''' Example: rows 50/2.1, 100/0 and 100/8.5 with Column 2 give 8.5. With no match it returns -1.
	''' The callers use column 2 for Cv/Kv and column 4 for Xt.
	''' </summary>
	Private Function GetMaxCvFromTable(Optional ByRef Column As Integer = 2) As Single
		
		Dim I As Integer
		Dim TempNum As Single
		Dim MaxPct As Integer
		
		'* Loop through table to find the value in the 100 percent open row.
		'* Assume that there is a number in the to find section of the table.
		GetMaxCvFromTable = -1
		With GRD_PctOpen
			MaxPct = 1
			For I = 1 To .Rows - 1
				If RemoveDecimalZeroes(.TextMatrix(I, MaxPct), True) = "100" Then
					TempNum = CSingle(.TextMatrix(I, Column), False, False)
					If TempNum > 0 Then
						GetMaxCvFromTable = TempNum
						Exit Function
					End If
				End If
			Next I
		End With
	End Function

	''' <summary>
	''' Unless KeepData is True, content is cleared and five columns are set: row number, Open Pct.,
	''' Cv or Kv, Flow Area, Xt. The column 2 header follows the Kv constant loss option.
	''' </summary>
	Private Sub LoadPctOpenGridHeaders(Optional ByRef KeepData As Boolean = False)
		
		Dim I As Integer
		
		SetGridMaxRows(GRD_PctOpen, 1)
		With GRD_PctOpen
			If Not KeepData Then
				.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
				.Cols = 5
			End If
			.TextMatrix(0, 0) = ""
			.TextMatrix(0, 1) = "Open Pct."
            If (OPT_Loss_KvConstant.Checked = True) Then
                .TextMatrix(0, 2) = "Kv"
            Else
                .TextMatrix(0, 2) = "Cv"
            End If
            .TextMatrix(0, 3) = "Flow Area"
			.TextMatrix(0, 4) = "Xt"
			For I = 1 To .Rows - 1
				.TextMatrix(I, 0) = ToSTR(I)
			Next I
			For I = 1 To .Cols - 1
				.TextMatrix(I, 0) = ToSTR(I)
				' Centers the header and uses general alignment for data in columns 1 to 4.
				.FixedAlignment(I) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
				.ColAlignment(I) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignGeneral
			Next I
			.Width = 330
		End With
		SizeGridGenericTopBottomRowsOnly(GRD_PctOpen, 10, 0)
		' Gives the Cv/Kv column the same width as Open Pct. after the grid is auto-sized.
		GRD_PctOpen.ColWidth(2) = GRD_PctOpen.ColWidth(1)
		' Show input options wrt optional data color.
		GRD_PctOpen.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, 1, 3, GRD_PctOpen.Rows - 1, 3) = OptionalColor

		' The edit button, its image, the graph button and the legend are placed relative to the
		' grid, with 8-pixel gaps.
		BTN_EditLossGrid.Top = (GRD_PctOpen.Top)
		BTN_EditLossGrid.Left = (GRD_PctOpen.Left + GRD_PctOpen.Width + 8)
		PIC_PctOpenButton.Top = (BTN_EditLossGrid.Top + 8)
		PIC_PctOpenButton.Left = (BTN_EditLossGrid.Left + 60)
        BTN_ShowCVOpenPctGraph.Top = (BTN_EditLossGrid.Top + BTN_EditLossGrid.Height + 8)
        BTN_ShowCVOpenPctGraph.Left = (BTN_EditLossGrid.Left)
		LBL_OptionalColor.Left = (BTN_EditLossGrid.Left)
        LBL_OptionalColor.BackColor = OptionalColor
    End Sub
	
	Private Sub LoadOverrideFunctions()
		
		' Runs only when overrides are enabled. The list offers "No Override Function" plus two
		' functions for valve type option 0, 1 or 2, and none extra for type 3. These are the same
		' three functions that Transfer_ControlValve_Data stores a value for. The first entry is
		' selected.
		If UseControlValveOverrides = True Then
			FRM_Override.Visible = True
			With CMB_OverrideFunction
				.BindStart()
				.AFTListAdd("No Override Function", cvoverrideFunctionEnum.cvoverrideFunctionNone)
				Select Case GetOption(FRM_ValveType, -1)
					Case 0
						.AFTListAdd("Low Inlet Pressure", cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure)
						.AFTListAdd("High Flowrate", cvoverrideFunctionEnum.cvoverrideFunctionHighFlow)
					Case 1
						.AFTListAdd("High Outlet Pressure", cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure)
						.AFTListAdd("High Flowrate", cvoverrideFunctionEnum.cvoverrideFunctionHighFlow)
					Case 2
						.AFTListAdd("Low Inlet Pressure", cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure)
						.AFTListAdd("High Outlet Pressure", cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure)
					Case 3
						'Do nothing
				End Select
				.BindEnd()
				.SelectedIndex = 0
			End With
			With GRD_ControlTransientData_FirstTransient
				' With overrides enabled, the first control transient grid gets 4 columns and its
				' frames are resized to fit.
				.Cols = 4
			End With
			FRM_ControlTransientData.Width = 320
			GRD_ControlTransientData_FirstTransient.Width = 280
			TAB_ControlTransientData.Width = 295
		End If
	End Sub
	
	
	Private Sub TAB_FailureTransientData_ClosingTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_FailureTransientData_ClosingTransient.Click
		' Only the frame of the clicked subtab is enabled; this pattern repeats for the other
		' subtab pairs below.
		FRM_FailureTransientTab_ClosingTransient.Enabled = True
		FRM_FailureTransientTab_OpeningTransient.Enabled = False
	End Sub
	
	Private Sub TAB_FailureTransientData_OpeningTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_FailureTransientData_OpeningTransient.Click
		FRM_FailureTransientTab_ClosingTransient.Enabled = False
		FRM_FailureTransientTab_OpeningTransient.Enabled = True
	End Sub
	
	Private Sub TAB_ControlTransientData_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_ControlTransientData_FirstTransient.Click
		FRM_ControlTransientTab_FirstTransient.Enabled = True
		FRM_ControlTransientTab_SecondTransient.Enabled = False
	End Sub
	
	Private Sub TAB_ControlTransientData_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_ControlTransientData_SecondTransient.Click
		FRM_ControlTransientTab_FirstTransient.Enabled = False
		FRM_ControlTransientTab_SecondTransient.Enabled = True
	End Sub
	
	Private Sub BTN_EditControlTransGrid_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditControlTransGrid_FirstTransient.Click
		' Control transient grids hide the Cv-versus-time item, and failure transient grids show
		' it; Cv-versus-open-percent is hidden in all four handlers. The menu opens just below the
		' button.
		mCvVsTime.Visible = False
		mCvVsOpenPct.Visible = False
		mEditGrid.Show(sender, 0, CType(sender, System.Windows.Forms.Button).Height)
	End Sub
	
	Private Sub BTN_EditControlTransGrid_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditControlTransGrid_SecondTransient.Click
		mCvVsTime.Visible = False
		mCvVsOpenPct.Visible = False
		mEditGrid.Show(sender, 0, CType(sender, System.Windows.Forms.Button).Height)
	End Sub
	
	Private Sub BTN_EditFailureTransGrid_ClosingTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditFailureTransGrid_ClosingTransient.Click
		mCvVsTime.Visible = True
		mCvVsOpenPct.Visible = False
		mEditGrid.Show(sender, 0, CType(sender, System.Windows.Forms.Button).Height)
	End Sub
	
	Private Sub BTN_EditFailureTransGrid_OpeningTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditFailureTransGrid_OpeningTransient.Click
		mCvVsTime.Visible = True
		mCvVsOpenPct.Visible = False
		mEditGrid.Show(sender, 0, CType(sender, System.Windows.Forms.Button).Height)
	End Sub
	
	Private Sub PIC_ControlTransientButtonImage_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_ControlTransientButtonImage_FirstTransient.Click
		' Passes the button, not the picture, as sender so the menu is anchored to the button.
		BTN_EditControlTransGrid_FirstTransient_Click(BTN_EditControlTransGrid_FirstTransient, New System.EventArgs())
	End Sub
	
	Private Sub PIC_ControlTransientButtonImage_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_ControlTransientButtonImage_SecondTransient.Click
		BTN_EditControlTransGrid_SecondTransient_Click(BTN_EditControlTransGrid_SecondTransient, New System.EventArgs())
	End Sub
	
	Private Sub PIC_FailureTransientButtonImage_ClosingTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_FailureTransientButtonImage_ClosingTransient.Click
		BTN_EditFailureTransGrid_ClosingTransient_Click(BTN_EditFailureTransGrid_ClosingTransient, New System.EventArgs())
	End Sub
	
	Private Sub PIC_FailureTransientButtonImage_OpeningTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_FailureTransientButtonImage_OpeningTransient.Click
		BTN_EditFailureTransGrid_OpeningTransient_Click(BTN_EditFailureTransGrid_OpeningTransient, New System.EventArgs())
	End Sub
	
	Private Sub BTN_ShowControlGraph_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowControlGraph_FirstTransient.Click
		' Graph indices are 0 and 1 for the first and second control transients, 2 and 3 for the
		' failure closing and opening transients.
		UpdateTransGraph(0)
	End Sub
	
	Private Sub BTN_ShowControlGraph_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowControlGraph_SecondTransient.Click
		UpdateTransGraph(1)
	End Sub
	
	Private Sub BTN_ShowFailureGraph_ClosingTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowFailureGraph_ClosingTransient.Click
		UpdateTransGraph(2)
	End Sub
	
	Private Sub BTN_ShowFailureGraph_OpeningTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowFailureGraph_OpeningTransient.Click
		UpdateTransGraph(3)
	End Sub

	Private Sub CMB_EventParameter_FirstEvent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_FirstEvent.SelectedIndexChanged
        With CMB_EventParameter_FirstEvent
            ' A selection of -1 is ignored. The last argument is 0 for the first event and 1 for
            ' the second.
            If .SelectedIndex >= 0 Then LoadFieldsforEvent(CMB_EventParameter_FirstEvent.AFTListSelectedValue(), FRM_EventTab_FirstEvent, Me, 0)
        End With
	End Sub
	
	Private Sub CMB_EventParameter_SecondEvent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_SecondEvent.SelectedIndexChanged
        With CMB_EventParameter_SecondEvent
            If .SelectedIndex >= 0 Then LoadFieldsforEvent(CMB_EventParameter_SecondEvent.AFTListSelectedValue(), FRM_EventTab_SecondEvent, Me, 1)
        End With
	End Sub
	
	Private Sub TAB_Event_FirstEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event_FirstEvent.Click
		' Enables only the frame of the selected event.
		FRM_EventTab_FirstEvent.Enabled = True
		FRM_EventTab_SecondEvent.Enabled = False
	End Sub
	
	Private Sub TAB_Event_SecondEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event_SecondEvent.Click
		FRM_EventTab_FirstEvent.Enabled = False
		FRM_EventTab_SecondEvent.Enabled = True
	End Sub
	
	Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick
		' "None" means no connected pipe. The label text is parsed as a pipe number and converted
		' to an index, then the Jump handler moves to that pipe.
		If LBL_ConnectedPipe_Downstream.Text = "None" Then Exit Sub
		'* Set Jump and Jump To to find new pipe
		JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Downstream.Text, False))
		BTN_Jump_Click(BTN_Jump, New System.EventArgs())
	End Sub
	
	Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
		' Same steps as the downstream label, using the upstream pipe.
		If LBL_ConnectedPipe_Upstream.Text = "None" Then Exit Sub
		'* Set Jump and Jump To to find new pipe
		JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Upstream.Text, False))
		BTN_Jump_Click(BTN_Jump, New System.EventArgs())
	End Sub
	
	Private Sub BTN_SelectConstraint_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click
		
		' Checks every constraint, then refreshes the sizing tab indicator with the new checked
		' count.
		ListSelect(NO_ITEM, LST_Constraints, True)
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
	End Sub
End Class
