''' <summary>
''' transientmaxminsetReverseOrForward is the only member and has the implicit value 0.
''' </summary>
Public Enum TransientMaxMinSetEnum
    transientmaxminsetReverseOrForward
End Enum
