''' <summary>
''' Its one member, MinimumNumberOfControlValves, takes the default value 0.
''' </summary>
Public Enum eOptimizeLevel
    MinimumNumberOfControlValves
End Enum
