''' <summary>
''' Three valve-summary output choices, numbered 0 to 2 in declared order.
''' </summary>
Public Enum enumValveSumOutputTypes
    valvesumRatioPsPd
    valvesumAoptA1
    valvesumPumpQ_Qr
End Enum
