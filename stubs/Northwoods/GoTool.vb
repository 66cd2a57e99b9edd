' Stand-in for Northwoods GoDiagram (Northwoods.Go.dll): the view's input tools. GoToolManager (the
' default tool) hands a mouse-down, a drag or a mouse-up to the first tool that can start:
' GoToolContext (right click), GoToolRelinking and GoToolResizing (handles), GoToolDragging (moves
' the selection), GoToolLinkingNew (draws a link between ports), GoToolRubberBanding (selects in a
' rectangle) and GoToolSelecting (click selection, single and double click events).
Option Strict On
Imports System.Drawing
Imports System.Windows.Forms

Namespace Northwoods.Go

    Public MustInherit Class GoTool

        Private myView As GoView

        Protected Sub New()
        End Sub

        Public Sub New(ByVal view As GoView)
            myView = view
        End Sub

        Public ReadOnly Property View As GoView
            Get
                Return myView
            End Get
        End Property

        Friend ReadOnly Property LastInput As GoInputEventArgs
            Get
                Return myView.LastInput
            End Get
        End Property

        Friend ReadOnly Property FirstInput As GoInputEventArgs
            Get
                Return myView.FirstInput
            End Get
        End Property

        Friend ReadOnly Property Selection As GoSelection
            Get
                Return myView.Selection
            End Get
        End Property

        ''' <summary>Called when the view makes this the current tool.</summary>
        Public Overridable Sub Start()
        End Sub

        ''' <summary>Called when the view stops using this tool.</summary>
        Public Overridable Sub [Stop]()
        End Sub

        ''' <summary>
        ''' CanStart is Friend here, as are DoKeyDown, DoCancel and StopTool, while GoDiagram's
        ''' GoTool makes them public, so a tool written outside this assembly cannot override or
        ''' call them.
        ''' </summary>
        Friend Overridable Function CanStart() As Boolean
            Return False
        End Function

        Public Overridable Sub DoMouseDown()
        End Sub

        Public Overridable Sub DoMouseMove()
        End Sub

        Public Overridable Sub DoMouseUp()
            StopTool()
        End Sub

        Friend Overridable Sub DoKeyDown()
            If LastInput.Key = Keys.Escape Then DoCancel()
        End Sub

        Friend Overridable Sub DoCancel()
            StopTool()
        End Sub

        ''' <summary>Gives control back to the view's default tool.</summary>
        Friend Sub StopTool()
            If myView IsNot Nothing AndAlso myView.Tool Is Me Then myView.Tool = Nothing
        End Sub

        Friend Function LeftButton() As Boolean
            Return (FirstInput.Buttons And MouseButtons.Left) = MouseButtons.Left
        End Function
    End Class

    ''' <summary>The default tool: starts the other tools and handles hover and keys.</summary>
    Friend Class GoToolManager
        Inherits GoTool

        Public Sub New(ByVal view As GoView)
            MyBase.New(view)
        End Sub

        Public Overrides Sub DoMouseDown()
            For Each t As GoTool In View.MouseDownTools.ToArray()
                If t.CanStart() Then
                    View.Tool = t
                    t.DoMouseDown()
                    Return
                End If
            Next
        End Sub

        Public Overrides Sub DoMouseMove()
            Dim li As GoInputEventArgs = LastInput
            If (li.Buttons And (MouseButtons.Left Or MouseButtons.Right)) = MouseButtons.None Then
                View.UpdateHover(li.DocPoint)
                Return
            End If
            Dim d As Size = SystemInformation.DragSize
            If Math.Abs(li.ViewPoint.X - FirstInput.ViewPoint.X) < d.Width AndAlso Math.Abs(li.ViewPoint.Y - FirstInput.ViewPoint.Y) < d.Height Then Return
            For Each t As GoTool In View.MouseMoveTools.ToArray()
                If t.CanStart() Then
                    View.Tool = t
                    t.DoMouseDown()
                    t.DoMouseMove()
                    Return
                End If
            Next
        End Sub

        Public Overrides Sub DoMouseUp()
            For Each t As GoTool In View.MouseUpTools.ToArray()
                If t.CanStart() Then
                    View.Tool = t
                    t.DoMouseUp()
                    Return
                End If
            Next
        End Sub

        ''' <summary>Arrows move the selection (with Shift by ArrowMoveLarge; Control+arrow is left to the application), Ctrl+C copies a picture when AllowCopy, Delete deletes when AllowDelete.</summary>
        Friend Overrides Sub DoKeyDown()
            Dim li As GoInputEventArgs = LastInput
            Dim v As GoView = View
            ' Only the arrow keys, C and Delete are handled here, and Escape does nothing in this
            ' override; GoDiagram's tool manager also handles keys such as Ctrl+A, Ctrl+X, Ctrl+V,
            ' Ctrl+Z, Ctrl+Y and Escape, which have no effect in this stub.
            Select Case li.Key
                Case Keys.Left, Keys.Right, Keys.Up, Keys.Down
                    If Not v.AllowMove OrElse Selection.Count = 0 OrElse li.Control Then Return
                    Dim d As Single = If(li.Shift, v.ArrowMoveLarge, v.ArrowMoveSmall)
                    Dim off As New SizeF(If(li.Key = Keys.Left, -d, If(li.Key = Keys.Right, d, 0)), If(li.Key = Keys.Up, -d, If(li.Key = Keys.Down, d, 0)))
                    v.StartTransaction()
                    v.MoveSelection(Selection, off, False)
                    v.RaiseSelectionMoved()
                    v.FinishTransaction("Move Selection")
                Case Keys.C
                    If li.Control AndAlso v.AllowCopy Then v.CopySelectionImage()
                Case Keys.Delete
                    If v.AllowDelete Then v.DeleteSelection()
            End Select
        End Sub
    End Class

    ''' <summary>Right click: selects the object under the mouse and shows its context menu.</summary>
    Friend Class GoToolContext
        Inherits GoTool

        Public Sub New(ByVal view As GoView)
            MyBase.New(view)
        End Sub

        Friend Overrides Function CanStart() As Boolean
            Return (FirstInput.Buttons And MouseButtons.Right) = MouseButtons.Right
        End Function

        Public Overrides Sub DoMouseDown()
            If Not View.AllowSelect Then Return
            Dim obj As GoObject = View.PickObject(True, False, FirstInput.DocPoint, True)
            If obj Is Nothing Then
                Selection.Clear()
            ElseIf Not Selection.Contains(obj) OrElse View.ContextClickSingleSelection Then
                Selection.Select(obj)
            End If
        End Sub

        Public Overrides Sub DoMouseUp()
            Dim o As GoObject = View.PickObject(True, False, LastInput.DocPoint, False)
            While o IsNot Nothing
                Dim cms As ContextMenuStrip = o.GetContextMenuStrip(View)
                If cms IsNot Nothing Then
                    cms.Show(View, LastInput.ViewPoint)
                    Exit While
                End If
                Dim cm As GoContextMenu = o.GetContextMenu(View)
                If cm IsNot Nothing Then
                    cm.Show(View, LastInput.ViewPoint)
                    Exit While
                End If
                o = o.Parent
            End While
            StopTool()
        End Sub
    End Class

    ''' <summary>Mouse-up: changes the selection, raises ObjectSingleClicked / ObjectDoubleClicked.</summary>
    Public Class GoToolSelecting
        Inherits GoTool

        Public Sub New(ByVal view As GoView)
            MyBase.New(view)
        End Sub

        Friend Overrides Function CanStart() As Boolean
            Return (LastInput.Buttons And MouseButtons.Left) = MouseButtons.Left OrElse LastInput.Buttons = MouseButtons.None
        End Function

        Public Overrides Sub DoMouseUp()
            If View.AllowSelect Then DoSelect(LastInput)
            DoClick(LastInput)
            StopTool()
        End Sub

        ''' <summary>Plain click selects the object alone, Shift adds it, Control toggles it; a click on nothing clears.</summary>
        Public Overridable Sub DoSelect(ByVal evt As GoInputEventArgs)
            Dim obj As GoObject = View.PickObject(True, False, evt.DocPoint, True)
            If obj Is Nothing Then
                If Not evt.Control AndAlso Not evt.Shift Then Selection.Clear()
            ElseIf evt.Control Then
                Selection.Toggle(obj)
            ElseIf evt.Shift Then
                Selection.Add(obj)
            Else
                Selection.Select(obj)
            End If
        End Sub

        Friend Sub DoClick(ByVal evt As GoInputEventArgs)
            Dim obj As GoObject = View.PickObject(True, False, evt.DocPoint, False)
            If obj Is Nothing Then Return
            If evt.DoubleClick Then
                Dim t As GoText = TryCast(obj, GoText)
                If t IsNot Nothing AndAlso t.Editable AndAlso View.AllowEdit Then View.BeginTextEdit(t)
                View.RaiseObjectDoubleClicked(New GoObjectEventArgs(obj, evt))
            Else
                Dim o As GoObject = obj
                While o IsNot Nothing
                    If o.OnSingleClick(evt, View) Then Exit While
                    o = o.Parent
                End While
                View.RaiseObjectSingleClicked(New GoObjectEventArgs(obj, evt))
            End If
        End Sub
    End Class

    ''' <summary>Drag: moves the selection (selecting the object under the mouse first).</summary>
    Public Class GoToolDragging
        Inherits GoTool

        Private myLast As PointF
        Private myStartLoc As PointF
        Private myTotal As SizeF
        Private myPrimary As GoObject
        Private myOutline As GoRectangle
        Private myOutlineStart As RectangleF

        Public Sub New(ByVal view As GoView)
            MyBase.New(view)
        End Sub

        Friend Overrides Function CanStart() As Boolean
            If Not View.AllowMove OrElse Not View.AllowSelect OrElse Not LeftButton() Then Return False
            Dim obj As GoObject = View.PickObject(True, False, FirstInput.DocPoint, True)
            Return obj IsNot Nothing AndAlso obj.Movable
        End Function

        Public Overrides Sub DoMouseDown()
            Dim obj As GoObject = View.PickObject(True, False, FirstInput.DocPoint, True)
            If obj IsNot Nothing AndAlso Not Selection.Contains(obj) Then
                ' With Control held this stub only adds the object and then moves the selection;
                ' GoDiagram's dragging tool copies the selection on a Control drag instead of
                ' moving it.
                If FirstInput.Shift OrElse FirstInput.Control Then Selection.Add(obj) Else Selection.Select(obj)
            End If
            myPrimary = obj
            While myPrimary IsNot Nothing AndAlso myPrimary.DragsNode AndAlso myPrimary.Parent IsNot Nothing
                myPrimary = myPrimary.Parent
            End While
            If myPrimary IsNot Nothing Then myStartLoc = myPrimary.Location
            myLast = FirstInput.DocPoint
            myTotal = SizeF.Empty
            View.StartTransaction()
            If Not View.DragsRealtime Then
                myOutlineStart = GoDocument.ComputeBounds(Selection, Nothing)
                myOutline = New GoRectangle()
                myOutline.Selectable = False
                myOutline.Brush = Nothing
                Dim p As New Pen(Color.Gray, 0)
                p.DashStyle = Drawing2D.DashStyle.Dot
                myOutline.Pen = p
                myOutline.Bounds = myOutlineStart
                View.Layers.Top.Add(myOutline)
            End If
        End Sub

        Public Overrides Sub DoMouseMove()
            Dim p As PointF = LastInput.DocPoint
            Dim d As New SizeF(p.X - myLast.X, p.Y - myLast.Y)
            myLast = p
            myTotal = New SizeF(myTotal.Width + d.Width, myTotal.Height + d.Height)
            If View.DragsRealtime Then
                If View.GridSnapDrag = GoViewSnapStyle.Jump AndAlso myPrimary IsNot Nothing Then
                    Dim target As PointF = View.SnapPoint(New PointF(myStartLoc.X + myTotal.Width, myStartLoc.Y + myTotal.Height), myPrimary)
                    Dim cur As PointF = myPrimary.Location
                    d = New SizeF(target.X - cur.X, target.Y - cur.Y)
                End If
                If d.Width <> 0 OrElse d.Height <> 0 Then View.MoveSelection(Selection, d, False)
            ElseIf myOutline IsNot Nothing Then
                myOutline.Position = New PointF(myOutlineStart.X + myTotal.Width, myOutlineStart.Y + myTotal.Height)
            End If
        End Sub

        Public Overrides Sub DoMouseUp()
            DoMouseMove()
            If myOutline IsNot Nothing Then
                myOutline.Remove()
                myOutline = Nothing
                View.MoveSelection(Selection, myTotal, View.GridSnapDrag <> GoViewSnapStyle.None)
            ElseIf View.GridSnapDrag <> GoViewSnapStyle.None Then
                View.MoveSelection(Selection, SizeF.Empty, True)
            End If
            If myTotal.Width <> 0 OrElse myTotal.Height <> 0 Then
                View.RaiseSelectionMoved()
                View.FinishTransaction("Move Selection")
            Else
                View.AbortTransaction()
            End If
            StopTool()
        End Sub

        Friend Overrides Sub DoCancel()
            If myOutline IsNot Nothing Then
                myOutline.Remove()
                myOutline = Nothing
            ElseIf myTotal.Width <> 0 OrElse myTotal.Height <> 0 Then
                View.MoveSelection(Selection, New SizeF(-myTotal.Width, -myTotal.Height), False)
            End If
            View.AbortTransaction()
            StopTool()
        End Sub
    End Class

    ''' <summary>Drags a resize handle: resizes the object, or moves a point of a stroke.</summary>
    Public Class GoToolResizing
        Inherits GoTool

        Private myHandle As GoHandle
        Private myOrig As RectangleF

        Public Sub New(ByVal view As GoView)
            MyBase.New(view)
        End Sub

        Friend Overrides Function CanStart() As Boolean
            If Not View.AllowResize OrElse Not LeftButton() Then Return False
            Dim h As GoHandle = View.PickHandle(FirstInput.DocPoint)
            If h Is Nothing OrElse h.HandleID = GoObject.NoSpot Then Return False
            If h.HandleID = GoStroke.RelinkFromHandle OrElse h.HandleID = GoStroke.RelinkToHandle Then Return False
            Return h.HandledObject.Resizable
        End Function

        Public Overrides Sub DoMouseDown()
            myHandle = View.PickHandle(FirstInput.DocPoint)
            myOrig = myHandle.HandledObject.Bounds
            View.StartTransaction()
        End Sub

        Private ReadOnly Property Realtime As Boolean
            Get
                Return myHandle.HandledObject.ResizesRealtime OrElse TypeOf myHandle.HandledObject Is GoStroke
            End Get
        End Property

        Public Overrides Sub DoMouseMove()
            If myHandle Is Nothing OrElse Not Realtime Then Return
            Dim p As PointF = LastInput.DocPoint
            If View.GridSnapResize = GoViewSnapStyle.Jump Then p = View.SnapPoint(p, myHandle.HandledObject)
            myHandle.HandledObject.DoResize(View, myOrig, p, myHandle.HandleID)
        End Sub

        Public Overrides Sub DoMouseUp()
            If myHandle IsNot Nothing Then
                Dim p As PointF = LastInput.DocPoint
                If View.GridSnapResize <> GoViewSnapStyle.None Then p = View.SnapPoint(p, myHandle.HandledObject)
                myHandle.HandledObject.DoResize(View, myOrig, p, myHandle.HandleID)
                View.FinishTransaction("Resize")
            End If
            myHandle = Nothing
            StopTool()
        End Sub

        Friend Overrides Sub DoCancel()
            If myHandle IsNot Nothing Then
                If Not TypeOf myHandle.HandledObject Is GoStroke Then myHandle.HandledObject.Bounds = myOrig
                View.AbortTransaction()
            End If
            myHandle = Nothing
            StopTool()
        End Sub
    End Class

    ''' <summary>Drags the end handle of a link to another port (or to empty space, disconnecting that end).</summary>
    Public Class GoToolRelinking
        Inherits GoTool

        Private myLink As GoLink
        Private myFromEnd As Boolean
        Private myOldPort As IGoPort

        Public Sub New(ByVal view As GoView)
            MyBase.New(view)
        End Sub

        Friend Overrides Function CanStart() As Boolean
            If Not View.AllowLink OrElse Not LeftButton() Then Return False
            Dim h As GoHandle = View.PickHandle(FirstInput.DocPoint)
            If h Is Nothing OrElse Not TypeOf h.HandledObject Is GoLink Then Return False
            Return h.HandleID = GoStroke.RelinkFromHandle OrElse h.HandleID = GoStroke.RelinkToHandle
        End Function

        Private ReadOnly Property Abstract As IGoLink
            Get
                Return myLink.AbstractLink
            End Get
        End Property

        Public Overrides Sub DoMouseDown()
            Dim h As GoHandle = View.PickHandle(FirstInput.DocPoint)
            myLink = CType(h.HandledObject, GoLink)
            myFromEnd = h.HandleID = GoStroke.RelinkFromHandle
            View.StartTransaction()
            myOldPort = If(myFromEnd, Abstract.FromPort, Abstract.ToPort)
            If myFromEnd Then Abstract.FromPort = Nothing Else Abstract.ToPort = Nothing
        End Sub

        Private Sub MoveEnd(ByVal p As PointF)
            If myLink.PointsCount = 0 Then Return
            myLink.SetPoint(If(myFromEnd, 0, myLink.PointsCount - 1), p)
        End Sub

        Public Overrides Sub DoMouseMove()
            If myLink IsNot Nothing Then MoveEnd(LastInput.DocPoint)
        End Sub

        Public Overrides Sub DoMouseUp()
            If myLink IsNot Nothing Then
                Dim p As PointF = LastInput.DocPoint
                Dim other As GoPort = TryCast(If(myFromEnd, Abstract.ToPort, Abstract.FromPort), GoPort)
                Dim port As GoPort = View.PickNearestPort(p, other, CType(Abstract, GoObject))
                If port IsNot Nothing Then
                    If myFromEnd Then Abstract.FromPort = port Else Abstract.ToPort = port
                Else
                    MoveEnd(p)
                End If
                View.FinishTransaction("Relink")
            End If
            myLink = Nothing
            StopTool()
        End Sub

        Friend Overrides Sub DoCancel()
            If myLink IsNot Nothing Then
                If myFromEnd Then Abstract.FromPort = myOldPort Else Abstract.ToPort = myOldPort
                View.AbortTransaction()
            End If
            myLink = Nothing
            StopTool()
        End Sub
    End Class

    ''' <summary>Drag from a port: draws a new link to the port it is dropped on and raises LinkCreated.</summary>
    Friend Class GoToolLinkingNew
        Inherits GoTool

        Private myFrom As GoPort
        Private myTemp As GoLink

        Public Sub New(ByVal view As GoView)
            MyBase.New(view)
        End Sub

        Friend Overrides Function CanStart() As Boolean
            If Not View.AllowLink OrElse Not View.AllowInsert OrElse Not View.Document.AllowLink OrElse Not LeftButton() Then Return False
            Return TypeOf View.PickObject(True, False, FirstInput.DocPoint, False) Is GoPort
        End Function

        Public Overrides Sub DoMouseDown()
            myFrom = CType(View.PickObject(True, False, FirstInput.DocPoint, False), GoPort)
            myTemp = New GoLink()
            myTemp.Selectable = False
            myTemp.AddPoint(myFrom.Center)
            myTemp.AddPoint(FirstInput.DocPoint)
            View.Layers.Top.Add(myTemp)
        End Sub

        Public Overrides Sub DoMouseMove()
            If myTemp IsNot Nothing Then myTemp.SetPoint(1, LastInput.DocPoint)
        End Sub

        Public Overrides Sub DoMouseUp()
            If myTemp IsNot Nothing Then
                myTemp.Remove()
                myTemp = Nothing
                Dim target As GoPort = View.PickNearestPort(LastInput.DocPoint, myFrom, myFrom)
                If target IsNot Nothing AndAlso target IsNot myFrom Then
                    View.StartTransaction()
                    Dim proto As GoObject = TryCast(View.NewLinkPrototype, GoObject)
                    Dim link As IGoLink = If(proto IsNot Nothing, CType(proto.Copy(), IGoLink), New GoLink())
                    View.Document.Add(CType(link, GoObject))
                    link.FromPort = myFrom
                    link.ToPort = target
                    View.RaiseLinkCreated(CType(link, GoObject))
                    View.Selection.Select(CType(link, GoObject))
                    View.FinishTransaction("New Link")
                End If
            End If
            StopTool()
        End Sub

        Friend Overrides Sub DoCancel()
            If myTemp IsNot Nothing Then myTemp.Remove()
            myTemp = Nothing
            StopTool()
        End Sub
    End Class

    ''' <summary>Drag on empty space: shows a rectangle and selects the objects in it (SelectInRectangleStyle).</summary>
    Public Class GoToolRubberBanding
        Inherits GoTool

        Public Sub New(ByVal view As GoView)
            MyBase.New(view)
        End Sub

        Friend Overrides Function CanStart() As Boolean
            If Not View.AllowSelect OrElse Not LeftButton() Then Return False
            Return View.PickObject(True, False, FirstInput.DocPoint, True) Is Nothing
        End Function

        Private Function BandRect() As Rectangle
            Dim a As Point = FirstInput.ViewPoint, b As Point = LastInput.ViewPoint
            Return New Rectangle(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Abs(a.X - b.X), Math.Abs(a.Y - b.Y))
        End Function

        Public Overrides Sub DoMouseMove()
            View.DrawXorBox(BandRect(), True)
        End Sub

        Public Overrides Sub DoMouseUp()
            Dim r As Rectangle = BandRect()
            View.DrawXorBox(r, False)
            Dim picked As GoCollection = View.PickObjectsInRectangle(True, False, View.ConvertViewToDoc(r), View.SelectInRectangleStyle, Nothing, Integer.MaxValue)
            If Not LastInput.Shift AndAlso Not LastInput.Control Then Selection.Clear()
            For Each o As GoObject In picked
                If LastInput.Control Then Selection.Toggle(o) Else Selection.Add(o)
            Next
            View.RaiseSelectionFinished()
            StopTool()
        End Sub

        Friend Overrides Sub DoCancel()
            View.DrawXorBox(BandRect(), False)
            StopTool()
        End Sub
    End Class

End Namespace
