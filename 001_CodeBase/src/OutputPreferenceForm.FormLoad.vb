' Builds the output preferences dialog while it is hidden, then shows it. The load handler fills
' the option combo boxes, copies OutputData into SaveOutputDataStructure, and loads the stored
' settings into the controls. It then fills the pipe and junction lists and adds one button-style
' tab per output type that the current model uses. LoadFlag stays True while the controls are
' filled and is cleared before the grids are set up; FormIsLoaded is set only at the end. With
' Option Compare Text, string comparisons in this file ignore case.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Class OutputPreferenceForm
	Inherits System.Windows.Forms.Form
#Region "Form Variables"
    ' SetFormStyles styles: 0 is the program's standard window; Other is any other window, which
    ' keeps its own grid colours.
    Private Enum Form_Styles
        Other = 1
    End Enum

#End Region

    Private Sub CMB_Parameters_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Parameters.SelectedIndexChanged
        ' The item's value is read by late binding, which Option Strict Off allows, so an item
        ' must be selected when this runs.
        Select Case CMB_Parameters.SelectedItem.value
            Case JctOutputParameters.OUT_JCT_P_IN, JctOutputParameters.OUT_JCT_PO_IN 'If selecting pressure parameters, only supply input units
                ' Both pressure parameters take the fixed units list that LoadUnitsInCombo gives
                ' for 11. Every other parameter gets the list OUTPUT.LoadJctComboBox builds from
                ' the parameter's value, with "None" passed as its third argument.
                UNITS.LoadUnitsInCombo(CMB_Units, 11)
            Case Else
                OUTPUT.LoadJctComboBox(CMB_Units, CMB_Parameters.SelectedItem.value, "None")
        End Select
	End Sub


	Private Sub DeselectList(ByRef List1 As AFTListBox)
		'-----------------------------------------------------
		'PURPOSE: Deselect everything in a list
		'
		'MODIFIED: Jan 16, 2004
		'-----------------------------------------------------

		Dim WhichLine As Integer

		' On an empty list the range is 0 To -1, so the loop does not run.
		For WhichLine = 0 To List1.AFTList.Count() - 1
			List1.SetSelected(WhichLine, False)
		Next WhichLine

	End Sub

	Private Sub OutputPreferenceForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Integer division by &H10000 moves the modifier bits down to the low bits. For example,
        ' Ctrl+F1 has KeyData &H20070, which gives 2.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        ' Comparisons bind before And, so both tests must hold. Only Control on its own matches,
        ' so Ctrl+Shift+K does not.
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then ' CTRL-K     Find Pipe
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then  ' F1
            ' F1 opens help through the same handler as the Help button.
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If
    End Sub

    Private Sub OutputPreferenceForm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
    End Sub

    Private Sub OutputPreferenceForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' The form stays hidden while tabs are added and controls are moved, and it is shown again
		' as the last step of the load.
		Me.Visible = False
		' In EXE_Mode a failing step is skipped and loading goes on; otherwise the error leaves
		' the handler with the form still hidden.
		If EXE_Mode Then On Error Resume Next
		SetFonts(Me)


		GRD_OutputTypeParamsShown.Visible = False
		LST_OutputTypeParameters.Visible = False


		SetFormStyles(Me, Form_Styles.Other)

		Me.ForeColor = System.Drawing.SystemColors.WindowText

		'Turn off net heads for slurry
		If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
			ChangeSlurryOutputParameters(SlurryOutputParams)
			ChangeSlurryOutputParameters(SlurryTransOutputParams)
		End If
		Call SetCostReportParamAvailibility(FORMMDI.costcalcMode, CostSettings.CostDataType, CostSettings.CostType(1))


		' Stays True until the tabs and lists are built, and is cleared just before the grids are
		' sized.
		LoadFlag = True
		ScrollFlag = -1

		'Load Data Base Values
		SaveOutputDataStructure.CopyMeFrom(OutputData)

		' The display parameters tab is selected before any data is loaded, so the dialog always
		' opens on it.
		TAB_Output.SelectedTab = TAB_DisplayParameters

		Call Load_Digit_Box()
		Call Load_Align_Box()
		Call Load_NumDecPlace_Box()
		Call Load_UnitStyle_Box()
		' The time format list is filled only when XTSEnabled, the same condition that adds the
		' transient tabs below.
		If XTSEnabled Then Call LoadTimeFormats()
		' Before LoadOutputData, whose junction delta list names each delta's parameter from it.
		Load_DeltaParams()

		' In a button caption, "&" makes the next letter the access key, so Alt+D presses this
		' button.
		BTN_AppDefaults.Text = Trim(AppName) & " &Default"


		' All four output filters start checked before LoadOutputData runs.
		CHK_OutputFilter_Inlet.CheckState = System.Windows.Forms.CheckState.Checked
		CHK_OutputFilter_Outlet.CheckState = System.Windows.Forms.CheckState.Checked
		CHK_OutputFilter_Average.CheckState = System.Windows.Forms.CheckState.Checked
		CHK_OutputFilter_Other.CheckState = System.Windows.Forms.CheckState.Checked

        LoadOutputData(True)

        'tab 1 load information

		If ComplexityLevel >= 100 Then
			TAB_ShowPipeJcts.TabVisible = False
		Else

			'Display Pipes
			LoadPipesIntoList(LST_ShowPipes, False, False, False)
			' The pipe list must be filled before SelectPipes marks its entries; SelectJcts does
			' the same for junctions.
			SelectPipes()

			'Display Junctions
			LoadJctsIntoList(LST_ShowJcts, 0, False, 0, False, False, True, True)
			SelectJcts()
		End If

		' The upstream and downstream lists are only filled below this level.
		If ComplexityLevel >= 100 Then
			TAB_JctDeltas.TabVisible = False
		Else
			'Tab 3
			'inlet junction
			LoadJctsIntoList(LST_JctList_Upstream, 0, False, 0, False, False, True, False)

			'outlet junction
			LoadJctsIntoList(LST_JctList_Downstream, 0, False, 0, False, False, True, False)

		End If

		' Scenario settings are hidden at the same complexity level as the pipe, junction and
		' delta tabs.
		If ComplexityLevel >= 100 Then
			TAB_MultiScenario.TabVisible = False
		End If


		'***** PREFERENCES_TAB_OUTPUTTYPE ************************************************

		With TBS_OutputType
			' Clearing the tabs means only the types added below appear. Each tab key is "ot" plus
			' a number, and the third argument is an image index into OCButtonIcons, so
			' SetOutputButtonIconImages must run before the images are used.
			.TabPages.Clear()
			.Appearance = System.Windows.Forms.TabAppearance.Buttons

			Call SetOutputButtonIconImages()
			.ImageList = OCButtonIcons
			'    first row

			'Pipe
			.TabPages.Add("ot" & CommonStrings.ToSTR(2), "Pipes", 0)
			' The lookup key has to match the key passed to Add exactly, or Item returns no page.
			.TabPages.Item("ot" & CommonStrings.ToSTR(2)).ToolTipText = "Pipe Output"

			.TabPages.Add("ot" & CommonStrings.ToSTR(1), "Junctions", 1)
			.TabPages.Item("ot" & CommonStrings.ToSTR(1)).ToolTipText = "Junction Output"

			.TabPages.Add("ot" & CommonStrings.ToSTR(21), "Compressor/Fan", 2)
			.TabPages.Item("ot" & CommonStrings.ToSTR(21)).ToolTipText = "Compressor/Fan Summary Output"

			.TabPages.Add("ot" & CommonStrings.ToSTR(23), "Valves", 3)
			.TabPages.Item("ot" & CommonStrings.ToSTR(23)).ToolTipText = "Valve Summary Output"

			.TabPages.Add("ot" & CommonStrings.ToSTR(22), "Heat Exchangers", 4)
			.TabPages.Item("ot" & CommonStrings.ToSTR(22)).ToolTipText = "Heat Exchanger Summary Output"

			' Image index 5 is skipped here, and 14 is skipped among the transient tabs.
			.TabPages.Add("ot" & CommonStrings.ToSTR(26), "Tanks", 6)
			.TabPages.Item("ot" & CommonStrings.ToSTR(26)).ToolTipText = "Tank Summary Output"

			.TabPages.Add("ot" & CommonStrings.ToSTR(24), "Cost Report", 7)
			.TabPages.Item("ot" & CommonStrings.ToSTR(24)).ToolTipText = "Cost Report"

			'   ***** second row--all the rest
			If OUTPUT.IsHeatTransferModeled Then
				' The heat transfer tab appears only when OUTPUT.IsHeatTransferModeled is true.
				.TabPages.Add("ot" & CommonStrings.ToSTR(25), "Heat Transfer", 8)
				.TabPages.Item("ot" & CommonStrings.ToSTR(25)).ToolTipText = "Pipe Heat Transfer Output"
			End If

			' Transient tabs appear only with XTSEnabled; the slurry transient tab needs settling
			' slurry mode as well.
			If XTSEnabled Then
				.TabPages.Add("ot" & CommonStrings.ToSTR(31), "Pipe Transient", 9)
				.TabPages.Item("ot" & CommonStrings.ToSTR(31)).ToolTipText = "Pipe Transient Output"

				.TabPages.Add("ot" & CommonStrings.ToSTR(32), "Junction Transient", 10)
				.TabPages.Item("ot" & CommonStrings.ToSTR(32)).ToolTipText = "Junction Transient Output"

				.TabPages.Add("ot" & CommonStrings.ToSTR(33), "Compressor/Fan Transient", 11)
				.TabPages.Item("ot" & CommonStrings.ToSTR(33)).ToolTipText = "Compressor/Fan Transient Output"

				.TabPages.Add("ot" & CommonStrings.ToSTR(35), "Valve Transient", 12)
				.TabPages.Item("ot" & CommonStrings.ToSTR(35)).ToolTipText = "Valve Transient Output"

				.TabPages.Add("ot" & CommonStrings.ToSTR(34), "Heat Exch Transient", 13)
				.TabPages.Item("ot" & CommonStrings.ToSTR(34)).ToolTipText = "Heat Exchanger Transient Output"


				.TabPages.Add("ot" & CommonStrings.ToSTR(36), "Tank Transient", 15)
				.TabPages.Item("ot" & CommonStrings.ToSTR(36)).ToolTipText = "Tank Transient Output"
			End If

			If SlurryMode = slurrymodeEnum.slurrymodeSettling Then
				.TabPages.Add("ot" & CommonStrings.ToSTR(27), "Slurry", 16)
				.TabPages.Item("ot" & CommonStrings.ToSTR(27)).ToolTipText = "Slurry Output"


				If XTSEnabled Then
					.TabPages.Add("ot" & CommonStrings.ToSTR(38), "Slurry Transient", 17)
					.TabPages.Item("ot" & CommonStrings.ToSTR(38)).ToolTipText = "Slurry Transient Output"
				End If

			End If

			If IsAutomatedSizingUsedAny Then
				' The pipe sizing tab needs IsAutomatedSizingUsedAny, the same test that later
				' shows the sizing menu item.
				.TabPages.Add("ot" & CommonStrings.ToSTR(12), "Pipe Sizing", 18)
				.TabPages.Item("ot" & CommonStrings.ToSTR(12)).ToolTipText = "Automated Pipe Sizing Restults"
			End If

		End With

		' Calling the click handler directly shows the panel for the tab that is selected after
		' the rebuild.
		Call TBS_OutputType_Click(TBS_OutputType, New System.EventArgs())


		CHK_ShowDescriptions.CheckState = System.Windows.Forms.CheckState.Checked
		' Setting CheckState alone is not relied on here; the handler is called so that its effect
		' is applied during load.
		Call CHK_ShowDescriptions_CheckStateChanged(CHK_ShowDescriptions, New System.EventArgs())


		FRM_CostReportFormat.Visible = True
        CHK_ShowOptOnly.Visible = False
        CHK_HighlightOpt.Visible = False

        ' The checkboxes below move up by the gap the hidden checkbox leaves. For example, with
        ' DontShowOptZero at 60 and ShowOptOnly at 40, deltaTop is 20 and each of the three moves
        ' up 20.
        Dim deltaTop As Single = CHK_DontShowOptZero.Top - CHK_ShowOptOnly.Top
        CHK_DontShowOptZero.Top = CHK_DontShowOptZero.Top - deltaTop
        CHK_GroupPipeCosts.Top = CHK_GroupPipeCosts.Top - deltaTop
        CHK_ShowSubtotals.Top = CHK_ShowSubtotals.Top - deltaTop


        FRM_TimeFormat.Visible = False
        FRM_MaxMinTable.Visible = False
        CHK_LimitMessages.Visible = False
        FRM_MaxMessage.Visible = False

		' At high complexity the same-as-parent controls are hidden. In scenario number 1 the
		' button stays visible but is disabled.
		If ComplexityLevel >= 100 Then
			PIC_ButtonImage.Visible = False
			BTN_SameAsParent.Visible = False
		ElseIf ScenarioMgr.CurrentNumber = 1 Then
			PIC_ButtonImage.Visible = False
			BTN_SameAsParent.Enabled = False
		End If

		If ComplexityLevel >= 100 Then
			BTN_LoadControlFormat.Visible = False
			BTN_SaveControlFormat.Visible = False
            CHK_DB.Visible = False
		End If

		' The cursor is reset to the default pointer once the lists are loaded.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		LoadFlag = False

		SizeGridGeneric(GRD_GeneralOutput, 10, 0, False, False)

		With GRD_OutputTypeParamsShown
			.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Never
			.AllowEditing = True
			.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.None
            .AllowDragging = CType(-1, C1.Win.C1FlexGrid.AllowDraggingEnum)

			' Puts the grid cursor on the top-left cell.
			.Select(0, 0)
		End With

		OPT_DisplayPipes_All.Checked = True
		OPT_DisplayJcts_All.Checked = True
		OPT_Inlet_Upstream.Checked = True
		OPT_Inlet_Downstream.Checked = True

		With TBS_OutputType
			' Each row of tab buttons gets 25 units of height, up to three rows; with more rows
			' the height is left as it was. For example, 2 rows gives 50, and the panel becomes
			' 60.
			If .RowCount = 1 Then
				.Height = 25
			ElseIf .RowCount = 2 Then
				.Height = 50
			ElseIf .RowCount = 3 Then
				.Height = 75
			End If
			PNL_OutputType.Height = .Height + 10
		End With

        m3PipeTransientParameters.Visible = False
        m4JctTransientParameters.Visible = False
        m5PumpSummaryParameter.Text = "Compressor Summary Parameters"
        m8ReservoirSummaryParameters.Text = "Tank Summary Parameters"
        m14SlurryParameters.Visible = False

        ' The pipe optimization menu item follows the same sizing test as the Pipe Sizing tab.
        If IsAutomatedSizingUsedAny() Then
            m9PipeOPtimizationParameters.Visible = True
        Else
            m9PipeOPtimizationParameters.Visible = False
        End If

        FormIsLoaded = True

        ' Shown only after FormIsLoaded is set.
        Me.Visible = True
    End Sub

	Private Sub Load_Align_Box()
		'-------------------------------------------------------------------------------------
		'LAST UPDATE: May 30, 2006
		'-------------------------------------------------------------------------------------
		'PURPOSE: Load drop down box for alignment options

		CMB_AlignmentOptions.AFTListAdd("Always Align Decimal Points On Output", -1)
		' Every entry has -1 as its item data, so an entry is told apart only by its place in the
		' list.
		CMB_AlignmentOptions.AFTListAdd("Show Only Number Of Digits (not aligned)", -1)
		CMB_AlignmentOptions.AFTListAdd("Align Only When Max/Min < Limit", -1)
		CMB_AlignmentOptions.AFTListAdd("Use Exponential When Max/Min > Limit", -1)


	End Sub

	Private Sub Load_DeltaParams()
		'-------------------------------------------------------------------------------------
		'LAST UPDATE: May 30, 2006
		'-------------------------------------------------------------------------------------
		'PURPOSE: Load drop down box for junction parameters

		With CMB_Parameters

			.BindStart()

			' The item data is what the SelectedIndexChanged handler reads as SelectedItem.value
			' and compares with JctOutputParameters. BindStart and BindEnd wrap the additions.
			.AFTListAdd("Static Pressure", 1)
			.AFTListAdd("Stag. Pressure", 3)
			.AFTListAdd("HGL", 7)
			.AFTListAdd("EGL", 9)
			.AFTListAdd("Static Temperature", 12)
			.AFTListAdd("Stag. Temperature", 14)
			.AFTListAdd("Elevation", 36)

			.BindEnd()

		End With

	End Sub

	Private Sub Load_Digit_Box()
		'PURPOSE: Load drop down box for digits
		'LAST UPDATE: May 2004

		Dim Count As Integer

		' Digits lists 1 to 8, and Limit lists the values 3 higher, 4 to 11; for example, Count 1
		' adds "1" and "4".
		For Count = 1 To 8
			CMB_Digits.AFTListAdd(CommonStrings.ToSTR(Count), -1)
			CMB_Limit.AFTListAdd(CommonStrings.ToSTR(Count + 3), -1)
		Next Count

	End Sub


	Private Sub Load_NumDecPlace_Box()
		'PURPOSE: Load drop down box for the number of decimal places
		'LAST UPDATE: Jan 8, 2008

		Dim Count As Integer

		' Both decimal-place boxes get the same ten entries, 0 to 9.
		For Count = 0 To 9

			CMB_NumDecPlaces_Subtotals.AFTListAdd(CommonStrings.ToSTR(Count), -1)
			CMB_NumDecPlaces_Items.AFTListAdd(CommonStrings.ToSTR(Count), -1)

		Next Count


	End Sub


	Private Sub Load_UnitStyle_Box()
		'-------------------------------------------------------------------------------------
		'LAST UPDATE: May 30, 2006
		'-------------------------------------------------------------------------------------
		'PURPOSE: Load combo box for selecting unit notation.
		'-------------------------------------------------------------------------------------
		With CMB_UnitStyle

			.BindStart()

			' Each style's text is stored with its own item data: 0, 2, 3, 6, 9 and 12 in this
			' order.
			.AFTListAdd(UNITS.GetUnitStyleText(COMPDATA.unitstyleEnum.unitstyleWholeUnits), 0)
			.AFTListAdd(UNITS.GetUnitStyleText(COMPDATA.unitstyleEnum.unitstyleHundreds), 2)
			.AFTListAdd(UNITS.GetUnitStyleText(COMPDATA.unitstyleEnum.unitstyleThousands), 3)
			.AFTListAdd(UNITS.GetUnitStyleText(COMPDATA.unitstyleEnum.unitstyleMillions), 6)
			.AFTListAdd(UNITS.GetUnitStyleText(COMPDATA.unitstyleEnum.unitstyleBillions), 9)
			.AFTListAdd(UNITS.GetUnitStyleText(COMPDATA.unitstyleEnum.unitstyleTrillions), 12)

			.BindEnd()

		End With


	End Sub

End Class
