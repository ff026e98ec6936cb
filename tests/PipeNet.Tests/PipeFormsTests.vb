' The pipe and junction property windows, opened from the workspace as a double click opens them.
Public Class PipeFormsTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    ' Shows the tab page of the window's tab control that holds Ctrl, so that its button can be
    ' pressed.
    Friend Shared Sub ShowTabOf(ByVal Ctrl As Control, ByVal Tabs As Control)
        Do While Ctrl.Parent IsNot Tabs
            Ctrl = Ctrl.Parent
        Loop
        CallByName(Tabs, "SelectedTab", CallType.Let, Ctrl)
    End Sub

    ' Edit, Global Pipe Edit with automated sizing: the edit pipe's window made a link basis pipe,
    ' the grid's Pipe Link row reads "Link Basis Pipe".
    <Fact>
    Public Sub GlobalPipeEditShowsALinkBasisPipe()
        BuildTwoPressureModel()
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        Dim Link As String = ""
        Dialogs.Answer(Of GlobalPipeForm)(
            Sub(f)
                f.BTN_OpenSpecWindow.PerformClick()
                With f.GRD_SpecificPipeChanges
                    For Row As Integer = 0 To .Rows - 1
                        If .TextMatrix(Row, 3) = "Pipe Link" Then Link = .TextMatrix(Row, 4)
                    Next
                End With
                f.BTN_Cancel.PerformClick()
            End Sub)
        Dialogs.Answer(Of PipeForm)(
            Sub(frm)
                frm.OPT_Optimize_Optimize.Checked = True
                frm.OPT_Linking_LinkBasis.Checked = True
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_EditGlobalPipes()
        Assert.Equal("Link Basis Pipe", Link)
    End Sub

    ' Edit, Global Pipe Edit: the edit pipe's window given each heat transfer model in turn (the
    ' isothermal and convective ones 100 deg. F around, the constant heat flux -200 Btu/hr-ft2, the
    ' constant heat rate -200 Btu/hr), the grid's Heat Transfer Model row names that model, with
    ' the model's own row after it; the last, applied to pipe 1, is stored as its model (4).
    <Fact>
    Public Sub GlobalPipeEditNamesEachHeatTransferModel()
        BuildTwoPressureModel()
        Dim Shown As New List(Of String)
        Dialogs.Answer(Of GlobalPipeForm)(
            Sub(f)
                For Each Model As String() In {New String() {"0", "", ""}, New String() {"1", "100", "deg. F"}, New String() {"2", "100", "deg. F"}, New String() {"3", "-200", "Btu/hr-ft2"}, New String() {"4", "-200", "Btu/hr"}}
                    Dialogs.Answer(Of PipeForm)(
                        Sub(frm)
                            frm.CMB_HeatTransferModel.SelectedIndex = frm.CMB_HeatTransferModel.AFTListGetIndex(CInt(Model(0)))
                            frm.TXT_TAmb.Text = Model(1)
                            Change_ComboBox_ListIndex(frm.CMB_TAmbUnits, Model(2), False, False, False)
                            frm.BTN_OK.PerformClick()
                        End Sub)
                    f.BTN_OpenSpecWindow.PerformClick()
                    With f.GRD_SpecificPipeChanges
                        For Row As Integer = 0 To .Rows - 2
                            If .TextMatrix(Row, 3) = "Heat Transfer Model" Then Shown.Add(.TextMatrix(Row, 4) & ": " & .TextMatrix(Row + 1, 3) & " " & .TextMatrix(Row + 1, 4))
                        Next
                    End With
                Next
                f.LST_Pipes.SetItemChecked(0, True)
                f.BTN_SelectData_All.PerformClick()
                f.BTN_ApplyChanges.PerformClick()
                f.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_EditGlobalPipes()
        Assert.Equal({"Changes completed."}, Dialogs.Messages)
        Assert.Equal({"Adiabatic: Insulation Type None", "Isothermal: Ambient Temperature 100 deg. F", "Convective Heat Transfer: Ambient Temperature 100 deg. F", "Constant Heat Flux: Heat Flux -200 Btu/hr-ft2", "Constant Heat Rate: Heat Rate -200 Btu/hr"}, Shown)
        Assert.Equal(4, PipeObj(1).HeatTransferModel)
        Assert.Equal(-200.0!, PipeObj(1).U)
    End Sub

    <Fact>
    Public Sub PipeWindowOkStoresLengthDiameterAndLosses()
        BuildTwoPressureModel()
        Dim TotalK As String = ""
        Dialogs.Answer(Of PipeForm)(
            Sub(frm)
                frm.TXT_Length.Text = "1500"
                frm.TXT_InnerDiameter.Text = "0.07"
                ShowTabOf(frm.BTN_Losses, frm.TAB_Specs)
                frm.BTN_Losses.PerformClick()
                TotalK = frm.TXT_TotalLosses.Text
                frm.BTN_OK.PerformClick()
            End Sub)
        ' Fittings & Losses: an additional K of 2.5.
        Dialogs.Answer(Of AddLossPipeForm)(
            Sub(frm)
                frm.TXT_AdditionalLoss.Text = "2.5"
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("2.50", TotalK)
        Assert.Equal(1500.0!, PipeObj(1).LengthTotal)
        Assert.Equal(0.07!, PipeObj(1).ID)
        Assert.Contains("2.5", PipeObj(1).PipeLossString)
    End Sub

    ' A note typed in the pipe window with a trailing space, OK, then File, Save As, New and Open:
    ' the pipe comes back with its note, trimmed, and its length (the note's length was written
    ' untrimmed, so the read took the comma after the note too and every later field shifted).
    <Fact>
    Public Sub PipeNoteWithATrailingSpaceSurvivesSaveAndOpen()
        BuildTwoPressureModel()
        Dialogs.Answer(Of PipeForm)(
            Sub(frm)
                frm.TXT_Notes.Text = "Check weld "
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Dim ModelFile As String = TempFile("Noted.aro")
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileSaveAs()
        FORMMDI.MNU_FileNew()
        Dialogs.AnswerFile(ModelFile)
        FORMMDI.MNU_FileOpenProject()
        Assert.Equal("Check weld", PipeObj(1).Notes)
        Assert.Equal(1000.0!, PipeObj(1).LengthTotal)
        Assert.Equal(0.05!, PipeObj(1).ID)
    End Sub

    ' A new pipe (units "None") opened from the workspace shows the preferred length unit, feet, so
    ' 640 typed is stored as 640 ft.
    <Fact>
    Public Sub NewPipeLengthIsInThePreferredUnit()
        BuildTwoPressureModel()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.BRANCH, 3, 250, 300))
        Assert.Equal("", Api.AFTAPIAddPipe(2, 1, 3))
        AutoConnectAll(False)
        Dialogs.Answer(Of PipeForm)(
            Sub(frm)
                frm.TXT_Length.Text = "640"
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMWorkspace.WorkspacePipeIndex = PipeIndexFromTag(2)
        OpenSpecWindow()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("feet", PipeObj(PipeIndexFromTag(2)).LengthUnits)
        Assert.Equal(640.0!, PipeObj(PipeIndexFromTag(2)).LengthTotal)
    End Sub

    ' Junction 3 of type JctType between the two pressure junctions (a tee gets a third pipe to a
    ' third pressure junction), opened from the workspace: its window T gets an elevation of 12.5,
    ' then OK or Cancel.
    Private Shared Sub EditJunctionElevation(Of T As Form)(ByVal JctType As JunctionTypeEnum, ByVal Ok As Boolean)
        If MaxJctIndex > 0 Then
            ModelSavedFlag = True
            FORMMDI.MNU_FileNew()
        End If
        BuildTwoPressureModel()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JctType, 3, 250, 300))
        Assert.Equal("", Api.AFTAPIAddPipe(2, 1, 3))
        Assert.Equal("", Api.AFTAPIAddPipe(3, 3, 2))
        If JctType = JunctionTypeEnum.TEE_AND_WYE Then
            Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 4, 250, 500))
            Assert.Equal("", Api.AFTAPIAddPipe(4, 3, 4))
        End If
        AutoConnectAll(False)
        Dim J As Integer = JctIndexFromTag(3)
        Dialogs.Answer(Of T)(
            Sub(frm)
                CallByName(frm, "TXT_Elevation", CallType.Get).Text = "12.5"
                CallByName(frm, If(Ok, "BTN_OK", "BTN_Cancel"), CallType.Get).PerformClick()
            End Sub)
        FORMWorkspace.WorkspaceJctIndex = J
        OpenSpecWindow()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(If(Ok, 12.5!, 0!), JctObj(J).Elevation)
    End Sub

    <Fact>
    Public Sub JunctionWindowsOkStoreTheirData()
        EditJunctionElevation(Of TankForm)(JunctionTypeEnum.TANK, True)
        EditJunctionElevation(Of TankForm)(JunctionTypeEnum.TANK, False)
        EditJunctionElevation(Of TeeWyeForm)(JunctionTypeEnum.TEE_AND_WYE, True)
    End Sub

    ' A tank (J3) and a valve (J4) in line between the two pressure junctions, each opened from the
    ' workspace, filled and OK'd: the tank keeps its surface pressure and temperature, the valve its
    ' K and the 3-point transient table it held (the window's copy of the junction and the copy
    ' back on OK go through the type's CopyJctTypeFrom).
    <Fact>
    Public Sub TankAndValveWindowsStoreTheirData()
        BuildTwoPressureModel()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.TANK, 3, 250, 300))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.VALVE, 4, 550, 300))
        Assert.Equal("", Api.AFTAPIAddPipe(2, 1, 3))
        Assert.Equal("", Api.AFTAPIAddPipe(3, 3, 4))
        Assert.Equal("", Api.AFTAPIAddPipe(4, 4, 2))
        AutoConnectAll(False)
        Dim T As Integer = JctIndexFromTag(3)
        Dim V As Integer = JctIndexFromTag(4)
        Dialogs.Answer(Of TankForm)(
            Sub(frm)
                Change_ComboBox_ListIndex(frm.CMB_TankPressureUnits, "psia", False, False, False)
                frm.TXT_TankPressure.Text = "16.25"
                Change_ComboBox_ListIndex(frm.CMB_TankTemperatureUnits, "deg. F", False, False, False)
                frm.TXT_TankTemperature.Text = "80"
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMWorkspace.WorkspaceJctIndex = T
        OpenSpecWindow()
        For Each Point As Single() In {New Single() {0, 3.75}, New Single() {1, 5}, New Single() {2, 10}}
            JctObj(V).JValve.AddTransientData(0, Point(0), Point(1))
        Next
        Dialogs.Answer(Of ValveForm)(
            Sub(frm)
                frm.OPT_Loss_KConstant.Checked = True
                frm.TXT_Loss.Text = "3.75"
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMWorkspace.WorkspaceJctIndex = V
        OpenSpecWindow()
        Assert.Empty(Dialogs.Messages)
        With JctObj(T).JTank
            Assert.Equal(16.25!, .SurfacePressure)
            Assert.Equal("psia", .SurfacePressureUnits)
            Assert.Equal(80.0!, .Temperature)
            Assert.Equal("deg. F", .TemperatureUnits)
        End With
        With JctObj(V).JValve
            Assert.Equal(1, .LossType)
            Assert.Equal(3.75!, .LossValueUser)
            Assert.Equal(3, .TransientData(0).NumDataPoints)
            Assert.Equal(10.0!, .TransientData(0).YValue(3, 1))
        End With
    End Sub

    ' The shipped internal database's pipe materials: Steel - ANSI, 2 inch, Schedule 40 picked in
    ' the pipe window gives the pipe its inside diameter, 2.375 - 2 x 0.154 = 2.067 in. (ASME
    ' B36.10M), and the commercial steel roughness 0.0018 in., shown in the window's roughness box.
    <Fact>
    Public Sub PipeWindowMaterialSizeAndTypeSetDiameterAndRoughness()
        BuildTwoPressureModel()
        Dim Picked As Boolean = True
        Dim Shown As String = Nothing
        Dialogs.Answer(Of PipeForm)(
            Sub(frm)
                Picked = Picked And Change_ComboBox_ListIndex(frm.CMB_Material, "Steel - ANSI", False, False, False)
                Picked = Picked And Change_ComboBox_ListIndex(frm.CMB_Size, "2 inch", False, False, False)
                Picked = Picked And Change_ComboBox_ListIndex(frm.CMB_Type, "Schedule 40", False, False, False)
                Shown = frm.TXT_Friction.Text & " " & frm.CMB_FrictionUnits.Text
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Assert.True(Picked)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("0.0018 inches", Shown)
        With PipeObj(1)
            Assert.Equal(2.067!, .ID)
            Assert.Equal("inches", .IDUnits)
            Assert.Equal(0.0018!, .Roughness)
            Assert.Equal("inches", .RoughnessUnits)
        End With
    End Sub

    ' The pipe window's Fittings & Losses: each pick (a grid's name, an item, its quantity) is typed
    ' in the item's first row of its grid through the grid's AfterEdit handler, as the window's own
    ' summary delete calls it after setting the cell (the grid stand-in's editor does not open on an
    ' outline item row), a pick of a box's name and a text is typed in the box, and both windows are
    ' OK'd. Gives the pipe window's total K after the fittings window.
    Friend Shared Function PickFittings(ByVal ParamArray Picks As String()()) As String
        Dim TotalK As String = ""
        Dialogs.Answer(Of PipeForm)(
            Sub(frm)
                ShowTabOf(frm.BTN_Losses, frm.TAB_Specs)
                frm.BTN_Losses.PerformClick()
                TotalK = frm.TXT_TotalLosses.Text
                frm.BTN_OK.PerformClick()
            End Sub)
        Dialogs.Answer(Of AddLossPipeForm)(
            Sub(frm)
                For Each Pick As String() In Picks
                    If Pick.Length = 2 Then CType(CallByName(frm, Pick(0), CallType.Get), TextBox).Text = Pick(1) : Continue For
                    Dim Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = CType(CallByName(frm, Pick(0), CallType.Get), C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
                    ShowTabOf(Grid, frm.TAB_Losses)
                    For Row As Integer = 1 To Grid.Rows - 1
                        If Grid.TextMatrix(Row, 0) = Pick(1) Then
                            Grid.TextMatrix(Row, 1) = Pick(2)
                            GetType(AddLossPipeForm).GetMethod(Pick(0) & "_AfterEdit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {Grid, New C1.Win.C1FlexGrid.RowColEventArgs(Row, 1)})
                            Exit For
                        End If
                    Next
                Next
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Return TotalK
    End Function

    ' The shipped fittings: a flush sharp-edged entrance (K 0.5) and a pipe exit (K 1.0, Crane
    ' TP-410 A-29) given a quantity of 1 in the fittings window total K 0.5 + 1.0 = 1.50.
    <Fact>
    Public Sub TwoFittingsPickedGiveTheSumOfTheirK()
        BuildTwoPressureModel()
        Dim TotalK As String = PickFittings({"GRD_AddLoss_EntranceExits", "Flush sharp-edged (C)", "1"},
                                            {"GRD_AddLoss_EntranceExits", "Projecting sharp-edged or rounded (C)", "1"})
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("1.50", TotalK)
    End Sub

    ' Equivalent lengths from the English table: one swing check valve in a 1.5 in. schedule 40
    ' pipe (ID 1.61 in., Hazen-Williams C 120) is 9 ft, as the metric table's 2.7 m.
    <Fact>
    Public Sub SwingCheckValveEquivalentLengthInA1HalfInchPipe()
        BuildTwoPressureModel()
        SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_English
        With PipeObj(1)
            .IDUnits = "inches"
            .ID = 1.61
            .PipeEquivLengthTableQuantities(7) = 1
            Assert.Equal(9.0!, .Update_Pipe_EquivLength_Total())
        End With
    End Sub

    ' A pipe exit (K 1.0) and two couplings picked: the couplings, flange-category items, add no K
    ' (total 1.00, in the window and for the solver) and are kept with the pipe's fittings on OK
    ' (the category was left out of the loss data string).
    <Fact>
    Public Sub FlangeItemsAreKeptWithThePipeAndAddNoK()
        BuildTwoPressureModel()
        Dim TotalK As String = PickFittings({"GRD_AddLoss_EntranceExits", "Projecting sharp-edged or rounded (C)", "1"},
                                            {"GRD_AddLoss_Flanges", "Coupling (O)", "2"})
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("1.00", TotalK)
        Assert.Equal("500004:1 700001:2", PipeObj(1).PipeLossString)
        Assert.Equal(1.0!, PipeObj(1).AddLossObj.CalcTotalK(False, 1))
    End Sub

    ' The fittings window's Area Changes, abrupt: Contraction to Pipe Area at area ratio 2 and
    ' Expansion to Larger Area at 4, each added. K on the pipe's velocity (Idelchik): contraction
    ' 0.5 (1 - 1/2)^0.75 = 0.29730, expansion (1 - 1/4)^2 = 0.5625; total 0.85980.
    <Fact>
    Public Sub AreaChangeKIsOnThePipesVelocity()
        BuildTwoPressureModel()
        Dim Shown As New List(Of Single)
        Dialogs.Answer(Of PipeForm)(
            Sub(frm)
                ShowTabOf(frm.BTN_Losses, frm.TAB_Specs)
                frm.BTN_Losses.PerformClick()
                frm.BTN_OK.PerformClick()
            End Sub)
        Dialogs.Answer(Of AddLossPipeForm)(
            Sub(frm)
                ShowTabOf(frm.BTN_AddLoss, frm.TAB_Losses)
                For Each Pick As Object() In {New Object() {frm.OPT_AreaChangeType_Cont_to_PipeArea, "2.00"}, New Object() {frm.OPT_AreaChangeType_Exp_to_LargerArea, "4.00"}}
                    Pick(0).Checked = True
                    frm.CMB_AreaChangeAreaRatio.SelectedIndex = frm.CMB_AreaChangeAreaRatio.FindStringExact(Pick(1))
                    Shown.Add(CSng(frm.LBL_LossK_AreaChanges.Text))
                    frm.BTN_AddLoss.PerformClick()
                Next
                Shown.Add(CSng(frm.LBL_TotalK_AreaChanges.Text))
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(3, Shown.Count)
        For Each Pair As Single() In {New Single() {Shown(0), 0.2973}, New Single() {Shown(1), 0.5625}, New Single() {Shown(2), 0.8598}}
            Assert.InRange(Pair(0), Pair(1) - 0.0006!, Pair(1) + 0.0006!)
        Next
    End Sub

    ' Area ratio 0.50 picked for an abrupt Contraction to Smaller Area, then Expansion to Pipe Area
    ' chosen: the ratio stays 0.50 (it is in both lists) and K on the pipe's velocity is Borda-Carnot's
    ' (A_pipe/A_small - 1)^2 = (1/0.5 - 1)^2 = 1.0, not that of the list's last ratio 0.95 (0.0028).
    <Fact>
    Public Sub AreaRatioIsKeptWhenTheAreaChangeTypeIsSwitched()
        BuildTwoPressureModel()
        Dim Ratio As String = ""
        Dim K As Single = -1
        Dialogs.Answer(Of PipeForm)(
            Sub(frm)
                ShowTabOf(frm.BTN_Losses, frm.TAB_Specs)
                frm.BTN_Losses.PerformClick()
                frm.BTN_OK.PerformClick()
            End Sub)
        Dialogs.Answer(Of AddLossPipeForm)(
            Sub(frm)
                ShowTabOf(frm.BTN_AddLoss, frm.TAB_Losses)
                frm.OPT_AreaChangeType_Cont_to_SmallArea.Checked = True
                frm.CMB_AreaChangeAreaRatio.SelectedIndex = frm.CMB_AreaChangeAreaRatio.FindStringExact("0.50")
                frm.OPT_AreaChangeType_Exp_to_PipeArea.Checked = True
                Ratio = frm.CMB_AreaChangeAreaRatio.Text
                K = CSng(frm.LBL_LossK_AreaChanges.Text)
                frm.BTN_Cancel.PerformClick()
            End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("0.50", Ratio)
        Assert.InRange(K, 0.999!, 1.001!)
    End Sub

    ' A flow area pipe, 4 inches2 and 8 inches wetted perimeter typed and OK'd (the boxes not left),
    ' reopened and OK'd again: no message, the hydraulic diameter box shows 4A/P = 2 in. (0.16667 ft)
    ' each time. Analysis, Run, J1 16 psia -> J2 14.7 psia, 1000 ft, air at 68 deg. F, isothermal
    ' (hand, as SolverTests', with Dh = 0.16667 ft and A = 0.027778 ft2): mdot = 0.073512 lbm/s
    ' (Re 36200, f 0.02248).
    <Fact>
    Public Sub FlowAreaPipeKeepsItsHydraulicDiameterAndRuns()
        BuildTwoPressureModel(16)
        Dim Shown As New List(Of String)
        Dialogs.Answer(Of PipeForm)(
            Sub(frm)
                frm.CMB_Geometry.SelectedIndex = frm.CMB_Geometry.AFTListGetIndex(PipeGeomEnum.pipeGeomNonCylinder)
                Change_ComboBox_ListIndex(frm.CMB_NonCylinder1Units, "inches2", False, False, False)
                Change_ComboBox_ListIndex(frm.CMB_NonCylinder2Units, "inches", False, False, False)
                frm.TXT_NonCylinder1.Text = "4"
                frm.TXT_NonCylinder2.Text = "8"
                frm.BTN_OK.PerformClick()
                Shown.Add(frm.TXT_InnerDiameter.Text & " " & frm.CMB_InnerDiameterUnits.Text)
            End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Dialogs.Answer(Of PipeForm)(
            Sub(frm)
                Shown.Add(frm.TXT_InnerDiameter.Text & " " & frm.CMB_InnerDiameterUnits.Text)
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal({"0.16667 feet", "0.16667 feet"}, Shown)
        Assert.Equal(0.16667!, PipeObj(1).ID)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.073512 * 0.999, 0.073512 * 1.001)
    End Sub

    ' An annulus, outer pipe ID 4 in. and inner pipe OD 2 in., insulated inside with 0.1 in. (held
    ' at 68 deg. F): the flow path left is A = pi/4 (3.8^2 - 2^2) = 0.056941 ft2, Dh = 1.8 in. Run as
    ' above: mdot = 0.14003 lbm/s (Re 30270, f 0.02343; 0.17321 with no insulation).
    <Fact>
    Public Sub AnnulusInsulatedInsideRunsInItsNarrowedPath()
        BuildTwoPressureModel(16)
        Dialogs.Answer(Of PipeForm)(
            Sub(frm)
                frm.CMB_Geometry.SelectedIndex = frm.CMB_Geometry.AFTListGetIndex(PipeGeomEnum.pipeGeomAnnulus)
                Change_ComboBox_ListIndex(frm.CMB_NonCylinder1Units, "inches", False, False, False)
                Change_ComboBox_ListIndex(frm.CMB_NonCylinder2Units, "inches", False, False, False)
                frm.TXT_NonCylinder1.Text = "4"
                frm.TXT_NonCylinder2.Text = "2"
                frm.CMB_HeatTransferModel.SelectedIndex = frm.CMB_HeatTransferModel.AFTListGetIndex(1)
                frm.TXT_TAmb.Text = "68"
                Change_ComboBox_ListIndex(frm.CMB_TAmbUnits, "deg. F", False, False, False)
                frm.CMB_InsulationType.SelectedIndex = 2
                frm.TXT_InsulationThickness.Text = "0.1"
                Change_ComboBox_ListIndex(frm.CMB_InsulationThicknessUnits, "inches", False, False, False)
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Assert.Empty(Dialogs.Messages)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.14003 * 0.999, 0.14003 * 1.001)
    End Sub

    ' A relative roughness of 0.0004 typed in the pipe window with the diameter box left empty, the
    ' diameter, 0.075 ft, given afterwards in the window (the roughness kept). Analysis, Run, J1 28
    ' -> J2 21 psia, 110 ft, air at 55 deg. F, isothermal (hand, as SolverTests', with eps = 0.0004
    ' x 0.075 ft and mu 1.1951E-5 lbm/ft-s): mdot = 0.074177 lbm/s (Re 105370, f 0.01976; smooth
    ' 0.078541).
    <Fact>
    Public Sub RelativeRoughnessFollowsADiameterGivenLater()
        BuildTwoPressureModel(28, 55, 110)
        JctObj(JctIndexFromTag(2)).JPresKnown.Pressure = 21
        Dim Shown As String = ""
        Dialogs.Answer(Of PipeForm)(
            Sub(frm)
                frm.CMB_FrictionType.SelectedIndex = frm.CMB_FrictionType.AFTListGetIndex(1)
                frm.TXT_Friction.Text = "0.0004"
                frm.TXT_InnerDiameter.Text = ""
                frm.BTN_OK.PerformClick()
            End Sub)
        Dialogs.Answer(Of PipeForm)(
            Sub(frm)
                Shown = frm.CMB_FrictionType.Text & " " & frm.TXT_Friction.Text
                frm.TXT_InnerDiameter.Text = "0.075"
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Assert.False(PipeObj(1).IsPipeDefined(False))
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("Relative Roughness 0.0004", Shown)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.074177 * 0.999, 0.074177 * 1.001)
    End Sub

    ' System Properties lists the standard fluids of the shipped internal database, and the one
    ' picked and added becomes the project fluid with its database record (methane, molecular
    ' weight 16.043).
    <Fact>
    Public Sub SystemPropertiesListsAndStoresAStandardFluid()
        Dim Listed As String() = Nothing
        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(
            Sub(frm)
                frm.OPT_Database_RENVEVIAStandard.Checked = True
                Listed = frm.LVW_AvailableFluids.Items.Cast(Of ListViewItem).Select(Function(Item) Item.Text).ToArray()
                For Each Item As ListViewItem In frm.LVW_AvailableFluids.Items
                    Item.Selected = (Item.Text = "Methane")
                Next
                frm.BTN_Add.PerformClick()
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_AnalysisFluid()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal({"Air", "Methane", "Nitrogen"}, Listed)
        Assert.Equal(1, SystemData.NumberOfProjectFluids)
        Assert.Equal("Methane", SystemData.ProjectFluid(1).FluidName)
        Assert.Equal(16.043!, SystemData.ProjectFluid(1).MolecularWeight)
    End Sub

    ' A helical pipe on a 6 in. coil with a 2 in. tube: the tube diameter's units changed to feet
    ' show the same tube, 0.16667 ft, with no message (the 2 was read as 2 ft against the coil,
    ' refused and cleared).
    <Fact>
    Public Sub CoilTubeDiameterFollowsItsUnitsChange()
        BuildTwoPressureModel(20, 68, 100, 0.1)
        Dim Shown As String = Nothing
        Dialogs.Answer(Of PipeForm)(Sub(f)
                                        f.CMB_Geometry.SelectedIndex = f.CMB_Geometry.AFTListGetIndex(PipeGeomEnum.pipeGeomHelical)
                                        Change_ComboBox_ListIndex(f.CMB_NonCylinder1Units, "inches", False, False, False)
                                        f.TXT_NonCylinder1.Text = "6"
                                        Change_ComboBox_ListIndex(f.CMB_InnerDiameterUnits, "inches", False, False, False)
                                        f.TXT_InnerDiameter.Text = "2"
                                        Change_ComboBox_ListIndex(f.CMB_InnerDiameterUnits, "feet", False, False, False)
                                        Shown = f.TXT_InnerDiameter.Text
                                        f.BTN_Cancel.PerformClick()
                                    End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Assert.Empty(Dialogs.Messages)
        Assert.InRange(CSng(Shown), 0.16666!, 0.16668!)
    End Sub

    ' A pipe of the first material, size and type, whose type carries one insulation data set
    ' (Foam, of database "Test DB", 1 inch) and no custom insulation exists: insulation from the
    ' material database chosen in its window shows that set again when the window is reopened (the
    ' names went into a list as long as the custom insulations: index out of range).
    <Fact>
    Public Sub InsulationFromThePipeTypesDataSetShowsAgain()
        BuildTwoPressureModel()
        Dim Steel As CPipeMaterial = PipeMaterialList(1)
        Steel.PipeSize(1).PipeType(1).AddInsulationModels("0,M,S,T,1,inches,0,inches,10,None,0,1,Foam,1,Foam,Test DB,1,inches", 1)
        With PipeObj(1)
            .Material = Steel.Name
            .Size = Steel.PipeSize(1).Name
            .MaterialType = Steel.PipeSize(1).PipeType(1).Name
        End With
        Dim Shown As String = Nothing
        Dialogs.Answer(Of PipeForm)(Sub(frm)
                                        frm.CMB_InsulationType.SelectedIndex = 1
                                        frm.CMB_InsulationDataSource.SelectedIndex = frm.CMB_InsulationDataSource.FindStringExact("Material Database")
                                        frm.BTN_OK.PerformClick()
                                    End Sub)
        Dialogs.Answer(Of PipeForm)(Sub(frm)
                                        Shown = frm.CMB_InsulationDataSource.Text & ": " & frm.CMB_InsulationDataName.Text
                                        frm.BTN_Cancel.PerformClick()
                                    End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("Material Database: Foam (Test DB)", Shown)
    End Sub

    ' Pipe window, heat transfer: a pipe insulated with the second of two custom insulations, "Beta
    ' Wrap", taken into the heat transfer grid by the conduction model and back out by choosing the
    ' convective model again, shows "Beta Wrap" again (the name was looked up as a source index, so
    ' the first, "Alpha Wrap", showed).
    <Fact>
    Public Sub InsulationNameComesBackFromTheHeatTransferGrid()
        Dim Shown As String = Nothing
        InsulatePipeWithBetaWrap({"Alpha Wrap", "Beta Wrap"}, Sub(frm)
                                                                 frm.TXT_InsulationThickness.Text = "1"
                                                                 frm.CMB_HeatTransferModel.SelectedIndex = frm.CMB_HeatTransferModel.AFTListGetIndex(2)
                                                                 frm.CMB_HeatTransferModel.SelectedIndex = frm.CMB_HeatTransferModel.AFTListGetIndex(1)
                                                                 Shown = frm.CMB_InsulationDataSource.Text & ": " & frm.CMB_InsulationDataName.Text
                                                             End Sub)
        Assert.Equal("Insulation Database: Beta Wrap", Shown)
    End Sub

    ' Pipe window, heat transfer: custom insulation "Beta Wrap" chosen with the thickness box left
    ' empty, then the conduction model: the heat transfer grid takes it as its one insulation, row
    ' 3 with the name and a blank thickness (converting the empty box threw, the grid kept none).
    <Fact>
    Public Sub InsulationWithAnEmptyThicknessGoesIntoTheHeatTransferGrid()
        Dim Shown As String = Nothing
        InsulatePipeWithBetaWrap({"Beta Wrap"}, Sub(frm)
                                                    frm.CMB_HeatTransferModel.SelectedIndex = frm.CMB_HeatTransferModel.AFTListGetIndex(2)
                                                    Shown = frm.CMB_NumInsulations.AFTListSelectedValue & ": " & frm.GRD_HeatTransfer.TextMatrix(3, 3) & ", " & frm.GRD_HeatTransfer.TextMatrix(3, 4)
                                                End Sub)
        Assert.Equal("1: Beta Wrap, ", Shown)
    End Sub

    ' BuildTwoPressureModel with the custom insulations Names; the pipe window, its convective
    ' model insulated with "Beta Wrap" from the insulation database, then Act, then Cancel.
    Private Shared Sub InsulatePipeWithBetaWrap(ByVal Names As String(), ByVal Act As Action(Of PipeForm))
        BuildTwoPressureModel()
        For Each Name As String In Names
            Dim Wrap As New CInsulation
            Wrap.Name = Name
            AddCustomInsulation(Wrap)
        Next
        Dialogs.Answer(Of PipeForm)(Sub(frm)
                                        frm.CMB_HeatTransferModel.SelectedIndex = frm.CMB_HeatTransferModel.AFTListGetIndex(1)
                                        frm.CMB_InsulationType.SelectedIndex = 1
                                        frm.CMB_InsulationDataSource.SelectedIndex = frm.CMB_InsulationDataSource.FindStringExact("Insulation Database")
                                        frm.CMB_InsulationDataName.SelectedIndex = frm.CMB_InsulationDataName.FindStringExact("Beta Wrap")
                                        Act(frm)
                                        frm.BTN_Cancel.PerformClick()
                                    End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Assert.Empty(Dialogs.Messages)
    End Sub

End Class
