' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum PathTypeEnum
    App_Path
    Startup_Path
    SystemType
    Windows
    DataFolder
    Logs
    Batch_Path
    Application_Data
    LocalApplicationFolder
    Startup
    CommonApplicationData
    Generic
End Enum
