' Scrolls each of seven additional-loss grids in jumps of five rows per mouse-wheel event, and
' declares a column-index enum for those grids. Each handler reads the wheel direction from the
' sign of the event's Delta and moves that grid's TopRow. It does not move up once the first row
' is at the top, and does not move down once the last row is visible. The handlers share no state
' and do not depend on each other.
Imports DevExpress.Utils.Extensions
Imports DevExpress.XtraEditors
Imports C1.Win.C1FlexGrid

Partial Class AddLossPipeForm
    Inherits System.Windows.Forms.Form

#Region "ENUM"

    ''' <summary>
    ''' Column indexes for the grids; gridcolMax is the highest index (3), so the column count is
    ''' gridcolMax + 1.
    ''' </summary>
    Friend Enum gridcolEnum
        gridcolType = 0
        gridcolQuantity = 1
        gridcolTotalK = 2
        gridcolFavorite = 3
        gridcolMax = gridcolFavorite
    End Enum

#End Region

#Region "VARIABLES"



#End Region

#Region "LOAD FORM"


#End Region

#Region "GRIDS"


    Private Sub GRD_AddLoss_Bends_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_AddLoss_Bends.MouseWheel
        With Me.GRD_AddLoss_Bends
            ' A positive Delta means the wheel rolled away from the user; with TopRow 12 the grid
            ' jumps to row 7, and at TopRow 0 nothing happens.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                ' Scrolling down stops once BottomRow reaches Rows - 1; with 30 rows and row 29
                ' already visible, the wheel does nothing.
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same five-row rule as the bends grid, applied to this grid's own rows.
    ''' </summary>
    Private Sub GRD_AddLoss_CheckValves_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_AddLoss_CheckValves.MouseWheel
        With Me.GRD_AddLoss_CheckValves
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub

    Private Sub GRD_AddLoss_EntranceExits_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_AddLoss_EntranceExits.MouseWheel
        With Me.GRD_AddLoss_EntranceExits
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub

    Private Sub GRD_AddLoss_Flanges_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_AddLoss_Flanges.MouseWheel
        With Me.GRD_AddLoss_Flanges
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub

    Private Sub GRD_AddLoss_Orifices_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_AddLoss_Orifices.MouseWheel
        With Me.GRD_AddLoss_Orifices
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub

    Private Sub GRD_AddLoss_Others_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_AddLoss_Others.MouseWheel
        With Me.GRD_AddLoss_Others
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub

    Private Sub GRD_AddLoss_Valves_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_AddLoss_Valves.MouseWheel
        With Me.GRD_AddLoss_Valves
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub


#End Region

End Class
