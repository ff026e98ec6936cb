Option Strict Off
Option Explicit On

Partial Module OUTPUT

    ' OutputData.MultiScenDisplay: which scenarios the output window shows. All0_View0 shows the
    ' current scenario's results only, which is the only view this version's solver writes.
    Public Enum MutliScenEnum
        All0_View0 = 0
    End Enum

    ' Opens the result files of the other scenarios shown beside the current one. This version
    ' keeps only the current scenario's results, in memory (SolveMod), so there is no file to
    ' open: the readers fall back to those results.
    Public Sub OpenMSOutputFiles()
    End Sub

    ' Closes what OpenMSOutputFiles opened: nothing in this version.
    Public Sub CloseMSOutputFiles()
    End Sub

    ' Lays out the output window after its grids were rebuilt: the output toolbar spans the
    ' window, the panel box fills the window below its top strip and the panels of the tabs are
    ' re-expanded, as a resize of the window does.
    Public Sub ArrangeFormOutput()
        If FORMOutput Is Nothing Then Exit Sub
        FORMMenus.tsb_Output.Width = FORMOutput.Width
        FORMOutput.pnlTabs.Dock = DockStyle.Fill
        FORMOutput.pnlTabs.BringToFront()
        RENVEVIAPanelXpand.ExpandAllPanels(FORMOutput.pnlTabs, False)
    End Sub

End Module
