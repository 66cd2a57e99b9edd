' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum RelationshipCode
    CA_ValveType_PressureIn
    CA_ValveType_Pressure
    CA_ValveType_FlowRate
    CA_ValveType_PressureDrop
End Enum
