''' <summary>
''' Builds the diagram objects used here on Northwoods GoDiagram. One is a label that hands both
''' selection and movement to its parent node. Another is a movable group node that draws a dotted
''' frame and reports every bounds change. The last two are a link for pipes and an image for
''' junctions. The pipe and junction objects each carry a PCFObject and keep their own Selected
''' flag. They raise SelectionGot and SelectionLost only while FORMWorkspace.DiagramWS has focus, so
''' selection changes made while another control has focus reach no subscriber.
''' </summary>
Friend Class TempText : Inherits Northwoods.Go.GoText
    Public Overrides ReadOnly Property SelectionObject() As Northwoods.Go.GoObject
        Get
            ' Returning the parent node makes a click on the text select the whole node rather
            ' than the text alone.
            Return Me.ParentNode
        End Get
    End Property
    Protected Overrides Sub OnBoundsChanged(ByVal old As RectangleF)
        MyBase.OnBoundsChanged(old)
        ' The offset is the label's new top-left minus its old one; e.g. moving from (64,64) to
        ' (74,60) gives dx=10, dy=-4, and the parent node shifts by the same amount.
        Dim dx As Single = Me.Left - old.Left
        Dim dy As Single = Me.Top - old.Top
        Me.ParentNode.Location = New PointF(Me.ParentNode.Location.X + dx, Me.ParentNode.Location.Y + dy)
    End Sub
End Class
Friend Class TempGroup : Inherits Northwoods.Go.GoTextNode
    Private lbl As New TempText
    ''' <summary>
    ''' Both lists start empty and are filled by callers; the node itself never reads them.
    ''' </summary>
    Friend Property JctObjects As New List(Of TempJct)
    Friend Property PipeObjects As New List(Of TempPipe)
    Public Sub New()
        MyBase.New()
        Me.Selectable = True
        Me.Movable = True
        Me.Resizable = False
        Me.PickableBackground = False
        ' Moves and edits of this node are kept out of the document's undo history.
        Me.SkipsUndoManager = True
        Me.Text = "   <->   "
        Me.Label.Location = New PointF(64, 64)
        Me.Label.BackgroundColor = System.Drawing.Color.Green
        Me.Label.Wrapping = False
    End Sub
    Public Overrides Property Location() As PointF
        Get
            Return MyBase.Location
        End Get
        Set(ByVal value As PointF)
            MyBase.Location = value
        End Set
    End Property
    Protected Overrides Sub OnBoundsChanged(ByVal old As RectangleF)
        MyBase.OnBoundsChanged(old)
        ' Raised after the base call so handlers read the already updated Location.
        RaiseEvent LocationChanged(Me.Location)
    End Sub
    Friend Event LocationChanged(loc As PointF)
    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As Northwoods.Go.GoView)
        ' Scaling the font by the inverse of the zoom keeps the label about 8 points on screen;
        ' e.g. DocScale 2 gives FontSize 4. The check needs a document, and assigning only on
        ' change avoids resetting the font every paint.
        If Me.Document IsNot Nothing AndAlso Me.Label.FontSize <> 8 / view.DocScale Then Me.Label.FontSize = 8 / view.DocScale
        ' draw a dotted frame around the node
        Dim r As RectangleF = Me.Bounds
        Using p As New Pen(Brushes.LightGray, 2)
            p.DashStyle = Drawing2D.DashStyle.Dot
            ' The frame sits 4 units outside the node on every side, and is drawn before the base
            ' paint so the node covers it.
            g.DrawRectangle(p, Me.Position.X - 4, Me.Position.Y - 4, r.Width + 8, r.Height + 8)
        End Using
        MyBase.Paint(g, view)
    End Sub
End Class
Friend Class TempPipe : Inherits Northwoods.Go.GoLink
    Friend Property PCFObj As PCFObject

    ''' <summary>
    ''' Setting this also sets PenColor at once, and lost selection restores this color after the
    ''' selection highlight.
    ''' </summary>
    Friend Overloads Property DefaultColor As Color
        Get
            Return mVarDefaultColor
        End Get
        Set(value As Color)
            Me.PenColor = value
            mVarDefaultColor = value
        End Set
    End Property
    Private mVarDefaultColor As Color = Color.Gray

    Friend Property Selected As Boolean = False
    Friend Property UsageType As TransferPipeLayout.FormUsageEnum
    Friend Property VisibleText As Boolean

    ''' <summary>
    ''' Small 6-point font in the main form's font family, used for the per-point text.
    ''' </summary>
    Private fnt As New Drawing.Font(FORMMDI.Font.FontFamily.Name, 6)
    Friend Event SelectionGot(obj As Northwoods.Go.GoObject, PCFObj As PCFObject)
    Friend Event SelectionLost(obj As Northwoods.Go.GoObject, PCFObj As PCFObject)
    Sub New(Usage As TransferPipeLayout.FormUsageEnum)
        Me.Resizable = False
        Me.Movable = False
        UsageType = Usage
    End Sub

    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As Northwoods.Go.GoView)
        If Me.Visible Then
            MyBase.Paint(g, view)
            Using selcolor As New SolidBrush(Me.PenColor)
            Dim lbl As RectangleF
            ' Each link point gets a 4x4 square centered on it in the current pen color, so the
            ' markers follow the selection color too.
            For i = 0 To Me.PointsCount - 1
                Dim p As PointF = Me.GetPoint(i)
                lbl.X = p.X - 2
                lbl.Y = p.Y - 2
                lbl.Width = 4 : lbl.Height = 4
                g.FillRectangle(selcolor, lbl)
                ' Point text appears only in CNF usage with VisibleText on, and PCFPoints is read
                ' by the link's point index, so it must hold at least PointsCount entries.
                If VisibleText AndAlso UsageType = TransferPipeLayout.FormUsageEnum.FormUsageENumCNF Then
                    g.DrawString(PCFObj.PCFPoints(i).DisplayInfo, fnt, Brushes.Black, p.X + 4, p.Y - 4)
                End If
            Next
            End Using
        End If

    End Sub
    Public Overrides Sub OnGotSelection(ByVal selection As Northwoods.Go.GoSelection)
        MyBase.OnGotSelection(selection)
        Selected = True
        ' Selection widens the pen to 4 and applies the view's selection color; OnLostSelection
        ' reverses both.
        Me.PenWidth = 4
        If Me.PenColor <> selection.View.PrimarySelectionColor Then Me.PenColor = selection.View.PrimarySelectionColor
        If FORMWorkspace.DiagramWS.Focused = True Then RaiseEvent SelectionGot(Me, PCFObj)
    End Sub
    Public Overrides Sub OnLostSelection(ByVal sel As Northwoods.Go.GoSelection)
        MyBase.OnLostSelection(sel)
        Me.PenWidth = 1
        If Me.PenColor <> DefaultColor Then Me.PenColor = DefaultColor
        Selected = False
        If FORMWorkspace.DiagramWS.Focused = True Then RaiseEvent SelectionLost(Me, PCFObj)
    End Sub
