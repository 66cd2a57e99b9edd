''' <summary>
''' Rectangle is 0 and Circle is 1, the same as PipeGeometry's first two members.
''' </summary>
Public Enum PipeGeometryEnum
    Rectangle
    Circle
End Enum
