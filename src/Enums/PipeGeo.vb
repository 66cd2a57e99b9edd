' The value is the pipe geometry the code tests as a coil (Geometry 3: CPipe.9.vb's coil ratio, Units.10.vb).
Public Enum PipeGeo
    flxCoil = 3
End Enum
