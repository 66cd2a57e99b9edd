''' <summary>
''' DependentCaseNone is the only member. It is 0, the default.
''' </summary>
Public Enum DependentCaseEnum
    DependentCaseNone
End Enum
