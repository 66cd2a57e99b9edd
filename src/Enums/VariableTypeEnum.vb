''' <summary>
''' Its one member, VarTypeUnitsJunctionOutput, takes the default value 0.
''' </summary>
Public Enum VariableTypeEnum
    VarTypeUnitsJunctionOutput
End Enum
