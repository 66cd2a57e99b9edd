''' <summary>
''' ExtConvectionForced is 0, ExtConvectionNatHorizontal 1 and ExtConvectionNatVertical 2, in
''' declaration order.
''' </summary>
Public Enum ExternalConvectionEnum
    ExtConvectionForced
    ExtConvectionNatHorizontal
    ExtConvectionNatVertical
End Enum
