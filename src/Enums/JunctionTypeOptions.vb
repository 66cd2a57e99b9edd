' The junction type options the code uses, numbered as the junction type table of GlobalMod.JunctionTypeEnum.
Public Enum JunctionTypeOptions
    jcttypeoptionKnownFlows = 3 ' JunctionTypeEnum.FLOW_KNOWN, the type CJctFlowKnown looks its name up for
End Enum
