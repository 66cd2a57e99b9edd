''' <summary>
''' ConsistencyIndex is 0 and PowerIndex is 1, in declaration order.
''' </summary>
Public Enum PowerLaw
    ConsistencyIndex
    PowerIndex
End Enum
