' Event handlers for a junction specification window. They cover the base-area choice, the
' loss-model constants grid, the loss multiplier grid, the graph axis limit, the tab indicators,
' the notes, the cancel action and the curve-fit constants dialog. Most edits are written straight
' into FormJctObj.SpecificJunctionType and then redrawn through JUNCTION.DisplaySpecWinCurveData.
' The row and column focus fields are set in BeforeEdit handlers and cleared in AfterEdit
' handlers. A timer flashes the constants button until ButtonFlash stops it or its flash count
' runs out.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class ScreenForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

#Region "UI HANDLERS"


    Private Sub CMB_BaseAreaType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_BaseAreaType.SelectedIndexChanged
        ' Errors are skipped only when EXE_Mode is True; otherwise an error propagates from the
        ' handler.
        If EXE_Mode = True Then On Error Resume Next

        With CMB_BaseAreaType
            ' With no selection, the units combo is cleared and the code falls through to the
            ' shared refresh steps at the end of the handler.
            If .SelectedIndex < 0 Then

                CMB_UserBaseAreaUnits.BindStart()

                TXT_UserBaseArea.Text = ""
            Else
                ' The case is chosen from the list's own value, not from SelectedIndex, so
                ' reordering the combo items does not change which branch runs.
                Select Case CMB_BaseAreaType.AFTListSelectedValue

                    ' These types need no user entry. The box and units are cleared and disabled,
                    ' and the full refresh runs here before an early exit, so the trailing steps
                    ' are not repeated.
                    Case 0, 1, 4, 5
                        CMB_UserBaseAreaUnits.BindStart()

                        TXT_UserBaseArea.Text = ""
                        CMB_UserBaseAreaUnits.Enabled = False
                        Call EnableTextBox(TXT_UserBaseArea, False, True, False)
                        CMB_UserBaseAreaUnits.BindEnd()
                        JUNCTION.SetBaseAreaOnSpecWindow(Me)
                        UpdateLossValue()
                        ToggleHighlightTwice()
                        Exit Sub

                    Case 2
                        CMB_UserBaseAreaUnits.Enabled = True

                        Call EnableTextBox(TXT_UserBaseArea, True, True, False)

                        Call UNITS.Load_Area_Units(CMB_UserBaseAreaUnits)

                        ' Pre-fills the user area from the flow area only when that box has text.
                        ' The units selection is copied by index, which assumes both combos were
                        ' loaded with the same area unit list.
                        If Len(TXT_FlowArea.Text) > 0 Then
                            TXT_UserBaseArea.Text = TXT_FlowArea.Text

                            CMB_UserBaseAreaUnits.SelectedIndex = CMB_FlowAreaUnits.SelectedIndex
                        End If

                        If TXT_UserBaseArea.Enabled = True And TXT_UserBaseArea.Visible = True Then
                            TXT_UserBaseArea.Focus()
                        End If
                    ' The diameter units list replaces the area list, and nothing is copied from
                    ' the flow area.
                    Case 3
                        CMB_UserBaseAreaUnits.Enabled = True

                        Call EnableTextBox(TXT_UserBaseArea, True, True, False)

                        Call UNITS.Load_Diameter_Units(CMB_UserBaseAreaUnits)

                        If TXT_UserBaseArea.Enabled = True And TXT_UserBaseArea.Visible = True Then
                            TXT_UserBaseArea.Focus()
                        End If

                    Case Else
                End Select
            End If

        End With
        ' Every path except the early exit above reaches these three refresh calls, including the
        ' no-selection path and unknown type values.
        CMB_UserBaseAreaUnits.BindEnd()
        JUNCTION.SetBaseAreaOnSpecWindow(Me)
        UpdateLossValue()
        ToggleHighlightTwice()

    End Sub

