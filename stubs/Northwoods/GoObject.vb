' Stand-in for Northwoods GoDiagram (Northwoods.Go.dll): GoObject, the base of every diagram object.
' An object has document-coordinate bounds, belongs to a group (Parent) or to a layer, records its
' changes in the document (for views and undo), paints itself, and answers picking and selection.
Option Strict On
Imports System.Drawing
Imports System.Windows.Forms

Namespace Northwoods.Go

    Public MustInherit Class GoObject

        ' Spots (bit values as in GoDiagram).
        Public Const NoSpot As Integer = 0
        Public Const Middle As Integer = 1
        Public Const TopLeft As Integer = 2
        Public Const TopRight As Integer = 4
        Public Const BottomRight As Integer = 8
        Public Const BottomLeft As Integer = 16
        ''' <summary>
        ''' MiddleTop and MiddleBottom are Friend in this stub, so code outside this assembly cannot
        ''' name them, unlike GoDiagram, where every spot constant is public.
        ''' </summary>
        Friend Const MiddleTop As Integer = 32
        Public Const MiddleRight As Integer = 64
        Friend Const MiddleBottom As Integer = 128
        Public Const MiddleLeft As Integer = 256

        ' Change hints handled by ChangeValue.
        Friend Const ChangedBounds As Integer = 1001
        Friend Const ChangedVisible As Integer = 1003
        Friend Const ChangedSelectable As Integer = 1004
        Friend Const ChangedMovable As Integer = 1005
        Friend Const ChangedPrintable As Integer = 1006
        Friend Const ChangedResizable As Integer = 1007

        Public Shared ReadOnly NullRect As New RectangleF(0, 0, 0, 0)

        Private myBounds As New RectangleF(0, 0, 10, 10)
        Private myParent As GoGroup
        Private myLayer As GoLayer
        Private myVisible As Boolean = True
        Private myPrintable As Boolean = True
        Private mySelectable As Boolean = True
        Private myMovable As Boolean = True
        Private myResizable As Boolean = True
        Private myEditable As Boolean
        Private myShadowed As Boolean
        Friend mySuspendNotify As Integer

        ' ---------------------------------------------------------------- shared helpers

        Public Shared Function MakeRect(ByVal s As SizeF) As RectangleF
            Return New RectangleF(0, 0, s.Width, s.Height)
        End Function
        Public Shared Function MakeRect(ByVal v As Single) As RectangleF
            Return New RectangleF(v, 0, 0, 0)
        End Function
        Public Shared Function MakeRect(ByVal p As PointF) As RectangleF
            Return New RectangleF(p.X, p.Y, 0, 0)
        End Function

        Friend Shared Function SpotPoint(ByVal r As RectangleF, ByVal spot As Integer) As PointF
            Select Case spot
                Case TopLeft : Return New PointF(r.X, r.Y)
                Case TopRight : Return New PointF(r.Right, r.Y)
                Case BottomRight : Return New PointF(r.Right, r.Bottom)
                Case BottomLeft : Return New PointF(r.X, r.Bottom)
                Case MiddleTop : Return New PointF(r.X + r.Width / 2, r.Y)
                Case MiddleRight : Return New PointF(r.Right, r.Y + r.Height / 2)
                Case MiddleBottom : Return New PointF(r.X + r.Width / 2, r.Bottom)
                Case MiddleLeft : Return New PointF(r.X, r.Y + r.Height / 2)
                Case Else : Return New PointF(r.X + r.Width / 2, r.Y + r.Height / 2)
            End Select
        End Function

        ' ---------------------------------------------------------------- geometry

        Public Overridable Property Bounds As RectangleF
            Get
                Return myBounds
            End Get
            Set(ByVal value As RectangleF)
                If value.Width < 0 Then value.Width = 0
                If value.Height < 0 Then value.Height = 0
                Dim old As RectangleF = myBounds
                If old = value Then Return
                Changing(ChangedBounds)
                InvalidateViews()
                myBounds = value
                Changed(ChangedBounds, 0, Nothing, old, 0, Nothing, value)
                OnBoundsChanged(old)
                InvalidateViews()
            End Set
        End Property

        ''' <summary>Sets the stored bounds without notifying anyone (used by groups and copies).</summary>
        Friend Sub SetBoundsInternal(ByVal r As RectangleF)
            myBounds = r
        End Sub

        Protected Overridable Sub OnBoundsChanged(ByVal old As RectangleF)
            If myParent IsNot Nothing Then myParent.OnChildBoundsChanged(Me, old)
            If myLayer IsNot Nothing AndAlso myLayer.Document IsNot Nothing Then myLayer.Document.ObjectBoundsChanged(Me)
        End Sub

        Public Property Position As PointF
            Get
                Return Bounds.Location
            End Get
            Set(ByVal value As PointF)
                Dim b As RectangleF = Bounds
                Bounds = New RectangleF(value, b.Size)
            End Set
        End Property

        Public Overridable Property Location As PointF
            Get
                Return Position
            End Get
            Set(ByVal value As PointF)
                Position = value
            End Set
        End Property

        Public Property Center As PointF
            Get
                Return GetSpotLocation(Middle)
            End Get
            Set(ByVal value As PointF)
                SetSpotLocation(Middle, value)
            End Set
        End Property

        Public Property Left As Single
            Get
                Return Bounds.X
            End Get
            Set(ByVal value As Single)
                Position = New PointF(value, Bounds.Y)
            End Set
        End Property

        Public Property Top As Single
            Get
                Return Bounds.Y
            End Get
            Set(ByVal value As Single)
                Position = New PointF(Bounds.X, value)
            End Set
        End Property

        Public Property Width As Single
            Get
                Return Bounds.Width
            End Get
            Set(ByVal value As Single)
                Dim b As RectangleF = Bounds
                Bounds = New RectangleF(b.X, b.Y, value, b.Height)
            End Set
        End Property

        Public Property Height As Single
            Get
                Return Bounds.Height
            End Get
            Set(ByVal value As Single)
                Dim b As RectangleF = Bounds
                Bounds = New RectangleF(b.X, b.Y, b.Width, value)
            End Set
        End Property

        Public Property Size As SizeF
            Get
                Return Bounds.Size
            End Get
            Set(ByVal value As SizeF)
                Dim b As RectangleF = Bounds
                Bounds = New RectangleF(b.Location, value)
            End Set
        End Property

        ''' <summary>
        ''' Right is read-only in this stub, unlike GoDiagram, where setting Right moves the object.
        ''' </summary>
        Public ReadOnly Property Right As Single
            Get
                Return Bounds.Right
            End Get
        End Property

        Public Property Bottom As Single
            Get
                Return Bounds.Bottom
            End Get
            Set(ByVal value As Single)
                Top = value - Height
            End Set
        End Property

        Friend Overridable Function GetSpotLocation(ByVal spot As Integer) As PointF
            Return SpotPoint(Bounds, spot)
        End Function

        ''' <summary>Moves the object so that the given spot of its bounds lands on newp.</summary>
        Public Overridable Sub SetSpotLocation(ByVal spot As Integer, ByVal newp As PointF)
            Dim cur As PointF = GetSpotLocation(spot)
            Dim b As RectangleF = Bounds
            Position = New PointF(b.X + newp.X - cur.X, b.Y + newp.Y - cur.Y)
        End Sub

        ' ---------------------------------------------------------------- ownership

        Public ReadOnly Property Parent As GoGroup
            Get
                Return myParent
            End Get
        End Property

        Friend Sub SetParent(ByVal g As GoGroup)
            myParent = g
        End Sub

        ''' <summary>The nearest enclosing GoNode (or the top-level object when there is none).</summary>
        Public ReadOnly Property ParentNode As GoObject
            Get
                Dim o As GoObject = Me
                While o IsNot Nothing
                    If TypeOf o Is GoNode Then Return o
                    If o.Parent Is Nothing Then Return o
                    o = o.Parent
                End While
                Return Me
            End Get
        End Property

        Friend ReadOnly Property TopLevelObject As GoObject
            Get
                Dim o As GoObject = Me
                While o.Parent IsNot Nothing
                    o = o.Parent
                End While
                Return o
            End Get
        End Property

        Public ReadOnly Property Layer As GoLayer
            Get
                Return TopLevelObject.myLayer
            End Get
        End Property

        Friend Sub SetLayer(ByVal l As GoLayer)
            myLayer = l
        End Sub

        Public ReadOnly Property Document As GoDocument
            Get
                Dim l As GoLayer = Layer
                If l Is Nothing Then Return Nothing
                Return l.Document
            End Get
        End Property

        Public ReadOnly Property View As GoView
            Get
                Dim l As GoLayer = Layer
                If l Is Nothing Then Return Nothing
                Return l.View
            End Get
        End Property

        Public ReadOnly Property IsInDocument As Boolean
            Get
                Return Document IsNot Nothing
            End Get
        End Property

        ''' <summary>Removes this object from its parent group, or else from its layer.</summary>
        Public Sub Remove()
            If myParent IsNot Nothing Then
                myParent.Remove(Me)
            ElseIf myLayer IsNot Nothing Then
                myLayer.Remove(Me)
            End If
        End Sub

        ' ---------------------------------------------------------------- flags

        Public Overridable Property Visible As Boolean
            Get
                Return myVisible
            End Get
            Set(ByVal value As Boolean)
                If myVisible = value Then Return
                myVisible = value
                Changed(ChangedVisible, 0, Not value, NullRect, 0, value, NullRect)
                InvalidateViews()
            End Set
        End Property

        Public Property Printable As Boolean
            Get
                Return myPrintable
            End Get
            Set(ByVal value As Boolean)
                If myPrintable = value Then Return
                myPrintable = value
                Changed(ChangedPrintable, 0, Not value, NullRect, 0, value, NullRect)
            End Set
        End Property

        Public Overridable Property Selectable As Boolean
            Get
                Return mySelectable
            End Get
            Set(ByVal value As Boolean)
                If mySelectable = value Then Return
                mySelectable = value
                Changed(ChangedSelectable, 0, Not value, NullRect, 0, value, NullRect)
            End Set
        End Property

        Public Property Movable As Boolean
            Get
                Return myMovable
            End Get
            Set(ByVal value As Boolean)
                If myMovable = value Then Return
                myMovable = value
                Changed(ChangedMovable, 0, Not value, NullRect, 0, value, NullRect)
            End Set
        End Property

        Public Property Resizable As Boolean
            Get
                Return myResizable
            End Get
            Set(ByVal value As Boolean)
                If myResizable = value Then Return
                myResizable = value
                Changed(ChangedResizable, 0, Not value, NullRect, 0, value, NullRect)
            End Set
        End Property

        ''' <summary>
        ''' Reshapable, Deletable and Editable change here without calling Changed, so no change
        ''' record or undo entry is made, unlike GoDiagram, which records changes to these
        ''' properties.
        ''' </summary>
        Public Property Reshapable As Boolean = True

        Public Property Deletable As Boolean = True

        Public Overridable Property Editable As Boolean
            Get
                Return myEditable
            End Get
            Set(ByVal value As Boolean)
                myEditable = value
            End Set
        End Property

        ''' <summary>When False, a resize of the parent group moves this object but keeps its size.</summary>
        Public Property AutoRescales As Boolean = True

        ''' <summary>When True the resizing tool changes the bounds continuously while dragging.</summary>
        Public Property ResizesRealtime As Boolean

        ''' <summary>
        ''' Shadowed only repaints in this stub and records no change, unlike GoDiagram, which
        ''' records it like the other flags.
        ''' </summary>
        Public Overridable Property Shadowed As Boolean
            Get
                Return myShadowed
            End Get
            Set(ByVal value As Boolean)
                If myShadowed = value Then Return
                myShadowed = value
                InvalidateViews()
            End Set
        End Property

        ''' <summary>When True, dragging this object drags its parent node instead.</summary>
        Public Property DragsNode As Boolean

        ''' <summary>Any value the application keeps with the object.</summary>
        Public Property Tag As Object

        ''' <summary>When True, changes of this object are not recorded by the undo manager.</summary>
        Public Property SkipsUndoManager As Boolean

        Friend Function IsEffectivelyVisible() As Boolean
            Dim o As GoObject = Me
            While o IsNot Nothing
                If Not o.Visible Then Return False
                o = o.Parent
            End While
            Return True
        End Function

        Friend Function CanSelectNow() As Boolean
            Return Selectable AndAlso IsEffectivelyVisible() AndAlso (Layer Is Nothing OrElse Layer.AllowSelect)
        End Function

        ' ---------------------------------------------------------------- change notification

        ''' <summary>Called before a property changes; passed on to the document for listeners.</summary>
        Public Overridable Sub Changing(ByVal subhint As Integer)
            Dim doc As GoDocument = Document
            If doc IsNot Nothing AndAlso mySuspendNotify = 0 Then doc.RaiseChanging(Me, subhint)
        End Sub

        ''' <summary>Records a property change in the document (views repaint, the undo manager keeps it).</summary>
        Public Overridable Sub Changed(ByVal subhint As Integer, ByVal oldI As Integer, ByVal oldVal As Object, ByVal oldRect As RectangleF, ByVal newI As Integer, ByVal newVal As Object, ByVal newRect As RectangleF)
            If mySuspendNotify > 0 Then Return
            Dim doc As GoDocument = Document
            If doc IsNot Nothing Then
                doc.RaiseChanged(GoDocument.ChangedObject, subhint, Me, oldI, oldVal, oldRect, newI, newVal, newRect)
            End If
        End Sub

        ''' <summary>Applies the old (undo) or new (redo) value that a change record holds.</summary>
        Public Overridable Sub ChangeValue(ByVal e As GoChangedEventArgs, ByVal undo As Boolean)
            Select Case e.SubHint
                Case ChangedBounds : Bounds = e.GetRect(undo)
                Case ChangedVisible : Visible = CBool(e.GetValue(undo))
                Case ChangedSelectable : Selectable = CBool(e.GetValue(undo))
                Case ChangedMovable : Movable = CBool(e.GetValue(undo))
                Case ChangedPrintable : Printable = CBool(e.GetValue(undo))
                Case ChangedResizable : Resizable = CBool(e.GetValue(undo))
            End Select
        End Sub

        ''' <summary>Repaints this object in every view that shows it.</summary>
        Public Sub InvalidateViews()
            Dim l As GoLayer = Layer
            If l Is Nothing Then Return
            If l.View IsNot Nothing Then
                l.View.InvalidateView()
            ElseIf l.Document IsNot Nothing Then
                l.Document.InvalidateViews(Me)
            End If
        End Sub

        ' ---------------------------------------------------------------- painting and picking

        Public Overridable Sub Paint(ByVal g As Graphics, ByVal view As GoView)
        End Sub

        ''' <summary>The area painting may touch; subclasses widen it for pens, shadows and outside text.</summary>
        Public Overridable Function ExpandPaintBounds(ByVal rect As RectangleF, ByVal view As GoView) As RectangleF
            If Shadowed AndAlso view IsNot Nothing Then
                Dim s As SizeF = view.ShadowOffset
                rect = RectangleF.Union(rect, New RectangleF(rect.X + s.Width, rect.Y + s.Height, rect.Width, rect.Height))
            End If
            Return rect
        End Function

        Public Overridable Function ContainsPoint(ByVal p As PointF) As Boolean
            Dim b As RectangleF = Bounds
            Return p.X >= b.X AndAlso p.X <= b.Right AndAlso p.Y >= b.Y AndAlso p.Y <= b.Bottom
        End Function

        ''' <summary>Returns the object (this one or a descendant) at p.</summary>
        Friend Overridable Function Pick(ByVal p As PointF, ByVal selectableOnly As Boolean) As GoObject
            If Not Visible Then Return Nothing
            If Not ContainsPoint(p) Then Return Nothing
            If selectableOnly AndAlso Not CanSelectNow() Then
                ' a non-selectable part picks its nearest selectable ancestor
                Dim o As GoGroup = Parent
                While o IsNot Nothing
                    If o.CanSelectNow() Then Return o
                    o = o.Parent
                End While
                Return Nothing
            End If
            Return Me
        End Function

        ' ---------------------------------------------------------------- moving and resizing

        ''' <summary>Called by the view when the user (or MoveSelection) moves this object.</summary>
        Public Overridable Sub DoMove(ByVal view As GoView, ByVal origLoc As PointF, ByVal newLoc As PointF)
            Location = newLoc
        End Sub

        ''' <summary>Called by the resizing tool while a resize handle is dragged.</summary>
        Friend Overridable Sub DoResize(ByVal view As GoView, ByVal origRect As RectangleF, ByVal newPoint As PointF, ByVal handleid As Integer)
            Dim r As RectangleF = origRect
            Dim x1 As Single = r.X, y1 As Single = r.Y, x2 As Single = r.Right, y2 As Single = r.Bottom
            Select Case handleid
                Case TopLeft : x1 = newPoint.X : y1 = newPoint.Y
                Case TopRight : x2 = newPoint.X : y1 = newPoint.Y
                Case BottomRight : x2 = newPoint.X : y2 = newPoint.Y
                Case BottomLeft : x1 = newPoint.X : y2 = newPoint.Y
                Case MiddleTop : y1 = newPoint.Y
                Case MiddleRight : x2 = newPoint.X
                Case MiddleBottom : y2 = newPoint.Y
                Case MiddleLeft : x1 = newPoint.X
                Case Else : Return
            End Select
            Bounds = New RectangleF(Math.Min(x1, x2), Math.Min(y1, y2), Math.Abs(x2 - x1), Math.Abs(y2 - y1))
        End Sub

        ' ---------------------------------------------------------------- selection

        ''' <summary>The object that carries the selection handles when this object is selected.</summary>
        Public Overridable ReadOnly Property SelectionObject As GoObject
            Get
                Return Me
            End Get
        End Property

        Public Overridable Sub OnGotSelection(ByVal selection As GoSelection)
            AddSelectionHandles(selection, Me)
        End Sub

        Public Overridable Sub OnLostSelection(ByVal selection As GoSelection)
            selection.RemoveHandles(Me)
        End Sub

        ''' <summary>Adds resize handles (when resizable) or one bounding handle to the view.</summary>
        Public Overridable Sub AddSelectionHandles(ByVal sel As GoSelection, ByVal selectedObj As GoObject)
            sel.RemoveHandles(selectedObj, Me)
            If sel.View Is Nothing Then Return
            If Resizable AndAlso sel.View.AllowResize Then
                For Each spot As Integer In New Integer() {TopLeft, MiddleTop, TopRight, MiddleRight, BottomRight, MiddleBottom, BottomLeft, MiddleLeft}
                    Dim h As IGoHandle = CreateResizeHandle(spot)
                    If h IsNot Nothing Then sel.AddHandle(selectedObj, Me, CType(h, GoHandle))
                Next
            Else
                Dim h As New GoHandle(Me, NoSpot)
                h.Outline = True
                sel.AddHandle(selectedObj, Me, h)
            End If
        End Sub

        ''' <summary>Removes the handles standing on this object.</summary>
        Public Sub RemoveSelectionHandles(ByVal sel As GoSelection)
            sel.RemoveHandlesOn(Me)
        End Sub

        Public Overridable Function CreateResizeHandle(ByVal handleid As Integer) As IGoHandle
            Return New GoHandle(Me, handleid)
        End Function

        ''' <summary>Default drop behaviour: nothing handled.</summary>
        Public Overridable Function OnSelectionDropped(ByVal evt As GoObjectEventArgs, ByVal view As GoView) As Boolean
            Return False
        End Function

        ' ---------------------------------------------------------------- user interaction hooks

        Public Overridable Function GetToolTip(ByVal view As GoView) As String
            Return Nothing
        End Function

        Public Overridable Function GetCursorName(ByVal view As GoView) As String
            Return Nothing
        End Function

        Public Overridable Function GetContextMenu(ByVal view As GoView) As GoContextMenu
            Return Nothing
        End Function

        Public Overridable Function GetContextMenuStrip(ByVal view As GoView) As ContextMenuStrip
            Return Nothing
        End Function

        Public Overridable Function OnSingleClick(ByVal evt As GoInputEventArgs, ByVal view As GoView) As Boolean
            Return False
        End Function

        Public Overridable Function OnEnterLeave(ByVal from As GoObject, ByVal [to] As GoObject, ByVal view As GoView) As Boolean
            Return False
        End Function

        ' ---------------------------------------------------------------- copying

        ''' <summary>A copy of this object (children, points and pens included) that belongs to no layer.</summary>
        Public Function Copy() As GoObject
            ' The copy map here is a plain Dictionary, whereas GoDiagram passes a GoCopyDictionary
            ' to CopyObject.
            Dim env As New Dictionary(Of GoObject, GoObject)
            Dim c As GoObject = CopyObject(env)
            c.FinishCopy(env)
            Return c
        End Function

        Friend Overridable Function CopyObject(ByVal env As Dictionary(Of GoObject, GoObject)) As GoObject
            Dim c As GoObject = CType(MemberwiseClone(), GoObject)
            c.myParent = Nothing
            c.myLayer = Nothing
            c.mySuspendNotify = 0
            env(Me) = c
            Return c
        End Function

        ''' <summary>Second pass of a copy: fixes references between copied objects (link ports).</summary>
        Friend Overridable Sub FinishCopy(ByVal env As Dictionary(Of GoObject, GoObject))
        End Sub

    End Class

End Namespace
