Public Enum PipeGeo
    flxCoil
End Enum
