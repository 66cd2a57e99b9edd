''' <summary>
''' Multi_Condition_Event is the only member and has the implicit value 0.
''' </summary>
Public Enum TransientEventParameter
    Multi_Condition_Event
End Enum