#Region "LOSS MODEL CONSTANTS EVENTS"


    Private Sub GRD_Constants_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.AfterEdit

        ' Clears the constants grid focus position once an edit ends.
        RowOnFocusConst = 0
        ColOnFocusConst = 0

        With GRD_Constants

            ' RowData holds a tag for each row that says what the row stores. Loss-constant rows
            ' carry tags at or above GridDataTypeLossConstants.
            Select Case .RowData(eventArgs.Row)

                Case GridDataType.gridDataTypeFlowParameter

                    ' Work is done only when the dropdown index actually changed, so reselecting
                    ' the same flow type keeps any units the user set.
                    If FormJctObj.SpecificJunctionType.FlowType <> .ComboIndex Then

                        FormJctObj.SpecificJunctionType.FlowType = .ComboIndex

                        Select Case FormJctObj.SpecificJunctionType.FlowType

                            Case FlowTypeEnum.TYPE_VOLFLOW

                                ' The units cell is assumed to be the row directly below the flow
                                ' parameter row in the same column. The preferred units for the
                                ' new flow type are written there.
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(mmVOLUME_FLOW_RATE)

                            Case FlowTypeEnum.TYPE_MASSFLOW

                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(mmMASS_FLOW_RATE)

                            Case FlowTypeEnum.TYPE_VELOCITY

                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(mmVELOCITY_GAGE_LENGTH)

                            Case FlowTypeEnum.TYPE_REYNOLDS

                                ' A Reynolds number has no units, so the literal "None" is stored
                                ' as the flow units.
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = "None"
                        End Select


                        FormJctObj.SpecificJunctionType.FlowUnits = .TextMatrix(eventArgs.Row + 1, eventArgs.Col)
                    End If

                    ' The curve data is redisplayed twice, with modes 2 and 3. Only this branch
                    ' requests mode 3.
                    JUNCTION.DisplaySpecWinCurveData(Me, FormJctObj, 2)

                    JUNCTION.DisplaySpecWinCurveData(Me, FormJctObj, 3)

                Case GridDataType.gridDataTypeFlowUnits

                    FormJctObj.SpecificJunctionType.FlowUnits = .Text

                    JUNCTION.DisplaySpecWinCurveData(Me, FormJctObj, 2)

                ' A change of pressure parameter stores nothing and triggers no redisplay.
                Case GridDataType.gridDataTypePressureParameter

                Case GridDataType.gridDataTypePressureUnits

                    FormJctObj.SpecificJunctionType.PressureUnits = .Text

                    JUNCTION.DisplaySpecWinCurveData(Me, FormJctObj, 2)


                Case Is >= GridDataType.GridDataTypeLossConstants
                    With FormJctObj.SpecificJunctionType

                        ' A missing or non-positive graph limit defaults to 50. Writing the text
                        ' box also fires TXT_MaxAxisValue_TextChanged, which parses the value back
                        ' into MaxGraphX and enables BTN_UpdateGraph.
                        If .MaxGraphX <= 0 Then .MaxGraphX = 50

                        If .MaxGraphX > 0 Then
                            TXT_MaxAxisValue.Text = ToSTR(.MaxGraphX)
                        End If

                    End With
                    ' The constant index is the row tag minus the base tag. For example, a tag of
                    ' GridDataTypeLossConstants + 2 stores the edited text into
                    ' CurveFitConstant(2).
                    FormJctObj.SpecificJunctionType.CurveFitConstant(.RowData(eventArgs.Row) - GridDataType.GridDataTypeLossConstants) = CSingle(.Text, False, False)

                    JUNCTION.DisplaySpecWinCurveData(Me, FormJctObj, 2)

            End Select

        End With ' GRD_CONSTANTS

    End Sub

    Private Sub GRD_Constants_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit
        ' Column 0 and rows whose tag is zero or less are read-only. The edit is cancelled and the
        ' focus position is cleared.
        If eventArgs.Col < 1 Or GRD_Constants.RowData(eventArgs.Row) <= 0 Then
            ColOnFocusConst = 0
            RowOnFocusConst = 0
            eventArgs.Cancel = True
            Exit Sub
        End If
        ' The combo list is cleared first, so constant rows and any column other than 1 edit as
        ' plain text instead of keeping a dropdown from an earlier cell.
        GRD_Constants.ComboList = ""
        If eventArgs.Col = 1 Then
            With GRD_Constants
                Select Case .RowData(eventArgs.Row)

                    Case GridDataType.gridDataTypeFlowParameter
                        .ComboList = GetGridPipeString(.RowData(eventArgs.Row), 0, False, False)

                    Case GridDataType.gridDataTypeFlowUnits

                        ' The current flow type is passed through a local and copied back after
                        ' the call, so any change the call makes to that argument is stored on the
                        ' junction type.
                        Dim Fparam As Object = .RowData(eventArgs.Row)
                        Dim FType As Object = FormJctObj.SpecificJunctionType.FlowType
                        Dim GridString As String = GetGridPipeString(Fparam, FType, False, False)
                        FormJctObj.SpecificJunctionType.FlowType = FType
                        .ComboList = GridString
                    Case GridDataType.gridDataTypePressureParameter
                        .ComboList = GetGridPipeString(.RowData(eventArgs.Row), 0, False, False)

                    Case GridDataType.gridDataTypePressureUnits

                        Dim Fparam As Object = .RowData(eventArgs.Row)
                        ' The pressure units row follows the same copy-back pattern, using
                        ' PressureType.
                        Dim FType As Object = FormJctObj.SpecificJunctionType.PressureType
                        Dim GridString As String = GetGridPipeString(Fparam, FType, False, False)
                        FormJctObj.SpecificJunctionType.PressureType = FType
                        .ComboList = GridString

                    Case Else

                End Select
            End With
        End If
    End Sub

    Private Sub BTN_EditLossGrid_Click(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditLossGrid.Click
        ' Opens the edit menu just below the button by using the button height as the vertical
        ' offset. The sender must be a Button, or the cast fails.
        mEditGrid.Show(Sender, 0, CType(Sender, Button).Height)

    End Sub

    Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click


        ' Clicking the image behaves exactly like clicking the edit button, with the button passed
        ' as the sender.
        BTN_EditLossGrid_Click(BTN_EditLossGrid, New System.EventArgs())

    End Sub
#End Region

#Region "Loss Multiplier Grid Events"

    Private Sub GRD_LossMultiplier_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.AfterEdit
        RowOnFocus = 0
        ColOnFocus = 0
    End Sub

    Private Sub GRD_LossMultiplier_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.BeforeEdit

        ' The first BeforeEdit records the cell and starts the editor. While the position is
        ' non-zero, a repeat BeforeEdit skips this until AfterEdit resets both fields to zero.
        If ColOnFocus = 0 And RowOnFocus = 0 Then

            ColOnFocus = eventArgs.Col

            RowOnFocus = eventArgs.Row

            GRD_LossMultiplier.EditCell()

        End If

    End Sub

    Private Sub GRD_LossMultiplier_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_LossMultiplier.KeyDownEdit


    End Sub

    Private Sub GRD_LossMultiplier_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_LossMultiplier.ValidateEdit

        Dim ErrMsg As String
        Dim BadMagnitude As Boolean

        Dim SSgrid As C1FlexGridClassic

        SSgrid = GRD_LossMultiplier

        ' An empty entry is accepted without any check.
        If Len(SSgrid.EditText) = 0 Then
            Exit Sub
        End If

        ' Non-numeric text is rejected with a message, and the editor stays open for a new value.
        If IsNumeric(SSgrid.EditText) = False Then
            ErrMsg = "Only real numbers are allowed."

            ErrMsg = ErrMsg & " Please enter a new value."
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation, AFTAppName)
            eventArgs.Cancel = True

            Exit Sub
        End If

        BadMagnitude = False
        ' The range checks work on a text box, so the edit text is copied into the hidden
        ' TXT_Check box first.
        TXT_Check.Text = SSgrid.EditText
        Select Case eventArgs.Col
            Case 1
                ' Column 1 takes diameters of zero or more. Columns 2 and 4 take multipliers of
                ' zero or more.
                Call CommonControls.CheckParameterMagnitude(TXT_Check, "Diameter", 0!, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0!, magnitudeValueTypeEnum.magnitudeNoMaximum, BadMagnitude, False)
            Case 2, 4
                Call CommonControls.CheckParameterMagnitude(TXT_Check, "Multiplier", 0!, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0!, magnitudeValueTypeEnum.magnitudeNoMaximum, BadMagnitude, False)
            Case 3
                ' Column 3 is range-checked only when the loss model option is 0 or 1. For any
                ' other option its value passes unchecked. The column header text is used as the
                ' name in the message.
                Select Case CommonControls.GetOption(FRM_LossModel, -1)
                    Case 0, 1 ' Energy Loss (ft-lbf/lb), Meters
                        Call CommonControls.CheckParameterMagnitude(TXT_Check, SSgrid.TextMatrix(0, 3), 0!, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0!, magnitudeValueTypeEnum.magnitudeNoMaximum, BadMagnitude, False)

                End Select

            Case 5
                ' Column 5 must be strictly greater than zero, so 0 is rejected here even though
                ' zero is accepted in the other columns.
                Call CommonControls.CheckParameterMagnitude(TXT_Check, SSgrid.TextMatrix(0, 5), 0!, magnitudeValueTypeEnum.magnitudeGreaterThan, 0!, magnitudeValueTypeEnum.magnitudeNoMaximum, BadMagnitude, False)

        End Select

        ' BadMagnitude is set by CheckParameterMagnitude. Cancelling rejects the value and keeps
        ' the cell in edit mode.
        If BadMagnitude = True Then
            eventArgs.Cancel = True
            Exit Sub
        Else
            eventArgs.Cancel = False
        End If


    End Sub

    Private Sub BTN_GetNominalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GetNominalID.Click
        Call GetNominalID(Me)
    End Sub

    Private Sub BTN_ScaleMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ScaleMultiplier.Click

        ' Scales the multiplier grid by diameter, passing columns 2 and 3.
        Call SpecWindowMultiplierScale(GRD_LossMultiplier, "diameter", 2, 3)

    End Sub
