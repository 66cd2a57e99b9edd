' Junction and Pipe carry the values of FindFrm's option tags (Junction "1", Pipe "0").
Public Enum NodeType
    Junction = 1
    Pipe = 0
    Difference
    Point
End Enum
