' Stand-in for DevExpress XtraBars Docking: DockManager, DockPanel and ControlContainer. A DockPanel is
' a WinForms panel docked to an edge of its manager's form, with a caption strip (text, and a close
' button when Options.ShowCloseButton) above its ControlContainer, which receives every control added
' to the panel. It can be hidden, shown, set to auto-hide (collapsed to its caption strip, opened while
' the mouse is over it), floated in a tool window of its own, or shown as a tab of the form's
' DocumentManager (DockedAsTabbedDocument). Closing asks the manager's ClosingPanel handlers first.
' Dragging the caption floats the panel (StartDocking/EndDocking); dropping its float window near an
' edge of the form docks it to that edge where its Options allow; dragging its inner edge resizes it
' (Sizing/EndSizing).
Imports System.ComponentModel

Namespace DevExpress.XtraBars.Docking

    Public Enum DockingStyle
        Float = 0
        Top = 1
        Bottom = 2
        Left = 3
        Right = 4
        Fill = 5
    End Enum

    Public Enum DockVisibility
        Visible = 0
        Hidden = 1
        AutoHide = 2
    End Enum

    Public Class DockPanelEventArgs
        Inherits EventArgs
        Private ReadOnly _panel As DockPanel
        Public Sub New(panel As DockPanel)
            _panel = panel
        End Sub
        Public ReadOnly Property Panel As DockPanel
            Get
                Return _panel
            End Get
        End Property
    End Class

    Public Class DockPanelCancelEventArgs
        Inherits DockPanelEventArgs
        Public Sub New(panel As DockPanel)
            MyBase.New(panel)
        End Sub
        Public Property Cancel As Boolean
    End Class

    Public Class ActivePanelChangedEventArgs
        Inherits DockPanelEventArgs
        Public Sub New(panel As DockPanel)
            MyBase.New(panel)
        End Sub
    End Class

    Public Class EndDockingEventArgs
        Inherits DockPanelEventArgs
        Public Sub New(panel As DockPanel, canceled As Boolean)
            MyBase.New(panel)
            Me.Canceled = canceled
        End Sub
        Public ReadOnly Property Canceled As Boolean
    End Class

    Public Class VisibilityChangedEventArgs
        Inherits DockPanelEventArgs
        Public Sub New(panel As DockPanel, visibility As DockVisibility)
            MyBase.New(panel)
            Me.Visibility = visibility
        End Sub
        Public ReadOnly Property Visibility As DockVisibility
    End Class

    Public Class SizingEventArgs
        Inherits DockPanelCancelEventArgs
        Public Sub New(panel As DockPanel, newSize As Size)
            MyBase.New(panel)
            Me.NewSize = newSize
        End Sub
        Public ReadOnly Property NewSize As Size
    End Class

    Public Class EndSizingEventArgs
        Inherits DockPanelEventArgs
        Public Sub New(panel As DockPanel)
            MyBase.New(panel)
        End Sub
    End Class

    ''' <summary>Context menu of a dock panel's caption; handlers may change its items or cancel it.</summary>
    Public Class PopupMenuShowingEventArgs
        Inherits EventArgs
        Public Sub New(control As Control, menu As DevExpress.Utils.Menu.DXPopupMenu, point As Point)
            Me.Control = control
            Me.Menu = menu
            Me.Point = point
        End Sub
        Public ReadOnly Property Control As Control
        Public ReadOnly Property Menu As DevExpress.Utils.Menu.DXPopupMenu
        Public ReadOnly Property Point As Point
        Public Property Cancel As Boolean
    End Class

    Public Delegate Sub DockPanelCancelEventHandler(sender As Object, e As DockPanelCancelEventArgs)
    Public Delegate Sub DockPanelEventHandler(sender As Object, e As DockPanelEventArgs)
    Public Delegate Sub ActivePanelChangedEventHandler(sender As Object, e As ActivePanelChangedEventArgs)
    Public Delegate Sub EndDockingEventHandler(sender As Object, e As EndDockingEventArgs)
    Public Delegate Sub VisibilityChangedEventHandler(sender As Object, e As VisibilityChangedEventArgs)
    Public Delegate Sub SizingEventHandler(sender As Object, e As SizingEventArgs)
    Public Delegate Sub EndSizingEventHandler(sender As Object, e As EndSizingEventArgs)
    Public Delegate Sub PopupMenuShowingEventHandler(sender As Object, e As PopupMenuShowingEventArgs)

    ''' <summary>The panels of a dock manager.</summary>
    Public Class DockPanelCollection
        Inherits System.Collections.ObjectModel.Collection(Of DockPanel)

        Private ReadOnly _manager As DockManager

        Friend Sub New(manager As DockManager)
            _manager = manager
        End Sub

        Public Sub AddRange(panels As DockPanel())
            For Each p In panels
                If Not Contains(p) Then Add(p)
            Next
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As DockPanel
            Get
                Return Me.FirstOrDefault(Function(p) String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As DockPanel)
            MyBase.InsertItem(index, item)
            If _manager IsNot Nothing Then _manager.Attach(item)
        End Sub
    End Class

    ''' <summary>The dock panels of one form.</summary>
    <DesignTimeVisible(False)>
    Public Class DockManager
        Inherits Component
        Implements ISupportInitialize

        Private Shared ReadOnly _all As New List(Of WeakReference)
        Private ReadOnly _rootPanels As DockPanelCollection
        Private ReadOnly _panels As New DockPanelCollection(Nothing)
        Private ReadOnly _topZIndexControls As New System.Collections.Specialized.StringCollection()
        Private _form As Control
        Private _activePanel As DockPanel
        Private _initializing As Integer

        Public Event ActivePanelChanged As ActivePanelChangedEventHandler
        Public Event ClosingPanel As DockPanelCancelEventHandler
        Public Event StartDocking As DockPanelCancelEventHandler
        Public Event EndDocking As EndDockingEventHandler
        Public Event VisibilityChanged As VisibilityChangedEventHandler
        Public Event PopupMenuShowing As PopupMenuShowingEventHandler
        Public Event Sizing As SizingEventHandler
        Public Event EndSizing As EndSizingEventHandler

        Public Sub New()
            _rootPanels = New DockPanelCollection(Me)
            SyncLock _all
                _all.Add(New WeakReference(Me))
            End SyncLock
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container?.Add(Me)
        End Sub

        ''' <summary>The dock managers alive now (the document managers find the panels they host through them).</summary>
        Friend Shared Function AllManagers() As List(Of DockManager)
            SyncLock _all
                _all.RemoveAll(Function(w) Not w.IsAlive)
                Return _all.Select(Function(w) TryCast(w.Target, DockManager)).Where(Function(m) m IsNot Nothing).ToList()
            End SyncLock
        End Function

        Public Property Form As Control
            Get
                Return _form
            End Get
            Set(value As Control)
                _form = value
                PlaceAll()
            End Set
        End Property

        Public Property Controller As BarAndDockingController

        ''' <summary>
        ''' Panels added here are attached to the manager and stay root panels, because this stub
        ''' has no split or tab containers; in DevExpress, panels placed inside another panel's
        ''' container leave RootPanels and stay only in Panels.
        ''' </summary>
        Public ReadOnly Property RootPanels As DockPanelCollection
            Get
                Return _rootPanels
            End Get
        End Property

        ''' <summary>Every panel of this manager.</summary>
        Public ReadOnly Property Panels As DockPanelCollection
            Get
                Return _panels
            End Get
        End Property

        ''' <summary>Type names of controls that stay nearer the form's edge than the panels (menus, bars, status bars).</summary>
        Public ReadOnly Property TopZIndexControls As System.Collections.Specialized.StringCollection
            Get
                Return _topZIndexControls
            End Get
        End Property

        Public Property ActivePanel As DockPanel
            Get
                Return _activePanel
            End Get
            Set(value As DockPanel)
                If _activePanel Is value Then Return
                _activePanel = value
                If value IsNot Nothing Then
                    If value.Visibility = DockVisibility.Hidden Then value.Visibility = DockVisibility.Visible
                    If value.FloatForm IsNot Nothing Then value.FloatForm.Activate()
                    value.Host?.ActivatePanel(value)
                    If value.CanFocus Then value.Focus()
                End If
                RaiseEvent ActivePanelChanged(Me, New ActivePanelChangedEventArgs(value))
            End Set
        End Property

        ''' <summary>True between BeginInit and EndInit: panels only record their settings until then.</summary>
        Friend ReadOnly Property IsInitializing As Boolean
            Get
                Return _initializing > 0
            End Get
        End Property

        Friend Sub Attach(panel As DockPanel)
            panel.Manager = Me
            If Not _panels.Contains(panel) Then _panels.Add(panel)
            If _initializing = 0 Then PlacePanel(panel)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initializing > 0 Then _initializing -= 1
            If _initializing = 0 Then PlaceAll()
        End Sub

        Private Sub PlaceAll()
            If _initializing > 0 Then Return
            For Each p In _panels.ToArray()
                PlacePanel(p)
            Next
        End Sub

        ''' <summary>Puts a panel where its settings say: in a document host, a float window, or on the form's edge.</summary>
        Friend Sub PlacePanel(panel As DockPanel)
            If _form Is Nothing Then Return
            If panel.DockedAsTabbedDocument Then
                Dim host = FindDocumentHost()
                If host IsNot Nothing Then
                    host.HostPanel(panel)
                    Return
                End If
                ' No document manager (yet): shown in the form's middle until one takes it.
                If panel.Parent Is Nothing AndAlso panel.FloatForm Is Nothing Then
                    panel.SetBaseDock(System.Windows.Forms.DockStyle.Fill)
                    _form.Controls.Add(panel)
                    panel.BringToFront()
                End If
                Return
            End If
            panel.ApplyDock()
        End Sub

        ''' <summary>The tabbed view of a document manager on the same form (or in the same component container).</summary>
        Friend Function FindDocumentHost() As DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView
            Dim dm = DevExpress.XtraBars.Docking2010.DocumentManager.FindFor(Me)
            Return TryCast(dm?.View, DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView)
        End Function

        ''' <summary>Adds a panel to the form edge, keeping bars and menus nearer the edge than panels.</summary>
        Friend Sub AddToForm(panel As DockPanel)
            If _form Is Nothing Then Return
            If panel.Parent IsNot _form Then
                panel.Parent = Nothing
                _form.Controls.Add(panel)
            End If
            ' Docking order: the last control of the collection docks first (outermost). The panel goes
            ' behind the fill content, and the bars and menus named in TopZIndexControls go behind the
            ' panel so they stay at the very edge.
            panel.SendToBack()
            For Each c As Control In _form.Controls.Cast(Of Control)().ToArray()
                If c Is panel Then Continue For
                Dim fullName = c.GetType().FullName
                If _topZIndexControls.Contains(fullName) OrElse TypeOf c Is MenuStrip OrElse TypeOf c Is StatusStrip OrElse TypeOf c Is DevExpress.XtraBars.BarDockControl Then
                    c.SendToBack()
                End If
            Next
            For Each c As Control In _form.Controls.Cast(Of Control)().ToArray()
                If c.Dock = System.Windows.Forms.DockStyle.Fill Then c.BringToFront()
            Next
        End Sub

        Friend Function RaiseClosing(panel As DockPanel) As Boolean
            Dim e As New DockPanelCancelEventArgs(panel)
            RaiseEvent ClosingPanel(Me, e)
            Return Not e.Cancel
        End Function

        Friend Function RaiseStartDocking(panel As DockPanel) As Boolean
            Dim e As New DockPanelCancelEventArgs(panel)
            RaiseEvent StartDocking(Me, e)
            Return Not e.Cancel
        End Function

        Friend Sub RaiseEndDocking(panel As DockPanel, canceled As Boolean)
            RaiseEvent EndDocking(Me, New EndDockingEventArgs(panel, canceled))
        End Sub

        Friend Sub RaiseVisibilityChanged(e As VisibilityChangedEventArgs)
            RaiseEvent VisibilityChanged(Me, e)
        End Sub

        Friend Function RaisePopupMenuShowing(e As PopupMenuShowingEventArgs) As Boolean
            RaiseEvent PopupMenuShowing(Me, e)
            Return Not e.Cancel
        End Function

        Friend Function RaiseSizing(panel As DockPanel, newSize As Size) As Boolean
            Dim e As New SizingEventArgs(panel, newSize)
            RaiseEvent Sizing(Me, e)
            Return Not e.Cancel
        End Function

        Friend Sub RaiseEndSizing(panel As DockPanel)
            RaiseEvent EndSizing(Me, New EndSizingEventArgs(panel))
        End Sub

        Friend Sub SetActive(panel As DockPanel)
            ActivePanel = panel
        End Sub
    End Class

    ''' <summary>The area of a dock panel that holds its content.</summary>
    <ToolboxItem(False)>
    Public Class ControlContainer
        Inherits Panel

        Public Sub New()
            Dock = System.Windows.Forms.DockStyle.Fill
        End Sub
    End Class

    ''' <summary>Which docking actions a panel allows and which caption buttons it shows.</summary>
    Public Class DockPanelOptions
        Private ReadOnly _owner As DockPanel
        Private _showCloseButton As Boolean = True

        Friend Sub New(owner As DockPanel)
            _owner = owner
        End Sub

        Public Property ShowCloseButton As Boolean
            Get
                Return _showCloseButton
            End Get
            Set(value As Boolean)
                _showCloseButton = value
                _owner.OptionsChanged()
            End Set
        End Property

        ''' <summary>
        ''' ShowMaximizeButton and AllowDockFill are only stored in this stub: the caption never
        ''' draws a maximize button, and nothing checks AllowDockFill. In DevExpress these options
        ''' control the caption's maximize button and whether the panel may be docked as a fill
        ''' panel.
        ''' </summary>
        Public Property ShowMaximizeButton As Boolean = True
        Public Property AllowDockLeft As Boolean = True
        Public Property AllowDockRight As Boolean = True
        Public Property AllowDockTop As Boolean = True
        Public Property AllowDockBottom As Boolean = True
        Public Property AllowDockFill As Boolean = True
        Public Property AllowDockAsTabbedDocument As Boolean = True
    End Class

    ''' <summary>A panel docked to an edge of its manager's form, floated, or shown as a tabbed document.</summary>
    <ToolboxItem(False)>
    Public Class DockPanel
        Inherits Control

        Private Const CaptionHeight As Integer = 20
        Private Const AutoHideWidth As Integer = 22

        Private _manager As DockManager
        Private _dock As DockingStyle = DockingStyle.Float
        Private _visibility As DockVisibility = DockVisibility.Visible
        Private _floatForm As Form
        Private _floatLocation As Point
        Private _floatSize As Size = New Size(200, 200)
        Private _originalSize As Size = New Size(200, 200)
        Private _dockedAsTabbed As Boolean
        Private _image As Image
        Private _tabText As String
        Private _autoHideOpen As Boolean
        Private _dragStart As Point?
        Private _closeHot As Boolean
        Private ReadOnly _options As DockPanelOptions
        Private ReadOnly _autoHideTimer As New Timer() With {.Interval = 300}
        Friend Host As DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView

        Public Event ClosingPanel As DockPanelCancelEventHandler
        Public Event VisibilityChanged As VisibilityChangedEventHandler
        ''' <summary>
        ''' In this stub the event fires only through RaiseCustomButtonClick, because the caption
        ''' draws no custom header buttons; DevExpress raises it when one of the panel's custom
        ''' header buttons is clicked.
        ''' </summary>
        Public Event CustomButtonClick As DevExpress.XtraBars.Docking2010.ButtonEventHandler

        Public Sub New()
            _options = New DockPanelOptions(Me)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
            AddHandler _autoHideTimer.Tick, AddressOf AutoHideTimer_Tick
            UpdatePadding()
        End Sub

        Public Sub New(manager As DockManager)
            Me.New()
            manager?.RootPanels.Add(Me)
        End Sub

        ''' <summary>Sends every control added to the panel (other than its container) into its ControlContainer.</summary>
        Protected Overrides Function CreateControlsInstance() As Control.ControlCollection
            Return New DockPanelControls(Me)
        End Function

        Private Class DockPanelControls
            Inherits Control.ControlCollection

            Private ReadOnly _panel As DockPanel

            Public Sub New(owner As DockPanel)
                MyBase.New(owner)
                _panel = owner
            End Sub

            Public Overrides Sub Add(value As Control)
                If value Is Nothing Then Return
                If TypeOf value Is ControlContainer Then
                    MyBase.Add(value)
                    Return
                End If
                Dim container = _panel.ControlContainer
                If container Is Nothing Then
                    container = New ControlContainer()
                    MyBase.Add(container)
                End If
                container.Controls.Add(value)
                ' DevExpress reports the addition on the panel too.
                _panel.OnControlAdded(New ControlEventArgs(value))
            End Sub
        End Class

        ''' <summary>The area holding the panel's content.</summary>
        Public ReadOnly Property ControlContainer As ControlContainer
            Get
                For Each c As Control In Controls
                    If TypeOf c Is ControlContainer Then Return CType(c, ControlContainer)
                Next
                Return Nothing
            End Get
        End Property

        Public Property Manager As DockManager
            Get
                Return _manager
            End Get
            Friend Set(value As DockManager)
                _manager = value
            End Set
        End Property

        Public Property ID As Guid = Guid.NewGuid()
        Public Property FloatVertical As Boolean
        Public Property SavedIndex As Integer
        Public Property SavedMdiDocument As Boolean

        Public ReadOnly Property Options As DockPanelOptions
            Get
                Return _options
            End Get
        End Property

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                If _floatForm IsNot Nothing Then _floatForm.Text = value
                Host?.PanelChanged(Me)
                Invalidate()
            End Set
        End Property

        ''' <summary>Caption shown on the panel's tab (its Text when not set).</summary>
        Public Property TabText As String
            Get
                Return If(String.IsNullOrEmpty(_tabText), Text, _tabText)
            End Get
            Set(value As String)
                _tabText = value
                Host?.PanelChanged(Me)
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                Host?.PanelChanged(Me)
                Invalidate()
            End Set
        End Property

        Public Property FloatLocation As Point
            Get
                Return If(_floatForm IsNot Nothing, _floatForm.Location, _floatLocation)
            End Get
            Set(value As Point)
                _floatLocation = value
                If _floatForm IsNot Nothing Then _floatForm.Location = value
            End Set
        End Property

        Public Property FloatSize As Size
            Get
                Return If(_floatForm IsNot Nothing, _floatForm.Size, _floatSize)
            End Get
            Set(value As Size)
                _floatSize = value
                If _floatForm IsNot Nothing Then _floatForm.Size = value
            End Set
        End Property

        ''' <summary>Size of the panel while docked to an edge.</summary>
        Public Property OriginalSize As Size
            Get
                Return _originalSize
            End Get
            Set(value As Size)
                _originalSize = value
            End Set
        End Property

        ''' <summary>The tool window holding the panel while it floats (Nothing while docked).</summary>
        Public ReadOnly Property FloatForm As Form
            Get
                Return _floatForm
            End Get
        End Property

        ''' <summary>Where the panel is docked: an edge of the form, Fill, or Float (in a window of its own).</summary>
        Public Shadows Property Dock As DockingStyle
            Get
                Return _dock
            End Get
            Set(value As DockingStyle)
                Dim changed = _dock <> value OrElse _dockedAsTabbed
                _dock = value
                If _dockedAsTabbed Then
                    _dockedAsTabbed = False
                    Host?.ReleasePanel(Me)
                End If
                If _manager IsNot Nothing AndAlso _manager.IsInitializing Then
                    ' Placed when the manager's initialization ends.
                ElseIf _manager IsNot Nothing AndAlso _manager.Form IsNot Nothing Then
                    ApplyDock()
                ElseIf value <> DockingStyle.Float Then
                    SetBaseDock(ToDockStyle(value))
                End If
                If changed Then OnDockChanged(EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Shown as a tab of the form's DocumentManager instead of on an edge.</summary>
        Public Property DockedAsTabbedDocument As Boolean
            Get
                Return _dockedAsTabbed
            End Get
            Set(value As Boolean)
                If _dockedAsTabbed = value Then
                    If value AndAlso Host Is Nothing Then _manager?.PlacePanel(Me)
                    Return
                End If
                _dockedAsTabbed = value
                If _manager IsNot Nothing AndAlso _manager.IsInitializing Then
                    ' Placed when the manager's initialization ends.
                ElseIf value Then
                    CloseFloatForm()
                    _manager?.PlacePanel(Me)
                Else
                    Host?.ReleasePanel(Me)
                    If _manager IsNot Nothing Then ApplyDock()
                End If
                UpdatePadding()
                OnDockChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property Visibility As DockVisibility
            Get
                Return _visibility
            End Get
            Set(value As DockVisibility)
                If _visibility = value Then Return
                Dim old = _visibility
                _visibility = value
                ApplyVisibility()
                Dim e As New VisibilityChangedEventArgs(Me, value)
                RaiseEvent VisibilityChanged(Me, e)
                _manager?.RaiseVisibilityChanged(e)
            End Set
        End Property

        ''' <summary>Shows the panel (as Visibility = Visible).</summary>
        Public Overloads Sub Show()
            Visibility = DockVisibility.Visible
        End Sub

        Public Overloads Sub Hide()
            Visibility = DockVisibility.Hidden
        End Sub

        ''' <summary>Closes the panel after the ClosingPanel handlers agree: it becomes hidden.</summary>
        Public Sub Close()
            Dim e As New DockPanelCancelEventArgs(Me)
            RaiseEvent ClosingPanel(Me, e)
            If e.Cancel Then Return
            If _manager IsNot Nothing AndAlso Not _manager.RaiseClosing(Me) Then Return
            Visibility = DockVisibility.Hidden
        End Sub

        Friend Sub SetBaseDock(style As System.Windows.Forms.DockStyle)
            MyBase.Dock = style
        End Sub

        Private Shared Function ToDockStyle(style As DockingStyle) As System.Windows.Forms.DockStyle
            Select Case style
                Case DockingStyle.Left : Return System.Windows.Forms.DockStyle.Left
                Case DockingStyle.Right : Return System.Windows.Forms.DockStyle.Right
                Case DockingStyle.Top : Return System.Windows.Forms.DockStyle.Top
                Case DockingStyle.Bottom : Return System.Windows.Forms.DockStyle.Bottom
                Case DockingStyle.Fill : Return System.Windows.Forms.DockStyle.Fill
                Case Else : Return System.Windows.Forms.DockStyle.None
            End Select
        End Function

        ''' <summary>Puts the panel on its edge of the form, or into its float window.</summary>
        Friend Sub ApplyDock()
            If _dockedAsTabbed Then Return
            If _dock = DockingStyle.Float Then
                OpenFloatForm()
            Else
                CloseFloatForm()
                SetBaseDock(ToDockStyle(_dock))
                If _dock = DockingStyle.Left OrElse _dock = DockingStyle.Right Then
                    If Width <= AutoHideWidth AndAlso _originalSize.Width > 0 Then Width = _originalSize.Width
                ElseIf _dock = DockingStyle.Top OrElse _dock = DockingStyle.Bottom Then
                    If Height <= CaptionHeight AndAlso _originalSize.Height > 0 Then Height = _originalSize.Height
                End If
                _manager?.AddToForm(Me)
            End If
            UpdatePadding()
            ApplyVisibility()
        End Sub

        Private Sub OpenFloatForm()
            If _floatForm IsNot Nothing Then Return
            Dim owner = _manager?.Form?.FindForm()
            _floatForm = New Form() With {
                .FormBorderStyle = FormBorderStyle.SizableToolWindow,
                .ShowInTaskbar = False,
                .StartPosition = FormStartPosition.Manual,
                .Text = Text,
                .ControlBox = _options.ShowCloseButton
            }
            If _floatLocation.IsEmpty AndAlso owner IsNot Nothing Then _floatLocation = New Point(owner.Left + 50, owner.Top + 50)
            _floatForm.Location = _floatLocation
            _floatForm.Size = If(_floatSize.IsEmpty, New Size(200, 200), _floatSize)
            Parent = Nothing
            SetBaseDock(System.Windows.Forms.DockStyle.Fill)
            _floatForm.Controls.Add(Me)
            AddHandler _floatForm.FormClosing, AddressOf FloatForm_FormClosing
            AddHandler _floatForm.ResizeEnd, AddressOf FloatForm_ResizeEnd
            AddHandler _floatForm.Activated, Sub(s, e) _manager?.SetActive(Me)
            If owner IsNot Nothing Then _floatForm.Owner = owner
            If _visibility = DockVisibility.Hidden Then Return
            If owner IsNot Nothing AndAlso owner.Visible Then
                _floatForm.Show()
            ElseIf _manager?.Form IsNot Nothing Then
                ' The window opens once the form holding the manager is shown.
                AddHandler _manager.Form.VisibleChanged, AddressOf ManagerForm_VisibleChanged
            End If
        End Sub

        Private Sub ManagerForm_VisibleChanged(sender As Object, e As EventArgs)
            Dim form = CType(sender, Control)
            If Not form.Visible Then Return
            RemoveHandler form.VisibleChanged, AddressOf ManagerForm_VisibleChanged
            If _floatForm IsNot Nothing AndAlso _visibility <> DockVisibility.Hidden AndAlso Not _floatForm.Visible Then
                Dim owner = form.FindForm()
                If owner IsNot Nothing AndAlso _floatForm.Owner Is Nothing Then _floatForm.Owner = owner
                _floatForm.Show()
            End If
        End Sub

        Private Sub CloseFloatForm()
            If _floatForm Is Nothing Then Return
            Dim f = _floatForm
            _floatLocation = f.Location
            _floatSize = f.Size
            _floatForm = Nothing
            RemoveHandler f.FormClosing, AddressOf FloatForm_FormClosing
            RemoveHandler f.ResizeEnd, AddressOf FloatForm_ResizeEnd
            f.Controls.Remove(Me)
            f.Close()
            f.Dispose()
        End Sub

        Private Sub FloatForm_FormClosing(sender As Object, e As FormClosingEventArgs)
            If e.CloseReason <> CloseReason.UserClosing Then Return
            ' Closing the float window closes the panel; a cancelled close keeps the window.
            e.Cancel = True
            Close()
            If _visibility = DockVisibility.Hidden AndAlso _floatForm IsNot Nothing Then _floatForm.Hide()
        End Sub

        ''' <summary>A float window let go at the left or right edge of the form docks there.</summary>
        Private Sub FloatForm_ResizeEnd(sender As Object, e As EventArgs)
            _floatLocation = _floatForm.Location
            _floatSize = _floatForm.Size
            Dim form = _manager?.Form
            If form Is Nothing OrElse Not form.IsHandleCreated Then
                _manager?.RaiseEndDocking(Me, True)
                Return
            End If
            Dim area = form.RectangleToScreen(form.ClientRectangle)
            Dim pos = Cursor.Position
            Dim target As DockingStyle = DockingStyle.Float
            If area.Contains(pos) Then
                If pos.X - area.Left < 40 AndAlso _options.AllowDockLeft Then target = DockingStyle.Left
                If area.Right - pos.X < 40 AndAlso _options.AllowDockRight Then target = DockingStyle.Right
                If pos.Y - area.Top < 40 AndAlso _options.AllowDockTop Then target = DockingStyle.Top
                If area.Bottom - pos.Y < 40 AndAlso _options.AllowDockBottom Then target = DockingStyle.Bottom
            End If
            If target <> DockingStyle.Float Then Dock = target
            _manager?.RaiseEndDocking(Me, False)
        End Sub

        Private Sub ApplyVisibility()
            Dim shown = _visibility <> DockVisibility.Hidden
            If _floatForm IsNot Nothing Then
                If shown Then
                    Dim owner = _manager?.Form?.FindForm()
                    If Not _floatForm.Visible AndAlso owner IsNot Nothing AndAlso owner.Visible Then _floatForm.Show()
                Else
                    _floatForm.Hide()
                End If
            End If
            If Host IsNot Nothing Then
                Host.SetPanelShown(Me, shown)
            Else
                MyBase.Visible = shown
            End If
            ' This stub folds the panel in place to a 22-pixel strip that shows a vertical
            ' caption, and it opens the panel again when a 300 ms timer finds the mouse over it.
            ' DevExpress instead moves an auto-hidden panel into a strip of tabs along the form's
            ' edge and slides it out over the content.
            If _visibility = DockVisibility.AutoHide Then
                _autoHideOpen = False
                CollapseAutoHide()
                _autoHideTimer.Start()
            Else
                _autoHideTimer.Stop()
                If (_dock = DockingStyle.Left OrElse _dock = DockingStyle.Right) AndAlso Width <= AutoHideWidth AndAlso _floatForm Is Nothing AndAlso Host Is Nothing Then
                    Width = _originalSize.Width
                End If
            End If
            UpdatePadding()
            Invalidate()
        End Sub

        Private Sub CollapseAutoHide()
            If Host IsNot Nothing OrElse _floatForm IsNot Nothing Then Return
            If _dock = DockingStyle.Left OrElse _dock = DockingStyle.Right Then
                If Width > AutoHideWidth Then _originalSize = New Size(Width, _originalSize.Height)
                Width = AutoHideWidth
            ElseIf _dock = DockingStyle.Top OrElse _dock = DockingStyle.Bottom Then
                If Height > AutoHideWidth Then _originalSize = New Size(_originalSize.Width, Height)
                Height = AutoHideWidth
            End If
            If ControlContainer IsNot Nothing Then ControlContainer.Visible = False
        End Sub

        Private Sub ExpandAutoHide()
            If _dock = DockingStyle.Left OrElse _dock = DockingStyle.Right Then
                Width = Math.Max(_originalSize.Width, 100)
            ElseIf _dock = DockingStyle.Top OrElse _dock = DockingStyle.Bottom Then
                Height = Math.Max(_originalSize.Height, 100)
            End If
            If ControlContainer IsNot Nothing Then ControlContainer.Visible = True
        End Sub

        ''' <summary>An auto-hide panel opens while the mouse is over it and folds back once it leaves.</summary>
        Private Sub AutoHideTimer_Tick(sender As Object, e As EventArgs)
            If _visibility <> DockVisibility.AutoHide OrElse Not IsHandleCreated Then Return
            Dim over = RectangleToScreen(ClientRectangle).Contains(Cursor.Position)
            If over AndAlso Not _autoHideOpen Then
                _autoHideOpen = True
                ExpandAutoHide()
                UpdatePadding()
            ElseIf Not over AndAlso _autoHideOpen AndAlso Not ContainsFocus Then
                _autoHideOpen = False
                CollapseAutoHide()
                UpdatePadding()
            End If
        End Sub

        Private ReadOnly Property ShowsCaption As Boolean
            Get
                Return Host Is Nothing AndAlso _floatForm Is Nothing AndAlso Not _dockedAsTabbed AndAlso _dock <> DockingStyle.Fill AndAlso _dock <> DockingStyle.Float
            End Get
        End Property

        ''' <summary>Re-lays the content below the caption strip (when the strip is shown).</summary>
        Private Sub UpdatePadding()
            Dim top = If(ShowsCaption, CaptionHeight, 0)
            If top <> _captionSpace Then
                _captionSpace = top
                PerformLayout()
                Invalidate()
            End If
        End Sub

        Private _captionSpace As Integer = -1

        ''' <summary>The area docked content fills: the panel below its caption strip, less the sizing strip on its inner edge.</summary>
        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim top = Math.Max(0, _captionSpace)
                Dim r As New Rectangle(0, top, ClientSize.Width, Math.Max(0, ClientSize.Height - top))
                If _captionSpace > 0 Then
                    Select Case _dock
                        Case DockingStyle.Left : r.Width = Math.Max(0, r.Width - SizingStrip)
                        Case DockingStyle.Right : r.X += SizingStrip : r.Width = Math.Max(0, r.Width - SizingStrip)
                        Case DockingStyle.Top : r.Height = Math.Max(0, r.Height - SizingStrip)
                        Case DockingStyle.Bottom : r.Y += SizingStrip : r.Height = Math.Max(0, r.Height - SizingStrip)
                    End Select
                End If
                Return r
            End Get
        End Property

        Private Const SizingStrip As Integer = 4

        ''' <summary>The strip on the panel's inner edge that resizes it when dragged (empty when the panel cannot be sized).</summary>
        Private ReadOnly Property SizingRect As Rectangle
            Get
                If _captionSpace <= 0 OrElse _visibility <> DockVisibility.Visible Then Return Rectangle.Empty
                Select Case _dock
                    Case DockingStyle.Left : Return New Rectangle(Width - SizingStrip, 0, SizingStrip, Height)
                    Case DockingStyle.Right : Return New Rectangle(0, 0, SizingStrip, Height)
                    Case DockingStyle.Top : Return New Rectangle(0, Height - SizingStrip, Width, SizingStrip)
                    Case DockingStyle.Bottom : Return New Rectangle(0, 0, Width, SizingStrip)
                End Select
                Return Rectangle.Empty
            End Get
        End Property

        Friend Sub OptionsChanged()
            If _floatForm IsNot Nothing Then _floatForm.ControlBox = _options.ShowCloseButton
            Invalidate()
        End Sub

        Private ReadOnly Property CloseButtonRect As Rectangle
            Get
                Return New Rectangle(Width - CaptionHeight, 2, CaptionHeight - 4, CaptionHeight - 4)
            End Get
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not ShowsCaption Then Return
            Dim caption = New Rectangle(0, 0, Width, CaptionHeight)
            Dim app = _manager?.Controller?.AppearancesDocking.Panel
            Dim back = If(app IsNot Nothing AndAlso app.Options.UseBackColor, app.BackColor, SystemColors.ActiveCaption)
            Dim fore = If(app IsNot Nothing AndAlso app.Options.UseForeColor, app.ForeColor, SystemColors.ActiveCaptionText)
            Dim font = If(app IsNot Nothing AndAlso app.Options.UseFont, app.Font, Me.Font)
            Using b As New SolidBrush(back)
                e.Graphics.FillRectangle(b, caption)
            End Using
            Dim x = 3
            If _image IsNot Nothing Then
                e.Graphics.DrawImage(_image, New Rectangle(x, 2, 16, 16))
                x += 19
            End If
            If _visibility = DockVisibility.AutoHide AndAlso Not _autoHideOpen AndAlso (_dock = DockingStyle.Left OrElse _dock = DockingStyle.Right) Then
                ' Folded: the caption runs down the strip.
                Using sf As New StringFormat(StringFormatFlags.DirectionVertical)
                    Using fb As New SolidBrush(ForeColor)
                        e.Graphics.DrawString(Text, font, fb, New RectangleF(2, CaptionHeight, Width - 2, Height - CaptionHeight), sf)
                    End Using
                End Using
            End If
            Dim textRect = New Rectangle(x, 0, Width - x - If(_options.ShowCloseButton, CaptionHeight, 0), CaptionHeight)
            TextRenderer.DrawText(e.Graphics, Text, font, textRect, fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.Left)
            ' This stub draws only a close button, and auto-hide can be reached only through the
            ' caption menu; DevExpress captions also carry a pin button that switches the panel to
            ' auto-hide and back.
            If _options.ShowCloseButton Then
                Dim r = CloseButtonRect
                If _closeHot Then ControlPaint.DrawBorder3D(e.Graphics, r, Border3DSide.All)
                Using p As New Pen(fore, 1.5F)
                    e.Graphics.DrawLine(p, r.Left + 4, r.Top + 4, r.Right - 4, r.Bottom - 4)
                    e.Graphics.DrawLine(p, r.Right - 4, r.Top + 4, r.Left + 4, r.Bottom - 4)
                End Using
            End If
        End Sub

        Private _sizingFrom As Point?
        Private _sizingStart As Size

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            _manager?.SetActive(Me)
            If e.Button = MouseButtons.Left AndAlso SizingRect.Contains(e.Location) Then
                _sizingFrom = Cursor.Position
                _sizingStart = Size
                Capture = True
                Return
            End If
            If Not ShowsCaption OrElse e.Y >= CaptionHeight Then Return
            If e.Button = MouseButtons.Right Then
                ShowCaptionMenu(e.Location)
                Return
            End If
            If e.Button <> MouseButtons.Left Then Return
            If _options.ShowCloseButton AndAlso CloseButtonRect.Contains(e.Location) Then
                Close()
                Return
            End If
            _dragStart = e.Location
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If _sizingFrom.HasValue Then
                ' Dragging the inner edge: the Sizing handlers may refuse each new size.
                Dim dx = Cursor.Position.X - _sizingFrom.Value.X
                Dim dy = Cursor.Position.Y - _sizingFrom.Value.Y
                Dim newSize = _sizingStart
                Select Case _dock
                    Case DockingStyle.Left : newSize.Width = _sizingStart.Width + dx
                    Case DockingStyle.Right : newSize.Width = _sizingStart.Width - dx
                    Case DockingStyle.Top : newSize.Height = _sizingStart.Height + dy
                    Case DockingStyle.Bottom : newSize.Height = _sizingStart.Height - dy
                End Select
                newSize = New Size(Math.Max(CaptionHeight * 2, newSize.Width), Math.Max(CaptionHeight * 2, newSize.Height))
                If newSize <> Size AndAlso (_manager Is Nothing OrElse _manager.RaiseSizing(Me, newSize)) Then Size = newSize
                Return
            End If
            Dim edge = SizingRect
            If edge.Contains(e.Location) Then
                Cursor = If(edge.Height > edge.Width, Cursors.VSplit, Cursors.HSplit)
            ElseIf Cursor Is Cursors.VSplit OrElse Cursor Is Cursors.HSplit Then
                Cursor = Cursors.Default
            End If
            Dim hot = ShowsCaption AndAlso _options.ShowCloseButton AndAlso CloseButtonRect.Contains(e.Location)
            If hot <> _closeHot Then
                _closeHot = hot
                Invalidate(New Rectangle(0, 0, Width, CaptionHeight))
            End If
            If _dragStart.HasValue AndAlso e.Button = MouseButtons.Left Then
                Dim d = _dragStart.Value
                If Math.Abs(e.X - d.X) > SystemInformation.DragSize.Width OrElse Math.Abs(e.Y - d.Y) > SystemInformation.DragSize.Height Then
                    _dragStart = Nothing
                    BeginDragFloat()
                End If
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            _dragStart = Nothing
            If _sizingFrom.HasValue Then
                _sizingFrom = Nothing
                Capture = False
                _originalSize = Size
                _manager?.RaiseEndSizing(Me)
            End If
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            Dim p = PointToClient(Cursor.Position)
            If ShowsCaption AndAlso p.Y < CaptionHeight Then BeginDragFloat()
        End Sub

        ''' <summary>Dragging the caption: StartDocking may refuse it; otherwise the panel floats under the cursor.</summary>
        Private Sub BeginDragFloat()
            If _manager IsNot Nothing AndAlso Not _manager.RaiseStartDocking(Me) Then Return
            If _dock <> DockingStyle.Float Then _originalSize = Size
            _floatLocation = New Point(Cursor.Position.X - 20, Cursor.Position.Y - 10)
            If _floatSize.IsEmpty Then _floatSize = Size
            Dock = DockingStyle.Float
            _manager?.RaiseEndDocking(Me, False)
        End Sub

        ''' <summary>The caption's context menu: float, dock, auto-hide, hide, dock as tabbed document.</summary>
        Private Sub ShowCaptionMenu(location As Point)
            Dim menu As New DevExpress.Utils.Menu.DXPopupMenu()
            menu.Items.Add(New DevExpress.Utils.Menu.DXMenuItem("Float", Sub(s, e) BeginDragFloat()))
            menu.Items.Add(New DevExpress.Utils.Menu.DXMenuItem("Auto Hide", Sub(s, e) Visibility = If(_visibility = DockVisibility.AutoHide, DockVisibility.Visible, DockVisibility.AutoHide)))
            menu.Items.Add(New DevExpress.Utils.Menu.DXMenuItem("Hide", Sub(s, e) Close()))
            If _options.AllowDockAsTabbedDocument Then
                menu.Items.Add(New DevExpress.Utils.Menu.DXMenuItem("Dock as Tabbed Document", Sub(s, e) DockedAsTabbedDocument = True))
            End If
            Dim args As New PopupMenuShowingEventArgs(Me, menu, location)
            If _manager IsNot Nothing AndAlso Not _manager.RaisePopupMenuShowing(args) Then Return
            menu.ShowPopup(Me, location)
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            If _floatForm Is Nothing AndAlso Host Is Nothing AndAlso _visibility = DockVisibility.Visible AndAlso (_dock = DockingStyle.Left OrElse _dock = DockingStyle.Right OrElse _dock = DockingStyle.Top OrElse _dock = DockingStyle.Bottom) Then
                If Width > AutoHideWidth AndAlso Height > CaptionHeight Then _originalSize = Size
            End If
        End Sub

        Friend Sub RaiseCustomButtonClick(e As DevExpress.XtraBars.Docking2010.ButtonEventArgs)
            RaiseEvent CustomButtonClick(Me, e)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                _autoHideTimer.Dispose()
                CloseFloatForm()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
