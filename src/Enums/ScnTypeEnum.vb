''' <summary>
''' Scenario_PFA is the only member and has the implicit value 0.
''' </summary>
Public Enum ScnTypeEnum
    Scenario_PFA
End Enum
