''' <summary>
''' nodemo is the only member. It equals 0, the default value.
''' </summary>
Public Enum DemoEnum
    nodemo
End Enum
