' Stand-in for DevExpress XtraBars Docking2010: DocumentManager and its TabbedView (with BaseView,
' BaseDocument, Document, DocumentGroup, DockingContainer, the view's Controller and the event
' arguments). The manager puts a DocumentsHost control in its ContainerControl; the tabbed view shows
' each document in a WinForms TabControl page (one TabControl per document group, two groups side by
' side in a SplitContainer). Documents are the controls added with AddDocument, the MDI children of
' the container form, or dock panels docked as tabbed documents (matched by ControlName). A document
' can be activated, moved, closed (DocumentClosing may refuse) or floated in a window of its own.
Imports System.ComponentModel

Namespace DevExpress.XtraBars.Docking2010

    ''' <summary>The control a DocumentManager puts in its container to show the documents.</summary>
    <ToolboxItem(False)>
    Public Class DocumentsHost
        Inherits Control

        Friend Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint, True)
            Dock = DockStyle.Fill
        End Sub
    End Class

    ''' <summary>Manages the documents of a form or user control through its View.</summary>
    <DesignTimeVisible(False)>
    Public Class DocumentManager
        Inherits Component
        Implements ISupportInitialize

        Private Shared ReadOnly _all As New List(Of WeakReference)
        Private _container As Control
        Private _view As Views.BaseView
        Private _initializing As Integer
        Private ReadOnly _views As New Views.BaseViewCollection()

        Public Event DocumentActivate As Views.DocumentEventHandler

        Public Sub New()
            SyncLock _all
                _all.Add(New WeakReference(Me))
            End SyncLock
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container?.Add(Me)
        End Sub

        ''' <summary>The document manager serving a dock manager: the one in the same component container or on the same form.</summary>
        Friend Shared Function FindFor(dm As DevExpress.XtraBars.Docking.DockManager) As DocumentManager
            Dim list As List(Of DocumentManager)
            SyncLock _all
                _all.RemoveAll(Function(w) Not w.IsAlive)
                list = _all.Select(Function(w) TryCast(w.Target, DocumentManager)).Where(Function(m) m IsNot Nothing).ToList()
            End SyncLock
            If dm.Container IsNot Nothing Then
                Dim same = list.FirstOrDefault(Function(m) m.Container Is dm.Container)
                If same IsNot Nothing Then Return same
            End If
            Return list.FirstOrDefault(Function(m) m._container IsNot Nothing AndAlso m._container Is dm.Form)
        End Function

        ''' <summary>The control the documents are shown in.</summary>
        Public Property ContainerControl As Control
            Get
                Return _container
            End Get
            Set(value As Control)
                _container = value
                Attach()
            End Set
        End Property

        Public Property View As Views.BaseView
            Get
                Return _view
            End Get
            Set(value As Views.BaseView)
                _view = value
                If value IsNot Nothing Then
                    value.Manager = Me
                    If Not _views.Contains(value) Then _views.Add(value)
                End If
                Attach()
            End Set
        End Property

        Public ReadOnly Property ViewCollection As Views.BaseViewCollection
            Get
                Return _views
            End Get
        End Property

        Public Property BarAndDockingController As BarAndDockingController
        Public Property ShowToolTips As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initializing > 0 Then _initializing -= 1
            Attach()
        End Sub

        Friend ReadOnly Property IsInitializing As Boolean
            Get
                Return _initializing > 0
            End Get
        End Property

        Private Sub Attach()
            If _initializing > 0 OrElse _view Is Nothing OrElse _container Is Nothing Then Return
            _view.AttachTo(_container)
            ' Panels of dock managers on this form that wait to be shown as tabs.
            For Each dm In DevExpress.XtraBars.Docking.DockManager.AllManagers()
                If FindFor(dm) Is Me Then
                    For Each p In dm.Panels.ToArray()
                        If p.DockedAsTabbedDocument AndAlso p.Host Is Nothing Then dm.PlacePanel(p)
                    Next
                End If
            Next
            Dim f = TryCast(_container, Form)
            If f IsNot Nothing AndAlso f.IsMdiContainer Then
                RemoveHandler f.MdiChildActivate, AddressOf Form_MdiChildActivate
                AddHandler f.MdiChildActivate, AddressOf Form_MdiChildActivate
                For Each child In f.MdiChildren
                    _view.AddMdiChild(child)
                Next
            End If
        End Sub

        ''' <summary>An MDI child shown on the container form becomes a document tab.</summary>
        Private Sub Form_MdiChildActivate(sender As Object, e As EventArgs)
            Dim f = CType(_container, Form)
            Dim child = f.ActiveMdiChild
            If child IsNot Nothing Then _view?.AddMdiChild(child)
        End Sub

        Friend Sub RaiseDocumentActivate(doc As Views.BaseDocument)
            RaiseEvent DocumentActivate(Me, New Views.DocumentEventArgs(doc))
        End Sub
    End Class

    Public Enum ButtonStyle
        PushButton = 0
        CheckButton = 1
    End Enum

    ''' <summary>A button of a button panel was clicked, checked or unchecked.</summary>
    Public Class BaseButtonEventArgs
        Inherits EventArgs
        Public Sub New(button As DevExpress.XtraEditors.ButtonPanel.IBaseButton)
            Me.Button = button
        End Sub
        Public ReadOnly Property Button As DevExpress.XtraEditors.ButtonPanel.IBaseButton
    End Class

    Public Class ButtonEventArgs
        Inherits BaseButtonEventArgs
        Public Sub New(button As DevExpress.XtraEditors.ButtonPanel.IBaseButton)
            MyBase.New(button)
        End Sub
    End Class

    Public Delegate Sub ButtonEventHandler(sender As Object, e As ButtonEventArgs)

