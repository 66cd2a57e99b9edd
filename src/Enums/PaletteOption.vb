''' <summary>
''' UserDefinedPalette is the only member and has the implicit value 0.
''' </summary>
Public Enum PaletteOption
    UserDefinedPalette
End Enum
