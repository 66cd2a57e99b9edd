' Stand-in for DevExpress.XtraEditors.Repository: RepositoryItem (the settings and events of one
' kind of editor, shared by every editor made from it), RepositoryItemCollection and the items the
' program uses (text, combo box, search box, zoom track bar, track bar, hyperlink, colour pick,
' progress bars, picture, toggle switch).
'
' How hosts use an item: CreateEditor() makes a WinForms control that shows and edits a value under
' the item's settings (a TextBox, ComboBox, TrackBar …). The control implements IRepositoryEditor
' (EditValue, and the item it came from). Its events are raised as the item's events, with the
' editor control as sender: EditValueChanging/EditValueChanged, Enter, Leave, MouseUp, MouseWheel, Click, KeyDown,
' and the item-specific ones (Closed, DrawItem, ButtonPressed, ValueChanged, AddingMRUItem).
' Changing an item's settings updates the editors already made from it.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors.Repository

    ''' <summary>A control made by RepositoryItem.CreateEditor.</summary>
    Friend Interface IRepositoryEditor
        ReadOnly Property Item As RepositoryItem
        Property EditValue As Object
        ''' <summary>Re-reads the item's settings.</summary>
        Sub ApplyProperties()
    End Interface

    ''' <summary>Settings and events of one kind of editor.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public MustInherit Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly _appearance As New AppearanceObject()
        Private ReadOnly _lookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel(Me)
        Private ReadOnly _editors As New List(Of Control)
        Private _updateCount As Integer
        Private _initializing As Boolean

        Public Event EditValueChanging As ChangingEventHandler
        Public Event EditValueChanged As EventHandler
        Public Shadows Event Enter As EventHandler
        Public Shadows Event Leave As EventHandler
        Public Event MouseUp As MouseEventHandler
        Public Event MouseWheel As MouseEventHandler
        Public Event Click As EventHandler
        Public Event KeyDown As KeyEventHandler

        Protected Sub New()
            AddHandler _appearance.Changed, Sub() OnPropertiesChanged()
        End Sub

        Public Property Name As String = ""

        Private _autoHeight As Boolean = True
        ''' <summary>
        ''' Kept and passed on only as a settings change: no editor made here reads AutoHeight,
        ''' while in DevExpress True makes an editor's height follow its font.
        ''' </summary>
        Public Property AutoHeight As Boolean
            Get
                Return _autoHeight
            End Get
            Set(value As Boolean)
                _autoHeight = value
                OnPropertiesChanged()
            End Set
        End Property

        Private _readOnly As Boolean
        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value
                OnPropertiesChanged()
            End Set
        End Property

        Private _allowFocused As Boolean = True
        ''' <summary>When False, editors made from this item do not take the focus.</summary>
        Public Property AllowFocused As Boolean
            Get
                Return _allowFocused
            End Get
            Set(value As Boolean)
                _allowFocused = value
                OnPropertiesChanged()
            End Set
        End Property

        Private _borderStyle As BorderStyles = BorderStyles.Default
        Public Property BorderStyle As BorderStyles
            Get
                Return _borderStyle
            End Get
            Set(value As BorderStyles)
                _borderStyle = value
                OnPropertiesChanged()
            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Appearance As AppearanceObject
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

        ''' <summary>Makes a new editor control that uses this item's settings and raises its events.</summary>
        Public Function CreateEditor() As Control
            ' DevExpress returns a BaseEdit from CreateEditor. Here the result is a plain WinForms
            ' control (TextBox, ComboBox, TrackBar, Button, LinkLabel …) that also implements
            ' IRepositoryEditor, so only the Control members and the interface are available.
            Dim c = CreateEditorCore()
            Connect(c)
            DirectCast(c, IRepositoryEditor).ApplyProperties()
            Return c
        End Function

        Protected Friend MustOverride Function CreateEditorCore() As Control

        ''' <summary>Editors made from this item that are still alive.</summary>
        Friend ReadOnly Property Editors As IReadOnlyList(Of Control)
            Get
                Return _editors
            End Get
        End Property

        ''' <summary>Registers an editor of this item: it re-reads the settings when they change and its events become the item's.</summary>
        Friend Sub Connect(c As Control)
            _editors.Add(c)
            AddHandler c.Disposed, Sub() _editors.Remove(c)
            AddHandler c.Enter, Sub(s, e) RaiseEvent Enter(s, e)
            AddHandler c.Leave, Sub(s, e) RaiseEvent Leave(s, e)
            AddHandler c.MouseUp, Sub(s, e) RaiseEvent MouseUp(s, e)
            AddHandler c.MouseWheel, Sub(s, e) RaiseEvent MouseWheel(s, e)
            AddHandler c.Click, Sub(s, e) RaiseEvent Click(s, e)
            AddHandler c.KeyDown, Sub(s, e) RaiseEvent KeyDown(s, e)
            For Each child As Control In c.Controls
                AddHandler child.MouseUp, Sub(s, e) RaiseEvent MouseUp(c, e)
                AddHandler child.MouseWheel, Sub(s, e) RaiseEvent MouseWheel(c, e)
            Next
        End Sub

        ''' <summary>Asks the EditValueChanging handlers; False when one cancels the change.</summary>
        Friend Function RaiseEditValueChanging(editor As Control, oldValue As Object, ByRef newValue As Object) As Boolean
            Dim e As New ChangingEventArgs(oldValue, newValue)
            RaiseEvent EditValueChanging(editor, e)
            If e.Cancel Then Return False
            newValue = e.NewValue
            Return True
        End Function

        Friend Sub RaiseEditValueChanged(editor As Control)
            RaiseEvent EditValueChanged(editor, EventArgs.Empty)
        End Sub

        ''' <summary>Settings changed: every live editor re-reads them (not while updating or initializing).</summary>
        Protected Sub OnPropertiesChanged()
            If _updateCount > 0 OrElse _initializing Then Return
            For Each c In _editors.ToArray()
                DirectCast(c, IRepositoryEditor).ApplyProperties()
            Next
        End Sub

        Public Sub BeginUpdate()
            _updateCount += 1
        End Sub

        Public Sub EndUpdate()
            If _updateCount > 0 Then _updateCount -= 1
            OnPropertiesChanged()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            OnPropertiesChanged()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each c In _editors.ToArray()
                    c.Dispose()
                Next
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class RepositoryItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of RepositoryItem)
        Public Sub AddRange(items As RepositoryItem())
            If items Is Nothing Then Return
            For Each i In items
                If i IsNot Nothing AndAlso Not Contains(i) Then Add(i)
            Next
        End Sub
    End Class

    ' ------------------------------------------------------------------ text

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem
        Protected Friend Overrides Function CreateEditorCore() As Control
            Return New TextEditor(Me)
        End Function
    End Class

    ''' <summary>Text editor made by RepositoryItemTextEdit (and the search control): a TextBox.</summary>
    Friend Class TextEditor
        Inherits TextBox
        Implements IRepositoryEditor

        Private ReadOnly _item As RepositoryItem
        Private _lastText As String = ""
        Private _reverting As Boolean

        Public Sub New(item As RepositoryItem)
            _item = item
            AddHandler TextChanged, AddressOf OnTextEdited
        End Sub

        Public ReadOnly Property Item As RepositoryItem Implements IRepositoryEditor.Item
            Get
                Return _item
            End Get
        End Property

        Public Property EditValue As Object Implements IRepositoryEditor.EditValue
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing, "", Convert.ToString(value))
            End Set
        End Property

        Public Overridable Sub ApplyProperties() Implements IRepositoryEditor.ApplyProperties
            [ReadOnly] = _item.ReadOnly
            TabStop = _item.AllowFocused
            BorderStyle = If(_item.BorderStyle = BorderStyles.NoBorder, Windows.Forms.BorderStyle.None, Windows.Forms.BorderStyle.FixedSingle)
            Select Case _item.Appearance.TextOptions.HAlignment
                Case HorzAlignment.Center : TextAlign = HorizontalAlignment.Center
                Case HorzAlignment.Far : TextAlign = HorizontalAlignment.Right
                Case Else : TextAlign = HorizontalAlignment.Left
            End Select
            _item.Appearance.ApplyTo(Me)
        End Sub

        Private Sub OnTextEdited(sender As Object, e As EventArgs)
            If _reverting Then Return
            Dim newValue As Object = Text
            If Not _item.RaiseEditValueChanging(Me, _lastText, newValue) Then
                _reverting = True
                Text = _lastText
                SelectionStart = Text.Length
                _reverting = False
                Return
            End If
            If Not Equals(newValue, Text) Then
                _reverting = True
                Text = Convert.ToString(newValue)
                _reverting = False
            End If
            _lastText = Text
            _item.RaiseEditValueChanged(Me)
        End Sub
    End Class

    ' ------------------------------------------------------------------ search

    ''' <summary>A search box: a text box that remembers the searches entered (its MRU list).</summary>
    Public Class RepositoryItemSearchControl
        Inherits RepositoryItemTextEdit

        Public Event AddingMRUItem As AddingMRUItemEventHandler

        Private ReadOnly _mru As New List(Of String)


        Protected Friend Overrides Function CreateEditorCore() As Control
            Return New SearchEditor(Me)
        End Function

        ''' <summary>Adds a search to the MRU list unless an AddingMRUItem handler cancels it.</summary>
        Friend Sub AddMRU(editor As Control, text As String)
            If String.IsNullOrWhiteSpace(text) Then Return
            Dim e As New AddingMRUItemEventArgs(text)
            RaiseEvent AddingMRUItem(editor, e)
            If e.Cancel Then Return
            _mru.Remove(text)
            _mru.Insert(0, text)
            OnPropertiesChanged()
        End Sub

        Friend ReadOnly Property MRUItems As IReadOnlyList(Of String)
            Get
                Return _mru
            End Get
        End Property
    End Class

    Friend Class SearchEditor
        Inherits TextEditor

        Public Sub New(item As RepositoryItemSearchControl)
            MyBase.New(item)
            AutoCompleteMode = AutoCompleteMode.SuggestAppend
            AutoCompleteSource = AutoCompleteSource.CustomSource
            AddHandler KeyDown, AddressOf OnSearchKeyDown
        End Sub

        Public Overrides Sub ApplyProperties()
            MyBase.ApplyProperties()
            Dim src As New AutoCompleteStringCollection()
            src.AddRange(DirectCast(Item, RepositoryItemSearchControl).MRUItems.ToArray())
            AutoCompleteCustomSource = src
        End Sub

        Private Sub OnSearchKeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then
                DirectCast(Item, RepositoryItemSearchControl).AddMRU(Me, Text)
            ElseIf e.KeyCode = Keys.Escape Then
                Text = ""
            End If
        End Sub
    End Class

    ' ------------------------------------------------------------------ combo box

    ''' <summary>Items of a combo box.</summary>
    Public Class ComboBoxItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of Object)
        Friend Event Changed As EventHandler
        Public Sub AddRange(items As Object())
            If items Is Nothing Then Return
            For Each i In items
                MyBase.InsertItem(Count, i)
            Next
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As Object)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As Object)
            MyBase.SetItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit
        Private ReadOnly _buttons As New EditorButtonCollection()
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Buttons As EditorButtonCollection
            Get
                Return _buttons
            End Get
        End Property
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemButtonEdit

        Private ReadOnly _items As New ComboBoxItemCollection()
        Private _textEditStyle As TextEditStyles = TextEditStyles.Standard

        Public Event Closed As ClosedEventHandler
        Public Event DrawItem As ListBoxDrawItemEventHandler

        Public Sub New()
            AddHandler _items.Changed, Sub() OnPropertiesChanged()
        End Sub


        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Items As ComboBoxItemCollection
            Get
                Return _items
            End Get
        End Property

        Public Property TextEditStyle As TextEditStyles
            Get
                Return _textEditStyle
            End Get
            Set(value As TextEditStyles)
                _textEditStyle = value
                OnPropertiesChanged()
            End Set
        End Property

        ''' <summary>When True the list opens as soon as the editor gets the focus.</summary>
        Public Property ImmediatePopup As Boolean

        Protected Friend Overrides Function CreateEditorCore() As Control
            Return New ComboEditor(Me)
        End Function

        Friend ReadOnly Property HasDrawItemHandlers As Boolean
            Get
                Return DrawItemEvent IsNot Nothing
            End Get
        End Property

        Friend Sub RaiseClosed(editor As Control, mode As PopupCloseMode)
            RaiseEvent Closed(editor, New ClosedEventArgs(mode))
        End Sub

        Friend Sub RaiseDrawItem(editor As Control, e As ListBoxDrawItemEventArgs)
            RaiseEvent DrawItem(editor, e)
        End Sub
    End Class

    ''' <summary>Combo box editor made by RepositoryItemComboBox: a ComboBox.</summary>
    Friend Class ComboEditor
        Inherits ComboBox
        Implements IRepositoryEditor

        Private ReadOnly _item As RepositoryItemComboBox
        Private _lastValue As Object
        Private _reverting As Boolean

        Public Sub New(item As RepositoryItemComboBox)
            _item = item
            AddHandler SelectedIndexChanged, Sub() ValueMaybeChanged()
            AddHandler TextChanged, Sub() If DropDownStyle = ComboBoxStyle.DropDown Then ValueMaybeChanged()
            AddHandler Enter, AddressOf OnEditorEnter
            ' Closed always reports PopupCloseMode.Normal here, however the list was shut.
            ' DevExpress passes the actual close mode, such as Cancel when Escape dismisses the
            ' list.
            AddHandler DropDownClosed, Sub() _item.RaiseClosed(Me, PopupCloseMode.Normal)
            AddHandler DrawItem, AddressOf OnEditorDrawItem
        End Sub

        Public ReadOnly Property Item As RepositoryItem Implements IRepositoryEditor.Item
            Get
                Return _item
            End Get
        End Property

        Public Property EditValue As Object Implements IRepositoryEditor.EditValue
            Get
                Return If(SelectedItem, CObj(Text))
            End Get
            Set(value As Object)
                Dim i = If(value Is Nothing, -1, Items.IndexOf(value))
                If i >= 0 Then
                    SelectedIndex = i
                ElseIf DropDownStyle = ComboBoxStyle.DropDownList Then
                    SelectedIndex = -1
                Else
                    Text = If(value Is Nothing, "", Convert.ToString(value))
                End If
                _lastValue = EditValue
            End Set
        End Property

        Public Sub ApplyProperties() Implements IRepositoryEditor.ApplyProperties
            Dim current = EditValue
            BeginUpdate()
            Items.Clear()
            For Each o In _item.Items
                Items.Add(o)
            Next
            EndUpdate()
            DropDownStyle = If(_item.TextEditStyle = TextEditStyles.Standard AndAlso Not _item.ReadOnly, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
            ' Owner drawing is chosen from the DrawItem handlers present when the settings are
            ' applied. A handler added after the editor was made takes effect only at the next
            ' settings change, whereas DevExpress raises DrawItem as soon as a handler is
            ' attached.
            DrawMode = If(_item.HasDrawItemHandlers, DrawMode.OwnerDrawFixed, DrawMode.Normal)
            TabStop = _item.AllowFocused
            _item.Appearance.ApplyTo(Me)
            _reverting = True
            EditValue = current
            _reverting = False
        End Sub

        Private Sub ValueMaybeChanged()
            If _reverting Then Return
            Dim newValue = EditValue
            If Equals(newValue, _lastValue) Then Return
            If Not _item.RaiseEditValueChanging(Me, _lastValue, newValue) Then
                _reverting = True
                EditValue = _lastValue
                _reverting = False
                Return
            End If
            _lastValue = newValue
            _item.RaiseEditValueChanged(Me)
        End Sub

        Private Sub OnEditorEnter(sender As Object, e As EventArgs)
            If _item.ImmediatePopup AndAlso Not _item.ReadOnly Then
                BeginInvoke(New Action(Sub() If Not IsDisposed Then DroppedDown = True))
            End If
        End Sub

        Private Sub OnEditorDrawItem(sender As Object, e As DrawItemEventArgs)
            If e.Index < 0 Then
                e.DrawBackground()
                Return
            End If
            Dim args As New ListBoxDrawItemEventArgs(e.Graphics, e.Bounds, Items(e.Index), e.Index, e.State, e.Font, e.ForeColor, e.BackColor)
            _item.RaiseDrawItem(Me, args)
            If Not args.Handled Then
                e.DrawBackground()
                TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), e.Font, e.Bounds, e.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
                e.DrawFocusRectangle()
            End If
        End Sub
    End Class

    ' ------------------------------------------------------------------ colour pick

    Public Class RepositoryItemColorPickEdit
        Inherits RepositoryItemButtonEdit

        Private _automaticColor As Color = Color.Black


        ''' <summary>The colour shown when the value is empty (the "Automatic" colour).</summary>
        Public Property AutomaticColor As Color
            Get
                Return _automaticColor
            End Get
            Set(value As Color)
                _automaticColor = value
                OnPropertiesChanged()
            End Set
        End Property

        Protected Friend Overrides Function CreateEditorCore() As Control
            Return New ColorPickEditor(Me)
        End Function
    End Class

    ''' <summary>Colour editor: a button showing the colour; clicking it opens the colour dialog.</summary>
    Friend Class ColorPickEditor
        Inherits Button
        Implements IRepositoryEditor

        Private ReadOnly _item As RepositoryItemColorPickEdit
        Private _color As Color = Color.Empty

        Public Sub New(item As RepositoryItemColorPickEdit)
            _item = item
            FlatStyle = FlatStyle.Flat
            AddHandler Click, AddressOf PickColor
        End Sub

        Public ReadOnly Property Item As RepositoryItem Implements IRepositoryEditor.Item
            Get
                Return _item
            End Get
        End Property

        Public Property EditValue As Object Implements IRepositoryEditor.EditValue
            Get
                ' An empty colour reads back as AutomaticColor here, so a host never gets
                ' Color.Empty from EditValue. DevExpress keeps Color.Empty as the value and only
                ' displays the automatic colour.
                Return If(_color.IsEmpty, _item.AutomaticColor, _color)
            End Get
            Set(value As Object)
                _color = If(TypeOf value Is Color, DirectCast(value, Color), Color.Empty)
                ShowColor()
            End Set
        End Property

        Private Sub ShowColor()
            Dim c = DirectCast(EditValue, Color)
            BackColor = c
            ForeColor = If(c.GetBrightness() < 0.5F, Color.White, Color.Black)
            Text = If(_color.IsEmpty, "Automatic", If(c.IsNamedColor, c.Name, String.Format("{0}, {1}, {2}", c.R, c.G, c.B)))
        End Sub

        Public Sub ApplyProperties() Implements IRepositoryEditor.ApplyProperties
            Enabled = Not _item.ReadOnly
            TabStop = _item.AllowFocused
            ShowColor()
        End Sub

        Private Sub PickColor(sender As Object, e As EventArgs)
            Using dlg As New ColorDialog() With {.Color = DirectCast(EditValue, Color), .FullOpen = True}
                If dlg.ShowDialog(FindForm()) <> DialogResult.OK Then Return
                Dim newValue As Object = dlg.Color
                If Not _item.RaiseEditValueChanging(Me, EditValue, newValue) Then Return
                EditValue = newValue
                _item.RaiseEditValueChanged(Me)
            End Using
        End Sub
    End Class

    ' ------------------------------------------------------------------ hyperlink

    Public Class RepositoryItemHyperLinkEdit
        Inherits RepositoryItemButtonEdit
        Protected Friend Overrides Function CreateEditorCore() As Control
            Return New HyperLinkEditor(Me)
        End Function
    End Class

    ''' <summary>Hyperlink editor: a LinkLabel that opens its text (a URL or file) when clicked.</summary>
    Friend Class HyperLinkEditor
        Inherits LinkLabel
        Implements IRepositoryEditor

        Private ReadOnly _item As RepositoryItemHyperLinkEdit

        ''' <summary>
        ''' The text is shown as a link and cannot be typed into, unlike DevExpress HyperLinkEdit,
        ''' which is a text editor whose link text can also be edited. ReadOnly is not applied to
        ''' this editor.
        ''' </summary>
        Public Sub New(item As RepositoryItemHyperLinkEdit)
            _item = item
            AutoSize = False
            TextAlign = ContentAlignment.MiddleLeft
            AddHandler LinkClicked, AddressOf OpenLink
        End Sub

        Public ReadOnly Property Item As RepositoryItem Implements IRepositoryEditor.Item
            Get
                Return _item
            End Get
        End Property

        Public Property EditValue As Object Implements IRepositoryEditor.EditValue
            Get
                Return Text
            End Get
            Set(value As Object)
                Dim s = If(value Is Nothing, "", Convert.ToString(value))
                If s = Text Then Return
                Text = s
                _item.RaiseEditValueChanged(Me)
            End Set
        End Property

        Public Sub ApplyProperties() Implements IRepositoryEditor.ApplyProperties
            TabStop = _item.AllowFocused
            _item.Appearance.ApplyTo(Me)
        End Sub

        Private Sub OpenLink(sender As Object, e As LinkLabelLinkClickedEventArgs)
            If String.IsNullOrWhiteSpace(Text) Then Return
            Try
                Process.Start(Text.Trim())
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End Sub
    End Class

    ' ------------------------------------------------------------------ track bars

    Public Enum ScrollThumbStyle
        Rectangle = 0
        ArrowUpLeft = 1
        ArrowDownRight = 2
    End Enum

    Public Class RepositoryItemTrackBar
        Inherits RepositoryItem

        Private _minimum As Integer = 0
        Private _maximum As Integer = 10
        Private _smallChange As Integer = 1
        Private _largeChange As Integer = 5
        ''' <summary>
        ''' Changes to these settings only trigger a settings refresh; the track bar editors here
        ''' draw no tick labels, so nothing shown uses them.
        ''' </summary>
        Private ReadOnly _labelAppearance As New AppearanceObject()

        Public Event ValueChanged As EventHandler

        Public Sub New()
            AddHandler _labelAppearance.Changed, Sub() OnPropertiesChanged()
        End Sub


        Public Property Minimum As Integer
            Get
                Return _minimum
            End Get
            Set(value As Integer)
                _minimum = value
                If _maximum < value Then _maximum = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return _maximum
            End Get
            Set(value As Integer)
                _maximum = value
                If _minimum > value Then _minimum = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property SmallChange As Integer
            Get
                Return _smallChange
            End Get
            Set(value As Integer)
                _smallChange = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property LargeChange As Integer
            Get
                Return _largeChange
            End Get
            Set(value As Integer)
                _largeChange = value
                OnPropertiesChanged()
            End Set
        End Property

        ''' <summary>Appearance of the tick labels.</summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property LabelAppearance As AppearanceObject
            Get
                Return _labelAppearance
            End Get
        End Property

        Private _allowMouseWheel As Boolean = True
        Public Property AllowMouseWheel As Boolean
            Get
                Return _allowMouseWheel
            End Get
            Set(value As Boolean)
                _allowMouseWheel = value
            End Set
        End Property

        ''' <summary>
        ''' Stored only: TrackBarEditor always uses the WinForms thumb, while DevExpress draws the
        ''' thumb as a rectangle or an arrow to match this setting.
        ''' </summary>
        Public Property ScrollThumbStyle As ScrollThumbStyle = ScrollThumbStyle.Rectangle

        Protected Friend Overrides Function CreateEditorCore() As Control
            Return New TrackBarEditor(Me)
        End Function

        Friend Sub RaiseValueChanged(editor As Control)
            RaiseEvent ValueChanged(editor, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>Track bar editor: a TrackBar.</summary>
    Friend Class TrackBarEditor
        Inherits TrackBar
        Implements IRepositoryEditor

        Private ReadOnly _item As RepositoryItemTrackBar
        Private _applying As Boolean

        Public Sub New(item As RepositoryItemTrackBar)
            _item = item
            AutoSize = False
            AddHandler ValueChanged, AddressOf OnBarValueChanged
        End Sub

        Public ReadOnly Property Item As RepositoryItem Implements IRepositoryEditor.Item
            Get
                Return _item
            End Get
        End Property

        Public Property EditValue As Object Implements IRepositoryEditor.EditValue
            Get
                Return Value
            End Get
            Set(v As Object)
                Dim n = If(v Is Nothing OrElse v Is DBNull.Value, Minimum, CInt(Convert.ToDouble(v)))
                Value = Math.Max(Minimum, Math.Min(Maximum, n))
            End Set
        End Property

        Public Sub ApplyProperties() Implements IRepositoryEditor.ApplyProperties
            _applying = True
            SetRange(_item.Minimum, _item.Maximum)
            SmallChange = _item.SmallChange
            LargeChange = _item.LargeChange
            TickFrequency = Math.Max(1, _item.LargeChange)
            TabStop = _item.AllowFocused
            Enabled = Not _item.ReadOnly
            _applying = False
        End Sub

        Private Sub OnBarValueChanged(sender As Object, e As EventArgs)
            If _applying Then Return
            _item.RaiseValueChanged(Me)
            _item.RaiseEditValueChanged(Me)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            If Not _item.AllowMouseWheel Then
                Dim h = TryCast(e, HandledMouseEventArgs)
                If h IsNot Nothing Then h.Handled = True
                Return
            End If
            MyBase.OnMouseWheel(e)
        End Sub
    End Class

    ''' <summary>Zoom track bar: a track bar with a minus and a plus button at its ends and a middle value.</summary>
    Public Class RepositoryItemZoomTrackBar
        Inherits RepositoryItemTrackBar

        Private _middle As Integer

        Public Event ButtonPressed As ButtonPressedEventHandler


        ''' <summary>The value at the middle of the track (a tick is drawn there).</summary>
        Public Property Middle As Integer
            Get
                Return _middle
            End Get
            Set(value As Integer)
                ' Stored and passed on as a settings change, but the zoom editor here keeps a
                ' linear track with no ticks (TickStyle None). In DevExpress, Middle is the value
                ' placed at the centre of the track.
                _middle = value
                OnPropertiesChanged()
            End Set
        End Property

        ''' <summary>Vertical alignment of the bar inside its host.</summary>
        Public Property Alignment As VertAlignment = VertAlignment.Default

        Protected Friend Overrides Function CreateEditorCore() As Control
            Return New ZoomTrackBarEditor(Me)
        End Function

        Friend Sub RaiseButtonPressed(editor As Control, button As EditorButton)
            RaiseEvent ButtonPressed(editor, New ButtonPressedEventArgs(button))
        End Sub
    End Class

    Friend Class ZoomTrackBarEditor
        Inherits TableLayoutPanel
        Implements IRepositoryEditor

        Private ReadOnly _item As RepositoryItemZoomTrackBar
        Private ReadOnly _bar As TrackBarEditor
        Private ReadOnly _minus As New Button() With {.Text = "-", .Dock = DockStyle.Fill, .FlatStyle = FlatStyle.Flat, .Margin = Padding.Empty}
        Private ReadOnly _plus As New Button() With {.Text = "+", .Dock = DockStyle.Fill, .FlatStyle = FlatStyle.Flat, .Margin = Padding.Empty}
        Private ReadOnly _minusButton As New EditorButton(ButtonPredefines.Minus)
        Private ReadOnly _plusButton As New EditorButton(ButtonPredefines.Plus)

        Public Sub New(item As RepositoryItemZoomTrackBar)
            _item = item
            _bar = New TrackBarEditor(item) With {.Dock = DockStyle.Fill, .TickStyle = TickStyle.None, .Margin = Padding.Empty}
            ColumnCount = 3
            RowCount = 1
            ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 18))
            ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
            ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 18))
            Controls.Add(_minus, 0, 0)
            Controls.Add(_bar, 1, 0)
            Controls.Add(_plus, 2, 0)
            AddHandler _minus.Click, Sub() StepBy(-_item.SmallChange, _minusButton)
            AddHandler _plus.Click, Sub() StepBy(_item.SmallChange, _plusButton)
            Height = 24
        End Sub

        ''' <summary>The buttons move the value by SmallChange, then ButtonPressed is raised.</summary>
        Private Sub StepBy(delta As Integer, button As EditorButton)
            If _item.ReadOnly Then Return
            _bar.Value = Math.Max(_bar.Minimum, Math.Min(_bar.Maximum, _bar.Value + delta))
            _item.RaiseButtonPressed(Me, button)
        End Sub

        Public ReadOnly Property Item As RepositoryItem Implements IRepositoryEditor.Item
            Get
                Return _item
            End Get
        End Property

        Public Property EditValue As Object Implements IRepositoryEditor.EditValue
            Get
                Return _bar.EditValue
            End Get
            Set(value As Object)
                _bar.EditValue = value
            End Set
        End Property

        Public Sub ApplyProperties() Implements IRepositoryEditor.ApplyProperties
            _bar.ApplyProperties()
            _minus.TabStop = _item.AllowFocused
            _plus.TabStop = _item.AllowFocused
            _minus.Enabled = Not _item.ReadOnly
            _plus.Enabled = Not _item.ReadOnly
            BorderStyle = If(_item.BorderStyle = BorderStyles.NoBorder, Windows.Forms.BorderStyle.None, Windows.Forms.BorderStyle.FixedSingle)
        End Sub
    End Class

    ' ------------------------------------------------------------------ progress bars

    ''' <summary>A bar showing how far a task has got, from 0 to 100.</summary>
    Public Class RepositoryItemProgressBar
        Inherits RepositoryItem

        Protected Friend Overrides Function CreateEditorCore() As Control
            Return New ProgressEditor(Me)
        End Function
    End Class

    ''' <summary>A bar that keeps moving to show work in progress, until Paused.</summary>
    Public Class RepositoryItemMarqueeProgressBar
        Inherits RepositoryItem

        Private _paused As Boolean
        Private _startColor As Color = Color.Empty
        Private _endColor As Color = Color.Empty


        Public Property Paused As Boolean
            Get
                Return _paused
            End Get
            Set(value As Boolean)
                _paused = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property StartColor As Color
            Get
                Return _startColor
            End Get
            Set(value As Color)
                _startColor = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property EndColor As Color
            Get
                Return _endColor
            End Get
            Set(value As Color)
                _endColor = value
                OnPropertiesChanged()
            End Set
        End Property

        Protected Friend Overrides Function CreateEditorCore() As Control
            Return New ProgressEditor(Me)
        End Function
    End Class

    ''' <summary>Progress editor: a ProgressBar (continuous for a progress bar, marquee for a marquee bar).</summary>
    Friend Class ProgressEditor
        Inherits ProgressBar
        Implements IRepositoryEditor

        Private ReadOnly _item As RepositoryItem

        Public Sub New(item As RepositoryItem)
            _item = item
        End Sub

        Public ReadOnly Property Item As RepositoryItem Implements IRepositoryEditor.Item
            Get
                Return _item
            End Get
        End Property

        Public Property EditValue As Object Implements IRepositoryEditor.EditValue
            Get
                Return Value
            End Get
            Set(v As Object)
                Dim n = If(v Is Nothing OrElse v Is DBNull.Value, Minimum, CInt(Convert.ToDouble(v)))
                Dim clamped = Math.Max(Minimum, Math.Min(Maximum, n))
                If clamped = Value Then Return
                Value = clamped
                _item.RaiseEditValueChanged(Me)
            End Set
        End Property

        Public Sub ApplyProperties() Implements IRepositoryEditor.ApplyProperties
            Dim marquee = TryCast(_item, RepositoryItemMarqueeProgressBar)
            If marquee IsNot Nothing Then
                Style = ProgressBarStyle.Marquee
                MarqueeAnimationSpeed = If(marquee.Paused, 0, 100)
                ' Only StartColor is used, as the bar's ForeColor, and EndColor is never applied.
                ' DevExpress paints the moving block from StartColor to EndColor. WinForms also
                ' ignores a ProgressBar's ForeColor while visual styles are on.
                If Not marquee.StartColor.IsEmpty Then ForeColor = marquee.StartColor
            Else
                Style = ProgressBarStyle.Continuous
            End If
        End Sub
    End Class

    ' ------------------------------------------------------------------ picture

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem

        Private _pictureAlignment As ContentAlignment = ContentAlignment.MiddleCenter


        ''' <summary>Where the picture sits inside the editor.</summary>
        Public Property PictureAlignment As ContentAlignment
            Get
                Return _pictureAlignment
            End Get
            Set(value As ContentAlignment)
                _pictureAlignment = value
                OnPropertiesChanged()
            End Set
        End Property

        Protected Friend Overrides Function CreateEditorCore() As Control
            Return New PictureEditor(Me)
        End Function
    End Class

    ''' <summary>Picture editor: a PictureBox that places its image at the item's PictureAlignment.</summary>
    Friend Class PictureEditor
        Inherits PictureBox
        Implements IRepositoryEditor

        Private ReadOnly _item As RepositoryItemPictureEdit

        Public Sub New(item As RepositoryItemPictureEdit)
            _item = item
            SizeMode = PictureBoxSizeMode.Normal
        End Sub

        Public ReadOnly Property Item As RepositoryItem Implements IRepositoryEditor.Item
            Get
                Return _item
            End Get
        End Property

        Public Property EditValue As Object Implements IRepositoryEditor.EditValue
            Get
                Return Image
            End Get
            Set(value As Object)
                Image = TryCast(value, Image)
                _item.RaiseEditValueChanged(Me)
            End Set
        End Property

        Public Sub ApplyProperties() Implements IRepositoryEditor.ApplyProperties
            _item.Appearance.ApplyTo(Me)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(pe As PaintEventArgs)
            If Image Is Nothing Then
                MyBase.OnPaint(pe)
                Return
            End If
            Dim sz = Image.Size
            Dim r = ClientRectangle
            Dim x As Integer, y As Integer
            Select Case _item.PictureAlignment
                Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft : x = r.Left
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight : x = r.Right - sz.Width
                Case Else : x = r.Left + (r.Width - sz.Width) \ 2
            End Select
            Select Case _item.PictureAlignment
                Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight : y = r.Top
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight : y = r.Bottom - sz.Height
                Case Else : y = r.Top + (r.Height - sz.Height) \ 2
            End Select
            pe.Graphics.DrawImage(Image, New Rectangle(x, y, sz.Width, sz.Height))
        End Sub
    End Class

    ' ------------------------------------------------------------------ toggle switch

    ''' <summary>Settings of a ToggleSwitch: the texts shown for on and off, and where the switch sits.</summary>
    Public Class RepositoryItemToggleSwitch
        Inherits RepositoryItem

        Private _onText As String = "On"
        Private _offText As String = "Off"
        Private _glyphAlignment As HorzAlignment = HorzAlignment.Default


        Public Property OnText As String
            Get
                Return _onText
            End Get
            Set(value As String)
                _onText = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property OffText As String
            Get
                Return _offText
            End Get
            Set(value As String)
                _offText = value
                OnPropertiesChanged()
            End Set
        End Property

        ''' <summary>Where the switch sits relative to its text.</summary>
        Public Property GlyphAlignment As HorzAlignment
            Get
                Return _glyphAlignment
            End Get
            Set(value As HorzAlignment)
                _glyphAlignment = value
                OnPropertiesChanged()
            End Set
        End Property

        Protected Friend Overrides Function CreateEditorCore() As Control
            Return New DevExpress.XtraEditors.ToggleSwitch(Me)
        End Function
    End Class

End Namespace
