''' <summary>
''' Five valve loss kinds numbered 0 to 4; vvlossTypeCrane is 4.
''' </summary>
Public Enum eVariableValveLossType
    vvlossTypeVariableCv
    vvlossTypeConstantCv
    vvlossTypeVariableKv
    vvlossTypeConstantKv
    vvlossTypeCrane
End Enum
