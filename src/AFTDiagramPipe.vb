' Represents one pipe as a Go labeled link whose drawn geometry is the point list of RealLink,
' while the pipe's model data comes from the CPipe held in AFTPipe. Paint calls SetPipeProperties
' before each base paint to choose pen colour, width, dash style and arrowhead for the view being
' drawn. That colour logic shares the cached CurrentColor with the selection handlers and
' InvalidateViewsResetColor. The editing routines for inserting, removing, squaring and snapping
' points read the whole point list, build a new one and write it back with SetPoints, treating
' index 0 and the last index as the link ends. Label placement is kept along a segment by
' LayoutChildren, and 2D snapped points are stored in Point2DOriginal so an isometric conversion
' can later be reversed.
Imports System.Drawing.Drawing2D
Imports Northwoods.Go

''' <summary>
''' Serializable link subclass that also implements AFTDiagramObject, so the workspace can treat it
''' like other diagram objects while Go handles drawing, selection and routing.
''' </summary>
<Serializable> Friend Class AFTDiagramPipe
    Inherits GoLabeledLink
    Implements AFTDiagramObject

    ''' <summary>
    ''' Label used only for the DiagramVR view; when it is Nothing, SetPipeProperties never paints
    ''' the pipe in the selection colour there.
    ''' </summary>
    Private _DiagramVRLabel As AFTDiagramLabel

    ''' <summary>
    ''' Go builds the inner stroke through this factory, and returning RENVEVIADiagramPipeRealLink
    ''' is what lets the snapping and insert code DirectCast RealLink to reach its snap-preference
    ''' and corner-rectangle members.
    ''' </summary>
    Public Overrides Function CreateRealLink() As GoLink
        Dim link As GoLink = New RENVEVIADiagramPipeRealLink
        Return link
    End Function

    Friend Property DiagramVRLabel() As AFTDiagramLabel
        Get
            Return _DiagramVRLabel
        End Get
        Set(ByVal value As AFTDiagramLabel)
            _DiagramVRLabel = value
        End Set
    End Property

#Region "junction variables"

    ''' <summary>
    ''' Backing store for AFTPipe; it has to be assigned before the pipe is deselected, reshaped or
    ''' made orthogonal, because those paths read its members directly.
    ''' </summary>
    Private mAFTPipe As CPipe

    Friend Property AFTJunction() As CJctCommon Implements AFTDiagramObject.AFTJunction 'grid-typed junctions only
        Get
            Dim res As New CJctCommon
            Return res
        End Get
        Set(ByVal Value As CJctCommon)
        End Set
    End Property


#End Region 'junction variables

#Region "Drawing and Printing"
    ''' <summary>
    ''' Keyed by point index and filled by AFTSnapToGridISOFrom2d with the snapped 2D positions;
    ''' being sorted, its values come back in point order when AFTSnapToGrid2DFromISO restores them.
    ''' </summary>
    Friend Property Point2DOriginal As New SortedDictionary(Of Integer, PointF)

    ''' <summary>
    ''' These three defaults (dark gray, solid, width 3) are applied only when the pipe is painted
    ''' in the DiagramVR view.
    ''' </summary>
    Friend Property ColorMapColor As Color = Color.DarkGray
    Friend Property ColorMapDashStyle As DashStyle = DashStyle.Solid
    Friend Property ColorMapLineThickness As Integer = 3

    ''' <summary>
    ''' Selection handles and hit feedback attach to the inner stroke instead of the whole link
    ''' group with its label.
    ''' </summary>
    Public Overrides ReadOnly Property SelectionObject() As GoObject
        Get
            Return RealLink
        End Get
    End Property
#End Region 'Drawing and Printing

    Friend Property AFTJunctionType As GlobalMod.JunctionTypeEnum Implements AFTDiagramObject.AFTJunctionType
        Get
            Return Nothing
        End Get
        Set(ByVal Value As GlobalMod.JunctionTypeEnum)
        End Set
    End Property

    ''' <summary>
    ''' Returns the same child that Label finds; SetPipeProperties compares the view selection
    ''' against it to paint the pipe in the selection colour.
    ''' </summary>
    Friend Property AFTLabel() As AFTDiagramLabel Implements AFTDiagramObject.AFTLabel
        Get
            Return Label
        End Get
        Set(ByVal Value As AFTDiagramLabel)
        End Set
    End Property

    Private mAFTLabelAlign As AFTDiagramAlign

    Friend Property AFTLabelAlign() As AFTDiagramAlign Implements AFTDiagramObject.AFTLabelAlign
        Get
            Return mAFTLabelAlign
        End Get
        Set(ByVal value As AFTDiagramAlign)
            mAFTLabelAlign = value
        End Set
    End Property

    ''' <summary>
    ''' Annotation that travels with this pipe: OnBoundsChanged shifts it, and its leader line, by
    ''' the same delta whenever the pipe moves.
    ''' </summary>
    Friend AFTAnchoredAnnotation As RENVEVIADiagramAnnotation

    ''' <summary>
    ''' Reset to False at the start of every SetPipeProperties and set True only when this pipe's
    ''' label is the single selected object; Paint then shows the lock image for a non-movable pipe.
    ''' </summary>
    Private PaintLock As Boolean

    Friend Property AFTPipe() As CPipe Implements AFTDiagramObject.AFTPipe
        Get
            Return mAFTPipe
        End Get
        Set(ByVal value As CPipe)
            mAFTPipe = value
        End Set
    End Property


    ''' <summary>
    ''' Constant tag that lets callers holding an AFTDiagramObject tell pipes apart from other
    ''' diagram objects.
    ''' </summary>
    Friend ReadOnly Property AFTType() As AFTDiagramObjectType Implements AFTDiagramObject.AFTType
        Get
            Return AFTDiagramObjectType.Pipe
        End Get
    End Property

    ''' <summary>
    ''' Moves dependent items along with the pipe by the change in top-left corner. Example: old
    ''' bounds at (100,50), new Left 130 and Top 50, so the anchored annotation, its line and the VR
    ''' label X all move 30 right and 0 down.
    ''' </summary>
    Protected Overrides Sub OnBoundsChanged(ByVal old As RectangleF)
        MyBase.OnBoundsChanged(old) 'sets up boundschanged on goLink


        ' Only a change of location matters here; a resize that keeps the same top-left corner
        ' leaves annotations and VR label coordinates untouched.
        If old.Location = Bounds.Location Then
        Else
            ' Any exception in this bookkeeping is swallowed, so the base bounds change still
            ' takes effect even if the annotation lookup fails.
            Try
                ' The annotation is moved only when it names this very pipe: its anchor tag is
                ' positive, its anchor type is 2, and the pipe found for that tag has this object
                ' as its GoPipe.
                If AFTAnchoredAnnotation Is Nothing Then
                ElseIf AFTAnchoredAnnotation.RENVEVIAAnnotation.AnchorObjTag > 0 And AFTAnchoredAnnotation.RENVEVIAAnnotation.AnchorType = 2 AndAlso PipeObj(PipeIndexFromTag(AFTAnchoredAnnotation.RENVEVIAAnnotation.AnchorObjTag)).GoPipe Is Me Then
                    ' An annotation that is itself in the workspace selection moves with the
                    ' selection, so shifting it here as well would move it twice.
                    If FORMWorkspace.DiagramWS.Selection.Contains(AFTAnchoredAnnotation) Then
                    Else
                        'the line will move this text.

                        AFTAnchoredAnnotation.Top = AFTAnchoredAnnotation.Top + (Top - old.Top)
                        ' Left and Top are shifted separately for the annotation and for its Line,
                        ' so the text and its connecting line keep the same offset from the pipe.
                        AFTAnchoredAnnotation.Left = AFTAnchoredAnnotation.Left + (Left - old.Left)
                        AFTAnchoredAnnotation.Line.Top = AFTAnchoredAnnotation.Line.Top + (Top - old.Top)
                        AFTAnchoredAnnotation.Line.Left = AFTAnchoredAnnotation.Line.Left + (Left - old.Left)
                    End If
                End If

                ' The VR label coordinates live on the model pipe, so they are updated only when a
                ' CPipe is attached.
                If AFTPipe Is Nothing Then
                Else
                    ' A coordinate equal to -999999 is skipped, so that exact value is kept
                    ' instead of being shifted by the move delta.
                    If AFTPipe.VRLabelX = -999999 Then
                    Else
                        AFTPipe.VRLabelX += (Me.Left - old.Left)
                    End If
                    If AFTPipe.VRLabelY = -999999 Then
                    Else
                        AFTPipe.VRLabelY += (Me.Top - old.Top)
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ' All this constructor does is create the link label
    Public Sub New(ByVal labelText As String)
        ' initialize link
