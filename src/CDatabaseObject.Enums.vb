Partial Class CDatabaseObject
    ' The section numbers of GetDBSectionHeader and IsDBFieldConnected (dbFieldTypes).
    Public Enum DBFields
        DB_Fluid = dbFieldTypes.dbFieldFluids
        DB_Material = dbFieldTypes.dbFieldMaterial
        DB_Comp = dbFieldTypes.dbFieldComponent
        DB_Insulation = dbFieldTypes.dbFieldInsulation
    End Enum
    ' The source types ParseDBInfo reads (dbsourcetypeEnum).
    Public Enum DBTypes
        DBTypeInternal = dbsourcetypeEnum.dbsourcetypeInternal
        DBTypeExternalReadOnly = dbsourcetypeEnum.dbsourcetypeExternal
        DBTypeUser = dbsourcetypeEnum.dbsourcetypeLocalUser
    End Enum
    ' SetStaticDatabases writes it where ParseDBInfo reads the category (dbcategoryEnum).
    Public Enum DBStates
        DBStateOK = dbcategoryEnum.dbcategoryEngineering
    End Enum
    Public Enum dbitemtypeEnum
        dbitemJunctionCustomPipeType
    End Enum
    Public Enum dbidrecordtypeEnum
        dbidrecordtypeTitle
    End Enum
End Class