#End Region

#Region "GRD_Constants Grid Events"
    Private Sub GRD_Constants_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Constants.KeyDownEdit


    End Sub

    Private Sub GRD_Constants_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit
        Dim RowFld As Integer
        Dim ErrMsg As String
        Dim RowByTERM As Integer
        ' Rows above row 4 are not validated here, so their dropdown edits pass through unchanged.
        If eventArgs.Row < 4 Then Exit Sub
        With GRD_Constants
            ' An empty loss factor becomes "0" instead of being rejected.
            If Len(.EditText) = 0 Then
                .EditText = "0"
            ElseIf IsNumeric(.EditText) = False Then
                ErrMsg = "Only real numbers are allowed for loss factors."
                ErrMsg = ErrMsg & " Please enter a new loss factor."
                MsgBox(ErrMsg, MsgBoxStyle.Exclamation, AFTAppName)
                eventArgs.Cancel = True

                Exit Sub
            End If
            RowByTERM = .RowData(eventArgs.Row)

            RowFld = CInt(Int(RowByTERM / GridDataType.GridDataTypeLossConstants))
            eventArgs.Cancel = False

        End With

    End Sub

    Private Sub BTN_UpdateGraph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UpdateGraph.Click

        ' Takes the axis limit from the text box and redraws the whole curve display (mode 0).
        FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text, False, False)

        JUNCTION.DisplaySpecWinCurveData(Me, FormJctObj, 0)
    End Sub
