''' <summary>
''' transientsnConditionNone is 0 and transientsnConditionIgnoreData is 1.
''' </summary>
Public Enum TRANSIENTSPECIALCONDITIONENUM
    transientsnConditionNone
    transientsnConditionIgnoreData
End Enum
