' Draws and edits a pipe link on a Northwoods diagram. Paint draws each segment with its own
' arrowhead, a dashed corner rectangle while Shift is held, pink isometric guide lines during
' drags, and a red dot when the diagram's animation timer is on. PaintIsoPaths finds the link
' point nearest the last mouse position, gets candidate isometric corners from GetIsoPoints, and
' records the chosen one in the SnapPreferred properties. SetPoint intercepts every point move: it
' may snap a corner with Shift, or shift neighbouring points to keep segments horizontal or
' vertical. StepPaint advances the distance that Animate uses to place the dot.
Imports AFT
Imports System.Drawing.Drawing2D
Imports Northwoods.Go

<Serializable>
Friend Class RENVEVIADiagramPipeRealLink
Inherits GoLink
''' <summary>
''' Distance of the animated dot along its current segment. StepPaint adds 3 and Animate resets it
''' to 0 when it passes the segment end.
''' </summary>
Private mydist As Single
''' <summary>
''' Four-point arrowhead polygon buffer, shared by all instances. CalculateArrowhead refills it
''' before each DrawArrowhead call.
''' </summary>
Private Shared myPoly As PointF() = New PointF(3) {}
Friend Sub New()
  MyBase.New()
  ' Paint checks ToArrow and then draws an arrowhead on every segment, not only the last one.
  MyBase.ToArrow = True
  MyBase.ToArrowFilled = True
