''' <summary>
''' FullBore is the only member and has the implicit value 0.
''' </summary>
Public Enum RelValveType
    FullBore
End Enum
