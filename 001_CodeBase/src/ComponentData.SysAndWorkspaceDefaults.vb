' Fills the shared system-property, solution-control, unit and workspace preference records with
' their starting values. It also holds helpers that react to model edits. LoadSysDataDefaults
' resets a SystemProperties record and calls LoadSystemDataATKFPrefDefaults, which builds a
' junction bit mask through GetNonNewtonianJctApplyDefault. LoadSolutionCtrlPrefDefaults copies
' absolute tolerance types from the global ParameterData, so its result depends on that state when
' it runs. ModelChangeEffect and SetModelDefinedStatus share the FORMMDI(3) defined flag and
' WorkspaceChangeFlag, marking the model as changed and possibly undefined after an edit.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports DevExpress.XtraBars

Partial Module ComponentData

#Region "Arroy specific"
#End Region

#Region "Model Edit"
#End Region

#Region "Data Initialization"

#Region "File Defaults"
    ''' <summary>
    ''' Overwrites the caller's record in place through ByRef. The fluid list is rebuilt with one
    ''' placeholder fluid even though the fluid count is set to zero.
    ''' </summary>
    Friend Sub LoadSysDataDefaults(ByRef LocalUDT As SystemProperties)

        With LocalUDT

            '******************* System Options

            .NumberOfProjectFluids = 0
            ' ReDim discards any earlier fluids. Only element 1 is filled and element 0 is left
            ' empty, matching the 1-based indexing used elsewhere in this module.
            ReDim .ProjectFluid(1)
            .ProjectFluid(1) = New Fluid
            .ProjectFluid(1).FluidType = 1
            .ProjectFluid(1).FluidName = "None"

            .TemperatureUnits = "None"
            .PressureUnits = "None"
            .DensityUnits = "None"
            .ViscosityUnits = "None"
            .BulkModulusUnits = "None"
            .VaporPressureUnits = "None"

            .DatabaseSource = 1
            .InterpolationAccuracy = 2
            .StateModel = StateModelEnum.StateModelRedlichKwong
            .EnthalpyModel = EnthalpyModelEnum.EnthalpyModelGeneralized

            .GammaAccuracy = 1
            .GammaSource = 0
            .GammaUser = 0.0#
            .CompressibilityFactorUser = 0.0#
            .SonicSpeedAccuracy = 2

            .FractionUnitsType = 1

            .AmbientPressure = 1.0#
            .AmbientPressureUnits = "atm"
            .AmbientPressureVariation = AmbientPressureVariationEnum.ConstantPressure
            .AmbientPressSubZeroDensityUnits = "None"
            .AmbientPressureTable = New RawDataSet
            ' Derived rather than typed in: with the default of 1 atm, ConvertPressure gives about
            ' 14.7 psia. It must come after the two lines that set the pressure and its units, or
            ' the conversion would read stale values.
            .PAmbientPSIA = ConvertPressure(.AmbientPressure, .AmbientPressureUnits, "psia", -1)
            .AmbientPressSubZeroDenity_Lbm_p_ft3 = 0.0

            .AccelerationSource = 0
            .Gravity = 1.0

            .SlurryType = slrSlurryTypeEnum.slurrytypeNotSet
            .SlurryCalcMethod = slurrycalcEnum.slurrycalcDetailed
            ' Transition Reynolds numbers. A Reynolds number of 3000, for example, falls between
            ' the laminar limit of 2300 and the turbulent limit of 4000.
            .ReTransLam = 2300
            .ReTransTurb = 4000
            .ViscosityData = Nothing
            .ViscosityData = New ViscosityModel
            .ViscosityData.zf = 0  'if not set from file, set to zero

            ' Called inside the With block so the non-Newtonian correction settings are written
            ' into the same record before the remaining fields are set.
            LoadSystemDataATKFPrefDefaults(LocalUDT)
            .AltLossFactorMethod_DEAD = alternateLossMethodEnum.alternateLossMethodNone
            .ChempakPhase = 0
            .STPTemperature = 60
            .STPTemperatureUnits = "deg. F"
            .STPPressure = 14.696
            .STPPressureUnits = "psia"

        End With

    End Sub

    ''' <summary>
    ''' CheckingForAnalysisSetup only affects the iteration limits below. When it is True, the
    ''' automated-sizing limits are not used even if sizing is in use.
    ''' </summary>
    Friend Sub LoadSolutionCtrlPrefDefaults(ByRef LocalUDT As SolutionInfo, Optional ByVal CheckingForAnalysisSetup As Boolean = False)

        With LocalUDT

            'Matrix
            .MatrixMethod = 0
            .MaxIterBetweenFlowChangeLowering = 100

            'Pressure
            .PressureType = 1
            ' Copies the current global ParameterData choice, so the value depends on when this
            ' runs. The relative tolerance of 0.0001 means a 0.01 percent change.
            .AbsPressureType = ParameterData.PressureType
            .RelPressure = 0.0001
            .PressureUnits = "None"
            .UseExhaustivePressureTolerance = True

            'Temperature and Enthalpy
            .TemperatureEnthalpyType = 1
            .RelTemperatureEnthalpy = 0.0001
            .TemperatureEnthalpyUnits = "None"

            'Flow
            .FlowType = 1
            .AbsFlowType = ParameterData.FlowType
            .RelFlow = 0.0001
            .FlowUnits = "None"

            .ConcentrationType = 1
            .RelConcentration = 0.0001
            .ConcentrationUnits = "None"

            'Relaxation
            .RelaxationType = 0
            .FlowRelaxation = 1.0
            .PressureRelaxation = 1.0

            'Solution Options
            If IsAutomatedSizingUsedAny() And Not CheckingForAnalysisSetup Then
                .MaxIterations = 1000000
                .SolverNonProgressIterations = 200
            Else
                .MaxIterations = 50000
                .SolverNonProgressIterations = 100000000
            End If
            .KeepHistory = 0

            'Error Analysis
            .EnergyBalance = True
            .FlowBalance = True
            .ConcentrationBalance = True

            .Max_Local_Iterations = 500
            .MaxLocalIterationRetries = 3
            .NumInternalSectionsForSimpliedMethods = 10
            .ToleranceOnLocalIteration = 50
            .UseRecommendedMethod = True
            .SolutionMethod = 5
            .MachSize = 0.01
            .LengthSegments = 2
            .LengthSegmentUnits = "None"
            .IsothermalTemperatureUnits = "None"
            .IsothermalTemperature = 0
            .UsePipeIsothermalWhenAvailable = False
            .UseLumpedMethodToInitialize = False
            ' Temperature limits are in Rankine and pressure limits in psia. The minimums of
            ' 0.00001 deg. R and 0.001 psia keep both absolute values above zero.
            .MaxMinTemperatureLimitUnits = "deg. R"
            .MaxTemperatureLimit = 10000
            .MinTemperatureLimit = 0.00001
            .MaxMinPressureLimitUnits = "psia"
            .MaxPressureLimit = 100000
            .MinPressureLimit = 0.001
            .VsmMultiplier = 2
            .NumPipeThermSections = 10
            .NumHEXThermSections = 10
            .CheckRelaxResistance = True
            .ResistanceTol = 0.001
            .DisableEnthalpyMatchLogic = False
            .UseImprovedStagStaticMethod = False
            .PressureMinAllowed = 0.0001

        End With

    End Sub

    ''' <summary>
    ''' Resets the global unit choices to system 0 without the SI default, then refills the
    ''' preferred units and every unit family from those settings.
    ''' </summary>
    Friend Sub LoadUnitPrefDefaults()

        ParameterData.UnitSystem = 0
        ParameterData.SIDefault = False
        ParameterData.UnitFilter = unitcommonlevelEnum.unitcommonlevelComplete
        ParameterData.UnitIndustries = New List(Of Integer)

        ' Must run after UnitSystem and SIDefault are set, because both are passed to
        ' GetDefaultUnits. The bound of 44 requires PreferredUnits to hold at least 45 entries.
        For UnitIndex As Integer = 0 To 44
            ParameterData.PreferredUnits(UnitIndex) = GetDefaultUnits(UnitIndex, ParameterData.UnitSystem, ParameterData.SIDefault)
        Next

        For Each Family As UnitFamily_Cls In UnitFamily
            ' UnitType is walked 1-based up to NumUnits. Each unit gets its own name as its
            ' alternate, Source 0 and Status 1.
            For UnitNum As Integer = 1 To Family.NumUnits
                Family.UnitType(UnitNum).AlternateUnit = Family.UnitType(UnitNum).Name
                Family.UnitType(UnitNum).Source = 0
                Family.UnitType(UnitNum).Status = 1
            Next
        Next

    End Sub
