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

    ' Analysis > Run, then Graph Results.
    Private Shared Sub RunAndShowGraphs()
        FORMMDI.MNU_AnalysisRun()
        Assert.True(SolverConverged, SolverMessage)
        FORMMDI.SetActiveForm(FormGraphTabber)
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
    End Sub

    Private Shared Function Points(ByVal s As DevExpress.XtraCharts.Series) As List(Of DevExpress.XtraCharts.SeriesPoint)
        Return s.Points.Cast(Of DevExpress.XtraCharts.SeriesPoint)().ToList()
    End Function

    ' Profile of pipe 1 (14.8 to 14.7 psia) with kPa picked in the Units cell of its tree:
    ' 14.8 x 6.894757 = 102.042 kPa at the inlet, 14.7 x 6.894757 = 101.353 kPa at the outlet.
    <Fact>
    Public Sub UnitsPickedInTheParameterTreeAreTheGraphsUnits()
        BuildTwoPressureModel()
        RunAndShowGraphs()
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_Profile
            .chklst_ProfilePipes.SetItemChecked(0, True)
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

End Class
