Imports DevExpress.XtraNavBar
Imports DevExpress.XtraEditors
Partial Class SizingConfigPanelForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents PNL_SizingButtonControl As AFTPanel
    Friend WithEvents SCL_SizingButtons As DevExpress.XtraEditors.XtraScrollableControl
    Friend WithEvents PNL_SizingButtonPanel As DevExpress.XtraBars.Docking2010.WindowsUIButtonPanel
    Friend WithEvents BTN_ButtonPanelLeft As System.Windows.Forms.Button
    Friend WithEvents BTN_ButtonPanelRight As System.Windows.Forms.Button
    Friend WithEvents PNL_Description As DevExpress.XtraEditors.GroupControl
    Private WithEvents TileGroup3 As DevExpress.XtraEditors.TileGroup
    Friend WithEvents LBL_DescriptionTextHTML As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BTN_DockTop As System.Windows.Forms.Button
    Friend WithEvents BTN_DockBottom As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PNL_UndefinedItems As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FRM_DBModify_Buttons As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents BTN_Contract As System.Windows.Forms.Button
    Friend WithEvents BTN_Expand As System.Windows.Forms.Button
    Friend WithEvents BTN_SizingLevel As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents barAnimate As DevExpress.XtraBars.Bar
    Friend WithEvents BarAndDockingController1 As DevExpress.XtraBars.BarAndDockingController
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents BAR_SizingTools As DevExpress.XtraBars.Bar
    Friend WithEvents BTN_Lock As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BTN_Undo As RENVEVIABarButtonItem
    Friend WithEvents RepositoryItemTextEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemTextEdit5 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemZoomTrackBar3 As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
    Friend WithEvents RepositoryItemZoomTrackBar2 As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents RepositoryItemZoomTrackBar1 As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
    Friend WithEvents RepositoryItemMarqueeProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar
    Friend WithEvents RepositoryItemColorPickEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemColorPickEdit
    Friend WithEvents RepositoryItemColorPickEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemColorPickEdit
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemTextEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents RepositoryItemComboBox2 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents RepositoryItemTextEdit4 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemTrackBar1 As DevExpress.XtraEditors.Repository.RepositoryItemTrackBar
    Friend WithEvents BTN_LockAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BTN_UnlockAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents RTB_ObjectiveItems As System.Windows.Forms.RichTextBox
    Friend WithEvents RTB_CostDBsItems As System.Windows.Forms.RichTextBox
    Friend WithEvents RTB_CandidateSetstems As System.Windows.Forms.RichTextBox
    Friend WithEvents BTN_ShowPanel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RTB_DesignReqItems As System.Windows.Forms.RichTextBox
    Friend WithEvents NVB_Status As NavBarControl
    Friend WithEvents GRP_Objective As NavBarGroup
    Friend WithEvents GRP_CandSets As NavBarGroup
    Friend WithEvents GRP_CostDBs As NavBarGroup
    Friend WithEvents GRP_DesReqs As NavBarGroup
End Class
