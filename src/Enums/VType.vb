''' <summary>
''' Valve kinds numbered by place: cvFCV 0, cvPSV 1, cvPCV 2, cvTCV 3.
''' </summary>
Public Enum VType
    cvFCV
    cvPSV
    cvPCV
    cvTCV
End Enum
