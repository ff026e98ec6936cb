' Drives the solution-method panel of a user control: it fills the method combo box, maps between
' combo positions and solution-method enum values, enables and shows the inputs each method needs,
' and marks bad numeric inputs with an icon. Choosing the Recommended or User Specified option
' rebuilds the combo, locks or unlocks the increment text boxes, and then revalidates. The combo
' handler sets the Enabled flags that ValidateControlInputs reads, so validation results depend on
' that handler having run. Both index-mapping functions read OPT_Recommended, so that option must
' be set before either is called.
Imports DevExpress.XtraCharts.Native
Imports C1.Util
Imports System.Math


Partial Class AS_SolutionMethodUC
    Inherits System.Windows.Forms.UserControl

    Public WithEvents BTN_SetAsDefault As System.Windows.Forms.Button
    Public WithEvents BTN_UserDefault As System.Windows.Forms.Button
    ''' <summary>
    ''' When this option is checked, GetIncremType returns 1 and ValidateControlInputs checks the
    ''' length box instead of the segment-count box.
    ''' </summary>
    Public WithEvents OPT_IncrementType_Length As System.Windows.Forms.RadioButton
    Public WithEvents LBL_MachIncrement As System.Windows.Forms.Label
    ''' <summary>
    ''' Enabled for combo indices 0, 1 and 3 and disabled for 2, 4 and 5 by the combo handler.
    ''' </summary>
    Public WithEvents FRM_Control As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Shown only while the combo is at index 5 (Lumped Isothermal).
    ''' </summary>
    Public WithEvents LBL_IsothermalTemperature As System.Windows.Forms.Label
    ''' <summary>
    ''' The combo handler rebuilds this text on each selection, appending a second paragraph for the
    ''' methods that switch march type.
    ''' </summary>
    Public WithEvents LBL_SolutionExplanation As System.Windows.Forms.Label
    Public WithEvents BTN_Help As System.Windows.Forms.Button


#Region "Common Methods"
    Friend Enum SolutionControlDataBlock
        All
        Method
        Tolerance
        General
        Special
    End Enum

#End Region

#Region "Toolbar Buttons"



    ''' <summary>
    ''' Moves the user-default button into the app-default slot and the set-as-default button into
    ''' the help slot, so the pair takes over those positions on this form.
    ''' </summary>
    Friend Sub SetupSolutionControlForAnalysisSetupForm()
        'Set controls for Analysis Setup Form
        BTN_UserDefault.Left = BTN_AppDefaults.Left
        BTN_SetAsDefault.Left = BTN_Help.Left
    End Sub




    ''' <summary>
    ''' Scrolls the grid five rows per wheel event instead of one. A positive Delta (wheel up) moves
    ''' up; for example, TopRow 8 becomes 3.
    ''' </summary>
    Private Sub GRD_AdvancedParams_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles GRD_AdvancedParams.MouseWheel
        With GRD_AdvancedParams
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub

#End Region