#Region "AFT GO Connection Code"

        ' A hidden but selectable and movable GoText fills the mid-label slot; the visible text is
        ' the separate AFTDiagramLabel added below.
        Dim pt As GoText = New GoText
        pt.Selectable = True
        pt.AutoResizes = True : pt.Editable = False
        pt.Movable = True : pt.Visible = False
        Movable = True
        MidLabel = pt

        ' Straight line style with no node avoidance; the End adjusting style keeps the user's
        ' intermediate points and lets only the ends follow when connected nodes move.
        AvoidsNodes = False
        AdjustingStyle = GoLinkAdjustingStyle.End
        Style = GoStrokeStyle.Line
        Curviness = 100

        ' The label is added as an ordinary child, which is how the Label property later finds it
        ' by scanning the children for this type.
        Dim lbl As AFTDiagramLabel = New AFTDiagramLabel(Me)
        lbl.Text = labelText : lbl.Editable = False : lbl.Movable = True
        Add(lbl)
        ' don't draw a line because it's confusing
        Label.ConnectionColor = Color.Empty : Label.Bordered = False
        ' label should not be clickable ... the whole link should be clickable
        PickableBackground = False
        ' A (0,-20) offset starts the label 20 units above its connection point on the pipe;
        ' PositionLinkLabel recomputes this offset once the user drags the label.
        Label.Offset = New SizeF(0, -20)

        ' Ties the label to the view named DiagramWS, the same name Paint tests to decide whether
        ' to draw the lock image.
        Label.ViewName = "DiagramWS"
#End Region

        ' Initial pen colour only; the first SetPipeProperties call replaces it with the model or
        ' workspace colour.
        PenColor = Color.Gray

    End Sub


#Region "AFT Designed Properties"

    Public Overrides Sub SetSpotLocation(ByVal spot As Integer, ByVal newp As PointF)
        MyBase.SetSpotLocation(spot, newp)

    End Sub

    Public Overrides Property Selectable() As Boolean
        Get
            Return MyBase.Selectable
        End Get
        Set(ByVal value As Boolean)
            MyBase.Selectable = value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Keeps each label child attached to the pipe whenever Go lays out the children of the link.
    ''' </summary>
    Public Overrides Sub LayoutChildren(ByVal childchanged As GoObject)

        ' While the link is still initializing its points may not exist yet, so label positioning
        ' is skipped entirely.
        If Initializing Then
            Exit Sub
        End If

        MyBase.LayoutChildren(childchanged)
        '/// Position link label on LinkObject's link.
        For Each obj As GoObject In Me
            ' Children that are not IAFTLabel pass Nothing, which PositionLinkLabel ignores, so
            ' only real labels are moved.
            Dim newLabel As IAFTLabel = Nothing
            If TypeOf obj Is IAFTLabel Then
                newLabel = CType(obj, IAFTLabel)
            End If
            PositionLinkLabel(newLabel, childchanged)
        Next obj


    End Sub

    ''' <summary>
    ''' Returns True when any vertex lies in the rectangle or when any segment crosses it; an
    ''' exception is reported as False.
    ''' </summary>
    Public Function PipeIntersectsRectangle(ByVal rect As RectangleF) As Boolean

        Try
            Dim pnt As New PointF
            Dim mylink As GoStroke = Me.RealLink

            ' Growing the rectangle by 1 on every side counts points lying exactly on the border.
            ' Example: (0,0,10,10) becomes (-1,-1,12,12).
            rect.Inflate(1, 1)

            ' Segments run from point seg to seg+1, so the loop stops at PointsCount-2; a link
            ' with fewer than two points returns False.
            For seg As Integer = 0 To RealLink.PointsCount - 2
                Dim startpt As PointF = mylink.GetPoint(seg)
                Dim endpt As PointF = mylink.GetPoint(seg + 1)
                If rect.Contains(startpt) Or rect.Contains(endpt) Then Return True
                If SegemntIntersectsRectangle(startpt, endpt, rect) Then Return True
            Next

            Return False

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Because a rectangle is convex, the whole polyline is inside once every vertex is inside, so
    ''' only the vertices need testing.
    ''' </summary>
    Public Function PipeIsInRectangle(ByVal rect As RectangleF) As Boolean
        Try

            Dim pnt As New PointF     'the test point to be moved

            Dim mylink As GoStroke = Me.RealLink

            rect.Inflate(1, 1)

            For i As Integer = 0 To RealLink.PointsCount - 1
                pnt = mylink.GetPoint(i)
                If rect.Contains(pnt) Then
                Else
                    Return False
                End If

            Next
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Normalises two points into the min corner and max corner, then clamps every coordinate below
    ''' 0 up to 0. Example: p1 (5,-3) and p2 (-2,8) give min (0,0) and max (5,8).
    ''' </summary>
    Friend Function AFTGetMinMaxPoints(ByVal p1 As PointF, ByVal p2 As PointF) As PointF()

        Dim minx As Single : Dim maxx As Single
        Dim miny As Single : Dim maxy As Single
        If p1.X > p2.X Then
            minx = p2.X : maxx = p1.X
        Else
            minx = p1.X : maxx = p2.X
        End If
        If p1.Y > p2.Y Then
            miny = p2.Y : maxy = p1.Y
        Else
            miny = p1.Y : maxy = p2.Y
        End If
        If minx < 0 Then minx = 0
        If miny < 0 Then miny = 0
        If maxx < 0 Then maxx = 0
        If maxy < 0 Then maxy = 0
        Return {New PointF(minx, miny), New PointF(maxx, maxy)}
    End Function


    ''' <summary>
    ''' Clearing the cache makes the next SetPipeProperties derive the colour again from the model
    ''' or workspace preference before the views repaint.
    ''' </summary>
    Public Sub InvalidateViewsResetColor()
        CurrentColor = Nothing
        InvalidateViews()
    End Sub

    ''' <summary>
    ''' Later steps override earlier ones: base colour, then the workspace link colour, then the
    ''' selection colour, then width and dash, then arrows. An exception anywhere is swallowed, so
    ''' the settings made before it stay in place.
    ''' </summary>
    Public Sub SetPipeProperties(ByVal view As GoView)
        ' always be in the foreground Pen.Color = Color.FromArgb(128, Color.Black)
        Dim J As Single = 2
        Dim ArrowSize As Single
        PaintLock = False
        Try
            Dim tempRect As New GoRectangle

            ' Exits before any pen change while the link is still being built.
            If Initializing Then Exit Sub
            ' With no cached colour, the model's PipeColor is used when set and the workspace
            ' PipeColor otherwise, and the result is cached so later paints and selections reuse
            ' it.
            If CurrentColor.IsEmpty = True Then
                If AFTPipe.PipeColor = Color.Empty Then
                    If Pen.Color = WorkspacePref.PipeColor Then
                    Else
                        Pen.Color = WorkspacePref.PipeColor
                    End If
                Else
                    If Pen.Color = AFTPipe.PipeColor Then
                    Else
                        Pen.Color = AFTPipe.PipeColor
                    End If
                End If
                CurrentColor = Pen.Color
            Else
                If Pen.Color = CurrentColor Then
                Else
                    Pen.Color = CurrentColor
                End If
            End If

            '//should we use map color in the diagram workspace?
            If view.Name = FORMWorkspace.DiagramWS.Name Then
                If AFTPipe Is Nothing Then

                ElseIf AFTPipe.WkspLinkPipeColor.IsEmpty Then

                Else
                    Pen.Color = AFTPipe.WkspLinkPipeColor
                End If
            End If

            ' Width and dash rules are shared by the workspace and by the view named DiagramMap.
            If view.Name = FORMWorkspace.DiagramWS.Name Or view.Name = "DiagramMap" Then
                'Paint selection in diagram or DiagramMap

                If view.Selection.Count = 1 And view.Selection.Contains(AFTLabel) Then
                    'this paints the selected pipe correctly
                    Pen.Color = view.PrimarySelectionColor
                    PaintLock = True
                End If
                ' A PipeThickness of -1 means the width comes from GetPipeThickness; any other
                ' value is used as the pen width as is.
                If AFTPipe.PipeThickness = -1 Then
                    Pen.Width = GetPipeThickness(AFTPipe)
                Else
                    Pen.Width = AFTPipe.PipeThickness
                End If

                If AFTPipe.ShowOnWorkspace = AFTDiagramPipeVisibility.FullVisibility Then
                    ' Dashed drawing needs all three: full visibility, UseClosedSymbols equal to
                    ' -1, and a status of New, Deleted or Unmodeled; such pipes also get width J.
                    ' Every other combination ends up solid.
                    If WorkspacePref.UseClosedSymbols = -1 And (AFTPipe.ModelStatus = eModelStatus.NewPipe Or AFTPipe.ModelStatus = eModelStatus.DeletedPipe Or AFTPipe.ModelStatus = eModelStatus.UnmodeledPipe) Then
                        If AFTPipe.ModelStatus = eModelStatus.NewPipe Or AFTPipe.ModelStatus = eModelStatus.DeletedPipe Or AFTPipe.ModelStatus = eModelStatus.UnmodeledPipe Then
                            Pen.Width = J
                            If Pen.DashStyle = WorkspacePref.ClosedPipeStyle Then
                            Else
                                Pen.DashStyle = WorkspacePref.ClosedPipeStyle
                            End If
                        Else
                            If Pen.DashStyle = Drawing.Drawing2D.DashStyle.Solid Then
                            Else
                                Pen.DashStyle = Drawing.Drawing2D.DashStyle.Solid
                            End If

                        End If
                    Else
                        If Pen.DashStyle = Drawing.Drawing2D.DashStyle.Solid Then
                        Else
                            Pen.DashStyle = Drawing.Drawing2D.DashStyle.Solid
                        End If
                    End If
                Else
                    If Pen.DashStyle = Drawing.Drawing2D.DashStyle.Solid Then
                    Else
                        Pen.DashStyle = Drawing.Drawing2D.DashStyle.Solid
                    End If
                End If
            ElseIf view.Name = FORMVisual.DiagramVR.Name Then 'Paint in DiagramVR
                If Pen.Color = ColorMapColor Then
                Else
                    Pen.Color = ColorMapColor
                End If

                If DiagramVRLabel Is Nothing Then
                ElseIf view.Selection.Count = 1 AndAlso view.Selection.Contains(DiagramVRLabel) Then
                    Pen.Color = FORMWorkspace.DiagramWS.PrimarySelectionColor
                End If
                If Pen.Width = ColorMapLineThickness Then
                Else
                    Pen.Width = ColorMapLineThickness
                End If
                If Pen.DashStyle = ColorMapDashStyle Then
                Else
                    Pen.DashStyle = ColorMapDashStyle
                End If
            End If


            ' ArrowsOnPipes is a percentage that scales the arrow against the pen width. Example:
            ' ArrowsOnPipes 50 and width 3 give ArrowSize 0.5, arrow width 3*0.5+3 = 4.5, and
            ' shaft and head length 9; a closed-status pipe with J = 2 gets width 3 and length 6.
            If WorkspacePref.ArrowsOnPipes > 0 Then
                If AFTPipe.ModelStatus = eModelStatus.NewPipe Or AFTPipe.ModelStatus = eModelStatus.DeletedPipe Or AFTPipe.ModelStatus = eModelStatus.UnmodeledPipe Then
                    ToArrow = True
                    ArrowSize = WorkspacePref.ArrowsOnPipes / 100
                    ToArrowWidth = J * (ArrowSize) + J
                    ArrowSize = ArrowSize * 2 / 1.5
                    ToArrowShaftLength = 2 * ToArrowWidth
                    ToArrowLength = 2 * ToArrowWidth
                Else
                    ToArrow = True
                    ArrowSize = WorkspacePref.ArrowsOnPipes / 100
                    ToArrowWidth = Pen.Width * (ArrowSize) + Pen.Width
                    ArrowSize = ArrowSize * 2 / 1.5
                    ToArrowShaftLength = 2 * ToArrowWidth
                    ToArrowLength = 2 * ToArrowWidth
                End If
            Else
                ' With arrows turned off the three arrow dimensions are reset to 0 along with the
                ' flag.
                ToArrow = False
                ToArrowWidth = Nothing
                ToArrowShaftLength = Nothing
                ToArrowLength = Nothing
            End If
        Catch ex As Exception
        End Try


    End Sub

