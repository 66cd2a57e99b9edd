Imports DevExpress.XtraCharts
Imports System.IO
Imports DevExpress.XtraPrinting

Partial Friend Class GraphForm

    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' Add point to a series 
    ''' </summary>
    Public Sub GraphSeriesAddPoint(s As Series, x As Single, y As Single, Optional ComparePrev As Boolean = True)
        ' special check to add point or not:
        If y.Equals(Single.NaN) Then
            ' Invalid values get a point with only an argument, which leaves a gap in the line
            ' instead of failing.
            s.Points.Add(New SeriesPoint(x))
        ElseIf y.Equals(Single.NegativeInfinity) Or y.Equals(Single.PositiveInfinity) Then
            s.Points.Add(New SeriesPoint(x))
        ElseIf y.Equals(Single.MinValue) Then
            s.Points.Add(New SeriesPoint(x))
        ElseIf y = -9.0E+29F Or y = 9.0E+29F Then
            s.Points.Add(New SeriesPoint(x))
            If s.Tag Is Nothing Then
                s.Tag = True
            End If
        Else
            ' avoid error adding point to a series
            If ComparePrev Then
                If s.Points.Count > 0 Then
                    ' Arguments are kept from going backwards: if the last point is at 5 and x is
                    ' 4.8, the new point is placed at 5.
                    If CSng(s.Points(s.Points.Count - 1).NumericalArgument) > x Then
                        x = s.Points(s.Points.Count - 1).NumericalArgument
                    End If
                End If
            End If

            s.Points.Add(New SeriesPoint(x, y))

            ' always set tag so that it is set when multiple graphs are in the same series
            If s.Tag Is Nothing Then
                s.Tag = True
            End If

        End If

    End Sub

    Public Sub GraphSeriesAddPointString(s As Series, x As String, y As Single)
        s.Points.Add(New SeriesPoint(x, y))
    End Sub

    Public Function GraphSeriesGetMinMax(s As Series, ByRef minX As Double, ByRef maxX As Double, ByRef minY As Double, ByRef MaxY As Double)

        Dim x As Double
        Dim y As Double
        minX = Double.MaxValue
        minY = Double.MaxValue
        maxX = Double.MinValue
        MaxY = Double.MinValue

        For Each dp As SeriesPoint In s.Points
            x = dp.NumericalArgument
            y = dp.Values(0)

            If minX > x Then
                minX = x
            End If

            If maxX < x Then
                maxX = x
            End If

            If minY > y Then
                minY = y
            End If

            If MaxY < y Then
                MaxY = y
            End If

        Next dp

    End Function

    Friend Sub saveGraph(ByRef Message As String)
        ' updates the CGraphSet with the data and format in this graph from the user
        ' used when a graph is clicked out of

        Dim tn As TreeNode
        Dim Graphset As CGraphSet
        Dim Separator As String = ""

        tn = CommonControls.FindTreeNodeByText(FORMMDI.GraphList.lst_Current, GraphGraphset.Name)
        If tn Is Nothing Then
            Exit Sub
        End If
        ' Only level 1 nodes hold a graph set in their Tag.
        If tn.Level = 1 Then
            Graphset = tn.Tag

            ' update the list - copy the one from the working graphset to the one we are coming from
            ' we add the format after because the data is displayed already
            Graphset.SetProperties(GraphGraphset.GetProperties)
            Graphset.Format.SetProperties(Me)

            ' save the original format so we can check if it has changed
            GraphGraphset.OriginalFormat = GraphGraphset.Format.GetProperties
            CheckChanges()

            ' update any other graph in this set that is open
            Dim graphs As List(Of GraphForm) = GetGraphs()
            If graphs.Count > 1 Then
                ' 1 to Count-1 to skip this graph - already checked/saved
                Dim Jgraph As Integer
                ' Index 0 is taken to be this graph, so the loop starts at 1.
                For Jgraph = 1 To graphs.Count - 1
                    graphs(Jgraph).GraphGraphset.OriginalFormat = graphs(Jgraph).GraphGraphset.Format.GetProperties()
                    graphs(Jgraph).CheckChanges()
                Next Jgraph
            End If

        End If

    End Sub

    Private Sub GRA_Data_CustomDrawSeriesPoint(sender As Object, e As DevExpress.XtraCharts.CustomDrawSeriesPointEventArgs) Handles GRA_Data.CustomDrawSeriesPoint

        ' Substitute any n/a values (held in the tag of the series) for the numeric value
        If e.Series.Name = "Junctions" Then
            e.LabelText = CStr(e.SeriesPoint.Tag)
        End If

    End Sub

    Private Sub GRA_Data_Zoom(sender As Object, e As DevExpress.XtraCharts.ChartZoomEventArgs) Handles GRA_Data.Zoom
        ' The junction points are moved to the new top before the stacked graphs are synced.
        ResetJunctionSeries()
        ZoomStackedGraphs()
    End Sub

    Public Sub ResetJunctionSeries()

        ' we move the Junction series to the top of the graph whenever it is zoomed
        ' or scrolled.  

        If Jseries Is Nothing Then Exit Sub
        If Jseries.Points.Count > 0 Then
            ' The points are copied before Clear, because they are re-added with new Y values.
            Dim JPoints As Object() = Jseries.Points.ToArray
            Jseries.Points.Clear()

            Dim SmallOffset As Double = (GraphAxisY.VisualRange.MaxValue - GraphAxisY.VisualRange.MinValue) * 0.02

            Jseries.Label.ResolveOverlappingMinIndent = 10
            If GRA_Data.Height < 400 Then
                SmallOffset = (GraphAxisY.VisualRange.MaxValue - GraphAxisY.VisualRange.MinValue) * 0.05
            End If
            Jseries.Label.ResolveOverlappingMode = ResolveOverlappingMode.JustifyAllAroundPoint

            For Each p As SeriesPoint In JPoints
                ' When the visible maximum is unset, every point is skipped and the series stays
                ' empty.
                If GraphAxisY.VisualRange.MaxValue Is Nothing Then Continue For
                ' Each point keeps its argument but moves to the top of the visible Y range.
                Jseries.Points.Add(New SeriesPoint(p.Argument, GraphAxisY.VisualRange.MaxValue))

                ' copy the Tag, which holds the label text
                Jseries.Points.Item(Jseries.Points.Count - 1).Tag = p.Tag
            Next p
        End If

    End Sub

    Public Sub Zoom100()
        Dim Graph As GraphForm

        Try
            For Each Graph In GetGraphs()
                ' Begin TFS 1106
                If Not (Graph.GraphAxisX.WholeRange.MaxValue Is Nothing) Then Graph.GraphAxisX.VisualRange.MaxValue = Graph.GraphAxisX.WholeRange.MaxValue
                If Not (Graph.GraphAxisX.WholeRange.MinValue Is Nothing) Then Graph.GraphAxisX.VisualRange.MinValue = Graph.GraphAxisX.WholeRange.MinValue
                If Not (Graph.GraphAxisY.WholeRange.MaxValue Is Nothing) Then Graph.GraphAxisY.VisualRange.MaxValue = Graph.GraphAxisY.WholeRange.MaxValue
                If Not (Graph.GraphAxisY.WholeRange.MinValue Is Nothing) Then Graph.GraphAxisY.VisualRange.MinValue = Graph.GraphAxisY.WholeRange.MinValue
                ' End TFS 1106
                Graph.GraphAxisX.Range.Auto = True
                Graph.GraphAxisY.Range.Auto = True
                If Graph.GraphAxisY2.VisualRange.MaxValue Is Nothing Then
                Else
                    Graph.GraphAxisY2.VisualRange.MaxValue = Graph.GraphAxisY2.WholeRange.MaxValue
                End If
                If Graph.GraphAxisY2.VisualRange.MinValue Is Nothing Then
                Else
                    Graph.GraphAxisY2.VisualRange.MinValue = Graph.GraphAxisY2.WholeRange.MinValue
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Friend Function GraphGetImage(Format As System.Drawing.Imaging.ImageFormat) As Image
        ' handles stacked graphs

        ' hide the date/time label for output
        Dim graphs As List(Of GraphForm) = GetGraphs()
        ' The image is taken only from the first graph's pnlMultiGraph. An empty list throws here.
        Dim Graph As GraphForm = graphs(0)
        For Each g As GraphForm In graphs
            ' The time label panels stay hidden after this returns.
            g.pnlTimeDecimals.Visible = False
        Next

        ' multi-tile graphs
        Dim bmpRect As Rectangle = Graph.pnlMultiGraph.ClientRectangle
        Dim bmp As Bitmap = New Bitmap(bmpRect.Width, bmpRect.Height, Imaging.PixelFormat.Format32bppRgb)
        Graph.pnlMultiGraph.DrawToBitmap(bmp, bmpRect)
        ' Mono's DrawToBitmap paints no child controls: each graph's chart is drawn in at its place.
        Using gr As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp), ms As New IO.MemoryStream
            For Each g As GraphForm In graphs
                ms.SetLength(0) : g.GRA_Data.ExportToImage(ms, Imaging.ImageFormat.Png)
                gr.DrawImage(Image.FromStream(ms), Graph.pnlMultiGraph.PointToClient(g.GRA_Data.PointToScreen(Point.Empty)))
            Next
        End Using

        Return bmp
    End Function

    Public Function ImageStack(images As SortedList(Of Integer, Bitmap)) As Bitmap
        Dim totalHeight As Integer
        Dim imgWidth As Integer
        For Each Image As Bitmap In images.Values
            totalHeight += Image.Height
            If imgWidth < Image.Width Then
                imgWidth = Image.Width
            End If
        Next

        ' The width is the widest image and the height is the sum of the heights plus one pixel
        ' per gap; for example, 800x300 and 600x200 give 800x501. A narrower image leaves white to its right.
        totalHeight += images.Count - 1
        Dim destImage As Bitmap = New Bitmap(imgWidth, totalHeight)
        Dim destGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(destImage)
        Dim whiteBrush As New SolidBrush(Color.White)
        destGraphics.FillRectangle(whiteBrush, 0, 0, imgWidth, totalHeight)

        Dim CurrentPosY = 0
        For Each Image As Bitmap In images.Values
            destGraphics.DrawImage(Image, 0, CurrentPosY)
            ' Each image starts one pixel below the bottom of the previous one, in key order.
            CurrentPosY += Image.Height + 1
        Next

        whiteBrush.Dispose()
        destGraphics.Dispose()
        Return destImage
    End Function

    Private Sub GraphForm_LostFocus(sender As Object, e As System.EventArgs) Handles Me.LostFocus
    End Sub

    Private Sub GraphForm_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ResizeMe()
    End Sub

    Public Sub ResizeMe()

        ' adjust controls and panels when layout changes

        If Graph.FormGraphGuide Is Nothing Then
            ' pass
        Else
            If Graph.FormGraphGuide.Visible Then
                Graph.FormGraphGuide.MoveForm()
            End If
        End If

        If docGraphTiler Is Nothing Then
            ' no graphs active
        Else
            If docGraphTiler.Graphs.Count > 0 Then
                tb_gr_GraphGuide.Visible = False
            Else
                tb_gr_GraphGuide.Visible = False
            End If
        End If

        If lblError.Text = "" Then
            lblError.Visible = False
            btnError.Visible = False
        Else

            lblError.BringToFront()
            btnError.BringToFront()

            'CR212 When error message is displayed set maximum width to 440
            'TFS:4441: modify so that it can be made smaller if Graph window is smaller
            If Me.Width < 440 Then
                ' Below 440 pixels the panel is kept 20 pixels narrower than the control; a 400
                ' pixel control gives 380. A maximum height of 0 means no height limit.
                lblError.MaximumSize = New Size(Me.Width - 20, 0)
                lblError.MinimumSize = New Size(Me.Width - 20, 86)
            Else
                lblError.MaximumSize = New Size(440, 0)
                lblError.MinimumSize = New Size(440, 86)
            End If

            If GraphExists Then

                ' reverse the button and the error panel
                If lblError.Visible Then
                    btnError.Visible = False
                Else
                    btnError.Visible = True
                End If

                lblError.Top = GRA_Data.Top + 10
                lblError.Left = Me.Width - lblError.Width - 15

                btnError.Left = Me.Width - btnError.Width - 15
                btnError.Top = GRA_Data.Top + 10
            Else
                ' With no graph the error panel is always open and centered, and the chart header
                ' is hidden.
                btnError.Visible = False
                lblError.Visible = True
                'hide the title or it will put the error in the wrong place
                lblError.Top = GRA_Data.Top + 10
                lblError.Left = Me.Width / 2 - lblError.Width / 2
                GraphHeader.Visibility = DevExpress.Utils.DefaultBoolean.False

            End If

        End If

        If DocPanel Is Nothing Then
            ' pass
        ElseIf AnimationType = paramValEnum.paramValAnimateOutfile Or AnimationType = paramValEnum.paramValAnimateSolver Then
            If AnimationType = paramValEnum.paramValAnimateOutfile Then
                DocPanel.Text = "Animation Using: " & "Output File"
            Else
                DocPanel.Text = "Animation Using: " & "Solver"
            End If

        End If
        lblFormat.Left = GRA_Data.Width - 20 - lblFormat.Width
        lblFormat.Top = GRA_Data.Top + 20
        lblFormat.BringToFront()
        SetTimeLabel()

    End Sub

    Private Sub btnError_Click(sender As Object, e As System.EventArgs) Handles btnError.Click
        btnError.Visible = False
        lblError.Visible = True
    End Sub


    Private Sub lblError_Click(sender As Object, e As System.EventArgs) Handles lblError.Click
        ' The panel can be collapsed to the button only when a graph exists.
        If GraphExists Then
            btnError.Visible = True
            lblError.Visible = False
        End If

    End Sub


    Public Function GetScenarioName(str As String) As String
        str = str.Trim
        Dim ScenarioID As Integer
        Dim AddSuffix As String = ""

        If str.Contains(" ") Then

            ' The text before the first space must be numeric, because it is converted to the
            ' scenario ID; the rest, without "Pipes: ", becomes the suffix. For example, "12
            ' Pipes: P3" gives ID 12 and suffix " P3".
            ScenarioID = str.Substring(0, str.IndexOf(" "))
            AddSuffix = str.Substring(str.IndexOf(" ")).Replace("Pipes: ", "")
        ElseIf IsNumeric(str) Then
            ScenarioID = CInt(str)
        End If

        ' ID 0 means no number was found, so a prompt is returned instead of a scenario lookup.
        If ScenarioID = 0 Then
            Return "Check the scenario list for this multi-scenario graph."
        ElseIf chkShowScenarioPath.Checked Then
            Return COMPDATA.ScenarioMgr.Scenario(ScenarioID).FullPath & AddSuffix
        Else
            Return COMPDATA.ScenarioMgr.Scenario(ScenarioID).Name & AddSuffix
        End If
    End Function

    Friend Sub lblError_textchanged(sender As Object, e As System.EventArgs) Handles lblError.TextChanged
        ' And binds tighter than Or, so the tree view is used when the text has several lines and
        ' the set has more than one scenario, or whenever the text mentions plotting.
        If lblError.Text.ToString.Contains(vbCrLf) And GraphGraphset.Scenarios.Count > 1 Or lblError.Text.Contains("plotting") Then
            lstError.Visible = True
            lstError.Nodes.Clear()
            Dim NewLine() As String = lblError.Text.Split(vbCr)
            Dim ScenarioNodes As New Dictionary(Of String, TreeNode)
            Dim ErrorNode As TreeNode
            For Each s As String In NewLine
                If s.Trim = "" Then Continue For
                ' An indented line is a scenario under the most recent unindented error line, so
                ' the text must start with an error line before any indented one, or ErrorNode is
                ' still unset.
                If s.Replace(vbLf, "").StartsWith(" ") Then
                    Dim ScenarioNode As New TreeNode(GetScenarioName(s))
                    ScenarioNode.ImageIndex = 0
                    ScenarioNode.SelectedImageIndex = 0
                    ErrorNode.Nodes.Add(ScenarioNode)
                Else
                    ' Repeated error headings share one node, so their scenarios gather under a
                    ' single parent.
                    If ScenarioNodes.ContainsKey(s.Replace(vbLf, "")) Then
                        ErrorNode = ScenarioNodes(s.Replace(vbLf, ""))
                    Else
                        ErrorNode = New TreeNode
                        ErrorNode.SelectedImageIndex = 1
                        ErrorNode.ImageIndex = 1
                        ErrorNode.Text = s.Replace(vbLf, "")
                        ScenarioNodes.Add(ErrorNode.Text, ErrorNode)
                        lstError.Nodes.Add(ErrorNode)
                    End If

                End If
            Next
            lstError.ExpandAll()
            Dim NumberChildNodes As Integer = 0
            For Each nd As TreeNode In lstError.Nodes
                NumberChildNodes += 1
                NumberChildNodes += nd.Nodes.Count
            Next
            ' The height is 21 pixels per row plus one spare row, capped at 420; for example, two
            ' errors with three scenarios each make 8 rows and 189 pixels.
            lblError.Height = 21 * (NumberChildNodes + 1)
            If lblError.Height > 420 Then
                lblError.Height = 420
            End If

            GetSeriesScenarioIndexes()

            lblErrorInternal.Visible = False
            lblError.AutoScroll = False
        Else
            lstError.Visible = False
            lblErrorInternal.Visible = True
            lblErrorInternal.Text = lblError.Text
            lblError.AutoScroll = True
            lblErrorInternal.MaximumSize = New System.Drawing.Size(lblError.Width - 20, 0)

        End If
    End Sub

    Public Sub GetSeriesScenarioIndexes()
        ' get the IDX of the scenarios in the graph and store that together with the series IDX in the graph
        Try
            Dim j As Integer = 0
            Dim ActualSeriesPerScenario As Integer = GRA_Data.Series.Count
            ' An odd series count drops one before grouping; 7 series count as 6.
            If ActualSeriesPerScenario Mod 2 = 1 Then ActualSeriesPerScenario -= 1
            SeriesScenarioIDX.Clear()
            For i As Integer = 0 To GRA_Data.Series.Count - 1
                If j < ScenarioIDXsExisting.Count Then
                    SeriesScenarioIDX.Add(i, ScenarioIDXsExisting(j))
                End If

                ' Each scenario gets an equal run of series: 6 series and 3 scenarios map series 0
                ' and 1 to the first scenario, 2 and 3 to the second, and so on. Series past the
                ' last scenario get no entry.
                If (i + 1) Mod (ActualSeriesPerScenario / ScenarioIDXsExisting.Count) = 0 Then
                    j += 1
                End If
            Next i
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsb_Graph_Results_MouseDown(sender As Object, e As MouseEventArgs)
        'This should stop the viewer when the results button is clicked without disabling the whole visualization tab
        ' If you press results while animating, you will see the Results tab but the graph will also still be animating.  
        ' If you then click on a different graph it will automatically stop, but it does not just by clicking to the Results tab,
        ' which is activated earlier in the MouseDown event.
        Try
            If AnimationMode = AnimationModeEnum.AnimationModePlay Then
                ' Both modes are assigned in turn, so the state passes through Stop and ends at
                ' Pause.
                AnimationMode = AnimationModeEnum.AnimationModeStop
                AnimationMode = AnimationModeEnum.AnimationModePause
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub pnlMultiGraph_Paint(sender As Object, e As PaintEventArgs) Handles pnlMultiGraph.Paint
        'The background is cleared during a print preview
        If PrintPReview Then
            e.Graphics.FillRectangle(Brushes.White, e.ClipRectangle)

        ElseIf docGraphTiler.ControllerGraph Is Nothing Then
            DrawBorder(e)
        ElseIf docGraphTiler.ControllerGraph.AnimationMode = AnimationModeEnum.AnimationModePlay Then
            e.Graphics.FillRectangle(Brushes.White, e.ClipRectangle)
        Else
            DrawBorder(e)
        End If


        ' The splitter is repainted after the panel so it stays drawn on top.
        Splitter2.Invalidate()
    End Sub


    Public Sub DrawBorder(e As PaintEventArgs)

        ' we need to have a different color for the new graph and the edited graph
        ' the new graph has no name
        Dim ChangedFormat As Boolean
        ' Only FORMGraph gets a colored border; any other graph is filled plain white.
        If Me Is FORMGraph Then
            Dim graphs As List(Of GraphForm) = GetGraphs()
            ' Each pass overwrites ChangedFormat, and a named graph after the first resets it to
            ' False, so the last graph in the list decides the color.
            For i As Integer = 0 To graphs.Count - 1
                If i = 0 Then
                    ' this is the base graph, so check to see if the format has been changed
                    If graphs(i).GraphGraphset.ChangedFormat Then
                        ChangedFormat = True
                    End If
                ElseIf graphs(i).GraphGraphset.Name = "" Then
                    ' if this is the new graph, check to see if its format has been changed
                    If graphs(i).GraphGraphset.ChangedFormat Then
                        ChangedFormat = True
                    End If
                Else
                    ' always default to false for added graphs TFS:7223
                    ChangedFormat = False
                End If
            Next
            If GraphGraphset.Name = "" Then
                e.Graphics.Clear(GraphHighlightcolorEditNew)
            ElseIf ChangedFormat Then
                e.Graphics.Clear(GraphHighlightcolorEdit)
            Else
                e.Graphics.Clear(GraphHighlightcolor)
            End If
            ' This leaves a 4 pixel colored border; a 300 by 200 panel gets a 292 by 192 white
            ' fill.
            e.Graphics.FillRectangle(Brushes.White, 4, 4, pnlMultiGraph.ClientSize.Width - 8, pnlMultiGraph.ClientSize.Height - 8)

        Else
            e.Graphics.FillRectangle(Brushes.White, e.ClipRectangle)
        End If
        Splitter2.Invalidate()
    End Sub

    Private Sub tb_gr_AnnotationDuplicate_Click(sender As Object, e As EventArgs)

        ' duplicate the text annotation with the same fonts and color and everything

        Dim textAnnot As TextAnnotation
        If TypeOf currentGraphObject Is TextAnnotation Then

            textAnnot = currentGraphObject
            Dim copy As TextAnnotation = textAnnot.Clone
            GRA_Data.AnnotationRepository.Add(copy)
            ' The anchor is assumed to be a PaneAnchorPoint; any other anchor type makes this cast
            ' throw.
            Dim X1 As Double = CType(textAnnot.AnchorPoint, PaneAnchorPoint).AxisXCoordinate.AxisValue
            Dim Y1 As Double = CType(textAnnot.AnchorPoint, PaneAnchorPoint).AxisYCoordinate.AxisValue
            copy.AnchorPoint = New PaneAnchorPoint
            ' The copy is offset by 3% of the visible range, right and down; for an X range of 0
            ' to 50 it moves 1.5.
            CType(copy.AnchorPoint, PaneAnchorPoint).AxisXCoordinate.AxisValue = X1 + (GraphAxisX.VisualRange.MaxValue - GraphAxisX.VisualRange.MinValue) * 0.03
            CType(copy.AnchorPoint, PaneAnchorPoint).AxisYCoordinate.AxisValue = Y1 - (GraphAxisY.VisualRange.MaxValue - GraphAxisY.VisualRange.MinValue) * 0.03

            GRA_Data.SelectedItems.Clear()
            GRA_Data.SelectedItems.Add(copy)
        End If

    End Sub

End Class
