' Stand-in for DevExpress XtraBars BarManager, BarDockControl, StandaloneBarDockControl, PopupMenu,
' BarAndDockingController and DefaultBarAndDockingController. The manager owns the bars and items of
' one form: its bars become ToolStrips (the MainMenu a MenuStrip, the StatusBar a StatusStrip) laid
' out in the form's BarDockControls (panels docked to the form's edges that stack the strips row by
' row); it raises ItemClick for every item clicked and runs items whose ItemShortcut is pressed on the
' form. A PopupMenu is a ContextMenuStrip built from its links.
Imports System.ComponentModel

Namespace DevExpress.XtraBars

    Public Delegate Sub ShortcutItemClickEventHandler(sender As Object, e As ShortcutItemClickEventArgs)

    ''' <summary>The bars of a manager.</summary>
    Public Class Bars
        Inherits System.Collections.ObjectModel.Collection(Of Bar)

        Private ReadOnly _manager As BarManager

        Friend Sub New(manager As BarManager)
            _manager = manager
        End Sub

        Public Sub AddRange(bars As Bar())
            For Each b In bars
                If Not Contains(b) Then Add(b)
            Next
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As Bar
            Get
                Return Me.FirstOrDefault(Function(b) String.Equals(b.BarName, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, bar As Bar)
            MyBase.InsertItem(index, bar)
            bar.Manager = _manager
            _manager.PlaceBar(bar)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim bar = Me(index)
            MyBase.RemoveItem(index)
            If bar.Strip IsNot Nothing Then bar.Strip.Parent = Nothing
            If bar.Manager Is _manager Then bar.Manager = Nothing
        End Sub
    End Class

    ''' <summary>The items of a manager.</summary>
    Public Class BarManagerItems
        Inherits System.Collections.ObjectModel.Collection(Of BarItem)

        Private ReadOnly _manager As BarManager

        Friend Sub New(manager As BarManager)
            _manager = manager
        End Sub

        Public Sub AddRange(items As BarItem())
            For Each it In items
                If Not Contains(it) Then Add(it)
            Next
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As BarItem
            Get
                Return Me.FirstOrDefault(Function(i) String.Equals(i.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As BarItem)
            MyBase.InsertItem(index, item)
            If item.Id < 0 Then
                item.Id = _manager.MaxItemId
                _manager.MaxItemId += 1
            ElseIf item.Id >= _manager.MaxItemId Then
                _manager.MaxItemId = item.Id + 1
            End If
            item.Manager = _manager
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim item = Me(index)
            MyBase.RemoveItem(index)
            If item.Manager Is _manager Then item.Manager = Nothing
        End Sub
    End Class

    ''' <summary>The dock controls (form edges and standalone panels) a manager lays its bars in.</summary>
    Public Class BarManagerDockControls
        Inherits System.Collections.ObjectModel.Collection(Of BarDockControl)

        Private ReadOnly _manager As BarManager

        Friend Sub New(manager As BarManager)
            _manager = manager
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BarDockControl)
            MyBase.InsertItem(index, item)
            If item.Manager IsNot _manager Then item.Manager = _manager
            _manager.PlaceAllBars()
        End Sub
    End Class

    ''' <summary>The bars and items of one form.</summary>
    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly _bars As Bars
        Private ReadOnly _items As BarManagerItems
        Private ReadOnly _dockControls As BarManagerDockControls
        Private ReadOnly _repositoryItems As New DevExpress.XtraEditors.Repository.RepositoryItemCollection()
        Private _form As Control
        Private _mainMenu As Bar
        Private _statusBar As Bar
        Private _initializing As Integer
        Private _keyForm As Form

        Public Event ItemClick As ItemClickEventHandler
        Public Event ItemPress As ItemClickEventHandler
        Public Event ShortcutItemClick As ShortcutItemClickEventHandler
        Public Event EditorKeyPress As KeyPressEventHandler

        Public Sub New()
            _bars = New Bars(Me)
            _items = New BarManagerItems(Me)
            _dockControls = New BarManagerDockControls(Me)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container?.Add(Me)
        End Sub

        Public ReadOnly Property Bars As Bars
            Get
                Return _bars
            End Get
        End Property

        Public ReadOnly Property Items As BarManagerItems
            Get
                Return _items
            End Get
        End Property

        Public ReadOnly Property DockControls As BarManagerDockControls
            Get
                Return _dockControls
            End Get
        End Property

        Public ReadOnly Property RepositoryItems As DevExpress.XtraEditors.Repository.RepositoryItemCollection
            Get
                Return _repositoryItems
            End Get
        End Property

        ''' <summary>The form (or user control) whose edges hold the bars.</summary>
        Public Property Form As Control
            Get
                Return _form
            End Get
            Set(value As Control)
                If _form Is value Then Return
                _form = value
                HookKeys()
                PlaceAllBars()
            End Set
        End Property

        Public Property MainMenu As Bar
            Get
                Return _mainMenu
            End Get
            Set(value As Bar)
                Dim old = _mainMenu
                _mainMenu = value
                If old IsNot Nothing Then PlaceBar(old)
                If value IsNot Nothing Then
                    If Not _bars.Contains(value) Then _bars.Add(value) Else PlaceBar(value)
                End If
            End Set
        End Property

        Public Property StatusBar As Bar
            Get
                Return _statusBar
            End Get
            Set(value As Bar)
                Dim old = _statusBar
                _statusBar = value
                If old IsNot Nothing Then PlaceBar(old)
                If value IsNot Nothing Then
                    If Not _bars.Contains(value) Then _bars.Add(value) Else PlaceBar(value)
                End If
            End Set
        End Property

        ''' <summary>The image list items take their ImageIndex images from.</summary>
        Public Property Images As Object
        ''' <summary>
        ''' Controller, DockManager, ToolTipController and the Allow and CloseButton switches below
        ''' are only stored, and nothing in this file reads them, unlike DevExpress, where these
        ''' settings change how the bars look and behave.
        ''' </summary>
        Public Property Controller As BarAndDockingController
        Public Property DockManager As DevExpress.XtraBars.Docking.DockManager
        Public Property ToolTipController As DevExpress.Utils.ToolTipController
        Public Property MaxItemId As Integer
        Public Property AllowCustomization As Boolean = True
        Public Property AllowMdiChildButtons As Boolean = True
        Public Property AllowMoveBarOnToolbar As Boolean = True
        Public Property AllowQuickCustomization As Boolean = True
        Public Property AllowShowToolbarsPopup As Boolean = True
        Public Property CloseButtonAffectAllTabs As Boolean = True

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initializing > 0 Then _initializing -= 1
            If _initializing = 0 Then PlaceAllBars()
        End Sub

        Friend Sub PlaceAllBars()
            If _initializing > 0 Then Return
            For Each b In _bars.ToArray()
                PlaceBar(b)
            Next
        End Sub

        ''' <summary>Puts the bar's ToolStrip in the dock control of its side (created when the form has none).</summary>
        Friend Sub PlaceBar(bar As Bar)
            If _initializing > 0 OrElse Not _bars.Contains(bar) Then Return
            ' In this stub each bar is shown as a WinForms ToolStrip inside a plain docked
            ' control, and its place comes only from DockStyle, the status-bar role and
            ' StandaloneBarDockControl, whereas DevExpress draws its bars itself and lets the user
            ' drag them to other edges and rows.
            Dim strip = bar.EnsureStrip()
            Dim target As BarDockControl = Nothing
            If bar.StandaloneBarDockControl IsNot Nothing Then
                target = bar.StandaloneBarDockControl
            Else
                If _form Is Nothing Then Return
                Dim side As DockStyle
                Select Case bar.DockStyle
                    Case BarDockStyle.Bottom : side = DockStyle.Bottom
                    Case BarDockStyle.Left : side = DockStyle.Left
                    Case BarDockStyle.Right : side = DockStyle.Right
                    Case Else : side = DockStyle.Top
                End Select
                If bar Is _statusBar Then side = DockStyle.Bottom
                target = _dockControls.FirstOrDefault(Function(d) Not TypeOf d Is StandaloneBarDockControl AndAlso d.Dock = side)
                If target Is Nothing Then
                    target = New BarDockControl() With {.Dock = side, .CausesValidation = False}
                    target.Manager = Me
                    _form.Controls.Add(target)
                End If
            End If
            If strip.Parent IsNot target Then
                Dim oldParent = strip.Parent
                strip.Parent = target
                oldParent?.PerformLayout()
            End If
            target.PerformLayout()
        End Sub

        Private Sub HookKeys()
            If _form Is Nothing Then Return
            Dim f = TryCast(_form, Form)
            If f IsNot Nothing Then
                AttachForm(f)
            Else
                AddHandler _form.HandleCreated, Sub(s, e) AttachForm(_form.FindForm())
                AddHandler _form.ParentChanged, Sub(s, e) AttachForm(_form.FindForm())
                AttachForm(_form.FindForm())
            End If
        End Sub

        Private Sub AttachForm(f As Form)
            If f Is Nothing OrElse f Is _keyForm Then Return
            If _keyForm IsNot Nothing Then RemoveHandler _keyForm.KeyDown, AddressOf Form_KeyDown
            _keyForm = f
            f.KeyPreview = True
            AddHandler f.KeyDown, AddressOf Form_KeyDown
        End Sub

        Private Sub Form_KeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyData = Keys.None Then Return
            ' Keys typed into a control of the manager's own area only (a user control's manager
            ' answers only while focus is inside it).
            If _form IsNot Nothing AndAlso Not TypeOf _form Is Form AndAlso Not _form.ContainsFocus Then Return
            For Each item In _items.ToArray()
                If item.ItemShortcut Is Nothing OrElse item.ItemShortcut.Key <> e.KeyData Then Continue For
                If Not item.Enabled OrElse item.Visibility = BarItemVisibility.Never Then Continue For
                If ProcessShortcut(item) Then
                    e.Handled = True
                    e.SuppressKeyPress = True
                    Return
                End If
            Next
        End Sub

        ''' <summary>Raises ShortcutItemClick for the item and, unless cancelled, runs it.</summary>
        Friend Function ProcessShortcut(item As BarItem) As Boolean
            Dim args As New ShortcutItemClickEventArgs(item)
            RaiseEvent ShortcutItemClick(Me, args)
            If args.Cancel Then Return False
            item.OnClick(If(item.Links.Count > 0, item.Links(0), Nothing))
            Return True
        End Function

        Friend Sub RaiseItemClick(e As ItemClickEventArgs)
            RaiseEvent ItemClick(Me, e)
        End Sub

        Friend Sub RaiseItemPress(e As ItemClickEventArgs)
            RaiseEvent ItemPress(Me, e)
        End Sub

        Friend Sub RaiseEditorKeyPress(sender As Object, e As KeyPressEventArgs)
            RaiseEvent EditorKeyPress(sender, e)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _keyForm IsNot Nothing Then
                RemoveHandler _keyForm.KeyDown, AddressOf Form_KeyDown
                _keyForm = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>A form edge that holds bars: the ToolStrips are stacked in rows (the main menu first, then by DockRow) and placed left to right (DockCol).</summary>
    <ToolboxItem(False)>
    Public Class BarDockControl
        Inherits Control

        Private _manager As BarManager
        Private _inLayout As Boolean

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            TabStop = False
        End Sub

        Public Property Manager As BarManager
            Get
                Return _manager
            End Get
            Set(value As BarManager)
                If _manager Is value Then Return
                _manager = value
                If value IsNot Nothing AndAlso Not value.DockControls.Contains(Me) Then value.DockControls.Add(Me)
            End Set
        End Property

        ''' <summary>Whether the control sizes itself to the bars it holds across its dock direction.</summary>
        Protected Overridable ReadOnly Property SizesToBars As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            If _inLayout Then Return
            _inLayout = True
            Try
                Dim vertical = Dock = DockStyle.Left OrElse Dock = DockStyle.Right
                ' The main menu comes first; then bars by DockRow and DockCol. A bar that takes the
                ' whole row (main menu, status bar, UseWholeRow) has a row to itself.
                Dim strips = Controls.OfType(Of ToolStrip)().Where(Function(s) s.Visible).
                    Select(Function(s) New With {.Strip = s, .Bar = TryCast(s.Tag, Bar)}).
                    OrderBy(Function(x) If(x.Bar IsNot Nothing AndAlso x.Bar.IsMainMenu, 0, 1)).
                    ThenBy(Function(x) If(x.Bar Is Nothing, 0, x.Bar.DockRow)).
                    ThenBy(Function(x) If(x.Bar Is Nothing, 0, x.Bar.DockCol)).ToList()
                Dim rows As New List(Of List(Of ToolStrip))
                Dim lastKey As Integer = Integer.MinValue
                For Each x In strips
                    Dim key = If(x.Bar Is Nothing, 0, x.Bar.DockRow)
                    Dim own = x.Strip.Stretch
                    If own OrElse rows.Count = 0 OrElse key <> lastKey OrElse rows(rows.Count - 1)(0).Stretch Then rows.Add(New List(Of ToolStrip))
                    rows(rows.Count - 1).Add(x.Strip)
                    lastKey = key
                Next
                Dim offset = 0
                For Each members In rows
                    Dim along = 0
                    Dim thick = 0
                    For i = 0 To members.Count - 1
                        Dim s = members(i)
                        Dim last = i = members.Count - 1
                        If vertical Then
                            s.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
                            Dim pref = s.GetPreferredSize(Size.Empty)
                            Dim h = If(s.Stretch OrElse last, Math.Max(0, Height - along), pref.Height)
                            s.SetBounds(offset, along, pref.Width, h)
                            along += h
                            thick = Math.Max(thick, pref.Width)
                        Else
                            Dim pref = s.GetPreferredSize(Size.Empty)
                            Dim w = If(s.Stretch OrElse last, Math.Max(0, Width - along), Math.Min(pref.Width, Math.Max(0, Width - along)))
                            Dim h = If(s.LayoutStyle = ToolStripLayoutStyle.Flow, s.GetPreferredSize(New Size(w, 0)).Height, pref.Height)
                            s.SetBounds(along, offset, w, h)
                            along += w
                            thick = Math.Max(thick, h)
                        End If
                    Next
                    offset += thick
                Next
                If SizesToBars Then
                    If vertical Then
                        If Width <> offset Then Width = offset
                    Else
                        If Height <> offset Then Height = offset
                    End If
                End If
            Finally
                _inLayout = False
            End Try
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            AddHandler e.Control.VisibleChanged, AddressOf Child_Changed
            AddHandler e.Control.SizeChanged, AddressOf Child_Changed
            PerformLayout()
        End Sub

        Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            RemoveHandler e.Control.VisibleChanged, AddressOf Child_Changed
            RemoveHandler e.Control.SizeChanged, AddressOf Child_Changed
            PerformLayout()
        End Sub

        Private Sub Child_Changed(sender As Object, e As EventArgs)
            If Not _inLayout Then PerformLayout()
        End Sub
    End Class

    ''' <summary>A dock control placed anywhere on the form; bars whose StandaloneBarDockControl is set go here.</summary>
    <ToolboxItem(False)>
    Public Class StandaloneBarDockControl
        Inherits BarDockControl

        ''' <summary>Keeps the height the form gives it unless AutoSize is set.</summary>
        Protected Overrides ReadOnly Property SizesToBars As Boolean
            Get
                Return AutoSize
            End Get
        End Property
    End Class

    ''' <summary>A context menu of links, shown with ShowPopup (a ContextMenuStrip).</summary>
    <DesignTimeVisible(False)>
    Public Class PopupMenu
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly _itemLinks As BarItemLinkCollection
        Private ReadOnly _persist As LinksInfo
        Private _shown As ContextMenuStrip
        Private _manager As BarManager

        Public Event BeforePopup As CancelEventHandler
        Public Event Popup As EventHandler
        Public Event CloseUp As EventHandler

        Public Sub New()
            _itemLinks = New BarItemLinkCollection(Me)
            _persist = New LinksInfo(_itemLinks)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container?.Add(Me)
        End Sub

        Public Sub New(manager As BarManager)
            Me.New()
            _manager = manager
        End Sub

        Public Property Name As String = ""

        Public Property Manager As BarManager
            Get
                Return _manager
            End Get
            Set(value As BarManager)
                _manager = value
            End Set
        End Property

        Public ReadOnly Property ItemLinks As BarItemLinkCollection
            Get
                Return _itemLinks
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property LinksPersistInfo As LinksInfo
            Get
                Return _persist
            End Get
        End Property

        ''' <summary>Makes a drop-down showing this menu's links (rebuilt each time it opens).</summary>
        Friend Function CreateDropDown() As ContextMenuStrip
            ' The popup here is a WinForms ContextMenuStrip rebuilt from the links, whereas the
            ' DevExpress PopupMenu shows its own painted menu in the manager's look.
            Dim cms As New ContextMenuStrip()
            cms.Tag = Me
            _itemLinks.CreateViewsIn(cms.Items, True)
            AddHandler cms.Opening, Sub(s, e)
                                        Dim c As New CancelEventArgs()
                                        RaiseEvent BeforePopup(Me, c)
                                        If c.Cancel Then
                                            e.Cancel = True
                                            Return
                                        End If
                                        _itemLinks.RemoveViewsFrom(cms)
                                        _itemLinks.CreateViewsIn(cms.Items, True)
                                    End Sub
            AddHandler cms.Opened, Sub(s, e) RaiseEvent Popup(Me, EventArgs.Empty)
            AddHandler cms.Closed, Sub(s, e) RaiseEvent CloseUp(Me, EventArgs.Empty)
            Return cms
        End Function

        ''' <summary>Opens the menu at a screen point.</summary>
        Public Sub ShowPopup(screenPoint As Point)
            HidePopup()
            _shown = CreateDropDown()
            _shown.Show(screenPoint)
        End Sub

        Public Sub ShowPopup(manager As BarManager, screenPoint As Point)
            _manager = manager
            ShowPopup(screenPoint)
        End Sub

        Public Sub HidePopup()
            If _shown IsNot Nothing Then
                _shown.Close()
                _itemLinks.RemoveViewsFrom(_shown)
                _shown.Dispose()
                _shown = Nothing
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then HidePopup()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Docking appearances a controller hands to dock managers (the panel caption's colours and font).</summary>
    Public Class DockingAppearances
        Public ReadOnly Property Panel As New DevExpress.Utils.AppearanceObject()
    End Class

    ''' <summary>Bar settings a controller hands to its managers.</summary>
    Public Class BarManagerProperties
        Public Property AllowLinkLighting As Boolean = True
    End Class

    ''' <summary>Shared look of the bars and dock panels that point at it.</summary>
    <DesignTimeVisible(False)>
    Public Class BarAndDockingController
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly _appearancesDocking As New DockingAppearances()
        Private ReadOnly _propertiesBar As New BarManagerProperties()

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Public ReadOnly Property AppearancesDocking As DockingAppearances
            Get
                Return _appearancesDocking
            End Get
        End Property

        Public ReadOnly Property PropertiesBar As BarManagerProperties
            Get
                Return _propertiesBar
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The controller every bar manager and dock manager uses unless given its own.</summary>
    Public Class DefaultBarAndDockingController
        Inherits Component

        Private Shared ReadOnly _shared As New BarAndDockingController()

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Public ReadOnly Property Controller As BarAndDockingController
            Get
                Return _shared
            End Get
        End Property
    End Class

End Namespace
