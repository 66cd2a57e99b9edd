' Members as the code uses them: Pipe is passed where the scenario code takes a pipe's object type
' (FindParentArrayIndex: 2 is a pipe) and the action of BuildPipeScenarioData (2 keeps what differs
' from the parent), so it is 2.
Public Enum appID
    Pipe = 2
End Enum
