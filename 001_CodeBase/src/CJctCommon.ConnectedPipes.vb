' Keeps a junction's pipe connections in step with the diagram and manages its type-specific
' internal object. SetConnectedPipes finds pipes whose end or start lies inside the junction
' image, drops stored pipes that are no longer found (RemovePipe), passes every found pipe to
' AddPipe, and then links the diagram pipes to the junction port. ChangePipeTag renames a
' connected pipe while keeping the signed pipe list sorted, moving mvarPipeIndex and per-pipe
' values along with it. ReleaseInternalType, SetInternalToCustomJct and SetObjWithAllJctTypes swap
' the typed fields and mvarInternalType together; the release clears fields by the current
' JctType, so it must run before JctType changes. SetMaxCostGroup maintains two parallel 1-based
' arrays.
Option Strict Off
Option Explicit On

Partial Friend Class CJctCommon

	''' <summary>
	''' Pipe numbers are signed: positive when the pipe's end point lies in the junction bounds,
	''' negative when its start point does. The end point is tested first, so a pipe with both ends
	''' inside counts as positive. Returns -1 if any RemovePipe call reported True, otherwise 0.
	''' </summary>
	Public Function SetConnectedPipes(Optional ByRef FastCheck As Boolean = True) As Integer

		If EXE_Mode Then On Error Resume Next
		Dim ReferenceWidth As Single = CType(GoJunction.Image, Northwoods.Go.GoObject).Width / 2
		Dim PipeReconnected As Boolean
		Dim NewPipeList() As Integer
		Dim IndexOffset, JunctionIndex, iPipe As Integer
		Dim NumberofPipesFromDB As Integer
		Dim IsNewPipe As Boolean
		Dim PipeRecord As CPipe
		Dim WhichPipeIndex As Integer
		Dim ConnectedPipes As Integer
		Dim PipeNumbers() As Integer
		Dim PipeNumber As Integer

		Dim i As Integer
		' Types 7 and 27 always copy three slots whatever mvarNumberOfPipes holds; other types
		' copy mvarNumberOfPipes entries. Slot 0 is unused throughout.
		If JctType = 7 Or JctType = 27 Then
			ReDim PipeNumbers(3)
			For i = 1 To 3
				PipeNumbers(i) = mvarPipeNumber(i)
			Next i
			NumberofPipesFromDB = 3
		Else
			ReDim PipeNumbers(mvarNumberOfPipes)
			For i = 1 To mvarNumberOfPipes
				PipeNumbers(i) = mvarPipeNumber(i)
			Next i
			NumberofPipesFromDB = mvarNumberOfPipes
		End If

		' the fast check code below will zip through the pipes if the number of pipes to the junction equals the
		' junction limit AND only if FastCheck is True. FastCheck is False when called from SetAllConnectedPipes
		' if during piping improtation this code block breaks with two initialy disconnected pipes being reconnected
		' then remove the 'If FastCheck then' Flag and revert back to the original code

		'fast check code
		ConnectedPipes = 0
		' The shortcut applies only to two-pipe junctions and only rescans the pipes already
		' stored. Example: stored (5, -8); pipe 5 ends inside and pipe 8 starts inside, so
		' NewPipeList is (5, -8), it matches, and the full rescan is skipped.
		If mvarMaxNumPipes = 2 And FastCheck = True Then
			For i = 1 To NumberofPipesFromDB
				' Stored numbers are signed, so the absolute value is looked up; a zero index
				' means no such pipe and the entry is skipped.
				WhichPipeIndex = PipeIndexFromTag(System.Math.Abs(mvarPipeNumber(i)))
				If WhichPipeIndex > 0 Then
					PipeRecord = PipeObj(WhichPipeIndex)
					If CType(GoJunction.Image, Northwoods.Go.GoObject).Bounds.Contains(PipeRecord.PointEnd) Then
						ConnectedPipes = ConnectedPipes + 1
						ReDim Preserve NewPipeList(ConnectedPipes)
						NewPipeList(ConnectedPipes) = PipeRecord.Number
					ElseIf CType(GoJunction.Image, Northwoods.Go.GoObject).Bounds.Contains(PipeRecord.PointStart) Then
						ConnectedPipes = ConnectedPipes + 1
						ReDim Preserve NewPipeList(ConnectedPipes)
						NewPipeList(ConnectedPipes) = -1 * PipeRecord.Number
					End If
				End If
			Next
			'Is the pipelist that was found the same as what is in the database now
			If ConnectedPipes = 2 Then
				' Order and sign must both match; the same two pipes found in the other order fall
				' through to the full rescan.
				If (PipeNumbers(1) = NewPipeList(1)) And (PipeNumbers(2) = NewPipeList(2)) Then
					'  Yup it was fine, no need to run the Setconnected pipes routine
					IndexOffset = IsJctDefined(False, False)
					' PipeReconnected is still False on this path, so the result is 0.
					SetConnectedPipes = -If(PipeReconnected, 1, 0)
					GoTo LinkGoPipes
				End If
			End If
		End If
		'end fast check code

		ConnectedPipes = 0
		' Full rescan of every pipe object, so NewPipeList ends up in pipe-index order rather than
		' stored order.
		For i = 1 To MaxPipeIndex
			PipeRecord = PipeObj(i)

			If CType(GoJunction.Image, Northwoods.Go.GoObject).Bounds.Contains(PipeRecord.PointEnd) Then
				ConnectedPipes = ConnectedPipes + 1
				ReDim Preserve NewPipeList(ConnectedPipes)
				NewPipeList(ConnectedPipes) = PipeRecord.Number
			ElseIf CType(GoJunction.Image, Northwoods.Go.GoObject).Bounds.Contains(PipeRecord.PointStart) Then
				ConnectedPipes = ConnectedPipes + 1
				ReDim Preserve NewPipeList(ConnectedPipes)
				NewPipeList(ConnectedPipes) = -1 * PipeRecord.Number
			End If
		Next
		'Remove the disconnects from the junction
		For iPipe = 1 To NumberofPipesFromDB
			' A stored pipe whose sign has flipped does not match its new entry, so it is removed
			' here and added again below with the new sign. Zero entries are skipped.
			IsNewPipe = True
			For JunctionIndex = 1 To ConnectedPipes
				If PipeNumbers(iPipe) = NewPipeList(JunctionIndex) Then
					IsNewPipe = False
					Exit For
				End If
			Next
			If IsNewPipe = True And Math.Abs(PipeNumbers(iPipe)) > 0 Then
				PipeReconnected = PipeReconnected Or CBool(RemovePipe(PipeNumbers(iPipe)))
			End If
		Next

		'Add new connected pipes
		For JunctionIndex = 1 To ConnectedPipes
			' Every found pipe is passed on, including those already stored and kept above.
			IndexOffset = AddPipe(NewPipeList(JunctionIndex), -1, False)
		Next
		IndexOffset = IsJctDefined(False, False)
		SetConnectedPipes = -If(PipeReconnected, 1, 0)

' Reached from both the shortcut and the full path. Errors are ignored here even when EXE_Mode is
' False.
LinkGoPipes:
		On Error Resume Next
		For i = 1 To NumberOfPipes
			Dim PipeJunct As AFTDiagramPipe
			PipeNumber = JUNCTION.GetNthPipeIndex(JctIndex, i, True)
			PipeJunct = PipeObj(Math.Abs(PipeNumber)).GoPipe
			' Negative pipes are added as destination links and positive ones as source links,
			' each only if the port lacks it. A zero number links nothing.
			If (PipeNumber < 0) Then
				If Not Me.GoJunction.Port.ContainsLink(PipeJunct) Then
					Me.GoJunction.Port.AddDestinationLink(PipeJunct)
				End If
				PipeJunct.AFTSnapToGrid(FORMWorkspace.DiagramWS)
			ElseIf PipeNumber > 0 Then
				If Not Me.GoJunction.Port.ContainsLink(PipeJunct) Then
					Me.GoJunction.Port.AddSourceLink(PipeJunct)
				End If
				PipeJunct.AFTSnapToGrid(FORMWorkspace.DiagramWS)
			End If
		Next
	End Function
	''' <summary>
	''' For the listed types, a base area taken from the upstream (slot 1) or downstream (slot 2)
	''' pipe's reduced diameter is frozen into a fixed user diameter. It uses that pipe's ID units
	''' and sets the value to the unit factor times the reduced diameter in feet. If the units do
	''' not exist, the type and units still change but the old value stays.
	''' </summary>
	Public Sub ConvertReduceBaseArea()
		Select Case JctType
			Case 5, 6, 8, 10, 12, 13, 14, 15, 20, 21
				With mvarInternalType
					If .BaseAreaType = BaseAreaTypeEnum.baseareaUpstreamReduced Then
						Dim UpStreamPipeIndex As Integer = PipeIndexFromTag(PipeNumber(1))
						.BaseAreaType = BaseAreaTypeEnum.baseareaUserDiameter
						.BaseAreaUnits = PipeObj(UpStreamPipeIndex).IDUnits
						If UnitsExist(.BaseAreaUnits) Then
							Dim TempVar As Single = Convert_From_Feet(CStr(.BaseAreaUnits))
							.BaseAreaValue = TempVar * PipeObj(UpStreamPipeIndex).IDFeet(diaChangeEnum.diaInputReduced)
						End If
					ElseIf .BaseAreaType = BaseAreaTypeEnum.baseareaDownstreamReduced Then
						Dim DownStreamPipeIndex As Integer = PipeIndexFromTag(PipeNumber(2))
						.BaseAreaType = BaseAreaTypeEnum.baseareaUserDiameter
						.BaseAreaUnits = PipeObj(DownStreamPipeIndex).IDUnits
						If UnitsExist(.BaseAreaUnits) Then
							Dim TempVar As Single = Convert_From_Feet(CStr(.BaseAreaUnits))
							.BaseAreaValue = TempVar * PipeObj(DownStreamPipeIndex).IDFeet(diaChangeEnum.diaInputReduced)
						End If
					End If
				End With
		End Select

	End Sub
	''' <summary>
	''' Clears the shared reference and only the typed field that matches JctType, then resets
	''' JctType to 0. Other typed fields, such as those filled by SetObjWithAllJctTypes, are left
	''' set. Types not listed clear only mvarInternalType.
	''' </summary>
	Private Sub ReleaseInternalType()
		If EXE_Mode Then On Error Resume Next
		' Problem in Conn3 file... Couple checks valves hooked up to one side of WYE
		mvarInternalType = Nothing

		Select Case JctType
			Case 5
				mvarAreaChange = Nothing
			Case 1
				mvarBranch = Nothing
			Case 10
				mvarCheckValve = Nothing
			Case 9
				mvarControlValve = Nothing
			Case 11
				mvarDeadEnd = Nothing
			Case 6
				mvarElbow = Nothing
			Case 3
				mvarFlowKnown = Nothing
			Case 20
				mvarGenComp = Nothing
			Case 15
				mvarHeatExch = Nothing
			Case 12
				mvarOrifice = Nothing
			Case 4
				mvarPressureKnown = Nothing
			Case 17
				mvarPump = Nothing
			Case 21
				mvarReliefValve = Nothing
			Case 14
				mvarScreen = Nothing
			Case 26
				mvarSeparator = Nothing
			Case 16
				mvarSpray = Nothing
			Case 2
				mvarTank = Nothing
			Case 7
				mvarTeeWye = Nothing
			Case 27
				mvarThreeWayValve = Nothing
			Case 8
				mvarValve = Nothing
			Case 13
				mvarVenturi = Nothing
		End Select

		JctType = 0
	End Sub

	''' <summary>
	''' Returns -1 when OldPipeTag was connected and has been replaced, or when NewPipeTag is
	''' already connected. Returns 0 when neither is connected. The original sign is kept.
	''' </summary>
	Public Function ChangePipeTag(ByRef OldPipeTag As Integer, ByRef NewPipeTag As Integer) As Integer
		Dim PipeSign As Integer
		Dim TempPipeNumber As Integer
		Dim TempPipeIndex As Integer
		Dim PipeNumberIndex As Integer
		PipeNumberIndex = PipeConnectedAt(OldPipeTag)
		If PipeNumberIndex = 0 Then
			PipeNumberIndex = PipeConnectedAt(NewPipeTag)
			If PipeNumberIndex = 0 Then
				ChangePipeTag = 0
			Else
				ChangePipeTag = -1
			End If
		Else
			PipeSign = Math.Sign(mvarPipeNumber(PipeNumberIndex))
			If JctType = 7 Or JctType = 27 Then
				mvarPipeNumber(PipeNumberIndex) = PipeSign * NewPipeTag
			ElseIf mvarMaxNumPipes = 2 And mvarNumberOfPipes = 2 Then
				mvarPipeNumber(PipeNumberIndex) = PipeSign * NewPipeTag
			ElseIf mvarNumberOfPipes = 1 Then
				mvarPipeNumber(PipeNumberIndex) = PipeSign * NewPipeTag
			Else
				' Junctions with more pipes keep entries sorted by absolute value. Example: (2,
				' -5, 9) renamed 2 to 7 gives (7, -5, 9). The forward pass swaps to (-5, 7, 9) and
				' stops at 9. The backward pass stops because 7 > 5.
				mvarPipeNumber(PipeNumberIndex) = PipeSign * NewPipeTag
				'We need to make sure the array is in the right order now.
				TempPipeNumber = PipeNumberIndex
				' If no entry stops the forward pass, TempPipeNumber ends at the last index, so
				' the backward pass starts from wherever the entry moved.
				For TempPipeIndex = PipeNumberIndex To mvarNumberOfPipes - 1
					If Math.Abs(mvarPipeNumber(TempPipeIndex)) < Math.Abs(mvarPipeNumber(TempPipeIndex + 1)) Then
						TempPipeNumber = TempPipeIndex
						Exit For
					Else
						SwapIntegers(mvarPipeNumber(TempPipeIndex), mvarPipeNumber(TempPipeIndex + 1))
						SwapIntegers(mvarPipeIndex(TempPipeIndex), mvarPipeIndex(TempPipeIndex + 1))
						' Per-pipe values are shifted on every swap so they stay aligned with
						' mvarPipeNumber and mvarPipeIndex.
						If mvarInternalType.JctHasPipeValues Then
							mvarInternalType.ShiftPipeValues(TempPipeIndex + 1, TempPipeIndex)
						End If

						TempPipeNumber = TempPipeIndex + 1
					End If
				Next
				PipeNumberIndex = TempPipeNumber
				For TempPipeIndex = PipeNumberIndex To 2 Step -1
					If Math.Abs(mvarPipeNumber(TempPipeIndex)) > Math.Abs(mvarPipeNumber(TempPipeIndex - 1)) Then

						TempPipeNumber = TempPipeIndex
						Exit For
					Else
						SwapIntegers(mvarPipeNumber(TempPipeIndex), mvarPipeNumber(TempPipeIndex - 1))
						SwapIntegers(mvarPipeIndex(TempPipeIndex), mvarPipeIndex(TempPipeIndex - 1))
						If mvarInternalType.JctHasPipeValues Then
							mvarInternalType.ShiftPipeValues(TempPipeIndex - 1, TempPipeIndex)
						End If

						TempPipeNumber = TempPipeIndex - 1
					End If
				Next
			End If
			ChangePipeTag = -1
		End If
	End Function
	' this is being written to replace the many case statements used when JctObj's were cloned with
	' other custom junction
	Public Function SetInternalToCustomJct(ByRef CustomJct As CCustomJct) As Integer
		If EXE_Mode Then On Error Resume Next
		' Optimization data is copied only between matching types, and only before
		' ReleaseInternalType clears mvarInternalType.
		If CInt(JctOptimizationLevel) > -1 And CustomJct.JctType = JctType Then
			CustomJct.InternalJctObj.CopyOptimizationData(mvarInternalType)
		End If
		ReleaseInternalType()

		JctType = CustomJct.JctType

		' A type not listed leaves mvarInternalType as Nothing after the release. No return value
		' is assigned, so the function returns 0.
		Select Case JctType

			Case 5
				mvarAreaChange = CustomJct.InternalJctObj
				mvarInternalType = mvarAreaChange
			Case 1
				mvarBranch = CustomJct.InternalJctObj
				mvarInternalType = mvarBranch
			Case 10
				mvarCheckValve = CustomJct.InternalJctObj
				mvarInternalType = mvarCheckValve
			Case 9
				mvarControlValve = CustomJct.InternalJctObj
				mvarInternalType = mvarControlValve
			Case 11
				mvarDeadEnd = CustomJct.InternalJctObj
				mvarInternalType = mvarDeadEnd
			Case 6
				mvarElbow = CustomJct.InternalJctObj
				mvarInternalType = mvarElbow
			Case 3
				mvarFlowKnown = CustomJct.InternalJctObj
				mvarInternalType = mvarFlowKnown


			Case 20
				mvarGenComp = CustomJct.InternalJctObj
				mvarInternalType = mvarGenComp
			Case 15
				mvarHeatExch = CustomJct.InternalJctObj
				mvarInternalType = mvarHeatExch
			Case 12
				mvarOrifice = CustomJct.InternalJctObj
				mvarInternalType = mvarOrifice
			Case 4
				mvarPressureKnown = CustomJct.InternalJctObj
				mvarInternalType = mvarPressureKnown
			Case 17
				mvarPump = CustomJct.InternalJctObj
				mvarInternalType = mvarPump
			Case 21
				mvarReliefValve = CustomJct.InternalJctObj
				mvarInternalType = mvarReliefValve
			Case 14
				mvarScreen = CustomJct.InternalJctObj
				mvarInternalType = mvarScreen
			Case 26
				mvarSeparator = CustomJct.InternalJctObj
				mvarInternalType = mvarSeparator
			Case 16
				mvarSpray = CustomJct.InternalJctObj
				mvarInternalType = mvarSpray
			Case 2
				mvarTank = CustomJct.InternalJctObj
				mvarInternalType = mvarTank
			Case 7
				mvarTeeWye = CustomJct.InternalJctObj
				mvarInternalType = mvarTeeWye
			Case 27
				mvarThreeWayValve = CustomJct.InternalJctObj
				mvarInternalType = mvarThreeWayValve
			Case 8
				mvarValve = CustomJct.InternalJctObj
				mvarInternalType = mvarValve
			Case 13
				mvarVenturi = CustomJct.InternalJctObj
				mvarInternalType = mvarVenturi
		End Select
	End Function
	Public Sub SetLoadFlagForObj(ByRef LoadFlagValue As Integer)
		' Any nonzero value sets the flag to True.
		LoadFlag = CBool(LoadFlagValue)
	End Sub
	''' <summary>
	''' An empty GroupName removes the first entry of that type by shifting later entries down.
	''' Example: types (A, B, C) with B removed become (A, C) and the count drops to 2. A non-empty
	''' name renames the existing entry or appends a new one. An empty name for an absent type does
	''' nothing.
	''' </summary>
	Public Sub SetMaxCostGroup(ByRef MaxCostGrpType As optobjCostTypeEnum, ByRef GroupName As String)
		Dim Index As Integer
		Dim I As Integer
		For I = 1 To mvarNumMaxCostGps
			If mvarMaxCostGroupType(I) = MaxCostGrpType Then
				Index = I
				Exit For
			End If
		Next I
		If Index > 0 And EmptyString(GroupName) Then
			For I = Index To mvarNumMaxCostGps - 1
				mvarMaxCostGroupType(I) = mvarMaxCostGroupType(I + 1)
				mvarMaxCostGroupName(I) = mvarMaxCostGroupName(I + 1)
			Next I
			mvarNumMaxCostGps = mvarNumMaxCostGps - 1
			ReDim Preserve mvarMaxCostGroupType(mvarNumMaxCostGps)
			ReDim Preserve mvarMaxCostGroupName(mvarNumMaxCostGps)
		ElseIf Not EmptyString(GroupName) Then
			If Index > 0 Then
				mvarMaxCostGroupName(Index) = GroupName
			Else
				mvarNumMaxCostGps = mvarNumMaxCostGps + 1
				ReDim Preserve mvarMaxCostGroupType(mvarNumMaxCostGps)
				ReDim Preserve mvarMaxCostGroupName(mvarNumMaxCostGps)
				mvarMaxCostGroupType(mvarNumMaxCostGps) = MaxCostGrpType
				mvarMaxCostGroupName(mvarNumMaxCostGps) = GroupName
			End If
		End If
	End Sub
	Public Sub TransferNonCustomInfo(ByRef CustJct As CCustomJct)
		If EXE_Mode Then On Error Resume Next
		' Delegates to whichever internal object is current. It fails if none has been set.
		mvarInternalType.TransferNonCustomJctType(CustJct)
	End Sub
	''' <summary>
	''' After the release, JctType is 0 and mvarInternalType is Nothing. This sub creates a new
	''' object for every typed field but selects none of them as current.
	''' </summary>
	Public Sub SetObjWithAllJctTypes()
		If EXE_Mode Then On Error Resume Next
		ReleaseInternalType()

		mvarAreaChange = New CJctAreaChange
		mvarBranch = New CJctBranch
		mvarCheckValve = New CJctCheckValve
		mvarControlValve = New CJctControlValve
		mvarDeadEnd = New CJctDeadEnd
		mvarElbow = New CJctElbow
		mvarFlowKnown = New CJctFlowKnown


		mvarGenComp = New CJctGenComp
		mvarHeatExch = New CJctHeatExch
		mvarOrifice = New CJctOrifice
		mvarPressureKnown = New CJctPressureKnown
		mvarPump = New CJctPump
		mvarReliefValve = New CJctReliefValve
		mvarScreen = New CJctScreen
		mvarSeparator = New CJctSeparator
		mvarSpray = New CJctSpray
		mvarTank = New CJctTank
		mvarTeeWye = New CJctTeeWye

		mvarValve = New CJctValve

		mvarVenturi = New CJctVenturi
		mvarThreeWayValve = New CJctThreeWayValve


	End Sub
End Class
