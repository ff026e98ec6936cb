Option Strict Off
Option Explicit On

Imports ARROW
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports MatLibArrow6

Partial Friend Class CPipe

    ' Codes of the pipe data listed for selection: the model data parameter numbers that
    ' LoadMDHeader and the saved format use.
    Private Enum SELPROPCODE
        SP_NAME = 1
        SP_DEFSTATUS = 10
        SP_LENGTH = 7
        SP_DIAMETER = 9
        SP_ROUGHNESS = 11
        SP_ADDLOSS_K = 13
        SP_DESFACTOR = 53
        SP_DESFACTOR_LOSSES = 54
        SP_DESFACTOR_HEATTRANSFER = 51
        SP_SCALINGFACTOR = 104
        SP_EQUIVALENT_DIAMETER = 105
        SP_NUMPARALLELCONNDUITS = 12
        SP_FLOW = 28
        SP_JUNCLABELS = 40
        SP_GEOMETRY = 8
        SP_MATERIALNAME = 4
        SP_SIZENAME = 5
        SP_TYPENAME = 6
        SP_HTMODELBOUNDARYTYPE = 25
        SP_AMBIENTTEMP = 26
        SP_HEATFLUXHEATRATE = 27
        SP_INSUL_DATA = 70
        SP_SPECIALCONDITION = 3
        SP_NUMBERDESIGNALERTS = 52
        SP_LABELS = 2
        SP_ONWORKSPACE = 41
        SP_INOUTPUT = 42
        SP_INREPORT = 43
        SP_SIZINGLEVEL = 30
        SP_LINK_INDEX = 33
        SP_NUMSELECTEDSIZES = 31
        SP_CONSTRAINTLIST = 32
        SP_ZERO_COST_IF_INIT = 110
        SP_COSTDBSUSED = 34
        SP_MATCOSTMULTS = 35
        SP_INSTALLCOSTMULTS = 37
        SP_MAINTCOSTMULTS = 38
        SP_LOSSCOSTMULTS = 36
        SP_SERVICESTART = 101
        SP_SERVICEEND = 102
    End Enum

    ' Parameter numbers of the geometry data listed for selection.
    Private Const SPROPCRITDIAM As Integer = 55
    Private Const SPROPCRITDIAMO As Integer = 56
    Private Const SPROPDUCT_WIDTH As Integer = 66
    Private Const SPROPDUCT_HEIGHT As Integer = 67
    Private Const SPROPAREA As Integer = 57
    Private Const SPROPPIPEWETTEDPERIMETERTOTAL As Integer = 58
    Private Const SPROPIG As Integer = 59
	
	'Pipe Variables
	
	'PROPERTY DEFINITION ARRAYS
	
    Public Function AddLossK(ByRef CalcDynamicLossesOnly As Boolean) As Single 'Added loss coefficient
        If CalcDynamicLossesOnly Then
            AddLossK = mvarAddLossObj.CalcTotalK(CalcDynamicLossesOnly, PipeIndex, 0, 0)
        Else
            AddLossK = mvarAddLossObj.CalcTotalK(CalcDynamicLossesOnly, PipeIndex, 0, GetSpecialOutputFlags(3, False))
        End If
    End Function

    Public Function GetCostMult(ByRef CostMultType As optobjCostTypeEnum) As Single 'CostMultType is an enum in GlobalMod
        Dim i As Integer
        Dim CostMultValueLocal As Single

        If mvarCostMultUnits = "Percent" Then
            CostMultValueLocal = 100
        Else
            CostMultValueLocal = 1
        End If

        For i = 1 To mvarNumCostMults
            If mvarCostMultType(i) = CostMultType Then
                CostMultValueLocal = mvarCostMultValue(i)
                Exit For
            End If
        Next

        GetCostMult = CostMultValueLocal

    End Function
    Public Function IsAllCostDBsSelected() As Boolean
        If mvarNumCostDBsUsed = 1 Then
            If mvarCostDBDesc(1) = "%ALL%" Then IsAllCostDBsSelected = True Else IsAllCostDBsSelected = False
        Else
            IsAllCostDBsSelected = False
        End If
    End Function
    Public Function IsCostDBUsed(ByRef DBDesc As String) As Boolean
        Dim i As Integer
        Dim iUsed As Integer
        If IsAllCostDBsSelected() Then
            iUsed = 1
        Else
            iUsed = 0
            For i = 1 To mvarNumCostDBsUsed
                If mvarCostDBDesc(i) = DBDesc Then iUsed = i : Exit For
            Next i
        End If
        If iUsed > 0 Then IsCostDBUsed = True Else IsCostDBUsed = False
    End Function

    Public Sub ShowSpecWindowStatus(ByRef LocalListBox As AFTListBox)
        Const DataSizeMax As Short = 100
        Const SkipNonSelected As Boolean = True
        Dim PropertyString(DataSizeMax) As String
        Dim i, NumberUndefinedProperties As Integer
        Dim PropertyDefStatus As Integer
        Dim PropertyDefinedString As String
        Dim PrevLineNumber, ReturnStatus As Integer
        Dim DefinedFlag As Boolean

        If EXE_Mode Then On Error Resume Next

        PrevLineNumber = 0
        PropertyDefStatus = CInt(IsPipeDefined(False))
        PrevLineNumber = 0
        NumberUndefinedProperties = 0
        Do
            ReturnStatus = 0
            DefinedFlag = True
            GetPropertyDefinedString(PrevLineNumber, ReturnStatus, DefinedFlag, PropertyDefinedString)
            If PrevLineNumber > 0 Then
                NumberUndefinedProperties = NumberUndefinedProperties + 1
                PropertyString(NumberUndefinedProperties) = PropertyDefinedString
            End If
        Loop Until PrevLineNumber <= 0

        If NumberUndefinedProperties > 0 Then PropertyString(0) = "(Undefined Items)" Else PropertyString(0) = "All Items Defined"

        With LocalListBox
            .BindStart()

            If NumberUndefinedProperties = 0 Then
                .AFTListAdd("   " & Trim$(PropertyString(0)), -1)
            Else
                For i = 1 To NumberUndefinedProperties
                    .AFTListAdd(Format$(i, " #0") & ")   " & Trim$(PropertyString(i)), -1)
                Next
            End If

            .BindEnd()
        End With

    End Sub
    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
        'WHEN PrevLineNumber<0 THEN, IF ReturnStatus=0,GET NUMBER OF UNDEFINED ITEMS IN PRODUCT
        '                            IF ReturnStatus<>0,GET NUMBER OF DEFINED ITEMS IN PRODUCT
        '                            SETS PrevLineNumber=-No# of undefined(defined) items
        'STARTING AT PrevLineNumer, FINDS THE NEXT UNDEFINED (DEFINED) LINE NUMBER & SETS PrevLineNumber TO THIS VALUE.
        ' A ReturnStatus=0 indicated undefined items, a ReturnStauts <>0 indicates defined items.
        ' THE DEFINED STRING IS ALSO RETURNED.
        ' IF ALL LINES HAVE BEEN CHECKED, PrevLineNumber=0 AND THE DEFINEDSTRING IS SET TO ZERO
        Dim DefinedItemNumber, i, n As Integer

        If EXE_Mode Then On Error Resume Next

        n = PrevLineNumber
        If n < 0 Then n = 1 Else n = n + 1
        DefinedItemNumber = 0
        For i = n To mvarNumPropDefs
            If mvarPropDefStatus(i) = ReturnStatus Or ReturnStatus = 2 Then
                If PrevLineNumber < 0 Then
                    DefinedItemNumber = DefinedItemNumber + 1
                Else
                    If DefinitionOnly Then
                        DefinedString = mvarPropDefString(i)
                    Else
                        If mvarPropDefStatus(i) = 0 Then DefinedString = mvarPropDefString(i) & " = Undefined" Else DefinedString = mvarPropDefString(i) & " = Defined"
                    End If
                    PrevLineNumber = i
                    Exit Sub
                End If
            ElseIf i = mvarNumPropDefs Then
                PrevLineNumber = 0
                DefinedString = ""
            End If
        Next i

        If PrevLineNumber < 0 Then
            PrevLineNumber = DefinedItemNumber
            DefinedString = ""
        Else
            PrevLineNumber = PrevLineNumber - mvarNumPropDefs
            If PrevLineNumber < 0 Then PrevLineNumber = 0
        End If
    End Sub
    Public Sub AddDesignLimit_DEAD(ByRef Param As Integer, ByRef MinMax As Integer, ByRef Value As Single, ByRef Units As String)
    End Sub
    Public Function BuildMDParams() As String
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        BuildMDParams = ToSTR(mvarNumMDParameters)
        'Add all parameters
        For i = 1 To mvarNumMDParameters
            BuildMDParams = BuildMDParams & "," & CDecimalWrite(ToSTR(mvarMDParameters(i)))
        Next i

    End Function

    Private Sub CalcPipeArea(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaInput, Optional ByRef ForceUpdate As Boolean = False) 'Sets mvarSolverIDFeet and AreaSqFt
        'diaChangeType= diaChangeEnum.diaInput to set mvarIDFeet and generate units correction
        'diaChangeType= diaChangeEnum.diaSolver to set mvarSolverIDFeet only
        'ForceUpdate is set to True if Complexity Level is 0 during Data Check
        Dim InputSize As String
        Dim InputMaterialType As String
        Dim SchedIndex As Integer
        Dim MatIndex As Integer
        Dim SizeIndex As Integer
        Dim WallThickness As Single
        Dim PipeDensity As Single
        Dim ConversionOld As String
        Dim PipeID_Input As Single
        Dim AreaPipe_Input As Single
        Dim SolverPipeIDFeetOld As Single
        Dim SolverPipeIDFeetReduced As Single
        Dim SolverPipeIDFeetReducedOld As Single
        Dim SolverAreaSqFtReducedOld As Single
        Dim PipeMassTotal As Single
        Dim PipeWettedPerimeterTotal As Single
        Dim DuctWidthFeet_Solver As Single
        Dim DuctHeightFeet_Solver As Single
        Dim DuctWidthFeetReduced_Solver As Single
        Dim DuctHeightFeetReduced_Solver As Single
        Dim DimensionReduced1 As Single
        Dim DimensionReduced2 As Single
        Dim PipeIDFeetSave As Single = -1.0#
        Dim diaChangeTypeLocal As diaChangeEnum
        Dim FlowArea As Single
        Dim FlowAreaReduced As Single
        Dim Dimension1Value As Single
        Dim Dimension2Value As Single


        If EXE_Mode Then On Error Resume Next

        If LoadFlag Then Exit Sub

        CheckInternalInsulationExists()

        Select Case diaChangeType
            Case diaChangeEnum.diaSolverReduced
                diaChangeTypeLocal = diaChangeEnum.diaSolver
            Case diaChangeEnum.diaInputReduced
                diaChangeTypeLocal = diaChangeEnum.diaInput
            Case Else
                diaChangeTypeLocal = diaChangeType
        End Select

        Select Case diaChangeTypeLocal
            Case diaChangeEnum.diaInput
                PipeID_Input = mvarIDFeet
                SolverPipeIDFeetReduced = ReducedHydraulicDiameterForInternalInsulation(diaChangeEnum.diaInput)
                AreaPipe_Input = mvarArea
                SolverAreaSqFtReducedOld = ReducedAreaForInternalInsulation(diaChangeEnum.diaInput, False)
                InputSize = Size
                InputMaterialType = MaterialType
                If Geometry = 4 Then
                    'Make sure mvarductWidthFeet And Height are adjusted if size is changed
                    'at input without updating the Solver sizes.
                    DuctSizeChange() 'This another function changes mvardutctheightfeet and mvardactwidthfeet when Size is changed
                    PipeIDFeetSave = CSng(mvarIDFeet)
                    SolverPipeIDFeetReducedOld = PipeIDFeetSave
                    DuctWidthFeet_Solver = mvarDuctWidthFeet
                    DuctHeightFeet_Solver = mvarDuctHeightFeet
                    DuctWidthFeetReduced_Solver = ReducedDuctDimensionForInternalInsulation(DuctWidthFeet_Solver)
                    DuctHeightFeetReduced_Solver = ReducedDuctDimensionForInternalInsulation(DuctHeightFeet_Solver)
                End If
            Case diaChangeEnum.diaSolver
                PipeID_Input = mvarSolverIDFeet
                SolverPipeIDFeetReduced = ReducedHydraulicDiameterForInternalInsulation(diaChangeEnum.diaSolver)
                AreaPipe_Input = mvarSolverAreaSqFt
                SolverAreaSqFtReducedOld = ReducedAreaForInternalInsulation(diaChangeEnum.diaSolver, False)

                InputSize = SolverSize
                InputMaterialType = SolverMaterialType

                If Geometry = 4 Then
                    PipeIDFeetSave = PipeID_Input
                    SolverPipeIDFeetReducedOld = SolverPipeIDFeetReduced

                    DuctWidthFeet_Solver = mvarSolverDuctWidthFeet
                    DuctHeightFeet_Solver = mvarSolverDuctHeightFeet

                    DuctWidthFeetReduced_Solver = ReducedDuctDimensionForInternalInsulation(DuctWidthFeet_Solver)
                    DuctHeightFeetReduced_Solver = ReducedDuctDimensionForInternalInsulation(DuctHeightFeet_Solver)
                End If
        End Select

        PipeWettedPerimeterTotal = -1.0#
        PipeMassTotal = 0.0#
        PipeDensity = 0.0#

        Call GetPipeMST(Material, InputSize, InputMaterialType, MatIndex, SizeIndex, SchedIndex)
        If MatIndex > 0 And SizeIndex > 0 And SchedIndex > 0 Then
            WallThickness = COMPDATA.PipeMaterialList(MatIndex).PipeSize(SizeIndex).PipeType(SchedIndex).WallThicknessFeet
            ConversionOld = COMPDATA.PipeMaterialList(MatIndex).PropertyUnits(0)
            If UnitsExist(ConversionOld) Then PipeDensity = COMPDATA.PipeMaterialList(MatIndex)(0, 0) * Convert_To_lbm_ft3(ConversionOld)
        Else
            WallThickness = -1.0#
        End If

        'CALCULATE PIPE weight
        Select Case Geometry
            Case 0
                FlowArea = 0.785398175 * PipeID_Input ^ 2
                FlowAreaReduced = 0.785398175 * SolverPipeIDFeetReduced ^ 2
                If WallThickness > 0 Then PipeMassTotal = LengthTotalFeet * 3.1415927 / 4 * ((PipeID_Input + 2 * WallThickness) ^ 2 - PipeID_Input ^ 2)
            Case 3
                If UnitsExist(NonCylinderDimension1Units) And PipeID_Input <> 0 Then
                    FlowArea = 0.785398175 * PipeID_Input ^ 2
                    FlowAreaReduced = 0.785398175 * SolverPipeIDFeetReduced ^ 2
                    'The following code markes sure that Intended coil ratio is an input in feet
                    If IsUnitsInFamily(0, NonCylinderDimension1Units) Then
                        mvarCoil_D_Ratio = SolverPipeIDFeetReduced / (NonCylinderDimension1 * Convert_To_Feet(NonCylinderDimension1Units))
                    End If
                Else
                    FlowArea = 0.0#
                    PipeID_Input = 0.0#
                    SolverPipeIDFeetReduced = PipeID_Input
                    FlowAreaReduced = FlowArea
                End If
            Case 1 'Annulus
                If UnitsExist(NonCylinderDimension1Units) And UnitsExist(NonCylinderDimension2Units) Then
                    If IsUnitsInFamily(0, NonCylinderDimension1Units) And IsUnitsInFamily(0, NonCylinderDimension2Units) Then
                        DimensionReduced1 = NonCylinderDimension1 * Convert_To_Feet(NonCylinderDimension1Units)
                        DimensionReduced2 = NonCylinderDimension2 * Convert_To_Feet(NonCylinderDimension2Units)
                        Dimension1Value = DimensionReduced1 - 2.0! * InternalInsulationTotalThicknessFt()
                        Dimension2Value = DimensionReduced2
                        FlowAreaReduced = 0.785398175 * (Dimension1Value ^ 2 - Dimension2Value ^ 2)
                        PipeWettedPerimeterTotal = 3.1415927 * Dimension1Value + 3.1415927 * Dimension2Value
                        SolverPipeIDFeetReduced = 4.0! * FlowAreaReduced / PipeWettedPerimeterTotal
                        FlowArea = 0.785398175 * (DimensionReduced1 ^ 2 - DimensionReduced2 ^ 2)
                        PipeWettedPerimeterTotal = 3.1415927 * DimensionReduced1 + 3.1415927 * DimensionReduced2
                        PipeID_Input = 4.0! * FlowArea / PipeWettedPerimeterTotal
                    End If
                Else
                    FlowArea = 0.0#
                    PipeID_Input = 0.0#
                    SolverPipeIDFeetReduced = PipeID_Input
                    FlowAreaReduced = FlowArea
                End If
            Case 2
                If UnitsExist(NonCylinderDimension1Units) And UnitsExist(NonCylinderDimension2Units) Then
                    If IsUnitsInFamily(1, NonCylinderDimension1Units) And IsUnitsInFamily(0, NonCylinderDimension2Units) Then
                        Dimension1Value = NonCylinderDimension1 * Convert_To_Feet_Squared(NonCylinderDimension1Units)
                        FlowArea = Dimension1Value
                        Dimension2Value = NonCylinderDimension2 * Convert_To_Feet(NonCylinderDimension2Units)
                        PipeWettedPerimeterTotal = Dimension2Value
                        PipeID_Input = 4.0! * Dimension1Value / PipeWettedPerimeterTotal
                    End If
                Else
                    FlowArea = 0.0#
                    mvarIDFeet = 0.0#
                End If
                SolverPipeIDFeetReduced = PipeID_Input
                FlowAreaReduced = FlowArea
            Case 4
                'Duct with insulation inside
                If DuctWidthFeet_Solver > 0 And DuctHeightFeet_Solver > 0 Then

                    FlowAreaReduced = DuctWidthFeetReduced_Solver * DuctHeightFeetReduced_Solver
                    PipeWettedPerimeterTotal = 2.0! * DuctWidthFeetReduced_Solver + 2.0! * DuctHeightFeetReduced_Solver
                    If PipeWettedPerimeterTotal > 0.0# Then
                        SolverPipeIDFeetReduced = 4.0! * FlowAreaReduced / PipeWettedPerimeterTotal
                    Else
                        SolverPipeIDFeetReduced = 0.0#
                    End If

                    DuctWidthFeet_Solver = mvarSolverDuctWidthFeet
                    DuctHeightFeet_Solver = mvarSolverDuctHeightFeet

                    FlowArea = DuctWidthFeet_Solver * DuctHeightFeet_Solver
                    PipeWettedPerimeterTotal = 2.0! * DuctWidthFeet_Solver + 2.0! * DuctHeightFeet_Solver
                    If PipeWettedPerimeterTotal > 0.0# Then
                        PipeID_Input = 4.0! * FlowArea / PipeWettedPerimeterTotal
                    Else
                        PipeID_Input = 0.0#
                    End If

                    If WallThickness > 0.0# Then
                        PipeMassTotal = LengthTotalFeet * _
                                        (2.0! * DuctWidthFeet_Solver * WallThickness + 2.0! * DuctHeightFeet_Solver * WallThickness + 4.0! * WallThickness * WallThickness)
                    End If
                Else
                    PipeID_Input = 0.0#
                    FlowArea = 0.0#
                    SolverPipeIDFeetReduced = 0.0#
                    FlowAreaReduced = 0.0#
                End If
        End Select

        If PipeWettedPerimeterTotal > 0.0# Then
            Select Case diaChangeTypeLocal
                Case diaChangeEnum.diaInput
                    mvarIDFeet = PipeID_Input
                Case diaChangeEnum.diaSolver
                    mvarSolverIDFeet = PipeID_Input
                    mvarSolverIDFeetReduced = SolverPipeIDFeetReduced
            End Select
        End If

        Select Case diaChangeTypeLocal
            Case diaChangeEnum.diaInput
                mvarSolverIDFeet = PipeID_Input
                mvarSolverIDFeetReduced = SolverPipeIDFeetReduced
                SolverSize = InputSize
                SolverMaterialType = InputMaterialType
                mvarArea = FlowArea
                mvarSolverAreaSqFt = FlowArea
                mvarSolverAreaSqFtReduced = FlowAreaReduced
                mvarLbs_Mass = PipeMassTotal * PipeDensity
                SolverLbs_Mass = PipeMassTotal * PipeDensity
                If Geometry = 4 Then
                    mvarDuctWidthFeet = DuctWidthFeet_Solver
                    mvarDuctHeightFeet = DuctHeightFeet_Solver
                End If
            Case diaChangeEnum.diaSolver
                mvarSolverAreaSqFt = FlowArea
                mvarSolverAreaSqFtReduced = FlowAreaReduced
                SolverLbs_Mass = PipeMassTotal * PipeDensity
                If Geometry = 4 Then
                    mvarSolverDuctWidthFeet = DuctWidthFeet_Solver
                    mvarSolverDuctHeightFeet = DuctHeightFeet_Solver
                    mvarSolverDuctWidthFeetReduced = DuctWidthFeetReduced_Solver
                    mvarSolverDuctHeightFeetReduced = DuctHeightFeetReduced_Solver
                End If
        End Select

        If (AreaPipe_Input <> FlowArea Or _
            SolverAreaSqFtReducedOld <> FlowAreaReduced Or _
            (PipeIDFeetSave > 0 And PipeIDFeetSave <> PipeID_Input) Or _
            (SolverPipeIDFeetReducedOld > 0 And SolverPipeIDFeetReducedOld <> SolverPipeIDFeetReduced) Or _
            COMPDATA.SystemData.AltLossFactorMethod <> alternateLossMethodEnum.alternateLossMethodNone Or ForceUpdate) And PipeIndex > 0 Then

            If UpstreamJctLabel <> 0 And UpstreamJctIndex = 0 Then UpstreamJctIndex = JctIndexFromTag(UpstreamJctLabel)
            If DownstreamJctLabel <> 0 And DownstreamJctIndex = 0 Then DownstreamJctIndex = JctIndexFromTag(DownstreamJctLabel)

            If UpstreamJctIndex <> 0 Then Call JctObj(UpstreamJctIndex).UpdatePipeAreaForLoss(diaChangeTypeLocal)
            If DownstreamJctIndex <> 0 Then Call JctObj(DownstreamJctIndex).UpdatePipeAreaForLoss(diaChangeTypeLocal)

            'Update Friction Factor of the pipe due to diameter change
            UpdateFrictionFactor(diaChangeType)

        End If

        If InternalInsulationExists Then 'Update Heat Transfer Resistance
            SolverPipeIDFeetOld = InternalInsulationTotalThicknessFt()
            UpdateInsulationData(diaChangeTypeLocal)
            If Not NearRealNumbers(SolverPipeIDFeetOld, InternalInsulationTotalThicknessFt(), 0.99999) Then
                mvarSolverIDFeetReduced = ReducedHydraulicDiameterForInternalInsulation(diaChangeTypeLocal)
                mvarSolverAreaSqFtReduced = ReducedAreaForInternalInsulation(diaChangeTypeLocal, False)
                If Geometry = 4 Then
                    mvarSolverDuctWidthFeetReduced = ReducedDuctDimensionForInternalInsulation(DuctWidthFeet_Solver)
                    mvarSolverDuctHeightFeetReduced = ReducedDuctDimensionForInternalInsulation(DuctHeightFeet_Solver)
                End If
            End If
        Else
            UpdateInsulationData(diaChangeTypeLocal)
        End If

        UpdateAdditionalLossK(diaChangeTypeLocal)

        Call CalcPipeVolume(False)

    End Sub
    Private Function InternalInsulationTotalThicknessFt() As Single
        Dim i As Integer
        Dim InsulThickness As Single
        InsulThickness = 0.0#
        For i = 3 To 5
            With mvarHTResistance(i)
                If .InternalResistanceFlag = -1 And .Applied <> 0 Then InsulThickness = InsulThickness + .ThicknessFeet(diaChangeEnum.diaSolver)
            End With
        Next
        InternalInsulationTotalThicknessFt = InsulThickness
    End Function
    Private Sub CheckInternalInsulationExists()
        With mvarHTResistance(3)
            If .InternalResistanceFlag = -1 And .Applied <> 0 Then
                InternalInsulationExists = True
            Else
                InternalInsulationExists = False
            End If
        End With
    End Sub
    Private Function ReducedDuctDimensionForInternalInsulation(ByVal DuctWidthOrHeightFt As Single, Optional ByRef ErrorFlag As Boolean = False) As Single
        If EXE_Mode Then On Error Resume Next

        ReducedDuctDimensionForInternalInsulation = DuctWidthOrHeightFt
        If mvarGeometry = 4 Then
            ReducedDuctDimensionForInternalInsulation = ReducedDuctDimensionForInternalInsulation - 2.0! * InternalInsulationTotalThicknessFt()
            If ReducedDuctDimensionForInternalInsulation <= 0.0# Then
                ReducedDuctDimensionForInternalInsulation = 0.001
                ErrorFlag = True
            End If
        End If
    End Function
    Private Function ReducedHydraulicDiameterForInternalInsulation(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaSolver, _
                                                                   Optional ByRef ErrorFlag As Boolean = False) As Single

        Dim DiameterInternal As Single
        Dim DuctHeight As Single
        Dim DuctWidth As Single

        If EXE_Mode Then On Error Resume Next

        Select Case diaChangeType
            Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                DiameterInternal = mvarIDFeet
            Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                DiameterInternal = mvarSolverIDFeet
        End Select

        Select Case Me.mvarGeometry
            Case 0, 3 'Pipe or non-cylindrical pipe defined by coil diameter
                DiameterInternal = DiameterInternal - 2.0! * InternalInsulationTotalThicknessFt()
                If DiameterInternal <= 0 Then
                    DiameterInternal = 0.001
                    ErrorFlag = True
                End If
            Case 1
                If UnitsExist(mvarNonCylinderDimension1Units) And UnitsExist(mvarNonCylinderDimension2Units) Then
                    Dim DimensionInternal1 As Single
                    Dim DimensionInternal2 As Single
                    Dim n As Integer
                    DimensionInternal1 = Convert_To_Feet(mvarNonCylinderDimension1Units) * mvarNonCylinderDimension1
                    For n = 3 To 5
                        With mvarHTResistance(n)
                            If .InternalResistanceFlag = -1 And .Applied <> 0 Then DimensionInternal1 = DimensionInternal1 - 2.0! * .ThicknessFeet(diaChangeEnum.diaSolver)
                        End With
                    Next n
                    DimensionInternal2 = Convert_To_Feet(mvarNonCylinderDimension2Units) * mvarNonCylinderDimension2
                    DiameterInternal = DimensionInternal1 - DimensionInternal2
                    If DiameterInternal <= 0 Then
                        DiameterInternal = 0.001
                        ErrorFlag = True
                    End If
                End If
            Case 2
            Case 4 'Duct
                DuctWidth = ReducedDuctDimensionForInternalInsulation(mvarSolverDuctWidthFeet)
                DuctHeight = ReducedDuctDimensionForInternalInsulation(mvarSolverDuctHeightFeet)
                DiameterInternal = 2.0! * DuctWidth * DuctHeight / (DuctWidth + DuctHeight)
                If DuctWidth <= 0 Then
                    DiameterInternal = 0.001
                    ErrorFlag = True
                End If
                If DuctHeight <= 0 Then
                    DiameterInternal = 0.001
                    ErrorFlag = True
                End If

        End Select
        ReducedHydraulicDiameterForInternalInsulation = DiameterInternal

    End Function
    Public Sub ClearAllDesignLimits_DEAD()
    End Sub
    Public Sub FillMDSelection(ByRef LocalList As AFTCheckedListBox)
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        With LocalList
            .BindStart()
            .AFTListAdd("Name", SELPROPCODE.SP_NAME)

            .AFTListAdd("Pipe Defined", SELPROPCODE.SP_DEFSTATUS)

            .AFTListAdd("Length", SELPROPCODE.SP_LENGTH)

            .AFTListAdd("Hydraulic Diameter", SELPROPCODE.SP_DIAMETER)

            .AFTListAdd("Roughness", SELPROPCODE.SP_ROUGHNESS)

            Select Case COMPDATA.SystemData.AltLossFactorMethod
                Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                    .AFTListAdd("Added Equivalent Length", SELPROPCODE.SP_ADDLOSS_K)
                Case Else
                    .AFTListAdd("Losses (K)", SELPROPCODE.SP_ADDLOSS_K)
            End Select

            .AFTListAdd("Design Factor", SELPROPCODE.SP_DESFACTOR)

            .AFTListAdd("Design Factor For Losses", SELPROPCODE.SP_DESFACTOR_LOSSES)

            If ComplexityLevel < 100 Then
                .AFTListAdd("Design Factor Heat Transfer", SELPROPCODE.SP_DESFACTOR_HEATTRANSFER)
            End If

            If ComplexityLevel < 100 Then
                .AFTListAdd("Scaling Factor", SELPROPCODE.SP_SCALINGFACTOR)
                .AFTListAdd("Scaled Hydraulic Diameter", SELPROPCODE.SP_EQUIVALENT_DIAMETER)
                .AFTListAdd("Number Parallel Pipes", SELPROPCODE.SP_NUMPARALLELCONNDUITS)
            End If

            .AFTListAdd("Initial Flow", SELPROPCODE.SP_FLOW)

            .AFTListAdd("Connected Junctions", SELPROPCODE.SP_JUNCLABELS)

            .AFTListAdd("Geometry", SELPROPCODE.SP_GEOMETRY)
            .AFTListAdd("Material", SELPROPCODE.SP_MATERIALNAME)
            .AFTListAdd("Size", SELPROPCODE.SP_SIZENAME)
            .AFTListAdd("Type", SELPROPCODE.SP_TYPENAME)

            If ComplexityLevel < 100 Then
                .AFTListAdd("HT Model/Thermal Boundary", SELPROPCODE.SP_HTMODELBOUNDARYTYPE)
                .AFTListAdd("Ambient Temperature", SELPROPCODE.SP_AMBIENTTEMP)
                .AFTListAdd("Heat Flux/Rate", SELPROPCODE.SP_HEATFLUXHEATRATE)
                If OUTPUT.IsHeatTransferModeled() Then
                    .AFTListAdd("Heat Transfer Resistance Data", SELPROPCODE.SP_INSUL_DATA)
                Else
                    .AFTListAdd("Insulation Data", SELPROPCODE.SP_INSUL_DATA)
                End If
            End If

            .AFTListAdd("Outer Pipe ID", SPROPCRITDIAM)
            .AFTListAdd("Inner Pipe OD", SPROPCRITDIAMO)

            .AFTListAdd("Duct Width", SPROPDUCT_WIDTH)
            .AFTListAdd("Duct Height", SPROPDUCT_HEIGHT)

            .AFTListAdd("Flow Area", SPROPAREA)
            .AFTListAdd("Wetted Perimiter", SPROPPIPEWETTEDPERIMETERTOTAL)
            .AFTListAdd("Coil Diameter", SPROPIG)
            .AFTListAdd("Special Condition", SELPROPCODE.SP_SPECIALCONDITION)

            If ComplexityLevel < 100 Then
                .AFTListAdd("Number of Design Alerts", SELPROPCODE.SP_NUMBERDESIGNALERTS)
            End If
            .AFTListAdd("Show Number/Name/Size/Schedule", SELPROPCODE.SP_LABELS)
            .AFTListAdd("Show On Workspace", SELPROPCODE.SP_ONWORKSPACE)
            .AFTListAdd("Show In Output", SELPROPCODE.SP_INOUTPUT)
            .AFTListAdd("Show On Visual Report", SELPROPCODE.SP_INREPORT)

            If IsAutomatedSizingUsedAny() Then
                .AFTListAdd("Sizing Level", SELPROPCODE.SP_SIZINGLEVEL)
                .AFTListAdd("Pipe Linking", SELPROPCODE.SP_LINK_INDEX)
                .AFTListAdd("Pipe Size Range", SELPROPCODE.SP_NUMSELECTEDSIZES)
                .AFTListAdd("Constraint List", SELPROPCODE.SP_CONSTRAINTLIST)
                .AFTListAdd("Zero Cost If Intitial", SELPROPCODE.SP_ZERO_COST_IF_INIT)
            ElseIf ShowFullCostInfo() Then
                .AFTListAdd("Cost Report", SELPROPCODE.SP_SIZINGLEVEL)
            End If

            If ShowFullCostInfo() Then
                .AFTListAdd("Cost Databases Used", SELPROPCODE.SP_COSTDBSUSED)
                .AFTListAdd("Material Multipliers", SELPROPCODE.SP_MATCOSTMULTS)
                .AFTListAdd("Installation Multipliers", SELPROPCODE.SP_INSTALLCOSTMULTS)
                .AFTListAdd("Maintenance Multipliers", SELPROPCODE.SP_MAINTCOSTMULTS)
                .AFTListAdd("Fittings & Losses Multipliers", SELPROPCODE.SP_LOSSCOSTMULTS)
                .AFTListAdd("Service Start", SELPROPCODE.SP_SERVICESTART)
                .AFTListAdd("Service End", SELPROPCODE.SP_SERVICEEND)
            End If

            .BindEnd()
        End With

        'Assign the check item here
        With LocalList
            For i = 0 To .AFTList.Count - 1
                If MDParamIndex(LocalList.AFTList(i).Value) > 0 Then
                    .SetItemChecked(i, True)
                End If
            Next
            .SelectedIndex = -1
        End With

    End Sub
    Public Sub ClearAllMDParams()
        If EXE_Mode Then On Error Resume Next
        'The following clears all multi-dimensional parameters
        mvarNumMDParameters = 0
        ReDim mvarMDParameters(1)
    End Sub
End Class
