''' <summary>
''' The four valve type codes take 0 to 3, with CA_ValveType_PressureIn first.
''' </summary>
Public Enum RelationshipCode
    CA_ValveType_PressureIn
    CA_ValveType_Pressure
    CA_ValveType_FlowRate
    CA_ValveType_PressureDrop
End Enum
