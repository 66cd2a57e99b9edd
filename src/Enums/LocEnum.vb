''' <summary>
''' LocationMed is 0, LocationInlet 1 and LocationOutlet 2, so the default is LocationMed.
''' </summary>
Public Enum LocEnum
    LocationMed
    LocationInlet
    LocationOutlet
End Enum
