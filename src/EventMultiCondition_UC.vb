' Edits multi-condition events in a three-level DevExpress tree. Each root node is a
' multi-condition event, its single child holds the AND, OR or NOT operator, and that child's
' children are the member events, referenced by IDs starting with "M" (multi-condition) or "S"
' (simple). The local collections are the data source: ReloadMultiConditionEvents builds the tree
' from them. Combo-box edits write back into the collections by position, so the order of the
' member nodes and the order of each event's Events list must match. Focus changes drive
' CheckIcons, which rebuilds the editors, and they also refresh the HTML summary shown in the
' label and in the hover hint.
Option Explicit On

Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Utils
Imports System.ComponentModel
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes


Partial Friend Class EventMultiCondition_UC


    ''' <summary>
    ''' Indexes into ImageList1, used for tree node images and for cmbEvent item icons, so each
    ''' value must match the order of the images in that list.
    ''' </summary>
    Friend Enum TreeIconEnum
        Oper = 0
        NotLinked = 1
        MultiCondition = 2
        MultiConditionIncomplete = 3
        Simple = 4
        SimpleIncomplete = 5
    End Enum

    ReadOnly EventCombos() As AFTComboBox

	''' <summary>
	''' ID of the multi-condition event whose tree contains the focused node, or "0" when there is
	''' none. FocusedNodeChanged writes it directly; outside callers go through the property setter.
	''' </summary>
	Dim mVarEventMultiConditionCurrentID As String
    ReadOnly AvailableSimpleEvents As TransientEventSimpleCollection
    ReadOnly AvailableMultiConditionEvents As TransientEventMultiConditionCollection

	Friend Property EventMultiConditionCurrentID() As String
		Get
			Return mVarEventMultiConditionCurrentID
		End Get
        Set(ByVal Value As String)
            ' The setter focuses the matching root node through SetEvent. If no root node matches,
            ' the ID of the first root node is stored, or "0" if the tree is empty. Any exception
            ' also leaves "0".
            Try
                If SetEvent(Value) Then
                    mVarEventMultiConditionCurrentID = Value
                Else
                    If tvw_Events.Nodes.Count > 0 Then
                        mVarEventMultiConditionCurrentID = CType(tvw_Events.Nodes(0).GetValue(clIndex), String)
                    Else
                        mVarEventMultiConditionCurrentID = CStr(0)
                    End If
                End If
            Catch ex As Exception
                mVarEventMultiConditionCurrentID = CStr(0)
            End Try
        End Set
	End Property

	Friend Property Expanded() As Boolean = False
    ''' <summary>
    ''' Raised by CheckIcons in editable mode after the editors are rebuilt; the node passed can be
    ''' Nothing.
    ''' </summary>
    Friend Event SelectedNodeChanged(ByVal node As TreeListNode)
    ''' <summary>
    ''' Simple events keyed by event ID. AddSimpleEvent and cmbEvent_Closed read names and validity
    ''' from here, and CheckIcons fills the event combo from it.
    ''' </summary>
    Friend Property TransientEventSimpleListLocal As New TransientEventSimpleCollection
    ''' <summary>
    ''' Multi-condition events keyed by event ID. Each entry's Events list holds member IDs in the
    ''' same order as the member nodes under that event's operator node.
    ''' </summary>
    Friend Property TransientEventMultiConditionListLocal As New TransientEventMultiConditionCollection

	Dim mVarfReadOnlyTree As Boolean
	''' <summary>
	''' When True, CheckIcons removes the cell editor and blocks editing, and it does not raise
	''' SelectedNodeChanged.
	''' </summary>
	Friend Property ReadOnlyTree() As Boolean
		Get
			Return mVarfReadOnlyTree
		End Get
		Set(ByVal Value As Boolean)
			mVarfReadOnlyTree = Value
		End Set
	End Property

	Friend ReadOnly Property SelectedCondition() As TransientEventOperatorEnum
		Get
		End Get
	End Property

	Friend ReadOnly Property SelectedEvents() As List(Of ITransientEvent)
		Get
			Return New List(Of ITransientEvent)
		End Get
	End Property

	''' <summary>
	''' Runs the designer initialization and applies the control fonts.
	''' </summary>
	Friend Sub Add(ByVal MultiConditionEvent As TransientEventMultiCondition, ByVal AvailableSimpleEvents As SortedDictionary(Of Integer, TransientEventSimple), ByVal AvailableMultiConditionEvents As SortedDictionary(Of Integer, TransientEventMultiCondition))
		Me.InitializeComponent()

        SetFonts(Me)

		Dim oper As TransientEventOperatorEnum = MultiConditionEvent.Oper
	End Sub

    ''' <summary>
    ''' Searches root nodes only, comparing the clIndex value with the given ID. On a match it
    ''' focuses that node and returns True. Otherwise it focuses the first root node if there is one
    ''' and returns False.
    ''' </summary>
    Public Function SetEvent(ByVal id As String) As Boolean
        For Each node As TreeListNode In tvw_Events.Nodes
            If node.GetValue(clIndex) = id Then
                tvw_Events.FocusedNode = node
                Return True
            End If
        Next
        If tvw_Events.Nodes.Count > 0 Then
            tvw_Events.FocusedNode = tvw_Events.Nodes.Item(0)
        End If
        Return False
    End Function

    Friend Property EventList As New Dictionary(Of String, ITransientEvent)

    ''' <summary>
    ''' Configures editing for the node that just received focus. In editable mode it rebuilds
    ''' cmbEvent and EventList from both local collections, then picks the cell editor by tree
    ''' level.
    ''' </summary>
    Public Sub CheckIcons(ByVal node As TreeListNode)
        tvw_Events.OptionsSelection.MultiSelect = False
        If Me.ReadOnlyTree Then
            Me.clEvent.ColumnEdit = Nothing
            Me.clEvent.OptionsColumn.AllowEdit = False
            tvw_Events.OptionsSelection.EnableAppearanceFocusedRow = True
            tvw_Events.OptionsSelection.EnableAppearanceFocusedCell = False
        Else
            tvw_Events.OptionsSelection.EnableAppearanceFocusedRow = True
            tvw_Events.OptionsSelection.EnableAppearanceFocusedCell = False
            Me.cmbEvent.Items.Clear()
            Me.EventList.Clear()
            ' Names are keyed upper-cased through ToUpperAFT, so the first event with a given name
            ' wins. For example, simple events named "Temp" and "TEMP" produce a single combo
            ' item.
            For Each Evt As TransientEventSimple In Me.TransientEventSimpleListLocal.Values
                If Me.EventList.ContainsKey(ToUpperAFT(Evt.Name)) Then
                    Continue For
                Else
                    Me.cmbEvent.Items.Add(Evt.Name)
                    Me.EventList.Add(ToUpperAFT(Evt.Name), Evt)
                End If
            Next
            For Each Evt As TransientEventMultiCondition In Me.TransientEventMultiConditionListLocal.Values
                If SelectedMultiConditionEventNode() Is Nothing Then
                    Continue For
                End If
                ' Leaves out the multi-condition event currently being edited, so it cannot be
                ' chosen as one of its own members.
                If Evt.EventID = SelectedMultiConditionEventNode.GetValue(clIndex) Then
                    Continue For
                Else
                    If Me.EventList.ContainsKey(ToUpperAFT(Evt.Name)) Then
                        Continue For
                    End If
                    Me.cmbEvent.Items.Add(Evt.Name)
                    Me.EventList.Add(ToUpperAFT(Evt.Name), Evt)
                End If
            Next
            If node IsNot Nothing Then

                ' Level 0 is the event name and is not editable. Level 1 is the operator and uses
                ' cmbOperator. Level 2 is a member event and uses cmbEvent.
                If node.Level = 0 Then
                    Me.clEvent.ColumnEdit = Nothing
                    Me.clEvent.OptionsColumn.AllowEdit = False
                ElseIf node.Level = 1 Then
                    Me.clEvent.OptionsColumn.AllowEdit = True
                    Me.clEvent.ColumnEdit = Me.cmbOperator
                ElseIf node.Level = 2 Then
                    Me.clEvent.OptionsColumn.AllowEdit = True
                    Me.clEvent.ColumnEdit = Me.cmbEvent
                End If
                Me.tvw_Events.SelectImageList = Me.ImageList1

                Me.tvw_Events.OptionsView.ShowColumns = False

                Me.cmbOperator.TextEditStyle = TextEditStyles.DisableTextEditor

                Me.cmbEvent.TextEditStyle = TextEditStyles.DisableTextEditor
                Me.CheckNodeImages()

            End If
            ' Raised only on the editable path, after the editors match the focused node.
            RaiseEvent SelectedNodeChanged(node)
        End If
    End Sub

	''' <summary>
	''' Sets images on all three levels. Root nodes get the valid or incomplete multi-condition icon
	''' from clIsValid, and operator nodes get the Oper icon. Member nodes get an icon chosen from
	''' their ID prefix and validity. StateImageIndex -1 means no state image is shown.
	''' </summary>
	Public Sub CheckNodeImages()
		Dim evtNode As TreeListNode
		Dim childNode As TreeListNode
		Dim chilschildNode As TreeListNode
		Dim EventName As String

		For Each evtNode In Me.tvw_Events.Nodes
			EventName = evtNode.GetValue(clEvent)
			If evtNode.GetValue(clIsValid) = True Then
				evtNode.ImageIndex = TreeIconEnum.MultiCondition
				evtNode.SelectImageIndex = TreeIconEnum.MultiCondition
				evtNode.StateImageIndex = -1
			Else
				evtNode.ImageIndex = TreeIconEnum.MultiConditionIncomplete
				evtNode.SelectImageIndex = TreeIconEnum.MultiConditionIncomplete
				evtNode.StateImageIndex = -1
			End If
            If EventName Is Nothing Then EventName = ""
            For Each childNode In evtNode.Nodes
                childNode.ImageIndex = TreeIconEnum.Oper
                childNode.SelectImageIndex = TreeIconEnum.Oper
                childNode.StateImageIndex = -1
                For Each chilschildNode In childNode.Nodes
                    ' For example, a valid "S12" gets Simple and an invalid "M3" gets
                    ' MultiConditionIncomplete. "X000" or 0 matches neither prefix and gets
                    ' NotLinked.
                    If chilschildNode.GetValue(clIndex).ToString.StartsWith("M") Then
                        If chilschildNode.GetValue(clIsValid) = True Then
                            chilschildNode.ImageIndex = TreeIconEnum.MultiCondition
                            chilschildNode.SelectImageIndex = TreeIconEnum.MultiCondition
                            chilschildNode.StateImageIndex = -1
                        Else
                            chilschildNode.ImageIndex = TreeIconEnum.MultiConditionIncomplete
                            chilschildNode.SelectImageIndex = TreeIconEnum.MultiConditionIncomplete
                            chilschildNode.StateImageIndex = -1
                        End If
                    ElseIf chilschildNode.GetValue(clIndex).ToString.StartsWith("S") Then
                        If chilschildNode.GetValue(clIsValid) = True Then
                            chilschildNode.ImageIndex = TreeIconEnum.Simple
                            chilschildNode.SelectImageIndex = TreeIconEnum.Simple
                            chilschildNode.StateImageIndex = -1
                        Else
                            chilschildNode.ImageIndex = TreeIconEnum.SimpleIncomplete
                            chilschildNode.SelectImageIndex = TreeIconEnum.SimpleIncomplete
                            chilschildNode.StateImageIndex = -1
                        End If
                    Else
                        chilschildNode.ImageIndex = TreeIconEnum.NotLinked
                        chilschildNode.SelectImageIndex = TreeIconEnum.NotLinked
                        chilschildNode.StateImageIndex = -1
                    End If
                Next
            Next
		Next
	End Sub

	''' <summary>
	''' Clears only the tree; the local collections are left unchanged.
	''' </summary>
	Friend Sub Clear()
		Me.tvw_Events.Nodes.Clear()
	End Sub

    ''' <summary>
    ''' Adds a root node for the event with one operator child, focuses the root, records it as the
    ''' current event and refreshes the images. Member nodes are added afterwards by AddSimpleEvent.
    ''' </summary>
    Friend Function AddMultiConditionEvent(ByVal Evt As TransientEventMultiCondition) As TreeListNode
        Dim Eventnode As TreeListNode
        Dim OperNode As TreeListNode
        Eventnode = Me.tvw_Events.Nodes.Add(Evt.Name)
        Eventnode.SetValue(clEvent, Evt.Name)
        Eventnode.SetValue(clIndex, Evt.EventID)
        ' opAND becomes "AND" as the node text. The Select then writes the cell values "AND",
        ' "NOT" or "OR", which cmbOperator_Closed and the custom drawing code compare against.
        OperNode = Eventnode.Nodes.Add(Evt.Oper.ToString.Replace("op", ""))
        Select Case Evt.Oper
            Case TransientEventOperatorEnum.opAND
                OperNode.SetValue(clEvent, "AND")
            Case TransientEventOperatorEnum.opNOT
                OperNode.SetValue(clEvent, "NOT")
            Case TransientEventOperatorEnum.opOR
                OperNode.SetValue(clEvent, "OR")
        End Select
        Eventnode.SetValue(clIsValid, Evt.IsValid)
        Eventnode.SetValue(clIndex, Evt.EventID)

        Eventnode.ExpandAll()
        Me.tvw_Events.FocusedNode = Eventnode

        ' Goes through the property setter, so SetEvent finds this root node again by its ID.
        Me.EventMultiConditionCurrentID = Evt.EventID
        Me.CheckNodeImages()
        Return Eventnode
    End Function

    ''' <summary>
    ''' Climbs from whatever node is focused to its root, removes that event from the local
    ''' collection by its ID, and then removes the root node with all of its children.
    ''' </summary>
    Friend Function DeleteMultiConditionEvent() As Boolean
        Dim SelectedEventTreeNode As TreeListNode
        Dim id As String
        SelectedEventTreeNode = Me.SelectedMultiConditionEventNode
        If SelectedEventTreeNode Is Nothing Then
            Exit Function
        End If
        id = CStr(SelectedEventTreeNode.GetValue(clIndex))
        Me.TransientEventMultiConditionListLocal.Remove(id)
        Me.tvw_Events.Nodes.Remove(SelectedEventTreeNode)
    End Function

	''' <summary>
	''' Expects a focused member node at level 2. Its position among the operator node's children is
	''' used to remove the entry at the same position in the Events list.
	''' </summary>
	Friend Function DeleteSimpleEvent() As Boolean
        Dim SelectedEventTreeNode As TreeListNode
        Dim id As String
        SelectedEventTreeNode = Me.SelectedMultiConditionEventNode
        Dim SelectedNode As TreeListNode = Me.tvw_Events.FocusedNode
        If SelectedNode Is Nothing Or SelectedEventTreeNode Is Nothing Then
            Exit Function
        End If
        id = CStr(SelectedEventTreeNode.GetValue(clIndex))
        ' Runs before the node is removed because IndexOf needs the node to still be in the tree.
        ' For example, the focused third member gives index 2, so Events.RemoveAt(2) is called.
        Me.TransientEventMultiConditionListLocal.Item(id).Events.RemoveAt(SelectedEventTreeNode.Nodes(0).Nodes.IndexOf(SelectedNode))

        SelectedEventTreeNode.Nodes(0).Nodes.Remove(SelectedNode)
    End Function

	''' <summary>
	''' Empties the event's Events list, then clears the children of the focused node. With the
	''' operator node focused, those children are exactly the member nodes.
	''' </summary>
	Friend Function DeleteSimpleEventsAll() As Boolean
        Dim SelectedEventTreeNode As TreeListNode
        Dim id As String
        SelectedEventTreeNode = Me.SelectedMultiConditionEventNode
        Dim SelectedNode As TreeListNode = Me.tvw_Events.FocusedNode
        If SelectedNode Is Nothing Or SelectedEventTreeNode Is Nothing Then
            Exit Function
        End If
        id = CStr(SelectedEventTreeNode.GetValue(clIndex))
        Me.TransientEventMultiConditionListLocal.Item(id).Events.Clear()
        SelectedNode.Nodes.Clear()
    End Function

    ''' <summary>
    ''' ParentNode must be a root node whose Nodes(0) is the operator node, because the new member
    ''' is added there. An empty key means a new blank member: "X000" is also appended to Events so
    ''' that list and tree positions stay aligned. A non-empty key is only shown, not added to
    ''' Events.
    ''' </summary>
    Friend Function AddSimpleEvent(ByVal ParentNode As TreeListNode, Optional ByVal key As String = "")
        Dim Eventnode As TreeListNode = ParentNode.Nodes(0).Nodes.Add("")
		Dim id As String = CStr(ParentNode.GetValue(clIndex))
		If key = "" Then
			Me.TransientEventMultiConditionListLocal.Item(id).Events.Add("X000")
			Eventnode.SetValue(clEvent, "No Event Selected")
			Eventnode.SetValue(clIndex, 0)
            Eventnode.SetValue(clIsValid, False)
		Else
			' Parses the part after the prefix. For "X000" it gives 0 and the placeholder text;
			' for "M5" it gives 5, so the multi-condition collection is searched.
			Dim ev As Integer = CInt(key.Substring(1))
			If ev = 0 Then
				Eventnode.SetValue(clEvent, "No Event Selected")
				Eventnode.SetValue(clIndex, "X000")
            ElseIf key.StartsWith("M") Then
                If Me.TransientEventMultiConditionListLocal.ContainsKey(key) Then
                    ' A trailing space is appended to multi-condition names. cmbEvent_DrawItem
                    ' checks for a trailing space when choosing its default icon.
                    Eventnode.SetValue(clEvent, Me.TransientEventMultiConditionListLocal(key).Name & " ")
                    Eventnode.SetValue(clIndex, key)
                Else
                    Eventnode.SetValue(clEvent, "Event Not Found")
                    Eventnode.SetValue(clIndex, "X000")
                End If
                ' The node copies the referenced event's validity; a key not found in the
                ' collection counts as invalid.
                If Me.TransientEventMultiConditionListLocal.ContainsKey(key) Then
                    Eventnode.SetValue(clIsValid, Me.TransientEventMultiConditionListLocal.Item(key).IsValid)
                Else
                    Eventnode.SetValue(clIsValid, False)
                End If
            Else
                If Me.TransientEventSimpleListLocal.ContainsKey(key) Then
                    Eventnode.SetValue(clEvent, Me.TransientEventSimpleListLocal(key).Name)
                    Eventnode.SetValue(clIndex, key)
                Else
                    Eventnode.SetValue(clEvent, "Event Not Found")
                    Eventnode.SetValue(clIndex, "X000")
                End If
                If Me.TransientEventSimpleListLocal.ContainsKey(key) Then
                    Eventnode.SetValue(clIsValid, Me.TransientEventSimpleListLocal.Item(key).IsValid)
                Else
                    Eventnode.SetValue(clIsValid, False)
                End If
            End If
		End If
		ParentNode.ExpandAll()
        Me.CheckNodeImages()
    End Function

    ''' <summary>
    ''' Returns the focused node. If nothing is focused, it first focuses the first root node; it
    ''' returns Nothing only when the tree is empty.
    ''' </summary>
    Friend Function SelectedNode() As TreeListNode
        If tvw_Events.FocusedNode Is Nothing Then
            If tvw_Events.Nodes.Count > 0 Then
                tvw_Events.FocusedNode = tvw_Events.Nodes.Item(0)
            Else
                Return Nothing
            End If
        End If
        Return tvw_Events.FocusedNode

    End Function

	''' <summary>
	''' Climbs from the focused node at level 0, 1 or 2 up to its root node. Like SelectedNode, it
	''' may move focus to the first root node as a side effect.
	''' </summary>
	Friend Function SelectedMultiConditionEventNode() As TreeListNode
		If tvw_Events.FocusedNode Is Nothing Then
			If tvw_Events.Nodes.Count > 0 Then
                tvw_Events.FocusedNode = tvw_Events.Nodes.Item(0)
			Else
				Return Nothing
			End If
		End If
		If tvw_Events.FocusedNode.Level = 0 Then
			Return tvw_Events.FocusedNode
		ElseIf tvw_Events.FocusedNode.Level = 1 Then
			Return tvw_Events.FocusedNode.ParentNode
		ElseIf tvw_Events.FocusedNode.Level = 2 Then
			Return tvw_Events.FocusedNode.ParentNode.ParentNode
		End If
	End Function

	''' <summary>
	''' Rebuilds the whole tree from TransientEventMultiConditionListLocal. Members are added in
	''' Events order, and empty IDs are shown as "X000".
	''' </summary>
	Friend Sub ReloadMultiConditionEvents(ByVal EventToSelect As Integer)
        Me.tvw_Events.Nodes.Clear()
        Dim key As String
        Dim EventNode As TreeListNode
        Dim ev As String

        For Each key In Me.TransientEventMultiConditionListLocal.Keys

            EventNode = AddMultiConditionEvent(TransientEventMultiConditionListLocal.Item(key))
            For Each ev In TransientEventMultiConditionListLocal.Item(key).Events
                AddSimpleEvent(EventNode, If(ev = "", "X000", ev))
            Next
        Next
        ' Each AddMultiConditionEvent call leaves focus on the last root added. Clearing focus
        ' first makes the move to the first root a real change, so FocusedNodeChanged fires even
        ' when the tree has a single root.
        Me.tvw_Events.FocusedNode = Nothing
        If Me.tvw_Events.Nodes.Count > 0 Then Me.tvw_Events.FocusedNode = Me.tvw_Events.Nodes(0)
	End Sub


    ''' <summary>
    ''' PostEditor commits the value chosen in the combo into the cell before it is read. The text
    ''' is then mapped to the operator enum on the collection entry of the owning root. Text other
    ''' than AND, OR or NOT leaves Oper unchanged.
    ''' </summary>
    Private Sub cmbOperator_Closed(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ClosedEventArgs) Handles cmbOperator.Closed
        Me.tvw_Events.PostEditor()
        With tvw_Events.FocusedNode
            Dim SelectedOper As String = CType(.GetValue(clEvent), String)
            Dim MultiConditionNode As TreeListNode = Me.SelectedMultiConditionEventNode
            Select Case SelectedOper
                Case "AND"
                    Me.TransientEventMultiConditionListLocal(CType(MultiConditionNode.GetValue(clIndex), String)).Oper = TransientEventOperatorEnum.opAND
                Case "OR"
                    Me.TransientEventMultiConditionListLocal(CType(MultiConditionNode.GetValue(clIndex), String)).Oper = TransientEventOperatorEnum.opOR
                Case "NOT"
                    Me.TransientEventMultiConditionListLocal(CType(MultiConditionNode.GetValue(clIndex), String)).Oper = TransientEventOperatorEnum.opNOT
            End Select
            Me.CheckIcons(Me.tvw_Events.FocusedNode)
        End With
    End Sub
    Private ReadOnly Property TreeListRealWidth As Integer
        Get
            ' Client width minus the vertical scrollbar width minus 4 pixels. For example, a
            ' 300-pixel client area with a 17-pixel scrollbar gives 279.
            Return Me.tvw_Events.ClientRectangle.Width - Windows.Forms.SystemInformation.VerticalScrollBarWidth - 4
        End Get
    End Property

    Private Sub AdjustColumns()
        clEvent.Width = Me.TreeListRealWidth
    End Sub

    ''' <summary>
    ''' Recomputed on every layout pass so the single column fills the visible width.
    ''' </summary>
    Private Sub tvw_Events_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles tvw_Events.Layout
        AdjustColumns()
    End Sub


    ''' <summary>
    ''' Commits the chosen name and converts it to an event ID through EventList. The ID is written
    ''' into the owning event's Events list at the focused node's position. An unmatched name stores
    ''' "" there, which ReloadMultiConditionEvents later shows as "X000".
    ''' </summary>
    Private Sub cmbEvent_Closed(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ClosedEventArgs) Handles cmbEvent.Closed
        Me.tvw_Events.PostEditor()
        Dim EventID As String
        With tvw_Events.FocusedNode
            Dim EvtNode As TreeListNode = tvw_Events.FocusedNode
            ' The match uses the same upper-cased key that CheckIcons used to build EventList, so
            ' the cell text must equal a combo item name.
            If Me.EventList.ContainsKey(ToUpperAFT(CType(EvtNode.Item(clEvent), String))) Then
                EventID = Me.EventList(ToUpperAFT(CType(EvtNode.Item(clEvent), String))).EventID
            Else
                EventID = ""
            End If

            If EventID = "" Then
                .SetValue(clEvent, "No Event Selected")
                .SetValue(clIndex, 0)
            Else
                ' A numeric part of 0, as in "X000", gives the placeholder text instead of a real
                ' event.
                Dim ev As Integer = CInt(EventID.Substring(1))
                If ev = 0 Then
                    .SetValue(clEvent, "No Event Selected")
                    .SetValue(clIndex, "X000")
                Else
                    .SetValue(clIndex, EventID)
                    If EventID.StartsWith("M") Then
                        .SetValue(clIsValid, Me.TransientEventMultiConditionListLocal.Item(CType(.GetValue(clIndex), String)).IsValid)
                    Else
                        .SetValue(clIsValid, Me.TransientEventSimpleListLocal.Item(CType(.GetValue(clIndex), String)).IsValid)
                    End If


                End If
            End If
            Dim MultiConditionNode As TreeListNode = Me.SelectedMultiConditionEventNode
            ' The focused node's index among the operator node's children is the position in
            ' Events. For example, the second member writes Events(1). AddSimpleEvent makes sure
            ' an entry exists at every position.
            Me.TransientEventMultiConditionListLocal(CType(MultiConditionNode.GetValue(clIndex), String)).Events.Item(.ParentNode.Nodes.IndexOf(tvw_Events.FocusedNode)) = EventID

            Me.CheckIcons(Me.tvw_Events.FocusedNode)
        End With
    End Sub

    ''' <summary>
    ''' Draws each combo item itself: the icon at the item origin and the name 16 pixels to the
    ''' right. Setting Handled stops the default drawing.
    ''' </summary>
    Private Sub cmbEvent_DrawItem(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.ListBoxDrawItemEventArgs) Handles cmbEvent.DrawItem
        Dim r As Rectangle
        Dim img As Image
        r = New Rectangle(e.Bounds.Location.X + 16, e.Bounds.Location.Y, r.Width, r.Height)
        If e.Item.ToString.EndsWith(" ") Then
            img = Me.ImageList1.Images(TreeIconEnum.MultiCondition)
        Else
            img = Me.ImageList1.Images(TreeIconEnum.Simple)
        End If

        ' The icon is chosen from the event's type and validity in EventList, which overrides the
        ' trailing-space choice above. Every item has an entry there because CheckIcons builds
        ' both together.
        If Me.EventList(ToUpperAFT(e.Item.ToString)).IsValid Then
            If Me.EventList(ToUpperAFT(e.Item.ToString)).Type = TransientEventType.MultiCondition Then
                img = Me.ImageList1.Images(TreeIconEnum.MultiCondition)
            Else
                img = Me.ImageList1.Images(TreeIconEnum.Simple)
            End If
        Else
            If Me.EventList(ToUpperAFT(e.Item.ToString)).Type = TransientEventType.MultiCondition Then
                img = Me.ImageList1.Images(TreeIconEnum.MultiConditionIncomplete)
            Else
                img = Me.ImageList1.Images(TreeIconEnum.SimpleIncomplete)
            End If
        End If
        ' States are matched by equality, so only an exact HotLight or Selected value gets the
        ' highlight fill and white text.
        Select Case e.State
            Case DrawItemState.HotLight, DrawItemState.Selected

                e.Graphics.FillRectangle(New SolidBrush(SystemColors.Highlight), e.Bounds)
                e.Graphics.DrawImage(img, e.Bounds.Location)
                e.Graphics.DrawString(e.Item.ToString, Me.Font, Brushes.White, r)

            Case Else

                e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                e.Graphics.DrawImage(img, e.Bounds.Location)
                e.Graphics.DrawString(e.Item.ToString, Me.Font, Brushes.Black, r)

        End Select
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Draws only the operator image resource for AND, OR and NOT, with no text. Any other item is
    ''' marked handled with nothing drawn.
    ''' </summary>
    Private Sub cmbOperator_DrawItem(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.ListBoxDrawItemEventArgs) Handles cmbOperator.DrawItem
        Dim r As Rectangle
        Dim img As Image
        r = New Rectangle(e.Bounds.Location.X, e.Bounds.Location.Y, r.Width, r.Height)

        Select Case e.State

            Case DrawItemState.HotLight, DrawItemState.Selected
                Select Case e.Item.ToString
                    Case "AND"
                        img = My.Resources.RENVEVIA_OPAND
                        e.Graphics.FillRectangle(New SolidBrush(SystemColors.Highlight), e.Bounds)
                        e.Graphics.DrawImage(img, e.Bounds.Location)
                    Case "OR"
                        img = My.Resources.RENVEVIA_OPOR
                        e.Graphics.FillRectangle(New SolidBrush(SystemColors.Highlight), e.Bounds)
                        e.Graphics.DrawImage(img, e.Bounds.Location)
                    Case "NOT"
                        img = My.Resources.RENVEVIA_OPNOT
                        e.Graphics.FillRectangle(New SolidBrush(SystemColors.Highlight), e.Bounds)
                        e.Graphics.DrawImage(img, e.Bounds.Location)
                End Select
            Case Else
                Select Case e.Item.ToString
                    Case "AND"
                        img = My.Resources.RENVEVIA_OPAND
                        e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                        e.Graphics.DrawImage(img, e.Bounds.Location)
                    Case "OR"
                        img = My.Resources.RENVEVIA_OPOR
                        e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                        e.Graphics.DrawImage(img, e.Bounds.Location)
                    Case "NOT"
                        img = My.Resources.RENVEVIA_OPNOT
                        e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                        e.Graphics.DrawImage(img, e.Bounds.Location)
                End Select


        End Select


        e.Handled = True
    End Sub

    ''' <summary>
    ''' Replaces the text of level-1 operator cells with the matching operator image on a white
    ''' background. Other levels are drawn by the tree as usual.
    ''' </summary>
    Private Sub tvw_Events_CustomDrawNodeCell(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.CustomDrawNodeCellEventArgs) Handles tvw_Events.CustomDrawNodeCell
        Dim r As Rectangle
        Dim img As Image
        r = New Rectangle(e.Bounds.Location.X + 16, e.Bounds.Location.Y, r.Width, r.Height)
        If e.Node.Level = 1 Then
            Select Case e.CellText
                Case "AND"
                    img = My.Resources.RENVEVIA_OPAND
                    e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                    e.Graphics.DrawImage(img, e.Bounds.Location)
                Case "OR"
                    img = My.Resources.RENVEVIA_OPOR
                    e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                    e.Graphics.DrawImage(img, e.Bounds.Location)
                Case "NOT"
                    img = My.Resources.RENVEVIA_OPNOT
                    e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                    e.Graphics.DrawImage(img, e.Bounds.Location)
            End Select
            e.Handled = True
        End If

    End Sub

    Private Sub ParentFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        ' Hides the hover hint so it is not left on screen after the hosting form closes.
        Me.ttc.HideHint()
    End Sub

    ''' <summary>
    ''' Stops in design mode before ParentForm is used. Inside EventManagerForm the side panel and
    ''' splitter stay visible; in any other host they are hidden and the tree fills the control.
    ''' </summary>
    Private Sub EventMultiCondition_UC_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        SetFonts(Me)
        If Me.DesignMode Then Exit Sub
        AddHandler Me.ParentForm.FormClosed, AddressOf Me.ParentFormClosed
        If TypeOf Me.ParentForm Is EventManagerForm Then Exit Sub
        Me.Panel1.Visible = False
        Me.Splitter1.Visible = False
        Me.tvw_Events.Dock = DockStyle.Fill
    End Sub

    Private Sub EventMultiCondition_UC_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
    End Sub
    Private Sub tvw_Events_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvw_Events.MouseLeave
        Me.ttc.HideHint()
    End Sub
    ''' <summary>
    ''' sTooltip holds the latest summary text built in FocusedNodeChanged, and sTooltipLast holds
    ''' the text last shown as a hint. When they are equal, mouse moves do not show the hint again.
    ''' </summary>
    Dim sTooltip As String = ""
    Dim sTooltipLast As String = ""
    Private Sub tvw_Events_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvw_Events.MouseEnter
        If TypeOf Me.ParentForm Is EventManagerForm Then Exit Sub
        ' A value that differs from the current text, so entering the tree always shows the hint
        ' once.
        sTooltipLast = "xxxxx"
        ShowTooltip()
    End Sub
    Private Sub tvw_Events_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvw_Events.MouseMove
        If TypeOf Me.ParentForm Is EventManagerForm Then Exit Sub
        If sTooltip = sTooltipLast Then Exit Sub
        ShowTooltip()
    End Sub

    ''' <summary>
    ''' Shows the formatted summary at the control's right edge, 20 pixels above its top, in screen
    ''' coordinates. It does nothing when no root node is available.
    ''' </summary>
    Public Sub ShowTooltip()
        Dim node As TreeListNode = Me.SelectedMultiConditionEventNode
        If node Is Nothing Then Exit Sub
        If node.GetValue(clIndex) Is Nothing Then Exit Sub
        Me.ttc.ShowHint(getHTML, Me.PointToScreen(New Point(Me.Width, -20)))
        sTooltipLast = sTooltip

    End Sub

    ''' <summary>
    ''' Converts the plain summary into DevExpress HTML-style markup. Lines are split on carriage
    ''' returns and line feeds are removed. Operator lines are bolded and coloured: AND green, NOT
    ''' and AND NOT red, OR blue. Lines containing character 21 have it removed and are bolded. For
    ''' example, "Temp" CR LF "AND" becomes
    ''' "Temp&lt;br&gt;&lt;b&gt;&lt;color=green&gt;AND&lt;/color&gt;&lt;/b&gt;".
    ''' </summary>
    Public Function getHTML() As String
        Dim node As TreeListNode = Me.SelectedMultiConditionEventNode
        If node Is Nothing Then Return ""
        If node.GetValue(clIndex) Is Nothing Then Return ""
        Dim strArray() As String = sTooltip.Split(vbCrLf)
        For i As Integer = 0 To strArray.Length - 1
            strArray(i) = strArray(i).Replace(Convert.ToChar(10), "")

            ' Trim is used only for the comparison; the wrapped text keeps its original spacing.
            If strArray(i).Trim = "AND" Or strArray(i).Trim = "OR" Or strArray(i).Trim = "NOT" Or strArray(i).Trim = "AND NOT" Then
                If strArray(i).Trim = "AND" Then
                    strArray(i) = "<b><color=green>" & strArray(i) & "</color></b>"
                ElseIf strArray(i).Trim = "AND NOT" Or strArray(i).Trim = "NOT" Then
                    strArray(i) = "<b><color=Red>" & strArray(i) & "</color></b>"
                ElseIf strArray(i).Trim = "OR" Then
                    strArray(i) = "<b><color=Blue>" & strArray(i) & "</color></b>"
                Else
                    strArray(i) = "<b>" & strArray(i) & "</b>"
                End If
            ElseIf strArray(i).Contains(Convert.ToChar(21)) Then
                strArray(i) = "<b>" & strArray(i).Replace(Convert.ToChar(21), "") & "</b>"
            Else
                strArray(i) = strArray(i)
            End If
        Next
        Return String.Join("<br>", strArray)
    End Function


    ''' <summary>
    ''' Rebuilds the editors for the new node, then records the owning root's ID directly in the
    ''' backing field, which skips the SetEvent refocus in the setter. If the summary call returns
    ''' Nothing, the previous tooltip and label text stay as they were.
    ''' </summary>
    Private Sub tvw_Params_FocusedNodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles tvw_Events.FocusedNodeChanged
        Me.CheckIcons(e.Node)

        Dim node As TreeListNode = Me.SelectedMultiConditionEventNode
        If node Is Nothing Then
            Me.mVarEventMultiConditionCurrentID = CStr(0)
        ElseIf node.GetValue(clIndex) Is Nothing Then
            Me.mVarEventMultiConditionCurrentID = CStr(0)
        Else
            Me.mVarEventMultiConditionCurrentID = CType(node.GetValue(clIndex), String)
            ' The root's ID must exist in the local collection, because Item is read without
            ' checking.
            Dim HTML As String = TransientEventMod.GetMultiConditionEventInfo(Me.TransientEventMultiConditionListLocal.Item(CType(node.GetValue(clIndex), String)), 1, Me.TransientEventSimpleListLocal, Me.TransientEventMultiConditionListLocal)
            If HTML Is Nothing Then Exit Sub
            sTooltip = HTML

            Me.lblHTML.Appearance.TextOptions.WordWrap = WordWrap.Wrap
            Me.lblHTML.Appearance.Options.UseTextOptions = True
            ' HTML strings must be allowed so the tags added by getHTML are rendered rather than
            ' shown as text.
            lblHTML.AllowHtmlString = True
            lblHTML.Text = getHTML()
        End If
    End Sub

End Class
