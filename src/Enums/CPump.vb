''' <summary>
''' Nests two enums: PumpFlowOptEnums has QH as 0 and HE_Const as 1, and PumpTypeEnum holds PumpBank
''' as 0.
''' </summary>
Public NotInheritable Class CPump
    Public Enum PumpFlowOptEnums
        QH
        HE_Const
    End Enum
    Public Enum PumpTypeEnum
        PumpBank
    End Enum
End Class
