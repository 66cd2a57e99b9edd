' User control that shows the general display, confirmation and highlight preferences. On load it
' fills its check boxes and colour swatch from GeneralPref. At high complexity levels it then
' hides and clears the tip and scenario-saving options and restacks the remaining frames. The
' highlight colour is chosen through a shared colour dialog and kept in the swatch's background
' colour.
Partial Friend Class OptionsGenShow
    Inherits System.Windows.Forms.UserControl

    Private Sub OptionGenShow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        LoadGeneralShowOptions()
        ' This runs after loading, so the cleared values override whatever GeneralPref held for
        ' the hidden boxes.
        If (ComplexityLevel >= 100) Then
            CHK_ShowTips.Visible = False
            CHK_ShowTips.Checked = False
            CHK_OrthogonalDrawingTips.Visible = False
            CHK_OrthogonalDrawingTips.Checked = False
            FRM_Show.Height = 54
            ' Frames are restacked with 6-pixel gaps; for example, a FRM_Show.Top of 8 gives a
            ' FRM_Confirm.Top of 8+54+6 = 68.
            FRM_Confirm.Top = FRM_Show.Top + FRM_Show.Height + 6
            FRM_Highlight.Top = FRM_Confirm.Top + FRM_Confirm.Height + 6
            FRM_SaveScenario.Visible = False
            CHK_SaveLastScenario.Checked = False
            CHK_ShowOpenPrompt.Checked = False
        End If

        'Disable Action Msgs Frame
        FRM_ActionMsgs.Visible = False
    End Sub

    Private Sub LoadGeneralShowOptions()
        ' Numeric preferences count as checked when they are non-zero; the others are passed
        ' straight through as Boolean.
        SetCheckBox(CHK_Confirm, GeneralPref.ConfirmClearOutput <> 0)
        SetCheckBox(CHK_Highlight, GeneralPref.HighlightRequired)
        TXT_HighlightColor.BackColor = GeneralPref.HighlightColor
        SetCheckBox(CHK_SaveLastScenario, GeneralPref.SaveLastScenario <> 0)
        SetCheckBox(CHK_ShowOpenPrompt, GeneralPref.PromptWhenOpening <> 0)
        SetCheckBox(CHK_ShowStartup, GeneralPref.ShowStartUpWindow)
        SetCheckBox(CHK_ShowTips, GeneralPref.ShowTipAtStartup <> 0)
        SetCheckBox(CHK_OrthogonalDrawingTips, GeneralPref.ShowOrthoTips)
    End Sub

    Private Sub CHK_SaveLastScenario_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_SaveLastScenario.CheckedChanged
        ' The open prompt can only be edited while saving the last scenario is switched on.
        If (CHK_SaveLastScenario.Checked) Then CHK_ShowOpenPrompt.Enabled = True Else CHK_ShowOpenPrompt.Enabled = False
    End Sub

    Private Sub BTN_SetHighlightColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SetHighlightColor.Click
        Dim MyRes As System.Windows.Forms.DialogResult
        Try
            With FORMMDI.CMDialogColor
                ' The dialog is seeded with the current swatch colour so that it opens on that
                ' colour.
                .Color = TXT_HighlightColor.BackColor
                .FullOpen = True
                MyRes = .ShowDialog
                ' Cancelling returns before the swatch is updated, so its colour stays unchanged.
                If MyRes = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                TXT_HighlightColor.BackColor = .Color
            End With
        Catch ex As Exception

        End Try
    End Sub

End Class
