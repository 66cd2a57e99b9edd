' The root folders that BuildFilePath takes for its RootPathType: each member stands for the
' PathTypeEnum case of the same folder.
Public Enum FilePathType
    LocalData = PathTypeEnum.LocalApplicationFolder
    CompiledCode = PathTypeEnum.App_Path
    ProgramData = PathTypeEnum.CommonApplicationData
End Enum
