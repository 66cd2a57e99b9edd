''' <summary>
''' Valve loss kinds by place: vlossCv is 0, vlossExternalCurve 1.
''' </summary>
Public Enum VLoss
    vlossCv
    vlossExternalCurve
End Enum
