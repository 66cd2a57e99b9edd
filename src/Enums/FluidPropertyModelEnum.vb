''' <summary>
''' Seven models are numbered 0 to 6, from AmbientAir 0 to AmbientUserTable 6.
''' </summary>
Public Enum FluidPropertyModelEnum
    AmbientAir
    AmbientUserFLUIDM
    AmbientHYSIS
    AmbientASPEN
    AmbientCHEMPAK
    AmbientREFPROP
    AmbientUserTable
End Enum
