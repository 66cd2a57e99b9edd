' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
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
