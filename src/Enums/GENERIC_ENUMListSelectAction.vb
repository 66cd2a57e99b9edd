''' <summary>
''' SelectAll is 0, DeselectAll 1 and Invert 2, in declaration order.
''' </summary>
Public Enum GENERIC_ENUMListSelectAction
    SelectAll
    DeselectAll
    Invert
End Enum
