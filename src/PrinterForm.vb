' Shows a print preview of the diagram in the viewer, with the designer's PrinterDoc as the
' document source, and lets the user change scale, margins, page limit and object visibility
' before printing or exporting. RedrawPrintPreview rebuilds the viewer pages and sets which viewer
' commands and toolbar items show for the active primary window; the handlers that change scale,
' margins, page limit or object visibility call it when they finish. Scale factors come from the
' printable page area divided by Diagram.PrintDocumentSize and are stored in both
' Diagram.PrintScale (a fraction) and AFTPageConfiguration.Scaling (a percent). Margins live in
' PrinterDoc.DefaultPageSettings while the form is open and are copied back to
' Diagram.AFTPageConfiguration when it closes. If a CurveFitConfigurationForm is open, the preview
' hides the selection and page options and fits the diagram to one page, and in PDF or JPEG export
' mode the form exports on Shown and closes.
Partial Friend Class PrinterForm
    ''' <summary>
    ''' Side of the page that holds the box. Page setup and page options take the box's space out of
    ''' the margin on the Top or Bottom side, and None leaves the margins alone.
    ''' </summary>
    Public Enum BoxPositionEnum
        None = 0
        Top
        Bottom
    End Enum
    ''' <summary>
    ''' Load sets this to None when a curve fit configuration form is open.
    ''' </summary>
    Public Enum LineCountEnum
        None = 0
        SingleLine
        DoubleLine
    End Enum
    ''' <summary>
    ''' Must be assigned before the form loads. Load, FormClosing and the scale, margin and
    ''' selection handlers use it without a null check, and only SetFitToPageText tests it for
    ''' Nothing.
    ''' </summary>
    Public Property Diagram As AFTDiagram
    Public Property Monochrome As Boolean
    Public Property PrimaryWindow As Integer
    Public Property PrintBackgroundPicture As Boolean
    Public Property PrintGrid As Boolean
    Public Property PrintHiddenObjects As Boolean
    Public Property PrintSelectedObjects As Boolean
    ''' <summary>
    ''' Sets up the form. The viewer is bound to PrinterDoc before any redraw, because
    ''' RedrawPrintPreview and FitToPages both work through the viewer's document.
    ''' </summary>
    Private Sub PrinterForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        Text = AFTAppName & " Print Preview"
        Icon = FORMMDI.Icon
        WindowState = FormWindowState.Maximized
        ' The handler is removed again in FormClosing, so an open preview does not keep the form
        ' alive through PrinterDoc.
        AddHandler PrinterDoc.EndPrint, New Printing.PrintEventHandler(AddressOf OnEndPrint)
        DocumentViewer.DocumentSource = PrinterDoc
        ' FoundCurveFit ends True only when no open form is a CurveFitConfigurationForm, so the
        ' first branch below is the normal preview.
        Dim FoundCurveFit As Boolean = True
        Dim ff As Form
        For Each ff In My.Application.OpenForms
            If TypeOf ff Is CurveFitConfigurationForm Then
                FoundCurveFit = False
            End If
        Next
        ' The thumbnails toggle is pressed here and read again on every redraw, so the pane stays
        ' open across redraws.
        If FoundCurveFit Then
            RedrawPrintPreview()
            bbiThumbnails.Down = True
            DocumentViewer.SetThumbnailsVisibility(bbiThumbnails.Down)
        Else
            ' Curve fit case: margins become 50 hundredths of an inch on each side and the box and
            ' lines are cleared. FitToPages(1, 1) then builds the preview through SetContentScale
            ' when the diagram has a size.
            btSelectedOnly.Links(0).Visible = False
            bbiAFTPageOptions.Links(0).Visible = False
            PrinterDoc.DefaultPageSettings.Margins = New Printing.Margins(50, 50, 50, 50)
            Diagram.AFTPageConfiguration.BoxPosition = BoxPositionEnum.None
            Diagram.AFTPageConfiguration.LineCount = LineCountEnum.None
            FitToPages(1, 1)
        End If
        DocumentViewerBarManager.ToolTipController = FORMMDI.ToolTipController1
    End Sub

    ''' <summary>
    ''' Saves the page setup the user ended with into AFTPageConfiguration, so the next preview or
    ''' export starts from the same margins, orientation, paper and scale.
    ''' </summary>
    Private Sub PrinterForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Removing with a new delegate works because delegates with the same target and method
        ' compare equal.
        RemoveHandler PrinterDoc.EndPrint, New Printing.PrintEventHandler(AddressOf OnEndPrint)
        Dim Doc As Printing.PrintDocument = PrinterDoc
        Diagram.AFTPageConfiguration.marginBottom = Doc.DefaultPageSettings.Margins.Bottom
        Diagram.AFTPageConfiguration.marginLeft = Doc.DefaultPageSettings.Margins.Left
        Diagram.AFTPageConfiguration.marginRight = Doc.DefaultPageSettings.Margins.Right
        Diagram.AFTPageConfiguration.marginTop = Doc.DefaultPageSettings.Margins.Top
        Diagram.AFTPageConfiguration.Landscape = Doc.DefaultPageSettings.Landscape
        ' RawKind keeps the numeric paper id even for sizes that have no PaperKind enum value.
        Diagram.AFTPageConfiguration.PaperKind = Doc.DefaultPageSettings.PaperSize.RawKind
        ' Scaling is kept as a percent, so a PrintScale of 0.85 is stored as 85.
        Diagram.AFTPageConfiguration.Scaling = Diagram.PrintScale * 100
    End Sub

    ''' <summary>
    ''' When a print job ends, closes the PrinterCancel window if it is showing and drops the
    ''' reference. A PrinterCancel that exists but is hidden is left as it is.
    ''' </summary>
    Private Sub OnEndPrint(ByVal sender As Object, ByVal e As Printing.PrintEventArgs)
        If PrinterCancel IsNot Nothing Then
            If PrinterCancel.Visible Then
                PrinterCancel.Close()
                PrinterCancel = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the viewer document and resets the preview toolbar. An exception at any step
    ''' silently skips the steps after it, including ResetPrintCounters.
    ''' </summary>
    Public Sub RedrawPrintPreview()
        Try
            ' Starts building the pages from DocumentSource. The command visibility calls that
            ' follow hide opening, saving, page setup, zooming and similar commands and keep
            ' printing, thumbnails and the export formats visible.
            DocumentViewer.InitiateDocumentCreation()
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.Open, DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.Save, DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.Scale, DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.PrintDirect, DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.SendFile, DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.Thumbnails, DevExpress.XtraPrinting.CommandVisibility.All)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.DocumentMap, DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.Parameters, DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.Find, DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.HighlightEditingFields, DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.Customize, DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.PageSetup, DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.EditPageHF, DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.FillBackground, DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.Watermark, DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.Zoom, DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.ZoomIn, DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.ZoomOut, DevExpress.XtraPrinting.CommandVisibility.None)
            ' Commands given by numeric value are handled like the named ones: 50 to 53 are
            ' hidden, and 63 and 39 further down are shown.
            DocumentViewer.PrintingSystem.SetCommandVisibility(CType(50, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(CType(51, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(CType(53, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(CType(52, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.HandTool, DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.Magnifier, DevExpress.XtraPrinting.CommandVisibility.None)
            DocumentViewer.PrintingSystem.SetCommandVisibility(CType(63, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.All)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.ExportCsv, DevExpress.XtraPrinting.CommandVisibility.All)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.ExportDocx, DevExpress.XtraPrinting.CommandVisibility.All)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.ExportGraphic, DevExpress.XtraPrinting.CommandVisibility.All)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.ExportHtm, DevExpress.XtraPrinting.CommandVisibility.All)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.ExportMht, DevExpress.XtraPrinting.CommandVisibility.All)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.ExportMht, DevExpress.XtraPrinting.CommandVisibility.All)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.ExportPdf, DevExpress.XtraPrinting.CommandVisibility.All)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.ExportRtf, DevExpress.XtraPrinting.CommandVisibility.All)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.ExportTxt, DevExpress.XtraPrinting.CommandVisibility.All)
            DocumentViewer.PrintingSystem.SetCommandVisibility(DevExpress.XtraPrinting.PrintingSystemCommand.ExportXls, DevExpress.XtraPrinting.CommandVisibility.All)
            DocumentViewer.PrintingSystem.SetCommandVisibility(CType(39, DevExpress.XtraPrinting.PrintingSystemCommand), DevExpress.XtraPrinting.CommandVisibility.All)

            ' Keeps the thumbnails pane in step with the toggle button on every redraw.
            DocumentViewer.SetThumbnailsVisibility(bbiThumbnails.Down)
            ' Only the left margin is copied from PrinterDoc to the viewer document here.
            DocumentViewer.Document.PageSettings.LeftMargin = PrinterDoc.DefaultPageSettings.Margins.Left
            ' Chooses toolbar items by the active primary window. Diagram-type windows hide the
            ' page limit menu, and only the workspace shows Selected Only, enabled only while
            ' DiagramWS has a selection. Model data and output windows hide the fit and scale
            ' controls. Any other window value leaves the items as they were.
            Select Case FORMMDI.PrimaryWindowActive
                Case GlobalMod.PrimaryWindowEnum.WORKSPACE_WINDOW, GlobalMod.PrimaryWindowEnum.GRAPH_RESULTS_WINDOW, GlobalMod.PrimaryWindowEnum.VISUAL_REPORT_WINDOW, GlobalMod.PrimaryWindowEnum.SIZING_WINDOW
                    MPageLimit.Links(0).Visible = False
                    If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then
                        btSelectedOnly.Links(0).Visible = True
                        If FORMWorkspace.DiagramWS.Selection.Count = 0 Then
                            btSelectedOnly.Enabled = False
                        Else
                            btSelectedOnly.Enabled = True
                        End If
                    Else
                        btSelectedOnly.Links(0).Visible = False
                    End If
                Case GlobalMod.PrimaryWindowEnum.MODEL_DATA_WINDOW, GlobalMod.PrimaryWindowEnum.OUTPUT_WINDOW
                    bbiFitToPages.Links(0).Visible = False
                    sbiContentScaleLabel.Links(0).Visible = False
                    tbScaleDefault.Links(0).Visible = False
                    sbiContentScaleTrackBar.Links(0).Visible = False
                    btSelectedOnly.Links(0).Visible = False
            End Select

            ' Same check as in Load. It runs after the Select Case, so an open curve fit form
            ' hides Selected Only even when the workspace branch has just shown it.
            Dim FoundCurveFit As Boolean = True
            Dim ff As Form
            For Each ff In My.Application.OpenForms
                If TypeOf ff Is CurveFitConfigurationForm Then
                    FoundCurveFit = False
                End If
            Next
            If FoundCurveFit Then
            Else
                btSelectedOnly.Links(0).Visible = False
            End If
            ' The zoom track bar is made visible on every redraw, whichever window branch ran
            ' above.
            sbiZoomTrackBar.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            sbiZoomTrackBar.Links(0).Visible = True
            Diagram.ResetPrintCounters()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' newValue is a percent. For 75 the track bar shows 75, Scaling becomes 75, PrintScale becomes
    ''' 0.75 and the caption reads "Fit to Page (75%)". The "###" format drops the fraction and
    ''' shows nothing for 0. The redraw at the end means every caller gets a fresh preview.
    ''' </summary>
    Private Sub SetContentScale(newValue As Single)
        sbiContentScaleTrackBar.EditValue = newValue
        Diagram.AFTPageConfiguration.Scaling = newValue
        Diagram.PrintScale = newValue / 100
        tbScaleDefault.Caption = "Fit to Page (" & newValue.ToString("###") & "%)"
        RedrawPrintPreview()
    End Sub

    ''' <summary>
    ''' Puts the zoom track bar back to 100; its EditValueChanged handler then updates the percent
    ''' caption.
    ''' </summary>
    Private Sub sbiZoomPercent_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles sbiZoomPercent.ItemClick
        sbiZoomTrackBar.EditValue = 100
    End Sub

    ''' <summary>
    ''' Fits the diagram to one page at full size, without the 5 percent reduction FitToPages uses.
    ''' With 850 by 1100 bounds and 50 margins, w = 750 and h = 1000; for a 1500 by 1000 document
    ''' the factor is min(0.5, 1.0) = 0.5, giving 50 percent. A document of 1 by 1 or smaller is not
    ''' rescaled.
    ''' </summary>
    Private Sub sbiFitToPage_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tbScaleDefault.ItemClick
        Dim docSize = Diagram.PrintDocumentSize
        If docSize.Width > 1 OrElse docSize.Height > 1 Then
            Dim Bounds As Rectangle = PrinterDoc.DefaultPageSettings.Bounds
            Dim Margins As System.Drawing.Printing.Margins = PrinterDoc.DefaultPageSettings.Margins
            Dim w As Single = Bounds.Width - (Margins.Left + Margins.Right)
            Dim h As Single = Bounds.Height - (Margins.Top + Margins.Bottom)

            Dim newValue As Single = Math.Min(w / docSize.Width, h / docSize.Height)
            SetContentScale(newValue * 100)
        End If
        ' Runs even when the document has no size. When it has one, the preview is rebuilt twice,
        ' because SetContentScale also redraws.
        RedrawPrintPreview()
    End Sub


    ''' <summary>
    ''' Applies the scale only on mouse up, so dragging the track bar does not redraw on every step.
    ''' EditValue is converted to Single implicitly.
    ''' </summary>
    Private Sub sbiContentScaleTrackBar_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles sbiContentScaleTrackBarRepository.MouseUp
        SetContentScale(sbiContentScaleTrackBar.EditValue)
    End Sub

    ''' <summary>
    ''' The box takes 100 hundredths of an inch out of the margin on its side. The dialog sees the
    ''' margin without it, and the 100 is added back afterwards whatever the result. Example: a
    ''' bottom box with a 150 margin shows as 50; if the user enters 75, the stored margin becomes
    ''' 175.
    ''' </summary>
    Private Sub bbiAFTPageSetup_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiAFTPageSetup.ItemClick
        Dim PD As New System.Windows.Forms.PageSetupDialog
        Dim result As System.Windows.Forms.DialogResult
        PD.Document = PrinterDoc
        If Diagram.AFTPageConfiguration.BoxPosition = BoxPositionEnum.Bottom Then
            PrinterDoc.DefaultPageSettings.Margins.Bottom -= 100
            result = PD.ShowDialog()
            PrinterDoc.DefaultPageSettings.Margins.Bottom += 100
        ElseIf Diagram.AFTPageConfiguration.BoxPosition = BoxPositionEnum.Top Then
            PrinterDoc.DefaultPageSettings.Margins.Top -= 100
            result = PD.ShowDialog()
            PrinterDoc.DefaultPageSettings.Margins.Top += 100
        Else
            result = PD.ShowDialog()
        End If
        ' The dialog edits PrinterDoc's settings directly, so the result decides only whether the
        ' preview is redrawn.
        If result = System.Windows.Forms.DialogResult.OK Then
            RedrawPrintPreview()
        End If
    End Sub

    ''' <summary>
    ''' The dialog works on a clone of the page configuration, so Cancel leaves
    ''' Diagram.AFTPageConfiguration untouched. The clone's margins are overwritten from PrinterDoc
    ''' so the dialog opens with the margins now in use.
    ''' </summary>
    Private Sub bbiAFTPageOptions_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiAFTPageOptions.ItemClick
        Dim doc As Printing.PrintDocument = PrinterDoc
        Dim PC As New PrintPageConfig
        PC.config = Diagram.AFTPageConfiguration.Clone
        If doc.DefaultPageSettings.Landscape Then
        Else
            PC.Width = doc.DefaultPageSettings.PaperSize.Width
        End If
        ' Only portrait sets the width from the paper. Widths above 1200 are cut to 1100.
        If PC.Width > 1200 Then PC.Width = 1100
        PC.MarginLeft = doc.DefaultPageSettings.Margins.Left
        PC.MarginRight = doc.DefaultPageSettings.Margins.Right
        PC.config.marginTop = doc.DefaultPageSettings.Margins.Top
        PC.config.marginBottom = doc.DefaultPageSettings.Margins.Bottom
        PC.config.marginLeft = doc.DefaultPageSettings.Margins.Left
        PC.config.marginRight = doc.DefaultPageSettings.Margins.Right

        ' top and bottom are taken from the dialog's margins minus BoxHeight on the side of the
        ' old box position, and BoxHeight is then added back on the side of the new position.
        ' Example: the old box is at the bottom, BoxHeight is 100 and the dialog margins are 50 at
        ' the top and 200 at the bottom, so top is 50 and bottom is 100. If the new box is at the
        ' top, marginTop becomes 150 and marginBottom 100.
        If PC.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim top As Single = 0.5
            Dim bottom As Single = 0.5
            Select Case Diagram.AFTPageConfiguration.BoxPosition
                Case BoxPositionEnum.Bottom
                    top = PC.config.marginTop
                    bottom = PC.config.marginBottom - Diagram.AFTPageConfiguration.BoxHeight
                Case BoxPositionEnum.Top
                    top = PC.config.marginTop - Diagram.AFTPageConfiguration.BoxHeight
                    bottom = PC.config.marginBottom
                Case BoxPositionEnum.None
                    top = PC.config.marginTop
                    bottom = PC.config.marginBottom
            End Select
            ' The configuration and PrinterDoc get the same margins, so FormClosing later saves
            ' matching values.
            Diagram.AFTPageConfiguration = PC.config.Clone
            Select Case Diagram.AFTPageConfiguration.BoxPosition
                Case BoxPositionEnum.Bottom
                    Diagram.AFTPageConfiguration.marginTop = top
                    Diagram.AFTPageConfiguration.marginBottom = bottom + Diagram.AFTPageConfiguration.BoxHeight
                    doc.DefaultPageSettings.Margins.Top = top
                    doc.DefaultPageSettings.Margins.Bottom = bottom + Diagram.AFTPageConfiguration.BoxHeight
                Case BoxPositionEnum.Top
                    Diagram.AFTPageConfiguration.marginTop = top + Diagram.AFTPageConfiguration.BoxHeight
                    Diagram.AFTPageConfiguration.marginBottom = bottom
                    doc.DefaultPageSettings.Margins.Top = top + Diagram.AFTPageConfiguration.BoxHeight
                    doc.DefaultPageSettings.Margins.Bottom = bottom
                Case BoxPositionEnum.None
                    Diagram.AFTPageConfiguration.marginTop = top
                    Diagram.AFTPageConfiguration.marginBottom = bottom
                    doc.DefaultPageSettings.Margins.Top = top
                    doc.DefaultPageSettings.Margins.Bottom = bottom
            End Select

            RedrawPrintPreview()
        End If
    End Sub

    ''' <summary>
    ''' Scales the diagram to span cols by Rows pages, less 5 percent. With w = 750, h = 1000 and a
    ''' 1875 by 2000 document at 2 by 2, the factor is min(1500/1875, 2000/2000) = 0.8, reduced to
    ''' 0.76, which is 76 percent. The viewer's DocumentSource must already be PrinterDoc, as set in
    ''' Load.
    ''' </summary>
    Public Sub FitToPages(ByVal cols As Integer, ByVal Rows As Integer)

        Try

            Cursor = Cursors.WaitCursor

            Dim docSize = Diagram.PrintDocumentSize

            If docSize.Width > 1 OrElse docSize.Height > 1 Then
                With CType(DocumentViewer.DocumentSource, Printing.PrintDocument).DefaultPageSettings
                    Dim Bounds As Rectangle = .Bounds
                    Dim Margins As System.Drawing.Printing.Margins = .Margins
                    Dim w As Single = Bounds.Width - (Margins.Left + Margins.Right)
                    Dim h As Single = Bounds.Height - (Margins.Top + Margins.Bottom)
                    Dim factor As Single
                    factor = Math.Min(w * cols / docSize.Width, h * Rows / docSize.Height)
                    factor = factor - (factor * 0.05)
                    Diagram.PrintScale = factor
                    SetContentScale(factor * 100)
                End With
            End If
            ' The caption and the page view are set even when the document has no size and the
            ' scale did not change.
            SetFitToPageText()
            DocumentViewer.SetPageView(cols, Rows)
        Catch ex As Exception

        End Try
        ' Outside the Try, so the cursor is reset even when the fit fails.
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the fit button caption from Diagram.PrintScale; with no diagram there is no percent.
    ''' Example: a PrintScale of 0.76 gives "Fit to Page (76%)".
    ''' </summary>
    Sub SetFitToPageText()
        If Diagram Is Nothing Then
            tbScaleDefault.Caption = "Fit to Page"
        Else
            tbScaleDefault.Caption = "Fit to Page (" & Format(Diagram.PrintScale * 100, "###") & "%)"
        End If
    End Sub

    ''' <summary>
    ''' Same fit formula as FitToPages, with RowsCols used in both directions and no 5 percent
    ''' reduction. It changes no state. The result is 1 when the document is 1 by 1 or smaller, and
    ''' 0, the default Single, if an exception is thrown.
    ''' </summary>
    Public Function GetScale(ByVal doc As Printing.PrintDocument, ByVal RowsCols As Integer) As Single
        Try
            Dim docSize = Diagram.PrintDocumentSize
            If docSize.Width > 1 OrElse docSize.Height > 1 Then
                With doc.DefaultPageSettings
                    Dim Bounds As Rectangle = .Bounds
                    Dim Margins As System.Drawing.Printing.Margins = .Margins
                    Dim w As Single = Bounds.Width - (Margins.Left + Margins.Right)
                    Dim h As Single = Bounds.Height - (Margins.Top + Margins.Bottom)
                    Dim factor As Single
                    factor = Math.Min(w * RowsCols / docSize.Width, h * RowsCols / docSize.Height)
                    Return factor
                End With
            End If
            Return 1
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' The four preset buttons fit the diagram to square grids of 1, 4, 9 and 16 pages.
    ''' </summary>
    Private Sub bbiFit1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiFit1.ItemClick
        FitToPages(1, 1)
    End Sub

    Private Sub bbiFit4_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiFit4.ItemClick
        FitToPages(2, 2)
    End Sub

    Private Sub bbiFit9_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiFit9.ItemClick
        FitToPages(3, 3)
    End Sub

    Private Sub bbiFit16_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiFit16.ItemClick
        FitToPages(4, 4)
    End Sub
    ''' <summary>
    ''' Remembered combo choices for the custom fit dialog, starting at index 3. They store
    ''' SelectedItem minus 1 and are reapplied as SelectedIndex, which restores the same choice when
    ''' the item at index i is the number i + 1.
    ''' </summary>
    Dim LastRows As Integer = 3
    Dim LastCols As Integer = 3
    Private Sub bbiFitCustom_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiFitCustom.ItemClick
        Using dialog As New PrinterFormPages
        dialog.loadCombos()
        dialog.ComboBox1.SelectedIndex = LastCols
        dialog.ComboBox2.SelectedIndex = LastRows
        If dialog.ShowDialog() = DialogResult.OK Then
            LastCols = (dialog.ComboBox1.SelectedItem - 1)
            LastRows = (dialog.ComboBox2.SelectedItem - 1)
            ' SelectedItem is converted implicitly to the Integer columns and rows.
            FitToPages(dialog.ComboBox1.SelectedItem, dialog.ComboBox2.SelectedItem)
        End If
        End Using
    End Sub

    ''' <summary>
    ''' When checked, hides and stops printing every pipe, junction and label that is not selected;
    ''' when unchecked, shows and prints all of them again. Other object types are not touched.
    ''' </summary>
    Private Sub btSelectedOnly_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btSelectedOnly.CheckedChanged
        Dim iEnum As Northwoods.Go.GoLayerCollectionObjectEnumerator = Diagram.Document.GetEnumerator()
        While iEnum.MoveNext
            If TypeOf (iEnum.Current) Is AFTDiagramPipe Or
                TypeOf (iEnum.Current) Is AFTDiagramJunction Or
                TypeOf (iEnum.Current) Is AFTDiagramLabel Then
                Dim Selected As Boolean = False
                If TypeOf (iEnum.Current) Is AFTDiagramPipe Then Selected = DirectCast(iEnum.Current, AFTDiagramPipe).AFTPipe.Selected
                If TypeOf (iEnum.Current) Is AFTDiagramJunction Then Selected = DirectCast(iEnum.Current, AFTDiagramJunction).AFTJunction.Selected
                ' A label follows the selection of its parent junction. If ParentObj or its
                ' AFTJunction cannot be read, the label counts as unselected and is hidden while
                ' the filter is on.
                If TypeOf (iEnum.Current) Is AFTDiagramLabel Then
                    Try
                        Selected = DirectCast(iEnum.Current, AFTDiagramLabel).ParentObj.AFTJunction.Selected
                    Catch ex As Exception

                    End Try
                End If
                ' Visible and Printable are set together so the on-screen diagram and the printed
                ' pages match.
                If btSelectedOnly.Checked Then
                    If Selected Then
                        iEnum.Current.Visible = True
                        iEnum.Current.Printable = True
                    Else
                        iEnum.Current.Visible = False
                        iEnum.Current.Printable = False
                    End If
                Else
                    iEnum.Current.Visible = True
                    iEnum.Current.Printable = True
                End If
            End If
        End While
        ' Repaints the diagram views and then rebuilds the preview with the new visibility.
        Diagram.Document.InvalidateViews()
        RedrawPrintPreview()
    End Sub

    ''' <summary>
    ''' Makes the page limit items act as a radio group: every item becomes a check button that is
    ''' released, then the clicked one is pressed. A numeric caption such as "500" sets
    ''' AFTMaxPrintPages to 500; any other caption sets it to -1 and shows "No Limit".
    ''' </summary>
    Public Sub mMaxPageclick(ByVal item As DevExpress.XtraBars.BarButtonItem)
        Dim value As String = item.Caption
        For Each mnu As DevExpress.XtraBars.BarButtonItemLink In CType(MPageLimit, DevExpress.XtraBars.BarCustomContainerItem).ItemLinks
            mnu.Item.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
            mnu.Item.Down = False
        Next
        item.Down = True
        If IsNumeric(value) Then
            Diagram.AFTMaxPrintPages = CInt(value)
            MPageLimit.Caption = "Max Pages: " & value
        Else
            Diagram.AFTMaxPrintPages = -1
            MPageLimit.Caption = "Max Pages: No Limit"
        End If
        RedrawPrintPreview()
    End Sub

    Private Sub mPages_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles m100.ItemClick, m1000.ItemClick, m2000.ItemClick, m200.ItemClick, m500.ItemClick, mNoLimit.ItemClick
        mMaxPageclick(e.Item)
    End Sub

    ''' <summary>
    ''' The viewer's page index starts at zero and the page box starts at one.
    ''' </summary>
    Private Sub DocumentViewer_SelectedPageChanged(sender As Object, e As EventArgs) Handles DocumentViewer.SelectedPageChanged
        bbiCurrentPage.EditValue = DocumentViewer.SelectedPageIndex + 1
    End Sub

    ''' <summary>
    ''' Val reads the leading number, so "7abc" gives 7, and text with no number gives 0, which is
    ''' raised to 1. The cleaned value is written back to the box before the page is selected. A
    ''' page past the end makes the assignment throw, and the viewer then moves to the last page.
    ''' </summary>
    Private Sub bbiCurrentPage_EditValueChanged(sender As Object, e As EventArgs) Handles bbiCurrentPage.EditValueChanged
        Dim newValue As Integer = Val(bbiCurrentPage.EditValue)
        If newValue < 1 Then newValue = 1
        If bbiCurrentPage.EditValue <> newValue.ToString Then bbiCurrentPage.EditValue = newValue.ToString
        Try
            DocumentViewer.SelectedPageIndex = bbiCurrentPage.EditValue - 1
            bbiCurrentPage.EditValue = DocumentViewer.SelectedPageIndex + 1
        Catch ex As Exception
            DocumentViewer.SelectLastPage()
        End Try
    End Sub

    Private Sub sbiZoomTrackBar_EditValueChanged(sender As Object, e As EventArgs) Handles sbiZoomTrackBar.EditValueChanged
        ' The caption shows the raw track bar value with a percent sign.
        sbiZoomPercent.Caption = sbiZoomTrackBar.EditValue & "%"
    End Sub

