Partial Class OutputForm
    Inherits System.Windows.Forms.Form

    Public WithEvents GRD_PipeDBSource As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_JunctionDBSource As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_PipeHeatTransfer As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_TransientPipeOutput As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_JunctionTransient As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_GSCVariables As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_GSCGoals As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_PipeInternal As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_TransientPipeMaxMin As CodeBase.RENVEVIAGrid
    Public WithEvents SLD_TransientGrid As System.Windows.Forms.TrackBar
    Public WithEvents GRD_PipeSlurry As CodeBase.RENVEVIAGrid
    Public WithEvents GRD_PipeSlurryTransient As CodeBase.RENVEVIAGrid

End Class
