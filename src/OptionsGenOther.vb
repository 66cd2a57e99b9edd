' Fills the options page when it loads: fonts are applied first, then three text boxes are set
' from GeneralPref and GraphMaxTotalPoints, with defaults shown when a stored value is out of
' range. Checking the flash box enables the controls inside FRM_Flash and puts 20 in TXT_Flash if
' it is empty. Unchecking disables them and clears the box. Leaving the graph points box rewrites
' its text as a whole number kept within bounds.
Partial Friend Class OptionsGenOther
#Region "Form Load"
    Private Sub OptionGenOther_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetFonts(Me)
        LoadGeneralOtherOptions()
    End Sub
#End Region

#Region "Number of flashes Options Logic"
    Private Sub LoadGeneralOtherOptions()
        ' A stored value under 50, including 0 or a negative number, is shown as 100.
        If GeneralPref.MaxDataPointsInTables >= 50 Then
            TXT_MaxTablePoints.Text = GeneralPref.MaxDataPointsInTables.ToString
        Else
            TXT_MaxTablePoints.Text = "100"
        End If

        ' Zero flashes means curve fitting is off, so the box stays unchecked.
        If GeneralPref.NumFlashes = 0 Then
            FRM_Flash.RENVEVIAChecked = False
        Else
            FRM_Flash.RENVEVIAChecked = True
            TXT_Flash.Text = GeneralPref.NumFlashes.ToString
        End If

        ' Zero or a negative count is shown as 500000.
        If GraphMaxTotalPoints > 0 Then
            TXT_MaxGraphPoints.Text = GraphMaxTotalPoints.ToString
        Else
            TXT_MaxGraphPoints.Text = "500000"
        End If
    End Sub

    Private Sub FRM_Flash_CheckedChanged() Handles FRM_Flash.CheckedChanged
        If FRM_Flash.RENVEVIAChecked Then
            EnableControlsInContainer(My.Forms.UserOptionsForm, FRM_Flash, True, True, True)
            With TXT_Flash
                If String.IsNullOrEmpty(.Text) Then .Text = "20"
                ' The focus call is skipped while the box is hidden or disabled.
                If .Visible And .Enabled Then .Focus()
            End With
        Else
            EnableControlsInContainer(My.Forms.UserOptionsForm, FRM_Flash, False, True, True)
            ' Cleared so that checking the box again offers the default of 20.
            TXT_Flash.Text = ""
        End If
    End Sub
#End Region

    Private Sub TXT_MaxGraphPoints_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles TXT_MaxGraphPoints.Leave
        Try
            ' The text is read through the untyped sender. Empty, non-numeric or out-of-range text
            ' such as "abc" throws, and the Catch shows 500000.
            Dim NumPoints As Integer = CType(Convert.ToInt32(sender.Text), Integer)
            ' Values below 10000 fall back to the 500000 default rather than being raised to
            ' 10000. Values above 1000000 are clamped, so 2500000 becomes 1000000.
            If (NumPoints < 10000) Then
                TXT_MaxGraphPoints.Text = "500000"
            ElseIf NumPoints > 1000000 Then
                TXT_MaxGraphPoints.Text = "1000000"
            Else
                TXT_MaxGraphPoints.Text = NumPoints.ToString
            End If
        Catch ex As Exception
            TXT_MaxGraphPoints.Text = "500000"
        End Try
    End Sub

End Class
