Partial Friend Class CPipe

    ' Pipe geometries (Geometry), as GlobalMod.PipeGeomEnum; an eccentric cylinder is not one of them.
    ' gemNonCylinder's case takes two diameters (outer less the insulation, inner), the annulus's;
    ' gemAnnulus's keeps the area, as the flow area's (area and perimeter) does in CalcPipeArea.
    Private Enum PipeGeometry
        gemRectDuct = PipeGeomEnum.pipeGeomRectangular
        gemCylinder = PipeGeomEnum.pipeGeomCylindrical
        gemEccCylinder = PipeGeomEnum.pipeGeomLast + 1
        gemNonCylinder = PipeGeomEnum.pipeGeomAnnulus
        gemAnnulus = PipeGeomEnum.pipeGeomNonCylinder
    End Enum
    ''' <summary>
    ''' The list is 1-based, so a return of 0 always means not found.
    ''' </summary>
    Public Function MDParamIndex(ByRef Param As Integer) As Integer

        'Returns the index in the MDParam array of the entry that matches Param; if no
        'parameters matches Param, the function returns 0

        If EXE_Mode Then On Error GoTo ErrHandler

        Dim Index As Integer
        MDParamIndex = 0

        For Index = 1 To mvarNumMDParameters

            If mvarMDParameters(Index) = Param Then
                MDParamIndex = Index
                Exit Function
            End If

        Next Index

        Exit Function

ErrHandler:
        Exit Function

    End Function

    Public Sub ResetCostTypeAmounts(ByRef NumCostTypes As Integer, Optional ByRef LocalPipeCostType As objtypesEnum = objtypesEnum.objtypePipe)

        If EXE_Mode Then On Error GoTo ErrHandler

        Dim Index As Integer
        Select Case LocalPipeCostType
            Case Is = objtypesEnum.objtypePipe
                ' The arrays hold NumCostTypes + 1 slots, and slot 0 is unused. Any object type
                ' other than pipe or additional loss is ignored.
                ReDim mvarCostTypeAmount(NumCostTypes)
                ReDim mvarCostType(NumCostTypes)
                ReDim mvarCostTypeDBDesc(NumCostTypes)
                mvarNumCostTypeAmounts = NumCostTypes
                For Index = 1 To NumCostTypes
                    mvarCostTypeAmount(Index) = GetSpecialOutputFlags(3, False)
                    mvarCostTypeDBDesc(Index) = ""
                Next Index
            Case Is = objtypesEnum.objtypeAddLoss
                ReDim mvarAddLossCostTypeAmount(NumCostTypes)
                ReDim mvarAddLossCostType(NumCostTypes)
                ReDim mvarAddLossCostTypeDBDesc(NumCostTypes)
                mvarNumAddLossCostTypeAmounts = NumCostTypes
                For Index = 1 To NumCostTypes
                    mvarAddLossCostTypeAmount(Index) = GetSpecialOutputFlags(3, False)
                    mvarAddLossCostTypeDBDesc(Index) = ""
                Next Index
        End Select

        Exit Sub
ErrHandler:
        Exit Sub

    End Sub

    Public Sub ResetMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)

        If EXE_Mode Then On Error Resume Next

        Dim Index As Integer

        ' This drops the stored copy only and leaves the current parameter list as it is.
        If ClearTempOnly Then
            mvarMDStore = Nothing
            Exit Sub
        End If

        ' The list is cleared first because SetMDParam skips parameters that are already present;
        ' each stored entry is then added back in store order.
        ClearAllMDParams()
        For Index = 1 To mvarMDStore.NumElements
            SetMDParam(mvarMDStore(Index), True)
        Next Index

    End Sub

    Public Sub ResetPipeIDandArea()

        'This subroutine is created to enable a change in the pipe area even
        'when a LoadFlag (or LoadFlagI) is true, such as is the case with interpolated pipes

        SolverSize = Size
        SolverMaterialType = MaterialType
        mvarSolverIDFeet = mvarIDFeet
        mvarSolverDuctWidthFeet = mvarDuctWidthFeet
        mvarSolverDuctHeightFeet = mvarDuctHeightFeet
        UpdateHTWallThickness(diaChangeEnum.diaInput)
        UpdateConvCoefficients(0)
        CalcPipeArea(diaChangeEnum.diaInput, False)
        RoughnessChange()

        'Notes: I don't know we should always set mvarSolverIDFeet = mvarIDFeet and mvarSolverArea = mvarArea
        '       when coming here. That may be a bug for Jc links that have been optimized such as is possibly the case
        '       for the dual diameter pipes we have been testing this week.

        mvarSolverAreaSqFt = mvarArea

    End Sub

    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)

    End Sub

    Public Sub SetMDParam(ByRef Param As Integer, ByRef Selected As Boolean, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef OrigFileVer As Single = 0)

        'This subroutine is for programmers ONLY.  This subroutine has not been designed to handle
        'real user inputs, and is here ONLY to help the programmer test the module development work.

        If EXE_Mode Then On Error GoTo ErrHandler

        Dim S As Integer
        Dim Index1 As Integer

        ' Parameter numbers from Impulse files of versions above 0.5 up to 4 are renumbered before
        ' the lookup. Param is ByRef, so the caller's variable receives the converted number.
        If OrigFileAppNum = appNumbers.appNumberImpulse And OrigFileVer > 0.5 And OrigFileVer <= 4 Then
            Param = ConvertI4MDParam(Param)
        End If

        Index1 = MDParamIndex(Param)

        ' Selecting a parameter already in the list, or clearing one that is absent, changes
        ' nothing, so the list never holds duplicates.
        If Selected And Index1 = 0 Then

            'Add Param to the Parameters List
            mvarNumMDParameters = mvarNumMDParameters + 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param

        ElseIf Not Selected And Index1 > 0 Then

            'Delete Param from the Parameters List
            For S = Index1 + 1 To mvarNumMDParameters
                mvarMDParameters(S - 1) = mvarMDParameters(S)
            Next S
            mvarNumMDParameters = mvarNumMDParameters - 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)

        End If

        Exit Sub
ErrHandler:

    End Sub

    ''' <summary>
    ''' Only the listed old numbers are remapped, for example 21 becomes 121 and 100 becomes 104.
    ''' Every other number passes through unchanged.
    ''' </summary>
    Private Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer

        Select Case OldI4Param

            Case 21 '--> mdpFL
                ConvertI4MDParam = 121

            Case 30 '--> mdpFLayInCalcDPF
                ConvertI4MDParam = 130

            Case 31 '--> mdpFLayInDPFOption
                ConvertI4MDParam = 131

            Case 32 '--> mdpFLayInDiaOption
                ConvertI4MDParam = 132

            Case 33 '--> mdpFLayInLengthCalcDiaChg
                ConvertI4MDParam = 133

            Case 34 '--> mdpFLayInLengthCalcMach1
                ConvertI4MDParam = 134

            Case 35 '--> mdpFLayInLengthCalcType
                ConvertI4MDParam = 135

            Case 36 '--> mdpFLayOutCalcDPS
                ConvertI4MDParam = 136

            Case 37 '--> mdpFLayOutDPSOption
                ConvertI4MDParam = 137

            Case 100 '--> mdpEndMachNumber
                ConvertI4MDParam = 104

            Case 101 '--> mdpEndInputMethod
                ConvertI4MDParam = 105

            Case Else
                ConvertI4MDParam = OldI4Param

        End Select

    End Function

    Public Sub SetMDDefaults()

        If EXE_Mode Then On Error GoTo ErrHandler

        'This subroutine is similar to TransferMDSettings for a pipe using the defaults in GetOper_.MD,
        'for a liquid pipes. The same defaults are used for gaseous and liquid pipes in CPipe.  Pump
        'specific parameters are not considered here.

        mvarNumMDParameters = 15
        ReDim mvarMDParameters(mvarNumMDParameters)

        'for SetParameter(MDParam) - Elv1      01 mdpElevation1
        'for SetParameter(MDParam) - Tw,       10 mdpTotalWork
        'for SetParameter(MDParam) - Q,        07 mdpHeatTransfer
        'for SetParameter(MDParam) - Pre1,     09 mdpPreOutlet
        'for SetParameter(MDParam) - Press2,   11 mdpPressure2
        'for SetParameter(MDParam) - Temp2,    13 mdpTemperature2
        'for SetParameter(MDParam) - Flow1,    28 mdpMassFlowRateUS
        'for SetParameter(MDParam) - Flow1,    40 mdpMassFlowRateSI
        'for SetParameter(MDParam) - Der1,     08 mdpDensity
        'for SetParameter(MDParam) - dPnom,    04 mdpdPable1
        'for SetParameter(MDParam) - dPWh,     05 mdpdPable2
        'for SetParameter(MDParam) - dPtot,    06 mdpdPable
        'for SetParameter(MDParam) - Fitting,  25 mdpKL
        'for SetParameter(MDParam) - Extra,    26 mdpExtraResistance
        'for SetParameter(MDParam) - LZFinal,  03 mdpVLFZFinal

        mvarMDParameters(1) = 1
        mvarMDParameters(2) = 10
        mvarMDParameters(3) = 7
        mvarMDParameters(4) = 9
        mvarMDParameters(5) = 11
        mvarMDParameters(6) = 13
        mvarMDParameters(7) = 28
        mvarMDParameters(8) = 40
        mvarMDParameters(9) = 8
        mvarMDParameters(10) = 4
        mvarMDParameters(11) = 5
        mvarMDParameters(12) = 6
        mvarMDParameters(13) = 25
        mvarMDParameters(14) = 26
        mvarMDParameters(15) = 3

        Exit Sub
ErrHandler:
        Exit Sub

    End Sub

    Public Sub TransientUpdate() 'New version of transent modeling has no pipe dynamics
        Exit Sub


    End Sub

    Public Sub TransferMDSettings()

        If EXE_Mode Then On Error GoTo ErrHandler

        'The following is only for backward compatibility to JC V2.0
        Dim Index1 As Integer
        With GeneralPipeDataObj
            ' The whole parameter list is replaced by the one held in GeneralPipeDataObj.
            mvarNumMDParameters = .NumMDParams
            ReDim mvarMDParameters(mvarNumMDParameters)

            For Index1 = 1 To mvarNumMDParameters
                mvarMDParameters(Index1) = .MDParam(Index1)
            Next Index1
        End With

        Exit Sub
ErrHandler:

    End Sub

    Public Sub AddLengthSegment(ByRef SegLen As Single, Optional ByRef EndElev As Single = 0)

        If EXE_Mode Then On Error GoTo ErrHandler

        'Add new length segment with a Length in SegLen and an
        'EndPoint Elevation of EndElev. Both values are in current units.

        mvarNumLengthSegments = mvarNumLengthSegments + 1
        ReDim Preserve mvarLengthSegmentLength(mvarNumLengthSegments)
        ReDim Preserve mvarLengthSegmentEndElev(mvarNumLengthSegments)
        ReDim Preserve mvarLengthSegmentLengthFeet(mvarNumLengthSegments)
        ReDim Preserve mvarLengthSegmentEndElevFeet(mvarNumLengthSegments)
        mvarLengthSegmentLength(mvarNumLengthSegments) = SegLen
        mvarLengthSegmentEndElev(mvarNumLengthSegments) = EndElev
        ' All four segment arrays are grown together so that one index refers to the same segment
        ' in each. A feet value is filled only when its units exist; otherwise it stays 0 until
        ' SetPipeLength or SetPipeElevs converts it.
        If UnitsExist(mvarLengthUnits) Then
            mvarLengthSegmentLengthFeet(mvarNumLengthSegments) = Convert_To_Feet(mvarLengthUnits) * mvarLengthSegmentLength(mvarNumLengthSegments)
            SetPipeLength()
        End If
        ' Elevation is handled after length so that CalcSinePipe divides by the updated total
        ' length.
        If UnitsExist(mvarElevationUnits) Then
            mvarLengthSegmentEndElevFeet(mvarNumLengthSegments) = Convert_To_Feet(mvarElevationUnits) * mvarLengthSegmentEndElev(mvarNumLengthSegments)
            CalcSinePipe()
        End If

        Exit Sub
ErrHandler:

    End Sub

    Public Sub ClearAllLengthSegments()

        If EXE_Mode Then On Error GoTo ErrHandler

        'Clear all length segments of the pipe.

        mvarLengthSegmentLength = Nothing
        mvarLengthSegmentEndElev = Nothing
        mvarLengthSegmentLengthFeet = Nothing
        mvarLengthSegmentEndElevFeet = Nothing
        mvarNumLengthSegments = 0
        ' SinePipe is set to 0 directly, which is the value CalcSinePipe gives when there are no
        ' segments.
        SinePipe = 0

        Exit Sub
ErrHandler:

    End Sub

    Public Function ClearErrorArray() As Object

        mvarNumErrorArray = 0
        ReDim mvarErrorArray(1)

        Return Nothing

    End Function

    Public Sub RenameConstraint(ByRef Index As Integer, ByRef NewName As String)

        ' An index outside 1 to the constraint count is ignored.
        If Index > 0 And Index <= mvarNumConstraints Then
            mvarConstraintName(Index) = NewName
        End If

    End Sub

    Private Sub ResetIDData()

        If EXE_Mode Then On Error GoTo ErrHandler

        Dim SaveLoadFlag As Boolean

        ' IDChange runs with LoadFlag set, and the caller's LoadFlag is restored afterwards.
        SaveLoadFlag = LoadFlag
        LoadFlag = True
        IDChange()
        LoadFlag = SaveLoadFlag

        Exit Sub
ErrHandler:

    End Sub

    Private Sub SetPipeElevs()

        'This subroutine sets the start and end elevation of a pipe the first time
        'the elevation units are input by the user.  This subroutine should not
        'be called when the elevation units string is changed after elevations
        'have already been set.

        If EXE_Mode Then On Error GoTo ErrHandler

        Dim Index As Integer

        ' The begin elevation and every segment end elevation are reconverted to feet from the
        ' values stored in input units.
        If UnitsExist(mvarElevationUnits) Then
            mvarBeginElevationFeet = Convert_To_Feet(mvarElevationUnits) * mvarBeginElevation
            For Index = 1 To mvarNumLengthSegments
                mvarLengthSegmentEndElevFeet(Index) = Convert_To_Feet(mvarElevationUnits) * mvarLengthSegmentEndElev(Index)
            Next
            CalcSinePipe()
        End If

        Exit Sub
ErrHandler:

    End Sub

    Private Sub SetPipeLength()

        'This subroutine sums the length of the segments
        'to establish the length of the overall pipe.

        If EXE_Mode Then On Error GoTo ErrHandler

        Dim Index As Integer

        If UnitsExist(mvarLengthUnits) Then
            mvarLengthTotalFeet = 0
            For Index = 1 To mvarNumLengthSegments
                ' Segment lengths are summed in input units and converted once. Segments of 10 and
                ' 20 with a units factor of 2 give 60 ft.
                mvarLengthTotalFeet = mvarLengthTotalFeet + mvarLengthSegmentLength(Index)
            Next Index
            mvarLengthTotalFeet = Convert_To_Feet(mvarLengthUnits) * mvarLengthTotalFeet

            CalcSinePipe()
            CalcPipeVolume()
        End If

        Exit Sub
ErrHandler:

    End Sub

    Private Sub CalcSinePipe()

        If EXE_Mode Then On Error GoTo ErrHandler

        ' The slope is 0 when there are no segments, the elevations are equal, or the length is
        ' not positive, which also avoids dividing by zero.
        If mvarNumLengthSegments = 0 Then
            SinePipe = 0
        ElseIf PipeElevationFeet(1) <> PipeElevationFeet(2) And mvarLengthTotalFeet > 0 Then
            ' Rise over length, clamped to the range -1 to 1. A rise of 50 ft over 100 ft gives
            ' 0.5, and a rise of 150 ft over 100 ft is held at 1.
            SinePipe = (PipeElevationFeet(2) - PipeElevationFeet(1)) / mvarLengthTotalFeet
            If SinePipe < -1 Then
                SinePipe = -1
            End If
            If SinePipe > +1 Then
                SinePipe = 1
            End If
        Else
            SinePipe = 0
        End If

        Exit Sub
ErrHandler:

    End Sub

    Private Sub CalcPipeVolume(Optional ByRef ForceUpdate As Boolean = False)

        If EXE_Mode Then On Error GoTo ErrHandler

        ' Volume uses the solver area reduced for internal insulation, so it follows the sized
        ' pipe rather than the input diameter.
        Volume = Area(diaChangeEnum.diaSolverReduced) * LengthTotalFeet

        Exit Sub
ErrHandler:

    End Sub

    Public Sub UpdateRangeSetForLinkedPipes()

        'For Jc link pipes, use the range set and number of dia's from linked Jc pipe

        'Referenced Jc pipe numbers are the initial
        '"official" external references to this Jc pipe.
        'Next, we determine whether all outside references
        'to this pipe are in fact from Jc pipes.

        If EXE_Mode Then On Error GoTo ErrHandler

        Dim p As Integer

        ' This applies only to a pipe whose LinkData is -1 and that has a range set. A pipe linked
        ' to it is overwritten from this pipe only when its material, size and type fall outside
        ' that range set; pipes already in the set are left alone.
        If LinkData <> -1 Then Exit Sub
        If mvarPipeSizeRangeName = "None" Then Exit Sub

        For p = 1 To MaxPipeIndex

            With PipeObj(p)

                If .LinkData = mvarNumber Then
                    If MSTInRangeSet(.Material, .Size, .MaterialType, mvarPipeSizeRangeName) = False Then
                        .CopyMeFromMST(Me, True)
                    End If
                End If

            End With 'PipeObj(P)

        Next p

        Exit Sub
ErrHandler:

    End Sub

    Public Sub UpdateOptimizedParams()

        If EXE_Mode Then On Error GoTo ErrHandler

        'This procedure is ONLY for BG:
        '        SolverIDFeet, SolverAreaSqFt, SolverSize, SolverMaterialType,
        '        SolverDuctWidthFeet, SolverDuctHeightFeet

        'In Jc BG version, Size will be of the form: >001, >002, etc or more likely >1, >2, etc.

        Dim DiscreteSizeIndex As Integer
        Dim RangeSetIndex As Integer
        Dim DefaultMatrWeight As Single
        Dim MinMatrWeight As Single
        Dim MinFound As Boolean

        If Not IsAutomatedSizingUsedAny() Then Exit Sub

        If IsPipeDiscreteOrDependent = True Then

            DefaultMatrWeight = 1.001 'Prev =1/1.0001 = 0.999900
            MinMatrWeight = 0.999 'Prev = 1 / 1.001 = 0.999001

            MinFound = False
            RangeSetIndex = GetPipeSizeRangeNumber(PipeSizeRangeName)
            If RangeSetIndex > 0 Then
                With PipeSizeRange(RangeSetIndex)
                    ' Only a range set with DiameterVariation = 0 is searched. A missing range
                    ' set, any other variation, or no size within tolerance all leave MinFound
                    ' False, and the solver size and type then show the language text for
                    ' "Unavailable".
                    If .DiameterVariation = 0 Then
                        If .Geometry = PipeGeometry.gemRectDuct Then
                            ' Discrete duct sizes are compared with the larger side as width, so a
                            ' narrower-than-tall solver duct is turned on its side first. The
                            ' discrete counts and continuous dimensions are swapped along with it
                            ' so that all three pairs stay matched.
                            If mvarSolverDuctWidthFeet < mvarSolverDuctHeightFeet Then
                                SwapSingle(mvarSolverDuctWidthFeet, mvarSolverDuctHeightFeet) 'Width ='s Height when comparing with the dia's in the optimization
                                SwapIntegers(WidthNumDiscreteFromCont, HeightNumDiscreteFromCont)
                                SwapSingle(ContinuousWidthFt, ContinuousHeightFt)
                            End If
                        End If
                        For DiscreteSizeIndex = 1 To .NumDiscreteSizes
                            If .Geometry <> PipeGeometry.gemRectDuct Then
                                ' The solver ID matches a discrete size when it lies within 0.999
                                ' to 1.001 times that size's true diameter; for a true diameter of
                                ' 0.5 ft that is 0.4995 to 0.5005 ft. The first entry in list
                                ' order that fits wins, so the order of DiscreteSizeList decides
                                ' between overlapping sizes.
                                If mvarSolverIDFeet >= (.DiscreteSizeList(DiscreteSizeIndex).TrueDiameter * MinMatrWeight) _
                                        And mvarSolverIDFeet <= (.DiscreteSizeList(DiscreteSizeIndex).TrueDiameter * DefaultMatrWeight) Then
                                    SolverSize = .DiscreteSizeList(DiscreteSizeIndex).MSize
                                    SolverMaterialType = .DiscreteSizeList(DiscreteSizeIndex).MType
                                    CalcPipeArea(diaChangeEnum.diaSolver, False)
                                    UpdateHTWallThickness(diaChangeEnum.diaSolver)
                                    MinFound = True
                                    Exit For
                                End If
                            Else
                                If .Geometry = PipeGeometry.gemRectDuct Then
                                    If (mvarSolverDuctWidthFeet >= (.DiscreteSizeList(DiscreteSizeIndex).TrueDuctWidth * MinMatrWeight) _
                                            And mvarSolverDuctWidthFeet <= (.DiscreteSizeList(DiscreteSizeIndex).TrueDuctWidth * DefaultMatrWeight) _
                                            And mvarSolverDuctHeightFeet >= (.DiscreteSizeList(DiscreteSizeIndex).TrueDuctHeight * MinMatrWeight) _
                                            And mvarSolverDuctHeightFeet <= (.DiscreteSizeList(DiscreteSizeIndex).TrueDuctHeight * DefaultMatrWeight)) Then
                                        SolverSize = .DiscreteSizeList(DiscreteSizeIndex).MSize
                                        SolverMaterialType = .DiscreteSizeList(DiscreteSizeIndex).MType
                                        CalcPipeArea(diaChangeEnum.diaSolver, False)
                                        MinFound = True
                                        Exit For
                                    End If
                                End If
                            End If
                        Next DiscreteSizeIndex
                    End If
                End With
            End If
            If MinFound = False Then
                SolverSize = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "Unavailable", "", "", "", "")
                SolverMaterialType = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "Unavailable", "", "", "", "")
            End If
        Else
            mvarSolverIDFeet = mvarIDFeet
            mvarSolverAreaSqFt = mvarArea
            SolverSize = GetSpecialOutputTextNA()
            SolverMaterialType = GetSpecialOutputTextNA()
            mvarSolverDuctWidthFeet = mvarDuctWidthFeet
            mvarSolverDuctHeightFeet = mvarDuctHeightFeet
        End If

        Exit Sub
ErrHandler:

    End Sub

    Public Property OutputEnthalpyStag(ByVal Location As Integer) As Double
        Get

            If EXE_Mode Then On Error GoTo ErrHandler

            ' Location 1 is the inlet, and any other value, including 0 or 2, reads or writes the
            ' outlet. All the Output properties below follow this rule.
            If Location = 1 Then
                OutputEnthalpyStag = mvarPipeEnthInlet
            Else
                OutputEnthalpyStag = mvarPipeEnthOutlet
            End If
            Exit Property
ErrHandler:

        End Get
        Set(ByVal value As Double)

            If EXE_Mode Then On Error GoTo ErrHandler

            If Location = 1 Then
                mvarPipeEnthInlet = value
            Else
                mvarPipeEnthOutlet = value
            End If
            Exit Property
ErrHandler:

        End Set
    End Property

    Public Property OutputRg(ByVal Location As Integer) As Double
        Get

            If EXE_Mode Then On Error GoTo ErrHandler

            If Location = 1 Then
                OutputRg = mvarPipeRgInlet
            Else
                OutputRg = mvarPipeRgOutlet
            End If
            Exit Property
ErrHandler:

        End Get
        Set(ByVal value As Double)

            If EXE_Mode Then On Error GoTo ErrHandler

            If Location = 1 Then
                mvarPipeRgInlet = value
            Else
                mvarPipeRgOutlet = value
            End If
            Exit Property
ErrHandler:

        End Set
    End Property

    Public Property OutputASonic(ByVal Location As Integer) As Double
        Get

            If EXE_Mode Then On Error GoTo ErrHandler

            If Location = 1 Then
                OutputASonic = mvarPipeAInlet
            Else
                OutputASonic = mvarPipeAOutlet
            End If
            Exit Property
ErrHandler:

        End Get
        Set(ByVal value As Double)

            If EXE_Mode Then On Error GoTo ErrHandler

            If Location = 1 Then
                mvarPipeAInlet = value
            Else
                mvarPipeAOutlet = value
            End If
            Exit Property
ErrHandler:

        End Set
    End Property

    Public Property OutputGamma(ByVal Location As Integer) As Double
        Get

            If EXE_Mode Then On Error GoTo ErrHandler

            If Location = 1 Then
                OutputGamma = mvarPipeGammaInlet
            Else
                OutputGamma = mvarPipeGammaOutlet
            End If
            Exit Property
ErrHandler:

        End Get
        Set(ByVal value As Double)

            If EXE_Mode Then On Error GoTo ErrHandler

            If Location = 1 Then
                mvarPipeGammaInlet = value
            Else
                mvarPipeGammaOutlet = value
            End If
            Exit Property
ErrHandler:

        End Set

    End Property

    Public Property OutputZ(ByVal Location As Integer) As Double
        Get

            If EXE_Mode Then On Error GoTo ErrHandler

            If Location = 1 Then
                OutputZ = mvarPipeZInlet
            Else
                OutputZ = mvarPipeZOutlet
            End If

            Exit Property
ErrHandler:

        End Get
        Set(ByVal value As Double)

            If EXE_Mode Then On Error GoTo ErrHandler

            If Location = 1 Then
                mvarPipeZInlet = value
            Else
                mvarPipeZOutlet = value
            End If
            Exit Property
ErrHandler:

        End Set
    End Property

    Public Property OutputRhoStatic(ByVal Location As Integer) As Double
        Get

            If EXE_Mode Then On Error GoTo ErrHandler

            If Location = 1 Then
                OutputRhoStatic = mvarPipeRhoInlet
            Else
                OutputRhoStatic = mvarPipeRhoOutlet
            End If
            Exit Property
ErrHandler:

        End Get
        Set(ByVal value As Double)

            If EXE_Mode Then On Error GoTo ErrHandler

            If Location = 1 Then
                mvarPipeRhoInlet = value
            Else
                mvarPipeRhoOutlet = value
            End If
            Exit Property
ErrHandler:

        End Set
    End Property

    Public Property OutputMachNumber(ByVal Location As Integer) As Double
        Get
            If EXE_Mode Then On Error GoTo ErrHandler

            If Location = 1 Then
                OutputMachNumber = mvarPipeMachInlet
            Else
                OutputMachNumber = mvarPipeMachOutlet
            End If
            Exit Property

ErrHandler:

        End Get
        Set(ByVal value As Double)

            If EXE_Mode Then On Error GoTo ErrHandler

            If Location = 1 Then
                mvarPipeMachInlet = value
            Else
                mvarPipeMachOutlet = value
            End If
            Exit Property
ErrHandler:

        End Set
    End Property

    Public Sub AddConstraint(ByRef Name As String)

        If EXE_Mode Then On Error GoTo ErrHandler

        ' An empty name is ignored. A name of only spaces passes this check and is stored as an
        ' empty string after Trim.
        If Len(Name) = 0 Then Exit Sub
        mvarNumConstraints = mvarNumConstraints + 1
        ReDim Preserve mvarConstraintName(mvarNumConstraints)
        mvarConstraintName(mvarNumConstraints) = Trim(Name)

        Exit Sub
ErrHandler:

    End Sub

    Public Sub DeleteConstraint(ByRef Index As Integer)

        If EXE_Mode Then On Error GoTo ErrHandler

        ' The last constraint is moved into the deleted slot, so the order of the remaining
        ' constraints is not kept.
        mvarConstraintName(Index) = mvarConstraintName(mvarNumConstraints)
        mvarNumConstraints = mvarNumConstraints - 1
        If mvarNumConstraints > 0 Then
            ReDim Preserve mvarConstraintName(mvarNumConstraints)
        Else
            ' With no constraints left, a one-slot array is kept rather than an empty one.
            ' ClearConstraints and ClearErrorArray leave the same one-slot shape.
            ReDim mvarConstraintName(1)
        End If

        Exit Sub
ErrHandler:

    End Sub

    Public Sub ClearConstraints()

        mvarNumConstraints = 0
        ReDim mvarConstraintName(1)

    End Sub

    Private Function ReducedAreaForInternalInsulation(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaSolver, Optional ByRef ErrorFlag As Boolean = False) As Single

        'This function is modeled after the CalcPipeArea function

        If EXE_Mode Then On Error GoTo ErrHandler

        Dim TempArea As Single
        Dim TempHeight As Single
        Dim TempWidth As Single
        Dim TempLength As Single
        Dim ThermRes As CHTResistance
        Dim Index As Integer

        'Set ReducedAreaForInternalInsulation to the value that
        'was determined by the initial settings of the pipe.
        'Area2 = 1 for acoustic models, and represents the
        'cross-sectional area available for two-phase flow.
        'This value will be modified if the pipe is insulated
        'internally.

        'Set the initial value of CrossArea
        Select Case diaChangeType
            Case Is = diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                TempArea = mvarArea 'Area2
                TempLength = mvarIDFeet
            Case Is = diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                TempArea = mvarSolverAreaSqFt
                TempLength = mvarSolverIDFeet
        End Select

        Select Case mvarGeometry
            Case PipeGeometry.gemCylinder, PipeGeometry.gemEccCylinder
                For Index = 3 To 5 'InnerRadial, OuterRadial, Ambient'
                    ThermRes = mvarHTResistance(Index)
                    With ThermRes
                        If .InternalResistanceFlag = -1 And .Applied <> 0 Then
                            ' Each of resistances 3 to 5 that is applied and flagged internal
                            ' replaces the area with a circle of the reduced hydraulic diameter,
                            ' area = 0.785398175 * D^2 (pi/4 * D^2); D = 2 ft gives 3.1416 sq ft.
                            ' The call does not depend on Index, so one or several such layers
                            ' give the same area.
                            TempArea = 0.785398175 * (ReducedHydraulicDiameterForInternalInsulation(diaChangeType, False) ^ 2)
                        End If
                    End With
                Next Index
                ' A zero or negative area is floored at 0.00001 sq ft and ErrorFlag is set, so
                ' callers get a positive area and can read the flag through the ByRef argument.
                If TempArea <= 0 Then
                    TempArea = 0.00001
                    ErrorFlag = True
                End If

            Case PipeGeometry.gemNonCylinder
                If UnitsExist(mvarNonCylinderDimension1Units) And UnitsExist(mvarNonCylinderDimension2Units) Then
                    TempWidth = Convert_To_Feet(mvarNonCylinderDimension1Units) * mvarNonCylinderDimension1
                    TempWidth = TempWidth - 2 * InternalInsulationTotalThicknessFt()
                    TempHeight = Convert_To_Feet(mvarNonCylinderDimension2Units) * mvarNonCylinderDimension2
                    TempArea = 0.785398175 * (TempWidth ^ 2 - TempHeight ^ 2)
                    If TempArea <= 0 Then
                        TempArea = 0.00001
                        ErrorFlag = True
                    End If
                End If

            ' A flow area (area and perimeter) keeps the starting area unchanged.
            Case PipeGeometry.gemAnnulus
                'No user input for annulus internal insulation are available

            Case PipeGeometry.gemRectDuct
                If diaChangeType = diaChangeEnum.diaInput Or diaChangeType = diaChangeEnum.diaInputReduced Then
                    TempWidth = ReducedDuctDimensionForInternalInsulation(mvarDuctWidthFeet, False)
                    TempHeight = ReducedDuctDimensionForInternalInsulation(mvarDuctHeightFeet, False)
                Else
                    TempWidth = ReducedDuctDimensionForInternalInsulation(mvarSolverDuctWidthFeet, False)
                    TempHeight = ReducedDuctDimensionForInternalInsulation(mvarSolverDuctHeightFeet, False)
                End If
                TempArea = TempWidth * TempHeight
                If TempArea <= 0 Then
                    TempArea = 0.00001
                    ErrorFlag = True
                End If
        End Select

        'Set value of AreaSqFt
        ReducedAreaForInternalInsulation = TempArea

        Exit Function
ErrHandler:
        ' A run-time error in EXE mode returns 0.0001 sq ft and also sets ErrorFlag.
        ReducedAreaForInternalInsulation = 0.0001
        ErrorFlag = True
        Exit Function

    End Function

End Class
