''' <summary>
''' Nests three enums: LossTypeEnum runs 0 to 3, and each of the other two holds one member valued
''' 0.
''' </summary>
Public NotInheritable Class CKValveObject
    Public Enum LossTypeEnum
        ltypeDia
        ltypekV
        ltypeK
        ltypeFlowArea
    End Enum
    Public Enum OrificeTypeEnum
        otypeTable
    End Enum
    Public Enum ValveTypeEnum
        vtypeSpray
    End Enum
End Class
