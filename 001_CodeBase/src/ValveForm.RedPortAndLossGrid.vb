Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iSpecWinCurveData
    Implements iCommonJunctionTransientform
    Implements iSpecWinOptimization

    '////////////////////////////////////////////////////////////////////////////////////////
    '///////////////////////////////COMMON JUNCTION STUFF////////////////////////////////////
    '////////////////////////////////////////////////////////////////////////////////////////
    Private Sub BTN_CVInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CVInfo.Click
        Dim message As String
        'Cv and Xt as defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD), Flow Equations for Sizing Control Valves,
        'Approved August 27, 2012. Note that there are numerous other definitions of Cv
        'for gas valves which yield different pressure drop predictions than ANSI/ISA-75.01.01-2012 (60534-2-1 MOD).
        'Data for valve Kv, if defined according to ANSI/ISA-75.01.01-2012 (60534-2-1 MOD), can be converted to Cv
        'by the following relationship:
        '   Kv = 0.865 * Cv
        message = "Cv and Xt as defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD), Flow Equations for Sizing Control Valves,"
        message &= " Approved August 27, 2012. Note that there are numerous other definitions of Cv"
        message &= " for gas valves which yield different pressure drop predictions than ANSI/ISA-75.01.01-2012 (60534-2-1 MOD)."
        message &= " Data for valve Kv, if defined according to ANSI/ISA-75.01.01-2012 (60534-2-1 MOD), can be converted to Cv"
        message &= " by the following relationship: Kv = 0.865 * Cv"
        message &= vbNewLine & vbNewLine
        'FL and FD are correction factors to Cv for non-turbulent flow, also defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD).
        'If the flow is turbulent, FD and FL do not impact results.
        message &= "FL and FD are correction factors to Cv for non-turbulent flow, also defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD)."
        message &= " If the flow is turbulent, FD and FL do not impact results."
        message &= vbNewLine & vbNewLine
        'Entering valve inner diameter allows calculation of pressure losses due to inlet and outlet
        'pipe area changes, as specified in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD).
        message &= "Entering valve inner diameter allows calculation of pressure losses due to inlet and outlet"
        message &= " pipe area changes, as specified in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD)."
        MsgBox(message, MsgBoxStyle.Information, AFTAppName)
    End Sub
    Private Sub BTN_FDInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_FDInfo.Click
        Dim message As String
        'FD is a correction factor to Cv for non-turbulent flow, defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD).
        'If this value is available from the manufacturer, the manufacturer value should be used.
        'If the flow is turbulent, FD does not impact results and is thus not needed.
        message = "FD is a correction factor to Cv for non-turbulent flow, defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD)."
        message &= " If this value is available from the manufacturer, the manufacturer value should be used."
        message &= vbNewLine & vbNewLine
        message &= "If the flow is turbulent, FD does not impact results and is thus not needed."
        MsgBox(message, MsgBoxStyle.Information, AFTAppName)
    End Sub
    Private Sub BTN_FLInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_FLInfo.Click
        Dim message As String
        'FL is a correction factor to Cv for non-turbulent flow, defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD).
        'If this value is available from the manufacturer, the manufacturer value should be used.
        'If the flow is turbulent, FL does not impact results and is thus not needed.
        message = "FL is a correction factor to Cv for non-turbulent flow, defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD)."
        message &= " If this value is available from the manufacturer, the manufacturer value should be used."
        message &= vbNewLine & vbNewLine
        message &= "If the flow is turbulent, FL does not impact results and is thus not needed."
        MsgBox(message, MsgBoxStyle.Information, AFTAppName)
    End Sub
    Private Sub BTN_IDInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_IDInfo.Click
        Dim message As String
        'Entering valve inner diameter allows calculation of pressure losses due to inlet and outlet
        'pipe area changes, as specified in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD). If the pipe and valve diameters are the same
        'this data will have no effect.
        'If area change losses are accounted for elsewhere, this field should be left blank.
        message &= "Entering valve inner diameter allows calculation of pressure losses due to inlet and outlet"
        message &= " pipe area changes, as specified in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD). If the pipe and valve diameters are the same"
        message &= " this data will have no effect."
        message &= vbNewLine & vbNewLine
        message &= "If area change losses are accounted for elsewhere, this field should be left blank."
        MsgBox(message, MsgBoxStyle.Information, AFTAppName)
    End Sub
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
        ' The cost manager works on JctObj slot 0. A junction at a positive index is copied there
        ' first and copied back only on OK, so Cancel leaves FormJctObj unchanged.
        If CurrentJctIndex > 0 Then
            'CHECK TO SEE IF JCT OBJ HAS BEEN DECLARED
            GlobalMod.JctObj(0) = Nothing
            GlobalMod.JctObj(0) = New CJctCommon
            GlobalMod.JctObj(0).InitializeJctType(FormJctObj.JctType)
            GlobalMod.JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If

        Dim SetCostForm As New CostApplyMgrForm
        SetCostForm.SetupForm(objtypesEnum.objtypeJct, 0)

        Dim result As System.Windows.Forms.DialogResult = SetCostForm.ShowDialog(Me)
        If result = System.Windows.Forms.DialogResult.OK Then
            FormJctObj.CopyMeFrom(GlobalMod.JctObj(0), 9)
            FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End If
        SetCostForm.Dispose()
    End Sub
    Private Sub CHK_Special_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_Special.CheckStateChanged
        If (CHK_Special.CheckState = System.Windows.Forms.CheckState.Checked) Then
            With OPT_Loss_CvConstant
                .Enabled = True
                .Text = "Flow Parameter Method"
            End With
            BTN_CVInfo.Visible = False
        Else
            With OPT_Loss_CvConstant
                ' Unchecking never leaves the Cv option selected; it moves the selection to
                ' constant K. The & in the text makes N the access key.
                If (.Checked = True) Then OPT_Loss_KConstant.Checked = True
                .Text = "Cv (A&NSI/ISA)"
            End With
            BTN_CVInfo.Visible = True
        End If
    End Sub
    Private Sub BTN_Constants_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Leave
        ' Leaving the button stops its flashing and restores the normal colour.
        Call ButtonFlash(False)
    End Sub

    '///////////////////////////////OPTIMIZATION CONSTRAINT STUFF////////////////////////////
    '////////////////////////////////////////////////////////////////////////////////////////
    Private Sub TransferOptimizationData()
        '----------------------------------------------------------------
        'PURPOSE: Transfer the optimization data from the screen to the
        '   the junction.
        '----------------------------------------------------------------
        Dim LstItem As AFTListItem
		' The error handler below is installed only when EXE_Mode is False; otherwise errors
		' propagate to the caller.
		Dim cJunction As CJctValve
		'ERROR HANDLER
        If EXE_Mode = False Then On Error GoTo ERRORHANDLER

		'CREATE SHORT HAND VARIABLE
		cJunction = FormJctObj.JValve
		'CLEAR ALL THE CONSTRAINTS
		If IsAutomatedSizingUsedAny() = True Then
			' Constraints are rebuilt from the checked items only when automated sizing is used
			' anywhere; otherwise the junction keeps the ones it has.
			Call cJunction.ClearConstraints()
			For Each LstItem In LST_Constraints.CheckedItems
				Call cJunction.AddConstraint(LstItem.Name)
			Next LstItem
		End If

		' An option index outside 0-2 leaves OptimizeFlag unchanged.
		Select Case GetOption(FRM_Sizing)
			Case 0	'No optimization performed
				cJunction.OptimizeFlag = OptimizationEnum.No_OptimizationFlag
			Case 1	'Optimize Area
				cJunction.OptimizeFlag = OptimizationEnum.Optimize_Area_Flag
			Case 2	'Optimize Both
				cJunction.OptimizeFlag = OptimizationEnum.Optimize_Both_Flag
		End Select

		'UN-POINT TO JUNCTION VARIABLE
		cJunction = Nothing

