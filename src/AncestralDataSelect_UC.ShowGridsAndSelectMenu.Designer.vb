Partial Class AncestralDataSelect_UC
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents GRD_General As RENVEVIAGrid
    Public WithEvents BTN_SelectNone_General As System.Windows.Forms.Button
    Public WithEvents BTN_SelectAll_General As System.Windows.Forms.Button
    Public WithEvents BTN_SelectInvert_General As System.Windows.Forms.Button
    Friend WithEvents LBL_ScenariosSelected As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents OPT_CollapseJctMD As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ExpandJctMD As System.Windows.Forms.RadioButton
    Public WithEvents OPT_CollapseSelectedJctMD As System.Windows.Forms.RadioButton
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Public WithEvents OPT_CollapseMDPipes As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ExpandMDPipes As System.Windows.Forms.RadioButton
    Public WithEvents OPT_CollapseSelectedMDPipes As System.Windows.Forms.RadioButton
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Public WithEvents LBL_JctInputCount As System.Windows.Forms.Label
    Public WithEvents LBL_PipeInputCount As System.Windows.Forms.Label
    Public WithEvents BTN_MDJctParams As System.Windows.Forms.Button
    Public WithEvents BTN_MDPipeParams As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Public WithEvents OPT_ShowJcts_CollapseAll As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowJcts_ExpandAll As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowJcts_ExpandSelected As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents OPT_ShowPipes_CollapseAll As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowPipes_ExpandAll As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowPipes_ExpandSelected As System.Windows.Forms.RadioButton
    Friend WithEvents GRD_ShowJcts As RENVEVIAGrid
    Friend WithEvents GRD_ShowPipes As RENVEVIAGrid
    Friend WithEvents IMGs_Tree As System.Windows.Forms.ImageList
    Public WithEvents CMB_JunctionTypes As AFTComboBox
    Public WithEvents LBL_NumSelectedGeneral As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Public WithEvents OPT_CollapseAll_General As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ExpandAll_General As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ExpandSelected_General As System.Windows.Forms.RadioButton
    Friend WithEvents mSelectScenarios As ContextMenuStrip
    Friend WithEvents cSelectParent As ToolStripMenuItem
    Friend WithEvents cSelectAncestors As ToolStripMenuItem
    Friend WithEvents cSelectDescendants As ToolStripMenuItem
    Friend WithEvents cSelectBranch As ToolStripMenuItem
    Friend WithEvents cSelectSiblings As ToolStripMenuItem
    Friend WithEvents cSelectChildren As ToolStripMenuItem
End Class
