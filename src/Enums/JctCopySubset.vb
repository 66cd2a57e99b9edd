''' <summary>
''' EntireJunction is the only member. It is numbered 0, the default.
''' </summary>
Public Enum JctCopySubset
    EntireJunction
End Enum
