Partial Class OutputForm
    Inherits System.Windows.Forms.Form

    Public WithEvents GRD_PipeComposition As RENVEVIAGrid
    Public WithEvents GRD_JctComposition As RENVEVIAGrid
    Public WithEvents GRD_PipeConstraints As RENVEVIAGrid
    Public WithEvents GRD_PipeOptOutput As RENVEVIAGrid
    Public WithEvents GRD_CostReport As RENVEVIAGrid
    Public WithEvents GRD_PipeDBSource As RENVEVIAGrid
    Public WithEvents GRD_JunctionDBSource As RENVEVIAGrid
    Public WithEvents GRD_PipeHeatTransfer As RENVEVIAGrid
    Public WithEvents GRD_TransientPipeOutput As RENVEVIAGrid
    Public WithEvents GRD_JunctionTransient As RENVEVIAGrid
    Public WithEvents GRD_GSCVariables As RENVEVIAGrid
    Public WithEvents GRD_GSCGoals As RENVEVIAGrid
    Public WithEvents GRD_PipeInternal As RENVEVIAGrid
    Public WithEvents GRD_TransientPipeMaxMin As RENVEVIAGrid
    Public WithEvents SLD_TransientGrid As TrackBar
    Public WithEvents GRD_PipeSlurry As RENVEVIAGrid
    Public WithEvents GRD_PipeSlurryTransient As RENVEVIAGrid

End Class
