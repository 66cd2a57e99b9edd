' A unit's Source (CUnitType): 0 an original unit, 1 a derived (custom) unit, as CustomUnitForm and CUnitFamily write and test it.
Public Enum enumSourceCode
    SourceCustomUnit = 1
End Enum
