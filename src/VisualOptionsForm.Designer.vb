Partial Class VisualOptionsForm
    Inherits System.Windows.Forms.Form

    Public WithEvents BTN_SetAsDefault As System.Windows.Forms.Button
    Public WithEvents BTN_UserDefault As System.Windows.Forms.Button
    Public WithEvents CHK_AutoRefresh As System.Windows.Forms.CheckBox
    Public WithEvents OPT_InputOutput_TransientOutput As System.Windows.Forms.RadioButton
    Public WithEvents OPT_InputOutput_Output As System.Windows.Forms.RadioButton
    Public WithEvents OPT_InputOutput_Input As System.Windows.Forms.RadioButton
    Public WithEvents FRM_InputOutputMode As System.Windows.Forms.GroupBox
    Public WithEvents CHK_DB As System.Windows.Forms.CheckBox
    Public WithEvents BTN_DefaultLocation As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_RecallOptions As System.Windows.Forms.Button
    Public WithEvents BTN_SaveOptions As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Show As System.Windows.Forms.Button
End Class
