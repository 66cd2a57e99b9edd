' Stand-in for Northwoods GoDiagram (Northwoods.Go.dll): GoGrid, the background grid of a view. It
' draws lines, dots or crosses every CellSize (heavier every MajorLineFrequency cells) and snaps
' points to the nearest cell corner.
Option Strict On
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace Northwoods.Go

    Public Class GoGrid
        Inherits GoRectangle

        Private myCellSize As New SizeF(50, 50)
        Private myOrigin As New PointF(0, 0)
        Private myOriginRelative As Boolean = True
        Private myStyle As GoViewGridStyle = GoViewGridStyle.None
        Private myUnboundedSpots As Integer

        Public Sub New()
            Selectable = False
            Movable = False
            Resizable = False
            Printable = False
            Pen = Nothing
            Brush = Nothing
        End Sub

        Public Property CellSize As SizeF
            Get
                Return myCellSize
            End Get
            Set(ByVal value As SizeF)
                If value.Width <= 0 OrElse value.Height <= 0 Then Return
                myCellSize = value
                InvalidateViews()
            End Set
        End Property

        ''' <summary>Where a grid line passes; relative to the grid's top-left when OriginRelative.</summary>
        Friend Property OriginRelative As Boolean
            Get
                Return myOriginRelative
            End Get
            Set(ByVal value As Boolean)
                myOriginRelative = value
                InvalidateViews()
            End Set
        End Property

        Private ReadOnly Property EffectiveOrigin As PointF
            Get
                If myOriginRelative Then Return New PointF(Left + myOrigin.X, Top + myOrigin.Y)
                Return myOrigin
            End Get
        End Property

        Public Property Style As GoViewGridStyle
            Get
                Return myStyle
            End Get
            Set(ByVal value As GoViewGridStyle)
                myStyle = value
                InvalidateViews()
            End Set
        End Property

        Friend Property LineColor As Color = Color.LightGray
        Friend Property LineWidth As Single = 1
        Friend Property LineDashStyle As DashStyle = DashStyle.Solid
        Friend Property LineDashPattern As Single()
        Friend Property MajorLineColor As Color = Color.Gray
        Friend Property MajorLineWidth As Single = 1
        Friend Property MajorLineDashStyle As DashStyle = DashStyle.Solid
        Friend Property MajorLineDashPattern As Single()
        Friend Property MajorLineFrequency As New Size(0, 0)
        Friend Property SnapDrag As GoViewSnapStyle = GoViewSnapStyle.None
        Friend Property SnapResize As GoViewSnapStyle = GoViewSnapStyle.None
        ''' <summary>When True, points anywhere snap (not only inside the grid's bounds).</summary>
        Public Property SnapOpaque As Boolean

        ''' <summary>Spots of the bounds (GoObject spot bits) along which the grid extends without limit when snapping.</summary>
        Public Overridable Property UnboundedSpots As Integer
            Get
                Return myUnboundedSpots
            End Get
            Set(ByVal value As Integer)
                myUnboundedSpots = value
            End Set
        End Property

        Public Overridable Function CanSnapPoint(ByVal p As PointF, ByVal obj As GoObject, ByVal view As GoView) As Boolean
            If obj Is Me Then Return False
            If SnapOpaque OrElse myUnboundedSpots <> NoSpot Then Return True
            Return ContainsPoint(p)
        End Function

        ''' <summary>The cell corner nearest p.</summary>
        Public Overridable Function SnapPoint(ByVal p As PointF, ByVal obj As GoObject, ByVal view As GoView) As PointF
            Dim o As PointF = EffectiveOrigin
            Dim x As Double = o.X + Math.Round((p.X - o.X) / myCellSize.Width) * myCellSize.Width
            Dim y As Double = o.Y + Math.Round((p.Y - o.Y) / myCellSize.Height) * myCellSize.Height
            Return New PointF(CSng(x), CSng(y))
        End Function

        Public Overrides Function ContainsPoint(ByVal p As PointF) As Boolean
            Return Bounds.Contains(p)
        End Function

        Public Overrides Function ExpandPaintBounds(ByVal rect As RectangleF, ByVal view As GoView) As RectangleF
            Return rect
        End Function

        Public Overrides Sub Paint(ByVal g As Graphics, ByVal view As GoView)
            Dim clip As RectangleF = RectangleF.Intersect(view.DocExtent, Bounds)
            If view.IsPrinting Then clip = RectangleF.Intersect(g.ClipBounds, Bounds)
            If clip.Width <= 0 OrElse clip.Height <= 0 Then Return
            Select Case myStyle
                Case GoViewGridStyle.None
                Case GoViewGridStyle.Dot : DrawGridDots(g, view, clip)
                Case GoViewGridStyle.Cross : DrawGridCrosses(g, view, New SizeF(6 / view.DocScale, 6 / view.DocScale), clip)
                Case Else : DrawGridLines(g, view, clip)
            End Select
        End Sub

        ''' <summary>Cell corner indexes covering clipRect, or False when cells are too small to draw (under 2 pixels).</summary>
        Private Function CellRange(ByVal view As GoView, ByVal clipRect As RectangleF, ByRef i0 As Integer, ByRef i1 As Integer, ByRef j0 As Integer, ByRef j1 As Integer) As Boolean
            If myCellSize.Width * view.DocScale < 2 OrElse myCellSize.Height * view.DocScale < 2 Then Return False
            Dim o As PointF = EffectiveOrigin
            i0 = CInt(Math.Floor((clipRect.X - o.X) / myCellSize.Width))
            i1 = CInt(Math.Ceiling((clipRect.Right - o.X) / myCellSize.Width))
            j0 = CInt(Math.Floor((clipRect.Y - o.Y) / myCellSize.Height))
            j1 = CInt(Math.Ceiling((clipRect.Bottom - o.Y) / myCellSize.Height))
            Return True
        End Function

        Private Function MakePen(ByVal view As GoView, ByVal major As Boolean) As Pen
            Dim p As New Pen(If(major, MajorLineColor, LineColor), If(major, MajorLineWidth, LineWidth) / view.DocScale)
            Dim ds As DashStyle = If(major, MajorLineDashStyle, LineDashStyle)
            Dim pat As Single() = If(major, MajorLineDashPattern, LineDashPattern)
            If ds = DashStyle.Custom AndAlso pat IsNot Nothing AndAlso pat.Length > 0 Then
                p.DashPattern = pat
            ElseIf ds <> DashStyle.Custom Then
                p.DashStyle = ds
            End If
            Return p
        End Function

        Private Function IsMajor(ByVal index As Integer, ByVal freq As Integer) As Boolean
            Return freq > 0 AndAlso index Mod freq = 0
        End Function

        Protected Overridable Sub DrawGridLines(ByVal g As Graphics, ByVal view As GoView, ByVal clipRect As RectangleF)
            Dim i0, i1, j0, j1 As Integer
            If Not CellRange(view, clipRect, i0, i1, j0, j1) Then Return
            Dim o As PointF = EffectiveOrigin
            Using minor As Pen = MakePen(view, False), major As Pen = MakePen(view, True)
                For i As Integer = i0 To i1
                    Dim x As Single = o.X + i * myCellSize.Width
                    g.DrawLine(If(IsMajor(i, MajorLineFrequency.Width), major, minor), x, clipRect.Y, x, clipRect.Bottom)
                Next
                For j As Integer = j0 To j1
                    Dim y As Single = o.Y + j * myCellSize.Height
                    g.DrawLine(If(IsMajor(j, MajorLineFrequency.Height), major, minor), clipRect.X, y, clipRect.Right, y)
                Next
            End Using
        End Sub

        Protected Overridable Sub DrawGridDots(ByVal g As Graphics, ByVal view As GoView, ByVal clipRect As RectangleF)
            Dim i0, i1, j0, j1 As Integer
            If Not CellRange(view, clipRect, i0, i1, j0, j1) Then Return
            Dim o As PointF = EffectiveOrigin
            Dim d As Single = Math.Max(LineWidth, 1) / view.DocScale
            Using minor As New SolidBrush(LineColor), major As New SolidBrush(MajorLineColor)
                For i As Integer = i0 To i1
                    For j As Integer = j0 To j1
                        Dim b As Brush = If(IsMajor(i, MajorLineFrequency.Width) AndAlso IsMajor(j, MajorLineFrequency.Height), major, minor)
                        g.FillRectangle(b, o.X + i * myCellSize.Width - d / 2, o.Y + j * myCellSize.Height - d / 2, d, d)
                    Next
                Next
            End Using
        End Sub

        Protected Overridable Sub DrawGridCrosses(ByVal g As Graphics, ByVal view As GoView, ByVal cross As SizeF, ByVal clipRect As RectangleF)
            Dim i0, i1, j0, j1 As Integer
            If Not CellRange(view, clipRect, i0, i1, j0, j1) Then Return
            Dim o As PointF = EffectiveOrigin
            Using minor As Pen = MakePen(view, False), major As Pen = MakePen(view, True)
                For i As Integer = i0 To i1
                    For j As Integer = j0 To j1
                        Dim p As Pen = If(IsMajor(i, MajorLineFrequency.Width) AndAlso IsMajor(j, MajorLineFrequency.Height), major, minor)
                        Dim x As Single = o.X + i * myCellSize.Width, y As Single = o.Y + j * myCellSize.Height
                        g.DrawLine(p, x - cross.Width / 2, y, x + cross.Width / 2, y)
                        g.DrawLine(p, x, y - cross.Height / 2, x, y + cross.Height / 2)
                    Next
                Next
            End Using
        End Sub
    End Class

End Namespace
