' The viewer's jobs, each reached from its main window behind the licence check. Pressures are
' checked in psia, the default output unit: 101.51 kPa is 14.723 psia.
Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new JobTests instance for every test and calls Dispose after it, so each test
    ''' runs between its own OpenMainWindow and CloseMainWindow calls.
    ''' </summary>
    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    ''' <summary>
    ''' Thousands separators are removed before parsing with the invariant culture, so a grid text
    ''' such as "1,234.5" reads as 1234.5. Any other character that is not part of a number throws
    ''' FormatException and fails the test.
    ''' </summary>
    Private Shared Function Number(ByVal Text As String) As Double
        Return Double.Parse(Text.Replace(",", ""), Globalization.CultureInfo.InvariantCulture)
    End Function

    ' Raises a control's protected event method, as a click on a list column or a grid cell does.
    Private Shared Sub Raise(ByVal Target As Control, ByVal OnMethod As String, ByVal Args As EventArgs)
        ' Finds a non-public instance method named OnMethod whose single parameter has exactly the
        ' runtime type of Args, such as OnColumnClick(ColumnClickEventArgs). Passing
        ' EventArgs.Empty therefore matches only an overload that takes plain EventArgs. If
        ' nothing matches, GetMethod returns Nothing and the Invoke call throws
        ' NullReferenceException.
        Target.GetType().GetMethod(OnMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance,
                                   Nothing, {Args.GetType()}, Nothing).Invoke(Target, {Args})
    End Sub

    ''' <summary>
    ''' Setup shared by several tests: water, saturated liquid and 100 deg. C at one point.
    ''' Calculate must return True, so a refused input fails here rather than at a later Result
    ''' read.
    ''' </summary>
    Private Shared Sub CalculateWaterAt100C()
        PickFluid("water")
        Assert.True(Calculate(inputmodeEnum.inputmodeSingle, propertyEnum.propertySaturatedLiquid, Nothing, {},
                              propertyEnum.propertyTemperature, "deg. C", {"100"}))
    End Sub

    <Fact>
    Public Sub PickPureFluidSortsSearchesAndPutsItInTheTree()
        ' Set inside the answer lambda and read after BTN_SelectFluid returns. The lambda runs
        ' through BeginInvoke while the modal form is open, so it has finished by the time the
        ' modal call comes back.
        Dim FirstAfterSort As String = ""
        ' Replies are matched strictly in queue order, head first. This OK answers the first
        ' message box, the licence notice that is checked below as Messages(0). Only after that
        ' does the CreateMixtureForm reply become the head. Queued the other way round, the notice
        ' would still get OK by default, and this message reply would be left in the queue.
        Dialogs.AnswerMessage(DialogResult.OK)
        Dialogs.Answer(Of CreateMixtureForm)(
            Sub(frm)
                FillFluidList(frm)
                ' Column 3 is clicked through its protected handler. The first row after the sort
                ' is recorded and later asserted to be methane.
                Raise(frm.LVW_AvailableFluids, "OnColumnClick", New ColumnClickEventArgs(3))
                FirstAfterSort = frm.LVW_AvailableFluids.Items(0).Text
                ' Both nested replies must be queued before BTN_Search is clicked, because
                ' PerformClick does not return while the modal windows the search opens are
                ' showing. Their queue order is the order they must appear: the name entry first,
                ' then the results list.
                Dialogs.Answer(Of NameForm)(Sub(n)
                                                n.TXT_Name.Text = "N2"
                                                n.BTN_OK.PerformClick()
                                            End Sub)
                Dialogs.Answer(Of SearchResultsForm)(Sub(s)
                                                         s.LST_Results.SelectedIndex = 0
                                                         s.BTN_Select.PerformClick()
                                                     End Sub)
                frm.BTN_Search.PerformClick()
                ' OK closes CreateMixtureForm, which ends the modal call started by
                ' BTN_SelectFluid and lets the asserts below run.
                frm.BTN_OK.PerformClick()
            End Sub)
        MainForm.BTN_SelectFluid.PerformClick()

        Assert.Contains("problem obtaining a license for the Chempak", Dialogs.Messages(0))
        Assert.Equal("methane", FirstAfterSort)
        Assert.Equal("nitrogen", MainForm.TVW_ProjectFluids.Nodes(0).Text)
        Assert.Equal(Fluid.FluidTypes.Pure, MainForm.FluidType)
    End Sub

    <Fact>
    Public Sub DefineMoleMixtureWithRemainder()
        Dialogs.AnswerMessage(DialogResult.OK)
        Dialogs.Answer(Of CreateMixtureForm)(
            Sub(frm)
                FillFluidList(frm)
                frm.OPT_MixtureBasis_Mole.Checked = True
                For Each Part As String() In {New String() {"water", "30"}, New String() {"nitrogen", "50"}}
                    ' The selection is cleared before each pick, so only one fluid is selected
                    ' when BTN_AddToMixture runs. First throws if the list has no fluid of that
                    ' name.
                    frm.LVW_AvailableFluids.SelectedItems.Clear()
                    frm.LVW_AvailableFluids.Items.Cast(Of ListViewItem).First(Function(i) i.Text = Part(0)).Selected = True
                    frm.TXT_Fraction.Text = Part(1)
                    frm.BTN_AddToMixture.PerformClick()
                Next
                ' The DataGridView indexer takes (column, row). The tree assert shows that cell
                ' (2, 2) lies in nitrogen's row, so nitrogen's 50 becomes the remainder, 100 - 30
                ' = 70 %.
                frm.GRD_Composition.CurrentCell = frm.GRD_Composition(2, 2)
                frm.BTN_SetAsRemainder.PerformClick()
                frm.TXT_NewMixtureName.Text = "Moist nitrogen"
                frm.BTN_OK.PerformClick()
            End Sub)
        MainForm.BTN_CreateMixture.PerformClick()

        Dim Root As TreeNode = MainForm.TVW_ProjectFluids.Nodes(0)
        Assert.StartsWith("Moist nitrogen", Root.Text)
        Assert.Equal({"water (30%)", "nitrogen (70%)"}, Root.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
        Assert.Equal(CCPMixture.CPMixtureBasisEnum.CPMixtureBasisMole, MixtureBasis)
        Assert.Equal(Fluid.FluidTypes.Mixture, MainForm.FluidType)
    End Sub

    <Fact>
    Public Sub ExportAndImportMixtureFile()
        Dim CptFile As String = TempFile("Gas.cpt")
        Dialogs.AnswerMessage(DialogResult.OK)
        Dialogs.Answer(Of CreateMixtureForm)(
            Sub(frm)
                FillFluidList(frm)
                For Each Part As String() In {New String() {"methane", "40"}, New String() {"nitrogen", "60"}}
                    frm.LVW_AvailableFluids.SelectedItems.Clear()
                    frm.LVW_AvailableFluids.Items.Cast(Of ListViewItem).First(Function(i) i.Text = Part(0)).Selected = True
                    frm.TXT_Fraction.Text = Part(1)
                    frm.BTN_AddToMixture.PerformClick()
                Next
                frm.TXT_NewMixtureName.Text = "Gas"
                ' The file reply is queued just before the export click that opens the dialog. At
                ' this point the CreateMixtureForm reply has already been dequeued, so the file
                ' reply is the head.
                Dialogs.AnswerFile(CptFile)
                frm.BTN_ExportMixture.PerformClick()
                ' Cancel keeps the mixture out of the project, so the only effect of this first
                ' pass is the exported file.
                frm.BTN_Cancel.PerformClick()
            End Sub)
        MainForm.BTN_CreateMixture.PerformClick()
        ' Trim makes a trailing line end irrelevant. The fractions 40 and 60 are written as 0.4
        ' and 0.6, and the basis is Mass because no basis button is touched.
        Assert.Equal("Gas,Mass,2,methane,3,0.4,nitrogen,2,0.6", IO.File.ReadAllText(CptFile).Trim())

        Dialogs.AnswerMessage(DialogResult.OK)
        ' In the second pass the same file is imported into a fresh CreateMixtureForm, and OK adds
        ' the mixture to the tree that is checked below.
        Dialogs.Answer(Of CreateMixtureForm)(
            Sub(frm)
                FillFluidList(frm)
                Dialogs.AnswerFile(CptFile)
                frm.BTN_ImportMixture.PerformClick()
                frm.BTN_OK.PerformClick()
            End Sub)
        MainForm.BTN_CreateMixture.PerformClick()
        Dim Root As TreeNode = MainForm.TVW_ProjectFluids.Nodes(0)
        Assert.StartsWith("Gas", Root.Text)
        Assert.Equal({"methane (40%)", "nitrogen (60%)"}, Root.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
    End Sub

    ' A comma in the mixture's name is written as Chr(21), so the file imports with the name whole.
    <Fact>
    Public Sub MixtureNameWithACommaSurvivesExportAndImport()
        Dim CptFile As String = TempFile("Dry gas.cpt")
        Dim Imported As String = ""
        Dialogs.AnswerMessage(DialogResult.OK)
        Dialogs.Answer(Of CreateMixtureForm)(
            Sub(frm)
                FillFluidList(frm)
                For Each Part As String() In {New String() {"methane", "40"}, New String() {"nitrogen", "60"}}
                    frm.LVW_AvailableFluids.SelectedItems.Clear()
                    frm.LVW_AvailableFluids.Items.Cast(Of ListViewItem).First(Function(i) i.Text = Part(0)).Selected = True
                    frm.TXT_Fraction.Text = Part(1)
                    frm.BTN_AddToMixture.PerformClick()
                Next
                frm.TXT_NewMixtureName.Text = "Gas, dry"
                Dialogs.AnswerFile(CptFile)
                frm.BTN_ExportMixture.PerformClick()
                frm.BTN_Cancel.PerformClick()
            End Sub)
        MainForm.BTN_CreateMixture.PerformClick()

        Dialogs.AnswerMessage(DialogResult.OK)
        Dialogs.Answer(Of CreateMixtureForm)(
            Sub(frm)
                FillFluidList(frm)
                Dialogs.AnswerFile(CptFile)
                frm.BTN_ImportMixture.PerformClick()
                ' The name is read while the form is still open and Cancel follows, so the import
                ' is checked without adding the mixture to the project.
                Imported = frm.TXT_NewMixtureName.Text
                frm.BTN_Cancel.PerformClick()
            End Sub)
        MainForm.BTN_CreateMixture.PerformClick()
        Assert.Equal("Gas, dry", Imported)
    End Sub

    <Fact>
    Public Sub AliasSetAndResetThenRemoveFluid()
        PickFluid("water")
        With MainForm
            ' Selecting the root node is what enables BTN_SetAlias, which is asserted before it is
            ' used.
            .TVW_ProjectFluids.SelectedNode = .TVW_ProjectFluids.Nodes(0)
            Assert.True(.BTN_SetAlias.Enabled)
            .TXT_Alias.Text = "Steam"
            .BTN_SetAlias.PerformClick()
            Assert.Equal("Steam", GetAliasName("water"))
            .BTN_ResetAlias.PerformClick()
            Assert.Equal("water", GetAliasName("water"))
            ' Removing the only fluid empties the tree and turns BTN_Calculate off.
            .BTN_RemoveFluid.PerformClick()
            Assert.Equal(0, .TVW_ProjectFluids.Nodes.Count)
            Assert.False(.BTN_Calculate.Enabled)
        End With
    End Sub

    <Fact>
    Public Sub RecentFluidsRecallAndClear()
        PickFluid("water")
        PickFluid("nitrogen")
        With MainForm
            Assert.Equal(2, .CMB_RecentFluids.Items.Count)
            ' The index is searched for rather than assumed, so the test does not depend on the
            ' order in which the list shows the two fluids.
            .CMB_RecentFluids.SelectedIndex = Enumerable.Range(0, 2).First(Function(i) CStr(.CMB_RecentFluids.Items(i)).StartsWith("water"))
            ' In Windows Forms, setting SelectedIndex from code does not raise
            ' SelectionChangeCommitted, which fires only on a user's choice, so the handler is
            ' invoked directly.
            Raise(.CMB_RecentFluids, "OnSelectionChangeCommitted", EventArgs.Empty)
            Assert.Equal("water", .TVW_ProjectFluids.Nodes(0).Text)

            .CM_MenuStrip_ClearRecentFluids.PerformClick()
            Assert.Equal(0, .CMB_RecentFluids.Items.Count)
            Assert.Equal(0, NumRecentFluids)
            Assert.False(.CM_MenuStrip_ClearRecentFluids.Enabled)
        End With
    End Sub

    <Fact>
    Public Sub SinglePointGivesWaterSaturationPressureAt100C()
        CalculateWaterAt100C()
        ' The band 14.69 to 14.76 psia brackets 14.723 psia by about 0.03 on each side.
        Assert.InRange(Number(Result(propertyEnum.propertyPressure, 1)), 14.69, 14.76)
        Assert.Equal("Saturated Liquid", Result(propertyEnum.propertyPhase, 1))
        Assert.True(MainForm.MNU_File_PrintContent.Enabled)
    End Sub

    <Fact>
    Public Sub TwoPointsGiveNitrogenDensityAndChange()
        PickFluid("nitrogen")
        Assert.True(Calculate(inputmodeEnum.inputmodeTwoPoints, propertyEnum.propertyPressure, "atm", {"1", "1"},
                              propertyEnum.propertyTemperature, "deg. K", {"300", "600"}))
        ' 1.1382 kg/m3 is 0.07106 lbm/ft3; at twice the temperature the gas is about half as dense.
        Dim Rho1 As Double = Number(Result(propertyEnum.propertyDensity, 1))
        ' Columns 1 and 2 are the 300 K and 600 K points; column 3 is checked below as their
        ' difference.
        Dim Rho2 As Double = Number(Result(propertyEnum.propertyDensity, 2))
        Assert.InRange(Rho1, 0.0708, 0.0713)
        Assert.InRange(Rho2 / Rho1, 0.49, 0.51)
        ' The third column must equal Rho2 - Rho1 within 0.0001 lbm/ft3. For example, about 0.0355
        ' - 0.0711 = -0.0356.
        Assert.InRange(Number(Result(propertyEnum.propertyDensity, 3)), Rho2 - Rho1 - 0.0001, Rho2 - Rho1 + 0.0001)
    End Sub

    <Fact>
    Public Sub RangeStepsWaterSaturationTemperature()
        PickFluid("water")
        Assert.True(Calculate(inputmodeEnum.inputmode2ndRange, propertyEnum.propertySaturatedLiquid, Nothing, {},
                              propertyEnum.propertyTemperature, "deg. C", {"100", "150", "25"}))
        ' From 100 to 150 deg. C in steps of 25 gives (150 - 100) / 25 + 1 = 3 points: 100, 125
        ' and 150. Column 3 therefore holds the 150 deg. C result.
        Assert.Equal(3, NumRangeCalcs())
        Assert.InRange(Number(Result(propertyEnum.propertyPressure, 1)), 14.69, 14.76)
        ' Steam tables give 69.1 psia at 150 deg. C.
        Assert.InRange(Number(Result(propertyEnum.propertyPressure, 3)), 68, 70.5)
        Assert.True(MainForm.MNU_Tools_Graph.Enabled)
    End Sub

    <Fact>
    Public Sub UnitChangeOfAResultColumn()
        CalculateWaterAt100C()
        ' The row is found from ShownParameters, so the test relies on the output grid listing
        ' parameters in that array's order.
        Dim Row As Integer = Array.FindIndex(OutputData.ShownParameters, Function(p) p.PropertyIndex = propertyEnum.propertyPressure)
        Dialogs.Answer(Of UnitChangeForm)(Sub(frm)
                                              frm.LST_Units.SelectedItem = "kPa"
                                              frm.BTN_OK.PerformClick()
                                          End Sub)
        ' A double-click on column 0 of that row opens UnitChangeForm, which the reply queued just
        ' above answers.
        Raise(MainForm.GRD_Output, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, Row))
        Assert.Contains("kPa", CStr(MainForm.GRD_Output(0, Row).Value))
        ' 101.3 to 101.7 kPa is the psia band in kPa, around 101.51 kPa.
        Assert.InRange(Number(Result(propertyEnum.propertyPressure, 1)), 101.3, 101.7)
    End Sub

    ' 1 N/cm is 100000 dyn/cm, the surface tension's default unit.
    <Fact>
    Public Sub SurfaceTensionInNewtonsPerCentimetre()
        ' Output preferences are changed before calculating, so the surface tension row exists
        ' when the results are read.
        Dialogs.Answer(Of OutputPreferenceForm)(
            Sub(frm)
                frm.LST_UnusedParameters.AFTListSetSelectedItem(CInt(propertyEnum.propertySurfaceTension))
                frm.BTN_Add.PerformClick()
                frm.BTN_OK.PerformClick()
            End Sub)
        MainForm.MNU_Tools_OutputControl.PerformClick()
        CalculateWaterAt100C()
        ' 58.91 dyn/cm by IAPWS.
        Dim DynPerCm As Double = Number(Result(propertyEnum.propertySurfaceTension, 1))
        Assert.InRange(DynPerCm, 57, 61)

        Dim Row As Integer = Array.FindIndex(OutputData.ShownParameters, Function(p) p.PropertyIndex = propertyEnum.propertySurfaceTension)
        Dialogs.Answer(Of UnitChangeForm)(Sub(frm)
                                              frm.LST_Units.SelectedItem = "N/cm"
                                              frm.BTN_OK.PerformClick()
                                          End Sub)
        Raise(MainForm.GRD_Output, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, Row))
        ' Calculated again in the column's new unit.
        Assert.True(CalculateAsShown(inputmodeEnum.inputmodeSingle))
        ' The ratio must be 1 within 1 %. For 58.91 dyn/cm the N/cm result should be 0.0005891,
        ' and 0.0005891 x 100000 / 58.91 = 1.
        Assert.InRange(Number(Result(propertyEnum.propertySurfaceTension, 1)) * 100000 / DynPerCm, 0.99, 1.01)
    End Sub

    <Fact>
    Public Sub OutputControlDropsAParameterAndAppliesPreferredUnits()
        ' Set before the form opens, so BTN_UsePreferredUnits finds kPa as the preferred unit of
        ' the pressure family.
        ParameterData.PreferredUnits(PropOutputParams(propertyEnum.propertyPressure).UnitType) = "kPa"
        Dialogs.Answer(Of OutputPreferenceForm)(
            Sub(frm)
                frm.LST_ShowParameters.AFTListSetSelectedItem(CInt(propertyEnum.propertyViscosity))
                frm.BTN_Remove.PerformClick()
                ' Queued before BTN_UsePreferredUnits is clicked, because that click opens
                ' ApplyUnitsForm modally and does not return until this reply closes it.
                Dialogs.Answer(Of ApplyUnitsForm)(Sub(a)
                                                      a.BTN_SelectAll.PerformClick()
                                                      a.BTN_OK.PerformClick()
                                                  End Sub)
                frm.BTN_UsePreferredUnits.PerformClick()
                frm.BTN_OK.PerformClick()
            End Sub)
        MainForm.MNU_Tools_OutputControl.PerformClick()

        CalculateWaterAt100C()
        Assert.DoesNotContain(OutputData.ShownParameters, Function(p) p.PropertyIndex = propertyEnum.propertyViscosity)
        Assert.InRange(Number(Result(propertyEnum.propertyPressure, 1)), 101.3, 101.7)
    End Sub

    <Fact>
    Public Sub UnitPreferenceSetsPreferredInputUnits()
        Dim PressureFamily As Integer = PropOutputParams(propertyEnum.propertyPressure).UnitType
        ' Property 1 is set to pressure first, so Property1Units, checked at the end, belongs to
        ' the family whose preferred unit is changed.
        MainForm.CMB_Property1.AFTListSetSelectedItem(CInt(propertyEnum.propertyPressure))
        Dialogs.Answer(Of UnitPreferenceForm)(
            Sub(frm)
                frm.LST_UnitFamily.AFTListSetSelectedItem(PressureFamily)
                frm.LST_UnitsUsed.SelectedIndex = frm.LST_UnitsUsed.FindStringExact("kPa")
                frm.BTN_SetAsPreferred.PerformClick()
                frm.BTN_OK.PerformClick()
            End Sub)
        MainForm.MNU_Tools_UnitPrefs.PerformClick()
        Assert.Equal("kPa", ParameterData.PreferredUnits(PressureFamily))
        Assert.Equal("kPa", MainForm.Property1Units)
    End Sub

    <Fact>
    Public Sub RefusedAtmosphericPressureKeepsUnitPreferencesOpen()
        Dim StillOpen As Boolean
        Dialogs.Answer(Of UnitPreferenceForm)(
            Sub(frm)
                frm.TXT_AtmosphericPressure.Text = "-20"
                frm.CMB_AtmosphericPressureUnits.SelectedItem = "psia"
                frm.BTN_OK.PerformClick()
                ' Captured between the refused OK and Cancel: a form still in its modal loop stays
                ' visible with no DialogResult. The error box that OK shows has no reply queued,
                ' so Dialogs answers it with OK by default.
                StillOpen = frm.Visible AndAlso frm.DialogResult = DialogResult.None
                ' Cancel ends the modal call so MNU_Tools_UnitPrefs returns. Without it the test
                ' would never reach its asserts.
                frm.BTN_Cancel.PerformClick()
            End Sub)
        MainForm.MNU_Tools_UnitPrefs.PerformClick()
        Assert.Contains("Negative absolute pressures", Dialogs.Messages(0))
        Assert.True(StillOpen)
    End Sub

    <Fact>
    Public Sub TextAsAtmosphericPressureIsRefused()
        Dim StillOpen As Boolean
        Dialogs.Answer(Of UnitPreferenceForm)(
            Sub(frm)
                frm.TXT_AtmosphericPressure.Text = "8x"
                frm.BTN_OK.PerformClick()
                StillOpen = frm.Visible AndAlso frm.DialogResult = DialogResult.None
                frm.BTN_Cancel.PerformClick()
            End Sub)
        MainForm.MNU_Tools_UnitPrefs.PerformClick()
        ' Messages(0) is the refusal because no message box comes before it on this path.
        Assert.Contains("Improper entry for pressure.", Dialogs.Messages(0))
        Assert.True(StillOpen)
    End Sub

    ' Nitrogen at 150 kPa (g), 300 K, with the atmospheric pressure box emptied (the standard
    ' 14.7 psia): 21.7557 + 14.7 = 36.4557 psia, also after the project is saved and reopened.
    <Fact>
    Public Sub EmptiedAtmosphericPressureReopensAsTheStandardPressure()
        Dim CpvFile As String = TempFile("Gauge.cpv")
        Dialogs.Answer(Of UnitPreferenceForm)(
            Sub(frm)
                ' An empty box stands for the standard 14.7 psia, as the sum checked below
                ' requires.
                frm.TXT_AtmosphericPressure.Text = ""
                frm.BTN_OK.PerformClick()
            End Sub)
        MainForm.MNU_Tools_UnitPrefs.PerformClick()
        PickFluid("nitrogen")
        Assert.True(Calculate(inputmodeEnum.inputmodeSingle, propertyEnum.propertyPressure, "kPa (g)", {"150"},
                              propertyEnum.propertyTemperature, "deg. K", {"300"}))
        Dialogs.AnswerFile(CpvFile)
        MainForm.MNU_File_SaveAs.PerformClick()
        ' New clears the project, so the later result can only come from the reopened file.
        MainForm.MNU_File_New.PerformClick()

        Dialogs.AnswerFile(CpvFile)
        MainForm.MNU_File_Open.PerformClick()
        Assert.True(CalculateAsShown(inputmodeEnum.inputmodeSingle))
        ' 150 kPa is 150 / 6.894757 = 21.7557 psi. Assert.Equal with precision 3 compares both
        ' values rounded to three decimals, 36.456.
        Assert.Equal(36.4557, Number(Result(propertyEnum.propertyPressure, 1)), 3)
    End Sub

    <Fact>
    Public Sub TextAsMixtureFractionIsRefused()
        Dim Added As Object = Nothing
        Dialogs.AnswerMessage(DialogResult.OK)
        Dialogs.Answer(Of CreateMixtureForm)(
            Sub(frm)
                FillFluidList(frm)
                frm.LVW_AvailableFluids.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "nitrogen").Selected = True
                frm.TXT_Fraction.Text = "12abc"
                frm.BTN_AddToMixture.PerformClick()
                ' Read before Cancel and asserted to be Nothing below, so the refused fraction
                ' must leave this composition cell empty.
                Added = frm.GRD_Composition(1, 1).Value
                frm.BTN_Cancel.PerformClick()
            End Sub)
        MainForm.BTN_CreateMixture.PerformClick()
        ' Contains searches the whole list rather than Messages(0), because the licence notice
        ' answered by the queued OK is recorded first. The refusal box itself is answered with OK
        ' by default.
        Assert.Contains("Improper entry for Fraction.", Dialogs.Messages)
        Assert.Null(Added)
    End Sub

    <Fact>
    Public Sub ProjectSaveAsNewOpenAndLastFiles()
        Dim CpvFile As String = TempFile("Boiling.cpv")
        CalculateWaterAt100C()
        Dialogs.AnswerFile(CpvFile)
        MainForm.MNU_File_SaveAs.PerformClick()
        Assert.True(IO.File.Exists(CpvFile))
        ' ProjectName is the file name without its extension.
        Assert.Equal("Boiling", ProjectName)
        Assert.Contains(CpvFile, MainForm(0))

        MainForm.MNU_File_New.PerformClick()
        Assert.Equal(0, MainForm.TVW_ProjectFluids.Nodes.Count)

        Dialogs.AnswerFile(CpvFile)
        MainForm.MNU_File_Open.PerformClick()
        Assert.Equal("water", MainForm.TVW_ProjectFluids.Nodes(0).Text)
        Assert.Equal("100", MainForm.TXT_Property2Value1.Text)

        MainForm.TXT_Property2Value1.Text = "120"
        MainForm.MNU_File_Save.PerformClick()
        MainForm.MNU_File_New.PerformClick()
        ' LastFile0 reopens the file with no file reply queued. It must show the 120 that
        ' MNU_File_Save wrote to the same path without asking for one.
        MainForm.MNU_File_LastFile0.PerformClick()
        Assert.Equal("120", MainForm.TXT_Property2Value1.Text)
    End Sub

    ' Methane at 5 bar and 300 K, by hand: rho = P M / (Z R T) = 5E5 x 16.043 / (0.991 x 8314.5 x 300)
    ' = 3.245 kg/m3 = 0.2026 lbm/ft3 (read as 5 psia it would be 0.0140).
    <Fact>
    Public Sub ReopenedProjectCalculatesInItsSavedUnits()
        Dim CpvFile As String = TempFile("Methane.cpv")
        PickFluid("methane")
        Assert.True(Calculate(inputmodeEnum.inputmodeSingle, propertyEnum.propertyPressure, "bar", {"5"},
                              propertyEnum.propertyTemperature, "deg. K", {"300"}))
        Dialogs.AnswerFile(CpvFile)
        MainForm.MNU_File_SaveAs.PerformClick()
        MainForm.MNU_File_New.PerformClick()

        Dialogs.AnswerFile(CpvFile)
        MainForm.MNU_File_Open.PerformClick()
        ' The saved unit must be restored before recalculating. The density band 0.2 to 0.205 fits
        ' only 5 bar, not 5 psia.
        Assert.Equal("bar", MainForm.Property1Units)
        Assert.True(CalculateAsShown(inputmodeEnum.inputmodeSingle))
        Assert.InRange(Number(Result(propertyEnum.propertyDensity, 1)), 0.2, 0.205)
    End Sub

    ' Saturated vapour at 250 kPa, by steam tables: 127.4 deg C (261.3 deg F), 1.391 kg/m3 = 0.0869 lbm/ft3.
    <Fact>
    Public Sub ReopenedSaturatedStateCalculates()
        Dim CpvFile As String = TempFile("Vapour.cpv")
        PickFluid("water")
        Assert.True(Calculate(inputmodeEnum.inputmodeSingle, propertyEnum.propertySaturatedVapor, Nothing, {},
                              propertyEnum.propertyPressure, "kPa", {"250"}))
        Dialogs.AnswerFile(CpvFile)
        MainForm.MNU_File_SaveAs.PerformClick()
        MainForm.MNU_File_New.PerformClick()

        Dialogs.AnswerFile(CpvFile)
        MainForm.MNU_File_Open.PerformClick()
        Assert.True(CalculateAsShown(inputmodeEnum.inputmodeSingle))
        ' The band 0.0865 to 0.0872 lbm/ft3 brackets the 0.0869 worked out above.
        Assert.InRange(Number(Result(propertyEnum.propertyDensity, 1)), 0.0865, 0.0872)
    End Sub

    ' Print Content of water at 100 deg. C, sections on new pages: the preview shows the input data
    ' and the results on a page each, and its Print writes them to the PDF queue, the saturation
    ' pressure as the grid shows it (IAPWS-IF97: 101.418 kPa, 14.709 psia).
    <Fact>
    Public Sub PrintContentShowsItsPagesAndPrintsThem()
        Dim Shown As Integer
        CalculateWaterAt100C()
        Dim Pressure As String = Result(propertyEnum.propertyPressure, 1)
        ' A snapshot taken before printing and handed to PrintedPages afterwards, so what existed
        ' before this print is kept apart from what this print produced.
        Dim Before As String() = PrintedFiles()
        Dialogs.Answer(Of PrintFormatForm)(Sub(frm)
                                               frm.CHK_NewPage.Checked = True
                                               frm.BTN_OK.PerformClick()
                                           End Sub)
        Dialogs.Answer(Of PrintPreviewForm)(Sub(frm)
                                                Shown = PreviewPages(frm.PVW_PrintPreview).Length
                                                ' Queued inside the preview's reply and before
                                                ' BTN_Print, because that click opens the print
                                                ' dialog modally.
                                                Dialogs.AnswerPrint()
                                                frm.BTN_Print.PerformClick()
                                                ' Closed as by its button, which is off while the preview is drawn.
                                                frm.DialogResult = DialogResult.Cancel
                                            End Sub)
        MainForm.MNU_File_PrintContent.PerformClick()
        Assert.True(MainForm.PrintSectionsOnNewPages)
        Dim Pages As String() = PrintedPages(Before)
        Assert.Equal(2, Shown)
        Assert.Equal(2, Pages.Length)
        ' A band of ±0.2 % around 14.709, which runs from 14.6796 to 14.7384 psia.
        Assert.InRange(Number(Pressure), 14.709 * 0.998, 14.709 * 1.002)
        ' Pages(1), the second page, holds the results, so the grid's text must appear there
        ' unchanged.
        Assert.Contains(Pressure, Pages(1))
    End Sub

    <Fact>
    Public Sub ExportOutputAsQuotedCsv()
        Dim CsvFile As String = TempFile("water.csv")
        CalculateWaterAt100C()
        Dialogs.Answer(Of PrintFormatForm)(Sub(frm)
                                               frm.OPT_Format_Comma.Checked = True
                                               frm.CHK_Quotes.Checked = True
                                               Dialogs.AnswerFile(CsvFile)
                                               frm.BTN_OK.PerformClick()
                                           End Sub)
        MainForm.MNU_File_ExportOutput.PerformClick()
        Dim Lines As String() = IO.File.ReadAllLines(CsvFile)
        ' The first line is the header: a quoted empty cell, then "Value".
        Assert.Equal(""""",""Value""", Lines(0))
        ' The pressure label and its unit are quoted together with padding spaces before "(psia)",
        ' and the value follows unquoted, starting 14.7.
        Assert.Matches("^""Pressure +\(psia\)"",14\.7\d*$", Lines.First(Function(l) l.StartsWith("""Pressure")))
    End Sub

    <Fact>
    Public Sub SaveOutputAsThenSaveOutput()
        Dim DatFile As String = TempFile("water.dat")
        CalculateWaterAt100C()
        Dialogs.Answer(Of PrintFormatForm)(Sub(frm) frm.BTN_OK.PerformClick())
        Dialogs.AnswerFile(DatFile)
        MainForm.MNU_File_SaveOutputAs.PerformClick()
        Assert.Contains(vbTab & "Value", IO.File.ReadAllLines(DatFile)(0))

        ' Deleting the file first shows that Save Output writes it anew. Only a PrintFormatForm
        ' reply is queued, so the path must come from the earlier Save As.
        IO.File.Delete(DatFile)
        Dialogs.Answer(Of PrintFormatForm)(Sub(frm) frm.BTN_OK.PerformClick())
        MainForm.MNU_File_SaveOutput.PerformClick()
        Assert.True(IO.File.Exists(DatFile))
    End Sub

    <Fact>
    Public Sub HelpMenuShowsAboutSystemInfoAndSupport()
        Dim AboutTitle As String = ""
        Dim SupportShown As Boolean
        Dialogs.Answer(Of AboutForm)(Sub(frm)
                                         AboutTitle = frm.LBL_AppTitle.Text
                                         ' Close ends the modal About form after its title is
                                         ' read.
                                         frm.Close()
                                     End Sub)
        MainForm.MNU_Help_About.PerformClick()
        MainForm.MNU_Help_SysInfo.PerformClick()
        Dialogs.Answer(Of SupportForm)(Sub(frm)
                                           SupportShown = True
                                           frm.Close()
                                       End Sub)
        MainForm.MNU_Help_Support.PerformClick()

        ' Messages holds exactly one text. The About and Support forms are not message boxes, and
        ' the System Information box has no reply queued, so it gets OK by default.
        Assert.Equal(AFTAppName & " 3.0.1203 " & VersionDate, AboutTitle)
        ' msinfo32 is named in the Windows registry only.
        Assert.Equal({"System Information Is Unavailable At This Time."}, Dialogs.Messages)
        Assert.True(SupportShown)
    End Sub

    <Fact>
    Public Sub LicenseManagerShowsTheMissingLicence()
        Dim Shown As Boolean
        Dialogs.Answer(Of eLManager)(Sub(frm)
                                         Shown = True
                                         ' Setting DialogResult on a modal form closes it and ends
                                         ' the menu's call.
                                         frm.DialogResult = DialogResult.Cancel
                                     End Sub)
        MainForm.MNU_Help_LicenseManager.PerformClick()
        Assert.True(Shown)
        ' The licence library is looked for beside the program before the stand-in is asked.
        Assert.Contains("The AFTeLicense.DLL file was not found.", Dialogs.Messages)
    End Sub

    <Fact>
    Public Sub LicenceErrorDialogsShowTheRefusal()
        Dim Info As String = ""
        ' The check that the first calculation runs, without ending the program on a refusal.
        CopyControl.CheckAppProtection(1, "", False, False)
        Assert.Equal(protectmodeEnum.protectmodeNoProtection, ProtectionMode)

        ' "View additional USB key information", the first choice of the licence error dialog.
        Dialogs.Answer(Of InfoForm)(Sub(frm)
                                        ' The items are joined with line feeds so that Contains
                                        ' searches every row at once.
                                        Info = String.Join(vbLf, frm.LST_Info.Items.Cast(Of Object))
                                        frm.BTN_Close.PerformClick()
                                    End Sub)
        USBKeyMod.ShowUSBKeyDiag(USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumChempakData, -1)
        Assert.Contains("Could not find the file: Interop.AKSHASP.dll", Info)
        ' Single fails unless exactly one message box was shown during the test.
        Assert.Contains("will now shut down.", Dialogs.Messages.Single())
    End Sub

    <Fact>
    Public Sub GraphOfARangeCustomisedSavedCopiedAndPrinted()
        Dim PngFile As String = TempFile("graph.png")
        Dim Points As Integer, Title As String = "", Pages As Drawing.Printing.PreviewPageInfo() = Nothing, Copied As Boolean
        PickFluid("water")
        Assert.True(Calculate(inputmodeEnum.inputmode2ndRange, propertyEnum.propertySaturatedLiquid, Nothing, {},
                              propertyEnum.propertyTemperature, "deg. C", {"100", "150", "25"}))
        Dialogs.Answer(Of GraphPropertiesForm)(
            Sub(frm)
                ' Three points, one for each range calculation (100, 125 and 150 deg. C).
                Points = frm.GRA_Curve.Series(0).Points.Count
                Dialogs.Answer(Of GraphCustomizationForm)(Sub(c)
                                                              c.TXT_Title.Text = "Boiling water"
                                                              c.BTN_Close.PerformClick()
                                                          End Sub)
                frm.BTN_Format.PerformClick()
                Title = frm.GRA_Curve.Titles(0).Text
                Dialogs.AnswerFile(PngFile)
                frm.BTN_Save.PerformClick()
                ' The clipboard is cleared first, so ContainsImage reflects this copy and not
                ' anything left from earlier.
                Clipboard.Clear()
                frm.BTN_Copy.PerformClick()
                ' Mono's clipboard tells that it holds an image but gives none back.
                Copied = Clipboard.ContainsImage()
                Dialogs.Answer(Of PrintPreviewForm)(Sub(p)
                                                        Pages = PreviewPages(p.PVW_PrintPreview)
                                                        p.DialogResult = DialogResult.Cancel
                                                    End Sub)
                frm.BTN_Print.PerformClick()
                frm.BTN_Close.PerformClick()
            End Sub)
        MainForm.MNU_Tools_Graph.PerformClick()

        Assert.Equal(3, Points)
        Assert.Equal("Boiling water", Title)
        ' &H89 followed by the ASCII letters P, N and G is the start of the PNG file signature.
        Assert.Equal({&H89, &H50, &H4E, &H47}, IO.File.ReadAllBytes(PngFile).Take(4).Select(Function(b) CInt(b)))
        Assert.True(Copied)
        ' One landscape page, drawn whole on the stand-in printer's A4 sheet turned (11.69 x 8.27 in).
        Assert.Equal(New Drawing.Size(1169, 827), Pages.Single().Image.Size)
    End Sub

    ' Water at 100 bar, 440 to 290 deg. C by -50 (824 to 554 deg. F): the superheat is N/A above Tc
    ' (373.9 deg. C) and, from Tsat(10 MPa) = 584.149 K = 311.0 deg. C by IAPWS-IF97, 52.2009 and
    ' -37.7991 deg. F at 644 and 554 deg. F, where each axis of the graph plots it.
    <Fact>
    Public Sub GraphPlotsValuesAfterNACellsAtTheirOwnRows()
        Dim Plotted As New List(Of DataVisualization.Charting.DataPoint())
        PickFluid("water")
        ' The points are 440, 390, 340 and 290 deg. C. The first two lie above Tc, so only the 340
        ' and 290 deg. C rows (644 and 554 deg. F) are plotted.
        Assert.True(Calculate(inputmodeEnum.inputmode2ndRange, propertyEnum.propertyPressure, "bar", {"100"},
                              propertyEnum.propertyTemperature, "deg. C", {"440", "290", "-50"}))
        Dialogs.Answer(Of GraphPropertiesForm)(
            Sub(frm)
                For Each Pair As propertyEnum() In {New propertyEnum() {propertyEnum.propertyTSuperSub, propertyEnum.propertyDensity},
                                                    New propertyEnum() {propertyEnum.propertyDensity, propertyEnum.propertyTSuperSub}}
                    frm.BTN_Parameters.PerformClick()
                    frm.CHK_UseSecondaryAxis.Checked = True
                    frm.CMB_DependentProperty1.AFTListSetSelectedItem(CInt(Pair(0)))
                    Raise(frm.CMB_DependentProperty1, "OnSelectionChangeCommitted", EventArgs.Empty)
                    frm.CMB_DependentProperty2.AFTListSetSelectedItem(CInt(Pair(1)))
                    Raise(frm.CMB_DependentProperty2, "OnSelectionChangeCommitted", EventArgs.Empty)
                    frm.BTN_Parameters_Apply.PerformClick()
                    ' The superheat series is read in both passes: series 0 when it is the first
                    ' dependent property, 1 when it is the second. The same values are thus
                    ' checked on each axis.
                    Plotted.Add(frm.GRA_Curve.Series(If(Pair(0) = propertyEnum.propertyTSuperSub, 0, 1)).Points.ToArray())
                Next
                frm.BTN_Close.PerformClick()
            End Sub)
        MainForm.MNU_Tools_Graph.PerformClick()

        For Each Points As DataVisualization.Charting.DataPoint() In Plotted
            ' Rounding to six places removes conversion noise. For example, 340 x 1.8 + 32 = 644.
            Assert.Equal({644.0, 554.0}, Points.Select(Function(p) Math.Round(p.XValue, 6)))
            ' 340 - 311.0 = 29.0 deg. C, which is 52.2 deg. F as a difference. Likewise 290 -
            ' 311.0 = -21.0 deg. C, which is -37.8 deg. F. The tolerance is 0.05.
            Assert.InRange(Points(0).YValues(0), 52.2009 - 0.05, 52.2009 + 0.05)
            Assert.InRange(Points(1).YValues(0), -37.7991 - 0.05, -37.7991 + 0.05)
        Next
    End Sub

    ' A graph with a second y axis on the same plot, then stacked: the second axis gets its own area.
    <Fact>
    Public Sub GraphTurnsStackedAfterASecondAxis()
        Dim Areas As Integer, Failed As Exception = Nothing
        PickFluid("water")
        Assert.True(Calculate(inputmodeEnum.inputmode2ndRange, propertyEnum.propertySaturatedLiquid, Nothing, {},
                              propertyEnum.propertyTemperature, "deg. C", {"100", "150", "25"}))
        Dialogs.Answer(Of GraphPropertiesForm)(
            Sub(frm)
                ' Exceptions are caught so that BTN_Close still runs and the modal graph form
                ' closes. The exception is checked after the menu call returns.
                Try
                    frm.BTN_Parameters.PerformClick()
                    frm.CHK_UseSecondaryAxis.Checked = True
                    frm.BTN_Parameters_Apply.PerformClick()
                    frm.BTN_Parameters.PerformClick()
                    frm.CHK_UseStackedGraph.Checked = True
                    frm.BTN_Parameters_Apply.PerformClick()
                    Areas = frm.GRA_Curve.ChartAreas.Count
                Catch ex As Exception
                    Failed = ex
                End Try
                frm.BTN_Close.PerformClick()
            End Sub)
        MainForm.MNU_Tools_Graph.PerformClick()

        Assert.Null(Failed)
        Assert.Equal(2, Areas)
    End Sub

    ' The first graph has one y axis; with its autoscale off, a typed minimum moves the axis.
    <Fact>
    Public Sub GraphFormatTakesATypedYMinimum()
        Dim Wanted, Shown As Double, Failed As Exception = Nothing
        PickFluid("water")
        Assert.True(Calculate(inputmodeEnum.inputmode2ndRange, propertyEnum.propertySaturatedLiquid, Nothing, {},
                              propertyEnum.propertyTemperature, "deg. C", {"100", "150", "25"}))
        Dialogs.Answer(Of GraphPropertiesForm)(
            Sub(frm)
                Dialogs.Answer(Of GraphCustomizationForm)(
                    Sub(c)
                        Try
                            ' The y-axis autoscale box the dialog shows.
                            If c.CHK_YAxis_AutoScale.Visible Then c.CHK_YAxis_AutoScale.Checked = False Else c.CHK_PrimaryYAxis_AutoScale.Checked = False
                            ' Wanted is always below the current minimum, so a match can come only
                            ' from the typed value. For example, a minimum of 12.3 gives 12 - 10 =
                            ' 2.
                            Wanted = Math.Floor(frm.GRA_Curve.ChartAreas("Primary").AxisY.Minimum) - 10
                            c.TXT_PrimaryYAxis_Minimum.Text = CStr(Wanted)
                        Catch ex As Exception
                            Failed = ex
                        End Try
                        c.BTN_Close.PerformClick()
                    End Sub)
                frm.BTN_Format.PerformClick()
                ' Read after BTN_Format returns, once the customisation reply has closed its
                ' dialog.
                Shown = frm.GRA_Curve.ChartAreas("Primary").AxisY.Minimum
                frm.BTN_Close.PerformClick()
            End Sub)
        MainForm.MNU_Tools_Graph.PerformClick()

        Assert.Null(Failed)
        Assert.Equal(Wanted, Shown)
    End Sub

    <Fact>
    Public Sub ExitWritesLastFilesToIni()
        Dim CpvFile As String = TempFile("Saved.cpv")
        CalculateWaterAt100C()
        Dialogs.AnswerFile(CpvFile)
        MainForm.MNU_File_SaveAs.PerformClick()
        MainForm.MNU_File_Exit.PerformClick()
        ' Exit hides the main window, and the INI file must then contain the saved project's path.
        Assert.False(MainForm.Visible)
        Assert.Contains(CpvFile, IO.File.ReadAllText(INI_FileName))
    End Sub

    ' A quality of 150 % at the first point is refused, so no results are shown, though the second
    ' point (50 %) alone would calculate.
    <Fact>
    Public Sub TwoPointsStopWhenTheFirstPointIsRefused()
        PickFluid("water")
        Assert.False(Calculate(inputmodeEnum.inputmodeTwoPoints, propertyEnum.propertyQuality, Nothing, {"150", "50"},
                               propertyEnum.propertyTemperature, "deg. C", {"100", "100"}))
        ' Last takes the most recent message box text, which is the refusal of the first point.
        Assert.Contains("Quality must be greater than or equal to zero", Dialogs.Messages.Last())
    End Sub

End Class
