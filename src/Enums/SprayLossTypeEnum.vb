''' <summary>
''' sprType_KFact_closure is 0 and sprType_KoK1_closure is 1, numbered implicitly.
''' </summary>
Public Enum SprayLossTypeEnum
    sprType_KFact_closure
    sprType_KoK1_closure
End Enum
