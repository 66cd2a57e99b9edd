''' <summary>
''' Two pressure profile kinds: Surge takes 0 and Charging takes 1.
''' </summary>
Public Enum AFTPressureProfileTypes
    Surge
    Charging
End Enum
