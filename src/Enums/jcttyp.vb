''' <summary>
''' Single member OpenChannel, which takes the default value 0 in this enum.
''' </summary>
Public Enum jcttyp
    OpenChannel
End Enum
