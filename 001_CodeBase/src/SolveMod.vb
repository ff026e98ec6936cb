Option Compare Text
Option Explicit On

''' <summary>
''' Steady-state solver driver. RunSolver moves the model's junction and pipe data into solver
''' units through each object's SetupInitialSolverData, builds the network of nodes (junctions)
''' and elements (pipes and junction losses), solves mass balance at every free node for the node
''' stagnation pressures with a damped Newton method, balances energy by mixing stagnation
''' temperatures at the nodes, and stores the results in the pipe and junction objects and in the
''' result arrays that the Get*OutputVars functions read.
''' Units inside the solver: pressure psia (psf in the flow equations), temperature deg. R, mass
''' flow lbm/sec, length feet, density lbm/ft3.
''' </summary>
Module SolveMod

    Public Enum runsolverEnum
        runsolverNormal = 0
        runsolverGraph = 1
        runsolverBatch = 2
        runsolverOptimization = 3
    End Enum

    Public Enum SolverErrorEnum
        NO_ERRORS = 0
        CANCEL_SOLVER = 1
        MODEL_NOT_DEFINED = 2
        NOT_CONVERGED = 3
        NETWORK_ERROR = 4
        STMCALC_ERROR = 5
        OUT_FILE_PERMISSIONS_ERROR = 6
        OPTIMIZATION_SETUP_ERROR = 7
        OptError_Setup = 8
    End Enum

    ''' <summary>One row of the iteration history that HistoryForm lists.</summary>
    Public Structure HistoryInfo
        Dim HType As String
        Dim Flow_Total As Integer
        Dim P_Total As Integer
        Dim P_Local As Integer
        Dim TH_Total As Integer
        Dim TH_Local As Integer
        Dim MaxResAbs As Double
        Dim MaxResRel As Double
        Dim MaxJctAbs As Integer
        Dim MaxJctRel As Integer
        Dim MaxPipeAbs As Integer
        Dim MaxPipeRel As Integer
    End Structure

    ''' <summary>Results of one pipe in solver units. Location 1 is the pipe's upstream end.</summary>
    Public Structure PipeResultInfo
        Dim Mdot As Double
        Dim PStag1 As Double
        Dim PStag2 As Double
        Dim PStatic1 As Double
        Dim PStatic2 As Double
        Dim TStag1 As Double
        Dim TStag2 As Double
        Dim TStatic1 As Double
        Dim TStatic2 As Double
        Dim Rho1 As Double
        Dim Rho2 As Double
        Dim Vel1 As Double
        Dim Vel2 As Double
        Dim Mach1 As Double
        Dim Mach2 As Double
        Dim Sonic1 As Double
        Dim Sonic2 As Double
        Dim Mu As Double
        Dim Re As Double
        Dim Ff As Double
        Dim KFittings As Double
        Dim DPFriction As Double
        Dim DPGravity As Double
        Dim DPFittings As Double
        Dim Closed As Boolean
        Dim Choked As Boolean 'passing its sonic flow (PipeFlow)
        Dim Q As Double 'heat rate into the gas, Btu/sec
        Dim HConv As Double 'interior convection coefficient, Btu/hr-ft2-R
        Dim UTot As Double 'overall heat transfer coefficient to the ambient, Btu/hr-ft2-R of the inner wall area
        Dim TLayer(,) As Double 'temperatures of its resistance grid at stations 1 and 2 (PipeStateInfo.TLayer), Nothing without the grid
    End Structure

    ''' <summary>Results of one junction in solver units (inlet and outlet side).</summary>
    Public Structure JctResultInfo
        Dim PStagIn As Double
        Dim PStagOut As Double
        Dim PStaticIn As Double
        Dim PStaticOut As Double
        Dim TStagIn As Double
        Dim TStagOut As Double
        Dim TStaticIn As Double
        Dim TStaticOut As Double
        Dim RhoIn As Double
        Dim MdotNet As Double
        Dim MdotThru As Double
        Dim K As Double
        Dim Speed As Double 'pump or compressor: speed, a fraction of the curve's
        Dim Power As Double 'pump or compressor: power, Btu/sec
        Dim Efficiency As Double 'pump or compressor: overall efficiency, a fraction
        Dim Choked As Boolean 'its loss passing the sonic flow of its CdA (ChokedJctFlow)
    End Structure

    ''' <summary>Gravitational acceleration, ft/s2: the System Properties' (RunSolver).</summary>
    Public G As Single = 32.174
    Private Const GC As Double = 32.174 'lbm-ft/lbf-s2
    Private Const R_UNIVERSAL As Double = 1545.349 'ft-lbf/lbmol-R
    Private Const FT_LBF_PER_BTU As Double = 778.169
    ''' <summary>
    ''' Flow (lbm/sec) per psi of a control valve holding its set pressure: the held pressure
    ''' settles flow / CV_CONDUCTANCE psi off the set point.
    ''' </summary>
    Private Const CV_CONDUCTANCE As Double = 1000.0

    Public SolverError As SolverErrorEnum
    ''' <summary>The message of the last run that failed (empty after a good run).</summary>
    Public SolverMessage As String = ""
    Public GAFailed As Boolean
    Public ProtectCheckTime As Single = -1
    Public MatLibTest As New MatLibArrow6.MatLib
    Friend ConductivityObj As New CMatInsThermalProps
    Public JctConstant(,) As Single

    ''' <summary>Number of transient event messages of all junctions (JUNCTION.EventMessagesByTime).</summary>
    Public ReadOnly Property NumberOfJctEventMessages() As Integer
        Get
            Return NumEventMessagesAllJcts
        End Get
    End Property

    Public IsCurrentScenarioOutputDisplayed As Boolean = True

    ' Messages of a batch run: ShowMessage and the information window queue them here instead of
    ' showing a dialog that would halt the run.
    Public BatchErrorArrayString As String
    Public BatchErrorArray As New List(Of String)

    Public Sub AddStringToBatchErrorArray(ByVal Line As String)
        BatchErrorArray.Add(Line)
    End Sub

    Public History(0) As HistoryInfo
    Public HistoryNumber As Integer

    Public PipeResults(0) As PipeResultInfo
    Public JctResults(0) As JctResultInfo
    Public SolverIterations As Integer
    Public SolverConverged As Boolean
    Public SolverRunSeconds As Single
    Public SolverMaxRelPressureChange As Double
    Public SolverMaxRelFlowImbalance As Double

    'Fluid model used by the solver (SetupFluidModel)
    Private Enum FluidSourceEnum
        IdealGas = 0
        Database = 1
        Steam = 2
        Chempak = 3
    End Enum
    Private FluidSource As FluidSourceEnum
    Private FluidData As CFluid
    Friend FluidRg As Double 'ft-lbf/lbm-R, of the ideal gas
    Private FluidGamma As Double
    Private FluidCp As Double 'Btu/lbm-R
    Private FluidMuRef As Double 'Sutherland reference viscosity, Pa-s
    Private FluidSutherlandS As Double 'K
    Private FluidTc, FluidPc As Double 'deg. R, psia
    Private FluidLastP, FluidLastT As Double
    Private FluidLast(5) As Double 'density, viscosity, specific heat and its ratio (and the steam tables' enthalpy) at FluidLastP and FluidLastT

    'Network
    Private NumNodes As Integer
    Private NodeP() As Double 'psia, stagnation
    Private NodeT() As Double 'deg R, stagnation
    Private NodeFixed() As Boolean
    Private NodeFlowIn() As Double 'known external inflow, lbm/sec
    Private NodeFlowInT() As Double 'temperature of the external inflow
    Private NodeElev() As Double
    Private NodeJct() As Integer
    Private NodeActive() As Boolean
    Private NodeEqn() As Integer
    Private JctNodeIn() As Integer
    Private JctNodeOut() As Integer
    Private JctNodeExit() As Integer 'fixed node of the known pressure a junction discharges to (ExitBoundary)
    Private TeeLegNode(,) As Integer 'tee or wye, pipe 1 to 3 (a branch, assigned pressure, tank or spray with a K, each pipe): the node at that pipe's end
    Private TeeLegElem(,) As Integer 'tee or wye, pipe 1 to 3 (a branch, assigned pressure, tank or spray with a K, each pipe): the leg element from that node

    Private NumElems As Integer
    Private ElemKind() As Integer '1 = pipe, 2 = junction loss, 3 = pump or compressor, 4 = control valve, 5 = relief valve, 6 = tee or wye leg
    Private ElemObj() As Integer
    Private ElemFrom() As Integer
    Private ElemTo() As Integer
    Private ElemK() As Double
    Private ElemLaw() As Boolean 'junction loss given as a pressure drop against flow (JunctionLossDP) instead of a K
    Private ElemOffset() As Double 'tee or wye leg: pressure drop from the pipe end to the junction, psid (UpdateTeeLosses)
    Private ElemArea() As Double
    Private ElemMdot() As Double
    Private ElemFf() As Double
    Private ElemState() As Integer 'control, relief or check valve or compressor on its curve: state that the element's end pressures call for (ControlValveFlow, ReliefValveFlow, ElementFlow)
    Private ElemHeld() As Integer 'relief valve: the state it is held in, 0 closed (at the start), 1 holding its set pressure, 2 fully open (ReliefValveFlow); check valve or compressor on its curve: 0 open (at the start), 1 closed
    Private ElemCdA() As Double 'junction loss: its CdA for sonic choking, ft2 (JctChokeArea)
    Private ElemChoked() As Boolean 'pipe or junction loss passing its sonic flow at its last flow (PipeFlow, ChokedJctFlow)
    Private PipeElem() As Integer

    Private NumLegs As Integer
    Private LegType() As String

    Private CancelRequested As Boolean

    ''' <summary>
    ''' Runs the steady solution of the current model. ErrorFlag comes back True when the run did
    ''' not give results (model not defined, cancelled, not converged, network error). Title is
    ''' shown on the progress window.
    ''' </summary>
    Public Sub RunSolver(ByVal RunType As runsolverEnum, ByRef ErrorFlag As Boolean, Optional ByVal Title As String = "")
        Dim StartTime As Single
        Dim Msg As String = ""
        Dim ShowProgress As Boolean

        ErrorFlag = False
        SolverError = SolverErrorEnum.NO_ERRORS
        SolverConverged = False
        CancelRequested = False
        HistoryNumber = 0
        ReDim History(0)
        NumEventMessagesAllJcts = 0
        StartTime = CSng(DateAndTime.Timer)
        ' The pipe law of the Solution Control's method: the old lumped method is the lumped
        ' adiabatic one, a method outside 2 to 7 the length march with Mach number limits.
        PipeMethod = If(SolutionData.SolutionMethod = 1, 6, SolutionData.SolutionMethod)
        If PipeMethod < 2 Or PipeMethod > 7 Then PipeMethod = 5

        If Not IsModelDefined(Msg) Then
            SolverError = SolverErrorEnum.MODEL_NOT_DEFINED
            SolverMessage = Msg
            ErrorFlag = True
            If RunType <> runsolverEnum.runsolverBatch Then
                MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
            End If
            Exit Sub
        End If

        ShowProgress = (RunType = runsolverEnum.runsolverNormal)
        If ShowProgress Then
            If FORMIterate Is Nothing OrElse FORMIterate.IsDisposed Then FORMIterate = New IterateForm
            FORMIterate.StartRun(Title)
        End If

        Try
            'the System Properties' gravitational acceleration (in g's); with its rotational acceleration the
            'body force is the rotation's (PipeBodyForce) and G only converts heads
            G = CSng(GC * If(SystemData.AccelerationSource = 0 And SystemData.Gravity > 0, SystemData.Gravity, 1))
            'the fluid's standard and normal densities, for the flows the junctions give in standard or normal volume units
            Call SetupFluidModel(True)
            Call SetupBasicInternalJctArrays()
            Call SetupFluidModel()
            If Not BuildNetwork(Msg) Then
                SolverError = SolverErrorEnum.NETWORK_ERROR
            Else
                Call SortOutputByTag()
                ' Costs are calculated: each pipe's unique pipe (material, size and type), and, for
                ' a cost report or a sizing objective of costs, the cost database items of the pipes
                ' and junctions, before the sizing's objective and the cost report take them; Cancel
                ' on the missing-cost list stops.
                If IsAutomatedSizingUsedAny() Or FORMMDI.costcalcMode <> costcalcmodeEnum.costcalcDoNotCalc Then
                    COMPDATA.UniquePipeSet = New CUniquePipeManager
                    For p As Integer = 1 To MaxPipeIndex
                        PipeObj(p).UniquePipeIndex = COMPDATA.UniquePipeSet.AddPipe(PipeObj(p).Material, PipeObj(p).Size, PipeObj(p).MaterialType, PipeObj(p).Number, p)
                    Next p
                    ' The sizes of each candidate set too (the set's index negated), for the costs
                    ' of the sizes the sizing proposes.
                    For r As Integer = 1 To NumberOfProjectPipeSizeRanges
                        For s As Integer = 1 To PipeSizeRange(r).NumDiscreteSizes
                            With PipeSizeRange(r).DiscreteSizeList(s)
                                .UniquePipeIndex = COMPDATA.UniquePipeSet.AddPipe(PipeSizeRange(r).Material, .MSize, .MType, -r, 0)
                            End With
                        Next s
                    Next r
                    If CostSettings.CostLevel > 0 Or OptimizationData.ObjectiveCategory <> optobjCategoryEnum.optobjCatEngineering Then
                        Call SetPipeCosts()
                        If SetAndCheckJctCosts(JctOutputOrder, RunType <> runsolverEnum.runsolverBatch) = -31 Then SolverError = SolverErrorEnum.CANCEL_SOLVER
                    End If
                End If
                If SolverError <> SolverErrorEnum.NO_ERRORS Then
                ElseIf IsDesignSearchRun(RunType) Then
                    If OptimizationUse = OptimizationUseEnum.OptimizationUseGSC AndAlso Not GSCManager.SetupSolver(Msg) Then
                        SolverError = SolverErrorEnum.OPTIMIZATION_SETUP_ERROR
                    ElseIf OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize AndAlso CheckModelSetup(PipeOutputOrder, JctOutputOrder, RunType <> runsolverEnum.runsolverBatch) > 0 Then
                        ' The model diagnostics window has named the problems (pipes without a
                        ' candidate set, links, cost data).
                        SolverError = SolverErrorEnum.OPTIMIZATION_SETUP_ERROR
                    Else
                        Call SolveDesignSearch(ShowProgress)
                    End If
                ElseIf IsTransientRun(RunType) Then
                    Call SolveTransient(ShowProgress, Msg)
                Else
                    Call SolveNetwork(ShowProgress)
                End If
                If SolverError = SolverErrorEnum.NO_ERRORS Then
                    Call StoreResults()
                ElseIf SolverError = SolverErrorEnum.NETWORK_ERROR Then
                    Msg = "The network equations could not be solved: a part of the model has no flow path to a known pressure."
                End If
            End If
        Catch ex As Exception
            WriteLog(ex)
            Msg = ex.Message
            SolverError = SolverErrorEnum.NETWORK_ERROR
        End Try

        SolverRunSeconds = CSng(DateAndTime.Timer) - StartTime
        SolverMessage = Msg

        If ShowProgress Then FORMIterate.EndRun(SolverError = SolverErrorEnum.NO_ERRORS)

        Select Case SolverError
            Case SolverErrorEnum.NO_ERRORS
                OutputData.IsThereOutput = True
                IsCurrentScenarioOutputDisplayed = True
                'the scenario keeps the results (junction and pipe ArchiveOutput); graph re-runs do not replace them
                If RunType = runsolverEnum.runsolverNormal Or RunType = runsolverEnum.runsolverBatch Then
                    Try
                        COMPDATA.ScenarioMgr.ArchiveOutput(False)
                    Catch ex As Exception
                        WriteLog(ex)
                    End Try
                End If
            Case SolverErrorEnum.CANCEL_SOLVER
                ErrorFlag = True
            Case SolverErrorEnum.NOT_CONVERGED
                ErrorFlag = True
                If RunType <> runsolverEnum.runsolverBatch Then
                    MsgBox("The solution did not converge in " & ToSTR(SolverIterations) & " iterations." & vbCrLf & _
                           "Largest relative pressure change = " & SolverMaxRelPressureChange.ToString("0.000E+00") & vbCrLf & _
                           "Largest relative flow imbalance = " & SolverMaxRelFlowImbalance.ToString("0.000E+00"), MsgBoxStyle.Exclamation, AFTAppName)
                End If
            Case Else
                ErrorFlag = True
                If RunType <> runsolverEnum.runsolverBatch And Len(Msg) > 0 Then
                    MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' True when this run sizes pipes (automatic sizing in use at the iterate or discrete level) or
    ''' seeks goals (goal seek in use), and sets the optimiser's use to match; graph runs only solve.
    ''' </summary>
    Private Function IsDesignSearchRun(ByVal RunType As runsolverEnum) As Boolean
        If RunType = runsolverEnum.runsolverGraph Then Return False
        If IsAutomatedSizingUsedAny() AndAlso OptimizationData.OptimizeLevel >= OptimizeLevelEnum.optlevIterate Then
            OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize
            Return True
        End If
        If FORMMDI IsNot Nothing AndAlso FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            OptimizationUse = OptimizationUseEnum.OptimizationUseGSC
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Automatic sizing or goal seek. The model is solved as it stands, the optimiser is set up
    ''' from it (InitializeDOT), then it proposes design variable values (OptimizeContinuous, and
    ''' OptimizeDiscrete, or OptimizeGA for the genetic algorithm methods, for discrete sizes) that
    ''' are applied, solved and handed back with their constraints and objective until it stops;
    ''' the network is then solved at the best values it returned.
    ''' </summary>
    Private Sub SolveDesignSearch(ByVal ShowProgress As Boolean)
        Dim Info As Integer
        Dim GetGradient As Boolean
        Dim CallGA As Integer
        Dim UseGA As Boolean
        Dim Violation As Single

        ' A sizing run starts from the model's own sizes, as the first run does, not from those an
        ' earlier run left to the solver; the network is built again on them.
        If OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize Then
            For p As Integer = 1 To MaxPipeIndex
                If PipeObj(p).IsPipeDiscreteOrDependent Then PipeObj(p).ResetPipeIDandArea()
            Next p
            Call BuildNetwork("")
        End If
        Call SolveNetwork(ShowProgress)
        If SolverError <> SolverErrorEnum.NO_ERRORS Then Exit Sub
        Call StoreResults()
        ' Goal seek's variables take their bounds in solver units before the optimiser is set up from them.
        If OptimizationUse = OptimizationUseEnum.OptimizationUseGSC Then GSCManager.SetupBoundsSolver()
        Call InitializeDOT()
        If GetNumDesignVariables() = 0 Then Exit Sub
        ' The starting design's objective and feasibility, for the cost report.
        If OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize Then
            Call UpdateConstraintValues()
            CalcAllCosts(OptimizationData.NumObjectiveCostTypes, OptimizationData.ObjectiveCostType, InitialObjectiveValue, False, False)
            InitialObjectiveFeasible = Not ConstraintViolated(Violation)
        End If

        Info = 0
        Do
            Call OptimizeContinuous(Info, GetGradient)
            If Info = 0 Or CancelRequested Then Exit Do
            Call EvaluateDesign(ShowProgress, GetFunctionCalls() <= 1)
        Loop
        If OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize And OptimizationData.OptimizeLevel = optlevelEnum.optlevelDiscrete Then
            UseGA = IsGATypeMethod()
            If UseGA Then Call InitializeGA() Else Call InitializeDOC()
            Info = 0
            GetGradient = False
            Do While Not CancelRequested
                If UseGA Then Call OptimizeGA(Info, CallGA) Else Call OptimizeDiscrete(Info, GetGradient)
                If Info = 0 Then Exit Do
                Call EvaluateDesign(ShowProgress, False)
            Loop
        End If

        Call EvaluateDesign(ShowProgress, False)
        If OptimizationUse = OptimizationUseEnum.OptimizationUseGSC Then GSCManager.UpdateFinalValues()
        If OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize Then
            Call TransferContinuousDataToPipes()
            ' The sized pipes' size and type names (SolverSize) from their sized diameters.
            For p As Integer = 1 To MaxPipeIndex
                If PipeObj(p).IsPipeDiscreteOrDependent Then PipeObj(p).UpdateOptimizedParams()
            Next p
        End If
        If CancelRequested Then SolverError = SolverErrorEnum.CANCEL_SOLVER
    End Sub

    ''' <summary>
    ''' One evaluation for the optimiser: the design variables are put in the model, the network is
    ''' solved, and the constraints and objective of that solution are set (a solution that fails
    ''' gets the objective the optimiser discards).
    ''' </summary>
    Private Sub EvaluateDesign(ByVal ShowProgress As Boolean, ByVal SetObjectiveScale As Boolean)
        Dim Msg As String = ""

        Call UpdateDesignVariables()
        SolverError = SolverErrorEnum.NO_ERRORS
        If BuildNetwork(Msg) Then
            Call SolveNetwork(ShowProgress)
        Else
            SolverError = SolverErrorEnum.NETWORK_ERROR
        End If
        SolverFailed = If(SolverError = SolverErrorEnum.NO_ERRORS, 0, 1)
        If SolverFailed = 0 Then
            Call StoreResults()
            Call UpdateConstraintValues()
        End If
        Call UpdateObjectiveFunction(SetObjectiveScale)
    End Sub

    ''' <summary>Asks the running solution to stop after the current iteration.</summary>
    Public Sub CancelSolver()
        CancelRequested = True
    End Sub

    ''' <summary>
    ''' True when every pipe and junction is defined (AreAllObjDefined) and the fluid and system
    ''' properties are defined (IsFluidAllDefined). Msg says what is missing.
    ''' </summary>
    Public Function IsModelDefined(ByRef Msg As String) As Boolean
        Msg = ""
        If Not AreAllObjDefined() Then
            Msg = "The model is not completely defined: every pipe and junction must be defined." & vbCrLf & _
                  "To see output first complete the Checklist then choose Run Model from the Analysis Menu or toolbar."
        ElseIf Not IsFluidAllDefined() Then
            Msg = "The system properties are not defined." & vbCrLf & _
                  "To see output first complete the Checklist then choose Run Model from the Analysis Menu or toolbar."
        End If
        Return Len(Msg) = 0
    End Function

    ''' <summary>
    ''' Moves user input into solver units in every junction and pipe (SetupInitialSolverData of
    ''' SolverType; the time simulation passes its own type, which sets the junctions' events up)
    ''' and sizes the junction arrays of the solver, keeping any pump curve constants already set.
    ''' </summary>
    Public Sub SetupBasicInternalJctArrays(Optional ByVal SolverType As analysisTypeEnum = analysisTypeEnum.analysisTypeSteady)
        Dim i As Integer

        If ConductivityObj Is Nothing Then ConductivityObj = New CMatInsThermalProps

        For i = 1 To MaxJctIndex
            If JctObj(i) Is Nothing Then Continue For
            Try
                JctObj(i).SetupInitialSolverData(SolverType)
            Catch ex As Exception
                WriteLog(ex)
            End Try
        Next i
        For i = 1 To MaxPipeIndex
            If PipeObj(i) Is Nothing Then Continue For
            Try
                'the order of its heat transfer resistances, as its internal layers are marked now
                PipeObj(i).UpdateHTResistanceOrder()
                PipeObj(i).SetupInitialSolverData(SolverType)
            Catch ex As Exception
                WriteLog(ex)
            End Try
        Next i

        If JctConstant Is Nothing OrElse JctConstant.GetUpperBound(0) < MaxJctIndex Then
            ReDim JctConstant(MaxJctIndex, 10)
        End If
        ' The conductivities of the pipes' resistance grids, and the Lumped Isothermal method's
        ' temperature (0 when none is given: each pipe keeps the temperature flowing into it).
        Try
            ConductivityObj.SetupObj()
        Catch ex As Exception
            WriteLog(ex)
        End Try
        With SolutionData
            .IsothermalTemperatureDegR = If(UnitsExist(.IsothermalTemperatureUnits), ConvertTemperature(.IsothermalTemperature, .IsothermalTemperatureUnits, "deg. R"), 0)
        End With
    End Sub

    ''' <summary>
    ''' The working fluid, the first project fluid as the system properties chose it: the ASME steam
    ''' tables (IAPWS-IF97); a Chempak fluid or mixture (its components mixed by their fractions on
    ''' the system properties' basis, as the viewer mixes them), whose licence must have been
    ''' granted; or a fluid database fluid, a gas of its molecular weight by the chosen state model
    ''' (ideal gas, constant Z, Redlich-Kwong or the three-parameter generalized virial form on its
    ''' critical constants, or its density table), with its viscosity and specific heat curves. A
    ''' fluid without data is air (nitrogen by name). The specific heat and its ratio (the user's
    ''' ratio when given) are those at the mean state of the known-pressure junctions. The
    ''' densities of standard and normal volume units (STP_DENSITY, NORMAL_DENSITY) are the gas's
    ''' at the System Properties' standard conditions and at 0 deg. C and 1 atm; StandardOnly
    ''' stops there, before the junctions' solver data are set up.
    ''' </summary>
    Private Sub SetupFluidModel(Optional ByVal StandardOnly As Boolean = False)
        Dim MW, PRef, TRef, Rho, Mu As Double
        Dim FluidName As String = ""
        Dim j, NumRef As Integer

        MW = 0
        FluidData = Nothing
        FluidLastP = -1
        If SystemData.NumberOfProjectFluids >= 1 Then
            Try
                FluidData = SystemData.ProjectFluid(1)
                MW = FluidData.MolecularWeight
                FluidName = FluidData.FluidName
            Catch ex As Exception
                MW = 0
            End Try
        End If
        FluidSource = If(MW > 0, FluidSourceEnum.Database, FluidSourceEnum.IdealGas)
        If SystemData.DatabaseSource = DatabaseSourceEnum.SteamTables Then
            FluidSource = FluidSourceEnum.Steam
            MW = 18.015268 'IAPWS-IF97: R = 0.461526 kJ/kg-K
        ElseIf SystemData.DatabaseSource = DatabaseSourceEnum.ChempakDatabase AndAlso FluidData IsNot Nothing AndAlso (FluidData.CPFluidIR > 0 Or FluidData.CPNumFluidsInMixture > 0) Then
            If ChempakStatus <> 1 Then Throw New ApplicationException("The model's fluid is from the Chempak fluid database, for which no valid license was found." & vbCrLf & "You will not be able to run the model until a valid license is found.")
            FluidSource = FluidSourceEnum.Chempak
            CPWCOMP.DataPath = PathObj(9).CurrentPath & "\"
            CPWCOMP.CP_Setup()
            If FluidData.CPNumFluidsInMixture > 0 Then
                Dim ComponentIRs(FluidData.CPNumFluidsInMixture) As Integer
                Dim Fractions(FluidData.CPNumFluidsInMixture) As Single
                For j = 1 To FluidData.CPNumFluidsInMixture
                    ComponentIRs(j) = FluidData.CPMixture(j - 1).FluidIR
                    Fractions(j) = FluidData.CPMixture(j - 1).MixtureFraction
                Next j
                CPWCOMP.AFTInitializeMixture(FluidData.CPNumFluidsInMixture, ComponentIRs, Fractions, SystemData.FractionUnitsType)
            Else
                CPWCOMP.AFTInitialize(FluidData.CPFluidIR, FluidData.CPFluidIR >= 600 And FluidData.CPFluidIR <= 755)
            End If
            MW = CPWCOMP.AFTGetPropertyResults(29)
        ElseIf FluidSource = FluidSourceEnum.Database Then
            With FluidData
                FluidTc = If(UnitsExist(.TcUnits), ConvertTemperature(.TC, .TcUnits, "deg. R"), 0)
                FluidPc = If(UnitsExist(.PcUnits), ConvertPressure(.PC, .PcUnits, "psia", -1), 0)
            End With
        End If
        If InStr(FluidName, "nitrogen", CompareMethod.Text) > 0 Then
            If MW <= 0 Then MW = 28.0134
            FluidMuRef = 0.00001663
            FluidSutherlandS = 107
        Else
            'air and air-like gases
            If MW <= 0 Then MW = 28.9647
            FluidMuRef = 0.00001716
            FluidSutherlandS = 110.4
        End If
        FluidRg = R_UNIVERSAL / MW
        'densities (lbm/ft3) of the gas at the System Properties' standard conditions and at the
        'normal conditions (0 deg. C, 1 atm), of the flows in standard or normal volume units
        With SystemData
            If UnitsExist(.STPPressureUnits) And UnitsExist(.STPTemperatureUnits) Then
                PRef = ConvertPressure(.STPPressure, .STPPressureUnits, "psia", -1)
                TRef = ConvertTemperature(.STPTemperature, .STPTemperatureUnits, "deg. R")
                STP_DENSITY = CSng(PRef * 144 / (GasZ(PRef, TRef) * FluidRg * TRef))
            End If
        End With
        NORMAL_DENSITY = CSng(14.696 * 144 / (GasZ(14.696, 491.67) * FluidRg * 491.67))
        If StandardOnly Then Exit Sub

        PRef = 0 : TRef = 0 : NumRef = 0
        For j = 1 To MaxJctIndex
            If JctObj(j) Is Nothing Then Continue For
            If JctObj(j).JctType = JunctionTypeEnum.TANK Then
                PRef += JctObj(j).JTank.SurfacePressureSolver : TRef += JctObj(j).JTank.TemperatureSolver : NumRef += 1
            ElseIf JctObj(j).JctType = JunctionTypeEnum.PRESSURE_KNOWN Then
                PRef += JctObj(j).JPresKnown.PressureSolver : TRef += JctObj(j).JPresKnown.TemperatureSolver : NumRef += 1
            End If
        Next j
        If NumRef = 0 Or TRef <= 0 Then NumRef = 1 : PRef = 14.696 : TRef = 527.67
        Call FluidState(PRef / NumRef, TRef / NumRef, Rho, Mu, FluidCp, FluidGamma)
        If SystemData.GammaUser > 1 Then FluidGamma = SystemData.GammaUser
    End Sub

    ''' <summary>
    ''' Density (lbm/ft3), viscosity (lbm/ft-sec), specific heat (Btu/lbm-R) and ratio of specific
    ''' heats of the working fluid at P (psia) and T (deg. R), from the source SetupFluidModel chose.
    ''' A gas without a specific heat curve has a ratio of 1.4; one without a viscosity curve
    ''' Sutherland's viscosity.
    ''' </summary>
    Private Sub FluidState(ByVal P As Double, ByVal T As Double, ByRef Rho As Double, ByRef Mu As Double, ByRef Cp As Double, ByRef Gamma As Double)
        Dim Modes() As Integer = {0, 4, 13, 14, 17, 3}
        Dim Res(5) As Double
        Dim ErrNum, Phase As Integer

        If P <> FluidLastP Or T <> FluidLastT Then
            Select Case FluidSource
                Case FluidSourceEnum.Steam
                    ASMEMod97.CalcASME97Props(1, P, "", 2, T, "", 5, Modes, Res, FLUID.allowphaseEnum.allowphaseVaporOnly, ErrNum)
                    If ErrNum <> 0 Then Throw New ApplicationException("The steam tables give no properties at " & P.ToString("0.####") & " psia and " & (T - 459.67).ToString("0.##") & " deg. F (error " & ErrNum & ").")
                Case FluidSourceEnum.Chempak
                    CPWCOMP.Var1Calc(CSng(P), CSng(T), 0)
                    Phase = CInt(CPWCOMP.AFTGetPropertyResults(11))
                    Res(1) = CPWCOMP.AFTGetPropertyResults(4, Phase)
                    Res(2) = CPWCOMP.AFTGetPropertyResults(13, Phase)
                    Res(3) = CPWCOMP.AFTGetPropertyResults(14, Phase)
                    Res(4) = Res(3) / CPWCOMP.AFTGetPropertyResults(15, Phase)
                Case Else
                    Res(1) = P * 144 / (GasZ(P, T) * FluidRg * T)
                    Res(4) = 1.4
                    If FluidSource = FluidSourceEnum.Database Then
                        With FluidData
                            Dim TFluid As Double = ConvertTemperature(CSng(T), "deg. R", .TemperatureUnits)
                            If .NumCurveFitConsts(fluidPropertyTypeEnum.fluidPropertyViscosity) > 0 Or .ViscosityCurveFitType = curvefittypeEnums.curvefittypeXYInterpolation Then Res(2) = .GetViscosityValue(TFluid) * Convert_To_lbm_p_sec_ft(.ViscosityUnits)
                            If .NumCurveFitConsts(fluidPropertyTypeEnum.fluidPropertySpecificHeat) > 0 Or .SpecificHeatCurveFitType = curvefittypeEnums.curvefittypeXYInterpolation Then Res(3) = .GetSpecificHeatValue(TFluid) * Convert_To_Btu_p_lbm_R(.SpecificHeatUnits)
                        End With
                    End If
                    If Res(2) <= 0 Then
                        Dim TK As Double = T / K_TO_R
                        If TK <= 0 Then TK = 288.15
                        Res(2) = FluidMuRef * (TK / 273.15) ^ 1.5 * (273.15 + FluidSutherlandS) / (TK + FluidSutherlandS) * 0.671969
                    End If
                    If Res(3) > FluidRg / FT_LBF_PER_BTU Then Res(4) = Res(3) / (Res(3) - FluidRg / FT_LBF_PER_BTU) Else Res(3) = Res(4) * FluidRg / (Res(4) - 1) / FT_LBF_PER_BTU
            End Select
            FluidLastP = P : FluidLastT = T
            FluidLast = Res
        End If
        Rho = FluidLast(1) : Mu = FluidLast(2) : Cp = FluidLast(3) : Gamma = FluidLast(4)
    End Sub

    ''' <summary>
    ''' Compressibility factor of a fluid database gas at P (psia) and T (deg. R) by the state model
    ''' of the system properties: the user's constant Z; Redlich-Kwong, the vapour root of
    ''' Z^3 - Z^2 + (A - B - B^2) Z - A B = 0 with A = 0.42748 Pr/Tr^2.5 and B = 0.08664 Pr/Tr; the
    ''' three-parameter generalized virial form Z = 1 + (B0 + w B1) Pr/Tr with B0 = 0.083 - 0.422/Tr^1.6
    ''' and B1 = 0.139 - 0.172/Tr^4.2 (Pitzer, Abbott); the Z of the density its density table gives
    ''' (TableDensity); 1 for the ideal gas and for a fluid without critical constants.
    ''' </summary>
    Private Function GasZ(ByVal P As Double, ByVal T As Double) As Double
        Dim Z, A, B, F, Tr, Pr As Double
        Dim i As Integer

        If FluidSource <> FluidSourceEnum.Database Then Return 1
        If SystemData.StateModel = StateModelEnum.StateModelZConstant And SystemData.CompressibilityFactorUser > 0 Then Return SystemData.CompressibilityFactorUser
        If SystemData.StateModel = StateModelEnum.StateModelTable And FluidData.NumPressure_DensityCurves > 1 Then Return P * 144 / (TableDensity(P, T) * FluidRg * T)
        If FluidTc <= 0 Or FluidPc <= 0 Then Return 1
        Tr = T / FluidTc
        Pr = P / FluidPc
        Select Case SystemData.StateModel
            Case StateModelEnum.StateModelRedlichKwong
                A = 0.42748 * Pr / Tr ^ 2.5
                B = 0.08664 * Pr / Tr
                Z = 1
                For i = 1 To 50
                    F = ((Z - 1) * Z + A - B - B * B) * Z - A * B
                    Z -= F / ((3 * Z - 2) * Z + A - B - B * B)
                    If Math.Abs(F) < 0.000000000001 Then Exit For
                Next i
                Return Z
            Case StateModelEnum.StateModelThreeParameter
                Return 1 + (0.083 - 0.422 / Tr ^ 1.6 + FluidData.AcentricFactor * (0.139 - 0.172 / Tr ^ 4.2)) * Pr / Tr
        End Select
        Return 1
    End Function

    ''' <summary>
    ''' Density (lbm/ft3) of a fluid database gas at P (psia) and T (deg. R) from its density table:
    ''' the densities of the curves of the two pressure points about P (the first or last two
    ''' beyond them) at T, linear in pressure between them.
    ''' </summary>
    Private Function TableDensity(ByVal P As Double, ByVal T As Double) As Double
        Dim k As Integer
        Dim P1, P2, Rho1, Rho2 As Double

        With FluidData
            Dim TFluid As Double = ConvertTemperature(CSng(T), "deg. R", .TemperatureUnits)
            Dim PFluid As Double = ConvertPressure(CSng(P), "psia", .Pressure_DensityUnits, -1)
            k = 1
            Do While k < .NumPressure_DensityCurves - 1 AndAlso .DensityTablePressurePoint(k) < PFluid
                k += 1
            Loop
            P1 = .DensityTablePressurePoint(k - 1)
            P2 = .DensityTablePressurePoint(k)
            Rho1 = .GetDensityTableValue(k - 1, TFluid)
            Rho2 = .GetDensityTableValue(k, TFluid)
            Return (Rho1 + (Rho2 - Rho1) * (PFluid - P1) / (P2 - P1)) * Convert_To_lbm_ft3(.DensityTableUnits)
        End With
    End Function

    ''' <summary>Z R of the working fluid (ft-lbf/lbm-R) at P (psia) and T (deg. R), from its density.</summary>
    Private Function GasRz(ByVal P As Double, ByVal T As Double) As Double
        Return P * 144 / (FluidDensity(P, T) * T)
    End Function

    ''' <summary>
    ''' Specific enthalpy of the working fluid (Btu/lbm) at P (psia) and T (deg. R): the steam
    ''' tables'; a fluid database gas's by the Generalized enthalpy model, of Redlich-Kwong or the
    ''' three-parameter state model, cp T and its departure by the generalized virial correlation of
    ''' GasZ's three-parameter form
    ''' (Pitzer, Abbott), (h - cp T) / (R Tc) = Pr (B0 - Tr dB0/dTr + w (B1 - Tr dB1/dTr)),
    ''' dB0/dTr = 0.675/Tr^2.6 and dB1/dTr = 0.722/Tr^5.2; any other's cp T.
    ''' </summary>
    Friend Function FluidEnthalpy(ByVal P As Double, ByVal T As Double) As Double
        If FluidSource = FluidSourceEnum.Steam Then
            Call FluidDensity(P, T)
            Return FluidLast(5)
        End If
        If FluidSource <> FluidSourceEnum.Database Or SystemData.EnthalpyModel <> EnthalpyModelEnum.EnthalpyModelGeneralized Or (SystemData.StateModel <> StateModelEnum.StateModelRedlichKwong And SystemData.StateModel <> StateModelEnum.StateModelThreeParameter) Or FluidTc <= 0 Or FluidPc <= 0 Then Return GasCp() * T
        Return GasCp() * T + P / FluidPc * (0.083 - 1.097 / (T / FluidTc) ^ 1.6 + FluidData.AcentricFactor * (0.139 - 0.894 / (T / FluidTc) ^ 4.2)) * FluidRg * FluidTc / FT_LBF_PER_BTU
    End Function

    ''' <summary>
    ''' Whether the working fluid at P (psia), T (deg. R) is a real gas to the pipe marches: its Z,
    ''' or its enthalpy less cp T over cp T, changes by more than 0.5 % from P to P/2, the step of
    ''' the march's differences (else the perfect gas, whose march chokes at its sonic point, Mach 1;
    ''' as database air near 40 psia, 0.1 %, which the real gas's march changes by 0.01 % of its flow).
    ''' </summary>
    Private Function RealGas(ByVal P As Double, ByVal T As Double) As Boolean
        Return Math.Abs(GasRz(P / 2, T) / GasRz(P, T) - 1) > 0.005 Or Math.Abs(FluidEnthalpy(P / 2, T) - FluidEnthalpy(P, T)) > 0.005 * GasCp() * T
    End Function

    ''' <summary>Density of the working fluid (lbm/ft3) at P (psia) and T (deg. R).</summary>
    Private Function FluidDensity(ByVal P As Double, ByVal T As Double) As Double
        Dim Rho, Mu, Cp, Gamma As Double
        Call FluidState(P, T, Rho, Mu, Cp, Gamma)
        Return Rho
    End Function

    ''' <summary>Dynamic viscosity in lbm/ft-sec at a temperature in deg. R and a pressure in psia.</summary>
    Private Function GasViscosity(ByVal TdegR As Double, ByVal P As Double) As Double
        Dim Rho, Mu, Cp, Gamma As Double
        Call FluidState(P, TdegR, Rho, Mu, Cp, Gamma)
        Return Mu
    End Function

    ''' <summary>Constant-pressure specific heat, Btu/lbm-R.</summary>
    Friend Function GasCp() As Double
        Return FluidCp
    End Function

    ''' <summary>
    ''' The fluid model SetupFluidModel set up for the last run, which a scenario keeps with its
    ''' results (CScenario.ArchiveData); SetFluidModelState puts such a one back.
    ''' </summary>
    Friend Function FluidModelState() As Object()
        Return New Object() {FluidSource, FluidData, FluidRg, FluidGamma, FluidCp, FluidMuRef, FluidSutherlandS, FluidTc, FluidPc}
    End Function

    Friend Sub SetFluidModelState(ByVal State() As Object)
        FluidSource = CType(State(0), FluidSourceEnum) : FluidData = CType(State(1), CFluid) : FluidRg = CDbl(State(2)) : FluidGamma = CDbl(State(3))
        FluidCp = CDbl(State(4)) : FluidMuRef = CDbl(State(5)) : FluidSutherlandS = CDbl(State(6)) : FluidTc = CDbl(State(7)) : FluidPc = CDbl(State(8))
        FluidLastP = -1
    End Sub

    ''' <summary>
    ''' Builds nodes and elements. Each junction has one node; a junction with two pipes and a
    ''' loss (JunctionLossK), a pump or compressor, a control valve or an internal relief valve
    ''' gets a second node so that its loss, pump or valve is an element between its inlet and
    ''' outlet side. Tanks and assigned-pressure junctions fix their node pressure; assigned-flow
    ''' junctions add an external flow; a junction that discharges to a known pressure
    ''' (ExitBoundary) gets a fixed node at that pressure and its loss or relief valve as an
    ''' element to it; a tee or wye with the detailed loss model, a branch with a K for any of
    ''' its pipes and an assigned flow with a loss factor get a node at each pipe's end, joined to
    ''' their own node by a leg element that takes the loss of that leg (UpdateTeeLosses). A
    ''' junction closed by its special condition (IsJctClosed) gets no element; a check valve with
    ''' no loss gets one (ElementFlow).
    ''' </summary>
    Private Function BuildNetwork(ByRef Msg As String) As Boolean
        Dim j, p, n, e As Integer
        Dim K As Double
        Dim InPipe, OutPipe As Integer
        Dim PSum As Double, TSum As Double
        Dim NumFixed As Integer
        Dim Reached() As Boolean
        Dim Changed As Boolean
        Dim IsLaw As Boolean
        Dim PExit, TExit As Double

        Msg = ""
        Dim MaxLegs As Integer = 3
        For j = 1 To MaxJctIndex
            If JctObj(j) IsNot Nothing Then MaxLegs = Math.Max(MaxLegs, JctObj(j).NumberOfPipes)
        Next j
        ReDim JctNodeIn(MaxJctIndex)
        ReDim JctNodeOut(MaxJctIndex)
        ReDim JctNodeExit(MaxJctIndex)
        ReDim TeeLegNode(MaxJctIndex, MaxLegs)
        ReDim TeeLegElem(MaxJctIndex, MaxLegs)
        ReDim NodeP(4 * MaxJctIndex + 2 * MaxPipeIndex + 1)
        ReDim NodeT(4 * MaxJctIndex + 2 * MaxPipeIndex + 1)
        ReDim NodeFixed(4 * MaxJctIndex + 2 * MaxPipeIndex + 1)
        ReDim NodeFlowIn(4 * MaxJctIndex + 2 * MaxPipeIndex + 1)
        ReDim NodeFlowInT(4 * MaxJctIndex + 2 * MaxPipeIndex + 1)
        ReDim NodeElev(4 * MaxJctIndex + 2 * MaxPipeIndex + 1)
        ReDim NodeJct(4 * MaxJctIndex + 2 * MaxPipeIndex + 1)
        ReDim NodeActive(4 * MaxJctIndex + 2 * MaxPipeIndex + 1)
        ReDim NodeEqn(4 * MaxJctIndex + 2 * MaxPipeIndex + 1)
        ReDim ElemKind(3 * MaxPipeIndex + 4 * MaxJctIndex + 1)
        ReDim ElemObj(3 * MaxPipeIndex + 4 * MaxJctIndex + 1)
        ReDim ElemFrom(3 * MaxPipeIndex + 4 * MaxJctIndex + 1)
        ReDim ElemTo(3 * MaxPipeIndex + 4 * MaxJctIndex + 1)
        ReDim ElemK(3 * MaxPipeIndex + 4 * MaxJctIndex + 1)
        ReDim ElemLaw(3 * MaxPipeIndex + 4 * MaxJctIndex + 1)
        ReDim ElemOffset(3 * MaxPipeIndex + 4 * MaxJctIndex + 1)
        ReDim ElemArea(3 * MaxPipeIndex + 4 * MaxJctIndex + 1)
        ReDim ElemMdot(3 * MaxPipeIndex + 4 * MaxJctIndex + 1)
        ReDim ElemFf(3 * MaxPipeIndex + 4 * MaxJctIndex + 1)
        ReDim ElemState(3 * MaxPipeIndex + 4 * MaxJctIndex + 1)
        ReDim ElemHeld(3 * MaxPipeIndex + 4 * MaxJctIndex + 1)
        ReDim ElemCdA(3 * MaxPipeIndex + 4 * MaxJctIndex + 1)
        ReDim ElemChoked(3 * MaxPipeIndex + 4 * MaxJctIndex + 1)
        ReDim PipeElem(MaxPipeIndex)
        NumNodes = 0
        NumElems = 0

        'nodes
        For j = 1 To MaxJctIndex
            If JctObj(j) Is Nothing Then Continue For
            NumNodes += 1
            n = NumNodes
            JctNodeIn(j) = n
            JctNodeOut(j) = n
            NodeJct(n) = j
            NodeElev(n) = JctObj(j).JctElevation(1)
            NodeT(n) = 0
            Select Case JctObj(j).JctType
                Case JunctionTypeEnum.TANK
                    NodeFixed(n) = True
                    NodeP(n) = JctObj(j).JTank.SurfacePressureSolver
                    NodeT(n) = JctObj(j).JTank.TemperatureSolver
                Case JunctionTypeEnum.PRESSURE_KNOWN
                    NodeFixed(n) = True
                    NodeP(n) = JctObj(j).JPresKnown.PressureSolver
                    NodeT(n) = JctObj(j).JPresKnown.TemperatureSolver
                Case JunctionTypeEnum.FLOW_KNOWN
                    With JctObj(j).JFlowKnown
                        If .Position = 1 Then
                            NodeFlowIn(n) = -.FlowSolver
                        Else
                            NodeFlowIn(n) = .FlowSolver
                        End If
                        NodeFlowInT(n) = .TemperatureSolver
                    End With
                Case JunctionTypeEnum.BRANCH
                    'source (+) or sink (-) flow, at its source temperature
                    With JctObj(j).JBranch
                        NodeFlowIn(n) = .BoundaryFlowSolver
                        If .BoundaryTempEnthFlag = 0 And UnitsExist(.BoundaryTemperatureUnits) Then NodeFlowInT(n) = ConvertTemperature(.BoundaryTemperature, .BoundaryTemperatureUnits, "deg. R")
                    End With
            End Select
            If NodeFixed(n) Then
                NumFixed += 1
                PSum += NodeP(n)
                If NodeT(n) > 0 Then TSum += NodeT(n)
            End If
            If JctObj(j).NumberOfPipes > 0 AndAlso Not IsJctClosed(j) AndAlso ExitBoundary(j, PExit, TExit) Then
                NumNodes += 1
                JctNodeExit(j) = NumNodes
                NodeJct(NumNodes) = j
                NodeElev(NumNodes) = NodeElev(n)
                NodeFixed(NumNodes) = True
                NodeP(NumNodes) = PExit
                NodeT(NumNodes) = TExit
                NumFixed += 1
                PSum += PExit
            End If
        Next j

        If NumFixed = 0 Then
            Msg = "The model has no tank or assigned pressure junction. At least one known pressure is needed to solve the model."
            Return False
        End If

        'junction loss and pump elements (two-pipe junctions with a loss or a pump)
        For j = 1 To MaxJctIndex
            If JctObj(j) Is Nothing Then Continue For
            If JctObj(j).NumberOfPipes <> 2 Then Continue For
            If NodeFixed(JctNodeIn(j)) Then Continue For
            If JctNodeExit(j) > 0 Then Continue For
            K = JunctionLossK(j, IsLaw)
            'a pump off with the flow through it, a control valve fully open and a relief valve failed open (special condition 2) are their loss only
            Dim IsOpen As Boolean = JctObj(j).SpecialConditionSolver = 2
            Dim IsPump As Boolean = JctObj(j).JctType = JunctionTypeEnum.PUMP AndAlso JctObj(j).JPump.PumpType <= 5 AndAlso Not IsOpen
            'pressure reducing, pressure sustaining, flow control and constant pressure drop valves
            Dim IsControl As Boolean = JctObj(j).JctType = JunctionTypeEnum.CONTROL_VALVE AndAlso JctObj(j).JControlValve.ValveType <= 3 AndAlso Not IsOpen
            Dim IsRelief As Boolean = JctObj(j).JctType = JunctionTypeEnum.RELIEF_VALVE AndAlso JctObj(j).JReliefValve.ValveType <> 3 AndAlso Not IsOpen
            'a check valve with no loss still closes against its direction
            Dim IsCheck As Boolean = JctObj(j).JctType = JunctionTypeEnum.CHECK_VALVE AndAlso Not IsOpen
            If K > 0 Or IsLaw Or IsPump Or IsControl Or IsRelief Or IsCheck Or IsJctClosed(j) Then
                InPipe = JctObj(j).PipeIndex(1)
                OutPipe = JctObj(j).PipeIndex(2)
                If PipeObj(OutPipe).DownstreamJctIndex = j And PipeObj(InPipe).UpstreamJctIndex = j Then
                    InPipe = JctObj(j).PipeIndex(2)
                    OutPipe = JctObj(j).PipeIndex(1)
                End If
                NumNodes += 1
                JctNodeOut(j) = NumNodes
                NodeJct(NumNodes) = j
                NodeElev(NumNodes) = JctObj(j).JctElevation(2)
                'the second node belongs to the outlet pipe
                If Not IsJctClosed(j) Then
                    NumElems += 1
                    ElemKind(NumElems) = If(IsPump, 3, If(IsControl, 4, If(IsRelief, 5, 2)))
                    ElemObj(NumElems) = j
                    ElemFrom(NumElems) = JctNodeIn(j)
                    ElemTo(NumElems) = JctNodeOut(j)
                    ElemK(NumElems) = K
                    ElemLaw(NumElems) = IsLaw
                    ElemArea(NumElems) = Math.Min(PipeObj(InPipe).Area(diaChangeEnum.diaSolverReduced), PipeObj(OutPipe).Area(diaChangeEnum.diaSolverReduced))
                    ElemCdA(NumElems) = JctChokeArea(j)
                End If
            End If
        Next j

        'the loss or relief valve of a junction discharging to a known pressure
        For j = 1 To MaxJctIndex
            If JctObj(j) Is Nothing Then Continue For
            If JctNodeExit(j) > 0 Then
                NumElems += 1
                ElemKind(NumElems) = If(JctObj(j).JctType = JunctionTypeEnum.RELIEF_VALVE And JctObj(j).SpecialConditionSolver <> 2, 5, 2)
                ElemObj(NumElems) = j
                ElemFrom(NumElems) = JctNodeIn(j)
                ElemTo(NumElems) = JctNodeExit(j)
                ElemK(NumElems) = JunctionLossK(j, IsLaw)
                ElemLaw(NumElems) = IsLaw
                ElemArea(NumElems) = JctLossArea(j)
                ElemCdA(NumElems) = JctChokeArea(j)
            End If
            'tee or wye legs, and the legs of the pipes of a branch, assigned pressure, tank or spray with a K and of an assigned flow with its loss factor
            If (JctObj(j).JctType = JunctionTypeEnum.TEE_AND_WYE AndAlso JctObj(j).NumberOfPipes = 3 AndAlso JctObj(j).JTeeWye.LossType = 1) Or ((JctObj(j).JctType = JunctionTypeEnum.BRANCH Or JctObj(j).JctType = JunctionTypeEnum.PRESSURE_KNOWN Or JctObj(j).JctType = JunctionTypeEnum.TANK Or JctObj(j).JctType = JunctionTypeEnum.SPRAY) AndAlso Enumerable.Range(1, JctObj(j).NumberOfPipes).Any(Function(i) JctObj(j).SpecificJunctionType.K_In(i) > 0 Or JctObj(j).SpecificJunctionType.K_Out(i) > 0)) Or (JctObj(j).JctType = JunctionTypeEnum.FLOW_KNOWN AndAlso JctObj(j).JFlowKnown.LossValue > 0) Then
                If IsJctClosed(j) Then Continue For
                For Leg As Integer = 1 To JctObj(j).NumberOfPipes
                    NumNodes += 1
                    TeeLegNode(j, Leg) = NumNodes
                    NodeJct(NumNodes) = j
                    NodeElev(NumNodes) = NodeElev(JctNodeIn(j))
                    NumElems += 1
                    TeeLegElem(j, Leg) = NumElems
                    ElemKind(NumElems) = 6
                    ElemObj(NumElems) = j
                    ElemFrom(NumElems) = NumNodes
                    ElemTo(NumElems) = JctNodeIn(j)
                    ElemArea(NumElems) = PipeObj(JctObj(j).PipeIndex(Leg)).Area(diaChangeEnum.diaSolverReduced)
                Next Leg
            End If
        Next j

        'pipe elements
        For p = 1 To MaxPipeIndex
            If PipeObj(p) Is Nothing Then Continue For
            With PipeObj(p)
                If .UpstreamJctIndex <= 0 Or .DownstreamJctIndex <= 0 Then
                    Msg = "Pipe " & ToSTR(.Number) & " is not connected at both ends."
                    Return False
                End If
                If .SpecialConditionSolver > 0 Then Continue For
                If IsJctClosed(.UpstreamJctIndex) And JctObj(.UpstreamJctIndex).NumberOfPipes <> 2 Then Continue For
                If IsJctClosed(.DownstreamJctIndex) And JctObj(.DownstreamJctIndex).NumberOfPipes <> 2 Then Continue For
                NumElems += 1
                e = NumElems
                ElemKind(e) = 1
                ElemObj(e) = p
                PipeElem(p) = e
                ElemFrom(e) = PipeEndNode(p, .UpstreamJctIndex)
                ElemTo(e) = PipeEndNode(p, .DownstreamJctIndex)
                'the area less its ID reduction (scaling)
                ElemArea(e) = .Area(diaChangeEnum.diaSolverReduced)
                ElemK(e) = PipeFittingsK(p)
            End With
        Next p

        'nodes reached from a known pressure through open elements
        ReDim Reached(NumNodes)
        For n = 1 To NumNodes
            Reached(n) = NodeFixed(n)
        Next n
        Do
            Changed = False
            For e = 1 To NumElems
                If Reached(ElemFrom(e)) <> Reached(ElemTo(e)) Then
                    Reached(ElemFrom(e)) = True
                    Reached(ElemTo(e)) = True
                    Changed = True
                End If
            Next e
        Loop While Changed

        For n = 1 To NumNodes
            NodeActive(n) = Reached(n)
            If Not Reached(n) Then
                For e = 1 To NumElems
                    If ElemFrom(e) = n Or ElemTo(e) = n Then
                        Msg = "Junction " & ToSTR(JctObj(NodeJct(n)).Number) & " is in a part of the model that has no tank or assigned pressure junction."
                        Return False
                    End If
                Next e
                If NodeFlowIn(n) <> 0 Then
                    Msg = "Assigned flow junction " & ToSTR(JctObj(NodeJct(n)).Number) & " is not connected to the rest of the model."
                    Return False
                End If
            End If
        Next n

        'initial guesses
        Dim PAvg As Double = PSum / NumFixed
        Dim TAvg As Double
        If TSum > 0 Then
            TAvg = TSum / NumFixed
        ElseIf SolutionData.IsothermalTemperatureDegR > 0 Then
            TAvg = SolutionData.IsothermalTemperatureDegR
        Else
            TAvg = 527.67
        End If
        For n = 1 To NumNodes
            If NodeT(n) <= 0 Then NodeT(n) = TAvg
            If NodeFlowIn(n) > 0 And NodeFlowInT(n) <= 0 Then NodeFlowInT(n) = TAvg
            If Not NodeFixed(n) Then NodeP(n) = PAvg
        Next n
        For e = 1 To NumElems
            ElemFf(e) = 0.02
            ElemMdot(e) = 0
        Next e
        Call InitialPressureGuess()

        Return True
    End Function

    ''' <summary>Node at the end of pipe PipeIndex that touches junction JctIndex.</summary>
    Private Function PipeEndNode(ByVal PipeIndex As Integer, ByVal JctIndex As Integer) As Integer
        If TeeLegNode(JctIndex, 1) > 0 Then
            For k As Integer = 1 To JctObj(JctIndex).NumberOfPipes
                If JctObj(JctIndex).PipeIndex(k) = PipeIndex Then Return TeeLegNode(JctIndex, k)
            Next k
        End If
        If JctNodeOut(JctIndex) = JctNodeIn(JctIndex) Then Return JctNodeIn(JctIndex)
        'two-node junction: the pipe that flows into the junction by its own direction is on the inlet side
        Dim InPipe As Integer = JctObj(JctIndex).PipeIndex(1)
        Dim OutPipe As Integer = JctObj(JctIndex).PipeIndex(2)
        If PipeObj(OutPipe).DownstreamJctIndex = JctIndex And PipeObj(InPipe).UpstreamJctIndex = JctIndex Then
            InPipe = JctObj(JctIndex).PipeIndex(2)
        End If
        If PipeIndex = InPipe Then
            Return JctNodeIn(JctIndex)
        Else
            Return JctNodeOut(JctIndex)
        End If
    End Function

    ''' <summary>
    ''' True when junction j is closed by its special condition: any but 2, which holds a check
    ''' valve open, a relief valve failed open, a control valve fully open without control, a heat
    ''' exchanger without its heat transfer and a pump or compressor off with the flow through it.
    ''' </summary>
    Private Function IsJctClosed(ByVal j As Integer) As Boolean
        Return JctObj(j).SpecialConditionSolver > 0 And JctObj(j).SpecialConditionSolver <> 2
    End Function

    ''' <summary>
    ''' Loss factor K of a junction's loss element, referenced to the smaller connected pipe area
    ''' (JctLossArea). Valves, check valves and relief valves give K directly or through Cv or Kv
    ''' (K = 891 d^4 / Cv^2 with d in inches); screens, venturis, bends, general components,
    ''' orifices and relief valves their K referenced to their base area (JctBaseArea), or the K
    ''' of their discharge coefficient (K_Orifice_From_Cd); a spray and an exit orifice given by
    ''' its Cd the K of its CdA, (A/CdA)^2; area changes their solver loss value referenced to
    ''' their basis area, heat exchangers with a loss coefficient their solver loss value, a
    ''' control valve its fully open K (FullyOpenK). The loss models the windows number 3
    ''' (resistance curve), the 3-K and equivalent length bends and the fire sprinkler K give no K
    ''' but IsLaw True: their pressure drop is JunctionLossDP. Other junction types join their
    ''' pipes without a loss. The K is times the junction's design factor.
    ''' </summary>
    Private Function JunctionLossK(ByVal j As Integer, Optional ByRef IsLaw As Boolean = False) As Double
        Dim K As Double = 0
        Dim Cv As Double
        Dim dIn As Double
        Dim A As Double

        IsLaw = False
        A = JctLossArea(j)
        dIn = Math.Sqrt(4 * A / Math.PI) * 12
        With JctObj(j)
            Select Case .JctType
                Case JunctionTypeEnum.VALVE
                    Select Case .JValve.LossType
                        Case 0 'Cv
                            Cv = .JValve.LossValue(diaChangeEnum.diaSolver)
                            If Cv > 0 Then K = 891.0# * dIn ^ 4 / Cv ^ 2
                        Case 7 'Kv
                            Cv = Kv_To_Cv(.JValve.LossValue(diaChangeEnum.diaSolver))
                            If Cv > 0 Then K = 891.0# * dIn ^ 4 / Cv ^ 2
                        Case Else 'K referenced to the valve base area
                            K = .JValve.LossValue(diaChangeEnum.diaSolver)
                            If .JValve.BaseAreaSqFt > 0 And A > 0 Then K = K * (A / .JValve.BaseAreaSqFt) ^ 2
                    End Select
                    IsLaw = (.JValve.LossType = 3)
                Case JunctionTypeEnum.CHECK_VALVE
                    Select Case .JCheckValve.LossType
                        Case 0 'Cv
                            Cv = .JCheckValve.LossValue(diaChangeEnum.diaSolver)
                            If Cv > 0 Then K = 891.0# * dIn ^ 4 / Cv ^ 2
                        Case 7 'Kv
                            Cv = Kv_To_Cv(.JCheckValve.LossValue(diaChangeEnum.diaSolver))
                            If Cv > 0 Then K = 891.0# * dIn ^ 4 / Cv ^ 2
                        Case Else
                            K = .JCheckValve.LossValue(diaChangeEnum.diaSolver)
                    End Select
                    IsLaw = (.JCheckValve.LossType = 3)
                Case JunctionTypeEnum.CONTROL_VALVE
                    K = .JControlValve.FullyOpenK(j, 0)
                Case JunctionTypeEnum.AREA_CHANGE
                    K = .JAreaChange.LossValue(diaChangeEnum.diaSolver) * (A / JctBaseArea(j, .JAreaChange.BaseAreaType, .JAreaChange.BaseAreaValue, .JAreaChange.BaseAreaUnits)) ^ 2
                Case JunctionTypeEnum.HEAT_EXCH
                    If .JHeatExch.LossType = 1 Then K = .JHeatExch.LossValue(diaChangeEnum.diaSolver)
                    IsLaw = (.JHeatExch.LossType = 3)
                Case JunctionTypeEnum.SCREEN_LOSS
                    K = .JScreen.LossValue(diaChangeEnum.diaSolver) * (A / JctBaseArea(j, .JScreen.BaseAreaType, .JScreen.BaseAreaValue, .JScreen.BaseAreaUnits)) ^ 2
                    IsLaw = (.JScreen.LossType = 3)
                Case JunctionTypeEnum.GENCOMP
                    K = .JGenComp.LossValue(diaChangeEnum.diaSolver) * (A / JctBaseArea(j, .JGenComp.BaseAreaType, .JGenComp.BaseAreaValue, .JGenComp.BaseAreaUnits)) ^ 2
                    IsLaw = (.JGenComp.LossType = 3)
                Case JunctionTypeEnum.VENTURI
                    If .JVenturi.LossType = 0 Then 'Cd of the throat
                        K = K_Orifice_From_Cd(.JVenturi.LossValue(diaChangeEnum.diaSolver), CSng(FlowAreaSqFt(.JVenturi.FlowArea, .JVenturi.FlowAreaUnits, 0) / A))
                    Else
                        K = .JVenturi.LossValue(diaChangeEnum.diaSolver) * (A / JctBaseArea(j, .JVenturi.BaseAreaType, .JVenturi.BaseAreaValue, .JVenturi.BaseAreaUnits)) ^ 2
                    End If
                    IsLaw = (.JVenturi.LossType = 3)
                Case JunctionTypeEnum.ORIFICE
                    If .JOrifice.LossType = 0 And .JOrifice.ExitType = -1 And .NumberOfPipes = 1 Then 'Cd of an exit orifice: the K of its CdA, as a spray's
                        K = (A / (.JOrifice.LossValue(diaChangeEnum.diaSolver) * FlowAreaSqFt(.JOrifice.FlowAreaSolver, .JOrifice.FlowAreaUnits, .JOrifice.FlowAreaType))) ^ 2
                    ElseIf .JOrifice.LossType = 0 Then 'Cd of the orifice
                        K = K_Orifice_From_Cd(.JOrifice.LossValue(diaChangeEnum.diaSolver), CSng(FlowAreaSqFt(.JOrifice.FlowAreaSolver, .JOrifice.FlowAreaUnits, .JOrifice.FlowAreaType) / A))
                    Else
                        K = .JOrifice.LossValue(diaChangeEnum.diaSolver) * (A / JctBaseArea(j, .JOrifice.BaseAreaType, .JOrifice.BaseAreaValue, .JOrifice.BaseAreaUnits)) ^ 2
                    End If
                    IsLaw = (.JOrifice.LossType = 3)
                Case JunctionTypeEnum.ELBOW
                    'smooth, standard and mitre bends: the K the window computes (CalcBend_K), user: its K
                    If .JElbow.ElbowType <= 3 Then K = .JElbow.LossValue(diaChangeEnum.diaSolver) * (A / JctBaseArea(j, .JElbow.BaseAreaType, .JElbow.BaseAreaValue, .JElbow.BaseAreaUnits)) ^ 2
                    IsLaw = (.JElbow.ElbowType = 4 Or .JElbow.ElbowType = 5)
                Case JunctionTypeEnum.RELIEF_VALVE
                    Select Case .JReliefValve.LossType
                        Case 0, 5 'Cv
                            Cv = .JReliefValve.LossValue(diaChangeEnum.diaSolver)
                            If Cv > 0 Then K = 891.0# * dIn ^ 4 / Cv ^ 2
                        Case 7, 8 'Kv
                            Cv = Kv_To_Cv(.JReliefValve.LossValue(diaChangeEnum.diaSolver))
                            If Cv > 0 Then K = 891.0# * dIn ^ 4 / Cv ^ 2
                        Case Else 'K referenced to the valve base area
                            K = .JReliefValve.LossValue(diaChangeEnum.diaSolver)
                            If .JReliefValve.BaseAreaSqFt > 0 Then K = K * (A / .JReliefValve.BaseAreaSqFt) ^ 2
                    End Select
                    IsLaw = (.JReliefValve.LossType = 3)
                Case JunctionTypeEnum.SPRAY
                    'its discharge CdA (per hole, of every sparger hole): mdot = CdA (2 rho dP)^0.5
                    If .JSpray.LossType = 0 And .JSpray.CdASolver > 0 Then K = (A / (.JSpray.CdASolver * If(.JSpray.SprayType = 1, .JSpray.SpargerHolesSolver, 1))) ^ 2
                    IsLaw = (.JSpray.LossType = 1 Or .JSpray.LossType = 3)
            End Select
            'the junction's design factor
            If .DesignFactor > 0 Then K = K * .DesignFactor
        End With
        If IsLaw Or K < 0 Then K = 0
        Return K
    End Function

    ''' <summary>Smaller area (ft2) of the pipes connected to junction j.</summary>
    Private Function JctLossArea(ByVal j As Integer) As Double
        Dim A As Double = 0
        For k As Integer = 1 To Math.Min(JctObj(j).NumberOfPipes, 2)
            Dim Ak As Double = PipeObj(JctObj(j).PipeIndex(k)).Area(diaChangeEnum.diaSolverReduced)
            If A = 0 Or Ak < A Then A = Ak
        Next k
        Return A
    End Function

    ''' <summary>
    ''' Area (ft2) a junction's loss value is referenced to, by its base area type: the upstream
    ''' (0, 4) or downstream (1, 5) pipe (4 and 5 less its ID reduction), a user area (2) or
    ''' diameter (3) in Units.
    ''' </summary>
    Private Function JctBaseArea(ByVal j As Integer, ByVal BaseType As Integer, ByVal BaseValue As Single, ByVal Units As String) As Double
        Dim k As Integer = 1
        Select Case BaseType
            Case BaseAreaTypeEnum.baseareaUserArea, BaseAreaTypeEnum.baseareaUserDiameter
                If BaseValue > 0 And UnitsExist(Units) Then Return FlowAreaSqFt(BaseValue, Units, BaseType - 2)
            Case BaseAreaTypeEnum.baseareaDownstream, BaseAreaTypeEnum.baseareaDownstreamReduced
                If JctObj(j).NumberOfPipes >= 2 Then k = 2
        End Select
        Return PipeObj(JctObj(j).PipeIndex(k)).Area(If(BaseType >= BaseAreaTypeEnum.baseareaUpstreamReduced, diaChangeEnum.diaSolverReduced, diaChangeEnum.diaSolver))
    End Function

    ''' <summary>Area (ft2) of Value in Units, given as an area (AreaType 0) or a diameter (1).</summary>
    Private Function FlowAreaSqFt(ByVal Value As Single, ByVal Units As String, ByVal AreaType As Integer) As Double
        If Value <= 0 Or Not UnitsExist(Units) Then Return 0
        If AreaType = 1 Then Return Math.PI / 4 * (Value * Convert_To_Feet(Units)) ^ 2
        Return Value * Convert_To_Feet_Squared(Units)
    End Function

    ''' <summary>
    ''' True when junction j discharges to a known pressure: a spray, an exit orifice or exit
    ''' valve (ExitType -1) and an exit or inline exit relief valve (ValveType 2, 3). PExit (psia)
    ''' and TExit (deg. R, 0 when none is given) are that pressure and the temperature of the gas
    ''' coming back from it.
    ''' </summary>
    Private Function ExitBoundary(ByVal j As Integer, ByRef PExit As Double, ByRef TExit As Double) As Boolean
        TExit = 0
        With JctObj(j)
            Select Case .JctType
                Case JunctionTypeEnum.SPRAY
                    PExit = .JSpray.ExitPressureSolver
                    If UnitsExist(.JSpray.ExitTemperatureUnits) Then TExit = ConvertTemperature(.JSpray.ExitTemperature, .JSpray.ExitTemperatureUnits, "deg. R")
                    Return True
                Case JunctionTypeEnum.ORIFICE
                    If .JOrifice.ExitType <> -1 Or .NumberOfPipes <> 1 Then Return False
                    PExit = ConvertPressure(.JOrifice.BackPressure, .JOrifice.BackPressureUnits, "psia", GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, .JctElevation(1), 0))
                    If UnitsExist(.JOrifice.BackTemperatureUnits) Then TExit = ConvertTemperature(.JOrifice.BackTemperature, .JOrifice.BackTemperatureUnits, "deg. R")
                    Return True
                Case JunctionTypeEnum.RELIEF_VALVE
                    If .JReliefValve.ValveType <> 2 And .JReliefValve.ValveType <> 3 Then Return False
                    PExit = .JReliefValve.BackPressureSolver
                    Return True
                Case JunctionTypeEnum.VALVE
                    If .JValve.ExitType <> -1 Or .NumberOfPipes <> 1 Then Return False
                    PExit = ConvertPressure(.JValve.BackPressure, .JValve.BackPressureUnits, "psia", GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, .JctElevation(1), 0))
                    If UnitsExist(.JValve.BackTemperatureUnits) Then TExit = ConvertTemperature(.JValve.BackTemperature, .JValve.BackTemperatureUnits, "deg. R")
                    Return True
            End Select
        End With
        Return False
    End Function

    ''' <summary>
    ''' Sum of the fitting and loss factors of a pipe (dimensionless K), times its design factor
    ''' for losses.
    ''' </summary>
    Private Function PipeFittingsK(ByVal p As Integer) As Double
        Try
            If PipeObj(p).AddLossObj IsNot Nothing AndAlso PipeObj(p).AddLossObj.NumAddLosses > 0 Then
                Return PipeObj(p).AddLossObj.CalcTotalK(False, p) * If(PipeObj(p).DesignFactorLosses > 0, PipeObj(p).DesignFactorLosses, 1)
            End If
        Catch ex As Exception
            WriteLog(ex)
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Starting pressures: the free nodes are relaxed to the conductance-weighted average of their
    ''' neighbours (a linear network with the fixed pressures as boundaries). A pump or compressor
    ''' is no conductance there (its curve, not its ends' difference, sets its flow): its ends start
    ''' at the pressures of their own sides.
    ''' </summary>
    Private Sub InitialPressureGuess()
        Dim Sweep, e, n As Integer
        Dim SumCP(), SumC() As Double
        Dim C As Double

        For Sweep = 1 To 200
            ReDim SumCP(NumNodes)
            ReDim SumC(NumNodes)
            For e = 1 To NumElems
                C = ElementConductance(e)
                SumCP(ElemFrom(e)) += C * NodeP(ElemTo(e))
                SumC(ElemFrom(e)) += C
                SumCP(ElemTo(e)) += C * NodeP(ElemFrom(e))
                SumC(ElemTo(e)) += C
            Next e
            For n = 1 To NumNodes
                If Not NodeFixed(n) And SumC(n) > 0 Then NodeP(n) = SumCP(n) / SumC(n)
            Next n
        Next Sweep
    End Sub

    Private Function ElementConductance(ByVal e As Integer) As Double
        Dim R As Double
        If ElemKind(e) = 3 Then Return 0
        If ElemKind(e) = 1 Then
            With PipeObj(ElemObj(e))
                R = 0.02 * .LengthTotalFeet / Math.Max(.IDFeet(diaChangeEnum.diaSolverReduced), 0.000001) + ElemK(e)
            End With
        Else
            R = ElemK(e)
        End If
        If R < 0.01 Then R = 0.01
        Return ElemArea(e) / Math.Sqrt(R)
    End Function

    ''' <summary>
    ''' Darcy friction factor: 64/Re for laminar flow (Re below ReLam, 2300 unless given),
    ''' Colebrook-White for turbulent flow (Re above ReTurb, 4000 unless given), and a straight
    ''' line between the two in the transition.
    ''' </summary>
    Public Function FrictionFactor(ByVal Re As Double, ByVal RelRough As Double, Optional ByVal ReLam As Double = 2300, Optional ByVal ReTurb As Double = 4000) As Double
        Dim FLam, FTurb, X As Double
        If Re < 0.000001 Then Re = 0.000001
        If Re <= ReLam Then Return 64 / Re
        FTurb = Colebrook(Math.Max(Re, ReTurb), RelRough)
        If Re >= ReTurb Then Return FTurb
        FLam = 64 / ReLam
        X = (Re - ReLam) / (ReTurb - ReLam)
        Return FLam + X * (FTurb - FLam)
    End Function

    ''' <summary>
    ''' Darcy friction factor of pipe p at the Reynolds number Re by the friction model of its
    ''' window (RoughnessType): Colebrook on its roughness (none when hydraulically smooth) with
    ''' the laminar and turbulent Reynolds numbers of the System Properties (FrictionFactor), the
    ''' factor it gives (explicit), none (frictionless), or the factor 4 / F^2 of the transmission
    ''' factor F of the Weymouth (11.18 d^(1/6), d in inches) or Panhandle A (7.2111 Re^0.07305)
    ''' equation at an efficiency of 1. A helical tube's factor takes the coil's correction for
    ''' the ratio r of the pipe's to the coil's diameter: (Re r^2)^(1/20) in turbulent flow (Ito,
    ''' Re r^2 above 6), 1 + 0.033 (log10 De)^4 for De = Re r^0.5 in laminar flow (Mishra and
    ''' Gupta). The factor is times the pipe's design factor.
    ''' </summary>
    Private Function PipeFrictionFactor(ByVal p As Integer, ByVal Re As Double) As Double
        Dim F, D, R As Double
        With PipeObj(p)
            D = .IDFeet(diaChangeEnum.diaSolverReduced)
            Select Case .RoughnessType
                Case frictionModels.frictionSmooth : F = FrictionFactor(Re, 0, SystemData.ReTransLam, SystemData.ReTransTurb)
                Case frictionModels.frictionExplicit : F = .Roughness
                Case frictionModels.Frictionless : F = 0
                Case frictionModels.frictionWeymouth : F = 4 / (11.18 * (D * 12) ^ (1 / 6)) ^ 2
                Case frictionModels.frictionPanhandle : F = 4 / (7.2111 * Math.Max(Re, 1) ^ 0.07305) ^ 2
                Case Else : F = FrictionFactor(Re, .eps(diaChangeEnum.diaSolver) / D, SystemData.ReTransLam, SystemData.ReTransTurb)
            End Select
            R = .Coil_D_Ratio
            If .Geometry = PipeGeomEnum.pipeGeomHelical And R > 0 Then
                If Re <= SystemData.ReTransLam And Re * Math.Sqrt(R) > 1 Then F = F * (1 + 0.033 * Math.Log10(Re * Math.Sqrt(R)) ^ 4)
                If Re > SystemData.ReTransLam And Re * R * R > 6 Then F = F * (Re * R * R) ^ 0.05
            End If
            If .DesignFactor(diaChangeEnum.diaSolver) > 0 Then F = F * .DesignFactor(diaChangeEnum.diaSolver)
        End With
        Return F
    End Function

    ''' <summary>Colebrook-White: 1/sqrt(f) = -2 log10(e/D/3.7 + 2.51/(Re sqrt(f))), iterated.</summary>
    Private Function Colebrook(ByVal Re As Double, ByVal RelRough As Double) As Double
        Dim InvSqrtF, Last As Double
        Dim i As Integer
        InvSqrtF = 1 / Math.Sqrt(0.02)
        For i = 1 To 50
            Last = InvSqrtF
            InvSqrtF = -2 * Math.Log10(RelRough / 3.7 + 2.51 * InvSqrtF / Re)
            If Math.Abs(InvSqrtF - Last) < 0.0000000001 Then Exit For
        Next i
        Return 1 / (InvSqrtF * InvSqrtF)
    End Function

    ''' <summary>
    ''' Mass flow (lbm/sec, positive from ElemFrom to ElemTo) through element e for the end
    ''' pressures Pa and Pb (psia). A pipe passes the flow of the Solution Control's pipe law
    ''' (PipeFlow) from its upstream end, the end whose pressure is above the other's and the
    ''' weight of the gas between them (Pa^2 - Pb^2 - 2 Pm rho (g/gc) dz, rho at the mean pressure
    ''' Pm, g the System Properties' gravity; with its rotation the body force of PipeBodyForce in
    ''' place of (g/gc) dz). A junction loss uses
    ''' dP = K G^2 / (2 rho_up gc), or its pressure drop law (LawFlow); a pump gives its flow by
    ''' PumpFlow (one OnCurve held closed as a check valve past its shut-off rise), a control
    ''' valve by ControlValveFlow and a relief valve by ReliefValveFlow from the flow of its fully
    ''' open loss (a steep line when it has none, as a check valve's); a check valve held closed
    ''' (ElemHeld) passes none; a tee or wye leg is a steep line about its loss (ElemOffset). A
    ''' junction loss passes at most the sonic flow of its CdA (ChokedJctFlow).
    ''' </summary>
    Private Function ElementFlow(ByVal e As Integer, ByVal Pa As Double, ByVal Pb As Double, ByRef Ff As Double) As Double
        Dim PaF, PbF, PmF, S, Tup, Mdot, D, A, RhoUp As Double
        Dim Sgn As Double

        A = ElemArea(e)
        If A <= 0 Then Return 0
        If ElemKind(e) = 3 Then
            Mdot = PumpFlow(ElemObj(e), Pa, Pb)
            If OnCurve(e) Then ElemState(e) = If(Mdot < 0, 1, 0)
            Return If(ElemHeld(e) = 1, 0, Mdot)
        End If
        If ElemKind(e) = 6 Then Return CV_CONDUCTANCE * (Pa - Pb - ElemOffset(e))
        PaF = Math.Max(Pa, 0.0001) * 144
        PbF = Math.Max(Pb, 0.0001) * 144

        If ElemKind(e) = 2 Or ElemKind(e) = 4 Or ElemKind(e) = 5 Then
            If ElemLaw(e) Then
                Mdot = LawFlow(e, Pa, Pb)
            ElseIf ElemK(e) <= 0 Then
                Mdot = 0
                If ElemKind(e) >= 4 Or JctObj(ElemObj(e)).JctType = JunctionTypeEnum.CHECK_VALVE Then Mdot = CV_CONDUCTANCE * (Pa - Pb)
            ElseIf PaF >= PbF Then
                Tup = NodeT(ElemFrom(e))
                RhoUp = FluidDensity(PaF / 144, Tup)
                Mdot = A * Math.Sqrt(2 * RhoUp * GC * (PaF - PbF) / ElemK(e))
            Else
                Tup = NodeT(ElemTo(e))
                RhoUp = FluidDensity(PbF / 144, Tup)
                Mdot = -A * Math.Sqrt(2 * RhoUp * GC * (PbF - PaF) / ElemK(e))
            End If
            'a loss so small that it passes more than a check valve of K 0 would is that valve's steep line
            If Not ElemLaw(e) AndAlso Math.Abs(Mdot) > CV_CONDUCTANCE * Math.Abs(Pa - Pb) Then Mdot = CV_CONDUCTANCE * (Pa - Pb)
            'a check valve (unless its special condition holds it open) is held open or closed as a relief valve; these pressures call for closed against its direction
            If JctObj(ElemObj(e)).JctType = JunctionTypeEnum.CHECK_VALVE AndAlso JctObj(ElemObj(e)).SpecialConditionSolver <> 2 Then
                ElemState(e) = If(Mdot < 0, 1, 0)
                If ElemHeld(e) = 1 Then Mdot = 0
            End If
            If ElemKind(e) = 4 Then Mdot = ControlValveFlow(e, Pa, Pb, Mdot)
            If ElemKind(e) = 5 Then Mdot = ReliefValveFlow(e, Pa, Pb, Mdot)
            Return ChokedJctFlow(e, Pa, Pb, Mdot)
        End If

        With PipeObj(ElemObj(e))
            D = .IDFeet(diaChangeEnum.diaSolverReduced)
        End With
        If D <= 0 Then Return 0

        PmF = (PaF + PbF) / 2
        If NodeP(ElemFrom(e)) >= NodeP(ElemTo(e)) Then
            Tup = NodeT(ElemFrom(e))
        Else
            Tup = NodeT(ElemTo(e))
        End If
        S = PaF * PaF - PbF * PbF - 2 * PmF * FluidDensity(PmF / 144, Tup) * PipeBodyForce(ElemObj(e))
        Sgn = Math.Sign(S)
        If Sgn = 0 Then
            Return 0
        End If
        If Sgn > 0 Then Return PipeFlow(ElemObj(e), PaF / 144, NodeT(ElemFrom(e)), PbF / 144, False, Math.Abs(ElemMdot(e)), ElemChoked(e))
        Return -PipeFlow(ElemObj(e), PbF / 144, NodeT(ElemTo(e)), PaF / 144, True, Math.Abs(ElemMdot(e)), ElemChoked(e))
    End Function

    ''' <summary>
    ''' Mass flow (lbm/sec, positive from ElemFrom to ElemTo) through the junction loss of element
    ''' e whose pressure drop is a law of the flow (JunctionLossDP, rising with the flow, times the
    ''' junction's design factor): the flow at which it equals the pressure difference, by
    ''' bisection, at the upstream density. A law that gives no such drop at any flow (a resistance
    ''' curve of zero drop, or left empty) is a loss of none: a steep line, as a check valve's of K 0.
    ''' </summary>
    Private Function LawFlow(ByVal e As Integer, ByVal Pa As Double, ByVal Pb As Double) As Double
        Dim Up As Integer = If(Pa >= Pb, ElemFrom(e), ElemTo(e))
        Dim Rho As Double = FluidDensity(Math.Max(Math.Max(Pa, Pb), 0.0001), NodeT(Up))
        Dim DF As Double = If(JctObj(ElemObj(e)).DesignFactor > 0, JctObj(ElemObj(e)).DesignFactor, 1)
        Dim Mdot As Double

        If Pa = Pb Then Return 0
        Mdot = FlowAtDrop(Function(M) DF * JunctionLossDP(ElemObj(e), ElemArea(e), M, Rho, NodeT(Up)), Math.Abs(Pa - Pb))
        If Double.IsPositiveInfinity(Mdot) Then Return CV_CONDUCTANCE * (Pa - Pb)
        Return Math.Sign(Pa - Pb) * Mdot
    End Function

    ''' <summary>
    ''' Flow (lbm/sec, not negative) at which DropAt, rising with the flow, reaches DP: by doubling
    ''' a bracket from 1 lbm/sec and bisection; no flow when DropAt is there already at no flow, an
    ''' infinite one when DropAt stays below DP up to 2^60 lbm/sec.
    ''' </summary>
    Private Function FlowAtDrop(ByVal DropAt As Func(Of Double, Double), ByVal DP As Double) As Double
        Dim MLo As Double = 0
        Dim MHi As Double = 1
        Dim i As Integer

        If DropAt(0) >= DP Then Return 0
        Do While DropAt(MHi) < DP And i < 60
            MLo = MHi
            MHi = 2 * MHi
            i += 1
        Loop
        If DropAt(MHi) < DP Then Return Double.PositiveInfinity
        For i = 1 To 200
            Dim MMid As Double = (MLo + MHi) / 2
            If DropAt(MMid) < DP Then MLo = MMid Else MHi = MMid
            If MHi - MLo <= 0.000000000001 * MHi Then Exit For
        Next i
        Return (MLo + MHi) / 2
    End Function

    ''' <summary>
    ''' Pressure drop (psid) of the loss of junction j at mass flow Mdot (lbm/sec, not negative)
    ''' through area A (ft2) at density Rho (lbm/ft3) and temperature T (deg. R): a resistance
    ''' curve (loss model 3) of pressure or head against volume flow, mass flow, velocity or
    ''' Reynolds number in the junction's own units (curve fit constants, or its raw data set), a
    ''' 3-K bend (K = K1/Re + Ki (1 + Kd/d^0.3), d in inches; Darby3KLossTypeValues_Elbows or the
    ''' user's three K), an equivalent length bend (K = f L/D with the adjusted length), a fire
    ''' sprinkler (Q = K n dP^0.5 in its flow and pressure units, gpm and psi when none).
    ''' </summary>
    Private Function JunctionLossDP(ByVal j As Integer, ByVal A As Double, ByVal Mdot As Double, ByVal Rho As Double, ByVal T As Double) As Double
        Dim Obj As Object = JctObj(j).SpecificJunctionType
        Dim D As Double = Math.Sqrt(4 * A / Math.PI)
        Dim Re As Double = Mdot * D / (A * GasViscosity(T, NodeP(JctNodeIn(j))))
        Dim Dyn As Double = Mdot * Mdot / (2 * Rho * A * A * GC) / 144
        Dim K1, Ki, Kd As Single
        Dim X, Y As Double
        Dim i As Integer

        If JctObj(j).JctType = JunctionTypeEnum.ELBOW Then
            With JctObj(j).JElbow
                If .ElbowType = 4 Then
                    If .Darby3KLossType = darby3KresistanceLossTypeElbowEnum.userDefined Then
                        K1 = .LossValueUser : Ki = .LossValueUser2 : Kd = .LossValueUser3
                    Else
                        Darby3KLossTypeValues_Elbows(.Darby3KLossType, K1, Ki, Kd)
                    End If
                    Return (K1 / Math.Max(Re, 1) + Ki * (1 + Kd / (D * 12) ^ 0.3)) * Dyn
                End If
                'equivalent length in feet (the metric table's in meters)
                X = .LossValueUser2 * If(SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_Metric, M_TO_FT, 1)
                Return FrictionFactor(Re, 0) * X / D * Dyn
            End With
        End If
        If JctObj(j).JctType = JunctionTypeEnum.SPRAY AndAlso JctObj(j).JSpray.LossType = 1 Then
            With JctObj(j).JSpray
                X = Mdot / Rho * Convert_From_CFS(If(UnitsExist(.FlowUnits), .FlowUnits, "gal/min"))
                Y = .LossValue * If(.SprayType = 1, .SpargerHolesSolver, 1)
                If Y <= 0 Then Return 0
                Return (X / Y) ^ 2 * Convert_To_psid(If(UnitsExist(.PressureUnits), .PressureUnits, "psid"))
            End With
        End If

        Select Case CInt(Obj.FlowType)
            Case FlowTypeEnum.TYPE_VOLFLOW : X = Mdot / Rho * Convert_From_CFS(Obj.FlowUnits)
            Case FlowTypeEnum.TYPE_MASSFLOW : X = Mdot * Convert_from_lbm_s(Obj.FlowUnits)
            Case FlowTypeEnum.TYPE_VELOCITY : X = Mdot / (Rho * A) * Convert_From_FPS(Obj.FlowUnits)
            Case Else : X = Re
        End Select
        If Obj.CurveFitType = 2 Then
            i = COMPDATA.RawDataManager.GetDataSetIndex(JctObj(j).RawDataFileName)
            If i > 0 Then Y = COMPDATA.RawDataManager.RawDataSet(i).GetInterpolatedValue(CSng(X), 1, True, False, 0)
        Else
            For i = 0 To Obj.NumCurveFitConsts - 1
                Y += Obj.CurveFitConstant(i) * X ^ i
            Next i
        End If
        If Obj.PressureType = 0 Then Return Y * Convert_To_Feet(Obj.PressureUnits) * Rho * G / GC / 144
        Return Y * Convert_To_psid(Obj.PressureUnits)
    End Function

    ''' <summary>
    ''' Mass flow (lbm/sec) through the relief valve of element e for the stagnation pressures Pa
    ''' at its inlet and Pb at its outlet (psia) and the flow MOpen of the fully open valve, in the
    ''' state it is held in (ElemHeld), as a control valve's: closed (no flow), holding its set
    ''' pressure (CrackPressureSolver; a differential set pressure, in the pressure difference units
    ''' offered when the valve is not balanced, is held as Pa - Pb) by CV_CONDUCTANCE * (Pa - set
    ''' pressure), at most MOpen, or fully open (MOpen). ElemState(e) is the state these pressures
    ''' call for: closed below the set pressure, fully open when the holding flow is more than
    ''' MOpen (a closed valve opens by holding first), else holding.
    ''' </summary>
    Private Function ReliefValveFlow(ByVal e As Integer, ByVal Pa As Double, ByVal Pb As Double, ByVal MOpen As Double) As Double
        Dim MSet As Double
        With JctObj(ElemObj(e)).JReliefValve
            If Not .UseRemoteSensing And Not .Balanced And IsUnitsInFamily(11, .CrackPressureUnits) Then Pa -= Pb
            MSet = CV_CONDUCTANCE * (Pa - .CrackPressureSolver)
        End With
        ElemState(e) = If(MSet < 0, 0, If(MOpen < MSet And ElemHeld(e) > 0, 2, 1))
        If ElemHeld(e) = 0 Then Return 0
        If ElemHeld(e) = 2 Then Return MOpen
        Return Math.Min(MOpen, MSet)
    End Function

    ''' <summary>
    ''' Losses of the legs of every tee or wye with the detailed model from the last flows of its
    ''' pipes: the common leg (the largest flow, in or out alone) has none, each other leg the drop
    ''' K dP_c of TeeLegK (dP_c the dynamic pressure of the common leg at the junction's density),
    ''' toward the junction for a leg flowing in and away from it for a leg flowing out. A branch,
    ''' assigned pressure, tank or spray with a K (its grid's K_Out for flow out of a pipe, K_In for
    ''' flow into it) gives each of its pipes' legs the drop K of that pipe's own dynamic pressure
    ''' at the junction's density, and an assigned flow its loss factor's drop the same way.
    ''' </summary>
    Private Sub UpdateTeeLosses()
        Dim j, k, c, o, p As Integer
        Dim M(3), Rho, Dyn As Double

        For j = 1 To MaxJctIndex
            If JctObj(j) Is Nothing OrElse TeeLegNode(j, 1) = 0 Then Continue For
            If JctObj(j).JctType <> JunctionTypeEnum.TEE_AND_WYE Then
                'each pipe end its own K of its own dynamic pressure: K_Out flowing out of the pipe, K_In into it
                Rho = JctInletDensity(j, NodeP(JctNodeIn(j)))
                For k = 1 To JctObj(j).NumberOfPipes
                    p = JctObj(j).PipeIndex(k)
                    M(1) = 0
                    If PipeElem(p) > 0 Then M(1) = If(PipeObj(p).DownstreamJctIndex = j, 1, -1) * ElemMdot(PipeElem(p))
                    ElemOffset(TeeLegElem(j, k)) = Math.Sign(M(1)) * If(JctObj(j).JctType = JunctionTypeEnum.FLOW_KNOWN, JctObj(j).JFlowKnown.LossValue, If(M(1) > 0, JctObj(j).SpecificJunctionType.K_Out(k), JctObj(j).SpecificJunctionType.K_In(k))) * M(1) * M(1) / (2 * Rho * ElemArea(TeeLegElem(j, k)) ^ 2 * GC) / 144
                Next k
                Continue For
            End If
            c = 1
            'each leg's flow into the junction
            For k = 1 To 3
                p = JctObj(j).PipeIndex(k)
                M(k) = 0
                If PipeElem(p) > 0 Then M(k) = If(PipeObj(p).DownstreamJctIndex = j, 1, -1) * ElemMdot(PipeElem(p))
            Next k
            For k = 2 To 3
                If Math.Abs(M(k)) > Math.Abs(M(c)) Then c = k
            Next k
            Rho = JctInletDensity(j, NodeP(JctNodeIn(j)))
            Dyn = M(c) * M(c) / (2 * Rho * ElemArea(TeeLegElem(j, c)) ^ 2 * GC) / 144
            For k = 1 To 3
                ElemOffset(TeeLegElem(j, k)) = 0
                If k = c Or M(c) = 0 Then Continue For
                o = 6 - k - c 'the third leg
                ElemOffset(TeeLegElem(j, k)) = Math.Sign(M(k)) * Dyn * TeeLegK(j, k, c, M(k) / M(c), ElemArea(TeeLegElem(j, k)) / ElemArea(TeeLegElem(j, c)), M(o) / M(c), ElemArea(TeeLegElem(j, o)) / ElemArea(TeeLegElem(j, c)), M(c) < 0)
            Next k
        Next j
    End Sub

    ''' <summary>
    ''' The stagnation pressure and temperature of each assigned pressure junction whose pressure
    ''' and temperature are static (Stagnation not 0): those whose static state at the end of its
    ''' pipe, at that pipe's last flow (StaticState), is its pressure and temperature. Returns the
    ''' largest relative change of those stagnation pressures.
    ''' </summary>
    Private Function UpdateStaticPressures() As Double
        Dim j, k, p, n As Integer
        Dim PStatic, TStatic, Rho, V, Mach, Sonic, PNew, Change As Double

        For j = 1 To MaxJctIndex
            If JctObj(j) Is Nothing OrElse JctObj(j).JctType <> JunctionTypeEnum.PRESSURE_KNOWN OrElse JctObj(j).JPresKnown.Stagnation = 0 Then Continue For
            n = JctNodeIn(j)
            For k = 1 To JctObj(j).NumberOfPipes
                p = JctObj(j).PipeIndex(k)
                If PipeElem(p) = 0 Then Continue For
                Call StaticState(ElemMdot(PipeElem(p)), PipeObj(p).Area(diaChangeEnum.diaSolverReduced), NodeP(n), NodeT(n), PStatic, TStatic, Rho, V, Mach, Sonic)
                PNew = JctObj(j).JPresKnown.PressureSolver * NodeP(n) / PStatic
                Change = Math.Max(Change, Math.Abs(PNew - NodeP(n)) / PNew)
                NodeP(n) = PNew
                NodeT(n) = JctObj(j).JPresKnown.TemperatureSolver * NodeT(n) / TStatic
            Next k
        Next j
        Return Change
    End Function

    ''' <summary>
    ''' Loss factor of leg k of tee or wye j, referenced to the velocity of its common leg c, for
    ''' the flow ratio X (leg over common) and area ratio R (leg over common) of the leg and those
    ''' of the third leg (XO, RO), when the flows join (Converging) or split. Pipes 1 and 2 are
    ''' the straight run of a tee (TYType 0 sharp, 1 rounded, 2 area change), pipe 3 its branch;
    ''' the two pipes of a wye (3) are both branches of pipe 3. A leg in line with the common leg
    ''' is a run, every other leg a branch at the tee's angle. The factors are the program's tee
    ''' data (TEEMod): for a rounded tee its branch and converging run tables; otherwise a branch
    ''' takes A [1 + (X/R)^2 - 2 (1 - X)^2 - 2 cos(angle) X^2 / R] (A_Tee) when the flows join and
    ''' A' [1 + (X/R)^2 - 2 (X/R) cos(angle)] (APrime) when they split; a run takes
    ''' 1.55 XO - XO^2 (at an angle below 75 degrees 1 - (1 - XO)^2 - 2 cos(angle) XO^2 / RO) when
    ''' they join and tau XO^2 (TAU) when they split, an area change tee's run
    ''' K_DivergingAreaChange of its own flow and area ratio.
    ''' </summary>
    Private Function TeeLegK(ByVal j As Integer, ByVal k As Integer, ByVal c As Integer, ByVal X As Double, ByVal R As Double, ByVal XO As Double, ByVal RO As Double, ByVal Converging As Boolean) As Double
        Dim TYType As Integer = JctObj(j).JTeeWye.TYType
        Dim Angle As Single = JctObj(j).JTeeWye.Angle
        Dim CosA As Double
        Dim Xs As Single = CSng(Math.Abs(X)), Rs As Single = CSng(R), XOs As Single = CSng(Math.Abs(XO)), ROs As Single = CSng(RO)

        If Angle <= 0 Then Angle = 90
        CosA = Math.Cos(Angle * Math.PI / 180)
        If TYType <= 2 And k <= 2 And c <= 2 Then
            'the run
            If Not Converging Then
                If TYType = 2 Then Return K_DivergingAreaChange(Xs, Rs, Angle)
                Return TEEMod.TAU(XOs, ROs) * XOs * XOs
            End If
            If TYType = 1 Then Return TeeConvergeStraightRoundData(XOs, ROs, Angle)
            If Angle >= 75 Then Return 1.55 * XOs - XOs * XOs
            Return 1 - (1 - XOs) ^ 2 - 2 * CosA * XOs * XOs / ROs
        End If
        'a branch
        If TYType = 1 Then
            If Converging Then Return TeeConvergeBranchRoundData(Xs, Rs, Angle)
            Return TeeDivergeRoundData(Xs, Rs, Angle)
        End If
        If Converging Then Return A_Tee(Xs, Rs) * (1 + (Xs / Rs) ^ 2 - 2 * (1 - Xs) ^ 2 - 2 * CosA * Xs * Xs / Rs)
        Return APrime(Xs, Rs, Angle) * (1 + (Xs / Rs) ^ 2 - 2 * (Xs / Rs) * CosA)
    End Function

    ''' <summary>
    ''' Mass flow (lbm/sec) through the control valve of element e for the stagnation pressures Pa
    ''' at its inlet and Pb at its outlet (psia) and the flow MOpen of the fully open valve. While
    ''' it controls (SolverFailureState 0), a pressure reducing valve (ValveType 0) passes
    ''' CV_CONDUCTANCE * (set point - Pb), which holds its outlet at the set point, a pressure
    ''' sustaining valve (1) passes CV_CONDUCTANCE * (Pa - set point), which holds its inlet, a
    ''' constant pressure drop valve (3) CV_CONDUCTANCE * (Pa - Pb - set drop), and a
    ''' flow control valve (2) its set flow (ControlType 1 mass, 0 volumetric at the inlet
    ''' density), at most MOpen. A PRV's static set point (Stagnation not 0) is held as the
    ''' stagnation pressure of the connected pipe's end at that pipe's last flow; a PSV's is held
    ''' by the flow whose static pressure at its inlet (Pa, in the inlet pipe) is on its steep
    ''' line about the set point. A valve that has failed on
    ''' its inlet (1) or outlet (2) side takes that side's failure action (FailureActionInletSolver,
    ''' FailureActionOutletSolver: 0 open fully, else closed), or by default closes when its
    ''' controlled side (PRV outlet, PSV and PDCV inlet) is beyond the set point and opens fully when the
    ''' set point is out of reach. ElemState(e) is the state these pressures call for: failed on
    ''' the controlled side when the controlled flow is negative, on the other side (FCV inlet)
    ''' when it is more than MOpen, else 0.
    ''' </summary>
    Private Function ControlValveFlow(ByVal e As Integer, ByVal Pa As Double, ByVal Pb As Double, ByVal MOpen As Double) As Double
        Dim j As Integer = ElemObj(e)
        Dim n, k, p, Side As Integer
        Dim PSet, MSet, PStatic, TStatic, Rho, V, Mach, Sonic, A As Double

        With JctObj(j).JControlValve
            If .ValveType = 2 Then
                If .ControlType = 1 Then
                    MSet = .FlowControlSolver
                Else
                    MSet = .FlowControlVolFlow(diaChangeEnum.diaSolver) * JctInletDensity(j, Pa)
                End If
                n = ElemTo(e)
            Else
                n = If(.ValveType = 0, ElemTo(e), ElemFrom(e))
                PSet = .PressureControlSolver
                If .Stagnation <> 0 And .ValveType <> 3 Then
                    For k = 1 To 2
                        p = JctObj(j).PipeIndex(k)
                        If PipeEndNode(p, j) = n And PipeElem(p) > 0 Then
                            A = PipeObj(p).Area(diaChangeEnum.diaSolverReduced)
                            If .ValveType = 0 Then Call StaticState(ElemMdot(PipeElem(p)), A, NodeP(n), NodeT(n), PStatic, TStatic, Rho, V, Mach, Sonic)
                        End If
                    Next k
                    If PStatic > 0 Then PSet = PSet * NodeP(n) / PStatic
                End If
                If .ValveType = 0 Then MSet = CV_CONDUCTANCE * (PSet - Pb) Else MSet = CV_CONDUCTANCE * (Pa - PSet)
                'a PSV holding its inlet's static pressure: the flow at which that (at Pa, in the inlet pipe) is on the steep line
                If .Stagnation <> 0 And .ValveType = 1 And A > 0 And MSet > 0 Then
                    MSet = FlowAtDrop(Function(M)
                                          Call StaticState(M, A, Pa, NodeT(n), PStatic, TStatic, Rho, V, Mach, Sonic)
                                          Return Pa - PStatic + M / CV_CONDUCTANCE
                                      End Function, Pa - PSet)
                End If
                'a constant pressure drop valve holds Pa - Pb at its set drop
                If .ValveType = 3 Then MSet = CV_CONDUCTANCE * (Pa - Pb - .PressureControlSolver)
            End If

            'the controlled side is n: 1 inlet, 2 outlet
            Side = If(n = ElemFrom(e), 1, 2)
            If MSet < 0 Then
                ElemState(e) = Side
            ElseIf MOpen < MSet Then
                ElemState(e) = 3 - Side
            Else
                ElemState(e) = 0
            End If

            If .SolverFailureState = 0 Then Return Math.Min(MOpen, MSet)
            If .UseDefaultFailureAction Then
                If .SolverFailureState = Side Then Return 0
            ElseIf If(.SolverFailureState = 1, .FailureActionInletSolver, .FailureActionOutletSolver) <> 0 Then
                Return 0
            End If
            Return MOpen
        End With
    End Function

    ''' <summary>
    ''' Mass flow (lbm/sec) through the pump or compressor junction j for the stagnation pressures
    ''' Pa at its inlet and Pb at its outlet (psia), for the whole station (NumberParallelPumps in
    ''' parallel, NumberSeriesPumps in series, each taking the entered values). A fixed volumetric
    ''' flow (PumpType 1) gives its flow at the inlet density, a fixed mass flow (2) its flow; a
    ''' fixed head rise (3), pressure rise (4) or compression ratio (5) is held by a steep line
    ''' (CV_CONDUCTANCE) about that outlet pressure. A curve (0) gives the flow at which its rise
    ''' (PumpRise at the speed SpeedSolver) is Pb - Pa, by bisection on the curve falling with
    ''' flow, and past its shut-off rise a steep line about it (ElementFlow holds the station
    ''' closed when it solves there: no flow). A controlled curve
    ''' (variable speed, ControlType 1 volumetric flow, 2 mass flow, 4 discharge pressure, 6
    ''' suction pressure) holds its set flow, or its pressure by a steep line; with ControlIfExceeded
    ''' 1 it controls only when the set point is exceeded at the entered speed and 2 only when that
    ''' falls below it (else it runs at the entered speed). A station with a check valve at its
    ''' discharge (IntegralCheckValve) passes no reverse flow.
    ''' </summary>
    Private Function PumpFlow(ByVal j As Integer, ByVal Pa As Double, ByVal Pb As Double, Optional ByVal Checked As Boolean = True) As Double
        Dim Pump As CJctPump = JctObj(j).JPump
        Dim DP As Double = Pb - Pa
        Dim Rho As Double = JctInletDensity(j, Pa)
        Dim MSet, MCurve As Double

        'a check valve at the discharge lets no flow back through the station
        If Checked And Pump.IntegralCheckValve Then Return Math.Max(PumpFlow(j, Pa, Pb, False), 0)

        Select Case Pump.PumpType
            Case 1 : Return Pump.NumberParallelPumps * Pump.CompressorDesignFlowVol(diaChangeEnum.diaSolver) * CSng(Rho)
            Case 2 : Return Pump.NumberParallelPumps * Pump.DesignFlowHead * Convert_To_lbm_s(Pump.DesignFlowHeadUnits)
            Case 3 : Return CV_CONDUCTANCE * (Pump.NumberSeriesPumps * Pump.DesignFlowHead * Convert_To_Feet(Pump.DesignFlowHeadUnits) * Rho * G / GC / 144 - DP)
            Case 4 : Return CV_CONDUCTANCE * (Pump.NumberSeriesPumps * Pump.DesignFlowHead * Convert_To_psid(Pump.DesignFlowHeadUnits) - DP)
            Case 5 : Return CV_CONDUCTANCE * (Pa * Pump.DesignFlowHead ^ Pump.NumberSeriesPumps - Pb)
        End Select
        'the curve's rise falls with the flow: its negative rises to -DP
        MCurve = FlowAtDrop(Function(M) -PumpRise(j, M, Pa), -DP)

        Select Case Pump.ControlType
            Case 1 : MSet = Pump.CompressorControlFlowVol * Rho
            Case 2 : MSet = Pump.PumpControlFlow
            Case 4 : MSet = CV_CONDUCTANCE * (Pump.PumpControlPressure(CSng(PumpDynPressure(j, JctNodeOut(j)))) - Pb)
            Case 6 : MSet = CV_CONDUCTANCE * (Pa - Pump.PumpControlPressure(CSng(PumpDynPressure(j, JctNodeIn(j)))))
            Case Else : Return If(MCurve > 0, MCurve, Math.Min(CV_CONDUCTANCE * (PumpRise(j, 0, Pa) - DP), 0))
        End Select
        'the set point is exceeded at the entered speed when that gives more flow (less for a
        'suction pressure, which more flow would lower)
        Select Case Pump.ControlIfExceeded
            Case 1 : Return If(Pump.ControlType = 6, Math.Max(MSet, MCurve), Math.Min(MSet, MCurve))
            Case 2 : Return If(Pump.ControlType = 6, Math.Min(MSet, MCurve), Math.Max(MSet, MCurve))
        End Select
        Return MSet
    End Function

    ''' <summary>True when element e is a pump or compressor on its curve at its entered speed.</summary>
    Private Function OnCurve(ByVal e As Integer) As Boolean
        Return ElemKind(e) = 3 AndAlso JctObj(ElemObj(e)).JPump.PumpType = 0 AndAlso JctObj(ElemObj(e)).JPump.ControlType = 0
    End Function

    ''' <summary>
    ''' Rise (psid) of the pump or compressor station j at its flow Mdot (lbm/sec): the curve of one
    ''' pump (CompressorDP) at Mdot over the pumps in parallel, at Speed (a fraction of the curve's;
    ''' SpeedSolver when none is given) and the inlet density for the inlet pressure Pa (psia),
    ''' times the pumps in series.
    ''' </summary>
    Private Function PumpRise(ByVal j As Integer, ByVal Mdot As Double, ByVal Pa As Double, Optional ByVal Speed As Double = -1) As Double
        With JctObj(j).JPump
            If Speed < 0 Then Speed = .SpeedSolver
            Return .NumberSeriesPumps * CompressorDP(j, Mdot / .NumberParallelPumps, True, CSng(Speed * 100), False, False, CSng(JctInletDensity(j, Pa)))
        End With
    End Function

    ''' <summary>
    ''' Dynamic pressure (psid) at node n of pump junction j, from the last flow of the pipe that
    ''' ends there, when the pump controls a static pressure (ControlPressureStagnation not 0), which
    ''' PumpControlPressure adds to its set point; else 0.
    ''' </summary>
    Private Function PumpDynPressure(ByVal j As Integer, ByVal n As Integer) As Double
        Dim p, k As Integer
        Dim PStatic, TStatic, Rho, V, Mach, Sonic As Double
        If JctObj(j).JPump.ControlPressureStagnation = 0 Then Return 0
        For k = 1 To JctObj(j).NumberOfPipes
            p = JctObj(j).PipeIndex(k)
            If PipeEndNode(p, j) = n And PipeElem(p) > 0 Then
                Call StaticState(ElemMdot(PipeElem(p)), PipeObj(p).Area(diaChangeEnum.diaSolverReduced), NodeP(n), NodeT(n), PStatic, TStatic, Rho, V, Mach, Sonic)
                Return NodeP(n) - PStatic
            End If
        Next k
        Return 0
    End Function

    ''' <summary>
    ''' Speed (a fraction of the curve's) at which pump or compressor station j gives the rise DP
    ''' (psid) at the flow Mdot (lbm/sec) for the inlet pressure Pa: SpeedSolver for a pump that
    ''' runs at its entered speed and for a fixed flow, rise or ratio (no speed entered: the
    ''' curve's), else by bisection on the curve (its rise growing with speed).
    ''' </summary>
    Private Function PumpSpeed(ByVal j As Integer, ByVal Mdot As Double, ByVal Pa As Double, ByVal DP As Double) As Double
        Dim SLo As Double = 0
        Dim SHi As Double = 1
        Dim i As Integer
        If JctObj(j).JPump.PumpType <> 0 Then Return JctObj(j).JPump.SpeedSolver
        If JctObj(j).JPump.ControlType = 0 Then Return JctObj(j).JPump.SpeedSolver
        Do While PumpRise(j, Mdot, Pa, SHi) < DP And i < 20
            SHi = 2 * SHi
            i += 1
        Loop
        For i = 1 To 100
            Dim SMid As Double = (SLo + SHi) / 2
            If PumpRise(j, Mdot, Pa, SMid) < DP Then SLo = SMid Else SHi = SMid
        Next i
        Return (SLo + SHi) / 2
    End Function

    ''' <summary>
    ''' Density (lbm/ft3) of the gas entering junction j (a pump or control valve element) at the
    ''' inlet pressure Pa (psia).
    ''' </summary>
    Private Function JctInletDensity(ByVal j As Integer, ByVal Pa As Double) As Double
        Return FluidDensity(Math.Max(Pa, 0.0001), NodeT(JctNodeIn(j)))
    End Function

    ''' <summary>
    ''' Newton iteration on the free node pressures. Each iteration computes the element flows,
    ''' the mass imbalance at every free node, the Jacobian of the imbalances by central
    ''' differences, and a damped pressure correction; then the stagnation temperatures are
    ''' updated by an energy balance. Converged when the largest relative pressure change is
    ''' within the pressure tolerance and the largest node imbalance, relative to the flow through
    ''' the node (or to 1E-10 lbm/sec over the tolerance, the flow ElementFlow resolves, when that
    ''' is larger), is within the flow tolerance (SolutionData), and every control, relief and
    ''' check valve and compressor on its curve is in the state that the converged pressures call
    ''' for (ElemState; else it goes on in that state).
    ''' The Solution Control's tolerances decide it: by each tolerance's type (absolute, relative,
    ''' either or both) the largest pressure change, node imbalance (an absolute flow tolerance in
    ''' volume flow units at each node's density) and change of a node's stagnation temperature
    ''' (absolute as the enthalpy change cp dT) within the absolute and relative tolerances. With
    ''' fixed relaxation the pressure step is relaxed by the pressure relaxation and the flows move
    ''' by the flow relaxation of their change, the imbalance and the pressure change judged those
    ''' of the unrelaxed flows and step; the pressures and temperatures stay within the
    ''' limits given. The march methods, asked to, start from the Lumped Adiabatic solution.
    ''' An assigned pressure given as static takes the stagnation pressure of its pipe's last flow
    ''' in each iteration (UpdateStaticPressures), its change counted as a pressure change.
    ''' </summary>
    Private Sub SolveNetwork(ByVal ShowProgress As Boolean)
        Dim NumEqn, i, n, e, Iter, MaxIter As Integer
        Dim Jac(,) As Double
        Dim Res() As Double
        Dim PrevRes() As Double = Nothing
        Dim dP() As Double
        Dim dmA, dmB, h, Ff, Scale, MaxRelDP, MaxRelRes, RelTolP, RelTolF, Relax As Double
        Dim NodeThru() As Double
        Dim MaxRelDPNode, MaxRelResNode, MaxAbsDPNode, MaxAbsDMPipe, MaxRelDMPipe As Integer
        Dim MaxAbsDM, MaxRelDM As Double
        Dim StateChanged As Boolean
        Dim AbsTolP, AbsTolF, AbsTolH, RelTolT, FlowRelax, MaxAbsDP, MaxAbsRes, MaxAbsDT, MaxRelDT As Double
        Dim FlowVol As Boolean
        Dim TBefore() As Double
        Dim StaticChange As Double

        If SolutionData.UseLumpedMethodToInitialize And PipeMethod <= 5 Then
            i = PipeMethod
            PipeMethod = 6
            Call SolveNetwork(ShowProgress)
            PipeMethod = i
            If SolverError <> SolverErrorEnum.NO_ERRORS Then Exit Sub
        End If

        NumEqn = 0
        For n = 1 To NumNodes
            If NodeActive(n) And Not NodeFixed(n) Then
                NumEqn += 1
                NodeEqn(n) = NumEqn
            Else
                NodeEqn(n) = 0
            End If
        Next n

        Dim LastStep(NumEqn) As Double
        RelTolP = SolutionData.RelPressure
        If RelTolP <= 0 Then RelTolP = 0.00001
        RelTolF = SolutionData.RelFlow
        If RelTolF <= 0 Then RelTolF = 0.00001
        MaxIter = SolutionData.MaxIterations
        If MaxIter <= 0 Then MaxIter = 500
        Relax = If(SolutionData.RelaxationType = 1, SolutionData.PressureRelaxation, 1)
        If Relax <= 0 Or Relax > 1 Then Relax = 1
        FlowRelax = If(SolutionData.RelaxationType = 1, SolutionData.FlowRelaxation, 1)
        If FlowRelax <= 0 Or FlowRelax > 1 Then FlowRelax = 1
        RelTolT = SolutionData.RelTemperatureEnthalpy
        If RelTolT <= 0 Then RelTolT = 0.00001
        With SolutionData
            If UnitsExist(.PressureUnits) Then AbsTolP = ConvertPressure(.AbsPressure, .PressureUnits, "psia", -1)
            FlowVol = IsUnitsInFamily(VOLFLOWRATE_UNITS, .FlowUnits)
            If FlowVol Then AbsTolF = .AbsFlow * Convert_To_CFS(.FlowUnits) Else If IsUnitsInFamily(MASSFLOWRATE_UNITS, .FlowUnits) Then AbsTolF = .AbsFlow * Convert_To_lbm_s(.FlowUnits)
            If IsUnitsInFamily(ENTHALPY_UNITS, .TemperatureEnthalpyUnits) Then AbsTolH = .AbsTemperatureEnthalpy / Convert_From_Btu_p_lbm(.TemperatureEnthalpyUnits)
            PLimLo = If(.MinPressureLimit > -10000 And UnitsExist(.MaxMinPressureLimitUnits), ConvertPressure(.MinPressureLimit, .MaxMinPressureLimitUnits, "psia", -1), 0)
            PLimHi = If(.MaxPressureLimit > -10000 And UnitsExist(.MaxMinPressureLimitUnits), ConvertPressure(.MaxPressureLimit, .MaxMinPressureLimitUnits, "psia", -1), Double.MaxValue)
            TLimLo = If(.MinTemperatureLimit > -10000 And UnitsExist(.MaxMinTemperatureLimitUnits), ConvertTemperature(.MinTemperatureLimit, .MaxMinTemperatureLimitUnits, "deg. R"), 0)
            TLimHi = If(.MaxTemperatureLimit > -10000 And UnitsExist(.MaxMinTemperatureLimitUnits), ConvertTemperature(.MaxTemperatureLimit, .MaxMinTemperatureLimitUnits, "deg. R"), Double.MaxValue)
        End With

        For Iter = 1 To MaxIter
            SolverIterations = Iter

            'element flows at the current pressures (kept relaxed), the tee and wye losses and the static assigned pressures from the last flows
            Call UpdateTeeLosses()
            StaticChange = UpdateStaticPressures()
            Dim Flow(NumElems) As Double
            MaxAbsDM = 0 : MaxRelDM = 0 : MaxAbsDMPipe = 0 : MaxRelDMPipe = 0
            For e = 1 To NumElems
                Flow(e) = ElementFlow(e, NodeP(ElemFrom(e)), NodeP(ElemTo(e)), ElemFf(e))
                Dim DM As Double = FlowRelax * (Flow(e) - ElemMdot(e))
                ElemMdot(e) += DM
                'the history's largest change of a pipe's flow, and the largest relative to its new flow
                Dim RelDM As Double = Math.Abs(DM) / Math.Max(Math.Abs(ElemMdot(e)), 0.0000000001)
                If ElemKind(e) = 1 AndAlso Math.Abs(DM) > MaxAbsDM Then MaxAbsDM = Math.Abs(DM) : MaxAbsDMPipe = ElemObj(e)
                If ElemKind(e) = 1 AndAlso RelDM > MaxRelDM Then MaxRelDM = RelDM : MaxRelDMPipe = ElemObj(e)
            Next e
            TBefore = CType(NodeT.Clone(), Double())
            Call BalanceEnergy()
            MaxAbsDT = 0 : MaxRelDT = 0
            For n = 1 To NumNodes
                If NodeEqn(n) > 0 Then
                    MaxAbsDT = Math.Max(MaxAbsDT, Math.Abs(NodeT(n) - TBefore(n)))
                    MaxRelDT = Math.Max(MaxRelDT, Math.Abs(NodeT(n) - TBefore(n)) / NodeT(n))
                End If
            Next n

            ReDim Res(NumEqn)
            ReDim NodeThru(NumNodes)
            ReDim Jac(NumEqn, NumEqn)
            ReDim dP(NumEqn)
            For n = 1 To NumNodes
                If NodeEqn(n) > 0 Then
                    Res(NodeEqn(n)) = NodeFlowIn(n)
                    NodeThru(n) = Math.Abs(NodeFlowIn(n))
                End If
            Next n
            For e = 1 To NumElems
                Dim a As Integer = ElemFrom(e)
                Dim b As Integer = ElemTo(e)
                If NodeEqn(a) > 0 Then Res(NodeEqn(a)) -= Flow(e) : NodeThru(a) += Math.Abs(Flow(e))
                If NodeEqn(b) > 0 Then Res(NodeEqn(b)) += Flow(e) : NodeThru(b) += Math.Abs(Flow(e))

                Ff = ElemFf(e)
                h = Math.Max(0.000001 * NodeP(a), 0.0000001)
                dmA = (ElementFlow(e, NodeP(a) + h, NodeP(b), Ff) - ElementFlow(e, NodeP(a) - h, NodeP(b), Ff)) / (2 * h)
                h = Math.Max(0.000001 * NodeP(b), 0.0000001)
                dmB = (ElementFlow(e, NodeP(a), NodeP(b) + h, Ff) - ElementFlow(e, NodeP(a), NodeP(b) - h, Ff)) / (2 * h)
                'Res(a) = ... - m ; Res(b) = ... + m
                If NodeEqn(a) > 0 Then
                    Jac(NodeEqn(a), NodeEqn(a)) -= dmA
                    If NodeEqn(b) > 0 Then Jac(NodeEqn(a), NodeEqn(b)) -= dmB
                End If
                If NodeEqn(b) > 0 Then
                    Jac(NodeEqn(b), NodeEqn(b)) += dmB
                    If NodeEqn(a) > 0 Then Jac(NodeEqn(b), NodeEqn(a)) += dmA
                End If
            Next e

            'convergence of the flow balance
            MaxRelRes = 0
            MaxRelResNode = 0
            MaxAbsRes = 0
            For n = 1 To NumNodes
                If NodeEqn(n) > 0 Then
                    MaxAbsRes = Math.Max(MaxAbsRes, Math.Abs(Res(NodeEqn(n))) / If(FlowVol, FluidDensity(NodeP(n), NodeT(n)), 1))
                    Scale = NodeThru(n) / 2
                    'ElementFlow finds flows to 1E-10 lbm/sec: a smaller imbalance (a dead end) is converged
                    If Scale < 0.0000000001 / RelTolF Then Scale = 0.0000000001 / RelTolF
                    If Math.Abs(Res(NodeEqn(n))) / Scale > MaxRelRes Then
                        MaxRelRes = Math.Abs(Res(NodeEqn(n))) / Scale
                        MaxRelResNode = n
                    End If
                End If
            Next n

            'a free node fed by a choked pipe, asking for more flow than it passes, whose balance no
            'pressure moves (a fixed flow past the pipe's choked flow), has no solution
            For e = 1 To NumElems
                If ElemKind(e) = 1 AndAlso ElemChoked(e) AndAlso StaticChange = 0 Then
                    Dim Dn As Integer = If(Flow(e) >= 0, ElemTo(e), ElemFrom(e))
                    If NodeEqn(Dn) > 0 AndAlso Res(NodeEqn(Dn)) < 0 AndAlso Enumerable.Range(1, NumEqn).All(Function(k) Jac(NodeEqn(Dn), k) = 0) Then
                        SolverError = SolverErrorEnum.NOT_CONVERGED
                        Exit Sub
                    End If
                End If
            Next e

            'Newton step J dP = -Res
            MaxRelDP = 0
            MaxRelDPNode = 0
            MaxAbsDP = 0
            MaxAbsDPNode = 0
            If NumEqn > 0 Then
                For i = 1 To NumEqn
                    dP(i) = -Res(i)
                    If Jac(i, i) = 0 Then Jac(i, i) = -0.000000000001
                Next i
                'a singular Jacobian (BuildNetwork found every part joined, but this iterate's choked pipes or closed valves cut one off) has not converged
                If Not SolveLinear(Jac, dP, NumEqn) Then
                    SolverError = SolverErrorEnum.NOT_CONVERGED
                    Exit Sub
                End If
                'damping keeps pressures positive and steps within 30 percent
                Dim Damp As Double = 1
                For n = 1 To NumNodes
                    If NodeEqn(n) > 0 Then
                        If Math.Abs(dP(NodeEqn(n))) > 0.3 * NodeP(n) Then
                            Damp = Math.Min(Damp, 0.3 * NodeP(n) / Math.Abs(dP(NodeEqn(n))))
                        End If
                    End If
                Next n
                'a pump curve more than 1 percent below its shut-off rise goes at most half way to it
                '(the curve's slope there would overshoot it)
                For e = 1 To NumElems
                    If OnCurve(e) Then
                        Dim StepA As Double = If(NodeEqn(ElemFrom(e)) > 0, dP(NodeEqn(ElemFrom(e))), 0)
                        Dim StepB As Double = If(NodeEqn(ElemTo(e)) > 0, dP(NodeEqn(ElemTo(e))), 0)
                        Dim ShutOff As Double = PumpRise(ElemObj(e), 0, NodeP(ElemFrom(e)))
                        Dim ToShutOff As Double = ShutOff - (NodeP(ElemTo(e)) - NodeP(ElemFrom(e)))
                        If ToShutOff > 0.01 * ShutOff And StepB - StepA > ToShutOff Then Damp = Math.Min(Damp, 0.5 * ToShutOff / (StepB - StepA))
                    End If
                Next e
                'a choked pipe's free end (its outlet, or its inlet that falls) goes at most half way to its other end's pressure (its flow has no slope there, and reverses past it)
                For e = 1 To NumElems
                    If ElemKind(e) = 1 AndAlso ElemChoked(e) Then
                        Dim Up As Integer = If(Flow(e) >= 0, ElemFrom(e), ElemTo(e))
                        Dim Dn As Integer = ElemFrom(e) + ElemTo(e) - Up
                        Dim Gap As Double = NodeP(Up) - NodeP(Dn)
                        Dim Rise As Double = If(NodeEqn(Dn) > 0, dP(NodeEqn(Dn)), 0) - If(NodeEqn(Up) > 0, dP(NodeEqn(Up)), 0)
                        If Gap > 0 And Rise > 0.5 * Gap Then Damp = Math.Min(Damp, 0.5 * Gap / Rise)
                    End If
                Next e
                'an imbalance outside the flow tolerance that changed sign without getting smaller swings
                'about a dead end (a square-root flow law there, or a pipe choked on both sides of it): the
                'node steps at most half its last step, between whose ends it balances
                If PrevRes IsNot Nothing Then
                    For n = 1 To NumNodes
                        i = NodeEqn(n)
                        If i > 0 AndAlso Res(i) * PrevRes(i) < 0 And Math.Abs(Res(i)) >= Math.Abs(PrevRes(i)) And Math.Abs(Res(i)) > Math.Max(RelTolF * NodeThru(n) / 2, 0.0000000001) AndAlso Math.Abs(Damp * dP(i)) > 0.5 * Math.Abs(LastStep(i)) Then Damp = 0.5 * Math.Abs(LastStep(i) / dP(i))
                    Next n
                End If
                PrevRes = Res
                For n = 1 To NumNodes
                    If NodeEqn(n) > 0 Then
                        Dim Change As Double = Damp * dP(NodeEqn(n))
                        LastStep(NodeEqn(n)) = Change
                        If Math.Abs(Change) / NodeP(n) > MaxRelDP Then
                            MaxRelDP = Math.Abs(Change) / NodeP(n)
                            MaxRelDPNode = n
                        End If
                        If Math.Abs(Change) > MaxAbsDP Then
                            MaxAbsDP = Math.Abs(Change)
                            MaxAbsDPNode = n
                        End If
                        NodeP(n) = Math.Min(Math.Max(NodeP(n) + Relax * Change, PLimLo), PLimHi)
                    End If
                Next n
            End If

            MaxRelDP = Math.Max(MaxRelDP, StaticChange)
            SolverMaxRelPressureChange = MaxRelDP
            SolverMaxRelFlowImbalance = MaxRelRes
            Call AddHistory("P", Iter, MaxAbsDP, MaxRelDP, MaxAbsDPNode, MaxRelDPNode)
            Call AddHistory("F", Iter, MaxAbsDM, MaxRelDM, MaxAbsDMPipe, MaxRelDMPipe)

            If ShowProgress Then
                FORMIterate.ShowIteration(Iter, MaxIter, MaxRelDP, RelTolP, MaxRelRes, RelTolF)
                System.Windows.Forms.Application.DoEvents()
                If FORMIterate.CancelRequested Then CancelRequested = True
            End If
            If CancelRequested Then
                SolverError = SolverErrorEnum.CANCEL_SOLVER
                Exit Sub
            End If

            If WithinTolerance(SolutionData.PressureType, MaxAbsDP, AbsTolP, MaxRelDP, RelTolP) And WithinTolerance(SolutionData.FlowType, MaxAbsRes, AbsTolF, MaxRelRes, RelTolF) And WithinTolerance(SolutionData.TemperatureEnthalpyType, MaxAbsDT * GasCp(), AbsTolH, MaxRelDT, RelTolT) And Iter > 1 Then
                'final flows and temperatures at the converged pressures
                For e = 1 To NumElems
                    ElemMdot(e) = ElementFlow(e, NodeP(ElemFrom(e)), NodeP(ElemTo(e)), ElemFf(e))
                Next e
                'a flow or pressure that is not a number (a state the fluid's data give no density or
                'viscosity for) passes every tolerance test and has not converged
                If ElemMdot.Any(Function(m) Double.IsNaN(m)) Or NodeP.Any(Function(x) Double.IsNaN(x)) Then
                    SolverError = SolverErrorEnum.NOT_CONVERGED
                    Exit Sub
                End If
                'a control, relief or check valve not in the state that these pressures call for goes on in that state
                '(a control valve that has failed open or closed controls again first)
                StateChanged = False
                For e = 1 To NumElems
                    If ElemKind(e) = 4 AndAlso ElemState(e) <> JctObj(ElemObj(e)).JControlValve.SolverFailureState Then
                        JctObj(ElemObj(e)).JControlValve.SolverFailureState = If(JctObj(ElemObj(e)).JControlValve.SolverFailureState = 0, ElemState(e), 0)
                        StateChanged = True
                    ElseIf ElemKind(e) <> 4 AndAlso ElemState(e) <> ElemHeld(e) Then
                        ElemHeld(e) = ElemState(e)
                        StateChanged = True
                    End If
                Next e
                If Not StateChanged Then
                    Call BalanceEnergy()
                    SolverConverged = True
                    Exit Sub
                End If
            End If
        Next Iter

        SolverError = SolverErrorEnum.NOT_CONVERGED
    End Sub

    Private PLimLo, PLimHi, TLimLo, TLimHi As Double 'the Solution Control's pressure (psia) and temperature (deg. R) limits

    ''' <summary>
    ''' True when a change whose largest absolute size is AbsChange and largest relative size
    ''' RelChange is within the tolerance of type ToleranceType (SolutionData: 0 absolute, 1
    ''' relative, 2 either, 3 both) of AbsTol and RelTol.
    ''' </summary>
    Private Function WithinTolerance(ByVal ToleranceType As Integer, ByVal AbsChange As Double, ByVal AbsTol As Double, ByVal RelChange As Double, ByVal RelTol As Double) As Boolean
        Select Case ToleranceType
            Case 0 : Return AbsChange <= AbsTol
            Case 2 : Return AbsChange <= AbsTol Or RelChange <= RelTol
            Case 3 : Return AbsChange <= AbsTol And RelChange <= RelTol
        End Select
        Return RelChange <= RelTol
    End Function

    Private HeatTIn() As Double 'deg R, stagnation, by junction (BalanceEnergy)

    ''' <summary>
    ''' Energy balance: the stagnation temperature of a free node is the flow-weighted mean of the
    ''' stagnation temperatures of all streams entering it, a pipe's at its outlet with its heat
    ''' (ElemOutletT), a stream through a pump or compressor raised by its compression
    ''' (CompressorTempRise; none back through one OnCurve, whose reverse flow past its shut-off
    ''' only leads to its closing), within the Solution Control's temperature limits; the node
    ''' downstream of a heat exchanger (its own node, or the outlet of its loss element) takes its
    ''' heat (HeatExchangerOutletT), and HeatTIn keeps the temperature flowing into that heat; the
    ''' gas of a heat exchanger with a thermal link is the second stream of the one linked to it.
    ''' Repeated until the temperatures settle (a node's inflow may come from another free node).
    ''' </summary>
    Private Sub BalanceEnergy()
        Dim Sweep, n, e, j As Integer
        Dim SumM(), SumMT() As Double
        Dim HeatJct(NumNodes) As Integer
        Dim MaxChange, NewT As Double

        ReDim HeatTIn(MaxJctIndex)
        For n = 1 To NumNodes
            j = NodeJct(n)
            If JctObj(j).JctType = JunctionTypeEnum.HEAT_EXCH And JctNodeIn(j) = JctNodeOut(j) And JctNodeExit(j) = 0 Then HeatJct(n) = j
        Next n
        For e = 1 To NumElems
            If ElemKind(e) >= 2 And ElemKind(e) <= 5 AndAlso JctObj(ElemObj(e)).JctType = JunctionTypeEnum.HEAT_EXCH Then
                If ElemMdot(e) >= 0 Then HeatJct(ElemTo(e)) = ElemObj(e) Else HeatJct(ElemFrom(e)) = ElemObj(e)
            End If
        Next e

        For Sweep = 1 To NumNodes + 2
            ReDim SumM(NumNodes)
            ReDim SumMT(NumNodes)
            For n = 1 To NumNodes
                If NodeFlowIn(n) > 0 Then
                    SumM(n) += NodeFlowIn(n)
                    SumMT(n) += NodeFlowIn(n) * NodeFlowInT(n)
                End If
            Next n
            For e = 1 To NumElems
                If ElemMdot(e) > 0 Then
                    SumM(ElemTo(e)) += ElemMdot(e)
                    SumMT(ElemTo(e)) += ElemMdot(e) * (ElemOutletT(e, ElemFrom(e)) + If(ElemKind(e) = 3, CompressorTempRise(ElemObj(e), ElemMdot(e), ElemFrom(e), ElemTo(e)), 0))
                ElseIf ElemMdot(e) < 0 And Not OnCurve(e) Then
                    SumM(ElemFrom(e)) -= ElemMdot(e)
                    SumMT(ElemFrom(e)) -= ElemMdot(e) * ElemOutletT(e, ElemTo(e))
                End If
            Next e
            MaxChange = 0
            For n = 1 To NumNodes
                If Not NodeFixed(n) And SumM(n) > 0 Then
                    NewT = SumMT(n) / SumM(n)
                    If HeatJct(n) > 0 Then
                        HeatTIn(HeatJct(n)) = NewT
                        'a thermal link: this gas is the second stream of the heat exchanger linked to it
                        If JctObj(HeatJct(n)).JHeatExch.LinkThermalToHexNumber > 0 And JctObj(HeatJct(n)).JHeatExch.LinkThermalToHexIndex > 0 Then
                            With JctObj(JctObj(HeatJct(n)).JHeatExch.LinkThermalToHexIndex).JHeatExch
                                .SecondFlowRateSolver = SumM(n)
                                .SecondSpecificHeatSolver = GasCp()
                                .SecondInletTempSolver = NewT
                            End With
                        End If
                        NewT = HeatExchangerOutletT(HeatJct(n), NewT, SumM(n), n)
                    End If
                    NewT = Math.Min(Math.Max(NewT, TLimLo), TLimHi)
                    MaxChange = Math.Max(MaxChange, Math.Abs(NewT - NodeT(n)))
                    NodeT(n) = NewT
                End If
            Next n
            If MaxChange < 0.000001 Then Exit For
        Next Sweep
    End Sub

    ''' <summary>
    ''' Stagnation temperature rise (deg. R) of the gas through pump or compressor station j at the
    ''' flow Mdot (lbm/sec) from its inlet node a to its outlet node b, for the compression ratio r
    ''' of their stagnation pressures: T1 (r^((n-1)/n) - 1) for a polytropic compression
    ''' (ThermalEffType 1, n the polytropic constant), else the isentropic rise T1 (r^((k-1)/k) - 1)
    ''' over the efficiency (PumpEfficiency; 100 percent for an adiabatic compression).
    ''' </summary>
    Private Function CompressorTempRise(ByVal j As Integer, ByVal Mdot As Double, ByVal a As Integer, ByVal b As Integer) As Double
        Dim R As Double = NodeP(b) / NodeP(a)
        Dim N As Double = JctObj(j).JPump.PolytropicConstant
        Dim Eff As Double = 1

        If R <= 1 Then Return 0
        If JctObj(j).JPump.ThermalEffType = 1 And N > 1 Then Return NodeT(a) * (R ^ ((N - 1) / N) - 1)
        If JctObj(j).JPump.ThermalEffType = 2 Then Eff = PumpEfficiency(j, Mdot, PumpSpeed(j, Mdot, NodeP(a), NodeP(b) - NodeP(a)), FluidDensity(NodeP(a), NodeT(a)))
        Return NodeT(a) * (R ^ ((FluidGamma - 1) / FluidGamma) - 1) / Eff
    End Function

    ''' <summary>
    ''' Stagnation temperature (deg. R) leaving heat exchanger j at its node n for the flow Mdot
    ''' (lbm/sec) entering it at TIn: TIn raised by its heat rate (Btu/sec) over mdot cp, by its
    ''' temperature rise or by its enthalpy rise over cp, its controlled discharge temperature (a
    ''' static one raised by the dynamic temperature V^2 / (2 cp gc J) of the flow leaving n into
    ''' its pipe), or for the types that exchange heat with a second stream TIn raised by
    ''' eff Cmin (T2 - TIn) / (mdot cp), eff its effectiveness (HexEffectiveness) for
    ''' NTU = U A / Cmin, C = mdot cp of each stream and T2 the second stream's inlet temperature
    ''' (of two linked ones, a cross-flow type's mixed stream is the primary link's, the lower index).
    ''' With no heat transfer (special condition 2) the gas leaves at TIn.
    ''' </summary>
    Private Function HeatExchangerOutletT(ByVal j As Integer, ByVal TIn As Double, ByVal Mdot As Double, ByVal n As Integer) As Double
        Dim CSys, CSec, CMin, PStatic, TStatic, Rho, V, Mach, Sonic As Double
        If JctObj(j).SpecialConditionSolver = 2 Then Return TIn
        With JctObj(j).JHeatExch
            Select Case .HexType
                Case HexEnum.HexHeatInConstant : Return TIn + .HeatRateSolver / (Mdot * GasCp())
                Case HexEnum.HexParallelFlow To HexEnum.HexShellOnePassTubeTwoPass, HexEnum.HexShellTwoPassTubeFourPass
                    CSys = Mdot * GasCp()
                    CSec = .SecondFlowRateSolver * .SecondSpecificHeatSolver
                    CMin = Math.Min(CSys, CSec)
                    If CMin > 0 Then Return TIn + HexEffectiveness(.HexType, .SecondConvCoefficientSolver * .SecondAreaSolver / 3600 / CMin, CMin / Math.Max(CSys, CSec), (CSys <= CSec) <> (.LinkThermalToHexNumber > 0 And j > .LinkThermalToHexIndex)) * CMin * (.SecondInletTempSolver - TIn) / CSys
                Case HexEnum.HexControlledDischargeTempStatic
                    If .DischargeTemperatureSolver <= 0 Then Return TIn
                    For k As Integer = 1 To JctObj(j).NumberOfPipes
                        Dim p As Integer = JctObj(j).PipeIndex(k)
                        Dim e As Integer = If(p > 0, PipeElem(p), 0)
                        If e > 0 AndAlso ((ElemFrom(e) = n And ElemMdot(e) > 0) Or (ElemTo(e) = n And ElemMdot(e) < 0)) Then
                            Call StaticState(ElemMdot(e), PipeObj(p).Area(diaChangeEnum.diaSolverReduced), NodeP(n), NodeT(n), PStatic, TStatic, Rho, V, Mach, Sonic)
                        End If
                    Next k
                    Return .DischargeTemperatureSolver + V * V / (2 * GasCp() * GC * FT_LBF_PER_BTU)
                Case HexEnum.HexControlledDischargeTempStag : If .DischargeTemperatureSolver > 0 Then Return .DischargeTemperatureSolver
                Case HexEnum.HexTemperatureStagRise : Return TIn + .TemperatureRiseSolver
                Case HexEnum.HexEnthalpyStagRise : Return TIn + .EnthalpyRiseSolver / GasCp()
            End Select
        End With
        Return TIn
    End Function

    ''' <summary>
    ''' Effectiveness of a heat exchanger of type HexType for its number of transfer units NTU and
    ''' capacity ratio Cr = Cmin / Cmax (Incropera and DeWitt, Table 11.3): parallel flow,
    ''' counter-flow, cross-flow with both streams unmixed, with one stream mixed (the system's for
    ''' HexCrossFlowSystemMixed, the second's for HexCrossFlowSecondaryMixed; SystemMin when the
    ''' system stream has Cmin), and shell and tube with one or two shell passes.
    ''' </summary>
    Private Function HexEffectiveness(ByVal HexType As Integer, ByVal NTU As Double, ByVal Cr As Double, ByVal SystemMin As Boolean) As Double
        Dim S As Double = Math.Sqrt(1 + Cr * Cr)
        Select Case HexType
            Case HexEnum.HexParallelFlow : Return (1 - Math.Exp(-NTU * (1 + Cr))) / (1 + Cr)
            Case HexEnum.HexCounterFlow
                If Cr >= 1 Then Return NTU / (1 + NTU)
                Return (1 - Math.Exp(-NTU * (1 - Cr))) / (1 - Cr * Math.Exp(-NTU * (1 - Cr)))
            Case HexEnum.HexCrossFlowBothUnmixed : Return 1 - Math.Exp(NTU ^ 0.22 / Cr * (Math.Exp(-Cr * NTU ^ 0.78) - 1))
            Case HexEnum.HexShellOnePassTubeTwoPass : Return 2 / (1 + Cr + S * (1 + Math.Exp(-NTU * S)) / (1 - Math.Exp(-NTU * S)))
            Case HexEnum.HexShellTwoPassTubeFourPass
                'two shell passes in series, each a one-shell-pass exchanger of NTU / 2
                Dim E1 As Double = HexEffectiveness(HexEnum.HexShellOnePassTubeTwoPass, NTU / 2, Cr, SystemMin)
                If Cr >= 1 Then Return 2 * E1 / (1 + E1)
                Dim F As Double = ((1 - E1 * Cr) / (1 - E1)) ^ 2
                Return (F - 1) / (F - Cr)
        End Select
        If (HexType = HexEnum.HexCrossFlowSystemMixed) = SystemMin Then Return 1 - Math.Exp(-(1 - Math.Exp(-Cr * NTU)) / Cr) 'Cmin mixed
        Return (1 - Math.Exp(-Cr * (1 - Math.Exp(-NTU)))) / Cr 'Cmax mixed
    End Function

    ''' <summary>Gaussian elimination with partial pivoting; B is replaced by the solution.</summary>
    Private Function SolveLinear(ByRef A(,) As Double, ByRef B() As Double, ByVal N As Integer) As Boolean
        Dim i, j, k, PivotRow As Integer
        Dim Big, Factor, Tmp As Double

        For k = 1 To N
            Big = 0
            PivotRow = k
            For i = k To N
                If Math.Abs(A(i, k)) > Big Then
                    Big = Math.Abs(A(i, k))
                    PivotRow = i
                End If
            Next i
            If Big = 0 Then Return False
            If PivotRow <> k Then
                For j = 1 To N
                    Tmp = A(k, j) : A(k, j) = A(PivotRow, j) : A(PivotRow, j) = Tmp
                Next j
                Tmp = B(k) : B(k) = B(PivotRow) : B(PivotRow) = Tmp
            End If
            For i = k + 1 To N
                If A(i, k) <> 0 Then
                    Factor = A(i, k) / A(k, k)
                    For j = k To N
                        A(i, j) -= Factor * A(k, j)
                    Next j
                    B(i) -= Factor * B(k)
                End If
            Next i
        Next k
        For i = N To 1 Step -1
            Tmp = B(i)
            For j = i + 1 To N
                Tmp -= A(i, j) * B(j)
            Next j
            B(i) = Tmp / A(i, i)
        Next i
        Return True
    End Function

    ''' <summary>
    ''' Adds a row of the iteration history: the largest absolute and relative change of the
    ''' iteration, MaxAbs and MaxRel, of a pressure (HType "P", psi; AbsAt and RelAt their nodes)
    ''' or of a pipe's flow ("F", lbm/sec; AbsAt and RelAt their pipes), each named by the
    ''' number of its junction or pipe (none when 0).
    ''' </summary>
    Private Sub AddHistory(ByVal HType As String, ByVal Iter As Integer, ByVal MaxAbs As Double, ByVal MaxRel As Double, ByVal AbsAt As Integer, ByVal RelAt As Integer)
        If SolutionData.KeepHistory = 0 And HistoryNumber >= 1000 Then Exit Sub
        HistoryNumber += 1
        If HistoryNumber > History.GetUpperBound(0) Then ReDim Preserve History(HistoryNumber + 100)
        With History(HistoryNumber)
            .HType = HType
            .Flow_Total = Iter
            .P_Total = Iter
            .P_Local = 0
            .TH_Total = Iter
            .TH_Local = 0
            .MaxResAbs = MaxAbs
            .MaxResRel = MaxRel
            If HType = "F" Then
                If AbsAt > 0 Then .MaxPipeAbs = PipeObj(AbsAt).Number
                If RelAt > 0 Then .MaxPipeRel = PipeObj(RelAt).Number
            Else
                If AbsAt > 0 Then .MaxJctAbs = JctObj(NodeJct(AbsAt)).Number
                If RelAt > 0 Then .MaxJctRel = JctObj(NodeJct(RelAt)).Number
            End If
        End With
    End Sub

    ''' <summary>
    ''' Puts the converged solution into PipeResults and JctResults and into the output members of
    ''' the pipe and junction objects, then sets the leg data.
    ''' </summary>
    Private Sub StoreResults()
        Dim p, j, e, n As Integer
        Dim Cp As Double = GasCp()

        ReDim PipeResults(MaxPipeIndex)
        ReDim JctResults(MaxJctIndex)

        For p = 1 To MaxPipeIndex
            If PipeObj(p) Is Nothing Then Continue For
            e = PipeElem(p)
            With PipeResults(p)
                Dim Node1 As Integer = PipeEndNode(p, PipeObj(p).UpstreamJctIndex)
                Dim Node2 As Integer = PipeEndNode(p, PipeObj(p).DownstreamJctIndex)
                .PStag1 = NodeP(Node1)
                .PStag2 = NodeP(Node2)
                .Closed = (e = 0)
                If e > 0 Then
                    .Mdot = ElemMdot(e)
                    .Ff = ElemFf(e)
                    .KFittings = ElemK(e)
                    If .Mdot >= 0 Then
                        .TStag1 = NodeT(Node1)
                    Else
                        .TStag1 = NodeT(Node2)
                    End If
                Else
                    .Mdot = 0
                    .TStag1 = NodeT(Node1)
                End If
                .TStag2 = .TStag1
                Dim A As Double = PipeObj(p).Area(diaChangeEnum.diaSolverReduced)
                Call StaticState(.Mdot, A, .PStag1, .TStag1, .PStatic1, .TStatic1, .Rho1, .Vel1, .Mach1, .Sonic1)
                Call StaticState(.Mdot, A, .PStag2, .TStag2, .PStatic2, .TStatic2, .Rho2, .Vel2, .Mach2, .Sonic2)
                'with flow, the pipe's solution from its inlet end (PipeState): the static states of its
                'ends, its outlet's stagnation state (a choked pipe's at its sonic exit) and its heat
                Dim S As PipeStateInfo
                If .Mdot <> 0 AndAlso PipeState(p, Math.Abs(.Mdot), If(.Mdot > 0, .PStag1, .PStag2), .TStag1, .Mdot < 0, S, True) Then
                    .Choked = ElemChoked(e)
                    .Ff = S.Ff
                    .Q = S.Q
                    .HConv = S.HConv
                    .UTot = S.UTot
                    .TLayer = S.TLayer
                    If .Mdot > 0 Then
                        .PStag2 = S.P0Out
                        .TStag2 = S.T0Out
                        Call EndState(.Mdot, S.PIn, S.TIn, S.MIn, .PStatic1, .TStatic1, .Rho1, .Vel1, .Mach1, .Sonic1)
                        Call EndState(.Mdot, S.POut, S.TOut, S.MOut, .PStatic2, .TStatic2, .Rho2, .Vel2, .Mach2, .Sonic2)
                    Else
                        .PStag1 = S.P0Out
                        .TStag2 = .TStag1
                        .TStag1 = S.T0Out
                        Call EndState(.Mdot, S.POut, S.TOut, S.MOut, .PStatic1, .TStatic1, .Rho1, .Vel1, .Mach1, .Sonic1)
                        Call EndState(.Mdot, S.PIn, S.TIn, S.MIn, .PStatic2, .TStatic2, .Rho2, .Vel2, .Mach2, .Sonic2)
                        For i As Integer = 0 To If(.TLayer Is Nothing, -1, 6)
                            Dim T1 As Double = .TLayer(i, 1)
                            .TLayer(i, 1) = .TLayer(i, 2)
                            .TLayer(i, 2) = T1
                        Next i
                    End If
                End If
                .Mu = GasViscosity(.TStag1, (.PStag1 + .PStag2) / 2)
                Dim D As Double = PipeObj(p).IDFeet(diaChangeEnum.diaSolverReduced)
                If A > 0 And .Mu > 0 Then .Re = Math.Abs(.Mdot) * D / (A * .Mu)
                If .Mdot = 0 Then .Ff = 0
                'split of the stagnation pressure drop
                Dim RhoAvg As Double = (.Rho1 + .Rho2) / 2
                Dim VAvg As Double = (.Vel1 + .Vel2) / 2
                .DPGravity = RhoAvg * PipeBodyForce(p) / 144
                If D > 0 Then .DPFriction = Math.Sign(.Mdot) * .Ff * PipeObj(p).LengthTotalFeet / D * RhoAvg * VAvg * VAvg / (2 * GC) / 144
                .DPFittings = Math.Sign(.Mdot) * .KFittings * RhoAvg * VAvg * VAvg / (2 * GC) / 144
            End With

            With PipeObj(p)
                .OutputFlowPipe = PipeResults(p).Mdot
                .ChokeStatus = If(PipeResults(p).Choked, ChokeParams.CHOKED_REGULAR, ChokeParams.UNCHOKED)
                ' One computation section: its two stations are the pipe's ends.
                .NumCompSections = 1
                .OutputPressureStag(1) = PipeResults(p).PStag1
                .OutputPressureStag(2) = PipeResults(p).PStag2
                .OutputPressureStatic(1) = PipeResults(p).PStatic1
                .OutputPressureStatic(2) = PipeResults(p).PStatic2
                .OutputTemperatureStag(1) = PipeResults(p).TStag1
                .OutputTemperatureStag(2) = PipeResults(p).TStag2
                .OutputTemperatureStatic(1) = PipeResults(p).TStatic1
                .OutputTemperatureStatic(2) = PipeResults(p).TStatic2
                .OutputRhoStatic(1) = PipeResults(p).Rho1
                .OutputRhoStatic(2) = PipeResults(p).Rho2
                .OutputMachNumber(1) = PipeResults(p).Mach1
                .OutputMachNumber(2) = PipeResults(p).Mach2
                .OutputASonic(1) = PipeResults(p).Sonic1
                .OutputASonic(2) = PipeResults(p).Sonic2
                .OutputEnthalpyStag(1) = Cp * PipeResults(p).TStag1
                .OutputEnthalpyStag(2) = Cp * PipeResults(p).TStag2
                .OutputRg(1) = FluidRg
                .OutputRg(2) = FluidRg
                .OutputGamma(1) = FluidGamma
                .OutputGamma(2) = FluidGamma
                .OutputZ(1) = SafeDiv(PipeResults(p).PStatic1 * 144, PipeResults(p).Rho1 * FluidRg * PipeResults(p).TStatic1)
                .OutputZ(2) = SafeDiv(PipeResults(p).PStatic2 * 144, PipeResults(p).Rho2 * FluidRg * PipeResults(p).TStatic2)
            End With
        Next p

        For j = 1 To MaxJctIndex
            If JctObj(j) Is Nothing Then Continue For
            With JctResults(j)
                n = JctNodeIn(j)
                .PStagIn = NodeP(n)
                .TStagIn = NodeT(n)
                'a heat exchanger with no loss element takes its heat at its one node: its inlet is the flow into that heat
                If JctNodeOut(j) = n And HeatTIn(j) > 0 Then .TStagIn = HeatTIn(j)
                .PStagOut = NodeP(JctNodeOut(j))
                .TStagOut = NodeT(JctNodeOut(j))
                'a junction discharging from its one pipe: its outlet is the pressure it discharges to
                If JctNodeExit(j) > 0 And JctObj(j).NumberOfPipes = 1 Then .PStagOut = NodeP(JctNodeExit(j))
                .PStaticIn = .PStagIn
                .PStaticOut = .PStagOut
                .TStaticIn = .TStagIn
                .TStaticOut = .TStagOut
                .RhoIn = FluidDensity(.PStagIn, .TStagIn)
                .K = 0
                Dim IsLaw As Boolean = False
                If JctNodeOut(j) <> JctNodeIn(j) Or JctNodeExit(j) > 0 Then .K = JunctionLossK(j, IsLaw)
                'flow balance: net flow leaving the junction into its pipes is the external flow
                Dim k As Integer
                Dim MIn As Double = 0, MOut As Double = 0, MTIn As Double = 0
                For k = 1 To JctObj(j).NumberOfPipes
                    Dim pp As Integer = JctObj(j).PipeIndex(k)
                    If pp <= 0 Then Continue For
                    Dim m As Double = PipeResults(pp).Mdot
                    If PipeObj(pp).UpstreamJctIndex = j Then m = -m 'flow out of the junction counts negative
                    'a pipe brings flow in or takes it out above the flow ElementFlow resolves, 1E-10 lbm/sec (less is no flow)
                    If m > 0.0000000001 Then
                        MIn += m
                        MTIn += m * If(PipeObj(pp).DownstreamJctIndex = j, PipeResults(pp).TStag2, PipeResults(pp).TStag1)
                        'static state at the end of the pipe entering the junction
                        If PipeObj(pp).DownstreamJctIndex = j Then
                            .PStaticIn = PipeResults(pp).PStatic2
                            .TStaticIn = PipeResults(pp).TStatic2
                        Else
                            .PStaticIn = PipeResults(pp).PStatic1
                            .TStaticIn = PipeResults(pp).TStatic1
                        End If
                    ElseIf m < -0.0000000001 Then
                        MOut -= m
                        'static state at the start of the pipe leaving a two-node junction
                        If JctNodeOut(j) <> JctNodeIn(j) Then
                            If PipeObj(pp).UpstreamJctIndex = j Then
                                .PStaticOut = PipeResults(pp).PStatic1
                                .TStaticOut = PipeResults(pp).TStatic1
                            Else
                                .PStaticOut = PipeResults(pp).PStatic2
                                .TStaticOut = PipeResults(pp).TStatic2
                            End If
                        End If
                    End If
                Next k
                'a boundary node: the gas arriving from its pipes, mixed
                If NodeFixed(n) And MIn > 0 Then .TStagIn = MTIn / MIn
                .MdotNet = MOut - MIn
                .MdotThru = Math.Max(MIn, MOut)
                'a loss given as a law of the flow: the K it applied, its drop over the dynamic pressure at its inlet
                If IsLaw And .MdotThru > 0 Then .K = DropK(j)
            End With
            If JctObj(j).JctType = JunctionTypeEnum.PUMP Then Call StorePumpResults(j)
            With JctObj(j)
                .OutputPressureStag = JctResults(j).PStagIn
                .OutputPressureStatic = JctResults(j).PStaticIn
                .OutputTemperatureStag = JctResults(j).TStagIn
                .OutputTemperatureStatic = JctResults(j).TStaticIn
                .OutputEnthalpyStag = Cp * JctResults(j).TStagIn
                .OutputRg = FluidRg
                .FlowJct = JctResults(j).MdotNet
            End With
        Next j

        For e = 1 To NumElems
            If ElemKind(e) >= 2 And ElemKind(e) <= 5 AndAlso ElemChoked(e) Then JctResults(ElemObj(e)).Choked = True
        Next e

        Call DetermineLegStatus(True)
    End Sub

    ''' <summary>
    ''' Speed, power and overall efficiency of pump or compressor station j from its stored flow
    ''' and stagnation states. The ideal power is the isentropic one, mdot cp T1 (r^((k-1)/k) - 1)
    ''' for the compression ratio r; the power is that for an adiabatic compression
    ''' (ThermalEffType 0), mdot n/(n-1) R T1 (r^((n-1)/n) - 1) for a polytropic one (1, n the
    ''' polytropic constant), and the ideal power over the efficiency (PumpEfficiency) when it uses
    ''' the efficiency data (2). The overall efficiency is the ideal power over the power.
    ''' </summary>
    Private Sub StorePumpResults(ByVal j As Integer)
        Dim Pump As CJctPump = JctObj(j).JPump
        Dim R, Ideal, N As Double
        With JctResults(j)
            If .PStagIn <= 0 Then Exit Sub
            R = .PStagOut / .PStagIn
            .Speed = PumpSpeed(j, .MdotThru, .PStagIn, .PStagOut - .PStagIn)
            Ideal = .MdotThru * GasCp() * .TStagIn * (R ^ ((FluidGamma - 1) / FluidGamma) - 1)
            .Power = Ideal
            N = Pump.PolytropicConstant
            If Pump.ThermalEffType = 1 And N > 1 Then .Power = .MdotThru * N / (N - 1) * FluidRg * .TStagIn * (R ^ ((N - 1) / N) - 1) / FT_LBF_PER_BTU
            If Pump.ThermalEffType = 2 Then .Power = Ideal / PumpEfficiency(j, .MdotThru, .Speed, .RhoIn)
            .Efficiency = If(.Power > 0, Ideal / .Power, 0)
        End With
    End Sub

    ''' <summary>
    ''' Efficiency (a fraction) from the efficiency data of pump or compressor station j at the flow
    ''' Mdot (lbm/sec), the speed Speed (a fraction of the curve's) and the inlet density RhoIn
    ''' (lbm/ft3): the efficiency curve of the configuration in use at the flow of one pump at the
    ''' curve's speed, a percent when above 1, else the nominal efficiency; 1 when neither is given.
    ''' </summary>
    Private Function PumpEfficiency(ByVal j As Integer, ByVal Mdot As Double, ByVal Speed As Double, ByVal RhoIn As Double) As Double
        Dim Pump As CJctPump = JctObj(j).JPump
        Dim Eff, Flow As Double

        If Pump.CurrentConfig > 0 And Pump.CurrentConfig <= Pump.NumConfigs AndAlso Pump.PumpConfig(Pump.CurrentConfig).EffCurveFitType = 1 Then
            Flow = Mdot / Pump.NumberParallelPumps / If(Speed > 0, Speed, 1)
            If Pump.FlowType = 1 Then Flow = Flow * Convert_from_lbm_s(Pump.FlowUnits) Else Flow = Flow / RhoIn * Convert_From_CFS(Pump.FlowUnits)
            For k As Integer = 0 To Pump.PumpConfig(Pump.CurrentConfig).NumEffCurveFitConsts - 1
                Eff += Pump.PumpConfig(Pump.CurrentConfig).EffCurveFitConstant(k) * Flow ^ k
            Next k
            If Eff > 1 Then Eff = Eff / 100
        End If
        If Eff <= 0 Then Eff = Pump.NominalEfficiencyDecimal
        Return If(Eff > 0, Eff, 1)
    End Function

    ''' <summary>
    ''' Static state at a pipe end from the stagnation state and the mass flow, by the perfect-gas
    ''' relations T0/T = 1 + (gamma-1)/2 M^2, P0/P = (T0/T)^(gamma/(gamma-1)), with the fluid's
    ''' density at the static state and the sonic speed sqrt(gamma P/rho gc); more flow than the
    ''' stagnation state passes gets the sonic state (Mach 1 at the sonic speed).
    ''' </summary>
    Private Sub StaticState(ByVal Mdot As Double, ByVal A As Double, ByVal P0 As Double, ByVal T0 As Double, ByRef P As Double, ByRef T As Double, ByRef Rho As Double, ByRef V As Double, ByRef Mach As Double, ByRef Sonic As Double)
        Dim i As Integer
        Dim Ratio As Double

        Mach = 0
        T = T0
        P = P0
        For i = 1 To 30
            Ratio = 1 + (FluidGamma - 1) / 2 * Mach * Mach
            T = T0 / Ratio
            P = P0 / Ratio ^ (FluidGamma / (FluidGamma - 1))
            Rho = FluidDensity(P, T)
            If A > 0 And Rho > 0 Then V = Math.Abs(Mdot) / (Rho * A) Else V = 0
            Sonic = Math.Sqrt(FluidGamma * P * 144 / Rho * GC)
            Dim NewMach As Double = V / Sonic
            'more flow than the stagnation state passes: the sonic state
            If NewMach > 1 Then NewMach = 1 : V = Sonic
            If Math.Abs(NewMach - Mach) < 0.0000001 Then
                Mach = NewMach
                Exit For
            End If
            Mach = NewMach
        Next i
        V = V * Math.Sign(Mdot)
    End Sub

End Module
