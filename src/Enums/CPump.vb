Public NotInheritable Class CPump
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum PumpFlowOptEnums
        QH
        HE_Const
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum PumpTypeEnum
        PumpBank
    End Enum
End Class
