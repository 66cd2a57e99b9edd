''' <summary>
''' OptimizeForNothing is 0 and OptimizeForCustomComp is 1, numbered implicitly.
''' </summary>
Public Enum OptimizeForEnum
    OptimizeForNothing
    OptimizeForCustomComp
End Enum
