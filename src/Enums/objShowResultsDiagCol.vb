''' <summary>
''' Single results column member, objInclude, which takes the default value 0.
''' </summary>
Public Enum objShowResultsDiagCol
    objInclude
End Enum
