''' <summary>
''' Failure action choice: open fully is 0 and close is 1.
''' </summary>
Public Enum failureactionEnum
    failureactionOpenFully
    failureactionClose
End Enum
