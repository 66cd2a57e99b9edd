Option Strict Off
Option Explicit On

' Members of SizingCostDatabaseUC that its pieces use.
Partial Friend Class SizingCostDatabaseUC

    ''' <summary>
    ''' Widens minVal and maxVal by the number in cell (row, col) of the grid, for the range text of
    ''' a cost group's children (GetRangeStringForModifyGrid). The callers start minVal at
    ''' Single.MinValue and maxVal at Single.MaxValue to mean no value yet; the first number found
    ''' sets both. A cell without a number leaves them as they are. Returns Nothing, as an Edit
    ''' applied to each child row (ApplyEditToChildPipes).
    ''' </summary>
    Private Function CalculateRangeOfGridCellVal(ByVal row As Integer, ByVal col As Integer, ByRef minVal As Single, ByRef maxVal As Single, ByVal grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Object
        Dim cellText As String = grid.TextMatrix(row, col)
        If String.IsNullOrEmpty(cellText) OrElse Not IsNumeric(cellText) Then Return Nothing
        Dim cellVal As Single = CommonNumbers.CSingle(cellText, False, False)
        If minVal = Single.MinValue Or maxVal = Single.MaxValue Then
            minVal = cellVal
            maxVal = cellVal
        Else
            If cellVal < minVal Then minVal = cellVal
            If cellVal > maxVal Then maxVal = cellVal
        End If
        Return Nothing
    End Function

End Class
