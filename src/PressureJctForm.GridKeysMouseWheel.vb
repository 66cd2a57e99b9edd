' Handles keyboard and mouse-wheel input on the form's grids. Ctrl+V while editing either
' transient grid moves focus to that grid's edit button, then passes the grid to
' JUNCTION.SpecWindowPasteMultipliers. Wheel events scroll by setting TopRow directly: 3 rows on
' the pipe grid, 5 on each transient grid.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class PressureJctForm
    Inherits System.Windows.Forms.Form

    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iCommonJunctionTransientform

    Private Sub OPT_HeatType_Enthalpy_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_HeatType_Enthalpy.CheckedChanged

        If OPT_HeatType_Enthalpy.Checked = False Then
        End If

    End Sub

    Private Sub GRD_TransientData_FirstTransient_KeyDownEdit(sender As Object, e As KeyEditEventArgs) Handles GRD_TransientData_FirstTransient.KeyDownEdit
        ' Modifiers must equal Control alone, so Ctrl+Shift+V does not trigger the multiplier
        ' paste.
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
            ' Focus leaves the grid before the paste call runs.
            BTN_EditTransGrid_FirstTransient.Focus()

            JUNCTION.SpecWindowPasteMultipliers(GRD_TransientData_FirstTransient)
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_KeyDownEdit(sender As Object, e As KeyEditEventArgs) Handles GRD_TransientData_SecondTransient.KeyDownEdit
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
            BTN_EditTransGrid_SecondTransient.Focus()

            JUNCTION.SpecWindowPasteMultipliers(GRD_TransientData_SecondTransient)
        End If
    End Sub

    Private Sub GRD_PipeData_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_PipeData.MouseWheel
        With GRD_PipeData
            ' Only the sign of Delta is used, so each wheel event moves a fixed step. Scrolling up
            ' needs TopRow of at least 1. Scrolling down stops once the last row shows: with 50
            ' rows, a BottomRow of 49 blocks it.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 3
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 3
            End If

        End With
    End Sub

    Private Sub GRD_TransientData_FirstTransient_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_TransientData_FirstTransient.MouseWheel
        With GRD_TransientData_FirstTransient
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If

        End With
    End Sub

    Private Sub GRD_TransientData_SecondTransient_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_TransientData_SecondTransient.MouseWheel
        With GRD_TransientData_SecondTransient
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If

        End With
    End Sub

End Class
