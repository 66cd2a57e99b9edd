' Shows a dialog for choosing a scale table's settings, whose OK and Cancel buttons set
' DialogResult and close the form so the caller can tell which was pressed. Loading removes the
' control box and applies the shared fonts, activation gives the name box focus, and F1 opens help
' topic 3006 through the Help button's own handler. The table type options control the Cost format
' option: Time disables it, and each other type re-enables it.
Partial Friend Class ScaleTableForm
    Inherits System.Windows.Forms.Form
    Friend Cancelled As Boolean

#Region " Windows Controls "

#Region " Button Handlers "

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Dialog.Get_Help(3006)
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#End Region

#Region " Keypress Events "

    Private Sub ScaleTableForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Dim KeyAscii As Integer = CInt(eventArgs.KeyCode)
        Dim Shift As Integer = CInt(eventArgs.KeyData) \ &H10000

        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        ElseIf KeyAscii = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If

    End Sub

#End Region

    Private Sub ScaleTableForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        With TXT_Name
            ' Focus is tried only when the box is both visible and enabled, because a hidden or
            ' disabled control cannot take focus.
            If .Visible And .Enabled Then .Focus()
        End With
    End Sub

#End Region

    Private Sub ScaleTableForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        CommonControls.AddOrRemoveControlBox(Me, False)
        CommonControls.SetFonts(Me)
    End Sub

    Private Sub OPT_TableType_Cv_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_TableType_Cv.CheckedChanged
        OPT_TableFormat_Cost.Enabled = True
    End Sub

    Private Sub OPT_TableType_Diameter_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_TableType_Diameter.CheckedChanged
        OPT_TableFormat_Cost.Enabled = True
    End Sub

    Private Sub OPT_TableType_Power_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_TableType_Power.CheckedChanged
        OPT_TableFormat_Cost.Enabled = True
    End Sub

    Private Sub OPT_TableType_Time_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_TableType_Time.CheckedChanged
        ' Moving a checked Cost selection to Multiplier before disabling Cost keeps the dialog
        ' from being left with a disabled format still selected.
        If OPT_TableFormat_Cost.Checked Then
            OPT_TableFormat_Multiplier.Checked = True
        End If
        OPT_TableFormat_Cost.Enabled = False
    End Sub

End Class
