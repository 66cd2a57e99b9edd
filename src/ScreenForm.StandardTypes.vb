Option Strict Off
Option Explicit On

' The screen form's standard screen type list and its loss factor.
' The list order is the ScreenType order that JUNCTION.CalcScreen_K takes (0 square-edged
' orifice, 1 round-edged orifice, 2 wiremesh, 3 woven silk), and index 1 is the type that needs
' r/d (UpdateLossValue, OPT_ScreenType_Standard_CheckedChanged).
Partial Friend Class ScreenForm

    ''' <summary>
    ''' Fills CMB_StandardTypeScreens with the four standard screen types, position = ScreenType
    ''' 0 to 3, keeping the selection the list had.
    ''' </summary>
    Private Sub Load_ScreenTypes()
        If EXE_Mode Then On Error Resume Next

        Dim OldIndex As Integer

        With Me.CMB_StandardTypeScreens
            OldIndex = .SelectedIndex
            .Items.Clear()
            ' Names as JUNCTION.CalcScreen_K lists its screen type flags.
            .Items.Add("Square-Edged Orifice")
            .Items.Add("Round-Edged Orifice")
            .Items.Add("Wiremesh")
            .Items.Add("Woven Silk")
            If OldIndex >= 0 And OldIndex < .Items.Count Then .SelectedIndex = OldIndex
        End With
    End Sub

    ''' <summary>
    ''' K of the selected standard screen from the area ratio IsFlowAreaOK wrote to
    ''' LBL_AreaRatioUpstream and the r/d box, scaled to the form's base area as OrificeForm does.
    ''' </summary>
    Private Function Calculate_K() As Single
        If EXE_Mode Then On Error Resume Next

        Dim AreaRatio As Single
        Dim R_D As Single

        AreaRatio = CommonNumbers.CSingle(LBL_AreaRatioUpstream.Text, False, False)
        R_D = CommonNumbers.CSingle(TXT_R_D.Text, False, False)

        ' The screen has one open area, so it is both the upstream and the downstream ratio.
        Calculate_K = CSng(CalcScreen_K(Me.CMB_StandardTypeScreens.SelectedIndex, AreaRatio, AreaRatio, R_D, BaseAreaRatioSpecWindow(Me, Nothing, 0)))
    End Function

End Class
