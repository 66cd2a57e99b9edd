''' <summary>
''' A single application number, TANS, with the implicit value 0.
''' </summary>
Public Enum AppNumber
    TANS
End Enum
