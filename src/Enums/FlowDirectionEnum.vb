''' <summary>
''' DIRECTION_LOSS is 0, DIRECTION_BOOST 1 and DIRECTION_BOTH 2, so BOTH is not LOSS Or BOOST, which
''' would give 1.
''' </summary>
Public Enum FlowDirectionEnum
    DIRECTION_LOSS
    DIRECTION_BOOST
    DIRECTION_BOTH
End Enum
