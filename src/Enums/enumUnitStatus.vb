''' <summary>
''' Unit states by place: Units_2 is 0, Units_1 1, UnitAvailable 2.
''' </summary>
Public Enum enumUnitStatus
    Units_2
    Units_1
    UnitAvailable
End Enum
