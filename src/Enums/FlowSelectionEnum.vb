''' <summary>
''' flowSelQ is 0 and the default; flowSelMdot is 1.
''' </summary>
Public Enum FlowSelectionEnum
    flowSelQ
    flowSelMdot
End Enum
