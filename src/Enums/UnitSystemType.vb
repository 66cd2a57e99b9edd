''' <summary>
''' One unit system kind, usEnglish, which takes the default value 0.
''' </summary>
Public Enum UnitSystemType
    usEnglish
End Enum
