''' <summary>
''' The nested enum is reached as TransientControlData.DifferenceMethodEnum, and its only member,
''' Adaptive, is 0.
''' </summary>
Public NotInheritable Class TransientControlData
    Public Enum DifferenceMethodEnum
        Adaptive
    End Enum
End Class
