' Handles the editing and control events of the valve specification form. One context-menu handler
' picks the grid that belongs to the active tab and sends paste, clear, import, copy, time-offset
' or curve-generator commands to it. After a curve dialog returns OK, its results are copied into
' the junction's valve data and written back into the grids row by row. The constants grid runs in
' three steps: BeforeEdit builds the drop-down lists, ValidateEdit forces numeric coefficients,
' and AfterEdit stores the value in the junction and redraws the curve. The other handlers keep
' related controls in step and clear the row/column focus fields.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform, JUNCTION.iSpecWinOptimization

#Region " Forms Level Event procedures"

    ''' <summary>
    ''' Shared by every grid on the specification tabs; the target grid depends only on which tab is
    ''' selected, so the same menu item acts on a different grid per tab.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Dim locGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim Cnt As Integer
        Dim X As Integer

        Dim LocPctClass As CRawDataSet
        Dim LocClass1 As CRawDataSet
        Dim LocClass2 As CRawDataSet

        ' The wait cursor set here is reset both on the early exit for unsupported tabs and after
        ' the Select Case.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        If TAB_Specs.SelectedTab Is TAB_LossModel Then

            locGrid = GRD_LossMultiplier

        ElseIf TAB_Specs.SelectedTab Is TAB_Optional Then

            locGrid = GRD_PctOpen

        ElseIf TAB_Specs.SelectedTab Is TAB_Transient Then

            ' The transient tab holds two grids and only one is visible at a time, so visibility
            ' decides which one receives the command.
            If GRD_TransientData_FirstTransient.Visible Then
                locGrid = GRD_TransientData_FirstTransient
            Else
                locGrid = GRD_TransientData_SecondTransient
            End If
        Else 'not first or second tab, thus pass back
            ' Tabs other than the three listed have no editable grid, so the menu closes and the
            ' cursor goes back to default before leaving.
            mEditGrid.Hide()
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        mEditGrid.Hide()
        ' Items are matched by lower-cased control name, so a menu item whose name matches none of
        ' these cases does nothing beyond hiding the menu.
        Select Case e.ClickedItem.Name.ToLower
            Case mPaste.Name.ToLower
                Call SpecWindowPasteMultipliers(locGrid)
            Case mClear.Name.ToLower
                locGrid.Clear(,)
            Case mImport.Name.ToLower
                Call SpecWindowImportMultipliers(locGrid)
            Case mCopy.Name.ToLower
                Call SpecWindowCopyMultipliers(locGrid, False, False)
            Case mAddTime.Name.ToLower
                Call SpecWindowAddTimeOffset(locGrid, Me)
            Case mCvVsTime.Name.ToLower
                Dim loccVTCurve As New CalcCvVsTime

                ' The open-percent transfer runs before OpenPctInfo is read below, so the dialog
                ' is set up from whatever that call leaves in the valve object.
                Call TransferOpenPctData()

                ' The first argument to SetUpFormBeforeLoad is 7 when the Kv-constant loss option
                ' is checked and 0 otherwise; both curve-generator items use the same rule.
                If OPT_Loss_KvConstant.Checked Then
                    Cnt = 7
                Else
                    Cnt = 0
                End If

                ' Existing open-percent data goes to the dialog only when it has points; an empty
                ' set sends Nothing instead. LocClass1 is assigned back to OpenPctInfo after the
                ' call, so any object the call leaves in that variable is kept.
                If FormJctObj.JValve.OpenPctInfo.NumDataPoints <> 0 Then

                    With FormJctObj.JValve
                        LocClass1 = .OpenPctInfo
                        Call loccVTCurve.SetUpFormBeforeLoad(Cnt, LocClass1, True, CalcCvVsTime.cvtimeTypeEnum.cvtimeBoth)
                        .OpenPctInfo = LocClass1
                    End With

                Else
                    Call loccVTCurve.SetUpFormBeforeLoad(Cnt, Nothing, True, CalcCvVsTime.cvtimeTypeEnum.cvtimeBoth)

                End If

                loccVTCurve.ShowDialog()

                If (loccVTCurve.DialogResult = System.Windows.Forms.DialogResult.OK) Then 'user clicked on OK

                    ' The generated open-percent curve is copied only when the valve had no
                    ' open-percent points before; existing open-percent data is left as it was and
                    ' only the transient data is replaced.
                    If FormJctObj.JValve.OpenPctInfo.NumDataPoints = 0 Then

                        FormJctObj.JValve.OpenPctInfo.CopyMeFrom(loccVTCurve.LocalPctOpen)

                        ' The grid is cleared, given headers, and sized to NumDataPoints. Rows 1
                        ' through NumDataPoints then get X in column 1 and Y in column 2. For
                        ' example, 4 points fill rows 1–4.
                        GRD_PctOpen.Clear()
                        LoadPctOpenGridHeaders()

                        With FormJctObj.JValve.OpenPctInfo
                            CommonControls.ResetMaxGridRowsOnDataLoad(GRD_PctOpen, .NumDataPoints)

                            'fill in the grid with all the info
                            For X = 1 To .NumDataPoints

                                GRD_PctOpen.set_TextMatrix(X, 1, ToSTR(.XValue(X)))

                                ' A Y value at or below the threshold from
                                ' GetSpecialOutputFlags(0, True) is shown as an empty cell rather
                                ' than a number; the same test is used for every grid filled in
                                ' this handler.
                                If .YValue(X, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_PctOpen.set_TextMatrix(X, 2, ToSTR(.YValue(X, 1)))

                                Else
                                    GRD_PctOpen.set_TextMatrix(X, 2, "")
                                End If
                            Next X
                        End With
                    End If

                    ' The transient set that receives the Cv-vs-time result follows the visible
                    ' grid: index 0 for the first transient grid, index 1 for the second.
                    If GRD_TransientData_FirstTransient.Visible Then
                        LocClass1 = FormJctObj.JValve(0)

                        LocClass1.CopyMeFrom(loccVTCurve.LocalCvVsTime)
                        LoadTransientGridHeaders()


                        With LocClass1

                            ' The transient grid is resized to the new point count and overwritten
                            ' row by row with the same X/Y blanking rule as the open-percent grid.
                            CommonControls.ResetMaxGridRowsOnDataLoad(GRD_TransientData_FirstTransient, .NumDataPoints)

                            'fill in the grid with all the info

                            For X = 1 To .NumDataPoints

                                GRD_TransientData_FirstTransient.set_TextMatrix(X, 1, ToSTR(.XValue(X)))

                                If .YValue(X, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_TransientData_FirstTransient.set_TextMatrix(X, 2, ToSTR(.YValue(X, 1)))

                                Else
                                    GRD_TransientData_FirstTransient.set_TextMatrix(X, 2, "")
                                End If
                            Next X
                        End With


                    Else
                        LocClass2 = FormJctObj.JValve(1)

                        LocClass2.CopyMeFrom(loccVTCurve.LocalCvVsTime)
                        LoadTransientGridHeaders()

                        With LocClass2

                            CommonControls.ResetMaxGridRowsOnDataLoad(GRD_TransientData_SecondTransient, .NumDataPoints)

                            'fill in the grid with all the info

                            For X = 1 To .NumDataPoints

                                GRD_TransientData_SecondTransient.set_TextMatrix(X, 1, ToSTR(.XValue(X)))

                                If .YValue(X, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_TransientData_SecondTransient.set_TextMatrix(X, 2, ToSTR(.YValue(X, 1)))

                                Else
                                    GRD_TransientData_SecondTransient.set_TextMatrix(X, 2, "")
                                End If
                            Next X
                        End With


                    End If


                End If

                ' The dialog is disposed whether the user pressed OK or not.
                loccVTCurve.Dispose()

            ' Unlike the Cv-vs-time item, this one always opens the dialog with no starting data,
            ' and on OK it replaces the open-percent data whether or not points already existed.
            ' Transient data is not touched.
            Case mCvVsOpenPct.Name.ToLower
                Dim loccVTCurve As New CalcCvVsTime

                If OPT_Loss_KvConstant.Checked Then
                    Cnt = 7
                Else
                    Cnt = 0
                End If

                Call loccVTCurve.SetUpFormBeforeLoad(Cnt, Nothing, True, CalcCvVsTime.cvtimeTypeEnum.cvtimeBoth)
                loccVTCurve.ShowDialog()


                If (loccVTCurve.DialogResult = System.Windows.Forms.DialogResult.OK) Then 'user clicked on OK

                    FormJctObj.JValve.OpenPctInfo.CopyMeFrom(loccVTCurve.LocalPctOpen)

                    GRD_PctOpen.Clear()
                    LoadPctOpenGridHeaders()

                    LocPctClass = FormJctObj.JValve.OpenPctInfo
                    With LocPctClass
                        CommonControls.ResetMaxGridRowsOnDataLoad(GRD_PctOpen, .NumDataPoints)

                        'fill in the grid with all the info

                        For X = 1 To .NumDataPoints

                            GRD_PctOpen.set_TextMatrix(X, 1, ToSTR(.XValue(X)))

                            If .YValue(X, 1) > GetSpecialOutputFlags(0, True) Then
                                GRD_PctOpen.set_TextMatrix(X, 2, ToSTR(.YValue(X, 1)))

                            Else
                                GRD_PctOpen.set_TextMatrix(X, 2, "")
                            End If
                        Next X
                    End With

                End If

                loccVTCurve.Dispose()

        End Select

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' 
    Private Sub BTN_UpdateGraph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UpdateGraph.Click
        ' A non-numeric axis entry leaves MaxGraphX unchanged, but the graph is redrawn either
        ' way.
        If IsNumeric(TXT_MaxAxisValue.Text) Then FormJctObj.SpecificJunctionType.MaxGraphX = CommonNumbers.CSingle(TXT_MaxAxisValue.Text)
        DisplaySpecWinCurveData(Me, FormJctObj)
    End Sub

    Private Sub CHK_ElevationSame_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ElevationSame.CheckStateChanged
        ' Only Checked and Unchecked are handled; an indeterminate state leaves the outlet
        ' elevation box as it is.
        Select Case CHK_ElevationSame.CheckState
            Case System.Windows.Forms.CheckState.Checked
                With TXT_ElevationOut
                    .Enabled = False
                    .Cursor = Me.Cursor
                    .BackColor = Me.BackColor
                    .Text = ""
                End With
            Case System.Windows.Forms.CheckState.Unchecked
                With TXT_ElevationOut

                    ' Unchecking enables the outlet box with the inlet elevation as its starting
                    ' text and moves focus there if it can take focus.
                    .Enabled = True
                    .Cursor = System.Windows.Forms.Cursors.IBeam
                    .BackColor = TXT_Elevation.BackColor
                    .Text = TXT_Elevation.Text
                    If .Enabled And .Visible Then .Focus()
                End With
        End Select

    End Sub


    Private Sub CMB_BaseAreaType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_BaseAreaType.SelectedIndexChanged

        ' In EXE_Mode, runtime errors in the rest of this handler are skipped instead of raised.
        If EXE_Mode Then
            On Error Resume Next
        End If


        With CMB_BaseAreaType
            ' With no selection, the user base area and its units are cleared. BindStart is called
            ' only on the clearing paths, but BindEnd runs after every path.
            If .SelectedIndex < 0 Then
                CMB_UserBaseAreaUnits.BindStart()
                TXT_UserBaseArea.Text = ""
            Else
                ' The four upstream/downstream choices take the area from the connected pipes, so
                ' user entry is cleared and disabled. User area and user diameter enable entry and
                ' fill the same units combo with area or diameter units.
                Select Case CMB_BaseAreaType.AFTListSelectedValue
                    Case GlobalMod.BaseAreaTypeEnum.baseareaUpstream, _
                         GlobalMod.BaseAreaTypeEnum.baseareaDownstream, _
                         GlobalMod.BaseAreaTypeEnum.baseareaUpstreamReduced, _
                         GlobalMod.BaseAreaTypeEnum.baseareaDownstreamReduced

                        CMB_UserBaseAreaUnits.BindStart()
                        TXT_UserBaseArea.Text = ""
                        CMB_UserBaseAreaUnits.Enabled = False
                        EnableTextBox(TXT_UserBaseArea, False)
                    Case GlobalMod.BaseAreaTypeEnum.baseareaUserArea
                        CMB_UserBaseAreaUnits.Enabled = True
                        EnableTextBox(TXT_UserBaseArea)
                        UNITS.Load_Area_Units(CMB_UserBaseAreaUnits)
                        If TXT_UserBaseArea.Enabled And TXT_UserBaseArea.Visible Then TXT_UserBaseArea.Focus()
                    Case GlobalMod.BaseAreaTypeEnum.baseareaUserDiameter
                        CMB_UserBaseAreaUnits.Enabled = True
                        EnableTextBox(TXT_UserBaseArea)
                        UNITS.Load_Diameter_Units(CMB_UserBaseAreaUnits)
                        If TXT_UserBaseArea.Enabled And TXT_UserBaseArea.Visible Then TXT_UserBaseArea.Focus()
                End Select
            End If
            CMB_UserBaseAreaUnits.BindEnd()
        End With
        ' After the controls are set up, the base area is applied to the form, the pipe/valve
        ' processing is rerun, and the highlight is toggled.
        SetBaseAreaOnSpecWindow(Me)
        ProcessPipeValve()
        ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Changing the generic valve or the user base-area units reruns the same pipe/valve processing
    ''' as a base-area type change.
    ''' </summary>
    Private Sub CMB_GenericValves_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_GenericValves.SelectedIndexChanged
        ProcessPipeValve()
    End Sub

    Private Sub CMB_UserBaseAreaUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_UserBaseAreaUnits.SelectedIndexChanged
        ProcessPipeValve()
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' 
    Private Sub GRD_Constants_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.AfterEdit
        With GRD_Constants

            ' Clears the focused cell of the constants grid once an edit completes.
            RowOnFocusConst = 0
            ColOnFocusConst = 0

            ' Each row's RowData holds its GridDataType, which chooses how the edited value is
            ' stored.
            Select Case .get_RowData(eventArgs.Row)
                Case GridDataType.gridDataTypeFlowParameter 'Rate or Velocity

                    ' NewGridComboIndex holds the flow type chosen in the combo. Only a real
                    ' change writes it; the units row must sit directly below the flow-parameter
                    ' row, because Row + 1 receives the preferred units for the new type.
                    If FormJctObj.SpecificJunctionType.FlowType <> NewGridComboIndex Then

                        FormJctObj.SpecificJunctionType.FlowType = NewGridComboIndex
                        Select Case FormJctObj.SpecificJunctionType.FlowType
                            Case FlowTypeEnum.TYPE_VOLFLOW
                                .set_TextMatrix(eventArgs.Row + 1, eventArgs.Col, ParameterData.PreferredUnits(FlowUnitsEnum.FLOW_UNITS_TYPE_VOLFLOW))
                            Case FlowTypeEnum.TYPE_MASSFLOW
                                .set_TextMatrix(eventArgs.Row + 1, eventArgs.Col, ParameterData.PreferredUnits(FlowUnitsEnum.FLOW_UNITS_TYPE_MASSFLOW))
                            Case FlowTypeEnum.TYPE_VELOCITY 'Velocity
                                .set_TextMatrix(eventArgs.Row + 1, eventArgs.Col, ParameterData.PreferredUnits(FlowUnitsEnum.FLOW_UNITS_TYPE_VELOCITY))
                            Case FlowTypeEnum.TYPE_REYNOLDS
                                ' Reynolds number has no units, so the units cell gets the literal
                                ' "None", and FlowUnits then reads that text back from the grid.
                                .set_TextMatrix(eventArgs.Row + 1, eventArgs.Col, "None")
                        End Select
                        FormJctObj.SpecificJunctionType.FlowUnits = CStr(.get_TextMatrix(eventArgs.Row + 1, eventArgs.Col))

                    End If

                    ' A flow-type change redraws curve views 2 and 3; the other edits below redraw
                    ' only view 2.
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
                    DisplaySpecWinCurveData(Me, FormJctObj, 3)


                Case GridDataType.gridDataTypeFlowUnits 'Units
                    FormJctObj.SpecificJunctionType.FlowUnits = CStr(.Text)
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)

                Case GridDataType.gridDataTypePressureParameter  'Pressure
                    'does nothing yet
                Case GridDataType.gridDataTypePressureUnits  'Pressure Units
                    FormJctObj.SpecificJunctionType.PressureUnits = .Text
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)

                ' Every row whose RowData is at or above the loss-constants base is a coefficient,
                ' and its index is RowData minus that base. For example, base + 2 writes
                ' CurveFitConstant(2).
                Case Is >= GridDataType.GridDataTypeLossConstants 'Loss Constants

                    With FormJctObj.SpecificJunctionType
                        ' A MaxGraphX that is not positive defaults to 50, so the axis text box is
                        ' always filled after a coefficient edit.
                        If .MaxGraphX <= 0 Then .MaxGraphX = 50

                        If .MaxGraphX > 0 Then
                            TXT_MaxAxisValue.Text = ToSTR(.MaxGraphX)
                        End If
                    End With

                    FormJctObj.SpecificJunctionType.CurveFitConstant(.get_RowData(eventArgs.Row) - GridDataType.GridDataTypeLossConstants) = CommonNumbers.CSingle(.Text)
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)

            End Select
        End With

    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' 
    Private Sub GRD_Constants_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit
        ' Column 0 and rows whose RowData is zero or negative cannot be edited; the edit is
        ' cancelled and the focus fields are reset.
        If eventArgs.Col < 1 Or GRD_Constants.get_RowData(eventArgs.Row) <= 0 Then
            ColOnFocusConst = 0
            RowOnFocusConst = 0
            eventArgs.Cancel = True
            Exit Sub
        End If

        ' The combo list is cleared first, so coefficient rows and other columns edit as plain
        ' text while column 1 parameter rows get drop-down lists.
        GRD_Constants.ComboList = ""

        If eventArgs.Col = 1 Then
            With GRD_Constants
                Select Case .get_RowData(eventArgs.Row)
                    Case GridDataType.gridDataTypeFlowParameter 'Rate or Velocity
                        .ComboList = GetGridPipeString(CInt(GRD_Constants.get_RowData(eventArgs.Row)))

                    Case GridDataType.gridDataTypeFlowUnits 'Units
                        ' The units list depends on the current flow or pressure type, so it is
                        ' rebuilt on each edit to match any type change made in the row above.
                        .ComboList = GetGridPipeString(GRD_Constants.get_RowData(eventArgs.Row), FormJctObj.SpecificJunctionType.FlowType)

                    Case GridDataType.gridDataTypePressureParameter 'Pressure
                        .ComboList = GetGridPipeString(GRD_Constants.get_RowData(eventArgs.Row))
                    Case GridDataType.gridDataTypePressureUnits 'Pressure Units
                        .ComboList = GetGridPipeString(CInt(GRD_Constants.get_RowData(eventArgs.Row)), FormJctObj.SpecificJunctionType.PressureType)

                    Case Else ' all others are coefficients

                End Select
            End With
        End If
    End Sub

    Private Sub GRD_Constants_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Constants.KeyDownEdit

    End Sub

    Private Sub GRD_Constants_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit
        ' Rows 0 to 3 are not checked here; from row 4 down, every edited value must be numeric.
        If eventArgs.Row < 4 Then Exit Sub

        Dim LocDataType As Integer
        With GRD_Constants  ' MAKE SURE VALUE IS NUMERIC
            ' An empty entry is stored as "0". Non-numeric text shows a message and cancels the
            ' validation, so the bad entry does not get through.
            If Len(.EditText) = 0 Then
                .EditText = "0"

            ElseIf Not IsNumeric(.EditText) Then
                Dim MessageHold As String
                MessageHold = "Only real numbers are allowed for constants."
                MessageHold = MessageHold & " Please enter a new constant."

                MsgBox(MessageHold, MsgBoxStyle.Exclamation, AFTAppName)
                eventArgs.Cancel = True
                Exit Sub
            End If

            Dim LocRow As Integer
            LocDataType = .get_RowData(eventArgs.Row)
            LocRow = Int(LocDataType / 100)
            eventArgs.Cancel = False
        End With

    End Sub

#Region "Checkbox Event Functions"

    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        ' CheckState is turned into an integer, then a string, then a Boolean. Unchecked (0)
        ' becomes False, which enables the label and combo; Checked (1) becomes True, which
        ' disables them.
        LBL_IconSize.Enabled = Not CommonNumbers.CBoolean(CommonStrings.ToSTR(CInt(CHK_DefaultIconSize.CheckState)))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled

        If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then

            Try
                ' On uncheck, the combo is preset to the workspace junction icon size. Any
                ' exception from that lookup is swallowed and the current selection stays.
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex( _
                        WorkspacePref.JunctionIconSize)
            Catch ex As Exception

            End Try
        End If

    End Sub

#End Region

#Region "Button Click Functions"

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' The Cancelled flag and the Cancel dialog result are both set before closing, so callers
        ' can detect the cancel either way.
        Cancelled = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        ' After clearing, the notes tab is updated through CheckNotesOnTab with the now empty
        ' text.
        TXT_Notes.Text = ""
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

#End Region

#Region " Grid Table Editing Controls "

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' 
    Private Sub GRD_PctOpen_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PctOpen.AfterEdit

        ' As with the constants grid, the focused-cell fields of the open-percent grid are reset
        ' after each edit.
        RowOnFocus = 0
        ColOnFocus = 0

    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' 
    Private Sub GRD_PctOpen_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PctOpen.BeforeEdit
        ' Column 0 of the open-percent grid cannot be edited; editing is allowed in any other
        ' column.
        If eventArgs.Col < 1 Then
            ColOnFocus = 0
            RowOnFocus = 0
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub GRD_PctOpen_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_PctOpen.KeyDownEdit
    End Sub

#End Region

#End Region

End Class
