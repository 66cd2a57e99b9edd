<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrinterForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrinterForm))
        Dim superToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim toolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim superToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim toolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Me.DocumentViewer = New DevExpress.XtraPrinting.Preview.DocumentViewer()
        Me.DocumentViewerBarManager = New DevExpress.XtraPrinting.Preview.DocumentViewerBarManager(Me.components)
        Me.Toolbar = New DevExpress.XtraPrinting.Preview.PreviewBar()
        Me.bbiThumbnails = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiDocumentMap = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiShowFirstPage = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiShowPrevPage = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiCurrentPage = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.bbiShowNextPage = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiShowLastPage = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiPrint = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiPrintDirect = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiSave = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiExportFile = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiClosePreview = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiParameters = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiFind = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiHighlightEditingFields = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiCustomize = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiOpen = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiSendFile = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiAFTPageSetup = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiAFTPageOptions = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiPageSetup = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiEditPageHF = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiScale = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiHandTool = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiMagnifier = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiZoomOut = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiZoomDropDown = New DevExpress.XtraPrinting.Preview.ZoomBarEditItem()
        Me.bbiZoomDropDownRepository = New DevExpress.XtraPrinting.Preview.PrintPreviewRepositoryItemComboBox()
        Me.bbiZoomIn = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiMultiplePages = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiFillBackground = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.bbiWatermark = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.MPageLimit = New DevExpress.XtraBars.BarSubItem()
        Me.m100 = New DevExpress.XtraBars.BarButtonItem()
        Me.m200 = New DevExpress.XtraBars.BarButtonItem()
        Me.m500 = New DevExpress.XtraBars.BarButtonItem()
        Me.m1000 = New DevExpress.XtraBars.BarButtonItem()
        Me.m2000 = New DevExpress.XtraBars.BarButtonItem()
        Me.mNoLimit = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiFitToPages = New DevExpress.XtraBars.BarSubItem()
        Me.bbiFit1 = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiFit4 = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiFit9 = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiFit16 = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiFitCustom = New DevExpress.XtraBars.BarButtonItem()
        Me.btSelectedOnly = New DevExpress.XtraBars.BarCheckItem()
        Me.StatusBar = New DevExpress.XtraPrinting.Preview.PreviewBar()
        Me.sbiPageCount = New DevExpress.XtraPrinting.Preview.PrintPreviewStaticItem()
        Me.sbiProgressBarPaddingLeft = New DevExpress.XtraBars.BarStaticItem()
        Me.sbiProgressBar = New DevExpress.XtraPrinting.Preview.ProgressBarEditItem()
        Me.sbiProgressBarRepository = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
        Me.sbiStop = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.sbiProgressBarPaddingRight = New DevExpress.XtraBars.BarButtonItem()
        Me.sbiZoomLabel = New DevExpress.XtraBars.BarStaticItem()
        Me.sbiZoomPercent = New DevExpress.XtraPrinting.Preview.PrintPreviewStaticItem()
        Me.sbiZoomTrackBar = New DevExpress.XtraPrinting.Preview.ZoomTrackBarEditItem()
        Me.RepositoryItemZoomTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Me.sbiContentScaleLabel = New DevExpress.XtraBars.BarStaticItem()
        Me.tbScaleDefault = New DevExpress.XtraBars.BarButtonItem()
        Me.sbiContentScaleTrackBar = New DevExpress.XtraBars.BarEditItem()
        Me.sbiContentScaleTrackBarRepository = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Me.MenuBar = New DevExpress.XtraPrinting.Preview.PreviewBar()
        Me.miFile = New DevExpress.XtraPrinting.Preview.PrintPreviewSubItem()
        Me.miView = New DevExpress.XtraPrinting.Preview.PrintPreviewSubItem()
        Me.miPageLayout = New DevExpress.XtraPrinting.Preview.PrintPreviewSubItem()
        Me.miPageLayoutFacing = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.miPageLayoutContinuous = New DevExpress.XtraPrinting.Preview.PrintPreviewBarItem()
        Me.miToolbars = New DevExpress.XtraBars.BarToolbarsListItem()
        Me.miBackground = New DevExpress.XtraPrinting.Preview.PrintPreviewSubItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.bbiExportAsPDF = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.bbiExportAsHTML = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.bbiExportAsMHT = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.bbiExportAsRTF = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.bbiExportAsDOCX = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.bbiExportAsXLS = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.bbiExportAsXLSX = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.bbiExportAsCSV = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.bbiExportAsTXT = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.bbiExportAsImage = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.bbiEmailAsPDF = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.bbiEmailAsMHT = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.bbiEmailAsRTF = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.bbiEmailAsDOCX = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.bbiEmailAsXLS = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.bbiEmailAsXLSX = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.bbiEmailAsCSV = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.bbiEmailAsTXT = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.bbiEmailAsImage = New DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem()
        Me.BarCheckItem1 = New DevExpress.XtraBars.BarCheckItem()
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemTextEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.sbiZoomTrackBarRepository = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Me.RepositoryItemTextEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        CType(Me.DocumentViewerBarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bbiZoomDropDownRepository, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbiProgressBarRepository, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbiContentScaleTrackBarRepository, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbiZoomTrackBarRepository, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DocumentViewer
        '
        Me.DocumentViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DocumentViewer.IsMetric = False
        Me.DocumentViewer.Location = New System.Drawing.Point(0, 45)
        Me.DocumentViewer.Name = "DocumentViewer"
        Me.DocumentViewer.Size = New System.Drawing.Size(1369, 160)
        Me.DocumentViewer.TabIndex = 0
        '
        'DocumentViewerBarManager
        '
        Me.DocumentViewerBarManager.AllowQuickCustomization = False
        Me.DocumentViewerBarManager.AllowShowToolbarsPopup = False
        Me.DocumentViewerBarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Toolbar, Me.StatusBar, Me.MenuBar})
        Me.DocumentViewerBarManager.DockControls.Add(Me.barDockControlTop)
        Me.DocumentViewerBarManager.DockControls.Add(Me.barDockControlBottom)
        Me.DocumentViewerBarManager.DockControls.Add(Me.barDockControlLeft)
        Me.DocumentViewerBarManager.DockControls.Add(Me.barDockControlRight)
        Me.DocumentViewerBarManager.DocumentViewer = Me.DocumentViewer
        Me.DocumentViewerBarManager.Form = Me
        Me.DocumentViewerBarManager.ImageStream = CType(resources.GetObject("DocumentViewerBarManager.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.DocumentViewerBarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.sbiPageCount, Me.sbiProgressBarPaddingLeft, Me.sbiProgressBar, Me.sbiStop, Me.sbiProgressBarPaddingRight, Me.sbiZoomPercent, Me.sbiZoomTrackBar, Me.bbiDocumentMap, Me.bbiParameters, Me.bbiThumbnails, Me.bbiFind, Me.bbiHighlightEditingFields, Me.bbiCustomize, Me.bbiOpen, Me.bbiSave, Me.bbiPrint, Me.bbiPrintDirect, Me.bbiPageSetup, Me.bbiEditPageHF, Me.bbiScale, Me.bbiHandTool, Me.bbiMagnifier, Me.bbiZoomOut, Me.bbiZoomDropDown, Me.bbiZoomIn, Me.bbiShowFirstPage, Me.bbiShowPrevPage, Me.bbiShowNextPage, Me.bbiShowLastPage, Me.bbiMultiplePages, Me.bbiFillBackground, Me.bbiWatermark, Me.bbiExportFile, Me.bbiSendFile, Me.bbiClosePreview, Me.miFile, Me.miView, Me.miBackground, Me.miPageLayout, Me.miPageLayoutFacing, Me.miPageLayoutContinuous, Me.miToolbars, Me.bbiExportAsPDF, Me.bbiExportAsHTML, Me.bbiExportAsMHT, Me.bbiExportAsRTF, Me.bbiExportAsDOCX, Me.bbiExportAsXLS, Me.bbiExportAsXLSX, Me.bbiExportAsCSV, Me.bbiExportAsTXT, Me.bbiExportAsImage, Me.bbiEmailAsPDF, Me.bbiEmailAsMHT, Me.bbiEmailAsRTF, Me.bbiEmailAsDOCX, Me.bbiEmailAsXLS, Me.bbiEmailAsXLSX, Me.bbiEmailAsCSV, Me.bbiEmailAsTXT, Me.bbiEmailAsImage, Me.bbiAFTPageOptions, Me.tbScaleDefault, Me.sbiZoomLabel, Me.sbiContentScaleTrackBar, Me.sbiContentScaleLabel, Me.bbiAFTPageSetup, Me.bbiFitToPages, Me.bbiFit1, Me.bbiFit4, Me.bbiFit9, Me.bbiFit16, Me.bbiFitCustom, Me.btSelectedOnly, Me.MPageLimit, Me.m100, Me.m200, Me.BarCheckItem1, Me.m1000, Me.m2000, Me.m500, Me.mNoLimit, Me.bbiCurrentPage, Me.BarEditItem1})
        Me.DocumentViewerBarManager.MainMenu = Me.MenuBar
        Me.DocumentViewerBarManager.MaxItemId = 94
        Me.DocumentViewerBarManager.PreviewBar = Me.Toolbar
        Me.DocumentViewerBarManager.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.sbiProgressBarRepository, Me.sbiZoomTrackBarRepository, Me.bbiZoomDropDownRepository, Me.sbiContentScaleTrackBarRepository, Me.RepositoryItemTextEdit1, Me.RepositoryItemTextEdit2, Me.RepositoryItemTextEdit3, Me.RepositoryItemZoomTrackBar1})
        Me.DocumentViewerBarManager.StatusBar = Me.StatusBar
        Me.DocumentViewerBarManager.TransparentEditorsMode = DevExpress.Utils.DefaultBoolean.[True]
        '
        'Toolbar
        '
        Me.Toolbar.BarName = "Toolbar"
        Me.Toolbar.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Top
        Me.Toolbar.DockCol = 0
        Me.Toolbar.DockRow = 1
        Me.Toolbar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Toolbar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiThumbnails), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiDocumentMap), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiShowFirstPage, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiShowPrevPage), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiCurrentPage), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiShowNextPage), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiShowLastPage), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiPrint, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiPrintDirect), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiSave), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiExportFile), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiClosePreview), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiParameters), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiFind), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiHighlightEditingFields), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiCustomize, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiOpen, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiSendFile, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiAFTPageSetup, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiAFTPageOptions), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiPageSetup), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiEditPageHF), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiScale), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiHandTool, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiMagnifier), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiZoomOut, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiZoomDropDown), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiZoomIn), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiMultiplePages, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiFillBackground), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiWatermark), New DevExpress.XtraBars.LinkPersistInfo(Me.MPageLimit), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiFitToPages), New DevExpress.XtraBars.LinkPersistInfo(Me.btSelectedOnly)})
        Me.Toolbar.OptionsBar.AllowQuickCustomization = False
        Me.Toolbar.OptionsBar.DisableClose = True
        Me.Toolbar.OptionsBar.DisableCustomization = True
        Me.Toolbar.OptionsBar.DrawDragBorder = False
        Me.Toolbar.OptionsBar.UseWholeRow = True
        Me.Toolbar.Text = "Toolbar"
        '
        'bbiThumbnails
        '
        Me.bbiThumbnails.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.bbiThumbnails.Caption = "Thumbnails"
        Me.bbiThumbnails.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Thumbnails
        Me.bbiThumbnails.Enabled = False
        Me.bbiThumbnails.Id = 9
        Me.bbiThumbnails.Name = "bbiThumbnails"
        '
        'bbiDocumentMap
        '
        Me.bbiDocumentMap.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.bbiDocumentMap.Caption = "Document Map"
        Me.bbiDocumentMap.Command = DevExpress.XtraPrinting.PrintingSystemCommand.DocumentMap
        Me.bbiDocumentMap.Enabled = False
        Me.bbiDocumentMap.Id = 7
        Me.bbiDocumentMap.Name = "bbiDocumentMap"
        '
        'bbiShowFirstPage
        '
        Me.bbiShowFirstPage.Caption = "First Page"
        Me.bbiShowFirstPage.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ShowFirstPage
        Me.bbiShowFirstPage.Enabled = False
        Me.bbiShowFirstPage.Id = 25
        Me.bbiShowFirstPage.Name = "bbiShowFirstPage"
        '
        'bbiShowPrevPage
        '
        Me.bbiShowPrevPage.Caption = "Previous Page"
        Me.bbiShowPrevPage.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ShowPrevPage
        Me.bbiShowPrevPage.Enabled = False
        Me.bbiShowPrevPage.Id = 26
        Me.bbiShowPrevPage.Name = "bbiShowPrevPage"
        '
        'bbiCurrentPage
        '
        Me.bbiCurrentPage.Caption = "BarEditItem1"
        Me.bbiCurrentPage.Edit = Me.RepositoryItemTextEdit1
        Me.bbiCurrentPage.EditValue = "1"
        Me.bbiCurrentPage.Id = 90
        Me.bbiCurrentPage.Name = "bbiCurrentPage"
        Me.bbiCurrentPage.Size = New System.Drawing.Size(40, 0)
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemTextEdit1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'bbiShowNextPage
        '
        Me.bbiShowNextPage.Caption = "Next Page"
        Me.bbiShowNextPage.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ShowNextPage
        Me.bbiShowNextPage.Enabled = False
        Me.bbiShowNextPage.Id = 27
        Me.bbiShowNextPage.Name = "bbiShowNextPage"
        '
        'bbiShowLastPage
        '
        Me.bbiShowLastPage.Caption = "Last Page"
        Me.bbiShowLastPage.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ShowLastPage
        Me.bbiShowLastPage.Enabled = False
        Me.bbiShowLastPage.Id = 28
        Me.bbiShowLastPage.Name = "bbiShowLastPage"
        '
        'bbiPrint
        '
        Me.bbiPrint.Caption = "&Print..."
        Me.bbiPrint.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Print
        Me.bbiPrint.Enabled = False
        Me.bbiPrint.Id = 15
        Me.bbiPrint.ImageOptions.Image = My.Resources.Resources.aft16_Print
        Me.bbiPrint.Name = "bbiPrint"
        '
        'bbiPrintDirect
        '
        Me.bbiPrintDirect.Caption = "P&rint"
        Me.bbiPrintDirect.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PrintDirect
        Me.bbiPrintDirect.Enabled = False
        Me.bbiPrintDirect.Id = 16
        Me.bbiPrintDirect.Name = "bbiPrintDirect"
        '
        'bbiSave
        '
        Me.bbiSave.Caption = "Save"
        Me.bbiSave.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Save
        Me.bbiSave.Enabled = False
        Me.bbiSave.Id = 14
        Me.bbiSave.Name = "bbiSave"
        '
        'bbiExportFile
        '
        Me.bbiExportFile.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.bbiExportFile.Caption = "Export Document..."
        Me.bbiExportFile.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportFile
        Me.bbiExportFile.Enabled = False
        Me.bbiExportFile.Id = 32
        Me.bbiExportFile.ImageOptions.Image = My.Resources.Resources.aft16_Save_As
        Me.bbiExportFile.Name = "bbiExportFile"
        '
        'bbiClosePreview
        '
        Me.bbiClosePreview.Caption = "E&xit"
        Me.bbiClosePreview.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ClosePreview
        Me.bbiClosePreview.Enabled = False
        Me.bbiClosePreview.Id = 34
        Me.bbiClosePreview.Name = "bbiClosePreview"
        Me.bbiClosePreview.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing
        '
        'bbiParameters
        '
        Me.bbiParameters.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.bbiParameters.Caption = "Parameters"
        Me.bbiParameters.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Parameters
        Me.bbiParameters.Enabled = False
        Me.bbiParameters.Id = 8
        Me.bbiParameters.Name = "bbiParameters"
        '
        'bbiFind
        '
        Me.bbiFind.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.bbiFind.Caption = "Search"
        Me.bbiFind.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Find
        Me.bbiFind.Enabled = False
        Me.bbiFind.Id = 10
        Me.bbiFind.Name = "bbiFind"
        '
        'bbiHighlightEditingFields
        '
        Me.bbiHighlightEditingFields.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.bbiHighlightEditingFields.Caption = "Editing Fields"
        Me.bbiHighlightEditingFields.Command = DevExpress.XtraPrinting.PrintingSystemCommand.HighlightEditingFields
        Me.bbiHighlightEditingFields.Enabled = False
        Me.bbiHighlightEditingFields.Id = 11
        Me.bbiHighlightEditingFields.Name = "bbiHighlightEditingFields"
        '
        'bbiCustomize
        '
        Me.bbiCustomize.Caption = "Customize"
        Me.bbiCustomize.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Customize
        Me.bbiCustomize.Enabled = False
        Me.bbiCustomize.Id = 12
        Me.bbiCustomize.Name = "bbiCustomize"
        '
        'bbiOpen
        '
        Me.bbiOpen.Caption = "Open"
        Me.bbiOpen.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Open
        Me.bbiOpen.Enabled = False
        Me.bbiOpen.Id = 13
        Me.bbiOpen.Name = "bbiOpen"
        '
        'bbiSendFile
        '
        Me.bbiSendFile.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.bbiSendFile.Caption = "Send via E-Mail..."
        Me.bbiSendFile.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendFile
        Me.bbiSendFile.Enabled = False
        Me.bbiSendFile.Id = 33
        Me.bbiSendFile.Name = "bbiSendFile"
        '
        'bbiAFTPageSetup
        '
        Me.bbiAFTPageSetup.Caption = "Page Setup"
        Me.bbiAFTPageSetup.Id = 73
        Me.bbiAFTPageSetup.ImageOptions.Image = My.Resources.Resources.ti_tb_File_printsetup
        Me.bbiAFTPageSetup.Name = "bbiAFTPageSetup"
        toolTipTitleItem1.Text = "Page Setup"
        superToolTip1.Items.Add(toolTipTitleItem1)
        Me.bbiAFTPageSetup.SuperTip = superToolTip1
        '
        'bbiAFTPageOptions
        '
        Me.bbiAFTPageOptions.Caption = "Page Options"
        Me.bbiAFTPageOptions.Id = 61
        Me.bbiAFTPageOptions.ImageOptions.Image = My.Resources.Resources.tl_MenuFile_1001_new
        Me.bbiAFTPageOptions.Name = "bbiAFTPageOptions"
        toolTipTitleItem2.Text = "Page Options"
        superToolTip2.Items.Add(toolTipTitleItem2)
        Me.bbiAFTPageOptions.SuperTip = superToolTip2
        '
        'bbiPageSetup
        '
        Me.bbiPageSetup.Caption = "Page Set&up..."
        Me.bbiPageSetup.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PageSetup
        Me.bbiPageSetup.Enabled = False
        Me.bbiPageSetup.Id = 17
        Me.bbiPageSetup.Name = "bbiPageSetup"
        '
        'bbiEditPageHF
        '
        Me.bbiEditPageHF.Caption = "Header And Footer"
        Me.bbiEditPageHF.Command = DevExpress.XtraPrinting.PrintingSystemCommand.EditPageHF
        Me.bbiEditPageHF.Enabled = False
        Me.bbiEditPageHF.Id = 18
        Me.bbiEditPageHF.Name = "bbiEditPageHF"
        '
        'bbiScale
        '
        Me.bbiScale.ActAsDropDown = True
        Me.bbiScale.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.bbiScale.Caption = "Scale"
        Me.bbiScale.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Scale
        Me.bbiScale.Enabled = False
        Me.bbiScale.Id = 19
        Me.bbiScale.Name = "bbiScale"
        '
        'bbiHandTool
        '
        Me.bbiHandTool.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.bbiHandTool.Caption = "Hand Tool"
        Me.bbiHandTool.Command = DevExpress.XtraPrinting.PrintingSystemCommand.HandTool
        Me.bbiHandTool.Enabled = False
        Me.bbiHandTool.Id = 20
        Me.bbiHandTool.Name = "bbiHandTool"
        '
        'bbiMagnifier
        '
        Me.bbiMagnifier.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.bbiMagnifier.Caption = "Magnifier"
        Me.bbiMagnifier.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Magnifier
        Me.bbiMagnifier.Enabled = False
        Me.bbiMagnifier.Id = 21
        Me.bbiMagnifier.Name = "bbiMagnifier"
        '
        'bbiZoomOut
        '
        Me.bbiZoomOut.Caption = "Zoom Out"
        Me.bbiZoomOut.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ZoomOut
        Me.bbiZoomOut.Enabled = False
        Me.bbiZoomOut.Id = 22
        Me.bbiZoomOut.Name = "bbiZoomOut"
        '
        'bbiZoomDropDown
        '
        Me.bbiZoomDropDown.Caption = "Zoom"
        Me.bbiZoomDropDown.Edit = Me.bbiZoomDropDownRepository
        Me.bbiZoomDropDown.EditValue = "100%"
        Me.bbiZoomDropDown.EditWidth = 70
        Me.bbiZoomDropDown.Enabled = False
        Me.bbiZoomDropDown.Id = 23
        Me.bbiZoomDropDown.Name = "bbiZoomDropDown"
        '
        'bbiZoomDropDownRepository
        '
        Me.bbiZoomDropDownRepository.AutoComplete = False
        Me.bbiZoomDropDownRepository.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(-5, DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.bbiZoomDropDownRepository.DropDownRows = 11
        Me.bbiZoomDropDownRepository.Name = "bbiZoomDropDownRepository"
        '
        'bbiZoomIn
        '
        Me.bbiZoomIn.Caption = "Zoom In"
        Me.bbiZoomIn.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ZoomIn
        Me.bbiZoomIn.Enabled = False
        Me.bbiZoomIn.Id = 24
        Me.bbiZoomIn.Name = "bbiZoomIn"
        '
        'bbiMultiplePages
        '
        Me.bbiMultiplePages.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.bbiMultiplePages.Caption = "Multiple Pages"
        Me.bbiMultiplePages.Command = DevExpress.XtraPrinting.PrintingSystemCommand.MultiplePages
        Me.bbiMultiplePages.Enabled = False
        Me.bbiMultiplePages.Id = 29
        Me.bbiMultiplePages.Name = "bbiMultiplePages"
        '
        'bbiFillBackground
        '
        Me.bbiFillBackground.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.bbiFillBackground.Caption = "&Color..."
        Me.bbiFillBackground.Command = DevExpress.XtraPrinting.PrintingSystemCommand.FillBackground
        Me.bbiFillBackground.Enabled = False
        Me.bbiFillBackground.Id = 30
        Me.bbiFillBackground.Name = "bbiFillBackground"
        '
        'bbiWatermark
        '
        Me.bbiWatermark.Caption = "&Watermark..."
        Me.bbiWatermark.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Watermark
        Me.bbiWatermark.Enabled = False
        Me.bbiWatermark.Id = 31
        Me.bbiWatermark.Name = "bbiWatermark"
        '
        'MPageLimit
        '
        Me.MPageLimit.Caption = "Page Limit 100"
        Me.MPageLimit.Id = 82
        Me.MPageLimit.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.m100), New DevExpress.XtraBars.LinkPersistInfo(Me.m200), New DevExpress.XtraBars.LinkPersistInfo(Me.m500), New DevExpress.XtraBars.LinkPersistInfo(Me.m1000), New DevExpress.XtraBars.LinkPersistInfo(Me.m2000), New DevExpress.XtraBars.LinkPersistInfo(Me.mNoLimit)})
        Me.MPageLimit.Name = "MPageLimit"
        '
        'm100
        '
        Me.m100.Caption = "100"
        Me.m100.Id = 83
        Me.m100.Name = "m100"
        '
        'm200
        '
        Me.m200.Caption = "200"
        Me.m200.Id = 84
        Me.m200.Name = "m200"
        '
        'm500
        '
        Me.m500.Caption = "500"
        Me.m500.Id = 88
        Me.m500.Name = "m500"
        '
        'm1000
        '
        Me.m1000.Caption = "1000"
        Me.m1000.Id = 86
        Me.m1000.Name = "m1000"
        '
        'm2000
        '
        Me.m2000.Caption = "2000"
        Me.m2000.Id = 87
        Me.m2000.Name = "m2000"
        '
        'mNoLimit
        '
        Me.mNoLimit.Caption = "No Limit"
        Me.mNoLimit.Id = 89
        Me.mNoLimit.Name = "mNoLimit"
        '
        'bbiFitToPages
        '
        Me.bbiFitToPages.Caption = "Fit To Page(s)"
        Me.bbiFitToPages.Id = 75
        Me.bbiFitToPages.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiFit1), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiFit4), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiFit9), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiFit16), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiFitCustom)})
        Me.bbiFitToPages.Name = "bbiFitToPages"
        '
        'bbiFit1
        '
        Me.bbiFit1.Caption = "1 Page"
        Me.bbiFit1.Id = 76
        Me.bbiFit1.Name = "bbiFit1"
        '
        'bbiFit4
        '
        Me.bbiFit4.Caption = "4 Pages (2x2)"
        Me.bbiFit4.Id = 77
        Me.bbiFit4.Name = "bbiFit4"
        '
        'bbiFit9
        '
        Me.bbiFit9.Caption = "9 Pages (3x3)"
        Me.bbiFit9.Id = 78
        Me.bbiFit9.Name = "bbiFit9"
        '
        'bbiFit16
        '
        Me.bbiFit16.Caption = "16 Pages (4x4)"
        Me.bbiFit16.Id = 79
        Me.bbiFit16.Name = "bbiFit16"
        '
        'bbiFitCustom
        '
        Me.bbiFitCustom.Caption = "Custom..."
        Me.bbiFitCustom.Id = 80
        Me.bbiFitCustom.Name = "bbiFitCustom"
        '
        'btSelectedOnly
        '
        Me.btSelectedOnly.Caption = "Selected On Workspace"
        Me.btSelectedOnly.CheckBoxVisibility = DevExpress.XtraBars.CheckBoxVisibility.BeforeText
        Me.btSelectedOnly.Id = 81
        Me.btSelectedOnly.Name = "btSelectedOnly"
        '
        'StatusBar
        '
        Me.StatusBar.BarName = "Status Bar"
        Me.StatusBar.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.StatusBar.DockCol = 0
        Me.StatusBar.DockRow = 0
        Me.StatusBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.StatusBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.sbiPageCount), New DevExpress.XtraBars.LinkPersistInfo(Me.sbiProgressBarPaddingLeft, True), New DevExpress.XtraBars.LinkPersistInfo(Me.sbiProgressBar), New DevExpress.XtraBars.LinkPersistInfo(Me.sbiStop), New DevExpress.XtraBars.LinkPersistInfo(Me.sbiProgressBarPaddingRight), New DevExpress.XtraBars.LinkPersistInfo(Me.sbiZoomLabel), New DevExpress.XtraBars.LinkPersistInfo(Me.sbiZoomPercent), New DevExpress.XtraBars.LinkPersistInfo(Me.sbiZoomTrackBar, True), New DevExpress.XtraBars.LinkPersistInfo(Me.sbiContentScaleLabel), New DevExpress.XtraBars.LinkPersistInfo(Me.tbScaleDefault), New DevExpress.XtraBars.LinkPersistInfo(Me.sbiContentScaleTrackBar)})
        Me.StatusBar.OptionsBar.AllowQuickCustomization = False
        Me.StatusBar.OptionsBar.DrawDragBorder = False
        Me.StatusBar.OptionsBar.UseWholeRow = True
        Me.StatusBar.Text = "Status Bar"
        '
        'sbiPageCount
        '
        Me.sbiPageCount.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.sbiPageCount.Caption = "Nothing"
        Me.sbiPageCount.Id = 0
        Me.sbiPageCount.LeftIndent = 1
        Me.sbiPageCount.Name = "sbiPageCount"
        Me.sbiPageCount.RightIndent = 1
        Me.sbiPageCount.Type = "PageOfPages"
        '
        'sbiProgressBarPaddingLeft
        '
        Me.sbiProgressBarPaddingLeft.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.sbiProgressBarPaddingLeft.Id = 1
        Me.sbiProgressBarPaddingLeft.Name = "sbiProgressBarPaddingLeft"
        Me.sbiProgressBarPaddingLeft.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'sbiProgressBar
        '
        Me.sbiProgressBar.Edit = Me.sbiProgressBarRepository
        Me.sbiProgressBar.EditHeight = 12
        Me.sbiProgressBar.EditWidth = 150
        Me.sbiProgressBar.Id = 2
        Me.sbiProgressBar.Name = "sbiProgressBar"
        Me.sbiProgressBar.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing
        '
        'sbiProgressBarRepository
        '
        Me.sbiProgressBarRepository.Name = "sbiProgressBarRepository"
        '
        'sbiStop
        '
        Me.sbiStop.Caption = "Stop"
        Me.sbiStop.Command = DevExpress.XtraPrinting.PrintingSystemCommand.StopPageBuilding
        Me.sbiStop.Enabled = False
        Me.sbiStop.Id = 3
        Me.sbiStop.Name = "sbiStop"
        Me.sbiStop.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing
        '
        'sbiProgressBarPaddingRight
        '
        Me.sbiProgressBarPaddingRight.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.sbiProgressBarPaddingRight.Enabled = False
        Me.sbiProgressBarPaddingRight.Id = 4
        Me.sbiProgressBarPaddingRight.Name = "sbiProgressBarPaddingRight"
        Me.sbiProgressBarPaddingRight.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'sbiZoomLabel
        '
        Me.sbiZoomLabel.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.sbiZoomLabel.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.sbiZoomLabel.Caption = "Zoom:"
        Me.sbiZoomLabel.Id = 67
        Me.sbiZoomLabel.Name = "sbiZoomLabel"
        '
        'sbiZoomPercent
        '
        Me.sbiZoomPercent.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.sbiZoomPercent.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.sbiZoomPercent.Caption = "100%"
        Me.sbiZoomPercent.Id = 5
        Me.sbiZoomPercent.ImageOptions.Image = My.Resources.Resources.aft16_Zoom
        Me.sbiZoomPercent.Name = "sbiZoomPercent"
        Me.sbiZoomPercent.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.sbiZoomPercent.Type = "None"
        '
        'sbiZoomTrackBar
        '
        Me.sbiZoomTrackBar.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.sbiZoomTrackBar.Edit = Me.RepositoryItemZoomTrackBar1
        Me.sbiZoomTrackBar.EditValue = 90
        Me.sbiZoomTrackBar.EditWidth = 140
        Me.sbiZoomTrackBar.Enabled = False
        Me.sbiZoomTrackBar.Id = 6
        Me.sbiZoomTrackBar.Name = "sbiZoomTrackBar"
        Me.sbiZoomTrackBar.Range = New Integer() {10, 500}
        '
        'RepositoryItemZoomTrackBar1
        '
        Me.RepositoryItemZoomTrackBar1.Maximum = 200
        Me.RepositoryItemZoomTrackBar1.Minimum = 1
        Me.RepositoryItemZoomTrackBar1.Name = "RepositoryItemZoomTrackBar1"
        '
        'sbiContentScaleLabel
        '
        Me.sbiContentScaleLabel.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.sbiContentScaleLabel.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.sbiContentScaleLabel.Caption = "Content Scale:"
        Me.sbiContentScaleLabel.Id = 69
        Me.sbiContentScaleLabel.Name = "sbiContentScaleLabel"
        '
        'tbScaleDefault
        '
        Me.tbScaleDefault.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.tbScaleDefault.Caption = "Fit to Page (100%)"
        Me.tbScaleDefault.Id = 66
        Me.tbScaleDefault.ImageOptions.Image = My.Resources.Resources.aft16_Zoom
        Me.tbScaleDefault.Name = "tbScaleDefault"
        Me.tbScaleDefault.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'sbiContentScaleTrackBar
        '
        Me.sbiContentScaleTrackBar.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.sbiContentScaleTrackBar.Edit = Me.sbiContentScaleTrackBarRepository
        Me.sbiContentScaleTrackBar.EditValue = "100"
        Me.sbiContentScaleTrackBar.EditWidth = 140
        Me.sbiContentScaleTrackBar.Id = 68
        Me.sbiContentScaleTrackBar.Name = "sbiContentScaleTrackBar"
        '
        'sbiContentScaleTrackBarRepository
        '
        Me.sbiContentScaleTrackBarRepository.LargeChange = 25
        Me.sbiContentScaleTrackBarRepository.Maximum = 200
        Me.sbiContentScaleTrackBarRepository.Middle = 105
        Me.sbiContentScaleTrackBarRepository.Minimum = 10
        Me.sbiContentScaleTrackBarRepository.Name = "sbiContentScaleTrackBarRepository"
        Me.sbiContentScaleTrackBarRepository.SmallChange = 10
        '
        'MenuBar
        '
        Me.MenuBar.BarName = "Main Menu"
        Me.MenuBar.DockCol = 0
        Me.MenuBar.DockRow = 0
        Me.MenuBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.MenuBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.miFile), New DevExpress.XtraBars.LinkPersistInfo(Me.miView), New DevExpress.XtraBars.LinkPersistInfo(Me.miBackground)})
        Me.MenuBar.OptionsBar.DisableClose = True
        Me.MenuBar.OptionsBar.DisableCustomization = True
        Me.MenuBar.OptionsBar.DrawDragBorder = False
        Me.MenuBar.OptionsBar.MultiLine = True
        Me.MenuBar.OptionsBar.UseWholeRow = True
        Me.MenuBar.Text = "Main Menu"
        Me.MenuBar.Visible = False
        '
        'miFile
        '
        Me.miFile.Caption = "&File"
        Me.miFile.Command = DevExpress.XtraPrinting.PrintingSystemCommand.File
        Me.miFile.Id = 35
        Me.miFile.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiPageSetup), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiPrint), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiPrintDirect), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiExportFile, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiSendFile), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiClosePreview, True)})
        Me.miFile.Name = "miFile"
        '
        'miView
        '
        Me.miView.Caption = "&View"
        Me.miView.Command = DevExpress.XtraPrinting.PrintingSystemCommand.View
        Me.miView.Id = 36
        Me.miView.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.miPageLayout, True), New DevExpress.XtraBars.LinkPersistInfo(Me.miToolbars, True)})
        Me.miView.Name = "miView"
        '
        'miPageLayout
        '
        Me.miPageLayout.Caption = "&Page Layout"
        Me.miPageLayout.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PageLayout
        Me.miPageLayout.Id = 38
        Me.miPageLayout.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.miPageLayoutFacing), New DevExpress.XtraBars.LinkPersistInfo(Me.miPageLayoutContinuous)})
        Me.miPageLayout.Name = "miPageLayout"
        '
        'miPageLayoutFacing
        '
        Me.miPageLayoutFacing.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.miPageLayoutFacing.Caption = "&Facing"
        Me.miPageLayoutFacing.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PageLayoutFacing
        Me.miPageLayoutFacing.Enabled = False
        Me.miPageLayoutFacing.GroupIndex = 100
        Me.miPageLayoutFacing.Id = 39
        Me.miPageLayoutFacing.Name = "miPageLayoutFacing"
        '
        'miPageLayoutContinuous
        '
        Me.miPageLayoutContinuous.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.miPageLayoutContinuous.Caption = "&Continuous"
        Me.miPageLayoutContinuous.Command = DevExpress.XtraPrinting.PrintingSystemCommand.PageLayoutContinuous
        Me.miPageLayoutContinuous.Down = True
        Me.miPageLayoutContinuous.Enabled = False
        Me.miPageLayoutContinuous.GroupIndex = 100
        Me.miPageLayoutContinuous.Id = 40
        Me.miPageLayoutContinuous.Name = "miPageLayoutContinuous"
        '
        'miToolbars
        '
        Me.miToolbars.Caption = "Bars"
        Me.miToolbars.Id = 41
        Me.miToolbars.Name = "miToolbars"
        '
        'miBackground
        '
        Me.miBackground.Caption = "&Background"
        Me.miBackground.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Background
        Me.miBackground.Id = 37
        Me.miBackground.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiFillBackground), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiWatermark)})
        Me.miBackground.Name = "miBackground"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.DocumentViewerBarManager
        Me.barDockControlTop.Size = New System.Drawing.Size(1369, 45)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 205)
        Me.barDockControlBottom.Manager = Me.DocumentViewerBarManager
        Me.barDockControlBottom.Size = New System.Drawing.Size(1369, 26)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 45)
        Me.barDockControlLeft.Manager = Me.DocumentViewerBarManager
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 160)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1369, 45)
        Me.barDockControlRight.Manager = Me.DocumentViewerBarManager
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 160)
        '
        'bbiExportAsPDF
        '
        Me.bbiExportAsPDF.BindableChecked = True
        Me.bbiExportAsPDF.Caption = "PDF File"
        Me.bbiExportAsPDF.Checked = True
        Me.bbiExportAsPDF.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportPdf
        Me.bbiExportAsPDF.Enabled = False
        Me.bbiExportAsPDF.GroupIndex = 2
        Me.bbiExportAsPDF.Id = 42
        Me.bbiExportAsPDF.Name = "bbiExportAsPDF"
        '
        'bbiExportAsHTML
        '
        Me.bbiExportAsHTML.Caption = "HTML File"
        Me.bbiExportAsHTML.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportHtm
        Me.bbiExportAsHTML.Enabled = False
        Me.bbiExportAsHTML.GroupIndex = 2
        Me.bbiExportAsHTML.Id = 43
        Me.bbiExportAsHTML.Name = "bbiExportAsHTML"
        '
        'bbiExportAsMHT
        '
        Me.bbiExportAsMHT.Caption = "MHT File"
        Me.bbiExportAsMHT.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportMht
        Me.bbiExportAsMHT.Enabled = False
        Me.bbiExportAsMHT.GroupIndex = 2
        Me.bbiExportAsMHT.Id = 44
        Me.bbiExportAsMHT.Name = "bbiExportAsMHT"
        '
        'bbiExportAsRTF
        '
        Me.bbiExportAsRTF.Caption = "RTF File"
        Me.bbiExportAsRTF.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportRtf
        Me.bbiExportAsRTF.Enabled = False
        Me.bbiExportAsRTF.GroupIndex = 2
        Me.bbiExportAsRTF.Id = 45
        Me.bbiExportAsRTF.Name = "bbiExportAsRTF"
        '
        'bbiExportAsDOCX
        '
        Me.bbiExportAsDOCX.Caption = "DOCX File"
        Me.bbiExportAsDOCX.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportDocx
        Me.bbiExportAsDOCX.Enabled = False
        Me.bbiExportAsDOCX.GroupIndex = 2
        Me.bbiExportAsDOCX.Id = 46
        Me.bbiExportAsDOCX.Name = "bbiExportAsDOCX"
        '
        'bbiExportAsXLS
        '
        Me.bbiExportAsXLS.Caption = "XLS File"
        Me.bbiExportAsXLS.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportXls
        Me.bbiExportAsXLS.Enabled = False
        Me.bbiExportAsXLS.GroupIndex = 2
        Me.bbiExportAsXLS.Id = 47
        Me.bbiExportAsXLS.Name = "bbiExportAsXLS"
        '
        'bbiExportAsXLSX
        '
        Me.bbiExportAsXLSX.Caption = "XLSX File"
        Me.bbiExportAsXLSX.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportXlsx
        Me.bbiExportAsXLSX.Enabled = False
        Me.bbiExportAsXLSX.GroupIndex = 2
        Me.bbiExportAsXLSX.Id = 48
        Me.bbiExportAsXLSX.Name = "bbiExportAsXLSX"
        '
        'bbiExportAsCSV
        '
        Me.bbiExportAsCSV.Caption = "CSV File"
        Me.bbiExportAsCSV.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportCsv
        Me.bbiExportAsCSV.Enabled = False
        Me.bbiExportAsCSV.GroupIndex = 2
        Me.bbiExportAsCSV.Id = 49
        Me.bbiExportAsCSV.Name = "bbiExportAsCSV"
        '
        'bbiExportAsTXT
        '
        Me.bbiExportAsTXT.Caption = "Text File"
        Me.bbiExportAsTXT.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportTxt
        Me.bbiExportAsTXT.Enabled = False
        Me.bbiExportAsTXT.GroupIndex = 2
        Me.bbiExportAsTXT.Id = 50
        Me.bbiExportAsTXT.Name = "bbiExportAsTXT"
        '
        'bbiExportAsImage
        '
        Me.bbiExportAsImage.Caption = "Image File"
        Me.bbiExportAsImage.Command = DevExpress.XtraPrinting.PrintingSystemCommand.ExportGraphic
        Me.bbiExportAsImage.Enabled = False
        Me.bbiExportAsImage.GroupIndex = 2
        Me.bbiExportAsImage.Id = 51
        Me.bbiExportAsImage.Name = "bbiExportAsImage"
        '
        'bbiEmailAsPDF
        '
        Me.bbiEmailAsPDF.BindableChecked = True
        Me.bbiEmailAsPDF.Caption = "PDF File"
        Me.bbiEmailAsPDF.Checked = True
        Me.bbiEmailAsPDF.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendPdf
        Me.bbiEmailAsPDF.Enabled = False
        Me.bbiEmailAsPDF.GroupIndex = 1
        Me.bbiEmailAsPDF.Id = 52
        Me.bbiEmailAsPDF.Name = "bbiEmailAsPDF"
        '
        'bbiEmailAsMHT
        '
        Me.bbiEmailAsMHT.Caption = "MHT File"
        Me.bbiEmailAsMHT.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendMht
        Me.bbiEmailAsMHT.Enabled = False
        Me.bbiEmailAsMHT.GroupIndex = 1
        Me.bbiEmailAsMHT.Id = 53
        Me.bbiEmailAsMHT.Name = "bbiEmailAsMHT"
        '
        'bbiEmailAsRTF
        '
        Me.bbiEmailAsRTF.Caption = "RTF File"
        Me.bbiEmailAsRTF.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendRtf
        Me.bbiEmailAsRTF.Enabled = False
        Me.bbiEmailAsRTF.GroupIndex = 1
        Me.bbiEmailAsRTF.Id = 54
        Me.bbiEmailAsRTF.Name = "bbiEmailAsRTF"
        '
        'bbiEmailAsDOCX
        '
        Me.bbiEmailAsDOCX.Caption = "DOCX File"
        Me.bbiEmailAsDOCX.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendDocx
        Me.bbiEmailAsDOCX.Enabled = False
        Me.bbiEmailAsDOCX.GroupIndex = 1
        Me.bbiEmailAsDOCX.Id = 55
        Me.bbiEmailAsDOCX.Name = "bbiEmailAsDOCX"
        '
        'bbiEmailAsXLS
        '
        Me.bbiEmailAsXLS.Caption = "XLS File"
        Me.bbiEmailAsXLS.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendXls
        Me.bbiEmailAsXLS.Enabled = False
        Me.bbiEmailAsXLS.GroupIndex = 1
        Me.bbiEmailAsXLS.Id = 56
        Me.bbiEmailAsXLS.Name = "bbiEmailAsXLS"
        '
        'bbiEmailAsXLSX
        '
        Me.bbiEmailAsXLSX.Caption = "XLSX File"
        Me.bbiEmailAsXLSX.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendXlsx
        Me.bbiEmailAsXLSX.Enabled = False
        Me.bbiEmailAsXLSX.GroupIndex = 1
        Me.bbiEmailAsXLSX.Id = 57
        Me.bbiEmailAsXLSX.Name = "bbiEmailAsXLSX"
        '
        'bbiEmailAsCSV
        '
        Me.bbiEmailAsCSV.Caption = "CSV File"
        Me.bbiEmailAsCSV.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendCsv
        Me.bbiEmailAsCSV.Enabled = False
        Me.bbiEmailAsCSV.GroupIndex = 1
        Me.bbiEmailAsCSV.Id = 58
        Me.bbiEmailAsCSV.Name = "bbiEmailAsCSV"
        '
        'bbiEmailAsTXT
        '
        Me.bbiEmailAsTXT.Caption = "Text File"
        Me.bbiEmailAsTXT.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendTxt
        Me.bbiEmailAsTXT.Enabled = False
        Me.bbiEmailAsTXT.GroupIndex = 1
        Me.bbiEmailAsTXT.Id = 59
        Me.bbiEmailAsTXT.Name = "bbiEmailAsTXT"
        '
        'bbiEmailAsImage
        '
        Me.bbiEmailAsImage.Caption = "Image File"
        Me.bbiEmailAsImage.Command = DevExpress.XtraPrinting.PrintingSystemCommand.SendGraphic
        Me.bbiEmailAsImage.Enabled = False
        Me.bbiEmailAsImage.GroupIndex = 1
        Me.bbiEmailAsImage.Id = 60
        Me.bbiEmailAsImage.Name = "bbiEmailAsImage"
        '
        'BarCheckItem1
        '
        Me.BarCheckItem1.Caption = "500"
        Me.BarCheckItem1.Id = 85
        Me.BarCheckItem1.Name = "BarCheckItem1"
        '
        'BarEditItem1
        '
        Me.BarEditItem1.Caption = "BarEditItem1"
        Me.BarEditItem1.Edit = Me.RepositoryItemTextEdit2
        Me.BarEditItem1.Id = 91
        Me.BarEditItem1.Name = "BarEditItem1"
        '
        'RepositoryItemTextEdit2
        '
        Me.RepositoryItemTextEdit2.AutoHeight = False
        Me.RepositoryItemTextEdit2.Name = "RepositoryItemTextEdit2"
        '
        'sbiZoomTrackBarRepository
        '
        Me.sbiZoomTrackBarRepository.Alignment = DevExpress.Utils.VertAlignment.Center
        Me.sbiZoomTrackBarRepository.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.sbiZoomTrackBarRepository.Maximum = 200
        Me.sbiZoomTrackBarRepository.Name = "sbiZoomTrackBarRepository"
        '
        'RepositoryItemTextEdit3
        '
        Me.RepositoryItemTextEdit3.AutoHeight = False
        Me.RepositoryItemTextEdit3.Name = "RepositoryItemTextEdit3"
        '
        'PrinterForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1369, 231)
        Me.Controls.Add(Me.DocumentViewer)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "PrinterForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PrinterForm"
        CType(Me.DocumentViewerBarManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bbiZoomDropDownRepository, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbiProgressBarRepository, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbiContentScaleTrackBarRepository, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbiZoomTrackBarRepository, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DocumentViewer As DevExpress.XtraPrinting.Preview.DocumentViewer
    Friend WithEvents DocumentViewerBarManager As DevExpress.XtraPrinting.Preview.DocumentViewerBarManager
    Friend WithEvents Toolbar As DevExpress.XtraPrinting.Preview.PreviewBar
    Friend WithEvents bbiDocumentMap As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiParameters As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiThumbnails As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiFind As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiHighlightEditingFields As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiCustomize As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiOpen As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiSave As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiPrint As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiPrintDirect As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiPageSetup As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiEditPageHF As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiScale As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiHandTool As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiMagnifier As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiZoomOut As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiZoomDropDown As DevExpress.XtraPrinting.Preview.ZoomBarEditItem
    Friend WithEvents bbiZoomDropDownRepository As DevExpress.XtraPrinting.Preview.PrintPreviewRepositoryItemComboBox
    Friend WithEvents bbiZoomIn As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiShowFirstPage As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiShowPrevPage As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiShowNextPage As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiShowLastPage As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiMultiplePages As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiFillBackground As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiWatermark As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiExportFile As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiSendFile As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents bbiClosePreview As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents StatusBar As DevExpress.XtraPrinting.Preview.PreviewBar
    Friend WithEvents sbiPageCount As DevExpress.XtraPrinting.Preview.PrintPreviewStaticItem
    Friend WithEvents sbiProgressBarPaddingLeft As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents sbiProgressBar As DevExpress.XtraPrinting.Preview.ProgressBarEditItem
    Friend WithEvents sbiProgressBarRepository As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    Friend WithEvents sbiStop As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents sbiProgressBarPaddingRight As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents sbiZoomPercent As DevExpress.XtraPrinting.Preview.PrintPreviewStaticItem
    Friend WithEvents sbiZoomTrackBar As DevExpress.XtraPrinting.Preview.ZoomTrackBarEditItem
    Friend WithEvents sbiZoomTrackBarRepository As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
    Friend WithEvents MenuBar As DevExpress.XtraPrinting.Preview.PreviewBar
    Friend WithEvents miFile As DevExpress.XtraPrinting.Preview.PrintPreviewSubItem
    Friend WithEvents miView As DevExpress.XtraPrinting.Preview.PrintPreviewSubItem
    Friend WithEvents miPageLayout As DevExpress.XtraPrinting.Preview.PrintPreviewSubItem
    Friend WithEvents miPageLayoutFacing As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents miPageLayoutContinuous As DevExpress.XtraPrinting.Preview.PrintPreviewBarItem
    Friend WithEvents miToolbars As DevExpress.XtraBars.BarToolbarsListItem
    Friend WithEvents miBackground As DevExpress.XtraPrinting.Preview.PrintPreviewSubItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents bbiExportAsPDF As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiExportAsHTML As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiExportAsMHT As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiExportAsRTF As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiExportAsDOCX As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiExportAsXLS As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiExportAsXLSX As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiExportAsCSV As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiExportAsTXT As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiExportAsImage As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiEmailAsPDF As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiEmailAsMHT As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiEmailAsRTF As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiEmailAsDOCX As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiEmailAsXLS As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiEmailAsXLSX As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiEmailAsCSV As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiEmailAsTXT As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiEmailAsImage As DevExpress.XtraPrinting.Preview.PrintPreviewBarCheckItem
    Friend WithEvents bbiAFTPageOptions As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents sbiContentScaleLabel As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents tbScaleDefault As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents sbiContentScaleTrackBar As DevExpress.XtraBars.BarEditItem
    Friend WithEvents sbiZoomLabel As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents sbiContentScaleTrackBarRepository As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
    Friend WithEvents bbiAFTPageSetup As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiFitToPages As DevExpress.XtraBars.BarSubItem
    Friend WithEvents bbiFit1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiFit4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiFit9 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiFit16 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiFitCustom As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btSelectedOnly As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents MPageLimit As DevExpress.XtraBars.BarSubItem
    Friend WithEvents m100 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents m200 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents m500 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents m1000 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents m2000 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mNoLimit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarCheckItem1 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents bbiCurrentPage As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemZoomTrackBar1 As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemTextEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
End Class
