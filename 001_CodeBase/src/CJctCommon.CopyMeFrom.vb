Option Strict Off
Option Explicit On

Imports MatLibArrow6
Imports System.Math
Partial Friend Class CJctCommon
	
    ''' <summary>
    ''' Copies OtherJct into this junction at CopyLevel; levels 6, 8 and 9 return early, every other
    ''' level falls through the shared copy below. Level 0 copies everything, 1 skips the number, 3
    ''' also skips pipes, 4 keeps type and status, 5 and above skip position and labels.
    ''' </summary>
    Public Sub CopyMeFrom(ByRef OtherJct As CJctCommon, ByRef CopyLevel As Int32)
        'copy type (complete copy),
        'copy base (copy everything except the X and Y), or;
        'copy cost data only
        'copy demand level data only

        If EXE_Mode Then On Error Resume Next


        ' LoadFlag stays True for the whole copy and every exit path clears it, so any new Exit
        ' Sub must also set it False first.
        LoadFlag = True

        Dim I, J As Int32

        Select Case CopyLevel
            Case 6
                'copy the internal type data - basic type and fixed or random demands
                mvarInternalType.CopyJctTypeFrom(OtherJct, CopyLevel)
                LoadFlag = False
                Exit Sub
            Case 8 ' copy InternalType data - ALL DATA
                mvarInternalType.CopyJctTypeFrom(OtherJct)
                LoadFlag = False
                Exit Sub
            Case 9
                JctType = OtherJct.JctType
                ' Level 9 copies only type, number, name and cost data; position, pipes and alerts
                ' stay as they were.
                Me.Number = OtherJct.Number
                Me.Name = OtherJct.Name
                CopyCostDataFrom(OtherJct)
                LoadFlag = False
                Exit Sub
        End Select

        With OtherJct
            If CopyLevel <> 4 Then 'copy junction type
                JctType = .JctType
            End If
            JctDataAppNum = .JctDataAppNum
            JctDataVersion = .JctDataVersion
            If CopyLevel < 3 Then 'copy the number in copylevels 0 to 2
                Me.Number = .Number
            End If
            Me.Name = .Name
            If CopyLevel < 2 Then 'copy the pipe connections in copylevels 0 to 1
                Dim NumOtherPipes As Int32 'number of pipes attached to the junction
                Dim PIndex As Int32 'pipe index
                ' Level 0 passes -1 to AddPipe and level 1 passes 0, so the two levels attach
                ' pipes differently.
                If CopyLevel = 0 Then PIndex = -1 Else PIndex = 0  'detail copy produces copies of pipes to the junction
                ' Existing connections are dropped first so the copied pipes replace them rather
                ' than adding to them.
                Me.RemoveAllPipes()
                ' Type 7 keeps its pipes in three fixed slots, so exactly three entries are copied
                ' whatever NumberOfPipes says.
                If OtherJct.JctType = 7 Then
                    NumOtherPipes = 3 'special junction just copy 3 pipes
                Else
                    NumOtherPipes = .NumberOfPipes
                End If
                For J = 1 To NumOtherPipes
                    Me.AddPipe(.PipeNumber(J), PIndex, False)
                Next J
            End If
            If CopyLevel < 5 Then
                Me.CenterX = .CenterX
                Me.CenterY = .CenterY 'copy the icon location in copy levels 0 thru 4
            End If
            Me.ImageSize = .ImageSize 'icon size is same as the other junction
            Me.IconRotation = .IconRotation
            Me.IconIndex = .IconIndex 'icon can be different than that name selected
            Me.WSLabelColor = .WSLabelColor
            If CopyLevel <> 4 Then
                Me.Defined = .Defined 'defined state - copy all but cost data copylevel
            End If
            Me.Locked = .Locked 'locked state
            Me.SecondElevationUsed = .SecondElevationUsed
            Me.Elevation = .Elevation
            Me.ElevationOut = .ElevationOut
            Me.ElevationUnits = .ElevationUnits
            ' This must follow the elevation copy above: at level 4 a type with pipe values gets
            ' its second elevation cleared after it has been copied.
            If CopyLevel = 4 Then
                If Me.SpecificJunctionType.JctHasPipeValues = True Then
                    SecondElevationUsed = 0
                    ElevationOut = 0.0!
                End If
            End If
            Me.XActual = .XActual
            Me.YActual = .YActual
            Me.ZActual = .ZActual
            Me.ActualXYZUnits = .ActualXYZUnits
            Me.DesignFactor = .DesignFactor
            Me.InitialPressureType = .InitialPressureType
            Me.InitialPressure = .InitialPressure
            Me.InitialPressureUnits = .InitialPressureUnits
            Me.InitialTemperature = .InitialTemperature
            Me.InitialTemperatureUnits = .InitialTemperatureUnits
            Me.NumInitialConcentrations = .NumInitialConcentrations
            'no inital constituent concentration S() values in Arrow to copy as yet!!!!!
            Me.CustomName = .CustomName
            Me.RawDataFileName = .RawDataFileName
            If CopyLevel <> 4 Then
                Me.SpecialCondition = .SpecialCondition
            End If
            Me.ShowNameNum = .ShowNameNum
            If CopyLevel < 4 Then 'don't copy model status or RVS settings for cost or demand level copy!!!
                Me.ModelStatus = .ModelStatus
                Me.JctClosedBy = .JctClosedBy
            End If
            If CopyLevel < 5 Then
                WorkspaceID = .WorkspaceID
                LabelX = .LabelX
                LabelY = .LabelY
                CenterX = .CenterX
                CenterY = .CenterY
                VRLabelX = .VRLabelX
                VRLabelY = .VRLabelY
                ShowOnWorkspace = .ShowOnWorkspace
                ShowInModelData = .ShowInModelData
                ShowInOutput = .ShowInOutput
                ShowOnVR = .ShowOnVR
            End If
            Me.Notes = .Notes
            If CopyLevel < 5 Then
                Me.WSLabelDefaultLocation = .WSLabelDefaultLocation
                Me.WSLabelFontname = .WSLabelFontname
                Me.WSLabelFontSize = .WSLabelFontSize
                Me.WSLabelFontBold = .WSLabelFontBold
                Me.WSLabelFontItalic = .WSLabelFontItalic
                Me.WSLabelColor = .WSLabelColor
            End If
            CopyCostDataFrom(OtherJct)
            ' Alerts are cleared at every fall-through level, so at level 4 and above the junction
            ' ends with no design alerts.
            ClearAllDesignAlerts()
            If CopyLevel < 4 Then
                For I = 1 To .NumDesignAlerts 'don't copy alerts or title at Lcopylevel = 4
                    AddDesignAlert(.DesignAlertSetID(I), .DesignAlertVersion(I), .DesignAlertObjType(I))
                Next I
            End If
            If CopyLevel < 5 Then
                ImageIndex = .ImageIndex
            End If
            If CopyLevel = 4 Then 'copy the pressure drop data
                Me.CopyPressureDropData(OtherJct)
                'copy the junction design data
                If Me.Specificjunctiontype.JctHasRestrictedArea And .specificjunctiontype.JctHasRestrictedArea Then
                    Me.Specificjunctiontype.RestrictedArea = .specificjunctiontype.RestrictedArea
                    Me.Specificjunctiontype.RestrictedAreaUnits = .specificjunctiontype.RestrictedAreaUnits
                End If
                ' The optimize flag is copied only when both junctions have an optimization level
                ' of zero or more.
                If Me.JctOptimizationLevel >= 0 And .JctOptimizationLevel >= 0 Then
                    Me.Specificjunctiontype.OptimizeFlag = .specificjunctiontype.optimizeflag
                End If
                'copy optimization pipe size constraints
                If IsAutomatedSizingUsedAny() Then
                    If Me.specificjunctiontype.JctHasConstraints And .specificjunctiontype.JctHasConstraints Then
                        For I = 1 To .specificjunctiontype.NumConstraints
                            ' J is reused here as the constraint set index; a value above zero
                            ' means the name was found.
                            J = JctConstraints.GetConstraintSetIndex(.specificjunctiontype.ConstraintName(I))
                            If J > 0 Then
                                If JctConstraints.IsRelevantConstraintSet(Me.JctType, JctConstraints.ConstraintSet(J)) = True Then
                                    Me.specificjunctiontype.AddConstraint(.SpecificJunctionType.ConstraintName(I))
                                End If
                            End If
                        Next I
                    End If
                End If

            End If
        End With

        ' Every fall-through level takes the current scenario path, whatever scenario the other
        ' junction had.
        ScenarioName = ScenarioMgr.CurrentPathName 'Arrow6 scenario manager setting
        If CopyLevel = 0 Then 'Arrow 6 scenario manager setting
            ' At a full copy both labels are refreshed, the source's as well as this one's.
            UpdateJctLabel(True) 'Arrow 6 scenario manager setting
            OtherJct.UpdateJctLabel(True) 'Arrow 6 scenario manager setting
        End If 'Arrow 6 scenario manager setting

        ' The flag is cleared before the type-specific copy, so that copy runs with it False,
        ' whereas levels 6 and 8 run it while the flag is still True.
        LoadFlag = False
        'copy the type specific data on a level by level basis
        mvarInternalType.CopyJctTypeFrom(OtherJct)

        Selected = OtherJct.Selected
    End Sub

	''' <summary>
	''' Detaches every pipe and resets the pipe arrays and count to an empty state.
	''' </summary>
	Public Sub RemoveAllPipes()
        If EXE_Mode Then On Error Resume Next

        Dim I, iResult As Int32
		' Types 7 and 27 use three fixed slots where zero marks an empty slot, so only filled
		' slots are removed.
		If JctType = 7 Or JctType = 27 Then 'battery of pumps or pump station
			For I = 1 To 3 'these are 3 dimensioned
				If mvarPipeNumber(I) <> 0 Then
					iResult = RemovePipe(mvarPipeNumber(I))
				End If
			Next I
		Else 'all others there is no neat enumeration
			' The loop always removes the last entry and relies on RemovePipe lowering
			' mvarNumberOfPipes; if the count does not drop, the loop never ends.
			Do While mvarNumberOfPipes > 0
				iResult = RemovePipe(mvarPipeNumber(mvarNumberOfPipes))
			Loop 
		End If 
		'make the pipe enumeration arrays the same as new - lose all data
		ReDim mvarPipeNumber(mvarMaxNumPipes)
		' ReDim without Preserve discards all old entries, sizing both arrays to mvarMaxNumPipes.
		ReDim mvarPipeIndex(mvarMaxNumPipes)
		' Reset here as well, because the three-slot branch never changes the count.
		mvarNumberOfPipes = 0
	End Sub
End Class
