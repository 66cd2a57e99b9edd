''' <summary>
''' geomCircle is 0, geomCustom 1 and geomSquare 2, in declaration order.
''' </summary>
Public Enum GeometryEnum
    geomCircle
    geomCustom
    geomSquare
End Enum
