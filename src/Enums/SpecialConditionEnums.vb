''' <summary>
''' noSpecialCondition is 0 and noData is 3, with the four members numbered in order.
''' </summary>
Public Enum SpecialConditionEnums
    noSpecialCondition
    ignoreTransient
    infinitePipe
    noData
End Enum
