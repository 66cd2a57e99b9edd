''' <summary>
''' Its one member, GeomOctagon, takes the default value 0.
''' </summary>
Public Enum eGeometryType
    GeomOctagon
End Enum
