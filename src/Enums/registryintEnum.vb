''' <summary>
''' Single member registryintTrue, which takes the default value 0 in this enum.
''' </summary>
Public Enum registryintEnum
    registryintTrue
End Enum
