' Stand-in for DevExpress XtraPrinting.Preview: DocumentViewer, DocumentViewerBarManager, PreviewBar
' and the preview bar items. The viewer shows the pages of its DocumentSource (a
' System.Drawing.Printing.PrintDocument, printed into page images through a PreviewPrintController)
' one or several at a time, zoomed, with a thumbnail strip of the pages beside it; its bar
' manager runs each item's PrintingSystemCommand on the viewer (print through the PrintDialog, page
' setup, page navigation, zoom, multiple pages, thumbnails, export to PDF/image/HTML/MHT, close),
' shows or hides items by the printing system's command visibility, and keeps the page-of-pages text
' and the zoom items in step with the viewer.
Imports System.ComponentModel
Imports System.Drawing.Printing

Namespace DevExpress.XtraPrinting.Preview

    ''' <summary>Shows a PrintDocument's pages for preview and printing.</summary>
    <ToolboxItem(False)>
    Public Class DocumentViewer
        Inherits Control

        Private ReadOnly _preview As PagesView
        Private ReadOnly _thumbs As New FlowLayoutPanel() With {.Dock = DockStyle.Left, .Width = 140, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .Visible = False, .BackColor = SystemColors.ControlDark}
        Private ReadOnly _printingSystem As New DevExpress.XtraPrinting.PrintingSystem()
        Private _source As Object
        Private _selected As Integer

        Public Event SelectedPageChanged As EventHandler
        Friend Event DocumentChanged As EventHandler
        Friend Event ZoomChanged As EventHandler

        Public Sub New()
            _preview = New PagesView(_printingSystem) With {.Dock = DockStyle.Fill}
            Controls.Add(_preview)
            Controls.Add(_thumbs)
            AddHandler _preview.StartPageChanged, Sub(s, e) PageChangedFromPreview()
            AddHandler _printingSystem.DocumentChanged, Sub(s, e) RebuildThumbnails()
        End Sub

        ''' <summary>What is shown: a PrintDocument.</summary>
        Public Property DocumentSource As Object
            Get
                Return _source
            End Get
            Set(value As Object)
                _source = value
                ' Only a PrintDocument reaches the printing system in this stub, and any other
                ' source passes Nothing on, unlike DevExpress, whose DocumentSource also takes
                ' reports and printing systems.
                _printingSystem.PrintDocument = TryCast(value, PrintDocument)
            End Set
        End Property

        Public ReadOnly Property PrintingSystem As DevExpress.XtraPrinting.PrintingSystem
            Get
                Return _printingSystem
            End Get
        End Property

        Public ReadOnly Property Document As DevExpress.XtraPrinting.PrintingDocument
            Get
                Return _printingSystem.Document
            End Get
        End Property

        ''' <summary>Page setup shows millimetres when set, inches otherwise.</summary>
        Public Property IsMetric As Boolean = Globalization.RegionInfo.CurrentRegion.IsMetric

        Friend ReadOnly Property PageCount As Integer
            Get
                Return _printingSystem.Pages.Count
            End Get
        End Property

        ''' <summary>Rebuilds the pages from the document and redraws the preview.</summary>
        Public Sub InitiateDocumentCreation()
            If _source Is Nothing Then Return
            Try
                _printingSystem.CreateDocument()
            Finally
                _preview.UpdateLayout()
            End Try
            If _selected >= PageCount Then _selected = Math.Max(0, PageCount - 1)
            RaiseEvent DocumentChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Shows cols by rows pages at once.</summary>
        Public Sub SetPageView(columns As Integer, rows As Integer)
            _preview.Columns = Math.Max(1, columns)
            _preview.Rows = Math.Max(1, rows)
            _preview.AutoZoom = True
            RaiseEvent ZoomChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub SetThumbnailsVisibility(visible As Boolean)
            _thumbs.Visible = visible
        End Sub

        Friend ReadOnly Property ThumbnailsVisible As Boolean
            Get
                Return _thumbs.Visible
            End Get
        End Property

        ''' <summary>Zero-based page shown first; setting a page outside the document throws.</summary>
        Public Property SelectedPageIndex As Integer
            Get
                Return _selected
            End Get
            Set(value As Integer)
                If value < 0 OrElse value >= Math.Max(1, PageCount) Then Throw New ArgumentOutOfRangeException(NameOf(value), "No page " & (value + 1) & " in a document of " & PageCount & " pages.")
                If _selected = value Then Return
                _selected = value
                _preview.StartPage = value
                RaiseEvent SelectedPageChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub PageChangedFromPreview()
            If _preview.StartPage = _selected Then Return
            _selected = _preview.StartPage
            RaiseEvent SelectedPageChanged(Me, EventArgs.Empty)
        End Sub

        Friend Sub SelectFirstPage()
            SelectedPageIndex = 0
        End Sub

        Public Sub SelectLastPage()
            SelectedPageIndex = Math.Max(0, PageCount - 1)
        End Sub

        Friend Sub SelectNextPage()
            If _selected < PageCount - 1 Then SelectedPageIndex = _selected + 1
        End Sub

        Friend Sub SelectPrevPage()
            If _selected > 0 Then SelectedPageIndex = _selected - 1
        End Sub

        ''' <summary>Zoom factor (1 = 100%).</summary>
        Friend Property Zoom As Single
            Get
                Return CSng(_preview.Zoom)
            End Get
            Set(value As Single)
                _preview.AutoZoom = False
                _preview.Zoom = Math.Max(0.1, Math.Min(5.0, value))
                RaiseEvent ZoomChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Friend Sub ZoomIn()
            Zoom = Zoom * 1.25F
        End Sub

        Friend Sub ZoomOut()
            Zoom = Zoom / 1.25F
        End Sub

        ''' <summary>Fits whole pages in the view.</summary>
        Friend Sub ZoomToWholePage()
            _preview.AutoZoom = True
            RaiseEvent ZoomChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Prints after the user confirms the printer in the PrintDialog.</summary>
        Friend Sub Print()
            Dim doc = TryCast(_source, PrintDocument)
            If doc Is Nothing Then Return
            Using dlg As New PrintDialog() With {.Document = doc, .UseEXDialog = True}
                If dlg.ShowDialog(FindForm()) = DialogResult.OK Then doc.Print()
            End Using
        End Sub

        ''' <summary>Prints on the current printer without asking.</summary>
        Friend Sub PrintDirect()
            TryCast(_source, PrintDocument)?.Print()
        End Sub

        Friend Sub ShowPageSetupDialog()
            Dim doc = TryCast(_source, PrintDocument)
            If doc Is Nothing Then Return
            Using dlg As New PageSetupDialog() With {.Document = doc, .EnableMetric = IsMetric}
                If dlg.ShowDialog(FindForm()) = DialogResult.OK Then InitiateDocumentCreation()
            End Using
        End Sub

        Private Sub RebuildThumbnails()
            For Each c As Control In _thumbs.Controls.Cast(Of Control)().ToArray()
                c.Dispose()
            Next
            _thumbs.Controls.Clear()
            For i = 0 To _printingSystem.Pages.Count - 1
                Dim index = i
                Dim bmp As Bitmap
                Try
                    bmp = _printingSystem.RenderPage(i, 12)
                Catch
                    Continue For
                End Try
                Dim pb As New PictureBox() With {.Image = bmp, .SizeMode = PictureBoxSizeMode.Zoom, .Width = 110, .Height = 140, .Margin = New Padding(10, 6, 10, 0), .Cursor = Cursors.Hand, .BackColor = Color.White}
                AddHandler pb.Click, Sub(s, e) SelectedPageIndex = index
                _thumbs.Controls.Add(pb)
                _thumbs.Controls.Add(New Label() With {.Text = (i + 1).ToString(), .AutoSize = False, .Width = 110, .TextAlign = ContentAlignment.TopCenter, .Margin = New Padding(10, 0, 10, 4)})
            Next
        End Sub
    End Class

    ''' <summary>Draws the pages a PrintingSystem rendered: Columns by Rows pages from StartPage, fitted to the control (AutoZoom) or at Zoom.</summary>
    Friend Class PagesView
        Inherits ScrollableControl

        Private ReadOnly _ps As DevExpress.XtraPrinting.PrintingSystem
        Private _columns As Integer = 1
        Private _rows As Integer = 1
        Private _startPage As Integer
        Private _zoom As Double = 1.0
        Private _autoZoom As Boolean = True

        Public Event StartPageChanged As EventHandler

        Public Sub New(ps As DevExpress.XtraPrinting.PrintingSystem)
            _ps = ps
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            BackColor = SystemColors.AppWorkspace
            AutoScroll = True
        End Sub

        Public Property Columns As Integer
            Get
                Return _columns
            End Get
            Set(value As Integer)
                _columns = Math.Max(1, value)
                UpdateLayout()
            End Set
        End Property

        Public Property Rows As Integer
            Get
                Return _rows
            End Get
            Set(value As Integer)
                _rows = Math.Max(1, value)
                UpdateLayout()
            End Set
        End Property

        Public Property StartPage As Integer
            Get
                Return _startPage
            End Get
            Set(value As Integer)
                Dim v = Math.Max(0, Math.Min(value, Math.Max(0, _ps.Pages.Count - 1)))
                If v = _startPage Then Return
                _startPage = v
                UpdateLayout()
                RaiseEvent StartPageChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property AutoZoom As Boolean
            Get
                Return _autoZoom
            End Get
            Set(value As Boolean)
                _autoZoom = value
                UpdateLayout()
            End Set
        End Property

        ''' <summary>Zoom (1 = a page at 100 pixels per inch); with AutoZoom, the zoom that fits the pages shown.</summary>
        Public Property Zoom As Double
            Get
                If _autoZoom Then Return FitZoom()
                Return _zoom
            End Get
            Set(value As Double)
                _zoom = Math.Max(0.05, value)
                UpdateLayout()
            End Set
        End Property

        Private Const Gap As Integer = 10

        Private Function PageSize() As Size
            If _ps.Pages.Count = 0 Then Return New Size(850, 1100)
            Return _ps.Pages(Math.Min(_startPage, _ps.Pages.Count - 1)).PaperSize
        End Function

        Private Function FitZoom() As Double
            Dim p = PageSize()
            Dim w = (ClientSize.Width - Gap * (_columns + 1)) / (_columns * Math.Max(1, p.Width))
            Dim h = (ClientSize.Height - Gap * (_rows + 1)) / (_rows * Math.Max(1, p.Height))
            Return Math.Max(0.02, Math.Min(w, h))
        End Function

        Friend Sub UpdateLayout()
            Dim p = PageSize()
            Dim z = Zoom
            AutoScrollMinSize = If(_autoZoom, Size.Empty, New Size(CInt(_columns * p.Width * z + Gap * (_columns + 1)), CInt(_rows * p.Height * z + Gap * (_rows + 1))))
            Invalidate()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            UpdateLayout()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            If _ps.Pages.Count = 0 Then
                TextRenderer.DrawText(g, "No pages", Font, ClientRectangle, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                Return
            End If
            Dim z = Zoom
            Dim p = PageSize()
            Dim pw = CInt(p.Width * z)
            Dim ph = CInt(p.Height * z)
            Dim totalW = _columns * pw + Gap * (_columns - 1)
            Dim x0 = Math.Max(Gap, (ClientSize.Width - totalW) \ 2) + AutoScrollPosition.X
            Dim y0 = Gap + AutoScrollPosition.Y
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            For r = 0 To _rows - 1
                For c = 0 To _columns - 1
                    Dim index = _startPage + r * _columns + c
                    If index >= _ps.Pages.Count Then Return
                    Dim rect As New Rectangle(x0 + c * (pw + Gap), y0 + r * (ph + Gap), pw, ph)
                    g.FillRectangle(Brushes.White, rect)
                    g.DrawImage(_ps.Pages(index).Image, rect)
                    g.DrawRectangle(Pens.Black, rect)
                Next
            Next
        End Sub
    End Class

    ''' <summary>A bar of a print preview.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class PreviewBar
        Inherits DevExpress.XtraBars.Bar
    End Class

    ''' <summary>A preview button running a printing-system command.</summary>
    Public Class PrintPreviewBarItem
        Inherits DevExpress.XtraBars.BarButtonItem
        Public Property Command As DevExpress.XtraPrinting.PrintingSystemCommand
    End Class

    ''' <summary>A checkable preview item running a printing-system command (the export and send format choices).</summary>
    Public Class PrintPreviewBarCheckItem
        Inherits DevExpress.XtraBars.BarCheckItem
        Public Property Command As DevExpress.XtraPrinting.PrintingSystemCommand
    End Class

    ''' <summary>A preview sub-menu (File, View, Background, Page Layout).</summary>
    Public Class PrintPreviewSubItem
        Inherits DevExpress.XtraBars.BarSubItem
        Public Property Command As DevExpress.XtraPrinting.PrintingSystemCommand
    End Class

    ''' <summary>A status text of the preview; Type "PageOfPages" shows the current page and page count.</summary>
    Public Class PrintPreviewStaticItem
        Inherits DevExpress.XtraBars.BarStaticItem
        Public Property Type As String = "None"
    End Class

    ''' <summary>
    ''' This item adds nothing of its own, and nothing in this stub updates it, unlike DevExpress,
    ''' where it shows the progress of document creation.
    ''' </summary>
    Public Class ProgressBarEditItem
        Inherits DevExpress.XtraBars.BarEditItem
    End Class

    ''' <summary>The zoom percentage box of the preview.</summary>
    Public Class ZoomBarEditItem
        Inherits DevExpress.XtraBars.BarEditItem

        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            TryCast(Manager, DocumentViewerBarManager)?.ZoomItemChanged(Me)
        End Sub
    End Class

    ''' <summary>The zoom track bar of the preview; Range gives its minimum and maximum percent.</summary>
    Public Class ZoomTrackBarEditItem
        Inherits DevExpress.XtraBars.BarEditItem

        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            TryCast(Manager, DocumentViewerBarManager)?.ZoomItemChanged(Me)
        End Sub

        Private _range As Integer() = {10, 500}

        Public Property Range As Integer()
            Get
                Return _range
            End Get
            Set(value As Integer())
                If value IsNot Nothing AndAlso value.Length >= 2 Then _range = value
                ApplyRange()
            End Set
        End Property

        Friend Overrides Function GetRange() As Integer()
            Return _range
        End Function
    End Class

    ''' <summary>The zoom combo box of the preview: it lists zoom percentages and "Whole Page".</summary>
    Public Class PrintPreviewRepositoryItemComboBox
        Inherits DevExpress.XtraEditors.Repository.RepositoryItemComboBox

        Friend Const WholePage As String = "Whole Page"

        Public Sub New()
            Items.AddRange(New Object() {"500%", "200%", "150%", "100%", "75%", "50%", "25%", "10%", WholePage})
        End Sub

        ''' <summary>Typed text is completed from the list.</summary>
        Public Property AutoComplete As Boolean = True

        ''' <summary>How many entries the open list shows.</summary>
        Public Property DropDownRows As Integer = 7

        Protected Friend Overrides Function CreateEditorCore() As Control
            Dim c = MyBase.CreateEditorCore()
            Dim cb = TryCast(c, ComboBox)
            If cb IsNot Nothing Then
                cb.MaxDropDownItems = Math.Max(1, DropDownRows)
                If AutoComplete Then
                    cb.AutoCompleteMode = AutoCompleteMode.Append
                    cb.AutoCompleteSource = AutoCompleteSource.ListItems
                Else
                    cb.AutoCompleteMode = AutoCompleteMode.None
                End If
            End If
            Return c
        End Function
    End Class

    ''' <summary>The bar manager of a DocumentViewer: its items run commands on the viewer.</summary>
    Public Class DocumentViewerBarManager
        Inherits DevExpress.XtraBars.BarManager

        Private _viewer As DocumentViewer
        Private _syncingZoom As Boolean

        Public Sub New()
            MyBase.New()
            AddHandler ItemClick, AddressOf Manager_ItemClick
        End Sub

        Public Sub New(container As IContainer)
            MyBase.New(container)
            AddHandler ItemClick, AddressOf Manager_ItemClick
        End Sub

        Public Property PreviewBar As PreviewBar
        Public Property ImageStream As Object
        Public Property TransparentEditorsMode As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default

        Public Property DocumentViewer As DocumentViewer
            Get
                Return _viewer
            End Get
            Set(value As DocumentViewer)
                If _viewer IsNot Nothing Then
                    RemoveHandler _viewer.DocumentChanged, AddressOf Viewer_Changed
                    RemoveHandler _viewer.SelectedPageChanged, AddressOf Viewer_Changed
                    RemoveHandler _viewer.ZoomChanged, AddressOf Viewer_ZoomChanged
                    RemoveHandler _viewer.PrintingSystem.CommandVisibilityChanged, AddressOf Viewer_Changed
                End If
                _viewer = value
                If value IsNot Nothing Then
                    AddHandler value.DocumentChanged, AddressOf Viewer_Changed
                    AddHandler value.SelectedPageChanged, AddressOf Viewer_Changed
                    AddHandler value.ZoomChanged, AddressOf Viewer_ZoomChanged
                    AddHandler value.PrintingSystem.CommandVisibilityChanged, AddressOf Viewer_Changed
                End If
                UpdateItems()
            End Set
        End Property

        Private Sub Viewer_Changed(sender As Object, e As EventArgs)
            UpdateItems()
        End Sub

        Private Sub Viewer_ZoomChanged(sender As Object, e As EventArgs)
            If _viewer Is Nothing Then Return
            _syncingZoom = True
            Try
                Dim percent = CInt(Math.Round(_viewer.Zoom * 100))
                For Each z In Items.OfType(Of ZoomTrackBarEditItem)()
                    z.EditValue = percent
                Next
                For Each z In Items.OfType(Of ZoomBarEditItem)()
                    z.EditValue = percent & "%"
                Next
            Finally
                _syncingZoom = False
            End Try
        End Sub

        Private Shared Function Command(item As DevExpress.XtraBars.BarItem) As DevExpress.XtraPrinting.PrintingSystemCommand
            If TypeOf item Is PrintPreviewBarItem Then Return CType(item, PrintPreviewBarItem).Command
            If TypeOf item Is PrintPreviewBarCheckItem Then Return CType(item, PrintPreviewBarCheckItem).Command
            If TypeOf item Is PrintPreviewSubItem Then Return CType(item, PrintPreviewSubItem).Command
            Return DevExpress.XtraPrinting.PrintingSystemCommand.None
        End Function

        ''' <summary>Whether the stand-in can run the command on the viewer.</summary>
        Private Shared Function CanRun(cmd As DevExpress.XtraPrinting.PrintingSystemCommand) As Boolean
            ' Commands not listed here, such as Find, Scale or Watermark, stay disabled in this
            ' stub, while DevExpress runs them.
            Select Case cmd
                Case DevExpress.XtraPrinting.PrintingSystemCommand.Print, DevExpress.XtraPrinting.PrintingSystemCommand.PrintDirect,
                     DevExpress.XtraPrinting.PrintingSystemCommand.PageSetup, DevExpress.XtraPrinting.PrintingSystemCommand.ShowFirstPage,
                     DevExpress.XtraPrinting.PrintingSystemCommand.ShowPrevPage, DevExpress.XtraPrinting.PrintingSystemCommand.ShowNextPage,
                     DevExpress.XtraPrinting.PrintingSystemCommand.ShowLastPage, DevExpress.XtraPrinting.PrintingSystemCommand.ZoomIn,
                     DevExpress.XtraPrinting.PrintingSystemCommand.ZoomOut, DevExpress.XtraPrinting.PrintingSystemCommand.Zoom,
                     DevExpress.XtraPrinting.PrintingSystemCommand.MultiplePages, DevExpress.XtraPrinting.PrintingSystemCommand.Thumbnails,
                     DevExpress.XtraPrinting.PrintingSystemCommand.ExportPdf, DevExpress.XtraPrinting.PrintingSystemCommand.ExportGraphic,
                     DevExpress.XtraPrinting.PrintingSystemCommand.ExportHtm, DevExpress.XtraPrinting.PrintingSystemCommand.ExportMht,
                     DevExpress.XtraPrinting.PrintingSystemCommand.ExportFile, DevExpress.XtraPrinting.PrintingSystemCommand.ClosePreview,
                     DevExpress.XtraPrinting.PrintingSystemCommand.File, DevExpress.XtraPrinting.PrintingSystemCommand.View,
                     DevExpress.XtraPrinting.PrintingSystemCommand.PageLayout, DevExpress.XtraPrinting.PrintingSystemCommand.Background,
                     DevExpress.XtraPrinting.PrintingSystemCommand.PageLayoutContinuous, DevExpress.XtraPrinting.PrintingSystemCommand.PageLayoutFacing
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>Shows, enables and labels the items for the viewer's document and command visibility.</summary>
        Private Sub UpdateItems()
            If _viewer Is Nothing Then Return
            Dim ps = _viewer.PrintingSystem
            Dim hasDoc = _viewer.PageCount > 0 OrElse _viewer.DocumentSource IsNot Nothing
            For Each item In Items.ToArray()
                Dim cmd = Command(item)
                If cmd <> DevExpress.XtraPrinting.PrintingSystemCommand.None Then
                    Dim vis = ps.GetCommandVisibility(cmd)
                    item.Visibility = If(vis = DevExpress.XtraPrinting.CommandVisibility.None, DevExpress.XtraBars.BarItemVisibility.Never, DevExpress.XtraBars.BarItemVisibility.Always)
                    item.Enabled = hasDoc AndAlso CanRun(cmd)
                End If
                Dim st = TryCast(item, PrintPreviewStaticItem)
                If st IsNot Nothing AndAlso st.Type = "PageOfPages" Then
                    st.Caption = If(_viewer.PageCount = 0, "Nothing", "Page " & (_viewer.SelectedPageIndex + 1) & " of " & _viewer.PageCount)
                End If
            Next
            Dim thumbs = Items.OfType(Of PrintPreviewBarItem)().FirstOrDefault(Function(i) i.Command = DevExpress.XtraPrinting.PrintingSystemCommand.Thumbnails)
            If thumbs IsNot Nothing AndAlso thumbs.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check Then thumbs.Down = _viewer.ThumbnailsVisible
        End Sub

        Private Sub Manager_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            If _viewer Is Nothing Then Return
            Dim cmd = Command(e.Item)
            If cmd = DevExpress.XtraPrinting.PrintingSystemCommand.None Then Return
            Execute(cmd, e.Item)
        End Sub

        ''' <summary>Runs a printing-system command on the viewer.</summary>
        Friend Sub Execute(cmd As DevExpress.XtraPrinting.PrintingSystemCommand, Optional item As DevExpress.XtraBars.BarItem = Nothing)
            Select Case cmd
                Case DevExpress.XtraPrinting.PrintingSystemCommand.Print : _viewer.Print()
                Case DevExpress.XtraPrinting.PrintingSystemCommand.PrintDirect : _viewer.PrintDirect()
                Case DevExpress.XtraPrinting.PrintingSystemCommand.PageSetup : _viewer.ShowPageSetupDialog()
                Case DevExpress.XtraPrinting.PrintingSystemCommand.ShowFirstPage : _viewer.SelectFirstPage()
                Case DevExpress.XtraPrinting.PrintingSystemCommand.ShowPrevPage : _viewer.SelectPrevPage()
                Case DevExpress.XtraPrinting.PrintingSystemCommand.ShowNextPage : _viewer.SelectNextPage()
                Case DevExpress.XtraPrinting.PrintingSystemCommand.ShowLastPage : _viewer.SelectLastPage()
                Case DevExpress.XtraPrinting.PrintingSystemCommand.ZoomIn : _viewer.ZoomIn()
                Case DevExpress.XtraPrinting.PrintingSystemCommand.ZoomOut : _viewer.ZoomOut()
                Case DevExpress.XtraPrinting.PrintingSystemCommand.Zoom : _viewer.ZoomToWholePage()
                ' Multiple pages always gives a fixed 2 by 2 grid in this stub, whereas DevExpress
                ' lets the user pick the page grid from a drop-down.
                Case DevExpress.XtraPrinting.PrintingSystemCommand.MultiplePages : _viewer.SetPageView(2, 2)
                Case DevExpress.XtraPrinting.PrintingSystemCommand.PageLayoutFacing : _viewer.SetPageView(2, 1)
                Case DevExpress.XtraPrinting.PrintingSystemCommand.PageLayoutContinuous : _viewer.SetPageView(1, 2)
                Case DevExpress.XtraPrinting.PrintingSystemCommand.Thumbnails
                    Dim show = Not _viewer.ThumbnailsVisible
                    Dim b = TryCast(item, DevExpress.XtraBars.BarButtonItem)
                    If b IsNot Nothing AndAlso b.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check Then show = b.Down
                    _viewer.SetThumbnailsVisibility(show)
                Case DevExpress.XtraPrinting.PrintingSystemCommand.ExportPdf : Export("PDF file (*.pdf)|*.pdf", Sub(p) _viewer.PrintingSystem.ExportToPdf(p))
                Case DevExpress.XtraPrinting.PrintingSystemCommand.ExportGraphic : Export("PNG image (*.png)|*.png", Sub(p) _viewer.PrintingSystem.ExportToImage(p))
                Case DevExpress.XtraPrinting.PrintingSystemCommand.ExportHtm : Export("HTML file (*.htm)|*.htm", Sub(p) _viewer.PrintingSystem.ExportToHtml(p))
                Case DevExpress.XtraPrinting.PrintingSystemCommand.ExportMht : Export("MHT file (*.mht)|*.mht", Sub(p) _viewer.PrintingSystem.ExportToMht(p))
                Case DevExpress.XtraPrinting.PrintingSystemCommand.ExportFile
                    Export("PDF file (*.pdf)|*.pdf|PNG image (*.png)|*.png|HTML file (*.htm)|*.htm|MHT file (*.mht)|*.mht",
                           Sub(p)
                               Select Case IO.Path.GetExtension(p).ToLowerInvariant()
                                   Case ".png" : _viewer.PrintingSystem.ExportToImage(p)
                                   Case ".htm", ".html" : _viewer.PrintingSystem.ExportToHtml(p)
                                   Case ".mht" : _viewer.PrintingSystem.ExportToMht(p)
                                   Case Else : _viewer.PrintingSystem.ExportToPdf(p)
                               End Select
                           End Sub)
                Case DevExpress.XtraPrinting.PrintingSystemCommand.ClosePreview
                    _viewer.FindForm()?.Close()
            End Select
            UpdateItems()
        End Sub

        Private Sub Export(filter As String, write As Action(Of String))
            Using dlg As New SaveFileDialog() With {.Filter = filter, .OverwritePrompt = True}
                If dlg.ShowDialog(_viewer.FindForm()) = DialogResult.OK Then write(dlg.FileName)
            End Using
        End Sub

        ''' <summary>The zoom track bar and zoom box set the viewer's zoom.</summary>
        Friend Sub ZoomItemChanged(item As DevExpress.XtraBars.BarEditItem)
            If _syncingZoom OrElse _viewer Is Nothing Then Return
            If PrintPreviewRepositoryItemComboBox.WholePage.Equals(item.EditValue) Then
                _viewer.ZoomToWholePage()
                Return
            End If
            Dim v As Double
            If item.EditValue IsNot Nothing AndAlso Double.TryParse(item.EditValue.ToString().TrimEnd("%"c), v) AndAlso v > 0 Then
                _viewer.Zoom = CSng(v / 100)
            End If
        End Sub
    End Class

End Namespace
