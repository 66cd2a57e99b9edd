''' <summary>
''' transientData_PercentOpen is the only member and has the implicit value 0.
''' </summary>
Public Enum TransientDataCode
    transientData_PercentOpen
End Enum
