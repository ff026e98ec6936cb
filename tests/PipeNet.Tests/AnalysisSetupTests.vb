' Analysis setup jobs: the cost settings, the solution control's limits and its advanced defaults, each from the main window.
Public Class AnalysisSetupTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    <Fact>
    Public Sub CostSettingsOkStoresTheSystemLife()
        BuildTwoPressureModel()
        Dialogs.Answer(Of OptimizationControlForm)(
            Sub(frm)
                frm.TXT_Life.Text = "17"
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_AnalysisOptimization()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(17.0, CDbl(CostSettings.SystemLife))
    End Sub

    <Fact>
    Public Sub SolutionAdvancedSetAsDefaultWritesTheIni()
        BuildTwoPressureModel()
        Dim Before As String = IO.File.ReadAllText(INI_FileName)
        Dialogs.Answer(Of SolutionControlForm)(
            Sub(frm)
                ' The button sits on the advanced tab.
                Dim Page As Control = frm.BTN_AdvSetAsDefault.Parent
                While Not TypeOf Page Is TabPage
                    Page = Page.Parent
                End While
                frm.SSTab.SelectedTab = CType(Page, TabPage)
                frm.BTN_AdvSetAsDefault.PerformClick()
                frm.BTN_Cancel.PerformClick()
            End Sub)
        Dialogs.AnswerMessage(DialogResult.Yes)
        FORMMDI.MNU_AnalysisSolution()
        Assert.Single(Dialogs.Messages)
        Assert.DoesNotContain("[Advanced Solution Parameters]", Before)
        Assert.Contains("PressureMinAllowed= " & CDecimalWrite(ToSTR(SolutionData.PressureMinAllowed)), IO.File.ReadAllText(INI_FileName))
    End Sub

    <Fact>
    Public Sub SolutionControlRefusesZeroIterationsThenStoresALimit()
        BuildTwoPressureModel()
        Dim StayedOpen As Boolean
        Dialogs.Answer(Of SolutionControlForm)(
            Sub(frm)
                frm.TXT_MaxIterations.Text = "0"
                frm.BTN_OK.PerformClick()
                StayedOpen = frm.Visible
                frm.TXT_MaxIterations.Text = "500"
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_AnalysisSolution()
        Assert.True(StayedOpen)
        Assert.Single(Dialogs.Messages)
        Assert.Equal(500, SolutionData.MaxIterations)
    End Sub

End Class
