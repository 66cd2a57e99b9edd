Partial Module CommonControls
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum ControlTypeEnum
        Input
        CONTROLTYPE_FLOW
        NoControl
        PumpControlDesignFlow
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum FormStyle
        Other
        FormBase
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum StyleEnum
        Transparent
    End Enum
End Module
