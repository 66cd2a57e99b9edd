Public Enum EFluidDatabase
    eAFT
    eChempak
    eSteam
    eRefProp
End Enum
