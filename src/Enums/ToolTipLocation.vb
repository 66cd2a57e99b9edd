' Where an AFTToolTip shows itself; the default is Auto (AFTToolTip.vb).
Public Enum ToolTipLocation
    Auto
    MousePointer
    CustomClient
    CustomScreen
End Enum
