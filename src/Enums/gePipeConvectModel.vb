''' <summary>
''' Single pipe convection model, DittusBoelter, which takes the default value 0.
''' </summary>
Public Enum gePipeConvectModel
    DittusBoelter
End Enum
