Public Enum eModelObjectType
    CJunction
    CPipe
End Enum
