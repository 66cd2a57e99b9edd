''' <summary>
''' Its one member, controlvalvectrltypeKMult, takes the default value 0.
''' </summary>
Public Enum controlvalvectrltypeEnum
    controlvalvectrltypeKMult
End Enum
