''' <summary>
''' Three border shapes: Rect is 0, Ellipse is 1 and RoundedCorner is 2.
''' </summary>
Public Enum BorderShape
    Rect
    Ellipse
    RoundedCorner
End Enum
