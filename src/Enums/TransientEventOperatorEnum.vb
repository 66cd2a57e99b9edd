''' <summary>
''' opNOT is 0, opOR is 1 and opAND is 2, by declaration order.
''' </summary>
Public Enum TransientEventOperatorEnum
    opNOT
    opOR
    opAND
End Enum
