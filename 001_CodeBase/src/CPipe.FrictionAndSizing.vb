' Refreshes a pipe's friction, insulation, wall-thickness and size data from the pipe material
' database, keeping input and solver copies apart according to a diaChangeEnum argument. The
' friction, insulation and wall-thickness updates resolve Material, Size and MaterialType (or the
' solver size and type) to three indices through GetPipeMST, stop when any index is zero, and
' otherwise read the matching PipeType record in COMPDATA. SetPipeSizeToOptimum carries sizing
' results back into the input values, or restores the copy saved by its last non-reset call, and
' then recomputes area and heat-transfer wall thickness. The remaining members edit the drawn
' vertex path, merge a second pipe into this one, and write cost data as a comma-separated string.
Partial Friend Class CPipe

    ' Friction models.
    Private Enum FrictionModelEnum
        ''' <summary>
        ''' Codes compared with the FrictionModel value of a database record; 0 gives a length
        ''' roughness that is converted between units, 1 a ratio copied unconverted.
        ''' </summary>
        AbsRough = 0
        DualCurveFrictionFactor = 1
    End Enum

    ' Unit families used here.
    Private Enum UnitsOfMeasureEnum
        ''' <summary>
        ''' Unit families passed to GetConversionFactor and PreferredUnits; roughness and wall
        ''' thickness share the diameter family.
        ''' </summary>
        RoughnessSmall = DIAMETER_UNITS
        Force = FORCE_UNITS
    End Enum

    ' Cost objectives of a sizing run.
    Private Enum CostOptimizeEnum
        ''' <summary>
        ''' Compared with mvarOptimizeFlag when archiving cost data; NoOptimize writes no cost
        ''' fields.
        ''' </summary>
        NoOptimize = 0
        OptimizeNPV = 1
        OptimizeInvestment = 2
        OptimizeFirstYear = 3
    End Enum

    ' Pipe geometries (Geometry), as GlobalMod.PipeGeomEnum.
    Private Enum GeometryEnum
        ''' <summary>
        ''' Lets Geometry be tested against the shared PipeGeomEnum values without qualifying them.
        ''' </summary>
        Duct = PipeGeomEnum.pipeGeomRectangular
        Cylindrical = PipeGeomEnum.pipeGeomCylindrical
    End Enum

    ''' <summary>
    ''' Under solution method 7 the pipe's own temperature is used only when it is positive and the
    ''' solution data allows pipe values, so 0 falls back to the global value; other methods always
    ''' return the pipe's value.
    ''' </summary>
    Public Property IsothermalTemperatureDegR() As Double
        Get
            If COMPDATA.SolutionData.SolutionMethod = 7 Then
                If mvarIsothermalTemperatureDegR > 0 And COMPDATA.SolutionData.UsePipeIsothermalWhenAvailable Then Return mvarIsothermalTemperatureDegR
                Return COMPDATA.SolutionData.IsothermalTemperatureDegR
            Else
                Return mvarIsothermalTemperatureDegR
            End If
        End Get
        Set(ByVal value As Double)

        End Set
    End Property

    ''' <summary>
    ''' Stores the total loss K in mvarLosses, computing it from the diameter in feet of the chosen
    ''' input or solver size, narrowed to Single for CalcTotalK.
    ''' </summary>
    Private Function UpdateAdditionalLossK(Optional ByRef diaChangeType As GlobalMod.diaChangeEnum = GlobalMod.diaChangeEnum.diaInput) As Single

        mvarLosses = mvarAddLossObj.CalcTotalK(False, -1, CSng(IDFeet(diaChangeType)), GetSpecialOutputFlags(3, False))

    End Function

    ''' <summary>
    ''' Finds the friction data set for the pipe's material, size and type: the stored database name
    ''' first, then the type's default; with neither it writes "None" and returns. Input calls set
    ''' the public roughness properties, while solver calls fill the mvarSolver fields and then call
    ''' RoughnessChange.
    ''' </summary>
    Private Sub UpdateFrictionFactor(Optional ByRef diaChangeType As GlobalMod.diaChangeEnum = GlobalMod.diaChangeEnum.diaInput)

        Dim MaterialIndex, SizeIndex, TypeIndex As Integer
        Dim OldDB, UnitsString As String
        Dim DatabaseIndex As Integer

        ' Without a material or a database name there is nothing to look up, so every roughness
        ' value stays as it was.
        If EmptyString(Material) = True Or EmptyString(mvarRoughnessDB) = True Then
            Exit Sub
        End If

        OldDB = mvarRoughnessDB
        ' The units are read before RoughnessDB and RoughnessType are assigned, so a conversion
        ' aims at the units the pipe had on entry.
        UnitsString = RoughnessUnits

        Select Case diaChangeType
            Case GlobalMod.diaChangeEnum.diaInput, GlobalMod.diaChangeEnum.diaInputReduced
                GetPipeMST(Material, Size, MaterialType, MaterialIndex, SizeIndex, TypeIndex)

            Case GlobalMod.diaChangeEnum.diaSolver, GlobalMod.diaChangeEnum.diaSolverReduced
                ' An empty solver size or type is seeded from the input one, so the first solver
                ' lookup matches the input record.
                If EmptyString(SolverSize) = True Then SolverSize = Size
                If EmptyString(SolverMaterialType) = True Then SolverMaterialType = MaterialType
                GetPipeMST(Material, SolverSize, SolverMaterialType, MaterialIndex, SizeIndex, TypeIndex)
        End Select
        ' GetPipeMST yields 0 for an index it cannot match; any zero ends the update and keeps the
        ' old roughness.
        If MaterialIndex = 0 Or SizeIndex = 0 Or TypeIndex = 0 Then Exit Sub
        With COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)

            Dim RoughnessDataBase As String = ""
            ' The second argument -1 is passed to every lookup in this method; a result of 0 means
            ' the name is not among the type's data sets.
            DatabaseIndex = .FrictionDataSetIndex(OldDB, -1)
            If DatabaseIndex = 0 Then
                RoughnessDataBase = .FrictionDataSetDefault ' Default to the Pipe Data Set Which Includes the Type.
                DatabaseIndex = .FrictionDataSetIndex(RoughnessDataBase, -1)
            Else
                RoughnessDataBase = OldDB
            End If

            ' Even the default set was not found, so the name becomes "None"; only the solver path
            ' calls RoughnessChange here.
            If DatabaseIndex = 0 Then ' Assume that the database no longer exists
                Select Case diaChangeType
                    Case GlobalMod.diaChangeEnum.diaInput, GlobalMod.diaChangeEnum.diaInputReduced
                        RoughnessDB = "None"
                    Case GlobalMod.diaChangeEnum.diaSolver, GlobalMod.diaChangeEnum.diaSolverReduced
                        mvarSolverRoughnessDB = "None"
                        RoughnessChange()
                End Select
                Exit Sub
            End If

            ' Finally, update the friction factor.
            '***********************************
            Select Case diaChangeType
                Case GlobalMod.diaChangeEnum.diaInput, GlobalMod.diaChangeEnum.diaInputReduced
                    RoughnessDB = RoughnessDataBase
                    RoughnessType = .FrictionModel(DatabaseIndex)
                    ' Absolute roughness keeps the pipe's units when they exist, converting the
                    ' database value; otherwise the value is copied and the database units are
                    ' adopted.
                    If RoughnessType = FrictionModelEnum.AbsRough Then ' Assume that absolute rouhness in feet or meters.
                        If UnitsExist(UnitsString) = True Then
                            ' Example: a value of 0.0018 in database units whose factor to the
                            ' pipe units is 12 stores 0.0216.
                            Roughness = .FrictionValue(DatabaseIndex) * GetConversionFactor(UnitsOfMeasureEnum.RoughnessSmall, .FrictionValueUnits(DatabaseIndex), UnitsString)
                        Else
                            Roughness = .FrictionValue(DatabaseIndex)
                            RoughnessUnits = .FrictionValueUnits(DatabaseIndex)
                        End If
                    ElseIf RoughnessType = FrictionModelEnum.DualCurveFrictionFactor Then
                        If UnitsExist(UnitsString) = True Then
                            ' Model 1 is relative roughness (e/D), a ratio: no unit conversion.
                            Roughness = .FrictionValue(DatabaseIndex)
                        Else
                            Roughness = .FrictionValue(DatabaseIndex)
                            RoughnessUnits = .FrictionValueUnits(DatabaseIndex)
                        End If
                    Else
                        ' Any other model code copies the value as given and marks it unitless
                        ' with "None".
                        Roughness = .FrictionValue(DatabaseIndex)
                        RoughnessUnits = "None"
                    End If

                Case GlobalMod.diaChangeEnum.diaSolver, GlobalMod.diaChangeEnum.diaSolverReduced
                    ' Solver values are copied raw with their database units; any conversion is
                    ' left to RoughnessChange and its callers.
                    mvarSolverRoughnessDB = RoughnessDataBase
                    mvarSolverRoughnessType = .FrictionModel(DatabaseIndex)
                    mvarSolverRoughness = .FrictionValue(DatabaseIndex)
                    mvarSolverRoughnessUnits = .FrictionValueUnits(DatabaseIndex)
                    RoughnessChange()
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Refreshes insulation thickness for resistance layers 3 to 5 from the pipe type's insulation
    ''' data sets, writing input or solver fields by change type.
    ''' </summary>
    Private Sub UpdateInsulationData(Optional ByRef diaChangeType As GlobalMod.diaChangeEnum = GlobalMod.diaChangeEnum.diaInput)

        Dim MaterialIndex, SizeIndex, TypeIndex As Integer
        Dim KIndex As Integer
        Dim OldDB As String
        Dim InsulationDB As String
        Dim DatabaseIndex As Integer

        ' Make sure we are in a mode that uses this data.
        '*************************************************
        If HeatTransferModel <> 2 And HeatTransferModel <> 5 Then
            Exit Sub
        End If
        ' Unlike the friction update, an empty database name does not stop this method; each layer
        ' carries its own source name.
        If EmptyString(Material) = True Then Exit Sub

        Select Case diaChangeType
            Case GlobalMod.diaChangeEnum.diaInput, GlobalMod.diaChangeEnum.diaInputReduced
                GetPipeMST(Material, Size, MaterialType, MaterialIndex, SizeIndex, TypeIndex)

            Case GlobalMod.diaChangeEnum.diaSolver, GlobalMod.diaChangeEnum.diaSolverReduced
                If EmptyString(SolverSize) = True Then SolverSize = Size
                If EmptyString(SolverMaterialType) = True Then SolverMaterialType = MaterialType
                GetPipeMST(Material, SolverSize, SolverMaterialType, MaterialIndex, SizeIndex, TypeIndex)
        End Select
        If MaterialIndex = 0 Or SizeIndex = 0 Or TypeIndex = 0 Then Exit Sub
        With COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
            ' Only layers 3, 4 and 5 are visited here; layer 2, the wall, is handled in
            ' UpdateHTWallThickness.
            For KIndex = 3 To 5
                With mvarHTResistance(KIndex)
                    ' Only layers whose source type is 1 follow the database; others keep their
                    ' user entries.
                    If .ConductivitySourceType = 1 Then

                        OldDB = .ConductivitySourceName
                        DatabaseIndex = COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).InsulationDataSetIndex(OldDB, -1, True)
                        ' As for friction: the stored name first, then the type's combined
                        ' default; the default name is stored even when that lookup also returns
                        ' 0.
                        If DatabaseIndex = 0 Then ' Default to the pipe original value or the default value if it doesn't exist
                            InsulationDB = COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).InsulationDataSetAndDatabaseDefault
                            DatabaseIndex = COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).InsulationDataSetIndex(InsulationDB, -1, True)
                        Else
                            InsulationDB = OldDB
                        End If

                        Select Case diaChangeType
                            Case GlobalMod.diaChangeEnum.diaInput, GlobalMod.diaChangeEnum.diaInputReduced
                                .ConductivitySourceName = InsulationDB
                                ' Thickness is copied only when a set was found and its units
                                ' exist, so a missing set changes the source name but not the
                                ' thickness.
                                If DatabaseIndex > 0 Then
                                    If UnitsExist(COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).InsulationThicknessUnits(DatabaseIndex)) = True Then
                                        .Thickness = COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).InsulationThickness(DatabaseIndex)
                                        .ThicknessUnits = COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).InsulationThicknessUnits(DatabaseIndex)
                                    End If
                                End If

                            Case GlobalMod.diaChangeEnum.diaSolver, GlobalMod.diaChangeEnum.diaSolverReduced
                                .SolverConductivitySourceName = InsulationDB
                                If DatabaseIndex > 0 Then
                                    If UnitsExist(COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).InsulationThicknessUnits(DatabaseIndex)) = True Then
                                        .SolverThickness = COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).InsulationThickness(DatabaseIndex)
                                        .SolverThicknessUnits = COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).InsulationThicknessUnits(DatabaseIndex)
                                    End If
                                End If
                        End Select
                    End If
                End With
            Next KIndex
        End With

    End Sub

    ''' <summary>
    ''' Stores a new diameter in feet for the input or solver copy and recomputes the area only when
    ''' the value differs; reduced change types are not set here and only log.
    ''' </summary>
    Public Sub IDFeetSet(ByRef vdata As Double, Optional ByRef diaChangeType As GlobalMod.diaChangeEnum = GlobalMod.diaChangeEnum.diaInput)
        ' In EXE_Mode errors inside this setter are skipped rather than raised.
        If EXE_Mode Then On Error Resume Next
        Select Case diaChangeType
            Case GlobalMod.diaChangeEnum.diaInput
                If mvarIDFeet <> vdata Then
                    mvarIDFeet = vdata
                    CalcPipeArea(GlobalMod.diaChangeEnum.diaInput, False)
                End If
            Case GlobalMod.diaChangeEnum.diaSolver
                If mvarSolverIDFeet <> vdata Then
                    mvarSolverIDFeet = vdata
                    ' A duct given one solver size becomes square: width and height both take that
                    ' value before the area is recomputed.
                    If Geometry = GeometryEnum.Duct Then
                        mvarSolverDuctWidthFeet = CSng(vdata)
                        mvarSolverDuctHeightFeet = CSng(vdata)
                    End If
                    CalcPipeArea(GlobalMod.diaChangeEnum.diaSolver, False)
                End If
            Case GlobalMod.diaChangeEnum.diaInputReduced, GlobalMod.diaChangeEnum.diaSolverReduced
                WriteLog()
        End Select
    End Sub

    ''' <summary>
    ''' Copies automated sizing results into the pipe for discrete or dependent pipes, or, with
    ''' ResetFlag, restores the values saved by the previous non-reset call; these calls must be
    ''' paired for a reset to restore anything.
    ''' </summary>
    Public Sub SetPipeSizeToOptimum(Optional ByRef ResetFlag As Boolean = False)

        ' Pipes with no automated sizing keep their values and save no original.
        If Not IsAutomatedSizingUsedAny() Then Exit Sub

        ' save the current pipe size so that we can zero it back
        If ResetFlag = False Then
            ' Saving happens before the discrete check, so every non-reset call that passes the
            ' sizing check overwrites the saved original.
            OriginalMaterial = Material
            OriginalSize = Size
            OriginalType = MaterialType
            OriginalID = mvarID
        End If

        If IsPipeDiscreteOrDependent Then

            'apply solver size to pipe if not in reset mode
            If ResetFlag Then
                Material = OriginalMaterial
                Size = OriginalSize
                MaterialType = OriginalType
                mvarID = OriginalID
            Else
                ' An empty solver size or type leaves the input size or type as it was.
                If Not EmptyString(SolverSize) Then
                    Size = SolverSize
                End If
                If Not EmptyString(SolverMaterialType) Then
                    MaterialType = SolverMaterialType
                End If
            End If

            'calculate properties of pipe
            Dim MaterialIndex As Integer
            Dim SizeIndex As Integer
            Dim TypeIndex As Integer
            ' Material is never changed here, only size and type, so the lookup uses the original
            ' material in both modes.
            GetPipeMST(Material, Size, MaterialType, MaterialIndex, SizeIndex, TypeIndex)
            Dim PipeTypeData As CPipeType
            ' With no matching type, geometry and dimensions stay unchanged here, but the feet
            ' values below are still refreshed.
            If TypeIndex > 0 Then
                Dim UnitsString As String = mvarIDUnits
                Me.Geometry = COMPDATA.PipeMaterialList(MaterialIndex).Geometry
                PipeTypeData = COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
                ' The database diameter is taken to feet and back out into the pipe's current ID
                ' units, so the user's unit choice survives the size change.
                mvarID = PipeTypeData.ID * Convert_To_Feet(PipeTypeData.IDUnits) * Convert_From_Feet(UnitsString)
                mvarIDUnits = UnitsString
                If Geometry = GeometryEnum.Duct Then
                    UnitsString = mvarNonCylinderDimension1Units
                    ' Duct width and height are converted through feet the same way, each keeping
                    ' its own units.
                    mvarNonCylinderDimension1 = PipeTypeData.NonCylinder1 * Convert_To_Feet(PipeTypeData.NonCylinder1Units) * Convert_From_Feet(UnitsString)
                    mvarNonCylinderDimension1Units = UnitsString

                    UnitsString = mvarNonCylinderDimension2Units
                    mvarNonCylinderDimension2 = PipeTypeData.NonCylinder2 * Convert_To_Feet(PipeTypeData.NonCylinder2Units) * Convert_From_Feet(UnitsString)
                    mvarNonCylinderDimension2Units = UnitsString
                End If
                PipeTypeData = Nothing
            End If

            'update solver values if in reset mode (otherwise will be overridden)
            If ResetFlag Then
                ' On reset the feet values are rebuilt from the restored user dimensions, since
                ' the solver copies still hold the sized result.
                Me.mvarIDFeet = Me.mvarID * Convert_To_Feet(Me.mvarIDUnits)

                If Me.Geometry = GeometryEnum.Duct Then
                    Me.mvarDuctWidthFeet = Me.mvarNonCylinderDimension1 * Convert_To_Feet(Me.mvarNonCylinderDimension1Units)
                    Me.mvarDuctHeightFeet = Me.mvarNonCylinderDimension2 * Convert_To_Feet(Me.mvarNonCylinderDimension2Units)
                End If
            Else
                ' Solver values of zero are not copied, so the input feet values are kept. A size
                ' with no database type (a continuous size range) gives its diameter to the input.
                If (Me.mvarSolverIDFeet > 0.0#) Then Me.mvarIDFeet = Me.mvarSolverIDFeet
                If TypeIndex = 0 And Me.mvarSolverIDFeet > 0.0# Then Me.mvarID = CSng(Me.mvarSolverIDFeet * Convert_From_Feet(Me.mvarIDUnits))
                If (Me.mvarSolverAreaSqFt > 0.0#) Then Me.mvarArea = Me.mvarSolverAreaSqFt

                If Me.Geometry = GeometryEnum.Duct Then
                    If (Me.mvarSolverDuctWidthFeet > 0) Then Me.mvarDuctWidthFeet = Me.mvarSolverDuctWidthFeet
                    If (Me.mvarSolverDuctHeightFeet > 0) Then Me.mvarDuctHeightFeet = Me.mvarSolverDuctHeightFeet
                End If
            End If

            ' update pipe area and wall thickness for heat transfer
            Me.CalcPipeArea(diaChangeEnum.diaInput, True)
            ' Area must be recomputed before the wall thickness; both use the input size just set.
            Me.UpdateHTWallThickness(diaChangeEnum.diaInput)

        End If
    End Sub

    ''' <summary>
    ''' For a duct, converts the user width and height to feet and, when both units exist, sets area
    ''' and hydraulic diameter, mirroring all of them into the solver copies.
    ''' </summary>
    Private Sub DuctSizeChange()
        ' Skipped while loading so partly read data is not turned into dimensions.
        If LoadFlag Then Exit Sub

        Dim heightOK As Boolean
        Dim widthOK As Boolean
        Dim pPerimeter As Single

        Select Case Geometry
            Case GeometryEnum.Cylindrical
            Case GeometryEnum.Duct
                widthOK = False
                heightOK = False
                ' A side whose units are missing keeps its old feet value, and the area is then
                ' not recomputed.
                If UnitsExist(mvarNonCylinderDimension1Units) Then
                    mvarDuctWidthFeet = mvarNonCylinderDimension1 * Convert_To_Feet(mvarNonCylinderDimension1Units)
                    mvarSolverDuctWidthFeet = mvarDuctWidthFeet
                    widthOK = True
                End If
                If UnitsExist(mvarNonCylinderDimension2Units) Then
                    mvarDuctHeightFeet = mvarNonCylinderDimension2 * Convert_To_Feet(mvarNonCylinderDimension2Units)
                    mvarSolverDuctHeightFeet = mvarDuctHeightFeet
                    heightOK = True
                End If
                If widthOK = True And heightOK = True Then
                    mvarArea = CSng(mvarDuctWidthFeet * mvarDuctHeightFeet)
                    pPerimeter = CSng(2 * mvarDuctWidthFeet + 2 * mvarDuctHeightFeet)
                    ' Hydraulic diameter is 4A/P: a 2 ft by 1 ft duct has area 2 and perimeter 6,
                    ' giving 8/6, about 1.333 ft; a zero perimeter leaves the old diameter.
                    If pPerimeter > 0 Then mvarIDFeet = 4 * mvarArea / pPerimeter
                    mvarSolverIDFeet = mvarIDFeet
                    mvarSolverAreaSqFt = mvarArea
                End If
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Scales the stored convection coefficients of layer 1 (internal) and layer 6 (ambient) by the
    ''' factor for the pipe's U units; Index 0 updates both, 1 or 6 only that one.
    ''' </summary>
    Private Sub UpdateConvCoefficients(Optional ByRef Index As Integer = 0)
        Dim UFactor As Single
        If UnitsExist(mvarU_Units) = True Then
            ' Nothing changes unless the U units exist and the heat transfer model is 2 or 5.
            If HeatTransferModel <> 2 And HeatTransferModel <> 5 Then Exit Sub
            UFactor = Convert_To_Btu_p_hr_ft2_R(mvarU_Units)
            If Index = 0 Or Index = 1 Then
                mvarInternalConvectionCoefUser = UFactor * mvarHTResistance(1).ConvectionCoeff
            End If
            If Index = 0 Or Index = 6 Then
                mvarAmbientConvectionCoef = UFactor * mvarHTResistance(6).ConvectionCoeff
            End If
        End If
    End Sub

    Public Property Perimeter(Optional ByVal diaChangeType As GlobalMod.diaChangeEnum = GlobalMod.diaChangeEnum.diaSolverReduced) As Single
        Get
            ' Taken from area and hydraulic diameter as 4A/D: for the 2 ft by 1 ft duct, 4*2/1.333
            ' gives back the true 6 ft; a zero diameter is not guarded.
            Perimeter = CSng(4.0# * Area(diaChangeType) / IDFeet(diaChangeType))
        End Get
        Set(ByVal value As Single)

        End Set
    End Property

    ''' <summary>
    ''' Removes the point at position 2 again and again until two points remain, leaving the first
    ''' and last points of the path.
    ''' </summary>
    Public Sub RemoveAllVertices()
        Do While NumVerticies <> 2
            RemoveVertex(2)
        Loop
    End Sub

    ''' <summary>
    ''' Sets mvarWallThickness from the database wall thickness in feet for the input or solver
    ''' size; with no matching record the old value stays.
    ''' </summary>
    Private Sub UpdateWallThickness(Optional ByRef diaChangeType As GlobalMod.diaChangeEnum = GlobalMod.diaChangeEnum.diaInput)
        Dim MaterialIndex, SizeIndex, TypeIndex As Integer

        If LoadFlag Then Exit Sub ' We don't want recursion

        Select Case diaChangeType
            Case GlobalMod.diaChangeEnum.diaInput, GlobalMod.diaChangeEnum.diaInputReduced
                GetPipeMST(Material, Size, MaterialType, MaterialIndex, _
                    SizeIndex, TypeIndex)
            Case GlobalMod.diaChangeEnum.diaSolver, GlobalMod.diaChangeEnum.diaSolverReduced
                GetPipeMST(Material, SolverSize, SolverMaterialType, _
                    MaterialIndex, SizeIndex, TypeIndex)
        End Select
        If MaterialIndex > 0 And SizeIndex > 0 And TypeIndex > 0 Then
            Dim PSWT As Single
            PSWT = COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).WallThicknessFeet
            ' Missing units are replaced by the preferred diameter-family units before converting.
            If UnitsExist(WallThicknessUnits) = False Then WallThicknessUnits = COMPDATA.ParameterData.PreferredUnits(UnitsOfMeasureEnum.RoughnessSmall)
            mvarWallThickness = PSWT * Convert_From_Feet(WallThicknessUnits)
        Else
            ' do nothing
        End If
    End Sub

    ''' <summary>
    ''' Copies the database wall thickness into heat-transfer layer 2, converted to that layer's
    ''' units.
    ''' </summary>
    Private Sub UpdateHTWallThickness(Optional ByRef diaChangeType As GlobalMod.diaChangeEnum = GlobalMod.diaChangeEnum.diaInput)
        'Updates the wall thickness for the heat transfer element
        Dim MaterialIndex, SizeIndex, TypeIndex As Integer

        If LoadFlag Then Exit Sub ' We don't want recursion

        ' Make sure we are in a mode that uses this data.
        '*************************************************
        If HeatTransferModel <> 2 And HeatTransferModel <> 5 Then
            Exit Sub
        End If

        Select Case diaChangeType
            Case GlobalMod.diaChangeEnum.diaInput, GlobalMod.diaChangeEnum.diaInputReduced
                GetPipeMST(Material, Size, MaterialType, MaterialIndex, _
                           SizeIndex, TypeIndex)
            Case GlobalMod.diaChangeEnum.diaSolver, GlobalMod.diaChangeEnum.diaSolverReduced
                GetPipeMST(Material, SolverSize, SolverMaterialType, _
                           MaterialIndex, SizeIndex, TypeIndex)
        End Select
        Dim PSWT As Single
        If MaterialIndex > 0 And SizeIndex > 0 And TypeIndex > 0 Then
            PSWT = COMPDATA.PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex).WallThicknessFeet
        Else
            Exit Sub
        End If

        With mvarHTResistance(2)  'Pipe wall data
            ' The layer must have units, be applied, and have a non-zero source type; a layer with
            ' source type 0 keeps its user thickness.
            If UnitsExist(.ThicknessUnits) And .Applied And .ConductivitySourceType <> 0 Then
                .Thickness = PSWT * Convert_From_Feet(.ThicknessUnits)
            End If
        End With


    End Sub

    Public Sub RemoveRedundantVertices()
        With mGoPipe
            ' Walks backward from the second to last point so removals do not shift the points
            ' still to be checked.
            For Verts As Integer = CType(mGoPipe.RealLink, Northwoods.Go.GoStroke).PointsCount - 1 To 2 Step -1
                ' A point is dropped when it lies on a straight vertical run with both neighbours
                ' (same X) or a straight horizontal run (same Y).
                If Xwksp(Verts) = Xwksp(Verts - 1) And Xwksp(Verts) = Xwksp(Verts + 1) Or _
                Ywksp(Verts) = Ywksp(Verts - 1) And Ywksp(Verts) = Ywksp(Verts + 1) Then
                    RemoveVertex(Verts)
                End If
            Next
        End With
    End Sub

    Public Function IsPipeOrthogonal() As Boolean
        Dim i As Integer
        With mGoPipe
            IsPipeOrthogonal = True
            ' Each segment must share X or Y with the point before it; the first diagonal segment
            ' ends the loop with False, and a path of fewer than two points stays True.
            For i = 2 To NumVerticies
                If Xwksp(i) = Xwksp(i - 1) Or Ywksp(i) = Ywksp(i - 1) Then
                    ' this segment is good
                Else
                    IsPipeOrthogonal = False
                    Exit For
                End If
            Next
        End With
    End Function

    Public Sub FlipVertex(ByRef VertIndex As Integer)
        With mGoPipe
            ' At a corner, swaps which leg comes first: with neighbours (0,0) and (4,3), a vertex
            ' at (4,0) moves to (0,3), and the reverse; other vertices are left alone.
            If Xwksp(VertIndex) = Xwksp(VertIndex + 1) And Ywksp(VertIndex) = Ywksp(VertIndex - 1) Then
                Xwksp(VertIndex) = Xwksp(VertIndex - 1)
                Ywksp(VertIndex) = Ywksp(VertIndex + 1)

            ElseIf Xwksp(VertIndex) = Xwksp(VertIndex - 1) And Ywksp(VertIndex) = Ywksp(VertIndex + 1) Then
                Xwksp(VertIndex) = Xwksp(VertIndex + 1)
                Ywksp(VertIndex) = Ywksp(VertIndex - 1)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The first and last vertices are checked against their only neighbour; an inner vertex is
    ''' checked only against the point before it.
    ''' </summary>
    Public Function IsVertexOrthogonal(ByRef Vertex As Integer) As Boolean
        Dim j As Integer
        With mGoPipe
            IsVertexOrthogonal = True
            If Vertex = 1 Then
                j = Vertex + 1

                If Xwksp(Vertex) = Xwksp(j) Or Ywksp(Vertex) = Ywksp(j) Then
                    ' this segment is good
                Else
                    IsVertexOrthogonal = False
                End If
            ElseIf Vertex = NumVerticies Then
                j = Vertex - 1
                If Xwksp(Vertex) = Xwksp(j) Or Ywksp(Vertex) = Ywksp(j) Then
                    ' this segment is good
                Else
                    IsVertexOrthogonal = False
                End If
            Else
                j = Vertex - 1
                If Xwksp(Vertex) = Xwksp(j) Or Ywksp(Vertex) = Ywksp(j) Then
                    ' this segment is good
                Else
                    IsVertexOrthogonal = False
                End If
            End If
        End With
    End Function

    ''' <summary>
    ''' Merges OtherPipe into this pipe: matching diameters and defined length units are required,
    ''' and on failure ErrorMessage explains why and nothing changes.
    ''' </summary>
    Public Sub LumpData(ByRef OtherPipe As CPipe, Optional ByRef ErrorMessage As String = "")
        Dim LengthFeet As Single
        Dim ElevationFeet As Single
        Dim i As Integer
        Dim LossString As String
        ErrorMessage = ""
        With OtherPipe
            ' Diameters in the pipes' own ID values are compared through NearRealNumbers with
            ' 0.99999.
            If NearRealNumbers(ID, .ID, 0.99999) = False Then
                ErrorMessage = "Cannot lump pipes. Diameters are different."
                Exit Sub
            End If
            If UnitsExist(LengthUnits) = False Then
                ErrorMessage = "Cannot lump pipes. Length not defined for source pipe."
                Exit Sub
            End If
            If UnitsExist(.LengthUnits) = False Then
                ErrorMessage = "Cannot lump pipes. Length not defined for lumped pipe."
                Exit Sub
            End If
            If DesignFactor(diaChangeEnum.diaInput) <> .DesignFactor(diaChangeEnum.diaInput) Then
                ' Length-weighted average: factors 1.1 over 100 ft and 1.3 over 300 ft give (110 +
                ' 390) / 400 = 1.25.
                DesignFactor(diaChangeEnum.diaInput) = (DesignFactor(diaChangeEnum.diaInput) * LengthTotalFeet + .DesignFactor(diaChangeEnum.diaInput) * .LengthTotalFeet) / (LengthTotalFeet + .LengthTotalFeet)
            End If
            If Me.DesignFactorLosses <> .DesignFactorLosses Then
                ' Losses are weighted by each pipe's K; if both K are zero the factor is kept,
                ' avoiding a zero divisor. Example: 1.0 at K 2 and 1.2 at K 6 give 9.2 / 8 = 1.15.
                If AddLossK(False) > 0 Or .AddLossK(False) > 0 Then
                    Me.DesignFactorLosses = (Me.DesignFactorLosses * Me.AddLossK(False) + .DesignFactorLosses * .AddLossK(False)) / (Me.AddLossK(False) + .AddLossK(False))
                End If
            End If
            ' Two single-segment pipes whose begin and end elevations all match through
            ' NearRealNumbers are joined into one longer segment instead of adding segments.
            If NumLengthSegments <= 1 And .NumLengthSegments <= 1 _
            And NearRealNumbers(Me.LengthSegmentEndElevFeet(1), .LengthSegmentEndElevFeet(1), 0.99999) _
            And NearRealNumbers(Me.BeginElevFeet, .LengthSegmentEndElevFeet(1), 0.99999) _
            And NearRealNumbers(Me.LengthSegmentEndElevFeet(1), .BeginElevFeet, 0.99999) _
            And NearRealNumbers(Me.BeginElevFeet, .BeginElevFeet, 0.99999) Then
                ' LengthFeet holds the length in this pipe's length units at this point, not in
                ' feet.
                LengthFeet = .LengthSegmentLength(1) * GetConversionFactor(0, .LengthUnits, LengthUnits)
                mvarLengthSegmentLength(1) = mvarLengthSegmentLength(1) + LengthFeet
                mvarLengthSegmentLengthFeet(1) = mvarLengthSegmentLength(1) * GetConversionFactor(0, LengthUnits, "feet")
                SetPipeLength()
            Else
                ' Add each length
                For i = 1 To .NumLengthSegments
                    ' Each segment is converted into this pipe's length and elevation units before
                    ' being appended.
                    LengthFeet = .LengthSegmentLength(i) * GetConversionFactor(0, .LengthUnits, LengthUnits)
                    ElevationFeet = .LengthSegmentEndElev(i) * GetConversionFactor(0, .ElevationUnits, ElevationUnits)
                    Me.AddLengthSegment(LengthFeet, ElevationFeet)
                Next i
            End If
            ' The other pipe's losses pass through their string form into this pipe's loss object,
            ' and PipeLossString is rebuilt from that object.
            LossString = .AddLossObj.BuildLossString()
            mvarAddLossObj.ParseLossString(LossString, True)
            Me.PipeLossString = mvarAddLossObj.BuildLossString()

            ' Points are capped at 100: all of the other pipe's points after its first are
            ' appended if they fit, else only its last point, else this pipe's last point moves to
            ' the other pipe's end.
            If Me.NumVerticies + .NumVerticies - 1 < 100 Then
                For i = 2 To .NumVerticies
                    CType(Me.GoPipe.RealLink, Northwoods.Go.GoStroke).AddPoint(.Xwksp(i), .Ywksp(i))
                Next i
            ElseIf (Me.NumVerticies < 100) Then
                CType(Me.GoPipe.RealLink, Northwoods.Go.GoStroke).AddPoint(.Xwksp(.NumVerticies), .Ywksp(.NumVerticies))
            Else
                Me.Xwksp(Me.NumVerticies) = .PointEnd.X
                Me.Ywksp(Me.NumVerticies) = .PointEnd.Y
            End If
            Me.RemoveRedundantVertices()
        End With
    End Sub

    ''' <summary>
    ''' Nonzero values turn LoadFlag on, which the dimension updates above check before doing
    ''' anything.
    ''' </summary>
    Public Sub SetLoadFlagForObj(ByRef LoadFlagValue As Integer)
        LoadFlag = CBool(LoadFlagValue)
    End Sub

    ''' <summary>
    ''' Builds a comma-separated record: pipe number, the fixed value 1, the optimize flag, then for
    ''' flags 1 to 3 a count and type, amount and description triples for cost types, followed by
    ''' the same for added-loss cost types.
    ''' </summary>
    Public Function ArchiveCostOutput() As String
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer
        'Archive Number, Length
        ArchiveCostOutput = ToSTR(mvarNumber)
        ' The second field is always written as 1.
        ArchiveCostOutput = ArchiveCostOutput & "," & ToSTR(1)  'Length
        'Archive OptimizeFlag
        ArchiveCostOutput = ArchiveCostOutput & "," & ToSTR(mvarOptimizeFlag)
        'Search data for each cost type
        Select Case mvarOptimizeFlag
            ' No cost fields follow for flag 0; the record ends after the flag.
            Case CostOptimizeEnum.NoOptimize  ' 0
            Case CostOptimizeEnum.OptimizeNPV ' 2
                ' Example for one cost type and no loss costs:
                ' number,1,flag,1,type,amount,description,0.
                ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarNumCostTypeAmounts))
                For I = 1 To mvarNumCostTypeAmounts
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarCostType(I)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarCostTypeAmount(I)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & Trim(mvarCostTypeDBDesc(I))
                Next I
                ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarNumAddLossCostTypeAmounts))
                For I = 1 To mvarNumAddLossCostTypeAmounts
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarAddLossCostType(I)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarAddLossCostTypeAmount(I)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & Trim(mvarAddLossCostTypeDBDesc(I))
                Next I
            ' These flags write exactly the same fields as the NPV case.
            Case CostOptimizeEnum.OptimizeInvestment, CostOptimizeEnum.OptimizeFirstYear ' 1, 5
                ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarNumCostTypeAmounts))
                For I = 1 To mvarNumCostTypeAmounts
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarCostType(I)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarCostTypeAmount(I)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & Trim(mvarCostTypeDBDesc(I))
                Next I
                ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarNumAddLossCostTypeAmounts))
                For I = 1 To mvarNumAddLossCostTypeAmounts
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarAddLossCostType(I)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarAddLossCostTypeAmount(I)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & Trim(mvarAddLossCostTypeDBDesc(I))
                Next I
            ' Unknown flags, like NoOptimize, add nothing after the flag.
            Case Else
        End Select
    End Function

End Class
