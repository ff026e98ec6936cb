' Checks and copies the solution-control settings on this user control into SolutionMethodData.
' DataOnCloseOK runs a series of range checks on the text boxes, all writing into one shared error
' flag, and returns the inverse of that flag. Two of the checks are written inline: one for the
' isothermal temperature and one for the temperature-limit order. These show their own message,
' clear CloseFormFlag and raise the flag. TransferSolutionData copies the controls in up to four
' blocks: tolerance, method, general and special. The first three share a ByRef CompleteDefinition
' flag, which any required zero or blank value turns False, and the result is written to
' FORMMDI(0).
Partial Friend Class AS_SolutionMethodUC
  Inherits System.Windows.Forms.UserControl

  ''' <summary>
  ''' Set True at the start of DataOnCloseOK and set False only by the inline temperature checks
  ''' that show a message, so it records whether the last validation pass asked to keep the form
  ''' open.
  ''' </summary>
  Private CloseFormFlag As Boolean

  ''' <summary>
  ''' Destination of every Transfer routine; all values are written through its fo member.
  ''' </summary>
  Friend SolutionMethodData As AnalysisSetup.SolutionControlData

  Public WithEvents CHK_UseLumpedMethodFirst As System.Windows.Forms.CheckBox
  Public WithEvents CHK_AllowIsothermalPipeOverride As System.Windows.Forms.CheckBox
  Public WithEvents TXT_IsothermalTemperature As System.Windows.Forms.TextBox
  Public WithEvents CMB_IsothermalTemperatureUnits As CodeBase.AFTUnitComboBox
  Public WithEvents CMB_LengthUnits As CodeBase.AFTUnitComboBox
  Public WithEvents OPT_IncrementType_NumSegment As System.Windows.Forms.RadioButton
  Public WithEvents TXT_LengthSegments As System.Windows.Forms.TextBox
  Public WithEvents TXT_MachIncrement As System.Windows.Forms.TextBox
  Public WithEvents OPT_EnthalpyToleranceType_Absolute As System.Windows.Forms.RadioButton
  Public WithEvents OPT_EnthalpyToleranceType_Relative As System.Windows.Forms.RadioButton
  Public WithEvents TXT_Enthalpy_Tolerance_Relative As System.Windows.Forms.TextBox
  Public WithEvents CMB_Enthalpy_AbsToleranceUnits As CodeBase.AFTUnitComboBox
  Public WithEvents OPT_EnthalpyToleranceType_Either As System.Windows.Forms.RadioButton
  Public WithEvents OPT_EnthalpyToleranceType_Both As System.Windows.Forms.RadioButton
  Public WithEvents TXT_Enthalpy_Tolerance_Absolute As System.Windows.Forms.TextBox
  Public WithEvents TXT_Concentration_Tolerance_Absolute As System.Windows.Forms.TextBox
  Public WithEvents OPT_ConcentrationToleranceType_Both As System.Windows.Forms.RadioButton
  Public WithEvents OPT_ConcentrationToleranceType_Either As System.Windows.Forms.RadioButton
  Public WithEvents TXT_Concentration_Tolerance_Relative As System.Windows.Forms.TextBox
  Public WithEvents OPT_ConcentrationToleranceType_Relative As System.Windows.Forms.RadioButton
  Public WithEvents OPT_ConcentrationToleranceType_Absolute As System.Windows.Forms.RadioButton
  Public WithEvents TXT_Flowrate_Tolerance_Absolute As System.Windows.Forms.TextBox
  Public WithEvents OPT_FlowToleranceType_Both As System.Windows.Forms.RadioButton
  Public WithEvents OPT_FlowToleranceType_Either As System.Windows.Forms.RadioButton
  Public WithEvents CMB_Flowrate_AbsToleranceUnits As CodeBase.AFTUnitComboBox
  Public WithEvents TXT_Flowrate_Tolerance_Relative As System.Windows.Forms.TextBox
  Public WithEvents OPT_FlowToleranceType_Relative As System.Windows.Forms.RadioButton
  Public WithEvents OPT_FlowToleranceType_Absolute As System.Windows.Forms.RadioButton
  Public WithEvents CHK_UseExhaustivePressureTolerance As System.Windows.Forms.CheckBox
  Public WithEvents CMB_Pressure_AbsToleranceUnits As CodeBase.AFTUnitComboBox
  Public WithEvents TXT_Pressure_Tolerance_Relative As System.Windows.Forms.TextBox
  Public WithEvents OPT_PressureToleranceType_Relative As System.Windows.Forms.RadioButton
  Public WithEvents OPT_PressureToleranceType_Absolute As System.Windows.Forms.RadioButton
  Public WithEvents TXT_Pressure_Tolerance_Absolute As System.Windows.Forms.TextBox
  Public WithEvents OPT_PressureToleranceType_Either As System.Windows.Forms.RadioButton
  Public WithEvents OPT_PressureToleranceType_Both As System.Windows.Forms.RadioButton
  Public WithEvents TXT_AutoDetect As System.Windows.Forms.TextBox
  Public WithEvents TXT_MaxIterations As System.Windows.Forms.TextBox
  Public WithEvents TXT_LocalIterations As System.Windows.Forms.TextBox
  Public WithEvents TXT_MaximumPressureLimit As System.Windows.Forms.TextBox
  Public WithEvents TXT_MinimumPressureLimit As System.Windows.Forms.TextBox
  Public WithEvents CMB_PressureLimitUnits As CodeBase.AFTUnitComboBox
  Public WithEvents TXT_LocalIterationTolerance As System.Windows.Forms.TextBox
  Public WithEvents CMB_LocalIteration As CodeBase.AFTComboBox
  Public WithEvents CMB_MatrixMethod As CodeBase.AFTComboBox
  Public WithEvents CHK_KeepHistory As System.Windows.Forms.CheckBox
  Public WithEvents TXT_ResistanceRelaxation As System.Windows.Forms.TextBox
  Public WithEvents CHK_UseAutoRelax As System.Windows.Forms.CheckBox
  Public WithEvents TXT_FlowRelaxation As System.Windows.Forms.TextBox
  Public WithEvents TXT_PressureRelaxation As System.Windows.Forms.TextBox
  Public WithEvents OPT_Relax_Automatic As System.Windows.Forms.RadioButton
  Public WithEvents OPT_Relax_Fixed As System.Windows.Forms.RadioButton
  Public WithEvents CMB_TemperatureLimitUnits As CodeBase.AFTUnitComboBox
  Public WithEvents TXT_MinimumTemperatureLimit As System.Windows.Forms.TextBox
  Public WithEvents TXT_MaximumTemperatureLimit As System.Windows.Forms.TextBox
  Public WithEvents CHK_NoEnergyBalance As System.Windows.Forms.CheckBox
  Public WithEvents CHK_NoFlowBalance As System.Windows.Forms.CheckBox
  Public WithEvents TXT_SolverNonprogress As System.Windows.Forms.TextBox

  Friend Function DataOnCloseOK() As Boolean
    'check for valid data entry; fix data as needed
    'return true if OK
    'false if data NOT OK and closing form not allowed

    Cursor.Current = Cursors.WaitCursor
    ' Reset on each call, so a rejection from an earlier close attempt does not carry over into
    ' this one.
    CloseFormFlag = True
    ' Starts False and is handed to every check helper, so a failure from any single check
    ' survives the later checks and decides the return value.
    Dim Error_Renamed As Boolean = False

    ' Each call passes the text box, a label for messages, a first bound with its comparison kind,
    ' a second bound with its comparison kind, the shared error flag and False. For the absolute
    ' and relative tolerances the pair is greater than or equal to 0 and not equal to 0.
    CheckParameterMagnitude(TXT_Flowrate_Tolerance_Absolute, "Flow Rate Tolerance", 0.0F, magnitudeValueTypeEnum.greaterThanOrEqualTo, 0.0F, magnitudeValueTypeEnum.notEqualTo, Error_Renamed, False)
    CheckParameterMagnitude(TXT_Pressure_Tolerance_Absolute, "Pressure Tolerance", 0.0F, magnitudeValueTypeEnum.greaterThanOrEqualTo, 0.0F, magnitudeValueTypeEnum.notEqualTo, Error_Renamed, False)
    CheckParameterMagnitude(TXT_Enthalpy_Tolerance_Absolute, "Enthalpy Tolerance", 0.0F, magnitudeValueTypeEnum.greaterThanOrEqualTo, 0.0F, magnitudeValueTypeEnum.notEqualTo, Error_Renamed, False)
    CheckParameterMagnitude(TXT_Concentration_Tolerance_Absolute, "Concentration", 0.0F, magnitudeValueTypeEnum.greaterThanOrEqualTo, 0.0F, magnitudeValueTypeEnum.notEqualTo, Error_Renamed, False)
    CheckParameterMagnitude(TXT_Flowrate_Tolerance_Relative, "Flow Rate Tolerance", 0.0F, magnitudeValueTypeEnum.greaterThanOrEqualTo, 0.0F, magnitudeValueTypeEnum.notEqualTo, Error_Renamed, False)
    CheckParameterMagnitude(TXT_Pressure_Tolerance_Relative, "Pressure Tolerance", 0.0F, magnitudeValueTypeEnum.greaterThanOrEqualTo, 0.0F, magnitudeValueTypeEnum.notEqualTo, Error_Renamed, False)
    CheckParameterMagnitude(TXT_Enthalpy_Tolerance_Relative, "Enthalpy Tolerance", 0.0F, magnitudeValueTypeEnum.greaterThanOrEqualTo, 0.0F, magnitudeValueTypeEnum.notEqualTo, Error_Renamed, False)
    CheckParameterMagnitude(TXT_Concentration_Tolerance_Relative, "Concentration", 0.0F, magnitudeValueTypeEnum.greaterThanOrEqualTo, 0.0F, magnitudeValueTypeEnum.notEqualTo, Error_Renamed, False)
    ' The three relaxation factors are bounded by greater than or equal to 0 and less than or
    ' equal to 1, so a value such as 1.5 lies outside the pair while 0.5 lies inside it.
    CheckParameterMagnitude(TXT_FlowRelaxation, "Flow Relaxation", 0.0F, magnitudeValueTypeEnum.greaterThanOrEqualTo, 1.0F, magnitudeValueTypeEnum.lessThanOrEqualTo, Error_Renamed, False)
    CheckParameterMagnitude(TXT_PressureRelaxation, "Pressure Relaxation", 0.0F, magnitudeValueTypeEnum.greaterThanOrEqualTo, 1.0F, magnitudeValueTypeEnum.lessThanOrEqualTo, Error_Renamed, False)
    CheckParameterMagnitude(TXT_ResistanceRelaxation, "Resistance Relaxation", 0.0F, magnitudeValueTypeEnum.greaterThanOrEqualTo, 1.0F, magnitudeValueTypeEnum.lessThanOrEqualTo, Error_Renamed, False)
    CheckParameterMagnitude(TXT_LocalIterations, "Local Iterations", 0.0F, magnitudeValueTypeEnum.greaterThanOrEqualTo, 0.0F, magnitudeValueTypeEnum.notEqualTo, Error_Renamed, False)
    ' Bound order is reversed here: the first comparison is less than or equal to 1, then not
    ' equal to 0. TransferGeneral separately raises any stored value below 1.0 up to 1.0.
    CheckParameterMagnitude(TXT_LocalIterationTolerance, "Allowable Tolerance Violation", 1.0F, magnitudeValueTypeEnum.lessThanOrEqualTo, 0.0F, magnitudeValueTypeEnum.notEqualTo, Error_Renamed, False)

    ' Indices 0, 2 and 3 always qualify. The inline If adds index 1 only when OPT_Recommended is
    ' unchecked; when it is checked, it re-tests index 0, which is already covered. So index 1
    ' with Recommended checked skips the segment and Mach checks, index 5 goes to the isothermal
    ' branch, and other indices skip both.
    If CMB_MethodType.SelectedIndex = 2 Or CMB_MethodType.SelectedIndex = 0 Or CMB_MethodType.SelectedIndex = 3 Or (If(OPT_Recommended.Checked, CMB_MethodType.SelectedIndex = 0, CMB_MethodType.SelectedIndex = 1)) Then
      ' The second bound here is 1.0 with notEqualTo, unlike the Mach increment below, which uses
      ' 1.0 as an inclusive upper limit.
      CheckParameterMagnitude(TXT_LengthSegments, "Length Segment Size", 0.0F, magnitudeValueTypeEnum.greaterThanOrEqualTo, 1.0F, magnitudeValueTypeEnum.notEqualTo, Error_Renamed, False)
      CheckParameterMagnitude(TXT_MachIncrement, "Mach Number Increment ", 0.0F, magnitudeValueTypeEnum.greaterThanOrEqualTo, 1.0F, magnitudeValueTypeEnum.lessThanOrEqualTo, Error_Renamed, False)
    ElseIf CMB_MethodType.SelectedIndex = 5 Then
      ' A blank isothermal temperature is not treated as an error here; TransferMethod instead
      ' marks the definition incomplete when this text is empty.
      If Not String.IsNullOrEmpty(TXT_IsothermalTemperature.Text) Then
        ' The entered value is converted from the selected unit with an empty target unit before
        ' the comparison. A result below zero shows the message, keeps the form open and raises
        ' the error flag in one statement.
        If ConvertTemperature(CommonNumbers.CSingle(TXT_IsothermalTemperature.Text, False, False), CMB_IsothermalTemperatureUnits.Text, "") < 0.0F Then Call ShowMessage("Isothermal temperature is less than absolute zero.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing) : CloseFormFlag = False : Error_Renamed = True
      End If
    End If

    ' Bounds here are the integer literals 10 (greater than or equal to) and 0 (not equal to),
    ' rather than the single-precision values used elsewhere.
    CheckParameterMagnitude(TXT_AutoDetect, "Iteration AutoDetect", 10, magnitudeValueTypeEnum.greaterThanOrEqualTo, 0, magnitudeValueTypeEnum.notEqualTo, Error_Renamed, False)
    ' Both temperature limits are checked against the same unit combo, CMB_TemperatureLimitUnits.
    CheckSpecWinTemperature(TXT_MaximumTemperatureLimit, CMB_TemperatureLimitUnits, Error_Renamed)
    CheckSpecWinTemperature(TXT_MinimumTemperatureLimit, CMB_TemperatureLimitUnits, Error_Renamed)

    ' The ordering check runs only when both limit boxes hold text. The And does not
    ' short-circuit, so both strings are tested either way.
    If Not String.IsNullOrEmpty(TXT_MaximumTemperatureLimit.Text) And Not String.IsNullOrEmpty(TXT_MinimumTemperatureLimit.Text) Then
      ' Raw values are compared without unit conversion, which is consistent because both limits
      ' share one unit combo. Equal values are also rejected: a maximum of 100 and a minimum of
      ' 100 gives 100 <= 100, which shows the message.
      If CommonNumbers.CSingle(TXT_MaximumTemperatureLimit.Text, False, False) <= CommonNumbers.CSingle(TXT_MinimumTemperatureLimit.Text, False, False) Then Call ShowMessage("Minimum temperature limit cannot be greater than the maximum limit.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing) : CloseFormFlag = False : Error_Renamed = True
    End If

    ' Both pressure limits share CMB_PressureLimitUnits. Unlike the temperature limits, no
    ' max-versus-min ordering test follows.
    CheckSpecWinPressure(TXT_MaximumPressureLimit, CMB_PressureLimitUnits, "Max Pressure Limit", Error_Renamed, True)
    CheckSpecWinPressure(TXT_MinimumPressureLimit, CMB_PressureLimitUnits, "Min Pressure Limit", Error_Renamed, True)

    CheckParameterMagnitude(TXT_MaxIterations, "Number of Iterations", 0.0F, magnitudeValueTypeEnum.greaterThanOrEqualTo, 0.0F, magnitudeValueTypeEnum.notEqualTo, Error_Renamed, False)
    CheckParameterMagnitude(TXT_NumHEXThermSections, "Number of Heat Exchanger Thermal Sections", 0.0F, magnitudeValueTypeEnum.greaterThanOrEqualTo, 0.0F, magnitudeValueTypeEnum.notEqualTo, Error_Renamed, False)

    Return Not Error_Renamed 'return opposite of error flag
  End Function

  ''' <summary>
  ''' CompleteDefinition starts True and can only be lowered by the tolerance, method and general
  ''' transfers; the special block does not take it. Transferring a single block overwrites
  ''' FORMMDI(0) with that block's result alone. For example, sending only Method with valid segment
  ''' data stores True even if the tolerance values are zero.
  ''' </summary>
  Friend Sub TransferSolutionData(Optional ByVal DataBlockToTransfer As AS_SolutionMethodUC.SolutionControlDataBlock = AS_SolutionMethodUC.SolutionControlDataBlock.All)
    Dim CompleteDefinition As Boolean = True

    ' Blocks run in a fixed order: tolerance, method, general, then special.
    If DataBlockToTransfer = SolutionControlDataBlock.All Or DataBlockToTransfer = SolutionControlDataBlock.Tolerance Then TransferTolerance(CompleteDefinition)
    If DataBlockToTransfer = SolutionControlDataBlock.All Or DataBlockToTransfer = SolutionControlDataBlock.Method Then TransferMethod(CompleteDefinition)
    If DataBlockToTransfer = SolutionControlDataBlock.All Or DataBlockToTransfer = SolutionControlDataBlock.General Then TransferGeneral(CompleteDefinition)
    If DataBlockToTransfer = SolutionControlDataBlock.All Or DataBlockToTransfer = SolutionControlDataBlock.Special Then TransferSpecial()
    FORMMDI(0) = CompleteDefinition
  End Sub

  ''' <summary>
  ''' Branches on the stored method code from SolutionMethodFromIndex, not on the combo index used
  ''' in DataOnCloseOK. Codes outside 2 to 7 change only the fields set before the Select Case.
  ''' </summary>
  Private Sub TransferMethod(ByRef CompleteDefinition As Boolean)
    With SolutionMethodData.fo
      .UseRecommendedMethod = OPT_Recommended.Checked
      .SolutionMethod = SolutionMethodFromIndex()
      .IncremType = GetIncremType()
      ' Both unit strings are reset to "None" first, so only the branch that needs a unit sets
      ' one, and a unit left from a previously chosen method cannot remain.
      .LengthSegmentUnits = "None"
      .IsothermalTemperatureUnits = "None"
      Select Case .SolutionMethod
        ' Code 6 stores no segment, Mach or isothermal data and forces lumped initialization off.
        Case 6
          .UseLumpedMethodToInitialize = False
        Case 7
          ' With blank text, the definition is marked incomplete, and the stored isothermal
          ' temperature and override flag keep their previous values.
          If Not String.IsNullOrEmpty(TXT_IsothermalTemperature.Text) Then
            .IsothermalTemperatureUnits = CMB_IsothermalTemperatureUnits.Text.Trim()
            .IsothermalTemperature = CommonNumbers.CSingle(TXT_IsothermalTemperature.Text, False, False)
            .UsePipeIsothermalWhenAvailable = IsCheckBoxChecked(CHK_AllowIsothermalPipeOverride)
          Else
            CompleteDefinition = False
          End If
          .UseLumpedMethodToInitialize = False
        ' Segment data is read for codes 3, 4 and 5, and Mach data for codes 2, 4 and 5. So code 2
        ' needs only a Mach increment, code 3 only segments, and codes 4 and 5 both.
        Case 2 To 5
          If .SolutionMethod = 3 Or .SolutionMethod >= 4 Then
            If OPT_IncrementType_NumSegment.Checked Then .LengthSegmentUnits = "None"
            If OPT_IncrementType_NumSegment.Checked Then
              ' In number-of-segments mode, LengthSegments holds an integer count read from
              ' TXT_NumSegments, or 0 when that control is not defined. The "None" unit
              ' distinguishes this count from a length.
              .LengthSegments = If(ControlDefined(TXT_NumSegments), CommonNumbers.CInteger(TXT_NumSegments.Text, False), 0)
            Else
              ' In length mode, the unit comes from the length combo and the value is a
              ' single-precision length.
              .LengthSegmentUnits = CMB_LengthUnits.Text.Trim()
              .LengthSegments = CommonNumbers.CSingle(TXT_LengthSegments.Text, False, False)
            End If
            ' A zero count or length, including the 0 used when TXT_NumSegments is not defined,
            ' leaves the definition incomplete.
            If .LengthSegments = 0.0F Then
              CompleteDefinition = False
            End If
          End If

          If .SolutionMethod = 2 Or .SolutionMethod >= 4 Then
            .MachSize = CommonNumbers.CSingle(TXT_MachIncrement.Text, False, False)
            If .MachSize = 0.0F Then
              CompleteDefinition = False
            End If
          End If
          ' Only codes 2 to 5 read this checkbox; codes 6 and 7 force it False above.
          .UseLumpedMethodToInitialize = IsCheckBoxChecked(CHK_UseLumpedMethodFirst)
      End Select


    End With
  End Sub

  ''' <summary>
  ''' Repeats one pattern for pressure, enthalpy, flow and concentration. Both the absolute and
  ''' relative values are always stored, whatever type is chosen. If none of a group's four options
  ''' is checked, that group's type keeps its previous value.
  ''' </summary>
  Private Sub TransferTolerance(ByRef CompleteDefinition As Boolean)
    With SolutionMethodData.fo
      .AbsPressure = CommonNumbers.CSingle(TXT_Pressure_Tolerance_Absolute.Text, False, False)
      .RelPressure = CommonNumbers.CSingle(TXT_Pressure_Tolerance_Relative.Text, False, False)
      If OPT_PressureToleranceType_Absolute.Checked Then
        .PressureType = ToleranceTypeEnum.AbsoluteType
      ElseIf OPT_PressureToleranceType_Relative.Checked Then
        .PressureType = ToleranceTypeEnum.RelativeType
      ElseIf OPT_PressureToleranceType_Either.Checked Then
        .PressureType = ToleranceTypeEnum.EitherIsOK
      ElseIf OPT_PressureToleranceType_Both.Checked Then
        .PressureType = ToleranceTypeEnum.BothMustBeOK
      End If
      ' A unit is stored only when an absolute part is in use, so a relative-only tolerance
      ' records "None".
      .PressureUnits = If(.PressureType <> ToleranceTypeEnum.RelativeType, CMB_Pressure_AbsToleranceUnits.Text, "None")
      ' Relative needs a nonzero relative value, Absolute needs a nonzero absolute value, and
      ' Either or Both need both values. For example, Either with an absolute value of 0.001 and a
      ' relative value of 0 fails this line, because Either is not Absolute.
      If .PressureType <> ToleranceTypeEnum.AbsoluteType And .RelPressure = 0.0F Then CompleteDefinition = False
      If .PressureType <> ToleranceTypeEnum.RelativeType And .AbsPressure = 0.0F Then CompleteDefinition = False
      .UseExhaustivePressureTolerance = CHK_UseExhaustivePressureTolerance.Checked

      .AbsTemperatureEnthalpy = CommonNumbers.CSingle(TXT_Enthalpy_Tolerance_Absolute.Text, False, False)
      .RelTemperatureEnthalpy = CommonNumbers.CSingle(TXT_Enthalpy_Tolerance_Relative.Text, False, False)
      If OPT_EnthalpyToleranceType_Absolute.Checked Then
        .TemperatureEnthalpyType = ToleranceTypeEnum.AbsoluteType
      ElseIf OPT_EnthalpyToleranceType_Relative.Checked Then
        .TemperatureEnthalpyType = ToleranceTypeEnum.RelativeType
      ElseIf OPT_EnthalpyToleranceType_Either.Checked Then
        .TemperatureEnthalpyType = ToleranceTypeEnum.EitherIsOK
      ElseIf OPT_EnthalpyToleranceType_Both.Checked Then
        .TemperatureEnthalpyType = ToleranceTypeEnum.BothMustBeOK
      End If
      .TemperatureEnthalpyUnits = If(.TemperatureEnthalpyType <> ToleranceTypeEnum.RelativeType, CMB_Enthalpy_AbsToleranceUnits.Text, "None")
      ' Enthalpy values are always stored, but a zero only makes the definition incomplete when
      ' IsHeatTransferModeled is true.
      If IsHeatTransferModeled() Then
        If .TemperatureEnthalpyType <> ToleranceTypeEnum.AbsoluteType And .RelTemperatureEnthalpy = 0.0F Then CompleteDefinition = False
        If .TemperatureEnthalpyType <> ToleranceTypeEnum.RelativeType And .AbsTemperatureEnthalpy = 0.0F Then CompleteDefinition = False
      End If

      .AbsFlow = CommonNumbers.CSingle(TXT_Flowrate_Tolerance_Absolute.Text, False, False)
      .RelFlow = CommonNumbers.CSingle(TXT_Flowrate_Tolerance_Relative.Text, False, False)
      If OPT_FlowToleranceType_Absolute.Checked Then
        .FlowType = ToleranceTypeEnum.AbsoluteType
      ElseIf OPT_FlowToleranceType_Relative.Checked Then
        .FlowType = ToleranceTypeEnum.RelativeType
      ElseIf OPT_FlowToleranceType_Either.Checked Then
        .FlowType = ToleranceTypeEnum.EitherIsOK
      ElseIf OPT_FlowToleranceType_Both.Checked Then
        .FlowType = ToleranceTypeEnum.BothMustBeOK
      End If
      .FlowUnits = If(.FlowType <> ToleranceTypeEnum.RelativeType, CMB_Flowrate_AbsToleranceUnits.Text, "None")
      If .FlowType <> ToleranceTypeEnum.AbsoluteType And .RelFlow = 0.0F Then CompleteDefinition = False
      If .FlowType <> ToleranceTypeEnum.RelativeType And .AbsFlow = 0.0F Then CompleteDefinition = False

      .AbsConcentration = CommonNumbers.CSingle(TXT_Concentration_Tolerance_Absolute.Text, False, False)
      .RelConcentration = CommonNumbers.CSingle(TXT_Concentration_Tolerance_Relative.Text, False, False)
      If OPT_ConcentrationToleranceType_Absolute.Checked Then
        .ConcentrationType = ToleranceTypeEnum.AbsoluteType
      ElseIf OPT_ConcentrationToleranceType_Relative.Checked Then
        .ConcentrationType = ToleranceTypeEnum.RelativeType
      ElseIf OPT_ConcentrationToleranceType_Either.Checked Then
        .ConcentrationType = ToleranceTypeEnum.EitherIsOK
      ElseIf OPT_ConcentrationToleranceType_Both.Checked Then
        .ConcentrationType = ToleranceTypeEnum.BothMustBeOK
      End If
      ' Concentration takes no unit combo; any absolute part is always recorded as "Percent".
      .ConcentrationUnits = If(.ConcentrationType <> ToleranceTypeEnum.RelativeType, "Percent", "None")
      If .ConcentrationType <> ToleranceTypeEnum.AbsoluteType And .RelConcentration = 0.0F Then CompleteDefinition = False
      If .ConcentrationType <> ToleranceTypeEnum.RelativeType And .AbsConcentration = 0.0F Then CompleteDefinition = False
    End With
  End Sub

  ''' <summary>
  ''' Copies relaxation, balance switches, iteration limits, the matrix method and the auto-detect
  ''' count.
  ''' </summary>
  Private Sub TransferGeneral(ByRef CompleteDefinition As Boolean)
    With SolutionMethodData.fo
      If OPT_Relax_Automatic.Checked Then
        .RelaxationType = RelaxationTypeEnum.Automatic
      ElseIf OPT_Relax_Fixed.Checked Then
        .RelaxationType = RelaxationTypeEnum.Fixed
      End If

      ' The three relaxation factors and the auto-relax option are read only for Fixed relaxation,
      ' so choosing Automatic leaves the previously stored factors unchanged.
      If .RelaxationType = RelaxationTypeEnum.Fixed Then
        .FlowRelaxation = CommonNumbers.CSingle(TXT_FlowRelaxation.Text, False, False)
        .PressureRelaxation = CommonNumbers.CSingle(TXT_PressureRelaxation.Text, False, False)
        .ResistanceRelaxation = CommonNumbers.CSingle(TXT_ResistanceRelaxation.Text, False, False)

        ' A zero in any one of the three factors is enough to mark the definition incomplete.
        If .FlowRelaxation = 0.0F Or .PressureRelaxation = 0.0F Or .ResistanceRelaxation = 0.0F Then CompleteDefinition = False

        .UseAutoRelaxWhenFixed = If(CHK_UseAutoRelax.CheckState = CheckState.Checked, True, False)
      End If

      ' The checkbox is inverted: "no flow balance" unchecked means FlowBalance is True. Any other
      ' state, including Indeterminate, gives False.
      If CHK_NoFlowBalance.CheckState = CheckState.Unchecked Then
        .FlowBalance = True
      Else
        .FlowBalance = False
      End If

      If CHK_NoEnergyBalance.CheckState = CheckState.Unchecked Then
        .EnergyBalance = True
      Else
        .EnergyBalance = False
      End If

      ' Err is cleared first, so a positive Err.Number after the next line reflects that
      ' conversion alone. In that case the limit becomes Integer.MaxValue, which is nonzero and so
      ' does not mark the definition incomplete.
      Err.Clear()
      .MaxIterations = CommonNumbers.CInteger(TXT_MaxIterations.Text, False)
      If Err.Number > 0 Then .MaxIterations = Integer.MaxValue
      If .MaxIterations = 0 Then CompleteDefinition = False
      .Max_Local_Iterations = CommonNumbers.CLong(TXT_LocalIterations.Text, False)
      If .Max_Local_Iterations = 0 Then CompleteDefinition = False
      ' Retry count is read from the combo text as a Long and narrowed to Integer.
      .MaxLocalIterationRetries = CInt(CommonNumbers.CLong(CMB_LocalIteration.Text, False))

      ' A zero or negative retry count falls back to 3, so combo text "0" stores 3.
      If .MaxLocalIterationRetries <= 0 Then .MaxLocalIterationRetries = 3

      .ToleranceOnLocalIteration = CommonNumbers.CSingle(TXT_LocalIterationTolerance.Text, False, False)
      ' Values below 1.0 are raised to it, so 0.5 is stored as 1.0.
      If .ToleranceOnLocalIteration < 1.0F Then .ToleranceOnLocalIteration = 1.0F

      ' The non-progress count is read only when automated sizing is in use; otherwise the stored
      ' value is left as it was.
      If IsAutomatedSizingUsedAny() Then
        .SolverNonProgressIterations = CommonNumbers.CLong(TXT_SolverNonprogress.Text, False)
      End If

      .KeepHistory = CHK_KeepHistory.CheckState

      .MatrixMethod = CMB_MatrixMethod.AFTListSelectedValue

      ' Blank auto-detect text stores 0, whereas a typed value is converted as an integer.
      If Not String.IsNullOrEmpty(TXT_AutoDetect.Text) Then
        .MaxIterBetweenFlowChangeLowering = CommonNumbers.CInteger(TXT_AutoDetect.Text, False)
      Else
        .MaxIterBetweenFlowChangeLowering = 0
      End If
    End With
  End Sub
End Class
