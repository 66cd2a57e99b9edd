' Stand-in for DevExpress.XtraGrid.ColumnFilterMode: whether a column filters on its cells' values
' or on their display texts (set on tree list columns).

Namespace DevExpress.XtraGrid

    Public Enum ColumnFilterMode
        Value = 0
        DisplayText = 1
    End Enum

End Namespace
