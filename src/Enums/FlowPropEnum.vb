Public Enum FlowPropEnum
    Gas_Constant_R
End Enum
