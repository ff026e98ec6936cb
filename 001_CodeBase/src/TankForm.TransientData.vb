' Sets up and reads back the tank form's transient, event, cost and sizing tabs. ArrangeForm shows
' or hides tabs depending on XTSEnabled, cost mode and ComplexityLevel. The event handlers keep
' the two transient grids, the two event frames and the cost controls in step with the chosen
' options. PreviousType is shared by the start-transient option handlers so that each one rebuilds
' only the event frames that were not shown before. TransferTransientData and
' TransferOptimizationData then copy the form state into FormJctObj.JTank, clearing its old
' transient datasets before reloading them from the grids.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Imports VB = Microsoft.VisualBasic
Partial Friend Class TankForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm	
	Implements JUNCTION.iCommonJunctionTransientform
    ''' <summary>
    ''' Handles the grid context menu. The menu is shared, so the target grid is chosen from the
    ''' current state: on the pipe depth/loss coefficient tab it is the tank volume grid, otherwise
    ''' it is whichever transient grid is visible. If neither transient grid is visible, the second
    ''' one is used.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked

        Me.Cursor = Cursors.WaitCursor

        Dim MyGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        If TAB_Specs.SelectedTab Is TAB_PipeDepthAndLossCoefficiencts Then
            MyGrid = GRD_TankVolume
        ElseIf GRD_TransientData_FirstTransient.Visible = True Then
            MyGrid = GRD_TransientData_FirstTransient
        Else
            MyGrid = GRD_TransientData_SecondTransient
        End If

        ' The menu is hidden before the action runs, so a paste or import dialog opens without the
        ' menu still showing.
        mEditGrid.Hide()

        Select Case e.ClickedItem.Name
            Case mPaste.Name
                SpecWindowPasteMultipliers(MyGrid)
            Case mClear.Name
                ' Clearing content also wipes the header text, so on the transient tab the headers
                ' are rebuilt straight after.
                MyGrid.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                If TAB_Specs.SelectedTab Is TAB_ReservoirModel Then
                ElseIf TAB_Specs.SelectedTab Is TAB_Transient Then
                    LoadTransientGridHeaders()
                End If
            Case mImport.Name
                SpecWindowImportMultipliers(MyGrid, 0)
            Case mCopy.Name
                SpecWindowCopyMultipliers(MyGrid, False, False)
            Case mAddTime.Name
                SpecWindowAddTimeOffset(MyGrid, Me)
        End Select

        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Maps the sizing option index to the tank's OptimizeFlag. For example, option 1 (Cost Only)
    ''' stores 2 and option 2 stores 3. When GetOption returns -1 because no option is selected, no
    ''' case matches and the existing flag is left unchanged.
    ''' </summary>
    Private Sub TransferOptimizationData()

        ' Errors are skipped only when EXE_Mode is set; otherwise they propagate normally.
        If EXE_Mode Then On Error Resume Next

        With FormJctObj.JTank
            Select Case GetOption(FRM_Sizing, -1)
                Case 0 'None
                    .OptimizeFlag = 0
                Case 1 'Cost Only
                    .OptimizeFlag = 2
                Case 2 'Overdesign Only
                    .OptimizeFlag = 3
            End Select

        End With

    End Sub

	''' <summary>
	''' Configures the shared specification window for a tank. It shows the tank model tab, drops
	''' the reservoir tab, hides the depth-type controls and then trims the tab set by license, cost
	''' mode and complexity level.
	''' </summary>
	Public Sub ArrangeForm()
        Dim TabStopWidth As Integer

		Call SetFormStyles(Me, 0)
		
		'Configure the Tank Form.  No need to configure the Transient and Sizing form as they are shared with the Junctions and the configuration will be done there
        TAB_TankModel.Visible = True
        ' The reservoir model tab is removed from the collection rather than hidden, so later code
        ' that compares SelectedTab with it can never match on a tank form.
        TAB_Specs.TabPages.Remove(TAB_ReservoirModel)

        LBL_ZeroDepthMessage.Visible = False
		TAB_PipeDepthAndLossCoefficiencts.Text = "Loss Coefficient&s"
        FRM_Elevation.Visible = True
        FRM_DepthType.Visible = False
        FRM_VariableTankDiagram.Visible = False
        CMB_PipeDepthUnits.Visible = False
        LBL_PipeDepthUnits.Visible = False

        ' Blue marks the first event/transient and green the second, the same pairing in both tab
        ' groups.
        TAB_Event_FirstEvent.Image = My.Resources.renvevia16_Flag_Blue
        TAB_Event_SecondEvent.Image = My.Resources.renvevia16_Flag_Green
        TAB_TransientData_FirstTransient.Image = My.Resources.renvevia16_Flag_Blue
        TAB_TransientData_SecondTransient.Image = My.Resources.renvevia16_Flag_Green


        If Not XTSEnabled Then
            TAB_Transient.TabVisible = False
        End If

        ' Without automated sizing, the sizing tab is kept only in full-cost mode, and there it
        ' becomes a two-choice cost report. The frame shrinks by 20 to close the gap left by the
        ' hidden third option. In any other mode the tab is removed.
        If Not IsAutomatedSizingUsedAny() Then
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False
                FRM_Sizing.Height = FRM_Sizing.Height - 20
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Specs.TabPages.Remove(TAB_Sizing)
            End If
        End If

        ' Sets one tab stop at 50 in the cost list so that the lines filled by FillJctCostInfo
        ' line up in columns.
        TabStopWidth = SetTabStopsInAFTListBox(LST_CostsInfo, {50})

        ' At complexity level 100 or above, the design and sizing features are hidden and the icon
        ' frame moves up to sit 7 pixels below the display frame.
        If ComplexityLevel >= 100 Then
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
            FRM_Design.Visible = False
            FRM_Icon.Top = FRM_Display.Top + FRM_Display.Height + 7
        End If

        TAB_Specs.SelectedTab = TAB_TankModel
    End Sub
    ''' <summary>
    ''' Writes the transient tab back into the tank. It either discards everything for a closed
    ''' finite reservoir with no maximum pressure, or reloads both datasets from the grids and then
    ''' copies the units, special condition and event settings.
    ''' </summary>
    Private Sub TransferTransientData()
        Dim MyTank As CJctTank
        Dim Idx As Integer

        If EXE_Mode Then On Error Resume Next

        ' With transients unlicensed, the tank's transient data is left exactly as it was.
        If XTSEnabled = False Then Exit Sub

        'Get the form's Junction
        MyTank = FormJctObj.JTank

        'If the junction is set for settings==0 and the grid is filled delete the data
        If OPT_ReservoirModel_FiniteClosed.Checked And Len(TXT_MaxPressure.Text) = 0 And CMB_TransientModel.AFTListSelectedValue = 3 And GridHasData(GRD_TransientData_FirstTransient, 1, 2, -1, False) Then
            ' Both datasets are cleared and the model is reset to 0. The early exit skips the grid
            ' reload and event copy below, so nothing typed on the tab is kept in this case.
            Call MyTank.ClearAllTransientData(0, False)
            Call MyTank.ClearAllTransientData(1, False)
            MyTank.TransientModel = 0
            Exit Sub
        End If

        ' Each dataset is cleared before it is refilled, so rows deleted from a grid do not
        ' survive in the tank. Index 0 always pairs with the first grid and checkbox, and index 1
        ' with the second.
        For Idx = 0 To 1
            Select Case Idx
                Case 0
                    Call MyTank.ClearAllTransientData(Idx, False)
                    With MyTank(Idx)
                        Call .TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
                    End With
                    ' CheckState is stored as its numeric value (0 unchecked, 1 checked, 2
                    ' indeterminate).
                    MyTank.RepeatTransient(Idx) = CHK_RepeatTransient_FirstTransient.CheckState
                Case 1
                    Call MyTank.ClearAllTransientData(Idx, False)
                    With MyTank(Idx)
                        Call .TransferDataFromGrid(GRD_TransientData_SecondTransient, 1, 1, 1, 0)
                    End With
                    MyTank.RepeatTransient(Idx) = CHK_RepeatTransient_SecondTransient.CheckState

            End Select

        Next

        'Get the special conditions
        MyTank.TransientSpecialCondition = GetOption(FRM_ApplyTransient, 0)

        'Get the transient units
        MyTank.PctDependentValues = GetOption(FRM_TransientData, 0)

        'Get the absolute time
        MyTank.AbsoluteTime = GetOption(FRM_Event, 0)

        ' Option 0 of the transient data frame means absolute values, so the dependent column of
        ' both datasets is tagged "None". Any other option tags it "Percent".
        If MyTank.PctDependentValues = 0 Then
            MyTank(0).YUnits(1) = "None"
            MyTank(1).YUnits(1) = "None"
        Else
            MyTank(0).YUnits(1) = "Percent"
            MyTank(1).YUnits(1) = "Percent"
        End If

        ' AbsoluteTime acts as an event count. At 0 no event fields are copied, at 1 only the
        ' first event is copied, and at 2 or more both are. For example, with AbsoluteTime = 1 the
        ' second event keeps whatever values the tank already held.
        For Idx = 0 To 1
            Select Case Idx
                Case 0
                    If MyTank.AbsoluteTime >= 1 Then
                        MyTank.EventParameter(Idx) = CMB_EventParameter_FirstEvent.AFTListSelectedValue
                        MyTank.EventOperator(Idx) = CMB_EventOperator_FirstEvent.AFTListSelectedValue()
                        ' An empty value box stores 0 with units "None" rather than failing the
                        ' conversion.
                        If Len(TXT_EventValue_FirstEvent.Text) > 0 Then
                            MyTank.EventValue(Idx) = CSingle(TXT_EventValue_FirstEvent.Text, False, False)
                            MyTank.EventValueUnits(Idx) = Trim(CMB_EventValueUnits_FirstEvent.Text)
                        Else
                            MyTank.EventValue(Idx) = 0.0
                            MyTank.EventValueUnits(Idx) = "None"
                        End If
                        ' Each location/object combo is copied only when something is selected, so
                        ' an empty combo leaves the tank's previous value in place.
                        If CMB_EventFirstLocation_FirstEvent.SelectedIndex >= 0 Then MyTank.EventFirstLocation(Idx) = CMB_EventFirstLocation_FirstEvent.AFTListSelectedValue
                        If CMB_EventFirstObject_FirstEvent.SelectedIndex >= 0 Then MyTank.EventFirstObject(Idx) = CMB_EventFirstObject_FirstEvent.AFTListSelectedValue
                        If CMB_EventSecondLocation_FirstEvent.SelectedIndex >= 0 Then MyTank.EventSecondLocation(Idx) = CMB_EventSecondLocation_FirstEvent.AFTListSelectedValue
                        If CMB_EventSecondObject_FirstEvent.SelectedIndex >= 0 Then MyTank.EventSecondObject(Idx) = CMB_EventSecondObject_FirstEvent.AFTListSelectedValue
                    End If
                Case 1
                    If MyTank.AbsoluteTime >= 2 Then
                        MyTank.EventParameter(Idx) = CMB_EventParameter_SecondEvent.AFTListSelectedValue
                        MyTank.EventOperator(Idx) = CMB_EventOperator_SecondEvent.AFTListSelectedValue()
                        If Len(TXT_EventValue_SecondEvent.Text) > 0 Then
                            MyTank.EventValue(Idx) = CSingle(TXT_EventValue_SecondEvent.Text, False, False)
                            MyTank.EventValueUnits(Idx) = Trim(CMB_EventValueUnits_SecondEvent.Text)
                        Else
                            MyTank.EventValue(Idx) = 0.0
                            MyTank.EventValueUnits(Idx) = "None"
                        End If
                        If CMB_EventFirstLocation_SecondEvent.SelectedIndex >= 0 Then MyTank.EventFirstLocation(Idx) = CMB_EventFirstLocation_SecondEvent.AFTListSelectedValue
                        If CMB_EventFirstObject_SecondEvent.SelectedIndex >= 0 Then MyTank.EventFirstObject(Idx) = CMB_EventFirstObject_SecondEvent.AFTListSelectedValue
                        If CMB_EventSecondLocation_SecondEvent.SelectedIndex >= 0 Then MyTank.EventSecondLocation(Idx) = CMB_EventSecondLocation_SecondEvent.AFTListSelectedValue
                        If CMB_EventSecondObject_SecondEvent.SelectedIndex >= 0 Then MyTank.EventSecondObject(Idx) = CMB_EventSecondObject_SecondEvent.AFTListSelectedValue
                    End If
            End Select
        Next

        ' In global edit mode, empty datasets do not reset anything, presumably so that one tank's
        ' blank grids do not overwrite the models of every edited junction.
        Select Case mvarFormUsage
            Case specwinUsageEnum.specwinUsageGlobalEdit
                'Do nothing.
            Case Else
                ' A special condition needs at least one dataset. If both are empty, it is reset
                ' to 0 before the model itself is reset below.
                If MyTank.TransientSpecialCondition > 0 Then
                    If MyTank(0).NumDataPoints = 0 And MyTank(1).NumDataPoints = 0 Then
                        MyTank.TransientSpecialCondition = 0
                    End If
                End If
                'If all the datasets are cleared then set the transient model back to zero
                If MyTank(0).NumDataPoints = 0 And MyTank(1).NumDataPoints = 0 Then
                    MyTank.TransientModel = 0
                End If

        End Select

        ' Releases the local reference only; the tank is still held by FormJctObj.
        MyTank = Nothing

    End Sub

    ''' <summary>
    ''' Opens the cost apply manager on junction slot 0. When editing an existing junction (index
    ''' above 0), slot 0 is first replaced with a fresh junction of the same type and filled from
    ''' the form's copy, so the manager edits that copy.
    ''' </summary>
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
        Dim cm As DialogResult
        Dim MyForm As CostApplyMgrForm

        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            'Fixes wrong cost associated with junction when multiple junctions have been added to a new model
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            ' Copy mode 9 is used both here and when copying back, so the same set of data goes
            ' out and comes in.
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If

        MyForm = New CostApplyMgrForm()
        MyForm.SetupForm(COMPDATA.objtypesEnum.objtypeJct, 0)

        cm = MyForm.ShowDialog(Me)
        ' Only OK copies slot 0 back into the form's junction and refreshes the cost list; Cancel
        ' leaves the form untouched.
        If cm = Windows.Forms.DialogResult.OK Then
            FormJctObj.CopyMeFrom(JctObj(0), 9)
            FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End If
        MyForm.Dispose()
    End Sub
    Private Sub GRD_TransientData_FirstTransient_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.BeforeEdit
        ' Column 0 of the transient grid cannot be edited; only data columns 1 and up accept
        ' input.
        If e.Col < 1 Then e.Cancel = True
    End Sub
    Private Sub GRD_TransientData_SecondTransient_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.BeforeEdit
        If e.Col < 1 Then e.Cancel = True
    End Sub
    ''' <summary>
    ''' Accepts an empty cell so that a value can be erased. Any other text must pass IsNumeric; if
    ''' it fails, a message is shown and the edit is cancelled, keeping the cell unchanged.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_FirstTransient.ValidateEdit

        Dim Msg As String

        With GRD_TransientData_FirstTransient

            'Bug if the value is empty don't need to validate.
            If Len(.EditText) = 0 Then
            ElseIf Not IsNumeric(.EditText) Then
                Msg = "Only real numbers are allowed."
                Msg = Msg & " Please enter a new value."
                MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub
            End If
            e.Cancel = False
        End With

    End Sub
    ''' <summary>
    ''' Same rule as the first transient grid, applied to the second.
    ''' </summary>
    Private Sub GRD_TransientData_SecondTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_SecondTransient.ValidateEdit

        Dim Msg As String

        With GRD_TransientData_SecondTransient

            'Bug if the value is empty don't need to validate.
            If Len(.EditText) = 0 Then
            ElseIf Not IsNumeric(.EditText) Then
                Msg = "Only real numbers are allowed."
                Msg = Msg & " Please enter a new value."
                MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub
            End If
            e.Cancel = False
        End With

    End Sub
    ''' <summary>
    ''' Shows the grid menu just below the clicked button. The add-time item is made visible here
    ''' because the same menu serves other grids where it may be hidden.
    ''' </summary>
    Private Sub BTN_EditTransGrid_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_FirstTransient.Click

        mAddTime.Visible = True
        ' The sender must be a Button because of the cast, which is why the picture handlers pass
        ' the button instead of themselves.
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)

    End Sub
    Private Sub BTN_EditTransGrid_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_SecondTransient.Click

        mAddTime.Visible = True
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)

    End Sub
    ''' <summary>
    ''' Index 0 graphs the first transient and index 1 the second, matching the dataset indices used
    ''' in TransferTransientData.
    ''' </summary>
    Private Sub BTN_ShowGraph_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_FirstTransient.Click
        UpdateTransGraph(0)
    End Sub
    Private Sub BTN_ShowGraph_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_SecondTransient.Click
        UpdateTransGraph(1)
    End Sub
    ''' <summary>
    ''' Clicking the icon behaves like clicking the edit button, and the menu is anchored under the
    ''' button rather than the picture.
    ''' </summary>
    Private Sub PIC_TransientButtonImage_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_TransientButtonImage_FirstTransient.Click
        Call BTN_EditTransGrid_FirstTransient_Click(BTN_EditTransGrid_FirstTransient, New System.EventArgs())
    End Sub
    Private Sub PIC_TransientButtonImage_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_TransientButtonImage_SecondTransient.Click
        Call BTN_EditTransGrid_SecondTransient_Click(BTN_EditTransGrid_SecondTransient, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Rebuilds the first event's dependent fields for the chosen parameter. The guard skips the
    ''' reload when the selection is cleared to -1.
    ''' </summary>
    Private Sub CMB_EventParameter_FirstEvent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_FirstEvent.SelectedIndexChanged
        With CMB_EventParameter_FirstEvent
            If .SelectedIndex >= 0 Then
                LoadFieldsforEvent(CMB_EventParameter_FirstEvent.AFTListSelectedValue, FRM_EventTab_FirstEvent, Me, 0)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same as the first event, but fills the second event's frame with index 1.
    ''' </summary>
    Private Sub CMB_EventParameter_SecondEvent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_SecondEvent.SelectedIndexChanged
        With CMB_EventParameter_SecondEvent
            If .SelectedIndex >= 0 Then
                LoadFieldsforEvent(CMB_EventParameter_SecondEvent.AFTListSelectedValue, FRM_EventTab_SecondEvent, Me, 1)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Only the frame of the clicked event tab is enabled; the other event's controls are disabled.
    ''' </summary>
    Private Sub TAB_Event_FirstEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event_FirstEvent.Click
        FRM_EventTab_FirstEvent.Enabled = True
        FRM_EventTab_SecondEvent.Enabled = False
    End Sub
    Private Sub TAB_Event_SecondEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event_SecondEvent.Click
        FRM_EventTab_FirstEvent.Enabled = False
        FRM_EventTab_SecondEvent.Enabled = True
    End Sub

    ''' <summary>
    ''' Same one-enabled-at-a-time rule for the two transient data frames.
    ''' </summary>
    Private Sub TAB_TransientData_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_TransientData_FirstTransient.Click
        FRM_TransientTab_FirstTransient.Enabled = True
        FRM_TransientTab_SecondTransient.Enabled = False
    End Sub
    Private Sub TAB_TransientData_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_TransientData_SecondTransient.Click
        FRM_TransientTab_FirstTransient.Enabled = False
        FRM_TransientTab_SecondTransient.Enabled = True
    End Sub

    ''' <summary>
    ''' The cost database list and button are enabled only when cost data is monetary. Every cost
    ''' option change then rechecks the sizing tab using the current sizing option index and that
    ''' index minus 1.
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
    End Sub

    ''' <summary>
    ''' Excluding cost always disables the cost controls, whatever the cost data type.
    ''' </summary>
    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
    End Sub


    Private Sub UpdateReservoirFormLayout(Optional ByVal GenericFormUpdate As Boolean = False)

        'Moved from ConfigReservoirForm when junction form optimization was initiated
        If CurrentJctIndex = 0 And Not GenericFormUpdate Then

        End If

    End Sub
    ''' <summary>
    ''' Sets control properties late-bound, so it works on any control type. Location is always set.
    ''' Visibility changes only when Visible is below 1, and then only 0 gives False, since a
    ''' negative number converts to True. Width and Height change only when above 0. Text changes
    ''' only when it differs from the "No Text" marker, so that exact text can never be assigned.
    ''' Each group has its own Try, so a control lacking one property still receives the others.
    ''' </summary>
    Private Sub SetControlAppearanceProperties(ByRef ControlObject As Object, ByVal X As Integer, ByVal Y As Integer, Optional ByVal Width As Integer = 0, Optional ByVal Height As Integer = 0, Optional ByVal Visible As Integer = 1, Optional ByVal Text As String = "No Text")

        Dim V, W, X1 As Exception

        If IsNothing(ControlObject.Location) Then Exit Sub

        With ControlObject
            .Location = New System.Drawing.Point(X, Y)
            Try
                If Visible < 1 Then .Visible = Visible
            Catch V
            End Try
            Try
                If Width > 0 Then .Width = Width
                If Height > 0 Then .Height = Height
            Catch W
            End Try
            Try
                If Text <> "No Text" Then .Text = Text
            Catch X1
            End Try
        End With


    End Sub

    ''' <summary>
    ''' Switching between absolute and relative time relabels the transient grid headers.
    ''' </summary>
    Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged
        LoadTransientGridHeaders()
    End Sub
    Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged
        LoadTransientGridHeaders()
    End Sub
    ''' <summary>
    ''' PreviousType records the last start-transient choice: 0 none, 1 single, 2 dual cyclic, 3
    ''' dual sequential. Coming from 0, the first event frame is rebuilt; coming from 0 or 1, the
    ''' second is rebuilt because single mode never filled it. For example, moving from 1 to 2
    ''' reloads only the second event, keeping the first event's entries.
    ''' </summary>
    Private Sub OPT_StartTransient_DualCyclic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualCyclic.CheckedChanged

        Const CurrentType As Integer = 2

        If Not PreviousType = CurrentType Then

            If PreviousType = 0 Then
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If

            If PreviousType <= 1 Then
                HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True

            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"

            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"

            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
            TAB_Event.Visible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If
        ' PreviousType is updated even when nothing was rebuilt. Highlighting is refreshed after
        ' every change while it is on.
        PreviousType = CurrentType
        If HighlightOn Then ToggleHighlightTwice()
    End Sub
    ''' <summary>
    ''' Same rebuild rules as dual cyclic, but records type 3. The tab labels and visibility are
    ''' identical; only the stored type differs.
    ''' </summary>
    Private Sub OPT_StartTransient_DualSequential_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualSequential.CheckedChanged
        Const CurrentType As Integer = 3

        If Not PreviousType = CurrentType Then
            'If we are going from no condition hide the event parameters and load the first event
            If PreviousType = 0 Then
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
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

            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
            TAB_Event.Visible = True
        End If
        PreviousType = CurrentType
        If HighlightOn Then ToggleHighlightTwice()
    End Sub
    ''' <summary>
    ''' Single mode rebuilds only the first event when coming from 0. It hides the second event and
    ''' transient tabs and relabels the first ones without "First". The second event's controls are
    ''' left as they were, and the dual handlers reload them when PreviousType is 1.
    ''' </summary>
    Private Sub OPT_StartTransient_Single_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Single.CheckedChanged

        Const CurrentType As Integer = 1

        If Not PreviousType = CurrentType Then
            'If we are going from no condition hide the event parameters and load only 1 event
            If PreviousType = 0 Then
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = False
            TAB_TransientData_SecondTransient.TabVisible = False
            TAB_TransientData_FirstTransient.Text = "Transient"
            TAB_Event_FirstEvent.Text = "Event"
            TAB_Event.Visible = True
        End If
        PreviousType = CurrentType
        If HighlightOn Then ToggleHighlightTwice()
    End Sub

End Class
