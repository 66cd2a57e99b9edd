''' <summary>
''' pipeFlowRate is the only member and has the implicit value 0.
''' </summary>
Public Enum PropEnum
    pipeFlowRate
End Enum
