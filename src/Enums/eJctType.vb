Public Enum eJctType
    typEnvironment
    typCombining
    typEndJct
    typPump
    typFanJct
    typReliefValve
    typCompressorJct
    typValveJct
    typCheckValve
    typControlValve
    JtypeTank
End Enum
