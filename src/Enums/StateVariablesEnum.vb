''' <summary>
''' eFluid is 0, ePressureDrop is 1 and eAllStateVariables is 2.
''' </summary>
Public Enum StateVariablesEnum
    eFluid
    ePressureDrop
    eAllStateVariables
End Enum
