''' <summary>
''' EtypeTime is 0 and the default; EtypeSingle is 1.
''' </summary>
Public Enum EnablePropType
    EtypeTime
    EtypeSingle
End Enum
