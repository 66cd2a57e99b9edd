''' <summary>
''' Thermo6 is 0, Chempak is 1 and CAPE_OPEN_SIM is 2, in declaration order.
''' </summary>
Public Enum DatabaseSources
    Thermo6
    Chempak
    CAPE_OPEN_SIM
End Enum
