' Stand-in for the DevExpress XtraBars item kinds: BarButtonItem (a ToolStripButton / menu item that
' can be a check button or a split button opening a PopupMenu), BarCheckItem (a checkable item),
' BarSubItem (a drop-down menu holding links of other items), BarStaticItem (a label or status-bar
' text), BarEditItem (the editor its repository item makes, hosted on the bar), BarListItem (a
' sub-menu of its links), BarToolbarsListItem (a sub-menu that shows and hides the manager's bars) and
' SkinBarSubItem / SkinDropDownButtonItem (a sub-menu of the registered skins).
Imports System.ComponentModel

Namespace DevExpress.XtraBars

    ''' <summary>A clickable button or menu command.</summary>
    Public Class BarButtonItem
        Inherits BarItem

        Private _buttonStyle As BarButtonStyle = BarButtonStyle.Default
        Private _down As Boolean
        Private _dropDownControl As PopupMenu
        Private _actAsDropDown As Boolean

        Public Sub New()
        End Sub

        Public Sub New(manager As BarManager, caption As String)
            Me.Caption = caption
            Me.Manager = manager
        End Sub

        Public Property ButtonStyle As BarButtonStyle
            Get
                Return _buttonStyle
            End Get
            Set(value As BarButtonStyle)
                If _buttonStyle = value Then Return
                Dim kindChanged = IsDropDown(_buttonStyle) <> IsDropDown(value)
                _buttonStyle = value
                If kindChanged Then RecreateViews() Else UpdateViews()
            End Set
        End Property

        ''' <summary>Pressed state of a check button; with a GroupIndex, pressing one releases the others of the group.</summary>
        Public Property Down As Boolean
            Get
                Return _down
            End Get
            Set(value As Boolean)
                If _down = value Then Return
                _down = value
                If value AndAlso GroupIndex > 0 AndAlso Manager IsNot Nothing Then
                    For Each other In Manager.Items.OfType(Of BarButtonItem)()
                        If other IsNot Me AndAlso other.GroupIndex = GroupIndex Then other.Down = False
                    Next
                End If
                UpdateViews()
            End Set
        End Property

        Public Property GroupIndex As Integer

        Public Property DropDownControl As PopupMenu
            Get
                Return _dropDownControl
            End Get
            Set(value As PopupMenu)
                _dropDownControl = value
                RecreateViews()
            End Set
        End Property

        Public Property ActAsDropDown As Boolean
            Get
                Return _actAsDropDown
            End Get
            Set(value As Boolean)
                _actAsDropDown = value
                RecreateViews()
            End Set
        End Property

        Private Shared Function IsDropDown(style As BarButtonStyle) As Boolean
            Return style = BarButtonStyle.DropDown OrElse style = BarButtonStyle.CheckDropDown
        End Function

        ''' <summary>Rebuilds the ToolStripItems of every link (the kind of ToolStripItem depends on the style).</summary>
        Friend Sub RecreateViews()
            For Each link As BarItemLink In Links
                For Each v In link.Views.ToArray()
                    Dim owner = v.Item.Owner
                    If owner Is Nothing Then Continue For
                    Dim idx = owner.Items.IndexOf(v.Item)
                    Dim repl = CreateView(link, v.InMenu)
                    repl.Tag = link
                    owner.Items.Insert(idx, repl)
                    owner.Items.Remove(v.Item)
                    v.Item.Dispose()
                    v.Item = repl
                    AttachClick(link, repl)
                Next
                link.UpdateViews()
            Next
        End Sub

        Private Sub AttachClick(link As BarItemLink, view As ToolStripItem)
            AddHandler view.Click, Sub(s, e)
                                       If TypeOf s Is ToolStripSplitButton Then Return
                                       If TypeOf s Is ToolStripDropDownItem AndAlso CType(s, ToolStripDropDownItem).HasDropDownItems AndAlso _actAsDropDown Then Return
                                       OnClick(link)
                                   End Sub
        End Sub

        Friend Overrides Function CreateLink(holder As BarItemLinkCollection) As BarItemLink
            Return New BarButtonItemLink(Me, holder)
        End Function

        Friend Overrides Function CreateView(link As BarItemLink, inMenu As Boolean) As ToolStripItem
            If IsDropDown(_buttonStyle) AndAlso _dropDownControl IsNot Nothing Then
                Dim dd As ToolStripDropDownItem
                If inMenu Then
                    dd = New ToolStripMenuItem()
                ElseIf _actAsDropDown Then
                    dd = New ToolStripDropDownButton()
                Else
                    Dim split As New ToolStripSplitButton()
                    AddHandler split.ButtonClick, Sub(s, e) OnClick(link)
                    dd = split
                End If
                dd.DropDown = _dropDownControl.CreateDropDown()
                Return dd
            End If
            Return MyBase.CreateView(link, inMenu)
        End Function

        Friend Overrides Sub ApplyView(link As BarItemLink, view As ToolStripItem, inMenu As Boolean)
            MyBase.ApplyView(link, view, inMenu)
            Dim isCheck = _buttonStyle = BarButtonStyle.Check OrElse _buttonStyle = BarButtonStyle.CheckDropDown
            Dim btn = TryCast(view, ToolStripButton)
            If btn IsNot Nothing Then btn.Checked = isCheck AndAlso _down
            Dim mi = TryCast(view, ToolStripMenuItem)
            If mi IsNot Nothing Then mi.Checked = isCheck AndAlso _down
        End Sub

        Friend Overrides Sub OnClick(link As BarItemLink)
            If Not Enabled Then Return
            If _buttonStyle = BarButtonStyle.Check OrElse _buttonStyle = BarButtonStyle.CheckDropDown Then
                If GroupIndex > 0 AndAlso _down Then
                    ' A pressed button of a group stays pressed when clicked again.
                Else
                    Down = Not _down
                End If
            End If
            MyBase.OnClick(link)
        End Sub
    End Class

    ''' <summary>An item that holds links of other items (a sub-menu).</summary>
    Public Class BarCustomContainerItem
        Inherits BarItem

        Private ReadOnly _itemLinks As BarItemLinkCollection
        Private ReadOnly _persist As LinksInfo

        Public Sub New()
            _itemLinks = New BarItemLinkCollection(Me)
            _persist = New LinksInfo(_itemLinks)
            AddHandler _itemLinks.Changed, AddressOf ItemLinks_Changed
        End Sub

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

        Friend Overrides Function CreateView(link As BarItemLink, inMenu As Boolean) As ToolStripItem
            Dim dd As ToolStripDropDownItem
            If inMenu OrElse TypeOf link.Holder?.Owner Is Bar AndAlso CType(link.Holder.Owner, Bar).IsMainMenu Then
                dd = New ToolStripMenuItem()
            Else
                dd = New ToolStripDropDownButton()
                ' Mono leaves a toolbar's overflow open when an entry of a sub-menu in it is clicked.
                AddHandler dd.DropDown.Closed, Sub(s, e)
                                                   If e.CloseReason = ToolStripDropDownCloseReason.ItemClicked AndAlso dd.IsOnOverflow Then dd.Owner.OverflowButton.HideDropDown()
                                               End Sub
            End If
            FillDropDown(dd)
            Return dd
        End Function

        ''' <summary>Fills the drop-down of one ToolStripItem of this sub-menu with its links.</summary>
        Friend Overridable Sub FillDropDown(dd As ToolStripDropDownItem)
            _itemLinks.CreateViewsIn(dd.DropDownItems, True)
        End Sub

        Private Sub ItemLinks_Changed(sender As Object, e As EventArgs)
            RebuildDropDowns()
        End Sub

        ''' <summary>Rebuilds the drop-downs of every ToolStripItem showing this sub-menu.</summary>
        Friend Sub RebuildDropDowns()
            For Each link As BarItemLink In Links
                For Each v In link.Views
                    Dim dd = TryCast(v.Item, ToolStripDropDownItem)
                    If dd Is Nothing Then Continue For
                    _itemLinks.RemoveViewsFrom(dd.DropDown)
                    ClearOwnViews(dd)
                    FillDropDown(dd)
                Next
            Next
        End Sub

        ''' <summary>Removes entries a subclass put in the drop-down itself (not views of links).</summary>
        Friend Overridable Sub ClearOwnViews(dd As ToolStripDropDownItem)
        End Sub
    End Class

    ''' <summary>A sub-menu: on a menu bar or in a menu it opens a drop-down with its links.</summary>
    Public Class BarSubItem
        Inherits BarCustomContainerItem

        Public Sub New()
        End Sub

        Public Sub New(manager As BarManager, caption As String)
            Me.Caption = caption
            Me.Manager = manager
        End Sub
    End Class

    ''' <summary>A checkable command; clicking it flips Checked and raises CheckedChanged.</summary>
    Public Class BarCheckItem
        Inherits BarItem

        Private _checked As Boolean

        Public Event CheckedChanged As ItemClickEventHandler

        Public Sub New()
        End Sub

        Public Sub New(manager As BarManager, checked As Boolean)
            Me.Manager = manager
            _checked = checked
        End Sub

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                If _checked = value Then Return
                _checked = value
                If value AndAlso GroupIndex > 0 AndAlso Manager IsNot Nothing Then
                    For Each other In Manager.Items.OfType(Of BarCheckItem)()
                        If other IsNot Me AndAlso other.GroupIndex = GroupIndex Then other.Checked = False
                    Next
                End If
                UpdateViews()
                RaiseEvent CheckedChanged(Me, New ItemClickEventArgs(Me, If(Links.Count > 0, Links(0), Nothing)))
            End Set
        End Property

        ''' <summary>Same as Checked (the property data bindings use).</summary>
        Public Property BindableChecked As Boolean
            Get
                Return Checked
            End Get
            Set(value As Boolean)
                Checked = value
            End Set
        End Property

        Public Property GroupIndex As Integer
        Public Property CheckBoxVisibility As CheckBoxVisibility = CheckBoxVisibility.None

        Friend Overrides Sub ApplyView(link As BarItemLink, view As ToolStripItem, inMenu As Boolean)
            MyBase.ApplyView(link, view, inMenu)
            Dim btn = TryCast(view, ToolStripButton)
            If btn IsNot Nothing Then btn.Checked = _checked
            Dim mi = TryCast(view, ToolStripMenuItem)
            If mi IsNot Nothing Then mi.Checked = _checked
            If CheckBoxVisibility <> CheckBoxVisibility.None AndAlso btn IsNot Nothing Then
                ' Shown as a check box beside the caption: a box glyph drawn in the image slot.
                btn.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                btn.Image = CheckGlyph(_checked)
                btn.TextImageRelation = If(CheckBoxVisibility = CheckBoxVisibility.AfterText, TextImageRelation.TextBeforeImage, TextImageRelation.ImageBeforeText)
            End If
        End Sub

        Private Shared Function CheckGlyph(checked As Boolean) As Image
            Dim bmp As New Bitmap(13, 13)
            Using g = Graphics.FromImage(bmp)
                CheckBoxRenderer.DrawCheckBox(g, Point.Empty, If(checked, System.Windows.Forms.VisualStyles.CheckBoxState.CheckedNormal, System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedNormal))
            End Using
            Return bmp
        End Function

        Friend Overrides Sub OnClick(link As BarItemLink)
            If Not Enabled Then Return
            If GroupIndex > 0 AndAlso _checked Then
                ' A checked item of a group stays checked when clicked again.
            Else
                Checked = Not _checked
            End If
            MyBase.OnClick(link)
        End Sub
    End Class

    ''' <summary>A text on a bar or status bar (a ToolStripStatusLabel); it can take the rest of the bar's width.</summary>
    Public Class BarStaticItem
        Inherits BarItem

        Private _autoSize As BarStaticItemSize = BarStaticItemSize.Content
        Private _size As Size = Size.Empty
        Private _border As DevExpress.XtraEditors.Controls.BorderStyles = DevExpress.XtraEditors.Controls.BorderStyles.Default

        ''' <summary>
        ''' Nothing in this class reads AllowHtmlText, whereas DevExpress formats HTML-like tags in
        ''' the caption when it is True.
        ''' </summary>
        Public Property AllowHtmlText As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default

        Public Property AutoSize As BarStaticItemSize
            Get
                Return _autoSize
            End Get
            Set(value As BarStaticItemSize)
                _autoSize = value
                UpdateViews()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return _size
            End Get
            Set(value As Size)
                _size = value
                UpdateViews()
            End Set
        End Property

        Public Property Border As DevExpress.XtraEditors.Controls.BorderStyles
            Get
                Return _border
            End Get
            Set(value As DevExpress.XtraEditors.Controls.BorderStyles)
                _border = value
                UpdateViews()
            End Set
        End Property

        Public Property TextAlignment As StringAlignment = StringAlignment.Near
        Public Property LeftIndent As Integer
        Public Property RightIndent As Integer

        Friend Overrides Function CreateView(link As BarItemLink, inMenu As Boolean) As ToolStripItem
            If inMenu Then Return New ToolStripMenuItem()
            Return New ToolStripStatusLabel()
        End Function

        Friend Overrides Sub ApplyView(link As BarItemLink, view As ToolStripItem, inMenu As Boolean)
            MyBase.ApplyView(link, view, inMenu)
            Dim lbl = TryCast(view, ToolStripStatusLabel)
            If lbl Is Nothing Then Return
            lbl.DisplayStyle = If(GetImage() Is Nothing, ToolStripItemDisplayStyle.Text, ToolStripItemDisplayStyle.ImageAndText)
            lbl.Spring = _autoSize = BarStaticItemSize.Spring
            If _autoSize = BarStaticItemSize.None AndAlso _size.Width > 0 Then
                lbl.AutoSize = False
                lbl.Width = _size.Width
            ElseIf link.Width <= 0 Then
                lbl.AutoSize = True
            End If
            lbl.TextAlign = If(TextAlignment = StringAlignment.Center, ContentAlignment.MiddleCenter, If(TextAlignment = StringAlignment.Far, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft))
            lbl.Padding = New Padding(LeftIndent, 0, RightIndent, 0)
            Dim noBorder = _border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
            lbl.BorderSides = If(noBorder, ToolStripStatusLabelBorderSides.None, ToolStripStatusLabelBorderSides.All)
            ' Every border style except NoBorder gets the same sunken outline on all four sides
            ' here, whereas DevExpress draws each BorderStyles value in its own way.
            lbl.BorderStyle = Border3DStyle.SunkenOuter
            lbl.IsLink = False
        End Sub
    End Class

    ''' <summary>An editor on a bar: the control is made by the repository item in Edit (RepositoryItem.CreateEditor).</summary>
    Public Class BarEditItem
        Inherits BarItem

        Private _edit As DevExpress.XtraEditors.Repository.RepositoryItem
        Private _editValue As Object
        Private _editWidth As Integer = 100
        Private _editHeight As Integer = -1
        Private _size As Size = Size.Empty
        Private _updating As Boolean

        Public Event EditValueChanged As EventHandler

        Public Sub New()
        End Sub

        Public Sub New(manager As BarManager, edit As DevExpress.XtraEditors.Repository.RepositoryItem)
            Me.Manager = manager
            Me.Edit = edit
        End Sub

        ''' <summary>The repository item describing the editor.</summary>
        Public Property Edit As DevExpress.XtraEditors.Repository.RepositoryItem
            Get
                Return _edit
            End Get
            Set(value As DevExpress.XtraEditors.Repository.RepositoryItem)
                If _edit IsNot Nothing Then RemoveHandler _edit.EditValueChanged, AddressOf Edit_EditValueChanged
                _edit = value
                If _edit IsNot Nothing Then AddHandler _edit.EditValueChanged, AddressOf Edit_EditValueChanged
                ApplyRange()
                RebuildEditors()
            End Set
        End Property

        Public Property EditValue As Object
            Get
                Return _editValue
            End Get
            Set(value As Object)
                If Object.Equals(_editValue, value) Then Return
                _editValue = value
                PushValueToEditors()
                OnEditValueChanged()
            End Set
        End Property

        Protected Overridable Sub OnEditValueChanged()
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub

        Public Property EditWidth As Integer
            Get
                Return _editWidth
            End Get
            Set(value As Integer)
                _editWidth = value
                UpdateViews()
            End Set
        End Property

        Public Property EditHeight As Integer
            Get
                Return _editHeight
            End Get
            Set(value As Integer)
                _editHeight = value
                UpdateViews()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return _size
            End Get
            Set(value As Size)
                _size = value
                UpdateViews()
            End Set
        End Property

        ''' <summary>Minimum and maximum of a track-bar editor, when the item sets them itself.</summary>
        Friend Overridable Function GetRange() As Integer()
            Return Nothing
        End Function

        ''' <summary>Gives a track-bar repository item the range this bar item sets.</summary>
        Friend Sub ApplyRange()
            Dim range = GetRange()
            Dim tb = TryCast(_edit, DevExpress.XtraEditors.Repository.RepositoryItemTrackBar)
            If range Is Nothing OrElse tb Is Nothing Then Return
            tb.Minimum = range(0)
            tb.Maximum = range(1)
        End Sub

        ''' <summary>Panel shown on the bar: the caption (when the paint style shows it) and the editor control.</summary>
        Friend Class EditorPanel
            Inherits Panel
            Public ReadOnly Label As New Label()
            Public Editor As Control
            ''' <summary>The size the item gives it (caption, EditWidth, EditHeight).</summary>
            Public Wanted As Size

            ' Mono lays a ToolStripControlHost out at its control's preferred size, not at the host's Size.
            Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
                Return If(Wanted.IsEmpty, MyBase.GetPreferredSize(proposedSize), Wanted)
            End Function

            Public Sub New()
                Label.AutoSize = True
                Label.TextAlign = ContentAlignment.MiddleLeft
                Label.Dock = DockStyle.Left
                Controls.Add(Label)
            End Sub
        End Class

        Friend Overrides Function CreateView(link As BarItemLink, inMenu As Boolean) As ToolStripItem
            Dim panel As New EditorPanel()
            Dim host As New ToolStripControlHost(panel)
            host.AutoSize = False
            SetEditor(panel)
            Return host
        End Function

        Private Sub SetEditor(panel As EditorPanel)
            If panel.Editor IsNot Nothing Then
                panel.Controls.Remove(panel.Editor)
                panel.Editor.Dispose()
                panel.Editor = Nothing
            End If
            If _edit Is Nothing Then Return
            Dim ed = _edit.CreateEditor()
            ed.Dock = DockStyle.Fill
            AddHandler ed.KeyPress, Sub(s, e) Manager?.RaiseEditorKeyPress(s, e)
            panel.Editor = ed
            panel.Controls.Add(ed)
            ed.BringToFront()
            WriteValue(ed, _editValue)
        End Sub

        ''' <summary>An editor of this item changed its value: it becomes the item's EditValue.</summary>
        Private Sub Edit_EditValueChanged(sender As Object, e As EventArgs)
            If _updating Then Return
            Dim ed = TryCast(sender, DevExpress.XtraEditors.Repository.IRepositoryEditor)
            If ed Is Nothing OrElse Not IsMyEditor(TryCast(sender, Control)) Then Return
            EditValue = ed.EditValue
        End Sub

        Private Function IsMyEditor(c As Control) As Boolean
            If c Is Nothing Then Return False
            For Each link As BarItemLink In Links
                For Each v In link.Views
                    Dim panel = TryCast(TryCast(v.Item, ToolStripControlHost)?.Control, EditorPanel)
                    If panel IsNot Nothing AndAlso panel.Editor Is c Then Return True
                Next
            Next
            Return False
        End Function

        Private Sub WriteValue(ed As Control, value As Object)
            Dim re = TryCast(ed, DevExpress.XtraEditors.Repository.IRepositoryEditor)
            If re Is Nothing Then Return
            _updating = True
            Try
                re.EditValue = value
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is ArgumentException
                ' A value the editor cannot show (text in a track bar) leaves the editor as it was.
            Finally
                _updating = False
            End Try
        End Sub

        Private Sub PushValueToEditors()
            For Each link As BarItemLink In Links
                For Each v In link.Views
                    Dim panel = TryCast(TryCast(v.Item, ToolStripControlHost)?.Control, EditorPanel)
                    If panel?.Editor IsNot Nothing Then WriteValue(panel.Editor, _editValue)
                Next
            Next
        End Sub

        Private Sub RebuildEditors()
            For Each link As BarItemLink In Links
                For Each v In link.Views
                    Dim panel = TryCast(TryCast(v.Item, ToolStripControlHost)?.Control, EditorPanel)
                    If panel IsNot Nothing Then SetEditor(panel)
                Next
            Next
            UpdateViews()
        End Sub

        Friend Overrides Sub ApplyView(link As BarItemLink, view As ToolStripItem, inMenu As Boolean)
            Dim host = TryCast(view, ToolStripControlHost)
            Dim panel = TryCast(host?.Control, EditorPanel)
            If panel Is Nothing Then
                MyBase.ApplyView(link, view, inMenu)
                Return
            End If
            panel.Label.Text = If(PaintStyle = BarItemPaintStyle.Caption OrElse PaintStyle = BarItemPaintStyle.CaptionGlyph, StripHtml(Caption), "")
            panel.Label.Visible = panel.Label.Text.Length > 0
            view.Enabled = Enabled
            view.ToolTipText = GetToolTipText()
            view.Alignment = If(Alignment = BarItemLinkAlignment.Right, ToolStripItemAlignment.Right, ToolStripItemAlignment.Left)
            Dim labelWidth = If(panel.Label.Visible, panel.Label.PreferredWidth + 2, 0)
            Dim width = If(_size.Width > 0, Math.Max(_size.Width, _editWidth), _editWidth) + labelWidth
            Dim height = If(_editHeight > 0, _editHeight + 6, 22)
            panel.Wanted = New Size(width, height)
            host.Size = panel.Wanted
            panel.Size = host.Size
            Dim n = ItemAppearance.Normal
            If n.Options.UseForeColor Then panel.Label.ForeColor = n.ForeColor
        End Sub

    End Class

    ''' <summary>A sub-menu of its links (shown like a BarSubItem).</summary>
    Public Class BarListItem
        Inherits BarCustomContainerItem
    End Class

    ''' <summary>A sub-menu listing the manager's bars; clicking one shows or hides that bar.</summary>
    Public Class BarToolbarsListItem
        Inherits BarCustomContainerItem

        Friend Overrides Sub FillDropDown(dd As ToolStripDropDownItem)
            MyBase.FillDropDown(dd)
            AddHandler dd.DropDownOpening, Sub(s, e)
                                               ClearOwnViews(dd)
                                               If Manager Is Nothing Then Return
                                               For Each b As Bar In Manager.Bars
                                                   Dim bar = b
                                                   Dim mi As New ToolStripMenuItem(If(String.IsNullOrEmpty(bar.Text), bar.BarName, bar.Text)) With {.Tag = "bars", .Checked = bar.Visible}
                                                   AddHandler mi.Click, Sub(s2, e2) bar.Visible = Not bar.Visible
                                                   dd.DropDownItems.Add(mi)
                                               Next
                                           End Sub
            ' A placeholder keeps the drop-down arrow until the list is filled on opening.
            If dd.DropDownItems.Count = 0 Then dd.DropDownItems.Add(New ToolStripMenuItem("(bars)") With {.Tag = "bars", .Enabled = False})
        End Sub

        Friend Overrides Sub ClearOwnViews(dd As ToolStripDropDownItem)
            For Each it In dd.DropDownItems.OfType(Of ToolStripItem)().Where(Function(x) "bars".Equals(x.Tag)).ToArray()
                dd.DropDownItems.Remove(it)
                it.Dispose()
            Next
        End Sub
    End Class

    ''' <summary>A sub-menu listing the skins of the SkinManager; picking one makes it the skin of UserLookAndFeel.Default.</summary>
    Public Class SkinBarSubItem
        Inherits BarCustomContainerItem

        Friend Overrides Sub FillDropDown(dd As ToolStripDropDownItem)
            MyBase.FillDropDown(dd)
            For Each skinEntry In DevExpress.Skins.SkinManager.Default.Skins
                Dim skin = skinEntry.SkinName
                Dim mi As New ToolStripMenuItem(skin) With {.Tag = "skin"}
                AddHandler mi.Click, Sub(s, e)
                                         DevExpress.LookAndFeel.UserLookAndFeel.Default.SkinName = skin
                                         OnClick(If(Links.Count > 0, Links(0), Nothing))
                                     End Sub
                dd.DropDownItems.Add(mi)
            Next
        End Sub

        Friend Overrides Sub ClearOwnViews(dd As ToolStripDropDownItem)
            For Each it In dd.DropDownItems.OfType(Of ToolStripItem)().Where(Function(x) "skin".Equals(x.Tag)).ToArray()
                dd.DropDownItems.Remove(it)
                it.Dispose()
            Next
        End Sub
    End Class

    ''' <summary>A drop-down button listing the look-and-feel skins (same list as SkinBarSubItem).</summary>
    Public Class SkinDropDownButtonItem
        Inherits SkinBarSubItem
    End Class

End Namespace
