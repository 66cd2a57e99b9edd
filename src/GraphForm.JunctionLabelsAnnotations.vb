' Manages a DevExpress chart control: resetting it to an empty graph, syncing the time label with
' stored settings, drawing junction markers, handling hover cursors and tooltips, and setting
' aside annotations. clear rebuilds the graphset, clears series, annotations and axis ranges, and
' sets GraphExists, whose setter enables or disables every toolbar item and then applies fixed
' overrides. AddJunctionLabels turns the JunctionLabels list into orange X-axis constant lines
' plus the Jseries point series. ShowJunctionLabels and the visual-range handler later act on
' those lines and that series. AnnotationsRemove and AnnotationsAdd are a pair that share
' tempgraphset and AnnotationsSaved.
Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports DevExpress.XtraCharts
Imports DevExpress.Utils
Imports System.Runtime.InteropServices
Imports EGIS.ShapeFileLib

Partial Friend Class GraphForm
    Inherits UserControl

#Region "Properties/General/Clear/Update"

    ''' <summary>
    ''' Copies the stored time-label settings onto the label and toolbar controls, then calls
    ''' UpdateTime. The same TimeLabelShow value drives both the checkbox and the label's
    ''' visibility.
    ''' </summary>
    Public Sub TimeSettingsApply()
        lblTimeDecimals.Text = TimeLabelDecimals
        lblAnimation.Font = New Font(lblAnimation.Font.FontFamily.Name, TimeLabelFontSize)
        lblAnimation.Left = TimeLabelLocX
        lblAnimation.Top = TimeLabelLocY
        tb_gr_TimeShow.Checked = TimeLabelShow
        lblAnimation.Visible = TimeLabelShow
        UpdateTime()
    End Sub
    ''' <summary>
    ''' Reverses TimeSettingsApply by reading the settings back from the controls. Val returns 0 for
    ''' non-numeric text, so the decimals fall back to 0. The units come from AnimtaionTimeUnits
    ''' rather than from a control. CheckChanges runs last, after every value is stored.
    ''' </summary>
    Public Sub TimeSettingsSave()
        TimeLabelDecimals = Val(lblTimeDecimals.Text)
        TimeLabelUnits = AnimtaionTimeUnits
        TimeLabelFontSize = lblAnimation.Font.Size
        TimeLabelLocX = lblAnimation.Left
        TimeLabelLocY = lblAnimation.Top
        TimeLabelShow = tb_gr_TimeShow.Checked
        CheckChanges()
    End Sub

    ''' <summary>
    ''' The getter falls back to GraphHeaderNoTime when the graphset has no name. The setter ignores
    ''' the assigned value.
    ''' </summary>
    <Bindable(True)> _
    Friend Property GraphName() As String
        Get
            If GraphGraphset.Name = "" Then
                Return GraphHeaderNoTime
            Else
                Return GraphGraphset.Name
            End If
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    ''' <summary>
    ''' The setter first enables or disables every bar item to match the new value, then forces
    ''' specific items on or off. Because the overrides run after the loop, cmGraph, tb_gr_AddNewTab
    ''' and tb_gr_GraphGuide end up enabled even when the value is False.
    ''' </summary>
    Friend Property GraphExists() As Boolean
        Get
            Return mGraphExists
        End Get
        Set(ByVal newGraphExists As Boolean)
            mGraphExists = newGraphExists
            Dim item As BarItem
            For Each item In BarManager1.Items
                item.Enabled = mGraphExists
            Next
            ' With no junction labels, the overlay and manage buttons stay disabled whatever
            ' GraphExists is set to.
            If JunctionLabels.Count = 0 Then
                tb_Gr_ShowJctOverlay.Checked = False
                tb_Gr_ShowJctOverlay.Enabled = False
                tb_gr_ManageJunctionLabels.Enabled = False
            End If
            If COMPDATA.OutputData.IsThereOutput Then
                tb_GR_SelectGraphData.Enabled = True
            End If
            cmGraph.Enabled = True
            tb_gr_SaveOverwrite.Enabled = False
            tb_gr_AddNewTab.Enabled = True
            ' The secondary Y-axis button appears only when that axis exists and has a non-empty
            ' title. The primary button's caption changes to match.
            If GraphAxisY2 Is Nothing Then
                tb_gr_FmtAxisY2.Enabled = False
                tb_gr_FmtAxisY2.Visible = False
                tb_gr_FmtAxisY.Text = "Y-Axis"
            ElseIf GraphAxisY2.Title.Text = "" Then
                tb_gr_FmtAxisY2.Enabled = False
                tb_gr_FmtAxisY2.Visible = False
                tb_gr_FmtAxisY.Text = "Y-Axis"
            Else
                tb_gr_FmtAxisY2.Enabled = True
                tb_gr_FmtAxisY2.Visible = True
                tb_gr_FmtAxisY.Text = "Y-Axis (Primary)"
            End If

            tb_gr_GraphGuide.Enabled = True

            tb_gr_timeFontSize.Visible = True
            tb_gr_TimeShow.Visible = True
            tb_gr_timeUnits.Visible = True
            tb_gr_TimeDecimalPlaces.Visible = True
            tb_gr_ShowPointMarkers.Visible = False

            ' Point markers are hidden in every case here, and swift plot diagrams also disable
            ' the button.
            If TypeOf GRA_Data.Diagram Is SwiftPlotDiagram Then
                tb_gr_ShowPointMarkers.Enabled = False
            End If

            If GenerationDetails = "" Then
                tb_gr_GenerationDetails.Visible = False
            Else
                tb_gr_GenerationDetails.Visible = True
            End If

            ' Exactly one of the toolbar copy command and the context-menu copy command is made
            ' visible, depending on the flag.
            If EnableMisaVoFeatures Then
                tb_GR_CopyData.Visible = False
                cmCopyData.Visible = True
            Else
                tb_GR_CopyData.Visible = True
                cmCopyData.Visible = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the control to an empty-graph state. With KeepErrors set, ErrorMessages survives and
    ''' its first entry is written back into lblError after the label text was blanked above.
    ''' </summary>
    Friend Sub clear(Optional ByVal KeepErrors As Boolean = False)
        GraphAxisY2Clear()
        GraphFormatIndexes.Clear()
        GenerationDetails = ""

        GraphAxisY.Logarithmic = False
        GraphAxisY.LogarithmicBase = 10
        GraphAxisY.WholeRange.AlwaysShowZeroLevel = True
        chkLogarithmic.Checked = False

        GraphGrTransObj.FRMGraph = Me

        ' Removes nested graph controls from the panel, walking backwards so that RemoveAt does
        ' not shift controls not yet visited. Index 0 is never touched. For example, with 3
        ' controls, index 2 is removed and then index 1.
        If pnlMultiGraph.Controls.Count > 1 Then
            Dim X As Integer
            Dim FG As GraphForm
            For X = pnlMultiGraph.Controls.Count - 1 To 1 Step -1
                If (TypeOf pnlMultiGraph.Controls(X) Is GraphForm) Then
                    FG = pnlMultiGraph.Controls(X)
                    pnlMultiGraph.Controls.RemoveAt(X)
                    DisposeControls(FG)
                End If
            Next
        End If
        AnimationMode = AnimationModeEnum.AnimationModeNotUsed
        GraphHeader.Text = ""
        lblError.Visible = False
        lblError.Text = ""
        btnError.Visible = False
        lstData.Nodes.Clear()

        If KeepErrors Then
            If ErrorMessages.Count > 0 Then
                lblError.Text = ErrorMessages(0)
            End If
        Else
            ErrorMessages.Clear()
        End If

        JunctionLabels.Clear()
        If GraphAxisX.ConstantLines IsNot Nothing Then GraphAxisX.ConstantLines.Clear()
        ' Any diagram that is not an XYDiagram is cast to SwiftPlotDiagram. Any exception raised
        ' here is caught and ignored.
        Try
            If GRA_Data.Diagram IsNot Nothing Then
                If TypeOf GRA_Data.Diagram Is XYDiagram Then
                    DirectCast(GRA_Data.Diagram, XYDiagram).SecondaryAxesY.Clear()
                Else
                    DirectCast(GRA_Data.Diagram, SwiftPlotDiagram).SecondaryAxesY.Clear()
                End If
            End If
        Catch ex As Exception

        End Try
        ' The old graphset's name is blanked before it is replaced. The new graphset gets a fresh
        ' format and a PropertiesChanged handler.
        GraphGraphset.Name = ""
        GraphGraphset = New CGraphSet
        GraphGraphset.Format = New CGraphSetFormat
        AddHandler GraphGraphset.PropertiesChanged, AddressOf GraphPropertiesChanged
        GRA_Data.Series.Clear()
        GRA_Data.AnnotationRepository.Clear()

        GRA_Data.BackColor = Color.White
        GRA_Data.Legend.Visibility = DefaultBoolean.True
        GRA_Data.PaletteName = "Default"

        ' Both axes get unbounded visual limits and Auto ranging, so the range comes from the
        ' data. Side margins are set to zero and automatic margins are turned off.
        GraphAxisX.VisualRange.MaxValue = System.Double.MaxValue
        GraphAxisX.VisualRange.MinValue = System.Double.MinValue
        GraphAxisY.VisualRange.MaxValue = System.Double.MaxValue
        GraphAxisY.VisualRange.MinValue = System.Double.MinValue
        GraphAxisX.VisualRange.Auto = True
        GraphAxisX.VisualRange.SideMarginsValue = 0
        GraphAxisY.VisualRange.Auto = True
        GraphAxisY.VisualRange.SideMarginsValue = 0
        GraphAxisY.VisualRange.AutoSideMargins = False
        GraphAxisX.VisualRange.AutoSideMargins = False

        ' The setter runs three times and ends at False. That leaves every bar item disabled
        ' except those the setter forces on.
        GraphExists = False
        GraphExists = True
        GraphExists = False
        FORMMDI.UpdateGraphMenus(Me)

        CheckedOtherGraphs = False

        lblFormat.Visible = False
        lblAnimation.Visible = False
        pnlFontTime.SendToBack()
        pnlTimeDecimals.SendToBack()

        AnimationType = paramValEnum.paramValMaxMin
        ShowTime = False

        GraphsToAnimate.Clear()
        CurrentScenarioIndex = 0

    End Sub

    ''' <summary>
    ''' With more than one series, moves the last series onto a new pane with its own secondary X
    ''' and Y axes. The diagram must be an XYDiagram and the view a LineSeriesView, or CType throws.
    ''' Each call adds another pane and axis pair with the same names.
    ''' </summary>
    Public Sub PutSeriesOnPanel()
        If GRA_Data.Series.Count > 1 Then
            Dim Series As Series = GRA_Data.Series(GRA_Data.Series.Count - 1)
            Dim diagram As XYDiagram = CType(GRA_Data.Diagram, XYDiagram)

            diagram.SecondaryAxesX.Add(New SecondaryAxisX("My Axis X"))
            diagram.SecondaryAxesY.Add(New SecondaryAxisY("My Axis Y"))
            diagram.Panes.Add(New XYDiagramPane("My Pane"))

            Dim view As LineSeriesView = CType(Series.View, LineSeriesView)
            view.AxisX = diagram.SecondaryAxesX(diagram.SecondaryAxesX.Count - 1)
            view.AxisY = diagram.SecondaryAxesY(diagram.SecondaryAxesY.Count - 1)
            view.Pane = diagram.Panes(diagram.Panes.Count - 1)
        End If
    End Sub

    Public Sub ShowJunctionOverlay(ByVal show As Boolean)


    End Sub

