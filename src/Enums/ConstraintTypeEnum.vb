''' <summary>
''' optconstraintsysmaxcost is the only member. It is numbered 0 and so is the default.
''' </summary>
Public Enum ConstraintTypeEnum
    optconstraintsysmaxcost
End Enum
