' Members as the code uses them, numbered as the pipe's Geometry (CPipe.CalcPipeArea): 0 cylinder, 1 annulus (outer and
' inner diameter), 3 helical (an inside diameter), 4 duct; the flow-area geometry (2) takes JUNCTION.XferCommonJctData's Case Else.
Public Enum GeometryConstants
    GeomPDxDxH = 3
    GeomCircular = 0
    GeomRectangular = 1
    GeomDuct = 4
End Enum
