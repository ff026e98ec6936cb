' The output and model data windows after a solved model, driven from the main window.
Public Class GraphOutputTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    <Fact>
    Public Sub OutputControlRemovesAColumnFromThePipeTable()
        BuildTwoPressureModel()
        FORMMDI.MNU_AnalysisRun()
        Dim ColsBefore As Integer = FORMOutput.GRD_PipeOutput.Cols
        Dim ShownBefore As Integer
        Dialogs.Answer(Of OutputPreferenceForm)(
            Sub(frm)
                ShownBefore = frm.GRD_OutputTypeParamsShown.Rows
                ' The first parameter shown, picked in the list and removed.
                frm.GRD_OutputTypeParamsShown.Row = 1
                frm.GRD_OutputTypeParamsShown.IsSelected(1) = True
                frm.BTN_RemoveOutputParam.PerformClick()
                Assert.Equal(ShownBefore - 1, frm.GRD_OutputTypeParamsShown.Rows)
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_AnalysisOutput()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(2, FORMOutput.GRD_PipeOutput.Rows)
        Assert.Equal(ColsBefore - 1, FORMOutput.GRD_PipeOutput.Cols)
    End Sub

    <Fact>
    Public Sub ModelDataShowsThePipeInput()
        BuildTwoPressureModel()
        FORMMDI.MNU_AnalysisRun()
        Dialogs.Answer(Of InputPreferenceForm)(Sub(frm) frm.BTN_OK.PerformClick())
        FORMMDI.MNU_ViewModelData()
        FORMMDI.SetActiveForm(FORMInput)
        Assert.Equal(PrimaryWindowEnum.MODEL_DATA_WINDOW, FORMMDI.PrimaryWindowActive)
        Assert.Empty(Dialogs.Messages)
        With FORMInput.GRD_PipeInput
            Assert.Equal(2, .Rows)
            Dim Cells As New List(Of String)
            For Col As Integer = 0 To .Cols - 1
                Cells.Add(.TextMatrix(1, Col))
            Next
            Assert.Equal("1", Cells(0))
            Assert.Contains("1000", Cells)
        End With
    End Sub

    <Fact>
    Public Sub ProfileGraphOfAPipeFromTheGraphPanel()
        BuildTwoPressureModel()
        FORMMDI.MNU_AnalysisRun()
        FORMMDI.SetActiveForm(FormGraphTabber)
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_Profile
            .chklst_ProfilePipes.SetItemChecked(0, True)
            ' The parameter tree starts with one ticked graph, of static pressure.
            Assert.True(.tvw_ProfileParameters.tvw_Params.Nodes(0).Checked)
            .btn_Apply.PerformClick()
            Assert.Equal("", .lbl_Error.Text)
        End With
        Assert.Empty(Dialogs.Messages)
        ' Static pressure from the inlet (14.8 psia) to the outlet (14.7 psia) along the 1000 ft pipe.
        Dim Points As New List(Of DevExpress.XtraCharts.SeriesPoint)(FORMGraph.GRA_Data.Series(0).Points.Cast(Of DevExpress.XtraCharts.SeriesPoint)())
        Assert.InRange(Points.First().Values(0), 14.79, 14.81)
        Assert.InRange(Points.Last().Values(0), 14.69, 14.71)
        Assert.Equal(1000.0, Points.Last().NumericalArgument, 1)
    End Sub

End Class
