' Stand-in for DevExpress.Utils.FlyoutPanel and FlyoutPanelControl (a panel that pops up beside, or
' over, an owner control and hides again; built on Panel), their options, and
' DevExpress.Utils.Win.PopupToolWindowAnchor / PopupToolWindowAnimation and
' DevExpress.Utils.BeakPanelBeakLocation. ShowPopup and ShowBeakForm place the panel on the owner's
' form next to the owner as Options.AnchorType says and bring it to the front; HidePopup and
' HideBeakForm hide it; with Options.CloseOnOuterClick a mouse click outside the panel hides it.
Imports System.ComponentModel

Namespace DevExpress.Utils.Win

    ''' <summary>Where a flyout appears relative to its owner control.</summary>
    Public Enum PopupToolWindowAnchor
        Manual = 0
        Left = 1
        Top = 2
        Right = 3
        Bottom = 4
        Center = 5
        TopLeft = 6
        TopRight = 7
        BottomLeft = 8
        BottomRight = 9
    End Enum

    Public Enum PopupToolWindowAnimation
        Slide = 0
        Fade = 1
        None = 2
    End Enum

End Namespace

Namespace DevExpress.Utils

    ''' <summary>Which side of a beak panel its pointer is on.</summary>
    Public Enum BeakPanelBeakLocation
        [Default] = 0
        Left = 1
        Top = 2
        Right = 3
        Bottom = 4
    End Enum

    Public Class FlyoutPanelOptions
        Public Property AnchorType As DevExpress.Utils.Win.PopupToolWindowAnchor = DevExpress.Utils.Win.PopupToolWindowAnchor.TopLeft
        Public Property AnimationType As DevExpress.Utils.Win.PopupToolWindowAnimation = DevExpress.Utils.Win.PopupToolWindowAnimation.Slide
        ''' <summary>Hides the open panel when the mouse is pressed outside it.</summary>
        Public Property CloseOnOuterClick As Boolean
    End Class

    Public Class FlyoutPanelBeakPanelOptions
        Public Property BackColor As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property BeakLocation As BeakPanelBeakLocation = BeakPanelBeakLocation.Default
    End Class

    ''' <summary>A panel that pops up next to its owner control.</summary>
    Public Class FlyoutPanel
        Inherits Panel
        Implements IMessageFilter, ISupportInitialize

        ' The designer brackets its settings with BeginInit/EndInit; the panel applies each at once.
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private ReadOnly _appearance As New AppearanceObject()
        Private ReadOnly _lookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel(Me)
        Private ReadOnly _options As New FlyoutPanelOptions()
        Private ReadOnly _beakOptions As New FlyoutPanelBeakPanelOptions()
        Private _isOpen As Boolean
        Private _filtering As Boolean
        Private _normalBackColor As Color = Color.Empty

        Public Sub New()
            Visible = False
            AddHandler _appearance.Changed, Sub() _appearance.ApplyTo(Me)
        End Sub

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

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Options As FlyoutPanelOptions
            Get
                Return _options
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property OptionsBeakPanel As FlyoutPanelBeakPanelOptions
            Get
                Return _beakOptions
            End Get
        End Property

        ''' <summary>The control the panel appears next to.</summary>
        Public Property OwnerControl As Control

        Public ReadOnly Property IsPopupOpen As Boolean
            Get
                Return _isOpen
            End Get
        End Property

        Public Sub ShowPopup()
            Open(False)
        End Sub

        Public Sub HidePopup()
            Close()
        End Sub

        ''' <summary>Hides the panel (immediate: without any closing animation, which this panel does not play anyway).</summary>
        Public Sub HidePopup(immediate As Boolean)
            Close()
        End Sub

        ''' <summary>Shows the panel as a callout next to its owner, coloured by OptionsBeakPanel.</summary>
        Public Sub ShowBeakForm()
            Open(True)
        End Sub

        Public Sub HideBeakForm()
            Close()
        End Sub

        Private Sub Open(beak As Boolean)
            Dim owner = OwnerControl
            Dim host As Control = If(owner?.FindForm(), If(Parent?.FindForm(), Parent))
            If host Is Nothing Then Return
            If Parent IsNot host Then
                Parent?.Controls.Remove(Me)
                host.Controls.Add(Me)
            End If
            Dock = DockStyle.None
            Dim r As Rectangle = If(owner Is Nothing, New Rectangle(Point.Empty, host.ClientSize), host.RectangleToClient(owner.RectangleToScreen(owner.ClientRectangle)))
            Dim p As Point
            Select Case _options.AnchorType
                Case DevExpress.Utils.Win.PopupToolWindowAnchor.Left : p = New Point(r.Left - Width, r.Top)
                Case DevExpress.Utils.Win.PopupToolWindowAnchor.Top : p = New Point(r.Left, r.Top - Height)
                Case DevExpress.Utils.Win.PopupToolWindowAnchor.Right : p = New Point(r.Right, r.Top)
                Case DevExpress.Utils.Win.PopupToolWindowAnchor.Bottom : p = New Point(r.Left, r.Bottom)
                Case DevExpress.Utils.Win.PopupToolWindowAnchor.Center : p = New Point(r.Left + (r.Width - Width) \ 2, r.Top + (r.Height - Height) \ 2)
                Case DevExpress.Utils.Win.PopupToolWindowAnchor.TopRight : p = New Point(r.Right - Width, r.Top)
                Case DevExpress.Utils.Win.PopupToolWindowAnchor.BottomLeft : p = New Point(r.Left, r.Bottom - Height)
                Case DevExpress.Utils.Win.PopupToolWindowAnchor.BottomRight : p = New Point(r.Right - Width, r.Bottom - Height)
                Case DevExpress.Utils.Win.PopupToolWindowAnchor.Manual : p = Location
                Case Else : p = r.Location
            End Select
            ' Kept inside the host.
            p.X = Math.Max(0, Math.Min(host.ClientSize.Width - Width, p.X))
            p.Y = Math.Max(0, Math.Min(host.ClientSize.Height - Height, p.Y))
            Location = p
            If beak AndAlso Not _beakOptions.BackColor.IsEmpty Then
                If _normalBackColor.IsEmpty Then _normalBackColor = BackColor
                BackColor = _beakOptions.BackColor
            End If
            Visible = True
            BringToFront()
            _isOpen = True
            If _options.CloseOnOuterClick AndAlso Not _filtering Then
                Application.AddMessageFilter(Me)
                _filtering = True
            End If
        End Sub

        Private Sub Close()
            If _filtering Then
                Application.RemoveMessageFilter(Me)
                _filtering = False
            End If
            Visible = False
            If Not _normalBackColor.IsEmpty Then
                BackColor = _normalBackColor
                _normalBackColor = Color.Empty
            End If
            _isOpen = False
        End Sub

        ''' <summary>A mouse press outside the open panel closes it (CloseOnOuterClick).</summary>
        Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            Const WM_LBUTTONDOWN = &H201, WM_RBUTTONDOWN = &H204, WM_MBUTTONDOWN = &H207, WM_NCLBUTTONDOWN = &HA1
            Select Case m.Msg
                Case WM_LBUTTONDOWN, WM_RBUTTONDOWN, WM_MBUTTONDOWN, WM_NCLBUTTONDOWN
                    If _isOpen AndAlso Not IsDisposed AndAlso Not RectangleToScreen(ClientRectangle).Contains(Cursor.Position) Then
                        BeginInvoke(New Action(AddressOf Close))
                    End If
            End Select
            Return False
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _isOpen AndAlso Not _beakOptions.BorderColor.IsEmpty Then
                ControlPaint.DrawBorder(e.Graphics, ClientRectangle, _beakOptions.BorderColor, ButtonBorderStyle.Solid)
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _filtering Then
                Application.RemoveMessageFilter(Me)
                _filtering = False
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>The content panel of a FlyoutPanel.</summary>
    Public Class FlyoutPanelControl
        Inherits Panel
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private ReadOnly _appearance As New AppearanceObject()
        Private ReadOnly _lookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel(Me)

        Public Sub New()
            AddHandler _appearance.Changed, Sub() _appearance.ApplyTo(Me)
        End Sub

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

        ''' <summary>The flyout this panel belongs to.</summary>
        Public Property FlyoutPanel As FlyoutPanel
    End Class

    ''' <summary>Serialized image list data of a component's images (kept as read from the resources).</summary>
    <Serializable>
    Public Class ImageCollectionStreamer
    End Class

End Namespace
