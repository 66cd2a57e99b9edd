''' <summary>
''' SimpleModel is the only member and has the implicit value 0.
''' </summary>
Public Enum TransientModelOptions
    SimpleModel
End Enum
