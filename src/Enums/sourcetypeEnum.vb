''' <summary>
''' Three source kinds, local machine, user default and code base, valued 0 to 2.
''' </summary>
Public Enum sourcetypeEnum
    sourcelocalmachine
    sourceuserdefault
    sourcecodebase
End Enum
