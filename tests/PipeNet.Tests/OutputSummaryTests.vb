' The output window's compressor/fan, valve, heat exchanger and tank summaries after a run, and
' the jobs that read them: a control valve's percent open, the design alerts and the Excel link.
Public Class OutputSummaryTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        XTSEnabled = False
        TransOutFile.CloseFile(False)
        CloseMainWindow()
    End Sub

    ''' <summary>
    ''' Junctions of the types Types, tagged 1, 2, ... from left to right, joined in that order by
    ''' pipes 1, 2, ... of LengthsFt and inside diameter IDFt, with air; the assigned pressures at 68
    ''' deg. F.
    ''' </summary>
    Private Shared Sub BuildLine(ByVal Types() As JunctionTypeEnum, ByVal LengthsFt() As Single, Optional ByVal IDFt As Single = 0.15)
        Dim Api As New AFTAPI.AFTAPIService
        For k As Integer = 1 To Types.Length
            Assert.Equal("", Api.AFTAPIAddJctByCoords(Types(k - 1), k, 100 + 150 * (k - 1), 100))
            If k > 1 Then Assert.Equal("", Api.AFTAPIAddPipe(k - 1, k - 1, k))
        Next
        AutoConnectAll(False)
        For p As Integer = 1 To Types.Length - 1
            With PipeObj(PipeIndexFromTag(p))
                .LengthUnits = "feet" : .AddLengthSegment(LengthsFt(p - 1)) : .IDUnits = "feet" : .ID = IDFt : .IsPipeDefined(True)
            End With
        Next
        For Each Jct As CJctCommon In JctObj.Skip(1).Where(Function(j) j IsNot Nothing AndAlso j.JctType = JunctionTypeEnum.PRESSURE_KNOWN)
            Jct.JPresKnown.PressureUnits = "psia" : Jct.JPresKnown.Temperature = 68 : Jct.JPresKnown.TemperatureUnits = "deg. F"
        Next
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid
        SystemData.ProjectFluid(1).FluidName = "air"
        SystemData.NumberOfProjectFluids = 1
    End Sub

    ''' <summary>Opens the property window of junction Tag from the workspace; Act fills it and presses OK.</summary>
    Private Shared Sub SetInWindow(Of T As Form)(ByVal Tag As Integer, ByVal Act As Action(Of T))
        Dialogs.Answer(Of T)(Act)
        FORMWorkspace.WorkspaceJctIndex = JctIndexFromTag(Tag)
        OpenSpecWindow()
    End Sub

    ''' <summary>
    ''' The Design Alert Manager opened from the Design Alerts tab of the valve J3's window, Act
    ''' answering it; then the window's OK, with the first alert checked when CheckFirst.
    ''' </summary>
    Private Shared Sub InValveDAManager(ByVal Act As Action(Of DesignAlertMgrFrm), ByVal CheckFirst As Boolean)
        Dialogs.Answer(Of ValveForm)(Sub(f)
                                         f.TAB_Specs.SelectedTab = f.TAB_DesignAlerts
                                         f.BTN_DAManager.PerformClick()
                                         If CheckFirst Then f.LST_DesignAlerts.SetItemChecked(0, True)
                                         f.BTN_OK.PerformClick()
                                     End Sub)
        Dialogs.Answer(Of DesignAlertMgrFrm)(Act)
        FORMWorkspace.WorkspaceJctIndex = JctIndexFromTag(3)
        OpenSpecWindow()
    End Sub

    ''' <summary>Every junction defined and the checklist updated, as the windows' OK buttons leave them.</summary>
    Private Shared Sub ModelDefined()
        For j As Integer = 1 To MaxJctIndex
            Assert.True(JctObj(j).IsJctDefined(False, False))
        Next
        SetModelStatus(False, True, False)
    End Sub

    ''' <summary>
    ''' Air at 68 deg. F from an assigned pressure of 24 psia (J1) through a compressor (J2, a fixed
    ''' rise of 5 psid, 80 % efficient), a valve (J3, Cv 25), a counter-flow heat exchanger (J4, K 4,
    ''' 2 ft2 at U 60 Btu/hr-ft2-R, a second stream of 0.2 lbm/s of cp 0.9 Btu/lbm-R in at 350 deg.
    ''' F) and a pressure reducing valve (J5, 19 psia) into a tank at 18 psia (J6); pipes of 0.15 ft,
    ''' 20 ft but the last, 150 ft.
    ''' </summary>
    Private Shared Sub BuildChainModel()
        BuildLine({JunctionTypeEnum.PRESSURE_KNOWN, JunctionTypeEnum.PUMP, JunctionTypeEnum.VALVE, JunctionTypeEnum.HEAT_EXCH, JunctionTypeEnum.CONTROL_VALVE, JunctionTypeEnum.TANK}, {20, 20, 20, 20, 150})
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 24
        ' What the compressor, valve and control valve windows' OK leave.
        With JctObj(JctIndexFromTag(2)).JPump
            .PumpType = 4 : .DesignFlowHead = 5 : .DesignFlowHeadUnits = "psid"
            .ThermalEffType = 2 : .NominalEfficiencyUnits = "Percent" : .NominalEfficiency = 80
        End With
        With JctObj(JctIndexFromTag(3)).JValve
            .LossType = 0 : .LossValueUser = 25
        End With
        With JctObj(JctIndexFromTag(5)).JControlValve
            .ValveType = 0 : .ControlType = 1 : .ControlValue = 19 : .ControlUnits = "psia" : .Stagnation = 0 : .LossType = -1
        End With
        SetInWindow(Of TankForm)(6, Sub(f)
                                        Change_ComboBox_ListIndex(f.CMB_TankPressureUnits, "psia", False, False, False)
                                        f.TXT_TankPressure.Text = "18"
                                        Change_ComboBox_ListIndex(f.CMB_TankTemperatureUnits, "deg. F", False, False, False)
                                        f.TXT_TankTemperature.Text = "68"
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        SetInWindow(Of HexForm)(4, Sub(f)
                                       f.OPT_Loss_KConstant.Checked = True
                                       f.TXT_Loss.Text = "4"
                                       f.CMB_HeatExchangerType.SelectedIndex = f.CMB_HeatExchangerType.AFTListGetIndex(HexEnum.HexCounterFlow)
                                       f.TXT_Thermal_HeatTransferArea.Text = "2"
                                       f.CMB_ThermalUnits_HeatTransferArea.Text = "feet2"
                                       f.TXT_Thermal_OverallHeatTransfer.Text = "60"
                                       f.CMB_ThermalUnits_OverallHeatTransfer.Text = "Btu/hr-ft2-R"
                                       f.TXT_Thermal_FlowRate.Text = "0.2"
                                       f.CMB_ThermalUnits_FlowRate.Text = "lbm/sec"
                                       f.TXT_Thermal_SpecificHeat.Text = "0.9"
                                       f.CMB_ThermalUnits_SpecificHeat.Text = "Btu/lbm-R"
                                       f.TXT_Thermal_InletTemperature.Text = "350"
                                       f.CMB_ThermalUnits_InletTemperature.Text = "deg. F"
                                       f.BTN_OK.PerformClick()
                                   End Sub)
        ModelDefined()
    End Sub

    ''' <summary>The number in the cell of junction JctTag's row and the column headed Header (its first line).</summary>
    Private Shared Function Cell(ByVal Grid As RENVEVIAGrid, ByVal JctTag As Integer, ByVal Header As String) As Double
        Dim Row As Integer = Enumerable.Range(1, Grid.Rows - 1).First(Function(r) CInt(Grid.RowData(r)) = JctIndexFromTag(JctTag))
        Return CDbl(Grid.TextMatrix(Row, Enumerable.Range(1, Grid.Cols - 1).First(Function(c) Grid.TextMatrix(0, c).Split(CChar(vbCr))(0) = Header)))
    End Function

    ' Hand solution (isothermal flow in each pipe at its gas's temperature, Colebrook smooth, air R
    ' 53.353, k 1.4, cp 0.23997, Sutherland viscosity; junction losses K G^2 / (2 rho_in gc)), the
    ' flow set by the last pipe, 19 to 18 psia at the heat exchanger's outlet temperature:
    ' 0.096412 lbm/s. Compressor 23.9314 -> 28.9314 psia, r = 1.20893, outlet T1 (1 + (r^(0.4/1.4)
    ' - 1) / 0.8) = 564.413 R; static pressures at the pipe ends (isentropic, M from the mass flux)
    ' 23.9050 and 28.9080: dP Static 5.00303 psid. Valve K = 891 d^4 / Cv^2 = 14.9654 (d 1.8 in);
    ' its inlet 28.8700 psia, 564.413 R: sonic area mdot sqrt(R T0 / (k gc)) / P0 x 1.2^3 =
    ' 0.0010362 ft2. Heat exchanger (e-NTU, counter-flow): C = 0.023136 and 0.18 Btu/s-R, NTU
    ' 1.4407, effectiveness 0.74063, Q = 4.2118 Btu/s, second stream out 350 - Q / 0.18 = 326.60
    ' deg. F; static drop 28.4349 - 28.3327 = 0.10215 psid. The pressure reducing valve from
    ' 28.2782 to 19 psia at 746.461 R: K = dP 2 rho gc (A / mdot)^2 = 295.32, Cv = 5.6278.
    <Fact>
    Public Sub SummaryTablesShowTheirDefaultColumnsWithTheHandValues()
        BuildChainModel()
        ' The output control's number of digits.
        OutputData.Digits = 6

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.Empty(Dialogs.Messages)
        Dim Pages = FORMOutput.TAB_JunctionOutput.TabPages.Cast(Of C1.Win.C1Command.C1DockingTabPage)().Select(Function(p) p.Text).ToList()
        Assert.Equal({"Compressor/Fan Summary", "Valve Summary", "Heat Exchanger Summary", "Tank Summary"}, Pages.Where(Function(p) p.EndsWith("Summary")))
        With FORMOutput
            Dim Pump As RENVEVIAGrid = .GRDLST_Summary(OutputForm.summarygridEnum.summarygridPump)
            Dim Valve As RENVEVIAGrid = .GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve)
            Dim Hex As RENVEVIAGrid = .GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex)
            Dim Tank As RENVEVIAGrid = .GRDLST_Summary(OutputForm.summarygridEnum.summarygridTank)
            Assert.InRange(Cell(Pump, 2, "dP Stag."), 4.999, 5.001)
            Assert.InRange(Cell(Pump, 2, "dP Static"), 5.00303 - 0.0005, 5.00303 + 0.0005)
            Assert.InRange(Cell(Pump, 2, "Comp. Ratio"), 120.893 - 0.005, 120.893 + 0.005)
            Assert.InRange(Cell(Valve, 3, "K"), 14.9654 - 0.0001, 14.9654 + 0.0001)
            Assert.InRange(Cell(Valve, 3, "Cv"), 24.9999, 25.0001)
            Assert.InRange(Cell(Valve, 3, "Cv Est."), 24.9999, 25.0001)
            Assert.InRange(Cell(Valve, 5, "K"), 295.32 * 0.999, 295.32 * 1.001)
            Assert.InRange(Cell(Valve, 5, "Cv"), 5.6278 * 0.999, 5.6278 * 1.001)
            Assert.InRange(Cell(Hex, 4, "Heat Rate In"), 4.2118 * 0.999, 4.2118 * 1.001)
            Assert.InRange(Cell(Hex, 4, "T Stag 2nd Inlet"), 349.999, 350.001)
            Assert.InRange(Cell(Hex, 4, "T Stag 2nd Outlet"), 326.6 - 0.05, 326.6 + 0.05)
            Assert.InRange(Cell(Hex, 4, "dP Static"), 0.10215 * 0.99, 0.10215 * 1.01)
            Assert.InRange(Cell(Tank, 6, "Net Mass Flow"), 0.096412 * 0.999, 0.096412 * 1.001)
            Assert.InRange(Cell(.GRDLST_JunctionOutput(0), 3, "Sonic Area"), 0.0010362 * 0.995, 0.0010362 * 1.005)
        End With
    End Sub

    ' Air at 68 deg. F from J1 (20 psia) through pipe 1, a flow control valve J2 (0.1 lbm/s, its
    ' open percentage data 0 % at Cv 0 and 100 % at Cv 40, entered in its window) and pipe 2 to J3,
    ' whose pressure rises from 14.7 psia at 0 s to 17.2 psia at 1 s; pipes of 0.1 ft, 50 ft. J1's
    ' table (20 psia, 21 psia 0.1 s later) starts when J2 is at least 50 % open. Hand (isothermal
    ' pipes, Colebrook smooth, Sutherland): the valve's inlet stays at 18.3813 psia; its outlet is
    ' 16.6975, 16.9164, 17.1363, 17.3570, 17.5786 psia at 0 to 0.4 s, K = dP 2 rho gc (A / mdot)^2
    ' = 9.049, 7.872, 6.691, 5.504, 4.314, Cv = sqrt(891 / K) d^2 (d 1.2 in) = 14.289, 15.320,
    ' 16.617, 18.321, 20.696: 35.7, 38.3, 41.5, 45.8, 51.7 % open. The event holds at 0.4 s, so J1
    ' is at 21 psia from 0.5 s.
    <Fact>
    Public Sub ControlValvePercentOpenStartsAnEventTable()
        XTSEnabled = True
        BuildLine({JunctionTypeEnum.PRESSURE_KNOWN, JunctionTypeEnum.CONTROL_VALVE, JunctionTypeEnum.PRESSURE_KNOWN}, {50, 50}, 0.1)
        For Each Tag As Integer In {1, 3}
            With JctObj(JctIndexFromTag(Tag)).JPresKnown
                .Pressure = If(Tag = 1, 20.0!, 14.7!)
                .ClearAllTransientData(0)
                .TransientData(0).AddXYData(0, .Pressure, 1, 0, False)
                .TransientData(0).AddXYData(If(Tag = 1, 0.1!, 1.0!), If(Tag = 1, 21.0!, 17.2!), 1, 0, False)
                .TransientData(0).YUnits(1) = "psia"
            End With
        Next
        ' What the control valve window's OK leaves for a flow control valve of 0.1 lbm/s, no loss.
        With JctObj(JctIndexFromTag(2)).JControlValve
            .ValveType = 2 : .ControlType = 1 : .ControlValue = 0.1 : .ControlUnits = "lbm/sec" : .LossType = -1
        End With
        SetInWindow(Of ControlValveForm)(2, Sub(f)
                                                For Each Cell As String() In {New String() {"1", "1", "0"}, New String() {"1", "2", "0"}, New String() {"2", "1", "100"}, New String() {"2", "2", "40"}}
                                                    f.GRD_PctOpen.TextMatrix(CInt(Cell(0)), CInt(Cell(1))) = Cell(2)
                                                Next
                                                f.BTN_OK.PerformClick()
                                            End Sub)
        ' The control valve is the first junction the event frame offers.
        SetInWindow(Of PressureJctForm)(1, Sub(f)
                                               f.OPT_StartTransient_Single.Checked = True
                                               f.CMB_EventParameter_FirstEvent.SelectedIndex = f.CMB_EventParameter_FirstEvent.FindStringExact("Valve Open Percent")
                                               f.CMB_EventOperator_FirstEvent.SelectedIndex = f.CMB_EventOperator_FirstEvent.FindStringExact("Greater Than or Equal To")
                                               f.TXT_EventValue_FirstEvent.Text = "50"
                                               f.BTN_OK.PerformClick()
                                           End Sub)
        ModelDefined()
        FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS
        With TransientControl
            .StartTime = 0 : .StopTime = 0.6 : .TimeStep = 0.1 : .Frequency = 1
        End With
        FORMMDI(ChecklistEnum.checkListTransientControl) = True

        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        Dim NumPoints As Integer
        Dim Pressures() As Single = Nothing
        Dim Times() As Single = Nothing
        TransOutFile.OpenFile(False, -1, False)
        TransOutFile.GetRangeValues(TransObjTypeEnum.TransObjTypePipe, PipeIndexFromTag(1), PipeOutputParameters.OUT_PIPE_PO_IN, NumPoints, Pressures, 0, 1, -1, -1, "None", True, False, Times)
        Assert.Equal({20.0!, 20, 20, 20, 20, 21, 21}, Pressures.Skip(1).Take(NumPoints).Select(Function(P) CSng(Math.Round(P, 3))))
    End Sub

    ' The chain model's valve J3 (Cv 25: K = 891 x 1.8^4 / 25^2 = 14.965) given, in its window, a
    ' Valves alert made in the Design Alert Manager it opens, of K at most 1: the manager lists the
    ' model's valve and control valve (J3, J5) for the Valves kind, and after a run the valve
    ' summary marks J3's K.
    <Fact>
    Public Sub ValveAlertFromTheValveWindowMarksTheValveSummary()
        BuildChainModel()
        Dim Listed As New List(Of String)
        InValveDAManager(Sub(f)
                             f.BTN_CreateDesignAlert.PerformClick()
                             f.TXT_DAName.Text = "Max K"
                             f.CMB_DAObjectType.SelectedIndex = f.CMB_DAObjectType.FindStringExact("Valves")
                             Listed.AddRange(f.LST_ShowPipesJcts.Items.Cast(Of Object).Select(Function(i) f.LST_ShowPipesJcts.GetItemText(i)))
                             f.CMB_AvailableDA.SelectedIndex = f.CMB_AvailableDA.AFTListGetIndex(valvesumOutputEnum.valvesumK)
                             f.TXT_DAValue.Text = "1"
                             f.BTN_AddDA.PerformClick()
                             f.BTN_UpdateAddDA.PerformClick()
                             f.BTN_OK.PerformClick()
                         End Sub, True)
        Assert.Equal({"3", "5"}, Listed.Select(Function(t) t.Split(CChar(vbTab))(0)))

        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        Assert.True(FORMOutput.DesignAlertsExist)
        Dim Grid As RENVEVIAGrid = FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve)
        Dim Marked = Enumerable.Range(1, Grid.Rows - 1).SelectMany(Function(r) Enumerable.Range(1, Grid.Cols - 1).Where(Function(c) CType(Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, r, c), Drawing.Color) = OutputData.DesignAlertBackColor).Select(Function(c) Grid.TextMatrix(r, 0) & " " & Grid.TextMatrix(0, c)))
        Assert.Equal({"3 K"}, Marked)
    End Sub

    ' The chain model's valve J3 picked from the Excel link window's Valve Summary list, its Cv
    ' into A1: K = 891 d^4 / Cv^2 back to Cv = sqrt(891 / 14.965) x 1.8^2 = 25.
    <Fact>
    Public Sub ExcelLinkOfTheValveSummaryWritesTheValvesCv()
        BuildChainModel()
        FORMMDI.MNU_AnalysisRun()
        Dim Book As String = TempFile("ValveLink.xlsx")
        Dim Pick = Sub(f As ExcelForm, Col As Integer, Item As String)
                       f.GRD_ExportObjs.StartEditing(1, Col)
                       f.CMB_ComponentEditor.SelectedIndex = f.CMB_ComponentEditor.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString().StartsWith(Item))
                       GetType(ComboBox).GetMethod("OnDropDownClosed", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.CMB_ComponentEditor, {EventArgs.Empty})
                   End Sub
        Dialogs.Answer(Of ExcelForm)(Sub(f)
                                         f.tb_Ex_NewLink.PerformClick()
                                         Pick(f, 2, "Valve Summary")
                                         Pick(f, 3, "J3")
                                         Pick(f, 4, "Cv")
                                         Dialogs.AnswerFile(Book)
                                         f.tb_ex_Path.PerformClick()
                                         f.tb_ex_export.PerformClick()
                                         f.Close()
                                     End Sub)
        FORMMDI.MNU_FileExportInput()
        Assert.Empty(Dialogs.Messages)
        Dim Wb = New Microsoft.Office.Interop.Excel.Application().Workbooks.Open(Book)
        Assert.Equal(25.0, CDbl(CType(Wb.Worksheets("Sheet1"), Microsoft.Office.Interop.Excel.Worksheet).Range("A1").Value2), 3)
        Wb.Close(False)
    End Sub

    ' The pipe table's cp In and Res. Time columns picked in the Output Control, then changed by a
    ' double-click on their headings: kJ/kg-K and minutes convert the values (they kept Btu/lbm-R
    ' and seconds under the new units). Hand: 0.2400 x 4.1868 = 1.005; 336.6388 / 60 = 5.611.
    <Fact>
    Public Sub SpecificHeatAndResidenceTimeColumnsChangeTheirUnits()
        BuildTwoPressureModel()
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(f)
                                                    PickColumns(f, "ot2", "Specific Heat Inlet", "Residence Time")
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()
        FORMMDI.MNU_AnalysisRun()
        Dim Grid As RENVEVIAGrid = FORMOutput.GRD_PipeOutput
        For Each Change As String() In {New String() {"cp In", "kJ/kg-K", "1.005"}, New String() {"Res. Time", "minutes", "5.611"}}
            Dim Col As Integer = Enumerable.Range(1, Grid.Cols - 1).First(Function(c) Grid.TextMatrix(0, c).StartsWith(Change(0)))
            Dialogs.Answer(Of UnitChangeForm)(Sub(f)
                                                  f.LST_Units.SelectedIndex = f.LST_Units.FindStringExact(Change(1))
                                                  f.BTN_OK.PerformClick()
                                              End Sub)
            Grid.MouseDownRow = 0 : Grid.MouseDownCol = Col
            GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grid, {EventArgs.Empty})
            Assert.EndsWith("(" & Change(1) & ")", Grid.TextMatrix(0, Col))
            Assert.Equal(Change(2), Grid.TextMatrix(1, Col))
        Next
    End Sub

    ' A double-click on the heading of the compressor summary's dP Stag. column (behind its results
    ' diagram column) opens the unit change, where kPa shows the chain model's 5 psid rise as
    ' 5 x 6.894757 = 34.474 kPa.
    <Fact>
    Public Sub UnitChangeOfACompressorSummaryColumn()
        BuildChainModel()
        FORMMDI.MNU_AnalysisRun()
        Dim Grid As RENVEVIAGrid = FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridPump)
        Dim Col As Integer = Enumerable.Range(1, Grid.Cols - 1).First(Function(c) Grid.TextMatrix(0, c).StartsWith("dP Stag."))
        Dialogs.Answer(Of UnitChangeForm)(Sub(f)
                                              f.LST_Units.SelectedIndex = f.LST_Units.FindStringExact("kPa")
                                              f.BTN_OK.PerformClick()
                                          End Sub)
        ' The press on the heading, as the grid's mouse-down handler keeps it, then the double-click.
        Grid.MouseDownRow = 0 : Grid.MouseDownCol = Col
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grid, {EventArgs.Empty})
        Assert.Empty(Dialogs.Messages)
        Assert.EndsWith("(kPa)", Grid.TextMatrix(0, Col))
        Assert.InRange(CDbl(Grid.TextMatrix(1, Col)), 34.474 - 0.005, 34.474 + 0.005)
    End Sub

    ''' <summary>In the Output Control's tab TabName ("ot" and the summary's type), the parameters Names added to the columns.</summary>
    Friend Shared Sub PickColumns(ByVal f As OutputPreferenceForm, ByVal TabName As String, ByVal ParamArray Names() As String)
        f.TBS_OutputType.SelectedTab = f.TBS_OutputType.TabPages(TabName)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.TBS_OutputType, {EventArgs.Empty})
        f.LST_OutputTypeParameters.ClearSelected()
        For Each Name As String In Names
            f.LST_OutputTypeParameters.SetSelected(f.LST_OutputTypeParameters.AFTListGetIndex(Name), True)
        Next
        f.BTN_AddOutputParam.PerformClick()
    End Sub

    ' The chain model run as a time simulation of 1 s in steps of 0.5 s (its boundaries hold, so
    ' each step is the steady solution; hand values as above), with Fd 0.46 and FL 0.9 entered for
    ' the valve J3 and open percentage data for the PRV J5 (0 % at Cv 0 and area 0, 100 % at Cv 10
    ' and 2 inches2). Compressor: ideal power mdot cp T1 (r^(0.4/1.4) - 1) = 0.68007 Btu/s, shaft
    ' and motor input power (no motor data) 0.68007 / 0.8 = 0.85009 Btu/s, polytropic constant
    ' 1 / (1 - ln(564.413 / 527.67) / ln(1.20893)) = 1.54988, suction 23.9050 psia static,
    ' discharge 28.9314 psia stagnation, 100 % speed (no speed for a fixed rise: the curve's).
    ' Valve J3: Kv = 0.865 Cv = 21.625; equivalent orifice (Cd 0.6) A / (0.6 K^0.5) = 0.0076134
    ' ft2, 0.098456 ft; FP 1 (valve and pipe of one size); ISA-75.01 Rev = 17300 Fd Q / (nu (Cv
    ' FL)^0.5) (FL^2 Cv^2 / (890 d^4) + 1)^0.25 with Q 313.44 gpm and nu 8.6342 cSt at 28.870
    ' psia, 564.413 deg. R (Sutherland): 61714, turbulent, FR 1. PRV: flow area 5.6278 / 10 x 2 =
    ' 1.12556 inches2 = 0.0078164 ft2. Heat exchanger: T Stag. in 564.413, out 746.461 deg. R,
    ' drop -182.048 deg. R. Accumulated over 1 s: 0.096412 lbm through the valve and into the tank,
    ' 0.68007 Btu of ideal work.
    <Fact>
    Public Sub SummaryColumnsPickedInTheOutputControlGiveTheHandValues()
        ' The time simulation module granted, its output parameters offered, as its activation does.
        XTSEnabled = True
        SetUpOutputParamObjects()
        BuildChainModel()
        SetInWindow(Of ValveForm)(3, Sub(f)
                                         f.TXT_FD.Text = "0.46"
                                         f.TXT_FL.Text = "0.9"
                                         f.BTN_OK.PerformClick()
                                     End Sub)
        SetInWindow(Of ControlValveForm)(5, Sub(f)
                                                For Each Cell As String() In {New String() {"1", "1", "0"}, New String() {"1", "2", "0"}, New String() {"1", "3", "0"}, New String() {"2", "1", "100"}, New String() {"2", "2", "10"}, New String() {"2", "3", "2"}}
                                                    f.GRD_PctOpen.TextMatrix(CInt(Cell(0)), CInt(Cell(1))) = Cell(2)
                                                Next
                                                f.CMB_FlowAreaUnits.Text = "inches2"
                                                f.BTN_OK.PerformClick()
                                            End Sub)
        TransientTests.SetTimes(0.5, 1)
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(f)
                                                    PickColumns(f, "ot21", "Power Ideal", "Power Shaft", "Power Motor Input", "Polytropic constant", "Pressure Suction Static", "Pressure Discharge Stagnation", "Power Ideal Accumulated")
                                                    PickColumns(f, "ot23", "Kv", "Flow Area", "Equivalent Orifice Area", "Equivalent Orifice Diameter", "FP Correction", "FR Correction", "Valve Reynolds Number", "Mass Flow Rate Accumulated")
                                                    PickColumns(f, "ot22", "Temperature Drop Stagnation", "Temperature Inlet Stagnation", "Temperature Outlet Stagnation")
                                                    PickColumns(f, "ot26", "Mass Flow Rate Accumulated")
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()
        OutputData.Digits = 8

        FORMMDI.MNU_AnalysisRun()

        ' (The Output Control's OK leaves an empty time format, whose message is not this test's.)
        Assert.True(SolverConverged, SolverMessage)
        Dim Near = Sub(Grid As RENVEVIAGrid, Tag As Integer, Header As String, Hand As Double, Tol As Double) Assert.InRange(Cell(Grid, Tag, Header), Hand - Tol, Hand + Tol)
        With FORMOutput
            Dim Pump As RENVEVIAGrid = .GRDLST_Summary(OutputForm.summarygridEnum.summarygridPump)
            Dim Valve As RENVEVIAGrid = .GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve)
            Dim Hex As RENVEVIAGrid = .GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex)
            ' Powers in hp (0.706787 Btu/s), work in kW-hr (3412.14 Btu).
            Near(Pump, 2, "Ideal Power", 0.68007 / 0.706787, 0.002)
            Near(Pump, 2, "Shaft Power", 0.85009 / 0.706787, 0.002)
            Near(Pump, 2, "Motor Input Power", 0.85009 / 0.706787, 0.002)
            Near(Pump, 2, "Ideal Power Acc.", 0.68007 / 3412.14, 0.0000004)
            Near(Pump, 2, "Poly Constant", 1.54988, 0.0001)
            Near(Pump, 2, "P Static Suction", 23.905, 0.001)
            Near(Pump, 2, "P Stag. Disc.", 28.9314, 0.001)
            Near(Pump, 2, "Speed", 100, 0.001)
            Near(Valve, 3, "Kv", 25 * 0.865, 0.002)
            Near(Valve, 3, "Eq. Orifice Area", 0.0076134, 0.000001)
            Near(Valve, 3, "Eq. Orifice Diameter", 0.098456 * 12, 0.0002)
            Near(Valve, 3, "FP", 1, 0.000001)
            Near(Valve, 3, "FR", 1, 0.000001)
            Near(Valve, 3, "Re Valve", 61714, 150)
            Near(Valve, 3, "Mass Flow Acc.", 0.096412, 0.0001)
            Near(Valve, 5, "Flow Area", 0.0078164, 0.000005)
            Near(Hex, 4, "dT Stag.", -182.048, 0.1)
            Near(Hex, 4, "T Stag. Inlet", 564.413 - 459.67, 0.01)
            Near(Hex, 4, "T Stag. Outlet", 746.461 - 459.67, 0.1)
            Near(.GRDLST_Summary(OutputForm.summarygridEnum.summarygridTank), 6, "Mass Flow Acc.", 0.096412, 0.0001)
        End With
    End Sub

    ' Air at 68 deg. F from J1 through pipe 1 (0.1 ft, 50 ft), a pressure reducing valve J2 (19
    ' psia) and pipe 2 to J3 at 14.7 psia; J1's table falls from 30 psia at 0 s to 16 psia at 1 s
    ' (steps of 0.5 s). At 0 s the valve has 30 psia upstream and holds its 19 psia (open); at 1 s
    ' its inlet is below 16 psia, under its set pressure, so it has failed open. The valve summary
    ' at each step shows that step's state.
    <Fact>
    Public Sub ValveStateOfTheStepShown()
        XTSEnabled = True
        BuildLine({JunctionTypeEnum.PRESSURE_KNOWN, JunctionTypeEnum.CONTROL_VALVE, JunctionTypeEnum.PRESSURE_KNOWN}, {50, 50}, 0.1)
        JctObj(JctIndexFromTag(3)).JPresKnown.Pressure = 14.7
        With JctObj(JctIndexFromTag(2)).JControlValve
            .ValveType = 0 : .ControlType = 1 : .ControlValue = 19 : .ControlUnits = "psia" : .Stagnation = 0 : .LossType = -1
        End With
        ' J1's pressure and its table in seconds and psia, entered in its window.
        SetInWindow(Of PressureJctForm)(1, Sub(f)
                                               f.TXT_Pressure.Text = "30"
                                               f.OPT_StartTransient_Time.Checked = True
                                               For Each Cell As String() In {New String() {"1", "1", "0"}, New String() {"1", "2", "30"}, New String() {"2", "1", "1"}, New String() {"2", "2", "16"}}
                                                   f.GRD_TransientData_FirstTransient.TextMatrix(CInt(Cell(0)), CInt(Cell(1))) = Cell(2)
                                               Next
                                               f.BTN_OK.PerformClick()
                                           End Sub)
        ModelDefined()
        TransientTests.SetTimes(0.5, 1)

        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        Dim Grid As RENVEVIAGrid = FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve)
        Dim State = Function() Grid.TextMatrix(1, Enumerable.Range(1, Grid.Cols - 1).First(Function(c) Grid.TextMatrix(0, c) = "Valve State"))
        Assert.Equal("Failed Open", State())
        FORMOutput.SLD_TimeStep.Value = 0
        Assert.Equal("Open", State())
    End Sub

    ' Valves held closed: J1 (30 psia) feeds a pressure sustaining valve J2 set
    ' at 31 psia static, whose inlet can't reach the set point, so it fails closed by its default
    ' action; J3 (20 psia, its table to 25 psia at 4 s) lies under the 30 psia set pressure of the
    ' relief valve J4 before J5 (14.7 psia). Both K 2 (a PSV's fully open K), air at 68 deg. F. No
    ' flow passes either valve, so in the steady run and at each 0.5 s step of a time run to 4 s
    ' each reads its closed state, its K (2, as the junction table gives a closed valve's K) and Cv
    ' 0 (an open K 2 would read Cv sqrt(891 / 2) x 1.8^2 = 68.39).
    <Fact>
    Public Sub ClosedValvesReadClosedAtEachStep()
        XTSEnabled = True
        BuildLine({JunctionTypeEnum.PRESSURE_KNOWN, JunctionTypeEnum.CONTROL_VALVE, JunctionTypeEnum.PRESSURE_KNOWN, JunctionTypeEnum.RELIEF_VALVE, JunctionTypeEnum.PRESSURE_KNOWN}, {20, 20, 20, 20})
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 30
        JctObj(JctIndexFromTag(5)).JPresKnown.Pressure = 14.7
        SetInWindow(Of ControlValveForm)(2, Sub(f)
                                                f.OPT_ValveType_PSV.Checked = True
                                                f.TXT_Control.Text = "31"
                                                Change_ComboBox_ListIndex(f.CMB_ControlUnits, "psia", False, False, False)
                                                f.OPT_Stagnation_Static.Checked = True
                                                f.OPT_Loss_K.Checked = True
                                                f.TXT_Loss.Text = "2"
                                                f.BTN_OK.PerformClick()
                                            End Sub)
        SetInWindow(Of PressureJctForm)(3, Sub(f)
                                               f.TXT_Pressure.Text = "20"
                                               f.OPT_StartTransient_Time.Checked = True
                                               For Each Cell As String() In {New String() {"1", "1", "0"}, New String() {"1", "2", "20"}, New String() {"2", "1", "4"}, New String() {"2", "2", "25"}}
                                                   f.GRD_TransientData_FirstTransient.TextMatrix(CInt(Cell(0)), CInt(Cell(1))) = Cell(2)
                                               Next
                                               f.BTN_OK.PerformClick()
                                           End Sub)
        SetInWindow(Of ReliefValveForm)(4, Sub(f)
                                               f.OPT_ValveType_Internal.Checked = True
                                               f.OPT_Loss_KConstant.Checked = True
                                               f.TXT_Loss.Text = "2"
                                               f.TXT_Pressure.Text = "30"
                                               Change_ComboBox_ListIndex(f.CMB_PressureUnits, "psia", False, False, False)
                                               f.BTN_OK.PerformClick()
                                           End Sub)
        ModelDefined()
        ' Mass flow, K, Cv and state of each valve row of a summary, as "tag: values".
        Dim Read = Function(Index As OutputForm.summarygridEnum)
                       Dim Grid As RENVEVIAGrid = FORMOutput.GRDLST_Summary(Index)
                       Return Enumerable.Range(1, Grid.Rows - 1).Select(Function(r) JctObj(CInt(Grid.RowData(r))).Number & ": " & String.Join(" ", {"Mass Flow", "K", "Cv", "Valve State"}.Select(Function(h) Grid.TextMatrix(r, Enumerable.Range(1, Grid.Cols - 1).First(Function(c) Grid.TextMatrix(0, c).Split(CChar(vbCr))(0) = h))))).ToList()
                   End Function
        Dim Closed() As String = {"2: 0.0000 2.0000 0.0000 Failed Closed", "4: 0.0000 2.0000 0.0000 Closed"}

        FORMMDI.MNU_AnalysisRun()

        Assert.Equal(Closed, Read(OutputForm.summarygridEnum.summarygridValve))
        Dialogs.Answer(Of TransientControlForm)(Sub(f)
                                                    f.TXT_StartTime.Text = "0"
                                                    f.TXT_StopTime.Text = "4"
                                                    f.TXT_TimeStep.Text = "0.5"
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisTime()
        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        ' The valve transient summary, J2's nine steps and then J4's.
        Assert.Equal(Closed.SelectMany(Function(v) Enumerable.Repeat(v, 9)), Read(OutputForm.summarygridEnum.summarygridValveTrans))
        For k As Integer = 0 To 8
            FORMOutput.SLD_TimeStep.Value = k
            Assert.Equal(Closed, Read(OutputForm.summarygridEnum.summarygridValve))
        Next
    End Sub

    ' The chain model's valve window opens the Design Alert Manager; a Valves alert there lists
    ' the valve J3 and the PRV J5. With J5 checked, Selected shows J5 alone, and All lists both
    ' again, J5 still checked.
    <Fact>
    Public Sub DesignAlertManagerShowsAllValvesAgain()
        BuildChainModel()
        Dim Listed As New List(Of String)
        InValveDAManager(Sub(f)
                             Dim Numbers = Function(Items As IEnumerable) String.Join(" ", Items.Cast(Of Object).Select(Function(i) f.LST_ShowPipesJcts.GetItemText(i).Split(CChar(vbTab))(0)))
                             f.BTN_CreateDesignAlert.PerformClick()
                             f.CMB_DAObjectType.SelectedIndex = f.CMB_DAObjectType.FindStringExact("Valves")
                             f.LST_ShowPipesJcts.SetItemChecked(1, True)
                             f.OPT_DisplayPipes_Selected.Checked = True
                             Listed.Add(Numbers(f.LST_ShowPipesJcts.Items))
                             f.OPT_DisplayPipes_All.Checked = True
                             Listed.Add(Numbers(f.LST_ShowPipesJcts.Items))
                             Listed.Add(Numbers(f.LST_ShowPipesJcts.CheckedItems))
                             f.BTN_CancelEdit.PerformClick()
                             f.BTN_Cancel.PerformClick()
                         End Sub, False)
        Assert.Equal({"5", "3 5", "5"}, Listed)
    End Sub

    ' The chain model's counter-flow heat exchanger J4 with its LMTD column picked in the Output
    ' Control: the gas 564.413 -> 746.461 deg. R against the second stream 809.67 -> 786.271 deg.
    ' R (326.601 deg. F), end differences 63.209 and 221.858: (221.858 - 63.209) / ln(221.858 /
    ' 63.209) = 126.354 deg. F, as Q / (U A) = 4.2118 / (60 x 2 / 3600) gives it.
    <Fact>
    Public Sub HeatExchangerSummaryShowsTheLMTD()
        BuildChainModel()
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(f)
                                                    PickColumns(f, "ot22", "Log Mean Temperature Difference")
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()

        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        Assert.InRange(Cell(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex), 4, "LMTD"), 126.354 - 0.05, 126.354 + 0.05)
    End Sub

    ' The chain model's tank J6 at 68 deg. F, which the gas reaches at 746.461 deg. R (286.79 deg.
    ' F): the tank summary's Temperature (a default column) is the tank's, 68 deg. F.
    <Fact>
    Public Sub TankSummaryTemperatureIsTheTanks()
        BuildChainModel()

        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        Assert.InRange(Cell(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridTank), 6, "Temperature"), 67.999, 68.001)
    End Sub

    ' The chain model's compressor J2 given two in parallel in its window; the compressor's Model,
    ' Number and the heat exchanger's Type columns picked in the Output Control show what the
    ' windows hold: a fixed pressure rise, 2 in parallel, counter-flow.
    <Fact>
    Public Sub SummaryTextColumnsShowTheWindowsData()
        BuildChainModel()
        SetInWindow(Of PumpForm)(2, Sub(f)
                                        f.OPT_MultiplePumps_Parallel.Checked = True
                                        f.CMB_NumPumps.Text = "2"
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(f)
                                                    PickColumns(f, "ot21", "Compressor/Fan Model", "Number of Compressor/Fans")
                                                    PickColumns(f, "ot22", "Type of Heat Exchanger")
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()

        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        Dim Text = Function(Grid As RENVEVIAGrid, Header As String) Grid.TextMatrix(1, Enumerable.Range(1, Grid.Cols - 1).First(Function(c) Grid.TextMatrix(0, c) = Header))
        Assert.Equal("Fixed Pressure Rise", Text(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridPump), "Model"))
        Assert.Equal("2 Parallel", Text(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridPump), "Number of Compressor/Fans"))
        Assert.Equal("Counter-Flow", Text(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex), "Type"))
    End Sub

    ' The chain model's valve J3 given a design factor of 1.4 in its window; the junction table's
    ' Design Factor column picked in the Output Control: 1.4 for J3, 1 (the default) for J1.
    <Fact>
    Public Sub JunctionTableShowsTheDesignFactor()
        BuildChainModel()
        SetInWindow(Of ValveForm)(3, Sub(f)
                                         f.TXT_DesignFactorJct.Text = "1.4"
                                         f.BTN_OK.PerformClick()
                                     End Sub)
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(f)
                                                    PickColumns(f, "ot1", "Design Factor")
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()

        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        Assert.Equal(1.4, Cell(FORMOutput.GRDLST_JunctionOutput(0), 3, "Design Factor"), 6)
        Assert.Equal(1.0, Cell(FORMOutput.GRDLST_JunctionOutput(0), 1, "Design Factor"), 6)
    End Sub

    ' The chain model's Output Control with the pipe P2 unticked and only the selected pipes shown
    ' (P1, P3, P4, P5); its Select Special with P2 ticked and P3 unticked: the list holds P1, P2,
    ' P4 and P5, all ticked.
    <Fact>
    Public Sub SelectSpecialPipesWhileOnlyTheSelectedAreShown()
        BuildChainModel()
        Dim Listed As String = ""
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(f)
                                                    f.LST_ShowPipes.AFTListSetCheckedItem(PipeIndexFromTag(2), False)
                                                    f.OPT_DisplayPipes_Selected.Checked = True
                                                    PipeFormsTests.ShowTabOf(f.BTN_SelectSpecialPipes, f.TAB_Output)
                                                    Dialogs.Answer(Of SelectSpecialForm)(Sub(g)
                                                                                             g.LST_ShowPipes.AFTListSetCheckedItem(PipeIndexFromTag(2), True)
                                                                                             g.LST_ShowPipes.AFTListSetCheckedItem(PipeIndexFromTag(3), False)
                                                                                             g.BTN_OK.PerformClick()
                                                                                         End Sub)
                                                    f.BTN_SelectSpecialPipes.PerformClick()
                                                    Listed = String.Join(",", f.LST_ShowPipes.AFTList.Select(Function(i) PipeObj(i.Value).Number)) & " " & f.LST_ShowPipes.CheckedItems.Count
                                                    f.BTN_Cancel.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()

        Assert.Empty(Dialogs.Messages)
        Assert.Equal("1,2,4,5 4", Listed)
    End Sub

    ' In the Output Control's pipe table the row P Stag. In given bar, then Make Same Units: Cancel
    ' changes no pressure; "Change only the current output type" gives every pressure of the pipe
    ' table bar and leaves the junction table's psia.
    <Fact>
    Public Sub MakeSameUnitsChangesOnlyWhatItsChoiceSays()
        BuildChainModel()
        Dim Pressures = Function(Order() As OutputDisplayStruct, Num As Integer, Params() As COutputParam) String.Join(",", Order.Skip(1).Take(Num).Where(Function(d) d.ParamID > 0 AndAlso Params(d.ParamID).UnitType = 6).Select(Function(d) d.OutputDisplayUnits).Distinct())
        Dim Seen As New List(Of String)
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(f)
                                                    f.TBS_OutputType.SelectedTab = f.TBS_OutputType.TabPages("ot2")
                                                    GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.TBS_OutputType, {EventArgs.Empty})
                                                    Dim Row As Integer = Enumerable.Range(1, f.GRD_OutputTypeParamsShown.Rows - 1).First(Function(r) f.GRD_OutputTypeParamsShown.TextMatrix(r, 1) = "Pressure Stagnation Inlet")
                                                    For Each Cancel As Boolean In {True, False}
                                                        Dim ByCancel As Boolean = Cancel
                                                        f.GRD_OutputTypeParamsShown.Row = Row
                                                        f.GRD_OutputTypeParamsShown.TextMatrix(Row, 2) = "bar"
                                                        Dialogs.Answer(Of GeneralOptionsForm)(Sub(g)
                                                                                                  If ByCancel Then
                                                                                                      g.BTN_Cancel.PerformClick()
                                                                                                  Else
                                                                                                      g.OPT_GeneralOptions_Option1.Checked = True
                                                                                                      g.BTN_OK.PerformClick()
                                                                                                  End If
                                                                                              End Sub)
                                                        f.BTN_MakeSameUnits.PerformClick()
                                                        Seen.Add(Pressures(OutputData.DisplayOrderPipe, OutputData.NumPipeParamsUsed, PipeOutputParams) & " " & Pressures(OutputData.DisplayOrderJct, OutputData.NumJctParamsUsed, JctOutputParams))
                                                    Next
                                                    f.BTN_Cancel.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal({"psia psia", "bar psia"}, Seen)
    End Sub

    ' After a run of the chain model, the valve J3 unticked in the Output Control's Show Pipes/Jcts
    ' list: All Junctions lists 1, 2, 4, 5 and 6, and the Valve page, J3's type's, is gone.
    <Fact>
    Public Sub HiddenJunctionsTypePageIsDropped()
        BuildChainModel()
        FORMMDI.MNU_AnalysisRun()
        Assert.Contains("Valve", FORMOutput.TAB_JunctionOutput.TabPages.Cast(Of C1.Win.C1Command.C1DockingTabPage)().Select(Function(p) p.Text))
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(f)
                                                    f.LST_ShowJcts.AFTListSetCheckedItem(JctIndexFromTag(3), False)
                                                    f.BTN_OK.PerformClick()
                                                End Sub)

        FORMMDI.MNU_AnalysisOutput()

        Assert.Empty(Dialogs.Messages)
        Dim Grid As RENVEVIAGrid = FORMOutput.GRDLST_JunctionOutput(0)
        Assert.Equal("1,2,4,5,6", String.Join(",", Enumerable.Range(1, Grid.Rows - 1).Select(Function(r) Grid.TextMatrix(r, 0))))
        Assert.DoesNotContain("Valve", FORMOutput.TAB_JunctionOutput.TabPages.Cast(Of C1.Win.C1Command.C1DockingTabPage)().Select(Function(p) p.Text))
    End Sub

    ' The two-pressure model saved, Transfer Results to Initial When Done and Save Model When
    ' Results are Transferred ticked in the Output Control, then a run: the model reopened holds
    ' the pipe's initial flow, the run's mass flow. Hand (laminar isothermal flow, 14.8 to 14.7
    ' psia, 1000 ft of 0.05 ft, air at 68 deg. F, mu 1.2185E-5 lbm/ft-s): mdot = gc pi D^4 (P1^2 -
    ' P2^2) / (256 mu R T L) = 4.4004E-4 lbm/s.
    <Fact>
    Public Sub TransferredResultsAreSavedWithTheModel()
        BuildTwoPressureModel()
        Dim ModelFile As String = TempFile("Transferred.aro")
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileSaveAs()
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(f)
                                                    f.CHK_TransferToInitial.Checked = True
                                                    f.CHK_SaveModel.Checked = True
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()

        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        FORMMDI.MNU_FileNew()
        FORMMDI.MNU_FilePrevious(1)
        Assert.Equal("lbm/sec", PipeObj(1).InitialFlowUnits)
        Assert.InRange(PipeObj(1).InitialFlow, 0.00044004 * 0.995, 0.00044004 * 1.005)
    End Sub

    ' A time simulation of the two-pressure model (J1 falling from 20 psia at 0 s to 16 psia at 1
    ' s, steps of 0.5 s): the Max/Min table begins with its first number parameter's columns, none
    ' of the six of each parameter empty; Max Vel. In 5.4631 ft/s at 0 s (pipe 0.01 ft across,
    ' hand as in GraphOutputTests: laminar isothermal flow, mdot R T / (P1 A)).
    <Fact>
    Public Sub MaxMinTableHasNoEmptyColumns()
        BuildTwoPressureModel(20, 68, 1000, 0.01)
        With JctObj(JctIndexFromTag(1)).JPresKnown
            .ClearAllTransientData(0)
            .TransientData(0).AddXYData(0, 20, 1, 0, False)
            .TransientData(0).AddXYData(1, 16, 1, 0, False)
            .TransientData(0).YUnits(1) = "psia"
        End With
        XTSEnabled = True
        TransientTests.SetTimes(0.5, 1)

        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        With FORMOutput.GRD_TransientPipeMaxMin
            Assert.All(Enumerable.Range(1, .Cols - 1).Select(Function(c) .TextMatrix(0, c)), Sub(h) Assert.NotEqual("", h))
            Dim Col As Integer = Enumerable.Range(1, .Cols - 1).First(Function(c) .TextMatrix(0, c).StartsWith("Max Vel. In"))
            Assert.InRange(CDbl(.TextMatrix(1, Col)), 5.4631 * 0.99, 5.4631 * 1.01)
        End With
    End Sub

    ' Two heat exchangers in a line, each typed in its window: J2 a Specified Heat Rate In of 2.5
    ' Btu/s, J3 a Controlled Temperature Rise of 30 deg. F. With Heat Rate, Discharge Temperature,
    ' Temperature Rise and Enthalpy Rise ticked for the heat exchangers in the Model Data Control,
    ' each row shows its value and units under its own quantity and blank cells under the others.
    <Fact>
    Public Sub ModelDataShowsEachExchangersValueUnderItsOwnQuantity()
        BuildLine({JunctionTypeEnum.PRESSURE_KNOWN, JunctionTypeEnum.HEAT_EXCH, JunctionTypeEnum.HEAT_EXCH, JunctionTypeEnum.PRESSURE_KNOWN}, {20, 20, 20})
        SetInWindow(Of HexForm)(2, Sub(f)
                                       f.TXT_Thermal_HeatFlowIn.Text = "2.5"
                                       f.CMB_ThermalUnits_HeatFlowIn.Text = "Btu/s"
                                       f.BTN_OK.PerformClick()
                                   End Sub)
        SetInWindow(Of HexForm)(3, Sub(f)
                                       f.CMB_HeatExchangerType.SelectedIndex = f.CMB_HeatExchangerType.AFTListGetIndex(HexEnum.HexTemperatureStagRise)
                                       f.TXT_Thermal_ControlledOutletTemperature.Text = "30"
                                       f.CMB_ThermalUnits_ControlledOutletTemperature.Text = "deg. F"
                                       f.BTN_OK.PerformClick()
                                   End Sub)
        Dim Headers() As String = {"Heat Rate", "Heat Rate Units", "Discharge Temperature", "Discharge Temperature Units", "Temperature Rise", "Temperature Rise Units", "Enthalpy Rise", "Enthalpy Rise Units"}
        Dialogs.Answer(Of InputPreferenceForm)(Sub(f)
                                                   f.CMB_JunctionTypes.SelectedIndex = f.CMB_JunctionTypes.AFTListGetIndex(JunctionTypeEnum.HEAT_EXCH)
                                                   For k As Integer = 0 To f.LST_JctInputs.Items.Count - 1
                                                       If Headers.Contains(f.LST_JctInputs.GetItemText(f.LST_JctInputs.Items(k))) Then f.LST_JctInputs.SetItemChecked(k, True)
                                                   Next
                                                   f.BTN_OK.PerformClick()
                                               End Sub)

        FORMMDI.MNU_ViewModelData()
        FORMMDI.SetActiveForm(FORMInput)

        Assert.Empty(Dialogs.Messages)
        Dim Grid As RENVEVIAGrid = FORMInput.GRDLST_JunctionInput.Single(Function(g) CInt(g.Parent.Tag) = JunctionTypeEnum.HEAT_EXCH)
        Dim Cells = Function(Tag As Integer) Headers.Select(Function(h) Grid.TextMatrix(Enumerable.Range(1, Grid.Rows - 1).First(Function(r) Grid.TextMatrix(r, 0) = CStr(Tag)), Enumerable.Range(1, Grid.Cols - 1).First(Function(c) Grid.TextMatrix(0, c).Replace(vbCrLf, " ") = h)))
        Assert.Equal({"2.5", "Btu/s", "", "", "", "", "", ""}, Cells(2))
        Assert.Equal({"", "", "", "", "30", "deg. F", "", ""}, Cells(3))
    End Sub

    ' A heat exchanger whose base area is picked as Upstream Pipe Area Reduced in its window and
    ' its Specified Heat Rate In typed as 2.5 Btu/s, with Base Area and Heat Rate ticked for the
    ' heat exchangers in the Model Data Control: the row shows the reduced pipe under Base Area and
    ' the heat rate under its own quantity.
    <Fact>
    Public Sub ModelDataShowsAReducedPipeBaseAreaInItsColumn()
        BuildLine({JunctionTypeEnum.PRESSURE_KNOWN, JunctionTypeEnum.HEAT_EXCH, JunctionTypeEnum.PRESSURE_KNOWN}, {20, 20})
        SetInWindow(Of HexForm)(2, Sub(f)
                                       f.CMB_BaseAreaType.SelectedIndex = f.CMB_BaseAreaType.AFTListGetIndex(BaseAreaTypeEnum.baseareaUpstreamReduced)
                                       f.TXT_Thermal_HeatFlowIn.Text = "2.5"
                                       f.CMB_ThermalUnits_HeatFlowIn.Text = "Btu/s"
                                       f.BTN_OK.PerformClick()
                                   End Sub)
        Dim Headers() As String = {"Base Area", "Base Area Units", "Heat Rate", "Heat Rate Units"}
        Dialogs.Answer(Of InputPreferenceForm)(Sub(f)
                                                   f.CMB_JunctionTypes.SelectedIndex = f.CMB_JunctionTypes.AFTListGetIndex(JunctionTypeEnum.HEAT_EXCH)
                                                   For k As Integer = 0 To f.LST_JctInputs.Items.Count - 1
                                                       If Headers.Contains(f.LST_JctInputs.GetItemText(f.LST_JctInputs.Items(k))) Then f.LST_JctInputs.SetItemChecked(k, True)
                                                   Next
                                                   f.BTN_OK.PerformClick()
                                               End Sub)

        FORMMDI.MNU_ViewModelData()
        FORMMDI.SetActiveForm(FORMInput)

        Assert.Empty(Dialogs.Messages)
        Dim Grid As RENVEVIAGrid = FORMInput.GRDLST_JunctionInput.Single(Function(g) CInt(g.Parent.Tag) = JunctionTypeEnum.HEAT_EXCH)
        Dim Row As Integer = Enumerable.Range(1, Grid.Rows - 1).First(Function(r) Grid.TextMatrix(r, 0) = "2")
        Assert.Equal({"Upstream Pipe Reduced", "", "2.5", "Btu/s"}, Headers.Select(Function(h) Grid.TextMatrix(Row, Enumerable.Range(1, Grid.Cols - 1).First(Function(c) Grid.TextMatrix(0, c).Replace(vbCrLf, " ") = h))))
    End Sub

    ' The chain model with the compressor J2, the valve J3, the heat exchanger J4 and the tank J6
    ' unticked in the Output Control's Show Pipes/Jcts list, then run: the Valve Summary lists the
    ' PRV J5 alone, and the Compressor/Fan, Heat Exchanger and Tank Summary pages are gone, as the
    ' junction table lists 1 and 5.
    <Fact>
    Public Sub HiddenJunctionsLeaveTheSummaries()
        BuildChainModel()
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(f)
                                                    For Each Tag As Integer In {2, 3, 4, 6}
                                                        f.LST_ShowJcts.AFTListSetCheckedItem(JctIndexFromTag(Tag), False)
                                                    Next
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.Empty(Dialogs.Messages)
        Dim Numbers = Function(Grid As RENVEVIAGrid) String.Join(",", Enumerable.Range(1, Grid.Rows - 1).Select(Function(r) Grid.TextMatrix(r, 0)))
        Assert.Equal("1,5", Numbers(FORMOutput.GRDLST_JunctionOutput(0)))
        Assert.Equal("5", Numbers(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve)))
        Assert.Equal({"Valve Summary"}, FORMOutput.TAB_JunctionOutput.TabPages.Cast(Of C1.Win.C1Command.C1DockingTabPage)().Select(Function(p) p.Text).Where(Function(p) p.EndsWith("Summary")))
    End Sub

    ' Air in at J1, 0.1 lbm/s at 300 deg. F, through the heat exchanger J2 into J3 (20 psia, 68 deg.
    ' F), and 0.15 lbm/s from J3 through the heat exchanger J4 out at J5. J2's window has its own
    ' second stream (counter-flow, 2 ft2 at U 30, 0.2 lbm/s of cp 0.9 in at 350 deg. F); J4's window,
    ' counter-flow with 2 ft2 at U 60, links it to J2: each gas is the other's second stream, both
    ' by J4's model. Hand (e-NTU, counter-flow, cp 0.23997): C 0.023997 and 0.035996 Btu/s-R,
    ' NTU = (60 x 2 / 3600) / 0.023997 = 1.38906, Cr 2/3, effectiveness 0.638545, Q = 0.638545 x
    ' 0.023997 x (300 - 68) = 3.55498 Btu/s; the hot gas leaves at 300 - Q / 0.023997 = 151.857
    ' deg. F, the cold at 68 + Q / 0.035996 = 166.762 deg. F.
    <Fact>
    Public Sub ThermallyLinkedExchangersExchangeHeatByTheirModel()
        BuildLine({JunctionTypeEnum.FLOW_KNOWN, JunctionTypeEnum.HEAT_EXCH, JunctionTypeEnum.PRESSURE_KNOWN, JunctionTypeEnum.HEAT_EXCH, JunctionTypeEnum.FLOW_KNOWN}, {20, 20, 20, 20})
        JctObj(JctIndexFromTag(3)).JPresKnown.Pressure = 20
        For Each Flow As String() In {New String() {"1", "0.1", "300"}, New String() {"5", "0.15", ""}}
            SetInWindow(Of FlowJctForm)(CInt(Flow(0)), Sub(f)
                                                           f.OPT_Location_Inflow.Checked = (Flow(0) = "1")
                                                           f.OPT_Location_Outflow.Checked = (Flow(0) = "5")
                                                           f.TXT_Flow.Text = Flow(1)
                                                           Change_ComboBox_ListIndex(f.CMB_FlowUnits, "lbm/sec", False, False, False)
                                                           f.TXT_Temperature.Text = Flow(2)
                                                           Change_ComboBox_ListIndex(f.CMB_TemperatureUnits, "deg. F", False, False, False)
                                                           Change_ComboBox_ListIndex(f.CMB_Fluid, "air", False, False, False)
                                                           f.BTN_OK.PerformClick()
                                                       End Sub)
        Next
        For Each Tag As Integer In {2, 4}
            SetInWindow(Of HexForm)(Tag, Sub(f)
                                             f.OPT_Loss_KConstant.Checked = True
                                             f.TXT_Loss.Text = "1"
                                             f.CMB_HeatExchangerType.SelectedIndex = f.CMB_HeatExchangerType.AFTListGetIndex(HexEnum.HexCounterFlow)
                                             f.TXT_Thermal_HeatTransferArea.Text = "2"
                                             f.CMB_ThermalUnits_HeatTransferArea.Text = "feet2"
                                             f.TXT_Thermal_OverallHeatTransfer.Text = If(Tag = 2, "30", "60")
                                             f.CMB_ThermalUnits_OverallHeatTransfer.Text = "Btu/hr-ft2-R"
                                             If Tag = 2 Then
                                                 f.TXT_Thermal_FlowRate.Text = "0.2"
                                                 f.CMB_ThermalUnits_FlowRate.Text = "lbm/sec"
                                                 f.TXT_Thermal_SpecificHeat.Text = "0.9"
                                                 f.CMB_ThermalUnits_SpecificHeat.Text = "Btu/lbm-R"
                                                 f.TXT_Thermal_InletTemperature.Text = "350"
                                                 f.CMB_ThermalUnits_InletTemperature.Text = "deg. F"
                                             Else
                                                 f.CHK_HeatTransferSecondary.Checked = True
                                                 f.CMB_HeatTransferSecondary.SelectedIndex = f.CMB_HeatTransferSecondary.AFTListGetIndex(2)
                                             End If
                                             f.BTN_OK.PerformClick()
                                         End Sub)
        Next
        ModelDefined()

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.Empty(Dialogs.Messages)
        Dim Grid As RENVEVIAGrid = FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex)
        Dim Expected = {New Double() {2, -3.55498, 68, 166.762}, New Double() {4, 3.55498, 300, 151.857}}
        For Each Row As Double() In Expected
            Assert.InRange(Cell(Grid, CInt(Row(0)), "Heat Rate In"), Row(1) - 0.001, Row(1) + 0.001)
            Assert.InRange(Cell(Grid, CInt(Row(0)), "T Stag 2nd Inlet"), Row(2) - 0.005, Row(2) + 0.005)
            Assert.InRange(Cell(Grid, CInt(Row(0)), "T Stag 2nd Outlet"), Row(3) - 0.005, Row(3) + 0.005)
        Next

        ' The link unticked in J4's window (OK to clearing the results), which asks for its own
        ' second stream: 0.1 lbm/s of cp 1 in at 200 deg. F. Each exchanger takes its own stream
        ' only (J2 keeps the link's U 60) and neither window shows the link. Hand: J2 NTU 1.38906,
        ' Cr 0.133317, effectiveness 0.729136, Q = 0.874854 Btu/s, second stream out 350 - Q /
        ' 0.18 = 345.140 deg. F; J4 NTU 0.926042, Cr 0.359955, effectiveness 0.558262, Q =
        ' 2.65253 Btu/s, out 200 - Q / 0.1 = 173.475 deg. F.
        SetInWindow(Of HexForm)(4, Sub(f)
                                       f.CHK_HeatTransferSecondary.Checked = False
                                       f.TXT_Thermal_FlowRate.Text = "0.1"
                                       f.CMB_ThermalUnits_FlowRate.Text = "lbm/sec"
                                       f.TXT_Thermal_SpecificHeat.Text = "1"
                                       f.CMB_ThermalUnits_SpecificHeat.Text = "Btu/lbm-R"
                                       f.TXT_Thermal_InletTemperature.Text = "200"
                                       f.CMB_ThermalUnits_InletTemperature.Text = "deg. F"
                                       Dialogs.Answer(Of GeneralOptionsForm)(Sub(g) g.BTN_OK.PerformClick())
                                       f.BTN_OK.PerformClick()
                                   End Sub)
        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Grid = FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex)
        For Each Row As Double() In {New Double() {2, 0.874854, 350, 345.14}, New Double() {4, 2.65253, 200, 173.475}}
            Assert.InRange(Cell(Grid, CInt(Row(0)), "Heat Rate In"), Row(1) - 0.001, Row(1) + 0.001)
            Assert.InRange(Cell(Grid, CInt(Row(0)), "T Stag 2nd Inlet"), Row(2) - 0.005, Row(2) + 0.005)
            Assert.InRange(Cell(Grid, CInt(Row(0)), "T Stag 2nd Outlet"), Row(3) - 0.005, Row(3) + 0.005)
            Dim Linked As Boolean = True
            SetInWindow(Of HexForm)(CInt(Row(0)), Sub(f)
                                                      Linked = f.CHK_HeatTransferSecondary.Checked
                                                      f.BTN_Cancel.PerformClick()
                                                  End Sub)
            Assert.False(Linked)
        Next
    End Sub

    ' SolverTests' convective pipe (250 ft x 0.1 ft, 42 psia at 150 deg. F to 37 psia, 35 deg. F
    ' outside) with an interior film of 5 Btu/hr-ft2-R, the wall (k 26 Btu/hr-ft-R, 0.15 in),
    ' insulation #1 (k 0.03, 1.5 in) and an exterior film of 3, run. Hand at the inlet, per ft in
    ' series: R = 1/(5 pi 0.1) + ln(0.0625/0.05)/(2 pi 26) + ln(0.1875/0.0625)/(2 pi 0.03) + 1/(3
    ' 2 pi 0.1875) = 0.63662 + 0.0013659 + 5.82832 + 0.28294 = 6.74925 hr-ft-R/Btu, q = (494.67 -
    ' 609.67) / R = -17.0389 Btu/hr-ft: the inner wall at 609.67 + 0.63662 q = 598.823 R (139.153
    ' deg. F, 59.529 deg. C), the wall's outside 598.799 R (139.129 deg. F, 59.516 deg. C), the
    ' insulation's outside 499.491 R (39.821 deg. F). Returns the Heat Transfer table.
    Private Shared Function RunInsulatedPipe() As RENVEVIAGrid
        SolverTests.RunHeatTransferPipe(Sub(f) SolverTests.SetConvectiveGrid(f, {"5", "26", "0.15", "0.03", "1.5", "3"}))
        Assert.Empty(Dialogs.Messages)
        FORMMDI.SetActiveForm(FORMOutput)
        Return FORMOutput.GRD_PipeHeatTransfer
    End Function

    ''' <summary>A double-click on the heading of Grid's column Col, deg. C picked in the unit change.</summary>
    Private Shared Sub ColumnToDegC(ByVal Grid As RENVEVIAGrid, ByVal Col As Integer)
        Dialogs.Answer(Of UnitChangeForm)(Sub(f)
                                              f.LST_Units.SelectedIndex = f.LST_Units.FindStringExact("deg. C")
                                              f.BTN_OK.PerformClick()
                                          End Sub)
        GraphOutputTests.ClickCell(Grid, 0, Col)
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grid, {EventArgs.Empty})
    End Sub

    ' The insulated pipe's T Inlet Wall Inside changed to deg. C by a double-click on its heading:
    ' that column shows the inner wall's 59.529 deg. C, T Fluid Outlet stays in deg. F, and so after
    ' the next run.
    <Fact>
    Public Sub HeatTransferTableUnitChangeOfTheClickedColumn()
        Dim Grid As RENVEVIAGrid = RunInsulatedPipe()
        ColumnToDegC(Grid, GraphOutputTests.ColumnOf(Grid, "T Inlet Wall Inside"))
        For Each Run As Boolean In {False, True}
            If Run Then FORMMDI.MNU_AnalysisRun()
            Dim Col As Integer = GraphOutputTests.ColumnOf(Grid, "T Inlet Wall Inside")
            Assert.EndsWith("(deg. C)", Grid.TextMatrix(0, Col))
            Assert.InRange(CDbl(Grid.TextMatrix(1, Col)), 59.529 - 0.01, 59.529 + 0.01)
            Assert.EndsWith("(deg. F)", Grid.TextMatrix(0, GraphOutputTests.ColumnOf(Grid, "T Fluid Outlet")))
        Next
        Assert.Empty(Dialogs.Messages)
    End Sub

    ''' <summary>
    ''' Grid's column From dragged by its heading to column [To] as the grid does it: BeforeDragColumn
    ''' raised to its handlers, if any (and not cancelled), the column moved, AfterDragColumn raised.
    ''' </summary>
    Private Shared Sub DragColumn(ByVal Grid As RENVEVIAGrid, ByVal From As Integer, ByVal [To] As Integer)
        Dim Raise = Sub(Name As String, e As C1.Win.C1FlexGrid.DragRowColEventArgs) CType(GetType(C1.Win.C1FlexGrid.C1FlexGridBase).GetField(Name & "Event", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Grid), [Delegate])?.DynamicInvoke(Grid, e)
        Dim Before As New C1.Win.C1FlexGrid.DragRowColEventArgs(0, From, [To])
        Raise("BeforeDragColumn", Before)
        Assert.False(Before.Cancel)
        Grid.ColPosition(From) = [To]
        Raise("AfterDragColumn", New C1.Win.C1FlexGrid.DragRowColEventArgs(0, From, [To]))
    End Sub

    ' The insulated pipe's T Inlet Wall Outside dragged by its heading to column 2, before Name (the
    ' grid raising BeforeDragColumn, moving the column and raising AfterDragColumn), then changed
    ' to deg. C by a double-click on its heading there: the next run shows Results Diagram, T Inlet
    ' Wall Outside (the wall's outside, 59.516 deg. C), Name, T Fluid Inlet.
    <Fact>
    Public Sub HeatTransferTableColumnDragMovesTheDraggedColumn()
        Dim Grid As RENVEVIAGrid = RunInsulatedPipe()
        DragColumn(Grid, GraphOutputTests.ColumnOf(Grid, "T Inlet Wall Outside"), 2)
        ColumnToDegC(Grid, 2)

        FORMMDI.MNU_AnalysisRun()

        Assert.Equal({"Results", "T Inlet Wall Outside", "Name", "T Fluid Inlet"}, Enumerable.Range(1, 4).Select(Function(c) Grid.TextMatrix(0, c).Split(CChar(vbCr))(0)))
        Assert.EndsWith("(deg. C)", Grid.TextMatrix(0, 2))
        Assert.InRange(CDbl(Grid.TextMatrix(1, 2)), 59.516 - 0.01, 59.516 + 0.01)
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' The insulated pipe's T Fluid Inlet cell clicked, then pressed with the right button: the menu
    ' offers Pipe Results Diagram..., which opens the pipe's results diagram.
    <Fact>
    Public Sub HeatTransferTableRightPressOffersThePipeResultsDiagram()
        Dim Grid As RENVEVIAGrid = RunInsulatedPipe()
        Dim Col As Integer = GraphOutputTests.ColumnOf(Grid, "T Fluid Inlet")
        GraphOutputTests.ClickCell(Grid, 1, Col)
        GraphOutputTests.ClickCell(Grid, 1, Col, MouseButtons.Right)
        Assert.True(FORMOutput.mPipeHxResultsDiagram.Visible)
        Dim Title As String = ""
        Dialogs.Answer(Of ResultsDiagramForm)(Sub(f)
                                                  Title = f.Text
                                                  f.BTN_Close.PerformClick()
                                              End Sub)
        GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(FORMOutput.mQuickGraphUnits, {New ToolStripItemClickedEventArgs(FORMOutput.mPipeHxResultsDiagram)})
        Assert.Equal("Pipe Heat Transfer Results Diagram", Title)
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' The "..." button of the insulated pipe's cell in the Results Diagram column (column 1), begun
    ' editing and clicked: the diagram's Outer Wall at the inlet is the wall's outside, 139.129 deg.
    ' F, and insulation #1 is drawn around it (a third ring at each end) with its outside, 39.821
    ' deg. F.
    <Fact>
    Public Sub HeatTransferResultsDiagramShowsTheWallsOutsideAndTheInsulation()
        Dim Grid As RENVEVIAGrid = RunInsulatedPipe()
        Assert.Equal("Results", Grid.TextMatrix(0, 1).Split(CChar(vbCr))(0))
        Dim Inlet As New Dictionary(Of String, Double)
        Dim Rings As Integer
        Dialogs.Answer(Of ResultsDiagramForm)(Sub(f)
                                                  Dim Texts = f.GoView1.Document.OfType(Of Northwoods.Go.GoText)().ToList()
                                                  For Each Region As String In {"Outer Wall", "Insulation #1"}
                                                      Dim Label = Texts.First(Function(t) t.Text = Region)
                                                      Inlet(Region) = CDbl(Texts.First(Function(t) t.Top = Label.Top AndAlso t.Left < Label.Left).Text)
                                                  Next
                                                  Rings = f.GoView1.Document.OfType(Of Northwoods.Go.GoEllipse)().Count()
                                                  f.BTN_Close.PerformClick()
                                              End Sub)
        Grid.StartEditing(1, 1)
        GraphOutputTests.ClickCell(Grid, 1, 1, MouseButtons.Left, True)
        Assert.Empty(Dialogs.Messages)
        Assert.InRange(Inlet("Outer Wall"), 139.129 - 0.01, 139.129 + 0.01)
        Assert.InRange(Inlet("Insulation #1"), 39.821 - 0.01, 39.821 + 0.01)
        Assert.Equal(6, Rings)
    End Sub

    ''' <summary>
    ''' A time simulation of the two-pressure model (J1 falling from 20 psia at 0 s to 16 psia at 1
    ''' s, steps of TimeStep, by default 0.5 s; J2 14.7 psia); returns the junction transient table,
    ''' its page in front.
    ''' </summary>
    Private Shared Function RunTwoPressureTimeRun(Optional ByVal TimeStep As Single = 0.5) As RENVEVIAGrid
        BuildTwoPressureModel(20, 68, 1000, 0.01)
        With JctObj(JctIndexFromTag(1)).JPresKnown
            .ClearAllTransientData(0)
            .TransientData(0).AddXYData(0, 20, 1, 0, False)
            .TransientData(0).AddXYData(1, 16, 1, 0, False)
            .TransientData(0).YUnits(1) = "psia"
        End With
        XTSEnabled = True
        TransientTests.SetTimes(TimeStep, 1)
        FORMMDI.MNU_AnalysisRun()
        FORMMDI.SetActiveForm(FORMOutput)
        FORMOutput.TAB_JunctionOutput.SelectedTab = CType(FORMOutput.GRD_JunctionTransient.Parent, C1.Win.C1Command.C1DockingTabPage)
        Return FORMOutput.GRD_JunctionTransient
    End Function

    ' The two-pressure model's time run in steps of 0.01 s: the junction transient table holds a
    ' row for each junction and time, over 100, so Sort Table By shows its progress window. Its
    ' Cancel pressed while the rows are read: the table is shown again, its rows as they were.
    <Fact>
    Public Sub CancelledSortOfALargeTableShowsTheTableAgain()
        Dim Grid As RENVEVIAGrid = RunTwoPressureTimeRun(0.01)
        Assert.True(Grid.Visible)
        Assert.InRange(Grid.Rows, 102, 1000)
        Dim Labels = Function() String.Join(",", Enumerable.Range(1, Grid.Rows - 1).Select(Function(r) Grid.TextMatrix(r, 0)))
        Dim Before As String = Labels()
        AddHandler Grid.VisibleChanged, Sub()
                                            If Not Grid.Visible Then Application.OpenForms.OfType(Of CancelForm)().Single().BTN_Cancel.PerformClick()
                                        End Sub
        GraphOutputTests.ClickCell(Grid, 1, GraphOutputTests.ColumnOf(Grid, "P Stag. In"))
        FORMMenus.tb_Output_SortOutput.PerformClick()
        Assert.True(Grid.Visible)
        Assert.Equal(Before, Labels())
    End Sub

    ''' <summary>Each row of Grid, by its label, shows in column Col J1 20, 18 and 16 psia and J2 14.7 psia x 6.894757 kPa.</summary>
    Private Shared Sub AssertTwoPressureKPa(ByVal Grid As RENVEVIAGrid, ByVal Col As Integer)
        Dim Shown = Enumerable.Range(1, Grid.Rows - 1).ToDictionary(Function(r) Grid.TextMatrix(r, 0), Function(r) CDbl(Grid.TextMatrix(r, Col)))
        For Each Row As Object() In {New Object() {"2 (0 seconds)", 101.35}, New Object() {"2 (1 seconds)", 101.35}, New Object() {"1 (0 seconds)", 137.9}, New Object() {"1 (0.5 seconds)", 124.11}, New Object() {"1 (1 seconds)", 110.32}}
            Assert.InRange(Shown(CStr(Row(0))), CDbl(Row(1)) - 0.06, CDbl(Row(1)) + 0.06)
        Next
    End Sub

    ' The two-pressure model's time run, its junction transient table sorted by P Stag. In (J2's
    ' rows first), then that column changed to kPa: each row shows its own junction and time,
    ' J2 14.7 x 6.894757 = 101.35 kPa, J1 20, 18 and 16 psia = 137.90, 124.11 and 110.32 kPa.
    <Fact>
    Public Sub JunctionTransientUnitChangeAfterASortKeepsEachRowsJunction()
        Dim Grid As RENVEVIAGrid = RunTwoPressureTimeRun()
        Dim Col As Integer = GraphOutputTests.ColumnOf(Grid, "P Stag. In")
        GraphOutputTests.ClickCell(Grid, 1, Col)
        FORMMenus.tb_Output_SortOutput.PerformClick()
        Assert.StartsWith("2 (", Grid.TextMatrix(1, 0))
        Dialogs.Answer(Of UnitChangeForm)(Sub(f)
                                              f.LST_Units.SelectedIndex = f.LST_Units.FindStringExact("kPa")
                                              f.BTN_OK.PerformClick()
                                          End Sub)
        GraphOutputTests.ClickCell(Grid, 0, Col)
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grid, {EventArgs.Empty})
        Assert.Empty(Dialogs.Messages)
        AssertTwoPressureKPa(Grid, Col)
    End Sub

    ''' <summary>Grid's page brought to the front and its column Col scrolled to, pressed in row Row with Button.</summary>
    Private Shared Sub PressCell(ByVal Grid As RENVEVIAGrid, ByVal Row As Integer, ByVal Col As Integer, Optional ByVal Button As MouseButtons = MouseButtons.Left)
        CType(Grid.Parent.Parent, C1.Win.C1Command.C1DockingTab).SelectedTab = CType(Grid.Parent, C1.Win.C1Command.C1DockingTabPage)
        Grid.LeftCol = Col
        GraphOutputTests.ClickCell(Grid, Row, Col, Button)
    End Sub

    ' Air at 150 deg. F from 42 psia (J1) through compressors B (J2, a fixed rise of 4 psid) and A
    ' (J3, 5 psid) to 46 psia (J4); pipes 1 to 3 ("Pipe 3" to "Pipe 1", 250, 100 and 100 ft of 0.1
    ' ft) with the insulated pipe's convective heat transfer, run. A right press on the Heat
    ' Transfer table's T Fluid Outlet, Change Units..., deg. C: each row shows its (T - 32) / 1.8.
    ' Sort Table By on each column of that table and of the compressor summary, the results diagram
    ' column (empty: the rows stay), Name and the last included: each row keeps its cells and the
    ' column reads in ascending order (numbers by value, text A to Z).
    <Fact>
    Public Sub ChangeUnitsAndSortBehindAResultsDiagramColumn()
        BuildLine({JunctionTypeEnum.PRESSURE_KNOWN, JunctionTypeEnum.PUMP, JunctionTypeEnum.PUMP, JunctionTypeEnum.PRESSURE_KNOWN}, {250, 100, 100}, 0.1)
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 42 : JctObj(JctIndexFromTag(1)).JPresKnown.Temperature = 150
        JctObj(JctIndexFromTag(4)).JPresKnown.Pressure = 46
        For T As Integer = 2 To 3
            With JctObj(JctIndexFromTag(T))
                .Name = If(T = 2, "B", "A")
                .JPump.PumpType = 4 : .JPump.DesignFlowHead = T + 2 : .JPump.DesignFlowHeadUnits = "psid"
                .JPump.ThermalEffType = 2 : .JPump.NominalEfficiencyUnits = "Percent" : .JPump.NominalEfficiency = 80
            End With
        Next
        For p As Integer = 1 To 3
            PipeObj(PipeIndexFromTag(p)).Name = "Pipe " & (4 - p)
            Dialogs.Answer(Of PipeForm)(Sub(f) SolverTests.SetConvectiveGrid(f, {"5", "26", "0.15", "0.03", "1.5", "3"}))
            FORMWorkspace.WorkspacePipeIndex = PipeIndexFromTag(p)
            OpenSpecWindow()
        Next
        ModelDefined()
        SolverTests.RunBy(Function(f) f.OPT_SolutionMethod_LengthMachLimits)
        FORMMDI.SetActiveForm(FORMOutput)
        Dim Grid As RENVEVIAGrid = FORMOutput.GRD_PipeHeatTransfer
        Dim Col As Integer = GraphOutputTests.ColumnOf(Grid, "T Fluid Outlet")
        Dim DegF As Double() = Enumerable.Range(1, Grid.Rows - 1).Select(Function(r) CDbl(Grid.TextMatrix(r, Col))).ToArray()
        Dialogs.Answer(Of UnitChangeForm)(Sub(f)
                                              f.LST_Units.SelectedIndex = f.LST_Units.FindStringExact("deg. C")
                                              f.BTN_OK.PerformClick()
                                          End Sub)
        PressCell(Grid, 1, Col, MouseButtons.Right)
        GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(FORMOutput.mQuickGraphUnits, {New ToolStripItemClickedEventArgs(FORMOutput.mChangeUnits)})
        Assert.EndsWith("(deg. C)", Grid.TextMatrix(0, Col))
        For r As Integer = 1 To Grid.Rows - 1
            Assert.InRange(CDbl(Grid.TextMatrix(r, Col)), (DegF(r - 1) - 32) / 1.8 - 0.01, (DegF(r - 1) - 32) / 1.8 + 0.01)
        Next
        For Each Table As RENVEVIAGrid In {Grid, FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridPump)}
            Dim RowText = Function(r As Integer) String.Join("|", Enumerable.Range(0, Table.Cols).Select(Function(c) Table.TextMatrix(r, c))) & "|" & CStr(Table.RowData(r))
            For c As Integer = 1 To Table.Cols - 1
                Dim Rows As List(Of String) = Enumerable.Range(1, Table.Rows - 1).Select(RowText).ToList()
                PressCell(Table, 1, c)
                FORMMenus.tb_Output_SortOutput.PerformClick()
                Assert.Equal(Rows.OrderBy(Function(t) t), Enumerable.Range(1, Table.Rows - 1).Select(RowText).OrderBy(Function(t) t))
                Dim Cells As String() = Enumerable.Range(1, Table.Rows - 1).Select(Function(r) Table.TextMatrix(r, c)).ToArray()
                Dim Number As Double
                Assert.Equal(If(Cells.All(Function(t) Double.TryParse(t, Number)), Cells.OrderBy(Function(t) CDbl(t)), Cells.OrderBy(Function(t) t, StringComparer.Ordinal)), Cells)
            Next
        Next
        Assert.Empty(Dialogs.Messages)
    End Sub

    ''' <summary>
    ''' A time simulation of J1 falling from 20 psia at 0 s to 16 psia at 1 s (steps of 0.5 s) through
    ''' valves J2 (Cv 25) and J3 (Cv 5) to 14.7 psia (J4), pipes of 500, 300 and 300 ft of 0.05 ft,
    ''' run, the Output window active.
    ''' </summary>
    Private Shared Sub RunValveLineTimeRun()
        BuildLine({JunctionTypeEnum.PRESSURE_KNOWN, JunctionTypeEnum.VALVE, JunctionTypeEnum.VALVE, JunctionTypeEnum.PRESSURE_KNOWN}, {500, 300, 300}, 0.05)
        JctObj(JctIndexFromTag(4)).JPresKnown.Pressure = 14.7
        JctObj(JctIndexFromTag(2)).JValve.LossType = 0 : JctObj(JctIndexFromTag(2)).JValve.LossValueUser = 25
        JctObj(JctIndexFromTag(3)).JValve.LossType = 0 : JctObj(JctIndexFromTag(3)).JValve.LossValueUser = 5
        With JctObj(JctIndexFromTag(1)).JPresKnown
            .ClearAllTransientData(0)
            .TransientData(0).AddXYData(0, 20, 1, 0, False)
            .TransientData(0).AddXYData(1, 16, 1, 0, False)
            .TransientData(0).YUnits(1) = "psia"
        End With
        ModelDefined()
        XTSEnabled = True
        TransientTests.SetTimes(0.5, 1)
        FORMMDI.MNU_AnalysisRun()
        FORMMDI.SetActiveForm(FORMOutput)
    End Sub

    ' The valve line's time run: the pipe transient table, the valve summary and the valve
    ' transient summary, each sorted by P Static In, then that column changed to kPa: each row (its
    ' object and time) shows its own value before the change x 6.894757.
    <Fact>
    Public Sub UnitChangeAfterASortKeepsEachRowsObjectInThePipeTransientTableAndTheSummaries()
        RunValveLineTimeRun()
        For Each Grid As RENVEVIAGrid In {FORMOutput.GRD_TransientPipeOutput, FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve), FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValveTrans)}
            Dim Col As Integer = GraphOutputTests.ColumnOf(Grid, "P Static In")
            PressCell(Grid, 1, Col)
            FORMMenus.tb_Output_SortOutput.PerformClick()
            Dim Psia = Enumerable.Range(1, Grid.Rows - 1).ToDictionary(Function(r) Grid.TextMatrix(r, 0) & "|" & CStr(Grid.RowData(r)), Function(r) CDbl(Grid.TextMatrix(r, Col)))
            Dialogs.Answer(Of UnitChangeForm)(Sub(f)
                                                  f.LST_Units.SelectedIndex = f.LST_Units.FindStringExact("kPa")
                                                  f.BTN_OK.PerformClick()
                                              End Sub)
            PressCell(Grid, 0, Col)
            GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grid, {EventArgs.Empty})
            Assert.EndsWith("(kPa)", Grid.TextMatrix(0, Col))
            For r As Integer = 1 To Grid.Rows - 1
                Dim Hand As Double = Psia(Grid.TextMatrix(r, 0) & "|" & CStr(Grid.RowData(r))) * 6.894757
                Assert.InRange(CDbl(Grid.TextMatrix(r, Col)), Hand - 0.06, Hand + 0.06)
            Next
        Next
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' The two-pressure model's time run: a right press on the junction transient table's P Static
    ' In, Change Units..., kPa: that column shows each row's own pressure in kPa (J1 137.90,
    ' 124.11 and 110.32 at 0, 0.5 and 1 s, J2 101.35), the pipe transient table's stays in psia.
    <Fact>
    Public Sub JunctionTransientRightPressChangeUnitsChangesItsOwnColumn()
        Dim Grid As RENVEVIAGrid = RunTwoPressureTimeRun()
        Dim Col As Integer = GraphOutputTests.ColumnOf(Grid, "P Static In")
        Dialogs.Answer(Of UnitChangeForm)(Sub(f)
                                              f.LST_Units.SelectedIndex = f.LST_Units.FindStringExact("kPa")
                                              f.BTN_OK.PerformClick()
                                          End Sub)
        PressCell(Grid, 1, Col, MouseButtons.Right)
        GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(FORMOutput.mQuickGraphUnits, {New ToolStripItemClickedEventArgs(FORMOutput.mChangeUnits)})
        Assert.EndsWith("(kPa)", Grid.TextMatrix(0, Col))
        AssertTwoPressureKPa(Grid, Col)
        Assert.EndsWith("(psia)", FORMOutput.GRD_TransientPipeOutput.TextMatrix(0, GraphOutputTests.ColumnOf(FORMOutput.GRD_TransientPipeOutput, "P Static In")))
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' The valve line's time run: the Max/Min table sorted by the Time of Min P Static Out, then
    ' again: pipe 3 first, then last, the times in order (0, 1, 1 s, then 1, 1, 0 s). Pipe 3's outlet
    ' at J4's fixed 14.7 psia is lowest in static pressure at 0 s, when its flow (dynamic pressure)
    ' is highest; pipes 1 and 2 at 1 s, when J1 has fallen to 16 psia.
    <Fact>
    Public Sub MaxMinTableSortsByATimeColumn()
        RunValveLineTimeRun()
        Dim Grid As RENVEVIAGrid = FORMOutput.GRD_TransientPipeMaxMin
        Dim Col As Integer = GraphOutputTests.ColumnOf(Grid, "Min P Static Out") + 1
        For Each Descending As Boolean In {False, True}
            PressCell(Grid, 1, Col)
            FORMMenus.tb_Output_SortOutput.PerformClick()
            Dim Times = Enumerable.Range(1, Grid.Rows - 1).Select(Function(r) CDbl(Grid.TextMatrix(r, Col).Replace(" seconds", ""))).ToList()
            Assert.Equal(If(Descending, {1.0, 1.0, 0.0}, {0.0, 1.0, 1.0}), Times)
            Assert.Equal("3", Grid.TextMatrix(If(Descending, 3, 1), 0))
        Next
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' The valve line's time run: the Max/Min table sorted by the Time of Min P Static Out (pipe 3
    ' first), then Max P Static In's header double-clicked, kPa: its Max and Min columns show each
    ' row's (pipe's) own value before x 6.894757, every other cell stays.
    <Fact>
    Public Sub MaxMinTableHeaderDoubleClickChangesItsParametersUnits()
        RunValveLineTimeRun()
        Dim Grid As RENVEVIAGrid = FORMOutput.GRD_TransientPipeMaxMin
        PressCell(Grid, 1, GraphOutputTests.ColumnOf(Grid, "Min P Static Out") + 1)
        FORMMenus.tb_Output_SortOutput.PerformClick()
        Dim Col As Integer = GraphOutputTests.ColumnOf(Grid, "Max P Static In")
        Dim Before = Enumerable.Range(1, Grid.Rows - 1).ToDictionary(Function(r) CStr(Grid.RowData(r)), Function(r) Enumerable.Range(0, Grid.Cols).Select(Function(c) Grid.TextMatrix(r, c)).ToArray())
        Dialogs.Answer(Of UnitChangeForm)(Sub(f)
                                              f.LST_Units.SelectedIndex = f.LST_Units.FindStringExact("kPa")
                                              f.BTN_OK.PerformClick()
                                          End Sub)
        PressCell(Grid, 0, Col)
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grid, {EventArgs.Empty})
        Assert.EndsWith("(kPa)", Grid.TextMatrix(0, Col)) : Assert.EndsWith("(kPa)", Grid.TextMatrix(0, Col + 3))
        For r As Integer = 1 To Grid.Rows - 1
            For c As Integer = 0 To Grid.Cols - 1
                Dim Old As String = Before(CStr(Grid.RowData(r)))(c)
                If c = Col Or c = Col + 3 Then Assert.InRange(CDbl(Grid.TextMatrix(r, c)), CDbl(Old) * 6.894757 - 0.06, CDbl(Old) * 6.894757 + 0.06) Else Assert.Equal(Old, Grid.TextMatrix(r, c))
            Next
        Next
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' Air from 20 psia (J1, "D") through valves J2 ("B", Cv 25) and J3 ("A", Cv 5) to 14.7 psia
    ' (J4, "C"), run. On the valves' page the Name column dragged past Mass Flow Rate, dP Stag.
    ' Total and P Stag. In; then the All Junctions table sorted by Name: A, B, C, D (J3, J2, J4,
    ' J1), and by P Stag. In: the pressure falls along the flow, J4, J3, J2, J1.
    <Fact>
    Public Sub SortAfterAColumnDragOnAJunctionTypePage()
        BuildLine({JunctionTypeEnum.PRESSURE_KNOWN, JunctionTypeEnum.VALVE, JunctionTypeEnum.VALVE, JunctionTypeEnum.PRESSURE_KNOWN}, {500, 300, 300}, 0.05)
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 20 : JctObj(JctIndexFromTag(4)).JPresKnown.Pressure = 14.7
        JctObj(JctIndexFromTag(2)).JValve.LossType = 0 : JctObj(JctIndexFromTag(2)).JValve.LossValueUser = 25
        JctObj(JctIndexFromTag(3)).JValve.LossType = 0 : JctObj(JctIndexFromTag(3)).JValve.LossValueUser = 5
        For Each Named As String() In {New String() {"1", "D"}, New String() {"2", "B"}, New String() {"3", "A"}, New String() {"4", "C"}}
            JctObj(JctIndexFromTag(CInt(Named(0)))).Name = Named(1)
        Next
        ModelDefined()
        FORMMDI.MNU_AnalysisRun()
        FORMMDI.SetActiveForm(FORMOutput)
        Dim Valves As RENVEVIAGrid = FORMOutput.GRDLST_JunctionOutput(JunctionTypeEnum.VALVE)
        PressCell(Valves, 1, 1)
        DragColumn(Valves, GraphOutputTests.ColumnOf(Valves, "Name"), GraphOutputTests.ColumnOf(Valves, "P Stag. In"))
        Dim Grid As RENVEVIAGrid = FORMOutput.GRDLST_JunctionOutput(0)
        For Each Sorted As Object() In {New Object() {"Name", "3 2 4 1"}, New Object() {"P Stag. In", "4 3 2 1"}}
            PressCell(Grid, 1, GraphOutputTests.ColumnOf(Grid, CStr(Sorted(0))))
            FORMMenus.tb_Output_SortOutput.PerformClick()
            Assert.Equal(CStr(Sorted(1)), String.Join(" ", Enumerable.Range(1, Grid.Rows - 1).Select(Function(r) Grid.TextMatrix(r, 0))))
        Next
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' A new model as a user makes it: J1 20 psia and J2 14.7 psia, both 70 deg. F, and pipe 1 of 100
    ' ft x 0.1 ft, each set in its window; Air picked from the standard database in System
    ' Properties, OK; run. The general list's fluid lines are the database file's air: data from
    ' 273 to 1000 deg. K, molecular weight 28.97 amu, gas constant 1.9858533 / 28.97 = 0.06855
    ' Btu/lbm-R.
    <Fact>
    Public Sub GeneralListShowsTheFluidPickedInSystemProperties()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 1, 100, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 2, 400, 100))
        Assert.Equal("", Api.AFTAPIAddPipe(1, 1, 2))
        AutoConnectAll(False)
        For Each Tag As Integer In {1, 2}
            SetInWindow(Of PressureJctForm)(Tag, Sub(f)
                                                     f.TXT_Pressure.Text = If(Tag = 1, "20", "14.7")
                                                     Change_ComboBox_ListIndex(f.CMB_PressureUnits, "psia", False, False, False)
                                                     f.TXT_Temperature.Text = "70"
                                                     Change_ComboBox_ListIndex(f.CMB_TemperatureUnits, "deg. F", False, False, False)
                                                     f.BTN_OK.PerformClick()
                                                 End Sub)
        Next
        Dialogs.Answer(Of PipeForm)(Sub(f)
                                        f.TXT_Length.Text = "100"
                                        f.TXT_InnerDiameter.Text = "0.1"
                                        Change_ComboBox_ListIndex(f.CMB_InnerDiameterUnits, "feet", False, False, False)
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(Sub(frm)
                                                           frm.OPT_Database_RENVEVIAStandard.Checked = True
                                                           frm.LVW_AvailableFluids.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Air").Selected = True
                                                           frm.BTN_Add.PerformClick()
                                                           frm.BTN_OK.PerformClick()
                                                       End Sub)
        Dialogs.AnswerMessage(DialogResult.Yes)
        FORMMDI.MNU_AnalysisFluid()

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Dim Lines = FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Select(Function(o) o.ToString()).SkipWhile(Function(l) l <> "Fluid: Air")
        Assert.Equal({"Fluid: Air", "Max Fluid Temperature Data= 1000 deg. K", "Min Fluid Temperature Data= 273 deg. K", "Molecular Weight =28.97 amu", "Gas Constant =0.06855 Btu/lbm-R"}, Lines.Take(5))
    End Sub

    ''' <summary>
    ''' The model of SolverEntryTests.CompressorHeadCurveInMetresGivesItsRise: compressor J2 made in its
    ''' window, its curve H = 1200 - 20000 mdot^2 (meters, lbm/sec) typed in its curve window, between
    ''' J1 and J3 at 14.7 psia; pipes of 50 ft x 0.1 ft.
    ''' </summary>
    Private Shared Sub BuildCurveCompressor()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.PUMP, 1)
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 14.7
        SolverEntryTests.SetCurveInWindow(Of PumpForm)(j, Sub(f)
                                                            f.BTN_PumpConfig.PerformClick()
                                                            f.BTN_OK.PerformClick()
                                                        End Sub, {New String() {"0", "1200"}, New String() {"0.1", "1000"}, New String() {"0.2", "400"}}, {"Head", "meters"})
    End Sub

    ''' <summary>
    ''' Row Row of the compressor summary pressed with the right button, then Pump Results Diagram... in
    ''' its menu: the numbers of the diagram's lines "Name = value units", by name in the order drawn.
    ''' </summary>
    Private Shared Function PumpDiagramNumbers(ByVal Row As Integer) As ILookup(Of String, Double)
        Dim Grid As RENVEVIAGrid = FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridPump)
        Dim Lines As New List(Of String)
        Dialogs.Answer(Of ResultsDiagramForm)(Sub(f)
                                                  Lines.AddRange(f.GoView1.Document.OfType(Of Northwoods.Go.GoText)().Select(Function(t) t.Text))
                                                  f.BTN_Close.PerformClick()
                                              End Sub)
        PressCell(Grid, Row, GraphOutputTests.ColumnOf(Grid, "Mass Flow"), MouseButtons.Right)
        Assert.True(FORMOutput.mPumpResultsDiagram.Visible)
        GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(FORMOutput.mQuickGraphUnits, {New ToolStripItemClickedEventArgs(FORMOutput.mPumpResultsDiagram)})
        Dim Pairs = Lines.Select(Function(l) l.Split({" = "}, StringSplitOptions.None)).Where(Function(p) p.Length = 2 AndAlso IsNumeric(p(1).Split(" "c)(0)))
        Return Pairs.ToLookup(Function(p) p(0), Function(p) CDbl(p(1).Split(" "c)(0)))
    End Function

    ' The curve compressor run; its summary row pressed with the right button, Pump Results
    ' Diagram...: the diagram opens (it failed on the triangle under the compressor, and the menu
    ' kept quiet) with the compressor's numbers, those of its row (Mass Flow, dP Static) and the hand
    ' values of CompressorHeadCurveInMetresGivesItsRise: 0.061628 lbm/s, 13.7873 -> 15.5933 psia
    ' (static and stagnation alike to four digits at these speeds), rise 1.8060 psid.
    <Fact>
    Public Sub CompressorResultsDiagramShowsTheCompressorsNumbers()
        BuildCurveCompressor()
        FORMMDI.MNU_AnalysisRun()

        Dim Shown As ILookup(Of String, Double) = PumpDiagramNumbers(1)

        Assert.Empty(Dialogs.Messages)
        Dim Grid As RENVEVIAGrid = FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridPump)
        Dim InRow = Function(Header As String) CDbl(Grid.TextMatrix(1, GraphOutputTests.ColumnOf(Grid, Header)))
        Assert.InRange(Shown("Mass Flow")(0), 0.061628 * 0.999, 0.061628 * 1.001)
        Assert.InRange(Shown("Mass Flow")(0) - InRow("Mass Flow"), -0.00005, 0.00005)
        Assert.InRange(Shown("dP")(0), 1.806 - 0.0005, 1.806 + 0.0005)
        Assert.InRange(Shown("dP")(0) - InRow("dP Static"), -0.0005, 0.0005)
        For Each Name As String In {"P", "Po"}
            Assert.InRange(Shown(Name)(0), 13.7873 - 0.005, 13.7873 + 0.005)
            Assert.InRange(Shown(Name)(1), 15.5933 - 0.005, 15.5933 + 0.005)
        Next
    End Sub

    ' The curve compressor model run in its base scenario; a child "Long" made by the scenario
    ' manager's Create Child (the compressor read back from the scenario's data), J1 raised to 15
    ' psia there, run by Analysis, Run and shown with Selected Scenarios (Base Scenario and Long):
    ' no message (the child read its motor efficiency table from another field, NA, whose units
    ' each row's power then asked for), each row its scenario's numbers, Base 0.061628 lbm/s and
    ' 1.8060 psid, Long 0.067429 lbm/s and 15.7452 - 13.9431 = 1.8021 psid (hand as
    ' CompressorHeadCurveInMetresGivesItsRise from 15 psia), and the Long row's results diagram
    ' Long's flow.
    <Fact>
    Public Sub ChildScenarioCompressorRunsWithoutUnitMessages()
        WorkspaceScenarioTests.ModelWithAChild("Long", 1, Nothing, Sub()
                                                                     BuildCurveCompressor()
                                                                     FORMMDI.MNU_AnalysisRun()
                                                                 End Sub)
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 15

        FORMMDI.MNU_AnalysisRun()
        WorkspaceScenarioTests.ShowSelectedScenarios({"Base Scenario", "Long"})

        Assert.Empty(Dialogs.Messages)
        Dim Grid As RENVEVIAGrid = FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridPump)
        Dim RowOf = Function(Name As String) Enumerable.Range(1, Grid.Rows - 1).Single(Function(r) Grid.TextMatrix(r, 0) = Name)
        For Each Hand As Object() In {New Object() {"2 Base Scenario", 0.061628, 1.806}, New Object() {"2 Long", 0.067429, 1.8021}}
            Assert.InRange(CDbl(Grid.TextMatrix(RowOf(CStr(Hand(0))), GraphOutputTests.ColumnOf(Grid, "Mass Flow"))), CDbl(Hand(1)) - 0.00005, CDbl(Hand(1)) + 0.00005)
            Assert.InRange(CDbl(Grid.TextMatrix(RowOf(CStr(Hand(0))), GraphOutputTests.ColumnOf(Grid, "dP Stag."))), CDbl(Hand(2)) - 0.0002, CDbl(Hand(2)) + 0.0002)
        Next
        Assert.InRange(PumpDiagramNumbers(RowOf("2 Long"))("Mass Flow")(0), 0.067429 * 0.999, 0.067429 * 1.001)
    End Sub

    ' The chain model run (its compressor, valve, heat exchanger and tank summaries filled), then
    ' File, New: the new model, without results, shows no row of the old one's summaries.
    <Fact>
    Public Sub NewModelShowsNoSummaryRows()
        BuildChainModel()
        FORMMDI.MNU_AnalysisRun()
        Assert.Equal(2, FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridPump).Rows)
        Dialogs.AnswerMessage(DialogResult.No)

        FORMMDI.MNU_FileNew()

        Assert.All(FORMOutput.GRDLST_Summary, Sub(g) Assert.Equal(1, g.Rows))
    End Sub

    ' Methane of the database (Redlich-Kwong, Generalized enthalpy, as System Properties picks them)
    ' from 1300 psia at 60 deg. F to 950 psia through 6336 ft of 4 in, adiabatic (a new pipe's heat
    ' transfer model), by the default Length March with Mach Number Limits: the heat into the gas is
    ' the rise of its stagnation enthalpy, by definition none in an adiabatic pipe: Heat Rate 0 (it
    ' showed 0.0716 Btu/s, the march's residue of h0 out - h0 in at 25.40 lbm/s).
    <Fact>
    Public Sub AdiabaticPipeShowsNoHeatRate()
        BuildTwoPressureModel(1300, 60, 6336, CSng(4 / 12))
        JctObj(JctIndexFromTag(2)).JPresKnown.Pressure = 950
        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(Sub(f)
                                                          f.OPT_Database_RENVEVIAStandard.Checked = True
                                                          f.LVW_AvailableFluids.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Methane").Selected = True
                                                          f.BTN_Add.PerformClick()
                                                          f.BTN_OK.PerformClick()
                                                      End Sub)
        Dialogs.AnswerMessage(DialogResult.Yes) ' air removed
        Dialogs.AnswerMessage(DialogResult.Yes) ' the junctions take the methane
        FORMMDI.MNU_AnalysisFluid()

        SolverTests.RunBy(Function(f) f.OPT_SolutionMethod_LengthMachLimits)

        Dim Grid As RENVEVIAGrid = FORMOutput.GRD_PipeOutput
        Assert.Equal("Adiabatic", Grid.TextMatrix(1, GraphOutputTests.ColumnOf(Grid, "Heat Transfer Model")))
        Assert.Equal(0.0, CDbl(Grid.TextMatrix(1, GraphOutputTests.ColumnOf(Grid, "Heat Rate"))))
    End Sub

End Class
