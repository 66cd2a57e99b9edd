''' <summary>
''' Sizing_Design is the only member, so its value is 0.
''' </summary>
Public Enum OptimizationPanelEnum
    Sizing_Design
End Enum
