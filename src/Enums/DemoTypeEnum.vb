' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum DemoTypeEnum
    demoNone
    NotDemo
    democonfignone
    DEMOTYPE_NOGRAV
End Enum
