' Defines the data shapes that hold solution settings, output display settings and sectioning
' settings, and the routines that copy and label them. SolutionInfo.CopyMeFrom copies solution
' settings member by member, and two small functions return numbered group labels: keys 1 to 3
' from one and key 4 from the other. OutputStyle pairs each display list, a DisplayOrder array,
' with a count, and keeps many single display options next to them. Its CopyMeFrom resizes each
' array to the source's count before copying elements. SectioningProperties only stores values and
' has no behaviour of its own here.
Option Strict Off
Option Explicit On

Partial Module ComponentData

    Partial Public Structure SolutionInfo
        '****************************
        '*** Solution Information ***
        '*** SysPropIDPressure    ***
        '****************************
        '*** SysPropIDSBnAbsPressure   ***
        '*** SysPropIDAbsPressure  ***
        '*** SysPropIDSBnPressureUn ***
        '*** SysPropIDSBnRelPressure   ***

        '*** SysPropIDTemperatureEnthalpy  ***
        '*** SysPropIDSBnAbsTemperatureEnthalpy***
        '*** SysPropIDSBnEnthalpyUn  ***
        '*** SysPropIDSBnRelTemperatureEnthalpy ***
        '*** SysPropIDFlowType    ***
        '*** SysPropIDSBnAbsFlow     ***
        '*** SysPropIDSBnFlowUnits   ***
        '*** SysPropIDSBnRelFlow    ***
        '*** SysPropIDConcentrationType  ***
        '*** SysPropIDSBnAbsConcentration***
        '*** SysPropIDSBnConcentrationUnits***
        '*** SysPropIDSBnRelConcentration ***
        '*** SysPropIDUseRecommendedData  ***

        '*******************************
        '*** Solution Control Options***
        '*******************************
        '**** SysPropIDSolutionMethod    ***
        '*** SysPropIDIncremType    ***
        '*** SysPropIDSBnLengthSegmentUnits   ***
        '*** SysPropIDSBnLengthSegments   ***
        '*** SysPropIDSBnMachSize   ***
        '*** SysPropIDIsoTemperatureValue***
        '*** SysPropIDIsoTemperatureUnits***
        '*** SysPropIDIsoTemperarueDegR ***
        '*** SysPropIDUsePipeIsoTherm***
        '*** SysPropIDGasLumpedInit***
        '*** SysPropIDRelaxType***
        '*** SysPropIDFlowRelax***
        '*** SysPropIDPressureRelax***
        '*** SysPropIDResRelax***
        '*** SysPropIDMaxTempLimit***
        '*** SysPropIDMinTempLimit***
        '*** SysPropIDMaxMinTempLimitUnit***
        '*** SysPropIDMaxPresLimit***
        '*** SysPropIDMinPresLimit***
        '*** SysPropIDMaxMinPresLimitUnit***
        '*** SysPropIDFlowBalance***
        '*** SysPropIDEnergyBalance***
        '*** SysPropIDConcentrationBalance***

        '*** SysPropIDMaxIters***
        '*** SysPropIDLocalMaxIters***
        '*** MaxLocalIterationRetries ***
        '*** This is a interim control variable to 
        '*** calculate the number of sections when the sectioning props
        '***     are either hidden or being calculated
        '*** SysPropIDNumber of Internal Sections(hidden)***
        '*** SysPropIdLocalOk***
        '*** SysPropIDSolverNonProgressIterations***
        '*** SysPropIDHistory***
        '*** SysPropIDMatrixMethod***
        '*** SysPropIDGSRelax***
        '*** SysPropIDMaxIterationsBetweennowLowering ***

        '*** Elements for Improved Stagnation to Static Pressure Method ***

        Friend Sub CopyMeFrom(ByRef OtherSystemData As SolutionInfo)
            ' Copies the solution settings from the source into this instance, one member per
            ' assignment. The source is passed ByRef, so the whole structure is not copied for the
            ' call, and the routine only reads it. Any member that is not named in this list keeps
            ' its current value. A member added to the structure will therefore not be copied
            ' until an assignment for it is added here.
            PressureType = OtherSystemData.PressureType
            AbsPressureType = OtherSystemData.AbsPressureType
            AbsPressure = OtherSystemData.AbsPressure
            PressureUnits = OtherSystemData.PressureUnits
            RelPressure = OtherSystemData.RelPressure
            UseExhaustivePressureTolerance = OtherSystemData.UseExhaustivePressureTolerance
            TemperatureEnthalpyType = OtherSystemData.TemperatureEnthalpyType
            AbsTemperatureEnthalpy = OtherSystemData.AbsTemperatureEnthalpy
            TemperatureEnthalpyUnits = OtherSystemData.TemperatureEnthalpyUnits
            RelTemperatureEnthalpy = OtherSystemData.RelTemperatureEnthalpy
            FlowType = OtherSystemData.FlowType
            AbsFlowType = OtherSystemData.AbsFlowType
            AbsFlow = OtherSystemData.AbsFlow
            FlowUnits = OtherSystemData.FlowUnits
            RelFlow = OtherSystemData.RelFlow
            ConcentrationType = OtherSystemData.ConcentrationType
            AbsConcentration = OtherSystemData.AbsConcentration
            ConcentrationUnits = OtherSystemData.ConcentrationUnits
            RelConcentration = OtherSystemData.RelConcentration
            UseRecommendedMethod = OtherSystemData.UseRecommendedMethod
            ' The control options start here, in roughly the order of the header list above. Each
            ' assignment stands alone and reads only the source, so the order of these lines has
            ' no effect on the result.
            SolutionMethod = OtherSystemData.SolutionMethod
            IncremType = OtherSystemData.IncremType
            LengthSegmentUnits = OtherSystemData.LengthSegmentUnits
            LengthSegments = OtherSystemData.LengthSegments
            MachSize = OtherSystemData.MachSize
            IsothermalTemperature = OtherSystemData.IsothermalTemperature
            IsothermalTemperatureUnits = OtherSystemData.IsothermalTemperatureUnits
            IsothermalTemperatureDegR = OtherSystemData.IsothermalTemperatureDegR
            UsePipeIsothermalWhenAvailable = OtherSystemData.UsePipeIsothermalWhenAvailable
            UseLumpedMethodToInitialize = OtherSystemData.UseLumpedMethodToInitialize
            RelaxationType = OtherSystemData.RelaxationType
            FlowRelaxation = OtherSystemData.FlowRelaxation
            PressureRelaxation = OtherSystemData.PressureRelaxation
            ResistanceRelaxation = OtherSystemData.ResistanceRelaxation
            MaxTemperatureLimit = OtherSystemData.MaxTemperatureLimit
            MinTemperatureLimit = OtherSystemData.MinTemperatureLimit
            MaxMinTemperatureLimitUnits = OtherSystemData.MaxMinTemperatureLimitUnits
            MaxPressureLimit = OtherSystemData.MaxPressureLimit
            MinPressureLimit = OtherSystemData.MinPressureLimit
            MaxMinPressureLimitUnits = OtherSystemData.MaxMinPressureLimitUnits
            FlowBalance = OtherSystemData.FlowBalance
            EnergyBalance = OtherSystemData.EnergyBalance
            ConcentrationBalance = OtherSystemData.ConcentrationBalance
            MaxIterations = OtherSystemData.MaxIterations
            Max_Local_Iterations = OtherSystemData.Max_Local_Iterations
            MaxLocalIterationRetries = OtherSystemData.MaxLocalIterationRetries
            NumInternalSectionsForSimpliedMethods = OtherSystemData.NumInternalSectionsForSimpliedMethods
            ToleranceOnLocalIteration = OtherSystemData.ToleranceOnLocalIteration
            SolverNonProgressIterations = OtherSystemData.SolverNonProgressIterations
            KeepHistory = OtherSystemData.KeepHistory
            MatrixMethod = OtherSystemData.MatrixMethod
            GSRelax = OtherSystemData.GSRelax
            MaxIterBetweenFlowChangeLowering = OtherSystemData.MaxIterBetweenFlowChangeLowering
            ' The assignments from here down cover members that do not appear in the header list
            ' at the top of the structure. They are copied in the same plain way.
            UseAutoRelaxWhenFixed = OtherSystemData.UseAutoRelaxWhenFixed
            VsmMultiplier = OtherSystemData.VsmMultiplier
            NumPipeThermSections = OtherSystemData.NumPipeThermSections
            NumHEXThermSections = OtherSystemData.NumHEXThermSections
            CheckRelaxResistance = OtherSystemData.CheckRelaxResistance
            ResistanceTol = OtherSystemData.ResistanceTol
            DisableEnthalpyMatchLogic = OtherSystemData.DisableEnthalpyMatchLogic
            UseImprovedStagStaticMethod = OtherSystemData.UseImprovedStagStaticMethod
            PressureMinAllowed = OtherSystemData.PressureMinAllowed
        End Sub

        ''' <summary>
        ''' Builds a new dictionary on every call, so a caller can change the result without
        ''' affecting later calls. Keys 1 to 3 label groups of solution control settings.
        ''' GetMiscParamDictionary continues the numbering at 4, so the two results can be merged
        ''' without a duplicate key.
        ''' </summary>
        Friend Function GetSolutionControlParamDictionary() As Dictionary(Of Integer, String)
            GetSolutionControlParamDictionary = New Dictionary(Of Integer, String)
            ' When GlobalDeclarations.EXE_Mode is true, a run-time error in any Add below is
            ' skipped and the function returns whatever entries were added. Otherwise an error
            ' passes to the caller. The handler stays in force until the function ends.
            If GlobalDeclarations.EXE_Mode Then On Error Resume Next
            ' The function name also serves as the return variable. The With block therefore fills
            ' the same instance that is returned.
            With GetSolutionControlParamDictionary
                .Add(1, "Solution Method")
                .Add(2, "Tolerance")
                .Add(3, "General")
            End With
        End Function

        ''' <summary>
        ''' Returns a new dictionary with one entry, at key 4, which continues after the three keys
        ''' from GetSolutionControlParamDictionary.
        ''' </summary>
        Friend Function GetMiscParamDictionary() As Dictionary(Of Integer, String)
            Dim miscParams As New Dictionary(Of Integer, String)
            miscParams.Add(4, "Special Controls")
            Return miscParams
        End Function

    End Structure


    ''' <summary>
    ''' Holds the output display settings. Each display list has two parts: a Num...ParamsUsed count
    ''' and a DisplayOrder... array. CopyMeFrom reads that array from index 1 up to the count and
    ''' does not read index 0. The other members are single options: mostly Integer flags and
    ''' indices, plus some Booleans, strings and System.Drawing.Color values.
    ''' </summary>
    Public Structure OutputStyle

        '*******************************************
        '*******************************************
        '** Used with the interactive even=phys model
        Dim NumPipeParamsUsed As Integer
        ''' <summary>
        ''' CopyMeFrom carries over entries 1 to NumPipeParamsUsed of this array. Whenever this
        ''' style is the source of a copy, the array needs at least NumPipeParamsUsed + 1 elements,
        ''' or the copy raises an index error.
        ''' </summary>
        Dim DisplayOrderPipe() As OutputDisplayStruct

        Dim NumJctParamsUsed As Integer
        ''' <summary>
        ''' Works the same way as the pipe list: NumJctParamsUsed sets how many entries, starting at
        ''' index 1, count as used.
        ''' </summary>
        Dim DisplayOrderJct() As OutputDisplayStruct

        'transient output
        Dim NumPipeTransParamsUsed As Integer
        ''' <summary>
        ''' The transient lists follow the same rule: the count just above each array gives its
        ''' highest used index.
        ''' </summary>
        Dim DisplayOrderPipeTrans() As OutputDisplayStruct

        Dim NumJctTransParamsUsed As Integer
        Dim DisplayOrderJctTrans() As OutputDisplayStruct

        Dim NumPumpSumParamsUsed As Integer
        ''' <summary>
        ''' Each summary list (pump, valve, heat exchanger, tank) has its own count and array.
        ''' Changing the length of one list does not affect the others.
        ''' </summary>
        Dim DisplayOrderPumpSum() As OutputDisplayStruct

        Dim NumValveSumParamsUsed As Integer
        Dim DisplayOrderValveSum() As OutputDisplayStruct

        Dim NumHexSumParamsUsed As Integer
        Dim DisplayOrderHexSum() As OutputDisplayStruct

        Dim NumTankSumParamsUsed As Integer
        Dim DisplayOrderTankSum() As OutputDisplayStruct

        'transient output
        Dim NumPumpTransSumParamsUsed As Integer
        Dim DisplayOrderPumpTrans() As OutputDisplayStruct

        Dim NumValveTransSumParamsUsed As Integer
        Dim DisplayOrderValveTrans() As OutputDisplayStruct

        Dim NumHexTransSumParamsUsed As Integer
        Dim DisplayOrderHexTrans() As OutputDisplayStruct

        Dim NumTankTransSumParamsUsed As Integer
        Dim DisplayOrderTankTrans() As OutputDisplayStruct

        'OPTIMIZATION
        Dim NumPipeOptParamsUsed As Integer
        ''' <summary>
        ''' The remaining lists keep the same count-and-array rule, down to the force summary list.
        ''' </summary>
        Dim DisplayOrderPipeOpt() As OutputDisplayStruct

        Dim NumCostReportParamsUsed As Integer
        Dim DisplayOrderCostReport() As OutputDisplayStruct

        Dim NumPipeHTParamsUsed As Integer
        Dim DisplayOrderPipeHT() As OutputDisplayStruct

        Dim NumPipeInternalParamsUsed As Integer
        Dim DisplayOrderPipeInternal() As OutputDisplayStruct

        Dim NumSlurryParamsUsed As Integer
        Dim DisplayOrderSlurry() As OutputDisplayStruct

        Dim NumSlurryTransParamsUsed As Integer
        Dim DisplayOrderSlurryTrans() As OutputDisplayStruct

        Dim NumForceSumParamsUsed As Integer
        Dim DisplayOrderForceSum() As OutputDisplayStruct
        Dim Digits As Integer
        Dim OutputToPrinter As Integer
        Dim OutputToFile As Integer
        Dim Title As String
        Dim OutputReference As String
        Dim AutoTransfer As Integer
        Dim XferValveState As Integer
        Dim SaveModel As Integer
        Dim DecAlign As Integer
        Dim Limit As Integer
        Dim Exponential As Integer
        Dim WrapHeaders As Integer
        Dim ShowOptOnly As Integer
        Dim HighlightOpt As Integer
        Dim DontShowZeroCost As Integer
        Dim GroupPipeCosts As Integer
        Dim ShowSubTotalsOnly As Integer
        Dim UnitStyle As Integer
        Dim SubtotalNumDecimal As Integer
        Dim ItemsNumDecimal As Integer
        ''' <summary>
        ''' TimeFormat and TimeFormatIndex are stored and copied separately. Nothing in this file
        ''' derives one from the other or keeps the two consistent.
        ''' </summary>
        Dim TimeFormat As String
        Dim TimeFormatIndex As Integer
        Dim BalanceDetail As Integer
        Dim DetailedOptControls As Integer


        '*** For determining when it is getting output.
        '*** 1 means there is output to display
        '*** 0 means there is not output to display
        '*** -1 means the user hasn't asked for anything yet.
        Dim IsThereOutput As Integer

        'shows first time into visual component
        Dim JustLoaded As Integer 'JustLoded

        '*** This variable tells us whether or not we should check for potential
        '***     child elements when color coding levels and calculating summaries
        Dim NeedToCheckChildOutput As Boolean

        ''' <summary>
        ''' These valve visibility switches are Integers, not Booleans. CopyMeFrom copies each value
        ''' unchanged, so any integer stored here is kept.
        ''' </summary>
        Dim ShowControlValves As Integer 'ShowControlValves
        Dim ShowReliefValves As Integer 'ShowReliefValves
        Dim ShowCheckValves As Integer 'ShowCheckValves
        Dim ShowRegularValves As Integer 'ShowRegularValves
        Dim ShowThreeWayValves As Integer

        'Design Alerts Properties
        Dim DesignAlertReverseColors As Boolean 'DesignAlertReverseColors
        ''' <summary>
        ''' System.Drawing.Color is a structure, so each assignment in CopyMeFrom gives this style
        ''' its own color value. The source's color is not shared.
        ''' </summary>
        Dim DesignAlertBackColor As System.Drawing.Color
        Dim DesignAlertForeColor As System.Drawing.Color

        'Multi-scenario Properties
        Dim MultiScenDisplay As Integer

        'C1Flexgrid Custom Properties
        Dim HeaderColor As System.Drawing.Color 'HeaderColor
        Dim FixedColColor As System.Drawing.Color 'FixedColColor
        Dim ShowGridsBW As Boolean

        '*** Default to diagnostic output visibility
        Dim ShowResultsDiagCol As Integer

        '*** NFPA Group Properties
        Dim NFPAGroupName As String

        '*** Transient Max/Min Output Type
        Dim MaxMinTransientType As Integer

        '*** Maximum number of messages per junction when creating Max/min maneuver messages	
        Dim MaxMesagesPerJct As Integer

        '*** The following two lines were added to allow the 
        '*** suppression of automatic inclusion of form friction
        '*** losses (ForceIncFriction) and the suppression of
        '*** automatic inclusion of incremental changes in momentum (ForceIncMomemtum)
        Dim ForceIncFriction As Boolean
        Dim ForceIncMomemtum As Boolean

        '*** The user should be able to display connector lines
        Dim ShowJctConnectors As Boolean

        Friend Sub Initialize()
        End Sub

        ''' <summary>
        ''' Makes this style a copy of the source. For each display list it takes the source's
        ''' count, re-creates the array with that count as its upper bound, and copies elements 1
        ''' through the count. For example, a count of 3 gives indices 0 to 3: entries 1, 2 and 3
        ''' come from the source, and entry 0 holds the element type's default value. A count of 0
        ''' leaves a single default element, and the loop does not run.
        ''' </summary>
        Friend Sub CopyMeFrom(ByRef OtherOutputStyle As OutputStyle)
            Initialize()
            NumPipeParamsUsed = OtherOutputStyle.NumPipeParamsUsed
            ' The new size comes from the source's count, not from the length of the source's
            ' array. A source array shorter than count + 1 raises an IndexOutOfRangeException in
            ' the loop below. ReDim without Preserve also discards this instance's previous
            ' entries.
            ReDim DisplayOrderPipe(OtherOutputStyle.NumPipeParamsUsed)
            ' All the lists below reuse this one loop counter. Each For statement sets it again
            ' from 1, so no value carries over between lists.
            Dim i As Integer
            ' The elements are assigned into a newly created array. This instance therefore never
            ' shares the source's array object, even though the entries hold the same values.
            For i = 1 To OtherOutputStyle.NumPipeParamsUsed
                DisplayOrderPipe(i) = OtherOutputStyle.DisplayOrderPipe(i)
            Next
            ' Junction list: the count is written first, and the array is then sized from the
            ' source's count. Both end up matching the source.
            NumJctParamsUsed = OtherOutputStyle.NumJctParamsUsed
            ReDim DisplayOrderJct(OtherOutputStyle.NumJctParamsUsed)
            For i = 1 To OtherOutputStyle.NumJctParamsUsed
                DisplayOrderJct(i) = OtherOutputStyle.DisplayOrderJct(i)
            Next
            ' Transient pipe and junction lists: same resize-then-copy pattern, each sized from
            ' its own source count.
            NumPipeTransParamsUsed = OtherOutputStyle.NumPipeTransParamsUsed
            ReDim DisplayOrderPipeTrans(OtherOutputStyle.NumPipeTransParamsUsed)
            For i = 1 To OtherOutputStyle.NumPipeTransParamsUsed
                DisplayOrderPipeTrans(i) = OtherOutputStyle.DisplayOrderPipeTrans(i)
            Next
            NumJctTransParamsUsed = OtherOutputStyle.NumJctTransParamsUsed
            ReDim DisplayOrderJctTrans(OtherOutputStyle.NumJctTransParamsUsed)
            For i = 1 To OtherOutputStyle.NumJctTransParamsUsed
                DisplayOrderJctTrans(i) = OtherOutputStyle.DisplayOrderJctTrans(i)
            Next
            ' The summary lists are copied in the same way. For example, a source pump count of 2
            ' gives DisplayOrderPumpSum(0 To 2), with entries 1 and 2 copied.
            NumPumpSumParamsUsed = OtherOutputStyle.NumPumpSumParamsUsed
            ReDim DisplayOrderPumpSum(OtherOutputStyle.NumPumpSumParamsUsed)
            For i = 1 To OtherOutputStyle.NumPumpSumParamsUsed
                DisplayOrderPumpSum(i) = OtherOutputStyle.DisplayOrderPumpSum(i)
            Next
            NumValveSumParamsUsed = OtherOutputStyle.NumValveSumParamsUsed
            ReDim DisplayOrderValveSum(OtherOutputStyle.NumValveSumParamsUsed)
            For i = 1 To OtherOutputStyle.NumValveSumParamsUsed
                DisplayOrderValveSum(i) = OtherOutputStyle.DisplayOrderValveSum(i)
            Next
            NumHexSumParamsUsed = OtherOutputStyle.NumHexSumParamsUsed
            ReDim DisplayOrderHexSum(OtherOutputStyle.NumHexSumParamsUsed)
            For i = 1 To OtherOutputStyle.NumHexSumParamsUsed
                DisplayOrderHexSum(i) = OtherOutputStyle.DisplayOrderHexSum(i)
            Next
            NumTankSumParamsUsed = OtherOutputStyle.NumTankSumParamsUsed
            ReDim DisplayOrderTankSum(OtherOutputStyle.NumTankSumParamsUsed)
            For i = 1 To OtherOutputStyle.NumTankSumParamsUsed
                DisplayOrderTankSum(i) = OtherOutputStyle.DisplayOrderTankSum(i)
            Next
            ' The transient summary lists use the same pattern; each takes the count from its
            ' matching source field.
            NumPumpTransSumParamsUsed = OtherOutputStyle.NumPumpTransSumParamsUsed
            ReDim DisplayOrderPumpTrans(OtherOutputStyle.NumPumpTransSumParamsUsed)
            For i = 1 To OtherOutputStyle.NumPumpTransSumParamsUsed
                DisplayOrderPumpTrans(i) = OtherOutputStyle.DisplayOrderPumpTrans(i)
            Next
            NumValveTransSumParamsUsed = OtherOutputStyle.NumValveTransSumParamsUsed
            ReDim DisplayOrderValveTrans(OtherOutputStyle.NumValveTransSumParamsUsed)
            For i = 1 To OtherOutputStyle.NumValveTransSumParamsUsed
                DisplayOrderValveTrans(i) = OtherOutputStyle.DisplayOrderValveTrans(i)
            Next
            NumHexTransSumParamsUsed = OtherOutputStyle.NumHexTransSumParamsUsed
            ReDim DisplayOrderHexTrans(OtherOutputStyle.NumHexTransSumParamsUsed)
            For i = 1 To OtherOutputStyle.NumHexTransSumParamsUsed
                DisplayOrderHexTrans(i) = OtherOutputStyle.DisplayOrderHexTrans(i)
            Next
            NumTankTransSumParamsUsed = OtherOutputStyle.NumTankTransSumParamsUsed
            ReDim DisplayOrderTankTrans(OtherOutputStyle.NumTankTransSumParamsUsed)
            For i = 1 To OtherOutputStyle.NumTankTransSumParamsUsed
                DisplayOrderTankTrans(i) = OtherOutputStyle.DisplayOrderTankTrans(i)
            Next
            ' The optimization, cost, heat transfer, internal, slurry and force lists close out
            ' the array copies. Each is again sized from its own source count.
            NumPipeOptParamsUsed = OtherOutputStyle.NumPipeOptParamsUsed
            ReDim DisplayOrderPipeOpt(OtherOutputStyle.NumPipeOptParamsUsed)
            For i = 1 To OtherOutputStyle.NumPipeOptParamsUsed
                DisplayOrderPipeOpt(i) = OtherOutputStyle.DisplayOrderPipeOpt(i)
            Next
            NumCostReportParamsUsed = OtherOutputStyle.NumCostReportParamsUsed
            ReDim DisplayOrderCostReport(OtherOutputStyle.NumCostReportParamsUsed)
            For i = 1 To OtherOutputStyle.NumCostReportParamsUsed
                DisplayOrderCostReport(i) = OtherOutputStyle.DisplayOrderCostReport(i)
            Next
            NumPipeHTParamsUsed = OtherOutputStyle.NumPipeHTParamsUsed
            ReDim DisplayOrderPipeHT(OtherOutputStyle.NumPipeHTParamsUsed)
            For i = 1 To OtherOutputStyle.NumPipeHTParamsUsed
                DisplayOrderPipeHT(i) = OtherOutputStyle.DisplayOrderPipeHT(i)
            Next
            NumPipeInternalParamsUsed = OtherOutputStyle.NumPipeInternalParamsUsed
            ReDim DisplayOrderPipeInternal(OtherOutputStyle.NumPipeInternalParamsUsed)
            For i = 1 To OtherOutputStyle.NumPipeInternalParamsUsed
                DisplayOrderPipeInternal(i) = OtherOutputStyle.DisplayOrderPipeInternal(i)
            Next
            NumSlurryParamsUsed = OtherOutputStyle.NumSlurryParamsUsed
            ReDim DisplayOrderSlurry(OtherOutputStyle.NumSlurryParamsUsed)
            For i = 1 To OtherOutputStyle.NumSlurryParamsUsed
                DisplayOrderSlurry(i) = OtherOutputStyle.DisplayOrderSlurry(i)
            Next
            NumSlurryTransParamsUsed = OtherOutputStyle.NumSlurryTransParamsUsed
            ReDim DisplayOrderSlurryTrans(OtherOutputStyle.NumSlurryTransParamsUsed)
            For i = 1 To OtherOutputStyle.NumSlurryTransParamsUsed
                DisplayOrderSlurryTrans(i) = OtherOutputStyle.DisplayOrderSlurryTrans(i)
            Next
            NumForceSumParamsUsed = OtherOutputStyle.NumForceSumParamsUsed
            ReDim DisplayOrderForceSum(OtherOutputStyle.NumForceSumParamsUsed)
            For i = 1 To OtherOutputStyle.NumForceSumParamsUsed
                DisplayOrderForceSum(i) = OtherOutputStyle.DisplayOrderForceSum(i)
            Next
            ' The single options follow. Strings are immutable, so a later change to Title or
            ' another string on either style replaces that style's reference and leaves the other
            ' style as it was.
            Digits = OtherOutputStyle.Digits
            OutputToPrinter = OtherOutputStyle.OutputToPrinter
            OutputToFile = OtherOutputStyle.OutputToFile
            Title = OtherOutputStyle.Title
            OutputReference = OtherOutputStyle.OutputReference
            AutoTransfer = OtherOutputStyle.AutoTransfer
            XferValveState = OtherOutputStyle.XferValveState
            SaveModel = OtherOutputStyle.SaveModel
            DecAlign = OtherOutputStyle.DecAlign
            Limit = OtherOutputStyle.Limit
            Exponential = OtherOutputStyle.Exponential
            WrapHeaders = OtherOutputStyle.WrapHeaders
            ShowOptOnly = OtherOutputStyle.ShowOptOnly
            HighlightOpt = OtherOutputStyle.HighlightOpt
            DontShowZeroCost = OtherOutputStyle.DontShowZeroCost
            GroupPipeCosts = OtherOutputStyle.GroupPipeCosts
            ShowSubTotalsOnly = OtherOutputStyle.ShowSubTotalsOnly
            UnitStyle = OtherOutputStyle.UnitStyle
            SubtotalNumDecimal = OtherOutputStyle.SubtotalNumDecimal
            ItemsNumDecimal = OtherOutputStyle.ItemsNumDecimal
            TimeFormat = OtherOutputStyle.TimeFormat
            TimeFormatIndex = OtherOutputStyle.TimeFormatIndex
            BalanceDetail = OtherOutputStyle.BalanceDetail
            DetailedOptControls = OtherOutputStyle.DetailedOptControls
            ' IsThereOutput and JustLoaded are copied as well. The copy therefore reports the same
            ' output state as the source (1, 0 or -1, as documented on the field) instead of
            ' starting fresh.
            IsThereOutput = OtherOutputStyle.IsThereOutput
            JustLoaded = OtherOutputStyle.JustLoaded
            NeedToCheckChildOutput = OtherOutputStyle.NeedToCheckChildOutput
            ShowControlValves = OtherOutputStyle.ShowControlValves
            ShowReliefValves = OtherOutputStyle.ShowReliefValves
            ShowCheckValves = OtherOutputStyle.ShowCheckValves
            ShowRegularValves = OtherOutputStyle.ShowRegularValves
            ShowThreeWayValves = OtherOutputStyle.ShowThreeWayValves
            MultiScenDisplay = OtherOutputStyle.MultiScenDisplay
            DesignAlertReverseColors = OtherOutputStyle.DesignAlertReverseColors
            DesignAlertBackColor = OtherOutputStyle.DesignAlertBackColor
            DesignAlertForeColor = OtherOutputStyle.DesignAlertForeColor
            HeaderColor = OtherOutputStyle.HeaderColor
            FixedColColor = OtherOutputStyle.FixedColColor
            ShowGridsBW = OtherOutputStyle.ShowGridsBW
            ShowResultsDiagCol = OtherOutputStyle.ShowResultsDiagCol
            NFPAGroupName = OtherOutputStyle.NFPAGroupName
            MaxMinTransientType = OtherOutputStyle.MaxMinTransientType
            MaxMesagesPerJct = OtherOutputStyle.MaxMesagesPerJct
            ' None of these assignments reads another member of this instance. The order of the
            ' single-option lines therefore does not change the outcome.
            ForceIncFriction = OtherOutputStyle.ForceIncFriction
            ForceIncMomemtum = OtherOutputStyle.ForceIncMomemtum
            ShowJctConnectors = OtherOutputStyle.ShowJctConnectors
        End Sub
    End Structure

    Partial Public Structure SectioningProperties
        '*******************************
        '*** Sectioning Properties Set ***
        '*******************************
        '*** SysPropIDMinSections
        Dim MinSections As Integer
        '*** SysPropIDMaxSections
        Dim MaxSections As Integer
        '*** SysPropIDPercentageErrorOption
        Dim MaxPercentageErrorOption As Integer
        '*** SysPropIDMaxPercentageError
        Dim MaxPercentageError As Single
        '*** SysPropIDPercentageBandwidth
        Dim PercentBandwidth As Single
        Dim PercentageIncrement As Single
        '*** SysPropIDControllingPipe Ideal num seg
        Dim ControllingPipeIdealNumSections As Single
        '*** SysPropIDSortType
        Dim Sort As Integer
        '*** New Code for Calc program
        '*** SysPropIDTimeStepSize
        Dim TimeStep As Single
        '*** SysPropIDSearchType
        Dim Search As Integer
        '*** SysPropIDGridType
        Dim SolutionGridType As Integer
        '*** SysPropIDShowDetailedSearchOpt
        Dim ShowDetailedSearchOpt As Integer
        Dim ShowIncludePipe As Integer

        '*** this was added for SRS-1289
        Dim MaxTempEst As Single
        Dim MaxtempEst_Units As String
        ''' <summary>
        ''' SRS-5426 Adding number of radial nodes per layer of pipe insulation.
        ''' </summary>
        ''' <remarks></remarks>
        Dim RadialNodesPerLayer As Integer
    End Structure
End Module
