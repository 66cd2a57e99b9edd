' A search box that lays RENVEVIATextBoxSearch1 over ComboBox1, leaving the combo's rightmost 16
' pixels uncovered. Text box changes are re-raised as RENVEVIASearchTextChanged, and choosing a
' combo item copies its text into the text box. Any key press in the text box clears the combo
' selection.
Partial Public Class RENVEVIAComboBoxSearch

    Friend Event RENVEVIASearchTextChanged(textSearch As String)
    Friend RENVEVIATextBoxSearch1 As New RENVEVIATextBoxSearch

    Public Sub New()
        InitializeComponent()
        RENVEVIATextBoxSearch1.Location = New Point(0, 0)
        RENVEVIATextBoxSearch1.Width = Width - 16
        Label1.Height = 1
        Label1.BackColor = Color.DimGray
        Label1.BringToFront()
        Label1.Dock = DockStyle.Bottom
        Me.Controls.Add(RENVEVIATextBoxSearch1)
        RENVEVIATextBoxSearch1.BringToFront()
        AddHandler RENVEVIATextBoxSearch1.RENVEVIASeachTextChanged, AddressOf RenveviaTextBoxSearch1_RENVEVIASeachTextChanged
        AddHandler RENVEVIATextBoxSearch1.KeyDown, AddressOf RenveviaTextBoxSearch1_KeyDown
    End Sub

    Private Sub RENVEVIAComboBoxSearch_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        ' The height is forced back to 20 on every layout pass, whatever size the container sets.
        Me.Height = 20
    End Sub

    Private Sub RENVEVIAComboBoxSearch_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        RENVEVIATextBoxSearch1.Location = New Point(0, 0)
        ' Keeps the 16-pixel gap on resize, so a control 200 wide gives a text box 184 wide.
        RENVEVIATextBoxSearch1.Width = Width - 16
    End Sub

    Private Sub RenveviaTextBoxSearch1_RENVEVIASeachTextChanged(ByVal textSearch As String)
        If textSearch = "" Then
            ' An empty search clears the combo selection; the resulting SelectedIndexChanged finds
            ' nothing selected and only refocuses the text box.
            ComboBox1.SelectedIndex = -1
        End If
        RaiseEvent RENVEVIASearchTextChanged(textSearch)
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Skips the copy when nothing is selected, as happens after the -1 resets.
        If Not (ComboBox1.SelectedItem Is Nothing Or ComboBox1.SelectedIndex = -1) Then
            RENVEVIATextBoxSearch1.Text = ComboBox1.SelectedItem.ToString
        End If
        RENVEVIATextBoxSearch1.Focus()
    End Sub

    Private Sub RenveviaTextBoxSearch1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        ' Resetting the selection means that choosing the same item again still changes the index
        ' and raises SelectedIndexChanged.
        ComboBox1.SelectedIndex = -1
    End Sub

End Class