NORMAL_RETURN:
		Exit Sub
ERRORHANDLER:
		Call UnexpectedErrorMessage("ValveForm: TransferOptimizationData")
		Resume NORMAL_RETURN
	End Sub
	Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click
		' Any error silently ends the handler.
		On Error GoTo ErrHand
        Dim Index, j, NumConstraints As Integer
        Dim TempStr(1) As String
        Dim frm As GeneralJunctionOptimizationForm
		frm = New GeneralJunctionOptimizationForm
		frm.ShowDialog((Me))

		' Checked names are captured before the list is reloaded and re-applied after it, matched
		' by name. Names missing from the new list are dropped. TempStr is 1-based and element 0
		' is unused.
		With LST_Constraints
            NumConstraints = 0
            For Index = 0 To .AFTList.Count - 1
                If .GetItemChecked(Index) Then
					NumConstraints = NumConstraints + 1
                    ReDim Preserve TempStr(NumConstraints)
                    TempStr(NumConstraints) = LST_Constraints.AFTList(Index).Name
                End If
			Next
		End With

        Call Optimization.JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
		BTN_SelectConstraint_All.Enabled = (LST_Constraints.AFTList.Count > 0)
		BTN_SelectConstraint_None.Enabled = (LST_Constraints.AFTList.Count > 0)
        BTN_SelectConstraint_Invert.Enabled = (LST_Constraints.AFTList.Count > 0)

        If NumConstraints > 0 Then
            For j = 1 To NumConstraints
                If ItemIsInList(LST_Constraints, TempStr(j)) Then
                    SelectItemInList(LST_Constraints, TempStr(j), 0, True)
                End If
            Next
        End If

