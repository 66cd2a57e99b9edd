Public Enum DatabaseSourceTypeEnum
    Database_AFTStandard
    Database_ASME
End Enum
