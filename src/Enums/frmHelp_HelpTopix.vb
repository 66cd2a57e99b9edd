''' <summary>
''' Single member frmHelp_CostRelatedMessages, which takes the default value 0.
''' </summary>
Public Enum frmHelp_HelpTopix
    frmHelp_CostRelatedMessages
End Enum
