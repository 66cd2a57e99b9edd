''' <summary>
''' Three set choices, gsc_loss, gsc_area and gsc_PctOpen, numbered 0 to 2.
''' </summary>
Public Enum gscNetXUDSet
    gsc_loss
    gsc_area
    gsc_PctOpen
End Enum
