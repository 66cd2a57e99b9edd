Option Strict Off
Option Explicit On

' The pipe window's load (the window is shown with CurrentPipeIndex set and loads that pipe), its
' key handler (F2 and a double-click toggle the highlight of the fields the pipe needs, F1 opens
' help), its closing, and the elevation grid's edit button, paste key, cell editor menu and value
' check, as the junction windows have them.
Partial Friend Class PipeForm

    Private Sub PipeForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call SetFonts(Me)
        Cancelled = False
        JumpToJctIndex = 0
        JumpToPipeIndex = 0
        SetFormObj()
        ArrangeForm()
        NewPipeLoad()
    End Sub

    Private Sub PipeForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim TextBoxBackColour As System.Drawing.Color
        Dim LabelBackColour As System.Drawing.Color

        If EXE_Mode Then On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F2 Then
            HighlightOn = Not HighlightOn
            ' The main window's highlight option follows this window's toggle.
            If HighlightOn <> CBool(ParameterData.Highlight) Then FORMMDI.MNU_OptionsHighlight(True)
            If HighlightOn Then
                TextBoxBackColour = JUNCTION.GetHighlightColor
                LabelBackColour = TextBoxBackColour
            Else
                TextBoxBackColour = System.Drawing.SystemColors.Window
                LabelBackColour = System.Drawing.SystemColors.Control
            End If
            ' A box that is not in use keeps the grey of a disabled field.
            If TXT_Length.Enabled Then TXT_Length.BackColor = TextBoxBackColour
            If TXT_InnerDiameter.Enabled Then TXT_InnerDiameter.BackColor = TextBoxBackColour
            If TXT_Friction.Enabled Then TXT_Friction.BackColor = TextBoxBackColour
            LBL_ConnectedJct_Upstream.BackColor = LabelBackColour
            LBL_ConnectedJct_Downstream.BackColor = LabelBackColour
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If
    End Sub

    Private Sub PipeForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        ' A double-click toggles highlighting, the same as F2.
        PipeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
    End Sub

    Private Sub FrmClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Call DisposeControls(Me)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BTN_EditElevGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_EditElevGrid.Click
        ' The grid's edit menu opens directly below the button.
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Control).Height)
    End Sub

    Private Sub GRD_PipeElev_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_PipeElev.KeyDownEdit
        ' Only Ctrl alone with V counts. Focus moves off the grid first so the cell editor closes
        ' before the pasted values go into the cells.
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
            BTN_EditElevGrid.Focus()
            JUNCTION.SpecWindowPasteMultipliers(GRD_PipeElev)
        End If
    End Sub

    Private Sub GRD_PipeElev_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeElev.SetupEditor
        ' Right-clicking inside an open cell editor shows the grid's edit menu instead of the
        ' editor's own menu.
        GRD_PipeElev.Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub GRD_PipeElev_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_PipeElev.ValidateEdit
        ' Empty text is accepted; anything else must be a real number.
        With GRD_PipeElev
            If Len(.EditText) = 0 Then Exit Sub
            If Not Double.TryParse(.EditText, 0) Then
                ShowMessage("Only real numbers are allowed. Please enter a new value.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                e.Cancel = True
            End If
        End With
    End Sub

End Class
