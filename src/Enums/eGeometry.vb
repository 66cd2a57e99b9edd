''' <summary>
''' Four geometry shapes by place: eRectangle 0 through eAnnular 3.
''' </summary>
Public Enum eGeometry
    eRectangle
    eCircTunnelLined
    eElliptical
    eAnnular
End Enum
