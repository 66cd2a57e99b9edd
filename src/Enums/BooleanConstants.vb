Public Enum BooleanConstants
    BC_TRUE
    BC_FALSE
    BC_TRUE2
End Enum
