' Writes a readable summary of the solver control settings held in COMPDATA.SolutionData into a
' ListBox, adding one item per report line. The sections always come in the same order: a blank
' line, then solution method, pressure tolerance, flow tolerance, an optional
' lowered-flow-tolerance note, enthalpy tolerance, concentration tolerance, relaxation, disabled
' global balances, and finally temperature and pressure limits. Each label is looked up through
' LanguageObj.GetLangString, and each number is turned into text with ToSTR or Format. The caller
' controls two extra notes through RelaxVal and FlowToleranceVal. Both default to -1, so those
' notes appear only when a positive value is passed. Option Compare Text makes the string
' comparisons with "None" below case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Math
Imports System.Runtime.InteropServices
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Report

Partial Module OUTPUT

#Region "FUNCTIONS and SUBROUTINES: GeneralSolutionControlInfo"
    '=============================================
    ' FUNCTIONS and SUBROUTINES: GeneralSolutionControlInfo
    '=============================================
    '-------------
    'SUBROUTINE: GeneralSolutionControlInfo
    '-------------
#Region " GeneralSolutionControlInfo Subroutine "
    ''' <summary>
    ''' Items are appended to List1 and the list is never cleared here, so anything already in it
    ''' stays above this block. RelaxVal and FlowToleranceVal are ByRef but are only read. Any value
    ''' of zero or less, including the -1 default, suppresses the matching note.
    ''' </summary>
    Public Sub GeneralSolutionControlInfo(ByRef List1 As ListBox, Optional ByRef RelaxVal As Single = -1, Optional ByRef FlowToleranceVal As Single = -1)

        ' Every .Items.Add below goes to List1, one report line per call, in the order the
        ' statements run.
        With List1

            'adds a blank line at the top of the report
            .Items.Add(" ")

            'some general solution method description such as length march
            Select Case COMPDATA.SolutionData.SolutionMethod
                ' Only SolutionMethod codes 2 to 7 are handled. Any other value, such as 0 or 1,
                ' adds no method lines, and the report goes straight on to the tolerances.
                Case 2 'SOLUTION_METHOD_MACHMARCH
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mach Number March Solution Method"))
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mach Number Increment") & "= " & ToSTR(COMPDATA.SolutionData.MachSize))

                Case 3 'SOLUTION_METHOD_LENGTHMARCH
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Length March Solution Method"))
                    ' Because of Option Compare Text, "none" or "NONE" also match here. In that
                    ' case LengthSegments is shown as a count per pipe. Otherwise the same field
                    ' is shown as a step size followed by its trimmed unit, for example "Length
                    ' Step Size= " then ToSTR(LengthSegments), a space and "m".
                    If COMPDATA.SolutionData.LengthSegmentUnits = "None" Then
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Segments Per Pipe") & "= " & ToSTR(COMPDATA.SolutionData.LengthSegments))
                    Else
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Length Step Size") & "= " & ToSTR(COMPDATA.SolutionData.LengthSegments) & " " & Trim(COMPDATA.SolutionData.LengthSegmentUnits))
                    End If

                ' The Mach increment is listed before the length setting here. In case 5 the
                ' length setting comes first and the Mach increment last.
                Case 4 'SOLUTION_METHOD_MACHMARCHLENGTHLIMIT
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mach Number March Solution Method with Length Limits"))
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mach Number Increment") & "= " & ToSTR(COMPDATA.SolutionData.MachSize))
                    If COMPDATA.SolutionData.LengthSegmentUnits = "None" Then
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Segments Per Pipe") & "= " & ToSTR(COMPDATA.SolutionData.LengthSegments))
                    Else
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Length Step Size") & "= " & ToSTR(COMPDATA.SolutionData.LengthSegments) & " " & Trim(COMPDATA.SolutionData.LengthSegmentUnits))
                    End If

                ' Uses the same "None" test as cases 3 and 4 to choose between a segment count and
                ' a step size with units.
                Case 5 'SOLUTION_METHOD_LENGTHMARCHMACHLIMIT
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Length March Solution Method with Mach Number Limits"))
                    If COMPDATA.SolutionData.LengthSegmentUnits = "None" Then
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Segments Per Pipe") & "= " & ToSTR(COMPDATA.SolutionData.LengthSegments))
                    Else
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Length Step Size") & "= " & ToSTR(COMPDATA.SolutionData.LengthSegments) & " " & Trim(COMPDATA.SolutionData.LengthSegmentUnits))
                    End If
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mach Number Increment") & "= " & ToSTR(COMPDATA.SolutionData.MachSize))

                Case 6 'SOLUTION_METHOD_LUMPEDADIABATIC
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Lumped Adiabatic Method"))

                Case 7 'SOLUTION_METHOD_LUMPEDISOTHERMAL
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Lumped Isothermal Method"))
                    ' The temperature label is taken from the SYSTEM_PROPERTIES language group
                    ' rather than SOLUTION_INFO, and the isothermal unit is trimmed before it is
                    ' appended.
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Temperature") & "= " & ToSTR(COMPDATA.SolutionData.IsothermalTemperature) & " " & Trim(COMPDATA.SolutionData.IsothermalTemperatureUnits))

            End Select

            'pressure calculation option 
            Select Case COMPDATA.SolutionData.PressureType
                ' PressureType 0 prints only the absolute tolerance with its trimmed unit. Type 1
                ' prints only the relative value. Type 2 prints the absolute line followed by an
                ' "Or" line for the relative value. Any other value adds nothing.
                Case 0
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Pressure Tolerance") & "= " & ToSTR(COMPDATA.SolutionData.AbsPressure) & " " & Trim(COMPDATA.SolutionData.PressureUnits))
                ' A relative tolerance has no unit, so the translated "relative change" text
                ' follows the number instead.
                Case 1
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Pressure Tolerance") & "= " & ToSTR(COMPDATA.SolutionData.RelPressure) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change"))
                Case 2
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Pressure Tolerance") & "= " & ToSTR(COMPDATA.SolutionData.AbsPressure) & " " & Trim(COMPDATA.SolutionData.PressureUnits))
                    ' The joining word is translated and then passed through ToUpperAFT. The
                    ' relative tolerance carries no unit, only the translated "relative change"
                    ' text.
                    .Items.Add(ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Or")) & " = " & ToSTR(COMPDATA.SolutionData.RelPressure) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change"))
                ' Case 3 also adds a mass flow rate tolerance line built from AbsFlow and
                ' FlowUnits before the two pressure lines. The relative pressure line is joined
                ' with "And" rather than "Or".
                Case 3
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mass Flow Rate Tolerance") & "= " & ToSTR(COMPDATA.SolutionData.AbsFlow) & " " & Trim(COMPDATA.SolutionData.FlowUnits))
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Pressure Tolerance") & "= " & ToSTR(COMPDATA.SolutionData.AbsPressure) & " " & Trim(COMPDATA.SolutionData.PressureUnits))
                    .Items.Add(ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "And")) & " = " & ToSTR(COMPDATA.SolutionData.RelPressure) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change"))
            End Select

            ' FlowType follows the same code scheme as PressureType, using AbsFlow or RelFlow: 0
            ' is absolute, 1 is relative, 2 is absolute "Or" relative, 3 is absolute "And"
            ' relative. Unmatched codes add no lines.
            Select Case COMPDATA.SolutionData.FlowType
                Case 0
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mass Flow Rate Tolerance") & "= " & ToSTR(COMPDATA.SolutionData.AbsFlow) & " " & Trim(COMPDATA.SolutionData.FlowUnits))
                Case 1
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mass Flow Rate Tolerance") & "= " & ToSTR(COMPDATA.SolutionData.RelFlow) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change"))
                Case 2
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mass Flow Rate Tolerance") & "= " & ToSTR(COMPDATA.SolutionData.AbsFlow) & " " & Trim(COMPDATA.SolutionData.FlowUnits))
                    .Items.Add(ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Or")) & " = " & ToSTR(COMPDATA.SolutionData.RelFlow) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change"))
                Case 3
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Mass Flow Rate Tolerance") & "= " & ToSTR(COMPDATA.SolutionData.AbsFlow) & " " & Trim(COMPDATA.SolutionData.FlowUnits))
                    .Items.Add(ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "And")) & " = " & ToSTR(COMPDATA.SolutionData.RelFlow) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change"))
            End Select

            'write message if relaxation was reduced to lower than the flow change tolerance
            If FlowToleranceVal > 0 Then
                ' The value is formatted in scientific notation with at least one decimal place,
                ' so 0.00005 becomes "5.0E-05". That text is passed to GetLangString as an extra
                ' argument next to the message that contains the xxxx marker.
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Relative flow tolerance lowered to xxxx because relaxation was reduced automatically.", Format(FlowToleranceVal, "0.0#####E+00")))
            End If

            'temperature /enthalpy calculation options 
            Select Case COMPDATA.SolutionData.TemperatureEnthalpyType
                ' The enthalpy tolerance uses the same 0 to 3 scheme as pressure and flow, reading
                ' AbsTemperatureEnthalpy with its trimmed unit or RelTemperatureEnthalpy.
                Case 0
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Enthalpy Tolerance") & "= " & ToSTR(COMPDATA.SolutionData.AbsTemperatureEnthalpy) & " " & Trim(COMPDATA.SolutionData.TemperatureEnthalpyUnits))
                Case 1
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Enthalpy Tolerance") & "= " & ToSTR(COMPDATA.SolutionData.RelTemperatureEnthalpy) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change"))
                Case 2
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Enthalpy Tolerance") & "= " & ToSTR(COMPDATA.SolutionData.AbsTemperatureEnthalpy) & " " & Trim(COMPDATA.SolutionData.TemperatureEnthalpyUnits))
                    .Items.Add(ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Or")) & " = " & ToSTR(COMPDATA.SolutionData.RelTemperatureEnthalpy) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change"))
                Case 3
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Enthalpy Tolerance") & "= " & ToSTR(COMPDATA.SolutionData.AbsTemperatureEnthalpy) & " " & Trim(COMPDATA.SolutionData.TemperatureEnthalpyUnits))
                    .Items.Add(ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "And")) & " = " & ToSTR(COMPDATA.SolutionData.RelTemperatureEnthalpy) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change"))
            End Select

            'concentration calculation option 
            If COMPDATA.SolutionData.ConcentrationBalance Then
                ' ConcentrationType is read only when ConcentrationBalance is True. With the
                ' balance off, no concentration line appears whatever the type code is.
                Select Case COMPDATA.SolutionData.ConcentrationType
                    Case 0
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Concentration Tolerance") & "= " & ToSTR(COMPDATA.SolutionData.AbsConcentration) & " " & Trim(COMPDATA.SolutionData.ConcentrationUnits))
                    Case 1
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Concentration Tolerance") & "= " & ToSTR(COMPDATA.SolutionData.RelConcentration) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change"))
                    Case 2
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Concentration Tolerance") & "= " & ToSTR(COMPDATA.SolutionData.AbsConcentration) & " " & Trim(COMPDATA.SolutionData.ConcentrationUnits))
                        .Items.Add(ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Or")) & " = " & ToSTR(COMPDATA.SolutionData.RelConcentration) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change"))
                    Case 3
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Concentration Tolerance") & "= " & ToSTR(COMPDATA.SolutionData.AbsConcentration) & " " & Trim(COMPDATA.SolutionData.ConcentrationUnits))
                        .Items.Add(ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "And")) & " = " & ToSTR(COMPDATA.SolutionData.RelConcentration) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "relative change"))
                End Select
            End If
            'relaxation
            If COMPDATA.SolutionData.RelaxationType = 0 Then
                ' RelaxationType 0 shows all three relaxation factors as "(Automatic)" and leaves
                ' out the stored factor values. Because "= " is joined to " (", the output has two
                ' spaces before the parenthesis.
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Flow Relaxation") & "= " & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Automatic") & ")")

                If RelaxVal > 0 Then
                    ' The lowered value is placed directly under the flow relaxation line in both
                    ' branches. The "0.0####" format keeps at least one decimal and at most five,
                    ' so 0.5 gives "0.5" and 0.123456 gives "0.12346".
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Flow relaxation automatically lowered to xxxx", Format(RelaxVal, "0.0####")))
                End If

                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Pressure Relaxation") & "= " & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Automatic") & ")")
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Resistance Relaxation") & "= " & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Automatic") & ")")
            Else
                ' Any RelaxationType other than 0 prints the stored FlowRelaxation,
                ' PressureRelaxation and ResistanceRelaxation values, each through ToSTR.
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Flow Relaxation") & "= " & ToSTR(COMPDATA.SolutionData.FlowRelaxation))

                If RelaxVal > 0 Then
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Flow relaxation automatically lowered to xxxx", Format(RelaxVal, "0.0####")))
                End If

                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Pressure Relaxation") & "= " & ToSTR(COMPDATA.SolutionData.PressureRelaxation))
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Resistance Relaxation") & "= " & ToSTR(COMPDATA.SolutionData.ResistanceRelaxation))
            End If
            ' A line is added only when a global balance is switched off. Enabled balances produce
            ' no output.
            If Not COMPDATA.SolutionData.FlowBalance Then
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Global Mass Balance Disabled"))
            End If
            If Not COMPDATA.SolutionData.EnergyBalance Then
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Global Energy Balance Disabled"))
            End If
            ' Both temperature limits require UnitsExist to accept the shared unit string. A limit
            ' is then printed only when it is greater than zero, so a value of 0 is treated as not
            ' set. The unit text is appended here without Trim, unlike the tolerance lines.
            If UnitsExist(COMPDATA.SolutionData.MaxMinTemperatureLimitUnits) Then
                If (COMPDATA.SolutionData.MaxTemperatureLimit > 0) Then
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Maximum Temperature Limit") & "= " & ToSTR(COMPDATA.SolutionData.MaxTemperatureLimit) & " " & COMPDATA.SolutionData.MaxMinTemperatureLimitUnits)
                End If
                If (COMPDATA.SolutionData.MinTemperatureLimit > 0) Then
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Minimum Temperature Limit") & "= " & ToSTR(COMPDATA.SolutionData.MinTemperatureLimit) & " " & COMPDATA.SolutionData.MaxMinTemperatureLimitUnits)
                End If
            End If
            ' Pressure limits follow the same rules as the temperature limits.
            ' MaxMinPressureLimitUnits gates both lines, each value must be positive to appear,
            ' and the unit is appended untrimmed.
            If UnitsExist(COMPDATA.SolutionData.MaxMinPressureLimitUnits) Then
                If (COMPDATA.SolutionData.MaxPressureLimit > 0) Then
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Maximum Pressure Limit") & "= " & ToSTR(COMPDATA.SolutionData.MaxPressureLimit) & " " & COMPDATA.SolutionData.MaxMinPressureLimitUnits)
                End If
                If (COMPDATA.SolutionData.MinPressureLimit > 0) Then
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Minimum Pressure Limit") & "= " & ToSTR(COMPDATA.SolutionData.MinPressureLimit) & " " & COMPDATA.SolutionData.MaxMinPressureLimitUnits)
                End If
            End If
        End With

    End Sub
#End Region

#End Region

End Module
