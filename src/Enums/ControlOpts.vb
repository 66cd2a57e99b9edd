''' <summary>
''' Six choices are numbered 0 to 5: head is 0 and suctionpressure is 5.
''' </summary>
Public Enum ControlOpts
    head
    pressure
    flow
    massflow
    suctionhead
    suctionpressure
End Enum
