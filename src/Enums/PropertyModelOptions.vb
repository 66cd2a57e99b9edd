''' <summary>
''' RunAllEngineeringProperty is the only member and has the implicit value 0.
''' </summary>
Public Enum PropertyModelOptions
    RunAllEngineeringProperty
End Enum
