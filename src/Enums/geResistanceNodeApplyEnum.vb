''' <summary>
''' Single member geHTResistanceNodeApply, which takes the default value 0 here.
''' </summary>
Public Enum geResistanceNodeApplyEnum
    geHTResistanceNodeApply
End Enum