#End Region

#Region "ATKFStuff"
    ''' <summary>
    ''' Builds an integer bit mask over junction types 1 to 29 that are valid for the application.
    ''' The Case lists name the types that are left out of the mask, so only types reaching Case
    ''' Else get their bit set. For example, a valid type 8 adds nothing, while a valid type 1 sets
    ''' its bit.
    ''' </summary>
    Friend Function GetNonNewtonianJctApplyDefault() As Integer

        Dim JctsUsed As Integer = 0

        For JctType As Integer = 1 To 29
            If IsJctTypeValidForApp(JctType) Then
                Select Case JctType
                    Case 8, 10, 12, 13, 14, 15, 16, 17, 20, 27
                    Case 11, 18, 19
                    Case 22, 23, 25
                    Case 28
                    Case 9
                    Case Else
                        CommonNumbers.PutBit(1, JctType, JctsUsed)
                End Select
            End If
        Next

        Return JctsUsed

    End Function

    Friend Sub LoadSystemDataATKFPrefDefaults(ByRef LocalUDT As SystemProperties)
        LocalUDT.KCorrectForNonnewtonian = 0
        ' Starts from zero and then sets bits 1 through 4 of the correction flag. The value 1
        ' passes through ToSTR and CInteger before it reaches PutBit.
        CommonNumbers.PutBit(CInteger(ToSTR(1)), 1, LocalUDT.KCorrectForNonnewtonian)
        CommonNumbers.PutBit(CInteger(ToSTR(1)), 2, LocalUDT.KCorrectForNonnewtonian)
        CommonNumbers.PutBit(CInteger(ToSTR(1)), 3, LocalUDT.KCorrectForNonnewtonian)
        CommonNumbers.PutBit(CInteger(ToSTR(1)), 4, LocalUDT.KCorrectForNonnewtonian)
        ' The junction mask is computed fresh on every call, so it follows whatever
        ' IsJctTypeValidForApp allows at that moment.
        LocalUDT.KCorrectForNonnewtonianJctsUsed = GetNonNewtonianJctApplyDefault()
        LocalUDT.UseATKFInTurbulent = False
        LocalUDT.KCorrectForNonnewtonianMethod = kcorrectTypeEnum.kcorrectATKF
        LocalUDT.ATKFMethod = ATKFMethodEnum.atkfImproved
        LocalUDT.KCorrectForNonnewtonianApplied = False
    End Sub
