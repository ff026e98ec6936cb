' Handles the optimization-level and strategy radio buttons of the sizing control and keeps the
' optimization method list in step with them. Each level handler acts only when its button becomes
' checked. It stores a level number in OptimizationData, calls XferOptCostInfo, and then enables
' or hides the parameter and advanced frames. The strategy handlers store GeneralStrategy and swap
' the gradient and genetic-algorithm frames. Every handler calls LoadOptMethods, which rebuilds
' LST_OptimizationMethod from the options chosen in FRM_Parameters and FRM_Optimize and tries to
' keep the previous selection.
Option Strict Off
Option Explicit On
Partial Public Class SizingMethodUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Text boxes and labels for the scaling, convergence, gradient and genetic-algorithm settings;
    ''' WithEvents lets Handles clauses in this partial class attach to them.
    ''' </summary>
    Public WithEvents TXT_ConstraintTolScaleFactor As System.Windows.Forms.TextBox
    Public WithEvents LBL_ConstraintTolScaleFactor As System.Windows.Forms.Label
    Public WithEvents TXT_ConstraintScaleFactor As System.Windows.Forms.TextBox
    Public WithEvents LBL_ConstraintScaleFactor As System.Windows.Forms.Label
    Public WithEvents TXT_ObjScaledValue As System.Windows.Forms.TextBox
    Public WithEvents LBL_ObjScaledValue As System.Windows.Forms.Label
    Public WithEvents FRM_HardConvergence As System.Windows.Forms.GroupBox
    Public WithEvents TXT_AbsoluteObjConvergence As System.Windows.Forms.TextBox
    Public WithEvents lbl_AbsoluteObjConvergence As System.Windows.Forms.Label
    Public WithEvents TXT_RelativeObjConvergence As System.Windows.Forms.TextBox
    Public WithEvents lbl_RelativeObjConvergence As System.Windows.Forms.Label
    Public WithEvents FRM_Gradient As System.Windows.Forms.GroupBox
    Public WithEvents TXT_AbsoluteFiniteDifference As System.Windows.Forms.TextBox
    Public WithEvents lbl_AbsoluteFiniteDifference As System.Windows.Forms.Label
    ''' <summary>
    ''' The two AFTComboBox fields are Friend rather than Public, so only code in this assembly can
    ''' reach them.
    ''' </summary>
    Friend WithEvents CMB_GradientMethod As CodeBase.AFTComboBox
    Public WithEvents TXT_RelativeFiniteDifference As System.Windows.Forms.TextBox
    Public WithEvents lbl_GradientMethod As System.Windows.Forms.Label
    Public WithEvents lbl_RelativeFiniteDifference As System.Windows.Forms.Label
    Public WithEvents FRM_GAControl As System.Windows.Forms.GroupBox
    Public WithEvents TXT_GABonusFactor As System.Windows.Forms.TextBox
    Public WithEvents LBL_GABonusFactor As System.Windows.Forms.Label
    Public WithEvents TXT_GAPenaltyFactor As System.Windows.Forms.TextBox
    Public WithEvents LBL_GAPenaltyFactor As System.Windows.Forms.Label
    Public WithEvents TXT_GAMutationRate As System.Windows.Forms.TextBox
    Public WithEvents LBL_GAMutationRate As System.Windows.Forms.Label
    Public WithEvents TXT_GACrossoverRate As System.Windows.Forms.TextBox
    Public WithEvents LBL_GACrossoverRate As System.Windows.Forms.Label
    Public WithEvents TXT_GARandomNumberSeed As System.Windows.Forms.TextBox
    Public WithEvents LBL_GARandomNumberSeed As System.Windows.Forms.Label
    Public WithEvents FRM_Population As System.Windows.Forms.GroupBox
    Public WithEvents TXT_GAPopulation As System.Windows.Forms.TextBox
    Friend WithEvents CMB_GANumDiscreteAboveOptimum As CodeBase.AFTComboBox
    Public WithEvents TXT_GAPopulationMultiplier As System.Windows.Forms.TextBox
    Public WithEvents LBL_GANumDiscreteAboveOptimum As System.Windows.Forms.Label

    Private Sub OPT_Optimize_DoNotOptimize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Optimize_DoNotOptimize.CheckedChanged
        ' CheckedChanged also fires when a button is cleared; only the newly checked button does
        ' the work, so each level change is handled once.
        If OPT_Optimize_DoNotOptimize.Checked = False Then
            Exit Sub
        End If
        OptimizationData.OptimizeLevel = 0
        XferOptCostInfo()
        LoadOptMethods()
        ' With no optimization the advanced frame is hidden and the parameter frame disabled, the
        ' same as in the calculate-costs handler.
        Me.FRM_AdvOptControl.Visible = False
        FRM_Parameters.Enabled = False
    End Sub

    Private Sub LoadOptMethods()

        Dim m, i As Integer

        ' When EXE_Mode is True, any error during the rebuild is skipped and the next statement
        ' runs, so a failed call leaves the list as far as it got rather than raising.
        If EXE_Mode = True Then On Error Resume Next

        With LST_OptimizationMethod
            ' Keep the value, not the index, of the current selection, or -1 when nothing is
            ' selected, so the same method can be found again after the list is rebuilt.
            If ( .SelectedIndex >= 0 ) Then
                m = LST_OptimizationMethod.AFTListSelectedValue
            Else
                m = -1
            End If
            .BindStart()


            ' The option index in FRM_Parameters picks the group of methods, and the index in
            ' FRM_Optimize decides whether that group is offered; any other combination leaves the
            ' list empty.
            Select Case GetOption(FRM_Parameters, -1)
                Case 0
                    Select Case GetOption(FRM_Optimize, -1)
                        Case 2, 3
                            ' Each item is added as its text with the method number as its value;
                            ' the order is 1, 3, 2, 4, so list position and method number differ.
                            .AFTListAdd(GetOptimizationMethodText(1, False), 1)
                            .AFTListAdd(GetOptimizationMethodText(3, False), 3)
                            .AFTListAdd(GetOptimizationMethodText(2, False), 2)
                            .AFTListAdd(GetOptimizationMethodText(4, False), 4)
                    End Select
                    .BindEnd()
                    ' Method 1 becomes the default pick, which the saved selection below may
                    ' replace.
                    .AFTListSetSelectedItem(GetOptimizationMethodText(1, False), True)

                Case 1
                    Select Case GetOption(FRM_Optimize, -1)
                        Case 3
                            ' Methods 5 to 9 are listed only when the FRM_Optimize index is 3,
                            ' with method 6 as the default.
                            .AFTListAdd(GetOptimizationMethodText(5, False), 5)
                            .AFTListAdd(GetOptimizationMethodText(6, False), 6)
                            .AFTListAdd(GetOptimizationMethodText(7, False), 7)
                            .AFTListAdd(GetOptimizationMethodText(8, False), 8)
                            .AFTListAdd(GetOptimizationMethodText(9, False), 9)
                            .BindEnd()
                            .AFTListSetSelectedItem(GetOptimizationMethodText(6, False), True)
                    End Select
            End Select

            .BindEnd()
            ' Restore the earlier choice only if something was selected and the FRM_Optimize index
            ' is 2 or more. Example: with value 3 saved and the list rebuilt as 1, 3, 2, 4,
            ' AFTListGetIndex(3) finds it and its name is reselected over the default. A value
            ' missing from the new list gives i below 0, and the default stays.
            If ((m >= 0) And (GetOption(FRM_Optimize, -1) >= 2)) Then
                i = LST_OptimizationMethod.AFTListGetIndex(m)
                If (i >= 0) Then .AFTListSetSelectedItem(.AFTList(.AFTListGetIndex(m)).Name, True)
            End If
        End With
    End Sub

    Private Sub OPT_Optimize_CalculateCosts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Optimize_CalculateCosts.CheckedChanged
        If OPT_Optimize_CalculateCosts.Checked = False Then
            Exit Sub
        End If
        OptimizationData.OptimizeLevel = 2
        XferOptCostInfo()
        LoadOptMethods()
        Me.FRM_AdvOptControl.Visible = False
        FRM_Parameters.Enabled = False
    End Sub

    Private Sub OPT_Optimize_Continuous_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Optimize_Continuous.CheckedChanged
        If OPT_Optimize_Continuous.Checked = False Then
            Exit Sub
        End If
        OptimizationData.OptimizeLevel = 4
        XferOptCostInfo()
        ' This level disables the genetic-algorithm button, so the strategy is first moved to
        ' gradient-based; checking that button runs the gradient handler, which rebuilds the
        ' method list too.
        If (OPT_Strategy_GeneticAlgorithm.Checked) Then
            OPT_Strategy_GradientBased.Checked = True
        End If
        OPT_Strategy_GeneticAlgorithm.Enabled = False
        FRM_Parameters.Enabled = True
        Me.FRM_AdvOptControl.Visible = True
        LoadOptMethods()
    End Sub

    Private Sub OPT_Optimize_Discrete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Optimize_Discrete.CheckedChanged
        If OPT_Optimize_Discrete.Checked = False Then
            Exit Sub
        End If
        OptimizationData.OptimizeLevel = 5
        XferOptCostInfo()

        ' Discrete optimization re-enables the genetic-algorithm button that the continuous
        ' handler disables.
        OPT_Strategy_GeneticAlgorithm.Enabled = True
        FRM_Parameters.Enabled = True
        Me.FRM_AdvOptControl.Visible = True
        LoadOptMethods()
    End Sub

    Private Sub OPT_Strategy_GradientBased_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Strategy_GradientBased.CheckedChanged
        If OPT_Strategy_GradientBased.Checked = False Then
            Exit Sub
        End If
        ' While LoadFlag is True, GeneralStrategy and the advanced parameters stay as they are,
        ' and only the layout below changes.
        If LoadFlag = False Then
            OptimizationData.GeneralStrategy = 0
            LoadAdvOptParameters()
        End If
        Me.FRM_GradientMethodControl.Visible = True
        Me.FRM_GeneticAlgorithmControl.Visible = False
        ' FRM_RemainingControls is moved to sit directly under whichever strategy frame is
        ' visible, so its position follows that frame's height.
        Me.FRM_RemainingControls.Top = FRM_GradientMethodControl.Top + FRM_GradientMethodControl.Height
        Me.FRM_RemainingControls.Visible = True
        LoadOptMethods()
    End Sub

    Private Sub OPT_Strategy_GeneticAlgorithm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Strategy_GeneticAlgorithm.CheckedChanged
        If OPT_Strategy_GeneticAlgorithm.Checked = False Then
            Exit Sub
        End If
        If LoadFlag = False Then
            OptimizationData.GeneralStrategy = 1
            LoadAdvOptParameters()
        End If
        Me.FRM_GradientMethodControl.Visible = False
        Me.FRM_GeneticAlgorithmControl.Visible = True
        ' Same stacking as in the gradient handler, now under the genetic-algorithm frame.
        Me.FRM_RemainingControls.Top = FRM_GeneticAlgorithmControl.Top + FRM_GeneticAlgorithmControl.Height
        Me.FRM_RemainingControls.Visible = True
        LoadOptMethods()
    End Sub
End Class
