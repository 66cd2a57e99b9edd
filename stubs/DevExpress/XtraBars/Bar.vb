' Stand-in for DevExpress XtraBars Bar: one toolbar, main menu or status bar of a BarManager. It is
' drawn by a WinForms ToolStrip (a MenuStrip for the manager's MainMenu, a StatusStrip for its
' StatusBar) holding one ToolStripItem per link, placed in the BarDockControl of its dock side or in
' its StandaloneBarDockControl.
Imports System.ComponentModel

Namespace DevExpress.XtraBars

    ''' <summary>Layout options of a bar.</summary>
    Public Class BarOptions
        Private ReadOnly _owner As Bar
        Private _useWholeRow As Boolean
        Private _multiLine As Boolean

        Friend Sub New(owner As Bar)
            _owner = owner
        End Sub

        ''' <summary>
        ''' Only UseWholeRow and MultiLine change the stub's ToolStrip. These five options are only
        ''' stored here, while DevExpress uses them to change how the bar behaves and is drawn.
        ''' </summary>
        Public Property AllowQuickCustomization As Boolean = True
        Public Property DrawDragBorder As Boolean = True
        Public Property RotateWhenVertical As Boolean = True
        Public Property DisableClose As Boolean
        Public Property DisableCustomization As Boolean

        ''' <summary>The bar takes the whole row of its dock side.</summary>
        Public Property UseWholeRow As Boolean
            Get
                Return _useWholeRow
            End Get
            Set(value As Boolean)
                _useWholeRow = value
                _owner.ApplyOptions()
            End Set
        End Property

        ''' <summary>Items that do not fit wrap to another line instead of overflowing.</summary>
        Public Property MultiLine As Boolean
            Get
                Return _multiLine
            End Get
            Set(value As Boolean)
                _multiLine = value
                _owner.ApplyOptions()
            End Set
        End Property
    End Class

    ''' <summary>Appearances of a bar; Normal colours the bar's ToolStrip.</summary>
    Public Class BarAppearances
        Private ReadOnly _normal As New DevExpress.Utils.AppearanceObject()
        ''' <summary>
        ''' Hovered, Pressed and Disabled are only stored in this stub. Only Normal reaches the
        ''' ToolStrip, through its Changed handler, while DevExpress draws bar items with each
        ''' state's appearance.
        ''' </summary>
        Private ReadOnly _hovered As New DevExpress.Utils.AppearanceObject()
        Private ReadOnly _pressed As New DevExpress.Utils.AppearanceObject()
        Private ReadOnly _disabled As New DevExpress.Utils.AppearanceObject()

        Friend Sub New(owner As Bar)
            AddHandler _normal.Changed, Sub(s, e) owner.ApplyOptions()
        End Sub

        Public ReadOnly Property Normal As DevExpress.Utils.AppearanceObject
            Get
                Return _normal
            End Get
        End Property
        Public ReadOnly Property Hovered As DevExpress.Utils.AppearanceObject
            Get
                Return _hovered
            End Get
        End Property
        Public ReadOnly Property Pressed As DevExpress.Utils.AppearanceObject
            Get
                Return _pressed
            End Get
        End Property
        Public ReadOnly Property Disabled As DevExpress.Utils.AppearanceObject
            Get
                Return _disabled
            End Get
        End Property
    End Class

    ''' <summary>A toolbar, main menu or status bar.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class Bar
        Inherits Component

        Private _manager As BarManager
        Private _text As String = ""
        Private _barName As String = ""
        Private _visible As Boolean = True
        Private _dockStyle As BarDockStyle = BarDockStyle.Top
        Private _dockRow As Integer
        Private _dockCol As Integer
        Private _standalone As StandaloneBarDockControl
        Private _strip As ToolStrip
        Private _stripIsMenu As Boolean
        Private _stripIsStatus As Boolean
        Private ReadOnly _itemLinks As BarItemLinkCollection
        Private ReadOnly _persist As LinksInfo
        Private ReadOnly _options As BarOptions
        Private ReadOnly _appearance As BarAppearances

        Public Sub New()
            _itemLinks = New BarItemLinkCollection(Me)
            _persist = New LinksInfo(_itemLinks)
            _options = New BarOptions(Me)
            _appearance = New BarAppearances(Me)
            AddHandler _itemLinks.Changed, AddressOf ItemLinks_Changed
        End Sub

        Public Sub New(manager As BarManager)
            Me.New()
            Me.Manager = manager
        End Sub

        Public Sub New(manager As BarManager, name As String)
            Me.New()
            _barName = name
            _text = name
            Me.Manager = manager
        End Sub

        Public Property Manager As BarManager
            Get
                Return _manager
            End Get
            Set(value As BarManager)
                If _manager Is value Then Return
                Dim old = _manager
                _manager = value
                If old IsNot Nothing AndAlso old.Bars.Contains(Me) Then old.Bars.Remove(Me)
                If value IsNot Nothing AndAlso Not value.Bars.Contains(Me) Then value.Bars.Add(Me)
            End Set
        End Property

        Public Property BarName As String
            Get
                Return _barName
            End Get
            Set(value As String)
                _barName = If(value, "")
                If _strip IsNot Nothing AndAlso String.IsNullOrEmpty(_text) Then _strip.Text = _barName
            End Set
        End Property

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                If _strip IsNot Nothing Then _strip.Text = _text
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If _strip IsNot Nothing Then
                    _strip.Visible = value
                    _strip.Parent?.PerformLayout()
                End If
            End Set
        End Property

        Public Property DockStyle As BarDockStyle
            Get
                Return _dockStyle
            End Get
            Set(value As BarDockStyle)
                _dockStyle = value
                _manager?.PlaceBar(Me)
            End Set
        End Property

        Public Property DockRow As Integer
            Get
                Return _dockRow
            End Get
            Set(value As Integer)
                _dockRow = value
                _strip?.Parent?.PerformLayout()
            End Set
        End Property

        Public Property DockCol As Integer
            Get
                Return _dockCol
            End Get
            Set(value As Integer)
                _dockCol = value
                _strip?.Parent?.PerformLayout()
            End Set
        End Property

        ''' <summary>
        ''' CanDockStyle, FloatLocation and FloatSize are only stored in this stub. In DevExpress,
        ''' CanDockStyle limits the places a user can dock the bar to.
        ''' </summary>
        Public Property CanDockStyle As BarCanDockStyle = BarCanDockStyle.All
        Public Property FloatLocation As Point
        Public Property FloatSize As Size
        Public Property BarItemHorzIndent As Integer
            Get
                Return _barItemHorzIndent
            End Get
            Set(value As Integer)
                _barItemHorzIndent = value
                ApplyOptions()
            End Set
        End Property
        Private _barItemHorzIndent As Integer = -1

        Public Property StandaloneBarDockControl As StandaloneBarDockControl
            Get
                Return _standalone
            End Get
            Set(value As StandaloneBarDockControl)
                _standalone = value
                If value IsNot Nothing Then _dockStyle = BarDockStyle.Standalone
                _manager?.PlaceBar(Me)
            End Set
        End Property

        Public ReadOnly Property OptionsBar As BarOptions
            Get
                Return _options
            End Get
        End Property

        Public ReadOnly Property BarAppearance As BarAppearances
            Get
                Return _appearance
            End Get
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

        Friend ReadOnly Property IsMainMenu As Boolean
            Get
                Return _manager IsNot Nothing AndAlso _manager.MainMenu Is Me
            End Get
        End Property

        Friend ReadOnly Property IsStatusBar As Boolean
            Get
                Return _manager IsNot Nothing AndAlso _manager.StatusBar Is Me
            End Get
        End Property

        ''' <summary>The ToolStrip drawing this bar.</summary>
        Public Function GetBarControl() As Control
            Return EnsureStrip()
        End Function

        Public Sub Invalidate()
            If _strip IsNot Nothing Then
                For Each link As BarItemLink In _itemLinks
                    link.UpdateViews()
                Next
                _strip.Invalidate()
            End If
        End Sub

        ''' <summary>Creates the ToolStrip (or recreates it when the bar became or stopped being the main menu or status bar).</summary>
        Friend Function EnsureStrip() As ToolStrip
            Dim wantMenu = IsMainMenu
            Dim wantStatus = IsStatusBar
            If _strip IsNot Nothing AndAlso _stripIsMenu = wantMenu AndAlso _stripIsStatus = wantStatus Then Return _strip
            Dim oldParent As Control = Nothing
            Dim wasEnabled = True
            If _strip IsNot Nothing Then
                oldParent = _strip.Parent
                wasEnabled = _strip.Enabled
                _itemLinks.RemoveViewsFrom(_strip)
                _strip.Parent = Nothing
                _strip.Dispose()
            End If
            If wantMenu Then
                _strip = New MenuStrip()
            ElseIf wantStatus Then
                _strip = New StatusStrip() With {.SizingGrip = False}
            Else
                ' The grip is always hidden, so the user cannot drag a stub bar to another place.
                ' In DevExpress, a docked bar can show a drag border (see DrawDragBorder) for
                ' moving it.
                _strip = New ToolStrip() With {.GripStyle = ToolStripGripStyle.Hidden}
            End If
            _stripIsMenu = wantMenu
            _stripIsStatus = wantStatus
            _strip.Dock = System.Windows.Forms.DockStyle.None
            _strip.Text = If(String.IsNullOrEmpty(_text), _barName, _text)
            _strip.Visible = _visible
            _strip.Enabled = wasEnabled
            _strip.Tag = Me
            AddHandler _strip.EnabledChanged, Sub(s, e) _strip.Parent?.Invalidate()
            ApplyOptions()
            _itemLinks.CreateViewsIn(_strip.Items, False)
            If oldParent IsNot Nothing Then
                _strip.Parent = oldParent
                oldParent.PerformLayout()
            End If
            Return _strip
        End Function

        Friend ReadOnly Property Strip As ToolStrip
            Get
                Return _strip
            End Get
        End Property

        Friend Sub ApplyOptions()
            If _strip Is Nothing Then Return
            _strip.Stretch = _options.UseWholeRow OrElse _stripIsMenu OrElse _stripIsStatus
            If Not _stripIsStatus Then
                Dim style = If(_options.MultiLine, ToolStripLayoutStyle.Flow, ToolStripLayoutStyle.HorizontalStackWithOverflow)
                If _strip.LayoutStyle <> style Then
                    _strip.LayoutStyle = style
                    ' Mono's flow layout keeps the Placement the stack layout gave: add the views again.
                    If _strip.Items.Count > 0 Then ItemLinks_Changed(Me, EventArgs.Empty)
                End If
            End If
            If _barItemHorzIndent >= 0 Then _strip.Padding = New Padding(_barItemHorzIndent, _strip.Padding.Top, _barItemHorzIndent, _strip.Padding.Bottom)
            Dim n = _appearance.Normal
            If n.Options.UseBackColor Then _strip.BackColor = n.BackColor
            If n.Options.UseForeColor Then _strip.ForeColor = n.ForeColor
            If n.Options.UseFont Then _strip.Font = n.Font
            _strip.Parent?.PerformLayout()
        End Sub

        Private Sub ItemLinks_Changed(sender As Object, e As EventArgs)
            If _strip Is Nothing Then Return
            _strip.SuspendLayout()
            _itemLinks.RemoveViewsFrom(_strip)
            _itemLinks.CreateViewsIn(_strip.Items, False)
            _strip.ResumeLayout()
            _strip.Parent?.PerformLayout()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                If _manager IsNot Nothing AndAlso _manager.Bars.Contains(Me) Then _manager.Bars.Remove(Me)
                If _strip IsNot Nothing Then
                    _strip.Parent = Nothing
                    _strip.Dispose()
                    _strip = Nothing
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Function ToString() As String
            Return If(String.IsNullOrEmpty(_text), _barName, _text)
        End Function
    End Class

End Namespace
