Partial Class BranchForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents OPT_IncludeCost_DoNotInclude As System.Windows.Forms.RadioButton
    Friend WithEvents FRM_Sizing As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_CostDBDesc As System.Windows.Forms.Label
    Friend WithEvents _FRM_TabFolder_3 As System.Windows.Forms.Panel
    Friend WithEvents TAB_Sizing As RENVEVIATabPage
    Friend WithEvents TXT_Notes As System.Windows.Forms.TextBox
    Friend WithEvents BTN_ClearText As System.Windows.Forms.Button
    Friend WithEvents _FRM_TabFolder_4 As System.Windows.Forms.Panel
    Friend WithEvents TAB_Notes As RENVEVIATabPage
    Friend WithEvents LST_Undefined As AFTListBox
    Friend WithEvents LBL_Undefined As System.Windows.Forms.Label
    Friend WithEvents _FRM_TabFolder_5 As System.Windows.Forms.Panel
    Friend WithEvents TAB_Status As RENVEVIATabPage
    Friend WithEvents LBL_ReadOnly As System.Windows.Forms.Label
    Friend WithEvents LBL_JctNumber As System.Windows.Forms.Label
    Friend WithEvents LBL_SameAs As System.Windows.Forms.Label
    Friend WithEvents LBL_Name As System.Windows.Forms.Label
    Friend WithEvents LBL_CustomList As System.Windows.Forms.Label
End Class
