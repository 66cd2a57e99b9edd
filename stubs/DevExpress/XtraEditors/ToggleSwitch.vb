' Stand-in for DevExpress.XtraEditors.ToggleSwitch (an on/off switch, built on CheckBox: IsOn is
' Checked, the text shows Properties.OnText or OffText, Toggled is raised when the state flips)
' and for ListBoxDrawItemEventArgs, the arguments of a list's owner-draw event.
Imports System.ComponentModel
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    Public Class ListBoxDrawItemEventArgs
        Inherits EventArgs
        Public Sub New(graphics As Graphics, bounds As Rectangle, item As Object, index As Integer, state As DrawItemState, font As Font, foreColor As Color, backColor As Color)
            Me.Graphics = graphics
            Me.Bounds = bounds
            Me.Item = item
            Me.Index = index
            Me.State = state
            Me.Font = font
            Me.ForeColor = foreColor
            Me.BackColor = backColor
        End Sub
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property Item As Object
        Public ReadOnly Property Index As Integer
        Public ReadOnly Property State As DrawItemState
        Public ReadOnly Property Font As Font
        Public ReadOnly Property ForeColor As Color
        Public ReadOnly Property BackColor As Color
        ''' <summary>Set by a handler that drew the item itself, so the default drawing is skipped.</summary>
        Public Property Handled As Boolean
    End Class
    Public Delegate Sub ListBoxDrawItemEventHandler(sender As Object, e As ListBoxDrawItemEventArgs)

    ''' <summary>An on/off switch.</summary>
    Public Class ToggleSwitch
        Inherits CheckBox
        Implements IRepositoryEditor

        Private ReadOnly _properties As RepositoryItemToggleSwitch

        ''' <summary>Raised when IsOn changes.</summary>
        Public Event Toggled As EventHandler

        Public Sub New()
            Me.New(New RepositoryItemToggleSwitch())
            _properties.Connect(Me)
        End Sub

        Friend Sub New(properties As RepositoryItemToggleSwitch)
            _properties = properties
            Appearance = System.Windows.Forms.Appearance.Normal
            AutoSize = False
            ApplyProperties()
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Properties As RepositoryItemToggleSwitch
            Get
                Return _properties
            End Get
        End Property

        Public Property IsOn As Boolean
            Get
                Return Checked
            End Get
            Set(value As Boolean)
                Checked = value
            End Set
        End Property

        ''' <summary>The value as an object (a Boolean).</summary>
        Public Property EditValue As Object Implements IRepositoryEditor.EditValue
            Get
                Return Checked
            End Get
            Set(value As Object)
                Checked = value IsNot Nothing AndAlso value IsNot DBNull.Value AndAlso Convert.ToBoolean(value)
            End Set
        End Property

        Private ReadOnly Property Item As RepositoryItem Implements IRepositoryEditor.Item
            Get
                Return _properties
            End Get
        End Property

        Private Sub ApplyProperties() Implements IRepositoryEditor.ApplyProperties
            Text = If(Checked, _properties.OnText, _properties.OffText)
            ' A read-only switch is disabled here, so it greys out and cannot be focused or
            ' clicked; DevExpress editors with ReadOnly set stay enabled and focusable and only
            ' refuse changes to their value.
            Enabled = Not _properties.ReadOnly
            TabStop = _properties.AllowFocused
            ' The switch sits to the right of the text when aligned Far, else to its left.
            CheckAlign = If(_properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)
            TextAlign = If(_properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far, ContentAlignment.MiddleLeft, ContentAlignment.MiddleRight)
            If _properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center Then TextAlign = ContentAlignment.MiddleCenter
            _properties.Appearance.ApplyTo(Me)
        End Sub

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            Text = If(Checked, _properties.OnText, _properties.OffText)
            MyBase.OnCheckedChanged(e)
            RaiseEvent Toggled(Me, EventArgs.Empty)
            _properties.RaiseEditValueChanged(Me)
        End Sub
    End Class

End Namespace
