' The along-pipe (axial point) parameter IDs the code names: the Mach number is ID 2 of
' PipeInternalParams (OUTPUT's paraMachNum).
Public Enum PipeParamEnum
    PipeParamMachNumber = 2
End Enum
