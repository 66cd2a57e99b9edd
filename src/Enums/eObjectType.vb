' JUNCT and Pipe take the numbers CScenarioManager.MergeData and
' CScenario.FindObjIndexInScenarioList give junctions (1) and pipes (2); PipeType and JctType those
' SelectSpecialForm reads (2 pipes only, 3 junctions only).
Public Enum eObjectType
    JUNCT = 1
    Pipe = 2
    PipeType = 2
    JctType = 3
End Enum
