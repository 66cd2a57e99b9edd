' Stand-in for DevExpress.XtraEditors.ButtonPanel (IBaseButton, IButtonProperties: what every
' button of a button panel or group header offers) and DevExpress.XtraEditors.ButtonsPanelControl
' (a group header button's ButtonImageOptions and GroupBoxButtonProperties; GroupBoxButton itself is
' in GroupControl.vb).
' Other button kinds (e.g. WindowsUIButton) implement IBaseButton by exposing their settings
' through Properties (IButtonProperties: Image, Checked, Tag).

Namespace DevExpress.XtraEditors.ButtonPanel

    ''' <summary>The settings of a panel button that handlers read and change.</summary>
    Public Interface IButtonProperties
        Property Image As Image
        Property Checked As Boolean
        Property Tag As Object
        Property Caption As String
        Property Enabled As Boolean
        Property Visible As Boolean
        ReadOnly Property Appearance As DevExpress.Utils.AppearanceObject
    End Interface

    ''' <summary>A button of a button panel or of a group header.</summary>
    Public Interface IBaseButton
        ReadOnly Property Properties As IButtonProperties
        ReadOnly Property IsChecked As Boolean
    End Interface

End Namespace

Namespace DevExpress.XtraEditors.ButtonsPanelControl

    Public Class ButtonImageOptions
        Friend Event Changed As EventHandler
        Private _image As Image
        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    ''' <summary>Settings of a GroupBoxButton; a change is shown at once on the header.</summary>
    Public Class GroupBoxButtonProperties
        Implements DevExpress.XtraEditors.ButtonPanel.IButtonProperties

        Friend Event Changed As EventHandler
        Private _image As Image
        Private _checked As Boolean
        Private _caption As String = ""
        Private _enabled As Boolean = True
        Private _visible As Boolean = True

        Private Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Property Image As Image Implements DevExpress.XtraEditors.ButtonPanel.IButtonProperties.Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                OnChanged()
            End Set
        End Property

        Public Property Checked As Boolean Implements DevExpress.XtraEditors.ButtonPanel.IButtonProperties.Checked
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                _checked = value
                OnChanged()
            End Set
        End Property

        Public Property Tag As Object Implements DevExpress.XtraEditors.ButtonPanel.IButtonProperties.Tag
        Public ReadOnly Property Appearance As New DevExpress.Utils.AppearanceObject() Implements DevExpress.XtraEditors.ButtonPanel.IButtonProperties.Appearance

        Public Property Caption As String Implements DevExpress.XtraEditors.ButtonPanel.IButtonProperties.Caption
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                OnChanged()
            End Set
        End Property

        Public Property Enabled As Boolean Implements DevExpress.XtraEditors.ButtonPanel.IButtonProperties.Enabled
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                OnChanged()
            End Set
        End Property

        Public Property Visible As Boolean Implements DevExpress.XtraEditors.ButtonPanel.IButtonProperties.Visible
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                OnChanged()
            End Set
        End Property

        Friend Property UseCaption As Boolean = True
        Friend Property ToolTip As String = ""
        Friend Property IsCheckButton As Boolean
    End Class

End Namespace
