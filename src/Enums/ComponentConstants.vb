' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum ComponentConstants
    CompCheckValve
    CompOrificePlateSimple
    CompOrificePlateLimEOU
    CompRectContraction
    CompSideOutlet
    CompExpan2
    CompPump
    CompTeeStandardLO
    CompTeeStandard
    CompTeeBullHead
    CompWyeUser
    CompWyeStandard
    CompBranch = 12
    CompConfig = 13
    CompWye = 14
End Enum
