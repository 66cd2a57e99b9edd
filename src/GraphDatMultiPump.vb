Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes

''' <summary>
''' The pumps of the pump-versus-system graph with the curves to draw for each (shown, catalog,
''' corrected, correction, AOR, POR, full speed, minimum speed). With SelectMultiple each pump has a
''' Show check and a last row stands for the composite curve (tag 99999999); without it the
''' focused row is the one pump. A row's context menu switches its curves. Changed is raised when
''' the focused pump or a curve choice changes.
''' </summary>
Public Class GraphDatMultiPump
    Inherits System.Windows.Forms.UserControl

    Public Enum GetPumpsEnum
        All
        Checked
        Selected
    End Enum

    ''' <summary>
    ''' Tag of the composite row.
    ''' </summary>
    Private Const CompositeTag As Integer = 99999999

    Public Event Changed()

    Friend WithEvents tvw_Pumps As New TreeList
    Private clPump As New TreeListColumn
    Private clShow As New TreeListColumn
    Private clCatalog As New TreeListColumn
    Private clCorrected As New TreeListColumn
    Private clCorrection As New TreeListColumn
    Private clAOR As New TreeListColumn
    Private clPOR As New TreeListColumn
    Private clFull As New TreeListColumn
    Private clMin As New TreeListColumn
    Private WithEvents mMenu As New ContextMenuStrip

    Private mSelectMultiple As Boolean
    Private mCompositeText As String = "Composite"
    Private mLoading As Boolean

    ''' <summary>
    ''' True: several pumps are checked and combined in a composite curve. False: one pump, the
    ''' focused row.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> Public Property SelectMultiple As Boolean
        Get
            Return mSelectMultiple
        End Get
        Set(value As Boolean)
            mSelectMultiple = value
            clShow.Visible = value
            UpdateCompositeRow()
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        tvw_Pumps.Dock = DockStyle.Fill
        tvw_Pumps.ContextMenuStrip = mMenu
        Me.Controls.Add(tvw_Pumps)
        SetColumn(clPump, "Pump", 170)
        SetColumn(clShow, "Show", 40)
        SetColumn(clCatalog, "Catalog", 50)
        SetColumn(clCorrected, "Corrected", 60)
        SetColumn(clCorrection, "Correction", 60)
        SetColumn(clAOR, "AOR", 35)
        SetColumn(clPOR, "POR", 35)
        SetColumn(clFull, "Full", 35)
        SetColumn(clMin, "Min", 35)
        Dim cols As TreeListColumn() = {clPump, clShow, clCatalog, clCorrected, clCorrection, clAOR, clPOR, clFull, clMin}
        tvw_Pumps.Columns.AddRange(cols)
        For i As Integer = 0 To cols.Length - 1
            cols(i).VisibleIndex = i
            cols(i).Visible = True
        Next
        clShow.Visible = False
    End Sub

    Private Shared Sub SetColumn(ByVal c As TreeListColumn, ByVal caption As String, ByVal width As Integer)
        c.Name = "cl" & caption
        c.FieldName = caption
        c.Caption = caption
        c.Width = width
        c.OptionsColumn.AllowEdit = False
    End Sub

#Region "Rows"
    ''' <summary>
    ''' The row's pump: its Tag holds the GraphMultiPump.
    ''' </summary>
    Private Shared Function PumpOf(ByVal n As TreeListNode) As GraphMultiPump
        If n Is Nothing Then Return Nothing
        Return TryCast(n.Tag, GraphMultiPump)
    End Function

    Private Function FindRow(ByVal Tag As Integer) As TreeListNode
        For Each n As TreeListNode In tvw_Pumps.Nodes
            Dim p As GraphMultiPump = PumpOf(n)
            If p IsNot Nothing AndAlso p.Tag = Tag Then Return n
        Next
        Return Nothing
    End Function

    Private Sub ShowRow(ByVal n As TreeListNode)
        Dim p As GraphMultiPump = PumpOf(n)
        n.SetValue(clShow, p.show)
        n.SetValue(clCatalog, p.showCatalog)
        n.SetValue(clCorrected, p.showCorrected)
        n.SetValue(clCorrection, p.showCorrection)
        n.SetValue(clAOR, p.showAOR)
        n.SetValue(clPOR, p.showPOR)
        n.SetValue(clFull, p.showFull)
        n.SetValue(clMin, p.ShowMin)
    End Sub

    Private Function AddRow(ByVal p As GraphMultiPump, ByVal Name As String) As TreeListNode
        Dim n As TreeListNode = tvw_Pumps.AppendNode(New Object() {Name}, CType(Nothing, TreeListNode))
        n.Tag = p
        ShowRow(n)
        Return n
    End Function

    ''' <summary>
    ''' Lists the given pumps (junction tag and name). Pumps already listed keep their curve
    ''' choices; pumps no longer given are dropped. A new pump starts shown with its catalog curve.
    ''' </summary>
    Friend Sub AddPumps(ByVal Pumps As IDictionary(Of Integer, String))
        Dim focusedTag As Integer = SelectedPumpTag()
        mLoading = True
        tvw_Pumps.BeginUnboundLoad()
        Dim old As New Dictionary(Of Integer, GraphMultiPump)
        For Each n As TreeListNode In tvw_Pumps.Nodes
            Dim p As GraphMultiPump = PumpOf(n)
            If p IsNot Nothing Then old(p.Tag) = p
        Next
        tvw_Pumps.Nodes.Clear()
        For Each kv As KeyValuePair(Of Integer, String) In Pumps
            Dim p As GraphMultiPump = Nothing
            If Not old.TryGetValue(kv.Key, p) Then
                p = New GraphMultiPump
                p.Tag = kv.Key
                p.index = JctIndexFromTag(kv.Key)
                p.show = True
                p.showCatalog = True
            End If
            AddRow(p, kv.Value)
        Next
        Dim composite As GraphMultiPump = Nothing
        If old.TryGetValue(CompositeTag, composite) Then mCompositeItem = composite
        tvw_Pumps.EndUnboundLoad()
        UpdateCompositeRow()
        Dim f As TreeListNode = FindRow(focusedTag)
        If f Is Nothing AndAlso tvw_Pumps.Nodes.Count > 0 Then f = tvw_Pumps.Nodes(0)
        tvw_Pumps.FocusedNode = f
        mLoading = False
    End Sub

    Private mCompositeItem As GraphMultiPump = NewCompositeItem()

    Private Shared Function NewCompositeItem() As GraphMultiPump
        Dim p As New GraphMultiPump
        p.Tag = CompositeTag
        p.index = 0
        p.show = True
        p.showCatalog = True
        Return p
    End Function

    ''' <summary>
    ''' Adds the composite row last while SelectMultiple is on, and removes it when off.
    ''' </summary>
    Private Sub UpdateCompositeRow()
        Dim n As TreeListNode = FindRow(CompositeTag)
        If mSelectMultiple Then
            If n Is Nothing Then
                AddRow(mCompositeItem, mCompositeText)
            Else
                n.SetValue(clPump, mCompositeText)
            End If
        ElseIf n IsNot Nothing Then
            tvw_Pumps.Nodes.Remove(n)
        End If
    End Sub

    ''' <summary>
    ''' Applies saved curve choices to the listed pumps (matched by tag, the composite included).
    ''' </summary>
    Friend Sub loadPumps(ByVal Saved As IEnumerable(Of GraphMultiPump))
        If Saved Is Nothing Then Return
        For Each s As GraphMultiPump In Saved
            If s.Tag = CompositeTag Then mCompositeItem = s
            Dim n As TreeListNode = FindRow(s.Tag)
            If n Is Nothing Then Continue For
            Dim p As GraphMultiPump = PumpOf(n)
            p.show = s.show
            p.showCatalog = s.showCatalog
            p.showCorrected = s.showCorrected
            p.showCorrection = s.showCorrection
            p.showAOR = s.showAOR
            p.showPOR = s.showPOR
            p.showFull = s.showFull
            p.ShowMin = s.ShowMin
            ShowRow(n)
        Next
        UpdateCompositeRow()
    End Sub

    ''' <summary>
    ''' The composite row's caption (e.g. the flow the composite curve runs to).
    ''' </summary>
    Friend Sub SetCompositeText(ByVal Text As String)
        mCompositeText = "Composite " & Text
        Dim n As TreeListNode = FindRow(CompositeTag)
        If n IsNot Nothing Then n.SetValue(clPump, mCompositeText)
    End Sub

    Friend Function GetCompositeItem() As GraphMultiPump
        Return mCompositeItem
    End Function

    ''' <summary>
    ''' All pumps, the shown (checked) ones, or the focused one. With ExcludeComposite the
    ''' composite row is left out.
    ''' </summary>
    Friend Function GetPumps(ByVal Which As GetPumpsEnum, ByVal ExcludeComposite As Boolean) As GraphMultiPumps
        Dim list As New GraphMultiPumps
        Select Case Which
            Case GetPumpsEnum.Selected
                Dim p As GraphMultiPump = PumpOf(tvw_Pumps.FocusedNode)
                If p IsNot Nothing AndAlso Not (ExcludeComposite AndAlso p.Tag = CompositeTag) Then list.Add(p)
            Case Else
                For Each n As TreeListNode In tvw_Pumps.Nodes
                    Dim p As GraphMultiPump = PumpOf(n)
                    If p Is Nothing Then Continue For
                    If ExcludeComposite AndAlso p.Tag = CompositeTag Then Continue For
                    If Which = GetPumpsEnum.Checked AndAlso Not p.show Then Continue For
                    list.Add(p)
                Next
        End Select
        Return list
    End Function

    ''' <summary>
    ''' The junction tag of the focused pump; 0 when none.
    ''' </summary>
    Friend Function SelectedPumpTag() As Integer
        Dim p As GraphMultiPump = PumpOf(tvw_Pumps.FocusedNode)
        If p Is Nothing OrElse p.Tag = CompositeTag Then Return 0
        Return p.Tag
    End Function

    ''' <summary>
    ''' With SelectMultiple at least one pump must be shown; otherwise a pump must be focused.
    ''' </summary>
    Friend Function ValidateMe() As Boolean
        If mSelectMultiple Then Return GetPumps(GetPumpsEnum.Checked, True).Count > 0
        Return SelectedPumpTag() > 0
    End Function

    ''' <summary>
    ''' Sets the height to show every row without scrolling.
    ''' </summary>
    Friend Sub ResizeTree()
        Dim rowHeight As Integer = Me.Font.Height + 6
        Me.Height = Math.Max(Me.MinimumSize.Height, (tvw_Pumps.Nodes.Count + 1) * rowHeight + 6)
    End Sub
#End Region

#Region "Display and menu"
    Private Sub tvw_Pumps_CustomDrawNodeCell(sender As Object, e As CustomDrawNodeCellEventArgs) Handles tvw_Pumps.CustomDrawNodeCell
        If e.Column IsNot clPump Then
            Dim v As Object = e.Node.GetValue(e.Column)
            e.CellText = If(v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso CBool(v), ChrW(&H2713), "")
        End If
    End Sub

    Private Sub tvw_Pumps_FocusedNodeChanged(sender As Object, e As FocusedNodeChangedEventArgs) Handles tvw_Pumps.FocusedNodeChanged
        If Not mLoading Then RaiseEvent Changed()
    End Sub

    Private Sub mMenu_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mMenu.Opening
        mMenu.Items.Clear()
        Dim hit As TreeListHitInfo = tvw_Pumps.CalcHitInfo(tvw_Pumps.PointToClient(Control.MousePosition))
        If hit IsNot Nothing AndAlso hit.Node IsNot Nothing Then tvw_Pumps.FocusedNode = hit.Node
        Dim n As TreeListNode = tvw_Pumps.FocusedNode
        Dim p As GraphMultiPump = PumpOf(n)
        If p Is Nothing Then
            e.Cancel = True
            Return
        End If
        If mSelectMultiple Then mMenu.Items.Add(ToggleItem("Show", n, Function() p.show, Sub(v) p.show = v))
        mMenu.Items.Add(ToggleItem("Catalog", n, Function() p.showCatalog, Sub(v) p.showCatalog = v))
        mMenu.Items.Add(ToggleItem("Corrected", n, Function() p.showCorrected, Sub(v) p.showCorrected = v))
        mMenu.Items.Add(ToggleItem("Correction", n, Function() p.showCorrection, Sub(v) p.showCorrection = v))
        mMenu.Items.Add(ToggleItem("AOR", n, Function() p.showAOR, Sub(v) p.showAOR = v))
        mMenu.Items.Add(ToggleItem("POR", n, Function() p.showPOR, Sub(v) p.showPOR = v))
        mMenu.Items.Add(ToggleItem("Full Speed", n, Function() p.showFull, Sub(v) p.showFull = v))
        mMenu.Items.Add(ToggleItem("Minimum Speed", n, Function() p.ShowMin, Sub(v) p.ShowMin = v))
        e.Cancel = False
    End Sub

    Private Function ToggleItem(ByVal Text As String, ByVal n As TreeListNode, ByVal getter As Func(Of Boolean), ByVal setter As Action(Of Boolean)) As ToolStripMenuItem
        Dim item As New ToolStripMenuItem(Text)
        item.Checked = getter()
        AddHandler item.Click, Sub()
                                   setter(Not getter())
                                   ShowRow(n)
                                   tvw_Pumps.Invalidate()
                                   RaiseEvent Changed()
                               End Sub
        Return item
    End Function
#End Region

End Class
