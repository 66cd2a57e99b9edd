' StandardProgramDatabase is stored in SystemData.DatabaseSource
' (COMPDATA.OutputPrefDefaults.vb LoadSysDataDefaults), where 1 is the standard database.
Public Enum fluidSourceEnum
    fluidSourceREFPROP9
    fluidSourceREFPROP10
    StandardProgramDatabase = 1
End Enum
