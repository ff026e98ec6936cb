' Supports discrete pipe sizing in the optimizer. InitializeDOC saves the continuous optimum
' (design variables, constraints, objective) and resets the workspace and counters used by the
' discrete search; it returns at once when there are no discrete design variables.
' GetClosestDiscretePipe maps a pipe's current solver diameter, or duct width and height, onto up
' to four unique pipes from its size range plus interpolation weights. When the pipe is not
' discretely sized, it falls back to unique-pipe membership instead. ReadPipeSizeRangesFromFile
' appends size ranges from an open file to the module-level PipeSizeRange array, which
' GetClosestDiscretePipe then searches.
Option Strict Off
Option Explicit On

Partial Module Optimization

    ''' <summary>
    ''' Run after the continuous optimization has produced DesignVariableValue, ConstraintValue and
    ''' objective, because those are copied here as the starting point of the discrete search.
    ''' SetupDiscreteArrays is called before the search counters are zeroed.
    ''' </summary>
    Public Sub InitializeDOC()

        ' FOR BB

        '  Local variables  '

        Dim i As Long

        ' With no discrete variables nothing is sized or saved, so every array below keeps
        ' whatever size it had before.
        If NumDiscreteDesignVariables = 0 Then Exit Sub

        ' Arrays are 1-based here: element 0 is allocated but the copy loops start at 1.
        ReDim ContinuousDesignVariableValue(NumDesignVariables)
        If NumConstraints > 0 Then
            ' The constraint copy is given at least one slot even with zero constraints, so later
            ' code indexing element 1 still finds an element. The copy loop below simply does not
            ' run in that case.
            ReDim ContinuousConstraintValue(NumConstraints)
        Else
            ReDim ContinuousConstraintValue(1)
        End If

        ' Continuous* values are a snapshot that later discrete steps can compare against or
        ' restore, independent of the live DesignVariableValue and ConstraintValue arrays.
        ContinuousObjective = objective

        For i = 1 To NumDesignVariables
            ContinuousDesignVariableValue(i) = DesignVariableValue(i)
        Next i

        For i = 1 To NumConstraints
            ContinuousConstraintValue(i) = ConstraintValue(i)
        Next i

        ' size up the XBND, NRXBND, NCXBND arrays; ncxbnd=# colums; nrxbnd=# rows
        SIZE_XBND = 10000
        ' XBND is one flat block of SIZE_XBND values viewed as NRXBND rows by NCXBND columns, one
        ' row per design variable plus one.
        NRXBND = NumDesignVariables + 1
        ' CInt rounds to the nearest integer. With 9 design variables, NRXBND = 10 and NCXBND =
        ' 1000; with 14, NRXBND = 15 and 10000 / 15 = 666.67 rounds to 667.
        NCXBND = CInt(SIZE_XBND / NRXBND)
        ReDim XBND(SIZE_XBND)
        IFIL = 6 'LOGICAL UNIT OF DISK FILE

        ' BX, IBX, BXL and BXU each get one entry per design variable, indexed 1 to
        ' NumDesignVariables like the continuous copies.
        ReDim BX(NumDesignVariables)
        ReDim IBX(NumDesignVariables)
        ReDim BXL(NumDesignVariables)
        ReDim BXU(NumDesignVariables)

        'INITIAL VALUES OF OPTIMAL PRMS
        ReDim XBST(NumDesignVariables)
        ' SET OPT$ PRMS TO INITIAL VALUES

        IPRDOC = -1

        ' SetupDiscreteArrays runs after the arrays above are sized, and before the counters and
        ' best-value fields below are reset.
        Call SetupDiscreteArrays()
        ' II through N1, FBST, FBST1 and GAFailed are module-level search state; zeroing them here
        ' makes each discrete run start fresh instead of continuing a previous one.
        II = 0
        JJ = 0
        j1 = 0
        K1 = 0
        FBST = 0

        CTSAV = 0
        ICYC = 0
        NSEP = 0
        NOPT = 0
        FBST1 = 0
        IFATHM = 0
        icount1 = 0
        NODES1 = 0
        NODEST = 0
        NODE1 = 0
        NODE2 = 0
        N1 = 0
        GAFailed = False
        ' The first 20 integer and real parameters are saved so the discrete phase can change IPRM
        ' and RPRM and still get the originals back. Array.Copy throws if either array has fewer
        ' than 20 elements.
        System.Array.Copy(IPRM, IPRMSaveDiscrete, 20)
        System.Array.Copy(RPRM, RPRMSaveDiscrete, 20)

    End Sub

    ''' <summary>
    ''' Outputs come in pairs. UPipeIndex1 and UPipeIndex2 are the lower and upper bracketing unique
    ''' pipes, weighted by Aconst and Bconst along diameter or width. UPipeIndex3 and UPipeIndex4
    ''' cover the height direction, weighted by Cconst and Dconst. Index 0 means no pipe in that
    ''' slot.
    ''' </summary>
    Public Sub GetClosestDiscretePipe(ByRef PipeIndex As Integer, ByRef Aconst As Single, ByRef Bconst As Single, ByRef UPipeIndex1 As Integer, ByRef UPipeIndex2 As Integer, ByRef Cconst As Single, ByRef Dconst As Single, ByRef UPipeIndex3 As Integer, ByRef UPipeIndex4 As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim dw, H As Single
        Dim TestGeometry As Single
        Dim TestSize As String
        Dim Discrete1Value As Single
        Dim OnPoint, OnWidth, OnHeight As Boolean
        Dim Discrete1Indexi, WidthIndexTemp, HeightIndexTemp As Integer
        Dim discreteindexi As Integer
        Dim Discrete2Indexi As Integer
        Dim uniquepipeindexi As Integer
        Dim SizeRangei As Integer
        Dim UP As CUniquePipe

        '*****************************************
        ' Discrete pipe
        '****************************** ***********
        'Get test geometry
        With PipeObj(PipeIndex)
            ' SizeRangei is 0 when the pipe has no size range; that case goes to the unique-pipe
            ' search below.
            SizeRangei = GetPipeSizeRangeNumber(.PipeSizeRangeName)
            TestGeometry = .IDFeet(diaChangeEnum.diaSolver)
            ' Geometry 4 is the rectangular case, which uses width and height instead of the
            ' diameter.
            If .Geometry = 4 Then
                dw = .DuctWidthFeet(diaChangeEnum.diaSolver)
                H = .DuctHeightFeet(diaChangeEnum.diaSolver)
                ' SwapSingle is called when the width is below the height, so dw is at least H
                ' when compared against the range's width list.
                If dw < H Then
                    SwapSingle(dw, H)
                End If
            End If
        End With

        'Get test size and material
        If SizeRangei = 0 Or Not PipeObj(PipeIndex).IsPipeDiscreteOrDependent Then

            'First check to see if this pipe is part of a unique pipe that has one
            'size and one size range
            If (PipeObj(PipeIndex).UniquePipeIndex > 0) Then
                ' The SizeRangei variable is reused as a loop counter from here on. Its range
                ' number is no longer needed in this branch.
                UP = UniquePipeSet(PipeObj(PipeIndex).UniquePipeIndex)
                ' The pipe's own UniquePipeIndex is tried first. It is accepted only if that
                ' unique pipe really lists this pipe's number.
                For SizeRangei = 1 To UP.NumPipes
                    If UP.PipeNumber(SizeRangei) = PipeObj(PipeIndex).Number Then
                        'Found 1-1 correspondence - return the unique pipe
                        UPipeIndex1 = PipeObj(PipeIndex).UniquePipeIndex
                        UPipeIndex2 = 0
                        Aconst = 1.0#
                        Bconst = 0.0#
                        Cconst = 0.0#
                        Dconst = 0.0#
                        UPipeIndex3 = 0
                        UPipeIndex4 = 0
                        Exit Sub
                    End If
                Next SizeRangei
            End If

            ' Second try: a unique pipe whose material, size and type string equals this pipe's,
            ' and which also contains the pipe's number.
            TestSize = BuildMSTString(PipeObj(PipeIndex).Material, PipeObj(PipeIndex).Size, PipeObj(PipeIndex).MaterialType)
            With UniquePipeSet
                For uniquepipeindexi = 1 To .NumUniquePipes
                    If .Unique(uniquepipeindexi).MSTString = TestSize Then
                        For SizeRangei = 1 To .Unique(uniquepipeindexi).NumPipes
                            If .Unique(uniquepipeindexi).PipeNumber(SizeRangei) = PipeObj(PipeIndex).Number Then
                                UPipeIndex1 = uniquepipeindexi
                                UPipeIndex2 = 0
                                Aconst = 1.0#
                                Bconst = 0.0#
                                Cconst = 0.0#
                                Dconst = 0.0#
                                UPipeIndex3 = 0
                                UPipeIndex4 = 0
                                Exit Sub
                            End If
                        Next SizeRangei
                    End If
                Next uniquepipeindexi
            End With

            'Search for any unique pipe containing these pipe arcs
            With UniquePipeSet
                ' Last try: any unique pipe that lists this pipe number, whatever its material or
                ' size.
                For uniquepipeindexi = 1 To .NumUniquePipes
                    For SizeRangei = 1 To .Unique(uniquepipeindexi).NumPipes
                        If .Unique(uniquepipeindexi).PipeNumber(SizeRangei) = PipeObj(PipeIndex).Number Then
                            UPipeIndex1 = uniquepipeindexi
                            UPipeIndex2 = 0
                            Aconst = 1.0#
                            Bconst = 0.0#
                            Cconst = 0.0#
                            Dconst = 0.0#
                            UPipeIndex3 = 0
                            UPipeIndex4 = 0
                            Exit Sub
                        End If
                    Next SizeRangei
                Next uniquepipeindexi
            End With

            '***********************************************************************************************
            'Rect HACK ALERT
            'If we get past the With statement and the preceeding Exit Sub's then return a null
            '  discrete pipe.  The null discrete pipe is pipe number 1.  We choose 1 arbitrarily
            UPipeIndex1 = 1
            UPipeIndex2 = 0
            Aconst = 0.0#
            Bconst = 0.0#
            Cconst = 0.0#
            Dconst = 0.0#
            UPipeIndex3 = 0
            UPipeIndex4 = 0


        ElseIf PipeSizeRange(SizeRangei).NumDiscreteSizes = 1 Then
            ' A range with one size has nothing to interpolate between, so that size gets full
            ' weight whatever the current diameter is.
            UPipeIndex1 = PipeSizeRange(SizeRangei).DiscreteSizeList(1).UniquePipeIndex
            UPipeIndex2 = 0
            Aconst = 1.0#
            Bconst = 0.0#
            Cconst = 0.0#
            Dconst = 0.0#
            UPipeIndex3 = 0
            UPipeIndex4 = 0
            Exit Sub

        ElseIf PipeSizeRange(SizeRangei).Geometry <> 4 Then
            'Not ATAS doc->Usual case of one-dimensional optimization
            discreteindexi = 0
            OnPoint = False
            With PipeSizeRange(SizeRangei)
                For uniquepipeindexi = 1 To .NumDiscreteSizes
                    ' A diameter that NearRealNumbers treats as equal to a listed size returns
                    ' that size with weight 1. Only UPipeIndex1, UPipeIndex2, Aconst and Bconst
                    ' are assigned on this path.
                    If NearRealNumbers(TestGeometry, .DiscreteSizeList(uniquepipeindexi).TrueDiameter, 0.99999) Then
                        OnPoint = True
                        UPipeIndex1 = .DiscreteSizeList(uniquepipeindexi).UniquePipeIndex
                        UPipeIndex2 = 0
                        Aconst = 1.0#
                        Bconst = 0.0#
                        Exit Sub
                    Else
                        If TestGeometry < .DiscreteSizeList(uniquepipeindexi).TrueDiameter Then
                            discreteindexi = uniquepipeindexi
                            Exit For
                        End If
                    End If
                Next uniquepipeindexi
            End With
            ' Clamping to 2 when below the smallest size, or to the last size when above the
            ' largest, always gives an adjacent pair (index - 1, index). Outside the range the
            ' weights extrapolate. For example, with sizes 0.5 and 1.0 ft and a test of 0.4,
            ' Aconst = 1.2 and Bconst = -0.2.
            If discreteindexi = 1 Then
                discreteindexi = 2
            ElseIf discreteindexi = 0 Then
                discreteindexi = PipeSizeRange(SizeRangei).NumDiscreteSizes
            End If
            'On interval connecting pt1 to pt2
            With PipeSizeRange(SizeRangei)
                Discrete1Indexi = discreteindexi - 1
                Discrete1Value = .DiscreteSizeList(Discrete1Indexi).TrueDiameter
                Discrete2Indexi = discreteindexi
                ' Linear weight on the lower size. With sizes 1.0 and 1.5 ft and a test of 1.2,
                ' Aconst = 1 - 0.2 / 0.5 = 0.6 and Bconst = 0.4. This needs two distinct
                ' diameters, or the denominator is zero.
                Aconst = 1.0# - (TestGeometry - Discrete1Value) / (PipeSizeRange(SizeRangei).DiscreteSizeList(Discrete2Indexi).TrueDiameter - Discrete1Value)
                UPipeIndex1 = .DiscreteSizeList(Discrete1Indexi).UniquePipeIndex
                UPipeIndex2 = .DiscreteSizeList(Discrete2Indexi).UniquePipeIndex
                Bconst = 1.0# - Aconst
            End With
            UPipeIndex3 = 0
            UPipeIndex4 = 0
        Else
            ' Case Of Optimization

            WidthIndexTemp = 0
            HeightIndexTemp = 0
            OnWidth = False
            OnHeight = False

            'Find the two bounding
            '*********************************************************************************
            ' We no longer hard code the interpolation factors to 1 and 0, but
            ' calculate them based on open space over which we assume linearity.

            With PipeSizeRange(SizeRangei)
                ' The same bracketing as the round case, applied separately to widths and heights.
                ' A matched or non-optimized side stores index + 1, so that (Temp - 1) below
                ' always names the lower, or exact, entry.
                For discreteindexi = 1 To .NumDiscreteWidths
                    ' Find bounding widths if rectangular width has not been fixed
                    If NearRealNumbers(dw, .DiscreteWidthList(discreteindexi).TrueDuctWidth, 0.99999) Or (PipeObj(PipeIndex).RectWidthOptimized = False) Then
                        OnWidth = True
                        WidthIndexTemp = discreteindexi + 1
                        Aconst = 1.0#
                        Bconst = 0.0#
                        Exit For
                    Else
                        If dw < .DiscreteWidthList(discreteindexi).TrueDuctWidth Then
                            WidthIndexTemp = discreteindexi
                            Exit For
                        End If
                    End If
                Next discreteindexi

                For discreteindexi = 1 To .NumDiscreteHeights
                    ' Find bounding heights if rectangular height has not been fixed
                    If NearRealNumbers(H, .DiscreteHeightList(discreteindexi).TrueDuctHeight, 0.99999) Or (PipeObj(PipeIndex).RectHeightOptimized = False) Then
                        OnHeight = True
                        HeightIndexTemp = discreteindexi + 1
                        Cconst = 1.0#
                        Dconst = 0.0#
                        Exit For
                    Else
                        If H < .DiscreteHeightList(discreteindexi).TrueDuctHeight Then
                            HeightIndexTemp = discreteindexi
                            Exit For
                        End If
                    End If
                Next discreteindexi
            End With
            'On boundary surface formed by 3 points connecting pts 6 to 7 to 8

            If Not OnWidth Then
                ' Same clamping as the round case. For example, with widths 1, 2 and 3 ft and dw =
                ' 2.5, the loop stops at index 3, the lower width is 2, and Aconst = 1 - 0.5 / 1 =
                ' 0.5, Bconst = 0.5.
                If WidthIndexTemp = 1 Then
                    WidthIndexTemp = 2
                ElseIf WidthIndexTemp = 0 Then
                    WidthIndexTemp = PipeSizeRange(SizeRangei).NumDiscreteWidths
                End If
                With PipeSizeRange(SizeRangei)
                    Discrete1Indexi = WidthIndexTemp - 1
                    Discrete1Value = .DiscreteWidthList(Discrete1Indexi).TrueDuctWidth
                    Discrete2Indexi = WidthIndexTemp
                    Aconst = 1.0# - (dw - Discrete1Value) / (PipeSizeRange(SizeRangei).DiscreteWidthList(Discrete2Indexi).TrueDuctWidth - Discrete1Value)
                    Bconst = 1.0# - Aconst
                End With
            End If

            If Not OnHeight Then
                If HeightIndexTemp = 1 Then
                    HeightIndexTemp = 2
                ElseIf HeightIndexTemp = 0 Then
                    HeightIndexTemp = PipeSizeRange(SizeRangei).NumDiscreteHeights
                End If
                With PipeSizeRange(SizeRangei)
                    Discrete1Indexi = HeightIndexTemp - 1
                    Discrete1Value = .DiscreteHeightList(Discrete1Indexi).TrueDuctHeight
                    Discrete2Indexi = HeightIndexTemp
                    Cconst = 1.0# - (H - Discrete1Value) / (PipeSizeRange(SizeRangei).DiscreteHeightList(Discrete2Indexi).TrueDuctHeight - Discrete1Value)
                    Dconst = 1.0# - Cconst
                End With
            End If
            With PipeSizeRange(SizeRangei)
                ' UPipeIndex1 is the discrete size at the lower width and lower height corner. A
                ' duct size is identified by matching both its width and height against the
                ' bracketing list values.
                For discreteindexi = 1 To .NumDiscreteSizes
                    If (NearRealNumbers(.DiscreteSizeList(discreteindexi).TrueDuctWidth, .DiscreteWidthList(WidthIndexTemp - 1).TrueDuctWidth, 0.99999) And _
                    NearRealNumbers(.DiscreteSizeList(discreteindexi).TrueDuctHeight, .DiscreteHeightList(HeightIndexTemp - 1).TrueDuctHeight, 0.99999)) Then
                        UPipeIndex1 = .DiscreteSizeList(discreteindexi).UniquePipeIndex
                        Exit For
                    End If
                Next discreteindexi
            End With
            'Case of a point on an interconnecting surface defined by 3 points (instead of 4)
            '(XD(14,I),H(14,I)),(x(15),H(15),(L(16)),H(16)) and (x(17),H(17)),(L(16),H(16)).
            If OnWidth And OnHeight Then
                UPipeIndex2 = 0
                UPipeIndex3 = 0
                UPipeIndex4 = 0
                Exit Sub
            End If

            If OnWidth Then

                ' An exact width has no upper-width neighbour, so the slots that depend on the
                ' upper width (2 and 4) are cleared.
                UPipeIndex2 = 0
                UPipeIndex4 = 0

            Else

                'On interval connecting pt 9 to pt 10 '
                With PipeSizeRange(SizeRangei)
                    ' UPipeIndex2 is the upper width and lower height corner.
                    For discreteindexi = 1 To .NumDiscreteSizes
                        If (NearRealNumbers(.DiscreteSizeList(discreteindexi).TrueDuctWidth, .DiscreteWidthList(WidthIndexTemp).TrueDuctWidth, 0.99999) And _
                       NearRealNumbers(.DiscreteSizeList(discreteindexi).TrueDuctHeight, .DiscreteHeightList(HeightIndexTemp - 1).TrueDuctHeight, 0.99999)) Then
                            UPipeIndex2 = .DiscreteSizeList(discreteindexi).UniquePipeIndex
                            Exit For
                        End If
                    Next discreteindexi
                End With
            End If

            If OnHeight Then

                ' An exact height has no upper-height neighbour, so slots 3 and 4 are cleared.
                UPipeIndex3 = 0
                UPipeIndex4 = 0

            Else

                'On interval connecting pt 13 to pt 7 "

                With PipeSizeRange(SizeRangei)
                    ' UPipeIndex3 is the lower width and upper height corner.
                    For discreteindexi = 1 To .NumDiscreteSizes
                        If (NearRealNumbers(.DiscreteSizeList(discreteindexi).TrueDuctWidth, .DiscreteWidthList(WidthIndexTemp - 1).TrueDuctWidth, 0.99999) And _
                        NearRealNumbers(.DiscreteSizeList(discreteindexi).TrueDuctHeight, .DiscreteHeightList(HeightIndexTemp).TrueDuctHeight, 0.99999)) Then
                            UPipeIndex3 = .DiscreteSizeList(discreteindexi).UniquePipeIndex
                            Exit For
                        End If
                    Next discreteindexi
                End With

            End If

            ' UPipeIndex4 is the upper width and upper height corner, needed only when neither
            ' side landed on a listed value.
            If Not OnWidth And Not OnHeight Then

                'On interval 11 to 12'
                With PipeSizeRange(SizeRangei)
                    For discreteindexi = 1 To .NumDiscreteSizes
                        If (NearRealNumbers(.DiscreteSizeList(discreteindexi).TrueDuctWidth, .DiscreteWidthList(WidthIndexTemp).TrueDuctWidth, 0.99999) And _
                        NearRealNumbers(.DiscreteSizeList(discreteindexi).TrueDuctHeight, .DiscreteHeightList(HeightIndexTemp).TrueDuctHeight, 0.99999)) Then
                            UPipeIndex4 = .DiscreteSizeList(discreteindexi).UniquePipeIndex
                            Exit For
                        End If
                    Next discreteindexi
                End With
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads a "Number Size Ranges" count, then for each range one "Range" header line followed by
    ''' one line per discrete size. Ranges are appended to PipeSizeRange; a range whose name already
    ''' exists is skipped. Reading stops early at any header that does not start with "Range".
    ''' </summary>
    Public Sub ReadPipeSizeRangesFromFile(ByRef FileNum As Integer, ByRef OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single)

        If EXE_Mode Then On Error Resume Next

        Dim isizei As Integer
        Dim discretei As Integer
        Dim dbi As Integer
        Dim inewsizea As Integer
        Dim rangei As Integer
        Dim col1, NumSizes As Integer
        Dim i, linei As Long
        Dim Err_Renamed As Integer
        Dim Range As String
        Dim CheckLine As String
        Dim numdata As String
        Dim tempstring As String
        Dim numfound As Boolean
        Dim iflag As Integer
        Dim Icol As Integer
        Dim NUMB As Integer

        col1 = 0
        ' The final False is passed through to NEWReadNumberOfItems unchanged. Any error reading
        ' the count ends the import before anything is added.
        Call NEWReadNumberOfItems(FileNum, "Number Size Ranges", NumSizes, Err_Renamed, False)
        If Err_Renamed <> 0 Then Exit Sub
        For isizei = 1 To NumSizes

            CheckLine = NewLineInput(FileNum)
            If Left(CheckLine, 5) <> "Range" Then
                Exit Sub
            End If

            ' Parsing starts just after the "=" sign. The header fields that follow are read in a
            ' fixed order, and i advances through them.
            i = InStr(CheckLine, "=") + 1

            Call GetStringData(CheckLine, i, col1, Range, Err_Renamed, True)
            ' The name goes through AddFluidComma before the duplicate check, so it is compared in
            ' the same form as the stored names.
            Range = AddFluidComma(Range, True)

            numfound = False
            For rangei = 1 To NumberOfProjectPipeSizeRanges
                If PipeSizeRange(rangei).Name = Range Then
                    numfound = True
                    Exit For
                End If
            Next rangei

            If numfound Then
                MsgBox("Pipe Size Range: " & Range & " already exists.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                ' skip the size lines to reach the next size range
                Call GetIntegerData(CheckLine, i, col1, inewsizea, Err_Renamed)
                Call GetStringData(CheckLine, i, col1, numdata, Err_Renamed, True)
                Call GetIntegerData(CheckLine, i, col1, inewsizea, Err_Renamed)
                For linei = 1 To inewsizea
                    CheckLine = NewLineInput(FileNum)
                Next linei
            Else
                ' The array grows by one slot and keeps its earlier entries. A new range always
                ' takes the highest index, which the loops below rely on.
                NumberOfProjectPipeSizeRanges = NumberOfProjectPipeSizeRanges + 1
                ReDim Preserve PipeSizeRange(NumberOfProjectPipeSizeRanges)

                With PipeSizeRange(NumberOfProjectPipeSizeRanges)
                    .Name = Range
                    ' The header fields are read in this order: diameter variation, material, size
                    ' count, then three cost database descriptions, then a count of cost database
                    ' names followed by the names themselves.
                    Call GetIntegerData(CheckLine, i, col1, .DiameterVariation, Err_Renamed)
                    Call GetStringData(CheckLine, i, col1, .Material, Err_Renamed, True)
                    Call GetIntegerData(CheckLine, i, col1, .NumDiscreteSizes, Err_Renamed)
                    Call GetStringData(CheckLine, i, col1, numdata, Err_Renamed, True)
                    .PipeCostDBDesc = AddFluidComma(numdata, True)
                    Call GetStringData(CheckLine, i, col1, numdata, Err_Renamed, True)
                    .AddLossCostDBDesc = AddFluidComma(numdata, True)
                    Call GetStringData(CheckLine, i, col1, numdata, Err_Renamed, True)
                    .FlangeCostDBDesc = AddFluidComma(numdata, True)
                    ' The range's cost database list is cleared first, so every AddRangeSetCostDB
                    ' call below builds it from this header alone.
                    ClearAllRangeSetCostDBs(NumberOfProjectPipeSizeRanges)
                    NUMB = 0
                    Call GetIntegerData(CheckLine, i, col1, NUMB, Err_Renamed)
                    ' Empty names are skipped. If the count itself could not be read, the range
                    ' falls back to "%ALL%".
                    If NUMB > 0 Then
                        For dbi = 1 To NUMB
                            numdata = ""
                            Call GetStringData(CheckLine, i, col1, numdata, Err_Renamed, True)
                            If Len(numdata) > 0 Then
                                numdata = AddFluidComma(numdata, True)
                                Call AddRangeSetCostDB(NumberOfProjectPipeSizeRanges, numdata)
                            End If
                        Next dbi
                    ElseIf Err_Renamed <> 0 Then
                        Call AddRangeSetCostDB(NumberOfProjectPipeSizeRanges, "%ALL%")
                    End If
                    ' convert old stuff for v8
                    If .PipeCostDBDesc = "All Cost Databases" And .NumCostDBsUsed = 0 Then
                        ' change the pipe cost database to the array
                        Call AddRangeSetCostDB(NumberOfProjectPipeSizeRanges, "%ALL%")
                    ElseIf .NumCostDBsUsed = 0 Then
                        ' change the individual cost database strings to the new result array
                        If Len(.PipeCostDBDesc) > 0 And Not .PipeCostDBDesc = "NA" Then
                            Call AddRangeSetCostDB(NumberOfProjectPipeSizeRanges, .PipeCostDBDesc)
                        End If
                        If Len(.AddLossCostDBDesc) > 0 And Not .AddLossCostDBDesc = "NA" Then
                            Call AddRangeSetCostDB(NumberOfProjectPipeSizeRanges, .AddLossCostDBDesc)
                        End If
                    End If
                    ' erase the old database description strings
                    .PipeCostDBDesc = "NA"
                    .AddLossCostDBDesc = "NA"
                    .FlangeCostDBDesc = "NA"
                    If .NumDiscreteSizes > 0 Then
                        ReDim .DiscreteSizeList(.NumDiscreteSizes)
                    End If
                    For discretei = 1 To .NumDiscreteSizes

                        ' read one input line for each pipe size
                        CheckLine = NewLineInput(FileNum)
                        Icol = 1
                        Call GetIntegerData(CheckLine, Icol, col1, iflag, Err_Renamed)
                        ' Each size line must begin with the 1-based position of its range in the
                        ' file. On a mismatch the range keeps no sizes and reading of size lines
                        ' stops.
                        If iflag = isizei Then
                            ' Geometry is re-read from every size line, so the range takes the
                            ' value on its last size line; 0 is the default if that field is not
                            ' read.
                            .Geometry = 0
                            With .DiscreteSizeList(discretei)
                                Call GetStringData(CheckLine, Icol, col1, .MSize, Err_Renamed, True)
                                Call GetStringData(CheckLine, Icol, col1, .MType, Err_Renamed, True)
                                Call GetSingleData(CheckLine, Icol, col1, .TrueDiameter, Err_Renamed)
                                .TrueDuctWidth = 0.0#
                                .TrueDuctHeight = 0.0#
                                Call GetSingleData(CheckLine, Icol, col1, .TrueDuctWidth, Err_Renamed)
                                Call GetSingleData(CheckLine, Icol, col1, .TrueDuctHeight, Err_Renamed)
                            End With
                            Call GetIntegerData(CheckLine, Icol, col1, .Geometry, Err_Renamed)
                        Else
                            .NumDiscreteSizes = 0
                            Exit For
                        End If
                    Next discretei
                    ' Only rectangular ranges (geometry 4) get the extra call to
                    ' SetupDuctDiscreteSizes, looked up by the range's name.
                    If .Geometry = 4 Then
                        Call SetupDuctDiscreteSizes(.Name)
                    End If
                End With
            End If
            ' Material conversion applies only to newly added ranges from files of
            ' appNumberMercury at version 7 or earlier. It uses the first size's MSize and MType,
            ' so it needs the range to have at least one size.
            If OrigFileAppNum = appNumbers.appNumberMercury And OrigFileVer <= 7 And Not numfound Then
                With PipeSizeRange(NumberOfProjectPipeSizeRanges)
                    tempstring = .Material
                    ConvertOldAFTMaterial(tempstring, .DiscreteSizeList(1).MSize, .DiscreteSizeList(1).MType)
                    .Material = tempstring
                End With
            End If
        Next isizei

    End Sub

End Module
