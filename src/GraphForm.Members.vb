Option Strict Off
Option Explicit On
Imports DevExpress.XtraCharts

'Members of GraphForm that its own code and the graph routines call: the axes, the header and the
'series of GRA_Data, and the graph commands of the toolbar.
Partial Class GraphForm

    'Stands in for the secondary Y axis while the chart has none, so Y2 settings can be made
    'without a check; they never reach the chart.
    Private mDummyAxisY2 As SecondaryAxisY = New SecondaryAxisY

    Friend ReadOnly Property GraphAxisX() As Axis2D
        Get
            If GRA_Data.Diagram Is Nothing Then Return New XYDiagram().AxisX
            If TypeOf GRA_Data.Diagram Is SwiftPlotDiagram Then Return CType(GRA_Data.Diagram, SwiftPlotDiagram).AxisX
            If TypeOf GRA_Data.Diagram Is XYDiagram Then Return CType(GRA_Data.Diagram, XYDiagram).AxisX
            Return Nothing
        End Get
    End Property

    Friend ReadOnly Property GraphAxisY() As Axis2D
        Get
            If GRA_Data.Diagram Is Nothing Then Return New XYDiagram().AxisY
            If TypeOf GRA_Data.Diagram Is SwiftPlotDiagram Then Return CType(GRA_Data.Diagram, SwiftPlotDiagram).AxisY
            If TypeOf GRA_Data.Diagram Is XYDiagram Then Return CType(GRA_Data.Diagram, XYDiagram).AxisY
            Return Nothing
        End Get
    End Property

    Friend ReadOnly Property GraphAxisY2() As Axis2D
        Get
            If TypeOf GRA_Data.Diagram Is SwiftPlotDiagram Then
                Dim d As SwiftPlotDiagram = CType(GRA_Data.Diagram, SwiftPlotDiagram)
                If d.SecondaryAxesY.Count > 0 Then Return d.SecondaryAxesY(0)
            ElseIf TypeOf GRA_Data.Diagram Is XYDiagram Then
                Dim d As XYDiagram = CType(GRA_Data.Diagram, XYDiagram)
                If d.SecondaryAxesY.Count > 0 Then Return d.SecondaryAxesY(0)
            End If
            mDummyAxisY2.Title.Text = ""
            Return mDummyAxisY2
        End Get
    End Property

    'Gives the chart its secondary Y axis (once) and returns it, for series to be attached to.
    Friend Function GraphAxisY2AddSwift() As Axis2D
        If TypeOf GRA_Data.Diagram Is SwiftPlotDiagram Then
            Dim d As SwiftPlotDiagram = CType(GRA_Data.Diagram, SwiftPlotDiagram)
            If d.SecondaryAxesY.Count = 0 Then
                Dim ax As New SwiftPlotDiagramSecondaryAxisY("Y2")
                ax.Title.Visibility = DevExpress.Utils.DefaultBoolean.True
                ax.Tag = ""
                d.SecondaryAxesY.Add(ax)
            End If
            Return d.SecondaryAxesY(0)
        ElseIf TypeOf GRA_Data.Diagram Is XYDiagram Then
            Dim d As XYDiagram = CType(GRA_Data.Diagram, XYDiagram)
            If d.SecondaryAxesY.Count = 0 Then
                Dim ax As New SecondaryAxisY("Y2")
                ax.Title.Visibility = DevExpress.Utils.DefaultBoolean.True
                ax.Tag = ""
                d.SecondaryAxesY.Add(ax)
            End If
            Return d.SecondaryAxesY(0)
        End If
        Return GraphAxisY2
    End Function

    Friend Sub GraphAxisY2Clear()
        If TypeOf GRA_Data.Diagram Is SwiftPlotDiagram Then
            CType(GRA_Data.Diagram, SwiftPlotDiagram).SecondaryAxesY.Clear()
        ElseIf TypeOf GRA_Data.Diagram Is XYDiagram Then
            CType(GRA_Data.Diagram, XYDiagram).SecondaryAxesY.Clear()
        End If
        mDummyAxisY2.Title.Text = ""
        mDummyAxisY2.Title.Tag = Nothing
        mDummyAxisY2.Tag = Nothing
    End Sub

    'The chart's title; its Tag keeps the default text (GraphReset puts it back).
    Friend ReadOnly Property GraphHeader() As ChartTitle
        Get
            If GRA_Data.Titles.Count = 0 Then
                Dim t As New ChartTitle
                t.Text = ""
                t.Tag = ""
                GRA_Data.Titles.Add(t)
            End If
            Return GRA_Data.Titles(0)
        End Get
    End Property

    'The header without the time line that an animation adds below it.
    Friend ReadOnly Property GraphHeaderNoTime() As String
        Get
            Dim s As String = GraphHeader.Text
            If s Is Nothing Then Return ""
            If s.Contains(vbCrLf) Then Return s.Substring(0, s.IndexOf(vbCrLf))
            Return s
        End Get
    End Property

    Friend Property GraphBackColor() As Color
        Get
            Return GRA_Data.BackColor
        End Get
        Set(ByVal value As Color)
            GRA_Data.BackColor = value
        End Set
    End Property

    'A new, empty line series for the swift plot diagram; the caller fills and adds it.
    Friend Function GraphSeriesSwiftNew() As Series
        Dim s As New Series("", DevExpress.XtraCharts.ViewType.SwiftPlot)
        s.ShowInLegend = True
        Return s
    End Function

    Friend Sub GraphSetFonts(ByVal area As GraphAreaEnum, ByVal fnt As Font)
        Select Case area
            Case GraphAreaEnum.Header
                GraphHeader.Font = fnt
            Case GraphAreaEnum.XAxis
                GraphAxisX.Title.Font = fnt
            Case GraphAreaEnum.YAxis
                GraphAxisY.Title.Font = fnt
            Case GraphAreaEnum.YAxis2
                GraphAxisY2.Title.Font = fnt
            Case GraphAreaEnum.XAxisScale
                GraphAxisX.Label.Font = fnt
            Case GraphAreaEnum.YAxisScale
                GraphAxisY.Label.Font = fnt
            Case GraphAreaEnum.Yaxis2Scale
                GraphAxisY2.Label.Font = fnt
            Case GraphAreaEnum.Legend
                GRA_Data.Legend.Font = fnt
            Case GraphAreaEnum.TimeLabel
                lblAnimation.Font = fnt
        End Select
    End Sub

    'Point markers on every line of the graph; the Junctions series only when asked.
    Friend Sub ShowPoints(ByVal show As Boolean, ByVal IncludeJunctions As Boolean)
        Dim vis As DevExpress.Utils.DefaultBoolean = If(show, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)
        For Each s As Series In GRA_Data.Series
            If s.Name = "Junctions" And Not IncludeJunctions Then Continue For
            If TypeOf s.View Is LineSeriesView Then CType(s.View, LineSeriesView).MarkerVisibility = vis
        Next
    End Sub

    'Legend and junction overlay as the main window's toolbar buttons are set.
    Friend Sub ShowGraphToggles()
        Dim showLegend As Boolean = FORMMDI.tb_GR_Legend.Pressed
        tb_GR_Legend.Checked = showLegend
        GRA_Data.Legend.Visibility = If(showLegend, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)
        Dim showJct As Boolean = FORMMDI.tb_Gr_ShowJctOverlay.Pressed
        tb_Gr_ShowJctOverlay.Checked = showJct
        ShowJunctionLabels(showJct)
    End Sub

    'Brings the graph data selection forward.
    Friend Sub SelectGraphData()
        If FORMGraphData Is Nothing Then FORMMDI.InitializeGraphForms()
        FORMMDIControls.MdiControlsGraph1.DockPanel2.Visible = True
        FORMGraphData.Show()
        FORMGraphData.BringToFront()
        FORMGraphData.Focus()
    End Sub

    'Shows the data now held by GRA_Data. Returns "" when there is something to show, else the
    'reason there is not.
    Friend Function ShowData() As String
        Dim NumPoints As Integer = 0
        For Each s As Series In GRA_Data.Series
            If s.Name = "Junctions" Then Continue For
            NumPoints += s.Points.Count
        Next
        If NumPoints = 0 Then Return "There is no data to graph."
        GraphExists = True
        Zoom100()
        GraphPropertiesChanged(GraphGraphset)
        GRA_Data.Refresh()
        Return ""
    End Function

End Class
