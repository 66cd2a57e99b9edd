''' <summary>
''' JunctionNormal is 0 and NoCostData is 1, numbered implicitly.
''' </summary>
Public Enum OptSumryNodeImgEnum
    JunctionNormal
    NoCostData
End Enum
