''' <summary>
''' Declares one pipe visibility choice, FullVisibility, with the implicit value 0.
''' </summary>
Public Enum AFTDiagramPipeVisibility
    FullVisibility
End Enum
