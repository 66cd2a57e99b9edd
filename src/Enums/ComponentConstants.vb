''' <summary>
''' The members count up from 0 in declaration order, so CompWyeStandard is 11. The explicit 12, 13
''' and 14 carry that run on, so no number repeats.
''' </summary>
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
