' Collects optimizer control settings from this control's text boxes and combo boxes and writes
' them into the shared OptimizationData.GACtrlData and OptimizationData.DOTCtrlData tables. Each
' text box follows the same cycle. Entering it shows a description chosen by the box's Tag.
' Leaving it clears that description, checks the value against a lower bound of zero and, if the
' check passes, parses the text into a fixed slot of one table. When the check fails, focus goes
' back to the box, so the user stays there until the value passes, and the combo box handlers do
' nothing while LoadFlag is set.
Partial Public Class SizingMethodUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The population multiplier must be strictly greater than zero: 0 is rejected, while 1 passes
    ''' and is stored as a whole number in GACtrlData slot 1.
    ''' </summary>
    Private Sub TXT_GAPopulationMultiplier_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_GAPopulationMultiplier.Leave
        Dim ErrFlag As Boolean
        'check the data value for the textbox
        LBL_Description.Text = "Description:"
        ' The parameter name passed to the check comes from the slot picked by the box's Tag, but
        ' the value below goes to a literal slot, so changing either the Tag or the literal index
        ' means changing the other to match.
        CheckParameterMagnitude(TXT_GAPopulationMultiplier, OptimizationData.GACtrlData(CInt(TXT_GAPopulationMultiplier.Tag)).ParamName, 0.0!, magnitudeValueTypeEnum.greaterthan, 0.0!, magnitudeValueTypeEnum.notused, ErrFlag, False)
        ' ErrFlag starts as False and is only read after the check has run, so the check is what
        ' reports a failure through it.
        If Not ErrFlag Then
            OptimizationData.GACtrlData(1).ParamVal = CommonNumbers.CLong(TXT_GAPopulationMultiplier.Text, False)
        Else
            ' Moving focus back here keeps the user in this box until the value passes the check.
            TXT_GAPopulationMultiplier.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The second argument is 1 for boxes whose values go into GACtrlData and 0 for boxes stored in
    ''' DOTCtrlData, matching the table each Leave handler writes.
    ''' </summary>
    Private Sub TXT_GARandomNumberSeed_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_GARandomNumberSeed.Enter
        'display the description of the textbox/combo box
        UpdateDescription(CommonNumbers.CInteger(CStr(CType(sender, Control).Tag), False), 1)
    End Sub
    Private Sub TXT_GARandomNumberSeed_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_GARandomNumberSeed.Leave
        Dim ErrFlag As Boolean
        'check the data value for the textbox
        LBL_Description.Text = "Description:"
        ' The greaterequal bound accepts a seed of 0, unlike the strict bound used for the
        ' population multiplier.
        CheckParameterMagnitude(TXT_GARandomNumberSeed, OptimizationData.GACtrlData(CInt(TXT_GARandomNumberSeed.Tag)).ParamName, 0.0!, magnitudeValueTypeEnum.greaterequal, 0.0!, magnitudeValueTypeEnum.notused, ErrFlag, False)
        If Not ErrFlag Then
            ' The seed is parsed as a whole number and stored in GACtrlData slot 4.
            OptimizationData.GACtrlData(4).ParamVal = CommonNumbers.CLong(TXT_GARandomNumberSeed.Text, False)
        Else
            TXT_GARandomNumberSeed.Focus()
        End If
    End Sub
    Private Sub TXT_Generations_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_Generations.Enter
        'display the description of the textbox/combo box
        UpdateDescription(CommonNumbers.CInteger(CStr(CType(sender, Control).Tag), False), 1)
    End Sub
    Private Sub TXT_Generations_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_Generations.Leave
        Dim ErrFlag As Boolean
        'check the data value for the textbox
        LBL_Description.Text = "Description:"
        ' The inclusive bound accepts a generation count of 0.
        CheckParameterMagnitude(TXT_Generations, OptimizationData.GACtrlData(CInt(TXT_Generations.Tag)).ParamName, 0.0!, magnitudeValueTypeEnum.greaterequal, 0.0!, magnitudeValueTypeEnum.notused, ErrFlag, False)
        If Not ErrFlag Then
            ' Leaving the consecutive generations box with a valid value overwrites this slot, so
            ' the number stored here is kept only if that box is not left afterwards.
            OptimizationData.GACtrlData(3).ParamVal = CommonNumbers.CLong(TXT_Generations.Text, False)
        Else
            TXT_Generations.Focus()
        End If
    End Sub
    Private Sub TXT_GenerationsConsecutive_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_GenerationsConsecutive.Enter
        'display the description of the textbox/combo box
        UpdateDescription(CommonNumbers.CInteger(CStr(CType(sender, Control).Tag), False), 1)
    End Sub
    Private Sub TXT_GenerationsConsecutive_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_GenerationsConsecutive.Leave
        Dim ErrFlag As Boolean
        'check the data value for the textbox
        LBL_Description.Text = "Description:"
        ' The consecutive generation count uses a strict bound, so 0 is rejected and focus returns
        ' to the box.
        CheckParameterMagnitude(TXT_GenerationsConsecutive, OptimizationData.GACtrlData(CInt(TXT_GenerationsConsecutive.Tag)).ParamName, 0.0!, magnitudeValueTypeEnum.greaterthan, 0.0!, magnitudeValueTypeEnum.notused, ErrFlag, False)
        If Not ErrFlag Then
            OptimizationData.GACtrlData(5).ParamVal = CommonNumbers.CLong(TXT_GenerationsConsecutive.Text, False)
            ' Each valid consecutive count also sets the total generation slot 3 to 100000,
            ' replacing the value from TXT_Generations; for example, entering 50 here leaves slot
            ' 5 at 50 and slot 3 at 100000.
            OptimizationData.GACtrlData(3).ParamVal = CDbl("100000")
        Else
            TXT_GenerationsConsecutive.Focus()
        End If
    End Sub
    Private Sub TXT_InitialPenaltyMultiplier_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_InitialPenaltyMultiplier.Enter
        'display the description of the textbox/combo box
        UpdateDescription(CommonNumbers.CInteger(CStr(CType(sender, Control).Tag), False), 0)
    End Sub
    ''' <summary>
    ''' The initial penalty multiplier is parsed as a real number rather than a whole number, so
    ''' fractional values such as 0.5 pass the strict positive check and are stored as entered.
    ''' </summary>
    Private Sub TXT_InitialPenaltyMultiplier_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_InitialPenaltyMultiplier.Leave
        Dim ErrFlag As Boolean
        'check the data value for the textbox
        LBL_Description.Text = "Description:"
        CheckParameterMagnitude(TXT_InitialPenaltyMultiplier, OptimizationData.DOTCtrlData(CInt(TXT_InitialPenaltyMultiplier.Tag)).ParamName, 0.0!, magnitudeValueTypeEnum.greaterthan, 0.0!, magnitudeValueTypeEnum.notused, ErrFlag, False)
        If Not ErrFlag Then
            OptimizationData.DOTCtrlData(11).ParamVal = CommonNumbers.CDouble(TXT_InitialPenaltyMultiplier.Text, False, False)
        Else
            TXT_InitialPenaltyMultiplier.Focus()
        End If
    End Sub
    Private Sub TXT_MaxBranchAndBoundDesignVars_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_MaxBranchAndBoundDesignVars.Enter
        'display the description of the textbox/combo box
        UpdateDescription(CommonNumbers.CInteger(CStr(CType(sender, Control).Tag), False), 0)
    End Sub
    Private Sub TXT_MaxBranchAndBoundDesignVars_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_MaxBranchAndBoundDesignVars.Leave
        Dim ErrFlag As Boolean
        'check the data value for the textbox
        LBL_Description.Text = "Description:"
        ' The maximum number of branch and bound design variables may be 0 because this bound is
        ' inclusive.
        CheckParameterMagnitude(TXT_MaxBranchAndBoundDesignVars, OptimizationData.DOTCtrlData(CInt(TXT_MaxBranchAndBoundDesignVars.Tag)).ParamName, 0.0!, magnitudeValueTypeEnum.greaterequal, 0.0!, magnitudeValueTypeEnum.notused, ErrFlag, False)
        If Not ErrFlag Then
            ' The value is stored as a whole number in DOTCtrlData slot 13.
            OptimizationData.DOTCtrlData(13).ParamVal = CommonNumbers.CLong(TXT_MaxBranchAndBoundDesignVars.Text, False)
        Else
            TXT_MaxBranchAndBoundDesignVars.Focus()
        End If
    End Sub
    Private Sub TXT_MaxIterations_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_MaxIterations.Enter
        'display the description of the textbox/combo box
        UpdateDescription(CommonNumbers.CInteger(CStr(CType(sender, Control).Tag), False), 0)
    End Sub
    Private Sub TXT_MaxIterations_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_MaxIterations.Leave
        Dim ErrFlag As Boolean
        'check the data value for the textbox
        LBL_Description.Text = "Description:"
        ' Maximum iterations must be strictly greater than zero and is stored as a whole number in
        ' DOTCtrlData slot 1.
        CheckParameterMagnitude(TXT_MaxIterations, OptimizationData.DOTCtrlData(CInt(TXT_MaxIterations.Tag)).ParamName, 0.0!, magnitudeValueTypeEnum.greaterthan, 0.0!, magnitudeValueTypeEnum.notused, ErrFlag, False)
        If Not ErrFlag Then
            OptimizationData.DOTCtrlData(1).ParamVal = CommonNumbers.CLong(TXT_MaxIterations.Text, False)
        Else
            TXT_MaxIterations.Focus()
        End If
    End Sub
    Private Sub TXT_MaxSubIterations_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_MaxSubIterations.Enter
        'display the description of the textbox/combo box
        UpdateDescription(CommonNumbers.CInteger(CStr(CType(sender, Control).Tag), False), 0)
    End Sub
    Private Sub TXT_MaxSubIterations_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_MaxSubIterations.Leave
        Dim ErrFlag As Boolean
        'check the data value for the textbox
        LBL_Description.Text = "Description:"
        ' Maximum sub-iterations follow the same strict positive rule and go into DOTCtrlData slot
        ' 3.
        CheckParameterMagnitude(TXT_MaxSubIterations, OptimizationData.DOTCtrlData(CInt(TXT_MaxSubIterations.Tag)).ParamName, 0.0!, magnitudeValueTypeEnum.greaterthan, 0.0!, magnitudeValueTypeEnum.notused, ErrFlag, False)
        If Not ErrFlag Then
            OptimizationData.DOTCtrlData(3).ParamVal = CommonNumbers.CLong(TXT_MaxSubIterations.Text, False)
        Else
            TXT_MaxSubIterations.Focus()
        End If
    End Sub
    Private Sub TXT_ObjScaledValue_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_ObjScaledValue.Enter
        'display the description of the textbox/combo box
        UpdateDescription(CommonNumbers.CInteger(CStr(CType(sender, Control).Tag), False), 0)
    End Sub
    ''' <summary>
    ''' This handler skips CheckParameterMagnitude, so zero and negative scaled objective values are
    ''' not rejected and focus is never sent back.
    ''' </summary>
    Private Sub TXT_ObjScaledValue_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_ObjScaledValue.Leave
        'check the data value for the textbox
        LBL_Description.Text = "Description:"
        ' The text goes straight through CommonNumbers.CDouble into DOTCtrlData slot 17.
        OptimizationData.DOTCtrlData(17).ParamVal = CommonNumbers.CDouble(TXT_ObjScaledValue.Text, False, False)
    End Sub
    Private Sub TXT_PenaltyParameterMultiplier_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_PenaltyParameterMultiplier.Enter
        'display the description of the textbox/combo box
        UpdateDescription(CommonNumbers.CInteger(CStr(CType(sender, Control).Tag), False), 0)
    End Sub
    Private Sub TXT_PenaltyParameterMultiplier_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_PenaltyParameterMultiplier.Leave
        Dim ErrFlag As Boolean
        'check the data value for the textbox
        LBL_Description.Text = "Description:"
        ' The penalty parameter multiplier must be strictly positive and is stored as a real
        ' number in DOTCtrlData slot 12.
        CheckParameterMagnitude(TXT_PenaltyParameterMultiplier, OptimizationData.DOTCtrlData(CInt(TXT_PenaltyParameterMultiplier.Tag)).ParamName, 0.0!, magnitudeValueTypeEnum.greaterthan, 0.0!, magnitudeValueTypeEnum.notused, ErrFlag, False)
        If Not ErrFlag Then
            OptimizationData.DOTCtrlData(12).ParamVal = CommonNumbers.CDouble(TXT_PenaltyParameterMultiplier.Text, False, False)
        Else
            TXT_PenaltyParameterMultiplier.Focus()
        End If
    End Sub
    Private Sub TXT_RelativeFiniteDifference_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_RelativeFiniteDifference.Enter
        'display the description of the textbox/combo box
        UpdateDescription(CommonNumbers.CInteger(CStr(CType(sender, Control).Tag), False), 0)
    End Sub
    Private Sub TXT_RelativeFiniteDifference_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_RelativeFiniteDifference.Leave
        Dim ErrFlag As Boolean
        'check the data value for the textbox
        LBL_Description.Text = "Description:"
        ' The relative finite difference step must be strictly greater than zero; a value of 0
        ' sends focus back to the box.
        CheckParameterMagnitude(TXT_RelativeFiniteDifference, OptimizationData.DOTCtrlData(CInt(TXT_RelativeFiniteDifference.Tag)).ParamName, 0.0!, magnitudeValueTypeEnum.greaterthan, 0.0!, magnitudeValueTypeEnum.notused, ErrFlag, False)
        If Not ErrFlag Then
            ' Fractional steps are kept because the value is parsed as a real number.
            OptimizationData.DOTCtrlData(9).ParamVal = CommonNumbers.CDouble(TXT_RelativeFiniteDifference.Text, False, False)
        Else
            TXT_RelativeFiniteDifference.Focus()
        End If
    End Sub
    Private Sub TXT_RelativeObjConvergence_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_RelativeObjConvergence.Enter
        'display the description of the textbox/combo box
        UpdateDescription(CommonNumbers.CInteger(CStr(CType(sender, Control).Tag), False), 0)
    End Sub
    Private Sub TXT_RelativeObjConvergence_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_RelativeObjConvergence.Leave
        Dim ErrFlag As Boolean
        'check the data value for the textbox
        LBL_Description.Text = "Description:"
        ' The relative objective convergence value also needs a strictly positive value and is
        ' stored as a real number in DOTCtrlData slot 8.
        CheckParameterMagnitude(TXT_RelativeObjConvergence, OptimizationData.DOTCtrlData(CInt(TXT_RelativeObjConvergence.Tag)).ParamName, 0.0!, magnitudeValueTypeEnum.greaterthan, 0.0!, magnitudeValueTypeEnum.notused, ErrFlag, False)
        If Not ErrFlag Then
            OptimizationData.DOTCtrlData(8).ParamVal = CommonNumbers.CDouble(TXT_RelativeObjConvergence.Text, False, False)
        Else
            TXT_RelativeObjConvergence.Focus()
        End If
    End Sub
    Private Sub TXT_ViolatedConstraintTol_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_ViolatedConstraintTol.Enter
        'display the description of the textbox/combo box
        UpdateDescription(CommonNumbers.CInteger(CStr(CType(sender, Control).Tag), False), 0)
    End Sub
    ''' <summary>
    ''' Like the scaled objective box, this handler does no magnitude check, so any value
    ''' CommonNumbers.CDouble returns for the text is stored.
    ''' </summary>
    Private Sub TXT_ViolatedConstraintTol_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_ViolatedConstraintTol.Leave
        'check the data value for the textbox
        LBL_Description.Text = "Description:"
        ' The violated constraint tolerance goes into DOTCtrlData slot 6 without a bound check.
        OptimizationData.DOTCtrlData(6).ParamVal = CommonNumbers.CDouble(TXT_ViolatedConstraintTol.Text, False, False)
    End Sub

    Private Sub CMB_GradientMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_GradientMethod.SelectedIndexChanged
        ' While LoadFlag is set, the list is still being filled, and returning here keeps that
        ' loading from overwriting the stored gradient method.
        If LoadFlag Then Exit Sub
        ' SelectedValue is converted with CDbl, so every item in the list needs a numeric value.
        OptimizationData.DOTCtrlData(20).ParamVal = CDbl(CMB_GradientMethod.SelectedValue)
    End Sub

    Private Sub CMB_IPRINT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_IPRINT.SelectedIndexChanged
        ' The same LoadFlag guard stops list loading from changing DOTCtrlData slot 18.
        If LoadFlag Then Exit Sub
        ' Slot 18 gets 0 unless LoadGradient is True and CHK_IPRINT is checked. For example, with
        ' LoadGradient True, the box checked and the third item selected, slot 18 becomes 2; with
        ' the box unchecked it stays 0 whatever is selected.
        If LoadGradient = False Then
            OptimizationData.DOTCtrlData(18).ParamVal = 0
        ElseIf CHK_IPRINT.Checked = True Then
            ' Here the list position is stored rather than SelectedValue, so the order of the
            ' items decides the number stored.
            OptimizationData.DOTCtrlData(18).ParamVal = CMB_IPRINT.SelectedIndex
        Else
            OptimizationData.DOTCtrlData(18).ParamVal = 0
        End If
    End Sub

End Class
