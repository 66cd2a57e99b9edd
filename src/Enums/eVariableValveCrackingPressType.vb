''' <summary>
''' Pressure kinds by place: pvCrackingPressure 0 and pvBlowdownOverpressure 1.
''' </summary>
Public Enum eVariableValveCrackingPressType
    pvCrackingPressure
    pvBlowdownOverpressure
End Enum
