''' <summary>
''' Simple is 0 and MultiCondition is 1, numbered implicitly.
''' </summary>
Public Enum TransientEventType
    Simple
    MultiCondition
End Enum
