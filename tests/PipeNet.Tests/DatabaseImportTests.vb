' The Database menu's pipe material and component windows and the EPANET import, each from the
' main window behind the licence check.
Public Class DatabaseImportTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    <Fact>
    Public Sub NewPipeMaterialIsStoredInTheUserDatabase()
        Dialogs.Answer(Of MaterialEditForm)(
            Sub(frm)
                ' New with the tree's root selected makes a material, with its first size and type.
                frm.TVW_Materials.SelectedNode = frm.TVW_Materials.Nodes(0)
                Dialogs.Answer(Of MatNameForm)(
                    Sub(NameFrm)
                        NameFrm.TXT_Material.Text = "Test Steel"
                        NameFrm.TXT_Size.Text = "1 inch"
                        NameFrm.TXT_Type.Text = "STD"
                        NameFrm.TXT_InnerDiameter.Text = "1.049"
                        NameFrm.TXT_Roughness.Text = "0.0018"
                        NameFrm.TXT_FrictionDescription.Text = "Test data"
                        NameFrm.BTN_OK.PerformClick()
                    End Sub)
                frm.BTN_New.PerformClick()
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_DatabaseMaterial()
        Assert.Empty(Dialogs.Messages)
        Dim Material As CPipeMaterial = PipeMaterialList(GetMatNameIndex("Test Steel"))
        Assert.Equal(1.049!, Material.PipeSize(1).PipeType(1).ID)
        Assert.Contains("Test Steel,1 inch,STD,1.049,inches", IO.File.ReadAllText(UserData_FileName))
    End Sub

    ' Database, Pipe Material: Stainless Steel - ANSI selected, Expand Entire Branch opens it and
    ' each of its three sizes, so that its six types show.
    <Fact>
    Public Sub ExpandEntireBranchOpensTheSelectedMaterial()
        Dim Opened As New List(Of Boolean)
        Dialogs.Answer(Of MaterialEditForm)(
            Sub(frm)
                Dim Material As TreeNode = FindTreeNodeByText(frm.TVW_Materials, "Stainless Steel - ANSI")
                frm.TVW_Materials.SelectedNode = Material
                frm.BTN_ExpandNode.PerformClick()
                Opened.Add(Material.IsExpanded)
                For Each Size As TreeNode In Material.Nodes
                    Opened.Add(Size.IsExpanded)
                Next
                frm.BTN_Cancel.PerformClick()
            End Sub)
        FORMMDI.MNU_DatabaseMaterial()
        Assert.Equal({True, True, True, True}, Opened)
    End Sub

    ' Database, Insulation: a user insulation whose thermal resistance is the polynomial
    ' 1 + 2T + 3T^2 + 4T^3 + 5T^4, graphed from its window: the graph shows each constant, a: 1 to
    ' e: 5.
    <Fact>
    Public Sub InsulationGraphShowsEachPolynomialConstant()
        Dim Wrap As New CInsulation
        Wrap.Name = "Test Wrap"
        Wrap.TemperatureUnits = "deg. F"
        Wrap.MinTemp = 0
        Wrap.MaxTemp = 100
        For i As Integer = 0 To 4
            Wrap(1, i) = i + 1
        Next
        AddCustomInsulation(Wrap)
        Dim Constants As String() = Nothing
        Dialogs.Answer(Of InsulationEditListForm)(
            Sub(frm)
                frm.LST_Insulation.SelectedIndex = 0
                frm.BTN_Graph.PerformClick()
                frm.BTN_Close.PerformClick()
            End Sub)
        Dialogs.Answer(Of QuickGraphForm)(
            Sub(Graph)
                Constants = {Graph.LBL_Text_3.Text, Graph.LBL_Text_4.Text, Graph.LBL_Text_5.Text, Graph.LBL_Text_6.Text, Graph.LBL_Text_7.Text}
                Graph.BTN_Close.PerformClick()
            End Sub)
        FORMMDI.MNU_DatabaseInsulation()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal({"a: 1", "b: 2", "c: 3", "d: 4", "e: 5"}, Constants)
    End Sub

    ' Database, Component, Edit Data: junction 1 saved as "Supply" at 18.3 psia, edited to 19.6,
    ' asks to update the database (Yes) and the scenario's junctions (No); a new junction picking
    ' "Supply" then gets 19.6 psia.
    <Fact>
    Public Sub EditedComponentIsSaved()
        BuildTwoPressureModel(18.3)
        SelectObjectGraphics(JctIndexFromTag(1))
        Dialogs.Answer(Of DataAddForm)(Sub(f)
                                           f.TXT_Name.Text = "Supply"
                                           f.BTN_OK.PerformClick()
                                       End Sub)
        FORMMDI.MNU_DatabaseAdd()
        Dialogs.Answer(Of EditComponentForm)(Sub(f)
                                                 f.TVW_JunctionTypes.SelectedNode = FindTreeNodeByText(f.TVW_JunctionTypes, "Supply")
                                                 f.BTN_EditData.PerformClick()
                                                 f.BTN_Close.PerformClick()
                                             End Sub)
        Dialogs.Answer(Of PressureJctForm)(Sub(f)
                                               f.TXT_Pressure.Text = "19.6"
                                               f.BTN_OK.PerformClick()
                                           End Sub)
        Dialogs.AnswerMessage(DialogResult.Yes)
        Dialogs.AnswerMessage(DialogResult.No)
        FORMMDI.MNU_DatabaseComponent()
        Assert.Equal({"The junction data has been changed. Would you like to update the database file?",
                      "Do you want to update the junctions in the current scenario with the new data?"}, Dialogs.Messages)
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 3, 700, 100))
        Dim Filled As String = Nothing
        Dialogs.Answer(Of PressureJctForm)(Sub(f)
                                               f.CMB_CustomList.SelectedIndex = f.CMB_CustomList.FindStringExact("Supply")
                                               Filled = f.TXT_Pressure.Text & " " & f.CMB_PressureUnits.Text
                                               f.BTN_Cancel.PerformClick()
                                           End Sub)
        FORMWorkspace.WorkspaceJctIndex = JctIndexFromTag(3)
        OpenSpecWindow()
        Assert.Equal("19.6 psia", Filled)
    End Sub

    ' Database, Pipe Material: a new material "Trace Steel", 1 inch XXS (ID 0.599 in, wall 0.358 in),
    ' Specify Physical Properties: density 7900 kg/m3 (493.18 lbm/ft3), conductivity 30, 28.5 and
    ' 27 Btu/hr-ft-R at 0, 300 and 600 deg. F, Perform Curve Fit (a 30, b -0.005), OK; reopened, it
    ' shows both. Pipe 1, 2 ft of it from 100 psia at 150 deg. F to 99.5 psia, convective to 35
    ' deg. F through films of 500 Btu/hr-ft2-R inside and out and its wall from the Material
    ' Database, its pipe weight calculated (sizing objective, no sizing). Hand: per ft R = 1/(500 pi
    ' 0.049917) + ln(1.315/0.599)/(2 pi k) + 1/(500 pi 0.10958) = 0.012754 + 0.12515/k + 0.0058095
    ' hr-ft-R/Btu, k = 30 - 0.005 T at the mean of the gas and the ambient (29.64, the wall 18.5%);
    ' the flow of a perfect gas with friction (Colebrook, 0.0018 in) and that heat, integrated:
    ' mdot = 0.094234 lbm/s and heat -1.7159 Btu/s, as by e-NTU: UA = 2 / (3600 R) = 0.024382
    ' Btu/s-R, NTU = UA / (mdot cp) = 1.0782, Q = mdot cp (35 - 150) (1 - e^-NTU) = -1.7158 (-1.9082
    ' with no wall). Weight 493.18 pi/4 (0.10958^2 - 0.049917^2) 2 = 7.3726 lbm.
    <Fact>
    Public Sub MaterialConductivityAndDensityReachThePipe()
        Dim Shown As New List(Of String)
        Dim Offered As New List(Of String)
        Dialogs.Answer(Of MaterialEditForm)(
            Sub(frm)
                frm.TVW_Materials.SelectedNode = frm.TVW_Materials.Nodes(0)
                Dialogs.Answer(Of MatNameForm)(
                    Sub(f)
                        For Each Box As Object() In {New Object() {f.TXT_Material, "Trace Steel"}, New Object() {f.TXT_Size, "1 inch"}, New Object() {f.TXT_Type, "XXS"},
                                                     New Object() {f.TXT_InnerDiameter, "0.599"}, New Object() {f.TXT_WallThickness, "0.358"},
                                                     New Object() {f.TXT_Roughness, "0.0018"}, New Object() {f.TXT_FrictionDescription, "Test data"}}
                            CType(Box(0), TextBox).Text = CStr(Box(1))
                        Next
                        f.BTN_OK.PerformClick()
                    End Sub)
                Dialogs.Answer(Of CurveFitConfigurationForm)(
                    Sub(f)
                        f.TXT_MinTemp.Text = "0"
                        f.TXT_MaxTemp.Text = "600"
                        f.TXT_MaterialDensity.Text = "7900"
                        Change_ComboBox_ListIndex(f.CMB_MaterialDensityUnits, "kg/m3", False, False, False)
                        ' The table's tab: temperature (deg. F) and conductivity (Btu/hr-ft-R) from row 3.
                        f.TAB_Data.SelectedTab = f.TAB_PumpData
                        For Each Row As String() In {New String() {"3", "0", "30"}, New String() {"4", "300", "28.5"}, New String() {"5", "600", "27"}}
                            For c As Integer = 1 To 2
                                f.GRD_Data.StartEditing(CInt(Row(0)), c)
                                f.GRD_Data.EditText = Row(c)
                                f.GRD_Data.FinishEditing(True)
                            Next
                        Next
                        f.BTN_PerformCurveFit.PerformClick()
                        f.BTN_OK.PerformClick()
                        If f.Visible Then f.BTN_Cancel.PerformClick()
                    End Sub)
                frm.BTN_New.PerformClick()
                frm.TAB_Specs.SelectedTab = frm.TAB_PipeThermophysicalProperties
                frm.BTN_SpecifyPhysicalProperties.PerformClick()
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_DatabaseMaterial()
        Dialogs.Answer(Of MaterialEditForm)(
            Sub(frm)
                frm.TVW_Materials.SelectedNode = FindTreeNodeByText(frm.TVW_Materials, "Trace Steel")
                For r As Integer = 0 To frm.GRD_PhysicalProperties.Rows - 1
                    Shown.Add(frm.GRD_PhysicalProperties.TextMatrix(r, 0) & " " & frm.GRD_PhysicalProperties.TextMatrix(r, 1))
                Next
                frm.BTN_Cancel.PerformClick()
            End Sub)
        FORMMDI.MNU_DatabaseMaterial()
        Assert.Equal({"Parameter RHO", "Units kg/m3", "a 7900", "Parameter K", "Units Btu/hr-ft-R", "a 30", "b -0.005"}, Shown.Take(7))
        Assert.Contains(",0,kg/m3,1,1,7900,1,Btu/hr-ft-R,1,3,30,-0.005,", IO.File.ReadAllText(UserData_FileName))

        BuildTwoPressureModel(100, 150, 2)
        JctObj(JctIndexFromTag(2)).JPresKnown.Pressure = 99.5
        ' Automatic sizing is a licensed module: the test starts behind its check.
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        Dialogs.Answer(Of PipeForm)(
            Sub(f)
                Change_ComboBox_ListIndex(f.CMB_Material, "Trace Steel", False, False, False)
                Change_ComboBox_ListIndex(f.CMB_Size, "1 inch", False, False, False)
                Change_ComboBox_ListIndex(f.CMB_Type, "XXS", False, False, False)
                f.OPT_IncludeCost_All.Checked = True
                f.CMB_HeatTransferModel.SelectedIndex = f.CMB_HeatTransferModel.AFTListGetIndex(2)
                f.TXT_TAmb.Text = "35"
                Change_ComboBox_ListIndex(f.CMB_TAmbUnits, "deg. F", False, False, False)
                Change_ComboBox_ListIndex(f.CMB_ConvectionCoefficientUnits, "Btu/hr-ft2-R", False, False, False)
                With f.GRD_HeatTransfer
                    .TextMatrix(1, 2) = "User Specified"
                    .TextMatrix(1, 6) = "500"
                    ' The wall's conductivity source picked from the list its cell offers.
                    .StartEditing(2, 2)
                    Dim Source As ComboBox = CType(.Editor, ComboBox)
                    Offered.AddRange(Source.Items.Cast(Of Object).Select(Function(i) Source.GetItemText(i)))
                    Source.SelectedIndex = Source.FindStringExact("Material Database")
                    Source.DroppedDown = False
                    .TextMatrix(6, 6) = "500"
                End With
                f.BTN_OK.PerformClick()
            End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Dim PageShown = Function() FORMSizingPanel.SplitContainerControl1.Panel1.Controls(0)
        FORMMDI.SetActiveForm(FORMSizingPanel)
        CType(PageShown(), SizingObjectiveUC).OPT_Obj_PipeWeight.Checked = True
        For Page As Integer = 1 To 4
            FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
        Next
        CType(PageShown(), SizingMethodUC).OPT_Optimize_CalculateCosts.Checked = True
        Dialogs.Answer(Of SolutionControlForm)(Sub(f)
                                                   f.OPT_SolutionMethod_LengthMachLimits.Checked = True
                                                   f.BTN_OK.PerformClick()
                                               End Sub)
        FORMMDI.MNU_AnalysisSolution()
        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        Assert.Equal({"Material Database", "User Specified"}, Offered)
        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.094234 * 0.999, 0.094234 * 1.001)
        Assert.InRange(PipeResults(1).Q, -1.7159 * 1.002, -1.7159 * 0.998)
        Assert.Contains("Total of All Model Costs = 7.373  lbm", FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Select(Function(i) i.ToString()))
    End Sub

    ' Database, Fluid, Add New Fluid: argon typed as a user would (viscosity in lbm/hr-ft by
    ' Sutherland's law and cp 0.12428 Btu/lbm-R at 0, 300 and 600 deg. F, molecular weight 39.948),
    ' fitted and OK'd, is listed with the fluid database's fluids in System Properties.
    <Fact>
    Public Sub AddedFluidIsListedInSystemProperties()
        Dim GridOnPage As Boolean
        Dialogs.Answer(Of FluidEditListForm)(Sub(f)
                                                 f.BTN_AddFluid.PerformClick()
                                                 f.BTN_Close.PerformClick()
                                             End Sub)
        Dialogs.Answer(Of CurveFitConfigurationForm)(
            Sub(f)
                GridOnPage = f.TAB_PumpData.ClientRectangle.Contains(f.GRD_Data.Bounds)
                f.TXT_Name.Text = "Argon"
                f.TXT_MinTemp.Text = "0"
                f.TXT_MaxTemp.Text = "600"
                f.TXT_RefTemp.Text = "77"
                f.TXT_RefEnthalpy.Text = "0"
                ' Data rows start at 3; columns 1, 3 and 4 are temperature, viscosity and cp.
                For Each Cell As Object() In {New Object() {f.GRD_FluidConstants, 1, 1, "39.948"},
                                              New Object() {f.GRD_Data, 3, 1, "0"}, New Object() {f.GRD_Data, 3, 3, "0.04856"}, New Object() {f.GRD_Data, 3, 4, "0.12428"},
                                              New Object() {f.GRD_Data, 4, 1, "300"}, New Object() {f.GRD_Data, 4, 3, "0.07279"}, New Object() {f.GRD_Data, 4, 4, "0.12428"},
                                              New Object() {f.GRD_Data, 5, 1, "600"}, New Object() {f.GRD_Data, 5, 3, "0.09264"}, New Object() {f.GRD_Data, 5, 4, "0.12428"}}
                    Cell(0).StartEditing(CInt(Cell(1)), CInt(Cell(2)))
                    Cell(0).EditText = Cell(3)
                    Cell(0).FinishEditing(True)
                Next
                f.BTN_PerformCurveFit.PerformClick()
                f.BTN_OK.PerformClick()
                ' An OK that refuses leaves the editor open.
                If f.Visible Then f.BTN_Cancel.PerformClick()
            End Sub)
        FORMMDI.MNU_DatabaseFluid()
        Assert.Empty(Dialogs.Messages)
        ' The data grid lies whole on its tab page, not pushed out by panels of other uses.
        Assert.True(GridOnPage)
        Dim Listed As New List(Of String)
        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(Sub(f)
                                                          f.OPT_Database_RENVEVIAStandard.Checked = True
                                                          For Each Item As ListViewItem In f.LVW_AvailableFluids.Items
                                                              Listed.Add(Item.Text)
                                                          Next
                                                          f.BTN_Cancel.PerformClick()
                                                      End Sub)
        FORMMDI.MNU_AnalysisFluid()
        Assert.Equal({"Air", "Argon", "Methane", "Nitrogen"}, Listed)
    End Sub

    ' Database, Fluid, Add New Fluid: a gas with viscosity 0.0147 centipoise and cp 0.2 Btu/lbm-R
    ' at 0, 300 and 600 deg. F, its molecular weight 44 and reference enthalpy typed on the Enthalpy
    ' Data tab, picked in System Properties, from 20 to 14.7 psia at 68 deg. F through 50 ft of 0.1
    ' ft pipe. Hand (isothermal ideal gas, smooth pipe): R = 35.122 ft-lbf/lbm-R, mu = 9.878E-6
    ' lbm/ft-s, Re 293490, f 0.014523: mdot = 0.22769 lbm/s (as air 0.1773).
    <Fact>
    Public Sub AddedFluidPickedInSystemPropertiesGivesTheHandFlow()
        Dim Shown As Boolean
        BuildTwoPressureModel(20, 68, 50, 0.1)
        Dialogs.Answer(Of FluidEditListForm)(Sub(f)
                                                 f.BTN_AddFluid.PerformClick()
                                                 f.BTN_Close.PerformClick()
                                             End Sub)
        Dialogs.Answer(Of CurveFitConfigurationForm)(
            Sub(f)
                f.TXT_Name.Text = "Gas 44"
                f.TXT_MinTemp.Text = "0"
                f.TXT_MaxTemp.Text = "600"
                ' The viscosity column's units (row 2) picked from its list.
                f.GRD_Data.StartEditing(2, 3)
                Dim Units As ComboBox = CType(f.GRD_Data.Editor, ComboBox)
                Units.SelectedIndex = Units.FindStringExact("centipoise")
                Units.DroppedDown = False
                For Each Row As String() In {New String() {"3", "0"}, New String() {"4", "300"}, New String() {"5", "600"}}
                    For Each Cell As String() In {New String() {"1", Row(1)}, New String() {"3", "0.0147"}, New String() {"4", "0.2"}}
                        f.GRD_Data.StartEditing(CInt(Row(0)), CInt(Cell(0)))
                        f.GRD_Data.EditText = Cell(1)
                        f.GRD_Data.FinishEditing(True)
                    Next
                Next
                f.BTN_PerformCurveFit.PerformClick()
                f.TAB_Data.SelectedTab = f.TAB_EnthalpyData
                Shown = f.GRD_FluidConstants.Visible And f.TXT_RefTemp.Visible And f.TXT_RefEnthalpy.Visible
                f.GRD_FluidConstants.StartEditing(1, 1)
                f.GRD_FluidConstants.EditText = "44"
                f.GRD_FluidConstants.FinishEditing(True)
                f.TXT_RefTemp.Text = "77"
                f.TXT_RefEnthalpy.Text = "0"
                f.BTN_OK.PerformClick()
                If f.Visible Then f.BTN_Cancel.PerformClick()
            End Sub)
        FORMMDI.MNU_DatabaseFluid()
        Assert.True(Shown)
        Assert.Empty(Dialogs.Messages)
        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(
            Sub(frm)
                frm.OPT_Database_RENVEVIAStandard.Checked = True
                For Each Item As ListViewItem In frm.LVW_AvailableFluids.Items
                    Item.Selected = (Item.Text = "Gas 44")
                Next
                frm.BTN_Add.PerformClick()
                frm.BTN_OK.PerformClick()
            End Sub)
        Dialogs.AnswerMessage(DialogResult.Yes)
        Dialogs.AnswerMessage(DialogResult.Yes)
        FORMMDI.MNU_AnalysisFluid()
        Assert.Equal("Gas 44", SystemData.ProjectFluid(1).FluidName)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.22769 * 0.999, 0.22769 * 1.001)
    End Sub

    ' Database, Fluid, Add New Fluid: the gas of FluidTests.DensityTableStateModelIsSolvedWithItsTable
    ' (density 0.0850 lbm/ft3 at 14.7 psia and 0.1200 at 20 psia at 68 deg. F, slopes -0.000161 and
    ' -0.000227 per deg. F, molecular weight 28.9647) typed as a user would: the density table
    ' columns at 0, 68 and 150 deg. F with their pressures on the Enthalpy Data tab, viscosity
    ' 0.018133 centipoise (1.2185E-5 lbm/ft-s), cp 0.24 Btu/lbm-R. Picked in System Properties with
    ' the Table state model: hand 0.19192 lbm/s (as an ideal gas 0.17729).
    <Fact>
    Public Sub AddedFluidsDensityTableIsSolvedWithTheTableStateModel()
        Dim Shown As Boolean
        BuildTwoPressureModel(20, 68, 50, 0.1)
        Dialogs.Answer(Of FluidEditListForm)(Sub(f)
                                                 f.BTN_AddFluid.PerformClick()
                                                 f.BTN_Close.PerformClick()
                                             End Sub)
        Dialogs.Answer(Of CurveFitConfigurationForm)(
            Sub(f)
                f.TXT_Name.Text = "Table Gas"
                f.TXT_MinTemp.Text = "0"
                f.TXT_MaxTemp.Text = "150"
                f.GRD_Data.StartEditing(2, 3)
                Dim Units As ComboBox = CType(f.GRD_Data.Editor, ComboBox)
                Units.SelectedIndex = Units.FindStringExact("centipoise")
                Units.DroppedDown = False
                ' Columns 18 and 19 are the first two density table columns (Rho @ P1, P2).
                For Each Row As String() In {New String() {"3", "0", "0.095948", "0.135436"}, New String() {"4", "68", "0.085", "0.12"}, New String() {"5", "150", "0.071798", "0.101386"}}
                    For Each Cell As String() In {New String() {"1", Row(1)}, New String() {"3", "0.018133"}, New String() {"4", "0.24"}, New String() {"18", Row(2)}, New String() {"19", Row(3)}}
                        f.GRD_Data.StartEditing(CInt(Row(0)), CInt(Cell(0)))
                        f.GRD_Data.EditText = Cell(1)
                        f.GRD_Data.FinishEditing(True)
                    Next
                Next
                f.BTN_PerformCurveFit.PerformClick()
                f.TAB_Data.SelectedTab = f.TAB_EnthalpyData
                Shown = f.GRD_PressDensity.Visible And f.CMB_PressDensityUnits.Visible
                For Each Cell As Object() In {New Object() {f.GRD_PressDensity, 1, "14.7"}, New Object() {f.GRD_PressDensity, 2, "20"}, New Object() {f.GRD_FluidConstants, 1, "28.9647"}}
                    Cell(0).StartEditing(CInt(Cell(1)), 1)
                    Cell(0).EditText = Cell(2)
                    Cell(0).FinishEditing(True)
                Next
                f.TXT_RefTemp.Text = "77"
                f.TXT_RefEnthalpy.Text = "0"
                f.BTN_OK.PerformClick()
                If f.Visible Then f.BTN_Cancel.PerformClick()
            End Sub)
        FORMMDI.MNU_DatabaseFluid()
        Assert.True(Shown)
        Assert.Empty(Dialogs.Messages)
        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(
            Sub(frm)
                frm.OPT_Database_RENVEVIAStandard.Checked = True
                For Each Item As ListViewItem In frm.LVW_AvailableFluids.Items
                    Item.Selected = (Item.Text = "Table Gas")
                Next
                frm.BTN_Add.PerformClick()
                frm.CMB_EquationOfState.SelectedIndex = frm.CMB_EquationOfState.AFTListGetIndex(StateModelEnum.StateModelTable)
                frm.BTN_OK.PerformClick()
            End Sub)
        Dialogs.AnswerMessage(DialogResult.Yes)
        Dialogs.AnswerMessage(DialogResult.Yes)
        FORMMDI.MNU_AnalysisFluid()
        Assert.Equal(StateModelEnum.StateModelTable, SystemData.StateModel)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.19192 * 0.999, 0.19192 * 1.001)
    End Sub

    <Fact>
    Public Sub EpanetImportPlacesTheNetwork()
        Dim Inp As String = TempFile("Small.inp")
        IO.File.WriteAllLines(Inp, {
            "[TITLE]", "Reservoir feeding one junction", "",
            "[JUNCTIONS]", ";ID  Elev  Demand  Pattern", " 2  10  5  ;", "",
            "[RESERVOIRS]", ";ID  Head  Pattern", " 1  100  ;", "",
            "[PIPES]", ";ID  Node1  Node2  Length  Diameter  Roughness  MinorLoss  Status",
            " 1  1  2  1000  12  100  0  Open  ;", "",
            "[OPTIONS]", " Units  GPM", " Headloss  H-W", "",
            "[COORDINATES]", ";Node  X  Y", " 1  0  0", " 2  100  0", "",
            "[END]"})
        Dim frm As New TransferEPA_Form
        frm.Initialize("Import")
        frm.Show()
        ' What the browse button leaves once the file dialog is answered.
        frm.TXT_Path.Text = Inp
        frm.Btn_Import.Enabled = True
        frm.Btn_Import.PerformClick()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(2, MaxJctIndex)
        Assert.Equal(1, MaxPipeIndex)
        Assert.Equal(JctIndexFromTag(1), PipeObj(1).UpstreamJctIndex)
        Assert.Equal(JctIndexFromTag(2), PipeObj(1).DownstreamJctIndex)
    End Sub

    ' EPANET file whose check-valve pipe 1 is followed by pipe 2 with no status field, only the
    ' comment marker: pipe 2 is open, so it still joins junctions 2 and 3 (a check-valve pipe gets
    ' a valve in its path).
    <Fact>
    Public Sub EpanetImportTakesAPipeWithoutStatusAsOpen()
        Dim Inp As String = TempFile("CheckValve.inp")
        IO.File.WriteAllLines(Inp, {
            "[JUNCTIONS]", " 2  10  0  ;", " 3  10  5  ;", "",
            "[RESERVOIRS]", " 1  100  ;", "",
            "[PIPES]", " 1  1  2  1000  12  100  0  CV  ;", " 2  2  3  1000  12  100  0  ;", "",
            "[OPTIONS]", " Units  GPM", " Headloss  H-W", "",
            "[COORDINATES]", " 1  0  0", " 2  100  0", " 3  200  0", "",
            "[END]"})
        Dim frm As New TransferEPA_Form
        frm.Initialize("Import")
        frm.Show()
        frm.TXT_Path.Text = Inp
        frm.Btn_Import.Enabled = True
        frm.Btn_Import.PerformClick()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(JctIndexFromTag(2), PipeObj(PipeIndexFromTag(2)).UpstreamJctIndex)
        Assert.Equal(JctIndexFromTag(3), PipeObj(PipeIndexFromTag(2)).DownstreamJctIndex)
    End Sub

    ' A check valve between pipes of absolute roughness 0.12 inches exported to EPANET: the check
    ' valve's pipe (status CV) is written with the roughness in millifeet, 10, as the other pipes are.
    <Fact>
    Public Sub EpanetExportWritesACheckValvesRoughnessInMillifeet()
        BuildTwoPressureModel()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.CHECK_VALVE, 3, 250, 300))
        Assert.Equal("", Api.AFTAPIAddPipe(2, 1, 3))
        Assert.Equal("", Api.AFTAPIAddPipe(3, 3, 2))
        AutoConnectAll(False)
        JctObj(JctIndexFromTag(3)).ElevationUnits = "feet"
        For P As Integer = 1 To MaxPipeIndex
            With PipeObj(P)
                If P > 1 Then .LengthUnits = "feet" : .AddLengthSegment(100) : .IDUnits = "feet" : .ID = 0.05
                .RoughnessType = frictionModels.frictionAbsolute : .RoughnessUnits = "inches" : .Roughness = 0.12
            End With
        Next
        Dim Inp As String = TempFile("Export.inp")
        Dim frm As New TransferEPA_Form
        frm.Initialize("Export")
        frm.Show()
        frm.TXT_Path.Text = Inp
        frm.BTN_Export.Enabled = True
        frm.BTN_Export.PerformClick()
        Assert.Equal({"The export was successful."}, Dialogs.Messages)
        Dim CheckValve As String() = IO.File.ReadAllLines(Inp).Single(Function(L) L.EndsWith(vbTab & "CV")).Split(ControlChars.Tab)
        Assert.Equal("10", CheckValve(5))
    End Sub

    ' A branch J3 with a boundary flow of 2.5 gal/min exported to EPANET (in GPM): its junction
    ' line's demand is 2.5 in size, not a whole number.
    <Fact>
    Public Sub EpanetExportKeepsAFractionalDemand()
        BuildTwoPressureModel()
        Dim J As Integer = JunctionFormsTests.AddJunctionBetween(JunctionTypeEnum.BRANCH)
        With JctObj(J)
            .ElevationUnits = "feet"
            .JBranch.BoundaryFlowType = 0 : .JBranch.BoundaryFlow = 2.5 : .JBranch.BoundaryFlowUnits = "gal/min"
        End With
        For P As Integer = 1 To MaxPipeIndex
            With PipeObj(P)
                If P > 1 Then .LengthUnits = "feet" : .AddLengthSegment(100) : .IDUnits = "feet" : .ID = 0.05
                .RoughnessType = frictionModels.frictionAbsolute : .RoughnessUnits = "inches" : .Roughness = 0.0018
            End With
        Next
        Dim Inp As String = TempFile("Demand.inp")
        Dim frm As New TransferEPA_Form
        frm.Initialize("Export")
        frm.Show()
        frm.TXT_Path.Text = Inp
        frm.BTN_Export.Enabled = True
        frm.BTN_Export.PerformClick()
        Assert.Equal({"The export was successful."}, Dialogs.Messages)
        Dim Junction As String() = IO.File.ReadAllLines(Inp).First(Function(L) L.StartsWith("3" & vbTab)).Split(ControlChars.Tab)
        Assert.Equal(2.5, Math.Abs(CDbl(Junction(2))))
    End Sub

    ' An EPANET file in GPM with the D-W head loss model gives roughness in millifeet: 0.15 is
    ' imported as 0.00015 feet.
    <Fact>
    Public Sub EpanetImportReadsDarcyWeisbachRoughnessInMillifeet()
        Dim Inp As String = TempFile("DW.inp")
        IO.File.WriteAllLines(Inp, {
            "[JUNCTIONS]", " 2  10  5  ;", "", "[RESERVOIRS]", " 1  100  ;", "",
            "[PIPES]", " 1  1  2  1000  12  0.15  0  Open  ;", "",
            "[OPTIONS]", " Units  GPM", " Headloss  D-W", "",
            "[COORDINATES]", " 1  0  0", " 2  100  0", "", "[END]"})
        Dim frm As New TransferEPA_Form
        frm.Initialize("Import")
        frm.Show()
        frm.TXT_Path.Text = Inp
        frm.Btn_Import.Enabled = True
        frm.Btn_Import.PerformClick()
        Assert.Equal("feet", PipeObj(1).RoughnessUnits)
        Assert.InRange(PipeObj(1).Roughness, 0.000149, 0.000151)
    End Sub

    ' Database, Pipe Material, Import File: a comma file whose first row has a zero diameter (Yes to
    ' go on reading) and whose second row is "Import Steel,2 inch,STD,2.067"; the material is stored
    ' with that size and type and with its friction data set, "Standard".
    <Fact>
    Public Sub MaterialImportKeepsRowsAfterARejectedFirstRow()
        Dim DataFile As String = TempFile("Materials.csv")
        IO.File.WriteAllLines(DataFile, {"Import Steel,1 inch,STD,0", "Import Steel,2 inch,STD,2.067"})
        Dialogs.Answer(Of MaterialEditForm)(
            Sub(frm)
                Dialogs.Answer(Of ImportMaterialForm)(
                    Sub(ImportFrm)
                        ImportFrm.TXT_Roughness.Text = "0.0018"
                        Dialogs.AnswerFile(DataFile)
                        Dialogs.AnswerMessage(DialogResult.Yes)
                        ImportFrm.BTN_Import.PerformClick()
                    End Sub)
                frm.BTN_ImportFile.PerformClick()
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_DatabaseMaterial()
        Dim Material As CPipeMaterial = PipeMaterialList(GetMatNameIndex("Import Steel"))
        Assert.Equal(2.067!, Material.PipeSize(1).PipeType(1).ID)
        Assert.Equal("Standard", Material.FrictionDescription(1))
    End Sub

    ' Database, Energy Cost: a saved item deleted, then Close asks to save and Yes writes the file
    ' without it.
    <Fact>
    Public Sub DeletedEnergyCostIsSavedOnClose()
        Dim Db As String = TempFile("Energy.ecd")
        Dialogs.Answer(Of EnergyCostForm)(
            Sub(frm)
                frm.BTN_New.PerformClick()
                frm.TXT_Description.Text = "Test energy"
                PipeFormsTests.ShowTabOf(frm.BTN_NewCostItem, frm.TAB_Specs)
                frm.BTN_NewCostItem.PerformClick()
                frm.GRD_EnergyCosts.set_TextMatrix(1, 0, "Power")
                frm.GRD_EnergyCosts.set_TextMatrix(1, 1, "0.1")
                Dialogs.AnswerFile(Db)
                Dialogs.AnswerMessage(DialogResult.No)
                frm.BTN_Save.PerformClick()
                Assert.Contains("Power", IO.File.ReadAllText(Db))
                frm.GRD_EnergyCosts.Row = 1
                Dialogs.AnswerMessage(DialogResult.Yes)
                frm.BTN_DeleteCost.PerformClick()
                Dialogs.AnswerMessage(DialogResult.Yes)
                Dialogs.AnswerMessage(DialogResult.No)
                frm.BTN_Close.PerformClick()
            End Sub)
        FORMMDI.MNU_DatabaseEnergyCreate()
        Assert.DoesNotContain("Power", IO.File.ReadAllText(Db))
    End Sub

    ' The INI's database connections holding the local user database in the old settings line,
    ' without commas: a status digit for each of the first 15 sections (fluids and components
    ' connected) and then the description. At the next start that database has its fluids and
    ' components connected, its pipe materials not, and keeps its description.
    <Fact>
    Public Sub OldFormDatabaseLineConnectsItsSectionsAtStart()
        Dim Ini As String = IO.File.ReadAllText(INI_FileName)
        Dim Desc As String = COMPDATA.DatabaseObj(2).Description
        Try
            CloseMainWindow()
            IO.File.WriteAllText(INI_FileName, Ini & vbCrLf & "[DATABASE CONNECTIONS]" & vbCrLf & "Number of Databases= 1" & vbCrLf & "Database1= 110000000000000" & Desc & vbCrLf)
            OpenMainWindow()
        Finally
            IO.File.WriteAllText(INI_FileName, Ini)
        End Try
        With COMPDATA.DatabaseObj(2)
            Assert.Equal(Desc, .Description)
            Assert.Equal({True, True, False}, {.IsDBFieldConnected(1), .IsDBFieldConnected(2), .IsDBFieldConnected(3)})
        End With
    End Sub

End Class
