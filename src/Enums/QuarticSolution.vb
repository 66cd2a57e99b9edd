Public Enum QuarticSolution
    QUADRATIC
    CUBIC
End Enum
