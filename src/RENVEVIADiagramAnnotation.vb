' Draws a diagram note as one node: a background filled as an ellipse, rounded rectangle or plain
' rectangle, then an optional image, optional text and optional border. The fields set through the
' properties drive all of this. The constructor creates the note's connector line with a link back
' to the note, and the line-style, colour and arrow properties write straight into that line's pen
' and arrow settings. Paint reads the image-stretch, aspect and text-alignment choices from the
' attached CAnnotation, so one needs to be assigned before an image or text is painted. Any move
' or resize of the node calls Line.ALign, including the resize DrawBitmap makes to keep an image's
' aspect.
Imports Northwoods.Go

<Serializable>
Friend Class RENVEVIADiagramAnnotation
    Inherits GoNode

    ''' <summary>
    ''' The stored note whose ImageStretch, ImageKeepAspect and ContentAlignment settings DrawBitmap
    ''' and Paint read on every paint.
    ''' </summary>
    Private mAnnotation As CAnnotation
    ''' <summary>
    ''' The note's own connector line, created in the constructor with parentAnnotation set back to
    ''' this node.
    ''' </summary>
    Private mLine As AFTDiagramAnnotationLine
    Private mBorderStyle As System.Drawing.Drawing2D.DashStyle
    Private mfont As Font
    ''' <summary>
    ''' Kept exactly as given even when no image could be loaded from it, so the path survives a
    ''' failed load.
    ''' </summary>
    Private mImagePath As String
    ''' <summary>
    ''' The image DrawBitmap paints; Nothing means no image is drawn.
    ''' </summary>
    Private _Img As Image
    Private mpadding As Padding
    Private mBorderColor As Color
    Private mTextColor As Color
    ''' <summary>
    ''' Until set this stays the empty Color, whose alpha is 0, so the background fill draws nothing
    ''' visible.
    ''' </summary>
    Private mBackgroundColor As Color
    Private mBorderWidth As Single
    Private mBorderShow As Boolean
    ''' <summary>
    ''' Starts False, so text is drawn only after this is set and a font is present.
    ''' </summary>
    Private mShowText As Boolean
    ''' <summary>
    ''' Compared against CodeBase.BorderShape.Ellipse and RoundedCorner; any other value fills and
    ''' borders a plain rectangle.
    ''' </summary>
    Private mBorderShape As Integer
    ''' <summary>
    ''' Passed as the arc diameter, not a radius, to both rounded-rectangle routines.
    ''' </summary>
    Private mBorderCornerRadius As Integer


    Private mtext As String

    Public Sub New()
        mLine = New AFTDiagramAnnotationLine
        mLine.parentAnnotation = Me
        ' Gives the line the start and end points it needs, both at the origin until it is aligned
        ' to the note.
        mLine.AddPoint(0, 0)
        mLine.AddPoint(0, 0)
        ' A new note writes in black in the main window's font, as a stored note with no font does,
        ' and has the black border the edit form starts checked (unchecked, its group is disabled).
        mTextColor = Color.Black
        mfont = New Font(FORMMDI.Font.FontFamily.Name, FORMMDI.Font.SizeInPoints, FontStyle.Regular)
        mBorderShow = True
        mBorderColor = Color.Black
    End Sub

    Friend Property Line() As AFTDiagramAnnotationLine
        Get
            Line = mLine
        End Get
        Set(value As AFTDiagramAnnotationLine)
            mLine = value
        End Set
    End Property
    ''' <summary>
    ''' The replacement pen carries the current line colour and width and the chosen dash style.
    ''' </summary>
    Friend Property LineStyle As Integer
        Get
            ' Returns the pen's DashStyle as its Integer value, the same value the setter accepts.
            LineStyle = mLine.Pen.DashStyle
        End Get
        Set(value As Integer)
            Dim LinPen As New Pen(mLine.PenColor, mLine.PenWidth)
            LinPen.DashStyle = value
            mLine.Pen = LinPen
        End Set
    End Property
    Friend Property LineThickness As Integer
        Get
            LineThickness = mLine.PenWidth
        End Get
        Set(value As Integer)
            mLine.PenWidth = value
        End Set
    End Property
    Friend Property LineColor As Color
        Get
            LineColor = mLine.PenColor
        End Get
        Set(value As Color)
            ' Colour goes to both pen and brush so filled arrowheads match the stroke.
            mLine.PenColor = value
            mLine.BrushColor = value
        End Set
    End Property
    Friend Property ShowStartArrow As Integer
        Get
            ' CInt(True) is -1 in VB, so this reads -1 or 0; the setter treats any nonzero value
            ' as True. This property drives the line's To arrow, and ShowEndArrow drives its From
            ' arrow.
            ShowStartArrow = CInt(mLine.ToArrow)
        End Get
        Set(value As Integer)
            mLine.ToArrow = CBool(value)
        End Set
    End Property
    Friend Property ShowEndArrow As Integer
        Get
            ShowEndArrow = CInt(mLine.FromArrow)
        End Get
        Set(value As Integer)
            mLine.FromArrow = CBool(value)
        End Set
    End Property
    Friend Property ArrowSize As Integer
        Get
            ' Reads only the To end: a size of 4 stores 12 everywhere and reads back 12 / 3 = 4.
            ArrowSize = mLine.ToArrowLength / 3
        End Get
        Set(value As Integer)
            ' Length, shaft length and width of both arrowheads all get the same value, three
            ' times the size.
            mLine.ToArrowLength = value * 3
            mLine.ToArrowShaftLength = value * 3
            mLine.ToArrowWidth = value * 3
            mLine.FromArrowLength = value * 3
            mLine.FromArrowShaftLength = value * 3
            mLine.FromArrowWidth = value * 3
        End Set
    End Property
    Friend Property ArrowStyle As Integer
        Get
            ' Math.Abs turns CInt(True), which is -1, into 1, so the style reads 0 for open and 1
            ' for filled; only the To end is read, while the setter sets both ends.
            ArrowStyle = Math.Abs(CInt(mLine.ToArrowFilled))
        End Get
        Set(value As Integer)
            If value = 0 Then
                mLine.ToArrowFilled = False
                mLine.FromArrowFilled = False
            Else
                mLine.ToArrowFilled = True
                mLine.FromArrowFilled = True
            End If
        End Set
    End Property
    Friend Property ArrowAngle As Single
        Get

        End Get
        Set(value As Single)

        End Set
    End Property

    Friend Property RENVEVIAAnnotation As CAnnotation
        Get
            RENVEVIAAnnotation = mAnnotation
        End Get
        Set(value As CAnnotation)
            mAnnotation = value
        End Set
    End Property
    Public Property ImagePath As String
        Get
            ImagePath = mImagePath
        End Get
        Set(value As String)
            mImagePath = value
            ' On a failed load the file name alone is tried in the project folder: a path ending
            ' "\logo.png" becomes the folder GetFolderPathOnly returns for ProjectPathName, plus
            ' "\logo.png". If both loads fail, Img is Nothing.
            If mImagePath.Trim <> "" Then
                Try
                    Img = New Bitmap(value)
                Catch ex As Exception
                    Try
                        Dim PathParts As String() = value.Split("\"c)
                        Img = New Bitmap(GetFolderPathOnly(ProjectPathName) + "\" + PathParts(PathParts.Length - 1))

                    Catch
                        Img = Nothing
                    End Try
                End Try
            Else
                Img = Nothing
            End If

        End Set
    End Property
    Public Property Img As Image
        Get
            Img = _Img
        End Get
        Set(value As Image)
            _Img = value
        End Set
    End Property

    ''' <summary>
    ''' A Nothing font turns text drawing off, since Paint checks it before DrawString.
    ''' </summary>
    Public Property TextFont As Font
        Get
            TextFont = mfont
        End Get
        Set(value As Font)
            mfont = value
        End Set
    End Property
    Public Property borderStyle As System.Drawing.Drawing2D.DashStyle
        Get
            borderStyle = mBorderStyle
        End Get
        Set(value As System.Drawing.Drawing2D.DashStyle)
            mBorderStyle = value
        End Set
    End Property

    Friend Property Padding As Padding
        Get
            Padding = mpadding
        End Get
        Set(value As Padding)
            mpadding = value
        End Set
    End Property
    Public Property borderColor As Color
        Get
            borderColor = mBorderColor
        End Get
        Set(value As Color)
            mBorderColor = value
        End Set
    End Property
    Public Property TextColor As Color
        Get
            TextColor = mTextColor
        End Get
        Set(value As Color)
            mTextColor = value
        End Set
    End Property
    Public Property BackgroundColor As Color
        Get
            BackgroundColor = mBackgroundColor
        End Get
        Set(value As Color)
            mBackgroundColor = value
        End Set
    End Property

    Public Property BorderWidth As Single
        Get
            BorderWidth = mBorderWidth
        End Get
        Set(value As Single)
            mBorderWidth = value
        End Set
    End Property
    Public Property BorderShow As Boolean
        Get
            BorderShow = mBorderShow
        End Get
        Set(value As Boolean)
            mBorderShow = value
        End Set
    End Property
    Public Property ShowText As Boolean
        Get
            ShowText = mShowText
        End Get
        Set(value As Boolean)
            mShowText = value
        End Set
    End Property
    Friend Property BorderShape As Integer
        Get
            BorderShape = mBorderShape
        End Get
        Set(value As Integer)
            mBorderShape = value
        End Set
    End Property
    Friend Property BorderCornerRadius As Integer
        Get
            BorderCornerRadius = mBorderCornerRadius
        End Get
        Set(value As Integer)
            mBorderCornerRadius = value
        End Set
    End Property


    ''' <summary>
    ''' The text lives in this field rather than a child text object; Paint draws it straight onto
    ''' the graphics.
    ''' </summary>
    Public Overrides Property Text As String
        Get
            Text = mtext
        End Get
        Set(value As String)
            mtext = value
        End Set
    End Property


    Private Property Multiline As Boolean
        Get
            Return _Multiline
        End Get
        Set(value As Boolean)
            _Multiline = value
        End Set
    End Property
    Private _Multiline As Boolean

    Private lastRect As RectangleF

    ''' <summary>
    ''' Returning Me makes the whole node the selected object, so handles surround its bounds.
    ''' </summary>
    Public Overrides ReadOnly Property SelectionObject As GoObject
        Get
            Return Me
        End Get
    End Property
    Public Overrides Sub AddSelectionHandles(ByVal sel As GoSelection, ByVal selectedObj As GoObject)

        ' Me is passed instead of selectedObj, so the handles always go on the node itself.
        MyBase.AddSelectionHandles(sel, Me)

    End Sub

    Public Function TOrectangle(ByVal rect As RectangleF) As Rectangle
        ' CInt rounds half to even per field: X 10.5 becomes 10 and X 11.5 becomes 12, so fills
        ' and borders can sit a pixel off the float bounds.
        TOrectangle = New Rectangle(CInt(rect.X), CInt(rect.Y), CInt(rect.Width), CInt(rect.Height))
    End Function

    ''' <summary>
    ''' With stretch and keep-aspect on, the image is fitted to the height first; if that leaves
    ''' spare width, the rect and, on a movable selectable node, the node's Width shrink by the
    ''' spare part. Otherwise the image is fitted to the width and the heights shrink. Changing
    ''' Width or Height here moves the node during paint and fires OnBoundsChanged.
    ''' </summary>
    Public Sub DrawBitmap(ByVal g As System.Drawing.Graphics, ByVal imgrect As RectangleF)
        Try
            If Not Img Is Nothing Then
                If RENVEVIAAnnotation.ImageStretch Then
                    'Draw the image preserving the correct aspect ratio
                    If RENVEVIAAnnotation.ImageKeepAspect Then
                        ' Rect 200x100 with a 50x50 image gives newwidth 100 < 200: the scale is
                        ' 2, del = 200 - 100 = 100, so the rect and node both lose 100 of width.
                        Dim newwidth As Single = imgrect.Height / Img.Height * Img.Width
                        If newwidth < imgrect.Width Then
                            Dim newheight As Single = imgrect.Height / Img.Height
                            Dim del As Single = imgrect.Width - (Img.Width * newheight)
                            imgrect.Width = Img.Width * newheight
                            If Movable And Selectable Then Width = Width - del
                        Else
                            ' Rect 100x200 with a 50x50 image: newwidth 200 is not below 100, so
                            ' the scale is 100 / 50 = 2, del = 200 - 100 = 100, and the height
                            ' drops to 100.
                            Dim newheight As Single = imgrect.Width / Img.Width
                            Dim del As Single = imgrect.Height - (Img.Height * newheight)
                            newwidth = Img.Height * newheight
                            imgrect.Height = newwidth
                            If Movable And Selectable Then Height = Height - del
                        End If
                        g.DrawImage(Img, imgrect)
                    Else
                        'Stretch to fit the bounds
                        g.DrawImage(Img, imgrect)
                    End If
                Else
                    'Draw the image a fixed size
                    g.SetClip(imgrect)
                    ' A fixed-size image starts at the node's top-left at its pixel size and is
                    ' clipped to imgrect, so for an ellipse the corner outside the inner rectangle
                    ' is cut off.
                    g.DrawImage(Img, Left, Top, CSng(Img.Width), CSng(Img.Height))
                    g.ResetClip()
                End If
            End If
        Catch e As Exception

        End Try
    End Sub
    Private Function CropBitmap(ByRef bmp As Bitmap, ByVal rect As RectangleF) As Bitmap
        rect.X = 0
        rect.Y = 0
        If rect.Width > Img.Width Then
            rect.Width = Img.Width
            rect = Img.GetBounds(GraphicsUnit.Pixel)
        End If
        If rect.Height > Img.Height Then
            rect.Height = Img.Height
            rect = Img.GetBounds(GraphicsUnit.Pixel)
        End If
        CropBitmap = bmp.Clone(rect, bmp.PixelFormat)
    End Function

    ''' <summary>
    ''' Draws four quarter arcs of the given diameter and the four straight sides between them. GDI+
    ''' angles run clockwise from the x-axis, so 180 is top-left, 270 top-right, 0 bottom-right and
    ''' 90 bottom-left. For 0,0,100,50 with diameter 20, the top side runs x 10 to 90.
    ''' </summary>
    Friend Sub DrawRoundedRectangle(ByVal objGraphics As System.Drawing.Graphics, ByVal p As Drawing.Pen, ByVal m_intxAxis As Integer, ByVal m_intyAxis As Integer, ByVal m_intWidth As Integer, ByVal m_intHeight As Integer, ByVal m_diameter As Integer)
        Dim Rect As New RectangleF(m_intxAxis, m_intyAxis, m_intWidth, m_intHeight)
        Dim ArcRect As New RectangleF(Rect.Location, New SizeF(m_diameter, m_diameter))
        'top left arc
        objGraphics.DrawArc(p, ArcRect, 180, 90)

        'top line
        objGraphics.DrawLine(p, CSng(m_intxAxis + m_diameter / 2), CSng(m_intyAxis), m_intxAxis + CSng(m_intWidth - m_diameter / 2), CSng(m_intyAxis))

        'top right arc
        ArcRect.X = Rect.Right - m_diameter
        ' ArcRect is moved right, then down, then left, so each corner reuses the previous
        ' corner's position.
        objGraphics.DrawArc(p, ArcRect, 270, 90)

        'right line
        objGraphics.DrawLine(p, m_intxAxis + m_intWidth, m_intyAxis + CInt(m_diameter / 2), m_intxAxis + m_intWidth, m_intyAxis + m_intHeight - CInt(m_diameter / 2))

        'bottom right arc
        ArcRect.Y = Rect.Bottom - m_diameter
        objGraphics.DrawArc(p, ArcRect, 0, 90)

        'bottom line
        objGraphics.DrawLine(p, m_intxAxis + CInt(m_diameter / 2), m_intyAxis + m_intHeight, m_intxAxis + m_intWidth - CInt(m_diameter / 2), m_intyAxis + m_intHeight)


        'bottom left arc
        ArcRect.X = Rect.Left
        objGraphics.DrawArc(p, ArcRect, 90, 90)

        'Left line
        objGraphics.DrawLine(p, m_intxAxis, m_intyAxis + CInt(m_diameter / 2), m_intxAxis, m_intyAxis + m_intHeight - CInt(m_diameter / 2))
    End Sub
    ''' <summary>
    ''' Two overlapping rectangles form a cross, then four quarter pies fill the corners. For
    ''' 0,0,100,50 with diameter 20, the cross spans x 9 to 90 and y 9 to 40, one pixel past the arc
    ''' centres on the start side.
    ''' </summary>
    Friend Sub FillRoundedRectangle(ByVal objGraphics As System.Drawing.Graphics, ByVal b As Brush, ByVal m_intxAxis As Integer, ByVal m_intyAxis As Integer, ByVal m_intWidth As Integer, ByVal m_intHeight As Integer, ByVal m_diameter As Integer)

        Dim Rect As New RectangleF(m_intxAxis, m_intyAxis, m_intWidth, m_intHeight)
        Dim ArcRect As New RectangleF(Rect.Location, New SizeF(m_diameter, m_diameter))

        ' fill in between arcs
        objGraphics.FillRectangle(b, CSng(Rect.Left + (m_diameter / 2)) - 1, Rect.Top, Rect.Width - m_diameter + 1, Rect.Height)
        objGraphics.FillRectangle(b, Rect.Left, CSng(Rect.Top + (m_diameter / 2)) - 1, Rect.Width, Rect.Height - m_diameter + 1)

        ' fill in arcs
        objGraphics.FillPie(b, ArcRect.Left, ArcRect.Top, ArcRect.Width, ArcRect.Height, 180, 90)
        ArcRect.X = Rect.Right - m_diameter
        objGraphics.FillPie(b, ArcRect.Left, ArcRect.Top, ArcRect.Width, ArcRect.Height, 270, 90)
        ArcRect.Y = Rect.Bottom - m_diameter
        objGraphics.FillPie(b, ArcRect.Left, ArcRect.Top, ArcRect.Width, ArcRect.Height, 0, 90)
        ArcRect.X = Rect.Left
        objGraphics.FillPie(b, ArcRect.Left, ArcRect.Top, ArcRect.Width, ArcRect.Height, 90, 90)

    End Sub
    ''' <summary>
    ''' Returns the rectangle inscribed in the ellipse filling x,y,w,h. The offset factor is mu
    ''' = 1 - 1/sqrt(2), about 0.293, and the size factor is diW = sqrt(2), about 1.414. For
    ''' w=100, x=0 and border 2: left = 14.64 + 1 = 15.64 and width = 70.71 - 2 = 68.71. The
    ''' origin moves by half the border and the size shrinks by the whole border, so each edge is inset by half.
    ''' </summary>
    Friend Function GetEllipseRectangle(ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal borderWidth As Integer) As RectangleF
        Dim hW As Single = w / 2
        Dim hH As Single = h / 2
        Dim mu As Single = 1 - 1 / Math.Sqrt(2)
        Dim diW As Single = 2 / Math.Sqrt(2)
        GetEllipseRectangle = New RectangleF(New PointF(hW * mu + x + borderWidth / 2, hH * mu + y + borderWidth / 2), New SizeF(hW * diW - borderWidth, hH * diW - borderWidth))
    End Function

    ''' <summary>
    ''' Draws the fill, image, text and border in the note's shape; the line is an object of its
    ''' own in the document and paints itself.
    ''' </summary>
    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As GoView)
        Try
            ' The integer rect r is used for fills and borders; inner starts as the float bounds
            ' and is narrowed only for an ellipse, so the image and text stay inside the curve.
            Dim r As Rectangle = TOrectangle(Bounds)
            Dim inner As RectangleF = Bounds
            Select Case BorderShape
                Case CodeBase.BorderShape.Ellipse
                    g.FillEllipse(New SolidBrush(BackgroundColor), r)
                    ' BorderWidth is a Single passed to an Integer parameter, so it rounds half to
                    ' even: 1.5 becomes 2 and 2.5 becomes 2.
                    inner = GetEllipseRectangle(Left, Top, Width, Height, BorderWidth)
                Case CodeBase.BorderShape.RoundedCorner
                    ' The rounded fill gets the same diameter as the rounded border, so the two
                    ' outlines meet.
                    FillRoundedRectangle(g, New SolidBrush(BackgroundColor), r.X, r.Y, r.Width, r.Height, BorderCornerRadius)
                Case Else
                    g.FillRectangle(New SolidBrush(BackgroundColor), r)
            End Select
            DrawBitmap(g, inner)
            If ShowText And TextFont IsNot Nothing Then
                ' ContentAlignment's bits run left, centre, right in each row: top 1-4, middle 16-64, bottom 256-1024.
                Dim al As Integer = RENVEVIAAnnotation.ContentAlignment
                Dim fmt As New StringFormat
                ' MiddleRight is 64: 64 And &H222 is 0 and 64 And &H444 is not, so the text is
                ' Far, and 64 is at least 16 but below 256, so the line is Center. TopLeft, 1,
                ' gives Near and Near.
                fmt.Alignment = If((al And &H222) <> 0, StringAlignment.Center, If((al And &H444) <> 0, StringAlignment.Far, StringAlignment.Near))
                fmt.LineAlignment = If(al >= 256, StringAlignment.Far, If(al >= 16, StringAlignment.Center, StringAlignment.Near))
                ' DrawString with a layout rectangle wraps the text within inner and clips it to
                ' that area.
                g.DrawString(Text, TextFont, New SolidBrush(TextColor), inner, fmt)
            End If
            ' The border is drawn last so it lies over the image and text; its pen is centred on
            ' the edge of r.
            If BorderShow Then
                Dim p As New Pen(borderColor, BorderWidth)
                p.DashStyle = borderStyle
                Select Case BorderShape
                    Case CodeBase.BorderShape.Ellipse
                        g.DrawEllipse(p, r)
                    Case CodeBase.BorderShape.RoundedCorner
                        DrawRoundedRectangle(g, p, r.X, r.Y, r.Width, r.Height, BorderCornerRadius)
                    Case Else
                        g.DrawRectangle(p, r)
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The line is aligned before the base handler runs, so it follows every move and resize,
    ''' including the resize DrawBitmap makes during paint.
    ''' </summary>
    Protected Overrides Sub OnBoundsChanged(old As RectangleF)
        Line.ALign()
        MyBase.OnBoundsChanged(old)
    End Sub
    Public Overrides Property Location As PointF
        Get
            Location = MyBase.Location
        End Get
        Set(value As PointF)
            MyBase.Location = value
            ' Aligned after the base location is set, so the line uses the new position.
            Line.ALign()
        End Set
    End Property
End Class
