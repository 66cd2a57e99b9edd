''' <summary>
''' Builds a search box on a TextBox that hosts two child controls: a right-docked icon button and a
''' left-docked grey label that serves as placeholder text. Both children are created in the
''' constructor but only added and docked in OnCreateControl. Entering the box, pressing the mouse
''' in it, or clicking the button or label hides the label, and clicking either child also clears
''' the text. Leaving with blank text shows the label again. Every text change raises
''' RENVEVIASeachTextChanged with the current text and swaps the button icon between the find and
''' cancel images.
''' </summary>
Friend Class RENVEVIATextBoxSearch
    Inherits System.Windows.Forms.TextBox
    Friend Property RENVEVIASearchToolTip() As String = "Enter Text to Search"

    Friend ReadOnly Property RENVEVIASearchText() As String
        Get
            Return Me.Text
        End Get
    End Property

    Friend Property RENVEVIAEmptyText() As String
        Get
            Return mLabel.Text
        End Get
        Set(value As String)
            mLabel.Text = value
        End Set
    End Property

    Private mRENVEVIASearchIcon As System.Drawing.Image = My.Resources.AFT16_Find
    Friend Event RENVEVIASeachTextChanged(ByVal textSearch As String)

    Friend mButton As System.Windows.Forms.Button
    Friend mLabel As System.Windows.Forms.Label
    Dim HasFocus As Boolean
    Dim mtooltip As New ToolTip()


    Friend Property Label() As Label
        Get
            Return Me.mLabel
        End Get
        Set(ByVal value As Label)
            Me.mLabel = value
        End Set
    End Property

    Friend Property Button() As Button
        Get
            Return Me.mButton
        End Get
        Set(ByVal value As Button)
            Me.mButton = value
        End Set
    End Property


    Protected Overrides Sub OnCreateControl()
        ' The children are added here, while the control is being created, rather than in the
        ' constructor; Dock then pins the button to the right edge and the label to the left
        ' inside the text area.
        Me.Controls.Add(mButton)
        Me.Controls.Add(mLabel)

        mButton.Dock = DockStyle.Right
        mLabel.Dock = DockStyle.Left

        MyBase.OnCreateControl()
    End Sub


    Public Sub New()
        MyBase.New()

        mButton = New Button
        mLabel = New Label

        With mButton

            ' A 16-pixel width with a flat, borderless, transparent style leaves only the icon
            ' visible.
            .Width = 16
            .Text = ""
            .FlatAppearance.BorderSize = 0
            .FlatAppearance.BorderColor = System.Drawing.Color.White
            .BackColor = System.Drawing.Color.Transparent
            .FlatStyle = System.Windows.Forms.FlatStyle.Flat
            .TextAlign = ContentAlignment.TopLeft
            .Image = My.Resources.AFT16_Find
            .Cursor = Cursors.Hand
        End With

        ' The tooltip text is read once here, so later assignments to RENVEVIASearchToolTip do not
        ' change what the button or label show.
        mtooltip.SetToolTip(mButton, RENVEVIASearchToolTip)

        AddHandler mButton.Click, AddressOf Buttonclick

        With mLabel

            .Text = Me.RENVEVIAEmptyText
            .ForeColor = System.Drawing.Color.DimGray
            .TextAlign = ContentAlignment.MiddleLeft
            .AutoSize = True

        End With

        mtooltip.SetToolTip(mLabel, RENVEVIASearchToolTip)


        ' Clicking the placeholder label behaves like clicking the button: focus moves to the box
        ' and the text is cleared.
        AddHandler mLabel.Click, AddressOf Buttonclick

    End Sub



    Sub Buttonclick(ByVal o As Object, ByVal e As System.EventArgs)
        Me.Focus()
        ' Clearing triggers OnTextChanged, which raises the search event with an empty string and
        ' restores the find icon.
        Me.Text = ""
        mLabel.Visible = False

    End Sub


    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)

        MyBase.OnTextChanged(e)

        ' Raised for every change, whether typed or set in code, before the icon is updated.
        RaiseEvent RENVEVIASeachTextChanged(Me.Text)

        ' Only an exactly empty string shows the find icon, so whitespace-only text keeps the
        ' cancel icon.
        If Me.Text = "" Then
            mButton.Image = My.Resources.AFT16_Find
        Else
            mButton.Image = My.Resources.AFT16_FindCancel
        End If
        mButton.Invalidate()


    End Sub

    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)

        MyBase.OnEnter(e)
        mLabel.Visible = False

    End Sub

    Protected Overrides Sub OnMouseDown(e As System.Windows.Forms.MouseEventArgs)

        MyBase.OnMouseDown(e)

        mLabel.Visible = False

    End Sub


    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        MyBase.OnLeave(e)

        ' Trim treats whitespace-only text as blank here, so the placeholder returns for it even
        ' though the button still shows the cancel icon.
        If Me.Text.Trim = "" Then
            mLabel.Visible = True
        End If
    End Sub

End Class
