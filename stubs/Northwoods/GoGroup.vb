' Stand-in for Northwoods GoDiagram (Northwoods.Go.dll): GoGroup, an object made of child objects.
' Its bounds are the union of its children; moving or resizing the group moves or rescales them,
' and a child's change lets the group lay its children out again (LayoutChildren).
Option Strict On
Imports System.Collections
Imports System.Drawing

Namespace Northwoods.Go

    Public Class GoGroup
        Inherits GoObject
        Implements IEnumerable

        Friend Const InsertedChild As Integer = 1051
        Friend Const RemovedChild As Integer = 1052

        Private myChildren As New List(Of GoObject)
        Private myPickableBackground As Boolean
        Private myInitializing As Boolean
        Private myLayingOut As Integer
        Private myMovingChildren As Integer

        Public Sub New()
            SetBoundsInternal(New RectangleF(0, 0, 0, 0))
        End Sub

        ''' <summary>While True, child changes do not trigger LayoutChildren.</summary>
        Public Property Initializing As Boolean
            Get
                Return myInitializing
            End Get
            Set(ByVal value As Boolean)
                myInitializing = value
            End Set
        End Property

        ''' <summary>When True, a click anywhere inside the bounds picks the group, not only on its children.</summary>
        Public Property PickableBackground As Boolean
            Get
                Return myPickableBackground
            End Get
            Set(ByVal value As Boolean)
                myPickableBackground = value
            End Set
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return myChildren.Count
            End Get
        End Property

        Friend ReadOnly Property Children As List(Of GoObject)
            Get
                Return myChildren
            End Get
        End Property

        Public Function GetEnumerator() As GoCollectionEnumerator
            Return New GoCollectionEnumerator(myChildren.ToArray())
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        ''' <summary>Adds a child on top of the others.</summary>
        Public Overridable Sub Add(ByVal obj As GoObject)
            If obj Is Nothing OrElse obj Is Me Then Return
            If obj.Parent Is Me Then Return
            obj.Remove()
            myChildren.Add(obj)
            obj.SetParent(Me)
            Changed(InsertedChild, myChildren.Count - 1, obj, NullRect, 0, obj, NullRect)
            ChildrenChanged(obj)
        End Sub

        Friend Sub InsertChild(ByVal index As Integer, ByVal obj As GoObject)
            If obj.Parent IsNot Nothing Then obj.Remove()
            If index < 0 OrElse index > myChildren.Count Then index = myChildren.Count
            myChildren.Insert(index, obj)
            obj.SetParent(Me)
            ChildrenChanged(obj)
        End Sub

        Public Overridable Overloads Sub Remove(ByVal obj As GoObject)
            Dim i As Integer = myChildren.IndexOf(obj)
            If i < 0 Then Return
            InvalidateViews()
            myChildren.RemoveAt(i)
            obj.SetParent(Nothing)
            Changed(RemovedChild, i, obj, NullRect, 0, obj, NullRect)
            ChildrenChanged(Nothing)
        End Sub

        Private Sub ChildrenChanged(ByVal child As GoObject)
            If Not Initializing Then
                myLayingOut += 1
                Try
                    LayoutChildren(child)
                Finally
                    myLayingOut -= 1
                End Try
            End If
            UpdateBounds()
            InvalidateViews()
        End Sub

        ''' <summary>Positions the children after one of them changed; the base group leaves them alone.</summary>
        Public Overridable Sub LayoutChildren(ByVal childchanged As GoObject)
        End Sub

        ''' <summary>Union of the children's bounds.</summary>
        Friend Overridable Function ComputeBounds() As RectangleF
            Dim first As Boolean = True
            Dim r As RectangleF = Bounds
            For Each c As GoObject In myChildren
                If first Then
                    r = c.Bounds
                    first = False
                Else
                    r = RectangleF.Union(r, c.Bounds)
                End If
            Next
            If first Then r = New RectangleF(Bounds.Location, New SizeF(0, 0))
            Return r
        End Function

        ''' <summary>Recomputes the bounds from the children without moving them.</summary>
        Friend Sub UpdateBounds()
            Dim r As RectangleF = ComputeBounds()
            If r = Bounds Then Return
            myMovingChildren += 1
            Try
                MyBase.Bounds = r
            Finally
                myMovingChildren -= 1
            End Try
        End Sub

        Friend Sub OnChildBoundsChanged(ByVal child As GoObject, ByVal old As RectangleF)
            If myMovingChildren > 0 Then Return
            If myLayingOut = 0 AndAlso Not Initializing Then
                myLayingOut += 1
                Try
                    LayoutChildren(child)
                Finally
                    myLayingOut -= 1
                End Try
            End If
            UpdateBounds()
        End Sub

        ''' <summary>A new group bounds moves the children (same size) or rescales them (new size).</summary>
        Protected Overrides Sub OnBoundsChanged(ByVal old As RectangleF)
            If myMovingChildren = 0 Then
                Dim nb As RectangleF = Bounds
                myMovingChildren += 1
                Try
                    If nb.Size = old.Size OrElse old.Width <= 0 OrElse old.Height <= 0 Then
                        Dim dx As Single = nb.X - old.X, dy As Single = nb.Y - old.Y
                        For Each c As GoObject In myChildren.ToArray()
                            Dim cb As RectangleF = c.Bounds
                            c.Bounds = New RectangleF(cb.X + dx, cb.Y + dy, cb.Width, cb.Height)
                        Next
                    Else
                        Dim sx As Single = nb.Width / old.Width, sy As Single = nb.Height / old.Height
                        For Each c As GoObject In myChildren.ToArray()
                            Dim cb As RectangleF = c.Bounds
                            If c.AutoRescales Then
                                c.Bounds = New RectangleF(nb.X + (cb.X - old.X) * sx, nb.Y + (cb.Y - old.Y) * sy, cb.Width * sx, cb.Height * sy)
                            Else
                                Dim cx As Single = nb.X + (cb.X + cb.Width / 2 - old.X) * sx
                                Dim cy As Single = nb.Y + (cb.Y + cb.Height / 2 - old.Y) * sy
                                c.Bounds = New RectangleF(cx - cb.Width / 2, cy - cb.Height / 2, cb.Width, cb.Height)
                            End If
                        Next
                    End If
                Finally
                    myMovingChildren -= 1
                End Try
                If Not Initializing AndAlso myLayingOut = 0 Then
                    myLayingOut += 1
                    Try
                        LayoutChildren(Nothing)
                    Finally
                        myLayingOut -= 1
                    End Try
                End If
                ' children with fixed size may not fill the requested bounds exactly
                Dim r As RectangleF = ComputeBounds()
                If myChildren.Count > 0 Then SetBoundsInternal(r)
            End If
            MyBase.OnBoundsChanged(old)
        End Sub

        Public Overrides Sub Paint(ByVal g As Graphics, ByVal view As GoView)
            For Each c As GoObject In myChildren.ToArray()
                If c.Visible AndAlso (Not view.IsPrinting OrElse c.Printable) Then c.Paint(g, view)
            Next
        End Sub

        Public Overrides Function ExpandPaintBounds(ByVal rect As RectangleF, ByVal view As GoView) As RectangleF
            For Each c As GoObject In myChildren
                If c.Visible Then rect = RectangleF.Union(rect, c.ExpandPaintBounds(c.Bounds, view))
            Next
            Return MyBase.ExpandPaintBounds(rect, view)
        End Function

        Public Overrides Function ContainsPoint(ByVal p As PointF) As Boolean
            If (PickableBackground OrElse myChildren.Count = 0) AndAlso MyBase.ContainsPoint(p) Then Return True
            For Each c As GoObject In myChildren
                If c.Visible AndAlso c.ContainsPoint(p) Then Return True
            Next
            Return False
        End Function

        Friend Overrides Function Pick(ByVal p As PointF, ByVal selectableOnly As Boolean) As GoObject
            If Not Visible Then Return Nothing
            For i As Integer = myChildren.Count - 1 To 0 Step -1
                Dim o As GoObject = myChildren(i).Pick(p, selectableOnly)
                If o IsNot Nothing Then Return o
            Next
            ' a group without parts is picked by its own bounds, like a background
            If (PickableBackground OrElse myChildren.Count = 0) AndAlso MyBase.ContainsPoint(p) Then Return MyBase.Pick(p, selectableOnly)
            Return Nothing
        End Function

        ''' <summary>Handles of a group go on its SelectionObject when that is one of its parts.</summary>
        Public Overrides Sub AddSelectionHandles(ByVal sel As GoSelection, ByVal selectedObj As GoObject)
            Dim so As GoObject = SelectionObject
            If so IsNot Nothing AndAlso so IsNot Me Then
                so.AddSelectionHandles(sel, selectedObj)
            Else
                MyBase.AddSelectionHandles(sel, selectedObj)
            End If
        End Sub

        Public Overrides Sub ChangeValue(ByVal e As GoChangedEventArgs, ByVal undo As Boolean)
            Select Case e.SubHint
                Case InsertedChild
                    Dim o As GoObject = CType(e.NewValue, GoObject)
                    If undo Then Remove(o) Else InsertChild(e.OldInt, o)
                Case RemovedChild
                    Dim o As GoObject = CType(e.OldValue, GoObject)
                    If undo Then InsertChild(e.OldInt, o) Else Remove(o)
                Case ChangedBounds
                    ' children record their own moves; only the group's own rectangle is restored
                    SetBoundsInternal(e.GetRect(undo))
                    UpdateBounds()
                Case Else
                    MyBase.ChangeValue(e, undo)
            End Select
        End Sub

        Friend Overrides Function CopyObject(ByVal env As Dictionary(Of GoObject, GoObject)) As GoObject
            Dim g As GoGroup = CType(MyBase.CopyObject(env), GoGroup)
            g.myChildren = New List(Of GoObject)
            g.myLayingOut = 0
            g.myMovingChildren = 0
            For Each c As GoObject In myChildren
                Dim cc As GoObject = c.CopyObject(env)
                g.myChildren.Add(cc)
                cc.SetParent(g)
            Next
            Return g
        End Function

        Friend Overrides Sub FinishCopy(ByVal env As Dictionary(Of GoObject, GoObject))
            For Each c As GoObject In myChildren
                c.FinishCopy(env)
            Next
        End Sub

    End Class

End Namespace
