' Declares two nested public enumerations: one with nine members numbered 0 to 8, and one whose
' single member is 0.
Partial Class CJctControlValve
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
    Public Enum stagnationEnum
        stagnationON
    End Enum
End Class
