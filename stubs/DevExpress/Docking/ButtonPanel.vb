' Stand-in for DevExpress XtraBars Docking2010 WindowsUIButtonPanel, WindowsUIButton and
' WindowsUISeparator: a row of flat buttons (caption and image) laid out with ButtonInterval between
' them and aligned by ContentAlignment. A push button raises ButtonClick; a check button toggles
' (buttons sharing a GroupIndex act as one radio group) and raises ButtonChecked or ButtonUnchecked.
Imports System.ComponentModel

Namespace DevExpress.XtraBars.Docking2010

    ''' <summary>Image of a WindowsUIButton.</summary>
    Public Class WindowsUIButtonImageOptions
        Public Property Image As Image
    End Class

    ''' <summary>Settings of one button of a button panel.</summary>
    Public Class WindowsUIButtonProperties
        Implements DevExpress.XtraEditors.ButtonPanel.IButtonProperties

        Friend Owner As WindowsUIButton
        Private _caption As String = ""
        Private _checked As Boolean
        Private _image As Image
        Private _enabled As Boolean = True
        Private _visible As Boolean = True

        Public Property Caption As String Implements DevExpress.XtraEditors.ButtonPanel.IButtonProperties.Caption
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                Owner?.Changed()
            End Set
        End Property

        ''' <summary>Pressed state of a check button; setting it raises ButtonChecked/ButtonUnchecked.</summary>
        Public Property Checked As Boolean Implements DevExpress.XtraEditors.ButtonPanel.IButtonProperties.Checked
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                If _checked = value Then Return
                _checked = value
                Owner?.CheckedChanged()
            End Set
        End Property

        Public Property Image As Image Implements DevExpress.XtraEditors.ButtonPanel.IButtonProperties.Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                Owner?.Changed()
            End Set
        End Property

        Public Property Enabled As Boolean Implements DevExpress.XtraEditors.ButtonPanel.IButtonProperties.Enabled
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                Owner?.Changed()
            End Set
        End Property

        Public Property Visible As Boolean Implements DevExpress.XtraEditors.ButtonPanel.IButtonProperties.Visible
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Owner?.Changed()
            End Set
        End Property

        Public Property Tag As Object Implements DevExpress.XtraEditors.ButtonPanel.IButtonProperties.Tag
        ''' <summary>
        ''' Nothing in this stub reads Appearance, and UpdateButton takes the colors from the
        ''' panel's ForeColor and BackColor instead; in DevExpress the button's appearance settings
        ''' change how it is drawn.
        ''' </summary>
        Public ReadOnly Property Appearance As New DevExpress.Utils.AppearanceObject() Implements DevExpress.XtraEditors.ButtonPanel.IButtonProperties.Appearance
        ''' <summary>
        ''' Stored only: this stub gives the button control no tooltip, so neither ToolTip nor
        ''' SuperTip is ever shown, while DevExpress shows them when the mouse rests on the button.
        ''' </summary>
        Public Property ToolTip As String = ""
        Public Property Style As ButtonStyle = ButtonStyle.PushButton
        Public Property GroupIndex As Integer = -1
        Friend Property UseCaption As Boolean = True
        Public Property Width As Integer = -1
        Public Property SuperTip As DevExpress.Utils.SuperToolTip
    End Class

    ''' <summary>A button of a WindowsUIButtonPanel.</summary>
    Public Class WindowsUIButton
        Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton

        Public ReadOnly Property IsChecked As Boolean Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton.IsChecked
            Get
                Return Properties.Checked
            End Get
        End Property

        Private ReadOnly _properties As New WindowsUIButtonProperties()
        Friend Panel As WindowsUIButtonPanel
        Friend Control As ButtonBase
        Private _raising As Boolean

        Public Sub New()
            _properties.Owner = Me
        End Sub

        Public Sub New(caption As String, checked As Boolean, imageOptions As WindowsUIButtonImageOptions, style As ButtonStyle, toolTip As String, width As Integer, enabled As Boolean, superTip As DevExpress.Utils.SuperToolTip, visible As Boolean, isLeft As Boolean, useCaption As Boolean, tag As Object, groupIndex As Integer, useImage As Boolean)
            Me.New()
            _properties.Caption = caption
            _properties.Style = style
            _properties.ToolTip = If(toolTip, "")
            _properties.Width = width
            _properties.Enabled = enabled
            _properties.SuperTip = superTip
            _properties.Visible = visible
            _properties.UseCaption = useCaption
            _properties.Tag = tag
            _properties.GroupIndex = groupIndex
            _properties.Image = If(useImage, imageOptions?.Image, Nothing)
            ImageOptions = If(imageOptions, New WindowsUIButtonImageOptions())
            _properties.Checked = checked
        End Sub

        Public Property ImageOptions As New WindowsUIButtonImageOptions()

        Public ReadOnly Property Properties As DevExpress.XtraEditors.ButtonPanel.IButtonProperties Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton.Properties
            Get
                Return _properties
            End Get
        End Property

        Friend ReadOnly Property Props As WindowsUIButtonProperties
            Get
                Return _properties
            End Get
        End Property

        Public Property Caption As String
            Get
                Return _properties.Caption
            End Get
            Set(value As String)
                _properties.Caption = value
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return _properties.Checked
            End Get
            Set(value As Boolean)
                _properties.Checked = value
            End Set
        End Property

        Public Property Tag As Object
            Get
                Return _properties.Tag
            End Get
            Set(value As Object)
                _properties.Tag = value
            End Set
        End Property

        Friend Sub Changed()
            Panel?.UpdateButton(Me)
        End Sub

        Friend Sub CheckedChanged()
            If _raising Then Return
            _raising = True
            Try
                If _properties.Checked AndAlso _properties.GroupIndex >= 0 AndAlso Panel IsNot Nothing Then
                    For Each other In Panel.Buttons.OfType(Of WindowsUIButton)()
                        If other IsNot Me AndAlso other._properties.GroupIndex = _properties.GroupIndex AndAlso other._properties.Checked Then other._properties.Checked = False
                    Next
                End If
                Panel?.UpdateButton(Me)
                Panel?.RaiseChecked(Me, _properties.Checked)
            Finally
                _raising = False
            End Try
        End Sub
    End Class

    ''' <summary>A gap with a line between groups of buttons.</summary>
    Public Class WindowsUISeparator
        Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton

        Public ReadOnly Property IsChecked As Boolean Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton.IsChecked
            Get
                Return Properties.Checked
            End Get
        End Property

        Private ReadOnly _properties As New WindowsUIButtonProperties()
        Friend Control As Label

        Public ReadOnly Property Properties As DevExpress.XtraEditors.ButtonPanel.IButtonProperties Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton.Properties
            Get
                Return _properties
            End Get
        End Property
    End Class

    Public Class WindowsUIButtonCollection
        Inherits System.Collections.ObjectModel.Collection(Of DevExpress.XtraEditors.ButtonPanel.IBaseButton)

        Private ReadOnly _panel As WindowsUIButtonPanel

        Friend Sub New(panel As WindowsUIButtonPanel)
            _panel = panel
        End Sub

        Public Sub AddRange(buttons As DevExpress.XtraEditors.ButtonPanel.IBaseButton())
            For Each b In buttons
                Add(b)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As DevExpress.XtraEditors.ButtonPanel.IBaseButton)
            MyBase.InsertItem(index, item)
            _panel.RebuildButtons()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            _panel.RebuildButtons()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _panel.RebuildButtons()
        End Sub
    End Class

    ''' <summary>A row of flat push and check buttons.</summary>
    <ToolboxItem(False)>
    Public Class WindowsUIButtonPanel
        Inherits Control

        Private ReadOnly _buttons As WindowsUIButtonCollection
        Private _interval As Integer = 6
        Private _alignment As ContentAlignment = ContentAlignment.MiddleCenter

        Public Event ButtonClick As ButtonEventHandler
        Public Event ButtonChecked As ButtonEventHandler
        Public Event ButtonUnchecked As ButtonEventHandler

        Public Sub New()
            _buttons = New WindowsUIButtonCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public ReadOnly Property Buttons As WindowsUIButtonCollection
            Get
                Return _buttons
            End Get
        End Property

        Public Property ButtonInterval As Integer
            Get
                Return _interval
            End Get
            Set(value As Integer)
                _interval = Math.Max(0, value)
                PerformLayout()
            End Set
        End Property

        Public Property ContentAlignment As ContentAlignment
            Get
                Return _alignment
            End Get
            Set(value As ContentAlignment)
                _alignment = value
                PerformLayout()
            End Set
        End Property

        ''' <summary>
        ''' Both properties are only stored in this stub and change nothing, while in DevExpress
        ''' AllowGlyphSkinning tints the button images with the foreground color and
        ''' AutoSizeInLayoutControl sizes the panel inside a layout control.
        ''' </summary>
        Public Property AllowGlyphSkinning As Boolean
        Public Property AutoSizeInLayoutControl As Boolean

        Friend Sub RebuildButtons()
            SuspendLayout()
            For Each c As Control In Controls.Cast(Of Control)().ToArray()
                Controls.Remove(c)
                c.Dispose()
            Next
            For Each b In _buttons
                Dim wb = TryCast(b, WindowsUIButton)
                If wb IsNot Nothing Then
                    wb.Panel = Me
                    Dim ctl As ButtonBase
                    If wb.Props.Style = ButtonStyle.CheckButton Then
                        Dim cb As New CheckBox() With {.Appearance = Appearance.Button, .AutoCheck = False}
                        ctl = cb
                    Else
                        ctl = New Button()
                    End If
                    ctl.FlatStyle = FlatStyle.Flat
                    ctl.FlatAppearance.BorderSize = 0
                    ctl.TextImageRelation = TextImageRelation.ImageAboveText
                    ctl.Tag = wb
                    AddHandler ctl.Click, AddressOf Button_Click
                    wb.Control = ctl
                    Controls.Add(ctl)
                    UpdateButton(wb)
                End If
                Dim sep = TryCast(b, WindowsUISeparator)
                If sep IsNot Nothing Then
                    sep.Control = New Label() With {.BorderStyle = BorderStyle.Fixed3D, .Width = 2, .AutoSize = False}
                    Controls.Add(sep.Control)
                End If
            Next
            ResumeLayout()
            PerformLayout()
        End Sub

        Friend Sub UpdateButton(wb As WindowsUIButton)
            Dim ctl = wb.Control
            If ctl Is Nothing Then Return
            Dim p = wb.Props
            ctl.Text = If(p.UseCaption, p.Caption, "")
            ctl.Image = p.Image
            ctl.Enabled = p.Enabled
            ctl.Visible = p.Visible
            ctl.ForeColor = ForeColor
            ctl.BackColor = If(BackColor = Color.Transparent, Color.Transparent, BackColor)
            Dim cb = TryCast(ctl, CheckBox)
            If cb IsNot Nothing Then
                cb.Checked = p.Checked
                ctl.BackColor = If(p.Checked, SystemColors.Highlight, If(BackColor = Color.Transparent, Color.Transparent, BackColor))
            End If
            Dim pref = ctl.GetPreferredSize(Size.Empty)
            ctl.Size = New Size(If(p.Width > 0, p.Width, Math.Max(pref.Width + 8, 48)), Math.Max(pref.Height + 6, Math.Min(Height, 64)))
            PerformLayout()
        End Sub

        Private Sub Button_Click(sender As Object, e As EventArgs)
            Dim wb = TryCast(CType(sender, Control).Tag, WindowsUIButton)
            If wb Is Nothing Then Return
            If wb.Props.Style = ButtonStyle.CheckButton Then
                ' A checked button of a radio group stays checked when clicked again.
                If wb.Props.GroupIndex >= 0 AndAlso wb.Props.Checked Then Return
                wb.Props.Checked = Not wb.Props.Checked
            Else
                RaiseEvent ButtonClick(Me, New ButtonEventArgs(wb))
            End If
        End Sub

        Friend Sub RaiseChecked(wb As WindowsUIButton, isChecked As Boolean)
            If isChecked Then
                RaiseEvent ButtonChecked(Me, New ButtonEventArgs(wb))
            Else
                RaiseEvent ButtonUnchecked(Me, New ButtonEventArgs(wb))
            End If
        End Sub

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim visible = Controls.Cast(Of Control)().Where(Function(c) c.Visible).ToList()
            If visible.Count = 0 Then Return
            Dim total = visible.Sum(Function(c) c.Width) + _interval * (visible.Count - 1)
            Dim x As Integer
            Select Case _alignment
                Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft : x = Padding.Left
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight : x = Width - Padding.Right - total
                Case Else : x = (Width - total) \ 2
            End Select
            For Each c In visible
                Dim h = If(TypeOf c Is Label, Math.Max(4, Height - 8), c.Height)
                Dim y As Integer
                Select Case _alignment
                    Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight : y = Padding.Top
                    Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight : y = Height - Padding.Bottom - h
                    Case Else : y = (Height - h) \ 2
                End Select
                c.SetBounds(x, y, c.Width, h)
                x += c.Width + _interval
            Next
        End Sub
    End Class

End Namespace
