' Stores the input and solver-side settings of a check valve junction and writes a summary of them
' into the edit grid. The settings cover the loss model (constant Cv, K or Kv, or a variable
' curve), the base and restricted areas, the closure and re-open criteria, the disk and inertia
' data, and the sizing and cost flags. FillJctTypeGrid reads these fields to build the "Valve
' Model", "Optional" and "Sizing" or "Cost" sections in that order. Property setters keep derived
' solver values in step with user input: RestrictedAreaSqFt, IDSolver, the base area through
' CalcBaseArea, and the loss factor through UpdateLossFactor. Indexed lists such as constraints
' and MD parameters are 1-based and guarded by their counts.
Option Explicit On
Partial Friend Class CJctCheckValve

    ' How a loss curve is evaluated.
    Private Enum ValveLossCalcTypeENum
        ''' <summary>
        ''' Selects how CurveFitType is read in the grid; -2 is also handled as an orifice form,
        ''' although it is not listed here.
        ''' </summary>
        ctOrificeCurveFit = 0
        ctXYInterpolatedCurveFit = 1
    End Enum

    ' Special conditions (SpecialCondition).
    Private Enum otJCTSpecialConditionEnum
        ''' <summary>
        ''' Compared against Parent.SpecialCondition to choose the "Special Condition" text in the
        ''' grid.
        ''' </summary>
        otSetSteady = 0
        otFailClosed = 1
        otFailOpenFromInput = 2
    End Enum

    ' Loss models of the check valve (LossType): Cv 0, K 1, Kv 7.
    Private Enum otCheckValveLossTypeEnum
        ''' <summary>
        ''' The numbers, not the declaration order, are what LossType is compared with, so Kv is 7
        ''' while K is 1; changing a value would change how existing LossType numbers are read.
        ''' </summary>
        otConstLossType = 0
        otKvLossType = 7
        otKLossType = 1
        otVariableCvLossType = 2
        otVariableKvLossType = 3
    End Enum

    ' Base area choices, as GlobalMod.BaseAreaTypeEnum.
    Private Enum valveAreaType
        ''' <summary>
        ''' Each member takes its number from BaseAreaTypeEnum so that mvarBaseAreaType can be
        ''' matched directly in the grid's Select Case.
        ''' </summary>
        valveAreaType = BaseAreaTypeEnum.baseareaUserArea
        valveDiamType = BaseAreaTypeEnum.baseareaUserDiameter
        valveUpstreamPipe = BaseAreaTypeEnum.baseareaUpstream
        valveDownstremPipe = BaseAreaTypeEnum.baseareaDownstream
        valveUpstreamPipeReduced = BaseAreaTypeEnum.baseareaUpstreamReduced
        valveDownStreamPipeReduced = BaseAreaTypeEnum.baseareaDownstreamReduced
    End Enum

    Public ValveType As Integer
    Private mvarLossType As Integer
    Public PressureType As Integer
    Public PressureUnits As String
    Public FlowType As Integer
    Public FlowUnits As String
    ''' <summary>
    ''' Holds a user-facing upper X bound for displaying curve data.
    ''' </summary>
    Public MaxGraphX As Single 'maximum X value used to display data, either flow, head ...
    Public CurveFitType As Integer
    Public NumCurveFitConsts As Integer
    ''' <summary>
    ''' Read through CurveFitConstant from index 0 up to NumCurveFitConsts - 1 when the constants
    ''' are joined for display.
    ''' </summary>
    Private mvarCurveFitConstant() As Single
    Public ValveState As Integer
    Private mvarRestrictedArea As Single
    Private mvarRestrictedAreaUnits As String
    Public DeltaPressureType As Integer
    Public DeltaPressure As Single
    Public DeltaPressureUnits As String
    Public CloseVelocity As Single
    Public CloseVelocityUnits As String
    ''' <summary>
    ''' Compared as a number rather than as a Boolean, so any nonzero value is not guaranteed to
    ''' mean the same thing.
    ''' </summary>
    Public AllowOpenInTransient As Integer 'has integer value, not True/False
    Private mvarUserLossValue As Single
    Private mvarBaseAreaType As Integer
    Private mvarBaseAreaValue As Single
    Private mvarBaseAreaUnits As String
    ''' <summary>
    ''' Its NumDataPoints decides whether the grid reports that losses change with diameter.
    ''' </summary>
    Private mvarLossMultipliers As CRawDataSet
    Private mvarValveLossVsTheta As CRawDataSet
    Public ValveCvVsTheta As CRawDataSet

    Public JctCostDBDesc As String
    Public RefDensityType As refdensityEnum
    Public RefDensityUserValue As Single
    Public RefDensityUserUnits As String
    Public FD As Single
    Public FL As Single
    Private mvarID As Single
    Private mvarIDUnits As String
    ''' <summary>
    ''' Holds an integer flag, not a Boolean.
    ''' </summary>
    Public PctDependentValues As Integer
    Private mvarTransientSpecialCondition As Integer
    Public AbsoluteTime As Integer 'for open or close time
    Private mvarNumMDParameters As Integer
    ''' <summary>
    ''' 1-based, valid from 1 to mvarNumMDParameters, as MDParam checks.
    ''' </summary>
    Private mvarMDParameters() As Integer
    Private mvarMDStore As CDynArray
    Public PrCrack As Single
    ''' <summary>
    ''' Changed only through BaseAreaSqFt, whose setter refreshes the loss factor.
    ''' </summary>
    Private mvarBaseAreaSqFt As Single
    ''' <summary>
    ''' Reset to the user loss value whenever LossValueUser is set, and returned by LossValue for
    ''' the solver diameter cases.
    ''' </summary>
    Private mvarSolverLossValue As Single
    Public RestrictedAreaSqFt As Single
    Public XtSolver As Single
    Public XtpSolver As Single
    Public IDSolver As Single
    Private ZetaSum As Single
    Public FP As Single
    Public FR As Single
    Public ReV As Single 'Valve Reynolds Number
    Public JctHasPipeValues As Boolean
    Public JctHasRestrictedArea As Boolean
    Public JctHasConstraints As Boolean
    Public JctHasEvents As Boolean
    Public JctHasCostData As Boolean
    Public JctSupportsSpecialCondition As Boolean
    Public JctSupportsTransientData As Boolean
    Public JctSupportsTransientDataInOutfile As Boolean
    Public JctSupportsReferencePressure As Boolean
    Public JctDirectionalType As Boolean
    Public NumTransientDataTypes As Integer
    Public NumTransientOutput As Integer 'number of variables output to Outfile
    Public JctTypeName As String
    Public JctTypeVerNum As Integer
    Public ParentJctIndex As Integer
    Public NumJctTypePipes As Integer
    Private mvarMaxNumPipes As Integer
    Public NumJctTypePopUpLines As Integer
    Private mvarStoredLossValueUser As Single
    Private mvarStoredRestrictedArea As Single
    Private lossMultDiamUnitFactor As Single
    Private mvarLossMultiplierValue As Single
    Private mvarCdAMultiplierValue As Single
    Private mvarFLMultiplierValue As Single
    Private mvarIDMultiplierValue As Single
    Private mvarOptimizeFlag As Integer
    Private mvarNumConstraints As Integer
    ''' <summary>
    ''' 1-based; index 1 is shown next to the count when exactly one constraint exists.
    ''' </summary>
    Private mvarConstraintName() As String

    Public LossAreaUnits As String
    Private LoadFlag As Boolean
    Public LossAreaMultiplier As Single

    Public SteadyCV As Single
    Public SteadyK As Single
    Public SteadyKv As Single
    Public TransientExistsOpening As Boolean
    Public TransientExistsClosing As Boolean
    Public TransientExists As Boolean

    Public DeltaPressureSolver As Single
    Public CloseFlowrateSolver As Single
    Public LastCv As Single
    Public LastKv As Single

    Public StartIndex As Integer
    Public TransientState As Integer
    Public TransientStartTime As Single
    Public OutputVolFlowAcc As Single
    Public OutputMassFlowAcc As Single

    Private mvarNumPropDefs As Integer
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Integer

    Public ResetCheckValve As Boolean
    Public ValveInertiaModel As checkvalveInertiaType
    Public DiskWeightLbf As Single
    Public DiskWeightUser As Single
    Public DiskWeightUserUnits As String
    Public DiskAreaFt2 As Single
    Public DiskAreaUser As Single
    Public DiskAreaUserUnits As String
    Public LengthToCGFt As Single
    Public LengthToCGUser As Single
    Public LengthToCGUserUnits As String
    Public SpringConstant As Single
    Public SpringConstantUser As Single
    Public SpringConstantUserUnitsInteger As checkvalveSpringConstantUnits
    Public SpringConstantUserUnits As String
    Public ValveClosedTorque As Single
    Public ValveClosedTorqueUser As Single
    Public ValveClosedTorqueUserUnitsInteger As checkvalveTorqueUnits
    Public ValveClosedTorqueUserUnits As String
    Public ThetaS As Single 'start opening value
    Public ThetaMin As Single 'final open position
    Public ThetaMax As Single 'final closed position
    Public ValveOrientationAngle As Single
    Public ValveOrientationType As checkvalveOrientation
    Public DiskInertia As Single
    Public DiskInertiaUser As Single 'user units
    Public DiskInertiaUserUnits As String
    Public SwingCheckValveClosedOnTorque As Boolean 'User Input flag indicating that a swing check valve starts closing when the user supplied pipe velocity decelerates past a certain value
                'SwingCheckValveClosedOnTorque = True indicates that the valve is closed in the steady state globally
                'SwingCheckValveClosedOnTorque = False indicates that the swing check valve can oscillate between const vel and laminar flow
    Public SteadyTheta As Single 'Start Theta at beginning of the Transient Calc (Set each time a special condition is applied)
    Public PrevTheta As Single
    Public OldTheta As Single
    ' Dynamic performance model of the valve (DynamicPerformanceType): 0 none, otherwise the index
    ' chosen in the valve window's list.
    Public Enum CheckValveDynamicPerformanceType
        none = 0
    End Enum
    Public DynamicPerformanceType As Integer
    Public DiaForDecel As Single
    Public SteadyVelForDecel As Single
    Public FinalVelForDecel As Single
    Public DecelStartTime As Single
    Public DecelStopTime As Single
    ''' <summary>
    ''' Declared next to Deceleration with a different spelling; the two are separate fields and
    ''' hold separate values.
    ''' </summary>
    Public Decleration As Single
    Public DecelStarted As Boolean 'Flag indicating that the rapid deceleration has conditions that allow the event to occur
    Public Deceleration As Single 'Current Valve Deceleration (ft/s/s)
    Public MaxClosingVelocity As Single 'keep track of maximum closing velocity

    ''' <summary>
    ''' Builds the check valve part of the general edit grid. It rewrites old elevation rows and
    ''' adds the loss model rows, which depend on LossType and CurveFitType. It then adds closure,
    ''' re-open, multiplier, base area and CdA rows, the common junction rows from Parent, the
    ''' special condition, and a sizing or cost section. Unset or unrecognised values are shown as
    ''' "Unspecified" or skipped. In EXE_Mode, On Error Resume Next lets a failing row be skipped so
    ''' the rest of the grid is still filled.
    ''' </summary>
    Public Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CJctCommon) As Object

        Dim stLossName As String 'Holds concatenated loss name string if required
        Dim Index As Integer
        Dim SectionAdded As Boolean
        Dim RowAdded As Boolean
        Dim TmpSepString As String
        Dim SepString As String
        Dim DefMsg As String

        If EXE_Mode Then On Error Resume Next

        ' The constants list separator must differ from the decimal symbol. With "." the list
        ' reads "1.5,2.5"; with "," it switches to a colon and reads "1,5:2,5".
        SepString = DecimalSymbol
        If SepString <> GetSepTypeCharacter(sepTypeEnum.SepTypeComma) Then
            TmpSepString = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)
        Else
            'Separate values in GE Grid with a colon
            TmpSepString = GetSepTypeCharacter(sepTypeEnum.septypeColon)
        End If
        DefMsg = "Unspecified"

        With GEGrid
            'Deal with old and new way of getting elevation data, for example,
            '                old:  Inlet Elevation, Outlet Elevation
            '                new:  Elevation
            For Index = (.Rows - 1) To 0 Step -1
                If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, Index, 3) = "Inlet Elevation" Then
                    .TextMatrix(Index, 3) = "Elevation"
                ElseIf .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, Index, 3) = "Outlet Elevation" Then
                    .RemoveItem(Index)
                End If
            Next Index
        End With

        SectionAdded = AddGEGridSection(GEGrid, "Valve Model", 0, 0)
        Select Case LossType
            Case otCheckValveLossTypeEnum.otConstLossType
                ' A negative user loss value adds no row for the constant models.
                If mvarUserLossValue >= 0 Then
                    RowAdded = AddGEGridRow(GEGrid, "Constant Loss Type", "Cv = " & ToSTR(mvarUserLossValue), 0, 102, "")
                End If
            Case otCheckValveLossTypeEnum.otKvLossType
                If mvarUserLossValue >= 0 Then
                    RowAdded = AddGEGridRow(GEGrid, "Constant Loss Type", "Kv = " & ToSTR(mvarUserLossValue), 0, 102, "")
                End If
            Case otCheckValveLossTypeEnum.otKLossType
                If mvarUserLossValue >= 0 Then
                    RowAdded = AddGEGridRow(GEGrid, "Constant Loss Type", "K = " & ToSTR(mvarUserLossValue), 0, 102, "")
                End If
            Case otCheckValveLossTypeEnum.otVariableCvLossType, otCheckValveLossTypeEnum.otVariableKvLossType
                ' Both variable models share one descriptive string built from the pressure and
                ' flow types and their units.
                stLossName = GEGridCommonString(LossType, PressureType, FlowType, PressureUnits, FlowUnits, False)
                RowAdded = AddGEGridRow(GEGrid, "Variable Loss Type", stLossName, 0, 102, "")
                If CurveFitType = ValveLossCalcTypeENum.ctOrificeCurveFit Or CurveFitType = -2 Then 'CurveFit = Orifice or Abs(Orifice)
                    If NumCurveFitConsts = 0 Then
                        RowAdded = AddGEGridRow(GEGrid, "Constants", DefMsg, 0, 105, "")
                    Else
                        ' Seeds the string with constant 0 and then appends each later constant
                        ' with the separator. Three constants give "c0,c1,c2"; zero constants take
                        ' the "Unspecified" branch above.
                        stLossName = ToSTR(CurveFitConstant(0))
                        For Index = 1 To (NumCurveFitConsts - 1)
                            stLossName = stLossName & TmpSepString & ToSTR(CurveFitConstant(Index))
                        Next Index
                        RowAdded = AddGEGridRow(GEGrid, "Constants", stLossName, 0, 105, "")
                    End If
                ElseIf CurveFitType = ValveLossCalcTypeENum.ctXYInterpolatedCurveFit Then
                    RowAdded = AddGEGridRow(GEGrid, "Values", "X-Y Interpolated", 0, 105, "")
                End If

                ' The reference density row is added only for the variable loss models; the
                ' constant models never show it.
                Select Case RefDensityType
                    Case refdensityEnum.NoCorrection
                        RowAdded = AddGEGridRow(GEGrid, "Reference Density", "No Correction", 0, 121, "")
                    Case refdensityEnum.WaterAtSTP
                        RowAdded = AddGEGridRow(GEGrid, "Reference Density", "Water @STP", 0, 121, "")
                    Case refdensityEnum.UserSpecified
                        RowAdded = AddGEGridRow(GEGrid, "Reference Density", "User Specified (" & RefDensityUserValue.ToString & " " & RefDensityUserUnits & ")", 0, 121, "")
                End Select
        End Select

        ' Closure velocity needs both recognised units and a nonzero value. Delta pressure below
        ' needs only units, so a zero re-open pressure is still shown as "0".
        If UnitsExist(CloseVelocityUnits) And CloseVelocity <> 0 Then
            RowAdded = AddGEGridRow(GEGrid, "Closure Velocity", ToSTR(CloseVelocity) & " " & CloseVelocityUnits, 0, 120, "")
        Else
            RowAdded = AddGEGridRow(GEGrid, "Closure Velocity", DefMsg, 0, 120, "")
        End If
        If UnitsExist(DeltaPressureUnits) Then
            RowAdded = AddGEGridRow(GEGrid, "Delta Pressure to Re-open", ToSTR(DeltaPressure) & " " & DeltaPressureUnits, 0, 112, "")
        Else
            RowAdded = AddGEGridRow(GEGrid, "Delta Pressure to Re-open", DefMsg, 0, 112, "")
        End If
        If mvarLossMultipliers.NumDataPoints > 0 Then
            RowAdded = AddGEGridRow(GEGrid, "Loss Multipliers", "Losses Change with Diameter", 0, 109, "")
        End If

        ' A base area type outside the six listed values adds no base area row.
        Select Case mvarBaseAreaType
            Case valveAreaType.valveAreaType
                RowAdded = AddGEGridRow(GEGrid, "Base Area", ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits, 0, 107, "")
            Case valveAreaType.valveDiamType
                RowAdded = AddGEGridRow(GEGrid, "Base Diameter", ToSTR(mvarBaseAreaValue) & " " & mvarBaseAreaUnits, 0, 107, "")
            Case valveAreaType.valveUpstreamPipe
                RowAdded = AddGEGridRow(GEGrid, "Base Area", "Upstream Pipe Area", 0, 107, "")
            Case valveAreaType.valveDownstremPipe
                RowAdded = AddGEGridRow(GEGrid, "Base Area", "Downstream Pipe Area", 0, 107, "")
            Case valveAreaType.valveUpstreamPipeReduced
                RowAdded = AddGEGridRow(GEGrid, "Base Area", "Upstream Pipe Area Reduced", 0, 107, "")
            Case valveAreaType.valveDownStreamPipeReduced
                RowAdded = AddGEGridRow(GEGrid, "Base Area", "Downstream Pipe Area Reduced", 0, 107, "")
        End Select
        If UnitsExist(RestrictedAreaUnits) Then
            RowAdded = AddGEGridRow(GEGrid, "CdA", ToSTR(RestrictedArea) & " " & RestrictedAreaUnits, 0, 106, "")
        Else
            RowAdded = AddGEGridRow(GEGrid, "CdA", DefMsg, 0, 106, "")
        End If
        SectionAdded = AddGEGridSection(GEGrid, "Optional", 0, 0)
        'Called for all junction types
        Call Parent.FillEditGridJctCommon(GEGrid, Parent, False)
        Select Case Parent.SpecialCondition
            Case otJCTSpecialConditionEnum.otSetSteady
                RowAdded = AddGEGridRow(GEGrid, "Special Condition", "None", 0, 101, "")
            Case otJCTSpecialConditionEnum.otFailClosed
                RowAdded = AddGEGridRow(GEGrid, "Special Condition", "Failed Closed", 0, 101, "")
            Case otJCTSpecialConditionEnum.otFailOpenFromInput
                RowAdded = AddGEGridRow(GEGrid, "Special Condition", "Failed Open", 0, 101, "")
        End Select

        If IsAutomatedSizingUsedAny() Then
            SectionAdded = AddGEGridSection(GEGrid, "Sizing", 0, 0)
            ' Flag 4 and any unlisted value both show "None". Flag 3 means cost is used in sizing,
            ' flag 2 means cost report only, and flag 5 means automated size.
            Select Case mvarOptimizeFlag
                Case 4
                    RowAdded = AddGEGridRow(GEGrid, "Sizing Level", "None", 0, 108, "")
                Case 2, 3
                    If mvarOptimizeFlag = 3 Then
                        RowAdded = AddGEGridRow(GEGrid, "Sizing Level", "Cost Used in Sizing", 0, 108, "")
                    Else
                        RowAdded = AddGEGridRow(GEGrid, "Sizing Level", "Cost Report Only", 0, 108, "")
                    End If
                Case 5
                    RowAdded = AddGEGridRow(GEGrid, "Sizing Level", "Automated Size", 0, 108, "")
                Case Else
                    RowAdded = AddGEGridRow(GEGrid, "Sizing Level", "None", 0, 108, "")
            End Select

            ' The combo text is stored in geJctConstraintsComboText and passed with the constraint
            ' row so the cell offers that list.
            geJctConstraintsComboText = GetGEJctGridComboListText(0)
            ' With exactly one constraint, its name from 1-based slot 1 is appended, giving for
            ' example "1 (name)".
            If NumConstraints = 1 Then
                RowAdded = AddGEGridRow(GEGrid, "# Constraints", ToSTR(mvarNumConstraints) & " (" & mvarConstraintName(1) & ")", 4, 110, geJctConstraintsComboText)
            Else
                RowAdded = AddGEGridRow(GEGrid, "# Constraints", ToSTR(mvarNumConstraints), 4, 110, geJctConstraintsComboText)
            End If
        ElseIf ShowFullCostInfo() Then
            SectionAdded = AddGEGridSection(GEGrid, "Cost", 0, 0)
            Select Case mvarOptimizeFlag
                Case 2
                    RowAdded = AddGEGridRow(GEGrid, "Cost Report", "Included", 0, 108, "")
                Case Else
                    RowAdded = AddGEGridRow(GEGrid, "Cost Report", "Not Included", 0, 108, "")
            End Select
        End If

    End Function

    ''' <summary>
    ''' Setting the value or the units recomputes RestrictedAreaSqFt, so the two may be set in
    ''' either order. If the units are not recognised, RestrictedAreaSqFt keeps its earlier value.
    ''' </summary>
    Public Property RestrictedArea() As Single
        Get
            RestrictedArea = mvarRestrictedArea
        End Get
        Set(ByVal Value As Single)
            mvarRestrictedArea = Value
            If UnitsExist(mvarRestrictedAreaUnits) Then
                RestrictedAreaSqFt = mvarRestrictedArea * Convert_To_Feet_Squared(mvarRestrictedAreaUnits)
            End If
        End Set
    End Property

    Public Property RestrictedAreaUnits() As String
        Get
            RestrictedAreaUnits = mvarRestrictedAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarRestrictedAreaUnits = Value
            If UnitsExist(mvarRestrictedAreaUnits) Then
                RestrictedAreaSqFt = mvarRestrictedArea * Convert_To_Feet_Squared(mvarRestrictedAreaUnits)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mirrors the new value onto JctObj(ParentJctIndex) when a parent index above zero is set;
    ''' otherwise only the local copy changes.
    ''' </summary>
    Public Property TransientSpecialCondition() As Integer
        Get
            TransientSpecialCondition = mvarTransientSpecialCondition
        End Get
        Set(ByVal Value As Integer)
            mvarTransientSpecialCondition = Value
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
            End If
        End Set
    End Property

    ''' <summary>
    ''' IDSolver is recomputed only here, from the current mvarID, so ID should be set before
    ''' IDUnits. Recognised units also refresh the loss factor. Unrecognised units set IDSolver to 0
    ''' and leave the loss factor untouched.
    ''' </summary>
    Public Property IDUnits() As String
        Get
            IDUnits = mvarIDUnits
        End Get
        Set(ByVal Value As String)
            mvarIDUnits = Value
            If UnitsExist(mvarIDUnits) Then
                IDSolver = mvarID * Convert_To_Feet(IDUnits)
                Call UpdateLossFactor(diaChangeEnum.diaInput)
            Else
                IDSolver = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stores the raw diameter only; IDSolver and the loss factor are not updated until IDUnits is
    ''' set.
    ''' </summary>
    Public Property ID() As Single
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Single)
            mvarID = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as integers: CInt(True) is -1 and False is 0. Reading back uses CBool, so any nonzero
    ''' stored value returns True.
    ''' </summary>
    Default Public Property RepeatTransient(ByVal Index As Integer) As Boolean
        Get
            RepeatTransient = CBool(mvarRepeatTransient(Index))
        End Get
        Set(ByVal Value As Boolean)
            mvarRepeatTransient(Index) = CInt(Value)
        End Set
    End Property

    Public ReadOnly Property NumConstraints() As Integer
        Get
            NumConstraints = mvarNumConstraints
        End Get
    End Property

    ''' <summary>
    ''' 1-based; an index of 0 or less, or one above the count, returns an empty string instead of
    ''' failing.
    ''' </summary>
    Public ReadOnly Property ConstraintName(ByVal Index As Integer) As String
        Get
            If EXE_Mode Then On Error Resume Next
            If Index <= 0 Or Index > mvarNumConstraints Then
                ConstraintName = ""
            Else
                ConstraintName = mvarConstraintName(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' The loss factor is refreshed only when the value actually changes, so assigning the same
    ''' area again does no recalculation.
    ''' </summary>
    Public Property BaseAreaSqFt() As Single
        Get
            BaseAreaSqFt = mvarBaseAreaSqFt
        End Get
        Set(ByVal Value As Single)
            If mvarBaseAreaSqFt <> Value Then
                mvarBaseAreaSqFt = Value
                Call UpdateLossFactor(diaChangeEnum.diaInput)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the stored multiplier only while automated sizing is used and the multiplier is
    ''' positive. A stored 0 or a negative value, or sizing not in use, gives 1.
    ''' </summary>
    Public ReadOnly Property LossMultiplierValue() As Single
        Get
            If IsAutomatedSizingUsedAny() Then
                If mvarLossMultiplierValue > 0 Then
                    LossMultiplierValue = mvarLossMultiplierValue
                Else
                    LossMultiplierValue = 1
                End If
            Else
                LossMultiplierValue = 1
            End If
        End Get
    End Property

    ''' <summary>
    ''' The input and input-reduced cases return the user value; the solver cases return the solver
    ''' value. Any other diaChangeType assigns nothing, so the property returns 0.
    ''' </summary>
    Public ReadOnly Property LossValue(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    LossValue = mvarUserLossValue
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    LossValue = mvarSolverLossValue
            End Select
        End Get
    End Property

    Public Property LossValueUser() As Single
        Get
            LossValueUser = mvarUserLossValue
        End Get
        Set(ByVal Value As Single)
            ' Copies the new user value into the solver value, discarding any solver-side value
            ' set before.
            mvarUserLossValue = Value
            mvarSolverLossValue = mvarUserLossValue
        End Set
    End Property

    Public Property LossType() As Integer
        Get
            LossType = mvarLossType
        End Get
        Set(ByVal Value As Integer)
            mvarLossType = Value
        End Set
    End Property

    Public Property LossMultipliers() As CRawDataSet
        Get
            LossMultipliers = mvarLossMultipliers
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarLossMultipliers = Value
            ' Runs each time the data set is replaced, so code that edits the existing set in
            ' place does not pass through this call.
            SetLossMultDiamUnitFactor()
        End Set
    End Property

    ''' <summary>
    ''' Each of the three base area setters calls CalcBaseArea. When type, value and units are all
    ''' changed, the earlier calls work with a mix of old and new inputs, and only the last one uses
    ''' the complete set.
    ''' </summary>
    Public Property BaseAreaType() As Integer
        Get
            BaseAreaType = mvarBaseAreaType
        End Get
        Set(ByVal Value As Integer)
            mvarBaseAreaType = Value
            CalcBaseArea()
        End Set
    End Property

    Public Property BaseAreaValue() As Single
        Get
            BaseAreaValue = mvarBaseAreaValue
        End Get
        Set(ByVal Value As Single)
            mvarBaseAreaValue = Value
            CalcBaseArea()
        End Set
    End Property

    Public Property BaseAreaUnits() As String
        Get
            BaseAreaUnits = mvarBaseAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarBaseAreaUnits = Value
            CalcBaseArea()
        End Set
    End Property

    Public ReadOnly Property NumMDParams() As Integer
        Get
            NumMDParams = mvarNumMDParameters
        End Get
    End Property

    ''' <summary>
    ''' 1-based; an index outside 1 to mvarNumMDParameters leaves the result at 0.
    ''' </summary>
    Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            If Index > 0 And Index <= mvarNumMDParameters Then
                MDParam = mvarMDParameters(Index)
            End If
        End Get
    End Property

End Class
