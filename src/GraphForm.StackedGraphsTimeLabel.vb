' Provides part of a chart user control. It turns a highlighted data point into a permanent text
' annotation, or adds a free annotation at the middle of the view. It hands stacked-graph layout
' and zoom to the graph tiler and drives the per-axis auto-scale and logarithmic toggles. A timer
' shows a graph guide, and a draggable time label shows the animation time in units the user
' picks. State shared between handlers includes drag, mousex, mousey, PositionChanged,
' RangeChanged and AnimtaionTimeUnits. Changes to the time label's units, decimals, font and
' position are written back through TimeSettingsSave.
#Region "Imports"
Imports DevExpress.XtraCharts
Imports Northwoods.Go
Imports Northwoods.Go.Draw
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Math
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars.Helpers
Imports System.Drawing.Printing
#End Region

Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl

#Region "Variables Graph"
    
    

    ''' <summary>
    ''' Turns CurrentPointAnnotation into a lasting annotation. That label's Tag holds the
    ''' SeriesPoint, and the new annotation copies its text and font, takes its shape and colours
    ''' from Graph.LastAnnotation, and is anchored at the point's argument and first value. The
    ''' temporary label is hidden first. Any exception is swallowed, so a failure shows nothing to
    ''' the user.
    ''' </summary>
    Public Sub CreateAnnotationfromPoint()
        Try
            If CurrentPointAnnotation Is Nothing Then Exit Sub

            CurrentPointAnnotation.Visible = False
            ' The name comes from the current count, so with three annotations present the new one
            ' is named "A3".
            Dim ant As TextAnnotation = GRA_Data.Annotations.AddTextAnnotation("A" & GRA_Data.Annotations.Count, CurrentPointAnnotation.Text)
            ant.RuntimeAnchoring = True
            ant.RuntimeMoving = True
            ant.RuntimeResizing = True
            ant.RuntimeRotation = True
            ant.RuntimeAnchoring = True
            ant.ShapeKind = Graph.LastAnnotation.ShapeKind
            ant.ConnectorStyle = Graph.LastAnnotation.ConnectorStyle
            ant.BackColor = Graph.LastAnnotation.BackColor
            ant.TextColor = Graph.LastAnnotation.TextColor
            ant.Border.Color = Graph.LastAnnotation.BorderColor
            ant.Border.Thickness = Graph.LastAnnotation.BorderThickness
            ant.TextAlignment = StringAlignment.Near
            ant.AutoSize = True
            ant.Font = CurrentPointAnnotation.Font
            Dim coords As ControlCoordinates
            ' The diagram is cast as an XYDiagram, or otherwise as a SwiftPlotDiagram; any other
            ' kind fails the cast, and the catch ends the method after the annotation was already
            ' added.
            If TypeOf GRA_Data.Diagram Is XYDiagram Then
                Dim diagram As XYDiagram = GRA_Data.Diagram
                coords = diagram.DiagramToPoint(CType(CurrentPointAnnotation.Tag, SeriesPoint).NumericalArgument, CType(CurrentPointAnnotation.Tag, SeriesPoint).Values(0))
            Else
                Dim diagram As SwiftPlotDiagram = GRA_Data.Diagram
                coords = diagram.DiagramToPoint(CType(CurrentPointAnnotation.Tag, SeriesPoint).NumericalArgument, CType(CurrentPointAnnotation.Tag, SeriesPoint).Values(0))
            End If
            ' Anchoring by axis values keeps the annotation on the data point when the view is
            ' panned or zoomed.
            ant.AnchorPoint = New PaneAnchorPoint()
            CType(ant.AnchorPoint, PaneAnchorPoint).AxisXCoordinate.AxisValue = CType(CurrentPointAnnotation.Tag, SeriesPoint).NumericalArgument
            CType(ant.AnchorPoint, PaneAnchorPoint).AxisYCoordinate.AxisValue = CType(CurrentPointAnnotation.Tag, SeriesPoint).Values(0)
            ant.ShapePosition = New RelativePosition()
            Dim rp As RelativePosition = TryCast(ant.ShapePosition, RelativePosition)
            rp.ConnectorLength = 100
            Dim sp As SeriesPoint = CType(CurrentPointAnnotation.Tag, SeriesPoint)

            ' The span halves give the midpoint of each visible range, and the quadrant the point
            ' sits in picks the connector angle, so the label leans toward the middle. For
            ' example, with X visible 0..100, Y visible 0..10 and the point at (20, 8): 20 < 50
            ' but 8 is not < 5, so the angle is 325.
            Dim DiagWidth As Double = (GraphAxisX.VisualRange.MaxValue - GraphAxisX.VisualRange.MinValue)
            Dim DiagHeight As Double = (GraphAxisY.VisualRange.MaxValue - GraphAxisY.VisualRange.MinValue)

            If sp.NumericalArgument < (GraphAxisX.VisualRange.MaxValue - DiagWidth / 2) Then
                If sp.Values(0) < (GraphAxisY.VisualRange.MaxValue - DiagHeight / 2) Then
                    rp.Angle = 35
                Else
                    rp.Angle = 325
                End If
            Else
                If sp.Values(0) < (GraphAxisY.VisualRange.MaxValue - DiagHeight / 2) Then
                    rp.Angle = 145
                Else
                    rp.Angle = 215
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Graph Controls"
    ''' <summary>
    ''' When this control fills its host, it returns itself plus every GraphForm directly inside
    ''' pnlMultiGraph. When its parent is pnlMultiGraph (matched by name), it returns its siblings;
    ''' a Panel sibling adds the control three parent levels up from that panel. Any other placement
    ''' returns Nothing, and a missing parent in that branch raises an exception, so callers must
    ''' handle both.
    ''' </summary>
    Public Function GetAllGraphs() As List(Of GraphForm)

        Dim myList As New List(Of GraphForm)
        If Me.Dock = DockStyle.Fill Then
            myList.Add(Me)
            For Each c As Control In pnlMultiGraph.Controls
                If TypeOf c Is GraphForm Then myList.Add(c)
            Next
            Return myList
        ElseIf Me.Parent.Name = pnlMultiGraph.Name Then
            For Each c As Control In Me.Parent.Controls
                If TypeOf (c) Is GraphForm Then myList.Add(c)
                If TypeOf (c) Is Panel Then myList.Add(c.Parent.Parent.Parent)
            Next
            Return myList
        End If
        Return Nothing

    End Function
    ''' <summary>
    ''' Sets Y margins to 0.1% of the visible span, so a Y range of 0..500 gets 0.5, and sets no X
    ''' margin. The tiler then formats all stacked graphs relative to this one, and CheckChanges
    ''' runs last.
    ''' </summary>
    Public Sub FormatStackedGraphs()

        GraphAxisY.WholeRange.SideMarginsValue = (GraphAxisY.VisualRange.MaxValue - GraphAxisY.VisualRange.MinValue) * 0.001
        GraphAxisY2.WholeRange.SideMarginsValue = (GraphAxisY2.VisualRange.MaxValue - GraphAxisY2.VisualRange.MinValue) * 0.001
        GraphAxisX.WholeRange.SideMarginsValue = 0
        ResetJunctionSeries()
        If docGraphTiler IsNot Nothing Then 'This function is located in the GraphTiler user control (also see GraphForm.vb of GraphTiler
            docGraphTiler.GraphTilerMainUC1.FormatStackedGraphs(Me)
        End If
        CheckChanges()
    End Sub
    ''' <summary>
    ''' Without a tiler there is nothing to keep in step, so zooming does nothing.
    ''' </summary>
    Public Sub ZoomStackedGraphs()
        If docGraphTiler Is Nothing Then Exit Sub 'This function is located in the GraphTiler user control (also see GraphForm.vb of GraphTiler
        docGraphTiler.GraphTilerMainUC1.ZoomStackedGraphs(Me)
    End Sub
    ''' <summary>
    ''' Reformatting after the toggle lets the stacked layout take up or give back the header's
    ''' space.
    ''' </summary>
    Private Sub tb_gr_ShowHeader_Click(sender As Object, e As ItemClickEventArgs) Handles tb_gr_ShowHeader.ItemClick
        docGraphTiler.ShowHeader = Not docGraphTiler.ShowHeader
        FormatStackedGraphs()
    End Sub
    ''' <summary>
    ''' One checkbox serves three axes, and its Tag ("X", "Y" or "Y2") picks which one. Turning
    ''' auto-scale on rescales that axis through GraphReset, then copies the resulting whole range
    ''' and grid spacing into the manual boxes, so turning it off later starts from those values.
    ''' Turning it off only records the flag and leaves the ranges alone.
    ''' </summary>
    Private Sub chkAutoScale_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoScale.CheckedChanged

        txtMin.Enabled = Not chkAutoScale.Checked
        txtMax.Enabled = Not chkAutoScale.Checked
        txtMajor.Enabled = Not chkAutoScale.Checked
        If chkAutoScale.Checked Then
            Select Case chkAutoScale.Tag.ToString
                Case "X"
                    GraphReset(GraphAreaEnum.XAxisScale)
                    txtMin.Text = GraphAxisX.WholeRange.MinValue
                    txtMax.Text = GraphAxisX.WholeRange.MaxValue
                    txtMajor.Text = GraphAxisX.NumericScaleOptions.GridSpacing
                    GraphGraphset.Format.AutoScaleX = chkAutoScale.Checked
                    AutoScaleX = chkAutoScale.Checked
                Case "Y"
                    GraphReset(GraphAreaEnum.YAxisScale)
                    txtMin.Text = GraphAxisY.WholeRange.MinValue
                    txtMax.Text = GraphAxisY.WholeRange.MaxValue
                    txtMajor.Text = GraphAxisY.NumericScaleOptions.GridSpacing
                    GraphGraphset.Format.AutoScaleY = chkAutoScale.Checked
                    AutoScaleY = chkAutoScale.Checked
                Case "Y2"
                    GraphReset(GraphAreaEnum.Yaxis2Scale)
                    txtMin.Text = GraphAxisY2.WholeRange.MinValue
                    txtMax.Text = GraphAxisY2.WholeRange.MaxValue
                    txtMajor.Text = GraphAxisY2.NumericScaleOptions.GridSpacing
                    GraphGraphset.Format.AutoScaleY2 = chkAutoScale.Checked
                    AutoScaleY2 = chkAutoScale.Checked
            End Select
        Else
            Select Case chkAutoScale.Tag.ToString
                Case "X"
                    GraphGraphset.Format.AutoScaleX = chkAutoScale.Checked
                    AutoScaleX = chkAutoScale.Checked
                Case "Y"
                    GraphGraphset.Format.AutoScaleY = chkAutoScale.Checked
                    AutoScaleY = chkAutoScale.Checked
                Case "Y2"
                    GraphGraphset.Format.AutoScaleY2 = chkAutoScale.Checked
                    AutoScaleY2 = chkAutoScale.Checked
            End Select
        End If
    End Sub
    ''' <summary>
    ''' A log axis cannot show zero, so forcing the zero level is dropped in log mode and restored
    ''' in linear mode; ShowData then redraws with the new scale.
    ''' </summary>
    Private Sub chkLogarithmic_CheckedChanged(sender As Object, e As EventArgs) Handles chkLogarithmic.CheckedChanged
        If chkLogarithmic.Checked Then
            GraphAxisY.Logarithmic = True
            GraphAxisY.LogarithmicBase = 10
            GraphAxisY.WholeRange.AlwaysShowZeroLevel = False
        Else
            GraphAxisY.Logarithmic = False
            GraphAxisY.LogarithmicBase = 10
            GraphAxisY.WholeRange.AlwaysShowZeroLevel = True
        End If
        ShowData()
    End Sub

    ''' <summary>
    ''' The first click makes the item a check button, checks it and shows the guide. After that,
    ''' the guide follows Checked unless the guide form is deactivating, which stops that closing
    ''' from toggling it again.
    ''' </summary>
    Private Sub tb_gr_GraphGuide_Click(sender As Object, e As ItemClickEventArgs) Handles tb_gr_GraphGuide.ItemClick
        If tb_gr_GraphGuide.ButtonStyle <> BarButtonStyle.Check Then
            tb_gr_GraphGuide.ButtonStyle = BarButtonStyle.Check 'code kept getting confused about which was clicked
            tb_gr_GraphGuide.Checked = True
            ShowGraphGuide(tb_gr_GraphGuide.Checked)
        End If
        If Graph.FormGraphGuide.DeActivating Then Exit Sub
        ShowGraphGuide(tb_gr_GraphGuide.Checked)
    End Sub
    Friend Sub ShowGraphGuide(Show As Boolean)
    End Sub
    ''' <summary>
    ''' Stops itself once auto-show is off; in that case the condition below also fails, so the tick
    ''' does nothing more. Otherwise the guide appears only when the main window has loaded, no
    ''' graph exists, the graph results window is primary, the iterate form is hidden, and the
    ''' scenario panel is visible and docked left or right.
    ''' </summary>
    Private Sub Tim_GraphGuide_Tick(sender As Object, e As EventArgs) Handles Tim_GraphGuide.Tick

        If COMPDATA.GuideSettings.AutoShowGraphGuide = False Then Tim_GraphGuide.Stop()
        If Me.Parent Is Nothing Then Exit Sub

        If FORMMDI.Loaded And GraphExists = False And FORMMDI.PrimaryWindowActive = GlobalMod.PrimaryWindowEnum.GRAPH_RESULTS_WINDOW And COMPDATA.GuideSettings.AutoShowGraphGuide Then
            ' A missing iterate form counts as not visible, so only a visible one blocks the
            ' guide.
            If FORMIterate Is Nothing Then
            ElseIf FORMIterate.Visible Then
                Exit Sub
            End If

            If (FORMMDI.DockLayer.DockPanelScenario.Visibility = DockVisibility.Visible) AndAlso
                (FORMMDI.DockLayer.DockPanelScenario.Dock = DockingStyle.Left Or FORMMDI.DockLayer.DockPanelScenario.Dock = DockingStyle.Right) Then
                ' Repaints, stops the timer so the guide opens once, and sets 500 ms for the next
                ' start; DoEvents lets the repaint finish before the guide opens.
                Me.Invalidate()
                Tim_GraphGuide.Stop()
                Tim_GraphGuide.Interval = 500
                Application.DoEvents()
                ShowGraphGuide(True)
            End If
        End If
    End Sub

#End Region

#Region "Zooming Stuff"

    Private Sub RangeControl1_Click(sender As Object, e As EventArgs) Handles RangeControl1.Click
    End Sub
    Private Sub RangeControl1_MouseMove(sender As Object, e As MouseEventArgs) Handles RangeControl1.MouseMove

    End Sub
    ''' <summary>
    ''' Records that the visible range was moved, whether by releasing the range control or by
    ''' scrolling the chart.
    ''' </summary>
    Private Sub RangeControl1_MouseUp(sender As Object, e As MouseEventArgs) Handles RangeControl1.MouseUp
        RangeChanged = True
    End Sub
    Private Sub GRA_Data_Scroll(sender As Object, e As ChartScrollEventArgs) Handles GRA_Data.Scroll
        RangeChanged = True
    End Sub
    Private Sub lblAnimation_LocationChanged(sender As Object, e As EventArgs) Handles lblAnimation.LocationChanged
    End Sub
    ''' <summary>
    ''' A left press starts a drag of the time label and stores the grab point inside the label; a
    ''' right press opens the time options panel instead.
    ''' </summary>
    Private Sub Form1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAnimation.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            drag = True
            mousex = e.X
            mousey = e.Y
            PositionChanged = False
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            LoadControlForm(pnlTimeOptions, False, False)
        End If
    End Sub

    ''' <summary>
    ''' The mouse coordinates are relative to the label, so the label moves by the offset from the
    ''' grab point: grabbed at x 10, with the mouse now at x 25, it shifts 15 pixels right.
    ''' </summary>
    Private Sub lblAnimation_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAnimation.MouseMove

        If drag Then
            lblAnimation.Left = lblAnimation.Left + e.X - mousex
            lblAnimation.Top = lblAnimation.Top + e.Y - mousey
            lblAnimation.BringToFront()
            PositionChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Settings are saved only after a real move, so a plain click does not save; ResizeMe runs in
    ''' either case.
    ''' </summary>
    Private Sub lblAnimation_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAnimation.MouseUp
        drag = False
        If PositionChanged Then TimeSettingsSave()
        ResizeMe()
    End Sub

    ''' <summary>
    ''' Fills the units menu and sets the font slider and its readout to the label's current point
    ''' size.
    ''' </summary>
    Private Sub cmTimeLabel_Popup(sender As Object, e As EventArgs)
        LoadTimeUnits()
        tblTime.Value = lblAnimation.Font.SizeInPoints
        lblFontTime.Text = tblTime.Value
    End Sub
    ''' <summary>
    ''' Builds the units menu only once, while it is still empty. It adds one check button per entry
    ''' of the profile animation units list and presses the entry matching the current units.
    ''' </summary>
    Public Sub LoadTimeUnits()
        If tb_gr_timeUnits.ItemLinks.Count = 0 Then
            For Each i As AFTListItem In FORMGraphData.cmb_ProfileAnimationTimeUnits.Items
                Dim lnk As New DevExpress.XtraBars.BarButtonItem
                lnk.Caption = i.Name
                lnk.ButtonStyle = BarButtonStyle.Check
                tb_gr_timeUnits.ItemLinks.Add(lnk)
                If AnimtaionTimeUnits = i.Name Then
                    lnk.Down = True
                End If
                AddHandler lnk.ItemClick, AddressOf Timeunitclicked
            Next
        End If

    End Sub

    ''' <summary>
    ''' Works like a radio group: every link is released and then the clicked one is pressed. The
    ''' new units are stored, the label is re-rendered and the settings are saved.
    ''' </summary>
    Public Sub Timeunitclicked(o As Object, e As ItemClickEventArgs)
        Dim lnk As DevExpress.XtraBars.BarButtonItem
        For Each lnk In tb_gr_timeUnits.CommandLinks
            lnk.Down = False
        Next
        CType(e.Item, BarButtonItem).Down = True
        AnimtaionTimeUnits = e.Item.Caption
        UpdateTime()
        TimeSettingsSave()
    End Sub
    ''' <summary>
    ''' Converts CurrentTime from the solver's time units into the chosen display units. The
    ''' decimals label is read with Val, so non-numeric text gives 0 and "N0". For example, a value
    ''' of 12.3456 with 2 decimals shows "Time (&lt;units&gt;): 12.35".
    ''' </summary>
    Public Sub UpdateTime()
        Dim m As Single
        Dim e As Single
        Dim cv As Single
        cv = UNITS.ConvertValue(TransObjTypeEnum.TransObjTypePipe, CurrentTime, AnimtaionTimeUnits, COMPDATA.TransientControl.TimeUnits)
        m = UNITS.ConvertValue(TransObjTypeEnum.TransObjTypePipe, COMPDATA.TransientControl.StopTime, AnimtaionTimeUnits, COMPDATA.TransientControl.TimeUnits)
        e = UNITS.ConvertValue(TransObjTypeEnum.TransObjTypePipe, COMPDATA.TransientControl.StartTime, AnimtaionTimeUnits, COMPDATA.TransientControl.TimeUnits)
        Dim dec As String = CInt(Val(lblTimeDecimals.Text))
        lblAnimation.Text = "Time (" & AnimtaionTimeUnits & "): " & cv.ToString("N" & dec)
    End Sub

    ''' <summary>
    ''' UpdateTime reads the decimal count from lblTimeDecimals, so the slider value must reach that
    ''' label before the call.
    ''' </summary>
    Private Sub tbTimeDecimals_Scroll(sender As Object, e As ScrollEventArgs) Handles tbTimeDecimals.Scroll
        lblTimeDecimals.Text = tbTimeDecimals.Value
        UpdateTime()
        TimeSettingsSave()
    End Sub

    ''' <summary>
    ''' Rebuilds the font from its family name and the slider size, which leaves the style at
    ''' regular.
    ''' </summary>
    Private Sub tblTime_Scroll(sender As Object, e As ScrollEventArgs) Handles tblTime.Scroll
        lblAnimation.Font = New Drawing.Font(lblAnimation.Font.FontFamily.Name, tblTime.Value)
        lblFontTime.Text = tblTime.Value
        TimeSettingsSave()
    End Sub
    Private Sub cmTimeLabel_Closed(sender As Object, e As EventArgs)
        SetTimeLabel()
    End Sub
    ''' <summary>
    ''' Hides the label when the control has no parent or sits in the multi-graph panel. For solver
    ''' or outfile animation, it moves the label into pnlTime at the saved location and keeps a
    ''' visible label inside the chart with 4 to 10 pixel margins. A hidden label follows the
    ''' toolbar toggle and goes to the bottom-right corner. Any other animation type hides both the
    ''' label and the toggle.
    ''' </summary>
    Public Sub SetTimeLabel()
        Try
            If Me.Parent Is Nothing Then
                lblAnimation.Visible = False
            ElseIf Me.Parent.Name = pnlMultiGraph.Name Then
                lblAnimation.Visible = False
                TimeLabelShow = False
            Else
                Select Case AnimationType
                    Case paramValEnum.paramValAnimateSolver, paramValEnum.paramValAnimateOutfile
                        pnlTime.Controls.Add(lblAnimation)
                        If lblAnimation.Top <> TimeLabelLocY Then lblAnimation.Top = TimeLabelLocY
                        If lblAnimation.Left <> TimeLabelLocX Then lblAnimation.Left = TimeLabelLocX
                        lblAnimation.BackColor = Color.White
                        If lblAnimation.Visible = True Then
                            ' Clamp example: with a chart width of 600, a label width of 120 and
                            ' Left at 500, 500 + 120 + 4 > 600, so Left becomes 476.
                            If lblAnimation.Left + lblAnimation.Width + 4 > GRA_Data.Width Then lblAnimation.Left = GRA_Data.Width - lblAnimation.Width - 4
                            If lblAnimation.Left < 10 Then lblAnimation.Left = 10
                            If lblAnimation.Top < 10 Then lblAnimation.Top = 10
                            If lblAnimation.Top + lblAnimation.Height + 10 > pnlTime.Height Then lblAnimation.Top = pnlTime.Height - lblAnimation.Height - 10
                        Else
                            tb_gr_TimeShow.Visible = True
                            lblAnimation.Visible = tb_gr_TimeShow.Checked
                            lblAnimation.Left = GRA_Data.Width - lblAnimation.Width
                            lblAnimation.Top = Me.Height - lblAnimation.Height
                        End If
                        lblAnimation.BringToFront()
                    Case Else
                        lblAnimation.Visible = False
                        tb_gr_TimeShow.Visible = False
                End Select
            End If
            lblAnimation.Invalidate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The hand cursor shows that the label can be dragged.
    ''' </summary>
    Private Sub lblAnimation_MouseEnter(sender As Object, e As EventArgs) Handles lblAnimation.MouseEnter
        lblAnimation.Cursor = Cursors.Hand
    End Sub

    Private Sub lblAnimation_MouseHover(sender As Object, e As EventArgs) Handles lblAnimation.MouseHover
        lblAnimation.Cursor = Cursors.Hand
    End Sub

    Private Sub lblAnimation_MouseLeave(sender As Object, e As EventArgs) Handles lblAnimation.MouseLeave
        lblAnimation.Cursor = Cursors.Default
    End Sub
