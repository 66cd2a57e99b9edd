''' <summary>
''' Specific is 0, DynamicMixing 1, FixedFlow 2 and Boundary 3, in declaration order.
''' </summary>
Public Enum JunctionGeometryEnum
    Specific
    DynamicMixing
    FixedFlow
    Boundary
End Enum
