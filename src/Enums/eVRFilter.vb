''' <summary>
''' Filter choices by place: FilterUsingOutputControl 0 and ShowAllAvailable 1.
''' </summary>
Public Enum eVRFilter
    FilterUsingOutputControl
    ShowAllAvailable
End Enum
