''' <summary>
''' The nested NodeType numbers Difference 0 and Point 1; the top-level NodeType gives them 1 and 2.
''' </summary>
Public NotInheritable Class ShowGradeline
    Public Enum NodeType
        Difference
        Point
    End Enum
End Class
