' Stand-in for Northwoods GoDiagram (Northwoods.Go.dll): GoView, the WinForms control that shows a
' GoDocument. It paints the document's layers (plus its own background and view layers) at
' DocScale from DocPosition, scrolls, converts between view and document coordinates, picks objects,
' keeps the selection and its handles, hands mouse and keyboard input to the current tool
' (selecting, dragging, resizing, relinking, linking, rubber-banding), raises the object and
' selection events, wraps undo transactions, prints and renders bitmaps.
Option Strict On
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace Northwoods.Go

    ''' <summary>How the grid is drawn. The workspace stores a line DashStyle (0-4) and casts it to this
    ''' type, so every value other than None, Dot and Cross draws lines (in the view's grid dash style).</summary>
    Public Enum GoViewGridStyle
        ''' <summary>
        ''' Imitates GoDiagram's GoView as a WinForms control. Document, DocPosition and DocScale
        ''' decide what OnPaint draws, and each change also refreshes the scroll bars and raises
        ''' ViewportChanged. Mouse and key input is first recorded in LastInput and then passed to
        ''' the current Tool, which the view starts and stops as the tool changes. Printing and
        ''' GetBitmapFromCollection set IsPrinting while they paint, so PaintObjects leaves out
        ''' handles, view-only layers and objects that are not printable.
        ''' </summary>
        Line = 0
        None = 16
        Dot = 17
        Cross = 18
    End Enum

    Public Enum GoViewSnapStyle
        None = 0
        Jump = 1
        After = 2
    End Enum

    Public Enum GoViewScrollBarVisibility
        IfNeeded = 0
        Never = 1
        Always = 2
    End Enum

    Public Class GoView
        Inherits Control

        Public Event ObjectSingleClicked(ByVal sender As Object, ByVal e As GoObjectEventArgs)
        Public Event ObjectDoubleClicked(ByVal sender As Object, ByVal e As GoObjectEventArgs)
        Public Event ObjectGotSelection(ByVal sender As Object, ByVal e As GoSelectionEventArgs)
        Public Event SelectionMoved(ByVal sender As Object, ByVal e As EventArgs)
        Public Event SelectionFinished(ByVal sender As Object, ByVal e As EventArgs)
        Public Event LinkCreated(ByVal sender As Object, ByVal e As GoSelectionEventArgs)
        Public Event DocumentChanged(ByVal sender As Object, ByVal e As GoChangedEventArgs)
        Public Event ClipboardCopied(ByVal sender As Object, ByVal e As EventArgs)
        ''' <summary>Raised when DocPosition or DocScale changes (overviews follow it).</summary>
        Friend Event ViewportChanged(ByVal sender As Object, ByVal e As EventArgs)

        Private myDocument As GoDocument
        Private ReadOnly mySelection As GoSelection
        Private ReadOnly myBackgroundLayer As GoLayer
        Private ReadOnly myViewLayer As GoLayer
        Private myLayers As GoLayerCollection
        Private myGrid As GoGrid
        Private myDocPosition As New PointF(0, 0)
        Private myDocScale As Single = 1
        Private ReadOnly myHBar As New HScrollBar()
        Private ReadOnly myVBar As New VScrollBar()
        Private myShowH As GoViewScrollBarVisibility = GoViewScrollBarVisibility.IfNeeded
        Private myShowV As GoViewScrollBarVisibility = GoViewScrollBarVisibility.IfNeeded
        Private myUpdatingBars As Integer
        Private myUpdateCount As Integer
        Private myTool As GoTool
        Private ReadOnly myDefaultTool As GoTool
        Friend ReadOnly MouseDownTools As New List(Of GoTool)
        Friend ReadOnly MouseMoveTools As New List(Of GoTool)
        Friend ReadOnly MouseUpTools As New List(Of GoTool)
        Private myLastInput As New GoInputEventArgs()
        Friend FirstInput As New GoInputEventArgs()
        Private myIsPrinting As Boolean
        Private myPrintPage As Integer
        Private myBorderStyle As BorderStyle = BorderStyle.Fixed3D
        Private myBorder3DStyle As Border3DStyle = Border3DStyle.Sunken
        Private myDefaultCursor As Cursor = Cursors.Default
        Private ReadOnly myToolTip As New ToolTip()
        Private myHoverObject As GoObject

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = Color.White
            myBackgroundLayer = New GoLayer(Nothing, Me)
            myBackgroundLayer.AllowPrint = False
            myViewLayer = New GoLayer(Nothing, Me)
            myViewLayer.AllowPrint = False
            mySelection = New GoSelection(Me)
            myHBar.Visible = False
            myVBar.Visible = False
            myHBar.Cursor = Cursors.Arrow
            myVBar.Cursor = Cursors.Arrow
            Controls.Add(myHBar)
            Controls.Add(myVBar)
            AddHandler myHBar.Scroll, AddressOf OnBarScroll
            AddHandler myVBar.Scroll, AddressOf OnBarScroll
            Document = CreateDocument()
            myGrid = CreateGrid()
            If myGrid IsNot Nothing Then myBackgroundLayer.Add(myGrid)
            myDefaultTool = New GoToolManager(Me)
            myTool = myDefaultTool
            MouseDownTools.Add(New GoToolContext(Me))
            MouseDownTools.Add(New GoToolRelinking(Me))
            MouseDownTools.Add(New GoToolResizing(Me))
            MouseMoveTools.Add(New GoToolDragging(Me))
            MouseMoveTools.Add(New GoToolLinkingNew(Me))
            MouseMoveTools.Add(New GoToolRubberBanding(Me))
            MouseUpTools.Add(New GoToolSelecting(Me))
        End Sub

        ' ================================================================ document and layers

        Public Overridable Function CreateDocument() As GoDocument
            Dim d As New GoDocument()
            d.UndoManager = New GoUndoManager()
            Return d
        End Function

        Public Property Document As GoDocument
            Get
                Return myDocument
            End Get
            Set(ByVal value As GoDocument)
                If value Is Nothing OrElse value Is myDocument Then Return
                If myDocument IsNot Nothing Then
                    RemoveHandler myDocument.Changed, AddressOf OnDocumentChanged
                    myDocument.Views.Remove(Me)
                End If
                If mySelection IsNot Nothing Then mySelection.Clear()
                myDocument = value
                AddHandler value.Changed, AddressOf OnDocumentChanged
                value.Views.Add(Me)
                myLayers = New GoLayerCollection(myViewLayer)
                myLayers.List.Add(myBackgroundLayer)
                myLayers.List.AddRange(value.Layers.List)
                myLayers.List.Add(myViewLayer)
                UpdateScrollBars()
                Invalidate()
            End Set
        End Property

        ''' <summary>All layers this view paints: its background layer, the document's layers, its own top layer.</summary>
        Public ReadOnly Property Layers As GoLayerCollection
            Get
                Return myLayers
            End Get
        End Property

        Public ReadOnly Property BackgroundLayer As GoLayer
            Get
                Return myBackgroundLayer
            End Get
        End Property

        Private Sub OnDocumentChanged(ByVal sender As Object, ByVal e As GoChangedEventArgs)
            If e.IsBeforeChanging Then Return
            If e.Hint = GoDocument.RemovedObject AndAlso e.GoObject IsNot Nothing Then
                For Each o As GoObject In mySelection.CopyArray()
                    Dim p As GoObject = o
                    While p IsNot Nothing
                        If p Is e.GoObject Then mySelection.Remove(o) : Exit While
                        p = p.Parent
                    End While
                Next
            End If
            If myUpdateCount = 0 Then Invalidate()
            RaiseEvent DocumentChanged(Me, e)
        End Sub

        Friend Sub DocumentBoundsChanged()
            UpdateScrollBars()
        End Sub

        Public ReadOnly Property Selection As GoSelection
            Get
                Return mySelection
            End Get
        End Property

        Public Sub SelectAll()
            For Each o As GoObject In myDocument
                If o.CanSelectNow() Then mySelection.Add(o)
            Next
        End Sub

        ''' <summary>Holds repainting until EndUpdate (calls may nest).</summary>
        Public Sub BeginUpdate()
            myUpdateCount += 1
        End Sub

        Public Sub EndUpdate()
            If myUpdateCount > 0 Then myUpdateCount -= 1
            If myUpdateCount = 0 Then
                UpdateScrollBars()
                Invalidate()
            End If
        End Sub

        ' ================================================================ appearance settings

        Public Property PrimarySelectionColor As Color = Color.Chartreuse
        Public Property SecondarySelectionColor As Color = Color.Cyan
        ''' <summary>Selection colour used while the view does not have the focus.</summary>
        Public Property NoFocusSelectionColor As Color = Color.Gainsboro
        Public Property ShadowColor As Color = Color.FromArgb(63, 0, 0, 0)
        Friend Property ShadowOffset As New SizeF(5, 5)
        ''' <summary>Below this scale objects may paint simplified ("greeked").</summary>
        Public Property PaintGreekScale As Single = 0.5F
        ''' <summary>Below this scale no objects are painted; by default none is set, since the workspace zooms down to 1 % and fits any drawing (the visual report sets its own 0.1).</summary>
        Public Property PaintNothingScale As Single = 0.0F
        Public Property CompositingQuality As CompositingQuality = CompositingQuality.Default
        Public Property InterpolationMode As InterpolationMode = InterpolationMode.Default
        Public Property ImageList As ImageList

        Public Property BorderStyle As BorderStyle
            Get
                Return myBorderStyle
            End Get
            Set(ByVal value As BorderStyle)
                myBorderStyle = value
                LayoutBars()
                Invalidate()
            End Set
        End Property

        Public Property Border3DStyle As Border3DStyle
            Get
                Return myBorder3DStyle
            End Get
            Set(ByVal value As Border3DStyle)
                myBorder3DStyle = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The cursor shown where no object asks for another one.</summary>
        Public Shadows Property DefaultCursor As Cursor
            Get
                Return myDefaultCursor
            End Get
            Set(ByVal value As Cursor)
                myDefaultCursor = If(value, Cursors.Default)
                Cursor = myDefaultCursor
            End Set
        End Property

        ' ================================================================ permissions

        Public Property AllowSelect As Boolean = True
        Public Property AllowMove As Boolean = True
        Public Property AllowCopy As Boolean = True
        Friend Property AllowResize As Boolean = True
        Public Property AllowLink As Boolean = True
        ''' <summary>Whether the user may insert new objects (new links).</summary>
        Public Property AllowInsert As Boolean = True
        ''' <summary>Whether the Delete key removes the selection (the application's own delete command is used otherwise).</summary>
        Public Property AllowDelete As Boolean
        ''' <summary>Whether a double-click on editable text opens an in-place editor.</summary>
        Public Property AllowEdit As Boolean = True
        ''' <summary>Whether dragging the selection out of the view starts a drag-and-drop.</summary>
        Public Property AllowDragOut As Boolean
        ''' <summary>When True a drag entering the view from outside activates (focuses) the view at once.</summary>
        Public Property ExternalDragDropsOnEnter As Boolean
        ''' <summary>When True the selection itself moves while dragging; otherwise an outline follows the mouse.</summary>
        Public Property DragsRealtime As Boolean = True
        ''' <summary>When True the rubber band is drawn as a reversible (XOR) frame.</summary>
        Public Property DrawsXorMode As Boolean = True
        ''' <summary>When False, a right click on a selected object keeps a multiple selection.</summary>
        Public Property ContextClickSingleSelection As Boolean = True
        Public Property ArrowMoveSmall As Single = 1
        Public Property ArrowMoveLarge As Single = 10
        ''' <summary>How far (in view pixels) a dragged link end looks for a port.</summary>
        Public Property PortGravity As Single = 100
        Public Property SelectInRectangleStyle As GoPickInRectangleStyle = GoPickInRectangleStyle.SelectableOnlyContained
        ''' <summary>A link copied for every link the user draws.</summary>
        Public Property NewLinkPrototype As IGoLink

        Private myShowsNegative As Boolean = True
        Public Property ShowsNegativeCoordinates As Boolean
            Get
                Return myShowsNegative
            End Get
            Set(ByVal value As Boolean)
                myShowsNegative = value
                DocPosition = myDocPosition
            End Set
        End Property

        Protected Overrides Sub OnDragEnter(ByVal drgevent As DragEventArgs)
            If ExternalDragDropsOnEnter AndAlso Not Focused Then Focus()
            MyBase.OnDragEnter(drgevent)
        End Sub

        ' ================================================================ coordinates and scrolling

        Public ReadOnly Property HorizontalScrollBar As HScrollBar
            Get
                Return myHBar
            End Get
        End Property

        Public ReadOnly Property VerticalScrollBar As VScrollBar
            Get
                Return myVBar
            End Get
        End Property

        Public Property ShowHorizontalScrollBar As GoViewScrollBarVisibility
            Get
                Return myShowH
            End Get
            Set(ByVal value As GoViewScrollBarVisibility)
                myShowH = value
                UpdateScrollBars()
            End Set
        End Property

        Public Property ShowVerticalScrollBar As GoViewScrollBarVisibility
            Get
                Return myShowV
            End Get
            Set(ByVal value As GoViewScrollBarVisibility)
                myShowV = value
                UpdateScrollBars()
            End Set
        End Property

        Private ReadOnly Property BorderWidth As Integer
            Get
                Select Case myBorderStyle
                    Case BorderStyle.FixedSingle : Return 1
                    Case BorderStyle.Fixed3D : Return 2
                    Case Else : Return 0
                End Select
            End Get
        End Property

        ''' <summary>The client area without borders and visible scroll bars, in view coordinates.</summary>
        Friend ReadOnly Property DisplayArea As Rectangle
            Get
                Dim b As Integer = BorderWidth
                Dim w As Integer = ClientSize.Width - 2 * b - If(myVBar.Visible, myVBar.Width, 0)
                Dim h As Integer = ClientSize.Height - 2 * b - If(myHBar.Visible, myHBar.Height, 0)
                Return New Rectangle(b, b, Math.Max(0, w), Math.Max(0, h))
            End Get
        End Property

        Public Overridable Property DocScale As Single
            Get
                Return myDocScale
            End Get
            Set(ByVal value As Single)
                If Single.IsNaN(value) OrElse Single.IsInfinity(value) OrElse value <= 0 Then Return
                value = LimitDocScale(value)
                If value = myDocScale Then Return
                myDocScale = value
                DocPosition = myDocPosition
                UpdateScrollBars()
                Invalidate()
                RaiseEvent ViewportChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Overridable Function LimitDocScale(ByVal s As Single) As Single
            Return Math.Max(0.0001F, Math.Min(100.0F, s))
        End Function

        ''' <summary>The document point shown at the top-left corner of the view.</summary>
        Public Overridable Property DocPosition As PointF
            Get
                Return myDocPosition
            End Get
            Set(ByVal value As PointF)
                value = LimitDocPosition(value)
                If value = myDocPosition Then Return
                myDocPosition = value
                UpdateScrollBars()
                Invalidate()
                RaiseEvent ViewportChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Function LimitDocPosition(ByVal p As PointF) As PointF
            If myDocument Is Nothing Then Return p
            Dim db As RectangleF = myDocument.Bounds
            Dim ext As SizeF = DocExtentSize
            Dim minX As Single = db.X, minY As Single = db.Y
            If Not myShowsNegative Then minX = Math.Max(0, minX) : minY = Math.Max(0, minY)
            Dim maxX As Single = Math.Max(minX, db.Right - ext.Width), maxY As Single = Math.Max(minY, db.Bottom - ext.Height)
            Return New PointF(Math.Max(minX, Math.Min(maxX, p.X)), Math.Max(minY, Math.Min(maxY, p.Y)))
        End Function

        Private ReadOnly Property DocExtentSize As SizeF
            Get
                Dim a As Rectangle = DisplayArea
                Return New SizeF(a.Width / myDocScale, a.Height / myDocScale)
            End Get
        End Property

        ''' <summary>The visible part of the document.</summary>
        Public ReadOnly Property DocExtent As RectangleF
            Get
                Return New RectangleF(myDocPosition, DocExtentSize)
            End Get
        End Property

        Public ReadOnly Property DocExtentCenter As PointF
            Get
                Dim r As RectangleF = DocExtent
                Return New PointF(r.X + r.Width / 2, r.Y + r.Height / 2)
            End Get
        End Property

        Public Function ConvertDocToView(ByVal p As PointF) As Point
            Dim a As Rectangle = DisplayArea
            Return New Point(CInt(Math.Round((p.X - myDocPosition.X) * myDocScale)) + a.X, CInt(Math.Round((p.Y - myDocPosition.Y) * myDocScale)) + a.Y)
        End Function

        Public Function ConvertViewToDoc(ByVal p As Point) As PointF
            Dim a As Rectangle = DisplayArea
            Return New PointF((p.X - a.X) / myDocScale + myDocPosition.X, (p.Y - a.Y) / myDocScale + myDocPosition.Y)
        End Function

        Public Function ConvertViewToDoc(ByVal r As Rectangle) As RectangleF
            Dim p As PointF = ConvertViewToDoc(r.Location)
            Return New RectangleF(p.X, p.Y, r.Width / myDocScale, r.Height / myDocScale)
        End Function

        Friend Function ConvertDocToView(ByVal r As RectangleF) As Rectangle
            Dim p As Point = ConvertDocToView(r.Location)
            Return New Rectangle(p.X, p.Y, CInt(Math.Ceiling(r.Width * myDocScale)), CInt(Math.Ceiling(r.Height * myDocScale)))
        End Function

        ''' <summary>Repaints the view unless updates are held (BeginUpdate).</summary>
        Friend Sub InvalidateView()
            If myUpdateCount = 0 Then Invalidate()
        End Sub

        ''' <summary>Union of the bounds of the document's visible objects.</summary>
        Public Function ComputeDocumentBounds() As RectangleF
            Dim vis As New List(Of GoObject)
            For Each o As GoObject In myDocument
                If o.Visible Then vis.Add(o)
            Next
            Return GoDocument.ComputeBounds(vis, Me)
        End Function

        ''' <summary>Scrolls by whole lines (16 pixels each) horizontally and vertically.</summary>
        Public Sub ScrollLine(ByVal dx As Single, ByVal dy As Single)
            DocPosition = New PointF(myDocPosition.X + dx * 16 / myDocScale, myDocPosition.Y + dy * 16 / myDocScale)
        End Sub

        ''' <summary>Scrolls the least needed to bring rect into view.</summary>
        Public Sub ScrollRectangleToVisible(ByVal rect As RectangleF)
            Dim ext As RectangleF = DocExtent
            Dim x As Single = ext.X, y As Single = ext.Y
            If rect.Right > ext.Right Then x = rect.Right - ext.Width
            If rect.X < x Then x = rect.X
            If rect.Bottom > ext.Bottom Then y = rect.Bottom - ext.Height
            If rect.Y < y Then y = rect.Y
            DocPosition = New PointF(x, y)
        End Sub

        ''' <summary>Scales and scrolls so the whole document is visible.</summary>
        Public Sub RescaleToFit()
            Dim r As RectangleF = ComputeDocumentBounds()
            Dim a As Rectangle = DisplayArea
            If r.Width <= 0 OrElse r.Height <= 0 OrElse a.Width <= 0 OrElse a.Height <= 0 Then
                DocPosition = r.Location
                Return
            End If
            DocScale = Math.Min(a.Width / r.Width, a.Height / r.Height)
            DocPosition = New PointF(r.X + r.Width / 2 - DocExtentSize.Width / 2, r.Y + r.Height / 2 - DocExtentSize.Height / 2)
        End Sub

        ''' <summary>Sets the scale and scrolls so that center is in the middle of the view.</summary>
        Public Sub RescaleWithCenter(ByVal newscale As Single, ByVal center As PointF)
            DocScale = newscale
            Dim ext As SizeF = DocExtentSize
            DocPosition = New PointF(center.X - ext.Width / 2, center.Y - ext.Height / 2)
        End Sub

        Private Sub LayoutBars()
            Dim b As Integer = BorderWidth
            Dim cw As Integer = ClientSize.Width - 2 * b, ch As Integer = ClientSize.Height - 2 * b
            myHBar.SetBounds(b, b + ch - myHBar.Height, cw - If(myVBar.Visible, myVBar.Width, 0), myHBar.Height)
            myVBar.SetBounds(b + cw - myVBar.Width, b, myVBar.Width, ch - If(myHBar.Visible, myHBar.Height, 0))
        End Sub

        ''' <summary>Shows the scroll bars as needed and sets their ranges from the document bounds and the visible extent (in pixels).</summary>
        Private Sub UpdateScrollBars()
            If myDocument Is Nothing OrElse myUpdatingBars > 0 Then Return
            myUpdatingBars += 1
            Try
                Dim total As RectangleF = RectangleF.Union(myDocument.Bounds, DocExtent)
                For pass As Integer = 0 To 1
                    Dim ext As SizeF = DocExtentSize
                    Dim needH As Boolean = myShowH = GoViewScrollBarVisibility.Always OrElse (myShowH = GoViewScrollBarVisibility.IfNeeded AndAlso myDocument.Bounds.Width > ext.Width + 0.5)
                    Dim needV As Boolean = myShowV = GoViewScrollBarVisibility.Always OrElse (myShowV = GoViewScrollBarVisibility.IfNeeded AndAlso myDocument.Bounds.Height > ext.Height + 0.5)
                    myHBar.Visible = needH
                    myVBar.Visible = needV
                    LayoutBars()
                Next
                SetBar(myHBar, total.X, total.Right, DocExtentSize.Width, myDocPosition.X)
                SetBar(myVBar, total.Y, total.Bottom, DocExtentSize.Height, myDocPosition.Y)
            Finally
                myUpdatingBars -= 1
            End Try
        End Sub

        Private Sub SetBar(ByVal bar As ScrollBar, ByVal lo As Single, ByVal hi As Single, ByVal page As Single, ByVal pos As Single)
            Dim s As Double = myDocScale
            Dim min As Integer = ClampInt(Math.Floor(lo * s)), max As Integer = ClampInt(Math.Ceiling(hi * s))
            Dim large As Integer = Math.Max(1, ClampInt(page * s))
            If max < min Then max = min
            bar.Minimum = min
            bar.Maximum = max
            bar.LargeChange = large
            bar.SmallChange = 16
            Dim v As Integer = ClampInt(Math.Round(pos * s))
            bar.Value = Math.Max(min, Math.Min(Math.Max(min, max - large + 1), v))
        End Sub

        Private Shared Function ClampInt(ByVal d As Double) As Integer
            If Double.IsNaN(d) Then Return 0
            Return CInt(Math.Max(-1000000000.0, Math.Min(1000000000.0, d)))
        End Function

        Private Sub OnBarScroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
            If myUpdatingBars > 0 Then Return
            myUpdatingBars += 1
            Try
                If sender Is myHBar Then
                    DocPosition = New PointF(e.NewValue / myDocScale, myDocPosition.Y)
                Else
                    DocPosition = New PointF(myDocPosition.X, e.NewValue / myDocScale)
                End If
            Finally
                myUpdatingBars -= 1
            End Try
            If e.Type = ScrollEventType.EndScroll Then UpdateScrollBars()
        End Sub

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            UpdateScrollBars()
            Invalidate()
        End Sub

        ' ================================================================ grid

        ''' <summary>The view's grid; by default it covers the positive quadrant and snaps everywhere.</summary>
        Public Overridable Function CreateGrid() As GoGrid
            Dim g As New GoGrid()
            g.SnapOpaque = True
            g.Size = New SizeF(Single.MaxValue, Single.MaxValue)
            Return g
        End Function

        Public ReadOnly Property Grid As GoGrid
            Get
                Return myGrid
            End Get
        End Property

        Public Overridable Property GridStyle As GoViewGridStyle
            Get
                Return myGrid.Style
            End Get
            Set(ByVal value As GoViewGridStyle)
                myGrid.Style = value
            End Set
        End Property

        Public Overridable Property GridCellSize As SizeF
            Get
                Return myGrid.CellSize
            End Get
            Set(ByVal value As SizeF)
                myGrid.CellSize = value
            End Set
        End Property

        Public Property GridCellSizeWidth As Single
            Get
                Return GridCellSize.Width
            End Get
            Set(ByVal value As Single)
                GridCellSize = New SizeF(value, GridCellSize.Height)
            End Set
        End Property

        Public Property GridCellSizeHeight As Single
            Get
                Return GridCellSize.Height
            End Get
            Set(ByVal value As Single)
                GridCellSize = New SizeF(GridCellSize.Width, value)
            End Set
        End Property

        Public Property GridLineColor As Color
            Get
                Return myGrid.LineColor
            End Get
            Set(ByVal value As Color)
                myGrid.LineColor = value
            End Set
        End Property

        Public Property GridLineWidth As Single
            Get
                Return myGrid.LineWidth
            End Get
            Set(ByVal value As Single)
                myGrid.LineWidth = value
            End Set
        End Property

        Public Property GridLineDashStyle As DashStyle
            Get
                Return myGrid.LineDashStyle
            End Get
            Set(ByVal value As DashStyle)
                myGrid.LineDashStyle = value
            End Set
        End Property

        Public Property GridLineDashPattern As Single()
            Get
                Return myGrid.LineDashPattern
            End Get
            Set(ByVal value As Single())
                myGrid.LineDashPattern = value
            End Set
        End Property

        Public Property GridMajorLineColor As Color
            Get
                Return myGrid.MajorLineColor
            End Get
            Set(ByVal value As Color)
                myGrid.MajorLineColor = value
            End Set
        End Property

        Public Property GridMajorLineWidth As Single
            Get
                Return myGrid.MajorLineWidth
            End Get
            Set(ByVal value As Single)
                myGrid.MajorLineWidth = value
            End Set
        End Property

        Public Property GridMajorLineDashStyle As DashStyle
            Get
                Return myGrid.MajorLineDashStyle
            End Get
            Set(ByVal value As DashStyle)
                myGrid.MajorLineDashStyle = value
            End Set
        End Property

        Public Property GridMajorLineDashPattern As Single()
            Get
                Return myGrid.MajorLineDashPattern
            End Get
            Set(ByVal value As Single())
                myGrid.MajorLineDashPattern = value
            End Set
        End Property

        Public Property GridMajorLineFrequency As Size
            Get
                Return myGrid.MajorLineFrequency
            End Get
            Set(ByVal value As Size)
                myGrid.MajorLineFrequency = value
            End Set
        End Property

        Public Property GridOriginRelative As Boolean
            Get
                Return myGrid.OriginRelative
            End Get
            Set(ByVal value As Boolean)
                myGrid.OriginRelative = value
            End Set
        End Property

        Public Property GridSnapDrag As GoViewSnapStyle
            Get
                Return myGrid.SnapDrag
            End Get
            Set(ByVal value As GoViewSnapStyle)
                myGrid.SnapDrag = value
            End Set
        End Property

        Public Property GridSnapResize As GoViewSnapStyle
            Get
                Return myGrid.SnapResize
            End Get
            Set(ByVal value As GoViewSnapStyle)
                myGrid.SnapResize = value
            End Set
        End Property

        Public Property GridUnboundedSpots As Integer
            Get
                Return myGrid.UnboundedSpots
            End Get
            Set(ByVal value As Integer)
                myGrid.UnboundedSpots = value
            End Set
        End Property

        ''' <summary>The grid point nearest p, when the grid allows snapping obj there; otherwise p.</summary>
        Public Function SnapPoint(ByVal p As PointF, ByVal obj As GoObject) As PointF
            If myGrid IsNot Nothing AndAlso myGrid.CanSnapPoint(p, obj, Me) Then Return myGrid.SnapPoint(p, obj, Me)
            Return p
        End Function

        ' ================================================================ picking

        Private Iterator Function LayersTopDown(ByVal doc As Boolean, ByVal view As Boolean) As IEnumerable(Of GoLayer)
            For i As Integer = myLayers.List.Count - 1 To 0 Step -1
                Dim l As GoLayer = myLayers.List(i)
                If Not l.Visible Then Continue For
                If (l.Document IsNot Nothing AndAlso doc) OrElse (l.View IsNot Nothing AndAlso view) Then Yield l
            Next
        End Function

        ''' <summary>The frontmost object at p (a part of a group when it is the part that was hit).</summary>
        Public Function PickObject(ByVal doc As Boolean, ByVal view As Boolean, ByVal p As PointF, ByVal selectableOnly As Boolean) As GoObject
            For Each l As GoLayer In LayersTopDown(doc, view)
                If selectableOnly AndAlso Not l.AllowSelect Then Continue For
                For i As Integer = l.Objects.Count - 1 To 0 Step -1
                    Dim o As GoObject = l.Objects(i)
                    If o Is myGrid Then Continue For
                    Dim hit As GoObject = o.Pick(p, selectableOnly)
                    If hit IsNot Nothing Then Return hit
                Next
            Next
            Return Nothing
        End Function

        ''' <summary>Up to max objects at p, frontmost first.</summary>
        Public Function PickObjects(ByVal doc As Boolean, ByVal view As Boolean, ByVal p As PointF, ByVal selectableOnly As Boolean, ByVal coll As GoCollection, ByVal max As Integer) As GoCollection
            If coll Is Nothing Then coll = New GoCollection()
            For Each l As GoLayer In LayersTopDown(doc, view)
                If selectableOnly AndAlso Not l.AllowSelect Then Continue For
                For i As Integer = l.Objects.Count - 1 To 0 Step -1
                    If coll.Count >= max Then Return coll
                    Dim o As GoObject = l.Objects(i)
                    If o Is myGrid Then Continue For
                    Dim hit As GoObject = o.Pick(p, selectableOnly)
                    If hit IsNot Nothing Then coll.Add(hit)
                Next
            Next
            Return coll
        End Function

        Public Function PickObjectsInRectangle(ByVal doc As Boolean, ByVal view As Boolean, ByVal rect As RectangleF, ByVal style As GoPickInRectangleStyle, ByVal coll As GoCollection, ByVal max As Integer) As GoCollection
            If coll Is Nothing Then coll = New GoCollection()
            Dim ls As New List(Of GoLayer)
            For Each l As GoLayer In LayersTopDown(doc, view)
                ls.Insert(0, l)
            Next
            Dim picked As New GoCollection()
            GoDocument.PickInLayers(ls, rect, style, picked, Integer.MaxValue)
            For Each o As GoObject In picked
                If coll.Count >= max Then Exit For
                If o IsNot myGrid Then coll.Add(o)
            Next
            Return coll
        End Function

        Friend Function PickHandle(ByVal p As PointF) As GoHandle
            For i As Integer = mySelection.HandleList.Count - 1 To 0 Step -1
                Dim h As GoHandle = mySelection.HandleList(i)
                If h.Outline Then Continue For
                Dim r As RectangleF = h.HandleRect(Me)
                r.Inflate(1 / myDocScale, 1 / myDocScale)
                If r.Contains(p) Then Return h
            Next
            Return Nothing
        End Function

        ''' <summary>The port nearest p within PortGravity, that a link from (or to) other may use.</summary>
        Friend Function PickNearestPort(ByVal p As PointF, ByVal other As GoPort, ByVal ignore As GoObject) As GoPort
            Dim best As GoPort = Nothing
            Dim bestD As Double = PortGravity / myDocScale
            For Each o As GoObject In myDocument
                FindPorts(o, p, other, ignore, best, bestD)
            Next
            Return best
        End Function

        Private Sub FindPorts(ByVal o As GoObject, ByVal p As PointF, ByVal other As GoPort, ByVal ignore As GoObject, ByRef best As GoPort, ByRef bestD As Double)
            If Not o.Visible OrElse o Is ignore Then Return
            Dim port As GoPort = TryCast(o, GoPort)
            If port IsNot Nothing Then
                If other IsNot Nothing AndAlso Not port.IsValidSelfNode AndAlso port.Node Is other.Node Then Return
                If port.Bounds.Contains(p) Then
                    best = port : bestD = 0 : Return
                End If
                Dim c As PointF = port.Center
                Dim d As Double = Math.Sqrt((c.X - p.X) ^ 2 + (c.Y - p.Y) ^ 2)
                If d < bestD Then best = port : bestD = d
                Return
            End If
            Dim g As GoGroup = TryCast(o, GoGroup)
            If g IsNot Nothing AndAlso Not TypeOf g Is GoLabeledLink Then
                For Each c As GoObject In g.Children
                    FindPorts(c, p, other, ignore, best, bestD)
                Next
            End If
        End Sub

        ' ================================================================ moving the selection

        ''' <summary>Moves the selected objects (or the nodes they drag) by offset, snapping to the grid when asked.</summary>
        Public Overridable Sub MoveSelection(ByVal sel As GoSelection, ByVal offset As SizeF, ByVal grid As Boolean)
            If sel Is Nothing Then Return
            Dim moving As New List(Of GoObject)
            For Each o As GoObject In sel
                Dim m As GoObject = o
                While m.DragsNode AndAlso m.Parent IsNot Nothing
                    m = m.Parent
                End While
                If Not m.Movable OrElse Not o.Movable Then Continue For
                If Not moving.Contains(m) Then moving.Add(m)
            Next
            ' drop objects whose ancestor moves anyway
            moving.RemoveAll(Function(m)
                                 Dim p As GoObject = m.Parent
                                 While p IsNot Nothing
                                     If moving.Contains(p) Then Return True
                                     p = p.Parent
                                 End While
                                 Return False
                             End Function)
            ' links first: a moving node then only re-attaches their ends
            moving.Sort(Function(a, b) (If(TypeOf a Is IGoLink, 0, 1)).CompareTo(If(TypeOf b Is IGoLink, 0, 1)))
            For Each m As GoObject In moving
                Dim loc As PointF = m.Location
                Dim newLoc As New PointF(loc.X + offset.Width, loc.Y + offset.Height)
                If grid Then newLoc = SnapPoint(newLoc, m)
                m.DoMove(Me, loc, newLoc)
            Next
        End Sub

        Protected Overridable Sub OnSelectionMoved(ByVal evt As EventArgs)
            RaiseEvent SelectionMoved(Me, evt)
        End Sub

        Friend Sub RaiseSelectionMoved()
            OnSelectionMoved(EventArgs.Empty)
        End Sub

        ''' <summary>Called when a rubber-band selection has finished.</summary>
        Protected Overridable Sub OnSelectionFinished(ByVal e As EventArgs)
            Invalidate()
            RaiseEvent SelectionFinished(Me, e)
        End Sub

        Friend Sub RaiseSelectionFinished()
            OnSelectionFinished(EventArgs.Empty)
        End Sub

        Friend Sub RaiseObjectSingleClicked(ByVal e As GoObjectEventArgs)
            RaiseEvent ObjectSingleClicked(Me, e)
        End Sub

        Friend Sub RaiseObjectDoubleClicked(ByVal e As GoObjectEventArgs)
            RaiseEvent ObjectDoubleClicked(Me, e)
        End Sub

        Friend Sub RaiseObjectGotSelection(ByVal obj As GoObject)
            RaiseEvent ObjectGotSelection(Me, New GoSelectionEventArgs(obj))
        End Sub

        Friend Sub RaiseLinkCreated(ByVal link As GoObject)
            RaiseEvent LinkCreated(Me, New GoSelectionEventArgs(link))
        End Sub

        ' ================================================================ undo

        Public Sub StartTransaction()
            myDocument.StartTransaction()
        End Sub

        Public Sub FinishTransaction(ByVal tname As String)
            myDocument.FinishTransaction(tname)
        End Sub

        Public Sub AbortTransaction()
            myDocument.AbortTransaction()
        End Sub

        Public Sub Undo()
            If myDocument.UndoManager IsNot Nothing Then myDocument.UndoManager.Undo()
            Invalidate()
        End Sub

        Public Sub Redo()
            If myDocument.UndoManager IsNot Nothing Then myDocument.UndoManager.Redo()
            Invalidate()
        End Sub

        ' ================================================================ tools and input

        Public Property Tool As GoTool
            Get
                Return myTool
            End Get
            Set(ByVal value As GoTool)
                If value Is Nothing Then value = myDefaultTool
                If value Is myTool Then Return
                Dim old As GoTool = myTool
                myTool = value
                If old IsNot Nothing Then old.Stop()
                value.Start()
            End Set
        End Property

        Public ReadOnly Property DefaultTool As GoTool
            Get
                Return myDefaultTool
            End Get
        End Property

        ''' <summary>Puts newtool where the mouse tool of type t was; returns the tool replaced.</summary>
        Public Function ReplaceMouseTool(ByVal t As Type, ByVal newtool As GoTool) As GoTool
            For Each lst As List(Of GoTool) In {MouseDownTools, MouseMoveTools, MouseUpTools}
                For i As Integer = 0 To lst.Count - 1
                    If lst(i).GetType() Is t Then
                        Dim old As GoTool = lst(i)
                        lst(i) = newtool
                        Return old
                    End If
                Next
            Next
            Return Nothing
        End Function

        Public ReadOnly Property LastInput As GoInputEventArgs
            Get
                Return myLastInput
            End Get
        End Property

        Public ReadOnly Property IsPrinting As Boolean
            Get
                Return myIsPrinting
            End Get
        End Property

        Private Sub RecordInput(ByVal e As MouseEventArgs, ByVal clicks As Boolean)
            Dim i As New GoInputEventArgs()
            i.ViewPoint = e.Location
            i.DocPoint = ConvertViewToDoc(e.Location)
            i.Buttons = If(e.Button = MouseButtons.None, Control.MouseButtons, e.Button)
            i.Modifiers = Control.ModifierKeys
            i.Delta = e.Delta
            i.DoubleClick = If(clicks, e.Clicks > 1, myLastInput.DoubleClick)
            myLastInput = i
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal evt As MouseEventArgs)
            If Not Focused Then Focus()
            RecordInput(evt, True)
            FirstInput = New GoInputEventArgs(myLastInput)
            myToolTip.Hide(Me)
            myTool.DoMouseDown()
            MyBase.OnMouseDown(evt)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            RecordInput(e, False)
            myTool.DoMouseMove()
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal evt As MouseEventArgs)
            RecordInput(evt, False)
            myTool.DoMouseUp()
            MyBase.OnMouseUp(evt)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            RecordInput(e, False)
            DoMouseWheel()
            MyBase.OnMouseWheel(e)
        End Sub

        ''' <summary>Wheel: scrolls vertically (Shift: horizontally); with Control it zooms around the mouse.</summary>
        Public Overridable Sub DoMouseWheel()
            Dim e As GoInputEventArgs = myLastInput
            Dim steps As Single = e.Delta / 120.0F
            If e.Control Then
                Dim p As PointF = e.DocPoint
                DocScale = myDocScale * CSng(Math.Pow(1.1, steps))
                Dim a As Rectangle = DisplayArea
                DocPosition = New PointF(p.X - (e.ViewPoint.X - a.X) / myDocScale, p.Y - (e.ViewPoint.Y - a.Y) / myDocScale)
            ElseIf e.Shift Then
                ScrollLine(-steps * 3, 0)
            Else
                ScrollLine(0, -steps * 3)
            End If
        End Sub

        Protected Overrides Sub OnMouseHover(ByVal e As EventArgs)
            Dim o As GoObject = PickObject(True, False, myLastInput.DocPoint, False)
            Dim tip As String = Nothing
            While o IsNot Nothing AndAlso tip Is Nothing
                tip = o.GetToolTip(Me)
                o = o.Parent
            End While
            If Not String.IsNullOrEmpty(tip) Then myToolTip.Show(tip, Me, myLastInput.ViewPoint.X + 12, myLastInput.ViewPoint.Y + 16, 5000)
            MyBase.OnMouseHover(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            myToolTip.Hide(Me)
            SetHoverObject(Nothing)
            MyBase.OnMouseLeave(e)
        End Sub

        ''' <summary>Tells objects the mouse entered or left them and shows the cursor they ask for.</summary>
        Friend Sub UpdateHover(ByVal p As PointF)
            Dim h As GoHandle = PickHandle(p)
            If h IsNot Nothing AndAlso h.CursorName IsNot Nothing Then
                Cursor = CursorFromName(h.CursorName)
                Return
            End If
            Dim o As GoObject = PickObject(True, False, p, False)
            SetHoverObject(o)
            Dim name As String = Nothing
            Dim q As GoObject = o
            While q IsNot Nothing AndAlso name Is Nothing
                name = q.GetCursorName(Me)
                q = q.Parent
            End While
            Cursor = If(name Is Nothing, myDefaultCursor, CursorFromName(name))
        End Sub

        Private Sub SetHoverObject(ByVal o As GoObject)
            If o Is myHoverObject Then Return
            Dim old As GoObject = myHoverObject
            myHoverObject = o
            If old IsNot Nothing Then old.OnEnterLeave(old, o, Me)
            If o IsNot Nothing Then o.OnEnterLeave(old, o, Me)
            myToolTip.Hide(Me)
            ResetMouseEventArgs()
        End Sub

        Friend Shared Function CursorFromName(ByVal name As String) As Cursor
            Select Case name.ToLowerInvariant()
                Case "hand", "pointer" : Return Cursors.Hand
                Case "cross", "crosshair" : Return Cursors.Cross
                Case "move", "sizeall" : Return Cursors.SizeAll
                Case "sizenwse", "nw-resize", "se-resize" : Return Cursors.SizeNWSE
                Case "sizenesw", "ne-resize", "sw-resize" : Return Cursors.SizeNESW
                Case "sizens", "n-resize", "s-resize" : Return Cursors.SizeNS
                Case "sizewe", "e-resize", "w-resize" : Return Cursors.SizeWE
                Case "no", "not-allowed" : Return Cursors.No
                Case "wait" : Return Cursors.WaitCursor
                Case "help" : Return Cursors.Help
                Case "text", "ibeam" : Return Cursors.IBeam
                Case Else : Return Cursors.Default
            End Select
        End Function

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Left, Keys.Right, Keys.Up, Keys.Down : Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            myLastInput = New GoInputEventArgs(myLastInput)
            myLastInput.Key = e.KeyCode
            myLastInput.Modifiers = e.Modifiers
            myTool.DoKeyDown()
        End Sub

        ''' <summary>Puts a picture of the selection on the clipboard and raises ClipboardCopied.</summary>
        Friend Sub CopySelectionImage()
            If mySelection.Count = 0 Then Return
            Using bmp As Bitmap = GetBitmapFromCollection(mySelection)
                Clipboard.SetImage(bmp)
            End Using
            RaiseEvent ClipboardCopied(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Deletes the deletable selected objects from the document (one undoable step).</summary>
        Friend Sub DeleteSelection()
            ' This stub raises no SelectionDeleting or SelectionDeleted event, while GoDiagram's
            ' GoView.DeleteSelection raises both around the removal.
            StartTransaction()
            For Each o As GoObject In mySelection.CopyArray()
                If o.Deletable Then
                    mySelection.Remove(o)
                    o.Remove()
                End If
            Next
            FinishTransaction("Delete Selection")
        End Sub

        ' ---------------------------------------------------------------- in-place text editing

        Private myEditor As TextBox
        Private myEditedText As GoText

        Friend Sub BeginTextEdit(ByVal t As GoText)
            EndTextEdit(False)
            myEditedText = t
            myEditor = New TextBox()
            myEditor.Multiline = t.Multiline
            myEditor.Text = t.Text
            myEditor.Font = New Font(t.Font.FontFamily, Math.Max(1, t.Font.Size * myDocScale), t.Font.Style)
            Dim r As Rectangle = ConvertDocToView(t.Bounds)
            myEditor.Bounds = New Rectangle(r.X, r.Y, Math.Max(40, r.Width + 8), Math.Max(myEditor.PreferredHeight, r.Height + 4))
            AddHandler myEditor.KeyDown, Sub(s, ke)
                                             If ke.KeyCode = Keys.Enter AndAlso Not myEditor.Multiline Then EndTextEdit(True) : ke.Handled = True
                                             If ke.KeyCode = Keys.Escape Then EndTextEdit(False) : ke.Handled = True
                                         End Sub
            AddHandler myEditor.LostFocus, Sub(s, le) EndTextEdit(True)
            Controls.Add(myEditor)
            myEditor.Focus()
            myEditor.SelectAll()
        End Sub

        Private Sub EndTextEdit(ByVal commit As Boolean)
            If myEditor Is Nothing Then Return
            Dim ed As TextBox = myEditor, t As GoText = myEditedText
            myEditor = Nothing
            myEditedText = Nothing
            If commit AndAlso t IsNot Nothing AndAlso t.Text <> ed.Text Then
                StartTransaction()
                t.Text = ed.Text
                FinishTransaction("Text Edit")
            End If
            Controls.Remove(ed)
            ed.Dispose()
            Focus()
        End Sub

        ' ================================================================ painting

        Protected Overrides Sub OnPaint(ByVal evt As PaintEventArgs)
            Dim g As Graphics = evt.Graphics
            Dim a As Rectangle = DisplayArea
            Dim paper As Color = If(myDocument IsNot Nothing AndAlso Not myDocument.PaperColor.IsEmpty, myDocument.PaperColor, BackColor)
            Using b As New SolidBrush(paper)
                g.FillRectangle(b, ClientRectangle)
            End Using
            If myDocument IsNot Nothing Then
                Dim state As GraphicsState = g.Save()
                g.SetClip(a)
                g.CompositingQuality = CompositingQuality
                g.InterpolationMode = InterpolationMode
                g.SmoothingMode = SmoothingMode.HighQuality
                g.TranslateTransform(a.X, a.Y)
                g.ScaleTransform(myDocScale, myDocScale)
                g.TranslateTransform(-myDocPosition.X, -myDocPosition.Y)
                Dim clip As RectangleF = ConvertViewToDoc(Rectangle.Intersect(evt.ClipRectangle, a))
                Try
                    PaintView(g, clip)
                Finally
                    g.Restore(state)
                End Try
            End If
            Select Case myBorderStyle
                Case BorderStyle.FixedSingle : ControlPaint.DrawBorder(g, ClientRectangle, Color.Black, ButtonBorderStyle.Solid)
                Case BorderStyle.Fixed3D : ControlPaint.DrawBorder3D(g, ClientRectangle, myBorder3DStyle)
            End Select
            If myHBar.Visible AndAlso myVBar.Visible Then
                g.FillRectangle(SystemBrushes.Control, myVBar.Left, myHBar.Top, myVBar.Width, myHBar.Height)
            End If
            MyBase.OnPaint(evt)
        End Sub

        Protected Overrides Sub OnPaintBackground(ByVal pevent As PaintEventArgs)
        End Sub

        ''' <summary>Paints the background decoration, then the objects (document and view layers) in document coordinates.</summary>
        Protected Overridable Sub PaintView(ByVal g As Graphics, ByVal clipRect As RectangleF)
            PaintBackgroundDecoration(g, clipRect)
            PaintObjects(True, True, g, clipRect)
        End Sub

        ''' <summary>Draws the control's BackgroundImage behind everything, in view coordinates.</summary>
        Protected Overridable Sub PaintBackgroundDecoration(ByVal g As Graphics, ByVal clipRect As RectangleF)
            If BackgroundImage Is Nothing OrElse myIsPrinting Then Return
            Dim state As GraphicsState = g.Save()
            g.ResetTransform()
            Dim a As Rectangle = DisplayArea
            Select Case BackgroundImageLayout
                Case ImageLayout.Tile
                    Using tb As New TextureBrush(BackgroundImage)
                        g.FillRectangle(tb, a)
                    End Using
                Case ImageLayout.Stretch
                    g.DrawImage(BackgroundImage, a)
                Case ImageLayout.Center
                    g.DrawImage(BackgroundImage, a.X + (a.Width - BackgroundImage.Width) \ 2, a.Y + (a.Height - BackgroundImage.Height) \ 2)
                Case ImageLayout.Zoom
                    Dim s As Single = Math.Min(CSng(a.Width / BackgroundImage.Width), CSng(a.Height / BackgroundImage.Height))
                    Dim w As Single = BackgroundImage.Width * s, h As Single = BackgroundImage.Height * s
                    g.DrawImage(BackgroundImage, a.X + (a.Width - w) / 2, a.Y + (a.Height - h) / 2, w, h)
                Case Else
                    g.DrawImage(BackgroundImage, a.X, a.Y)
            End Select
            g.Restore(state)
        End Sub

        ''' <summary>Paints the visible objects of the document layers (doc) and of the view's own layers (view), then the selection handles.</summary>
        Protected Overridable Sub PaintObjects(ByVal doc As Boolean, ByVal view As Boolean, ByVal g As Graphics, ByVal clipRect As RectangleF)
            Dim nothingScale As Boolean = Not myIsPrinting AndAlso myDocScale < PaintNothingScale
            For Each l As GoLayer In myLayers.List
                If Not l.Visible Then Continue For
                If l.Document IsNot Nothing AndAlso Not doc Then Continue For
                If l.View IsNot Nothing AndAlso Not view Then Continue For
                If myIsPrinting AndAlso Not l.AllowPrint Then Continue For
                For Each o As GoObject In l.Objects.ToArray()
                    If Not o.Visible Then Continue For
                    If myIsPrinting AndAlso Not o.Printable Then Continue For
                    If nothingScale AndAlso o IsNot myGrid Then Continue For
                    If o IsNot myGrid AndAlso Not o.ExpandPaintBounds(o.Bounds, Me).IntersectsWith(clipRect) Then Continue For
                    o.Paint(g, Me)
                Next
            Next
            If view AndAlso Not myIsPrinting Then
                For Each h As GoHandle In mySelection.HandleList.ToArray()
                    If h.HandledObject.Visible Then h.Paint(g, Me)
                Next
            End If
        End Sub

        ''' <summary>Draws (or, with drawnew False, removes) the rubber-band rectangle given in view coordinates.</summary>
        Public Overridable Sub DrawXorBox(ByVal rect As Rectangle, ByVal drawnew As Boolean)
            If DrawsXorMode Then
                If myXorVisible Then ControlPaint.DrawReversibleFrame(RectangleToScreen(myXorRect), BackColor, FrameStyle.Dashed)
                myXorVisible = False
                If drawnew Then
                    myXorRect = rect
                    ControlPaint.DrawReversibleFrame(RectangleToScreen(rect), BackColor, FrameStyle.Dashed)
                    myXorVisible = True
                End If
            Else
                If myBandBox Is Nothing Then
                    myBandBox = New GoRectangle()
                    myBandBox.Selectable = False
                    myBandBox.Brush = Nothing
                    Dim p As New Pen(Color.Black, 0)
                    p.DashStyle = DashStyle.Dash
                    myBandBox.Pen = p
                End If
                If drawnew Then
                    myBandBox.Bounds = ConvertViewToDoc(rect)
                    If myBandBox.Layer Is Nothing Then myViewLayer.Add(myBandBox)
                ElseIf myBandBox.Layer IsNot Nothing Then
                    myBandBox.Remove()
                End If
            End If
        End Sub

        Private myXorRect As Rectangle
        Private myXorVisible As Boolean
        Private myBandBox As GoRectangle

        ' ================================================================ bitmaps

        ''' <summary>A picture of the objects of coll, on the paper colour.</summary>
        Public Function GetBitmapFromCollection(ByVal coll As IEnumerable) As Bitmap
            Return GetBitmapFromCollection(coll, GoDocument.ComputeBounds(coll, Me), 1, True)
        End Function

        Public Function GetBitmapFromCollection(ByVal coll As IEnumerable, ByVal bounds As RectangleF, ByVal paper As Boolean) As Bitmap
            Return GetBitmapFromCollection(coll, bounds, 1, paper)
        End Function

        ''' <summary>A picture of the objects of coll inside bounds, at the given scale; paper fills the background.</summary>
        Public Function GetBitmapFromCollection(ByVal coll As IEnumerable, ByVal bounds As RectangleF, ByVal scale As Single, ByVal paper As Boolean) As Bitmap
            Dim w As Integer = Math.Max(1, CInt(Math.Ceiling(bounds.Width * scale)))
            Dim h As Integer = Math.Max(1, CInt(Math.Ceiling(bounds.Height * scale)))
            Dim bmp As New Bitmap(w, h)
            Dim wanted As New HashSet(Of GoObject)
            For Each o As Object In coll
                Dim g As GoObject = TryCast(o, GoObject)
                If g IsNot Nothing Then wanted.Add(g)
            Next
            Using g As Graphics = Graphics.FromImage(bmp)
                If paper Then
                    Using b As New SolidBrush(If(Not myDocument.PaperColor.IsEmpty, myDocument.PaperColor, BackColor))
                        g.FillRectangle(b, 0, 0, w, h)
                    End Using
                End If
                g.SmoothingMode = SmoothingMode.HighQuality
                g.ScaleTransform(scale, scale)
                g.TranslateTransform(-bounds.X, -bounds.Y)
                Dim wasPrinting As Boolean = myIsPrinting
                myIsPrinting = True
                Try
                    For Each l As GoLayer In myLayers.List
                        If l.Document Is Nothing OrElse Not l.Visible Then Continue For
                        For Each o As GoObject In l.Objects.ToArray()
                            PaintWanted(g, o, wanted)
                        Next
                    Next
                Finally
                    myIsPrinting = wasPrinting
                End Try
            End Using
            Return bmp
        End Function

        Private Sub PaintWanted(ByVal g As Graphics, ByVal o As GoObject, ByVal wanted As HashSet(Of GoObject))
            If Not o.Visible Then Return
            If wanted.Contains(o) Then
                o.Paint(g, Me)
                Return
            End If
            Dim grp As GoGroup = TryCast(o, GoGroup)
            If grp Is Nothing Then Return
            For Each c As GoObject In grp.Children.ToArray()
                PaintWanted(g, c, wanted)
            Next
        End Sub

        ' ================================================================ printing

        ''' <summary>Scale of the printout: document units per 1/100 inch.</summary>
        Public Property PrintScale As Single = 1
        ''' <summary>Whether the view's own layers (background image, grid) are printed too.</summary>
        Public Property PrintsViewObjects As Boolean

        Private Function MakePrintDocument() As PrintDocument
            Dim pd As New PrintDocument()
            pd.DocumentName = If(String.IsNullOrEmpty(Text), Name, Text)
            AddHandler pd.BeginPrint, Sub(s, e) myPrintPage = 0
            AddHandler pd.PrintPage, AddressOf PrintDocumentPage
            Return pd
        End Function

        Public Overridable Sub Print()
            Using pd As PrintDocument = MakePrintDocument()
                If PrintShowDialog(pd) = DialogResult.OK Then pd.Print()
            End Using
        End Sub

        Public Overridable Sub PrintPreview()
            Using pd As PrintDocument = MakePrintDocument()
                Using dlg As New PrintPreviewDialog()
                    dlg.Document = pd
                    dlg.ShowDialog(Me)
                End Using
            End Using
        End Sub

        Protected Overridable Function PrintShowDialog(ByVal pd As PrintDocument) As DialogResult
            Using dlg As New PrintDialog()
                dlg.Document = pd
                dlg.UseEXDialog = True
                Return dlg.ShowDialog(Me)
            End Using
        End Function

        ''' <summary>The document area printed: its size…</summary>
        Public Overridable ReadOnly Property PrintDocumentSize As SizeF
            Get
                Return ComputeDocumentBounds().Size
            End Get
        End Property

        ''' <summary>…and its top-left corner.</summary>
        Public Overridable ReadOnly Property PrintDocumentTopLeft As PointF
            Get
                Return ComputeDocumentBounds().Location
            End Get
        End Property

        ''' <summary>Prints one page: the document area is cut into pages of the margin size at PrintScale, row by row.</summary>
        Public Overridable Sub PrintDocumentPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim m As Rectangle = e.MarginBounds
            Dim s As Single = If(PrintScale > 0, PrintScale, 1)
            Dim pageW As Single = m.Width / s, pageH As Single = m.Height / s
            Dim size As SizeF = PrintDocumentSize, tl As PointF = PrintDocumentTopLeft
            Dim hpmax As Integer = Math.Max(1, CInt(Math.Ceiling(size.Width / pageW)))
            Dim vpmax As Integer = Math.Max(1, CInt(Math.Ceiling(size.Height / pageH)))
            Dim hpnum As Integer = myPrintPage Mod hpmax, vpnum As Integer = myPrintPage \ hpmax
            Dim g As Graphics = e.Graphics
            Dim state As GraphicsState = g.Save()
            g.SetClip(m)
            g.TranslateTransform(m.X, m.Y)
            g.ScaleTransform(s, s)
            Dim clip As New RectangleF(tl.X + hpnum * pageW, tl.Y + vpnum * pageH, pageW, pageH)
            g.TranslateTransform(-clip.X, -clip.Y)
            PrintView(g, clip)
            g.Restore(state)
            PrintDecoration(g, e, hpnum, hpmax, vpnum, vpmax)
            myPrintPage += 1
            e.HasMorePages = Not e.Cancel AndAlso myPrintPage < hpmax * vpmax
            If Not e.HasMorePages Then myPrintPage = 0
        End Sub

        Protected Overridable Sub PrintView(ByVal g As Graphics, ByVal clipRect As RectangleF)
            Dim was As Boolean = myIsPrinting
            myIsPrinting = True
            Try
                Dim paper As Color = myDocument.PaperColor
                If Not paper.IsEmpty Then
                    Using b As New SolidBrush(paper)
                        g.FillRectangle(b, clipRect)
                    End Using
                End If
                PaintObjects(True, PrintsViewObjects, g, clipRect)
            Finally
                myIsPrinting = was
            End Try
        End Sub

        ''' <summary>Draws corner marks around the printed area of the page.</summary>
        Protected Overridable Sub PrintDecoration(ByVal g As Graphics, ByVal e As PrintPageEventArgs, ByVal hpnum As Integer, ByVal hpmax As Integer, ByVal vpnum As Integer, ByVal vpmax As Integer)
            Dim m As Rectangle = e.MarginBounds
            Dim k As Integer = 10
            Using p As New Pen(Color.Gray, 1)
                g.DrawLine(p, m.Left - k, m.Top, m.Left - 2, m.Top) : g.DrawLine(p, m.Left, m.Top - k, m.Left, m.Top - 2)
                g.DrawLine(p, m.Right + 2, m.Top, m.Right + k, m.Top) : g.DrawLine(p, m.Right, m.Top - k, m.Right, m.Top - 2)
                g.DrawLine(p, m.Left - k, m.Bottom, m.Left - 2, m.Bottom) : g.DrawLine(p, m.Left, m.Bottom + 2, m.Left, m.Bottom + k)
                g.DrawLine(p, m.Right + 2, m.Bottom, m.Right + k, m.Bottom) : g.DrawLine(p, m.Right, m.Bottom + 2, m.Right, m.Bottom + k)
            End Using
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                myToolTip.Dispose()
                If myDocument IsNot Nothing Then
                    RemoveHandler myDocument.Changed, AddressOf OnDocumentChanged
                    myDocument.Views.Remove(Me)
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
