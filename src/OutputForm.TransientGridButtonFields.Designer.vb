Partial Class OutputForm
    Inherits System.Windows.Forms.Form

    Public WithEvents BTN_TransientGrid_ToEnd As System.Windows.Forms.Button
    Public WithEvents BTN_TransientGrid_ForwardOne As System.Windows.Forms.Button
    Public WithEvents BTN_TransientGrid_ToBeginning As System.Windows.Forms.Button
    Public WithEvents BTN_TransientGrid_BackOne As System.Windows.Forms.Button
    Public WithEvents LBL_Directions As System.Windows.Forms.Label
    Friend WithEvents RenveviaListCopy1 As CodeBase.AFTListCopy
    Public WithEvents GRD_ForceSummary As CodeBase.RENVEVIAGrid
    Public WithEvents LST_PFA As System.Windows.Forms.ListBox
    Public WithEvents LST_Standards As System.Windows.Forms.ListBox
    Friend WithEvents RenveviaLabelPoweredBy1 As DevExpress.XtraBars.BarStaticItem
End Class