#Region "ExportFile"
    ''' <summary>
    ''' In PDF or picture export mode the form only exports and closes; without a file name it asks
    ''' for one first, and the name is not kept for the next export. DoEvents lets the form paint and
    ''' the viewer build its pages before the export runs. Closing still goes through FormClosing, so
    ''' the page settings are saved.
    ''' </summary>
    Private Sub PrinterForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If Diagram.AFTPageConfiguration.ExportAs = ExportEnum.pdf Then
            Application.DoEvents()
            If Diagram.AFTPageConfiguration.Filename = "" Then Diagram.AFTPageConfiguration.Filename = GetExportName(0)
            Dim pdfOptions As New DevExpress.XtraPrinting.PdfExportOptions()
            pdfOptions.ImageQuality = DevExpress.XtraPrinting.PdfJpegImageQuality.Highest
            ' Exports at the highest JPEG image quality and as PDF/A-1b.
            pdfOptions.PdfACompatibility = DevExpress.XtraPrinting.PdfACompatibility.PdfA1b
            ' If no file name is obtained, nothing is exported, but the form still closes.
            If Diagram.AFTPageConfiguration.Filename <> "" Then DocumentViewer.PrintingSystem.ExportToPdf(Diagram.AFTPageConfiguration.Filename, pdfOptions)
            Diagram.AFTPageConfiguration.Filename = ""
            Me.Close()
        ElseIf Diagram.AFTPageConfiguration.ExportAs = ExportEnum.jpg Then
            Application.DoEvents()
            If Diagram.AFTPageConfiguration.Filename = "" Then Diagram.AFTPageConfiguration.Filename = GetExportName(3)
            ' Writes the preview as a JPEG image under the same file name rule as the PDF case.
            If Diagram.AFTPageConfiguration.Filename <> "" Then DocumentViewer.PrintingSystem.ExportToImage(Diagram.AFTPageConfiguration.Filename, Drawing.Imaging.ImageFormat.Jpeg)
            Diagram.AFTPageConfiguration.Filename = ""
            Me.Close()
        End If

    End Sub
#End Region

End Class
