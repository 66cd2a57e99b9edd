''' <summary>
''' Single roughness member, roughnessHW, which takes the default value 0 here.
''' </summary>
Public Enum roughnessEnum
    roughnessHW
End Enum
