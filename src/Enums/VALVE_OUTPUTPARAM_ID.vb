' Transient output parameter IDs of this object type; none is listed yet, so the count is 1 (IDs run below it).
Public Enum VALVE_OUTPUTPARAM_ID
    NumOutputParams = 1
End Enum
