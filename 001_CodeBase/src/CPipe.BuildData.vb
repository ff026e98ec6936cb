' Computes length, elevation and design-alert values for one pipe, and turns the pipe into a
' single comma-delimited text record. LengthCumulative and IntermedElevFt both walk the
' per-segment arrays (feet lengths and segment-end elevations) from segment 1 upward, so those
' arrays must agree with mvarNumLengthSegments. DesignAlertExists_FathomArrow takes the
' design-alert set IDs stored on the pipe and looks them up in the shared COMPDATA design-alert
' manager, then converts the first matching alert to a fixed unit for its graph quantity.
' BuildData reads the pipe's fields, the shared COMPDATA settings and the diagram link's point
' count, and joins them in a fixed order, writing a count ahead of each variable-length list.
Partial Class CPipe

    ''' <summary>
    ''' Sums segment lengths 1 through Index in feet. With segments of 100, 200 and 50 ft, Index 2
    ''' gives 300. Any Index at or beyond the segment count returns LengthTotalFeet directly instead
    ''' of summing, and an Index of 0 or below skips the loop and returns 0.
    ''' </summary>
    Public Function LengthCumulative(ByVal Index As Integer) As Single
        'DESCRIPTION:   This function returns the cumulative length of the pipe Index segments in feet
        '               If Index>number of lengthsegments, pipe total length is returned
        '               NB if Index is an internal junction, then LengthCumulative is at entrance to the junction
        '               (no account is taken of junction box length

        If GlobalMod.EXE_Mode Then
            ' In EXE mode a runtime error is skipped and execution carries on with the next
            ' statement, so the result may reflect only the steps that succeeded.
            On Error Resume Next
        End If

        Dim i As Integer
        Dim LengthTotal As Single
        LengthTotal = 0.0#
        If Index >= mvarNumLengthSegments Then
            Index = mvarNumLengthSegments
            LengthTotal = LengthTotalFeet
        Else
            For i = 1 To Index
                LengthTotal = LengthTotal + mvarLengthSegmentLengthFeet(i)
            Next
        End If
        LengthCumulative = LengthTotal
    End Function
    ''' <summary>
    ''' Reports whether any design alert attached to the pipe applies to the requested graph
    ''' quantity and the requested max or min side, and returns its value converted to psia, lbm/s,
    ''' deg. R, cfs or ft/s.
    ''' </summary>
    Public Function DesignAlertExists_FathomArrow(ByRef GraphParam As GlobalMod.GraphProfileEnum, ByRef MaxMin As GlobalMod.MaxMinEnum, ByRef DesignAlertValue As Single, Optional ByRef DesignAlertName As String = "") As Boolean
        Dim DAIndex As Integer
        Dim DesignAlertExists As Boolean
        Dim i As Integer
        Dim j As Integer

        'Returns True/False
        'Inputs:
        '       GraphParam - mvarGraphProfileType from COMPDATA object
        '       MaxMin - mvarShowMaxMinOnGraphProfile from COMPDATA object
        'Outputs:
        '       DesignAlertValue - Design Alert value with correct units-- only set in variables that need it
        '       DesignAlertName - Design Alert set name (only returned if requested)

        DesignAlertValue = 0.0#
        DesignAlertExists = False
        ' Sets are scanned in the order stored on the pipe, and the first parameter that matches
        ' both MaxMin and the quantity behind GraphParam wins. When nothing matches,
        ' DesignAlertValue stays 0, and an unlisted GraphParam never matches.
        For i = 1 To NumDesignAlerts
            DAIndex = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(mvarDesignAlertSetID(i))
            ' The name is overwritten for every set visited, so after a miss it holds the last
            ' scanned set's name, and it is left as passed in when NumDesignAlerts is 0.
            DesignAlertName = COMPDATA.DesignAlertMgr.DesignAlertSet(DAIndex).DASetName
            For j = 1 To COMPDATA.DesignAlertMgr.DesignAlertSet(DAIndex).NumDesignAlertParams
                With COMPDATA.DesignAlertMgr.DesignAlertSet(DAIndex).DesignAlertParam(j)
                    If .MinMax = MaxMin Then
                        Select Case GraphParam
                            Case GlobalMod.GraphProfileEnum.GraphProfilePressureStagnation
                                If .Parameter = GlobalMod.ColumnEnum.Pipe_Pressure_Stag Then
                                    DesignAlertExists = True
                                    ' The value comes back in psia whatever units the alert was
                                    ' entered in. The other cases likewise give lbm/s, deg. R, cfs
                                    ' and ft/s.
                                    DesignAlertValue = UNITS.ConvertPressure(.Value, .Units, "psia", -1.0#)
                                    ' This Exit For leaves only the parameter loop; the check at
                                    ' the end of the set loop is what stops the scan over sets.
                                    Exit For
                                End If
                            Case GlobalMod.GraphProfileEnum.GraphProfilePressureStatic
                                If .Parameter = GlobalMod.ColumnEnum.Pipe_Pressure_Static Then
                                    DesignAlertExists = True
                                    DesignAlertValue = UNITS.ConvertPressure(.Value, .Units, "psia", -1.0#)
                                    Exit For
                                End If
                            Case GlobalMod.GraphProfileEnum.GraphProfileMassFlowrate
                                If .Parameter = GlobalMod.ColumnEnum.Pipe_MassFlow Then
                                    DesignAlertExists = True
                                    DesignAlertValue = .Value * UNITS.Convert_To_lbm_s(.Units)
                                    Exit For
                                End If
                            Case GlobalMod.GraphProfileEnum.GraphProfileTemperatureStatic
                                If .Parameter = GlobalMod.ColumnEnum.Pipe_Temperature_Static Then
                                    DesignAlertExists = True
                                    DesignAlertValue = UNITS.ConvertTemperature(.Value, .Units, "deg. R")
                                    Exit For
                                End If
                            Case GlobalMod.GraphProfileEnum.GraphProfileVolumetricFlowrate
                                If .Parameter = GlobalMod.ColumnEnum.Pipe_Volumetric_flow Then
                                    DesignAlertExists = True
                                    DesignAlertValue = .Value * UNITS.Convert_To_CFS(.Units)
                                    Exit For
                                End If
                            Case GlobalMod.GraphProfileEnum.GraphProfileVelocity
                                If .Parameter = GlobalMod.ColumnEnum.Pipe_OutletVelocity Then
                                    DesignAlertExists = True
                                    DesignAlertValue = .Value * UNITS.Convert_to_FPS(.Units)
                                    Exit For
                                End If
                        End Select
                    End If
                End With
            Next
            If DesignAlertExists Then Exit For
        Next
        DesignAlertExists_FathomArrow = DesignAlertExists
    End Function
    Private Function ImpedanceUserUnits() As String
        Dim Units As String

        ' The label is the preferred total-pressure unit, a slash, then the preferred velocity
        ' unit, which mirrors the two unit factors applied in ImpedanceUserValue.
        Units = COMPDATA.ParameterData.PreferredUnits(GlobalMod.ColumnEnum.Pipe_Pressure_Total) & "/" & COMPDATA.ParameterData.PreferredUnits(GlobalMod.ColumnEnum.Pipe_Velocity)
        ImpedanceUserUnits = Units
    End Function
    Private Function ImpedanceUserValue() As Single
        Dim val As Single
        Dim Multiplier As Single
        Dim Divisor As Single

        val = 0.0#
        ' A zero or negative B returns 0 without calling the unit converters.
        If B <= 0.0# Then
            Exit Function
        End If
        'Ensure the value is converted to correct impedance units
        Multiplier = UNITS.ConvertPressure(1.0#, "", COMPDATA.ParameterData.PreferredUnits(GlobalMod.ColumnEnum.Pipe_Pressure_Total), -1.0#)
        Divisor = 1.0# / UNITS.Convert_to_FPS(COMPDATA.ParameterData.PreferredUnits(GlobalMod.ColumnEnum.Pipe_Velocity))
        ' Dividing by Divisor, which is the reciprocal of the velocity factor, is the same as
        ' multiplying by that factor. For example, B = 10, Multiplier = 2 and a velocity factor of
        ' 4 give Divisor = 0.25 and a value of 80.
        val = B * Multiplier / Divisor
        ImpedanceUserValue = val

    End Function
    ''' <summary>
    ''' Returns the elevation at a distance along the pipe. Locations at or before 0 return the
    ''' start elevation and locations at or past LengthTotalFeet return the end elevation; otherwise
    ''' the segment containing the location is found and its end elevations are passed to
    ''' Interpolate_Y.
    ''' </summary>
    Public Function IntermedElevFt(ByRef LocationFt As Single) As Single
        Dim ElevUp As Single
        Dim ElevDown As Single
        Dim KeepTotal As Single
        Dim KeepLast As Single
        Dim Elevation As Single
        Dim i As Integer
        '** if location is 0, set elevation to beginning pipe
        'elevation
        If LocationFt <= 0.0# Then
            IntermedElevFt = PipeElevationFeet(1)
            Exit Function
        ElseIf LocationFt >= LengthTotalFeet Then
            '** if location is pipe total length, set elevation
            'to ending elevation
            IntermedElevFt = PipeElevationFeet(2)
            Exit Function
        End If

        'Set KeepTotal to 0.0
        KeepTotal = 0.0#
        KeepLast = 0.0#
        ' KeepLast and KeepTotal bracket the current segment. For segments of 100 and 200 ft with
        ' end elevations 20 and 50, a location of 150 fails the first test (150 < 100), sets
        ' KeepLast to 100, then matches segment 2 with the bracket 100..300 and elevations 20..50.
        For i = 1 To mvarNumLengthSegments
            'Add segment length to KeepTotal
            KeepTotal = KeepTotal + mvarLengthSegmentLengthFeet(i)
            'Is location<KeepTotal?
            If LocationFt < KeepTotal Then
                'LocationFt is in the current segment
                'Setup ElevUp/Down for interpolation
                If i = 1 Then
                    ' Segment 1 has no earlier segment end, so its upstream elevation is the
                    ' pipe's starting elevation.
                    ElevUp = PipeElevationFeet(1)
                Else
                    ElevUp = mvarLengthSegmentEndElevFeet(i - 1)
                End If

                ElevDown = mvarLengthSegmentEndElevFeet(i)
                'Use interpolation routine to set IntermedElevFt
                Elevation = Interpolate_Y(LocationFt, KeepLast, KeepTotal, ElevUp, ElevDown)
                'Exit the FOR-NEXT Loop
                Exit For
            Else
                'Set KeepLast to KeepTotal
                KeepLast = KeepTotal
            End If
        Next
        ' If the segment lengths add up to no more than LocationFt, no segment matches, Elevation
        ' is never assigned, and 0 is returned.
        IntermedElevFt = Elevation

    End Function
    Public Function SpecialSymbolsExist() As Boolean
        'FUNCTION:      SpecialSymbolsExist()
        'Returns True if pipe special symbols (restraint, GSCGoal, 
        'or GSCVariable exist In pipe.

        Dim Exists As Boolean
        Exists = False
        ' Only a pipe with a positive PipeIndex can report symbols. Any positive SpecialCondition
        ' counts on its own, but the GSC goal and variable flags count only when gscAccess is
        ' gscAccessUse.
        If PipeIndex > 0 Then
            If SpecialCondition > 0 Then Exists = True
            If IsGSCGoal And FORMMDI.gscAccess = GlobalMod.gscAccessEnum.gscAccessUse Then Exists = True
            If IsGSCVariable And FORMMDI.gscAccess = GlobalMod.gscAccessEnum.gscAccessUse Then Exists = True
        End If
        SpecialSymbolsExist = Exists

    End Function
    ''' <summary>
    ''' The record's meaning depends entirely on field position. Inserting, removing or reordering a
    ''' write changes the layout of every record produced, and several fields appear only under
    ''' conditions (vertex type, fluid type, in-use lists), so the record length varies from pipe to
    ''' pipe.
    ''' </summary>
    Public Function BuildData() As String
        'DESCRIPTION:   Extends CSerial BuildData() method by returning comma delimited data string
        '               for this instance of the CPipe class

        If GlobalMod.EXE_Mode Then
            ' In EXE mode a failing field is skipped and the rest are still appended, so an error
            ' shortens the record instead of stopping it.
            On Error Resume Next
        End If

        Dim Length As Integer, i As Integer
        Dim tempstring As String

        'Build the data
        tempstring = CDecimalWrite(ToSTR(mvarNumber))
        tempstring = tempstring & "," & Trim(mvarName)
        tempstring = tempstring & "," & Trim(mvarLengthUnits)
        tempstring = tempstring & "," & Trim(mvarElevationUnits)
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(mvarBeginElevation))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(mvarNumLengthSegments))
        ' Each segment adds a length and an end-elevation pair. These come from the arrays without
        ' the Feet suffix, not from the feet values used by LengthCumulative.
        For i = 1 To mvarNumLengthSegments
            tempstring = tempstring & "," & CDecimalWrite(ToSTR(mvarLengthSegmentLength(i)))
            tempstring = tempstring & "," & CDecimalWrite(ToSTR(mvarLengthSegmentEndElev(i)))
        Next i
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(VertexType))
        'enter vertex info
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(CType(mGoPipe.RealLink, Northwoods.Go.GoStroke).PointsCount))
        For i = 1 To CType(mGoPipe.RealLink, Northwoods.Go.GoStroke).PointsCount
            tempstring = tempstring & "," & CDecimalWrite(Me(i).ToString)
            tempstring = tempstring & "," & CDecimalWrite(Me.mvarY(i).ToString)
            tempstring = tempstring & "," & CDecimalWrite(Me.mvarZ(i).ToString)
            ' VertexType 1 adds actual coordinates, so each vertex takes six numbers instead of
            ' three. Four points then produce 24 values after the count.
            If VertexType = 1 Then
                tempstring = tempstring & "," & CDecimalWrite(mvarXactual(i).ToString)
                tempstring = tempstring & "," & CDecimalWrite(mvarYactual(i).ToString)
                tempstring = tempstring & "," & CDecimalWrite(mvarZactual(i).ToString)
            End If
        Next
        tempstring = tempstring & "," & Trim(ActualXYZUnits)
        tempstring = tempstring & "," & CBooleanWrite(Defined)
        tempstring = tempstring & "," & CBooleanWrite(Locked)
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(UpstreamJctLabel))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(DownstreamJctLabel))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(mvarID))
        tempstring = tempstring & "," & Trim(mvarIDUnits)
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(NonCylinderDimension1))
        tempstring = tempstring & "," & Trim(NonCylinderDimension1Units)
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(NonCylinderDimension2))
        tempstring = tempstring & "," & Trim(NonCylinderDimension2Units)
        tempstring = tempstring & "," & Trim(mvarRoughnessDB)
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(mvarRoughnessType))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(mvarRoughness))
        tempstring = tempstring & "," & Trim(mvarRoughnessUnits)
        tempstring = tempstring & "," & mvarViscosityData.BuildData()
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(Geometry))
        tempstring = tempstring & "," & Trim(Material)
        tempstring = tempstring & "," & Trim(Size)
        tempstring = tempstring & "," & Trim(MaterialType)
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(mvarLosses))
        ' The add-loss version prefix is joined directly to the loss text, or to "None" when the
        ' text is empty, with no comma between them.
        If EmptyString(PipeLossString) Then
            tempstring = tempstring & "," & COMPDATA.AddLossMgr.addLossVer & "None"
        Else
            tempstring = tempstring & "," & COMPDATA.AddLossMgr.addLossVer & PipeLossString
        End If
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(DesignFactor(GlobalMod.diaChangeEnum.diaInput)))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(DesignFactorLosses))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(InitialFlowType))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(InitialFlow))
        tempstring = tempstring & "," & Trim(InitialFlowUnits)
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(FluidType))
        ' "None" stands in for an empty fluid name, so the field is never blank.
        tempstring = tempstring & "," & _
            IIf(Len(Trim(FluidName)) > 0, RemoveFluidComma(Trim(FluidName)), "None")
        Select Case FluidType
            ' Fluid pressure and its units are written only for fluid types 2, 3 and 4, so these
            ' two fields are absent for every other type.
            Case 2, 3, 4 '** isThermalPipe()?
                tempstring = tempstring & "," & CDecimalWrite(ToSTR(FluidPressure))
                tempstring = tempstring & "," & _
                    IIf(Len(Trim(FluidPressureUnits)) > 0, Trim(FluidPressureUnits), "None")
            Case Else
                'Do nothing
        End Select
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(FluidTemperature))
        tempstring = tempstring & "," & _
            IIf(Len(Trim(FluidTemperatureUnits)) > 0, Trim(FluidTemperatureUnits), "None")
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(FluidDensity))
        tempstring = tempstring & "," & Trim(FluidDensityUnits)
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(FluidViscosity))
        tempstring = tempstring & "," & Trim(FluidViscosityUnits)
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(FluidVaporPressure))
        tempstring = tempstring & "," & Trim(FluidVaporPressureUnits)
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(SpecialCondition))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(ModelStatus))
        ' PipeClosedBy is tested untrimmed, so a value made only of spaces is written as it is
        ' rather than as "None".
        tempstring = tempstring & "," & IIf(Len(PipeClosedBy) > 0, PipeClosedBy, "None")
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(WorkspaceID))
        tempstring = tempstring & "," & CDecimalWrite(Me.LabelX.ToString())
        tempstring = tempstring & "," & CDecimalWrite(Me.LabelY.ToString())
        tempstring = tempstring & "," & CDecimalWrite(Me.VRLabelX.ToString())
        tempstring = tempstring & "," & CDecimalWrite(Me.VRLabelY.ToString())
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(ShowNameNum))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(ShowOnWorkspace))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(ShowInModelData))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(ShowInOutput))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(ShowOnVR))
        'Version 5.1 5/01
        'NOTE: PipeColor may be Color:Empty, which causes FromArgb to return 0 (Black)
        'instead of desired value (-1).  This can occur indirectly from C1 Chart where,
        'after a formatting dialog, UserDefinedPoint.LineColor is set to Empty if not
        'redefined in dialog. 
        'Convert color to ole value-- leave as is to preserve transparency (alpha) property
        If PipeColor = System.Drawing.Color.Empty Then tempstring = tempstring & "," & CDecimalWrite(ToSTR(-1)) Else tempstring = tempstring & "," & CDecimalWrite(ToSTR(System.Drawing.ColorTranslator.ToOle(PipeColor)))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(PipeStyle))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(PipeThickness))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(HeatTransferModel))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(U))
        tempstring = tempstring & "," & Trim(mvarU_Units)
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(Internal_hc))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(mvarAmbientTemperature))
        tempstring = tempstring & "," & Trim(mvarAmbientTemperatureUnits)
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(HTAreaRatio))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(NumDesignAlerts))
        ' Each design alert writes four fields: its set ID, its version, then the fixed values "0"
        ' and "None".
        For i = 1 To NumDesignAlerts
            tempstring = tempstring & "," & CDecimalWrite(ToSTR(mvarDesignAlertSetID(i)))
            tempstring = tempstring & "," & CDecimalWrite(ToSTR(mvarDesignAlertVersion(i)))
            'Design alert parameter--not used
            tempstring = tempstring & "," & "0"
            'OtherCriteria-- not used
            tempstring = tempstring & "," & "None"
        Next i
        'Version 2.34 3/97 "Notes" added
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(Len(Trim(Notes))))
        tempstring = tempstring & "," & Trim(Notes)

        'Version 2.47 6/97 - added
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(DesignFactorHeatTransfer))

        tempstring = tempstring & "," & CBooleanWrite(WSLabelDefaultLocation)
        tempstring = tempstring & "," & CDecimalWrite(WSLabelFontname)
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(WSLabelFontSize))
        tempstring = tempstring & "," & CDecimalWrite(WSLabelFontBold)
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(WSLabelFontItalic))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(ColorTranslator.ToOle(WSLabelColor)))

        'Version 2.65 10/97
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(mvarOptimizeFlag))

        'Version 2.70 12/97
        tempstring = tempstring & "," & RemoveFluidComma(PipeSizeRangeName)

        'VERSION 2.72   1/8/98  --USED TO BE int, IS LONG
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(mvarLinkData))

        'Version 3.10 3/98
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(mvarNumConstraints))

        'Version 3.10 3/98
        For i = 1 To mvarNumConstraints
            ' Each constraint name goes through RemoveFluidComma before being joined, one field
            ' per constraint.
            tempstring = tempstring & "," & RemoveFluidComma(mvarConstraintName(i))
        Next



        'VERSION 3.12  5/98
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(StaticBoundaryAngle))
        tempstring = tempstring & "," & Trim(ConductivityUnits)
        tempstring = tempstring & "," & Trim(ThicknessUnits)
        tempstring = tempstring & "," & Trim(ToSTR(ResistanceGeometry))
        Length = 0
        ' Counts, out of six heat-transfer layers, those with a thickness set, a nonzero
        ' convection coefficient or a conductivity source type of 1. The count is written before
        ' the layer records from the next loop.
        For i = 1 To 6
            If mvarHTResistance(i).Thickness > 0.0# Or mvarHTResistance(i).ConvectionCoeff <> 0.0# Or mvarHTResistance(i).ConductivitySourceType = 1 Then Length = Length + 1
        Next i
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(Length))
        For i = 1 To 6
            ' Each qualifying layer appends its own BuildData text, which may span several
            ' comma-separated fields.
            If mvarHTResistance(i).Thickness <> 0.0# Or mvarHTResistance(i).ConvectionCoeff <> 0.0# Or mvarHTResistance(i).ConductivitySourceType = 1 Then tempstring = tempstring & "," & HTResistance(i).BuildData
        Next i
        '** output (zeros) for obsolete fields
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(0))   'mvarHTRadius--not type Single
        tempstring = tempstring & "," & "NA"   'Conductivity 1
        tempstring = tempstring & "," & "NA"   'Thickness 1
        tempstring = tempstring & "," & "NA"   'Conductivity 2

        'Version 3.12 6/98
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(StaticBoundaryAngleDownstream))

        'Version 3.50 3/99
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(MomentumMixingLossUpstream))

        'Version 3.70 11/99
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(ScalingFactor(GlobalMod.diaChangeEnum.diaInput)))

        'Version 3.70DR
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(KbaseComponentType))
        '7/29/08 added
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(NumParallelPipes))

        '9/19/05
        tempstring = tempstring & "," & ToSTR(mvarNumCostDBsUsed)
        ' Each cost database description follows its count, passed through RemoveFluidComma.
        For i = 1 To mvarNumCostDBsUsed
            tempstring = tempstring & "," & RemoveFluidComma(mvarCostDBDesc(i))
        Next i
        tempstring = tempstring & "," & ToSTR(mvarNumCostMults)
        tempstring = tempstring & "," & mvarCostMultUnits
        ' Each cost multiplier is written as a type and value pair after the count and the units
        ' field.
        For i = 1 To mvarNumCostMults
            tempstring = tempstring & "," & ToSTR(mvarCostMultType(i))
            tempstring = tempstring & "," & CDecimalWrite(ToSTR(mvarCostMultValue(i)))
        Next


        'DA version 2: added service start
        tempstring = tempstring & "," & ToSTR(NumService)
        tempstring = tempstring & "," & ServiceUnits
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(ServiceStart))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(ServiceEnd))
        tempstring = tempstring & "," & ToSTR(ZeroCostIfOptIsInitial)


        ' FluidIndex is written only when variable properties are on, or when this is a temporary
        ' object with a positive index; in every other case 0 is written.
        If COMPDATA.SystemData.VariableProperties = 1 Then
            tempstring = tempstring & "," & ToSTR(FluidIndex)
        Else
            If ThisIsATempObj And FluidIndex > 0 Then
                tempstring = tempstring & "," & ToSTR(FluidIndex)
            Else
                tempstring = tempstring & "," & ToSTR(0)
            End If
        End If
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(FluidBulkModulus))
        tempstring = tempstring & "," & Trim(FluidBulkModulusUnits)

        'Vers 4.36 7/06
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(PartialFullPct))

        'Version 5.0 7/12/00
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(WallThickness))
        tempstring = tempstring & "," & Trim(WallThicknessUnits)
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(ModulusElasticity))
        tempstring = tempstring & "," & Trim(ModulusElasticityUnits)
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(PoissonRatio))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(WavespeedSource))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(Wavespeed))
        tempstring = tempstring & "," & Trim(WavespeedUnits)
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(B))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(NSections))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(RestraintType))
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(RestraintValue))

        'V2 pipe- 3/14/02
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(TransientOutputType))
        tempstring = tempstring & "," & ToSTR(NumTransientOutputSections)
        ' Each user-chosen output section value follows the section count written just above.
        For i = 1 To NumTransientOutputSectionsUser
            tempstring = tempstring & "," & CDecimalWrite(ToSTR(TransientOutputSectionsUser(i)))
        Next
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(NumThermalPipeSections))
        'Version 5.2
        tempstring = tempstring & "," & CDecimalWrite(mvarHeatFluxWithConvection)
        tempstring = tempstring & "," & Trim(mvarHeatFluxWithConvectionUnits)

        '5.4.1
        tempstring = tempstring & "," & CDecimalWrite(ReferencePressureType)
        tempstring = tempstring & "," & CDecimalWrite(ReferencePressure)
        tempstring = tempstring & "," & Trim(ReferencePressureUnits)
        tempstring = tempstring & "," & CDecimalWrite(ReferencePressureLocation)
        'Version 5.6
        tempstring = tempstring & "," & CDecimalWrite(ToSTR(NumberOfEquivLengthTypes))
        ' Only slots 0 to 7 with a positive quantity are written, as index and quantity pairs.
        ' Quantities of 2 at slot 1 and 3 at slot 5 give "1,2,5,3" after NumberOfEquivLengthTypes.
        For i = 0 To 7
            If PipeEquivLengthTableQuantities(i) > 0.0# Then
                tempstring = tempstring & "," & CDecimalWrite(i)
                tempstring = tempstring & "," & CDecimalWrite(PipeEquivLengthTableQuantities(i))
            End If
        Next i

        'Version 8.0
        tempstring = tempstring & "," & CBooleanWrite(CBool(CStr(IncludeInSectioning)))
        'Version 8.0 add new data points at end,

        BuildData = tempstring
    End Function

End Class
