''' <summary>
''' PipeStatusParent is 0 and the default; PipeStatusNeighbor is 1.
''' </summary>
Public Enum ElementStatusEnum
    PipeStatusParent
    PipeStatusNeighbor
End Enum
