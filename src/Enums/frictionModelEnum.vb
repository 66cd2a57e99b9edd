''' <summary>
''' Single friction model member, Absolute, which takes the default value 0.
''' </summary>
Public Enum frictionModelEnum
    Absolute
End Enum
