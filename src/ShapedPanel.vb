' Clips a diagram overview control to a circle and paints four concentric rings over the diagram.
' Changing Edge rebuilds the clipping Region through UpdateShape. The colour setters only repaint.
' The constructor calls UpdateShape so that the default 300-pixel circle applies before any
' property is set. OnPaint draws after the base overview, so the rings lie on top of the diagram.
Imports System.Drawing.Drawing2D

''' <summary>
''' The magnifier's lens: an overview of the observed diagram cut to a circle Edge pixels across,
''' ringed by four one-pixel circles in BorderColor1 (outermost) to BorderColor4 (innermost).
''' </summary>
Public Class ShapedPanel
    Inherits Northwoods.Go.GoOverview

    Private mEdge As Integer = 300
    Private mBorderColor1 As Color = Color.WhiteSmoke
    Private mBorderColor2 As Color = Color.Gainsboro
    Private mBorderColor3 As Color = Color.LightGray
    Private mBorderColor4 As Color = Color.Silver

    ''' <summary>
    ''' Diameter of the lens in pixels.
    ''' </summary>
    <System.ComponentModel.Category("_AFT")> Public Property Edge() As Integer
        Get
            Return mEdge
        End Get
        Set(ByVal Value As Integer)
            mEdge = Value
            UpdateShape()
        End Set
    End Property

    <System.ComponentModel.Category("_AFT")> Public Property BorderColor1() As Color
        Get
            Return mBorderColor1
        End Get
        Set(ByVal Value As Color)
            mBorderColor1 = Value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("_AFT")> Public Property BorderColor2() As Color
        Get
            Return mBorderColor2
        End Get
        Set(ByVal Value As Color)
            mBorderColor2 = Value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("_AFT")> Public Property BorderColor3() As Color
        Get
            Return mBorderColor3
        End Get
        Set(ByVal Value As Color)
            mBorderColor3 = Value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("_AFT")> Public Property BorderColor4() As Color
        Get
            Return mBorderColor4
        End Get
        Set(ByVal Value As Color)
            mBorderColor4 = Value
            Invalidate()
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        UpdateShape()
    End Sub

    ''' <summary>
    ''' Cuts the control to the circle of diameter Edge at its top left corner.
    ''' </summary>
    Private Sub UpdateShape()
        ' A zero or negative Edge returns before building a path, so the previous Region and shape
        ' stay in place.
        If mEdge <= 0 Then Return
        Using path As New GraphicsPath()
            path.AddEllipse(0, 0, mEdge, mEdge)
            Me.Region = New Region(path)
        End Using
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' The innermost ring has diameter Edge - 7, so rings are drawn only when Edge is 9 or
        ' more. For example, Edge 8 would leave an innermost ring only 1 pixel across.
        If mEdge <= 8 Then Return
        Dim g As System.Drawing.Graphics = e.Graphics
        ' The caller's smoothing mode is saved here and restored after the rings, so painting that
        ' follows on the same Graphics is unaffected.
        Dim oldMode As SmoothingMode = g.SmoothingMode
        g.SmoothingMode = SmoothingMode.AntiAlias
        Dim colors As Color() = {mBorderColor1, mBorderColor2, mBorderColor3, mBorderColor4}
        For i As Integer = 0 To 3
            Using p As New Pen(colors(i), 1.0!)
                ' Ring i is inset i pixels and is 2i pixels narrower. The -1 keeps the outer ring
                ' inside the clip, whose far edge is at Edge. For example, Edge 300 gives ring 0
                ' at (0,0) size 299 and ring 3 at (3,3) size 293.
                g.DrawEllipse(p, i, i, mEdge - 1 - 2 * i, mEdge - 1 - 2 * i)
            End Using
        Next
        g.SmoothingMode = oldMode
    End Sub

End Class
