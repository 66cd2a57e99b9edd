Public Enum eDatabaseSource
    REFPROP
    NIST_WTMC
End Enum
