Public Enum NodeType
    Junction
    Pipe
    Difference
    Point
End Enum
