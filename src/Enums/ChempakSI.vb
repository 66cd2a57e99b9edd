''' <summary>
''' One unit system member, English, which takes the implicit value 0.
''' </summary>
Public Enum ChempakSI
    English
End Enum
