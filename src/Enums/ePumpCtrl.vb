''' <summary>
''' Pump control choices by place: PRV is 0 and SetInternal is 1.
''' </summary>
Public Enum ePumpCtrl
    PRV
    SetInternal
End Enum
