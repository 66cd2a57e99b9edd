' Stand-in for DevExpress.XtraEditors.GroupControl (a group box, on GroupBox, whose caption bar can
' carry buttons: CustomHeaderButtons, raising CustomButtonClick) and
' DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton, such a header button.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors.ButtonsPanelControl

    ''' <summary>A button in a GroupControl's header.</summary>
    Public Class GroupBoxButton
        Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton

        Public ReadOnly Property IsChecked As Boolean Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton.IsChecked
            Get
                Return Properties.Checked
            End Get
        End Property

        Private ReadOnly _properties As New GroupBoxButtonProperties()

        Public Sub New()
        End Sub

        ''' <summary>The designer's constructor: caption, checked, image, style (push or check), tooltip,
        ''' width, enabled, super tip, visible, use caption, use image, tag, group index.</summary>
        Public Sub New(caption As String, checked As Boolean, imageOptions As ButtonImageOptions, style As DevExpress.XtraBars.Docking2010.ButtonStyle,
                       toolTip As String, width As Integer, enabled As Boolean, superTip As DevExpress.Utils.SuperToolTip, visible As Boolean,
                       useCaption As Boolean, useImage As Boolean, tag As Object, groupIndex As Integer)
            ' Only caption, checked, image, tooltip, enabled, visible, use-caption and tag are
            ' kept; width and groupIndex are dropped, so each header button's width comes from its
            ' image and caption, and each check button toggles on its own. In DevExpress, a
            ' positive width fixes the button's width, and check buttons that share a group index
            ' act as a radio group.
            _properties.Caption = caption
            _properties.IsCheckButton = (style = DevExpress.XtraBars.Docking2010.ButtonStyle.CheckButton)
            _properties.Checked = checked AndAlso _properties.IsCheckButton
            If imageOptions IsNot Nothing AndAlso useImage Then _properties.Image = imageOptions.Image
            ' The tooltip is only stored here, and this GroupControl never shows it, whereas
            ' DevExpress shows a header button's tooltip when the pointer rests on it.
            _properties.ToolTip = If(toolTip, If(superTip?.ToString(), ""))
            _properties.Enabled = enabled
            _properties.Visible = visible
            _properties.UseCaption = useCaption
            _properties.Tag = tag
        End Sub

        Public ReadOnly Property Properties As DevExpress.XtraEditors.ButtonPanel.IButtonProperties Implements DevExpress.XtraEditors.ButtonPanel.IBaseButton.Properties
            Get
                Return _properties
            End Get
        End Property

        Friend ReadOnly Property GroupProperties As GroupBoxButtonProperties
            Get
                Return _properties
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraEditors

    Public Class GroupControlButtonCollection
        Inherits System.Collections.ObjectModel.Collection(Of DevExpress.XtraEditors.ButtonPanel.IBaseButton)
        Friend Event Changed As EventHandler
        Public Sub AddRange(buttons As DevExpress.XtraEditors.ButtonPanel.IBaseButton())
            If buttons Is Nothing Then Return
            For Each b In buttons
                Add(b)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As DevExpress.XtraEditors.ButtonPanel.IBaseButton)
            MyBase.InsertItem(index, item)
            Dim gb = TryCast(item, DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton)
            If gb IsNot Nothing Then AddHandler gb.GroupProperties.Changed, Sub() RaiseEvent Changed(Me, EventArgs.Empty)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A group box with a caption bar that can carry buttons.</summary>
    Public Class GroupControl
        Inherits GroupBox
        Implements ISupportInitialize

        Private ReadOnly _appearanceCaption As New AppearanceObject()
        Private ReadOnly _buttons As New GroupControlButtonCollection()
        Private ReadOnly _buttonBounds As New Dictionary(Of DevExpress.XtraEditors.ButtonPanel.IBaseButton, Rectangle)

        ''' <summary>Raised when a header button is clicked (a check button flips Checked first).</summary>
        Public Event CustomButtonClick(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            AddHandler _appearanceCaption.Changed, Sub() Invalidate()
            AddHandler _buttons.Changed, Sub() Invalidate()
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property AppearanceCaption As AppearanceObject
            Get
                Return _appearanceCaption
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property CustomHeaderButtons As GroupControlButtonCollection
            Get
                Return _buttons
            End Get
        End Property

        Private ReadOnly Property CaptionFont As Font
            Get
                Return If(_appearanceCaption.Options.UseFont, _appearanceCaption.Font, Font)
            End Get
        End Property

        Private ReadOnly Property CaptionHeight As Integer
            Get
                Return Math.Max(CaptionFont.Height, 16) + 6
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim h = CaptionHeight
                Return New Rectangle(Padding.Left + 2, h + Padding.Top, Math.Max(0, ClientSize.Width - Padding.Horizontal - 4), Math.Max(0, ClientSize.Height - h - Padding.Vertical - 2))
            End Get
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics
            Dim h = CaptionHeight
            g.Clear(BackColor)
            Dim caption As New Rectangle(0, 0, ClientSize.Width, h)
            g.FillRectangle(SystemBrushes.ControlLight, caption)
            ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            g.DrawLine(SystemPens.ControlDark, 0, h - 1, ClientSize.Width, h - 1)
            ' Header buttons, right to left.
            _buttonBounds.Clear()
            Dim x = ClientSize.Width - 3
            For i = _buttons.Count - 1 To 0 Step -1
                Dim b = TryCast(_buttons(i), DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton)
                If b Is Nothing OrElse Not b.GroupProperties.Visible Then Continue For
                Dim p = b.GroupProperties
                Dim img = p.Image
                Dim textW = If(p.UseCaption AndAlso p.Caption.Length > 0, TextRenderer.MeasureText(p.Caption, Font).Width + 4, 0)
                Dim w = If(img IsNot Nothing, Math.Min(img.Width, h - 4) + 4, 0) + textW
                If w = 0 Then w = h - 4
                Dim r As New Rectangle(x - w, 2, w, h - 4)
                If p.Checked Then g.FillRectangle(SystemBrushes.ControlDark, r)
                Dim bx = r.Left + 2
                If img IsNot Nothing Then
                    Dim isz = Math.Min(img.Height, h - 4)
                    g.DrawImage(img, New Rectangle(bx, r.Top + (r.Height - isz) \ 2, isz, isz))
                    bx += isz + 2
                End If
                If textW > 0 Then TextRenderer.DrawText(g, p.Caption, Font, New Rectangle(bx, r.Top, textW, r.Height), If(p.Enabled, ForeColor, SystemColors.GrayText), TextFormatFlags.VerticalCenter)
                _buttonBounds(b) = r
                x = r.Left - 2
            Next
            Dim fore = If(_appearanceCaption.Options.UseForeColor AndAlso Not _appearanceCaption.ForeColor.IsEmpty, _appearanceCaption.ForeColor, ForeColor)
            TextRenderer.DrawText(g, Text, CaptionFont, Rectangle.FromLTRB(4, 0, Math.Max(4, x), h), fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If e.Button <> MouseButtons.Left Then Return
            For Each kv In _buttonBounds
                If Not kv.Value.Contains(e.Location) Then Continue For
                Dim b = DirectCast(kv.Key, DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton)
                If Not b.GroupProperties.Enabled Then Return
                If b.GroupProperties.IsCheckButton Then b.GroupProperties.Checked = Not b.GroupProperties.Checked
                RaiseEvent CustomButtonClick(Me, New DevExpress.XtraBars.Docking2010.BaseButtonEventArgs(kv.Key))
                Invalidate()
                Return
            Next
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            SuspendLayout()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ResumeLayout()
        End Sub
    End Class

End Namespace
