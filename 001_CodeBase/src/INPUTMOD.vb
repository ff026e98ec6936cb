Option Strict Off
Option Explicit On

''' <summary>
''' Fills and arranges the model data window (InputForm): the general data and notes, the pipe
''' grids and one grid of each junction type present, in the order of the object numbers. The
''' window keeps its lists and grids in a hidden panel; the Set...ToTab routines put each on the
''' page of its tab (FormNum 2 the model data window, 3 the output window).
''' </summary>
Module INPUTMOD

    ' Pipe and junction indexes (into PipeObj and JctObj) in order of their numbers.
    Private MDPipeOrder As New List(Of Integer)
    Private MDJctOrder As New List(Of Integer)

    ''' <summary>Joined to the model data window's Load in its New.</summary>
    Friend Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        SetFonts(FORMInput)
        FormInputFillData()
        ArrangeFormInput()
    End Sub

    ''' <summary>Fills every list and grid of the model data window from the model.</summary>
    Friend Sub FormInputFillData()
        If FORMInput Is Nothing Then Exit Sub
        SortInputDataByTag()
        FillMDGeneral()
        FillMDNotes()
        FillMDPipeGrid(0)
        FillMDPipeElevations()
        FillMDJctGrid(0, 0)
        FillMDJctTransient()
        FillOrHideJctRawData()
    End Sub

    ''' <summary>Orders the defined pipes and junctions by their numbers for the grids.</summary>
    Friend Sub SortInputDataByTag()
        Dim i As Integer
        MDPipeOrder.Clear()
        MDJctOrder.Clear()
        If PipeObj IsNot Nothing Then
            For i = 1 To Math.Min(MaxPipeIndex, UBound(PipeObj))
                If PipeObj(i) IsNot Nothing Then MDPipeOrder.Add(i)
            Next i
        End If
        If JctObj IsNot Nothing Then
            For i = 1 To Math.Min(MaxJctIndex, UBound(JctObj))
                If JctObj(i) IsNot Nothing Then MDJctOrder.Add(i)
            Next i
        End If
        MDPipeOrder.Sort(Function(a As Integer, b As Integer) PipeObj(a).Number.CompareTo(PipeObj(b).Number))
        MDJctOrder.Sort(Function(a As Integer, b As Integer) JctObj(a).Number.CompareTo(JctObj(b).Number))
    End Sub

    ''' <summary>The General page: the scenario and the number of pipes, junctions and annotations.</summary>
    Private Sub FillMDGeneral()
        With FORMInput.LST_GeneralInput
            .Items.Clear()
            If ScenarioMgr IsNot Nothing Then .Items.Add("Scenario" & vbTab & ScenarioMgr.CurrentPathName)
            .Items.Add("Pipes" & vbTab & CStr(MDPipeOrder.Count))
            .Items.Add("Junctions" & vbTab & CStr(MDJctOrder.Count))
            If AnnotationMgr IsNot Nothing Then .Items.Add("Annotations" & vbTab & CStr(AnnotationMgr.NumAnnotations))
        End With
    End Sub

    ''' <summary>The Notes page: the notes of every pipe and junction that has some, pipes first.</summary>
    Friend Sub FillMDNotes()
        If FORMInput Is Nothing Then Exit Sub
        With FORMInput.LST_GeneralNotes
            .Items.Clear()
            For Each i As Integer In MDPipeOrder
                If Trim(PipeObj(i).Notes) <> "" Then .Items.Add("Pipe " & CStr(PipeObj(i).Number) & vbTab & PipeObj(i).Notes.Replace(vbCrLf, " "))
            Next
            For Each i As Integer In MDJctOrder
                If Trim(JctObj(i).Notes) <> "" Then .Items.Add("Junction " & CStr(JctObj(i).Number) & vbTab & JctObj(i).Notes.Replace(vbCrLf, " "))
            Next
        End With
    End Sub

    ''' <summary>
    ''' The Pipes grid: the header of the chosen model data parameters (GeneralPipeDataObj), then a
    ''' row for each pipe chosen in the Model Data Control (ShowInModelData), or only row GridRow
    ''' again when it is above 0. A column gets its value by its heading; RowData holds the pipe
    ''' index. The Fittings & Losses grid is filled with it.
    ''' </summary>
    Friend Sub FillMDPipeGrid(ByVal GridRow As Integer)
        If FORMInput Is Nothing Or GeneralPipeDataObj Is Nothing Then Exit Sub
        FillMDPipeLossGrid()
        Dim Grid As RENVEVIAGrid = FORMInput.GRD_PipeInput
        If GridRow > 0 And GridRow < Grid.Rows Then
            Dim PipeIndex As Integer = CInt(Grid.RowData(GridRow))
            If PipeIndex > 0 Then
                WritePipeRow(Grid, GridRow, PipeIndex)
                Exit Sub
            End If
        End If
        Grid.InitAFTGrid(FORMInput.Name, True)
        GeneralPipeDataObj.LoadMDHeader(Grid)
        ColorMDHeader(Grid)
        Grid.Rows = 1
        For Each i As Integer In MDPipeOrder
            If PipeObj(i).ShowInModelData = 0 Then Continue For
            Grid.Rows = Grid.Rows + 1
            WritePipeRow(Grid, Grid.Rows - 1, i)
        Next
        ' Columns and rows fitted to their text, the header row to its two lines.
        SizeGridGeneric(Grid, 10, 0, True)
    End Sub

    ''' <summary>
    ''' The Fittings & Losses grid, a row for each pipe of the Pipes grid: its number, name and total
    ''' K, then each of its fittings and losses as the Summary of its Fittings & Losses window lists
    ''' them: the name, the K (times the quantity) and the quantity. RowData holds the pipe index.
    ''' </summary>
    Friend Sub FillMDPipeLossGrid()
        Dim Grid As RENVEVIAGrid = FORMInput.GRD_PipeLossInput
        Dim Pipes() As Integer = MDPipeOrder.Where(Function(i) PipeObj(i).ShowInModelData <> 0).ToArray()
        Dim Most As Integer = Pipes.Select(Function(i) PipeObj(i).AddLossObj.NumAddLosses).DefaultIfEmpty(0).Max()
        Dim Headings() As String = {"Pipe", "Name", "Total K"}.Concat(Enumerable.Range(1, Most).SelectMany(Function(n) {"Fitting/Loss #" & n, "K", "Quantity"})).ToArray()
        Grid.InitAFTGrid(FORMInput.Name, True)
        Grid.Rows = 1
        Grid.Cols = Headings.Length
        For c As Integer = 0 To Headings.Length - 1
            Grid.TextMatrix(0, c) = Headings(c)
        Next
        ColorMDHeader(Grid)
        For Each i As Integer In Pipes
            Grid.AddItem(String.Join(vbTab, {CStr(PipeObj(i).Number), PipeObj(i).Name, Format(PipeObj(i).Losses, "Fixed")}.Concat(Enumerable.Range(1, PipeObj(i).AddLossObj.NumAddLosses).SelectMany(Function(k) PipeLossCells(PipeObj(i), k)))))
            Grid.RowData(Grid.Rows - 1) = i
        Next
        SizeGridGeneric(Grid, 10, 0, True)
    End Sub

    ''' <summary>
    ''' The name, K and quantity of loss k of Pipe as its Fittings & Losses window's Summary shows
    ''' them: an area change with its angle and area ratio, the additional K as Added K value, a
    ''' flange or a flow dependent K with no number.
    ''' </summary>
    Private Function PipeLossCells(ByVal Pipe As CPipe, ByVal k As Integer) As String()
        With Pipe.AddLossObj
            If .LossCategory(k) = CAddLoss.addlossCatEnum.addlossCatSpecial Then Return {AddLossMgr.GetSpecialTypeTextFrom(.LossID(k)) & If(.LossID(k) >= CAddLoss.addlossSpecialLossEnum.addlossSpecialLossAdditional, "", ", " & If(.Angle(k) > 179 Or .Angle(k) < 1, "Abrupt", "Angle=" & ToSTR(.Angle(k)) & " deg.") & ", AR=" & ToSTR(.AreaRatio(k))), Format(.CalcSpecialAddLoss(k), "###0.00"), CStr(.Quantity(k))}
            Dim Item As CAddLoss = AddLossMgr.AddLossItem(.LossIndex(k))
            Dim LossK As String = If(Item.IsDynamicK Or Item.Category = CAddLoss.addlossCatEnum.addlossCatFlange, GetSpecialOutputText(GetSpecialOutputFlags(3, False)), Format(Item.CalcLossForItem(-1, CSng(Pipe.IDFeet(diaChangeEnum.diaInput))) * .Quantity(k), "###0.00"))
            Return {Item.GetDisplayName(2, True), LossK, CStr(.Quantity(k))}
        End With
    End Function

    Private Sub WritePipeRow(ByVal Grid As RENVEVIAGrid, ByVal Row As Integer, ByVal PipeIndex As Integer)
        Dim c As Integer
        Dim Pipe As CPipe = PipeObj(PipeIndex)
        Grid.RowData(Row) = PipeIndex
        Grid.TextMatrix(Row, 0) = CStr(Pipe.Number)
        For c = 1 To Grid.Cols - 1
            Grid.TextMatrix(Row, c) = PipeCellText(Pipe, Replace(Grid.TextMatrix(0, c), vbCrLf, " "))
        Next c
        ColorMDRow(Grid, Row, Function(Level) ParentPipeCells(Grid, Row, Pipe.Number, Level))
    End Sub

    ''' <summary>
    ''' The cells of row Row's pipe Number as the current scenario's ancestor Level (1 the parent)
    ''' holds it; Nothing in the base scenario and for a pipe that ancestor lacks.
    ''' </summary>
    Private Function ParentPipeCells(ByVal Grid As RENVEVIAGrid, ByVal Row As Integer, ByVal Number As Integer, ByVal Level As Integer) As String()
        Dim DataString As String = AncestorData(2, Number, Level)
        If DataString Is Nothing Then Return Nothing
        Dim Parent As New CPipe
        Parent.ThisIsATempObj = True
        Parent.ParseData(DataString, appNumbers.appNumberCurrent, 0)
        ' Whether a pipe is defined is worked out from the model as it stands.
        Return Enumerable.Range(0, Grid.Cols).Select(Function(c) If(c = 0 Or Grid.TextMatrix(0, c) = "Pipe" & vbCrLf & "Defined", Grid.TextMatrix(Row, c), PipeCellText(Parent, Replace(Grid.TextMatrix(0, c), vbCrLf, " ")))).ToArray()
    End Function

    ''' <summary>
    ''' The data string of junction (ObjType 1) or pipe (2) Number in the current scenario's
    ''' ancestor Level (1 the parent, 2 the parent's parent...); Nothing in the base scenario, past
    ''' it and for an object the ancestor lacks. For an ancestor above the parent the scenario
    ''' manager's parent data is built for the ancestor's child, then set back to the current's.
    ''' </summary>
    Private Function AncestorData(ByVal ObjType As Integer, ByVal Number As Integer, ByVal Level As Integer) As String
        If ScenarioMgr Is Nothing Then Return Nothing
        Dim Current As Integer = ScenarioMgr.CurrentNumber
        Dim Child As Integer = Current
        If Level > 1 Then
            ScenarioMgr.GetScenarioAncestor(Current, Level - 1, "", Child)
            If Child = 0 Then Return Nothing
            ScenarioMgr.BuildParentData(Child)
        End If
        Dim Index As Integer = ScenarioMgr.FindParentArrayIndex(ObjType, Number)
        Dim DataString As String = Nothing
        If Index > 0 And ObjType = 1 Then ScenarioMgr.GetParentJctInfo(Index, Number, DataString)
        If Index > 0 And ObjType = 2 Then ScenarioMgr.GetParentPipeInfo(Index, Number, DataString)
        If Level > 1 Then ScenarioMgr.BuildParentData(Current)
        Return DataString
    End Function

    ''' <summary>
    ''' The cells of junction JctIndex as the current scenario's ancestor Level (1 the parent)
    ''' holds it, written as a row of Grid that is taken away again; Nothing in the base scenario
    ''' and for a junction that ancestor lacks.
    ''' </summary>
    Private Function ParentJctCells(ByVal Grid As RENVEVIAGrid, ByVal JctIndex As Integer, ByVal Level As Integer) As String()
        Dim DataString As String = AncestorData(1, JctObj(JctIndex).Number, Level)
        If DataString Is Nothing Then Return Nothing
        Dim Parent As New CJctCommon
        Parent.InitializeJctType(JctObj(JctIndex).JctType)
        Parent.ThisIsATempObj = True
        Parent.ParseData(DataString, False, appNumbers.appNumberCurrent, 0, -1)
        Parent.Defined = JctObj(JctIndex).Defined
        Parent.FillMDGrid(JctObj(JctIndex).JctType, 0, Grid, 0)
        Dim Cells() As String = Enumerable.Range(0, Grid.Cols).Select(Function(c) Grid.TextMatrix(Grid.Rows - 1, c)).ToArray()
        Grid.RemoveItem(Grid.Rows - 1)
        Return Cells
    End Function

    ''' <summary>The header row in the Model Data Control's header colour, or plain when black and white is chosen.</summary>
    Private Sub ColorMDHeader(ByVal Grid As RENVEVIAGrid)
        SetGridCellColor(Grid, If(MDPref.ShowGridsBW, Grid.BackColorFixed, MDPref.HeaderColor), 0, 0, 0, Grid.Cols - 1)
    End Sub

    ''' <summary>
    ''' Row Row in a scenario colour of the Model Data Control, each of its cells that differs from
    ''' the object's cells in that scenario's parent marked as the control's data change type says:
    ''' 1 the highlight colour, 2 an outline, 3 both. AncestorCells(Level) gives the object's cells
    ''' in the current scenario's ancestor Level (1 the parent), Nothing where there is none. With
    ''' Current Scenario Only the row is of the current scenario (the last colour); with All
    ''' Ancestors, of the nearest scenario from the current one up whose data of the object differs
    ''' from its parent's (or the base scenario), in its colour: Ancestor #1 the parent's, and the
    ''' first colour for one past the list.
    ''' </summary>
    Private Sub ColorMDRow(ByVal Grid As RENVEVIAGrid, ByVal Row As Integer, ByVal AncestorCells As Func(Of Integer, String()))
        Dim c As Integer
        Dim Level As Integer = 0
        Dim Cells() As String = Enumerable.Range(0, Grid.Cols).Select(Function(k) Grid.TextMatrix(Row, k)).ToArray()
        Dim ParentCells() As String = AncestorCells(1)
        With MDPref
            If .MDDisplayType = MDDisplayTypeEnum.mddisplaytypeAncentors Then
                Do While ParentCells IsNot Nothing AndAlso Enumerable.Range(1, Grid.Cols - 1).All(Function(k) ParentCells(k) = Cells(k))
                    Level = Level + 1
                    Cells = ParentCells
                    ParentCells = AncestorCells(Level + 1)
                Loop
            End If
            If .NumScenarioColors > 0 Then SetGridCellColor(Grid, .ScenarioColors(Math.Max(.NumScenarioColors - Level, 1)), Row, 1, Row, Grid.Cols - 1)
            If ParentCells Is Nothing Then Exit Sub
            For c = 1 To Math.Min(Grid.Cols, ParentCells.Length) - 1
                If ParentCells(c) <> Cells(c) Then
                    If .DataChangeType = 1 Or .DataChangeType = 3 Then SetGridCellColor(Grid, .DataChangeColor, Row, c)
                    If .DataChangeType = 2 Or .DataChangeType = 3 Then Grid.DrawOutlineBorder(Row, c, 1)
                End If
            Next c
        End With
    End Sub

    ''' <summary>
    ''' The Pipe Elevations page, shown when the Model Data Control's Show Pipe Elevation Data is
    ''' ticked: a row for each chosen pipe that MDPref.PipeElevStyle asks for (1 those with
    ''' intermediate elevations, 2 those not horizontal, 3 all) with its inlet, intermediate and
    ''' outlet elevations in its elevation units.
    ''' </summary>
    Private Sub FillMDPipeElevations()
        Dim Grid As RENVEVIAGrid = FORMInput.GRD_PipeElevation
        Dim Page As C1.Win.C1Command.C1DockingTabPage = TryCast(Grid.Parent, C1.Win.C1Command.C1DockingTabPage)
        If Page Is Nothing Then
            Page = New C1.Win.C1Command.C1DockingTabPage With {.Text = "Pipe Elevations"}
            FORMInput.TAB_MDPipes.TabPages.Add(Page)
            PutOnPage(Grid, Page)
        End If
        Page.TabVisible = MDPref.PipeElevStyle > 0
        Dim Headings() As String = {"Pipe", "Inlet" & vbCrLf & "Elevation", "Intermediate" & vbCrLf & "Elevations", "Outlet" & vbCrLf & "Elevation", "Elevation" & vbCrLf & "Units"}
        Grid.Rows = 1
        Grid.Cols = Headings.Length
        For c As Integer = 0 To Headings.Length - 1
            Grid.TextMatrix(0, c) = Headings(c)
        Next
        ColorMDHeader(Grid)
        If MDPref.PipeElevStyle = 0 Then Exit Sub
        For Each i As Integer In MDPipeOrder
            With PipeObj(i)
                If .ShowInModelData = 0 Or .NumLengthSegments < 1 Then Continue For
                Dim Elevations As New List(Of Single) From {.BeginElevation}
                For Segment As Integer = 1 To .NumLengthSegments
                    Elevations.Add(.LengthSegmentEndElev(Segment))
                Next
                If MDPref.PipeElevStyle = 1 And Elevations.Count < 3 Then Continue For
                If MDPref.PipeElevStyle = 2 And Elevations.All(Function(e) e = Elevations(0)) Then Continue For
                Grid.AddItem(CStr(.Number) & vbTab & ToSTR(Elevations.First()) & vbTab & String.Join(", ", Elevations.Skip(1).Take(Elevations.Count - 2).Select(Function(e) ToSTR(e))) & vbTab & ToSTR(Elevations.Last()) & vbTab & .ElevationUnits)
                Grid.RowData(Grid.Rows - 1) = i
            End With
        Next
        SizeGridGeneric(Grid, 10, 0, True)
    End Sub

    ''' <summary>
    ''' The value of Pipe under the heading Heading, in the units of the pipe's window (a flow area
    ''' or wetted perimeter worked out from the diameter in the diameter's units); "" for a value
    ''' not given and for a heading not listed here.
    ''' </summary>
    Private Function PipeCellText(ByVal Pipe As CPipe, ByVal Heading As String) As String
        Dim Layer As Integer = Array.FindIndex(HTLayerNames, Function(n) Heading.StartsWith(n & " ")) + 1
        If Layer > 0 Then Return HTLayerCellText(Pipe.HTResistance(Layer), Heading.Substring(HTLayerNames(Layer - 1).Length + 1))
        Dim Geometry As Integer = Pipe.Geometry
        Dim Modelled As Integer = Pipe.HeatTransferModel
        Select Case Heading
            Case "Name"
                Return Pipe.Name
            Case "Pipe Defined"
                Return If(Pipe.IsPipeDefined(False), "Yes", "No")
            Case "Length"
                Return CStr(Pipe.LengthTotal)
            Case "Length Units"
                Return Pipe.LengthUnits
            Case "Hydraulic Diameter"
                ' An annulus, a flow area or a duct has the 4A/P the pipe works out from its dimensions.
                If (Geometry = PipeGeomEnum.pipeGeomAnnulus Or Geometry = PipeGeomEnum.pipeGeomNonCylinder Or Geometry = PipeGeomEnum.pipeGeomRectangular) And UnitsExist(Pipe.IDUnits) Then Return ToSTR(CSng(Pipe.IDFeet(diaChangeEnum.diaInput) * Convert_From_Feet(Pipe.IDUnits)))
                Return CStr(Pipe.ID)
            Case "Hydraulic Diam. Units"
                Return Pipe.IDUnits
            Case "Material"
                Return Pipe.Material
            Case "Size"
                Return Pipe.Size
            Case "Type"
                Return Pipe.MaterialType
            Case "Geometry"
                Return PIPEMod.GeometryText(Pipe.Geometry)
            Case "Design Factor"
                Return CStr(Pipe.DesignFactor)
            Case "Junctions (Up,Down)"
                Return JctNumberText(Pipe.UpstreamJctLabel) & "," & JctNumberText(Pipe.DownstreamJctLabel)
            Case "Friction Data Set"
                Return If(EmptyString(Pipe.RoughnessDB), "Unspecified", Pipe.RoughnessDB)
            Case "Roughness", "Roughness Units"
                Select Case Pipe.RoughnessType
                    Case RoughTypeEnum.e, RoughTypeEnum.Resistance
                        Return If(Heading = "Roughness", ValueIfUnits(Pipe.Roughness, Pipe.RoughnessUnits), UnitsIfGiven(Pipe.RoughnessUnits))
                    Case RoughTypeEnum.eRelative, RoughTypeEnum.CHazen, RoughTypeEnum.FrictionFactor
                        Return If(Heading = "Roughness", ToSTR(Pipe.Roughness), PIPEMod.GetRoughText(Pipe.RoughnessType))
                    Case RoughTypeEnum.Frictionless
                        Return If(Heading = "Roughness", "Frictionless", "")
                End Select
                Return If(Heading = "Roughness", PIPEMod.GetRoughText(Pipe.RoughnessType), "")
            Case "Losses (K)"
                Return ToSTR(Pipe.Losses)
            Case "Added Equivalent Length"
                Return ToSTR(Pipe.PipeTotalEquivLengthFeet * If(COMPDATA.SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_Metric, Convert_From_Feet("meters"), 1.0!))
            Case "Equivalent Length Units"
                Return If(COMPDATA.SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_Metric, "meters", "feet")
            Case "Design Factor For Losses"
                Return ToSTR(Pipe.DesignFactorLosses)
            Case "Design Factor Heat Transfer"
                Return ToSTR(Pipe.DesignFactorHeatTransfer)
            Case "Scaling Factor (%)"
                Return ToSTR(Pipe.ScalingFactor(diaChangeEnum.diaInput))
            Case "Scaled Hyd. Diam."
                Return ValueIfUnits(CSng(Pipe.IDFeet(diaChangeEnum.diaInputReduced) * Convert_From_Feet(Pipe.IDUnits)), Pipe.IDUnits)
            Case "Scaled Hyd. Diam. Units"
                Return UnitsIfGiven(Pipe.IDUnits)
            Case "Number Parallel Pipes"
                Return ToSTR(Pipe.NumParallelPipes)
            Case "Initial Flow"
                Return ValueIfUnits(CSng(Pipe.InitialFlow), Pipe.InitialFlowUnits)
            Case "Initial Flow Units"
                Return UnitsIfGiven(Pipe.InitialFlowUnits)
            Case "Thermal Boundary"
                Return Choose(Modelled + 1, "Adiabatic", "Isothermal", "Convective Heat Transfer", "Constant Heat Flux", "Constant Heat Rate", "Convective Heat Transfer and Heat Flux")
            Case "Ambient Temp."
                Return ValueIfUnits(Pipe.AmbientTemperature, Pipe.AmbientTemperatureUnits)
            Case "Ambient Temp. Units"
                Return UnitsIfGiven(Pipe.AmbientTemperatureUnits)
            Case "Heat Flux/Rate"
                If Modelled = 3 Or Modelled = 4 Then Return ValueIfUnits(Pipe.U, Pipe.U_Units)
                If Modelled = 5 Then Return ValueIfUnits(Pipe.HeatFluxWithConvection, Pipe.HeatFluxWithConvectionUnits)
            Case "Heat Flux/ Rate Units"
                If Modelled = 3 Or Modelled = 4 Then Return UnitsIfGiven(Pipe.U_Units)
                If Modelled = 5 Then Return UnitsIfGiven(Pipe.HeatFluxWithConvectionUnits)
            Case "Heat Transfer Geometry"
                Return PIPEMod.GetResistanceText(Pipe.ResistanceGeometry)
            Case "Convection Units"
                If Modelled = 2 Or Modelled = 5 Then Return UnitsIfGiven(Pipe.U_Units)
            Case "Conductivity Units"
                Return UnitsIfGiven(Pipe.ConductivityUnits)
            Case "Thickness Units"
                Return UnitsIfGiven(Pipe.ThicknessUnits)
            Case "Outer Pipe ID", "Outer Pipe ID Units", "Inner Pipe OD", "Inner Pipe OD Units"
                If Geometry = PipeGeomEnum.pipeGeomAnnulus Then Return NonCylinderText(Pipe, Heading)
            Case "Duct Width", "Duct Width Units", "Duct Height", "Duct Height Units"
                If Geometry = PipeGeomEnum.pipeGeomRectangular Then Return NonCylinderText(Pipe, Heading)
            Case "Coil Diameter", "Coil Diameter Units"
                If Geometry = PipeGeomEnum.pipeGeomHelical Then Return NonCylinderText(Pipe, Heading)
            Case "Flow Area", "Flow Area Units", "Wetted Perim.", "Wetted Perim. Units"
                If Geometry = PipeGeomEnum.pipeGeomNonCylinder Then Return NonCylinderText(Pipe, Heading)
                If Not UnitsExist(Pipe.IDUnits) Then Return ""
                ' One pipe's: Area and Perimeter are of all the parallel pipes.
                If Heading = "Flow Area" Then Return ToSTR(CSng(Pipe.Area(diaChangeEnum.diaInput) / Pipe.NumParallelPipes * Convert_From_Feet(Pipe.IDUnits) ^ 2))
                If Heading = "Wetted Perim." Then Return ToSTR(CSng(Pipe.Perimeter(diaChangeEnum.diaInput) / Pipe.NumParallelPipes * Convert_From_Feet(Pipe.IDUnits)))
                Return Pipe.IDUnits & If(Heading = "Flow Area Units", "2", "")
            Case "Special Condition"
                Return If(Pipe.SpecialCondition = 1, "Closed", "None")
            Case "Design Alerts"
                Return ToSTR(Pipe.NumDesignAlerts)
            Case "Show Number/Name/Size/Schedule"
                Dim Shown As String = String.Join(", ", {"Number", "Name", "Size", "Schedule"}.Where(Function(t, k) Pipe.IsTextShownOnWksp(1 << k)))
                Return If(Pipe.ShowNameNum = 0 Or Shown = "", "None", Shown)
            Case "Show On Workspace"
                Return If(Pipe.ShowOnWorkspace = 0, "Not Shown", "Shown")
            Case "Show In Output"
                Return If(Pipe.ShowInOutput = 0, "Not Shown", "Shown")
            Case "Show On Visual Report"
                Dim OnReport As String = String.Join(",", {"Pipe", "Number", "Name", "Data"}.Where(Function(t, k) GetBit((New Integer() {5, 1, 2, 4})(k), Pipe.ShowOnVR) = 1))
                Return If(OnReport = "", "None", OnReport)
            Case "Sizing Level"
                ' Without automated sizing the column is the list's Cost Report.
                If Not IsAutomatedSizingUsedAny() Then Return If(Pipe.OptimizeFlag = optlevelEnum.optlevelCostReportOnly, "Included", "Not Included")
                Return Choose(Math.Max(Pipe.OptimizeFlag, 0) + 1, "None", "Dependent Design Case", "Cost Report Only", "Cost Used in Sizing", "None", "Optimized")
            Case "Pipe Link (d) is dependent", "Pipe Size Range"
                ' Sized pipes only: LinkData 0 no link, -1 the link basis, else the linked pipe's number.
                If Pipe.OptimizeFlag <> optlevelEnum.optlevelDiscrete And Pipe.OptimizeFlag <> optlevelEnum.optlevelDependentDesignCase Then Return ""
                If Heading = "Pipe Size Range" Then Return Pipe.PipeSizeRangeName
                If Pipe.LinkData = -1 Then Return "Link Basis Pipe"
                If PipeIndexFromTag(Pipe.LinkData) <= 0 Then Return "No Link"
                Return CStr(Pipe.LinkData) & If(Pipe.OptimizeFlag = optlevelEnum.optlevelDependentDesignCase, " (d)", "")
            Case "Constraints"
                Return If(Pipe.NumConstraints = 0, "None", String.Join(", ", Enumerable.Range(1, Pipe.NumConstraints).Select(Function(k) Pipe.ConstraintName(k))))
            Case "Zero Cost If Initial"
                Return If(Pipe.ZeroCostIfOptIsInitial <> 0, "Yes", "No")
            Case "Cost Databases Used"
                If Pipe.IsAllCostDBsSelected() Then Return "All Connected"
                Return If(Pipe.NumCostDBsUsed = 0, "None", String.Join(", ", Enumerable.Range(1, Pipe.NumCostDBsUsed).Select(Function(k) Pipe.CostDBDesc(k))))
            Case "Material Cost Multiplier", "Installation Cost Multiplier", "Maintenance Cost Multiplier", "Fittings & Losses Cost Multiplier"
                Dim CostType As optobjCostTypeEnum = Choose(Array.IndexOf({"Material", "Installation", "Maintenance", "Fittings"}, Heading.Split(" "c)(0)) + 1, optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation, optobjCostTypeEnum.optobjCostTypeMaintenance, optobjCostTypeEnum.optobjCostTypeFittingsLosses)
                Return ToSTR(Pipe.GetCostMult(CostType)) & If(Pipe.CostMultUnits = "Percent", "%", "")
            Case "Service Start", "Service End"
                ' -9999 is a service time not given.
                Dim ServiceTime As Double = If(Heading = "Service Start", Pipe.ServiceStart, Pipe.ServiceEnd)
                Return If(ServiceTime = -9999, "None", ToSTR(ServiceTime) & " " & Pipe.ServiceUnits)
        End Select
        Return ""
    End Function

    ' The heat transfer resistance layers of a pipe (HTResistance 1 to 6) as the headings of its
    ' resistance data name them.
    Private ReadOnly HTLayerNames() As String = {"Internal", "Pipe Wall", "Insulation #1", "Insulation #2", "Insulation #3", "External"}

    ''' <summary>The value of a heat transfer resistance layer under the rest of its heading, Item.</summary>
    Private Function HTLayerCellText(ByVal Layer As CHTResistance, ByVal Item As String) As String
        Select Case Item
            Case "Applied"
                Return If(Layer.Applied <> 0, "Yes", "No")
            Case "Area Ratio"
                Return ToSTR(Layer.HTAreaRatio)
            Case "Insulation Type"
                Return If(Layer.InternalResistanceFlag <> 0, "Internal", "External")
            Case "Thickness"
                Return ToSTR(Layer.Thickness)
            Case "Conductivity"
                Return If(Layer.Conductivity < 0, Layer.ConductivitySourceName, ToSTR(Layer.Conductivity))
            Case "Data Source"
                Return Layer.ConductivitySourceName
            Case "Convection Coef."
                Return If(Layer.ConductivitySourceType = 1, FLUID.GetInternalConvectionModelText(CInt(Layer.ConvectionCoeff)), ToSTR(Layer.ConvectionCoeff))
            Case "Convection"
                Return ToSTR(Layer.ConvectionCoeff)
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' The second dimension of a pipe of another shape (inner pipe OD, duct height, wetted
    ''' perimeter) for those headings, else the first, or its units for a units heading.
    ''' </summary>
    Private Function NonCylinderText(ByVal Pipe As CPipe, ByVal Heading As String) As String
        Dim Second As Boolean = Heading.StartsWith("Inner Pipe OD") Or Heading.StartsWith("Duct Height") Or Heading.StartsWith("Wetted Perim.")
        Dim Units As String = If(Second, Pipe.NonCylinderDimension2Units, Pipe.NonCylinderDimension1Units)
        If Heading.EndsWith("Units") Then Return UnitsIfGiven(Units)
        Return ValueIfUnits(If(Second, Pipe.NonCylinderDimension2, Pipe.NonCylinderDimension1), Units)
    End Function

    ' A value whose units are given; "" when they are not.
    Private Function ValueIfUnits(ByVal Value As Single, ByVal Units As String) As String
        Return If(UnitsExist(Units), ToSTR(Value), "")
    End Function

    Private Function UnitsIfGiven(ByVal Units As String) As String
        Return If(UnitsExist(Units), Units, "")
    End Function

    ' The number of a junction a pipe end joins (its tag); "" for none.
    Private Function JctNumberText(ByVal JctLabel As Integer) As String
        Return If(JctLabel > 0, CStr(JctLabel), "")
    End Function

    ''' <summary>
    ''' The Junctions pages: one page with a grid for each junction type present, holding the
    ''' junction type's header (AllJctTypeObj) and a row per junction. With InputGridIndex and
    ''' GridRow above 0 only that row of that grid is written again.
    ''' </summary>
    Friend Sub FillMDJctGrid(ByVal InputGridIndex As Integer, ByVal GridRow As Integer)
        If FORMInput Is Nothing Or AllJctTypeObj Is Nothing Then Exit Sub
        With FORMInput
            If GridRow > 0 And InputGridIndex >= 0 And InputGridIndex < .GRDLST_JunctionInput.Count Then
                Dim Grid As InputForm.JunctionInputGrid = .GRDLST_JunctionInput(InputGridIndex)
                If GridRow < Grid.Rows Then
                    Dim JctIndex As Integer = CInt(Grid.RowData(GridRow))
                    If JctIndex > 0 Then
                        JctObj(JctIndex).FillMDGrid(JctObj(JctIndex).JctType, GridRow, Grid, 1)
                        ColorMDRow(Grid, GridRow, Function(Level) ParentJctCells(Grid, JctIndex, Level))
                        Exit Sub
                    End If
                End If
            End If

            ' The pages are built again: the placeholder pages are hidden, the old type pages go.
            For Each OldGrid As InputForm.JunctionInputGrid In .GRDLST_JunctionInput
                Dim OldPage As C1.Win.C1Command.C1DockingTabPage = TryCast(OldGrid.Parent, C1.Win.C1Command.C1DockingTabPage)
                If OldPage IsNot Nothing Then .TAB_MDJunctions.TabPages.Remove(OldPage)
                OldGrid.Dispose()
            Next
            .GRDLST_JunctionInput.Clear()
            .TAB_FirstTab.TabVisible = False
            .TAB_SecondTab.TabVisible = False

            Dim Types As New List(Of Integer)
            For Each j As Integer In MDJctOrder
                If JctObj(j).ShowInModelData <> 0 And Not Types.Contains(JctObj(j).JctType) Then Types.Add(JctObj(j).JctType)
            Next
            Types.Sort()
            For Each JctType As Integer In Types
                Dim Page As New C1.Win.C1Command.C1DockingTabPage
                Page.Text = COMPDATA.JunctionTypeText(JctType)
                Page.Tag = JctType
                Dim Grid As New InputForm.JunctionInputGrid
                Grid.InputGridIndex = .GRDLST_JunctionInput.Count
                Grid.Dock = DockStyle.Fill
                AddHandler Grid.DoubleClick, AddressOf .JunctionInputGrid_DoubleClick
                Page.Controls.Add(Grid)
                .TAB_MDJunctions.TabPages.Add(Page)
                .GRDLST_JunctionInput.Add(Grid)
                AllJctTypeObj.LoadMDHeader(JctType, Grid)
                ColorMDHeader(Grid)
                Grid.Rows = 1
                For Each j As Integer In MDJctOrder
                    If JctObj(j).JctType <> JctType Or JctObj(j).ShowInModelData = 0 Then Continue For
                    JctObj(j).FillMDGrid(JctType, 0, Grid, 0)
                    Dim Row As Integer = Grid.Rows - 1
                    ColorMDRow(Grid, Row, Function(Level) ParentJctCells(Grid, j, Level))
                Next
                SizeGridGeneric(Grid, 10, 0, True)
            Next
        End With
    End Sub

    ''' <summary>The junctions with transient data, by number.</summary>
    Friend Sub FillMDJctTransient()
        If FORMInput Is Nothing Then Exit Sub
        With FORMInput.LST_JunctionTransientInput
            .Items.Clear()
            For Each j As Integer In MDJctOrder
                If JctObj(j).JctSupportsTransientData AndAlso JctObj(j).TransientDataExists() Then
                    .Items.Add("J" & CStr(JctObj(j).Number) & vbTab & JctObj(j).Name)
                End If
            Next
        End With
    End Sub

    ''' <summary>The raw data list shows only when the model holds raw data sets.</summary>
    Friend Sub FillOrHideJctRawData()
        If FORMInput Is Nothing Then Exit Sub
        FORMInput.LST_JctRawData.Visible = FORMInput.LST_JctRawData.Items.Count > 0
    End Sub

    ''' <summary>
    ''' Shares the window between the three panels (general, pipes, junctions) and puts the lists
    ''' and grids on their pages.
    ''' </summary>
    Friend Sub ArrangeFormInput()
        If FORMInput Is Nothing Then Exit Sub
        With FORMInput
            Dim AvailableHeight As Integer = .pnlTabs.ClientSize.Height
            If AvailableHeight > 0 Then
                .P1.Height = AvailableHeight \ 4
                .P2.Height = (AvailableHeight * 3) \ 8
            End If
        End With
        SetGeneralToTab(2)
        SetPipeGridToTab(2)
        SetJctGridToTab(2)
    End Sub

    Private Sub PutOnPage(ByVal Item As Control, ByVal Page As Control)
        If Item Is Nothing Or Page Is Nothing Then Exit Sub
        If Item.Parent IsNot Page Then
            Item.Parent = Page
        End If
        Item.Dock = DockStyle.Fill
        Item.Visible = True
    End Sub

    ''' <summary>Puts the general lists on their pages: model data (FormNum 2) or output (3) window.</summary>
    Friend Sub SetGeneralToTab(ByVal FormNum As Integer)
        If FormNum = 2 And FORMInput IsNot Nothing Then
            PutOnPage(FORMInput.LST_GeneralInput, FORMInput.TAB_General)
            PutOnPage(FORMInput.LST_GeneralNotes, FORMInput.TAB_Notes)
        ElseIf FormNum = 3 And FORMOutput IsNot Nothing Then
            PutOnPage(FORMOutput.LST_GeneralOutput, FORMOutput.TAB_General)
            PutOnPage(FORMOutput.LST_GeneralWarnings, FORMOutput.TAB_Warnings)
        End If
    End Sub

    ''' <summary>Puts the pipe grids and lists on their pages: model data (FormNum 2) or output (3) window.</summary>
    Friend Sub SetPipeGridToTab(ByVal FormNum As Integer)
        If FormNum = 2 And FORMInput IsNot Nothing Then
            PutOnPage(FORMInput.GRD_PipeInput, FORMInput.TAB_Pipes)
            PutOnPage(FORMInput.GRD_PipeLossInput, FORMInput.TAB_FittingsAndLosses)
            PutOnPage(FORMInput.LST_PipeDetail, FORMInput.TAB_PipeDetail)
            PutOnPage(FORMInput.LST_PipeDesignAlerts, FORMInput.Pipe_Design_Alerts)
        ElseIf FormNum = 3 And FORMOutput IsNot Nothing Then
            PutOnPage(FORMOutput.GRD_PipeOutput, FORMOutput.TAB_Pipes)
        End If
    End Sub

    ''' <summary>
    ''' The junction grids stay on the pages FillMDJctGrid made for them; this brings the selected
    ''' page's grid to the front.
    ''' </summary>
    Friend Sub SetJctGridToTab(ByVal FormNum As Integer)
        Dim Tab As C1.Win.C1Command.C1DockingTab = Nothing
        If FormNum = 2 And FORMInput IsNot Nothing Then
            Tab = FORMInput.TAB_MDJunctions
        ElseIf FormNum = 3 And FORMOutput IsNot Nothing Then
            Tab = FORMOutput.TAB_JunctionOutput
        End If
        If Tab Is Nothing OrElse Tab.SelectedTab Is Nothing Then Exit Sub
        For Each Item As Control In Tab.SelectedTab.Controls
            Item.BringToFront()
        Next
    End Sub

End Module
