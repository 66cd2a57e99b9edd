''' <summary>
''' Sizing is the only member and has the implicit value 0.
''' </summary>
Public Enum UIPanelType
    Sizing
End Enum
