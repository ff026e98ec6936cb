' The rules the jobs rest on: unit conversion, range settings and the checks of the input values.
Public Class RuleTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    <Fact>
    Public Sub ConvertsPressureAndTemperatureUnits()
        Assert.Equal(101.325, ConvertPressure(1, "atm", "kPa"), 3)
        Assert.Equal(14.696, ConvertPressure(101.325, "kPa", "psia"), 3)
        Assert.Equal(212.0, ConvertTemperature(100, "deg. C", "deg. F", False), 6)
        Assert.Equal(540.0, ConvertTemperature(300, "deg. K", "deg. R", False), 6)
    End Sub

    <Fact>
    Public Sub RangeSettingsCountPointsAndRefuseAZeroIncrement()
        MainForm.InputMode = inputmodeEnum.inputmode2ndRange
        MainForm.TXT_Property2Value1.Text = "100"
        MainForm.TXT_Property2Value2.Text = "150"
        MainForm.TXT_Property2Inc.Text = "25"
        Assert.Equal(3, NumRangeCalcs())
        Assert.True(RangeCheck())

        MainForm.TXT_Property2Inc.Text = "-25"
        Assert.False(RangeCheck())
        MainForm.TXT_Property2Inc.Text = "0"
        Assert.False(RangeCheck())
        Assert.Equal({"The range increment must step from the start value toward the end value.",
                      "The range increment must not be zero."}, Dialogs.Messages)
    End Sub

    <Fact>
    Public Sub EmptyOrOutOfRangeInputIsRefused()
        PickFluid("water")
        Dialogs.Messages.Clear()
        ' An empty value leaves Calculate off.
        Assert.False(Calculate(inputmodeEnum.inputmodeSingle, propertyEnum.propertyTemperature, "deg. C", {""},
                               propertyEnum.propertyPressure, "atm", {"1"}))
        Assert.False(MainForm.BTN_Calculate.Enabled)
        ' A quality above 100 percent is refused with the program's message and no output.
        Assert.False(Calculate(inputmodeEnum.inputmodeSingle, propertyEnum.propertyQuality, Nothing, {"150"},
                               propertyEnum.propertyTemperature, "deg. C", {"100"}))
        Assert.Equal({"Quality must be greater than or equal to zero and less than or equal to 100."}, Dialogs.Messages)
        Assert.Equal(0, MainForm.GRD_Output.RowCount)
    End Sub

    ' In a mole mixture of water 15 and methane 85, water's grid cell edited to "4w" (text, which
    ' the grid keeps in the cell) is refused with the message the fraction box gives; water keeps
    ' its 15, so the mixture made with OK is water 15 and methane 85.
    <Fact>
    Public Sub TextInTheMixtureGridIsRefused()
        Dialogs.AnswerMessage(DialogResult.OK)
        Dialogs.Answer(Of CreateMixtureForm)(
            Sub(frm)
                FillFluidList(frm)
                frm.OPT_MixtureBasis_Mole.Checked = True
                For Each Part As String() In {New String() {"water", "15"}, New String() {"methane", "85"}}
                    frm.LVW_AvailableFluids.SelectedItems.Clear()
                    frm.LVW_AvailableFluids.Items.Cast(Of ListViewItem).First(Function(i) i.Text = Part(0)).Selected = True
                    frm.TXT_Fraction.Text = Part(1)
                    frm.BTN_AddToMixture.PerformClick()
                Next
                frm.GRD_Composition.CurrentCell = frm.GRD_Composition(2, 1)
                frm.GRD_Composition.CurrentCell.Value = "4w"
                GetType(DataGridView).GetMethod("OnCellEndEdit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.GRD_Composition, {New DataGridViewCellEventArgs(2, 1)})
                frm.TXT_NewMixtureName.Text = "Wet methane"
                frm.BTN_OK.PerformClick()
                If frm.Visible Then frm.BTN_Cancel.PerformClick()
            End Sub)
        MainForm.BTN_CreateMixture.PerformClick()
        Assert.Contains("Improper entry for Mixture Fraction.", Dialogs.Messages)
        Assert.Equal({"water (15%)", "methane (85%)"}, MainForm.TVW_ProjectFluids.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
    End Sub

End Class
