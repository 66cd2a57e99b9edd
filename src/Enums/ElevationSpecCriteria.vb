''' <summary>
''' ecElevationSetForSomeJunctions is the only member and is numbered 0, the default.
''' </summary>
Public Enum ElevationSpecCriteria
    ecElevationSetForSomeJunctions
End Enum
