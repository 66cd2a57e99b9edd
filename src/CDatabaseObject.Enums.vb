Partial Class CDatabaseObject
    Public Enum DBFields
        DB_Fluid
        DB_Material
        DB_Comp
        DB_Insulation
    End Enum
    Public Enum DBTypes
        DBTypeInternal
        DBTypeExternalReadOnly
        DBTypeUser
    End Enum
    Public Enum DBStates
        DBStateOK
    End Enum
    Public Enum dbitemtypeEnum
        dbitemJunctionCustomPipeType
    End Enum
    Public Enum dbidrecordtypeEnum
        dbidrecordtypeTitle
    End Enum
End Class
