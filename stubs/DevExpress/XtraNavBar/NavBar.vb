' Stand-in for DevExpress.XtraNavBar: NavBarControl, an explorer-bar style list of groups that
' expand and collapse (on Control, with a scroll bar when the groups are taller than the control),
' NavBarGroup, NavBarItem, NavBarItemLink, NavBarGroupControlContainer (on Panel: the controls a
' group shows when its style is ControlContainer), hit testing (CalcHitInfo, NavBarHitInfo,
' NavBarHitTest) and the group events. Each group is a header bar (small image and caption) and,
' when expanded, a client area GroupClientHeight high holding its container, or its item links one
' per row. The control does not toggle groups by itself: callers expand and collapse them.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraNavBar

    Public Enum NavBarGroupStyle
        [Default] = 0
        LargeIconsText = 1
        SmallIconsText = 2
        LargeIconsList = 3
        SmallIconsList = 4
        ControlContainer = 5
    End Enum

    Public Enum NavBarHitTest
        None = 0
        GroupClient = 1
        Link = 2
        ''' <summary>The header bar of a group.</summary>
        GroupCaption = 3
        ''' <summary>Same as GroupCaption: the header bar of a group.</summary>
        GroupHeader = 3
    End Enum

    Public Class NavBarGroupEventArgs
        Inherits EventArgs
        Public Sub New(group As NavBarGroup)
            Me.Group = group
        End Sub
        Public ReadOnly Property Group As NavBarGroup
    End Class
    Public Delegate Sub NavBarGroupEventHandler(sender As Object, e As NavBarGroupEventArgs)

    ''' <summary>What lies at a point of a NavBarControl.</summary>
    Public Class NavBarHitInfo
        Friend Sub New(hitTest As NavBarHitTest, group As NavBarGroup, link As NavBarItemLink)
            Me.HitTest = hitTest
            Me.Group = group
            Me.Link = link
        End Sub
        Public ReadOnly Property HitTest As NavBarHitTest
        Public ReadOnly Property Group As NavBarGroup
        Public ReadOnly Property Link As NavBarItemLink
    End Class

    ''' <summary>Appearances of the parts of a NavBarControl.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class NavBarAppearances
        Friend Event Changed As EventHandler
        Public Sub New()
            For Each a In {Background, GroupHeader}
                AddHandler a.Changed, Sub() RaiseEvent Changed(Me, EventArgs.Empty)
            Next
        End Sub
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Background As New AppearanceObject()
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property GroupHeader As New AppearanceObject()
    End Class

    ''' <summary>
    ''' ExpandedWidth is only stored: nothing in this stub reads it, whereas DevExpress uses it as
    ''' the width of the control when it is expanded in the navigation pane view.
    ''' </summary>
    Public Class NavBarOptionsNavPane
        ''' <summary>Width of the control when it is expanded as a navigation pane.</summary>
        Public Property ExpandedWidth As Integer
    End Class

    ''' <summary>An item that groups show as a link.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class NavBarItem
        Inherits Component
        Friend Owner As NavBarControl
        Private _caption As String = ""

        Public Property Name As String = ""

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                Owner?.RefreshLayout()
            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Appearance As New AppearanceObject()
    End Class

    ''' <summary>An item shown in one group.</summary>
    Public Class NavBarItemLink
        Public Sub New(item As NavBarItem)
            Me.Item = item
        End Sub
        Public ReadOnly Property Item As NavBarItem
        Friend Bounds As Rectangle
    End Class

    Public Class NavBarItemLinkCollection
        Inherits System.Collections.ObjectModel.Collection(Of NavBarItemLink)
        Friend Owner As NavBarGroup
        Public Sub AddRange(links As NavBarItemLink())
            If links Is Nothing Then Return
            For Each l In links
                Add(l)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As NavBarItemLink)
            MyBase.InsertItem(index, item)
            Owner?.Owner?.RefreshLayout()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            Owner?.Owner?.RefreshLayout()
        End Sub
    End Class

    Public Class NavBarGroupImageOptions
        Friend Event Changed As EventHandler
        Private _smallImage As Image
        Public Property SmallImage As Image
            Get
                Return _smallImage
            End Get
            Set(value As Image)
                _smallImage = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    ''' <summary>A group of a NavBarControl.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class NavBarGroup
        Inherits Component

        Friend Owner As NavBarControl
        Private _caption As String = ""
        Private _expanded As Boolean
        Private _visible As Boolean = True
        Private _groupClientHeight As Integer = 100
        Private _groupStyle As NavBarGroupStyle = NavBarGroupStyle.Default
        Private _container As NavBarGroupControlContainer
        Private ReadOnly _itemLinks As New NavBarItemLinkCollection()
        Private ReadOnly _imageOptions As New NavBarGroupImageOptions()
        Friend HeaderBounds As Rectangle
        Friend ClientBounds As Rectangle

        Public Sub New()
            _itemLinks.Owner = Me
            AddHandler _imageOptions.Changed, Sub() Owner?.Invalidate()
            For Each a In {Appearance, AppearanceBackground, AppearanceHotTracked, AppearancePressed}
                AddHandler a.Changed, Sub() Owner?.Invalidate()
            Next
        End Sub

        Public Property Name As String = ""

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                Owner?.Invalidate()
            End Set
        End Property

        ''' <summary>Shows or hides the group's client area; the owner raises GroupExpanded or GroupCollapsed.</summary>
        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(value As Boolean)
                If _expanded = value Then Return
                _expanded = value
                Owner?.OnGroupExpandedChanged(Me)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                If _visible = value Then Return
                _visible = value
                Owner?.RefreshLayout()
            End Set
        End Property

        ''' <summary>Height of the client area when expanded.</summary>
        Public Property GroupClientHeight As Integer
            Get
                Return _groupClientHeight
            End Get
            Set(value As Integer)
                _groupClientHeight = Math.Max(0, value)
                Owner?.RefreshLayout()
            End Set
        End Property

        Public Property GroupStyle As NavBarGroupStyle
            Get
                Return _groupStyle
            End Get
            Set(value As NavBarGroupStyle)
                _groupStyle = value
                Owner?.RefreshLayout()
            End Set
        End Property

        ''' <summary>The panel shown in the client area when GroupStyle is ControlContainer.</summary>
        Public Property ControlContainer As NavBarGroupControlContainer
            Get
                Return _container
            End Get
            Set(value As NavBarGroupControlContainer)
                _container = value
                Owner?.RefreshLayout()
            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property ItemLinks As NavBarItemLinkCollection
            Get
                Return _itemLinks
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property ImageOptions As NavBarGroupImageOptions
            Get
                Return _imageOptions
            End Get
        End Property

        Public Property SmallImage As Image
            Get
                Return _imageOptions.SmallImage
            End Get
            Set(value As Image)
                _imageOptions.SmallImage = value
            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Appearance As New AppearanceObject()
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property AppearanceBackground As New AppearanceObject()
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property AppearanceHotTracked As New AppearanceObject()
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property AppearancePressed As New AppearanceObject()
    End Class

    Public Class NavBarGroupCollection
        Inherits System.Collections.ObjectModel.Collection(Of NavBarGroup)
        Private ReadOnly _owner As NavBarControl
        Friend Sub New(owner As NavBarControl)
            _owner = owner
        End Sub
        Public Sub AddRange(groups As NavBarGroup())
            If groups Is Nothing Then Return
            For Each g In groups
                Add(g)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As NavBarGroup)
            MyBase.InsertItem(index, item)
            item.Owner = _owner
            _owner.RefreshLayout()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            Dim g = Me(index)
            MyBase.RemoveItem(index)
            If g.Owner Is _owner Then g.Owner = Nothing
            _owner.RefreshLayout()
        End Sub
        Protected Overrides Sub ClearItems()
            For Each g In Me
                If g.Owner Is _owner Then g.Owner = Nothing
            Next
            MyBase.ClearItems()
            _owner.RefreshLayout()
        End Sub
    End Class

    Public Class NavBarItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of NavBarItem)
        Private ReadOnly _owner As NavBarControl
        Friend Sub New(owner As NavBarControl)
            _owner = owner
        End Sub
        Public Sub AddRange(items As NavBarItem())
            If items Is Nothing Then Return
            For Each i In items
                Add(i)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As NavBarItem)
            MyBase.InsertItem(index, item)
            item.Owner = _owner
        End Sub
    End Class

    ''' <summary>The panel holding the controls a group shows.</summary>
    <ToolboxItem(False)>
    Public Class NavBarGroupControlContainer
        Inherits Panel

        Private ReadOnly _appearance As New AppearanceObject()

        Public Sub New()
            AddHandler _appearance.Changed, Sub() _appearance.ApplyTo(Me)
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Appearance As AppearanceObject
            Get
                Return _appearance
            End Get
        End Property
    End Class

    ''' <summary>A vertical list of groups that expand and collapse.</summary>
    Public Class NavBarControl
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _vScroll As New VScrollBar() With {.Dock = DockStyle.Right, .Visible = False}
        Private _scrollY As Integer
        Private _layingOut As Boolean
        Private ReadOnly _groups As NavBarGroupCollection
        Private ReadOnly _items As NavBarItemCollection
        Private ReadOnly _appearance As New NavBarAppearances()
        ''' <summary>
        ''' The look-and-feel object is only held here and painting never reads it, whereas
        ''' DevExpress draws the control with the skin or style it selects.
        ''' </summary>
        Private ReadOnly _lookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel(Me)
        Private ReadOnly _optionsNavPane As New NavBarOptionsNavPane()
        Private _activeGroup As NavBarGroup
        Private _updateCount As Integer
        Private _initializing As Boolean
        Private _borderStyle As DevExpress.XtraEditors.Controls.BorderStyles = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Private _groupInterval As Integer = 6
        Private _outerIndent As Integer = 6
        Private _showIcons As DefaultBoolean = DefaultBoolean.Default
        Private Const LinkRowHeight As Integer = 20

        Public Event ActiveGroupChanged As NavBarGroupEventHandler
        Public Event GroupExpanded As NavBarGroupEventHandler
        Public Event GroupCollapsed As NavBarGroupEventHandler

        Public Sub New()
            _groups = New NavBarGroupCollection(Me)
            _items = New NavBarItemCollection(Me)
            Controls.Add(_vScroll)
            AddHandler _vScroll.ValueChanged, Sub()
                                                  _scrollY = _vScroll.Value
                                                  RefreshLayout()
                                              End Sub
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            AddHandler _appearance.Changed, Sub()
                                                _appearance.Background.ApplyTo(Me)
                                                Invalidate()
                                            End Sub
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Groups As NavBarGroupCollection
            Get
                Return _groups
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Items As NavBarItemCollection
            Get
                Return _items
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Appearance As NavBarAppearances
            Get
                Return _appearance
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property LookAndFeel As DevExpress.LookAndFeel.UserLookAndFeel
            Get
                Return _lookAndFeel
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property OptionsNavPane As NavBarOptionsNavPane
            Get
                Return _optionsNavPane
            End Get
        End Property

        ''' <summary>The current group; changing it raises ActiveGroupChanged.</summary>
        Public Property ActiveGroup As NavBarGroup
            Get
                Return _activeGroup
            End Get
            Set(value As NavBarGroup)
                If _activeGroup Is value Then Return
                _activeGroup = value
                If Not _initializing AndAlso value IsNot Nothing Then RaiseEvent ActiveGroupChanged(Me, New NavBarGroupEventArgs(value))
                Invalidate()
            End Set
        End Property

        Public Property BorderStyle As DevExpress.XtraEditors.Controls.BorderStyles
            Get
                Return _borderStyle
            End Get
            Set(value As DevExpress.XtraEditors.Controls.BorderStyles)
                _borderStyle = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Space between groups.</summary>
        Public Property ExplorerBarGroupInterval As Integer
            Get
                Return _groupInterval
            End Get
            Set(value As Integer)
                _groupInterval = Math.Max(0, value)
                RefreshLayout()
            End Set
        End Property

        ''' <summary>Space between the groups and the control's edges.</summary>
        Public Property ExplorerBarGroupOuterIndent As Integer
            Get
                Return _outerIndent
            End Get
            Set(value As Integer)
                _outerIndent = Math.Max(0, value)
                RefreshLayout()
            End Set
        End Property

        ''' <summary>Whether group headers show their small images.</summary>
        Public Property ShowIcons As DefaultBoolean
            Get
                Return _showIcons
            End Get
            Set(value As DefaultBoolean)
                _showIcons = value
                Invalidate()
            End Set
        End Property

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Return Math.Max(20, Font.Height + 8)
            End Get
        End Property

        ''' <summary>Holds back layout and painting until the matching EndUpdate.</summary>
        Public Sub BeginUpdate()
            _updateCount += 1
            SuspendLayout()
        End Sub

        Public Sub EndUpdate()
            If _updateCount = 0 Then Return
            _updateCount -= 1
            ResumeLayout(False)
            If _updateCount = 0 Then RefreshLayout()
        End Sub

        Friend Sub OnGroupExpandedChanged(g As NavBarGroup)
            RefreshLayout()
            If _initializing Then Return
            If g.Expanded Then
                RaiseEvent GroupExpanded(Me, New NavBarGroupEventArgs(g))
            Else
                RaiseEvent GroupCollapsed(Me, New NavBarGroupEventArgs(g))
            End If
        End Sub

        ''' <summary>Places the group headers, client areas and containers.</summary>
        Friend Sub RefreshLayout()
            If _updateCount > 0 OrElse _initializing OrElse _layingOut Then Return
            _layingOut = True
            Try
                RefreshLayoutCore()
            Finally
                _layingOut = False
            End Try
        End Sub

        Private Sub RefreshLayoutCore()
            Dim y = _outerIndent - _scrollY
            Dim x = _outerIndent
            Dim w = Math.Max(1, ClientSize.Width - If(_vScroll.Visible, _vScroll.Width, 0) - 2 * _outerIndent)
            Dim hh = HeaderHeight
            Dim shownContainers As New HashSet(Of NavBarGroupControlContainer)
            For Each g In _groups
                If Not g.Visible Then
                    g.HeaderBounds = Rectangle.Empty
                    g.ClientBounds = Rectangle.Empty
                    Continue For
                End If
                g.HeaderBounds = New Rectangle(x, y, w, hh)
                y += hh
                If g.Expanded Then
                    Dim ch As Integer
                    If g.GroupStyle = NavBarGroupStyle.ControlContainer Then
                        ch = g.GroupClientHeight
                        If g.ControlContainer IsNot Nothing Then
                            If g.ControlContainer.Parent IsNot Me Then Controls.Add(g.ControlContainer)
                            g.ControlContainer.Bounds = New Rectangle(x, y, w, ch)
                            shownContainers.Add(g.ControlContainer)
                        End If
                    Else
                        ' Every style other than ControlContainer is laid out as one text row per
                        ' link, LinkRowHeight high with 2 pixels above and below; DevExpress lays
                        ' out the large- and small-icon styles differently and shows icons with
                        ' the links.
                        ch = g.ItemLinks.Count * LinkRowHeight + 4
                        For i = 0 To g.ItemLinks.Count - 1
                            g.ItemLinks(i).Bounds = New Rectangle(x + 8, y + 2 + i * LinkRowHeight, w - 16, LinkRowHeight)
                        Next
                    End If
                    g.ClientBounds = New Rectangle(x, y, w, ch)
                    y += ch
                Else
                    g.ClientBounds = Rectangle.Empty
                End If
                y += _groupInterval
            Next
            For Each g In _groups
                If g.ControlContainer IsNot Nothing Then g.ControlContainer.Visible = shownContainers.Contains(g.ControlContainer)
            Next
            ' The scroll bar shows when the groups are taller than the control.
            Dim content = y + _scrollY + _outerIndent - _groupInterval
            If content > ClientSize.Height Then
                _vScroll.Maximum = content
                _vScroll.LargeChange = Math.Max(1, ClientSize.Height)
                _vScroll.SmallChange = HeaderHeight
                If _vScroll.Value > content - _vScroll.LargeChange + 1 Then _vScroll.Value = Math.Max(0, content - _vScroll.LargeChange + 1)
                _vScroll.Visible = True
            Else
                _vScroll.Value = 0
                _vScroll.Visible = False
            End If
            _scrollY = If(_vScroll.Visible, _vScroll.Value, 0)
            Invalidate()
        End Sub

        ''' <summary>What lies at a point of the control (client coordinates).</summary>
        Public Function CalcHitInfo(pt As Point) As NavBarHitInfo
            For Each g In _groups
                If Not g.Visible Then Continue For
                If g.HeaderBounds.Contains(pt) Then Return New NavBarHitInfo(NavBarHitTest.GroupCaption, g, Nothing)
                If g.ClientBounds.Contains(pt) Then
                    For Each l In g.ItemLinks
                        If l.Bounds.Contains(pt) Then Return New NavBarHitInfo(NavBarHitTest.Link, g, l)
                    Next
                    Return New NavBarHitInfo(NavBarHitTest.GroupClient, g, Nothing)
                End If
            Next
            Return New NavBarHitInfo(NavBarHitTest.None, Nothing, Nothing)
        End Function

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            RefreshLayout()
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If _vScroll.Visible Then
                _vScroll.Value = Math.Max(0, Math.Min(_vScroll.Maximum - _vScroll.LargeChange + 1, _vScroll.Value - Math.Sign(e.Delta) * 3 * HeaderHeight))
            End If
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            Dim showIcons = _showIcons <> DefaultBoolean.False
            For Each grp In _groups
                If Not grp.Visible Then Continue For
                Dim r = grp.HeaderBounds
                ' Headers are filled flat with the group's own BackColor or ControlLight.
                ' AppearanceBackground, AppearanceHotTracked and AppearancePressed only trigger
                ' repaints and are never drawn here, unlike DevExpress, which uses them for the
                ' client area and for hovered and pressed headers.
                Dim back = If(grp.Appearance.Options.UseBackColor AndAlso Not grp.Appearance.BackColor.IsEmpty, grp.Appearance.BackColor, SystemColors.ControlLight)
                Using b As New SolidBrush(back)
                    g.FillRectangle(b, r)
                End Using
                Dim border = If(_appearance.GroupHeader.Options.UseBorderColor AndAlso Not _appearance.GroupHeader.BorderColor.IsEmpty, _appearance.GroupHeader.BorderColor,
                                If(grp.Appearance.Options.UseBorderColor AndAlso Not grp.Appearance.BorderColor.IsEmpty, grp.Appearance.BorderColor, SystemColors.ControlDark))
                Using p As New Pen(border)
                    g.DrawRectangle(p, r.X, r.Y, r.Width - 1, r.Height - 1)
                End Using
                Dim textLeft = r.Left + 4
                Dim img = grp.SmallImage
                If showIcons AndAlso img IsNot Nothing Then
                    Dim isz = Math.Min(r.Height - 4, img.Height)
                    g.DrawImage(img, New Rectangle(r.Left + 3, r.Top + (r.Height - isz) \ 2, isz, isz))
                    textLeft += isz + 4
                End If
                Dim fore = If(grp.Appearance.Options.UseForeColor AndAlso Not grp.Appearance.ForeColor.IsEmpty, grp.Appearance.ForeColor, ForeColor)
                Dim textRect = Rectangle.FromLTRB(textLeft, r.Top, r.Right - 18, r.Bottom)
                Using f As New Font(Font, FontStyle.Bold)
                    TextRenderer.DrawText(g, grp.Caption, f, textRect, fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
                End Using
                ' Chevron: up when expanded, down when collapsed.
                Dim cx = r.Right - 10, cy = r.Top + r.Height \ 2
                Dim pts = If(grp.Expanded, {New Point(cx - 4, cy + 2), New Point(cx, cy - 2), New Point(cx + 4, cy + 2)}, {New Point(cx - 4, cy - 2), New Point(cx, cy + 2), New Point(cx + 4, cy - 2)})
                Using p As New Pen(fore, 1.5F)
                    g.DrawLines(p, pts)
                End Using
                If grp.Expanded AndAlso grp.GroupStyle <> NavBarGroupStyle.ControlContainer Then
                    For Each l In grp.ItemLinks
                        If l.Item Is Nothing Then Continue For
                        ' Links are drawn as plain text in the hot-track system colour and the
                        ' item's Appearance is ignored, unlike DevExpress, which applies it.
                        TextRenderer.DrawText(g, l.Item.Caption, Font, l.Bounds, SystemColors.HotTrack, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
                    Next
                End If
            Next
            ' Every border style other than NoBorder gives the same single solid line here,
            ' whereas DevExpress draws each style differently.
            If _borderStyle <> DevExpress.XtraEditors.Controls.BorderStyles.NoBorder Then
                ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            RefreshLayout()
        End Sub
    End Class

End Namespace
