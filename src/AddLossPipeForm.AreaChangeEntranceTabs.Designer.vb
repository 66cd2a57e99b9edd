Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid.Classic

Partial Class AddLossPipeForm
	Inherits System.Windows.Forms.Form

    Public WithEvents CMB_AreaChangeAreaRatio As AFTComboBox
    Public WithEvents CMB_AreaChangeAngle As AFTComboBox
    Public WithEvents OPT_Shape_Conical As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Shape_Abrupt As System.Windows.Forms.RadioButton
    Public WithEvents LBL_AreaChangeAngleHeader As System.Windows.Forms.Label
    Public WithEvents FRA_AreaChangeShape As System.Windows.Forms.GroupBox
    Public WithEvents BTN_AddLoss As System.Windows.Forms.Button
    Public WithEvents LBL_AreaChangeSource As System.Windows.Forms.Label
    Public WithEvents LBL_AreaRatioHeader As System.Windows.Forms.Label
    Public WithEvents LBL_AvailableK As System.Windows.Forms.Label
    Public WithEvents LBL_LossK_AreaChanges As System.Windows.Forms.Label
    Public WithEvents FRA_Available As System.Windows.Forms.GroupBox
    Public WithEvents LST_PipeLosses As AFTListBox
    Public WithEvents BTN_DeleteLoss As System.Windows.Forms.Button
    Public WithEvents TXT_EditQuant As System.Windows.Forms.TextBox
    Public WithEvents IMG_Component_AreaChanges As System.Windows.Forms.PictureBox
    Public WithEvents LBL_EditQuant As System.Windows.Forms.Label
    Public WithEvents LBL_TitleTotalK_AreaChanges As System.Windows.Forms.Label
    Public WithEvents LBL_TotalK_AreaChanges As System.Windows.Forms.Label
    Public WithEvents LBL_ComponentTitle_AreaChanges As System.Windows.Forms.Label
    Public WithEvents LBL_KTitle_AreaChanges As System.Windows.Forms.Label
    Public WithEvents LBL_QuantityTitle_AreaChanges As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_5 As System.Windows.Forms.Panel
    Public WithEvents TAB_AreaChanges As RENVEVIATabPage
    Public WithEvents OPT_GridCollapseAll_EntranceExits As System.Windows.Forms.RadioButton
    Public WithEvents OPT_GridShowAll_EntranceExits As System.Windows.Forms.RadioButton
    Public WithEvents OPT_GridCollapseToUsed_EntranceExits As System.Windows.Forms.RadioButton
    Public WithEvents CHK_Entrance_User As System.Windows.Forms.CheckBox
    Public WithEvents CHK_Entrance_Crane As System.Windows.Forms.CheckBox
    Public WithEvents FRM_Source_EntranceExits As GroupBox
    Public WithEvents GRD_AddLoss_EntranceExits As C1FlexGridClassic
    Public WithEvents LBL_LossK_EntranceExits As Label
    Public WithEvents LBL_ItemInfo_EntranceExits As Label
    Public WithEvents LBL_ItemLossHeader_EntranceExits As Label
    Public WithEvents LBL_ItemLoss_EntranceExits As Label
    Public WithEvents IMG_Component_EntranceExits As PictureBox
    Public WithEvents LBL_TotalK_EntranceExits As Label
    Public WithEvents LBL_TitleTotalK_EntranceExits As Label
    Public WithEvents _FRM_TabFolder_6 As Panel
    Public WithEvents TAB_EntranceExits As RENVEVIATabPage
    Public WithEvents OPT_GridCollapseAll_Others As System.Windows.Forms.RadioButton
    Public WithEvents OPT_GridShowAll_Others As System.Windows.Forms.RadioButton
    Public WithEvents OPT_GridCollapseToUsed_Others As System.Windows.Forms.RadioButton
    Public WithEvents CHK_Other_User As System.Windows.Forms.CheckBox
    Public WithEvents CMB_OtherTypes As AFTComboBox
    Public WithEvents CHK_Other_Idelchik As System.Windows.Forms.CheckBox
    Public WithEvents CHK_Other_Miller As System.Windows.Forms.CheckBox
    Public WithEvents LBL_OtherTypeTitle As System.Windows.Forms.Label
    Public WithEvents FRM_Source_Others As GroupBox
    Public WithEvents GRD_AddLoss_Others As C1FlexGridClassic
    Public WithEvents LBL_LossK_Others As Label
    Public WithEvents LBL_ItemInfo_Others As Label
End Class
