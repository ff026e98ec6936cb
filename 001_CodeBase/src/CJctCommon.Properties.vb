' Holds the property accessors and a few helpers of a junction in a pipe network model. The
' accessors cover the junction's type-specific sub-objects, its elevations converted to feet, its
' connected pipes, its label position and its number. Pipe connections are kept as signed pipe
' numbers: positive entries are read as upstream and negative ones as downstream. The pipe count
' is kept in step with the internal type object. Renumbering the junction pushes the new number
' into registries, scenarios, pipes, other junctions' events and related managers. When EXE_Mode
' is set, many members use On Error Resume Next, so a failing call is skipped and execution
' continues.
Option Strict Off
Option Explicit On
Imports System.Math
Imports Northwoods.Go
Imports DevExpress.XtraSpreadsheet

Partial Friend Class CJctCommon

    Public ReadOnly Property AbsoluteLabelY_VR() As Single
		Get
			' A VRLabelY at or below -999990 is treated as having no offset. For example, VRLabelY
			' = 12 and CenterY = 100 give 112, while VRLabelY = -999999 gives 100.
			If VRLabelY > -999990 Then
				AbsoluteLabelY_VR = VRLabelY + Me.CenterY
			Else
				AbsoluteLabelY_VR = Me.CenterY
			End If
		End Get
	End Property
    ''' <summary>
    ''' Walks the pipe slots in order and considers only positive (upstream) pipe numbers. It
    ''' returns the first whose pipe has an empty PipeClosedBy. If none qualifies, it falls back to
    ''' slot 1 whatever its sign. The result is 0 when the junction has no pipes.
    ''' </summary>
    Public ReadOnly Property GetFirstOpenUpstreamPipeIndex(Optional ByVal ReturnSigned As Boolean = False) As Integer
        Get
            ' In EXE_Mode a failing lookup is ignored, so PipeInd keeps its previous value and the
            ' loop carries on.
            If (EXE_Mode) Then On Error Resume Next
            Dim i As Integer
            Dim PipeInd As Integer
            PipeInd = 0
            For i = 1 To mvarNumberOfPipes
                If mvarPipeNumber(i) > 0 Then
                    ' A cached index of 0 means the slot has not been resolved yet, so it is
                    ' looked up and stored for later calls.
                    If mvarPipeIndex(i) = 0 Then
                        mvarPipeIndex(i) = PipeIndexFromTag(mvarPipeNumber(i))
                    End If
                    If PipeObj(mvarPipeIndex(i)).PipeClosedBy.Length = 0 Then
                        PipeInd = mvarPipeIndex(i)
                        Exit For
                    End If
                End If
            Next i
            ' Example: pipes +5 (closed) and -8. No open upstream pipe is found, so slot 1 is
            ' used. With ReturnSigned the signed form from PipeIndexSigned(1) is returned,
            ' otherwise the cached or freshly looked-up index of pipe 5.
            If PipeInd = 0 And mvarNumberOfPipes > 0 Then
                If ReturnSigned Then
                    PipeInd = PipeIndexSigned(1)
                Else
                    PipeInd = mvarPipeIndex(1)
                    If PipeInd = 0 Then
                        PipeInd = PipeIndexFromTag(mvarPipeNumber(1))
                    End If
                End If
            End If
            GetFirstOpenUpstreamPipeIndex = PipeInd
        End Get
    End Property
    ''' <summary>
    ''' Only answers for junctions with at most two pipes; more returns 0. It returns the index of
    ''' the first positive pipe number, or 0 if there is none, looking it up fresh without using the
    ''' mvarPipeIndex cache.
    ''' </summary>
    Public ReadOnly Property GetUpstreamPipeIndex() As Integer
        Get
            If (EXE_Mode) Then On Error Resume Next
            Dim i As Integer
            Dim PipeInd As Integer
            If mvarNumberOfPipes > 2 Then
                GetUpstreamPipeIndex = 0
                Exit Property
            End If
            PipeInd = 0
            For i = 1 To mvarNumberOfPipes
                If mvarPipeNumber(i) > 0 Then
                    PipeInd = PipeIndexFromTag(mvarPipeNumber(i))
                    Exit For
                End If
            Next i
            GetUpstreamPipeIndex = PipeInd
        End Get
    End Property
    ''' <summary>
    ''' Mirror of GetUpstreamPipeIndex for the first negative pipe number. The signed number is
    ''' passed to PipeIndexFromTag unchanged.
    ''' </summary>
    Public ReadOnly Property GetDownstreamPipeIndex() As Integer
        Get
            If (EXE_Mode) Then On Error Resume Next
            Dim i As Integer
            Dim PipeInd As Integer
            If mvarNumberOfPipes > 2 Then
                GetDownstreamPipeIndex = 0
                Exit Property
            End If
            PipeInd = 0
            For i = 1 To mvarNumberOfPipes
                If mvarPipeNumber(i) < 0 Then
                    PipeInd = PipeIndexFromTag(mvarPipeNumber(i))
                    Exit For
                End If
            Next i
            GetDownstreamPipeIndex = PipeInd
        End Get
    End Property
    Public Property ImageSize() As Single
		Get
			ImageSize = mvarImageSize
		End Get
		Set(ByVal Value As Single)
			mvarImageSize = Value
            ' The junction image is refreshed on every assignment, even when the size does not
            ' change.
            UpdateJctImageSize()
		End Set
    End Property
    ''' <summary>
    ''' Returns Nothing when no internal type object exists. With Option Strict Off, callers reach
    ''' its members late-bound, as the Number setter does for event data.
    ''' </summary>
    Public ReadOnly Property SpecificJunctionType() As Object
        Get
            If Not mvarInternalType Is Nothing Then
                SpecificJunctionType = mvarInternalType
            End If
        End Get
    End Property
    Public ReadOnly Property ModifiedDescendantsExist() As Boolean
        Get
            ModifiedDescendantsExist = False
        End Get
    End Property
    Public ReadOnly Property AbsoluteLabelX() As Single
        Get
            ' Unlike AbsoluteLabelY_VR, the X and Y positions are read from the drawn label's
            ' current Left and Top, not from a stored offset.
            AbsoluteLabelX = GoJunction.RENVEVIALabel.Left
        End Get
    End Property
    Public ReadOnly Property AbsoluteLabelY() As Single
        Get
            AbsoluteLabelY = GoJunction.RENVEVIALabel.Top
        End Get
    End Property
    Public ReadOnly Property OptLinking() As Object
        Get
            If (EXE_Mode) Then On Error Resume Next
            ' LinkData is returned only when automated sizing is used somewhere and this
            ' junction's optimization level is discrete. Every other case returns 0.
            If IsAutomatedSizingUsedAny() Then
                If JctOptimizationLevel = optlevelEnum.optlevelDiscrete Then
                    OptLinking = mvarInternalType.LinkData
                Else
                    OptLinking = 0
                End If
            Else
                OptLinking = 0
            End If
        End Get
    End Property
    Public Property JctIndex() As Integer
        Get
            JctIndex = mvarJctIndex
        End Get
        Set(ByVal Value As Integer)
            If (EXE_Mode) Then On Error Resume Next
            ' The new index is forwarded to the internal type's ParentJctIndex only on a real
            ' change, so the type-specific object keeps pointing at its owner's slot.
            If Me.JctIndex <> Value Then
                mvarJctIndex = Value
                If Not mvarInternalType Is Nothing Then mvarInternalType.ParentJctIndex = mvarJctIndex
            End If
        End Set
    End Property
    Public ReadOnly Property JOrifice() As CJctOrifice
        Get
            ' This and the other J accessors return the type-specific object, or Nothing when it
            ' was never created for this junction type.
            If Not mvarOrifice Is Nothing Then JOrifice = mvarOrifice
        End Get
    End Property
    Public ReadOnly Property JPresKnown() As CJctPressureKnown
        Get
            If Not mvarPressureKnown Is Nothing Then JPresKnown = mvarPressureKnown
        End Get
    End Property
    Public ReadOnly Property JPump() As CJctPump
        Get
            If Not mvarPump Is Nothing Then JPump = mvarPump
        End Get
    End Property
    Public ReadOnly Property JTank() As CJctTank
        Get
            If Not mvarTank Is Nothing Then JTank = mvarTank
        End Get
    End Property
    Public ReadOnly Property JScreen() As CJctScreen
        Get
            If Not mvarScreen Is Nothing Then JScreen = mvarScreen
        End Get
    End Property
    Public ReadOnly Property JSpray() As CJctSpray
        Get
            If Not mvarSpray Is Nothing Then JSpray = mvarSpray
        End Get
    End Property
    Public ReadOnly Property JTeeWye() As CJctTeeWye
        Get
            If Not mvarTeeWye Is Nothing Then JTeeWye = mvarTeeWye
        End Get
    End Property
    Public Property Notes() As String
        Get
            Notes = mvarNotes
        End Get
        Set(ByVal Value As String)
            mvarNotes = Value
        End Set
    End Property
    Public Property SolutionStatus() As Integer
        Get
            SolutionStatus = mvarSolutionStatus
        End Get
        Set(ByVal Value As Integer)
            mvarSolutionStatus = Value
        End Set
    End Property
    Public Property ModelStatus() As Integer
        Get
            ModelStatus = mvarModelStatus
        End Get
        Set(ByVal Value As Integer)
            mvarModelStatus = Value
        End Set
    End Property
    Public Property SpecialCondition() As Integer
        Get
            SpecialCondition = mvarSpecialCondition
        End Get
        Set(ByVal Value As Integer)
            mvarSpecialCondition = Value
            ' Every assignment is mirrored into SpecialConditionSolver, so the two values match
            ' after any set through this property.
            SpecialConditionSolver = mvarSpecialCondition
        End Set
    End Property
    Public Property InitialTemperatureUnits() As String
        Get
            InitialTemperatureUnits = mvarInitialTemperatureUnits
        End Get
        Set(ByVal Value As String)
            mvarInitialTemperatureUnits = Value
        End Set
    End Property
    Public Property InitialTemperature() As Double
        Get
            InitialTemperature = mvarInitialTemperature
        End Get
        Set(ByVal Value As Double)
            mvarInitialTemperature = Value
        End Set
    End Property
    Public Property InitialPressureUnits() As String
        Get
            InitialPressureUnits = mvarInitialPressureUnits
        End Get
        Set(ByVal Value As String)
            mvarInitialPressureUnits = Value
        End Set
    End Property
    Public Property InitialPressure() As Double
        Get
            InitialPressure = mvarInitialPressure
        End Get
        Set(ByVal Value As Double)
            mvarInitialPressure = Value
        End Set
    End Property
    Public Property InitialPressureType() As Integer
        Get
            InitialPressureType = mvarInitialPressureType
        End Get
        Set(ByVal Value As Integer)
            mvarInitialPressureType = Value
        End Set
    End Property
    Public ReadOnly Property JctElevation(Optional ByVal Location As Integer = 1) As Single
        Get
            ' Location is not used; the inlet elevation in feet is returned for every location.
            JctElevation = mvarJctElevation
        End Get
    End Property
    Public Property ElevationUnits() As String
        Get
            ElevationUnits = mvarElevationUnits
        End Get
        Set(ByVal Value As String)
            If (EXE_Mode) Then On Error Resume Next
            ' Units are validated on the raw value but stored trimmed. Both feet elevations are
            ' recomputed from the stored elevations. Example: if Convert_To_Feet returns 3 for the
            ' units and Elevation is 10, mvarJctElevation becomes 30.
            If UnitsExist(Value) Then
                mvarElevationUnits = Trim(Value)
                mvarJctElevation = Convert_To_Feet(mvarElevationUnits) * mvarElevation
                ' With a second elevation in use, the outlet is converted from ElevationOut;
                ' otherwise the outlet copies the inlet value.
                If SecondElevationUsed <> 0 Then
                    mvarJctElevationOut = Convert_To_Feet(mvarElevationUnits) * mvarElevationOut
                Else
                    mvarJctElevationOut = mvarJctElevation
                End If
            Else
                ' Unknown units reset the units to "None" and zero both feet elevations.
                mvarElevationUnits = "None"
                mvarJctElevation = 0
                mvarJctElevationOut = 0
            End If
        End Set
    End Property
    Public Property Elevation() As Single
        Get
            Elevation = mvarElevation
        End Get
        Set(ByVal Value As Single)
            If (EXE_Mode) Then On Error Resume Next
            If mvarElevation <> Value Then
                mvarElevation = Value
                ' The feet value is only recomputed when the stored units are known. After units
                ' were reset to "None", the feet elevation stays 0 until valid units are set.
                If UnitsExist(mvarElevationUnits) Then
                    mvarJctElevation = Convert_To_Feet(mvarElevationUnits) * mvarElevation
                    If Not SecondElevationUsed Then mvarJctElevationOut = mvarJctElevation
                End If
            End If
        End Set
    End Property
    Public ReadOnly Property PipeNumber(ByVal Index As Integer) As Integer
        Get
            If (EXE_Mode) Then On Error Resume Next
            ' Types 7 and 27 accept slots 1 to 3 whatever the current pipe count; other types
            ' accept 1 to NumberOfPipes. Out-of-range slots give 0, and the stored sign is
            ' returned as is.
            If JctType = 7 Or JctType = 27 Then
                If Index <= 0 Or Index > 3 Then
                    PipeNumber = 0
                Else
                    PipeNumber = mvarPipeNumber(Index)
                End If
            Else
                If (Index <= 0) Or (Index > mvarNumberOfPipes) Then
                    PipeNumber = 0
                Else
                    PipeNumber = mvarPipeNumber(Index)
                End If
            End If
        End Get
    End Property
    Public ReadOnly Property NumberOfPipes() As Integer
        Get
            NumberOfPipes = mvarNumberOfPipes
        End Get
    End Property
    Public Property Name() As String
        Get
            Name = mvarName
        End Get
        Set(ByVal Value As String)
            If (EXE_Mode) Then On Error Resume Next
            ' Cleaning happens before the comparison, so a value that differs only in what
            ' Clean_String strips is not treated as a change. A real change flags graphics unless
            ' this is a temporary object, and refreshes the label unless loading.
            Value = Clean_String(Value)
            If mvarName <> Value Then
                If Not ThisIsATempObj Then GraphicsChange = True
                mvarName = Value
                If Not LoadFlag Then UpdateJctLabel(True)
            End If
        End Set
    End Property
    Public ReadOnly Property NumCostDBsUsed() As Integer
        Get
            NumCostDBsUsed = mvarNumCostDBsUsed
        End Get
    End Property
    Public ReadOnly Property NumCostItems() As Integer
        Get
            NumCostItems = mvarNumCostItems
        End Get
    End Property
    Public ReadOnly Property NumCostMults() As Integer
        Get
            NumCostMults = mvarNumCostMults
        End Get
    End Property
    Public Property Number() As Integer
        Get
            Number = mvarNumber
        End Get
        Set(ByVal Value As Integer)
            If (EXE_Mode) Then On Error Resume Next
            Dim stat As Integer
            Dim OldNumber As Integer ' The old junction number.
            Dim index As Integer
            Dim PipeInd As Integer
            Dim JctInd As Integer
            Dim EventInd As Integer
            ' Every update below receives the old number (mvarNumber) and the new one (Value).
            ' That is why mvarNumber is assigned only near the end; assigning it earlier would
            ' pass the new number as the old one.
            If Value <> mvarNumber Then
                ' While loading, the registry, scenario, graph, bookmark, group, raw data, heat
                ' exchanger and (OldNumber staying 0) event reference updates are skipped. The pipe
                ' tag update and the assignment itself still run.
                If Not LoadFlag Then
                    ' OldNumber is captured only here. When loading it stays 0, which switches off
                    ' the event retargeting further down.
                    OldNumber = mvarNumber
                    JctTagRegister.ChangeTag(mvarNumber, Value, ScenarioMgr.CurrentPathName, JctIndex, JctType)
                    ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).ChangeScenarioJctPipe(objtypesEnum.objtypeJct, mvarNumber, Value, mvarName, JctType)
                    ScenarioMgr.ChangeChildrenTags(1, ScenarioMgr.CurrentPathName, mvarNumber, Value, mvarName, JctType)

                    GraphItemsUpdateJctTags(mvarNumber, Value)
                    Bookmarks.ChangeBookmarkTag(mvarNumber, Value, 1)
                    WkspGroups.ChangeObjTag(objtypesEnum.objtypeJct, mvarNumber, Value)
                    ' Tags that also exist in a parent scenario are left to that scenario, so
                    ' GSCManager is only told about tags local to this one.
                    If JctTagRegister.IsTagUsedInAParentScenario(mvarNumber) Then
                        ' Do nothing, this is handled in the parent scenarios
                    Else
                        GSCManager.ChangeObjTag(1, mvarNumber, Value)
                    End If

                    ' The raw data reference is moved from the old number to the new one under the
                    ' current scenario. The returned status is not checked.
                    If Not (EmptyString(RawDataFileName)) Then
                        RawDataManager.RemoveRawDataReference(RawDataFileName, mvarNumber, ScenarioMgr.CurrentNumber)
                        stat = RawDataManager.AddRawDataReference(RawDataFileName, Value, ScenarioMgr.CurrentNumber, 1)
                    End If

                    If (JctType = 17) Then mvarInternalType.UpdateRawDataLink(mvarNumber, Value)
                    ' For a linked heat exchanger, the partner junction is found from its stored
                    ' number. The partner's link is then set to the new number so the pair stays
                    ' matched.
                    If JctType = 15 And IsHeatTransferModeled() Then
                        If JHeatExch.LinkThermalToHexNumber > 0 Then
                            JHeatExch.LinkThermalToHexIndex = JctIndexFromTag(JHeatExch.LinkThermalToHexNumber)
                            If JHeatExch.LinkThermalToHexIndex > 0 Then
                                JctObj(JHeatExch.LinkThermalToHexIndex).JHeatExch.LinkThermalToHexNumber = Value
                            End If
                        End If
                    End If
                End If
                ' Design alerts are remapped even while loading, since this call is outside the
                ' LoadFlag block.
                If NumDesignAlerts > 0 Then
                    DesignAlertMgr.ReMapAllObjectsAndSets()
                End If
                If Not ThisIsATempObj Then GraphicsChange = True

                'Change junction tag in any pipes
                For index = 1 To mvarNumberOfPipes
                    ' Pipes are looked up by absolute number. The sign tells UpdateJctTag which
                    ' end of the pipe this junction is on.
                    PipeInd = PipeIndexFromTag(System.Math.Abs(mvarPipeNumber(index)))
                    If Not PipeObj(PipeInd) Is Nothing Then
                        stat = PipeObj(PipeInd).UpdateJctTag(Sign(mvarPipeNumber(index)), Value, JctIndex, True)
                    End If
                Next index

                'Change junction tag in any junctions of type named pipe
                For JctInd = 1 To MaxJctIndex
                    With JctObj(JctInd).SpecificJunctionType
                        If .JctHasEvents Then
                            If (.AbsoluteTime >= TransientTypeEnum.TransientTypeSingleEvent) Then
                                For EventInd = 0 To 1
                                    If (EventParameterType(.EventParameter(EventInd)) >= 1) And (OldNumber > 0) Then
                                        If (.EventFirstObject(EventInd) = OldNumber) Then .EventFirstObject(EventInd) = Value
                                    End If
                                Next EventInd
                            End If
                        End If
                    End With
                Next JctInd

                If (FORMMDI.pfaAccess = pfaAccessEnum.pfaAccessUse) Then
                    ' The pulse location is retargeted only when that access mode is in use and it
                    ' points at the old number.
                    If PFAParameters.PFAPulseLocationTag = mvarNumber Then
                        PFAParameters.PFAPulseLocationTag = Value
                    End If
                End If

                ' Assigned after all references are updated. The label is then redrawn unless
                ' loading.
                mvarNumber = Value
                If Not LoadFlag Then
                    UpdateJctLabel(True)
                End If
            End If
        End Set
    End Property
	Public ReadOnly Property MaxNumPipes() As Integer
		Get
			MaxNumPipes = mvarMaxNumPipes
		End Get
	End Property
    Public ReadOnly Property JValve() As CJctValve
        Get
            If Not mvarValve Is Nothing Then JValve = mvarValve
        End Get
    End Property
    Public ReadOnly Property JBranch() As CJctBranch
        Get
            If Not mvarBranch Is Nothing Then JBranch = mvarBranch
        End Get
    End Property
    Public ReadOnly Property JControlValve() As CJctControlValve
        Get
            If Not mvarControlValve Is Nothing Then JControlValve = mvarControlValve
        End Get
    End Property
    Public ReadOnly Property JDeadEnd() As CJctDeadEnd
        Get
            If Not mvarDeadEnd Is Nothing Then JDeadEnd = mvarDeadEnd
        End Get
    End Property
    Public ReadOnly Property JVenturi() As CJctVenturi
        Get
            If Not mvarVenturi Is Nothing Then JVenturi = mvarVenturi
        End Get
    End Property
    Public ReadOnly Property JElbow() As CJctElbow
        Get
            If Not mvarElbow Is Nothing Then JElbow = mvarElbow
        End Get
    End Property
    Public ReadOnly Property JHeatExch() As CJctHeatExch
        Get
            If Not mvarHeatExch Is Nothing Then JHeatExch = mvarHeatExch
        End Get
    End Property
    Public ReadOnly Property JFlowKnown() As CJctFlowKnown
        Get
            If Not mvarFlowKnown Is Nothing Then JFlowKnown = mvarFlowKnown
        End Get
    End Property
    Public ReadOnly Property JGenComp() As CJctGenComp
        Get
            If Not mvarGenComp Is Nothing Then JGenComp = mvarGenComp
        End Get
    End Property
    Public ReadOnly Property JCheckValve() As CJctCheckValve
        Get
            If Not mvarCheckValve Is Nothing Then JCheckValve = mvarCheckValve
        End Get
    End Property
    Public ReadOnly Property JReliefValve() As CJctReliefValve
        Get
            If Not mvarReliefValve Is Nothing Then JReliefValve = mvarReliefValve
        End Get
    End Property
    Public ReadOnly Property JThreeWayValve() As CJctThreeWayValve
        Get
            If Not mvarThreeWayValve Is Nothing Then JThreeWayValve = mvarThreeWayValve
        End Get
    End Property
    Public ReadOnly Property JAreaChange() As CJctAreaChange
        Get
            If Not mvarAreaChange Is Nothing Then JAreaChange = mvarAreaChange
        End Get
    End Property
    Public ReadOnly Property JctSupportsTransientData() As Boolean
        Get
            JctSupportsTransientData = mvarInternalType.JctSupportsTransientData
        End Get
    End Property
	Public ReadOnly Property JctIconSize_DEAD() As Single
        Get
        End Get
    End Property

	''' <summary>
	''' The pipe count lives in mvarTempNumPipes. Changes are copied to the internal type's
	''' NumJctTypePipes, so code in this class that assigns mvarNumberOfPipes also keeps the
	''' type-specific object in step.
	''' </summary>
	Private Property mvarNumberOfPipes() As Integer
		Get
			mvarNumberOfPipes = mvarTempNumPipes
		End Get
		Set(ByVal Value As Integer)
            If mvarTempNumPipes <> Value Then
                mvarTempNumPipes = Value
                If Not mvarInternalType Is Nothing Then mvarInternalType.NumJctTypePipes = Value
            End If
		End Set
    End Property
    Public ReadOnly Property JctOptimizationLevel() As optlevelEnum
        Get
            If (EXE_Mode) Then On Error Resume Next
            ' The level comes from the internal type's OptimizeFlag. In EXE_Mode a missing
            ' internal type is skipped and the default value is returned.
            JctOptimizationLevel = mvarInternalType.OptimizeFlag
        End Get
    End Property
	Public ReadOnly Property KBaseCostIndex(ByVal Index As Integer) As Integer
		Get
            ' An index outside 1 to NumKBaseCosts returns the Integer default of 0.
            If Index > 0 And Index <= mvarNumKBaseCosts Then KBaseCostIndex = mvarKBaseCostIndex(Index)
		End Get
	End Property
    Public ReadOnly Property NumCostTypeAmounts() As Integer
        Get
            NumCostTypeAmounts = mvarNumCostTypeAmounts
        End Get
    End Property
    Public ReadOnly Property NumEnergyCostDBsUsed() As Integer
        Get
            NumEnergyCostDBsUsed = mvarNumEnergyCostDBsUsed
        End Get
    End Property
    Public ReadOnly Property NumKBaseCosts() As Integer
        Get
            NumKBaseCosts = mvarNumKBaseCosts
        End Get
    End Property
    Public ReadOnly Property NumMaxCostGroups() As Integer
        Get
            NumMaxCostGroups = mvarNumMaxCostGps
        End Get
    End Property
    Public Property ElevationOut() As Single
        Get
            ElevationOut = mvarElevationOut
        End Get
        Set(ByVal Value As Single)
            If (EXE_Mode) Then On Error Resume Next
            ' Only the outlet feet value is recomputed, and only when the stored units are known.
            If mvarElevationOut <> Value Then
                mvarElevationOut = Value
                If UnitsExist(mvarElevationUnits) Then
                    mvarJctElevationOut = Convert_To_Feet(mvarElevationUnits) * mvarElevationOut
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Returns True if any cost database in this junction's list is missing or not connected.
    ''' Unless CheckOnly, such databases are also removed. After each removal the For pass is
    ''' abandoned and the Do loop rescans from slot 1, because RemoveCostDB changes the count and
    ''' the slot positions. Example: list A, B, C with B disconnected. Pass one removes B and
    ''' restarts, pass two scans A and C and finds nothing, so the loop ends and True is returned.
    ''' </summary>
    Public Function RemoveDisconnectedDBs(Optional ByRef CheckOnly As Boolean = False) As Boolean
        If (EXE_Mode) Then On Error Resume Next
        Dim i As Integer
        Dim CostDBInd As Integer
        Dim Removed As Boolean
        Dim Done As Boolean
        Dim Desc As String

        Removed = False
        Done = False
        Do While Not Done
            Done = True
            For i = 1 To mvarNumCostDBsUsed
                ' "%ALL%" entries are skipped, so they are never removed by this scan.
                If mvarCostDBDesc(i) = "%ALL%" Then
                    GoTo NextDB ' "%ALL%" is never disconnected.
                End If
                Desc = mvarCostDBDesc(i)
                CostDBInd = GetDBIndex(Desc)
                ' A description with no database index counts as disconnected. In CheckOnly mode
                ' Done stays True, so the first hit ends the scan.
                If CostDBInd = 0 Then
                    If Not CheckOnly Then
                        RemoveCostDB(Desc, False)
                        Done = False
                    End If
                    Removed = True
                    GoTo NextDB
                Else
                    ' Determine connectedness.
                    If DatabaseObj(CostDBInd).IsDBFieldConnected(11) = False Then
                        If Not CheckOnly Then
                            RemoveCostDB(Desc, False)
                            Done = False
                        End If
                        Removed = True
                        GoTo NextDB
                    End If
                End If
            Next i
