<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InputForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlTabs = New CodeBase.AFTPanel()
        Me.P3 = New CodeBase.AFTPanelXpand()
        Me.TAB_MDJunctions = New CodeBase.RENVEVIATabControl()
        Me.s2 = New System.Windows.Forms.Splitter()
        Me.P2 = New CodeBase.AFTPanelXpand()
        Me.TAB_MDPipes = New CodeBase.RENVEVIATabControl()
        Me.TAB_Pipes = New CodeBase.RENVEVIATabPage()
        Me.GRD_PipeInput = New CodeBase.RENVEVIAGrid()
        Me.TAB_FittingsAndLosses = New CodeBase.RENVEVIATabPage()
        Me.GRD_PipeLossInput = New CodeBase.RENVEVIAGrid()
        Me.TAB_PipeDetail = New CodeBase.RENVEVIATabPage()
        Me.LST_PipeDetail = New System.Windows.Forms.ListBox()
        Me.Pipe_Design_Alerts = New CodeBase.RENVEVIATabPage()
        Me.LST_PipeDesignAlerts = New System.Windows.Forms.ListBox()
        Me.s1 = New System.Windows.Forms.Splitter()
        Me.P1 = New CodeBase.AFTPanelXpand()
        Me.TAB_MDGeneral = New CodeBase.RENVEVIATabControl()
        Me.TAB_General = New CodeBase.RENVEVIATabPage()
        Me.LST_GeneralInput = New System.Windows.Forms.ListBox()
        Me.TAB_Notes = New CodeBase.RENVEVIATabPage()
        Me.LST_GeneralNotes = New System.Windows.Forms.ListBox()
        Me.GRD_PipeElevation = New CodeBase.RENVEVIAGrid()
        Me.LST_GeneralGSC = New System.Windows.Forms.ListBox()
        Me.LST_BillOfMaterials = New System.Windows.Forms.ListBox()
        Me.LST_JunctionTransientInput = New System.Windows.Forms.ListBox()
        Me.LST_JctRawData = New System.Windows.Forms.ListBox()
        Me.LST_JctDesignAlerts = New System.Windows.Forms.ListBox()
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.SBR = New DevExpress.XtraBars.Bar()
        Me.AftLabelPoweredBy1 = New DevExpress.XtraBars.BarStaticItem()
        Me.BTN_AlertText = New DevExpress.XtraBars.BarButtonItem()
        Me.SBR_Text = New DevExpress.XtraBars.BarStaticItem()
        Me.tb_ZoomGlobalTrack = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemZoomTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTabs.SuspendLayout()
        Me.P1.SuspendLayout()
        Me.P2.SuspendLayout()
        Me.P3.SuspendLayout()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.AllowQuickCustomization = False
        Me.BarManager1.AllowShowToolbarsPopup = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.SBR})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.AftLabelPoweredBy1, Me.BTN_AlertText, Me.SBR_Text, Me.tb_ZoomGlobalTrack})
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemZoomTrackBar1})
        Me.BarManager1.StatusBar = Me.SBR
        '
        'SBR
        '
        Me.SBR.BarName = "Status Bar"
        Me.SBR.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.SBR.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SBR_Text), New DevExpress.XtraBars.LinkPersistInfo(Me.BTN_AlertText), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_ZoomGlobalTrack), New DevExpress.XtraBars.LinkPersistInfo(Me.AftLabelPoweredBy1)})
        Me.SBR.OptionsBar.UseWholeRow = True
        Me.SBR.Text = "Status Bar"
        '
        'AftLabelPoweredBy1
        '
        Me.AftLabelPoweredBy1.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.AftLabelPoweredBy1.Name = "AftLabelPoweredBy1"
        '
        'BTN_AlertText
        '
        Me.BTN_AlertText.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.BTN_AlertText.Caption = "Alert!"
        Me.BTN_AlertText.ItemAppearance.Normal.BackColor = System.Drawing.Color.Red
        Me.BTN_AlertText.ItemAppearance.Normal.ForeColor = System.Drawing.Color.White
        Me.BTN_AlertText.Name = "BTN_AlertText"
        '
        'SBR_Text
        '
        Me.SBR_Text.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
        Me.SBR_Text.Caption = "Status"
        Me.SBR_Text.Name = "SBR_Text"
        '
        'tb_ZoomGlobalTrack
        '
        Me.tb_ZoomGlobalTrack.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.tb_ZoomGlobalTrack.Caption = "Zoom"
        Me.tb_ZoomGlobalTrack.Edit = Me.RepositoryItemZoomTrackBar1
        Me.tb_ZoomGlobalTrack.EditValue = 100
        Me.tb_ZoomGlobalTrack.Name = "tb_ZoomGlobalTrack"
        Me.tb_ZoomGlobalTrack.Size = New System.Drawing.Size(200, 16)
        '
        'RepositoryItemZoomTrackBar1
        '
        Me.RepositoryItemZoomTrackBar1.Minimum = 50
        Me.RepositoryItemZoomTrackBar1.Maximum = 200
        Me.RepositoryItemZoomTrackBar1.Name = "RepositoryItemZoomTrackBar1"
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.CausesValidation = False
        Me.StandaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControl1.Location = New System.Drawing.Point(0, 0)
        Me.StandaloneBarDockControl1.Manager = Me.BarManager1
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(900, 28)
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Manager = Me.BarManager1
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Manager = Me.BarManager1
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Manager = Me.BarManager1
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Manager = Me.BarManager1
        '
        'LST_GeneralInput
        '
        Me.LST_GeneralInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LST_GeneralInput.HorizontalScrollbar = True
        Me.LST_GeneralInput.IntegralHeight = False
        Me.LST_GeneralInput.Name = "LST_GeneralInput"
        '
        'LST_GeneralNotes
        '
        Me.LST_GeneralNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LST_GeneralNotes.HorizontalScrollbar = True
        Me.LST_GeneralNotes.IntegralHeight = False
        Me.LST_GeneralNotes.Name = "LST_GeneralNotes"
        '
        'LST_GeneralGSC
        '
        Me.LST_GeneralGSC.HorizontalScrollbar = True
        Me.LST_GeneralGSC.IntegralHeight = False
        Me.LST_GeneralGSC.Name = "LST_GeneralGSC"
        Me.LST_GeneralGSC.Visible = False
        '
        'LST_BillOfMaterials
        '
        Me.LST_BillOfMaterials.HorizontalScrollbar = True
        Me.LST_BillOfMaterials.IntegralHeight = False
        Me.LST_BillOfMaterials.Name = "LST_BillOfMaterials"
        Me.LST_BillOfMaterials.Visible = False
        '
        'TAB_General
        '
        Me.TAB_General.Controls.Add(Me.LST_GeneralInput)
        Me.TAB_General.Name = "TAB_General"
        Me.TAB_General.Padding = New System.Windows.Forms.Padding(8)
        Me.TAB_General.Tag = "1"
        Me.TAB_General.Text = "General"
        '
        'TAB_Notes
        '
        Me.TAB_Notes.Controls.Add(Me.LST_GeneralNotes)
        Me.TAB_Notes.Name = "TAB_Notes"
        Me.TAB_Notes.Padding = New System.Windows.Forms.Padding(8)
        Me.TAB_Notes.Tag = "2"
        Me.TAB_Notes.Text = "Notes"
        '
        'TAB_MDGeneral
        '
        Me.TAB_MDGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAB_MDGeneral.Name = "TAB_MDGeneral"
        Me.TAB_MDGeneral.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_General, Me.TAB_Notes})
        '
        'GRD_PipeInput
        '
        Me.GRD_PipeInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_PipeInput.Name = "GRD_PipeInput"
        '
        'GRD_PipeLossInput
        '
        Me.GRD_PipeLossInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_PipeLossInput.Name = "GRD_PipeLossInput"
        '
        'GRD_PipeElevation
        '
        Me.GRD_PipeElevation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_PipeElevation.Name = "GRD_PipeElevation"
        Me.GRD_PipeElevation.Visible = False
        '
        'LST_PipeDetail
        '
        Me.LST_PipeDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LST_PipeDetail.HorizontalScrollbar = True
        Me.LST_PipeDetail.IntegralHeight = False
        Me.LST_PipeDetail.Name = "LST_PipeDetail"
        '
        'LST_PipeDesignAlerts
        '
        Me.LST_PipeDesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LST_PipeDesignAlerts.HorizontalScrollbar = True
        Me.LST_PipeDesignAlerts.IntegralHeight = False
        Me.LST_PipeDesignAlerts.Name = "LST_PipeDesignAlerts"
        '
        'TAB_Pipes
        '
        Me.TAB_Pipes.Controls.Add(Me.GRD_PipeInput)
        Me.TAB_Pipes.Name = "TAB_Pipes"
        Me.TAB_Pipes.Padding = New System.Windows.Forms.Padding(8)
        Me.TAB_Pipes.Tag = "1"
        Me.TAB_Pipes.Text = "Pipes"
        '
        'TAB_FittingsAndLosses
        '
        Me.TAB_FittingsAndLosses.Controls.Add(Me.GRD_PipeLossInput)
        Me.TAB_FittingsAndLosses.Name = "TAB_FittingsAndLosses"
        Me.TAB_FittingsAndLosses.Padding = New System.Windows.Forms.Padding(8)
        Me.TAB_FittingsAndLosses.Tag = "2"
        Me.TAB_FittingsAndLosses.Text = "Pipe Fittings & Losses"
        '
        'TAB_PipeDetail
        '
        Me.TAB_PipeDetail.Controls.Add(Me.LST_PipeDetail)
        Me.TAB_PipeDetail.Name = "TAB_PipeDetail"
        Me.TAB_PipeDetail.Padding = New System.Windows.Forms.Padding(8)
        Me.TAB_PipeDetail.Tag = "3"
        Me.TAB_PipeDetail.Text = "Pipe Detail"
        '
        'Pipe_Design_Alerts
        '
        Me.Pipe_Design_Alerts.Controls.Add(Me.LST_PipeDesignAlerts)
        Me.Pipe_Design_Alerts.Name = "Pipe_Design_Alerts"
        Me.Pipe_Design_Alerts.Padding = New System.Windows.Forms.Padding(8)
        Me.Pipe_Design_Alerts.Tag = "4"
        Me.Pipe_Design_Alerts.Text = "Design Alerts"
        '
        'TAB_MDPipes
        '
        Me.TAB_MDPipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAB_MDPipes.Name = "TAB_MDPipes"
        Me.TAB_MDPipes.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_Pipes, Me.TAB_FittingsAndLosses, Me.TAB_PipeDetail, Me.Pipe_Design_Alerts})
        '
        'LST_JunctionTransientInput
        '
        Me.LST_JunctionTransientInput.HorizontalScrollbar = True
        Me.LST_JunctionTransientInput.IntegralHeight = False
        Me.LST_JunctionTransientInput.Name = "LST_JunctionTransientInput"
        Me.LST_JunctionTransientInput.Visible = False
        '
        'LST_JctRawData
        '
        Me.LST_JctRawData.HorizontalScrollbar = True
        Me.LST_JctRawData.IntegralHeight = False
        Me.LST_JctRawData.Name = "LST_JctRawData"
        Me.LST_JctRawData.Visible = False
        '
        'LST_JctDesignAlerts
        '
        Me.LST_JctDesignAlerts.HorizontalScrollbar = True
        Me.LST_JctDesignAlerts.IntegralHeight = False
        Me.LST_JctDesignAlerts.Name = "LST_JctDesignAlerts"
        Me.LST_JctDesignAlerts.Visible = False
        '
        'TAB_MDJunctions
        '
        Me.TAB_MDJunctions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAB_MDJunctions.Name = "TAB_MDJunctions"
        '
        'P1
        '
        Me.P1.Caption = "General"
        Me.P1.Controls.Add(Me.TAB_MDGeneral)
        Me.P1.Dock = System.Windows.Forms.DockStyle.Top
        Me.P1.ExpandedHeight = 160
        Me.P1.HasHeader = True
        Me.P1.HeaderHeight = 25
        Me.P1.IsExpanded = True
        Me.P1.Name = "P1"
        Me.P1.Size = New System.Drawing.Size(900, 160)
        '
        's1
        '
        Me.s1.Dock = System.Windows.Forms.DockStyle.Top
        Me.s1.Name = "s1"
        Me.s1.Size = New System.Drawing.Size(900, 6)
        Me.s1.TabStop = False
        '
        'P2
        '
        Me.P2.Caption = "Pipes"
        Me.P2.Controls.Add(Me.TAB_MDPipes)
        Me.P2.Dock = System.Windows.Forms.DockStyle.Top
        Me.P2.ExpandedHeight = 200
        Me.P2.HasHeader = True
        Me.P2.HeaderHeight = 25
        Me.P2.IsExpanded = True
        Me.P2.Name = "P2"
        Me.P2.Size = New System.Drawing.Size(900, 200)
        '
        's2
        '
        Me.s2.Dock = System.Windows.Forms.DockStyle.Top
        Me.s2.Name = "s2"
        Me.s2.Size = New System.Drawing.Size(900, 6)
        Me.s2.TabStop = False
        '
        'P3
        '
        Me.P3.Caption = "Junctions"
        Me.P3.Controls.Add(Me.TAB_MDJunctions)
        Me.P3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.P3.ExpandedHeight = 200
        Me.P3.HasHeader = True
        Me.P3.HeaderHeight = 25
        Me.P3.IsExpanded = True
        Me.P3.Name = "P3"
        Me.P3.Size = New System.Drawing.Size(900, 200)
        '
        'pnlTabs
        '
        Me.pnlTabs.Controls.Add(Me.P3)
        Me.pnlTabs.Controls.Add(Me.s2)
        Me.pnlTabs.Controls.Add(Me.P2)
        Me.pnlTabs.Controls.Add(Me.s1)
        Me.pnlTabs.Controls.Add(Me.P1)
        Me.pnlTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTabs.Name = "pnlTabs"
        '
        'InputForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 620)
        Me.Controls.Add(Me.pnlTabs)
        Me.Controls.Add(Me.StandaloneBarDockControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.KeyPreview = True
        Me.Name = "InputForm"
        Me.Text = "Model Data"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.P1.ResumeLayout(False)
        Me.P2.ResumeLayout(False)
        Me.P3.ResumeLayout(False)
        Me.pnlTabs.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnlTabs As AFTPanel
    Friend WithEvents P1 As AFTPanelXpand
    Friend WithEvents s1 As System.Windows.Forms.Splitter
    Friend WithEvents P2 As AFTPanelXpand
    Friend WithEvents s2 As System.Windows.Forms.Splitter
    Friend WithEvents P3 As AFTPanelXpand
    Friend WithEvents TAB_MDGeneral As RENVEVIATabControl
    Friend WithEvents TAB_General As RENVEVIATabPage
    Friend WithEvents TAB_Notes As RENVEVIATabPage
    Friend WithEvents TAB_MDPipes As RENVEVIATabControl
    Friend WithEvents TAB_Pipes As RENVEVIATabPage
    Friend WithEvents TAB_FittingsAndLosses As RENVEVIATabPage
    Friend WithEvents TAB_PipeDetail As RENVEVIATabPage
    Friend WithEvents Pipe_Design_Alerts As RENVEVIATabPage
    Friend WithEvents TAB_MDJunctions As RENVEVIATabControl
    Public WithEvents GRD_PipeInput As RENVEVIAGrid
    Public WithEvents GRD_PipeLossInput As RENVEVIAGrid
    Public WithEvents GRD_PipeElevation As RENVEVIAGrid
    Public WithEvents LST_GeneralInput As System.Windows.Forms.ListBox
    Public WithEvents LST_GeneralNotes As System.Windows.Forms.ListBox
    Public WithEvents LST_GeneralGSC As System.Windows.Forms.ListBox
    Public WithEvents LST_BillOfMaterials As System.Windows.Forms.ListBox
    Public WithEvents LST_PipeDetail As System.Windows.Forms.ListBox
    Public WithEvents LST_PipeDesignAlerts As System.Windows.Forms.ListBox
    Public WithEvents LST_JunctionTransientInput As System.Windows.Forms.ListBox
    Public WithEvents LST_JctRawData As System.Windows.Forms.ListBox
    Public WithEvents LST_JctDesignAlerts As System.Windows.Forms.ListBox
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents SBR As DevExpress.XtraBars.Bar
    Friend WithEvents AftLabelPoweredBy1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BTN_AlertText As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SBR_Text As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents tb_ZoomGlobalTrack As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemZoomTrackBar1 As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl

End Class
