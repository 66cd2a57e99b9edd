''' <summary>
''' Its one member, Type_A, takes the default value 0.
''' </summary>
Public Enum eReliefValveType
    Type_A
End Enum
