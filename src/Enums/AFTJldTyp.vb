''' <summary>
''' Two states numbered by declaration order: Closed is 0 and Open is 1.
''' </summary>
Public Enum AFTJldTyp
    Closed
    Open
End Enum
