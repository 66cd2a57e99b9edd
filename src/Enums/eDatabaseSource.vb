' REFPROP takes the number SystemData.DatabaseSource holds for it (DatabaseSourceTypeEnum.Database_RefProp).
Public Enum eDatabaseSource
    REFPROP = 6
    NIST_WTMC
End Enum
