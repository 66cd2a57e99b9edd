''' <summary>
''' Five check valve loss options numbered 0 to 4; ResistanceCurve is 4.
''' </summary>
Public Enum checkvalveLossTypeOptions
    CVConstant
    KVConstant
    KConstant
    KVariable
    ResistanceCurve
End Enum
