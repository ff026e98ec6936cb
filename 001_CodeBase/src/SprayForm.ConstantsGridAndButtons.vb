' Partial class of a junction input form: it turns the two transient grids into data sets and
' graphs, sets up a read-only view, loads a library junction into the form's working object, runs
' the edit cycle of the constants grid and handles the dialog buttons. FormJctObj is the working
' object every handler reads and writes, and TempRawDataObj holds curve raw data separately from
' it. LoadFlag stays True while library data is being loaded so handlers that test it skip their
' checks. The constants grid edits in a fixed order: BeforeEdit builds the drop-down list,
' ComboCloseUp stores the picked index, ValidateEdit checks numbers, and AfterEdit writes into
' FormJctObj.SpecificJunctionType and redraws. OK and Jump both call UnloadJctData first and stop
' when it returns False.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32
Imports System.Math
Imports DevExpress.XtraSpreadsheet
Imports System.Windows.Forms

Partial Friend Class SprayForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm
	Implements iSpecWinCurveData
    Implements iCommonJunctionTransientform

    ''' <summary>
    ''' Rebuilds transient data set Index (0 = first grid, 1 = second grid) and graphs it; any other
    ''' Index does nothing. Row 0 of each grid is the header and holds the units, column 1 is X and
    ''' column 2 is Y.
    ''' </summary>
    Private Sub UpdateTransGraph(ByRef Index As Integer)
        Dim RowIndex As Integer
        Dim i As Integer
        With Me.GRD_TransientData_FirstTransient
            Select Case Index
                Case 0
                    ' The set is cleared first, so it is rebuilt wholly from the grid each call
                    ' rather than added to.
                    FormJctObj.JSpray.ClearAllTransientData(Index, False)
                    For RowIndex = 1 To .Rows - 1
                        ' And does not short-circuit, so both cells are tested, and a row is kept
                        ' only when both are numeric; a row holding "5" and "" is dropped.
                        If IsNumeric(.TextMatrix(RowIndex, 1)) And IsNumeric(.TextMatrix(RowIndex, 2)) Then
                            FormJctObj.JSpray.AddTransientData(Index, CSingle(.TextMatrix(RowIndex, 1), False, False), CSingle(.TextMatrix(RowIndex, 2), False, False))
                        End If
                    Next RowIndex
                    With FormJctObj.JSpray(Index)
                        ' Units are copied from the header row and the graph is shown only when at
                        ' least one row was kept; a grid with no valid rows leaves the set cleared
                        ' and shows no graph.
                        If .NumDataPoints > 0 Then
                            .XUnits = GRD_TransientData_FirstTransient.TextMatrix(0, 1)
                            .YUnits(1) = GRD_TransientData_FirstTransient.TextMatrix(0, 2)
                            CommonControls.DisplayQuickGraphData(Me, FormJctObj.JSpray(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0,        '- chart1type
                                                                     "", "", "")                    '- prefill graph info
                        End If
                    End With
                Case 1
                    FormJctObj.JSpray.ClearAllTransientData(Index, False)
                    ' Same steps as case 0, but the outer With names the first grid, so this
                    ' branch names the second grid explicitly.
                    For RowIndex = 1 To GRD_TransientData_SecondTransient.Rows - 1
                        With GRD_TransientData_SecondTransient
                            If IsNumeric(.TextMatrix(RowIndex, 1)) And IsNumeric(.TextMatrix(RowIndex, 2)) Then FormJctObj.JSpray.AddTransientData(Index, CSingle(.TextMatrix(RowIndex, 1), False, False), CSingle(.TextMatrix(RowIndex, 2), False, False))
                        End With
                    Next RowIndex
                    With FormJctObj.JSpray(Index)
                        If .NumDataPoints > 0 Then
                            .XUnits = GRD_TransientData_SecondTransient.TextMatrix(0, 1)
                            .YUnits(1) = GRD_TransientData_SecondTransient.TextMatrix(0, 2)
                            CommonControls.DisplayQuickGraphData(Me, FormJctObj.JSpray(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0,        '- chart1type
                                                                     "", "", "")                    '- prefill graph info
                        End If
                    End With
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Replaces the working junction with a new CJctCommon marked as a temporary object,
    ''' initialized with type code 16. Jump calls it before reloading so values from the previous
    ''' junction do not carry into the next one.
    ''' </summary>
    Private Sub SetFormObj()
        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        FormJctObj.InitializeJctType(16)
        FormJctObj.ThisIsATempObj = True
    End Sub

    ''' <summary>
    ''' Turns the form into a viewer: OK is hidden, Cancel becomes Close, jumping and the library
    ''' selectors are disabled, and the read-only label is placed where OK was.
    ''' </summary>
    Private Sub SetupReadOnly()

        Me.BTN_OK.Visible = False
        Me.BTN_Cancel.Text = "Close"
        Me.BTN_Jump.Enabled = False
        Me.CMB_SameAs.Enabled = False
        Me.LBL_SameAs.Enabled = False
        Me.CMB_CustomList.Enabled = False
        Me.LBL_CustomList.Enabled = False

        With Me.LBL_ReadOnly
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With

    End Sub

    ''' <summary>
    ''' Copies library entry CustomIndex into FormJctObj. The entry's data is set up first, then
    ''' copied along with optimization and transient data, and the entry's data is unloaded only
    ''' after every transfer has read from it. Load_SprayData then refreshes the controls. In
    ''' EXE_Mode any error is skipped and the next line runs.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        If EXE_Mode Then On Error Resume Next

        LoadFlag = True

        With COMPDATA.CustomJctObj(CustomIndex)
            .SetUpCustomData(Nothing, "")
        End With

        FormJctObj.SetInternalToCustomJct(COMPDATA.CustomJctObj(CustomIndex))

        FormJctObj.CustomName = COMPDATA.CustomJctObj(CustomIndex).CustomName
        TransferOptimizationData()
        TransferTransientData()
        'Transfer raw data (curve info)
        If COMPDATA.CustomJctObj(CustomIndex).IsThereRawData Then
            ' Raw curve data is copied by writing the entry's first raw data set to text and
            ' parsing that text into a new CRawDataSet, so TempRawDataObj gets its own set. The
            ' file name and key are set to "None" because the data has no file.
            TempRawDataObj = New CRawDataSet
            FormJctObj.RawDataFileName = "None"
            Dim RawDataString As String = COMPDATA.CustomJctObj(CustomIndex).RawDataSet(1).BuildDataSetData()
            TempRawDataObj.ParseDataSetData(RawDataString, 1)
            TempRawDataObj.RefKey = "None"
        End If
        COMPDATA.CustomJctObj(CustomIndex).UnloadCustomData()

        Call Load_SprayData()

        ' Cleared only after Load_SprayData, so control events raised during the refresh still see
        ' loading in progress.
        LoadFlag = False
        If HighlightOn Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' All three unit combos rebuild the transient grid headers when focus leaves, so the header
    ''' units follow the chosen units.
    ''' </summary>
    Private Sub CMB_FlowAreaUnits_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FlowAreaUnits.Leave
        LoadTransientGridHeaders()
    End Sub

    Private Sub CMB_SprinklerFlowUnits_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SprinklerFlowUnits.Leave
        LoadTransientGridHeaders()
    End Sub

    Private Sub CMB_SprinklerPressureUnits_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SprinklerPressureUnits.Leave
        LoadTransientGridHeaders()
    End Sub

    ''' <summary>
    ''' Dispatches on the row's RowData type code and resets the focus trackers. Rows whose code is
    ''' GridDataTypeLossConstants or higher are curve constants, and the code minus that base picks
    ''' the constant: a row with base + 2 writes CurveFitConstant(2). The pressure parameter row has
    ''' no action here.
    ''' </summary>
    Private Sub GRD_Constants_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.AfterEdit
        RowOnFocusConst = 0
        ColOnFocusConst = 0

        With Me.GRD_Constants
            Select Case .RowData(eventArgs.Row)
                Case GridDataType.gridDataTypeFlowParameter
                    'AfterEdit occurs before the grid updates, so to determine changes that occur when the user changes the parameter,
                    'we use a constant for referencing the data (before change) and the combo index for the data (after change)
                    'Changing the parameeter changes some values!
                    If FormJctObj.SpecificJunctionType.FlowType <> NewGridComboIndex Then
                        FormJctObj.SpecificJunctionType.FlowType = NewGridComboIndex
                        Select Case FormJctObj.SpecificJunctionType.FlowType
                            Case FlowTypeEnum.TYPE_VOLFLOW
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(4)
                            Case FlowTypeEnum.TYPE_MASSFLOW
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(5)
                            Case FlowTypeEnum.TYPE_VELOCITY
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(3)
                            Case FlowTypeEnum.TYPE_REYNOLDS
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = "None"
                        End Select
                        FormJctObj.SpecificJunctionType.FlowUnits = .TextMatrix(eventArgs.Row + 1, eventArgs.Col)
                    End If
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
                    DisplaySpecWinCurveData(Me, FormJctObj, 3)

                Case GridDataType.gridDataTypeFlowUnits
                    FormJctObj.SpecificJunctionType.FlowUnits = .Text
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)

                Case GridDataType.gridDataTypePressureParameter

                Case GridDataType.gridDataTypePressureUnits
                    FormJctObj.SpecificJunctionType.PressureUnits = .Text
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)

                Case Is >= GridDataType.GridDataTypeLossConstants 'Constants
                    With FormJctObj.SpecificJunctionType
                        ' A maximum X of zero or less is reset to 50, so after the check the
                        ' textbox always shows a positive value.
                        If .MaxGraphX <= 0 Then .MaxGraphX = 50
                        If .MaxGraphX > 0 Then Me.TXT_MaxAxisValue.Text = ToSTR(.MaxGraphX)
                    End With
                    FormJctObj.SpecificJunctionType.CurveFitConstant(.RowData(eventArgs.Row) - GridDataType.GridDataTypeLossConstants) = CSingle(.Text, False, False)

                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Cancels editing in column 0 and in rows whose RowData is 0 or less, and clears the focus
    ''' trackers for them. ComboList is emptied first, so constant rows get a plain text editor.
    ''' Only column 1 of the four parameter and units rows gets a drop-down.
    ''' </summary>
    Private Sub GRD_Constants_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit

        If eventArgs.Col < 1 Or Me.GRD_Constants.RowData(eventArgs.Row) <= 0 Then
            ColOnFocusConst = 0
            RowOnFocusConst = 0
            eventArgs.Cancel = True
            Exit Sub
        End If

        Me.GRD_Constants.ComboList = ""

        'Note: for combobox sublist index is 1 based (first entry is One) but returned index is zero based!!
        'when you click on the list try and edit box to change values(as I have) then the ComboIndex must return an index
        'for the current text in the grid and not initial constant text

        If (eventArgs.Col = 1) Then
            With Me.GRD_Constants
                Select Case .RowData(eventArgs.Row)
                    Case GridDataType.gridDataTypeFlowParameter
                        .ComboList = GetGridPipeString(.RowData(eventArgs.Row), 0)
                    Case GridDataType.gridDataTypeFlowUnits
                        ' The unit choices depend on the current flow or pressure type, so the
                        ' units list follows the parameter already chosen.
                        .ComboList = GetGridPipeString(.RowData(eventArgs.Row), FormJctObj.SpecificJunctionType.FlowType)
                    Case GridDataType.gridDataTypePressureParameter
                        .ComboList = GetGridPipeString(.RowData(eventArgs.Row))
                    Case GridDataType.gridDataTypePressureUnits
                        .ComboList = GetGridPipeString(.RowData(eventArgs.Row), FormJctObj.SpecificJunctionType.PressureType)
                End Select
            End With
        End If

    End Sub

    ''' <summary>
    ''' Stores the zero-based picked index in NewGridComboIndex for the flow parameter branch of
    ''' AfterEdit. If no pick is made, AfterEdit compares against the last stored value.
    ''' </summary>
    Private Sub GRD_Constants_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.ComboCloseUp
        NewGridComboIndex = GRD_Constants.ComboIndex
    End Sub

    Private Sub GRD_Constants_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Constants.KeyDownEdit

    End Sub

    ''' <summary>
    ''' Only rows 4 and below are checked. An empty entry becomes "0". A non-numeric entry shows a
    ''' message and cancels, which keeps the editor open, so AfterEdit never receives text it cannot
    ''' convert.
    ''' </summary>
    Private Sub GRD_Constants_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit
        Dim Temp As Integer
        Dim TestString As String

        If eventArgs.Row < 4 Then Exit Sub

        With Me.GRD_Constants
            If Len(.EditText) = 0 Then
                .EditText = "0"

            ElseIf Not IsNumeric(.EditText) Then
                TestString = "Only real numbers are allowed for constants."
                TestString = TestString & " Please enter a new constant."
                MsgBox(TestString, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                eventArgs.Cancel = True
                Exit Sub
            End If
            Temp = .RowData(eventArgs.Row)
            Temp = Int(Temp / 100)
            eventArgs.Cancel = False
        End With

    End Sub

    ''' <summary>
    ''' Sets the graph's maximum X from the textbox and redraws with mode 0, the same mode used
    ''' after the curve fit dialog.
    ''' </summary>
    Private Sub BTN_UpdateGraph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UpdateGraph.Click
        FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text, False, False)
        DisplaySpecWinCurveData(Me, FormJctObj, 0)
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        'This line should match the cancel condition in sprayformbacktrack. SprayFormBacktrack checks to determine if data
        'should be saved when form is backtracking. One check it makes is to see if this flag is false, meaning
        'form is leaving because of something other than cancel.
        Cancelled = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel 'Use this so don't have to manually unload modal form
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clearing the notes and leaving the notes box both call CheckNotesOnTab with the current
    ''' text, so the notes tab is re-evaluated whenever the text may have changed.
    ''' </summary>
    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        Me.TXT_Notes.Text = ""
        CheckNotesOnTab(TAB_Notes, Me.TXT_Notes.Text)
    End Sub

    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, Me.TXT_Notes.Text)
    End Sub

    ''' <summary>
    ''' Outside of loading, the custom list value is checked first. The curve fit dialog is filled
    ''' from this form. On anything but OK, a TempRawDataObj with TempObjIndex 0 and no points is
    ''' dropped. On OK, data is copied back into the junction, the loss controls are rearranged, the
    ''' display is redrawn and the graph tab is selected. The dialog is disposed on both paths.
    ''' </summary>
    Private Sub BTN_Constants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Click
        If EXE_Mode Then On Error Resume Next

        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)

        Me.ButtonFlash(False)

        Dim CFCForm As New CurveFitConfigurationForm
        'Initialize values from junction
        CFCForm.ShowJctData(Me)
        Dim DReply As System.Windows.Forms.DialogResult = CFCForm.ShowDialog(Me)
        Me.BringToFront()
        If DReply <> System.Windows.Forms.DialogResult.OK Then
            'check for previously saved rawdata now canceled
            'This should only occur in model library
            With TempRawDataObj
                If .TempObjIndex = 0 And .NumDataPoints = 0 Then TempRawDataObj = Nothing
            End With
            CFCForm.Dispose()
            Exit Sub
        End If

        CFCForm.XferJctDataFromForm(Me) 'Transfer data from form to junction object
        CFCForm.Dispose()
        LossControlArrangement(Me, 1)
        DisplaySpecWinCurveData(Me, FormJctObj, 0) 'Update spec win grid and loss constant graph
        TAB_Curve.SelectedTab = TAB_Curve_Graph
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(550)
    End Sub

    ''' <summary>
    ''' Saves the current junction through UnloadJctData before moving; if that fails, pending
    ''' targets are cleared and the form stays. The Find dialog is shown only when no target is
    ''' preset. A preset pipe target wins over a preset junction target when both are set.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click

        Dim FindForm As New FindFrm
        Dim TestValue As Integer

        If EXE_Mode Then On Error Resume Next

        'Save before check integer.
        If Not UnloadJctData() Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            Exit Sub 'Error, so do not jump
        End If

        TestValue = CurrentJctIndex
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            FindForm.ShowJump(Me)
            FindForm.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            FindForm.JumpToPipeIndex = JumpToPipeIndex
            FindForm.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            FindForm.JumpToPipeIndex = 0
            FindForm.JumpToJctIndex = JumpToJctIndex
        End If
        ' When the dialog was not shown, FindForm's DialogResult stays None, so only the index
        ' test applies; a preset junction equal to the current one counts as no jump. In that case
        ' Cancel is disabled and the targets are cleared.
        If FindForm.DialogResult = System.Windows.Forms.DialogResult.Cancel Or FindForm.JumpToJctIndex = TestValue Then
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
        Else
            If FindForm.JumpToJctIndex > 0 Then
                ' For a junction of the same type, the form reloads in place. SetFormObj gives a
                ' new working object, raw data is dropped and New_JctLoad fills the controls for
                ' the new index.
                If JctObj(FindForm.JumpToJctIndex).JctType = JctObj(TestValue).JctType Then
                    'Go to a junction of the same type. We can jump without leaving the form
                    Call SetFormObj()
                    TempRawDataObj = Nothing
                    CurrentJctIndex = FindForm.JumpToJctIndex
                    FORMInput.JumpToJctIndex = CurrentJctIndex
                    SelectObjectGraphics(CurrentJctIndex)
                    Call New_JctLoad()
                    JumpToPipeIndex = 0
                    JumpToJctIndex = 0
                Else
                    'Go to a junction of a different type. We must close this form and open the appropriate junction form
                    JumpToJctIndex = FindForm.JumpToJctIndex
                    JumpToPipeIndex = FindForm.JumpToPipeIndex 'Should always be zero in this case
                    FORMInput.JumpToJctIndex = JumpToJctIndex
                    SelectObjectGraphics(JumpToJctIndex)
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                JumpToJctIndex = FindForm.JumpToJctIndex
                JumpToPipeIndex = FindForm.JumpToPipeIndex
                FORMInput.JumpToPipeIndex = JumpToPipeIndex
                ' Pipes are passed to SelectObjectGraphics as a negated index, so pipe 7 is sent
                ' as -7, while junctions are sent as positive indexes.
                SelectObjectGraphics(-JumpToPipeIndex)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
        FindForm.Dispose()
    End Sub

    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(Me.IMG_Icon, FormJctObj)
    End Sub

    ''' <summary>
    ''' Closes with OK only after UnloadJctData returns True; on False the form stays open. In
    ''' EXE_Mode errors are skipped.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        If EXE_Mode Then On Error Resume Next

        If Not UnloadJctData() Then Exit Sub

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
