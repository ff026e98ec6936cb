' Partial CPipe members that move optimization (GSC) values between a pipe's user inputs and its
' solver-side copies, restore cost records from an archive string, keep the pipe's list of design
' alert sets, and total fitting equivalent lengths. For each GSC parameter (0 design factor, 1
' roughness, 2 scaling factor, 3 insulation thickness in heat-transfer resistance row 3),
' TransferXTSAndGSCValuesToSolver writes a trial value into a solver field.
' GetSolverValueInUserUnits reads that value back in user units. TransferSolverValuesToUser copies
' it into the user fields after saving the old value, so a later call with ResetFlag can restore
' it. The DesignFactor and ScalingFactor properties choose between the user and solver copies by
' the requested diameter-change kind. Design alerts live in two parallel 1-based arrays sized by
' NumDesignAlerts.
Imports System.Math

Partial Friend Class CPipe

    ' Roughness types (RoughnessType, as PIPEMod.GetRoughText): absolute, relative, the
    ' Hazen-Williams factor, an explicit friction factor, and a hydraulic resistance, which this
    ' program's list does not have.
    Private Const rghSpecEpsilon As Integer = 0
    Private Const rghSpecEpsD As Integer = 1
    ''' <summary>
    ''' Codes 2 and 5 through 9 have no constant here, so a pipe with such a roughness type matches
    ''' none of the roughness Select Case branches below: TransferSolverValuesToUser leaves its
    ''' roughness alone, and GetSolverValueInUserUnits returns 0 with empty units for parameter 1.
    ''' </summary>
    Private Const rghSpecCHW As Integer = 3
    Private Const rghSpecHW As Integer = 4
    Private Const rghSpecSI As Integer = 10

    ''' <summary>
    ''' A member without an explicit value is one more than the member before it, so explicit values
    ''' such as 24, 30, 40 and 51 leave gaps (23, 29, 39 and 44 to 50 have no member) and fix the
    ''' numbers that follow.
    ''' </summary>
    Private Enum pipelistItems
        pipelistName = 1
        pipelistShow
        pipelistSpecial
        pipelistMaterial
        pipelistSize
        pipelistType
        pipelistLength
        pipelistGeometry
        pipelistID
        pipelistDefined
        pipelistRoughness
        pipelistNumParallelPipes
        pipelistLosses
        pipelistSysProps
        pipelistSysPropPress
        pipelistSysPropTemp
        pipelistSysPropDen
        pipelistSysPropVisc
        pipelistSysPropVP
        pipelistSysPropBulkMod
        pipelistSysPropU
        pipelistSysPropHCoef
        pipelistHTArea = 24
        pipelistHTModel
        pipelistAmbTemp
        pipelistHeatFlux
        pipelistInitFlow
        pipelistOptFlag = 30
        pipelistOptSize
        pipelistOptConstraint
        pipelistOptLink
        pipelistCostDBsUsed
        pipelistCostMultMaterial
        pipelistCostMultAddLoss
        pipelistCostMultInstall
        pipelistCostMultMaint
        pipelistJunctions = 40
        pipelistShowOnWksp
        pipelistShowInOutput
        pipelistShowOnVR
        pipelistDesignFactorHeatTransfer = 51
        pipelistDesignAlert
        pipelistDesignFactor
        pipelistDesignFactorLoss
        pipelistOuterPipeID
        pipelistInnerPipeOD
        pipelistFlowArea
        pipelistWetPerimiter
        pipelistCoilDia
        pipelistViscModel
        pipelistStockType
        pipelistViscConst1
        pipelistViscConst2
        pipelistViscConst3
        pipelistViscConst4
        pipelistDuctWidth
        pipelistDuctHeight
        ''' <summary>
        ''' Pinned at 69, so 68 has no member after DuctHeight at 67.
        ''' </summary>
        pipelistStaticBoundary = 69
        pipelistHTResistance
        pipelistConductivityUnits
        pipelistThicknessUnits
        pipelistResistanceGeometry
        pipelistPipeColor = 75
        pipelistPipeStype
        pipelistPipeThickness
        pipelistNotes = 98
        pipelistClosedBy
        pipelistServiceStart = 101
        pipelistServiceEnd
        pipelistScalingFactor = 104
        pipelistScaledHydDiameter
        pipelistInsulationType
        pipelistInsulationSource
        pipelistInsulationThickness
        pipelistOptZeroInitalCost = 110
        pipelistPartialFull = 121
        pipelistWallThickness = 130
        pipelistModulusElasticity
        pipelistPoissonRatio
        pipelistRestraintType
        pipelistRestraintValue
        pipelistWavespeed
        pipelistWavespeedSource
        pipelistImpedance
        pipelistNumThermalSections
        ''' <summary>
        ''' 139 is also the value that counting on from NumThermalSections at 138 would give, so
        ''' this explicit value fixes the member without shifting it.
        ''' </summary>
        pipelistReferencePressure = 139
        pipelistEquivalentLengths = 140
    End Enum

#Region "Optimization - Savings and Integer Rounded Values"

#End Region

    ''' <summary>
    ''' Reads the pipe's cost records back from an archive string one field at a time, passing the
    ''' same Pointer to every read, so the read order here has to mirror the order the fields were
    ''' written in; the cost arrays are rebuilt only when the optimization flag is 1, 2 or 5.
    ''' </summary>
    Public Sub UnarchiveCostOutput(ByRef ArchiveString As String)

        ' In EXE_Mode a failing read is skipped and execution carries on with whatever the
        ' temporaries already hold; outside that mode errors propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        Dim J As Integer
        Dim Pointer As Integer = 1
        Dim OK As Integer
        Dim lTmp As Integer
        Dim iTmp As Integer
        Dim nTmp As Integer
        Dim sTmp As String
        Dim SearchString As Integer = 0 ' irrel
        Dim rTmp As Single

        ' The name, cost type and a third integer are read only to step past them; their values
        ' are not kept, but dropping these reads would misalign every field after them.
        GetIntegerData(ArchiveString, Pointer, SearchString, lTmp, OK) 'Name


        GetIntegerData(ArchiveString, Pointer, SearchString, iTmp, OK)  'CostType

        GetIntegerData(ArchiveString, Pointer, SearchString, nTmp, OK)

        ' Flag 0, and any value other than 1, 2 or 5, reads nothing more; flag 2 and flags 1 or 5
        ' run the same two read blocks.
        Select Case mvarOptimizeFlag
            Case 0
            Case 2
                ' iTmp is cleared so that if the count read fails under Resume Next, the reset
                ' receives 0 rather than the previous field's value.
                iTmp = 0
                GetIntegerData(ArchiveString, Pointer, SearchString, iTmp, OK)  'Num Cost Types
                ResetCostTypeAmounts(iTmp, objtypesEnum.objtypePipe)
                ' The loop runs to mvarNumCostTypeAmounts, not to iTmp, so the number of records
                ' read depends on the count ResetCostTypeAmounts leaves in that field; each record
                ' is an integer cost type, a single amount and a string description, read in that
                ' order.
                For J = 1 To mvarNumCostTypeAmounts

                    GetIntegerData(ArchiveString, Pointer, SearchString, iTmp, OK)  'CostType
                    CostType(J) = iTmp

                    GetSingleData(ArchiveString, Pointer, SearchString, rTmp, OK)  'CostTypeAmount
                    CostTypeAmount(J) = rTmp


                    GetStringData(ArchiveString, Pointer, SearchString, sTmp, OK)  'CostTypeDBDesc
                    CostTypeDBDesc(J) = sTmp
                Next J

                iTmp = 0
                ' A second count-and-records block fills the parallel additional-loss cost arrays,
                ' reset with the add-loss object type and bounded by
                ' mvarNumAddLossCostTypeAmounts.
                GetIntegerData(ArchiveString, Pointer, SearchString, iTmp, OK)  'Num Cost Types
                ResetCostTypeAmounts(iTmp, objtypesEnum.objtypeAddLoss)
                For J = 1 To mvarNumAddLossCostTypeAmounts

                    GetIntegerData(ArchiveString, Pointer, SearchString, iTmp, OK)  'CostType
                    AddLossCostType(J) = iTmp

                    GetSingleData(ArchiveString, Pointer, SearchString, rTmp, OK)  'CostTypeAmount
                    AddLossCostTypeAmount(J) = rTmp


                    GetStringData(ArchiveString, Pointer, SearchString, sTmp, OK)  'CostTypeDBDesc
                    AddLossCostTypeDBDesc(J) = sTmp
                Next J
            Case 1, 5

                ' Same layout as the flag 2 branch: pipe cost records first, then additional-loss
                ' cost records.
                iTmp = 0
                GetIntegerData(ArchiveString, Pointer, SearchString, iTmp, OK)  'Num Cost Types
                ResetCostTypeAmounts(iTmp, objtypesEnum.objtypePipe)
                For J = 1 To mvarNumCostTypeAmounts

                    GetIntegerData(ArchiveString, Pointer, SearchString, iTmp, OK)  'CostType
                    CostType(J) = iTmp

                    GetSingleData(ArchiveString, Pointer, SearchString, rTmp, OK)  'CostTypeAmount
                    CostTypeAmount(J) = rTmp


                    GetStringData(ArchiveString, Pointer, SearchString, sTmp, OK)  'CostTypeDBDesc
                    CostTypeDBDesc(J) = sTmp
                Next J
                iTmp = 0
                GetIntegerData(ArchiveString, Pointer, SearchString, iTmp, OK)  'Num Cost Types
                ResetCostTypeAmounts(iTmp, objtypesEnum.objtypeAddLoss)
                For J = 1 To mvarNumAddLossCostTypeAmounts

                    GetIntegerData(ArchiveString, Pointer, SearchString, iTmp, OK)  'CostType
                    AddLossCostType(J) = iTmp

                    GetSingleData(ArchiveString, Pointer, SearchString, rTmp, OK)  'CostTypeAmount
                    AddLossCostTypeAmount(J) = rTmp


                    GetStringData(ArchiveString, Pointer, SearchString, sTmp, OK)  'CostTypeDBDesc
                    AddLossCostTypeDBDesc(J) = sTmp
                Next J
        End Select

    End Sub

    ''' <summary>
    ''' Derives the perimeter from the hydraulic-diameter relation P = 4A/D, using the same
    ''' diameter-change kind for area and ID; an area of 0.7854 with an ID of 1 gives 3.1416.
    ''' </summary>
    Public Function WettedPerimeter(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaSolverReduced) As Single

        WettedPerimeter = 4 * Area(diaChangeType) / IDFeet(diaChangeType)

    End Function

    ''' <summary>
    ''' A ClearRow of 0 replaces rows 1 to 6 with new CHTResistance objects; any other value
    ''' replaces only that row, so it must be a valid index of mvarHTResistance.
    ''' </summary>
    Public Sub ClearHTResistance(Optional ByRef ClearRow As Integer = 0)

        Dim I As Integer

        If ClearRow = 0 Then
            For I = 1 To 6
                mvarHTResistance(I) = Nothing
                mvarHTResistance(I) = New CHTResistance
            Next I
        Else
            mvarHTResistance(ClearRow) = Nothing
            mvarHTResistance(ClearRow) = New CHTResistance
        End If

    End Sub

    ''' <summary>
    ''' Copies one optimizer (GSC) result into the user-facing fields and saves the value it
    ''' replaces; a later call with the same GSCParameter and ResetFlag True puts the saved value
    ''' back, so the two calls pair up in that order. Parameters outside 0 to 3, and value types
    ''' other than All or GSC, change nothing.
    ''' </summary>
    Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, _
                                Optional ByRef GSCParameter As Integer = 0, _
                                Optional ByRef [ResetFlag] As Boolean = False)

        Dim UndefinedStr As String
        UndefinedStr = "Unspecified"

        'Transfer GSC values from the solver array to the user variables
        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then

            Select Case GSCParameter
                Case 0
                    If Not ResetFlag Then
                        ' The current input design factor is saved before it is overwritten, so
                        ' the ResetFlag branch can restore it.
                        mvarStoredDesignFactor = DesignFactor(diaChangeEnum.diaInput)
                        mvarDesignFactor = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        mvarDesignFactor = mvarStoredDesignFactor
                    End If
                Case 1
                    If Not ResetFlag Then
                        ' The absolute, relative and hydraulic-resistance types take epsSolver as
                        ' the new eps; the two Hazen-Williams types instead rescale mvarRoughness
                        ' by the solver design factor.
                        Select Case mvarRoughnessType
                            Case rghSpecEpsilon
                                mvarStoredRoughness = mvareps
                                mvareps = epsSolver
                                ' The roughness no longer comes from a database entry, so its
                                ' database label becomes the Unspecified text.
                                mvarRoughnessDB = UndefinedStr
                                mvarRoughness = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                            Case rghSpecEpsD
                                mvarStoredRoughness = mvareps
                                mvareps = epsSolver
                                mvarRoughnessDB = UndefinedStr
                                ' Relative roughness is epsSolver divided by the input ID in feet;
                                ' for example, 0.00015 over 0.5 gives 0.0003.
                                mvarRoughness = CType(epsSolver / IDFeet(diaChangeEnum.diaInput), Single)
                            Case rghSpecCHW
                                mvarRoughnessDB = UndefinedStr
                                ' The exponent 1.8518... is 1/0.54, the inverse of the 0.54 power
                                ' that GetSolverValueInUserUnits applies for this type; with
                                ' mvarRoughness 120 and a solver design factor of 2, 120 ×
                                ' 0.5^1.852 ≈ 33.2. Nothing is saved to mvarStoredRoughness on
                                ' this path.
                                mvarRoughness = CType(mvarRoughness * (1.0! / DesignFactorSolver) ^ 1.8518518518518516, Single)
                            Case rghSpecHW
                                mvarStoredDesignFactor = DesignFactor(diaChangeEnum.diaInput)
                                mvarRoughnessDB = UndefinedStr
                                ' The roughness is scaled by the ratio of solver to input design
                                ' factor, e.g. 0.02 × 1.5 / 1.0 = 0.03.
                                mvarRoughness = CType((mvarRoughness * DesignFactorSolver / DesignFactor(diaChangeEnum.diaInput)), Single)
                            Case rghSpecSI
                                mvarStoredRoughness = mvareps
                                mvareps = epsSolver
                                mvarRoughnessDB = UndefinedStr
                                mvarRoughness = epsSolver * Convert_From_s2_ft5(mvarSolverRoughnessUnits)

                        End Select
                    Else
                        ' mvareps is restored for every roughness type before the per-type branch;
                        ' for the two Hazen-Williams types the design factor is also restored from
                        ' mvarStoredDesignFactor.
                        mvareps = mvarStoredRoughness
                        Select Case mvarRoughnessType
                            Case rghSpecEpsilon, rghSpecEpsD, rghSpecSI
                                mvareps = mvarStoredRoughness
                            Case rghSpecCHW
                                mvarDesignFactor = mvarStoredDesignFactor
                            Case rghSpecHW
                                mvarDesignFactor = mvarStoredDesignFactor
                        End Select
                    End If
                Case 2
                    If Not ResetFlag Then
                        mvarStoredScalingFactor = ScalingFactor(diaChangeEnum.diaInput)
                        mvarScalingFactor = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        mvarScalingFactor = mvarStoredScalingFactor
                    End If
                Case 3
                    If Not ResetFlag Then
                        ' Parameter 3 acts on heat-transfer resistance row 3 only; its thickness
                        ' is saved before the solver thickness replaces it.
                        mvarStoredInsulationThickness = HTResistance(3).Thickness
                        HTResistance(3).Thickness = GetSolverValueInUserUnits( _
                                                    solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        HTResistance(3).Thickness = mvarStoredInsulationThickness
                    End If
                Case Else

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns a parameter's current solver value in user units, and passes back the raw solver
    ''' value through SolverValue and the unit name through ReturnUnits. For the design factor,
    ''' scaling factor and insulation thickness, a negative solver value counts as not set and the
    ''' input value is returned instead. The XTS type, any other type, and parameters outside 0 to 3
    ''' leave the result at 0 and ReturnUnits empty.
    ''' </summary>
    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, _
                                Optional ByRef GSCParameter As Integer = 0, _
                                Optional ByRef ReturnUnits As String = "", _
                                Optional ByRef SolverValue As Single = 0) As Single

        ReturnUnits = ""

        Select Case solverValueType
            Case solverValueTypeEnum.solverValueTypeXTS
            Case solverValueTypeEnum.solverValueTypeGSC
                Select Case GSCParameter
                    Case 0
                        SolverValue = DesignFactorSolver
                        If SolverValue >= 0 Then
                            GetSolverValueInUserUnits = SolverValue
                        Else
                            GetSolverValueInUserUnits = DesignFactor(diaChangeEnum.diaInput)
                        End If
                        ReturnUnits = "None"
                    Case 1
                        Select Case mvarRoughnessType
                            Case rghSpecEpsilon
                                ' When RoughnessUnits is recognised, both branches return
                                ' eps(diaSolver) converted from feet, whatever its sign; without
                                ' recognised units the value is returned unconverted and labelled
                                ' feet.
                                SolverValue = eps(diaChangeEnum.diaSolver)
                                If SolverValue >= 0 And UnitsExist(RoughnessUnits) Then
                                    GetSolverValueInUserUnits = SolverValue * Convert_From_Feet(RoughnessUnits)
                                    ReturnUnits = RoughnessUnits
                                ElseIf UnitsExist(RoughnessUnits) Then
                                    GetSolverValueInUserUnits = eps(diaChangeEnum.diaSolver) * Convert_From_Feet(RoughnessUnits)
                                    ReturnUnits = RoughnessUnits
                                Else
                                    GetSolverValueInUserUnits = eps(diaChangeEnum.diaSolver)
                                    ReturnUnits = "feet"
                                End If
                            Case rghSpecEpsD
                                ' The division uses the input ID, not the solver ID, the same as
                                ' TransferSolverValuesToUser.
                                SolverValue = epsSolver
                                If SolverValue >= 0 Then
                                    GetSolverValueInUserUnits = CType(SolverValue / IDFeet(diaChangeEnum.diaInput), Single)
                                    ReturnUnits = "None"
                                Else
                                    GetSolverValueInUserUnits = CType(eps(diaChangeEnum.diaSolver) / IDFeet(diaChangeEnum.diaInput), Single)
                                    ReturnUnits = "None"
                                End If
                            Case rghSpecCHW
                                'Compute the effective roughness for this specific Harzen-Williams (ft,lbm,sec units) ft/sec value
                                SolverValue = DesignFactorSolver
                                If SolverValue > 0.0# Then
                                    ' A larger solver design factor lowers the effective
                                    ' coefficient: with mvarRoughness 120 and a design factor of
                                    ' 2, 0.5^0.54 ≈ 0.688 puts about 82.5 in mvarSolverRoughness.
                                    ' A design factor of 0 or less skips this update and returns
                                    ' the input roughness.
                                    mvarSolverRoughness = CType(((1.0! / SolverValue) ^ 0.54 * mvarRoughness), _
                                                          Single)
                                    GetSolverValueInUserUnits = RoughnessSelect(diaChangeEnum.diaSolver)
                                Else
                                    GetSolverValueInUserUnits = RoughnessSelect(diaChangeEnum.diaInput)
                                End If
                                ' Side effect: the solver design factor is set back to the input
                                ' design factor after use, so a second call for a Hazen-Williams
                                ' type works from the input value rather than the optimizer's
                                ' trial.
                                DesignFactorSolver = DesignFactor(diaChangeEnum.diaInput)
                                ReturnUnits = "None"
                            Case rghSpecHW
                                'Compute the effective roughness for this specific Hazen-Williams ft,lbm,sec (C) value
                                SolverValue = DesignFactorSolver
                                If SolverValue > 0.0# Then
                                    ' Here the design factor multiplies the input roughness
                                    ' directly, e.g. 1.5 × 0.02 = 0.03; the same reset of
                                    ' DesignFactorSolver follows.
                                    mvarSolverRoughness = CType(SolverValue * RoughnessSelect(diaChangeEnum.diaInput), Single)
                                    GetSolverValueInUserUnits = RoughnessSelect(diaChangeEnum.diaSolver)
                                Else
                                    GetSolverValueInUserUnits = RoughnessSelect(diaChangeEnum.diaInput)
                                End If
                                DesignFactorSolver = DesignFactor(diaChangeEnum.diaInput)
                                ReturnUnits = "None"
                            Case rghSpecSI
                                SolverValue = epsSolver
                                ' Unlike the absolute type, the first branch converts epsSolver
                                ' itself and needs it to be strictly positive; otherwise
                                ' eps(diaSolver) is converted, or returned raw with units None
                                ' when RoughnessUnits is not recognised.
                                If SolverValue > 0.0# And UnitsExist(RoughnessUnits) Then
                                    GetSolverValueInUserUnits = SolverValue * Convert_From_s2_ft5(RoughnessUnits)
                                    ReturnUnits = RoughnessUnits
                                ElseIf UnitsExist(RoughnessUnits) Then
                                    GetSolverValueInUserUnits = eps(diaChangeEnum.diaSolver) * Convert_From_s2_ft5(RoughnessUnits)
                                    ReturnUnits = RoughnessUnits
                                Else
                                    GetSolverValueInUserUnits = eps(diaChangeEnum.diaSolver)
                                    ReturnUnits = "None"
                                End If
                        End Select
                    Case 2
                        SolverValue = ScalingFactorSolver
                        If SolverValue >= 0 Then
                            GetSolverValueInUserUnits = SolverValue
                            ReturnUnits = "Percent"
                        Else
                            GetSolverValueInUserUnits = ScalingFactor(diaChangeEnum.diaInput)
                            ReturnUnits = "Percent"
                        End If
                    Case 3
                        ' Insulation thickness comes from heat-transfer resistance row 3, which
                        ' reports its own solver or input thickness units.
                        SolverValue = HTResistance(3).SolverThickness
                        If SolverValue >= 0 Then
                            GetSolverValueInUserUnits = SolverValue
                            ReturnUnits = HTResistance(3).SolverThicknessUnits
                        Else
                            GetSolverValueInUserUnits = HTResistance(3).Thickness
                            ReturnUnits = HTResistance(3).ThicknessUnits
                        End If
                    Case Else
                End Select
            Case Else
        End Select

    End Function

    ''' <summary>
    ''' Writes a trial value (default 1) into the solver-side field for one GSC parameter. Roughness
    ''' of the two Hazen-Williams types shares DesignFactorSolver with parameter 0, so setting
    ''' either one overwrites the other's trial value.
    ''' </summary>
    Public Sub TransferXTSAndGSCValuesToSolver(ByVal solverValueType As solverValueTypeEnum, _
                            Optional ByVal GSCParameter As Integer = 0, _
                            Optional ByVal ValueToSet As Single = 1!)

        'Transfer XTS, GSC, and non-dimensional values from the user variables to the solver array
        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
            Select Case GSCParameter
                Case 0
                    DesignFactorSolver = ValueToSet
                Case 2
                    ScalingFactorSolver = ValueToSet
                Case 1
                    Select Case RoughnessType
                        Case rghSpecEpsilon, rghSpecEpsD, rghSpecSI
                            epsSolver = ValueToSet
                        Case rghSpecCHW, rghSpecHW
                            DesignFactorSolver = ValueToSet
                    End Select
                Case 3
                    ' Insulation thickness is set only when heat transfer is modeled with model 2
                    ' or 5 and row 3 already has a positive solver thickness in feet; otherwise
                    ' the call does nothing.
                    If IsHeatTransferModeled() And (HeatTransferModel = 2 Or HeatTransferModel = 5) Then                'Insulation on the pipe
                        If HTResistance(3).ThicknessFeet(diaChangeEnum.diaSolver) > 0.0# Then
                            HTResistance(3).SolverThickness = ValueToSet
                        End If
                    End If
                Case Else
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Input kinds return the user value; solver kinds return DesignFactorSolver only when it is
    ''' above 0, and the user value otherwise. The setter always writes the user value.
    ''' GetSolverValueInUserUnits accepts a solver value of exactly 0, while this getter falls back
    ''' to the user value.
    ''' </summary>
    Public Property DesignFactor(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    DesignFactor = mvarDesignFactor
                Case Else
                    ' Cases diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced, diaChangeEnum.diaSolverInitial
                    If DesignFactorSolver > 0.0# Then
                        DesignFactor = DesignFactorSolver
                    Else
                        DesignFactor = mvarDesignFactor
                    End If
            End Select
        End Get
        Set(ByVal Value As Single)
            mvarDesignFactor = Value
        End Set
    End Property

    ''' <summary>
    ''' Chooses the same way as DesignFactor, using ScalingFactorSolver and mvarScalingFactor.
    ''' </summary>
    Public Property ScalingFactor(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    ScalingFactor = mvarScalingFactor
                Case Else
                    ' Cases diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced, diaChangeEnum.diaSolverInitial
                    If ScalingFactorSolver > 0.0# Then
                        ScalingFactor = ScalingFactorSolver
                    Else
                        ScalingFactor = mvarScalingFactor
                    End If
            End Select
        End Get
        Set(ByVal Value As Single)
            mvarScalingFactor = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns True at the first applied GSC variable with object type 0, a tag equal to this
    ''' pipe's mvarNumber and the given parameter type; variables that are not applied are ignored,
    ''' and an empty variable list gives False.
    ''' </summary>
    Public Function IsGSCVariableTypeUsed(ByRef GSCVarType As Integer) As Boolean

        Dim bReturn As Boolean
        Dim I As Integer
        Dim objVar As CGSCVariable

        bReturn = False
        For I = 1 To GSCManager.NumVariables 'cycle thru all the variables
            objVar = GSCManager.VariableObj(I)
            If objVar.Apply Then
                If objVar.ObjectType = 0 And objVar.ObjectTag = mvarNumber Then
                    If objVar.ParameterType = GSCVarType Then
                        bReturn = True
                        Exit For
                    End If
                End If
            End If
            objVar = Nothing
        Next

        IsGSCVariableTypeUsed = bReturn

    End Function


    ''' <summary>
    ''' Turns the manager's set index into a set ID. The set is added with version 2 when it is to
    ''' be used and not yet present, and removed when it is not to be used but present; the other
    ''' two combinations change nothing.
    ''' </summary>
    Public Sub UpdateDesignAlertUsage(ByRef DASetIndex As Integer, ByRef UseDASet As Boolean)

        Dim idxa As Integer
        Dim DASetID As Integer

        DASetID = DesignAlertMgr.DesignAlertSet(DASetIndex).DASetID
        idxa = GetDesignAlertIndexInObject(DASetID)

        If UseDASet Then
            If idxa = 0 Then AddDesignAlert(DASetID, 2)
        Else
            If idxa > 0 Then RemoveDesignAlert(DASetID)
        End If

    End Sub

    ''' <summary>
    ''' Linear search of the 1-based ID array; returns the first matching position, or 0 when the ID
    ''' is absent or NumDesignAlerts is 0.
    ''' </summary>
    Public Function GetDesignAlertIndexInObject(ByVal DASetID As Integer) As Integer

        Dim i As Integer

        For i = 1 To NumDesignAlerts
            If mvarDesignAlertSetID(i) = DASetID Then
                GetDesignAlertIndexInObject = i
                Exit Function
            End If
        Next i

        GetDesignAlertIndexInObject = 0

    End Function


    Public Sub AddDesignAlert(ByVal DASetID As Integer, ByVal DASetVersion As Integer)

        'DESCRIPTION:   Appends a DesignAlert to the object

        Dim i As Integer

        ' An ID already in the list is ignored, so the arrays never hold duplicates and the
        ' existing version is kept.
        For i = 1 To NumDesignAlerts
            If mvarDesignAlertSetID(i) = DASetID Then
                Exit Sub
            End If
        Next i

        NumDesignAlerts = NumDesignAlerts + 1

        ' Both parallel arrays grow to indices 0 to NumDesignAlerts together; slot 0 stays unused
        ' and the new entry goes in the top index.
        ReDim Preserve mvarDesignAlertSetID(NumDesignAlerts)
        ReDim Preserve mvarDesignAlertVersion(NumDesignAlerts)

        mvarDesignAlertSetID(NumDesignAlerts) = DASetID
        mvarDesignAlertVersion(NumDesignAlerts) = DASetVersion

    End Sub

    Public Sub ClearAllDesignAlerts()

        ' ReDim to 0 drops every entry and leaves only slot 0 in each array.
        NumDesignAlerts = 0
        ReDim mvarDesignAlertSetID(NumDesignAlerts)
        ReDim mvarDesignAlertVersion(NumDesignAlerts)

    End Sub

    Public Sub RemoveDesignAlert(ByVal DASetID As Integer)


        Dim idxa As Integer
        Dim i As Integer

        ' Entries above the removed one move down one place, then both arrays shrink by one; e.g.
        ' IDs 10, 20, 30 with 20 removed become 10, 30. An absent ID leaves everything unchanged.
        idxa = GetDesignAlertIndexInObject(DASetID)
        If idxa > 0 Then
            For i = idxa To NumDesignAlerts - 1
                'shift array of saved values to the left to overwrite removed item
                mvarDesignAlertSetID(i) = mvarDesignAlertSetID(i + 1)
                mvarDesignAlertVersion(i) = mvarDesignAlertVersion(i + 1)
            Next i

            'decrement array and get rid of data in top index
            NumDesignAlerts = NumDesignAlerts - 1
            ReDim Preserve mvarDesignAlertSetID(NumDesignAlerts)
            ReDim Preserve mvarDesignAlertVersion(NumDesignAlerts)
        End If


    End Sub

    ''' <summary>
    ''' Returns True at the first loss in AddLossObj that lies in this pipe and whose AddLossMgr
    ''' entry exists and has dynamic K; a loss whose manager entry is Nothing is skipped.
    ''' </summary>
    Private Function PipeHasDynamicLosses() As Boolean

        Dim J As Integer
        Dim DynamicKLoss As Boolean
        DynamicKLoss = False
        With AddLossObj
            For J = 1 To .NumAddLosses
                If .LossInPipe(J) Then
                    If AddLossMgr.AddLossItem(.LossIndex(J)) IsNot Nothing Then
                        If AddLossMgr.AddLossItem(.LossIndex(J)).IsDynamicK Then
                            DynamicKLoss = True
                            Exit For
                        End If
                    End If
                End If
            Next J
        End With
        PipeHasDynamicLosses = DynamicKLoss

    End Function

    ''' <summary>
    ''' Totals the equivalent length of the fittings counted in PipeEquivLengthTableQuantities slots
    ''' 0 to 7 and returns that total.
    ''' </summary>
    Public Function Update_Pipe_EquivLength_Total() As Single

        Dim F_L As Single
        Dim SinglePipe_Hf As Single
        Dim TotalEquivLength As Single
        Dim LR As Single
        Dim J As Integer
        Dim TmpType As equivLengthFittingTypeEnum
        Dim TmpUserOption As Integer
        Dim IDInsideTmp As Single

        TotalEquivLength = 0.0#

        ' The fitting routines take the ID in inches: an ID already in inches is used as entered;
        ' otherwise the solver reduced ID in feet is multiplied by 12, e.g. 0.5 gives 6.
        If IDUnits = "inches" Then
            IDInsideTmp = ID
        Else
            IDInsideTmp = CType(IDFeet(diaChangeEnum.diaSolverReduced) * 12.0#, Single) 'from feet to inches
        End If

        ' A Hazen-Williams C roughness type passes its own coefficient to the fitting routines;
        ' every other type passes 120.
        If Me.mvarRoughnessType = rghSpecCHW Then
            LR = Me.mvarRoughness
        Else
            LR = 120.0#
        End If

        ' Slot 0 is a user-added length, added as it is; slots 1 to 3 are elbows with options 0 to
        ' 2, slot 4 is a tee with option 0, and slots 5 to 7 are valves with options 0 to 2. Slots
        ' with a quantity of 0 or less are skipped.
        For J = 0 To 7
            If PipeEquivLengthTableQuantities(J) > 0.0# Then
                'Equiv Length is for a fitting type
                If J >= 1 And J <= 3 Then         'Elbow

                    TmpType = equivLengthFittingTypeEnum.equivLengthFittingTypeElbow
                    Select Case J
                        Case 1
                            TmpUserOption = 0
                        Case 2
                            TmpUserOption = 1
                        Case 3
                            TmpUserOption = 2
                    End Select
                ElseIf J = 4 Then                'Tee

                    TmpType = equivLengthFittingTypeEnum.equivLengthFittingTypeTee
                    TmpUserOption = 0
                ElseIf J >= 5 And J <= 7 Then    'Valve

                    TmpType = equivLengthFittingTypeEnum.equivLengthFittingTypeValve
                    Select Case J
                        Case 5
                            TmpUserOption = 0
                        Case 6
                            TmpUserOption = 1
                        Case 7
                            TmpUserOption = 2
                    End Select
                Else
                    TmpType = equivLengthFittingTypeEnum.equivLengthFittingTypeUserAdded
                End If

                Select Case TmpType
                    Case equivLengthFittingTypeEnum.equivLengthFittingTypeElbow
                        ' F_L, set by the call, is used as the equivalent length of one fitting,
                        ' so the total grows by F_L times the quantity; e.g. 3 elbows with F_L 4
                        ' add 12.
                        EquivLengthLossTypeValues_Elbows(SystemData.AltLossFactorMethod, TmpUserOption, _
                                                                     IDInsideTmp, SinglePipe_Hf, _
                                                                     F_L, LR)
                        TotalEquivLength = TotalEquivLength + (F_L * PipeEquivLengthTableQuantities(J))
                    Case equivLengthFittingTypeEnum.equivLengthFittingTypeTee
                        EquivLengthLossTypeValues_Tees(SystemData.AltLossFactorMethod, TmpUserOption, _
                                                                     IDInsideTmp, SinglePipe_Hf, _
                                                                     F_L, LR)
                        TotalEquivLength = TotalEquivLength + (F_L * PipeEquivLengthTableQuantities(J))
                    Case equivLengthFittingTypeEnum.equivLengthFittingTypeValve
                        EquivLengthLossTypeValues_Valves(SystemData.AltLossFactorMethod, TmpUserOption, _
                                                                     IDInsideTmp, SinglePipe_Hf, _
                                                                     F_L, LR)
                        TotalEquivLength = TotalEquivLength + (F_L * PipeEquivLengthTableQuantities(J))
                    Case equivLengthFittingTypeEnum.equivLengthFittingTypeUserAdded
                        TotalEquivLength = TotalEquivLength + PipeEquivLengthTableQuantities(J)
                End Select
            End If
        Next J

        With COMPDATA.SystemData
            ' For the metric equivalent-length method the total is scaled by
            ' Convert_To_Feet("meters") before it is returned; the English method and every other
            ' method return it unscaled.
            Select Case .AltLossFactorMethod
                Case alternateLossMethodEnum.alternateLossMethodEquivLength_English
                Case alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                    TotalEquivLength = Convert_To_Feet("meters") * TotalEquivLength

            End Select
        End With

        Update_Pipe_EquivLength_Total = TotalEquivLength

    End Function

End Class
