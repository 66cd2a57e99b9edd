''' <summary>
''' Four kinds, tcv, gpv, fcv and pbv, numbered 0 to 3 in order.
''' </summary>
Public Enum jcTCVTypeEnum
    tcv
    gpv
    fcv
    pbv
End Enum
