' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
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
