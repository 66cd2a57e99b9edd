''' <summary>
''' HEAD is 0 and the default; PRESSURE is 1.
''' </summary>
Public Enum ENUMJunctionInitPressType
    HEAD
    PRESSURE
End Enum
