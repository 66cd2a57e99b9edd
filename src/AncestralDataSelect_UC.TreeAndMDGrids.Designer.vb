Partial Class AncestralDataSelect_UC
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents OPT_Sibling As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_Exhaustive As System.Windows.Forms.RadioButton

    Friend WithEvents TVW_ScenList As System.Windows.Forms.TreeView
    Friend WithEvents ACC_Selections As DevExpress.XtraBars.Navigation.AccordionControl
    Friend WithEvents ACC_PipesJctsToShow As DevExpress.XtraBars.Navigation.AccordionControlElement
    Friend WithEvents ACC_PipeJctProps As DevExpress.XtraBars.Navigation.AccordionControlElement
    Friend WithEvents OPT_Custom As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_MyBranch As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_MeVParent As System.Windows.Forms.RadioButton
    Friend WithEvents AccordionContentContainer2 As DevExpress.XtraBars.Navigation.AccordionContentContainer
    Friend WithEvents AccordionContentContainer3 As DevExpress.XtraBars.Navigation.AccordionContentContainer
    Public WithEvents LBL_JctCount As System.Windows.Forms.Label
    Public WithEvents BTN_SelectJcts_Workspace As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJcts_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_SelectSpecialJcts As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJcts_All As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJcts_None As System.Windows.Forms.Button
    Public WithEvents LBL_PipeCount As System.Windows.Forms.Label
    Public WithEvents BTN_SelectPipes_Workspace As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipes_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_SelectSpecialPipes As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipes_All As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipes_None As System.Windows.Forms.Button
    Friend WithEvents AccordionContentContainer4 As DevExpress.XtraBars.Navigation.AccordionContentContainer
    Friend WithEvents ACC_GenProps As DevExpress.XtraBars.Navigation.AccordionControlElement
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BTN_ExpandAll As System.Windows.Forms.Button
    Friend WithEvents BTN_ExpandSelected As System.Windows.Forms.Button
    Friend WithEvents BTN_ContractAll As System.Windows.Forms.Button
    Public WithEvents BTN_UncheckAllTree As System.Windows.Forms.Button
    Public WithEvents BTN_CheckAllTree As System.Windows.Forms.Button
    Public WithEvents BTN_InvertCheckTree As System.Windows.Forms.Button
    Public WithEvents BTN_NoPipeParams As System.Windows.Forms.Button
    Public WithEvents BTN_AllPipeParams As System.Windows.Forms.Button
    Public WithEvents BTN_InvertPipeParams As System.Windows.Forms.Button
    Friend WithEvents GRD_MDPipes As RENVEVIAGrid
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents BTN_NoJctParams As System.Windows.Forms.Button
    Public WithEvents BTN_AllJctParams As System.Windows.Forms.Button
    Public WithEvents BTN_InvertJctParams As System.Windows.Forms.Button
    Friend WithEvents GRD_MDJcts As RENVEVIAGrid
End Class
