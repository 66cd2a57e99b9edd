' Validates the orifice flow area against the upstream and downstream pipe areas and a chosen base
' area, then shows the orifice-to-base area ratio. It also scrolls two grids five rows per
' mouse-wheel step. Areas are converted to square feet before any comparison, and a failed pipe
' comparison warns the user and clears the flow area and loss entries.
Partial Friend Class OrificeForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

    Private Function IsFlowAreaOK_TODO() As Boolean

        Dim BaseArea As Single
        Dim BaseType As BaseAreaTypeEnum
        Dim OrificeArea As Single
        Dim warnStr As String
        ' The unit factor times the parsed text gives the orifice area in square feet.
        OrificeArea = UNITS.Convert_To_Feet_Squared(CMB_FlowAreaUnits.Text) _
        * CommonNumbers.CSingle(TXT_FlowArea.Text, False, False)

        BaseType = CType(CMB_BaseAreaType.AFTListSelectedValue, BaseAreaTypeEnum)
        BaseArea = 0
        Select Case BaseType
            Case BaseAreaTypeEnum.baseareaUpstream
                BaseArea = UpstreamPipeArea
            Case BaseAreaTypeEnum.baseareaDownstream
                BaseArea = DownstreamPipeArea
            Case BaseAreaTypeEnum.baseareaUserArea
                ' The base area is set only when the units box holds a known unit; otherwise it
                ' stays 0 and the check below returns False.
                If UnitsExist(CMB_UserBaseAreaUnits.Text) Then _
              BaseArea = CommonNumbers.CSingle(TXT_UserBaseArea.Text, False, False) _
               * UNITS.Convert_To_Feet_Squared(CMB_UserBaseAreaUnits.Text)

            Case BaseAreaTypeEnum.baseareaUserDiameter
                ' The diameter is converted to feet, then squared and multiplied by pi/4; for
                ' example, a diameter of 2 ft gives about 3.14159 sq ft.
                If UnitsExist(CMB_UserBaseAreaUnits.Text) Then _
                    BaseArea = 3.1415927 / 4.0# _
                    * (CommonNumbers.CSingle(TXT_UserBaseArea.Text, False, False) _
                    * UNITS.Convert_To_Feet(CMB_UserBaseAreaUnits.Text)) ^ 2
        End Select


        warnStr = ""
        ' Any non-positive area, including a pipe area not yet known, returns False with no
        ' message and leaves the ratio label as it was.
        If OrificeArea <= 0 Or BaseArea <= 0 Or
            UpstreamPipeArea <= 0 Or DownstreamPipeArea <= 0 Then
            IsFlowAreaOK_TODO = False
        Else
            ' Upstream is tested first, so only one warning appears even when both pipes are
            ' smaller.
            If OrificeArea > UpstreamPipeArea Then
                warnStr = "Orifice area cannot be larger than the upstream pipe area."
            ElseIf OrificeArea > DownstreamPipeArea Then
                warnStr = "Orifice area cannot be larger than the downstream pipe area."
            End If

            If Not String.IsNullOrEmpty(warnStr) Or BaseArea <= 0 Then
                LBL_AreaRatioUpstream.Text = "0.00000"
                Cursor.Current = Cursors.Default
                ShowMessage(warnStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                TXT_Loss.Text = ""
                TXT_FlowArea.Text = ""
                Return False
            Else
                ' For example, an orifice area of 0.5 over a base area of 2.0 shows 0.25000.
                LBL_AreaRatioUpstream.Text = Format(OrificeArea / BaseArea, "0.00000")
            End If

            IsFlowAreaOK_TODO = True
        End If
    End Function

    Private Sub GRD_Constants_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_Constants.MouseWheel

        With GRD_Constants
            ' Scrolling up stops once TopRow drops below 1, and scrolling down stops when the last
            ' row is visible.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With 'GRD_Constants 

    End Sub
    ''' <summary>
    ''' Uses the same five-row scrolling rule as the constants grid.
    ''' </summary>
    Private Sub GRD_LossMultiplier_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_LossMultiplier.MouseWheel

        With GRD_LossMultiplier
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With 'GRD_LossMultiplier 

    End Sub

End Class