#Region "Input Validation"
    ''' <summary>
    ''' Handles TXT_NumSegments.TextChanged, and both option handlers also call it directly with
    ''' Nothing arguments, which is possible because sender and e are never read. Each of its four
    ''' checks either hides the icon or shows it pointing right, and a disabled box always has its
    ''' icon hidden.
    ''' </summary>
    Private Sub ValidateControlInputs(sender As Object, e As EventArgs) Handles TXT_NumSegments.TextChanged

        'Validate numer of segements
        If OPT_IncrementType_Length.Checked Then
            ' In length mode the segment-count icon is cleared first, so an icon left over from
            ' segment-count mode does not stay visible.
            HideControlUndefinedIcon(TXT_NumSegments)
            If TXT_LengthSegments.Enabled Then
                ' Length, segment count and Mach increment are checked against a lower bound of
                ' zero. The temperature check below spans the full Single range.
                If ValueOK(TXT_LengthSegments.Text, 0, False, Single.MaxValue, True, CommonNumbers.ValidationDataType.Float) Then
                    HideControlUndefinedIcon(TXT_LengthSegments)
                Else
                    ShowControlUndefinedIcon(TXT_LengthSegments, ArrowDirection.Right)
                End If
            Else
                HideControlUndefinedIcon(TXT_LengthSegments)
            End If
        Else
            ' The reverse of the length branch: clears any stale length icon before checking the
            ' segment count as an Int.
            HideControlUndefinedIcon(TXT_LengthSegments)
            If TXT_NumSegments.Enabled Then
                If ValueOK(TXT_NumSegments.Text, 0, False, Integer.MaxValue, True, CommonNumbers.ValidationDataType.Int) Then
                    HideControlUndefinedIcon(TXT_NumSegments)
                Else
                    ShowControlUndefinedIcon(TXT_NumSegments, ArrowDirection.Right)
                End If
            Else
                HideControlUndefinedIcon(TXT_NumSegments)
            End If
        End If

        ' The Mach increment is checked in both increment modes, because its Enabled state depends
        ' on the chosen method and not on the increment type.
        If TXT_MachIncrement.Enabled Then
            If ValueOK(TXT_MachIncrement.Text, 0, False, Single.MaxValue, True, CommonNumbers.ValidationDataType.Float) Then
                HideControlUndefinedIcon(TXT_MachIncrement)
            Else
                ShowControlUndefinedIcon(TXT_MachIncrement, ArrowDirection.Right)
            End If
        Else
            HideControlUndefinedIcon(TXT_MachIncrement)
        End If


        ' Index 5 is the only method that shows the temperature box, so for any other index its
        ' icon is always hidden.
        If CMB_MethodType.SelectedIndex = 5 Then
            ' Any value that parses as a Single passes, because both bounds are the Single limits.
            If ValueOK(TXT_IsothermalTemperature.Text, Single.MinValue, True, Single.MaxValue, True, CommonNumbers.ValidationDataType.Float) Then
                HideControlUndefinedIcon(TXT_IsothermalTemperature)
            Else
                ShowControlUndefinedIcon(TXT_IsothermalTemperature, ArrowDirection.Right)
            End If
        Else
            HideControlUndefinedIcon(TXT_IsothermalTemperature)
        End If
    End Sub
#End Region