End Sub
''' <summary>
''' Invalidating the views makes Paint, and so Animate, redraw the dot at the new distance.
''' </summary>
Friend Sub StepPaint()
  mydist += 3f   ' move a little bit on this step
  MyBase.InvalidateViews()   ' we want to force a redraw of this object
End Sub
''' <summary>
''' Draws the segments itself rather than calling the base Paint. It draws the corner guide first,
''' then the iso guides, then the segments and arrows, then the dot.
''' </summary>
Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As GoView)

  Dim n As Integer = MyBase.PointsCount
  ' With fewer than two points there is no segment to draw.
  If n < 2 Then Return

  ' The empty branch skips drawing when there is no rectangle. Otherwise, with Shift held outside
  ' isometric style, it shows the corner rectangle that SetPoint stored.
  If RENVEVIACornerRectangle.IsEmpty = True Then
  ElseIf My.Computer.Keyboard.ShiftKeyDown = True And FORMWorkspace.DiagramWS.AFTPipeDrawStyle <> AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
    Dim pen As Pen = New Pen(Brushes.Red)
    pen.Width = 1.0F
    pen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
    pen.DashPattern = New Single() {5, 5}
    g.DrawRectangle(pen, RENVEVIACornerRectangle.X, RENVEVIACornerRectangle.Y, RENVEVIACornerRectangle.Width, RENVEVIACornerRectangle.Height)
    pen.Dispose()
  End If

  ' Guides are drawn only for links recorded at mouse-down, while the view is not scrolling and
  ' the left button is held, under a drag, resize or relink tool or a pipe drawing mode.
  If FORMWorkspace.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric AndAlso TypeOf view Is AFTDiagram AndAlso CType(view, AFTDiagram).AFTMouseDownAFTDiagramPipeRealLinks.Contains(Me) AndAlso
 (CType(view, AFTDiagram).Scrolling = False And Control.MouseButtons = MouseButtons.Left And
 (TypeOf view.Tool Is GoToolDragging Or TypeOf view.Tool Is GoToolResizing Or TypeOf view.Tool Is GoToolRelinking Or FORMWorkspace.WorkspaceMode = workspaceModeEnum.workspaceModeDrawSinglePipe Or FORMWorkspace.WorkspaceMode = workspaceModeEnum.workspaceModeDrawMultiplePipe)) Then
    If FORMWorkspace.WorkspaceMode = workspaceModeEnum.workspaceModeDrawSinglePipe OrElse FORMWorkspace.WorkspaceMode = workspaceModeEnum.workspaceModeDrawMultiplePipe Then
      ' In pipe drawing modes, guides appear only while the link is still a single two-point
      ' segment.
      If Me.PointsCount > 2 Then
        'NO REFERENCE PAINTS IN DRAW MODE
      Else
        PaintIsoPaths(g)
      End If
    Else
      PaintIsoPaths(g)
    End If

  End If
  Dim p As New PointF
  Dim dx As New PointF
  Dim px As New PointF
  Dim dxx As New PointF
  Dim i As Integer = 0
  While i < n - 1

    p = Me.GetPoint(i)
    px = Me.GetPoint(i + 1)

    g.DrawLine(MyBase.Pen, p, px)

    If MyBase.ToArrow Then
      ' Arrows are computed per segment but drawn only on segments longer than ToArrowLength. For
      ' example, a segment 5 long gets no arrow when ToArrowLength is 10.
      CalculateArrowPoints(i, i + 1, dx, dxx)
      CalculateArrowhead(dx, dxx, True, myPoly)
      If Distance(p, px) > ToArrowLength Then
        Using arrowPen As New Pen(MyBase.Pen.Color), arrowBrush As New SolidBrush(MyBase.Pen.Color)
          DrawArrowhead(g, view, arrowPen, arrowBrush, True, 0, 0, myPoly)
        End Using
      End If
    End If

    ' Only the increment matters here; the Max result is discarded.
    System.Math.Max(System.Threading.Interlocked.Increment(i), i - 1)
  End While


  If TypeOf view Is AFTDiagram Then
    If CType(view, AFTDiagram).TimerAnimate.Enabled = True Then
      Animate(g)
    End If
  End If


End Sub
''' <summary>
''' Written by PaintIsoPaths for other code to read. An index of -1 means no preferred point has
''' been chosen yet.
''' </summary>
Friend Property SnapPreferredPointValue As PointF
Friend Property SnapPreferredPointIndex As Integer = -1
Friend Property SnapPreferredForceInsert As Boolean
''' <summary>
''' Picks which segment or corner to guide, computes its iso candidates and paints them. It stores
''' the chosen candidate and its target index in the SnapPreferred properties.
''' </summary>
Public Sub PaintIsoPaths(ByVal g As System.Drawing.Graphics)

  Dim l As RENVEVIADiagramPipeRealLink = Me
  Dim myviewgrid As RENVEVIAViewGrid = CType(FORMWorkspace.DiagramWS.Grid, RENVEVIAViewGrid)

  myviewgrid.InvalidateViews()


  Dim dwspt As PointF = FORMWorkspace.DiagramWS.LastInput.DocPoint

  Dim MinDist As Single = Single.MaxValue
  Dim MinIndex As Integer
  Dim dist As Single = 0
  ' Finds the point nearest the last input position. On a tie the earlier index wins because the
  ' comparison is strict.
  For i = 0 To Me.PointsCount - 1
    dist = CSng(Distance(dwspt, Me.GetPoint(i)))
    If dist < MinDist Then
      MinDist = dist
      MinIndex = i
    End If
  Next
  SnapPreferredForceInsert = False
  ' Single-segment case: the link has two points, or Alt is held while dragging or relinking.
  If l.PointsCount = 2 Or
  (My.Computer.Keyboard.AltKeyDown And
 (TypeOf FORMWorkspace.DiagramWS.Tool Is GoToolDragging Or
TypeOf FORMWorkspace.DiagramWS.Tool Is GoToolRelinking)) Then


    If My.Computer.Keyboard.AltKeyDown And
 (TypeOf FORMWorkspace.DiagramWS.Tool Is GoToolDragging Or
 TypeOf FORMWorkspace.DiagramWS.Tool Is GoToolRelinking) Then

      ' With Alt held, a nearest last point selects the last segment and anything else selects the
      ' first. ForceInsert is then left True.
      If MinIndex = Me.PointsCount - 1 Then
        MinIndex = Me.PointsCount - 2
      Else
        MinIndex = 0
      End If
      SnapPreferredForceInsert = True

    Else
      MinIndex = 0
    End If


    Dim p2 As PointF = Me.GetPoint(MinIndex)
    Dim p3 As PointF = Me.GetPoint(MinIndex + 1)
    Dim isopoint As PointF = Nothing
    ' This first call only fills isopoint, using the corner (p2.X, p3.Y) as the middle. The second
    ' call returns the full candidate list and may draw debug labels.
    GetIsoPoints(p2, p3, New PointF(p2.X, p3.Y), isopoint)
    Dim isopoints As List(Of PointF) = GetIsoPoints(p2, p3, isopoint, isopoint, g, False)
    ' A workspace ISOPointIndex overrides the nearest candidate and wraps with Mod. For example,
    ' index 5 with 4 candidates selects candidate 1.
    If FORMWorkspace.ISOPointIndex > -1 Then isopoint = isopoints(FORMWorkspace.ISOPointIndex Mod isopoints.Count)
    PaintISOLines(g, myviewgrid.GetIsoGridPoint(p2), myviewgrid.GetIsoGridPoint(p3), isopoints, isopoint)
    'Paint the p2,p3 piece
    SnapPreferredPointValue = isopoint
    ' The preferred point belongs between p2 and p3, so its target index is MinIndex + 1.
    SnapPreferredPointIndex = MinIndex + 1
  Else

    Dim p4 As PointF
    Dim p5 As PointF
    Dim p6 As PointF


    ' Turns the nearest point into a triple p4, p5, p6 with p5 as the middle, clamped to an
    ' interior point. With 5 points, nearest 0 gives 0..2, nearest 4 gives 2..4 and nearest 3
    ' gives 2..4.
    If MinIndex = 0 Then
      MinIndex = 2
    ElseIf MinIndex = Me.PointsCount - 1 Then

    Else
      MinIndex = MinIndex + 1
    End If

    p4 = Me.GetPoint(MinIndex - 2)
    p5 = Me.GetPoint(MinIndex - 1)
    p6 = Me.GetPoint(MinIndex)


    'get raw pooint for c
    If MinIndex = l.PointsCount - 1 Then
      'check if current is iso
      If PointCloseToISOPoint(p6) Then
        'ok we good
      Else
        ' When the triple ends at the last point, p6 is snapped to the iso grid unless it is
        ' already within 2 units on both axes.
        p6 = myviewgrid.GetIsoGridPoint(p6)
      End If
    End If
    Dim isopoint As PointF = Nothing
    Dim isopoints As List(Of PointF) = GetIsoPoints(p4, p6, p5, isopoint, g, False)
    If FORMWorkspace.ISOPointIndex > -1 Then isopoint = isopoints(FORMWorkspace.ISOPointIndex Mod isopoints.Count)
    SnapPreferredPointValue = isopoint
    ' Index of the middle point p5, which is the point the preferred corner would replace.
    SnapPreferredPointIndex = MinIndex - 1
    PaintISOLines(g, myviewgrid.GetIsoGridPoint(p4), myviewgrid.GetIsoGridPoint(p6), isopoints, isopoint)

    If PointCloseToISOPoint(p4) And PointCloseToISOPoint(p5) And PointCloseToISOPoint(p6) Then
    End If

  End If

End Sub

''' <summary>
''' Draws the preferred candidate with pink dashed lines from both ends. With CapsLock on and not
''' EXE_Mode it also draws the other candidates in light green.
''' </summary>
Public Sub PaintISOLines(ByVal g As System.Drawing.Graphics, pt1 As PointF, pt2 As PointF, isopoints As List(Of PointF), prefPt As PointF)
  Dim p As New Pen(Brushes.LightPink)
  p.Width = 2.0F
  p.DashStyle = Drawing2D.DashStyle.Dash

  For Each pt As PointF In isopoints
    ' Exact comparison works because prefPt was taken from this same list, unless no candidate was
    ' ever assigned to it.
    If pt.Equals(prefPt) Then
      g.DrawLine(p, pt1, pt)
      g.DrawLine(p, pt2, pt)
    Else
      If (Not g Is Nothing) And My.Computer.Keyboard.CapsLock And Not EXE_Mode Then
        g.DrawLine(Pens.LightGreen, pt1, pt)
        g.DrawLine(Pens.LightGreen, pt2, pt)
      End If
    End If
  Next
  ' The pen is created per call and disposed here.
  p.Dispose()

End Sub
''' <summary>
''' True only when p lies strictly within 2 units of its iso grid point on both axes. For example, X
''' 10.5 against grid X 12 passes, but X 10 against 12 fails.
''' </summary>
Public Function PointCloseToISOPoint(p As PointF) As Boolean
  Dim myviewgrid As RENVEVIAViewGrid = CType(FORMWorkspace.DiagramWS.Grid, RENVEVIAViewGrid)
  Dim isogridpoint As PointF = myviewgrid.GetIsoGridPoint(p)

  If Math.Abs(p.X - isogridpoint.X) < 2 Then

  Else
    Return False
  End If
  If Math.Abs(p.Y - isogridpoint.Y) < 2 Then

  Else
    Return False
  End If

  Return True

End Function
''' <summary>
''' Segment index the animated dot is on. It persists between paints.
''' </summary>
Dim myseg As Integer
Public Sub Animate(ByVal g As System.Drawing.Graphics)

  ' determine current position for animation
  Dim stroke As GoStroke = Me
  ' Restarts at the first segment once the index runs past the last segment, for example after
  ' points were removed.
  If myseg >= stroke.PointsCount - 1 Then
    myseg = 0
  End If

  Dim p As System.Drawing.PointF = stroke.GetPoint(myseg)
  Dim q As System.Drawing.PointF = stroke.GetPoint(myseg + 1)
  Dim segdist As Single = CSng(System.Math.Sqrt((q.X - p.X) * (q.X - p.X) + (q.Y - p.Y) * (q.Y - p.Y)))

  Dim atx As Single = q.X
  Dim aty As Single = q.Y
  ' Closed pipes keep the dot near the midpoint. With mydist stepping by 3, mydist Mod 6
  ' alternates 0 and 3, so on a segment 100 long the dot sits 48.5 then 47 units from p.
  If Me.Pen.DashStyle = COMPDATA.WorkspacePref.ClosedPipeStyle Then
    atx = p.X + (q.X - p.X) * ((segdist - 3 - (mydist Mod 6)) / 2) / segdist
    aty = p.Y + (q.Y - p.Y) * ((segdist - 3 - (mydist Mod 6)) / 2) / segdist

  ElseIf mydist >= segdist Then
    myseg = myseg + 1
    mydist = 0
  ElseIf segdist >= 1 Then
    atx = p.X + (q.X - p.X) * mydist / segdist
    aty = p.Y + (q.Y - p.Y) * mydist / segdist
  End If

  ' finally draw the bouncing ball
  GoShape.DrawEllipse(g, Me.View, Nothing, Brushes.Red, (atx - 3), (aty - 3), 7, 7)

