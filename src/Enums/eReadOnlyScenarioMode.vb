''' <summary>
''' ReadOnly is a keyword, so the member is bracketed; it is 0.
''' </summary>
Public Enum eReadOnlyScenarioMode
    [ReadOnly]
End Enum
