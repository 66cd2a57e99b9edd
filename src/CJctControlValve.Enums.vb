Partial Class CJctControlValve
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum valvetypeEnum
        valvetypeBALVALVE
        valvetypeFLOWCTRL
        valvetypePRV
        valvetypePSV
        valvetypeControlFlow
        FlowVlv
        UpstrPresVlv
        DnstrPresVlv
        PresRegVlv
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum stagnationEnum
        stagnationON
    End Enum
End Class
