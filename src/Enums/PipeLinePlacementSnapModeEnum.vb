''' <summary>
''' Off is the only member, so a zeroed value reads as Off.
''' </summary>
Public Enum PipeLinePlacementSnapModeEnum
    Off
End Enum