End Sub

Protected Overrides Function AdjustPoints(ByVal startIndex As Integer, ByVal newFromPoint As System.Drawing.PointF, ByVal endIndex As Integer, ByVal newToPoint As System.Drawing.PointF) As Boolean
  Return MyBase.AdjustPoints(startIndex, newFromPoint, endIndex, newToPoint)
End Function 'AdjustPoints
Public Overrides Sub CalculateRoute()

  MyBase.CalculateRoute()
End Sub
Protected Overrides Function ModifyEndPoints(ByVal startIndex As Integer, ByVal newFromPoint As System.Drawing.PointF, ByVal endIndex As Integer, ByVal newToPoint As System.Drawing.PointF) As Boolean
  Return MyBase.ModifyEndPoints(startIndex, newFromPoint, endIndex, newToPoint)
End Function
Public Overrides Sub SetPoints(ByVal points() As System.Drawing.PointF)
  MyBase.SetPoints(points)

End Sub
''' <summary>
''' Gives every handle of this link a cross cursor. The loop stops early at a Nothing entry.
''' </summary>
Public Overrides Sub AddSelectionHandles(ByVal sel As GoSelection, ByVal selectedObj As GoObject)
  MyBase.AddSelectionHandles(sel, selectedObj)

  Dim Handle As GoHandle
  For Each obj As IGoHandle In sel.GetHandleEnumerable(Me)
    Handle = DirectCast(obj, GoHandle)
    If Handle Is Nothing Then
      Exit For
    End If

    Handle.CursorName = "cross"

  Next

End Sub

Public Overrides Function CreateResizeHandle(ByVal handleid As Integer) As IGoHandle
  ' The cursor is set on an existing handle with this id in the workspace selection, not on the
  ' handle the base method returns.
  Dim h As GoHandle = TryCast(FORMWorkspace.DiagramWS.Selection.FindHandleByID(Me, handleid), GoHandle)
  If Not h Is Nothing Then
    h.CursorName = "cross"
  End If
  Return MyBase.CreateResizeHandle(handleid)
End Function
''' <summary>
''' If p exactly equals any point other than index i, returns p moved right by one grid cell. For
''' example, with a cell width of 10, (50,50) becomes (60,50). The shifted point is not rechecked,
''' and any exception returns p unchanged.
''' </summary>
Public Function CheckPoint(i As Integer, p As PointF) As PointF
  Try
    Dim q As PointF
    For j = 0 To PointsCount - 1
      If i = j Then Continue For
      q = GetPoint(j)
      If q = p Then
        Return New PointF(p.X + FORMWorkspace.DiagramWS.GridCellSize.Width, p.Y)
      End If
    Next
    Return p
  Catch ex As Exception
    Return p
  End Try
