''' <summary>
''' Rectangular is 0, Circular is 1 and Cylindrical is 2, by declaration order.
''' </summary>
Public Enum PipeGeometry
    Rectangular
    Circular
    Cylindrical
End Enum
