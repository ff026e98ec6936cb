' Holds the check valve junction's accessors, solver setup, goal seek transfers, grid copy,
' constraint list and parameter change routines. SetupInitialSolverData turns user inputs into
' solver values before a run: it writes a reference density onto the parent junction
' (JctObj(ParentJctIndex)), converts the closing delta pressure and loads the solver loss value.
' CopyJctTypeDataFromGrid copies property groups from another junction's check valve, one group
' per checked grid row, with LoadFlag held on during the copy. Constraint names live in a 1-based
' array whose used length is mvarNumConstraints, kept in step by AddConstraint and
' RemoveConstraint. When EXE_Mode is set, most routines skip runtime errors instead of raising
' them.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CJctCheckValve

    ' Sizing and cost levels of OptimizeFlag (GlobalMod.optlevelEnum).
    Private Enum enumOptLevel
        ''' <summary>
        ''' optLevelNotSupported marks a junction whose flag ChangeJctSpecificParams refuses to
        ''' change; the other three are the only levels it accepts as a new value.
        ''' </summary>
        optLevelNotSupported = optlevelEnum.optlevelJctNA
        optSys_Energy_Level = optlevelEnum.optlevelCostInObjective
        optNone = optlevelEnum.optlevelNone
        optJntDir_Only = optlevelEnum.optlevelCostReportOnly
    End Enum

    ' Loss models of the check valve (LossType), numbered as its window stores them.
    Private Enum checkvalvelossEnum
        ''' <summary>
        ''' Curve is the only model for which CopyJctTypeDataFromGrid keeps a reference density; Cv,
        ''' Kv and K are the models named in the transient mismatch messages and the only ones whose
        ''' loss value ChangeJctSpecificParams may edit.
        ''' </summary>
        checkvalvelossCurve = 3
        checkvalvelossCv = 0
        checkvalvelossKv = 7
        checkvalvelossK = 1
    End Enum

	'==========================
	'common junction data
	'==========================

	'curve fit and loss type data

    '=========================================================
    'non-saved runtime Flags for transient
    '=========================================================

	'solver variables

    'inertia terms


    Public Property CurveFitConstant(ByVal Index As Integer) As Single
        Get
            ' An out-of-range Index is ignored, so the getter returns 0, the Single default. Valid
            ' indexes run from 0 to NumCurveFitConsts - 1, so with 4 constants Index 4 reads 0.
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index < NumCurveFitConsts Then
                CurveFitConstant = mvarCurveFitConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            ' Writes past NumCurveFitConsts are dropped rather than growing the array, so
            ' NumCurveFitConsts must be set before the constants.
            If Index >= 0 And Index < NumCurveFitConsts Then
                mvarCurveFitConstant(Index) = Value
            End If
        End Set
    End Property

    '=========================================================
    'transient data
    '=========================================================
    Public Property TransientData(ByVal Index As Integer) As CRawDataSet
        Get
            ' There is no bounds check here. CopyJctTypeDataFromGrid uses table 0 for the opening
            ' data and table 1 for the closing data.
            TransientData = mvarTransientData(Index)
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarTransientData(Index) = Value
        End Set
    End Property


    '=========================================================
    'optimization
    '=========================================================
    Public ReadOnly Property GetConstraintIndexForJunction(ByVal ConstraintName As String) As Integer
        Get
            ' Linear search over slots 1 to mvarNumConstraints using exact equality. It returns
            ' the first matching slot, or 0 when the name is absent, so 0 means not found.
            ' AddConstraint trims names on insert, so a padded search name misses.
            Dim Index As Integer
            If EXE_Mode Then On Error Resume Next
            GetConstraintIndexForJunction = 0
            For Index = 1 To mvarNumConstraints
                If mvarConstraintName(Index) = ConstraintName Then
                    GetConstraintIndexForJunction = Index
                    Exit For
                End If
            Next Index
        End Get
    End Property
    ''' <summary>
    ''' Holds an enumOptLevel value. The setter accepts any integer; only ChangeJctSpecificParams
    ''' checks a new level before assigning it.
    ''' </summary>
    Public Property OptimizeFlag() As Integer
        Get
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next
            mvarOptimizeFlag = Value
        End Set
    End Property

    '=========
    'solver
    '=========
    Public Sub SetLoadFlagForObj(ByRef LoadFlagValue As Integer)
        ' Any nonzero value turns LoadFlag on. This is the same flag CopyJctTypeDataFromGrid
        ' raises while it copies.
        LoadFlag = (LoadFlagValue <> 0)
    End Sub

    ''' <summary>
    ''' Runs before a solve. It writes the curve reference density to the parent junction, with -1
    ''' meaning no correction. It then converts the closing delta pressure, zeroes the closing flow
    ''' rate and passes LossValueUser through SetSolverLossValue.
    ''' </summary>
    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
        Dim parentJct As CJctCommon

        'determine the value for the reference density used to calculate parameters that depend on density
        'use the parent junction's reference density unless there is an issue
        If ParentJctIndex > 0 Then
            ' This runs only with a positive ParentJctIndex. Otherwise no density is written and
            ' the parent's earlier CurveRefDensitySolver stays.
            parentJct = JctObj(ParentJctIndex)
            With parentJct
                ' A RefDensityType outside these three cases also leaves the parent's value
                ' unchanged.
                Select Case RefDensityType
                    Case refdensityEnum.NoCorrection
                        .CurveRefDensitySolver = -1
                    Case refdensityEnum.WaterAtSTP
                        ' 62.375 is on the same lbm/ft3 basis that the UserSpecified branch
                        ' converts into.
                        .CurveRefDensitySolver = 62.375
                    Case refdensityEnum.UserSpecified
                        If UnitsExist(RefDensityUserUnits) Then
                            ' For example, 1000 entered in kg/m3 times a factor of about 0.06243
                            ' gives about 62.43 lbm/ft3.
                            .CurveRefDensitySolver = RefDensityUserValue * UNITS.Convert_To_lbm_ft3(RefDensityUserUnits)
                        Else
                            ' Unknown units fall back to -1, the no-correction marker, rather than
                            ' using an unconverted number.
                            .CurveRefDensitySolver = -1
                        End If
                End Select
            End With
        End If

        ' Zeroed first, so the value stays 0 when the units are unknown, the inertia model is not
        ' Traditional, or DeltaPressureType is anything but 1.
        DeltaPressureSolver = 0

        'setup the delta pressure value to calc closing flow rate
        If UnitsExist(DeltaPressureUnits) AndAlso ValveInertiaModel = checkvalveInertiaType.Traditional Then
            Select Case DeltaPressureType
                Case 1
                    DeltaPressureSolver = UNITS.ConvertPressure(DeltaPressure, DeltaPressureUnits, "", -1)
            End Select
        End If

        ' Reset before each run so no closing flow rate is carried over from earlier state.
        CloseFlowrateSolver = 0
        'setup the K min loss value
        SetSolverLossValue(LossValueUser)
    End Sub

    ''' <summary>
    ''' Repeats the delta pressure conversion of SetupInitialSolverData and zeroes
    ''' CloseFlowrateSolver. Unlike that routine, it does not zero DeltaPressureSolver first, so
    ''' when the condition fails the previous solver value remains.
    ''' </summary>
    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
        'setup the delta pressure value to calc closing flow rate
        If UnitsExist(DeltaPressureUnits) AndAlso ValveInertiaModel = checkvalveInertiaType.Traditional Then
            Select Case DeltaPressureType
                Case 1
                    DeltaPressureSolver = UNITS.ConvertPressure(DeltaPressure, DeltaPressureUnits, "", -1)
            End Select
        End If

        CloseFlowrateSolver = 0
    End Sub

    Public Sub TransientUpdate()
        'nothing to do at runtime
    End Sub

    ''' <summary>
    ''' Goal seek parameter 0 (loss value) or 1 (CdA): the user value is saved and replaced by the
    ''' solver value, and a call with ResetFlag True puts the saved value back.
    ''' </summary>
    Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)
        ' Only the All and GSC value types act; other types return with nothing changed. Calls
        ' must pair: a False call saves the user value, and the matching True call restores it.
        ' Two False calls in a row save the first goal seek result over the original.
        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
            Select Case GSCParameter
                Case 0
                    If ResetFlag = False Then
                        mvarStoredLossValueUser = LossValueUser
                        ' For parameter 0, GetSolverValueInUserUnits returns mvarSolverLossValue
                        ' unchanged, since the loss value has no units.
                        LossValueUser = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        LossValueUser = mvarStoredLossValueUser
                    End If
                Case 1
                    If ResetFlag = False Then
                        mvarStoredRestrictedArea = RestrictedArea
                        ' The CdA is converted from square feet into RestrictedAreaUnits. If those
                        ' units are unknown the value returned is 0, and RestrictedArea becomes 0.
                        RestrictedArea = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        RestrictedArea = mvarStoredRestrictedArea
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Puts a goal seek value (in solver units) where UpdateDesignVariables puts it: parameter 0 the
    ''' solver loss value, 1 the parent junction's CdA.
    ''' </summary>
    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0)
        ' Parameter 0 goes through SetSolverLossValue, the same routine SetupInitialSolverData
        ' uses. Parameter 1 is written to the parent junction, so ParentJctIndex must be valid.
        ' Any other parameter does nothing.
        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
            Select Case GSCParameter
                Case 0
                    SetSolverLossValue(ValueToSet)
                Case 1
                    JctObj(ParentJctIndex).CdASolverSet(ValueToSet)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' A goal seek variable's solver value (SolverValue) and the same in the junction's own units:
    ''' parameter 0 the loss value (no units), 1 the CdA in RestrictedAreaUnits.
    ''' </summary>
    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single
        ' Outputs start as empty and 0. A non-GSC type, or a parameter other than 0 or 1, returns
        ' 0 with no units and leaves SolverValue as the caller passed it.
        ReturnUnits = ""
        GetSolverValueInUserUnits = 0
        If solverValueType <> solverValueTypeEnum.solverValueTypeGSC Then Exit Function
        Select Case GSCParameter
            Case 0
                SolverValue = mvarSolverLossValue
                GetSolverValueInUserUnits = SolverValue
                ReturnUnits = "None"
            Case 1
                ' The parent's CdA is in square feet. For example, 0.01 ft2 with
                ' RestrictedAreaUnits in square inches returns 1.44 (0.01 × 144), while
                ' SolverValue keeps 0.01.
                SolverValue = CSng(JctObj(ParentJctIndex).CdASolver(False))
                If UnitsExist(RestrictedAreaUnits) Then GetSolverValueInUserUnits = SolverValue * Convert_From_Feet_Squared(RestrictedAreaUnits)
                ReturnUnits = RestrictedAreaUnits
        End Select
    End Function

    '=============================================================================================
    'externl data movement methods
    '=============================================================================================
    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        'copy junction type specific data from geJct grid

        If EXE_Mode Then On Error Resume Next

        ' For each GEGrid row whose column 1 is checked, the row's RowData names a property group
        ' to copy from SourceJct's check valve into this one. The result is True only when a
        ' transient table was refused because the loss models differ; the explaining messages are
        ' left in the parent junction's error array. Every other outcome returns False.
        Dim LoadFlagTemp As Boolean
        Dim model As CJctCheckValve
        Dim Index As Integer
        Dim numConsts As Integer
        Dim ConstraintName As String
        Dim ConstraintIndex As Integer
        Dim FileIndex As Integer
        Dim parentJct As CJctCommon
        Dim dummyString1 As String
        Dim dummyString2 As String


        'suppress warnings and updates
        LoadFlagTemp = LoadFlag
        ' The saved value is put back at the end, so a caller that already had LoadFlag on keeps
        ' it on.
        LoadFlag = True

        CopyJctTypeDataFromGrid = False

        ' Values are read from this object, not from the grid cells; the grid only selects which
        ' groups are copied.
        model = SourceJct.JCheckValve

        ' Rows are visited top to bottom, so a loss row checked above a transient row changes the
        ' LossType that the transient mismatch test compares. The LossType, LossValue and
        ' RefDensity rows each copy the whole loss group.
        For rowIndex As Integer = 0 To GEGrid.Rows - 1

            If GEGrid.Cell(CellPropertySettings.flexcpChecked, rowIndex, 1) = CellCheckedSettings.flexChecked Then

                ' A RowData value not listed below is ignored.
                Select Case GEGrid.RowData(rowIndex)

                    Case jctcheckvalvelistItems.jctcheckvalvelistInertiaModel
                        ValveInertiaModel = model.ValveInertiaModel

                        'property only used at runtime in arrow

                    Case jctcheckvalvelistItems.jctcheckvalvelistLossType, jctcheckvalvelistItems.jctcheckvalvelistLossValue, jctcheckvalvelistItems.jctcheckvalvelistRefDensity

                        'loss and ref density
                        'transient only for now

                        LossType = model.LossType

                        ' The pressure and flow definitions, graph limit and curve fit travel with
                        ' the loss model, so a curve-based LossType brings the source's curve with
                        ' it.
                        PressureType = model.PressureType
                        FlowType = model.FlowType
                        PressureUnits = model.PressureUnits
                        FlowUnits = model.FlowUnits

                        MaxGraphX = model.MaxGraphX

                        CurveFitType = model.CurveFitType
                        NumCurveFitConsts = model.NumCurveFitConsts
                        ' Constants go straight into the backing array, after NumCurveFitConsts
                        ' has been set, so the property's bounds check does not apply. With 0
                        ' constants the loop does not run.
                        For Index = 0 To NumCurveFitConsts - 1
                            mvarCurveFitConstant(Index) = model.CurveFitConstant(Index)
                        Next Index
                        LossValueUser = model.LossValueUser

                        ' Only a curve model keeps the source's reference density. Cv, K and Kv
                        ' force NoCorrection with units "None", which SetupInitialSolverData turns
                        ' into -1 on the parent junction.
                        Select Case LossType
                            Case checkvalvelossEnum.checkvalvelossCurve
                                RefDensityType = model.RefDensityType
                                RefDensityUserValue = model.RefDensityUserValue
                                RefDensityUserUnits = model.RefDensityUserUnits
                            Case Else
                                RefDensityType = refdensityEnum.NoCorrection
                                RefDensityUserUnits = "None"
                        End Select

                        'manage ref and parent JCT************************
                        parentJct = JctObj(ParentJctIndex)
                        'the new valve jct has a dif raw data file
                        If parentJct.RawDataFileName <> SourceJct.RawDataFileName Then
                            ' An empty name stands for no file, so nothing is removed or added for
                            ' it. Otherwise the old file's reference for this junction number in
                            ' the current scenario is removed before the new one is added.
                            If Not EmptyString(parentJct.RawDataFileName) Then
                                RawDataManager.RemoveRawDataReference(parentJct.RawDataFileName, parentJct.Number, ScenarioMgr.CurrentNumber)
                            End If
                            parentJct.RawDataFileName = SourceJct.RawDataFileName

                            If Not EmptyString(parentJct.RawDataFileName) Then
                                FileIndex = RawDataManager.AddRawDataReference(parentJct.RawDataFileName, parentJct.Number, ScenarioMgr.CurrentNumber, 1)
                                ' A returned index of 0 is treated as failure, and the parent's
                                ' file name is set to "None" instead of keeping the new name.
                                If FileIndex = 0 Then
                                    parentJct.RawDataFileName = "None"
                                End If
                            End If
                        End If


                    Case jctcheckvalvelistItems.jctcheckvalvelistBaseArea

                        BaseAreaType = model.BaseAreaType
                        BaseAreaValue = model.BaseAreaValue
                        BaseAreaUnits = model.BaseAreaUnits

                    Case jctcheckvalvelistItems.jctcheckvalvelistLossMultipliers

                        ' The old table is cleared before copying so none of its rows survive.
                        ' SetLossMultDiamUnitFactor is then rerun for the new rows.
                        ClearAllLossMultipliers(False)
                        mvarLossMultipliers.CopyMeFrom(model.LossMultipliers)
                        SetLossMultDiamUnitFactor()


                    Case jctcheckvalvelistItems.jctcheckvalvelistCdA
                        RestrictedArea = model.RestrictedArea
                        ' Units are trimmed on copy, but the area is not converted, so the value
                        ' and its units stay a pair.
                        RestrictedAreaUnits = Trim(model.RestrictedAreaUnits)

                        'delta pressure is the pressure drop at which the valve will begin to close in transient runs
                    Case jctcheckvalvelistItems.jctcheckvalvelistDeltaPressure
                        ' These three feed the DeltaPressureSolver conversion in the setup
                        ' routines, which acts only on DeltaPressureType 1.
                        DeltaPressureType = model.DeltaPressureType
                        DeltaPressure = model.DeltaPressure
                        DeltaPressureUnits = model.DeltaPressureUnits

                        'diameter multipler (D = FD * DNom)
                    Case jctcheckvalvelistItems.jctcheckvalvelistFD
                        FD = model.FD

                        'length multipler (actual length = FL * adjusted Nominal length)
                    Case jctcheckvalvelistItems.jctcheckvalvelistFL
                        FL = model.FL

                    Case jctcheckvalvelistItems.jctcheckvalvelistID
                        ID = model.ID
                        IDUnits = model.IDUnits

                    Case jctcheckvalvelistItems.jctcheckvalvelistOptFlag
                        OptimizeFlag = model.OptimizeFlag
                    Case jctcheckvalvelistItems.jctcheckvalvelistOptConstraint
                        ' The combo text picks the action: 0 replaces the list, 2 merges names not
                        ' already present, and 4 removes the source's names. Any other value only
                        ' writes a log entry. For example, if this valve has A,B and the source
                        ' has B,C, replace gives B,C, merge gives A,B,C and remove gives A.
                        If GetGEJctGridComboListEnum(geJctConstraintsComboText) = 0 Then
                            'replace constraints with constraints from pipe having cursor
                            ClearConstraints()
                            numConsts = model.NumConstraints
                            For Index = 1 To numConsts
                                ConstraintName = model.ConstraintName(Index)
                                AddConstraint(ConstraintName)
                            Next Index
                        ElseIf GetGEJctGridComboListEnum(geJctConstraintsComboText) = 2 Then
                            'add constraints from pipe (that are not already on this pipe) to this pipe
                            numConsts = model.NumConstraints
                            For Index = 1 To numConsts
                                ConstraintName = model.ConstraintName(Index)
                                If Not FindConstraint(ConstraintName) Then AddConstraint(ConstraintName)
                            Next Index
                        ElseIf GetGEJctGridComboListEnum(geJctConstraintsComboText) = 4 Then
                            'remove constraints of pipe having cursor from this pipe
                            For Index = 1 To model.NumConstraints
                                ConstraintName = model.ConstraintName(Index)
                                ' FindConstraint is called afresh for each name because each
                                ' removal shifts the later names down one slot.
                                If FindConstraint(ConstraintName, ConstraintIndex) Then
                                    RemoveConstraint(ConstraintName, ConstraintIndex)
                                End If
                            Next Index
                        Else
                            Call WriteLog()
                        End If


                        'transient data

                    Case jctcheckvalvelistItems.jctcheckvalvelistTransientSpecialCondition
                        TransientSpecialCondition = model.TransientSpecialCondition

                    Case jctcheckvalvelistItems.jctcheckvalvelistOpenTransientData
                        ' A table is refused when the loss models differ and its first Y units are
                        ' not "Percent"; percent tables copy across models. LossType here is this
                        ' valve's current model, which a loss row earlier in the grid may already
                        ' have replaced.
                        If LossType <> model.LossType And model.TransientData(0).YUnits(1) <> "Percent" Then
                            ' A curve model matches none of these cases, so its name string stays
                            ' empty in the message.
                            Select Case LossType
                                Case checkvalvelossEnum.checkvalvelossCv
                                    dummyString1 = "Cv Constant"
                                Case checkvalvelossEnum.checkvalvelossKv
                                    dummyString1 = "Kv Constant"
                                Case checkvalvelossEnum.checkvalvelossK
                                    dummyString1 = "K Constant"
                            End Select
                            Select Case model.LossType
                                Case checkvalvelossEnum.checkvalvelossCv
                                    dummyString2 = "Cv Constant"
                                Case checkvalvelossEnum.checkvalvelossKv
                                    dummyString2 = "Kv Constant"
                                Case checkvalvelossEnum.checkvalvelossK
                                    dummyString2 = "K Constant"
                            End Select
                            parentJct = JctObj(ParentJctIndex)
                            ' Three lines go to the parent junction's error array, and this
                            ' valve's table is left as it was.
                            parentJct.AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New Valve transient Loss Model (" & dummyString2 & ") does not match original " & "Valve Loss Model (" & dummyString1 & ").")
                            parentJct.AddStringToErrorArray("  -- Set the transient Loss Model for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the correct Valve Loss Model")
                            parentJct.AddStringToErrorArray("  -- on the Loss Model tab, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & " Loss Model.")
                            CopyJctTypeDataFromGrid = True
                        Else
                            ' The opening table is cleared before CopyMeFrom so no old points
                            ' remain, and PctDependentValues is copied along with it.
                            ClearAllTransientData(0, False)
                            TransientData(0).CopyMeFrom(model.TransientData(0))
                            PctDependentValues = model.PctDependentValues
                        End If
                    Case jctcheckvalvelistItems.jctcheckvalvelistCloseTransientData
                        ' Same test and messages as the opening table, applied to table 1.
                        If LossType <> model.LossType And model.TransientData(1).YUnits(1) <> "Percent" Then
                            Select Case LossType
                                Case checkvalvelossEnum.checkvalvelossCv
                                    dummyString1 = "Cv Constant"
                                Case checkvalvelossEnum.checkvalvelossKv
                                    dummyString1 = "Kv Constant"
                                Case checkvalvelossEnum.checkvalvelossK
                                    dummyString1 = "K Constant"
                            End Select
                            Select Case model.LossType
                                Case checkvalvelossEnum.checkvalvelossCv
                                    dummyString2 = "Cv Constant"
                                Case checkvalvelossEnum.checkvalvelossKv
                                    dummyString2 = "Kv Constant"
                                Case checkvalvelossEnum.checkvalvelossK
                                    dummyString2 = "K Constant"
                            End Select
                            parentJct = JctObj(ParentJctIndex)
                            parentJct.AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New Valve transient Loss Model (" & dummyString2 & ") does not match original " & "Valve Loss Model (" & dummyString1 & ").")
                            parentJct.AddStringToErrorArray("  -- Set the transient Loss Model for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the correct Valve Loss Model")
                            parentJct.AddStringToErrorArray("  -- on the Loss Model tab, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & " Loss Model.")
                            CopyJctTypeDataFromGrid = True
                        Else
                            ClearAllTransientData(1, False)
                            TransientData(1).CopyMeFrom(model.TransientData(1))
                            PctDependentValues = model.PctDependentValues
                        End If

                    Case jctcheckvalvelistItems.jctcheckvalvelistCloseVelocity
                        CloseVelocity = model.CloseVelocity
                        CloseVelocityUnits = model.CloseVelocityUnits

                    Case jctcheckvalvelistItems.jctcheckvalvelistAllowOpen
                        AllowOpenInTransient = model.AllowOpenInTransient

                    Case jctcheckvalvelistItems.jctcheckvalvelistDiskInertia
                        DiskInertiaUser = model.DiskInertiaUser
                        DiskInertiaUserUnits = model.DiskInertiaUserUnits

                    Case jctcheckvalvelistItems.jctcheckvalvelistDistanceToCG
                        LengthToCGUser = model.LengthToCGUser
                        LengthToCGUserUnits = model.LengthToCGUserUnits

                    Case jctcheckvalvelistItems.jctcheckvalvelistDiskArea
                        DiskAreaUser = model.DiskAreaUser
                        DiskAreaUserUnits = model.DiskAreaUserUnits

                    Case jctcheckvalvelistItems.jctcheckvalvelistDiskWeight
                        DiskWeightUser = model.DiskWeightUser
                        DiskWeightUserUnits = model.DiskWeightUserUnits

                    Case jctcheckvalvelistItems.jctcheckvalvelistSpringConstant
                        SpringConstantUser = model.SpringConstantUser
                        SpringConstantUserUnits = model.SpringConstantUserUnits

                    Case jctcheckvalvelistItems.jctcheckvalvelistValveClosedSpringTorque
                        ValveClosedTorqueUser = model.ValveClosedTorqueUser
                        ValveClosedTorqueUserUnits = model.ValveClosedTorqueUserUnits

                    Case jctcheckvalvelistItems.jctcheckvalvelistFullOpenAngle
                        ' The full-open row maps to ThetaMin and the full-closed row to ThetaMax.
                        ThetaMin = model.ThetaMin

                    Case jctcheckvalvelistItems.jctcheckvalvelistFullClosedAngle
                        ThetaMax = model.ThetaMax

                    Case jctcheckvalvelistItems.jctcheckvalvelistValveCvVsTheta
                        ValveLossVsTheta.CopyMeFrom(model.ValveLossVsTheta)

                    Case jctcheckvalvelistItems.jctcheckvalvelistDynamicPerfType

                        DynamicPerformanceType = model.DynamicPerformanceType

                        'orientation
                    Case jctcheckvalvelistItems.jctcheckvalvelistValveOrientation

                        ValveOrientationType = model.ValveOrientationType
                        ValveOrientationAngle = model.ValveOrientationAngle

                End Select

            End If
        Next rowIndex

        ' Only the local reference is released; SourceJct's valve object is untouched.
        model = Nothing

        ' LoadFlag is off while CalcBaseArea runs, so the base area is recalculated in normal mode
        ' before the caller's value is restored.
        LoadFlag = False

        'calculate base area
        CalcBaseArea()

        'restore warnings and updates
        LoadFlag = LoadFlagTemp

    End Function

    '=====================================================================================
    'constraint methods
    '=====================================================================================
    Public Function FindConstraint(ByRef ConstraintName As String, Optional ByRef ConstraintIndex As Integer = Nothing) As Boolean
        'find constraint name in existing constraints list
        Dim Index As Integer

        If EXE_Mode Then On Error Resume Next

        ' Returns True with ConstraintIndex set to the first matching 1-based slot. When the name
        ' is absent, ConstraintIndex keeps the value it came in with.
        FindConstraint = False

        For Index = 1 To mvarNumConstraints
            If mvarConstraintName(Index) = ConstraintName Then
                FindConstraint = True
                ConstraintIndex = Index
                Exit Function
            End If
        Next Index

    End Function
    Public Function RemoveConstraint(ByRef ConstraintName As String, ByRef ConstraintIndex As Integer) As Boolean

        Dim Index As Integer

        If EXE_Mode Then On Error Resume Next

        ' Names after ConstraintIndex shift down one slot, then the last slot is blanked and the
        ' array shrinks by one. For example, A,B,C with index 2 becomes A,C with a count of 2.
        If ConstraintIndex < mvarNumConstraints Then
            For Index = ConstraintIndex To mvarNumConstraints - 1
                mvarConstraintName(Index) = mvarConstraintName(Index + 1)
            Next Index
        End If

        ' After a shift, the loop leaves Index at the old count, which is the last slot.
        mvarConstraintName(Index) = ""

        mvarNumConstraints = mvarNumConstraints - 1
        ' ReDim Preserve keeps slots 0 to the new count; the list itself uses only slots from 1
        ' upward.
        ReDim Preserve mvarConstraintName(mvarNumConstraints)
        RemoveConstraint = True

    End Function

    '=============================================================================================
    'parameter change routine
    '=============================================================================================
    Public Function ChangeJctSpecificParams(ByRef PrameterID As ChangeParamsEnum, ByRef ChangeCode As ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As ChangeObjErrorEnum

        Dim ErrorCode As ChangeObjErrorEnum
        Dim IntTemp As Integer
        Dim SingleTemp As Single

        If EXE_Mode Then On Error Resume Next

        ' Only the optimization level and the loss value are ever stored. The special-condition
        ' case only checks that the value is 0 or 2 and reports the result. Any other parameter ID
        ' gives chngerrInvalidParamID.
        ErrorCode = ChangeObjErrorEnum.chngerrNone

        Select Case PrameterID
            Case ChangeParamsEnum.prmPipeSpecialCond
                IntTemp = NewIntParam
                Select Case IntTemp
                    Case 0, 2
                        ErrorCode = ChangeObjErrorEnum.chngerrNone
                    Case Else
                        ErrorCode = ChangeObjErrorEnum.chngerrParamValueInvalid
                End Select

            Case ChangeParamsEnum.prmPipeOptLevel

                ' A junction marked optLevelNotSupported refuses any change. Otherwise
                ' ChangeIntegerValue works on a copy, and the copy is stored only if it is one of
                ' the three supported levels, so a rejected value leaves OptimizeFlag as it was.
                If OptimizeFlag <> enumOptLevel.optLevelNotSupported Then

                    IntTemp = OptimizeFlag
                    ChangeIntegerValue(ChangeCode, NewIntParam, IntTemp, ErrorCode)
                    If ErrorCode = ChangeObjErrorEnum.chngerrNone Then
                        Select Case IntTemp
                            Case enumOptLevel.optSys_Energy_Level, enumOptLevel.optNone, enumOptLevel.optJntDir_Only
                                'Replace the optimization flag with a supported new value
                                OptimizeFlag = IntTemp
                            Case Else
                                ErrorCode = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End Select
                    End If
                Else
                    ErrorCode = ChangeObjErrorEnum.chngerrParamValueInvalid
                End If
            Case ChangeParamsEnum.prmJctCheckVlvLossValue

                Select Case LossType
                    Case checkvalvelossEnum.checkvalvelossCv, checkvalvelossEnum.checkvalvelossK, checkvalvelossEnum.checkvalvelossKv
                        ' Positive values are accepted for every model, but zero only for K. For
                        ' example, a change that yields 0 under Cv returns
                        ' chngerrParamValueInvalid and keeps the old value. Curve or any other
                        ' LossType returns chngerrParamConflict.
                        SingleTemp = LossValueUser
                        ChangeSingleValue(ChangeCode, NewSingleParam, SingleTemp, ErrorCode)
                        If ErrorCode = ChangeObjErrorEnum.chngerrNone Then
                            If SingleTemp > 0 Then
                                LossValueUser = SingleTemp
                            ElseIf SingleTemp = 0 And LossType = checkvalvelossEnum.checkvalvelossK Then
                                LossValueUser = SingleTemp
                            Else
                                ErrorCode = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    Case Else
                        ErrorCode = ChangeObjErrorEnum.chngerrParamConflict
                End Select
            Case Else
                ErrorCode = ChangeObjErrorEnum.chngerrInvalidParamID
        End Select

        ChangeJctSpecificParams = ErrorCode

    End Function

    Public Function RemoveNonCustomData(ByRef InString As String) As String

        If EXE_Mode Then On Error Resume Next

        ' The input comes back unchanged.
        RemoveNonCustomData = InString

    End Function

    Public Sub AddConstraint(ByRef Name As String)

        If EXE_Mode Then On Error Resume Next

        ' Empty names are skipped, and names are trimmed on insert. Duplicates are not checked
        ' here, which is why the merge branch of CopyJctTypeDataFromGrid calls FindConstraint
        ' first.
        If Len(Name) = 0 Then Exit Sub

        mvarNumConstraints = mvarNumConstraints + 1
        ' The array grows by one per call and the new name goes in the last slot, keeping slots 1
        ' to mvarNumConstraints filled.
        ReDim Preserve mvarConstraintName(mvarNumConstraints)
        mvarConstraintName(mvarNumConstraints) = Trim(Name)

    End Sub

    Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)

        If EXE_Mode Then On Error Resume Next

        Dim Status As Integer

        ' Appends one time/value point to transient table Index, using the same AddXYData
        ' arguments as the first multiplier column.
        Status = mvarTransientData(Index).AddXYData(Time, Trans, 1, -2, False)

    End Sub

    Public Sub AddLossMultiplier_Arrow(ByVal Diam As Single, ByVal Multiplier As Single, ByVal LossActual As Single, ByVal CdAMultiplier As Single, ByVal CdAActual As Single, Optional ByVal FLMultiplier As Single = 1, Optional ByVal FLActual As Single = 1, Optional ByVal IDMultiplier As Single = 1, Optional ByVal IDActual As Single = 0)

        Dim Index As Integer
        Dim Status As Integer

        If EXE_Mode Then On Error Resume Next

        With mvarLossMultipliers
            ' The first call returns the row index that the later calls pass. Those calls fill Y
            ' columns 2 to 8 of that row in order: actual loss, CdA multiplier, actual CdA, FL
            ' multiplier, actual FL, ID multiplier and actual ID.
            Index = .AddXYData(Diam, Multiplier, 1, -2, False)
            Status = .AddXYData(Diam, LossActual, 2, Index, False)
            Status = .AddXYData(Diam, CdAMultiplier, 3, Index, False)
            Status = .AddXYData(Diam, CdAActual, 4, Index, False)
            Status = .AddXYData(Diam, FLMultiplier, 5, Index, False)
            Status = .AddXYData(Diam, FLActual, 6, Index, False)
            Status = .AddXYData(Diam, IDMultiplier, 7, Index, False)
            Status = .AddXYData(Diam, IDActual, 8, Index, False)
        End With
    End Sub

End Class
