''' <summary>
''' Its one member, dbModifyGridPanel, takes the default value 0.
''' </summary>
Public Enum dbGroupModPanelEnum
    dbModifyGridPanel
End Enum
