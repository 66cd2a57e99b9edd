''' <summary>
''' The four members take 0 to 3: opendesign, friction, scaling, then insulation.
''' </summary>
Public Enum PipeEntryDataCol
    opendesign
    friction
    scaling
    insulation
End Enum
