Public Enum enumSourceCode
    SourceCustomUnit
End Enum
