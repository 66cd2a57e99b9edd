''' <summary>
''' A button with a drop-down area at its right edge. A press on that area raises
''' DropdownRectangleClicked and then opens SplitMenuStrip (or SplitMenu) below the button; it does
''' not raise Click. A press anywhere else is an ordinary button press.
''' </summary>
<System.ComponentModel.DefaultEvent("Click")> Public Class AFTButtonSplit
    Inherits System.Windows.Forms.Button

    Private Const SplitWidth As Integer = 18

    Private mSplitMenu As ContextMenu
    Private mSplitMenuStrip As ContextMenuStrip
    Private mSkipClick As Boolean

    ''' <summary>
    ''' Raised when the drop-down area is pressed, before the menu opens, so the handler can set
    ''' up the menu items.
    ''' </summary>
    Public Event DropdownRectangleClicked(ByVal sender As Object, ByVal e As System.EventArgs)

    <System.ComponentModel.Category("_AFT")> Public Property SplitMenu() As ContextMenu
        Get
            Return mSplitMenu
        End Get
        Set(ByVal Value As ContextMenu)
            mSplitMenu = Value
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("_AFT")> Public Property SplitMenuStrip() As ContextMenuStrip
        Get
            Return mSplitMenuStrip
        End Get
        Set(ByVal Value As ContextMenuStrip)
            mSplitMenuStrip = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The drop-down area: the right SplitWidth pixels of the button.
    ''' </summary>
    Private ReadOnly Property DropDownRectangle() As Rectangle
        Get
            Return New Rectangle(Me.Width - SplitWidth, 0, SplitWidth, Me.Height)
        End Get
    End Property

    Private ReadOnly Property HasSplitMenu() As Boolean
        Get
            Return mSplitMenuStrip IsNot Nothing OrElse mSplitMenu IsNot Nothing
        End Get
    End Property

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        mSkipClick = False
        If e.Button = MouseButtons.Left AndAlso HasSplitMenu AndAlso DropDownRectangle.Contains(e.Location) Then
            ' The press belongs to the menu, so the button is not pressed and no Click follows.
            mSkipClick = True
            Me.Focus()
            RaiseEvent DropdownRectangleClicked(Me, System.EventArgs.Empty)
            ShowSplitMenu()
            Return
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        ' The release of a press on the drop-down area is not a button click; the flag stays set
        ' so that a Click raised for this press is dropped too.
        If mSkipClick Then Return
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal kevent As KeyEventArgs)
        mSkipClick = False
        MyBase.OnKeyDown(kevent)
    End Sub

    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        If mSkipClick Then
            mSkipClick = False
            Return
        End If
        MyBase.OnClick(e)
    End Sub

    ''' <summary>
    ''' Opens the strip menu if there is one, else the classic menu, with its top left corner at the
    ''' bottom left corner of the button.
    ''' </summary>
    Private Sub ShowSplitMenu()
        If mSplitMenuStrip IsNot Nothing Then
            mSplitMenuStrip.Show(Me, New Point(0, Me.Height))
        ElseIf mSplitMenu IsNot Nothing Then
            mSplitMenu.Show(Me, New Point(0, Me.Height))
        End If
    End Sub

    ''' <summary>
    ''' Draws a divider and a down arrow over the drop-down area when a menu is set.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)
        MyBase.OnPaint(pevent)
        If Not HasSplitMenu Then Return

        Dim r As Rectangle = DropDownRectangle
        Dim g As System.Drawing.Graphics = pevent.Graphics
        Dim top As Integer = r.Top + 4
        Dim bottom As Integer = r.Bottom - 5
        g.DrawLine(SystemPens.ButtonShadow, r.Left, top, r.Left, bottom)
        g.DrawLine(SystemPens.ButtonHighlight, r.Left + 1, top, r.Left + 1, bottom)

        Dim midX As Integer = r.Left + r.Width \ 2 + 1
        Dim midY As Integer = r.Top + r.Height \ 2
        Dim arrow As Point() = {New Point(midX - 3, midY - 1), New Point(midX + 4, midY - 1), New Point(midX, midY + 3)}
        Using b As New SolidBrush(If(Me.Enabled, Me.ForeColor, SystemColors.GrayText))
            g.FillPolygon(b, arrow)
        End Using
    End Sub

End Class
