Public NotInheritable Class FluidFormClass
    ' The list kinds as LoadFluidsIntoList reads them: 1 ASME, 2 and 3 the standard and ChemPak lists, 6 REFPROP.
    Public Enum Database_List_Modes
        AFT_STANDARD_MIXTURE = 2
        ASME_DATABASE = 1
        Chempak_DATABASE = 3
        RefProp_DATABASE = 6
    End Enum
    Public Enum GridCols
        MixtureFractionCol
    End Enum
    Public Enum GridRows
        FluidRow
    End Enum
End Class
