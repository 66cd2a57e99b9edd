' Stand-in for DevExpress XtraPrinting: PrintingSystem, its commands (PrintingSystemCommand) and their
' visibility, the page settings of the document, and the PDF export options. The printing system
' renders a System.Drawing.Printing.PrintDocument page by page through a PreviewPrintController; the
' page images it gets are what the preview's thumbnails show and what ExportToPdf (JPEG pages in a PDF
' file), ExportToImage and ExportToHtml/ExportToMht write.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO

Namespace DevExpress.XtraPrinting

    ''' <summary>Commands of a print preview; their order follows DevExpress (0 = None).</summary>
    Public Enum PrintingSystemCommand
        None = 0
        ExportGraphic
        ExportMht
        ExportPdf
        ExportHtm
        ExportCsv
        ExportTxt
        ExportXls
        ExportXlsx
        ExportRtf
        ExportDocx
        ExportXps
        SendGraphic
        SendMht
        SendPdf
        SendCsv
        SendTxt
        SendXls
        SendXlsx
        SendRtf
        SendDocx
        SendXps
        Find
        Print
        PrintDirect
        PageSetup
        EditPageHF
        HandTool
        Magnifier
        ZoomOut
        ZoomIn
        Zoom
        ShowFirstPage
        ShowPrevPage
        ShowNextPage
        ShowLastPage
        MultiplePages
        FillBackground
        Watermark
        ExportFile
        SendFile
        ClosePreview
        Customize
        Open
        Save
        Parameters
        Scale
        DocumentMap
        Thumbnails
        HighlightEditingFields
        PageLayout
        PageLayoutFacing
        PageLayoutContinuous
        Background
        File
        View
        StopPageBuilding
        ZoomToPageWidth
        ZoomToTextWidth
        ZoomToWholePage
        ZoomToTwoPages
        ViewWholePage
        SubmitParameters
        ExportXlsxAsOneSheet
    End Enum

    Public Enum CommandVisibility
        None = 0
        Menu = 1
        Toolbar = 2
        All = 3
    End Enum

    Public Enum PdfJpegImageQuality
        Lowest = 10
        Low = 25
        Medium = 50
        High = 75
        Highest = 100
    End Enum

    Public Enum PdfACompatibility
        None = 0
        PdfA1b = 1
        PdfA2b = 2
        PdfA3b = 3
    End Enum

    ''' <summary>How ExportToPdf writes the pages.</summary>
    Public Class PdfExportOptions
        Public Property ImageQuality As PdfJpegImageQuality = PdfJpegImageQuality.High
        Public Property PdfACompatibility As PdfACompatibility = PdfACompatibility.None
    End Class

    ''' <summary>Margins of the document, read from and written to the PrintDocument's default page settings (hundredths of an inch).</summary>
    Public Class XtraPageSettings
        Private ReadOnly _ps As PrintingSystem

        Friend Sub New(ps As PrintingSystem)
            _ps = ps
        End Sub

        Private ReadOnly Property Settings As PageSettings
            Get
                Return _ps.PrintDocument?.DefaultPageSettings
            End Get
        End Property

        Public Property LeftMargin As Integer
            Get
                Return If(Settings Is Nothing, 0, Settings.Margins.Left)
            End Get
            Set(value As Integer)
                If Settings IsNot Nothing Then Settings.Margins.Left = value
            End Set
        End Property
    End Class

    ''' <summary>The built document's page settings.</summary>
    Public Class PrintingDocument
        Private ReadOnly _pageSettings As XtraPageSettings

        Friend Sub New(ps As PrintingSystem)
            _pageSettings = New XtraPageSettings(ps)
        End Sub

        Public ReadOnly Property PageSettings As XtraPageSettings
            Get
                Return _pageSettings
            End Get
        End Property
    End Class

    ''' <summary>One rendered page: its image and its paper size in hundredths of an inch.</summary>
    Friend Class RenderedPage
        Public Image As Image
        Public PaperSize As Size
    End Class

    ''' <summary>Builds the pages of a PrintDocument and exports them; keeps which preview commands are shown.</summary>
    Public Class PrintingSystem
        Inherits Component

        Private ReadOnly _visibility As New Dictionary(Of PrintingSystemCommand, CommandVisibility)
        Private ReadOnly _document As PrintingDocument
        Friend ReadOnly Pages As New List(Of RenderedPage)

        Friend Event CommandVisibilityChanged As EventHandler
        Friend Event DocumentChanged As EventHandler

        Public Sub New()
            _document = New PrintingDocument(Me)
        End Sub

        ''' <summary>The document printed (the viewer's DocumentSource).</summary>
        Friend Property PrintDocument As PrintDocument

        Public ReadOnly Property Document As PrintingDocument
            Get
                Return _document
            End Get
        End Property


        Public Sub SetCommandVisibility(command As PrintingSystemCommand, visibility As CommandVisibility)
            _visibility(command) = visibility
            RaiseEvent CommandVisibilityChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub SetCommandVisibility(commands As PrintingSystemCommand(), visibility As CommandVisibility)
            For Each c In commands
                _visibility(c) = visibility
            Next
            RaiseEvent CommandVisibilityChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>A command's visibility (All until set).</summary>
        Friend Function GetCommandVisibility(command As PrintingSystemCommand) As CommandVisibility
            Dim v As CommandVisibility
            If _visibility.TryGetValue(command, v) Then Return v
            Return CommandVisibility.All
        End Function

        ''' <summary>Prints the document into page images (through a PreviewPrintController).</summary>
        Friend Sub CreateDocument()
            ClearPages()
            Dim doc = PrintDocument
            If doc IsNot Nothing Then
                Dim controller As New PreviewPrintController() With {.UseAntiAlias = True}
                Dim old = doc.PrintController
                Try
                    doc.PrintController = controller
                    doc.Print()
                    For Each info In controller.GetPreviewPageInfo()
                        Pages.Add(New RenderedPage With {.Image = info.Image, .PaperSize = info.PhysicalSize})
                    Next
                Finally
                    doc.PrintController = old
                End Try
            End If
            RaiseEvent DocumentChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub ClearPages()
            For Each p In Pages
                p.Image?.Dispose()
            Next
            Pages.Clear()
        End Sub

        Private Sub EnsurePages()
            If Pages.Count = 0 Then CreateDocument()
        End Sub

        ''' <summary>A page drawn on a white bitmap at the given resolution.</summary>
        Friend Function RenderPage(index As Integer, dpi As Integer) As Bitmap
            Dim p = Pages(index)
            Dim w = Math.Max(1, CInt(p.PaperSize.Width / 100.0 * dpi))
            Dim h = Math.Max(1, CInt(p.PaperSize.Height / 100.0 * dpi))
            Dim bmp As New Bitmap(w, h)
            bmp.SetResolution(dpi, dpi)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                g.DrawImage(p.Image, New Rectangle(0, 0, w, h))
            End Using
            Return bmp
        End Function

        Public Sub ExportToPdf(path As String)
            ExportToPdf(path, New PdfExportOptions())
        End Sub

        ''' <summary>Writes every page as a JPEG image on a PDF page of the same paper size.</summary>
        Public Sub ExportToPdf(path As String, options As PdfExportOptions)
            EnsurePages()
            Dim quality = CLng(If(options Is Nothing, PdfJpegImageQuality.High, options.ImageQuality))
            Dim dpi = If(quality >= 100, 200, 150)
            Dim pdfPages As New List(Of PdfWriter.PdfPage)
            For i = 0 To Pages.Count - 1
                Using bmp = RenderPage(i, dpi)
                    pdfPages.Add(New PdfWriter.PdfPage With {
                        .Jpeg = PdfWriter.EncodeJpeg(bmp, quality),
                        .PixelWidth = bmp.Width,
                        .PixelHeight = bmp.Height,
                        .WidthPt = Pages(i).PaperSize.Width * 0.72,
                        .HeightPt = Pages(i).PaperSize.Height * 0.72})
                End Using
            Next
            PdfWriter.Write(path, pdfPages, If(options Is Nothing, PdfACompatibility.None, options.PdfACompatibility))
        End Sub

        ''' <summary>Writes the pages as images: one file for the first page, more files (name_2, name_3…) for the rest.</summary>
        Public Sub ExportToImage(path As String, format As ImageFormat)
            EnsurePages()
            ' This stub writes each page to its own file, so a three-page document gives name.png,
            ' name_2.png and name_3.png. DevExpress, in its default single-file export mode, draws
            ' all pages into one image instead.
            For i = 0 To Pages.Count - 1
                Dim target = If(i = 0, path, IO.Path.Combine(IO.Path.GetDirectoryName(IO.Path.GetFullPath(path)), IO.Path.GetFileNameWithoutExtension(path) & "_" & (i + 1) & IO.Path.GetExtension(path)))
                Using bmp = RenderPage(i, 96)
                    bmp.Save(target, format)
                End Using
            Next
        End Sub

        Friend Sub ExportToImage(path As String)
            ExportToImage(path, ImageFormat.Png)
        End Sub

        ''' <summary>Writes an HTML page showing every page as an embedded PNG image.</summary>
        Friend Sub ExportToHtml(path As String)
            ' Each page becomes one PNG picture here, unlike DevExpress, which writes the
            ' document's text and layout as HTML markup.
            File.WriteAllText(path, BuildHtml(Function(i, b64) "data:image/png;base64," & b64))
        End Sub

        ''' <summary>Writes a single-file web archive (MHT): the HTML page and its page images as MIME parts.</summary>
        Friend Sub ExportToMht(path As String)
            EnsurePages()
            Dim boundary = "----=_NextPart_" & Guid.NewGuid().ToString("N")
            Dim sb As New Text.StringBuilder()
            sb.AppendLine("MIME-Version: 1.0")
            sb.AppendLine("Content-Type: multipart/related; boundary=""" & boundary & """; type=""text/html""")
            sb.AppendLine()
            sb.AppendLine("--" & boundary)
            sb.AppendLine("Content-Type: text/html; charset=""utf-8""")
            sb.AppendLine("Content-Location: file:///document.htm")
            sb.AppendLine()
            ' As in ExportToHtml, the pages are pictures that the HTML part refers to by their
            ' Content-Location, not the HTML markup DevExpress produces.
            sb.AppendLine(BuildHtml(Function(i, b64) "file:///page" & (i + 1) & ".png", includeImages:=False))
            For i = 0 To Pages.Count - 1
                Using bmp = RenderPage(i, 96), ms As New MemoryStream()
                    bmp.Save(ms, ImageFormat.Png)
                    sb.AppendLine("--" & boundary)
                    sb.AppendLine("Content-Type: image/png")
                    sb.AppendLine("Content-Transfer-Encoding: base64")
                    sb.AppendLine("Content-Location: file:///page" & (i + 1) & ".png")
                    sb.AppendLine()
                    sb.AppendLine(Convert.ToBase64String(ms.ToArray(), Base64FormattingOptions.InsertLineBreaks))
                End Using
            Next
            sb.AppendLine("--" & boundary & "--")
            File.WriteAllText(path, sb.ToString())
        End Sub

        Private Function BuildHtml(source As Func(Of Integer, String, String), Optional includeImages As Boolean = True) As String
            EnsurePages()
            Dim sb As New Text.StringBuilder()
            sb.AppendLine("<!DOCTYPE html><html><head><meta charset=""utf-8""><title>Document</title></head><body style=""background:#808080"">")
            For i = 0 To Pages.Count - 1
                Dim b64 = ""
                If includeImages Then
                    Using bmp = RenderPage(i, 96), ms As New MemoryStream()
                        bmp.Save(ms, ImageFormat.Png)
                        b64 = Convert.ToBase64String(ms.ToArray())
                    End Using
                End If
                sb.AppendLine("<div style=""margin:10px auto;width:fit-content""><img alt=""Page " & (i + 1) & """ src=""" & source(i, b64) & """></div>")
            Next
            sb.AppendLine("</body></html>")
            Return sb.ToString()
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then ClearPages()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Writes PDF files made of full-page JPEG images.</summary>
    Friend Module PdfWriter

        Friend Class PdfPage
            Public Jpeg As Byte()
            Public PixelWidth As Integer
            Public PixelHeight As Integer
            Public WidthPt As Double
            Public HeightPt As Double
        End Class

        Friend Function EncodeJpeg(bmp As Bitmap, quality As Long) As Byte()
            Dim codec = ImageCodecInfo.GetImageEncoders().FirstOrDefault(Function(c) c.FormatID = ImageFormat.Jpeg.Guid)
            Using ms As New MemoryStream()
                If codec IsNot Nothing Then
                    Using ps As New EncoderParameters(1)
                        ps.Param(0) = New EncoderParameter(Imaging.Encoder.Quality, Math.Max(1L, Math.Min(100L, quality)))
                        bmp.Save(ms, codec, ps)
                    End Using
                Else
                    bmp.Save(ms, ImageFormat.Jpeg)
                End If
                Return ms.ToArray()
            End Using
        End Function

        Private Function Num(v As Double) As String
            Return v.ToString("0.##", Globalization.CultureInfo.InvariantCulture)
        End Function

        Friend Sub Write(path As String, pages As List(Of PdfPage), compatibility As PdfACompatibility)
            Using fs As New FileStream(path, FileMode.Create, FileAccess.Write)
                Dim offsets As New List(Of Long)
                Dim enc = Text.Encoding.ASCII
                Dim writeText = Sub(s As String)
                                    Dim b = enc.GetBytes(s)
                                    fs.Write(b, 0, b.Length)
                                End Sub
                Dim beginObj = Sub(n As Integer)
                                   While offsets.Count < n
                                       offsets.Add(0)
                                   End While
                                   offsets(n - 1) = fs.Position
                                   writeText(n & " 0 obj" & vbLf)
                               End Sub
                writeText("%PDF-1.4" & vbLf & "%")
                Dim marker As Byte() = {&HE2, &HE3, &HCF, &HD3, &HA}
                fs.Write(marker, 0, marker.Length)
                ' 1 catalog, 2 page tree, 3 info; then 3 objects per page: page, content, image.
                Dim kids = String.Join(" ", Enumerable.Range(0, pages.Count).Select(Function(i) (4 + i * 3) & " 0 R"))
                beginObj(1)
                writeText("<< /Type /Catalog /Pages 2 0 R >>" & vbLf & "endobj" & vbLf)
                beginObj(2)
                writeText("<< /Type /Pages /Kids [" & kids & "] /Count " & pages.Count & " >>" & vbLf & "endobj" & vbLf)
                beginObj(3)
                Dim stamp = "D:" & DateTime.Now.ToString("yyyyMMddHHmmss")
                ' The PdfACompatibility setting only adds its name to the Producer entry here, and
                ' the file stays a plain PDF 1.4 with no PDF/A metadata, unlike DevExpress, which
                ' writes a conformant PDF/A document when it is set.
                writeText("<< /Producer (DevExpress XtraPrinting stand-in" & If(compatibility <> PdfACompatibility.None, ", " & compatibility.ToString(), "") & ") /CreationDate (" & stamp & ") >>" & vbLf & "endobj" & vbLf)
                For i = 0 To pages.Count - 1
                    Dim p = pages(i)
                    Dim pageObj = 4 + i * 3
                    beginObj(pageObj)
                    writeText("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & Num(p.WidthPt) & " " & Num(p.HeightPt) & "] /Resources << /XObject << /Im0 " & (pageObj + 2) & " 0 R >> >> /Contents " & (pageObj + 1) & " 0 R >>" & vbLf & "endobj" & vbLf)
                    Dim content = "q " & Num(p.WidthPt) & " 0 0 " & Num(p.HeightPt) & " 0 0 cm /Im0 Do Q"
                    beginObj(pageObj + 1)
                    writeText("<< /Length " & content.Length & " >>" & vbLf & "stream" & vbLf & content & vbLf & "endstream" & vbLf & "endobj" & vbLf)
                    beginObj(pageObj + 2)
                    writeText("<< /Type /XObject /Subtype /Image /Width " & p.PixelWidth & " /Height " & p.PixelHeight & " /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode /Length " & p.Jpeg.Length & " >>" & vbLf & "stream" & vbLf)
                    fs.Write(p.Jpeg, 0, p.Jpeg.Length)
                    writeText(vbLf & "endstream" & vbLf & "endobj" & vbLf)
                Next
                Dim xref = fs.Position
                writeText("xref" & vbLf & "0 " & (offsets.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
                For Each o In offsets
                    writeText(o.ToString("0000000000") & " 00000 n " & vbLf)
                Next
                writeText("trailer" & vbLf & "<< /Size " & (offsets.Count + 1) & " /Root 1 0 R /Info 3 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            End Using
        End Sub

    End Module

End Namespace
