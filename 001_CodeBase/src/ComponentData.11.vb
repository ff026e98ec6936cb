Partial Module ComponentData

    Partial Structure SystemProperties

        ' please refresh the following array upon entry to Project Properties Wizard (use it to store a snapshot when the form is closed)

        ''' <summary>
        ''' Builds one block of report text for the requested setting group. The result is usually a
        ''' String. For the Power Law, Bingham Plastic and Herschel-Bulkley viscosity models with
        ''' rheological data in use, it is instead a Tuple(Of String, RawDataSet) holding the text
        ''' and the data table, so callers must check the type. IDs with no branch, and the solid
        ''' and slurry definition IDs, give Nothing.
        ''' </summary>
        Friend Function GetSystemPropertyParameterValue(SysPropID As SystemPropertyParameterID) As Object
            Dim value As Object = Nothing
            Dim modelText As String = Nothing

            Select Case SysPropID
                Case SystemPropertyParameterID.SysPropIDFluidName
                    Dim fluidNames As String = ""
                    ' Fluids are joined with ", ". For example, two fluids A and B give "A, B".
                    ' With no fluids the text is empty.
                    For i As Integer = 1 To NumberOfProjectFluids
                        If Not (i = 1) Then fluidNames &= ", "
                        fluidNames &= ProjectFluid(i).FluidName
                    Next
                    value = fluidNames

                Case SystemPropertyParameterID.SysPropIDFluidDB
                    Dim fluidSources As String = ""
                    For i As Integer = 1 To NumberOfProjectFluids
                        If Not (i = 1) Then fluidSources &= ", "
                        Select Case ProjectFluid(i).FluidType
                            ' The FluidType codes map to source labels as listed. A type with no
                            ' Case adds nothing, though it still gets a separator.
                            Case 0
                                fluidSources &= "User Specified"
                            Case 1
                                ' A nonzero custom-fluid index whose DBSourceNum is not 1 counts
                                ' as a user library. Everything else of type 1 falls through to
                                ' the standard label.
                                If DBCustom_Mod.GetCustomFluidIndex(ProjectFluid(i).FluidName) <> 0 AndAlso Not (CustomFluidObj(DBCustom_Mod.GetCustomFluidIndex(ProjectFluid(i).FluidName)).DBSourceNum = 1) Then
                                    fluidSources &= "User Library"
                                Else
                                    fluidSources &= "Contoso Standard"
                                End If
                            Case 2, 3
                                ' Mixture is shown only when more than one component fluid is
                                ' recorded.
                                fluidSources = fluidSources & "Chempak" & If(ProjectFluid(i).CPNumFluidsInMixture > 1, " (mixture)", "")
                            Case 4
                                fluidSources &= "ASME Steam Tables"
                            Case 5
                                fluidSources &= "Bayer Liquor"
                            Case 6, 7
                                fluidSources = fluidSources & "NIST REFPROP" & If(ProjectFluid(i).CPNumFluidsInMixture > 1, " (mixture)", "")
                        End Select
                    Next
                    value = fluidSources

                Case SystemPropertyParameterID.SysPropIDEquationOfState
                    If NumberOfProjectFluids > 0 AndAlso (ProjectFluid(1).FluidType = 1 OrElse ProjectFluid(1).FluidType = 1) Then
                        value = Fluid_Mod.GetStateModelText(StateModel)
                    Else
                        value = "N/A"
                    End If

                Case SystemPropertyParameterID.SysPropIDEnthalpyModel
                    If NumberOfProjectFluids > 0 AndAlso (ProjectFluid(1).FluidType = 1 OrElse ProjectFluid(1).FluidType = 1) Then
                        value = Fluid_Mod.GetEnthalpyModelText(EnthalpyModel)
                    Else
                        value = "N/A"
                    End If

                Case SystemPropertyParameterID.SysPropIDFluidProps
                    Dim propsText As String = ""
                    ' A value is printed only when its unit text exists. Otherwise the line reads
                    ' N/A, so a number is never shown without its unit.
                    If CommonStrings.UnitsExist(PressureUnits) Then
                        propsText = propsText & "Pressure = " & CStr(Pressure) & " " & PressureUnits
                    Else
                        propsText &= "Pressure = N/A"
                    End If
                    If CommonStrings.UnitsExist(TemperatureUnits) Then
                        propsText = propsText & vbCrLf & "Temperature = " & CStr(Temperature) & " " & TemperatureUnits
                    Else
                        propsText &= vbCrLf & "Temperature = N/A"
                    End If
                    If CommonStrings.UnitsExist(DensityUnits) Then
                        propsText = propsText & vbCrLf & "Density = " & CStr(Density) & " " & DensityUnits
                    Else
                        propsText &= vbCrLf & "Density = N/A"
                    End If
                    If CommonStrings.UnitsExist(BulkModulusUnits) Then
                        propsText = propsText & vbCrLf & "Bulk Modulus = " & CStr(BulkModulus) & " " & BulkModulusUnits
                    Else
                        propsText &= vbCrLf & "Bulk Modulus = N/A"
                    End If
                    If CommonStrings.UnitsExist(VaporPressureUnits) Then
                        propsText = propsText & vbCrLf & "Vapor Pressure = " & CStr(VaporPressure) & " " & VaporPressureUnits
                    Else
                        propsText &= vbCrLf & "Vapor Pressure = N/A"
                    End If
                    ' Values outside 0 to 3 add no line.
                    Select Case VariableProperties
                        Case 0
                            propsText &= vbCrLf & "Constant Fluid Properties"
                        Case 1
                            propsText &= vbCrLf & "Variable Fluid Properties"
                        Case 2
                            propsText &= vbCrLf & "Heat Transfer With Energy Balance (Single Fluid)"
                        Case 3
                            propsText &= vbCrLf & "Heat Transfer With Energy Balance (Multiple Fluids)"
                    End Select
                    value = propsText

                Case SystemPropertyParameterID.SysPropIDFluidAccuracy
                    Dim accuracyText As String = ""
                    ' Every later line starts with vbCrLf. When the source is not 2, 3, 6 or 7,
                    ' the text therefore begins with a line break.
                    If DatabaseSource = 2 Or DatabaseSource = 3 Or DatabaseSource = 6 Or DatabaseSource = 7 Then
                        accuracyText &= "Fraction Basis for Mixtures = Mass"
                    End If
                    ' 2 means Standard. Any other value reads as High.
                    If InterpolationAccuracy = 2 Then
                        accuracyText &= vbCrLf & "State Properties = Standard"
                    Else
                        accuracyText &= vbCrLf & "State Properties = High"
                    End If
                    If SonicSpeedAccuracy = 2 Then
                        accuracyText &= vbCrLf & "Sonic Velocity = Standard"
                    Else
                        accuracyText &= vbCrLf & "Sonic Velocity = High"
                    End If
                    If GammaAccuracy = 2 Then
                        accuracyText &= vbCrLf & "Specific Heat Ratio = Standard"
                    Else
                        accuracyText &= vbCrLf & "Specific Heat Ratio = High"
                    End If
                    ' 0 means library. Any other value shows the user-entered ratio.
                    If GammaSource = 0 Then
                        accuracyText &= vbCrLf & "Specific Heat Ratio Source = Library"
                    Else
                        accuracyText = accuracyText & vbCrLf & "Specific Heat Ratio Source = User (" & CStr(GammaUser) & ")"
                    End If
                    value = accuracyText

                Case SystemPropertyParameterID.SysPropIDViscosityModel
                    Select Case ViscosityData.ModelType
                        Case 0
                            modelText = "Newtonian"
                        Case 1
                            modelText = "Paper Stock - Duffy"
                            ' PulpType indexes the stock description text.
                            modelText = modelText & vbCrLf & "Type = " & ViscosityData.StockTextDuffy(ViscosityData.PulpType)
                            modelText = modelText & vbCrLf & "Pulp Consistency = " & CStr(ViscosityData(1))
                            ' CObj gives both branches of If a common Object type. A negative
                            ' factor is shown as Automatic. CStr turns the String & Object
                            ' concatenation back into a String.
                            modelText = CStr(modelText & (vbCrLf & "Correction Factor = " & If(ViscosityData(2) < 0, "Automatic", CObj(ViscosityData(2)))))
                        Case 2
                            modelText = "Paper Stock - Brecht & Heller"
                            modelText = modelText & vbCrLf & "Type = " & ViscosityData.StockTextBH(ViscosityData.PulpType)
                            modelText = modelText & vbCrLf & "Pulp Consistency = " & CStr(ViscosityData(1))
                        Case 3
                            modelText = "Power Law"
                            If ViscosityData.NSLDataUsed <> 0 Then
                                modelText &= vbCrLf & "Constants Source = Rheological Data - Table"
                            Else
                                modelText &= vbCrLf & "Constants Source = User Entered"
                            End If
                            If ViscosityData.NSLDataUsed <> 0 Then
                                If ViscosityData.NSLRawDataType = 1 Then
                                    modelText &= vbCrLf & "Rheological Data Type = Shear Rheometer (du/dy)"
                                Else
                                    modelText &= vbCrLf & "Rheological Data Type = Tube Flow (8V/D)"
                                End If
                            Else
                                modelText &= vbCrLf & "Rheological Data Type = N/A"
                            End If
                            If CommonStrings.UnitsExist(ViscosityData.ViscosityConstantUnits(1)) Then modelText = modelText & vbCrLf & "K = " & CStr(ViscosityData(1)) & " " & ViscosityData.ViscosityConstantUnits(1)
                            ' n is listed only when positive. K and the yield stress are listed
                            ' only when their unit text exists.
                            If ViscosityData(2) > 0 Then modelText = modelText & vbCrLf & "n = " & CStr(ViscosityData(2))
                            ' Only this path returns a tuple. The early Return skips the
                            ' plain-string assignment after the Select.
                            If ViscosityData.NSLDataUsed <> 0 Then
                                Dim rheologyData As RawDataSet = ViscosityData.NSLData
                                ' The header names are replaced with a blank first column plus
                                ' Shear Rate and Shear Stress, and the curve type is forced to
                                ' polynomial, whatever the table held before.
                                rheologyData.HeaderColumnNames.Clear()
                                rheologyData.HeaderColumnNames.Add("")
                                rheologyData.HeaderColumnNames.Add("Shear Rate")
                                rheologyData.HeaderColumnNames.Add("Shear Stress")
                                rheologyData.CurveType = curvefittypeEnums.curvefittypePolynomial
                                value = Tuple.Create(Of String, RawDataSet)(modelText, rheologyData)
                                Return value
                            End If
                        Case 4
                            modelText = "Bingham Plastic"
                            If ViscosityData.NSLDataUsed <> 0 Then
                                modelText &= vbCrLf & "Constants Source = Rheological Data - Table"
                            Else
                                modelText &= vbCrLf & "Constants Source = User Entered"
                            End If
                            If ViscosityData.NSLDataUsed <> 0 Then
                                If ViscosityData.NSLRawDataType = 1 Then
                                    modelText &= vbCrLf & "Rheological Data Type = Shear Rheometer (du/dy)"
                                Else
                                    modelText &= vbCrLf & "Rheological Data Type = Tube Flow (8V/D)"
                                End If
                            Else
                                modelText &= vbCrLf & "Rheological Data Type = N/A"
                            End If
                            If CommonStrings.UnitsExist(ViscosityData.ViscosityConstantUnits(1)) Then modelText = modelText & vbCrLf & "µp = " & CStr(ViscosityData(1)) & " " & ViscosityData.ViscosityConstantUnits(1)
                            If CommonStrings.UnitsExist(ViscosityData.ViscosityConstantUnits(2)) Then modelText = modelText & vbCrLf & "τo = " & CStr(ViscosityData(2)) & " " & ViscosityData.ViscosityConstantUnits(2)
                            If ViscosityData.NSLDataUsed <> 0 Then
                                Dim rheologyData As RawDataSet = ViscosityData.NSLData
                                rheologyData.HeaderColumnNames.Clear()
                                rheologyData.HeaderColumnNames.Add("")
                                rheologyData.HeaderColumnNames.Add("Shear Rate")
                                rheologyData.HeaderColumnNames.Add("Shear Stress")
                                rheologyData.CurveType = curvefittypeEnums.curvefittypePolynomial
                                value = Tuple.Create(Of String, RawDataSet)(modelText, rheologyData)
                                Return value
                            End If
                        Case 5
                            ' Returned at once as a plain string, skipping the common assignment.
                            value = "Settling Slurry - Wilson, Addie, Clift"
                            Return value
                        Case 6
                            modelText = "Homogeneous Scale-up"
                        Case 7
                            modelText = "Settling Slurry - SRC 2-Layer"
                        Case 8
                            modelText = "Herschel-Bulkley"
                            If ViscosityData.NSLDataUsed <> 0 Then
                                modelText &= vbCrLf & "Constants Source = Rheological Data - Table"
                            Else
                                modelText &= vbCrLf & "Constants Source = User Entered"
                            End If
                            If CommonStrings.UnitsExist(ViscosityData.ViscosityConstantUnits(1)) Then modelText = modelText & vbCrLf & "K = " & CStr(ViscosityData(1)) & " " & ViscosityData.ViscosityConstantUnits(1)
                            If ViscosityData(2) > 0 Then modelText = modelText & vbCrLf & "n = " & CStr(ViscosityData(2))
                            If CommonStrings.UnitsExist(ViscosityData.ViscosityConstantUnits(2)) Then modelText = modelText & vbCrLf & "τo = " & CStr(ViscosityData(3)) & " " & ViscosityData.ViscosityConstantUnits(2)
                            If ViscosityData.NSLDataUsed <> 0 Then
                                Dim rheologyData As RawDataSet = ViscosityData.NSLData
                                rheologyData.HeaderColumnNames.Clear()
                                rheologyData.HeaderColumnNames.Add("")
                                rheologyData.HeaderColumnNames.Add("Shear Rate")
                                rheologyData.HeaderColumnNames.Add("Shear Stress")
                                rheologyData.CurveType = curvefittypeEnums.curvefittypePolynomial
                                value = Tuple.Create(Of String, RawDataSet)(modelText, rheologyData)
                                Return value
                            End If
                        Case 9
                            modelText = "Settling Slurry - 4-Component Model"
                    End Select
                    value = modelText

                ' These two IDs have no text yet, so they return Nothing.
                Case SystemPropertyParameterID.sysPropIDSolidDefinition

                Case SystemPropertyParameterID.sysPropIDSlurryDefinition

                Case SystemPropertyParameterID.SysPropIDEnvironmentalProps
                    Dim environmentText As String = ""
                    ' Each quantity falls back to Undefined when its unit text is missing.
                    environmentText = "Atmospheric Pressure = " & If(CommonStrings.UnitsExist(AmbientPressureUnits), CStr(AmbientPressure) & " " & AmbientPressureUnits, "Undefined")
                    ' Gravity is read as g's when AccelerationSource is 0 and as rpm otherwise.
                    If AccelerationSource = 0 Then
                        environmentText = environmentText & vbCrLf & "Acceleration = Gravitational (" & CStr(Gravity) & " g's)"
                    Else
                        environmentText = environmentText & vbCrLf & "Acceleration = Relative (" & CStr(Gravity) & " rpm)"
                    End If
                    environmentText = environmentText & vbCrLf & "STP Temperature = " & If(CommonStrings.UnitsExist(STPTemperatureUnits), CStr(STPTemperature) & " " & STPTemperatureUnits, "Undefined")
                    environmentText = environmentText & vbCrLf & "STP Pressure = " & If(CommonStrings.UnitsExist(STPPressureUnits), CStr(STPPressure) & " " & STPPressureUnits, "Undefined")
                    value = environmentText

                Case SystemPropertyParameterID.sysPropIDReynoldThresholds
                    ' A threshold of -1 or less reads as Undefined. For example, ReTransLam = 2300
                    ' and ReTransTurb = -1 give "Less Than 2300" and "Greater Than Undefined".
                    ' CObj lets the number and the string share one If result.
                    value = "Laminar Flow for Reynolds Number Less Than " & If(ReTransLam > -1, CObj(ReTransLam), "Undefined") & vbCrLf & "Turbulent Flow for Reynolds Number Greater Than " & If(ReTransTurb > -1, CObj(ReTransTurb), "Undefined")

                Case SystemPropertyParameterID.sysPropIDCorrectionType
                    Dim correctionText As String = ""
                    If KCorrectForNonnewtonianApplied Then
                        If KCorrectForNonnewtonianMethod = kcorrectTypeEnum.kcorrectATKF Then
                            correctionText &= "Use Adjusted Turbulent K Factor Method"
                            ' Suffix choice: turbulent plus improved, turbulent only, improved
                            ' only, or no suffix.
                            If UseATKFInTurbulent And ATKFMethod = ATKFMethodEnum.atkfImproved Then
                                correctionText &= " (apply in turbulent region, improved method)"
                            ElseIf UseATKFInTurbulent Then
                                correctionText &= " (apply in turbulent region)"
                            ElseIf ATKFMethod = ATKFMethodEnum.atkfImproved Then
                                correctionText &= " (improved method)"
                            End If
                        ElseIf KCorrectForNonnewtonianMethod = kcorrectTypeEnum.kcorrectPipeFriction Then
                            correctionText &= "Use Non-Newtonian to Newtonian Pipe Friction Ratio Multiplier"
                        End If
                    Else
                        correctionText &= "None"
                    End If
                    value = correctionText

                Case SystemPropertyParameterID.sysPropIDCorrectionApplications
                    Dim applicationsText As String = ""
                    ' Exit Select leaves value as N/A and skips the bit listing.
                    If Not KCorrectForNonnewtonianApplied Then
                        value = "N/A"
                        Exit Select
                    End If
                    ' Bits 1 to 4 of KCorrectForNonnewtonian select where the correction applies.
                    applicationsText = applicationsText & "Pipe Fittings and Losses = " & If(CommonNumbers.GetBit(1, KCorrectForNonnewtonian) <> 0, "Yes", "No")
                    applicationsText = applicationsText & vbCrLf & "Junction K Factors = " & If(CommonNumbers.GetBit(2, KCorrectForNonnewtonian) <> 0, "Yes", "No")
                    applicationsText = applicationsText & vbCrLf & "Junction Special Losses = " & If(CommonNumbers.GetBit(3, KCorrectForNonnewtonian) <> 0, "Yes", "No")
                    applicationsText = applicationsText & vbCrLf & "Junction Polynomials = " & If(CommonNumbers.GetBit(4, KCorrectForNonnewtonian) <> 0, "Yes", "No")
                    ' A SortedSet lists the junction lines alphabetically rather than in enum
                    ' order. Two types with the same text would collapse into one line.
                    Dim junctionTexts As New SortedSet(Of String)
                    ' Only junction types from BRANCH up to the value 29 are listed. A type
                    ' numbered above 29 will not appear.
                    For junctionType As JunctionTypeEnum = JunctionTypeEnum.BRANCH To CType(29, JunctionTypeEnum)
                        junctionTexts.Add(JunctionTypeText(junctionType) & " = " & If(CommonNumbers.GetBit(junctionType, KCorrectForNonnewtonianJctsUsed) = 1, "Yes", "No"))
                    Next
                    For Each junctionText As String In junctionTexts
                        applicationsText = applicationsText & vbCrLf & junctionText
                    Next
                    value = applicationsText
            End Select

            ' Nothing when the ID matched no branch or its branch set nothing.
            Return value
        End Function

        ''' <summary>
        ''' Copies the source's settings for one section, or for all of them with
        ''' ALL_SECTIONS_IN_GROUP. Fields outside the chosen section keep their current values. A
        ''' Section value that matches no block copies only StartIndex. The source is passed ByRef
        ''' but only read.
        ''' </summary>
        Friend Sub CopyMeFrom(ByRef OtherSystemData As SystemProperties, Optional Section As AnalysisSetup.Section = AnalysisSetup.Section.ALL_SECTIONS_IN_GROUP, Optional IncludeProjectFluids As Boolean = True)
            Dim i As Integer

            ' The carrier-fluid section of a slurry model copies the same fields as the Fluid
            ' section.
            If Section = AnalysisSetup.Section.ALL_SECTIONS_IN_GROUP Or Section = AnalysisSetup.Section.Fluid Or Section = AnalysisSetup.Section.SSL_CarrierFluid Then
                Density = OtherSystemData.Density
                DensityUnits = OtherSystemData.DensityUnits
                Viscosity = OtherSystemData.Viscosity
                ViscosityUnits = OtherSystemData.ViscosityUnits
                BulkModulus = OtherSystemData.BulkModulus
                BulkModulusUnits = OtherSystemData.BulkModulusUnits
                Temperature = OtherSystemData.Temperature
                TemperatureUnits = OtherSystemData.TemperatureUnits
                Pressure = OtherSystemData.Pressure
                PressureUnits = OtherSystemData.PressureUnits
                VaporPressure = OtherSystemData.VaporPressure
                VaporPressureUnits = OtherSystemData.VaporPressureUnits
                SlurryType = OtherSystemData.SlurryType
                SlurryCalcMethod = OtherSystemData.SlurryCalcMethod
                FractionUnitsType = OtherSystemData.FractionUnitsType
                InterpolationAccuracy = OtherSystemData.InterpolationAccuracy
                DatabaseSource = OtherSystemData.DatabaseSource
                ' When False, the fluid count and array stay as they were for the Fluid and
                ' SSL_CarrierFluid sections.
                If IncludeProjectFluids Then
                    NumberOfProjectFluids = OtherSystemData.NumberOfProjectFluids
                    ' ReDim drops any existing fluids. Slot 0 stays Nothing and slots 1..N get new
                    ' Fluid objects filled from the source. The source array must therefore have
                    ' at least NumberOfProjectFluids + 1 slots.
                    ReDim ProjectFluid(NumberOfProjectFluids)
                    For i = 1 To NumberOfProjectFluids
                        ProjectFluid(i) = New Fluid
                        ProjectFluid(i).CopyMeFromFluidData(OtherSystemData.ProjectFluid(i), False, False, True)
                    Next
                End If
                StateModel = OtherSystemData.StateModel
                EnthalpyModel = OtherSystemData.EnthalpyModel
                GammaAccuracy = OtherSystemData.GammaAccuracy
                SonicSpeedAccuracy = OtherSystemData.SonicSpeedAccuracy
                GammaSource = OtherSystemData.GammaSource
                GammaUser = OtherSystemData.GammaUser
                CompressibilityFactorUser = OtherSystemData.CompressibilityFactorUser
                AccelerationSource = OtherSystemData.AccelerationSource
                ChempakPhase = OtherSystemData.ChempakPhase
            End If

            If Section = AnalysisSetup.Section.ALL_SECTIONS_IN_GROUP Or Section = AnalysisSetup.Section.ViscosityModel Then
                ' A new instance is filled from the source instead of taking the source's
                ' reference.
                ViscosityData = New ViscosityModel
                ViscosityData.CopyMeFrom(OtherSystemData.ViscosityData)
                SyBinghamSolver = OtherSystemData.SyBinghamSolver
                RcBinghamSolver = OtherSystemData.RcBinghamSolver
                KPowerLawSolver = OtherSystemData.KPowerLawSolver
                nPowerLawSolver = OtherSystemData.nPowerLawSolver
                KHerschelBulkleySolver = OtherSystemData.KHerschelBulkleySolver
                nHerschelBulkleySolver = OtherSystemData.nHerschelBulkleySolver
                SyHerschelBulkleySolver = OtherSystemData.SyHerschelBulkleySolver
            End If

            If Section = AnalysisSetup.Section.ALL_SECTIONS_IN_GROUP Or Section = AnalysisSetup.Section.HeatTransfer Then
                VariableProperties = OtherSystemData.VariableProperties
                ConstantDensity = OtherSystemData.ConstantDensity
                HeatXferAvailable = OtherSystemData.HeatXferAvailable
            End If

            If Section = AnalysisSetup.Section.ALL_SECTIONS_IN_GROUP Or Section = AnalysisSetup.Section.LaminarNonNewtonianCorrections Then
                KCorrectForNonnewtonian = OtherSystemData.KCorrectForNonnewtonian
                KCorrectForNonnewtonianMethod = OtherSystemData.KCorrectForNonnewtonianMethod
                KCorrectForNonnewtonianJctsUsed = OtherSystemData.KCorrectForNonnewtonianJctsUsed
                UseATKFInTurbulent = OtherSystemData.UseATKFInTurbulent
                ATKFMethod = OtherSystemData.ATKFMethod
                AltLossFactorMethod_DEAD = OtherSystemData.AltLossFactorMethod_DEAD
                KCorrectForNonnewtonianApplied = OtherSystemData.KCorrectForNonnewtonianApplied
            End If

            If Section = AnalysisSetup.Section.ALL_SECTIONS_IN_GROUP Or Section = AnalysisSetup.Section.EnvironmentalProperties Then
                AmbientPressureVariation = OtherSystemData.AmbientPressureVariation
                ' The target always gets a new table. If the source table is Nothing, the target
                ' ends up with an empty table rather than Nothing.
                AmbientPressureTable = New RawDataSet
                If OtherSystemData.AmbientPressureTable IsNot Nothing Then AmbientPressureTable.CopyMeFrom(OtherSystemData.AmbientPressureTable)
                AmbientPressSubZeroDensity = OtherSystemData.AmbientPressSubZeroDensity
                AmbientPressSubZeroDensityUnits = OtherSystemData.AmbientPressSubZeroDensityUnits
                AmbientPressSubZeroDenity_Lbm_p_ft3 = OtherSystemData.AmbientPressSubZeroDenity_Lbm_p_ft3
                AmbientPressure = OtherSystemData.AmbientPressure
                AmbientPressureUnits = OtherSystemData.AmbientPressureUnits
                PAmbientPSIA = OtherSystemData.PAmbientPSIA
                Gravity = OtherSystemData.Gravity
                ReTransLam = OtherSystemData.ReTransLam
                ReTransTurb = OtherSystemData.ReTransTurb
                STPTemperature = OtherSystemData.STPTemperature
                STPTemperatureUnits = OtherSystemData.STPTemperatureUnits
                STPPressure = OtherSystemData.STPPressure
                STPPressureUnits = OtherSystemData.STPPressureUnits
            End If

            ' This block overlaps the Fluid block. With ALL_SECTIONS_IN_GROUP, DatabaseSource and
            ' the project fluids are copied here and again in the solids block, even when
            ' IncludeProjectFluids is False. That flag only limits the Fluid and SSL_CarrierFluid
            ' sections.
            If Section = AnalysisSetup.Section.SSL_SlurryDefinition Or Section = AnalysisSetup.Section.ALL_SECTIONS_IN_GROUP Then
                DatabaseSource = OtherSystemData.DatabaseSource
                NumberOfProjectFluids = OtherSystemData.NumberOfProjectFluids
                ReDim ProjectFluid(NumberOfProjectFluids)
                For i = 1 To NumberOfProjectFluids
                    ProjectFluid(i) = New Fluid
                    ProjectFluid(i).CopyMeFromFluidData(OtherSystemData.ProjectFluid(i), False, False, True)
                Next
            End If

            If Section = AnalysisSetup.Section.SSL_SlurryModel Or Section = AnalysisSetup.Section.ALL_SECTIONS_IN_GROUP Then
                SlurryType = OtherSystemData.SlurryType
                SlurryCalcMethod = OtherSystemData.SlurryCalcMethod
            End If

            If Section = AnalysisSetup.Section.SSL_SolidsDefinition Or Section = AnalysisSetup.Section.ALL_SECTIONS_IN_GROUP Then
                DatabaseSource = OtherSystemData.DatabaseSource
                NumberOfProjectFluids = OtherSystemData.NumberOfProjectFluids
                ReDim ProjectFluid(NumberOfProjectFluids)
                For i = 1 To NumberOfProjectFluids
                    ProjectFluid(i) = New Fluid
                    ProjectFluid(i).CopyMeFromFluidData(OtherSystemData.ProjectFluid(i), False, False, True)
                Next
            End If

            ' Copied for every Section value, not just ALL_SECTIONS_IN_GROUP.
            StartIndex = OtherSystemData.StartIndex
        End Sub

        ''' <summary>
        ''' Selects which text block GetSystemPropertyParameterValue builds. The values are fixed
        ''' integers, so renumbering changes what stored IDs mean.
        ''' </summary>
        Friend Enum SystemPropertyParameterID As Integer
            SysPropIDFluidName = 1
            SysPropIDFluidDB = 2
            SysPropIDEquationOfState = 3
            SysPropIDEnthalpyModel = 4
            SysPropIDFluidProps = 5
            SysPropIDFluidAccuracy = 6
            SysPropIDViscosityModel = 7
            SysPropIDEnvironmentalProps = 8
            sysPropIDReynoldThresholds = 9
            sysPropIDCorrectionType = 10
            sysPropIDCorrectionApplications = 11
            sysPropIDSolidDefinition = 12
            sysPropIDSlurryDefinition = 13
        End Enum
    End Structure

    Partial Structure SolutionInfo
        Public PressureType As Integer
        Public AbsPressureType As Integer
        Public AbsPressure As Single
        Public PressureUnits As String
        Public RelPressure As Single
        Public UseExhaustivePressureTolerance As Boolean
        Public TemperatureEnthalpyType As Integer
        Public AbsTemperatureEnthalpy As Single
        Public TemperatureEnthalpyUnits As String
        Public RelTemperatureEnthalpy As Single
        Public FlowType As Integer
        Public AbsFlowType As Integer
        Public AbsFlow As Single
        Public FlowUnits As String
        Public RelFlow As Single
        Public ConcentrationType As Integer
        Public AbsConcentration As Single
        Public ConcentrationUnits As String
        Public RelConcentration As Single
        Public UseRecommendedMethod As Boolean
        Public SolutionMethod As Integer
        Public IncremType As Integer
        Public LengthSegmentUnits As String
        Public LengthSegments As Single
        Public MachSize As Single
        Public IsothermalTemperature As Single
        Public IsothermalTemperatureUnits As String
        Public IsothermalTemperatureDegR As Single
        Public UsePipeIsothermalWhenAvailable As Boolean
        Public UseLumpedMethodToInitialize As Boolean
        Public RelaxationType As Integer
        Public FlowRelaxation As Single
        Public PressureRelaxation As Single
        Public ResistanceRelaxation As Single
        Public MaxTemperatureLimit As Single
        Public MinTemperatureLimit As Single
        Public MaxMinTemperatureLimitUnits As String
        Public MaxPressureLimit As Single
        Public MinPressureLimit As Single
        Public MaxMinPressureLimitUnits As String
        Public FlowBalance As Boolean
        Public EnergyBalance As Boolean
        Public ConcentrationBalance As Boolean
        Public MaxIterations As Integer
        Public Max_Local_Iterations As Long
        Public MaxLocalIterationRetries As Integer
        Public NumInternalSectionsForSimpliedMethods As Integer
        Public ToleranceOnLocalIteration As Single
        Public SolverNonProgressIterations As Long
        Public KeepHistory As Integer
        Public MatrixMethod As Integer
        Public GSRelax As Single
        Public MaxIterBetweenFlowChangeLowering As Integer
        Public UseAutoRelaxWhenFixed As Integer
        Public VsmMultiplier As Single
        Public NumPipeThermSections As Integer
        Public NumHEXThermSections As Integer
        Public CheckRelaxResistance As Boolean
        Public ResistanceTol As Single
        Public DisableEnthalpyMatchLogic As Boolean
        Public UseImprovedStagStaticMethod As Boolean
        Public PressureMinAllowed As Single
    End Structure

End Module
