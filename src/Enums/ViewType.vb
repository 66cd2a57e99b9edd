''' <summary>
''' View kinds numbered by place: Line is 0 and Point 1.
''' </summary>
Public Enum ViewType
    Line
    Point
End Enum