#Region "Other Methods"

    ''' <summary>
    ''' Each entry's value equals its position, 0 to 5. IndexFromSolutionMethod,
    ''' SolutionMethodFromIndex and the combo handler all rely on that position order.
    ''' </summary>
    Private Sub LoadMethodCombo()
        'Load Solution Methods Combo
        With CMB_MethodType
            .BindStart()
            .AFTListAdd("Length March", 0)
            .AFTListAdd("Length March With Mach Number Limits", 1)
            .AFTListAdd("Mach Number March", 2)
            .AFTListAdd("Mach Number March With Length Limits", 3)
            .AFTListAdd("Lumped Adiabatic", 4)
            .AFTListAdd("Lumped Isothermal", 5)
            .BindEnd()
        End With
    End Sub

    ''' <summary>
    ''' Maps the stored method to a combo position. RecommendedMethod goes to 0 in Recommended mode,
    ''' because the combo then holds a single entry, and to 1 otherwise. For example,
    ''' RecommendedMethod with User Specified checked gives 1. A method that matches no case returns
    ''' the Integer default, 0.
    ''' </summary>
    Private Function IndexFromSolutionMethod() As Integer
        'Get combo index in variable
        Select Case SolutionMethodData.fo.SolutionMethod
            Case SolutionMethodEnum.LengthMarchMethod
                Return 0
            Case SolutionMethodEnum.RecommendedMethod
                If OPT_Recommended.Checked Then
                    Return 0
                Else
                    Return 1
                End If
            Case SolutionMethodEnum.MachNumberMarchMethod
                Return 2
            Case SolutionMethodEnum.PressureChangeMarchMethod
                Return 3
            Case SolutionMethodEnum.LumpedAdiabaticMethod
                Return 4
            Case SolutionMethodEnum.LumpedIsothermalMethod
                Return 5
        End Select
    End Function

    ''' <summary>
    ''' The inverse of IndexFromSolutionMethod. Index 0 means RecommendedMethod only in Recommended
    ''' mode, where the sole entry is the Mach-limited length march. A SelectedIndex of -1 matches
    ''' no case and returns the Integer default, 0.
    ''' </summary>
    Private Function SolutionMethodFromIndex() As Integer
        'Get combo index in variable
        Select Case CMB_MethodType.SelectedIndex
            Case 0
                If OPT_Recommended.Checked Then
                    Return SolutionMethodEnum.RecommendedMethod
                Else
                    Return SolutionMethodEnum.LengthMarchMethod
                End If
            Case 1 : Return SolutionMethodEnum.RecommendedMethod
            Case 2 : Return SolutionMethodEnum.MachNumberMarchMethod
            Case 3 : Return SolutionMethodEnum.PressureChangeMarchMethod
            Case 4 : Return SolutionMethodEnum.LumpedAdiabaticMethod
            Case 5 : Return SolutionMethodEnum.LumpedIsothermalMethod
        End Select
    End Function

#End Region

#Region "Solution Method Combobox"

    ''' <summary>
    ''' Sets enabled and visible states and the explanation for the chosen index. Any index outside
    ''' 0 to 5 leaves the controls unchanged. The handler does not revalidate inputs; icons are
    ''' refreshed on the next segment-count text change or option toggle.
    ''' </summary>
    Private Sub CMB_MethodType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_MethodType.SelectedIndexChanged
        Select Case CMB_MethodType.SelectedIndex

            ' In Recommended mode the only entry at index 0 is "Length March With Mach Number
            ' Limits", so this branch matches case 1. Otherwise index 0 is the plain length march.
            Case 0 'Length March Method
                If OPT_Recommended.Checked Then
                    FRM_Control.Enabled = True
                    LBL_MachIncrement.Enabled = True
                    TXT_MachIncrement.Enabled = True
                    CHK_UseLumpedMethodFirst.Enabled = True
                    CHK_UseLumpedMethodFirst.Visible = True
                    LBL_IsothermalTemperature.Enabled = False
                    LBL_IsothermalTemperature.Visible = False
                    TXT_IsothermalTemperature.Enabled = False
                    TXT_IsothermalTemperature.Visible = False
                    CMB_IsothermalTemperatureUnits.Enabled = False
                    CMB_IsothermalTemperatureUnits.Visible = False
                    CHK_AllowIsothermalPipeOverride.Enabled = False
                    CHK_AllowIsothermalPipeOverride.Visible = False
                    LBL_SolutionExplanation.Text = "The Length March Method solves the governing equations by marching down each pipe in increments of constant length. This method offers the best accuracy for cases where Mach Number changes are small. It also is the least sensitive to initial conditions."
                    LBL_SolutionExplanation.Text += vbCrLf & vbCrLf & "When the length of the step results in the Maximum Mach Number Increment being exceeded, the solution method changes to the Mach March method to ensure that excessive Mach Numbers changes to do not occur across the computing section."
                Else
                    ' The plain length march uses no Mach limit, so the Mach increment inputs are
                    ' disabled and only the first explanation paragraph is shown.
                    FRM_Control.Enabled = True
                    LBL_MachIncrement.Enabled = False
                    TXT_MachIncrement.Enabled = False
                    CHK_UseLumpedMethodFirst.Enabled = True
                    CHK_UseLumpedMethodFirst.Visible = True
                    LBL_IsothermalTemperature.Enabled = False
                    LBL_IsothermalTemperature.Visible = False
                    TXT_IsothermalTemperature.Enabled = False
                    TXT_IsothermalTemperature.Visible = False
                    CMB_IsothermalTemperatureUnits.Enabled = False
                    CMB_IsothermalTemperatureUnits.Visible = False
                    CHK_AllowIsothermalPipeOverride.Enabled = False
                    CHK_AllowIsothermalPipeOverride.Visible = False
                    LBL_SolutionExplanation.Text = "The Length March Method solves the governing equations by marching down each pipe in increments of constant length. This method offers the best accuracy for cases where Mach Number changes are small. It also is the least sensitive to initial conditions."
                End If

            Case 1 'Length March Method with Mach Increment
                FRM_Control.Enabled = True
                LBL_MachIncrement.Enabled = True
                TXT_MachIncrement.Enabled = True
                CHK_UseLumpedMethodFirst.Enabled = True
                CHK_UseLumpedMethodFirst.Visible = True
                LBL_IsothermalTemperature.Enabled = False
                LBL_IsothermalTemperature.Visible = False
                TXT_IsothermalTemperature.Enabled = False
                TXT_IsothermalTemperature.Visible = False
                CMB_IsothermalTemperatureUnits.Enabled = False
                CMB_IsothermalTemperatureUnits.Visible = False
                CHK_AllowIsothermalPipeOverride.Enabled = False
                CHK_AllowIsothermalPipeOverride.Visible = False
                LBL_SolutionExplanation.Text = "The Length March Method solves the governing equations by marching down each pipe in increments of constant length. This method offers the best accuracy for cases where Mach Number changes are small. It also is the least sensitive to initial conditions."
                LBL_SolutionExplanation.Text += vbCrLf & vbCrLf & "When the length of the step results in the Maximum Mach Number Increment being exceeded, the solution method changes to the Mach March method to ensure that excessive Mach Numbers changes to do not occur across the computing section."

            Case 2 'Mach Number March Method
                ' The Mach march steps by Mach number alone, so the frame is disabled while the
                ' Mach increment stays enabled.
                FRM_Control.Enabled = False
                LBL_MachIncrement.Enabled = True
                TXT_MachIncrement.Enabled = True
                CHK_UseLumpedMethodFirst.Enabled = True
                CHK_UseLumpedMethodFirst.Visible = True
                LBL_IsothermalTemperature.Enabled = False
                LBL_IsothermalTemperature.Visible = False
                TXT_IsothermalTemperature.Enabled = False
                TXT_IsothermalTemperature.Visible = False
                CMB_IsothermalTemperatureUnits.Enabled = False
                CMB_IsothermalTemperatureUnits.Visible = False
                CHK_AllowIsothermalPipeOverride.Enabled = False
                CHK_AllowIsothermalPipeOverride.Visible = False
                LBL_SolutionExplanation.Text = "The Mach Number March Method solves the governing equations by marching down each pipe in increments of Mach number. This method offers more accurate answers especially when Mach Numbers are high (>0.5) and when sonic choking occurs."

            Case 3 'Pressure Change March Method
                FRM_Control.Enabled = True
                LBL_MachIncrement.Enabled = True
                TXT_MachIncrement.Enabled = True
                CHK_UseLumpedMethodFirst.Enabled = True
                CHK_UseLumpedMethodFirst.Visible = True
                LBL_IsothermalTemperature.Enabled = False
                LBL_IsothermalTemperature.Visible = False
                TXT_IsothermalTemperature.Enabled = False
                TXT_IsothermalTemperature.Visible = False
                CMB_IsothermalTemperatureUnits.Enabled = False
                CMB_IsothermalTemperatureUnits.Visible = False
                CHK_AllowIsothermalPipeOverride.Enabled = False
                CHK_AllowIsothermalPipeOverride.Visible = False
                ' Reuses the Mach march text and adds the paragraph on falling back to length
                ' steps, which is why the frame stays enabled here.
                LBL_SolutionExplanation.Text = "The Mach Number March Method solves the governing equations by marching down each pipe in increments of Mach number. This method offers more accurate answers especially when Mach Numbers are high (>0.5) and when sonic choking occurs."
                LBL_SolutionExplanation.Text += vbCrLf & vbCrLf & "When the length required to reach the specified Mach Number exceeds the Maximum Length Step criteria for a particular pipe, the solution method changes to the Length March method to ensure that length steps are not too large across the computing section."

            Case 4 'Lumped Adiabatic Method
                ' Both lumped methods disable the increment inputs. Adiabatic keeps the
                ' lumped-first check box visible but disabled, while isothermal hides it.
                FRM_Control.Enabled = False
                LBL_MachIncrement.Enabled = False
                TXT_MachIncrement.Enabled = False
                CHK_UseLumpedMethodFirst.Enabled = False
                CHK_UseLumpedMethodFirst.Visible = True
                LBL_IsothermalTemperature.Enabled = False
                LBL_IsothermalTemperature.Visible = False
                TXT_IsothermalTemperature.Enabled = False
                TXT_IsothermalTemperature.Visible = False
                CMB_IsothermalTemperatureUnits.Enabled = False
                CMB_IsothermalTemperatureUnits.Visible = False
                CHK_AllowIsothermalPipeOverride.Enabled = False
                CHK_AllowIsothermalPipeOverride.Visible = False
                LBL_SolutionExplanation.Text = "The Lumped Adiabatic Method ignores all heat transfer input on pipes and junction elevation changes. For most applications junction elevation effects are negligible."
                LBL_SolutionExplanation.Text += " It offers greatly reduced solution times and improved convergence."

            Case 5 'Lumped Isothermal Method
                FRM_Control.Enabled = False
                LBL_MachIncrement.Enabled = False
                TXT_MachIncrement.Enabled = False
                CHK_UseLumpedMethodFirst.Enabled = False
                CHK_UseLumpedMethodFirst.Visible = False
                ' The only case that shows and enables the isothermal temperature, units and
                ' pipe-override controls.
                LBL_IsothermalTemperature.Enabled = True
                LBL_IsothermalTemperature.Visible = True
                TXT_IsothermalTemperature.Enabled = True
                TXT_IsothermalTemperature.Visible = True
                CMB_IsothermalTemperatureUnits.Enabled = True
                CMB_IsothermalTemperatureUnits.Visible = True
                CHK_AllowIsothermalPipeOverride.Enabled = True
                CHK_AllowIsothermalPipeOverride.Visible = True
                LBL_SolutionExplanation.Text = "The Lumped Isothermal Method sets all pipes to the specified termperature and ignores junction elevation changes. For most applications junction elevation effects are negligible."
                LBL_SolutionExplanation.Text += " It offers greatly reduced solution times and improved convergence."

        End Select
    End Sub
