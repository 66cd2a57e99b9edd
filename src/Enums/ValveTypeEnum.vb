''' <summary>
''' Ten valve kinds numbered by place, from FlowVlv at 0 to valvetypeFCV at 9.
''' </summary>
Public Enum ValveTypeEnum
    FlowVlv
    UpstrPresVlv
    DnstrPresVlv
    PresRegVlv
    TypeIntoPipe
    TypeIntoTank
    TypeOpenToAtmosphere
    valvetypePRV
    valvetypePSV
    valvetypeFCV
End Enum
