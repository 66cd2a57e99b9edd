' Root folders of BuildFilePath. The literals its callers pass show the numbering: 1 for files beside
' the program (help, Install.dat), 7 for the project's folder, 8 for Control.aft in the application
' data, 99 for a path object's own folder; the members between take the numbers in order.
Public Enum PathTypeEnum
    App_Path = 1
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
    Generic = 99
End Enum
