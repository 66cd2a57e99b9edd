''' <summary>
''' StandardFlowRate is the only member and has the implicit value 0.
''' </summary>
Public Enum SlurryFlowTypeOptions
    StandardFlowRate
End Enum
