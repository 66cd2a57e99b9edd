Option Strict Off
Option Explicit On

' The spray form's pipe grid layout, as its sibling junction forms with the same four-column
' pipe grid (PressureJctForm, TankForm) lay theirs out: column 0 pipe, 1 direction, 2 and 3 the
' K into and out of the pipe that SprayForm.LoadSprayData fills.
Partial Friend Class SprayForm

    ''' <summary>NRows counts data rows only; more than four gets a vertical scrollbar.</summary>
    Private Sub SizeGrid(ByVal NRows As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim Ti As Integer
        With GRD_PipeData
            For Ti = 0 To .Cols - 1
                .set_FixedAlignment(Ti, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                If (Ti >= .FixedCols) Then .set_ColAlignment(Ti, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                If (Ti < 2) Then
                    .ColumnCollection(Ti).AllowEditing = False
                End If
            Next Ti

            ' Row 1 is hidden when its pipe cell is empty or "0" (no pipe listed).
            If String.IsNullOrEmpty(.get_TextMatrix(1, 0)) Or .get_TextMatrix(1, 0) = "0" Then
                .set_RowHidden(1, True)
            Else
                .set_RowHidden(1, False)
            End If

            .set_TextMatrix(0, 0, "Pipe")
            .set_TextMatrix(0, 1, "Dir.")
            .set_TextMatrix(0, 2, "K - Flow" & vbCrLf & "into pipe")
            .set_TextMatrix(0, 3, "K - Flow" & vbCrLf & "out of pipe")

            .AutoSizeCols(0, 0, .Rows - 1, .Cols - 1, 0, C1.Win.C1FlexGrid.AutoSizeFlags.None)
            .AutoSizeRows(0, 0, .Rows - 1, .Cols - 1, 0, C1.Win.C1FlexGrid.AutoSizeFlags.None)

            If NRows > 4 Then
                .ScrollBars = ScrollBars.Vertical
            Else
                .ScrollBars = ScrollBars.None
            End If
        End With
    End Sub

End Class
