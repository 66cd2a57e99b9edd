Public Enum UnitsTypeEnum
    ufTime
End Enum
