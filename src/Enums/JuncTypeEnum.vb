Public Enum JuncTypeEnum
    AS_VALVE
    CK_VALVE
    RELIEF_VALVE
    PUMP
    CS_BRANCH
    AS_BRANCH
End Enum
