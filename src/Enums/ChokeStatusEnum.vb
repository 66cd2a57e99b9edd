''' <summary>
''' unchoked is 0 and choked is 1, so an unset variable of this type reads as unchoked.
''' </summary>
Public Enum ChokeStatusEnum
    unchoked
    choked
End Enum
