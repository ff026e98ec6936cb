Option Strict Off
Option Explicit On

Partial Module Optimization

    'Lowest To Highest

    ''' <summary>
    ''' Narrows the discrete sizes the genetic search may try for one design variable. It finds the
    ''' first listed size at or above the current value, then centres a window of pDVMax(j) sizes on
    ''' it. At either end of the list, the window is moved or resized so that it stays inside the
    ''' list. The result is stored as a zero-based offset on the pipe. pDVMax(j) may be changed as a
    ''' side effect.
    ''' </summary>
    Private Sub CheckLowestDiscreteIndexGA(ByRef PipeIndex As Integer)
        'Used to limit the range of discrete design variable values through which the genetic search moves.
        'If a pipe has an 8" diameter, it is not reasonable for the genetic search to try a pipe diameter of 3" or 18".
        'The purpose of this function is to limit the range of potental discrete sizes.

        'If the pipe becomes very small during the beginning of the search, and rapidly grows large, the range of values is
        'used to increase the range in which the genetic search will span as the search progresses.

        Dim i As Integer
        Dim j As Integer
        Dim Temp, LowIndex, HighIndex As Integer 'Used to calculate and widen the range of discrete design variable values.
        Dim bResizeDV As Boolean 'When pipe diameter matches a discrete size, its gene becomes unstable, reset so it becomes stable
        Dim pipe As CodeBase.CPipe
        Dim Increase As Single
        Dim PipeSizeRangeNum As Integer
        Dim PipeSizeRangeName As String
        Dim NumDiscretes As Integer 'Number of discrete values for increases and decreases in design variable.

        ' This lets a value a hair above a size still count as that size rather than the next one
        ' up. For size 8, the cutoff is 8.000008, so a value of 8.000005 selects size 8.
        Increase = 1.000001

        ' For rectangular ducts the sign of PipeIndex chooses width (positive) or height
        ' (negative). For every other geometry only the magnitude is used.
        pipe = PipeObj(System.Math.Abs(PipeIndex))
        If pipe.Geometry <> PipeGeomEnum.PipeGeomPipeRect Then
            bResizeDV = False
            j = pipe.DesignVariableNum
            PipeSizeRangeName = PipeObj(System.Math.Abs(PipeIndex)).PipeSizeRangeName
            PipeSizeRangeNum = GetPipeSizeRangeNumber(PipeSizeRangeName)
            For i = 1 To PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes 'Find next size up 
                ' This test runs before the exit test for the same i. A value that matches the
                ' size it stops on therefore still sets bResizeDV.
                If NearRealNumbers(DesignVariableValue(j), PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(i).TrueDiameter, 0.99999) Then
                    bResizeDV = True
                End If
                If DesignVariableValue(j) < Increase * PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(i).TrueDiameter Then
                    LowIndex = i
                    Exit For
                End If
            Next i
            ' LowIndex stays 0 only when the value exceeds every size times Increase. It is then
            ' clamped to the largest size, so the window is built from the top of the list.
            If LowIndex = 0 Then
                WriteLog()
                LowIndex = PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes
            End If
            ' Start the window so that it is centred on LowIndex. For example, LowIndex 10 with
            ' pDVMax 6 gives Temp 7, so sizes 7 to 12 are tried. This uses the width from before
            ' the increment on the next line.
            Temp = LowIndex - pDVMax(j) \ 2 'Find start of current range
            ' The width grows by one only after Temp has been computed. A value that sits on a
            ' discrete size therefore widens later windows but does not shift this one.
            If bResizeDV Then pDVMax(j) += 1
            If pDVMax(j) >= PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes Then
                'If range is equal to ends of range then don't adjust
                Temp = 1
            Else
                'Else adjust range when beyond end of range
                HighIndex = LowIndex - 1 'Average two lowest possible values
                'If discrete solution is at the ends of the range, make a larger range
                If HighIndex - pDVMax(j) \ 2 < 1 Then
                    'If range low is lower than zero, then start at zero and sweep higher
                    Temp = 1
                    ' At the low end, the window starts at the first size and its width is reset
                    ' from NDiscreteGA. For example, LowIndex 3 with pDVMax 6 gives HighIndex 2.
                    ' Since 2 - 3 < 1, Temp becomes 1 and pDVMax becomes NDiscreteGA + 2.
                    pDVMax(j) = NDiscreteGA + HighIndex 'The number of discrete values
                ElseIf LowIndex + pDVMax(j) \ 2 > PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes Then
                    'If range high is higher than the end of file, sweep lower from the end
                    pDVMax(j) = NDiscreteGA + (PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes - HighIndex) 'The number of discrete values
                    ' At the high end, the window is anchored so that it finishes on the last
                    ' size. For example, 20 sizes, LowIndex 19, pDVMax 6 and NDiscreteGA 3 give
                    ' pDVMax 3 + (20 - 18) = 5 and Temp 16, so sizes 16 to 20 are tried.
                    Temp = PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes - pDVMax(j) + 1
                End If
            End If
            'Offset of range as determined by OFF_SET.  It lets
            'users designate either the smallest size or the next
            'larger size to be the first discrete size in the range
            GlobalMod.PipeObj(System.Math.Abs(PipeIndex)).RangeSetOffsetGA = Temp - 1
        ElseIf pipe.Geometry = PipeGeomEnum.PipeGeomPipeRect Then
            PipeSizeRangeName = PipeObj(System.Math.Abs(PipeIndex)).PipeSizeRangeName
            PipeSizeRangeNum = GetPipeSizeRangeNumber(PipeSizeRangeName)
            If PipeIndex > 0 Then
                bResizeDV = False
                j = pipe.DesignVariableNum
                NumDiscretes = PipeSizeRange(PipeSizeRangeNum).NumDiscreteWidths
                For i = 1 To NumDiscretes 'Find next size up 
                    If NearRealNumbers(DesignVariableValue(j), PipeSizeRange(PipeSizeRangeNum).DiscreteWidthList(i).TrueDuctWidth, 0.99999) Then
                        bResizeDV = True
                    End If
                    If DesignVariableValue(j) < Increase * PipeSizeRange(PipeSizeRangeNum).DiscreteWidthList(i).TrueDuctWidth Then
                        LowIndex = i
                        Exit For
                    End If
                Next i
            ElseIf PipeIndex < 0 Then
                bResizeDV = False
                j = pipe.DesignVariableNum2
                NumDiscretes = PipeSizeRange(PipeSizeRangeNum).NumDiscreteHeights
                For i = 1 To NumDiscretes 'Find next size up 
                    If NearRealNumbers(DesignVariableValue(j), PipeSizeRange(PipeSizeRangeNum).DiscreteHeightList(i).TrueDuctHeight, 0.99999) Then
                        bResizeDV = True
                    End If
                    If DesignVariableValue(j) < Increase * PipeSizeRange(PipeSizeRangeNum).DiscreteHeightList(i).TrueDuctHeight Then
                        LowIndex = i
                        Exit For
                    End If
                Next i
            End If
            If LowIndex = 0 Then
                WriteLog()
                LowIndex = NumDiscretes
            End If
            ' This follows the same window rules as the round-pipe branch, using the width or
            ' height list picked above.
            Temp = LowIndex - pDVMax(j) \ 2 'Find start of current range
            If bResizeDV Then pDVMax(j) += 1
            If pDVMax(j) >= NumDiscretes Then
                'If range is equal to ends of range then don't adjust
                Temp = 1
            Else
                'Else adjust range when beyond end of range
                HighIndex = LowIndex - 1 'Average two lowest possible values
                'If discrete solution is at the ends of the range, make a larger range
                If HighIndex - pDVMax(j) \ 2 < 1 Then
                    'If range low is lower than zero, then start at zero and sweep higher
                    Temp = 1
                    ' At the low end, the window starts at the first width or height, and its size
                    ' is reset from NDiscreteGA plus HighIndex.
                    pDVMax(j) = NDiscreteGA + HighIndex 'The number of discrete values
                ElseIf LowIndex + pDVMax(j) \ 2 > NumDiscretes Then
                    'If range high is higher than the end of file, sweep lower from the end
                    pDVMax(j) = NDiscreteGA + (NumDiscretes - HighIndex) 'The number of discrete values
                    ' At the high end, the window is anchored to finish on the last width or
                    ' height.
                    Temp = NumDiscretes - pDVMax(j) + 1
                End If
            End If
            'Offset of range as determined by OFF_SET.  It lets
            'users designate either the smallest size or the next
            'larger size to be the first discrete size in the range
            If PipeIndex > 0 Then
                ' Width and height keep separate offsets, RangeSetOffsetGA and RangeSetOffsetGA2.
                ' Each holds Temp - 1, the zero-based position of the first size in the window.
                GlobalMod.PipeObj(System.Math.Abs(PipeIndex)).RangeSetOffsetGA = Temp - 1
            ElseIf PipeIndex < 0 Then
                GlobalMod.PipeObj(System.Math.Abs(PipeIndex)).RangeSetOffsetGA2 = Temp - 1
            End If
        End If
        pipe = Nothing
    End Sub

    ''' <summary>
    ''' This is true for pure genetic search and for every hybrid that pairs it with a continuous
    ''' method.
    ''' </summary>
    Public Function IsGATypeMethod() As Boolean

        Select Case OptimizationData.Method
            Case optMethodEnum.optMethodGA, _
                 optMethodEnum.optMethodGAWithContinuousMPM, _
                 optMethodEnum.optMethodGAWithContinuousSLP, _
                 optMethodEnum.optMethodGAWithContinuousSQP, _
                 optMethodEnum.optMethodGAWithContinuousMMFD
                IsGATypeMethod = True
            Case Else
                IsGATypeMethod = False
        End Select

    End Function

    ''' <summary>
    ''' This covers the hybrid genetic methods only. Pure optGeneticSearch returns False here,
    ''' although IsGATypeMethod returns True for it.
    ''' </summary>
    Public Function IsGAContinuousTypeMethod() As Boolean

        Select Case OptimizationData.Method
            Case optMethodEnum.optMethodGAWithContinuousMPM, _
                 optMethodEnum.optMethodGAWithContinuousSLP, _
                 optMethodEnum.optMethodGAWithContinuousSQP, _
                 optMethodEnum.optMethodGAWithContinuousMMFD
                IsGAContinuousTypeMethod = True
            Case Else
                IsGAContinuousTypeMethod = False
        End Select

    End Function

    ''' <summary>
    ''' Returns the help text for a DOT setting, chosen by parameter kind and index. An index with
    ''' no text returns Nothing. IsGSC switches to wording for goal seeking.
    ''' </summary>
    Public Function DOTCtrlDescription(ByRef ParamIndex As Integer, ByRef ParamType As Integer, Optional ByRef IsGSC As Boolean = False) As String
        'This describes the DOT control parameters

        Select Case ParamType
            Case 0 'Presets
                Select Case ParamIndex
                    Case 3
                        DOTCtrlDescription = "Maximum number of iterations allowed at the optimization level."
                    Case 4
                        DOTCtrlDescription = "Number of consecutive iterations for which the absolute or relative convergence criteria."
                    Case 8
                        ' The goal-seeking text leaves out the method names, which apply only to
                        ' optimization.
                        If IsGSC Then
                            DOTCtrlDescription = "Maximum number of iterations allowed. This is the number of linearized subproblems solved."
                        Else
                            DOTCtrlDescription = "Maximum number of iterations allowed for the Sequentional Linear Programming and Sequentional Quadratic Programming methods. This is the number of linearized subproblems solved."
                        End If
                    Case 9
                        If IsGSC Then
                            DOTCtrlDescription = "Maximum number of consecutive iterations for which the absolute or relative convergence criteria must be met to indicate convergence."
                        Else
                            DOTCtrlDescription = "Maximum number of consecutive iterations for which the absolute or relative convergence criteria must be met to indicate convergence in the the Sequentional Linear Programming and Sequentional Quadratic Programming methods."
                        End If
                    Case 1
                        DOTCtrlDescription = "Finite difference method for calculating gradients."
                End Select

            Case 1 'Limits
                Select Case ParamIndex
                    Case 1
                        DOTCtrlDescription = "A constraint is active if its numerical value is more positive than this number. Should be a small negative number."
                    Case 2
                        DOTCtrlDescription = "A constraint is violated if its numerical value is more positive than this."
                    Case 3
                        DOTCtrlDescription = "Maximum absolute change in the objective between 'Consecutive Iterations for Convergence' iterations to indicate convergence in optimization. Multiply this parameter by the initial scaled objective function."
                    Case 4
                        DOTCtrlDescription = "Maximum relative change in the objective between 'Consecutive Iterations for Convergence' iterations to indicate convergence in optimization."
                    Case 9
                        DOTCtrlDescription = "Relative finite difference step when calculating gradients."
                    Case 10
                        DOTCtrlDescription = "Minimum absolute value of the finite difference step when calculating gradients. This prevents too small a step when a design variable is near zero."
                    Case 14
                        DOTCtrlDescription = "Initial penalty multiplier for the Modern Penalty Method. Each optimization cycle this parameter is multiplied by 'Penalty Parameter Multiplier'."
                    Case 15
                        DOTCtrlDescription = "Penalty parameter multiplier. Only used for the Modern Penalty Method."
                End Select

            Case 2, 3 'OCTAL Parameters
                Select Case ParamIndex
                    Case 1
                        DOTCtrlDescription = "Automatically use Modern Penalty Method if number of design variables exceeds this parameter."
                    Case 2
                        DOTCtrlDescription = "Scale factor that multiplies constraints."
                    Case 3
                        DOTCtrlDescription = "Scale factor that multiplies constraint tolerance."
                    Case 4
                        DOTCtrlDescription = "The value that the objective should be scaled to. Default of 1000 is recommended. Set to -1 for no scaling."
                    Case 5
                        DOTCtrlDescription = "Print a formatted debug file. Print levels are 0-7. Value of 6 is recommended for debugging. File is called '" & OptOutFileName & "'."
                    Case 6
                        DOTCtrlDescription = "Print a text debug file. File is called 'opt_aft.txt'."
                    Case 7
                        DOTCtrlDescription = "Number of discrete sizes to use above (and below) the Modern Penalty Method continuous optimum. The total number of discrete size equals twice this value."
                    Case 8
                        DOTCtrlDescription = "The value that all design variables should be scaled to. Default of 1 is recommended. Set to -1 for no scaling."
                    Case 9
                        DOTCtrlDescription = "Maximum allowed percent increase in design variable values when they are not on a discrete value."
                    Case 10
                        DOTCtrlDescription = "Maximum allowed percent decrease in design variable values when they are not on a discrete value."
                    Case 11
                        DOTCtrlDescription = "Weighting factors for goals. Only useful when there are multiple goals. If a goal is not being reached, increase its weighting factor."
                    Case 12
                        DOTCtrlDescription = "Goal seeking method. The numerical method used to satisfy the goals."
                    Case 13
                        DOTCtrlDescription = "Searching method. The numerical searching method used for searching the design space."
                    Case 14
                        DOTCtrlDescription = "Initial Beta value used when applying hte Beta Method to goal seeking."
                End Select

        End Select

    End Function

    Public Function GetDesignVariableValueUnscaled(ByRef Index As Integer) As Double

        ' Stored values are scaled, and dividing by the scale recovers the real size. For example,
        ' a scale of 0.5 and a stored value of 4 give 8. A zero scale gives Infinity or NaN,
        ' because Double division does not throw.
        GetDesignVariableValueUnscaled = DesignVariableValue(Index) / DVScaleValue(Index)

    End Function

    ''' <summary>
    ''' Returns the help text for a genetic-search setting. An index with no text returns Nothing.
    ''' </summary>
    Public Function GACtrlDescription(ByRef ParamIndex As Integer, ByRef ParamType As Integer) As String
        'This describes the GA control parameters

        Select Case ParamType
            Case 0 'Presets
                Select Case ParamIndex
                    Case 1
                        GACtrlDescription = "Population size for genetic search."
                    Case 2
                        GACtrlDescription = "Number of generations for genetic search."
                    Case 3
                        GACtrlDescription = "Seed for genetic search random number generation. Usually, leave this value as the default of 123."
                End Select

            Case 1 'Limits
                Select Case ParamIndex
                    Case 1
                        GACtrlDescription = "Crossover rate for genetic algorithm."
                    Case 2
                        GACtrlDescription = "A constraint is violated if its numerical value is more positive than this."
                    Case 3
                        GACtrlDescription = "Mutation rate for genetic search."
                    Case 4
                        GACtrlDescription = "Penalty multiplier for genetic search."
                    Case 5
                        GACtrlDescription = "Bonus multiplier for genetic search."
                End Select

            Case 2, 3 'OCTAL Parameters
                Select Case ParamIndex
                    Case 1
                        GACtrlDescription = "Stopping criteria. If no design improvements occur over this number of generations, then stop."
                    Case 2
                        GACtrlDescription = "Number of discrete sizes to use above (and below) the continuous optimum. The total number of discrete size equals twice this value."
                    Case 3
                        GACtrlDescription = "Multiplier on number of discrete possibilities to determine population size. Equal to 3 by default."
                End Select

        End Select

    End Function

    Private Function FormatCostValue(ByVal CostValue As Single, ByVal UnitStyle As unitstyleEnum, ByVal NumDecPlaces As Integer, Optional ByVal UseFormat As String = "") As String 'Added for version 8109
        Dim i As Integer
        Dim formatstring As String

        If EXE_Mode Then On Error Resume Next

        Select Case UnitStyle
            Case unitstyleEnum.unitstyleWholeUnits
            Case Else
                ' Non-whole styles divide by ten to the power of the enum value. For example, a
                ' value of 3 turns 1,234,567 into 1,234.567.
                CostValue = CostValue / 10 ^ (CInt(UnitStyle))
        End Select

        ' Engineering values (volumes, areas, weights) are written in the output's number format.
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatEngineering Then Return FormattedNumber(CostValue, CostValue, CostValue)

        ' A NumDecPlaces of -1 means UseFormat is used as given. Otherwise a grouped pattern is
        ' built, such as "#,##0.00" for 2 places or "#,##0" for 0.
        If NumDecPlaces = -1 Then
            formatstring = UseFormat
        Else
            formatstring = "#,##0"
            If NumDecPlaces > 0 Then
                formatstring = formatstring & "."
                For i = 1 To NumDecPlaces
                    formatstring = formatstring & "0"
                Next i
            End If
        End If

        FormatCostValue = Format(CostValue, formatstring)

    End Function

    Public Function CTMIN(Optional ByRef AddPad As Boolean = True) As Single
        'Set minimum constraint value to either DOT's value or 0.004
        'This avoids small constraint violations due to minute discrepancies
        'in node 0 results because of rounding errors. Excludes node 0 from being active
        'Commented out to have node0 included because of extreme difficulty
        'when an operating pressure is specified on two ends of a pipeline

        Dim UseCT As Single

        Err.Clear()
        ' Picks the constraint tolerance. Non-genetic methods use the DOT value and pure genetic
        ' search uses the GA value. Hybrid methods use the DOT value while ContinuousObjective is
        ' still 0, as it is after EraseOptParameters, and the GA value after that.
        If Not IsGATypeMethod() Then
            UseCT = OptimizationData.DOTCtrlData(6).ParamVal
        Else
            If Not IsGAContinuousTypeMethod() Then
                UseCT = OptimizationData.GACtrlData(8).ParamVal
            Else
                If ContinuousObjective = 0 Then
                    UseCT = OptimizationData.DOTCtrlData(6).ParamVal
                Else
                    UseCT = OptimizationData.GACtrlData(8).ParamVal
                End If
            End If
        End If
        If Err.Number > 0 Then UseCT = 0.004
        ' The pad is added before scaling, so it is multiplied by the scale factor too. For
        ' example, 0.004 plus a pad of 0.001 with a factor of 2 gives 0.01.
        If AddPad Then UseCT = UseCT + CTMINPad

        'Apply scaling factor to ctmin - Added for v 8130
        If OptimizationData.DOTCtrlData(16).ParamVal > 0 Then
            ' A factor of zero or less leaves the tolerance unscaled.
            CTMIN = UseCT * OptimizationData.DOTCtrlData(16).ParamVal
        Else
            CTMIN = UseCT
        End If

    End Function

    Public Function CT_ACTIVE() As Single
        'Set minimum constraint value to either DOT's value or 0.004
        'This avoids small constraint violations due to minute discrepancies
        'in node 0 results because of rounding errors. Excludes node 0 from being active
        'Commented out to have node0 included because of extreme difficulty
        'when an operating pressure is specified on two ends of a pipeline

        'Get routine value, but set to more suitable value if not found
        Err.Clear()

        If IsGATypeMethod() Then
            ' Genetic methods always use -0.03 as the active-constraint threshold and ignore the
            ' DOT setting.
            CT_ACTIVE = -0.03
        Else
            CT_ACTIVE = OptimizationData.DOTCtrlData(5).ParamVal
        End If

        If Err.Number > 0 Then CT_ACTIVE = -0.03

    End Function

    Public Function GetGAPopulation() As Integer
        'Return the population used for genetic search during a back-up of the hydraulics.
        Return IPRM(1)
    End Function

    ''' <summary>
    ''' Sets the initial penalty multiplier as a fraction of the current objective. For example, a
    ''' factor of 0.1 and an objective of 5000 give 500. The objective must already be set. A factor
    ''' of zero or less, or any use other than optimization or goal seeking, leaves RPRM unchanged.
    ''' </summary>
    Public Sub UpdateInitialRPRM()
        Select Case OptimizationUse
            Case OptimizationUseEnum.OptimizationUseOptimize
                With OptimizationData.DOTCtrlData(7)
                    If .ParamVal > 0 Then
                        ' initial penalty multiplier needs to be less than objective
                        RPRM(3) = .ParamVal * objective
                        ' The same starting penalty is copied into RPRM(12) for the SLP variants.
                        RPRM(12) = RPRM(3) 'In case of SLP based optimization
                    End If
                End With
            Case OptimizationUseEnum.OptimizationUseGSC
                With GSCData.DOTCtrlData(7)
                    If .ParamVal > 0 Then
                        ' initial penalty multiplier needs to be less than objective
                        RPRM(3) = .ParamVal * objective
                        RPRM(12) = RPRM(3) 'In case of SLP based optimization
                    End If
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Resets optimizer state between runs. The control-parameter arrays are zeroed in place and
    ''' keep their dimensions, so they must already hold at least 20 entries, and intParam at least
    ''' 7. All work and result arrays are released, so they must be dimensioned again before use.
    ''' OptimizationData, GSCData, DVScaleValue and PipeSizeRange are not touched.
    ''' </summary>
    Public Sub EraseOptParameters()
        Dim i As Integer

        For i = 1 To 20
            RPRM(i) = 0
            IPRM(i) = 0
            IPRMSaveContinuous(i) = 0
            RPRMSaveContinuous(i) = 0
            IPRMSaveDiscrete(i) = 0
            RPRMSaveDiscrete(i) = 0
        Next i

        For i = 1 To 7
            intParam(i) = 0
        Next i

        NumDesignVariables = 0
        NumDiscreteDesignVariables = 0
        NumConstraints = 0
        objective = 0
        DesignVariableValue = Nothing
        DesignVariableLowerBound = Nothing
        DesignVariableUpperBound = Nothing
        ConstraintValue = Nothing

        ContinuousDesignVariableValue = Nothing
        ContinuousConstraintValue = Nothing

        WK = Nothing
        IWK = Nothing
        GSAV = Nothing
        NRXBND = 0
        NCXBND = 0
        XBND = Nothing
        SIZE_XBND = 0
        IFIL = 0
        BX = Nothing
        IBX = Nothing
        BXL = Nothing
        BXU = Nothing
        XBST = Nothing
        IPRDOC = 0
        IDISCR = Nothing
        DISCRT = Nothing
        XSAV = 0
        NXFD = 0
        OBJS = 0
        DX1 = 0
        NRWK = 0
        NRIWK = 0
        MinMax = 0
        ContinuousObjective = 0
        TotalNumberOfDiscretes = 0
        FunctionCalls = 0
        NumDiscreteDesignVariables = 0
        ConstraintPointer = Nothing
        DesignVariablePointer = Nothing
        ConstraintType = Nothing
        ConstraintInputValues = Nothing
        LinkedPipePointer = Nothing
        BestFeasibleContinuousObjective = 0
        BestFeasibleDiscreteObjective = 0
        CurrentDiscreteDV = 0
        NewDiscreteDV = False
        pConGA = Nothing
        pObjGA = Nothing
        pDesignGA = Nothing
        pDVMax = Nothing
        NumGenSinceImproveGA = 0
        NDiscreteGA = 0
        NConvergeGA = 0
        bestGADiscretes = Nothing
        currentGADiscretes = Nothing

    End Sub

    Public Function GetNumDesignVariables() As Integer
        'Return number of design variables
        GetNumDesignVariables = NumDesignVariables
    End Function

    Public Function GetNumConstraints() As Integer
        'Return number of constraints
        GetNumConstraints = NumConstraints
    End Function

    ''' <summary>
    ''' Builds the discrete-size tables. For each discrete design variable i, IDISCR(i) holds the
    ''' first and IDISCR(i + NumDesignVariables) the last 1-based index of its run in DISCRT. For
    ''' example, design variable 1 with 5 sizes, design variable 2 continuous and design variable 3
    ''' with 4 sizes give 1..5, 0..0 and 6..9, with DISCRT filled from 1 to 9.
    ''' </summary>
    Private Sub SetupDiscreteArrays()

        'Erase old arrays and specify memory
        ReDim IDISCR(2 * NumDesignVariables)
        ' DISCRT is rebuilt from empty and grown with ReDim Preserve as each run is appended. Slot
        ' 0 is never filled.
        Erase DISCRT
        TotalNumberOfDiscretes = 0

        Dim i As Long
        Dim PipeSizeRangeNum As Long
        Dim PipeIndex As Integer
        Dim j As Long
        Dim index As Long

        'Configure all arrays
        For i = 1 To NumDesignVariables
            ' Width and height variables of one duct point to the same pipe. Only the sign of the
            ' pointer tells them apart below.
            PipeIndex = Math.Abs(DesignVariablePointer(i))
            PipeSizeRangeNum = GetPipeSizeRangeNumber(PipeObj(PipeIndex).PipeSizeRangeName)
            If PipeSizeRange(PipeSizeRangeNum).DiameterVariation = PipeSizeVariationEnum.PipeSizeVariationDiscrete Then
                If PipeSizeRange(PipeSizeRangeNum).Geometry <> PipeGeomEnum.PipeGeomPipeRect Then
                    ' If a range has no sizes, the start becomes one past the end. The run is then
                    ' empty and DISCRT is not grown.
                    IDISCR(i) = TotalNumberOfDiscretes + 1
                    TotalNumberOfDiscretes = TotalNumberOfDiscretes + PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes
                    IDISCR(i + NumDesignVariables) = TotalNumberOfDiscretes
                    'Expand size of DISCRT
                    If TotalNumberOfDiscretes > 0 Then
                        ReDim Preserve DISCRT(TotalNumberOfDiscretes)
                    End If
                    For j = 1 To PipeSizeRange(PipeSizeRangeNum).NumDiscreteSizes
                        index = IDISCR(i) + j - 1
                        DISCRT(index) = PipeSizeRange(PipeSizeRangeNum).DiscreteSizeList(j).TrueDiameter
                    Next j
                ElseIf PipeSizeRange(PipeSizeRangeNum).Geometry = PipeGeomEnum.PipeGeomPipeRect Then
                    IDISCR(i) = TotalNumberOfDiscretes + 1
                    ' A positive pointer takes the width list and a negative pointer takes the
                    ' height list. The same convention is used in CheckLowestDiscreteIndexGA.
                    If DesignVariablePointer(i) > 0 Then 'Width
                        TotalNumberOfDiscretes = TotalNumberOfDiscretes + PipeSizeRange(PipeSizeRangeNum).NumDiscreteWidths
                        IDISCR(i + NumDesignVariables) = TotalNumberOfDiscretes
                        'Expand size of DISCRT
                        If TotalNumberOfDiscretes > 0 Then
                            ReDim Preserve DISCRT(TotalNumberOfDiscretes)
                        End If
                        For j = 1 To PipeSizeRange(PipeSizeRangeNum).NumDiscreteWidths
                            index = IDISCR(i) + j - 1
                            DISCRT(index) = PipeSizeRange(PipeSizeRangeNum).DiscreteWidthList(j).TrueDuctWidth
                        Next j
                    ElseIf DesignVariablePointer(i) < 0 Then 'Height
                        TotalNumberOfDiscretes = TotalNumberOfDiscretes + PipeSizeRange(PipeSizeRangeNum).NumDiscreteHeights
                        IDISCR(i + NumDesignVariables) = TotalNumberOfDiscretes
                        'Expand size of DISCRT
                        If TotalNumberOfDiscretes > 0 Then
                            ReDim Preserve DISCRT(TotalNumberOfDiscretes)
                        End If
                        For j = 1 To PipeSizeRange(PipeSizeRangeNum).NumDiscreteHeights
                            index = IDISCR(i) + j - 1
                            DISCRT(index) = PipeSizeRange(PipeSizeRangeNum).DiscreteHeightList(j).TrueDuctHeight
                        Next j
                    End If
                End If
            Else
                ' Continuous variables get 0 for both start and end, so a 0 start marks a variable
                ' as continuous.
                IDISCR(i) = 0 'Set as continuous
                IDISCR(i + NumDesignVariables) = 0 'Put here to give an upper bound that can be referenced
            End If
        Next i

    End Sub

End Module