ExitHere:
        Exit Sub
ErrHand:
        Resume ExitHere
    End Sub
    Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click
        Dim frm As OptSummaryForm
        frm = New OptSummaryForm
		Call frm.ShowDialog((Me))
	End Sub
    Private Sub BTN_EditLossGrid_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditLossGrid.Click
        ' The transient-only items are hidden before the menu is shown under the button.
        mAddTime.Visible = False
        mCvVsTime.Visible = False
        mCvVsOpenPct.Visible = False
        mEditGrid.Show(Sender, 0, Sender.Height)
    End Sub
	Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
		Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing) - 1, GetOption(FRM_Sizing), LST_Constraints.CheckedItems.Count)
	End Sub
    Private Sub GRD_LossMultiplier_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.AfterEdit
		RowOnFocus = 0	
		ColOnFocus = 0
	End Sub
    Private Sub GRD_LossMultiplier_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.BeforeEdit
	End Sub
	Private Sub GRD_LossMultiplier_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_LossMultiplier.BeforeMouseDown
        ' Cancelling stops the grid's own right-click handling, so only this menu opens, at the
        ' click point.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mAddTime.Visible = False
            mEditGrid.Show(sender, e.X, e.Y)
            e.Cancel = True
        End If
    End Sub
    Private Sub GRD_LossMultiplier_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_LossMultiplier.KeyDownEdit
    End Sub
    Private Sub GRD_LossMultiplier_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.SetupEditor
        ' The editor gets the same menu, so right-clicking inside a cell being edited shows it
        ' too.
        GRD_LossMultiplier.Editor.ContextMenuStrip = mEditGrid
    End Sub
    Private Sub GRD_LossMultiplier_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_LossMultiplier.ValidateEdit
        Dim Message As String
        Dim Cancel As Boolean

        With GRD_LossMultiplier
            ' Empty text passes without checks, so a cell can always be cleared.
            If Len(.EditText) = 0 Then Exit Sub
            If Not IsNumeric(.EditText) Then
                Message = "Only real numbers are allowed."
                Message = Message & " Please enter a new value."
                MsgBox(Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.ApplicationModal, AFTAppName)
                eventArgs.Cancel = True
                GoTo ExitSub
            Else
                Cancel = False
                ' CheckParameterMagnitude takes a TextBox, so the edit text is copied into
                ' TXT_Check to be checked.
                TXT_Check.Text = .EditText
                Select Case .Col
                    Case 1
                        Call CheckParameterMagnitude(TXT_Check, "Diameter", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, Cancel)
                    Case 2, 4, 6, 8
                        Call CheckParameterMagnitude(TXT_Check, "Multiplier", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, Cancel)
                    ' Column 3 is range-checked only under loss models 0, 1 and 7; under other
                    ' models any number is accepted. Row 0 header text names the value in the
                    ' message.
                    Case 3   '"k"
                        '-----------------------------------------------
                        'CARNAHAN LOSS MODEL AND SUDDEN EXPENSION/ENLARGE
                        '   WHERE THIS DATA IS USED!
                        '-----------------------------------------------
                        Select Case GetOption(FRM_LossModel)
                            Case 0, 1, 7
                                Call CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 3), 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, Cancel)
                        End Select
                    Case 5   '"Xt"
                        '-----------------------------------------------
                        'CONSTANT Cv LOSS MODEL
                        '   WHERE THIS DATA IS USED!
                        '-----------------------------------------------
                        Call CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 5), 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, Cancel)
                    ' Cfg must lie in [0, 1) and FL in [0, 1]. The diameter and multipliers must
                    ' be above 0, and Xt at least 0.
                    Case 7   '"Cfg"
                        Call CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 7), 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 1, magnitudeValueTypeEnum.magnitudeLessThan, Cancel)
                    Case 9  'FL
                        Call CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 9), 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 1, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, Cancel)
                    Case Else
                End Select

                If Cancel Then
                    eventArgs.Cancel = True
                    GoTo ExitSub
                End If
            End If

            eventArgs.Cancel = False
        End With

