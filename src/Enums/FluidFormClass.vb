Public NotInheritable Class FluidFormClass
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum Database_List_Modes
        AFT_STANDARD_MIXTURE
        ASME_DATABASE
        Chempak_DATABASE
        RefProp_DATABASE
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum GridCols
        MixtureFractionCol
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum GridRows
        FluidRow
    End Enum
End Class
