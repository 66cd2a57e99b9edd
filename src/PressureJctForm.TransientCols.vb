Option Strict Off
Option Explicit On

Partial Class PressureJctForm

    ''' <summary>
    ''' Columns of the transient data grids: column 0 holds the row labels, the values start at
    ''' column 1 (the column whose header carries the X units), as in the sibling forms' grids.
    ''' </summary>
    Private Enum TransientCols
        Label = 0
        Value = 1
    End Enum

End Class
