Imports AFT
Imports Northwoods.Go
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports MatLib
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting

Partial Class WorkspaceForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents DiagramWS As AFTDiagram
    Friend WithEvents panelAlign As Panel
    Public WithEvents OPT_JctLabLoc_TopRight As RadioButton
    Public WithEvents OPT_JctLabLoc_BottomRight As RadioButton
    Public WithEvents OPT_JctLabLoc_Bottom As RadioButton
    Public WithEvents OPT_JctLabLoc_BottomLeft As RadioButton
    Public WithEvents OPT_JctLabLoc_Left As RadioButton
    Public WithEvents IMG_JctLab As PictureBox
    Public WithEvents OPT_JctLabLoc_Top As RadioButton
    Public WithEvents OPT_JctLabLoc_Right As RadioButton
    Public WithEvents OPT_JctLabLoc_TopLeft As RadioButton
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents PanelZoomCustom As Panel
    Friend WithEvents txtZoom As TextBox
    Friend WithEvents lblSize As Label
    Friend WithEvents tbZoom As TrackBar
    Friend WithEvents TooltipTools As AFTTooltipHTML2
    Friend WithEvents IMGToolbox01 As ToolStripButton
    Friend WithEvents IMGToolbox02 As ToolStripButton
    Friend WithEvents IMGToolbox03 As ToolStripButton
    Friend WithEvents IMGToolbox04 As ToolStripButton
    Friend WithEvents IMGToolbox05 As ToolStripButton
    Friend WithEvents IMGToolbox06 As ToolStripButton
    Friend WithEvents IMGToolbox07 As ToolStripButton
    Friend WithEvents IMGToolbox08 As ToolStripButton
    Friend WithEvents IMGToolbox09 As ToolStripButton
    Friend WithEvents IMGToolbox10 As ToolStripButton
    Friend WithEvents IMGToolbox11 As ToolStripButton
    Friend WithEvents IMGToolbox12 As ToolStripButton
    Friend WithEvents IMGToolbox13 As ToolStripButton
    Friend WithEvents IMGToolbox14 As ToolStripButton
    Friend WithEvents IMGToolbox15 As ToolStripButton
    Friend WithEvents IMGToolbox16 As ToolStripButton
    Friend WithEvents IMGToolbox17 As ToolStripButton
    Friend WithEvents IMGToolbox18 As ToolStripButton
    Friend WithEvents IMGToolbox19 As ToolStripButton
    Friend WithEvents IMGToolbox20 As ToolStripButton
    Friend WithEvents IMGToolbox21 As ToolStripButton
    Friend WithEvents IMGToolbox22 As ToolStripButton
    Friend WithEvents IMGToolbox23 As ToolStripButton
    Friend WithEvents IMGToolbox24 As ToolStripButton
    Friend WithEvents IMGToolbox25 As ToolStripButton
    Friend WithEvents IMGToolbox26 As ToolStripButton
    Friend WithEvents IMGToolbox27 As ToolStripButton
    Friend WithEvents TooltipLabel As ToolStripLabel
    Friend WithEvents ToolboxPipe As ToolStripButton
    Friend WithEvents ToolboxAnnotation As ToolStripButton
    Friend WithEvents TimerRightMouseDown As System.Windows.Forms.Timer
    Friend WithEvents cmDock As ContextMenuStrip
    Friend WithEvents cmToolbar As ContextMenuStrip
    Friend WithEvents SetAsDefaultToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents UserDefaultsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FathomDefaultsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tbsepColor As ToolStripSeparator
    Friend WithEvents SetAllJunctionColorsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AlternateIconsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents pnlUndefined As Panel
    Friend WithEvents pnlDiagram As AFTPanel
End Class
