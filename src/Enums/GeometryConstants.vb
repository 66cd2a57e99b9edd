Public Enum GeometryConstants
    GeomPDxDxH
    GeomCircular
    GeomRectangular
    GeomDuct
End Enum
