''' <summary>
''' Its one member, GridTab, takes the default value 0.
''' </summary>
Public Enum eOptSizingSubPanels
    GridTab
End Enum
