' Maintains a pipe's own data and the lists tied to it. It prunes the cost-database list, merges
' additional losses into the pipe and then rebuilds the loss string and loss K. It copies the
' inside diameter or non-cylindrical dimensions from this or another pipe, converting units where
' it can, and refreshes the values derived from a new size. It walks the global-edit grid to find
' rows that depend on an edited row. Its density setter refreshes the head-to-pressure factor, a
' downstream pump and the scaled NSL curve, using the viscosity model held by ViscosityData.
Option Strict Off
Option Explicit On

Partial Friend Class CPipe


    ' Variable-property settings of the system (COMPDATA.SystemData.VariableProperties) under
    ' which each pipe carries its own fluid: variable properties (1) and group fluids (3).
    Private Enum SYSTEM_VAR_PROPERTIES
        VARPROP_PIPE_ONLY = 1
        VARPROP_PIPE_AND_NODE = 3
    End Enum

    'clsAddLoss specific properties

    'Variables for NSL curve relating resistance to liquid level

    'length data
    'Note: individual section lengths are now local only


    Public Function RemoveDisconnectedDBs(Optional ByRef CheckOnly As Boolean = False) As Boolean
        'Remove cost databases from list if they no longer exist
        If EXE_Mode Then On Error Resume Next
        Dim CDBIndex As Integer
        Dim i As Integer
        Dim Description As String
        Dim DBPresent As Boolean
        Dim WarnOnlyMode As Boolean

        WarnOnlyMode = False
        DBPresent = True
        ' Each removal sets DBPresent and leaves the For, so the scan restarts at entry 1 against
        ' the shortened list. The loop ends on the first pass that removes nothing. With CheckOnly
        ' nothing is removed, so one pass is made and it stops at the first bad entry.
        Do While DBPresent
            DBPresent = False
            For i = 1 To mvarNumCostDBsUsed
                ' The "%ALL%" entry ends the scan, so entries listed after it are never checked.
                If mvarCostDBDesc(i) = "%ALL%" Then Exit For
                Description = mvarCostDBDesc(i)
                CDBIndex = GetDBIndex(Description)
                ' A zero index means no database matches this description, so the entry is treated
                ' like a disconnected one.
                If CDBIndex = 0 Then
                    If Not CheckOnly Then
                        RemoveCostDB(Description)
                        DBPresent = True
                    End If
                    ' Set in both modes, so the return value reports whether any listed database
                    ' was missing or had field 12 unconnected, whether or not it was removed.
                    WarnOnlyMode = True
                    Exit For
                Else
                    With DatabaseObj(CDBIndex)
                        If Not .IsDBFieldConnected(12) Then
                            If Not CheckOnly Then
                                RemoveCostDB(Description)
                                DBPresent = True
                            End If
                            WarnOnlyMode = True
                            Exit For
                        End If
                    End With
                End If
            Next
        Loop
        ' If removals emptied the list, "%ALL%" is put back so the count is at least one after the
        ' call.
        If mvarNumCostDBsUsed = 0 Then AddCostDB("%ALL%")
        RemoveDisconnectedDBs = WarnOnlyMode
    End Function

    ''' <summary>
    ''' RefID of zero or less adds nothing. A LossCategory of -1 is looked up from the reference;
    ''' because it is ByRef, the caller's variable receives the looked-up category.
    ''' </summary>
    Public Sub AddNewLossToPipe(ByRef RefID As Integer, ByRef LocalQuantity As Integer, Optional ByRef LossCategory As CAddLoss.addlossCatEnum = CType(-1, CAddLoss.addlossCatEnum), Optional ByRef LocalAngle As Single = 0, Optional ByRef LocalAreaRatio As Single = 0)
        Dim AddLossIndex As Integer
        If EXE_Mode Then On Error Resume Next
        If RefID > 0 Then
            If LossCategory = -1 Then
                LossCategory = AddLossMgr.GetAddLossCatFromRef(RefID)
            End If
            AddLossIndex = AddLossMgr.GetAddLossIndex(RefID)
            mvarAddLossObj.AddNewLoss(LossCategory, RefID, LocalQuantity, LocalAngle, LocalAreaRatio, AddLossIndex)
            ' The loss string and the additional loss K are rebuilt after every single addition,
            ' so they stay in step with mvarAddLossObj.
            mvarPipeLossString = mvarAddLossObj.BuildLossString()
            UpdateAdditionalLossK(diaChangeEnum.diaInput)
        End If
    End Sub
    ''' <summary>
    ''' Appends every loss of the other pipe to this pipe, re-resolving each manager index from its
    ''' loss ID. A missing other pipe is a no-op. The other pipe's own losses are only read.
    ''' </summary>
    Public Sub CombineLossesFromPipe(ByRef OtherPipeIndex As Integer)
        If EXE_Mode Then On Error Resume Next
        'adds all losses from another pipe index into the current pipe
        Dim AddLossIndex As Integer
        If PipeObj(OtherPipeIndex) Is Nothing Then Exit Sub
        With PipeObj(OtherPipeIndex).AddLossObj
            Dim i As Integer
            ' NumAddLosses is read once when the loop starts.
            For i = 1 To .NumAddLosses
                AddLossIndex = AddLossMgr.GetAddLossIndex(.LossID(i))
                mvarAddLossObj.AddNewLoss(.LossCategory(i), .LossID(i), .Quantity(i), .Angle(i), .AreaRatio(i), AddLossIndex)
            Next
        End With
        mvarPipeLossString = mvarAddLossObj.BuildLossString()
        ' The loss string and loss K are rebuilt once after all losses are appended, not per loss.
        UpdateAdditionalLossK(diaChangeEnum.diaInput)
    End Sub
    ''' <summary>
    ''' A SourcePipeIndex of 0 means this pipe, using its own index and geometry; otherwise the
    ''' given index and geometry are used. Geometry 0 reads a single true size; any other value
    ''' reads two non-cylindrical dimensions plus a diameter. ErrorFlag and ErrorString are cleared
    ''' first, so they only report this call.
    ''' </summary>
    Public Sub ChkPipeMSTConsistency(ByRef SourcePipeIndex As Integer, ByRef SourcePipeGeom As Integer, ByRef ErrorFlag As Integer, ByRef ErrorString As String)
        Dim sourceid As Single
        Dim sourceiDunits As String
        Dim sourcenon1 As Single
        Dim sourcenon1units As String
        Dim sourcenon2 As Single
        Dim sourcenon2units As String
        Dim sid As Integer
        Dim stype As Integer

        ErrorFlag = 0
        ErrorString = ""
        If SourcePipeIndex = 0 Then
            sid = PipeIndex
            stype = mvarGeometry
        Else
            sid = SourcePipeIndex
            stype = SourcePipeGeom
        End If

        If stype = 0 Then
            GetTrueSize(sid, sourceid, sourceiDunits)
        Else
            GetTrueDimNonCyl(sid, sourcenon1, sourcenon1units, sourcenon2, sourcenon2units, sourceid, sourceiDunits)
        End If

        ' Conversion happens only when the source is this pipe and both unit strings exist. The
        ' value goes into feet and then into the pipe's current units, which are kept. For
        ' example, 24 in into a pipe showing ft gives 24 × (1/12) × 1 = 2 ft, assuming the two
        ' factors convert into and out of feet. Otherwise the source value and its units are
        ' copied unchanged.
        If sourceid > 0 And stype = 0 Then
            If SourcePipeIndex = 0 And UnitsExist(sourceiDunits) And UnitsExist(mvarIDUnits) Then
                mvarID = sourceid * Convert_To_Feet(sourceiDunits) * Convert_From_Feet(mvarIDUnits)
                mvarIDUnits = Trim(mvarIDUnits)
            Else
                mvarID = sourceid
                mvarIDUnits = Trim(sourceiDunits)
            End If
        ElseIf sourcenon1 > 0 And sourcenon2 > 0 And stype <> 0 Then
            If SourcePipeIndex = 0 And UnitsExist(sourcenon1units) And UnitsExist(mvarNonCylinderDimension1Units) Then
                mvarNonCylinderDimension1 = sourcenon1 * Convert_To_Feet(sourcenon1units) * Convert_From_Feet(mvarNonCylinderDimension1Units)
                mvarNonCylinderDimension1Units = Trim(mvarNonCylinderDimension1Units)
            Else
                mvarNonCylinderDimension1 = sourcenon1
                mvarNonCylinderDimension1Units = sourcenon1units
            End If
            If SourcePipeIndex = 0 And UnitsExist(sourcenon2units) And UnitsExist(mvarNonCylinderDimension2Units) Then
                mvarNonCylinderDimension2 = sourcenon2 * Convert_To_Feet(sourcenon2units) * Convert_From_Feet(mvarNonCylinderDimension2Units)
                mvarNonCylinderDimension2Units = Trim(mvarNonCylinderDimension2Units)
            Else
                mvarNonCylinderDimension2 = sourcenon2
                mvarNonCylinderDimension2Units = sourcenon2units
            End If
            'if the alternate front diameter is input
            'but there is nothing input for diameter
            If SourcePipeIndex = 0 And UnitsExist(sourceiDunits) And UnitsExist(mvarIDUnits) Then
                mvarID = sourceid * Convert_To_Feet(sourceiDunits) * Convert_From_Feet(mvarIDUnits)
                mvarIDUnits = Trim(mvarIDUnits)
            Else
                mvarID = sourceid
                mvarIDUnits = Trim(sourceiDunits)
            End If
        ElseIf Not EmptyString(Material) Or Not EmptyString(Size) Or Not EmptyString(MaterialType) Then
            ErrorString = "Pipe " & ToSTR(mvarNumber) & ", error setting '" & Material & " " & Size & " " & MaterialType
            ErrorFlag = 1
        End If
    End Sub
    ''' <summary>
    ''' Refreshes values derived from a new diameter: IDChange runs first, then area, loss K, wall
    ''' thickness and convection coefficients. Loss K is recomputed only when the pipe has a loss
    ''' string. The size-copy method above only writes dimension fields, so these derived values are
    ''' refreshed here.
    ''' </summary>
    Public Sub UpdatePipeOnMSTAndIDChange()
        IDChange()
        CalcPipeArea(diaChangeEnum.diaInput, False)
        'kd does not need to be recalculated as it is not affected by u or d
        If Len(PipeLossString) > 0 Then UpdateAdditionalLossK(diaChangeEnum.diaInput)
        UpdateHTWallThickness(diaChangeEnum.diaInput)
        'Values arent changed, but resupdate to be safe
        UpdateConvCoefficients(0)
    End Sub

    ''' <summary>
    ''' Linear search for the first row whose RowData equals ItemID. It returns 0 when no row
    ''' matches, which is the same value a match in row 0 gives.
    ''' </summary>
    Private Function GetIndexForGridItem(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ItemID As Integer) As Integer

        Dim i As Integer
        For i = 0 To GEGrid.Rows - 1 Step 1
            If GEGrid.RowData(i) = ItemID Then
                GetIndexForGridItem = i
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Works as an iterator. The caller passes StartIndex 0 first, then each previous result, and
    ''' stops when 0 comes back. Rows are found by item ID each time, so the sequence follows the
    ''' grid's current rows.
    ''' </summary>
    Public Function GetGlobalEditGridDependents(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef IndependentIndex As Integer, ByRef StartIndex As Integer) As Integer
        Dim i As Integer
        Dim NextIndex As Integer
        Dim RowItem As Object
        Select Case IndependentIndex
            ' For items 4, 8 and 9 the chain runs 4, 5, 6, 8, 9, then the loss rows 55–59, 66 and
            ' 67. For example, with only 57 and 67 present among those, the calls return the rows
            ' of 4, 5, 6, 8, 9, 57, 67 and then 0.
            Case GetIndexForGridItem(GEGrid, 4), GetIndexForGridItem(GEGrid, 9), GetIndexForGridItem(GEGrid, 8)
                'for pipes columns dependent on the independent item
                If StartIndex = 0 Then
                    GetGlobalEditGridDependents = GetIndexForGridItem(GEGrid, 4)
                ElseIf StartIndex = GetIndexForGridItem(GEGrid, 4) Then
                    GetGlobalEditGridDependents = GetIndexForGridItem(GEGrid, 5)
                ElseIf StartIndex = GetIndexForGridItem(GEGrid, 5) Then
                    GetGlobalEditGridDependents = GetIndexForGridItem(GEGrid, 6)
                ElseIf StartIndex = GetIndexForGridItem(GEGrid, 6) Then
                    GetGlobalEditGridDependents = GetIndexForGridItem(GEGrid, 8)
                ElseIf StartIndex = GetIndexForGridItem(GEGrid, 8) Then
                    GetGlobalEditGridDependents = GetIndexForGridItem(GEGrid, 9)
                ElseIf StartIndex = GetIndexForGridItem(GEGrid, 9) Then
                    ' Absent items return 0, so each fallback skips to the next item in the list
                    ' that exists in the grid.
                    NextIndex = GetIndexForGridItem(GEGrid, 55)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 56)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 57)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 58)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 59)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 66)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 67)
                    GetGlobalEditGridDependents = NextIndex
                ElseIf StartIndex = GetIndexForGridItem(GEGrid, 55) Then
                    NextIndex = GetIndexForGridItem(GEGrid, 56)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 57)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 58)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 59)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 66)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 67)
                    GetGlobalEditGridDependents = NextIndex
                ElseIf StartIndex = GetIndexForGridItem(GEGrid, 56) Then
                    NextIndex = GetIndexForGridItem(GEGrid, 57)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 58)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 59)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 66)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 67)
                    GetGlobalEditGridDependents = NextIndex
                ElseIf StartIndex = GetIndexForGridItem(GEGrid, 57) Then
                    NextIndex = GetIndexForGridItem(GEGrid, 58)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 59)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 66)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 67)
                    GetGlobalEditGridDependents = NextIndex
                ElseIf StartIndex = GetIndexForGridItem(GEGrid, 58) Then
                    NextIndex = GetIndexForGridItem(GEGrid, 59)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 66)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 67)
                    GetGlobalEditGridDependents = NextIndex
                ElseIf StartIndex = GetIndexForGridItem(GEGrid, 59) Then
                    NextIndex = GetIndexForGridItem(GEGrid, 66)
                    If NextIndex = 0 Then NextIndex = GetIndexForGridItem(GEGrid, 67)
                    GetGlobalEditGridDependents = NextIndex
                ElseIf StartIndex = GetIndexForGridItem(GEGrid, 66) Then
                    NextIndex = GetIndexForGridItem(GEGrid, 67)
                    GetGlobalEditGridDependents = NextIndex
                Else
                    'retain indexcalc
                    GetGlobalEditGridDependents = 0
                End If

            ' For items 66 and 67 the shorter chain is 4, 8, 66, 67. After 67 no branch matches,
            ' so the function's default 0 ends the walk.
            Case GetIndexForGridItem(GEGrid, 66), GetIndexForGridItem(GEGrid, 67)
                'for pipes columns dependent on the independent item
                If StartIndex = 0 Then
                    GetGlobalEditGridDependents = GetIndexForGridItem(GEGrid, 4)
                ElseIf StartIndex = GetIndexForGridItem(GEGrid, 4) Then
                    GetGlobalEditGridDependents = GetIndexForGridItem(GEGrid, 8)
                ElseIf StartIndex = GetIndexForGridItem(GEGrid, 8) Then
                    GetGlobalEditGridDependents = GetIndexForGridItem(GEGrid, 66)
                ElseIf StartIndex = GetIndexForGridItem(GEGrid, 66) Then
                    GetGlobalEditGridDependents = GetIndexForGridItem(GEGrid, 67)
                End If

            ' Only the first call can return a row. If the independent row is HT resistance,
            ' ambient temperature, system-property U or HT area, and the grid contains an HT model
            ' row, the row of item 25 is returned.
            Case Else ' all others
                If StartIndex = 0 Then
                    With GEGrid
                        RowItem = .RowData(IndependentIndex)
                        If RowItem = CPipe.pipelistItems.pipelistHTResistance OrElse RowItem = CPipe.pipelistItems.pipelistAmbTemp OrElse RowItem = CPipe.pipelistItems.pipelistSysPropU OrElse RowItem = CPipe.pipelistItems.pipelistHTArea Then
                            For i = 0 To .Rows - 1
                                If .RowData(i) = CPipe.pipelistItems.pipelistHTModel Then
                                    GetGlobalEditGridDependents = GetIndexForGridItem(GEGrid, 25)
                                End If
                            Next
                        End If
                    End With
                Else
                    ' StartIndex is ByRef, so the caller's cursor is reset to 0 and the returned 0
                    ' ends its iteration.
                    StartIndex = 0
                End If
        End Select
    End Function


    Public Property rho() As Single
        Get
            'Attention: DOES this property get used???
            rho = mvarrho
        End Get
        Set(ByVal Value As Single)
            ''Attention: So, is this property being given a value?
            Dim Fluid As CFluid
            Fluid = New CFluid

            ' Density-dependent values are refreshed only on a real change. These are the
            ' head-to-pressure factor from gravity and the fixed constant, and a pump junction
            ' directly downstream.
            If mvarrho <> Value Then
                mvarrho = Value
                mvarHToP = mvarrho * COMPDATA.SystemData.Gravity * 0.0069444438888889
                ' do check on downstreampump
                If DownstreamJctIndex > 0 Then
                    If JctObj(DownstreamJctIndex).JctType = JunctionTypeEnum.PUMP Then
                        Call JctObj(DownstreamJctIndex).JPump.UpdateDensityDependentValues()
                    End If
                End If
            End If

            ' Unlike the block above, the NSL rescale runs on every assignment, provided density
            ' and the solver-reduced diameter are positive. It only runs when the viscosity model
            ' is the NSL curve and the fluid's scale diameter is positive.
            If mvarrho > 0# And IDFeet(diaChangeEnum.diaSolverReduced) > 0 Then
                Select Case COMPDATA.SystemData.VariableProperties
                    ' In these settings each pipe carries its own fluid, so the pipe's FluidIndex
                    ' and its own ViscosityData model are used. ViscosityData must therefore be
                    ' set before density is assigned.
                    Case SYSTEM_VAR_PROPERTIES.VARPROP_PIPE_AND_NODE, SYSTEM_VAR_PROPERTIES.VARPROP_PIPE_ONLY
                        If ViscosityData.ViscosityModel = GlobalMod.CSystemProperties.VISCOSITY_MODELS.VISC_USE_NSL_CURVE Then
                            Fluid = COMPDATA.SystemData.ProjectFluid(FluidIndex)
                            If Fluid.NSLScaleIDFeet > 0 Then
                                NSLCalcScaledCurve(Fluid.NSLScaleIDFeet, Fluid.NSLScaleData, IDFeet(diaChangeEnum.diaSolverReduced), NSLResistanceData, rho)
                            End If
                            Fluid = Nothing
                        End If
                    ' Other settings use project fluid 1 and the system-wide viscosity model.
                    Case Else
                        'using global properties or node-only
                        'modify the global NSL data
                        Fluid = COMPDATA.SystemData.ProjectFluid(1)
                        If COMPDATA.SystemData.ViscosityData.ViscosityModel = GlobalMod.CSystemProperties.VISCOSITY_MODELS.VISC_USE_NSL_CURVE Then
                            Fluid = COMPDATA.SystemData.ProjectFluid(1)
                            If Fluid.NSLScaleIDFeet > 0 Then
                                NSLCalcScaledCurve(Fluid.NSLScaleIDFeet, Fluid.NSLScaleData, IDFeet(diaChangeEnum.diaSolverReduced), NSLResistanceData, rho)
                            End If
                            Fluid = Nothing
                        End If
                End Select
            End If

        End Set
    End Property

    ''' <summary>
    ''' Stores viscosity only; unlike density, nothing is recomputed here.
    ''' </summary>
    Public Property mu() As Single
        Get
            mu = mvarmu
        End Get
        Set(ByVal Value As Single)
            mvarmu = Value
        End Set
    End Property
    Public ReadOnly Property LengthTotalMeters() As Single
        Get
            LengthTotalMeters = mvarLengthTotalMeters
        End Get
    End Property


    ''' <summary>
    ''' The setter stores the given object as is. Density assignment in pipe-only and pipe-and-node
    ''' modes reads its ViscosityModel.
    ''' </summary>
    Public Property ViscosityData() As CViscosityModel
        Get
            If EXE_Mode Then On Error Resume Next
            ViscosityData = mvarViscosityData
        End Get
        Set(ByVal Value As CViscosityModel)
            If EXE_Mode Then On Error Resume Next
            mvarViscosityData = Nothing
            mvarViscosityData = Value
        End Set
    End Property

End Class
