' Graph Results after a run: the profile's parameter tree, its toolbar and format menu, the
' solution graphs and the compressor and system curves, set as a user sets them.
Public Class GraphResultsTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    Private Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ' The two-pressure model with junction J(Tag), by default J3, of type JctType on a further
    ' path from UpTag to DownTag: pipe Tag - 1 into it and pipe Tag out of it, each 500 ft of 0.05 ft.
    Private Shared Function AddPathThrough(ByVal JctType As JunctionTypeEnum, ByVal UpTag As Integer, ByVal DownTag As Integer, Optional ByVal Tag As Integer = 3) As Integer
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JctType, Tag, 250, 100 * Tag))
        Assert.Equal("", Api.AFTAPIAddPipe(Tag - 1, UpTag, Tag))
        Assert.Equal("", Api.AFTAPIAddPipe(Tag, Tag, DownTag))
        AutoConnectAll(False)
        For p As Integer = Tag - 1 To Tag
            PipeObj(p).LengthUnits = "feet" : PipeObj(p).AddLengthSegment(500) : PipeObj(p).IDUnits = "feet" : PipeObj(p).ID = 0.05 : PipeObj(p).IsPipeDefined(True)
        Next
        Return JctIndexFromTag(Tag)
    End Function

    ' Compressor J(Tag) on a path from J2 to J1, with what the compressor window's OK leaves for a
    ' curve of pressure rise against mass flow: Rise - Coef Q^2 psid, Q in lbm/hr.
    Private Shared Sub AddCompressor(ByVal Tag As Integer, ByVal Rise As Single, ByVal Coef As Single)
        Dim J As Integer = AddPathThrough(JunctionTypeEnum.PUMP, 2, 1, Tag)
        With JctObj(J).JPump
            .PumpType = 0 : .Speed = 1 : .AddPumpConfig() : .CurrentConfig = 1
            .FlowType = 1 : .FlowUnits = "lbm/hr" : .PressureType = 1 : .PressureUnits = "psid"
            .PumpConfig(1).CurveFitConstant(0) = Rise : .PumpConfig(1).CurveFitConstant(2) = -Coef
        End With
        JctObj(J).IsJctDefined(False, False)
    End Sub

    ' Analysis > Run, then Graph Results.
    Private Shared Sub RunAndShowGraphs()
        FORMMDI.MNU_AnalysisRun()
        Assert.True(SolverConverged, SolverMessage)
        FORMMDI.SetActiveForm(FormGraphTabber)
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
    End Sub

    ' J1 (14.8 psia) to J2 (14.7 psia) through branch J3, profiled along pipes 2 and 3.
    Private Shared Sub RunBranchPath()
        BuildTwoPressureModel()
        Dim J As Integer = AddPathThrough(JunctionTypeEnum.BRANCH, 1, 2)
        JctObj(J).IsJctDefined(False, False)
        RunAndShowGraphs()
    End Sub

    ' The Profile tab of Graph Results with the pipes of the given rows ticked.
    Private Shared Sub ProfileOf(ByVal ParamArray Rows As Integer())
        FORMGraphData.tab_Specs.SelectedTabPage = FORMGraphData.tab_Profile
        For Each Row As Integer In Rows
            FORMGraphData.chklst_ProfilePipes.SetItemChecked(Row, True)
        Next
    End Sub

    Private Shared Function ToolbarItem(ByVal Items As ToolStripItemCollection, ByVal Cmd As C1.Win.C1Command.C1Command) As ToolStripItem
        Return Items.Cast(Of ToolStripItem)().First(Function(i) TypeOf i.Tag Is C1.Win.C1Command.C1CommandLink AndAlso CType(i.Tag, C1.Win.C1Command.C1CommandLink).Command Is Cmd)
    End Function

    Private Shared Function Points(ByVal s As DevExpress.XtraCharts.Series) As List(Of DevExpress.XtraCharts.SeriesPoint)
        Return s.Points.Cast(Of DevExpress.XtraCharts.SeriesPoint)().ToList()
    End Function

    ' Profile of pipe 1 (14.8 to 14.7 psia) with kPa picked in the Units cell of its tree:
    ' 14.8 x 6.894757 = 102.042 kPa at the inlet, 14.7 x 6.894757 = 101.353 kPa at the outlet.
    <Fact>
    Public Sub UnitsPickedInTheParameterTreeAreTheGraphsUnits()
        BuildTwoPressureModel()
        RunAndShowGraphs()
        ProfileOf(0)
        With FORMGraphData
            Dim Tree As DevExpress.XtraTreeList.TreeList = .tvw_ProfileParameters.tvw_Params
            Tree.FocusedNode = Tree.Nodes(0)
            GetType(DevExpress.XtraTreeList.TreeList).GetMethod("ShowEditorAt", Hidden).Invoke(Tree, {Tree.Nodes(0), .tvw_ProfileParameters.clUnitsDisp})
            Dim Editor As ComboBox = CType(Tree.ActiveEditor, ComboBox)
            Editor.SelectedIndex = Editor.Items.Cast(Of Object).ToList().FindIndex(Function(i) Editor.GetItemText(i) = "kPa")
            Tree.CloseEditor()
            .btn_Apply.PerformClick()
        End With
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("Pressure Static (kPa)", FORMGraph.GraphAxisY.Title.Text)
        Dim Line As List(Of DevExpress.XtraCharts.SeriesPoint) = Points(FORMGraph.GRA_Data.Series(0))
        Assert.Equal(102.042, Line.First().Values(0), 2)
        Assert.Equal(101.353, Line.Last().Values(0), 2)
    End Sub

    ' Profile of pipes 2 and 3 (500 ft each): J1 at 0 ft, J3 at 500 ft, J2 at 1000 ft, shown as
    ' lines and labels; the toolbar's Show Junctions button hides them and shows them again.
    <Fact>
    Public Sub ShowJunctionsButtonTogglesTheJunctionsOfTheProfile()
        RunBranchPath()
        ProfileOf(1, 2)
        FORMGraphData.btn_Apply.PerformClick()
        Dim Lines As List(Of DevExpress.XtraCharts.ConstantLine) = FORMGraph.GraphAxisX.ConstantLines
        Dim Labels As DevExpress.XtraCharts.Series = FORMGraph.GRA_Data.Series.Cast(Of DevExpress.XtraCharts.Series)().Single(Function(s) s.Name = "Junctions")
        Assert.Equal({"J1@0", "J3@500", "J2@1000"}, Lines.Select(Function(l) l.LegendText & "@" & CStr(l.AxisValue)))
        Assert.Equal({"J1", "J3", "J2"}, Points(Labels).Select(Function(p) CStr(p.Tag)))
        Dim Button As ToolStripItem = ToolbarItem(FORMGraph.tsb_Graph_Results.Items, FORMGraph.tb_Gr_ShowJctOverlay)
        For Each Shown As Boolean In {False, True}
            Assert.NotEqual(Shown, Labels.Visible)
            Button.PerformClick()
            Assert.Equal(Shown, Labels.Visible)
            Assert.All(Lines, Sub(l) Assert.Equal(Shown, l.Visible))
        Next
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' A pipe alert set of at most 102 kPa static pressure given to pipe 2 alone, ticked in the
    ' profile's DA column: its line stands at 102 / 6.894757 = 14.7938 psia over pipe 2 (0 to
    ' 500 ft), under the set's name, and over pipe 3 there is none; no minimum alert, no curve.
    <Fact>
    Public Sub DesignAlertOfAPipeIsDrawnOverItsPipeOnTheProfile()
        RunBranchPath()
        ' What the Design Alert Manager's Update and the pipe window's OK store: the manager's
        ' Pressure Static, the average's output parameter 10.
        Dim SetIndex As Integer = DesignAlertMgr.CreateNewDASet("Max P", COMPDATA.objtypesEnum.objtypePipe, CDesignAlertSet.actiontypeEnum.actiontypeAny_OR)
        DesignAlertMgr.DesignAlertSet(SetIndex).AddDAParameter(10, MaxMinEnum.MaxFlag, 102.0!, "kPa")
        PipeObj(PipeIndexFromTag(2)).AddDesignAlert(DesignAlertMgr.DesignAlertSet(SetIndex).DASetID, 2)
        ProfileOf(1, 2)
        With FORMGraphData
            ' A click on the row's DA check cell.
            Dim Tree As DevExpress.XtraTreeList.TreeList = .tvw_ProfileParameters.tvw_Params
            GetType(DevExpress.XtraTreeList.TreeList).GetMethod("ChangeCellValue", Hidden).Invoke(Tree, {Tree.Nodes(0), .tvw_ProfileParameters.clDA, True})
            .btn_Apply.PerformClick()
        End With
        Assert.Empty(Dialogs.Messages)
        Dim Alerts As DevExpress.XtraCharts.Series() = FORMGraph.GRA_Data.Series.Cast(Of DevExpress.XtraCharts.Series)().Skip(1).Where(Function(s) s.Name <> "Junctions").ToArray()
        Assert.Equal({"Max P"}, Alerts.Select(Function(s) s.LegendText))
        Dim Drawn As List(Of DevExpress.XtraCharts.SeriesPoint) = Points(Alerts(0)).Where(Function(p) Not p.IsEmpty).ToList()
        Assert.All(Drawn, Sub(p) Assert.Equal(14.7938, p.Values(0), 3))
        Assert.Equal({0.0, 500.0}, {Drawn.First().NumericalArgument, Drawn.Last().NumericalArgument})
        Assert.True(Points(Alerts(0)).Where(Function(p) p.NumericalArgument > 500).All(Function(p) p.IsEmpty))
    End Sub

    ' Air at 68 deg. F from J2 (14.7 psia) through pipe 2, compressor J3 (rise 0.5 - 0.04 Q^2 psid,
    ' Q in lbm/hr) and pipe 3 into J1 (15.0 psia), six points per curve from 1E-4 to 6E-4 lbm/s.
    ' The compressor's curve: Q = 0.36 lbm/hr gives 0.494816 psid, 2.16 lbm/hr 0.313376 psid. The
    ' system curve, laminar isothermal pipes (Hagen-Poiseuille with rho = p/RT, mu = 1.81E-5 Pa s):
    ' P^2 falls by 256 mu R T L m / (gc pi D^4) = 3345 psia^2 per lbm/s in each pipe, so the rise
    ' needed is sqrt(15^2 + 3345 m) - sqrt(14.7^2 - 3345 m) = 0.32253 psid at 1E-4 lbm/s and
    ' 0.43517 psid at 6E-4 lbm/s (python3). The System Curve tab, drawn next, draws the same
    ' system curve, its legend still SYSTEM (not the "True" of its Tag).
    <Fact>
    Public Sub CompressorAndSystemCurvesAreDrawnWithTheDataPointsListed()
        BuildTwoPressureModel(15.0!)
        AddCompressor(3, 0.5!, 0.04!)
        RunAndShowGraphs()
        Dim Curve = Function(Name As String) Points(FORMGraph.GRA_Data.Series.Cast(Of DevExpress.XtraCharts.Series)().Single(Function(s) s.LegendText = Name))
        Dim SystemCurve = Sub(Line As List(Of DevExpress.XtraCharts.SeriesPoint))
                              Assert.Equal(0.0001, Line.First().NumericalArgument, 6)
                              Assert.Equal(0.0006, Line.Last().NumericalArgument, 6)
                              Assert.InRange(Line.First().Values(0), 0.32253 * 0.99, 0.32253 * 1.01)
                              Assert.InRange(Line.Last().Values(0), 0.43517 * 0.99, 0.43517 * 1.01)
                          End Sub
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_PvS
            .lst_PvSSinglePumps.SelectedIndex = 0
            .opt_PvSFlowRangeUser.Checked = True
            .txt_PvSFlowStart.Text = "0.0001"
            .txt_PvSFlowEnd.Text = "0.0006"
            .cmb_PvSDataPoints.SelectedIndex = .cmb_PvSDataPoints.FindStringExact("6")
            .btn_Apply.PerformClick()
            Assert.Equal(6, Curve("3").Count)
            Assert.Equal(0.494816, Curve("3").First().Values(0), 5)
            Assert.Equal(0.313376, Curve("3").Last().Values(0), 5)
            SystemCurve(Curve("SYSTEM"))
            .tab_Specs.SelectedTabPage = .tab_SystemCurve
            .cmb_SystemJunctions.SelectedIndex = .cmb_SystemJunctions.Items.Cast(Of Object).ToList().FindIndex(Function(i) .cmb_SystemJunctions.GetItemText(i).StartsWith("3 "))
            .txt_SystemFlowStart.Text = "0.0001"
            .txt_SystemFlowEnd.Text = "0.0006"
            .cmb_SystemDataPoints.SelectedIndex = .cmb_SystemDataPoints.FindStringExact("6")
            .btn_Apply.PerformClick()
            SystemCurve(Curve("SYSTEM"))
        End With
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' The compressor curve against the system curve of J3 (as above), its Cancel clicked as the
    ' status window opens: the run stops without an error box and draws nothing, the compressor
    ' is a compressor again and the model is solved as it was.
    <Fact>
    Public Sub CancelledCompressorCurveStopsWithoutError()
        BuildTwoPressureModel(15.0!)
        AddCompressor(3, 0.5!, 0.04!)
        RunAndShowGraphs()
        Dim Cancel As EventHandler = Sub(s, e)
                                         If FormGraphCancel.Visible Then FormGraphCancel.btnCancel.PerformClick()
                                     End Sub
        AddHandler FormGraphCancel.VisibleChanged, Cancel
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_PvS
            .lst_PvSSinglePumps.SelectedIndex = 0
            .opt_PvSFlowRangeUser.Checked = True
            .txt_PvSFlowStart.Text = "0.0001"
            .txt_PvSFlowEnd.Text = "0.0006"
            .btn_Apply.PerformClick()
        End With
        RemoveHandler FormGraphCancel.VisibleChanged, Cancel
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(0, FORMGraph.GRA_Data.Series.Count)
        Assert.Equal(0, JctObj(JctIndexFromTag(3)).JPump.PumpType)
        Assert.True(SolverConverged, SolverMessage)
    End Sub

    ' Compressor J3 as above, its curve ending at 2.16 lbm/hr (the End of Curve the compressor
    ' window keeps): the automatic flow range of its curve runs to 2.16 / 3600 = 6E-4 lbm/sec,
    ' the end in the graph's units, not 2.16 lbm/sec.
    <Fact>
    Public Sub AutomaticFlowRangeEndsAtTheRunoutFlowInTheGraphsUnits()
        BuildTwoPressureModel(15.0!)
        AddCompressor(3, 0.5!, 0.04!)
        With JctObj(JctIndexFromTag(3)).JPump.PumpConfig(1)
            .RunoutFlowType = 1 : .RunoutFlow = 2.16 : .RunoutFlowUnits = "lbm/hr"
        End With
        RunAndShowGraphs()
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_PvS
            .lst_PvSSinglePumps.SelectedIndex = 0
            Assert.True(.opt_PvSFlowRangeAutomatic.Checked)
            Assert.Equal("lbm/sec", .cmb_PvSXUnits.Text)
            Assert.Equal(0.0006, CDbl(.txt_PvSFlowEnd.Text), 6)
        End With
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' Junction stagnation temperature, its parameter checked from the keyboard (selected, then
    ' space): adiabatic pipes keep the 68 deg. F of the supplies at every junction, plotted in the
    ' Output window's deg. F (not 527.67 deg. R), under the parameter's name (not "Series 0").
    <Fact>
    Public Sub SolutionGraphOfAJunctionParameterTakesItsUnits()
        RunBranchPath()
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_Solutions
            .cmb_SolutionsComponentsFilter.SelectedIndex = 1
            For i As Integer = 0 To .chklst_SolutionsComponents.Items.Count - 1
                .chklst_SolutionsComponents.SetItemChecked(i, True)
            Next
            Dim List As CheckedListBox = .chklst_SolutionsParameters
            List.SelectedIndex = List.Items.Cast(Of Object).ToList().FindIndex(Function(i) List.GetItemText(i) = "Temperature Stagnation Inlet")
            For Each Key As Object() In {New Object() {"OnKeyDown", New KeyEventArgs(Keys.Space)}, New Object() {"OnKeyPress", New KeyPressEventArgs(" "c)}, New Object() {"OnKeyUp", New KeyEventArgs(Keys.Space)}}
                List.GetType().GetMethod(CStr(Key(0)), Hidden).Invoke(List, {Key(1)})
            Next
            Assert.Equal("deg. F", .cmb_SolutionsYUnits.Text)
            .btn_Apply.PerformClick()
        End With
        Assert.Empty(Dialogs.Messages)
        Assert.EndsWith("(deg. F)", FORMGraph.GraphAxisY.Title.Text)
        Assert.Equal(3, Points(FORMGraph.GRA_Data.Series(0)).Count)
        Assert.All(Points(FORMGraph.GRA_Data.Series(0)), Sub(p) Assert.Equal(68.0, p.Values(0), 2))
        Assert.Equal("Temperature Stagnation Inlet", FORMGraph.GRA_Data.Series(0).LegendText)
    End Sub

    ' Profile of pipe 1 (14.8 to 14.7 psia): a Y range of 19 to 18.25 typed in the format menu
    ' leaves the graph empty; Apply, Reset to Default Format and a tick of Auto Scale each give the
    ' axis its automatic range again, over the data.
    <Fact>
    Public Sub AutoScaleResetAndApplyUndoATypedYRange()
        BuildTwoPressureModel()
        RunAndShowGraphs()
        ProfileOf(0)
        FORMGraphData.btn_Apply.PerformClick()
        Dim Axis As DevExpress.XtraCharts.Axis2D = FORMGraph.GraphAxisY
        Dim TypeRange = Sub()
                            Dim Format As ToolStripDropDownItem = CType(ToolbarItem(FORMGraph.tsb_Graph_Results.Items, FORMGraph.cmFormat), ToolStripDropDownItem)
                            ToolbarItem(Format.DropDownItems, FORMGraph.tb_Gr_FmtAxisY).PerformClick()
                            FORMGraph.chkAutoScale.Checked = False
                            FORMGraph.txtMin.Text = "19"
                            FORMGraph.txtMax.Text = "18.25"
                            ' Drawn so, as on the screen.
                            FORMGraph.GRA_Data.Refresh()
                            Assert.Equal({19.0, 18.25}, {CDbl(Axis.WholeRange.MinValue), CDbl(Axis.WholeRange.MaxValue)})
                        End Sub
        Dim Automatic = Sub()
                            Assert.True(Axis.WholeRange.Auto)
                            Assert.InRange(14.7, CDbl(Axis.WholeRange.MinValue), CDbl(Axis.WholeRange.MaxValue))
                            Assert.InRange(14.8, CDbl(Axis.WholeRange.MinValue), CDbl(Axis.WholeRange.MaxValue))
                        End Sub
        TypeRange()
        FORMGraphData.btn_Apply.PerformClick()
        Automatic()
        TypeRange()
        ' Reset to Default Format, from the format menu.
        Dim Reset As C1.Win.C1Command.C1CommandLink = FORMGraph.cmGraphObject.CommandLinks.Cast(Of C1.Win.C1Command.C1CommandLink).First(Function(l) l.Command Is FORMGraph.tb_ResetDefault)
        GetType(C1.Win.C1Command.C1Command).GetMethod("Invoke", Hidden).Invoke(FORMGraph.tb_ResetDefault, {Reset})
        Automatic()
        TypeRange()
        FORMGraph.chkAutoScale.Checked = True
        Automatic()
        Assert.Equal(CDbl(Axis.WholeRange.MaxValue), CDbl(FORMGraph.txtMax.Text), 4)
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' Compressors J3 (rise 0.5 - 0.04 Q^2 psid, Q in lbm/hr) and J5 (0.6 - 0.05 Q^2) in parallel
    ' from J2 (14.7 psia) to J1 (15.0 psia), at full speed, graphed in lbm/min: each takes half of
    ' the total, so 0.012 lbm/min is 0.36 lbm/hr a compressor, 0.494816 and 0.59352 psid, drawn at
    ' their mean 0.544168 psid; 0.072 lbm/min is 2.16 lbm/hr, 0.313376 and 0.36672, mean 0.340048
    ' (python3).
    <Fact>
    Public Sub ParallelCompositeCompressorCurveInTheUnitsPicked()
        BuildTwoPressureModel(15.0!)
        AddCompressor(3, 0.5!, 0.04!)
        AddCompressor(5, 0.6!, 0.05!)
        RunAndShowGraphs()
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_PvS
            .cmb_PvSCurveType.SelectedIndex = .cmb_PvSCurveType.FindStringExact("Parallel (Composite)")
            .cmb_PvSXUnits.SelectedIndex = .cmb_PvSXUnits.FindStringExact("lbm/min")
            For i As Integer = 0 To .chklst_PvSMultiplePumps.Items.Count - 1
                .chklst_PvSMultiplePumps.SetItemChecked(i, True)
            Next
            .opt_PvSFlowRangeUser.Checked = True
            .txt_PvSFlowStart.Text = "0.012"
            .txt_PvSFlowEnd.Text = "0.072"
            .cmb_PvSDataPoints.SelectedIndex = .cmb_PvSDataPoints.FindStringExact("6")
            .btn_Apply.PerformClick()
        End With
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("Mass Flow Rate (lbm/min)", FORMGraph.GraphAxisX.Title.Text)
        Dim Composite As List(Of DevExpress.XtraCharts.SeriesPoint) = Points(FORMGraph.GRA_Data.Series.Cast(Of DevExpress.XtraCharts.Series)().Single(Function(s) s.LegendText = "COMP"))
        Assert.Equal(0.012, Composite.First().NumericalArgument, 6)
        Assert.Equal(0.072, Composite.Last().NumericalArgument, 6)
        Assert.Equal(0.544168, Composite.First().Values(0), 5)
        Assert.Equal(0.340048, Composite.Last().Values(0), 5)
    End Sub

    ' Compressors J3 and J5 (each 0.5 - 0.04 Q^2 psid, Q in lbm/hr) in series from J2 (14.7 psia)
    ' through pipes 2, 3 and 4 to J1 (15.0 psia), as a Series (Composite) curve: each carries the
    ' whole flow, so the Generation Details give each 100 percent of it and the point's flow,
    ' 1E-4 lbm/sec first (0.36 lbm/hr, 0.494816 psid each, 0.989632 together).
    <Fact>
    Public Sub SeriesCompositeDetailsGiveEachCompressorTheWholeFlow()
        BuildTwoPressureModel(15.0!)
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PUMP, 3, 250, 300))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PUMP, 5, 250, 500))
        Assert.Equal("", Api.AFTAPIAddPipe(2, 2, 3))
        Assert.Equal("", Api.AFTAPIAddPipe(3, 3, 5))
        Assert.Equal("", Api.AFTAPIAddPipe(4, 5, 1))
        AutoConnectAll(False)
        For p As Integer = 2 To 4
            PipeObj(p).LengthUnits = "feet" : PipeObj(p).AddLengthSegment(500) : PipeObj(p).IDUnits = "feet" : PipeObj(p).ID = 0.05 : PipeObj(p).IsPipeDefined(True)
        Next
        For Each J As Integer In {JctIndexFromTag(3), JctIndexFromTag(5)}
            With JctObj(J).JPump
                .PumpType = 0 : .Speed = 1 : .AddPumpConfig() : .CurrentConfig = 1
                .FlowType = 1 : .FlowUnits = "lbm/hr" : .PressureType = 1 : .PressureUnits = "psid"
                .PumpConfig(1).CurveFitConstant(0) = 0.5 : .PumpConfig(1).CurveFitConstant(2) = -0.04
            End With
            JctObj(J).IsJctDefined(False, False)
        Next
        RunAndShowGraphs()
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_PvS
            .cmb_PvSCurveType.SelectedIndex = .cmb_PvSCurveType.FindStringExact("Series (Composite)")
            .chklst_PvSMultiplePumps.SetItemChecked(0, True)
            .chklst_PvSMultiplePumps.SetItemChecked(1, True)
            .opt_PvSFlowRangeUser.Checked = True
            .txt_PvSFlowStart.Text = "0.0001"
            .txt_PvSFlowEnd.Text = "0.0006"
            .cmb_PvSDataPoints.SelectedIndex = .cmb_PvSDataPoints.FindStringExact("6")
            .btn_Apply.PerformClick()
        End With
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(0.989632, Points(FORMGraph.GRA_Data.Series.Cast(Of DevExpress.XtraCharts.Series)().Single(Function(s) s.LegendText = "COMP")).First().Values(0), 5)
        For Each Tag As String In {"J3", "J5"}
            Assert.Matches(Tag & "\t.*\tPercent of total flow = 100.0", FORMGraph.GenerationDetails)
            Assert.Contains("Pump " & Tag & ", Flow =1.000E-04 lbm/sec,", FORMGraph.GenerationDetails)
        Next
    End Sub

    ' The main window's Show Junctions and Legend items, for the graph in front (the profile of
    ' pipes 2 and 3 with J1, J3 and J2 on it): each click hides, then shows again, the junction
    ' lines and labels or the legend, as the graph's own toolbar buttons do.
    <Fact>
    Public Sub MainWindowShowJunctionsAndLegendToggleTheGraphInFront()
        RunBranchPath()
        ProfileOf(1, 2)
        FORMGraphData.btn_Apply.PerformClick()
        Dim Labels As DevExpress.XtraCharts.Series = FORMGraph.GRA_Data.Series.Cast(Of DevExpress.XtraCharts.Series)().Single(Function(s) s.Name = "Junctions")
        For Each Shown As Boolean In {False, True}
            FORMMenus.tb_Gr_ShowJctOverlay.PerformClick()
            Assert.Equal(Shown, Labels.Visible)
            Assert.All(FORMGraph.GraphAxisX.ConstantLines, Sub(l) Assert.Equal(Shown, l.Visible))
            FORMMenus.tb_GR_Legend.PerformClick()
            Assert.Equal(If(Shown, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False), FORMGraph.GRA_Data.Legend.Visibility)
            Assert.Equal(Shown, Labels.Visible)
        Next
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' J1 (20 psia) to J2 (14.7 psia) through pressure reducing valve J3 set at 17 psia (what its
    ' window's OK leaves), beside pipe 1: Graph Results opens after the run, its control valve
    ' list holding J3 alone, unselected.
    <Fact>
    Public Sub GraphResultsOfAModelWithAControlValveOpens()
        BuildTwoPressureModel(20.0!)
        Dim J As Integer = AddPathThrough(JunctionTypeEnum.CONTROL_VALVE, 1, 2)
        With JctObj(J).JControlValve
            .ValveType = 0 : .ControlType = 1 : .ControlValue = 17 : .ControlUnits = "psia" : .LossType = -1
        End With
        JctObj(J).IsJctDefined(False, False)
        RunAndShowGraphs()
        Assert.Equal(1, FORMGraphData.chklst_PvSControlValves.Items.Count)
        Assert.True(FORMGraphData.chklst_PvSControlValves.GetItemChecked(0))
        Assert.Equal(-1, FORMGraphData.chklst_PvSControlValves.SelectedIndex)
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' The Profile tab's parameter tree: its row, a second row by the Add button and a secondary Y
    ' row under the first (Add, Insert Secondary Y with the first row clicked) are shown, the tree
    ' 20 + 3 x 16 + 2 = 70 px high (header, rows of 16 px, 2 below); a click on the third row's
    ' Units cell, 20 + 2 x 16 + 8 = 60 px down the tree, finds that row.
    <Fact>
    Public Sub ProfileParameterTreeShowsItsRows()
        BuildTwoPressureModel()
        RunAndShowGraphs()
        ProfileOf(0)
        With FORMGraphData.tvw_ProfileParameters
            Dim Tree As DevExpress.XtraTreeList.TreeList = .tvw_Params
            .btAdd.PerformButtonClick()
            Tree.FocusedNode = Tree.Nodes(0)
            .mAddInsertSecondaryY.PerformClick()
            Assert.Equal(70, Tree.Height)
            Dim Units As Drawing.Rectangle = Tree.ViewInfo.RowsInfo(0).Cells.Single(Function(c) c.Column Is .clUnitsDisp).Bounds
            Dim Hit As DevExpress.XtraTreeList.TreeListHitInfo = Tree.CalcHitInfo(New Drawing.Point(Units.X + 4, 60))
            Assert.Same(Tree.Nodes(1), Hit.Node)
            Assert.Same(.clUnitsDisp, Hit.Column)
        End With
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' Profile of pipe 1 (air at 68 deg. F, 14.8 to 14.7 psia) with Temperature Static picked in
    ' the tree's Parameter cell and a pipe alert of at most 85 deg. F ticked in its DA column: the
    ' alert's line stands at 85 deg. F (544.67 deg. R less 459.67), not at 85 - 459.67 = -374.67.
    <Fact>
    Public Sub TemperatureDesignAlertIsDrawnAtItsLimit()
        BuildTwoPressureModel()
        RunAndShowGraphs()
        Dim SetIndex As Integer = DesignAlertMgr.CreateNewDASet("Max T", COMPDATA.objtypesEnum.objtypePipe, CDesignAlertSet.actiontypeEnum.actiontypeAny_OR)
        DesignAlertMgr.DesignAlertSet(SetIndex).AddDAParameter(ColumnEnum.Pipe_Temperature_Static, MaxMinEnum.MaxFlag, 85.0!, "deg. F")
        PipeObj(1).AddDesignAlert(DesignAlertMgr.DesignAlertSet(SetIndex).DASetID, 2)
        ProfileOf(0)
        With FORMGraphData
            Dim Tree As DevExpress.XtraTreeList.TreeList = .tvw_ProfileParameters.tvw_Params
            Tree.FocusedNode = Tree.Nodes(0)
            GetType(DevExpress.XtraTreeList.TreeList).GetMethod("ShowEditorAt", Hidden).Invoke(Tree, {Tree.Nodes(0), .tvw_ProfileParameters.clParameter})
            Dim Editor As ComboBox = CType(Tree.ActiveEditor, ComboBox)
            Editor.SelectedIndex = Editor.Items.Cast(Of Object).ToList().FindIndex(Function(i) Editor.GetItemText(i) = "Temperature Static")
            Tree.CloseEditor()
            GetType(DevExpress.XtraTreeList.TreeList).GetMethod("ChangeCellValue", Hidden).Invoke(Tree, {Tree.Nodes(0), .tvw_ProfileParameters.clDA, True})
            .btn_Apply.PerformClick()
        End With
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("Temperature Static (deg. F)", FORMGraph.GraphAxisY.Title.Text)
        Dim Alert As DevExpress.XtraCharts.Series = FORMGraph.GRA_Data.Series.Cast(Of DevExpress.XtraCharts.Series)().Single(Function(s) s.LegendText = "Max T")
        Dim Drawn As List(Of DevExpress.XtraCharts.SeriesPoint) = Points(Alert).Where(Function(p) Not p.IsEmpty).ToList()
        Assert.NotEmpty(Drawn)
        Assert.All(Drawn, Sub(p) Assert.Equal(85.0, p.Values(0), 3))
    End Sub

    ' Profile of pipes 2 and 3 (500 ft each, 14.8 to 14.7 psia) from the Format menu: X typed
    ' 300..900 with Auto Scale unticked and the graph generated again, then Reset to Default
    ' Format: the X axis shows 0..1000 ft again, Auto Scale ticked. Y typed 10..60, then Auto
    ' Scale ticked: the junction labels leave the typed 60 and the axis again spans the data,
    ' its top just above 14.8 psia.
    <Fact>
    Public Sub ResetAndAutoScaleLeaveATypedRange()
        RunBranchPath()
        ProfileOf(1, 2)
        FORMGraphData.btn_Apply.PerformClick()
        Dim Format As ToolStripDropDownItem = CType(ToolbarItem(FORMGraph.tsb_Graph_Results.Items, FORMGraph.cmFormat), ToolStripDropDownItem)
        Dim TypeRange = Sub(Cmd As C1.Win.C1Command.C1Command, Min As String, Max As String)
                            ToolbarItem(Format.DropDownItems, Cmd).PerformClick()
                            FORMGraph.chkAutoScale.Checked = False
                            FORMGraph.txtMin.Text = Min
                            FORMGraph.txtMax.Text = Max
                        End Sub
        Dim Shown = Function(Axis As DevExpress.XtraCharts.Axis2D) As Double()
                        FORMGraph.GRA_Data.Refresh()
                        Return {CDbl(Axis.VisualRange.MinValue), CDbl(Axis.VisualRange.MaxValue)}
                    End Function
        TypeRange(FORMGraph.tb_Gr_FmtAxisX, "300", "900")
        FORMGraphData.btn_Apply.PerformClick()
        Assert.Equal({300.0, 900.0}, Shown(FORMGraph.GraphAxisX))
        ToolbarItem(Format.DropDownItems, FORMGraph.tb_ResetDefault).PerformClick()
        Assert.Equal({0.0, 1000.0}, Shown(FORMGraph.GraphAxisX))
        Assert.True(FORMGraph.chkAutoScale.Checked)
        TypeRange(FORMGraph.tb_gr_FmtAxisY, "10", "60")
        FORMGraph.chkAutoScale.Checked = True
        Dim Y As Double() = Shown(FORMGraph.GraphAxisY)
        Assert.InRange(Y(0), -1.0, 14.7)
        Assert.InRange(Y(1), 14.8, 14.91)
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' Pipes 1, 2 and 3 in the Profile tab's pipe list, which shows them all: the top row is
    ' "1 Pipe" (Mono left pipe 2 on top after the list was filled one pixel high).
    <Fact>
    Public Sub ProfilePipeListShowsItsFirstPipeOnTop()
        RunBranchPath()
        ProfileOf()
        Dim List As CheckedListBox = FORMGraphData.chklst_ProfilePipes
        Assert.Equal("1" & vbTab & "Pipe", List.GetItemText(List.Items(List.IndexFromPoint(4, List.ItemHeight \ 2))))
    End Sub

    ' Profile of pipe 1 in the main window of its default size: the Profile tab scrolled to its
    ' end, the tree's row clicked and kPa picked in its Units cell. The cell lies whole above the
    ' Generate panel, the row keeps its white back and its text is drawn dark on it (the tree
    ' turns the focused row's colours off), as a screen copy of the Units cell shows.
    <Fact>
    Public Sub PickedParameterRowIsDrawnWithItsText()
        BuildTwoPressureModel()
        RunAndShowGraphs()
        ProfileOf(0)
        With FORMGraphData.tvw_ProfileParameters
            Dim Tree As DevExpress.XtraTreeList.TreeList = .tvw_Params
            FORMGraphData.tab_Profile.AutoScrollPosition = New Drawing.Point(0, FORMGraphData.tab_Profile.VerticalScroll.Maximum)
            Tree.FocusedNode = Tree.Nodes(0)
            GetType(DevExpress.XtraTreeList.TreeList).GetMethod("ShowEditorAt", Hidden).Invoke(Tree, {Tree.Nodes(0), .clUnitsDisp})
            Dim Editor As ComboBox = CType(Tree.ActiveEditor, ComboBox)
            Editor.SelectedIndex = Editor.Items.Cast(Of Object).ToList().FindIndex(Function(i) Editor.GetItemText(i) = "kPa")
            Tree.CloseEditor()
            Application.DoEvents()
            Tree.Refresh()
            Dim Cell As Drawing.Rectangle = Tree.RectangleToScreen(Tree.ViewInfo.RowsInfo(0).Cells.Single(Function(c) c.Column Is .clUnitsDisp).Bounds)
            Assert.Same(FORMGraphData.tab_Specs, FORMGraphData.GetChildAtPoint(FORMGraphData.PointToClient(New Drawing.Point(Cell.Left, Cell.Bottom - 1))))
            Using Shot As New Drawing.Bitmap(Cell.Width, Cell.Height)
                Drawing.Graphics.FromImage(Shot).CopyFromScreen(Cell.Location, Drawing.Point.Empty, Cell.Size)
                Dim Shades As List(Of Single) = (From x In Enumerable.Range(0, Cell.Width) From y In Enumerable.Range(0, Cell.Height) Select Shot.GetPixel(x, y).GetBrightness()).ToList()
                Assert.Equal("kPa", Tree.Nodes(0).GetDisplayText(.clUnitsDisp))
                Assert.Equal(1.0F, Shades.Max())
                Assert.InRange(Shades.Min(), 0.0F, 0.3F)
            End Using
        End With
    End Sub

    ' Profile of pipe 1 (1000 ft, 14.8 to 14.7 psia) added to the graph list as P1, the model
    ' saved as, New, and opened again: the list shows P1 in My Graphs, and after a run P1 loaded
    ' draws the same curve.
    <Fact>
    Public Sub GraphListOfAReopenedModelShowsItsSavedGraph()
        BuildTwoPressureModel()
        RunAndShowGraphs()
        ProfileOf(0)
        FORMGraphData.btn_Apply.PerformClick()
        Dim Curve = Function() Points(FORMGraph.GRA_Data.Series(0)).Select(Function(p) p.NumericalArgument & "@" & Math.Round(p.Values(0), 4)).ToList()
        Dim Saved As List(Of String) = Curve()
        Dialogs.Answer(Of NameForm)(Sub(f)
                                        f.TXT_Name.Text = "P1"
                                        f.DialogResult = DialogResult.OK
                                    End Sub)
        FORMMenus.tb_gr_Create.PerformClick()
        Dim ModelFile As String = TempFile("GraphList.aro")
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileSaveAs()
        FORMMDI.MNU_FileNew()
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileOpenProject()
        With FORMMDI.GraphList.lst_Current
            Assert.Equal({"My Graphs/P1"}, .Nodes.Cast(Of TreeNode)().SelectMany(Function(g) g.Nodes.Cast(Of TreeNode)().Select(Function(n) g.Text & "/" & n.Text)))
            FORMMDI.MNU_AnalysisRun()
            .SelectedNode = .Nodes(0).Nodes(0)
        End With
        FORMMenus.tb_gr_Load.PerformClick()
        Assert.Equal({"0@14.8", "1000@14.7"}, Saved)
        Assert.Equal(Saved, Curve())
    End Sub

    ' P1 moved by Move to Folder > <New Folder> into F1, then F2 and on to F11, the model saved
    ' as, New, and opened again: the twelve folders come back in the order the list showed.
    <Fact>
    Public Sub GraphListKeepsTheOrderOfTwelveFoldersOnReopen()
        BuildTwoPressureModel()
        RunAndShowGraphs()
        ProfileOf(0)
        FORMGraphData.btn_Apply.PerformClick()
        For i As Integer = 0 To 11
            Dim Name As String = If(i = 0, "P1", "F" & i)
            Dialogs.Answer(Of NameForm)(Sub(f)
                                            f.TXT_Name.Text = Name
                                            f.DialogResult = DialogResult.OK
                                        End Sub)
            If i = 0 Then FORMMenus.tb_gr_Create.PerformClick() : Continue For
            FORMMDI.GraphList.lst_Current.SelectedNode = FindTreeNodeByText(FORMMDI.GraphList.lst_Current, "P1")
            CType(FORMMenus.tb_gr_MovetoGroup, C1.Win.C1Command.C1CommandMenu).CommandLinks.Cast(Of C1.Win.C1Command.C1CommandLink)().Last().Command.PerformClick()
        Next
        Dim Folders = Function() FORMMDI.GraphList.lst_Current.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToList()
        Dim Shown As List(Of String) = Folders()
        Dim ModelFile As String = TempFile("Folders.aro")
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileSaveAs()
        FORMMDI.MNU_FileNew()
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileOpenProject()
        Assert.Equal(12, Shown.Count)
        Assert.Equal(Shown, Folders())
    End Sub

    ' Profile of pipe 1 (1000 ft, 14.8 to 14.7 psia): Edit > Copy X-Y Data puts the graph's
    ' points on the clipboard, 0 ft 14.8 psia to 1000 ft 14.7 psia, as the graph toolbar's Copy
    ' X-Y Data does (no save dialog).
    <Fact>
    Public Sub EditCopyXYDataCopiesTheGraphsPoints()
        BuildTwoPressureModel()
        RunAndShowGraphs()
        ProfileOf(0)
        FORMGraphData.btn_Apply.PerformClick()
        Clipboard.Clear()
        ToolbarItem(FORMGraph.tsb_Graph_Results.Items, FORMGraph.tb_GR_CopyData).PerformClick()
        Dim Toolbar As String = Clipboard.GetText()
        Clipboard.Clear()
        FORMMenus.tb_Edit_CopyData.PerformClick()
        Assert.Equal(Toolbar, Clipboard.GetText())
        Dim Rows As String()() = Toolbar.TrimEnd().Split(CChar(vbLf)).Select(Function(l) l.TrimEnd(CChar(vbCr)).Split(CChar(vbTab))).ToArray()
        Assert.Equal({0.0, 14.8}, Rows.First().Select(Function(v) Math.Round(CDbl(v), 4)))
        Assert.Equal({1000.0, 14.7}, Rows.Last().Select(Function(v) Math.Round(CDbl(v), 4)))
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' Profile of pipes 2 and 3 (500 ft each, J1 14.8 to J2 14.7 psia; laminar isothermal air,
    ' so p^2 falls evenly along the path: J3 at 500 ft is sqrt((14.8^2 + 14.7^2) / 2) = 14.7501
    ' psia), and the same on a secondary Y axis (Add, Insert Secondary Y), drawn over its own
    ' range, 14.70 to 14.80 psia, with Tools > Hot Spot on Graph checked and the main window made
    ' wider (the graph drawn anew, wider): the pointer moved once onto the secondary line's point
    ' at J3 shows the point's values above it.
    <Fact>
    Public Sub HotSpotOnGraphShowsThePointUnderThePointer()
        RunBranchPath()
        ProfileOf(1, 2)
        With FORMGraphData.tvw_ProfileParameters
            .tvw_Params.FocusedNode = .tvw_Params.Nodes(0)
            .mAddInsertSecondaryY.PerformClick()
        End With
        FORMGraphData.btn_Apply.PerformClick()
        FORMMenus.tb_GR_HotSpot.PerformClick()
        Dim Chart As DevExpress.XtraCharts.ChartControl = FORMGraph.GRA_Data
        Chart.Refresh()
        FORMMDI.Width = 1200
        Chart.Refresh()
        Dim J3 As Drawing.Point = CType(Chart.Diagram, DevExpress.XtraCharts.XYDiagram2D).DiagramToPoint(500, 14.7501, FORMGraph.GraphAxisX, FORMGraph.GraphAxisY2).Point
        GetType(Control).GetMethod("OnMouseMove", Hidden).Invoke(Chart, {New MouseEventArgs(MouseButtons.None, 0, J3.X, J3.Y, 0)})
        Dim Tip As String = CStr(GetType(C1.Win.C1SuperTooltip.C1SuperTooltip).GetField("_shownText", Hidden).GetValue(FORMGraph.tt_graph))
        Assert.Equal("Pressure Static|Flow Length (feet)     : 500.00|Pressure Static (psia) : 14.75", Replace(Replace(Tip, ChrW(160), " "), vbCrLf, "|"))
    End Sub

    ' The profile of pipes 2 and 3 with Temperature Stagnation picked for its secondary Y row
    ' (Add, Insert Secondary Y): adiabatic pipes keep the 68 deg. F of the supplies, so with Tools
    ' > Hot Spot on Graph checked the pointer on the secondary line's point at J3 (500 ft, on the
    ' plot's bottom edge) shows 68.00 under that axis' title and units, not Pressure Static (psia).
    <Fact>
    Public Sub HotSpotOfASecondaryAxisPointShowsItsOwnParameter()
        RunBranchPath()
        ProfileOf(1, 2)
        With FORMGraphData.tvw_ProfileParameters
            .tvw_Params.FocusedNode = .tvw_Params.Nodes(0)
            .mAddInsertSecondaryY.PerformClick()
            GetType(DevExpress.XtraTreeList.TreeList).GetMethod("ShowEditorAt", Hidden).Invoke(.tvw_Params, {.tvw_Params.FocusedNode, .clParameter})
            Dim Editor As ComboBox = CType(.tvw_Params.ActiveEditor, ComboBox)
            Editor.SelectedIndex = Editor.Items.Cast(Of Object).ToList().FindIndex(Function(i) Editor.GetItemText(i) = "Temperature Stagnation")
            .tvw_Params.CloseEditor()
        End With
        FORMGraphData.btn_Apply.PerformClick()
        FORMMenus.tb_GR_HotSpot.PerformClick()
        Dim Chart As DevExpress.XtraCharts.ChartControl = FORMGraph.GRA_Data
        Chart.Refresh()
        Dim J3 As Drawing.Point = CType(Chart.Diagram, DevExpress.XtraCharts.XYDiagram2D).DiagramToPoint(500, 68.0, FORMGraph.GraphAxisX, FORMGraph.GraphAxisY2).Point
        GetType(Control).GetMethod("OnMouseMove", Hidden).Invoke(Chart, {New MouseEventArgs(MouseButtons.None, 0, J3.X, J3.Y, 0)})
        Dim Tip As String = CStr(GetType(C1.Win.C1SuperTooltip.C1SuperTooltip).GetField("_shownText", Hidden).GetValue(FORMGraph.tt_graph))
        Assert.Equal("Temperature Stagnation|Flow Length (feet)              : 500.00|Temperature Stagnation (deg. F) : 68.00", Replace(Replace(Tip, ChrW(160), " "), vbCrLf, "|"))
    End Sub


    ' Profile of pipe 1 (the database's air by Redlich-Kwong, picked in System Properties, at 68
    ' deg. F, 527.67 R, 14.8 to 14.7 psia through 1000 ft of 0.05 ft) with each fluid state
    ' parameter picked in the tree's Parameter cell (and kJ/kg in the Units cell): inlet and outlet
    ' as the Output window's pipe table gives them. Hand: Tc 132.5 K, Pc 3.77 MPa give Z =
    ' 0.999473 and 0.999477 (vapour root of Z^3 - Z^2 + (A - B - B^2) Z - A B), rho_o = Po / (Z R
    ' To) = 0.075755 and 0.075243 lbm/ft3 (R 53.343); laminar isothermal p1^2 - p2^2 = Z R T / gc
    ' (64 G mu L / D^2 + 2 G^2 ln(p1/p2)), mu 0.01813 cP, gives 4.4043E-4 lbm/sec and Q = mdot /
    ' rho = 0.0058139 and 0.0058534 ft3/sec; cp of air 1.005 kJ/kg-K = 0.24004 Btu/lbm-R, h = cp T
    ' = 294.62 kJ/kg; mu = 0.04386 lbm/hr-ft; k = mu cv (1.32 + 1.77 R / cv) = 0.01525 Btu/hr-ft-R
    ' (tables 0.0145). A pipe without heat transfer has no wall temperature: no point is drawn.
    <Fact>
    Public Sub ProfileOfTheFluidStateParametersGivesTheirPipeValues()
        BuildTwoPressureModel()
        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(Sub(f)
                                                          f.OPT_Database_RENVEVIAStandard.Checked = True
                                                          f.LVW_AvailableFluids.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Air").Selected = True
                                                          f.BTN_Add.PerformClick()
                                                          f.BTN_OK.PerformClick()
                                                      End Sub)
        Dialogs.AnswerMessage(DialogResult.Yes)
        FORMMDI.MNU_AnalysisFluid()
        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(Sub(f)
                                                          f.CMB_EquationOfState.SelectedIndex = f.CMB_EquationOfState.AFTListGetIndex(StateModelEnum.StateModelRedlichKwong)
                                                          f.BTN_OK.PerformClick()
                                                      End Sub)
        FORMMDI.MNU_AnalysisFluid()
        RunAndShowGraphs()
        ProfileOf(0)
        Dim Tree As DevExpress.XtraTreeList.TreeList = FORMGraphData.tvw_ProfileParameters.tvw_Params
        Dim Pick = Sub(Column As DevExpress.XtraTreeList.Columns.TreeListColumn, Text As String)
                       Tree.FocusedNode = Tree.Nodes(0)
                       GetType(DevExpress.XtraTreeList.TreeList).GetMethod("ShowEditorAt", Hidden).Invoke(Tree, {Tree.Nodes(0), Column})
                       Dim Editor As ComboBox = CType(Tree.ActiveEditor, ComboBox)
                       Editor.SelectedIndex = Editor.Items.Cast(Of Object).ToList().FindIndex(Function(i) Editor.GetItemText(i) = Text)
                       Tree.CloseEditor()
                   End Sub
        Dim Profile = Function(Parameter As String, Units As String) As List(Of DevExpress.XtraCharts.SeriesPoint)
                          Pick(FORMGraphData.tvw_ProfileParameters.clParameter, Parameter)
                          If Units <> "" Then Pick(FORMGraphData.tvw_ProfileParameters.clUnitsDisp, Units)
                          FORMGraphData.btn_Apply.PerformClick()
                          Return Points(FORMGraph.GRA_Data.Series(0))
                      End Function
        ' parameter, units, inlet, outlet, relative tolerance
        For Each Hand As Object() In {New Object() {"Compressibility Factor", "", 0.999473, 0.999477, 0.000002},
                                      New Object() {"Density Stagnation", "", 0.075755, 0.075243, 0.0001},
                                      New Object() {"Volumetric Flow Rate", "", 0.0058139, 0.0058534, 0.003},
                                      New Object() {"Specific Heat Constant Pressure", "", 0.24004, 0.24004, 0.003},
                                      New Object() {"Enthalpy Static", "kJ/kg", 294.62, 294.62, 0.003},
                                      New Object() {"Viscosity", "", 0.04386, 0.04386, 0.003},
                                      New Object() {"Conductivity Thermal", "", 0.01525, 0.01525, 0.003}}
            Dim Line As List(Of DevExpress.XtraCharts.SeriesPoint) = Profile(CStr(Hand(0)), CStr(Hand(1)))
            Assert.False(Line.First().IsEmpty Or Line.Last().IsEmpty, CStr(Hand(0)))
            Assert.InRange(Line.First().Values(0) / CDbl(Hand(2)), 1 - CDbl(Hand(4)), 1 + CDbl(Hand(4)))
            Assert.InRange(Line.Last().Values(0) / CDbl(Hand(3)), 1 - CDbl(Hand(4)), 1 + CDbl(Hand(4)))
        Next
        Assert.All(Profile("Temperature Wall", ""), Sub(p) Assert.True(p.IsEmpty))
        Assert.Single(Dialogs.Messages) ' System Properties' question: the junctions take the air
    End Sub

    ' Pipe 1's profile (1000 ft, 14.8 to 14.7 psia) graphed, the model saved, File > New, File >
    ' Open, Analysis > Run and the profile graphed again: its chart is shown on the Graph Results
    ' page (visible with every parent) with the same 14.8 to 14.7 psia, as the first graph is.
    <Fact>
    Public Sub GraphAfterFileOpenIsShownOnItsPage()
        BuildTwoPressureModel()
        RunAndShowGraphs()
        ProfileOf(0)
        FORMGraphData.btn_Apply.PerformClick()
        Dim ModelFile As String = TempFile("Reopened.aro")
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileSaveAs()
        FORMMDI.MNU_FileNew()
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileOpenProject()
        RunAndShowGraphs()
        ProfileOf(0)
        FORMGraphData.btn_Apply.PerformClick()
        Assert.Equal({14.8, 14.7}, Points(FORMGraph.GRA_Data.Series(0)).Select(Function(p) Math.Round(p.Values(0), 4)))
        Assert.True(FORMGraph.GRA_Data.Visible)
    End Sub

    ' Profiles of the branch path kept in the graph list by name: PipeOne of pipe 1, BothPipes of
    ' pipes 2 and 3, PipeThree of pipe 3; then those of Opened opened from the list, each in its
    ' own tab (the graph guide, which the list's double-click reads, shown as on entering Graph
    ' Results).
    Private Shared Sub KeepProfiles(ByVal Kept As String(), ByVal ParamArray Opened As String())
        RunBranchPath()
        Dim Start As Date = Now
        While FormGraphGuide Is Nothing AndAlso Now < Start.AddSeconds(5)
            Application.DoEvents()
        End While
        ProfileOf()
        For Each Name As String In Kept
            For Row As Integer = 0 To 2
                FORMGraphData.chklst_ProfilePipes.SetItemChecked(Row, If(Name = "PipeOne", Row = 0, If(Name = "BothPipes", Row > 0, Row = 2)))
            Next
            FORMGraphData.btn_Apply.PerformClick()
            Dialogs.Answer(Of NameForm)(Sub(f)
                                            f.TXT_Name.Text = Name
                                            f.DialogResult = DialogResult.OK
                                        End Sub)
            FORMMenus.tb_gr_Create.PerformClick()
        Next
        With FORMMDI.GraphList.lst_Current
            For Each Name As String In Opened
                .SelectedNode = .Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = Name)
                GetType(TreeView).GetMethod("OnNodeMouseDoubleClick", Hidden).Invoke(FORMMDI.GraphList.lst_Current, {New TreeNodeMouseClickEventArgs(.SelectedNode, MouseButtons.Left, 2, 0, 0)})
            Next
        End With
    End Sub

    ' The menu a right-click on the tabs shows (the captions of its items), and the item Cmd clicked.
    Private Shared Function TabMenu(ByVal Tabs As Control, Optional ByVal Cmd As String = "") As List(Of String)
        Dim Menu As DevExpress.Utils.Menu.DXPopupMenu = Nothing
        Dim Showing As DevExpress.XtraBars.Docking2010.Views.PopupMenuShowingEventHandler = Sub(s, e) Menu = e.Menu
        AddHandler FormGraphTabber.TabbedView1.PopupMenuShowing, Showing
        GetType(Control).GetMethod("OnMouseUp", Hidden).Invoke(Tabs, {New MouseEventArgs(MouseButtons.Right, 1, 20, 10, 0)})
        RemoveHandler FormGraphTabber.TabbedView1.PopupMenuShowing, Showing
        Dim Items As List(Of DevExpress.Utils.Menu.DXMenuItem) = Menu.Items.Cast(Of DevExpress.Utils.Menu.DXMenuItem)().ToList()
        If Cmd <> "" Then Items.Single(Function(i) i.Caption = Cmd).GenerateClickEvent()
        Return Items.Select(Function(i) i.Caption).ToList()
    End Function

    Private Shared Function Drawn(ByVal Chart As DevExpress.XtraCharts.ChartControl) As String
        Return String.Join(" ", Points(Chart.Series(0)).Select(Function(p) Math.Round(p.Values(0), 5)))
    End Function

    ' Pipe 1's profile kept in the graph list as PipeOne and that of pipes 2 and 3 as BothPipes (J3
    ' at 500 ft: laminar isothermal air, Re 920, so p^2 falls evenly, sqrt((14.8^2 + 14.7^2) / 2) =
    ' 14.75008 psia), PipeOne opened from the list in its own tab, then the document tab's menu:
    ' Two Vertical Tab Groups, Two Horizontal Tab Groups and Reset to Single Tab Group each leave
    ' every group's selected graph shown (its chart visible, with every parent) and drawn with its values.
    <Fact>
    Public Sub TabGroupsShowTheirSelectedGraphs()
        KeepProfiles({"PipeOne", "BothPipes"}, "PipeOne")
        Dim View As DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView = FormGraphTabber.TabbedView1
        For Each Cmd As String In {"Two Vertical Tab Groups", "Two Horizontal Tab Groups", "Reset to Single Tab Group"}
            TabMenu(FORMGraph.docTabMain.Control.Parent.Parent, Cmd)
            Dim Shown As List(Of DevExpress.XtraCharts.ChartControl) = View.Documents.Where(Function(d) CType(d.Control.Parent.Parent, TabControl).SelectedTab Is d.Control.Parent).Select(Function(d) CType(d.Control, GraphTilerUC).ActiveGraph.GRA_Data).ToList()
            Assert.All(Shown, Sub(c) Assert.True(c.Visible, Cmd))
            Assert.Equal(If(Cmd.StartsWith("Two"), {"14.8 14.75008 14.75008 14.7", "14.8 14.7"}, {"14.8 14.7"}), Shown.Select(AddressOf Drawn))
        Next
    End Sub

    ' PipeOne, BothPipes and PipeThree kept, PipeOne and BothPipes opened in tabs beside
    ' PipeThree's, PipeThree picked in the graph list, then the tab menu's Two Horizontal Tab Groups
    ' (PipeThree alone on the right, PipeOne shown on the left) and Close Active Tab: the left
    ' group fills the area with PipeOne and BothPipes, PipeOne active, shown and drawn (J1 14.8 to
    ' J2 14.7 psia), the graph window and the list's pick following it, and its tab menu offers
    ' Reset to Single Tab Group.
    <Fact>
    Public Sub ClosingTheLastGraphOfATabGroupLeavesTheOtherGroup()
        KeepProfiles({"PipeOne", "BothPipes", "PipeThree"}, "PipeOne", "BothPipes")
        Dim View As DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView = FormGraphTabber.TabbedView1
        FORMMDI.GraphList.lst_Current.SelectedNode = FORMMDI.GraphList.lst_Current.Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "PipeThree")
        TabMenu(FORMGraph.docTabMain.Control.Parent.Parent, "Two Horizontal Tab Groups")
        TabMenu(FORMGraph.docTabMain.Control.Parent.Parent, "Close Active Tab")
        Dim Tabs As TabControl = CType(View.Documents(0).Control.Parent.Parent, TabControl)
        Assert.Equal({"PipeOne", "BothPipes"}, View.Documents.Select(Function(d) CType(d.Control, GraphTilerUC).ActiveGraph.GraphGraphset.Name))
        Assert.Equal(Tabs.Parent.ClientRectangle, Tabs.Bounds)
        Assert.Same(View.ActiveDocument, FORMGraph.docTabMain)
        Assert.Equal("PipeOne", FORMGraph.GraphGraphset.Name)
        Assert.Equal("PipeOne", FORMMDI.GraphList.lst_Current.SelectedNode.Text)
        Assert.True(FORMGraph.GRA_Data.Visible)
        Assert.Equal("14.8 14.7", Drawn(FORMGraph.GRA_Data))
        Assert.Contains("Reset to Single Tab Group", TabMenu(Tabs))
    End Sub

    ' PipeOne, BothPipes and PipeThree kept, PipeOne and BothPipes opened in tabs beside
    ' PipeThree's, then the last tab, BothPipes, split off by its tab menu's Two Horizontal Tab
    ' Groups: BothPipes stays current; PipeOne picked in the graph list, then a click on BothPipes'
    ' lone tab makes it current again, and Close Active Tab closes it, the others staying.
    <Fact>
    Public Sub SplittingOffTheLastTabKeepsItsGraphCurrent()
        KeepProfiles({"PipeOne", "BothPipes", "PipeThree"}, "PipeOne", "BothPipes")
        TabMenu(FORMGraph.docTabMain.Control.Parent.Parent, "Two Horizontal Tab Groups")
        Assert.Equal("BothPipes", FORMGraph.GraphGraphset.Name)
        Dim Lone As Control = FORMGraph.docTabMain.Control.Parent.Parent
        FORMMDI.GraphList.lst_Current.SelectedNode = FORMMDI.GraphList.lst_Current.Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "PipeOne")
        Assert.Equal("PipeOne", FORMGraph.GraphGraphset.Name)
        GetType(Control).GetMethod("OnMouseUp", Hidden).Invoke(Lone, {New MouseEventArgs(MouseButtons.Left, 1, 20, 10, 0)})
        TabMenu(Lone, "Close Active Tab")
        Assert.Equal({"PipeThree", "PipeOne"}, FormGraphTabber.TabbedView1.Documents.Select(Function(d) CType(d.Control, GraphTilerUC).ActiveGraph.GraphGraphset.Name))
    End Sub

    ' Format Plot Lines on the profile of pipe 2: the dialog's Reset and then Default leave its
    ' line solid, as it was drawn and as the default is.
    <Fact>
    Public Sub PlotLinesResetAndDefaultLeaveTheLineSolid()
        RunBranchPath()
        ProfileOf(1)
        FORMGraphData.btn_Apply.PerformClick()
        Dim Style = Function() CType(FORMGraph.GRA_Data.Series(0).View, DevExpress.XtraCharts.SwiftPlotSeriesView).LineStyle.DashStyle
        Assert.Equal(DevExpress.XtraCharts.DashStyle.Solid, Style())
        Dim AfterReset As DevExpress.XtraCharts.DashStyle
        Dialogs.Answer(Of GraphFmtSeries)(Sub(f)
                                              f.btnReset.PerformClick()
                                              AfterReset = Style()
                                              f.btnDefault.PerformClick()
                                              f.btnOK.PerformClick()
                                          End Sub)
        Dim Format As ToolStripDropDownItem = CType(ToolbarItem(FORMGraph.tsb_Graph_Results.Items, FORMGraph.cmFormat), ToolStripDropDownItem)
        ToolbarItem(Format.DropDownItems, FORMGraph.tb_gr_FmtPlotLines).PerformClick()
        Assert.Equal(DevExpress.XtraCharts.DashStyle.Solid, AfterReset)
        Assert.Equal(DevExpress.XtraCharts.DashStyle.Solid, Style())
    End Sub
End Class
