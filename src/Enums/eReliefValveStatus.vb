''' <summary>
''' Its one member, Highest, takes the default value 0.
''' </summary>
Public Enum eReliefValveStatus
    Highest
End Enum
