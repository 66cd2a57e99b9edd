''' <summary>
''' Liquid_Phase is 0 and Vapor_Phase is 1, numbered implicitly.
''' </summary>
Public Enum Selected_Phases
    Liquid_Phase
    Vapor_Phase
End Enum
