Public NotInheritable Class CKValveObject
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum LossTypeEnum
        ltypeDia
        ltypekV
        ltypeK
        ltypeFlowArea
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum OrificeTypeEnum
        otypeTable
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum ValveTypeEnum
        vtypeSpray
    End Enum
End Class
