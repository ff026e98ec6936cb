' Handles the venturi junction form's events for the loss constants grid, the loss multiplier grid
' and the form's buttons. Edits in the constants grid are written into
' FormJctObj.SpecificJunctionType, then DisplaySpecWinCurveData redraws the curve. Each grid keeps
' its own RowOnFocus/ColOnFocus pair that its edit events set and clear. LoadFlag is shared state:
' it blocks custom type reloads, the custom value check before the constants dialog, and the
' button flash. Jump, OK and Cancel end in UnloadJctData or a DialogResult-based close that the
' caller acts on.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.IO.File
Imports System.Object
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraCharts
Imports EGIS.ShapeFileLib

Partial Friend Class VenturiForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm
	Implements iSpecWinCurveData
    Implements iSpecWinOptimization

    ''' <summary>
    ''' RowData of the edited row tells what that row holds, so the branch is chosen by that tag and
    ''' not by the row position; the flow units row sits directly under the flow parameter row,
    ''' which is why Row + 1 is used.
    ''' </summary>
    Private Sub GRD_Constants_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.AfterEdit
        Dim DoApply As Object
        Dim GridIndex As Object
        ' Clears the constants grid's focus pair once any edit finishes, whichever branch runs
        ' below.
        RowOnFocusConst = 0 : ColOnFocusConst = 0

        With GRD_Constants
            GridIndex = .RowData(eventArgs.Row)
            Select Case GridIndex
                Case GridDataType.gridDataTypeFlowParameter
                    ' Units are only rewritten when the flow type actually changes, so picking the
                    ' same type again keeps units the user chose.
                    If FormJctObj.SpecificJunctionType.FlowType <> NewGridComboIndex Then
                        'Need to write new flow type and flow units to the junction type object.
                        FormJctObj.SpecificJunctionType.FlowType = NewGridComboIndex
                        DoApply = FormJctObj.SpecificJunctionType.FlowType
                        If DoApply = FlowTypeEnum.TYPE_VOLFLOW Then
                            .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(4) 'flow parameter
                        ElseIf DoApply = FlowTypeEnum.TYPE_MASSFLOW Then
                            .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(5) 'flow parameter
                        ElseIf DoApply = FlowTypeEnum.TYPE_VELOCITY Then
                            .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(3) 'flow parameter
                        ElseIf DoApply = FlowTypeEnum.TYPE_REYNOLDS Then
                            .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = "None"
                        End If
                        ' The units cell just written is copied back so the junction type object
                        ' and the grid show the same flow units.
                        FormJctObj.SpecificJunctionType.FlowUnits = .TextMatrix(eventArgs.Row + 1, eventArgs.Col)
                    End If
                    ' A flow type change refreshes display modes 2 and 3, while the units,
                    ' pressure and constant rows below refresh only mode 2.
                    DisplaySpecWinCurveData(Me, FormJctObj, 2) : DisplaySpecWinCurveData(Me, FormJctObj, 3)
                Case GridDataType.gridDataTypeFlowUnits
                    FormJctObj.SpecificJunctionType.FlowUnits = .Text
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
                ' Selecting a pressure parameter writes nothing here.
                Case GridDataType.gridDataTypePressureParameter
                Case GridDataType.gridDataTypePressureUnits
                    FormJctObj.SpecificJunctionType.PressureUnits = .Text
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
                ' Any tag at or above GridDataTypeLossConstants is a curve fit constant, and its
                ' offset from that base is the array index; a row tagged base + 2 writes
                ' CurveFitConstant(2).
                Case Is >= GridDataType.GridDataTypeLossConstants
                    With FormJctObj.SpecificJunctionType
                        ' A non-positive MaxGraphX becomes 50 so the graph gets a positive axis;
                        ' setting TXT_MaxAxisValue.Text also raises its TextChanged handler, which
                        ' stores the value again and enables BTN_UpdateGraph.
                        If .MaxGraphX <= 0 Then .MaxGraphX = 50
                        If .MaxGraphX > 0 Then TXT_MaxAxisValue.Text = ToSTR(.MaxGraphX)
                    End With
                    ' CSingle relies on GRD_Constants_ValidateEdit having turned a blank into "0"
                    ' and rejected non-numeric text for rows 4 and above.
                    FormJctObj.SpecificJunctionType.CurveFitConstant(.RowData(eventArgs.Row) - GridDataType.GridDataTypeLossConstants) = CSingle(.Text)
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Column 0 and rows whose RowData is zero or negative cannot be edited; cancelling also clears
    ''' the focus pair.
    ''' </summary>
    Private Sub GRD_Constants_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit
        If eventArgs.Col < 1 Or GRD_Constants.RowData(eventArgs.Row) <= 0 Then
            ColOnFocusConst = 0 : RowOnFocusConst = 0
            eventArgs.Cancel = True
            Exit Sub
        End If
        'Define GRID 1--------------------------------------------
        GRD_Constants.ComboList = ""
        If eventArgs.Col = 1 Then
            With GRD_Constants
                 Dim GridIndex As Object = .RowData(eventArgs.Row)
                Select Case GridIndex
                    Case GridDataType.gridDataTypeFlowParameter
                        .ComboList = GetGridPipeString(.RowData(eventArgs.Row), 0, False, False)
                    Case GridDataType.gridDataTypeFlowUnits
                        ' The flow unit choices depend on the current FlowType, so the list only
                        ' offers units for the selected kind of flow; pressure units work the same
                        ' way with PressureType.
                        Dim ValueArray As String = GetGridPipeString(.RowData(eventArgs.Row), _
                                                                     FormJctObj.SpecificJunctionType.FlowType, False, False)
                        .ComboList = ValueArray
                    Case GridDataType.gridDataTypePressureParameter
                        .ComboList = GetGridPipeString(.RowData(eventArgs.Row), _
                                                                     0, False, False)
                    Case GridDataType.gridDataTypePressureUnits
                        Dim ValueArray As String = _
                        GetGridPipeString(.RowData(eventArgs.Row), FormJctObj.SpecificJunctionType.PressureType, False, False)
                        .ComboList = ValueArray
                End Select
            End With
        End If

    End Sub

    Private Sub BTN_EditLossGrid_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditLossGrid.Click
        ' Opens the mEditGrid menu just below the button by using the button's height as the y
        ' offset.
        mEditGrid.Show(CType(Sender, System.Windows.Forms.Control), 0, CType(Sender, System.Windows.Forms.Button).Height)
    End Sub

    Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, _
    ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
        ' The picture forwards to the button handler with the button as sender, so the menu is
        ' placed under the button, not under the picture.
        BTN_EditLossGrid_Click(BTN_EditLossGrid, New System.EventArgs())
    End Sub


    Private Sub GRD_LossMultiplier_AfterEdit( _
    ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) _
    Handles GRD_LossMultiplier.AfterEdit
        ' Resetting the pair lets the next BeforeEdit see a fresh start.
        RowOnFocus = 0 : ColOnFocus = 0
    End Sub

    Private Sub GRD_LossMultiplier_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.BeforeEdit

        ' At the start of an edit the cell is recorded and EditCell opens the editor at once;
        ' while the pair is nonzero later BeforeEdit calls pass through until AfterEdit clears it.
        If ColOnFocus = 0 And RowOnFocus = 0 Then
            ColOnFocus = eventArgs.Col : RowOnFocus = eventArgs.Row
            GRD_LossMultiplier.EditCell()
            Exit Sub
        End If
    End Sub

    Private Sub GRD_LossMultiplier_BeforeMouseDown(sender As System.Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_LossMultiplier.BeforeMouseDown
        ' Only a right click is handled; the menu opens at the pointer, and Cancel stops the
        ' grid's own handling of that click.
        If e.Button <> Windows.Forms.MouseButtons.Right Then Return
        mEditGrid.Show(CType(sender,Control),e.X,e.Y)
        e.Cancel = True
    End Sub

    Private Sub GRD_LossMultiplier_SetupEditor(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.SetupEditor
        ' Gives the active cell editor the same menu, so a right click during an edit shows it
        ' too.
        GRD_LossMultiplier.Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub GRD_LossMultiplier_KeyDownEdit( _
    ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_LossMultiplier.KeyDownEdit
    End Sub

    ' The venturi lining and weldment loss models. This form's loss model options are Cd (Tag 0),
    ' K (1) and resistance curve (3), none of them such a model, so these are values GetOption
    ' never returns for FRM_LossModel.
    Private Enum LossModelReferenceType
        gradeVenturiLining = -2
        gradeVenturiWeldments = -3
    End Enum

    ''' <summary>
    ''' Blank cells are accepted as they are; text that is not numeric is refused with a message,
    ''' and Cancel keeps the editor open.
    ''' </summary>
    Private Sub GRD_LossMultiplier_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_LossMultiplier.ValidateEdit

        Dim MyGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = GRD_LossMultiplier

        'make sure that the cell is nonblank
        If Len(MyGrid.EditText) = 0 Then

            ' receive empty cells

        Else

            Dim BadVal As Boolean
            Dim ErrMess As String
            If Not IsNumeric(MyGrid.EditText) Then
                ErrMess = "Only real numbers are allowed."
                ErrMess = ErrMess & " Please enter a new value."
                MsgBox(ErrMess, MsgBoxStyle.Exclamation, AFTAppName)
                eventArgs.Cancel = True
                Exit Sub
            Else
                BadVal = False
                'Assign vlaue to check input to textbox
                TXT_Check.Text = MyGrid.EditText
                Select Case eventArgs.Col

                    Case 1 ' diameter
                        CommonControls.CheckParameterMagnitude(TXT_Check, "Diameter", 0, 0, 0, 2, BadVal, False)

                    Case 2, 4
                        CommonControls.CheckParameterMagnitude(TXT_Check, "Multiplier", 0, 0, 0, 2, BadVal, False)

                    Case 3 'Block swirl
                        Select Case GetOption(FRM_LossModel, -1)
                            Case LossModelReferenceType.gradeVenturiLining, LossModelReferenceType.gradeVenturiWeldments
                                ' Columns 3 and 5 take the parameter name from the header text in
                                ' row 0; column 5 differs from the others only in its fourth
                                ' argument.
                                CommonControls.CheckParameterMagnitude(TXT_Check, MyGrid.TextMatrix(0, 3), 0, 0, 0, 2, BadVal, False)


                        End Select

                    Case 5 'liner dia

                        CommonControls.CheckParameterMagnitude(TXT_Check, MyGrid.TextMatrix(0, 5), 0, 1, 0, 2, BadVal, False)

                End Select

                ' A bad magnitude cancels the edit so the cell keeps its editor until a valid
                ' value is entered.
                If BadVal Then
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If
        End If
        eventArgs.Cancel = False

    End Sub

    Private Sub BTN_GetNominalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GetNominalID.Click
        GetNominalID(Me)
    End Sub

    Private Sub BTN_ScaleMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ScaleMultiplier.Click
        ' Hands the multiplier grid to SpecWindowMultiplierScale along with the label "diameter"
        ' and columns 2 and 3.
        SpecWindowMultiplierScale(GRD_LossMultiplier, "diameter", 2, 3)
    End Sub


    Private Sub GRD_Constants_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Constants.KeyDownEdit

    End Sub

    Private Sub GRD_Constants_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit
        Dim GridIndex, SetGridIndex As Integer

        ' Rows above 4 are skipped without checks.
        If eventArgs.Row < 4 Then Exit Sub
        With GRD_Constants
            'make sure that the cell is nonblank 
            If Len(.EditText) = 0 Then
                ' A blank constant becomes "0" so the AfterEdit handler always converts a number.
                .EditText = CStr(0)
            Else

                Dim ErrMess As String
                If Not IsNumeric(.EditText) Then
                    ErrMess = "Only real numbers are allowed for constants."
                    ErrMess = ErrMess & " Please enter a new constant."
                    MsgBox(ErrMess, MsgBoxStyle.Exclamation, AFTAppName)
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If
            GridIndex = .RowData(eventArgs.Row)
            SetGridIndex = CInt(Int(GridIndex / 100))
            eventArgs.Cancel = False

        End With

    End Sub

    Private Sub BTN_UpdateGraph_Click(ByVal eventSender As System.Object, _
                                      ByVal eventArgs As System.EventArgs) Handles BTN_UpdateGraph.Click
        'Updates the graph, based on the values entered for the maximum X axis value

        If IsNumeric(TXT_MaxAxisValue.Text) Then FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text)
        DisplaySpecWinCurveData(Me, FormJctObj, 0)

    End Sub


    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged

        With LST_Undefined
            ' Any selection is cleared at once while the list has items, so the list only displays
            ' entries.
            If .AFTList.Count > 0 Then .SelectedIndex = -1
        End With

    End Sub

    Private Sub TXT_MaxAxisValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxAxisValue.TextChanged
        With FormJctObj
            ' The graph is not redrawn here; the user confirms with BTN_UpdateGraph, which this
            ' enables.
            If IsNumeric(TXT_MaxAxisValue.Text) Or Len(TXT_MaxAxisValue.Text) = 0 Then .SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text)
        End With
        BTN_UpdateGraph.Enabled = True

    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' Cancelled, DialogResult Cancel and closing the form together tell the caller to keep no
        ' changes.
        Cancelled = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        ' The cleared text goes to CheckNotesOnTab so TAB_Notes matches the now empty notes.
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    Private Sub BTN_Constants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Click
        ' In EXE_Mode runtime errors in this handler are passed over instead of being raised.
        If EXE_Mode Then
            On Error Resume Next
        End If
        If LoadFlag <> True Then ChkCustomVal(CMB_CustomList)

        ' Opening the dialog stops the flash that draws attention to this button.
        ButtonFlash(False) 'Turn button flash off
        Dim frm As New CurveFitConfigurationForm
        frm.ShowJctData(Me, False)

        ' The dialog is modal and owned by this form; it is disposed on both paths because a form
        ' shown with ShowDialog is not disposed when it closes.
        Dim Result As System.Windows.Forms.DialogResult = frm.ShowDialog(Me)

        Me.BringToFront() 'Bring original window back to front.
        'Write the new data to the junction type arrays and the component
        If Result <> System.Windows.Forms.DialogResult.OK Then 'Cancel
            With TempRawDataObj
                ' On cancel the temporary raw data object is dropped only when it has no index and
                ' no data points, so an entry already in use survives.
                If .TempObjIndex = 0 And .NumDataPoints = 0 Then TempRawDataObj = Nothing
            End With
            frm.Dispose()
            Exit Sub
        End If
        ' Only an OK result copies the dialog's data back, then the loss controls are rearranged
        ' and the curve is fully redrawn before the graph tab is shown.
        frm.XferJctDataFromForm(Me)
        frm.Dispose()
        LossControlArrangement(Me, 1)
        DisplaySpecWinCurveData(Me, FormJctObj, 0)

        TAB_Curve.SelectedTab = TAB_Curve_Graph 'Set the active tab to the graph tab
    End Sub

    Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick
        With Me.BTN_Constants
            ' The timer only acts while the button is visible, enabled and the form is not
            ' loading.
            If .Visible And .Enabled And LoadFlag <> True Then
                ' The count rises on each switch to FlashColor; with NumFlashes = 3 the ticks go
                ' flash, normal, flash, normal, flash, normal, so three flashes take six ticks, or
                ' 1.5 s at the 250 ms interval.
                If ButtonFlashCount < GeneralPref.NumFlashes Then
                    If .BackColor = System.Drawing.SystemColors.Control Then
                        ButtonFlashCount = ButtonFlashCount + 1
                        .BackColor = FlashColor
                    Else : .BackColor = System.Drawing.SystemColors.Control
                    End If
                Else : ButtonFlashCount = 0
                    TIM_ButtonFlash.Enabled = False
                    .BackColor = System.Drawing.SystemColors.Control
                End If
            End If
        End With
    End Sub

    Private Sub ButtonFlash(ByRef State As Boolean)

        ' With NumFlashes at 0 the timer is never touched, so the button never flashes.
        If GeneralPref.NumFlashes = 0 Then Exit Sub
        ButtonFlashCount = 0
        With TIM_ButtonFlash
            ' Passing True starts the timer only when it is stopped; every other call stops it and
            ' restores the normal color.
            If State And .Enabled = False Then
                .Interval = 250
                .Enabled = True
            Else
                .Enabled = False
                Me.BTN_Constants.BackColor = System.Drawing.SystemColors.Control
            End If
        End With
    End Sub

    Private Sub BTN_Constants_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Leave
        ButtonFlash(False)
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(556)
    End Sub

    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        ' PrevJctIndex keeps the junction shown before the jump, so a choice of the same junction
        ' can be recognized below.
        Dim PrevJctIndex As Integer
        Dim frm As New FindFrm

        If EXE_Mode Then
            On Error Resume Next
        End If


        'Save the current form data to the object and initialize junction parameters
        If UnloadJctData() = False Then
            JumpToJctIndex = 0 : JumpToPipeIndex = 0
            Exit Sub
        End If

        PrevJctIndex = CurrentJctIndex

        ' Without a preset target the find form is shown modally; with one, the preset pipe or
        ' junction index is copied into it without showing it.
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            'This is the case where the junction form is accessed directly--not from
            'another form

            frm.ShowJump(Me)

            frm.ShowDialog(Me)
        Else
            'This is the case where the junction form is being accessed from another form.
            'In this case the JumpToJctIndex or JumpToPipeIndex variables are used to set the
            'values on the find form.
            If JumpToPipeIndex > 0 Then
                frm.JumpToPipeIndex = JumpToPipeIndex
                frm.JumpToJctIndex = 0
            ElseIf JumpToJctIndex > 0 Then
                frm.JumpToPipeIndex = 0
                frm.JumpToJctIndex = JumpToJctIndex
            End If

        End If

        'Don't do anything if the user selected cancel or if the curr junction is specified 
        If (frm.DialogResult = System.Windows.Forms.DialogResult.Cancel) Or (frm.JumpToJctIndex = PrevJctIndex) Then
            'Disable cancel key on Pipe form so user can't cancel out--will get error in user's eyes.
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0 : JumpToJctIndex = 0
            frm.Dispose()
            Exit Sub
        End If
        'At this point, a jump CAN and probably WILL be made.
        If frm.JumpToJctIndex > 0 Then
            ' A junction of the same type is reloaded in place: SetFormObj stores the current
            ' data, TempRawDataObj is reset, and New_JctLoad fills the form for the new
            ' CurrentJctIndex.
            If JctObj(frm.JumpToJctIndex).JctType = JctObj(PrevJctIndex).JctType Then
                'Jump to junction form of same junction type.

                'Write the current form data to the junction's
                'scenario array. 
                SetFormObj()

                'Get the New JctIndex and set the form values
                TempRawDataObj = Nothing

                CurrentJctIndex = frm.JumpToJctIndex
                FORMInput.JumpToJctIndex = CurrentJctIndex
                SelectObjectGraphics(CurrentJctIndex, False)
                New_JctLoad()
                JumpToPipeIndex = 0 : JumpToJctIndex = 0
            Else
                'Junction types are different, Jump to form of different junction type.
                'We don't care about the current junction form in this case because no unit conversion is performed
                'on the current junction data and it can simply be reloaded if the user ever jumps back to the form.
                'This allows the same junction form to jump directly to a junction of different type without cycling
                'through the different junction execution paths.

                JumpToJctIndex = frm.JumpToJctIndex : JumpToPipeIndex = frm.JumpToPipeIndex
                ' For a different junction type the target goes into FORMInput and the form closes
                ' with OK, leaving the caller to open the matching form.
                FORMInput.JumpToJctIndex = JumpToJctIndex
                SelectObjectGraphics(JumpToJctIndex, False)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close() 'Don't use form closing function here
            End If
        Else
            'Jump to pipe form
            JumpToJctIndex = frm.JumpToJctIndex : JumpToPipeIndex = frm.JumpToPipeIndex
            FORMInput.JumpToPipeIndex = JumpToPipeIndex
            ' The pipe index is passed negated to SelectObjectGraphics, the call that receives a
            ' positive index for junctions.
            SelectObjectGraphics(-JumpToPipeIndex, False)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close() 'Don't use form closing function here
        End If
        frm.Dispose()
    End Sub

    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Dim SaveFlagArray(ScenarioMgr.NumParentJcts) As Boolean

        If EXE_Mode Then
            On Error Resume Next
        End If

        'Save junction form data
        If UnloadJctData() = False Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close() 'Don't use form closing function here

    End Sub


    ''' <summary>
    ''' Public entry that fills the form from the custom junction type at CustomIndex.
    ''' </summary>
    Public Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)

        If EXE_Mode Then
            On Error Resume Next
        End If

        LoadDataFromCustomObj(CustomIndex)

    End Sub

    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CMB_CustomList.SelectedIndexChanged

        If EXE_Mode Then
            On Error Resume Next
        End If

        'Check for no custom types defined
        If (CMB_CustomList.Text = "(None)") Or (CMB_CustomList.SelectedIndex < 0) Then Exit Sub

        ' LoadFlag stops a reload from starting while one is in progress; after a successful load
        ' this handler leaves it True, and only the not-found path resets it.
        If LoadFlag = True Then Exit Sub
        LoadFlag = True

        ' A result of zero or less is treated as not found in the user database.
        Dim SelectValue As Integer = GetCustomCompIndex(CMB_CustomList.Text)

        'Load junction data based on the selected custom type 
        If SelectValue > 0 Then
            LoadDataFromCustomObj(SelectValue)
        Else : MsgBox("Could not find specified custom junction type in user database.", MsgBoxStyle.Information, AFTAppName)
            LoadFlag = False
            Exit Sub
        End If

    End Sub

End Class
