''' <summary>
''' Six members are numbered 0 to 5, from LimitsWindow 0 to VisualFlowFieldWindow 5.
''' </summary>
Public Enum FYIType
    LimitsWindow
    CalculationWindow
    GridSearchWindow
    FieldInfoWindow
    DiagramWindow
    VisualFlowFieldWindow
End Enum
