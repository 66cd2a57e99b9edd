' REFPROP takes the number SystemData.DatabaseSource holds for it (DatabaseSourceTypeEnum.Database_RefProp); no line
' shows NIST_WTMC's value, so it takes VB's numbering after it.
Public Enum eDatabaseSource
    REFPROP = 6
    NIST_WTMC
End Enum
