<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OutputForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            Static bx As Boolean
            If Not bx Then
                bx = True
            End If
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents LST_SonicChoking As System.Windows.Forms.ListBox
    Public WithEvents LST_EventMessagesByTime As System.Windows.Forms.ListBox
    Public WithEvents LST_EventMessagesByJct As System.Windows.Forms.ListBox
    Public WithEvents BTN_TimeStep_ToEnd As System.Windows.Forms.Button
    Public WithEvents BTN_TimeStep_ForwardOne As System.Windows.Forms.Button
    Public WithEvents SLD_TimeStep As System.Windows.Forms.TrackBar
    Public WithEvents BTN_TimeStep_ToBeginning As System.Windows.Forms.Button
    Public WithEvents BTN_TimeStep_BackOne As System.Windows.Forms.Button
    Public WithEvents LBL_TimeStep As System.Windows.Forms.Label
    Public WithEvents PIC_TimeStep As System.Windows.Forms.Panel
    Public WithEvents GRD_PipeOutput As RENVEVIAGrid
    Public WithEvents GRD_JunctionLoss As RENVEVIAGrid
    Public WithEvents LST_GeneralWarnings As System.Windows.Forms.ListBox
    Public WithEvents LST_GeneralOutput As System.Windows.Forms.ListBox
    Friend WithEvents TAB_GeneralOutput As RENVEVIATabControl
    Friend WithEvents TAB_Warnings As RENVEVIATabPage
    Friend WithEvents TAB_General As RENVEVIATabPage
    Friend WithEvents TAB_PipeOutput As RENVEVIATabControl
    Friend WithEvents TAB_Pipes As RENVEVIATabPage
    Friend WithEvents TAB_JunctionOutput As RENVEVIATabControl
    Friend WithEvents TAB_All_Junctions As RENVEVIATabPage
    Friend WithEvents lbltop As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlTabs As AFTPanel
    Friend WithEvents P3 As AFTPanelXpand
    Friend WithEvents s2 As System.Windows.Forms.Splitter
    Friend WithEvents P2 As AFTPanelXpand
    Friend WithEvents s1 As System.Windows.Forms.Splitter
    Friend WithEvents P1 As AFTPanelXpand
    Friend WithEvents mQuickGraphUnits As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mQuickGraph As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mChangeUnits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlPipeTimeSlider As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents AftListCopy1 As AFTListCopy
    Friend WithEvents mPipeHxResultsDiagram As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPumpResultsDiagram As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mValveResultsDiagram As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mExcelSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mExcelLinkAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mExcelManage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mNoteSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mNoteAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSepDA As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mCreateDesignAlert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSepFind As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mFindOnWorkspace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSort As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSortAsc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSortDesc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MSortSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mSortAscAbs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSortDescAbs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mDiagSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mCopySep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPropertiesSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents SBR As DevExpress.XtraBars.Bar
    Friend WithEvents AftLabelPoweredBy1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BTN_AlertText As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents tb_Zoom100 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents tb_ZoomGlobalTrack As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemZoomTrackBar1 As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
    Friend WithEvents SBR_Text As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemHyperLinkEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents mNoteEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mNoteDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mNoteCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController

End Class
