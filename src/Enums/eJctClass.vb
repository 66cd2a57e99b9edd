''' <summary>
''' Junction classes by place: PumpClass is 0 and CvClass is 1.
''' </summary>
Public Enum eJctClass
    PumpClass
    CvClass
End Enum
