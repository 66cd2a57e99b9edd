Option Strict Off
Option Explicit On

' The spray discharge window's cost button, pipe grid, undefined list, tab strip and graph axis
' box, as the other junction windows have them.
Partial Friend Class SprayForm

    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click

        Dim SaveCostInfo As Boolean
        Dim JctTypeValue As Integer

        ' Slot 0 serves as a scratch junction for the cost dialog. When a real junction is being
        ' edited, slot 0 is rebuilt from the form object so an earlier template is not modified.
        ' Costs return to the form object only on OK.
        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctTypeValue = FormJctObj.JctType
            Call JctObj(0).InitializeJctType(JctTypeValue)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If

        With New CostApplyMgrForm
            .SetupForm(objtypesEnum.objtypeJct, 0)
            SaveCostInfo = .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK
            If SaveCostInfo Then
                FormJctObj.CopyMeFrom(JctObj(0), 9)
                Call FillJctCostInfo(LST_CostsInfo, FormJctObj)
            End If
            .Dispose()
        End With

    End Sub

    Private Sub GRD_PipeData_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_PipeData.KeyDownEdit
        ' Keys in the pipe grid's editor keep the grid's own handling, as in the other junction
        ' windows with a pipe grid.
    End Sub

    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        ' Any selection is cleared at once, so the list is for display only.
        With LST_Undefined
            If .AFTList.Count > 0 Then .SelectedIndex = -1
        End With
    End Sub

    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged
        ' The tabs' marks for optional data and design alerts follow the data shown.
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub TXT_MaxAxisValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxAxisValue.TextChanged
        ' Each keystroke stores the axis value, but the graph is redrawn only when Update Graph is
        ' pressed.
        FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text, False, False)
        BTN_UpdateGraph.Enabled = True
    End Sub

End Class
