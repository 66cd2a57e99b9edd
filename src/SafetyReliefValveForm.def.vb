' Declares fifteen public WithEvents control fields of the partial ReliefValveForm (labels, a
' panel, buttons, a radio button, an AFTCheckedListBox and two AFTComboBox fields), so any method
' whose Handles clause names one of them is hooked to that control's events once the field is
' assigned.
Partial Class ReliefValveForm
    Inherits Form

#Region "   Control Prototypes"

    Public WithEvents Label3 As Label
    Public WithEvents _FRM_DesignAlerts As Panel
    Public WithEvents Label1 As Label
    Public WithEvents BTN_DAInvert As Button
    Public WithEvents BTN_DAAll As Button
    Public WithEvents BTN_DANone As Button
    Public WithEvents BTN_DAManager As Button
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox
    Public WithEvents CMB_RemoteSetpointUnits_Low As AFTComboBox
    Public WithEvents CMB_RemoteSetpointUnits_High As AFTComboBox
    Public WithEvents LBL_CdA As Label
    Public WithEvents LBL_OrificeCd As Label
    Public WithEvents LBL_OrificeEffArea As Label
    Public WithEvents OPT_AreaSource_User As RadioButton
    Public WithEvents BTN_ShowCVOpenPctGraph As Button

#End Region

End Class