#Region "Section Variables"

    Private mColorBlend As ColorBlend

    Friend Property ColorBlend As ColorBlend
        Get
            Return mColorBlend
        End Get
        Set(ByVal value As ColorBlend)
            mColorBlend = value
        End Set
    End Property

    Friend Property SectionCoords As Dictionary(Of Integer, List(Of PointF))
    Friend Property SectionGaps As Dictionary(Of Integer, List(Of PointF))
    Friend Property SectionEnds As Dictionary(Of Integer, List(Of PointF))
    Friend Property SectionTriangles As Dictionary(Of Integer, List(Of PointF()))

    ''' <summary>
    ''' Set by AddSelectionHandles and OnGotSelection and cleared by OnLostSelection.
    ''' </summary>
    Private Selected As Boolean
    ''' <summary>
    ''' Pen colour cache shared by SetPipeProperties (fills it when empty), OnGotSelection
    ''' (selection colour), OnLostSelection (model or workspace colour) and
    ''' InvalidateViewsResetColor (empties it).
    ''' </summary>
    Private CurrentColor As Color = Color.Empty

    ''' <summary>
    ''' When zoomed below the greek scale on screen, the pipe is drawn with whatever pen it already
    ''' has and no property setup. Otherwise the pen is set up and the pipe painted, and in the
    ''' DiagramWS and DiagramVR views the setup and paint are done a second time.
    ''' </summary>
    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As GoView)
        If view.DocScale < view.PaintGreekScale And Not view.IsPrinting Then
            MyBase.Paint(g, view)
        Else
            SetPipeProperties(view)
            MyBase.Paint(g, view)
            If view.Name = "DiagramWS" Then
                SetPipeProperties(view)
                MyBase.Paint(g, view)
                ' VB evaluates And before Or, so the lock shows for a non-movable pipe when
                ' PaintLock is set, or lock state is All, or lock state is Selected and the model
                ' pipe is selected. Example: label at (200,100) and a 16-wide image draw the image
                ' at (176,96).
                If Movable Then
                ElseIf PaintLock Or FORMWorkspace.ShowLockState = WorkspaceForm.ShowLockStateEnum.All Or FORMWorkspace.ShowLockState = WorkspaceForm.ShowLockStateEnum.Selected And AFTPipe.Selected Then
                    g.DrawImageUnscaled(FORMWorkspace.LockImage, CInt(Label.Location.X - FORMWorkspace.LockImage.Width - 8), CInt(Label.Location.Y - 4))
                End If
            ElseIf view.Name = "DiagramVR" Then
                SetPipeProperties(view)
                MyBase.Paint(g, view)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Has two modes. When the label itself moved, it records where it sits relative to the nearest
    ''' point on the pipe; when something else changed, it puts the label back at its connection
    ''' point plus that stored offset.
    ''' </summary>
    Private Sub PositionLinkLabel(ByVal l As IAFTLabel, ByVal childchanged As GoObject)
        If l Is Nothing Then
        Else
            If l Is childchanged Then
                Dim labelCenter As PointF = childchanged.Center
                Dim mylink As GoStroke = RealLink
                ' Starts higher than any realistic squared distance so the first segment always
                ' becomes the closest.
                Dim closestDistance As Single = 1.0E+21F
                Dim closestPoint As New PointF
                Dim closestSegment As Integer = -1
                Dim numPoints As Integer = mylink.PointsCount
                For seg As Integer = 0 To numPoints - 2
                    Dim segStart As PointF = mylink.GetPoint(seg)
                    Dim segEnd As PointF = mylink.GetPoint(seg + 1)
                    Dim nearest As PointF
                    GoStroke.NearestPointOnLine(segStart, segEnd, labelCenter, nearest)
                    ' Squared distances are enough for picking the nearest segment, which avoids a
                    ' square root per segment.
                    Dim dist As Single = (nearest.X - labelCenter.X) * (nearest.X - labelCenter.X) + (nearest.Y - labelCenter.Y) * (nearest.Y - labelCenter.Y)
                    If dist < closestDistance Then
                        closestDistance = dist
                        closestPoint = nearest
                        closestSegment = seg
                    End If
                Next
                ' With fewer than two points no segment is found, and the label keeps its previous
                ' offset, segment and percentage.
                If closestSegment > -1 Then
                    ' Example: segment (0,0)-(100,0) and label centre (40,20) give nearest point
                    ' (40,0), offset (0,20), segment 0 and SegmentPercentage 40.
                    l.Offset = New SizeF(labelCenter.X - closestPoint.X, labelCenter.Y - closestPoint.Y)
                    l.Segment = closestSegment
                    Dim firstPoint As PointF = mylink.GetPoint(closestSegment)
                    Dim nextPoint As PointF = mylink.GetPoint(closestSegment + 1)
                    Dim onLine As PointF = closestPoint
                    Dim partLength As Double = Math.Sqrt((firstPoint.X - onLine.X) * (firstPoint.X - onLine.X) + (firstPoint.Y - onLine.Y) * (firstPoint.Y - onLine.Y))
                    Dim segLength As Double = Math.Sqrt((firstPoint.X - nextPoint.X) * (firstPoint.X - nextPoint.X) + (firstPoint.Y - nextPoint.Y) * (firstPoint.Y - nextPoint.Y))
                    ' A zero-length segment gets percentage 0 instead of a division by zero.
                    If segLength <= 0 Then
                        l.SegmentPercentage = 0
                    Else
                        l.SegmentPercentage = CSng(partLength * 100 / segLength)
                    End If
                End If
            Else
                ' Re-centres the label on its own connection point shifted by the offset recorded
                ' when it was last dragged.
                Dim offset As SizeF = l.Offset
                Dim connectPoint As PointF = l.LinkLabelConnectionPoint
                DirectCast(l, GoObject).Center = New PointF(connectPoint.X + offset.Width, connectPoint.Y + offset.Height)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads and writes go through Label, which never returns Nothing; with no label child it hands
    ''' back a new detached label on each call, so a written value is not kept.
    ''' </summary>
    Friend Property Text() As String
        Get
            Dim lbl As GoText = Label
            If lbl IsNot Nothing Then
                Return lbl.Text
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            Dim lbl As GoText = Label
            If lbl IsNot Nothing Then
                lbl.Text = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the first AFTDiagramLabel child, or a new label with no owner when the link has
    ''' none.
    ''' </summary>
    Friend ReadOnly Property Label() As AFTDiagramLabel
        Get
            For Each obj As GoObject In Me
                Dim lbl As AFTDiagramLabel = Nothing
                If TypeOf obj Is AFTDiagramLabel Then
                    lbl = CType(obj, AFTDiagramLabel)
                End If
                If lbl IsNot Nothing Then
                    Return lbl
                End If
            Next
            Return New AFTDiagramLabel(Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Marks the pipe selected in every case, but only a movable pipe gets Go's handles, so a
    ''' locked pipe cannot be reshaped by dragging.
    ''' </summary>
    Public Overrides Sub AddSelectionHandles(ByVal sel As GoSelection, ByVal selectedObj As GoObject)
        Selected = True
        If Movable Then
            MyBase.AddSelectionHandles(sel, selectedObj)
        End If
    End Sub

    ''' <summary>
    ''' Both the pen and the cache are set to the view's selection colour, so SetPipeProperties
    ''' keeps painting that colour until the pipe is deselected.
    ''' </summary>
    Public Overrides Sub OnGotSelection(ByVal selection As GoSelection)
        MyBase.OnGotSelection(selection)
        Selected = True
        If Pen.Color <> selection.View.PrimarySelectionColor Then
            Pen.Color = selection.View.PrimarySelectionColor
        End If
        CurrentColor = selection.View.PrimarySelectionColor
    End Sub

    ''' <summary>
    ''' Restores the model PipeColor, or the workspace PipeColor when the model's is empty, and
    ''' caches it; AFTPipe must be set for this to run.
    ''' </summary>
    Public Overrides Sub OnLostSelection(ByVal selection As GoSelection)
        MyBase.OnLostSelection(selection)
        Selected = False
        If AFTPipe.PipeColor = Color.Empty Then
            If Pen.Color <> WorkspacePref.PipeColor Then
                Pen.Color = WorkspacePref.PipeColor
            End If
            CurrentColor = WorkspacePref.PipeColor
        Else
            If Pen.Color <> AFTPipe.PipeColor Then
                Pen.Color = AFTPipe.PipeColor
            End If
            CurrentColor = AFTPipe.PipeColor
        End If
    End Sub

    ''' <summary>
    ''' Context-menu handler: finds the view from the menu item, selects this pipe in it, then shows
    ''' properties; without a view it does nothing.
    ''' </summary>
    Friend Sub Properties_Command(ByVal sender As Object, ByVal e As EventArgs)
        Dim view As GoView = GoContextMenu.FindView(CType(sender, MenuItem))
        If view Is Nothing Then Exit Sub
        view.Selection.Select(Me)
        ShowProperties()
    End Sub
#End Region 'Section Variables

    Friend Sub ShowProperties()
        ShowMessage("Properties for FlowLink NYI", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub


    ''' <summary>
    ''' Returns the index of the segment with the greatest length; ties keep the earlier index and a
    ''' link with fewer than two points gives 0. Example: points (0,0),(10,0),(10,30) have lengths
    ''' 10 and 30, so the result is 1.
    ''' </summary>
    Friend Function LongestSegment() As Integer
        Dim LongestSeg = 0
        Dim Longest = 0.0F
        Dim length As Single
        For I = 0 To RealLink.PointsCount - 2
            Dim mypoint = RealLink.GetPoint(I)
            length = Math.Sqrt(Math.Pow(mypoint.X - RealLink.GetPoint(I + 1).X, 2) + Math.Pow(RealLink.GetPoint(I).Y - RealLink.GetPoint(I + 1).Y, 2))
            If Longest < length Then
                Longest = length
                LongestSeg = I
            End If
        Next
        Return LongestSeg
    End Function
#Region "Insert Segment Method 1 Comment Extensively"

    ''' <summary>
    ''' Only the first insert uses the last click position; each further insert goes to the current
    ''' longest segment, since the click only marks one place.
    ''' </summary>
    Friend Sub InsertPoint(ByVal Points As Integer, v As AFTDiagram)
        For I = 1 To Points
            If I > 1 Then
                Me.InsertPoint(v, True)
            Else
                Me.InsertPoint(v, False)
            End If

        Next
    End Sub
    ''' <summary>
    ''' Adds a vertex in a way that fits the view's pipe draw style: a midpoint for plain lines,
    ''' square bends for orthogonal pipes, and a grid-snapped midpoint for isometric pipes.
    ''' </summary>
    Friend Sub InsertPoint(v As AFTDiagram, ByVal useLongestSegment As Boolean)
        '// determine where in the point array the point should be inserted
        If v.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.line Then
            '    //for nonIso lines - Line, Orthogonal, etc.
            Dim mylink As GoStroke = RealLink
            ' The last mouse position picks the segment unless it is negative or the caller forces
            ' the longest segment.
            Dim loc As PointF = v.LastInput.DocPoint
            Dim Insertat As Integer
            If loc.X < 0 Or loc.Y < 0 Or useLongestSegment Then
                Insertat = LongestSegment()
            Else
                Insertat = mylink.GetSegmentNearPoint(loc)
            End If
            ' A miss from GetSegmentNearPoint, returned as -1, falls back to the first segment.
            If Insertat = -1 Then Insertat = 0
            ' The new vertex is the midpoint of the chosen segment and goes in right after its
            ' start point. Example: segment (0,0)-(40,20) gets (20,10).
            Dim mid = New PointF((mylink.GetPoint(Insertat).X + mylink.GetPoint(Insertat + 1).X) / 2, (mylink.GetPoint(Insertat).Y + mylink.GetPoint(Insertat + 1).Y) / 2)
            mylink.InsertPoint(Insertat + 1, mid)
        ElseIf v.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal Then
            'attempt to make insert a vertex in the middle of segment instead of rounding the corner when inserted in a corner
            'a similar modification should be considered for the case of Remove Segment (i.e. remove vertex in the middle of a segment)
            Dim mylink As GoStroke = RealLink
            ' A straight two-point pipe becomes a U offset by one cell width plus 2 across its
            ' direction. Example: horizontal (0,0)-(100,0) with cell width 10 becomes
            ' (0,0),(0,12),(100,12),(100,0).
            If RealLink.PointsCount = 2 Then
                Dim startPoint As PointF = mylink.GetPoint(0)
                Dim endpoint As PointF = mylink.GetPoint(1)
                'is pipe horizontal
                If startPoint.Y = endpoint.Y Then
                    mylink.SetPoints({startPoint, New PointF(startPoint.X, startPoint.Y + v.GridCellSize.Width + 2),
                                      New PointF(endpoint.X, endpoint.Y + v.GridCellSize.Width + 2), endpoint})
                Else
                    mylink.SetPoints({startPoint, New PointF(startPoint.X + v.GridCellSize.Width + 2, startPoint.Y),
                                 New PointF(endpoint.X + v.GridCellSize.Width + 2, endpoint.Y), endpoint})
                End If
            ElseIf RealLink.PointsCount > 2 Then
                ' The vertex at InsertAt is replaced, and it needs neighbours on both sides;
                ' LongestSegment never exceeds PointsCount-2, and raising 0 to 1 keeps InsertAt-1
                ' valid.
                Dim InsertAt As Integer = LongestSegment()
                If InsertAt = 0 Then InsertAt = 1 'first insert must be at index 1 for two point pipes
                Dim endPoint2 As PointF = mylink.GetPoint(InsertAt)
                Dim startPoint As PointF = mylink.GetPoint(InsertAt - 1)
                Dim endpoint As PointF = mylink.GetPoint(InsertAt + 1)
                ' The bends are the midpoints of the two segments meeting at the replaced vertex,
                ' so the corner is cut halfway along each leg.
                Dim bend1 As PointF = RENVEVIADiagramPipeRealLink.MidPoint(startPoint, endPoint2)
                Dim bend2 As PointF = RENVEVIADiagramPipeRealLink.MidPoint(endPoint2, endpoint)
                Dim r As RectangleF = AFTDiagram.AFTGetRectangleFrom2Points(bend1, bend2)
                '//corner is any corner of bounding rectangle
                Dim corner = New PointF(r.Left, r.Top)
                ' Tries the corners of the rectangle spanned by the bends and uses the first one
                ' not already on the stroke; if all four are on it the link is left unchanged.
                ' Example: (0,0),(0,40),(40,40) gives bends (0,20) and (20,40), and the free
                ' corner (20,20) yields (0,0),(0,20),(20,20),(20,40),(40,40).
                If mylink.ContainsPoint(corner) Then
                    corner = New PointF(r.Right, r.Top)
                    If mylink.ContainsPoint(corner) Then
                        corner = New PointF(r.Left, r.Bottom)
                        If mylink.ContainsPoint(corner) Then
                            corner = New PointF(r.Right, r.Bottom)
                            If mylink.ContainsPoint(corner) Then
                                Exit Sub
                            End If
                        End If
                    End If
                End If

                '/ Now replace old segment with two new segments
                Dim pts = New List(Of PointF)
                For I = 0 To mylink.PointsCount - 1
                    If I = InsertAt Then
                        pts.Add(bend1) : pts.Add(corner) : pts.Add(bend2)
                    Else
                        pts.Add(mylink.GetPoint(I))
                    End If
                Next
                mylink.SetPoints(pts.ToArray())
            End If

        ElseIf v.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
            '/ determine where in the point array the point should be inserted'
            Dim mylink As GoStroke = RealLink
            ' The loop below replaces the GetSegmentNearPoint result with the index of the vertex
            ' nearest the click.
            Dim IntInsert As Integer = mylink.PointsCount - 2
            Dim loc As PointF = v.LastInput.DocPoint
            IntInsert = mylink.GetSegmentNearPoint(loc)
            Dim value As Single = Single.MaxValue
            Dim value2 As Single = Single.MaxValue
            For I As Integer = 0 To mylink.PointsCount - 1
                value2 = Distance(mylink.GetPoint(I), loc)
                If value2 < value Then
                    value = value2
                    IntInsert = I
                End If
            Next

            ' If the last vertex is nearest, the segment before it is used so that a following
            ' point exists.
            If IntInsert >= mylink.PointsCount - 1 Then
                IntInsert = mylink.PointsCount - 2
            End If
            Dim pt As PointF = mylink.GetPoint(IntInsert)
            Dim ptnext As PointF = mylink.GetPoint(IntInsert + 1)
            Dim corner1 As New PointF(pt.X, ptnext.Y)
            Dim corner2 As New PointF(pt.X, ptnext.Y)
            Dim mid As New PointF(((pt.X + ptnext.X) / 2), ((pt.Y + ptnext.Y) / 2))
            ' The midpoint is snapped to the iso grid, then stored as the link's snap-preferred
            ' point so that AFTSnapToGrid keeps this vertex where it was put.
            mid = CType(FORMWorkspace.DiagramWS.Grid, RENVEVIAViewGrid).GetIsoGridPoint(mid)
            RealLink.InsertPoint(IntInsert + 1, mid)
            DirectCast(RealLink, RENVEVIADiagramPipeRealLink).SnapPreferredPointIndex = IntInsert + 1
            DirectCast(RealLink, RENVEVIADiagramPipeRealLink).SnapPreferredPointValue = mid

        End If

    End Sub

#End Region 'Insert Segment Method 1 Comment Extensively

#Region "Insert Corner Point   (1,2)"
    ''' <summary>
    ''' With corner None nothing is inserted and the default orientation horz (0) is returned.
    ''' </summary>
    Public Function InsertCornerPoint(ByVal v As AFTDiagram, ByVal corner As SegmentCornerEnum, Optional StartPointIndex As Integer = 0) As EndSegmentOrientation
        If corner = SegmentCornerEnum.None Then 'This is now called add verticies, using diagonals
            'nothing done from the dialog on what to do with a segment
            Exit Function
        End If

        Dim EndSegPoint As PointF
        '/ determine where in the point array the two corner points should be inserted
        Dim mylink As GoStroke = RealLink
        Dim Seg2Startpt As PointF = mylink.GetPoint(StartPointIndex) 'previously this was calculated from the location
        Dim Seg2EndPt As PointF = mylink.GetPoint(StartPointIndex + 1) 'previously this was calculated from the location' 

        ' The corners come from the rectangle spanned by the segment StartPointIndex to
        ' StartPointIndex+1, and whichever corner in each pair is not on the stroke is kept.
        Dim r As RectangleF = AFTDiagram.AFTGetRectangleFrom2Points(mylink.GetPoint(StartPointIndex), mylink.GetPoint(StartPointIndex + 1))
        '//this code is used to find the best X
        '//corner is any corner of bounding rectangle
        Dim Newcorner1 As New PointF(r.Left, r.Top)
        Dim Newcorner3 As New PointF(r.Right, r.Top)
        Dim Newcorner2 As New PointF(r.Left, r.Bottom)
        Dim Newcorner4 As New PointF(r.Right, r.Bottom)
        Dim segOrientation As EndSegmentOrientation
        If mylink.ContainsPoint(Newcorner3) Then
            EndSegPoint = Newcorner1
        Else
            EndSegPoint = Newcorner3
        End If

        If mylink.ContainsPoint(Newcorner4) Then
            Newcorner1 = Newcorner2
        Else
            Newcorner1 = Newcorner4
        End If

        ' Bottom inserts the lower candidate, any other choice the upper one, always at point
        ' index 1. Example: segment (0,0)-(30,20) with the corner (0,20) inserted reports horz,
        ' because the last leg (0,20)-(30,20) does not share the end's X.
        If corner = WORKMOD.SegmentCornerEnum.Bottom Then
            mylink.InsertPoint(1, Newcorner1)
            If Newcorner1.X = Seg2EndPt.X Then
                segOrientation = AFTDiagramPipe.EndSegmentOrientation.vert
            Else
                segOrientation = AFTDiagramPipe.EndSegmentOrientation.horz
            End If
        Else
            mylink.InsertPoint(1, EndSegPoint)
            If EndSegPoint.X = Seg2EndPt.X Then
                segOrientation = AFTDiagramPipe.EndSegmentOrientation.vert
            Else
                segOrientation = AFTDiagramPipe.EndSegmentOrientation.horz
            End If
        End If

        Return segOrientation

    End Function

#End Region

    ''' <summary>
    ''' Drops each interior vertex that lies on a straight vertical or horizontal run with its
    ''' neighbours. The comparison uses the previous input point, not the last kept one. Example:
    ''' (0,0),(0,10),(0,20),(5,20) becomes (0,0),(0,20),(5,20).
    ''' </summary>
    Friend Sub RemoveExtraVertices()
        Dim ptsin As List(Of PointF) = New List(Of PointF)
        For I = 0 To RealLink.PointsCount - 1
            ptsin.Add(RealLink.GetPoint(I))
        Next

        Dim ptPrev As PointF
        Dim ptCurrent As PointF
        Dim ptNext As PointF

        Dim ptsOut As List(Of PointF) = New List(Of PointF)

        ptPrev = ptsin(0)
        ptsOut.Add(ptPrev)
        For I = 1 To ptsin.Count - 2
            ptCurrent = ptPrev
            ptPrev = ptsin(I)
            ptNext = ptsin(I + 1)
            If ptCurrent.X = ptPrev.X And ptPrev.X = ptNext.X Then
                Continue For
            End If
            If ptCurrent.Y = ptPrev.Y And ptPrev.Y = ptNext.Y Then Continue For
            ptsOut.Add(ptPrev)
        Next
        ptsOut.Add(ptsin(ptsin.Count - 1))

        ' Both end points are always kept, so connections to nodes are untouched.
        RealLink.SetPoints(ptsOut.ToArray)
    End Sub

    ''' <summary>
    ''' Each diagonal segment gets an elbow at (start.X, end.Y), so it runs vertically first, then
    ''' horizontally. Example: (0,0)-(30,40) gains (0,40).
    ''' </summary>
    Friend Sub MakeOrthogonal()

        Dim ptsin As List(Of PointF) = New List(Of PointF)
        For I = 0 To RealLink.PointsCount - 1
            ptsin.Add(RealLink.GetPoint(I))
        Next

        Dim ptpre As PointF
        Dim ptPost As PointF

        Dim ptsOut As List(Of PointF) = New List(Of PointF)
        Dim index As Integer = 0
        For connt = 0 To ptsin.Count - 2
            ptpre = ptsin(connt)
            ptPost = ptsin(connt + 1)
            ptsOut.Add(ptpre)

            If ptpre.X = ptPost.X Then
            ElseIf ptpre.Y = ptPost.Y Then
            Else
                ptsOut.Add(New PointF(ptpre.X, ptPost.Y))
            End If
        Next
        ptsOut.Add(ptsin(ptsin.Count - 1))

        ' This pipe is selected alone, and SegmentPipes is called with the number of added points
        ' while the link still has its old points; the new points are applied after that.
        SelectedObjs.ClearAllSelections()
        SelectedObjs.AddSelectedPipe(PipeIndexFromTag(AFTPipe.Number))
        SegmentPipes(ptsOut.Count - ptsin.Count, FORMWorkspace.DiagramWS, SegmentCornerEnum.None, False, UndoRedoMgr.ActionSetTypeEnum.actionSetMakeOrthog)

        RealLink.SetPoints(ptsOut.ToArray)
        ' The pipe is selected again and the move is reported under actionSetMakeOrthog once the
        ' new points are in place.
        SelectedObjs.ClearAllSelections()
        SelectedObjs.AddSelectedPipe(PipeIndexFromTag(AFTPipe.Number))
        SelectedObjs.SelectionMoved(UndoRedoMgr.ActionSetTypeEnum.actionSetMakeOrthog, False)

    End Sub

    ''' <summary>
    ''' Adds the same (start.X, end.Y) elbows as MakeOrthogonal, but writes the points straight back
    ''' with no selection or SegmentPipes calls.
    ''' </summary>
    Friend Sub MakeIsometric()

        Dim ptsin As List(Of PointF) = New List(Of PointF)
        For I = 0 To RealLink.PointsCount - 1
            ptsin.Add(RealLink.GetPoint(I))
        Next

        Dim ptpre As PointF
        Dim ptPost As PointF

        Dim ptsOut As List(Of PointF) = New List(Of PointF)
        Dim index As Integer = 0
        For connt = 0 To ptsin.Count - 2
            ptpre = ptsin(connt)
            ptPost = ptsin(connt + 1)
            ptsOut.Add(ptpre)

            If ptpre.X = ptPost.X Then
            ElseIf ptpre.Y = ptPost.Y Then
            Else
                ptsOut.Add(New PointF(ptpre.X, ptPost.Y))
            End If
        Next
        ptsOut.Add(ptsin(ptsin.Count - 1))
        RealLink.SetPoints(ptsOut.ToArray)

    End Sub

    ''' <summary>
    ''' Orthogonal styles need more than 3 points to lose one and other styles more than 2, so a
    ''' pipe never drops below its minimum shape.
    ''' </summary>
    Friend Function CanRemovePoint(ByVal v As AFTDiagram) As Boolean
        If v.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal Or v.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal5 Then
            Return RealLink.PointsCount > 3
        Else

            Return RealLink.PointsCount > 2

        End If
    End Function

    ''' <summary>
    ''' Tries Count removals, checking the minimum each time, so asking for more than can go simply
    ''' stops at the minimum.
    ''' </summary>
    Friend Sub RemoveSegment(ByVal Count As Integer, ByVal v As AFTDiagram)
        For I = 1 To Count
            If CanRemovePoint(v) Then

                RemoveSegment(v)
            End If
        Next

    End Sub

    Friend Sub RemoveSegmentsAll(ByVal v As AFTDiagram)
        Do While CanRemovePoint(v)
            RemoveSegment(v)
        Loop
    End Sub

    ''' <summary>
    ''' Orthogonal pipes always lose point 1 whatever was clicked; other pipes lose the end vertex
    ''' of the segment nearest the last click, after clamping.
    ''' </summary>
    Friend Sub RemoveSegment(ByVal v As AFTDiagram)
        Dim lastinputpoint As PointF = v.LastInput.DocPoint
        Dim mylink As GoStroke = RealLink
        Dim seg As Integer = mylink.GetSegmentNearPoint(lastinputpoint) + 1
        If v.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal Or v.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal5 Then
            If mylink.PointsCount <= 3 Then Exit Sub
            Dim pts As List(Of PointF) = New List(Of PointF)
            For I = 0 To mylink.PointsCount - 1
                If I <> 1 Then
                    pts.Add(mylink.GetPoint(I))
                End If
            Next
            mylink.SetPoints(pts.ToArray)
            Exit Sub
        Else
            '//
            '/ make sure we're not deleting a first or last segment that should not be removed
            '/
            ' first, make sure we're not overly restricting ourselves
            seg = Math.Max(seg, 1)
            Dim myport As GoPort = Nothing
            If (TypeOf (Me.FromPort) Is GoPort) Then
                myport = CType(FromPort, GoPort)
            End If
            If (Not myport Is Nothing) Then
                If (myport.FromSpot <> GoObject.NoSpot) Then
                    seg = Math.Max(seg, 2)
                End If
            End If
            seg = Math.Min(seg, mylink.PointsCount - 2)
            myport = Nothing
            If TypeOf Me.ToPort Is GoPort Then
                myport = CType(Me.ToPort, GoPort)
            End If
            If (Not myport Is Nothing) Then
                If (myport.ToSpot <> GoObject.NoSpot) Then
                    seg = Math.Min(seg, mylink.PointsCount - 3)
                End If
            End If
            mylink.RemovePoint(seg)
        End If

    End Sub

    Friend Sub AFTAlignLabel(ByVal alignment As AFTDiagramAlign) Implements AFTDiagramObject.AFTAlignLabel
    End Sub

#Region "Diagram Grid Snap To Grid"

    ''' <summary>
    ''' A pipe with NoSnap is left alone. With drag snapping off, saved drag points are restored.
    ''' Otherwise every point is snapped, and then orthogonal or isometric rules reshape the
    ''' corners.
    ''' </summary>
    Friend Sub AFTSnapToGrid(ByVal view As AFTDiagram, Optional OriginalActionType As UndoRedoMgr.ActionSetTypeEnum = UndoRedoMgr.ActionSetTypeEnum.actionSetUndefined) Implements AFTDiagramObject.AFTSnapToGrid
        Dim AddPoint As Boolean
        Dim EndSegPoint As PointF
        If AFTPipe IsNot Nothing AndAlso AFTPipe.NoSnap Then
        ElseIf view.GridSnapDrag = GoViewSnapStyle.None Then
            '/ when dragging handle points of segment, it's got history in the view
            If view.AFTSavedPoints Is Nothing Then
                GoTo o1
            ElseIf view.AFTSavedPipe Is Me _
              AndAlso (view.AFTSavedPoints.Count > 2 _
              And view.AFTSavedPoints.Count = RealLink.PointsCount) Then

                ' Saved points are reused only when they belong to this pipe, there are more than
                ' two, and the count still matches; the ends are swapped for the current ends so
                ' connections hold. Example: saved a,b,c,d become e0,b,c,e3.
                view.AFTSavedPoints.RemoveAt(0)
                view.AFTSavedPoints.RemoveAt(view.AFTSavedPoints.Count - 1)
                view.AFTSavedPoints.Insert(0, RealLink.GetPoint(0))
                view.AFTSavedPoints.Add(RealLink.GetPoint(RealLink.PointsCount - 1))

                RealLink.SetPoints(view.AFTSavedPoints.ToArray())
            Else
                GoTo o1
            End If
o1:         '/ no current drawing handle information, have to try to guess which
            '/ handle it was
        Else

            '//this sub should only snap middle points (no free verticies on nodes)
            Dim First As Integer
            If RealLink.FromNode Is Nothing Then
                First = 0
            Else
                First = 1
            End If

            Dim last As Integer
            If RealLink.ToNode Is Nothing Then
                last = RealLink.PointsCount - 1 'snap is for all points
            Else
                First = RealLink.PointsCount - 2 'do not snap to last point
            End If

            '//snap all points
            For I = 0 To RealLink.PointsCount - 1 'snap is for all points
                Me.RealLink.SetPoint(I, view.Grid.SnapPoint(Me.RealLink.GetPoint(I), Me, view))
            Next

            ' Outside batch mode, a two-point pipe shorter than one cell is stretched so its end
            ' sits one cell width to the right of its start.
            If RealLink.PointsCount = 2 And Not BatchMode Then
                Dim mylink As GoStroke = RealLink
                Dim startpoint As PointF = mylink.GetPoint(0)
                Dim endpoint As PointF = mylink.GetPoint(1)
                If RENVEVIADiagramPipeRealLink.Distance(startpoint, endpoint) < view.GridCellSize.Width Then
                    mylink.SetPoint(1, New PointF(startpoint.X + view.GridCellSize.Width, startpoint.Y))
                End If
            End If


            '/for orthogonal links, we only allow segments that are
            '/ exactly vertical or horizontal; curved links do not work
            '/ and if we try to make diagonal links work, we might
            '/ have difficulties determining which direction the link
            '/ is already going

            '//determine if pipe has a curved corner and distruct the corner point
            DirectCast(RealLink, RENVEVIADiagramPipeRealLink).RENVEVIACornerRectangle = RectangleF.Empty
            ' Works on a copy of the stroke and writes all points back at the end, so the label
            ' and views see a single change.
            If view.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal Then

                Dim myroundedPipe As GoStroke = CType(Me.RealLink.Copy, GoStroke)
                ' A diagonal two-point pipe gains one corner of its rectangle; which one depends
                ' on which corner the start is at, giving an L-shaped pipe. AddPoint is set for
                ' any two-point pipe.
                If myroundedPipe.PointsCount = 2 Then
                    AddPoint = True
                    Dim startpoint As PointF = myroundedPipe.GetPoint(0)
                    Dim endpoint As PointF = myroundedPipe.GetPoint(1)
                    If startpoint.X = endpoint.X Or startpoint.Y = endpoint.Y Then

                    Else
                        'pipe is rounded by 3 extra points
                        Dim r As RectangleF = AFTDiagram.AFTGetRectangleFrom2Points(startpoint, endpoint)
                        Dim Corner1 As New PointF(r.Left, r.Top)
                        Dim Corner3 As New PointF(r.Right, r.Top)
                        Dim Corner2 As New PointF(r.Left, r.Bottom)
                        Dim Corner4 As New PointF(r.Right, r.Bottom)
                        'if start point in rounded corner start point will alwars be the straight corner or the end point of the corner
                        'the end point of the pipe will be the other corner point of end of pipe or the corner selected by it
                        Select Case True
                            Case startpoint.Equals(Corner1)
                                If endpoint = Corner3 Or endpoint = Corner2 Then
                                Else
                                    myroundedPipe.InsertPoint(1, Corner3)
                                End If
                            Case startpoint.Equals(Corner3)
                                If endpoint = Corner1 Or endpoint = Corner4 Then
                                Else
                                    myroundedPipe.InsertPoint(1, Corner1)
                                End If
                            Case startpoint.Equals(Corner2)
                                If endpoint = Corner1 Or endpoint = Corner4 Then
                                Else
                                    myroundedPipe.InsertPoint(1, Corner1)
                                End If
                            Case startpoint.Equals(Corner4)
                                If endpoint = Corner3 Or endpoint = Corner2 Then
                                Else
                                    myroundedPipe.InsertPoint(1, Corner3)
                                End If
                        End Select
                    End If

                Else
                    ' Walks point triples. If the outer two share an X or Y, the middle point is
                    ' removed; otherwise it is moved to a rectangle corner next to the start
                    ' unless it is already on one.
                    For I = 2 To myroundedPipe.PointsCount - 1
                        Dim startpoint, segpoint, endpoint As PointF
                        Try
                            startpoint = myroundedPipe.GetPoint(I - 2)
                            segpoint = myroundedPipe.GetPoint(I - 1)
                            endpoint = myroundedPipe.GetPoint(I)
                        Catch ex As Exception
                            Exit For 'end of segments
                        End Try

                        If startpoint.X = endpoint.X Or startpoint.Y = endpoint.Y Then
                            '       This causes Problem if segment is 1 cell in size, added [or Segment.Height = CellHt][deleted row of points]
                            myroundedPipe.RemovePoint(I - 1)
                            AddPoint = True
                        Else
                            'pipe is rounded by 3 extra points
                            Dim r As RectangleF = AFTDiagram.AFTGetRectangleFrom2Points(startpoint, endpoint)
                            Dim Corner1 As New PointF(r.Left, r.Top)
                            Dim Corner3 As New PointF(r.Right, r.Top)
                            Dim Corner2 As New PointF(r.Left, r.Bottom)
                            Dim Corner4 As New PointF(r.Right, r.Bottom)
                            'if start point in rounded corner start point will alwars be the straight corner or the end point of the corner
                            'the end point of the pipe will be the other corner point of end of pipe or the corner selected by it
                            Select Case True
                                ' Example: start (0,0) at the top-left corner, middle (15,5) and
                                ' end (30,20) move the middle to (30,0).
                                Case startpoint.Equals(Corner1)
                                    If segpoint = Corner3 Or segpoint = Corner2 Then
                                    Else
                                        myroundedPipe.SetPoint(I - 1, Corner3)
                                        AddPoint = True
                                    End If
                                Case startpoint.Equals(Corner3)
                                    If segpoint = Corner1 Or segpoint = Corner4 Then
                                    Else
                                        myroundedPipe.SetPoint(I - 1, Corner1)
                                        AddPoint = True
                                    End If
                                Case startpoint.Equals(Corner2)
                                    If segpoint = Corner1 Or segpoint = Corner4 Then
                                    Else
                                        myroundedPipe.SetPoint(I - 1, Corner1)
                                        AddPoint = True
                                    End If
                                Case startpoint.Equals(Corner4)
                                    If segpoint = Corner3 Or segpoint = Corner2 Then
                                    Else
                                        myroundedPipe.SetPoint(I - 1, Corner3)
                                        AddPoint = True
                                    End If
                            End Select
                        End If
                        ' Removing points shrinks the count, so the loop exits as soon as it
                        ' reaches the current last index.
                        If I = myroundedPipe.PointsCount - 1 Then Exit For
                    Next
                End If
                Dim myroundedListPoints As List(Of PointF) = New List(Of PointF)
                For I = 0 To myroundedPipe.PointsCount - 1
                    myroundedListPoints.Add(myroundedPipe.GetPoint(I))
                Next
                RealLink.SetPoints(myroundedListPoints.ToArray)

                ' if point was added forces label to a segment        'Equation doesnt work for two points
                If AddPoint Then
                    'but my equation also does not allow labelppt.label to stay on segment when changes are made to pipe after moving a pipe point.
                    Try
                        If AFTPipe Is Nothing Then
                        Else
                            AFTPipe.UpdateLabel(True)
                        End If

                    Catch ex As Exception
                    End Try


                    ' need to ret the value of update label is set to false for float labels not anchored anchored labels will stay anchored to line segments
                End If
            End If


            '/ for isometric links, we change the point to the closest iso grid location
            If view.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
                ' And binds tighter than Or: a preferred index with more than two points, or a
                ' forced insert, uses the preferred point and skips the general isometric pass.
                If DirectCast(RealLink, RENVEVIADiagramPipeRealLink).SnapPreferredPointIndex > -1 And RealLink.PointsCount > 2 Or
                        DirectCast(RealLink, RENVEVIADiagramPipeRealLink).SnapPreferredForceInsert Then
                    Dim pt As PointF = DirectCast(RealLink, RENVEVIADiagramPipeRealLink).SnapPreferredPointValue
                    Dim myroundedpipe As GoStroke = CType(Me.RealLink.Copy, GoStroke)
                    If DirectCast(RealLink, RENVEVIADiagramPipeRealLink).SnapPreferredForceInsert Then
                        myroundedpipe.InsertPoint(DirectCast(RealLink, RENVEVIADiagramPipeRealLink).SnapPreferredPointIndex, DirectCast(RealLink, RENVEVIADiagramPipeRealLink).SnapPreferredPointValue)
                    Else
                        myroundedpipe.SetPoint(DirectCast(RealLink, RENVEVIADiagramPipeRealLink).SnapPreferredPointIndex, DirectCast(RealLink, RENVEVIADiagramPipeRealLink).SnapPreferredPointValue)
                    End If
                    ' The force flag is one-shot, so the next snap takes the normal path unless
                    ' something sets it again.
                    DirectCast(RealLink, RENVEVIADiagramPipeRealLink).SnapPreferredForceInsert = False

                    'delete adjacent pts that are the same
                    For I = 1 To myroundedpipe.PointsCount - 1
                        Dim previouspt As PointF = myroundedpipe.GetPoint(I - 1)
                        Dim curentpt As PointF = myroundedpipe.GetPoint(I)
                        If curentpt.Equals(previouspt) Then
                            myroundedpipe.RemovePoint(I - 1)
                        End If
                        If I = myroundedpipe.PointsCount - 1 Then Exit For


                    Next

                    'segmentpipes calls this set of code act in the same fashion
                    Dim myroundedListPoints As List(Of PointF) = New List(Of PointF)
                    For I = 0 To myroundedpipe.PointsCount - 1
                        myroundedListPoints.Add(myroundedpipe.GetPoint(I))
                    Next
                    RealLink.SetPoints(myroundedListPoints.ToArray)

                    Try
                        If AFTPipe Is Nothing Then
                        Else
                            AFTPipe.UpdateLabel(True)
                        End If

                    Catch ex As Exception
                    End Try


                    Exit Sub
                End If
                ' General isometric pass: corners are rebuilt from the iso points that
                ' GetIsoPoints returns for each stretch.
                Dim myroundedpipe2 As GoStroke = CType(Me.RealLink.Copy, GoStroke)
                If myroundedpipe2.PointsCount = 2 Then
                    Dim startpoint As PointF = myroundedpipe2.GetPoint(0)
                    Dim endpoint As PointF = myroundedpipe2.GetPoint(1)
                    Dim corner As PointF = New PointF(startpoint.X, endpoint.Y)
                    Dim pipesegment As List(Of PointF) = RENVEVIADiagramPipeRealLink.GetIsoPoints(startpoint, endpoint, corner, EndSegPoint, Nothing, False)
                    ' A vertical pipe gives an infinite slope and a slope of exactly ±0.5 is kept
                    ' as one segment; any other two-point pipe gets a bend at EndSegPoint.
                    Dim linkslope = ((endpoint.Y - startpoint.Y) / (endpoint.X - startpoint.X))
                    If Single.IsInfinity(linkslope) Then
                    Else
                        If Math.Abs(linkslope) = 0.5 Then
                            'Dont split pipe
                        Else
                            ' The preferred snap point takes the place of the bend when it is one
                            ' of the computed iso points, so a vertex the user placed is kept.
                            If DirectCast(RealLink, RENVEVIADiagramPipeRealLink).SnapPreferredPointIndex > -1 AndAlso pipesegment.Contains(DirectCast(RealLink, RENVEVIADiagramPipeRealLink).SnapPreferredPointValue) Then
                                EndSegPoint = DirectCast(RealLink, RENVEVIADiagramPipeRealLink).SnapPreferredPointValue
                            End If
                            myroundedpipe2.InsertPoint(1, EndSegPoint)
                        End If

                    End If

                Else
                    '  myroundedpipe.PointsCount > 2  3 or more points
                    For I = 2 To myroundedpipe2.PointsCount - 1
                        Dim startpoint, segpoint, endpoint As PointF
                        Try
                            startpoint = myroundedpipe2.GetPoint(I - 2)
                            segpoint = myroundedpipe2.GetPoint(I - 1)
                            endpoint = myroundedpipe2.GetPoint(I)
                        Catch ex As Exception
                            Exit For 'end of segments
                        End Try

                        Dim pipesegment As ICollection(Of PointF) = RENVEVIADiagramPipeRealLink.GetIsoPoints(startpoint, endpoint, segpoint, EndSegPoint, Nothing, True)
                        ' A middle point already among the iso points is kept and becomes the
                        ' reference bend; otherwise it is replaced by EndSegPoint.
                        If pipesegment.Contains(segpoint) Then
                            EndSegPoint = segpoint
                        Else
                            myroundedpipe2.SetPoint(I - 1, EndSegPoint)
                        End If
                        ' A start equal to the end drops the start; a bend equal to either
                        ' neighbour drops the bend.
                        If startpoint.Equals(endpoint) Or startpoint.Equals(EndSegPoint) Or endpoint.Equals(EndSegPoint) Then
                            If startpoint.Equals(endpoint) Then
                                myroundedpipe2.RemovePoint(I - 2)
                            ElseIf startpoint.Equals(EndSegPoint) Or endpoint.Equals(EndSegPoint) Then
                                myroundedpipe2.RemovePoint(I - 1)
                            Else
                                'should never get here
                            End If
                        End If
                        If I = myroundedpipe2.PointsCount - 1 Then Exit For
                    Next
                End If
                Dim myroundedListPoints2 As List(Of PointF) = New List(Of PointF)
                For I = 0 To myroundedpipe2.PointsCount - 1
                    myroundedListPoints2.Add(myroundedpipe2.GetPoint(I))
                Next

                ' With an action type given, the move is recorded and SegmentPipes is told how
                ' many points change before they are written, and afterwards the move is recorded
                ' again; with actionSetUndefined only the points are set.
                If OriginalActionType = UndoRedoMgr.ActionSetTypeEnum.actionSetUndefined Then
                Else
                    SelectedObjs.SelectionMoved(OriginalActionType, False)
                    SelectedObjs.ClearAllSelections()
                    SelectedObjs.AddSelectedPipe(AFTPipe.PipeIndex)
                    SegmentPipes(myroundedListPoints2.Count - RealLink.PointsCount, FORMWorkspace.DiagramWS, SegmentCornerEnum.None, False, OriginalActionType)
                End If

                RealLink.SetPoints(myroundedListPoints2.ToArray)

                If OriginalActionType = UndoRedoMgr.ActionSetTypeEnum.actionSetUndefined Then
                Else
                    SelectedObjs.SelectionMoved(OriginalActionType, False)
                    SelectedObjs.ClearAllSelections()
                    SelectedObjs.AddSelectedPipe(AFTPipe.PipeIndex)
                    SelectedObjs.SelectionMoved(OriginalActionType, False)
                End If


                Try
                    If AFTPipe Is Nothing Then
                    Else
                        AFTPipe.UpdateLabel(True)
                    End If

                Catch ex As Exception
                End Try

            End If

        End If

    End Sub


#End Region
    ''' <summary>
    ''' With fewer than two saved 2D points, each current point goes through GetIsoGridPoint with
    ''' isox1 and isoy1, and those two integers are passed to Get2DGridPoint; otherwise the saved
    ''' points are restored in index order.
    ''' </summary>
    Friend Sub AFTSnapToGrid2DFromISO(ByVal View As AFTDiagram)
        'some reason forces this to be 2 point
        Dim Points As New List(Of PointF)
        Dim isox1, isoy1 As Integer
        If Point2DOriginal.Count < 2 Then
            For I = 0 To RealLink.PointsCount - 1
                Dim myPoint As PointF = RealLink.GetPoint(I)
                myPoint = CType(View.Grid, RENVEVIAViewGrid).GetIsoGridPoint(myPoint, isox1, isoy1)
                Points.Add(CType(View.Grid, RENVEVIAViewGrid).Get2DGridPoint(isox1, isoy1))
            Next
        Else
            For Each mypt As PointF In Point2DOriginal.Values
                Points.Add(mypt)
            Next
        End If
        RealLink.SetPoints(Points.ToArray)

    End Sub

    ''' <summary>
    ''' Saves each snapped 2D point in Point2DOriginal, then maps it to cell indices and asks for
    ''' the iso grid point. Example: cell width 10, ISOStartLine 5 and snapped (40,20) give X 4 and
    ''' Y |2-5| = 3.
    ''' </summary>
    Friend Sub AFTSnapToGridISOFrom2d(ByVal View As AFTDiagram, ByRef DeltaPoint As PointF)
        Dim Points As New List(Of PointF)
        Point2DOriginal.Clear()
        For I = 0 To RealLink.PointsCount - 1
            Dim myPoint As PointF = RealLink.GetPoint(I)
            myPoint = View.SnapPoint(myPoint, Nothing)
            Point2DOriginal.Add(I, myPoint)
            myPoint.X = Math.Abs(myPoint.X / View.GridCellSize.Width)
            myPoint.Y = Math.Abs(myPoint.Y / View.GridCellSize.Width - CType(View.Grid, RENVEVIAViewGrid).ISOStartLine)
            ' CInt rounds half values to the nearest even integer, so a point half a cell off
            ' lands on the even index.
            Points.Add(CType(View.Grid, RENVEVIAViewGrid).GetIsoGridPoint(CInt(myPoint.X), CInt(myPoint.Y)))
        Next

        ' DeltaPoint is ByRef and only ever lowered, so calling this for several pipes with the
        ' same variable yields the smallest X and Y over all their points.
        For Each mypt As PointF In Points
            If mypt.X < DeltaPoint.X Then DeltaPoint.X = mypt.X
            If mypt.Y < DeltaPoint.Y Then DeltaPoint.Y = mypt.Y
        Next

        RealLink.SetPoints(Points.ToArray)
    End Sub

    <Serializable>
    Friend Enum EndSegmentOrientation
        horz = 0
        vert = 1
    End Enum

End Class
