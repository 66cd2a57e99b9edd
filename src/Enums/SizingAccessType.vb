''' <summary>
''' notApplicable is 0, arrOnly is 1 and optFreq is 2, by declaration order.
''' </summary>
Public Enum SizingAccessType
    notApplicable
    arrOnly
    optFreq
End Enum