#End Region

#Region "Calculation Method"

    Private Sub OPT_Reccommended_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Recommended.CheckedChanged
        ' CheckedChanged fires on both check and uncheck, so this exit makes sure setup runs only
        ' for the button that has just been checked.
        If Not OPT_Recommended.Checked Then Exit Sub

        ' Replaces the list with one entry that carries value 1 at position 0. This single entry
        ' is what IndexFromSolutionMethod and SolutionMethodFromIndex assume in Recommended mode.
        With CMB_MethodType
            .BindStart()
            .AFTListAdd("Length March With Mach Number Limits", 1)
            .BindEnd()
            .SelectedIndex = 0
        End With

        'Set increment control to preset integer value
        OPT_IncrementType_NumSegment.Checked = True
        ' Fixes the segment count at 2 and makes the box read-only. Disabling the length option
        ' keeps the user in segment-count mode.
        TXT_NumSegments.Text = "2"
        TXT_NumSegments.ReadOnly = True
        TXT_NumSegments.BackColor = SystemColors.Control
        OPT_IncrementType_Length.Enabled = False

        'Set increment control to preset Mach Increment
        TXT_MachIncrement.Text = "0.01"
        TXT_MachIncrement.ReadOnly = True
        TXT_MachIncrement.BackColor = SystemColors.Control

        ' Setting TXT_NumSegments.Text may already trigger validation through TextChanged, but the
        ' Mach increment is set after that. This explicit call makes sure the 0.01 value is
        ' checked too.
        ValidateControlInputs(Nothing, Nothing)
    End Sub

    Private Sub OPT_UserSpecified_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_UserSpecified.CheckedChanged
        If Not OPT_UserSpecified.Checked Then Exit Sub

        ' Restores all six entries and selects index 1, the Mach-limited length march, which is
        ' the nearest match to the single Recommended entry.
        LoadMethodCombo()
        CMB_MethodType.SelectedIndex = 1  'set to Length March With Mach Number Limits

        'Set increment to user control
        TXT_NumSegments.ReadOnly = False
        TXT_NumSegments.BackColor = Color.White
        OPT_IncrementType_Length.Enabled = True
        TXT_MachIncrement.ReadOnly = False
        TXT_MachIncrement.BackColor = Color.White

        ' Revalidates because the read-only boxes have become editable and the method has changed.
        ValidateControlInputs(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Returns 1 for length increments and 0 for a segment count. SetIncremType reads back the same
    ''' encoding.
    ''' </summary>
    Private Function GetIncremType() As Integer
        If OPT_IncrementType_Length.Checked Then Return 1 Else Return 0
    End Function

    ''' <summary>
    ''' Only 0 selects the segment-count option; any other value, such as 2, selects the length
    ''' option.
    ''' </summary>
    Private Sub SetIncremType(type As Integer)
        If type = 0 Then
            OPT_IncrementType_NumSegment.Checked = True
        Else
            OPT_IncrementType_Length.Checked = True
        End If
    End Sub
#End Region


End Class
