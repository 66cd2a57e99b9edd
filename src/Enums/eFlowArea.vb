''' <summary>
''' Its one member, Continuous, takes the default value 0 here.
''' </summary>
Public Enum eFlowArea
    Continuous
End Enum
