''' <summary>
''' Single member GlobalUserSpecifiedSource, which takes the default value 0 here.
''' </summary>
Public Enum wavespeedSourceEnum
    GlobalUserSpecifiedSource
End Enum