#End Region

#Region "WorkspacePrefDefaults"
    ''' <summary>
    ''' Writes the global WorkspacePref record and pushes the grid and orthogonal states to the
    ''' workspace through SetShowGrid, SetSnapToState and SetOrthogonalState. When the startup debug
    ''' flag is set, a progress line is written after each group of settings.
    ''' </summary>
    Friend Sub LoadWorkspacePrefDefaults()

        Dim txtstr1, txtstr2 As String
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            txtstr1 = "In LoadWorkspacePrefDefaults"
            WriteDebugLineToFile(txtstr1, 0, "", 1, 0, False)
        End If

        If EXE_Mode Then
            ' In EXE_Mode any error is skipped and the next statement runs, so later defaults are
            ' still applied after a failure. Outside EXE_Mode, errors propagate to the caller.
            On Error Resume Next
        End If

        With WorkspacePref

            ' FromOle reads the value in blue-green-red byte order, so &HFF gives pure red and
            ' &H808080 gives a mid gray.
            .JctLabelColor = ColorTranslator.FromOle(&H0)
            .PipeLabelColor = ColorTranslator.FromOle(&H0)
            .PipeColor = ColorTranslator.FromOle(&H808080)
            .SelectColor = ColorTranslator.FromOle(&HFF)
            .WorkspaceBaseColor = ColorTranslator.FromOle(&HFFFFFF)
            ' The child and later-generation colors copy the base color, so they must be assigned
            ' after it, or they would take its earlier value.
            .WorkspaceChildColor = .WorkspaceBaseColor
            .WorkspaceGrandChildColor = .WorkspaceBaseColor
            .WorkspaceGen3Color = .WorkspaceBaseColor
            .WorkspaceGen4Color = .WorkspaceBaseColor
            .WorkspaceOptimizedColor = .WorkspaceBaseColor
            .UndefinedColor = ColorTranslator.FromOle(&HFF)
            .ClosedJctColor = ColorTranslator.FromOle(&HFF)
            .GridColor = ColorTranslator.FromOle(&HFFFF80)


            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                txtstr2 = "Done setting colors"
                WriteDebugLineToFile(txtstr2, 0, "", 1, 0, False)
            End If

            ' These Integer-typed flags use -1 for on and 0 for off, which is the value VB gives
            ' True when converted to Integer. UseFlowSymbols and ReverseCTRL below follow the same
            ' pattern.
            .SnapToGrid = -1
            .GridSizeIndex = 2
            .GridLineStyle = -1
            .ShowGrid = False
            ' Applied right after the fields are set so that the workspace display matches the
            ' record.
            SetShowGrid(.ShowGrid, True)
            SetSnapToState(.SnapToGrid)

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                txtstr1 = "Done showing the grid"
                WriteDebugLineToFile(txtstr1, 0, "", 1, 0, False)
            End If

            .JunctionIconSize = 100


            ' The font is taken from FORMWorkspace, so that form must already exist when this
            ' runs.
            .WkspFont = FORMWorkspace.Font
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                txtstr2 = "Font Name = " & .WkspFont.Name
                WriteDebugLineToFile(txtstr2, 0, "", 1, 0, False)
            End If

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                txtstr1 = "Done setting fonts"
                WriteDebugLineToFile(txtstr1, 0, "", 1, 0, False)
            End If

            .UseFlowSymbols = -1
            .InflowSymbol = "v"
            .OutflowSymbol = "^"
            .PipeLineThickness = 3
            .ClosedPipeStyle = DashStyle.Dot
            .VaryThickness = 0
            ' The maximum and minimum start inverted: any real diameter is larger than -999999 and
            ' smaller than 999999.
            .MaxDiameter = -999999
            .MinDiameter = 999999
            .UseClosedSymbols = -1
            .ShowClosedJctBorder = -1
            .ClosedPipeSymbol = "X"
            .ClosedJctSymbol = "X"
            .PipeFittingSymbol = "&"
            .TransientSpecialConditionSymbol = "#"
            .TransientExistsSymbol = "T"
            .GSCVariable = "V"
            .GSCGoal = "G"

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                txtstr2 = "Done setting symbols"
                WriteDebugLineToFile(txtstr2, 0, "", 1, 0, False)
            End If

            .ReverseCTRL = -1
            .UseShiftForLabelDrags = 0
            .ShowNameNum = 1
            .JctLabelLoc = 0
            .JctIconStyle = JctIconStyleEnum.jcticonstyleTransparent
            .AutoIncPipeLabel = 1
            .AutoIncJctLabel = 1
            .ArrowsOnPipes = 150
            .ReverseSelectBehavior = -1
            .Popup = True
            .AutoAdjust = True
            .BackgroundPictureScaling = 1.0#

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                txtstr1 = "Done setting other defaults"
                WriteDebugLineToFile(txtstr1, 0, "", 1, 0, False)
            End If

            .PipeDrawMode = PipeDrawModeEnum.Line
            ' Pipes are set to straight-line drawing, then SetOrthogonalState receives False as
            ' its first argument.
            SetOrthogonalState(False, True)

            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                txtstr2 = "Back from SetOrthogonalState"
                WriteDebugLineToFile(txtstr2, 0, "", 1, 0, False)
            End If

        End With

    End Sub
#End Region

#End Region

#Region "Unit Change Specifics and test for defined"
    Public Sub PrintConnections()

        Dim ijunc, jctpipeindex, jpipe, jctnumpipes As Integer

        For ijunc = 1 To MaxJctIndex
            With JctObj(ijunc)
                jctnumpipes = .NumberOfPipes
                For jpipe = 1 To jctnumpipes
                    jctpipeindex = 0
                    jctpipeindex = .PipeNumber(jpipe)
                Next jpipe
            End With

        Next

        For jpipe = 1 To MaxPipeIndex
        Next

    End Sub
    Public Sub printjctinfo()
        Dim ijunc As Integer
        Dim DfltString As String
        For ijunc = 1 To MaxJctIndex
            DfltString = ijunc.ToString.PadLeft(5)
            DfltString = DfltString & JctObj(ijunc).Number.ToString.PadLeft(5)
            DfltString = DfltString & JctObj(ijunc).ImageIndex.ToString.PadLeft(5)
            If JctObj(ijunc).ImageIndex > 0 Then
            Else
                DfltString = DfltString & "    N/A "
            End If
            DfltString = DfltString & "  "
            DfltString = DfltString & JctObj(ijunc).ShowOnWorkspace.ToString.PadLeft(5)
            DfltString = DfltString & "   "
            DfltString = DfltString & JctObj(ijunc).NumberOfPipes.ToString.PadLeft(5)
        Next
    End Sub
    ''' <summary>
    ''' Detaches a pipe from both end junctions, looking each one up by its label. An end whose
    ''' label resolves to an index of 0 or less is skipped, so a pipe connected at only one end is
    ''' handled.
    ''' </summary>
    Public Sub RemovePipeConnections(ByRef PipeIndex As Integer)

        Dim jctindex As Integer
        Dim id As Integer

        With PipeObj(PipeIndex)
            jctindex = JctIndexFromTag(.UpstreamJctLabel)
            If jctindex > 0 Then
                id = JctObj(jctindex).RemovePipe(.Number)
            End If

            jctindex = JctIndexFromTag(.DownstreamJctLabel)
            If jctindex > 0 Then
                id = JctObj(jctindex).RemovePipe(.Number)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Tries the given units first, then preferred units 0, then preferred units 6. The first
    ''' Change_ComboBox_ListIndex call that returns True ends the search.
    ''' </summary>
    Public Sub SetListIndexToUnits(ByRef ListBox As AFTComboBox, ByRef InputUnits As String)

        If Change_ComboBox_ListIndex(ListBox, InputUnits, False, False, False) Then Exit Sub
        If Change_ComboBox_ListIndex(ListBox, ParameterData.PreferredUnits(0), False, False, False) Then Exit Sub
        If Change_ComboBox_ListIndex(ListBox, ParameterData.PreferredUnits(6), False, False, False) Then Exit Sub

    End Sub
    ''' <summary>
    ''' This uses the same fallback order as the AFTComboBox overload.
    ''' </summary>
    Public Sub SetListIndexToUnits(ByRef ListBox As AFTUnitComboBox, ByRef InputUnits As String)

        If Change_ComboBox_ListIndex(ListBox, InputUnits, False, False, False) Then Exit Sub
        If Change_ComboBox_ListIndex(ListBox, ParameterData.PreferredUnits(0), False, False, False) Then Exit Sub
        If Change_ComboBox_ListIndex(ListBox, ParameterData.PreferredUnits(6), False, False, False) Then Exit Sub

    End Sub
    ''' <summary>
    ''' OneOrAll 0 recomputes the defined flag for the whole model with AreAllObjDefined. Otherwise,
    ''' if the model was defined, ModelChangeEffect runs with -1, which may clear the flag when
    ''' connections changed, and the flag is set back to True when the current object is defined. If
    ''' the model was not defined, ModelChangeEffect runs with 0 and the flag is not changed.
    ''' </summary>
    Friend Sub SetModelDefinedStatus(ByRef OneOrAll As Integer, ByRef CurrentObjDefined As Boolean)
        If EXE_Mode Then
            On Error Resume Next
        End If


        If OneOrAll = 0 Then 'Check all
            FORMMDI(3) = AreAllObjDefined()

        Else


            'check only current Control.MODELDEFINED_CONTROL
            If FORMMDI(3) = True Then
                Dim ClearDefined As Integer : ClearDefined = -1
                Dim ConfirmOutputClear As Boolean
                Dim UserCancel As Boolean
                ModelChangeEffect(ClearDefined, ConfirmOutputClear, UserCancel)

                If CurrentObjDefined = True Then
                    FORMMDI(3) = True
                End If
            Else

                Dim clrdef As Integer = 0
                Dim userccl As Boolean = False
                Dim confrmout As Boolean = False
                ModelChangeEffect(clrdef, userccl, confrmout)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs after an edit. It clears the output windows unless clearing is suppressed or an import
    ''' is in progress. If the user did not cancel, it marks the model unsaved, may clear the
    ''' defined flag, and sets WorkspaceChangeFlag.
    ''' </summary>
    Public Sub ModelChangeEffect(ByRef ClearDefinedCheck As Integer, Optional ByRef ConfirmOutputClear As Boolean = False, Optional ByRef UserCancel As Boolean = False) 'In_SharedRoutines

        ' ClearDefinedCheck : 0, Model may not change : -1 Model may change at any time 

        'NOTES:
        'In the start, only TestForModelChanged needed to be called, this function was used in it place.
        'Now TestForModelChanged calls this function, but do not execute or call TestForModelChanged because of infinite reentrant loop
        'Still, some of the lines in TestForModelChanged may still be executing here as well, so be careful in maintaining with changes

        If Not SuppressClearOutput And Not IsImportInProgress Then ' used to prevent unneeded continuous message 
            ClearOutputWindows(False, True, ConfirmOutputClear, UserCancel, False)
        End If
        ' UserCancel can be set by ClearOutputWindows through ByRef. When that call is skipped,
        ' the value the caller passed in decides.
        If Not UserCancel Then

            ' The erase-output-required state is kept as it is. Any other state, including saved,
            ' becomes not saved without erasing output.
            If Not ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired Then
                ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput 'If modelsaved was not recently saved, do not ask but do not remind either.
            End If

            'MODELDEFINED still set to self test
            If ClearDefinedCheck = -1 Then
                ' Only a ClearDefinedCheck of -1 lets a connection change mark the model
                ' undefined. With 0, the flag is left untouched.
                If WorkspaceComparer.DidConnectionsChange(False, False, False) Then FORMMDI(3) = False
            End If

            'Changes everytime changes are made, Cleared only when model saved only
            WorkspaceChangeFlag = True

        End If


    End Sub
#End Region


    ''' <summary>
    ''' Returns True only when XTSEnabled is True, and False in every other case.
    ''' </summary>
    Friend Function ShowTransientFeatures() As Boolean
        If XTSEnabled = True Then
            Return True
        End If
        Return False
    End Function

End Module