#End Region

    ''' <summary>
    ''' Adds a text annotation, asking for its text, in the style of the last annotation chosen
    ''' (Graph.LastAnnotation) and anchored at the middle of the visible axis ranges; the user can
    ''' then move, resize and format it. An empty text adds nothing.
    ''' </summary>
    Private Sub CreateAnnotation(ByVal Link As DevExpress.XtraBars.BarItemLink)
        Try
            ' InputBox returns an empty string when cancelled, so cancelling also ends the method
            ' without adding anything.
            Dim AnnotText As String = InputBox("Annotation text:", "Add Annotation")
            If String.IsNullOrEmpty(AnnotText) Then Exit Sub
            Dim ant As TextAnnotation = GRA_Data.Annotations.AddTextAnnotation("A" & GRA_Data.Annotations.Count, AnnotText)
            ant.RuntimeAnchoring = True
            ant.RuntimeMoving = True
            ant.RuntimeResizing = True
            ant.RuntimeRotation = True
            ant.ShapeKind = Graph.LastAnnotation.ShapeKind
            ant.ConnectorStyle = Graph.LastAnnotation.ConnectorStyle
            ant.BackColor = Graph.LastAnnotation.BackColor
            ant.TextColor = Graph.LastAnnotation.TextColor
            ant.Border.Color = Graph.LastAnnotation.BorderColor
            ant.Border.Thickness = Graph.LastAnnotation.BorderThickness
            ant.TextAlignment = StringAlignment.Near
            ant.AutoSize = True
            ' The anchor sits at the midpoint of each visible range: with X visible 0..100 it is
            ' 50.
            ant.AnchorPoint = New PaneAnchorPoint()
            CType(ant.AnchorPoint, PaneAnchorPoint).AxisXCoordinate.AxisValue = (GraphAxisX.VisualRange.MaxValue + GraphAxisX.VisualRange.MinValue) / 2
            CType(ant.AnchorPoint, PaneAnchorPoint).AxisYCoordinate.AxisValue = (GraphAxisY.VisualRange.MaxValue + GraphAxisY.VisualRange.MinValue) / 2
        Catch ex As Exception
        End Try
    End Sub

End Class
