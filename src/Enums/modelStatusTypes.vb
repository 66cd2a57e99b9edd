''' <summary>
''' Three model status members, numbered 0 to 2 in declared order.
''' </summary>
Public Enum modelStatusTypes
    gsCLOSE
    gsVALVECLOSED
    gsPUMPSHUTDOWN
End Enum
