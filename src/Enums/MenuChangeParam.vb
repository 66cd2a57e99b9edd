''' <summary>
''' Its single member, menuChangeActionSet, takes the implicit value 0.
''' </summary>
Public Enum MenuChangeParam
    menuChangeActionSet
End Enum
