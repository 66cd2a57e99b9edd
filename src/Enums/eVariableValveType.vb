''' <summary>
''' Valve kinds by place: the Bend_Pipe member is 0 and Cone_Pipe 1.
''' </summary>
Public Enum eVariableValveType
    vvTypeArrow_Bend_Pipe
    vvTypeArrow_Cone_Pipe
End Enum