End Class
Friend Class TempJct : Inherits Northwoods.Go.GoImage
    Friend Property PCFObj As PCFObject
    Friend Property OriginalJunctionType As JunctionTypeEnum = -1
    ''' <summary>
    ''' Unlike the pipe's DefaultColor, this is a plain stored value with no effect on drawing.
    ''' </summary>
    Friend Overloads Property DefaultColor As Color = Color.Gray
    Friend Property Selected As Boolean = False


    Friend Property UsageType As TransferPipeLayout.FormUsageEnum

    Friend Event SelectionGot(Gobj As Northwoods.Go.GoObject, Pobj As PCFObject)
    Friend Event SelectionLost(Gobj As Northwoods.Go.GoObject, Pobj As PCFObject)
    Sub New(usage As TransferPipeLayout.FormUsageEnum)
        Me.Resizable = False
        Me.Movable = False
        UsageType = usage
    End Sub

    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As Northwoods.Go.GoView)
        If Me.Visible Then
            MyBase.Paint(g, view)
            ' An image has no pen to recolor, so selection is shown by drawing a rectangle in the
            ' view's selection color over the image bounds.
            If Selected Then
                Dim r As RectangleF = Me.Bounds

                Using selPen As New Pen(view.PrimarySelectionColor)
                    g.DrawRectangle(selPen, r.X, r.Y, r.Width, r.Height)
                End Using
            End If
        End If
    End Sub

    Public Overrides Sub AddSelectionHandles(ByVal sel As Northwoods.Go.GoSelection, ByVal selectedObj As Northwoods.Go.GoObject)
        MyBase.AddSelectionHandles(sel, selectedObj)
    End Sub

    Public Overrides Sub OnGotSelection(ByVal selection As Northwoods.Go.GoSelection)
        MyBase.OnGotSelection(selection)
        Selected = True
        If FORMWorkspace.DiagramWS.Focused = True Then RaiseEvent SelectionGot(Me, PCFObj)
    End Sub
    Public Overrides Sub OnLostSelection(ByVal sel As Northwoods.Go.GoSelection)
        MyBase.OnLostSelection(sel)
        Selected = False
        If FORMWorkspace.DiagramWS.Focused = True Then RaiseEvent SelectionLost(Me, PCFObj)
    End Sub
End Class