End Namespace

Namespace DevExpress.XtraBars.Docking2010.Views

    Public Enum FloatingDocumentContainer
        SingleDocument = 0
        DocumentsHost = 1
    End Enum

    Public Class DocumentEventArgs
        Inherits EventArgs
        Public Sub New(document As BaseDocument)
            Me.Document = document
        End Sub
        Public ReadOnly Property Document As BaseDocument
    End Class

    Public Class DocumentCancelEventArgs
        Inherits DocumentEventArgs
        Public Sub New(document As BaseDocument)
            MyBase.New(document)
        End Sub
        Public Property Cancel As Boolean
    End Class

    Public Class ControlReleasingEventArgs
        Inherits DocumentEventArgs
        Public Sub New(document As BaseDocument)
            MyBase.New(document)
        End Sub
        ''' <summary>Whether the closed document's control is disposed (True unless a handler keeps it).</summary>
        Public Property DisposeControl As Boolean = True
    End Class

    Public Class CustomHeaderButtonEventArgs
        Inherits DocumentEventArgs
        Public Sub New(button As DevExpress.XtraTab.Buttons.CustomHeaderButton, document As BaseDocument)
            MyBase.New(document)
            Me.Button = button
        End Sub
        Public ReadOnly Property Button As DevExpress.XtraTab.Buttons.CustomHeaderButton
    End Class

    ''' <summary>What the mouse is over when a view's context menu opens.</summary>
    Public Class BaseViewHitInfo
        Public Sub New(hitElement As Object, document As BaseDocument)
            Me.HitElement = hitElement
            Me.Document = document
        End Sub
        ''' <summary>The element under the mouse: a DocumentInfo for a tab, a DocumentGroupInfo for the group area.</summary>
        Public ReadOnly Property HitElement As Object
        Public ReadOnly Property Document As BaseDocument
    End Class

    ''' <summary>Element names reported by HitInfo (their ToString is the DevExpress class name).</summary>
    Friend Class HitElementName
        Private ReadOnly _name As String
        Public Sub New(name As String)
            _name = name
        End Sub
        Public Overrides Function ToString() As String
            Return _name
        End Function
    End Class

    Public Class PopupMenuShowingEventArgs
        Inherits EventArgs
        Private ReadOnly _document As BaseDocument
        Public Sub New(menu As DevExpress.Utils.Menu.DXPopupMenu, hitInfo As BaseViewHitInfo, document As BaseDocument)
            Me.Menu = menu
            Me.HitInfo = hitInfo
            _document = document
        End Sub
        Public ReadOnly Property Menu As DevExpress.Utils.Menu.DXPopupMenu
        Public ReadOnly Property HitInfo As BaseViewHitInfo
        Public Property Cancel As Boolean
        ''' <summary>The document the menu was opened for (Nothing over the empty group area).</summary>
        Public Function GetDocument() As BaseDocument
            Return _document
        End Function
    End Class

    Public Delegate Sub DocumentEventHandler(sender As Object, e As DocumentEventArgs)
    Public Delegate Sub DocumentCancelEventHandler(sender As Object, e As DocumentCancelEventArgs)
    Public Delegate Sub ControlReleasingEventHandler(sender As Object, e As ControlReleasingEventArgs)
    Public Delegate Sub CustomHeaderButtonEventHandler(sender As Object, e As CustomHeaderButtonEventArgs)
    Public Delegate Sub PopupMenuShowingEventHandler(sender As Object, e As PopupMenuShowingEventArgs)

    ''' <summary>Per-document permissions.</summary>
    Public Class DocumentProperties
        Public Property AllowClose As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Public Property AllowFloat As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Public Property AllowFloatOnDoubleClick As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Public Property AllowActivate As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default

        Friend Owner As BaseDocument
        Private _tabWidth As Integer

        ''' <summary>Width of the document's tab header in pixels (0: fitted to the caption).</summary>
        Public Property TabWidth As Integer
            Get
                Return _tabWidth
            End Get
            Set(value As Integer)
                _tabWidth = Math.Max(0, value)
                If Owner IsNot Nothing Then Owner.View?.DocumentChanged(Owner)
            End Set
        End Property
    End Class

    ''' <summary>One document of a view: a control shown in a tab (or a float window), with its caption and image.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class BaseDocument
        Inherits Component
        Implements ISupportInitialize

        Private _caption As String = ""
        Private _image As Image
        Private _control As Control
        Friend View As BaseView
        Friend FloatWindow As Form
        Private ReadOnly _properties As New DocumentProperties()

        Public Sub New()
            _properties.Owner = Me
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container?.Add(Me)
        End Sub

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                View?.DocumentChanged(Me)
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                View?.DocumentChanged(Me)
            End Set
        End Property

        Public Property Tag As Object
        Public Property Tooltip As String = ""
        Public Property ControlName As String = ""
        Public Property FloatLocation As Point?
        Public Property FloatSize As Size = New Size(800, 600)

        ''' <summary>The control shown (for a floating dock panel, the window that holds it).</summary>
        Public Property Control As Control
            Get
                Dim panel = TryCast(_control, DevExpress.XtraBars.Docking.DockPanel)
                If panel IsNot Nothing AndAlso panel.FloatForm IsNot Nothing Then Return panel.FloatForm
                If FloatWindow IsNot Nothing AndAlso TypeOf _control Is DevExpress.XtraBars.Docking.DockPanel Then Return FloatWindow
                Return _control
            End Get
            Set(value As Control)
                _control = value
                If String.IsNullOrEmpty(ControlName) AndAlso value IsNot Nothing Then ControlName = value.Name
            End Set
        End Property

        Friend ReadOnly Property HostedControl As Control
            Get
                Return _control
            End Get
        End Property

        Public ReadOnly Property Properties As DocumentProperties
            Get
                Return _properties
            End Get
        End Property

        Friend ReadOnly Property IsFloating As Boolean
            Get
                Return FloatWindow IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property IsActive As Boolean
            Get
                Return View IsNot Nothing AndAlso (View.ActiveDocumentInternal Is Me OrElse (IsFloating AndAlso FloatWindow.ContainsFocus))
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Overrides Function ToString() As String
            Return _caption
        End Function
    End Class

    Public Class BaseDocumentCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseDocument)

        Public Sub AddRange(documents As BaseDocument())
            For Each d In documents
                If Not Contains(d) Then Add(d)
            Next
        End Sub

        Friend Event ItemAdded As Action(Of BaseDocument)

        Protected Overrides Sub InsertItem(index As Integer, item As BaseDocument)
            MyBase.InsertItem(index, item)
            RaiseEvent ItemAdded(item)
        End Sub
    End Class

    Public Class BaseViewCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseView)

        Public Sub AddRange(views As BaseView())
            For Each v In views
                If Not Contains(v) Then Add(v)
            Next
        End Sub
    End Class

    ''' <summary>How a document manager shows its documents.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly _appearance As New DevExpress.Utils.AppearanceObject()
        Friend Manager As DocumentManager
        Friend ActiveDocumentInternal As BaseDocument

        Public Sub New()
            AddHandler _appearance.Changed, Sub(s, e) AppearanceChanged()
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container?.Add(Me)
        End Sub

        Public ReadOnly Property Appearance As DevExpress.Utils.AppearanceObject
            Get
                Return _appearance
            End Get
        End Property

        Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Friend Overridable Sub AttachTo(container As Control)
        End Sub

        Friend Overridable Sub AddMdiChild(child As Form)
        End Sub

        Friend Overridable Sub DocumentChanged(doc As BaseDocument)
        End Sub

        Protected Overridable Sub AppearanceChanged()
        End Sub
    End Class

End Namespace
