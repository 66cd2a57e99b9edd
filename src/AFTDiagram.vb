' Hosts the pipe-and-junction diagram on a Go view. It keeps the document bounds large enough for
' the visible area, limits how far a selection may be dragged toward the top-left edge, and
' centres, moves or rotates selections. AFTBoundsCompute fills the shared selected-object lists
' and bound rectangles, and AFTSetCenter and AFTRotateSelection read them straight afterwards.
' Printing takes one of two routes. Normal diagram printing goes through the base view, with a
' page decoration painted for each page. Custom page printing has PrintDocumentPage lay out
' images, labels, flex grids and bitmaps one page per call, keeping its place in private counters
' that ResetPrintCounters returns to their start values.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Imports Northwoods.Go

<Serializable()> Public Class AFTDiagram
    Inherits GoView

    ''' <summary>
    ''' Chooses how AFTSetCenter positions the view. Selection fits the selection and centres on it,
    ''' SelectionNoRescale centres it at the current scale, Point centres on a given point, and All
    ''' fits the whole document.
    ''' </summary>
    <Serializable()> Public Enum AFTSetCenterEnum
        Selection
        Point
        All
        SelectionNoRescale
        ' Other names the callers use: recentre on the selection keeping the zoom (oncenter, CenterUpperLeft), fit the selection.
        oncenter = SelectionNoRescale
        Center = Selection
        CenterUpperLeft = SelectionNoRescale
    End Enum

    ''' <summary>
    ''' Pipe layout style held by AFTPipeDrawStyle. Setting Orthogonal re-routes existing pipes,
    ''' Isometric snaps pipes and junctions to the grid, and the other two values are only stored.
    ''' </summary>
    <Serializable()> Public Enum AFTPipeDrawStyleEnum
        line
        Orthogonal
        Orthogonal5
        Isometric
    End Enum

    ''' <summary>
    ''' When True, PrintDocumentPage and PrintDecoration use the custom page layout of images and
    ''' objects instead of the base diagram page printing.
    ''' </summary>
    Friend Property AFTCustomPagePrinting As Boolean

    ''' <summary>
    ''' Items printed in list order on custom pages. Label, C1FlexGridClassic and Bitmap entries are
    ''' drawn and any other type is passed over. A Label whose Tag converts to True marks the start
    ''' of a section.
    ''' </summary>
    Friend Property AFTCustomPrintObjects As New List(Of Object)

    Friend Property AFTCustomPrintImages As List(Of Image)

    ''' <summary>
    ''' When True, a section Label that is not the first thing on its page is pushed to a new page.
    ''' </summary>
    Friend Property AFTCustomPrintSectionNewPage As Boolean = True

    ''' <summary>
    ''' Gap kept inside the page margins on custom pages. The grid fit checks and the bitmap scaling
    ''' subtract it too.
    ''' </summary>
    Friend Property AFTCustomPagePadding As Integer = 10
    ''' <summary>
    ''' Vertical gap added below each custom image or bitmap.
    ''' </summary>
    Friend Property AFTCustomItemPadding As Integer = 4

    ''' <summary>
    ''' Page setup read by PrintShowDialog (margins, orientation, paper kind, scaling); its
    ''' PaintPage draws each printed page's decoration.
    ''' </summary>
    Friend Property AFTPageConfiguration As New AFTPageConfig(Font)


    Friend Property AFTSnaptoGrid As Boolean = True

    ''' <summary>
    ''' Remembered grid colour. GridStyle makes the base colours transparent while the grid is
    ''' hidden and restores them from this field when a visible style is set again.
    ''' </summary>
    Dim mAftGridLineColor As Color = MyBase.GridLineColor

    ''' <summary>
    ''' The selected-object lists and bound rectangles below are rebuilt only by AFTBoundsCompute,
    ''' so they describe the selection as it was at the last call.
    ''' </summary>
    Friend Property AFTListPipesSelected As New List(Of AFTDiagramPipe)

    Friend Property AFTListJunctionsSelected As New List(Of AFTDiagramJunction)

    Friend Property AFTBoundsSelectedPipes As New WORKMOD.RENVEVIABounds

    Friend Property AFTListAnnotationsSelected As New List(Of RENVEVIADiagramAnnotation)

    Friend Property AFTBoundsSelectedAnnotations As New WORKMOD.RENVEVIABounds

    Friend Property AFTBoundsSelectedJunctions As New WORKMOD.RENVEVIABounds

    ''' <summary>
    ''' Overall bounds over the full outlines of the selected junction images, pipes and
    ''' annotations.
    ''' </summary>
    Friend Property AFTBoundsSelectedAll As New WORKMOD.RENVEVIABounds

    ''' <summary>
    ''' Align variants measure junctions by the centre of their image rather than its edges, so
    ''' aligning compares centre points. Pipes still count by their full outline, and annotations
    ''' are left out.
    ''' </summary>
    Friend Property AFTBoundsSelectedAllAlign As New WORKMOD.RENVEVIABounds

    Friend Property AFTBoundsSelectedJunctionsAlign As New WORKMOD.RENVEVIABounds

    ''' <summary>
    ''' Page limit passed to PrinterCancelCheck on the custom printing route.
    ''' </summary>
    Friend Property AFTMaxPrintPages As Integer = 100

    ''' <summary>
    ''' Once True, later custom page and decoration calls return at once; ResetPrintCounters clears
    ''' it.
    ''' </summary>
    Friend Property AFTCancelPrint As Boolean
    Friend Property AFTMouseDownAFTDiagramPipeRealLinks As New List(Of RENVEVIADiagramPipeRealLink)
    ''' <summary>
    ''' Drives Animate through its Tick handler at a 50 ms interval while AnimateEnabled(True) is in
    ''' effect.
    ''' </summary>
    Friend Property TimerAnimate As New Timer
    ''' <summary>
    ''' Content bounds with X and Y reset to 0 and each side grown to at least 128, so callers such
    ''' as AFTGetAvailableRectangle get a non-empty search area even for an empty document. Only the
    ''' origin moves; width and height stay those of the content. Example: content at (300,40) sized
    ''' 50 by 500 gives (0,0,128,500).
    ''' </summary>
    Friend ReadOnly Property AFTBoundsAll As RectangleF
        Get
            Dim rect As RectangleF
            rect = Document.ComputeBounds
            rect.X = 0
            rect.Y = 0
            If rect.Width < 128 Then
                rect.Width = 128
            End If
            If rect.Height < 128 Then
                rect.Height = 128
            End If
            Return rect
        End Get
    End Property


    ''' <summary>
    ''' Empties the document and its undo history, then sets the document bounds from the origin to
    ''' the control's pixel size plus 100 in each direction, giving the view room to scroll.
    ''' </summary>
    Public Sub AFTClear()
        Document.Clear()
        Document.UndoManager.Clear()
        Document.Bounds = (New RectangleF(0, 0, Width + 100, Height + 100))
    End Sub

    ''' <summary>
    ''' Grows Document.Bounds, never shrinks them, when the visible extent reaches past them. The
    ''' room to the right of the visible left edge is compared with the visible width, and likewise
    ''' for height. Example: bounds width 1000, extent X 600 and width 500 leave 400, which is 100
    ''' short, so with a 16-unit cell at scale 1 the width becomes 1000 + 100 + 16 = 1116.
    ''' </summary>
    Public Sub AFTCheckBounds()
        Dim docwidth, docheight, boundswidth, boundsheight, add, padding As Single
        docwidth = DocExtent.Width
        docheight = DocExtent.Height
        boundswidth = Document.Bounds.Width - DocExtent.X
        boundsheight = Document.Bounds.Height - DocExtent.Y
        ' One grid cell times the current scale, added as extra margin whenever a side grows.
        padding = (GridCellSize.Width * MyBase.DocScale)
        If boundswidth < docwidth Then
            add = docwidth - boundswidth
            ' Bounds are rebuilt from the origin. Width and height are grown in separate steps, so
            ' the height check reads the width already updated.
            Document.Bounds = New RectangleF(0, 0, Document.Bounds.Width + add + padding, Document.Bounds.Height)
        End If
        If boundsheight < docheight Then
            add = docheight - boundsheight
            Document.Bounds = New RectangleF(0, 0, Document.Bounds.Width, Document.Bounds.Height + add + padding)
        End If
    End Sub

    ''' <summary>
    ''' Re-checks the bounds whenever the control is resized, since a larger control shows a larger
    ''' extent.
    ''' </summary>
    Private Sub AFTDiagram_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        AFTCheckBounds()
    End Sub

    ''' <summary>
    ''' Timer tick handler that advances the painted animation step of every pipe's real link in the
    ''' document.
    ''' </summary>
    Private Sub Animate(sender As Object, e As System.EventArgs)
        Dim go As Northwoods.Go.GoObject
        Dim pipe As AFTDiagramPipe
        ' Undo recording is off during the pass so the animation steps are not recorded as edits,
        ' and it is turned back on afterwards.
        Document.SkipsUndoManager = True
        For Each go In Document
            pipe = TryCast(go, AFTDiagramPipe)
            If Not pipe Is Nothing Then
                CType(pipe.RealLink, RENVEVIADiagramPipeRealLink).StepPaint()
            End If
        Next
        Document.SkipsUndoManager = False
    End Sub

    ''' <summary>
    ''' Starts the animation timer at a 50 ms interval, or stops and disables it.
    ''' </summary>
    Friend Sub AnimateEnabled(ByVal benabled As Boolean)
        If benabled Then
            TimerAnimate.Enabled = True
            TimerAnimate.Interval = 50
            TimerAnimate.Start()
        Else
            TimerAnimate.Stop()
            TimerAnimate.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Configures the view: copying and dragging out are off, the custom undo manager keeps at most
    ''' two edits, view objects and the background layer are printed, both scroll bars report to
    ''' ScrollBarScroll, and the animation timer is stopped before its Tick handler is attached.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        AllowCopy = False
        AllowDragOut = False
        Document.UndoManager = New RENVEVIAUndoManager
        Document.UndoManager.MaximumEditCount = 2

        PrintsViewObjects = True
        BackgroundLayer.AllowPrint = True


        AddHandler VerticalScrollBar.Scroll, AddressOf ScrollBarScroll
        AddHandler HorizontalScrollBar.Scroll, AddressOf ScrollBarScroll

        ' With DrawsXorMode False, DrawXorBox draws its dashed selection box in black instead of
        ' orange.
        DrawsXorMode = False

        AnimateEnabled(False)
        AddHandler TimerAnimate.Tick, AddressOf Animate
    End Sub

    ''' <summary>
    ''' True while a scroll-bar operation is under way. The DocPosition setter does not save the
    ''' last position and scale while it is set.
    ''' </summary>
    Friend Property Scrolling As Boolean
    ''' <summary>
    ''' Sets Scrolling for every scroll event except EndScroll, which clears it. Only a
    ''' SmallIncrement, an arrow step, re-checks and grows the document bounds.
    ''' </summary>
    Public Sub ScrollBarScroll(ByVal sender As System.Object, ByVal e As ScrollEventArgs)

        If e.Type = ScrollEventType.EndScroll Then
            Scrolling = False
        Else
            Scrolling = True

        End If

        If e.Type = ScrollEventType.SmallIncrement Then
            AFTCheckBounds()
        End If
    End Sub

    ''' <summary>
    ''' Overridden with an empty body, so mouse-wheel input runs none of the base view's wheel
    ''' handling.
    ''' </summary>
    Public Overrides Sub DoMouseWheel()


    End Sub

    ''' <summary>
    ''' Replaces the base rubber-band drawing. A reversible frame still marked valid is erased once.
    ''' The box is then shown as a dashed GoRectangle on the top layer, sized from the view
    ''' rectangle converted to document coordinates. With drawnew False the rectangle is only
    ''' removed.
    ''' </summary>
    Public Overrides Sub DrawXorBox(ByVal rect As System.Drawing.Rectangle, ByVal drawnew As Boolean)
        If (Me.myPrevXorRectValid) Then
            Me.myPrevXorRectValid = False
            ' Errors while erasing the old frame are swallowed, so the new box is still drawn.
            Try
                Me.DrawXorRectangle(Me.myPrevXorRect)
            Catch
            End Try
        End If

        If (drawnew) Then
            Dim c As Color
            If Me.DrawsXorMode Then
                c = Color.Orange
            Else
                c = Color.Black
            End If
            ' Created on first use with no brush and no pen; the pen is supplied just below.
            If (Me.SelectionBox Is Nothing) Then
                Me.SelectionBox = New GoRectangle
                Me.SelectionBox.Brush = Nothing
                Me.SelectionBox.Pen = Nothing
            End If
            ' The pen is rebuilt only when none exists or its colour no longer matches the current
            ' mode, so repeated calls during a drag reuse it.
            If Me.SelectionBox.Pen Is Nothing OrElse Me.SelectionBox.Pen.Color <> c Then
                Dim pen As System.Drawing.Pen = New System.Drawing.Pen(Brushes.Black)
                pen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                pen.Color = c
                Me.SelectionBox.Pen = pen
            End If
            Me.SelectionBox.Bounds = Me.ConvertViewToDoc(rect)
            Me.Layers.Top.Add(Me.SelectionBox)
        ElseIf (Me.SelectionBox IsNot Nothing) Then
            Me.SelectionBox.Remove()
        End If
    End Sub

    ''' <summary>
    ''' Draws a thick reversible frame around the view rectangle converted to screen coordinates;
    ''' drawing the same frame a second time restores the screen. The colour is the document's paper
    ''' colour, or the control's BackColor when the paper colour is empty.
    ''' </summary>
    Public Sub DrawXorRectangle(ByVal rect As System.Drawing.Rectangle)

        Dim color As Color = Me.Document.PaperColor
        If color = color.Empty Then
            color = Me.BackColor
        End If
        ControlPaint.DrawReversibleFrame(Me.RectangleToScreen(rect), color, System.Windows.Forms.FrameStyle.Thick)

    End Sub


    ''' <summary>
    ''' Last reversible frame and whether it still needs erasing. DrawXorBox erases it and clears
    ''' the flag before drawing anything new.
    ''' </summary>
    Private myPrevXorRect As System.Drawing.Rectangle
    Private myPrevXorRectValid As Boolean
    ''' <summary>
    ''' Reused dashed rectangle for the rubber-band box, added to the top layer and removed from it
    ''' by DrawXorBox.
    ''' </summary>
    Dim SelectionBox As GoRectangle

    Protected Overrides Sub OnMouseDown(ByVal evt As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(evt)

    End Sub
    ''' <summary>
    ''' Pipe that was alone in the selection at the last handled mouse-up. AFTSavedPoints holds its
    ''' stroke points when it had more than two.
    ''' </summary>
    Friend Property AFTSavedPipe As AFTDiagramPipe

    Friend Property AFTSavedPoints As New List(Of PointF)
    ''' <summary>
    ''' Runs before the base mouse-up, and only while drag snapping is off. An empty selection is
    ''' given the first document object picked in an 8 by 8 square around the pointer. A single
    ''' selected pipe is then remembered along with its bend points. The saved point list is cleared
    ''' on every mouse-up, so a straight pipe or any other selection leaves it empty.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal evt As System.Windows.Forms.MouseEventArgs)
        AFTSavedPoints.Clear()
        If Me.GridSnapDrag = GoViewSnapStyle.None Then
            If Selection.Count = 0 Then
                Dim docPt As PointF = ConvertViewToDoc(evt.Location)
                ' Pointer converted to document coordinates, searched 4 units each way, document
                ' objects only, intersect test, at most one result.
                Dim picks As GoCollection = PickObjectsInRectangle(True, False, New RectangleF(docPt.X - 4, docPt.Y - 4, 8, 8), GoPickInRectangleStyle.Intersects, Nothing, 1)
                If picks.Count > 0 Then
                    Me.Selection.Add(picks.First)
                End If
            End If
            If Selection.Count = 1 AndAlso TypeOf Selection.First Is AFTDiagramPipe Then
                Dim pipe As AFTDiagramPipe = CType(Selection.First, AFTDiagramPipe)
                AFTSavedPipe = pipe
                ' More than two points means the stroke has at least one intermediate bend worth
                ' saving.
                If CType(pipe.RealLink, Northwoods.Go.GoStroke).PointsCount > 2 Then
                    Dim p As Northwoods.Go.GoStroke
                    ' Points are read from a copy of the real link rather than the live stroke.
                    p = pipe.RealLink.Copy
                    AFTSavedPoints = New List(Of PointF)
                    For i = 0 To p.PointsCount - 1
                        AFTSavedPoints.Add(p.GetPoint(i))
                    Next
                End If


            End If
        End If
        MyBase.OnMouseUp(evt)
    End Sub

    Protected Overrides Sub PaintBackgroundDecoration(g As System.Drawing.Graphics, clipRect As RectangleF)
        MyBase.PaintBackgroundDecoration(g, clipRect)
    End Sub

    ''' <summary>
    ''' An exception from the base object painting is caught and dropped so it does not leave the
    ''' paint cycle.
    ''' </summary>
    Protected Overrides Sub PaintObjects(doc As Boolean, view As Boolean, g As System.Drawing.Graphics, clipRect As RectangleF)
        Try
            MyBase.PaintObjects(doc, view, g, clipRect)
        Catch ex As Exception

        End Try
    End Sub

    Protected Overrides Sub PaintView(g As System.Drawing.Graphics, clipRect As RectangleF)

        MyBase.PaintView(g, clipRect)
    End Sub

    ''' <summary>
    ''' Returns the last GoImage found in the background layer. When there is none, a blank GoImage
    ''' is added to that layer and returned, so reading this property can change the layer. The
    ''' print size and top-left properties test its Image to choose between printing around the
    ''' content and printing from the origin.
    ''' </summary>
    Friend ReadOnly Property AFTBackgroundImage As GoImage
        Get
            Dim background As GoImage = Nothing
            For Each go As GoObject In BackgroundLayer
                If TypeOf go Is GoImage Then
                    background = CType(go, GoImage)
                End If
            Next
            If background Is Nothing Then
                background = New GoImage
                BackgroundLayer.Add(background)
            End If
            Return background
        End Get
    End Property

    ''' <summary>
    ''' Scale and position as they were before the latest change, saved by the DocScale and
    ''' DocPosition setters.
    ''' </summary>
    Public Property LastDocScale As Single = 1

    Public Property LastDocPosition As PointF = New PointF(0, 0)

    ''' <summary>
    ''' The setter records the current position and scale as the last values before moving, except
    ''' during a scroll-bar operation, so a drag does not overwrite them at every intermediate step.
    ''' </summary>
    Public Overrides Property DocPosition As PointF
        Get
            Return MyBase.DocPosition

        End Get
        Set(value As PointF)
            If Scrolling Then
            Else
                LastDocPosition = MyBase.DocPosition
                LastDocScale = MyBase.DocScale
            End If
            MyBase.DocPosition = value
        End Set
    End Property

    ''' <summary>
    ''' Clamps zoom to the range 1e-9 to 10. Example: 25 becomes 10, 0 becomes 1e-9, and 0.5 is
    ''' kept.
    ''' </summary>
    Public Overrides Function LimitDocScale(s As Single) As Single
        If s > 10.0! Then
            Return 10.0!
        Else
            If s < 0.000000001 Then
                Return 0.000000001
            End If
        End If
        Return s
    End Function


    ''' <summary>
    ''' The setter saves the previous scale only when the value really changes and then applies the
    ''' new scale. It then mirrors the value on the zoom controls of the form that owns this view,
    ''' chosen by matching this view's Name against the workspace and visual diagrams. The workspace
    ''' view then re-checks its bounds.
    ''' </summary>
    Public Overrides Property DocScale As Single
        Get
            Return MyBase.DocScale
        End Get
        Set(value As Single)
            If MyBase.DocScale = value Then

            Else
                LastDocScale = MyBase.DocScale

            End If
            MyBase.DocScale = value
            Try
                ' Both forms must exist; otherwise only the base scale is set. Any error while
                ' updating the forms is swallowed.
                If GlobalMod.FORMWorkspace Is Nothing = True Or GlobalMod.FORMVisual Is Nothing = True Then Exit Property
                ' An infinite value is shown as 100%. This affects only the display, because the
                ' base scale was already set.
                If Single.IsInfinity(value) Then
                    value = 1
                End If
                ' Track-bar percentage clamped to 5..200. Example: 0.37 gives 37, 0.02 gives 2
                ' which becomes 5, and 3.5 gives 350 which becomes 200.
                Dim zoomint As Integer = (value * 100)
                If zoomint < 5 Then zoomint = 5
                If zoomint > 200 Then zoomint = 200
                Select Case Name
                    Case GlobalMod.FORMWorkspace.DiagramWS.Name
                        If GlobalMod.FORMWorkspace.tb_ZoomGlobalTrack.EditValue <> zoomint Then
                            GlobalMod.FORMWorkspace.tb_ZoomGlobalTrackEnable = False
                            GlobalMod.FORMWorkspace.tb_ZoomGlobalTrack.EditValue = zoomint
                            GlobalMod.FORMWorkspace.tb_ZoomGlobalTrackEnable = True
                        End If
                        ' Below 1% the caption keeps a fractional percentage through RoundNumber,
                        ' because CInt would turn 0.004 * 100 = 0.4 into 0%. Otherwise it shows a
                        ' whole percentage such as 37%.
                        If value < 0.01 Then
                            GlobalMod.FORMWorkspace.tb_Zoom100.Caption = RoundNumber(value * 100, 1, 2) & "%"
                        Else
                            GlobalMod.FORMWorkspace.tb_Zoom100.Caption = CInt((value * 100)) & "%"
                        End If
                    Case GlobalMod.FORMVisual.DiagramVR.Name
                        If GlobalMod.FORMVisual.tb_ZoomGlobalTrack.EditValue <> zoomint Then
                            GlobalMod.FORMVisual.tb_ZoomGlobalTrackEnable = False
                            GlobalMod.FORMVisual.tb_ZoomGlobalTrack.EditValue = zoomint
                            GlobalMod.FORMVisual.tb_ZoomGlobalTrackEnable = True
                        End If
                        If value < 0.01 Then
                            GlobalMod.FORMVisual.tb_Zoom100.Caption = RoundNumber(value * 100, 1, 2) & "%"
                        Else
                            GlobalMod.FORMVisual.tb_Zoom100.Caption = CInt((value * 100)) & "%"
                        End If
                End Select
                If Me.Name = GlobalMod.FORMWorkspace.DiagramWS.Name Then
                    AFTCheckBounds()
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Sets FirstMove, which the next MoveSelection call reads and then clears.
    ''' </summary>
    Protected Overrides Sub OnSelectionMoved(ByVal evt As EventArgs)
        FirstMove = True
        MyBase.OnSelectionMoved(evt)
    End Sub

    Dim FirstMove As Boolean
    ''' <summary>
    ''' Limits a drag offset near the top and left edges before the base move. A single annotation
    ''' or pre-paste object stops moving left or up once its bounds reach 0. A single label or text
    ''' uses its own bounds with a 16-unit margin. Any other selection uses the bounds of the whole
    ''' selection with a 16-unit margin. Afterwards, a selection already past 0 is pushed back.
    ''' </summary>
    Public Overrides Sub MoveSelection(ByVal sel As GoSelection, ByVal offset As SizeF, ByVal grid As Boolean)
        If My.Computer.Keyboard.CtrlKeyDown And FirstMove Then
        End If
        FirstMove = False
        ' Later rubber-band picks select only objects wholly inside the box.
        SelectInRectangleStyle = GoPickInRectangleStyle.SelectableOnlyContained
        ' Bounds of the whole moved selection in document coordinates, taken before any offset is
        ' clamped.
        Dim rect As RectangleF = GoDocument.ComputeBounds(sel, Me)

        If (Selection.Count = 1 And (TypeOf Selection.First Is RENVEVIADiagramAnnotation Or TypeOf Selection.First Is WorkspacePrePaste)) Then
            If rect.Left <= 0 Then
                If offset.Width < 0 Then
                    offset.Width = 0
                End If
            End If
            If rect.Top <= 0 Then
                If offset.Height < 0 Then
                    offset.Height = 0
                End If
            End If
        ElseIf (Selection.Count = 1 And (TypeOf Selection.First Is AFTDiagramLabel Or TypeOf Selection.First Is GoAFTText)) Then
            ' Labels and texts are measured by their own bounds instead of the selection's.
            rect = Selection.First.Bounds
            If rect.Left <= 16 Then
                If offset.Width < 0 Then
                    offset.Width = 0
                End If
            End If
            If rect.Top <= 16 Then
                If offset.Height < 0 Then
                    offset.Height = 0
                End If
            End If
        Else
            ' Only the leftward or upward part of the offset is zeroed. Example: rect.Left 10 with
            ' offset.Width -5 gives 0, while +5 is kept.
            If rect.Left < 16 Then
                If offset.Width < 0 Then
                    offset.Width = 0
                End If
            End If
            If rect.Top < 16 Then
                If offset.Height < 0 Then
                    offset.Height = 0
                End If
            End If
        End If

        'do not allow movement off the backdrop
        If rect.Top < 0 And offset.Height + rect.Top < 16 Then
            ' Example: rect.Top -20 and offset.Height 10 give -10, which is under 16, so the
            ' offset becomes 20 and the top lands on 0.
            offset.Height = -rect.Top
        End If

        If rect.Left < 0 And offset.Width + rect.Left < 16 Then
            offset.Width = -rect.Left
        End If
        MyBase.MoveSelection(sel, offset, grid)
    End Sub

    ''' <summary>
    ''' Returns the font of the first AFTDiagramLabel met while enumerating the document, or the
    ''' view's own Font when there is none. AFTLabelFontSet gives every label it enumerates the same
    ''' font, so one label stands for all of them.
    ''' </summary>
    Friend Function AFTLabelFontGet() As Font
        For Each gobj As GoObject In Document
            If TypeOf gobj Is AFTDiagramLabel Then
                Return CType(gobj, AFTDiagramLabel).Font
            End If
        Next
        Return Font

    End Function


    ''' <summary>
    ''' Applies one font to every AFTDiagramLabel met while enumerating the document.
    ''' </summary>
    Friend Sub AFTLabelFontSet(ByVal fnt As Font)
        For Each gobj As GoObject In Document
            If TypeOf gobj Is AFTDiagramLabel Then
                CType(gobj, AFTDiagramLabel).Font = fnt
            End If
        Next
    End Sub

    Private mAFTPipeDrawStyle As AFTPipeDrawStyleEnum = AFTPipeDrawStyleEnum.line

    ''' <summary>
    ''' The setter rebuilds the iso grid points and stores the value. Outside the designer it also
    ''' writes the style into Document.Name and applies it to the objects found. Orthogonal
    ''' re-routes every gathered pipe. Isometric repaints, then snaps every pipe and after that
    ''' every junction to the grid. Line and Orthogonal5 change nothing further.
    ''' </summary>
    Public Property AFTPipeDrawStyle As AFTPipeDrawStyleEnum
        Get
            Return mAFTPipeDrawStyle

        End Get
        Set(ByVal value As AFTPipeDrawStyleEnum)

            CType(Grid, RENVEVIAViewGrid).InitializeIsoGridPoints()
            mAFTPipeDrawStyle = value
            If Me.DesignMode Then Exit Property
            ' Snapshot taken before anything changes: up to 10000 document and view objects wholly
            ' inside the document bounds.
            Dim sel As GoCollection = PickObjectsInRectangle(True, True, Me.ComputeDocumentBounds, GoPickInRectangleStyle.Contained, Nothing, 10000)
            Document.Name = CStr(value)
            Select Case value
                Case AFTPipeDrawStyleEnum.Orthogonal
                    For Each gobj As GoObject In sel
                        Dim adiagrampipe As AFTDiagramPipe
                        If TypeOf gobj Is AFTDiagramPipe Then
                            adiagrampipe = CType(gobj, AFTDiagramPipe)
                            If mAFTPipeDrawStyle <> AFTPipeDrawStyleEnum.line Then
                                Call adiagrampipe.MakeOrthogonal()
                            End If
                        End If
                    Next

                Case AFTPipeDrawStyleEnum.Isometric
                    Me.Invalidate()
                    For Each gobj As GoObject In sel
                        Dim adiagrampipe As AFTDiagramPipe
                        If TypeOf gobj Is AFTDiagramPipe Then
                            adiagrampipe = CType(gobj, AFTDiagramPipe)
                            ' All pipes are snapped first, then all junctions, each with an
                            ' undefined undo action type.
                            adiagrampipe.AFTSnapToGrid(Me, UndoRedoMgr.ActionSetTypeEnum.actionSetUndefined)
                        End If
                    Next
                    For Each gobj As GoObject In sel
                        Dim ajct As AFTDiagramJunction
                        If TypeOf gobj Is AFTDiagramJunction Then
                            ajct = CType(gobj, AFTDiagramJunction)
                            ajct.AFTSnapToGrid(Me, UndoRedoMgr.ActionSetTypeEnum.actionSetUndefined)
                        End If
                    Next
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Turns the bounds into width and height and delegates to the size overload.
    ''' </summary>
    Friend Function AFTGetAvailableRectangle(ByVal b As WORKMOD.RENVEVIABounds, ByVal startpoint As PointF) As RectangleF
        Return AFTGetAvailableRectangle(b.Right - b.Left, b.Bottom - b.Top, startpoint)
    End Function

    ''' <summary>
    ''' Selection fits the selection's overall bounds into the control and centres on them. Example:
    ''' control 800 by 600 and selection 1600 by 400 give 800/1600 = 0.5 and 600/400 = 1.5, and the
    ''' smaller ratio, 0.5, is used. SelectionNoRescale centres at the current scale, Point centres
    ''' on p, and All calls RescaleToFit. Both selection cases do nothing when the selection is
    ''' empty.
    ''' </summary>
    Public Sub AFTSetCenter(ByVal centerType As AFTSetCenterEnum, ByVal p As PointF)
        Select Case centerType
            Case AFTSetCenterEnum.All

                RescaleToFit()
            Case AFTSetCenterEnum.Selection
                If Selection.Count = 0 Then Exit Sub
                AFTBoundsCompute(True)
                Dim pf As PointF = RENVEVIADiagramGlobal.Centerf(AFTBoundsSelectedAll)
                Dim dbl As Single

                Dim h As Single = Width / (AFTBoundsSelectedAll.Right - AFTBoundsSelectedAll.Left)
                Dim w As Single = Height / (AFTBoundsSelectedAll.Bottom - AFTBoundsSelectedAll.Top)
                If h < w Then
                    dbl = h
                Else
                    dbl = w
                End If
                ' Capped at 1, so a small selection is centred at full size rather than enlarged.
                If dbl > 1 Then dbl = 1
                RescaleWithCenter(dbl, pf)
            Case AFTSetCenterEnum.SelectionNoRescale
                If Selection.Count = 0 Then Exit Sub
                AFTBoundsCompute(True)
                Dim pf As PointF = RENVEVIADiagramGlobal.Centerf(AFTBoundsSelectedAll)
                RescaleWithCenter(DocScale, pf)
            Case AFTSetCenterEnum.Point
                Dim x As Integer = CInt(AFTBoundsAll.Right)
                RescaleWithCenter(DocScale, p)
        End Select
    End Sub

    ''' <summary>
    ''' Sets the scale so rectSize's width fills the control width, then centres on pointA; the
    ''' height is not considered. Example: control 1000 wide and rectangle 250 wide give scale 4.
    ''' </summary>
    Public Sub AFTSetCenter(ByVal pointA As PointF, ByVal rectSize As RectangleF)

        Dim h As Single = Width / rectSize.Width

        RescaleWithCenter(h, pointA)

    End Sub


    Public Property AFTLastSelection As GoCollection
    ''' <summary>
    ''' Copies the current selection into a new collection, so later selection changes do not alter
    ''' the saved set.
    ''' </summary>
    Public Sub AFTSaveSelection()
        AFTLastSelection = New GoCollection
        For Each go As GoObject In Me.Selection
            AFTLastSelection.Add(go)
        Next
    End Sub

    ''' <summary>
    ''' Returns False as soon as a selected object is not movable. For each movable junction image,
    ''' it detaches the junction's pipes that are not movable: outgoing ones lose their FromPort and
    ''' incoming ones their ToPort, so only the end at this junction is freed. Pipes detached for
    ''' earlier objects stay detached even when False is returned later. Any exception yields True.
    ''' </summary>
    Public Function AFTSelectionMovable() As Boolean

        Dim lsDisassociateSource As New List(Of AFTDiagramPipe)
        Dim lsdisassociateSink As New List(Of AFTDiagramPipe)

        Try

            Call Me.AFTSaveSelection()
            For Each gdj As GoObject In Me.Selection
                If gdj.Movable Then
                    If TypeOf gdj Is AFTDiagramImage Then

                        ' The selected object is the junction's image, so its Parent is cast to
                        ' AFTDiagramJunction to reach the port.
                        For Each pipe As AFTDiagramPipe In CType(gdj.Parent, AFTDiagramJunction).Port.DestinationLinks
                            If pipe.Movable Then

                            Else
                                lsdisassociateSink.Add(pipe)

                            End If
                        Next


                        For Each pipe As AFTDiagramPipe In CType(gdj.Parent, AFTDiagramJunction).Port.SourceLinks
                            If pipe.Movable Then

                            Else
                                lsDisassociateSource.Add(pipe)
                            End If
                        Next
                    End If
                Else
                    Return False

                End If

                ' The detach lists build up across the whole selection and are applied again after
                ' each object.
                For Each pipe As AFTDiagramPipe In lsDisassociateSource
                    pipe.ToPort = Nothing
                Next


                For Each pipe As AFTDiagramPipe In lsdisassociateSink
                    pipe.FromPort = Nothing
                Next

            Next
            Return True
        Catch ex As Exception
            Return True
        End Try


    End Function

    ''' <summary>
    ''' Orders the two corners, clamps every coordinate to at least 0, and returns a rectangle with
    ''' non-negative width and height. Example: (50,-10) and (20,30) give x 20..50 and y 0..30, that
    ''' is (20,0,30,30).
    ''' </summary>
    Public Shared Function AFTGetRectangleFrom2Points(p1 As PointF, p2 As PointF) As RectangleF
        Dim x1, x2, y1, y2 As Single

        If p1.X > p2.X Then
            x1 = p2.X
            x2 = p1.X
        Else
            x1 = p1.X
            x2 = p2.X
        End If


        If p1.Y > p2.Y Then
            y1 = p2.Y
            y2 = p1.Y
        Else
            y1 = p1.Y
            y2 = p2.Y
        End If

        If x1 < 0 Then x1 = 0
        If y1 < 0 Then y1 = 0
        If x2 < 0 Then x2 = 0
        If y2 < 0 Then y2 = 0
        Return New RectangleF(x1, y1, x2 - x1, y2 - y1)
    End Function

    ''' <summary>
    ''' Takes each selected pipe out of the selection and adds it back, rebuilding its selection
    ''' state and handles. Other selected objects are untouched, and errors are ignored.
    ''' </summary>
    Public Sub AFTReSelectPipes()
        Try
            Dim listPipes As New List(Of AFTDiagramPipe)
            For Each go As GoObject In Me.Selection
                If TypeOf go Is AFTDiagramPipe Then
                    listPipes.Add(CType(go, AFTDiagramPipe))
                End If
            Next

            ' Pipes are gathered into a list first, because the selection cannot be changed while
            ' it is being enumerated.
            For Each pipe As AFTDiagramPipe In listPipes
                Me.Selection.Remove(pipe)
                Me.Selection.Add(pipe)

            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Selects everything, then also adds the image of each junction numbered 1 to MaxJctIndex in
    ''' JctObj.
    ''' </summary>
    Friend Sub AFTSelectAll()
        Me.SelectAll()
        For i = 1 To MaxJctIndex
            Selection.Add(JctObj(i).GoJunction.Image)
        Next
    End Sub

    ''' <summary>
    ''' Moves selected junctions right until they no longer sit on another junction image. For a
    ''' selected image, each other image at its location is probed rightwards one image width at a
    ''' time from its right edge, and the selected image's node is shifted by the distance to the
    ''' first free spot. Example: overlapped image at left 100, width 20, with 120 occupied and 140
    ''' free gives a shift of 40. Errors are ignored.
    ''' </summary>
    Public Sub CheckJunctionsOnJunctions(ByVal sel As GoSelection)
        Dim enum1 As System.Collections.IEnumerator
        Dim coll As GoCollection
        Dim i As Integer
        Dim go As GoObject
        Dim pt As PointF
        Dim coll2 As GoCollection
        Dim go2 As GoObject
        Dim pt2 As PointF


        Try

            enum1 = sel.GetEnumerator()

            ' The selection is walked with an explicit enumerator for exactly Count steps.
            For i = 0 To sel.Count - 1
                enum1.MoveNext()
                If TypeOf enum1.Current Is GoImage Then
                    coll = Me.PickObjects(True, False, CType(enum1.Current, GoImage).Location, True, Nothing, 10)
                    For Each go In coll
                        If go Is enum1.Current Then Continue For
                        If TypeOf go Is GoImage Then
                            pt = New PointF(go.Left + go.Width, go.Top)
                            Do While (Me.PickObject(True, False, pt, True) IsNot Nothing)
                                pt.X = (pt.X + go.Width)
                            Loop
                            enum1.Current.ParentNode.Left = enum1.Current.ParentNode.Left + pt.X - go.Left
                        End If
                    Next

                End If
                If TypeOf enum1.Current Is AFTDiagramJunction Then
                    ' A selected junction node follows the same rule with 1-unit gaps, and it is
                    ' also nudged down 1 unit for each overlap found.
                    coll2 = Me.PickObjects(True, False, enum1.Current.Location, True, Nothing, 10)
                    For Each go2 In coll2
                        If go2.ParentNode Is enum1.Current.ParentNode Then Continue For
                        If TypeOf go2 Is GoImage Then
                            pt2 = New PointF(go2.Left + go2.Width + 1, go2.Top + 1)
                            Do While (Me.PickObject(True, False, pt2, True) IsNot Nothing)
                                pt2.X = (pt2.X + go2.Width + 1)
                            Loop
                            enum1.Current.ParentNode.Left = enum1.Current.ParentNode.Left + pt2.X - go2.Left
                            enum1.Current.ParentNode.Top = enum1.Current.ParentNode.Top + 1
                        End If
                    Next

                End If

            Next

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Finds an empty spot for a block of width by height, each enlarged by one grid cell width.
    ''' Candidate spots are scanned row by row in cell steps from startpoint plus one cell, across
    ''' AFTBoundsAll, and the first spot that no document object intersects is returned. If none is
    ''' free, it returns a spot just below the content when the content is wider than tall,
    ''' otherwise just to its right.
    ''' </summary>
    Public Function AFTGetAvailableRectangle(ByVal width As Single, ByVal height As Single, ByVal startpoint As PointF) As RectangleF

        Dim rectMoving As RectangleF
        Dim cellsize As SizeF
        Dim rectfTarget As RectangleF
        Dim y1, x1 As Single
        x1 = 0
        y1 = 0
        cellsize = GridCellSize

        ' Height is also padded by the cell width, not the cell height.
        width = width + cellsize.Width
        height = height + cellsize.Width

        rectMoving = New RectangleF(x1, y1, width, height)

        rectfTarget = AFTBoundsAll

        ' Candidate offsets run from one cell up to the target's size, so every spot lies one or
        ' more cells right of and below startpoint.
        For y1 = CSng(cellsize.Width) To CSng(rectfTarget.Height) Step CSng(cellsize.Width)
            For x1 = CSng(cellsize.Width) To CSng(rectfTarget.Width) Step CSng(cellsize.Width)
                rectMoving.X = x1 + startpoint.X
                rectMoving.Y = y1 + startpoint.Y
                If (PickObjectsInRectangle(True, False, rectMoving, GoPickInRectangleStyle.Intersects, Nothing, 1).Count = 0) Then
                    Return rectMoving
                End If
            Next
        Next
        ' Example with a 16-unit cell: a target 300 wide by 128 tall gives y = (128 \ 16 + 1) * 16
        ' + 16 = 160 at x 16. A target 128 wide by 500 tall gives x = (8 + 1) * 16 = 144 at y 16.
        If rectfTarget.Width > rectfTarget.Height Then
            Return New RectangleF(cellsize.Width, (CLng(rectfTarget.Height) \ CLng(cellsize.Width) + 1) * cellsize.Width + cellsize.Width, width, height)
        Else
            Return New RectangleF((CLng(rectfTarget.Width) \ CLng(cellsize.Width) + 1) * cellsize.Width, cellsize.Width, width, height)
        End If

    End Function

    ''' <summary>
    ''' Syncs the view colours with the preferences. Because this runs on every paint, each value is
    ''' written only when it differs. The DiagramVR view with a set VRBackColor takes that
    ''' background only and leaves grid and selection colours alone. Otherwise the background
    ''' follows the scenario generation: none or 0 gives base, 1 child, 2 grandchild, 3 the third
    ''' colour, and anything higher the fourth.
    ''' </summary>
    Public Sub checkProperties()

        If Name = "DiagramVR" AndAlso Not VisualOutput.VRBackColor.IsEmpty Then
            If BackColor <> VisualOutput.VRBackColor Then
                BackColor = VisualOutput.VRBackColor
            End If
        Else


            If ScenarioMgr Is Nothing Then
                If BackColor <> WorkspacePref.WorkspaceBaseColor Then
                    BackColor = WorkspacePref.WorkspaceBaseColor
                End If
            Else
                If ScenarioMgr.Generation = 0 Then
                    If BackColor <> WorkspacePref.WorkspaceBaseColor Then
                        BackColor = WorkspacePref.WorkspaceBaseColor
                    End If
                ElseIf ScenarioMgr.Generation = 1 Then
                    If BackColor <> WorkspacePref.WorkspaceChildColor Then
                        BackColor = WorkspacePref.WorkspaceChildColor
                    End If
                ElseIf ScenarioMgr.Generation = 2 Then
                    If BackColor <> WorkspacePref.WorkspaceGrandChildColor Then
                        BackColor = WorkspacePref.WorkspaceGrandChildColor
                    End If
                ElseIf ScenarioMgr.Generation = 3 Then
                    If BackColor <> WorkspacePref.WorkspaceGen3Color Then
                        BackColor = WorkspacePref.WorkspaceGen3Color
                    End If
                Else
                    If BackColor <> WorkspacePref.WorkspaceGen4Color Then
                        BackColor = WorkspacePref.WorkspaceGen4Color
                    End If
                End If
            End If

            ' A hidden grid is painted in the background colour rather than switched off, so both
            ' line colours are set to BackColor.
            If WorkspacePref.ShowGrid Then
                If GridMajorLineColor <> WorkspacePref.GridColor Then
                    GridMajorLineColor = WorkspacePref.GridColor
                End If
                If GridLineColor <> WorkspacePref.GridColor Then
                    GridLineColor = WorkspacePref.GridColor
                End If
            Else
                If GridMajorLineColor <> BackColor Then
                    GridMajorLineColor = BackColor
                End If
                If GridLineColor <> BackColor Then
                    GridLineColor = BackColor
                End If
            End If

            If PrimarySelectionColor <> WorkspacePref.SelectColor Then
                PrimarySelectionColor = WorkspacePref.SelectColor
            End If
            If SecondarySelectionColor <> WorkspacePref.SelectColor Then
                SecondarySelectionColor = WorkspacePref.SelectColor
            End If
        End If

    End Sub

    ''' <summary>
    ''' Refreshes the colours from preferences before every paint outside the designer; a failure
    ''' there does not prevent painting.
    ''' </summary>
    Protected Overrides Sub OnPaint(evt As PaintEventArgs)
        Try
            If Not DesignMode Then
                Call checkProperties()
            End If
        Catch ex As Exception

        End Try

        MyBase.OnPaint(evt)

    End Sub

    ''' <summary>
    ''' Rebuilds the selected pipe, junction and annotation lists and all bounds. The source is the
    ''' current selection, or with useSelected False every object contained in the document bounds.
    ''' Each bound starts inverted (Left and Top at MaxValue, Right and Bottom at MinValue) so the
    ''' first item sets it. Junctions are measured by their image, pipes by their real link, and
    ''' annotations by their own bounds.
    ''' </summary>
    Friend Sub AFTBoundsCompute(useSelected As Boolean)

        AFTListPipesSelected.Clear()
        AFTListJunctionsSelected.Clear()
        AFTListAnnotationsSelected.Clear()
        'pipes
        AFTBoundsSelectedPipes.Left = Single.MaxValue
        AFTBoundsSelectedPipes.Right = Single.MinValue
        AFTBoundsSelectedPipes.Top = Single.MaxValue
        AFTBoundsSelectedPipes.Bottom = Single.MinValue
        'junctions
        AFTBoundsSelectedJunctions.Left = Single.MaxValue
        AFTBoundsSelectedJunctions.Right = Single.MinValue
        AFTBoundsSelectedJunctions.Top = Single.MaxValue
        AFTBoundsSelectedJunctions.Bottom = Single.MinValue

        'annotations
        AFTBoundsSelectedAnnotations.Top = Single.MaxValue
        AFTBoundsSelectedAnnotations.Bottom = Single.MinValue
        AFTBoundsSelectedAnnotations.Left = Single.MaxValue
        AFTBoundsSelectedAnnotations.Right = Single.MinValue
        'all
        AFTBoundsSelectedAll.Left = Single.MaxValue
        AFTBoundsSelectedAll.Right = Single.MinValue
        AFTBoundsSelectedAll.Top = Single.MaxValue
        AFTBoundsSelectedAll.Bottom = Single.MinValue
        'all align
        AFTBoundsSelectedAllAlign.Left = Single.MaxValue
        AFTBoundsSelectedAllAlign.Right = Single.MinValue
        AFTBoundsSelectedAllAlign.Top = Single.MaxValue
        AFTBoundsSelectedAllAlign.Bottom = Single.MinValue

        'junctions Align
        AFTBoundsSelectedJunctionsAlign.Left = Single.MaxValue
        AFTBoundsSelectedJunctionsAlign.Right = Single.MinValue
        AFTBoundsSelectedJunctionsAlign.Top = Single.MaxValue
        AFTBoundsSelectedJunctionsAlign.Bottom = Single.MinValue

        ' Replaced in both branches below; the loop then runs the count taken with it.
        Dim enum1 As System.Collections.IEnumerator = Me.Selection.GetEnumerator
        Dim selectedcnt As Integer = 0
        If useSelected Then
            enum1 = Me.Selection.GetEnumerator()
            selectedcnt = Me.Selection.Count
        Else
            Dim coll As GoCollection = PickObjectsInRectangle(True, True, ComputeDocumentBounds, GoPickInRectangleStyle.Contained, Nothing, 10000)
            enum1 = coll.GetEnumerator()
            selectedcnt = coll.Count
        End If
        Dim ajct As AFTDiagramJunction
        Dim apipe As AFTDiagramPipe
        Dim anannotation As RENVEVIADiagramAnnotation

        For i As Integer = 0 To selectedcnt - 1

            enum1.MoveNext()
            ' Matches a junction or any child of one, such as its image or label. A junction with
            ' two selected children is added to the list twice.
            If TypeOf enum1.Current.Parent Is AFTDiagramJunction Or TypeOf enum1.Current Is AFTDiagramJunction Then
                If enum1.Current.Parent Is Nothing Then
                    ajct = CType(enum1.Current, AFTDiagramJunction)
                Else
                    ajct = CType(enum1.Current.Parent, AFTDiagramJunction)
                End If
                '***Junctions
                'left
                If AFTBoundsSelectedJunctions.Left > ajct.Image.Bounds.Left Then
                    AFTBoundsSelectedJunctions.Left = ajct.Image.Bounds.Left
                End If
                'right
                If AFTBoundsSelectedJunctions.Right < ajct.Image.Bounds.Right Then
                    AFTBoundsSelectedJunctions.Right = ajct.Image.Bounds.Right
                End If
                'top
                If AFTBoundsSelectedJunctions.Top > ajct.Image.Bounds.Top Then
                    AFTBoundsSelectedJunctions.Top = ajct.Image.Bounds.Top
                End If
                'bottom
                If AFTBoundsSelectedJunctions.Bottom < ajct.Image.Bounds.Bottom Then
                    AFTBoundsSelectedJunctions.Bottom = ajct.Image.Bounds.Bottom
                End If

                '****All
                'left
                If AFTBoundsSelectedAll.Left > ajct.Image.Bounds.Left Then
                    AFTBoundsSelectedAll.Left = ajct.Image.Bounds.Left
                End If
                'right
                If AFTBoundsSelectedAll.Right < ajct.Image.Bounds.Right Then
                    AFTBoundsSelectedAll.Right = ajct.Image.Bounds.Right
                End If
                'top
                If AFTBoundsSelectedAll.Top > ajct.Image.Bounds.Top Then
                    AFTBoundsSelectedAll.Top = ajct.Image.Bounds.Top
                End If
                'bottom
                If AFTBoundsSelectedAll.Bottom < ajct.Image.Bounds.Bottom Then
                    AFTBoundsSelectedAll.Bottom = ajct.Image.Bounds.Bottom
                End If

                '***********Align
                '*****Junctions Align
                'left
                If AFTBoundsSelectedJunctionsAlign.Left > ajct.Image.Center.X Then
                    AFTBoundsSelectedJunctionsAlign.Left = ajct.Image.Center.X
                End If
                'right
                If AFTBoundsSelectedJunctionsAlign.Right < ajct.Image.Center.X Then
                    AFTBoundsSelectedJunctionsAlign.Right = ajct.Image.Center.X
                End If
                'top
                If AFTBoundsSelectedJunctionsAlign.Top > ajct.Image.Center.Y Then
                    AFTBoundsSelectedJunctionsAlign.Top = ajct.Image.Center.Y
                End If
                'bottom
                If AFTBoundsSelectedJunctionsAlign.Bottom < ajct.Image.Center.Y Then
                    AFTBoundsSelectedJunctionsAlign.Bottom = ajct.Image.Center.Y
                End If

                '****All  Align
                'left
                If AFTBoundsSelectedAllAlign.Left > ajct.Image.Center.X Then
                    AFTBoundsSelectedAllAlign.Left = ajct.Image.Center.X
                End If
                'right
                If AFTBoundsSelectedAllAlign.Right < ajct.Image.Center.X Then
                    AFTBoundsSelectedAllAlign.Right = ajct.Image.Center.X
                End If
                'top
                If AFTBoundsSelectedAllAlign.Top > ajct.Image.Center.Y Then
                    AFTBoundsSelectedAllAlign.Top = ajct.Image.Center.Y
                End If
                'bottom
                If AFTBoundsSelectedAllAlign.Bottom < ajct.Image.Center.Y Then
                    AFTBoundsSelectedAllAlign.Bottom = ajct.Image.Center.Y
                End If

                AFTListJunctionsSelected.Add(ajct)
            ElseIf TypeOf enum1.Current Is AFTDiagramPipe Then  '******************Pipes

                ' Pipe extents come from the real link's Left, Top, Width and Height.
                apipe = CType(enum1.Current, AFTDiagramPipe)
                'left
                If AFTBoundsSelectedPipes.Left > apipe.RealLink.Left Then
                    AFTBoundsSelectedPipes.Left = apipe.RealLink.Left
                End If
                'right
                If AFTBoundsSelectedPipes.Right < apipe.RealLink.Left + apipe.RealLink.Width Then
                    AFTBoundsSelectedPipes.Right = apipe.RealLink.Left + apipe.RealLink.Width
                End If
                'top
                If AFTBoundsSelectedPipes.Top > apipe.RealLink.Top Then
                    AFTBoundsSelectedPipes.Top = apipe.RealLink.Top
                End If
                'bottom
                If AFTBoundsSelectedPipes.Bottom < apipe.RealLink.Top + apipe.RealLink.Height Then
                    AFTBoundsSelectedPipes.Bottom = apipe.RealLink.Top + apipe.RealLink.Height
                End If


                '***ALL
                'left
                If AFTBoundsSelectedAll.Left > apipe.RealLink.Left Then
                    AFTBoundsSelectedAll.Left = apipe.RealLink.Left
                End If
                'right
                If AFTBoundsSelectedAll.Right < apipe.RealLink.Left + apipe.RealLink.Width Then
                    AFTBoundsSelectedAll.Right = apipe.RealLink.Left + apipe.RealLink.Width
                End If
                'top
                If AFTBoundsSelectedAll.Top > apipe.RealLink.Top Then
                    AFTBoundsSelectedAll.Top = apipe.RealLink.Top
                End If
                'bottom
                If AFTBoundsSelectedAll.Bottom < apipe.RealLink.Top + apipe.RealLink.Height Then
                    AFTBoundsSelectedAll.Bottom = apipe.RealLink.Top + apipe.RealLink.Height
                End If

                '****All  Align
                'left
                If AFTBoundsSelectedAllAlign.Left > apipe.RealLink.Left Then
                    ' Pipes widen the overall align bounds by their full outline, not by a centre
                    ' point.
                    AFTBoundsSelectedAllAlign.Left = apipe.RealLink.Left
                End If
                'right
                If AFTBoundsSelectedAllAlign.Right < apipe.RealLink.Left + apipe.RealLink.Width Then
                    AFTBoundsSelectedAllAlign.Right = apipe.RealLink.Left + apipe.RealLink.Width
                End If
                'top
                If AFTBoundsSelectedAllAlign.Top > apipe.RealLink.Top Then
                    AFTBoundsSelectedAllAlign.Top = apipe.RealLink.Top
                End If
                'bottom
                If AFTBoundsSelectedAllAlign.Bottom < apipe.RealLink.Top + apipe.RealLink.Height Then
                    AFTBoundsSelectedAllAlign.Bottom = apipe.RealLink.Top + apipe.RealLink.Height
                End If

                AFTListPipesSelected.Add(apipe)
            ElseIf TypeOf enum1.Current Is RENVEVIADiagramAnnotation Then  '********Annotations


                ' Annotations count toward their own bounds and AFTBoundsSelectedAll, never toward
                ' either align bounds.
                anannotation = CType(enum1.Current, RENVEVIADiagramAnnotation)
                'left
                If AFTBoundsSelectedAnnotations.Left > anannotation.Left Then
                    AFTBoundsSelectedAnnotations.Left = anannotation.Left
                End If
                'right
                If AFTBoundsSelectedAnnotations.Right < anannotation.Left + anannotation.Width Then
                    AFTBoundsSelectedAnnotations.Right = anannotation.Left + anannotation.Width
                End If
                'top
                If AFTBoundsSelectedAnnotations.Top > anannotation.Top Then
                    AFTBoundsSelectedAnnotations.Top = anannotation.Top
                End If
                'bottom
                If AFTBoundsSelectedAnnotations.Bottom < anannotation.Top + anannotation.Height Then
                    AFTBoundsSelectedAnnotations.Bottom = anannotation.Top + anannotation.Height
                End If


                '***ALL
                'left
                If AFTBoundsSelectedAll.Left > anannotation.Left Then
                    AFTBoundsSelectedAll.Left = anannotation.Left
                End If
                'right
                If AFTBoundsSelectedAll.Right < anannotation.Left + anannotation.Width Then
                    AFTBoundsSelectedAll.Right = anannotation.Left + anannotation.Width
                End If
                'top
                If AFTBoundsSelectedAll.Top > anannotation.Top Then
                    AFTBoundsSelectedAll.Top = anannotation.Top
                End If
                'bottom
                If AFTBoundsSelectedAll.Bottom < anannotation.Top + anannotation.Height Then
                    AFTBoundsSelectedAll.Bottom = anannotation.Top + anannotation.Height
                End If

                AFTListAnnotationsSelected.Add(anannotation)
            End If

        Next
        If AFTBoundsSelectedAll.Left > AFTBoundsSelectedJunctions.Left Then
            AFTBoundsSelectedAll.Left = AFTBoundsSelectedJunctions.Left
        End If

        If AFTBoundsSelectedAll.Right < AFTBoundsSelectedJunctions.Right Then
            AFTBoundsSelectedAll.Right = AFTBoundsSelectedJunctions.Right
        End If
        If AFTBoundsSelectedAll.Top > AFTBoundsSelectedJunctions.Top Then
            AFTBoundsSelectedAll.Top = AFTBoundsSelectedJunctions.Top
        End If
        If AFTBoundsSelectedAll.Bottom < AFTBoundsSelectedJunctions.Bottom Then
            AFTBoundsSelectedAll.Bottom = AFTBoundsSelectedJunctions.Bottom
        End If

        ' A group with no items would otherwise keep the MaxValue and MinValue starting values, so
        ' it is zeroed and callers read an empty rectangle at the origin.
        If AFTListJunctionsSelected.Count = 0 Then
            AFTBoundsSelectedJunctions.Bottom = 0
            AFTBoundsSelectedJunctions.Left = 0
            AFTBoundsSelectedJunctions.Right = 0
            AFTBoundsSelectedJunctions.Top = 0

            AFTBoundsSelectedJunctionsAlign.Bottom = 0
            AFTBoundsSelectedJunctionsAlign.Left = 0
            AFTBoundsSelectedJunctionsAlign.Right = 0
            AFTBoundsSelectedJunctionsAlign.Top = 0
        End If

        If AFTListPipesSelected.Count = 0 Then
            AFTBoundsSelectedPipes.Bottom = 0
            AFTBoundsSelectedPipes.Left = 0
            AFTBoundsSelectedPipes.Right = 0
            AFTBoundsSelectedPipes.Top = 0

        End If

        If AFTListAnnotationsSelected.Count = 0 Then
            AFTBoundsSelectedAnnotations.Bottom = 0
            AFTBoundsSelectedAnnotations.Left = 0
            AFTBoundsSelectedAnnotations.Right = 0
            AFTBoundsSelectedAnnotations.Top = 0
        End If

        If AFTListAnnotationsSelected.Count + AFTListJunctionsSelected.Count + AFTListPipesSelected.Count = 0 Then
            AFTBoundsSelectedAll.Bottom = 0
            AFTBoundsSelectedAll.Left = 0
            AFTBoundsSelectedAll.Right = 0
            AFTBoundsSelectedAll.Top = 0
            AFTBoundsSelectedAllAlign.Bottom = 0
            AFTBoundsSelectedAllAlign.Left = 0
            AFTBoundsSelectedAllAlign.Right = 0
            AFTBoundsSelectedAllAlign.Top = 0
        End If

    End Sub

    ''' <summary>
    ''' Acts only on selections of more than one object: each selected pipe's real link removes its
    ''' selection handles, while a single selection keeps its handles.
    ''' </summary>
    Public Sub AFTRemoveSelectionHandles()
        If Selection.Count > 1 Then
            For Each go As GoObject In Me.Selection
                If TypeOf go Is AFTDiagramPipe Then
                    CType(go, AFTDiagramPipe).RealLink.RemoveSelectionHandles(Selection)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sets both the minor and the major grid line colours and remembers the value, so GridStyle
    ''' can restore it after the grid has been hidden.
    ''' </summary>
    Friend Property AFTGridLineColor As Color
        Get
            Return mAftGridLineColor
        End Get
        Set(value As Color)
            MyBase.GridLineColor = value
            MyBase.GridMajorLineColor = value
            mAftGridLineColor = value

        End Set
    End Property

    ''' <summary>
    ''' Setting None also makes both line colours transparent; any other style restores both from
    ''' mAftGridLineColor.
    ''' </summary>
    Public Overrides Property GridStyle As GoViewGridStyle
        Get
            Return MyBase.GridStyle
        End Get
        Set(value As GoViewGridStyle)
            If value = GoViewGridStyle.None Then
                MyBase.GridStyle = GoViewGridStyle.None
                MyBase.GridLineColor = Color.Transparent
                MyBase.GridMajorLineColor = Color.Transparent
            Else
                MyBase.GridStyle = value
                MyBase.GridLineColor = mAftGridLineColor
                MyBase.GridMajorLineColor = mAftGridLineColor
            End If
        End Set
    End Property

    ''' <summary>
    ''' After the base cell size changes, the iso grid points are rebuilt from the new size.
    ''' </summary>
    Public Overrides Property GridCellSize As System.Drawing.SizeF
        Get
            Return MyBase.GridCellSize
        End Get
        Set(value As System.Drawing.SizeF)
            MyBase.GridCellSize = value
            CType(Grid, RENVEVIAViewGrid).InitializeIsoGridPoints()

        End Set
    End Property

    ''' <summary>
    ''' Supplies a RENVEVIAViewGrid that is effectively unbounded, with both sides at
    ''' Single.MaxValue, has SnapOpaque on, and starts with style None until GridStyle is set.
    ''' </summary>
    Public Overrides Function CreateGrid() As GoGrid
        Dim grid As GoGrid = New RENVEVIAViewGrid()
        grid.SnapOpaque = True
        grid.Width = Single.MaxValue
        grid.Height = Single.MaxValue
        grid.Style = GoViewGridStyle.None
        Return grid
    End Function

    Protected Overrides Sub OnResize(e As System.EventArgs)
        MyBase.OnResize(e)
    End Sub

    ''' <summary>
    ''' Called for each printed page. On the custom route it returns once printing is cancelled and
    ''' otherwise records PrinterCancelCheck's answer for the page count and AFTMaxPrintPages. On
    ''' the normal route it tracks the page number and cancels the job and closes the print form
    ''' when asked. The print form's page configuration then paints the decoration. The base
    ''' decoration is drawn last unless a route exits early.
    ''' </summary>
    Protected Overrides Sub PrintDecoration(ByVal g As System.Drawing.Graphics, ByVal e As PrintPageEventArgs, ByVal hpnum As Integer, ByVal hpmax As Integer, ByVal vpnum As Integer, ByVal vpmax As Integer)
        If AFTCustomPagePrinting Then
            If AFTCancelPrint Then
                Exit Sub
            Else
                AFTCancelPrint = PrinterCancelCheck(frmPrint, pgCount, AFTMaxPrintPages)
                If AFTCancelPrint Then
                    Exit Sub
                End If
            End If
        Else
            Dim estimatedmaxpages = vpmax * hpmax
            ' When vpnum is -1, hpnum is used as the page number directly. Page (0,0) restarts the
            ' count at 1, and every other page adds one, so a 2 by 3 page grid numbers 1 to 6 in
            ' call order.
            If vpnum = -1 Then
                curpage = hpnum
                estimatedmaxpages = -1
            ElseIf vpnum = 0 And hpnum = 0 Then
                curpage = 1
            Else
                curpage = curpage + 1
            End If

            If PrinterCancelCheck(frmPrint, curpage, -1) Then
                e.Cancel = True
                frmPrint.Close()
                Exit Sub
            End If

            frmPrint.Diagram.AFTPageConfiguration.PaintPage(e, hpnum, hpmax, vpnum, vpmax, -1)

        End If
        MyBase.PrintDecoration(g, e, hpnum, hpmax, vpnum, vpmax)
    End Sub


    ''' <summary>
    ''' Cuts a flex grid into page-sized images. Columns are grouped so that each group's width fits
    ''' the page width less padding. Rows are grouped at a fixed 20 units per row against the space
    ''' below PageTop. One image is created for each column group and row group pair, working column
    ''' group by column group.
    ''' </summary>
    Public Function GetGridImages(g As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal PageTop As Single, ByVal e As System.Drawing.Printing.PrintPageEventArgs) As List(Of Image)
        Dim images As New List(Of Image)

        Dim maxBottom As Integer
        Dim columnIntervals As New List(Of Point)
        Dim rowIntervals As New List(Of Point)
        Dim rectColumns As Integer
        Dim topRow As Integer
        Dim range As C1.Win.C1FlexGrid.CellRange
        Dim pagewidth As Single
        Dim pageheight As Single

        rectColumns = 0
        columnIntervals = New List(Of Point)
        rowIntervals = New List(Of Point)

        '//Calculate column intervals

        pagewidth = e.MarginBounds.Width - (AFTCustomPagePadding * 2)

        ' The first row group only has the space between PageTop and the bottom margin.
        pageheight = e.MarginBounds.Bottom - PageTop

        For i As Integer = 1 To g.Cols - 1 'start after row header

            'check if col exceeds page width
            If i - 1 > rectColumns AndAlso (g.ColumnCollection(i).Left - g.ColumnCollection(rectColumns).Left) >= pagewidth Then
                ' A group closes once the columns from rectColumns reach the page width. It ends
                ' at i-2, and the next group starts at i-1, which is tested again through the i
                ' step-back. Later groups lose the header column's width. Example: page 700 with
                ' column lefts 0, 50, 200, 400, 650, 800 gives first group 0..3, and column 4
                ' starts the next.
                columnIntervals.Add(New Point(rectColumns, i - 2))
                rectColumns = i - 1
                i = i - 1
                pagewidth = e.MarginBounds.Width - (AFTCustomPagePadding * 2) - g.ColumnCollection(0).Width
            End If
        Next
        ' The final column group always runs to the last column.
        columnIntervals.Add(New Point(rectColumns, g.Cols - 1))

        ' Example: with pageheight 100 the fifth row (i 4) reaches 100, so rows 0..2 form a group
        ' and the next starts at row 3. Later groups use the full page height less padding and one
        ' row.
        For i As Integer = 0 To g.Rows - 1
            maxBottom = maxBottom + 20
            If maxBottom >= pageheight Then
                If i - 2 > topRow Then
                    rowIntervals.Add(New Point(topRow, i - 2))
                    topRow = i - 1
                    maxBottom = 0
                    i = i - 1
                    pageheight = e.MarginBounds.Height - (AFTCustomPagePadding * 2) - 20
                End If
            End If
        Next

        rowIntervals.Add(New Point(topRow, g.Rows - 1))

        For Each col As Point In columnIntervals
            For Each row As Point In rowIntervals
                '//Print Rows/Cols within this page
                range = g.GetCellRange(row.X, col.X, row.Y, col.Y)
                images.Add(g.CreateImage(range))
            Next
        Next
        Return images
    End Function


    ''' <summary>
    ''' Ratios of the fixed 850 by 1100 area to the print document size. Example: a document 1700
    ''' wide gives scaleX 0.5.
    ''' </summary>
    Public Sub CalcScaleForFit(ByVal xPage As Integer, ByVal yPage As Integer, ByRef scaleX As Single, ByRef scaleY As Single)

        scaleX = maxwidth / PrintDocumentSize.Width
        scaleY = maxheight / PrintDocumentSize.Height

    End Sub

    ''' <summary>
    ''' Returns every custom print counter to its start value and clears the cancel flag. A value of
    ''' -1 for imagecount skips the image pass.
    ''' </summary>
    Friend Sub ResetPrintCounters()
        curpage = -1
        pgCount = 0
        objcount = 0
        imagecount = -1
        AFTCancelPrint = False
    End Sub

    ''' <summary>
    ''' The print document calls this once per page. On the custom route it paints the page
    ''' decoration, shows the print form, and stops if PrinterCancelCheck cancels. It then lays
    ''' items downward from the margin corner plus padding. Setting e.HasMorePages = True and
    ''' returning makes the next call resume at the item stored in objcount, imagecount and the grid
    ''' fields. Without custom printing, the base page prints only while the print form is visible.
    ''' </summary>
    Public Overrides Sub PrintDocumentPage(sender As Object, e As PrintPageEventArgs)

        If AFTCustomPagePrinting Then
            If AFTCancelPrint Then
                Exit Sub
            End If

            frmPrint.Diagram.AFTPageConfiguration.PaintPage(e, pgCount + 1, -1, -1, -1, -1)
            frmPrint.Show()

            If PrinterCancelCheck(frmPrint, pgCount, AFTMaxPrintPages) Then
                AFTCancelPrint = True
                Return
            End If

            ' Drawing cursor for the page; each item drawn advances its Y.
            Dim ptf As New PointF(e.MarginBounds.Left + AFTCustomPagePadding, e.MarginBounds.Top + AFTCustomPagePadding)
            Dim firstObjOnPage As Boolean
            ' The image pass runs only while imagecount holds a starting index.
            If imagecount > -1 Then
                For i As Integer = imagecount To AFTCustomPrintImages.Count - 1
                    Dim image As Image = AFTCustomPrintImages(i)
                    ' An image that does not fit below ptf starts a new page at the same
                    ' index. The first image of the run is already at the top of this page, so
                    ' it is drawn even when it is taller than the page.
                    If ptf.Y + image.Height > e.MarginBounds.Bottom And i > imagecount Then
                        pgCount = pgCount + 1
                        imagecount = i
                        e.HasMorePages = True
                        AFTCancelPrint = CheckPageinfo(False, pgCount, objcount, e.Graphics)
                        Return
                    Else


                        ' An image wider than the margin width less one padding is squeezed to
                        ' that width with its height kept, so its aspect ratio changes.
                        Dim imageXscale As Single = image.Width

                        If imageXscale > e.MarginBounds.Width - AFTCustomPagePadding Then
                            imageXscale = e.MarginBounds.Width - AFTCustomPagePadding
                        End If
                        e.Graphics.DrawImage(image, ptf.X, ptf.Y, imageXscale, image.Height)
                        ptf.Y = ptf.Y + image.Height + AFTCustomItemPadding

                    End If
                Next
                ' Once the image pass completes, objcount moves on by one and the pass is switched
                ' off.
                objcount = objcount + 1
                imagecount = -1
            End If
            firstObjOnPage = True
            For o As Integer = objcount To AFTCustomPrintObjects.Count - 1
                If TypeOf AFTCustomPrintObjects(o) Is Label Then
                    Dim slab As Label = CType(AFTCustomPrintObjects(o), Label)
                    ' A section Label that is not first on the page, while section breaks are on,
                    ' is deferred to a new page. With Option Strict Off, a Tag of Nothing converts
                    ' to False.
                    If Not firstObjOnPage And AFTCustomPrintSectionNewPage And CType(slab.Tag, Boolean) Then
                        objcount = o
                        pgCount = pgCount + 1
                        e.HasMorePages = True
                        AFTCancelPrint = CheckPageinfo(firstObjOnPage, pgCount, objcount, e.Graphics)
                        Return
                    End If
                    ' Text is measured wrapped to the padded page width and the height left below
                    ' the cursor.
                    Dim bounds As New SizeF(e.MarginBounds.Width - (AFTCustomPagePadding * 2), e.MarginBounds.Bottom - ptf.Y)
                    Dim size As SizeF = e.Graphics.MeasureString(slab.Text, slab.Font, bounds)

                    ' Keeps 10 units free below the label. Example: cursor at 980, label 15 tall,
                    ' bottom margin 1000 gives 1005 > 1000, so the label starts the next page.
                    If (ptf.Y + size.Height + 10) > e.MarginBounds.Bottom Then
                        objcount = o
                        pgCount = pgCount + 1
                        e.HasMorePages = True
                        AFTCancelPrint = CheckPageinfo(firstObjOnPage, pgCount, objcount, e.Graphics)
                        Return
                    End If
                    e.Graphics.DrawString(slab.Text, slab.Font, Brushes.Black, New RectangleF(ptf.X, ptf.Y, size.Width, size.Height))
                    ptf.Y = ptf.Y + size.Height
                    firstObjOnPage = False


                ElseIf TypeOf AFTCustomPrintObjects(o) Is C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Then

                    Dim g As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = CType(AFTCustomPrintObjects(o), C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)

                    ' Tree nodes are expanded so rows under collapsed nodes are printed as well.
                    If g.Nodes.Length > 0 Then
                        For Each node As C1.Win.C1FlexGrid.Node In g.Nodes
                            node.Expanded = True
                        Next node
                    End If


                    ' currentGrid holds the index of the grid in progress. A different index
                    ' restarts the windows at row and column 1, the first after the header row and
                    ' column.
                    If Me.currentGrid <> o Then
                        Me.colStart = 1
                        Me.colEnd = 0
                        Me.tooWide = False
                        Me.rowStart = 1
                        Me.rowEnd = 0
                        Me.tooTall = False
                        'new grid; restart printing
                        Me.newGridPage = False
                        Me.currentGrid = o
                    End If
                    ' Each pass prints one block, rows rowStart..rowEnd by columns
                    ' colStart..colEnd, with its headers. It repeats while the last fit check
                    ' found the grid too wide or too tall. FindMaxColumn and FindMaxRow return the
                    ' last index that fits and update tooWide and tooTall, and each window wraps
                    ' back to 1 after passing the end.
                    Do
                        ' A grid with only its header row prints nothing.
                        If g.Rows < 2 Then Exit Do
                        'have we filled a page
                        If Not (Me.newGridPage) Then
                            'no new page yet
                            'determine if grid is too wide or too tall for this page
                            If Me.tooWide Then
                                ' Too wide: the next column window is printed for the same rows.
                                ' If those rows no longer fit below the cursor, newGridPage is set
                                ' and the next page continues the block.
                                Me.colStart = Me.colEnd + 1 'end is 0 if grid was never too wide before. that is ok
                                If Me.colStart >= g.Cols Then Me.colStart = 1 ' reset back to right after header cols
                                Me.colEnd = Me.FindMaxColumn(e, ptf, g, Me.colStart, Me.tooWide)
                                'keep tooTall, but can we print previous rows (starting after last row that was printed)?
                                Dim maxRow As Integer = Me.FindMaxRow(e, ptf, g, Me.rowStart, False)
                                If Me.rowStart > maxRow OrElse maxRow < Me.rowEnd Then ' cannot print all rows from last
                                    Me.newGridPage = True
                                    Exit Do
                                End If
                            ElseIf Me.tooTall Then
                                'determine another interval of columns to print for these rows
                                Me.colStart = Me.colEnd + 1 'end is 0 if grid was never too wide before. that is ok
                                ' Too tall but not too wide: the column window wraps to 1 and the
                                ' next rows are taken. If no further row fits, the block moves to
                                ' a new page.
                                If Me.colStart >= g.Cols Then Me.colStart = 1 ' reset back to right after header cols
                                Me.colEnd = Me.FindMaxColumn(e, ptf, g, Me.colStart, Me.tooWide)
                                'start new rowStart, but can we print any more rows?
                                Me.rowStart = Me.rowEnd + 1
                                If rowStart >= g.Rows Then Me.rowStart = 1 ' reset back to right after header rows
                                Dim nextRowEnd As Integer = FindMaxRow(e, ptf, g, rowStart, tooTall)
                                If Me.rowStart <= nextRowEnd Then
                                    'yes we can print more rows. keep tooWide, set rowEnd
                                    Me.rowEnd = nextRowEnd
                                Else
                                    Me.newGridPage = True
                                    Exit Do 'already tried to fit as many columns as possible for rows. need a new page
                                End If
                            Else
                                'have not printed anything on this page yet or just did a new page
                                'determine rows and columns we can print, relying on width and height as obstacles
                                Me.colStart = Me.colEnd + 1 'end is 0 if grid was never too wide before. that is ok
                                ' Fresh block: both windows advance from their last ends.
                                If Me.colStart >= g.Cols Then Me.colStart = 1 ' reset back to right after header cols
                                Me.colEnd = Me.FindMaxColumn(e, ptf, g, Me.colStart, Me.tooWide)
                                Me.rowStart = Me.rowEnd + 1
                                If Me.rowStart >= g.Rows Then Me.rowStart = 1 ' reset back to right after header rows
                                Me.rowEnd = Me.FindMaxRow(e, ptf, g, Me.rowStart, Me.tooTall)
                                ' Not even one row fits below the cursor. The window state resets
                                ' and the page breaks with objcount at this grid, so the next call
                                ' prints it from its first row.
                                If Me.rowStart > Me.rowEnd Then
                                    colStart = 1
                                    colEnd = 0
                                    tooWide = False
                                    rowStart = 1
                                    rowEnd = 0
                                    tooTall = False
                                    objcount = o
                                    pgCount = pgCount + 1
                                    e.HasMorePages = True
                                    Exit Sub
                                End If
                            End If
                        Else
                            ' Resuming after a page break, the stored windows are reused. rowEnd
                            ' is recomputed only when rowStart has passed it, and the flag is
                            ' cleared so later passes go through the fit checks again.
                            If Me.rowStart > Me.rowEnd Then
                                Me.rowEnd = FindMaxRow(e, ptf, g, rowStart, tooTall)
                            End If
                            Me.newGridPage = False
                        End If
                        'start printing columns and rows
                        PrintGridHeaders(e, ptf, g, Me.rowStart, Me.rowEnd, Me.colStart, Me.colEnd)
                        ' PrintGridHeaders has left ptf at the first data cell; PrintGridValues
                        ' then moves it back to the left padding, 10 units below the block.
                        PrintGridValues(e, ptf, g, Me.rowStart, Me.rowEnd, Me.colStart, Me.colEnd)
                    Loop While Me.tooWide OrElse Me.tooTall
                    ' A block that needed another page sends the next call back to this same grid.
                    If Me.newGridPage Then
                        objcount = o
                        pgCount = pgCount + 1
                        e.HasMorePages = True
                        Exit Sub
                    End If
                    Continue For
                ElseIf TypeOf AFTCustomPrintObjects(o) Is Bitmap Then
                    ' A bitmap must be first on its page and ends the page. HasMorePages stays
                    ' True only while objects remain after it.
                    If Not firstObjOnPage Then
                        objcount = o
                        pgCount = pgCount + 1
                        e.HasMorePages = True
                        AFTCancelPrint = CheckPageinfo(firstObjOnPage, pgCount, objcount, e.Graphics)
                        Return
                    End If
                    firstObjOnPage = False
                    Dim bm As Bitmap = CType(AFTCustomPrintObjects(o), Bitmap)
                    AFTCancelPrint = CheckPageinfo(firstObjOnPage, pgCount, objcount, e.Graphics)
                    ' Scaled to the padded width when wider than tall, otherwise to the padded
                    ' height, keeping its aspect ratio. Example: 2000 by 1000 with padded width
                    ' 600 gives scale about 3.33, so it is drawn 600 by 300.
                    If bm.Width > bm.Height Then
                        Dim bmscale As Single = bm.Width / CSng(e.MarginBounds.Width - AFTCustomPagePadding - AFTCustomPagePadding)
                        e.Graphics.DrawImage(bm, ptf.X, ptf.Y, CSng(e.MarginBounds.Width - AFTCustomPagePadding - AFTCustomPagePadding), bm.Height / bmscale)
                    Else
                        Dim bmscale As Single = bm.Height / CSng(e.MarginBounds.Height - AFTCustomPagePadding - AFTCustomPagePadding)
                        e.Graphics.DrawImage(bm, ptf.X, ptf.Y, bm.Width / bmscale, CSng(e.MarginBounds.Height - AFTCustomPagePadding - AFTCustomPagePadding))
                    End If
                    e.HasMorePages = True
                    objcount = objcount + 1
                    If objcount > (AFTCustomPrintObjects.Count - 1) Then
                        e.HasMorePages = False
                    Else
                        e.HasMorePages = True
                    End If
                    pgCount = pgCount + 1
                    ptf.Y = ptf.Y + bm.Height + AFTCustomItemPadding
                    Exit Sub
                End If
            Next
            ' The object list ran out without a page break, so the counters return to 0 for the
            ' next print.
            If Not e.HasMorePages Then
                pgCount = 0
                objcount = 0
            End If
        Else
            If frmPrint.Visible Then
                MyBase.PrintDocumentPage(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the last column, counting from startIndex, whose right edge stays inside the right
    ''' margin less padding, and sets tooWide when a column overflows. Returns 0 for an out-of-range
    ''' start, and startIndex-1 when not even the first column fits.
    ''' </summary>
    Private Function FindMaxColumn(e As PrintPageEventArgs, ptt As PointF, g As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, startIndex As Integer, Optional ByRef tooWide As Boolean = False) As Integer
        If startIndex < 1 OrElse startIndex >= g.Cols Then Return 0
        Dim p As Integer = startIndex - 1
        ' determine maximum column
        Dim max As Integer = e.MarginBounds.Right - AFTCustomPagePadding
        ' The header column and 2 units per column are counted, as the printing code draws them.
        ' Example: X 85, header 40, limit 500, 100-wide columns give 127, 229, 331, 433, then 535,
        ' so the last fit is startIndex+2.
        Dim x As Integer = CInt(ptt.X + g.ColWidth(0) + 2)
        For c As Integer = startIndex To g.Cols - 1
            x += g.ColWidth(c) + 2
            If x > max Then
                tooWide = True
                Return p
            End If
            p += 1
        Next
        tooWide = False
        Return p
    End Function

    ''' <summary>
    ''' Same rule for rows, below the header row's height and with no gap per row. Example: Y 100,
    ''' header 20, 20-high rows, limit 190 give 120, 140, 160, 180, then 200, so rows
    ''' startIndex..startIndex+2 fit.
    ''' </summary>
    Private Function FindMaxRow(e As PrintPageEventArgs, ptt As PointF, g As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, startIndex As Integer, Optional ByRef tooTall As Boolean = False) As Integer
        If startIndex < 1 OrElse startIndex >= g.Rows Then Return 0
        Dim p As Integer = startIndex - 1
        Dim max As Integer = e.MarginBounds.Bottom - AFTCustomPagePadding
        ' determine maximum row
        Dim y As Integer = CInt(ptt.Y + g.RowHeight(0))
        For r As Integer = startIndex To g.Rows - 1
            y += g.RowHeight(r)
            If y > max Then
                tooTall = True
                Return p
            End If
            p += 1
        Next
        tooTall = False
        Return p
    End Function

    ''' <summary>
    ''' Draws one cell at ptt: its fill, a black border for headers or light grey otherwise, black
    ''' outer lines on the block edges named by the inFirst and inLast flags, and then its text. The
    ''' cell is the column width plus 2 wide, matching the advance used by the callers.
    ''' </summary>
    Private Sub PrintCell(e As PrintPageEventArgs, ptt As PointF, g As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, row As Integer, col As Integer, Optional header As Boolean = False, Optional columnHeader As Boolean = False, Optional inFirstRow As Boolean = False, Optional inFirstCol As Boolean = False, Optional inLastRow As Boolean = False, Optional inLastCol As Boolean = False)
        If columnHeader Then header = True
        ' draw cell rectangle
        Dim rc As Rectangle = New Rectangle(CInt(ptt.X), CInt(ptt.Y), g.ColWidth(col) + 2, g.RowHeight(row))
        ' draw cell background
        Dim bk As Color = CType(g.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, row, col).BackColor, Color)
        ' The header row and header column use one fixed fill colour whatever the grid's own
        ' colour.
        If row = 0 OrElse col = 0 Then bk = Color.FromArgb(Int32.Parse("FFD0D4D8", System.Globalization.NumberStyles.HexNumber))

        Using bkBrush As New SolidBrush(bk)
            e.Graphics.FillRectangle(bkBrush, rc)
        End Using

        e.Graphics.DrawRectangle(CType(IIf(header, Pens.Black, Pens.LightGray), Pen), rc)
        If columnHeader Then 'draw extra spacer to tell when you are printing beyond the column header
            Dim rc2 As New Rectangle(CInt(ptt.X), CInt(ptt.Y + rc.Height), rc.Width, 2)
            Using bkBrush2 As New SolidBrush(bk)
                e.Graphics.FillRectangle(bkBrush2, rc2)
            End Using
            e.Graphics.DrawRectangle(Pens.Black, rc2)
        End If
        If inFirstRow Then 'already in a square loop so create a line at the top of each cell in first row
            Dim ptStart As New Point(CInt(ptt.X), CInt(ptt.Y))
            Dim ptEnd As New Point(CInt(ptt.X + rc.Width), CInt(ptt.Y))
            ' Outside the block corners the line reaches 1 unit past the cell, so it joins the
            ' neighbour's line.
            If Not inFirstCol Then ptStart.X -= 1
            If Not inLastCol Then ptEnd.X += 1
            e.Graphics.DrawLine(Pens.Black, ptStart, ptEnd)
        End If
        If inFirstCol Then
            Dim ptStart As New Point(CInt(ptt.X), CInt(ptt.Y))
            Dim ptEnd As New Point(CInt(ptt.X), CInt(ptt.Y + rc.Height))
            e.Graphics.DrawLine(Pens.Black, ptStart, ptEnd)
        End If
        If inLastRow Then
            Dim ptStart As New Point(CInt(ptt.X), CInt(ptt.Y + rc.Height))
            Dim ptEnd As New Point(CInt(ptt.X + rc.Width), CInt(ptt.Y + rc.Height))
            If Not inFirstCol Then ptStart.X -= 1
            If Not inLastCol Then ptEnd.X += 1
            e.Graphics.DrawLine(Pens.Black, ptStart, ptEnd)
        End If
        If inLastCol Then
            Dim ptStart As New Point(CInt(ptt.X + rc.Width), CInt(ptt.Y))
            Dim ptEnd As New Point(CInt(ptt.X + rc.Width), CInt(ptt.Y + rc.Height))
            e.Graphics.DrawLine(Pens.Black, ptStart, ptEnd)
        End If
        ' draw cell text
        If Not String.IsNullOrEmpty(g.TextMatrix(row, col)) Then
            Dim text As String = g.TextMatrix(row, col)

            Dim font As Font = CType(g.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpFont, row, col), Font)
            Dim fc As Color = CType(g.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpForeColor, row, col), Color)

            ' Text is anchored at the cell's vertical middle and centred on it vertically. X is
            ' then moved to left+1, the middle, or right-1 to match the horizontal alignment.
            Dim ptText As New PointF(ptt.X, CSng(ptt.Y + (g.RowHeight(row) / 2)))
            Dim fmt As New StringFormat With {.LineAlignment = StringAlignment.Center}
            ' Column 0, the row header, is always centred.
            If col = 0 Then
                fmt.Alignment = StringAlignment.Center
                ptText.X += (rc.Width / 2)
            Else
                Select Case CType(g.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpAlignment, row, col), C1.Win.C1FlexGrid.Classic.AlignmentSettings)
                    'CENTER TOP / CENTER CENTER / CENTER BOTTOM
                    Case C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterTop,
                        C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter,
                        C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
                        fmt.Alignment = StringAlignment.Center
                        ptText.X += (rc.Width / 2)
                    ' General alignment: the header row is centred. Numbers and a fixed set of
                    ' localised status texts are right-aligned, and anything else is left-aligned.
                    ' Example: 12.5 parses and goes right.
                    Case C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignGeneral
                        If row = 0 Then
                            fmt.Alignment = StringAlignment.Center
                            ptText.X += (rc.Width / 2)
                        ElseIf col = 0 Then
                            fmt.Alignment = StringAlignment.Near
                            ptText.X += 1
                        Else
                            Dim output As String = text
                            Dim outputvalue As Double = Nothing
                            ' Double.TryParse uses the current culture, so what counts as a number
                            ' follows the machine's number format.
                            If Double.TryParse(output, outputvalue) OrElse
                                text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See Sizing", "", "", "", "") OrElse
                                text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See Mult. Losses", "", "", "", "") OrElse
                                text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "No Solution", "", "", "", "") OrElse
                                text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "N/A", "", "", "", "") OrElse
                                text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See General", "", "", "", "") Then
                                'right aligned
                                fmt.Alignment = StringAlignment.Far
                                ptText.X += (rc.Width - 1)
                            Else
                                'left aligned
                                fmt.Alignment = StringAlignment.Near
                                ptText.X += 1
                            End If
                        End If
                    'LEFT TOP / LEFT CENTER / LEFT BOTTOM
                    Case C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftTop,
                        C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter,
                        C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftBottom
                        fmt.Alignment = StringAlignment.Near
                        ptText.X += 1
                    'RIGHT TOP / RIGHT CENTER / RIGHT BOTTOM
                    Case C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightTop,
                        C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter,
                        C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
                        fmt.Alignment = StringAlignment.Far
                        ptText.X += (rc.Width - 1)
                End Select
            End If
            Using fcBrush As New SolidBrush(fc)
                e.Graphics.DrawString(text, font, fcBrush, ptText, fmt)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Prints the corner cell and then header cells colStart..colEnd along ptt, advancing X by each
    ''' width plus 2. A window outside range prints nothing. ptt is ByRef, so the caller's cursor
    ''' ends past the last header.
    ''' </summary>
    Private Sub PrintGridColumnHeaders(e As PrintPageEventArgs, ByRef ptt As PointF, g As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, colStart As Integer, colEnd As Integer)
        ' do not print if boundaries are crossed
        If colStart < 1 OrElse colStart > colEnd Then Return
        If colEnd >= g.Cols Then Return
        ' print row headers
        PrintCell(e, ptt, g, 0, 0, False, True)
        ' Same plus-2 advance that FindMaxColumn counts.
        ptt.X += g.ColWidth(0) + 2
        ' print columns
        For c As Integer = colStart To colEnd
            PrintCell(e, ptt, g, 0, c, False, True)
            ptt.X += g.ColWidth(c) + 2
        Next c
    End Sub
    ''' <summary>
    ''' Prints each row's header cell downward, advancing Y by the row height only; the cursor is
    ''' ByRef.
    ''' </summary>
    Private Sub PrintGridRowHeaders(e As PrintPageEventArgs, ByRef ptt As PointF, g As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, rowStart As Integer, rowEnd As Integer)
        ' do not print if boundaries are crossed
        If rowStart < 1 OrElse rowStart > rowEnd Then Return
        If rowEnd >= g.Rows Then Return
        ' print rows
        For r As Integer = rowStart To rowEnd
            PrintCell(e, ptt, g, r, 0, True)  'row headers are always printed as headers

            ptt.Y += g.RowHeight(r)
        Next r
    End Sub

    ''' <summary>
    ''' Prints the column headers along the current top and the row headers down the left padding
    ''' below them. It leaves ptt at the first data cell: X past the header column plus 2, and Y
    ''' below the header row plus 2. The row-header column starts at the margin plus padding, not at
    ''' the incoming X.
    ''' </summary>
    Private Sub PrintGridHeaders(e As PrintPageEventArgs, ByRef ptt As PointF, g As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, rowStart As Integer, rowEnd As Integer, colStart As Integer, colEnd As Integer)
        ' page setup
        Dim ptt0 As New PointF(CSng(e.MarginBounds.Left + AFTCustomPagePadding), e.MarginBounds.Top + AFTCustomPagePadding)


        ' total columns and rows
        Dim pw, ph As Integer
        Dim y As Single
        y = ptt.Y
        pw = g.ColWidth(0)
        ph = g.RowHeight(0)
        ' print column headers
        PrintGridColumnHeaders(e, ptt, g, colStart, colEnd)
        ptt.X = ptt0.X
        ptt.Y += ph + 2
        ' print row headers
        PrintGridRowHeaders(e, ptt, g, rowStart, rowEnd)
        ptt.X = ptt0.X + pw + 2
        ptt.Y = y + ph + 2
    End Sub
    ''' <summary>
    ''' Prints the data block row by row, each row starting again at the incoming X. Each cell is
    ''' told whether it lies on the block's first or last row or column, so the outer border gets
    ''' drawn.
    ''' </summary>
    Private Sub PrintGridValues(e As PrintPageEventArgs, ByRef ptt As PointF, g As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, rowStart As Integer, rowEnd As Integer, colStart As Integer, colEnd As Integer)
        ' do not print if boundaries are crossed
        If rowStart < 1 OrElse rowStart > rowEnd Then Return
        If rowEnd >= g.Rows Then Return
        If colStart < 1 OrElse colStart > colEnd Then Return
        If colEnd >= g.Cols Then Return
        ' page setup
        Dim ptt0 As New PointF(CSng(e.MarginBounds.Left + AFTCustomPagePadding), e.MarginBounds.Top + AFTCustomPagePadding)
        Dim x As Single = ptt.X
        ' print rows
        For r As Integer = rowStart To rowEnd
            For c As Integer = colStart To colEnd
                ' Example: block rows 3..5 and columns 2..4 mark cell (3,2) as first row and first
                ' column, and cell (5,4) as last row and last column.
                PrintCell(e, ptt, g, r, c, False, False, (r = rowStart), (c = colStart), (r = rowEnd), (c = colEnd))
                ptt.X += g.ColWidth(c) + 2
            Next c
            ptt.X = x
            ptt.Y += g.RowHeight(r)
        Next r
        ' Returns the cursor to the left padding and leaves a 10-unit gap before the next item.
        ptt.X = ptt0.X : ptt.Y += 10
    End Sub

    ''' <summary>
    ''' State kept between PrintDocumentPage calls: curpage is the page number on the normal route,
    ''' pgCount counts pages emitted, objcount is the next object's index, and imagecount is the
    ''' image to resume at or -1.
    ''' </summary>
    Private curpage As Integer = -1
    Private pgCount As Integer
    Private objcount As Integer
    Private imagecount As Integer = -1
    ''' <summary>
    ''' Fixed area that CalcScaleForFit compares with the print document size.
    ''' </summary>
    Private maxwidth As Integer = 850
    Private maxheight As Integer = 1100
    ''' <summary>
    ''' Grid progress: the index of the grid being printed, whether its block spilled onto a new
    ''' page, and the current row and column windows with their overflow flags. The start values
    ''' restart at the first non-header row and column.
    ''' </summary>
    Private currentGrid As Integer = -1
    Private newGridPage As Boolean = False
    Private colStart As Integer = 1
    Private colEnd As Integer = 0
    Private tooWide As Boolean = False
    Private rowStart As Integer = 1
    Private rowEnd As Integer = 0
    Private tooTall As Boolean = False

    Private Const cellTextPadding As Integer = 1
    Private Const cellWidthPadding As Integer = 2
    Private Const doubleLineHeight As Integer = 2

    ''' <summary>
    ''' Print form created fresh by PrintShowDialog. Its Diagram is this view, and base pages print
    ''' only while it is visible.
    ''' </summary>
    Private frmPrint As PrinterForm
    Private marginOffset As Integer = 200
    Private printAttempt As Integer

    ''' <summary>
    ''' Walks the control tree. For each text box, list box and flex grid it packs the old Tag and
    ''' Font into a two-item array in Tag, then applies the print font. RestoreFonts unpacks that
    ''' array, so each SetFonts needs a matching RestoreFonts on the same tree with Tag left alone
    ''' in between.
    ''' </summary>
    Private Sub SetFonts(ctrl As Control, font As Font, Optional ExtraPadOnHeaderRow As Integer = 0)
        Dim g As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        If TypeOf ctrl Is TextBox Or TypeOf ctrl Is C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Or TypeOf ctrl Is ListBox Then
            ' Tag(0) keeps the old Tag and Tag(1) the old Font.
            ctrl.Tag = New Object() {ctrl.Tag, ctrl.Font}
            ctrl.Font = font
            If TypeOf ctrl Is C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Then
                g = CType(ctrl, C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
                ' Grids auto-size their columns with padding 6 when the parent's name contains
                ' Cost_Report and 4 otherwise. Rows are then auto-sized, and the header row can
                ' get extra height.
                If g.Parent.Name.Contains("Cost_Report") Then
                    g.AutoSizeCols(0, 0, g.Rows - 1, g.Cols - 1, 6, Nothing)
                Else
                    g.AutoSizeCols(0, 0, g.Rows - 1, g.Cols - 1, 4, Nothing)
                End If
                g.AutoSizeRows()
                If ExtraPadOnHeaderRow > 0 Then
                    g.RowHeight(0) = g.RowHeight(0) + ExtraPadOnHeaderRow
                End If
            End If
        End If
        For Each c As Control In ctrl.Controls
            SetFonts(c, font, ExtraPadOnHeaderRow)
        Next c
    End Sub

    ''' <summary>
    ''' Reverses SetFonts: the Font comes back from Tag(1) and the Tag from Tag(0), and grids are
    ''' auto-sized again with the same padding rule.
    ''' </summary>
    Private Sub RestoreFonts(ctrl As Control)
        Dim g As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        If TypeOf ctrl Is TextBox Or TypeOf ctrl Is C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Or TypeOf ctrl Is ListBox Then
            ctrl.Font = ctrl.Tag(1)
            ctrl.Tag = ctrl.Tag(0)
            If TypeOf ctrl Is C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Then
                g = CType(ctrl, C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
                If g.Parent.Name.Contains("Cost_Report") Then
                    g.AutoSizeCols(0, 0, g.Rows - 1, g.Cols - 1, 6, Nothing)
                Else
                    g.AutoSizeCols(0, 0, g.Rows - 1, g.Cols - 1, 4, Nothing)
                End If
                g.AutoSizeRows()
            End If
        End If
        For Each c As Control In ctrl.Controls
            RestoreFonts(c)
        Next c
    End Sub

    Public Function CheckPageinfo(Firstpage As Boolean, pgcount As Integer, objcount As Integer, g As System.Drawing.Graphics) As Boolean
        Dim retval As Boolean

        Return retval

    End Function

    ''' <summary>
    ''' For the DiagramWS or DiagramVS view without a background picture, the print size is the
    ''' content bounds plus 128 in total each way. PrintDocumentTopLeft's 64-unit shift then leaves
    ''' 64 on every side. Example: content at (100,50), 400 by 300, prints from (36,-14) over 528 by
    ''' 428. Otherwise the base size is used.
    ''' </summary>
    Public Overrides ReadOnly Property PrintDocumentSize As SizeF
        Get

            If Me.Name = "DiagramWS" Or Me.Name = "DiagramVS" Then

                If AFTBackgroundImage.Image Is Nothing Then
                    Dim rf As RectangleF
                    rf = MyBase.Document.ComputeBounds
                    rf.Width = rf.Width + 128
                    rf.Height = rf.Height + 128
                    Return rf.Size
                Else
                    Return MyBase.PrintDocumentSize
                End If
            End If
            Return MyBase.PrintDocumentSize
        End Get
    End Property
    ''' <summary>
    ''' Applies the print-format font to the input or output form, chosen by the active primary
    ''' window, then prints through the base. Fonts are restored for the same window choice.
    ''' </summary>
    Public Overrides Sub Print()

        Select Case GlobalMod.FORMMDI.PrimaryWindowActive
            Case GlobalMod.PrimaryWindowEnum.MODEL_DATA_WINDOW
                SetFonts(FORMInput, FORMInput.PrintFormat.Font)
            Case GlobalMod.PrimaryWindowEnum.OUTPUT_WINDOW
                SetFonts(FORMOutput, FORMOutput.PrintFormat.Font)
        End Select

        ' Finally restores the fonts even when printing throws.
        Try
            MyBase.Print()
        Finally
            Select Case GlobalMod.FORMMDI.PrimaryWindowActive
                Case GlobalMod.PrimaryWindowEnum.MODEL_DATA_WINDOW
                    RestoreFonts(FORMInput)
                Case GlobalMod.PrimaryWindowEnum.OUTPUT_WINDOW
                    RestoreFonts(FORMOutput)
            End Select
        End Try


    End Sub
    Protected Overrides Sub PrintView(ByVal g As System.Drawing.Graphics, ByVal clipRect As RectangleF)
        MyBase.PrintView(g, clipRect)

    End Sub

    Public Overrides Sub PrintPreview()
        MyBase.PrintPreview()
    End Sub

    ''' <summary>
    ''' Replaces the base print dialog. It disposes any earlier print form and creates a new one. It
    ''' copies margins (75 where the configured value is not positive), orientation, the paper size
    ''' whose raw kind matches, and the scaling onto the print document. It publishes the document
    ''' through PrinterMod and shows the form modally.
    ''' </summary>
    Protected Overrides Function PrintShowDialog(pd As PrintDocument) As DialogResult
        If frmPrint IsNot Nothing Then frmPrint.Dispose()
        frmPrint = New PrinterForm

        Try
            ' Errors while setting margins or orientation are ignored, and setup continues.
            pd.DefaultPageSettings.Margins.Left = If(AFTPageConfiguration.marginLeft > 0, AFTPageConfiguration.marginLeft, 75)
            pd.DefaultPageSettings.Margins.Top = If(AFTPageConfiguration.marginTop > 0, AFTPageConfiguration.marginTop, 75)
            pd.DefaultPageSettings.Margins.Bottom = If(AFTPageConfiguration.marginBottom > 0, AFTPageConfiguration.marginBottom, 75)
            pd.DefaultPageSettings.Margins.Right = If(AFTPageConfiguration.marginRight > 0, AFTPageConfiguration.marginRight, 75)
            pd.DefaultPageSettings.Landscape = AFTPageConfiguration.Landscape
        Catch ex As Exception

        End Try
        ' When no paper size matches, the printer's default paper stays.
        For i = 0 To pd.PrinterSettings.PaperSizes.Count - 1
            If pd.PrinterSettings.PaperSizes(i).RawKind = AFTPageConfiguration.PaperKind Then
                pd.DefaultPageSettings.PaperSize = pd.PrinterSettings.PaperSizes(i)
                Exit For
            End If
        Next

        ' Scaling is a percentage, so 80 gives PrintScale 0.8.
        Me.PrintScale = CSng(AFTPageConfiguration.Scaling / 100)

        PrinterMod.PrinterDoc = pd
        frmPrint.Diagram = Me
        frmPrint.Visible = False
        frmPrint.TopMost = False
        Return frmPrint.ShowDialog

    End Function

    ''' <summary>
    ''' Without a background picture, printing starts 64 units above and left of the content; with
    ''' one, it starts at the origin.
    ''' </summary>
    Public Overrides ReadOnly Property PrintDocumentTopLeft As System.Drawing.PointF
        Get
            If Me.Name = "DiagramWS" Or Document.Name = "DiagramVS" Then
                If AFTBackgroundImage.Image Is Nothing Then
                    Dim myrectangle As RectangleF = MyBase.Document.ComputeBounds
                    Return New PointF(myrectangle.X - 64, myrectangle.Y - 64)
                Else
                    Return New PointF(0, 0)
                End If
            End If
            Return New PointF(0, 0)
        End Get
    End Property

    ''' <summary>
    ''' Moves every junction and pipe in the document by DeltaX and DeltaY, snapping to the grid.
    ''' The first pass detaches every link from its ports, so moving a junction does not also drag
    ''' pipe ends that get their own points later. The links are left detached when this returns.
    ''' </summary>
    Friend Sub AFTMoveAll(ByVal DeltaX, ByVal DeltaY)

        Dim enum2 As System.Collections.IEnumerator

        enum2 = Me.Document.GetEnumerator()
        Dim ajct As AFTDiagramJunction
        ' Junctions are reached through their image, whose parent supplies the port.
        While (enum2.MoveNext())
            If TypeOf enum2.Current Is AFTDiagramImage Then
                ajct = CType(enum2.Current.Parent, AFTDiagramJunction)
                For Each getlinks As AFTDiagramPipe In ajct.Port.Links
                    getlinks.ToPort = Nothing
                    getlinks.FromPort = Nothing
                Next
            ElseIf TypeOf enum2.Current Is AFTDiagramPipe Then
                Dim pipe As AFTDiagramPipe = CType(enum2.Current, AFTDiagramPipe)
                Dim pslist As New List(Of PointF)
                pipe.RealLink.FromPort = Nothing
                pipe.RealLink.ToPort = Nothing
                pipe.FromPort = Nothing
                pipe.ToPort = Nothing
            End If
        End While


        Dim go As GoObject

        Dim pt, spt As PointF
        Dim pts As List(Of PointF)
        Dim i As Integer
        Dim pipe2 As AFTDiagramPipe
        Dim pt2 As PointF
        Dim enum1 As System.Collections.IEnumerator
        enum1 = Me.Document.GetEnumerator()
        ' Second pass: each junction's centre moves to its snapped target, and each pipe point is
        ' shifted and snapped one by one.
        While (enum1.MoveNext())
            go = enum1.Current
            If (TypeOf go Is AFTDiagramJunction) Then
                pt = go.Center
                spt = New PointF(pt.X + DeltaX, go.Center.Y + DeltaY)
                spt = Me.Grid.SnapPoint(spt, Nothing, Me)
                ' The move targets the snapped point, so the actual shift is rounded to the grid.
                go.DoMove(Me, go.Center, spt)

            ElseIf (TypeOf go Is AFTDiagramPipe) Then
                pipe2 = go
                pts = New List(Of PointF)
                For i = 0 To CType(pipe2.RealLink, Northwoods.Go.GoStroke).PointsCount - 1
                    pt2 = CType(pipe2.RealLink, Northwoods.Go.GoStroke).GetPoint(i)
                    pt = New PointF(pt2.X + DeltaX, pt2.Y + DeltaY)
                    ' Each pipe point is snapped on its own, so bends also stay on the grid.
                    pt = Grid.SnapPoint(pt, go, Me)
                    pts.Add(pt)
                Next
                CType(pipe2.RealLink, Northwoods.Go.GoStroke).SetPoints(pts.ToArray)
            End If
        End While

    End Sub

    ''' <summary>
    ''' Plane rotation of pPoint about pOrigin by Degrees. With Y growing downward on screen, a
    ''' positive angle turns clockwise. Example: (10,0) about (0,0) by 90 gives about (0,10).
    ''' </summary>
    Public Function RotatePoint(ByRef pPoint As PointF, ByRef pOrigin As PointF, Degrees As Single) As PointF
        RotatePoint.X = CSng(pOrigin.X + (System.Math.Cos(D2R(Degrees)) * (pPoint.X - pOrigin.X)) - (System.Math.Sin(D2R(Degrees)) * (pPoint.Y - pOrigin.Y)))
        RotatePoint.Y = CSng(pOrigin.Y + (System.Math.Sin(D2R(Degrees)) * (pPoint.X - pOrigin.X)) + (System.Math.Cos(D2R(Degrees)) * (pPoint.Y - pOrigin.Y)))
    End Function
    ''' <summary>
    ''' Degrees to radians, for example 180 gives pi.
    ''' </summary>
    Public Function D2R(Angle As Single) As Single
        D2R = CSng(Angle / 180 * Math.PI)
    End Function

    ''' <summary>
    ''' Rotates the selected junctions and pipes about a pivot taken from the selection's overall
    ''' bounds. Plain styles turn a quarter; the isometric style turns 118 degrees clockwise or 59
    ''' counterclockwise. The user confirms once if any selected object is locked. Junctions move
    ''' with their whole node. Pipe points are rotated, snapped, and the pipe is then snapped with a
    ''' rotate undo action.
    ''' </summary>
    Friend Sub AFTRotateSelection(Clockwise As Boolean)
        AFTBoundsCompute(True)
        Dim centerall As PointF
        centerall = RENVEVIADiagramGlobal.Centerf(AFTBoundsSelectedAll)

        ' After a quarter turn the old width lies vertically around the pivot, so a pivot Y at or
        ' below half the width becomes half the width plus one cell, leaving the rotated top one
        ' cell below 0. The same applies to X. Example: centre (40,30), bounds 200 by 100, 16-unit
        ' cells give Y 116 and X 66.
        If centerall.Y > (AFTBoundsSelectedAll.Right - AFTBoundsSelectedAll.Left) / 2 Then

        Else
            centerall.Y = centerall.Y + Math.Abs(centerall.Y - (AFTBoundsSelectedAll.Right - AFTBoundsSelectedAll.Left) / 2) + GridCellSize.Width
        End If

        If centerall.X > (AFTBoundsSelectedAll.Bottom - AFTBoundsSelectedAll.Top) / 2 Then

        Else
            centerall.X = centerall.X + Math.Abs(centerall.X - (AFTBoundsSelectedAll.Bottom - AFTBoundsSelectedAll.Top) / 2) + GridCellSize.Width
        End If

        centerall = Me.Grid.SnapPoint(centerall, Nothing, Me)
        ' Isometric style: the pivot jumps to the nearest selected junction centre within one grid
        ' width, unless a junction already sits exactly on it.
        If AFTPipeDrawStyle = AFTPipeDrawStyleEnum.Isometric Then
            Dim NoSnap As Boolean = False
            Dim DistanceMin As Single = Single.MaxValue
            Dim Distance As Single
            Dim BestMatch As PointF = centerall
            For Each go As GoObject In Me.Selection
                If TypeOf go Is AFTDiagramImage Then
                    Dim ajct As AFTDiagramJunction = CType(go.Parent, AFTDiagramJunction)
                    If ajct.Center.Equals(centerall) Then  'do not snap
                        NoSnap = True
                        Exit For
                    End If
                    Distance = Math.Abs(RENVEVIADiagramPipeRealLink.Distance(ajct.Center, centerall))
                    If Distance < DistanceMin Then
                        BestMatch = ajct.Center
                        DistanceMin = Distance
                    End If
                End If
            Next
            If Not NoSnap Then
                ' Example: a junction 5 units from the pivot on a 16-unit grid becomes the pivot.
                If DistanceMin < Me.Grid.Size.Width Then
                    centerall = BestMatch
                End If
            End If
        End If


        Dim targetpt As New PointF(AFTBoundsSelectedAll.Left, AFTBoundsSelectedAll.Top)
        For Each go As GoObject In Me.Selection
            If TypeOf go Is AFTDiagramImage Then
                Dim ajct As AFTDiagramJunction = CType(go.Parent, AFTDiagramJunction)
                ' Only the first locked object prompts. Yes ends the check, and No cancels the
                ' rotation before anything is detached.
                If ajct.AFTJunction.Locked Then
                    If (COMMON.ShowMessage("Some of the objects you are trying to rotate are locked. Do you still want to rotate the objects?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes) Then
                        Exit For
                    Else
                        Exit Sub
                    End If
                End If
            ElseIf TypeOf go Is AFTDiagramPipe Then
                Dim apipe As AFTDiagramPipe = CType(go, AFTDiagramPipe)
                If apipe.AFTPipe.Locked Then
                    If (COMMON.ShowMessage("Some of the objects you are trying to rotate are locked. Do you still want to rotate the objects?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes) Then
                        Exit For
                    Else
                        Exit Sub
                    End If
                End If
            End If
        Next

        ' Every selected pipe is unhooked from its ports before anything moves. Otherwise
        ' moving a junction would drag the connected pipe ends before the pipe's own points
        ' are rotated, and they would be moved twice. They are hooked on again at the end.
        Dim relinks As New List(Of Tuple(Of AFTDiagramPipe, IGoPort, IGoPort))
        For Each go As GoObject In Me.Selection
            If TypeOf go Is AFTDiagramImage Then
                Dim ajct As AFTDiagramJunction = CType(go.Parent, AFTDiagramJunction)
                For Each getlinks As AFTDiagramPipe In ajct.Port.Links
                    ' Ports are captured before they are cleared, so the same ones can be hooked
                    ' on again afterwards.
                    relinks.Add(Tuple.Create(getlinks, getlinks.FromPort, getlinks.ToPort))
                    getlinks.ToPort = Nothing
                    getlinks.FromPort = Nothing
                Next
            ElseIf TypeOf go Is AFTDiagramPipe Then
                ' Selected pipes lose their ports on both the pipe and its real link.
                Dim pipe As AFTDiagramPipe = CType(go, AFTDiagramPipe)
                Dim pslist As New List(Of PointF)
                pipe.RealLink.FromPort = Nothing
                pipe.RealLink.ToPort = Nothing
                pipe.FromPort = Nothing
                pipe.ToPort = Nothing
            End If
        Next

        For Each gdj As GoObject In Me.Selection
            If TypeOf gdj Is AFTDiagramImage Then

                Dim ajct As AFTDiagramJunction = CType(gdj.Parent, AFTDiagramJunction)


                ' Plain clockwise quarter turn maps (x,y) to (cx-(y-cy), cy+(x-cx)). Example:
                ' pivot (100,100) and point (150,100) give (100,150), so a point right of the
                ' pivot goes below it.
                If Clockwise Then
                    If AFTPipeDrawStyle = AFTPipeDrawStyleEnum.Isometric Then
                        ' Isometric clockwise turns 118 degrees and snaps, and the same snap is
                        ' applied again below.
                        targetpt = Me.Grid.SnapPoint(Me.RotatePoint(gdj.Center, centerall, 118), Nothing, Me)
                    Else
                        targetpt = New PointF(centerall.X - (gdj.Center.Y - centerall.Y), centerall.Y + (gdj.Center.X - centerall.X))
                    End If

                Else
                    If AFTPipeDrawStyle = AFTPipeDrawStyleEnum.Isometric Then
                        ' Isometric counterclockwise turns -59 degrees; the snap follows below.
                        targetpt = Me.RotatePoint(gdj.Center, centerall, -59)
                    Else
                        targetpt = New PointF(centerall.X + (gdj.Center.Y - centerall.Y), centerall.Y - (gdj.Center.X - centerall.X))
                    End If

                End If
                targetpt = Me.Grid.SnapPoint(targetpt, Nothing, Me)

                Dim deltax As Single
                Dim deltay As Single
                ' Offset from the image centre to its target, applied to the whole parent
                ' junction.
                deltax = gdj.Center.X - targetpt.X
                deltay = gdj.Center.Y - targetpt.Y


                ' The whole parent junction is shifted by the image's offset, so the
                ' junction's other children keep their place relative to the image. A selected
                ' label is left to the selection by OnBoundsChanged, so it is shifted here.
                gdj.Parent.Center = New PointF(gdj.Parent.Center.X - deltax, gdj.Parent.Center.Y - deltay)
                If Me.Selection.Contains(ajct.AFTLabel) Then ajct.AFTLabel.Position = New PointF(ajct.AFTLabel.Left - deltax, ajct.AFTLabel.Top - deltay)

            ElseIf TypeOf gdj Is AFTDiagramPipe Then
                Dim pipe As AFTDiagramPipe = CType(gdj, AFTDiagramPipe)
                Dim pslist As New List(Of PointF)

                For i = 0 To CType(pipe.RealLink, Northwoods.Go.GoStroke).PointsCount - 1
                    Dim pt As PointF
                    pt = CType(pipe.RealLink, Northwoods.Go.GoStroke).GetPoint(i)
                    If Clockwise Then
                        If AFTPipeDrawStyle = AFTPipeDrawStyleEnum.Isometric Then
                            targetpt = Me.Grid.SnapPoint(RotatePoint(pt, centerall, 118), Nothing, Me)
                        Else
                            targetpt = New PointF(centerall.X - (pt.Y - centerall.Y), centerall.Y + (pt.X - centerall.X))
                        End If
                    Else
                        If AFTPipeDrawStyle = AFTPipeDrawStyleEnum.Isometric Then
                            targetpt = RotatePoint(pt, centerall, -59)
                        Else
                            targetpt = New PointF(centerall.X + (pt.Y - centerall.Y), centerall.Y - (pt.X - centerall.X))
                        End If
                    End If
                    targetpt = Me.Grid.SnapPoint(targetpt, Nothing, Me)
                    pslist.Add(targetpt)

                Next
                ' The rotated, snapped points replace the stroke's points in one call.
                CType(pipe.RealLink, Northwoods.Go.GoStroke).SetPoints(pslist.ToArray)
                ' Clockwise is recorded as the curved 270 rotate action and counterclockwise as
                ' the curved 90 one.
                pipe.AFTSnapToGrid(Me, If(Clockwise, UndoRedoMgr.ActionSetTypeEnum.actionRotatePipeCurved270, UndoRedoMgr.ActionSetTypeEnum.actionRotatePipeCurved90))
            End If
        Next

        ' The junctions' pipes are hooked on again, both ends, to the ports they had.
        For Each relink In relinks
            ' Both ends go back to the ports captured before the move.
            relink.Item1.FromPort = relink.Item2
            relink.Item1.ToPort = relink.Item3
        Next

    End Sub

End Class
