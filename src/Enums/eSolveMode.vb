''' <summary>
''' Its one member, KFactorKAddedBalance, takes the default value 0.
''' </summary>
Public Enum eSolveMode
    KFactorKAddedBalance
End Enum