ExitSub:
    End Sub
    Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick
        With BTN_Constants
            ' While the button is hidden or disabled, or the form is loading, ticks change nothing
            ' and the count pauses, but the timer keeps running.
            If .Visible And .Enabled And LoadFlag = False Then
                ' A flash is counted when the colour goes to FlashColor. Each flash takes two 250
                ' ms ticks, plus one final tick to stop: NumFlashes = 3 takes 7 ticks, about 1.75
                ' s.
                If ButtonFlashCount < GeneralPref.NumFlashes Then
                    If .BackColor = SystemColors.Control Then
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

    '////////////////////////////////////////////////////////////////////////////////////////
    '/////////////////////////////ILOSSDATA STUFF////////////////////////////////////////////
    '////////////////////////////////////////////////////////////////////////////////////////
    Private Sub ButtonFlash(ByRef State As Boolean)
        '----------------------------------------------------------------------
        'PURPOSE: And enabled flashing to the Junction Constants Button or the
        '   Junction Sizing Data button is appropriate.
        '----------------------------------------------------------------------
        If GeneralPref.NumFlashes = 0 Then Exit Sub

        ' Reached only when NumFlashes is not 0; a value of 0 means the timer is never started.
        ' The count restarts on every call.
        ButtonFlashCount = 0
        With TIM_ButtonFlash
            ' A True call while the timer already runs falls to the Else branch and stops the
            ' flashing.
            If State = True And .Enabled = False Then
                'Turn it on
                .Interval = 250
                .Enabled = True
            Else
                'Turn it off
                .Enabled = False
                BTN_Constants.BackColor = SystemColors.Control
            End If
        End With
    End Sub
    Private Sub BTN_GetNominalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GetNominalID.Click
        Call GetNominalID(Me)
    End Sub

    '////////////////////////////////////////////////////////////////////////////////////////
    '/////////////////////////////ISPECWIN FIXED LOSS STUFF//////////////////////////////////
    '////////////////////////////////////////////////////////////////////////////////////////
    Private Sub BTN_ScaleMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ScaleMultiplier.Click
		'----------------------------------------------------------------
		'PURPOSE:  Scale the loss multiplier columns be a factor of the
		'   diameter.
		'---------------------------------------------------------------
        'Add support for being able to scale a second diameter column
		SpecWindowMultiplierScale(GRD_LossMultiplier, "diameter", 2, 3)
		Select Case GetOption(FRM_LossModel)
            ' Columns 6-7 and 8-9 are scaled only under loss models 0 and 7; columns 2-3 are
            ' always scaled.
            Case 0, 7
				SpecWindowMultiplierScale(GRD_LossMultiplier, "diameter", 6, 7)
				SpecWindowMultiplierScale(GRD_LossMultiplier, "diameter", 8, 9)
		End Select
	End Sub

    '////////////////////////////////////////////////////////////////////////////////////////
    '/////////////////////////////ISPECWINDATA STUFF/////////////////////////////////////////
    '////////////////////////////////////////////////////////////////////////////////////////
	Private Sub GRD_TransientData_FirstTransient_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.BeforeEdit
		' Column 0 is never editable.
		If e.Col < 1 Then e.Cancel = True
	End Sub
	Private Sub GRD_TransientData_SecondTransient_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.BeforeEdit
		If e.Col < 1 Then e.Cancel = True
    End Sub
    Private Sub GRD_TransientData_FirstTransient_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_FirstTransient.ValidateEdit
        Dim Message As String

        With GRD_TransientData_FirstTransient
            ' Empty text is accepted, and any numeric value passes with no range check.
            If Len(.EditText) = 0 Then Exit Sub
            '-----------------------------------------------
            'CHECK VALIDITY OF INPUT DATA
            '-----------------------------------------------
            If Not IsNumeric(.EditText) Then
                Message = "Only real numbers are allowed."
                Message = Message & " Please enter a new value."
                MsgBox(Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.ApplicationModal, AFTAppName)
                e.Cancel = True
                GoTo ExitSub
            End If

            e.Cancel = False
        End With

