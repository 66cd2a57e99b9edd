''' <summary>
''' Relief options by place: RuptureDisk is 0 and BuckleDisk is 1.
''' </summary>
Public Enum eReliefOption
    RuptureDisk
    BuckleDisk
End Enum
