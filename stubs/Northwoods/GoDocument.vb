' Stand-in for Northwoods GoDiagram (Northwoods.Go.dll): GoDocument (the model: objects kept in
' layers, document bounds, the Changed event and the undo manager), GoLayer, GoLayerCollection and
' GoLayerCollectionObjectEnumerator, and GoChangedEventArgs (one recorded change).
Option Strict On
Imports System.Collections
Imports System.Drawing

Namespace Northwoods.Go

    Public Class GoLayer
        Implements IEnumerable

        Private myObjects As New List(Of GoObject)
        Private myDocument As GoDocument
        Private myView As GoView
        Private myVisible As Boolean = True
        Private myAllowPrint As Boolean = True
        Private myAllowSelect As Boolean = True

        Friend Sub New(ByVal doc As GoDocument, ByVal view As GoView)
            myDocument = doc
            myView = view
        End Sub

        Public ReadOnly Property Document As GoDocument
            Get
                Return myDocument
            End Get
        End Property

        Public ReadOnly Property View As GoView
            Get
                Return myView
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return myObjects.Count
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return myVisible
            End Get
            Set(ByVal value As Boolean)
                myVisible = value
                InvalidateAll()
            End Set
        End Property

        ''' <summary>Whether the objects of this layer are printed (and drawn into bitmaps).</summary>
        Public Property AllowPrint As Boolean
            Get
                Return myAllowPrint
            End Get
            Set(ByVal value As Boolean)
                myAllowPrint = value
            End Set
        End Property

        Public Property AllowSelect As Boolean
            Get
                Return myAllowSelect
            End Get
            Set(ByVal value As Boolean)
                myAllowSelect = value
            End Set
        End Property

        Friend ReadOnly Property Objects As List(Of GoObject)
            Get
                Return myObjects
            End Get
        End Property

        Public Function Contains(ByVal obj As GoObject) As Boolean
            Return obj IsNot Nothing AndAlso obj.Layer Is Me AndAlso obj.Parent Is Nothing
        End Function

        Public Sub Add(ByVal obj As GoObject)
            InsertAt(myObjects.Count, obj)
        End Sub

        Friend Sub InsertAt(ByVal index As Integer, ByVal obj As GoObject)
            If obj Is Nothing Then Return
            If obj.Parent IsNot Nothing Then obj.Parent.Remove(obj)
            Dim oldLayer As GoLayer = obj.Layer
            If oldLayer Is Me Then Return
            If oldLayer IsNot Nothing Then oldLayer.Remove(obj)
            If index < 0 OrElse index > myObjects.Count Then index = myObjects.Count
            myObjects.Insert(index, obj)
            obj.SetLayer(Me)
            If myDocument IsNot Nothing Then
                myDocument.RaiseChanged(GoDocument.InsertedObject, 0, obj, index, Me, GoObject.NullRect, index, Me, GoObject.NullRect)
                myDocument.UpdateDocumentBounds(obj)
            End If
            obj.InvalidateViews()
        End Sub

        Public Sub Remove(ByVal obj As GoObject)
            If obj Is Nothing Then Return
            Dim i As Integer = myObjects.IndexOf(obj)
            If i < 0 Then Return
            obj.InvalidateViews()
            myObjects.RemoveAt(i)
            obj.SetLayer(Nothing)
            If myDocument IsNot Nothing Then
                myDocument.RaiseChanged(GoDocument.RemovedObject, 0, obj, i, Me, GoObject.NullRect, i, Me, GoObject.NullRect)
            End If
        End Sub

        ''' <summary>Puts obj (moving it into this layer if needed) just before dest, or first when dest is Nothing.</summary>
        Public Sub MoveBefore(ByVal dest As GoObject, ByVal obj As GoObject)
            MoveTo(obj, dest, False)
        End Sub

        ''' <summary>Puts obj just after dest, or last (on top) when dest is Nothing.</summary>
        Public Sub MoveAfter(ByVal dest As GoObject, ByVal obj As GoObject)
            MoveTo(obj, dest, True)
        End Sub

        Private Sub MoveTo(ByVal obj As GoObject, ByVal dest As GoObject, ByVal after As Boolean)
            If obj Is Nothing OrElse obj Is dest Then Return
            If obj.Layer IsNot Me OrElse obj.Parent IsNot Nothing Then
                Add(obj)
            End If
            myObjects.Remove(obj)
            Dim i As Integer = If(dest Is Nothing, -1, myObjects.IndexOf(dest))
            If i < 0 Then
                i = If(after, myObjects.Count, 0)
            ElseIf after Then
                i += 1
            End If
            myObjects.Insert(i, obj)
            obj.InvalidateViews()
        End Sub

        Public Function GetEnumerator() As GoCollectionEnumerator
            Return New GoCollectionEnumerator(myObjects.ToArray())
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Private Sub InvalidateAll()
            If myView IsNot Nothing Then myView.Invalidate()
            If myDocument IsNot Nothing Then myDocument.InvalidateViews()
        End Sub
    End Class

    ''' <summary>An ordered list of layers, painted from the first (bottom) to the last (top).</summary>
    Public Class GoLayerCollection
        Implements IEnumerable

        Private ReadOnly myLayers As New List(Of GoLayer)
        Private ReadOnly myDefault As GoLayer

        Friend Sub New(ByVal defaultLayer As GoLayer)
            myDefault = defaultLayer
        End Sub

        Friend ReadOnly Property List As List(Of GoLayer)
            Get
                Return myLayers
            End Get
        End Property

        Public ReadOnly Property [Default] As GoLayer
            Get
                Return myDefault
            End Get
        End Property

        Public ReadOnly Property Top As GoLayer
            Get
                Return myLayers(myLayers.Count - 1)
            End Get
        End Property

        Public ReadOnly Property Bottom As GoLayer
            Get
                Return myLayers(0)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return myLayers.ToArray().GetEnumerator()
        End Function
    End Class

    ''' <summary>Enumerates every top-level object of a document, layer by layer, bottom to top.</summary>
    Public Class GoLayerCollectionObjectEnumerator
        Implements IEnumerator, IEnumerable

        Private ReadOnly myItems As GoObject()
        Private myIndex As Integer = -1

        Friend Sub New(ByVal items As GoObject())
            myItems = items
        End Sub

        Public ReadOnly Property Current As GoObject
            Get
                Return myItems(myIndex)
            End Get
        End Property

        Private ReadOnly Property Current1 As Object Implements IEnumerator.Current
            Get
                Return myItems(myIndex)
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            If myIndex < myItems.Length Then myIndex += 1
            Return myIndex < myItems.Length
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            myIndex = -1
        End Sub

        Public Function GetEnumerator() As GoLayerCollectionObjectEnumerator
            Return New GoLayerCollectionObjectEnumerator(myItems)
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>One change of a document or of one of its objects; undoable.</summary>
    Public Class GoChangedEventArgs
        Inherits EventArgs
        Implements IGoUndoableEdit

        Friend Hint As Integer
        Private ReadOnly mySubHint As Integer
        Private ReadOnly myObject As GoObject
        Private ReadOnly myDocument As GoDocument
        Friend OldInt, NewInt As Integer
        Friend OldValue, NewValue As Object
        Friend OldRect, NewRect As RectangleF
        Friend IsBeforeChanging As Boolean

        Friend Sub New(ByVal doc As GoDocument, ByVal hint As Integer, ByVal subhint As Integer, ByVal obj As GoObject, ByVal oldI As Integer, ByVal oldVal As Object, ByVal oldRect As RectangleF, ByVal newI As Integer, ByVal newVal As Object, ByVal newRect As RectangleF)
            myDocument = doc
            Me.Hint = hint
            mySubHint = subhint
            myObject = obj
            OldInt = oldI : OldValue = oldVal : Me.OldRect = oldRect
            NewInt = newI : NewValue = newVal : Me.NewRect = newRect
        End Sub

        Public ReadOnly Property SubHint As Integer
            Get
                Return mySubHint
            End Get
        End Property

        ''' <summary>The object that changed (or was inserted or removed).</summary>
        Public ReadOnly Property GoObject As GoObject
            Get
                Return myObject
            End Get
        End Property

        Public Function GetInt(ByVal undo As Boolean) As Integer
            Return If(undo, OldInt, NewInt)
        End Function

        Public Function GetValue(ByVal undo As Boolean) As Object
            Return If(undo, OldValue, NewValue)
        End Function

        Friend Function GetRect(ByVal undo As Boolean) As RectangleF
            Return If(undo, OldRect, NewRect)
        End Function

        ''' <summary>A size stored with GoObject.MakeRect(SizeF).</summary>
        Public Function GetSize(ByVal undo As Boolean) As SizeF
            Return GetRect(undo).Size
        End Function

        ''' <summary>A number stored with GoObject.MakeRect(Single).</summary>
        Public Function GetFloat(ByVal undo As Boolean) As Single
            Return GetRect(undo).X
        End Function

        Private Function CanUndo() As Boolean Implements IGoUndoableEdit.CanUndo
            Return myDocument IsNot Nothing
        End Function

        Private Function CanRedo() As Boolean Implements IGoUndoableEdit.CanRedo
            Return myDocument IsNot Nothing
        End Function

        Private Sub Undo() Implements IGoUndoableEdit.Undo
            Apply(True)
        End Sub

        Private Sub Redo() Implements IGoUndoableEdit.Redo
            Apply(False)
        End Sub

        Private ReadOnly Property PresentationName As String Implements IGoUndoableEdit.PresentationName
            Get
                Return ""
            End Get
        End Property

        Private Sub Apply(ByVal undo As Boolean)
            If Hint = GoDocument.ChangedObject Then
                If myObject IsNot Nothing Then myObject.ChangeValue(Me, undo)
            ElseIf myDocument IsNot Nothing Then
                myDocument.ChangeValue(Me, undo)
            End If
        End Sub
    End Class

    Public Class GoDocument
        Implements IEnumerable

        Friend Const ChangedObject As Integer = 901
        Friend Const InsertedObject As Integer = 902
        Friend Const RemovedObject As Integer = 903

        Public Event Changed(ByVal sender As Object, ByVal e As GoChangedEventArgs)

        Private myLayers As GoLayerCollection
        Private myDefaultLayer As GoLayer
        Private myBounds As New RectangleF(0, 0, 0, 0)
        Private myPaperColor As Color = Color.Empty
        Private myName As String = ""
        Private myUndoManager As GoUndoManager
        Private mySkipsUndoManager As Boolean
        Private myAllowLink As Boolean = True
        Private myViews As New List(Of GoView)

        Public Sub New()
            myDefaultLayer = New GoLayer(Me, Nothing)
            myLayers = New GoLayerCollection(myDefaultLayer)
            myLayers.List.Add(myDefaultLayer)
        End Sub

        Public ReadOnly Property Layers As GoLayerCollection
            Get
                Return myLayers
            End Get
        End Property

        Public ReadOnly Property DefaultLayer As GoLayer
            Get
                Return myDefaultLayer
            End Get
        End Property

        ''' <summary>The layer new links go to (the default layer).</summary>
        Public ReadOnly Property LinksLayer As GoLayer
            Get
                Return myDefaultLayer
            End Get
        End Property

        Public Property Name As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = If(value, "")
            End Set
        End Property

        ''' <summary>The colour behind the objects (Empty: the view's BackColor).</summary>
        Public Property PaperColor As Color
            Get
                Return myPaperColor
            End Get
            Set(ByVal value As Color)
                myPaperColor = value
                InvalidateViews()
            End Set
        End Property

        ''' <summary>Whether the linking tool may draw new links in this document.</summary>
        Public Property AllowLink As Boolean
            Get
                Return myAllowLink
            End Get
            Set(ByVal value As Boolean)
                myAllowLink = value
            End Set
        End Property

        ''' <summary>The document area; it grows to hold the objects (see UpdateDocumentBounds).</summary>
        Public Property Bounds As RectangleF
            Get
                Return myBounds
            End Get
            Set(ByVal value As RectangleF)
                myBounds = value
                For Each v As GoView In myViews
                    v.DocumentBoundsChanged()
                Next
            End Set
        End Property

        ''' <summary>The top left corner of the document area; setting it moves the area, keeping its size.</summary>
        Public Property TopLeft As PointF
            Get
                Return myBounds.Location
            End Get
            Set(ByVal value As PointF)
                Bounds = New RectangleF(value, myBounds.Size)
            End Set
        End Property

        Public Property UndoManager As GoUndoManager
            Get
                Return myUndoManager
            End Get
            Set(ByVal value As GoUndoManager)
                myUndoManager = value
            End Set
        End Property

        ''' <summary>While True, changes are not given to the undo manager.</summary>
        Public Property SkipsUndoManager As Boolean
            Get
                Return mySkipsUndoManager
            End Get
            Set(ByVal value As Boolean)
                mySkipsUndoManager = value
            End Set
        End Property

        Friend ReadOnly Property Views As List(Of GoView)
            Get
                Return myViews
            End Get
        End Property

        ' ---------------------------------------------------------------- objects

        ''' <summary>Adds obj to the default layer (on top).</summary>
        Public Sub Add(ByVal obj As GoObject)
            myDefaultLayer.Add(obj)
        End Sub

        Public Sub Remove(ByVal obj As GoObject)
            If obj Is Nothing Then Return
            Dim l As GoLayer = obj.Layer
            If obj.Parent IsNot Nothing Then
                obj.Parent.Remove(obj)
            ElseIf l IsNot Nothing AndAlso l.Document Is Me Then
                l.Remove(obj)
            End If
        End Sub

        Public Function Contains(ByVal obj As GoObject) As Boolean
            Return obj IsNot Nothing AndAlso obj.Document Is Me
        End Function

        Friend Function AllObjects() As GoObject()
            Dim res As New List(Of GoObject)
            For Each l As GoLayer In myLayers.List
                res.AddRange(l.Objects)
            Next
            Return res.ToArray()
        End Function

        Public Function GetEnumerator() As GoLayerCollectionObjectEnumerator
            Return New GoLayerCollectionObjectEnumerator(AllObjects())
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        ''' <summary>Removes every object (the layers stay).</summary>
        Public Overridable Sub Clear()
            For Each l As GoLayer In myLayers.List
                For Each o As GoObject In l.Objects.ToArray()
                    l.Remove(o)
                Next
            Next
        End Sub

        ''' <summary>A new document of the same class holding copies of all objects; links between copied nodes stay connected.</summary>
        Public Function Copy() As GoDocument
            Dim d As GoDocument = CType(MemberwiseClone(), GoDocument)
            d.ChangedEvent = Nothing
            d.myViews = New List(Of GoView)
            d.myUndoManager = Nothing
            d.myDefaultLayer = New GoLayer(d, Nothing)
            d.myLayers = New GoLayerCollection(d.myDefaultLayer)
            d.myLayers.List.Add(d.myDefaultLayer)
            Dim env As New Dictionary(Of GoObject, GoObject)
            Dim copies As New List(Of GoObject)
            For Each o As GoObject In AllObjects()
                Dim c As GoObject = o.CopyObject(env)
                copies.Add(c)
                d.myDefaultLayer.Objects.Add(c)
                c.SetLayer(d.myDefaultLayer)
            Next
            For Each c As GoObject In copies
                c.FinishCopy(env)
            Next
            Return d
        End Function

        ' ---------------------------------------------------------------- geometry and picking

        ''' <summary>Union of the bounds of all objects.</summary>
        Public Function ComputeBounds() As RectangleF
            Return ComputeBounds(Me, Nothing)
        End Function

        ''' <summary>Union of the bounds of the objects in coll (their paint bounds when a view is given).</summary>
        Public Shared Function ComputeBounds(ByVal coll As IEnumerable, ByVal view As GoView) As RectangleF
            Dim first As Boolean = True
            Dim r As RectangleF = RectangleF.Empty
            For Each o As Object In coll
                Dim g As GoObject = TryCast(o, GoObject)
                If g Is Nothing Then Continue For
                Dim b As RectangleF = If(view Is Nothing, g.Bounds, g.ExpandPaintBounds(g.Bounds, view))
                If first Then
                    r = b
                    first = False
                Else
                    r = RectangleF.Union(r, b)
                End If
            Next
            Return r
        End Function

        ''' <summary>Grows the document bounds to include obj (or every object when obj is Nothing).</summary>
        Public Sub UpdateDocumentBounds(ByVal obj As GoObject)
            Dim b As RectangleF = If(obj Is Nothing, ComputeBounds(), obj.Bounds)
            If b.IsEmpty AndAlso b.X = 0 AndAlso b.Y = 0 Then Return
            If myBounds.Contains(b) Then Return
            Bounds = If(myBounds.Width <= 0 AndAlso myBounds.Height <= 0, b, RectangleF.Union(myBounds, b))
        End Sub

        Friend Sub ObjectBoundsChanged(ByVal obj As GoObject)
            UpdateDocumentBounds(obj)
        End Sub

        Friend Shared Function MatchesRect(ByVal o As GoObject, ByVal rect As RectangleF, ByVal style As GoPickInRectangleStyle) As Boolean
            Dim b As RectangleF = o.Bounds
            If (style And GoPickInRectangleStyle.IntersectsBounds) <> 0 Then Return b.IntersectsWith(rect) OrElse rect.Contains(b)
            If (style And GoPickInRectangleStyle.Intersects) <> 0 Then
                If Not (b.IntersectsWith(rect) OrElse rect.Contains(b)) Then Return False
                Dim s As GoStroke = TryCast(o, GoStroke)
                If s Is Nothing Then Return True
                For i As Integer = 0 To s.PointsCount - 2
                    If SegmentHitsRect(s.GetPoint(i), s.GetPoint(i + 1), rect) Then Return True
                Next
                Return s.PointsCount = 1 AndAlso rect.Contains(s.GetPoint(0))
            End If
            If rect.Contains(b) Then Return True
            ' Any with Contained: a link also counts when one of its points lies in rect (the program
            ' finds the pipes that end at a junction this way).
            If (style And GoPickInRectangleStyle.Any) = 0 Then Return False
            Dim ls As GoStroke = TryCast(o, GoStroke)
            If ls Is Nothing AndAlso TypeOf o Is GoLabeledLink Then ls = DirectCast(o, GoLabeledLink).RealLink
            If ls Is Nothing Then Return False
            For i As Integer = 0 To ls.PointsCount - 1
                If rect.Contains(ls.GetPoint(i)) Then Return True
            Next
            Return False
        End Function

        Private Shared Function SegmentHitsRect(ByVal a As PointF, ByVal b As PointF, ByVal r As RectangleF) As Boolean
            If r.Contains(a) OrElse r.Contains(b) Then Return True
            Dim steps As Integer = 16
            For i As Integer = 1 To steps - 1
                Dim p As New PointF(a.X + (b.X - a.X) * i / steps, a.Y + (b.Y - a.Y) * i / steps)
                If r.Contains(p) Then Return True
            Next
            Return False
        End Function

        ''' <summary>Top-level objects (and parts, for Any styles with groups) in or touching rect, topmost first.</summary>
        Friend Shared Sub PickInLayers(ByVal layers As IEnumerable(Of GoLayer), ByVal rect As RectangleF, ByVal style As GoPickInRectangleStyle, ByVal coll As GoCollection, ByVal max As Integer)
            Dim selectableOnly As Boolean = (style And GoPickInRectangleStyle.SelectableOnly) <> 0
            Dim ls As New List(Of GoLayer)(layers)
            ls.Reverse()
            For Each l As GoLayer In ls
                If Not l.Visible Then Continue For
                If selectableOnly AndAlso Not l.AllowSelect Then Continue For
                For i As Integer = l.Objects.Count - 1 To 0 Step -1
                    If coll.Count >= max Then Return
                    Dim o As GoObject = l.Objects(i)
                    If Not o.Visible Then Continue For
                    If selectableOnly AndAlso Not o.CanSelectNow() Then
                        ' a non-selectable node may have selectable parts (e.g. an icon that drags the node)
                        Dim g As GoGroup = TryCast(o, GoGroup)
                        If g IsNot Nothing Then
                            For Each c As GoObject In g.Children
                                If coll.Count >= max Then Return
                                If c.Visible AndAlso c.CanSelectNow() AndAlso MatchesRect(c, rect, style) Then coll.Add(c)
                            Next
                        End If
                        Continue For
                    End If
                    If MatchesRect(o, rect, style) Then coll.Add(o)
                Next
            Next
        End Sub

        Public Function PickObjectsInRectangle(ByVal rect As RectangleF, ByVal style As GoPickInRectangleStyle, ByVal coll As GoCollection, ByVal max As Integer) As GoCollection
            If coll Is Nothing Then coll = New GoCollection()
            PickInLayers(myLayers.List, rect, style, coll, max)
            Return coll
        End Function

        ' ---------------------------------------------------------------- changes, undo, views

        Public Sub InvalidateViews()
            For Each v As GoView In myViews.ToArray()
                v.InvalidateView()
            Next
        End Sub

        Friend Sub InvalidateViews(ByVal obj As GoObject)
            InvalidateViews()
        End Sub

        Friend Sub RaiseChanging(ByVal obj As GoObject, ByVal subhint As Integer)
            If ChangedEvent Is Nothing Then Return
            Dim e As New GoChangedEventArgs(Me, ChangedObject, subhint, obj, 0, Nothing, GoObject.NullRect, 0, Nothing, GoObject.NullRect)
            e.IsBeforeChanging = True
            RaiseEvent Changed(Me, e)
        End Sub

        ''' <summary>Tells the undo manager (unless skipping) and every listener about a change.</summary>
        Friend Sub RaiseChanged(ByVal hint As Integer, ByVal subhint As Integer, ByVal obj As GoObject, ByVal oldI As Integer, ByVal oldVal As Object, ByVal oldRect As RectangleF, ByVal newI As Integer, ByVal newVal As Object, ByVal newRect As RectangleF)
            Dim e As New GoChangedEventArgs(Me, hint, subhint, obj, oldI, oldVal, oldRect, newI, newVal, newRect)
            If Not mySkipsUndoManager AndAlso myUndoManager IsNot Nothing Then myUndoManager.DocumentChanged(Me, e)
            RaiseEvent Changed(Me, e)
        End Sub

        ''' <summary>Undoes or redoes an insertion or removal of a top-level object.</summary>
        Friend Sub ChangeValue(ByVal e As GoChangedEventArgs, ByVal undo As Boolean)
            Dim layer As GoLayer = TryCast(e.OldValue, GoLayer)
            If layer Is Nothing Then layer = myDefaultLayer
            Dim insert As Boolean = (e.Hint = InsertedObject) Xor undo
            If insert Then
                layer.InsertAt(e.OldInt, e.GoObject)
            Else
                Remove(e.GoObject)
            End If
        End Sub

        Public Sub StartTransaction()
            If myUndoManager IsNot Nothing Then myUndoManager.StartTransaction()
        End Sub

        Public Sub FinishTransaction(ByVal tname As String)
            If myUndoManager IsNot Nothing Then myUndoManager.EndTransaction(True, tname, tname)
        End Sub

        Public Sub AbortTransaction()
            If myUndoManager IsNot Nothing Then myUndoManager.EndTransaction(False, "", "")
        End Sub
    End Class

End Namespace
