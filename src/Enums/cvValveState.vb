''' <summary>
''' Its one member, cvValveStateFullyClosed, takes the default value 0.
''' </summary>
Public Enum cvValveState
    cvValveStateFullyClosed
End Enum
