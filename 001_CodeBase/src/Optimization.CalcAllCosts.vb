Partial Module Optimization

    ''' <summary>
    ''' Works out, for each cost type CostTypes(1 to NumCostTypes), the cost of every pipe (its own
    ''' cost and its fittings' cost) and every junction, stores it in the object (CostType,
    ''' CostTypeAmount, AddLossCostTypeAmount, SolverCost) and returns the sum in TotalCost. Pipes
    ''' and junctions count when their sizing level puts cost in the objective (level 3 and up), and
    ''' with IncludeNonOptimized also when it is cost report only; the others keep the "no value"
    ''' flag. Monetary types sum the object's cost items (a pipe's come from its unique pipe,
    ''' fittings by the count of each fitting ID in the pipe) through CalcCostItemValue, times the
    ''' object's cost multiplier; engineering types are the pipe's inner volume (ft3), inner
    ''' surface (ft2), pipe mass or pipe and fluid mass (lbm). Group cost rules are applied last
    ''' (AdjustGroupCosts). With RecordCostDBDesc the cost databases each amount came from are
    ''' noted with it.
    ''' </summary>
    Public Sub CalcAllCosts(ByRef NumCostTypes As Integer, ByRef CostTypes() As optobjCostTypeEnum, ByRef TotalCost As Double, ByVal IncludeNonOptimized As Boolean, ByVal RecordCostDBDesc As Boolean)
        Dim p, j, J1 As Integer
        Dim LifeHours As Single
        Dim ObjCost, FittingCost As Double

        If EXE_Mode Then On Error Resume Next

        TotalCost = 0
        If UnitsExist(CostSettings.SystemLifeUnits) Then LifeHours = CSng(CostSettings.SystemLife * Convert_To_hrs(CostSettings.SystemLifeUnits))

        For p = 1 To MaxPipeIndex
            If PipeObj(p) Is Nothing Then Continue For
            With PipeObj(p)
                If .NumCostTypeAmounts(COMPDATA.objtypesEnum.objtypePipe) <> NumCostTypes Then .ResetCostTypeAmounts(NumCostTypes, COMPDATA.objtypesEnum.objtypePipe)
                If .NumCostTypeAmounts(COMPDATA.objtypesEnum.objtypeAddLoss) <> NumCostTypes Then .ResetCostTypeAmounts(NumCostTypes, COMPDATA.objtypesEnum.objtypeAddLoss)
                .SolverCost = 0
                For J1 = 1 To NumCostTypes
                    .CostType(J1) = CostTypes(J1)
                    .AddLossCostType(J1) = CostTypes(J1)
                    If Not IsCostCounted(.OptimizeFlag, IncludeNonOptimized) Then
                        .CostTypeAmount(J1) = GetSpecialOutputFlags(3, False)
                        .AddLossCostTypeAmount(J1) = GetSpecialOutputFlags(3, False)
                        Continue For
                    End If
                    ObjCost = 0
                    FittingCost = 0
                    If IsEngineeringCostType(CostTypes(J1)) Then
                        ObjCost = PipeEngineeringValue(p, CostTypes(J1))
                    Else
                        PipeItemCosts(p, CostTypes(J1), J1, LifeHours, RecordCostDBDesc, ObjCost, FittingCost)
                        ObjCost = ObjCost * .GetCostMult(CostTypes(J1)) * Convert_To_Decimal(.CostMultUnits)
                        FittingCost = FittingCost * .GetCostMult(0) * Convert_To_Decimal(.CostMultUnits)
                        ' An existing pipe left at its initial size costs nothing when so marked.
                        If .ZeroCostIfOptIsInitial <> 0 And .IDFeet(GlobalMod.diaChangeEnum.diaSolver) = .IDFeet(GlobalMod.diaChangeEnum.diaInput) Then ObjCost = 0
                    End If
                    .CostTypeAmount(J1) = ObjCost
                    .AddLossCostTypeAmount(J1) = FittingCost
                    .SolverCost = .SolverCost + ObjCost + FittingCost
                    TotalCost = TotalCost + ObjCost + FittingCost
                Next J1
            End With
        Next p

        For j = 1 To MaxJctIndex
            If JctObj(j) Is Nothing Then Continue For
            With JctObj(j)
                If .NumCostTypeAmounts <> NumCostTypes Then .ResetCostTypeAmounts(NumCostTypes)
                .SolverCost = 0
                For J1 = 1 To NumCostTypes
                    .CostType(J1) = CostTypes(J1)
                    If Not IsCostCounted(.JctOptimizationLevel, IncludeNonOptimized) Then
                        .CostTypeAmount(J1) = GetSpecialOutputFlags(3, False)
                        Continue For
                    End If
                    ObjCost = 0
                    ' Junctions have no engineering cost values.
                    If Not IsEngineeringCostType(CostTypes(J1)) Then
                        ObjCost = JctItemCosts(j, CostTypes(J1), J1, LifeHours, RecordCostDBDesc)
                        ObjCost = ObjCost * .GetCostMult(CostTypes(J1)) * Convert_To_Decimal(.CostMultUnits)
                    End If
                    .CostTypeAmount(J1) = ObjCost
                    .SolverCost = .SolverCost + ObjCost
                    TotalCost = TotalCost + ObjCost
                Next J1
            End With
        Next j

        AdjustGroupCosts(NumCostTypes, CostTypes, TotalCost, IncludeNonOptimized)
    End Sub

    ''' <summary>
    ''' A sizing level (optlevelEnum) whose cost is counted: in the objective or sized, or cost
    ''' report only when IncludeNonOptimized.
    ''' </summary>
    Private Function IsCostCounted(ByVal Level As Integer, ByVal IncludeNonOptimized As Boolean) As Boolean
        Return Level >= optlevelEnum.optlevelCostInObjective Or (IncludeNonOptimized And Level = optlevelEnum.optlevelCostReportOnly)
    End Function

    Private Function IsEngineeringCostType(ByVal CostType As optobjCostTypeEnum) As Boolean
        Return CostType >= optobjCostTypeEnum.optobjCostTypeFlowVolume And CostType <= optobjCostTypeEnum.optobjCostTypeLastValue
    End Function

    ''' <summary>
    ''' A pipe's engineering value in solver units: inner volume (ft3), inner surface (ft2), pipe
    ''' mass, or pipe plus fluid mass (lbm; the fluid at the mean of the solver's end densities).
    ''' </summary>
    Private Function PipeEngineeringValue(ByVal PipeIndex As Integer, ByVal CostType As optobjCostTypeEnum) As Double
        Dim Length As Double = PipeObj(PipeIndex).LengthTotalFeet
        Dim Volume As Double = PipeObj(PipeIndex).Area(GlobalMod.diaChangeEnum.diaSolver) * Length
        Dim PipeMass As Double = PipeUnitMass(PipeIndex) * Length

        Select Case CostType
            Case optobjCostTypeEnum.optobjCostTypeFlowVolume
                Return Volume
            Case optobjCostTypeEnum.optobjCostTypeInnerSurface
                Return Math.PI * PipeObj(PipeIndex).IDFeet(GlobalMod.diaChangeEnum.diaSolver) * Length
            Case optobjCostTypeEnum.optobjCostTypePipeWeight
                Return PipeMass
            Case optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                Dim Rho As Double = 0
                If PipeIndex <= PipeResults.GetUpperBound(0) Then Rho = (PipeResults(PipeIndex).Rho1 + PipeResults(PipeIndex).Rho2) / 2
                Return PipeMass + Volume * Rho
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' The mass per foot (lbm/ft) of the pipe's unique pipe (material, size, type), 0 when it has
    ''' none; a pipe in sizing weighs its candidate sizes about its size (PipeUniquePipes).
    ''' </summary>
    Private Function PipeUnitMass(ByVal PipeIndex As Integer) As Single
        Dim UIndex(4) As Integer
        Dim Weight(4) As Single
        Dim Mass As Single = 0
        PipeUniquePipes(PipeIndex, UIndex, Weight)
        For u As Integer = 1 To 2
            If UIndex(u) >= 1 And UIndex(u) <= COMPDATA.UniquePipeSet.NumUniquePipes Then Mass = Mass + Weight(u) * COMPDATA.UniquePipeSet.Item(UIndex(u)).LbmMassPerFt
        Next u
        Return Mass
    End Function

    ''' <summary>
    ''' The unique pipes a pipe's cost and mass come from in UIndex(1 to 2), each with its weight:
    ''' for a pipe in sizing its candidate set's sizes about its size as GetClosestDiscretePipe
    ''' gives them (its size alone when it is one of them), else its own unique pipe.
    ''' </summary>
    Private Sub PipeUniquePipes(ByVal PipeIndex As Integer, ByRef UIndex() As Integer, ByRef Weight() As Single)
        If PipeObj(PipeIndex).OptimizeFlag >= 3 Then
            GetClosestDiscretePipe(PipeIndex, Weight(1), Weight(2), UIndex(1), UIndex(2), Weight(3), Weight(4), UIndex(3), UIndex(4))
        Else
            UIndex(1) = PipeObj(PipeIndex).UniquePipeIndex
            Weight(1) = 1
        End If
    End Sub

    ''' <summary>
    ''' The cost of one type from the cost items of a pipe's unique pipe: items for the pipe itself
    ''' add to PipeCost, items for a fitting (RefersToType 5, the fitting's add loss ID in
    ''' RefersToName) add to FittingCost once for each such fitting in the pipe. A pipe in sizing
    ''' takes the unique pipes of its candidate set's sizes about its size, weighted as
    ''' GetClosestDiscretePipe gives them (its size alone when it is one of them).
    ''' </summary>
    Private Sub PipeItemCosts(ByVal PipeIndex As Integer, ByVal CostType As optobjCostTypeEnum, ByVal CostTypeIndex As Integer, ByVal LifeHours As Single, ByVal RecordCostDBDesc As Boolean, ByRef PipeCost As Double, ByRef FittingCost As Double)
        Dim UIndex(4) As Integer
        Dim Weight(4) As Single
        Dim u, k, f, Count As Integer
        Dim Item As CCostItem
        Dim Length As Single = PipeObj(PipeIndex).LengthTotalFeet
        Dim Diameter As Single = CSng(PipeObj(PipeIndex).IDFeet(GlobalMod.diaChangeEnum.diaSolver))
        Dim Mass As Single
        Dim Amount, SizeValue As Single

        PipeCost = 0
        FittingCost = 0
        PipeUniquePipes(PipeIndex, UIndex, Weight)

        For u = 1 To 2
            If UIndex(u) < 1 Or UIndex(u) > COMPDATA.UniquePipeSet.NumUniquePipes Or Weight(u) = 0 Then Continue For
            With COMPDATA.UniquePipeSet.Item(UIndex(u))
                Mass = .LbmMassPerFt * Length
                For k = 1 To .NumCostItems
                    Item = .CostItem(k)
                    If Item Is Nothing OrElse Item.CostType <> CostType Then Continue For
                    Count = 1
                    If Item.RefersToType = 5 Then
                        Count = 0
                        With PipeObj(PipeIndex).AddLossObj
                            For f = 1 To .NumAddLosses
                                If ToSTR(.LossID(f)) = Trim(Item.RefersToName) Then Count = Count + Math.Max(.Quantity(f), 1)
                            Next f
                        End With
                        If Count = 0 Then Continue For
                    End If
                    Select Case Item.CostPer
                        Case costperEnum.costperLength : Amount = Length
                        Case costperEnum.costperDiameter : Amount = Diameter
                        Case costperEnum.costperWeight : Amount = Mass
                        Case costperEnum.costperTime, costperEnum.costperTimeperItem : Amount = LifeHours
                        Case costperEnum.costperTimeperLength : Amount = LifeHours * Length
                        Case costperEnum.costperTimeperMass : Amount = LifeHours * Mass
                        Case costperEnum.costperPower, costperEnum.costperEnergy : Amount = 0
                        Case Else : Amount = 1
                    End Select
                    SizeValue = ScaleTableValue(Item, Diameter, 0, LifeHours)
                    With PipeObj(PipeIndex)
                        If Item.RefersToType = 5 Then
                            FittingCost = FittingCost + Weight(u) * Count * Item.CalcCostItemValue(Amount, SizeValue, .ServiceStart, .ServiceEnd, .ServiceUnits)
                            If RecordCostDBDesc Then .AddLossCostTypeDBDesc(CostTypeIndex) = Item.CostDBDesc
                        Else
                            PipeCost = PipeCost + Weight(u) * Item.CalcCostItemValue(Amount, SizeValue, .ServiceStart, .ServiceEnd, .ServiceUnits)
                            If RecordCostDBDesc Then .CostTypeDBDesc(CostTypeIndex) = Item.CostDBDesc
                        End If
                    End With
                Next k
            End With
        Next u
    End Sub

    ''' <summary>
    ''' The cost of one type from a junction's cost items. An item counts once for each pump of a
    ''' pump junction. Power is a compressor's overall power, as its summary gives it (Btu/s),
    ''' energy that power over the system life (kW-hr); the size of a junction is the largest inner
    ''' diameter of its pipes.
    ''' </summary>
    Private Function JctItemCosts(ByVal JctIndex As Integer, ByVal CostType As optobjCostTypeEnum, ByVal CostTypeIndex As Integer, ByVal LifeHours As Single, ByVal RecordCostDBDesc As Boolean) As Double
        Dim k, i As Integer
        Dim Item As CCostItem
        Dim Units As Integer = 1
        Dim Size As Single = 0
        Dim Power As Single = 0
        Dim Values() As Double = Nothing
        Dim Amount, SizeValue As Single
        Dim Cost As Double = 0

        With JctObj(JctIndex)
            For i = 1 To .NumberOfPipes
                If .PipeIndex(i) > 0 Then Size = Math.Max(Size, CSng(PipeObj(.PipeIndex(i)).IDFeet(GlobalMod.diaChangeEnum.diaSolver)))
            Next i
            If .JctType = JunctionTypeEnum.PUMP Then
                If .JPump.NumPumps <> 0 Then Units = Math.Abs(.JPump.NumPumps)
                GetPumpSumOutputVars(1, {0, JctIndex}, Values, pumpsumOutputEnum.pumpsumOverallPower, "", 0, True, False)
                Power = CSng(Math.Max(Values(1), 0))
            End If

            For k = 1 To .NumCostItems
                Item = .CostItem(k)
                If Item Is Nothing OrElse Item.CostType <> CostType Then Continue For
                Select Case Item.CostPer
                    Case costperEnum.costperItem : Amount = Units
                    Case costperEnum.costperDiameter : Amount = Size
                    Case costperEnum.costperPower : Amount = Power
                    Case costperEnum.costperEnergy : Amount = Power * Convert_From_Btu_p_s("kW") * LifeHours
                    Case costperEnum.costperTime : Amount = LifeHours
                    Case costperEnum.costperTimeperItem : Amount = LifeHours * Units
                    Case Else : Amount = 0
                End Select
                SizeValue = ScaleTableValue(Item, Size, Power, LifeHours)
                Cost = Cost + Item.CalcCostItemValue(Amount, SizeValue, .ServiceStart, .ServiceEnd, .ServiceUnits)
                If RecordCostDBDesc Then .CostTypeDBDesc(CostTypeIndex) = Item.CostDBDesc
            Next k
        End With
        Return Cost
    End Function

    ''' <summary>
    ''' Fills Values(PipeIndex) for every pipe with the heat transfer output ParamID
    ''' (PipeHTOutputEnum), in Units, or in solver units when Units is "". The solution gives the
    ''' fluid's static and stagnation temperatures at the pipe's ends, the ambient temperature and
    ''' the temperatures of its resistance grid (PipeResults' TLayer): the inner wall, and the outer
    ''' surface of the pipe wall (resistance 2) and of each insulation layer (3 to 5), whose inner
    ''' surface is the outer surface of the layer inside it; a pipe without the grid gets the N/A
    ''' flag for these.
    ''' </summary>
    Public Sub GetPipeHTOutputVars(ByRef Values() As Double, ByVal ParamID As Integer, Optional ByVal Units As String = "", Optional ByVal Index As Integer = -1)
        Dim OutParam, r, i As Integer
        Select Case ParamID
            Case PipeHTOutputEnum.pipehtoutTFluidInlet : OutParam = PipeOutputParameters.OUT_PIPE_T_IN
            Case PipeHTOutputEnum.pipehtoutTFluidOutlet : OutParam = PipeOutputParameters.OUT_PIPE_T_OUT
            Case PipeHTOutputEnum.pipehtoutToFluidInlet : OutParam = PipeOutputParameters.OUT_PIPE_TO_IN
            Case PipeHTOutputEnum.pipehtoutToFluidOutlet : OutParam = PipeOutputParameters.OUT_PIPE_TO_OUT
            Case PipeHTOutputEnum.pipehtoutTInWallInlet : OutParam = PipeOutputParameters.OUT_PIPE_TWALL_IN
            Case PipeHTOutputEnum.pipehtoutTInWallOutlet : OutParam = PipeOutputParameters.OUT_PIPE_TWALL_OUT
            Case PipeHTOutputEnum.pipehtoutTAmbient : OutParam = PipeOutputParameters.OUT_PIPE_TAMB
            Case Else : OutParam = 0
        End Select
        If OutParam > 0 Then
            GetPipeOutputVars(Values, OutParam, Units, Index, False, Units <> "")
        Else
            If Values Is Nothing OrElse Values.GetUpperBound(0) < MaxPipeIndex Then ReDim Preserve Values(MaxPipeIndex)
            'the resistance whose outer surface it is (an inner surface: the layer's place less one)
            Select Case ParamID
                Case 4 To 7 : r = ParamID - 2
                Case 10 To 13 : r = ParamID - 8
                Case 15 To 17 : r = ParamID - 12
                Case 18 To 20 : r = ParamID - 15
            End Select
            For p As Integer = 1 To MaxPipeIndex
                Values(p) = GetSpecialOutputFlags(3, False)
                If r = 0 OrElse PipeObj(p) Is Nothing OrElse p > PipeResults.GetUpperBound(0) OrElse PipeResults(p).TLayer Is Nothing Then Continue For
                i = Enumerable.Range(1, 5).First(Function(k) PipeObj(p).HTResistanceOrder(k) = r) - If(ParamID >= 15, 1, 0)
                Values(p) = PipeResults(p).TLayer(i, If((ParamID >= 8 And ParamID <= 13) Or ParamID >= 18, 2, 1))
                If Units <> "" Then Values(p) = ConvertTemperature(CSng(Values(p)), "", Units)
            Next p
        End If
    End Sub

    ''' <summary>
    ''' The value a cost item's size scale table is read at, by the table's kind: a size (feet), a
    ''' time (the system life, hours) or a power (Btu/s); 0 for a Cv table or none.
    ''' </summary>
    Private Function ScaleTableValue(ByVal Item As CCostItem, ByVal SizeFeet As Single, ByVal PowerBtuPerSec As Single, ByVal LifeHours As Single) As Single
        Dim TableIndex As Integer
        If Item.SizeScaleTable = "None" Or EmptyString(Item.SizeScaleTable) Then Return 0
        TableIndex = CostScaleDatabase.GetScaleTableIndex(Item.CostFileName, Item.SizeScaleTable)
        If TableIndex = 0 Then Return 0
        Select Case CostScaleDatabase.GetScaleTableType(TableIndex)
            Case scaletableEnum.scaletableSize : Return SizeFeet
            Case scaletableEnum.scaletableTime : Return LifeHours
            Case scaletableEnum.scaletablePower : Return PowerBtuPerSec
        End Select
        Return 0
    End Function

End Module
