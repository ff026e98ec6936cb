' Sets up a pipe object's default state, keeps the inside-to-outside order of its heat-transfer
' resistance layers, tracks which cost databases it uses, and builds and places its workspace
' label. New runs Class_Initialize_Renamed, which fills the defaults, creates the six resistance
' objects and registers the "%ALL%" cost database through AddCostDB. UpdateHTResistanceOrder reads
' flags on those resistance objects, so it relies on the initializer having run. AddCostDB,
' RemoveCostDB and ClearAllCostDBs share mvarCostDBDesc and mvarNumCostDBsUsed and keep the list
' at indexes 1 to the count. UpdateLabel reads the vertex arrays mvarX and mvarY together with the
' diagram link's point count, composes the label text, and then positions the label by the
' direction from the first vertex to the last.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Partial Friend Class CPipe
	
	'User Defined Attributes
	Private mGoPipe As New AFTDiagramPipe("")
	

#Region "Properties Defined in Compdata may need to change ..."


	'Physical characteristics added for SC support of Pipewin parameters.
	'Geometry properties are now found in compdata.
	Public PipeEquivLengthTableQuantities(7) As Single


	Public mvarPipeColor As Color = Color.Empty


	'Resistance Network model
	''' <summary>
	''' Both arrays are used at indexes 1 to 6, and index 0 is unused.
	''' </summary>
	Private mvarHTResistance(6) As CHTResistance
	''' <summary>
	''' UpdateHTResistanceOrder fills slots 1 to 6 with resistance indexes. Resistance 1 always
	''' lands in slot 1 and resistance 6 in slot 6.
	''' </summary>
	Private mvarHTResistanceOrder(6) As Integer 'Array lists the resistances in order from outside to inside
	
	''' <summary>
	''' Indexes 1 to 5 are set to -1 by the initializer.
	''' </summary>
	Private mvarTransientOutputSectionsUser(5) As Integer 'for simulation reporting
	
	'**************************************************
	'The following properties support the snapshot data associated with transient pipewall
	
	'***************************************************
	'Solver-only size and other data!
	
	'***************************************************
	'Model data related to continuous (discretization) sizing
	
	'Internal model variables
	
    Private mvarWallConductivityConstantData(5) As Single
    Private mvarWallConductivityIndex(5) As Integer
	
	Private mvarDataOrigin(140) As String
	Private mvarDataOriginDisplay(140) As String
