Public NotInheritable Class CommonDataStruct
    Public Enum EnergyCostSourceEnum
        EnergyType
    End Enum
    Public Enum epumInternalType
        NODEPUMP
        CONTROLVALVE
    End Enum
End Class
