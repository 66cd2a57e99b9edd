Option Strict Off
Option Explicit On

' The valve window's key handler: F2 (and a double-click on the form) toggles the highlight of
' the fields the valve needs, F5 jumps to the next junction and F1 opens help, as in the other
' junction windows.
Partial Friend Class ValveForm

    Private Sub ValveForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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
            ' A loss box that is not in use keeps the grey of a disabled field.
            If TXT_Loss.Enabled Then TXT_Loss.BackColor = TextBoxBackColour
            TXT_Elevation.BackColor = TextBoxBackColour
            LBL_ConnectedPipe_Upstream.BackColor = LabelBackColour
            LBL_ConnectedPipe_Downstream.BackColor = LabelBackColour
        ElseIf KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 And FormUsage <> GlobalMod.specwinUsageEnum.specwinUsageNormalNoJump Then
            ' The modifiers pick the direction and the flag passed to FindNextJct.
            Select Case eventArgs.Modifiers
                Case Keys.Control
                    JumpToJctIndex = JUNCTION.FindNextJct(-CurrentJctIndex, False)
                Case Keys.Shift
                    JumpToJctIndex = JUNCTION.FindNextJct(CurrentJctIndex, True)
                Case Keys.Shift Or Keys.Control
                    JumpToJctIndex = JUNCTION.FindNextJct(-CurrentJctIndex, True)
                Case Else
                    JumpToJctIndex = JUNCTION.FindNextJct(CurrentJctIndex, False)
            End Select
            BTN_Jump_Click(BTN_Jump, New System.EventArgs())
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If
    End Sub

End Class
