' Provides a link line whose point 1 is pinned to one of nine anchors on the outline of
' parentAnnotation, chosen by lockedalign. Lockpoint computes each anchor from the annotation's
' bounds and border shape. ALign moves point 1 onto the stored anchor, first calling
' SetInitialLineAlign to pick the anchor nearest the endpoint while none is stored. The context
' menu lets the user pick an anchor directly through setlock, which stores it and re-aligns at
' once. parentAnnotation must be assigned before Lockpoint or ALign run.
Imports Northwoods.Go
Friend Class AFTDiagramAnnotationLine
    Inherits GoLink

    Friend parentAnnotation As RENVEVIADiagramAnnotation

    ''' <summary>
    ''' Zero means no anchor chosen yet; it is no ContentAlignment member, so ALign treats it as
    ''' unset and Lockpoint matches no case for it.
    ''' </summary>
    Friend Property lockedalign As System.Drawing.ContentAlignment = 0

    ''' <summary>
    ''' Edge midpoints and the centre always come from Bounds; only the four corners depend on
    ''' BorderShape: Bounds for Rect, the GetEllipseRectangle result for Ellipse, and Bounds inset
    ''' by a quarter of BorderCornerRadius per side for RoundedCorner. Example: Bounds (0,0,100,50)
    ''' with radius 20 gives qroundrect (5,5,90,40), so TopLeft is (5,5) and BottomRight (95,45).
    ''' </summary>
    Friend ReadOnly Property Lockpoint(ByVal al As ContentAlignment) As PointF
        Get
            Dim centerPoint As PointF
            Dim q As RectangleF = parentAnnotation.Bounds
            Dim qcirc As RectangleF = parentAnnotation.GetEllipseRectangle(q.X, q.Y, q.Width, q.Height, parentAnnotation.BorderWidth)
            Dim qroundrect As RectangleF = New RectangleF(q.X + parentAnnotation.BorderCornerRadius / 4, q.Y + parentAnnotation.BorderCornerRadius / 4, q.Width - parentAnnotation.BorderCornerRadius / 2, q.Height - parentAnnotation.BorderCornerRadius / 2)

            ' Exceptions raised in the selection are swallowed, and an unmatched shape or
            ' alignment also falls through; both return the default point (0,0).
            Try
                Select Case parentAnnotation.BorderShape
                    Case BorderShape.Rect
                        Select Case al
                            Case ContentAlignment.BottomCenter
                                centerPoint = New PointF(q.X + q.Width / 2, q.Bottom)
                            Case ContentAlignment.BottomLeft
                                centerPoint = New PointF(q.Left, q.Bottom)
                            Case ContentAlignment.BottomRight
                                centerPoint = New PointF(q.Right, q.Bottom)
                            Case ContentAlignment.MiddleCenter
                                centerPoint = New PointF(q.X + q.Width / 2, q.Y + q.Height / 2)
                            Case ContentAlignment.MiddleLeft
                                centerPoint = New PointF(q.Left, q.Y + q.Height / 2)
                            Case ContentAlignment.MiddleRight
                                centerPoint = New PointF(q.Right, q.Y + q.Height / 2)
                            Case ContentAlignment.TopCenter
                                centerPoint = New PointF(q.X + q.Width / 2, q.Top)
                            Case ContentAlignment.TopLeft
                                centerPoint = New PointF(q.Left, q.Top)
                            Case ContentAlignment.TopRight
                                centerPoint = New PointF(q.Right, q.Top)

                        End Select
                    Case BorderShape.Ellipse
                        Select Case al
                            Case ContentAlignment.BottomCenter
                                centerPoint = New PointF(q.X + q.Width / 2, q.Bottom)
                            Case ContentAlignment.BottomLeft
                                centerPoint = New PointF(qcirc.Left, qcirc.Bottom)
                            Case ContentAlignment.BottomRight
                                centerPoint = New PointF(qcirc.Right, qcirc.Bottom)
                            Case ContentAlignment.MiddleCenter
                                centerPoint = New PointF(q.X + q.Width / 2, q.Y + q.Height / 2)
                            Case ContentAlignment.MiddleLeft
                                centerPoint = New PointF(q.Left, q.Y + q.Height / 2)
                            Case ContentAlignment.MiddleRight
                                centerPoint = New PointF(q.Right, q.Y + q.Height / 2)
                            Case ContentAlignment.TopCenter
                                centerPoint = New PointF(q.X + q.Width / 2, q.Top)
                            Case ContentAlignment.TopLeft
                                centerPoint = New PointF(qcirc.Left, qcirc.Top)
                            Case ContentAlignment.TopRight
                                centerPoint = New PointF(qcirc.Right, qcirc.Top)

                        End Select
                    Case BorderShape.RoundedCorner
                        Select Case al
                            Case ContentAlignment.BottomCenter
                                centerPoint = New PointF(q.X + q.Width / 2, q.Bottom)
                            Case ContentAlignment.BottomLeft
                                centerPoint = New PointF(qroundrect.Left, qroundrect.Bottom)
                            Case ContentAlignment.BottomRight
                                centerPoint = New PointF(qroundrect.Right, qroundrect.Bottom)
                            Case ContentAlignment.MiddleCenter
                                centerPoint = New PointF(q.X + q.Width / 2, q.Y + q.Height / 2)
                            Case ContentAlignment.MiddleLeft
                                centerPoint = New PointF(q.Left, q.Y + q.Height / 2)
                            Case ContentAlignment.MiddleRight
                                centerPoint = New PointF(q.Right, q.Y + q.Height / 2)
                            Case ContentAlignment.TopCenter
                                centerPoint = New PointF(q.X + q.Width / 2, q.Top)
                            Case ContentAlignment.TopLeft
                                centerPoint = New PointF(qroundrect.Left, qroundrect.Top)
                            Case ContentAlignment.TopRight
                                centerPoint = New PointF(qroundrect.Right, qroundrect.Top)

                        End Select
                End Select
            Catch ex As Exception

            End Try
            Return centerPoint
        End Get
    End Property
    ''' <summary>
    ''' Printable follows every change of Visible, so a hidden line is also left out of printed
    ''' output.
    ''' </summary>
    Public Overrides Property Visible As Boolean
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal NewVal As Boolean)
            MyBase.Visible = NewVal
            Printable = NewVal
        End Set
    End Property

    ''' <summary>
    ''' A point lies inside this 40 by 40 square when it is within 20 units of p on both axes, which
    ''' is the snap distance SetInitialLineAlign uses.
    ''' </summary>
    Public Function getSnapRect(ByVal p As PointF) As RectangleF
        Dim snapRect As RectangleF = New RectangleF(p.X - 20, p.Y - 20, 40, 40)
        Return snapRect
    End Function

    ''' <summary>
    ''' Matches the clicked item's caption, so these strings must equal those added in
    ''' GetContextMenu; any other caption leaves lockedalign unchanged. ALign at the end makes the
    ''' endpoint jump to the new anchor immediately.
    ''' </summary>
    Sub setlock(ByVal m As Object, ByVal e As EventArgs)
        Dim MI As MenuItem = m

        Select Case MI.Text
            Case "Top Left"
                lockedalign = ContentAlignment.TopLeft
            Case "Top Center"
                lockedalign = ContentAlignment.TopCenter
            Case "Top Right"
                lockedalign = ContentAlignment.TopRight
            Case "Middle Left"
                lockedalign = ContentAlignment.MiddleLeft
            Case "Middle Center"
                lockedalign = ContentAlignment.MiddleCenter
            Case "Middle Right"
                lockedalign = ContentAlignment.MiddleRight
            Case "Bottom Left"
                lockedalign = ContentAlignment.BottomLeft
            Case "Bottom Center"
                lockedalign = ContentAlignment.BottomCenter
            Case "Bottom Right"
                lockedalign = ContentAlignment.BottomRight
        End Select
        FORMWorkspace.TimerRightMouseDown.Stop()
        FORMWorkspace.ToolTipPropertiesShown = True
        ALign()
    End Sub
    ''' <summary>
    ''' A new menu is built on each request: three rows of three anchor choices, all routed to
    ''' setlock, split by "-" items with no handler.
    ''' </summary>
    Public Overrides Function GetContextMenu(ByVal view As GoView) As GoContextMenu
        Dim cm As GoContextMenu = New GoContextMenu(view)
        cm.MenuItems.Add("Top Left", New EventHandler(AddressOf Me.setlock))
        cm.MenuItems.Add("Top Center", New EventHandler(AddressOf Me.setlock))
        cm.MenuItems.Add("Top Right", New EventHandler(AddressOf Me.setlock))
        cm.MenuItems.Add("-")
        cm.MenuItems.Add("Middle Left", New EventHandler(AddressOf Me.setlock))
        cm.MenuItems.Add("Middle Center", New EventHandler(AddressOf Me.setlock))
        cm.MenuItems.Add("Middle Right", New EventHandler(AddressOf Me.setlock))
        cm.MenuItems.Add("-")
        cm.MenuItems.Add("Bottom Left", New EventHandler(AddressOf Me.setlock))
        cm.MenuItems.Add("Bottom Center", New EventHandler(AddressOf Me.setlock))
        cm.MenuItems.Add("Bottom Right", New EventHandler(AddressOf Me.setlock))
        Return cm
    End Function
    ''' <summary>
    ''' Every point set here, including by ALign, has negative coordinates clamped to zero; e.g.
    ''' (-5, 12) is stored as (0, 12).
    ''' </summary>
    Public Overrides Sub SetPoint(ByVal i As Integer, ByVal p As PointF)
        If p.X < 0 Then

            p.X = 0
        End If
        If p.Y < 0 Then
            p.Y = 0
        End If
        MyBase.SetPoint(i, p)
    End Sub
    ''' <summary>
    ''' Enum.GetValues yields ContentAlignment in ascending value order, TopLeft first, BottomRight
    ''' last, so when several anchors are within snap distance of point 1 (as on a small annotation)
    ''' the first in that order wins and point 1 is snapped onto it.
    ''' </summary>
    Friend Sub SetInitialLineAlign()
        If parentAnnotation Is Nothing Then
            Exit Sub
        End If
        Dim p1 As PointF = GetPoint(1)
        For Each aligntype As System.Drawing.ContentAlignment In [Enum].GetValues(GetType(System.Drawing.ContentAlignment))
            If getSnapRect(Lockpoint(aligntype)).Contains(p1) Then
                SetPoint(1, Lockpoint(aligntype))
                lockedalign = aligntype
                Exit Sub
            End If
        Next
        ' No anchor is near: BottomCenter is stored without moving the point; ALign moves it right
        ' after.
        lockedalign = ContentAlignment.BottomCenter
    End Sub
    ''' <summary>
    ''' The search runs only while lockedalign is 0, so later calls keep the stored anchor even if
    ''' the endpoint was dragged elsewhere.
    ''' </summary>
    Friend Sub ALign()
        If lockedalign = 0 Then
            SetInitialLineAlign()
        End If

        SetPoint(1, Lockpoint(lockedalign))

    End Sub
    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As GoView)
        MyBase.Paint(g, view)
    End Sub
    ''' <summary>
    ''' With exactly one object in the view's selection the move is ignored, so the line only shifts
    ''' when dragged along with other selected objects.
    ''' </summary>
    Public Overrides Sub DoMove(ByVal view As GoView, ByVal origLoc As PointF, ByVal newLoc As PointF)
        If view.Selection.Count = 1 Then
        Else
            MyBase.DoMove(view, origLoc, newLoc)
        End If


    End Sub
End Class
