Public Enum ResistanceTypeEnum
    External
End Enum