' Jumping here ends the current pass; the Do test then decides whether another pass is needed.
NextDB:
        Loop
        ' An emptied list gets "%ALL%" added back, leaving at least one entry. This runs in
        ' CheckOnly mode too.
        If mvarNumCostDBsUsed = 0 Then

            AddCostDB("%ALL%", False)
        End If
        ' Get rid of the disconnected energy cost databases.
        If JctType = 17 Then
            Done = False
            Do While Not Done
                Done = True
                For i = 1 To mvarNumEnergyCostDBsUsed
                    If mvarEnergyCostDBDesc(i) = "%ALL%" Then
                        GoTo NextEDB ' "%ALL%" is never disconnected.
                    End If
                    Desc = mvarEnergyCostDBDesc(i)
                    CostDBInd = GetDBIndex(Desc)
                    If CostDBInd = 0 Then
                        If Not CheckOnly Then
                            RemoveCostDB(Desc, True)
                            Done = False
                        End If
                        Removed = True
                        GoTo NextEDB
                    Else
                        ' Determine connectedness.
                        If DatabaseObj(CostDBInd).IsDBFieldConnected(15) = False Then
                            If Not CheckOnly Then
                                RemoveCostDB(Desc, True)

                                Done = False
                            End If
                            Removed = True
                            GoTo NextEDB
                        End If
                    End If
                Next i
NextEDB:
            Loop
            If mvarNumEnergyCostDBsUsed = 0 Then
                AddCostDB("%ALL%", True)
            End If
        End If
        RemoveDisconnectedDBs = Removed
    End Function
	''' <summary>
	''' Keeps a copy of the stagnation temperature and pressure outputs.
	''' LoadRecentOutputFromTempVars restores it, so saving must come before the outputs are
	''' overwritten.
	''' </summary>
	Public Sub SaveRecentOutputToTempVars()
		mvarRecentOutputTemperatureStag = OutputTemperatureStag
		mvarRecentOutputPressureStag = OutputPressureStag
	End Sub
	Public Sub LoadRecentOutputFromTempVars()
		OutputTemperatureStag = mvarRecentOutputTemperatureStag
		OutputPressureStag = mvarRecentOutputPressureStag
    End Sub
End Class
