''' <summary>
''' ovirJctMassFlow is 0 and ovirJctValveFlow is 1, numbered implicitly.
''' </summary>
Public Enum OutputVariableEnum
    ovirJctMassFlow
    ovirJctValveFlow
End Enum
