''' <summary>
''' PFAScenario is the only member, 0, as is Scenario_PFA in ScnTypeEnum.
''' </summary>
Public Enum ScenarioType
    PFAScenario
End Enum
