Public Enum FlowType
    MASSFLOW
End Enum
