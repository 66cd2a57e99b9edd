''' <summary>
''' UseActualValues is the only member and has the implicit value 0.
''' </summary>
Public Enum PctDependentValueOptions
    UseActualValues
End Enum
