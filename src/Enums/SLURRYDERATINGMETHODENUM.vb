''' <summary>
''' slurryDeratingFromUser is the only member and has the implicit value 0.
''' </summary>
Public Enum SLURRYDERATINGMETHODENUM
    slurryDeratingFromUser
End Enum
