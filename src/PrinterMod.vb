' Drives printing and export for the application's main windows. PrintReport checks which primary
' window is active and builds an AFTDiagram for it: a document copy, a live diagram, captured
' bitmaps, or a flat list of labels and grids made by SetContent and AddText. It then applies a
' clone of the matching PrintPageConfigs entry, calls Print, and stores the possibly edited
' configuration back. PrintPageConfigsInitialize must fill PrintPageConfigs before PrintReport
' indexes entries 1 to 5. Option Compare Text makes string comparisons case-insensitive, including
' the section titles tested in SetContent.
Option Compare Text
Option Explicit On

Imports System.Windows.Forms
Imports System.IO
Imports C1.Win.C1FlexGrid.Classic
Imports System.Drawing.Printing
Imports Northwoods.Go
Imports DevExpress.XtraCharts

Imports DevExpress.XtraPrinting ' Not needed but working
Imports DevExpress.XtraEditors

Module PrinterMod
    ''' <summary>
    ''' Shared by every call to PrinterCancelCheck: it is created on the first call and reused on
    ''' later calls, and this module never sets it back to Nothing.
    ''' </summary>
    Friend PrinterCancel As CancelForm
    Friend PrinterDoc As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' PrintPageConfigsInitialize creates six entries. PrintReport reads index 1 for the workspace,
    ''' 2 for model data, 3 for output, 4 for graphs and 5 for the visual report, and writes each
    ''' back after printing. Index 0 keeps constructor defaults.
    ''' </summary>
    Friend PrintPageConfigs As New List(Of AFTPageConfig) ' These correspond to the printing types.  One for each type of diagram or object printed with configuration and page layout.

    ''' <summary>
    ''' Returns True when the page loop should stop, either because the cancel form reported Cancel
    ''' or because PageNumber reached maxPage. The first call only creates and shows the form and
    ''' returns False without testing either condition. Any exception is swallowed and also yields
    ''' False.
    ''' </summary>
    Function PrinterCancelCheck(ownerForm As Form, PageNumber As Integer, maxPage As Integer) As Boolean
        Try
            ' Use maxPage equal to -1 for unknown page limit.
            If PrinterCancel Is Nothing Then
                PrinterCancel = New CancelForm
                PrinterCancel.Show()
                PrinterCancel.ShowGenericMessage("Processing Print", "Initializing Print...", True)
                If (PrinterCancel Is Nothing) Then Exit Try
                PrinterCancel.Owner = ownerForm
            Else
                If PrinterCancel.DialogResult = DialogResult.Cancel Then
                    My.Application.DoEvents()
                    Return True
                End If
                ' With maxPage 5, page 5 stops the loop and page 4 does not. With maxPage -1, the
                ' second operand is False, so this test never stops the loop.
                If PageNumber >= maxPage And maxPage <> -1 Then
                    My.Application.DoEvents()
                    Return True
                End If
                PrinterCancel.Visible = True
                ' Later pages reuse the same form, re-showing it with the current page number. The
                ' owner form is refreshed so it repaints between pages.
                PrinterCancel.ShowGenericMessage(AFTAppName, "Generating Page..." & PageNumber, True)
                ownerForm.Refresh()
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Returns -1 when every data row (rows 1 to Rows-1) has empty text in the column, and 0 as
    ''' soon as one non-empty cell is found. Row 0, the header, is never checked, so a grid with
    ''' only a header row counts as empty.
    ''' </summary>
    Friend Function ColumnEmpty(ByRef Grid1 As C1FlexGridClassic, ByRef Column As Integer) As Integer
        With Grid1
            For i = 1 To .Rows - 1
                If Not String.IsNullOrEmpty(Grid1.TextMatrix(i, Column)) Then
                    ColumnEmpty = 0
                    Exit Function
                End If
            Next i
        End With
        ColumnEmpty = -1
    End Function

    ''' <summary>
    ''' Counts the lines in each header cell of row 0 by splitting on vbCrLf. The result starts at 1
    ''' and is capped at 3. For example, "Flow" &amp; vbCrLf &amp; "Rate" &amp; vbCrLf &amp;
    ''' "(m3/s)" counts 3.
    ''' </summary>
    Friend Function GetGridNumberHeaderLines(ByRef Grid1 As C1FlexGridClassic) As Integer
        'Get the number of lines in the headers
        Dim Max1 As Integer = 1
        Dim j As Integer
        With Grid1
            For i = 0 To Grid1.Cols - 1
                'See how many linefeeds
                j = 1
                Dim input As String = .TextMatrix(0, i)
                Dim index As Integer = input.IndexOf(vbCrLf)
                While index <> -1
                    j += 1
                    ' Trim also strips CR and LF, so blank lines inside a header are not counted.
                    ' For "A" & vbCrLf & vbCrLf & "B", the remainder after the first split trims
                    ' to "B" and the count is 2.
                    input = input.Substring(index + 2).Trim
                    index = input.IndexOf(vbCrLf)
                End While
                'Must have at least one return
                Max1 = Maximum(Max1, j)
            Next i
            ' Caps the height at three lines, so taller headers are not given extra rows.
            If Max1 > 3 Then Max1 = 3
            Return Max1
        End With
    End Function

    ''' <summary>
    ''' Each piece of printable text becomes a WinForms Label appended to pd.AFTCustomPrintObjects
    ''' in call order. Tag carries the Boolean newPage flag for that label. Continuation lines are
    ''' indented by one space because each vbCrLf is followed by an inserted space.
    ''' </summary>
    Sub AddText(txt As String, fnt As Font, pd As AFTDiagram, pi As PrintInfo, newPage As Boolean)
        Dim lbl As New Label
        lbl.Text = txt.Replace(vbCrLf, vbCrLf & " ")
        lbl.Font = fnt
        lbl.Tag = newPage
        pd.AFTCustomPrintObjects.Add(lbl)
    End Sub
    ''' <summary>
    ''' Walks the PrintInfo sections in dictionary order and emits only those that are both Selected
    ''' and Show. Each emitted section opens with a blank label tagged as a new page, then an
    ''' underlined title, then a blank label. The content that follows depends on the section title
    ''' or on the tab page's first control.
    ''' </summary>
    Friend Sub SetContent(list As Dictionary(Of String, PrintInfo), ByRef pd As AFTDiagram, ByRef curtop As Single, fnt As Font)

        For Each pi As PrintInfo In list.Values
            If pi.Selected And pi.Show Then
                ' These two titles are matched case-insensitively under Option Compare Text. They
                ' take their text from application data rather than from the tab page.
                If pi.Text <> "Model Reference Information" And pi.Text <> "Sizing Summary" Then
                    Dim lbl As New Label()
                    AddText(" ", fnt, pd, pi, True)
                    AddText(pi.Text, New Font(fnt, FontStyle.Underline), pd, pi, False)
                    AddText(" ", fnt, pd, pi, False)
                    If pi.TabPage.Controls.Count > 0 Then
                        ' Only Controls(0) is examined. A ListBox gives one label per item, a grid
                        ' is added as the control object itself, and any other control prints just
                        ' its type name.
                        If TypeOf pi.TabPage.Controls(0) Is ListBox Then
                            Dim ctrl As ListBox = pi.TabPage.Controls(0)
                            Dim item As String
                            ' Each item is bound to a String variable, so every entry in Items
                            ' must convert to String.
                            For Each item In ctrl.Items
                                AddText(item, fnt, pd, pi, False)
                            Next
                            AddText(" ", fnt, pd, pi, False)
                        ElseIf TypeOf pi.TabPage.Controls(0) Is C1FlexGridClassic Then
                            Dim ctrl As C1FlexGridClassic = pi.TabPage.Controls(0)
                            ' The grid object itself is queued rather than its text, so whatever
                            ' prints AFTCustomPrintObjects renders the grid.
                            pd.AFTCustomPrintObjects.Add(ctrl)
                            AddText(" ", fnt, pd, pi, False)
                        Else
                            AddText(TypeName(pi.TabPage.Controls(0)), fnt, pd, pi, False)
                            AddText(" ", fnt, pd, pi, False)
                        End If
                    End If
                Else
                    AddText(" ", fnt, pd, pi, True)
                    AddText(pi.Text, New Font(fnt, FontStyle.Underline), pd, pi, False)
                    AddText(" ", fnt, pd, pi, False)
                    If pi.Text = "Sizing Summary" Then
                        Dim TreeData As String = FormSizingSummary.BuildTreeData

                        ' Splitting on CR and then removing LF handles both CRLF and bare CR line
                        ' ends. For example, "a" & vbCrLf & "b" splits into "a" and vbLf & "b",
                        ' which prints as "a" and "b".
                        For Each tline As String In TreeData.Split(Chr(13))
                            AddText(tline.Replace(Convert.ToChar(10), ""), fnt, pd, pi, False)
                        Next
                    Else
                        ' The output reference is added as a single label; any embedded CRLFs
                        ' become indented continuation lines via AddText.
                        AddText(OutputData.OutputReference, fnt, pd, pi, False)
                    End If
                    AddText("", fnt, pd, pi, False)
                End If

            End If

        Next
    End Sub

    ''' <summary>
    ''' Holds four values numbered 0 to 3; PrintReport itself does not read them.
    ''' </summary>
    Friend Enum PrintSectionFlags
        PRINT_GENERAL = 0
        PRINT_PIPES = 1
        PRINT_JUNCTIONS = 2
        PRINT_SPECIAL = 3
    End Enum

    Friend Enum prntEnum
        prntAllObjects = 0
        prntSelectedObjects = 1
        prntCopyObjects = 2
        prntFileObjects = 3
    End Enum

    ''' <summary>
    ''' Fills PrintPageConfigs with six entries and sets margins, box and paper defaults for indices
    ''' 1 to 5. It does nothing when entries already exist, unless SetDefaults is True, which
    ''' discards any saved edits.
    ''' </summary>
    Public Sub PrintPageConfigsInitialize(SetDefaults As Boolean)
        ' Set the non zero members of class AFTPageConfig to reasonable defaults.  Note that this function can be called multiple
        ' times and doesn't change anything if already set unless the SetDefaults is true.
        Dim writingFont As Font
        If FORMMDI Is Nothing Then
            writingFont = My.Application.OpenForms(0).Font
        Else
            writingFont = FORMMDI.Font
        End If
        ' This second check decides the font that is used: the workspace form's font when that
        ' form exists, otherwise the first open form's font. Either fallback needs at least one
        ' open form.
        If FORMWorkspace Is Nothing Then
            writingFont = My.Application.OpenForms(0).Font
        Else
            writingFont = FORMWorkspace.Font
        End If
        ' Or evaluates both operands; either an empty list or a forced reset rebuilds all six
        ' entries from scratch.
        If PrintPageConfigs.Count = 0 Or SetDefaults Then
            PrintPageConfigs.Clear()
            ' Initialize page configurations for each of the diagrams
            PrintPageConfigs.Add(New AFTPageConfig(writingFont))
            PrintPageConfigs.Add(New AFTPageConfig(writingFont))
            PrintPageConfigs.Add(New AFTPageConfig(writingFont))
            PrintPageConfigs.Add(New AFTPageConfig(writingFont))
            PrintPageConfigs.Add(New AFTPageConfig(writingFont))
            PrintPageConfigs.Add(New AFTPageConfig(writingFont))
            ' For each configuration that sets a box position, the margin on the box side is 75
            ' plus BoxHeight 100, so 175; the graph entry uses 70 + 100 = 170. Index 5 sets no
            ' BoxPosition and keeps the constructor's value.
            With PrintPageConfigs(1) ' WS BOX
                .BoxPosition = PrinterForm.BoxPositionEnum.Bottom
                .BoxHeight = 100
                .marginLeft = 75
                .marginTop = 75
                .marginBottom = 175
                .marginRight = 75
                .Scaling = 80
                .Landscape = True
                .PaperKind = Drawing.Printing.PaperKind.Letter
            End With
            With PrintPageConfigs(5) ' Settings for Visual BOX
                .BoxHeight = 100
                .marginLeft = 75
                .marginTop = 75
                .marginBottom = 175
                .marginRight = 75
                .Scaling = 80
                .Landscape = True
                .PaperKind = Drawing.Printing.PaperKind.Letter
            End With
            With PrintPageConfigs(4) ' Settings for Graph BOX
                .BoxPosition = PrinterForm.BoxPositionEnum.Bottom
                .BoxHeight = 100
                .marginLeft = 70
                .marginTop = 70
                .marginBottom = 170
                .marginRight = 70
                .Scaling = 70
                .Landscape = True
                .PaperKind = Drawing.Printing.PaperKind.Letter
            End With
            With PrintPageConfigs(2) ' Settings for Model BOX
                .BoxPosition = PrinterForm.BoxPositionEnum.Top
                .BoxHeight = 100
                .marginLeft = 75
                .marginTop = 175
                .marginBottom = 75
                .marginRight = 75
                .Scaling = 100
                .Landscape = False
                .PaperKind = Drawing.Printing.PaperKind.Letter
            End With
            With PrintPageConfigs(3) ' Settings for Output BOX
                .BoxPosition = PrinterForm.BoxPositionEnum.Top
                .BoxHeight = 100
                .marginLeft = 75
                .marginTop = 175
                .marginBottom = 75
                .marginRight = 75
                .Scaling = 100
                .Landscape = False
                .PaperKind = Drawing.Printing.PaperKind.Letter
            End With
        End If
    End Sub
    ''' <summary>
    ''' The chosen value is copied into the cloned page configuration's ExportAs before Print; none
    ''' means an ordinary print. These numbers differ from the codes GetExportName accepts.
    ''' </summary>
    Friend Enum ExportEnum
        none = 0
        pdf = 1
        word = 2
        excel = 3
        jpg = 4
    End Enum

    ''' <summary>
    ''' Prints or exports whatever the active primary window shows. Each branch works on a clone of
    ''' its PrintPageConfigs entry and copies the clone back after Print, so settings changed during
    ''' printing carry over to the next print of that window.
    ''' </summary>
    Friend Sub PrintReport(Optional exportAs As ExportEnum = ExportEnum.none)
        If DemoType = 1 Then
            Dim MsgText As String = "You cannot print while using Demo Option 1."
            Call ShowMessage(MsgText, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Dim pageNumber As Integer = 0 ' To be used to set the page number later
        Select Case FORMMDI.PrimaryWindowActive
            Case PrimaryWindowEnum.WORKSPACE_WINDOW
                Dim pd As New AFTDiagram
                FORMWorkspace.DiagramWS.AFTSaveSelection()
                ' A copy of the workspace document is printed, so the background image and marker
                ' texts added below never reach the on-screen diagram.
                pd.Document = FORMWorkspace.DiagramWS.Document.Copy
                pd.Name = "DiagramWS" ' These are to make print sections work consistently
                pd.PrintsViewObjects = True
                pd.BackgroundLayer.AllowPrint = True
                Dim goImageWS As New GoImage 'image to be used for the background image
                Try
                    ' A missing or unreadable picture file is skipped silently and printing goes
                    ' on without it. A loaded picture is resized by
                    ' WorkspacePref.BackgroundPictureScaling before it is added to the background
                    ' layer.
                    If File.Exists(FORMWorkspace.BackgroundPicturePath) Then
                        goImageWS.Image = Image.FromFile(FORMWorkspace.BackgroundPicturePath)
                        goImageWS.Width = goImageWS.Width * WorkspacePref.BackgroundPictureScaling
                        goImageWS.Height = goImageWS.Height * WorkspacePref.BackgroundPictureScaling
                        pd.BackgroundLayer.Add(goImageWS)
                    End If
                Catch fEx As Exception

                End Try

                pd.AFTPageConfiguration = PrintPageConfigs(1).Clone
                pd.AFTPageConfiguration.ExportAs = exportAs
                Try 'background image check

                    ' Two empty, borderless texts are placed at (0,0) and at the bitmap's width
                    ' and height, so the document extent covers the whole image. For a 1200 by 800
                    ' image, the second marker sits at Left 1200, Top 800. With layout None, the
                    ' image is drawn at its own size.
                    If FORMWorkspace.DiagramWS.BackgroundImage Is Nothing Then

                    Else
                        pd.BackgroundImage = FORMWorkspace.DiagramWS.BackgroundImage  'set the image in the print field to the image in the workspace
                        Dim bm1 As Bitmap = CType(FORMWorkspace.DiagramWS.BackgroundImage, Bitmap)
                        Dim wtemp As New GoText
                        Dim utemp As New GoText
                        utemp.Bordered = False
                        utemp.Top = 0
                        utemp.Left = 0
                        utemp.Text = ""
                        wtemp.Bordered = False
                        wtemp.Top = bm1.Height
                        wtemp.Left = bm1.Width
                        wtemp.Text = ""
                        pd.Document.Add(utemp)
                        pd.Document.Add(wtemp)
                        pd.BackgroundImageLayout = ImageLayout.None
                    End If
                Catch ex As Exception

                End Try
                ' Every pipe whose bounds intersect the document bounds gets
                ' InvalidateViewsResetColor before printing. The pick stops at 10000 objects.
                For Each obj As GoObject In CType(pd.Document.PickObjectsInRectangle(pd.ComputeDocumentBounds, GoPickInRectangleStyle.AnyIntersectsBounds, Nothing, 10000), GoCollection)
                    If TypeOf obj Is AFTDiagramPipe Then
                        CType(obj, AFTDiagramPipe).InvalidateViewsResetColor()
                    End If
                Next
                pd.Print()
                ' Only the image loaded from file here is disposed; the workspace's own
                ' BackgroundImage is left alone.
                If goImageWS.Image IsNot Nothing Then goImageWS.Image.Dispose()
                PrintPageConfigs(1) = pd.AFTPageConfiguration.Clone()
            Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                ' These markers are declared outside the Try, so they exist for the removal step
                ' after Print even when no background image is set.
                Dim wtemp As New GoText
                Dim utemp As New GoText
                Try
                    If FORMVisual.DiagramVR.BackgroundImage Is Nothing Then

                    Else
                        ' The bitmap size used here is read from the visual report's own
                        ' background image, and the markers are removed again after printing.
                        Dim bm1 As Bitmap = CType(FORMVisual.DiagramVR.BackgroundImage, Bitmap)
                        utemp.Bordered = False
                        utemp.Top = 0
                        utemp.Left = 0
                        utemp.Text = ""
                        wtemp.Bordered = False
                        wtemp.Top = bm1.Height
                        wtemp.Left = bm1.Width
                        wtemp.Text = ""
                        FORMVisual.DiagramVR.Document.Add(utemp)
                        FORMVisual.DiagramVR.Document.Add(wtemp)
                        FORMVisual.DiagramVR.BackgroundImageLayout = ImageLayout.None
                    End If
                Catch ex As Exception

                End Try
                FORMVisual.DiagramVR.AFTPageConfiguration = PrintPageConfigs(5).Clone()
                FORMVisual.DiagramVR.AFTPageConfiguration.ExportAs = exportAs
                FORMVisual.DiagramVR.Print()
                ' A marker belongs to a document only if it was added above. Without a background
                ' image, Document stays Nothing and the live diagram is left unchanged.
                If utemp.Document IsNot Nothing Then FORMVisual.DiagramVR.Document.Remove(utemp)
                If wtemp.Document IsNot Nothing Then FORMVisual.DiagramVR.Document.Remove(wtemp)
                PrintPageConfigs(5) = FORMVisual.DiagramVR.AFTPageConfiguration.Clone()
            Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                ' With no tiled graphs there is a single chart. PrintPReview is switched on and
                ' the panel repainted, with DoEvents letting the repaint run, before GraphGetImage
                ' captures the image; the flag is then restored.
                If FORMGraph.docGraphTiler.Graphs.Count = 0 Then
                    Dim pd As New AFTDiagram
                    FORMGraph.PrintPReview = True
                    FORMGraph.pnlMultiGraph.Invalidate()
                    Application.DoEvents()
                    Dim img As Bitmap = FORMGraph.GraphGetImage(Drawing.Imaging.ImageFormat.Png)
                    Application.DoEvents()
                    FORMGraph.PrintPReview = False
                    FORMGraph.pnlMultiGraph.Invalidate()
                    pd.AFTCustomPrintObjects.Add(img)
                    pd.AFTCustomPagePrinting = True
                    pd.Margin = New System.Windows.Forms.Padding(10)
                    pd.AFTPageConfiguration = PrintPageConfigs(4).Clone
                    pd.AFTPageConfiguration.ExportAs = exportAs
                    ' RescaleToFit computes DocScale, and that scale is then used as the print
                    ' scale.
                    pd.RescaleToFit()
                    pd.PrintScale = pd.DocScale
                    pd.Print()
                    PrintPageConfigs(4) = pd.AFTPageConfiguration.Clone()
                Else
                    Dim tileControl As GraphTilerUC = FORMGraph.docGraphTiler
                    Dim frameRect As Rectangle = tileControl.ClientRectangle
                    ' The capture is taken from the screen, so the tiler must be visible and
                    ' uncovered. When the animation bar shows, its 24 pixels are skipped: an 800
                    ' by 600 client area is captured as 800 by 576, starting 24 pixels lower.
                    Dim pointFrameInAFTMDI As PointF = FORMGraph.docGraphTiler.PointToScreen(New Point(0, 0))
                    If tileControl.barAnimate.Visible Then
                        pointFrameInAFTMDI.Y = pointFrameInAFTMDI.Y + 24
                        frameRect.Height = frameRect.Height - 24
                    End If
                    FORMGraph.PrintPReview = True
                    FORMGraph.pnlMultiGraph.Invalidate()
                    Application.DoEvents()
                    ' The screen capture is taken before the options dialog appears and is used
                    ' only by option index 2. It is disposed whatever option is chosen, including
                    ' when the dialog is cancelled.
                    Dim bm As New Bitmap(frameRect.Width, frameRect.Height, Drawing.Imaging.PixelFormat.Format32bppRgb)
                    Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bm)
                    g.CopyFromScreen(CInt(pointFrameInAFTMDI.X), CInt(pointFrameInAFTMDI.Y), 0, 0, frameRect.Size, Drawing.CopyPixelOperation.SourceCopy)
                    g.Dispose()
                    Application.DoEvents()
                    FORMGraph.PrintPReview = False
                    FORMGraph.pnlMultiGraph.Invalidate()

                    Dim frmOptions As New GeneralOptionsForm
                    frmOptions.Text = "Graph Print Options"
                    frmOptions.LBL_GeneralOptions.Text = "How would you like to print multiple graphs?"
                    frmOptions.NumOptions = 3
                    frmOptions.OPT_GeneralOptions_Option1.Text = "Print the currently selected graph"
                    frmOptions.OPT_GeneralOptions_Option2.Text = "Print all graphs in group on separate pages."
                    frmOptions.OPT_GeneralOptions_Option3.Text = "Print all graphs in group as displayed."
                    frmOptions.OPT_GeneralOptions_Option1.Checked = True
                    frmOptions.ArrangeForm(False)
                    If frmOptions.ShowDialog() = DialogResult.OK Then
                        ' Index 0 prints the current graph's image. Index 1 queues the main graph
                        ' followed by every tiled graph as separate custom objects. Index 2 prints
                        ' the screen capture at its own scale, without RescaleToFit.
                        Select Case frmOptions.OptChosen
                            Case 0
                                Dim pd As New AFTDiagram
                                Dim img As Bitmap = FORMGraph.GraphGetImage(Drawing.Imaging.ImageFormat.Png)
                                pd.AFTCustomPrintObjects.Add(img)
                                pd.AFTCustomPagePrinting = True
                                pd.Margin = New System.Windows.Forms.Padding(10)
                                pd.AFTPageConfiguration = PrintPageConfigs(4).Clone
                                pd.AFTPageConfiguration.ExportAs = exportAs
                                pd.RescaleToFit()
                                pd.PrintScale = pd.DocScale
                                pd.Print()
                                PrintPageConfigs(4) = pd.AFTPageConfiguration.Clone()
                            Case 1
                                Dim pd As New AFTDiagram
                                Dim graphPageNumber As Integer = 0
                                Dim mainGraphImage As Bitmap = tileControl.GraphTilerMainUC1.Graph.GraphGetImage(Drawing.Imaging.ImageFormat.Png)
                                pd.AFTCustomPrintObjects.Add(mainGraphImage)
                                pd.AFTCustomPagePrinting = True
                                For Each graph As GraphForm In tileControl.Graphs.Values
                                    Dim graphImage As Bitmap = graph.GraphGetImage(Drawing.Imaging.ImageFormat.Png)
                                    pd.AFTCustomPrintObjects.Add(graphImage)
                                Next
                                pd.Margin = New System.Windows.Forms.Padding(10)
                                pd.AFTPageConfiguration = PrintPageConfigs(4).Clone
                                pd.AFTPageConfiguration.ExportAs = exportAs
                                pd.RescaleToFit()
                                pd.PrintScale = pd.DocScale
                                pd.Print()
                                PrintPageConfigs(4) = pd.AFTPageConfiguration.Clone()
                            Case 2
                                Dim pd As New AFTDiagram
                                pd.AFTCustomPrintObjects.Add(bm)
                                pd.AFTCustomPagePrinting = True
                                pd.Margin = New System.Windows.Forms.Padding(10)
                                pd.AFTPageConfiguration = PrintPageConfigs(4).Clone
                                pd.AFTPageConfiguration.ExportAs = exportAs
                                pd.Print()
                                PrintPageConfigs(4) = pd.AFTPageConfiguration.Clone()
                            Case Else

                        End Select
                    End If
                    frmOptions.Dispose()
                    bm.Dispose()
                End If
            Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                Dim p As New PrinterForm
                Dim pd As New AFTDiagram
                ' The four model sections are queued in the fixed order General, Pipe, Junction,
                ' Special. The sections travel in AFTCustomPrintObjects; the only document content
                ' is one empty text.
                Dim PrintFormat As PrintFormatProps = FORMInput.PrintFormat
                Dim curtop As Single = 10
                FORMInput.SetupPrintFormatting()
                pd.AFTCustomPagePrinting = True
                pd.AFTCustomPrintSectionNewPage = PrintFormat.PrintSectionNewPage

                SetContent(PrintFormat.General, pd, curtop, PrintFormat.Font)
                SetContent(PrintFormat.Pipe, pd, curtop, PrintFormat.Font)
                SetContent(PrintFormat.Junction, pd, curtop, PrintFormat.Font)
                SetContent(PrintFormat.Special, pd, curtop, PrintFormat.Font)
                pd.Document.Add(New GoText)

                pd.AFTPageConfiguration = PrintPageConfigs(2).Clone()
                pd.AFTPageConfiguration.ExportAs = exportAs
                pd.Print()
                PrintPageConfigs(2) = pd.AFTPageConfiguration.Clone()

            Case PrimaryWindowEnum.OUTPUT_WINDOW
                Dim p As New PrinterForm
                Dim pd As New AFTDiagram
                Dim PrintFormat As PrintFormatProps = FORMOutput.PrintFormat
                Dim curtop As Single = 10
                FORMOutput.SetupPrintFormatting()
                pd.AFTCustomPagePrinting = True
                pd.AFTCustomPrintSectionNewPage = PrintFormat.PrintSectionNewPage
                ' When extra model data is requested, the input form is refreshed first. Its
                ' General, Pipe and Junction sections then precede the output sections and are
                ' printed in the output form's font.
                If PrintFormat.PrintModelDataExtra Then
                    FORMInput.RefreshForm() ' update print values from model data
                    Dim PrintFormatModel As PrintFormatProps = FORMInput.PrintFormat
                    FORMInput.SetupPrintFormatting()
                    SetContent(PrintFormatModel.General, pd, curtop, PrintFormat.Font)
                    SetContent(PrintFormatModel.Pipe, pd, curtop, PrintFormat.Font)
                    SetContent(PrintFormatModel.Junction, pd, curtop, PrintFormat.Font)
                End If

                SetContent(PrintFormat.General, pd, curtop, PrintFormat.Font)
                SetContent(PrintFormat.Pipe, pd, curtop, PrintFormat.Font)
                SetContent(PrintFormat.Junction, pd, curtop, PrintFormat.Font)
                pd.Document.Add(New GoText)

                pd.AFTPageConfiguration = PrintPageConfigs(3).Clone()
                pd.AFTPageConfiguration.ExportAs = exportAs
                pd.Print()
                PrintPageConfigs(3) = pd.AFTPageConfiguration.Clone()
        End Select
    End Sub

    ''' <summary>
    ''' Prints each list entry's Name as a line, with fixed landscape settings that are not taken
    ''' from or saved to PrintPageConfigs. An empty list shows a message instead of printing.
    ''' </summary>
    Friend Sub PrintText(locallist As AFTListBox)
        Dim p As New PrinterForm
        Dim pd As New AFTDiagram
        Cursor.Current = Cursors.WaitCursor
        pd.Margin = New System.Windows.Forms.Padding(10)
        pd.AFTPageConfiguration.BoxPosition = PrinterForm.BoxPositionEnum.None
        pd.AFTPageConfiguration.LineColor = Color.White
        pd.AFTPageConfiguration.BoxHeight = 0
        pd.AFTCustomPagePrinting = True
        pd.AFTCustomPrintSectionNewPage = True
        pd.AFTPageConfiguration.marginLeft = 75
        pd.AFTPageConfiguration.marginTop = 75
        pd.AFTPageConfiguration.marginBottom = 75
        pd.AFTPageConfiguration.marginRight = 75
        pd.AFTPageConfiguration.Scaling = 100
        pd.AFTPageConfiguration.Landscape = True
        ' A placeholder PrintInfo is passed because AddText requires one.
        Dim pi As New PrintInfo("", False, False, False, Nothing)
        If locallist.AFTList.Count <> 0 Then
            Dim lbl As New GoText()
            Dim bFound As Boolean = False
            pd.Document.Add(lbl)
            Dim line1 As String = ""
            Dim line2 As String = ""
            For r = 0 To locallist.AFTList.Count - 1
                Dim txt As String = locallist.AFTList.Item(r).Name
                ' Names longer than 160 characters print as two lines: the first 160 characters,
                ' then five spaces and the rest. A 200-character name gives lines of 160 and 45
                ' characters, and the second line is never split further.
                If txt.Length > 160 Then
                    line1 = txt.Substring(0, 160)
                    line2 = "     " + txt.Substring(160)
                    bFound = True
                End If

                If bFound Then
                    AddText(line1, locallist.Font, pd, pi, False)
                    AddText(line2, locallist.Font, pd, pi, False)
                    bFound = False
                Else
                    AddText(txt, locallist.Font, pd, pi, False)
                    bFound = False
                End If

            Next r
            pd.Print()


        Else
            Dim MsgText As String = "There are no list items to print."
            Call ShowMessage(MsgText, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Prints a single string as one text object at (10,10) on a portrait page, rescaled to fit. It
    ''' uses fixed settings rather than PrintPageConfigs.
    ''' </summary>
    Friend Sub PrintText(localstring As String)
        Dim p As New PrinterForm
        Dim pd As New AFTDiagram
        Dim lbl As New GoText()
        lbl.Text = localstring
        lbl.Top = 10
        lbl.Left = 10
        pd.Document.Add(lbl)
        pd.Margin = New System.Windows.Forms.Padding(10)
        pd.AFTPageConfiguration.BoxPosition = PrinterForm.BoxPositionEnum.None
        pd.AFTPageConfiguration.LineColor = Color.White
        pd.AFTPageConfiguration.BoxHeight = 0
        pd.AFTPageConfiguration.marginLeft = 75
        pd.AFTPageConfiguration.marginTop = 75
        pd.AFTPageConfiguration.marginBottom = 75
        pd.AFTPageConfiguration.marginRight = 75
        pd.AFTPageConfiguration.Scaling = 100
        pd.AFTPageConfiguration.Landscape = False
        pd.RescaleToFit()
        pd.PrintScale = pd.DocScale
        pd.Print()
    End Sub

    ''' <summary>
    ''' Maps printer error codes 1 to 7 to short messages. Any other code leaves the String result
    ''' at Nothing.
    ''' </summary>
    Friend Function vsPrinterError(ByRef Error1 As Integer) As String
        Select Case Error1
            Case 1
                vsPrinterError = "Can't Open File"
            Case 2
                vsPrinterError = "Line Too Long"
            Case 3
                vsPrinterError = "Can't Access Printer"
            Case 4
                vsPrinterError = "Can't Start Job"
            Case 5
                vsPrinterError = "User Aborted"
            Case 6
                vsPrinterError = "Already Printing"
            Case 7
                vsPrinterError = "Device Incapable"
        End Select
    End Function

    Friend Function GetExportName(ByRef ExportType As Integer) As String
        Dim result1 As String = ""
        Dim exporttext As String
        Dim diadescript As String
        Dim diaextension As String
        Dim diafilter As String
        ' These codes are 0 PDF, 1 HTML, 2 RTF and 3 JPEG. They do not match ExportEnum, where pdf is 1.
        ' Any other value writes to the log and returns an empty string.
        If ExportType = 0 Then
            diadescript = "Create Adobe PDF"
            diafilter = "Adobe PDF (*.pdf)|*.pdf"
            diaextension = ".pdf"
            exporttext = "*.pdf"
        ElseIf ExportType = 1 Then
            diadescript = "Export As HTML"
            diafilter = "HTML (*.htm)|*.htm"
            diaextension = ".htm"
            exporttext = "*.htm"
        ElseIf ExportType = 2 Then
            diadescript = "Export As Rich Text Format"
            diafilter = "RTF (*.rtf)|*.rtf"
            diaextension = ".rtf"
            exporttext = "*.rtf"
        ElseIf ExportType = 3 Then
            diadescript = "Export Picture"
            diafilter = "JPEG (*.jpg)|*.jpg"
            diaextension = ".jpg"
            exporttext = "*.jpg"
        Else
            Call WriteLog()
            Return result1
        End If
        Dim message As String
        ' Cancel returns the empty string. Otherwise the legacy Err state decides: a nonzero
        ' Err.Number shows a message and returns empty, and zero returns the file name held by
        ' FORMMDI.CMDialogSave.
        Dim result As DialogResult = COMMON.DisplaySaveFileDialog(diadescript, diafilter, diaextension, exporttext, Nothing, Nothing, True)
        If result <> DialogResult.Cancel Then
            If Err.Number <> 0 Then
                message = "The following error occurred while exporting file:" & vbCrLf & vbCrLf
                message = message & "".PadLeft(6) & CMDialogErrorCheck(Err.Number)
                Call ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Else
                result1 = FORMMDI.CMDialogSave.FileName
            End If
        End If
        Return result1
    End Function

    ''' <summary>
    ''' The window numbers 1 to 5 match the PrintPageConfigs indices used by PrintReport. Any other
    ''' value returns Nothing.
    ''' </summary>
    Friend Function PrintDialogText() As String
        ' Get a title to use in the on the print dialog
        Select Case My.Forms.PrinterForm.PrimaryWindow
            Case 1
                Return ProjectName + " Workspace"
            Case 2
                Return ProjectName + " Model Data"
            Case 3
                Return ProjectName + " Output"
            Case 4
                Return ProjectName + " Graph Results"
            Case 5
                Return ProjectName + " Visual Results"
        End Select
    End Function

    Private Function GetSectionName(ByRef PrimaryWindow As Integer, ByVal SectionType As Integer, ByRef Index As Integer) As String
        ' Function to go back to the original input or output screen and find the form name
        ' sectiontype of 0 for main 1 for pipe and 2 for junction
        'For Input form, index 0 for pipe and 1 for junction
        GetSectionName = Nothing
        Dim FormX As Form = Nothing
        Select Case PrimaryWindow
            Case Is = 2
                FormX = FORMInput
            Case Is = 3
                FormX = FORMOutput
        End Select
        FormX = Nothing
    End Function

    ''' <summary>
    ''' Renders the chart to PNG in memory and prints it as one image. It uses fixed landscape
    ''' settings with a bottom box, where the bottom margin is 75 + BoxHeight 100 = 175, and nothing
    ''' is saved to PrintPageConfigs.
    ''' </summary>
    Friend Sub PrintGeneralGraph(LocalGraph As DevExpress.XtraCharts.ChartControl, Optional exportAs As ExportEnum = ExportEnum.none)
        Cursor.Current = Cursors.WaitCursor
        Dim pge As Integer
        pge = 0
        Dim p As New PrinterForm
        Dim pd As New AFTDiagram
        Dim goImage As New GoImage
        Dim ms As New MemoryStream
        LocalGraph.ExportToImage(ms, Drawing.Imaging.ImageFormat.Png)
        ' Image.FromStream needs its stream kept open for as long as the image is used, and ms
        ' stays open through Print.
        goImage.Image = Image.FromStream(ms)
        goImage.Top = 10
        goImage.Left = 10
        pd.Document.Add(goImage)
        pd.Margin = New System.Windows.Forms.Padding(10)
        pd.AFTPageConfiguration.BoxPosition = PrinterForm.BoxPositionEnum.Bottom
        pd.AFTPageConfiguration.BoxHeight = 100
        pd.AFTPageConfiguration.marginLeft = 75
        pd.AFTPageConfiguration.marginTop = 75
        pd.AFTPageConfiguration.marginBottom = 175
        pd.AFTPageConfiguration.marginRight = 75
        pd.AFTPageConfiguration.Scaling = 100
        pd.AFTPageConfiguration.Landscape = True
        pd.AFTPageConfiguration.ExportAs = exportAs
        pd.RescaleToFit()
        pd.PrintScale = pd.DocScale
        pd.Print()

    End Sub

End Module