#End Region

    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            ' Selection is cleared whenever an item is picked, so the list only displays entries
            ' and never holds a selection.
            If .AFTList.Count > 0 Then
                .SelectedIndex = -1
            End If
        End With
    End Sub


    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged

        ' DisableTabs runs on every tab change, before the early exit.
        DisableTabs(Me.TAB_Specs)

        ' While the workspace is still opening the window, pending messages are processed and the
        ' status and indicator updates are skipped.
        If FORMWorkspace.OpeningSpecWindow Then Application.DoEvents() : Exit Sub

        ' The status list is rebuilt only when its tab is the one selected.
        If TAB_Status.IsSelected Then Call UpdateStatusList()


        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()

    End Sub

    Private Sub CheckOptionalDataOnTab()

        With TAB_Optional


            .Text = Trim(TAB_Optional.Text)

            ' The check compares text, not numbers. For example, a design factor typed as "1.0"
            ' differs from "1" and shows icon 4, while exactly "1" clears the icon.
            If TXT_DesignFactorJct.Text <> "1" Then
                .ImageIndex = 4
            Else
                .ImageIndex = -1
            End If

        End With
    End Sub

    Private Sub TXT_MaxAxisValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxAxisValue.TextChanged
        ' Every keystroke stores the parsed value, but the graph is redrawn only when
        ' BTN_UpdateGraph is clicked.
        FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text, False, False)
        BTN_UpdateGraph.Enabled = True
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' The Cancelled flag is set before closing, so callers can tell a cancel from other ways
        ' of closing.
        Cancelled = True
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        ' Updates the notes tab indicator right after clearing, because the Leave handler only
        ' runs when focus leaves the box.
        JUNCTION.CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        JUNCTION.CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
