Imports DevExpress.XtraBars.Docking

''' <summary>
''' The content of one graph tab: the main graph (GraphTilerMainUC1) and the further graphs of the
''' tab, each in a dock panel of DockManager1 around it. A graph loaded "stacked" shares the main
''' graph's X axis and docks below it; any other docks to its right. ActiveGraph is the graph the
''' user last worked in; ActiveGraphChanged tells when it changes. The layout of the panels can be
''' written to a string (GetLayout) and restored (setLayout).
''' </summary>
Friend Class GraphTilerUC
    Inherits System.Windows.Forms.UserControl

    Public Event ActiveGraphChanged(ByVal gf As GraphForm)

    Friend WithEvents barAnimate As New ToolStrip
    Friend WithEvents GraphTilerMainUC1 As New GraphTilerGraphUC
    Friend WithEvents DockManager1 As New DockManager

    ''' <summary>
    ''' The graphs in dock panels (all but the main graph), by the order they were loaded.
    ''' </summary>
    Friend ReadOnly Graphs As New Dictionary(Of Integer, GraphForm)

    ''' <summary>
    ''' The main graph (key 0) and the child graphs stacked in its multi-graph panel.
    ''' </summary>
    Friend ReadOnly GraphsAndChildren As New Dictionary(Of Integer, GraphForm)

    ''' <summary>
    ''' The saved graph group shown in this tab; Nothing for a single graph.
    ''' </summary>
    Friend Property GraphGroup As CGraphGroup

    Private mStacked As New List(Of GraphForm)
    Private mActiveGraph As GraphForm
    Private mShowHeader As Boolean = True
    Private mNextKey As Integer = 1

    Public Sub New()
        MyBase.New()
        Me.SuspendLayout()
        barAnimate.Name = "barAnimate"
        barAnimate.Dock = DockStyle.Top
        barAnimate.GripStyle = ToolStripGripStyle.Hidden
        barAnimate.Height = 24
        GraphTilerMainUC1.Name = "GraphTilerMainUC1"
        GraphTilerMainUC1.Dock = DockStyle.Fill
        Me.Controls.Add(GraphTilerMainUC1)
        Me.Controls.Add(barAnimate)
        DockManager1.Form = Me
        Me.ResumeLayout(False)
    End Sub

