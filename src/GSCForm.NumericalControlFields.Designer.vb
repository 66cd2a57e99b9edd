Partial Class GSCForm
    Inherits System.Windows.Forms.Form

    Public WithEvents TXT_MaxSubIterations As System.Windows.Forms.TextBox
    Public WithEvents TXT_ConsecutiveSubIterations As System.Windows.Forms.TextBox
    Public WithEvents TXT_MaxIterations As System.Windows.Forms.TextBox
    Public WithEvents TXT_ConsecutiveIterations As System.Windows.Forms.TextBox
    Public WithEvents LBL_MaxSubIterations As System.Windows.Forms.Label
    Public WithEvents LBL_ConsecutiveSubIterations As System.Windows.Forms.Label
    Public WithEvents LBL_MaxIterations As System.Windows.Forms.Label
    Public WithEvents LBL_ConsecutiveIterations As System.Windows.Forms.Label
    Public WithEvents FRM_Iterations As System.Windows.Forms.GroupBox
    Public WithEvents TXT_AbsoluteObjConvergence As System.Windows.Forms.TextBox
    Public WithEvents TXT_RelativeObjConvergence As System.Windows.Forms.TextBox
    Public WithEvents LBL_AbsoluteObjConvergence As System.Windows.Forms.Label
    Public WithEvents LBL_RelativeObjConvergence As System.Windows.Forms.Label
    Public WithEvents FRM_HardConvergence As System.Windows.Forms.GroupBox
    Public WithEvents CMB_GradientMethod As AFTComboBox
    Public WithEvents TXT_AbsoluteFiniteDifference As System.Windows.Forms.TextBox
    Public WithEvents TXT_RelativeFiniteDifference As System.Windows.Forms.TextBox
    Public WithEvents LBL_GradientMethod As System.Windows.Forms.Label
    Public WithEvents LBL_AbsoluteFiniteDifference As System.Windows.Forms.Label
    Public WithEvents LBL_RelativeFiniteDifference As System.Windows.Forms.Label
    Public WithEvents FRM_Gradient As System.Windows.Forms.GroupBox
    Public WithEvents LBL_NumericalInfo As System.Windows.Forms.Label
    Public WithEvents LBL_Description As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_3 As System.Windows.Forms.Panel
    Public WithEvents TAB_NumericalControl As RENVEVIATabPage
    Public WithEvents TAB_Specs As RENVEVIATabControl
    Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
End Class
