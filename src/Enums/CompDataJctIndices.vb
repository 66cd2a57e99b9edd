Public Enum CompDataJctIndices
    JctType_Pump
    JctType_Dummy
    JctType_Riser
    JctType_ControlValve
End Enum
