''' <summary>
''' DeltaHFromEnd is 0 and InputValue is 1, numbered in declaration order.
''' </summary>
Public Enum E_SpecialOutputValues
    DeltaHFromEnd
    InputValue
End Enum
