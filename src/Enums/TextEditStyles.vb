''' <summary>
''' DisableTextEditor is the only member and has the implicit value 0.
''' </summary>
Public Enum TextEditStyles
    DisableTextEditor
End Enum
