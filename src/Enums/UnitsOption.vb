''' <summary>
''' Units choices numbered by place: LabUnits is 0 and DefaultUnits 1.
''' </summary>
Public Enum UnitsOption
    LabUnits
    DefaultUnits
End Enum
