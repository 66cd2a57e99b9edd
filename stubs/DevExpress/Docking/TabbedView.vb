' Stand-in for DevExpress XtraBars Docking2010.Views.Tabbed: TabbedView, Document, DocumentGroup and
' DockingContainer. The view shows each document group as a WinForms TabControl inside the manager's
' DocumentsHost (a second group, made with CreateNewDocumentGroup, sits beside or below the first in
' a SplitContainer). Selecting a tab activates its document (TabMouseActivating may refuse, as may the
' document's AllowActivate); the Controller activates, moves, closes and floats documents; right-
' clicking a tab raises PopupMenuShowing with a menu the handlers fill; the group's custom header
' buttons are shown on a strip beside the tabs and raise CustomHeaderButtonClick.
Imports System.ComponentModel

Namespace DevExpress.XtraBars.Docking2010.Views.Tabbed

    ''' <summary>A document of a tabbed view.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class Document
        Inherits BaseDocument

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    ''' <summary>Settings of one document group.</summary>
    Public Class DocumentGroupProperties
        ''' <summary>
        ''' None of these three per-group settings is read anywhere in this stub, so every group
        ''' follows the view-wide DocumentGroupProperties. In DevExpress, a value other than Default
        ''' overrides the view's setting for this group alone.
        ''' </summary>
        Public Property ShowDocumentSelectorButton As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Public Property AllowClose As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Public Property ShowTabHeader As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
    End Class

    ''' <summary>The documents of a group, in tab order.</summary>
    Public Class DocumentCollection
        Inherits System.Collections.ObjectModel.Collection(Of Document)

        Friend Owner As DocumentGroup

        Public Sub AddRange(documents As Document())
            For Each d In documents
                If Not Contains(d) Then Add(d)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Document)
            MyBase.InsertItem(index, item)
            Owner?.View?.GroupChanged(Owner)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            Owner?.View?.GroupChanged(Owner)
        End Sub
    End Class

    ''' <summary>A set of documents shown as the tabs of one TabControl.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class DocumentGroup
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly _items As New DocumentCollection()
        Friend View As TabbedView
        Friend Tabs As TabControl

        Public Sub New()
            _items.Owner = Me
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container?.Add(Me)
        End Sub

        Public ReadOnly Property Items As DocumentCollection
            Get
                Return _items
            End Get
        End Property

        Public ReadOnly Property Properties As New DocumentGroupProperties()

        ''' <summary>How this group shares space with the group it was split off (Vertical: side by side).</summary>
        Friend Property SplitOrientation As Orientation = Orientation.Vertical

        ''' <summary>The groups split off this one, in order: the first takes its half of the whole space.</summary>
        Friend ReadOnly Splits As New List(Of DocumentGroup)

        ''' <summary>The document whose tab is selected in this group.</summary>
        Public ReadOnly Property SelectedDocument As Document
            Get
                If Tabs Is Nothing OrElse Tabs.SelectedTab Is Nothing Then Return _items.FirstOrDefault()
                Return TryCast(Tabs.SelectedTab.Tag, Document)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class DocumentGroupCollection
        Inherits System.Collections.ObjectModel.Collection(Of DocumentGroup)

        Public Sub AddRange(groups As DocumentGroup())
            For Each g In groups
                If Not Contains(g) Then Add(g)
            Next
        End Sub
    End Class

    ''' <summary>A node of the view's layout tree holding one element (a document group).</summary>
    Public Class DockingContainer
        Public Property Element As DocumentGroup
        Public Property Orientation As Orientation = Orientation.Horizontal
        Public ReadOnly Property Nodes As New DockingContainerCollection()
    End Class

    Public Class DockingContainerCollection
        Inherits System.Collections.ObjectModel.Collection(Of DockingContainer)

        Public Sub AddRange(nodes As DockingContainer())
            For Each n In nodes
                Add(n)
            Next
        End Sub
    End Class

    ''' <summary>View-wide settings of the document groups: where the tabs are and which buttons they show.</summary>
    Public Class DocumentGroupPropertiesDefaults
        Private ReadOnly _view As TabbedView
        Private _headerLocation As DevExpress.XtraTab.TabHeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Top
        Private _showTabHeader As Boolean = True
        Private ReadOnly _customHeaderButtons As New CustomHeaderButtonCollection()

        Friend Sub New(view As TabbedView)
            _view = view
            AddHandler _customHeaderButtons.Changed, Sub() _view.LayoutHost()
        End Sub

        Public Property HeaderLocation As DevExpress.XtraTab.TabHeaderLocation
            Get
                Return _headerLocation
            End Get
            Set(value As DevExpress.XtraTab.TabHeaderLocation)
                _headerLocation = value
                _view.LayoutHost()
            End Set
        End Property

        ''' <summary>
        ''' HeaderOrientation, HeaderButtons and HeaderButtonsShowMode are only stored in this stub
        ''' and change nothing on screen. In DevExpress they set the text orientation of the tab
        ''' headers and which header buttons appear, such as close and page-list buttons, and when.
        ''' </summary>
        Public Property HeaderOrientation As DevExpress.XtraTab.TabOrientation
        Public Property HeaderButtons As DevExpress.XtraTab.TabButtons
        Public Property HeaderButtonsShowMode As DevExpress.XtraTab.TabButtonShowMode
        ''' <summary>
        ''' This flag is never read in this stub, so no document selector button is ever drawn. In
        ''' DevExpress it shows or hides that button in each group's header.
        ''' </summary>
        Public Property ShowDocumentSelectorButton As Boolean = True

        Public Property ShowTabHeader As Boolean
            Get
                Return _showTabHeader
            End Get
            Set(value As Boolean)
                _showTabHeader = value
                _view.LayoutHost()
            End Set
        End Property

        Public ReadOnly Property CustomHeaderButtons As CustomHeaderButtonCollection
            Get
                Return _customHeaderButtons
            End Get
        End Property
    End Class

    Public Class CustomHeaderButtonCollection
        Inherits System.Collections.ObjectModel.Collection(Of DevExpress.XtraTab.Buttons.CustomHeaderButton)

        Friend Event Changed As Action

        Protected Overrides Sub InsertItem(index As Integer, item As DevExpress.XtraTab.Buttons.CustomHeaderButton)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed()
        End Sub
    End Class

    ''' <summary>View-wide document permissions.</summary>
    Public Class DocumentPropertiesDefaults
        ''' <summary>
        ''' Of these four view-wide defaults, this stub reads only AllowFloatOnDoubleClick, and only
        ''' in Tabs_MouseDoubleClick. AllowClose, AllowFloat and AllowActivate have no effect, so a
        ''' document whose own property is Default can always be closed, floated and activated here.
        ''' In DevExpress, a document's Default value falls back to these view-wide values.
        ''' </summary>
        Public Property AllowFloatOnDoubleClick As Boolean = True
        Public Property AllowClose As Boolean = True
        Public Property AllowFloat As Boolean = True
        Public Property AllowActivate As Boolean = True
    End Class

    ''' <summary>Appearances of the tab headers and page area.</summary>
    Public Class TabbedViewPageAppearance
        ''' <summary>
        ''' Of these appearances, only Header is applied, and only its font, in ApplyHeader. In
        ''' DevExpress, the active, disabled, hot-tracked and selected header appearances and the
        ''' page client appearance are all painted.
        ''' </summary>
        Public ReadOnly Property Header As New DevExpress.Utils.AppearanceObject()
        Public ReadOnly Property HeaderActive As New DevExpress.Utils.AppearanceObject()
        Public ReadOnly Property HeaderDisabled As New DevExpress.Utils.AppearanceObject()
        Public ReadOnly Property HeaderHotTracked As New DevExpress.Utils.AppearanceObject()
        Public ReadOnly Property HeaderSelected As New DevExpress.Utils.AppearanceObject()
        Public ReadOnly Property PageClient As New DevExpress.Utils.AppearanceObject()
    End Class

    ''' <summary>Commands on the documents of a tabbed view.</summary>
    Public Class TabbedViewController
        Private ReadOnly _view As TabbedView

        Friend Sub New(view As TabbedView)
            _view = view
        End Sub

        Public ReadOnly Property View As TabbedView
            Get
                Return _view
            End Get
        End Property

        Public Function Activate(document As BaseDocument) As Boolean
            Return _view.ActivateDoc(document)
        End Function

        Public Function Close(document As BaseDocument) As Boolean
            Return _view.CloseDocument(document)
        End Function

        ''' <summary>
        ''' This closes the documents one by one and keeps going past any that DocumentClosing
        ''' refuses. The result is False when any document stays open.
        ''' </summary>
        Public Function CloseAll() As Boolean
            Dim all = _view.AllDocuments().ToList()
            Dim result = True
            For Each d In all
                result = _view.CloseDocument(d) AndAlso result
            Next
            Return result
        End Function

        Public Function CloseAllButThis(document As BaseDocument) As Boolean
            Dim all = _view.AllDocuments().Where(Function(d) d IsNot document).ToList()
            Dim result = True
            For Each d In all
                result = _view.CloseDocument(d) AndAlso result
            Next
            Return result
        End Function

        Public Function Float(document As BaseDocument) As Boolean
            Return _view.FloatDocument(document)
        End Function

        Public Function Dock(document As BaseDocument) As Boolean
            Return _view.DockDocument(document)
        End Function

        ''' <summary>Moves a document to a tab position of its group.</summary>
        Public Function Move(document As BaseDocument, index As Integer) As Boolean
            Return _view.MoveDocument(document, index)
        End Function

        ''' <summary>Puts every document back in one group.</summary>
        Public Sub ResetLayout()
            _view.ResetGroups()
        End Sub

        ''' <summary>Moves the document into a new group beside (Vertical) or below (Horizontal) the first.</summary>
        Public Function CreateNewDocumentGroup(document As BaseDocument, orientation As Orientation) As Boolean
            Return _view.NewGroup(document, orientation)
        End Function

        ''' <summary>Moves the document into the next group (toNext) or the previous one.</summary>
        Public Function MoveToDocumentGroup(document As BaseDocument, toNext As Boolean) As Boolean
            Return _view.MoveToNeighbourGroup(document, toNext)
        End Function

        ''' <summary>Opens the view's context menu at a point of the view's container.</summary>
        Public Sub ShowContextMenu(point As Point)
            _view.ShowMenu(_view.ActiveDocumentInternal, point, True)
        End Sub

        Public Sub ShowContextMenu(document As BaseDocument, point As Point)
            _view.ShowMenu(document, point, False)
        End Sub
    End Class

    ''' <summary>Shows the documents as tabs.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class TabbedView
        Inherits BaseView

        Private ReadOnly _documents As New BaseDocumentCollection()
        Private ReadOnly _groups As New DocumentGroupCollection()
        Private ReadOnly _floatDocuments As New BaseDocumentCollection()
        Private ReadOnly _parked As New Dictionary(Of DevExpress.XtraBars.Docking.DockPanel, BaseDocument)
        Private ReadOnly _hiddenPanels As New Dictionary(Of DevExpress.XtraBars.Docking.DockPanel, Integer)
        Private ReadOnly _controller As TabbedViewController
        Private ReadOnly _groupDefaults As DocumentGroupPropertiesDefaults
        Private ReadOnly _appearancePage As New TabbedViewPageAppearance()
        Private ReadOnly _rootContainer As New DockingContainer()
        Private _host As DocumentsHost
        Private _headerStrip As ToolStrip
        Private ReadOnly _splits As New List(Of SplitContainer)
        Private _updating As Integer
        Private _activeFloat As BaseDocument
        Private _selectingByCode As Boolean
        Private _initializing As Integer

        Public Event DocumentActivated As DocumentEventHandler
        Public Event DocumentDeactivated As DocumentEventHandler
        Public Event DocumentClosing As DocumentCancelEventHandler
        Public Event DocumentClosed As DocumentEventHandler
        Public Event ControlReleasing As ControlReleasingEventHandler
        Public Event BeginFloating As DocumentCancelEventHandler
        Public Event Floating As DocumentEventHandler
        Public Event EndFloating As DocumentEventHandler
        Public Event EndDocking As DocumentEventHandler
        Public Event TabMouseActivating As DocumentCancelEventHandler
        Public Event PopupMenuShowing As PopupMenuShowingEventHandler
        Public Event CustomHeaderButtonClick As CustomHeaderButtonEventHandler
        Public Event Layout As EventHandler

        Public Sub New()
            _controller = New TabbedViewController(Me)
            _groupDefaults = New DocumentGroupPropertiesDefaults(Me)
            AddHandler _documents.ItemAdded, AddressOf Documents_ItemAdded
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container?.Add(Me)
        End Sub

        Public ReadOnly Property Documents As BaseDocumentCollection
            Get
                Return _documents
            End Get
        End Property

        Public ReadOnly Property DocumentGroups As DocumentGroupCollection
            Get
                Return _groups
            End Get
        End Property

        ''' <summary>Documents floating in windows of their own.</summary>
        Public ReadOnly Property FloatDocuments As BaseDocumentCollection
            Get
                Return _floatDocuments
            End Get
        End Property

        ''' <summary>Documents of dock panels that float now.</summary>
        Public ReadOnly Property FloatPanels As BaseDocumentCollection
            Get
                Dim c As New BaseDocumentCollection()
                For Each kv In _parked
                    If kv.Key.FloatForm IsNot Nothing Then c.Add(kv.Value)
                Next
                Return c
            End Get
        End Property

        Public ReadOnly Property Controller As TabbedViewController
            Get
                Return _controller
            End Get
        End Property

        Public ReadOnly Property DocumentGroupProperties As DocumentGroupPropertiesDefaults
            Get
                Return _groupDefaults
            End Get
        End Property

        Public ReadOnly Property DocumentProperties As New DocumentPropertiesDefaults()

        Public ReadOnly Property AppearancePage As TabbedViewPageAppearance
            Get
                Return _appearancePage
            End Get
        End Property

        ''' <summary>
        ''' Nothing in this stub fills this node or reads it back; the group layout is kept in each
        ''' DocumentGroup's Splits list. In DevExpress, the root container's nodes describe how the
        ''' document groups are arranged.
        ''' </summary>
        Public ReadOnly Property RootContainer As DockingContainer
            Get
                Return _rootContainer
            End Get
        End Property

        ''' <summary>
        ''' EnableFreeLayoutMode and UseDocumentSelector are only stored in this stub and change no
        ''' behaviour.
        ''' </summary>
        Public Property EnableFreeLayoutMode As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Public Property UseDocumentSelector As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        ''' <summary>
        ''' This value is never read in this stub. Every floated document gets a plain Form of its
        ''' own, even when DocumentsHost is chosen; in DevExpress, that choice floats documents
        ''' inside a documents host window instead.
        ''' </summary>
        Public Property FloatingDocumentContainer As FloatingDocumentContainer = FloatingDocumentContainer.SingleDocument

        ''' <summary>The document last activated; before any activation, the selected tab of the first group.</summary>
        Public ReadOnly Property ActiveDocument As BaseDocument
            Get
                If ActiveDocumentInternal Is Nothing Then
                    Dim g = _groups.FirstOrDefault(Function(x) x.Tabs IsNot Nothing AndAlso x.Tabs.SelectedTab IsNot Nothing)
                    If g IsNot Nothing Then Return TryCast(g.Tabs.SelectedTab.Tag, BaseDocument)
                End If
                Return ActiveDocumentInternal
            End Get
        End Property

        Public ReadOnly Property ActiveFloatDocument As BaseDocument
            Get
                Return _activeFloat
            End Get
        End Property

        ''' <summary>Screen-independent bounds of the view: the client area of its host.</summary>
        Public ReadOnly Property Bounds As Rectangle
            Get
                If _host Is Nothing Then Return Rectangle.Empty
                Return _host.Bounds
            End Get
        End Property

        Public Sub BeginUpdate()
            _updating += 1
            _host?.SuspendLayout()
        End Sub

        Public Sub EndUpdate()
            If _updating > 0 Then _updating -= 1
            If _updating = 0 AndAlso _host IsNot Nothing Then
                _host.ResumeLayout()
                RaiseEvent Layout(Me, EventArgs.Empty)
            End If
        End Sub

        Public Overrides Sub BeginInit()
            _initializing += 1
        End Sub

        Public Overrides Sub EndInit()
            If _initializing > 0 Then _initializing -= 1
        End Sub

        ''' <summary>Adds a control as a new document and shows it as a tab.</summary>
        Public Function AddDocument(control As Control) As BaseDocument
            Dim doc As New Document()
            doc.Control = control
            doc.Caption = control.Text
            _documents.Add(doc)
            Return doc
        End Function

        Public Function AddDocument(control As Control, caption As String) As BaseDocument
            Dim doc = AddDocument(control)
            doc.Caption = caption
            Return doc
        End Function

        Friend Function AllDocuments() As IEnumerable(Of BaseDocument)
            Return _documents.Concat(_floatDocuments).ToList()
        End Function

        ' ---------- host and tab controls ----------

        Friend Overrides Sub AttachTo(container As Control)
            If _host Is Nothing Then
                _host = New DocumentsHost()
                _headerStrip = New ToolStrip() With {.GripStyle = ToolStripGripStyle.Hidden, .Dock = DockStyle.Top, .Visible = False}
                _host.Controls.Add(_headerStrip)
                AddHandler _host.Resize, Sub(s, e) RaiseEvent Layout(Me, EventArgs.Empty)
            End If
            If _host.Parent IsNot container Then
                container.Controls.Add(_host)
                _host.BringToFront()
            End If
            If _groups.Count = 0 Then
                Dim g As New DocumentGroup()
                _groups.Add(g)
            End If
            ' Documents the designer listed are placed in the groups that name them, the rest in the first group.
            For Each d In _documents.ToArray()
                ResolveDocument(d)
            Next
            LayoutHost()
            AppearanceChanged()
        End Sub

        Private Sub Documents_ItemAdded(doc As BaseDocument)
            doc.View = Me
            If _host IsNot Nothing Then ResolveDocument(doc)
        End Sub

        ''' <summary>Finds a document's control (a dock panel named by ControlName) and shows its tab.</summary>
        Private Sub ResolveDocument(doc As BaseDocument)
            doc.View = Me
            If doc.HostedControl Is Nothing AndAlso Not String.IsNullOrEmpty(doc.ControlName) Then
                For Each dm In DevExpress.XtraBars.Docking.DockManager.AllManagers()
                    If Manager Is Nothing OrElse DocumentManager.FindFor(dm) IsNot Manager Then Continue For
                    Dim p = dm.Panels.FirstOrDefault(Function(x) String.Equals(x.Name, doc.ControlName, StringComparison.OrdinalIgnoreCase))
                    If p IsNot Nothing Then
                        doc.Control = p
                        p.Host = Me
                        If String.IsNullOrEmpty(doc.Caption) Then doc.Caption = p.Text
                        Exit For
                    End If
                Next
            End If
            If doc.HostedControl Is Nothing Then Return
            Dim panel = TryCast(doc.HostedControl, DevExpress.XtraBars.Docking.DockPanel)
            If panel IsNot Nothing Then
                panel.Host = Me
                If Not panel.DockedAsTabbedDocument Then
                    ' Listed as a document, so it is shown as one.
                    panel.DockedAsTabbedDocument = True
                    Return
                End If
            End If
            If doc.IsFloating Then Return
            Dim group = GroupOf(doc)
            If group Is Nothing Then
                group = _groups(0)
                If TypeOf doc Is Document Then group.Items.Add(CType(doc, Document))
            End If
            EnsurePage(group, doc)
        End Sub

        Private Function GroupOf(doc As BaseDocument) As DocumentGroup
            Return _groups.FirstOrDefault(Function(g) g.Items.Contains(TryCast(doc, Document)))
        End Function

        Private Function PageOf(doc As BaseDocument) As TabPage
            For Each g In _groups
                If g.Tabs Is Nothing Then Continue For
                For Each p As TabPage In g.Tabs.TabPages
                    If p.Tag Is doc Then Return p
                Next
            Next
            Return Nothing
        End Function

        Private Function MakeTabs(group As DocumentGroup) As TabControl
            ' Each group is a standard WinForms TabControl in this stub, so tab headers look and
            ' behave like the system control. DevExpress paints its own skinned tab headers
            ' instead.
            Dim tabs As New TabControl() With {.Dock = DockStyle.Fill, .HotTrack = True, .ShowToolTips = True}
            tabs.Tag = tabs.ItemSize
            group.Tabs = tabs
            group.View = Me
            AddHandler tabs.Selecting, AddressOf Tabs_Selecting
            AddHandler tabs.Selected, AddressOf Tabs_Selected
            AddHandler tabs.MouseUp, AddressOf Tabs_MouseUp
            AddHandler tabs.MouseDoubleClick, AddressOf Tabs_MouseDoubleClick
            Dim images As New ImageList() With {.ColorDepth = ColorDepth.Depth32Bit, .ImageSize = New Size(16, 16)}
            tabs.ImageList = images
            Return tabs
        End Function

        Private Sub EnsurePage(group As DocumentGroup, doc As BaseDocument)
            If group.Tabs Is Nothing Then MakeTabs(group)
            Dim page = PageOf(doc)
            If page Is Nothing Then
                page = New TabPage() With {.Tag = doc}
                Dim ctl = doc.HostedControl
                If ctl IsNot Nothing Then
                    If TypeOf ctl Is Form Then
                        Dim f = CType(ctl, Form)
                        If f.IsMdiChild Then f.MdiParent = Nothing
                        f.TopLevel = False
                        f.FormBorderStyle = FormBorderStyle.None
                        f.Visible = True
                    End If
                    ctl.Parent = page
                    ctl.Dock = DockStyle.Fill
                    Dim panel = TryCast(ctl, DevExpress.XtraBars.Docking.DockPanel)
                    If panel IsNot Nothing Then panel.SetBaseDock(DockStyle.Fill)
                    ctl.Visible = panel Is Nothing OrElse Not _hiddenPanels.ContainsKey(panel)
                End If
                Dim index = Math.Min(group.Items.IndexOf(TryCast(doc, Document)), group.Tabs.TabPages.Count)
                If index < 0 Then index = group.Tabs.TabPages.Count
                _selectingByCode = True
                Try
                    group.Tabs.TabPages.Insert(index, page)
                Finally
                    _selectingByCode = False
                End Try
            End If
            DocumentChanged(doc)
            LayoutHost()
        End Sub

        Friend Overrides Sub DocumentChanged(doc As BaseDocument)
            Dim page = PageOf(doc)
            If page IsNot Nothing Then
                If TypeOf page.Parent Is TabControl Then ApplyHeader(CType(page.Parent, TabControl))
                page.Text = doc.Caption
                page.ToolTipText = If(doc.Tag IsNot Nothing, doc.Tag.ToString(), doc.Tooltip)
                Dim tabs = TryCast(page.Parent, TabControl)
                If tabs IsNot Nothing Then
                    If doc.Image IsNot Nothing Then
                        Dim key = "img" & doc.GetHashCode().ToString()
                        If tabs.ImageList.Images.ContainsKey(key) Then tabs.ImageList.Images.RemoveByKey(key)
                        tabs.ImageList.Images.Add(key, doc.Image)
                        page.ImageKey = key
                    Else
                        page.ImageKey = Nothing
                    End If
                End If
            End If
            If doc.FloatWindow IsNot Nothing Then doc.FloatWindow.Text = doc.Caption
        End Sub

        Friend Sub GroupChanged(group As DocumentGroup)
            If _host Is Nothing Then Return
            For Each d In group.Items.ToArray()
                If _documents.Contains(d) AndAlso Not d.IsFloating Then EnsurePage(group, d)
            Next
        End Sub

        ''' <summary>Places the group tab controls (nested split panes: each group shares the space of the group it was split off) and the header-button strip in the host.</summary>
        Friend Sub LayoutHost()
            If _host Is Nothing Then Return
            For Each g In _groups
                If g.Tabs IsNot Nothing Then ApplyHeader(g.Tabs)
            Next
            _host.SuspendLayout()
            ' Take every tab control out of the old panes, then drop the panes.
            For Each g In _groups
                If g.Tabs IsNot Nothing Then g.Tabs.Parent = Nothing
            Next
            For Each sc In _splits
                sc.Parent = Nothing
                sc.Dispose()
            Next
            _splits.Clear()
            If _groups.Count > 0 AndAlso _groups(0).Tabs IsNot Nothing Then PlaceGroup(_groups(0), _host, 0)
            For Each g In _groups
                If g.Tabs IsNot Nothing Then ShowSelectedPage(g.Tabs)
            Next
            _host.ResumeLayout()
            For Each sc In _splits
                Dim size = If(sc.Orientation = Orientation.Vertical, sc.Width, sc.Height)
                If size > 2 * sc.Panel1MinSize + sc.SplitterWidth Then sc.SplitterDistance = Math.Max(sc.Panel1MinSize, (size - sc.SplitterWidth) \ 2)
            Next
            ' The custom header buttons go on one ToolStrip docked at the top or bottom of the
            ' whole host, shared by all groups. In DevExpress they appear inside each group's tab
            ' header. A click always reports the view's active document, whatever group the mouse
            ' is over.
            _headerStrip.Items.Clear()
            For Each b In _groupDefaults.CustomHeaderButtons
                Dim btn = b
                Dim item As New ToolStripButton(btn.Caption) With {.ToolTipText = btn.ToolTip, .Image = btn.Image}
                item.DisplayStyle = If(item.Image Is Nothing, ToolStripItemDisplayStyle.Text, ToolStripItemDisplayStyle.Image)
                AddHandler item.Click, Sub(s, e) RaiseEvent CustomHeaderButtonClick(Me, New CustomHeaderButtonEventArgs(btn, ActiveDocumentInternal))
                _headerStrip.Items.Add(item)
            Next
            _headerStrip.Visible = _groupDefaults.ShowTabHeader AndAlso _headerStrip.Items.Count > 0
            _headerStrip.Dock = If(_groupDefaults.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom, DockStyle.Bottom, DockStyle.Top)
            _headerStrip.SendToBack()
        End Sub

        ''' <summary>Mono's TabControl hides each page it is given and keeps its selected index when a page is
        ''' inserted in front: the page now selected there stays hidden, and the one shown before stays shown
        ''' over the next selected. The selected page alone is shown (through SetVisibleCore: Mono's
        ''' TabPage.Visible setter does nothing).</summary>
        Private Shared Sub ShowSelectedPage(tabs As TabControl)
            If tabs.SelectedTab Is Nothing OrElse Not tabs.Visible Then Return
            For Each page As TabPage In tabs.TabPages
                If page.Visible <> (page Is tabs.SelectedTab) Then GetType(Control).GetMethod("SetVisibleCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(page, New Object() {page Is tabs.SelectedTab})
            Next
        End Sub

        Private Function IsShown(g As DocumentGroup) As Boolean
            Return g.Tabs IsNot Nothing AndAlso (g Is _groups(0) OrElse g.Tabs.TabPages.Count > 0)
        End Function

        ''' <summary>The shown groups split off a group (those of a group not shown stand in its place).</summary>
        Private Function ShownSplits(g As DocumentGroup) As List(Of DocumentGroup)
            Dim result As New List(Of DocumentGroup)
            For Each k In g.Splits
                If IsShown(k) Then result.Add(k) Else result.AddRange(ShownSplits(k))
            Next
            Return result
        End Function

        ''' <summary>Places a group and the groups split off it from the index first on: that split takes
        ''' the second half of the area, the group with its later splits the first.</summary>
        Private Sub PlaceGroup(g As DocumentGroup, area As Control, first As Integer)
            Dim kids = ShownSplits(g)
            If first >= kids.Count Then
                area.Controls.Add(g.Tabs)
                g.Tabs.BringToFront()
                Return
            End If
            Dim sc As New SplitContainer() With {.Dock = DockStyle.Fill, .Orientation = kids(first).SplitOrientation}
            area.Controls.Add(sc)
            sc.BringToFront()
            _splits.Add(sc)
            PlaceGroup(g, sc.Panel1, first + 1)
            PlaceGroup(kids(first), sc.Panel2, 0)
        End Sub

        Private Sub ApplyHeader(tabs As TabControl)
            Select Case _groupDefaults.HeaderLocation
                Case DevExpress.XtraTab.TabHeaderLocation.Bottom : tabs.Alignment = TabAlignment.Bottom
                Case DevExpress.XtraTab.TabHeaderLocation.Left : tabs.Alignment = TabAlignment.Left
                Case DevExpress.XtraTab.TabHeaderLocation.Right : tabs.Alignment = TabAlignment.Right
                Case Else : tabs.Alignment = TabAlignment.Top
            End Select
            Dim startSize = If(TypeOf tabs.Tag Is Size, CType(tabs.Tag, Size), tabs.ItemSize)
            If _groupDefaults.ShowTabHeader Then
                tabs.Appearance = TabAppearance.Normal
                ' A tab width set on the documents makes every header of the group that wide.
                Dim width = tabs.TabPages.Cast(Of TabPage)().Select(Function(p) If(TryCast(p.Tag, BaseDocument)?.Properties.TabWidth, 0)).DefaultIfEmpty(0).Max()
                If width > 0 Then
                    tabs.SizeMode = TabSizeMode.Fixed
                    tabs.ItemSize = New Size(width, startSize.Height)
                ElseIf tabs.SizeMode = TabSizeMode.Fixed Then
                    tabs.SizeMode = TabSizeMode.Normal
                    tabs.ItemSize = startSize
                End If
            Else
                ' Tabs without headers: the strip of headers is squeezed to nothing.
                tabs.Appearance = TabAppearance.FlatButtons
                tabs.SizeMode = TabSizeMode.Fixed
                tabs.ItemSize = New Size(0, 1)
            End If
            Dim header = _appearancePage.Header
            If header.Options.UseFont Then tabs.Font = header.Font
        End Sub

        Protected Overrides Sub AppearanceChanged()
            If _host Is Nothing Then Return
            If Appearance.Options.UseBackColor AndAlso Appearance.BackColor <> Color.Transparent Then _host.BackColor = Appearance.BackColor
        End Sub

        ' ---------- activation ----------

        Private Sub Tabs_Selecting(sender As Object, e As TabControlCancelEventArgs)
            If _selectingByCode OrElse e.TabPage Is Nothing Then Return
            Dim doc = TryCast(e.TabPage.Tag, BaseDocument)
            If doc Is Nothing Then Return
            If doc.Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False Then
                e.Cancel = True
                Return
            End If
            Dim args As New DocumentCancelEventArgs(doc)
            RaiseEvent TabMouseActivating(Me, args)
            If args.Cancel Then e.Cancel = True
        End Sub

        Private Sub Tabs_Selected(sender As Object, e As TabControlEventArgs)
            If e.TabPage Is Nothing Then Return
            ShowSelectedPage(DirectCast(sender, TabControl))
            Dim doc = TryCast(e.TabPage.Tag, BaseDocument)
            If doc IsNot Nothing Then SetActive(doc)
        End Sub

        Private Sub SetActive(doc As BaseDocument)
            If ActiveDocumentInternal Is doc Then Return
            Dim old = ActiveDocumentInternal
            ActiveDocumentInternal = doc
            If old IsNot Nothing Then RaiseEvent DocumentDeactivated(Me, New DocumentEventArgs(old))
            If doc IsNot Nothing Then
                RaiseEvent DocumentActivated(Me, New DocumentEventArgs(doc))
                Manager?.RaiseDocumentActivate(doc)
            End If
        End Sub

        Friend Function ActivateDoc(doc As BaseDocument) As Boolean
            If doc Is Nothing Then Return False
            If doc.Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.False Then Return False
            If doc.IsFloating Then
                _activeFloat = doc
                doc.FloatWindow.Activate()
                RaiseEvent DocumentActivated(Me, New DocumentEventArgs(doc))
                Manager?.RaiseDocumentActivate(doc)
                Return True
            End If
            Dim page = PageOf(doc)
            If page Is Nothing Then Return False
            Dim tabs = CType(page.Parent, TabControl)
            _selectingByCode = True
            Try
                tabs.SelectedTab = page
            Finally
                _selectingByCode = False
            End Try
            ShowSelectedPage(tabs)
            SetActive(doc)
            Return True
        End Function

        ''' <summary>Activates the document showing the control (a dock panel or a control added as a document).</summary>
        Public Function ActivateDocument(control As Control) As Boolean
            Dim doc = AllDocuments().FirstOrDefault(Function(d) d.HostedControl Is control)
            Return doc IsNot Nothing AndAlso ActivateDoc(doc)
        End Function

        ''' <summary>A dock panel of this view was activated by its dock manager.</summary>
        Friend Sub ActivatePanel(panel As DevExpress.XtraBars.Docking.DockPanel)
            Dim doc = _documents.FirstOrDefault(Function(d) d.HostedControl Is panel)
            If doc IsNot Nothing Then ActivateDoc(doc)
        End Sub

        ' ---------- closing ----------

        Friend Function CloseDocument(doc As BaseDocument) As Boolean
            ' Neither the document's nor the view's AllowClose is checked before closing in this
            ' stub. Only a DocumentClosing handler that sets Cancel can stop the close.
            If doc Is Nothing OrElse Not (_documents.Contains(doc) OrElse _floatDocuments.Contains(doc)) Then Return False
            Dim args As New DocumentCancelEventArgs(doc)
            RaiseEvent DocumentClosing(Me, args)
            If args.Cancel Then Return False
            Dim ctl = doc.HostedControl
            RemoveDocument(doc)
            Dim rel As New ControlReleasingEventArgs(doc)
            RaiseEvent ControlReleasing(Me, rel)
            If ctl IsNot Nothing Then
                ctl.Parent = Nothing
                If rel.DisposeControl Then ctl.Dispose()
            End If
            RaiseEvent DocumentClosed(Me, New DocumentEventArgs(doc))
            Return True
        End Function

        ''' <summary>Takes a document out of the view (its tab or float window).</summary>
        Private Sub RemoveDocument(doc As BaseDocument)
            Dim wasActive = ActiveDocumentInternal Is doc
            Dim page = PageOf(doc)
            If page IsNot Nothing Then
                Dim tabs = CType(page.Parent, TabControl)
                If doc.HostedControl IsNot Nothing AndAlso doc.HostedControl.Parent Is page Then doc.HostedControl.Parent = Nothing
                tabs.TabPages.Remove(page)
                page.Dispose()
            End If
            If doc.FloatWindow IsNot Nothing Then
                Dim f = doc.FloatWindow
                doc.FloatWindow = Nothing
                If doc.HostedControl IsNot Nothing AndAlso doc.HostedControl.Parent Is f Then doc.HostedControl.Parent = Nothing
                RemoveHandler f.FormClosing, AddressOf FloatWindow_FormClosing
                f.Close()
                f.Dispose()
            End If
            _documents.Remove(doc)
            _floatDocuments.Remove(doc)
            If _activeFloat Is doc Then _activeFloat = Nothing
            For Each g In _groups
                If TypeOf doc Is Document Then g.Items.Remove(CType(doc, Document))
            Next
            If wasActive Then
                ActiveDocumentInternal = Nothing
                RaiseEvent DocumentDeactivated(Me, New DocumentEventArgs(doc))
                Dim g0 = _groups.FirstOrDefault(Function(g) g.Tabs IsNot Nothing AndAlso g.Tabs.SelectedTab IsNot Nothing)
                If g0 IsNot Nothing Then SetActive(TryCast(g0.Tabs.SelectedTab.Tag, BaseDocument))
            End If
            LayoutHost()
        End Sub

        ' ---------- floating ----------

        Friend Function FloatDocument(doc As BaseDocument) As Boolean
            If doc Is Nothing OrElse doc.IsFloating OrElse Not _documents.Contains(doc) Then Return False
            If doc.Properties.AllowFloat = DevExpress.Utils.DefaultBoolean.False Then Return False
            Dim args As New DocumentCancelEventArgs(doc)
            RaiseEvent BeginFloating(Me, args)
            If args.Cancel Then Return False
            Dim panel = TryCast(doc.HostedControl, DevExpress.XtraBars.Docking.DockPanel)
            If panel IsNot Nothing Then
                ' A dock panel floats in its own window and its document is listed in FloatPanels.
                If doc.FloatLocation.HasValue Then panel.FloatLocation = doc.FloatLocation.Value
                panel.FloatSize = doc.FloatSize
                panel.Dock = DevExpress.XtraBars.Docking.DockingStyle.Float
                RaiseEvent Floating(Me, New DocumentEventArgs(doc))
                RaiseEvent EndFloating(Me, New DocumentEventArgs(doc))
                Return True
            End If
            Dim ctl = doc.HostedControl
            Dim page = PageOf(doc)
            If page IsNot Nothing Then
                If ctl IsNot Nothing Then ctl.Parent = Nothing
                CType(page.Parent, TabControl).TabPages.Remove(page)
                page.Dispose()
            End If
            For Each g In _groups
                If TypeOf doc Is Document Then g.Items.Remove(CType(doc, Document))
            Next
            _documents.Remove(doc)
            Dim f As New Form() With {.Text = doc.Caption, .StartPosition = FormStartPosition.Manual, .ShowInTaskbar = False, .Size = doc.FloatSize}
            Dim owner = _host?.FindForm()
            If doc.FloatLocation.HasValue Then
                f.Location = doc.FloatLocation.Value
            ElseIf owner IsNot Nothing Then
                f.Location = New Point(owner.Left + 60, owner.Top + 60)
            End If
            If ctl IsNot Nothing Then
                ctl.Parent = f
                ctl.Dock = DockStyle.Fill
            End If
            doc.FloatWindow = f
            AddHandler f.FormClosing, AddressOf FloatWindow_FormClosing
            AddHandler f.Activated, Sub(s, e)
                                        _activeFloat = doc
                                        RaiseEvent DocumentActivated(Me, New DocumentEventArgs(doc))
                                    End Sub
            _floatDocuments.Add(doc)
            If ActiveDocumentInternal Is doc Then ActiveDocumentInternal = Nothing
            RaiseEvent Floating(Me, New DocumentEventArgs(doc))
            If owner IsNot Nothing Then f.Owner = owner
            f.Show()
            _activeFloat = doc
            RaiseEvent EndFloating(Me, New DocumentEventArgs(doc))
            LayoutHost()
            Return True
        End Function

        Private Sub FloatWindow_FormClosing(sender As Object, e As FormClosingEventArgs)
            Dim doc = _floatDocuments.FirstOrDefault(Function(d) d.FloatWindow Is sender)
            If doc Is Nothing Then Return
            e.Cancel = True
            If e.CloseReason = CloseReason.UserClosing Then CloseDocument(doc)
        End Sub

        ''' <summary>Brings a floating document back into the first group.</summary>
        Friend Function DockDocument(doc As BaseDocument) As Boolean
            If doc Is Nothing Then Return False
            Dim panel = TryCast(doc.HostedControl, DevExpress.XtraBars.Docking.DockPanel)
            If panel IsNot Nothing Then
                panel.DockedAsTabbedDocument = True
                RaiseEvent EndDocking(Me, New DocumentEventArgs(doc))
                Return True
            End If
            If Not doc.IsFloating Then Return False
            Dim f = doc.FloatWindow
            doc.FloatWindow = Nothing
            doc.FloatLocation = f.Location
            doc.FloatSize = f.Size
            RemoveHandler f.FormClosing, AddressOf FloatWindow_FormClosing
            If doc.HostedControl IsNot Nothing Then doc.HostedControl.Parent = Nothing
            f.Close()
            f.Dispose()
            _floatDocuments.Remove(doc)
            If _activeFloat Is doc Then _activeFloat = Nothing
            _documents.Add(doc)
            RaiseEvent EndDocking(Me, New DocumentEventArgs(doc))
            ActivateDoc(doc)
            Return True
        End Function

        ' ---------- dock panels as documents ----------

        ''' <summary>Shows a dock panel as a tab (reusing its document when it had one).</summary>
        Friend Sub HostPanel(panel As DevExpress.XtraBars.Docking.DockPanel)
            Dim doc As BaseDocument = _documents.FirstOrDefault(Function(d) d.HostedControl Is panel OrElse (d.HostedControl Is Nothing AndAlso String.Equals(d.ControlName, panel.Name, StringComparison.OrdinalIgnoreCase)))
            If doc Is Nothing AndAlso _parked.ContainsKey(panel) Then doc = _parked(panel)
            _parked.Remove(panel)
            If doc Is Nothing Then doc = New Document() With {.Caption = panel.Text, .Image = panel.Image}
            doc.Control = panel
            panel.Host = Me
            panel.Parent = Nothing
            If Not _documents.Contains(doc) Then
                _documents.Add(doc)
            ElseIf _host IsNot Nothing Then
                ResolveDocument(doc)
            End If
        End Sub

        ''' <summary>A dock panel stops being a tab; its document is kept for when it comes back.</summary>
        Friend Sub ReleasePanel(panel As DevExpress.XtraBars.Docking.DockPanel)
            Dim doc = _documents.FirstOrDefault(Function(d) d.HostedControl Is panel)
            panel.Host = Nothing
            If doc Is Nothing Then Return
            Dim wasActive = ActiveDocumentInternal Is doc
            Dim page = PageOf(doc)
            If page IsNot Nothing Then
                If panel.Parent Is page Then panel.Parent = Nothing
                CType(page.Parent, TabControl).TabPages.Remove(page)
                page.Dispose()
            End If
            _documents.Remove(doc)
            For Each g In _groups
                If TypeOf doc Is Document Then g.Items.Remove(CType(doc, Document))
            Next
            _parked(panel) = doc
            If wasActive Then ActiveDocumentInternal = Nothing
            LayoutHost()
        End Sub

        ''' <summary>Hides or shows the tab of a dock panel (its Visibility).</summary>
        Friend Sub SetPanelShown(panel As DevExpress.XtraBars.Docking.DockPanel, shown As Boolean)
            Dim doc = _documents.FirstOrDefault(Function(d) d.HostedControl Is panel)
            If doc Is Nothing Then Return
            If shown Then
                _hiddenPanels.Remove(panel)
                Dim group = If(GroupOf(doc), _groups(0))
                panel.Visible = True
                EnsurePage(group, doc)
            Else
                Dim page = PageOf(doc)
                If page IsNot Nothing Then
                    _hiddenPanels(panel) = CType(page.Parent, TabControl).TabPages.IndexOf(page)
                    If panel.Parent Is page Then panel.Parent = Nothing
                    CType(page.Parent, TabControl).TabPages.Remove(page)
                    page.Dispose()
                    If ActiveDocumentInternal Is doc Then ActiveDocumentInternal = Nothing
                End If
                panel.Visible = False
            End If
            LayoutHost()
        End Sub

        Friend Sub PanelChanged(panel As DevExpress.XtraBars.Docking.DockPanel)
            Dim doc = _documents.FirstOrDefault(Function(d) d.HostedControl Is panel)
            If doc IsNot Nothing AndAlso panel.Image IsNot Nothing AndAlso doc.Image Is Nothing Then doc.Image = panel.Image
        End Sub

        ''' <summary>An MDI child of the container form becomes a document.</summary>
        Friend Overrides Sub AddMdiChild(child As Form)
            If _documents.Any(Function(d) d.HostedControl Is child) Then Return
            Dim doc = AddDocument(child, child.Text)
            AddHandler child.TextChanged, Sub(s, e) doc.Caption = child.Text
            AddHandler child.FormClosed, Sub(s, e)
                                             If _documents.Contains(doc) OrElse _floatDocuments.Contains(doc) Then RemoveDocument(doc)
                                         End Sub
            ActivateDoc(doc)
        End Sub

        ' ---------- moving and groups ----------

        Friend Function MoveDocument(doc As BaseDocument, index As Integer) As Boolean
            Dim page = PageOf(doc)
            If page Is Nothing Then Return False
            Dim tabs = CType(page.Parent, TabControl)
            index = Math.Max(0, Math.Min(index, tabs.TabPages.Count - 1))
            _selectingByCode = True
            Try
                Dim selected = tabs.SelectedTab
                tabs.TabPages.Remove(page)
                tabs.TabPages.Insert(index, page)
                If selected IsNot Nothing Then tabs.SelectedTab = selected
            Finally
                _selectingByCode = False
            End Try
            ShowSelectedPage(tabs)
            Dim group = GroupOf(doc)
            If group IsNot Nothing AndAlso TypeOf doc Is Document Then
                Dim d = CType(doc, Document)
                Dim items = group.Items
                Dim i = items.IndexOf(d)
                If i >= 0 Then
                    ' Reorder without raising the group's change notification.
                    CType(items, IList(Of Document)).RemoveAt(i)
                    CType(items, IList(Of Document)).Insert(Math.Min(index, items.Count), d)
                End If
            End If
            Return True
        End Function

        ''' <summary>Moves a document from its group to another, making its tab page there.</summary>
        Private Sub MoveToGroup(doc As BaseDocument, target As DocumentGroup)
            Dim d = TryCast(doc, Document)
            If d Is Nothing Then Return
            Dim page = PageOf(doc)
            If page IsNot Nothing Then
                If doc.HostedControl IsNot Nothing AndAlso doc.HostedControl.Parent Is page Then doc.HostedControl.Parent = Nothing
                CType(page.Parent, TabControl).TabPages.Remove(page)
                page.Dispose()
            End If
            For Each g In _groups
                If g IsNot target Then g.Items.Remove(d)
            Next
            If Not target.Items.Contains(d) Then target.Items.Add(d)
            EnsurePage(target, doc)
            DropEmptyGroups()
        End Sub

        ''' <summary>Groups left without documents are removed (the first group always stays).</summary>
        Private Sub DropEmptyGroups()
            For Each g In _groups.Skip(1).ToArray()
                If g.Items.Count = 0 Then
                    ' The groups split off it take its place among the splits of its own parent.
                    Dim parent = _groups.FirstOrDefault(Function(x) x.Splits.Contains(g))
                    If parent IsNot Nothing Then
                        Dim i = parent.Splits.IndexOf(g)
                        parent.Splits.RemoveAt(i)
                        parent.Splits.InsertRange(i, g.Splits)
                    End If
                    g.Splits.Clear()
                    g.Tabs?.Dispose()
                    g.Tabs = Nothing
                    _groups.Remove(g)
                End If
            Next
            LayoutHost()
        End Sub

        ''' <summary>A new group right after the document's group, holding the document.</summary>
        Friend Function NewGroup(doc As BaseDocument, orientation As Orientation) As Boolean
            Dim d = TryCast(doc, Document)
            If d Is Nothing OrElse Not _documents.Contains(doc) Then Return False
            Dim source = GroupOf(doc)
            Dim target As New DocumentGroup() With {.SplitOrientation = orientation}
            MakeTabs(target)
            _groups.Insert(If(source Is Nothing, _groups.Count, _groups.IndexOf(source) + 1), target)
            Dim splitOf = If(source, _groups(0))
            splitOf.Splits.Add(target)
            MoveToGroup(doc, target)
            ActivateDoc(doc)
            Return True
        End Function

        ''' <summary>Moves the document to the next (or previous) group.</summary>
        Friend Function MoveToNeighbourGroup(doc As BaseDocument, toNext As Boolean) As Boolean
            Dim source = GroupOf(doc)
            If source Is Nothing Then Return False
            Dim i = _groups.IndexOf(source) + If(toNext, 1, -1)
            If i < 0 OrElse i >= _groups.Count Then Return False
            MoveToGroup(doc, _groups(i))
            ActivateDoc(doc)
            Return True
        End Function

        Friend Sub ResetGroups()
            If _groups.Count < 2 Then Return
            Dim first = _groups(0)
            For Each g In _groups.Skip(1).ToArray()
                For Each d In g.Items.ToArray()
                    MoveToGroup(d, first)
                Next
            Next
            DropEmptyGroups()
        End Sub

        ' ---------- mouse ----------

        Private Sub Tabs_MouseUp(sender As Object, e As MouseEventArgs)
            If e.Button <> MouseButtons.Right Then Return
            Dim tabs = CType(sender, TabControl)
            Dim doc As BaseDocument = Nothing
            For i = 0 To tabs.TabPages.Count - 1
                If tabs.GetTabRect(i).Contains(e.Location) Then doc = TryCast(tabs.TabPages(i).Tag, BaseDocument)
            Next
            ShowMenu(doc, _host.PointToClient(tabs.PointToScreen(e.Location)), doc Is Nothing)
        End Sub

        Private Sub Tabs_MouseDoubleClick(sender As Object, e As MouseEventArgs)
            Dim tabs = CType(sender, TabControl)
            For i = 0 To tabs.TabPages.Count - 1
                If tabs.GetTabRect(i).Contains(e.Location) Then
                    Dim doc = TryCast(tabs.TabPages(i).Tag, BaseDocument)
                    If doc Is Nothing Then Return
                    Dim allowed = DocumentProperties.AllowFloatOnDoubleClick
                    If doc.Properties.AllowFloatOnDoubleClick = DevExpress.Utils.DefaultBoolean.True Then allowed = True
                    If doc.Properties.AllowFloatOnDoubleClick = DevExpress.Utils.DefaultBoolean.False Then allowed = False
                    If allowed Then FloatDocument(doc)
                    Return
                End If
            Next
        End Sub

        ''' <summary>Raises PopupMenuShowing with a menu of document commands and shows what the handlers leave.</summary>
        Friend Sub ShowMenu(doc As BaseDocument, point As Point, overGroup As Boolean)
            If _host Is Nothing Then Return
            Dim menu As New DevExpress.Utils.Menu.DXPopupMenu()
            If doc IsNot Nothing Then
                Dim target = doc
                ' The menu built here holds just these three commands, and their captions are
                ' fixed English strings. Handlers of PopupMenuShowing can add, remove or cancel
                ' items before the menu is shown.
                menu.Items.Add(New DevExpress.Utils.Menu.DXMenuItem("Close", Sub(s, e) CloseDocument(target)))
                menu.Items.Add(New DevExpress.Utils.Menu.DXMenuItem("Close All But This", Sub(s, e) _controller.CloseAllButThis(target)))
                menu.Items.Add(New DevExpress.Utils.Menu.DXMenuItem("Float", Sub(s, e) FloatDocument(target)))
            End If
            Dim element As Object = New HitElementName(If(overGroup AndAlso doc Is Nothing, "DevExpress.XtraBars.Docking2010.Views.Tabbed.DocumentGroupInfo", "DevExpress.XtraBars.Docking2010.Views.Tabbed.DocumentInfo"))
            Dim args As New PopupMenuShowingEventArgs(menu, New BaseViewHitInfo(element, doc), doc)
            RaiseEvent PopupMenuShowing(Me, args)
            If args.Cancel Then Return
            menu.ShowPopup(_host, point)
        End Sub
    End Class

End Namespace
