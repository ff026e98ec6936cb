Option Compare Text
Option Explicit On

''' <summary>
''' Model status, legs (chains of pipes between branching or boundary junctions), the output
''' window tables and the archive of the general solution information.
''' </summary>
Partial Module SolveMod

    ''' <summary>Pipe indexes in the order of their numbers (1-based), set by SortOutputByTag.</summary>
    Public PipeOutputOrder(0) As Integer
    ''' <summary>Junction indexes in the order of their numbers (1-based), set by SortOutputByTag.</summary>
    Public JctOutputOrder(0) As Integer

    ''' <summary>The pipe shown in output row Row (1-based), in the order SortOutputByTag set.</summary>
    Public Function PipeIndexFromRow(ByVal Row As Integer) As Integer
        Return PipeOutputOrder(Row)
    End Function

    ''' <summary>The junction shown in output row Row (1-based).</summary>
    Public Function JctIndexFromRow(ByVal Row As Integer) As Integer
        Return JctOutputOrder(Row)
    End Function

    ''' <summary>
    ''' Sets the checklist flags that depend on the model itself (every pipe and junction
    ''' defined, system properties defined), from which the main window reports whether the model
    ''' is ready to run. With ClearOutput True, and no output shown, the results of the earlier run
    ''' no longer belong to the model and are cleared.
    ''' </summary>
    Public Sub SetModelStatus(ByVal CalledFromStart As Boolean, ByVal SkipOutputCheck As Boolean, ByVal ClearOutput As Boolean)
        If FORMMDI IsNot Nothing Then
            FORMMDI(ChecklistEnum.checkListDefinePipesJcts) = AreAllObjDefined()
            FORMMDI(ChecklistEnum.checkListSystemProperties) = IsFluidAllDefined()
        End If
        If ClearOutput And Not SkipOutputCheck And OutputData.IsThereOutput = 0 Then
            Call ClearModelStatus(False)
        End If
    End Sub

    ''' <summary>Forgets the results of the last run.</summary>
    Public Sub ClearModelStatus(ByVal ClearAll As Boolean)
        ReDim PipeResults(0)
        ReDim JctResults(0)
        SolverConverged = False
        SolverIterations = 0
        If ClearAll Then
            HistoryNumber = 0
            ReDim History(0)
        End If
    End Sub

    ''' <summary>
    ''' Fills the output window's general information list, and its pipe and junction tables with
    ''' the parameters chosen in the output control (OutputData.DisplayOrderPipe and
    ''' DisplayOrderJct), one row per object shown in number order.
    ''' </summary>
    Public Sub ViewResults(ByVal CalledFromStart As Boolean, ByVal PrintOnly As Boolean, ByVal UpdateWindows As Boolean, ByVal TimeStep As Integer)
        If FORMOutput Is Nothing Then Exit Sub
        If OutputData.IsThereOutput = 0 Then Exit Sub
        OutputTimeStep = ShowOutputTimeStep(TimeStep)
        ' The results of the scenarios shown beside the current one, with Selected Scenarios.
        Call OpenMSOutputFiles()

        Call SortOutputByTag()
        Call FillOutputTable(FORMOutput.GRD_PipeOutput, True)
        FORMOutput.SetUpJunctionTables()
        Call FillOutputTable(FORMOutput.GRDLST_JunctionOutput(0), False)
        Call FORMOutput.CheckDesignAlerts()
        ' ClearFormOutputCtrls hid the panels and their splitters and took out the tab pages; the
        ' tables are shown again.
        With FORMOutput
            .ShowLabelDirections(False)
            .P1.Visible = True : .P2.Visible = True : .P3.Visible = True : .s1.Visible = True : .s2.Visible = True
            If Not .TAB_PipeOutput.TabPages.Contains(.TAB_Pipes) Then .TAB_PipeOutput.TabPages.Add(.TAB_Pipes)
            If Not .TAB_JunctionOutput.TabPages.Contains(.TAB_All_Junctions) Then .TAB_JunctionOutput.TabPages.Add(.TAB_All_Junctions)
            .TAB_GeneralOutput.Visible = True : .TAB_PipeOutput.Visible = True : .TAB_JunctionOutput.Visible = True
            ' The general information: the blocks chosen in the output control.
            Call FillGeneralOutput(.LST_GeneralOutput)
            For Each Line As String In MSOutputErrorLines()
                .LST_GeneralOutput.Items.Add(Line)
            Next Line
            ' The junction tables: every junction on the All Junctions page (tag 0), and the junctions of
            ' each type in the model on a page of their own, tagged with the type, as the unit change and
            ' the column drag find them; a type with no junction shown has no page.
            .TAB_All_Junctions.Tag = "0"
            .GRDLST_JunctionOutput(0).Parent = .TAB_All_Junctions : .GRDLST_JunctionOutput(0).Dock = DockStyle.Fill : .GRDLST_JunctionOutput(0).Visible = True
            For JctType As Integer = 1 To .GRDLST_JunctionOutput.Count - 1
                If Not ShownOutputObjs(JctOutputOrder, False).Skip(1).Any(Function(j) JctObj(j).JctType = JctType) Then
                    If TypeOf .GRDLST_JunctionOutput(JctType).Parent Is C1.Win.C1Command.C1DockingTabPage Then .TAB_JunctionOutput.TabPages.Remove(CType(.GRDLST_JunctionOutput(JctType).Parent, C1.Win.C1Command.C1DockingTabPage))
                    Continue For
                End If
                Call FillOutputTable(.GRDLST_JunctionOutput(JctType), False, JctType)
                ShowOnOwnPage(.TAB_JunctionOutput, .GRDLST_JunctionOutput(JctType), "TAB_Junctions" & JctType, JunctionTypeText(JctType))
                .GRDLST_JunctionOutput(JctType).Parent.Tag = CStr(JctType)
            Next JctType
            ' The compressor/fan, valve, heat exchanger and tank summaries, each on a page of its own.
            Call FillSummaryTables()
            ' After a time simulation, its pipe and junction transient tables and the pipe max/min table.
            If OutputTimeStep >= 0 Then
                Call FillTransientTable(.GRD_TransientPipeOutput, True)
                Call FillTransientTable(.GRD_JunctionTransient, False)
                Call FillTransientMaxMinTable(.GRD_TransientPipeMaxMin)
                ShowOnOwnPage(.TAB_PipeOutput, .GRD_TransientPipeOutput, "Pipe_Transient", "Transient")
                ShowOnOwnPage(.TAB_PipeOutput, .GRD_TransientPipeMaxMin, "Pipe_Transient_MaxMin", "Transient Max/Min")
                ShowOnOwnPage(.TAB_JunctionOutput, .GRD_JunctionTransient, "Junction_Transient", "Transient")
            End If
            ' With automatic sizing in use, the pipes' design requirements (with a critical warning for
            ' each one violated, and a caution for each discrete size at the end of its range) and the
            ' sized pipes get pages of their own beside the pipe table.
            If IsAutomatedSizingUsedAny() Then
                .LST_GeneralWarnings.Items.Clear()
                Call DispPipeConstraintOutput(PipeOutputOrder)
                Call CheckDiscretePipeSizes(PipeOutputOrder)
                Call FillPipeOptTable(.GRD_PipeOptOutput)
                ShowOnOwnPage(.TAB_PipeOutput, .GRD_PipeConstraints, "Design_Requirements", "Design Requirements")
                ShowOnOwnPage(.TAB_PipeOutput, .GRD_PipeOptOutput, "Sizing", "Sizing")
            End If
            ' The cost report (with its totals in the general list) when costs are reported, with
            ' automatic sizing or with cost calculation chosen on its own.
            If CostSettings.CostLevel > 0 And (IsAutomatedSizingUsedAny() Or FORMMDI.costcalcMode <> costcalcmodeEnum.costcalcDoNotCalc) Then
                Call DisplayCostReport(PipeOutputOrder, JctOutputOrder)
                ShowOnOwnPage(.TAB_GeneralOutput, .GRD_CostReport, "Cost_Report", "Cost Report")
            End If
        End With
        Call ShowChokingAndHeatTransfer()
        ' A goal the goal seek did not reach is a warning, on which F2 in the output window offers
        ' other goal seek parameters.
        FORMOutput.GSCWarning = False
        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            Dim GoalMsg As String = ""
            For i As Integer = 1 To GSCManager.NumGoals
                If GSCManager.GoalObj(i).Apply AndAlso Not GSCManager.GoalObj(i).CheckGoalResult(GoalMsg) Then
                    FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") & "*** " & GoalMsg)
                    FORMOutput.WarningLevel = 3
                    FORMOutput.GSCWarning = True
                End If
            Next i
        End If
        INPUTMOD.SetGeneralToTab(3)
        INPUTMOD.SetPipeGridToTab(3)
        ' The panels shown again share the window's height, as after a resize.
        Call ArrangeFormOutput()
        ' A graph panel open on its "Run the model" text shows the results, as the side panel's Graph Control tab's selection does.
        If UpdateWindows AndAlso FORMMDIControls.tabTop.SelectedTabPage Is FORMMDIControls.tbGraphList AndAlso Not FORMGraphData.tab_Specs.Visible Then FORMGraphData.ReInit(True)
    End Sub

    Private Sub FillOutputTable(ByVal Grid As RENVEVIAGrid, ByVal IsPipe As Boolean, Optional ByVal JctType As Integer = 0)
        Dim Order() As OutputDisplayStruct
        Dim Params() As COutputParam
        Dim NumCols, c, r, Idx, NumObjs As Integer
        Dim Objs() As Integer
        Dim Values() As Double
        Dim Units As String

        If Grid Is Nothing Then Exit Sub
        ' The rows are the objects ticked in the output control's Show Pipes/Jcts lists.
        If IsPipe Then
            Order = OutputData.DisplayOrderPipe
            Params = PipeOutputParams
            Objs = ShownOutputObjs(PipeOutputOrder, True)
        Else
            Order = OutputData.DisplayOrderJct
            Params = JctOutputParams
            ' A junction type (above 0) keeps the junctions of that type.
            Objs = ShownOutputObjs(JctOutputOrder, False).Where(Function(j) j = 0 OrElse JctType = 0 OrElse JctObj(j).JctType = JctType).ToArray()
        End If
        NumObjs = Objs.GetUpperBound(0)
        ' With Selected Scenarios, a row for each scenario shown of each object (RowOrder).
        Dim RowOrder() As Integer = Nothing
        Call ExpandMSOutputRows(NumObjs, Objs, RowOrder, IsPipe)
        ' The display orders are 1-based: entry 0 holds no parameter.
        NumCols = If(IsPipe, OutputData.NumPipeParamsUsed, OutputData.NumJctParamsUsed)
        If Order Is Nothing Then NumCols = 0 Else NumCols = Math.Min(NumCols, Order.GetUpperBound(0))

        With Grid
            .Rows = 1
            .Rows = NumObjs + 1
            .Cols = NumCols + 1
            .FixedRows = 1
            .FixedCols = 1
            .set_TextMatrix(0, 0, If(IsPipe, "Pipe", "Jct"))
            For r = 1 To NumObjs
                Idx = Objs(r)
                If IsPipe Then
                    .set_TextMatrix(r, 0, ToSTR(PipeObj(Idx).Number))
                Else
                    .set_TextMatrix(r, 0, ToSTR(JctObj(Idx).Number))
                End If
                .set_RowData(r, Idx)
                Call SetMSOutputRow(Grid, r, .get_TextMatrix(r, 0), RowOrder)
            Next r
            For c = 1 To NumCols
                ' The column of each parameter, by which a column's header finds its parameter.
                Order(c).GridColumn = c
                Units = Order(c).OutputDisplayUnits
                If Units = "None" Then Units = ""
                Dim ParamID As Integer = Order(c).ParamID
                Dim Header As String = ""
                Dim TextOnly As Boolean = False
                If Params IsNot Nothing AndAlso ParamID >= 0 AndAlso ParamID <= Params.GetUpperBound(0) AndAlso Params(ParamID) IsNot Nothing Then
                    Header = Params(ParamID).HeaderNoUnits
                    TextOnly = Params(ParamID).TextOnlyOutput
                End If
                If Len(Units) > 0 Then Header = Header & vbCrLf & "(" & Units & ")"
                .set_TextMatrix(0, c, Header)
                If TextOnly Then
                    ' Names, sizes and the like are shown as their text, each row's from its scenario.
                    Dim Texts() As String = MSRowValues(RowOrder, Objs, Function()
                                                                            Dim V() As String = Nothing
                                                                            If IsPipe Then GetPipeInputVars(V, ParamID) Else GetJctInputVars(V, ParamID)
                                                                            Return V
                                                                        End Function)
                    For r = 1 To NumObjs
                        .set_TextMatrix(r, c, Texts(r))
                    Next r
                    Continue For
                End If
                ' Each row's value from its scenario's results (row r's is Values(r)).
                Values = MSRowValues(RowOrder, Objs, Function()
                                                          Dim V() As Double = Nothing
                                                          If IsPipe Then
                                                              GetPipeOutputVars(V, ParamID, Units, -1, False, True, OutputTimeStep, False, 3)
                                                          Else
                                                              GetJctOutputVars(V, ParamID, Units, -1, True, OutputTimeStep, False, 3)
                                                          End If
                                                          Return V
                                                      End Function)
                ' In the output number format, on the column's smallest and largest magnitudes.
                Dim Low, High As Double
                If NumObjs > 0 Then Find_MaxMin_AbsoluteValues_In_Array(Values, NumObjs, High, Low)
                For r = 1 To NumObjs
                    .set_TextMatrix(r, c, OutputNumberText(Values(r), Low, High))
                Next r
            Next c
        End With
    End Sub

    ''' <summary>
    ''' Shows Grid alone on a page of Tab (named Name, titled Text), made the first time and tagged
    ''' -1, as a page with no junction table of a type, which the unit change and the column drag
    ''' skip (a junction type's page is tagged with its type after).
    ''' </summary>
    Private Sub ShowOnOwnPage(ByVal Tab As C1.Win.C1Command.C1DockingTab, ByVal Grid As Control, ByVal Name As String, ByVal Text As String)
        Dim Page As C1.Win.C1Command.C1DockingTabPage = TryCast(Grid.Parent, C1.Win.C1Command.C1DockingTabPage)
        If Page Is Nothing Then Page = New C1.Win.C1Command.C1DockingTabPage With {.Name = Name, .Text = Text, .Tag = "-1"}
        If Not Tab.TabPages.Contains(Page) Then Tab.TabPages.Add(Page)
        Grid.Parent = Page : Grid.Dock = DockStyle.Fill : Grid.Visible = True
    End Sub

    ''' <summary>
    ''' Fills the output window's sizing table with the sizing output parameters chosen in the
    ''' output control (OutputData.DisplayOrderPipeOpt, whose GridColumn is set to the column), one
    ''' row per sized pipe in number order (RowData its index).
    ''' </summary>
    Private Sub FillPipeOptTable(ByVal Grid As RENVEVIAGrid)
        Dim Order() As OutputDisplayStruct = OutputData.DisplayOrderPipeOpt
        Dim Sized() As Integer = (New Integer() {0}).Concat(PipeOutputOrder.Skip(1).Where(Function(p) PipeObj(p).IsPipeDiscreteOrDependent)).ToArray()
        Dim NumRows As Integer = Sized.GetUpperBound(0)
        Dim NumCols As Integer = If(Order Is Nothing, 0, Math.Min(OutputData.NumPipeOptParamsUsed, Order.GetUpperBound(0)))
        Dim Values() As Double = Nothing

        With Grid
            .Rows = NumRows + 1 : .Cols = NumCols + 1 : .FixedRows = 1 : .FixedCols = 1
            .set_TextMatrix(0, 0, "Pipe")
            For r As Integer = 1 To NumRows
                .set_TextMatrix(r, 0, ToSTR(PipeObj(Sized(r)).Number))
                .set_RowData(r, Sized(r))
            Next r
            For c As Integer = 1 To NumCols
                Order(c).GridColumn = c
                Dim Param As COutputParam = PipeOptOutputParams(Order(c).ParamID)
                Dim Units As String = If(Order(c).OutputDisplayUnits = "None", "", Order(c).OutputDisplayUnits)
                Dim Kind As ValueKindEnum = If(Param.UnitType = enumUnitType.utArea_Flow, ValueKindEnum.kArea, If(Param.UnitType = enumUnitType.utDiam_Hyd, ValueKindEnum.kLength, ValueKindEnum.kNone))
                .set_TextMatrix(0, c, Param.HeaderNoUnits & If(Len(Units) > 0, vbCrLf & "(" & Units & ")", ""))
                GetPipeOptOutputVars(NumRows, Sized, Values, Param.ID)
                For r As Integer = 1 To NumRows
                    With PipeObj(Sized(r))
                        Select Case Param.ID
                            Case 1 : Grid.set_TextMatrix(r, c, .Material)
                            Case 2 : Grid.set_TextMatrix(r, c, .SolverSize)
                            Case 3 : Grid.set_TextMatrix(r, c, .SolverMaterialType)
                            Case 7 : Grid.set_TextMatrix(r, c, GetPipeLinkText(CType(.OptimizeFlag, optlevelEnum), .LinkData))
                            Case 8 : Grid.set_TextMatrix(r, c, .Name)
                            Case Else : Grid.set_TextMatrix(r, c, FormatNumber(ConvertFromSolver(Values(r), Kind, Units), If(Param.TextOnlyOutput, 0, OutputData.Digits), TriState.True, TriState.False, TriState.False))
                        End Select
                    End With
                Next r
            Next c
        End With
    End Sub

    ''' <summary>Orders the pipes and junctions by their numbers for output (PipeOutputOrder, JctOutputOrder).</summary>
    Public Sub SortOutputByTag()
        Dim i, n As Integer
        Dim Keys() As Integer

        n = 0
        ReDim PipeOutputOrder(MaxPipeIndex)
        ReDim Keys(MaxPipeIndex)
        For i = 1 To MaxPipeIndex
            If PipeObj(i) Is Nothing Then Continue For
            n += 1
            PipeOutputOrder(n) = i
            Keys(n) = PipeObj(i).Number
        Next i
        ReDim Preserve PipeOutputOrder(n)
        ReDim Preserve Keys(n)
        If n > 1 Then Array.Sort(Keys, PipeOutputOrder, 1, n)

        n = 0
        ReDim JctOutputOrder(MaxJctIndex)
        ReDim Keys(MaxJctIndex)
        For i = 1 To MaxJctIndex
            If JctObj(i) Is Nothing Then Continue For
            n += 1
            JctOutputOrder(n) = i
            Keys(n) = JctObj(i).Number
        Next i
        ReDim Preserve JctOutputOrder(n)
        ReDim Preserve Keys(n)
        If n > 1 Then Array.Sort(Keys, JctOutputOrder, 1, n)
    End Sub

    ''' <summary>
    ''' After the pipe or junction output table (ObjType objtypePipe or objtypeJct) was sorted, its
    ''' row x shows what row Order(x) showed: PipeOutputOrder or JctOutputOrder follow it.
    ''' </summary>
    Public Sub ReOrderMSOutputObj(ByVal ObjType As objtypesEnum, ByVal Order() As Integer)
        ' The rows are the shown objects (ShownOutputObjs); the others keep their places after them.
        If ObjType = objtypesEnum.objtypePipe Then
            Dim Rows() As Integer = ShownOutputObjs(PipeOutputOrder, True)
            PipeOutputOrder = (New Integer() {0}).Concat(Order.Skip(1).Take(Rows.GetUpperBound(0)).Select(Function(r) Rows(r))).Concat(PipeOutputOrder.Except(Rows)).ToArray()
        ElseIf ObjType = objtypesEnum.objtypeJct Then
            Dim Rows() As Integer = ShownOutputObjs(JctOutputOrder, False)
            JctOutputOrder = (New Integer() {0}).Concat(Order.Skip(1).Take(Rows.GetUpperBound(0)).Select(Function(r) Rows(r))).Concat(JctOutputOrder.Except(Rows)).ToArray()
        End If
    End Sub

    ''' <summary>
    ''' The pipes (IsPipe) or junctions of Order (1-based, entry 0 kept) that are shown in output
    ''' (ShowInOutput, ticked in the output control's Show Pipes/Jcts lists), in that order.
    ''' </summary>
    Private Function ShownOutputObjs(ByVal Order() As Integer, ByVal IsPipe As Boolean) As Integer()
        Return (New Integer() {0}).Concat(Order.Skip(1).Where(Function(i) If(IsPipe, PipeObj(i).ShowInOutput, JctObj(i).ShowInOutput) <> 0)).ToArray()
    End Function

    ''' <summary>1 when JctIndex is at the upstream end of the pipe, 2 when at the downstream end, 0 otherwise.</summary>
    Public Function FindPipeEndpoint(ByVal PipeIndex As Integer, ByVal JctIndex As Integer) As Integer
        If PipeIndex <= 0 Or PipeIndex > MaxPipeIndex Then Return 0
        If PipeObj(PipeIndex).UpstreamJctIndex = JctIndex Then Return 1
        If PipeObj(PipeIndex).DownstreamJctIndex = JctIndex Then Return 2
        Return 0
    End Function

    ''' <summary>
    ''' Finds the legs: chains of pipes joined by junctions that connect exactly two pipes and
    ''' fix no pressure. With UpdateObjects True the leg number and the position in the leg are
    ''' written to each pipe and junction.
    ''' </summary>
    Public Sub DetermineLegStatus(ByVal UpdateObjects As Boolean)
        Dim p, j, Leg, Pos, CurPipe, CurJct, NextPipe As Integer
        Dim PipeLeg() As Integer

        ReDim PipeLeg(MaxPipeIndex)
        ReDim LegType(MaxPipeIndex)
        NumLegs = 0

        For p = 1 To MaxPipeIndex
            If PipeObj(p) Is Nothing Then Continue For
            If PipeLeg(p) > 0 Then Continue For
            'walk upstream to the start of the chain
            CurPipe = p
            CurJct = PipeObj(p).UpstreamJctIndex
            Dim Guard As Integer = 0
            Do While IsLegInterior(CurJct) And Guard <= MaxPipeIndex
                NextPipe = OtherPipeAt(CurJct, CurPipe)
                If NextPipe <= 0 Or NextPipe = p Then Exit Do
                CurJct = OtherJctOf(NextPipe, CurJct)
                CurPipe = NextPipe
                Guard += 1
            Loop
            'walk downstream numbering the pipes of the leg
            NumLegs += 1
            Leg = NumLegs
            Dim StartJct As Integer = CurJct
            Pos = 0
            Guard = 0
            Do
                Pos += 1
                PipeLeg(CurPipe) = Leg
                If UpdateObjects Then
                    PipeObj(CurPipe).PipeInWhichLeg = Leg
                    PipeObj(CurPipe).LegPositionIndex = Pos
                End If
                CurJct = OtherJctOf(CurPipe, CurJct)
                If Not IsLegInterior(CurJct) Then Exit Do
                If UpdateObjects Then
                    JctObj(CurJct).JctInWhichLeg = Leg
                    JctObj(CurJct).LegPositionIndex = Pos
                End If
                NextPipe = OtherPipeAt(CurJct, CurPipe)
                If NextPipe <= 0 Or PipeLeg(NextPipe) > 0 Then Exit Do
                CurPipe = NextPipe
                Guard += 1
            Loop While Guard <= MaxPipeIndex
            LegType(Leg) = LegEndCode(StartJct) & LegEndCode(CurJct)
        Next p

        If UpdateObjects Then
            For j = 1 To MaxJctIndex
                If JctObj(j) Is Nothing Then Continue For
                If Not IsLegInterior(j) Then
                    JctObj(j).JctInWhichLeg = 0
                    JctObj(j).LegPositionIndex = 0
                End If
            Next j
        End If
    End Sub

    Private Function IsLegInterior(ByVal j As Integer) As Boolean
        If j <= 0 Or j > MaxJctIndex Then Return False
        If JctObj(j).NumberOfPipes <> 2 Then Return False
        Select Case JctObj(j).JctType
            Case JunctionTypeEnum.TANK, JunctionTypeEnum.PRESSURE_KNOWN, JunctionTypeEnum.FLOW_KNOWN
                Return False
        End Select
        Return True
    End Function

    Private Function OtherPipeAt(ByVal j As Integer, ByVal p As Integer) As Integer
        If JctObj(j).PipeIndex(1) = p Then Return JctObj(j).PipeIndex(2)
        Return JctObj(j).PipeIndex(1)
    End Function

    Private Function OtherJctOf(ByVal p As Integer, ByVal j As Integer) As Integer
        If PipeObj(p).UpstreamJctIndex = j Then Return PipeObj(p).DownstreamJctIndex
        Return PipeObj(p).UpstreamJctIndex
    End Function

    ''' <summary>P known pressure, F known flow, D dead end, B branching junction.</summary>
    Private Function LegEndCode(ByVal j As Integer) As String
        If j <= 0 Or j > MaxJctIndex Then Return "?"
        Select Case JctObj(j).JctType
            Case JunctionTypeEnum.TANK, JunctionTypeEnum.PRESSURE_KNOWN
                Return "P"
            Case JunctionTypeEnum.FLOW_KNOWN
                Return "F"
            Case JunctionTypeEnum.DEAD_END
                Return "D"
        End Select
        If JctObj(j).NumberOfPipes = 1 Then Return "D"
        Return "B"
    End Function

    ''' <summary>Number of legs found by the last DetermineLegStatus.</summary>
    Public Function GetNumLegsInSolver() As Integer
        Return NumLegs
    End Function

    ''' <summary>Short text of the kinds of the two ends of a leg, for example "PB".</summary>
    Public Function GetLegTypeShort(ByVal LegIndex As Integer) As String
        If LegType Is Nothing OrElse LegIndex <= 0 OrElse LegIndex > NumLegs Then Return ""
        Return LegType(LegIndex)
    End Function

    ''' <summary>
    ''' General solution information for the scenario archive: 1 the run summary (converged,
    ''' iterations, largest relative pressure change and flow imbalance, run time), 2 valves that
    ''' changed state (none in the steady solution), 3 the automated sizing state.
    ''' </summary>
    Public Sub ArchiveGeneralInfo(ByVal InfoType As Integer, ByRef objStr As clsString)
        Dim S As String

        objStr.Clear()
        Select Case InfoType
            Case 1
                S = CStr(If(SolverConverged, 1, 0)) & "," & ToSTR(SolverIterations) & "," & _
                    CDecimalWrite(ToSTR(SolverMaxRelPressureChange)) & "," & CDecimalWrite(ToSTR(SolverMaxRelFlowImbalance)) & "," & _
                    CDecimalWrite(ToSTR(SolverRunSeconds))
            Case 3
                S = CStr(If(GAFailed, 1, 0))
            Case Else
                S = ""
        End Select
        objStr.Add(S)
    End Sub

    ''' <summary>The archive text of leg LegIndex of the last run: the kinds of its two ends.</summary>
    Public Sub ArchiveLegData(ByVal LegIndex As Integer, ByRef objStr As clsString)
        objStr.Clear()
        objStr.Add(GetLegTypeShort(LegIndex))
    End Sub

    ''' <summary>
    ''' Checks that the material of every pipe is one of the pipe materials loaded from the
    ''' databases (PipeMaterialList). When some are missing the user is told which and asked
    ''' whether to go on: -1 means the user cancelled, 0 that loading goes on.
    ''' </summary>
    Public Function CheckForUserPipeMaterials() As Integer
        Dim Known As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Dim Missing As New List(Of String)

        If PipeMaterialList IsNot Nothing Then
            For Each Mat As CPipeMaterial In PipeMaterialList
                If Mat IsNot Nothing Then Known.Add(Trim(Mat.Name))
            Next
        End If
        For p As Integer = 1 To MaxPipeIndex
            If PipeObj(p) Is Nothing OrElse EmptyString(PipeObj(p).Material) Then Continue For
            If Not Known.Contains(Trim(PipeObj(p).Material)) AndAlso Not Missing.Contains(Trim(PipeObj(p).Material)) Then Missing.Add(Trim(PipeObj(p).Material))
        Next p
        If Missing.Count = 0 Or BatchMode Then Return 0

        If MsgBox("These pipe materials used in the model are not in the connected databases:" & vbCrLf & vbCrLf &
                  String.Join(vbCrLf, Missing) & vbCrLf & vbCrLf & "The pipes keep their data. Continue loading?",
                  MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel, AFTAppName) = MsgBoxResult.Cancel Then Return -1
        Return 0
    End Function

    ''' <summary>
    ''' The sizing output's link column of a pipe: the pipe it is linked to (by number), as a
    ''' dependent design case or in the discrete sizing; "N/A" text when it has none.
    ''' </summary>
    Public Function GetPipeLinkText(ByVal LinkLevel As optlevelEnum, ByVal LinkedPipeNumber As Integer) As String
        Dim p As Integer = If(LinkedPipeNumber > 0, PipeIndexFromTag(LinkedPipeNumber), 0)
        If p < 1 OrElse PipeObj(p) Is Nothing Then Return GetSpecialOutputTextNA()
        If LinkLevel = optlevelEnum.optlevelDependentDesignCase Then Return "Design case of " & PipeObj(p).NumberAndName(True)
        Return "Linked to " & PipeObj(p).NumberAndName(True)
    End Function

    ''' <summary>Drops the results of the last run (before the output windows are cleared).</summary>
    Public Sub EraseSolverArrays()
        Call ClearModelStatus(False)
    End Sub

    ''' <summary>Forgets the legs found for the last run; they are found again at the next one.</summary>
    Public Sub ClearSolverLegObjs()
        NumLegs = 0
        LegType = Nothing
    End Sub

    ''' <summary>
    ''' Brings the solver's view of the connections up to date after pipes or junctions were added
    ''' back (undo) or a scenario was loaded: each junction's pipe indexes are set from its pipe
    ''' numbers (ObjIndex 0: every junction), the result arrays no longer match the objects, so they
    ''' are dropped, and the legs are found again at the next run.
    ''' </summary>
    Public Sub SetSolverObjConnectionIndexes(ByVal ObjType As Integer, ByVal ObjIndex As Integer)
        If ObjType <> objtypesEnum.objtypePipe Then
            For j As Integer = If(ObjIndex > 0, ObjIndex, 1) To If(ObjIndex > 0, ObjIndex, MaxJctIndex)
                If JctObj(j) Is Nothing Then Continue For
                For k As Integer = 1 To JctObj(j).NumberOfPipes
                    JctObj(j).PipeIndex(k) = PipeIndexFromTag(Math.Abs(JctObj(j).PipeNumber(k)))
                Next k
            Next j
        End If
        Call ClearSolverLegObjs()
        If (ObjType = objtypesEnum.objtypePipe And ObjIndex > PipeResults.GetUpperBound(0)) Or
           (ObjType = objtypesEnum.objtypeJct And ObjIndex > JctResults.GetUpperBound(0)) Or
           ObjType = objtypesEnum.objtypeBoth Then
            Call ClearModelStatus(False)
        End If
    End Sub

End Module
