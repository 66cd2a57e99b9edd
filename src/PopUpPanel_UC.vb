' A user control that pops up either a text message or an image, with a close button, over a host
' form. A caller first fills it with SetForMessage or SetForImage, which decide whether the label
' or the picture box is shown. The caller then calls ShowPopUp to size, place and show it. It
' hides itself through the close button, through a click on its content when click-to-close is on,
' or when it loses focus.
Partial Public Class PopUpPanel_UC
    Private _hasLabel = False           'a label is present- set pic box to not present
    Private _hasPictureBox As Boolean = False      'pic box is present- set label to not present
    Private _ClickToClose As Boolean = True    'Click the pic/label to close it - TRUE
    Private _ShowAtCursor As Boolean = True
    Private _messageFont As Font = Nothing
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        CommonControls.InitListControls(Me)
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Property HasLabel() As Boolean
        Get
            Return _hasLabel
        End Get
        Set(ByVal value As Boolean)
            _hasLabel = value
            LBL_Message.Visible = value
            If value = True Then
                PIC_PictureBox.Visible = False
                HasPictureBox = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting True hides the label but leaves the label flag set. ShowPopUp checks this flag
    ''' first, so an image wins when both flags are True.
    ''' </summary>
    Private Property HasPictureBox() As Boolean
        Get
            Return _hasPictureBox
        End Get
        Set(ByVal value As Boolean)
            _hasPictureBox = value
            PIC_PictureBox.Visible = value
            If value = True Then
                LBL_Message.Visible = False
            End If
        End Set
    End Property

    Private Property ClickToClose() As Boolean
        Get
            Return _ClickToClose
        End Get
        Set(ByVal value As Boolean)
            _ClickToClose = value
        End Set
    End Property

    Private Property ShowAtCursor() As Boolean
        Get
            Return _ShowAtCursor
        End Get
        Set(ByVal value As Boolean)
            _ShowAtCursor = value
        End Set
    End Property
    Private Sub PopUpPanel_UC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
    Friend Sub SetForMessage(ByVal LabelText As String, Optional ByVal _TextSize As Single = 8.5, Optional ByVal _FontStyle As FontStyle = FontStyle.Regular)
        Me.HasLabel = True
        Me.LBL_Message.Text = LabelText
        ' The old font is kept until the label holds the new one and is then disposed, so each
        ' call releases the previous call's font without the label ever pointing at a disposed
        ' one.
        Dim previousFont As Font = _messageFont
        _messageFont = New Font("Microsoft Sans Serif", _TextSize, _FontStyle)
        LBL_Message.Font = _messageFont
        If previousFont IsNot Nothing Then previousFont.Dispose()
        Me.LBL_Message.AutoSize = True
        Me.BorderStyle = BorderStyle.FixedSingle
    End Sub
    Friend Sub SetForImage(ByVal ImageToShow As System.Drawing.Image, Optional ByVal _SizeMode As PictureBoxSizeMode = PictureBoxSizeMode.AutoSize)

        Me.HasPictureBox = True
        Me.PIC_PictureBox.Image = ImageToShow
        Me.PIC_PictureBox.SizeMode = _SizeMode
        Me.BorderStyle = BorderStyle.FixedSingle

    End Sub
    ''' <summary>
    ''' The popup is resized before it is placed, because cursor placement uses the final Width.
    ''' With _ShowAtCursor False the point stays at (0,0) and the current Location is kept.
    ''' </summary>
    Friend Sub ShowPopUp(ByVal _ClickToClose As Boolean, ByVal _ShowAtCursor As Boolean, ByVal _AutoSizeAll As Boolean, ByRef CallingForm As Form)
        Dim PopUpLocation_Point As Point = Nothing
        Dim MyPos = Cursor.Position

        Me.ClickToClose = _ClickToClose

        If _AutoSizeAll Then 'resize the Pop up panel to the size of the control containined in it.
            If Me.HasPictureBox Then
                Me.Size = New Size(Me.PIC_PictureBox.Width, Me.PIC_PictureBox.Height)
            ElseIf Me.HasLabel Then
                ' Leaves room beside the text for the close button, plus a small vertical margin:
                ' a 150 by 20 label with a 20 wide button gives a 170 by 25 popup.
                Me.Size = New Size(Me.LBL_Message.Width + Me.BTN_Close.Width, Me.LBL_Message.Height + 5)
            End If
        End If

        If _ShowAtCursor Then
            Dim Pos = CallingForm.PointToClient(MyPos)
            ' Puts the popup's right edge at the cursor: a cursor at client (300, 120) and a width
            ' of 200 give a location of (100, 120).
            PopUpLocation_Point = New Point(Pos.X - Me.Width, Pos.Y)
        End If

        ' (0,0) marks "no placement", so a computed point of exactly (0,0) also leaves the
        ' location unchanged.
        If PopUpLocation_Point <> New Point(0, 0) Then
            Me.Location = PopUpLocation_Point
        End If

        BTN_Close.BringToFront()
        Me.Visible = True
        Me.BringToFront()
        ' Taking focus here lets the Leave handler hide the popup once focus moves elsewhere.
        Me.Focus()
    End Sub

    Private Sub BTN_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Close.Click
        Me.Visible = False
    End Sub
    Private Sub PopUpPanel_UC_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PIC_PictureBox.MouseClick, LBL_Message.MouseClick, Me.MouseClick
        If ClickToClose Then
            BTN_Close_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub PopUpPanel_UC_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        BTN_Close_Click(Nothing, Nothing)
    End Sub
End Class
