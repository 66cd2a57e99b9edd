''' <summary>
''' One batch export mode, PerScenario, with the implicit value 0.
''' </summary>
Public Enum BatchExportModeEnum
    PerScenario
End Enum
