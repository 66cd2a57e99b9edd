Public Enum CompdataParameterDataPreferredUnitsEnum
    UNITS_FLOWRATE
    UNITS_PRESSURE
End Enum
