Partial Class Output_Form
    Inherits System.Windows.Forms.Form

    Public PrintFormat As New PrintFormatProps(Me)
    Private mvarGridTagJctConstraints As New SortedList(Of Integer, String)
    Private mvarGridTagJctAll(29) As String
    Private mvarGridTagSummary(11) As String
    Private GRDLST_JunctionOutput As New List(Of Output_Form.JunctionOutputGrid)
    Private GRDLST_JunctionConstraints As New List(Of Output_Form.JunctionConstraintsGrid)
    Private GRDLST_Summary As New List(Of Output_Form.SummaryGrid)
    Private LoadingResults As Boolean = False
    Private ViewResultsQueue As New Queue(Of Tuple(Of Boolean, Boolean, Boolean, Integer))

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)

        If Disposing Then
            If gv = False Then
                gv = True
            End If
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)

    End Sub

    Public WithEvents LST_SonicChoking As System.Windows.Forms.ListBox
    Public WithEvents LST_EventMessagesByTime As System.Windows.Forms.ListBox
    Public WithEvents LST_EventMessagesByJct As System.Windows.Forms.ListBox
    Public WithEvents BTN_TimeStep_ToEnd As System.Windows.Forms.Button
    Public WithEvents BTN_TimeStep_ForwardOne As System.Windows.Forms.Button
    Public WithEvents SLD_TimeStep As System.Windows.Forms.TrackBar
    Public WithEvents BTN_TimeStep_ToBeginning As System.Windows.Forms.Button
    Public WithEvents BTN_TimeStep_BackOne As System.Windows.Forms.Button
    Public WithEvents LBL_TimeStep As System.Windows.Forms.Label
    Public WithEvents PIC_TimeStep As System.Windows.Forms.Panel
    Public WithEvents GRD_PipeOutput As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_JunctionLoss As CodeBase.RENVEVIAGrid
    Public WithEvents LST_GeneralOutput As System.Windows.Forms.ListBox
    Public WithEvents GRD_PipeComposition As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_JctComposition As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_PipeConstraints As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_PipeOptOutput As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_CostReport As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_PipeDBSource As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_JunctionDBSource As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_PipeHeatTransfer As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_TransientPipeOutput As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_JunctionTransient As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_GSCVariables As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_GSCGoals As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_PipeInternal As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_TransientPipeMaxMin As CodeBase.RENVEVIAGrid
End Class
