''' <summary>
''' demoNone is 0, NotDemo 1, democonfignone 2 and DEMOTYPE_NOGRAV 3. Only demoNone shares the 0 of
''' DemoEnum.nodemo.
''' </summary>
Public Enum DemoTypeEnum
    demoNone
    NotDemo
    democonfignone
    DEMOTYPE_NOGRAV
End Enum
