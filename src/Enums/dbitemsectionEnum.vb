''' <summary>
''' Five database item sections numbered 0 to 4 by place; pipe material is 0.
''' </summary>
Public Enum dbitemsectionEnum
    dbitemPipeMaterial
    dbitemFittingLoss
    dbitemJunctionExclusivePipeType
    dbitemJunctionInclusivePipeType
    dbitemJunctionCustomPipeType
End Enum