#Region "Graphs"
    ''' <summary>
    ''' Adds a graph to the tab: the first becomes the main graph, each later one gets a dock panel
    ''' (below the main graph when Stacked, else to its right).
    ''' </summary>
    Friend Sub LoadGraph(ByVal g As GraphForm, ByVal Stacked As Boolean)
        If g Is Nothing Then Return
        g.docGraphTiler = Me
        If GraphTilerMainUC1.Graph Is Nothing Then
            GraphTilerMainUC1.Graph = g
            AddHandler g.Enter, AddressOf Graph_Enter
        Else
            Dim panel As New DockPanel(DockManager1)
            panel.Name = "pnlGraph" & mNextKey
            panel.Dock = If(Stacked, DockingStyle.Bottom, DockingStyle.Right)
            panel.FloatSize = New Size(600, 400)
            panel.Size = If(Stacked, New Size(Me.Width, Math.Max(100, Me.Height \ 3)), New Size(Math.Max(200, Me.Width \ 3), Me.Height))
            g.Dock = DockStyle.Fill
            panel.Controls.Add(g)
            g.DocPanel = panel
            Graphs.Add(mNextKey, g)
            mNextKey += 1
            If Stacked Then mStacked.Add(g)
            AddHandler g.Enter, AddressOf Graph_Enter
            g.Show()
            SetPanelCaption(panel, g)
        End If
    End Sub

    ''' <summary>
    ''' Shows every graph of the tab (after the tab was activated).
    ''' </summary>
    Friend Sub LoadGraphs()
        If GraphTilerMainUC1.Graph IsNot Nothing Then GraphTilerMainUC1.Graph.Show()
        For Each g As GraphForm In Graphs.Values
            g.Show()
            If g.DocPanel IsNot Nothing AndAlso g.DocPanel.Visibility = DockVisibility.Hidden AndAlso g.DocPanel.Dock <> DockingStyle.Float Then g.DocPanel.Visibility = DockVisibility.Visible
        Next
    End Sub

    ''' <summary>
    ''' The graphs loaded stacked with the main graph.
    ''' </summary>
    Friend ReadOnly Property StackedGraphs As List(Of GraphForm)
        Get
            Return New List(Of GraphForm)(mStacked)
        End Get
    End Property

    Friend ReadOnly Property ActiveGraph As GraphForm
        Get
            If mActiveGraph Is Nothing Then Return GraphTilerMainUC1.Graph
            Return mActiveGraph
        End Get
    End Property

    Private Sub SetActiveGraph(ByVal g As GraphForm)
        If g Is Nothing OrElse g Is mActiveGraph Then Return
        mActiveGraph = g
        RaiseEvent ActiveGraphChanged(g)
    End Sub

    ''' <summary>
    ''' Makes the main graph the active one.
    ''' </summary>
    Friend Sub MainGraphActive(ByVal g As GraphForm)
        DockManager1.ActivePanel = Nothing
        SetActiveGraph(g)
    End Sub

    ''' <summary>
    ''' Leaves no dock panel active (the tab lost the focus).
    ''' </summary>
    Friend Sub DeactivateGraphs()
        DockManager1.ActivePanel = Nothing
    End Sub

    Private Sub Graph_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        SetActiveGraph(TryCast(sender, GraphForm))
    End Sub

    Private Sub DockManager1_ActivePanelChanged(ByVal sender As Object, ByVal e As ActivePanelChangedEventArgs) Handles DockManager1.ActivePanelChanged
        If e.Panel Is Nothing Then Return
        For Each g As GraphForm In Graphs.Values
            If g.DocPanel Is e.Panel Then SetActiveGraph(g)
        Next
    End Sub

    ''' <summary>
    ''' The graph whose animation bar drives the animation of the tab: the main graph.
    ''' </summary>
    Friend ReadOnly Property ControllerGraph As GraphForm
        Get
            Return GraphTilerMainUC1.Graph
        End Get
    End Property

    Friend ReadOnly Property ControllerGraphAnimationMode As AnimationModeEnum
        Get
            If ControllerGraph Is Nothing Then Return AnimationModeEnum.AnimationModeNotUsed
            Return ControllerGraph.AnimationMode
        End Get
    End Property

    ''' <summary>
    ''' True shows each dock panel's caption (the graph's name); False hides the captions.
    ''' </summary>
    Friend Property ShowHeader As Boolean
        Get
            Return mShowHeader
        End Get
        Set(value As Boolean)
            mShowHeader = value
            For Each g As GraphForm In Graphs.Values
                If g.DocPanel IsNot Nothing Then SetPanelCaption(g.DocPanel, g)
            Next
        End Set
    End Property

    Private Sub SetPanelCaption(ByVal panel As DockPanel, ByVal g As GraphForm)
        panel.Text = If(mShowHeader, g.Text, "")
    End Sub
#End Region

#Region "Layout"
    ''' <summary>
    ''' Puts every panel back where LoadGraph placed it, shown.
    ''' </summary>
    Friend Sub ResetGraphs()
        For Each g As GraphForm In Graphs.Values
            If g.DocPanel Is Nothing Then Continue For
            g.DocPanel.Dock = If(mStacked.Contains(g), DockingStyle.Bottom, DockingStyle.Right)
            g.DocPanel.Visibility = DockVisibility.Visible
        Next
    End Sub

    ''' <summary>
    ''' The panels' places as "key,dock,width,height,visibility" entries separated by ";".
    ''' </summary>
    Friend Function GetLayout() As String
        Dim parts As New List(Of String)
        For Each kv As KeyValuePair(Of Integer, GraphForm) In Graphs
            Dim p As DockPanel = kv.Value.DocPanel
            If p Is Nothing Then Continue For
            parts.Add(kv.Key & "," & CInt(p.Dock) & "," & p.Width & "," & p.Height & "," & CInt(p.Visibility))
        Next
        Return String.Join(";", parts)
    End Function

    ''' <summary>
    ''' Restores a layout written by GetLayout; entries for graphs not in the tab are skipped.
    ''' </summary>
    Friend Sub setLayout(ByVal Layout As String)
        If String.IsNullOrEmpty(Layout) Then Return
        For Each entry As String In Layout.Split(";"c)
            Dim f As String() = entry.Split(","c)
            If f.Length < 5 Then Continue For
            Dim key As Integer
            If Not Integer.TryParse(f(0), key) OrElse Not Graphs.ContainsKey(key) Then Continue For
            Dim p As DockPanel = Graphs(key).DocPanel
            If p Is Nothing Then Continue For
            p.Dock = CType(CInt(f(1)), DockingStyle)
            p.Size = New Size(CInt(f(2)), CInt(f(3)))
            p.Visibility = CType(CInt(f(4)), DockVisibility)
        Next
    End Sub
#End Region

End Class
