Imports DevExpress.XtraCharts

''' <summary>
''' The main graph of a graph tab: it holds the tab's first GraphForm (Graph), which shows its own
''' toolbar because it sits here. Graphs stacked with it share its X axis: formatting or zooming
''' one of them brings the X range of the others to the same values.
''' </summary>
Friend Class GraphTilerGraphUC
    Inherits System.Windows.Forms.UserControl

    Friend DockManager1 As New DevExpress.XtraBars.Docking.DockManager
    Private mGraph As GraphForm

    Public Sub New()
        MyBase.New()
        DockManager1.Form = Me
    End Sub

    ''' <summary>
    ''' The main graph. Setting it takes the form in as a child control filling this control.
    ''' </summary>
    Friend Property Graph As GraphForm
        Get
            Return mGraph
        End Get
        Set(value As GraphForm)
            If mGraph Is value Then Return
            If mGraph IsNot Nothing AndAlso Me.Controls.Contains(mGraph) Then Me.Controls.Remove(mGraph)
            mGraph = value
            If mGraph Is Nothing Then Return
            mGraph.Dock = DockStyle.Fill
            Me.Controls.Add(mGraph)
        End Set
    End Property

    ''' <summary>
    ''' The graphs that share the X axis of Source: the main graph and the graphs loaded stacked.
    ''' </summary>
    Private Function StackedGraphs() As List(Of GraphForm)
        Dim list As New List(Of GraphForm)
        If mGraph IsNot Nothing Then list.Add(mGraph)
        Dim tiler As GraphTilerUC = TryCast(Me.Parent, GraphTilerUC)
        If tiler IsNot Nothing Then list.AddRange(tiler.StackedGraphs)
        Return list
    End Function

    Private Shared Function XRange(ByVal g As GraphForm) As VisualRange
        If g Is Nothing OrElse g.GRA_Data Is Nothing Then Return Nothing
        Dim d As XYDiagram = TryCast(g.GRA_Data.Diagram, XYDiagram)
        If d Is Nothing Then Return Nothing
        Return d.AxisX.VisualRange
    End Function

    ''' <summary>
    ''' Gives every other stacked graph the X range shown by Source.
    ''' </summary>
    Friend Sub FormatStackedGraphs(ByVal Source As GraphForm)
        ZoomStackedGraphs(Source)
    End Sub

    ''' <summary>
    ''' After Source was zoomed or scrolled, shows the same X range on the other stacked graphs.
    ''' </summary>
    Friend Sub ZoomStackedGraphs(ByVal Source As GraphForm)
        Dim graphs As List(Of GraphForm) = StackedGraphs()
        If Not graphs.Contains(Source) Then Return
        Dim r As VisualRange = XRange(Source)
        If r Is Nothing Then Return
        For Each g As GraphForm In graphs
            If g Is Source Then Continue For
            Dim other As VisualRange = XRange(g)
            If other Is Nothing Then Continue For
            Try
                other.SetMinMaxValues(r.MinValue, r.MaxValue)
            Catch ex As Exception
                ' An axis of another kind (e.g. dates against numbers) keeps its own range.
            End Try
        Next
    End Sub

End Class
