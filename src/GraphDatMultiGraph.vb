' Keeps an editable list of graphs in a DevExpress TreeList, one root row per graph and at most
' one child row for its Y2 parameter. Each row's seven cell values line up with the seven columns
' in the order BuildColumns adds them. Parameter and unit lookups come from the two tables of
' ParametersAndUnits, which the owner fills before loading graphs. All user edits go through a
' context menu that is rebuilt on every opening, and its handlers re-check units, resize the
' control and raise Changed. GetGraphs and SetGraphs convert between rows and GraphMultiParms
' objects.
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes

''' <summary>
''' The list of graphs of a multi-graph tab of the graph data window. Each top-level row of
''' tvw_Params is one graph: its Y1 parameter, units and the maximum/minimum/steady-state/design
''' alert options; a child row under it holds the graph's Y2 parameter. The parameters and their
''' units come from ParametersAdd/UnitsAdd (ParametersAndUnits); a row's context menu picks them,
''' switches the options and adds or removes graphs. Changed is raised after every change made
''' through the menu.
''' </summary>
Public Class GraphDatMultiGraph
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Raised only from OnChanged, so it fires for menu actions only; SetGraphs, TreeNodeSetData
    ''' and CheckUnits change rows without raising it.
    ''' </summary>
    Public Event Changed()

    Friend WithEvents tvw_Params As New TreeList
    ''' <summary>
    ''' FieldName equals Name for every column, and cells are read and written through these column
    ''' objects, never by field name.
    ''' </summary>
    Friend clParameter As New TreeListColumn
    Friend clUnits As New TreeListColumn
    Friend clMaximum As New TreeListColumn
    Friend clMinimum As New TreeListColumn
    Friend clSteadyState As New TreeListColumn
    Friend clDesignAlerts As New TreeListColumn
    Friend clShow As New TreeListColumn
    ''' <summary>
    ''' Its items are cleared and rebuilt in mMenu_Opening for the row under the mouse, so no item
    ''' outlives one opening.
    ''' </summary>
    Private WithEvents mMenu As New ContextMenuStrip

    ''' <summary>
    ''' Tables(0) "Parameters": Name, ID, UnitType. Tables(1) "Units": Name, Key, UnitType.
    ''' </summary>
    Friend ReadOnly ParametersAndUnits As New DataSet

    ''' <summary>
    ''' Both the constructor and the Load handler call BuildColumns; without this guard the columns
    ''' would be added to the tree twice.
    ''' </summary>
    Private mColumnsBuilt As Boolean
    ''' <summary>
    ''' Used for every new graph and every new Y2 row; if no Parameters row has this ID, the row
    ''' shows "(none)" and ValidateMe fails until another parameter is picked.
    ''' </summary>
    Private mDefaultParameter As Integer = 0
    Private mNeedsChecks As Boolean = False
    Private mShowDesignAlerts As Boolean = True
    ''' <summary>
    ''' Each of these flags controls both its column's visibility and whether the menu offers the
    ''' matching toggle; a hidden column still keeps its values, and NodeGetData still reads them.
    ''' </summary>
    Private mShowMaximum As Boolean = True
    Private mShowMinimum As Boolean = True
    Private mShowSteadyState As Boolean = True

#Region "Properties"
    ''' <summary>
    ''' The parameter ID a new graph starts with.
    ''' </summary>
    <System.ComponentModel.Category("_AFT")> Public Property AFTDefaultParameter As Integer
        Get
            Return mDefaultParameter
        End Get
        Set(value As Integer)
            mDefaultParameter = value
        End Set
    End Property

    ''' <summary>
    ''' True shows a Show check on each graph; ValidateMe then asks for at least one graph shown,
    ''' and only shown graphs are drawn.
    ''' </summary>
    <System.ComponentModel.Category("_AFT")> Public Property AFTNeedsChecks As Boolean
        Get
            Return mNeedsChecks
        End Get
        Set(value As Boolean)
            mNeedsChecks = value
            clShow.Visible = value
        End Set
    End Property

    <System.ComponentModel.Category("_AFT")> Public Property AFTShowDesignAlerts As Boolean
        Get
            Return mShowDesignAlerts
        End Get
        Set(value As Boolean)
            mShowDesignAlerts = value
            clDesignAlerts.Visible = value
        End Set
    End Property

    <System.ComponentModel.Category("_AFT")> Public Property AFTShowMaximum As Boolean
        Get
            Return mShowMaximum
        End Get
        Set(value As Boolean)
            mShowMaximum = value
            clMaximum.Visible = value
        End Set
    End Property

    <System.ComponentModel.Category("_AFT")> Public Property AFTShowMinimum As Boolean
        Get
            Return mShowMinimum
        End Get
        Set(value As Boolean)
            mShowMinimum = value
            clMinimum.Visible = value
        End Set
    End Property

    <System.ComponentModel.Category("_AFT")> Public Property AFTShowSteadyState As Boolean
        Get
            Return mShowSteadyState
        End Get
        Set(value As Boolean)
            mShowSteadyState = value
            clSteadyState.Visible = value
        End Set
    End Property
