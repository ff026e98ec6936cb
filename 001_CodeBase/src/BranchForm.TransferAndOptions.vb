' Manages the branch junction window's own inputs. Transfer_Branch_Data writes the flow,
' temperature, loss-factor grid, custom-data and design-alert entries into FormJctObj.JBranch, and
' calls the shared junction, optimization and transient transfers along the way. The handlers keep
' the tabs, grids and event frames in step with the user's choices. The transient-type options
' share PreviousType to decide which event frames must be rebuilt. HighlightOn is shared between
' the F2 key handler and the handlers that re-run it through ToggleHighlightTwice.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1SuperTooltip
Imports C1.Win.C1Command
Imports AFTGrid = C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

Partial Friend Class BranchForm
	Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iCommonJunctionTransientform

#Region "CustomCalledSubRoutines"

#Region "UnChangedSubRoutines"

    ''' <summary>
    ''' Lays out the loss-factor grid: columns, header captions, row and column sizes, and whether
    ''' the vertical scroll bar shows. NRows comes from the caller, not from the grid's own row
    ''' count.
    ''' </summary>
    Private Sub SizeGrid(ByVal NRows As Integer)
        '---12/04/07
        '   purpose: size and set alignment for columns of a c1flexgrid
        '   - the scroll bar is shown for grids that contain more than 4 rows of data

        If EXE_Mode Then On Error Resume Next
        ' In EXE_Mode a runtime error inside this block skips to the next statement, so a failed
        ' step leaves the remaining layout still applied.
        With GRD_PipeData
            ' The fixed alignment is set on every column, fixed ones included.
            For c As Integer = 0 To .Cols - 1
                '---set fixed cell alignment & cell alignment for the data columns
                .FixedAlignment(c) = 5
                ' Only the data columns past FixedCols get the cell alignment; the fixed columns
                ' keep theirs.
                If c >= .FixedCols Then .ColAlignment(c) = 5

                'don't allow user to edit Object Name and Direction columns
                If c < 2 Then .ColumnCollection(c).AllowEditing = False
            Next c

            'Branch Row is hidden if object name is blank or undefined
            If Len(.TextMatrix(1, 0)) = 0 Or .TextMatrix(1, 0) = "0" Then
                ' This uses the same blank-or-"0" test that Transfer_Branch_Data uses to skip
                ' storing K values, so a hidden first row means its K values are never written to
                ' the junction.
                .RowHidden(1) = True
            Else
                .RowHidden(1) = False
            End If

            ' The header captions are written before the autosize calls, so the widths and heights
            ' are measured against them.
            .TextMatrix(0, 0) = "Pipe"
            .TextMatrix(0, 1) = "Dir."
            ' The two K headers are split over two lines with vbCrLf, which is why AutoSizeRows
            ' follows AutoSizeCols.
            .TextMatrix(0, 2) = "K - Flow" & vbCrLf & "into pipe"
            .TextMatrix(0, 3) = "K - Flow" & vbCrLf & "out of pipe"
            .AutoSizeCols()
            .AutoSizeRows()

            ' A grid with more than four rows gets a vertical scroll bar; four or fewer rows get
            ' none. For example, NRows = 5 gives Vertical and NRows = 4 gives None.
            If NRows > 4 Then .ScrollBars = System.Windows.Forms.ScrollBars.Vertical Else .ScrollBars = System.Windows.Forms.ScrollBars.None
        End With
    End Sub

    ''' <summary>
    ''' Sends F2 twice so any on/off toggle that F2 performs is undone by the second call and
    ''' HighlightOn ends where it started. It does nothing while LoadFlag is set, during form
    ''' loading.
    ''' </summary>
    ''' <summary>
    ''' F2 toggles the highlighting of the inputs the junction needs; F5 (with Ctrl and/or Shift)
    ''' jumps to the next or previous junction, F1 opens help; Ctrl+K does nothing here.
    ''' </summary>
    Private Sub BranchForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Keys are compared by KeyCode, and modifiers are read separately from
        ' eventArgs.Modifiers. A key pressed with any modifier still reaches the F2 and F1
        ' branches.
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim InvColor As System.Drawing.Color

        ' Errors are skipped only in EXE_Mode; otherwise a failure here propagates to the caller.
        If EXE_Mode Then On Error Resume Next

        ' ToggleHighlightTwice calls this handler directly with a built F2 event, so this branch
        ' must not depend on a real key press.
        Select Case KeyCode

            Case System.Windows.Forms.Keys.F2
                ' HighlightOn flips between 0 and -1 (False and True).
                HighlightOn = Not HighlightOn
                ' When the new state differs from ParameterData.Highlight, the main window's
                ' highlight menu routine is called before the colour is chosen.
                If HighlightOn <> ParameterData.Highlight Then
                    Call FORMMDI.MNU_OptionsHighlight(True)
                End If

                ' With Option Strict Off, comparing -1 to True matches, so a HighlightOn of -1
                ' selects the highlight colour. Any other value restores the window background.
                If HighlightOn = True Then
                    InvColor = GetHighlightColor()
                Else
                    InvColor = System.Drawing.SystemColors.Window
                End If
                ' In this handler only the elevation box is recoloured.
                TXT_Elevation.BackColor = InvColor

            Case Else
                ' Ctrl+K leaves before the F5 and F1 checks.
                If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
                    Exit Sub
                End If
                ' Jumping needs more than one junction and a usage that allows jumps. F5 is
                ' otherwise ignored, and the following ElseIf is not tried for F5.
                If KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then
                    ' Ctrl negates the index, Shift sets the Boolean, and Ctrl+Shift does both.
                    ' For example, with CurrentJctIndex 7, Ctrl+F5 calls FindNextJct(-7, False)
                    ' and Ctrl+Shift+F5 calls FindNextJct(-7, True).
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
                    ' The jump itself is done by the jump button's click handler, which reads the
                    ' JumpToJctIndex just set.
                    Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
                ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
                    ' F1 reuses the help button's handler, so both paths show the same help.
                    Call BTN_Help_Click(BTN_Help, New System.EventArgs())
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Takes the grid of transient Index (0 first, 1 second) into the junction and shows it in
    ''' the quick graph.
    ''' </summary>
    Private Sub UpdateTransGraph(ByRef Index As Integer)
        ' Index selects the grid: 0 uses the first transient grid, and any other value uses the
        ' second.
        Dim Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        ' Errors are skipped only in EXE_Mode; otherwise a failure here propagates to the caller.
        If EXE_Mode Then On Error Resume Next

        If Index = 0 Then
            Grid = GRD_TransientData_FirstTransient
        Else
            Grid = GRD_TransientData_SecondTransient
        End If

        ' The stored series is cleared before the grid is read, so data points left over from an
        ' earlier transfer do not mix with the grid contents.
        FormJctObj.JBranch.ClearAllTransientData(Index, False)
        ' The grid's numbers are copied into the junction's transient data for this Index.
        Call FormJctObj.JBranch.TransientData(Index).TransferDataFromGrid(Grid, 1, 1, 1, 0)
        With FormJctObj.JBranch.TransientData(Index)
            ' Units and the graph are taken only when the grid gave at least one point. An empty
            ' grid leaves the cleared series with no graph shown.
            If .NumDataPoints > 0 Then
                ' The axis units come from the header row: column 1 gives X, and column 2 gives
                ' the first Y series. This is why every change of flow units or absolute/relative
                ' mode reloads those headers.
                .XUnits = Grid.TextMatrix(0, 1)
                .YUnits(1) = Grid.TextMatrix(0, 2)
                ' The graph is drawn from the junction's data just filled, not from the grid, so
                ' it shows exactly what was transferred.
                CommonControls.DisplayQuickGraphData(Me, FormJctObj.JBranch.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Nothing happens while LoadFlag is set.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        ' While the form is loading, controls the F2 branch touches may not be set up yet.
        If Not LoadFlag Then        'let's not do this if the form is loading.
            ' Each call flips HighlightOn once. Two calls return it to its starting value, while
            ' running the colour and menu logic on the way.
            BranchForm_KeyDown(Me, New KeyEventArgs(System.Windows.Forms.Keys.F2))
            BranchForm_KeyDown(Me, New KeyEventArgs(System.Windows.Forms.Keys.F2))
        End If
    End Sub

#End Region

    ' The imposed flow is a mass flow (the flow units combo is loaded by LoadFlowRateUnits(1, ...)).
    Private Const DB_BRANCHBOUNDFLOW As Integer = 1
    ' Stored when no flow is imposed.
    Private Const FLOW_NONE As Single = 0
    ''' <summary>
    ''' Stored as the boundary temperature when its text box is blank.
    ''' </summary>
    Private Const TEMPERATURE_NONE As Single = 0
    ''' <summary>
    ''' Stored as the units whenever the matching flow or temperature value is set to its none
    ''' value.
    ''' </summary>
    Private Const UNITS_NONE As String = "None"
    ''' <summary>
    ''' Stored as the fluid name when no flow is imposed. Also used to clear the custom name.
    ''' </summary>
    Private Const FLUID_NONE As String = ""
    ' BoundaryTempEnthFlag: the boundary is given by temperature or by enthalpy.
    Private Const BTEF_INPUT_TEMPERATURE As Integer = 0
    Private Const BTEF_INPUT_ENTHALPY As Integer = 1
    ' Action type of BuildJctTypeScenarioData used by the junction windows' transfer.
    Private Const USERFORMMSG_TR_QUESTION As Integer = 3
    ' Version given to the design alerts saved here.
    Private Const iERROR As Integer = 2
    ' No image on a tab.
    Private Const NO_IMAGE As Integer = -1

    ''' <summary>
    ''' Writes the form's inputs into FormJctObj.JBranch. The common junction data go first, then
    ''' boundary flow and temperature, then the K grid, then optimization and transient data, then
    ''' the custom-data check, and last the design alerts.
    ''' </summary>
    Private Sub Transfer_Branch_Data()
        '--- 06-04-06
        '   Purpose: Transfer data in the userform ctrls/grids to the component.
        '---
        '   NOTE*** The Junction Data are transferred into the variables which are later saved into the
        '           dataset. When the form is closed, the record is saved.

        If EXE_Mode Then On Error Resume Next
        ' WITH_JCT keeps a reference to JBranch, so the custom-data calls below can reach it after
        ' the inner With block has closed.
        Dim i As Integer, WITH_JCT As CJctBranch
        Dim NewData As String, Key As datasourceEnum
        Dim jctvar As String
        Dim tmpAlertKey As AFTListItem

        '---First the Junction Part
        XferCommonJctData(Me)

        ' Everything up to the design alerts works through this outer With, so .CustomName further
        ' down belongs to FormJctObj, not to JBranch.
        With FormJctObj
            WITH_JCT = .JBranch
            With WITH_JCT
                '--set the boundary flow type
                .BoundaryFlowType = DB_BRANCHBOUNDFLOW

                '--- To maintain consistency the Graphics change parameter
                '   is used to indicate that the data has been modified.
                Select Case True
                    ' These cases compare the text box with the value still stored in the
                    ' junction, so they must run before BoundaryFlow is overwritten below. Select
                    ' Case True takes the first case that matches. A change of sign, or a change
                    ' between zero and non-zero, sets GraphicsChange: 3 to -5 matches the first
                    ' case. A change within one sign, such as 5 to 7, matches none and leaves
                    ' GraphicsChange as it was.
                    Case CSingle(TXT_Flow.Text) < 0! And .BoundaryFlow >= 0!
                        GraphicsChange = True
                    Case CSingle(TXT_Flow.Text) > 0! And .BoundaryFlow <= 0!
                        GraphicsChange = True
                    Case CSingle(TXT_Flow.Text) = 0! And .BoundaryFlow <> 0!
                        GraphicsChange = True
                    Case Len(TXT_Flow.Text) = 0 And .BoundaryFlow <> 0!
                        GraphicsChange = True
                End Select

                '---Boundary Flow
                If CHK_ImposedFlow.CheckState = System.Windows.Forms.CheckState.Checked And (CSingle(TXT_Flow.Text) <> 0!) Then
                    ' A flow is stored only when the box is checked and the value is non-zero. A
                    ' checked box holding 0 stores the same none values as an unchecked box.
                    .BoundaryFlow = CSingle(TXT_Flow.Text)
                    .BoundaryFlowUnits = CMB_FlowUnits.Text
                    .FluidName = CMB_Fluid.Text
                Else
                    .BoundaryFlow = FLOW_NONE
                    .BoundaryFlowUnits = UNITS_NONE
                    .FluidName = FLUID_NONE
                End If

                '---Boundary Temperature
                If OPT_Temperature_Temperature.Checked Then
                    ' If neither option is checked, BoundaryTempEnthFlag keeps its earlier value.
                    .BoundaryTempEnthFlag = BTEF_INPUT_TEMPERATURE
                ElseIf OPT_Temperature_Enthalpy.Checked Then
                    .BoundaryTempEnthFlag = BTEF_INPUT_ENTHALPY
                End If

                ' A blank temperature box stores the none value with "None" units, whatever the
                ' units combo shows.
                If Len(TXT_BoundaryTemperature.Text) > 0 Then
                    .BoundaryTemperature = CSingle(TXT_BoundaryTemperature.Text)
                    .BoundaryTemperatureUnits = CMB_BoundaryTemperatureUnits.Text
                Else
                    .BoundaryTemperature = TEMPERATURE_NONE
                    .BoundaryTemperatureUnits = UNITS_NONE
                End If

                '---now deal with grid values
                '   Branch K Values
                GRD_PipeData.Col = 0
                ' Row 1, column 0 holds the first data row's pipe name. The same blank-or-"0" test
                ' hides that row in SizeGrid.
                GRD_PipeData.Row = 1
                ' When the test is true, K_In and K_Out are not written at all, so the junction
                ' keeps whatever values it held before.
                If Len(GRD_PipeData.Text) = 0 Or GRD_PipeData.Text = "0" Then
                    'branch k values will be left blank and default values L factors will be used.
                Else
                    ' Grid row i maps straight to index i. Column 2 is read into K_In here, and
                    ' column 3 into K_Out in the loop below.
                    For i = 1 To (GRD_PipeData.Rows - 1)
                        .K_In(i) = CSingle(GRD_PipeData.TextMatrix(i, 2))
                    Next i
                    For i = 1 To (GRD_PipeData.Rows - 1)
                        .K_Out(i) = CSingle(GRD_PipeData.TextMatrix(i, 3))
                    Next i
                End If
             End With

            '---Transfer Transient Data
            TransferOptimizationData()
            ' Both transfers run before the custom-data check, so the scenario data built from
            ' WITH_JCT below already hold the form's transient and optimization values.
            TransferTransientData()

            '---73421 - Verify custom data the first time saved
            '   Board comment:  The verification should occur
            '                   whenever the 'ok' button is clicked - whether or not
            '                   changes have been made.
            If Not EmptyString(.CustomName) Then
                ' The check runs on every transfer where the junction has a custom name, whether
                ' or not anything changed.
                jctvar = WITH_JCT.BuildJctTypeData(True)
                ' The junction's current data are compared against OriginalCustomData to produce
                ' NewData.
                NewData = WITH_JCT.BuildJctTypeScenarioData(USERFORMMSG_TR_QUESTION, 2, jctvar, 0, 2, _
                        OriginalCustomData, 0, 0, Key, "", -1, 0, 0, 0)

                ' Outside custom-junction editing, the non-custom fields are stripped, so only
                ' custom fields decide the test below.
                If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
                    NewData = .JBranch.RemoveNonCustomData(NewData)
                End If

                ' If any field survives as non-null, the custom name is cleared.
                If Not AreAllFieldsNull(NewData, 1) Then
                    '---reset custom name so it doesn't get copied into the library
                    FormJctObj.CustomName = FLUID_NONE
                End If

            End If
        End With

        '--add comment on Junction Alert in JunctionAlerts Table
        With FormJctObj
            ' All alerts are cleared first, so an alert the user unchecked disappears. The
            ' junction ends up holding exactly the checked list.
            .ClearAllDesignAlerts()

            For Each tmpAlertKey In LST_DesignAlerts.CheckedItems
                ' Each checked item's Value becomes one alert, saved with iERROR as its version
                ' and the junction object type.
                .AddDesignAlert(tmpAlertKey.Value, iERROR, objtypesEnum.objtypeJct)
            Next

        End With


    End Sub

    ''' <summary>
    ''' Shows the optional-data tab's icon when any optional input differs from its plain value. An
    ''' imposed flow other than 0, a design factor other than 1, or a special condition option of 1
    ''' or more all count.
    ''' </summary>
    Private Sub CheckOptionalDataOnTab()
        '---page 17--194/195---
        On Error Resume Next
        With TAB_Optional
            ' The tab caption is re-trimmed each time before the icon is set.
            .Text = Trim(TAB_Optional.Text)
            ' For example, flow 0, design factor 1.2 and special condition 0 still set image 4,
            ' because of the design factor.
            If CSingle(TXT_Flow.Text) <> 0 Or _
                (CSng(TXT_DesignFactorJct.Text) <> 1) Or _
                GetOption(FRM_SpecialCondition) >= 1 Then
                ' Unlike the other routines here, this one skips errors whether or not the program
                ' is in EXE_Mode.
                .ImageIndex = 4
            Else
                .ImageIndex = NO_IMAGE
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets the design-alerts tab icon from the number of checked alerts. Any count above zero
    ''' shows image 3.
    ''' </summary>
    Private Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
        ' ChangingItem, when given, is passed on to CheckedCountAfter together with the list. The
        ' tab-change handler calls this with no argument.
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
    ''' Runs whenever the default-icon-size box changes state.
    ''' </summary>
    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        ' The size label and combo are enabled only when the default box is not in use. The combo
        ' follows the label's state.
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled

		' Unchecking the box selects the combo entry for the workspace's junction icon size.
		If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			' An exception from the index lookup or the selection is swallowed, and the combo
			' keeps its current entry.
			Try
				CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
			Catch ex As Exception
			End Try
        End If

	End Sub

	''' <summary>
	''' Runs on every tab switch.
	''' </summary>
	Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged
        ' The status list is rebuilt only when the status tab is the one now selected.
        If TAB_Status.IsSelected Then UpdateStatusList()
        ' All three tab icons are refreshed on every switch, so they reflect edits made on the tab
        ' just left.
        CheckTransientOnTab()
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()
    End Sub


	''' <summary>
	''' Clears any selection in the undefined-items list.
	''' </summary>
	Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
		'this is to eliminate ugly highlighting on the list box.
		With LST_Undefined
            ' The count guard skips the reset on an empty list.
            If .AFTList.Count > 0 Then .SelectedIndex = -1
		End With
	End Sub

	''' <summary>
	''' Runs when focus leaves the flow box.
	''' </summary>
	Private Sub TXT_Flow_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Flow.Leave
        ' The F2 logic is re-run only when highlighting is on, as -1. HighlightOn ends unchanged.
        If HighlightOn = -1 Then ToggleHighlightTwice()
	End Sub

	''' <summary>
	''' Loads the first event frame's fields for the event picked in the combo.
	''' </summary>
	Private Sub CMB_EventParameter_FirstEvent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_FirstEvent.SelectedIndexChanged
		With CMB_EventParameter_FirstEvent
			' A cleared selection (-1) loads nothing. Event slot 0 goes with the first frame.
			If .SelectedIndex >= 0 Then LoadFieldsforEvent(CMB_EventParameter_FirstEvent.AFTListSelectedValue, FRM_EventTab_FirstEvent, Me, 0)
		End With
	End Sub

	''' <summary>
	''' Loads the second event frame's fields for the event picked in the combo.
	''' </summary>
	Private Sub CMB_EventParameter_SecondEvent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_SecondEvent.SelectedIndexChanged
		With CMB_EventParameter_SecondEvent
			' Event slot 1 goes with the second frame.
			If .SelectedIndex >= 0 Then LoadFieldsforEvent(CMB_EventParameter_SecondEvent.AFTListSelectedValue, FRM_EventTab_SecondEvent, Me, 1)
		End With
	End Sub

	''' <summary>
	''' Only the frame of the clicked tab stays enabled.
	''' </summary>
	Private Sub TAB_Event_FirstEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event_FirstEvent.Click
		FRM_EventTab_SecondEvent.Enabled = False
		FRM_EventTab_FirstEvent.Enabled = True
	End Sub

	''' <summary>
	''' Only the frame of the clicked tab stays enabled.
	''' </summary>
	Private Sub TAB_Event_SecondEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event_SecondEvent.Click
		FRM_EventTab_FirstEvent.Enabled = False
		FRM_EventTab_SecondEvent.Enabled = True
    End Sub

#Region "Transient Data Stuff"
    '---SCR# 276 - this logic used here must have been
    '   cut and pasted to many other forms.  So changes
    '   were made to these objects instead.

    Private Sub BTN_EditTransGrid_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_FirstTransient.Click
        ' The edit menu opens just below the button, offset by the button's height.
        mEditGrid.Show(sender, 0, CType(sender, System.Windows.Forms.Button).Height)
    End Sub

    Private Sub BTN_EditTransGrid_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_SecondTransient.Click
        ' The edit menu opens just below the button, offset by the button's height.
        mEditGrid.Show(sender, 0, CType(sender, System.Windows.Forms.Button).Height)
    End Sub

    ''' <summary>
    ''' Forwards the picture click to the edit button.
    ''' </summary>
    Private Sub PIC_TransientButtonImage_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_TransientButtonImage_FirstTransient.Click
        ' The button is passed as sender, so the menu is placed under the button rather than the
        ' picture.
        BTN_EditTransGrid_FirstTransient_Click(BTN_EditTransGrid_FirstTransient, New System.EventArgs())
    End Sub

    Private Sub PIC_TransientButtonImage_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_TransientButtonImage_SecondTransient.Click
        ' The button is passed as sender, so the menu is placed under the button rather than the
        ' picture.
        BTN_EditTransGrid_SecondTransient_Click(BTN_EditTransGrid_SecondTransient, New System.EventArgs())
    End Sub

	''' <summary>
	''' Copies the first transient grid into the junction and graphs it.
	''' </summary>
	Private Sub BTN_ShowGraph_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_FirstTransient.Click
        ' Index 0 selects the first transient grid.
        UpdateTransGraph(0)
	End Sub

	''' <summary>
	''' Copies the second transient grid into the junction and graphs it.
	''' </summary>
	Private Sub BTN_ShowGraph_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_SecondTransient.Click
        ' Index 1 selects the second transient grid.
        UpdateTransGraph(1)
	End Sub
    ''' <summary>
    ''' Only the frame of the clicked tab stays enabled.
    ''' </summary>
    Private Sub TAB_TransientData_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_TransientData_FirstTransient.Click
		FRM_TransientTab_SecondTransient.Enabled = False
		FRM_TransientTab_FirstTransient.Enabled = True
	End Sub

	''' <summary>
	''' Only the frame of the clicked tab stays enabled.
	''' </summary>
	Private Sub TAB_TransientData_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_TransientData_SecondTransient.Click
		FRM_TransientTab_FirstTransient.Enabled = False
		FRM_TransientTab_SecondTransient.Enabled = True
	End Sub
#End Region '---Transient Data Stuff


    '---page 11---186---
    Private Sub OPT_Flow_Volumetric_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Flow_Volumetric.CheckedChanged
        ' The first argument picks the unit list: 0 is used here for volumetric and 1 for mass.
        LoadFlowRateUnits(0, CMB_FlowUnits)
        ' The headers are reloaded after the units change, because UpdateTransGraph reads the
        ' graph's units from the header row.
        LoadTransientGridHeaders()
    End Sub

    '---page 11---186--
    Private Sub OPT_Flow_Mass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Flow_Mass.CheckedChanged
        ' Mass units, matching DB_BRANCHBOUNDFLOW.
        LoadFlowRateUnits(1, CMB_FlowUnits)
        ' The headers are reloaded after the units change, because UpdateTransGraph reads the
        ' graph's units from the header row.
        LoadTransientGridHeaders()
    End Sub

    '---page 27---202---
    Private Sub OPT_Temperature_Temperature_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Temperature_Temperature.CheckedChanged
        ' The same units combo serves both temperature and enthalpy, so switching options replaces
        ' its whole list.
        Load_Temperature_Units(CMB_BoundaryTemperatureUnits)
    End Sub

    '---page 27---202---
    Private Sub OPT_Temperature_Enthalpy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Temperature_Enthalpy.CheckedChanged
        ' The enthalpy units replace the temperature units in the shared combo.
        Load_Enthalpy_Units(CMB_BoundaryTemperatureUnits)
    End Sub

    '---page 28--204---
    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        ' The first argument picks head (0) or pressure (1) units.
        LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    '---page 28--204---
    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        ' The first argument picks head (0) or pressure (1) units.
        LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub


    '--page 65-240-241
    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        ' Excluding cost disables the cost controls whatever the cost data type is.
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False

        ' The sizing option is passed twice, once less one and once as is, so the sizing tab's
        ' icon is refreshed after the cost change.
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
    End Sub

    '--page 28--204---
    Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged
        ' Switching absolute or relative only reloads the transient grid headers.
        LoadTransientGridHeaders()
    End Sub

    '---page 28--204---
    Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged
        ' Switching absolute or relative only reloads the transient grid headers.
        LoadTransientGridHeaders()
    End Sub


    '--page 65-240-241
    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        ' The cost controls are enabled only when the cost data are monetary.
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If

        ' The sizing option is passed twice, once less one and once as is, so the sizing tab's
        ' icon is refreshed after the cost change.
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
    End Sub

    '--page 65-240-241
    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        ' The cost controls are enabled only when the cost data are monetary.
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        ' The sizing option is passed twice, once less one and once as is, so the sizing tab's
        ' icon is refreshed after the cost change.
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
    End Sub

    '---page 12--187---
    Private Sub OPT_StartTransient_Time_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_StartTransient_Time.CheckedChanged

        ' A time-started transient uses no events and only one transient tab.
        TAB_Event.Visible = False
        TAB_TransientData_SecondTransient.TabVisible = False
        TAB_TransientData_FirstTransient.Text = "Transient"

        ' PreviousType runs 0 for time, 1 for single, 2 for dual cyclic and 3 for dual sequential.
        ' Resetting it to 0 makes the next event type rebuild its frames from scratch.
        PreviousType = 0
        ' Any non-zero HighlightOn re-runs the F2 logic, so the colours follow the newly shown
        ' controls.
        If HighlightOn <> 0 Then ToggleHighlightTwice()

    End Sub


    '---page 12--187---
    Private Sub OPT_StartTransient_Single_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_StartTransient_Single.CheckedChanged
        ' Choosing single again while already single does nothing.
        If PreviousType <> 1 Then
            ' The first event frame is cleared and its combo reloaded only when coming from time.
            ' Coming from a dual type keeps the first event as entered.
            If PreviousType = 0 Then
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)

                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If

            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent

            ' The second event and second transient tabs are hidden, not cleared.
            TAB_Event_SecondEvent.TabVisible = False
            TAB_TransientData_SecondTransient.TabVisible = False

            TAB_TransientData_FirstTransient.Text = "Transient"
            TAB_Event_FirstEvent.Text = "Event"

            TAB_Event.Visible = True
            ' PreviousType is set only inside the guard, since the guard already rules out an
            ' unchanged type.
            PreviousType = 1
            If HighlightOn <> 0 Then ToggleHighlightTwice()


        End If
    End Sub

    '---page 12--187---
    Private Sub OPT_StartTransient_DualCyclic_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_StartTransient_DualCyclic.CheckedChanged
        ' Switching to the same type skips the rebuild below, but PreviousType and the highlight
        ' are still set.
        If PreviousType <> 2 Then
            ' The first event frame is rebuilt only when coming from time.
            If PreviousType = 0 Then
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)

                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True

            End If
            ' The second frame is rebuilt when coming from time or single. For example, from
            ' single (1) only this block runs, and from dual sequential (3) neither block runs, so
            ' both events keep their fields.
            If PreviousType <= 1 Then
                HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                LoadEventsinCombo(CMB_EventParameter_SecondEvent)

                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If

            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent

            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True

            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"

            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"

            ' The first transient tab is selected so the visible grid matches the first event tab
            ' just selected.
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
            TAB_Event.Visible = True

        End If

        PreviousType = 2
        If HighlightOn <> 0 Then ToggleHighlightTwice()

    End Sub


    '---page 12--187---
    Private Sub OPT_StartTransient_DualSequential_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_StartTransient_DualSequential.CheckedChanged
        ' Switching to the same type skips the rebuild below, but PreviousType and the highlight
        ' are still set.
        If PreviousType <> 3 Then
            ' The first event frame is rebuilt only when coming from time.
            If PreviousType = 0 Then
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)

                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True

            End If
            ' The second frame is rebuilt when coming from time or single. Coming from dual cyclic
            ' keeps both events' fields.
            If PreviousType <= 1 Then
                HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                LoadEventsinCombo(CMB_EventParameter_SecondEvent)

                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If

            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent

            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True

            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"
            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"

            ' The first transient tab is selected so the visible grid matches the first event tab
            ' just selected.
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
            TAB_Event.Visible = True

        End If

        PreviousType = 3
        If HighlightOn <> 0 Then ToggleHighlightTwice()

    End Sub

    '*** Grid control routines ***

    Private Sub GRD_PipeData_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_PipeData.ValidateEdit
        '--- Sep 7, 2006
        '   Scope: Junction Branch Form
        '   Purpose: Validate data in the grid
        '--- Sep 29, 2006
        '   Issue: Input valid loss factor
        '   Solution: Check for negative numbers. If the K flow value is negative,
        '             display error message
        '--- May 13, 2014
        '   SCR 747 - removed junctions standard units check.
        '   Topic - 04*get D - Spw01 by branch property window

        Dim MsgStr As String
        ' A blank entry is stored as "0" and accepted.
        With GRD_PipeData
            If Len(.EditText) = 0 Then
                .EditText = "0"
            Else
                ' Non-numeric text is rejected in any column. Setting e.Cancel keeps the cell in
                ' edit mode so the user can correct it.
                If Not IsNumeric(.EditText) Then
                    MsgStr = "Only real numbers are allowed for loss factors."
                    MsgStr = MsgStr & " Please enter a new loss factor."
                    MsgBox(MsgStr, MsgBoxStyle.Exclamation, AFTAppName)
                    e.Cancel = True
                    Exit Sub
                ElseIf (CSingle(.EditText) < 0! And (e.Col = 2 Or e.Col = 3)) Then
                    MsgStr = "Loss factors cannot be negative."
                    MsgStr = MsgStr & " Please enter a new loss factor."
                    MsgBox(MsgStr, MsgBoxStyle.Exclamation, AFTAppName)
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            ' Acceptance is set explicitly once both checks pass.
            e.Cancel = False
        End With
    End Sub

    ''' <summary>
    ''' Column 0 of this grid cannot be edited; only columns 1 and up open an editor.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.BeforeEdit
        If e.Col < 1 Then e.Cancel = True
    End Sub

    Private Sub GRD_TransientData_FirstTransient_StartEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.StartEdit
    End Sub

    ''' <summary>
    ''' Accepts a blank cell or any number, negative numbers included. Only non-numeric text is
    ''' refused.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_FirstTransient.ValidateEdit
        '--- Sep 12, 2006
        '   Purpose: Validate First Transient Tab data in the grid
        '***********************************************
        'Modified 11/27/2012
        'The validation of the Time value was removed so that the user is able to save existing projects that contain
        'junctions with transient data. TFS 255353

        '--- May 13, 2014
        '   SCR 747 - removed junctions standard units check.
        '   Topic - 04*get D - Spw01 by branch property window

        Dim MsgStr As String
        With GRD_TransientData_FirstTransient
            ' A blank cell leaves without setting e.Cancel, so the empty value is accepted.
            If Len(.EditText) = 0 Then
                Exit Sub
            ElseIf Not IsNumeric(.EditText) Then
                MsgStr = "Only real numbers are allowed."
                MsgStr = MsgStr & " Please enter a new value."
                MsgBox(MsgStr, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub
            End If
            e.Cancel = False
        End With
    End Sub

    ''' <summary>
    ''' Column 0 of this grid cannot be edited; only columns 1 and up open an editor.
    ''' </summary>
    Private Sub GRD_TransientData_SecondTransient_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.BeforeEdit
        If e.Col < 1 Then e.Cancel = True
    End Sub

    Private Sub GRD_TransientData_SecondTransient_StartEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.StartEdit
    End Sub

    ''' <summary>
    ''' Same rule as the first transient grid: a blank cell or any number is accepted, and only
    ''' non-numeric text is refused.
    ''' </summary>
    Private Sub GRD_TransientData_SecondTransient_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_SecondTransient.ValidateEdit
        '--- Sep 12, 2006
        '   Purpose: Validate Second Transient Data in the grid

        '--- May 13, 2014
        '   SCR 747 - removed junctions standard units check.
        '   Topic - 04*get D - Spw01 by branch property window
        Dim MsgStr As String
        With GRD_TransientData_SecondTransient
            ' A blank cell leaves without setting e.Cancel, so the empty value is accepted.
            If Len(.EditText) = 0 Then
                Exit Sub
            ElseIf Not IsNumeric(.EditText) Then
                MsgStr = "Only real numbers are allowed."
                MsgStr = MsgStr & " Please enter a new value."
                MsgBox(MsgStr, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub
            End If
            e.Cancel = False
        End With
    End Sub


    ''' <summary>
    ''' Runs one command from the shared edit menu on whichever transient grid is showing.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Me.Cursor = Cursors.WaitCursor
        Dim gridhandle As AFTGrid
        ' The target grid is chosen by visibility. When the first grid is not visible, the second
        ' grid is used.
        If GRD_TransientData_FirstTransient.Visible Then
            gridhandle = GRD_TransientData_FirstTransient
        Else
            gridhandle = GRD_TransientData_SecondTransient
        End If

        ' The menu is closed before the command runs, so it is gone while the command works.
        mEditGrid.Hide()
        Select Case e.ClickedItem.Name
            Case mPaste.Name
                SpecWindowPasteMultipliers(gridhandle)

            Case mClear.Name
                ' Clearing content also wipes the header row, so the headers are written again
                ' straight after. UpdateTransGraph needs that row for its units.
                gridhandle.Clear(ClearFlags.Content)
                LoadTransientGridHeaders()
            Case mImport.Name
                ' The trailing 0 is passed unchanged to the import routine.
                SpecWindowImportMultipliers(gridhandle, 0)

            Case mCopy.Name
                SpecWindowCopyMultipliers(gridhandle, False, False)

            Case mAddTime.Name
                SpecWindowAddTimeOffset(gridhandle, Me)

        End Select
        ' The wait cursor set at the start is restored once the command returns.
        Me.Cursor = Cursors.Default


    End Sub

#End Region

End Class
