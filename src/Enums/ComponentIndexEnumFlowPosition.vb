''' <summary>
''' Upstream is 0 and Downstream is 1, numbered in declaration order; Upstream is the default.
''' </summary>
Public Enum ComponentIndexEnumFlowPosition
    Upstream
    Downstream
End Enum
