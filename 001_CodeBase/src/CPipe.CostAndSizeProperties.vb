' Holds the cost, sizing-link, geometry, elevation, heat-transfer and solver-side accessors of a
' pipe object. Most members are thin wrappers over mvar fields that either guard a 1-based index
' range or recompute dependent values when an input changes. Setters for diameter, geometry,
' non-circular dimensions, bulk modulus, elevation and length units call IDChange, CalcPipeArea,
' DuctSizeChange, UpdateWavespeed, CalcSinePipe, SetPipeElevs or SetPipeLength, so derived feet
' and area values follow what was entered. Pipe and added-loss costs live in parallel 1-based
' arrays, and slot 0 of each amount array holds a total that is rebuilt on every amount write.
' Link resolution goes through WORKMOD.PipeIndexFromTag and the shared PipeObj array, so a linked
' pipe can take its size range and material from a master.
Option Strict Off
Option Explicit On

Partial Friend Class CPipe

    ''' <summary>
    ''' Finds which pipe in PipeObj governs this pipe's size and returns its index, or -1 when none
    ''' can be found. Optimize flag 5 uses this pipe's own LinkData as the tag. Flag 1 follows
    ''' LinkData one step to a master and then prefers the master's own link. Every other flag
    ''' yields no link. Example: with flag 1, LinkData 7, and the pipe tagged 7 holding LinkData 3,
    ''' the result is the index of the pipe tagged 3. If pipe 7 holds 0 or -1, the result is pipe
    ''' 7's own index.
    ''' </summary>
    Public ReadOnly Property GetUltimateLinkPipeIndex(Optional ByVal AllowLinkBasis As Boolean = False) As Integer
        Get
            ' In EXE mode a failing statement is skipped and execution continues, so an error
            ' never escapes this getter. Outside EXE mode errors are raised to the caller as
            ' usual.
            If EXE_Mode Then
                On Error Resume Next
            End If

            ' Tag of the pipe whose index is finally returned; a value of -1 or 0 here means no
            ' link was found.
            Dim WorkLinkData As Integer
            Dim WorkMasterPipeIndex As Integer

            Select Case mvarOptimizeFlag
                Case 5
                    WorkLinkData = LinkData
                Case 1
                    WorkLinkData = LinkData
                    ' For flag 1, LinkData is read as the tag of a master pipe; a non-positive
                    ' index means no pipe currently carries that tag.
                    WorkMasterPipeIndex = WORKMOD.PipeIndexFromTag(WorkLinkData)
                    If WorkMasterPipeIndex > 0 Then
                        ' Use Master Pipes Link If It Has One,
                        ' Else Use Master Pipe As Link:
                        If PipeObj(WorkMasterPipeIndex).LinkData > 0 Then
                            ' Only one hop is followed: the master's link is taken as it stands,
                            ' without checking whether that pipe is linked further.
                            WorkLinkData = PipeObj(WorkMasterPipeIndex).LinkData
                        ElseIf PipeObj(WorkMasterPipeIndex).LinkData = -1 Then
                            ' A master whose LinkData is -1, or is otherwise not positive, serves
                            ' as the link itself, and its Number is used as the tag for the second
                            ' lookup.
                            WorkLinkData = PipeObj(WorkMasterPipeIndex).Number
                        Else
                            WorkLinkData = PipeObj(WorkMasterPipeIndex).Number
                        End If
                    Else
                        ' The master tag was not found, so the pipe is treated as unlinked.
                        WorkLinkData = -1
                    End If
                Case Else
                    WorkLinkData = -1
            End Select

            ' The chosen tag is resolved to an index a second time. A positive tag whose pipe no
            ' longer exists also gives -1.
            If WorkLinkData > 0 Then
                WorkMasterPipeIndex = WORKMOD.PipeIndexFromTag(WorkLinkData)
                If WorkMasterPipeIndex > 0 Then
                    GetUltimateLinkPipeIndex = WorkMasterPipeIndex
                Else
                    GetUltimateLinkPipeIndex = -1
                End If
            ElseIf AllowLinkBasis And LinkData = -1 Then
                ' When the caller allows it, a pipe with LinkData -1 counts as its own link basis,
                ' so its own index is looked up from its Number.
                GetUltimateLinkPipeIndex = WORKMOD.PipeIndexFromTag(mvarNumber)
            Else
                GetUltimateLinkPipeIndex = -1
            End If

        End Get
    End Property

    ''' <summary>
    ''' True for exactly the two optimize flags, 1 and 5, that GetUltimateLinkPipeIndex resolves
    ''' links for; every other flag gives False.
    ''' </summary>
    Public ReadOnly Property IsPipeDiscreteOrDependent() As Boolean
        Get
            Select Case mvarOptimizeFlag
                Case 1, 5
                    IsPipeDiscreteOrDependent = True
                Case Else
                    IsPipeDiscreteOrDependent = False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Positive values are read as the tag of another pipe; -1 is handled separately by
    ''' GetUltimateLinkPipeIndex.
    ''' </summary>
    Public Property LinkData() As Integer
        Get
            LinkData = mvarLinkData
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then
                On Error Resume Next
            End If

            Dim LocalPipeIndex As Integer

            ' Nothing below runs when the value is unchanged, so re-assigning the same link never
            ' alters material or size.
            If mvarLinkData <> Value Then
                mvarLinkData = Value
                ' Clear Material / Size Stuff Because:
                ' Link Data May Have Been Changed From Default To
                ' Link To Another Lines Size.
                ' Link Data May Have Been Changed From Other Than Default
                ' To Default, Which In Turn Allows User To Set
                ' Materials Again (Until No Longer Default).

                If IsAutomatedSizingUsedAny() Then
                    ' Temp Pipes Are Not In Normal Arrays So Do Not Continue:
                    If ThisIsATempObj Then
                        ' Exits before any PipeObj lookup, so a temporary object stores only the
                        ' new link value.
                        Exit Property
                    End If

                    ' If This Is A Link Data Set, Update Size Range Name
                    ' For Dialog Boxes:

                    If mvarLinkData > 0 Then
                        ' Only a positive link copies settings from another pipe; 0 or -1 just
                        ' stores the value.
                        LocalPipeIndex = WORKMOD.PipeIndexFromTag(mvarLinkData)
                        If LocalPipeIndex > 0 Then
                            ' The range names are compared first, so material is re-checked only
                            ' when the master's range differs from this pipe's.
                            If mvarPipeSizeRangeName <> PipeObj(LocalPipeIndex).PipeSizeRangeName Then

                                With PipeObj(LocalPipeIndex)
                                    mvarPipeSizeRangeName = .PipeSizeRangeName
                                    ' Attempt To Set New Material To Old Material First:
                                    If Not (MSTInRangeSet(Me.Material, Me.Size, Me.MaterialType, mvarPipeSizeRangeName)) Then
                                        Me.Material = .Material
                                        Me.Size = .Size
                                        Me.MaterialType = .MaterialType
                                    End If
                                End With

                            End If
                        End If
                    End If
                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' Each slot holds a tab-separated list of cost descriptions. The getter returns it
    ''' comma-separated, so "A", tab, "B" reads as "A, B". An index outside 1 to
    ''' mvarNumCostTypeAmounts returns the default string.
    ''' </summary>
    Public Property CostTypeDBDesc(ByVal Index As Integer) As String
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            ' Just Return Cost Description That Matches Index:
            If Index > 0 And Index <= mvarNumCostTypeAmounts Then
                CostTypeDBDesc = ReplaceStringWithString(mvarCostTypeDBDesc(Index), vbTab, ", ", False)
            End If

        End Get
        Set(ByVal Value As String)
            If EXE_Mode Then
                On Error Resume Next
            End If

            ' Attempt To Set The Active Cost Description:
            Dim ParsedValue As String
            Dim LenInput As Integer
            Dim Begin As Integer
            Dim CheckOK As Boolean
            Dim CostTypeLen As Integer

            ' Adds Value to the slot's list only if it is not already there, so descriptions build
            ' up without duplicates. An out-of-range index does nothing.
            If Index > 0 And Index <= mvarNumCostTypeAmounts Then

                ' Check If The Passed Cost Type Is In The String Already:
                Begin = 0
                LenInput = Len(mvarCostTypeDBDesc(Index))
                CheckOK = False
                ' Walks the list one field at a time. Begin is passed to GetStringData and changed
                ' only there, so the loop ends once a match is found or Begin reaches the string
                ' length. An empty slot skips the loop entirely.
                Do While (Not CheckOK) And (Begin < LenInput)
                    GetStringData(mvarCostTypeDBDesc(Index), Begin, sepTypeEnum.sepTab, ParsedValue, CostTypeLen, True)
                    If ParsedValue = Value Then
                        CheckOK = True
                    End If
                Loop

                If Not (CheckOK) Then
                    ' Example: an empty slot becomes "A". Setting "B" then gives "A", tab, "B",
                    ' and setting "A" again leaves it unchanged.
                    If LenInput = 0 Then
                        mvarCostTypeDBDesc(Index) = Value
                    Else
                        mvarCostTypeDBDesc(Index) = mvarCostTypeDBDesc(Index) & vbTab & Value
                    End If
                End If

            End If

        End Set
    End Property

    ''' <summary>
    ''' Same tab-separated, duplicate-free description list as CostTypeDBDesc, but for added-loss
    ''' cost slots bounded by mvarNumAddLossCostTypeAmounts.
    ''' </summary>
    Public Property AddLossCostTypeDBDesc(ByVal Index As Integer) As String
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            ' Just Return Cost Description That Matches Index:
            If Index > 0 And Index <= mvarNumAddLossCostTypeAmounts Then
                AddLossCostTypeDBDesc = ReplaceStringWithString(mvarAddLossCostTypeDBDesc(Index), vbTab, ", ", False)
            End If

        End Get
        Set(ByVal Value As String)
            If EXE_Mode Then
                On Error Resume Next
            End If

            ' Attempt To Set The Active Cost Description:
            Dim ParsedValue As String
            Dim LenInput As Integer
            Dim Begin As Integer
            Dim CheckOK As Boolean
            Dim CostTypeLen As Integer

            If Index > 0 And Index <= mvarNumAddLossCostTypeAmounts Then

                ' Check If The Passed Cost Type Is In The String Already:
                Begin = 0
                LenInput = Len(mvarAddLossCostTypeDBDesc(Index))
                CheckOK = False
                ' Same scan as in CostTypeDBDesc: it stops at the first field equal to Value, or
                ' when Begin passes the end of the slot's string.
                Do While (Not CheckOK) And (Begin < LenInput)
                    GetStringData(mvarAddLossCostTypeDBDesc(Index), Begin, sepTypeEnum.sepTab, ParsedValue, CostTypeLen, True)
                    If ParsedValue = Value Then
                        CheckOK = True
                    End If
                Loop

                If Not (CheckOK) Then
                    If LenInput = 0 Then
                        mvarAddLossCostTypeDBDesc(Index) = Value
                    Else
                        mvarAddLossCostTypeDBDesc(Index) = mvarAddLossCostTypeDBDesc(Index) & vbTab & Value
                    End If
                End If

            End If

        End Set
    End Property

    ''' <summary>
    ''' Chooses the slot count for pipe or added-loss costs. Any other object type leaves the
    ''' default 0, which makes callers' loops over slots run zero times.
    ''' </summary>
    Public ReadOnly Property NumCostTypeAmounts(Optional ByVal LocalPipeCostType As COMPDATA.objtypesEnum = COMPDATA.objtypesEnum.objtypePipe) As Integer
        Get
            '******************************************************************************
            ' Calling Parameters:
            '
            ' LocalPipeCostType = Pipe Or AddLoss Costs.
            '******************************************************************************
            Select Case LocalPipeCostType
                Case COMPDATA.objtypesEnum.objtypePipe
                    NumCostTypeAmounts = mvarNumCostTypeAmounts
                Case COMPDATA.objtypesEnum.objtypeAddLoss
                    NumCostTypeAmounts = mvarNumAddLossCostTypeAmounts
            End Select

        End Get
    End Property

    ' Maximum Amount Of DB Cost Columns That Can Be Summed:
    ' Also Allows For Future Read Of Multiple DBs First.
    Public ReadOnly Property NumCostDBsUsed() As Integer
        Get
            NumCostDBsUsed = mvarNumCostDBsUsed
        End Get
    End Property
    Public ReadOnly Property NumCostMults() As Integer
        Get
            NumCostMults = mvarNumCostMults
        End Get
    End Property

    Public Property Losses() As Single
        Get
            Losses = mvarLosses
        End Get
        Set(ByVal Value As Single)
            mvarLosses = Value
        End Set
    End Property

    ''' <summary>
    ''' Cost type code for each added-loss slot. Reads and writes outside 1 to
    ''' mvarNumAddLossCostTypeAmounts are ignored, and such a read returns 0.
    ''' </summary>
    Public Property AddLossCostType(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index > 0 And Index <= mvarNumAddLossCostTypeAmounts Then
                AddLossCostType = mvarAddLossCostType(Index)
            End If

        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index > 0 And Index <= mvarNumAddLossCostTypeAmounts Then
                mvarAddLossCostType(Index) = Value
            End If

        End Set
    End Property

    ''' <summary>
    ''' Cost type code for each pipe cost slot, with the same range guard as AddLossCostType but
    ''' bounded by mvarNumCostTypeAmounts.
    ''' </summary>
    Public Property CostType(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index > 0 And Index <= mvarNumCostTypeAmounts Then
                CostType = mvarCostType(Index)
            End If

        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index > 0 And Index <= mvarNumCostTypeAmounts Then
                mvarCostType(Index) = Value
            End If

        End Set
    End Property

    ''' <summary>
    ''' Returns the amount stored in the first slot whose cost type matches, scanning pipe or
    ''' added-loss slots as requested. The result is 0 when no slot matches, when the count is 0, or
    ''' when the object type is neither pipe nor added loss.
    ''' </summary>
    Public ReadOnly Property GetCostForType(ByVal LocalCostType As optobjCostTypeEnum, Optional ByVal LocalPipeCostType As COMPDATA.objtypesEnum = COMPDATA.objtypesEnum.objtypePipe) As Single
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If
            Dim Index As Integer
            Dim ReturnValue As Single


            ReturnValue = 0
            Select Case LocalPipeCostType
                Case COMPDATA.objtypesEnum.objtypePipe
                    ' Slot 0 is skipped because it holds the running total rather than an amount
                    ' for a cost type.
                    For Index = 1 To mvarNumCostTypeAmounts
                        If mvarCostType(Index) = LocalCostType Then
                            ReturnValue = mvarCostTypeAmount(Index)
                            Exit For
                        End If
                    Next Index
                Case COMPDATA.objtypesEnum.objtypeAddLoss
                    For Index = 1 To mvarNumAddLossCostTypeAmounts
                        If mvarAddLossCostType(Index) = LocalCostType Then
                            ReturnValue = mvarAddLossCostTypeAmount(Index)
                            Exit For
                        End If
                    Next Index
            End Select

            ' Used To Disable Pipe & AddLoss Costs:
            If ReturnValue > GetSpecialOutputFlags(0, True) Then
                GetCostForType = ReturnValue
            Else
                GetCostForType = ReturnValue
            End If

        End Get
    End Property

    ''' <summary>
    ''' The setter reparses the whole string into mvarAddLossObj on every write, even when the text
    ''' is unchanged. It then calls UpdateAdditionalLossK with input values, after the parse.
    ''' </summary>
    Public Property PipeLossString() As String
        Get
            PipeLossString = mvarPipeLossString
        End Get
        Set(ByVal Value As String)
            mvarPipeLossString = Value
            ' The Loss String Is Going To Set Everything Associated With
            ' The Added Loss Object:
            mvarAddLossObj.ParseLossString(mvarPipeLossString, False)
            ' Try To Update The AdditionalLossKFactor, Etc.:
            Me.UpdateAdditionalLossK(diaChangeEnum.diaInput)
        End Set
    End Property

    ''' <summary>
    ''' A negative percentage marks the pipe as not supporting partially full flow; 0 and above mark
    ''' it as supporting it. When this pipe's flag no longer matches PipesSupportPartiallyFull,
    ''' CheckPipesSupportPartiallyFull is called to reconcile the two.
    ''' </summary>
    Public Property PartialFullPct() As Single
        Get
            PartialFullPct = mvarPartialFullPct
        End Get
        Set(ByVal Value As Single)
            mvarPartialFullPct = Value
            If mvarPartialFullPct >= 0 Then
                Me.SupportsPartiallyFull = True
            Else
                Me.SupportsPartiallyFull = False
            End If
            If SupportsPartiallyFull <> PipesSupportPartiallyFull Then
                CheckPipesSupportPartiallyFull()
            End If
        End Set
    End Property

    Public ReadOnly Property AddLossObj() As CPipeAddLoss
        Get
            AddLossObj = mvarAddLossObj
        End Get
    End Property

    ''' <summary>
    ''' The setter changes only the name and leaves material and size alone, so a pipe may hold a
    ''' material outside its new range. Re-fitting material to a master's range happens in the
    ''' LinkData setter instead.
    ''' </summary>
    Public Property PipeSizeRangeName() As String
        Get
            PipeSizeRangeName = mvarPipeSizeRangeName
        End Get
        Set(ByVal Value As String)

            ' If The Name Isn't Changing, Don't Try To Update Anything:
            If mvarPipeSizeRangeName = Value Then
                Exit Property
            End If

            mvarPipeSizeRangeName = Value
            ' If The Material/MaterialType Are Not Included In The New
            ' Size Range Set, Then Do Not Set Size To Equal NO_MAT Because
            ' The User May Just Want To Change A SetP To A LinkP Temporarily
            ' In A Worksheet To Allow This Pipe Size To Change To Parent/Master Pipe Size.

        End Set
    End Property

    ''' <summary>
    ''' Slot 0 holds the total of the pipe cost amounts. Every write rebuilds that total from slots
    ''' 1 to mvarNumCostTypeAmounts, even when the index was out of range and nothing was stored.
    ''' </summary>
    Public Property CostTypeAmount(ByVal Index As Integer) As Double
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index > 0 And Index <= mvarNumCostTypeAmounts Then
                CostTypeAmount = mvarCostTypeAmount(Index)
            End If
        End Get
        Set(ByVal Value As Double)
            Dim CheckIndex As Integer

            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index > 0 And Index <= mvarNumCostTypeAmounts Then
                mvarCostTypeAmount(Index) = Value
            End If

            ' Compute Total Cost:
            mvarCostTypeAmount(0) = 0

            ' Only amounts above the GetSpecialOutputFlags(0, True) threshold are added. Example:
            ' slots holding 100, a value at or below the threshold, and 50 give a total of 150 in
            ' slot 0.
            For CheckIndex = 1 To mvarNumCostTypeAmounts
                ' Add Cost If Not Constant Or Equal To 0
                ' Otherwise, Sum Gets Big:
                If mvarCostTypeAmount(CheckIndex) > GetSpecialOutputFlags(0, True) Then
                    mvarCostTypeAmount(0) = mvarCostTypeAmount(0) + mvarCostTypeAmount(CheckIndex)
                End If
            Next CheckIndex
        End Set
    End Property

    ''' <summary>
    ''' Same total-in-slot-0 scheme as CostTypeAmount, applied to the added-loss cost amounts.
    ''' </summary>
    Public Property AddLossCostTypeAmount(ByVal Index As Integer) As Double
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index > 0 And Index <= mvarNumAddLossCostTypeAmounts Then
                AddLossCostTypeAmount = mvarAddLossCostTypeAmount(Index)
            End If
        End Get
        Set(ByVal Value As Double)
            Dim CheckIndex As Integer

            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index > 0 And Index <= mvarNumAddLossCostTypeAmounts Then
                mvarAddLossCostTypeAmount(Index) = Value
            End If

            ' Compute Total Cost:
            mvarAddLossCostTypeAmount(0) = 0

            For CheckIndex = 1 To mvarNumAddLossCostTypeAmounts
                ' Add Cost If Not Constant Or Equal To 0
                ' Otherwise, Sum Gets Big:
                If mvarAddLossCostTypeAmount(CheckIndex) > GetSpecialOutputFlags(0, True) Then
                    mvarAddLossCostTypeAmount(0) = mvarAddLossCostTypeAmount(0) + mvarAddLossCostTypeAmount(CheckIndex)
                End If
            Next CheckIndex
        End Set
    End Property

    ''' <summary>
    ''' Returns the 1-based position of the first constraint whose name matches exactly, or 0 when
    ''' none matches or there are no constraints.
    ''' </summary>
    Public ReadOnly Property GetConstraintIndexForPipe(ByVal ConstraintName As String) As Integer
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            Dim LocalConstraintIndex As Integer

            GetConstraintIndexForPipe = 0

            For LocalConstraintIndex = 1 To mvarNumConstraints
                If mvarConstraintName(LocalConstraintIndex) = ConstraintName Then
                    GetConstraintIndexForPipe = LocalConstraintIndex
                    Exit For
                End If
            Next LocalConstraintIndex

        End Get
    End Property

    ''' <summary>
    ''' Values at or below -999990 mark a label that has not been moved on the results sheet, so the
    ''' pipe centre is used instead. Example: VRLabelX 5 with XCenter 100 gives 105, while -999999
    ''' gives 100.
    ''' </summary>
    Public ReadOnly Property AbsoluteLabelX_VR() As Single
        Get
            ' Returns Label X In Absolute Coodinates For Results Sheet.
            ' Its LabelXVR Plus XCenter If It Has Been Moved, If Not Just XCenter:
            If VRLabelX > -999990.0F Then
                AbsoluteLabelX_VR = VRLabelX + XCenter
            Else
                AbsoluteLabelX_VR = XCenter
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same unmoved-label rule as AbsoluteLabelX_VR, applied to the Y offset and YCenter.
    ''' </summary>
    Public ReadOnly Property AbsoluteLabelY_VR() As Single
        Get
            ' Returns Label Y In Absolute Coodinates For Results Sheet.
            ' Its LabelYVR Plus YCenter If It Has Been Moved, If Not Just YCenter:
            If VRLabelY > -999990.0F Then
                AbsoluteLabelY_VR = VRLabelY + YCenter
            Else
                AbsoluteLabelY_VR = YCenter
            End If
        End Get
    End Property

    ''' <summary>
    ''' Unlike the results-sheet versions, LabelX is always treated as an offset from the centre,
    ''' with no check for an unmoved marker.
    ''' </summary>
    Public ReadOnly Property AbsoluteLabelX() As Single
        Get
            ' Returns Label X In Absolute Coodinates:
            AbsoluteLabelX = LabelX + XCenter
        End Get
    End Property
    Public ReadOnly Property AbsoluteLabelY() As Single
        Get
            ' Returns Label Y In Absolute Coodinates:
            AbsoluteLabelY = LabelY + YCenter
        End Get
    End Property

    ''' <summary>
    ''' UpdateWavespeed runs only when the value actually changes, so repeated equal writes cost
    ''' nothing.
    ''' </summary>
    Public Property bulkMod() As Single
        Get
            bulkMod = mvarbulkMod
        End Get
        Set(ByVal Value As Single)
            ' If Changing bulkMod, Wavespeed Will Change:
            If mvarbulkMod <> Value Then
                mvarbulkMod = Value
                Me.UpdateWavespeed()
            End If
        End Set
    End Property

    ''' <summary>
    ''' A new geometry recomputes the input area; writing the same value skips the recalculation.
    ''' </summary>
    Public Property Geometry() As Integer
        Get
            Geometry = mvarGeometry
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then
                On Error Resume Next
            End If

            If mvarGeometry <> Value Then
                mvarGeometry = Value
                Me.CalcPipeArea(diaChangeEnum.diaInput, False)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Out-of-range indexes return 0 instead of failing.
    ''' </summary>
    Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            ' Return A Parameter Useful For Displaying Material/Size:
            If Index > 0 And Index <= mvarNumMDParameters Then
                MDParam = mvarMDParameters(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Non-positive values are stored as 0. The recalculation runs only when UnitsExist accepts the
    ''' units: geometry 4 goes through DuctSizeChange and every other geometry through CalcPipeArea.
    ''' With unrecognised units the value is stored but nothing derived is updated.
    ''' </summary>
    Public Property NonCylinderDimension1() As Single
        Get
            NonCylinderDimension1 = mvarNonCylinderDimension1
        End Get
        Set(ByVal Value As Single)
            If mvarNonCylinderDimension1 <> Value Then
                If Value > 0 Then
                    mvarNonCylinderDimension1 = Value
                Else
                    mvarNonCylinderDimension1 = 0
                End If
                If UnitsExist(mvarNonCylinderDimension1Units) Then
                    Select Case Me.Geometry
                        Case 4
                            Call DuctSizeChange()
                        Case Else
                            Call CalcPipeArea(diaChangeEnum.diaInput, False)
                    End Select
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same clamping to 0 and the same geometry-dependent recalculation as NonCylinderDimension1,
    ''' gated on the second dimension's units.
    ''' </summary>
    Public Property NonCylinderDimension2() As Single
        Get
            NonCylinderDimension2 = mvarNonCylinderDimension2
        End Get
        Set(ByVal Value As Single)
            If mvarNonCylinderDimension2 <> Value Then
                If Value > 0 Then
                    mvarNonCylinderDimension2 = Value
                Else
                    mvarNonCylinderDimension2 = 0
                End If
                If UnitsExist(mvarNonCylinderDimension2Units) Then
                    Select Case Me.Geometry
                        Case 4
                            Call DuctSizeChange()
                        Case Else
                            Call CalcPipeArea(diaChangeEnum.diaInput, False)
                    End Select
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' A change of units runs the same geometry-dependent recalculation once the new units are
    ''' recognised, so area values follow the new units without re-entering the dimension.
    ''' </summary>
    Public Property NonCylinderDimension1Units() As String
        Get
            NonCylinderDimension1Units = mvarNonCylinderDimension1Units
        End Get
        Set(ByVal Value As String)
            If mvarNonCylinderDimension1Units <> Value Then
                mvarNonCylinderDimension1Units = Value
                If UnitsExist(mvarNonCylinderDimension1Units) Then
                    Select Case Me.Geometry
                        Case 4
                            Call DuctSizeChange()
                        Case Else
                            Call CalcPipeArea(diaChangeEnum.diaInput, False)
                    End Select
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mirrors NonCylinderDimension1Units for the second dimension.
    ''' </summary>
    Public Property NonCylinderDimension2Units() As String
        Get
            NonCylinderDimension2Units = mvarNonCylinderDimension2Units
        End Get
        Set(ByVal Value As String)
            If mvarNonCylinderDimension2Units <> Value Then
                mvarNonCylinderDimension2Units = Value
                If UnitsExist(mvarNonCylinderDimension2Units) Then
                    Select Case Me.Geometry
                        Case 4
                            Call DuctSizeChange()
                        Case Else
                            Call CalcPipeArea(diaChangeEnum.diaInput, False)
                    End Select
                End If
            End If
        End Set
    End Property

    Public ReadOnly Property NumMDParams() As Integer
        Get
            NumMDParams = mvarNumMDParameters
        End Get
    End Property

    Public Property PipeHeatFlux() As Single
        Get
            PipeHeatFlux = mvarPipeHeatFlux
        End Get
        Set(ByVal Value As Single)
            mvarPipeHeatFlux = Value
        End Set
    End Property
    ''' <summary>
    ''' Read-only here; the value is only changed inside the class.
    ''' </summary>
    Public ReadOnly Property PipeHeatFluxWithConvection() As Single
        Get
            PipeHeatFluxWithConvection = mvarPipeHeatFluxWithConvection
        End Get
    End Property
    Public Property PipeHeatRate() As Single
        Get
            PipeHeatRate = mvarPipeHeatRate
        End Get
        Set(ByVal Value As Single)
            mvarPipeHeatRate = Value
        End Set
    End Property
    Public Property PipeWallHT() As CPipeWallHT
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If
            PipeWallHT = mvarPipeWallHT
        End Get
        Set(ByVal Value As CPipeWallHT)
            If EXE_Mode Then
                On Error Resume Next
            End If
            mvarPipeWallHT = Value
        End Set
    End Property

    ''' <summary>
    ''' Every write also copies the value into SpecialConditionSolver, so the solver copy matches
    ''' the input until something else changes it.
    ''' </summary>
    Public Property SpecialCondition() As Integer
        Get
            SpecialCondition = mvarSpecialCondition
        End Get
        Set(ByVal Value As Integer)
            mvarSpecialCondition = Value
            SpecialConditionSolver = mvarSpecialCondition
        End Set
    End Property

    ''' <summary>
    ''' The units are passed to resistance entries 2 through 5 only; any other entries of
    ''' mvarHTResistance keep their own units.
    ''' </summary>
    Public Property ThicknessUnits() As String
        Get
            ThicknessUnits = mvarThicknessUnits
        End Get
        Set(ByVal Value As String)
            Dim LoopC As Integer

            mvarThicknessUnits = Value
            For LoopC = 2 To 5
                mvarHTResistance(LoopC).ThicknessUnits = mvarThicknessUnits
            Next
        End Set
    End Property

    ''' <summary>
    ''' Index is not range-checked here. Values above NSections are stored as -1; for example, with
    ''' 20 sections, 25 becomes -1 while 20 is kept.
    ''' </summary>
    Public Property TransientOutputSectionsUser(ByVal Index As Integer) As Integer
        Get
            TransientOutputSectionsUser = mvarTransientOutputSectionsUser(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarTransientOutputSectionsUser(Index) = Value
            If mvarTransientOutputSectionsUser(Index) > NSections Then mvarTransientOutputSectionsUser(Index) = -1
        End Set
    End Property


    Public Property BeginElevation() As Single
        Get
            BeginElevation = mvarBeginElevation
        End Get
        Set(ByVal Value As Single)

            ' Convert Beginning Elevation To Feet

            ' If Beginning Elevation Is Changed, Recalculate Elevation Profile:
            If Value <> mvarBeginElevation Then
                ' The raw value is always stored. BeginElevFeet and the profile are recomputed
                ' through CalcSinePipe only when the elevation units are recognised, so with
                ' unrecognised units the feet value keeps its old number.
                mvarBeginElevation = Value
                If UnitsExist(mvarElevationUnits) Then
                    mvarBeginElevationFeet = Convert_To_Feet(mvarElevationUnits) * mvarBeginElevation
                    Call CalcSinePipe()
                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' Feet value kept in step by the BeginElevation setter; it is also what
    ''' LengthSegmentEndElevFeet returns for index 0.
    ''' </summary>
    Public ReadOnly Property BeginElevFeet() As Single
        Get
            BeginElevFeet = mvarBeginElevationFeet
        End Get
    End Property

    Public ReadOnly Property GetNumErrorArray() As Integer
        Get
            ' Return Number Of String Labels:
            GetNumErrorArray = mvarNumErrorArray

        End Get
    End Property

    ''' <summary>
    ''' Out-of-range indexes assign nothing, so the default string is returned.
    ''' </summary>
    Public ReadOnly Property GetErrorArray(ByVal Index As Integer) As String
        Get
            ' Return String Label At Given Index:
            If Index > 0 And Index <= mvarNumErrorArray Then
                GetErrorArray = mvarErrorArray(Index)
            End If

        End Get
    End Property

    Public Property ElevationUnits() As String
        Get
            ' Return Elevation Changes Units:
            ElevationUnits = mvarElevationUnits
        End Get
        Set(ByVal Value As String)
            ' Empty units become "None", so the units are never left empty. SetPipeElevs runs on
            ' every real change so that stored elevations follow the new units.
            If ElevationUnits <> Value Then

                ' Assign & Convert New Units:
                If Value <> "" Then
                    mvarElevationUnits = Value
                Else

                    ' Do Not Allow Units To Become Empty String:
                    mvarElevationUnits = "None"
                End If

                ' Set Pipe Elevations:
                Call SetPipeElevs()

            End If
        End Set
    End Property

    Public ReadOnly Property NumLengthSegments() As Integer
        Get
            NumLengthSegments = mvarNumLengthSegments
        End Get
    End Property

    ''' <summary>
    ''' Segments are 1-based up to mvarNumLengthSegments; indexes outside that range return 0.
    ''' </summary>
    Public ReadOnly Property LengthSegmentLength(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index > 0 And Index <= mvarNumLengthSegments Then
                LengthSegmentLength = mvarLengthSegmentLength(Index)
            End If

        End Get
    End Property

    Public ReadOnly Property LengthSegmentEndElev(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index > 0 And Index <= mvarNumLengthSegments Then
                LengthSegmentEndElev = mvarLengthSegmentEndElev(Index)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Index 0 returns the starting elevation in feet, so indexes 0 to N give the elevation at each
    ''' segment boundary along the pipe.
    ''' </summary>
    Public ReadOnly Property LengthSegmentEndElevFeet(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index > 0 And Index <= mvarNumLengthSegments Then
                LengthSegmentEndElevFeet = mvarLengthSegmentEndElevFeet(Index)
            ElseIf Index = 0 Then
                LengthSegmentEndElevFeet = Me.BeginElevFeet
            End If

        End Get
    End Property

    Public ReadOnly Property LengthSegmentLengthFeet(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index > 0 And Index <= mvarNumLengthSegments Then
                LengthSegmentLengthFeet = mvarLengthSegmentLengthFeet(Index)
            End If

        End Get
    End Property

    ''' <summary>
    ''' The total is kept in feet and converted to the current length units on each read; with
    ''' unrecognised units the result is 0.
    ''' </summary>
    Public ReadOnly Property LengthTotal() As Single
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If
            ' Returns The Total Length Of The Pipe:
            ' Equals Straight Length Plus Section Lengths Of Elevations:
            If UnitsExist(mvarLengthUnits) Then
                LengthTotal = mvarLengthTotalFeet * Convert_From_Feet(mvarLengthUnits)
            End If
        End Get
    End Property


    ''' <summary>
    ''' Location 1 selects the inlet; any other value, including 0 or 2, selects the outlet.
    ''' </summary>
    Public Property OutputTemperatureStag(ByVal Location As Integer) As Double
        Get
            '******************************************************************************
            ' Calling Parameters:
            '
            ' Location = Flow Location: Outlet/Inlet.
            '******************************************************************************
            If EXE_Mode Then
                On Error Resume Next
            End If

            If Location = 1 Then
                OutputTemperatureStag = mvarPipeTempInlet
            Else
                OutputTemperatureStag = mvarPipeTempOutlet
            End If

        End Get
        Set(ByVal Value As Double)
            If EXE_Mode Then
                On Error Resume Next
            End If

            If Location = 1 Then
                mvarPipeTempInlet = Value
            Else
                mvarPipeTempOutlet = Value
            End If

        End Set
    End Property

    ''' <summary>
    ''' Same inlet and outlet rule as OutputTemperatureStag.
    ''' </summary>
    Public Property OutputPressureStag(ByVal Location As Integer) As Double
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            If Location = 1 Then
                OutputPressureStag = mvarPipePressureInlet
            Else
                OutputPressureStag = mvarPipePressureOutlet
            End If

        End Get
        Set(ByVal Value As Double)
            If EXE_Mode Then
                On Error Resume Next
            End If

            If Location = 1 Then
                mvarPipePressureInlet = Value
            Else
                mvarPipePressureOutlet = Value
            End If

        End Set
    End Property

    Public ReadOnly Property NumConstraints() As Integer
        Get
            NumConstraints = mvarNumConstraints
        End Get
    End Property

    ''' <summary>
    ''' Out-of-range indexes return an empty string instead of failing.
    ''' </summary>
    Public ReadOnly Property ConstraintName(ByVal Index As Integer) As String
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            ' Check If Property Is In Range:
            If (Index <= 0) Or (Index > mvarNumConstraints) Then
                ConstraintName = ""
            Else
                ConstraintName = mvarConstraintName(Index)
            End If

        End Get
    End Property

    Public ReadOnly Property AmbientTemperatureDegR() As Single
        Get
            AmbientTemperatureDegR = mvarAmbientTemperatureDegR
        End Get
    End Property
    Public ReadOnly Property AmbientConvectionCoef() As Single
        Get
            AmbientConvectionCoef = mvarAmbientConvectionCoef
        End Get
    End Property
    Public ReadOnly Property Coil_D_Ratio() As Single
        Get
            Coil_D_Ratio = mvarCoil_D_Ratio
        End Get
    End Property

    ''' <summary>
    ''' Input-side requests always return mvareps. Solver-side requests return epsSolver when it is
    ''' positive and fall back to mvareps otherwise.
    ''' </summary>
    Public ReadOnly Property eps(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolver) As Single
        Get
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    eps = mvareps
                Case Else
                    If epsSolver > 0 Then
                        eps = epsSolver
                    Else
                        eps = mvareps
                    End If
            End Select
        End Get
    End Property

    Public ReadOnly Property NumVerticies() As Integer
        Get
            ' Counts the points of the drawn link. The cast expects mGoPipe.RealLink to be a
            ' Northwoods GoStroke and fails for any other object.
            NumVerticies = CType(mGoPipe.RealLink, Northwoods.Go.GoStroke).PointsCount
        End Get
    End Property


    ''' <summary>
    ''' Picks the input or solver area, optionally reduced for internal insulation or by the scaling
    ''' percentage, and then multiplies it by the parallel pipe count in every case. Example: an
    ''' input area of 2.0 with ScalingFactor 10 under diaInputReduced gives 2.0 × 0.9² = 1.62, and
    ''' three parallel pipes make 4.86. A change type not listed here leaves 0.
    ''' </summary>
    Public ReadOnly Property Area(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolverReduced) As Single
        Get

            ' Return The Area Under The Prescribed Conditions:

            Select Case diaChangeType
                Case diaChangeEnum.diaInput
                    ' Return User Input Value:
                    Area = mvarArea

                Case diaChangeEnum.diaInputReduced
                    ' Return, If Possible, A Reduced Area For
                    ' Internally Insulated Pipes:
                    If (InternalInsulationExists) Then
                        Area = ReducedAreaForInternalInsulation(diaChangeEnum.diaInput, False)
                    ElseIf Me.ScalingFactor(diaChangeEnum.diaInput) > 0 Then
                        ' The percentage shrinks the diameter linearly, so the area shrinks by its
                        ' square.
                        Area = mvarArea * ((100 - ScalingFactor(diaChangeEnum.diaInput)) / 100) ^ 2
                    Else
                        Area = mvarArea
                    End If

                Case diaChangeEnum.diaSolver
                    ' Return Working Variable:
                    Area = mvarSolverAreaSqFt

                Case diaChangeEnum.diaSolverReduced
                    ' Return, If Possible, An Reduced Area For Internal
                    ' Insulation & Perform Other General System Checks:
                    If (InternalInsulationExists) Then
                        ' Internal insulation takes priority over scaling; the reduced solver area
                        ' is read as stored rather than recomputed here.
                        Area = mvarSolverAreaSqFtReduced
                    ElseIf Me.ScalingFactor(diaChangeType) > 0 Then
                        Area = mvarSolverAreaSqFt * ((100 - ScalingFactor(diaChangeType)) / 100) ^ 2
                    Else
                        Area = mvarSolverAreaSqFt
                    End If
            End Select

            ' Multiply By The Number Of Parallel Pipes So The Area
            ' Used For Calculations Includes The Parallel Pipes:
            Area = Area * mvarNumParallelPipes

        End Get
    End Property

    Public ReadOnly Property LengthTotalFeet() As Single
        Get
            LengthTotalFeet = mvarLengthTotalFeet
        End Get
    End Property

    ''' <summary>
    ''' Unlike Area, the diameter is not multiplied by the parallel pipe count. Scaling reduces it
    ''' linearly: 0.5 ft with ScalingFactor 10 gives 0.45 ft, which matches the 0.81 factor used for
    ''' area.
    ''' </summary>
    Public ReadOnly Property IDFeet(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaSolverReduced) As Double
        Get

            ' Return The Diameter According To Requested Type:
            Select Case diaChangeType

                Case diaChangeEnum.diaInput
                    ' Return Value Exactly As User Input It:
                    IDFeet = mvarIDFeet

                Case diaChangeEnum.diaInputReduced
                    ' Return, If Possible, A Reduced ID For Internally
                    ' Insulated Pipes:
                    If (InternalInsulationExists) Then
                        ' For diaInputReduced, internal insulation wins over scaling, as in Area;
                        ' the hydraulic diameter is computed from input values.
                        IDFeet = ReducedHydraulicDiameterForInternalInsulation(diaChangeEnum.diaInput, False)
                    ElseIf Me.ScalingFactor(diaChangeEnum.diaInput) > 0 Then
                        IDFeet = mvarIDFeet * (100 - ScalingFactor(diaChangeEnum.diaInput)) / 100
                    Else
                        IDFeet = mvarIDFeet
                    End If

                Case diaChangeEnum.diaSolver
                    ' Return Working Value That May Have Been Modified Due
                    ' To A Parallel Pipe Number Other Than 1.0 For Example:
                    IDFeet = mvarSolverIDFeet
                Case diaChangeEnum.diaSolverReduced
                    ' Return, If Possible, A Reduced ID For Internally
                    ' Insulated Pipes:
                    If (InternalInsulationExists) Then
                        ' Reads the stored reduced solver diameter, mirroring
                        ' mvarSolverAreaSqFtReduced in Area.
                        IDFeet = mvarSolverIDFeetReduced
                    ElseIf Me.ScalingFactor(diaChangeType) > 0 Then
                        IDFeet = mvarSolverIDFeet * (100 - ScalingFactor(diaChangeType)) / 100
                    Else
                        IDFeet = mvarSolverIDFeet
                    End If
            End Select

        End Get

    End Property

    Public Property ID() As Single
        Get

            ID = mvarID

        End Get
        Set(ByVal Value As Single)

            If EXE_Mode Then
                On Error Resume Next
            End If

            ' Check If Diameter Has Changed, If Not Exit:
            If mvarID <> Value Then

                ' Assign The New Diameter:
                If Value > 0 Then
                    ' Non-positive input is stored as 0. The change test compares with the raw
                    ' value, so writing -5 when the diameter is already 0 still calls IDChange.
                    mvarID = Value
                Else

                    ' Display Diameter As 0:
                    mvarID = 0
                End If

                Call IDChange()

            End If

        End Set
    End Property

    Public Property IDUnits() As String
        Get
            ' Returns Diameter Units Following Parameter Type:

            IDUnits = Me.mvarIDUnits

        End Get
        Set(ByVal Value As String)
            If EXE_Mode Then
                On Error Resume Next
            End If

            ' Check If Value Has Changed Or Not:
            If mvarIDUnits <> Value Then
                mvarIDUnits = Value
            End If

            ' IDChange runs whenever the units are recognised, even when they did not change, so
            ' re-assigning the same units forces a recalculation.
            If UnitsExist(mvarIDUnits) Then
                Me.IDChange()
            End If

        End Set
    End Property

    Public Property OptimizeFlag() As Integer
        Get
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)

            If EXE_Mode Then
                On Error Resume Next
            End If

            ' Stored without validation. Flags 1 and 5 drive link resolution in
            ' GetUltimateLinkPipeIndex and IsPipeDiscreteOrDependent.
            mvarOptimizeFlag = Value

        End Set
    End Property

    ' Length Units In SI/US Depending On Input Parameters:
    Public Property LengthUnits() As String
        Get
            LengthUnits = mvarLengthUnits
        End Get
        Set(ByVal Value As String)

            If EXE_Mode Then
                On Error Resume Next
            End If

            ' Surrounding spaces are removed before the units are stored and checked with
            ' UnitsExist.
            mvarLengthUnits = Trim(Value)

            ' Elevation units are given the default "None" before SetPipeLength runs, which keeps
            ' them non-empty in line with the ElevationUnits setter.
            If mvarElevationUnits = "" Then mvarElevationUnits = "None"

            If UnitsExist(mvarLengthUnits) Then
                ' Calls SetPipeLength():
                Call SetPipeLength()
            End If

        End Set
    End Property

End Class
