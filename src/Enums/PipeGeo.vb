' The value is the pipe geometry the code tests as a coil (Geometry 3: CPipe.CalcPipeArea.vb's coil ratio, UNITS.CheckModelUnits.vb).
Public Enum PipeGeo
    flxCoil = 3
End Enum
