Public Enum JunctionTypeOptions
    jcttypeoptionKnownFlows
End Enum
