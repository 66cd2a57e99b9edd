''' <summary>
''' Single matrix method member, matrixMethodGaussElim, which takes the default value 0.
''' </summary>
Public Enum matrixMethodEnum
    matrixMethodGaussElim
End Enum
