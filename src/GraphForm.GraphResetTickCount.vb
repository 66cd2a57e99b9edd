' Handles peak picking, peak annotation and resetting of chart areas for the graph control.
' ProcessManualPoints turns a dragged selection into a rectangle in data units and finds the
' highest local peak among legend-checked series inside it. It stores that series index in
' MaxSelectedSeriesIndex and then hands the point to CreateMaximumAnnotation, which reads the same
' field for its legend prefix, so the field must be set first. GraphReset restores one chart area,
' or every area for GraphAreaEnum.Graph, from defaults kept in the Tag properties of the header,
' titles, ranges and series. GraphAxisTickCountSet and GraphAxisTickCountGet write and report the
' minor tick count that the range tags carry.
Imports DevExpress.XtraCharts
Imports System.Drawing.Printing
Imports DevExpress.Utils
Imports System.Math

Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Finds the highest strict local maximum inside the selection rectangle, selects its node in
    ''' lstData and annotates it; it exits without changes to the tree or annotation when no corner
    ''' or peak can be resolved.
    ''' </summary>
    Private Sub ProcessManualPoints()
        Dim GRA_DataDiagram As SwiftPlotDiagram = Me.GRA_Data.Diagram

        Dim CtrlClickDBL As DiagramCoordinates
        Dim CtrlClickPoint As PointF

        Dim shftClickDBL As DiagramCoordinates
        Dim shftClickPoint As PointF

        ' The selection corners are control pixels; PointToDiagram returns empty coordinates when
        ' a pixel lies outside the plot area.
        CtrlClickDBL = GRA_DataDiagram.PointToDiagram(Me.firstSelectionCorner)
        shftClickDBL = GRA_DataDiagram.PointToDiagram(Me.lastSelectionCorner)

        If CtrlClickDBL.IsEmpty Then Exit Sub
        ' Only the last corner gets a retry: its Y is moved up one pixel at a time until it lands
        ' inside the diagram, and the method gives up once Y drops below 0. A release below the
        ' plot is thereby pulled up to the plot's lower edge in the same column.
        If shftClickDBL.IsEmpty Then
            Dim shftClickY As Integer = Me.lastSelectionCorner.Y
            Do Until Not shftClickDBL.IsEmpty
                shftClickY -= 1
                shftClickDBL = GRA_DataDiagram.PointToDiagram(New Point(Me.lastSelectionCorner.X, shftClickY))
                If shftClickY < 0 Then Exit Sub
            Loop
        End If


        CtrlClickPoint = New PointF(CtrlClickDBL.NumericalArgument, CtrlClickDBL.NumericalValue)
        shftClickPoint = New PointF(shftClickDBL.NumericalArgument, shftClickDBL.NumericalValue)
        ' The rectangle is built from argument/value pairs, so points are tested against it in
        ' data units rather than pixels.
        Dim TimeBasedRect As RectangleF = CreateRectangle(CtrlClickPoint, shftClickPoint)

        'Find maximum visible point.
        Dim maxPnt As SeriesPoint = Nothing
        Dim maxSeriesPointIndex As Integer
        Dim maxSeriesIndex As Integer

        For i As Integer = 0 To Me.GRA_Data.Series.Count - 1
            Dim curSeries As Series = Me.GRA_Data.Series(i)
            If curSeries.CheckedInLegend = True Then
                ' The loop stops at Count - 3 so that ii + 2 stays in range; the tested point is
                ' the middle of each triple, so the first and last points of a series are never
                ' peaks, and a series with fewer than three points is skipped.
                For ii As Integer = 0 To curSeries.Points.Count - 3
                    Dim pt0 As SeriesPoint = curSeries.Points(ii)
                    Dim pt As SeriesPoint = curSeries.Points(ii + 1)
                    Dim pt2 As SeriesPoint = curSeries.Points(ii + 2)
                    Dim pt1X As Single = pt.NumericalArgument
                    Dim pt1Y As Single = pt.Values(0)

                    If TimeBasedRect.Contains(pt1X, pt1Y) Then
                        ' A peak must be strictly above both neighbours, so a flat top is not
                        ' reported: in 2, 5, 3 the 5 qualifies, but in 2, 5, 5, 1 neither 5 does.
                        If CSng(pt0.Values(0)) < CSng(pt.Values(0)) And CSng(pt.Values(0)) > CSng(pt2.Values(0)) Then
                            ' Across all checked series the highest peak wins; because the later
                            ' comparison is strict, an equal later peak does not replace the
                            ' earlier one.
                            If maxPnt Is Nothing Then
                                maxPnt = pt
                                maxSeriesPointIndex = ii + 1
                                maxSeriesIndex = i
                            ElseIf maxPnt.Values(0) < pt.Values(0) Then
                                maxPnt = pt
                                maxSeriesPointIndex = ii + 1
                                maxSeriesIndex = i
                            End If

                        End If
                    End If
                Next
            End If
        Next

        ' This is assigned before the empty check, so when no peak is found the field receives 0,
        ' the initial value of maxSeriesIndex.
        MaxSelectedSeriesIndex = maxSeriesIndex
        If maxPnt Is Nothing Then Exit Sub

        ' The tree is indexed by series position and then point position, so its top-level nodes
        ' must follow GRA_Data.Series order and each child list must follow point order.
        If Me.lstData.Nodes.Count > 0 Then
            Me.lstData.SelectedNode = Me.lstData.Nodes(maxSeriesIndex).Nodes(maxSeriesPointIndex)
        End If
        Me.CreateMaximumAnnotation(maxPnt)
    End Sub

    ''' <summary>
    ''' Replaces any current point annotation with a text annotation on pt showing its argument and
    ''' value. If an axis is zoomed, it recentres that axis on the point, then picks a connector
    ''' angle by the point's quadrant in the visible area.
    ''' </summary>
    Sub CreateMaximumAnnotation(ByVal pt As SeriesPoint)

        If pt Is Nothing Then Exit Sub
        ' Only one peak annotation exists at a time; the previous one is removed from the chart
        ' before a new one is attached.
        If CurrentPointAnnotation Is Nothing = False Then
            Me.GRA_Data.Annotations.Remove(CurrentPointAnnotation)
            CurrentPointAnnotation = Nothing
        End If
        Dim dblVal0 As Double = pt.NumericalArgument
        Dim dblVal1 As Double = pt.Values(0)

        Dim XLow As Long
        Dim XHigh As Long

        ' XHigh and XLow are the larger and smaller of the argument and value, converted to Long
        ' with rounding. For example, argument 12.4 and value 3.6 give XHigh 12 and XLow 4, and
        ' both are passed to FormattedNumber for each number.
        If dblVal0 > dblVal1 Then
            XHigh = CType(dblVal0, Long)
            XLow = CType(dblVal1, Long)
        Else
            XHigh = CType(dblVal1, Long)
            XLow = CType(dblVal0, Long)
        End If

        Dim str As String
        str = FormatAnnotText(Me.GraphAxisX.Title.Text.Trim, GraphTitleStripUnits(GraphForm.GraphAreaEnum.YAxis), "", "", _
                              FormattedNumber(dblVal0, XHigh, XLow, OutputData.Digits), _
                              FormattedNumber(dblVal1, XHigh, XLow, OutputData.Digits), _
                              "", "")
        ' Relies on MaxSelectedSeriesIndex already naming the series that owns pt; the legend name
        ' is put on its own first line only when the chart has more than one series.
        Dim lgndText As String = Me.GRA_Data.Series.Item(MaxSelectedSeriesIndex).LegendText

        If Me.GRA_Data.Series.Count > 1 Then
            str = lgndText & vbCrLf & str
        End If

        ' The annotation is anchored to the point itself, and its Tag keeps that point so later
        ' code can recover which point it labels. RuntimeMoving lets the user drag it.
        CurrentPointAnnotation = pt.Annotations.AddTextAnnotation("temp", str)
        CurrentPointAnnotation.Font = PointLabelFont
        CurrentPointAnnotation.Padding.All = 8
        CurrentPointAnnotation.AutoSize = True
        CurrentPointAnnotation.TextAlignment = StringAlignment.Near
        CurrentPointAnnotation.Tag = pt
        CurrentPointAnnotation.RuntimeMoving = True
        Dim relPos As RelativePosition = CurrentPointAnnotation.ShapePosition
        relPos.ConnectorLength = 70

        ' Widths are captured before any recentring, and the recentred ranges keep exactly these
        ' widths.
        Dim htXRange As Double = GraphAxisX.VisualRange.MaxValue - Me.GraphAxisX.VisualRange.MinValue
        Dim htYRange As Double = GraphAxisY.VisualRange.MaxValue - Me.GraphAxisY.VisualRange.MinValue

        ' An axis that shows its whole range is left alone; otherwise its visible window is
        ' shifted to centre on the peak. For example, visible X 40..60 with the peak at 75 becomes
        ' 65..85.
        If Me.GraphAxisX.VisualRange.MaxValue = Me.GraphAxisX.WholeRange.MaxValue And _
           Me.GraphAxisX.VisualRange.MinValue = Me.GraphAxisX.WholeRange.MinValue Then
        Else
            Me.GraphAxisX.VisualRange.MinValue = pt.NumericalArgument - (htXRange / 2)
            Me.GraphAxisX.VisualRange.MaxValue = pt.NumericalArgument + (htXRange / 2)
        End If

        If Me.GraphAxisY.VisualRange.MaxValue = Me.GraphAxisY.WholeRange.MaxValue And _
           Me.GraphAxisY.VisualRange.MinValue = Me.GraphAxisY.WholeRange.MinValue Then
        Else
            Me.GraphAxisY.VisualRange.MinValue = pt.Values(0) - (htYRange / 2)
            Me.GraphAxisY.VisualRange.MaxValue = pt.Values(0) + (htYRange / 2)
        End If

        ' The argument is compared with the visible X midpoint. The Y test
        ' compares against the visible midpoint. Below the midpoint the angle is 35 or 145;
        ' otherwise it is 325 or 215.
        If pt.NumericalArgument < (Me.GraphAxisX.VisualRange.MaxValue - (htXRange / 2)) Then
            ' A recentred axis puts the peak exactly at its midpoint, so the strict test fails
            ' there and the second branch is taken. Unzoomed, X 0..100 with argument 30 is left of
            ' 50, and Y 0..10 with value 8 is not below 5, giving 325.
            If pt.Values(0) < (Me.GraphAxisY.VisualRange.MaxValue - (htYRange / 2)) Then
                relPos.Angle = 35
            Else
                relPos.Angle = 325
            End If
        Else
            If pt.Values(0) < (Me.GraphAxisY.VisualRange.MaxValue - (htYRange / 2)) Then
                relPos.Angle = 145
            Else
                relPos.Angle = 215
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores the chosen area to its defaults, with Graph meaning every area, then applies
    ''' colour, antialiasing and scrolling settings on every call. Title texts, ranges and legend
    ''' texts come back from the Tag values stored on those objects.
    ''' </summary>
    Sub GraphReset(ByVal area As GraphAreaEnum)


        Dim GraphHeaderFontSize As Single = 20
        Dim GraphAxisFontSize As Single = 16
        Dim GraphLegendFontSize As Single = 14

        'Thumbnail View
        If Me.docGraphTiler.GraphGroup Is Nothing = False Then
            ' The smaller sizes apply whenever the tiler holds a graph group.
            GraphHeaderFontSize = 14
            GraphAxisFontSize = 12
            GraphLegendFontSize = 10
        End If

        If area = GraphAreaEnum.Graph Or area = GraphAreaEnum.Header Then
            ' The default header text is kept in the header's Tag.
            Me.GraphHeader.Text = CStr(Me.GraphHeader.Tag)
            Me.GraphSetFonts(GraphAreaEnum.Header, New Font(Me.defaultGraphFont.FontFamily.Name, GraphHeaderFontSize))
            Me.GraphHeader.Alignment = StringAlignment.Center
        End If

        If area = GraphAreaEnum.Graph Or area = GraphAreaEnum.XAxis Then
            Me.GraphAxisX.Title.Alignment = StringAlignment.Center
            Me.GraphAxisX.Title.Visibility = DefaultBoolean.True
            Me.GraphSetFonts(GraphAreaEnum.XAxis, New Font(Me.defaultGraphFont.FontFamily.Name, GraphAxisFontSize))
            If Me.GraphAxisX.Title.Tag Is Nothing Then
            Else
                Me.GraphAxisX.Title.Text = CStr(Me.GraphAxisX.Title.Tag)
            End If

            ' WholeRange.Tag holds four doubles: minimum, maximum, grid spacing and minor tick
            ' count. Element 3 goes to GraphAxisTickCountSet, so 0 or anything outside 1..99 hides
            ' minor ticks.
            If Me.GraphAxisX.WholeRange.Tag Is Nothing = False Then
                Dim rng As Double() = CType(Me.GraphAxisX.WholeRange.Tag, Double())
                Me.GraphAxisX.WholeRange.MinValue = rng(0)
                Me.GraphAxisX.WholeRange.MaxValue = rng(1)
                Me.GraphAxisX.NumericScaleOptions.GridSpacing = rng(2)
                Me.GraphAxisTickCountSet(GraphAreaEnum.XAxis, CType(rng(3), Integer))
            End If

        End If
        ' The scale-only areas restore just range, spacing and ticks, leaving title and font
        ' untouched; here the tag is read without a Nothing test, so it must already hold the
        ' array.
        If area = GraphAreaEnum.XAxisScale Then
            Dim rng As Double() = CType(Me.GraphAxisX.WholeRange.Tag, Double())
            Me.GraphAxisX.WholeRange.MinValue = rng(0)
            Me.GraphAxisX.WholeRange.MaxValue = rng(1)
            Me.GraphAxisX.NumericScaleOptions.GridSpacing = rng(2)
            Me.GraphAxisTickCountSet(GraphAreaEnum.XAxis, CType(rng(3), Integer))
        End If

        If area = GraphAreaEnum.Graph Or area = GraphAreaEnum.YAxis Then
            Me.GraphAxisY.Title.Alignment = StringAlignment.Center
            Me.GraphAxisY.Title.Visibility = DefaultBoolean.True
            Me.GraphSetFonts(GraphAreaEnum.YAxis, New Font(Me.defaultGraphFont.FontFamily.Name, GraphAxisFontSize))
            If Me.GraphAxisY.Title.Tag Is Nothing Then
            Else
                Me.GraphAxisY.Title.Text = CStr(Me.GraphAxisY.Title.Tag)
            End If
            If Me.GraphAxisY.WholeRange.Tag Is Nothing = False Then
                Dim rng As Double() = CType(Me.GraphAxisY.WholeRange.Tag, Double())
                Me.GraphAxisY.WholeRange.MinValue = rng(0)
                Me.GraphAxisY.WholeRange.MaxValue = rng(1)
                Me.GraphAxisY.NumericScaleOptions.GridSpacing = rng(2)
                Me.GraphAxisTickCountSet(GraphAreaEnum.YAxis, CType(rng(3), Integer))
            End If
        End If

        ' Same scale-only restore as XAxisScale, applied to the primary Y axis.
        If area = GraphAreaEnum.YAxisScale Then
            Dim rng As Double() = CType(Me.GraphAxisY.WholeRange.Tag, Double())
            Me.GraphAxisY.WholeRange.MinValue = rng(0)
            Me.GraphAxisY.WholeRange.MaxValue = rng(1)
            Me.GraphAxisY.NumericScaleOptions.GridSpacing = rng(2)
            Me.GraphAxisTickCountSet(GraphAreaEnum.YAxis, CType(rng(3), Integer))
        End If

        If area = GraphAreaEnum.Graph Or area = GraphAreaEnum.YAxis2 Then
            Me.GraphAxisY2.Title.Alignment = StringAlignment.Center
            Me.GraphSetFonts(GraphAreaEnum.YAxis2, New Font(Me.defaultGraphFont.FontFamily.Name, GraphAxisFontSize))
            ' The Y2 title text is taken from its Tag with no Nothing test, unlike the X and Y
            ' titles.
            Me.GraphAxisY2.Title.Text = CStr(Me.GraphAxisY2.Title.Tag)
            Me.GraphAxisY2.Title.Visibility = DefaultBoolean.True

            ' CType of a Nothing Tag yields Nothing, so the range restore is skipped when no tag
            ' was stored.
            Dim rng As Double() = CType(Me.GraphAxisY2.WholeRange.Tag, Double())
            If rng Is Nothing = False Then
                Me.GraphAxisY2.WholeRange.MinValue = rng(0)
                Me.GraphAxisY2.WholeRange.MaxValue = rng(1)
                Me.GraphAxisY2.NumericScaleOptions.GridSpacing = rng(2)
                Me.GraphAxisTickCountSet(GraphAreaEnum.YAxis2, CType(rng(3), Integer))
            End If
        End If

        If area = GraphAreaEnum.Yaxis2Scale Then
            Dim rng As Double() = CType(Me.GraphAxisY2.WholeRange.Tag, Double())
            If rng Is Nothing = False Then
                Me.GraphAxisY2.WholeRange.MinValue = rng(0)
                Me.GraphAxisY2.WholeRange.MaxValue = rng(1)
                Me.GraphAxisY2.NumericScaleOptions.GridSpacing = rng(2)
                Me.GraphAxisTickCountSet(GraphAreaEnum.YAxis2, CType(rng(3), Integer))
            End If
        End If

        If area = GraphAreaEnum.Graph Or area = GraphAreaEnum.Legend Then
            Me.GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Right
            Me.GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Bottom
            Me.GraphSetFonts(GraphAreaEnum.Legend, New Font(Me.defaultGraphFont.FontFamily.Name, GraphLegendFontSize))
            tb_GR_Legend.Checked = True
            Me.GRA_Data.Legend.Visibility = DefaultBoolean.True
            Me.tb_gr_LegendShowCheckMarks.Checked = True
            Me.GRA_Data.Legend.UseCheckBoxes = True

            ' Legend text is restored from each series' Tag; the series named Junctions is skipped
            ' and keeps its own text.
            For i As Integer = 0 To Me.GRA_Data.Series.Count - 1
                If Me.GRA_Data.Series.Item(i).Name = "Junctions" Then Continue For
                Me.GRA_Data.Series.Item(i).LegendText = CStr(Me.GRA_Data.Series.Item(i).Tag)
            Next

            ' This branch overwrites the layout set just above: pump system curves and empty
            ' graphs get a horizontal, top-centred legend at size 10.
            If EnableMisaVoFeatures = True And
                (Me.GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePumpSystemCurve Or
                Me.GraphGraphset.GraphType = GraphDataForm.formusageEnum.empty) Then

                GRA_Data.Legend.Direction = LegendDirection.LeftToRight
                Me.GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Center
                Me.GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Top
                Me.GraphSetFonts(GraphAreaEnum.Legend, New Font(Me.defaultGraphFont.FontFamily.Name, 10))
            Else
                GRA_Data.Legend.Direction = LegendDirection.TopToBottom
                Me.chkHiLiteScenarioPath.Checked = False
                Me.chkShowScenarioPath.Checked = False
                ' The handler is called directly because setting Checked to a value it already has
                ' raises no CheckedChanged event, and the unchecked state must still be applied.
                chkShowScenarioPath_CheckedChanged(Nothing, Nothing)
            End If


        End If

        If area = GraphAreaEnum.Graph Or area = GraphAreaEnum.TimeLabel Then
            Me.lblTimeDecimals.Text = CStr(1)
            Me.lblAnimation.Font = New Font(Me.lblAnimation.Font.FontFamily.Name, 14)
            ' The same value is written to the label and to TimeLabelLocX and TimeLabelLocY so
            ' they agree before UpdateTime runs.
            Me.lblAnimation.Location = New Point(99999, 99999)
            TimeLabelLocX = 99999
            TimeLabelLocY = 99999
            Me.tb_gr_TimeShow.Checked = True
            Me.lblAnimation.Visible = True
            Me.chkShowTime.Checked = True
            UpdateTime()
        End If

        If area = GraphAreaEnum.Graph Or area = GraphAreaEnum.Series Then
            ' Explicit colours are cleared on each non-junction series; the cast assumes each of
            ' them uses a LineSeriesView, otherwise an InvalidCastException is thrown.
            If TypeOf (Me.GRA_Data.Diagram) Is XYDiagram Then

                For Each item As Series In Me.GRA_Data.Series
                    If item.Name = "Junctions" Then Continue For

                    item.View.Color = Color.Empty
                    CType(item.View, LineSeriesView).LineMarkerOptions.Color = Color.Empty
                    CType(item.View, LineSeriesView).LineMarkerOptions.BorderColor = Color.Empty
                Next
            End If

            Dim colors As PaletteEntry() = GRA_Data.GetPaletteEntries(Me.GRA_Data.Series.Count)

            resetMinMaxColors()
            ' total counts only visible non-junction series from 0, so FormatSeriesLine gets a
            ' dense index. For series A, Junctions, hidden B and C, A gets 0 and C gets 1.
            Dim total As Integer = -1
            For i As Integer = 0 To Me.GRA_Data.Series.Count - 1
                'Value that contains the number considering the junction series hidden.
                If Me.GRA_Data.Series.Item(i).Name = "Junctions" Or Me.GRA_Data.Series.Item(i).Visible = False Then Continue For
                total = total + 1
                FormatSeriesLine(total, Me.GRA_Data.Series.Item(i))

            Next

        End If


        ' Only a full reset hides junction labels and returns the view to 100 percent zoom.
        If area = GraphAreaEnum.Graph Then
            If JunctionLabels.Count > 0 Then
                tb_Gr_ShowJctOverlay.Checked = False
                ShowJunctionLabels(False)
            End If
            Zoom100()
        End If

        ' Everything from here runs for every area value, not only Graph.
        Me.GraphHeader.Antialiasing = True
        Me.GraphAxisX.Title.Antialiasing = True
        Me.GraphAxisY.Title.Antialiasing = True
        If Me.GraphAxisY2 Is Nothing Then
        Else
            Me.GraphAxisY2.Title.Antialiasing = True
        End If
        Me.GRA_Data.Legend.Antialiasing = True
        If TypeOf Me.GRA_Data.Diagram Is SwiftPlotDiagram Then
            CType(Me.GRA_Data.Diagram, SwiftPlotDiagram).EnableAxisXScrolling = True
            CType(Me.GRA_Data.Diagram, SwiftPlotDiagram).EnableAxisXZooming = True
            CType(Me.GRA_Data.Diagram, SwiftPlotDiagram).EnableAxisYScrolling = True
            CType(Me.GRA_Data.Diagram, SwiftPlotDiagram).EnableAxisYZooming = True
            CType(Me.GRA_Data.Diagram, SwiftPlotDiagram).AxisX.GridLines.Visible = True
        End If

        Dim clr As Color = Color.FromArgb(64, 64, 64)
        Me.GraphHeader.TextColor = clr
        Me.GraphAxisX.Title.TextColor = clr
        Me.GraphAxisY.Title.TextColor = clr
        If Me.GraphAxisY2 Is Nothing Then
        Else
            Me.GraphAxisY2.Title.TextColor = clr
        End If
        Me.GRA_Data.Legend.TextColor = clr

        ' A saved format string is reapplied only on a full reset, and because it comes after the
        ' defaults, its settings win over them.
        If CurrentGraphFormat = "" Then
        ElseIf area = GraphAreaEnum.Graph Then
            Dim ScaleFormat As New CGraphSetFormat
            ScaleFormat.SetProperties(CurrentGraphFormat)
            ScaleFormat.ApplyProperties(Me, False)
        End If


        ' When SameYParameterCheck is true, SameYParameterSetScale runs as the final step, after
        ' any ranges restored above.
        If SameYParameterCheck() Then
            SameYParameterSetScale()
        End If


    End Sub

    ''' <summary>
    ''' Minor ticks are shown only for a count from 1 to 99; any other value hides them and sets
    ''' MinorCount to 1. Areas other than the three axes are ignored.
    ''' </summary>
    Sub GraphAxisTickCountSet(ByVal area As GraphAreaEnum, ByVal value As Integer)
        Select Case area
            Case GraphAreaEnum.XAxis
                If value > 0 And value < 100 Then
                    Me.GraphAxisX.Tickmarks.MinorVisible = True
                    Me.GraphAxisX.MinorCount = value
                Else
                    Me.GraphAxisX.Tickmarks.MinorVisible = False
                    Me.GraphAxisX.MinorCount = 1
                End If

            Case GraphAreaEnum.YAxis
                If value > 0 And value < 100 Then
                    Me.GraphAxisY.Tickmarks.MinorVisible = True
                    Me.GraphAxisY.MinorCount = value
                Else
                    Me.GraphAxisY.Tickmarks.MinorVisible = False
                    Me.GraphAxisY.MinorCount = 1
                End If

            Case GraphAreaEnum.YAxis2
                If value > 0 And value < 100 Then
                    Me.GraphAxisY2.Tickmarks.MinorVisible = True
                    Me.GraphAxisY2.MinorCount = value
                Else
                    Me.GraphAxisY2.Tickmarks.MinorVisible = False
                    Me.GraphAxisY2.MinorCount = 1
                End If
        End Select


    End Sub

    ''' <summary>
    ''' Reports 0 when minor ticks are hidden, which GraphAxisTickCountSet also treats as hidden, so
    ''' a value read here and passed back restores the same state. For any other area the function
    ''' reaches its end and returns the Integer default 0.
    ''' </summary>
    Function GraphAxisTickCountGet(ByVal area As GraphAreaEnum) As Integer
        Select Case area
            Case GraphAreaEnum.XAxis
                If Me.GraphAxisX.Tickmarks.MinorVisible = True Then
                    Return Me.GraphAxisX.MinorCount
                Else
                    Return 0
                End If

            Case GraphAreaEnum.YAxis
                If Me.GraphAxisY.Tickmarks.MinorVisible = True Then
                    Return Me.GraphAxisY.MinorCount
                Else
                    Return 0
                End If

            Case GraphAreaEnum.YAxis2
                If Me.GraphAxisY2.Tickmarks.MinorVisible = True Then
                    Return Me.GraphAxisY2.MinorCount
                Else
                    Return 0
                End If
        End Select

    End Function


End Class
