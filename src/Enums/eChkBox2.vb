''' <summary>
''' Three-state check box values by place: GRAY 0, UNCHECK 1, CHECK 2.
''' </summary>
Public Enum eChkBox2
    GRAY
    UNCHECK
    CHECK
End Enum
