''' <summary>
''' StandarDPump is the only member, so its value is 0.
''' </summary>
Public Enum PumpEnum
    StandarDPump
End Enum
