' Handles the controls of a junction specification window: loss model option buttons, the loss
' multiplier grid and its edit menu, the curve constants grids, friction and tube settings, design
' alerts, cost options and links to connected pipes. Most handlers check LoadFlag so that work the
' user should trigger (resetting the curve fit type, checking the custom list, moving focus,
' flashing a button) is skipped while the form is being filled. Loss option handlers rearrange
' shared controls through LossControlArrangement and reload the multiplier headers. The curve
' graph is redrawn through DisplaySpecWinCurveData. OK and Jump both call UnloadJctData first and
' stay on the form if it fails.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class HexForm
	Inherits System.Windows.Forms.Form	
    
	Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinOptimization
    Implements JUNCTION.iSpecWinCurveData

	''' <summary>
	''' Column 0 and rows whose RowData is zero or less never open an editor, and the focus trackers
	''' are cleared. Other rows get a drop-down in column 1 chosen by the row's data type.
	''' </summary>
	Private Sub GRD_Constants_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit

		If eventArgs.Col < 1 Or GRD_Constants.RowData(eventArgs.Row) <= 0 Then
			ColOnFocusConst = 0
			RowOnFocusConst = 0
			eventArgs.Cancel = True
			Exit Sub
		End If
		
		With GRD_Constants
			' Clearing the list first makes every column except 1 edit as plain text, even if an
			' earlier edit left a list set.
			.ComboList = ""
			
			If eventArgs.Col = 1 Then
                Select Case .RowData(eventArgs.Row)
                    Case GridDataType.gridDataTypeFlowParameter
                        .ComboList = GetGridPipeString(.RowData(eventArgs.Row), 0, False, False)
                    Case GridDataType.gridDataTypeFlowUnits
                        ' Units rows pass the junction's flow or pressure type so the list holds
                        ' only units of that kind; parameter rows pass 0.
                        .ComboList = GetGridPipeString(.RowData(eventArgs.Row), FormJctObj.SpecificJunctionType.FlowType, False, False)
                    Case GridDataType.gridDataTypePressureParameter
                        .ComboList = GetGridPipeString(.RowData(eventArgs.Row), 0, False, False)
                    Case GridDataType.gridDataTypePressureUnits
                        .ComboList = GetGridPipeString(.RowData(eventArgs.Row), FormJctObj.SpecificJunctionType.PressureType, False, False)
                End Select
			End If
		End With

    End Sub
	Private Sub GRD_Constants_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit
		
		Dim ErrorMessage As String
		Dim RowPointer As Integer
		Dim DataType As Integer
		
		' Rows 0 to 3 are not validated.
		If eventArgs.Row < 4 Then Exit Sub
		With GRD_Constants
			' An empty entry is stored as "0" rather than rejected. Non-numeric text shows a
			' message and cancels the edit, so the old value stays.
			If VB.Len(.EditText) = 0 Then
				.EditText = CStr(0)
			ElseIf Not IsNumeric(.EditText) Then 
				ErrorMessage = "Only real numbers are allowed for constants."
				ErrorMessage = ErrorMessage & " Please enter a new constant."
				MsgBox(ErrorMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)
				eventArgs.Cancel = True
				Exit Sub
			End If
			DataType = .RowData(eventArgs.Row)
			RowPointer = Int(DataType / 100)
			eventArgs.Cancel = False
		End With
		
	End Sub
    Private Sub BTN_UpdateGraph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UpdateGraph.Click
        ' The typed maximum X value is stored on the junction before redrawing, so the graph uses
        ' it.
        FormJctObj.SpecificJunctionType.MaxGraphX = CommonNumbers.CSingle(TXT_MaxAxisValue.Text, False, False)
        DisplaySpecWinCurveData(Me, FormJctObj, 0)
    End Sub
    ''' <summary>
    ''' Same checks as the constants grid: rows below 4 pass unchecked, an empty entry becomes "0"
    ''' and non-numeric text is refused.
    ''' </summary>
    Private Sub GRD_HeatRateConstants_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_HeatRateConstants.ValidateEdit

		Dim ErrorMessage As String
		Dim RowPointer As Integer
		Dim DataType As Integer
		
		If eventArgs.Row < 4 Then Exit Sub
		With GRD_HeatRateConstants
			If VB.Len(.EditText) = 0 Then
				.EditText = CStr(0)
			ElseIf Not IsNumeric(.EditText) Then 
				ErrorMessage = "Only real numbers are allowed for constants."
				ErrorMessage = ErrorMessage & " Please enter a new constant."
				MsgBox(ErrorMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)
				eventArgs.Cancel = True
				Exit Sub
			End If
			DataType = .RowData(eventArgs.Row)
			RowPointer = Int(DataType / 100)
			eventArgs.Cancel = False
		End With

    End Sub
    ''' <summary>
    ''' Any selection in this list is cleared as soon as it is made, so the list can only be read.
    ''' </summary>
    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            If .AFTList.Count > 0 Then .SelectedIndex = -1
        End With
    End Sub
    ''' <summary>
    ''' The sender must be a Button because its height is used. The menu opens just below the
    ''' button's bottom edge, with the add-time item hidden.
    ''' </summary>
    Private Sub BTN_EditLossGrid_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditLossGrid.Click
        Dim btn As System.Windows.Forms.Button = CType(Sender, System.Windows.Forms.Button)
        mAddTime.Visible = False
        mEditGrid.Show(CType(Sender, System.Windows.Forms.Control), 0, btn.Height)
    End Sub
    ''' <summary>
    ''' The wait cursor is set, the menu hidden, the chosen action run and the cursor restored.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        mEditGrid.Hide()

        Select Case e.ClickedItem.Name
            Case mPaste.Name
                SpecWindowPasteMultipliers(GRD_LossMultiplier)

            ' Clearing also drops the column headers, so they are reloaded for the current loss
            ' model: option 1 (K) gets a K column, option 0 reloads nothing, and any other option
            ' loads headers with no K column.
            Case mClear.Name
                GRD_LossMultiplier.Clear()

                Select Case CommonControls.GetOption(FRM_LossModel, -1)
                    Case 0
                    Case 1 'Single Term K
                        SpecWindowLoadMultiplierHeaders(Me, True, "K", False, False, False, 0)
                    Case Else
                        SpecWindowLoadMultiplierHeaders(Me, False, "", False, False, False, 0)
                End Select
                SizeGridGeneric(GRD_LossMultiplier, 10, 0, False, False)


            Case mImport.Name
                SpecWindowImportMultipliers(GRD_LossMultiplier, 0)

            Case mCopy.Name
                SpecWindowCopyMultipliers(GRD_LossMultiplier, False, False)

        End Select

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' Fills the friction data set combo from the database entry for the chosen pipe material, size
    ''' and type, then selects that entry's default data set.
    ''' </summary>
    Private Sub LoadFrictionDatabase()
        Dim i As Integer
        Dim m As Integer
        Dim s As Integer
        Dim t As Integer
        Dim Result As Integer
        Dim NewPipePointer As CPipeType

        m = CMB_Material.SelectedItem.value
        s = CMB_Size.SelectedItem.value
        t = CMB_Type.SelectedItem.value

        ' A value of zero or less in any of the three combos means no complete selection, so the
        ' friction combo is left as it was.
        If m <= 0 Or s <= 0 Or t <= 0 Then Exit Sub

        CMB_FrictionDatabase.BindStart()
        NewPipePointer = COMPDATA.PipeMaterialList(m).PipeSize(s).PipeType(t)
        ' Items are added with values 1 to N, matching the data set numbers used by
        ' FrictionDescription and FrictionDataSetDefault.
        For i = 1 To NewPipePointer.NumFrictionDataSets(-1, -1)
            CMB_FrictionDatabase.AFTListAdd(NewPipePointer.FrictionDescription(i), i)
        Next i
        Result = CommonControls.Change_ComboBox_ListIndex(CMB_FrictionDatabase, NewPipePointer.FrictionDataSetDefault, False, False, False)
        NewPipePointer = Nothing
        CMB_FrictionDatabase.BindEnd()
    End Sub
    Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
        ' Passes the real button as sender, because the button handler casts the sender to a
        ' Button and anchors the menu to it.
        BTN_EditLossGrid_Click(BTN_EditLossGrid, New System.EventArgs())
    End Sub
    Private Sub GRD_LossMultiplier_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.AfterEdit
        RowOnFocus = 0
        ColOnFocus = 0
    End Sub
    Private Sub GRD_LossMultiplier_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.BeforeEdit

    End Sub
    Private Sub GRD_LossMultiplier_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_LossMultiplier.KeyDownEdit

    End Sub
    ''' <summary>
    ''' Unlike the constants grids, an empty cell is allowed and stays empty. Numeric entries are
    ''' checked by CheckParameterMagnitude through the TXT_Check box, which sets ErrorFlag when the
    ''' value is refused.
    ''' </summary>
    Private Sub GRD_LossMultiplier_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_LossMultiplier.ValidateEdit
        Dim ErrorFlag As Boolean
        Dim ErrorMessage As String

        With GRD_LossMultiplier
            If VB.Len(.EditText) = 0 Then
            ElseIf Not IsNumeric(.EditText) Then
                ErrorMessage = "Only real numbers are allowed."
                ErrorMessage = ErrorMessage & " Please enter a new value."
                MsgBox(ErrorMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)
                eventArgs.Cancel = True
                Exit Sub
            Else
                ErrorFlag = False
                TXT_Check.Text = .EditText
                Select Case eventArgs.Col
                    Case 1
                        CheckParameterMagnitude(TXT_Check, "Diameter", 0, 0, 0, 2, ErrorFlag, False)
                    Case 2
                        CheckParameterMagnitude(TXT_Check, "Multiplier", 0, 0, 0, 2, ErrorFlag, False)
                    Case 3
                        ' Column 3 is checked only for loss model options 0 and 1, and its header
                        ' text in row 0 names the value in the message.
                        Select Case CommonControls.GetOption(FRM_LossModel, -1)
                            Case 0, 1   'SFI or K
                                CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 3), 0, 0, 0, 2, ErrorFlag, False)
                        End Select
                End Select
                If ErrorFlag Then
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If
            eventArgs.Cancel = False
        End With
    End Sub
    Private Sub BTN_GetNominalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GetNominalID.Click
        GetNominalID(Me)
    End Sub
    Private Sub BTN_ScaleMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ScaleMultiplier.Click
        SpecWindowMultiplierScale(GRD_LossMultiplier, "cost", 2, 3)
    End Sub
    ''' <summary>
    ''' The status list is rebuilt only when the status tab becomes visible. The tab icons are
    ''' refreshed on every tab change.
    ''' </summary>
    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged
        If TAB_Status.IsSelected Then
            UpdateStatusList()
        End If
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()
    End Sub
    ''' <summary>
    ''' Shows image 4 on the Optional tab when optional data differs from its defaults.
    ''' </summary>
    Private Sub CheckOptionalDataOnTab()
        With TAB_Optional
            .Text = VB.Trim(TAB_Optional.Text)
            ' A plain string compare, so a design factor typed as "1.0" shows the icon even though
            ' it equals 1.
            If TXT_DesignFactorJct.Text <> "1" Or CommonControls.GetOption(FRM_SpecialCondition, -1) >= 1 Then
                .ImageIndex = 4
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub
    ''' <summary>
    ''' ItemCheck fires before the list applies the new state. The pending event is passed so the
    ''' count can include the box being changed; other callers omit it.
    ''' </summary>
    Private Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
        Dim NumChecked As Integer = CheckedCountAfter(LST_DesignAlerts, ChangingItem)
        With TAB_DesignAlerts
            .Text = VB.Trim(TAB_DesignAlerts.Text)
            If NumChecked > 0 Then
                .ImageIndex = 3
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub
    ''' <summary>
    ''' Checks the friction value when the box loses focus. Any failure shows a message, puts a
    ''' corrected or empty value back in the box, refocuses it and clears CloseFormFlag.
    ''' </summary>
    Private Sub TXT_Friction_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Friction.Leave
        Dim ErrorMessage As String
        Dim Answer As Single

        With TXT_Friction
            If VB.Len(.Text) > 0 Then
                Answer = CommonNumbers.CSingle(.Text, False, False)
                ' Reads the Err object because the conversion reports a failure there and does not
                ' throw.
                If Err().Number > 0 Then
                    ErrorMessage = "Only real numbers are allowed for pipe roughness values."
                    ErrorMessage = ErrorMessage & " Please enter a new roughness."
                    GoTo ErrorHandler
                Else
                    ' A valid entry is rewritten in the program's number format.
                    .Text = ToSTR(CommonNumbers.CSingle(.Text, False, False))
                End If
                ' Zero is refused only for the explicit friction factor and Hazen-Williams models.
                ' These two checks come before the general sign check, so under any other model a
                ' zero roughness is accepted.
                If Answer <= 0 And CMB_FrictionType.SelectedItem.Value = frictionModels.frictionExplicit Then
                    ErrorMessage = "Negative or zero friction factor values are not accepted. Please"
                    ErrorMessage = ErrorMessage & " enter a new friction factor that has a positive value."
                    GoTo ErrorHandler
                End If
                If Answer <= 0 And CMB_FrictionType.SelectedItem.Value = frictionModels.frictionHW Then
                    ErrorMessage = "Negative or zero Hazen-Williams factors factor values are not accepted. Please"
                    ErrorMessage = ErrorMessage & " enter a new Hazen-Williams factor that has a positive value."
                    GoTo ErrorHandler
                End If
                If Answer < 0 Then
                    ErrorMessage = "Negative roughness values are not physically meaningful. Please"
                    ErrorMessage = ErrorMessage & " select a new roughness value."
                    GoTo ErrorHandler
                End If
            End If
        End With
        GoTo EventExitSub

ErrorHandler: 
        MsgBox(ErrorMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)

        With TXT_Friction
            ' A negative entry is replaced by its absolute value, so -0.5 becomes 0.5. Any other
            ' failure empties the box.
            If Answer < 0 Then
                .Text = ToSTR(-Answer)
            Else
                .Text = ""
            End If
            If .Enabled And .Visible Then .Focus()
            ' Selecting all the text lets the user type over it at once.
            .SelectionStart = 0
            .SelectionLength = VB.Len(.Text)
        End With
        CloseFormFlag = False

EventExitSub: 
    End Sub
    ''' <summary>
    ''' Works out the added loss from the inner diameter each time it changes. Loading, empty text
    ''' and a diameter of zero or less leave the added loss box unchanged.
    ''' </summary>
    Private Sub TXT_InnerDiameter_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_InnerDiameter.TextChanged
        Dim AddLoss As Single
        Dim InnerDiameter As Single
        Dim Multiplier As Single
        Dim UnitsString As String

        If LoadFlag Then Exit Sub

        With TXT_InnerDiameter
            If VB.Len(.Text) = 0 Then Exit Sub
            InnerDiameter = CommonNumbers.CSingle(.Text, False, False)
            If InnerDiameter <= 0 Then Exit Sub
        End With

        UnitsString = VB.Trim(CMB_InnerDiameterUnits.Text)

        ' 0.08333333 ft is one inch, so this turns the diameter into inches. If Convert_To_Feet
        ' gives feet per unit, 24 mm gives about 0.0787 ft / 0.0833 ≈ 0.945.
        Multiplier = Convert_To_Feet(UnitsString) * InnerDiameter / 0.08333333

        ' "Fixed" formats with two decimals. If f_t returned 0.02, AddLoss = 1.5 + 14 × 0.02 =
        ' 1.78, shown as "1.78".
        AddLoss = 1.5 + 14 * f_t(Multiplier)

        TXT_AddLoss.Text = VB.Format(AddLoss, "Fixed")
    End Sub
    ''' <summary>
    ''' The value is stored on every keystroke, but the graph is redrawn only by the Update button
    ''' or a double-click on the graph.
    ''' </summary>
    Private Sub TXT_MaxAxisValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxAxisValue.TextChanged
        FormJctObj.SpecificJunctionType.MaxGraphX = CommonNumbers.CSingle(TXT_MaxAxisValue.Text, False, False)
        BTN_UpdateGraph.Enabled = True
    End Sub
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' Cancelled is set before closing so code that reads the form afterwards can tell a cancel
        ' from other ways of closing.
        Cancelled = True
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub
    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        ' Refreshes the Notes tab indicator for the now empty text.
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    ''' <summary>
    ''' Opens the curve fit dialog for this junction. OK copies its results back, switches the
    ''' layout to curve mode, redraws the curve and shows the graph tab. Any other result discards a
    ''' raw data object that is new and empty.
    ''' </summary>
    Private Sub BTN_Constants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Click
        If EXE_Mode Then On Error Resume Next
        Dim Result As System.Windows.Forms.DialogResult

        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)
        ' The flash that points the user to this button stops once it is used.
        ButtonFlash(False)

        Dim NewForm As New CurveFitConfigurationForm
        NewForm.ShowJctData(Me, False)
        Result = NewForm.ShowDialog(Me)
        Me.BringToFront()

        If Result <> System.Windows.Forms.DialogResult.OK Then
            With TempRawDataObj
                ' Only a raw data object with index 0 and no points is dropped. Existing data is
                ' kept after a cancel.
                If .TempObjIndex = 0 And .NumDataPoints = 0 Then
                    TempRawDataObj = Nothing
                End If
            End With
            NewForm.Dispose()
            Exit Sub
        End If

        NewForm.XferJctDataFromForm(Me)
        NewForm.Dispose()

        LossControlArrangement(Me, 1)

        DisplaySpecWinCurveData(Me, FormJctObj, 0)

        TAB_Curve.SelectedTab = TAB_Curve_Graph

    End Sub
    ''' <summary>
    ''' Flashes the Constants button, or the heat rate constants button when tab 1 is selected.
    ''' While the button is hidden, disabled or the form is loading, ticks change nothing.
    ''' </summary>
    Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick

        Dim TempButton As System.Windows.Forms.Button

        If TAB_Specs.SelectedIndex = 1 Then
            TempButton = BTN_HeatRateConstants
        Else
            TempButton = BTN_Constants
        End If

        With TempButton
            If .Visible And .Enabled And Not LoadFlag Then
                If ButtonFlashCount < COMPDATA.GeneralPref.NumFlashes Then
                    If .BackColor = SystemColors.Control Then
                        ' The count rises only when the flash colour comes on, so NumFlashes
                        ' counts whole flashes. With 3 flashes and a 250 ms interval, ticks 1 to 6
                        ' toggle, tick 7 stops the timer: about 1.75 s.
                        ButtonFlashCount = ButtonFlashCount + 1
                        .BackColor = FlashColor
                    Else
                        .BackColor = SystemColors.Control
                    End If
                Else
                    ButtonFlashCount = 0
                    TIM_ButtonFlash.Enabled = False
                    .BackColor = SystemColors.Control
                End If
            End If
        End With

    End Sub
    ''' <summary>
    ''' With NumFlashes at 0, flashing is switched off entirely. Starting happens only when State is
    ''' True and the timer is idle. Any other call, including True while the timer runs, stops it
    ''' and resets both buttons to the normal colour.
    ''' </summary>
    Private Sub ButtonFlash(ByRef State As Boolean)
        If COMPDATA.GeneralPref.NumFlashes = 0 Then Exit Sub

        ButtonFlashCount = 0
        With Me.TIM_ButtonFlash
            If State And Not .Enabled Then
                .Interval = 250
                .Enabled = True
            Else
                .Enabled = False
                BTN_Constants.BackColor = SystemColors.Control
                BTN_HeatRateConstants.BackColor = SystemColors.Control
            End If
        End With
    End Sub
    Private Sub BTN_Constants_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Leave
        ButtonFlash(False)
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(524)
    End Sub
    ''' <summary>
    ''' Moves to another junction or pipe after saving this one. A target already set in
    ''' JumpToPipeIndex or JumpToJctIndex, as by the pipe label double-clicks, skips the find
    ''' dialog.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        Dim NewForm As New FindFrm
        If EXE_Mode Then On Error Resume Next

        Dim ThisJct As Integer

        ' If saving fails, pending targets are cleared so a later jump does not reuse them.
        If Not UnloadJctData() Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            Exit Sub
        End If

        ThisJct = CurrentJctIndex

        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            NewForm.ShowJump(Me)
            NewForm.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            NewForm.JumpToPipeIndex = JumpToPipeIndex
            NewForm.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            NewForm.JumpToPipeIndex = 0
            NewForm.JumpToJctIndex = JumpToJctIndex
        End If

        ' With a preset target the dialog is never shown, so its DialogResult is None and only the
        ' target is tested. Choosing the junction already open is treated like a cancel.
        If NewForm.DialogResult = System.Windows.Forms.DialogResult.Cancel Or NewForm.JumpToJctIndex = ThisJct Then
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
        ElseIf NewForm.JumpToJctIndex > 0 Then
            ' A junction of the same type is reloaded into this form. Other junction types, and
            ' pipes, close the form with OK, leaving the target in the Jump fields and FORMInput
            ' for the caller.
            If JctObj(NewForm.JumpToJctIndex).JctType = JctObj(ThisJct).JctType Then
                SetFormObj()
                TempRawDataObj = Nothing
                TempHeatRawDataObj = Nothing
                CurrentJctIndex = NewForm.JumpToJctIndex
                FORMInput.JumpToJctIndex = CurrentJctIndex
                SelectObjectGraphics(CurrentJctIndex, False)
                New_JctLoad()
                JumpToPipeIndex = 0
                JumpToJctIndex = 0
            Else
                JumpToJctIndex = NewForm.JumpToJctIndex
                JumpToPipeIndex = NewForm.JumpToPipeIndex
                FORMInput.JumpToJctIndex = JumpToJctIndex
                SelectObjectGraphics(JumpToJctIndex, False)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            JumpToJctIndex = NewForm.JumpToJctIndex
            JumpToPipeIndex = NewForm.JumpToPipeIndex
            FORMInput.JumpToPipeIndex = JumpToPipeIndex
            ' Pipe indices are passed as negative numbers here, junction indices as positive.
            SelectObjectGraphics(-JumpToPipeIndex, False)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
        NewForm.Dispose()
    End Sub
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        If EXE_Mode Then On Error Resume Next

        ' The form stays open when the data cannot be saved.
        If Not UnloadJctData() Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub BTN_HeatRateConstants_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_HeatRateConstants.Leave
        ButtonFlash(False)
    End Sub
    Public Overloads Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)

        If EXE_Mode Then On Error Resume Next
        LoadDataFromCustomObj(CustomIndex)

    End Sub
    ''' <summary>
    ''' Loads the settings of a custom junction type chosen in the list. "(None)", no selection and
    ''' changes made while loading are ignored.
    ''' </summary>
    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
        Dim ErrorMessage As String
        Dim NewJctType As Integer

        If EXE_Mode Then On Error Resume Next

        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub
        If LoadFlag Then Exit Sub

        ' LoadFlag is set before loading so the control events fired by the load skip their
        ' user-only actions. It is reset here only when the type is not found.
        LoadFlag = True
        NewJctType = GetCustomCompIndex(CMB_CustomList.Text)
        If NewJctType <= 0 Then
            ErrorMessage = "Could not find specified custom junction type in user database."
            MsgBox(ErrorMessage, MsgBoxStyle.Information, AFTAppName)
            LoadFlag = False
            Exit Sub
        End If

        LoadDataFromCustomObj(NewJctType)

    End Sub

    Private Sub HexForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call SetFonts(Me)
    End Sub

    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        If e.Index < 0 Then Exit Sub

        Dim DAID As Integer
        Dim DAIndex As Integer
        Dim DAused As Boolean

        ' The new check state sets the alert's usage on the junction.
        DAID = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value
        ' DAIndex > 0 means the set ID was found in the design alert manager. Unknown IDs still
        ' update the tab icon.
        DAused = CBool(e.NewValue)
        DAIndex = DesignAlertMgr.GetDAIndexFromSetID(DAID)
        If DAIndex > 0 Then
            JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DAIndex, DAused)
        End If

        Call CheckDesignAlertsOnTab(e)
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        Call CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' These three buttons call ListSelect with -1, 0 and 1 to check all, clear all or invert the
    ''' boxes, then refresh the tab icon.
    ''' </summary>
    Private Sub BTN_DAAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        Call ListSelect(-1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        Call ListSelect(0, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
        Call ListSelect(1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' The manager dialog may change the alerts, so the list is rebuilt and this junction's alerts
    ''' are checked again. Set IDs no longer in the list (index below 0) are skipped.
    ''' </summary>
    Private Sub BTN_DAManager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
        Dim DASetupFrm As New DesignAlertMgrFrm
        Dim i As Integer

        DASetupFrm.HideObjectList = True
        Call DASetupFrm.ShowDialog(Me)

        'Update the design alerts that are checkboxes in this form.
        Call DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)

        If CurrentJctIndex > 0 Then
            For DAID As Integer = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                i = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(DAID))
                If i >= 0 Then
                    LST_DesignAlerts.SetItemChecked(i, True)
                End If
            Next DAID
        End If

        Call CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' The units combo is reloaded as head units (0) or pressure units (1) to match the option
    ''' chosen.
    ''' </summary>
    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        ' The cost database controls work only when the cost data type is monetary. Every cost
        ' option then refreshes the sizing tab indicator from the sizing option.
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

    ''' <summary>
    ''' Double-clicking a connected pipe number jumps to that pipe, turning the shown tag into a
    ''' pipe index and skipping the find dialog.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
        ' "None" means no connected pipe; the label shows the pipe's number (tag).
        If LBL_ConnectedPipe_Upstream.Text = "None" Then Exit Sub
        JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Upstream.Text, False))
        Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick
        ' "None" means no connected pipe; the label shows the pipe's number (tag).
        If LBL_ConnectedPipe_Downstream.Text = "None" Then Exit Sub
        JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Downstream.Text, False))
        Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' A right-button press shows the pipe's data popup while the button is held. Releasing it
    ''' hides the popup.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                ' A label reading "None" fails the conversion and shows no tooltip.
                globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch Excep As System.Exception
            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                ' A label reading "None" fails the conversion and shows no tooltip.
                globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch Excep As System.Exception
            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' The caption labels show the popup for the pipe in the matching ConnectedPipe label, anchored
    ''' to that label.
    ''' </summary>
    Private Sub LBL_UpstreamPipe_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                ' A label reading "None" fails the conversion and shows no tooltip.
                globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch Excep As System.Exception
            End Try
        End If
    End Sub

    Private Sub LBL_UpstreamPipe_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    Private Sub LBL_DownstreamPipe_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                ' A label reading "None" fails the conversion and shows no tooltip.
                globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch Excep As System.Exception
            End Try
        End If
    End Sub

    Private Sub LBL_DownstreamPipe_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so only the newly checked option acts. A
    ''' user change sets a polynomial fit and puts a K column in the multiplier grid.
    ''' </summary>
    Private Sub OPT_Loss_KConstant_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_KConstant.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If Not OPT_Loss_KConstant.Checked Then Exit Sub

        If Not LoadFlag Then
            ChkCustomVal(CMB_CustomList)
            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
        End If

        LossControlArrangement(Me, 0)
        LBL_Loss.Text = "&K:"

        ' When automated sizing is used, the curve tab control stays visible on its first page and
        ' the graph and constants pages are hidden. Otherwise the whole curve area is hidden.
        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedIndex = 0
            TAB_Curve_Graph.TabVisible = False
            TAB_Curve_ParametersAndConstants.TabVisible = False
        Else
            TAB_Curve.Visible = False
        End If
        SpecWindowLoadMultiplierHeaders(Me, True, "K", False, False, False, 0)

        If TXT_Loss.Enabled And TXT_Loss.Visible And Not LoadFlag Then TXT_Loss.Focus()
        If HighlightOn = -1 Then Call ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' The resistance curve loss model: the curve tabs and the Constants button are shown and the
    ''' stored curve drawn. A user change (not a load) keeps only a polynomial or XY interpolation
    ''' fit.
    ''' </summary>
    Private Sub OPT_Loss_ResistanceCurve_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_ResistanceCurve.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If Not OPT_Loss_ResistanceCurve.Checked Then Exit Sub

        If Not LoadFlag Then
            ChkCustomVal(CMB_CustomList)
            ' Fit types outside the polynomial to XY interpolation range are reset to polynomial.
            If FormJctObj.SpecificJunctionType.CurveFitType < curvefittypeEnums.curvefittypePolynomial Or FormJctObj.SpecificJunctionType.CurveFitType > curvefittypeEnums.curvefittypeXYInterpolation Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
        End If

        TAB_Curve.Visible = True
        TAB_Curve_Graph.TabVisible = True
        TAB_Curve_ParametersAndConstants.TabVisible = True
        LossControlArrangement(Me, 1)
        DisplaySpecWinCurveData(Me, FormJctObj, 0)
        SpecWindowLoadMultiplierHeaders(Me, False, "", False, False, False, 0)

        With BTN_Constants
            ' After a user change, focus moves to the Constants button and it flashes to show that
            ' curve constants are needed.
            If .Visible And .Enabled And Not LoadFlag Then .Focus() : ButtonFlash(True)
        End With

        If HighlightOn = -1 Then Call ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' The tube configuration model takes its loss from the tube material and friction frames, so
    ''' no loss box, constants or curve are shown.
    ''' </summary>
    Private Sub OPT_Loss_TubeConfiguration_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_TubeConfiguration.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If Not OPT_Loss_TubeConfiguration.Checked Then Exit Sub

        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)

        LBL_Loss.Visible = False
        TXT_Loss.Visible = False
        BTN_Constants.Visible = False
        TAB_Curve.Visible = False
        FRM_TubeMaterial.Visible = True
        FRM_Friction.Visible = True

        If HighlightOn = -1 Then Call ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Switches to a typed friction value: the box is enabled, the friction units list is reloaded
    ''' and the database combo disabled.
    ''' </summary>
    Private Sub OPT_FrictionDatabase_Unspecified_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FrictionDatabase_Unspecified.CheckedChanged
        If Not OPT_FrictionDatabase_Unspecified.Checked Then Exit Sub
        EnableTextBox(TXT_Friction, True, False, False)
        ' The units text is saved before the reload so the same unit is chosen again if it still
        ' exists.
        Dim fricUnitsText As String = CMB_FrictionUnits.Text
        Load_Roughness_Text(CMB_FrictionType)
        If UnitsExist(fricUnitsText) Then CMB_FrictionUnits.SelectedIndex = Find_ComboBox_ListIndex(CMB_FrictionUnits, fricUnitsText, False, False)
        CMB_FrictionDatabase.Enabled = False
    End Sub

    Private Sub OPT_FrictionDatabase_Database_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FrictionDatabase_Database.CheckedChanged
        If Not OPT_FrictionDatabase_Database.Checked Then Exit Sub
        CMB_FrictionDatabase.Enabled = True
        LoadFrictionDatabase()
    End Sub

    ''' <summary>
    ''' Stores the index chosen in a constants grid drop-down for use after the edit.
    ''' </summary>
    Private Sub GRD_Constants_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.ComboCloseUp
        NewGridComboIndex = GRD_Constants.ComboIndex
    End Sub

    Private Sub GRD_HeatRateConstants_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_HeatRateConstants.ComboCloseUp
        NewGridComboIndex = GRD_HeatRateConstants.ComboIndex
    End Sub

    ''' <summary>
    ''' A right click opens the edit menu at the cursor. The grid's own mouse handling is cancelled,
    ''' so the selection does not move.
    ''' </summary>
    Private Sub GRD_LossMultiplier_BeforeMouseDown(sender As System.Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_LossMultiplier.BeforeMouseDown
        If e.Button <> Windows.Forms.MouseButtons.Right Then Return
        mEditGrid.Show(CType(sender, Control), e.X, e.Y)
        e.Cancel = True
    End Sub

    Private Sub GRD_LossMultiplier_SetupEditor(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.SetupEditor
        ' The cell editor gets the same menu, so a right click while editing shows the grid menu
        ' and not the text box default.
        GRD_LossMultiplier.Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub mEditGrid_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mEditGrid.Opening

    End Sub

    ''' <summary>
    ''' A double-click redraws only while Update is enabled, that is after the maximum axis value
    ''' has been typed.
    ''' </summary>
    Private Sub GRA_Curve_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRA_Curve.DoubleClick
        If BTN_UpdateGraph.Enabled Then Call BTN_UpdateGraph_Click(BTN_UpdateGraph, New System.EventArgs())
    End Sub

End Class
