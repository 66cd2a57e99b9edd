''' <summary>
''' Two members are numbered implicitly: CV_AutoCloser 0 and failed_Solver_Meter 1.
''' </summary>
Public Enum ModelStatusEnum
    CV_AutoCloser
    failed_Solver_Meter
End Enum