#End Region

	Public Sub UpdateHTResistanceOrder()
		Dim i As Integer
		' j starts at 2 so that it equals i inside the loop: it is the slot that resistance i
		' takes when that resistance is not internal.
		Dim j As Integer = 2

		mvarHTResistanceOrder(1) = 1
		mvarHTResistanceOrder(2) = 2
		For i = 3 To 5
			j = j + 1
			' An internal resistance takes slot 2 and pushes the previous slot-2 entry out to slot
			' j. With only resistance 4 internal the order is 1,4,3,2,5,6. With 3 and 4 internal
			' it is 1,4,2,3,5,6, so the last internal resistance found ends up in slot 2.
			If mvarHTResistance(i).InternalResistanceFlag = -1 Then
				'Internal resistances go just inside the outer layers
				Dim Temp As Integer = mvarHTResistanceOrder(2)
				mvarHTResistanceOrder(2) = i
				mvarHTResistanceOrder(j) = Temp
			Else
				mvarHTResistanceOrder(j) = i
			End If
		Next i
		' j is 5 after the loop, so this puts resistance 6 into slot 6.
		j = j + 1
		mvarHTResistanceOrder(j) = 6
	End Sub

	''' <summary>
	''' Adds a description only if it is not already in the list, so duplicates are ignored. The
	''' array is resized to exactly the count, which leaves index 0 unused. When the count is 0 the
	''' search loop does not run and the entry goes into index 1.
	''' </summary>
	Public Sub AddCostDB(ByRef DBDesc As String)
		Dim FoundIndex As Integer = 0
		Dim i As Integer

		For i = 1 To mvarNumCostDBsUsed
			If mvarCostDBDesc(i) = DBDesc Then
				FoundIndex = i
				Exit For
			End If
		Next i

		' Nothing matched, so the list grows by one and the new description goes last.
		If FoundIndex = 0 Then
			mvarNumCostDBsUsed = mvarNumCostDBsUsed + 1
			ReDim Preserve mvarCostDBDesc(mvarNumCostDBsUsed)
			mvarCostDBDesc(mvarNumCostDBsUsed) = DBDesc
		End If
	End Sub

	''' <summary>
	''' Removes a matching description by moving the last entry into its slot, so the order is not
	''' kept. Removing A from A,B,C gives C,B. A description that is not in the list leaves
	''' everything unchanged.
	''' </summary>
	Public Sub RemoveCostDB(ByRef DBDesc As String)
		Dim FoundIndex As Integer = 0
		Dim i As Integer

		For i = 1 To mvarNumCostDBsUsed
			If mvarCostDBDesc(i) = DBDesc Then
				FoundIndex = i
				Exit For
			End If
		Next i

		If FoundIndex > 0 Then
			'Move the last entry into the removed slot and shrink the list
			mvarCostDBDesc(FoundIndex) = mvarCostDBDesc(mvarNumCostDBsUsed)
			mvarNumCostDBsUsed = mvarNumCostDBsUsed - 1
			' When the last entry is removed the count becomes 0, and the array is resized to (0),
			' leaving only the unused index 0.
			ReDim Preserve mvarCostDBDesc(mvarNumCostDBsUsed)
		End If
	End Sub

	''' <summary>
	''' Erase sets the array to Nothing. A later AddCostDB rebuilds it through ReDim Preserve.
	''' </summary>
	Public Sub ClearAllCostDBs()
		mvarNumCostDBsUsed = 0
		Erase mvarCostDBDesc
	End Sub

#Region "Properties Defined Here"


	''' <summary>
	''' Sets every default for a new pipe. In EXE_Mode a failing assignment is skipped and the rest
	''' still run. Otherwise the first exception stops the method, and New discards it, so later
	''' fields keep their type defaults.
	''' </summary>
	Private Sub Class_Initialize_Renamed()
        If EXE_Mode Then
            On Error Resume Next
        End If

        LoadFlag = False
        Dim i As Integer

        PipeIndex = 0 'By default, invalid
        Name = "Pipe"
        InternalInsulationExists = False
        mvarLengthUnits = "None"
        mvarElevationUnits = "None"
        mvarNumLengthSegments = 0
        mvarGeometry = 0 'No geometry by default---prevents group stuff from creating length
        VertexType = 0
        ReDim mvarXactual(2)
        ReDim mvarYactual(2)
        ReDim mvarZactual(2)
        ActualXYZUnits = "None"
        mvarIDUnits = "None"
        NonCylinderDimension1Units = "None"
        NonCylinderDimension2Units = "None"
        RoughnessDB = "None"
        'If using equiv length software, use equiv length method as class default
        If SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_English Or SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_Metric Then
            ' Equivalent-length systems force roughness type 3. All others take the loss type from
            ' ParameterData.
            RoughnessType = 3
        Else
            RoughnessType = ParameterData.LossType
        End If
        RoughnessUnits = "None"
        Material = "None"
        Size = "None"
        MaterialType = "None"
        SolverSize = "None"
        SolverMaterialType = "None"
        mvarAddLossObj = New CPipeAddLoss
        PipeLossString = ""
        NumberOfEquivLengthTypes = 0
        PipeTotalEquivLengthFeet = 0
        ReDim PipeEquivLengthTableQuantities(7)

        DesignFactor(diaChangeEnum.diaInput) = ParameterData.DesignFactorPipe
        DesignFactorLosses = ParameterData.DesignFactorPipeLosses
        DesignFactorHeatTransfer = ParameterData.DesignFactorHeatTransfer
        
        mvarNumParallelPipes = 1
        ' -1 is stored here instead of a percentage.
        mvarPartialFullPct = -1

        InitialFlowUnits = "None"
        FluidPressureUnits = "None"
        FluidTemperatureUnits = "None"
        FluidDensityUnits = "None"
        FluidViscosityUnits = "None"
        FluidBulkModulusUnits = "None"
        FluidVaporPressureUnits = "None"

        WallThicknessUnits = "None"
        ModulusElasticityUnits = "None"
        PoissonRatio = 0
        WavespeedUnits = "None"
        WavespeedSource = 1 '1 = calculated in total flow; 2 = all-liquid; 3 = user input
        B = 0
        NSections = 0
        RestraintType = 4 'default...can be event enabled
        'Initialize as empty set
        mvarViscosityData = New CViscosityModel
        PipeClosedBy = ""
        SpecialCondition = 0
        ModelStatus = 0
        WorkspaceID = 1
        ' Label positions start at -999999. UpdateLabel overwrites LabelX and LabelY only while
        ' WSLabelDefaultLocation is True, and that flag is set True further down.
        LabelX = -999999
        LabelY = -999999
        VRLabelX = -999999
        VRLabelY = -999999
        ShowNameNum = WorkspacePref.ShowNameNum
        ShowOnWorkspace = 5
        ShowInModelData = -1
        ShowInOutput = -1
        SetShowOnVRDefault()
        PipeColor = System.Drawing.Color.Empty
        PipeStyle = -1
        PipeThickness = -1
        HeatTransferModel = 0
        U = 0
        U_Units = "None"
        Internal_hc = 0
        AmbientTemperature = 0
        AmbientTemperatureUnits = "None"
        HTAreaRatio = 1
        WallTempUnits = "None"
        HeatFluxWithConvectionUnits = "None"
        mvarIsothermalTemperatureDegR = -1
        NumDesignAlerts = 0
        Notes = ""
        ScalingFactor(diaChangeEnum.diaInput) = 0 'This is the calculated value.  If entered, input value is stored in compdata.project.
        NSLResistanceData = New CRawDataSet
        WSLabelDefaultLocation = True
        mvarOptimizeFlag = 0
        PipeSizeRangeName = "None"
        mvarLinkData = 0
        ClearConstraints()
        mvarMaxNumConstParams = 0
        ZeroCostIfOptIsInitial = 0
        StaticBoundaryAngle = -1
        StaticBoundaryAngleDownstream = -1
        MomentumMixingLossUpstream = 0
        ResistanceGeometry = 0
        ' Creates resistances 1 to 6 with ResistanceType equal to their index and conductivity -1.
        ' Index 0 stays Nothing, so loops over these arrays must start at 1.
        For i = 1 To 6
            mvarHTResistance(i) = New CHTResistance
            mvarHTResistance(i).ResistanceType = i
            mvarHTResistance(i).Conductivity = -1
        Next i

        mvarPipeWallHT = New CPipeWallHT

        mvarAmbientConvectionCoef = -1
        mvarInternalConvectionCoefUser = -1

        ConductivityUnits = "None"
        ThicknessUnits = "None"
        ' All three cost descriptions start as "NA", and "%ALL%" is then the only entry in the
        ' cost database list.
        PipeCostDBDesc = "NA"
        AddLossCostDBDesc = "NA"
        FlangeCostDBDesc = "NA"
        'Start off with generic data per the default database descriptions, which are also "NA"
        AddCostDB("%ALL%")

        ' The fourth multiplier (land, per the comment) has no cost type enum value, so its type
        ' is left as 0.
        mvarNumCostMults = 4 'Material, installation, maintenance, land
        mvarCostMultUnits = ParameterData.PreferredUnits(22)
        ReDim mvarCostMultType(mvarNumCostMults)
        ReDim mvarCostMultValue(mvarNumCostMults)
        mvarCostMultType(1) = optobjCostTypeEnum.optobjCostTypeMaterial
        mvarCostMultType(2) = optobjCostTypeEnum.optobjCostTypeInstallation
        mvarCostMultType(3) = optobjCostTypeEnum.optobjCostTypeMaintenance
        mvarCostMultType(4) = 0
        ' Both branches give a neutral multiplier: 100 when the preferred units are percent and 1
        ' otherwise.
        If mvarCostMultUnits = "Percent" Then
            mvarCostMultValue(1) = 100
            mvarCostMultValue(2) = 100
            mvarCostMultValue(3) = 100
            mvarCostMultValue(4) = 100
        Else
            mvarCostMultValue(1) = 1
            mvarCostMultValue(2) = 1
            mvarCostMultValue(3) = 1
            mvarCostMultValue(4) = 1
        End If
        NumService = 2
        ServiceUnits = ParameterData.PreferredUnits(35)
        ' -9999 is stored for both the start and the end of service.
        ServiceStart = -9999.0#
        ServiceEnd = -9999.0#

        mvarNumCostTypeAmounts = 0
        mvarNumAddLossCostTypeAmounts = 0
        mvarLengthTotalFeet = 0
        mvarIDFeet = 0
        mvarSolverIDFeet = 0
        mvarArea = 0
        mvarSolverAreaSqFt = 0
        mvarDuctWidthFeet = 0
        mvarSolverDuctWidthFeet = 0
        mvarDuctHeightFeet = 0
        mvarSolverDuctHeightFeet = 0

        ContinuousDiaFt = 0
        ContinuousWidthFt = 0
        ContinuousHeightFt = 0
        DiaNumDiscreteFromCont = 0
        WidthNumDiscreteFromCont = 0
        HeightNumDiscreteFromCont = 0

        DesignFactorSolver = -1
        epsSolver = -1
        ScalingFactorSolver = -1

        NumThermalPipeSections = 10
        FluidIndex = 1
        FluidGroup = 0
        TransientOutputType = 1 'Equivalent sections output
        NumTransientOutputSections = 5

        NumTransientOutputSectionsUser = 5
        ' NumTransientOutputSectionsUser is 5 here, so this fills indexes 1 to 5 of the 5-bound
        ' array.
        For i = 1 To NumTransientOutputSectionsUser
            mvarTransientOutputSectionsUser(i) = -1
        Next i

        ReferencePressureType = ParameterData.PressureType
        ReferencePressureUnits = "None"
        ReferencePressureLocation = 1 'Defaults to upstream
        IncludeInSectioning = True

    End Sub
    ''' <summary>
    ''' Any exception from the initializer is caught and dropped, so construction always finishes,
    ''' even with some fields left at their type defaults.
    ''' </summary>
    Public Sub New()
		MyBase.New()
		Try
			Class_Initialize_Renamed()
		Catch e As Exception
			
		End Try
	End Sub

