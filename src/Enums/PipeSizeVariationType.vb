''' <summary>
''' DiscreteSizes is the only member and has the implicit value 0.
''' </summary>
Public Enum PipeSizeVariationType
    DiscreteSizes
End Enum
