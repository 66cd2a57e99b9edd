''' <summary>
''' Return kinds by place: FirstDataPointFlag is 0 and NotFound is 1.
''' </summary>
Public Enum eSpecialOutputReturnType
    FirstDataPointFlag
    NotFound
End Enum
