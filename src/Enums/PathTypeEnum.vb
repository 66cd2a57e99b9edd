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
