''' <summary>
''' One base component, TANKS, which takes the implicit value 0.
''' </summary>
Public Enum BaseComponents
    TANKS
End Enum
