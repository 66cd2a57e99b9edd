Partial Class OutputForm
    Inherits System.Windows.Forms.Form

    Public WithEvents GRD_PipeComposition As AFTGrid
    Public WithEvents GRD_JctComposition As AFTGrid
    Public WithEvents GRD_PipeConstraints As AFTGrid
    Public WithEvents GRD_PipeOptOutput As AFTGrid
    Public WithEvents GRD_CostReport As AFTGrid
    Public WithEvents GRD_PipeDBSource As AFTGrid
    Public WithEvents GRD_JunctionDBSource As AFTGrid
    Public WithEvents GRD_PipeHeatTransfer As AFTGrid
    Public WithEvents GRD_TransientPipeOutput As AFTGrid
    Public WithEvents GRD_JunctionTransient As AFTGrid
    Public WithEvents GRD_GSCVariables As AFTGrid
    Public WithEvents GRD_GSCGoals As AFTGrid
    Public WithEvents GRD_PipeInternal As AFTGrid
    Public WithEvents GRD_TransientPipeMaxMin As AFTGrid
    Public WithEvents SLD_TransientGrid As TrackBar
    Public WithEvents GRD_PipeSlurry As AFTGrid
    Public WithEvents GRD_PipeSlurryTransient As AFTGrid

End Class
