' Stand-in for DevExpress.XtraTab: XtraTabControl, XtraTabPage, XtraTabPageCollection, their
' events (SelectedPageChanged, SelectedPageChanging), PageAppearance, the header enums, and
' DevExpress.XtraTab.Buttons.CustomHeaderButton.
'
' XtraTabControl is a WinForms TabControl. Each XtraTabPage (a panel, as in the suite) is shown
' inside a TabPage of that control that carries the page's caption and image; a page whose
' PageVisible is False is kept in TabPages but has no TabPage, so no header is shown for it.
' TabPages lists every page in order, hidden ones included.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraTab

    Public Enum TabHeaderLocation
        Top = 0
        Bottom = 1
        Left = 2
        Right = 3
    End Enum

    Public Enum TabOrientation
        [Default] = 0
        Horizontal = 1
        Vertical = 2
    End Enum

    <Flags>
    Public Enum TabButtons
        None = 0
        Prev = 1
        [Next] = 2
        Close = 4
        [Default] = 8
    End Enum

    Public Enum TabButtonShowMode
        [Default] = 0
        Always = 1
        WhenNeeded = 2
        Never = 3
    End Enum

    ''' <summary>Appearances of a page: its header in each state and its client area.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class PageAppearance
        Friend Event Changed As EventHandler

        Public Sub New()
            For Each a In {Header, HeaderActive, HeaderDisabled, HeaderHotTracked, PageClient}
                AddHandler a.Changed, Sub() RaiseEvent Changed(Me, EventArgs.Empty)
            Next
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Header As New AppearanceObject()
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property HeaderActive As New AppearanceObject()
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property HeaderDisabled As New AppearanceObject()
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property HeaderHotTracked As New AppearanceObject()
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property PageClient As New AppearanceObject()
    End Class

    Public Class TabPageChangedEventArgs
        Inherits EventArgs
        Public Sub New(prevPage As XtraTabPage, page As XtraTabPage)
            Me.PrevPage = prevPage
            Me.Page = page
        End Sub
        Public ReadOnly Property PrevPage As XtraTabPage
        Public ReadOnly Property Page As XtraTabPage
    End Class
    Public Delegate Sub TabPageChangedEventHandler(sender As Object, e As TabPageChangedEventArgs)

    Public Class TabPageChangingEventArgs
        Inherits TabPageChangedEventArgs
        Public Sub New(prevPage As XtraTabPage, page As XtraTabPage)
            MyBase.New(prevPage, page)
        End Sub
        Public Property Cancel As Boolean
    End Class
    Public Delegate Sub TabPageChangingEventHandler(sender As Object, e As TabPageChangingEventArgs)

    ''' <summary>Header image settings of a page.</summary>
    Public Class XtraTabPageImageOptions
        Friend Event Changed As EventHandler
        Private _image As Image
        Private _padding As Padding

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Space around the header image.</summary>
        Public Property Padding As Padding
            Get
                Return _padding
            End Get
            Set(value As Padding)
                _padding = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    ''' <summary>One page of an XtraTabControl.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class XtraTabPage
        Inherits DevExpress.XtraEditors.XtraPanel

        Private ReadOnly _appearance As New PageAppearance()
        Private ReadOnly _imageOptions As New XtraTabPageImageOptions()
        Private _pageVisible As Boolean = True
        Private _pageEnabled As Boolean = True
        Private _imageIndex As Integer = -1
        Friend Owner As XtraTabControl
        ''' <summary>The TabPage of the owning TabControl that shows this page (Nothing while hidden).</summary>
        Friend Host As TabPage

        Public Sub New()
            Dock = DockStyle.Fill
            AddHandler _appearance.Changed, Sub() ApplyAppearance()
            AddHandler _imageOptions.Changed, Sub() Owner?.UpdateHeader(Me)
        End Sub

        ''' <summary>
        ''' Under Mono a control that already has a window and is moved onto a page that has none yet
        ''' keeps no parent window (it is never shown): once the page has its window they are put back on it.
        ''' </summary>
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            For Each c As Control In Controls.Cast(Of Control)().Where(Function(x) x.IsHandleCreated).ToArray()
                Dim i As Integer = Controls.GetChildIndex(c)
                Controls.Remove(c) : Controls.Add(c) : Controls.SetChildIndex(c, i)
            Next
        End Sub

        ''' <summary>The control that owns this page.</summary>
        Public ReadOnly Property TabControl As XtraTabControl
            Get
                Return Owner
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Appearance As PageAppearance
            Get
                Return _appearance
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property ImageOptions As XtraTabPageImageOptions
            Get
                Return _imageOptions
            End Get
        End Property

        ''' <summary>The header image.</summary>
        Public Property Image As Image
            Get
                Return _imageOptions.Image
            End Get
            Set(value As Image)
                _imageOptions.Image = value
            End Set
        End Property

        ''' <summary>Index of the header image in the control's Images list (used when Image is not set).</summary>
        Public Property ImageIndex As Integer
            Get
                Return _imageIndex
            End Get
            Set(value As Integer)
                _imageIndex = value
                Owner?.UpdateHeader(Me)
            End Set
        End Property

        ''' <summary>False hides the page and its header; the page stays in TabPages.</summary>
        Public Property PageVisible As Boolean
            Get
                Return _pageVisible
            End Get
            Set(value As Boolean)
                If _pageVisible = value Then Return
                _pageVisible = value
                Owner?.SyncHosts()
            End Set
        End Property

        ''' <summary>False disables the page: its controls cannot be used and its header cannot be selected.</summary>
        Public Property PageEnabled As Boolean
            Get
                Return _pageEnabled
            End Get
            Set(value As Boolean)
                _pageEnabled = value
                MyBase.Enabled = value
            End Set
        End Property

        <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                Owner?.UpdateHeader(Me)
            End Set
        End Property

        ''' <summary>
        ''' Only PageClient's back color, fore color and font reach the page in this stub. Header,
        ''' HeaderActive, HeaderDisabled and HeaderHotTracked raise Changed but change nothing on
        ''' screen, unlike the suite, which paints the page headers with those appearances.
        ''' </summary>
        Private Sub ApplyAppearance()
            If _appearance.PageClient.Options.UseBackColor AndAlso Not _appearance.PageClient.BackColor.IsEmpty Then
                BackColor = _appearance.PageClient.BackColor
            ElseIf Owner IsNot Nothing Then
                Owner.ApplyPageClient(Me)
            End If
            If _appearance.PageClient.Options.UseForeColor AndAlso Not _appearance.PageClient.ForeColor.IsEmpty Then ForeColor = _appearance.PageClient.ForeColor
            If _appearance.PageClient.Options.UseFont Then Font = _appearance.PageClient.Font
        End Sub

        Friend ReadOnly Property HasOwnBackColor As Boolean
            Get
                Return _appearance.PageClient.Options.UseBackColor AndAlso Not _appearance.PageClient.BackColor.IsEmpty
            End Get
        End Property
    End Class

    ''' <summary>The pages of an XtraTabControl, in order, hidden ones included.</summary>
    Public Class XtraTabPageCollection
        Inherits System.Collections.ObjectModel.Collection(Of XtraTabPage)

        Private ReadOnly _owner As XtraTabControl

        Public Sub New(tabControl As XtraTabControl)
            _owner = tabControl
        End Sub

        ''' <summary>Makes the page that Add() and Add(text) append.</summary>
        Protected Overridable Function CreatePage() As XtraTabPage
            Return New XtraTabPage()
        End Function

        Public Overloads Function Add() As XtraTabPage
            Dim p = CreatePage()
            Add(p)
            Return p
        End Function

        Public Overloads Function Add(text As String) As XtraTabPage
            Dim p = CreatePage()
            p.Text = text
            Add(p)
            Return p
        End Function

        Public Sub AddRange(pages As XtraTabPage())
            If pages Is Nothing Then Return
            For Each p In pages
                Add(p)
            Next
        End Sub

        ''' <summary>A page already in the collection is not added twice.</summary>
        Protected Overrides Sub InsertItem(index As Integer, item As XtraTabPage)
            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item))
            If Contains(item) Then Return
            item.Owner?.TabPages.Remove(item)
            MyBase.InsertItem(index, item)
            item.Owner = _owner
            _owner?.SyncHosts()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim p = Me(index)
            MyBase.RemoveItem(index)
            _owner?.DetachPage(p)
            _owner?.SyncHosts()
        End Sub

        Protected Overrides Sub ClearItems()
            Dim pages = Me.ToArray()
            MyBase.ClearItems()
            For Each p In pages
                _owner?.DetachPage(p)
            Next
            _owner?.SyncHosts()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As XtraTabPage)
            Dim old = Me(index)
            MyBase.SetItem(index, item)
            _owner?.DetachPage(old)
            item.Owner = _owner
            _owner?.SyncHosts()
        End Sub
    End Class

    ''' <summary>A tab control whose pages are XtraTabPages.</summary>
    Public Class XtraTabControl
        Inherits TabControl
        Implements ISupportInitialize

        Private ReadOnly _pages As XtraTabPageCollection
        Private ReadOnly _appearance As New AppearanceObject()
        Private ReadOnly _appearancePage As New PageAppearance()
        Private _images As ImageList
        Private ReadOnly _headerImages As New ImageList() With {.ColorDepth = ColorDepth.Depth32Bit}
        Private _showTabHeader As DefaultBoolean = DefaultBoolean.Default
        Private _initializing As Boolean
        Private _syncing As Boolean
        Private _lastSelected As XtraTabPage
        Private _normalItemSize As Size
        Private _normalSizeMode As TabSizeMode

        ''' <summary>Raised after another page has been selected.</summary>
        Public Event SelectedPageChanged As TabPageChangedEventHandler
        ''' <summary>Raised before another page is selected; setting Cancel keeps the current one.</summary>
        Public Event SelectedPageChanging As TabPageChangingEventHandler

        Public Sub New()
            _pages = New XtraTabPageCollection(Me)
            _normalItemSize = ItemSize
            _normalSizeMode = SizeMode
            AddHandler _appearance.Changed, Sub() _appearance.ApplyTo(Me)
            AddHandler _appearancePage.Changed, Sub() ApplyAllPageClients()
        End Sub

        ''' <summary>Every page, in order (hidden ones included).</summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property TabPages As XtraTabPageCollection
            Get
                Return _pages
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Appearance As AppearanceObject
            Get
                Return _appearance
            End Get
        End Property

        ''' <summary>Appearances every page uses unless it sets its own.</summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property AppearancePage As PageAppearance
            Get
                Return _appearancePage
            End Get
        End Property

        ''' <summary>Images for the page headers (pages pick one by ImageIndex).</summary>
        Public Property Images As ImageList
            Get
                Return _images
            End Get
            Set(value As ImageList)
                ' This stub takes only an ImageList, unlike the suite, whose Images is typed
                ' Object and also accepts its own image collections.
                _images = value
                RebuildHeaderImages()
            End Set
        End Property

        Public Property HeaderLocation As TabHeaderLocation
            Get
                Select Case Alignment
                    Case TabAlignment.Bottom : Return TabHeaderLocation.Bottom
                    Case TabAlignment.Left : Return TabHeaderLocation.Left
                    Case TabAlignment.Right : Return TabHeaderLocation.Right
                    Case Else : Return TabHeaderLocation.Top
                End Select
            End Get
            Set(value As TabHeaderLocation)
                Select Case value
                    Case TabHeaderLocation.Bottom : MyBase.Alignment = TabAlignment.Bottom
                    Case TabHeaderLocation.Left : MyBase.Alignment = TabAlignment.Left
                    Case TabHeaderLocation.Right : MyBase.Alignment = TabAlignment.Right
                    Case Else : MyBase.Alignment = TabAlignment.Top
                End Select
            End Set
        End Property

        ''' <summary>False hides the page headers (the selected page fills the control).</summary>
        Public Property ShowTabHeader As DefaultBoolean
            Get
                Return _showTabHeader
            End Get
            Set(value As DefaultBoolean)
                If _showTabHeader = value Then Return
                Dim wasHidden As Boolean = (_showTabHeader = DefaultBoolean.False)
                If Not wasHidden Then
                    _normalItemSize = ItemSize
                    _normalSizeMode = SizeMode
                End If
                _showTabHeader = value
                If value = DefaultBoolean.False Then
                    MyBase.Appearance = TabAppearance.FlatButtons
                    SizeMode = TabSizeMode.Fixed
                    ItemSize = New Size(0, 1)
                ElseIf wasHidden Then
                    MyBase.Appearance = TabAppearance.Normal
                    SizeMode = _normalSizeMode
                    ' Mono reads ItemSize as 0 x 0 before the headers are laid out, and 0 x 0 set back hides them.
                    ItemSize = If(_normalItemSize.Height > 0, _normalItemSize, New Size(0, Font.Height + 7))
                End If
            End Set
        End Property

        Public Property SelectedTabPage As XtraTabPage
            Get
                Dim host = MyBase.SelectedTab
                If host Is Nothing OrElse host.Controls.Count = 0 Then Return Nothing
                Return TryCast(host.Controls(0), XtraTabPage)
            End Get
            Set(value As XtraTabPage)
                If value Is Nothing OrElse value.Host Is Nothing OrElse value.Owner IsNot Me Then Return
                MyBase.SelectedTab = value.Host
            End Set
        End Property

        ''' <summary>Index in TabPages of the selected page (-1 when none).</summary>
        Public Property SelectedTabPageIndex As Integer
            Get
                Dim p = SelectedTabPage
                Return If(p Is Nothing, -1, _pages.IndexOf(p))
            End Get
            Set(value As Integer)
                If value < 0 OrElse value >= _pages.Count Then Return
                SelectedTabPage = _pages(value)
            End Set
        End Property

        ' ------------------------------------------------------------ hosting

        ''' <summary>Makes the TabControl's TabPages match the visible pages, in order.</summary>
        Friend Sub SyncHosts()
            If _syncing Then Return
            _syncing = True
            Dim selected = If(_lastSelected, SelectedTabPage)
            Try
                SuspendLayout()
                Dim wanted As New List(Of TabPage)
                For Each p In _pages
                    If p.PageVisible Then
                        If p.Host Is Nothing Then
                            p.Host = New TabPage() With {.UseVisualStyleBackColor = False, .Padding = System.Windows.Forms.Padding.Empty}
                            p.Dock = DockStyle.Fill
                            p.Host.Controls.Add(p)
                        End If
                        wanted.Add(p.Host)
                        UpdateHeaderCore(p)
                        ApplyPageClient(p)
                    ElseIf p.Host IsNot Nothing Then
                        RemoveHost(p)
                    End If
                Next
                For i = 0 To wanted.Count - 1
                    If i < MyBase.TabPages.Count AndAlso MyBase.TabPages(i) Is wanted(i) Then Continue For
                    If MyBase.TabPages.Contains(wanted(i)) Then MyBase.TabPages.Remove(wanted(i))
                    MyBase.TabPages.Insert(i, wanted(i))
                Next
                While MyBase.TabPages.Count > wanted.Count
                    MyBase.TabPages.RemoveAt(MyBase.TabPages.Count - 1)
                End While
                If selected IsNot Nothing AndAlso selected.Host IsNot Nothing AndAlso MyBase.SelectedTab IsNot selected.Host Then
                    MyBase.SelectedTab = selected.Host
                End If
                RebuildHeaderImages()
            Finally
                ResumeLayout()
                _syncing = False
            End Try
            CheckSelectionChanged()
        End Sub

        ''' <summary>Takes a removed page out of its TabPage.</summary>
        Friend Sub DetachPage(p As XtraTabPage)
            If p Is Nothing Then Return
            If p.Host IsNot Nothing Then RemoveHost(p)
            If p.Owner Is Me Then p.Owner = Nothing
            If _lastSelected Is p Then _lastSelected = Nothing
        End Sub

        ''' <summary>Takes a page's TabPage out of the control. Mono's TabControl reads its selected tab while it
        ''' removes the selected one (out of range when the focus is inside it): another visible page is
        ''' selected, and given the focus, first.</summary>
        Private Sub RemoveHost(p As XtraTabPage)
            Dim h = p.Host
            If MyBase.SelectedTab Is h Then
                Dim other = MyBase.TabPages.Cast(Of TabPage)().FirstOrDefault(Function(t) t IsNot h AndAlso t.Controls.Count > 0 AndAlso TryCast(t.Controls(0), XtraTabPage)?.PageVisible)
                If other IsNot Nothing Then MyBase.SelectedTab = other
            End If
            If h.ContainsFocus Then Focus()
            MyBase.TabPages.Remove(h)
            h.Controls.Remove(p)
            p.Host = Nothing
            h.Dispose()
        End Sub

        Friend Sub UpdateHeader(p As XtraTabPage)
            If p.Host Is Nothing Then Return
            If p.Image IsNot Nothing Then
                RebuildHeaderImages()
            Else
                UpdateHeaderCore(p)
            End If
        End Sub

        Private Sub UpdateHeaderCore(p As XtraTabPage)
            If p.Host Is Nothing Then Return
            p.Host.Text = p.Text
            If p.Image IsNot Nothing Then
                Dim i = _headerImages.Images.IndexOfKey(HeaderImageKey(p))
                p.Host.ImageIndex = i
            ElseIf _images IsNot Nothing AndAlso p.ImageIndex >= 0 AndAlso p.ImageIndex < _images.Images.Count Then
                p.Host.ImageIndex = p.ImageIndex
            Else
                p.Host.ImageIndex = -1
            End If
        End Sub

        Private Shared Function HeaderImageKey(p As XtraTabPage) As String
            Return "page:" & p.GetHashCode().ToString()
        End Function

        ''' <summary>The headers' image list: the Images list first, then each page's own Image.</summary>
        Private Sub RebuildHeaderImages()
            _headerImages.Images.Clear()
            _headerImages.ImageSize = If(_images IsNot Nothing, _images.ImageSize, New Size(16, 16))
            If _images IsNot Nothing Then
                For i = 0 To _images.Images.Count - 1
                    _headerImages.Images.Add(_images.Images(i))
                Next
            End If
            Dim any = _images IsNot Nothing AndAlso _images.Images.Count > 0
            For Each p In _pages
                If p.Image IsNot Nothing Then
                    _headerImages.Images.Add(HeaderImageKey(p), p.Image)
                    any = True
                End If
            Next
            MyBase.ImageList = If(any, _headerImages, Nothing)
            For Each p In _pages
                UpdateHeaderCore(p)
            Next
        End Sub

        Friend Sub ApplyPageClient(p As XtraTabPage)
            If p.HasOwnBackColor Then Return
            Dim pc = _appearancePage.PageClient
            If pc.Options.UseBackColor AndAlso Not pc.BackColor.IsEmpty Then
                p.BackColor = pc.BackColor
            End If
        End Sub

        Private Sub ApplyAllPageClients()
            For Each p In _pages
                ApplyPageClient(p)
            Next
        End Sub

        ' ------------------------------------------------------------ selection events

        Protected Overrides Sub OnSelecting(e As TabControlCancelEventArgs)
            MyBase.OnSelecting(e)
            If e.Cancel OrElse _syncing OrElse _initializing Then Return
            Dim target As XtraTabPage = Nothing
            If e.TabPage IsNot Nothing AndAlso e.TabPage.Controls.Count > 0 Then target = TryCast(e.TabPage.Controls(0), XtraTabPage)
            If target IsNot Nothing AndAlso Not target.PageEnabled Then
                e.Cancel = True
                Return
            End If
            Dim args As New TabPageChangingEventArgs(_lastSelected, target)
            RaiseEvent SelectedPageChanging(Me, args)
            If args.Cancel Then e.Cancel = True
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If Not _syncing Then CheckSelectionChanged()
        End Sub

        ''' <summary>Raises SelectedPageChanged when the selected page is another one than last time. The first
        ''' selection made while the control is still being built (no page selected before, no window yet)
        ''' is only recorded.</summary>
        Private Sub CheckSelectionChanged()
            If _initializing Then Return
            Dim current = SelectedTabPage
            If current Is _lastSelected Then Return
            Dim prev = _lastSelected
            _lastSelected = current
            If prev Is Nothing AndAlso Not IsHandleCreated Then Return
            RaiseEvent SelectedPageChanged(Me, New TabPageChangedEventArgs(prev, current))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        ''' <summary>Ends initialization; the page selected by then counts as the starting selection.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            SyncHosts()
            _lastSelected = SelectedTabPage
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _headerImages.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraTab.Buttons

    ''' <summary>A button shown beside the page headers.</summary>
    Public Class CustomHeaderButton
        ''' <summary>
        ''' In this stub the button only holds its values: the XtraTabControl here has no collection
        ''' of such buttons and draws none. The suite, by contrast, shows custom header buttons
        ''' beside the page headers.
        ''' </summary>
        Public Sub New()
        End Sub
        Public Property Caption As String = ""
        Public Property Image As Image
        Public Property Kind As DevExpress.XtraEditors.Controls.ButtonPredefines = DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph
        Public Property ToolTip As String = ""
    End Class

End Namespace
