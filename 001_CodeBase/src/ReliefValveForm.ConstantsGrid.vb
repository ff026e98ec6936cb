' Event handlers for a relief valve junction's specification form. They load a saved custom
' junction into the form, edit the loss-constants grid, redraw the curve graph, open the curve-fit
' configuration dialog, and jump to another junction or pipe. Edits to the constants grid run in
' order. BeforeEdit builds the dropdown list for a cell, and ComboCloseUp stores the chosen item
' in NewGridComboIndex. ValidateEdit checks the typed value, and AfterEdit reads
' NewGridComboIndex, writes the value into FormJctObj.SpecificJunctionType and refreshes the curve
' display. LoadFlag, TempRawDataObj and the JumpToJctIndex/JumpToPipeIndex pair are state shared
' by several handlers.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Class ReliefValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

    ' ParameterData.PreferredUnits entries of the flow and pressure parameters of the curve
    ' grid: head, pressure loss and backpressure (absolute pressure).
    Private Enum FlowParameterEnum
        PARAM_VELOCITY = VELOCITY_UNITS
        PARAM_VOLFLOW = VOLFLOWRATE_UNITS
        PARAM_MASSFLOW = MASSFLOWRATE_UNITS
    End Enum

    ''' <summary>
    ''' PARAM_BACKPRESSURE is picked over PARAM_PRESSURE only while CHK_ConstantBackpressure is
    ''' checked, giving absolute rather than pressure-difference units.
    ''' </summary>
    Private Enum PressureParameterEnum
        PARAM_HGL = LENGTH_UNITS
        PARAM_BACKPRESSURE = PRESSURE_UNITS
        PARAM_PRESSURE = PRESSURE_DIFF_UNITS
    End Enum

    ' Entries of JReliefValve.TransientData.
    Private Enum TransientCurveTypeEnum
        Opening = 0
        Closing = 1
    End Enum

    ' Settings of ListSelect for the constraint select buttons.
    Private Enum SelectionObjectEnum
        All = -1
        NoneSelection = 0
        Invert = 1
    End Enum

    'Variables used if user jumps to a new junction

    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        ' Copies custom junction CustomIndex into FormJctObj, along with its first raw data set if
        ' it has one, and then reloads the form controls from FormJctObj through
        ' Load_ReliefValveData.
        Dim StartPos As Integer
        Dim TempData As String

        ' In EXE_Mode a failing statement is skipped rather than stopping the load, so later steps
        ' can run on partly copied data.
        If EXE_Mode Then On Error Resume Next

        ' LoadFlag stays True until the load finishes; BTN_Constants_Click reads it and skips
        ' ChkCustomVal while it is set.
        LoadFlag = True
        With CustomJctObj(CustomIndex)

            ' SetUpCustomData(0) is paired with UnloadCustomData below; the custom object's data
            ' is read only between these two calls.
            .SetUpCustomData(0)
            FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
            FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName
            TransferOptimizationData()

            If CustomJctObj(CustomIndex).IsThereRawData Then

                ' Any earlier raw data set is dropped and rebuilt from the custom object, so its
                ' file name and RefKey are set to "None" instead of a file reference.
                TempRawDataObj = Nothing
                TempRawDataObj = New CRawDataSet
                FormJctObj.RawDataFileName = "None"

                ' Only RawDataSet(1) is copied: it is serialized with BuildDataSetData and parsed
                ' back into the new object, starting at position 1 of the string.
                TempData = CustomJctObj(CustomIndex).RawDataSet(1).BuildDataSetData
                StartPos = 1
                TempRawDataObj.ParseDataSetData(TempData, StartPos)
                TempRawDataObj.RefKey = "None"
            End If

            CustomJctObj(CustomIndex).UnloadCustomData()

        End With
        ' Runs after UnloadCustomData, so the controls are filled from FormJctObj alone.
        Load_ReliefValveData()

        LoadFlag = False
        ' Highlighting is redone only when HighlightOn is set, after LoadFlag has been cleared.
        If HighlightOn Then
            ToggleHighlightTwice()
        End If
    End Sub
    Private Sub CHK_ElevationSame_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ElevationSame.CheckStateChanged

        ' Checked means the outlet elevation equals the inlet one: the box is disabled, greyed to
        ' the form colour and blanked. Unchecked re-enables it and seeds it with the inlet
        ' elevation text.
        Select Case CHK_ElevationSame.CheckState

            Case System.Windows.Forms.CheckState.Checked
                TXT_ElevationOut.Enabled = False
                TXT_ElevationOut.Cursor = Cursor
                TXT_ElevationOut.BackColor = Me.BackColor
                TXT_ElevationOut.Text = ""

            Case System.Windows.Forms.CheckState.Unchecked
                TXT_ElevationOut.Enabled = True
                TXT_ElevationOut.Cursor = System.Windows.Forms.Cursors.IBeam
                TXT_ElevationOut.BackColor = TXT_Elevation.BackColor
                TXT_ElevationOut.Text = TXT_Elevation.Text

                With TXT_ElevationOut
                    ' Focus is requested only on an enabled, visible box, since focus cannot move
                    ' to a hidden or disabled control.
                    If .Enabled And .Visible Then
                        .Focus()
                    End If
                End With

        End Select
    End Sub

    ''' <summary>
    ''' Writes a finished grid edit into the junction, choosing the action by the row's RowData
    ''' code, and then refreshes the curve display.
    ''' </summary>
    Private Sub GRD_Constants_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.AfterEdit
        ' If ctl type set value
        RowOnFocusConst = 0
        ColOnFocusConst = 0
        With GRD_Constants
            Select Case .RowData(eventArgs.Row)
                Case GridDataType.gridDataTypeFlowParameter
                    'Check ctl type and change variable type
                    If FormJctObj.SpecificJunctionType.FlowType <> NewGridComboIndex Then
                        FormJctObj.SpecificJunctionType.FlowType = NewGridComboIndex
                        Select Case FormJctObj.SpecificJunctionType.FlowType
                            Case FlowTypeEnum.TYPE_VOLFLOW
                                ' The units cell for a parameter sits in the row directly below
                                ' it, so Row + 1 is written.
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(FlowParameterEnum.PARAM_VOLFLOW)
                            Case FlowTypeEnum.TYPE_MASSFLOW
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(FlowParameterEnum.PARAM_MASSFLOW)
                            Case FlowTypeEnum.TYPE_VELOCITY
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(FlowParameterEnum.PARAM_VELOCITY)
                            Case FlowTypeEnum.TYPE_REYNOLDS
                                ' A Reynolds number has no units, so the text "None" is stored as
                                ' its units.
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = "None"
                        End Select
                        ' The units are read back from the cell just written, keeping the grid and
                        ' the junction in step.
                        FormJctObj.SpecificJunctionType.FlowUnits = .TextMatrix(eventArgs.Row + 1, eventArgs.Col)
                    End If
                    'Refresh DP display on both subtabs
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
                    DisplaySpecWinCurveData(Me, FormJctObj, 3)

                Case GridDataType.gridDataTypeFlowUnits
                    FormJctObj.SpecificJunctionType.FlowUnits = .Text
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)

                Case GridDataType.gridDataTypePressureParameter
                    If FormJctObj.SpecificJunctionType.PressureType <> NewGridComboIndex Then
                        FormJctObj.SpecificJunctionType.PressureType = NewGridComboIndex
                        Select Case FormJctObj.SpecificJunctionType.PressureType
                            Case PressureTypeEnum.TYPE_HGL
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(PressureParameterEnum.PARAM_HGL)
                            Case PressureTypeEnum.TYPE_PRESSURE
                                ' Which units follow a change to pressure depends on the
                                ' constant-backpressure box, matching the dropdown that BeforeEdit
                                ' built for that row.
                                If CHK_ConstantBackpressure.Checked Then
                                    .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(PressureParameterEnum.PARAM_BACKPRESSURE)
                                Else
                                    .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(PressureParameterEnum.PARAM_PRESSURE)
                                End If
                        End Select
                        FormJctObj.SpecificJunctionType.PressureUnits = .TextMatrix(eventArgs.Row + 1, eventArgs.Col)
                    End If
                    'Refresh DP display on both subtabs
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
                    DisplaySpecWinCurveData(Me, FormJctObj, 3)

                Case GridDataType.gridDataTypePressureUnits
                    FormJctObj.SpecificJunctionType.PressureUnits = .Text
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)

                ' Every RowData at or above GridDataTypeLossConstants is a curve-fit constant, and
                ' the offset is its index. For example, RowData = GridDataTypeLossConstants + 2
                ' stores into CurveFitConstant(2).
                Case Is >= GridDataType.GridDataTypeLossConstants
                    ' A graph limit of zero or less is replaced by 50, so the check below always
                    ' passes and the axis box always shows a positive limit.
                    If FormJctObj.SpecificJunctionType.MaxGraphX <= 0 Then

                        FormJctObj.SpecificJunctionType.MaxGraphX = 50
                    End If
                    If FormJctObj.SpecificJunctionType.MaxGraphX > 0 Then
                        TXT_MaxAxisValue.Text = CommonStrings.ToSTR(FormJctObj.SpecificJunctionType.MaxGraphX)
                    End If
                    FormJctObj.SpecificJunctionType.CurveFitConstant(.RowData(eventArgs.Row) - GridDataType.GridDataTypeLossConstants) = CommonNumbers.CSingle(.Text)
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Only cells in column 1 or higher on rows with a positive RowData can be edited. Column 0 and
    ''' rows whose code is zero or less are cancelled.
    ''' </summary>
    Private Sub GRD_Constants_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit

        'restrict editing column
        If (eventArgs.Col < 1) Or (GRD_Constants.RowData(eventArgs.Row) <= 0) Then
            ColOnFocusConst = 0
            RowOnFocusConst = 0
            eventArgs.Cancel = True

        Else
            ' The combo list is cleared first, so constant cells edit as plain text and only the
            ' four parameter and unit rows get a dropdown.
            GRD_Constants.ComboList = ""

            If eventArgs.Col = 1 Then 'Cell contains dropdown combo
                With GRD_Constants
                    Select Case .RowData(eventArgs.Row)
                        Case GridDataType.gridDataTypeFlowParameter
                            .ComboList = GetGridPipeString(.RowData(eventArgs.Row), 0, False, False)
                        Case GridDataType.gridDataTypeFlowUnits
                            ' For unit rows the current flow or pressure type is passed, so the
                            ' list offers units for that type; the last argument follows the
                            ' constant-backpressure box.
                            .ComboList = GetGridPipeString(.RowData(eventArgs.Row), FormJctObj.SpecificJunctionType.FlowType, False, False)
                        Case GridDataType.gridDataTypePressureParameter
                            If CHK_ConstantBackpressure.Checked Then
                                .ComboList = GetGridPipeString(.RowData(eventArgs.Row), 0, False, True)
                            Else
                                .ComboList = GetGridPipeString(.RowData(eventArgs.Row), 0, False, False)
                            End If
                        Case GridDataType.gridDataTypePressureUnits
                            If CHK_ConstantBackpressure.Checked Then
                                .ComboList = GetGridPipeString(.RowData(eventArgs.Row), FormJctObj.SpecificJunctionType.PressureType, False, True)
                            Else
                                .ComboList = GetGridPipeString(.RowData(eventArgs.Row), FormJctObj.SpecificJunctionType.PressureType, False, False)
                            End If
                    End Select
                End With
            End If
        End If
    End Sub
    Private Sub GRD_Constants_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.ComboCloseUp
        ' Saves the picked index for AfterEdit, which compares it with the stored flow or pressure
        ' type.
        NewGridComboIndex = GRD_Constants.ComboIndex
    End Sub
    Private Sub GRD_Constants_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Constants.KeyDownEdit
    End Sub

    ''' <summary>
    ''' Checks a typed curve-fit constant before the grid accepts it. The first four rows pass
    ''' through without checks.
    ''' </summary>
    Private Sub GRD_Constants_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit
        Dim TempInt As Integer
        Dim GridIndex As Integer
        Dim ErrorMessage As String

        If eventArgs.Row < 4 Then
            'do nothing
        Else
            With GRD_Constants

                ' An emptied cell becomes "0", so clearing a constant sets it to zero instead of
                ' raising an error.
                If Len(.EditText) = 0 Then
                    .EditText = "0"
                Else
                    If Not IsNumeric(.EditText) Then
                        ErrorMessage = "Only real numbers are allowed for constants."
                        ErrorMessage = ErrorMessage & " Please enter a new constant."
                        MsgBox(ErrorMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                        ' Cancelling keeps the editor open with the bad text so the user can
                        ' correct it.
                        eventArgs.Cancel = True
                        GoTo ExitSub
                    End If
                End If

                GridIndex = .RowData(eventArgs.Row)

                'calculate column # that edit is occuring in
                TempInt = Int(GridIndex / 100)

                eventArgs.Cancel = False
            End With
        End If
ExitSub:
    End Sub
    Private Sub BTN_UpdateGraph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UpdateGraph.Click
        ' Non-numeric axis text is ignored and the old limit stays, but the graph is still
        ' redrawn.
        If IsNumeric(TXT_MaxAxisValue.Text) Then FormJctObj.SpecificJunctionType.MaxGraphX = CommonNumbers.CSingle(TXT_MaxAxisValue.Text)
        DisplaySpecWinCurveData(Me, FormJctObj, 0)
    End Sub

    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged
        ' While the spec window is still opening, only pending events are processed. Later tab
        ' changes refresh the status list (if that tab is selected) and the optional-data and
        ' design-alert tab markers.
        DisableTabs(TAB_Specs)
        If FORMWorkspace.OpeningSpecWindow Then
            Application.DoEvents()
        Else
            If TAB_Status.IsSelected Then
                UpdateStatusList()
            End If
            CheckOptionalDataOnTab()
            CheckDesignAlertsOnTab()
        End If
    End Sub
    Private Sub TXT_MaxAxisValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxAxisValue.TextChanged
        ' Empty text is passed on as well as numeric text; any change enables Update Graph, even
        ' when the text is not numeric.
        If IsNumeric(TXT_MaxAxisValue.Text) Or Len(TXT_MaxAxisValue.Text) = 0 Then FormJctObj.SpecificJunctionType.MaxGraphX = CommonNumbers.CSingle(TXT_MaxAxisValue.Text)
        BTN_UpdateGraph.Enabled = True
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' Cancelled is set before closing, so code reading it after the dialog can tell cancel
        ' apart from OK.
        Cancelled = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        ' Re-checks the notes tab marker against the now empty notes text.
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    ''' <summary>
    ''' Opens the curve-fit configuration dialog, and on OK copies its data back and redraws the
    ''' loss curve.
    ''' </summary>
    Private Sub BTN_Constants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Click

        Dim UserClickedOK As DialogResult
        Dim CurveConfigFrm As CurveFitConfigurationForm

        If EXE_Mode Then On Error Resume Next
        ' The custom-list check is skipped while LoadDataFromCustomObj is filling the form.
        If Not LoadFlag Then
            ChkCustomVal(Me.CMB_CustomList)
        End If

        ButtonFlash(False)

        CurveConfigFrm = New CurveFitConfigurationForm
        'Set up config frm
        If OPT_Loss_CvVariable.Checked Then
            CurveConfigFrm.ShowReliefValveData(Me)

        ElseIf OPT_Loss_KvVariable.Checked Then
            CurveConfigFrm.ShowReliefValveData(Me)

        Else
            CurveConfigFrm.ShowJctData(Me, False)

        End If

        'show config form
        UserClickedOK = CurveConfigFrm.ShowDialog(Me) 'Set Ok if they click OK
        ' On anything but OK, a raw data object that holds no points and has TempObjIndex 0 is
        ' discarded, so an empty placeholder is not kept; the dialog is disposed on both paths.
        If UserClickedOK <> DialogResult.OK Then
            With TempRawDataObj
                If .TempObjIndex = 0 And .NumDataPoints = 0 Then
                    TempRawDataObj = Nothing
                End If
            End With
            CurveConfigFrm.Dispose()
            Exit Sub
        End If

        'add curve data to junction
        CurveConfigFrm.XferJctDataFromForm(Me)
        CurveConfigFrm.Dispose()

        'update junction curve function
        LossControlArrangement(Me, 1)
        DisplaySpecWinCurveData(Me, FormJctObj, 0)

        'Display graph
        TAB_Curve.SelectedTab = TAB_Curve_Graph


    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(592)
    End Sub
    ''' <summary>
    ''' Moves the form to another junction or pipe. Targets come either from the Find dialog or from
    ''' JumpToJctIndex/JumpToPipeIndex already set before the call.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        Dim JumpFrm As New FindFrm
        Dim TempInt As Integer

        If EXE_Mode Then On Error Resume Next

        ' The current junction must unload; if it cannot, the jump stops and any pending targets
        ' are cleared.
        If Not UnloadJctData() Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            Exit Sub
        End If

        TempInt = CurrentJctIndex
        ' The dialog is shown only when no target is pending; otherwise the pending target is
        ' copied into JumpFrm without showing it.
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            JumpFrm.ShowJump(Me)
            JumpFrm.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            JumpFrm.JumpToPipeIndex = JumpToPipeIndex
            JumpFrm.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            JumpFrm.JumpToPipeIndex = 0
            JumpFrm.JumpToJctIndex = JumpToJctIndex
        End If

        ' A cancelled dialog or a jump to the current junction leaves the form on the same
        ' junction and clears the targets.
        If JumpFrm.DialogResult = System.Windows.Forms.DialogResult.Cancel Or JumpFrm.JumpToJctIndex = TempInt Then
            Me.BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
            JumpFrm.Dispose()
            Exit Sub
        ElseIf JumpFrm.JumpToJctIndex > 0 Then

            ' A junction of the same type is reloaded into this same form. A different type closes
            ' the form with OK and leaves the target in JumpToJctIndex/JumpToPipeIndex for the
            ' caller.
            If JctObj(JumpFrm.JumpToJctIndex).JctType = JctObj(TempInt).JctType Then
                SetFormObj()
                TempRawDataObj = Nothing
                CurrentJctIndex = JumpFrm.JumpToJctIndex
                FORMInput.JumpToJctIndex = CurrentJctIndex
                SelectObjectGraphics(CurrentJctIndex, False)
                New_JctLoad()
                JumpToPipeIndex = 0
                JumpToJctIndex = 0
            Else
                JumpToJctIndex = JumpFrm.JumpToJctIndex
                JumpToPipeIndex = JumpFrm.JumpToPipeIndex
                FORMInput.JumpToJctIndex = JumpToJctIndex
                SelectObjectGraphics(JumpToJctIndex, False)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            JumpToJctIndex = JumpFrm.JumpToJctIndex
            JumpToPipeIndex = JumpFrm.JumpToPipeIndex
            FORMInput.JumpToPipeIndex = JumpToPipeIndex
            ' Pipes are passed to SelectObjectGraphics as a negative index and junctions as a
            ' positive one.
            SelectObjectGraphics(-JumpToPipeIndex, False)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
        JumpFrm.Dispose()

    End Sub
    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub
    ''' <summary>
    ''' The form closes with OK only when UnloadJctData succeeds; otherwise it stays open.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        If EXE_Mode Then On Error Resume Next

        If Not UnloadJctData() Then
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
