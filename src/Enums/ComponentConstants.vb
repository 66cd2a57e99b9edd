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
End Enum
