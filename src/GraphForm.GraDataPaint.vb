' Paints overlays on top of the chart GRA_Data after it has drawn itself: a magenta crosshair with
' axis value labels that follows the mouse, a red time line, junction labels, and markers for
' recorded points. Each overlay sits in its own Try block, so an exception ends only that overlay
' and the later ones still paint. JCTrects is cleared before the junction labels and then gathers
' every label and marker rectangle placed in this paint, so later dots are pushed clear of earlier
' labels. When the mouse leaves the pane sideways, sibling GraphForm controls in the same parent
' lose their mirrored crosshair and are repainted.
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Drawing
Imports System.Math
Imports DevExpress.XtraCharts
Imports System.Drawing.Drawing2D
Imports ArrowGlobal.GoModuleMod
Imports System.Security.Cryptography


Partial Class GraphForm
    Inherits System.Windows.Forms.UserControl




    ''' <summary>
    ''' Paint handler for GRA_Data. Nothing is drawn until GraphExists is True. CheckOtherGraphs is
    ''' called whenever CheckedOtherGraphs is still False, before any overlay is drawn.
    ''' </summary>
    Private Sub GRA_Data_Paint(sender As Object, e As PaintEventArgs) Handles GRA_Data.Paint
        If GraphExists = False Then
            Exit Sub
        End If
        If CheckedOtherGraphs = False Then
            CheckOtherGraphs()
        End If


        ' While this graph or the tiler's controller is in play mode, the crosshair branch is
        ' empty, so no crosshair is drawn. The time line and markers further down still paint.
        If (AnimationMode = AnimationModeEnum.AnimationModePlay Or docGraphTiler.ControllerGraphAnimationMode = AnimationModeEnum.AnimationModePlay) Then
        Else
            Try


                If GRA_Data.Series.Count = 0 And lblError.Text = "" Then
                End If

                'Draw the value lines for the graphs on the axis lines
                If GRA_Data.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.True Then
                    Dim dc As Color
                    dc = Color.FromArgb(222, 57, 205)
                    e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                    ' The rectangle from GetPaneRectangle bounds every crosshair line and fixes
                    ' where its value labels sit outside the pane.
                    Dim RectPanel As Rectangle = GetPaneRectangle()

                    ' hc is assigned only when the diagram is a SwiftPlotDiagram. Its AxisX and
                    ' AxisY are checked below to decide which crosshair parts can be drawn.
                    Dim hc As DiagramCoordinates
                    If TypeOf GRA_Data.Diagram Is SwiftPlotDiagram Then
                        Dim DiaOld As SwiftPlotDiagram = GRA_Data.Diagram
                        Dim Point1 As Point
                        ' Only the cursor's Y is clamped into the pane before the conversion, so
                        ' the diagram coordinate always has a valid vertical position. For
                        ' example, with Top 20 and Bottom 300, a cursor at Y 5 is converted as Y
                        ' 20. X is left as it is, so a cursor beside the pane can give no X axis.
                        Point1 = GRA_Data.PointToClient(Cursor.Position)
                        If RectPanel.Top > Point1.Y Then
                            Point1.Y = RectPanel.Top
                        End If
                        If RectPanel.Bottom < Point1.Y Then
                            Point1.Y = RectPanel.Bottom
                        End If
                        hc = DiaOld.PointToDiagram(Point1)
                    End If

                    ' Padding in pixels around label text. Each label box is the text width plus 8
                    ' and the text height plus 2 * 4 = 8.
                    Dim labelFrameConst As Integer = 4
                    Dim pt As Point
                    ' pt is the raw, unclamped cursor position used for drawing. Because of that,
                    ' the range checks below hide a crosshair line when the cursor is outside the
                    ' pane.
                    pt = GRA_Data.PointToClient(Cursor.Position)
                    Dim sfmt As New StringFormat
                    sfmt.Alignment = StringAlignment.Center
                    sfmt.LineAlignment = StringAlignment.Center
                    Dim penCrosshairs As New Pen(dc)
                    Dim solidbrush1 As New SolidBrush(dc)

                    'X
                    If pt.X < RectPanel.Left Or pt.X > RectPanel.Right Or hc.AxisX Is Nothing Then
                        ' Outside the pane horizontally, or with no X axis under the cursor, no
                        ' vertical line is drawn. Every other GraphForm under the same parent gets
                        ' ShowCrosshairOther False and value 0, then is invalidated so its
                        ' mirrored crosshair disappears.
                        If Me.Parent.Controls.Count > 1 Then
                            For Each ctrl As Control In Me.Parent.Controls
                                If TypeOf (ctrl) Is GraphForm Then
                                    If Not (ctrl Is Me) Then
                                        CType(ctrl, GraphForm).ShowCrosshairOther = False
                                        CType(ctrl, GraphForm).ShowCrosshairOtherValue = 0
                                        CType(ctrl, GraphForm).GRA_Data.Invalidate()
                                    End If
                                End If
                            Next
                        End If
                    Else
                        Dim formattxt As String
                        Dim templbl As Double
                        ' The X axis value under the cursor is formatted with the project's output
                        ' digit count. The same value is passed for all three FormattedNumber
                        ' arguments.
                        templbl = hc.GetAxisValue(GraphAxisX).NumericalValue
                        formattxt = CommonNumbers.FormattedNumber(templbl, templbl, templbl, COMPDATA.OutputData.Digits)

                        Dim sizlbl As SizeF = e.Graphics.MeasureString(formattxt.ToString, Me.Font)
                        ' For example, text measuring 40 x 13 gives a label box of 48 x 21.
                        Dim siz As New SizeF(sizlbl.Width + 8, sizlbl.Height + labelFrameConst * 2)
                        ' The vertical crosshair line runs the full pane height at the cursor's X.
                        e.Graphics.DrawLine(penCrosshairs, New Point(pt.X, RectPanel.Top), New Point(pt.X, RectPanel.Top + RectPanel.Height))
                        If Not GraphAxisX.Visibility = DevExpress.Utils.DefaultBoolean.False Then
                            ' The box is centred on the cursor X and starts 6 px below the pane
                            ' bottom. It is skipped only when the X axis is explicitly hidden. For
                            ' example, pt.X 200 and width 48 put the box left at 176 and the text
                            ' at 180.
                            e.Graphics.FillRectangle(solidbrush1, New Rectangle(pt.X - siz.Width / 2, RectPanel.Top + RectPanel.Height + 6, siz.Width, siz.Height + 1))
                            e.Graphics.DrawString(formattxt, Me.Font, Brushes.White, New Point(pt.X - siz.Width / 2 + labelFrameConst, RectPanel.Top + RectPanel.Height + 7 + labelFrameConst))
                        End If
                    End If
                    'Y-Left
                    If pt.Y < RectPanel.Top Or pt.Y > RectPanel.Top + RectPanel.Height Or hc.AxisY Is Nothing Then
                    Else
                        ' The left Y label is drawn only when the cursor is vertically inside the
                        ' pane and a Y axis was resolved. Its right edge sits 6 px left of the
                        ' pane. For example, pane Left 60 and box width 48 place the box from 6 to
                        ' 54.
                        Dim formattxt As String
                        Dim templbl As Double
                        templbl = hc.GetAxisValue(GraphAxisY).NumericalValue
                        formattxt = CommonNumbers.FormattedNumber(templbl, templbl, templbl, COMPDATA.OutputData.Digits)

                        Dim sizlbl As SizeF = e.Graphics.MeasureString(formattxt.ToString, Me.Font)
                        Dim siz As New SizeF(sizlbl.Width + 8, sizlbl.Height + labelFrameConst * 2)
                        ' The horizontal crosshair line spans the pane width at the cursor's Y.
                        e.Graphics.DrawLine(penCrosshairs, New Point(RectPanel.Left, pt.Y), New Point(RectPanel.Right, pt.Y))
                        e.Graphics.FillRectangle(solidbrush1, New Rectangle(RectPanel.Left - siz.Width - 6, pt.Y - siz.Height / 2, siz.Width, siz.Height + 1))
                        e.Graphics.DrawString(formattxt, Me.Font, Brushes.White, New Point(RectPanel.Left - siz.Width - 6 + labelFrameConst, pt.Y - sizlbl.Height / 2 + 1))

                        'Y-Right
                        Try
                            ' The right label shows the GraphAxisY2 value at the same height,
                            ' starting 6 px right of the pane. A missing value, a NaN value or any
                            ' exception in this inner Try skips only this label.
                            If hc.GetAxisValue(GraphAxisY2) Is Nothing Then
                            Else
                                Dim dblTemp As Double
                                dblTemp = hc.GetAxisValue(GraphAxisY2).NumericalValue
                                ' Double.Equals treats NaN as equal to NaN, unlike the = operator,
                                ' so this test does detect a NaN value.
                                If dblTemp.Equals(Double.NaN) Then
                                Else
                                    Dim formattxt2 As String
                                    Dim templbl2 As Double
                                    templbl2 = dblTemp
                                    formattxt2 = CommonNumbers.FormattedNumber(templbl2, templbl2, templbl2, COMPDATA.OutputData.Digits)

                                    Dim sizlbl2 As SizeF = e.Graphics.MeasureString(formattxt2.ToString, Me.Font)
                                    Dim siz2 As New SizeF(sizlbl2.Width + 8, sizlbl2.Height + labelFrameConst * 2)
                                    e.Graphics.FillRectangle(solidbrush1, New Rectangle(RectPanel.Right + 6, pt.Y - siz2.Height / 2, siz2.Width, siz2.Height + 1))
                                    e.Graphics.DrawString(formattxt2, Me.Font, Brushes.White, New Point(RectPanel.Right + 6 + labelFrameConst, pt.Y - sizlbl2.Height / 2 + 1))
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    ' The pen and brush are released after all three labels have used them.
                    penCrosshairs.Dispose()
                    solidbrush1.Dispose()
                End If
            Catch ex As Exception
            End Try
        End If

        ' The time line is drawn whenever ShowTime is set, whatever the animation mode.
        ' ShowTimeValue is clamped to the X visual range. Out of range, the line sits at the
        ' nearest edge and the label becomes an arrow. For example, with range 0..100 and value
        ' 130, the line is drawn at 100 with ">".
        Try
            'Draw a line for time in TimeGraphs
            If ShowTime Then
                Dim dc As Color
                dc = Color.Red
                Dim txt As String
                txt = ""
                Dim usedTime As Double = ShowTimeValue
                If ShowTimeValue < GraphAxisX.VisualRange.MinValue Then
                    usedTime = GraphAxisX.VisualRange.MinValue
                    txt = "<"
                End If
                If ShowTimeValue > GraphAxisX.VisualRange.MaxValue Then
                    usedTime = GraphAxisX.VisualRange.MaxValue
                    txt = ">"
                End If


                e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                Dim RectPanel As Rectangle = GetPaneRectangle()

                Dim timePoint As Point
                If TypeOf GRA_Data.Diagram Is XYDiagram Then
                    Dim DiaOld As XYDiagram = GRA_Data.Diagram
                    ' (usedTime, Y max) is converted to a control pixel. Only its X places the
                    ' line, and Y max just supplies a value on the axis. For a diagram that is
                    ' neither XY nor SwiftPlot, timePoint stays at its default (0,0).
                    Dim hc As ControlCoordinates = CType(GRA_Data.Diagram, XYDiagram).DiagramToPoint(usedTime, GraphAxisY.VisualRange.MaxValue)
                    timePoint = hc.Point

                    Dim pt2 As DiagramCoordinates = DiaOld.PointToDiagram(GRA_Data.PointToClient(hc.Point))
                End If

                If TypeOf GRA_Data.Diagram Is SwiftPlotDiagram Then
                    Dim DiaOld As SwiftPlotDiagram = GRA_Data.Diagram
                    Dim hc As ControlCoordinates = CType(GRA_Data.Diagram, SwiftPlotDiagram).DiagramToPoint(usedTime, GraphAxisY.VisualRange.MaxValue)
                    timePoint = hc.Point

                    Dim pt2 As DiagramCoordinates = DiaOld.PointToDiagram(GRA_Data.PointToClient(hc.Point))
                End If


                Dim labelFrameConst As Integer = 4
                Dim pt As Point
                pt = timePoint
                Dim sfmt As New StringFormat
                sfmt.Alignment = StringAlignment.Center
                sfmt.LineAlignment = StringAlignment.Center
                Dim penCrosshairs As New Pen(dc)
                Dim solidbrush1 As New SolidBrush(dc)

                Dim formattxt As String
                Dim templbl As Double
                templbl = ShowTimeValue
                formattxt = CommonNumbers.FormattedNumber(templbl, templbl, templbl, COMPDATA.OutputData.Digits)
                ' An out-of-range time replaces the formatted number with the arrow character.
                If txt <> "" Then formattxt = txt

                Dim sizlbl As SizeF = e.Graphics.MeasureString(formattxt.ToString, Me.Font)
                Dim siz As New SizeF(sizlbl.Width + 8, sizlbl.Height + labelFrameConst * 2)
                e.Graphics.DrawLine(penCrosshairs, New Point(pt.X, RectPanel.Top), New Point(pt.X, RectPanel.Top + RectPanel.Height))
                If Not GraphAxisX.Visibility = DevExpress.Utils.DefaultBoolean.False Then

                    If txt = "" Then
                        ' An in-range time gets the same label placement as the crosshair's X
                        ' label: a red box centred under the line.
                        e.Graphics.FillRectangle(solidbrush1, New Rectangle(pt.X - siz.Width / 2, RectPanel.Top + RectPanel.Height + 6, siz.Width, siz.Height + 1))
                        e.Graphics.DrawString(formattxt, Me.Font, Brushes.White, New Point(pt.X - siz.Width / 2 + labelFrameConst, RectPanel.Top + RectPanel.Height + 7 + labelFrameConst))
                    ElseIf txt = ">" Then
                        Using fntArrow As New Font(Me.Font.FontFamily.Name, 8, FontStyle.Bold)
                            ' ">" is drawn in bold 8 pt red just right of the line, near the pane
                            ' bottom inside the pane.
                            e.Graphics.DrawString(formattxt, fntArrow, solidbrush1, New Point(pt.X + labelFrameConst, RectPanel.Top + RectPanel.Height - siz.Height - 1 + labelFrameConst))
                        End Using
                    Else
                        Using fntArrow As New Font(Me.Font.FontFamily.Name, 8, FontStyle.Bold)
                            ' "<" is drawn left of the line, shifted by the label box width, so it
                            ' points away from the visible range.
                            e.Graphics.DrawString(formattxt, fntArrow, solidbrush1, New Point(pt.X - siz.Width + labelFrameConst, RectPanel.Top + RectPanel.Height - siz.Height + 1 + labelFrameConst))
                        End Using
                    End If
                End If
                penCrosshairs.Dispose()
                solidbrush1.Dispose()
            End If


        Catch ex As Exception
        End Try

        ' The list is rebuilt on every paint. It holds the rectangles of junction labels, PFA dots
        ' and crosses placed below, each with its text or point record.
        JCTrects.Clear()
        Try
            ' With the overlay toggle checked, each point of Jseries is labelled with its Tag.
            ' Points outside the X visual range are skipped, and Y is not checked.
            If tb_Gr_ShowJctOverlay.Checked Then
                Dim fntMarkers As New Font(Me.Font.FontFamily.Name, 8)
                For Each pointOfSeries As SeriesPoint In Jseries.Points
                    Dim DiaOld As SwiftPlotDiagram = GRA_Data.Diagram
                    ' The cast assumes a SwiftPlotDiagram. With any other diagram type the cast
                    ' throws, and the Catch ends this overlay.
                    Dim dc = CType(GRA_Data.Diagram, SwiftPlotDiagram).DiagramToPoint(pointOfSeries.Argument, pointOfSeries.Values(0))
                    Dim pt As PointF = dc.Point

                    Dim sizlbl As SizeF = e.Graphics.MeasureString(pointOfSeries.Tag.ToString, fntMarkers)
                    sizlbl.Width = sizlbl.Width + 2
                    sizlbl.Height = sizlbl.Height + 2
                    If pointOfSeries.Argument < GraphAxisX.VisualRange.MinValue Or pointOfSeries.Argument > GraphAxisX.VisualRange.MaxValue Then
                        Continue For
                    Else
                        Dim ht As Single = sizlbl.Height
                        ' On a graph whose Top is 3, the label's bottom sits on the point.
                        ' Otherwise ht = height / 2 - 2. For example, a height of 16 puts the
                        ' label top at pt.Y - 6, roughly centred.
                        If Me.Top = 3 Then
                        Else
                            ht = ht / 2 - 2
                        End If
                        Dim textRect As New Rectangle(pt.X - sizlbl.Width / 2, pt.Y - ht, sizlbl.Width, sizlbl.Height)


                        ' Each pass moves the label down by the height of any rectangle it hits
                        ' plus 2, then rescans. Once a pass finds no overlap, the label is
                        ' recorded. The label only ever moves down, so the loop ends. For example,
                        ' an existing rectangle at Y 100 with height 16 pushes a label from Y 105
                        ' to 123.
                        Dim NotOverlapping As Boolean = False
                        Do Until NotOverlapping = True
                            NotOverlapping = True
                            For Each jct In JCTrects
                                If jct.rect.IntersectsWith(textRect) Then
                                    textRect.Y = textRect.Y + jct.rect.Height + 2
                                    NotOverlapping = False
                                End If
                            Next
                            If NotOverlapping Then
                                Dim newRect As New Jrect
                                newRect.rect = textRect
                                newRect.text = pointOfSeries.Tag.ToString
                                JCTrects.Add(newRect)
                            End If
                        Loop

                        ' White box with an orange border, with the text inset 1 px from the left
                        ' and 2 px from the top.
                        e.Graphics.FillRectangle(Brushes.White, textRect)
                        e.Graphics.DrawRectangle(Pens.Orange, textRect)
                        e.Graphics.DrawString(pointOfSeries.Tag, fntMarkers, Brushes.Black, New PointF(textRect.X + 1, textRect.Y + 2))
                    End If
                Next
                fntMarkers.Dispose()
            End If


        Catch ex As Exception

        End Try

        Try
            ' PFA markers are skipped when the active scenario's ScenarioTypeFlag is 1. Each
            ' record addresses a series index and a point index in GRA_Data.Series. Points outside
            ' either visual range are skipped, and so are series unchecked in the legend.
            If GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePFA Then 'draw user markers for PFAManager
                If Not COMPDATA.ScenarioMgr.ActiveScenario.ScenarioTypeFlag = 1 Then
                    For Each PRec As SeriesAndPointIndex In PFARecords
                        Dim DiaOld As SwiftPlotDiagram = GRA_Data.Diagram
                        Dim pointOfSeries As SeriesPoint = GRA_Data.Series(PRec.Series).Points(PRec.PointIndex)
                        Dim dc = CType(GRA_Data.Diagram, SwiftPlotDiagram).DiagramToPoint(pointOfSeries.Argument, pointOfSeries.Values(0))
                        Dim pt As PointF = dc.Point

                        If pointOfSeries.Argument < GraphAxisX.VisualRange.MinValue Or pointOfSeries.Argument > GraphAxisX.VisualRange.MaxValue _
                            Or pointOfSeries.Values(0) < GraphAxisY.VisualRange.MinValue Or pointOfSeries.Values(0) > GraphAxisY.VisualRange.MaxValue Then
                            Continue For
                        Else
                            If GRA_Data.Series(PRec.Series).CheckedInLegend Then
                                ' A 6 x 6 red dot centred on the point is pushed down by the same
                                ' loop as the labels, so it avoids labels and earlier dots. Its
                                ' record keeps PRec so the rectangle can be traced back to the
                                ' point.
                                Dim textRect As New Rectangle(pt.X - 3, pt.Y - 3, 6, 6)

                                Dim NotOverlapping As Boolean = False
                                Do Until NotOverlapping = True
                                    NotOverlapping = True
                                    For Each jct In JCTrects
                                        If jct.rect.IntersectsWith(textRect) Then
                                            textRect.Y = textRect.Y + jct.rect.Height + 2
                                            NotOverlapping = False
                                        End If
                                    Next
                                    If NotOverlapping Then
                                        Dim newRect As New Jrect
                                        newRect.rect = textRect
                                        newRect.text = ""
                                        newRect.point = PRec
                                        JCTrects.Add(newRect)
                                    End If
                                Loop

                                e.Graphics.FillEllipse(Brushes.Red, textRect)
                                e.Graphics.DrawEllipse(Pens.DarkRed, textRect)

                            End If
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
        End Try


        Try
            ' On pump system curve and system curve graphs, crosses are drawn for PFARecords and
            ' then for MSPRecords, using the same series/point addressing and visual-range test.
            If GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePumpSystemCurve Or GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageSystemCurves Then

                'draw user markers for MSTarPointsManager, SysCurvesManagerPSC
                ' These crosses are 8 by 8 in the series colour and are never moved on overlap,
                ' but they are still recorded with their record.
                For Each PRec In PFARecords
                    Dim DiaOld As SwiftPlotDiagram = GRA_Data.Diagram
                    Dim pointOfSeries As SeriesPoint = GRA_Data.Series(PRec.Series).Points(PRec.PointIndex)
                    Dim dc = CType(GRA_Data.Diagram, SwiftPlotDiagram).DiagramToPoint(pointOfSeries.Argument, pointOfSeries.Values(0))
                    Dim pt As PointF = dc.Point

                    If pointOfSeries.Argument < GraphAxisX.VisualRange.MinValue Or pointOfSeries.Argument > GraphAxisX.VisualRange.MaxValue _
                            Or pointOfSeries.Values(0) < GraphAxisY.VisualRange.MinValue Or pointOfSeries.Values(0) > GraphAxisY.VisualRange.MaxValue Then
                        Continue For
                    Else
                        ' Any comparison with NaN is False, so a NaN value passes the range test
                        ' above. This check is what skips it.
                        If Double.IsNaN(pointOfSeries.Values(0)) Then
                            Continue For
                        End If
                        ' PFARecords crosses also need the series to be Visible, not only checked
                        ' in the legend.
                        If GRA_Data.Series(PRec.Series).CheckedInLegend And GRA_Data.Series(PRec.Series).Visible Then
                            Dim textRect As New Rectangle(pt.X - 4, pt.Y - 4, 8, 8)

                            Dim NotOverlapping As Boolean = False
                            Dim newRect As New Jrect
                            newRect.rect = textRect
                            newRect.text = ""
                            newRect.point = PRec
                            JCTrects.Add(newRect)

                            ' A 2 px pen in the series view colour draws both diagonals of the 8 x
                            ' 8 box to form an X.
                            Dim pen1 As New Pen(GRA_Data.Series(PRec.Series).View.Color, 2)
                            e.Graphics.DrawLine(pen1, textRect.X, textRect.Bottom, textRect.Right, textRect.Top)
                            e.Graphics.DrawLine(pen1, textRect.X, textRect.Y, textRect.Right, textRect.Bottom)
                            pen1.Dispose()

                        End If
                    End If
                Next

                ' MSPRecords crosses follow the same steps, but they need only CheckedInLegend and
                ' have no NaN check.
                For Each PRec In MSPRecords
                    Dim DiaOld As SwiftPlotDiagram = GRA_Data.Diagram
                    Dim pointOfSeries As SeriesPoint = GRA_Data.Series(PRec.Series).Points(PRec.PointIndex)
                    Dim dc = CType(GRA_Data.Diagram, SwiftPlotDiagram).DiagramToPoint(pointOfSeries.Argument, pointOfSeries.Values(0))
                    Dim pt As PointF = dc.Point

                    If pointOfSeries.Argument < GraphAxisX.VisualRange.MinValue Or pointOfSeries.Argument > GraphAxisX.VisualRange.MaxValue _
                            Or pointOfSeries.Values(0) < GraphAxisY.VisualRange.MinValue Or pointOfSeries.Values(0) > GraphAxisY.VisualRange.MaxValue Then
                        Continue For
                    Else
                        If GRA_Data.Series(PRec.Series).CheckedInLegend Then
                            Dim textRect As New Rectangle(pt.X - 4, pt.Y - 4, 8, 8)

                            Dim NotOverlapping As Boolean = False
                            Dim newRect As New Jrect
                            newRect.rect = textRect
                            newRect.text = ""
                            newRect.point = PRec
                            JCTrects.Add(newRect)

                            Dim pen1 As New Pen(GRA_Data.Series(PRec.Series).View.Color, 2)
                            e.Graphics.DrawLine(pen1, textRect.X, textRect.Bottom, textRect.Right, textRect.Top)
                            e.Graphics.DrawLine(pen1, textRect.X, textRect.Y, textRect.Right, textRect.Bottom)
                            pen1.Dispose()

                        End If
                    End If
                Next

            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
