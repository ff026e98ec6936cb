' Copies fluid, viscosity-model, heat-transfer, non-Newtonian-correction, environmental and slurry
' settings from one SystemProperties value into another, either one section at a time or all
' together, and declares the fields of SolutionInfo. CopyMeFrom tests the requested section
' against each block in turn. Under ALL_SECTIONS_IN_GROUP every block runs, so values that two
' blocks share (DatabaseSource, SlurryType, SlurryCalcMethod and the project fluid array) are
' written more than once, each time from the same source. Nested objects are rebuilt as new
' instances and then filled by their own copy routines, so the copy does not reuse the Fluid,
' ViscosityModel or RawDataSet objects held by the source. StartIndex is copied on every call,
' whatever the section.
Partial Module ComponentData

    Partial Structure SystemProperties

        ' please refresh the following array upon entry to Project Properties Wizard (use it to store a snapshot when the form is closed)

        Friend Sub CopyMeFrom(ByRef OtherSystemData As SystemProperties, Optional Section As AnalysisSetup.Section = AnalysisSetup.Section.ALL_SECTIONS_IN_GROUP, Optional IncludeProjectFluids As Boolean = True)
            ' One counter serves all three project-fluid loops; each loop resets it through its
            ' For statement.
            Dim i As Integer

            ' Or evaluates both sides without short-circuiting, which is harmless here because
            ' every operand is a plain comparison; the Fluid and SSL_CarrierFluid sections share
            ' this block.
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
                ' IncludeProjectFluids only gates this block, so it is honoured only for the Fluid
                ' and SSL_CarrierFluid sections; under ALL_SECTIONS_IN_GROUP the slurry and solids
                ' blocks below still rebuild the fluid array.
                If IncludeProjectFluids Then
                    NumberOfProjectFluids = OtherSystemData.NumberOfProjectFluids
                    ' ReDim with an upper bound of N makes indices 0 to N; the loop fills 1 to N
                    ' and leaves slot 0 as Nothing, so with N = 3 the array has four slots, three
                    ' of them filled. With N = 0 the loop body never runs.
                    ReDim ProjectFluid(NumberOfProjectFluids)
                    For i = 1 To NumberOfProjectFluids
                        ' A new Fluid is created before copying so each slot in this structure
                        ' holds its own object rather than the source's.
                        ProjectFluid(i) = New Fluid
                        ProjectFluid(i).CopyMeFromFluidData(OtherSystemData.ProjectFluid(i), False, False, True)
                    Next
                End If
                ' These state, enthalpy, gamma and phase settings are copied whether or not
                ' project fluids were included.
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
                ' The existing ViscosityModel is replaced by a new one before values are copied
                ' in, so nothing left over from the old instance survives the copy.
                ViscosityData = New ViscosityModel
                ViscosityData.CopyMeFrom(OtherSystemData.ViscosityData)
                ' These solver values are copied alongside ViscosityData so the model and its
                ' solver settings stay in step for this section.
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
                ' The table is always replaced by a new RawDataSet; when the source has none, this
                ' side ends up with an empty table rather than Nothing.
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

            ' The same array rebuild as in the fluid block, but without the IncludeProjectFluids
            ' check: selecting SSL_SlurryDefinition always copies the database source and every
            ' project fluid.
            If Section = AnalysisSetup.Section.SSL_SlurryDefinition Or Section = AnalysisSetup.Section.ALL_SECTIONS_IN_GROUP Then
                DatabaseSource = OtherSystemData.DatabaseSource
                NumberOfProjectFluids = OtherSystemData.NumberOfProjectFluids
                ReDim ProjectFluid(NumberOfProjectFluids)
                For i = 1 To NumberOfProjectFluids
                    ProjectFluid(i) = New Fluid
                    ProjectFluid(i).CopyMeFromFluidData(OtherSystemData.ProjectFluid(i), False, False, True)
                Next
            End If

            ' SlurryType and SlurryCalcMethod are also copied in the fluid block; this block lets
            ' SSL_SlurryModel copy just these two values.
            If Section = AnalysisSetup.Section.SSL_SlurryModel Or Section = AnalysisSetup.Section.ALL_SECTIONS_IN_GROUP Then
                SlurryType = OtherSystemData.SlurryType
                SlurryCalcMethod = OtherSystemData.SlurryCalcMethod
            End If

            ' SSL_SolidsDefinition copies the same database source and project fluid array as
            ' SSL_SlurryDefinition; under ALL_SECTIONS_IN_GROUP this replaces the array built just
            ' above with an identical rebuild.
            If Section = AnalysisSetup.Section.SSL_SolidsDefinition Or Section = AnalysisSetup.Section.ALL_SECTIONS_IN_GROUP Then
                DatabaseSource = OtherSystemData.DatabaseSource
                NumberOfProjectFluids = OtherSystemData.NumberOfProjectFluids
                ReDim ProjectFluid(NumberOfProjectFluids)
                For i = 1 To NumberOfProjectFluids
                    ProjectFluid(i) = New Fluid
                    ProjectFluid(i).CopyMeFromFluidData(OtherSystemData.ProjectFluid(i), False, False, True)
                Next
            End If

            ' Outside every section test, so StartIndex follows the source on every call, even
            ' when the section matches none of the blocks above.
            StartIndex = OtherSystemData.StartIndex
        End Sub

    End Structure

    Partial Structure SolutionInfo
        ''' <summary>
        ''' Pressure, temperature/enthalpy, flow and concentration settings each come as a Type
        ''' selector, an absolute Single, a Units string and a relative Single; the integer codes
        ''' are interpreted by the code that reads them.
        ''' </summary>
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
        ''' <summary>
        ''' LengthSegments is stored as a Single with its own units string, LengthSegmentUnits.
        ''' </summary>
        Public LengthSegments As Single
        Public MachSize As Single
        Public IsothermalTemperature As Single
        Public IsothermalTemperatureUnits As String
        ''' <summary>
        ''' IsothermalTemperatureDegR is a separate field alongside IsothermalTemperature and its
        ''' units string, so code that changes one of them must keep the others consistent itself.
        ''' </summary>
        Public IsothermalTemperatureDegR As Single
        Public UsePipeIsothermalWhenAvailable As Boolean
        Public UseLumpedMethodToInitialize As Boolean
        Public RelaxationType As Integer
        Public FlowRelaxation As Single
        Public PressureRelaxation As Single
        Public ResistanceRelaxation As Single
        ''' <summary>
        ''' Each limit pair shares a single units string, so the maximum and minimum are read in the
        ''' same units.
        ''' </summary>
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
        ''' <summary>
        ''' Max_Local_Iterations and SolverNonProgressIterations are declared Long, while the other
        ''' iteration counts here are Integer.
        ''' </summary>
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
        ''' <summary>
        ''' PressureMinAllowed is a Single with no paired units field, unlike the pressure limits
        ''' above.
        ''' </summary>
        Public PressureMinAllowed As Single
    End Structure

End Module
