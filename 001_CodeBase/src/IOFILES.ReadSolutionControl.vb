' Loads solver settings, system preferences and saved window layout from keyed text entries,
' reading one named entry at a time through GetInputLine. The two ...FromFile routines fill a
' caller's structure passed ByRef. They convert each entry's text with the program's conversion
' helpers, and SplitValueAndUnits splits entries that hold a value plus units. An entry that
' GetInputLine does not flag with a positive NoActionFlag leaves its field as it was.
' Read_INI_Layout opens the INI file itself, moves to its [Layout] heading and restores the main
' window and five other forms. Option Compare Text makes string comparisons in this file
' case-insensitive, including the "None" units test below.
Option Compare Text
Imports System.Drawing.Printing
Imports System.Math


Partial Module IOFILES
    ''' <summary>
    ''' Fills LocalUDT entry by entry in a fixed order. LocalUDT is ByRef, so any field whose entry
    ''' is not flagged keeps the value the caller passed in, and the caller's values act as the
    ''' defaults. The order matters in two places. Method is read before UseLumpedMethodToInitialize
    ''' is forced off, and Segment Units is read before Segments is checked against it.
    ''' </summary>
    Private Sub ReadSolutionControlFromFile(ByRef LocalUDT As SolutionInfo, ByRef ErrLocation As String)

        Dim IOString As String

        ' NoActionFlag is passed to every GetInputLine call without being reset, so each call
        ' receives the value left by the previous call.
        Dim NoActionFlag As Integer 'in/out
        Dim NoErrorFlag As Integer

        NoActionFlag = 0
        NoErrorFlag = 0

        ' ErrLocation starts empty. Apart from whatever the helpers write, it only ever holds the
        ' field labels set just before each SplitValueAndUnits call below.
        ErrLocation = ""

        Call GetInputLine("PresTolType", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        ' Only a positive NoActionFlag assigns the field; zero or a negative value leaves
        ' PressureType unchanged. Every entry below follows the same pattern.
        If NoActionFlag > 0 Then
            LocalUDT.PressureType = CInteger(IOString, False)
        End If

        Call GetInputLine("PresAbsTolType", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.AbsPressureType = CInteger(IOString, False)
        End If

        Call GetInputLine("PresAbsTol", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            ' The label names the field for the caller if the split fails, because ErrLocation is
            ' passed to SplitValueAndUnits and tested afterwards.
            ErrLocation = "Absolute Pressure Tolerance"
            Call SplitValueAndUnits(IOString, LocalUDT.AbsPressure, LocalUDT.PressureUnits, ErrLocation)
            ' Reading continues only if SplitValueAndUnits hands back an empty ErrLocation.
            ' Otherwise the routine returns at once, and every later field keeps its incoming
            ' value.
            If Len(ErrLocation) > 0 Then Exit Sub

        End If

        Call GetInputLine("PresRelTol", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            ' CSingle here is the program's own three-argument conversion, not the Visual Basic
            ' intrinsic CSng.
            LocalUDT.RelPressure = CSingle(IOString, True, False)
        End If

        Call GetInputLine("Exhaustive", NoActionFlag, IOString, ErrLocation) 'Set and compute tolerance exhaustively
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            ' The value is stored through the program's CBoolean helper, so what counts as true is
            ' decided there.
            LocalUDT.UseExhaustivePressureTolerance = CBoolean(IOString)
        End If

        Call GetInputLine("EnthTolType", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.TemperatureEnthalpyType = CInteger(IOString, False)
        End If

        Call GetInputLine("EnthAbsTol", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            ErrLocation = "Absolute Temperature Tolerance"
            ' The value and its units go into two separate fields, AbsTemperatureEnthalpy and
            ' TemperatureEnthalpyUnits.
            Call SplitValueAndUnits(IOString, LocalUDT.AbsTemperatureEnthalpy, LocalUDT.TemperatureEnthalpyUnits, ErrLocation)
            If Len(ErrLocation) > 0 Then Exit Sub
        End If

        Call GetInputLine("EnthRelTol", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.RelTemperatureEnthalpy = CSingle(IOString, True, False)
        End If

        Call GetInputLine("FlowTolType", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.FlowType = CInteger(IOString, False)
        End If

        Call GetInputLine("FlowAbsTolType", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.AbsFlowType = CInteger(IOString, False)
        End If

        Call GetInputLine("FlowAbsTol", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            ErrLocation = "Absolute Flow Tolerance"
            Call SplitValueAndUnits(IOString, LocalUDT.AbsFlow, LocalUDT.FlowUnits, ErrLocation)
            If Len(ErrLocation) > 0 Then Exit Sub
        End If

        Call GetInputLine("FlowRelTol", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.RelFlow = CSingle(IOString, True, False)
        End If

        Call GetInputLine("ConsTolType", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.ConcentrationType = CInteger(IOString, False)
        End If

        Call GetInputLine("ConsAbsTol", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            ErrLocation = "Absolute Consentration Tolerance"
            Call SplitValueAndUnits(IOString, LocalUDT.AbsConcentration, LocalUDT.ConcentrationUnits, ErrLocation)
            ' Unlike the other absolute tolerances, an error here does not stop the read: the
            ' units fall back to "Percent" and reading goes on. AbsConcentration keeps whatever
            ' SplitValueAndUnits left in it. ErrLocation is not cleared, so it is still non-empty
            ' when passed to the next GetInputLine.
            If Len(ErrLocation) > 0 Then LocalUDT.ConcentrationUnits = "Percent"
        End If

        Call GetInputLine("ConsRelTol", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.RelConcentration = CSingle(IOString, True, False)
        End If

        Call GetInputLine("Method", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.SolutionMethod = CInteger(IOString, False)
            ' Any method outside 2 to 7 is replaced by 5. For example, 1 or 8 becomes 5, while 6
            ' is kept.
            If LocalUDT.SolutionMethod < 2 Or LocalUDT.SolutionMethod > 7 Then LocalUDT.SolutionMethod = 5
        End If

        Call GetInputLine("Segment Units", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            ' The units are stored trimmed, and they must be read before Segments because the
            ' check below compares against them.
            LocalUDT.LengthSegmentUnits = Trim(IOString)
        End If

        Call GetInputLine("Segments", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.LengthSegments = CSingle(IOString, True, False)
            ' Under Option Compare Text, "none" or "NONE" also match. For example, Segments 0.5
            ' with units "NONE" becomes 2.0, while 0.5 with any other units is kept as read.
            If LocalUDT.LengthSegments < 1 And LocalUDT.LengthSegmentUnits = "None" Then LocalUDT.LengthSegments = 2.0!
        End If

        Call GetInputLine("Mach Size", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.MachSize = CSingle(IOString, True, False)
        End If

        Call GetInputLine("IsothermalTemp", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.IsothermalTemperature = CSingle(IOString, True, False)
        End If

        Call GetInputLine("IsothermalTempUnits", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            ' The units are stored as trimmed text, without the value-and-units splitting used for
            ' the tolerances.
            LocalUDT.IsothermalTemperatureUnits = Trim(IOString)
        End If

        Call GetInputLine("UsePipeIsothermal", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.UsePipeIsothermalWhenAvailable = CBoolean(IOString)
        End If

        Call GetInputLine("UseLumpedMethodToInitialize", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.UseLumpedMethodToInitialize = CBoolean(IOString)
        End If
        ' This sits outside the If, so it runs whether or not the entry was found. Methods 6 and 7
        ' always end with UseLumpedMethodToInitialize False, whatever the file says. The check
        ' relies on SolutionMethod having been settled above.
        If LocalUDT.SolutionMethod = 6 Or LocalUDT.SolutionMethod = 7 Then LocalUDT.UseLumpedMethodToInitialize = False

        Call GetInputLine("RelaxationType", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.RelaxationType = CInteger(IOString, False)
        End If

        Call GetInputLine("FlowRelaxation", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.FlowRelaxation = CSingle(IOString, True, False)
        End If

        Call GetInputLine("PresRelaxation", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.PressureRelaxation = CSingle(IOString, True, False)
        End If

        Call GetInputLine("ResistRelaxation", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.ResistanceRelaxation = CSingle(IOString, True, False)
        End If

        Call GetInputLine("TempLimitUpper", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            ErrLocation = "Upper Temperature Limit"
            ' The upper and lower temperature limits share one units field,
            ' MaxMinTemperatureLimitUnits, so the lower limit's units, read next, overwrite these.
            Call SplitValueAndUnits(IOString, LocalUDT.MaxTemperatureLimit, LocalUDT.MaxMinTemperatureLimitUnits, ErrLocation)
            If Len(ErrLocation) > 0 Then Exit Sub
        End If

        Call GetInputLine("TempLimitLower", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            ErrLocation = "Lower Temperature Limit"
            ' Whatever units come with the lower limit are what remain in
            ' MaxMinTemperatureLimitUnits for both limits.
            Call SplitValueAndUnits(IOString, LocalUDT.MinTemperatureLimit, LocalUDT.MaxMinTemperatureLimitUnits, ErrLocation)
            If Len(ErrLocation) > 0 Then Exit Sub
        End If

        Call GetInputLine("PresLimitUpper", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            ErrLocation = "Upper Pressure Limit"
            ' The pressure limits also share a single units field, MaxMinPressureLimitUnits, and
            ' the later lower-limit entry wins.
            Call SplitValueAndUnits(IOString, LocalUDT.MaxPressureLimit, LocalUDT.MaxMinPressureLimitUnits, ErrLocation)
            If Len(ErrLocation) > 0 Then Exit Sub
        End If

        Call GetInputLine("PresLimitLower", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            ErrLocation = "Lower Pressure Limit"
            Call SplitValueAndUnits(IOString, LocalUDT.MinPressureLimit, LocalUDT.MaxMinPressureLimitUnits, ErrLocation)
            If Len(ErrLocation) > 0 Then Exit Sub
        End If

        Call GetInputLine("FlowBalance", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.FlowBalance = CBoolean(IOString)
        End If

        Call GetInputLine("EnergyBalance", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.EnergyBalance = CBoolean(IOString)
        End If

        Call GetInputLine("ConcentrationBalance", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.ConcentrationBalance = CBoolean(IOString)
        End If

        Call GetInputLine("Maximum Iterations", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.MaxIterations = CInteger(IOString, False)
        End If

        Call GetInputLine("Maximum Local Iterations", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            ' This count is read as a Long through CLong, while the neighbouring iteration counts
            ' use CInteger.
            LocalUDT.Max_Local_Iterations = CLong(IOString, False)
        End If

        Call GetInputLine("MaxLocalIterationRetries", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.MaxLocalIterationRetries = CInteger(IOString, False)
        End If

        ' The key is matched with its spelling exactly as written here, which differs from the
        ' full word in the field name.
        Call GetInputLine("NumInternalSectionsSimplied", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.NumInternalSectionsForSimpliedMethods = CInteger(IOString, False)
        End If

        Call GetInputLine("Local Iteration Tolerance", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.ToleranceOnLocalIteration = CSingle(IOString, True, False)
        End If

        Call GetInputLine("SolverNonProgress", NoActionFlag, IOString, ErrLocation) 'Solver Non-Progress Variable
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.SolverNonProgressIterations = CLong(IOString, False)
        End If

        Call GetInputLine("Keep Iteration History", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            ' KeepHistory is read as an Integer, not through CBoolean like the other on/off
            ' entries.
            LocalUDT.KeepHistory = CInteger(IOString, False)
        End If

        Call GetInputLine("Matrix Method", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.MatrixMethod = CInteger(IOString, False)
        End If

        Call GetInputLine("GS Relax", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.GSRelax = CSingle(IOString, True, False)
        End If

        Call GetInputLine("AutoDetect", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            ' The "AutoDetect" entry fills MaxIterBetweenFlowChangeLowering, so searching for the
            ' field name will not find the key, or the reverse.
            LocalUDT.MaxIterBetweenFlowChangeLowering = CInteger(IOString, False)
        End If

        Call GetInputLine("AutoRelax", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            ' This is stored as an Integer even though the field name reads like a flag.
            LocalUDT.UseAutoRelaxWhenFixed = CInteger(IOString, False)
        End If

        Call GetInputLine("NumHEXThermSections", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.NumHEXThermSections = CInteger(IOString, False)
        End If

    End Sub
    ''' <summary>
    ''' Same keyed pattern as ReadSolutionControlFromFile, for four non-Newtonian correction
    ''' settings. Fields whose entries are not flagged keep their incoming values.
    ''' </summary>
    Private Sub ReadSystemDataPrefFromFile(ByRef LocalUDT As SystemProperties, ByRef ErrLocation As String)

        Dim IOString As String
        Dim NoActionFlag As Integer
        Dim NoErrorFlag As Integer

        NoActionFlag = 0
        NoErrorFlag = 0

        ErrLocation = ""

        Call GetInputLine("KCorrectForNonnewtonian", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            ' Each of these entries is assigned only when GetInputLine returns a positive
            ' NoActionFlag.
            LocalUDT.KCorrectForNonnewtonian = CInteger(IOString, False)
        End If

        Call GetInputLine("KCorrectForNonnewtonianMethod", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.KCorrectForNonnewtonianMethod = CInteger(IOString, False)
        End If

        Call GetInputLine("KCorrectForNonnewtonianJctsUsed", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.KCorrectForNonnewtonianJctsUsed = CInteger(IOString, False)
        End If

        Call GetInputLine("UseATKFInTurbulent", NoActionFlag, IOString, ErrLocation)
        If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
        If NoActionFlag > 0 Then
            LocalUDT.UseATKFInTurbulent = CBoolean(IOString)
        End If


    End Sub
    ''' <summary>
    ''' Restores window state and geometry for the main MDI form and five forms chosen by index from
    ''' the [Layout] section of INI_FileName. Each layout line is read as a window state followed by
    ''' left, top, width and height.
    ''' </summary>
    Public Sub Read_INI_Layout()


        Dim NoActionFlag As Integer
        Dim NoErrorFlag As Integer
        Dim UnitNumber As Integer
        Dim SeparatorType As Integer
        Dim ErrLocation As String
        Dim LayoutString As String
        Dim SearchString As String
        Dim ErrNumber As Integer
        Dim LoadStatus As Integer

        Dim LayoutInteger As Integer

        Dim LayoutSingle As Single


        Dim isamForm As System.Windows.Forms.Form

        Dim k As Integer

        Dim VariableNumber As Integer

        NoActionFlag = 0
        NoErrorFlag = 0
        SeparatorType = 0
        ErrLocation = ""

        ' LayoutRead is module-level state. It ends True only if at least one of the five non-MDI
        ' layout entries is found; the MDI entry alone leaves it False.
        LayoutRead = False
        ' FreeFile supplies an unused file number. That number is closed on both exit paths, at
        ' the missing-heading return and at the end.
        UnitNumber = FreeFile()
        FileOpen(UnitNumber, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        ' A LoadStatus of 0 ends the routine before any form is touched, so LayoutRead stays
        ' False.
        Call LoadHeadingData(UnitNumber, "[Layout]", LoadStatus, False, False)
        If LoadStatus = 0 Then
            FileClose(UnitNumber)
            Exit Sub
        End If

        ' k selects both the key and the form. The Case order differs from the numbering, but each
        ' k maps to exactly one key: 0 MDI, 1 WS, 2 MD, 3 OP, 4 GR, 5 VR.
        For k = 0 To 5


            Select Case k
                Case 0
                    SearchString = "MDI LAYOUT"
                Case 1
                    SearchString = "WS LAYOUT"
                Case 5
                    SearchString = "VR LAYOUT"
                Case 2
                    SearchString = "MD LAYOUT"
                Case 3
                    SearchString = "OP LAYOUT"
                Case 4
                    SearchString = "GR LAYOUT"
            End Select

            Call GetInputLine(SearchString, NoActionFlag, LayoutString, ErrLocation)
            If NoActionFlag = 0 And NoErrorFlag Then Exit Sub
            If NoActionFlag > 0 Then

                If k = 0 Then
                    ' VariableNumber restarts at 1 for each layout line. The same variable goes to
                    ' every Get...Data call, so the values are taken in the order state, left,
                    ' top, width, height.
                    VariableNumber = 1


                    With FORMMDI

                        Call GetIntegerData(LayoutString, VariableNumber, SeparatorType, LayoutInteger, ErrNumber)
                        ' If the state fails to parse, WindowState keeps its current value, and
                        ' that value decides whether the geometry below is applied.
                        If ErrNumber = 0 Then .WindowState = LayoutInteger

                        ' The geometry is applied only to a Normal window, so a saved minimized or
                        ' maximized state skips left, top, width and height.
                        If .WindowState = FormWindowState.Normal Then
                            Call GetSingleData(LayoutString, VariableNumber, SeparatorType, LayoutSingle, ErrNumber)
                            ' The MDI form's numbers are applied as they are. The other forms pass
                            ' theirs through ConvertTwipsToPixelsX or ConvertTwipsToPixelsY first.
                            If ErrNumber = 0 Then .Left = CInt(LayoutSingle)
                            Call GetSingleData(LayoutString, VariableNumber, SeparatorType, LayoutSingle, ErrNumber)
                            If ErrNumber = 0 Then .Top = CInt(LayoutSingle)
                            Call GetSingleData(LayoutString, VariableNumber, SeparatorType, LayoutSingle, ErrNumber)
                            If ErrNumber = 0 Then .Width = CInt(LayoutSingle)
                            Call GetSingleData(LayoutString, VariableNumber, SeparatorType, LayoutSingle, ErrNumber)
                            If ErrNumber = 0 Then .Height = CInt(LayoutSingle)
                        End If


                    End With
                Else

                    LayoutRead = True
                    ' GetPrimaryForm supplies the form for index k, and the same parsing as the
                    ' MDI branch is then applied to it.
                    Call GetPrimaryForm(k, isamForm)
                    VariableNumber = 1
                    With isamForm
                        Call GetIntegerData(LayoutString, VariableNumber, SeparatorType, LayoutInteger, ErrNumber)
                        If ErrNumber = 0 Then .WindowState = LayoutInteger

                        If .WindowState = FormWindowState.Normal Then
                            Call GetSingleData(LayoutString, VariableNumber, SeparatorType, LayoutSingle, ErrNumber)
                            ' The X conversion is used for Left and Width and the Y conversion for
                            ' Top and Height. Each property is skipped on its own when its
                            ' ErrNumber is non-zero.
                            If ErrNumber = 0 Then .Left = CInt(ConvertTwipsToPixelsX(LayoutSingle))
                            Call GetSingleData(LayoutString, VariableNumber, SeparatorType, LayoutSingle, ErrNumber)
                            If ErrNumber = 0 Then .Top = CInt(ConvertTwipsToPixelsY(LayoutSingle))
                            Call GetSingleData(LayoutString, VariableNumber, SeparatorType, LayoutSingle, ErrNumber)
                            If ErrNumber = 0 Then .Width = CInt(ConvertTwipsToPixelsX(LayoutSingle))
                            Call GetSingleData(LayoutString, VariableNumber, SeparatorType, LayoutSingle, ErrNumber)
                            If ErrNumber = 0 Then .Height = CInt(ConvertTwipsToPixelsY(LayoutSingle))
                        End If


                    End With
                End If
            End If

        Next

        ' This drops the local form reference before the file is closed.
        isamForm = Nothing
        FileClose(UnitNumber)

    End Sub

End Module
