''' <summary>
''' Five loss choices numbered 0 to 4 in declaration order, with None as 0.
''' </summary>
Public Enum CVlossENUM
    None
    CVLoss
    KVLoss
    cvlossCV
    cvlossKvConstant
End Enum
