''' <summary>
''' Valve loss options by place: ValveLossOptionCV is 0, ValveLossOptionKV 1.
''' </summary>
Public Enum ValveLossType
    ValveLossOptionCV
    ValveLossOptionKV
End Enum
