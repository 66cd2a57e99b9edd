''' <summary>
''' Nine members are numbered 0 to 8, from losscoef 0 to SecTin 8.
''' </summary>
Public Enum HeatExchColCon
    losscoef
    heatrate
    secinfo
    DeltaT
    Deltah
    HTArea
    U
    SecFlow
    SecTin
End Enum
