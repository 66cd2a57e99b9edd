''' <summary>
''' ResistanceCurve is 0 and the default, followed by KConstant 1 through KVariable 4.
''' </summary>
Public Enum LossTypes
    ResistanceCurve
    KConstant
    CvConstant
    KvConstant
    KVariable
End Enum
