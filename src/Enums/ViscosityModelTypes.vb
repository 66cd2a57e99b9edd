' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum ViscosityModelTypes
    Newtonian
    DuffyMethodPulpPaper
    BrechtHellerMethodForPulpPaper
    ViscosityModelTypePowerLaw
    ViscosityModelTypeBingham
    WilsonAddieClift
    SRC2Layer
    Homog
End Enum
