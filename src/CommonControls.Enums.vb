' Defines three enumerations inside the module, whose members take values from zero in declared
' order.
Partial Module CommonControls
    Public Enum ControlTypeEnum
        Input
        CONTROLTYPE_FLOW
        NoControl
        PumpControlDesignFlow
    End Enum
    Public Enum FormStyle
        Other
        FormBase
    End Enum
    Public Enum StyleEnum
        Transparent
    End Enum
End Module
