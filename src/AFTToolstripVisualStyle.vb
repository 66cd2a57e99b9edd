''' <summary>
''' Lists the toolbar visual style choices; values are implicit, so reordering members changes each
''' member's underlying integer.
''' </summary>
Public Enum AFTToolstripVisualStyle
    System
    Office2010Blue
    Office2010Black
    Office2010Silver
    Office2007Blue
    Office2007Black
    Office2007Silver
    Office2003Blue
    Office2003Olive
    Office2003Silver
    OfficeXP
    Classic
    WindowwsXP
End Enum
