''' <summary>
''' Pump is the only member and is 0, not the 17 that JctEnum gives Pump.
''' </summary>
Public Enum JunctionTypes
    Pump
End Enum