ExitSub:
    End Sub
    Private Sub GRD_TransientData_SecondTransient_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_SecondTransient.ValidateEdit
        Dim Message As String

        With GRD_TransientData_SecondTransient
            If Len(.EditText) = 0 Then Exit Sub
            '-----------------------------------------------
            'CHECK VALIDITY OF INPUT DATA
            '-----------------------------------------------
            If Not IsNumeric(.EditText) Then
                Message = "Only real numbers are allowed."
                Message = Message & " Please enter a new value."
                MsgBox(Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.ApplicationModal, AFTAppName)
                e.Cancel = True
                GoTo ExitSub
            End If

            e.Cancel = False
        End With

ExitSub:
    End Sub

    Friend Sub ConfigureRedPortLossModel(Optional ByVal LocalConfigOnly As Object = False)
        ' Stored in a field because CalculateRedPortK reads it; the Object argument is converted
        ' to Boolean here.
        ConfigOnly = LocalConfigOnly
        ' Dividing by 0.08333333 (1/12) multiplies by 12. The port size below is scaled the same
        ' way after Convert_To_Feet, so both sizes share one unit and Beta is a pure ratio.
        ' Example: a base diameter of 0.5 gives varLineSize = 6.0 and varLineArea = 28.274.
        varLineSize = GetBaseDiameter() / 0.08333333
        varLineArea = 3.1415927 * varLineSize ^ 2 / 4

        If LBL_PortDia.Text.Contains("Area") Then
            ' 0.0069444438888889 is about 1/144, the squared form of the same scale. The entered
            ' area becomes the diameter of a round port of that area: an area scaled to 1.0 gives
            ' sqrt(4/pi) = 1.128.
            varRedPortDia = (CSingle(TXT_PortDia.Text) * Convert_To_Feet_Squared(CMB_RedPortUnits.Text) / 0.0069444438888889 / 3.1415927 * 4) ^ 0.5
        Else
            varRedPortDia = CSingle(TXT_PortDia.Text) * Convert_To_Feet(CMB_RedPortUnits.Text) / 0.08333333
        End If

        ' These boxes and TXT_PortDia must hold numbers before this runs. CSingle throws on empty
        ' or non-numeric text, and there is no error handler here.
        varInletAngle = CSingle(TXT_InletAngle.Text)      'DEGREES
        varOutletAngle = CSingle(TXT_OutletAngle.Text)     'DEGREES
        ' ft depends only on the line size. It must be set before the case below, because
        ' CalculateRedPortK multiplies it by each type's K_Multi to form K1.
        ft = f_t(CSingle(varLineSize))


        ' A disabled outlet box means the outlet angle mirrors the inlet angle.
        If TXT_OutletAngle.Enabled = False Then
            varOutletAngle = CSingle(TXT_InletAngle.Text)
        End If

        ' The types differ only in K_Multi, whether the angles are forced to 180 degrees, and
        ' which coefficient becomes K. AbruptReduction must run before CalculateRedPortK so the
        ' forced angles are the ones used. A type outside 0-18 leaves K at its previous value.
        Select Case CMB_RedPortType.AFTListSelectedValue
            Case 0  'Abrupt reduction (6.1-1)
                Call AbruptReduction()
                Call CalculateRedPortK(8.0)
                K = F6
            ' Cases 1 and 15 keep the entered angles. Below 45 degrees, K = F5 uses the sine terms
            ' F1 and F3; otherwise K = F6 uses the square-root term F2 and F4.
            Case 1  'Reduction with convergent cone (6.2-1 or 6.1-1)
                Call CalculateRedPortK(8.0)
                If varInletAngle < 45 Then
                    K = F5
                Else
                    K = F6
                End If
            Case 2, 3  'Bell-shaped reduction or sharp-edged orifice in large tank
                Call AbruptReduction()
                Call CalculateRedPortK(340.0)
                K = F7
            Case 4 'Sharp-edged orifice in pipe
                Call AbruptReduction()
                Call CalculateRedPortK(150.0)
                K = F7

            Case 5 'Abrupt reduction between sharp-edged orifice and pipe
                Call AbruptReduction()
                Call CalculateRedPortK(55.0)
                K = F7
            Case 6 'Sharp reduction between thick-edged orifice and pipe
                Call AbruptReduction()
                Call CalculateRedPortK(55.0)
                K = F7
            Case 7 'Thin-walled orifice
                Call AbruptReduction()
                Call CalculateRedPortK(600.0)
                K = F7
            Case 8 ' Square edged cylindrical orifice inserted into a pipe
                Call AbruptReduction()
                Call CalculateRedPortK(55.0)
                K = F7
            Case 9 'Sharp-edged orifice between pipes
                Call AbruptReduction()
                Call CalculateRedPortK(400.0)
                K = F7
            Case 10 'Square-edged cylindrical orifice between pipes
                Call AbruptReduction()
                Call CalculateRedPortK(200.0)
                K = F7
            Case 11 'Short Cylindrical nozzle between orifices (6.3-3)
                Call AbruptReduction()
                Call CalculateRedPortK(300.0)
                K = F7
            Case 12 'Square edged nozzle inserted between large pipes (6.3-4)
                Call AbruptReduction()
                Call CalculateRedPortK(350.0)
                K = F7
            Case 13 'Roll-in Face
                Call AbruptReduction()
                Call CalculateRedPortK(55.0)
                K = F7
            Case 14 'Rough Cast Face
                Call AbruptReduction()
                Call CalculateRedPortK(55.0)
                K = F7
            Case 15 'Reduction with convergent cone, modeled with K1/K factors
                'The method does not give exact results when used for abrupt
                'reduction of the following type: 1<a1/a<1.2, where strong
                'constriction immediately after the cross section change
                'occurs. For most practical census however the errors due
                ' to the above-mentioned limitations are small and can be ignored.
                Call CalculateRedPortK(3.0)
                If varInletAngle < 45 Then
                    K = F5
                Else
                    K = F6
                End If

            Case 16 'zero-length with flanges
                ' The flag must be set before CalculateRedPortK, which reads it for the unit
                ' switch and then clears it.
                UsePortAreaFlag = True
                Call AbruptReduction()
                Call CalculateRedPortK(18.0)
                K = F6
            Case 17 'Long orifice section having one end projecting into large pipe
                UsePortAreaFlag = True
                Call AbruptReduction()
                Call CalculateRedPortK(30.0)
                K = F6
            Case 18 'nearly zero-length orifice between two pipes
                UsePortAreaFlag = True
                Call AbruptReduction()
                Call CalculateRedPortK(90.0)
                K = F6
        End Select

        If HighlightOn = True Then Call ToggleHighlightTwice()

        ' K is zero whenever CalculateRedPortK zeroed the coefficients. Invalid sizes and
        ' configure-only calls therefore leave the loss box blank rather than showing 0.
        If K > 0 Then
            TXT_Loss.Text = RoundNumber(K, 0, 4)
        Else
            TXT_Loss.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Forces both angles to 180 degrees, which makes each half-angle sine 1. It locks the inlet
    ''' box at "180" with the same-angle box checked and disabled, so the user cannot change it.
    ''' </summary>
    Friend Sub AbruptReduction()
        varInletAngle = 180
        varOutletAngle = 180

        EnableTextBox(TXT_InletAngle, False, True, True)
        TXT_InletAngle.Text = "180"
        CHK_AngleSame.Checked = True
        CHK_AngleSame.Enabled = False
    End Sub
    ''' <summary>
    ''' Undoes the lock AbruptReduction puts on the angle inputs. Both angle boxes are left empty
    ''' and must be filled before the next ConfigureRedPortLossModel call.
    ''' </summary>
    Friend Sub SymetricReduction()
        TXT_InletAngle.Text = ""
        EnableTextBox(TXT_InletAngle, True, True, False)
        TXT_OutletAngle.Text = ""
        CHK_AngleSame.Checked = True
        CHK_AngleSame.Enabled = True
    End Sub
    Friend Sub CalculateRedPortK(ByVal K_Multi As Single)

        ' In configure-only mode the units list and label are switched. The diameter branch
        ' re-reads the port size with the newly loaded units; the area branch keeps the caller's
        ' varRedPortDia.
        If ConfigOnly Then
            If UsePortAreaFlag Then
                Call Load_Area_Units(CMB_RedPortUnits)
                LBL_PortDia.Text = "Port Area (a1)"
            Else
                Call Load_Diameter_Units(CMB_RedPortUnits)
                LBL_PortDia.Text = "Port Diameter (d1)"
                varRedPortDia = CSingle(TXT_PortDia.Text) * Convert_To_Feet(CMB_RedPortUnits.Text) / 0.08333333
            End If
        End If
        ' Reset after every call, so area entry applies only to the call that directly follows
        ' setting the flag (cases 16-18). Every other type falls back to diameter entry.
        UsePortAreaFlag = False

        ' With a non-negative line size, a port larger than the line clears F5-F7. It also resets
        ' the port text to the line size or area in the selected units, truncated to three
        ' decimals (2.54999 becomes 2.549). This runs even on a configure-only call.
        If varRedPortDia > varLineSize Then
            If varLineSize >= 0 Then
                MsgBox("Port size must be smaller than the line size")
                If LBL_PortDia.Text.Contains("Area") Then
                    TXT_PortDia.Text = Math.Truncate(varLineArea * 0.0069444438888889 / Convert_To_Feet_Squared(CMB_RedPortUnits.Text) * 1000) / 1000
                Else
                    TXT_PortDia.Text = Math.Truncate(varLineSize * 0.08333333 / Convert_To_Feet(CMB_RedPortUnits.Text) * 1000) / 1000
                End If
                TXT_PortDia.Focus()
                F5 = 0
                F6 = 0
                F7 = 0
            End If
            Exit Sub
        End If

        ' Beta^4 divides every term below, so this check must stay ahead of them. A zero line
        ' size, port diameter or angle, or a negative product, zeroes F5-F7 instead. A
        ' configure-only call always stops here after the unit and label switch, so it never
        ' produces a coefficient.
        If varLineSize * varRedPortDia * varInletAngle * varOutletAngle <= 0 Or ConfigOnly Then
            F5 = 0
            F6 = 0
            F7 = 0
            Exit Sub
        End If

        ' Both branches leave Beta as a port-to-line diameter ratio. In area mode it is the square
        ' root of the area ratio: a port a quarter of the line area gives Beta2 = 0.25 and Beta =
        ' 0.5.
        If LBL_PortDia.Text.Contains("Area") Then
            varRedPortArea = CSingle(TXT_PortDia.Text) * Convert_To_Feet_Squared(CMB_RedPortUnits.Text) / 0.0069444438888889
            Beta2 = varRedPortArea / varLineArea
            Beta = CSng(CommonNumbers.Sqrt(Beta2))
        Else
            Beta = (varRedPortDia) / varLineSize 'nondimesional
        End If

        'Define K,F1-F7 to be used later in LossElementCalculations
        K1 = (K_Multi * ft) 'nondimensional
        ' Worked example for an abrupt reduction with Beta = 0.5. Both angles are 180, so each
        ' half-angle sine is 1. Beta^2 = 0.25 and Beta^4 = 0.0625, so F1 = 0.8*0.75/0.0625 = 9.6,
        ' F2 = 0.5*0.75/0.0625 = 6.0, F3 = 2.6*0.5625/0.0625 = 23.4 and F4 = 9.0. Angles are held
        ' in degrees and only the half-angle is converted to radians.
        F1 = 0.8 * Math.Sin((varInletAngle / 2) * 3.1415927 / 180) * (1 - (Beta ^ 2)) / (Beta ^ 4)
        F2 = 0.5 * (1 - (Beta ^ 2)) * CommonNumbers.Sqrt(System.Math.Sin((varInletAngle / 2) * 3.1415927 / 180)) / (Beta ^ 4)
        F3 = 2.6 * Math.Sin((varOutletAngle / 2) * 3.1415927 / 180) * ((1 - (Beta ^ 2)) ^ 2) / (Beta ^ 4)
        F4 = ((1 - (Beta ^ 2)) ^ 2) / (Beta ^ 4)
        ' Every coefficient adds K1/Beta^4, so K1 = K_Multi*ft grows quickly as the port shrinks.
        ' With Beta = 0.5 this term is 16*K1, giving F5 = 16*K1 + 33.0, F6 = 16*K1 + 15.0 and F7 =
        ' 16*K1 + 7.5.
        F5 = (K1 / (Beta ^ 4)) + F1 + F3
        F6 = (K1 / (Beta ^ 4)) + F2 + F4
        F7 = (K1 / (Beta ^ 4)) + (Beta * (F2 + F4))
    End Sub
End Class
