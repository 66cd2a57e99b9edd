''' <summary>
''' Single optimize state member, optUnSized, which takes the default value 0.
''' </summary>
Public Enum optimizestateEnum
    optUnSized
End Enum
