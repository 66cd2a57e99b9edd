''' <summary>
''' OutputElevIn is 0 and OutputElevOut is 1, numbered in declaration order.
''' </summary>
Public Enum JctInputData
    OutputElevIn
    OutputElevOut
End Enum
