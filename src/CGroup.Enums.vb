Partial Class CGroup
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum grouptypeEnum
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
