' Fills Windows Forms list boxes with localized lines describing the project's fluid and system
' settings, and finds tab indexes in standard and C1 docking tab controls. The list routines read
' SystemData, ParameterData and OutputData, get each label through LanguageObj, and only append
' items, so the caller decides whether to clear the list and in what order the routines run. When
' EXE_Mode is set, On Error Resume Next makes a failing statement be skipped, so output can come
' out partial instead of raising an error. Option Compare Text makes every string = and <> in the
' module case-insensitive, including the alias-versus-name checks and the tab text matches.
Option Compare Text

Partial Module OUTPUT

    '==========================================================================================
    '   Module OUTPUT
    '
    '   Contains Output related procedures
    '
    '=========================================================================================
    Public Sub GeneralFluidInfo_Arrow(ByVal List1 As System.Windows.Forms.ListBox)

        ' Error trapping is switched on only in EXE mode; otherwise runtime errors propagate to
        ' the caller.
        If EXE_Mode Then On Error Resume Next

        'Write the Fluid information

        If SystemData.NumberOfProjectFluids = 0 Then Exit Sub

        ' The blank separator is added only after the zero-fluid check, so nothing at all is
        ' appended when the project has no fluids.
        List1.Items.Add(" ")

        With SystemData

            ' Only sources 1, 2 and 4 have a branch; any other value leaves just the blank
            ' separator in the list.
            Select Case SystemData.DatabaseSource

                'AFT database
                Case 1
                    ' This branch describes only the first project fluid.
                    With .ProjectFluid(1)
                        ' An empty name leaves the routine after the separator, which also skips
                        ' the equation of state and enthalpy lines below.
                        If EmptyString(.FluidName) Then Exit Sub

                        'Fluid database name
                        List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid Database") & ": AFT Standard")


                        'Fluid
                        If .FluidNameAlias <> .FluidName And Not EmptyString(.FluidNameAlias) Then
                            ' The alias is shown with the real name in parentheses only when it is
                            ' non-empty and differs; a case-only difference counts as equal under
                            ' Option Compare Text.
                            List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & ": " & .FluidNameAlias & " (" & .FluidName & ")")

                        Else
                            List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & ": " & .FluidName)
                        End If

                        List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Max Fluid Temperature Data") & "= " & ToSTR(.MaxTemp) & " " & .TemperatureUnits)
                        List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Min Fluid Temperature Data") & "= " & ToSTR(.MinTemp) & " " & .TemperatureUnits)

                        List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Molecular Weight") & " =" & ToSTR(.MolecularWeight) & " " & "amu")

                        'Gas constant
                        Dim Units As String = ParameterData.PreferredUnits(SPECIFICHEAT_UNITS)
                        ' 1.9858532979618 over the molecular weight gives the gas constant in
                        ' Btu/(lbm·R), which the conversion factor turns into the preferred
                        ' specific heat units; e.g. molecular weight 28.97 gives about 0.06855
                        ' Btu/(lbm·R) before conversion. Division by a zero molecular weight is
                        ' floating-point, so it yields infinity rather than an exception.
                        Dim GasConstant As Single = Convert_From_Btu_p_lbm_R(Units) * 1.9858532979618 / .MolecularWeight
                        Dim MyString As String = FormattedNumber(GasConstant, GasConstant, GasConstant, OutputData.Digits)
                        Dim MyStringOut As String = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Gas Constant") & " =" & MyString & " " & Units
                        List1.Items.Add(MyStringOut)

                        'Critical Pressure
                        If UnitsExist(.PcUnits) Then List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Critical Pressure") & " =" & ToSTR(.PC) & " " & .PcUnits)
                        'Critical Temperature
                        If UnitsExist(.TcUnits) Then List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Critical Temperature") & " =" & ToSTR(.TC) & " " & .TcUnits)

                        ' A zero acentric factor is not listed.
                        If .AcentricFactor <> 0 Then List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Acentric Factor") & " =" & ToSTR(.AcentricFactor))
                    End With


                    ' The equation of state and enthalpy model come from SystemData itself, not
                    ' the fluid, and are written only if the empty-name exit above was not taken.
                    List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Equation of State") & "= " & Trim(GetStateModelText(.StateModel)))

                    List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Enthalpy Model") & "= " & Trim(GetEnthalpyModelText(.EnthalpyModel)))

                    'Chempak
                Case 2

                    ' Unlike sources 1 and 4, this branch has no empty-name exit and lists every
                    ' project fluid.
                    List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid Database") & ": Chempak")

                    'Fraction Basis for Mixture
                    If ChempakMixturesExist() Then
                        ' The fraction basis line appears only when mixtures exist; a
                        ' FractionUnitsType other than 1 (mass) or 2 (mole) adds nothing.
                        Select Case .FractionUnitsType
                            Case 1
                                List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fraction Basis for Mixture") & "= " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Mass"))
                            Case 2
                                List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fraction Basis for Mixture") & "= " & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Mole"))
                        End Select
                    End If


                    'Fluid Information
                    Dim F As Integer
                    Dim J As Integer
                    ' ProjectFluid is indexed from 1 here, up to NumberOfProjectFluids inclusive.
                    For F = 1 To .NumberOfProjectFluids
                        With .ProjectFluid(F)
                            ' A zero component count is listed as a single fluid; any other count
                            ' gets a numbered mixture header followed by one line per component.
                            If .CPNumFluidsInMixture = 0 Then
                                'Single fluid
                                If .FluidNameAlias <> .FluidName Then
                                    List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & ": " & .FluidNameAlias & " (" & .FluidName & ")")

                                Else
                                    List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & ": " & .FluidName)

                                End If
                            Else
                                'Mixture
                                List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & " " & ToSTR(F) & ": " & .FluidName & " (mixture)")

                                For J = 1 To .CPNumFluidsInMixture
                                    ' CPMixture is zero-based, so component J is read at J - 1
                                    ' while the displayed number still starts at 1.
                                    With SystemData.ProjectFluid(F).CPMixture(J - 1)
                                        If .FluidNameAlias <> .Fluidname Then
                                            ' MixtureFraction is a fraction, so 0.25 is shown as
                                            ' 25%.
                                            List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & " " & ToSTR(J) & ": " & .FluidNameAlias & " (" & .Fluidname & ") (" & ToSTR(100.0! * .MixtureFraction) & "%)")

                                        Else
                                            List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & " " & ToSTR(J) & ": " & .Fluidname & " (" & ToSTR(100.0! * .MixtureFraction) & "%)")
                                        End If
                                    End With
                                Next J
                            End If
                        End With
                    Next F

                ' Steam tables: again only the first project fluid is described, with fixed water
                ' properties instead of values read from the fluid.
                Case 4
                    With .ProjectFluid(1)


                        If EmptyString(.FluidName) Then Exit Sub

                        'Fluid database name
                        List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid Database") & ": ASME Steam Tables")


                        'Fluid
                        If .FluidNameAlias <> .FluidName Then
                            List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & ": " & .FluidNameAlias & " (" & .FluidName & ")")

                        Else
                            List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Fluid") & ": " & .FluidName)
                        End If

                        ' The molecular weight is the fixed value for water, and this label is not
                        ' localized.
                        List1.Items.Add("Molecular Weight= 18.016" & " amu")

                        'Gas constant
                        Dim Units As String = ParameterData.PreferredUnits(SPECIFICHEAT_UNITS)
                        ' Same gas constant formula as source 1 with the fixed 18.016, about
                        ' 0.1102 Btu/(lbm·R) before conversion; it is formatted with ToSTR instead
                        ' of FormattedNumber, and its label is not localized.
                        Dim MyString As String = "Gas Constant= " & ToSTR((Convert_From_Btu_p_lbm_R(Units) * 1.9858532979618) / 18.016) & " " & Units
                        List1.Items.Add(MyString)
                    End With
            End Select

        End With
    End Sub


    ''' <summary>
    ''' Appends accuracy settings, specific heat ratio, ambient pressure, acceleration, standard
    ''' conditions and Reynolds transition limits; unlike the fluid routine it adds no separator and
    ''' has no early exit.
    ''' </summary>
    Public Sub GeneralSystemInfo(ByRef List1 As System.Windows.Forms.ListBox)

        If EXE_Mode Then On Error Resume Next

        Dim MyString As String

        'State and Sonic Properties Accuracy
        Select Case SystemData.DatabaseSource
            ' Accuracy lines are written only for database source 2.
            Case 2
                MyString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "State Property Accuracy") & " = "
                ' 1 maps to High and 2 to Standard; any other value leaves the line ending in "=
                ' ".
                Select Case SystemData.InterpolationAccuracy
                    Case 2
                        MyString = MyString & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Standard")
                    Case 1
                        MyString = MyString & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "High")
                End Select

                List1.Items.Add(MyString)

                MyString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Sonic Velocity Accuracy") & " = "
                Select Case SystemData.SonicSpeedAccuracy
                    Case 2
                        MyString = MyString & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Standard")
                    Case 1
                        MyString = MyString & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "High")
                End Select

                List1.Items.Add(MyString)
        End Select

        'Specific Heat Ratio
        If SystemData.GammaSource = 0 Then
            ' A GammaSource of 0 reports the accuracy setting; any other value reports the
            ' user-entered ratio instead.
            MyString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Specific Heat Ratio Accuracy") & " = "
            Select Case SystemData.GammaAccuracy
                Case 2
                    MyString = MyString & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Standard")
                Case 1
                    MyString = MyString & LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "High")
            End Select
        Else
            MyString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Specific Heat Ratio User Specified") & " = " & FormattedNumber(SystemData.GammaUser, OutputData.Digits, OutputData.Digits, OutputData.Digits)
        End If
        List1.Items.Add(MyString)

        ' These values are concatenated with default string conversion rather than ToSTR or
        ' FormattedNumber, so they are not rounded to OutputData.Digits.
        List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Ambient Pressure") & "= " & SystemData.AmbientPressure & " " & SystemData.AmbientPressureUnits)

        'Acceleration Source
        Select Case SystemData.AccelerationSource
            Case 0
                ' The unit is singular only for exactly 1 g.
                If SystemData.Gravity = 1 Then
                    List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Gravitational Acceleration") & "= " & SystemData.Gravity & " g")
                Else
                    List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Gravitational Acceleration") & "= " & SystemData.Gravity & " g's")
                End If
            ' The same Gravity field is reported as a rotational speed in rpm for this source; any
            ' other AccelerationSource adds no line.
            Case 1
                ' Rotational velocity
                List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Rotational Velocity") & "= " & SystemData.Gravity & " rpm")

        End Select
        List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Standard Pressure") & "= " & SystemData.STPPressure & " " & SystemData.STPPressureUnits)
        List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Standard Temperature") & "= " & SystemData.STPTemperature & " " & SystemData.STPTemperatureUnits)
        ' The turbulent and laminar Reynolds limits are listed as stored, with no check that one
        ' exceeds the other.
        List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Turbulent Flow Above Reynolds Number") & "= " & SystemData.ReTransTurb)
        List1.Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_PROPERTIES, "Laminar Flow Below Reynolds Number") & "= " & SystemData.ReTransLam)
    End Sub

    Public Sub GeneralPFAInfo(ByRef List1 As System.Windows.Forms.ListBox, ByVal ClearList As Boolean)

    End Sub

    ''' <summary>
    ''' Returns the index of the first tab whose Text equals TabKey; only when TabKey is empty is
    ''' the Tag compared with TabTag, and -9999 means no tag was given. When nothing matches, or
    ''' neither argument is given, the result is 0, which looks the same as a match on the first
    ''' tab.
    ''' </summary>
    Public Function GetTabIndex(ByRef LocalTab As System.Windows.Forms.TabControl, Optional ByRef TabTag As Integer = -9999, Optional ByRef TabKey As String = "") As Integer
        If EXE_Mode Then On Error Resume Next
        With LocalTab
            GetTabIndex = 0
            For i As Integer = 0 To .TabPages.Count - 1
                If Len(TabKey) > 0 Then
                    If .TabPages.Item(i).Text = TabKey Then
                        GetTabIndex = i
                        Exit For
                    End If
                Else
                    If TabTag > -9999 Then
                        If .TabPages.Item(i).Tag = TabTag Then
                            GetTabIndex = i
                            Exit For
                        End If
                    End If
                End If

            Next
        End With
    End Function
    ''' <summary>
    ''' Works like the TabControl overload, except that it matches the tab's Name instead of its
    ''' displayed Text.
    ''' </summary>
    Public Function GetTabIndex(ByRef LocalTab As C1.Win.C1Command.C1DockingTab, Optional ByRef TabTag As Integer = -9999, Optional ByRef TabName As String = "") As Integer
        If EXE_Mode Then On Error Resume Next
        With LocalTab
            GetTabIndex = 0
            For i As Integer = 0 To .TabPages.Count - 1
                If Len(TabName) > 0 Then
                    If .TabPages.Item(i).Name = TabName Then
                        GetTabIndex = i
                        Exit For
                    End If
                Else
                    If TabTag > -9999 Then
                        If .TabPages.Item(i).Tag = TabTag Then
                            GetTabIndex = i
                            Exit For
                        End If
                    End If
                End If

            Next
        End With
    End Function
End Module
