''' <summary>
''' Its one member, costPDPipes, takes the default value 0.
''' </summary>
Public Enum eCostCategory
    costPDPipes
End Enum
