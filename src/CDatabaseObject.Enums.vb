Partial Class CDatabaseObject
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum DBFields
        DB_Fluid
        DB_Material
        DB_Comp
        DB_Insulation
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum DBTypes
        DBTypeInternal
        DBTypeExternalReadOnly
        DBTypeUser
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum DBStates
        DBStateOK
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum dbitemtypeEnum
        dbitemJunctionCustomPipeType
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum dbidrecordtypeEnum
        dbidrecordtypeTitle
    End Enum
End Class
