' Adds to CGroup the group types that tell general, common size and max cost groups apart.
Partial Class CGroup
    Public Enum grouptypeEnum
        ''' <summary>
        ''' BuildData saves a group type as its integer value, so reordering these members changes
        ''' how saved groups read back.
        ''' </summary>
        grouptypeCommonSize
        grouptypeMaxCostPumpMaterial
        grouptypeMaxCostCVMaterial
        grouptypeMaxCostPumpInstall
        grouptypeMaxCostCVInstall
        grouptypeMaxCostPumpMaint
        grouptypeMaxCostCVMaint
        grouptypeGeneral
    End Enum
End Class
