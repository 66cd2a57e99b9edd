' Nests in OutputForm an enum of two sort directions.
Partial Class OutputForm
    Public Enum SortOrderEnum
        ''' <summary>
        ''' Being first, it is 0, the default for unset variables.
        ''' </summary>
        SortOrderAscending
        SortOrderDescending
    End Enum
End Class
