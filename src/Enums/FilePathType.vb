Public Enum FilePathType
    LocalData
    CompiledCode
    ProgramData
End Enum