#End Region

#Region "Annotations"

    Friend Property AnnotationMode() As Boolean
        Get
            Return _AnnotationMode
        End Get
        Set(ByVal value As Boolean)
            _AnnotationMode = value
        End Set
    End Property

    ''' <summary>
    ''' Keeps the menu's label toggle checked in step with the mode.
    ''' </summary>
    Public Sub SetAnnotationMode(ByVal mode As Boolean)
        AnnotationMode = mode
        FORMMenus.tb_Gr_Label.Checked = mode
    End Sub


#End Region

#Region "Junction Label Overlay"

    Friend Property JunctionLabels() As List(Of JunctionLabelData)
        Get
            Return _JunctionLabels
        End Get
        Set(ByVal value As List(Of JunctionLabelData))
            _JunctionLabels = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a SortedDictionary keyed by XValue from the visible labels, so markers come out in
    ''' ascending X order and only the first label at each X is kept. Labels with JctIndex 0 get no
    ''' line or point. For example, labels at X=5 (index 3), X=5 (index 4) and X=2 (index 0) yield
    ''' one marker, for index 3 at X=5.
    ''' </summary>
    Public Sub AddJunctionLabels()

        If JunctionLabels.Count > 0 Then
            GraphAxisX.ConstantLines.Clear()
            Jseries = New DevExpress.XtraCharts.Series
            Jseries.ChangeView(ViewType.Point)

            Dim DictJunctionLabels = New SortedDictionary(Of Single, JunctionLabelData)
            For Each jl As JunctionLabelData In JunctionLabels
                If jl.Visible Then
                    If DictJunctionLabels.ContainsKey(jl.XValue) Then
                        Continue For
                    Else
                        DictJunctionLabels.Add(jl.XValue, jl)
                    End If
                End If
            Next
            Dim TickCount As Integer
            For Each jl As JunctionLabelData In DictJunctionLabels.Values
                'add constant line
                If (jl.JctIndex <> 0) Then
                    Dim lin As New ConstantLine
                    TickCount = TickCount + 1
                    lin.AxisValue = jl.XValue
                    lin.ShowInLegend = False
                    lin.LegendText = "J" & JctObj(jl.JctIndex).Number
                    lin.Color = Color.Orange
                    lin.LineStyle.DashStyle = DashStyle.Solid
                    lin.LineStyle.Thickness = 1
                    lin.ShowBehind = True

                    ' The marker point sits 2% of the Y whole range below its top. On controls
                    ' shorter than 400 pixels, the offset is instead 5% of the visual range. For
                    ' example, a whole range of 0–100 puts the point at 98. A short control with a
                    ' visual range of 0–50 gives an offset of 2.5, so the point lands at 97.5.
                    Dim offset As Double
                    offset = (GraphAxisY.WholeRange.MaxValue - GraphAxisY.WholeRange.MinValue) * 0.02

                    If Me.Height < 400 Then
                        offset = (GraphAxisY.VisualRange.MaxValue - GraphAxisY.VisualRange.MinValue) * 0.05
                    End If

                    GraphSeriesAddPoint(Jseries, jl.XValue, GraphAxisY.WholeRange.MaxValue - offset, True)

                    ' The new point's tag carries the same "J" text as the constant line's legend
                    ' text.
                    Jseries.Points(Jseries.Points.Count - 1).Tag = "J" & JctObj(jl.JctIndex).Number

                    GraphAxisX.ConstantLines.Add(lin)
                Else
                    'Forget about it
                End If
            Next

            ' Point labels are shown and spread around their points to avoid overlaps. The series
            ' is kept out of the legend and the crosshair, and its markers are tiny.
            Jseries.LabelsVisibility = DefaultBoolean.True
            Jseries.Label.ResolveOverlappingMode = ResolveOverlappingMode.JustifyAllAroundPoint
            Jseries.Label.ResolveOverlappingMinIndent = 10
            Jseries.Name = "Junctions"
            Jseries.Tag = "Junctions"
            Jseries.ShowInLegend = False
            Jseries.CrosshairEnabled = DefaultBoolean.False
            CType(Jseries.View, PointSeriesView).Color = Color.DimGray
            CType(Jseries.View, PointSeriesView).PointMarkerOptions.Size = 1
            GRA_Data.Series.Add(Jseries)

            ' Runs once the series is on the chart, and again from the visual-range handler.
            ResetJunctionSeries()

            tb_Gr_ShowJctOverlay.Checked = True
            tb_Gr_ShowJctOverlay.Enabled = True
            tb_gr_ManageJunctionLabels.Enabled = True
        Else
            ' Without labels, the overlay buttons are unchecked and disabled, and no lines or
            ' series are built.
            tb_Gr_ShowJctOverlay.Checked = False
            tb_Gr_ShowJctOverlay.Enabled = False
            tb_gr_ManageJunctionLabels.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Toggles every constant line on the X axis, not only junction ones. The series step is
    ''' skipped when Jseries has never been built.
    ''' </summary>
    Public Sub ShowJunctionLabels(ByVal show As Boolean)
        Dim CL As ConstantLine

        For Each CL In GraphAxisX.ConstantLines
            CL.Visible = show
        Next

        If Jseries Is Nothing Then Exit Sub
        Jseries.Visible = show
    End Sub

    ''' <summary>
    ''' Returns True only when the value's text parses as a 32-bit integer. For example, "3" gives
    ''' True and "2.5" gives False. A Nothing value throws on ToString.
    ''' </summary>
    Friend Function IsInteger(ByVal value As Object) As Boolean
        Dim retVal As Integer

        If Integer.TryParse(value.ToString, retVal) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Acts only when RangeChanged is set, and clears the flag first so each setting of it triggers
    ''' one reset of the junction series and stacked-graph zoom.
    ''' </summary>
    Private Sub GRA_Data_AxisVisualRangeChanged(ByVal sender As Object, ByVal e As AxisRangeChangedEventArgs) Handles GRA_Data.AxisVisualRangeChanged
        If RangeChanged Then
            RangeChanged = False
            ResetJunctionSeries()
            ZoomStackedGraphs()
        End If
    End Sub
    ''' <summary>
    ''' For solution graphs, replaces the primary X-axis labels with entries from PipeAxisXIndex.
    ''' Only integer axis values from 1 to Count−1 get text; the rest are blanked. For example, with
    ''' 4 entries, the values 1, 2 and 3 are labelled while 0 and 4 are blank. Exceptions are
    ''' swallowed.
    ''' </summary>
    Private Sub GRA_Data_CustomDrawAxisLabel(ByVal sender As Object, ByVal e As CustomDrawAxisLabelEventArgs) _
        Handles GRA_Data.CustomDrawAxisLabel
        Try
            If GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageGraphSolutions Then
                If e.Item.Axis.Name = "Primary AxisX" Then
                    If IsInteger(e.Item.AxisValue) Then

                        If (PipeAxisXIndex.Count > CInt(e.Item.AxisValue)) And (e.Item.AxisValue > 0) Then
                            e.Item.Text = PipeAxisXIndex(e.Item.AxisValue)

                        Else
                            e.Item.Text = ""
                        End If
                    Else
                        e.Item.Text = ""
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "REGION FOR MOUSEOVER TIPS"
    ''' <summary>
    ''' During animation playback, hot tracking is switched off and nothing else runs.
    ''' </summary>
    Private Sub OnObjectHotTracked(ByVal sender As System.Object, ByVal e As DevExpress.XtraCharts.HotTrackEventArgs) Handles GRA_Data.ObjectHotTracked

        If AnimationMode = AnimationModeEnum.AnimationModePlay Or docGraphTiler.ControllerGraphAnimationMode = AnimationModeEnum.AnimationModePlay Then
            hottracking = False
            Exit Sub
        End If

        Dim showedtip As Boolean = False
        Dim Titletext As String
        Dim showps As Boolean = False

        ' ******************************************
        ' ** We are trying to MANIPULATE JCT-RECT **
        ' ******************************************
        For Each rect As Jrect In JCTrects
            ' Only the first JCTrects rectangle containing the hit point is considered. A
            ' rectangle with empty text shows a tooltip of the underlying point's X and Y values.
            If rect.rect.Contains(e.HitInfo.HitPoint) Then
                showps = True
                If rect.text = "" Then
                    Dim seriespoint As SeriesPoint = GRA_Data.Series.Item(rect.point.Series).Points(rect.point.PointIndex)
                    Dim xval As Double = seriespoint.NumericalArgument
                    Dim yval As Double = seriespoint.Values(0)
                    ' A NaN coordinate exits at once, skipping the tooltip hide and the cursor
                    ' update below.
                    If Double.IsNaN(yval) Or Double.IsNaN(xval) Then Exit Sub
                    Dim lowval As Long
                    Dim highval As Long
                    ' Orders the two values and converts them to Long, which rounds them. For
                    ' example, x=3.7 and y=12.2 give lowval 4 and highval 12; both are passed to
                    ' FormattedNumber.
                    If xval > yval Then
                        highval = xval
                        lowval = yval
                    Else
                        highval = yval
                        lowval = xval
                    End If
                    Titletext = GraphAxisX.Title.Text.Trim & ": " & FormattedNumber(seriespoint.NumericalArgument, lowval, highval, COMPDATA.OutputData.Digits) & vbCrLf
                    Titletext = Titletext & GraphAxisY.Title.Text.Trim & ": " & FormattedNumber(seriespoint.Values(0), lowval, highval, COMPDATA.OutputData.Digits)
                    Dim legendtext As String = GRA_Data.Series.Item(rect.point.Series).LegendText
                    ' The series legend text is prefixed only when the chart has more than one
                    ' series.
                    If GRA_Data.Series.Count > 1 Then Titletext = legendtext & vbCrLf & Titletext
                    ' The tooltip is placed 40 pixels above the rectangle's top-left corner.
                    tt_graph.Show(Titletext, GRA_Data, New Drawing.Point(rect.rect.X, rect.rect.Y - 40))

                    lasttip = Titletext
                    showedtip = True
                End If
                Exit For
            End If

        Next
        ' Any hover that did not produce a tooltip hides the current one.
        If showedtip Then
        Else
            tt_graph.Hide(GRA_Data)
        End If

        ' Cursor rules apply in priority order: a rectangle hit, then the diagram, then a
        ' 100-pixel band at the left edge, then the right edge when the secondary axis has a
        ' title, then the bottom when docked to fill, then the top when Top is 3, then chart
        ' elements. Anything else reverts the cursor unless the graph is zoomed.
        If showps Then
            hottracking = True
            Me.Cursor = Cursors.Hand
        ElseIf TypeOf e.Object Is Diagram Then
            hottracking = True

            'we're in graph mode
            'check for zoom status
            If GraphIsZoomed() Then
                'do not change cursor type
            Else
                Cursor = Cursors.Default
            End If
        ElseIf e.HitInfo.HitPoint.X < GRA_Data.Left + 100 Then
            hottracking = True
            Me.Cursor = Cursors.Hand
        ElseIf e.HitInfo.HitPoint.X > GRA_Data.Width - 100 And Not GraphAxisY2.Title.Text = "" Then
            hottracking = True
            Me.Cursor = Cursors.Hand
        ElseIf e.HitInfo.HitPoint.Y > GRA_Data.Height - 100 And Dock = DockStyle.Fill Then
            hottracking = True
            Me.Cursor = Cursors.Hand
        ElseIf e.HitInfo.HitPoint.Y < 30 And Me.Top = 3 Then
            hottracking = True
            Me.Cursor = Cursors.Hand
        ElseIf TypeOf e.Object Is Axis Or TypeOf e.Object Is Legend Or TypeOf e.Object Is Title Or TypeOf e.Object Is Series Or TypeOf e.Object Is SeriesLabelBase Then
            Me.Cursor = Cursors.Hand
            hottracking = True
        Else
            hottracking = False
            If GraphIsZoomed() Then
                Exit Sub
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Returns True when any of the four visual-range bounds differs from its whole-range bound.
    ''' </summary>
    Public Function GraphIsZoomed() As Boolean
        If GraphAxisX.VisualRange.MinValue = GraphAxisX.WholeRange.MinValue And GraphAxisX.VisualRange.MaxValue = GraphAxisX.WholeRange.MaxValue And _
           GraphAxisY.VisualRange.MinValue = GraphAxisY.WholeRange.MinValue And GraphAxisY.VisualRange.MaxValue = GraphAxisY.WholeRange.MaxValue Then
            Return False
        Else
            Return True
        End If
    End Function
#End Region

    ''' <summary>
    ''' Selecting the diagram itself is cancelled, yet currentGraphObject is still updated to it.
    ''' </summary>
    Private Sub OnObjectSelected(ByVal sender As System.Object, ByVal e As DevExpress.XtraCharts.HotTrackEventArgs) Handles GRA_Data.ObjectSelected
        If TypeOf e.Object Is Diagram Then
            e.Cancel = True
        End If

        currentGraphObject = e.Object
    End Sub

    ''' <summary>
    ''' The toolbar is forced on when the tiler has no graphs yet. Hosting inside pnlMultiGraph
    ''' forces it off, and that check wins because it runs second.
    ''' </summary>
    Public Sub ShowToolbar(ByVal show As Boolean)
        'check to see if the windows has been initiated
        If docGraphTiler IsNot Nothing AndAlso docGraphTiler.Graphs.Count = 0 Then show = True

        If Me.Parent IsNot Nothing AndAlso Me.Parent.Name = "pnlMultiGraph" Then show = False
        If tsb_Graph_Results.Visible = show Then Exit Sub
        tsb_Graph_Results.Visible = show

    End Sub

    ''' <summary>
    ''' Snapshots the graphset properties and format into tempgraphset. It then keeps every
    ''' annotation whose name does not start with TEMP (case-insensitive) in AnnotationsSaved and
    ''' empties the chart's repository.
    ''' </summary>
    Public Sub AnnotationsRemove()
        AnnotationsSaved.Clear()
        tempgraphset.SetProperties(GraphGraphset.GetProperties)
        tempgraphset.Format.SetProperties(Me)
        Dim annotation As TextAnnotation

        For Each annotation In GRA_Data.AnnotationRepository
            If Not annotation.Name.ToUpper.StartsWith("TEMP") Then
                AnnotationsSaved.Add(annotation)
            End If
        Next
        GRA_Data.AnnotationRepository.Clear()
    End Sub

    ''' <summary>
    ''' Adds annotations back through tempgraphset's format, resets Graph.LastAnnotation to a new
    ''' annotation with an empty name, and then empties that format's annotation list.
    ''' </summary>
    Public Sub AnnotationsAdd()
        tempgraphset.Format.AnnotationsAdd(Me)
        Graph.LastAnnotation = New CGraphSetFormat.Annotation("")
        tempgraphset.Format.Annotations.Clear()

    End Sub

#Region " PIPE AND SECTION LABEL MODIFIER "
    Friend Property SeriesPipesAndSections() As List(Of PipeAndSection)
        Get
            Return _SeriesPipesAndSections
        End Get
        Set(ByVal value As List(Of PipeAndSection))
            _SeriesPipesAndSections = value
        End Set
    End Property

    Friend Property PFARecords() As List(Of SeriesAndPointIndex)
        Get
            Return _PFARecords
        End Get
        Set(ByVal value As List(Of SeriesAndPointIndex))
            _PFARecords = value
        End Set
    End Property

    Friend Property MSPRecords() As List(Of SeriesAndPointIndex)
        Get
            Return _MSPRecords
        End Get
        Set(ByVal value As List(Of SeriesAndPointIndex))
            _MSPRecords = value
        End Set
    End Property

    Public Sub AddPFARecords()

    End Sub

    ''' <summary>
    ''' Shows the select-data popup for the junction found from the stored tag. It then stops the
    ''' timer and clears the tag, so each start of the timer yields one popup.
    ''' </summary>
    Friend Sub TimerRightMouseDown_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerRightMouseDown.Tick

        globalToolTipShow(JctObj(JctIndexFromTag(TimerRightMouseDownIdx)), GRA_Data, PopUpConstants.popupSelectData, True)

        TimerRightMouseDown.Stop()
        TimerRightMouseDownIdx = ""

    End Sub

#End Region

End Class
