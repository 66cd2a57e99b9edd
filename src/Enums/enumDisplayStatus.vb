''' <summary>
''' Display states by place: DISPLAY_NOT is 0 and ALWAYS_SHOW_NOT is 1.
''' </summary>
Public Enum enumDisplayStatus
    DISPLAY_NOT
    ALWAYS_SHOW_NOT
End Enum
