''' <summary>
''' Numbers the pipe-system component kinds explicitly from 0 to 10, with Other last.
''' </summary>
Friend Enum CNFObjectTypeEnum
    Pipe = 0
    Bend = 1
    Valve = 2
    Tee = 3
    Elbow = 4
    Branch = 5
    Reducer = 6
    Instrument = 7
    Coupling = 8
    Outlet = 9
    Other = 10
End Enum
