''' <summary>
''' TeeWyeBasic is 0 and teeloss_IndividualLegK is 1, numbered implicitly.
''' </summary>
Public Enum TeeWyeLossTypeEnum
    TeeWyeBasic
    teeloss_IndividualLegK
End Enum