#End Region

    Public Sub New()
        MyBase.New()
        ' Other code reaches these tables by index, Tables(0) for parameters and Tables(1) for
        ' units, so they must be added in this order.
        Dim parameters As DataTable = ParametersAndUnits.Tables.Add("Parameters")
        parameters.Columns.Add("Name", GetType(String))
        parameters.Columns.Add("ID", GetType(Integer))
        parameters.Columns.Add("UnitType", GetType(Integer))
        Dim units As DataTable = ParametersAndUnits.Tables.Add("Units")
        units.Columns.Add("Name", GetType(String))
        units.Columns.Add("Key", GetType(Integer))
        units.Columns.Add("UnitType", GetType(Integer))

        tvw_Params.Dock = DockStyle.Fill
        tvw_Params.ContextMenuStrip = mMenu
        Me.Controls.Add(tvw_Params)
        ' Columns must exist before any node is appended, because AppendNode assigns the row
        ' values by column position.
        BuildColumns()
    End Sub

    Private Sub BuildColumns()
        If mColumnsBuilt Then Return
        mColumnsBuilt = True
        SetColumn(clParameter, "clParameter", "Parameter", 170)
        SetColumn(clUnits, "clUnits", "Units", 70)
        SetColumn(clMaximum, "clMaximum", "Max", 35)
        SetColumn(clMinimum, "clMinimum", "Min", 35)
        SetColumn(clSteadyState, "clSteadyState", "Steady", 45)
        SetColumn(clDesignAlerts, "clDesignAlerts", "Alerts", 40)
        SetColumn(clShow, "clShow", "Show", 40)
        tvw_Params.Columns.AddRange(New TreeListColumn() {clParameter, clUnits, clMaximum, clMinimum, clSteadyState, clDesignAlerts, clShow})
        Dim index As Integer = 0
        ' Display order follows the order of AddRange above: Parameter, Units, Max, Min, Steady,
        ' Alerts, Show.
        For Each c As TreeListColumn In tvw_Params.Columns
            c.VisibleIndex = index
            index += 1
        Next
        ' Visibility is taken from the flags, so the Show column starts hidden because
        ' mNeedsChecks starts False.
        clParameter.Visible = True
        clUnits.Visible = True
        clMaximum.Visible = mShowMaximum
        clMinimum.Visible = mShowMinimum
        clSteadyState.Visible = mShowSteadyState
        clDesignAlerts.Visible = mShowDesignAlerts
        clShow.Visible = mNeedsChecks
    End Sub

    Private Shared Sub SetColumn(ByVal c As TreeListColumn, ByVal name As String, ByVal caption As String, ByVal width As Integer)
        c.Name = name
        c.FieldName = name
        c.Caption = caption
        c.Width = width
        ' No cell can be edited in place, so the context menu is the only way a user changes a
        ' row.
        c.OptionsColumn.AllowEdit = False
    End Sub

    ''' <summary>
    ''' Builds the columns and, when there is no graph yet, one graph on AFTDefaultParameter.
    ''' </summary>
    Public Sub GraphDatMultiGraph_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BuildColumns()
        ' A graph list already loaded by SetGraphs is kept; otherwise the control starts with one
        ' graph on AFTDefaultParameter.
        If tvw_Params.Nodes.Count = 0 Then AddGraph()
        ResizeTree()
    End Sub

#Region "Parameters and units"
    Friend Sub ParametersClear()
        ' Existing rows keep their parameter IDs; rows whose ID is no longer listed show "(none)"
        ' and fail ValidateMe.
        ParametersAndUnits.Tables(0).Rows.Clear()
    End Sub

    Friend Sub ParametersAdd(ByVal Name As String, ByVal ID As Integer, ByVal UnitType As Integer)
        ' IDs are not checked for duplicates; ParameterRow returns the first row with a matching
        ' ID.
        ParametersAndUnits.Tables(0).Rows.Add(Name, ID, UnitType)
    End Sub

    Friend Sub UnitsClear()
        ParametersAndUnits.Tables(1).Rows.Clear()
    End Sub

    ''' <summary>
    ''' Adds a unit for parameters of the given unit type; a unit already there is not added twice.
    ''' </summary>
    Friend Sub UnitsAdd(ByVal Name As String, ByVal Key As Integer, ByVal UnitType As Integer)
        ' A duplicate is judged by UnitType and Name only. For example, adding "ft" for unit type
        ' 2 a second time with another Key keeps the first row and its Key.
        For Each r As DataRow In ParametersAndUnits.Tables(1).Rows
            If CInt(r("UnitType")) = UnitType AndAlso CStr(r("Name")) = Name Then Return
        Next
        ParametersAndUnits.Tables(1).Rows.Add(Name, Key, UnitType)
    End Sub

    Private Function ParameterRow(ByVal ID As Object) As DataRow
        ' A missing ID has no parameter row, which the callers treat as an unknown parameter.
        If ID Is Nothing OrElse IsDBNull(ID) Then Return Nothing
        For Each r As DataRow In ParametersAndUnits.Tables(0).Rows
            If CInt(r("ID")) = CInt(ID) Then Return r
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The unit names for the unit type of the given parameter.
    ''' </summary>
    Private Function UnitsOf(ByVal ID As Object) As List(Of String)
        Dim list As New List(Of String)
        Dim p As DataRow = ParameterRow(ID)
        ' An unknown parameter has no units, so its row's units become "".
        If p Is Nothing Then Return list
        Dim unitType As Integer = CInt(p("UnitType"))
        ' The list keeps the insertion order of the Units table, and its first entry is the
        ' default that CheckNodeUnits picks.
        For Each r As DataRow In ParametersAndUnits.Tables(1).Rows
            If CInt(r("UnitType")) = unitType Then list.Add(CStr(r("Name")))
        Next
        Return list
    End Function

    ''' <summary>
    ''' Gives every row units of its parameter: a row whose units do not belong to its parameter
    ''' takes the first units of that parameter ("" when it has none).
    ''' </summary>
    Friend Sub CheckUnits()
        ' This covers both Y1 and Y2 rows.
        For Each n As TreeListNode In AllNodes()
            CheckNodeUnits(n)
        Next
        ' Repaints only; Changed is not raised here.
        tvw_Params.Invalidate()
    End Sub

    Private Sub CheckNodeUnits(ByVal n As TreeListNode)
        Dim units As List(Of String) = UnitsOf(n.GetValue(clParameter))
        Dim current As String = CStr(If(n.GetValue(clUnits), ""))
        ' For example, if the parameter's unit type has units "ft" and "m", a row holding "psia"
        ' gets "ft" and a row holding "m" keeps it.
        If Not units.Contains(current) Then n.SetValue(clUnits, If(units.Count > 0, units(0), ""))
    End Sub
#End Region

#Region "Graphs"
    ''' <summary>
    ''' Only two levels are walked, roots and their children in display order, matching the
    ''' one-child-per-graph shape the menu and TreeNodeSetData keep.
    ''' </summary>
    Private Function AllNodes() As List(Of TreeListNode)
        Dim list As New List(Of TreeListNode)
        For Each root As TreeListNode In tvw_Params.Nodes
            list.Add(root)
            For Each child As TreeListNode In root.Nodes
                list.Add(child)
            Next
        Next
        Return list
    End Function

    Private Function NewRowData(ByVal ID As Integer) As Object()
        ' The values follow column order: parameter ID, units (filled by CheckNodeUnits or
        ' TreeNodeSetData), the four alert options off, and Show on, so a new graph is drawn.
        Return New Object() {ID, "", False, False, False, False, True}
    End Function

    Private Function AddGraph() As TreeListNode
        ' Passing a typed Nothing as the parent picks the node overload and makes the new row a
        ' root.
        Dim n As TreeListNode = tvw_Params.AppendNode(NewRowData(mDefaultParameter), CType(Nothing, TreeListNode))
        CheckNodeUnits(n)
        Return n
    End Function

    Private Shared Function ToBool(ByVal v As Object) As Boolean
        ' A missing or DBNull cell reads as unchecked.
        If v Is Nothing OrElse IsDBNull(v) Then Return False
        Return CBool(v)
    End Function

    Private Shared Function ToID(ByVal v As Object) As Integer
        ' -1 is the same value TreeNodeSetData takes as "no Y2", so an empty parameter cell reads
        ' as having no parameter.
        If v Is Nothing OrElse IsDBNull(v) Then Return -1
        Return CInt(v)
    End Function

    ''' <summary>
    ''' Writes a graph's settings onto a top-level row: Y1 on the row, Y2 on its first child row,
    ''' which is added or removed to match (Y2 of -1 has no child row).
    ''' </summary>
    Friend Sub TreeNodeSetData(ByVal Node As TreeListNode, ByVal Data As GraphMultiParms)
        ' A null node or null data is ignored without any change.
        If Node Is Nothing OrElse Data Is Nothing Then Return
        Node.SetValue(clParameter, Data.Y1)
        Node.SetValue(clUnits, Data.Y1Units)
        Node.SetValue(clMaximum, Data.Y1Maximum)
        Node.SetValue(clMinimum, Data.Y1Minimum)
        Node.SetValue(clSteadyState, Data.Y1SteadyState)
        Node.SetValue(clDesignAlerts, Data.Y1DesignAlerts)
        Node.SetValue(clShow, Data.Y1Show)
        ' Any ID of 0 or more counts as a Y2 parameter; only negative values remove the child row.
        If Data.Y2 > -1 Then
            Dim child As TreeListNode
            ' The existing child is reused, so calling this again on the same row never adds a
            ' second Y2 row.
            If Node.Nodes.Count > 0 Then
                child = Node.Nodes(0)
            Else
                child = tvw_Params.AppendNode(NewRowData(Data.Y2), Node)
            End If
            child.SetValue(clParameter, Data.Y2)
            child.SetValue(clUnits, Data.Y2Units)
            child.SetValue(clMaximum, Data.Y2Maximum)
            child.SetValue(clMinimum, Data.Y2Minimum)
            child.SetValue(clSteadyState, Data.Y2SteadyState)
            child.SetValue(clDesignAlerts, Data.Y2DesignAlerts)
            child.SetValue(clShow, Data.Y2Show)
            ' The row is expanded so that its Y2 row is visible.
            Node.Expanded = True
        Else
            ' Removes any Y2 row when the data has none.
            Node.Nodes.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Without a child row, the Y2 fields keep whatever values a new GraphMultiParms has.
    ''' </summary>
    Private Function NodeGetData(ByVal Node As TreeListNode) As GraphMultiParms
        Dim m As New GraphMultiParms
        m.Y1 = ToID(Node.GetValue(clParameter))
        m.Y1Units = CStr(If(Node.GetValue(clUnits), ""))
        m.Y1Maximum = ToBool(Node.GetValue(clMaximum))
        m.Y1Minimum = ToBool(Node.GetValue(clMinimum))
        m.Y1SteadyState = ToBool(Node.GetValue(clSteadyState))
        m.Y1DesignAlerts = ToBool(Node.GetValue(clDesignAlerts))
        ' A Show cell that holds nothing counts as shown, unlike the other options, which read as
        ' False when missing.
        m.Y1Show = Node.GetValue(clShow) Is Nothing OrElse ToBool(Node.GetValue(clShow))
        If Node.Nodes.Count > 0 Then
            Dim child As TreeListNode = Node.Nodes(0)
            m.Y2 = ToID(child.GetValue(clParameter))
            m.Y2Units = CStr(If(child.GetValue(clUnits), ""))
            m.Y2Maximum = ToBool(child.GetValue(clMaximum))
            m.Y2Minimum = ToBool(child.GetValue(clMinimum))
            m.Y2SteadyState = ToBool(child.GetValue(clSteadyState))
            m.Y2DesignAlerts = ToBool(child.GetValue(clDesignAlerts))
            m.Y2Show = child.GetValue(clShow) Is Nothing OrElse ToBool(child.GetValue(clShow))
        End If
        Return m
    End Function

    ''' <summary>
    ''' One entry per graph, in row order. With SetFormatIndex each entry's Number and FormatIndex
    ''' are its position (Number from 1, FormatIndex from 0).
    ''' </summary>
    Friend Function GetGraphs(ByVal SetFormatIndex As Boolean) As List(Of GraphMultiParms)
        Dim list As New List(Of GraphMultiParms)
        ' Only root rows are graphs. For example, the third root gets Number 3 and FormatIndex 2.
        For i As Integer = 0 To tvw_Params.Nodes.Count - 1
            Dim m As GraphMultiParms = NodeGetData(tvw_Params.Nodes(i))
            If SetFormatIndex Then
                m.Number = i + 1
                m.FormatIndex = i
            End If
            list.Add(m)
        Next
        Return list
    End Function

    ''' <summary>
    ''' The graphs to draw: every graph, or with AFTNeedsChecks only those whose Show is checked,
    ''' each with its row position as FormatIndex.
    ''' </summary>
    Friend Function GetGraphsForDisplay() As List(Of GraphMultiParms)
        Dim list As New List(Of GraphMultiParms)
        For Each m As GraphMultiParms In GetGraphs(True)
            ' FormatIndex comes from the full list, so hiding graphs leaves gaps: if only the
            ' first and third graphs are shown, their indexes are 0 and 2. Only the Y1 row's Show
            ' decides.
            If Not mNeedsChecks OrElse m.Y1Show Then list.Add(m)
        Next
        Return list
    End Function

    ''' <summary>
    ''' Replaces the graphs with the given ones; an empty list leaves one graph on
    ''' AFTDefaultParameter.
    ''' </summary>
    Friend Sub SetGraphs(ByVal Graphs As IEnumerable(Of GraphMultiParms))
        ' The clear and refill are batched into one unbound load, so the tree updates once at
        ' EndUnboundLoad.
        tvw_Params.BeginUnboundLoad()
        tvw_Params.Nodes.Clear()
        If Graphs IsNot Nothing Then
            For Each m As GraphMultiParms In Graphs
                ' The initial row data is overwritten by TreeNodeSetData, which does not call
                ' CheckNodeUnits, so loaded units are kept even when they are not listed for the
                ' parameter.
                Dim n As TreeListNode = tvw_Params.AppendNode(NewRowData(m.Y1), CType(Nothing, TreeListNode))
                TreeNodeSetData(n, m)
            Next
        End If
        ' The list is never left empty, even for a null or empty input.
        If tvw_Params.Nodes.Count = 0 Then AddGraph()
        tvw_Params.EndUnboundLoad()
        ResizeTree()
    End Sub

    ''' <summary>
    ''' True when there is a graph and every row's parameter is one of the listed parameters; with
    ''' AFTNeedsChecks at least one graph must also be shown.
    ''' </summary>
    Friend Function ValidateMe() As Boolean
        If tvw_Params.Nodes.Count = 0 Then Return False
        Dim anyShown As Boolean = False
        For Each n As TreeListNode In AllNodes()
            ' Every row is checked, so an unknown Y2 parameter also fails validation.
            If ParameterRow(n.GetValue(clParameter)) Is Nothing Then Return False
        Next
        For Each root As TreeListNode In tvw_Params.Nodes
            ' Only roots are considered, and a missing Show value counts as shown; the result
            ' matters only when mNeedsChecks is set.
            If root.GetValue(clShow) Is Nothing OrElse ToBool(root.GetValue(clShow)) Then anyShown = True
        Next
        If mNeedsChecks AndAlso Not anyShown Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Sets the height to show every row without scrolling (never below MinimumSize).
    ''' </summary>
    Friend Sub ResizeTree()
        ' The extra row in the count is for the column header. For example, with a font height of
        ' 13 each row is 19, and two graphs where one has a Y2 give (3 + 1) * 19 + 6 = 82.
        Dim rowHeight As Integer = Me.Font.Height + 6
        Dim h As Integer = (AllNodes().Count + 1) * rowHeight + 6
        Me.Height = Math.Max(Me.MinimumSize.Height, h)
    End Sub
#End Region

#Region "Display and menu"
    ''' <summary>
    ''' Shows the parameter's name instead of its ID, and the checks as ticks.
    ''' </summary>
    Private Sub tvw_Params_CustomDrawNodeCell(sender As Object, e As CustomDrawNodeCellEventArgs) Handles tvw_Params.CustomDrawNodeCell
        If e.Column Is clParameter Then
            Dim r As DataRow = ParameterRow(e.Node.GetValue(clParameter))
            ' The prefix is chosen by level: roots are Y1 and children are Y2.
            Dim prefix As String = If(e.Node.ParentNode Is Nothing, "Y1: ", "Y2: ")
            e.CellText = prefix & If(r Is Nothing, "(none)", CStr(r("Name")))
        ElseIf e.Column Is clMaximum OrElse e.Column Is clMinimum OrElse e.Column Is clSteadyState OrElse e.Column Is clDesignAlerts OrElse e.Column Is clShow Then
            ' Only the displayed text changes; the cell still holds a Boolean, and unchecked or
            ' missing values draw blank.
            e.CellText = If(ToBool(e.Node.GetValue(e.Column)), ChrW(&H2713), "")
        End If
    End Sub

    Private Sub mMenu_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mMenu.Opening
        ' The menu is rebuilt from scratch so that check marks and enabled states reflect the row
        ' at the moment of opening.
        mMenu.Items.Clear()
        Dim node As TreeListNode = tvw_Params.FocusedNode
        ' A right-click on a row selects that row; elsewhere, the menu acts on whichever row
        ' already had focus, or offers only Add Graph when none has.
        Dim hit As TreeListHitInfo = tvw_Params.CalcHitInfo(tvw_Params.PointToClient(Control.MousePosition))
        If hit IsNot Nothing AndAlso hit.Node IsNot Nothing Then
            node = hit.Node
            tvw_Params.FocusedNode = node
        End If

        If node IsNot Nothing Then
            Dim mParam As New ToolStripMenuItem("Parameter")
            For Each r As DataRow In ParametersAndUnits.Tables(0).Rows
                ' The ID is copied into a per-iteration local so each item's handler sets its own
                ' parameter, not the last one in the loop.
                Dim id As Integer = CInt(r("ID"))
                Dim item As New ToolStripMenuItem(CStr(r("Name")))
                item.Checked = (ToID(node.GetValue(clParameter)) = id)
                AddHandler item.Click, Sub()
                                           node.SetValue(clParameter, id)
                                           ' Changing the parameter can change its unit type, so
                                           ' the units are checked again and replaced with the
                                           ' first valid unit when needed.
                                           CheckNodeUnits(node)
                                           OnChanged()
                                       End Sub
                mParam.DropDownItems.Add(item)
            Next
            mMenu.Items.Add(mParam)

            Dim mUnits As New ToolStripMenuItem("Units")
            For Each u As String In UnitsOf(node.GetValue(clParameter))
                ' This per-iteration copy lets each Units item's handler capture its own name.
                Dim unitName As String = u
                Dim item As New ToolStripMenuItem(unitName)
                item.Checked = (CStr(If(node.GetValue(clUnits), "")) = unitName)
                AddHandler item.Click, Sub()
                                           node.SetValue(clUnits, unitName)
                                           OnChanged()
                                       End Sub
                mUnits.DropDownItems.Add(item)
            Next
            ' The Units item is disabled when the parameter is unknown or its unit type has no
            ' units.
            mUnits.Enabled = mUnits.DropDownItems.Count > 0
            mMenu.Items.Add(mUnits)

            If mShowMaximum Then mMenu.Items.Add(ToggleItem("Maximum", node, clMaximum))
            If mShowMinimum Then mMenu.Items.Add(ToggleItem("Minimum", node, clMinimum))
            If mShowSteadyState Then mMenu.Items.Add(ToggleItem("Steady State", node, clSteadyState))
            If mShowDesignAlerts Then mMenu.Items.Add(ToggleItem("Design Alerts", node, clDesignAlerts))
            ' Show is offered on graph rows only, since GetGraphsForDisplay reads only Y1Show.
            If mNeedsChecks AndAlso node.ParentNode Is Nothing Then mMenu.Items.Add(ToggleItem("Show", node, clShow))
            mMenu.Items.Add(New ToolStripSeparator)
        End If

        ' Add Graph is always offered, even when no row is selected.
        mMenu.Items.Add("Add Graph", Nothing, Sub()
                                                   tvw_Params.FocusedNode = AddGraph()
                                                   ResizeTree()
                                                   OnChanged()
                                               End Sub)
        If node IsNot Nothing Then
            ' The actions apply to the graph that owns the selected row; Add Y2 is offered only
            ' when that graph has no child, which keeps at most one Y2 row.
            Dim root As TreeListNode = If(node.ParentNode, node)
            If root.Nodes.Count = 0 Then
                mMenu.Items.Add("Add Y2 Parameter", Nothing, Sub()
                                                                  Dim child As TreeListNode = tvw_Params.AppendNode(NewRowData(mDefaultParameter), root)
                                                                  CheckNodeUnits(child)
                                                                  root.Expanded = True
                                                                  ResizeTree()
                                                                  OnChanged()
                                                              End Sub)
            End If
            ' A Y2 row can always be deleted, but the last remaining graph cannot, so the list
            ' never becomes empty from the menu.
            Dim canDelete As Boolean = node.ParentNode IsNot Nothing OrElse tvw_Params.Nodes.Count > 1
            Dim del As ToolStripItem = mMenu.Items.Add(If(node.ParentNode Is Nothing, "Delete Graph", "Delete Y2 Parameter"), Nothing, Sub()
                                                                                                                                        If node.ParentNode Is Nothing Then
                                                                                                                                            tvw_Params.Nodes.Remove(node)
                                                                                                                                        Else
                                                                                                                                            node.ParentNode.Nodes.Remove(node)
                                                                                                                                        End If
                                                                                                                                        ResizeTree()
                                                                                                                                        OnChanged()
                                                                                                                                    End Sub)
            del.Enabled = canDelete
        End If
        ' Opening is always allowed, because the menu always has at least the Add Graph item.
        e.Cancel = False
    End Sub

    Private Function ToggleItem(ByVal Text As String, ByVal Node As TreeListNode, ByVal Column As TreeListColumn) As ToolStripMenuItem
        Dim item As New ToolStripMenuItem(Text)
        ' The check mark shows the cell's current state, and each click flips the stored Boolean;
        ' a missing value reads as False and becomes True.
        item.Checked = ToBool(Node.GetValue(Column))
        AddHandler item.Click, Sub()
                                   Node.SetValue(Column, Not ToBool(Node.GetValue(Column)))
                                   OnChanged()
                               End Sub
        Return item
    End Function

    Private Sub OnChanged()
        ' The tree is repainted before listeners are notified, so a handler of Changed sees the
        ' updated cells.
        tvw_Params.Invalidate()
        RaiseEvent Changed()
    End Sub
#End Region

End Class
