' Builds the default control tables for the gradient (DOT) and genetic-algorithm optimizers, then
' turns them into the flat integer and real parameter arrays (IPRM, RPRM) and work arrays used by
' the optimizer calls. LoadOptControlDefaults fills each table entry with a target slot
' (ParamIndex), a type that picks the target array, a label and a default value. InitializeDOT
' later reads OptimizationData or GSCData, copies typed entries into IPRM/RPRM by slot, and
' applies adjustments that must follow that copy. It also sizes WK/IWK, redirects optimizer output
' and resets shared counters. LoadOptControlDefaults must therefore have filled a table before
' InitializeDOT reads it.
Imports System.Reflection
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports C1.Win.C1FlexGrid.Classic
Imports System.Runtime.InteropServices
Imports System.Data.OleDb

Partial Module Optimization

    'SolveModule, in sizing routines


    'For IPRM. See Vanderplaats Manual for full explanation of these variables

    Public Sub LoadOptControlDefaults(ByRef LocalUDT As OptimizationInfo, Optional ByRef MethodDataOnly As Boolean = False, Optional ByRef DOTDefaults As Boolean = False, Optional ByRef IsGSC As Boolean = False)

        ' Resets an OptimizationInfo to defaults. In EXE_Mode any run-time error here is skipped
        ' silently, so a partly filled table is possible. MethodDataOnly=True keeps the objective
        ' and level settings, but GeneralStrategy, Method and both control tables are still reset.
        ' DOTDefaults and IsGSC overlay a few values after the base defaults.
        If EXE_Mode Then On Error Resume Next

        ' ReDim without Preserve discards earlier contents and makes indices 0 to 27. Index 0 is
        ' never used, because every loop over the table starts at 1.
        LocalUDT.NumDOTCtrlData = 27
        ReDim LocalUDT.DOTCtrlData(LocalUDT.NumDOTCtrlData)

        With LocalUDT.DOTCtrlData(1)
            .ParamIndex = 3 : .ParamType = OptCtrlTypeEnum.opctrliInt : .ParamName = "Maximum Iterations"
        End With
        With LocalUDT.DOTCtrlData(2)
            .ParamIndex = 4 : .ParamType = OptCtrlTypeEnum.opctrliInt : .ParamName = "Consecutive Iterations for Convergence"
        End With
        With LocalUDT.DOTCtrlData(3)
            .ParamIndex = 8 : .ParamType = OptCtrlTypeEnum.opctrliInt : .ParamName = "Maximum Sub-Problem Iterations"
        End With
        With LocalUDT.DOTCtrlData(4)
            .ParamIndex = 9 : .ParamType = OptCtrlTypeEnum.opctrliInt : .ParamName = "Consecutive Sub-Problem Iterations for Convergence"
        End With
        With LocalUDT.DOTCtrlData(5)
            ' Real entries go to RPRM(ParamIndex) and integer entries to IPRM(ParamIndex), so slot
            ' numbers can repeat across types. For example, slot 3 is used both by "Maximum
            ' Iterations" in IPRM and by "Absolute Objective Convergence" in RPRM.
            .ParamIndex = 1 : .ParamType = OptCtrlTypeEnum.opctrlrData : .ParamName = "Active Constraint Tolerance"
        End With
        With LocalUDT.DOTCtrlData(6)
            .ParamIndex = 2 : .ParamType = OptCtrlTypeEnum.opctrlrData : .ParamName = "Violated Constraint Tolerance"
        End With
        With LocalUDT.DOTCtrlData(7)
            .ParamIndex = 3 : .ParamType = OptCtrlTypeEnum.opctrlrData : .ParamName = "Absolute Objective Convergence"
        End With
        With LocalUDT.DOTCtrlData(8)
            .ParamIndex = 4 : .ParamType = OptCtrlTypeEnum.opctrlrData : .ParamName = "Relative Objective Convergence"
        End With
        With LocalUDT.DOTCtrlData(9)
            .ParamIndex = 9 : .ParamType = OptCtrlTypeEnum.opctrlrData : .ParamName = "Relative Finite Difference Step Size"
        End With
        With LocalUDT.DOTCtrlData(10)
            .ParamIndex = 10 : .ParamType = OptCtrlTypeEnum.opctrlrData : .ParamName = "Absolute Finite Difference Step Size"
        End With
        With LocalUDT.DOTCtrlData(11)
            .ParamIndex = 14 : .ParamType = OptCtrlTypeEnum.opctrlrData : .ParamName = "Initial Penalty Multiplier"
        End With
        With LocalUDT.DOTCtrlData(12)
            .ParamIndex = 15 : .ParamType = OptCtrlTypeEnum.opctrlrData : .ParamName = "Penalty Parameter Multiplier"
        End With
        With LocalUDT.DOTCtrlData(13)
            ' Entries of type opctrlbData or opctrlDebug are skipped by the copy loops in
            ' InitializeDOT. They are read directly by index instead, for example entry 13 for the
            ' design-variable limit and entry 18 for IPRINT.
            .ParamIndex = 1 : .ParamType = OptCtrlTypeEnum.opctrlbData : .ParamName = "Maximum Design Variables for Branch and Bound"
        End With
        With LocalUDT.DOTCtrlData(14)
            .ParamIndex = 7 : .ParamType = OptCtrlTypeEnum.opctrlbData : .ParamName = "Discretes Around Penalty Method Continuous"
        End With
        With LocalUDT.DOTCtrlData(15) ' Value should equal 1
            .ParamIndex = 2 : .ParamType = OptCtrlTypeEnum.opctrlDebug : .ParamName = "Additional Constraint Scale Factor"
        End With
        With LocalUDT.DOTCtrlData(16)
            .ParamIndex = 3 : .ParamType = OptCtrlTypeEnum.opctrlDebug : .ParamName = "Additional Constraint Tolerance Scale Factor"
        End With
        With LocalUDT.DOTCtrlData(17)  ' Automatically Set
            .ParamIndex = 4 : .ParamType = OptCtrlTypeEnum.opctrlDebug : .ParamName = "Desired Objective Scaled Value"
        End With
        With LocalUDT.DOTCtrlData(18)
            .ParamIndex = 5 : .ParamType = OptCtrlTypeEnum.opctrlbData : .ParamName = "Print Formatted Debug File"
        End With
        With LocalUDT.DOTCtrlData(19)
            .ParamIndex = 6 : .ParamType = OptCtrlTypeEnum.opctrlbData : .ParamName = "Print Text Debug File"
        End With
        With LocalUDT.DOTCtrlData(20)
            .ParamIndex = 1 : .ParamType = OptCtrlTypeEnum.opctrliInt : .ParamName = "Gradient Method"
        End With
        With LocalUDT.DOTCtrlData(21)
            .ParamIndex = 8 : .ParamType = OptCtrlTypeEnum.opctrlDebug : .ParamName = "Desired Design Variable Scaled Values"
        End With
        With LocalUDT.DOTCtrlData(22)
            ' Entries 22 and 23 get no name or value here. InitializeDOT turns any value not above
            ' zero into -1 for the diameter relaxation settings.
            .ParamIndex = 9 : .ParamType = OptCtrlTypeEnum.opctrlDebug
        End With
        With LocalUDT.DOTCtrlData(23)
            .ParamIndex = 10 : .ParamType = OptCtrlTypeEnum.opctrlDebug
        End With
        With LocalUDT.DOTCtrlData(24)
            .ParamIndex = 11 : .ParamType = OptCtrlTypeEnum.opctrlbData : .ParamName = "Weighting Factors for Goals"
        End With
        With LocalUDT.DOTCtrlData(26)
            ' Entries 25, 26 and 27 get their defaults inside the With block and are not touched
            ' by the value assignments below. The out-of-order 26-before-25 does not matter
            ' because each index is fixed.
            .ParamIndex = 12 : .ParamType = OptCtrlTypeEnum.opctrlbData : .ParamName = "Goal Seek Method" : .ParamVal = 0
        End With
        With LocalUDT.DOTCtrlData(25)
            .ParamIndex = 13 : .ParamType = OptCtrlTypeEnum.opctrlbData : .ParamName = "Search Method" : .ParamVal = 1
        End With
        With LocalUDT.DOTCtrlData(27)
            .ParamIndex = 14 : .ParamType = OptCtrlTypeEnum.opctrlDebug : .ParamName = "Beta Initial" : .ParamVal = -1
        End With

        ' The GA table follows the same layout, with 12 entries at indices 1 to 12 and index 0
        ' unused.
        LocalUDT.NumGACtrlData = 12
        ReDim LocalUDT.GACtrlData(LocalUDT.NumGACtrlData)
        With LocalUDT.GACtrlData(1)
            .ParamIndex = 3 : .ParamType = OptCtrlTypeEnum.opctrlbData : .ParamName = "Automatic Population Multiplier"
        End With
        With LocalUDT.GACtrlData(2)
            .ParamIndex = 1 : .ParamType = OptCtrlTypeEnum.opctrliInt : .ParamName = "Initial Population Size"
        End With
        With LocalUDT.GACtrlData(3)
            .ParamIndex = 2 : .ParamType = OptCtrlTypeEnum.opctrliInt : .ParamName = "Number of Generations"
        End With
        With LocalUDT.GACtrlData(4)
            .ParamIndex = 3 : .ParamType = OptCtrlTypeEnum.opctrliInt : .ParamName = "Random Number Seed"
        End With
        With LocalUDT.GACtrlData(5)
            .ParamIndex = 1 : .ParamType = OptCtrlTypeEnum.opctrlbData : .ParamName = "Consecutive Unimproved Generations Convergence"
        End With
        With LocalUDT.GACtrlData(6)
            .ParamIndex = 2 : .ParamType = OptCtrlTypeEnum.opctrlbData : .ParamName = "Number of Discrete Sizes Above Continuous Optimum"
        End With
        With LocalUDT.GACtrlData(7)
            .ParamIndex = 3 : .ParamType = OptCtrlTypeEnum.opctrlrData : .ParamName = "Crossover Rate"
        End With
        With LocalUDT.GACtrlData(8)
            .ParamIndex = 2 : .ParamType = OptCtrlTypeEnum.opctrlrData : .ParamName = "Violated Constraint Tolerance"
        End With
        With LocalUDT.GACtrlData(9)
            .ParamIndex = 4 : .ParamType = OptCtrlTypeEnum.opctrlrData : .ParamName = "Mutation Rate"
        End With
        With LocalUDT.GACtrlData(10)
            .ParamIndex = 5 : .ParamType = OptCtrlTypeEnum.opctrlrData : .ParamName = "Penalty Factor"
        End With
        With LocalUDT.GACtrlData(11)
            .ParamIndex = 6 : .ParamType = OptCtrlTypeEnum.opctrlrData : .ParamName = "Bonus Factor"
        End With
        With LocalUDT.GACtrlData(12)
            .ParamIndex = 4 : .ParamType = OptCtrlTypeEnum.opctrlbData : .ParamName = "Print Text Debug File"
        End With

        LocalUDT.GeneralStrategy = 0
        ' Both branches assign the same method.
        If IsAutomatedSizingUsedAny() Then
            LocalUDT.Method = OptMethodEnum.opMethodGradeR
        Else
            LocalUDT.Method = OptMethodEnum.opMethodGradeR
        End If

        ' Objective, level and cost settings are reset only for a full reset.
        If MethodDataOnly = False Then
            LocalUDT.OptimizeLevel = OptimizeLevelEnum.optlevIterate
            LocalUDT.MinMaxFlag = MinMaxEnum.optMinimize
            LocalUDT.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary
            LocalUDT.NumObjectiveCostTypes = 0
            LocalUDT.DependentDesignCase = DesignCaseEnum.DESIGN_CASE_GENERAL
            LocalUDT.CostSettingType = costsettingtypeEnum.costsettingtypeInitialCost
            LocalUDT.CommonSizeGroupType = comsizegroupEnum.comsizegroupAllSame
        End If
        ' These base values apply to every call. With the copy loop in InitializeDOT, entry 1
        ' (100) lands in IPRM(3) and entry 5 (-0.03) lands in RPRM(1).
        LocalUDT.DOTCtrlData(1).ParamVal = 100
        LocalUDT.DOTCtrlData(2).ParamVal = 3
        LocalUDT.DOTCtrlData(3).ParamVal = 50
        LocalUDT.DOTCtrlData(4).ParamVal = 3
        LocalUDT.DOTCtrlData(5).ParamVal = -0.03
        LocalUDT.DOTCtrlData(6).ParamVal = 0.003
        LocalUDT.DOTCtrlData(7).ParamVal = 0.0001
        LocalUDT.DOTCtrlData(8).ParamVal = 0.001
        LocalUDT.DOTCtrlData(9).ParamVal = 0.001
        LocalUDT.DOTCtrlData(10).ParamVal = 0.0001
        LocalUDT.DOTCtrlData(11).ParamVal = 0.01
        LocalUDT.DOTCtrlData(12).ParamVal = 5
        LocalUDT.DOTCtrlData(13).ParamVal = 10
        LocalUDT.DOTCtrlData(14).ParamVal = 1
        LocalUDT.DOTCtrlData(15).ParamVal = 1
        LocalUDT.DOTCtrlData(16).ParamVal = 1
        LocalUDT.DOTCtrlData(17).ParamVal = 1000
        LocalUDT.DOTCtrlData(18).ParamVal = 0
        LocalUDT.DOTCtrlData(19).ParamVal = 0
        LocalUDT.DOTCtrlData(20).ParamVal = 0
        LocalUDT.DOTCtrlData(21).ParamVal = 1
        LocalUDT.DOTCtrlData(24).ParamVal = 0  ' For GSC - Weights for Goal Constraint

        ' The DOT overlay changes entries 2, 4, 7 and 11. Entry 7 is set to 0.0001, the same as
        ' its base value.
        If DOTDefaults Then
            LocalUDT.DOTCtrlData(2).ParamVal = 2
            LocalUDT.DOTCtrlData(4).ParamVal = 2
            LocalUDT.DOTCtrlData(7).ParamVal = 0.0001
            LocalUDT.DOTCtrlData(11).ParamVal = 1
        End If

        ' The GSC overlay runs after the DOT overlay, so it wins when both flags are set; entry 7
        ' then ends at 1.0E-06. Setting entry 20 to -1 makes InitializeDOT divide the
        ' finite-difference steps.
        If IsGSC Then
            LocalUDT.DOTCtrlData(7).ParamVal = 1.0E-06
            LocalUDT.DOTCtrlData(8).ParamVal = 0.00001
            LocalUDT.DOTCtrlData(20).ParamVal = -1
        End If

        LocalUDT.GACtrlData(1).ParamVal = 3
        LocalUDT.GACtrlData(2).ParamVal = 100
        LocalUDT.GACtrlData(3).ParamVal = 100
        LocalUDT.GACtrlData(4).ParamVal = 123
        LocalUDT.GACtrlData(5).ParamVal = 10
        LocalUDT.GACtrlData(6).ParamVal = 2
        LocalUDT.GACtrlData(7).ParamVal = 0.95
        LocalUDT.GACtrlData(8).ParamVal = 0.003
        LocalUDT.GACtrlData(9).ParamVal = 0.1
        LocalUDT.GACtrlData(10).ParamVal = 1000000
        LocalUDT.GACtrlData(11).ParamVal = 0.001
        LocalUDT.GACtrlData(12).ParamVal = 0

    End Sub

    ''' <summary>
    ''' Returns the shared FunctionCalls counter, which InitializeDOT resets to 0 at the start of
    ''' each optimize or GSC setup.
    ''' </summary>
    Public Function GetFunctionCalls() As Int32
        GetFunctionCalls = FunctionCalls
    End Function

    '*************************************************************
    '*   Description: Loads global variables to be used by OPT.DLL.
    '*                See OPT.DLL documentation for description of these
    '*                variables.
    '*************************************************************
    Public Sub InitializeDOT(Optional ByVal CurrentTimeStep As Int32 = 0)

        ' Prepares the optimizer globals for the current OptimizationUse. Only the Optimize and
        ' GSC modes do any work; any other mode leaves every global untouched. Each branch follows
        ' the same order: clear the parameter arrays, set up design variables, size and allocate
        ' the work arrays, copy the control table, apply adjustments and snapshot IPRM/RPRM.
        ' Several early Exit Sub paths leave the work arrays and output redirection as they were.
        Dim DOTControlVal As Int32

        'If we're not trying to optimize options, then there is nothing to do
        If OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize Then

            ' Converts a percentage into a fraction, so a stored 5 becomes 0.05. Zero or a
            ' negative value is stored as -1.
            If OptimizationData.DOTCtrlData(22).ParamVal > 0 Then
                DiameterRelaxationIncreasing = OptimizationData.DOTCtrlData(22).ParamVal / 100
            Else
                DiameterRelaxationIncreasing = -1
            End If

            If OptimizationData.DOTCtrlData(23).ParamVal > 0 Then
                DiameterRelaxationDecreasing = OptimizationData.DOTCtrlData(23).ParamVal / 100
            Else
                DiameterRelaxationDecreasing = -1
            End If

            ' Levels below single-run only clear the counts. This exit happens before IPRM/RPRM
            ' are zeroed, so their old contents stay in place.
            If OptimizationData.OptimizeLevel < OptimizeLevelEnum.optlevSingleRun Then
                NumDesignVariables = 0
                NumDiscreteDesignVariables = 0
                NumConstraints = 0
                Exit Sub
            End If

            'First zero out control arrays
            Dim DOTArrayIndex As Int32
            ' Only slots 1 to 20 are cleared. The control copy below overwrites the slots named in
            ' the table, so every slot it does not name starts at zero.
            For DOTArrayIndex = 1 To 20  ' This is limited by DOT
                RPRM(DOTArrayIndex) = 0.0#
                IPRM(DOTArrayIndex) = 0
            Next

            ContinuousObjective = 0.0#

            'Deallocate DV's between runs
            ClearBestObjective()

            ' Clears the cost-debug open flag and resets the objective scale to 1 so earlier runs
            ' do not carry over.
            OptDebugControl.CostDebugOpened = False

            OptimizationData.ObjScaleFactor = 1.0#

            If UseOldVRDMethods = True Then

                NRWK = 100000 'For real working space
                NRIWK = 3000 'For integer working space

            End If

            ' Constraints are set up after design variables, and the zero-DV check below relies on
            ' the count SetupDesignVariables leaves.
            Call SetupDesignVariables()

            Call SetupConstraints()

            'If not design variables then there is nothing to do
            If NumDesignVariables = 0 Then
                Exit Sub
            End If

            'Store the temp opt method & sub any one var methods for gross iterations
            TempOptMethod = OptimizationData.Method

            ' TempOptMethod keeps the user's choice before any substitution. At iterate level, too
            ' many design variables force method 4. For example, 12 DVs against the default limit
            ' of 10 in entry 13 replace any method up to ModifiedFeasibleDirections, and the form
            ' label is updated to match.
            If OptimizationData.OptimizeLevel = OptimizeLevelEnum.optlevIterate Then
                'If we are using mixed variables, then we can't use one of the one
                'variable methods, so we need to change the method.
                If NumDesignVariables > OptimizationData.DOTCtrlData(13).ParamVal And OptimizationData.Method <= OptMethodEnum.opMethodModifiedFeasibleDirections Then

                    OptimizationData.Method = 4
                    FORMIterate.LBL_OptMethod.Text = GetOptimizationMethodText(OptimizationData.Method, False)

                End If
            ElseIf OptimizationData.OptimizeLevel = OptimizeLevelEnum.optlevSingleRun Then
                ' A single run cannot use GA or any method ordered after it, so those fall back to
                ' GradeR.
                If OptimizationData.Method >= OptMethodEnum.opMethodGA Then
                    OptimizationData.Method = OptMethodEnum.opMethodGradeR
                    FORMIterate.LBL_OptMethod.Text = GetOptimizationMethodText(OptimizationData.Method, False)
                End If
            End If

            Method = OptimizationData.Method

            ' Maps four enum members to the numeric codes passed to the optimizer calls. Any other
            ' method keeps its enum value as its number.
            Select Case Method
                Case OptMethodEnum.opMethodFound
                    Method = 1
                Case OptMethodEnum.opMethodSCG
                    Method = 3
                Case OptMethodEnum.opMethodDavidonFletcherPowell
                    Method = 2
                Case OptMethodEnum.opMethodBroydonFletcherGoldfarbShanno
                    Method = 4
            End Select

            'The values if NLIWK, NLIWKM, NLWKMN, NLRWKD, IOUT are not used
            'in the prototype version of dot. These value are ignored.
            Dim MAXINT As Integer
            ' In the old path, successful sizing sets NRWK to the larger of NRWKD and NRWMX and
            ' then doubles both work sizes. For example, NRWKD 400 and NRWMX 600 give NRWK 1200.
            ' Any error falls back to 100000 real and 3000 integer words.
            Dim IERR As Integer
            Dim NRWKMN As Integer
            Dim NRWKD As Integer
            Dim NRWMX As Integer
            Dim NSTORE As Integer
            Dim NGMAX As Integer

            If UseOldVRDMethods = True Then

                MAXINT = 2000000000

                'Then test to see what size we need for the working arrays
                DOT510(NumDesignVariables, NumConstraints, Method, NRWK, NRWKMN, NRWKD, NRWMX, NRIWK, NSTORE, NGMAX, DesignVariableLowerBound(1), DesignVariableUpperBound(1), MAXINT, IERR)

                If IERR = 0 Then
                    NRWK = CommonNumbers.Maximum(NRWKD, NRWMX)
                    IPRM(15) = NSTORE
                    IPRM(6) = NGMAX
                    'Get this value for the expression if statements in the constraint file
                    'This is really for future use right now.
                    NRWK = NRWK * 2
                    NRIWK = NRIWK * 2
                Else
                    NRWK = 100000
                    NRIWK = 3000
                End If

            Else

                'Adjust DV and limit arrays
                ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, True, NumDesignVariables)
                ' The newer path passes base-0 copies of the bounds and then shifts them back, so
                ' the 1-based arrays used elsewhere keep their layout. The call must sit between
                ' the two shifts.
                ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, True, NumDesignVariables)

                'Then test to see what size we need
                DOTSTR(NumDesignVariables, NumConstraints, Method, NRWK, NRWKMN, NRWKD, NRWMX, NRIWK, NSTORE, NGMAX, DesignVariableLowerBound_Base0(0), DesignVariableUpperBound_Base0(0), MAXINT, IERR, 0)

                'Adjust DV and limit arrays back
                ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, False, NumDesignVariables)
                ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, False, NumDesignVariables)

                If IERR = 0 Then
                    NRWK = CommonNumbers.Maximum(NRWKD, NRWMX)
                    IPRM(6) = NGMAX
                    'Get this value for the expression if statements in the constraint file
                    'This is really for future use right now.
                Else
                    NRWK = 100000
                    NRIWK = 3000
                End If

            End If

            ' ReDim gives NRWK+1 and NRIWK+1 elements, with index 0 included.
            ReDim WK(NRWK)
            ReDim IWK(NRIWK)

            ' Copies typed entries into the parameter arrays. Integer entries are rounded through
            ' NearLong, real entries are copied as they are, and the other types are skipped. This
            ' must run before the adjustments below, which act on the copied values.
            For DOTControlVal = 1 To OptimizationData.NumDOTCtrlData
                With OptimizationData.DOTCtrlData(DOTControlVal)
                    Select Case .ParamType
                        Case OptCtrlTypeEnum.opctrliInt
                            IPRM(.ParamIndex) = CommonNumbers.NearLong(.ParamVal, True)
                        Case OptCtrlTypeEnum.opctrlrData
                            RPRM(.ParamIndex) = .ParamVal
                    End Select
                End With
            Next

            'Now for those values that need special variables
            If CommonNumbers.NearLong(OptimizationData.DOTCtrlData(20).ParamVal, True) = -1 Then
                ' With the default steps 0.001 and 0.0001, this gives RPRM(9)=0.00025 and
                ' RPRM(10)=0.00005.
                RPRM(9) /= 4 'To make the gradient method into Steepest Descent
                RPRM(10) /= 2
            End If

            'Added on 9/10/2009.  Used to override search method by making upper bound for GSC the same value as lower bound.
            If CommonNumbers.NearLong(OptimizationData.DOTCtrlData(21).ParamVal, True) <= 0 Then
                ' No integer table entry targets IPRM(2), so this is the only place in this file
                ' that sets it away from zero.
                IPRM(2) = -1

            End If



            'Initialize other global variable
            IPRINT = CInt(OptimizationData.DOTCtrlData(18).ParamVal)
            ' IPRINT is taken from entry 18, the formatted-debug flag. intParam bundles the
            ' counts, method, direction and work sizes for the later calls.
            MinMax = OptimizationData.MinMaxFlag
            FunctionCalls = 0

            intParam(1) = NumDesignVariables
            intParam(2) = NumConstraints
            intParam(3) = Method
            intParam(4) = MinMax
            intParam(5) = NRWK
            intParam(6) = NRIWK
            intParam(7) = IPRINT

            'Redirect DOT output
            If OptimizationData.Method <> OptMethodEnum.opMethodGA Then

                ' Any earlier output file is deleted before redirection, so each non-GA run starts
                ' a fresh file. GA runs only mark the file as not open.
                OptOutFileName = BuildFilePath(OptVRDFileName, 7, 0)

                If FileExists(OptOutFileName) Then
                    Kill(OptOutFileName)
                End If

                RedirectDOTOut(OptOutFileName)
                OptOutFileOpen = True
            Else
                OptOutFileOpen = False
            End If


            'Initialize DV and constraint arrays
            CurrentDiscreteDV = 0
            ' PenaltyPhase and the discrete-DV counter restart at zero for each setup.
            GAFailed = False

            PenaltyPhase = 0

            'If the method is constrained then
            If OptimizationData.Method = 4 Then

                'First, perform initialization
                intParam(7) = 0

                ' Initialization is called with intParam(7) forced to 0, and IPRINT is restored
                ' right after. Method may equal 4 here because of the substitution above.
                If UseOldVRDMethods = True Then
                    Call OPTIM(0, intParam(1), DesignVariableValue(1), DesignVariableLowerBound(1), DesignVariableUpperBound(1), ConstraintValue(1), RPRM(1), IPRM(1), WK(1), IWK(1), objective)
                End If

                intParam(7) = IPRINT

                'Allocate arrays used to perform gradient calculations
                If OptimizationData.OptimizeLevel = OptimizeLevelEnum.optlevSingleRun Then
                    ' A single run uses 0 for IPRM(16). Otherwise IPRM(16) comes from entry 14.
                    ' Gradient arrays are allocated only when constraints exist, and IC's upper
                    ' bound is clamped so it never goes below 0.
                    IPRM(16) = 0
                Else
                    IPRM(16) = CommonNumbers.NearLong(OptimizationData.DOTCtrlData(14).ParamVal, True)
                End If

                If NumConstraints > 0 Then
                    ReDim GSAV(NumConstraints)
                    Dim NGMAX2 As Integer
                    NGMAX2 = IPRM(20)
                    ReDim DF(NumDesignVariables - 1)
                    ReDim A(NumDesignVariables - 1)
                    ReDim IC(Math.Max(NGMAX2 - 1, 0))
                End If
            Else
                'Use only penalty method
                RPRM(14) = 0
                ' Zeroing these overrides the penalty multipliers that the copy loop placed in
                ' RPRM(14) and RPRM(15).
                RPRM(15) = 0
                IPRM(16) = 0
            End If

            ' Copies the absolute and relative objective convergence values from slots 3 and 4
            ' into slots 12 and 13.
            RPRM(12) = RPRM(3)
            RPRM(13) = RPRM(4)

            ' Array.Copy takes 20 elements from index 0 of each array. It runs last, so the
            ' snapshot holds the final adjusted settings.
            System.Array.Copy(IPRM, IPRMSaveContinuous, 20)
            System.Array.Copy(RPRM, RPRMSaveContinuous, 20)

        ElseIf OptimizationUse = OptimizationUseEnum.OptimizationUseGSC Then

            ' GSC setup always uses the penalty-only path and always minimizes. Constraint counts
            ' come from the goal-seek method rather than from SetupConstraints.
            GoalSeekMethod = CommonNumbers.NearLong(GSCData.DOTCtrlData(26).ParamVal, True)

            NumDesignVariables = 0
            NumDiscreteDesignVariables = 0
            NumConstraints = 0

            'First zero out control arrays
            Dim DOTArrayIndex As Int32
            ' These slots are cleared before the goal-seek method is checked, so an unknown method
            ' still leaves IPRM/RPRM zeroed when it exits below.
            For DOTArrayIndex = 1 To 20  ' This is limited by DOT
                RPRM(DOTArrayIndex) = 0.0#
                IPRM(DOTArrayIndex) = 0
            Next

            ContinuousObjective = 0.0#

            'Deallocate DV's between runs
            ClearBestObjective()

            ' The fallback sizes are set here only for the old path, and the sizing calls below
            ' replace them.
            If UseOldVRDMethods = True Then
                NRWK = 100000 ' This should never be used
                NRIWK = 3000 ' This should never be used
            End If

            ' Least squares uses a single constraint fixed at -1. Relaxed goal strings use two
            ' constraints per applied goal, so 3 goals give 6, and UpdateGSCBetaMethodConstraints
            ' fills them. Any other method exits before design variables are set up.
            Select Case GoalSeekMethod

                Case GoalSeekMethodEnum.GoalSeekMethodLeastSquares
                    NumConstraints = 1
                    ReDim ConstraintValue(1)
                    ConstraintValue(1) = -1

                Case GoalSeekMethodEnum.GoalSeekMethodRelaxedGoalStrings
                    NumConstraints = 2 * GSCManager.NumAppliedGoals(False)
                    ReDim ConstraintValue(NumConstraints)
                    Call UpdateGSCBetaMethodConstraints(True)

                Case Else
                    Exit Sub

            End Select

            ' Only design variables are set up here, because the constraint arrays were sized
            ' above.
            Call SetupDesignVariables()

            'If not design variables then there is nothing to do
            If NumDesignVariables = 0 Then
                Exit Sub
            End If

            ' The method number is taken straight from entry 25, with no enum mapping. Its default
            ' is 1.
            Method = CommonNumbers.NearLong(GSCData.DOTCtrlData(25).ParamVal, True)

            If UseOldVRDMethods = True Then

                'The values if NLIWK, NLIWKM, NLWKMN, NLRWKD, IOUT are not used
                'in the prototype version of dot. These value are ignored.
                Dim MAXINT As Integer
                ' The old sizing path is the same as in the optimize branch, including the
                ' doubling and the 100000/3000 fallback.
                Dim IERR As Integer
                Dim NRWKMN As Integer
                Dim NRWKD As Integer
                Dim NRWMX As Integer
                Dim NSTORE As Integer
                Dim NGMAX As Integer

                MAXINT = 2000000000

                'Then test to see what size we need for the working arrays
                DOT510(NumDesignVariables, NumConstraints, Method, NRWK, NRWKMN, NRWKD, NRWMX, NRIWK, NSTORE, NGMAX, DesignVariableLowerBound(1), DesignVariableUpperBound(1), MAXINT, IERR)

                If IERR = 0 Then
                    NRWK = CommonNumbers.Maximum(NRWKD, NRWMX)
                    IPRM(15) = NSTORE
                    IPRM(6) = NGMAX

                    'Get this value for the expression if statements in the constraint file
                    'This is really for future use right now.
                    NRWK = NRWK * 2
                    NRIWK = NRIWK * 2
                Else
                    NRWK = 100000
                    NRIWK = 3000
                End If
            Else
                Dim MAXINT As Integer
                Dim IERR As Integer
                Dim NRWKMN As Integer
                Dim NRWKD As Integer
                Dim NRWMX As Integer
                Dim NSTORE As Integer
                Dim NGMAX As Integer

                'Then test to see what size we need
                DOTSTR(NumDesignVariables, NumConstraints, Method, NRWK, NRWKMN, NRWKD, NRWMX, NRIWK, NSTORE, NGMAX, DesignVariableLowerBound(1), DesignVariableUpperBound(1), MAXINT, IERR, 0)

                ' Unlike the optimize branch, this path passes the 1-based bounds directly, with
                ' no base shift.
                If IERR = 0 Then
                    NRWK = CommonNumbers.Maximum(NRWKD, NRWMX)
                    IPRM(6) = NGMAX
                Else
                    NRWK = 100000
                    NRIWK = 3000
                End If
            End If


            ReDim WK(NRWK)
            ReDim IWK(NRIWK)

            For DOTControlVal = 1 To GSCData.NumDOTCtrlData
                With GSCData.DOTCtrlData(DOTControlVal)
                    Select Case .ParamType
                        Case OptCtrlTypeEnum.opctrliInt
                            IPRM(.ParamIndex) = CommonNumbers.NearLong(.ParamVal, True)
                        Case OptCtrlTypeEnum.opctrlrData
                            RPRM(.ParamIndex) = .ParamVal
                    End Select
                End With
            Next

            'Now for those values that need special variables
            If CommonNumbers.NearLong(GSCData.DOTCtrlData(20).ParamVal, True) = -1 Then
                ' This adjustment runs after the GSC copy loop. With IsGSC defaults, entry 20 is
                ' -1, so it applies by default.
                RPRM(9) /= 4 'To make the gradient method into Steepest Descent
                RPRM(10) /= 2
            End If

            'Added on 9/10/2009.  Used to override search method by making upper bound for GSC the same value as lower bound.
            If CommonNumbers.NearLong(GSCData.DOTCtrlData(21).ParamVal, True) <= 0 Then
                ' As in the optimize branch, IPRM(2) is set only here.
                IPRM(2) = -1
            End If


            'Initialize other global variable
            IPRINT = CInt(GSCData.DOTCtrlData(18).ParamVal)
            ' Goal seeking always minimizes, whatever MinMaxFlag holds.
            MinMax = MinMaxEnum.optMinimize
            FunctionCalls = 0

            intParam(1) = NumDesignVariables
            intParam(2) = NumConstraints
            intParam(3) = Method
            intParam(4) = MinMax
            intParam(5) = NRWK
            intParam(6) = NRIWK
            intParam(7) = IPRINT

            'Redirect DOT output

            OptOutFileName = BuildFilePath(OptVRDFileName, 7, 0)

            ' The output file is deleted only at time step 0, so later steps keep the existing
            ' file. If the delete fails, SolverError is set and the sub exits before output is
            ' redirected or the parameters are saved.
            If FileExists(OptOutFileName) And CurrentTimeStep = 0 Then
                Try
                    Kill(OptOutFileName)
                Catch ex As Exception
                    SolverError = SolverErrorEnum.OPTIMIZATION_SETUP_ERROR
                    Exit Sub
                End Try
            End If

            RedirectDOTOut(OptOutFileName)
            OptOutFileOpen = True

            'Initialize DV and constraint arrays

            'Use only penalty method
            RPRM(14) = 0
            ' Penalty-only settings are forced for GSC, which overrides the copied penalty
            ' multipliers.
            RPRM(15) = 0
            IPRM(16) = 0

            RPRM(12) = RPRM(3)
            RPRM(13) = RPRM(4)

            System.Array.Copy(IPRM, IPRMSaveContinuous, 20)
            System.Array.Copy(RPRM, RPRMSaveContinuous, 20)


            ' The starting objective is the least-squares target from entry 17 of OptimizationData
            ' (default 1000) or the current GSCBeta value. Any other method leaves objective
            ' unchanged.
            Select Case GoalSeekMethod
                Case GoalSeekMethodEnum.GoalSeekMethodLeastSquares
                    objective = OptimizationData.DOTCtrlData(17).ParamVal

                Case GoalSeekMethodEnum.GoalSeekMethodRelaxedGoalStrings
                    objective = GSCBeta

            End Select

        End If

    End Sub

End Module
