''' <summary>
''' eventparametermulticondition is the only member and is numbered 0, the default.
''' </summary>
Public Enum EventParameterEnum
    eventparametermulticondition
End Enum
