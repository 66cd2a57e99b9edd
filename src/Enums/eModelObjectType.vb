' Members as the code uses them, with the numbers its callers pass for them (FindParentArrayIndex(1, …)
' for a junction, (2, …) for a pipe, as FindObjIndexInScenarioList numbers them).
Public Enum eModelObjectType
    CJunction = 1
    CPipe = 2
End Enum
