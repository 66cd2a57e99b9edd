''' <summary>
''' Its one member, vspConstantDensity, takes the default value 0.
''' </summary>
Public Enum eVariableSubstanceProperty
    vspConstantDensity
End Enum
