Public Enum PipeParamEnum
    PipeParamMachNumber
End Enum
