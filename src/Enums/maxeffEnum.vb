''' <summary>
''' Single member maxeffBestPoint, which takes the default value 0 in this enum.
''' </summary>
Public Enum maxeffEnum
    maxeffBestPoint
End Enum
