Public NotInheritable Class FluidFormClass
    Public Enum Database_List_Modes
        AFT_STANDARD_MIXTURE
        ASME_DATABASE
        Chempak_DATABASE
        RefProp_DATABASE
    End Enum
    Public Enum GridCols
        MixtureFractionCol
    End Enum
    Public Enum GridRows
        FluidRow
    End Enum
End Class
