''' <summary>
''' lockCostsRadioGrid is the only member and has the implicit value 0.
''' </summary>
Public Enum PanelLockDescriptor
    lockCostsRadioGrid
End Enum
