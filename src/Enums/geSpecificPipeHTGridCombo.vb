''' <summary>
''' Eight pipe heat-transfer grid combo members, numbered 0 to 7 in declared order.
''' </summary>
Public Enum geSpecificPipeHTGridCombo
    gesipeHTFluidInternalProperties
    gesipeHTAddInsulation
    gesipeHTApplyLayer
    gesipeHTConvectionModel
    gesipeHTConductivity
    gesipeHTThickness
    gesipeHTAreaRatio
    gesipeHTReset
End Enum
