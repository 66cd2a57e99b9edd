' Stand-in for Northwoods GoDiagram (Northwoods.Go.dll): nodes. GoNode is a group with ports and
' links; GoBasicNode is a node whose shape is its single port (plus an optional label);
' GoTextNode is a text label on a background rectangle with four side ports; GoButton is a
' clickable label that raises Action.
Option Strict On
Imports System.Collections
Imports System.Drawing

Namespace Northwoods.Go

    Public Class GoNode
        Inherits GoGroup

        ''' <summary>The node's text label, if it has one.</summary>
        Friend Overridable ReadOnly Property LabelText As GoText
            Get
                Return Nothing
            End Get
        End Property

        Public Overridable Property Text As String
            Get
                Dim l As GoText = LabelText
                If l Is Nothing Then Return Nothing
                Return l.Text
            End Get
            Set(ByVal value As String)
                Dim l As GoText = LabelText
                If l IsNot Nothing Then l.Text = value
            End Set
        End Property

        Friend Function Ports() As List(Of GoPort)
            Dim res As New List(Of GoPort)
            CollectPorts(Me, res)
            Return res
        End Function

        Private Shared Sub CollectPorts(ByVal g As GoGroup, ByVal res As List(Of GoPort))
            For Each c As GoObject In g.Children
                If TypeOf c Is GoPort Then
                    res.Add(CType(c, GoPort))
                ElseIf TypeOf c Is GoGroup AndAlso Not TypeOf c Is GoNode Then
                    CollectPorts(CType(c, GoGroup), res)
                End If
            Next
        End Sub

        ''' <summary>Links that start at one of this node's ports.</summary>
        Public ReadOnly Property DestinationLinks As GoNodeLinkEnumerator
            Get
                Dim res As New List(Of IGoLink)
                For Each p As GoPort In Ports()
                    For Each l As IGoLink In p.DestinationLinkList
                        If Not res.Contains(l) Then res.Add(l)
                    Next
                Next
                Return New GoNodeLinkEnumerator(res)
            End Get
        End Property

        ''' <summary>Links that end at one of this node's ports.</summary>
        Public ReadOnly Property SourceLinks As GoNodeLinkEnumerator
            Get
                Dim res As New List(Of IGoLink)
                For Each p As GoPort In Ports()
                    For Each l As IGoLink In p.SourceLinkList
                        If Not res.Contains(l) Then res.Add(l)
                    Next
                Next
                Return New GoNodeLinkEnumerator(res)
            End Get
        End Property

    End Class

    ''' <summary>Enumerates the links of a node (or port); usable with For Each.</summary>
    Public Class GoNodeLinkEnumerator
        Implements IEnumerable, IEnumerator

        Private ReadOnly myLinks As IGoLink()
        Private myIndex As Integer = -1

        Friend Sub New(ByVal links As IEnumerable(Of IGoLink))
            myLinks = New List(Of IGoLink)(links).ToArray()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return myLinks.Length
            End Get
        End Property

        Public ReadOnly Property Current As IGoLink
            Get
                Return myLinks(myIndex)
            End Get
        End Property

        Private ReadOnly Property Current1 As Object Implements IEnumerator.Current
            Get
                Return myLinks(myIndex)
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            myIndex += 1
            Return myIndex < myLinks.Length
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            myIndex = -1
        End Sub

        Public Function GetEnumerator() As GoNodeLinkEnumerator
            Dim e As New GoNodeLinkEnumerator(myLinks)
            Return e
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class GoBasicNode
        Inherits GoNode

        Private myPort As GoPort
        Private myLabel As GoText

        Public Sub New()
            Initializing = True
            myPort = New GoPort()
            myPort.Style = GoPortStyle.Ellipse
            myPort.Size = New SizeF(20, 20)
            myPort.Brush = Brushes.LightGray
            Add(myPort)
            Initializing = False
        End Sub

        Public ReadOnly Property Port As GoPort
            Get
                Return myPort
            End Get
        End Property

        Friend Overrides ReadOnly Property LabelText As GoText
            Get
                Return myLabel
            End Get
        End Property

        ''' <summary>The text shown under the port; setting it creates the label.</summary>
        Public Overrides Property Text As String
            Get
                If myLabel Is Nothing Then Return ""
                Return myLabel.Text
            End Get
            Set(ByVal value As String)
                If myLabel Is Nothing Then
                    myLabel = New GoText()
                    myLabel.Selectable = False
                    Add(myLabel)
                End If
                myLabel.Text = value
                LayoutChildren(myLabel)
            End Set
        End Property

        Public Property Pen As Pen
            Get
                Return myPort.Pen
            End Get
            Set(ByVal value As Pen)
                myPort.Pen = value
            End Set
        End Property

        Public Property Brush As Brush
            Get
                Return myPort.Brush
            End Get
            Set(ByVal value As Brush)
                myPort.Brush = value
            End Set
        End Property

        Private myAutoResizes As Boolean

        ''' <summary>When True the port is resized around the label (label inside); otherwise the label sits under the port.</summary>
        Public Property AutoResizes As Boolean
            Get
                Return myAutoResizes
            End Get
            Set(ByVal value As Boolean)
                myAutoResizes = value
                LayoutChildren(Nothing)
            End Set
        End Property

        ''' <summary>The location of a basic node is the centre of its SelectionObject (normally the port).</summary>
        Public Overrides Property Location As PointF
            Get
                Return LocationObject.Center
            End Get
            Set(ByVal value As PointF)
                Dim c As PointF = LocationObject.Center
                Dim b As RectangleF = Bounds
                Position = New PointF(b.X + value.X - c.X, b.Y + value.Y - c.Y)
            End Set
        End Property

        Public Overrides ReadOnly Property SelectionObject As GoObject
            Get
                Return myPort
            End Get
        End Property

        Private ReadOnly Property LocationObject As GoObject
            Get
                Dim o As GoObject = SelectionObject
                If o Is Nothing OrElse o Is Me Then Return myPort
                Return o
            End Get
        End Property

        ''' <summary>Keeps the label centred under the port, or the port around the label when AutoResizes.</summary>
        Public Overrides Sub LayoutChildren(ByVal childchanged As GoObject)
            If Initializing OrElse myLabel Is Nothing OrElse myLabel.Parent IsNot Me Then Return
            If myAutoResizes Then
                Dim c As PointF = myPort.Center
                Dim ls As SizeF = myLabel.Size
                myPort.Bounds = New RectangleF(c.X - ls.Width / 2 - 4, c.Y - ls.Height / 2 - 4, ls.Width + 8, ls.Height + 8)
                myLabel.Center = c
            Else
                myLabel.SetSpotLocation(MiddleTop, myPort.GetSpotLocation(MiddleBottom))
            End If
        End Sub

        Friend Overrides Function CopyObject(ByVal env As Dictionary(Of GoObject, GoObject)) As GoObject
            Dim n As GoBasicNode = CType(MyBase.CopyObject(env), GoBasicNode)
            If myPort IsNot Nothing AndAlso env.ContainsKey(myPort) Then n.myPort = CType(env(myPort), GoPort)
            If myLabel IsNot Nothing AndAlso env.ContainsKey(myLabel) Then n.myLabel = CType(env(myLabel), GoText)
            Return n
        End Function
    End Class

    Public Class GoTextNode
        Inherits GoNode

        Private myLabel As GoText
        Private myBackground As GoObject
        Private myLeftPort As GoPort
        Private myRightPort As GoPort
        Private myTopLeftMargin As New SizeF(4, 2)
        Private myBottomRightMargin As New SizeF(4, 2)
        Private myAutoResizes As Boolean = True

        Public Sub New()
            Initializing = True
            Dim r As New GoRectangle()
            r.Selectable = False
            r.Pen = Pens.Black
            r.Brush = Brushes.White
            myBackground = r
            Add(r)
            myLabel = New GoText()
            myLabel.Selectable = False
            myLabel.Multiline = True
            Add(myLabel)
            ' Only left and right side ports are created here, unlike GoDiagram's GoTextNode,
            ' which also has top and bottom ports.
            myLeftPort = MakeSidePort(MiddleLeft)
            myRightPort = MakeSidePort(MiddleRight)
            Initializing = False
            LayoutChildren(Nothing)
        End Sub

        Private Function MakeSidePort(ByVal spot As Integer) As GoPort
            Dim p As New GoPort()
            p.Style = GoPortStyle.None
            p.Size = New SizeF(2, 2)
            p.FromSpot = spot
            p.ToSpot = spot
            Add(p)
            Return p
        End Function

        Public ReadOnly Property Label As GoText
            Get
                Return myLabel
            End Get
        End Property

        Friend Overrides ReadOnly Property LabelText As GoText
            Get
                Return myLabel
            End Get
        End Property

        Public Property Background As GoObject
            Get
                Return myBackground
            End Get
            Set(ByVal value As GoObject)
                If myBackground IsNot Nothing Then Remove(myBackground)
                myBackground = value
                If value IsNot Nothing Then
                    value.Selectable = False
                    InsertChild(0, value)
                End If
                LayoutChildren(Nothing)
            End Set
        End Property

        Public ReadOnly Property LeftPort As GoPort
            Get
                Return myLeftPort
            End Get
        End Property

        Public ReadOnly Property RightPort As GoPort
            Get
                Return myRightPort
            End Get
        End Property

        Public Property TopLeftMargin As SizeF
            Get
                Return myTopLeftMargin
            End Get
            Set(ByVal value As SizeF)
                myTopLeftMargin = value
                LayoutChildren(Nothing)
            End Set
        End Property

        Public Property BottomRightMargin As SizeF
            Get
                Return myBottomRightMargin
            End Get
            Set(ByVal value As SizeF)
                myBottomRightMargin = value
                LayoutChildren(Nothing)
            End Set
        End Property

        ''' <summary>When True the background follows the text size; when False the text fits the background.</summary>
        Public Property AutoResizes As Boolean
            Get
                Return myAutoResizes
            End Get
            Set(ByVal value As Boolean)
                myAutoResizes = value
                LayoutChildren(Nothing)
            End Set
        End Property

        Private ReadOnly Property BackShape As GoShape
            Get
                Return TryCast(myBackground, GoShape)
            End Get
        End Property

        Public Property Pen As Pen
            Get
                If BackShape Is Nothing Then Return Nothing
                Return BackShape.Pen
            End Get
            Set(ByVal value As Pen)
                If BackShape IsNot Nothing Then BackShape.Pen = value
            End Set
        End Property

        Public Overrides Property Shadowed As Boolean
            Get
                Return MyBase.Shadowed
            End Get
            Set(ByVal value As Boolean)
                MyBase.Shadowed = value
                If myBackground IsNot Nothing Then myBackground.Shadowed = value
            End Set
        End Property

        Public Overrides Property Editable As Boolean
            Get
                Return MyBase.Editable
            End Get
            Set(ByVal value As Boolean)
                MyBase.Editable = value
                If myLabel IsNot Nothing Then myLabel.Editable = value
            End Set
        End Property

        ''' <summary>Fits background, label and side ports to each other using the margins.</summary>
        Public Overrides Sub LayoutChildren(ByVal childchanged As GoObject)
            If Initializing OrElse myLabel Is Nothing Then Return
            Dim tl As SizeF = myTopLeftMargin, br As SizeF = myBottomRightMargin
            If myBackground IsNot Nothing Then
                If myAutoResizes Then
                    Dim lb As RectangleF = myLabel.Bounds
                    myBackground.Bounds = New RectangleF(lb.X - tl.Width, lb.Y - tl.Height, lb.Width + tl.Width + br.Width, lb.Height + tl.Height + br.Height)
                Else
                    Dim bb As RectangleF = myBackground.Bounds
                    myLabel.Bounds = New RectangleF(bb.X + tl.Width, bb.Y + tl.Height, Math.Max(0, bb.Width - tl.Width - br.Width), Math.Max(0, bb.Height - tl.Height - br.Height))
                End If
            End If
            Dim r As RectangleF = If(myBackground IsNot Nothing, myBackground.Bounds, myLabel.Bounds)
            If myLeftPort IsNot Nothing Then myLeftPort.Center = SpotPoint(r, MiddleLeft)
            If myRightPort IsNot Nothing Then myRightPort.Center = SpotPoint(r, MiddleRight)
        End Sub

        Friend Overrides Function CopyObject(ByVal env As Dictionary(Of GoObject, GoObject)) As GoObject
            Dim n As GoTextNode = CType(MyBase.CopyObject(env), GoTextNode)
            n.myLabel = MapCopy(env, myLabel)
            n.myBackground = MapCopy(env, myBackground)
            n.myLeftPort = MapCopy(env, myLeftPort)
            n.myRightPort = MapCopy(env, myRightPort)
            Return n
        End Function

        Friend Shared Function MapCopy(Of T As GoObject)(ByVal env As Dictionary(Of GoObject, GoObject), ByVal o As T) As T
            If o Is Nothing OrElse Not env.ContainsKey(o) Then Return o
            Return CType(env(o), T)
        End Function
    End Class

    ''' <summary>A clickable label on a rectangle; a click raises Action when ActionEnabled.</summary>
    Public Class GoButton
        Inherits GoNode

        Public Event Action(ByVal sender As Object, ByVal e As GoInputEventArgs)

        Private myLabel As GoText
        Private myBackground As GoRectangle
        Private myActionEnabled As Boolean = True

        Public Sub New()
            Initializing = True
            myBackground = New GoRectangle()
            myBackground.Selectable = False
            myBackground.Pen = Pens.DimGray
            myBackground.Brush = SystemBrushes.Control
            Add(myBackground)
            myLabel = New GoText()
            myLabel.Selectable = False
            myLabel.Alignment = Middle
            Add(myLabel)
            Initializing = False
            LayoutChildren(Nothing)
        End Sub

        Public ReadOnly Property Label As GoText
            Get
                Return myLabel
            End Get
        End Property

        Friend Overrides ReadOnly Property LabelText As GoText
            Get
                Return myLabel
            End Get
        End Property

        Public Property ActionEnabled As Boolean
            Get
                Return myActionEnabled
            End Get
            Set(ByVal value As Boolean)
                myActionEnabled = value
                InvalidateViews()
            End Set
        End Property

        ''' <summary>The background follows the label, with a margin of 2.</summary>
        Public Overrides Sub LayoutChildren(ByVal childchanged As GoObject)
            If Initializing OrElse myLabel Is Nothing OrElse myBackground Is Nothing Then Return
            Dim lb As RectangleF = myLabel.Bounds
            myBackground.Bounds = New RectangleF(lb.X - 2, lb.Y - 2, lb.Width + 4, lb.Height + 4)
        End Sub

        Public Overrides Function OnSingleClick(ByVal evt As GoInputEventArgs, ByVal view As GoView) As Boolean
            If Not myActionEnabled Then Return False
            RaiseEvent Action(Me, evt)
            Return True
        End Function

        Friend Overrides Function CopyObject(ByVal env As Dictionary(Of GoObject, GoObject)) As GoObject
            Dim n As GoButton = CType(MyBase.CopyObject(env), GoButton)
            n.myLabel = GoTextNode.MapCopy(env, myLabel)
            n.myBackground = GoTextNode.MapCopy(env, myBackground)
            n.ActionEvent = Nothing
            Return n
        End Function
    End Class

End Namespace
