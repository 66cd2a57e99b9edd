' Stand-in for Northwoods GoDiagram (Northwoods.Go.dll): GoCollection (an ordered set of objects),
' GoCollectionEnumerator, GoSelection (a view's selected objects and their handles), the pick
' styles, and the event argument classes the views raise.
Option Strict On
Imports System.Collections
Imports System.Drawing
Imports System.Windows.Forms

Namespace Northwoods.Go

    Public Class GoCollection
        Implements IEnumerable

        Private ReadOnly myList As New List(Of GoObject)
        Private ReadOnly mySet As New HashSet(Of GoObject)

        Public ReadOnly Property Count As Integer
            Get
                Return myList.Count
            End Get
        End Property

        Public ReadOnly Property First As GoObject
            Get
                If myList.Count = 0 Then Return Nothing
                Return myList(0)
            End Get
        End Property

        Public Overridable Sub Add(ByVal obj As GoObject)
            If obj Is Nothing OrElse mySet.Contains(obj) Then Return
            myList.Add(obj)
            mySet.Add(obj)
        End Sub

        Public Overridable Sub Remove(ByVal obj As GoObject)
            If obj Is Nothing OrElse Not mySet.Remove(obj) Then Return
            myList.Remove(obj)
        End Sub

        Public Overridable Sub Clear()
            myList.Clear()
            mySet.Clear()
        End Sub

        Public Function Contains(ByVal obj As GoObject) As Boolean
            Return obj IsNot Nothing AndAlso mySet.Contains(obj)
        End Function

        Public Sub AddRange(ByVal coll As IEnumerable)
            If coll Is Nothing Then Return
            For Each o As Object In New ArrayList(CType(coll, ICollection))
                Add(TryCast(o, GoObject))
            Next
        End Sub

        Public Function CopyArray() As GoObject()
            Return myList.ToArray()
        End Function

        ''' <summary>Enumerates a snapshot, so the collection may change while it is enumerated.</summary>
        Public Function GetEnumerator() As GoCollectionEnumerator
            Return New GoCollectionEnumerator(myList.ToArray())
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class GoCollectionEnumerator
        Implements IEnumerator, IEnumerable, ICollection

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

        Public Function GetEnumerator() As GoCollectionEnumerator
            Return New GoCollectionEnumerator(myItems)
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Private ReadOnly Property Count As Integer Implements ICollection.Count
            Get
                Return myItems.Length
            End Get
        End Property

        Private ReadOnly Property SyncRoot As Object Implements ICollection.SyncRoot
            Get
                Return myItems
            End Get
        End Property

        Private ReadOnly Property IsSynchronized As Boolean Implements ICollection.IsSynchronized
            Get
                Return False
            End Get
        End Property

        Private Sub CopyTo(ByVal array As Array, ByVal index As Integer) Implements ICollection.CopyTo
            myItems.CopyTo(array, index)
        End Sub
    End Class

    ''' <summary>The objects selected in a view; selecting an object shows its handles.</summary>
    Public Class GoSelection
        Inherits GoCollection

        Private ReadOnly myView As GoView
        Private ReadOnly myHandles As New List(Of GoHandle)

        Friend Sub New(ByVal view As GoView)
            myView = view
        End Sub

        Public ReadOnly Property View As GoView
            Get
                Return myView
            End Get
        End Property

        ''' <summary>The first selected object.</summary>
        Public ReadOnly Property Primary As GoObject
            Get
                Return First
            End Get
        End Property

        Public Overrides Sub Add(ByVal obj As GoObject)
            If obj Is Nothing OrElse Contains(obj) Then Return
            MyBase.Add(obj)
            obj.OnGotSelection(Me)
            If myView IsNot Nothing Then
                myView.RaiseObjectGotSelection(obj)
                myView.Invalidate()
            End If
        End Sub

        ''' <summary>
        ''' Unlike GoDiagram, whose GoView raises ObjectLostSelection when an object leaves the
        ''' selection, this stub raises no event on removal; only Add tells the view, through
        ''' RaiseObjectGotSelection.
        ''' </summary>
        Public Overrides Sub Remove(ByVal obj As GoObject)
            If obj Is Nothing OrElse Not Contains(obj) Then Return
            MyBase.Remove(obj)
            obj.OnLostSelection(Me)
            RemoveHandles(obj)
            If myView IsNot Nothing Then myView.Invalidate()
        End Sub

        Public Overrides Sub Clear()
            For Each o As GoObject In CopyArray()
                Remove(o)
            Next
        End Sub

        ''' <summary>Makes obj the only selected object.</summary>
        Public Sub [Select](ByVal obj As GoObject)
            For Each o As GoObject In CopyArray()
                If o IsNot obj Then Remove(o)
            Next
            Add(obj)
        End Sub

        Friend Sub Toggle(ByVal obj As GoObject)
            If Contains(obj) Then Remove(obj) Else Add(obj)
        End Sub

        Friend Sub AddHandle(ByVal selectedObj As GoObject, ByVal handled As GoObject, ByVal h As GoHandle)
            h.SelectedObject = selectedObj
            myHandles.Add(h)
        End Sub

        ''' <summary>Removes the handles shown for selectedObj (only those on handled, when given).</summary>
        Friend Sub RemoveHandles(ByVal selectedObj As GoObject, ByVal handled As GoObject)
            myHandles.RemoveAll(Function(h) h.SelectedObject Is selectedObj AndAlso h.HandledObject Is handled)
        End Sub

        Friend Sub RemoveHandlesOn(ByVal handled As GoObject)
            myHandles.RemoveAll(Function(h) h.HandledObject Is handled)
            If myView IsNot Nothing Then myView.Invalidate()
        End Sub

        ''' <summary>Removes every handle shown for obj or standing on it (or on its SelectionObject).</summary>
        Friend Sub RemoveHandles(ByVal obj As GoObject)
            Dim so As GoObject = obj.SelectionObject
            myHandles.RemoveAll(Function(h) h.SelectedObject Is obj OrElse h.HandledObject Is obj OrElse h.HandledObject Is so)
        End Sub

        Friend ReadOnly Property HandleList As List(Of GoHandle)
            Get
                Return myHandles
            End Get
        End Property

        ''' <summary>The handles attached to obj.</summary>
        Public Function GetHandleEnumerable(ByVal obj As GoObject) As IEnumerable(Of IGoHandle)
            Dim res As New List(Of IGoHandle)
            For Each h As GoHandle In myHandles
                If h.HandledObject Is obj Then res.Add(h)
            Next
            Return res
        End Function

        Public Function FindHandleByID(ByVal obj As GoObject, ByVal id As Integer) As IGoHandle
            For Each h As GoHandle In myHandles
                If h.HandledObject Is obj AndAlso h.HandleID = id Then Return h
            Next
            Return Nothing
        End Function
    End Class

    <Flags>
    Public Enum GoPickInRectangleStyle
        Any = 1
        SelectableOnly = 2
        Contained = 16
        IntersectsBounds = 32
        Intersects = 64
        AnyContained = Any Or Contained
        AnyIntersectsBounds = Any Or IntersectsBounds
        SelectableOnlyContained = SelectableOnly Or Contained
        SelectableOnlyIntersectsBounds = SelectableOnly Or IntersectsBounds
    End Enum

    ''' <summary>A mouse or keyboard input, in view and document coordinates.</summary>
    Public Class GoInputEventArgs
        Inherits EventArgs

        Public Property ViewPoint As Point
        Public Property DocPoint As PointF
        ''' <summary>
        ''' Buttons, Modifiers, Key and DoubleClick are Friend in this stub, so only this assembly
        ''' can read them, while GoDiagram makes them public properties of the event; code outside
        ''' can still reach Modifiers through Control and Shift.
        ''' </summary>
        Friend Property Buttons As MouseButtons
        Friend Property Modifiers As Keys
        Public Property Delta As Integer
        Friend Property Key As Keys
        Friend Property DoubleClick As Boolean

        Public Sub New()
        End Sub

        Friend Sub New(ByVal other As GoInputEventArgs)
            If other Is Nothing Then Return
            ViewPoint = other.ViewPoint
            DocPoint = other.DocPoint
            Buttons = other.Buttons
            Modifiers = other.Modifiers
            Delta = other.Delta
            Key = other.Key
            DoubleClick = other.DoubleClick
        End Sub

        Public ReadOnly Property Control As Boolean
            Get
                Return (Modifiers And Keys.Control) = Keys.Control
            End Get
        End Property

        Public ReadOnly Property Shift As Boolean
            Get
                Return (Modifiers And Keys.Shift) = Keys.Shift
            End Get
        End Property
    End Class

    ''' <summary>Input that concerns one object.</summary>
    Public Class GoObjectEventArgs
        Inherits GoInputEventArgs

        Private ReadOnly myObject As GoObject

        Public Sub New(ByVal obj As GoObject, ByVal evt As GoInputEventArgs)
            MyBase.New(evt)
            myObject = obj
        End Sub

        Public ReadOnly Property GoObject As GoObject
            Get
                Return myObject
            End Get
        End Property
    End Class

    Public Class GoSelectionEventArgs
        Inherits EventArgs

        Private ReadOnly myObject As GoObject

        Public Sub New(ByVal obj As GoObject)
            myObject = obj
        End Sub

        Public ReadOnly Property GoObject As GoObject
            Get
                Return myObject
            End Get
        End Property
    End Class

End Namespace
