Partial Friend Class GraphCancel


    ''' <summary>
    ''' Set by Cancel and cleared only when the dialog is shown again, so loops can poll it between
    ''' steps.
    ''' </summary>
    Friend Property DisplayStatusCancel As Boolean

    '**********************************************************
    '* Sub:        DisplayStatus(msg as string, AllowCancel as boolean)
    '*
    '* Purpose:    This sub shows the form (if not
    '*             already shown) and displays the message msg
    '*             on the form.  If msg string is "", the
    '*             form is hidden
    '*
    '* Parameters: string msg - message to display
    '*
    '**********************************************************
    Sub DisplayStatus(ByVal msg As String, ByVal AllowCancel As Boolean)
        If Not Me.Visible Then 'gets called inside various loops - don't need to reshow every time!
            ' The flag is reset only when the form goes from hidden to shown, not on every
            ' message.
            DisplayStatusCancel = False
            Me.StartPosition = FormStartPosition.Manual
            Dim LocationToShowForm As Point
            'start off with the MDI's location
            With Screen.FromControl(FORMMDI)
                LocationToShowForm = New Point(.Bounds.Left, .Bounds.Top)
                ' Centres horizontally on the MDI's screen; for a 1920-wide screen at left 0 and a
                ' 520-wide form, X = 960 - 260 = 700.
                LocationToShowForm.X += .Bounds.Width / 2 - Me.Width / 2
                LocationToShowForm.Y += .Bounds.Height / 2
            End With
            Me.Location = LocationToShowForm
            Me.Show()
            'when FORMGRAPHCANCEL.Show() is called, system.panels resizes it halfway down the screen
            With Screen.PrimaryScreen
                ' Overrides the Y set before Show, using the primary screen: for height 1080 and a
                ' 120-high form, Top = 540 - 60 - 40 = 440.
                Me.Top = .Bounds.Height / 2 - Me.Height / 2 - 40
            End With
        End If
        Me.BringToFront()
        'STR029: display cancel dialog in center of screen
        txtMessage.Text = msg
        ' An empty message hides the form, so the next call re-centres it and clears the cancel
        ' flag.
        If msg = "" Then Me.Visible = False
        ' Keeps focus on Cancel so Enter or Space triggers it.
        btnCancel.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DisplayStatusCancel = True
    End Sub

    'STR029: clean up form
    Private Sub GraphCancel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me) 'STR35
    End Sub

    Private Sub GraphCancel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles txtMessage.MouseEnter, btnCancel.MouseEnter, Me.MouseEnter
        ' Shows the normal cursor over the dialog so Cancel can be used while the wait cursor is
        ' shown elsewhere.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub GraphCancel_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles txtMessage.MouseMove, btnCancel.MouseMove, Me.MouseMove
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub GraphCancel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles txtMessage.MouseLeave, btnCancel.MouseLeave, Me.MouseLeave
        'reset to wait cursor, because mouseleave on the child controls generates this event immediately
        Me.Cursor = Cursors.WaitCursor
    End Sub
End Class
