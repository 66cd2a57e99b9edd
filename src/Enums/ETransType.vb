''' <summary>
''' ETransient1 is 0 and ETransient2 is 1, so each value is one below the number in its name.
''' </summary>
Public Enum ETransType
    ETransient1
    ETransient2
End Enum
