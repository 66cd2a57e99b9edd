''' <summary>
''' Single member None, which takes the default value 0 in this enum.
''' </summary>
Public Enum modstat
    None
End Enum
