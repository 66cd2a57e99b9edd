' A junction's SpecialCondition: 0 is none (the None option of the junction windows, JUNCTION.LoadCommonJctData), 1 closes the
' junction (LegClosedByInternalJct), so it is no boundary, and 2 is the relief valve's other option (JUNCTION.LoadCommonJctData).
Public Enum SpecialConditionType
    Ignore = 1
    FROpen = 2
    Normal = 0
End Enum
