''' <summary>
''' PanelPopulation is the only member, so its value is 0.
''' </summary>
Public Enum PanelEnum
    PanelPopulation
End Enum
