' Stand-in for DevExpress XtraBars BarItem and BarItemLink: a command (caption, image, enabled state,
' visibility, shortcut) that is shown through links on bars, sub-menus and popup menus. Each link is
' drawn by WinForms ToolStripItems (a button on a ToolStrip, a menu item in a MenuStrip or drop-down);
' changing the item updates every ToolStripItem showing it, and clicking one raises ItemClick on the
' item and then on its BarManager.
Imports System.ComponentModel

Namespace DevExpress.XtraBars

    ''' <summary>Image of a bar item: an image of its own or an index into the manager's Images list.</summary>
    Public Class BarItemImageOptions
        Private ReadOnly _owner As BarItem
        Private _image As Image
        Private _imageIndex As Integer = -1

        Friend Sub New(owner As BarItem)
            _owner = owner
        End Sub

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                _owner?.UpdateViews()
            End Set
        End Property

        Public Property ImageIndex As Integer
            Get
                Return _imageIndex
            End Get
            Set(value As Integer)
                _imageIndex = value
                _owner?.UpdateViews()
            End Set
        End Property
    End Class

    ''' <summary>Appearances of an item in its states; Normal is applied to the item's ToolStripItems.</summary>
    Public Class BarItemAppearances
        Private ReadOnly _owner As BarItem
        Private ReadOnly _normal As New DevExpress.Utils.AppearanceObject()
        ''' <summary>
        ''' Hovered, Pressed and Disabled are only stored in this stub. Only Normal is copied onto
        ''' the ToolStripItems, while DevExpress paints items with the appearance of their current
        ''' state.
        ''' </summary>
        Private ReadOnly _hovered As New DevExpress.Utils.AppearanceObject()
        Private ReadOnly _pressed As New DevExpress.Utils.AppearanceObject()
        Private ReadOnly _disabled As New DevExpress.Utils.AppearanceObject()

        Friend Sub New(owner As BarItem)
            _owner = owner
            AddHandler _normal.Changed, Sub(s, e) _owner.UpdateViews()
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

    ''' <summary>A command shown through links on bars and menus.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class BarItem
        Inherits Component

        Private _caption As String = ""
        Private _enabled As Boolean = True
        Private _visibility As BarItemVisibility = BarItemVisibility.Always
        Private _paintStyle As BarItemPaintStyle = BarItemPaintStyle.Standard
        Private _alignment As BarItemLinkAlignment = BarItemLinkAlignment.Default
        Private _superTip As DevExpress.Utils.SuperToolTip
        Private _hint As String = ""
        Private _manager As BarManager
        Private ReadOnly _links As New BarItemLinkCollection(Nothing)
        Private ReadOnly _imageOptions As BarItemImageOptions
        Private ReadOnly _appearance As BarItemAppearances

        Public Event ItemClick As ItemClickEventHandler
        Public Event ItemPress As ItemClickEventHandler

        Public Sub New()
            _imageOptions = New BarItemImageOptions(Me)
            _appearance = New BarItemAppearances(Me)
        End Sub

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property Id As Integer = -1
        Public Property Description As String = ""
        Public Property ItemShortcut As BarShortcut = New BarShortcut()

        Public Overridable Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                UpdateViews()
            End Set
        End Property

        Public Overridable Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                UpdateViews()
            End Set
        End Property

        Public Overridable Property Visibility As BarItemVisibility
            Get
                Return _visibility
            End Get
            Set(value As BarItemVisibility)
                _visibility = value
                UpdateViews()
            End Set
        End Property

        Public Property PaintStyle As BarItemPaintStyle
            Get
                Return _paintStyle
            End Get
            Set(value As BarItemPaintStyle)
                _paintStyle = value
                UpdateViews()
            End Set
        End Property

        Public Property Alignment As BarItemLinkAlignment
            Get
                Return _alignment
            End Get
            Set(value As BarItemLinkAlignment)
                _alignment = value
                UpdateViews()
            End Set
        End Property

        Public Property SuperTip As DevExpress.Utils.SuperToolTip
            Get
                Return _superTip
            End Get
            Set(value As DevExpress.Utils.SuperToolTip)
                _superTip = value
                UpdateViews()
            End Set
        End Property

        Public Property Hint As String
            Get
                Return _hint
            End Get
            Set(value As String)
                _hint = If(value, "")
                UpdateViews()
            End Set
        End Property

        Public ReadOnly Property ImageOptions As BarItemImageOptions
            Get
                Return _imageOptions
            End Get
        End Property

        Public Property Glyph As Image
            Get
                Return _imageOptions.Image
            End Get
            Set(value As Image)
                _imageOptions.Image = value
            End Set
        End Property

        Public Property ImageIndex As Integer
            Get
                Return _imageOptions.ImageIndex
            End Get
            Set(value As Integer)
                _imageOptions.ImageIndex = value
            End Set
        End Property

        Public ReadOnly Property ItemAppearance As BarItemAppearances
            Get
                Return _appearance
            End Get
        End Property

        ''' <summary>Every link that shows this item, on any bar or menu.</summary>
        Public ReadOnly Property Links As BarItemLinkCollection
            Get
                Return _links
            End Get
        End Property

        Public Property Manager As BarManager
            Get
                Return _manager
            End Get
            Set(value As BarManager)
                If _manager Is value Then Return
                Dim old = _manager
                _manager = value
                If old IsNot Nothing AndAlso old.Items.Contains(Me) Then old.Items.Remove(Me)
                If value IsNot Nothing AndAlso Not value.Items.Contains(Me) Then value.Items.Add(Me)
                UpdateViews()
            End Set
        End Property

        ''' <summary>Repaints every ToolStripItem showing this item with its current values.</summary>
        Public Sub Refresh()
            UpdateViews()
        End Sub

        ''' <summary>The image shown: the item's own, else the manager's Images entry at ImageIndex.</summary>
        Friend Function GetImage() As Image
            If _imageOptions.Image IsNot Nothing Then Return _imageOptions.Image
            If _imageOptions.ImageIndex >= 0 AndAlso _manager IsNot Nothing Then
                ' Only a WinForms ImageList is resolved here, so any other Images object gives no
                ' image. DevExpress also accepts its own image collections in BarManager.Images.
                Dim il = TryCast(_manager.Images, ImageList)
                If il IsNot Nothing AndAlso _imageOptions.ImageIndex < il.Images.Count Then Return il.Images(_imageOptions.ImageIndex)
            End If
            Return Nothing
        End Function

        Friend Function GetToolTipText() As String
            If _superTip IsNot Nothing Then
                Dim t = _superTip.ToString()
                If Not String.IsNullOrEmpty(t) Then Return t
            End If
            If Not String.IsNullOrEmpty(_hint) Then Return _hint
            Return StripHtml(_caption)
        End Function

        ''' <summary>Caption without the HTML-like tags (&lt;b&gt;, &lt;color=..&gt;) the item may carry.</summary>
        Friend Shared Function StripHtml(text As String) As String
            If String.IsNullOrEmpty(text) OrElse text.IndexOf("<"c) < 0 Then Return text
            ' The stub removes formatting tags and shows the plain text. DevExpress can render
            ' such tags as formatting when HTML text is allowed.
            Return System.Text.RegularExpressions.Regex.Replace(text, "</?(b|i|u|s|color|backcolor|size|href|image)[^>]*>", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        End Function

        ''' <summary>Makes the link object for this item (overridden where links have a narrower Item type).</summary>
        Friend Overridable Function CreateLink(holder As BarItemLinkCollection) As BarItemLink
            Return New BarItemLink(Me, holder)
        End Function

        Friend Sub AddLink(link As BarItemLink)
            _links.AddInternal(link)
        End Sub

        Friend Sub RemoveLink(link As BarItemLink)
            _links.RemoveInternal(link)
        End Sub

        ''' <summary>Makes the ToolStripItem that shows one link; inMenu is True inside a menu or drop-down.</summary>
        Friend Overridable Function CreateView(link As BarItemLink, inMenu As Boolean) As ToolStripItem
            If inMenu Then Return New ToolStripMenuItem()
            Return New ToolStripButton()
        End Function

        ''' <summary>Copies this item's caption, image, state and look onto one ToolStripItem.</summary>
        Friend Overridable Sub ApplyView(link As BarItemLink, view As ToolStripItem, inMenu As Boolean)
            view.Text = If(String.IsNullOrEmpty(link.Caption), StripHtml(_caption), link.Caption)
            Dim img = GetImage()
            view.Image = img
            view.Enabled = _enabled
            view.ToolTipText = GetToolTipText()
            If inMenu Then
                view.DisplayStyle = If(_paintStyle = BarItemPaintStyle.Caption, ToolStripItemDisplayStyle.Text, ToolStripItemDisplayStyle.ImageAndText)
            Else
                Select Case _paintStyle
                    Case BarItemPaintStyle.Caption
                        view.DisplayStyle = ToolStripItemDisplayStyle.Text
                    Case BarItemPaintStyle.CaptionGlyph
                        view.DisplayStyle = If(img Is Nothing, ToolStripItemDisplayStyle.Text, ToolStripItemDisplayStyle.ImageAndText)
                    Case Else
                        view.DisplayStyle = If(img Is Nothing, ToolStripItemDisplayStyle.Text, ToolStripItemDisplayStyle.Image)
                End Select
                view.Alignment = If(_alignment = BarItemLinkAlignment.Right, ToolStripItemAlignment.Right, ToolStripItemAlignment.Left)
                If link.Width > 0 Then
                    view.AutoSize = False
                    view.Width = link.Width
                End If
            End If
            Dim n = _appearance.Normal
            If n.Options.UseForeColor Then view.ForeColor = n.ForeColor
            If n.Options.UseBackColor Then view.BackColor = n.BackColor
            If n.Options.UseFont Then view.Font = n.Font
        End Sub

        ''' <summary>Updates every ToolStripItem of every link of this item.</summary>
        Friend Sub UpdateViews()
            For Each link As BarItemLink In _links
                link.UpdateViews()
            Next
        End Sub

        ''' <summary>A ToolStripItem of the link was clicked.</summary>
        Friend Overridable Sub OnClick(link As BarItemLink)
            If Not _enabled Then Return
            Dim e As New ItemClickEventArgs(Me, link)
            RaiseEvent ItemPress(Me, e)
            _manager?.RaiseItemPress(e)
            RaiseEvent ItemClick(Me, e)
            _manager?.RaiseItemClick(e)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each link In _links.ToArray()
                    link.Holder?.Remove(link)
                Next
                If _manager IsNot Nothing AndAlso _manager.Items.Contains(Me) Then _manager.Items.Remove(Me)
            End If
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Function ToString() As String
            Return If(String.IsNullOrEmpty(Name), _caption, Name)
        End Function
    End Class

    ''' <summary>One place an item is shown: on a bar, in a sub-menu or in a popup menu.</summary>
    Public Class BarItemLink
        Private ReadOnly _item As BarItem
        Private _holder As BarItemLinkCollection
        Private _visible As Boolean = True
        Private _beginGroup As Boolean
        Private _caption As String = ""
        Private _width As Integer
        Friend ReadOnly Views As New List(Of LinkView)

        ''' <summary>A ToolStripItem showing this link, with the separator drawn before it when BeginGroup is set.</summary>
        Friend Class LinkView
            Public Item As ToolStripItem
            Public Separator As ToolStripSeparator
            Public InMenu As Boolean
        End Class

        Friend Sub New(item As BarItem, holder As BarItemLinkCollection)
            _item = item
            _holder = holder
        End Sub

        Public ReadOnly Property Item As BarItem
            Get
                Return _item
            End Get
        End Property

        Friend Property Holder As BarItemLinkCollection
            Get
                Return _holder
            End Get
            Set(value As BarItemLinkCollection)
                _holder = value
            End Set
        End Property

        ''' <summary>The bar this link is on; for a link inside a sub-menu, the bar the sub-menu is on.</summary>
        Public ReadOnly Property Bar As Bar
            Get
                If _holder Is Nothing Then Return Nothing
                Dim b = TryCast(_holder.Owner, Bar)
                If b IsNot Nothing Then Return b
                Dim parent = TryCast(_holder.Owner, BarItem)
                If parent IsNot Nothing Then
                    For Each pl As BarItemLink In parent.Links
                        If pl.Bar IsNot Nothing Then Return pl.Bar
                    Next
                End If
                Return Nothing
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                UpdateViews()
            End Set
        End Property

        Public Property BeginGroup As Boolean
            Get
                Return _beginGroup
            End Get
            Set(value As Boolean)
                _beginGroup = value
                UpdateViews()
            End Set
        End Property

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                UpdateViews()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                UpdateViews()
            End Set
        End Property

        ''' <summary>Whether the link is shown now: its own Visible and the item's visibility at run time.</summary>
        Friend ReadOnly Property IsLinkVisible As Boolean
            Get
                Return _visible AndAlso _item.Visibility <> BarItemVisibility.Never AndAlso _item.Visibility <> BarItemVisibility.OnlyInCustomizing
            End Get
        End Property

        Public ReadOnly Property Enabled As Boolean
            Get
                Return _item.Enabled
            End Get
        End Property

        ''' <summary>Screen rectangle of the first ToolStripItem showing this link (empty when none is on screen).</summary>
        Public ReadOnly Property ScreenBounds As Rectangle
            Get
                For Each v In Views
                    If v.Item.Owner IsNot Nothing AndAlso v.Item.Owner.IsHandleCreated Then
                        Return v.Item.Owner.RectangleToScreen(v.Item.Bounds)
                    End If
                Next
                Return Rectangle.Empty
            End Get
        End Property

        Public Sub Refresh()
            UpdateViews()
        End Sub

        Public Sub Focus()
            For Each v In Views
                v.Item.Select()
                Return
            Next
        End Sub

        ''' <summary>Makes a ToolStripItem for this link and adds it (and its separator) to a strip or drop-down.</summary>
        Friend Sub CreateViewIn(target As ToolStripItemCollection, inMenu As Boolean)
            Dim v As New LinkView With {.InMenu = inMenu}
            v.Separator = New ToolStripSeparator()
            target.Add(v.Separator)
            v.Item = _item.CreateView(Me, inMenu)
            v.Item.Tag = Me
            AddHandler v.Item.Click, AddressOf View_Click
            target.Add(v.Item)
            Views.Add(v)
            ApplyView(v)
        End Sub

        Friend Sub RemoveViews()
            For Each v In Views
                RemoveHandler v.Item.Click, AddressOf View_Click
                v.Item.Owner?.Items.Remove(v.Item)
                v.Separator.Owner?.Items.Remove(v.Separator)
                v.Item.Dispose()
                v.Separator.Dispose()
            Next
            Views.Clear()
        End Sub

        Friend Sub UpdateViews()
            For Each v In Views
                ApplyView(v)
            Next
        End Sub

        Private Sub ApplyView(v As LinkView)
            _item.ApplyView(Me, v.Item, v.InMenu)
            Dim shown = IsLinkVisible
            v.Item.Visible = shown
            v.Separator.Visible = shown AndAlso _beginGroup
        End Sub

        Private Sub View_Click(sender As Object, e As EventArgs)
            ' A drop-down menu item with children only opens its menu; the item itself is not run.
            Dim dd = TryCast(sender, ToolStripDropDownItem)
            If dd IsNot Nothing AndAlso TypeOf _item Is BarCustomContainerItem Then Return
            If TypeOf sender Is ToolStripSplitButton Then Return
            _item.OnClick(Me)
        End Sub

    End Class

    ''' <summary>Link of a BarButtonItem.</summary>
    Public Class BarButtonItemLink
        Inherits BarItemLink

        Friend Sub New(item As BarButtonItem, holder As BarItemLinkCollection)
            MyBase.New(item, holder)
        End Sub

        Public Shadows ReadOnly Property Item As BarButtonItem
            Get
                Return CType(MyBase.Item, BarButtonItem)
            End Get
        End Property
    End Class

    ''' <summary>The links shown by a bar, sub-menu or popup menu (or, with no owner, the links of one item).</summary>
    Public Class BarItemLinkCollection
        Implements IEnumerable

        Private ReadOnly _list As New List(Of BarItemLink)
        Private ReadOnly _owner As Object

        Friend Event Changed As EventHandler

        Friend Sub New(owner As Object)
            _owner = owner
        End Sub

        Friend ReadOnly Property Owner As Object
            Get
                Return _owner
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As BarItemLink
            Get
                Return _list(index)
            End Get
        End Property

        Public Function Add(item As BarItem) As BarItemLink
            Return Insert(_list.Count, item)
        End Function

        Public Function Add(item As BarItem, beginGroup As Boolean) As BarItemLink
            Dim link = Add(item)
            link.BeginGroup = beginGroup
            Return link
        End Function

        Public Sub AddRange(items As BarItem())
            For Each it In items
                Add(it)
            Next
        End Sub

        Public Function Insert(index As Integer, item As BarItem) As BarItemLink
            If _owner Is Nothing Then Throw New InvalidOperationException("The links of an item are added through a bar or menu.")
            Dim link = item.CreateLink(Me)
            _list.Insert(index, link)
            item.AddLink(link)
            RaiseEvent Changed(Me, EventArgs.Empty)
            Return link
        End Function

        Public Sub Remove(link As BarItemLink)
            If Not _list.Remove(link) Then Return
            link.RemoveViews()
            link.Item.RemoveLink(link)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Sub RemoveAt(index As Integer)
            Remove(_list(index))
        End Sub

        Public Sub Clear()
            For Each link In _list.ToArray()
                link.RemoveViews()
                link.Item.RemoveLink(link)
            Next
            _list.Clear()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Function Contains(link As BarItemLink) As Boolean
            Return _list.Contains(link)
        End Function

        Public Function IndexOf(link As BarItemLink) As Integer
            Return _list.IndexOf(link)
        End Function

        Public Function ToArray() As BarItemLink()
            Return _list.ToArray()
        End Function

        Friend Sub AddInternal(link As BarItemLink)
            _list.Add(link)
        End Sub

        Friend Sub RemoveInternal(link As BarItemLink)
            _list.Remove(link)
        End Sub

        ''' <summary>Makes ToolStripItems for every link into a strip's or drop-down's item list.</summary>
        Friend Sub CreateViewsIn(target As ToolStripItemCollection, inMenu As Boolean)
            For Each link In _list
                link.CreateViewIn(target, inMenu)
            Next
        End Sub

        ''' <summary>Drops the ToolStripItems of every link made for the given strip or drop-down.</summary>
        Friend Sub RemoveViewsFrom(strip As ToolStrip)
            For Each link In _list
                For Each v In link.Views.ToArray()
                    If v.Item.Owner Is strip OrElse v.Item.Owner Is Nothing Then
                        strip.Items.Remove(v.Item)
                        strip.Items.Remove(v.Separator)
                        link.Views.Remove(v)
                        v.Item.Dispose()
                        v.Separator.Dispose()
                    End If
                Next
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.ToArray().GetEnumerator()
        End Function
    End Class

End Namespace
