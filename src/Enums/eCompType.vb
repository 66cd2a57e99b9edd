''' <summary>
''' Component kinds by place: CentrifugalPump is 0, PositiveDispPump is 1.
''' </summary>
Public Enum eCompType
    CentrifugalPump
    PositiveDispPump
End Enum
