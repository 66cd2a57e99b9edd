''' <summary>
''' Eight viscosity models numbered by place, from Newtonian at 0 to Homog at 7.
''' </summary>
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
