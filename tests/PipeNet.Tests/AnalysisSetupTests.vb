' Analysis setup jobs: the cost settings, the solution control's limits and its advanced defaults, each from the main window; the sizing panel's design requirements.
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

    ' View, Cost Application Manager with costs calculated lists every pipe and junction.
    <Fact>
    Public Sub CostApplicationManagerListsThePipesAndJunctions()
        BuildTwoPressureModel()
        FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelCostReportOnly)
        Dim Objects As New List(Of String)
        Dialogs.Answer(Of CostApplyMgrForm)(
            Sub(frm)
                For r As Integer = 1 To frm.GRD_CostApply.Rows - 1
                    Objects.Add(frm.GRD_CostApply.TextMatrix(r, 0))
                Next
                frm.BTN_Cancel.PerformClick()
            End Sub)
        FORMMDI.MNU_ViewCostAppManager()
        Assert.Empty(Dialogs.Messages)
        Assert.Contains("Pipe P1", Objects)
        Assert.Contains("Junction J1", Objects)
        Assert.Contains("Junction J2", Objects)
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

    <Fact>
    Public Sub SizingPanelDesignRequirementButtonsEditThePipeRequirements()
        BuildTwoPressureModel()
        FORMMDI.SetActiveForm(FORMSizingPanel)
        ' Objective, then the arrow steps through size/cost assignments and candidate sets to the design requirements.
        FORMSizingPanel.ReloadSelectedSizingPanel()
        For i As Integer = 1 To 3
            FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
        Next
        Dim Page As SizingDesignRequirementsUC = CType(FORMSizingPanel.SplitContainerControl1.Panel1.Controls(0), SizingDesignRequirementsUC)
        Assert.Equal("Design Requirements", FORMSizingPanel.SplitContainerControl1.Panel1.Text)
        For Each NewName As String In {"Max Velocity", "Copy Velocity", "Min Pressure"}
            Dim Name As String = NewName
            Dialogs.Answer(Of NameForm)(Sub(f)
                                            f.TXT_Name.Text = Name
                                            f.BTN_OK.PerformClick()
                                        End Sub)
        Next
        Dialogs.AnswerMessage(DialogResult.Yes)
        Page.BTN_NewDR.PerformClick()
        ' A click on the first row's name selects it.
        Dim Grid As Control = Page.GRD_DesignRequirements
        Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance
        Dim Cell As Drawing.Rectangle = CType(Grid.GetType().GetMethod("CellRect", Flags).Invoke(Grid, {1, 1}), Drawing.Rectangle)
        Dim Mouse As New MouseEventArgs(MouseButtons.Left, 1, Cell.X + 3, Cell.Y + 3, 0)
        For Each Handler As String In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
            Grid.GetType().GetMethod(Handler, Flags).Invoke(Grid, {Mouse})
        Next
        Grid.GetType().GetMethod("OnClick", Flags).Invoke(Grid, {EventArgs.Empty})
        Page.BTN_DuplicateDR.PerformClick()
        Page.BTN_RenameDR.PerformClick()
        Assert.Equal(2, PipeConstraints.NumConstraintSets)
        Assert.Equal("Min Pressure", PipeConstraints.ConstraintSet(1).SetName)
        Page.BTN_DeleteDR.PerformClick()
        Assert.Equal(1, PipeConstraints.NumConstraintSets)
        Assert.Equal("Copy Velocity", PipeConstraints.ConstraintSet(1).SetName)
        Assert.Equal("Copy Velocity", Page.GRD_DesignRequirements.TextMatrix(1, 1))
        Assert.Single(Dialogs.Messages)
    End Sub

End Class