#End Region

#Region "Update GoLabel and GoPipe member with location and other data to be displayed"

	''' <summary>
	''' Sets the label's colour, font and text. When WSLabelDefaultLocation is True it also computes
	''' LabelX and LabelY as the label's upper-left corner, offset to one side of the pipe.
	''' Afterwards it sets the special-condition symbol text and redraws. UpdateLocation is not read
	''' in this body.
	''' </summary>
	Public Sub UpdateLabel(Optional ByRef UpdateLocation As Boolean = True)
		'This should update the position of the GoLabel text
		Dim Angle, Angle1, Angle2, LabelAngle As Single
		Dim PipeLabelLength, DistBeyondX1X2 As Single
		Dim LabelLength, LabelHeight, DistCOGtoMidLabelLength, DelY As Single
		Dim Slope, LineY As Single
		Dim i, PipeMidpoint As Integer
		Dim LabelStr As String
		Dim CenterXpos, CenterYpos As Single
        Dim IsTextShownOnWksp As Boolean
        Dim IsSizeShown, IsScheduleShown As Boolean
        ' PipeLabel is the link's label object. The With block edits it and then assigns it back
        ' to GoPipe.AFTLabel.
        Dim PipeLabel As AFTDiagramLabel = GoPipe.AFTLabel


        With PipeLabel
            ' Padding in pixels added to the label's width and height before the offsets are
            ' computed.
            i = 4 'Desired spacing in pixels from text

            'If no points then nothing to update
            If mGoPipe.RealLink.PointsCount = 0 Then Exit Sub

            ' When object status display is on, an undefined pipe's label uses the undefined
            ' colour instead of its own colour.
            If FORMMenus.tb_View_ShowObjectStatus.Pressed And Not Defined Then
                .TextColor = WorkspacePref.UndefinedColor
            Else
                Select Case WSLabelColor
                    ' Nothing for a Color structure is the empty colour, so an unset label colour
                    ' falls back to the workspace pipe label colour.
                    Case Nothing
                        .TextColor = WorkspacePref.PipeLabelColor
                    Case Else
                        .TextColor = WSLabelColor
                End Select

            End If

            'Selecting a different workspace label font
            If WSLabelFont Is Nothing Then
                .Font = WorkspacePref.Font
            Else
                .Font = WSLabelFont
            End If

            ' In EXE_Mode, from here on, any runtime error is skipped and the method continues
            ' with the next statement.
            If EXE_Mode Then
                On Error Resume Next
            End If
            If ShowNameNum = 0 Then
                LabelStr = LabelText
            Else
                LabelStr = ""
            End If


            ' Only the first and last vertices are used, so bends do not change the length or
            ' direction. Start (0,0) and end (30,-40) give length 50, Angle1 0.6 and Angle2 0.8.
            PipeLabelLength = Math.Sqrt(((mvarX(1) - mvarX(mGoPipe.RealLink.PointsCount)) ^ 2) + ((mvarY(1) - mvarY(mGoPipe.RealLink.PointsCount)) ^ 2))
            Angle1 = (mvarX(mGoPipe.RealLink.PointsCount) - mvarX(1)) / PipeLabelLength
            Angle2 = (mvarY(1) - mvarY(mGoPipe.RealLink.PointsCount)) / PipeLabelLength
            ' A 6-pixel gap kept between the pipe line and the label.
            DistBeyondX1X2 = 6

            ' Assume the pipe label is defined at two locations, V(1) and V(GoPipelink.PointsCount),
            ' and check if most of the pipe is in a particular quadrant whose angle is known. Use that
            ' angle to attempt to avoid placing the label in line with or on top of the pipe.

            PipeMidpoint = mGoPipe.RealLink.PointsCount \ 2 + 1

            ' LabelText is rebuilt on every call as "P" plus the pipe number. Debug index and leg
            ' details are added only outside EXE_Mode.
            LabelText = "P" & CommonStrings.ToSTR(Number) & " "

            If Not GlobalMod.EXE_Mode Then
                ' Clients do not need to see information used for debugging
                If FORMMenus.TB_DEVELOPER_PRINTINDEXES.Checked Then
                    LabelText = LabelText & "(" & PipeIndex.ToString & ") "
                End If
                If FORMMenus.TB_DEVELOPER_PRINTLEGS.Checked Then
                    LabelText = LabelText & "L" & PipeInWhichLeg.ToString & " "
                End If
                If FORMMenus.TB_DEVELOPER_PRINTLEGTYPES.Checked Then
                    LabelText = LabelText & "- " & SolveMod.GetLegTypeShort(PipeInWhichLeg) & " "
                End If
            End If

            ' This branch takes end points where Angle1 and Angle2 have opposite signs, or Angle2
            ' is 0, which includes horizontal pipes. If the end points coincide, the length is 0
            ' and the Single divisions give NaN rather than raising an error. Every comparison
            ' with NaN is false, so control goes to the last Else.
            If ((Angle1 > 0 And Angle2 <= 0) Or (Angle1 < 0 And Angle2 >= 0)) Then
                ' Left side labels

                IsTextShownOnWksp = Me.IsTextShownOnWksp(1)
                ' Each line of text is added only if its display flag (1 number, 2 name, 4 size, 8
                ' schedule) is set. A vbCrLf goes in only when text is already present, so there
                ' is never a leading blank line.
                If IsTextShownOnWksp Then
                    LabelStr = LabelText
                Else
                    LabelStr = ""
                End If

                IsTextShownOnWksp = Me.IsTextShownOnWksp(2)
                If IsTextShownOnWksp Then
                    If Len(LabelStr) > 0 Then LabelStr = LabelStr & vbCrLf
                    LabelStr = LabelStr + Name
                End If


                IsSizeShown = Me.IsTextShownOnWksp(4)
                IsScheduleShown = Me.IsTextShownOnWksp(8)
                If IsSizeShown Or IsScheduleShown Then
                    If Len(LabelStr) > 0 Then LabelStr = LabelStr & vbCrLf
                    LabelStr = LabelStr & GetSizeSchedText(True, IsSizeShown, IsScheduleShown)
                End If

                LabelStr = AddLayerDisplayText(LabelStr, True, Number)
                .Text = LabelStr

                'Make sure the label is actually read
                GoPipe.AFTLabel = PipeLabel

                If WSLabelDefaultLocation Then
                    'Changed the location calculation to account for all cases
                    Angle1 = System.Math.Abs(Angle1)
                    Angle2 = System.Math.Abs(Angle2)

                    ' The padded box measures the label's width and height plus 4 pixels each.
                    LabelLength = .Width + i
                    LabelHeight = .Height + i

                    ' Calculate upper left corner of label to center the label on resulting line
                    DistCOGtoMidLabelLength = 0.5 * (Math.Sqrt((LabelHeight ^ 2) + (LabelLength ^ 2))) + DistBeyondX1X2

                    '          slope from start of pipe to end of pipe
                    Slope = (mvarY(1) - mvarY(mGoPipe.RealLink.PointsCount)) / (mvarX(1) - mvarX(mGoPipe.RealLink.PointsCount))

                    ' Angle from X-axis (from EndPos(1) to EndPos(GoPipelink.PointsCount))
                    Angle = Math.Atan(Slope)
                    '          find angle between the line going from corner to corner of the label and the horizontal
                    If LabelLength = 0 Then
                        LabelAngle = 1.57
                    Else
                        ' The angle of the label's diagonal. With a 40x30 padded box this is
                        ' atan(0.75), about 0.6435 rad. Also, 1.57 is used as roughly pi/2 when
                        ' the width is 0.
                        LabelAngle = Math.Atan(LabelHeight / LabelLength)
                    End If
                    ' Horizontal example: slope 0 plus 0.6435 gives sin 0.6. The distance is half
                    ' of the 50 diagonal plus 6, which is 31, so DelY is 18.6.
                    Angle = Angle + LabelAngle
                    '          multiply distance by the sine of the angle to find the height
                    DelY = DistCOGtoMidLabelLength * Math.Sin(Angle)


                    If mGoPipe.RealLink.PointsCount = 2 Then
                        ' Moves the centre off the chord midpoint along (Angle2, -Angle1). For the
                        ' horizontal example Angle1 is 1 and Angle2 is 0, so the centre sits 18.6
                        ' above the midpoint in Y and is not shifted in X.
                        CenterXpos = (0.5 * (mvarX(1) + mvarX(mGoPipe.RealLink.PointsCount))) + (DelY * Angle2)
                        CenterYpos = (0.5 * (mvarY(1) + mvarY(mGoPipe.RealLink.PointsCount))) - (DelY * Angle1)
                    Else
                        ' For bent pipes, PipeMidpoint is PointsCount \ 2 + 1 (vertex 2 of 3,
                        ' vertex 3 of 4). LineY is the chord's Y at that vertex's X. Comparing the
                        ' two decides which side the label goes on, so the offset points toward
                        ' the side where the vertex lies.
                        LineY = mvarY(1) - (mvarX(1) * Slope) + (mvarX(PipeMidpoint) * Slope)
                        If mvarY(PipeMidpoint) < LineY Then
                            CenterXpos = mvarX(PipeMidpoint) + (DelY * Angle2)
                            CenterYpos = mvarY(PipeMidpoint) - (DelY * Angle1)
                        Else
                            CenterXpos = mvarX(PipeMidpoint) - (DelY * Angle2)
                            CenterYpos = mvarY(PipeMidpoint) + (DelY * Angle1)
                        End If
                    End If

                    ' Calculate upper left corner of label to center
                    LabelX = CenterXpos - (LabelLength / 2)
                    ' Turns the centre into the upper-left corner. The 40x30 example subtracts 20
                    ' and 15.
                    LabelY = CenterYpos - (LabelHeight / 2)
                End If


            ElseIf ((Angle1 > 0 And Angle2 > 0) Or (Angle1 < 0 And Angle2 < 0)) Then
                ' second and fourth quadrants, Right Labels

                IsTextShownOnWksp = Me.IsTextShownOnWksp(1)
                ' Builds the same text as the first branch.
                If IsTextShownOnWksp Then
                    LabelStr = LabelText
                Else
                    LabelStr = ""
                End If

                IsTextShownOnWksp = Me.IsTextShownOnWksp(2)
                If IsTextShownOnWksp Then
                    If Len(LabelStr) > 0 Then LabelStr = LabelStr & vbCrLf
                    LabelStr = LabelStr + Name
                End If

                IsSizeShown = Me.IsTextShownOnWksp(4)
                IsScheduleShown = Me.IsTextShownOnWksp(8)
                If IsSizeShown Or IsScheduleShown Then
                    If Len(LabelStr) > 0 Then LabelStr = LabelStr & vbCrLf
                    LabelStr = LabelStr & GetSizeSchedText(True, IsSizeShown, IsScheduleShown)
                End If

                LabelStr = AddLayerDisplayText(LabelStr, True, Number)
                .Text = LabelStr

                'Make sure the label is actually read
                GoPipe.AFTLabel = PipeLabel

                If WSLabelDefaultLocation Then
                    Angle1 = System.Math.Abs(Angle1)
                    Angle2 = System.Math.Abs(Angle2)

                    LabelLength = .Width + i
                    LabelHeight = .Height + i

                    ' Calculate upper left corner of label to center the label on resulting line
                    DistCOGtoMidLabelLength = 0.5 * (Math.Sqrt((LabelHeight ^ 2) + (LabelLength ^ 2))) + DistBeyondX1X2

                    '          slope from start of pipe to end of pipe
                    Slope = (mvarY(1) - mvarY(mGoPipe.RealLink.PointsCount)) / (mvarX(1) - mvarX(mGoPipe.RealLink.PointsCount))

                    ' Angle from X-axis (from EndPos(1) to EndPos(GoPipelink.PointsCount))
                    Angle = Math.Atan(Math.Abs(Slope))
                    '          find angle between the line going from corner to corner of the label and the horizontal
                    If LabelLength = 0 Then
                        LabelAngle = 1.57
                    Else
                        LabelAngle = Math.Atan(LabelHeight / LabelLength)
                    End If
                    Angle = Angle + LabelAngle
                    '          multiply distance by the sine of the angle to find the height
                    DelY = DistCOGtoMidLabelLength * Math.Sin(Angle)


                    If mGoPipe.RealLink.PointsCount = 2 Then

                        CenterXpos = (0.5 * (mvarX(1) + mvarX(mGoPipe.RealLink.PointsCount))) - (DelY * Angle2)
                        ' Same perpendicular offset as the first branch, with the X term negated
                        ' for this direction.
                        CenterYpos = (0.5 * (mvarY(1) + mvarY(mGoPipe.RealLink.PointsCount))) - (DelY * Angle1)

                    Else
                        LineY = mvarY(1) - (mvarX(1) * Slope) + (mvarX(PipeMidpoint) * Slope)
                        ' Same side test for bent pipes as in the first branch, with the X offsets
                        ' flipped to match.
                        If mvarY(PipeMidpoint) < LineY Then
                            CenterXpos = mvarX(PipeMidpoint) - (DelY * Angle2)
                            CenterYpos = mvarY(PipeMidpoint) - (DelY * Angle1)
                        Else
                            CenterXpos = mvarX(PipeMidpoint) + (DelY * Angle2)
                            CenterYpos = mvarY(PipeMidpoint) + (DelY * Angle1)
                        End If
                    End If

                    ' Calculate upper left corner of label to center
                    LabelX = CenterXpos - (LabelLength / 2)
                    LabelY = CenterYpos - (LabelHeight / 2)
                End If


            Else
                ' elseif vertical or horizontal lines

                If mvarY(1) < mvarY(mGoPipe.RealLink.PointsCount) Then

                    IsTextShownOnWksp = Me.IsTextShownOnWksp(1)
                    If IsTextShownOnWksp Then
                        LabelStr = LabelText
                    Else
                        LabelStr = ""
                    End If

                    IsTextShownOnWksp = Me.IsTextShownOnWksp(2)
                    If IsTextShownOnWksp Then
                        If Len(LabelStr) > 0 Then LabelStr = LabelStr & vbCrLf
                        LabelStr = LabelStr + Name
                    End If

                    IsSizeShown = Me.IsTextShownOnWksp(4)
                    IsScheduleShown = Me.IsTextShownOnWksp(8)
                    If IsSizeShown Or IsScheduleShown Then
                        If Len(LabelStr) > 0 Then LabelStr = LabelStr & vbCrLf
                        LabelStr = LabelStr & GetSizeSchedText(True, IsSizeShown, IsScheduleShown)
                    End If

                    LabelStr = AddLayerDisplayText(LabelStr, True, Number)
                    .Text = LabelStr

                    'Make sure the label is actually read
                    GoPipe.AFTLabel = PipeLabel

                    If WSLabelDefaultLocation Then

                        LabelLength = .Width + i
                        LabelHeight = .Height + i

                        If mGoPipe.RealLink.PointsCount = 2 Then

                            ' A downward vertical pipe puts the label 6 pixels right of the
                            ' midpoint and one label height above it.
                            LabelX = (0.5 * (mvarX(1) + mvarX(mGoPipe.RealLink.PointsCount))) + DistBeyondX1X2
                            LabelY = (0.5 * (mvarY(1) + mvarY(mGoPipe.RealLink.PointsCount))) - LabelHeight
                        Else
                            ' For a bent pipe, the 6-pixel gap is added only when the midpoint
                            ' vertex is not left of the first vertex.
                            If mvarX(PipeMidpoint) < mvarX(1) Then
                                LabelX = mvarX(PipeMidpoint)
                                LabelY = mvarY(PipeMidpoint) - LabelHeight
                            Else
                                LabelX = mvarX(PipeMidpoint) + DistBeyondX1X2
                                LabelY = mvarY(PipeMidpoint) - LabelHeight
                            End If
                        End If

                    End If
                ElseIf mvarY(1) > mvarY(mGoPipe.RealLink.PointsCount) Then

                    IsTextShownOnWksp = Me.IsTextShownOnWksp(1)
                    If IsTextShownOnWksp Then
                        LabelStr = LabelText
                    Else
                        LabelStr = ""
                    End If

                    IsTextShownOnWksp = Me.IsTextShownOnWksp(2)
                    If IsTextShownOnWksp Then
                        If Len(LabelStr) > 0 Then LabelStr = LabelStr & vbCrLf
                        LabelStr = LabelStr + Name
                    End If

                    IsSizeShown = Me.IsTextShownOnWksp(4)
                    IsScheduleShown = Me.IsTextShownOnWksp(8)
                    If IsSizeShown Or IsScheduleShown Then
                        If Len(LabelStr) > 0 Then LabelStr = LabelStr & vbCrLf
                        LabelStr = LabelStr & GetSizeSchedText(True, IsSizeShown, IsScheduleShown)
                    End If

                    LabelStr = AddLayerDisplayText(LabelStr, True, Number)
                    .Text = LabelStr

                    'Make sure the label is actually read
                    GoPipe.AFTLabel = PipeLabel

                    ' Same placement rules as the other vertical case, except that a two-point
                    ' pipe gets no 6-pixel horizontal gap.
                    If WSLabelDefaultLocation Then
                        If mGoPipe.RealLink.PointsCount = 2 Then

                            LabelX = (0.5 * (mvarX(1) + mvarX(mGoPipe.RealLink.PointsCount)))
                            LabelY = (0.5 * (mvarY(1) + mvarY(mGoPipe.RealLink.PointsCount))) - LabelHeight
                        Else
                            If mvarX(PipeMidpoint) < mvarX(1) Then
                                LabelX = mvarX(PipeMidpoint)
                                LabelY = mvarY(PipeMidpoint) - LabelHeight
                            Else
                                LabelX = mvarX(PipeMidpoint) + DistBeyondX1X2
                                LabelY = mvarY(PipeMidpoint) - LabelHeight
                            End If
                        End If
                    End If
                End If
            End If

            ' The closed symbol appears only when closed symbols are enabled (-1) and
            ' SpecialCondition is 1. In every other case the symbol text is cleared.
            GoPipe.Label.SCLabelColor = WorkspacePref.ClosedJctColor
            If WorkspacePref.UseClosedSymbols = -1 Then
                If SpecialCondition = 1 Then
                    GoPipe.Label.SCLabelText = Trim(WorkspacePref.ClosedPipeSymbol)
                Else
                    GoPipe.Label.SCLabelText = ""
                End If
            Else
                GoPipe.Label.SCLabelText = ""
            End If

            ' GSC variable and goal markers are put in front of the symbol text only when GSC
            ' access is in use and the workspace marker is not a single space.
            If WorkspacePref.GSCVariable <> " " And IsGSCVariable = True And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
                GoPipe.AFTLabel.SCLabelText = Trim(WorkspacePref.GSCVariable) & GoPipe.AFTLabel.SCLabelText
            End If

            If WorkspacePref.GSCGoal <> " " And IsGSCGoal = True And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
                GoPipe.Label.SCLabelText = Trim(WorkspacePref.GSCGoal) & GoPipe.Label.SCLabelText
            End If

            'Clear out the special condition label for an empty pipename (A_ReadWS used to do that)
            If GoPipe.AFTLabel.Text.Trim() = "" Then
                ' A label with no visible text also shows no special-condition or GSC symbol.
                GoPipe.AFTLabel.SCLabelText = ""
            End If

            ' Runs last so that the views redraw once, after the text, position and symbol changes
            ' are all in place.
            GoPipe.InvalidateViews()
        End With ' End of AFT Label block
	End Sub

#End Region

End Class