#Region "LOSS MODEL CONSTANTS RELATED"
    Private Sub BTN_Constants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Click
        Dim Result As DialogResult

        Dim ConstantDialogForm As CurveFitConfigurationForm

        If EXE_Mode = True Then On Error Resume Next

        ' The custom list check is skipped while the form is still loading.
        If LoadFlag = False Then
            ChkCustomVal(Me.CMB_CustomList)

        End If

        ' Opening the dialog stops the button flashing and restores its normal color.
        ButtonFlash(False)
        ConstantDialogForm = New CurveFitConfigurationForm

        With ConstantDialogForm
            .ShowJctData(Me, False)

            Result = .ShowDialog(Me)

            Me.BringToFront()
            If Result <> DialogResult.OK Then
                With TempRawDataObj
                    ' On cancel, a temporary raw data object with index 0 and no data points is
                    ' discarded.
                    If .TempObjIndex = 0 And .NumDataPoints = 0 Then TempRawDataObj = Nothing
                End With

                ConstantDialogForm.Dispose()
                Exit Sub
            Else
                ' On OK, the dialog's data is copied back into this form before disposal. The loss
                ' controls are then rearranged, the curves redrawn and the graph tab shown.
                .XferJctDataFromForm(Me)
                .Dispose()

                JUNCTION.LossControlArrangement(Me, 1)

                Call JUNCTION.DisplaySpecWinCurveData(Me, FormJctObj, 0)
                TAB_Curve.SelectedTab = TAB_Curve_Graph
            End If
        End With

    End Sub

    Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick

        With BTN_Constants

            ' Ticks do nothing while the button is hidden, disabled or the form is loading. The
            ' timer keeps running in that state.
            If .Visible = True And .Enabled = True And LoadFlag = False Then
                If ButtonFlashCount < COMPDATA.GeneralPref.NumFlashes Then
                    If .BackColor = System.Drawing.SystemColors.Control Then
                        ' The count rises only when the flash color is applied. For example, with
                        ' NumFlashes = 3 and the 250 ms interval, ticks 1, 3 and 5 flash and ticks
                        ' 2 and 4 restore the color. Tick 6 finds the count at 3, then resets it,
                        ' stops the timer and restores the color, about 1.5 s in all.
                        ButtonFlashCount = ButtonFlashCount + 1

                        .BackColor = FlashColor
                    Else
                        .BackColor = SystemColors.Control
                    End If

                Else
                    ButtonFlashCount = 0


                    TIM_ButtonFlash.Enabled = False
                    .BackColor = System.Drawing.SystemColors.Control
                End If
            End If

        End With
    End Sub


    Private Sub ButtonFlash(ByRef State As Boolean)

        ' A preference of zero flashes turns flashing off entirely. The timer is neither started
        ' nor stopped, and the color is left as it is.
        If COMPDATA.GeneralPref.NumFlashes = 0 Then Exit Sub
        ButtonFlashCount = 0

        With TIM_ButtonFlash
            ' Flashing starts only when requested while the timer is idle. Any other call,
            ' including a repeat start while already flashing, stops the timer and restores the
            ' button color.
            If State = True And .Enabled = False Then
                .Interval = 250
                .Enabled = True

            Else

                .Enabled = False
                BTN_Constants.BackColor = System.Drawing.SystemColors.Control
            End If
        End With

    End Sub

#End Region
    Private Sub BTN_Constants_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Leave
        ' Moving focus away from the constants button stops its flashing.
        ButtonFlash(False)

    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        ' The help topics have no page of this window's own: the help file opens at its contents.
        HelpSource.AFTHelp(HelpSource.HelpEnum.CurrentHelpID).OpenHelpFile()
    End Sub

#End Region

End Class
