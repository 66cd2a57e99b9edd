''' <summary>
''' Component kinds by place: CentrifugalPump is 0 and Compressor is 1.
''' </summary>
Public Enum eComponent
    CentrifugalPump
    Compressor
End Enum
