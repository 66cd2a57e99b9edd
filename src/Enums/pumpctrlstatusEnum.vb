''' <summary>
''' Single member pumpctrlON, which takes the default value 0 in this enum.
''' </summary>
Public Enum pumpctrlstatusEnum
    pumpctrlON
End Enum