End Function
''' <summary>
''' Set by the Shift corner snap in SetPoint to span the two neighbours, and drawn by Paint.
''' </summary>
Friend Property RENVEVIACornerRectangle As System.Drawing.RectangleF = RectangleF.Empty
''' <summary>
''' Every point edit passes through here. Points go straight to the base when there is no document
''' or parent pipe, the document name is blank, or the pipe has NoSnap.
''' </summary>
Public Overrides Sub SetPoint(i As Integer, p As PointF)


  Dim ptorg As PointF = GetPoint(i)
  Dim aftpipe As AFTDiagramPipe = Me.Parent
  If Me.Document Is Nothing Or aftpipe Is Nothing Then
    Try

      MyBase.SetPoint(i, p)
    Catch ex As Exception
    End Try
    Return
  End If

  If Me.Document.Name.Trim = "" Then
    MyBase.SetPoint(i, p)
    Return
  Else

    If aftpipe.AFTPipe.NoSnap Then
      MyBase.SetPoint(i, p)
      Return

    End If

  End If
  Dim p1 As PointF
  Dim p2 As PointF

  ' Shift corner snap for resizing outside isometric style. An interior point goes to whichever
  ' corner is nearer. For example, with neighbours (0,0) and (10,20), p (2,18) goes to (0,20),
  ' about 2.8 away, rather than to (10,0).
  If My.Computer.Keyboard.ShiftKeyDown = True And FORMWorkspace.DiagramWS.AFTPipeDrawStyle <> AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
    If TypeOf FORMWorkspace.DiagramWS.Tool Is GoToolResizing And FORMWorkspace.DiagramWS.Selection.Count = 0 Then
      FORMWorkspace.DiagramWS.Selection.Add(Me.Parent)
    End If
    If FORMWorkspace.DiagramWS.Selection.Count = 1 And FORMWorkspace.DiagramWS.Selection.Contains(Me.Parent) Then
      If TypeOf FORMWorkspace.DiagramWS.Tool Is GoToolResizing Then
        If i > 0 And i < Me.PointsCount - 1 Then
          Try
            p1 = GetPoint(i - 1)
            p2 = GetPoint(i + 1)

            RENVEVIACornerRectangle = AFTDiagram.AFTGetRectangleFrom2Points(p1, p2)
            If Distance(p, New PointF(p1.X, p2.Y)) < Distance(p, New PointF(p2.X, p1.Y)) Then
              MyBase.SetPoint(i, New PointF(p1.X, p2.Y))
            Else
              MyBase.SetPoint(i, New PointF(p2.X, p1.Y))

            End If


          Catch ex As Exception
          End Try


          Exit Sub
        End If
      End If
    End If
  End If
  ' In documents whose Name compares equal to 1, neighbouring points are moved so that segments
  ' stay horizontal or vertical.
  If Me.ParentNode.IsInDocument And Me.Document.Name = 1 Then



    If PointsCount = 2 Then
      MyBase.SetPoint(i, p)
    Else


      ' The endpoint's neighbour follows the new X if segment 0-1 was vertical, else the new Y.
      ' For example, in (0,0),(0,10),(20,10), moving point 0 to (5,0) moves point 1 to (5,10).
      If i = 0 Then 'IF FIRST POINT
        ' instarac n point The iso constructionn line 
        p1 = GetPoint(1)
        If ptorg.X = p1.X Then
          MyBase.SetPoint(1, New PointF(p.X, p1.Y))
        Else
          MyBase.SetPoint(1, New PointF(p1.X, p.Y))
        End If
        MyBase.SetPoint(i, p)
      ElseIf i = PointsCount - 1 Then

        p1 = GetPoint(PointsCount - 2)
        If ptorg.X = p1.X Then
          MyBase.SetPoint(PointsCount - 2, New PointF(p.X, p1.Y))
        Else
          MyBase.SetPoint(PointsCount - 2, New PointF(p1.X, p.Y))
        End If
        MyBase.SetPoint(i, p)
      ElseIf i > 0 And i < Me.PointsCount - 1 Then
        ' The point is set first, and the branches below may overwrite it with an aligned
        ' position.
        MyBase.SetPoint(i, p)

        'find the closest iso line
        If i = 1 And Me.PointsCount = 3 Then
          Dim p3 As PointF = GetPoint(i - 1)
          Dim p4 As PointF = GetPoint(i + 1)
          If Distance(p, New PointF(p3.X, p4.Y)) < Distance(p, New PointF(p4.X, p3.Y)) Then
            MyBase.SetPoint(i, New PointF(p3.X, p4.Y))
          Else
            MyBase.SetPoint(i, New PointF(p4.X, p3.Y))

          End If
        End If
        ' Points 1 and 2 move together. A vertical 1-2 segment shifts to p.X, and point 1 keeps
        ' point 0's Y so segment 0-1 stays horizontal; otherwise the roles of X and Y swap.
        If i = 1 And Me.PointsCount > 3 Then

          Dim p4 As PointF = GetPoint(0)
          Dim p3 As PointF = GetPoint(2)
          If ptorg.X = p3.X Then
            MyBase.SetPoint(2, New PointF(p.X, p3.Y))
            MyBase.SetPoint(1, New PointF(p.X, p4.Y))
          Else
            MyBase.SetPoint(2, New PointF(p3.X, p.Y))
            MyBase.SetPoint(1, New PointF(p4.X, p.Y))
          End If
        ElseIf i > 1 And i < Me.PointsCount - 2 And Me.PointsCount > 3 Then
          Dim p4 As PointF = GetPoint(i - 1)
          Dim p3 As PointF = GetPoint(i + 1)
          If ptorg.X = p3.X Then
            MyBase.SetPoint(i + 1, New PointF(p.X, p3.Y))
            MyBase.SetPoint(i, New PointF(p.X, p4.Y))
          Else
            MyBase.SetPoint(i + 1, New PointF(p3.X, p.Y))
            MyBase.SetPoint(i, New PointF(p4.X, p.Y))
          End If
        ElseIf i = PointsCount - 2 And Me.PointsCount > 3 Then
          Dim p3 As PointF = GetPoint(PointsCount - 3)
          Dim p4 As PointF = GetPoint(PointsCount - 1)
          ' Second-to-last point: nothing more happens if it shared X with the last point. If it
          ' shared Y, it and the point before it move to p.X.
          If ptorg.X = p4.X Then
          ElseIf ptorg.Y = p4.Y Then
            MyBase.SetPoint(PointsCount - 3, New PointF(p.X, p3.Y))
            MyBase.SetPoint(i, New PointF(p.X, p4.Y))
          End If

        End If

      End If
    End If


  Else
    MyBase.SetPoint(i, p)
  End If

  Return

End Sub

''' <summary>
''' Scores the iso intersection candidates between the grid points of start and end. With the resize
''' tool the score is the distance to the mouse; otherwise it is the summed distance to the snapped
''' start and end. The lowest score wins, and ties go to the later candidate because of &lt;=.
''' ptClosest is unchanged when there are no candidates, and PointMiddle is used only for the debug
''' label.
''' </summary>
Friend Shared Function GetIsoPoints(PointStart As PointF, PointEnd As PointF, PointMiddle As PointF, ByRef ptClosest As PointF, Optional ByVal g As System.Drawing.Graphics = Nothing, Optional ByVal HORZandVERT As Boolean = False) As List(Of PointF)
  Dim myviewgrid As RENVEVIAViewGrid = CType(FORMWorkspace.DiagramWS.Grid, RENVEVIAViewGrid)

  Dim i As Integer
  Dim x0, x3, y0, y3 As Integer
  Dim isopointstart As PointF = myviewgrid.GetIsoGridPoint(PointStart, x0, x3)
  Dim isopointend As PointF = myviewgrid.GetIsoGridPoint(PointEnd, y0, y3)

  Dim isopoints As List(Of PointF) = myviewgrid.GetIsoIntersects(isopointstart, isopointend, x0, x3, y0, y3, False)

  ' Snapping happens after the candidates are computed, so it affects only the labels and the
  ' scoring.
  PointStart = FORMWorkspace.DiagramWS.SnapPoint(PointStart, Nothing)
  PointMiddle = FORMWorkspace.DiagramWS.SnapPoint(PointMiddle, Nothing)
  PointEnd = FORMWorkspace.DiagramWS.SnapPoint(PointEnd, Nothing)

  If (Not g Is Nothing) And My.Computer.Keyboard.CapsLock And Not EXE_Mode Then
    g.DrawString(PointStart.ToString, FORMWorkspace.Font, Brushes.Blue, PointStart)
    If PointMiddle.Equals(PointEnd) Or PointMiddle.Equals(PointStart) Then
    Else
      g.DrawString(PointMiddle.ToString, FORMWorkspace.Font, Brushes.Orange, PointMiddle)
    End If
    g.DrawString(PointEnd.ToString, FORMWorkspace.Font, Brushes.Red, PointEnd)
  End If
  Dim mindist As Double = Double.MaxValue
  Dim dist As Double = Double.MaxValue

  Dim mini As Integer = -1
  For i = 0 To isopoints.Count - 1
    If TypeOf FORMWorkspace.DiagramWS.Tool Is GoToolResizing Then
      dist = Math.Abs(Distance(FORMWorkspace.DiagramWS.LastInput.DocPoint, isopoints(i)))
    Else
      dist = Math.Abs(Distance(PointStart, isopoints(i))) + Math.Abs(Distance(PointEnd, isopoints(i)))
    End If
    If (Not g Is Nothing) And My.Computer.Keyboard.CapsLock And Not EXE_Mode Then
      g.DrawString(isopoints(i).ToString + " D:" + CDec(dist).ToString("N0"), FORMMDI.Font, Brushes.Black, isopoints(i))
    End If
    If dist <= mindist Then
      mindist = dist
      mini = i
    End If
  Next
  If mini >= 0 Then
    ptClosest = isopoints(mini)
  Else

  End If
  Return isopoints
End Function

''' <summary>
''' Euclidean distance, for example 5 between (0,0) and (3,4).
''' </summary>
Friend Shared Function Distance(ByVal p1 As System.Drawing.PointF, ByVal p2 As System.Drawing.PointF) As Double
  Return Math.Sqrt((p2.X - p1.X) * (p2.X - p1.X) +
    (p2.Y - p1.Y) * (p2.Y - p1.Y))
End Function
''' <summary>
''' Component-wise average, for example (1,2) for (0,0) and (2,4).
''' </summary>
Friend Shared Function MidPoint(ByVal p1 As PointF, ByVal p2 As PointF) As PointF
  Return New PointF(CSng((p1.X + p2.X) / 2), CSng((p1.Y + p2.Y) / 2))
End Function

Public Overrides Sub CalculateStroke()
  MyBase.CalculateStroke()
End Sub

Public Overrides Function OnSelectionDropped(evt As GoObjectEventArgs, view As GoView) As Boolean
  Return MyBase.OnSelectionDropped(evt, view)
End Function

End Class 'RENVEVIADiagramPipeRealLink
