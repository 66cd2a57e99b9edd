''' <summary>
''' Single member pipeStandard, which takes the default value 0 in this enum.
''' </summary>
Public Enum pipeEnums
    pipeStandard
End Enum
